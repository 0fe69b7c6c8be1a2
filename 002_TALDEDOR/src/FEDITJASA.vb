' Edits one service record in the msjasa table. kodeotomatis proposes a new code of the form
' yymm-NNNNN, and the two lookup fillers load suppliers and accounts into DevExpress lookup
' editors. Both tariff boxes reformat themselves as whole numbers while typing. On save the form
' checks whether the code exists, then inserts or updates it, refreshes any open FLISTJASA form
' and closes. Every method shares the module-level sqlConnection, sqlCommand and sqlReader opened
' through bukaDB, so each reader is closed before the next command runs on that connection.
Imports MySql.Data.MySqlClient
Public Class FEDITJASA
    ''' <summary>
    ''' Holds "TIDAK" when cbaktif is checked and "AKTIF" otherwise, and is written unchanged into
    ''' the aktif column on save.
    ''' </summary>
    Public aktif As String
    Dim itemcool(100) As String

    Sub kodeotomatis()
        Dim nomer As String
        Dim bulan As String
        Dim tahun As String
        bulan = Format(Now, "MM")
        tahun = Format(Now, "yy")
        Call bukaDB()
        ' Sorting the text of the last five characters gives numeric order only because every
        ' suffix is zero-padded to five digits, so the last row read carries the highest number.
        sqlCommand = New MySqlCommand("Select kodejasa from msjasa where left(kodejasa,4) = @prefix order by right(kodejasa, 5) asc", sqlConnection)
        ' The prefix is the two-digit year then the two-digit month, four characters that match
        ' left(kodejasa,4).
        sqlCommand.Parameters.AddWithValue("@prefix", tahun & bulan)
        sqlReader = sqlCommand.ExecuteReader
        ' The first row is read before HasRows is tested, and the Do...Loop While keeps that row
        ' instead of skipping it.
        sqlReader.Read()
        If sqlReader.HasRows Then
            Do
                ' Each row overwrites nomer, so the value left holds the highest suffix;
                ' Val of "00042" gives 42, plus 1 gives 43.
                nomer = sqlReader("kodejasa").ToString
            Loop While sqlReader.Read
            ' Takes the last five characters of the highest code, converts them with Val and adds
            ' one. For "2403-00042" this gives 43.
            txtkdjasa.Text = Val(Microsoft.VisualBasic.Right(nomer, 5)) + 1
            ' Left-pads the number to five digits by its length. For example, 43 has length 2 and
            ' gets "-000", giving "2403-00043".
            If Len(txtkdjasa.Text) = 1 Then
                txtkdjasa.Text = tahun & bulan & "-0000" & txtkdjasa.Text & ""
            ElseIf Len(txtkdjasa.Text) = 2 Then
                txtkdjasa.Text = tahun & bulan & "-000" & txtkdjasa.Text & ""
            ElseIf Len(txtkdjasa.Text) = 3 Then
                txtkdjasa.Text = tahun & bulan & "-00" & txtkdjasa.Text & ""
            ElseIf Len(txtkdjasa.Text) = 4 Then
                txtkdjasa.Text = tahun & bulan & "-0" & txtkdjasa.Text & ""
            ElseIf Len(txtkdjasa.Text) = 5 Then
                txtkdjasa.Text = tahun & bulan & "-" & txtkdjasa.Text & ""
            End If
        ElseIf (Not sqlReader.HasRows) Then
            ' No code exists yet for this year and month, so numbering starts at 00001.
            txtkdjasa.Text = tahun & bulan & "-" & "00001"
        End If
        ' MySqlConnection allows only one open reader per connection, so this one is closed before
        ' other commands use the shared connection.
        If sqlReader IsNot Nothing Then
            If Not sqlReader.IsClosed Then
                sqlReader.Close()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Loads suppliers with kodesupplier as the stored value and namasupplier as the shown text. On
    ''' a query error it shows the message and returns, leaving the editor's previous binding in
    ''' place.
    ''' </summary>
    Sub isilookupkategori()
        Dim dtlokasi As New DataTable
        Try
            Call bukaDB()
            ds = New DataSet
            tabel = "Select kodesupplier, namasupplier, alamat from mssupplier order by kodesupplier"
            Using da As New MySqlDataAdapter(tabel, sqlConnection)
                da.Fill(dtlokasi)
            End Using
        Catch ex As Exception
            MsgBox(ex.ToString)
            Exit Sub
        End Try
        With lookupsupplier
            ' Clearing DataSource first drops the old binding before the new table and member
            ' names are applied.
            .Properties.DataSource = Nothing
            .Properties.DataSource = dtlokasi
            .Properties.ValueMember = dtlokasi.Columns(0).ColumnName
            .Properties.DisplayMember = dtlokasi.Columns(1).ColumnName
            ' Column index 1 is namasupplier, so typing in the editor searches by name rather than
            ' by code.
            .Properties.AutoSearchColumnIndex = 1
            .Properties.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup
            .Properties.BestFit()

            If sqlReader IsNot Nothing Then
                If Not sqlReader.IsClosed Then
                    sqlReader.Close()
                End If
            End If
            ' Preselects the first supplier so a save without touching the lookup still has a row
            ' to read.
            lookupsupplier.ItemIndex = 0
        End With
    End Sub
    ''' <summary>
    ''' Fills both the revenue and the payable account lookups from one query, and both editors are
    ''' bound to the same DataTable.
    ''' </summary>
    Sub isilookupakunpendapatan()
        Dim dtlokasi As New DataTable
        Try
            Call bukaDB()
            ds = New DataSet
            tabel = "Select kodeakun, namaakun from msakun order by kodeakun"
            Using da As New MySqlDataAdapter(tabel, sqlConnection)
                da.Fill(dtlokasi)
            End Using
        Catch ex As Exception
            MsgBox(ex.ToString)
            Exit Sub
        End Try
        With lookupakunpendapatan
            .Properties.DataSource = Nothing
            .Properties.DataSource = dtlokasi
            .Properties.ValueMember = dtlokasi.Columns(0).ColumnName
            .Properties.DisplayMember = dtlokasi.Columns(1).ColumnName
            .Properties.AutoSearchColumnIndex = 1
            .Properties.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup
            .Properties.BestFit()
        End With
        With lookupakunhutang
            .Properties.DataSource = Nothing
            .Properties.DataSource = dtlokasi
            .Properties.ValueMember = dtlokasi.Columns(0).ColumnName
            .Properties.DisplayMember = dtlokasi.Columns(1).ColumnName
            .Properties.AutoSearchColumnIndex = 1
            .Properties.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup
            .Properties.BestFit()
            If sqlReader IsNot Nothing Then
                If Not sqlReader.IsClosed Then
                    sqlReader.Close()
                End If
            End If
            ' Both account lookups start on the first account in kodeakun order.
            lookupakunpendapatan.ItemIndex = 0
            lookupakunhutang.ItemIndex = 0
        End With
    End Sub
    ''' <summary>
    ''' Runs on every edit of txtdasar and rewrites its text as a grouped whole number, e.g.
    ''' "1500000" becomes "1,500,000" under comma grouping. Assigning Text raises this handler
    ''' again, but the second pass produces the same string.
    ''' </summary>
    Private Sub txthj_TextChanged(sender As Object, e As EventArgs) Handles txtdasar.TextChanged
        ' With Resume Next, text that CDbl cannot parse skips the reformat and leaves the box as
        ' typed.
        On Error Resume Next
        ' An emptied box becomes "0", so CDbl always has input and the save's CDec never sees an
        ' empty string.
        If txtdasar.Text = "" Then
            txtdasar.Text = "0"
        End If
        If Len(txtdasar.Text) > 0 Then
            txtdasar.Text = FormatNumber(CDbl(txtdasar.Text), 0)
            Dim posisiSliderKanan As Integer
            ' The caret position is read after the text was replaced. When it is 0 the caret is
            ' moved to the end so typing continues after the digits.
            posisiSliderKanan = CInt(txtdasar.SelectionStart.ToString)
            If posisiSliderKanan = 0 Then
                txtdasar.SelectionStart = Len(txtdasar.Text)
                txtdasar.SelectionLength = 0
            Else
                txtdasar.SelectionStart = posisiSliderKanan
                txtdasar.SelectionLength = 0
            End If
        End If
    End Sub
    ''' <summary>
    ''' Order matters here. cekcentang syncs aktif with the checkbox first, then the existence query
    ''' decides between insert and update.
    ''' </summary>
    Private Sub BtnSimpanFix1_Click(sender As Object, e As EventArgs) Handles BtnSimpanFix1.Click
        Call cekcentang()
        Call bukaDB()
        If sqlReader IsNot Nothing Then
            If Not sqlReader.IsClosed Then
                sqlReader.Close()
            End If
        End If
        sqlCommand = New MySqlCommand("select * from msjasa where kodejasa = @kodejasa", sqlConnection)
        sqlCommand.Parameters.AddWithValue("@kodejasa", txtkdjasa.Text)
        sqlReader = sqlCommand.ExecuteReader
        ' Read is called only so HasRows can be tested; the row contents are not used.
        sqlReader.Read()
        If sqlReader.HasRows = False Then
            If sqlReader IsNot Nothing Then
                If Not sqlReader.IsClosed Then
                    sqlReader.Close()
                End If
            End If
            Try
                ' A new row gets the same timestamp for tanggalcreated and tanggaledit.
                sqlCommand = New MySqlCommand("insert into msjasa(kodejasa, namajasa, kodesupplier, kodeakunpendapatan, kodeakunhutang, tarifdasar, tarifpengenaan, aktif, tanggalcreated, tanggaledit) values(@kodejasa, @namajasa, @kodesupplier, @kodeakunpendapatan, @kodeakunhutang, @tarifdasar, @tarifpengenaan, @aktif, @tanggalcreated, @tanggaledit)", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@kodejasa", txtkdjasa.Text)
                sqlCommand.Parameters.AddWithValue("@namajasa", txtnmjasa.Text)
                sqlCommand.Parameters.AddWithValue("@kodesupplier", lookupsupplier.GetColumnValue("kodesupplier").ToString())
                sqlCommand.Parameters.AddWithValue("@kodeakunpendapatan", lookupakunpendapatan.GetColumnValue("kodeakun").ToString())
                sqlCommand.Parameters.AddWithValue("@kodeakunhutang", lookupakunhutang.GetColumnValue("kodeakun").ToString())
                ' CDec parses the grouped display text under the current culture and CStr sends a
                ' plain number, e.g. "1,500" becomes "1500".
                sqlCommand.Parameters.AddWithValue("@tarifdasar", CStr(CDec(txtdasar.Text)))
                sqlCommand.Parameters.AddWithValue("@tarifpengenaan", CStr(CDec(txtharga.Text)))
                sqlCommand.Parameters.AddWithValue("@aktif", aktif)
                ' Timestamps are sent as text in yyyy-MM-dd HH:mm:ss form.
                sqlCommand.Parameters.AddWithValue("@tanggalcreated", Format(Now, "yyyy-MM-dd HH:mm:ss"))
                sqlCommand.Parameters.AddWithValue("@tanggaledit", Format(Now, "yyyy-MM-dd HH:mm:ss"))
                ' The insert is run through ExecuteReader and returns no rows; the reader is
                ' closed below before the next command.
                sqlReader = sqlCommand.ExecuteReader
                sqlReader.Read()
            Catch ex As Exception
                ' On failure the full exception text is shown and the form stays open with the
                ' entered values.
                MsgBox(ex.ToString)
                If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
                Exit Sub
            End Try
            If sqlReader IsNot Nothing Then
                If Not sqlReader.IsClosed Then
                    sqlReader.Close()
                End If
            End If
        End If
        If sqlReader.HasRows = True Then
            If sqlReader IsNot Nothing Then
                If Not sqlReader.IsClosed Then
                    sqlReader.Close()
                End If
            End If
            Try
                ' The update matches on kodejasa and leaves tanggalcreated untouched, changing
                ' only the editable fields and tanggaledit.
                sqlCommand = New MySqlCommand("update msjasa set namajasa = @namajasa, kodesupplier = @kodesupplier, kodeakunpendapatan = @kodeakunpendapatan, kodeakunhutang = @kodeakunhutang, tarifdasar= @tarifdasar, tarifpengenaan = @tarifpengenaan, aktif = @aktif, tanggaledit = @tanggaledit where kodejasa = @kodejasa", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@namajasa", txtnmjasa.Text)
                sqlCommand.Parameters.AddWithValue("@kodesupplier", lookupsupplier.GetColumnValue("kodesupplier").ToString())
                sqlCommand.Parameters.AddWithValue("@kodeakunpendapatan", lookupakunpendapatan.GetColumnValue("kodeakun").ToString())
                sqlCommand.Parameters.AddWithValue("@kodeakunhutang", lookupakunhutang.GetColumnValue("kodeakun").ToString())
                sqlCommand.Parameters.AddWithValue("@tarifdasar", CStr(CDec(txtdasar.Text)))
                sqlCommand.Parameters.AddWithValue("@tarifpengenaan", CStr(CDec(txtharga.Text)))
                sqlCommand.Parameters.AddWithValue("@aktif", aktif)
                sqlCommand.Parameters.AddWithValue("@tanggaledit", Format(Now, "yyyy-MM-dd HH:mm:ss"))
                sqlCommand.Parameters.AddWithValue("@kodejasa", txtkdjasa.Text)
                sqlReader = sqlCommand.ExecuteReader
                sqlReader.Read()
            Catch ex As Exception
                MsgBox(ex.ToString)
                If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
                Exit Sub
            End Try
            If sqlReader IsNot Nothing Then
                If Not sqlReader.IsClosed Then
                    sqlReader.Close()
                End If
            End If
        End If
        If sqlReader IsNot Nothing Then
            If Not sqlReader.IsClosed Then
                sqlReader.Close()
            End If
        End If
        ' Refreshes an open list form so it shows the saved record, then closes this editor.
        AccessControlHelper.RefreshOpenFormDataRecord(GetType(FLISTJASA))
        Me.Close()
    End Sub
    ''' <summary>
    ''' Maps a loaded aktif value onto the checkbox, the reverse of cekcentang: only "TIDAK" checks
    ''' it.
    ''' </summary>
    Sub centang()
        If aktif = "TIDAK" Then
            cbaktif.Checked = True
        Else
            cbaktif.Checked = False
        End If
    End Sub
    Sub cekcentang()
        If cbaktif.Checked = True Then
            aktif = "TIDAK"
        Else
            aktif = "AKTIF"
        End If
    End Sub
    ''' <summary>
    ''' Keeps aktif in step with every checkbox change, including changes made through centang.
    ''' </summary>
    Private Sub cbaktif_CheckedChanged(sender As Object, e As EventArgs) Handles cbaktif.CheckedChanged
        Call cekcentang()
    End Sub
    Private Sub BtnSimpanKeluarFix1_Click(sender As Object, e As EventArgs)
        ' Closes only when the user answers Yes; a No leaves the form open with its data.
        If MsgBox("Yakin Ingin Keluar Dari Jasa?", MsgBoxStyle.YesNo, "Exit") = vbYes Then
            Me.Close()
        Else
        End If
    End Sub

    ''' <summary>
    ''' Same reformatting and caret handling as for txtdasar, applied to txtharga, whose value is
    ''' saved as tarifpengenaan.
    ''' </summary>
    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles txtharga.TextChanged
        On Error Resume Next
        If txtharga.Text = "" Then
            txtharga.Text = "0"
        End If
        If Len(txtharga.Text) > 0 Then
            txtharga.Text = FormatNumber(CDbl(txtharga.Text), 0)
            Dim posisiSliderKanan As Integer
            posisiSliderKanan = CInt(txtharga.SelectionStart.ToString)
            If posisiSliderKanan = 0 Then
                txtharga.SelectionStart = Len(txtharga.Text)
                txtharga.SelectionLength = 0
            Else
                txtharga.SelectionStart = posisiSliderKanan
                txtharga.SelectionLength = 0
            End If
        End If
    End Sub

    Private Sub FEDITJASA_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub
End Class
