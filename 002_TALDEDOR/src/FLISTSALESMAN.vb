' Shows the salesman master list in a grid, filtered to active or inactive salesmen, and lets the
' user add, edit, delete or print entries. data_record builds and runs the query and stores the
' chosen filter in CurrentAktifFilter. The context-menu check marks and the reload after a delete
' both read that filter back. Delete first refuses salesmen referenced by sales headers, then
' removes the row, writes a history entry and reloads. Two grid events render the status column as
' a coloured tick or cross.
Imports MySql.Data.MySqlClient
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports System.Windows.Forms
Imports System.Drawing

Public Class FLISTSALESMAN
    ''' <summary>
    ''' Set by each data_record call; any value other than "AKTIF" counts as the inactive view for
    ''' the menu check marks.
    ''' </summary>
    Property CurrentAktifFilter As String = "AKTIF"
    Private menuSalesmanAktif As ToolStripMenuItem
    Private menuSalesmanTidakAktif As ToolStripMenuItem
    Private aktifBoldFont As Font

    ''' <summary>
    ''' Reports whether the table has the named column: SHOW COLUMNS ... LIKE returns a row only on
    ''' a match. Any error, such as a closed connection, yields False, so callers must open the
    ''' connection first.
    ''' </summary>
    Private Function HasColumn(tableName As String, columnName As String) As Boolean
        Try
            Using cmd As New MySqlCommand("SHOW COLUMNS FROM " & tableName & " LIKE @col", Koneksi.sqlConnection)
                cmd.Parameters.AddWithValue("@col", columnName)
                Using rd As MySqlDataReader = cmd.ExecuteReader()
                    Return rd.Read()
                End Using
            End Using
        Catch
            Return False
        End Try
    End Function

    Sub button()
        ' Maps each permission key under "SALES" to the bar button it governs.
        AccessControlHelper.ApplyButtonAccess(
            "SALES",
            New Dictionary(Of String, BarItem) From {
                {"TAMBAH", brtambah},
                {"EDIT", bredit},
                {"HAPUS", brhapus},
                {"REPORT", brexcel}
            })
    End Sub
    Sub Read_only()
        For i = 0 To GridView1.Columns.Count - 1
            GridView1.Columns(i).OptionsColumn.AllowEdit = False
        Next
    End Sub

    ''' <summary>
    ''' Builds the two filter items only once, so a repeated call neither duplicates items nor
    ''' attaches a second click handler.
    ''' </summary>
    Private Sub EnsureAktifFilterMenu()
        Dim menu = GridControl1.ContextMenuStrip
        If menu Is Nothing Then
            menu = New ContextMenuStrip()
            GridControl1.ContextMenuStrip = menu
        End If

        If menuSalesmanAktif Is Nothing Then
            menuSalesmanAktif = New ToolStripMenuItem("SALESMAN AKTIF")
            AddHandler menuSalesmanAktif.Click, AddressOf SALESMANAKTIFToolStripMenuItem_Click
            menu.Items.Add(menuSalesmanAktif)
        End If

        If menuSalesmanTidakAktif Is Nothing Then
            menuSalesmanTidakAktif = New ToolStripMenuItem("SALESMAN TIDAK AKTIF")
            AddHandler menuSalesmanTidakAktif.Click, AddressOf SALESMANTIDAKAKTIFToolStripMenuItem_Click
            menu.Items.Add(menuSalesmanTidakAktif)
        End If

        ' Needed on first load because data_record runs before the menu items exist, and its own
        ' state update skips while they are Nothing.
        UpdateAktifFilterMenuState()
    End Sub

    Private Sub UpdateAktifFilterMenuState()
        If menuSalesmanAktif IsNot Nothing AndAlso menuSalesmanTidakAktif IsNot Nothing Then
            menuSalesmanAktif.Checked = CurrentAktifFilter = "AKTIF"
            menuSalesmanTidakAktif.Checked = CurrentAktifFilter <> "AKTIF"
        End If
    End Sub

    ''' <summary>
    ''' A blank or whitespace argument falls back to "AKTIF"; the filter is stored before the query
    ''' so the menu reflects it even if the query fails.
    ''' </summary>
    Sub data_record(Optional aktif As String = "AKTIF")
        Try
            CurrentAktifFilter = If(String.IsNullOrWhiteSpace(aktif), "AKTIF", aktif)
            bukaDB()
            Dim semua As String = "select KodeSales, NamaSales, Alamat, Telp, TanggalKerja"
            Dim statusExpr As String
            ' Uses the aktif column if present, else status, else treats every salesman as active.
            ' In that last case the "TIDAK" filter returns an empty grid.
            If HasColumn("mssales", "aktif") Then
                semua &= ", ifnull(aktif,'TIDAK') as Aktif"
                ' Normalises stored values before comparing: 'y' becomes 'Y' and maps to AKTIF,
                ' while NULL becomes '' and maps to TIDAK. The displayed Aktif column stays the
                ' raw value and is rendered by the display-text event below.
                statusExpr = "CASE WHEN UPPER(CONVERT(IFNULL(aktif,'') USING utf8mb4)) IN ('AKTIF','Y','1') THEN 'AKTIF' ELSE 'TIDAK' END"
            ElseIf HasColumn("mssales", "status") Then
                semua &= ", ifnull(status,'TIDAK') as Aktif"
                statusExpr = "CASE WHEN UPPER(CONVERT(IFNULL(status,'') USING utf8mb4)) IN ('AKTIF','Y','1') THEN 'AKTIF' ELSE 'TIDAK' END"
            Else
                semua &= ", 'AKTIF' as Aktif"
                statusExpr = "'AKTIF'"
            End If
            semua &= " from mssales where " & statusExpr & " = @aktif order by NamaSales asc"
            Dim daSalesman As New MySqlDataAdapter(semua, konek)
            daSalesman.SelectCommand.Parameters.AddWithValue("@aktif", CurrentAktifFilter)
            Dim tbSalesman As New DataTable
            daSalesman.Fill(tbSalesman)
            GridControl1.DataSource = tbSalesman
            ApplyGridHeaderCaps(GridView1)
            GridView1.BestFitColumns()
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            ' Closing is wrapped in its own Try so a failed close cannot hide the original error
            ' or stop the steps after it.
            Try : TutupDB() : Catch : End Try
        End Try
        UpdateAktifFilterMenuState()
        ' Runs after binding so the columns of the new table are locked as well.
        Call Read_only()
    End Sub

    Private Sub FLISTSALESMAN_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        data_record("AKTIF")
        EnsureAktifFilterMenu()
        Call button()
    End Sub

    Private Sub BTNTAMBAH_ItemClick(sender As Object, e As ItemClickEventArgs) Handles brtambah.ItemClick
        Dim FEDITSALESMAN As New FEDITSALESMAN
        ' The new salesman code is generated before the form is shown.
        FEDITSALESMAN.kodeotomatis()
        FEDITSALESMAN.Show()
        FEDITSALESMAN.Focus()
    End Sub

    Private Sub BTNKELUAR_ItemClick(sender As Object, e As ItemClickEventArgs) Handles brkeluar.ItemClick
        If MsgBox("Yakin Ingin Keluar Dari List Sales?", vbYesNo, "Exit") = vbYes Then Me.Close()
    End Sub

    Private Sub BTNEDIT_ItemClick(sender As Object, e As ItemClickEventArgs) Handles bredit.ItemClick
        If GridView1.GetFocusedDataRow Is Nothing Then Exit Sub
        Dim FEDITSALESMAN As New FEDITSALESMAN
        ' Columns are read by position, matching the select order KodeSales, NamaSales, Alamat,
        ' Telp; TanggalKerja and Aktif are not passed to the edit form.
        FEDITSALESMAN.txtkodesales.Text = GridView1.GetFocusedDataRow.Item(0)
        FEDITSALESMAN.txtnamasales.Text = GridView1.GetFocusedDataRow.Item(1)
        FEDITSALESMAN.txtalamat.Text = GridView1.GetFocusedDataRow.Item(2)
        FEDITSALESMAN.txttelp.Text = GridView1.GetFocusedDataRow.Item(3)

        FEDITSALESMAN.data_record()
        FEDITSALESMAN.Show()
        FEDITSALESMAN.Focus()
    End Sub

    Private Sub BTNEXCEL_ItemClick(sender As Object, e As ItemClickEventArgs) Handles brexcel.ItemClick
        GridControl1.ShowRibbonPrintPreview()
    End Sub

    ''' <summary>
    ''' Records a deletion in the xyz history table, taking the user from Form1 and the code and
    ''' name from the focused row. For a salesman named BUDI the status is "HAPUS SALESMAN-BUDI",
    ''' and jumlahedit is always 0.
    ''' </summary>
    Sub hapustrhistori()
        'JIKA DATA READER TELAH TERISI MAKA TUTUP TERLEBIH DAHULU KEMUDIAN DI IKUTI PERINTAH DI BAWAH
        If sqlReader IsNot Nothing Then If sqlReader.IsClosed = False Then sqlReader.Close()

        Try
            'BATAS UNTUK PROSES SIMPAN BARANG YANG AKAN DI HAPUS
            sqlCommand = New MySqlCommand("insert xyz (kodepengguna, namapengguna, kodetransaksi, status, jumlahedit, tanggal) values(@kodepengguna,@namapengguna,@kodetransaksi,@status,0,@tanggal)", sqlConnection)
            sqlCommand.Parameters.AddWithValue("@kodepengguna", Form1.KODE.Caption)
            sqlCommand.Parameters.AddWithValue("@namapengguna", Form1.NAMA.Caption)
            sqlCommand.Parameters.AddWithValue("@kodetransaksi", GridView1.GetFocusedDataRow.Item(0).ToString)
            sqlCommand.Parameters.AddWithValue("@status", "HAPUS SALESMAN-" & GridView1.GetFocusedDataRow.Item(1).ToString)
            sqlCommand.Parameters.AddWithValue("@tanggal", Format(Now, "yyyy-MM-dd HH:mm:ss"))
            sqlReader = sqlCommand.ExecuteReader
            sqlReader.Read()
        Catch ex As Exception
            'JIKA TERJADI KESALAHAN PADA PENGISIAN KODE MAKA INI PERINTAH PEMBATALANNYA
            MsgBox(ex.ToString)
        End Try

        If sqlReader IsNot Nothing Then If sqlReader.IsClosed = False Then sqlReader.Close()
    End Sub

    ''' <summary>
    ''' Deletes only salesmen with no rows in trsiheader; otherwise it shows a message and leaves
    ''' the record alone.
    ''' </summary>
    Private Sub BTNHAPUS_ItemClick(sender As Object, e As ItemClickEventArgs) Handles brhapus.ItemClick
        If GridView1.GetFocusedDataRow Is Nothing Then Exit Sub
        If (MsgBox("Apakah Salesman " & GridView1.GetFocusedDataRow.Item("namasales") & " Akan dihapus?", MsgBoxStyle.YesNo) = vbYes) Then
            bukaDB()
            sqlCommand = New MySqlCommand("Select * from trsiheader where kodesales = @kodesales", sqlConnection)
            sqlCommand.Parameters.AddWithValue("@kodesales", GridView1.GetFocusedDataRow.Item(0).ToString)
            sqlReader = sqlCommand.ExecuteReader
            sqlReader.Read()
            If sqlReader.HasRows Then
                If sqlReader IsNot Nothing Then If sqlReader.IsClosed = False Then sqlReader.Close()
                MsgBox("Sudah Terdapat Data Pada Penjualan!!", MsgBoxStyle.Information)
            ElseIf sqlReader.HasRows = False Then
                'JIKA DATA READER TELAH TERISI MAKA TUTUP TERLEBIH DAHULU KEMUDIAN DI IKUTI PERINTAH DI BAWAH
                If sqlReader IsNot Nothing Then If sqlReader.IsClosed = False Then sqlReader.Close()

                Try
                    'BATAS UNTUK PROSES SIMPAN BARANG YANG AKAN DI HAPUS
                    sqlCommand = New MySqlCommand("delete from mssales where kodesales = @kodesales", sqlConnection)
                    sqlCommand.Parameters.AddWithValue("@kodesales", CStr(GridView1.GetFocusedDataRow.Item("kodesales")))

                    sqlReader = sqlCommand.ExecuteReader
                    sqlReader.Read()
                Catch ex As Exception
                    'JIKA TERJADI KESALAHAN PADA PENGISIAN KODE MAKA INI PERINTAH PEMBATALANNYA
                    MsgBox(ex.ToString)
                    ' On a failed delete it exits without writing history or reloading, so the
                    ' grid still shows the row.
                    If sqlReader IsNot Nothing Then If sqlReader.IsClosed = False Then sqlReader.Close()
                    Exit Sub
                End Try

                If sqlReader IsNot Nothing Then If sqlReader.IsClosed = False Then sqlReader.Close()
                ' This must run before data_record reloads the grid, because hapustrhistori reads
                ' the code and name from the still-focused deleted row.
                Call hapustrhistori()
                ' Reloads with the filter the user was viewing rather than resetting to active.
                data_record(CurrentAktifFilter)
            End If
        End If
    End Sub

    Private Sub SALESMANAKTIFToolStripMenuItem_Click(sender As Object, e As EventArgs)
        data_record("AKTIF")
    End Sub

    Private Sub SALESMANTIDAKAKTIFToolStripMenuItem_Click(sender As Object, e As EventArgs)
        data_record("TIDAK")
    End Sub

    Private Sub GridView1_CustomColumnDisplayText(sender As Object, e As CustomColumnDisplayTextEventArgs) Handles GridView1.CustomColumnDisplayText
        If e.Column Is Nothing Then Exit Sub
        ' Matches the "Aktif" alias case-insensitively; other columns and null values keep their
        ' normal text.
        If String.Compare(e.Column.FieldName, "aktif", True) <> 0 OrElse e.Value Is Nothing OrElse IsDBNull(e.Value) Then Exit Sub

        Dim s = e.Value.ToString().Trim().ToUpperInvariant()
        ' The same value set as the SQL status expression, plus the tick itself; for example
        ' "tidak" or "N" display as a cross.
        Dim isAktif = (s = "AKTIF" OrElse s = "Y" OrElse s = "1" OrElse s = "✔")
        e.DisplayText = If(isAktif, "✔", "✖")
    End Sub

    Private Sub GridView1_RowCellStyle(sender As Object, e As RowCellStyleEventArgs) Handles GridView1.RowCellStyle
        If e.Column Is Nothing Then Exit Sub
        If String.Compare(e.Column.FieldName, "aktif", True) <> 0 Then Exit Sub

        Dim val = GridView1.GetRowCellValue(e.RowHandle, e.Column)
        If val Is Nothing OrElse IsDBNull(val) Then Exit Sub

        Dim s = val.ToString().Trim().ToUpperInvariant()
        Dim isAktif = (s = "AKTIF" OrElse s = "Y" OrElse s = "1" OrElse s = "✔")
        ' aktif = hijau bold, tidak = merah bold
        e.Appearance.ForeColor = If(isAktif, Color.ForestGreen, Color.Firebrick)
        ' The bold font is built once from the first styled cell and then reused, rather than
        ' making a new Font on every paint.
        If aktifBoldFont Is Nothing Then aktifBoldFont = New Font(e.Appearance.Font, FontStyle.Bold)
        e.Appearance.Font = aktifBoldFont
    End Sub
End Class
