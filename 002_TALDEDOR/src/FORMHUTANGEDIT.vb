' Edits or creates a record in the third-party payable table trhutangpihakketiga, and puts the one
' entered amount into both subtotal and total with zero tax. On load, four lookups are filled from
' the supplier, division and account tables, and each defaults to its first row. data() can then
' copy an existing row into the controls, using the code in txtnofak. The save button checks the
' accounting period for the transaction date, generates a new code only in add mode (the shared
' flag nambahdata), saves, and asks an open LISTHUTANG form to refresh. Every database method
' shares one command, reader and connection, opened by bukaDB and closed by TutupDB, so each
' method first closes any reader still open.
Imports MySql.Data.MySqlClient
Public Class FORMHUTANGEDIT
    Dim NILAITUKAR As Integer
    Dim kodeakunpembayaran As String

    ''' <summary>
    ''' An existing number is updated only when editing (nambahdata False). A new payable is always
    ''' inserted, so a number another save took meanwhile fails with a message instead of being
    ''' overwritten, and the next SIMPAN takes a fresh number.
    ''' </summary>
    Sub simpan()
        Try
            ' Any reader left open is closed first, because the MySQL connector allows only one
            ' open reader per connection and the existence check below reuses the shared command.
            If Not sqlReader Is Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()

            ' Only the payable account and the supplier are checked here. With either one blank,
            ' the method returns without a message and the form stays open.
            If txtkdakunhutang.Text = "" Or lookupsupplier.Text = "" Then
                Exit Sub
            End If
            bukaDB()
            sqlCommand.Connection = sqlConnection
            sqlCommand.CommandType = CommandType.Text
            sqlCommand.Parameters.Clear()
            sqlCommand.CommandText = "select * from trhutangpihakketiga where kodehutang = @kodehutang"
            sqlCommand.Parameters.AddWithValue("@kodehutang", txtnofak.Text)
            sqlReader = sqlCommand.ExecuteReader

            ' The existence check decides the branch. An existing code in edit mode is updated,
            ' and every other case inserts, including edit mode with a code that is no longer in
            ' the table.
            If sqlReader.HasRows = True AndAlso Not nambahdata Then
                ' The reader must be closed before ExecuteNonQuery runs on the same connection.
                If Not sqlReader Is Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
                Try
                    sqlCommand.Connection = sqlConnection
                    sqlCommand.CommandType = CommandType.Text
                    sqlCommand.Parameters.Clear()
                    ' tanggalcreated is not in the SET list, so the creation date written at
                    ' insert is kept and only tanggaledit moves to today.
                    sqlCommand.CommandText = "update trhutangpihakketiga set carapembayaran='KREDIT', tanggal=@tanggal, tanggalJT=@tanggalJT, kodeakunhutang=@kodeakunhutang, keterangan=@keterangan, kodesupplier=@kodesupplier, subtotal=@subtotal, pajak=0 , total=@total, kodeakun = @kodeakun, tanggaledit = @tanggaledit, divisi = @divisi where kodehutang = @kodehutang"
                    sqlCommand.Parameters.AddWithValue("@tanggal", Format(DateTimePicker1.Value, "yyyy-MM-dd HH:mm:ss"))
                    sqlCommand.Parameters.AddWithValue("@tanggalJT", Format(DateTimePicker2.Value, "yyyy-MM-dd"))
                    sqlCommand.Parameters.AddWithValue("@kodeakunhutang", txtkdakunhutang.GetColumnValue("kodeakun").ToString)
                    sqlCommand.Parameters.AddWithValue("@keterangan", txtket.Text)
                    sqlCommand.Parameters.AddWithValue("@kodesupplier", lookupsupplier.GetColumnValue("kodesupplier").ToString)
                    ' CDec parses the grouped text that txttotal_TextChanged produced, using the
                    ' current culture. For example, "1,500,000" becomes 1500000 where the comma is
                    ' the group separator. Subtotal and total get the same value because tax is
                    ' fixed at 0.
                    sqlCommand.Parameters.AddWithValue("@subtotal", CDec(txttotal.Text))
                    sqlCommand.Parameters.AddWithValue("@total", CDec(txttotal.Text))
                    sqlCommand.Parameters.AddWithValue("@kodeakun", txtkdakunkas.GetColumnValue("kodeakun").ToString)
                    sqlCommand.Parameters.AddWithValue("@tanggaledit", Format(Now, "yyyy-MM-dd"))
                    sqlCommand.Parameters.AddWithValue("@divisi", lookupdivisi.GetColumnValue("kodedivisi").ToString)
                    sqlCommand.Parameters.AddWithValue("@kodehutang", txtnofak.Text)
                    sqlCommand.ExecuteNonQuery()
                Catch ex As Exception
                    ' The error is shown and the method returns, so the form stays open with
                    ' the edit.
                    MsgBox(ex.ToString)
                    Exit Sub
                End Try
            Else
                If Not sqlReader Is Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
                Try
                    sqlCommand.Connection = sqlConnection
                    sqlCommand.CommandType = CommandType.Text
                    sqlCommand.Parameters.Clear()
                    ' A new row stores today as both its creation and edit date. The account,
                    ' supplier and division codes are read from the lookups' current rows by
                    ' column name, so those names must match the columns loaded in ISI_AKUN,
                    ' isi_akun2, ISIDIVISI and ISISUPPLIER.
                    sqlCommand.CommandText = "insert into trhutangpihakketiga(kodehutang, carapembayaran, tanggal, tanggalJT, kodeakun, keterangan, kodesupplier, subtotal, pajak, total, kodeakunhutang, tanggalcreated, tanggaledit, divisi)values(@kodehutang,'Kredit', @tanggal, @tanggalJT, @kodeakun, @keterangan, @kodesupplier, @subtotal, 0, @total, @kodeakunhutang, @tanggalcreated, @tanggaledit, @divisi)"
                    sqlCommand.Parameters.AddWithValue("@kodehutang", txtnofak.Text)
                    sqlCommand.Parameters.AddWithValue("@tanggal", Format(DateTimePicker1.Value, "yyyy-MM-dd HH:mm:ss"))
                    sqlCommand.Parameters.AddWithValue("@tanggalJT", Format(DateTimePicker2.Value, "yyyy-MM-dd HH:mm:ss"))
                    sqlCommand.Parameters.AddWithValue("@kodeakun", txtkdakunkas.GetColumnValue("kodeakun").ToString)
                    sqlCommand.Parameters.AddWithValue("@keterangan", txtket.Text)
                    sqlCommand.Parameters.AddWithValue("@kodesupplier", lookupsupplier.GetColumnValue("kodesupplier").ToString)
                    sqlCommand.Parameters.AddWithValue("@subtotal", CDec(txttotal.Text))
                    sqlCommand.Parameters.AddWithValue("@total", CDec(txttotal.Text))
                    sqlCommand.Parameters.AddWithValue("@kodeakunhutang", txtkdakunhutang.GetColumnValue("kodeakun").ToString)
                    sqlCommand.Parameters.AddWithValue("@tanggalcreated", Format(Now, "yyyy-MM-dd"))
                    sqlCommand.Parameters.AddWithValue("@tanggaledit", Format(Now, "yyyy-MM-dd"))
                    sqlCommand.Parameters.AddWithValue("@divisi", lookupdivisi.GetColumnValue("kodedivisi").ToString)
                    sqlCommand.ExecuteNonQuery()
                Catch ex As Exception
                    MsgBox(ex.ToString)
                    ' Exit Sub here still passes through the outer Finally, so the connection is
                    ' closed even after a failed insert.
                    Exit Sub
                End Try
            End If


            ' The shared angka is set and the form closed only after a successful write; any
            ' failure before this point leaves the form open with its values.
            angka = Terbilang(txttotal.Text)

            Me.Close()
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            Try
                TutupDB()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Copies the row whose code is in txtnofak into the controls, so that text must be set before
    ''' the call. The lookups should already be filled so their keys can match rows. If several rows
    ''' are read, the last one wins; if none is found, the controls stay as they were.
    ''' </summary>
    Sub data()
        Try
            If Not sqlReader Is Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
            bukaDB()
            sqlCommand.Connection = sqlConnection
            sqlCommand.CommandType = CommandType.Text
            sqlCommand.Parameters.Clear()
            sqlCommand.CommandText = "Select * from trhutangpihakketiga where kodehutang = @kodehutang"
            sqlCommand.Parameters.AddWithValue("@kodehutang", txtnofak.Text)
            sqlReader = sqlCommand.ExecuteReader
            If sqlReader.HasRows Then
                While sqlReader.Read
                    lookupdivisi.EditValue = sqlReader.Item("divisi")
                    lookupsupplier.EditValue = sqlReader.Item("kodesupplier")
                    DateTimePicker1.Value = CDate(sqlReader.Item("tanggal"))
                    DateTimePicker2.Value = CDate(sqlReader.Item("tanggalJT"))
                    ' Convert.ToString turns a null Keterangan into an empty string; the other
                    ' columns are assigned as read.
                    txtket.Text = Convert.ToString(sqlReader.Item("Keterangan"))
                    ' Assigning the total raises txttotal_TextChanged, which regroups the number
                    ' for display.
                    txttotal.Text = sqlReader.Item("total")
                    txtkdakunhutang.EditValue = sqlReader.Item("kodeakunhutang")
                    txtkdakunkas.EditValue = sqlReader.Item("kodeakun")
                End While
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            Try
                TutupDB()
            Catch
            End Try
        End Try
    End Sub


    ''' <summary>
    ''' Fills the payable-account lookup only with accounts whose name starts with "Hutang", ordered
    ''' by code. The code is the stored value, and the name is both shown and searched.
    ''' </summary>
    Sub ISI_AKUN()
        If Not sqlReader Is Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
        Dim dt As New DataTable
        Try
            bukaDB()
            ds = New DataSet
            tabel = "Select kodeakun, namaakun From msakun where left(namaakun,6) = 'Hutang' order by kodeakun ASC"
            Using da As MySqlDataAdapter = New MySqlDataAdapter(tabel, sqlConnection)
                da.Fill(dt)
            End Using
        Catch ex As Exception
            MsgBox(ex.ToString)
            ' When the query fails, the lookup keeps its previous data source, and Finally still
            ' closes the connection.
            Exit Sub
        Finally
            Try
                TutupDB()
            Catch
            End Try
        End Try

        With txtkdakunhutang
            .Properties.DataSource = Nothing
            .Properties.DataSource = dt
            .Properties.ValueMember = dt.Columns(0).ColumnName
            .Properties.DisplayMember = dt.Columns(1).ColumnName
            .Properties.AutoSearchColumnIndex = 1
            .Properties.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup
            .Properties.BestFit()
            ' Selecting row 0 gives a new entry a default account; data() overwrites it when an
            ' existing row is loaded.
            txtkdakunhutang.ItemIndex = 0
        End With
    End Sub

    ''' <summary>
    ''' Binds the same way as ISI_AKUN but over all accounts, for the cash account that simpan
    ''' stores as kodeakun.
    ''' </summary>
    Sub isi_akun2()
        If Not sqlReader Is Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
        Dim dt As New DataTable
        Try
            bukaDB()
            ds = New DataSet
            tabel = "Select kodeakun,namaakun from msakun order by kodeakun ASC"
            Using da As MySqlDataAdapter = New MySqlDataAdapter(tabel, sqlConnection)
                da.Fill(dt)
            End Using
        Catch ex As Exception
            MsgBox(ex.ToString)
            Exit Sub
        Finally
            Try
                TutupDB()
            Catch
            End Try
        End Try
        With txtkdakunkas
            .Properties.DataSource = Nothing
            .Properties.DataSource = dt
            .Properties.ValueMember = dt.Columns(0).ColumnName
            .Properties.DisplayMember = dt.Columns(1).ColumnName
            .Properties.AutoSearchColumnIndex = 1
            .Properties.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup
            .Properties.BestFit()
            txtkdakunkas.ItemIndex = 0
        End With
    End Sub

    ''' <summary>
    ''' Builds the next code from an eight-character prefix followed by a six-digit sequence. The
    ''' prefix is "HT", then the two-digit year, the two-digit month and the last two characters of
    ''' Form1.DIVISI.Caption.
    ''' </summary>
    Sub kodeotomatis()
        Dim bln As String
        Dim thn As String
        bln = Format(Now, "MM")
        thn = Format(Now, "yy")

        Try
            bukaDB()
            If Not sqlReader Is Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()

            sqlCommand.Connection = sqlConnection
            sqlCommand.CommandType = CommandType.Text
            ' Rows are ordered by their last six characters, so the loop below leaves the highest
            ' sequence for this prefix in txtnofak.
            sqlCommand.CommandText = "Select * from trhutangpihakketiga where left(kodehutang, 8)= 'HT" & thn & bln & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) & "' order by right(kodehutang, 6) asc"
            sqlReader = sqlCommand.ExecuteReader

            If sqlReader.HasRows = True Then
                While sqlReader.Read
                    txtnofak.Text = sqlReader.Item("kodehutang")
                End While
                ' For example, if the highest code ends in 000041, Val gives 41 and adding 1 gives
                ' 42. Length 2 then selects the "0000" branch, so the code ends in 000042. A
                ' result of 1000000 has seven digits, matches no branch, and stays in txtnofak
                ' without the prefix.
                txtnofak.Text = Val(Microsoft.VisualBasic.Right(txtnofak.Text, 6)) + 1

                If Len(txtnofak.Text) = 1 Then
                    txtnofak.Text = "HT" & thn & bln & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) & "00000" & txtnofak.Text & ""
                ElseIf Len(txtnofak.Text) = 2 Then
                    txtnofak.Text = "HT" & thn & bln & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) & "0000" & txtnofak.Text & ""
                ElseIf Len(txtnofak.Text) = 3 Then
                    txtnofak.Text = "HT" & thn & bln & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) & "000" & txtnofak.Text & ""
                ElseIf Len(txtnofak.Text) = 4 Then
                    txtnofak.Text = "HT" & thn & bln & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) & "00" & txtnofak.Text & ""
                ElseIf Len(txtnofak.Text) = 5 Then
                    txtnofak.Text = "HT" & thn & bln & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) & "0" & txtnofak.Text & ""
                ElseIf Len(txtnofak.Text) = 6 Then
                    txtnofak.Text = "HT" & thn & bln & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) & txtnofak.Text & ""
                End If

            Else
                ' The first code for a prefix starts at 000001.
                txtnofak.Text = "HT" & thn & bln & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) & "000001"
            End If

            If Not sqlReader Is Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()

        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            Try
                TutupDB()
            Catch
            End Try
        End Try
    End Sub
    ''' <summary>
    ''' Fills the division lookup from msdivisi, ordered by code; simpan reads its kodedivisi
    ''' column.
    ''' </summary>
    Sub ISIDIVISI()
        If Not sqlReader Is Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
        Dim dt As New DataTable
        Try
            bukaDB()
            ds = New DataSet
            tabel = "Select kodedivisi, namadivisi from msdivisi order by kodedivisi asc"
            Using da As MySqlDataAdapter = New MySqlDataAdapter(tabel, sqlConnection)
                da.Fill(dt)
            End Using
        Catch ex As Exception
            MsgBox(ex.ToString)
            Exit Sub
        Finally
            Try
                TutupDB()
            Catch
            End Try
        End Try
        With lookupdivisi
            .Properties.DataSource = Nothing
            .Properties.DataSource = dt
            .Properties.ValueMember = dt.Columns(0).ColumnName
            .Properties.DisplayMember = dt.Columns(1).ColumnName
            .Properties.AutoSearchColumnIndex = 1
            .Properties.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup
            .Properties.BestFit()
            lookupdivisi.ItemIndex = 0
        End With
    End Sub
    ''' <summary>
    ''' Fills the supplier lookup. Rows come in no set order, the name is displayed and searched,
    ''' and alamat is loaded as a third column.
    ''' </summary>
    Sub ISISUPPLIER()
        If Not sqlReader Is Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
        Dim dt As New DataTable
        Try
            bukaDB()
            ds = New DataSet
            tabel = "Select kodesupplier, namasupplier, alamat From mssupplier"
            Using da As MySqlDataAdapter = New MySqlDataAdapter(tabel, sqlConnection)
                da.Fill(dt)
            End Using
        Catch ex As Exception
            MsgBox(ex.ToString)
            Exit Sub
        Finally
            Try
                TutupDB()
            Catch
            End Try
        End Try
        With lookupsupplier
            .Properties.DataSource = Nothing
            .Properties.DataSource = dt
            .Properties.ValueMember = dt.Columns(0).ColumnName
            .Properties.DisplayMember = dt.Columns(1).ColumnName
            .Properties.AutoSearchColumnIndex = 1
            .Properties.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup
            .Properties.BestFit()
            lookupsupplier.ItemIndex = 0
        End With
    End Sub

    ''' <summary>
    ''' Only the lookups are filled here; the code is neither generated nor loaded when the form
    ''' opens.
    ''' </summary>
    Private Sub FORMHUTANGEDIT_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ISISUPPLIER()
        ISIDIVISI()
        ISI_AKUN()
        isi_akun2()
    End Sub

    Private Sub SimpleButton2_Click(sender As Object, e As EventArgs) Handles SimpleButton2.Click
        ' The form closes only on Yes, and nothing is saved.
        If MsgBox("Apakah Anda Ingin Keluar Dari Form Input Hutang?", vbYesNo) = vbYes Then Me.Close()
    End Sub

    Private Sub txttotal_TextChanged(sender As Object, e As EventArgs) Handles txttotal.TextChanged
        ' On Error Resume Next lets non-numeric text through: FormatNumber fails and the text
        ' stays as typed.
        On Error Resume Next
        If txttotal.Text = "" Or txttotal.Text = "0" Then Exit Sub
        If Len(txttotal.Text) > 0 Then
            ' FormatNumber with 0 digits rounds and adds group separators, so 15000 shows as
            ' "15,000". The assignment raises this handler again, this time with text that formats
            ' to itself.
            txttotal.Text = FormatNumber(txttotal.Text, 0)
            Dim curpos As Integer = txttotal.SelectionStart.ToString
            ' Replacing Text moves the caret; when it lands at 0, it is sent to the end so typing
            ' continues after the last digit.
            If curpos = 0 Then
                txttotal.SelectionStart = Len(txttotal.Text)
                txttotal.SelectionLength = 0
            Else
                txttotal.SelectionStart = curpos
                txttotal.SelectionLength = 0
            End If
        End If
    End Sub

    Sub kodenambahdata()
        ' A code is generated only in add mode; edit mode keeps the code already in txtnofak.
        If nambahdata = True Then
            kodeotomatis()
        End If
    End Sub
    Private Sub SimpleButton1_Click(sender As Object, e As EventArgs) Handles SimpleButton1.Click
        ' Proteksi periode akuntansi: cek tanggal transaksi Hutang
        If Not EnsureTransaksiPeriodeTerbuka(DateTimePicker1.Value, "Hutang Internal") Then Exit Sub
        ' This runs only after the period check passes. The code is generated before simpan's
        ' blank checks, so txtnofak shows a new number even when the save then returns early.
        kodenambahdata()
        simpan()
        ' The list refreshes after every click that passes the period check, whether or not simpan
        ' wrote anything.
        AccessControlHelper.RefreshOpenFormDataRecord(GetType(LISTHUTANG))
    End Sub

    Private Sub txtnofak_TextChanged(sender As Object, e As EventArgs) Handles txtnofak.TextChanged

    End Sub
End Class
