' Builds a landscape A4 sales report for a date range and shows it in a print preview. Four tables
' are read from MySQL: sales invoices, items sold, sales returns and items returned. The two sales
' queries fall back to the raw header and detail tables when their view returns nothing. The
' connection is opened once and closed in Finally before any layout work starts. Each table is
' then laid out as a stacked section inside one detail band by AddSection, which uses AddRow,
' Cell, FormatTanggal and AddLabel and returns the next free vertical position.
Imports DevExpress.Drawing
Imports DevExpress.Drawing.Printing
Imports DevExpress.XtraEditors
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraReports.UI

Public NotInheritable Class LaporanPenjualanBarangHarian

    ''' <summary>
    ''' The private constructor and NotInheritable keep the class from being instantiated; callers
    ''' use only the shared Tampilkan.
    ''' </summary>
    Private Sub New()
    End Sub

    Public Shared Sub Tampilkan(ByVal owner As IWin32Window, ByVal tanggalDari As Date, ByVal tanggalSampai As Date)
        Dim dtData As New DataTable
        Dim dtBarangTerjual As New DataTable
        Dim dtReturPenjualan As New DataTable
        Dim dtBarangDiretur As New DataTable
        Dim namaPerusahaan As String = ""
        Dim alamat1 As String = ""
        Dim alamat2 As String = ""
        Dim kota As String = ""

        Try
            Call BukaDB()


            ' tanggalfaktur may hold a real date or text in several layouts. COALESCE takes the
            ' first conversion that gives a non-null date, so each layout can match the inclusive
            ' BETWEEN range on whole days.
            Dim SQL As String = "COALESCE(DATE(tanggalfaktur), STR_TO_DATE(tanggalfaktur,'%d/%m/%Y'), STR_TO_DATE(tanggalfaktur,'%d-%m-%Y'), STR_TO_DATE(tanggalfaktur,'%Y-%m-%d'))"
            Using cmd As New MySql.Data.MySqlClient.MySqlCommand("SELECT kodesi, tanggalfaktur, namapelanggan, namasales, total FROM vwsiheader WHERE " & SQL & " BETWEEN @dari AND @sampai ORDER BY " & SQL & ", kodesi", sqlConnection)
                ' Both bounds are passed through .Date so any time part is removed before the
                ' BETWEEN comparison.
                cmd.Parameters.AddWithValue("@dari", tanggalDari.Date)
                cmd.Parameters.AddWithValue("@sampai", tanggalSampai.Date)
                Using da As New MySql.Data.MySqlClient.MySqlDataAdapter(cmd)
                    da.Fill(dtData)
                End Using
            End Using

            ' This runs only when the view yielded no rows. It rebuilds the same five columns from
            ' trsiheader and skips rows whose DLT is set. Blank customer or salesman names become
            ' placeholders, and a null total becomes 0.
            If dtData.Rows.Count = 0 Then
                SQL = "COALESCE(DATE(h.tanggalfaktur), STR_TO_DATE(h.tanggalfaktur,'%d/%m/%Y'), STR_TO_DATE(h.tanggalfaktur,'%d-%m-%Y'), STR_TO_DATE(h.tanggalfaktur,'%Y-%m-%d'))"
                Using cmd As New MySql.Data.MySqlClient.MySqlCommand("SELECT h.kodesi, h.tanggalfaktur, IFNULL(NULLIF(TRIM(p.namapelanggan),''),'(Tanpa Pelanggan)') AS namapelanggan, IFNULL(NULLIF(TRIM(ms.namasales),''),'(Tanpa Sales)') AS namasales, IFNULL(h.total,0) AS total FROM trsiheader h LEFT JOIN mspelanggan p ON p.kodepelanggan=h.kodepelanggan LEFT JOIN mssales ms ON ms.kodesales=h.kodesales WHERE " & SQL & " BETWEEN @dari AND @sampai AND IFNULL(h.DLT,'0')='0' ORDER BY " & SQL & ", h.kodesi", sqlConnection)
                    cmd.Parameters.AddWithValue("@dari", tanggalDari.Date)
                    cmd.Parameters.AddWithValue("@sampai", tanggalSampai.Date)
                    Using da As New MySql.Data.MySqlClient.MySqlDataAdapter(cmd)
                        da.Fill(dtData)
                    End Using
                End Using
            End If

            ' Returns are filtered with a half-open range. From 1 to 3 March it keeps times from 1
            ' March 00:00 up to but not including 4 March 00:00, so the whole last day is included
            ' even if tanggalfaktur carries a time.
            Using cmd As New MySql.Data.MySqlClient.MySqlCommand("SELECT kodesr, tanggalfaktur, namapelanggan, namasales, total FROM vwsrheader WHERE tanggalfaktur >= @dari AND tanggalfaktur < DATE_ADD(@sampai, INTERVAL 1 DAY) ORDER BY tanggalfaktur, kodesr", sqlConnection)
                cmd.Parameters.AddWithValue("@dari", tanggalDari.Date)
                cmd.Parameters.AddWithValue("@sampai", tanggalSampai.Date)
                Using da As New MySql.Data.MySqlClient.MySqlDataAdapter(cmd)
                    da.Fill(dtReturPenjualan)
                End Using
            End Using

            ' Rows are grouped per category, item code and display name, and qty and hargatotal
            ' are summed. The category falls back from the category name to the category code and
            ' then to a placeholder. The item name falls back from the detail's own name to the
            ' master name and then to the code.
            Using cmd As New MySql.Data.MySqlClient.MySqlCommand("SELECT IFNULL(NULLIF(TRIM(k.kategori),''),IFNULL(NULLIF(TRIM(b.kodekategori),''),'(Tanpa Kategori)')) AS kategori, r.kodebarang, IFNULL(NULLIF(TRIM(r.namabarang),''),IFNULL(b.namabarang,r.kodebarang)) AS namabarang, SUM(IFNULL(r.qty,0)) AS qty, SUM(IFNULL(r.hargatotal,0)) AS totalharga FROM vwdatarecordsrdetail r LEFT JOIN msbarang b ON b.kodebarang=r.kodebarang LEFT JOIN mskategori k ON k.kodekategori=b.kodekategori WHERE r.tanggalfaktur >= @dari AND r.tanggalfaktur < DATE_ADD(@sampai, INTERVAL 1 DAY) GROUP BY IFNULL(NULLIF(TRIM(k.kategori),''),IFNULL(NULLIF(TRIM(b.kodekategori),''),'(Tanpa Kategori)')), r.kodebarang, IFNULL(NULLIF(TRIM(r.namabarang),''),IFNULL(b.namabarang,r.kodebarang)) ORDER BY kategori, namabarang", sqlConnection)
                cmd.Parameters.AddWithValue("@dari", tanggalDari.Date)
                cmd.Parameters.AddWithValue("@sampai", tanggalSampai.Date)
                Using da As New MySql.Data.MySqlClient.MySqlDataAdapter(cmd)
                    da.Fill(dtBarangDiretur)
                End Using
            End Using

            SQL = "COALESCE(DATE(tanggalfaktur), STR_TO_DATE(tanggalfaktur,'%d/%m/%Y'), STR_TO_DATE(tanggalfaktur,'%d-%m-%Y'), STR_TO_DATE(tanggalfaktur,'%Y-%m-%d'))"
            Using cmd As New MySql.Data.MySqlClient.MySqlCommand("SELECT IFNULL(NULLIF(TRIM(kategori),''),'(Tanpa Kategori)') AS kategori, kodebarang, namabarang, SUM(IFNULL(qty,0)) AS qty, SUM(IFNULL(hargatotal,0)) AS totalharga FROM vwpenjualandetail WHERE " & SQL & " BETWEEN @dari AND @sampai GROUP BY IFNULL(NULLIF(TRIM(kategori),''),'(Tanpa Kategori)'), kodebarang, namabarang ORDER BY kategori, namabarang", sqlConnection)
                cmd.Parameters.AddWithValue("@dari", tanggalDari.Date)
                cmd.Parameters.AddWithValue("@sampai", tanggalSampai.Date)
                Using da As New MySql.Data.MySqlClient.MySqlDataAdapter(cmd)
                    da.Fill(dtBarangTerjual)
                End Using
            End Using

            ' This fallback joins detail to header and requires DLT unset on both. It uses the
            ' same category fallback chain, so its rows match the view query's column names for
            ' AddSection.
            If dtBarangTerjual.Rows.Count = 0 Then
                SQL = "COALESCE(DATE(h.tanggalfaktur), STR_TO_DATE(h.tanggalfaktur,'%d/%m/%Y'), STR_TO_DATE(h.tanggalfaktur,'%d-%m-%Y'), STR_TO_DATE(h.tanggalfaktur,'%Y-%m-%d'))"
                Using cmd As New MySql.Data.MySqlClient.MySqlCommand("SELECT IFNULL(NULLIF(TRIM(k.kategori),''),IFNULL(NULLIF(TRIM(b.kodekategori),''),'(Tanpa Kategori)')) AS kategori, d.kodebarang, IFNULL(NULLIF(TRIM(b.namabarang),''),d.kodebarang) AS namabarang, SUM(IFNULL(d.qty,0)) AS qty, SUM(IFNULL(d.hargatotal,0)) AS totalharga FROM trsidetail d INNER JOIN trsiheader h ON h.kodesi=d.kodesi LEFT JOIN msbarang b ON b.kodebarang=d.kodebarang LEFT JOIN mskategori k ON k.kodekategori=b.kodekategori WHERE " & SQL & " BETWEEN @dari AND @sampai AND IFNULL(h.DLT,'0')='0' AND IFNULL(d.DLT,'0')='0' GROUP BY IFNULL(NULLIF(TRIM(k.kategori),''),IFNULL(NULLIF(TRIM(b.kodekategori),''),'(Tanpa Kategori)')), d.kodebarang, IFNULL(NULLIF(TRIM(b.namabarang),''),d.kodebarang) ORDER BY kategori, namabarang", sqlConnection)
                    cmd.Parameters.AddWithValue("@dari", tanggalDari.Date)
                    cmd.Parameters.AddWithValue("@sampai", tanggalSampai.Date)
                    Using da As New MySql.Data.MySqlClient.MySqlDataAdapter(cmd)
                        da.Fill(dtBarangTerjual)
                    End Using
                End Using
            End If
        Catch ex As Exception
            ' On any query error the message is shown and no report is built. Exit Sub still lets
            ' the Finally block close the connection.
            XtraMessageBox.Show(owner, ex.Message, "Laporan Penjualan & Barang", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        Finally
            ' Errors while closing are swallowed so they cannot hide the original error or stop
            ' the report.
            Try
                Call TutupDB()
            Catch
            End Try
        End Try

        Call LoadPerusahaanDataForReport(namaPerusahaan, alamat1, alamat2, kota)

        Dim report As New XtraReport()
        report.Landscape = True
        report.PaperKind = DXPaperKind.A4
        ' Margins are in hundredths of an inch. A4 landscape is about 1169 wide, and 1169 − 35 −
        ' 35 leaves 1099, so the fixed 1060-wide tables and labels fit.
        report.Margins = New DXMargins(35, 35, 20, 25)

        Dim band As New ReportHeaderBand() With {.HeightF = 90}
        report.Bands.Add(band)

        ' If no company name is available, the top line shows a generic title instead of staying
        ' blank.
        AddLabel(band, If(namaPerusahaan = "", "LAPORAN PENJUALAN", namaPerusahaan), 0, 0, 1060, 24, 13, TextAlignment.MiddleLeft, True)
        AddLabel(band, "LAPORAN PENJUALAN & BARANG", 0, 28, 1060, 25, 14, TextAlignment.MiddleCenter, True)
        AddLabel(band, "Periode : " & tanggalDari.ToString("dd-MMM-yyyy") & " s.d " & tanggalSampai.ToString("dd-MMM-yyyy"), 0, 58, 500, 20, 10, TextAlignment.MiddleLeft, True)

        ' No data source is bound, so the detail band prints once. Its height starts at 0 and is
        ' set after all sections are placed.
        Dim detailBand As New DetailBand() With {.HeightF = 0}
        report.Bands.Add(detailBand)

        Dim posisiY As Single = 0
        ' Each width set adds up to the 1060 table width (220+180+340+180+140 and
        ' 180+220+360+100+200). The last field of every section is the numeric column that gets
        ' summed.
        posisiY = AddSection(detailBand, "LAPORAN PENJUALAN", New String() {"Kode SI", "Tanggal Faktur", "Nama Pelanggan", "Salesman", "Total"}, New Single() {220, 180, 340, 180, 140}, dtData, New String() {"kodesi", "tanggalfaktur", "namapelanggan", "namasales", "total"}, posisiY)
        ' A section with n rows takes 22 for the title, 24 for the header, 24n for the rows and 24
        ' for the total, plus this 28 gap. Two rows give 70+48 = 118, then 146.
        posisiY += 28
        posisiY = AddSection(detailBand, "LAPORAN BARANG TERJUAL", New String() {"Kategori", "Kode Barang", "Nama Barang", "Qty", "Total Harga"}, New Single() {180, 220, 360, 100, 200}, dtBarangTerjual, New String() {"kategori", "kodebarang", "namabarang", "qty", "totalharga"}, posisiY)
        posisiY += 28
        posisiY = AddSection(detailBand, "LAPORAN RETUR PENJUALAN", New String() {"Kode SR", "Tanggal Faktur", "Nama Pelanggan", "Salesman", "Total Retur"}, New Single() {220, 180, 340, 180, 140}, dtReturPenjualan, New String() {"kodesr", "tanggalfaktur", "namapelanggan", "namasales", "total"}, posisiY)
        posisiY += 28
        posisiY = AddSection(detailBand, "LAPORAN BARANG DIRETUR", New String() {"Kategori", "Kode Barang", "Nama Barang", "Qty Retur", "Total Retur"}, New Single() {180, 220, 360, 100, 200}, dtBarangDiretur, New String() {"kategori", "kodebarang", "namabarang", "qty", "totalharga"}, posisiY)

        ' The band must be as tall as the last section's end, or controls below its height would
        ' not fit in the band.
        detailBand.HeightF = posisiY

        Dim tool As New ReportPrintTool(report, False)
        ' The preview dialog is modal, so disposing the tool and report afterwards happens only
        ' once the user closes it.
        tool.ShowRibbonPreviewDialog()
        tool.Dispose()
        report.Dispose()
    End Sub

    ''' <summary>
    ''' Places a title, a header table, one table per data row and a total row, starting at y. It
    ''' returns the y just below what it placed so the caller can stack sections.
    ''' </summary>
    Private Shared Function AddSection(ByVal band As Band, ByVal title As String, ByVal headers As String(), ByVal widths As Single(), ByVal data As DataTable, ByVal fields As String(), ByVal y As Single) As Single
        AddLabel(band, title, 0, y, 1060, 22, 11, TextAlignment.MiddleLeft, True)
        y += 22

        Dim table As New XRTable() With {.LocationF = New PointF(0, y), .WidthF = 1060, .HeightF = 24}
        Dim headerRow As New XRTableRow()
        For i As Integer = 0 To headers.Length - 1
            headerRow.Cells.Add(Cell(headers(i), widths(i), TextAlignment.MiddleCenter, True))
        Next
        table.Rows.Add(headerRow)
        band.Controls.Add(table)
        y += 24

        Dim totalValue As Decimal = 0
        ' An empty table gets a single full-width message row and no total row. With a single
        ' cell, AddRow right-aligns that message.
        If data.Rows.Count = 0 Then
            AddRow(band, New String() {"Tidak ada data pada periode yang dipilih."}, New Single() {1060}, y, True)
            Return y + 24
        End If

        For Each row As DataRow In data.Rows
            Dim values(fields.Length - 1) As String
            For i As Integer = 0 To fields.Length - 1
                ' A date value or a text date in a known layout is formatted; anything else is shown as is.
                If fields(i) = "tanggalfaktur" Then
                    values(i) = FormatTanggal(row(fields(i)))
                ElseIf i = fields.Length - 1 Then
                    ' The last column is converted to Decimal, shown with thousands separators and
                    ' no decimals, and added to the section total.
                    Dim nilai As Decimal = Convert.ToDecimal(row(fields(i)))
                    values(i) = nilai.ToString("#,##0")
                    totalValue += nilai
                Else
                    values(i) = Convert.ToString(row(fields(i)))
                End If
            Next
            AddRow(band, values, widths, y, False)
            y += 24
        Next

        ' The TOTAL label spans every column except the last. For the sales section that is
        ' 220+180+340+180 = 920, leaving 140 for the sum, so it lines up with the Total column.
        Dim labelWidth As Single = 0
        For i As Integer = 0 To widths.Length - 2
            labelWidth += widths(i)
        Next
        AddRow(band, New String() {"TOTAL", totalValue.ToString("#,##0")}, New Single() {labelWidth, widths(widths.Length - 1)}, y, True)
        Return y + 24
    End Function

    ''' <summary>
    ''' Each row is its own one-row XRTable at an absolute y. The caller must advance y by 24 per
    ''' call or rows overlap.
    ''' </summary>
    Private Shared Sub AddRow(ByVal band As Band, ByVal values As String(), ByVal widths As Single(), ByVal y As Single, ByVal bold As Boolean)
        Dim table As New XRTable() With {.LocationF = New PointF(0, y), .WidthF = 1060, .HeightF = 24}
        Dim row As New XRTableRow()
        For i As Integer = 0 To values.Length - 1
            ' Only the last cell is right-aligned, which puts numeric totals flush right.
            row.Cells.Add(Cell(values(i), widths(i), If(i = values.Length - 1, TextAlignment.MiddleRight, TextAlignment.MiddleLeft), bold))
        Next
        table.Rows.Add(row)
        band.Controls.Add(table)
    End Sub

    Private Shared Function Cell(ByVal value As String, ByVal width As Single, ByVal alignment As TextAlignment, ByVal bold As Boolean) As XRTableCell
        ' The padding gives 4 units left and right and none top or bottom, at 100 dpi, matching
        ' the report's hundredths-of-an-inch units.
        Return New XRTableCell() With {.Text = value, .WidthF = width, .Borders = BorderSide.All, .TextAlignment = alignment, .Font = New DXFont("Arial", 9, If(bold, DXFontStyle.Bold, DXFontStyle.Regular)), .Padding = New PaddingInfo(4, 4, 0, 0, 100)}
    End Function

    Private Shared Function FormatTanggal(ByVal value As Object) As String
        ' Date values and parsed text are both printed as dd-MMM-yyyy, using the current culture's
        ' month abbreviations.
        If TypeOf value Is Date Then Return CDate(value).ToString("dd-MMM-yyyy")
        Dim teks As String = Convert.ToString(value).Trim()
        Dim d As Date
        If Date.TryParseExact(teks, New String() {"d/M/yyyy", "dd/MM/yyyy", "d-M-yyyy", "dd-MM-yyyy", "yyyy-MM-dd", "yyyy-MM-dd HH:mm:ss"}, System.Globalization.CultureInfo.InvariantCulture, System.Globalization.DateTimeStyles.None, d) Then
            Return d.ToString("dd-MMM-yyyy")
        End If
        Return teks
    End Function

    Private Shared Sub AddLabel(ByVal band As Band, ByVal text As String, ByVal x As Single, ByVal y As Single, ByVal width As Single, ByVal height As Single, ByVal size As Single, ByVal alignment As TextAlignment, ByVal bold As Boolean)
        ' Labels use absolute bounds, so callers choose y values that do not overlap other
        ' controls in the band.
        band.Controls.Add(New XRLabel() With {.Text = text, .BoundsF = New RectangleF(x, y, width, height), .Font = New DXFont("Arial", size, If(bold, DXFontStyle.Bold, DXFontStyle.Regular)), .TextAlignment = alignment})
    End Sub

End Class
