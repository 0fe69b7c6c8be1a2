' Compares, per customer, the receivable taken from the open-invoice list with a ledger balance of
' debits minus credits, and shows the difference in a grid. data_record, the Load handler and the
' Refresh button all call StartCompareLoad. That method runs LoadComparisonData on a
' BackgroundWorker, and the completion handler binds the resulting table on the UI thread. A
' request that arrives while a load is running only sets reloadRequested, so exactly one more load
' follows the current one. Rows whose difference exceeds 0.01 are highlighted, and the grid can be
' exported to xlsx.
Imports System.ComponentModel
Imports DevExpress.Data
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.Utils
Imports MySql.Data.MySqlClient
Imports System.Data.Common
Imports System.Drawing
Imports System.Windows.Forms

Public Class FDEVCEKPIUTANGBUKUBESAR

    ''' <summary>
    ''' Created lazily by EnsureCompareWorker and reused for every load, so IsBusy can detect an
    ''' overlapping request.
    ''' </summary>
    Private compareWorker As BackgroundWorker
    Private compareWaitForm As WaitForm1
    ''' <summary>
    ''' Set when a load is requested while the worker is busy. The completion handler clears it and
    ''' starts one reload, so any number of requests during one run collapse into a single extra
    ''' load.
    ''' </summary>
    Private reloadRequested As Boolean = False
    ''' <summary>
    ''' Built from the first highlighted row's font and shared by all highlighted rows; disposed in
    ''' FormClosed.
    ''' </summary>
    Private boldRowFont As Font

    Public Property CurrentAktifFilter As String = "AKTIF"
    Public Property SelectedKodePelanggan As String = ""

    ''' <summary>
    ''' A null kodePelanggan becomes "". When the handle does not exist yet, no load starts here;
    ''' the Load handler starts it later with the values stored now.
    ''' </summary>
    Public Sub data_record(Optional aktif As String = "AKTIF", Optional kodePelanggan As String = "")
        CurrentAktifFilter = NormalizeAktifFilter(aktif)
        SelectedKodePelanggan = If(kodePelanggan, "")
        UpdateInfoLabel()
        If IsHandleCreated AndAlso Not IsDisposed Then
            StartCompareLoad()
        End If
    End Sub

    ''' <summary>
    ''' Collapses any input to two values: null or blank gives "AKTIF", " aktif " gives "AKTIF", and
    ''' anything else, for example "NONAKTIF", gives "TIDAK".
    ''' </summary>
    Private Function NormalizeAktifFilter(value As String) As String
        If String.IsNullOrWhiteSpace(value) Then
            Return "AKTIF"
        End If

        Select Case value.Trim().ToUpperInvariant()
            Case "AKTIF"
                Return "AKTIF"
            Case Else
                Return "TIDAK"
        End Select
    End Function

    ''' <summary>
    ''' Carries the filter captured when the run starts, so the worker reads that snapshot instead
    ''' of the form's property while running.
    ''' </summary>
    Private Class CompareRequest
        Public Property AktifFilter As String
    End Class

    ''' <summary>
    ''' Handlers are attached only when the worker is first created, so each event is wired once.
    ''' </summary>
    Private Sub EnsureCompareWorker()
        If compareWorker Is Nothing Then
            compareWorker = New BackgroundWorker()
            AddHandler compareWorker.DoWork, AddressOf CompareWorker_DoWork
            AddHandler compareWorker.RunWorkerCompleted, AddressOf CompareWorker_RunWorkerCompleted
        End If
    End Sub

    Private Sub ShowCompareWait(description As String)
        WaitFormHelper.ShowCenteredWait(Me, compareWaitForm, "DEV CEK PIUTANG BUKU BESAR", description)
    End Sub

    Private Sub CloseCompareWait()
        WaitFormHelper.CloseCenteredWait(compareWaitForm)
    End Sub

    ''' <summary>
    ''' Runs on the worker thread. A null request gives "" and a request with a Nothing filter gives
    ''' "AKTIF"; both end up as "AKTIF" after normalization.
    ''' </summary>
    Private Function LoadComparisonData(request As CompareRequest) As DataTable
        Dim dt As New DataTable()
        Dim aktifParam As String = If(request IsNot Nothing, request.AktifFilter, "")
        If aktifParam Is Nothing Then
            aktifParam = "AKTIF"
        End If

        Dim aktifFilter As String = NormalizeAktifFilter(aktifParam)

        ' A detail row counts as a return when its status is RETUR or its kodesi starts with "SR".
        Dim isReturExpr As String = "(UPPER(IFNULL(d.status,''))='RETUR' OR LEFT(IFNULL(d.kodesi,''),2)='SR')"
        ' NULLIF turns zeros into NULL so COALESCE takes the first nonzero of returan, totalbayar,
        ' totalfaktur. Example: returan 0, totalbayar -150 gives 150.
        Dim returNominalExpr As String = "ABS(COALESCE(NULLIF(d.returan,0), NULLIF(d.totalbayar,0), NULLIF(d.totalfaktur,0), 0))"
        ' For a return row, a nonzero bayar is used as is; otherwise the result is the negated
        ' return nominal, for example -150. For other rows it is bayar plus potongan.
        Dim bayarEffectiveExpr As String = "CASE WHEN " & isReturExpr & " THEN COALESCE(NULLIF(d.bayar,0), (0 - " & returNominalExpr & ")) ELSE (IFNULL(d.bayar,0) + IFNULL(d.potongan,0)) END"

        ' Outstanding per invoice is total minus non-return payments, floored at 0, and split into
        ' due and not-yet-due by CURDATE. Unused return credit above 0.01 is subtracted from jt
        ' first, and the overflow is subtracted from belumjt. Example: pi_jt 100, pi_belum_jt 300,
        ' credit 150 gives jt 0, belumjt 250, Piutang 250. Only customers with some outstanding
        ' invoice appear, so credit for other customers is dropped.
        Dim piutangListSql As String =
            "SELECT p.kodepelanggan, " &
            "       GREATEST(IFNULL(p.pi_jt,0) - IFNULL(r.retur_kredit,0), 0) AS jt, " &
            "       GREATEST(IFNULL(p.pi_belum_jt,0) - GREATEST(IFNULL(r.retur_kredit,0) - IFNULL(p.pi_jt,0), 0), 0) AS belumjt, " &
            "       (GREATEST(IFNULL(p.pi_jt,0) - IFNULL(r.retur_kredit,0), 0) + " &
            "        GREATEST(IFNULL(p.pi_belum_jt,0) - GREATEST(IFNULL(r.retur_kredit,0) - IFNULL(p.pi_jt,0), 0), 0)) AS Piutang " &
            "FROM (" &
            "    SELECT x.kodepelanggan, " &
            "           IFNULL(SUM(CASE WHEN DATE(x.tanggaljatuhtempo) <= CURDATE() THEN GREATEST(IFNULL(x.total,0) - IFNULL(b.total_bayar,0),0) ELSE 0 END),0) AS pi_jt, " &
            "           IFNULL(SUM(CASE WHEN DATE(x.tanggaljatuhtempo) > CURDATE() THEN GREATEST(IFNULL(x.total,0) - IFNULL(b.total_bayar,0),0) ELSE 0 END),0) AS pi_belum_jt " &
            "    FROM vwlistpiutang x " &
            "    LEFT JOIN (" &
            "        SELECT d.kodesi, SUM(IFNULL(d.bayar,0) + IFNULL(d.potongan,0)) AS total_bayar " &
            "        FROM trshdetail d " &
            "        WHERE IFNULL(d.dlt,'0')='0' " &
            "          AND NOT (UPPER(IFNULL(d.status,''))='RETUR' OR LEFT(IFNULL(d.kodesi,''),2)='SR') " &
            "        GROUP BY d.kodesi" &
            "    ) b ON b.kodesi = x.kodesi " &
            "    WHERE GREATEST(IFNULL(x.total,0) - IFNULL(b.total_bayar,0),0) > 0 " &
            "    GROUP BY x.kodepelanggan" &
            ") p LEFT JOIN (" &
            "    SELECT y.kodepelanggan, IFNULL(SUM(y.sisa_retur),0) AS retur_kredit " &
            "    FROM (" &
            "        SELECT r.kodepelanggan, GREATEST(ABS(IFNULL(r.total,0)) - IFNULL(u.total_pakai,0),0) AS sisa_retur " &
            "        FROM trsrheader r " &
            "        LEFT JOIN (" &
            "            SELECT d.kodesi, SUM(ABS(IFNULL(d.bayar,0))) AS total_pakai " &
            "            FROM trshdetail d " &
            "            WHERE IFNULL(d.dlt,'0')='0' AND (UPPER(IFNULL(d.status,''))='RETUR' OR LEFT(IFNULL(d.kodesi,''),2)='SR') " &
            "            GROUP BY d.kodesi" &
            "        ) u ON u.kodesi = r.kodesr " &
            "        WHERE IFNULL(r.dlt,'0')='0' AND UPPER(IFNULL(r.potongfaktur,'Y'))='Y' " &
            "    ) y " &
            "    WHERE y.sisa_retur > 0.01 " &
            "    GROUP BY y.kodepelanggan" &
            ") r ON r.kodepelanggan = p.kodepelanggan"

        ' Invoices are debits, and returns with potongfaktur Y and the listed statuses are
        ' credits. A payment row with a positive effective amount is a credit; a negative one,
        ' such as -150, becomes a debit of 150. The customer comes from the matched invoice or
        ' return header, and rows with neither are excluded.
        Dim bukuBesarSql As String =
            "SELECT x.KodePelanggan, IFNULL(SUM(x.D - x.K),0) AS PiutangBukuBesar FROM (" &
            "    SELECT s.kodepelanggan AS KodePelanggan, IFNULL(v.total,0) AS D, 0 AS K " &
            "    FROM trsiheader s " &
            "    JOIN vwsiheader v ON v.kodesi = s.kodesi " &
            "    WHERE IFNULL(s.dlt,'0')='0' " &
            "    UNION ALL " &
            "    SELECT r.kodepelanggan AS KodePelanggan, 0 AS D, ABS(IFNULL(vr.total,0)) AS K " &
            "    FROM trsrheader r " &
            "    JOIN vwsrheader vr ON vr.kodesr = r.kodesr " &
            "    WHERE IFNULL(r.dlt,'0')='0' " &
            "      AND UPPER(IFNULL(r.potongfaktur,'Y'))='Y' " &
            "      AND UPPER(IFNULL(r.statuspotongfaktur,'KREDIT')) IN ('KREDIT','LUNAS','TUNAI') " &
            "    UNION ALL " &
            "    SELECT COALESCE(NULLIF(s.kodepelanggan,''), NULLIF(r2.kodepelanggan,''), '') AS KodePelanggan, " &
            "           CASE WHEN (" & bayarEffectiveExpr & ") < 0 THEN ABS(" & bayarEffectiveExpr & ") ELSE 0 END AS D, " &
            "           CASE WHEN (" & bayarEffectiveExpr & ") >= 0 THEN ABS(" & bayarEffectiveExpr & ") ELSE 0 END AS K " &
            "    FROM trshheader h " &
            "    JOIN trshdetail d ON d.kodesh = h.kodesh " &
            "    LEFT JOIN trsiheader s ON s.kodesi = d.kodesi AND IFNULL(s.dlt,'0')='0' " &
            "    LEFT JOIN trsrheader r2 ON r2.kodesr = d.kodesi AND IFNULL(r2.dlt,'0')='0' " &
            "    WHERE IFNULL(h.dlt,'0')='0' AND IFNULL(d.dlt,'0')='0' " &
            "      AND (IFNULL(d.bayar,0)<>0 OR IFNULL(d.potongan,0)<>0 OR (" & isReturExpr & " AND " & returNominalExpr & "<>0)) " &
            "      AND COALESCE(NULLIF(s.kodepelanggan,''), NULLIF(r2.kodepelanggan,''), '') <> ''" &
            " ) x GROUP BY x.KodePelanggan"

        ' Starts from every customer matching the filter, so a customer missing from either side
        ' shows 0. v.aktif values AKTIF, Y or 1 map to 'AKTIF' and everything else to 'TIDAK',
        ' which matches NormalizeAktifFilter's outputs. Sorting by the absolute Selisih puts the
        ' largest mismatches first.
        Dim sql As String =
            "SELECT v.KodePelanggan, v.NamaPelanggan, v.NamaSales, v.aktif, " &
            "       IFNULL(pit.jt,0) AS jt, IFNULL(pit.belumjt,0) AS belumjt, " &
            "       IFNULL(pit.Piutang,0) AS PiutangListPelanggan, " &
            "       IFNULL(bb.PiutangBukuBesar,0) AS PiutangBukuBesar, " &
            "       (IFNULL(pit.Piutang,0) - IFNULL(bb.PiutangBukuBesar,0)) AS Selisih " &
            "FROM vwpelanggan v " &
            "LEFT JOIN (" & piutangListSql & ") pit ON pit.kodepelanggan = v.KodePelanggan " &
            "LEFT JOIN (" & bukuBesarSql & ") bb ON bb.KodePelanggan = v.KodePelanggan " &
            "WHERE (CASE WHEN UPPER(CONVERT(IFNULL(v.aktif,'') USING utf8mb4)) IN ('AKTIF','Y','1') THEN 'AKTIF' ELSE 'TIDAK' END) = @aktif " &
            "ORDER BY ABS(IFNULL(pit.Piutang,0) - IFNULL(bb.PiutangBukuBesar,0)) DESC, v.NamaPelanggan ASC"

        bacanote()
        ' Any exception here propagates to the worker and arrives as e.Error in the completion
        ' handler.
        Using connection As New MySqlConnection(konek)
            connection.Open()
            Using command As New MySqlCommand(sql, connection)
                command.Parameters.AddWithValue("@aktif", aktifFilter)
                Using adapter As New MySqlDataAdapter(command)
                    adapter.Fill(dt)
                End Using
            End Using
        End Using

        Return dt
    End Function

    ''' <summary>
    ''' PopulateColumns rebuilds the columns from the table on every load, so captions, formats and
    ''' summaries must be reapplied each time. Focusing the row happens before BestFitColumns.
    ''' </summary>
    Private Sub BindComparisonData(dt As DataTable)
        GridControl1.DataSource = dt
        GridView1.PopulateColumns()
        ApplyGridHeaderCaps(GridView1)

        ConfigureColumn("KodePelanggan", "Kode Pelanggan")
        ConfigureColumn("NamaPelanggan", "Nama Pelanggan")
        ConfigureColumn("NamaSales", "Nama Sales")
        ConfigureColumn("aktif", "Aktif")
        ConfigureColumn("jt", "JT", True)
        ConfigureColumn("belumjt", "Belum JT", True)
        ConfigureColumn("PiutangListPelanggan", "Piutang List Pelanggan", True)
        ConfigureColumn("PiutangBukuBesar", "Piutang Buku Besar", True)
        ConfigureColumn("Selisih", "Selisih", True)

        SetupSummary()
        FocusSelectedCustomer()
        GridView1.BestFitColumns()
    End Sub

    ''' <summary>
    ''' A field that is missing from the table is skipped silently. Numeric columns show two
    ''' decimals.
    ''' </summary>
    Private Sub ConfigureColumn(fieldName As String, caption As String, Optional isNumeric As Boolean = False)
        Dim col As DevExpress.XtraGrid.Columns.GridColumn = GridView1.Columns.ColumnByFieldName(fieldName)
        If col Is Nothing Then Exit Sub

        col.Caption = caption
        If isNumeric Then
            col.DisplayFormat.FormatType = FormatType.Numeric
            col.DisplayFormat.FormatString = "N2"
        End If
    End Sub

    ''' <summary>
    ''' The footer shows a row count under KodePelanggan and sums under the amount columns. Each
    ''' column's summaries are cleared before adding, so repeated loads never stack items.
    ''' </summary>
    Private Sub SetupSummary()
        If GridView1 Is Nothing Then Exit Sub
        With GridView1
            .OptionsView.ShowFooter = True
            .GroupSummary.Clear()

            If .Columns.ColumnByFieldName("KodePelanggan") IsNot Nothing Then
                .Columns("KodePelanggan").Summary.Clear()
                .Columns("KodePelanggan").Summary.Add(DevExpress.Data.SummaryItemType.Count, "KodePelanggan", "{0:n0}")
            End If

            AddSummary("jt")
            AddSummary("belumjt")
            AddSummary("PiutangListPelanggan")
            AddSummary("PiutangBukuBesar")
            AddSummary("Selisih")
        End With
    End Sub

    Private Sub AddSummary(fieldName As String)
        If GridView1.Columns.ColumnByFieldName(fieldName) Is Nothing Then Exit Sub
        GridView1.Columns(fieldName).Summary.Clear()
        GridView1.Columns(fieldName).Summary.Add(DevExpress.Data.SummaryItemType.Sum, fieldName, "{0:n2}")
    End Sub

    ''' <summary>
    ''' LocateByValue returns a negative handle when the code is not found, and then the focus is
    ''' left unchanged.
    ''' </summary>
    Private Sub FocusSelectedCustomer()
        If String.IsNullOrWhiteSpace(SelectedKodePelanggan) Then Exit Sub
        If GridView1.Columns.ColumnByFieldName("KodePelanggan") Is Nothing Then Exit Sub

        Dim handle As Integer = GridView1.LocateByValue("KodePelanggan", SelectedKodePelanggan)
        If handle >= 0 Then
            GridView1.FocusedRowHandle = handle
            GridView1.MakeRowVisible(handle)
        End If
    End Sub

    Private Sub UpdateInfoLabel()
        lblInfo.Text = "Filter Aktif: " & CurrentAktifFilter & " | Bandingkan piutang List Pelanggan vs Buku Besar"
    End Sub

    ''' <summary>
    ''' While busy this only flags a reload. Otherwise it clears the flag, shows the wait form and
    ''' passes the current filter to the worker.
    ''' </summary>
    Private Sub StartCompareLoad()
        EnsureCompareWorker()
        If compareWorker.IsBusy Then
            reloadRequested = True
            Exit Sub
        End If

        reloadRequested = False
        ShowCompareWait("Mengambil perbandingan piutang dan menghitung summary...")
        compareWorker.RunWorkerAsync(New CompareRequest() With {.AktifFilter = CurrentAktifFilter})
    End Sub

    Private Sub CompareWorker_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs)
        e.Result = LoadComparisonData(TryCast(e.Argument, CompareRequest))
    End Sub

    ''' <summary>
    ''' The wait form is closed before the disposal check, so it never outlives the form. On error,
    ''' a message is shown and the grid keeps its previous data. A pending reload runs with whatever
    ''' filter is current at that moment.
    ''' </summary>
    Private Sub CompareWorker_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs)
        CloseCompareWait()
        If IsDisposed OrElse Disposing Then Exit Sub
        If e.Error IsNot Nothing Then
            MsgBox(e.Error.Message, MsgBoxStyle.OkOnly, Nothing)
        Else
            Dim dt As DataTable = TryCast(e.Result, DataTable)
            If dt IsNot Nothing Then
                BindComparisonData(dt)
            End If
        End If

        If reloadRequested Then
            reloadRequested = False
            StartCompareLoad()
        End If
    End Sub

    ''' <summary>
    ''' Every navigator button is hidden, leaving only the record counter text. Starting the first
    ''' load here is what covers a data_record call made before the handle existed.
    ''' </summary>
    Private Sub FDEVCEKPIUTANGBUKUBESAR_Load(sender As Object, e As EventArgs) _
        Handles MyBase.Load
        GridView1.OptionsView.EnableAppearanceEvenRow = True
        GridView1.OptionsView.EnableAppearanceOddRow = True
        GridControl1.UseEmbeddedNavigator = True
        GridControl1.EmbeddedNavigator.TextStringFormat = "{0} dari {1}"
        With GridControl1.EmbeddedNavigator.Buttons
            .First.Visible = False
            .Prev.Visible = False
            .PrevPage.Visible = False
            .Next.Visible = False
            .NextPage.Visible = False
            .Last.Visible = False
            .Append.Visible = False
            .Remove.Visible = False
            .Edit.Visible = False
            .EndEdit.Visible = False
            .CancelEdit.Visible = False
        End With

        UpdateInfoLabel()
        StartCompareLoad()
    End Sub

    Private Sub btnRefresh_Click(sender As Object, e As EventArgs) _
        Handles btnRefresh.Click
        StartCompareLoad()
    End Sub

    ''' <summary>
    ''' An empty grid is refused. The default file name combines the filter and a timestamp, a
    ''' missing target folder is created, and any failure is reported in a message box.
    ''' </summary>
    Private Sub btnExportExcel_Click(sender As Object, e As EventArgs) _
        Handles btnExportExcel.Click
        Try
            If GridView1 Is Nothing OrElse GridView1.DataRowCount <= 0 Then
                MsgBox("Tidak ada data untuk diexport.", MsgBoxStyle.Information, Nothing)
                Exit Sub
            End If

            Using saveDialog As New SaveFileDialog()
                saveDialog.Filter = "Excel Workbook (*.xlsx)|*.xlsx"
                saveDialog.FileName = "Cek_Piutang_Buku_Besar_" & CurrentAktifFilter & "_" & Format(Now, "yyyyMMdd_HHmmss") & ".xlsx"

                If saveDialog.ShowDialog() <> DialogResult.OK Then
                    Exit Sub
                End If

                Dim dirPath As String = IO.Path.GetDirectoryName(saveDialog.FileName)
                If Not String.IsNullOrWhiteSpace(dirPath) AndAlso Not IO.Directory.Exists(dirPath) Then
                    IO.Directory.CreateDirectory(dirPath)
                End If

                GridControl1.ExportToXlsx(saveDialog.FileName)
                MsgBox("Export berhasil: " & saveDialog.FileName, MsgBoxStyle.Information, Nothing)
            End Using
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Negative handles, which are not data rows, are skipped, and a null Selisih counts as 0. Only
    ''' an absolute value above 0.01 is highlighted, so 0.005 stays plain. HighPriority lets this
    ''' style override the even and odd row appearances enabled in Load.
    ''' </summary>
    Private Sub GridView1_RowStyle(sender As Object, e As RowStyleEventArgs) Handles GridView1.RowStyle
        If e.RowHandle < 0 Then Exit Sub
        Dim selisihVal As Object = GridView1.GetRowCellValue(e.RowHandle, "Selisih")
        Dim selisihAbs As Decimal = Math.Abs(If(selisihVal Is Nothing OrElse IsDBNull(selisihVal), 0D, Convert.ToDecimal(selisihVal)))
        If selisihAbs > 0.01D Then
            e.Appearance.BackColor = Color.MistyRose
            e.Appearance.ForeColor = Color.Firebrick
            If boldRowFont Is Nothing Then boldRowFont = New Font(e.Appearance.Font, FontStyle.Bold)
            e.Appearance.Font = boldRowFont
            e.HighPriority = True
        End If
    End Sub

    ''' <summary>
    ''' Only the shown text changes, not the cell value. AKTIF, Y, 1 and ✔ display as ✔; any other
    ''' non-null value displays as ✖; a null value is left untouched.
    ''' </summary>
    Private Sub GridView1_CustomColumnDisplayText(sender As Object, e As CustomColumnDisplayTextEventArgs) Handles GridView1.CustomColumnDisplayText
        If e.Column Is Nothing Then Exit Sub

        If String.Compare(e.Column.FieldName, "aktif", True) = 0 AndAlso e.Value IsNot Nothing AndAlso Not IsDBNull(e.Value) Then
            Dim txt As String = e.Value.ToString().Trim().ToUpperInvariant()
            Dim isAktif As Boolean = (txt = "AKTIF" OrElse txt = "Y" OrElse txt = "1" OrElse txt = "✔")
            e.DisplayText = If(isAktif, "✔", "✖")
        End If
    End Sub

    ''' <summary>
    ''' Closes the wait form in case the form is closed mid-load, and releases the shared bold font.
    ''' </summary>
    Private Sub FDEVCEKPIUTANGBUKUBESAR_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        CloseCompareWait()
        If boldRowFont IsNot Nothing Then
            boldRowFont.Dispose()
            boldRowFont = Nothing
        End If
    End Sub
End Class
