' Builds and previews a landscape A4 report of purchases, purchased items, purchase returns and
' returned items for a date range. Tampilkan opens the shared connection, fills four DataTables
' through FillTable, closes the connection and then lays out a header band and one detail band.
' AddSection stacks the four sections vertically by taking a running y offset and returning the
' offset below what it placed. AddRow and AddLabel add controls at fixed positions with literal
' text, so no control is bound to a data field.
Imports DevExpress.Drawing
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraPrinting
Imports MySql.Data.MySqlClient

Public NotInheritable Class LaporanPembelianBarangHarian

    ''' <summary>
    ''' The private constructor keeps the class from being instantiated, so only the shared members
    ''' are used.
    ''' </summary>
    Private Sub New()
    End Sub

    Public Shared Sub Tampilkan(owner As IWin32Window, tanggalDari As Date, tanggalSampai As Date)
        Dim pembelianTable As New DataTable()
        Dim barangTable As New DataTable()
        Dim returPembelianTable As New DataTable()
        Dim barangReturTable As New DataTable()

        Dim namaPerusahaan As String = ""
        Dim alamat As String = ""
        Dim kota As String = ""
        Dim propinsi As String = ""

        Try
            ' FillTable uses Koneksi.sqlConnection, so the connection is opened here before any of
            ' the four queries run.
            Koneksi.bukaDB()

            FillTable(pembelianTable,
                      "SELECT kodepi, tanggalfaktur, namasupplier, total FROM vwpiheader " &
                      "WHERE tanggalfaktur >= @dari AND tanggalfaktur < DATE_ADD(@sampai, INTERVAL 1 DAY) " &
                      "ORDER BY tanggalfaktur, kodepi", tanggalDari, tanggalSampai)

            ' The GROUP BY repeats the IFNULL/NULLIF/TRIM expression, so null, empty and
            ' whitespace-only categories fall into one "(Tanpa Kategori)" group.
            FillTable(barangTable,
                      "SELECT IFNULL(NULLIF(TRIM(kategori),''),'(Tanpa Kategori)') AS kategori, kodebarang, namabarang, " &
                      "SUM(IFNULL(qty,0)) AS qty, SUM(IFNULL(hargatotal,0)) AS totalharga " &
                      "FROM vwpembeliandetail " &
                      "WHERE tanggalfaktur >= @dari AND tanggalfaktur < DATE_ADD(@sampai, INTERVAL 1 DAY) " &
                      "GROUP BY IFNULL(NULLIF(TRIM(kategori),''),'(Tanpa Kategori)'), kodebarang, namabarang " &
                      "ORDER BY kategori, namabarang", tanggalDari, tanggalSampai)

            ' The LEFT JOIN keeps returns whose supplier code has no matching supplier row, and
            ' their name shows as "(Tanpa Supplier)".
            FillTable(returPembelianTable,
                      "SELECT h.kodepr, h.tanggalfaktur, IFNULL(NULLIF(TRIM(s.namasupplier),''),'(Tanpa Supplier)') AS namasupplier, " &
                      "IFNULL(h.total,0) AS total FROM trprheader h " &
                      "LEFT JOIN mssupplier s ON s.kodesupplier=h.kodesupplier " &
                      "WHERE h.tanggalfaktur >= @dari AND h.tanggalfaktur < DATE_ADD(@sampai, INTERVAL 1 DAY) " &
                      "ORDER BY h.tanggalfaktur, h.kodepr", tanggalDari, tanggalSampai)

            FillTable(barangReturTable,
                      "SELECT IFNULL(NULLIF(TRIM(kategori),''),'(Tanpa Kategori)') AS kategori, kodebarang, namabarang, " &
                      "SUM(IFNULL(qty,0)) AS qty, SUM(IFNULL(hargatotal,0)) AS totalharga " &
                      "FROM vwdatarecordprdetail " &
                      "WHERE tanggalfaktur >= @dari AND tanggalfaktur < DATE_ADD(@sampai, INTERVAL 1 DAY) " &
                      "GROUP BY IFNULL(NULLIF(TRIM(kategori),''),'(Tanpa Kategori)'), kodebarang, namabarang " &
                      "ORDER BY kategori, namabarang", tanggalDari, tanggalSampai)
        Catch ex As Exception
            ' On any query error the message is shown and no report is built. The Finally block
            ' still closes the connection before the method exits.
            DevExpress.XtraEditors.XtraMessageBox.Show(owner, ex.Message, "Laporan Pembelian & Hutang", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        Finally
            Try
                ' Any exception thrown while closing is swallowed, so it cannot replace the
                ' original error or stop the report.
                Koneksi.TutupDB()
            Catch
            End Try
        End Try

        Koneksi.LoadPerusahaanDataForReport(namaPerusahaan, alamat, kota, propinsi)

        Dim report As New XtraReport() With {
            .Landscape = True,
            .PaperKind = DevExpress.Drawing.Printing.DXPaperKind.A4,
            .Margins = New DXMargins(35.0F, 35.0F, 20.0F, 25.0F)
        }

        Dim headerBand As New ReportHeaderBand() With {.HeightF = 90.0F}
        report.Bands.Add(headerBand)
        ' If no company name was loaded, the first header line falls back to the report title.
        AddLabel(headerBand, If(namaPerusahaan = "", "LAPORAN PEMBELIAN", namaPerusahaan), 0, 0, 1060, 24, 13, TextAlignment.MiddleLeft, True)
        AddLabel(headerBand, "LAPORAN PEMBELIAN & BARANG", 0, 28, 1060, 25, 14, TextAlignment.MiddleCenter, True)
        AddLabel(headerBand, "Periode : " & tanggalDari.ToString("dd-MMM-yyyy") & " s.d " & tanggalSampai.ToString("dd-MMM-yyyy"), 0, 58, 500, 20, 10, TextAlignment.MiddleLeft, True)

        ' The band starts at zero height and is resized to the final y offset once all sections
        ' are placed.
        Dim detailBand As New DetailBand() With {.HeightF = 0.0F}
        report.Bands.Add(detailBand)

        Dim y As Single = 0.0F
        ' In each section the column widths add up to 1060, the same width that AddRow gives every
        ' table. For example, 250+200+410+200 and 180+220+360+100+200 both equal 1060.
        y = AddSection(detailBand, "LAPORAN PEMBELIAN", {"Kode PI", "Tanggal Faktur", "Nama Supplier", "Total"}, {250.0F, 200.0F, 410.0F, 200.0F}, pembelianTable, {"kodepi", "tanggalfaktur", "namasupplier", "total"}, y)
        y += 28.0F
        y = AddSection(detailBand, "LAPORAN BARANG DIBELI", {"Kategori", "Kode Barang", "Nama Barang", "Qty", "Total Harga"}, {180.0F, 220.0F, 360.0F, 100.0F, 200.0F}, barangTable, {"kategori", "kodebarang", "namabarang", "qty", "totalharga"}, y)
        y += 28.0F
        y = AddSection(detailBand, "LAPORAN RETUR PEMBELIAN", {"Kode PR", "Tanggal Faktur", "Nama Supplier", "Total Retur"}, {250.0F, 200.0F, 410.0F, 200.0F}, returPembelianTable, {"kodepr", "tanggalfaktur", "namasupplier", "total"}, y)
        y += 28.0F
        y = AddSection(detailBand, "LAPORAN BARANG DIRETUR", {"Kategori", "Kode Barang", "Nama Barang", "Qty Retur", "Total Retur"}, {180.0F, 220.0F, 360.0F, 100.0F, 200.0F}, barangReturTable, {"kategori", "kodebarang", "namabarang", "qty", "totalharga"}, y)

        detailBand.HeightF = y

        Dim printTool As New ReportPrintTool(report, False)
        ' The preview dialog is modal, so the tool and the report are disposed only after the user
        ' closes it.
        printTool.ShowRibbonPreviewDialog()
        printTool.Dispose()
        report.Dispose()
    End Sub

    Private Shared Sub FillTable(table As DataTable, sql As String, tanggalDari As Date, tanggalSampai As Date)
        Using cmd As New MySqlCommand(sql, Koneksi.sqlConnection)
            cmd.Parameters.AddWithValue("@dari", tanggalDari.Date)
            cmd.Parameters.AddWithValue("@sampai", tanggalSampai.Date)
            Using adapter As New MySqlDataAdapter(cmd)
                adapter.Fill(table)
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' The last entry of fields is always treated as the amount column: it is formatted with
    ''' "#,##0" and summed, and DBNull counts as 0. Starting at y=0 with two rows, the title takes
    ''' 0–22, the header 22–46, the rows 46–94 and the total 94–118, so the method returns 118.
    ''' </summary>
    Private Shared Function AddSection(band As Band, title As String, headers As String(), widths As Single(), data As DataTable, fields As String(), y As Single) As Single
        AddLabel(band, title, 0, y, 1060, 22, 11, TextAlignment.MiddleLeft, True)
        y += 22.0F
        AddRow(band, headers, widths, y, True, True)
        y += 24.0F

        Dim sumTotal As Decimal = 0D
        ' An empty table gets a single message row and no TOTAL row. From y=0 this returns 70.
        If data.Rows.Count = 0 Then
            AddRow(band, {"Tidak ada data pada periode yang dipilih."}, {1060.0F}, y, False, False)
            Return y + 24.0F
        End If

        For Each row As DataRow In data.Rows
            Dim values(fields.Length - 1) As String
            For i As Integer = 0 To fields.Length - 1
                ' The date field is checked first, so a date placed in the last column would be
                ' formatted as a date and not summed.
                If fields(i) = "tanggalfaktur" Then
                    values(i) = Convert.ToDateTime(row(fields(i))).ToString("dd-MMM-yyyy")
                ElseIf i = fields.Length - 1 Then
                    Dim nilai As Decimal = If(IsDBNull(row(fields(i))), 0D, Convert.ToDecimal(row(fields(i))))
                    values(i) = nilai.ToString("#,##0")
                    sumTotal += nilai
                Else
                    values(i) = Convert.ToString(row(fields(i)))
                End If
            Next

            AddRow(band, values, widths, y, False, False)
            y += 24.0F
        Next

        ' The label cell spans every column except the last, so the sum lines up under the amount
        ' column. For example, 250+200+410 gives 860, and the sum sits in the final 200.
        Dim labelWidth As Single = 0.0F
        For i As Integer = 0 To widths.Length - 2
            labelWidth += widths(i)
        Next
        AddRow(band, {"TOTAL", sumTotal.ToString("#,##0")}, {labelWidth, widths(widths.Length - 1)}, y, True, False)

        Return y + 24.0F
    End Function

    ''' <summary>
    ''' Each row is its own one-row XRTable placed at y. widths must have at least as many entries
    ''' as values. When centered is true every cell is centered. Otherwise the last cell is
    ''' right-aligned and the rest are left-aligned, which puts "TOTAL" on the left and its amount
    ''' on the right.
    ''' </summary>
    Private Shared Sub AddRow(band As Band, values As String(), widths As Single(), y As Single, bold As Boolean, centered As Boolean)
        Dim table As New XRTable() With {
            .LocationF = New Drawing.PointF(0, y),
            .WidthF = 1060,
            .HeightF = 24
        }

        Dim row As New XRTableRow()
        For i As Integer = 0 To values.Length - 1
            Dim align As TextAlignment = TextAlignment.MiddleLeft
            If centered Then
                align = TextAlignment.MiddleCenter
            ElseIf i = values.Length - 1 Then
                align = TextAlignment.MiddleRight
            End If

            row.Cells.Add(New XRTableCell() With {
                .Text = values(i),
                .WidthF = widths(i),
                .Borders = BorderSide.All,
                .TextAlignment = align,
                .Font = New DXFont("Arial", 9, If(bold, DXFontStyle.Bold, DXFontStyle.Regular)),
                .Padding = New PaddingInfo(4.0F, 4.0F, 0.0F, 0.0F, 100.0F)
            })
        Next

        table.Rows.Add(row)
        band.Controls.Add(table)
    End Sub

    ''' <summary>
    ''' The label is placed at absolute bounds within the band, and the Arial size and weight are
    ''' chosen per call.
    ''' </summary>
    Private Shared Sub AddLabel(band As Band, text As String, x As Single, y As Single, width As Single, height As Single, size As Single, alignment As TextAlignment, bold As Boolean)
        band.Controls.Add(New XRLabel() With {
            .Text = text,
            .BoundsF = New Drawing.RectangleF(x, y, width, height),
            .Font = New DXFont("Arial", size, If(bold, DXFontStyle.Bold, DXFontStyle.Regular)),
            .TextAlignment = alignment
        })
    End Sub

End Class
