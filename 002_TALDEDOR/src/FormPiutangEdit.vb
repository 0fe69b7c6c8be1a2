' Enters or edits one receivable record in the MySQL table trpiutangpihakketiga. On load the form
' fills four lookups: customer, division, receivable accounts and all accounts. The save button
' first checks that the transaction period is open. For a new record it then generates a code, and
' simpan() either updates the row with that code or inserts a new one. data() loads an existing
' row into the controls by the code in txtnofak. Every method uses the shared sqlConnection,
' sqlCommand and sqlReader, opened by bukaDB and closed by TutupDB, so most methods first close
' any reader still open from an earlier call.
Imports System.Data
Imports System.Data.Odbc
Imports MySql.Data.MySqlClient
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Public Class FormPiutangEdit
    Dim NILAITUKAR As Integer
    Dim kodeakunpembayaran As String
    ''' <summary>
    ''' Saves the form as an upsert keyed on txtnofak: a lookup decides between update and insert.
    ''' It returns without saving when the receivable account or customer is blank. If either write
    ''' fails, it shows the error and exits without closing the form; the outer Finally still runs
    ''' TutupDB. Only after a successful write does it store Terbilang of the total in Koneksi.angka
    ''' and close the form.
    ''' </summary>
    Sub simpan()
        Try
            ' The reader is shared across calls, and the connection can have only one open data
            ' reader, so a leftover one would make the next command fail.
            If Not sqlReader Is Nothing Then
                If sqlReader.IsClosed = False Then sqlReader.Close()
            End If
            If txtkdakunpiutang.Text = "" Or lookupsupplier.Text = "" Then
                Exit Sub
            End If
            Call bukaDB()
            sqlCommand.Connection = sqlConnection
            sqlCommand.CommandType = CommandType.Text
            sqlCommand.Parameters.Clear()
            sqlCommand.CommandText = "select * from trpiutangpihakketiga where kodepiutang = @kodepiutang"
            sqlCommand.Parameters.AddWithValue("@kodepiutang", txtnofak.Text)
            sqlReader = sqlCommand.ExecuteReader
            ' The existing row is only tested for presence. The reader must be closed before
            ' ExecuteNonQuery runs on the same connection.
            If sqlReader.HasRows Then
                If Not sqlReader Is Nothing Then
                    If sqlReader.IsClosed = False Then sqlReader.Close()
                End If
                Try
                    sqlCommand.Connection = sqlConnection
                    sqlCommand.CommandType = CommandType.Text
                    sqlCommand.Parameters.Clear()
                    ' The update fixes carapembayaran to 'KREDIT' and pajak to 0, and writes
                    ' txttotal into both subtotal and total. tanggalcreated is left as stored;
                    ' only tanggaledit is set to today.
                    sqlCommand.CommandText = "update trpiutangpihakketiga set carapembayaran='KREDIT', tanggal=@tanggal, tanggalJT=@tanggaljt, kodeakun=@kodeakun, keterangan=@keterangan, kodepelanggan=@kodepelanggan, subtotal=@subtotal, pajak=0, total=@total, kodeakunpiutang = @kodeakunpiutang, tanggaledit = @tanggaledit, kodedivisi = @kodedivisi where kodepiutang = @kodepiutang"
                    sqlCommand.Parameters.AddWithValue("@tanggal", Format(DateTimePicker1.Value, "yyyy-MM-dd HH:mm:ss"))
                    sqlCommand.Parameters.AddWithValue("@tanggaljt", Format(DateTimePicker2.Value, "yyyy-MM-dd"))
                    ' Each lookup supplies a key column of its selected row rather than the
                    ' displayed name.
                    sqlCommand.Parameters.AddWithValue("@kodeakun", txtkdakunkas.GetColumnValue("kodeakun").ToString)
                    sqlCommand.Parameters.AddWithValue("@keterangan", txtket.Text)
                    sqlCommand.Parameters.AddWithValue("@kodepelanggan", lookupsupplier.GetColumnValue("kodepelanggan").ToString)
                    ' txttotal holds text grouped by txttotal_TextChanged, and CDec converts it
                    ' back. A non-numeric value throws into the catch below, so nothing is
                    ' written.
                    sqlCommand.Parameters.AddWithValue("@subtotal", CDec(txttotal.Text))
                    sqlCommand.Parameters.AddWithValue("@total", CDec(txttotal.Text))
                    sqlCommand.Parameters.AddWithValue("@kodeakunpiutang", txtkdakunpiutang.GetColumnValue("kodeakun").ToString)
                    sqlCommand.Parameters.AddWithValue("@tanggaledit", Format(Now, "yyyy-MM-dd"))
                    sqlCommand.Parameters.AddWithValue("@kodedivisi", lookupdivisi.GetColumnValue("kodedivisi").ToString)
                    sqlCommand.Parameters.AddWithValue("@kodepiutang", txtnofak.Text)
                    sqlCommand.ExecuteNonQuery()
                Catch ex As Exception
                    MsgBox(ex.ToString)
                    Exit Sub
                End Try
            Else
                If Not sqlReader Is Nothing Then
                    If sqlReader.IsClosed = False Then sqlReader.Close()
                End If
                Try
                    sqlCommand.Connection = sqlConnection
                    sqlCommand.CommandType = CommandType.Text
                    sqlCommand.Parameters.Clear()
                    ' The insert writes carapembayaran as 'Kredit', with a different letter case
                    ' from the update. It stores the due date with a time part, while the update
                    ' stores the date only. Both tanggalcreated and tanggaledit are set to today.
                    sqlCommand.CommandText = "insert into trpiutangpihakketiga(kodepiutang, carapembayaran, tanggal, tanggalJT, kodeakun, keterangan, kodepelanggan, subtotal, pajak, total, kodeakunpiutang, tanggalcreated, tanggaledit, kodedivisi)values(@kodepiutang,'Kredit', @tanggal, @tanggaljt, @kodeakun, @keterangan, @kodepelanggan, @subtotal, 0, @total, @kodeakunpiutang, @tanggalcreated, @tanggaledit, @kodedivisi)"
                    sqlCommand.Parameters.AddWithValue("@kodepiutang", txtnofak.Text)
                    sqlCommand.Parameters.AddWithValue("@tanggal", Format(DateTimePicker1.Value, "yyyy-MM-dd HH:mm:ss"))
                    sqlCommand.Parameters.AddWithValue("@tanggaljt", Format(DateTimePicker2.Value, "yyyy-MM-dd HH:mm:ss"))
                    sqlCommand.Parameters.AddWithValue("@kodeakun", txtkdakunkas.GetColumnValue("kodeakun").ToString)
                    sqlCommand.Parameters.AddWithValue("@keterangan", txtket.Text)
                    sqlCommand.Parameters.AddWithValue("@kodepelanggan", lookupsupplier.GetColumnValue("kodepelanggan").ToString)
                    sqlCommand.Parameters.AddWithValue("@subtotal", CDec(txttotal.Text))
                    sqlCommand.Parameters.AddWithValue("@total", CDec(txttotal.Text))
                    sqlCommand.Parameters.AddWithValue("@kodeakunpiutang", txtkdakunpiutang.GetColumnValue("kodeakun").ToString)
                    sqlCommand.Parameters.AddWithValue("@tanggalcreated", Format(Now, "yyyy-MM-dd"))
                    sqlCommand.Parameters.AddWithValue("@tanggaledit", Format(Now, "yyyy-MM-dd"))
                    sqlCommand.Parameters.AddWithValue("@kodedivisi", lookupdivisi.GetColumnValue("kodedivisi").ToString)
                    sqlCommand.ExecuteNonQuery()
                Catch ex As Exception
                    MsgBox(ex.ToString)
                    Exit Sub
                End Try
            End If
            Koneksi.angka = Terbilang(txttotal.Text)
            Me.Close()
        Catch ex As Exception
            Call MsgBox(ex.ToString)
        Finally
            ' Closing is wrapped on its own so a failure there is swallowed and cannot replace the
            ' message already shown.
            Try
                Call TutupDB()
            Catch
            End Try
        End Try
    End Sub
    ''' <summary>
    ''' Copies the row whose code is in txtnofak into the controls; with no matching row the
    ''' controls keep their values. The lookups receive stored keys, which show as names only if the
    ''' ISI… methods have already bound their data sources. Assigning txttotal.Text raises
    ''' txttotal_TextChanged, which regroups the number.
    ''' </summary>
    Sub data()
        Try
            If Not sqlReader Is Nothing Then
                If sqlReader.IsClosed = False Then sqlReader.Close()
            End If
            Call bukaDB()
            sqlCommand.Connection = sqlConnection
            sqlCommand.CommandType = CommandType.Text
            sqlCommand.Parameters.Clear()
            sqlCommand.CommandText = "Select * " & _
                                     "from trpiutangpihakketiga where kodepiutang = @kodepiutang"
            sqlCommand.Parameters.AddWithValue("@kodepiutang", txtnofak.Text)
            sqlReader = sqlCommand.ExecuteReader
            If sqlReader.HasRows Then
                While sqlReader.Read
                    lookupdivisi.EditValue = sqlReader.Item("kodedivisi")
                    lookupsupplier.EditValue = sqlReader.Item("kodepelanggan")
                    ' The stored date reaches the pickers as a date (no text parsing).
                    DateTimePicker1.Value = CDate(sqlReader.Item("tanggal"))
                    DateTimePicker2.Value = CDate(sqlReader.Item("tanggaljt"))
                    txtket.Text = Convert.ToString(sqlReader.Item("keterangan"))
                    txttotal.Text = sqlReader.Item("total")
                    txtkdakunpiutang.EditValue = sqlReader.Item("kodeakunpiutang")
                    txtkdakunkas.EditValue = sqlReader.Item("kodeakun")
                End While
            End If
        Catch ex As Exception
            Call MsgBox(ex.ToString)
        Finally
            Try
                Call TutupDB()
            Catch
            End Try
        End Try
    End Sub
    ''' <summary>
    ''' Binds txtkdakunpiutang to accounts whose name begins with the seven letters "Piutang".
    ''' Column 0 (kodeakun) is the value, and column 1 (namaakun) is both shown and searched. If the
    ''' query fails, the message is shown and binding is skipped, leaving the lookup as it was.
    ''' ItemIndex 0 preselects the lowest account code.
    ''' </summary>
    Public Sub ISI_AKUN()
        Dim TABELAKUN As New DataTable
        Try
            Call bukaDB()
            ds = New DataSet
            tabel = "Select kodeakun, namaakun From msakun where left(namaakun,7) = 'Piutang' order by kodeakun ASC"
            Using da As New MySqlDataAdapter(tabel, sqlConnection)
                da.Fill(TABELAKUN)
            End Using
        Catch ex As Exception
            Call MsgBox(ex.ToString)
            Exit Sub
        Finally
            Try
                Call TutupDB()
            Catch
            End Try
        End Try
        With txtkdakunpiutang
            .Properties.DataSource = Nothing
            .Properties.DataSource = TABELAKUN
            .Properties.ValueMember = TABELAKUN.Columns(0).ColumnName
            .Properties.DisplayMember = TABELAKUN.Columns(1).ColumnName
            .Properties.AutoSearchColumnIndex = 1
            .Properties.BestFitMode = BestFitMode.BestFitResizePopup
            .Properties.BestFit()
        End With
        txtkdakunpiutang.ItemIndex = 0
    End Sub
    ''' <summary>
    ''' Same pattern as ISI_AKUN, but over every account in msakun, bound to txtkdakunkas. That
    ''' lookup feeds the kodeakun column in simpan().
    ''' </summary>
    Sub isi_akun2()
        Dim TABELAKUN As New DataTable
        Try
            Call bukaDB()
            ds = New DataSet
            tabel = "Select kodeakun,namaakun From msakun order by kodeakun ASC"
            Using da As New MySqlDataAdapter(tabel, sqlConnection)
                da.Fill(TABELAKUN)
            End Using
        Catch ex As Exception
            Call MsgBox(ex.ToString)
            Exit Sub
        Finally
            Try
                Call TutupDB()
            Catch
            End Try
        End Try
        With txtkdakunkas
            .Properties.DataSource = Nothing
            .Properties.DataSource = TABELAKUN
            .Properties.ValueMember = TABELAKUN.Columns(0).ColumnName
            .Properties.DisplayMember = TABELAKUN.Columns(1).ColumnName
            .Properties.AutoSearchColumnIndex = 1
            .Properties.BestFitMode = BestFitMode.BestFitResizePopup
            .Properties.BestFit()
        End With
        txtkdakunkas.ItemIndex = 0
    End Sub
    ''' <summary>
    ''' Builds the next code as "PT", two-digit year, two-digit month, the last two characters of
    ''' Form1.DIVISI.Caption and a six-digit sequence. The query matches the first 8 characters (the
    ''' prefix) and sorts on the zero-padded last 6 as text, which matches numeric order. The read
    ''' loop uses txtnofak as scratch and leaves it holding the highest code. Example: if the last
    ''' code ends 000041, Val gives 41 and adding 1 gives 42. Its length 2 selects "0000" padding,
    ''' so the code ends 000042. With no row for this prefix the sequence starts at 000001.
    ''' </summary>
    Sub kodeotomatis()
        Dim bulan As String = Format(Now, "MM")
        Dim tahun As String = Format(Now, "yy")
        Try
            Call bukaDB()
            If Not sqlReader Is Nothing Then
                If sqlReader.IsClosed = False Then sqlReader.Close()
            End If
            sqlCommand.Connection = sqlConnection
            sqlCommand.CommandType = CommandType.Text
            sqlCommand.Parameters.Clear()
            sqlCommand.CommandText = "Select * from trpiutangpihakketiga where left(kodepiutang, 8)= @prefix order by right(kodepiutang, 6) asc"
            sqlCommand.Parameters.AddWithValue("@prefix", "PT" & tahun & bulan & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2))
            sqlReader = sqlCommand.ExecuteReader
            If sqlReader.HasRows Then
                While sqlReader.Read
                    txtnofak.Text = sqlReader.Item("kodepiutang")
                End While
                txtnofak.Text = Val(Microsoft.VisualBasic.Right(txtnofak.Text, 6)) + 1
                If Len(txtnofak.Text) = 1 Then
                    txtnofak.Text = "PT" & tahun & bulan & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) & "00000" & txtnofak.Text & ""
                ElseIf Len(txtnofak.Text) = 2 Then
                    txtnofak.Text = "PT" & tahun & bulan & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) & "0000" & txtnofak.Text & ""
                ElseIf Len(txtnofak.Text) = 3 Then
                    txtnofak.Text = "PT" & tahun & bulan & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) & "000" & txtnofak.Text & ""
                ElseIf Len(txtnofak.Text) = 4 Then
                    txtnofak.Text = "PT" & tahun & bulan & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) & "00" & txtnofak.Text & ""
                ElseIf Len(txtnofak.Text) = 5 Then
                    txtnofak.Text = "PT" & tahun & bulan & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) & "0" & txtnofak.Text & ""
                ElseIf Len(txtnofak.Text) = 6 Then
                    txtnofak.Text = "PT" & tahun & bulan & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) & txtnofak.Text & ""
                End If
            Else
                txtnofak.Text = "PT" & tahun & bulan & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) & "000001"
            End If
            If Not sqlReader Is Nothing Then
                If sqlReader.IsClosed = False Then sqlReader.Close()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            Try
                Call TutupDB()
            Catch
            End Try
        End Try
    End Sub
    ''' <summary>
    ''' Binds lookupsupplier to mspelanggan with kodepelanggan as value and namapelanggan as display
    ''' and search text. The alamat column also appears in the popup. The query has no ORDER BY, so
    ''' the row preselected by ItemIndex 0 follows the server's row order.
    ''' </summary>
    Public Sub ISISUPPLIER()
        If Not sqlReader Is Nothing Then
            If sqlReader.IsClosed = False Then sqlReader.Close()
        End If
        Dim TABELSUPP As New DataTable
        Try
            Call bukaDB()
            ds = New DataSet
            tabel = "Select kodepelanggan, namapelanggan, alamat From mspelanggan"
            Using da As New MySqlDataAdapter(tabel, sqlConnection)
                da.Fill(TABELSUPP)
            End Using
        Catch ex As Exception
            Call MsgBox(ex.ToString)
            Exit Sub
        Finally
            Try
                Call TutupDB()
            Catch
            End Try
        End Try
        With lookupsupplier
            .Properties.DataSource = Nothing
            .Properties.DataSource = TABELSUPP
            .Properties.ValueMember = TABELSUPP.Columns(0).ColumnName
            .Properties.DisplayMember = TABELSUPP.Columns(1).ColumnName
            .Properties.AutoSearchColumnIndex = 1
            .Properties.BestFitMode = BestFitMode.BestFitResizePopup
            .Properties.BestFit()
        End With
        lookupsupplier.ItemIndex = 0
    End Sub
    ''' <summary>
    ''' Binds lookupdivisi to msdivisi ordered by kodedivisi, preselecting the first division.
    ''' data() can later overwrite this choice with the stored kodedivisi.
    ''' </summary>
    Public Sub ISIDIVISI()
        If Not sqlReader Is Nothing Then
            If sqlReader.IsClosed = False Then sqlReader.Close()
        End If

        Dim TABELDIVISI As New DataTable
        Try
            Call bukaDB()
            ds = New DataSet
            tabel = "Select kodedivisi, namadivisi from msdivisi order by kodedivisi asc"
            Using da As New MySqlDataAdapter(tabel, sqlConnection)
                da.Fill(TABELDIVISI)
            End Using
        Catch ex As Exception
            Call MsgBox(ex.ToString)
            Exit Sub
        Finally
            Try
                Call TutupDB()
            Catch
            End Try
        End Try
        With lookupdivisi
            .Properties.DataSource = Nothing
            .Properties.DataSource = TABELDIVISI
            .Properties.ValueMember = TABELDIVISI.Columns(0).ColumnName
            .Properties.DisplayMember = TABELDIVISI.Columns(1).ColumnName
            .Properties.AutoSearchColumnIndex = 1
            .Properties.BestFitMode = BestFitMode.BestFitResizePopup
            .Properties.BestFit()
        End With
        lookupdivisi.ItemIndex = 0
    End Sub
    ''' <summary>
    ''' Fills all four lookups, each preselecting its first row. data() is not called here, so any
    ''' stored values must be loaded after this runs for the lookups to resolve them.
    ''' </summary>
    Private Sub FormPiutangEdit_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ISISUPPLIER()
        ISIDIVISI()
        ISI_AKUN()
        isi_akun2()
    End Sub
    Private Sub SimpleButton2_Click(sender As Object, e As EventArgs) Handles SimpleButton2.Click
        If MsgBox("Apakah Anda Ingin Keluar Dari Form Input Piutang?", vbYesNo) = vbYes Then
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Regroups the amount with thousands separators and no decimals, using the current culture.
    ''' For example, typing 1234567 becomes "1,234,567" where comma is the group separator. Blank
    ''' and "0" are left alone so the field can be cleared. On Error Resume Next means non-numeric
    ''' text makes CDbl fail and the text stays unchanged.
    ''' </summary>
    Private Sub txttotal_TextChanged(sender As Object, e As EventArgs) Handles txttotal.TextChanged
        On Error Resume Next
        Dim Start As Integer
        If txttotal.Text = "" Or txttotal.Text = "0" Then Exit Sub
        If Len(txttotal.Text) > 0 Then
            txttotal.Text = FormatNumber(CDbl(txttotal.Text), 0)
            ' SelectionStart is read after Text has been replaced. When it is 0, the caret is
            ' moved to the end so typing continues after the last digit.
            Start = txttotal.SelectionStart.ToString
            If Start = 0 Then
                txttotal.SelectionStart = Len(txttotal.Text)
                txttotal.SelectionLength = 0
            Else
                txttotal.SelectionStart = Start
                txttotal.SelectionLength = 0
            End If
        End If
    End Sub
    ''' <summary>
    ''' nambahdata marks a new record, so a fresh code is generated. Otherwise txtnofak keeps the
    ''' loaded code and simpan() updates that row.
    ''' </summary>
    Sub kodenambahdata()
        If nambahdata = True Then
            Call kodeotomatis()
        End If
    End Sub
    ''' <summary>
    ''' Saving depends on the period of DateTimePicker1's date, checked under the label "Piutang
    ''' Internal". The code is generated just before simpan() so it reflects the latest stored
    ''' sequence. LISTPIUTANG's open records are refreshed after simpan() returns, whatever its
    ''' outcome.
    ''' </summary>
    Private Sub SimpleButton1_Click(sender As Object, e As EventArgs) Handles SimpleButton1.Click
        If EnsureTransaksiPeriodeTerbuka(DateTimePicker1.Value, "Piutang Internal") Then
            Call kodenambahdata()
            Call simpan()
            AccessControlHelper.RefreshOpenFormDataRecord(GetType(LISTPIUTANG))
        End If
    End Sub
End Class
