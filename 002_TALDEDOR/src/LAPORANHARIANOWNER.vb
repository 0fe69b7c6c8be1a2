' Builds a landscape A4 daily owner report entirely in code from a DataSet that the caller passes
' in. The constructor sets the page geometry and fills the page header and bottom margin. It then
' appends three nested sections bound to the tables "Main", "ByAkun" and "BySalesPelanggan", and
' puts a bar chart that reads "Main" again in the report footer. Every section follows one
' pattern: a nested header with a title and grey column titles, a one-row detail table of
' expression-bound cells, and a footer row with a TOTAL label and summed columns. The helper
' functions at the end build all of these cells.
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraCharts
Imports DevExpress.Drawing
Imports DevExpress.Drawing.Printing
Imports System.Drawing

''' <summary>
''' ReportWidth (1060) is the width of every full-width label, line and table, and each section's
''' column widths are chosen to add up to it so titles, data and totals line up vertically.
''' </summary>
Public Class LAPORANHARIANOWNER
    Inherits XtraReport

    ' ========== KONSTANTA LEBAR LAPORAN ==========
    Private ReadOnly ReportWidth As Single = 1060F

    Public Sub New(ds As DataSet, tanggalAwal As Date, tanggalAkhir As Date, Optional namaPerusahaan As String = "")

        ' With no data source on the report itself, its own detail band is not repeated per row,
        ' and data appears only through the nested DetailReportBand sections and the chart. For
        ' those to resolve, ds must hold the named tables and the bracketed columns.
        DataSource = Nothing
        DisplayName = "LAPORAN HARIAN OWNER"

        ' ========== LANDSCAPE A4 ==========
        Landscape = True
        PaperKind = DXPaperKind.A4
        ' DXMargins takes left, right, top and bottom. In the report's default hundredths of an
        ' inch, landscape A4 is about 1169 wide, which leaves 1169 - 40 - 30 = 1099 for the
        ' 1060-wide content.
        Margins = New DXMargins(40, 30, 15, 25)
        Font = New DXFont("Arial", 9)

        ' ========== BAND UTAMA ==========
        Dim topMargin As New TopMarginBand() With {.HeightF = 6}
        Dim bottomMargin As New BottomMarginBand() With {.HeightF = 28}
        ' The page-level detail band has zero height, so it adds no vertical space; all tabular
        ' content lives in the nested sections.
        Dim detail As New DetailBand() With {.HeightF = 0}
        ' From the top, the 110-high header holds the company name at y 0-24 (or the report title
        ' when namaPerusahaan is empty or whitespace), the centred title at 28-54, the period at
        ' 58-78 and a rule at 86.
        Dim reportHeader As New ReportHeaderBand() With {.HeightF = 110}
        ' The 250-high footer receives the chart block from AddChart: a separator at y 0, a
        ' caption at 8 and the chart from 34 to 224.
        Dim reportFooter As New ReportFooterBand() With {.HeightF = 250}

        ' ========== TAMBAHKAN HEADER ==========
        Dim judulLabel = New XRLabel With {
            .Text = If(String.IsNullOrWhiteSpace(namaPerusahaan), "LAPORAN HARIAN OWNER", namaPerusahaan),
            .Font = New DXFont("Times New Roman", 13, DXFontStyle.Bold),
            .BoundsF = New RectangleF(0, 0, ReportWidth, 24),
            .TextAlignment = TextAlignment.MiddleLeft
        }

        Dim subJudulLabel = New XRLabel With {
            .Text = "LAPORAN HARIAN OWNER",
            .Font = New DXFont("Times New Roman", 14, DXFontStyle.Bold),
            .BoundsF = New RectangleF(0, 28, ReportWidth, 26),
            .TextAlignment = TextAlignment.MiddleCenter
        }

        Dim periodeLabel = New XRLabel With {
            .Font = New DXFont("Arial", 10, DXFontStyle.Bold),
            .BoundsF = New RectangleF(0, 58, 350, 20)
        }
        ' The comparison includes the time of day, so two values on the same calendar day with
        ' different times take the "Periode" branch. The month abbreviation from "dd-MMM-yyyy"
        ' follows the current culture.
        If tanggalAwal = tanggalAkhir Then
            periodeLabel.Text = "Tanggal : " & tanggalAwal.ToString("dd-MMM-yyyy")
        Else
            periodeLabel.Text = "Periode : " & tanggalAwal.ToString("dd-MMM-yyyy") & " s.d " & tanggalAkhir.ToString("dd-MMM-yyyy")
        End If

        Dim judulline As New XRLine With {
            .BoundsF = New RectangleF(0, 86, ReportWidth, 2)
            }

        reportHeader.Controls.AddRange({judulLabel, subJudulLabel, periodeLabel, judulline})

        ' ========== PAGE NUMBER ==========
        Dim nomorHalaman = New XRPageInfo With {
            .PageInfo = PageInfo.NumberOfTotal,
            .TextFormatString = "Hal {0} / {1}",
            .Font = New DXFont("Arial", 8),
            .BoundsF = New RectangleF(ReportWidth - 120, 4, 120, 20),
            .TextAlignment = TextAlignment.MiddleRight
        }
        ' The page counter sits in the last 120 units of the width (x 940 to 1060) inside the
        ' 28-high bottom margin and renders, for example, "Hal 2 / 5".
        bottomMargin.Controls.Add(nomorHalaman)

        ' The page-level bands are registered first, and each section method then appends its own
        ' DetailReportBand after them with Bands.Add, in the order the constructor calls them.
        Bands.AddRange({topMargin, bottomMargin, detail, reportHeader, reportFooter })

        ' ========== DETAIL REPORT 1: RINGKASAN PER SALES ==========
        AddMainSection(ds)

        ' ========== DETAIL REPORT 2: RINGKASAN PENAGIHAN PER AKUN ==========
        AddAkunSection(ds)

        ' ========== DETAIL REPORT 3: RINCIAN PENAGIHAN PER SALES / PELANGGAN ==========
        AddSalesPelangganSection(ds)

        ' ========== CHART ==========
        AddChart(reportFooter, ds)

    End Sub

    ' ============================= SECTION 1 =============================
    Private Sub AddMainSection(ds As DataSet)
        ' Binding to ds with DataMember "Main" makes the nested detail band repeat once per row of
        ' that table, and every bracketed field name below is resolved against that table's
        ' columns.
        Dim detailReport As New DetailReportBand With {
            .DataSource = ds,
            .DataMember = "Main"
        }

        ' ========== REPORT HEADER NESTED ==========
        Dim groupHeader = New ReportHeaderBand With {
            .HeightF = 48
        }

        Dim groupHeaderTitle = New XRLabel With {
            .Text = "RINGKASAN HARIAN PER SALES",
            .Font = New DXFont("Arial", 10, DXFontStyle.Bold),
            .BoundsF = New RectangleF(0, 0, ReportWidth, 20)
        }

        ' The widths add up as 50+360+215+215+220 = 1060, and the detail row and the TOTAL row
        ' below reuse the same column breakpoints.
        Dim groupHeaderTable = BuildHeaderTable(
            {"No.", "Nama Sales", "Penjualan", "Retur Penjualan", "Penagihan"},
            {50, 360, 215, 215, 220}
        )
        ' The table is placed at y 23, just under the 20-high title, so its 23-unit height ends at
        ' 46 inside the 48-high nested header.
        groupHeaderTable.LocationF = New PointF(0, 23)
        groupHeader.Controls.AddRange({groupHeaderTitle, groupHeaderTable})

        Dim detail As New DetailBand() With {
            .HeightF = 24
        }

        Dim tabelDetail As New XRTable With {
            .WidthF = ReportWidth,
            .HeightF = 24
        }

        Dim trow As New XRTableRow()
        ' [No] is read from the data table, because the report does not number the rows itself.
        trow.Cells.Add(BuildDetailCell("[No]", 50, TextAlignment.MiddleCenter))
        trow.Cells.Add(BuildDetailCell("[namasales]", 360, TextAlignment.MiddleLeft))
        ' "#,#" inserts culture-dependent group separators, so 1234567 becomes 1,234,567 in an
        ' English culture. It prints nothing for zero, because # is an optional digit.
        trow.Cells.Add(BuildDetailCell("[penjualan]", 215, TextAlignment.MiddleRight, "{0:#,#}"))
        trow.Cells.Add(BuildDetailCell("[returpenjualan]", 215, TextAlignment.MiddleRight, "{0:#,#}"))
        trow.Cells.Add(BuildDetailCell("[penagihan]", 220, TextAlignment.MiddleRight, "{0:#,#}"))
        tabelDetail.Rows.Add(trow)
        detail.Controls.Add(tabelDetail)

        ' ===== GROUP FOOTER (SUMMARY) =====
        Dim groupFooter As New GroupFooterBand() With {.HeightF = 30}
        Dim summaryTable As New XRTable With {
            .WidthF = ReportWidth,
            .HeightF = 26
        }

        Dim r As New XRTableRow
        ' TOTAL spans 410 = 50 + 360, covering the No. and Nama Sales columns, so each sum falls
        ' under its own column.
        r.Cells.Add(BuildStaticCell("TOTAL", 410, TextAlignment.MiddleLeft, True))
        ' sumSum adds the field over the summary range. BuildSummaryCell sets that range to
        ' Report, so the figure covers every row of this section.
        r.Cells.Add(BuildSummaryCell("sumSum([penjualan])", 215))
        r.Cells.Add(BuildSummaryCell("sumSum([returpenjualan])", 215))
        r.Cells.Add(BuildSummaryCell("sumSum([penagihan])", 220))
        summaryTable.Rows.Add(r)
        groupFooter.Controls.Add(summaryTable)

        ' Gabungkan semua elemen ke dalam detailReport
        detailReport.Bands.AddRange({groupHeader, detail, groupFooter})
        Bands.Add(detailReport)
    End Sub

    ' ============================= SECTION 2 =============================
    Private Sub AddAkunSection(ds As DataSet)
        ' This section uses the same layout as AddMainSection, bound to "ByAkun" with widths
        ' 50+730+280 = 1060.
        Dim detailReport As New DetailReportBand With {
            .DataSource = ds,
            .DataMember = "ByAkun"
        }

        ' ========== REPORT HEADER NESTED ==========
        Dim groupHeader = New ReportHeaderBand With {
            .HeightF = 48
        }

        Dim groupHeaderTitle = New XRLabel With {
            .Text = "RINGKASAN PENAGIHAN PER AKUN",
            .Font = New DXFont("Arial", 10, DXFontStyle.Bold),
            .BoundsF = New RectangleF(0, 0, ReportWidth, 20)
        }

        Dim groupHeaderTable = BuildHeaderTable(
            {"No.", "Nama Akun", "Total"},
            {50, 730, 280}
        )
        groupHeaderTable.LocationF = New PointF(0, 23)
        groupHeader.Controls.AddRange({groupHeaderTitle, groupHeaderTable})

        Dim detail As New DetailBand() With {
            .HeightF = 24
        }

        Dim tabelDetail As New XRTable With {
            .WidthF = ReportWidth,
            .HeightF = 24
        }

        Dim trow As New XRTableRow()
        trow.Cells.Add(BuildDetailCell("[No]", 50, TextAlignment.MiddleCenter))
        trow.Cells.Add(BuildDetailCell("[namaakun]", 730, TextAlignment.MiddleLeft))
        trow.Cells.Add(BuildDetailCell("[total]", 280, TextAlignment.MiddleRight, "{0:#,#}"))
        tabelDetail.Rows.Add(trow)
        detail.Controls.Add(tabelDetail)

        ' ===== GROUP FOOTER (SUMMARY) =====
        Dim groupFooter As New GroupFooterBand() With {.HeightF = 30}
        Dim summaryTable As New XRTable With {
            .WidthF = ReportWidth,
            .HeightF = 26
        }

        Dim r As New XRTableRow
        ' 780 = 50 + 730, so the summed value lines up under the Total column.
        r.Cells.Add(BuildStaticCell("TOTAL", 780, TextAlignment.MiddleLeft, True))
        r.Cells.Add(BuildSummaryCell("sumSum([total])", 280))
        summaryTable.Rows.Add(r)
        groupFooter.Controls.Add(summaryTable)

        ' Gabungkan semua elemen ke dalam detailReport
        detailReport.Bands.AddRange({groupHeader, detail, groupFooter})
        Bands.Add(detailReport)
    End Sub

    '===========DETAIL REPORT 3 =========
    Private Sub AddSalesPelangganSection(ds As DataSet)
        ' This section uses the same pattern, bound to "BySalesPelanggan" with widths
        ' 50+260+470+280 = 1060.
        Dim detailReport As New DetailReportBand With {
            .DataSource = ds,
            .DataMember = "BySalesPelanggan"
        }

        ' ========== REPORT HEADER NESTED ==========
        Dim groupHeader = New ReportHeaderBand With {
            .HeightF = 48
        }

        Dim groupHeaderTitle = New XRLabel With {
            .Text = "RINCIAN PENAGIHAN PER SALES / PELANGGAN",
            .Font = New DXFont("Arial", 10, DXFontStyle.Bold),
            .BoundsF = New RectangleF(0, 0, ReportWidth, 20)
        }

        Dim groupHeaderTable = BuildHeaderTable(
            {"No.", "Nama Sales", "Nama Pelanggan", "Total"},
            {50, 260, 470, 280}
        )
        groupHeaderTable.LocationF = New PointF(0, 23)
        groupHeader.Controls.AddRange({groupHeaderTitle, groupHeaderTable})

        Dim detail As New DetailBand() With {
            .HeightF = 24
        }

        Dim tabelDetail As New XRTable With {
            .WidthF = ReportWidth,
            .HeightF = 24
        }

        Dim trow As New XRTableRow()
        trow.Cells.Add(BuildDetailCell("[No]", 50, TextAlignment.MiddleCenter))
        trow.Cells.Add(BuildDetailCell("[namasales]", 260, TextAlignment.MiddleLeft))
        trow.Cells.Add(BuildDetailCell("[namapelanggan]", 470, TextAlignment.MiddleLeft))
        trow.Cells.Add(BuildDetailCell("[total]", 280, TextAlignment.MiddleRight, "{0:#,#}"))
        tabelDetail.Rows.Add(trow)
        detail.Controls.Add(tabelDetail)

        ' ===== GROUP FOOTER (SUMMARY) =====
        Dim groupFooter As New GroupFooterBand() With {.HeightF = 30}
        Dim summaryTable As New XRTable With {
            .WidthF = ReportWidth,
            .HeightF = 26
        }

        Dim r As New XRTableRow
        ' Here 780 = 50+260+470, spanning No., Nama Sales and Nama Pelanggan.
        r.Cells.Add(BuildStaticCell("TOTAL", 780, TextAlignment.MiddleLeft, True))
        r.Cells.Add(BuildSummaryCell("sumSum([total])", 280))
        summaryTable.Rows.Add(r)
        groupFooter.Controls.Add(summaryTable)

        ' Gabungkan semua elemen ke dalam detailReport
        detailReport.Bands.AddRange({groupHeader, detail, groupFooter})
        Bands.Add(detailReport)
    End Sub

    ' ============================= CHART =============================
    Private Sub AddChart(reportFooter As ReportFooterBand, ds As DataSet)
        Dim lineChart As New XRLine With {
        .BoundsF = New RectangleF(0, 0, ReportWidth, 2)
        }

        Dim lblGrafik = New XRLabel With {
        .Text = "GRAFIK PENJUALAN / RETUR / PENAGIHAN PER SALES",
        .Font = New DXFont("Arial", 10, DXFontStyle.Bold),
        .BoundsF = New RectangleF(0, 8, ReportWidth, 22)
    }

        ' The chart reads "Main", the same table as the first section, so its bars show the
        ' figures listed in that section's rows.
        Dim chart As New XRChart With {
        .BoundsF = New RectangleF(0, 34, ReportWidth, 190),
        .Borders = BorderSide.All,
        .DataSource = ds,
        .DataMember = "Main"
    }

        ' Series 1: Penjualan
        Dim seriesPenjualan As New Series("Penjualan", ViewType.Bar)
        ' All three series use namasales as the argument, so they share the X categories and each
        ' salesperson gets three bars side by side.
        seriesPenjualan.ArgumentDataMember = "namasales"
        seriesPenjualan.ValueDataMembers.AddRange({"penjualan"})

        ' Series 2: Retur Penjualan
        Dim seriesRetur As New Series("Retur", ViewType.Bar)
        seriesRetur.ArgumentDataMember = "namasales"
        seriesRetur.ValueDataMembers.AddRange({"returpenjualan"})

        ' Series 3: Penagihan
        Dim seriesPenagihan As New Series("Penagihan", ViewType.Bar)
        seriesPenagihan.ArgumentDataMember = "namasales"
        seriesPenagihan.ValueDataMembers.AddRange({"penagihan"})

        chart.Series.AddRange({seriesPenjualan, seriesRetur, seriesPenagihan})

        ' Pastikan diagram tidak null
        Dim diagram = TryCast(chart.Diagram, XYDiagram)

        ' TryCast yields Nothing when the diagram is not an XY diagram; axis formatting is then
        ' skipped and the default labels stay.
        If diagram IsNot Nothing Then
            diagram.AxisY.Label.TextPattern = "{V:#,#}"  ' Format ribuan dipisahkan pakai koma
            diagram.AxisX.Label.Angle = -35              ' Kemiringan label agar tidak bertabrakan
        End If

        ' ===== Gabungkan ke ReportFooter =====
        reportFooter.Controls.AddRange({lineChart, lblGrafik, chart})
    End Sub

    ' ============================= SIGNATURE BLOCK =============================
    Private Sub AddSignatureBlock(reportFooter As ReportFooterBand)
        ' Four equal columns of 265 (1060 / 4) start at x 0, 265, 530 and 795. The separator sits
        ' at 232, 8 above yStartSig, and the blank name lines sit 70 below it at 310.
        Dim yStartSig As Single = 240F
        Dim sigColW As Single = ReportWidth / 4

        ' Garis pembatas atas blok tanda tangan
        Dim lineSig As New XRLine With {
            .BoundsF = New RectangleF(0, yStartSig - 8, ReportWidth, 2)
            }
        reportFooter.Controls.Add(lineSig)

        Dim sigLabels() As String = {"Disetujui,", "Diperiksa,", "Diterima,", "Diserahkan,"}
        ' Index i selects both the caption and the x position, so sigLabels must hold at least
        ' four entries.
        For i As Integer = 0 To 3
            Dim sigLabel As New XRLabel With {
                .Text = sigLabels(i),
                .Font = New DXFont("Arial", 9),
                .BoundsF = New RectangleF(i * sigColW, yStartSig, sigColW, 20),
                .TextAlignment = TextAlignment.TopCenter
            }
            Dim sigName As New XRLabel With {
                .Text = "(...............................)",
                .Font = New DXFont("Arial", 9),
                .BoundsF = New RectangleF(i * sigColW, yStartSig + 70, sigColW, 20),
                .TextAlignment = TextAlignment.TopCenter
            }
            reportFooter.Controls.AddRange({sigLabel, sigName})
        Next
    End Sub

    ' ============================= HELPERS =============================
    Private Function BuildHeaderTable(ByVal titles As String(),
                                  ByVal widths As Single()) As XRTable
        ' The 23-unit height matches the y offset at which each section places this table under
        ' its title.
        Dim tbl As New XRTable With {
            .WidthF = ReportWidth,
            .HeightF = 23
        }
        Dim row As New XRTableRow()
        ' Titles and widths pair by index, so widths needs at least titles.Length entries or
        ' widths(i) throws.
        For i As Integer = 0 To titles.Length - 1
            ' PaddingInfo takes left, right, top, bottom and dpi; 4 units on each side at 100 dpi
            ' matches the report's hundredths of an inch.
            Dim cell As New XRTableCell With {
                .Text = titles(i),
                .WidthF = widths(i),
                .Font = New DXFont("Arial", 9, DXFontStyle.Bold),
                .TextAlignment = TextAlignment.MiddleCenter,
                .Borders = BorderSide.All,
                .BackColor = Color.Gainsboro,
                .Padding = New PaddingInfo(4, 4, 0, 0, 100)
            }
            row.Cells.Add(cell)
        Next
        tbl.Rows.Add(row)
        Return tbl
    End Function

    Private Function BuildDetailCell(ByVal expression As String,
                                    ByVal width As Single,
                                    ByVal align As TextAlignment,
                                    Optional ByVal format As String = "") As XRTableCell
        ' Detail cells omit the top border because the row above (the header table or the previous
        ' detail row) already draws that edge, so lines are not doubled.
        Dim cell As New XRTableCell With {
            .WidthF = width,
            .Borders = BorderSide.Left Or BorderSide.Right Or BorderSide.Bottom,
            .TextAlignment = align,
            .Font = New DXFont("Arial", 9),
            .Padding = New PaddingInfo(4, 4, 0, 0, 100)
        }
        ' The expression is evaluated in BeforePrint and written to Text for each record, so it
        ' can be a plain field such as "[total]" or any other report expression.
        cell.ExpressionBindings.Add(New ExpressionBinding("BeforePrint", "Text", expression))
        ' Only a non-empty format is applied; text columns pass none and print their values
        ' unformatted.
        If format <> "" Then : cell.TextFormatString = format : End If
        Return cell
    End Function

    Private Function BuildSummaryCell(ByVal expression As String,
                                    ByVal width As Single) As XRTableCell
        Dim cell As New XRTableCell With {
            .WidthF = width,
            .Borders = BorderSide.All,
            .TextAlignment = TextAlignment.MiddleRight,
            .Font = New DXFont("Arial", 9, DXFontStyle.Bold),
            .BackColor = Color.WhiteSmoke,
            .Padding = New PaddingInfo(4, 4, 0, 0, 100)
        }
        cell.ExpressionBindings.Add(New ExpressionBinding("BeforePrint", "Text", expression))
        ' Every summary uses "#,#", so a total of zero shows as an empty cell.
        cell.TextFormatString = "{0:#,#}"
        ' A Report running range makes the sum accumulate over all rows of the enclosing section
        ' instead of resetting per group or per page.
        cell.Summary = New XRSummary With {.Running = SummaryRunning.Report}
        Return cell
    End Function

    Private Function BuildStaticCell(ByVal text As String,
                                    ByVal width As Single,
                                    ByVal align As TextAlignment,
                                    ByVal bold As Boolean) As XRTableCell
        ' The same border, background and padding as the summary cells keep the TOTAL label
        ' visually joined to the sums in one row; bold only switches the font weight.
        Dim cell As New XRTableCell With {
            .WidthF = width,
            .Borders = BorderSide.All,
            .Text = text,
            .TextAlignment = align,
            .Font = If(bold, New DXFont("Arial", 9, DXFontStyle.Bold), New DXFont("Arial", 9)),
            .BackColor = Color.WhiteSmoke,
            .Padding = New PaddingInfo(4, 4, 0, 0, 100)
        }
        Return cell
    End Function

End Class
