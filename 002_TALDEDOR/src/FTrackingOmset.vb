' Loads invoice, return and payment totals from MySQL for a chosen year and/or month range, merges
' them into one row per sales, customer, route and period, and shows them in a pivot grid with a
' Selisih column (sales minus payments). Loading runs TryBuildFilter, then GetTrackingSourceData,
' then BuildPivotTable, and binds the result to the grid. BuildPivotTable refills periodSortMap on
' every load, and CustomFieldSort reads it to order the period columns. The field names set in
' ConfigurePivot must match the column names BuildPivotTable creates. The bound table is kept in
' pivotData so the export handler can check that data exists.
Imports System.Data
Imports System.Data.Common
Imports System.Windows.Forms
Imports DevExpress.Data
Imports DevExpress.XtraEditors
Imports DevExpress.XtraPivotGrid
Imports DevExpress.Utils
Imports MySql.Data.MySqlClient

Public Class FTrackingOmset
    ''' <summary>
    ''' Maps each period caption to a numeric sort key: yyyymm in monthly mode, the year in yearly
    ''' mode. It is cleared and refilled by BuildPivotTable and read only by the CustomFieldSort
    ''' handler.
    ''' </summary>
    Private ReadOnly periodSortMap As New Dictionary(Of String, Integer)(StringComparer.OrdinalIgnoreCase)
    ''' <summary>
    ''' Holds the last successfully built table. A load that fails validation or throws leaves the
    ''' previous table here and in the grid.
    ''' </summary>
    Private pivotData As DataTable
    ''' <summary>
    ''' Field objects are kept as members so CustomFieldSort can recognise the period field by
    ''' reference.
    ''' </summary>
    Private fieldSales As PivotGridField
    Private fieldPelanggan As PivotGridField
    Private fieldJalur As PivotGridField
    Private fieldPeriode As PivotGridField
    Private fieldPenjualan As PivotGridField
    Private fieldBayar As PivotGridField
    Private fieldSelisih As PivotGridField

    Private Sub FTrackingOmset_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "Tracking Penjualan dan Pembayaran"
        Me.GroupControl1.Text = "Tracking Penjualan dan Pembayaran"

        ' Filters must be initialised first because the load reads their values. The pivot fields
        ' must exist before data is bound.
        Me.InitializeFilters()
        Me.ConfigurePivot()
        Me.LoadTrackingData()
    End Sub

    ''' <summary>
    ''' Sets defaults so the first load covers the current month of the current year: both
    ''' checkboxes on, both years set to today's year, both month lists set to today's month.
    ''' </summary>
    Private Sub InitializeFilters()
        Me.CheckEdit1.Checked = True
        Me.CheckEdit2.Checked = True

        Me.TextEdit1.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        ' A numeric mask with "f0" allows whole numbers only, so the year text parses with
        ' Integer.TryParse.
        Me.TextEdit1.Properties.Mask.EditMask = "f0"
        Me.TextEdit1.Properties.Mask.UseMaskAsDisplayFormat = True

        Me.TextEdit2.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.TextEdit2.Properties.Mask.EditMask = "f0"
        Me.TextEdit2.Properties.Mask.UseMaskAsDisplayFormat = True

        Me.TextEdit1.EditValue = Date.Today.Year
        Me.TextEdit2.EditValue = Date.Today.Year

        Me.ComboBoxEdit1.Properties.Items.Clear()
        Me.ComboBoxEdit2.Properties.Items.Clear()

        ' Typing is disabled so EditValue can only be one of the "01".."12" items, which always
        ' parse to a valid month.
        Me.ComboBoxEdit1.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.ComboBoxEdit2.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor

        For bulan As Integer = 1 To 12
            ' Two-digit text; TryBuildFilter parses it back, for example "03" becomes 3.
            Dim namaBulan = bulan.ToString("00")
            Me.ComboBoxEdit1.Properties.Items.Add(namaBulan)
            Me.ComboBoxEdit2.Properties.Items.Add(namaBulan)
        Next

        Me.ComboBoxEdit1.EditValue = Date.Today.Month.ToString("00")
        Me.ComboBoxEdit2.EditValue = Date.Today.Month.ToString("00")

        ' Aligns the editors' Enabled state with the checkbox values just set.
        Me.UpdateFilterEditorState()
    End Sub


    Private Sub ConfigurePivot()
        Me.PivotGridControl1.Fields.Clear()

        Me.PivotGridControl1.OptionsView.ShowColumnTotals = True
        Me.PivotGridControl1.OptionsView.ShowColumnGrandTotals = True
        Me.PivotGridControl1.OptionsView.ShowRowTotals = True
        Me.PivotGridControl1.OptionsView.ShowRowGrandTotals = True
        Me.PivotGridControl1.OptionsView.ShowDataHeaders = True
        Me.PivotGridControl1.OptionsView.ShowFilterHeaders = False
        Me.PivotGridControl1.OptionsCustomization.AllowDrag = True

        Me.fieldSales = New PivotGridField("SalesDisplay", PivotArea.RowArea)
        Me.fieldSales.Caption = "Kode Sales - Nama Sales"
        Me.fieldSales.AreaIndex = 0
        Me.fieldSales.Width = 220

        Me.fieldPelanggan = New PivotGridField("PelangganDisplay", PivotArea.RowArea)
        Me.fieldPelanggan.Caption = "Kode Pelanggan - Nama Pelanggan"
        Me.fieldPelanggan.AreaIndex = 1
        Me.fieldPelanggan.Width = 320

        Me.fieldJalur = New PivotGridField("JalurSales", PivotArea.RowArea)
        Me.fieldJalur.Caption = "Jalur Sales"
        Me.fieldJalur.AreaIndex = 2
        Me.fieldJalur.Width = 170

        Me.fieldPeriode = New PivotGridField("PeriodDisplay", PivotArea.ColumnArea)
        Me.fieldPeriode.Caption = "Periode"
        Me.fieldPeriode.AreaIndex = 0

        Me.fieldPenjualan = New PivotGridField("Penjualan", PivotArea.DataArea)
        Me.fieldPenjualan.Caption = "Penjualan"
        Me.fieldPenjualan.AreaIndex = 0
        Me.fieldPenjualan.CellFormat.FormatType = FormatType.Numeric
        Me.fieldPenjualan.CellFormat.FormatString = "N0"

        Me.fieldBayar = New PivotGridField("Bayar", PivotArea.DataArea)
        Me.fieldBayar.Caption = "Bayar"
        Me.fieldBayar.AreaIndex = 1
        Me.fieldBayar.CellFormat.FormatType = FormatType.Numeric
        Me.fieldBayar.CellFormat.FormatString = "N0"

        Me.fieldSelisih = New PivotGridField("Selisih", PivotArea.DataArea)
        Me.fieldSelisih.Caption = "Selisih"
        Me.fieldSelisih.AreaIndex = 2
        Me.fieldSelisih.CellFormat.FormatType = FormatType.Numeric
        Me.fieldSelisih.CellFormat.FormatString = "N0"

        Me.PivotGridControl1.Fields.AddRange(New PivotGridField() {Me.fieldSales, Me.fieldPelanggan, Me.fieldJalur, Me.fieldPeriode, Me.fieldPenjualan, Me.fieldBayar, Me.fieldSelisih})
    End Sub

    ''' <summary>
    ''' CheckEdit1 enables the year pair and CheckEdit2 enables the month pair. TryBuildFilter reads
    ''' the same checkboxes to decide which values apply.
    ''' </summary>
    Private Sub UpdateFilterEditorState()
        Me.TextEdit1.Enabled = Me.CheckEdit1.Checked
        Me.TextEdit2.Enabled = Me.CheckEdit1.Checked
        Me.ComboBoxEdit1.Enabled = Me.CheckEdit2.Checked
        Me.ComboBoxEdit2.Enabled = Me.CheckEdit2.Checked
    End Sub

    ''' <summary>
    ''' Shows a warning and returns False on the first invalid input, and the caller then skips
    ''' loading. On success it returns the inclusive date range, modeBulanan (whether the month
    ''' filter is on), and lintasTahun (True only when a monthly range starts and ends in different
    ''' years).
    ''' </summary>
    Private Function TryBuildFilter(ByRef tanggalAwal As Date, ByRef tanggalAkhir As Date, ByRef modeBulanan As Boolean, ByRef lintasTahun As Boolean) As Boolean
        modeBulanan = Me.CheckEdit2.Checked
        lintasTahun = False

        If Not Me.CheckEdit1.Checked AndAlso Not Me.CheckEdit2.Checked Then
            XtraMessageBox.Show(Me, "Pilih minimal satu filter.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        ' When the year filter is off, both years default to the current year, so a month-only
        ' filter covers months of this year.
        Dim tahunAwal As Integer = Date.Today.Year
        Dim tahunAkhir As Integer = Date.Today.Year

        If Me.CheckEdit1.Checked Then
            If Not Integer.TryParse(Convert.ToString(Me.TextEdit1.EditValue), tahunAwal) Then
                XtraMessageBox.Show(Me, "Tahun awal belum valid.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If
            If Not Integer.TryParse(Convert.ToString(Me.TextEdit2.EditValue), tahunAkhir) Then
                XtraMessageBox.Show(Me, "Tahun akhir belum valid.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If
        End If

        If tahunAwal > tahunAkhir Then
            XtraMessageBox.Show(Me, "Tahun awal tidak boleh lebih besar dari tahun akhir.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        ' Only tahunAwal < 1 and tahunAkhir > 9999 are tested, because the ordering check above
        ' already implies the other two bounds. This keeps the New Date calls below within range.
        If tahunAwal < 1 OrElse tahunAkhir > 9999 Then
            XtraMessageBox.Show(Me, "Tahun harus antara 1 dan 9999.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        If modeBulanan Then
            Dim bulanAwal As Integer
            If Not Integer.TryParse(Convert.ToString(Me.ComboBoxEdit1.EditValue), bulanAwal) Then
                XtraMessageBox.Show(Me, "Dari bulan belum dipilih.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If

            Dim bulanAkhir As Integer
            If Not Integer.TryParse(Convert.ToString(Me.ComboBoxEdit2.EditValue), bulanAkhir) Then
                XtraMessageBox.Show(Me, "Sampai bulan belum dipilih.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If

            ' Example: years 2023 to 2024 with months 11 to 02 gives 2023-11-01 to 2024-02-29,
            ' since DaysInMonth handles leap years, and lintasTahun becomes True. Months 05 to 03
            ' within one year produce a start after the end and are rejected below.
            tanggalAwal = New Date(tahunAwal, bulanAwal, 1)
            tanggalAkhir = New Date(tahunAkhir, bulanAkhir, Date.DaysInMonth(tahunAkhir, bulanAkhir))

            If tanggalAwal > tanggalAkhir Then
                XtraMessageBox.Show(Me, "Periode bulan tidak valid.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If

            lintasTahun = tanggalAwal.Year <> tanggalAkhir.Year
        Else
            ' Yearly mode always covers whole calendar years, from 1 January of the first year to
            ' 31 December of the last.
            tanggalAwal = New Date(tahunAwal, 1, 1)
            tanggalAkhir = New Date(tahunAkhir, 12, 31)
        End If

        Return True
    End Function

    ''' <summary>
    ''' Builds the filter, queries, aggregates and binds. Any exception from the query or
    ''' aggregation is shown in a message box, and the grid keeps its previous data.
    ''' </summary>
    Private Sub LoadTrackingData()
        Dim tanggalAwal As Date
        Dim tanggalAkhir As Date
        Dim modeBulanan As Boolean
        Dim lintasTahun As Boolean

        If Not Me.TryBuildFilter(tanggalAwal, tanggalAkhir, modeBulanan, lintasTahun) Then
            Exit Sub
        End If

        Try
            Dim rawData = Me.GetTrackingSourceData(tanggalAwal, tanggalAkhir)
            Me.pivotData = Me.BuildPivotTable(rawData, modeBulanan, lintasTahun)

            Me.PivotGridControl1.DataSource = Me.pivotData
            Me.PivotGridControl1.RefreshData()
        Catch ex As Exception
            XtraMessageBox.Show(Me, ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Returns raw rows from three UNION ALL parts with identical columns: invoice totals as
    ''' positive penjualan, return totals as negative penjualan, and payment totals as bayar. Each
    ''' part is grouped by sales, customer, route, year and month.
    ''' </summary>
    Private Function GetTrackingSourceData(tanggalAwal As Date, tanggalAkhir As Date) As DataTable
        Dim dataTable As New DataTable()
        ' Blank or NULL codes become '-' and names become placeholder labels, so rows without
        ' master data still group together. IFNULL(dlt,'0')='0' treats a NULL deletion flag as not
        ' deleted. DATE() drops the time part, so the range is inclusive by day. Returns get their
        ' sales and customer from the linked invoice view. Payments are dated by their header date
        ' and attributed through the invoice. Detail lines with status RETUR or a kodesi starting
        ' with 'SR' are excluded.
        Dim sql As String =
        "SELECT IFNULL(NULLIF(TRIM(h.kodesales),''), '-') AS kodesales, " &
        "       IFNULL(NULLIF(TRIM(s.namasales),''), '(Tanpa Sales)') AS namasales, " &
        "       IFNULL(NULLIF(TRIM(h.kodepelanggan),''), '-') AS kodepelanggan, " &
        "       IFNULL(NULLIF(TRIM(p.namapelanggan),''), '(Tanpa Pelanggan)') AS namapelanggan, " &
        "       IFNULL(NULLIF(TRIM(p.jalursales),''), '-') AS jalursales, " &
        "       YEAR(v.tanggalfaktur) AS periodyear, " &
        "       MONTH(v.tanggalfaktur) AS periodmonth, " &
        "       SUM(IFNULL(v.total,0)) AS penjualan, " &
        "       0 AS bayar " &
        "FROM trsiheader h " &
        "INNER JOIN vwsiheader v ON v.kodesi = h.kodesi " &
        "LEFT JOIN mspelanggan p ON p.kodepelanggan = h.kodepelanggan " &
        "LEFT JOIN mssales s ON s.kodesales = h.kodesales " &
        "WHERE IFNULL(h.dlt,'0')='0' " &
        "  AND DATE(v.tanggalfaktur) BETWEEN @tanggalawal AND @tanggalakhir " &
        "GROUP BY IFNULL(NULLIF(TRIM(h.kodesales),''), '-'), IFNULL(NULLIF(TRIM(s.namasales),''), '(Tanpa Sales)'), " &
        "         IFNULL(NULLIF(TRIM(h.kodepelanggan),''), '-'), IFNULL(NULLIF(TRIM(p.namapelanggan),''), '(Tanpa Pelanggan)'), " &
        "         IFNULL(NULLIF(TRIM(p.jalursales),''), '-'), YEAR(v.tanggalfaktur), MONTH(v.tanggalfaktur) " &
        "UNION ALL " &
        "SELECT IFNULL(NULLIF(TRIM(si.kodesales),''), '-') AS kodesales, " &
        "       IFNULL(NULLIF(TRIM(si.namasales),''), '(Tanpa Sales)') AS namasales, " &
        "       IFNULL(NULLIF(TRIM(si.kodepelanggan),''), '-') AS kodepelanggan, " &
        "       IFNULL(NULLIF(TRIM(si.namapelanggan),''), '(Tanpa Pelanggan)') AS namapelanggan, " &
        "       IFNULL(NULLIF(TRIM(si.jalursales),''), '-') AS jalursales, " &
        "       YEAR(sr.tanggalfaktur) AS periodyear, " &
        "       MONTH(sr.tanggalfaktur) AS periodmonth, " &
        "       0 - SUM(IFNULL(sr.total,0)) AS penjualan, " &
        "       0 AS bayar " &
        "FROM vwsrheader sr " &
        "LEFT JOIN vwsiheader si ON sr.kodesi = si.kodesi " &
        "WHERE DATE(sr.tanggalfaktur) BETWEEN @tanggalawal AND @tanggalakhir " &
        "GROUP BY IFNULL(NULLIF(TRIM(si.kodesales),''), '-'), IFNULL(NULLIF(TRIM(si.namasales),''), '(Tanpa Sales)'), " &
        "         IFNULL(NULLIF(TRIM(si.kodepelanggan),''), '-'), IFNULL(NULLIF(TRIM(si.namapelanggan),''), '(Tanpa Pelanggan)'), " &
        "         IFNULL(NULLIF(TRIM(si.jalursales),''), '-'), YEAR(sr.tanggalfaktur), MONTH(sr.tanggalfaktur) " &
        "UNION ALL " &
        "SELECT IFNULL(NULLIF(TRIM(si.kodesales),''), '-') AS kodesales, " &
        "       IFNULL(NULLIF(TRIM(s.namasales),''), '(Tanpa Sales)') AS namasales, " &
        "       IFNULL(NULLIF(TRIM(si.kodepelanggan),''), '-') AS kodepelanggan, " &
        "       IFNULL(NULLIF(TRIM(p.namapelanggan),''), '(Tanpa Pelanggan)') AS namapelanggan, " &
        "       IFNULL(NULLIF(TRIM(p.jalursales),''), '-') AS jalursales, " &
        "       YEAR(sh.tanggal) AS periodyear, " &
        "       MONTH(sh.tanggal) AS periodmonth, " &
        "       0 AS penjualan, " &
        "       SUM(IFNULL(d.bayar,0)) AS bayar " &
        "FROM trshdetail d " &
        "INNER JOIN trshheader sh ON sh.kodesh = d.kodesh AND IFNULL(sh.dlt,'0')='0' " &
        "LEFT JOIN trsiheader si ON si.kodesi = d.kodesi AND IFNULL(si.dlt,'0')='0' " &
        "LEFT JOIN mspelanggan p ON p.kodepelanggan = si.kodepelanggan " &
        "LEFT JOIN mssales s ON s.kodesales = si.kodesales " &
        "WHERE IFNULL(d.dlt,'0')='0' " &
        "  AND DATE(sh.tanggal) BETWEEN @tanggalawal AND @tanggalakhir " &
        "  AND NOT (UPPER(IFNULL(d.status,''))='RETUR' OR LEFT(IFNULL(d.kodesi,''),2)='SR') " &
        "GROUP BY IFNULL(NULLIF(TRIM(si.kodesales),''), '-'), IFNULL(NULLIF(TRIM(s.namasales),''), '(Tanpa Sales)'), " &
        "         IFNULL(NULLIF(TRIM(si.kodepelanggan),''), '-'), IFNULL(NULLIF(TRIM(p.namapelanggan),''), '(Tanpa Pelanggan)'), " &
        "         IFNULL(NULLIF(TRIM(p.jalursales),''), '-'), YEAR(sh.tanggal), MONTH(sh.tanggal)"

        ' The Finally block makes TutupDB run even when Fill throws; the exception still reaches
        ' LoadTrackingData.
        Try
            Call bukaDB()

            Using adapter As New MySqlDataAdapter(sql, sqlConnection)
                ' The same two named parameters serve all three parts of the UNION. Passing .Date
                ' matches the DATE() comparison in the query.
                adapter.SelectCommand.Parameters.AddWithValue("@tanggalawal", tanggalAwal.Date)
                adapter.SelectCommand.Parameters.AddWithValue("@tanggalakhir", tanggalAkhir.Date)
                adapter.Fill(dataTable)
            End Using
        Finally
            Call TutupDB()
        End Try

        Return dataTable
    End Function

    ''' <summary>
    ''' Aggregates again in memory because the three query parts return separate rows for the same
    ''' sales, customer and period, and yearly captions merge twelve months. Example: an invoice row
    ''' of 1,000 and a payment row of 400 for the same key become one row with Penjualan 1,000,
    ''' Bayar 400 and Selisih 600.
    ''' </summary>
    Private Function BuildPivotTable(rawData As DataTable, modeBulanan As Boolean, lintasTahun As Boolean) As DataTable
        Dim result As New DataTable()
        result.Columns.Add("SalesDisplay", GetType(String))
        result.Columns.Add("PelangganDisplay", GetType(String))
        result.Columns.Add("JalurSales", GetType(String))
        result.Columns.Add("PeriodDisplay", GetType(String))
        result.Columns.Add("Penjualan", GetType(Decimal))
        result.Columns.Add("Bayar", GetType(Decimal))
        result.Columns.Add("Selisih", GetType(Decimal))

        ' The key joins the display texts and the caption with '|', compared case-insensitively,
        ' so keys differing only in case merge into one row.
        Dim groupMap As New Dictionary(Of String, DataRow)(StringComparer.OrdinalIgnoreCase)
        Me.periodSortMap.Clear()

        For Each sourceRow As DataRow In rawData.Rows
            Dim tahun = SafeInteger(sourceRow("periodyear"))
            Dim bulan = SafeInteger(sourceRow("periodmonth"))
            Dim periodCaption = BuildPeriodCaption(tahun, bulan, modeBulanan, lintasTahun)
            ' For March 2024 the key is 2024*100+3 = 202403 in monthly mode, and 2024 in yearly
            ' mode.
            Dim periodSortValue = If(modeBulanan, tahun * 100 + bulan, tahun)

            ' The first value seen is kept. In every mode a caption maps to a single key, because
            ' single-year monthly captions all share one year.
            If Not Me.periodSortMap.ContainsKey(periodCaption) Then
                Me.periodSortMap(periodCaption) = periodSortValue
            End If

            ' Must use the same placeholder labels as the SQL so CombineCodeAndName can recognise
            ' and drop them.
            Dim salesDisplay = CombineCodeAndName(sourceRow("kodesales"), sourceRow("namasales"), "(Tanpa Sales)")
            Dim pelangganDisplay = CombineCodeAndName(sourceRow("kodepelanggan"), sourceRow("namapelanggan"), "(Tanpa Pelanggan)")
            Dim jalurSales = SafeString(sourceRow("jalursales"), "-")
            Dim groupKey = salesDisplay & "|" & pelangganDisplay & "|" & jalurSales & "|" & periodCaption

            Dim targetRow As DataRow = Nothing
            If Not groupMap.TryGetValue(groupKey, targetRow) Then
                targetRow = result.NewRow()
                targetRow("SalesDisplay") = salesDisplay
                targetRow("PelangganDisplay") = pelangganDisplay
                targetRow("JalurSales") = jalurSales
                targetRow("PeriodDisplay") = periodCaption
                targetRow("Penjualan") = 0D
                targetRow("Bayar") = 0D
                targetRow("Selisih") = 0D
                result.Rows.Add(targetRow)
                groupMap(groupKey) = targetRow
            End If

            ' Both measures accumulate across all source rows that share the key. Source NULLs
            ' count as zero.
            targetRow("Penjualan") = ToDecimal(targetRow("Penjualan")) + ToDecimal(sourceRow("penjualan"))
            targetRow("Bayar") = ToDecimal(targetRow("Bayar")) + ToDecimal(sourceRow("bayar"))
        Next

        ' Computed after the loop so Selisih reflects the final summed totals, not a partial sum.
        For Each row As DataRow In result.Rows
            row("Selisih") = ToDecimal(row("Penjualan")) - ToDecimal(row("Bayar"))
        Next

        Return result
    End Function

    ''' <summary>
    ''' Yearly gives "Tahun 2024", a cross-year monthly range gives "2024-03", and a single-year
    ''' monthly range gives "Bulan 03". The year is omitted there because every row shares it.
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
    ''' Example: code "S01" with the placeholder name gives "S01", code "-" gives the name alone,
    ''' and both present gives "S01-" followed by the name. If both are missing, the placeholder
    ''' label is shown.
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
    ''' Returns trimmed text. Nothing, DBNull, or whitespace-only values return the fallback.
    ''' </summary>
    Private Function SafeString(value As Object, fallback As String) As String
        If value Is Nothing OrElse IsDBNull(value) Then
            Return fallback
        End If

        Dim candidate = Convert.ToString(value).Trim()
        If String.IsNullOrWhiteSpace(candidate) Then
            Return fallback
        End If

        Return candidate
    End Function

    ''' <summary>
    ''' Nothing, DBNull or unparseable values become 0, so a NULL period would be captioned with
    ''' year or month 0.
    ''' </summary>
    Private Function SafeInteger(value As Object) As Integer
        If value Is Nothing OrElse IsDBNull(value) Then
            Return 0
        End If

        Dim result As Integer
        If Integer.TryParse(Convert.ToString(value), result) Then
            Return result
        End If

        Return 0
    End Function

    ''' <summary>
    ''' Nothing or DBNull counts as 0. Other values go through Convert.ToDecimal, which throws on
    ''' non-numeric text; LoadTrackingData reports that exception.
    ''' </summary>
    Private Function ToDecimal(value As Object) As Decimal
        If value Is Nothing OrElse IsDBNull(value) Then
            Return 0D
        End If

        Return Convert.ToDecimal(value)
    End Function

    ''' <summary>
    ''' Handles both checkboxes so either change re-syncs the editors.
    ''' </summary>
    Private Sub CheckEdit1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckEdit1.CheckedChanged, CheckEdit2.CheckedChanged
        Me.UpdateFilterEditorState()
    End Sub

    Private Sub SimpleButton1_Click(sender As Object, e As EventArgs) Handles SimpleButton1.Click
        Me.LoadTrackingData()
    End Sub

    ''' <summary>
    ''' Export is allowed only after a load has produced at least one row. It writes the pivot
    ''' grid's current layout rather than the pivotData table.
    ''' </summary>
    Private Sub SimpleButton2_Click(sender As Object, e As EventArgs) Handles SimpleButton2.Click
        If Me.pivotData Is Nothing OrElse Me.pivotData.Rows.Count = 0 Then
            XtraMessageBox.Show(Me, "Data belum tersedia untuk diexport.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        Using saveDialog As New SaveFileDialog()
            saveDialog.Filter = "Excel Workbook (*.xlsx)|*.xlsx"
            ' A timestamped default name avoids overwriting an earlier export by default.
            saveDialog.FileName = "TrackingOmset_" & Format(Now, "yyyyMMdd_HHmmss") & ".xlsx"

            If saveDialog.ShowDialog(Me) <> DialogResult.OK Then
                Exit Sub
            End If

            Me.PivotGridControl1.ExportToXlsx(saveDialog.FileName)
        End Using
    End Sub

    ''' <summary>
    ''' Replaces the default ordering of the period field only. Periods follow their periodSortMap
    ''' keys, and captions missing from the map get Integer.MaxValue so they sort after all known
    ''' periods.
    ''' </summary>
    Private Sub PivotGridControl1_CustomFieldSort(sender As Object, e As PivotGridCustomFieldSortEventArgs) Handles PivotGridControl1.CustomFieldSort
        If Me.fieldPeriode Is Nothing OrElse e.Field Is Nothing OrElse Not Object.ReferenceEquals(e.Field, Me.fieldPeriode) Then
            Exit Sub
        End If

        Dim value1 = Convert.ToString(e.Value1)
        Dim value2 = Convert.ToString(e.Value2)

        Dim order1 = If(Me.periodSortMap.ContainsKey(value1), Me.periodSortMap(value1), Integer.MaxValue)
        Dim order2 = If(Me.periodSortMap.ContainsKey(value2), Me.periodSortMap(value2), Integer.MaxValue)

        e.Result = order1.CompareTo(order2)
        ' Setting Handled makes the grid use this result instead of its own comparison.
        e.Handled = True
    End Sub

    Private Sub FTrackingOmset_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Asks for confirmation only when the user closes the form. Other close reasons proceed
        ' without asking.
        If e.CloseReason = CloseReason.UserClosing Then
            If XtraMessageBox.Show(Me, "Yakin keluar dari " & Me.Text & "?", "Keluar", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then
                e.Cancel = True
            End If
        End If
    End Sub
End Class
