Imports System.ComponentModel
Imports System.Globalization
Imports MySql.Data.MySqlClient
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraPivotGrid

Public Class FtrackingStockMutasi

    ''' <summary>
    ''' Caption of the editable REQUEST column. BuildPivotTable, IsRequestRow and
    ''' TryGetEditableRequestRow all build the column key from this caption and
    ''' RequestColumnSortOrder, so the column is found by the same key it was written with,
    ''' "900000004|REQUEST".
    ''' </summary>
    Private Const RequestColumnCaption As String = "REQUEST"
    ''' <summary>
    ''' This value is larger than the three summary columns (900000001 to 900000003) and far above
    ''' any period sort value, which is at most year*100+12 (for example 202612). CustomFieldSort
    ''' compares these numbers, so REQUEST sorts after every other column for any four-digit year.
    ''' </summary>
    Private Const RequestColumnSortOrder As Integer = 900000004

    ''' <summary>
    ''' Maps each period caption to its sort order, ignoring case. BuildPeriods clears and refills
    ''' it inside DoWork. RunWorkerCompleted then replaces its contents with the copy carried in
    ''' TrackingLoadResult.
    ''' </summary>
    Private ReadOnly periodSortMap As New Dictionary(Of String, Integer)(StringComparer.OrdinalIgnoreCase)

    ''' <summary>
    ''' Long-format table bound to the pivot grid. Edits made to the REQUEST column live only in
    ''' this table. Each completed load assigns a new table, so any typed request quantities are
    ''' dropped on reload.
    ''' </summary>
    Private pivotData As DataTable
    ''' <summary>
    ''' Created on first use by EnsureTrackingBackgroundWorker and reused for every later load.
    ''' </summary>
    Private trackingLoadWorker As BackgroundWorker
    Private trackingWaitForm As WaitForm1
    ''' <summary>
    ''' Holds the newest filter asked for while the worker was busy. A later request overwrites an
    ''' earlier one, so at most one load waits.
    ''' </summary>
    Private pendingLoadRequest As TrackingLoadRequest
    ''' <summary>
    ''' The five row-field values of the last clicked cell, joined by '|'. CellClick sets it and the
    ''' two custom-draw handlers read it. An empty value turns off all focus highlighting.
    ''' </summary>
    Private focusedRowSignature As String = String.Empty
    ''' <summary>
    ''' Bold fonts are created lazily from the first drawn appearance, then reused for every later
    ''' cell. FormClosed disposes them.
    ''' </summary>
    Private boldCellFont As Font
    Private boldFieldValueFont As Font

    ''' <summary>
    ''' One column period. SortOrder is year*100+month in month mode and the plain year in year
    ''' mode. GetOrCreatePeriodBucket uses the same formula, so bucket keys and period keys match.
    ''' </summary>
    Private Class PeriodDefinition
        Public Property Year As Integer
        Public Property Month As Integer
        Public Property Caption As String
        Public Property SortOrder As Integer
    End Class

    ''' <summary>
    ''' Descriptive values for one item, keyed by kodebarang and satuan, taken from the first source
    ''' row seen for that key. SaldoAwal adds up the opening balances of all matching opening rows.
    ''' </summary>
    Private Class TrackingItemInfo
        Public Property KodeSupplier As String
        Public Property KodeBarang As String
        Public Property SupplierDisplay As String
        Public Property BarangDisplay As String
        Public Property Kategori As String
        Public Property Merk As String
        Public Property Satuan As String
        Public Property SaldoAwal As Decimal
    End Class

    ''' <summary>
    ''' Totals for one item in one period, combined from the mutation, sales and request queries.
    ''' Fields that no source filled stay at zero.
    ''' </summary>
    Private Class TrackingPeriodValue
        Public Property QtyMasuk As Decimal
        Public Property QtyKeluar As Decimal
        Public Property QtyJual As Decimal
        Public Property TotalHpp As Decimal
        Public Property RequestQty As Decimal
    End Class

    ''' <summary>
    ''' Snapshot of the filter passed to the worker, so the worker thread reads no editor controls.
    ''' </summary>
    Private Class TrackingLoadRequest
        Public Property TanggalAwal As Date
        Public Property TanggalAkhir As Date
        Public Property ModeBulanan As Boolean
        Public Property LintasTahun As Boolean
    End Class

    ''' <summary>
    ''' Output of DoWork. PeriodSort is a separate copy of periodSortMap, made for the UI thread to
    ''' copy back.
    ''' </summary>
    Private Class TrackingLoadResult
        Public Property Data As DataTable
        Public Property PeriodSort As Dictionary(Of String, Integer)
    End Class

    ''' <summary>
    ''' These fields are compared by reference in the sort, display-text and draw handlers. They
    ''' stay Nothing until ConfigurePivot runs.
    ''' </summary>
    Private fieldSupplier As PivotGridField
    Private fieldBarang As PivotGridField
    Private fieldKategori As PivotGridField
    Private fieldMerk As PivotGridField
    Private fieldPeriode As PivotGridField
    Private fieldSatuan As PivotGridField
    Private fieldMetric As PivotGridField
    Private fieldValue As PivotGridField

    ''' <summary>
    ''' Order matters here. The filters must be filled before StartTrackingLoad validates them, and
    ''' the pivot fields must exist before the loaded table is bound.
    ''' </summary>
    Private Sub FtrackingStockMutasi_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "Tracking Stock Mutasi"
        GroupControl1.Text = "Tracking Stock Mutasi"
        InitializeFilters()
        ConfigurePivot()
        StartTrackingLoad()
    End Sub

    Private Sub InitializeFilters()
        ' Both filters start checked. The first load is therefore month mode for the current month
        ' of the current year.
        CheckEdit1.Checked = True
        CheckEdit2.Checked = True

        ' A numeric mask with "f0" keeps the year editors to whole numbers, which TryBuildFilter
        ' then parses with Integer.TryParse.
        TextEdit1.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        TextEdit1.Properties.Mask.EditMask = "f0"
        TextEdit1.Properties.Mask.UseMaskAsDisplayFormat = True

        TextEdit2.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        TextEdit2.Properties.Mask.EditMask = "f0"
        TextEdit2.Properties.Mask.UseMaskAsDisplayFormat = True

        TextEdit1.EditValue = Date.Today.Year
        TextEdit2.EditValue = Date.Today.Year

        ComboBoxEdit1.Properties.Items.Clear()
        ComboBoxEdit2.Properties.Items.Clear()
        ' Disabling typed text limits the month boxes to the listed items "01" to "12". That keeps
        ' the parsed month in 1..12 before New Date uses it.
        ComboBoxEdit1.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        ComboBoxEdit2.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor

        For i As Integer = 1 To 12
            Dim monthText = i.ToString("00")
            ComboBoxEdit1.Properties.Items.Add(monthText)
            ComboBoxEdit2.Properties.Items.Add(monthText)
        Next

        ComboBoxEdit1.EditValue = Date.Today.Month.ToString("00")
        ComboBoxEdit2.EditValue = Date.Today.Month.ToString("00")

        ' Syncs the enabled state of the editors with the two check boxes just set.
        UpdateFilterEditorState()
    End Sub

    ''' <summary>
    ''' Builds the pivot layout. Five descriptive row fields, then the column levels Periode and
    ''' Metric, then the data field Nilai. Periode and Metric hold encoded "order|caption" keys;
    ''' CustomFieldSort orders them and FieldValueDisplayText shows only the caption part.
    ''' </summary>
    Private Sub ConfigurePivot()
        PivotGridControl1.Fields.Clear()
        ' Hides the subtotal per Periode group (for example Qty Masuk plus Qty Keluar) while
        ' keeping grand totals.
        PivotGridControl1.OptionsView.ShowColumnTotals = False
        PivotGridControl1.OptionsView.ShowColumnGrandTotals = True
        PivotGridControl1.OptionsView.ShowRowTotals = True
        PivotGridControl1.OptionsView.ShowRowGrandTotals = True
        PivotGridControl1.OptionsView.ShowDataHeaders = True
        PivotGridControl1.OptionsView.ShowFilterHeaders = False
        PivotGridControl1.OptionsCustomization.AllowDrag = True

        PivotGridControl1.Appearance.FocusedCell.BackColor = Color.FromArgb(255, 242, 204)
        PivotGridControl1.Appearance.FocusedCell.ForeColor = Color.FromArgb(123, 78, 0)
        PivotGridControl1.Appearance.FocusedCell.Font = New Font(PivotGridControl1.Font, FontStyle.Bold)

        fieldSupplier = New PivotGridField("SupplierDisplay", DevExpress.XtraPivotGrid.PivotArea.RowArea) With {
            .Caption = "Kode Supplier - Nama Supplier",
            .AreaIndex = 0,
            .Width = 240
        }
        fieldBarang = New PivotGridField("BarangDisplay", DevExpress.XtraPivotGrid.PivotArea.RowArea) With {
            .Caption = "Nama Barang",
            .AreaIndex = 1,
            .Width = 260
        }
        fieldKategori = New PivotGridField("Kategori", DevExpress.XtraPivotGrid.PivotArea.RowArea) With {
            .Caption = "Kategori",
            .AreaIndex = 2,
            .Width = 140
        }
        fieldMerk = New PivotGridField("Merk", DevExpress.XtraPivotGrid.PivotArea.RowArea) With {
            .Caption = "Merk",
            .AreaIndex = 3,
            .Width = 140
        }
        fieldSatuan = New PivotGridField("Satuan", DevExpress.XtraPivotGrid.PivotArea.RowArea) With {
            .Caption = "Satuan",
            .AreaIndex = 4,
            .Width = 80
        }
        fieldPeriode = New PivotGridField("Periode", DevExpress.XtraPivotGrid.PivotArea.ColumnArea) With {
            .Caption = "Periode",
            .AreaIndex = 0
        }
        ' Empty caption: single-value columns use the metric key "00|", which shows as blank under
        ' its period.
        fieldMetric = New PivotGridField("Metric", DevExpress.XtraPivotGrid.PivotArea.ColumnArea) With {
            .Caption = "",
            .AreaIndex = 1
        }
        ' Nilai is the only data field. Each item has one source row per Periode/Metric pair, so a
        ' detail cell shows that row's value.
        fieldValue = CreateNumericField("Nilai", "Nilai", 0, "N2")

        PivotGridControl1.Fields.AddRange(New PivotGridField() {
            fieldSupplier, fieldBarang, fieldKategori, fieldMerk, fieldSatuan, fieldPeriode, fieldMetric, fieldValue
        })

        ApplyPivotBestFitLayout()
    End Sub

    ''' <summary>
    ''' Sets fixed widths that override those given in ConfigurePivot, then lets BestFit adjust to
    ''' the current data. It runs after each completed load. Any exception raised while sizing is
    ''' discarded, so the loaded data still stays bound.
    ''' </summary>
    Private Sub ApplyPivotBestFitLayout()
        Try
            fieldSupplier.Width = 260
            fieldBarang.Width = 320
            fieldKategori.Width = 180
            fieldMerk.Width = 140
            fieldSatuan.Width = 90
            PivotGridControl1.OptionsDataField.RowHeaderWidth = 110
            PivotGridControl1.OptionsView.RowTreeWidth = 260
            PivotGridControl1.BestFit()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Creates a data-area field with a numeric cell format. The format defaults to "N2", two
    ''' decimals.
    ''' </summary>
    Private Function CreateNumericField(fieldName As String, caption As String, areaIndex As Integer, Optional formatString As String = "N2") As PivotGridField
        Dim numericField As New PivotGridField(fieldName, DevExpress.XtraPivotGrid.PivotArea.DataArea) With {
            .Caption = caption,
            .AreaIndex = areaIndex
        }
        numericField.CellFormat.FormatType = FormatType.Numeric
        numericField.CellFormat.FormatString = formatString
        Return numericField
    End Function

    ''' <summary>
    ''' Idempotent. The two handlers are attached only once, so repeated loads do not raise the
    ''' completion logic more than once per run.
    ''' </summary>
    Private Sub EnsureTrackingBackgroundWorker()
        If trackingLoadWorker IsNot Nothing Then Exit Sub

        trackingLoadWorker = New BackgroundWorker()
        AddHandler trackingLoadWorker.DoWork, AddressOf TrackingLoadWorker_DoWork
        AddHandler trackingLoadWorker.RunWorkerCompleted, AddressOf TrackingLoadWorker_RunWorkerCompleted
    End Sub

    Private Sub ShowTrackingWait(description As String)
        WaitFormHelper.ShowCenteredWait(Me, trackingWaitForm, "Tracking Stock Mutasi", description)
    End Sub

    Private Sub CloseTrackingWait()
        WaitFormHelper.CloseCenteredWait(trackingWaitForm)
    End Sub

    ''' <summary>
    ''' Disables the three buttons, the filter group and the window control box while a load runs.
    ''' RunWorkerCompleted must call this again with False, or the form stays locked.
    ''' </summary>
    Private Sub SetLoadingUiState(isLoading As Boolean)
        SimpleButton1.Enabled = Not isLoading
        SimpleButton2.Enabled = Not isLoading
        SimpleButton3.Enabled = Not isLoading
        GroupControl1.Enabled = Not isLoading
        Me.ControlBox = Not isLoading
    End Sub

    ''' <summary>
    ''' Validates the filter, packs it into a request, and then either starts the worker or queues
    ''' the request when a load is already running.
    ''' </summary>
    Private Sub StartTrackingLoad()
        Dim tanggalAwal As Date
        Dim tanggalAkhir As Date
        Dim modeBulanan As Boolean
        Dim lintasTahun As Boolean

        ' Invalid input has already shown a warning inside TryBuildFilter. Nothing is started or
        ' queued.
        If Not TryBuildFilter(tanggalAwal, tanggalAkhir, modeBulanan, lintasTahun) Then Exit Sub

        Dim request As New TrackingLoadRequest With {
            .TanggalAwal = tanggalAwal,
            .TanggalAkhir = tanggalAkhir,
            .ModeBulanan = modeBulanan,
            .LintasTahun = lintasTahun
        }

        EnsureTrackingBackgroundWorker()

        ' The UI is already disabled and the wait form is showing. The request is only stored,
        ' replacing any earlier queued one, and RunWorkerCompleted starts it.
        If trackingLoadWorker.IsBusy Then
            pendingLoadRequest = request
            Exit Sub
        End If

        ' Clears the queue because this request runs now. A stale queued request would otherwise
        ' start a second, redundant load.
        pendingLoadRequest = Nothing
        SetLoadingUiState(True)
        ShowTrackingWait("Mengambil data tracking stock mutasi...")
        trackingLoadWorker.RunWorkerAsync(request)
    End Sub

    ''' <summary>
    ''' Runs on a thread-pool thread. Four independent queries each open their own connection, and
    ''' their tables are merged by BuildPivotTable. Any exception thrown here reaches
    ''' RunWorkerCompleted as e.Error instead of crashing the form.
    ''' </summary>
    Private Sub TrackingLoadWorker_DoWork(sender As Object, e As DoWorkEventArgs)
        Dim request = DirectCast(e.Argument, TrackingLoadRequest)
        ' Besides returning the periods, BuildPeriods clears and refills the periodSortMap field
        ' on this worker thread.
        Dim periods = BuildPeriods(request.TanggalAwal, request.TanggalAkhir, request.ModeBulanan, request.LintasTahun)
        Dim openingData = GetOpeningBalanceSourceData(request.TanggalAwal)
        Dim mutationData = GetMutationSourceData(request.TanggalAwal, request.TanggalAkhir)
        Dim salesData = GetSalesSourceData(request.TanggalAwal, request.TanggalAkhir)
        Dim requestData = GetRequestSourceData(request.TanggalAwal, request.TanggalAkhir)
        Dim pivotTable = BuildPivotTable(openingData, mutationData, salesData, requestData, periods, request.ModeBulanan, request.LintasTahun)

        e.Result = New TrackingLoadResult With {
            .Data = pivotTable,
            .PeriodSort = New Dictionary(Of String, Integer)(periodSortMap, StringComparer.OrdinalIgnoreCase)
        }
    End Sub

    ''' <summary>
    ''' Runs on the UI thread once DoWork ends. It tears down the busy state first, so the form is
    ''' usable again even after a failure.
    ''' </summary>
    Private Sub TrackingLoadWorker_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs)
        CloseTrackingWait()
        SetLoadingUiState(False)

        ' Error is checked before Result because reading e.Result when Error is set raises an
        ' exception.
        If e.Error IsNot Nothing Then
            XtraMessageBox.Show(Me, e.Error.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        ElseIf e.Result IsNot Nothing Then
            Dim result = DirectCast(e.Result, TrackingLoadResult)
            pivotData = result.Data
            ' Copies the worker's period sort snapshot into the form's map after a successful
            ' load.
            periodSortMap.Clear()
            For Each periodSort In result.PeriodSort
                periodSortMap(periodSort.Key) = periodSort.Value
            Next
            ' Rebinding to the new table and refreshing drops the previous data, including any
            ' request edits made in it.
            PivotGridControl1.DataSource = pivotData
            PivotGridControl1.RefreshData()
            ApplyPivotBestFitLayout()
        End If

        ' A filter queued during the load starts now. The UI is locked again and a fresh wait form
        ' is shown, so the finished result may be replaced shortly.
        If pendingLoadRequest IsNot Nothing Then
            Dim pendingRequest = pendingLoadRequest
            pendingLoadRequest = Nothing
            SetLoadingUiState(True)
            ShowTrackingWait("Mengambil data tracking stock mutasi...")
            trackingLoadWorker.RunWorkerAsync(pendingRequest)
        End If
    End Sub

    ''' <summary>
    ''' CheckEdit1 turns the year range on and off; CheckEdit2 turns the month range (month mode) on
    ''' and off.
    ''' </summary>
    Private Sub UpdateFilterEditorState()
        TextEdit1.Enabled = CheckEdit1.Checked
        TextEdit2.Enabled = CheckEdit1.Checked
        ComboBoxEdit1.Enabled = CheckEdit2.Checked
        ComboBoxEdit2.Enabled = CheckEdit2.Checked
    End Sub

    ''' <summary>
    ''' Converts the filter controls into an inclusive date range. It returns False after showing a
    ''' warning when no filter is checked, a value does not parse, or the range is reversed. The
    ''' ByRef outputs are meaningful only when it returns True.
    ''' </summary>
    Private Function TryBuildFilter(ByRef tanggalAwal As Date, ByRef tanggalAkhir As Date, ByRef modeBulanan As Boolean, ByRef lintasTahun As Boolean) As Boolean
        ' Month mode is set by the month check box alone. Year mode is used only when CheckEdit2
        ' is unchecked.
        modeBulanan = CheckEdit2.Checked
        lintasTahun = False

        If Not CheckEdit1.Checked AndAlso Not CheckEdit2.Checked Then
            XtraMessageBox.Show(Me, "Pilih minimal satu filter.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        ' With the year filter off, both years stay at the current year. A month-only filter
        ' therefore covers months of this year only.
        Dim selectedYearStart = Date.Today.Year
        Dim selectedYearEnd = Date.Today.Year

        If CheckEdit1.Checked Then
            If Not Integer.TryParse(Convert.ToString(TextEdit1.EditValue), selectedYearStart) Then
                XtraMessageBox.Show(Me, "Tahun awal belum valid.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If

            If Not Integer.TryParse(Convert.ToString(TextEdit2.EditValue), selectedYearEnd) Then
                XtraMessageBox.Show(Me, "Tahun akhir belum valid.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If
        End If

        ' In year mode this is the only order check. For example, 2025 to 2023 is rejected here.
        If selectedYearStart > selectedYearEnd Then
            XtraMessageBox.Show(Me, "Tahun awal tidak boleh lebih besar dari tahun akhir.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        If modeBulanan Then
            Dim selectedMonthStart As Integer
            Dim selectedMonthEnd As Integer

            If Not Integer.TryParse(Convert.ToString(ComboBoxEdit1.EditValue), selectedMonthStart) Then
                XtraMessageBox.Show(Me, "Dari bulan belum dipilih.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If

            If Not Integer.TryParse(Convert.ToString(ComboBoxEdit2.EditValue), selectedMonthEnd) Then
                XtraMessageBox.Show(Me, "Sampai bulan belum dipilih.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If

            ' Example: years 2023–2024 and months 11–02 give 2023-11-01 to 2024-02-29, because
            ' DaysInMonth returns 29 for February 2024.
            tanggalAwal = New Date(selectedYearStart, selectedMonthStart, 1)
            tanggalAkhir = New Date(selectedYearEnd, selectedMonthEnd, Date.DaysInMonth(selectedYearEnd, selectedMonthEnd))

            ' Catches reversed months within the same span. For example, 2024 month 05 to 2024
            ' month 02 gives 2024-05-01 > 2024-02-29.
            If tanggalAwal > tanggalAkhir Then
                XtraMessageBox.Show(Me, "Periode bulan tidak valid.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If

            ' Marks a range that crosses a year boundary. Month captions then include the year so
            ' that, for example, January 2023 and January 2024 read differently.
            lintasTahun = tanggalAwal.Year <> tanggalAkhir.Year
        Else
            ' Year mode always spans full calendar years, from 1 January of the start year to 31
            ' December of the end year.
            tanggalAwal = New Date(selectedYearStart, 1, 1)
            tanggalAkhir = New Date(selectedYearEnd, 12, 31)
        End If

        Return True
    End Function

    ''' <summary>
    ''' Lists the column periods between the two dates and records each caption's sort order in
    ''' periodSortMap. Example: 2023-11-01 to 2024-02-29 in month mode gives 202311, 202312, 202401
    ''' and 202402, captioned "2023-11" … "2024-02".
    ''' </summary>
    Private Function BuildPeriods(tanggalAwal As Date, tanggalAkhir As Date, modeBulanan As Boolean, lintasTahun As Boolean) As List(Of PeriodDefinition)
        Dim periods As New List(Of PeriodDefinition)()
        periodSortMap.Clear()

        If modeBulanan Then
            ' Starting from the first of the month lets AddMonths step evenly. The end month is
            ' included because tanggalAkhir is the last day of that month, which is never earlier
            ' than its first day.
            Dim current = New Date(tanggalAwal.Year, tanggalAwal.Month, 1)
            While current <= tanggalAkhir
                Dim caption = BuildPeriodCaption(current.Year, current.Month, True, lintasTahun)
                ' Example: March 2024 gives 2024*100+3 = 202403. GetOrCreatePeriodBucket must
                ' produce the same number for the data to land in this column.
                Dim sortOrder = current.Year * 100 + current.Month
                periods.Add(New PeriodDefinition With {
                    .Year = current.Year,
                    .Month = current.Month,
                    .Caption = caption,
                    .SortOrder = sortOrder
                })
                periodSortMap(caption) = sortOrder
                current = current.AddMonths(1)
            End While
        Else
            For yearValue = tanggalAwal.Year To tanggalAkhir.Year
                ' In year mode the month is ignored by the caption. The stored Month is just 1 and
                ' SortOrder is the plain year.
                Dim caption = BuildPeriodCaption(yearValue, 1, False, False)
                periods.Add(New PeriodDefinition With {
                    .Year = yearValue,
                    .Month = 1,
                    .Caption = caption,
                    .SortOrder = yearValue
                })
                periodSortMap(caption) = yearValue
            Next
        End If

        Return periods
    End Function

    ''' <summary>
    ''' Returns one row per normalised item group, with the sum of vwlaporankartustock.saldo over
    ''' all rows dated before the start date. This becomes each item's Saldo Awal. A start date with
    ''' no earlier rows gives an empty table, and items then start at 0.
    ''' </summary>
    Private Function GetOpeningBalanceSourceData(tanggalAwal As Date) As DataTable
        Dim dt As New DataTable()
        ' IFNULL(NULLIF(TRIM(x),''),'-') turns null or blank text into a fixed placeholder, so
        ' blank and missing values group together. The GROUP BY repeats the same expressions so
        ' grouping uses the normalised values. The LEFT JOINs keep rows whose item or supplier has
        ' no master record.
        Dim sql As String =
            "SELECT " &
            "IFNULL(NULLIF(TRIM(b.kodesupplier),''), '-') AS kodesupplier, " &
            "IFNULL(NULLIF(TRIM(sp.namasupplier),''), '(Tanpa Supplier)') AS namasupplier, " &
            "IFNULL(NULLIF(TRIM(v.kodebarang),''), '-') AS kodebarang, " &
            "IFNULL(NULLIF(TRIM(v.namabarang),''), '(Tanpa Barang)') AS namabarang, " &
            "IFNULL(NULLIF(TRIM(v.kategori),''), '-') AS kategori, " &
            "IFNULL(NULLIF(TRIM(v.merk),''), '-') AS merk, " &
            "IFNULL(NULLIF(TRIM(v.satuan),''), '-') AS satuan, " &
            "SUM(IFNULL(v.saldo,0)) AS saldoawal " &
            "FROM vwlaporankartustock v " &
            "LEFT JOIN msbarang b ON b.kodebarang = v.kodebarang " &
            "LEFT JOIN mssupplier sp ON sp.kodesupplier = b.kodesupplier " &
            "WHERE DATE(v.tanggalfaktur) < @tanggalawal " &
            "GROUP BY IFNULL(NULLIF(TRIM(b.kodesupplier),''), '-'), " &
            "IFNULL(NULLIF(TRIM(sp.namasupplier),''), '(Tanpa Supplier)'), " &
            "IFNULL(NULLIF(TRIM(v.kodebarang),''), '-'), " &
            "IFNULL(NULLIF(TRIM(v.namabarang),''), '(Tanpa Barang)'), " &
            "IFNULL(NULLIF(TRIM(v.kategori),''), '-'), " &
            "IFNULL(NULLIF(TRIM(v.merk),''), '-'), " &
            "IFNULL(NULLIF(TRIM(v.satuan),''), '-')"

        ' A new connection is opened per query and closed by Using. This lets the method run on
        ' the worker thread without sharing a connection.
        Using conn As New MySqlConnection(Koneksi.konek)
            conn.Open()
            Using da As New MySqlDataAdapter(sql, conn)
                ' Passes only the date part, and the SQL compares DATE(v.tanggalfaktur). The time
                ' of day never moves a row across the boundary.
                da.SelectCommand.Parameters.AddWithValue("@tanggalawal", tanggalAwal.Date)
                da.Fill(dt)
            End Using
        End Using

        Return dt
    End Function

    ''' <summary>
    ''' Returns quantity in and out per normalised item for each calendar month between the two
    ''' dates, both ends included.
    ''' </summary>
    Private Function GetMutationSourceData(tanggalAwal As Date, tanggalAkhir As Date) As DataTable
        Dim dt As New DataTable()
        ' Grouping is always by year and month, even in year mode. In year mode,
        ' GetOrCreatePeriodBucket later adds the twelve months of a year into one bucket.
        Dim sql As String =
            "SELECT " &
            "IFNULL(NULLIF(TRIM(b.kodesupplier),''), '-') AS kodesupplier, " &
            "IFNULL(NULLIF(TRIM(sp.namasupplier),''), '(Tanpa Supplier)') AS namasupplier, " &
            "IFNULL(NULLIF(TRIM(v.kodebarang),''), '-') AS kodebarang, " &
            "IFNULL(NULLIF(TRIM(v.namabarang),''), '(Tanpa Barang)') AS namabarang, " &
            "IFNULL(NULLIF(TRIM(v.kategori),''), '-') AS kategori, " &
            "IFNULL(NULLIF(TRIM(v.merk),''), '-') AS merk, " &
            "IFNULL(NULLIF(TRIM(v.satuan),''), '-') AS satuan, " &
            "YEAR(v.tanggalfaktur) AS periodyear, " &
            "MONTH(v.tanggalfaktur) AS periodmonth, " &
            "SUM(IFNULL(v.QtyIn,0)) AS qtymasuk, " &
            "SUM(IFNULL(v.QtyOut,0)) AS qtykeluar " &
            "FROM vwlaporankartustock v " &
            "LEFT JOIN msbarang b ON b.kodebarang = v.kodebarang " &
            "LEFT JOIN mssupplier sp ON sp.kodesupplier = b.kodesupplier " &
            "WHERE DATE(v.tanggalfaktur) BETWEEN @tanggalawal AND @tanggalakhir " &
            "GROUP BY IFNULL(NULLIF(TRIM(b.kodesupplier),''), '-'), " &
            "IFNULL(NULLIF(TRIM(sp.namasupplier),''), '(Tanpa Supplier)'), " &
            "IFNULL(NULLIF(TRIM(v.kodebarang),''), '-'), " &
            "IFNULL(NULLIF(TRIM(v.namabarang),''), '(Tanpa Barang)'), " &
            "IFNULL(NULLIF(TRIM(v.kategori),''), '-'), " &
            "IFNULL(NULLIF(TRIM(v.merk),''), '-'), " &
            "IFNULL(NULLIF(TRIM(v.satuan),''), '-'), " &
            "YEAR(v.tanggalfaktur), MONTH(v.tanggalfaktur)"

        Using conn As New MySqlConnection(Koneksi.konek)
            conn.Open()
            Using da As New MySqlDataAdapter(sql, conn)
                da.SelectCommand.Parameters.AddWithValue("@tanggalawal", tanggalAwal.Date)
                da.SelectCommand.Parameters.AddWithValue("@tanggalakhir", tanggalAkhir.Date)
                da.Fill(dt)
            End Using
        End Using

        Return dt
    End Function

    ''' <summary>
    ''' Returns sold quantity and cost per item and month. The first branch reads vwpenjualandetail.
    ''' The second reads trsrheader/trsrdetail rows not flagged by dlt and enters their quantity and
    ''' hbkonversi×qty negated, so those rows lower the totals for their month.
    ''' </summary>
    Private Function GetSalesSourceData(tanggalAwal As Date, tanggalAkhir As Date) As DataTable
        Dim dt As New DataTable()
        ' UNION ALL requires both branches to produce the same columns in the same order. The
        ' column aliases come from the first branch. In the second branch, kategori and merk fall
        ' back from the master name to the raw code and then to '-'.
        Dim sql As String =
            "SELECT " &
            "IFNULL(NULLIF(TRIM(b.kodesupplier),''), '-') AS kodesupplier, " &
            "IFNULL(NULLIF(TRIM(sp.namasupplier),''), '(Tanpa Supplier)') AS namasupplier, " &
            "IFNULL(NULLIF(TRIM(v.kodebarang),''), '-') AS kodebarang, " &
            "IFNULL(NULLIF(TRIM(v.namabarang),''), '(Tanpa Barang)') AS namabarang, " &
            "IFNULL(NULLIF(TRIM(v.kategori),''), '-') AS kategori, " &
            "IFNULL(NULLIF(TRIM(v.merk),''), '-') AS merk, " &
            "IFNULL(NULLIF(TRIM(v.satuan),''), '-') AS satuan, " &
            "YEAR(v.tanggalfaktur) AS periodyear, " &
            "MONTH(v.tanggalfaktur) AS periodmonth, " &
            "SUM(IFNULL(v.qty,0)) AS qtyjual, " &
            "SUM(IFNULL(v.hbkonversi,0)) AS totalhpp " &
            "FROM vwpenjualandetail v " &
            "LEFT JOIN msbarang b ON b.kodebarang = v.kodebarang " &
            "LEFT JOIN mssupplier sp ON sp.kodesupplier = b.kodesupplier " &
            "WHERE DATE(v.tanggalfaktur) BETWEEN @tanggalawal AND @tanggalakhir " &
            "GROUP BY IFNULL(NULLIF(TRIM(b.kodesupplier),''), '-'), " &
            "IFNULL(NULLIF(TRIM(sp.namasupplier),''), '(Tanpa Supplier)'), " &
            "IFNULL(NULLIF(TRIM(v.kodebarang),''), '-'), " &
            "IFNULL(NULLIF(TRIM(v.namabarang),''), '(Tanpa Barang)'), " &
            "IFNULL(NULLIF(TRIM(v.kategori),''), '-'), " &
            "IFNULL(NULLIF(TRIM(v.merk),''), '-'), " &
            "IFNULL(NULLIF(TRIM(v.satuan),''), '-'), " &
            "YEAR(v.tanggalfaktur), MONTH(v.tanggalfaktur) " &
            "UNION ALL " &
            "SELECT " &
            "IFNULL(NULLIF(TRIM(b.kodesupplier),''), '-') AS kodesupplier, " &
            "IFNULL(NULLIF(TRIM(sp.namasupplier),''), '(Tanpa Supplier)') AS namasupplier, " &
            "IFNULL(NULLIF(TRIM(d.kodebarang),''), '-') AS kodebarang, " &
            "IFNULL(NULLIF(TRIM(b.namabarang),''), '(Tanpa Barang)') AS namabarang, " &
            "IFNULL(NULLIF(TRIM(COALESCE(k.kategori, COALESCE(b.kodekategori,''))),''), '-') AS kategori, " &
            "IFNULL(NULLIF(TRIM(COALESCE(mk.merk, COALESCE(b.kodemerk,''))),''), '-') AS merk, " &
            "IFNULL(NULLIF(TRIM(d.satuan),''), '-') AS satuan, " &
            "YEAR(h.tanggalfaktur) AS periodyear, " &
            "MONTH(h.tanggalfaktur) AS periodmonth, " &
            "0 - SUM(IFNULL(d.qty,0)) AS qtyjual, " &
            "0 - SUM(IFNULL(d.hbkonversi,0) * IFNULL(d.qty,0)) AS totalhpp " &
            "FROM trsrheader h " &
            "JOIN trsrdetail d ON d.kodesr = h.kodesr AND IFNULL(d.dlt,'0')='0' " &
            "LEFT JOIN msbarang b ON b.kodebarang = d.kodebarang " &
            "LEFT JOIN mskategori k ON k.kodekategori = b.kodekategori " &
            "LEFT JOIN msmerk mk ON mk.kodemerk = b.kodemerk " &
            "LEFT JOIN mssupplier sp ON sp.kodesupplier = b.kodesupplier " &
            "WHERE IFNULL(h.dlt,'0')='0' " &
            "AND DATE(h.tanggalfaktur) BETWEEN @tanggalawal AND @tanggalakhir " &
            "GROUP BY IFNULL(NULLIF(TRIM(b.kodesupplier),''), '-'), " &
            "IFNULL(NULLIF(TRIM(sp.namasupplier),''), '(Tanpa Supplier)'), " &
            "IFNULL(NULLIF(TRIM(d.kodebarang),''), '-'), " &
            "IFNULL(NULLIF(TRIM(b.namabarang),''), '(Tanpa Barang)'), " &
            "IFNULL(NULLIF(TRIM(COALESCE(k.kategori, COALESCE(b.kodekategori,''))),''), '-'), " &
            "IFNULL(NULLIF(TRIM(COALESCE(mk.merk, COALESCE(b.kodemerk,''))),''), '-'), " &
            "IFNULL(NULLIF(TRIM(d.satuan),''), '-'), " &
            "YEAR(h.tanggalfaktur), MONTH(h.tanggalfaktur)"

        Using conn As New MySqlConnection(Koneksi.konek)
            conn.Open()
            Using da As New MySqlDataAdapter(sql, conn)
                da.SelectCommand.Parameters.AddWithValue("@tanggalawal", tanggalAwal.Date)
                da.SelectCommand.Parameters.AddWithValue("@tanggalakhir", tanggalAkhir.Date)
                da.Fill(dt)
            End Using
        End Using

        Return dt
    End Function

    ''' <summary>
    ''' Returns per item and month the sum of trrequestdetail.selisih, dated by h.tanggal. It
    ''' includes only rows whose selisih is above zero, from headers not flagged by dlt. The totals
    ''' seed the editable REQUEST column.
    ''' </summary>
    Private Function GetRequestSourceData(tanggalAwal As Date, tanggalAkhir As Date) As DataTable
        Dim dt As New DataTable()
        Dim sql As String =
            "SELECT " &
            "IFNULL(NULLIF(TRIM(b.kodesupplier),''), '-') AS kodesupplier, " &
            "IFNULL(NULLIF(TRIM(sp.namasupplier),''), '(Tanpa Supplier)') AS namasupplier, " &
            "IFNULL(NULLIF(TRIM(d.kodebarang),''), '-') AS kodebarang, " &
            "IFNULL(NULLIF(TRIM(b.namabarang),''), '(Tanpa Barang)') AS namabarang, " &
            "IFNULL(NULLIF(TRIM(COALESCE(k.kategori, COALESCE(b.kodekategori,''))),''), '-') AS kategori, " &
            "IFNULL(NULLIF(TRIM(COALESCE(mk.merk, COALESCE(b.kodemerk,''))),''), '-') AS merk, " &
            "IFNULL(NULLIF(TRIM(d.satuan),''), '-') AS satuan, " &
            "YEAR(h.tanggal) AS periodyear, " &
            "MONTH(h.tanggal) AS periodmonth, " &
            "SUM(IFNULL(d.selisih,0)) AS requestqty " &
            "FROM trrequestheader h " &
            "JOIN trrequestdetail d ON d.kodero = h.kodero " &
            "LEFT JOIN msbarang b ON b.kodebarang = d.kodebarang " &
            "LEFT JOIN mskategori k ON k.kodekategori = b.kodekategori " &
            "LEFT JOIN msmerk mk ON mk.kodemerk = b.kodemerk " &
            "LEFT JOIN mssupplier sp ON sp.kodesupplier = b.kodesupplier " &
            "WHERE IFNULL(h.dlt,'0')='0' " &
            "AND DATE(h.tanggal) BETWEEN @tanggalawal AND @tanggalakhir " &
            "AND IFNULL(d.selisih,0) > 0 " &
            "GROUP BY IFNULL(NULLIF(TRIM(b.kodesupplier),''), '-'), " &
            "IFNULL(NULLIF(TRIM(sp.namasupplier),''), '(Tanpa Supplier)'), " &
            "IFNULL(NULLIF(TRIM(d.kodebarang),''), '-'), " &
            "IFNULL(NULLIF(TRIM(b.namabarang),''), '(Tanpa Barang)'), " &
            "IFNULL(NULLIF(TRIM(COALESCE(k.kategori, COALESCE(b.kodekategori,''))),''), '-'), " &
            "IFNULL(NULLIF(TRIM(COALESCE(mk.merk, COALESCE(b.kodemerk,''))),''), '-'), " &
            "IFNULL(NULLIF(TRIM(d.satuan),''), '-'), " &
            "YEAR(h.tanggal), MONTH(h.tanggal)"

        Using conn As New MySqlConnection(Koneksi.konek)
            conn.Open()
            Using da As New MySqlDataAdapter(sql, conn)
                da.SelectCommand.Parameters.AddWithValue("@tanggalawal", tanggalAwal.Date)
                da.SelectCommand.Parameters.AddWithValue("@tanggalakhir", tanggalAkhir.Date)
                da.Fill(dt)
            End Using
        End Using

        Return dt
    End Function

    ''' <summary>
    ''' Merges the four source tables into one long table with one row per item × column × metric.
    ''' Per item it writes Saldo Awal, Qty Masuk/Qty Keluar for each period, then Saldo Akhir, HPP,
    ''' Σ Total HPP and REQUEST. Example: 12 monthly periods give 1 + 24 + 4 = 29 rows per item.
    ''' </summary>
    Private Function BuildPivotTable(openingData As DataTable, mutationData As DataTable, salesData As DataTable, requestData As DataTable, periods As List(Of PeriodDefinition), modeBulanan As Boolean, lintasTahun As Boolean) As DataTable
        Dim pivotTable As New DataTable()
        pivotTable.Columns.Add("KodeSupplier", GetType(String))
        pivotTable.Columns.Add("KodeBarang", GetType(String))
        pivotTable.Columns.Add("SupplierDisplay", GetType(String))
        pivotTable.Columns.Add("BarangDisplay", GetType(String))
        pivotTable.Columns.Add("Kategori", GetType(String))
        pivotTable.Columns.Add("Merk", GetType(String))
        pivotTable.Columns.Add("Satuan", GetType(String))
        pivotTable.Columns.Add("Periode", GetType(String))
        pivotTable.Columns.Add("Metric", GetType(String))
        pivotTable.Columns.Add("Nilai", GetType(Decimal))

        ' itemMap is keyed "kodebarang|satuan" and periodValueMap "kodebarang|satuan|sortOrder",
        ' both ignoring case. The same item in two units is therefore two separate rows.
        Dim itemMap As New Dictionary(Of String, TrackingItemInfo)(StringComparer.OrdinalIgnoreCase)
        Dim periodValueMap As New Dictionary(Of String, TrackingPeriodValue)(StringComparer.OrdinalIgnoreCase)

        ' Opening items are registered first, so their descriptive texts win when the same key
        ' also appears in later sources. Items that only have period activity are added next with
        ' SaldoAwal 0.
        RegisterOpeningItems(openingData, itemMap)
        RegisterPeriodItems(mutationData, itemMap)
        RegisterPeriodItems(salesData, itemMap)
        RegisterPeriodItems(requestData, itemMap)

        ' Each source adds only its own fields to the shared buckets. An item/period touched by
        ' several sources ends up with one bucket holding all of them.
        ApplyMutationValues(mutationData, periodValueMap, modeBulanan, lintasTahun)
        ApplySalesValues(salesData, periodValueMap, modeBulanan, lintasTahun)
        ApplyRequestValues(requestData, periodValueMap, modeBulanan, lintasTahun)

        ' Items are written ordered by supplier display and then item name. Every item registered
        ' by any source gets a full set of rows, even when all its values are zero.
        For Each itemEntry In itemMap.OrderBy(Function(x) x.Value.SupplierDisplay).ThenBy(Function(x) x.Value.BarangDisplay)
            Dim itemInfo = itemEntry.Value
            Dim runningSaldo = itemInfo.SaldoAwal
            Dim runningQtyJual As Decimal = 0D
            Dim runningHppTotal As Decimal = 0D
            Dim runningRequestQty As Decimal = 0D

            ' Saldo Awal uses column key "000000000|Saldo Awal", which sorts before every period,
            ' and metric "00|", which shows as blank.
            AddValueRow(pivotTable, itemInfo, BuildColumnKey(0, "Saldo Awal"), BuildMetricKey(0, String.Empty), itemInfo.SaldoAwal)

            ' Every period gets two rows, even when no bucket exists. Columns are therefore
            ' complete for every item, with missing data shown as 0.
            For Each period In periods
                Dim periodKey = BuildPeriodMapKey(itemEntry.Key, period.SortOrder)
                Dim periodValue As TrackingPeriodValue = Nothing
                periodValueMap.TryGetValue(periodKey, periodValue)

                Dim qtyMasuk = If(periodValue Is Nothing, 0D, periodValue.QtyMasuk)
                Dim qtyKeluar = If(periodValue Is Nothing, 0D, periodValue.QtyKeluar)
                Dim qtyJual = If(periodValue Is Nothing, 0D, periodValue.QtyJual)
                Dim totalHpp = If(periodValue Is Nothing, 0D, periodValue.TotalHpp)
                Dim requestQty = If(periodValue Is Nothing, 0D, periodValue.RequestQty)

                ' The running balance carries across periods. Example: opening 10, then +5 in, −3
                ' out in one period, gives 12 in that period.
                runningSaldo += qtyMasuk - qtyKeluar
                runningQtyJual += qtyJual
                runningHppTotal += totalHpp
                runningRequestQty += requestQty

                ' Both metrics share the period's column key. Their metric keys "01|…" and "02|…"
                ' keep Qty Masuk before Qty Keluar.
                Dim periodColumnKey = BuildColumnKey(period.SortOrder, period.Caption)
                AddValueRow(pivotTable, itemInfo, periodColumnKey, BuildMetricKey(1, "Qty Masuk"), qtyMasuk)
                AddValueRow(pivotTable, itemInfo, periodColumnKey, BuildMetricKey(2, "Qty Keluar"), qtyKeluar)
            Next

            ' Weighted average cost over the whole range: total cost divided by total quantity
            ' sold. Example: cost 50,000 over 10 units gives 5,000. No sales gives 0 rather than a
            ' division by zero.
            Dim runningHpp = If(runningQtyJual = 0D, 0D, runningHppTotal / runningQtyJual)
            AddValueRow(pivotTable, itemInfo, BuildColumnKey(900000001, "Saldo Akhir"), BuildMetricKey(0, String.Empty), runningSaldo)
            AddValueRow(pivotTable, itemInfo, BuildColumnKey(900000002, "HPP"), BuildMetricKey(0, String.Empty), runningHpp)
            ' Stock value at the average cost. Example: closing balance 4 × HPP 5,000 = 20,000.
            AddValueRow(pivotTable, itemInfo, BuildColumnKey(900000003, "Σ Total HPP"), BuildMetricKey(0, String.Empty), runningSaldo * runningHpp)
            ' REQUEST starts as the summed positive selisih over the whole range. Users can then
            ' change it in CellDoubleClick.
            AddValueRow(pivotTable, itemInfo, BuildColumnKey(RequestColumnSortOrder, RequestColumnCaption), BuildMetricKey(0, String.Empty), runningRequestQty)
        Next

        Return pivotTable
    End Function

    ''' <summary>
    ''' Appends one long-format row. It copies all descriptive values and the two encoded keys that
    ''' the pivot uses for grouping, sorting and display.
    ''' </summary>
    Private Sub AddValueRow(target As DataTable, itemInfo As TrackingItemInfo, periodeKey As String, metricKey As String, nilai As Decimal)
        Dim row = target.NewRow()
        row("KodeSupplier") = itemInfo.KodeSupplier
        row("KodeBarang") = itemInfo.KodeBarang
        row("SupplierDisplay") = itemInfo.SupplierDisplay
        row("BarangDisplay") = itemInfo.BarangDisplay
        row("Kategori") = itemInfo.Kategori
        row("Merk") = itemInfo.Merk
        row("Satuan") = itemInfo.Satuan
        row("Periode") = periodeKey
        row("Metric") = metricKey
        row("Nilai") = nilai
        target.Rows.Add(row)
    End Sub

    ''' <summary>
    ''' Adds each opening row's saldoawal into the item's total. Several opening rows mapping to the
    ''' same kodebarang|satuan key, for example with different supplier texts, are summed into one
    ''' balance.
    ''' </summary>
    Private Sub RegisterOpeningItems(source As DataTable, itemMap As Dictionary(Of String, TrackingItemInfo))
        For Each sourceRow As DataRow In source.Rows
            Dim itemInfo = GetOrCreateItemInfo(itemMap, sourceRow)
            itemInfo.SaldoAwal += ToDecimal(sourceRow("saldoawal"))
        Next
    End Sub

    ''' <summary>
    ''' Only makes sure an item exists for each row. Values are added later by the Apply… methods.
    ''' </summary>
    Private Sub RegisterPeriodItems(source As DataTable, itemMap As Dictionary(Of String, TrackingItemInfo))
        For Each sourceRow As DataRow In source.Rows
            GetOrCreateItemInfo(itemMap, sourceRow)
        Next
    End Sub

    ''' <summary>
    ''' Looks up or creates the item for a source row. Descriptive values come from the first row
    ''' that creates the key; later rows with different supplier or name texts do not change them.
    ''' </summary>
    Private Function GetOrCreateItemInfo(itemMap As Dictionary(Of String, TrackingItemInfo), sourceRow As DataRow) As TrackingItemInfo
        Dim key = BuildItemKey(sourceRow("kodebarang"), sourceRow("satuan"))
        Dim itemInfo As TrackingItemInfo = Nothing

        If Not itemMap.TryGetValue(key, itemInfo) Then
            itemInfo = New TrackingItemInfo With {
                .KodeSupplier = SafeString(sourceRow("kodesupplier"), "-"),
                .KodeBarang = SafeString(sourceRow("kodebarang"), "-"),
                .SupplierDisplay = CombineCodeAndName(sourceRow("kodesupplier"), sourceRow("namasupplier"), "(Tanpa Supplier)"),
                .BarangDisplay = SafeString(sourceRow("namabarang"), "(Tanpa Barang)"),
                .Kategori = SafeString(sourceRow("kategori"), "-"),
                .Merk = SafeString(sourceRow("merk"), "-"),
                .Satuan = SafeString(sourceRow("satuan"), "-"),
                .SaldoAwal = 0D
            }
            itemMap(key) = itemInfo
        End If

        Return itemInfo
    End Function

    ''' <summary>
    ''' Adds each mutation row's quantity in and out to its item/period bucket.
    ''' </summary>
    Private Sub ApplyMutationValues(source As DataTable, periodValueMap As Dictionary(Of String, TrackingPeriodValue), modeBulanan As Boolean, lintasTahun As Boolean)
        For Each sourceRow As DataRow In source.Rows
            Dim periodValue = GetOrCreatePeriodBucket(periodValueMap, sourceRow, modeBulanan, lintasTahun)
            periodValue.QtyMasuk += ToDecimal(sourceRow("qtymasuk"))
            periodValue.QtyKeluar += ToDecimal(sourceRow("qtykeluar"))
        Next
    End Sub

    Private Sub ApplySalesValues(source As DataTable, periodValueMap As Dictionary(Of String, TrackingPeriodValue), modeBulanan As Boolean, lintasTahun As Boolean)
        For Each sourceRow As DataRow In source.Rows
            Dim periodValue = GetOrCreatePeriodBucket(periodValueMap, sourceRow, modeBulanan, lintasTahun)
            periodValue.QtyJual += ToDecimal(sourceRow("qtyjual"))
            periodValue.TotalHpp += ToDecimal(sourceRow("totalhpp"))
        Next
    End Sub

    Private Sub ApplyRequestValues(source As DataTable, periodValueMap As Dictionary(Of String, TrackingPeriodValue), modeBulanan As Boolean, lintasTahun As Boolean)
        For Each sourceRow As DataRow In source.Rows
            Dim periodValue = GetOrCreatePeriodBucket(periodValueMap, sourceRow, modeBulanan, lintasTahun)
            periodValue.RequestQty += ToDecimal(sourceRow("requestqty"))
        Next
    End Sub

    ''' <summary>
    ''' Maps a source row to its bucket by item key and period sort order, creating an empty bucket
    ''' on first use. Example, year mode: rows for BRG01/PCS dated 2024-03 and 2024-07 both go to
    ''' "BRG01|PCS|2024".
    ''' </summary>
    Private Function GetOrCreatePeriodBucket(periodValueMap As Dictionary(Of String, TrackingPeriodValue), sourceRow As DataRow, modeBulanan As Boolean, lintasTahun As Boolean) As TrackingPeriodValue
        Dim tahun = SafeInteger(sourceRow("periodyear"))
        Dim bulan = SafeInteger(sourceRow("periodmonth"))
        ' This must match PeriodDefinition.SortOrder from BuildPeriods. Example, month mode: 2024,
        ' 3 gives 202403.
        Dim sortOrder As Integer = If(modeBulanan, tahun * 100 + bulan, tahun)
        Dim itemKey = BuildItemKey(sourceRow("kodebarang"), sourceRow("satuan"))
        Dim periodKey = BuildPeriodMapKey(itemKey, sortOrder)
        Dim periodValue As TrackingPeriodValue = Nothing

        If Not periodValueMap.TryGetValue(periodKey, periodValue) Then
            periodValue = New TrackingPeriodValue()
            periodValueMap(periodKey) = periodValue
        End If

        Return periodValue
    End Function

    ''' <summary>
    ''' Example: kodebarang "BRG01" with satuan "PCS" gives "BRG01|PCS". A blank part becomes "-",
    ''' matching the SQL placeholder.
    ''' </summary>
    Private Function BuildItemKey(kodeBarang As Object, satuan As Object) As String
        Return SafeString(kodeBarang, "-") & "|" & SafeString(satuan, "-")
    End Function

    Private Function BuildPeriodMapKey(itemKey As String, sortOrder As Integer) As String
        Return itemKey & "|" & sortOrder.ToString()
    End Function

    ''' <summary>
    ''' Zero-pads the order to nine digits ahead of the caption. Example: 202403, "Bulan 03" gives
    ''' "000202403|Bulan 03". The order prefix also keeps captions that read the same from
    ''' colliding.
    ''' </summary>
    Private Function BuildColumnKey(sortOrder As Integer, caption As String) As String
        Return sortOrder.ToString("D9") & "|" & caption
    End Function

    ''' <summary>
    ''' Example: 1, "Qty Masuk" gives "01|Qty Masuk". Single-value columns use "00|".
    ''' </summary>
    Private Function BuildMetricKey(sortOrder As Integer, caption As String) As String
        Return sortOrder.ToString("D2") & "|" & caption
    End Function

    ''' <summary>
    ''' Reads the number before the first '|' for CustomFieldSort. Example: "000202403|Bulan 03"
    ''' gives 202403. A blank key or a non-numeric prefix gives Integer.MaxValue and sorts last.
    ''' </summary>
    Private Function ExtractSortOrder(key As String) As Integer
        If String.IsNullOrWhiteSpace(key) Then Return Integer.MaxValue
        Dim parts = key.Split("|"c)
        Dim sortOrder As Integer
        If parts.Length > 0 AndAlso Integer.TryParse(parts(0), sortOrder) Then Return sortOrder
        Return Integer.MaxValue
    End Function

    ''' <summary>
    ''' Returns the text after the first '|'. Example: "01|Qty Masuk" gives "Qty Masuk", and "00|"
    ''' gives an empty caption. A key without '|' is returned unchanged.
    ''' </summary>
    Private Function ExtractDisplayCaption(key As String) As String
        If String.IsNullOrWhiteSpace(key) Then Return String.Empty
        Dim separatorIndex = key.IndexOf("|"c)
        If separatorIndex < 0 Then Return key
        Return key.Substring(separatorIndex + 1)
    End Function

    ''' <summary>
    ''' Examples: year mode 2024 gives "Tahun 2024"; month mode across years gives "2024-03"; month
    ''' mode within one year gives "Bulan 03".
    ''' </summary>
    Private Function BuildPeriodCaption(tahun As Integer, bulan As Integer, modeBulanan As Boolean, lintasTahun As Boolean) As String
        If Not modeBulanan Then
            Return "Tahun " & tahun.ToString()
        End If

        If lintasTahun Then
            Return tahun.ToString() & "-" & bulan.ToString("00")
        End If

        Return "Bulan " & bulan.ToString("00")
    End Function

    ''' <summary>
    ''' Example: "S01" and "Maju" give "S01-Maju". A code of "-" gives the name alone, and a name
    ''' equal to the default gives the code alone. When both are missing, the default name is
    ''' returned.
    ''' </summary>
    Private Function CombineCodeAndName(kode As Object, nama As Object, defaultNama As String) As String
        Dim kodeText = SafeString(kode, "-")
        Dim namaText = SafeString(nama, defaultNama)

        If String.IsNullOrWhiteSpace(kodeText) OrElse kodeText = "-" Then
            Return namaText
        End If

        If String.IsNullOrWhiteSpace(namaText) OrElse namaText = defaultNama Then
            Return kodeText
        End If

        Return kodeText & "-" & namaText
    End Function

    ''' <summary>
    ''' Null, DBNull, empty and whitespace-only values all give the fallback. Other values are
    ''' returned trimmed.
    ''' </summary>
    Private Function SafeString(value As Object, fallback As String) As String
        If value Is Nothing OrElse IsDBNull(value) Then Return fallback
        Dim text = Convert.ToString(value).Trim()
        If String.IsNullOrWhiteSpace(text) Then Return fallback
        Return text
    End Function

    ''' <summary>
    ''' Parses through the value's text. Null, DBNull and text that does not parse all give 0.
    ''' </summary>
    Private Function SafeInteger(value As Object) As Integer
        Dim number As Integer
        If value Is Nothing OrElse IsDBNull(value) Then Return 0
        If Integer.TryParse(Convert.ToString(value), number) Then Return number
        Return 0
    End Function

    ''' <summary>
    ''' Null and DBNull give 0. Other values go through Convert.ToDecimal.
    ''' </summary>
    Private Function ToDecimal(value As Object) As Decimal
        If value Is Nothing OrElse IsDBNull(value) Then Return 0D
        Return Convert.ToDecimal(value)
    End Function

    ''' <summary>
    ''' A row belongs to the REQUEST column when both its Periode and Metric keys equal the keys
    ''' BuildPivotTable used for that column.
    ''' </summary>
    Private Function IsRequestRow(sourceRow As DataRow) As Boolean
        If sourceRow Is Nothing Then Return False

        Return String.Equals(Convert.ToString(sourceRow("Periode")), BuildColumnKey(RequestColumnSortOrder, RequestColumnCaption), StringComparison.OrdinalIgnoreCase) AndAlso
               String.Equals(Convert.ToString(sourceRow("Metric")), BuildMetricKey(0, String.Empty), StringComparison.OrdinalIgnoreCase)
    End Function

    ''' <summary>
    ''' For a double-clicked cell, finds the backing table row that holds the REQUEST value. It
    ''' returns False for any cell outside the REQUEST column or whose item cannot be matched.
    ''' </summary>
    Private Function TryGetEditableRequestRow(e As PivotCellEventArgs, ByRef requestRow As DataRow) As Boolean
        requestRow = Nothing
        If e Is Nothing Then Return False

        Dim periodeKey = Convert.ToString(e.GetFieldValue(fieldPeriode))
        Dim metricKey = Convert.ToString(e.GetFieldValue(fieldMetric))

        If Not String.Equals(periodeKey, BuildColumnKey(RequestColumnSortOrder, RequestColumnCaption), StringComparison.OrdinalIgnoreCase) Then Return False
        If Not String.Equals(metricKey, BuildMetricKey(0, String.Empty), StringComparison.OrdinalIgnoreCase) Then Return False

        ' The drill-down list holds the source rows behind the cell. Its first record supplies the
        ' supplier, item and unit used to find the row in pivotData.
        Dim drillDownDataSource = e.CreateDrillDownDataSource()
        If drillDownDataSource Is Nothing Then Return False

        Dim firstRecord As Object = Nothing
        ' Reading index 0 of an empty drill-down list throws. Here that is treated as "not
        ' editable".
        Try
            firstRecord = drillDownDataSource(0)
        Catch
            Return False
        End Try

        If firstRecord Is Nothing Then Return False

        Dim kodeSupplier = SafeString(firstRecord("KodeSupplier"), "")
        Dim kodeBarang = SafeString(firstRecord("KodeBarang"), "")
        Dim satuan = SafeString(firstRecord("Satuan"), "")

        ' Linear scan of the bound table. It returns the first REQUEST row that matches on
        ' supplier, item code and unit, ignoring case.
        For Each candidateRow As DataRow In pivotData.Rows
            If IsRequestRow(candidateRow) AndAlso
               String.Equals(SafeString(candidateRow("KodeSupplier"), ""), kodeSupplier, StringComparison.OrdinalIgnoreCase) AndAlso
               String.Equals(SafeString(candidateRow("KodeBarang"), ""), kodeBarang, StringComparison.OrdinalIgnoreCase) AndAlso
               String.Equals(SafeString(candidateRow("Satuan"), ""), satuan, StringComparison.OrdinalIgnoreCase) Then
                requestRow = candidateRow
                Return True
            End If
        Next

        Return False
    End Function

    ''' <summary>
    ''' Shared handler for both check boxes.
    ''' </summary>
    Private Sub CheckEdit1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckEdit2.CheckedChanged, CheckEdit1.CheckedChanged
        UpdateFilterEditorState()
    End Sub

    Private Sub SimpleButton1_Click(sender As Object, e As EventArgs) Handles SimpleButton1.Click
        StartTrackingLoad()
    End Sub

    ''' <summary>
    ''' Exports the pivot to an .xlsx file chosen by the user. It stops with a warning when no data
    ''' has been loaded.
    ''' </summary>
    Private Sub SimpleButton2_Click(sender As Object, e As EventArgs) Handles SimpleButton2.Click
        If pivotData Is Nothing OrElse pivotData.Rows.Count = 0 Then
            XtraMessageBox.Show(Me, "Data belum tersedia untuk diexport.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        Using dialog As New SaveFileDialog()
            dialog.Filter = "Excel Workbook (*.xlsx)|*.xlsx"
            ' The default file name carries a timestamp so repeated exports do not suggest the
            ' same name.
            dialog.FileName = "TrackingStockMutasi_" & Format(Now, "yyyyMMdd_HHmmss") & ".xlsx"

            If dialog.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            PivotGridControl1.ExportToXlsx(dialog.FileName)
        End Using
    End Sub

    ''' <summary>
    ''' Builds a draft purchase order from REQUEST values above zero. All included rows must share
    ''' one supplier, and the draft is handed to a new FOrderPembelianEdit.
    ''' </summary>
    Private Sub SimpleButton3_Click(sender As Object, e As EventArgs) Handles SimpleButton3.Click
        If pivotData Is Nothing OrElse pivotData.Rows.Count = 0 Then
            XtraMessageBox.Show(Me, "Data belum tersedia.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        Dim requestRows As New List(Of DataRow)()
        Dim supplierMap As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

        For Each pivotRow As DataRow In pivotData.Rows
            If Not IsRequestRow(pivotRow) Then Continue For
            ' Zero or negative request quantities, including negative values typed in, are left
            ' out of the draft.
            If ToDecimal(pivotRow("Nilai")) <= 0D Then Continue For

            Dim kodeSupplier = SafeString(pivotRow("KodeSupplier"), "")
            ' Rows without a real supplier code ("-" is the SQL placeholder) cannot be ordered and
            ' are skipped.
            If String.IsNullOrWhiteSpace(kodeSupplier) OrElse kodeSupplier = "-" Then Continue For

            requestRows.Add(pivotRow)
            If Not supplierMap.ContainsKey(kodeSupplier) Then
                supplierMap(kodeSupplier) = SafeString(pivotRow("SupplierDisplay"), kodeSupplier)
            End If
        Next

        If requestRows.Count = 0 Then
            XtraMessageBox.Show(Me, "Isi qty request terlebih dahulu pada kolom REQUEST.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' The draft may hold only one supplier. Mixed suppliers stop here without opening the
        ' order form.
        If supplierMap.Count > 1 Then
            XtraMessageBox.Show(Me, "Draft PO hanya bisa dibuat untuk satu supplier dalam satu proses. Silakan filter atau isi request untuk satu supplier terlebih dahulu.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' After the check above the map holds exactly one key, the supplier used for the draft.
        Dim kodeSuplierPayload = supplierMap.Keys(0)
        Dim detailPayload As New List(Of FOrderPembelianEdit.TrackingPoItem)()

        For Each sourceRow As DataRow In requestRows
            If Not String.Equals(SafeString(sourceRow("KodeSupplier"), ""), kodeSuplierPayload, StringComparison.OrdinalIgnoreCase) Then Continue For

            ' Item codes of "-" come from rows with no item code and are not added to the draft.
            Dim kodeBarang = SafeString(sourceRow("KodeBarang"), "")
            If String.IsNullOrWhiteSpace(kodeBarang) OrElse kodeBarang = "-" Then Continue For

            detailPayload.Add(New FOrderPembelianEdit.TrackingPoItem With {
                .KodeBarang = kodeBarang,
                .Qty = ToDecimal(sourceRow("Nilai")),
                .Satuan = SafeString(sourceRow("Satuan"), "")
            })
        Next

        If detailPayload.Count = 0 Then
            XtraMessageBox.Show(Me, "Tidak ada item request yang valid untuk dibuat menjadi PO.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' statusorderpembelian is set before QueueDraftFromTracking. The form is shown
        ' non-modally, so this screen stays open.
        Dim orderForm As New FOrderPembelianEdit()
        orderForm.statusorderpembelian = "NEW"
        orderForm.QueueDraftFromTracking(kodeSuplierPayload, detailPayload)
        orderForm.Show()
        orderForm.Focus()
    End Sub

    ''' <summary>
    ''' Orders Periode and Metric values by their numeric key prefix rather than by text. Example:
    ''' "000000000|Saldo Awal" &lt; "000202403|Bulan 03" &lt; "900000001|Saldo Akhir". Other fields
    ''' keep the grid's default sort.
    ''' </summary>
    Private Sub PivotGridControl1_CustomFieldSort(sender As Object, e As PivotGridCustomFieldSortEventArgs) Handles PivotGridControl1.CustomFieldSort
        If e.Field Is Nothing Then Exit Sub

        If Not Object.ReferenceEquals(e.Field, fieldPeriode) AndAlso Not Object.ReferenceEquals(e.Field, fieldMetric) Then Exit Sub

        Dim value1 As String = Convert.ToString(e.Value1)
        Dim value2 As String = Convert.ToString(e.Value2)
        Dim order1 As Integer = ExtractSortOrder(value1)
        Dim order2 As Integer = ExtractSortOrder(value2)

        e.Result = order1.CompareTo(order2)
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Shows only the caption part of the encoded Periode and Metric keys. The numeric prefix stays
    ''' in the data for sorting.
    ''' </summary>
    Private Sub PivotGridControl1_FieldValueDisplayText(sender As Object, e As PivotFieldDisplayTextEventArgs) Handles PivotGridControl1.FieldValueDisplayText
        If e Is Nothing OrElse e.Field Is Nothing Then Exit Sub

        If Object.ReferenceEquals(e.Field, fieldPeriode) OrElse Object.ReferenceEquals(e.Field, fieldMetric) Then
            e.DisplayText = ExtractDisplayCaption(Convert.ToString(e.Value))
        End If
    End Sub

    ''' <summary>
    ''' True only for the Saldo Akhir column key "900000001|Saldo Akhir".
    ''' </summary>
    Private Function IsSaldoAkhirPeriodeKey(value As Object) As Boolean
        Return String.Equals(Convert.ToString(value), BuildColumnKey(900000001, "Saldo Akhir"), StringComparison.OrdinalIgnoreCase)
    End Function

    ''' <summary>
    ''' Joins the supplier, item, category, brand and unit values in that order.
    ''' GetFocusedFieldValue reads them back by position. Null values of total rows become empty
    ''' strings.
    ''' </summary>
    Private Function BuildFocusedRowSignature(getValue As Func(Of PivotGridField, Object)) As String
        If getValue Is Nothing Then Return String.Empty

        Return String.Join("|",
                           SafeString(getValue(fieldSupplier), String.Empty),
                           SafeString(getValue(fieldBarang), String.Empty),
                           SafeString(getValue(fieldKategori), String.Empty),
                           SafeString(getValue(fieldMerk), String.Empty),
                           SafeString(getValue(fieldSatuan), String.Empty))
    End Function

    ''' <summary>
    ''' No row counts as focused until a cell has been clicked.
    ''' </summary>
    Private Function IsFocusedDataRow(rowSignature As String) As Boolean
        If String.IsNullOrWhiteSpace(focusedRowSignature) Then Return False
        Return String.Equals(rowSignature, focusedRowSignature, StringComparison.OrdinalIgnoreCase)
    End Function

    ''' <summary>
    ''' Returns the part of the focused signature for one row field, by position 0–4. Any other
    ''' field, or a signature with fewer than five parts, gives an empty string.
    ''' </summary>
    Private Function GetFocusedFieldValue(field As PivotGridField) As String
        If field Is Nothing OrElse String.IsNullOrWhiteSpace(focusedRowSignature) Then Return String.Empty

        Dim parts = focusedRowSignature.Split("|"c)
        If parts.Length < 5 Then Return String.Empty

        If Object.ReferenceEquals(field, fieldSupplier) Then
            Return parts(0)
        ElseIf Object.ReferenceEquals(field, fieldBarang) Then
            Return parts(1)
        ElseIf Object.ReferenceEquals(field, fieldKategori) Then
            Return parts(2)
        ElseIf Object.ReferenceEquals(field, fieldMerk) Then
            Return parts(3)
        ElseIf Object.ReferenceEquals(field, fieldSatuan) Then
            Return parts(4)
        End If

        Return String.Empty
    End Function

    ''' <summary>
    ''' Tints every cell whose row values equal the clicked row's signature, then colours the Saldo
    ''' Akhir column.
    ''' </summary>
    Private Sub PivotGridControl1_CustomDrawCell(sender As Object, e As PivotCustomDrawCellEventArgs) Handles PivotGridControl1.CustomDrawCell
        If e Is Nothing OrElse fieldPeriode Is Nothing Then Exit Sub

        Dim rowSignature = BuildFocusedRowSignature(Function(field) CType(e.GetFieldValue(field), Object))
        If IsFocusedDataRow(rowSignature) Then
            e.Appearance.BackColor = Color.FromArgb(255, 251, 230)
            e.Appearance.ForeColor = Color.FromArgb(64, 64, 64)
        End If

        ' This check runs after the focus tint, so in the Saldo Akhir column its colours replace
        ' the focus colours.
        Dim selectedPeriode = Convert.ToString(e.GetFieldValue(fieldPeriode))
        If IsSaldoAkhirPeriodeKey(selectedPeriode) Then
            e.Appearance.BackColor = Color.FromArgb(221, 235, 247)
            e.Appearance.ForeColor = Color.FromArgb(31, 78, 121)
            ' The bold font is created once from the first cell's font and reused.
            If boldCellFont Is Nothing Then boldCellFont = New Font(e.Appearance.Font, FontStyle.Bold)
            e.Appearance.Font = boldCellFont
        End If
    End Sub

    ''' <summary>
    ''' Highlights row headers whose text equals the focused value at that level. Any header with
    ''' the same text is highlighted, for example every row sharing the clicked row's Kategori. The
    ''' Saldo Akhir column header is styled as well.
    ''' </summary>
    Private Sub PivotGridControl1_CustomDrawFieldValue(sender As Object, e As PivotCustomDrawFieldValueEventArgs) Handles PivotGridControl1.CustomDrawFieldValue
        If e Is Nothing OrElse e.Field Is Nothing Then Exit Sub

        Dim focusedValue = GetFocusedFieldValue(e.Field)
        If Not String.IsNullOrWhiteSpace(focusedValue) AndAlso String.Equals(Convert.ToString(e.Value), focusedValue, StringComparison.OrdinalIgnoreCase) Then
            e.Appearance.BackColor = Color.FromArgb(255, 251, 230)
            e.Appearance.ForeColor = Color.FromArgb(64, 64, 64)
            If boldFieldValueFont Is Nothing Then boldFieldValueFont = New Font(e.Appearance.Font, FontStyle.Bold)
            e.Appearance.Font = boldFieldValueFont
        End If

        If Object.ReferenceEquals(e.Field, fieldPeriode) AndAlso IsSaldoAkhirPeriodeKey(e.Value) Then
            e.Appearance.BackColor = Color.FromArgb(221, 235, 247)
            e.Appearance.ForeColor = Color.FromArgb(31, 78, 121)
            If boldFieldValueFont Is Nothing Then boldFieldValueFont = New Font(e.Appearance.Font, FontStyle.Bold)
            e.Appearance.Font = boldFieldValueFont
        End If
    End Sub

    ''' <summary>
    ''' Lets the user change a REQUEST quantity. The value is written into the bound table only, so
    ''' it lasts until the next load replaces that table.
    ''' </summary>
    Private Sub PivotGridControl1_CellDoubleClick(sender As Object, e As PivotCellEventArgs) Handles PivotGridControl1.CellDoubleClick
        If pivotData Is Nothing OrElse pivotData.Rows.Count = 0 Then Exit Sub

        Dim requestRow As DataRow = Nothing
        If Not TryGetEditableRequestRow(e, requestRow) Then Exit Sub

        Dim currentValue = ToDecimal(requestRow("Nilai"))
        ' The input box is prefilled with the current value in N2 format. A Nothing result ends
        ' without any change.
        Dim inputValue As Object = XtraInputBox.Show("Isi qty request untuk draft PO.", Me.Text, currentValue.ToString("N2"))
        If inputValue Is Nothing Then Exit Sub

        Dim parsedValue As Decimal
        ' NumberStyles.Any with the current culture accepts the N2 text as shown, including group
        ' separators. Example: "1,234.00" under an English culture parses to 1234.
        If Not Decimal.TryParse(Convert.ToString(inputValue), NumberStyles.Any, CultureInfo.CurrentCulture, parsedValue) Then
            XtraMessageBox.Show(Me, "Qty request belum valid.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' Writing to the bound row and refreshing updates the cell and totals without a reload.
        ' IsRequestRow then finds the new value when the draft PO is built.
        requestRow("Nilai") = parsedValue
        PivotGridControl1.RefreshData()
    End Sub

    ''' <summary>
    ''' Stores the clicked row's signature and invalidates the grid, so both custom-draw handlers
    ''' repaint with the new focus.
    ''' </summary>
    Private Sub PivotGridControl1_CellClick(sender As Object, e As PivotCellEventArgs) Handles PivotGridControl1.CellClick
        If e Is Nothing Then Exit Sub

        focusedRowSignature = BuildFocusedRowSignature(Function(field) CType(e.GetFieldValue(field), Object))
        PivotGridControl1.Invalidate()
    End Sub

    ''' <summary>
    ''' Only closes started by the user are checked. A running load blocks closing, and otherwise
    ''' the user must confirm. Closes for other reasons proceed without prompting.
    ''' </summary>
    Private Sub FtrackingStockMutasi_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then
            If trackingLoadWorker IsNot Nothing AndAlso trackingLoadWorker.IsBusy Then
                XtraMessageBox.Show(Me, "Proses loading sedang berjalan.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                e.Cancel = True
                Exit Sub
            End If

            If XtraMessageBox.Show(Me, "Yakin keluar dari " & Me.Text & "?", "Keluar", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Disposes the lazily created bold fonts and clears the fields, so nothing refers to disposed
    ''' fonts.
    ''' </summary>
    Private Sub FtrackingStockMutasi_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        For Each boldFont In {boldCellFont, boldFieldValueFont}
            If boldFont IsNot Nothing Then boldFont.Dispose()
        Next
        boldCellFont = Nothing
        boldFieldValueFont = Nothing
    End Sub

End Class
