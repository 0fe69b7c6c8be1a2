' Compares each customer code's receivable total from a customer-list query with the total summed
' from a report table up to a cut-off date, and shows the difference in a DevExpress grid.
' StartCompareLoad packs the current filter and date into a CompareRequest and hands it to a
' BackgroundWorker. DoWork calls LoadComparisonData, which merges three dictionaries keyed
' case-insensitively by customer code into one DataTable. RunWorkerCompleted then binds that table
' back on the form. A load requested while the worker is busy only sets reloadRequested, so one
' more load runs afterwards with the values current at that time. Row styling marks differences
' above 0.01 in red tones and rows outside the list filter in yellow tones.
Imports System.IO
Imports MySql.Data.MySqlClient
Imports DevExpress.Utils
Imports DevExpress.XtraGrid.Views.Grid

Public Class FDEVCEKPIUTANGLAPORANHEADER
    ''' <summary>
    ''' One row of the customer master, used only to fill in name, sales name and normalized active
    ''' status for codes found in the other two sources.
    ''' </summary>
    Private Class CustomerInfo
        Public Property KodePelanggan As String
        Public Property NamaPelanggan As String
        Public Property NamaSales As String
        Public Property Aktif As String
    End Class

    ''' <summary>
    ''' Per-customer due (Jt) and not-yet-due (BelumJt) amounts from the list query; Piutang is
    ''' their sum after returns are netted off in SQL.
    ''' </summary>
    Private Class ListSummary
        Public Property Jt As Decimal
        Public Property BelumJt As Decimal
        Public Property Piutang As Decimal
    End Class

    ''' <summary>
    ''' Running total of the report's "sisa" column per customer, plus how many report rows were
    ''' added into it.
    ''' </summary>
    Private Class HeaderSummary
        Public Property NamaPelanggan As String
        Public Property NamaSales As String
        Public Property Piutang As Decimal
        Public Property DetailCount As Integer
    End Class

    ''' <summary>
    ''' Snapshot passed to the worker so the background load does not read form properties that may
    ''' change while it runs.
    ''' </summary>
    Private Class CompareRequest
        Public Property AktifFilter As String
        Public Property SampaiTanggal As Date
    End Class

    ''' <summary>
    ''' Created lazily by EnsureCompareWorker and reused for every load, so its handlers are
    ''' attached only once.
    ''' </summary>
    Private compareWorker As System.ComponentModel.BackgroundWorker
    Private compareWaitForm As WaitForm1
    ''' <summary>
    ''' Set when a load is asked for while the worker is busy; many such requests collapse into a
    ''' single follow-up load.
    ''' </summary>
    Private reloadRequested As Boolean = False
    ''' <summary>
    ''' Created once from the first highlighted row's font and shared by every mismatched row;
    ''' disposed in FormClosed.
    ''' </summary>
    Private boldRowFont As Font

    Public Property CurrentAktifFilter As String = "AKTIF"
    Public Property SelectedKodePelanggan As String = ""
    Public Property CurrentSampaiTanggal As Date = Date.Today

    ''' <summary>
    ''' Entry point for callers that set the filter and the customer to focus. The date is always
    ''' reset to today.
    ''' </summary>
    Public Sub data_record(Optional ByVal aktif As String = "AKTIF", Optional ByVal kodePelanggan As String = "")
        CurrentAktifFilter = NormalizeAktifFilter(aktif)
        SelectedKodePelanggan = If(kodePelanggan, "")
        CurrentSampaiTanggal = Date.Today
        UpdateInfoLabel()

        ' Before the window handle exists the load is not started here, because the Load handler
        ' starts it with these same property values.
        If Me.IsHandleCreated AndAlso Not Me.IsDisposed Then
            StartCompareLoad()
        End If
    End Sub

    ''' <summary>
    ''' Blank or null input gives "AKTIF". Trimmed, case-insensitive "aktif" also gives "AKTIF".
    ''' Anything else, including "Y" or "1", gives "TIDAK", so the filter only ever takes one of
    ''' those two values.
    ''' </summary>
    Private Function NormalizeAktifFilter(ByVal value As String) As String
        If String.IsNullOrWhiteSpace(value) Then
            Return "AKTIF"
        End If

        If value.Trim().ToUpperInvariant() = "AKTIF" Then
            Return "AKTIF"
        End If

        Return "TIDAK"
    End Function

    ''' <summary>
    ''' The null check makes repeated calls return the same worker without adding duplicate event
    ''' handlers.
    ''' </summary>
    Private Sub EnsureCompareWorker()
        If compareWorker Is Nothing Then
            compareWorker = New System.ComponentModel.BackgroundWorker()
            AddHandler compareWorker.DoWork, AddressOf CompareWorker_DoWork
            AddHandler compareWorker.RunWorkerCompleted, AddressOf CompareWorker_RunWorkerCompleted
        End If
    End Sub

    ''' <summary>
    ''' Shares the compareWaitForm field with CloseCompareWait, so the two calls pair up around one
    ''' load.
    ''' </summary>
    Private Sub ShowCompareWait(ByVal description As String)
        WaitFormHelper.ShowCenteredWait(Me, compareWaitForm, "DEV CEK PIUTANG LAPORAN HEADER", description)
    End Sub

    Private Sub CloseCompareWait()
        WaitFormHelper.CloseCenteredWait(compareWaitForm)
    End Sub

    ''' <summary>
    ''' Reads every customer regardless of active status. Codes are trimmed, and a later row with
    ''' the same code (ignoring case) replaces an earlier one.
    ''' </summary>
    Private Function LoadMasterCustomerMap(ByVal conn As MySqlConnection) As Dictionary(Of String, CustomerInfo)
        Dim map As New Dictionary(Of String, CustomerInfo)(StringComparer.OrdinalIgnoreCase)
        ' The SQL folds the raw aktif value into 'AKTIF' when it upper-cases to AKTIF, Y or 1, and
        ' into 'TIDAK' otherwise, matching the two values of the filter.
        Dim sqlMaster As String = "SELECT v.KodePelanggan, v.NamaPelanggan, v.NamaSales," &
            "        (CASE WHEN UPPER(CONVERT(IFNULL(v.aktif,'') USING utf8mb4)) IN ('AKTIF','Y','1') THEN 'AKTIF' ELSE 'TIDAK' END) AS aktif" &
            " FROM vwpelanggan v"

        Using cmd As New MySqlCommand(sqlMaster, conn)
            Using rd As MySqlDataReader = cmd.ExecuteReader()
                While rd.Read()
                    Dim kodePelanggan As String = Convert.ToString(rd("KodePelanggan")).Trim()
                    ' Rows whose code is empty after trimming are skipped in this and the other
                    ' loaders, so "" never becomes a key.
                    If kodePelanggan = "" Then Continue While

                    map(kodePelanggan) = New CustomerInfo() With {
                        .KodePelanggan = kodePelanggan,
                        .NamaPelanggan = Convert.ToString(rd("NamaPelanggan")).Trim(),
                        .NamaSales = Convert.ToString(rd("NamaSales")).Trim(),
                        .Aktif = Convert.ToString(rd("aktif")).Trim()
                    }
                End While
            End Using
        End Using

        Return map
    End Function

    ''' <summary>
    ''' Returns only customers whose normalized status equals aktifFilter. Customers with no open
    ''' invoices still appear, with all three amounts 0 through the LEFT JOIN and IFNULL.
    ''' </summary>
    Private Function LoadListSummaryMap(ByVal conn As MySqlConnection, ByVal aktifFilter As String) As Dictionary(Of String, ListSummary)
        Dim map As New Dictionary(Of String, ListSummary)(StringComparer.OrdinalIgnoreCase)

        ' Per invoice, the open amount is total minus non-return payments and discounts, floored
        ' at 0, and is split by whether the due date is on or before the server's CURDATE().
        ' Unused return credit is taken off the due part first and only the excess off the
        ' not-yet-due part. Example: pi_jt 100, pi_belum_jt 300, retur_kredit 150 gives jt =
        ' max(100-150,0) = 0, belumjt = max(300 - max(150-100,0),0) = 250, Piutang = 250.
        Dim sqlList As String = "SELECT v.KodePelanggan," &
            " IFNULL(pit.jt,0) AS jt," &
            " IFNULL(pit.belumjt,0) AS belumjt," &
            " IFNULL(pit.Piutang,0) AS Piutang" &
            " FROM vwpelanggan v" &
            " LEFT JOIN (" &
            "    SELECT p.kodepelanggan," &
            "            GREATEST(IFNULL(p.pi_jt,0) - IFNULL(r.retur_kredit,0), 0) AS jt," &
            "            GREATEST(IFNULL(p.pi_belum_jt,0) - GREATEST(IFNULL(r.retur_kredit,0) - IFNULL(p.pi_jt,0), 0), 0) AS belumjt," &
            "            (GREATEST(IFNULL(p.pi_jt,0) - IFNULL(r.retur_kredit,0), 0) +" &
            "             GREATEST(IFNULL(p.pi_belum_jt,0) - GREATEST(IFNULL(r.retur_kredit,0) - IFNULL(p.pi_jt,0), 0), 0)) AS Piutang" &
            "     FROM (" &
            "        SELECT x.kodepelanggan," &
            "                IFNULL(SUM(CASE WHEN DATE(x.tanggaljatuhtempo) <= CURDATE() THEN GREATEST(IFNULL(x.total,0) - IFNULL(b.total_bayar,0),0) ELSE 0 END),0) AS pi_jt," &
            "                IFNULL(SUM(CASE WHEN DATE(x.tanggaljatuhtempo) > CURDATE() THEN GREATEST(IFNULL(x.total,0) - IFNULL(b.total_bayar,0),0) ELSE 0 END),0) AS pi_belum_jt" &
            "         FROM vwlistpiutang x" &
            "         LEFT JOIN (" &
            "            SELECT d.kodesi, SUM(IFNULL(d.bayar,0) + IFNULL(d.potongan,0)) AS total_bayar" &
            "             FROM trshdetail d" &
            "             WHERE IFNULL(d.dlt,'0')='0'" &
            "               AND NOT (UPPER(IFNULL(d.status,''))='RETUR' OR LEFT(IFNULL(d.kodesi,''),2)='SR')" &
            "             GROUP BY d.kodesi" &
            "        ) b ON b.kodesi = x.kodesi" &
            "         WHERE GREATEST(IFNULL(x.total,0) - IFNULL(b.total_bayar,0),0) > 0" &
            "         GROUP BY x.kodepelanggan" &
            "    ) p" &
            "     LEFT JOIN (" &
            "        SELECT y.kodepelanggan, IFNULL(SUM(y.sisa_retur),0) AS retur_kredit" &
            "         FROM (" &
            "            SELECT r.kodepelanggan, GREATEST(ABS(IFNULL(r.total,0)) - IFNULL(u.total_pakai,0),0) AS sisa_retur" &
            "             FROM trsrheader r" &
            "             LEFT JOIN (" &
            "                SELECT d.kodesi, SUM(ABS(IFNULL(d.bayar,0))) AS total_pakai" &
            "                 FROM trshdetail d" &
            "                 WHERE IFNULL(d.dlt,'0')='0' AND (UPPER(IFNULL(d.status,''))='RETUR' OR LEFT(IFNULL(d.kodesi,''),2)='SR')" &
            "                 GROUP BY d.kodesi" &
            "            ) u ON u.kodesi = r.kodesr" &
            "             WHERE IFNULL(r.dlt,'0')='0' AND UPPER(IFNULL(r.potongfaktur,'Y'))='Y'" &
            "         ) y" &
            "         WHERE y.sisa_retur > 0.01" &
            "         GROUP BY y.kodepelanggan" &
            "    ) r ON r.kodepelanggan = p.kodepelanggan" &
            ") pit ON pit.kodepelanggan = v.KodePelanggan" &
            " WHERE (CASE WHEN UPPER(CONVERT(IFNULL(v.aktif,'') USING utf8mb4)) IN ('AKTIF','Y','1') THEN 'AKTIF' ELSE 'TIDAK' END) = @aktif"

        ' The filter is bound as a parameter, and the SQL compares it against the same CASE
        ' expression used in the master query.
        Using cmd As New MySqlCommand(sqlList, conn)
            cmd.Parameters.AddWithValue("@aktif", aktifFilter)

            Using rd As MySqlDataReader = cmd.ExecuteReader()
                While rd.Read()
                    Dim kodePelanggan As String = Convert.ToString(rd("KodePelanggan")).Trim()
                    If kodePelanggan = "" Then Continue While

                    map(kodePelanggan) = New ListSummary() With {
                        .Jt = If(IsDBNull(rd("jt")), 0D, Convert.ToDecimal(rd("jt"))),
                        .BelumJt = If(IsDBNull(rd("belumjt")), 0D, Convert.ToDecimal(rd("belumjt"))),
                        .Piutang = If(IsDBNull(rd("Piutang")), 0D, Convert.ToDecimal(rd("Piutang")))
                    }
                End While
            End Using
        End Using

        Return map
    End Function

    ''' <summary>
    ''' Groups the report rows up to sampaiTanggal by trimmed customer code, summing "sisa" (null
    ''' counts as 0) and counting rows per code.
    ''' </summary>
    Private Function LoadHeaderSummaryMap(ByVal sampaiTanggal As Date) As Dictionary(Of String, HeaderSummary)
        Dim map As New Dictionary(Of String, HeaderSummary)(StringComparer.OrdinalIgnoreCase)
        ' The time part is dropped, so the whole cut-off day is passed to the helper.
        Dim dt As DataTable = PiutangReportDataHelper.LoadPiutangLaporanTable(sampaiTanggal.Date)

        For Each row As DataRow In dt.Rows
            Dim kodePelanggan As String = Convert.ToString(row("kodepelanggan")).Trim()
            If kodePelanggan = "" Then Continue For

            Dim summary As HeaderSummary = Nothing
            ' The first row seen for a code creates the entry and supplies the names; later rows
            ' only add to the totals.
            If Not map.TryGetValue(kodePelanggan, summary) Then
                summary = New HeaderSummary() With {
                    .NamaPelanggan = Convert.ToString(row("namapelanggan")).Trim(),
                    .NamaSales = Convert.ToString(row("namasales")).Trim()
                }
                map(kodePelanggan) = summary
            End If

            summary.Piutang += If(IsDBNull(row("sisa")), 0D, Convert.ToDecimal(row("sisa")))
            summary.DetailCount += 1

            ' A later row can still fill a name or sales name that was blank on the first row for
            ' that code.
            If String.IsNullOrWhiteSpace(summary.NamaPelanggan) Then
                summary.NamaPelanggan = Convert.ToString(row("namapelanggan")).Trim()
            End If

            If String.IsNullOrWhiteSpace(summary.NamaSales) Then
                summary.NamaSales = Convert.ToString(row("namasales")).Trim()
            End If
        Next

        Return map
    End Function

    ''' <summary>
    ''' Runs on the worker thread and touches no controls. It builds one output row per code found
    ''' in the list map or the header map, while the master map only supplies names and status.
    ''' </summary>
    Private Function LoadComparisonData(ByVal request As CompareRequest) As DataTable
        Dim dt As New DataTable()
        dt.Columns.Add("KodePelanggan", GetType(String))
        dt.Columns.Add("NamaPelanggan", GetType(String))
        dt.Columns.Add("NamaSales", GetType(String))
        dt.Columns.Add("aktif", GetType(String))
        dt.Columns.Add("MasukFilterList", GetType(Boolean))
        dt.Columns.Add("jt", GetType(Decimal))
        dt.Columns.Add("belumjt", GetType(Decimal))
        dt.Columns.Add("PiutangListPelanggan", GetType(Decimal))
        dt.Columns.Add("PiutangLaporanHeader", GetType(Decimal))
        dt.Columns.Add("Selisih", GetType(Decimal))
        dt.Columns.Add("AbsSelisih", GetType(Decimal))
        dt.Columns.Add("DetailCountLaporanHeader", GetType(Integer))

        ' A null request or a null filter both end up as "AKTIF" after normalization.
        Dim aktifFilter As String = NormalizeAktifFilter(If(If(request IsNot Nothing, request.AktifFilter, ""), "AKTIF"))
        ' Date.MinValue, the default of an unset Date, is treated as "no date" and replaced by
        ' today.
        Dim sampaiTanggal As Date = If(request IsNot Nothing AndAlso request.SampaiTanggal <> Date.MinValue, request.SampaiTanggal.Date, Date.Today)

        ' The header map is filled by the helper outside this connection; only the master and list
        ' queries use conn.
        Koneksi.bacanote()
        Using conn As New MySqlConnection(Koneksi.konek)
            conn.Open()

            Dim masterMap As Dictionary(Of String, CustomerInfo) = LoadMasterCustomerMap(conn)
            Dim listSummaryMap As Dictionary(Of String, ListSummary) = LoadListSummaryMap(conn, aktifFilter)
            Dim headerSummaryMap As Dictionary(Of String, HeaderSummary) = LoadHeaderSummaryMap(sampaiTanggal)
            Dim uniqueCustomers As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)

            ' The HashSet uses the same case-insensitive comparer as the maps, so "c01" and "C01"
            ' become one row.
            For Each key As String In listSummaryMap.Keys
                uniqueCustomers.Add(key)
            Next

            For Each key As String In headerSummaryMap.Keys
                uniqueCustomers.Add(key)
            Next

            ' Codes are ordered with the default string comparer; the grid later re-sorts by
            ' AbsSelisih.
            For Each kodePelanggan As String In uniqueCustomers.OrderBy(Function(x) x)
                Dim customerInfo As CustomerInfo = Nothing
                Dim listSummary As ListSummary = Nothing
                Dim headerSummary As HeaderSummary = Nothing

                Dim hasList As Boolean = listSummaryMap.TryGetValue(kodePelanggan, listSummary)
                Dim hasHeader As Boolean = headerSummaryMap.TryGetValue(kodePelanggan, headerSummary)
                ' Missing master data leaves customerInfo as Nothing; names then fall back to the
                ' report row and status to "".
                masterMap.TryGetValue(kodePelanggan, customerInfo)

                ' Name priority is a non-blank master name, then the report name, then "". The
                ' sales name follows the same order.
                Dim namaPelanggan As String = If(customerInfo IsNot Nothing AndAlso Not String.IsNullOrWhiteSpace(customerInfo.NamaPelanggan),
                                                customerInfo.NamaPelanggan,
                                                If(hasHeader, headerSummary.NamaPelanggan, ""))

                Dim namaSales As String = If(customerInfo IsNot Nothing AndAlso Not String.IsNullOrWhiteSpace(customerInfo.NamaSales),
                                             customerInfo.NamaSales,
                                             If(hasHeader, headerSummary.NamaSales, ""))

                Dim statusAktif As String = If(customerInfo IsNot Nothing, customerInfo.Aktif, "")
                Dim jt As Decimal = If(hasList, listSummary.Jt, 0D)
                Dim belumJt As Decimal = If(hasList, listSummary.BelumJt, 0D)
                Dim piutangList As Decimal = If(hasList, listSummary.Piutang, 0D)
                Dim piutangHeader As Decimal = If(hasHeader, headerSummary.Piutang, 0D)
                Dim detailCount As Integer = If(hasHeader, headerSummary.DetailCount, 0)
                ' Positive means the list shows more than the report. Example: list 500 and report
                ' 450 give Selisih 50 and AbsSelisih 50; list 0 and report 120 give -120 and 120.
                Dim selisih As Decimal = piutangList - piutangHeader

                ' Values are positional and must follow the column order added above.
                dt.Rows.Add(
                    kodePelanggan,
                    namaPelanggan,
                    namaSales,
                    statusAktif,
                    hasList,
                    jt,
                    belumJt,
                    piutangList,
                    piutangHeader,
                    selisih,
                    Math.Abs(selisih),
                    detailCount
                )
            Next
        End Using

        Return dt
    End Function

    ''' <summary>
    ''' Must run on the UI thread; it is called from RunWorkerCompleted.
    ''' </summary>
    Private Sub BindComparisonData(ByVal dt As DataTable)
        GridControl1.DataSource = dt
        ' PopulateColumns rebuilds the columns from the table, so captions, formats, summaries and
        ' sort must be applied again after every bind, which is why they follow here.
        GridView1.PopulateColumns()
        Call Koneksi.ApplyGridHeaderCaps(GridView1)

        ConfigureColumn("KodePelanggan", "Kode Pelanggan")
        ConfigureColumn("NamaPelanggan", "Nama Pelanggan")
        ConfigureColumn("NamaSales", "Nama Sales")
        ConfigureColumn("aktif", "Aktif")
        ConfigureColumn("MasukFilterList", "Masuk Filter List")
        ConfigureColumn("jt", "JT", True)
        ConfigureColumn("belumjt", "Belum JT", True)
        ConfigureColumn("PiutangListPelanggan", "Piutang List Pelanggan", True)
        ConfigureColumn("PiutangLaporanHeader", "Piutang Laporan Header", True)
        ConfigureColumn("Selisih", "Selisih", True)
        ConfigureColumn("DetailCountLaporanHeader", "Jml Detail Header")

        ' The hidden absolute column drives a descending sort, so the largest mismatches of either
        ' sign come first.
        If GridView1.Columns.ColumnByFieldName("AbsSelisih") IsNot Nothing Then
            GridView1.Columns("AbsSelisih").Visible = False
            GridView1.Columns("AbsSelisih").SortOrder = DevExpress.Data.ColumnSortOrder.Descending
        End If

        SetupSummary()
        ' Focus is set before BestFitColumns and after sorting is configured, so the located row
        ' handle matches the sorted view.
        FocusSelectedCustomer()
        GridView1.BestFitColumns()
    End Sub

    ''' <summary>
    ''' Columns missing from the view are ignored. Numeric columns get two decimal places, while
    ''' others keep the default display.
    ''' </summary>
    Private Sub ConfigureColumn(ByVal fieldName As String, ByVal caption As String, Optional ByVal isNumeric As Boolean = False)
        If GridView1.Columns.ColumnByFieldName(fieldName) Is Nothing Then Exit Sub

        With GridView1.Columns(fieldName)
            .Caption = caption
            If isNumeric Then
                .DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                .DisplayFormat.FormatString = "N2"
            End If
        End With
    End Sub

    ''' <summary>
    ''' Each summary is cleared before it is added, so repeated binds do not stack duplicate footer
    ''' items.
    ''' </summary>
    Private Sub SetupSummary()
        If GridView1 Is Nothing Then Exit Sub

        With GridView1
            .OptionsView.ShowFooter = True
            .GroupSummary.Clear()

            If .Columns.ColumnByFieldName("KodePelanggan") IsNot Nothing Then
                .Columns("KodePelanggan").Summary.Clear()
                ' Footer count of rows, using the code column as the carrier.
                .Columns("KodePelanggan").Summary.Add(DevExpress.Data.SummaryItemType.Count, "KodePelanggan", "{0:n0}")
            End If

            AddSummary("jt")
            AddSummary("belumjt")
            AddSummary("PiutangListPelanggan")
            AddSummary("PiutangLaporanHeader")
            AddSummary("Selisih")

            If .Columns.ColumnByFieldName("DetailCountLaporanHeader") IsNot Nothing Then
                .Columns("DetailCountLaporanHeader").Summary.Clear()
                .Columns("DetailCountLaporanHeader").Summary.Add(DevExpress.Data.SummaryItemType.Sum, "DetailCountLaporanHeader", "{0:n0}")
            End If
        End With
    End Sub

    ''' <summary>
    ''' Sums the column in the footer with two decimals; an unknown field is ignored.
    ''' </summary>
    Private Sub AddSummary(ByVal fieldName As String)
        If GridView1.Columns.ColumnByFieldName(fieldName) Is Nothing Then Exit Sub

        GridView1.Columns(fieldName).Summary.Clear()
        GridView1.Columns(fieldName).Summary.Add(DevExpress.Data.SummaryItemType.Sum, fieldName, "{0:n2}")
    End Sub

    ''' <summary>
    ''' Does nothing when no customer was passed in through data_record.
    ''' </summary>
    Private Sub FocusSelectedCustomer()
        If String.IsNullOrWhiteSpace(SelectedKodePelanggan) Then Exit Sub
        If GridView1.Columns.ColumnByFieldName("KodePelanggan") Is Nothing Then Exit Sub

        ' LocateByValue returns a negative handle when no row matches, in which case the current
        ' focus is left unchanged.
        Dim rowHandle As Integer = GridView1.LocateByValue("KodePelanggan", SelectedKodePelanggan)
        If rowHandle >= 0 Then
            GridView1.FocusedRowHandle = rowHandle
            GridView1.MakeRowVisible(rowHandle)
        End If
    End Sub

    ''' <summary>
    ''' Shows the filter and the cut-off date as dd-MM-yyyy; it reads the Current properties, so it
    ''' must be called after they change.
    ''' </summary>
    Private Sub UpdateInfoLabel()
        lblInfo.Text = "Filter Aktif: " & CurrentAktifFilter &
                       " | Sampai: " & Format(CurrentSampaiTanggal, "dd-MM-yyyy") &
                       " | Bandingkan List Pelanggan vs Laporan Header"
    End Sub

    ''' <summary>
    ''' Skips the wait form while busy, so only one load and one wait form run at a time.
    ''' </summary>
    Private Sub StartCompareLoad()
        EnsureCompareWorker()

        If compareWorker.IsBusy Then
            reloadRequested = True
            Exit Sub
        End If

        ' Cleared before starting so that a request made during this run is detected afresh in
        ' RunWorkerCompleted.
        reloadRequested = False
        ShowCompareWait("Mengambil perbandingan piutang laporan header...")

        compareWorker.RunWorkerAsync(New CompareRequest() With {
            .AktifFilter = CurrentAktifFilter,
            .SampaiTanggal = CurrentSampaiTanggal
        })
    End Sub

    ''' <summary>
    ''' Any exception thrown here is caught by BackgroundWorker and arrives as e.Error in
    ''' RunWorkerCompleted.
    ''' </summary>
    Private Sub CompareWorker_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        e.Result = LoadComparisonData(TryCast(e.Argument, CompareRequest))
    End Sub

    ''' <summary>
    ''' The wait form is closed first so it does not stay open on the error, dispose or success
    ''' paths.
    ''' </summary>
    Private Sub CompareWorker_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
        CloseCompareWait()

        ' If the form is gone, no binding is done and any pending reload is dropped.
        If Me.IsDisposed OrElse Me.Disposing Then
            reloadRequested = False
            Exit Sub
        End If

        ' On error the grid keeps its previous data.
        If e.Error IsNot Nothing Then
            Koneksi.MsgBox(e.Error.Message, MsgBoxStyle.OkOnly, Nothing)
        Else
            Dim dt As DataTable = TryCast(e.Result, DataTable)
            If dt IsNot Nothing Then
                BindComparisonData(dt)
            End If
        End If

        ' Runs the one coalesced follow-up load with whatever filter and date are current now.
        If reloadRequested Then
            reloadRequested = False
            StartCompareLoad()
        End If
    End Sub

    ''' <summary>
    ''' Sets grid appearance before the first load so the bound data uses it.
    ''' </summary>
    Private Sub FDEVCEKPIUTANGLAPORANHEADER_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GridView1.OptionsView.EnableAppearanceEvenRow = True
        GridView1.OptionsView.EnableAppearanceOddRow = True

        ' Only the record counter text is left on the navigator; every button is hidden, since the
        ' grid is for reading.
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

    ''' <summary>
    ''' Refresh resets the cut-off to today but keeps the active filter and the selected customer.
    ''' </summary>
    Private Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click
        CurrentSampaiTanggal = Date.Today
        UpdateInfoLabel()
        StartCompareLoad()
    End Sub

    ''' <summary>
    ''' An empty grid stops before the dialog opens. Failures from creating the folder or exporting
    ''' are caught and shown as a message.
    ''' </summary>
    Private Sub btnExportExcel_Click(sender As Object, e As EventArgs) Handles btnExportExcel.Click
        Try
            If GridView1 Is Nothing OrElse GridView1.DataRowCount <= 0 Then
                Koneksi.MsgBox("Tidak ada data untuk diexport.", vbInformation, Nothing)
                Exit Sub
            End If

            Using sfd As New SaveFileDialog()
                sfd.Filter = "Excel Workbook (*.xlsx)|*.xlsx"
                ' The default name includes the filter and a timestamp down to the second, so
                ' repeated exports do not collide.
                sfd.FileName = "Cek_Piutang_Laporan_Header_" & CurrentAktifFilter & "_" & Format(Now, "yyyyMMdd_HHmmss") & ".xlsx"
                If sfd.ShowDialog() <> DialogResult.OK Then Exit Sub

                Dim folder As String = Path.GetDirectoryName(sfd.FileName)
                ' Creates the target folder if it is missing; a path without a folder part skips
                ' this step.
                If Not String.IsNullOrWhiteSpace(folder) AndAlso Not Directory.Exists(folder) Then
                    Directory.CreateDirectory(folder)
                End If

                GridControl1.ExportToXlsx(sfd.FileName)
                Koneksi.MsgBox("Export berhasil: " & sfd.FileName, vbInformation, Nothing)
            End Using
        Catch ex As Exception
            Koneksi.MsgBox(ex.Message, vbCritical, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Negative handles are non-data rows such as group rows, so they are left unstyled.
    ''' </summary>
    Private Sub GridView1_RowStyle(ByVal sender As Object, ByVal e As RowStyleEventArgs) Handles GridView1.RowStyle
        If e.RowHandle < 0 Then Exit Sub

        Dim selisihValue As Object = GridView1.GetRowCellValue(e.RowHandle, "Selisih")
        Dim selisih As Decimal = If(selisihValue Is Nothing OrElse IsDBNull(selisihValue), 0D, Convert.ToDecimal(selisihValue))
        Dim masukFilterValue As Object = GridView1.GetRowCellValue(e.RowHandle, "MasukFilterList")
        Dim masukFilterList As Boolean = masukFilterValue IsNot Nothing AndAlso Not IsDBNull(masukFilterValue) AndAlso Convert.ToBoolean(masukFilterValue)

        ' A difference within ±0.01 counts as equal. Example: 0.005 is not highlighted, while
        ' -0.02 is. Red styling takes precedence over the yellow not-in-list styling.
        If Math.Abs(selisih) > 0.01D Then
            e.Appearance.BackColor = Color.MistyRose
            e.Appearance.ForeColor = Color.Firebrick
            ' The bold font is derived from the font of the first row that needs it and then
            ' shared, so a new Font is not created on every repaint.
            If boldRowFont Is Nothing Then boldRowFont = New Font(e.Appearance.Font, FontStyle.Bold)
            e.Appearance.Font = boldRowFont
            e.HighPriority = True
        ElseIf Not masukFilterList Then
            e.Appearance.BackColor = Color.LemonChiffon
            e.Appearance.ForeColor = Color.DarkGoldenrod
            e.HighPriority = True
        End If
    End Sub

    ''' <summary>
    ''' Changes only the displayed text; the cell values used for sorting, summaries and row style
    ''' stay unchanged.
    ''' </summary>
    Private Sub GridView1_CustomColumnDisplayText(sender As Object, e As DevExpress.XtraGrid.Views.Base.CustomColumnDisplayTextEventArgs) Handles GridView1.CustomColumnDisplayText
        If e.Column Is Nothing Then Exit Sub

        If String.Compare(e.Column.FieldName, "aktif", True) = 0 Then
            If e.Value Is Nothing OrElse IsDBNull(e.Value) Then Exit Sub

            Dim raw As String = e.Value.ToString().Trim().ToUpperInvariant()
            ' Accepts both the normalized "AKTIF" and raw values like Y or 1; an empty status from
            ' a missing master row shows as ✖.
            Dim isAktif As Boolean = raw = "AKTIF" OrElse raw = "Y" OrElse raw = "1" OrElse raw = "✔"
            e.DisplayText = If(isAktif, "✔", "✖")
            Exit Sub
        End If

        If String.Compare(e.Column.FieldName, "MasukFilterList", True) = 0 Then
            If e.Value Is Nothing OrElse IsDBNull(e.Value) Then Exit Sub
            e.DisplayText = If(Convert.ToBoolean(e.Value), "✔", "✖")
        End If
    End Sub

    ''' <summary>
    ''' Closes any wait form that is still open and disposes the shared bold font created by the row
    ''' style handler.
    ''' </summary>
    Private Sub FDEVCEKPIUTANGLAPORANHEADER_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        CloseCompareWait()
        If boldRowFont IsNot Nothing Then
            boldRowFont.Dispose()
            boldRowFont = Nothing
        End If
    End Sub
End Class
