' Builds an outgoing-goods report. Sales detail rows are added and rows from trsrheader/trsrdetail
' are subtracted from MySQL over a date range set by the year and month filters. The rows are then
' merged in memory and bound to a pivot grid, with supplier, item, category and brand as rows and
' periods as columns. On load, InitializeFilters sets the editors that TryBuildFilter reads, and
' ConfigurePivot creates fields whose names must match the columns BuildPivotTable creates.
' LoadTrackingData then runs validation, the query and the merge in that order. BuildPivotTable
' fills periodSortMap for the period sort handler, and pivotData keeps the last bound table for
' export.
Option Strict On
Option Explicit On

Imports System.Data
Imports DevExpress.Data.PivotGrid
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Mask
Imports DevExpress.XtraPivotGrid
Imports MySql.Data.MySqlClient

Public Class FTrackingBarangKeluar

    ''' <summary>
    ''' Maps each period caption to a numeric sort key, for example "2023-12" to 202312. It is
    ''' cleared and refilled by every BuildPivotTable run and read only by the CustomFieldSort
    ''' handler.
    ''' </summary>
    Private ReadOnly periodSortMap As New Dictionary(Of String, Integer)(StringComparer.OrdinalIgnoreCase)

    ''' <summary>
    ''' Holds the table from the last successful load. A later load that fails validation or throws
    ''' leaves it, and the grid, unchanged.
    ''' </summary>
    Private pivotData As DataTable

    ''' <summary>
    ''' Field objects are kept so the sort handler can recognise the period field by reference
    ''' instead of by name.
    ''' </summary>
    Private fieldSupplier As PivotGridField
    Private fieldBarang As PivotGridField
    Private fieldKategori As PivotGridField
    Private fieldMerk As PivotGridField
    Private fieldPeriode As PivotGridField
    Private fieldQtyJual As PivotGridField
    Private fieldSatuan As PivotGridField
    Private fieldTotalJual As PivotGridField
    Private fieldTotalHpp As PivotGridField
    Private fieldSelisih As PivotGridField

    ''' <summary>
    ''' The order matters: LoadTrackingData reads the editor values that InitializeFilters sets, and
    ''' it binds data to the fields that ConfigurePivot has just created.
    ''' </summary>
    Private Sub FTrackingBarangKeluar_Load(sender As Object, e As EventArgs) Handles Me.Load
        Text = "Tracking Barang Keluar"
        GroupControl1.Text = "Tracking Barang Keluar"

        InitializeFilters()
        ConfigurePivot()
        LoadTrackingData()
    End Sub

    Private Sub InitializeFilters()
        ' Both filters start checked, so the first load covers only the current month of the
        ' current year.
        CheckEdit1.Checked = True
        CheckEdit2.Checked = True

        ' The "f0" numeric mask limits input to whole numbers. TryBuildFilter still parses the
        ' value and rejects anything it cannot read.
        TextEdit1.Properties.Mask.MaskType = MaskType.Numeric
        TextEdit1.Properties.Mask.EditMask = "f0"
        TextEdit1.Properties.Mask.UseMaskAsDisplayFormat = True

        TextEdit2.Properties.Mask.MaskType = MaskType.Numeric
        TextEdit2.Properties.Mask.EditMask = "f0"
        TextEdit2.Properties.Mask.UseMaskAsDisplayFormat = True

        TextEdit1.EditValue = DateTime.Today.Year
        TextEdit2.EditValue = DateTime.Today.Year

        ComboBoxEdit1.Properties.Items.Clear()
        ComboBoxEdit2.Properties.Items.Clear()
        ' With typing disabled, the month combos can only hold the "01".."12" items below, and
        ' Integer.TryParse turns these back into 1..12.
        ComboBoxEdit1.Properties.TextEditStyle = TextEditStyles.DisableTextEditor
        ComboBoxEdit2.Properties.TextEditStyle = TextEditStyles.DisableTextEditor

        For m As Integer = 1 To 12
            Dim item = m.ToString("00")
            ComboBoxEdit1.Properties.Items.Add(item)
            ComboBoxEdit2.Properties.Items.Add(item)
        Next

        ComboBoxEdit1.EditValue = DateTime.Today.Month.ToString("00")
        ComboBoxEdit2.EditValue = DateTime.Today.Month.ToString("00")

        ' Brings the enabled state of the editors in line with the initial check states.
        UpdateFilterEditorState()
    End Sub

    Private Sub ConfigurePivot()
        ' Clearing first keeps a repeated call from adding a second set of fields.
        PivotGridControl1.Fields.Clear()

        PivotGridControl1.OptionsView.ShowColumnTotals = True
        PivotGridControl1.OptionsView.ShowColumnGrandTotals = True
        PivotGridControl1.OptionsView.ShowRowTotals = True
        PivotGridControl1.OptionsView.ShowRowGrandTotals = True
        PivotGridControl1.OptionsView.ShowDataHeaders = True
        PivotGridControl1.OptionsView.ShowFilterHeaders = False
        PivotGridControl1.OptionsCustomization.AllowDrag = True

        ' Row fields nest by AreaIndex: supplier, then item, then category, then brand.
        fieldSupplier = New PivotGridField("SupplierDisplay", PivotArea.RowArea) With {
            .Caption = "Kode Supplier - Nama Supplier",
            .AreaIndex = 0,
            .Width = 240
        }

        fieldBarang = New PivotGridField("BarangDisplay", PivotArea.RowArea) With {
            .Caption = "Kode Barang - Nama Barang",
            .AreaIndex = 1,
            .Width = 260
        }

        fieldKategori = New PivotGridField("Kategori", PivotArea.RowArea) With {
            .Caption = "Kategori",
            .AreaIndex = 2,
            .Width = 140
        }

        fieldMerk = New PivotGridField("Merk", PivotArea.RowArea) With {
            .Caption = "Merk",
            .AreaIndex = 3,
            .Width = 140
        }

        ' The period field is the only column field. Its values are the captions built by
        ' BuildPeriodCaption.
        fieldPeriode = New PivotGridField("PeriodDisplay", PivotArea.ColumnArea) With {
            .Caption = "Periode",
            .AreaIndex = 0
        }

        fieldQtyJual = New PivotGridField("QtyJual", PivotArea.DataArea) With {
            .Caption = "Qty Jual",
            .AreaIndex = 0
        }
        fieldQtyJual.CellFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        fieldQtyJual.CellFormat.FormatString = "N2"

        ' The unit is text, so it uses a Min summary instead of a sum. Where several rows meet in
        ' one cell, including total cells, the cell shows the alphabetically smallest unit.
        fieldSatuan = New PivotGridField("Satuan", PivotArea.DataArea) With {
            .Caption = "Satuan",
            .AreaIndex = 1,
            .SummaryType = PivotSummaryType.Min
        }

        fieldTotalJual = New PivotGridField("TotalJual", PivotArea.DataArea) With {
            .Caption = "Total Jual",
            .AreaIndex = 2
        }
        fieldTotalJual.CellFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        fieldTotalJual.CellFormat.FormatString = "N0"

        fieldTotalHpp = New PivotGridField("TotalHpp", PivotArea.DataArea) With {
            .Caption = "Total HPP",
            .AreaIndex = 3
        }
        fieldTotalHpp.CellFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        fieldTotalHpp.CellFormat.FormatString = "N0"

        fieldSelisih = New PivotGridField("Selisih", PivotArea.DataArea) With {
            .Caption = "Selisih",
            .AreaIndex = 4
        }
        fieldSelisih.CellFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        fieldSelisih.CellFormat.FormatString = "N0"

        PivotGridControl1.Fields.AddRange(New PivotGridField() {
            fieldSupplier,
            fieldBarang,
            fieldKategori,
            fieldMerk,
            fieldPeriode,
            fieldQtyJual,
            fieldSatuan,
            fieldTotalJual,
            fieldTotalHpp,
            fieldSelisih
        })
    End Sub

    ''' <summary>
    ''' The year editors follow CheckEdit1 and the month combos follow CheckEdit2.
    ''' </summary>
    Private Sub UpdateFilterEditorState()
        TextEdit1.Enabled = CheckEdit1.Checked
        TextEdit2.Enabled = CheckEdit1.Checked
        ComboBoxEdit1.Enabled = CheckEdit2.Checked
        ComboBoxEdit2.Enabled = CheckEdit2.Checked
    End Sub

    ''' <summary>
    ''' Validates the filters and turns them into an inclusive date range. Each failure shows a
    ''' warning and returns False, and the ByRef results can be used only when it returns True. If
    ''' the year filter is off, both years are the current year. For example, years 2023 to 2024
    ''' with months 11 to 02 give 2023-11-01 to 2024-02-29, with lintasTahun True.
    ''' </summary>
    Private Function TryBuildFilter(ByRef tanggalAwal As Date,
                                    ByRef tanggalAkhir As Date,
                                    ByRef modeBulanan As Boolean,
                                    ByRef lintasTahun As Boolean) As Boolean
        modeBulanan = CheckEdit2.Checked
        lintasTahun = False

        ' At least one filter must be checked; with neither, the range would be undefined.
        If Not CheckEdit1.Checked AndAlso Not CheckEdit2.Checked Then
            XtraMessageBox.Show(Me, "Pilih minimal satu filter.", Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        Dim tahunAwal As Integer = DateTime.Today.Year
        Dim tahunAkhir As Integer = DateTime.Today.Year

        If CheckEdit1.Checked Then
            If Not Integer.TryParse(Convert.ToString(TextEdit1.EditValue), tahunAwal) Then
                XtraMessageBox.Show(Me, "Tahun awal belum valid.", Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If

            If Not Integer.TryParse(Convert.ToString(TextEdit2.EditValue), tahunAkhir) Then
                XtraMessageBox.Show(Me, "Tahun akhir belum valid.", Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If
        End If

        ' This check also runs when the year filter is off; both years are then the current year,
        ' so it passes.
        If tahunAwal > tahunAkhir Then
            XtraMessageBox.Show(Me, "Tahun awal tidak boleh lebih besar dari tahun akhir.", Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        ' Since tahunAwal is already no larger than tahunAkhir, these two bounds keep both years
        ' within the range DateTime accepts, so the constructors below cannot throw.
        If tahunAwal < 1 OrElse tahunAkhir > 9999 Then
            XtraMessageBox.Show(Me, "Tahun harus antara 1 dan 9999.", Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        If modeBulanan Then
            Dim bulanAwal As Integer
            Dim bulanAkhir As Integer

            If Not Integer.TryParse(Convert.ToString(ComboBoxEdit1.EditValue), bulanAwal) Then
                XtraMessageBox.Show(Me, "Dari bulan belum dipilih.", Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If

            If Not Integer.TryParse(Convert.ToString(ComboBoxEdit2.EditValue), bulanAkhir) Then
                XtraMessageBox.Show(Me, "Sampai bulan belum dipilih.", Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If

            tanggalAwal = New DateTime(tahunAwal, bulanAwal, 1)
            ' DaysInMonth supplies the last day, for example 29 for February 2024 and 28 for
            ' February 2023.
            tanggalAkhir = New DateTime(tahunAkhir, bulanAkhir, DateTime.DaysInMonth(tahunAkhir, bulanAkhir))

            ' Within a single year, a start month later than the end month is rejected, for
            ' example 2024 months 05 to 03. The range 2023-11 to 2024-02 passes.
            If tanggalAwal > tanggalAkhir Then
                XtraMessageBox.Show(Me, "Periode bulan tidak valid.", Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If

            ' When the range spans years, month captions must carry the year, or months from
            ' different years would fall under the same caption.
            lintasTahun = tanggalAwal.Year <> tanggalAkhir.Year
        Else
            ' Yearly mode always covers whole calendar years.
            tanggalAwal = New DateTime(tahunAwal, 1, 1)
            tanggalAkhir = New DateTime(tahunAkhir, 12, 31)
        End If

        Return True
    End Function

    Private Sub LoadTrackingData()
        Dim tanggalAwal As Date
        Dim tanggalAkhir As Date
        Dim modeBulanan As Boolean
        Dim lintasTahun As Boolean

        ' A failed validation has already shown its own message, so the method just stops and the
        ' grid keeps its current data.
        If Not TryBuildFilter(tanggalAwal, tanggalAkhir, modeBulanan, lintasTahun) Then
            Return
        End If

        Try
            Dim rawData As DataTable = GetTrackingSourceData(tanggalAwal, tanggalAkhir)
            pivotData = BuildPivotTable(rawData, modeBulanan, lintasTahun)

            ' The data source is assigned only after both the query and the merge succeed. An
            ' exception therefore leaves the previous data in place and is shown as an error
            ' message.
            PivotGridControl1.DataSource = pivotData
            PivotGridControl1.RefreshData()
        Catch ex As Exception
            XtraMessageBox.Show(Me, ex.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Runs two grouped SELECTs joined by UNION ALL, each grouped by supplier, item, category,
    ''' brand, unit, year and month. Blank or NULL text is trimmed and replaced with "-" or a
    ''' placeholder name, which CombineCodeAndName and SafeString expect. The second SELECT negates
    ''' quantity, sales and HPP, so when merged it reduces the first part's figures.
    ''' </summary>
    Private Function GetTrackingSourceData(tanggalAwal As Date, tanggalAkhir As Date) As DataTable
        Dim result As New DataTable()

        ' When the header's metodeppn is INCLUSIVE and the line's PPN is not 'N', pajakdetail is
        ' subtracted from hargatotal; otherwise hargatotal is used as is. DATE() on tanggalfaktur
        ' makes the end date include every time on its last day.
        Dim sql = "SELECT " &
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
            "SUM(CASE " &
            "WHEN UPPER(IFNULL(h.metodeppn,'TANPA PPN'))='INCLUSIVE' AND UPPER(IFNULL(v.PPN,'Y'))<>'N' " &
            "THEN IFNULL(v.hargatotal,0)-IFNULL(v.pajakdetail,0) " &
            "ELSE IFNULL(v.hargatotal,0) " &
            "END) AS totaljual, " &
            "SUM(IFNULL(v.hbkonversi,0)) AS totalhpp " &
            "FROM vwpenjualandetail v " &
            "LEFT JOIN trsiheader h ON h.kodesi = v.kodesi AND IFNULL(h.dlt,'0')='0' " &
            "LEFT JOIN msbarang b ON b.kodebarang = v.kodebarang " &
            "LEFT JOIN mssupplier sp ON sp.kodesupplier = b.kodesupplier " &
            "WHERE DATE(v.tanggalfaktur) BETWEEN @tanggalawal AND @tanggalakhir " &
            "GROUP BY " &
            "IFNULL(NULLIF(TRIM(b.kodesupplier),''), '-'), " &
            "IFNULL(NULLIF(TRIM(sp.namasupplier),''), '(Tanpa Supplier)'), " &
            "IFNULL(NULLIF(TRIM(v.kodebarang),''), '-'), " &
            "IFNULL(NULLIF(TRIM(v.namabarang),''), '(Tanpa Barang)'), " &
            "IFNULL(NULLIF(TRIM(v.kategori),''), '-'), " &
            "IFNULL(NULLIF(TRIM(v.merk),''), '-'), " &
            "IFNULL(NULLIF(TRIM(v.satuan),''), '-'), " &
            "YEAR(v.tanggalfaktur), " &
            "MONTH(v.tanggalfaktur) " &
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
            "0 - SUM(CASE " &
            "WHEN UPPER(IFNULL(h.metodeppn,'TANPA PPN'))='INCLUSIVE' AND UPPER(IFNULL(d.PPN,'Y'))<>'N' " &
            "THEN IFNULL(d.hargatotal,0)-IFNULL(d.pajakdetail,0) " &
            "ELSE IFNULL(d.hargatotal,0) " &
            "END) AS totaljual, " &
            "0 - SUM(IFNULL(d.hbkonversi,0) * IFNULL(d.qty,0)) AS totalhpp " &
            "FROM trsrheader h " &
            "JOIN trsrdetail d ON d.kodesr = h.kodesr AND IFNULL(d.dlt,'0')='0' " &
            "LEFT JOIN msbarang b ON b.kodebarang = d.kodebarang " &
            "LEFT JOIN mskategori k ON k.kodekategori = b.kodekategori " &
            "LEFT JOIN msmerk mk ON mk.kodemerk = b.kodemerk " &
            "LEFT JOIN mssupplier sp ON sp.kodesupplier = b.kodesupplier " &
            "WHERE IFNULL(h.dlt,'0')='0' " &
            "  AND DATE(h.tanggalfaktur) BETWEEN @tanggalawal AND @tanggalakhir " &
            "GROUP BY " &
            "IFNULL(NULLIF(TRIM(b.kodesupplier),''), '-'), " &
            "IFNULL(NULLIF(TRIM(sp.namasupplier),''), '(Tanpa Supplier)'), " &
            "IFNULL(NULLIF(TRIM(d.kodebarang),''), '-'), " &
            "IFNULL(NULLIF(TRIM(b.namabarang),''), '(Tanpa Barang)'), " &
            "IFNULL(NULLIF(TRIM(COALESCE(k.kategori, COALESCE(b.kodekategori,''))),''), '-'), " &
            "IFNULL(NULLIF(TRIM(COALESCE(mk.merk, COALESCE(b.kodemerk,''))),''), '-'), " &
            "IFNULL(NULLIF(TRIM(d.satuan),''), '-'), " &
            "YEAR(h.tanggalfaktur), " &
            "MONTH(h.tanggalfaktur)"

        Try
            Koneksi.bukaDB()
            Using adapter As New MySqlDataAdapter(sql, Koneksi.sqlConnection)
                ' Only the date part is sent, to match the DATE() comparison in the WHERE clauses.
                adapter.SelectCommand.Parameters.AddWithValue("@tanggalawal", tanggalAwal.Date)
                adapter.SelectCommand.Parameters.AddWithValue("@tanggalakhir", tanggalAkhir.Date)
                adapter.Fill(result)
            End Using
        Finally
            ' TutupDB is called in Finally, so it runs even when bukaDB or Fill throws.
            Koneksi.TutupDB()
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Merges raw rows into one row per supplier, item, category, brand and period caption. Unit is
    ''' not part of the key, so rows that differ only in unit are merged and keep the first unit
    ''' seen. In yearly mode all months of a year share one caption and are merged too. For example,
    ''' rows with qty 10, sales 100000 and HPP 70000 plus qty -2, sales -20000 and HPP -14000 give
    ''' qty 8, sales 80000, HPP 56000 and Selisih 24000.
    ''' </summary>
    Private Function BuildPivotTable(rawData As DataTable, modeBulanan As Boolean, lintasTahun As Boolean) As DataTable
        Dim result As New DataTable()

        result.Columns.Add("SupplierDisplay", GetType(String))
        result.Columns.Add("BarangDisplay", GetType(String))
        result.Columns.Add("Kategori", GetType(String))
        result.Columns.Add("Merk", GetType(String))
        result.Columns.Add("PeriodDisplay", GetType(String))
        result.Columns.Add("QtyJual", GetType(Decimal))
        result.Columns.Add("Satuan", GetType(String))
        result.Columns.Add("TotalJual", GetType(Decimal))
        result.Columns.Add("TotalHpp", GetType(Decimal))
        result.Columns.Add("Selisih", GetType(Decimal))

        Dim rowMap As New Dictionary(Of String, DataRow)(StringComparer.OrdinalIgnoreCase)
        ' Cleared so captions from a previous load with a different mode cannot affect the sort
        ' order.
        periodSortMap.Clear()

        For Each dr As DataRow In rawData.Rows
            Dim tahun = SafeInteger(dr("periodyear"))
            Dim bulan = SafeInteger(dr("periodmonth"))
            Dim periodDisplay = BuildPeriodCaption(tahun, bulan, modeBulanan, lintasTahun)
            ' The sort key is year*100+month in monthly mode (2024 and 3 give 202403) and the bare
            ' year in yearly mode.
            Dim sortValue = If(modeBulanan, tahun * 100 + bulan, tahun)

            ' The first sort value seen for a caption is kept. Within one mode, every raw row with
            ' that caption yields the same value.
            If Not periodSortMap.ContainsKey(periodDisplay) Then
                periodSortMap(periodDisplay) = sortValue
            End If

            Dim supplierDisplay = CombineCodeAndName(dr("kodesupplier"), dr("namasupplier"), "(Tanpa Supplier)")
            Dim barangDisplay = CombineCodeAndName(dr("kodebarang"), dr("namabarang"), "(Tanpa Barang)")
            Dim kategori = SafeString(dr("kategori"), "-")
            Dim merk = SafeString(dr("merk"), "-")
            Dim satuan = SafeString(dr("satuan"), "-")

            ' The parts are joined with "|", and rowMap ignores case, so keys that differ only in
            ' letter case land in the same output row.
            Dim key = supplierDisplay & "|" & barangDisplay & "|" & kategori & "|" & merk & "|" & periodDisplay

            Dim targetRow As DataRow = Nothing
            If Not rowMap.TryGetValue(key, targetRow) Then
                targetRow = result.NewRow()
                targetRow("SupplierDisplay") = supplierDisplay
                targetRow("BarangDisplay") = barangDisplay
                targetRow("Kategori") = kategori
                targetRow("Merk") = merk
                targetRow("PeriodDisplay") = periodDisplay
                targetRow("QtyJual") = 0D
                targetRow("Satuan") = satuan
                targetRow("TotalJual") = 0D
                targetRow("TotalHpp") = 0D
                targetRow("Selisih") = 0D
                result.Rows.Add(targetRow)
                rowMap(key) = targetRow
            End If

            targetRow("QtyJual") = ToDecimal(targetRow("QtyJual")) + ToDecimal(dr("qtyjual"))
            targetRow("TotalJual") = ToDecimal(targetRow("TotalJual")) + ToDecimal(dr("totaljual"))
            targetRow("TotalHpp") = ToDecimal(targetRow("TotalHpp")) + ToDecimal(dr("totalhpp"))
            ' Selisih is recomputed from the running totals after each addition, so it always
            ' equals TotalJual minus TotalHpp.
            targetRow("Selisih") = ToDecimal(targetRow("TotalJual")) - ToDecimal(targetRow("TotalHpp"))
        Next

        Return result
    End Function

    ''' <summary>
    ''' Examples: yearly mode gives "Tahun 2024". Monthly mode across years gives "2023-11". Monthly
    ''' mode within one year gives "Bulan 03", because the year is the same for every column.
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
    ''' The SQL placeholders are treated as missing. A code of "-" returns only the name, a name
    ''' equal to defaultNama returns only the code, and if both are missing the result is
    ''' defaultNama, for example "(Tanpa Supplier)". Otherwise code and name are joined with "-".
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
    ''' Returns the trimmed text, or the fallback when the value is Nothing, DBNull or blank after
    ''' trimming.
    ''' </summary>
    Private Function SafeString(value As Object, fallback As String) As String
        If value Is Nothing OrElse IsDBNull(value) Then
            Return fallback
        End If

        Dim textValue = Convert.ToString(value).Trim()
        If String.IsNullOrWhiteSpace(textValue) Then
            Return fallback
        End If

        Return textValue
    End Function

    ''' <summary>
    ''' Nothing, DBNull and text that does not parse as an integer all give 0 instead of an
    ''' exception.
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
    ''' Only Nothing and DBNull map to 0. Any other value goes through Convert.ToDecimal, which
    ''' throws on text it cannot read, and LoadTrackingData's Catch reports that exception.
    ''' </summary>
    Private Function ToDecimal(value As Object) As Decimal
        If value Is Nothing OrElse IsDBNull(value) Then
            Return 0D
        End If

        Return Convert.ToDecimal(value)
    End Function

    ''' <summary>
    ''' One handler serves both checkboxes, because either change affects which editors are enabled.
    ''' </summary>
    Private Sub CheckEdit1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckEdit1.CheckedChanged, CheckEdit2.CheckedChanged
        UpdateFilterEditorState()
    End Sub

    ''' <summary>
    ''' Reruns validation, the query and the merge with the current filter values.
    ''' </summary>
    Private Sub SimpleButton1_Click(sender As Object, e As EventArgs) Handles SimpleButton1.Click
        LoadTrackingData()
    End Sub

    Private Sub SimpleButton2_Click(sender As Object, e As EventArgs) Handles SimpleButton2.Click
        ' The check uses the last bound table, but the grid itself is what gets exported, in its
        ' current layout.
        If pivotData Is Nothing OrElse pivotData.Rows.Count = 0 Then
            XtraMessageBox.Show(Me, "Data belum tersedia untuk diexport.", Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        Using sfd As New SaveFileDialog()
            sfd.Filter = "Excel Workbook (*.xlsx)|*.xlsx"
            ' The suggested file name includes a timestamp down to the second, so repeated exports
            ' do not propose the same name.
            sfd.FileName = "TrackingBarangKeluar_" & Format(Now, "yyyyMMdd_HHmmss") & ".xlsx"

            If sfd.ShowDialog(Me) <> DialogResult.OK Then
                Return
            End If

            PivotGridControl1.ExportToXlsx(sfd.FileName)
        End Using
    End Sub

    ''' <summary>
    ''' Orders period captions by their periodSortMap value. A caption not in the map gets
    ''' Integer.MaxValue and so sorts after every known period. Any field other than the period
    ''' field is left to the grid's default sort.
    ''' </summary>
    Private Sub PivotGridControl1_CustomFieldSort(sender As Object, e As PivotGridCustomFieldSortEventArgs) Handles PivotGridControl1.CustomFieldSort
        If fieldPeriode Is Nothing OrElse e.Field Is Nothing Then
            Return
        End If

        If Object.ReferenceEquals(e.Field, fieldPeriode) Then
            Dim periode1 = Convert.ToString(e.Value1)
            Dim periode2 = Convert.ToString(e.Value2)

            Dim order1 = If(periodSortMap.ContainsKey(periode1), periodSortMap(periode1), Integer.MaxValue)
            Dim order2 = If(periodSortMap.ContainsKey(periode2), periodSortMap(periode2), Integer.MaxValue)

            e.Result = order1.CompareTo(order2)
            ' Handled must be True, or the grid ignores Result and falls back to its own
            ' comparison.
            e.Handled = True
        End If
    End Sub

    Private Sub FTrackingBarangKeluar_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Only a close started by the user asks for confirmation. Any other close reason lets the
        ' form close without a prompt.
        If e.CloseReason = CloseReason.UserClosing AndAlso
           XtraMessageBox.Show(Me, "Yakin keluar dari " & Text & "?", "Keluar",
                               MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then
            e.Cancel = True
        End If
    End Sub

End Class
