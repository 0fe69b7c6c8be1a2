' Shows a stock card for one item: its opening balance before a chosen period, then each stock
' movement in that period with running quantity and value balances, totals, and a printable
' report. On load the item and location lookups are filled and the period defaults to the current
' month. A load request reads the chosen item, location and dates into a KartuStockRequest, which
' a BackgroundWorker passes to LoadKartuStockTable on another thread. When the worker completes,
' the table is bound to the grid and the balances, footer sums and total text boxes are computed
' there, in a fixed order. Loads asked for while the worker is busy are queued through
' reloadRequested and pendingFilterByLokasi and run when it finishes.
Imports System.Runtime.CompilerServices
Imports MySql.Data.MySqlClient
Imports System.ComponentModel
Imports System.Globalization
Imports DevExpress.Utils
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraEditors
Imports DevExpress.XtraPrinting

Public Class FKARTUSTOCK
    ''' <summary>
    ''' Holds a snapshot of the user's selections, taken on the UI thread, so the worker thread
    ''' never reads controls.
    ''' </summary>
    Private Class KartuStockRequest
        Public Property FilterByLokasi As Boolean
        Public Property KodeBarang As String
        Public Property KodeLokasi As String
        Public Property TanggalAwal As DateTime
        Public Property TanggalAkhir As DateTime
    End Class

    ''' <summary>
    ''' Created on first use by EnsureKartuStockWorker and reused for every later load.
    ''' </summary>
    Dim kartuStockWorker As BackgroundWorker
    Dim kartuStockWaitForm As WaitForm1
    ''' <summary>
    ''' Set when a load is asked for while the worker is busy; the completion handler then starts
    ''' one more load, so several clicks during one load lead to a single reload.
    ''' </summary>
    Dim reloadRequested As Boolean = False
    ''' <summary>
    ''' The location-filter choice of the most recent request; only the last one asked for is kept.
    ''' </summary>
    Dim pendingFilterByLokasi As Boolean = False

    Private Sub SetDefaultPeriodeBulanIni()
        ' The last day comes from the first day plus one month minus one day, so a 31-day month
        ' gives days 1 and 31 and a 30-day month gives days 1 and 30.
        Dim awalBulanIni As DateTime = New DateTime(Today.Year, Today.Month, 1)
        Dim akhirBulanIni As DateTime = awalBulanIni.AddMonths(1).AddDays(-1)

        DateTimePicker1.DateTime = awalBulanIni
        DateTimePicker2.DateTime = akhirBulanIni
    End Sub

    Sub isibarang()
        ' Closes the shared reader if it is still open before the query runs.
        If Not sqlReader Is Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
        Dim dtBarang As New DataTable
        Try
            bukaDB()
            ds = New DataSet
            Dim sqlBarang = "select kodebarang, namabarang, merk, kategori from vwbarang"
            Tabel = sqlBarang
            ' Fills a local table, so a failed query leaves the lookup's previous data in place,
            ' because the Catch exits before the binding below.
            Using da As New MySqlDataAdapter(Tabel, sqlConnection)
                da.Fill(dtBarang)
            End Using
        Catch ex As Exception
            MsgBox(ex.ToString)
            Exit Sub
        End Try

        With LookUpEdit1
            .Properties.DataSource = Nothing
            .Properties.DataSource = dtBarang
            ' Column 0 (kodebarang) is the stored value and column 1 (namabarang) is shown and
            ' searched; GetSelectedKodeBarang reads the kodebarang column of the selected row.
            .Properties.ValueMember = dtBarang.Columns(0).ColumnName
            .Properties.DisplayMember = dtBarang.Columns(1).ColumnName
            .Properties.AutoSearchColumnIndex = 1
            .Properties.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup
            .Properties.BestFit()
        End With
        If Not sqlReader Is Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
        ' Selects the first item so a load can run without the user picking one.
        LookUpEdit1.ItemIndex = 0
    End Sub

    Sub isilokasi()
        If Not sqlReader Is Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
        Dim dtLokasi As New DataTable
        Try
            bukaDB()
            ds = New DataSet
            Dim sqlLokasi = "select kodelokasi, lokasi from mslokasi"
            Tabel = sqlLokasi
            Using da As New MySqlDataAdapter(Tabel, sqlConnection)
                da.Fill(dtLokasi)
            End Using
        Catch ex As Exception
            MsgBox(ex.ToString)
            Exit Sub
        End Try

        With LookUpEdit2
            .Properties.DataSource = Nothing
            .Properties.DataSource = dtLokasi
            ' Column 0 (kodelokasi) is the value read by GetSelectedKodeLokasi; column 1 is the
            ' name shown.
            .Properties.ValueMember = dtLokasi.Columns(0).ColumnName
            .Properties.DisplayMember = dtLokasi.Columns(1).ColumnName
            .Properties.AutoSearchColumnIndex = 1
            .Properties.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup
            .Properties.BestFit()
        End With
        If Not sqlReader Is Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
        ' Preselects the first location, so a location-filtered load always has a code when the
        ' table has rows.
        LookUpEdit2.ItemIndex = 0
    End Sub
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Select Case MsgBox("Yakin Ingin Keluar Dari Kartu Stock?", MsgBoxStyle.YesNo, "Konfirmasi")
            Case vbYes
                Me.Close()
            Case vbNo

        End Select
    End Sub

    Private Sub FKARTUSTOCK_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Both lookups must be filled before any load, because LoadKartuStockData reads their
        ' selected rows.
        isilokasi()
        isibarang()
        Call SetDefaultPeriodeBulanIni()

        GridView1.OptionsView.EnableAppearanceEvenRow = True
        GridView1.OptionsView.EnableAppearanceOddRow = True
        GridView1.Appearance.OddRow.BackColor = Color.FromArgb(245, 248, 255)
        GridView1.Appearance.OddRow.ForeColor = Color.Black
        GridView1.Appearance.EvenRow.BackColor = Color.FromArgb(255, 250, 240)
        GridView1.Appearance.EvenRow.ForeColor = Color.Black
    End Sub

    Private Sub EnsureKartuStockWorker()
        If kartuStockWorker Is Nothing Then
            kartuStockWorker = New BackgroundWorker()
            AddHandler kartuStockWorker.DoWork, AddressOf KartuStockWorker_DoWork
            AddHandler kartuStockWorker.RunWorkerCompleted, AddressOf KartuStockWorker_RunWorkerCompleted
        End If
    End Sub

    Private Sub ShowKartuStockWait(ByVal description As String)
        Try
            ' Reuses the wait form if it is still open; CloseKartuStockWait disposes it and clears
            ' the field, so each load after a completed one creates a new form.
            If kartuStockWaitForm Is Nothing OrElse kartuStockWaitForm.IsDisposed Then
                kartuStockWaitForm = New WaitForm1()
            End If

            kartuStockWaitForm.SetCaption("KARTU STOCK")
            kartuStockWaitForm.SetDescription(description)
            If Not kartuStockWaitForm.Visible Then
                kartuStockWaitForm.StartPosition = FormStartPosition.CenterScreen
                kartuStockWaitForm.Show(Me)
            End If
            kartuStockWaitForm.BringToFront()
            kartuStockWaitForm.Refresh()
            ' Lets the wait form paint before the worker starts. It also handles pending UI
            ' messages, which is why LoadKartuStockData checks IsBusy again after this call. Any
            ' exception here is caught and ignored, so a failure to show the wait form does not
            ' stop the load.
            Application.DoEvents()
        Catch
        End Try
    End Sub

    Private Sub CloseKartuStockWait()
        Try
            If Not kartuStockWaitForm Is Nothing AndAlso Not kartuStockWaitForm.IsDisposed Then
                kartuStockWaitForm.Close()
                kartuStockWaitForm.Dispose()
            End If
        Catch
        Finally
            ' Cleared even if closing throws, so the next ShowKartuStockWait always starts from a
            ' known state.
            kartuStockWaitForm = Nothing
        End Try
    End Sub

    Private Sub SetupKartuStockSummary()
        With GridView1
            .OptionsView.ShowFooter = True
            ' Clears old summaries before adding new ones, so each column has exactly one footer
            ' item. The completion handler relies on this when it reads Summary(0) as the column
            ' sum.
            .GroupSummary.Clear()

            If Not .Columns.ColumnByFieldName("QtyIn") Is Nothing Then
                .Columns("QtyIn").Summary.Clear()
                .Columns("QtyIn").Summary.Add(DevExpress.Data.SummaryItemType.Sum, "QtyIn", "{0:n2}")
                .GroupSummary.Add(DevExpress.Data.SummaryItemType.Sum, "QtyIn", .Columns("QtyIn"), "{0:n2}")
            End If

            If Not .Columns.ColumnByFieldName("QtyOut") Is Nothing Then
                .Columns("QtyOut").Summary.Clear()
                .Columns("QtyOut").Summary.Add(DevExpress.Data.SummaryItemType.Sum, "QtyOut", "{0:n2}")
                .GroupSummary.Add(DevExpress.Data.SummaryItemType.Sum, "QtyOut", .Columns("QtyOut"), "{0:n2}")
            End If
        End With
    End Sub

    ''' <summary>
    ''' Runs on the worker thread and opens its own connection from konek. It returns an empty table
    ''' when there is no request or no item code, and any database exception surfaces as e.Error in
    ''' the completion handler.
    ''' </summary>
    Private Function LoadKartuStockTable(ByVal request As KartuStockRequest) As DataTable
        Dim DT As New DataTable
        If request Is Nothing OrElse String.IsNullOrWhiteSpace(request.KodeBarang) Then Return DT

        bacanote()
        Using conn As New MySqlConnection(konek)
            conn.Open()

            ' The first branch aggregates every movement before the period into one
            ' opening-balance row. With no GROUP BY it yields one row even when nothing matches,
            ' with zeros from IFNULL. Its Urut 0 and the ORDER BY keep it first, ahead of the
            ' per-movement rows with Urut 1. Its TotalHPP is the net value before the period. Each
            ' movement row's HPP is value divided by quantity, on the in side or the out side, but
            ' RecalculateSaldo later overwrites HPP and both balance columns. The {0} placeholder
            ' is filled into both branches.
            Dim sql As String = "SELECT KodeTransaksi, Tanggal, Keterangan, QtyIn, QtyOut, Saldo, HPP, TotalHPP, SaldoHPP, Urut " &
                "FROM (" &
                "SELECT 'SALDO AWAL' AS KodeTransaksi, @tglawal AS Tanggal, 'SALDO AWAL' AS Keterangan, " &
                "       IFNULL(SUM(COALESCE(m.qty_in,0)),0) AS QtyIn, " &
                "       IFNULL(SUM(COALESCE(m.qty_out,0)),0) AS QtyOut, " &
                "       IFNULL(SUM(COALESCE(m.qty_in,0)-COALESCE(m.qty_out,0)),0) AS Saldo, " &
                "       0 AS HPP, " &
                "       IFNULL(SUM(COALESCE(m.nilai_in,0)-COALESCE(m.nilai_out,0)),0) AS TotalHPP, " &
                "       0 AS SaldoHPP, 0 AS Urut " &
                "FROM trstock_movement m " &
                "WHERE m.tanggal < @dt1 AND m.kodebarang = @kodebarang {0} " &
                "UNION ALL " &
                "SELECT m.transaksi_no AS KodeTransaksi, m.tanggal AS Tanggal, " &
                "CASE " &
                "WHEN m.transaksi_type = 'PENJUALAN' THEN CONCAT('Penjualan - ', COALESCE(p.namapelanggan, '-')) " &
                "WHEN m.transaksi_type = 'PEMBELIAN' THEN CONCAT('Pembelian - ', COALESCE(su.namasupplier, '-')) " &
                "ELSE m.transaksi_type END AS Keterangan, " &
                "COALESCE(m.qty_in,0) AS QtyIn, COALESCE(m.qty_out,0) AS QtyOut, 0 AS Saldo, " &
                "CASE " &
                "WHEN COALESCE(m.qty_in,0) > 0 THEN COALESCE(m.nilai_in,0) / NULLIF(m.qty_in,0) " &
                "WHEN COALESCE(m.qty_out,0) > 0 THEN COALESCE(m.nilai_out,0) / NULLIF(m.qty_out,0) " &
                "ELSE 0 END AS HPP, " &
                "(COALESCE(m.nilai_in,0)-COALESCE(m.nilai_out,0)) AS TotalHPP, " &
                "0 AS SaldoHPP, 1 AS Urut " &
                "FROM trstock_movement m " &
                "LEFT JOIN trsiheader hs ON hs.kodesi = m.transaksi_no " &
                "LEFT JOIN mspelanggan p ON p.kodepelanggan = hs.kodepelanggan " &
                "LEFT JOIN trpiheader hb ON hb.kodepi = m.transaksi_no " &
                "LEFT JOIN mssupplier su ON su.kodesupplier = hb.kodesupplier " &
                "WHERE m.tanggal >= @dt1 AND m.tanggal < @dt2 AND m.kodebarang = @kodebarang {0}" &
                ") x ORDER BY Urut, Tanggal"

            ' Only this fixed text is inserted into the SQL; the location code itself is passed as
            ' a parameter.
            Dim filterLokasi As String = If(request.FilterByLokasi, " AND m.kodelokasi = @kodelokasi", "")
            Using cmd As New MySqlCommand(String.Format(sql, filterLokasi), conn)
                ' The opening row is dated one second after the start of the period. It sorts
                ' first anyway, because Urut is the primary sort key.
                cmd.Parameters.AddWithValue("@tglawal", request.TanggalAwal.Date.AddSeconds(1))
                cmd.Parameters.AddWithValue("@dt1", request.TanggalAwal.Date)
                ' The range is half-open: for a period from day 1 to day 31, @dt1 is day 1 at
                ' 00:00 and @dt2 is the following day 1 at 00:00, so movements at any time on the
                ' last day are included.
                cmd.Parameters.AddWithValue("@dt2", request.TanggalAkhir.Date.AddDays(1))
                cmd.Parameters.AddWithValue("@kodebarang", request.KodeBarang)

                If request.FilterByLokasi Then
                    cmd.Parameters.AddWithValue("@kodelokasi", request.KodeLokasi)
                End If

                Using da As New MySqlDataAdapter(cmd)
                    da.Fill(DT)
                End Using
            End Using
        End Using

        Return DT
    End Function

    Private Function GetSelectedKodeBarang() As String
        Dim kodeObj As Object = LookUpEdit1.GetColumnValue("kodebarang")
        If kodeObj Is Nothing Then Return ""
        Return kodeObj.ToString()
    End Function

    Private Function GetSelectedKodeLokasi() As String
        Dim kodeObj As Object = LookUpEdit2.GetColumnValue("kodelokasi")
        If kodeObj Is Nothing Then Return ""
        Return kodeObj.ToString()
    End Function

    ''' <summary>
    ''' Assumes all nine query columns exist, so it must run only after a table from
    ''' LoadKartuStockTable is bound.
    ''' </summary>
    Private Sub ApplyGridColumnFormat()
        GridView1.Columns("Tanggal").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        GridView1.Columns("Tanggal").DisplayFormat.FormatString = "dd/MM/yyyy"

        GridView1.Columns("QtyIn").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        GridView1.Columns("QtyIn").DisplayFormat.FormatString = "N2"
        GridView1.Columns("QtyOut").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        GridView1.Columns("QtyOut").DisplayFormat.FormatString = "N2"
        GridView1.Columns("Saldo").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        GridView1.Columns("Saldo").DisplayFormat.FormatString = "N2"

        GridView1.Columns("HPP").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        GridView1.Columns("HPP").DisplayFormat.FormatString = "N2"
        GridView1.Columns("TotalHPP").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        GridView1.Columns("TotalHPP").DisplayFormat.FormatString = "N2"
        GridView1.Columns("SaldoHPP").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        GridView1.Columns("SaldoHPP").DisplayFormat.FormatString = "N0"

        GridView1.Columns("KodeTransaksi").Width = 100
        GridView1.Columns("Tanggal").Width = 100
        GridView1.Columns("Keterangan").Width = 200
        GridView1.Columns("QtyIn").Width = 80
        GridView1.Columns("QtyOut").Width = 80
        GridView1.Columns("Saldo").Width = 80
        GridView1.Columns("HPP").Width = 80
        GridView1.Columns("TotalHPP").Width = 100
        GridView1.Columns("SaldoHPP").Width = 120

        GridView1.BestFitColumns()
    End Sub

    ''' <summary>
    ''' Entry point for every load. It validates the item, then either starts the worker or, if a
    ''' load is already running, records the request for the completion handler to replay.
    ''' </summary>
    Private Sub LoadKartuStockData(ByVal filterByLokasi As Boolean)
        Dim kodeBarang As String = GetSelectedKodeBarang()
        If String.IsNullOrWhiteSpace(kodeBarang) Then
            MsgBox("Barang belum dipilih.")
            Exit Sub
        End If

        EnsureKartuStockWorker()
        ' Only the filter flag is saved for the queued reload; the item, location and dates are
        ' read again from the controls when it runs.
        If kartuStockWorker.IsBusy Then
            reloadRequested = True
            pendingFilterByLokasi = filterByLokasi
            Exit Sub
        End If

        reloadRequested = False
        pendingFilterByLokasi = filterByLokasi
        ShowKartuStockWait("Mengambil detail kartu stock dan menghitung summary...")
        ' ShowKartuStockWait pumps messages, so a click handled there may already have started the
        ' worker; this second check queues the request instead of calling RunWorkerAsync on a busy
        ' worker, which would throw.
        If kartuStockWorker.IsBusy Then
            reloadRequested = True
            pendingFilterByLokasi = filterByLokasi
            Exit Sub
        End If
        kartuStockWorker.RunWorkerAsync(New KartuStockRequest() With {
            .FilterByLokasi = filterByLokasi,
            .KodeBarang = kodeBarang,
            .KodeLokasi = GetSelectedKodeLokasi(),
            .TanggalAwal = DateTimePicker1.DateTime,
            .TanggalAkhir = DateTimePicker2.DateTime
        })
    End Sub

    Private Sub KartuStockWorker_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs)
        ' TryCast yields Nothing for an unexpected argument, and LoadKartuStockTable turns that
        ' into an empty table.
        e.Result = LoadKartuStockTable(TryCast(e.Argument, KartuStockRequest))
    End Sub

    ''' <summary>
    ''' Runs on the UI thread. The steps after binding are ordered. Summaries must exist before
    ''' Summary(0) is read. Saldo and SaldoHPP must be recomputed first. untuksaldo_awal must set
    ''' d_awal and k_awal before the totals subtract them. hitungsaldo must come last, because it
    ''' reads all three text boxes.
    ''' </summary>
    Private Sub KartuStockWorker_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs)
        CloseKartuStockWait()

        If e.Error IsNot Nothing Then
            MsgBox(e.Error.Message)
        Else
            Dim DT As DataTable = TryCast(e.Result, DataTable)
            If Not DT Is Nothing Then
                GridControl1.DataSource = DT
                ApplyGridHeaderCaps(GridView1)
                ApplyGridColumnFormat()
                SetupKartuStockSummary()
                Call Read_only()
                Call RecalculateSaldo()
                Call untuksaldo_awal()
                ' The footer sums include the opening row, so its quantities are subtracted to
                ' leave the in-period totals. For example, opening in 100 and out 40 with period
                ' in 30 and out 10 gives sums of 130 and 50, a debit of 30, a credit of 10, an
                ' opening balance of 60, and a saldo of 80.
                txtsaldodebet.Text = FormatNumber(CDec(GridView1.Columns("QtyIn").Summary(0).SummaryValue) - d_awal, 0)
                txtsaldokredit.Text = FormatNumber(CDec(GridView1.Columns("QtyOut").Summary(0).SummaryValue) - k_awal, 0)
                Call hitungsaldo()
            End If
        End If

        ' Replays at most one queued request, using the latest filter choice.
        If reloadRequested Then
            reloadRequested = False
            LoadKartuStockData(pendingFilterByLokasi)
        End If
    End Sub

    Sub datarecord_tanpalokasi()
        LoadKartuStockData(False)
    End Sub
    Sub datarecord_lokasi()
        LoadKartuStockData(True)
    End Sub

    ''' <summary>
    ''' SaldoHPP is shown without decimals. A Tanggal value that arrives as text rather than
    ''' DateTime is parsed with the listed formats and invariant culture; if none match, the grid's
    ''' default text stays.
    ''' </summary>
    Private Sub GridView1_CustomColumnDisplayText(sender As Object, e As DevExpress.XtraGrid.Views.Base.CustomColumnDisplayTextEventArgs) Handles GridView1.CustomColumnDisplayText
        If Not e.Column Is Nothing AndAlso e.Column.FieldName = "SaldoHPP" Then
            If Not e.Value Is Nothing AndAlso Not IsDBNull(e.Value) Then
                Dim rawValue As Decimal
                If Decimal.TryParse(e.Value.ToString(), rawValue) Then
                    e.DisplayText = rawValue.ToString("N0")
                End If
            End If
        ElseIf Not e.Column Is Nothing AndAlso e.Column.FieldName = "Tanggal" Then
            If Not e.Value Is Nothing AndAlso Not IsDBNull(e.Value) Then
                If TypeOf e.Value Is DateTime Then
                    e.DisplayText = CDate(e.Value).ToString("dd/MM/yyyy")
                Else
                    Dim rawDateStr As String = e.Value.ToString()
                    Dim dateFormats() As String = {"MM/dd/yyyy HH:mm:ss", "MM/dd/yyyy", "yyyy-MM-dd HH:mm:ss", "yyyy-MM-dd", "dd/MM/yyyy HH:mm:ss", "dd/MM/yyyy"}
                    Dim parsedDate As DateTime
                    If DateTime.TryParseExact(rawDateStr, dateFormats, System.Globalization.CultureInfo.InvariantCulture, System.Globalization.DateTimeStyles.None, parsedDate) Then
                        e.DisplayText = parsedDate.ToString("dd/MM/yyyy")
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Walks the rows in data order, with sorting cleared, so the running balances follow the query
    ''' order: opening row first, then by date. Saldo is the running sum of QtyIn minus QtyOut. HPP
    ''' is the row's TotalHPP divided by its net quantity, or by 1 when that is zero. SaldoHPP is
    ''' the running sum of TotalHPP.
    ''' </summary>
    Private Sub RecalculateSaldo()

        GridView1.ClearSorting()
        Dim saldo As Decimal = 0
        Dim totalHPP As Decimal = 0
        Dim hpp As Decimal = 0
        For i As Integer = 0 To GridView1.DataRowCount - 1
            Dim qtyIn As Object = GridView1.GetRowCellValue(i, "QtyIn")
            Dim qtyOut As Object = GridView1.GetRowCellValue(i, "QtyOut")
            Dim nqtyIn As Decimal = If(qtyIn Is Nothing OrElse IsDBNull(qtyIn), 0, Convert.ToDecimal(qtyIn))
            Dim nqtyOut As Decimal = If(qtyOut Is Nothing OrElse IsDBNull(qtyOut), 0, Convert.ToDecimal(qtyOut))
            saldo += nqtyIn - nqtyOut

            Dim tot As Object = GridView1.GetRowCellValue(i, "TotalHPP")
            Dim selisih As Object = qtyIn - qtyOut
            Dim ntot As Decimal = If(tot Is Nothing OrElse IsDBNull(tot), 0, Convert.ToDecimal(tot))
            ' For example, a row with QtyOut 4 and TotalHPP -20000 has a net quantity of -4, which
            ' gives an HPP of 5000. A row whose in and out cancel out divides by 1, so its HPP
            ' equals its TotalHPP.
            Dim nselisih As Decimal = If(selisih Is Nothing OrElse IsDBNull(selisih) OrElse Convert.ToDecimal(selisih) = 0, 1, Convert.ToDecimal(selisih))

            hpp = ntot / nselisih
            totalHPP += ntot

            GridView1.SetRowCellValue(i, "Saldo", saldo)
            GridView1.SetRowCellValue(i, "HPP", hpp)
            GridView1.SetRowCellValue(i, "SaldoHPP", totalHPP)
        Next
    End Sub

    Sub Read_only()
        ' Runs after each bind, because a new data source can bring columns that are editable
        ' again.
        For i As Integer = 0 To GridView1.Columns.Count - 1
            GridView1.Columns(i).OptionsColumn.AllowEdit = False
        Next
    End Sub

    Sub hitungsaldo()

        ' Opening balance plus period in minus period out. It reads the formatted text of the
        ' three boxes, so it must run after they are filled.
        txtsaldo.Text = CDec(txtsaldoawal.Text) + CDec(txtsaldodebet.Text) - CDec(txtsaldokredit.Text)

    End Sub

    ''' <summary>
    ''' Read by the completion handler to remove the opening row from the footer sums. When the grid
    ''' has no rows, these fields keep the values from the previous load.
    ''' </summary>
    Dim d_awal As Decimal = 0 'deklarasi untuk debet
    Dim k_awal As Decimal = 0 'deklarasi untuk kredit
    Sub untuksaldo_awal()
        Dim q As Decimal = 0 'deklarasi untuk saldo awal
        ' Row 0 is the opening-balance row because of the query's Urut ordering and ClearSorting
        ' in RecalculateSaldo. Its Saldo is the net quantity before the period.
        If GridView1.RowCount > 0 Then
            Dim v = GridView1.GetRowCellValue(0, "Saldo")
            If Not v Is Nothing AndAlso Not IsDBNull(v) Then
                q = Convert.ToDecimal(v)
            End If
        End If

        If GridView1.RowCount > 0 Then
            Dim v = GridView1.GetRowCellValue(0, "QtyIn")
            If Not v Is Nothing AndAlso Not IsDBNull(v) Then
                d_awal = Convert.ToDecimal(v)
            End If

        End If


        If GridView1.RowCount > 0 Then
            Dim v = GridView1.GetRowCellValue(0, "QtyOut")
            If Not v Is Nothing AndAlso Not IsDBNull(v) Then
                k_awal = Convert.ToDecimal(v)
            End If
        End If

        txtsaldoawal.Text = FormatNumber(q, 0)

    End Sub


    ''' <summary>
    ''' A checked CheckBox1 loads all locations; unchecked filters by the location chosen in
    ''' LookUpEdit2.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        If CheckBox1.Checked = True Then
            Call datarecord_tanpalokasi()
        Else
            Call datarecord_lokasi()
        End If
    End Sub

    ''' <summary>
    ''' The grid is printed as shown, in A4 landscape. The header and footer are drawn by the two
    ''' handlers below. ShowPreviewDialog is modal, so the link and printing system are disposed
    ''' only after the preview closes.
    ''' </summary>
    Private Sub CetakLaporan()

        Dim printingSystem As New DevExpress.XtraPrinting.PrintingSystem
        Dim link As New DevExpress.XtraPrinting.PrintableComponentLink(printingSystem)

        link.Component = Me.GridControl1
        link.Landscape = True
        link.PaperKind = DevExpress.Drawing.Printing.DXPaperKind.A4

        ' Agar semua kolom muat dalam satu halaman lebar
        link.PrintingSystem.Document.AutoFitToPagesWidth = 1

        AddHandler link.CreateMarginalHeaderArea, AddressOf Me.link_CreateMarginalHeaderArea
        AddHandler link.CreateMarginalFooterArea, AddressOf Me.link_CreateMarginalFooterArea


        link.Margins.Left = 50
        link.Margins.Right = 50
        link.Margins.Bottom = 50

        link.ShowPreviewDialog()
        link.Dispose()
        printingSystem.Dispose()
    End Sub

    Private Sub link_CreateMarginalFooterArea(sender As Object, e As CreateAreaEventArgs)
        ' The footer is split in two halves of the page width: the print time on the left, and the
        ' page number with total pages, right-aligned, on the right.
        e.Graph.DrawString("Dicetak: " & Now.ToString("dd/MM/yyyy HH:mm"), Color.Black, New RectangleF(0, 0, e.Graph.ClientPageSize.Width / 2, 20), DevExpress.XtraPrinting.BorderSide.None)

        Dim pageInfo As DevExpress.XtraPrinting.PageInfoBrick = e.Graph.DrawPageInfo(DevExpress.XtraPrinting.PageInfo.NumberOfTotal, "Halaman {0} dari {1}", Color.Black, New RectangleF(e.Graph.ClientPageSize.Width / 2, 0, e.Graph.ClientPageSize.Width / 2, 20), DevExpress.XtraPrinting.BorderSide.None)

        pageInfo.Alignment = DevExpress.XtraPrinting.BrickAlignment.Far

        pageInfo.Font = New Font("Arial", 9, FontStyle.Regular)

    End Sub

    Private Sub link_CreateMarginalHeaderArea(sender As Object, e As CreateAreaEventArgs)
        ' Three centred lines: the title, the period from the date pickers, and the selected
        ' item's code and name. The 60-unit height is sized for these lines. The values are read
        ' when the report is built, so they follow the current controls rather than the last load.
        Dim pageInfo As DevExpress.XtraPrinting.PageInfoBrick = e.Graph.DrawPageInfo(DevExpress.XtraPrinting.PageInfo.None, "Laporan Kartu Stock" & vbCrLf &
                                       "Periode : " & Format(DateTimePicker1.DateTime, "dd-MM-yyyy") &
                                       " s/d " & Format(DateTimePicker2.DateTime, "dd-MM-yyyy") & vbCrLf &
                                       "Barang : " & GetSelectedKodeBarang() & " - " &
                                       Convert.ToString(LookUpEdit1.GetColumnValue("namabarang")), System.Drawing.Color.Black, New RectangleF(0, 0, e.Graph.ClientPageSize.Width, 60), DevExpress.XtraPrinting.BorderSide.None)

        pageInfo.Alignment = DevExpress.XtraPrinting.BrickAlignment.Center
        pageInfo.Font = New Font("Arial", 12, FontStyle.Bold)
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Call CetakLaporan()
    End Sub

    ''' <summary>
    ''' Guards against re-entry, because setting EditValue below raises TextChanged again on the
    ''' same edit.
    ''' </summary>
    Private isFormattingSaldoText As Boolean = False

    Private Sub FormatSaldoTextEditValue(ByVal edit As TextEdit)
        If edit Is Nothing OrElse isFormattingSaldoText Then Exit Sub
        Dim raw As Decimal = 0
        ' Commas are removed before parsing; text that still fails to parse leaves raw at 0, so
        ' the box shows 0.
        Decimal.TryParse((If(edit.Text, "0")).Replace(",", ""), raw)
        isFormattingSaldoText = True
        Try
            edit.EditValue = FormatNumber(raw, 0)
        Finally
            isFormattingSaldoText = False
        End Try
    End Sub

    ''' <summary>
    ''' Each of these three handlers re-formats its total box as a whole number with group
    ''' separators whenever its text changes.
    ''' </summary>
    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles txtsaldodebet.TextChanged
        FormatSaldoTextEditValue(txtsaldodebet)
    End Sub

    Private Sub txtsaldokredit_TextChanged(sender As Object, e As EventArgs) Handles txtsaldokredit.TextChanged
        FormatSaldoTextEditValue(txtsaldokredit)
    End Sub

    Private Sub txtsalkdo_TextChanged(sender As Object, e As EventArgs) Handles txtsaldo.TextChanged
        FormatSaldoTextEditValue(txtsaldo)
    End Sub

End Class
