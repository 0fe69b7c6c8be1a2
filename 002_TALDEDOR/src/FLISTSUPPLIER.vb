' Shows suppliers filtered by active status, together with their open payable balances, in a
' DevExpress grid that is loaded on a background worker. The Load handler sets button access,
' attaches the filter context menu and calls data_record, which goes through StartSupplierLoad to
' the worker. The worker runs LoadSupplierData off the UI thread, and RunWorkerCompleted closes
' the wait form, binds the table and replays any filter requested while the worker was busy.
' CurrentAktifFilter is shared state that drives the menu checkmarks and the reload after a
' delete. Deleting a supplier first checks msbarang for references, then deletes the row, writes a
' history row and reloads.
Imports System.ComponentModel
Imports DevExpress.Data
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraBars
Imports MySql.Data.MySqlClient

Public Class FLISTSUPPLIER
    ' Menyimpan filter aktif terakhir
    Public Property CurrentAktifFilter As String = "AKTIF"
    Private menuSupplierAktif As ToolStripMenuItem
    Private menuSupplierTidakAktif As ToolStripMenuItem
    Private supplierLoadWorker As BackgroundWorker
    Private supplierWaitForm As WaitForm1
    ''' <summary>
    ''' Latest filter requested while the worker was busy. Each busy request overwrites it, so only
    ''' the last one is replayed after the running load ends.
    ''' </summary>
    Private pendingAktifFilter As String
    ''' <summary>
    ''' Created lazily in RowCellStyle from the first styled cell's font and reused for every aktif
    ''' cell, so no new Font is made per paint.
    ''' </summary>
    Private aktifBoldFont As Font

    ''' <summary>
    ''' Returns True when SHOW COLUMNS yields at least one row for the name. Any error, such as a
    ''' missing table, returns False, so callers fall back to the query form without that column.
    ''' </summary>
    Private Function HasColumn(conn As MySqlConnection, tableName As String, columnName As String) As Boolean
        Try
            Using cmd = New MySqlCommand("SHOW COLUMNS FROM " & tableName & " LIKE @col", conn)
                cmd.Parameters.AddWithValue("@col", columnName)
                Using r = cmd.ExecuteReader()
                    Return r.Read()
                End Using
            End Using
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Builds a context menu only if the grid has none. The null checks on each item stop repeated
    ''' calls from adding the two filter entries twice.
    ''' </summary>
    Private Sub EnsureAktifFilterMenu()
        Dim menu = GridControl1.ContextMenuStrip
        If menu Is Nothing Then
            menu = New ContextMenuStrip()
            GridControl1.ContextMenuStrip = menu
        End If

        If menuSupplierAktif Is Nothing Then
            menuSupplierAktif = New ToolStripMenuItem("SUPPLIER AKTIF")
            AddHandler menuSupplierAktif.Click, AddressOf SUPPLIERAKTIFToolStripMenuItem_Click
            menu.Items.Add(menuSupplierAktif)
        End If

        If menuSupplierTidakAktif Is Nothing Then
            menuSupplierTidakAktif = New ToolStripMenuItem("SUPPLIER TIDAK AKTIF")
            AddHandler menuSupplierTidakAktif.Click, AddressOf SUPPLIERTIDAKAKTIFToolStripMenuItem_Click
            menu.Items.Add(menuSupplierTidakAktif)
        End If

        UpdateAktifFilterMenuState()
    End Sub

    Private Sub UpdateAktifFilterMenuState()
        If menuSupplierAktif Is Nothing OrElse menuSupplierTidakAktif Is Nothing Then Exit Sub
        menuSupplierAktif.Checked = (CurrentAktifFilter = "AKTIF")
        ' Any filter other than "AKTIF" checks the inactive item, so exactly one of the two items
        ' is always checked.
        menuSupplierTidakAktif.Checked = Not (CurrentAktifFilter = "AKTIF")
    End Sub

    Sub button()
        AccessControlHelper.ApplyButtonAccess("SUPPLIER", New Dictionary(Of String, DevExpress.XtraBars.BarItem) From {
            {"TAMBAH", brtambah},
            {"EDIT", bredit},
            {"HAPUS", brhapus},
            {"REPORT", brexport}
        })
    End Sub

    Sub Read_only()
        For X As Integer = 0 To GridView1.Columns.Count - 1
            GridView1.Columns(X).OptionsColumn.AllowEdit = False
        Next
    End Sub

    ''' <summary>
    ''' A blank or Nothing argument falls back to "AKTIF" before the load starts.
    ''' </summary>
    Sub data_record(Optional ByVal aktif As String = "AKTIF")
        CurrentAktifFilter = If(String.IsNullOrWhiteSpace(aktif), "AKTIF", aktif)
        StartSupplierLoad(CurrentAktifFilter)
    End Sub

    ''' <summary>
    ''' Handlers are attached only once, and the same worker is reused for every load.
    ''' </summary>
    Private Sub EnsureSupplierBackgroundWorker()
        If supplierLoadWorker Is Nothing Then
            supplierLoadWorker = New BackgroundWorker()
            AddHandler supplierLoadWorker.DoWork, AddressOf SupplierLoadWorker_DoWork
            AddHandler supplierLoadWorker.RunWorkerCompleted, AddressOf SupplierLoadWorker_RunWorkerCompleted
        End If
    End Sub

    ''' <summary>
    ''' Reuses the wait form while it is alive, otherwise creates a new one. DoEvents lets the form
    ''' paint before the worker starts. Errors are swallowed so a wait-form failure never blocks
    ''' loading.
    ''' </summary>
    Private Sub ShowSupplierWait(description As String)
        Try
            If supplierWaitForm Is Nothing OrElse supplierWaitForm.IsDisposed Then
                supplierWaitForm = New WaitForm1()
            End If
            supplierWaitForm.SetCaption("SUPPLIER")
            supplierWaitForm.SetDescription(description)
            If Not supplierWaitForm.Visible Then
                supplierWaitForm.StartPosition = FormStartPosition.CenterScreen
                supplierWaitForm.Show(Me)
            End If
            supplierWaitForm.BringToFront()
            supplierWaitForm.Refresh()
            Application.DoEvents()
        Catch
        End Try
    End Sub

    Private Sub CloseSupplierWait()
        Try
            If supplierWaitForm IsNot Nothing AndAlso Not supplierWaitForm.IsDisposed Then
                supplierWaitForm.Close()
                supplierWaitForm.Dispose()
            End If
        Catch
        Finally
            ' Cleared in Finally so the next ShowSupplierWait always creates a fresh form after a
            ' close, even if Close or Dispose threw.
            supplierWaitForm = Nothing
        End Try
    End Sub

    Private Sub StartSupplierLoad(aktif As String)
        EnsureSupplierBackgroundWorker()
        aktif = If(String.IsNullOrWhiteSpace(aktif), "AKTIF", aktif)
        CurrentAktifFilter = aktif
        ' A busy worker cannot be started again, so the request is parked. Example: clicking the
        ' inactive item during an "AKTIF" load sets pending to "TIDAK"; the AKTIF table is still
        ' bound, then a TIDAK load starts from RunWorkerCompleted.
        If supplierLoadWorker.IsBusy Then
            pendingAktifFilter = aktif
            Return
        End If
        pendingAktifFilter = Nothing
        ShowSupplierWait("Mengambil data supplier dan menghitung summary...")
        supplierLoadWorker.RunWorkerAsync(aktif)
    End Sub

    ''' <summary>
    ''' Runs on the worker thread with its own connection. It touches no controls, and the result is
    ''' bound later on the UI thread.
    ''' </summary>
    Private Function LoadSupplierData(aktif As String) As DataTable
        Dim dt As New DataTable
        Call bacanote()
        Using con As New MySqlConnection(konek)
            con.Open()
            Dim aktifExpr As String
            Dim aktifCol As String = "'AKTIF'"
            ' Normalises the stored flag: values "AKTIF", "Y" or "1" (case-insensitive) become
            ' AKTIF, and anything else, including NULL, becomes TIDAK. Without the column every
            ' row counts as AKTIF, so the "TIDAK" filter returns no rows.
            If HasColumn(con, "mssupplier", "aktif") Then
                aktifExpr = "CASE WHEN UPPER(CONVERT(IFNULL(s.aktif,'') USING utf8mb4)) IN ('AKTIF','Y','1') THEN 'AKTIF' ELSE 'TIDAK' END"
                ' The raw column is returned for display, and the grid's display-text handler
                ' turns it into a mark.
                aktifCol = "s.aktif"
            Else
                aktifExpr = "'AKTIF'"
            End If
            Dim dltNot As String = ""
            ' The deleted-row filter on third-party payables is added only when that table has the
            ' dlt column.
            If HasColumn(con, "trhutangpihakketiga", "dlt") Then
                dltNot = " AND IFNULL(h.dlt,'0')='0'"
            End If
            ' Innermost union: open invoice balances from vwlaporanhutang, plus third-party
            ' payables minus their non-deleted payments. Negative balances are clamped to 0,
            ' paid-off rows (0.01 or less) and 'LUNAS' rows are dropped, and a NULL payment method
            ' counts as credit. Grouping by supplier and document with MAX counts each document
            ' once. Per supplier, due-date ≤ today goes to jt, later dates go to belumjt, and
            ' hutang is the total. Example: A 100 due yesterday and B 50 due next week give jt
            ' 100, belumjt 50, hutang 150. The LEFT JOIN with IFNULL gives zeros to suppliers with
            ' no debt.
            Dim sql As String = "SELECT s.kodesupplier, s.namasupplier, s.alamat, s.telp, IFNULL(h.jt,0) AS jt, IFNULL(h.belumjt,0) AS belumjt, IFNULL(h.hutang,0) AS hutang, " & aktifCol & " AS aktif FROM mssupplier s " &
                "LEFT JOIN (" &
                "   SELECT x.kodesupplier, " &
                "          IFNULL(SUM(CASE WHEN DATE(x.tanggaljatuhtempo) <= CURDATE() THEN x.sisa ELSE 0 END),0) AS jt, " &
                "          IFNULL(SUM(CASE WHEN DATE(x.tanggaljatuhtempo) > CURDATE() THEN x.sisa ELSE 0 END),0) AS belumjt, " &
                "          IFNULL(SUM(x.sisa),0) AS hutang " &
                "   FROM (" &
                "       SELECT q.kodesupplier, q.kodepi, MAX(q.tanggaljatuhtempo) AS tanggaljatuhtempo, MAX(q.sisa) AS sisa " &
                "       FROM (" &
                "           SELECT v.kodesupplier, v.kodepi, v.tanggaljatuhtempo, GREATEST(IFNULL(v.sisa,0), 0) AS sisa " &
                "           FROM vwlaporanhutang v " &
                "           WHERE DATE(v.tanggalfaktur) <= CURDATE() AND GREATEST(IFNULL(v.sisa,0), 0) > 0.01 " &
                "           UNION ALL " &
                "       SELECT h.kodesupplier, h.kodehutang AS kodepi, " &
                "              IFNULL(h.tanggalJT, h.tanggal) AS tanggaljatuhtempo, GREATEST(IFNULL(h.total,0) - IFNULL(b.total_bayar,0), 0) AS sisa " &
                "       FROM trhutangpihakketiga h " &
                "       LEFT JOIN (" &
                "           SELECT d.kodepi, IFNULL(SUM(IFNULL(d.bayar,0)),0) AS total_bayar " &
                "           FROM trphdetail d " &
                "           WHERE IFNULL(d.dlt,'0')='0' " &
                "           GROUP BY d.kodepi" &
                "       ) b ON b.kodepi = h.kodehutang " &
                "       WHERE DATE(h.tanggal) <= CURDATE() AND IFNULL(UPPER(h.carapembayaran),'KREDIT') <> 'LUNAS'" & dltNot & "" &
                "       ) q " &
                "       WHERE q.sisa > 0.01 " &
                "       GROUP BY q.kodesupplier, q.kodepi" &
                "   ) x " &
                "   GROUP BY x.kodesupplier" &
                ") h ON h.kodesupplier = s.kodesupplier " &
                "WHERE " & aktifExpr & " = @aktif ORDER BY s.namasupplier ASC"
            Using da As New MySqlDataAdapter(sql, con)
                ' Compared against the normalised expression, so only "AKTIF" or "TIDAK" can match
                ' rows.
                da.SelectCommand.Parameters.AddWithValue("@aktif", aktif)
                da.Fill(dt)
            End Using
        End Using
        Return dt
    End Function

    ''' <summary>
    ''' Called on the UI thread from RunWorkerCompleted. Formatting errors are shown in a message
    ''' box, and the menu state and read-only columns are still applied after the Catch.
    ''' </summary>
    Private Sub BindSupplierData(dt As DataTable)
        Try
            GridControl1.DataSource = dt
            Call ApplyGridHeaderCaps(GridView1)

            GridView1.Columns("hutang").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            GridView1.Columns("hutang").DisplayFormat.FormatString = "N2"

            GridView1.Columns("jt").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            GridView1.Columns("jt").DisplayFormat.FormatString = "N2"

            GridView1.Columns("belumjt").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            GridView1.Columns("belumjt").DisplayFormat.FormatString = "N2"

            ' Places the three amount columns after the four text columns (code, name, address,
            ' phone), at positions 4 to 6.
            If GridView1.Columns.ColumnByFieldName("jt") IsNot Nothing Then
                GridView1.Columns("jt").VisibleIndex = 4
            End If
            If GridView1.Columns.ColumnByFieldName("belumjt") IsNot Nothing Then
                GridView1.Columns("belumjt").VisibleIndex = 5
            End If
            If GridView1.Columns.ColumnByFieldName("hutang") IsNot Nothing Then
                GridView1.Columns("hutang").VisibleIndex = 6
            End If
            SetupSupplierSummary()
            GridView1.BestFitColumns()
        Catch ex As Exception
            Call MsgBox(ex.Message)
        End Try
        UpdateAktifFilterMenuState()
        Read_only()
    End Sub

    ''' <summary>
    ''' Clears before adding, so repeated reloads do not stack footer or group summaries. The footer
    ''' shows a row count on kodesupplier and sums of the three amounts; group rows get the same
    ''' sums.
    ''' </summary>
    Private Sub SetupSupplierSummary()
        If GridView1 Is Nothing Then Exit Sub
        GridView1.OptionsView.ShowFooter = True
        GridView1.GroupSummary.Clear()
        If GridView1.Columns.ColumnByFieldName("kodesupplier") IsNot Nothing Then
            GridView1.Columns("kodesupplier").Summary.Clear()
            GridView1.Columns("kodesupplier").Summary.Add(DevExpress.Data.SummaryItemType.Count, "kodesupplier", "Jumlah Data: {0:n0}")
        End If
        If GridView1.Columns.ColumnByFieldName("hutang") IsNot Nothing Then
            GridView1.Columns("hutang").Summary.Clear()
            GridView1.Columns("hutang").Summary.Add(DevExpress.Data.SummaryItemType.Sum, "hutang", "{0:n2}")
            GridView1.GroupSummary.Add(DevExpress.Data.SummaryItemType.Sum, "hutang", GridView1.Columns("hutang"), "{0:n2}")
        End If
        If GridView1.Columns.ColumnByFieldName("jt") IsNot Nothing Then
            GridView1.Columns("jt").Summary.Clear()
            GridView1.Columns("jt").Summary.Add(DevExpress.Data.SummaryItemType.Sum, "jt", "{0:n2}")
            GridView1.GroupSummary.Add(DevExpress.Data.SummaryItemType.Sum, "jt", GridView1.Columns("jt"), "{0:n2}")
        End If
        If GridView1.Columns.ColumnByFieldName("belumjt") IsNot Nothing Then
            GridView1.Columns("belumjt").Summary.Clear()
            GridView1.Columns("belumjt").Summary.Add(DevExpress.Data.SummaryItemType.Sum, "belumjt", "{0:n2}")
            GridView1.GroupSummary.Add(DevExpress.Data.SummaryItemType.Sum, "belumjt", GridView1.Columns("belumjt"), "{0:n2}")
        End If
    End Sub

    ''' <summary>
    ''' e.Argument carries the filter string from RunWorkerAsync. An exception thrown here reaches
    ''' RunWorkerCompleted as e.Error instead of crashing the UI.
    ''' </summary>
    Private Sub SupplierLoadWorker_DoWork(sender As Object, e As DoWorkEventArgs)
        e.Result = LoadSupplierData(Convert.ToString(e.Argument))
    End Sub

    Private Sub SupplierLoadWorker_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs)
        ' The wait form is closed first so that an error message box is not hidden behind it.
        CloseSupplierWait()
        If e.Error IsNot Nothing Then
            Call MsgBox(e.Error.Message)
        Else
            Dim dt = TryCast(e.Result, DataTable)
            If dt IsNot Nothing Then
                BindSupplierData(dt)
            End If
        End If

        ' Pending is cleared before restarting, so a successful start leaves nothing queued. The
        ' worker is no longer busy at this point, so StartSupplierLoad runs it right away.
        If Not String.IsNullOrWhiteSpace(pendingAktifFilter) Then
            Dim filter = pendingAktifFilter
            pendingAktifFilter = Nothing
            StartSupplierLoad(filter)
        End If
    End Sub

    ''' <summary>
    ''' ContextMenuStrip1 is assigned before EnsureAktifFilterMenu, so the filter items are appended
    ''' to the designer menu and no new one is created.
    ''' </summary>
    Private Sub FLISTSUPPLIER_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call button()
        GridControl1.ContextMenuStrip = ContextMenuStrip1
        EnsureAktifFilterMenu()
        Call data_record("AKTIF")
    End Sub

    ''' <summary>
    ''' kodeotomatis is called on the new edit form before it is shown.
    ''' </summary>
    Private Sub BTNTAMBAH_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles brtambah.ItemClick
        Dim f2 As New FEDITSUPPLIER
        Call f2.kodeotomatis()
        f2.Show()
        f2.Focus()
    End Sub

    Private Sub BTNKELUAR_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles brkeluar.ItemClick
        Dim a As String = ""
        ' The user must confirm with Yes before the list form closes.
        a = MsgBox("Yakin Ingin Keluar Dari List Supplier?", MsgBoxStyle.YesNo, "Exit")
        If a = vbYes Then
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Writes a history row for the deletion: the user code and name come from FORM1 captions, and
    ''' the supplier code and name come from columns 0 and 1 of the focused row. It must run before
    ''' the grid reloads, while the deleted supplier is still the focused row.
    ''' </summary>
    Sub hapustrhistori()
        Try
            ' A reader left open on the shared connection would block the new command, so it is
            ' closed first.
            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then
                    sqlReader.Close()
                End If
            End If
            bukaDB()
            sqlCommand = New MySqlCommand("insert xyz (kodepengguna, namapengguna, kodetransaksi, status, jumlahedit, tanggal) values(@kodepengguna, @namapengguna, @kodetransaksi, @status, 0, @tanggal)", sqlConnection)
            sqlCommand.Parameters.AddWithValue("@kodepengguna", FORM1.KODE.Caption)
            sqlCommand.Parameters.AddWithValue("@namapengguna", FORM1.NAMA.Caption)
            sqlCommand.Parameters.AddWithValue("@kodetransaksi", GridView1.GetFocusedDataRow()(0).ToString)
            sqlCommand.Parameters.AddWithValue("@status", "HAPUS SUPPLIER" & "-" & GridView1.GetFocusedDataRow()(1).ToString)
            ' The timestamp is sent as a formatted string in "yyyy-MM-dd HH:mm:ss" form.
            sqlCommand.Parameters.AddWithValue("@tanggal", Format(Now(), "yyyy-MM-dd HH:mm:ss"))
            sqlReader = sqlCommand.ExecuteReader
            sqlReader.Read()
        Catch ex As Exception
            Call MsgBox(ex.ToString)
        Finally
            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then
                    sqlReader.Close()
                End If
            End If
            Call TutupDB()

        End Try
    End Sub

    ''' <summary>
    ''' Deletion is refused when any msbarang row still references the supplier. Otherwise the
    ''' supplier is deleted, the history row is written and the grid is reloaded with the current
    ''' filter.
    ''' </summary>
    Private Sub BTNHAPUS_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles brhapus.ItemClick
        If GridView1.GetFocusedDataRow() Is Nothing Then Exit Sub
        Dim a As String
        a = MsgBox("Apakah Supplier " & GridView1.GetFocusedDataRow()("namasupplier") & " Akan dihapus?", MsgBoxStyle.YesNo)
        If a = vbYes Then
            Try
                Call bukaDB()
                ' LIMIT 1 is enough because only the existence of a referencing item matters.
                sqlCommand = New MySqlCommand("Select * from msbarang where kodesupplier = @kodesupplier limit 1", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@kodesupplier", GridView1.GetFocusedDataRow()(0).ToString)
                sqlReader = sqlCommand.ExecuteReader
                sqlReader.Read()
                ' HasRows decides the branch. The reader is closed in either branch before the
                ' next command runs on the same connection.
                If sqlReader.HasRows = True Then
                    If Not sqlReader Is Nothing Then
                        If Not sqlReader.IsClosed Then
                            sqlReader.Close()
                        End If
                    End If
                    Call MsgBox("Tidak bisa dihapus karena supplier masih dipakai di master barang.", MsgBoxStyle.Information)
                ElseIf sqlReader.HasRows = False Then
                    If Not sqlReader Is Nothing Then
                        If Not sqlReader.IsClosed Then
                            sqlReader.Close()
                        End If
                    End If
                    Try
                        sqlCommand = New MySqlCommand("delete from mssupplier where kodesupplier = @kodesupplier",
                                                      sqlConnection)
                        sqlCommand.Parameters.AddWithValue("@kodesupplier", GridView1.GetFocusedDataRow()("kodesupplier"))

                        sqlReader = sqlCommand.ExecuteReader
                        sqlReader.Read()
                    Catch ex As Exception
                        Call MsgBox(ex.ToString)
                        ' Returning here still runs the outer Finally, which closes the reader and
                        ' the connection.
                        Return
                    End Try
                    If Not sqlReader Is Nothing Then
                        If Not sqlReader.IsClosed Then
                            sqlReader.Close()
                        End If
                    End If

                    Call hapustrhistori()
                    ' Reloads using CurrentAktifFilter, so the user stays on the active or
                    ' inactive list they were viewing.
                    data_record(CurrentAktifFilter)

                End If
            Catch ex As Exception
                Call MsgBox(ex.Message)
            Finally
                If Not sqlReader Is Nothing Then
                    If Not sqlReader.IsClosed Then
                        sqlReader.Close()
                    End If
                End If
                Call TutupDB()
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Opens the payable ledger filter form as an MDI child and preselects the focused supplier's
    ''' code in its lookup.
    ''' </summary>
    Private Sub BUKUBESARPEMBANTUHUTANGToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BUKUBESARPEMBANTUHUTANGToolStripMenuItem.Click
        FFILTERBUKUBESARPEMBANTUHUTANG.MdiParent = FORM1
        FFILTERBUKUBESARPEMBANTUHUTANG.Show()
        FFILTERBUKUBESARPEMBANTUHUTANG.Focus()
        FFILTERBUKUBESARPEMBANTUHUTANG.LookUpEdit1.EditValue = GridView1.GetFocusedDataRow()("kodesupplier")
    End Sub
    ''' <summary>
    ''' Columns 0 to 3 follow the SELECT order (code, name, address, phone). They are copied into
    ''' the edit form before data() is called and the form is shown.
    ''' </summary>
    Private Sub BTNEDIT_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bredit.ItemClick
        If GridView1.GetFocusedDataRow() Is Nothing Then Exit Sub
        Dim f3 As New FEDITSUPPLIER
        f3.txtkodesupplier.Text = GridView1.GetFocusedDataRow()(0)
        f3.txtnamasupplier.Text = GridView1.GetFocusedDataRow()(1)
        f3.txtalamat.Text = GridView1.GetFocusedDataRow()(2).ToString()
        f3.txttelp.Text = GridView1.GetFocusedDataRow()(3).ToString()

        f3.data()
        f3.Show()
        f3.Focus()
    End Sub


    Private Sub BTNEXCEL_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles brexport.ItemClick
        ' The report button opens a ribbon print preview of the grid, not a direct file export.
        GridControl1.ShowRibbonPrintPreview()
    End Sub


    ''' <summary>
    ''' Only changes display text for the aktif column. Trimmed, case-insensitive "AKTIF", "Y", "1"
    ''' or "✔" shows ✔, and any other non-null value shows ✖. Example: "y " becomes "Y" and shows ✔,
    ''' while "N" shows ✖. NULL keeps the grid's default text.
    ''' </summary>
    Private Sub GridView1_CustomColumnDisplayText(sender As Object, e As CustomColumnDisplayTextEventArgs) Handles GridView1.CustomColumnDisplayText
        If e.Column IsNot Nothing AndAlso String.Compare(e.Column.FieldName, "aktif", True) = 0 Then
            If e.Value IsNot Nothing AndAlso Not IsDBNull(e.Value) Then
                Dim val = e.Value.ToString().Trim().ToUpperInvariant()
                Dim isAktif = (val = "AKTIF" OrElse val = "Y" OrElse val = "1" OrElse val = "✔")
                e.DisplayText = If(isAktif, "✔", "✖")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Uses the same active test as the display text, so a ✔ cell is green and a ✖ cell is red.
    ''' Both are drawn in the shared bold font.
    ''' </summary>
    Private Sub GridView1_RowCellStyle(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Handles GridView1.RowCellStyle
        If e.Column IsNot Nothing AndAlso String.Compare(e.Column.FieldName, "aktif", True) = 0 Then
            Dim val = GridView1.GetRowCellValue(e.RowHandle, e.Column)
            If val IsNot Nothing AndAlso Not IsDBNull(val) Then
                Dim strVal = val.ToString().Trim().ToUpperInvariant()
                Dim isAktif = (strVal = "AKTIF" OrElse strVal = "Y" OrElse strVal = "1" OrElse strVal = "✔")
                e.Appearance.ForeColor = If(isAktif, Color.ForestGreen, Color.Firebrick)
                If aktifBoldFont Is Nothing Then aktifBoldFont = New Font(e.Appearance.Font, FontStyle.Bold)
                e.Appearance.Font = aktifBoldFont
            End If
        End If
    End Sub

    Private Sub SUPPLIERAKTIFToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Call data_record("AKTIF")
    End Sub

    ''' <summary>
    ''' "TIDAK" matches the ELSE branch of the SQL status expression, so it lists every supplier
    ''' whose flag is not a recognised active value.
    ''' </summary>
    Private Sub SUPPLIERTIDAKAKTIFToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Call data_record("TIDAK")
    End Sub
End Class
