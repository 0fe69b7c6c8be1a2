Imports DevExpress.XtraReports.UI

Public Class NERACASKONTRO
    Inherits DevExpress.XtraReports.UI.XtraReport

    Public ReadOnly namaperusahaan As New DevExpress.XtraReports.Parameters.Parameter With {.Name = "namaperusahaan", .Type = GetType(String), .Visible = False}
    Public ReadOnly sampaitanggal As New DevExpress.XtraReports.Parameters.Parameter With {.Name = "sampaitanggal", .Type = GetType(Date), .Visible = False}

    Public Sub New()
        Parameters.AddRange({namaperusahaan, sampaitanggal})
        RequestParameters = False
        Landscape = True
        PaperKind = DevExpress.Drawing.Printing.DXPaperKind.A4
        Margins = New DevExpress.Drawing.DXMargins(30, 30, 30, 30)
        BuildLayout()
    End Sub

    Private Sub BuildLayout()
        Dim topMargin = New TopMarginBand With {.HeightF = 30}
        Dim bottomMargin = New BottomMarginBand With {.HeightF = 30}

        Dim reportHeader = New ReportHeaderBand With {.HeightF = 120}
        Dim pageHeader = New PageHeaderBand With {.HeightF = 30}
        Dim detail = New DetailBand With {.HeightF = 22}
        Dim reportFooter = New ReportFooterBand With {.HeightF = 28}

        Bands.AddRange({detail, topMargin, bottomMargin, reportHeader, pageHeader, reportFooter})

        Dim reportContentWidth As Single = 0.0F
        If PageWidth > 0 Then
            reportContentWidth = PageWidth - Margins.Left - Margins.Right
        Else
            reportContentWidth = 1060
        End If

        Dim pageColumnWidth = reportContentWidth / 2.0F
        Dim headerBarHeight As Single = 26

        Dim lblCompanyName = New XRLabel With {
            .BoundsF = New RectangleF(0, 0, reportContentWidth, 26),
            .Font = New DevExpress.Drawing.DXFont("Segoe UI", 14, DevExpress.Drawing.DXFontStyle.Bold),
            .TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        }
        lblCompanyName.ExpressionBindings.Add(New ExpressionBinding("BeforePrint", "Text", "[Parameters.namaperusahaan]"))

        Dim lblTitle = New XRLabel With {
            .BoundsF = New RectangleF(0, 30, reportContentWidth, 24),
            .Font = New DevExpress.Drawing.DXFont("Segoe UI", 13, DevExpress.Drawing.DXFontStyle.Bold),
            .Text = "LAPORAN NERACA (SKONTRO)",
            .TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        }

        Dim lblDescription = New XRLabel With {
            .BoundsF = New RectangleF(0, 56, reportContentWidth, 18),
            .Font = New DevExpress.Drawing.DXFont("Segoe UI", 9.5F),
            .ForeColor = Drawing.Color.DimGray,
            .Text = "Bentuk T / Skontro",
            .TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        }

        Dim lblPeriod = New XRLabel With {
            .BoundsF = New RectangleF(0, 76, reportContentWidth, 18),
            .Font = New DevExpress.Drawing.DXFont("Segoe UI", 10),
            .TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter,
            .TextFormatString = "Per {0:dd-MMM-yyyy}"
        }
        lblPeriod.ExpressionBindings.Add(New ExpressionBinding("BeforePrint", "Text", "[Parameters.sampaitanggal]"))

        Dim leftBar = New XRLabel With {
            .BoundsF = New RectangleF(0, headerBarHeight + 70, pageColumnWidth - 3, 24),
            .Font = New DevExpress.Drawing.DXFont("Segoe UI", 10.5F, DevExpress.Drawing.DXFontStyle.Bold),
            .Borders = DevExpress.XtraPrinting.BorderSide.None,
            .BackColor = Drawing.Color.FromArgb(234, 242, 255),
            .TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter,
            .Text = "AKTIVA"
        }

        Dim rightBar = New XRLabel With {
            .BoundsF = New RectangleF(pageColumnWidth + 3, headerBarHeight + 70, pageColumnWidth - 3, 24),
            .Font = New DevExpress.Drawing.DXFont("Segoe UI", 10.5F, DevExpress.Drawing.DXFontStyle.Bold),
            .Borders = DevExpress.XtraPrinting.BorderSide.None,
            .BackColor = Drawing.Color.FromArgb(236, 248, 236),
            .TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter,
            .Text = "KEWAJIBAN DAN MODAL"
        }

        reportHeader.Controls.AddRange({lblCompanyName, lblTitle, lblDescription, lblPeriod, leftBar, rightBar})

        Dim neracaSubTitle As New XRTable With {
            .BoundsF = New RectangleF(0, 0, reportContentWidth, 24),
            .Borders = DevExpress.XtraPrinting.BorderSide.Bottom,
            .BorderColor = Drawing.Color.LightGray,
            .Font = New DevExpress.Drawing.DXFont("Segoe UI", 9.25F, DevExpress.Drawing.DXFontStyle.Bold),
            .TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        }

        Dim neracaSubTitleRow = New XRTableRow()
        neracaSubTitleRow.Cells.Add(CreateHeaderCell("Kode", 0.55F))
        neracaSubTitleRow.Cells.Add(CreateHeaderCell("Nama Akun", 1.9F))
        neracaSubTitleRow.Cells.Add(CreateHeaderCell("Saldo", 1.15F))
        neracaSubTitleRow.Cells.Add(CreateHeaderCell("Kode", 0.55F))
        neracaSubTitleRow.Cells.Add(CreateHeaderCell("Nama Akun", 1.9F))
        neracaSubTitleRow.Cells.Add(CreateHeaderCell("Saldo", 1.15F))
        neracaSubTitle.Rows.Add(neracaSubTitleRow)
        pageHeader.Controls.Add(neracaSubTitle)

        Dim detailTable As New XRTable With {
            .BoundsF = New RectangleF(0, 0, reportContentWidth, 22),
            .Borders = DevExpress.XtraPrinting.BorderSide.Bottom,
            .BorderColor = Drawing.Color.Gainsboro,
            .Font = New DevExpress.Drawing.DXFont("Segoe UI", 9.2F),
            .TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        }

        Dim detailRow = New XRTableRow()
        detailRow.Cells.Add(CreateDetailCell("Iif([LeftType] == 'AKUN', [LeftKode], '')", 0.55F, DevExpress.XtraPrinting.TextAlignment.MiddleCenter))
        detailRow.Cells.Add(CreateDetailCell("[LeftNama]", 1.9F, DevExpress.XtraPrinting.TextAlignment.MiddleLeft))
        detailRow.Cells.Add(CreateDetailCell("Iif([LeftType] == 'AKUN', [LeftSaldo], Null)", 1.15F, DevExpress.XtraPrinting.TextAlignment.MiddleRight, "{0:#,##0;(#,##0);0}"))
        detailRow.Cells.Add(CreateDetailCell("Iif([RightType] == 'AKUN', [RightKode], '')", 0.55F, DevExpress.XtraPrinting.TextAlignment.MiddleCenter))
        detailRow.Cells.Add(CreateDetailCell("[RightNama]", 1.9F, DevExpress.XtraPrinting.TextAlignment.MiddleLeft))
        detailRow.Cells.Add(CreateDetailCell("Iif([RightType] == 'AKUN', Iif(StartsWith([RightKode], '2'), Abs([RightSaldo]), Iif(StartsWith([RightKode], '3'), -[RightSaldo], [RightSaldo])), Null)", 1.15F, DevExpress.XtraPrinting.TextAlignment.MiddleRight, "{0:#,##0;(#,##0);0}"))
        detailTable.Rows.Add(detailRow)
        detail.Controls.Add(detailTable)

        Dim grandTotalTable As New XRTable With {
            .BoundsF = New RectangleF(0, 4, reportContentWidth, 22),
            .Borders = DevExpress.XtraPrinting.BorderSide.Top,
            .BorderColor = Drawing.Color.Silver,
            .Font = New DevExpress.Drawing.DXFont("Segoe UI", 10, DevExpress.Drawing.DXFontStyle.Bold),
            .TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        }

        Dim grandTotalRow = New XRTableRow()
        grandTotalRow.Cells.Add(CreateHeaderCell("TOTAL AKTIVA", 2.45F, DevExpress.XtraPrinting.TextAlignment.MiddleLeft))
        grandTotalRow.Cells.Add(CreateSummaryCell("sumSum([LeftSaldo])", 1))
        grandTotalRow.Cells.Add(CreateSpacerCell(0.2F))
        grandTotalRow.Cells.Add(CreateHeaderCell("TOTAL KEWAJIBAN DAN MODAL", 2.4F, DevExpress.XtraPrinting.TextAlignment.MiddleLeft))
        grandTotalRow.Cells.Add(CreateSummaryCell("sumSum(Iif(StartsWith([RightKode], '2'), Abs([RightSaldo]), Iif(StartsWith([RightKode], '3'), -[RightSaldo], [RightSaldo])))", 1.15F))
        grandTotalTable.Rows.Add(grandTotalRow)
        reportFooter.Controls.Add(grandTotalTable)
    End Sub

    Private Function CreateHeaderCell(ByVal text As String, ByVal weight As Double, Optional ByVal alignment As DevExpress.XtraPrinting.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter) As XRTableCell
        Dim cell = New XRTableCell With {
            .Text = text,
            .Weight = weight,
            .TextAlignment = alignment,
            .BackColor = Drawing.Color.FromArgb(246, 246, 248)
        }
        Return cell
    End Function

    Private Function CreateDetailCell(ByVal expression As String, ByVal weight As Double, ByVal alignment As DevExpress.XtraPrinting.TextAlignment, Optional ByVal formatString As String = Nothing) As XRTableCell
        Dim cell = New XRTableCell With {
            .Weight = weight,
            .TextAlignment = alignment
        }
        cell.ExpressionBindings.Add(New ExpressionBinding("BeforePrint", "Text", expression))
        Dim side = If(expression.Contains("[Right"), "Right", "Left")
        cell.ExpressionBindings.Add(New ExpressionBinding("BeforePrint", "Font.Bold", "Iif([" & side & "Type] == 'JUDUL' Or [" & side & "Type] == 'SUBJUDUL', True, False)"))
        If Not String.IsNullOrWhiteSpace(formatString) Then
            cell.TextFormatString = formatString
        End If
        Return cell
    End Function

    Private Function CreateSummaryCell(ByVal expression As String, ByVal weight As Double) As XRTableCell
        Dim summaryCell = New XRTableCell With {
            .Weight = weight,
            .TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight,
            .BackColor = Drawing.Color.FromArgb(246, 246, 248),
            .TextFormatString = "{0:#,##0;(#,##0);0}"
        }
        summaryCell.ExpressionBindings.Add(New ExpressionBinding("BeforePrint", "Text", expression))
        summaryCell.Summary = New XRSummary With {
            .Running = DevExpress.XtraReports.UI.SummaryRunning.Report
        }
        Return summaryCell
    End Function

    Private Function CreateSpacerCell(ByVal weight As Double) As XRTableCell
        Dim spacerCell = New XRTableCell With {
            .Weight = weight
        }
        spacerCell.Text = ""
        spacerCell.BackColor = Drawing.Color.Transparent
        spacerCell.Borders = DevExpress.XtraPrinting.BorderSide.None
        Return spacerCell
    End Function
End Class
