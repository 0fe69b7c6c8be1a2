' Shows workers from mspekerja in a read-only grid, filtered to active or inactive staff, with
' add, edit, delete, print, export and close actions. data_record checks which status column the
' table has, builds the query, binds a fresh DataTable, and then refreshes the filter menu's check
' marks and the column locks. CurrentAktifFilter remembers the last filter so that a refresh after
' a delete keeps the same view. Keyboard shortcuts check the same bar items that button() passes
' to the access helper, so a shortcut runs only when its button is available, except export and
' close.
Imports MySql.Data.MySqlClient
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid
Imports DevExpress.Data.Filtering.Helpers

Public Class FLISTKARYAWAN

    ''' <summary>
    ''' Set by data_record on every load. The value "AKTIF" checks the active menu item, and any
    ''' other value checks the inactive one.
    ''' </summary>
    Public Property CurrentAktifFilter As String = "AKTIF"

    Private menuKaryawanAktif As ToolStripMenuItem
    Private menuKaryawanTidakAktif As ToolStripMenuItem

    ''' <summary>
    ''' Returns True when SHOW COLUMNS yields at least one row. Any error, such as a closed
    ''' sqlConnection or an unknown table, gives False instead of throwing. Only the column name is
    ''' bound as a parameter; the table name is joined into the SQL text.
    ''' </summary>
    Private Function HasColumn(tableName As String, columnName As String) As Boolean
        Try
            Using cmd As New MySqlCommand("SHOW COLUMNS FROM " & tableName & " LIKE @col", sqlConnection)
                cmd.Parameters.AddWithValue("@col", columnName)
                Using rdr = cmd.ExecuteReader()
                    Return rdr.Read()
                End Using
            End Using
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reuses the grid's existing context menu or creates one. The Is Nothing checks mean repeated
    ''' calls neither add the items again nor attach their Click handlers twice.
    ''' </summary>
    Private Sub EnsureAktifFilterMenu()
        Dim contextMenu = GridControl1.ContextMenuStrip
        If contextMenu Is Nothing Then
            contextMenu = New ContextMenuStrip()
            GridControl1.ContextMenuStrip = contextMenu
        End If

        If menuKaryawanAktif Is Nothing Then
            menuKaryawanAktif = New ToolStripMenuItem("KARYAWAN AKTIF")
            AddHandler menuKaryawanAktif.Click, AddressOf KARYAWANAKTIFToolStripMenuItem_Click
            contextMenu.Items.Add(menuKaryawanAktif)
        End If

        If menuKaryawanTidakAktif Is Nothing Then
            menuKaryawanTidakAktif = New ToolStripMenuItem("KARYAWAN TIDAK AKTIF")
            AddHandler menuKaryawanTidakAktif.Click, AddressOf KARYAWANTIDAKAKTIFToolStripMenuItem_Click
            contextMenu.Items.Add(menuKaryawanTidakAktif)
        End If

        UpdateAktifFilterMenuState()
    End Sub

    Private Sub UpdateAktifFilterMenuState()
        If menuKaryawanAktif IsNot Nothing AndAlso menuKaryawanTidakAktif IsNot Nothing Then
            menuKaryawanAktif.Checked = (CurrentAktifFilter = "AKTIF")
            menuKaryawanTidakAktif.Checked = (CurrentAktifFilter <> "AKTIF")
        End If
    End Sub

    ''' <summary>
    ''' These bar items are the ones IsItemAvailable later checks before a keyboard shortcut may
    ''' act.
    ''' </summary>
    Sub button()
        AccessControlHelper.ApplyButtonAccess("KARYAWAN", New Dictionary(Of String, DevExpress.XtraBars.BarItem) From {
            {"TAMBAH", BarButtonItem7},
            {"EDIT", BarButtonItem8},
            {"HAPUS", BarButtonItem9},
            {"REPORT", BarButtonItem10}
        })
    End Sub

    ''' <summary>
    ''' Each call opens a new editor instance. KODEOTOMATIS runs only after Show has been called.
    ''' </summary>
    Sub TAMBAH()
        Dim formEdit As New FKARYAWANEDIT : formEdit.Show() : formEdit.Focus()
        formEdit.KODEOTOMATIS()
        formEdit.txtnamapekerja.Focus()
    End Sub
    ''' <summary>
    ''' Uses the editor's default instance, so all edits share one form whose fields are overwritten
    ''' from the focused row. Returns quietly when no row is focused.
    ''' </summary>
    Sub EDIT()
        If GridView1.GetFocusedDataRow() Is Nothing Then Return
        FKARYAWANEDIT.Show() : FKARYAWANEDIT.Focus()
        FKARYAWANEDIT.txtidpekerja.Text = GridView1.GetFocusedDataRow()("idpekerja")
        FKARYAWANEDIT.txtnamapekerja.Text = GridView1.GetFocusedDataRow()("namapekerja")
        FKARYAWANEDIT.txtalamat.Text = GridView1.GetFocusedDataRow()("alamatpekerja")
        FKARYAWANEDIT.txttelp.Text = GridView1.GetFocusedDataRow()("telppekerja")
        FKARYAWANEDIT.dttanggal.Value = CDate(GridView1.GetFocusedDataRow()("tanggalbekerja"))
        FKARYAWANEDIT.data_record()
        FKARYAWANEDIT.txtnamapekerja.Focus()

    End Sub

    ''' <summary>
    ''' The user confirms by the worker's name. The worker row is deleted first, then that worker's
    ''' wage rows, and the grid is reloaded afterwards.
    ''' </summary>
    Sub DELETE()
        If GridView1.GetFocusedDataRow() Is Nothing Then Return
        If MsgBox("Apakah Pekerja " & GridView1.GetFocusedDataRow()("namapekerja") & " Akan dihapus?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            ' The shared reader is closed before reuse, because an open reader on the same
            ' connection blocks a new command.
            If Not sqlReader Is Nothing AndAlso Not sqlReader.IsClosed Then
                sqlReader.Close()
            End If
            bukaDB()

            Try
                sqlCommand = New MySqlCommand("delete from mspekerja where idpekerja = @idpekerja", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@idpekerja", GridView1.GetFocusedDataRow()("idpekerja"))
                sqlReader = sqlCommand.ExecuteReader
                sqlReader.Read()
            Catch ex As Exception
                MsgBox(ex.ToString)
                If Not sqlReader Is Nothing AndAlso Not sqlReader.IsClosed Then
                    sqlReader.Close()
                End If
                Return
            End Try

            If Not sqlReader Is Nothing AndAlso Not sqlReader.IsClosed Then
                sqlReader.Close()
            End If
            Try
                ' The wage delete runs in its own Try, and only after the worker delete has
                ' succeeded.
                sqlCommand = New MySqlCommand("delete from msupahpekerja where idpekerja = @idpekerja", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@idpekerja", GridView1.GetFocusedDataRow()("idpekerja"))
                sqlReader = sqlCommand.ExecuteReader
                sqlReader.Read()
            Catch ex As Exception
                MsgBox(ex.ToString)
            End Try

            If Not sqlReader Is Nothing AndAlso Not sqlReader.IsClosed Then
                sqlReader.Close()
            End If
            ' Reuses the stored filter, so a delete made while viewing inactive workers reloads
            ' inactive workers.
            data_record(CurrentAktifFilter)


        End If
    End Sub
    Sub PRINT()
        GridControl1.ShowRibbonPrintPreview()
    End Sub
    ''' <summary>
    ''' Cancelling the dialog writes nothing. Otherwise the grid as it is currently shown goes to
    ''' the chosen file.
    ''' </summary>
    Sub EXPORT()
        Using dialog As New SaveFileDialog
            dialog.Filter = "XLSX|*.xlsx"
            If dialog.ShowDialog() = DialogResult.Cancel Then Return
            GridControl1.ExportToXlsx(dialog.FileName)
        End Using
    End Sub
    Sub TUTUP()
        If MsgBox("Apakah Anda Ingin Keluar Dari " & Me.Text & " ?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            Me.Close()
        End If
    End Sub
    Private Sub BarButtonItem6_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem6.ItemClick
        TUTUP()
    End Sub
    ''' <summary>
    ''' Called again after each reload, because binding a new DataTable can recreate the grid's
    ''' columns.
    ''' </summary>
    Sub read_only()
        For i = 0 To GridView1.Columns.Count - 1
            GridView1.Columns(i).OptionsColumn.AllowEdit = False
        Next
    End Sub
    Sub data_record(Optional aktif As String = "AKTIF")
        Try
            ' A null or blank argument falls back to "AKTIF", so the stored filter is never empty.
            CurrentAktifFilter = If(String.IsNullOrWhiteSpace(aktif), "AKTIF", aktif)
            bukaDB()
            Dim aktifCaseExpr As String
            Dim aktifSelect As String

            ' The aktif column is preferred over status. Stored values are upper-cased and then
            ' compared: "y" becomes "Y" and maps to AKTIF, while "N", NULL (via '') or "0" map to
            ' TIDAK. With neither column present, every row is AKTIF, so the TIDAK filter returns
            ' an empty grid.
            If HasColumn("mspekerja", "aktif") Then
                aktifCaseExpr = "CASE WHEN UPPER(CONVERT(IFNULL(aktif,'') USING utf8mb4)) IN ('AKTIF','Y','1') THEN 'AKTIF' ELSE 'TIDAK' END"
                ' The raw stored value is selected for display, so the grid can show "Y" or "1"
                ' even though filtering uses the normalized CASE result.
                aktifSelect = "IFNULL(aktif,'TIDAK') AS aktif"
            ElseIf HasColumn("mspekerja", "status") Then
                aktifCaseExpr = "CASE WHEN UPPER(CONVERT(IFNULL(status,'') USING utf8mb4)) IN ('AKTIF','Y','1') THEN 'AKTIF' ELSE 'TIDAK' END"
                aktifSelect = "IFNULL(status,'TIDAK') AS aktif"
            Else
                aktifCaseExpr = "'AKTIF'"
                aktifSelect = "'AKTIF' AS aktif"
            End If

            Dim cariSql = "Select idpekerja, namapekerja, alamatpekerja, telppekerja, tanggalbekerja, " & aktifSelect &
                           " From mspekerja where " & aktifCaseExpr & " = @aktif" &
                           " order by idpekerja DESC"
            Dim da As New MySqlDataAdapter(cariSql, konek)
            ' The filter is compared with the CASE output, so only "AKTIF" and "TIDAK" can ever
            ' match rows.
            da.SelectCommand.Parameters.AddWithValue("@aktif", CurrentAktifFilter)
            Dim dt As New DataTable
            da.Fill(dt)
            GridControl1.DataSource = dt
            ApplyGridHeaderCaps(GridView1)
            GridView1.BestFitColumns()
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            ' A failure while closing is swallowed, so the menu update and the column locking
            ' below still run.
            Try
                TutupDB()
            Catch
            End Try
        End Try

        ' Runs even when loading failed, so the check marks always follow the filter that was
        ' requested.
        UpdateAktifFilterMenuState()
        read_only()
    End Sub
    ''' <summary>
    ''' data_record runs first, so CurrentAktifFilter is set before EnsureAktifFilterMenu applies
    ''' the check marks.
    ''' </summary>
    Private Sub FListPekerja_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        data_record()
        EnsureAktifFilterMenu()
        read_only()
        button()
    End Sub

    Private Sub BarButtonItem7_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem7.ItemClick
        TAMBAH()
    End Sub
    Private Sub BarButtonItem11_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem11.ItemClick
        TUTUP()
    End Sub
    Private Sub BarButtonItem8_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem8.ItemClick
        EDIT()
    End Sub
    Private Sub BarButtonItem10_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem10.ItemClick
        PRINT()
    End Sub
    Private Sub BarButtonItem12_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem12.ItemClick
        EXPORT()
    End Sub
    Private Sub BarButtonItem9_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem9.ItemClick
        DELETE()
    End Sub

    ''' <summary>
    ''' A button counts as available only when it exists, is enabled and has visibility Always;
    ''' hidden or customizing-only items fail the check.
    ''' </summary>
    Private Function IsItemAvailable(item As DevExpress.XtraBars.BarItem) As Boolean
        Return item IsNot Nothing AndAlso item.Enabled AndAlso item.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
    End Function

    ''' <summary>
    ''' In VB, "=" binds tighter than And, so each test reads as Control And (KeyCode = key). Ctrl+S
    ''' and Ctrl+X skip the availability check.
    ''' </summary>
    Private Sub GridControl1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridControl1.KeyDown
        If e.Control And e.KeyCode = Keys.N Then
            If IsItemAvailable(BarButtonItem7) Then TAMBAH()
        ElseIf e.Control And e.KeyCode = Keys.E Then
            If IsItemAvailable(BarButtonItem8) Then EDIT()
        ElseIf e.Control And e.KeyCode = Keys.D Then
            If IsItemAvailable(BarButtonItem9) Then DELETE()
        ElseIf e.Control And e.KeyCode = Keys.P Then
            If IsItemAvailable(BarButtonItem10) Then PRINT()
        ElseIf e.Control And e.KeyCode = Keys.S Then
            EXPORT()
        ElseIf e.Control And e.KeyCode = Keys.X Then
            TUTUP()
        End If
    End Sub

    ''' <summary>
    ''' Attached with AddHandler in EnsureAktifFilterMenu rather than through a Handles clause.
    ''' </summary>
    Private Sub KARYAWANAKTIFToolStripMenuItem_Click(sender As Object, e As EventArgs)
        data_record("AKTIF")
    End Sub

    Private Sub KARYAWANTIDAKAKTIFToolStripMenuItem_Click(sender As Object, e As EventArgs)
        data_record("TIDAK")
    End Sub
End Class
