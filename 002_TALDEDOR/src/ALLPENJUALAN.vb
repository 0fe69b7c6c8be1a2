' Builds a daily sales dashboard on this form: a per-salesperson summary grid on top, and below it
' a per-account collection grid, a per-salesperson/customer collection grid and a bar chart. The
' report date range held in tanggalLaporanAwal and tanggalLaporanAkhir is the shared state. The
' bar date editor sets a single-day range, the range dialog sets a multi-day one, and every change
' ends in LoadLaporanHarianOwner. That method runs three MySQL queries over the range, keeps the
' results in the dtHarian tables, numbers their rows, binds and formats the grids and redraws the
' chart. SetupHarianLayout must run first for the lower grids and chart to be filled, and printing
' hands copies of the same three tables to a report.
Imports MySql.Data.MySqlClient
Imports DevExpress.XtraCharts

Public Class ALLPENJUALAN
    Dim dttable As DataTable

    '==== DATA DASHBOARD HARIAN ====
    Private dtHarianSales As DataTable
    Private dtHarianAkun As DataTable
    Private dtHarianPelanggan As DataTable

    '==== RENTANG TANGGAL (FILTER) ====
    Private tanggalLaporanAwal As Date = Date.Today
    Private tanggalLaporanAkhir As Date = Date.Today

    ''' <summary>
    ''' Returns only the date part of the bar date editor's value. If the editor is missing, empty
    ''' or holds something that cannot convert, the exception is swallowed and today is returned, so
    ''' callers always get a usable date.
    ''' </summary>
    Private Function GetTanggalBar() As DateTime
        Try
            If CBOBULAN IsNot Nothing AndAlso CBOBULAN.EditValue IsNot Nothing Then
                Return Convert.ToDateTime(CBOBULAN.EditValue).Date
            End If
        Catch
        End Try

        Return Date.Today
    End Function

    '==== CONTROL TAMBAHAN UNTUK LAYOUT DASHBOARD ====
    Private pnlBottom As Panel
    Private splitBottom As SplitContainer
    Private splitSub As SplitContainer

    Private gridAkun As DevExpress.XtraGrid.GridControl
    Private viewAkun As DevExpress.XtraGrid.Views.Grid.GridView

    Private gridPelanggan As DevExpress.XtraGrid.GridControl
    Private viewPelanggan As DevExpress.XtraGrid.Views.Grid.GridView

    Private chartHarian As ChartControl

    ''' <summary>
    ''' Set while BtnFilterRentang writes the range start into CBOBULAN, so
    ''' CBOBULAN_EditValueChanged ignores that change. Without it the handler would reset the end
    ''' date to the start date and reload, losing the chosen range.
    ''' </summary>
    Private _ignoreTanggalBarChanged As Boolean = False

    ''' <summary>
    ''' Packs the three result tables into one DataSet for the report. Each is copied, so the report
    ''' gets tables that later reloads do not touch, and renamed to a fixed name. A table never
    ''' loaded becomes an empty table with that name and no columns, so the DataSet always has all
    ''' three tables.
    ''' </summary>
    Private Function BuildOwnerHarianDataSet() As DataSet
        Dim ds As New DataSet("LaporanHarianOwner")

        Dim t1 As DataTable = If(dtHarianSales IsNot Nothing, dtHarianSales.Copy(), New DataTable("Main"))
        t1.TableName = "Main"
        ds.Tables.Add(t1)

        Dim t2 As DataTable = If(dtHarianAkun IsNot Nothing, dtHarianAkun.Copy(), New DataTable("ByAkun"))
        t2.TableName = "ByAkun"
        ds.Tables.Add(t2)

        Dim t3 As DataTable = If(dtHarianPelanggan IsNot Nothing, dtHarianPelanggan.Copy(), New DataTable("BySalesPelanggan"))
        t3.TableName = "BySalesPelanggan"
        ds.Tables.Add(t3)

        Return ds
    End Function

    ''' <summary>
    ''' Turns off editing on every column GridView1 has at the time of the call. Columns that appear
    ''' from a later rebind stay editable until this runs again.
    ''' </summary>
    Public Sub Read_only()
        Dim a As Integer

        For a = 0 To GridView1.Columns.Count - 1
            GridView1.Columns(a).OptionsColumn.AllowEdit = False
        Next
    End Sub

    ''' <summary>
    ''' Builds the lower half of the dashboard in code. The guard on pnlBottom makes it run once, so
    ''' repeated calls do not add duplicate panels.
    ''' </summary>
    Private Sub SetupHarianLayout()
        If pnlBottom IsNot Nothing Then Exit Sub

        '=== GRID UTAMA (DITUMPUK KE TOP) ===
        GridControl1.Dock = DockStyle.Top
        GridControl1.Height = 220

        '=== PANEL BAGIAN BAWAH ===
        pnlBottom = New Panel()
        pnlBottom.Dock = DockStyle.Fill

        '=== SPLIT KIRI-KANAN ===
        splitBottom = New SplitContainer()
        splitBottom.Dock = DockStyle.Fill
        splitBottom.Orientation = Orientation.Vertical
        ' Gives the left side, holding the two subgrids, about 60% of the form width when the
        ' layout is built. Later resizes do not recompute it.
        splitBottom.SplitterDistance = CInt(Me.Width * 0.6)   ' kiri = grid, kanan = chart

        '=== SPLIT ATAS-BAWAH UNTUK GRID AKUN & PELANGGAN ===
        splitSub = New SplitContainer()
        splitSub.Dock = DockStyle.Fill
        splitSub.Orientation = Orientation.Horizontal
        splitSub.SplitterDistance = 200

        '=== SUBGRID (PER AKUN) ===
        gridAkun = New DevExpress.XtraGrid.GridControl()
        viewAkun = New DevExpress.XtraGrid.Views.Grid.GridView()
        gridAkun.MainView = viewAkun
        gridAkun.ViewCollection.Add(viewAkun)
        gridAkun.Dock = DockStyle.Fill

        '=== SUBGRID (PER SALES/PELANGGAN) ===
        gridPelanggan = New DevExpress.XtraGrid.GridControl()
        viewPelanggan = New DevExpress.XtraGrid.Views.Grid.GridView()
        gridPelanggan.MainView = viewPelanggan
        gridPelanggan.ViewCollection.Add(viewPelanggan)
        gridPelanggan.Dock = DockStyle.Fill

        '=== CHART ===
        chartHarian = New ChartControl()
        chartHarian.Dock = DockStyle.Fill

        '=== SUSUN KONTROL KE DALAM SPLIT CONTAINER ===
        splitSub.Panel1.Controls.Add(gridAkun)
        splitSub.Panel2.Controls.Add(gridPelanggan)

        splitBottom.Panel1.Controls.Add(splitSub)  ' atas-bawah
        splitBottom.Panel2.Controls.Add(chartHarian) ' kanan

        pnlBottom.Controls.Add(splitBottom)
        Me.Controls.Add(pnlBottom)
        pnlBottom.BringToFront()

        ' Called once here because the layout did not exist during earlier Resize events.
        ApplyEqualGridHeights()
    End Sub

    ''' <summary>
    ''' Splits the combined height of the main grid and the lower panel so the main grid takes a
    ''' third and the two subgrids share the rest. For example, a total of 600 gives the main grid
    ''' 200 and a remaining 400, so the splitter sits at 200. A total of 300 would give 100, raised
    ''' to the 140 floor, and a remaining 160, raised to 280, so the splitter sits at 140. The lower
    ''' panel itself is not resized because its Fill dock takes what is left.
    ''' </summary>
    Private Sub ApplyEqualGridHeights()
        If pnlBottom Is Nothing OrElse splitSub Is Nothing Then Exit Sub

        Dim totalHeight As Integer = GridControl1.Height + pnlBottom.Height
        If totalHeight <= 0 Then Exit Sub

        Dim gridHeight As Integer = CInt(Math.Floor(totalHeight / 3))
        If gridHeight < 140 Then gridHeight = 140
        GridControl1.Height = gridHeight

        Dim remaining As Integer = totalHeight - gridHeight
        If remaining < 280 Then remaining = 280

        splitSub.SplitterDistance = CInt(Math.Floor(remaining / 2))
    End Sub

    ''' <summary>
    ''' Runs a query with the two date parameters bound as Date values and returns the filled table.
    ''' It uses Koneksi.sqlConnection, so the caller must have opened it first, as
    ''' LoadLaporanHarianOwner does with bukaDB.
    ''' </summary>
    Private Function GetDataTable(sql As String, tglAwal As Date, tglAkhir As Date) As DataTable
        Dim dt As New DataTable()

        Using cmd As New MySqlCommand(sql, Koneksi.sqlConnection)
            cmd.Parameters.AddWithValue("@tanggal_awal", tglAwal)
            cmd.Parameters.AddWithValue("@tanggal_akhir", tglAkhir)

            Using da As New MySqlDataAdapter(cmd)
                da.Fill(dt)
            End Using
        End Using

        Return dt
    End Function

    ''' <summary>
    ''' Shows "TANGGAL HARIAN:" when the range is one day and "PERIODE:" otherwise. It only changes
    ''' the label, so callers update the dates before calling it.
    ''' </summary>
    Private Sub ApplyTanggalCaption()
        If BarStaticItem1 Is Nothing Then Exit Sub

        If tanggalLaporanAwal = tanggalLaporanAkhir Then
            BarStaticItem1.Caption = "TANGGAL HARIAN:"
        Else
            BarStaticItem1.Caption = "PERIODE:"
        End If
    End Sub

    ''' <summary>
    ''' Opens the range dialog seeded with the current bounds. On OK it stores both bounds, mirrors
    ''' the start date into the bar editor, relabels and reloads. Cancel changes nothing.
    ''' </summary>
    Private Sub BtnFilterRentang_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BTNFilterRentang.ItemClick
        Dim f As New FFilterTanggalRange(tanggalLaporanAwal, tanggalLaporanAkhir)
        If f.ShowDialog(Me) = DialogResult.OK Then
            tanggalLaporanAwal = f.TanggalDari
            tanggalLaporanAkhir = f.TanggalSampai

            ' ===== SINKRONKAN DATEEDIT DI BAR KE TANGGAL AWAL RANGE =====
            If CBOBULAN IsNot Nothing Then
                _ignoreTanggalBarChanged = True
                ' Try/Finally resets the flag even if assigning the editor value throws, so later
                ' user edits are not ignored.
                Try
                    CBOBULAN.EditValue = tanggalLaporanAwal
                Finally
                    _ignoreTanggalBarChanged = False
                End Try
            End If

            ApplyTanggalCaption()
            LoadLaporanHarianOwner()
        End If
    End Sub

    ''' <summary>
    ''' Adds or refreshes an integer "No" column numbered from 1 in row order and moves it to the
    ''' first position. If the table already has the column, existing values are overwritten, so
    ''' calling it again renumbers without duplicating. A Nothing table is skipped.
    ''' </summary>
    Private Sub AddNoColumn(ByRef dt As DataTable)
        If dt Is Nothing Then Exit Sub

        If Not dt.Columns.Contains("No") Then dt.Columns.Add("No", GetType(Integer))

        For i As Integer = 0 To dt.Rows.Count - 1
            dt.Rows(i)("No") = i + 1
        Next
        dt.Columns("No").SetOrdinal(0)
    End Sub

    ''' <summary>
    ''' Formats the main grid after it is bound to the per-salesperson table. Each column is looked
    ''' up by field name and skipped if absent, so a different bound table does not throw.
    ''' Summary.Clear comes before each Add so repeated loads do not stack footer totals. kodesales
    ''' is hidden but stays in the data.
    ''' </summary>
    Private Sub ConfigureMainGrid()
        Read_only()
        GridView1.OptionsView.ShowFooter = True
        GridView1.OptionsView.ShowViewCaption = True
        GridView1.ViewCaption = "RINGKASAN HARIAN PER SALES"

        If GridView1.Columns.ColumnByFieldName("No") IsNot Nothing Then
            GridView1.Columns("No").Caption = "No."
            GridView1.Columns("No").Width = 45
        End If

        If GridView1.Columns.ColumnByFieldName("namasales") IsNot Nothing Then
            GridView1.Columns("namasales").Caption = "Nama Sales"
        End If

        If GridView1.Columns.ColumnByFieldName("penjualan") IsNot Nothing Then
            GridView1.Columns("penjualan").Caption = "Penjualan"
            GridView1.Columns("penjualan").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            GridView1.Columns("penjualan").DisplayFormat.FormatString = "N0"

            GridView1.Columns("penjualan").Summary.Clear()
            GridView1.Columns("penjualan").Summary.Add(DevExpress.Data.SummaryItemType.Sum, "penjualan", "{0:n0}")
        End If

        If GridView1.Columns.ColumnByFieldName("returpenjualan") IsNot Nothing Then
            GridView1.Columns("returpenjualan").Caption = "Retur Penjualan"
            GridView1.Columns("returpenjualan").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            GridView1.Columns("returpenjualan").DisplayFormat.FormatString = "N0"

            GridView1.Columns("returpenjualan").Summary.Clear()
            GridView1.Columns("returpenjualan").Summary.Add(DevExpress.Data.SummaryItemType.Sum, "returpenjualan", "{0:n0}")
        End If

        If GridView1.Columns.ColumnByFieldName("penagihan") IsNot Nothing Then
            GridView1.Columns("penagihan").Caption = "Penagihan"
            GridView1.Columns("penagihan").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            GridView1.Columns("penagihan").DisplayFormat.FormatString = "N0"

            GridView1.Columns("penagihan").Summary.Clear()
            GridView1.Columns("penagihan").Summary.Add(DevExpress.Data.SummaryItemType.Sum, "penagihan", "{0:n0}")
        End If

        If GridView1.Columns.ColumnByFieldName("kodesales") IsNot Nothing Then
            GridView1.Columns("kodesales").Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as ConfigureMainGrid for the per-account grid: read-only columns, no group
    ''' panel, and a summed "total" footer, with each column skipped when missing.
    ''' </summary>
    Private Sub ConfigureSubGridAkun()
        Dim i As Integer

        For i = 0 To viewAkun.Columns.Count - 1
            viewAkun.Columns(i).OptionsColumn.AllowEdit = False
        Next

        viewAkun.OptionsView.ShowFooter = True
        viewAkun.OptionsView.ShowGroupPanel = False
        viewAkun.OptionsView.ShowViewCaption = True
        viewAkun.ViewCaption = "RINGKASAN PENAGIHAN PER AKUN"

        If viewAkun.Columns.ColumnByFieldName("No") IsNot Nothing Then
            viewAkun.Columns("No").Caption = "No."
            viewAkun.Columns("No").Width = 45
        End If

        If viewAkun.Columns.ColumnByFieldName("namaakun") IsNot Nothing Then
            viewAkun.Columns("namaakun").Caption = "Nama Akun"
        End If

        If viewAkun.Columns.ColumnByFieldName("total") IsNot Nothing Then
            viewAkun.Columns("total").Caption = "Total"
            viewAkun.Columns("total").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            viewAkun.Columns("total").DisplayFormat.FormatString = "N0"

            viewAkun.Columns("total").Summary.Clear()
            viewAkun.Columns("total").Summary.Add(DevExpress.Data.SummaryItemType.Sum, "total", "{0:n0}")
        End If
    End Sub

    ''' <summary>
    ''' Formats the per-salesperson/customer grid the same way. Its only summed column is "total",
    ''' so the footer shows all collections in the range.
    ''' </summary>
    Private Sub ConfigureSubGridPelanggan()
        Dim i As Integer

        For i = 0 To viewPelanggan.Columns.Count - 1
            viewPelanggan.Columns(i).OptionsColumn.AllowEdit = False
        Next

        viewPelanggan.OptionsView.ShowFooter = True
        viewPelanggan.OptionsView.ShowGroupPanel = False
        viewPelanggan.OptionsView.ShowViewCaption = True
        viewPelanggan.ViewCaption = "RINCIAN PENAGIHAN PER SALES / PELANGGAN"

        If viewPelanggan.Columns.ColumnByFieldName("No") IsNot Nothing Then
            viewPelanggan.Columns("No").Caption = "No."
            viewPelanggan.Columns("No").Width = 45
        End If

        If viewPelanggan.Columns.ColumnByFieldName("namasales") IsNot Nothing Then
            viewPelanggan.Columns("namasales").Caption = "Nama Sales"
        End If

        If viewPelanggan.Columns.ColumnByFieldName("namapelanggan") IsNot Nothing Then
            viewPelanggan.Columns("namapelanggan").Caption = "Nama Pelanggan"
        End If

        If viewPelanggan.Columns.ColumnByFieldName("total") IsNot Nothing Then
            viewPelanggan.Columns("total").Caption = "Total"
            viewPelanggan.Columns("total").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            viewPelanggan.Columns("total").DisplayFormat.FormatString = "N0"

            viewPelanggan.Columns("total").Summary.Clear()
            viewPelanggan.Columns("total").Summary.Add(DevExpress.Data.SummaryItemType.Sum, "total", "{0:n0}")
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the chart from dtHarianSales. Series are cleared first so reloads do not add
    ''' duplicate series. Each row adds one point to each of the three series, with the salesperson
    ''' name as the argument, so every salesperson gets three bars side by side. Null amounts count
    ''' as 0 and a blank name becomes "(Tanpa Sales)", matching the placeholder the SQL uses. With
    ''' no data the three series are still added, with no points.
    ''' </summary>
    Private Sub BuildChart()
        chartHarian.Series.Clear()

        Dim s1 As New Series("Penjualan", ViewType.Bar)
        Dim s2 As New Series("Retur Penjualan", ViewType.Bar)
        Dim s3 As New Series("Penagihan", ViewType.Bar)

        If dtHarianSales IsNot Nothing Then
            '=== DATA DARI GROUPING SALES (1 BARIS PER SALES) ===
            For Each row As DataRow In dtHarianSales.Rows

                Dim namaSales As String =
                (If(IsDBNull(row("namasales")), "", row("namasales").ToString())).Trim()

                If namaSales = "" Then namaSales = "(Tanpa Sales)"

                Dim valPenjualan As Decimal =
                If(IsDBNull(row("penjualan")), 0D, Convert.ToDecimal(row("penjualan")))

                Dim valRetur As Decimal =
                If(IsDBNull(row("returpenjualan")), 0D, Convert.ToDecimal(row("returpenjualan")))

                Dim valTagih As Decimal =
                If(IsDBNull(row("penagihan")), 0D, Convert.ToDecimal(row("penagihan")))

                '=== ISI SERIES 1 POINT PER SALES DI SETIAP SERIES ===
                s1.Points.Add(New SeriesPoint(namaSales, New Double() {Convert.ToDouble(valPenjualan)}))
                s2.Points.Add(New SeriesPoint(namaSales, New Double() {Convert.ToDouble(valRetur)}))
                s3.Points.Add(New SeriesPoint(namaSales, New Double() {Convert.ToDouble(valTagih)}))

            Next
        End If

        chartHarian.Series.AddRange(New Series() {s1, s2, s3})
        chartHarian.Legend.Visibility = DevExpress.Utils.DefaultBoolean.True


        ' The diagram is read after the series are added because the chart creates its diagram
        ' type from the series views. The cast fails, and the label format is skipped, if it is
        ' not an XY diagram. "{V:#,#}" groups thousands, so 1234567 shows as "1,234,567" in an
        ' invariant culture.
        Dim diagram As XYDiagram = TryCast(chartHarian.Diagram, XYDiagram)
        If diagram IsNot Nothing Then
            diagram.AxisY.Label.TextPattern = "{V:#,#}"
        End If
    End Sub

    ''' <summary>
    ''' Loads all three dashboard tables for the current range and refreshes every view. The
    ''' subgrids and chart are filled only when SetupHarianLayout has created them. Any error is
    ''' shown in a message box and leaves the earlier tables in place if it happened before they
    ''' were reassigned. TutupDB runs in Finally, with its own errors swallowed, whether or not the
    ''' load succeeded.
    ''' </summary>
    Public Sub LoadLaporanHarianOwner()
        Try
            Call bukaDB()

            ' Per-salesperson totals from three UNION ALL branches: sales from invoice headers,
            ' returns from return headers linked back to their invoice, and collection payments
            ' from the collection header and detail tables. Each branch puts 0 in the other two
            ' amount columns, so the outer SUM merges one row per salesperson. Blank or null codes
            ' and names become "-" and "(Tanpa Sales)", and returns or payments with no matching
            ' invoice land there. The range is half-open: from the start day at midnight up to,
            ' but not including, midnight after the end day, so every time on the end day counts.
            ' The outer GROUP BY uses code and name together, and the collection branch takes its
            ' name from mssales while the others take it from the invoice view, so rows merge only
            ' when both match exactly. Only collection rows whose DLT is null or '0' are summed.
            Dim sqlUtama As String =
    "SELECT " &
    "    z.kodesales, " &
    "    z.namasales, " &
    "    SUM(z.penjualan)        AS penjualan, " &
    "    SUM(z.returpenjualan)   AS returpenjualan, " &
    "    SUM(z.penagihan)        AS penagihan " &
    "FROM ( " &
    "  SELECT " &
    "    IFNULL(NULLIF(TRIM(s.kodesales),''), '-')          AS kodesales, " &
    "    IFNULL(NULLIF(TRIM(s.namasales),''), '(Tanpa Sales)') AS namasales, " &
    "    SUM(IFNULL(s.total,0))                             AS penjualan, " &
    "    0                                                  AS returpenjualan, " &
    "    0                                                  AS penagihan " &
    "  FROM vwsiheader s " &
    "  WHERE s.tanggalfaktur >= @tanggal_awal " &
    "    AND s.tanggalfaktur < DATE_ADD(@tanggal_akhir, INTERVAL 1 DAY) " &
    "  GROUP BY " &
    "    IFNULL(NULLIF(TRIM(s.kodesales),''), '-'), " &
    "    IFNULL(NULLIF(TRIM(s.namasales),''), '(Tanpa Sales)') " &
    "  UNION ALL " &
    "  SELECT " &
    "    IFNULL(NULLIF(TRIM(si.kodesales),''), '-')          AS kodesales, " &
    "    IFNULL(NULLIF(TRIM(si.namasales),''), '(Tanpa Sales)') AS namasales, " &
    "    0                                                  AS penjualan, " &
    "    SUM(IFNULL(sr.total,0))                            AS returpenjualan, " &
    "    0                                                  AS penagihan " &
    "  FROM vwsrheader sr " &
    "  LEFT JOIN vwsiheader si ON sr.kodesi = si.kodesi " &
    "  WHERE sr.tanggalfaktur >= @tanggal_awal " &
    "    AND sr.tanggalfaktur < DATE_ADD(@tanggal_akhir, INTERVAL 1 DAY) " &
    "  GROUP BY " &
    "    IFNULL(NULLIF(TRIM(si.kodesales),''), '-'), " &
    "    IFNULL(NULLIF(TRIM(si.namasales),''), '(Tanpa Sales)') " &
    "  UNION ALL " &
    "  SELECT " &
    "    IFNULL(NULLIF(TRIM(si.kodesales),''), '-') AS kodesales, " &
    "    IFNULL(NULLIF(TRIM(ms.namasales),''), '(Tanpa Sales)') AS namasales, " &   ' <-- AMBIL NAMA DARI TABEL MS
    "    0 AS penjualan, " &
    "    0 AS returpenjualan, " &
    "    SUM(IFNULL(d.bayar,0)) AS penagihan " &
    "  FROM trshheader h " &
    "  JOIN trshdetail d ON d.kodesh = h.kodesh " &
    "  LEFT JOIN trsiheader si ON si.kodesi = d.kodesi " &
    "  LEFT JOIN mssales ms ON ms.kodesales = si.kodesales " &                       ' <-- JOIN KE MS DI SINI
    "  WHERE h.tanggal >= @tanggal_awal " &
    "    AND h.tanggal < DATE_ADD(@tanggal_akhir, INTERVAL 1 DAY) " &
    "    AND IFNULL(h.DLT,'0')='0' AND IFNULL(d.DLT,'0')='0' " &
    "  GROUP BY " &
    "    IFNULL(NULLIF(TRIM(si.kodesales),''), '-'), " &
    "    IFNULL(NULLIF(TRIM(ms.namasales),''), '(Tanpa Sales)') " &                   ' <-- GROUP BY NAMA DARI MS
    ") z " &
    "GROUP BY z.kodesales, z.namasales " &
    "ORDER BY z.namasales"


            ' Collection payments in the range summed per account name, joined through the
            ' detail's kodeakunbayar. Details with no matching account or a blank name are grouped
            ' under one placeholder, and the same DLT rule as the main query applies.
            Dim sqlPerAkun As String =
                "SELECT " &
                "    IFNULL(NULLIF(TRIM(a.namaakun),''), '(Akun Kas/Bank Belum Diisi)') AS namaakun, " &
                "    SUM(IFNULL(d.bayar,0)) AS total " &
                "FROM trshheader h " &
                "JOIN trshdetail d ON d.kodesh = h.kodesh " &
                "LEFT JOIN msakun a ON a.kodeakun = d.kodeakunbayar " &
                "WHERE h.tanggal >= @tanggal_awal " &
                "  AND h.tanggal < DATE_ADD(@tanggal_akhir, INTERVAL 1 DAY) " &
                "  AND IFNULL(h.DLT,'0')='0' AND IFNULL(d.DLT,'0')='0' " &
                "GROUP BY IFNULL(NULLIF(TRIM(a.namaakun),''), '(Akun Kas/Bank Belum Diisi)') " &
                "ORDER BY namaakun"
            '=== RINCIAN PENAGIHAN PER SALES / PELANGGAN ===
            Dim sqlPerPelanggan As String =
                "SELECT " &
                "    IFNULL(NULLIF(TRIM(si.kodesales),''), '-')                 AS kodesales, " &
                "    IFNULL(NULLIF(TRIM(ms.namasales),''), '(Tanpa Sales)')     AS namasales, " &
                "    IFNULL(NULLIF(TRIM(mp.namapelanggan),''), " &
                "           IFNULL(NULLIF(TRIM(d.namapelanggan),''), '(Tanpa Pelanggan)')) AS namapelanggan, " &
                "    SUM(IFNULL(d.bayar,0))                                     AS total " &
                "FROM trshheader h " &
                "JOIN trshdetail d ON d.kodesh = h.kodesh " &
                "LEFT JOIN trsiheader si ON si.kodesi = d.kodesi " &
                "LEFT JOIN mssales ms ON ms.kodesales = si.kodesales " &
                "LEFT JOIN mspelanggan mp ON mp.kodepelanggan = si.kodepelanggan " &
                "WHERE h.tanggal >= @tanggal_awal " &
                "  AND h.tanggal < DATE_ADD(@tanggal_akhir, INTERVAL 1 DAY) " &
                "  AND IFNULL(h.DLT,'0')='0' AND IFNULL(d.DLT,'0')='0' " &
                "GROUP BY " &
                "    IFNULL(NULLIF(TRIM(si.kodesales),''), '-'), " &
                "    IFNULL(NULLIF(TRIM(ms.namasales),''), '(Tanpa Sales)'), " &
                "    IFNULL(NULLIF(TRIM(mp.namapelanggan),''), " &
                "           IFNULL(NULLIF(TRIM(d.namapelanggan),''), '(Tanpa Pelanggan)')) " &
                "ORDER BY namasales, namapelanggan"

            dtHarianSales = GetDataTable(sqlUtama, tanggalLaporanAwal, tanggalLaporanAkhir)
            dtHarianAkun = GetDataTable(sqlPerAkun, tanggalLaporanAwal, tanggalLaporanAkhir)
            ' The per-customer query groups payments by salesperson code, salesperson name and
            ' customer name. The customer name comes from the customer master, falls back to the
            ' name stored on the detail row, and otherwise uses "(Tanpa Pelanggan)".
            dtHarianPelanggan = GetDataTable(sqlPerPelanggan, tanggalLaporanAwal, tanggalLaporanAkhir)

            ' Numbering runs before binding so "No" is already the first column when the grids
            ' build their columns.
            AddNoColumn(dtHarianSales)
            AddNoColumn(dtHarianAkun)
            AddNoColumn(dtHarianPelanggan)

            '=== MAIN GRID ===
            GridControl1.DataSource = dtHarianSales
            ' Runs after DataSource is set because it formats columns that exist only once the
            ' grid is bound.
            ConfigureMainGrid()

            '=== SUBGRID AKUN ===
            If gridAkun IsNot Nothing Then
                gridAkun.DataSource = dtHarianAkun
                ConfigureSubGridAkun()
            End If

            '=== SUBGRID PELANGGAN ===
            If gridPelanggan IsNot Nothing Then
                gridPelanggan.DataSource = dtHarianPelanggan
                ConfigureSubGridPelanggan()
            End If

            '=== CHART ===
            If chartHarian IsNot Nothing Then
                BuildChart()
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            Try
                TutupDB()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Replaces the main grid's contents with invoice line detail for a single day taken from the
    ''' bar editor, and resets the range to that day. Date parameters are passed as "yyyy-MM-dd"
    ''' strings on the konek connection. PersenMargin is computed in SQL as (hargatotal - hpptotal)
    ''' / hpptotal × 100, so for example 120 and 100 give 20.
    ''' </summary>
    Public Sub data_record()

        tanggalLaporanAwal = GetTanggalBar()
        tanggalLaporanAkhir = tanggalLaporanAwal
        ApplyTanggalCaption()

        Try
            Call bukaDB()
            Dim dataadap As MySqlDataAdapter = New MySqlDataAdapter("select kodesi, tanggalfaktur, tanggaljatuhtempo, kodepelanggan, namapelanggan, alamat, kodeoutlet, kodesales, namasales, jalursales, kodebarang, namabarang, kategori, qty, satuan, hargasatuan, diskon1, diskon2, diskon3, potongan, hargatotal, ppn, subtotal, biaya, pajak, total, namasupplier, hpp, hpptotal, ((hargatotal - hpptotal)/hpptotal) * 100 as PersenMargin  FROM vwinvoices WHERE tanggalfaktur >= @tanggal_awal AND tanggalfaktur < DATE_ADD(@tanggal_akhir, INTERVAL 1 DAY) order by kodesi desc", konek)
            dataadap.SelectCommand.Parameters.AddWithValue("@tanggal_awal", tanggalLaporanAwal.ToString("yyyy-MM-dd"))
            dataadap.SelectCommand.Parameters.AddWithValue("@tanggal_akhir", tanggalLaporanAkhir.ToString("yyyy-MM-dd"))
            Dim dt As DataTable = New DataTable()
            dataadap.Fill(dt)
            GridControl1.DataSource = dt
            ' Columns are formatted by position, so these indexes follow the order of the SELECT
            ' list. Adding, removing or reordering selected columns moves the formatting to other
            ' fields.
            GridView1.Columns(11).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            GridView1.Columns(11).DisplayFormat.FormatString = "N2"
            GridView1.Columns(13).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            GridView1.Columns(13).DisplayFormat.FormatString = "N2"
            GridView1.Columns(15).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            GridView1.Columns(15).DisplayFormat.FormatString = "N2"
            GridView1.Columns(17).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            GridView1.Columns(17).DisplayFormat.FormatString = "N2"
            GridView1.Columns(18).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            GridView1.Columns(18).DisplayFormat.FormatString = "N2"
            GridView1.Columns(19).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            GridView1.Columns(19).DisplayFormat.FormatString = "N2"
            GridView1.Columns(20).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            GridView1.Columns(20).DisplayFormat.FormatString = "N2"
            GridView1.Columns(21).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            GridView1.Columns(21).DisplayFormat.FormatString = "N2"
            GridView1.Columns(22).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            GridView1.Columns(22).DisplayFormat.FormatString = "N2"
            GridView1.Columns(23).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            GridView1.Columns(23).DisplayFormat.FormatString = "N2"
            GridView1.Columns(24).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            GridView1.Columns(24).DisplayFormat.FormatString = "N2"
            GridView1.Columns(25).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            GridView1.Columns(25).DisplayFormat.FormatString = "N2"
            GridView1.Columns(27).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            GridView1.Columns(27).DisplayFormat.FormatString = "N2"
            GridView1.Columns(28).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            GridView1.Columns(28).DisplayFormat.FormatString = "N2"
            GridView1.Columns(29).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            GridView1.Columns(29).DisplayFormat.FormatString = "N2"
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        ' Runs outside the Try, so whatever columns the grid ends up with become read-only even
        ' when the query failed.
        Read_only()
    End Sub

    ''' <summary>
    ''' Startup order: set the bar date and a one-day range for today, build the lower layout, then
    ''' load. If assigning CBOBULAN here raises EditValueChanged, that handler loads before the
    ''' layout exists and fills only the main grid. The explicit load after SetupHarianLayout then
    ''' fills everything.
    ''' </summary>
    Private Sub ALLPENJUALAN_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        CBOBULAN.EditValue = Date.Today
        tanggalLaporanAwal = Date.Today
        tanggalLaporanAkhir = Date.Today
        ApplyTanggalCaption()
        SetupHarianLayout()
        LoadLaporanHarianOwner()
        GridControl1.ContextMenuStrip = ContextMenuStrip1

    End Sub

    ''' <summary>
    ''' Resize can fire before Load builds the layout, and ApplyEqualGridHeights returns early in
    ''' that case.
    ''' </summary>
    Private Sub ALLPENJUALAN_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ApplyEqualGridHeights()
    End Sub

    ''' <summary>
    ''' A date picked in the bar editor always collapses the range to that single day, then relabels
    ''' and reloads. Changes made by the range dialog are skipped through the flag.
    ''' </summary>
    Private Sub CBOBULAN_EditValueChanged(sender As Object, e As EventArgs) Handles CBOBULAN.EditValueChanged
        If _ignoreTanggalBarChanged Then Exit Sub

        tanggalLaporanAwal = GetTanggalBar()
        tanggalLaporanAkhir = tanggalLaporanAwal
        ApplyTanggalCaption()
        LoadLaporanHarianOwner()
    End Sub

    ''' <summary>
    ''' Closes the form only after the user confirms with Yes.
    ''' </summary>
    Private Sub BarButtonItem15_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem15.ItemClick

        If MsgBox("Yakin Ingin Keluar Dari List All Penjualan?", vbYesNo, "Exit") = vbYes Then
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Prints the dashboard. It loads once if nothing has been loaded yet, then passes copies of
    ''' the three tables, the current range and an empty string to LAPORANHARIANOWNER. The preview
    ''' dialog is modal, so the print tool and report are disposed only after the user closes it.
    ''' </summary>
    Private Sub BarButtonItem1_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem1.ItemClick
        ' pastikan data terbaru ada
        If dtHarianSales Is Nothing Then
            LoadLaporanHarianOwner()
        End If

        ' kirim DataSet + rentang ke report
        Dim ds As DataSet = BuildOwnerHarianDataSet()
        Dim report As New LAPORANHARIANOWNER(ds, tanggalLaporanAwal, tanggalLaporanAkhir, "")

        Dim printTool As New DevExpress.XtraReports.UI.ReportPrintTool(report)
        printTool.ShowRibbonPreviewDialog()
        printTool.Dispose()
        report.Dispose()
    End Sub


End Class
