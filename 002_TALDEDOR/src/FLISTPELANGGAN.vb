' Shows customers in a DevExpress grid, filtered to active or inactive, with each customer's
' outstanding receivable split into overdue and not-yet-due amounts. A load request goes from
' data_record to StartPelangganLoad, which runs LoadPelangganData on a BackgroundWorker. The
' completion handler then binds the table on the UI thread through BindPelangganData and
' SetupPelangganSummary. CurrentAktifFilter and pendingAktifFilter are shared between these steps:
' a request that arrives while a load is running is parked, then replayed when that load finishes.
' The delete, history, average, save and phone handlers instead use the shared sqlConnection,
' sqlCommand and sqlReader, opened by bukaDB and closed by TutupDB.
Imports MySql.Data.MySqlClient
Imports DevExpress.XtraBars
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraEditors

Public Class FLISTPELANGGAN
    ''' <summary>
    ''' Path of the saved grid layout in the application's start folder, shared by both save and
    ''' open template button pairs and by the first bind.
    ''' </summary>
    Private ReadOnly templateFile As String = System.IO.Path.Combine(Application.StartupPath, "listpelanggan-template.xml")
    ''' <summary>
    ''' Holds "AKTIF" or "TIDAK" in practice; the menu check marks treat any value other than
    ''' "AKTIF" as the inactive list.
    ''' </summary>
    Public Property CurrentAktifFilter As String = "AKTIF"
    Private menuPelangganAktif As ToolStripMenuItem
    Private menuPelangganTidakAktif As ToolStripMenuItem
    Private pelangganLoadWorker As System.ComponentModel.BackgroundWorker
    Private pelangganWaitForm As TALDEDOR.WaitForm1
    ''' <summary>
    ''' Latest filter requested while the worker was busy; Nothing means no load is waiting to be
    ''' replayed.
    ''' </summary>
    Private pendingAktifFilter As String
    ''' <summary>
    ''' Makes the saved template apply only on the first bind that finds the file; later reloads
    ''' keep the layout the code sets.
    ''' </summary>
    Private layoutTemplateRestored As Boolean = False
    Private msg As String
    Private header As String
    Private Detail As String
    Private footer As String
    Private phone As String
    ''' <summary>
    ''' Counts Timer1 ticks after the chat link is opened; it is reset to 0 once Enter has been
    ''' sent.
    ''' </summary>
    Private tickCount As Integer = 0
    ''' <summary>
    ''' Keeps the last WebBrowser so the next send can dispose it before creating a new one.
    ''' </summary>
    Private sendBrowser As WebBrowser
    ''' <summary>
    ''' Created lazily on the first painted aktif cell and then shared by every later one.
    ''' </summary>
    Private aktifBoldFont As System.Drawing.Font

    ''' <summary>
    ''' Passes the four toolbar buttons to AccessControlHelper under the module key PELANGGAN, keyed
    ''' by the action each one performs.
    ''' </summary>
    Public Sub button()
        AccessControlHelper.ApplyButtonAccess("PELANGGAN", New Dictionary(Of String, BarItem) From {
            {"TAMBAH", brtambah},
            {"EDIT", bredit},
            {"HAPUS", brhapus},
            {"REPORT", berexport}
        })
    End Sub
    ''' <summary>
    ''' PopulateColumns in BindPelangganData rebuilds the columns on every bind, so this runs after
    ''' each bind to lock every column against in-grid editing.
    ''' </summary>
    Sub Read_only()
        For i As Integer = 0 To GridView1.Columns.Count - 1
            GridView1.Columns.Item(i).OptionsColumn.AllowEdit = False
        Next
    End Sub
    ''' <summary>
    ''' Builds the two filter items only once; the Nothing checks stop repeat calls from adding
    ''' duplicate items or a second Click handler. It exits quietly when the form has no context
    ''' menu.
    ''' </summary>
    Private Sub EnsureAktifFilterMenu()
        If ContextMenuStrip1 Is Nothing Then Exit Sub
        If menuPelangganAktif Is Nothing Then
            menuPelangganAktif = New ToolStripMenuItem("PELANGGAN AKTIF")
            menuPelangganAktif.Name = "PELANGGANAKTIFToolStripMenuItem"
            AddHandler menuPelangganAktif.Click, AddressOf PELANGGANAKTIFToolStripMenuItem_Click
            ContextMenuStrip1.Items.Add(menuPelangganAktif)
        End If
        If menuPelangganTidakAktif Is Nothing Then
            menuPelangganTidakAktif = New ToolStripMenuItem("PELANGGAN TIDAK AKTIF")
            menuPelangganTidakAktif.Name = "PELANGGANTIDAKAKTIFToolStripMenuItem"
            AddHandler menuPelangganTidakAktif.Click, AddressOf PELANGGANTIDAKAKTIFToolStripMenuItem_Click
            ContextMenuStrip1.Items.Add(menuPelangganTidakAktif)
        End If
        UpdateAktifFilterMenuState()
    End Sub
    ''' <summary>
    ''' Exactly one item is checked: "AKTIF" checks the first, and any other value checks the
    ''' second.
    ''' </summary>
    Private Sub UpdateAktifFilterMenuState()
        If menuPelangganAktif IsNot Nothing AndAlso menuPelangganTidakAktif IsNot Nothing Then
            menuPelangganAktif.Checked = (CurrentAktifFilter = "AKTIF")
            menuPelangganTidakAktif.Checked = (CurrentAktifFilter <> "AKTIF")
        End If
    End Sub
    ''' <summary>
    ''' Public entry for reloading: a blank or Nothing argument falls back to "AKTIF" before the
    ''' load starts.
    ''' </summary>
    Public Sub data_record(Optional aktif As String = "AKTIF")
        CurrentAktifFilter = If(String.IsNullOrWhiteSpace(aktif), "AKTIF", aktif)
        StartPelangganLoad(CurrentAktifFilter)
    End Sub

    ''' <summary>
    ''' The worker and its two handlers are created lazily and only once, so repeated loads never
    ''' attach the handlers twice.
    ''' </summary>
    Private Sub EnsurePelangganBackgroundWorker()
        If pelangganLoadWorker Is Nothing Then
            pelangganLoadWorker = New System.ComponentModel.BackgroundWorker()
            AddHandler pelangganLoadWorker.DoWork, AddressOf PelangganLoadWorker_DoWork
            AddHandler pelangganLoadWorker.RunWorkerCompleted, AddressOf PelangganLoadWorker_RunWorkerCompleted
        End If
    End Sub

    Private Sub ShowPelangganWait(ByVal description As String)
        WaitFormHelper.ShowCenteredWait(Me, pelangganWaitForm, "PELANGGAN", description)
    End Sub

    Private Sub ClosePelangganWait()
        WaitFormHelper.CloseCenteredWait(pelangganWaitForm)
    End Sub

    ''' <summary>
    ''' If a load is already running, only the newest request is kept. For example, clicks on TIDAK
    ''' and then AKTIF during one load leave pendingAktifFilter as "AKTIF", and exactly one more
    ''' load runs after the current one finishes.
    ''' </summary>
    Private Sub StartPelangganLoad(ByVal aktif As String)
        EnsurePelangganBackgroundWorker()
        aktif = If(String.IsNullOrWhiteSpace(aktif), "AKTIF", aktif)
        CurrentAktifFilter = aktif

        If pelangganLoadWorker.IsBusy Then
            pendingAktifFilter = aktif
            Return
        End If

        ' This run satisfies any earlier parked request, so the parked value is cleared before the
        ' worker starts.
        pendingAktifFilter = Nothing
        ShowPelangganWait("Mengambil data pelanggan dan menghitung summary...")
        pelangganLoadWorker.RunWorkerAsync(aktif)
    End Sub

    ''' <summary>
    ''' Runs on the worker thread, so it only builds and returns a DataTable and never touches
    ''' controls.
    ''' </summary>
    Private Function LoadPelangganData(ByVal aktif As String) As DataTable
        Dim dt As New DataTable
        bacanote()
        ' Opens its own connection from konek instead of the shared sqlConnection, so the worker
        ' does not share connection state with the UI handlers.
        Using cn As New MySqlConnection(konek)
            cn.Open()
            ' Per invoice, the outstanding amount is max(total minus non-deleted payments, 0), and
            ' invoices at 0 are dropped. Amounts due on or before today sum into pi_jt and later
            ' ones into pi_belum_jt. Unused return credit is taken first from the overdue part and
            ' any remainder from the not-yet-due part, each floored at 0. Example: pi_jt 100,
            ' pi_belum_jt 50, credit 130 gives jt 0, belumjt 20, Piutang 20. With credit 40 it
            ' gives jt 60, belumjt 50, Piutang 110. Customers with nothing open get 0 through
            ' IFNULL.
            Dim sql As String = "SELECT v.KodePelanggan, v.NamaPelanggan, v.Alamat, v.Telp, v.NamaJalur, v.JenisOutlet, v.TingkatHarga, IFNULL(pit.jt,0) AS jt, IFNULL(pit.belumjt,0) AS belumjt, IFNULL(pit.Piutang,0) AS Piutang, v.LimitPiutang, v.LimitHari, v.avgomset, v.avgpelunasan, v.namasales, v.aktif " &
                        "FROM vwpelanggan v " &
                        "LEFT JOIN (" &
                        "    SELECT p.kodepelanggan, " &
                        "           GREATEST(IFNULL(p.pi_jt,0) - IFNULL(r.retur_kredit,0), 0) AS jt, " &
                        "           GREATEST(IFNULL(p.pi_belum_jt,0) - GREATEST(IFNULL(r.retur_kredit,0) - IFNULL(p.pi_jt,0), 0), 0) AS belumjt, " &
                        "           (GREATEST(IFNULL(p.pi_jt,0) - IFNULL(r.retur_kredit,0), 0) + " &
                        "            GREATEST(IFNULL(p.pi_belum_jt,0) - GREATEST(IFNULL(r.retur_kredit,0) - IFNULL(p.pi_jt,0), 0), 0)) AS Piutang " &
                        "    FROM (" &
                        "        SELECT x.kodepelanggan, " &
                        "               IFNULL(SUM(CASE WHEN DATE(x.tanggaljatuhtempo) <= CURDATE() THEN GREATEST(IFNULL(x.total,0) - IFNULL(b.total_bayar,0),0) ELSE 0 END),0) AS pi_jt, " &
                        "               IFNULL(SUM(CASE WHEN DATE(x.tanggaljatuhtempo) > CURDATE() THEN GREATEST(IFNULL(x.total,0) - IFNULL(b.total_bayar,0),0) ELSE 0 END),0) AS pi_belum_jt " &
                        "        FROM vwlistpiutang x " &
                        "        LEFT JOIN (" &
                        "            SELECT d.kodesi, SUM(IFNULL(d.bayar,0)) AS total_bayar " &
                        "            FROM trshdetail d " &
                        "            WHERE IFNULL(d.dlt,'0')='0' " &
                        "            GROUP BY d.kodesi" &
                        "        ) b ON b.kodesi = x.kodesi " &
                        "        WHERE GREATEST(IFNULL(x.total,0) - IFNULL(b.total_bayar,0),0) > 0 " &
                        "        GROUP BY x.kodepelanggan" &
                        "    ) p " &
                        "    LEFT JOIN (" &
                        "        SELECT y.kodepelanggan, IFNULL(SUM(y.sisa_retur),0) AS retur_kredit " &
                        "        FROM (" &
                        "            SELECT r.kodepelanggan, GREATEST(ABS(IFNULL(r.total,0)) - IFNULL(u.total_pakai,0),0) AS sisa_retur " &
                        "            FROM trsrheader r " &
                        "            LEFT JOIN (" &
                        "                SELECT d.kodesi, SUM(ABS(IFNULL(d.bayar,0))) AS total_pakai " &
                        "                FROM trshdetail d " &
                        "                WHERE IFNULL(d.dlt,'0')='0' AND (UPPER(IFNULL(d.status,''))='RETUR' OR LEFT(IFNULL(d.kodesi,''),2)='SR') " &
                        "                GROUP BY d.kodesi" &
                        "            ) u ON u.kodesi = r.kodesr " &
                        "            WHERE IFNULL(r.dlt,'0')='0' AND UPPER(IFNULL(r.potongfaktur,'Y'))='Y' " &
                        "        ) y " &
                        "        WHERE y.sisa_retur > 0.01 " &
                        "        GROUP BY y.kodepelanggan" &
                        "    ) r ON r.kodepelanggan = p.kodepelanggan" &
                        ") pit ON pit.kodepelanggan = v.KodePelanggan " &
                        "WHERE (CASE WHEN UPPER(CONVERT(IFNULL(v.aktif,'') USING utf8mb4)) IN ('AKTIF','Y','1') THEN 'AKTIF' ELSE 'TIDAK' END) = @aktif " &
                        "ORDER BY v.NamaPelanggan ASC"

            ' The WHERE clause maps aktif values AKTIF, Y or 1 (case-insensitive) to 'AKTIF' and
            ' everything else to 'TIDAK', then compares the result with @aktif. Any argument other
            ' than those two words returns no rows.
            Using da As New MySqlDataAdapter(sql, cn)
                da.SelectCommand.Parameters.AddWithValue("@aktif", aktif)
                da.Fill(dt)
            End Using
        End Using

        If dt.Columns.Contains("jt") AndAlso Not dt.Columns.Contains("JT") Then
            dt.Columns.Add("JT", GetType(Decimal))
            For Each row As DataRow In dt.Rows
                row("JT") = If(row("jt") Is DBNull.Value, 0D, Convert.ToDecimal(row("jt")))
            Next
        End If
        If dt.Columns.Contains("belumjt") AndAlso Not dt.Columns.Contains("BelumJT") Then
            dt.Columns.Add("BelumJT", GetType(Decimal))
            For Each row As DataRow In dt.Rows
                row("BelumJT") = If(row("belumjt") Is DBNull.Value, 0D, Convert.ToDecimal(row("belumjt")))
            Next
        End If

        Return dt
    End Function

    ''' <summary>
    ''' Called on the UI thread by the completion handler. The columns are regenerated from the
    ''' table each time, so all formats, captions, positions and summaries are reapplied on every
    ''' load. An error shows a message and skips the remaining steps inside the Try.
    ''' </summary>
    Private Sub BindPelangganData(ByVal dt As DataTable)
        Try
            GridControl1.DataSource = dt
            GridView1.PopulateColumns()
            Koneksi.ApplyGridHeaderCaps(GridView1)

            ' Optional columns are touched only after ColumnByFieldName finds them. The limit and
            ' average columns further down are accessed directly, so the query must keep returning
            ' them or the Catch fires.
            If GridView1.Columns.ColumnByFieldName("Piutang") IsNot Nothing Then
                GridView1.Columns("Piutang").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                GridView1.Columns("Piutang").DisplayFormat.FormatString = "N2"
            End If
            If GridView1.Columns.ColumnByFieldName("jt") IsNot Nothing Then
                GridView1.Columns("jt").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                GridView1.Columns("jt").DisplayFormat.FormatString = "N2"
                GridView1.Columns("jt").Caption = "JT"
                GridView1.Columns("jt").Visible = True
                ' The fixed visible positions 8 and 9 are set before the template restore, so a
                ' saved layout applied on the first bind can override them.
                GridView1.Columns("jt").VisibleIndex = 8
            End If
            If GridView1.Columns.ColumnByFieldName("JT") IsNot Nothing Then
                GridView1.Columns("JT").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                GridView1.Columns("JT").DisplayFormat.FormatString = "N2"
                GridView1.Columns("JT").Caption = "JT"
                GridView1.Columns("JT").Visible = True
                GridView1.Columns("JT").VisibleIndex = 8
            End If
            If GridView1.Columns.ColumnByFieldName("belumjt") IsNot Nothing Then
                GridView1.Columns("belumjt").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                GridView1.Columns("belumjt").DisplayFormat.FormatString = "N2"
                GridView1.Columns("belumjt").Caption = "Belum JT"
                GridView1.Columns("belumjt").Visible = True
                GridView1.Columns("belumjt").VisibleIndex = 9
            End If
            If GridView1.Columns.ColumnByFieldName("BelumJT") IsNot Nothing Then
                GridView1.Columns("BelumJT").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                GridView1.Columns("BelumJT").DisplayFormat.FormatString = "N2"
                GridView1.Columns("BelumJT").Caption = "Belum JT"
                GridView1.Columns("BelumJT").Visible = True
                GridView1.Columns("BelumJT").VisibleIndex = 9
            End If
            GridView1.Columns("LimitPiutang").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            GridView1.Columns("LimitPiutang").DisplayFormat.FormatString = "N2"
            GridView1.Columns("LimitHari").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            GridView1.Columns("LimitHari").DisplayFormat.FormatString = "N2"
            GridView1.Columns("avgomset").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            GridView1.Columns("avgomset").DisplayFormat.FormatString = "N2"
            GridView1.Columns("avgpelunasan").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            GridView1.Columns("avgpelunasan").DisplayFormat.FormatString = "N2"
            ' The average columns start hidden; OPENAVGToolStripMenuItem shows them on demand.
            GridView1.Columns("avgpelunasan").Visible = False
            GridView1.Columns("avgomset").Visible = False

            SetupPelangganSummary()

            ' Runs after the code formatting, so on the first bind the saved layout takes
            ' precedence over the settings above.
            If Not layoutTemplateRestored AndAlso System.IO.File.Exists(templateFile) Then
                GridView1.RestoreLayoutFromXml(templateFile)
                layoutTemplateRestored = True
            End If
            GridView1.BestFitColumns()
        Catch ex As Exception
            Koneksi.MsgBox(ex.Message, MsgBoxStyle.OkOnly, Nothing)
        End Try
        ' Placed outside the Try, so the menu check marks and the read-only lock are applied even
        ' when binding failed.
        UpdateAktifFilterMenuState()
        Read_only()
    End Sub

    ' Hanya untuk tampilan (footer + group summary)
    Private Sub SetupPelangganSummary()
        ' Turns on the footer and adds a Sum total, shown as {0:n2}, for each receivable column
        ' that exists, both in the footer and per group. Both the group list and each column's
        ' list are cleared first, so repeated binds do not stack duplicate totals.
        If GridView1 Is Nothing Then Exit Sub

        GridView1.OptionsView.ShowFooter = True

        GridView1.GroupSummary.Clear()
        If GridView1.Columns.ColumnByFieldName("Piutang") IsNot Nothing Then
            GridView1.Columns("Piutang").Summary.Clear()
            GridView1.Columns("Piutang").Summary.Add(DevExpress.Data.SummaryItemType.Sum, "Piutang", "{0:n2}")
            GridView1.GroupSummary.Add(DevExpress.Data.SummaryItemType.Sum, "Piutang", GridView1.Columns("Piutang"), "{0:n2}")
        End If
        If GridView1.Columns.ColumnByFieldName("jt") IsNot Nothing Then
            GridView1.Columns("jt").Summary.Clear()
            GridView1.Columns("jt").Summary.Add(DevExpress.Data.SummaryItemType.Sum, "jt", "{0:n2}")
            GridView1.GroupSummary.Add(DevExpress.Data.SummaryItemType.Sum, "jt", GridView1.Columns("jt"), "{0:n2}")
        End If
        If GridView1.Columns.ColumnByFieldName("JT") IsNot Nothing Then
            GridView1.Columns("JT").Summary.Clear()
            GridView1.Columns("JT").Summary.Add(DevExpress.Data.SummaryItemType.Sum, "JT", "{0:n2}")
            GridView1.GroupSummary.Add(DevExpress.Data.SummaryItemType.Sum, "JT", GridView1.Columns("JT"), "{0:n2}")
        End If
        If GridView1.Columns.ColumnByFieldName("belumjt") IsNot Nothing Then
            GridView1.Columns("belumjt").Summary.Clear()
            GridView1.Columns("belumjt").Summary.Add(DevExpress.Data.SummaryItemType.Sum, "belumjt", "{0:n2}")
            GridView1.GroupSummary.Add(DevExpress.Data.SummaryItemType.Sum, "belumjt", GridView1.Columns("belumjt"), "{0:n2}")
        End If
        If GridView1.Columns.ColumnByFieldName("BelumJT") IsNot Nothing Then
            GridView1.Columns("BelumJT").Summary.Clear()
            GridView1.Columns("BelumJT").Summary.Add(DevExpress.Data.SummaryItemType.Sum, "BelumJT", "{0:n2}")
            GridView1.GroupSummary.Add(DevExpress.Data.SummaryItemType.Sum, "BelumJT", GridView1.Columns("BelumJT"), "{0:n2}")
        End If
    End Sub

    ''' <summary>
    ''' An exception thrown by the query is not caught here; BackgroundWorker hands it to the
    ''' completion handler as e.Error.
    ''' </summary>
    Private Sub PelangganLoadWorker_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        e.Result = LoadPelangganData(Convert.ToString(e.Argument))
    End Sub

    ''' <summary>
    ''' Runs on the UI thread. The wait form is closed first so it is gone before any error message
    ''' appears. A missing or non-table result is simply not bound.
    ''' </summary>
    Private Sub PelangganLoadWorker_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
        ClosePelangganWait()
        If e.Error IsNot Nothing Then
            Koneksi.MsgBox(e.Error.Message, MsgBoxStyle.OkOnly, Nothing)
        Else
            Dim dt = TryCast(e.Result, DataTable)
            If dt IsNot Nothing Then
                BindPelangganData(dt)
            End If
        End If

        ' Replays a filter that was parked while this load ran; it is cleared before the call so
        ' StartPelangganLoad does not park it again.
        If Not String.IsNullOrWhiteSpace(pendingAktifFilter) Then
            Dim aktif = pendingAktifFilter
            pendingAktifFilter = Nothing
            StartPelangganLoad(aktif)
        End If
    End Sub

    ''' <summary>
    ''' The context menu items are created before the first load so that bind can set their check
    ''' marks. The load is asynchronous, so the rest of this setup runs while the query is still
    ''' executing.
    ''' </summary>
    Private Sub FLISTPELANGGAN_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GridControl1.ContextMenuStrip = ContextMenuStrip1
        EnsureAktifFilterMenu()
        data_record("AKTIF")
        button()

        GridControl1.UseEmbeddedNavigator = True
        ' The navigator serves only as a "row of total" counter; every navigation and edit button
        ' is hidden below.
        GridControl1.EmbeddedNavigator.TextStringFormat = "{0} dari {1}"

        Dim nav = GridControl1.EmbeddedNavigator.Buttons
        nav.First.Visible = False
        nav.Prev.Visible = False
        nav.PrevPage.Visible = False
        nav.Next.Visible = False
        nav.NextPage.Visible = False
        nav.Last.Visible = False
        nav.Append.Visible = False
        nav.Remove.Visible = False
        nav.Edit.Visible = False
        nav.EndEdit.Visible = False
        nav.CancelEdit.Visible = False

        ' Panel1 is the progress panel that the average loops show and hide again.
        Panel1.Hide()
    End Sub

    ''' <summary>
    ''' Writes the current grid layout to templateFile; BarButtonItem2 does the same.
    ''' </summary>
    Private Sub brsavetemplate_ItemClick(sender As Object, e As ItemClickEventArgs) Handles brsavetemplate.ItemClick
        GridView1.SaveLayoutToXml(templateFile)
        Koneksi.MsgBox("Template List Pelanggan berhasil disimpan.", MsgBoxStyle.OkOnly, Nothing)
    End Sub
    ''' <summary>
    ''' Refuses with a message when no template has been saved yet; otherwise it reapplies the saved
    ''' layout.
    ''' </summary>
    Private Sub bropentemplate_ItemClick(sender As Object, e As ItemClickEventArgs) Handles bropentemplate.ItemClick
        If Not System.IO.File.Exists(templateFile) Then
            Koneksi.MsgBox("Template belum ada. Silakan Save Template dulu.", MsgBoxStyle.OkOnly, Nothing)
            Return
        End If
        GridView1.RestoreLayoutFromXml(templateFile)
    End Sub
    ''' <summary>
    ''' Sets the shared editan flag to 0 before opening a new edit form; the edit button sets it to
    ''' -1 instead.
    ''' </summary>
    Private Sub BTNTAMBAH_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles brtambah.ItemClick
        Dim fpl As New FEDITPELANGGAN
        editan = 0
        fpl.kodeotomatis()
        fpl.Show()
        fpl.Focus()
    End Sub

    Private Sub BTNKELUAR_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles brkeluar.ItemClick
        ' MsgBox returns 6 for a Yes answer.
        If Koneksi.MsgBox("Yakin Ingin Keluar Dari List Pelanggan?", MsgBoxStyle.YesNo, "Exit") = 6 Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Writes a row to the history table xyz: the user code and name come from FORM1's captions,
    ''' the first data column of the focused row is the transaction code, and the status is "HAPUS
    ''' PELANGGAN-" plus the second column. It reads the focused row, so it must run before the list
    ''' is reloaded.
    ''' </summary>
    Sub hapustrhistori()
        Try
            bukaDB()
            sqlCommand = New MySqlCommand("insert xyz (kodepengguna, namapengguna, kodetransaksi, status, jumlahedit, tanggal) values(@kodepengguna, @namapengguna, @kodetransaksi, @status, 0, @tanggal)", sqlConnection)
            sqlCommand.Parameters.AddWithValue("@kodepengguna", FORM1.KODE.Caption)
            sqlCommand.Parameters.AddWithValue("@namapengguna", FORM1.NAMA.Caption)
            sqlCommand.Parameters.AddWithValue("@kodetransaksi", GridView1.GetFocusedDataRow()(0).ToString)
            sqlCommand.Parameters.AddWithValue("@status", "HAPUS PELANGGAN" & "-" & GridView1.GetFocusedDataRow()(1).ToString)
            sqlCommand.Parameters.AddWithValue("@tanggal", Format(Now, "yyyy-MM-dd HH:mm:ss"))
            sqlReader = sqlCommand.ExecuteReader
            sqlReader.Read()
        Catch ex As Exception
            Koneksi.MsgBox(ex.ToString, MsgBoxStyle.OkOnly, Nothing)
        Finally
            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then sqlReader.Close()
            End If
            TutupDB()
        End Try
    End Sub

    ''' <summary>
    ''' Deletion is refused when any trsiheader row still references the customer. Otherwise the
    ''' customer is removed from mspelanggan, the deletion is logged, and the list reloads with the
    ''' current filter. A failed delete returns early, skipping the log and the reload, while the
    ''' outer Finally still closes the reader and connection.
    ''' </summary>
    Private Sub BTNHAPUS_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles brhapus.ItemClick
        If GridView1.GetFocusedDataRow() Is Nothing Then Exit Sub
        If Koneksi.MsgBox("Apakah Pelanggan " & GridView1.GetFocusedDataRow()("namapelanggan") & " Akan dihapus?", MsgBoxStyle.YesNo, Nothing) = 6 Then
            Try
                bukaDB()
                sqlCommand = New MySqlCommand("Select * from trsiheader where kodepelanggan = @kodepelanggan", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@kodepelanggan", GridView1.GetFocusedDataRow()(0).ToString)
                sqlReader = sqlCommand.ExecuteReader
                sqlReader.Read()
                If sqlReader.HasRows Then
                    If Not sqlReader Is Nothing Then
                        If Not sqlReader.IsClosed Then sqlReader.Close()
                    End If
                    Koneksi.MsgBox("Sudah Terdapat Data Pada Penjualan!!", MsgBoxStyle.Information, Nothing)
                ElseIf Not sqlReader.HasRows Then
                    If Not sqlReader Is Nothing Then
                        If Not sqlReader.IsClosed Then sqlReader.Close()
                    End If
                    Try
                        sqlCommand = New MySqlCommand("delete from mspelanggan where kodepelanggan = @kodepelanggan", sqlConnection)
                        sqlCommand.Parameters.AddWithValue("@kodepelanggan", GridView1.GetFocusedDataRow()("kodepelanggan"))
                        sqlReader = sqlCommand.ExecuteReader
                        sqlReader.Read()
                    Catch ex As Exception
                        Koneksi.MsgBox(ex.ToString, MsgBoxStyle.OkOnly, Nothing)
                        Return
                    End Try
                    ' Logged before data_record starts the reload, while the focused row still
                    ' holds the deleted customer.
                    hapustrhistori()
                    data_record(CurrentAktifFilter)
                End If
            Catch ex As Exception
                Koneksi.MsgBox(ex.ToString, MsgBoxStyle.OkOnly, Nothing)
            Finally
                If Not sqlReader Is Nothing Then
                    If Not sqlReader.IsClosed Then sqlReader.Close()
                End If
                TutupDB()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Indexes 0 to 3 follow the SELECT order (KodePelanggan, NamaPelanggan, Alamat, Telp), not the
    ''' grid's display order, so reordering the query changes what this form receives. The limits
    ''' are read by name.
    ''' </summary>
    Private Sub BTNEDIT_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bredit.ItemClick
        If GridView1.GetFocusedDataRow() Is Nothing Then Exit Sub
        editan = -1

        Dim fpl As New FEDITPELANGGAN

        fpl.txtkodepelanggan.Text = GridView1.GetFocusedDataRow()(0)

        fpl.txtnamasupplier.Text = GridView1.GetFocusedDataRow()(1)


        fpl.txtalamat.Text = GridView1.GetFocusedDataRow()(2).ToString
        fpl.txttelp.Text = GridView1.GetFocusedDataRow()(3).ToString


        fpl.txtlimithari.Text = GridView1.GetFocusedDataRow()("LimitHari").ToString
        fpl.txtlimitpiutang.Text = GridView1.GetFocusedDataRow()("LimitPiutang").ToString

        fpl.Show()
        fpl.DATA()
        fpl.Focus()
    End Sub

    ''' <summary>
    ''' The export button opens the grid's ribbon print preview and does not write a file itself.
    ''' </summary>
    Private Sub BTNEXCEL_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles berexport.ItemClick
        GridControl1.ShowRibbonPrintPreview()
    End Sub

    ''' <summary>
    ''' Shows the ledger filter form inside FORM1 and then preselects the focused customer's code; a
    ''' row must be focused.
    ''' </summary>
    Private Sub BUKUBESARPEMBANTUPIUTANGToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BUKUBESARPEMBANTUPIUTANGToolStripMenuItem.Click
        FFILTERBUKUBESARPEMBANTUPIUTANG.MdiParent = FORM1
        FFILTERBUKUBESARPEMBANTUPIUTANG.Show()
        FFILTERBUKUBESARPEMBANTUPIUTANG.Focus()
        FFILTERBUKUBESARPEMBANTUPIUTANG.LookUpEdit1.EditValue = GridView1.GetFocusedDataRow()("kodepelanggan")
    End Sub

    ''' <summary>
    ''' Fills the default instance of the deposit and points form with the focused row's first two
    ''' columns before showing it.
    ''' </summary>
    Private Sub CEKPOINToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CEKPOINToolStripMenuItem.Click
        FCEKDEPOSITDANPOIN.lblkodepelanggan.Text = GridView1.GetFocusedDataRow.Item(0)
        FCEKDEPOSITDANPOIN.lblnamapelanggan.Text = GridView1.GetFocusedDataRow.Item(1)
        FCEKDEPOSITDANPOIN.Show()
        FCEKDEPOSITDANPOIN.Focus()
    End Sub

    Private Sub OPENAVGToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPENAVGToolStripMenuItem.Click
        GridView1.Columns("avgomset").Visible = True
        GridView1.Columns("avgpelunasan").Visible = True
    End Sub

    ''' <summary>
    ''' For each grid row, reads avgomset from vwavgomset and writes it into the grid cell only;
    ''' nothing is saved until SIMPANAVGUNTUKMONITOR runs. When several rows come back the last one
    ''' wins, and no row or an error gives 0. The 100 ms sleep per row means 500 rows take at least
    ''' 50 seconds.
    ''' </summary>
    Private Sub RUNAVGOMSETToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RUNAVGOMSETToolStripMenuItem.Click
        Dim averageomset As Decimal
        For i = 0 To GridView1.RowCount - 1
            averageomset = 0
            '------------------------------------------PROGRES PANEL ON-----------------------------------------------------------------------------------
            Panel1.Show()
            System.Threading.Thread.Sleep(100)
            ' The counter starts at 0, so the last row shows RowCount minus 1 out of RowCount.
            lblcount.Text = i & " dari " & GridView1.RowCount
            '--------------------------------------------------------------------------------------------------------------------------------------------
            Try
                bukaDB()

                sqlCommand.Connection = sqlConnection
                sqlCommand.CommandType = CommandType.Text
                ' The shared sqlCommand is reused on every pass, so its parameters are cleared
                ' before the customer code is added again.
                sqlCommand.Parameters.Clear()
                sqlCommand.CommandText = "select avgomset from vwavgomset where kodepelanggan = @kodepelanggan"
                sqlCommand.Parameters.AddWithValue("@kodepelanggan", GridView1.GetRowCellValue(i, "KodePelanggan"))
                sqlReader = sqlCommand.ExecuteReader
                If sqlReader.HasRows Then
                    While sqlReader.Read
                        averageomset = CDec(sqlReader.Item("avgomset"))
                    End While
                Else
                    averageomset = 0
                End If
            Catch ex As Exception
                Koneksi.MsgBox(ex.ToString, MsgBoxStyle.OkOnly, Nothing)
            Finally
                If Not sqlReader Is Nothing Then
                    If Not sqlReader.IsClosed Then sqlReader.Close()
                End If
                TutupDB()
            End Try
            ' DoEvents after each row lets the progress label repaint during the loop.
            GridView1.SetRowCellValue(i, "avgomset", averageomset)
            Application.DoEvents()
        Next

        Panel1.Hide()

    End Sub

    ''' <summary>
    ''' Same loop as the turnover average, reading avgpelunasan from vwavgpelunasan; the local
    ''' variable keeps the other loop's name but holds the settlement average.
    ''' </summary>
    Private Sub RUNAVGPELUNASANToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RUNAVGPELUNASANToolStripMenuItem.Click
        Dim averageomset As Decimal
        For i = 0 To GridView1.RowCount - 1
            averageomset = 0
            '------------------------------------------PROGRES PANEL ON-----------------------------------------------------------------------------------
            Panel1.Show()
            System.Threading.Thread.Sleep(100)
            lblcount.Text = i & " dari " & GridView1.RowCount
            '--------------------------------------------------------------------------------------------------------------------------------------------
            Try
                bukaDB()

                sqlCommand.Connection = sqlConnection
                sqlCommand.CommandType = CommandType.Text
                sqlCommand.Parameters.Clear()
                sqlCommand.CommandText = "select avgpelunasan from vwavgpelunasan where kodepelanggan = @kodepelanggan"
                sqlCommand.Parameters.AddWithValue("@kodepelanggan", GridView1.GetRowCellValue(i, "KodePelanggan"))
                sqlReader = sqlCommand.ExecuteReader
                If sqlReader.HasRows Then
                    While sqlReader.Read
                        averageomset = CDec(sqlReader.Item("avgpelunasan"))
                    End While
                Else
                    averageomset = 0
                End If
            Catch ex As Exception
                Koneksi.MsgBox(ex.ToString, MsgBoxStyle.OkOnly, Nothing)
            Finally
                If Not sqlReader Is Nothing Then
                    If Not sqlReader.IsClosed Then sqlReader.Close()
                End If
                TutupDB()
            End Try
            GridView1.SetRowCellValue(i, "avgpelunasan", averageomset)
            Application.DoEvents()
        Next

        Panel1.Hide()
    End Sub

    ''' <summary>
    ''' Writes whatever both average cells currently show back to mspelanggan, one UPDATE per grid
    ''' row. A blank or DBNull cell becomes an empty string, which CDbl rejects; the error is shown
    ''' and only that row is skipped.
    ''' </summary>
    Private Sub SIMPANAVGUNTUKMONITORToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SIMPANAVGUNTUKMONITORToolStripMenuItem.Click

        For i = 0 To GridView1.RowCount - 1
            '------------------------------------------PROGRES PANEL ON-----------------------------------------------------------------------------------
            Panel1.Show()
            System.Threading.Thread.Sleep(100)
            lblcount.Text = i & " dari " & GridView1.RowCount
            '--------------------------------------------------------------------------------------------------------------------------------------------

            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then sqlReader.Close()
            End If
            Try
                bukaDB()
                sqlCommand = New MySqlCommand("update mspelanggan set avgomset = @avgomset, avgpelunasan = @avgpelunasan where kodepelanggan = @kodepelanggan", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@avgomset", CDbl(GridView1.GetRowCellValue(i, "avgomset").ToString))
                sqlCommand.Parameters.AddWithValue("@avgpelunasan", CDbl(GridView1.GetRowCellValue(i, "avgpelunasan").ToString))
                sqlCommand.Parameters.AddWithValue("@kodepelanggan", GridView1.GetRowCellValue(i, "KodePelanggan").ToString)
                sqlReader = sqlCommand.ExecuteReader
                sqlReader.Read()
            Catch ex As Exception
                Koneksi.MsgBox(ex.ToString, MsgBoxStyle.OkOnly, Nothing)
            Finally
                If Not sqlReader Is Nothing Then
                    If Not sqlReader.IsClosed Then sqlReader.Close()
                End If
                TutupDB()
            End Try
            Application.DoEvents()
        Next
        Panel1.Hide()
    End Sub

    ''' <summary>
    ''' Shows and focuses the default instance of the notification form.
    ''' </summary>
    Private Sub NOTIFPIUTANGToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NOTIFPIUTANGToolStripMenuItem.Click
        Dim myForm As System.Windows.Forms.Form

        myForm = FNOTIFNOTAPELANGGAN
        myForm.Show()
        myForm.Focus()
    End Sub

    ''' <summary>
    ''' Looks up the focused customer's number and stops when none is found. Otherwise it opens a
    ''' chat link carrying the fixed text "." (spaces become +) through a fresh WebBrowser, then
    ''' starts Timer1 to press Enter later. A failure while navigating stops the timer.
    ''' </summary>
    Private Sub BarButtonItem1_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem1.ItemClick

        isiphone()
        If String.IsNullOrEmpty(phone) Then Exit Sub

        msg = "."

        Try
            If sendBrowser IsNot Nothing Then sendBrowser.Dispose()
            Dim browser As New WebBrowser
            sendBrowser = browser
            browser.Navigate("whatsapp://send?phone=" & phone & "&text=" & msg.Replace(" ", "+") & "")
            Timer1.Start()
        Catch ex As Exception
            Timer1.Stop()
        End Try
    End Sub

    ''' <summary>
    ''' On the tenth tick, sends Enter to whichever window has focus, then stops and resets the
    ''' counter so the next send counts from zero again.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        tickCount += 1
        If tickCount = 10 Then
            SendKeys.Send("{ENTER}")
            Timer1.Stop()
            tickCount = 0
        End If
    End Sub

    ''' <summary>
    ''' Clears phone first so a failed lookup leaves it Nothing and the caller exits. The last row
    ''' read wins. Any exception, including having no focused row, is reported as a missing number.
    ''' </summary>
    Public Sub isiphone()
        phone = Nothing
        Try
            bukaDB()

            sqlCommand.Connection = sqlConnection
            sqlCommand.CommandType = CommandType.Text
            sqlCommand.Parameters.Clear()
            sqlCommand.CommandText = "select wa from mspelanggan where kodepelanggan = @kodepelanggan"
            sqlCommand.Parameters.AddWithValue("@kodepelanggan", GridView1.GetFocusedDataRow()("kodepelanggan").ToString)
            sqlReader = sqlCommand.ExecuteReader
            If sqlReader.HasRows Then
                While sqlReader.Read
                    phone = sqlReader.Item("wa")
                End While
            End If
        Catch
            Koneksi.MsgBox("No. Phone Tidak Ditemukan", MsgBoxStyle.OkOnly, Nothing)
        Finally
            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then sqlReader.Close()
            End If
            TutupDB()
        End Try
    End Sub

    ''' <summary>
    ''' Identical to brsavetemplate: saves the grid layout to the same templateFile.
    ''' </summary>
    Private Sub BarButtonItem2_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem2.ItemClick
        GridView1.SaveLayoutToXml(templateFile)
        Koneksi.MsgBox("Template List Pelanggan berhasil disimpan.", MsgBoxStyle.OkOnly, Nothing)
    End Sub

    ''' <summary>
    ''' Identical to bropentemplate: restores the layout only when the template file exists.
    ''' </summary>
    Private Sub BarButtonItem3_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem3.ItemClick
        If Not System.IO.File.Exists(templateFile) Then
            Koneksi.MsgBox("Template belum ada. Silakan Save Template dulu.", MsgBoxStyle.OkOnly, Nothing)
            Return
        End If
        GridView1.RestoreLayoutFromXml(templateFile)
    End Sub

    ''' <summary>
    ''' Opens the customer card print form modally.
    ''' </summary>
    Private Sub CETAKKAToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CETAKKAToolStripMenuItem.Click
        CETAKKARTUKONSUMEN.ShowDialog()
    End Sub

    ''' <summary>
    ''' Shows the aktif column as a check mark or a cross, trimming and upper-casing the value
    ''' first. It accepts the same values the SQL treats as active, plus the check mark itself: "y "
    ''' becomes ✔, and "0" becomes ✖. Null cells keep their default text.
    ''' </summary>
    Private Sub GridView1_CustomColumnDisplayText(sender As Object, e As CustomColumnDisplayTextEventArgs) Handles GridView1.CustomColumnDisplayText
        If e.Column IsNot Nothing AndAlso String.Compare(e.Column.FieldName, "aktif", True) = 0 Then
            If e.Value IsNot Nothing AndAlso Not IsDBNull(e.Value) Then
                Dim s = e.Value.ToString().Trim().ToUpperInvariant()
                Dim isAktif = (s = "AKTIF" OrElse s = "Y" OrElse s = "1" OrElse s = "✔")
                e.DisplayText = If(isAktif, "✔", "✖")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Uses the same active test as the display text, so the colour always matches the symbol:
    ''' green for active and red otherwise, both in bold.
    ''' </summary>
    Private Sub GridView1_RowCellStyle(sender As Object, e As RowCellStyleEventArgs) Handles GridView1.RowCellStyle
        If e.Column IsNot Nothing AndAlso String.Compare(e.Column.FieldName, "aktif", True) = 0 Then
            Dim v = GridView1.GetRowCellValue(e.RowHandle, e.Column)
            If v IsNot Nothing AndAlso Not IsDBNull(v) Then
                Dim s = v.ToString().Trim().ToUpperInvariant()
                Dim isAktif = (s = "AKTIF" OrElse s = "Y" OrElse s = "1" OrElse s = "✔")
                e.Appearance.ForeColor = If(isAktif, System.Drawing.Color.ForestGreen, System.Drawing.Color.Firebrick)
                ' One bold Font is created once and reused for every painted aktif cell.
                If aktifBoldFont Is Nothing Then aktifBoldFont = New System.Drawing.Font(e.Appearance.Font, System.Drawing.FontStyle.Bold)
                e.Appearance.Font = aktifBoldFont
            End If
        End If
    End Sub

    ''' <summary>
    ''' Wired in EnsureAktifFilterMenu rather than with Handles, and passes the value the SQL CASE
    ''' produces for active customers.
    ''' </summary>
    Private Sub PELANGGANAKTIFToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        data_record("AKTIF")
    End Sub

    ''' <summary>
    ''' Passes "TIDAK", the only other value the SQL CASE can produce.
    ''' </summary>
    Private Sub PELANGGANTIDAKAKTIFToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        data_record("TIDAK")
    End Sub
End Class
