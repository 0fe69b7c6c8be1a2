<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Public Class LPOMSETSALESPERBULAN
    Inherits DevExpress.XtraReports.UI.XtraReport

    'XtraReport overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Report Designer
    'It can be modified using the Report Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        components = New ComponentModel.Container()
        Dim selectQuery1 As DevExpress.DataAccess.Sql.SelectQuery = New DevExpress.DataAccess.Sql.SelectQuery()
        Dim column1 As DevExpress.DataAccess.Sql.Column = New DevExpress.DataAccess.Sql.Column()
        Dim columnExpression1 As DevExpress.DataAccess.Sql.ColumnExpression = New DevExpress.DataAccess.Sql.ColumnExpression()
        Dim table1 As DevExpress.DataAccess.Sql.Table = New DevExpress.DataAccess.Sql.Table()
        Dim column2 As DevExpress.DataAccess.Sql.Column = New DevExpress.DataAccess.Sql.Column()
        Dim columnExpression2 As DevExpress.DataAccess.Sql.ColumnExpression = New DevExpress.DataAccess.Sql.ColumnExpression()
        Dim column3 As DevExpress.DataAccess.Sql.Column = New DevExpress.DataAccess.Sql.Column()
        Dim columnExpression3 As DevExpress.DataAccess.Sql.ColumnExpression = New DevExpress.DataAccess.Sql.ColumnExpression()
        Dim column4 As DevExpress.DataAccess.Sql.Column = New DevExpress.DataAccess.Sql.Column()
        Dim columnExpression4 As DevExpress.DataAccess.Sql.ColumnExpression = New DevExpress.DataAccess.Sql.ColumnExpression()
        Dim column5 As DevExpress.DataAccess.Sql.Column = New DevExpress.DataAccess.Sql.Column()
        Dim columnExpression5 As DevExpress.DataAccess.Sql.ColumnExpression = New DevExpress.DataAccess.Sql.ColumnExpression()
        Dim column6 As DevExpress.DataAccess.Sql.Column = New DevExpress.DataAccess.Sql.Column()
        Dim columnExpression6 As DevExpress.DataAccess.Sql.ColumnExpression = New DevExpress.DataAccess.Sql.ColumnExpression()
        Dim column7 As DevExpress.DataAccess.Sql.Column = New DevExpress.DataAccess.Sql.Column()
        Dim columnExpression7 As DevExpress.DataAccess.Sql.ColumnExpression = New DevExpress.DataAccess.Sql.ColumnExpression()
        Dim column8 As DevExpress.DataAccess.Sql.Column = New DevExpress.DataAccess.Sql.Column()
        Dim columnExpression8 As DevExpress.DataAccess.Sql.ColumnExpression = New DevExpress.DataAccess.Sql.ColumnExpression()
        Dim column9 As DevExpress.DataAccess.Sql.Column = New DevExpress.DataAccess.Sql.Column()
        Dim columnExpression9 As DevExpress.DataAccess.Sql.ColumnExpression = New DevExpress.DataAccess.Sql.ColumnExpression()
        Dim column10 As DevExpress.DataAccess.Sql.Column = New DevExpress.DataAccess.Sql.Column()
        Dim columnExpression10 As DevExpress.DataAccess.Sql.ColumnExpression = New DevExpress.DataAccess.Sql.ColumnExpression()
        Dim column11 As DevExpress.DataAccess.Sql.Column = New DevExpress.DataAccess.Sql.Column()
        Dim columnExpression11 As DevExpress.DataAccess.Sql.ColumnExpression = New DevExpress.DataAccess.Sql.ColumnExpression()
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(LPOMSETSALESPERBULAN))
        Dim xrSummary1 As DevExpress.XtraReports.UI.XRSummary = New DevExpress.XtraReports.UI.XRSummary()
        Dim xrSummary2 As DevExpress.XtraReports.UI.XRSummary = New DevExpress.XtraReports.UI.XRSummary()
        Dim xrSummary3 As DevExpress.XtraReports.UI.XRSummary = New DevExpress.XtraReports.UI.XRSummary()
        Dim xrSummary4 As DevExpress.XtraReports.UI.XRSummary = New DevExpress.XtraReports.UI.XRSummary()
        TopMargin = New DevExpress.XtraReports.UI.TopMarginBand()
        BottomMargin = New DevExpress.XtraReports.UI.BottomMarginBand()
        pageInfo1 = New DevExpress.XtraReports.UI.XRPageInfo()
        pageInfo2 = New DevExpress.XtraReports.UI.XRPageInfo()
        ReportHeader = New DevExpress.XtraReports.UI.ReportHeaderBand()
        label1 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel1 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel2 = New DevExpress.XtraReports.UI.XRLabel()
        GroupHeader1 = New DevExpress.XtraReports.UI.GroupHeaderBand()
        XrLabel4 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel3 = New DevExpress.XtraReports.UI.XRLabel()
        GroupHeader2 = New DevExpress.XtraReports.UI.GroupHeaderBand()
        XrLabel8 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel7 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel6 = New DevExpress.XtraReports.UI.XRLabel()
        XrLine2 = New DevExpress.XtraReports.UI.XRLine()
        XrLine1 = New DevExpress.XtraReports.UI.XRLine()
        Detail = New DevExpress.XtraReports.UI.DetailBand()
        GroupFooter1 = New DevExpress.XtraReports.UI.GroupFooterBand()
        SqlDataSource1 = New DevExpress.DataAccess.Sql.SqlDataSource(components)
        Title = New DevExpress.XtraReports.UI.XRControlStyle()
        GroupCaption1 = New DevExpress.XtraReports.UI.XRControlStyle()
        GroupData1 = New DevExpress.XtraReports.UI.XRControlStyle()
        DetailCaption1 = New DevExpress.XtraReports.UI.XRControlStyle()
        DetailData1 = New DevExpress.XtraReports.UI.XRControlStyle()
        GroupFooterBackground3 = New DevExpress.XtraReports.UI.XRControlStyle()
        DetailData3_Odd = New DevExpress.XtraReports.UI.XRControlStyle()
        PageInfo = New DevExpress.XtraReports.UI.XRControlStyle()
        namaperusahaan = New DevExpress.XtraReports.Parameters.Parameter()
        filter = New DevExpress.XtraReports.Parameters.Parameter()
        tahun = New DevExpress.XtraReports.UI.CalculatedField()
        bulan = New DevExpress.XtraReports.UI.CalculatedField()
        GroupHeader3 = New DevExpress.XtraReports.UI.GroupHeaderBand()
        XrLabel5 = New DevExpress.XtraReports.UI.XRLabel()
        GroupHeader4 = New DevExpress.XtraReports.UI.GroupHeaderBand()
        GroupFooter2 = New DevExpress.XtraReports.UI.GroupFooterBand()
        XrLabel10 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel9 = New DevExpress.XtraReports.UI.XRLabel()
        GroupFooter3 = New DevExpress.XtraReports.UI.GroupFooterBand()
        XrLabel11 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel12 = New DevExpress.XtraReports.UI.XRLabel()
        XrLine4 = New DevExpress.XtraReports.UI.XRLine()
        XrLine3 = New DevExpress.XtraReports.UI.XRLine()
        GroupFooter4 = New DevExpress.XtraReports.UI.GroupFooterBand()
        XrLine6 = New DevExpress.XtraReports.UI.XRLine()
        XrLabel14 = New DevExpress.XtraReports.UI.XRLabel()
        XrLine5 = New DevExpress.XtraReports.UI.XRLine()
        XrLabel13 = New DevExpress.XtraReports.UI.XRLabel()
        ReportFooter = New DevExpress.XtraReports.UI.ReportFooterBand()
        XrLine8 = New DevExpress.XtraReports.UI.XRLine()
        XrLabel18 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel19 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel20 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel15 = New DevExpress.XtraReports.UI.XRLabel()
        XrLine7 = New DevExpress.XtraReports.UI.XRLine()
        XrLabel16 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel17 = New DevExpress.XtraReports.UI.XRLabel()
        CType(Me, ComponentModel.ISupportInitialize).BeginInit()
        '
        'TopMargin
        '
        TopMargin.HeightF = 38.0F
        TopMargin.Name = "TopMargin"
        '
        'BottomMargin
        '
        BottomMargin.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {pageInfo1, pageInfo2})
        BottomMargin.HeightF = 47.0F
        BottomMargin.Name = "BottomMargin"
        '
        'pageInfo1
        '
        pageInfo1.LocationFloat = New DevExpress.Utils.PointFloat(0.0F, 0.0F)
        pageInfo1.Name = "pageInfo1"
        pageInfo1.PageInfo = DevExpress.XtraPrinting.PageInfo.DateTime
        pageInfo1.SizeF = New Drawing.SizeF(325.0F, 23.0F)
        pageInfo1.StyleName = "PageInfo"
        '
        'pageInfo2
        '
        pageInfo2.LocationFloat = New DevExpress.Utils.PointFloat(439.0F, 0.0F)
        pageInfo2.Name = "pageInfo2"
        pageInfo2.SizeF = New Drawing.SizeF(325.0F, 23.0F)
        pageInfo2.StyleName = "PageInfo"
        pageInfo2.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight
        pageInfo2.TextFormatString = "Page {0} of {1}"
        '
        'ReportHeader
        '
        ReportHeader.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {label1, XrLabel1, XrLabel2})
        ReportHeader.HeightF = 97.36104F
        ReportHeader.Name = "ReportHeader"
        '
        'label1
        '
        label1.LocationFloat = New DevExpress.Utils.PointFloat(0.0F, 33.33333F)
        label1.Name = "label1"
        label1.SizeF = New Drawing.SizeF(772.0F, 24.19433F)
        label1.StyleName = "Title"
        label1.StylePriority.UseTextAlignment = False
        label1.Text = "LAPORAN OMSET PELANGGAN PER BULAN"
        label1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'XrLabel1
        '
        XrLabel1.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "?namaperusahaan")})
        XrLabel1.Font = New DevExpress.Drawing.DXFont("Arial", 12.0F, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel1.LocationFloat = New DevExpress.Utils.PointFloat(0.0F, 0.0F)
        XrLabel1.Multiline = True
        XrLabel1.Name = "XrLabel1"
        XrLabel1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0F)
        XrLabel1.SizeF = New Drawing.SizeF(397.9167F, 23.0F)
        XrLabel1.StylePriority.UseFont = False
        XrLabel1.Text = "XrLabel1"
        '
        'XrLabel2
        '
        XrLabel2.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "?filter")})
        XrLabel2.LocationFloat = New DevExpress.Utils.PointFloat(0.0F, 57.52765F)
        XrLabel2.Multiline = True
        XrLabel2.Name = "XrLabel2"
        XrLabel2.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0F)
        XrLabel2.SizeF = New Drawing.SizeF(772.0F, 20.0F)
        XrLabel2.StylePriority.UseTextAlignment = False
        XrLabel2.Text = "XrLabel2"
        XrLabel2.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'GroupHeader1
        '
        GroupHeader1.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrLabel4, XrLabel3})
        GroupHeader1.GroupFields.AddRange(New DevExpress.XtraReports.UI.GroupField() {New DevExpress.XtraReports.UI.GroupField("kodesales", DevExpress.XtraReports.UI.XRColumnSortOrder.Ascending)})
        GroupHeader1.GroupUnion = DevExpress.XtraReports.UI.GroupUnion.WithFirstDetail
        GroupHeader1.HeightF = 23.0F
        GroupHeader1.Level = 3
        GroupHeader1.Name = "GroupHeader1"
        '
        'XrLabel4
        '
        XrLabel4.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[namasales]")})
        XrLabel4.Font = New DevExpress.Drawing.DXFont("Arial", 9.75F, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel4.LocationFloat = New DevExpress.Utils.PointFloat(100.0F, 0.0F)
        XrLabel4.Multiline = True
        XrLabel4.Name = "XrLabel4"
        XrLabel4.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0F)
        XrLabel4.SizeF = New Drawing.SizeF(297.9167F, 23.0F)
        XrLabel4.StylePriority.UseFont = False
        XrLabel4.Text = "XrLabel4"
        '
        'XrLabel3
        '
        XrLabel3.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[kodesales]")})
        XrLabel3.Font = New DevExpress.Drawing.DXFont("Arial", 9.75F, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel3.LocationFloat = New DevExpress.Utils.PointFloat(0.0F, 0.0F)
        XrLabel3.Multiline = True
        XrLabel3.Name = "XrLabel3"
        XrLabel3.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0F)
        XrLabel3.SizeF = New Drawing.SizeF(100.0F, 23.0F)
        XrLabel3.StylePriority.UseFont = False
        XrLabel3.Text = "XrLabel3"
        '
        'GroupHeader2
        '
        GroupHeader2.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrLabel8, XrLabel7, XrLabel6, XrLine2, XrLine1})
        GroupHeader2.GroupUnion = DevExpress.XtraReports.UI.GroupUnion.WithFirstDetail
        GroupHeader2.HeightF = 25.83332F
        GroupHeader2.Level = 4
        GroupHeader2.Name = "GroupHeader2"
        '
        'XrLabel8
        '
        XrLabel8.LocationFloat = New DevExpress.Utils.PointFloat(397.9167F, 3.208319F)
        XrLabel8.Multiline = True
        XrLabel8.Name = "XrLabel8"
        XrLabel8.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0F)
        XrLabel8.SizeF = New Drawing.SizeF(151.0417F, 19.41668F)
        XrLabel8.StylePriority.UseTextAlignment = False
        XrLabel8.Text = "Total"
        XrLabel8.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'XrLabel7
        '
        XrLabel7.LocationFloat = New DevExpress.Utils.PointFloat(100.0001F, 3.208319F)
        XrLabel7.Multiline = True
        XrLabel7.Name = "XrLabel7"
        XrLabel7.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0F)
        XrLabel7.SizeF = New Drawing.SizeF(297.9166F, 19.41668F)
        XrLabel7.Text = "Nama Sales"
        '
        'XrLabel6
        '
        XrLabel6.LocationFloat = New DevExpress.Utils.PointFloat(6.357829E-05F, 3.208319F)
        XrLabel6.Multiline = True
        XrLabel6.Name = "XrLabel6"
        XrLabel6.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0F)
        XrLabel6.SizeF = New Drawing.SizeF(100.0F, 19.41668F)
        XrLabel6.Text = "Kode"
        '
        'XrLine2
        '
        XrLine2.LocationFloat = New DevExpress.Utils.PointFloat(6.103516E-05F, 22.625F)
        XrLine2.Name = "XrLine2"
        XrLine2.SizeF = New Drawing.SizeF(548.9583F, 3.208319F)
        '
        'XrLine1
        '
        XrLine1.LocationFloat = New DevExpress.Utils.PointFloat(0.0F, 0.0F)
        XrLine1.Name = "XrLine1"
        XrLine1.SizeF = New Drawing.SizeF(548.9583F, 3.208319F)
        '
        'Detail
        '
        Detail.HeightF = 0.0F
        Detail.Name = "Detail"
        '
        'GroupFooter1
        '
        GroupFooter1.GroupUnion = DevExpress.XtraReports.UI.GroupFooterUnion.WithLastDetail
        GroupFooter1.HeightF = 0.0F
        GroupFooter1.Name = "GroupFooter1"
        '
        'SqlDataSource1
        '
        SqlDataSource1.ConnectionName = "203.0.113.10_norrilioi_norrilioppn_Connection"
        SqlDataSource1.Name = "SqlDataSource1"
        columnExpression1.ColumnName = "kodesi"
        table1.Name = "vwomsetheader"
        columnExpression1.Table = table1
        column1.Expression = columnExpression1
        columnExpression2.ColumnName = "tanggalfaktur"
        columnExpression2.Table = table1
        column2.Expression = columnExpression2
        columnExpression3.ColumnName = "kodepelanggan"
        columnExpression3.Table = table1
        column3.Expression = columnExpression3
        columnExpression4.ColumnName = "namapelanggan"
        columnExpression4.Table = table1
        column4.Expression = columnExpression4
        columnExpression5.ColumnName = "kodesales"
        columnExpression5.Table = table1
        column5.Expression = columnExpression5
        columnExpression6.ColumnName = "namasales"
        columnExpression6.Table = table1
        column6.Expression = columnExpression6
        columnExpression7.ColumnName = "subtotal"
        columnExpression7.Table = table1
        column7.Expression = columnExpression7
        columnExpression8.ColumnName = "pajak"
        columnExpression8.Table = table1
        column8.Expression = columnExpression8
        columnExpression9.ColumnName = "total"
        columnExpression9.Table = table1
        column9.Expression = columnExpression9
        columnExpression10.ColumnName = "status"
        columnExpression10.Table = table1
        column10.Expression = columnExpression10
        columnExpression11.ColumnName = "kodedivisi"
        columnExpression11.Table = table1
        column11.Expression = columnExpression11
        selectQuery1.Columns.Add(column1)
        selectQuery1.Columns.Add(column2)
        selectQuery1.Columns.Add(column3)
        selectQuery1.Columns.Add(column4)
        selectQuery1.Columns.Add(column5)
        selectQuery1.Columns.Add(column6)
        selectQuery1.Columns.Add(column7)
        selectQuery1.Columns.Add(column8)
        selectQuery1.Columns.Add(column9)
        selectQuery1.Columns.Add(column10)
        selectQuery1.Columns.Add(column11)
        selectQuery1.Name = "vwomsetheader"
        selectQuery1.Tables.Add(table1)
        SqlDataSource1.Queries.AddRange(New DevExpress.DataAccess.Sql.SqlQuery() {selectQuery1})
        SqlDataSource1.ResultSchemaSerializable = resources.GetString("SqlDataSource1.ResultSchemaSerializable")
        '
        'Title
        '
        Title.BackColor = Drawing.Color.Transparent
        Title.BorderColor = Drawing.Color.Black
        Title.Borders = DevExpress.XtraPrinting.BorderSide.None
        Title.BorderWidth = 1.0F
        Title.Font = New DevExpress.Drawing.DXFont("Arial", 14.25F)
        Title.ForeColor = Drawing.Color.FromArgb(CByte(75), CByte(75), CByte(75))
        Title.Name = "Title"
        Title.Padding = New DevExpress.XtraPrinting.PaddingInfo(6, 6, 0, 0, 100.0F)
        '
        'GroupCaption1
        '
        GroupCaption1.BackColor = Drawing.Color.FromArgb(CByte(75), CByte(75), CByte(75))
        GroupCaption1.BorderColor = Drawing.Color.White
        GroupCaption1.Borders = DevExpress.XtraPrinting.BorderSide.Bottom
        GroupCaption1.BorderWidth = 2.0F
        GroupCaption1.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F, DevExpress.Drawing.DXFontStyle.Bold)
        GroupCaption1.ForeColor = Drawing.Color.FromArgb(CByte(228), CByte(228), CByte(228))
        GroupCaption1.Name = "GroupCaption1"
        GroupCaption1.Padding = New DevExpress.XtraPrinting.PaddingInfo(6, 2, 0, 0, 100.0F)
        GroupCaption1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'GroupData1
        '
        GroupData1.BackColor = Drawing.Color.FromArgb(CByte(75), CByte(75), CByte(75))
        GroupData1.BorderColor = Drawing.Color.White
        GroupData1.Borders = DevExpress.XtraPrinting.BorderSide.Bottom
        GroupData1.BorderWidth = 2.0F
        GroupData1.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F, DevExpress.Drawing.DXFontStyle.Bold)
        GroupData1.ForeColor = Drawing.Color.White
        GroupData1.Name = "GroupData1"
        GroupData1.Padding = New DevExpress.XtraPrinting.PaddingInfo(6, 2, 0, 0, 100.0F)
        GroupData1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'DetailCaption1
        '
        DetailCaption1.BackColor = Drawing.Color.FromArgb(CByte(75), CByte(75), CByte(75))
        DetailCaption1.BorderColor = Drawing.Color.White
        DetailCaption1.Borders = DevExpress.XtraPrinting.BorderSide.Left
        DetailCaption1.BorderWidth = 2.0F
        DetailCaption1.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F, DevExpress.Drawing.DXFontStyle.Bold)
        DetailCaption1.ForeColor = Drawing.Color.White
        DetailCaption1.Name = "DetailCaption1"
        DetailCaption1.Padding = New DevExpress.XtraPrinting.PaddingInfo(6, 6, 0, 0, 100.0F)
        DetailCaption1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'DetailData1
        '
        DetailData1.BorderColor = Drawing.Color.Transparent
        DetailData1.Borders = DevExpress.XtraPrinting.BorderSide.Left
        DetailData1.BorderWidth = 2.0F
        DetailData1.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F)
        DetailData1.ForeColor = Drawing.Color.Black
        DetailData1.Name = "DetailData1"
        DetailData1.Padding = New DevExpress.XtraPrinting.PaddingInfo(6, 6, 0, 0, 100.0F)
        DetailData1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'GroupFooterBackground3
        '
        GroupFooterBackground3.BackColor = Drawing.Color.FromArgb(CByte(131), CByte(131), CByte(131))
        GroupFooterBackground3.BorderColor = Drawing.Color.White
        GroupFooterBackground3.Borders = DevExpress.XtraPrinting.BorderSide.Bottom
        GroupFooterBackground3.BorderWidth = 2.0F
        GroupFooterBackground3.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F, DevExpress.Drawing.DXFontStyle.Bold)
        GroupFooterBackground3.ForeColor = Drawing.Color.FromArgb(CByte(228), CByte(228), CByte(228))
        GroupFooterBackground3.Name = "GroupFooterBackground3"
        GroupFooterBackground3.Padding = New DevExpress.XtraPrinting.PaddingInfo(6, 2, 0, 0, 100.0F)
        GroupFooterBackground3.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'DetailData3_Odd
        '
        DetailData3_Odd.BackColor = Drawing.Color.FromArgb(CByte(231), CByte(231), CByte(231))
        DetailData3_Odd.BorderColor = Drawing.Color.Transparent
        DetailData3_Odd.Borders = DevExpress.XtraPrinting.BorderSide.None
        DetailData3_Odd.BorderWidth = 1.0F
        DetailData3_Odd.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F)
        DetailData3_Odd.ForeColor = Drawing.Color.Black
        DetailData3_Odd.Name = "DetailData3_Odd"
        DetailData3_Odd.Padding = New DevExpress.XtraPrinting.PaddingInfo(6, 6, 0, 0, 100.0F)
        DetailData3_Odd.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'PageInfo
        '
        PageInfo.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F, DevExpress.Drawing.DXFontStyle.Bold)
        PageInfo.ForeColor = Drawing.Color.FromArgb(CByte(75), CByte(75), CByte(75))
        PageInfo.Name = "PageInfo"
        PageInfo.Padding = New DevExpress.XtraPrinting.PaddingInfo(6, 6, 0, 0, 100.0F)
        '
        'namaperusahaan
        '
        namaperusahaan.Description = "namaperusahaan"
        namaperusahaan.Name = "namaperusahaan"
        '
        'filter
        '
        filter.Description = "filter"
        filter.Name = "filter"
        '
        'tahun
        '
        tahun.DataMember = "vwomsetheader"
        tahun.Expression = "[tahun]"
        tahun.Name = "tahun"
        '
        'bulan
        '
        bulan.DataMember = "vwomsetheader"
        bulan.Expression = "[bulan]"
        bulan.Name = "bulan"
        '
        'GroupHeader3
        '
        GroupHeader3.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrLabel5})
        GroupHeader3.GroupFields.AddRange(New DevExpress.XtraReports.UI.GroupField() {New DevExpress.XtraReports.UI.GroupField("tahun", DevExpress.XtraReports.UI.XRColumnSortOrder.Ascending)})
        GroupHeader3.HeightF = 23.0F
        GroupHeader3.Level = 2
        GroupHeader3.Name = "GroupHeader3"
        '
        'XrLabel5
        '
        XrLabel5.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[tahun]")})
        XrLabel5.Font = New DevExpress.Drawing.DXFont("Arial", 9.75F, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel5.LocationFloat = New DevExpress.Utils.PointFloat(246.8749F, 0.0F)
        XrLabel5.Multiline = True
        XrLabel5.Name = "XrLabel5"
        XrLabel5.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0F)
        XrLabel5.SizeF = New Drawing.SizeF(151.0417F, 23.0F)
        XrLabel5.StylePriority.UseFont = False
        XrLabel5.StylePriority.UseTextAlignment = False
        XrLabel5.Text = "XrLabel5"
        XrLabel5.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'GroupHeader4
        '
        GroupHeader4.GroupFields.AddRange(New DevExpress.XtraReports.UI.GroupField() {New DevExpress.XtraReports.UI.GroupField("bulan", DevExpress.XtraReports.UI.XRColumnSortOrder.Ascending)})
        GroupHeader4.HeightF = 0.0F
        GroupHeader4.Level = 1
        GroupHeader4.Name = "GroupHeader4"
        '
        'GroupFooter2
        '
        GroupFooter2.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrLabel10, XrLabel9})
        GroupFooter2.HeightF = 23.0F
        GroupFooter2.Level = 1
        GroupFooter2.Name = "GroupFooter2"
        '
        'XrLabel10
        '
        XrLabel10.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "sumSum([total])")})
        XrLabel10.LocationFloat = New DevExpress.Utils.PointFloat(397.9167F, 0.0F)
        XrLabel10.Multiline = True
        XrLabel10.Name = "XrLabel10"
        XrLabel10.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0F)
        XrLabel10.SizeF = New Drawing.SizeF(151.0417F, 23.0F)
        xrSummary1.Running = DevExpress.XtraReports.UI.SummaryRunning.Group
        XrLabel10.Summary = xrSummary1
        XrLabel10.Text = "XrLabel10"
        XrLabel10.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight
        XrLabel10.TextFormatString = "{0:#,#}"
        '
        'XrLabel9
        '
        XrLabel9.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[bulan]")})
        XrLabel9.LocationFloat = New DevExpress.Utils.PointFloat(246.8749F, 0.0F)
        XrLabel9.Multiline = True
        XrLabel9.Name = "XrLabel9"
        XrLabel9.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0F)
        XrLabel9.SizeF = New Drawing.SizeF(151.0417F, 23.0F)
        XrLabel9.StylePriority.UseTextAlignment = False
        XrLabel9.Text = "XrLabel9"
        XrLabel9.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight
        '
        'GroupFooter3
        '
        GroupFooter3.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrLabel11, XrLabel12, XrLine4, XrLine3})
        GroupFooter3.HeightF = 30.22232F
        GroupFooter3.Level = 2
        GroupFooter3.Name = "GroupFooter3"
        '
        'XrLabel11
        '
        XrLabel11.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "sumSum([total])")})
        XrLabel11.Font = New DevExpress.Drawing.DXFont("Arial", 9.75F, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel11.LocationFloat = New DevExpress.Utils.PointFloat(397.9167F, 3.208287F)
        XrLabel11.Multiline = True
        XrLabel11.Name = "XrLabel11"
        XrLabel11.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0F)
        XrLabel11.SizeF = New Drawing.SizeF(151.0416F, 22.25005F)
        XrLabel11.StylePriority.UseFont = False
        xrSummary2.IgnoreNullValues = True
        xrSummary2.Running = DevExpress.XtraReports.UI.SummaryRunning.Group
        XrLabel11.Summary = xrSummary2
        XrLabel11.Text = "XrLabel10"
        XrLabel11.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight
        XrLabel11.TextFormatString = "{0:#,#}"
        '
        'XrLabel12
        '
        XrLabel12.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[tahun]")})
        XrLabel12.Font = New DevExpress.Drawing.DXFont("Arial", 9.75F, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel12.LocationFloat = New DevExpress.Utils.PointFloat(232.295F, 3.208287F)
        XrLabel12.Multiline = True
        XrLabel12.Name = "XrLabel12"
        XrLabel12.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0F)
        XrLabel12.SizeF = New Drawing.SizeF(165.6216F, 22.25005F)
        XrLabel12.StylePriority.UseFont = False
        XrLabel12.Text = "XrLabel5"
        XrLabel12.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight
        XrLabel12.TextFormatString = "Total {0}"
        '
        'XrLine4
        '
        XrLine4.LocationFloat = New DevExpress.Utils.PointFloat(6.357829E-05F, 25.45834F)
        XrLine4.Name = "XrLine4"
        XrLine4.SizeF = New Drawing.SizeF(548.9583F, 3.208319F)
        '
        'XrLine3
        '
        XrLine3.LocationFloat = New DevExpress.Utils.PointFloat(6.357829E-05F, 0.0F)
        XrLine3.Name = "XrLine3"
        XrLine3.SizeF = New Drawing.SizeF(548.9583F, 3.208319F)
        '
        'GroupFooter4
        '
        GroupFooter4.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrLine6, XrLabel14, XrLine5, XrLabel13})
        GroupFooter4.HeightF = 79.16666F
        GroupFooter4.Level = 3
        GroupFooter4.Name = "GroupFooter4"
        '
        'XrLine6
        '
        XrLine6.LocationFloat = New DevExpress.Utils.PointFloat(0.00333786F, 25.45834F)
        XrLine6.Name = "XrLine6"
        XrLine6.SizeF = New Drawing.SizeF(548.9583F, 3.208319F)
        '
        'XrLabel14
        '
        XrLabel14.BackColor = Drawing.Color.FromArgb(CByte(224), CByte(224), CByte(224))
        XrLabel14.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[namasales]")})
        XrLabel14.Font = New DevExpress.Drawing.DXFont("Arial", 9.75F, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel14.LocationFloat = New DevExpress.Utils.PointFloat(0.00333786F, 3.208287F)
        XrLabel14.Multiline = True
        XrLabel14.Name = "XrLabel14"
        XrLabel14.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0F)
        XrLabel14.SizeF = New Drawing.SizeF(397.9165F, 22.25005F)
        XrLabel14.StylePriority.UseBackColor = False
        XrLabel14.StylePriority.UseFont = False
        XrLabel14.Text = "XrLabel5"
        XrLabel14.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight
        XrLabel14.TextFormatString = "Total {0}"
        '
        'XrLine5
        '
        XrLine5.LocationFloat = New DevExpress.Utils.PointFloat(0.00333786F, 0.0F)
        XrLine5.Name = "XrLine5"
        XrLine5.SizeF = New Drawing.SizeF(548.9583F, 3.208319F)
        '
        'XrLabel13
        '
        XrLabel13.BackColor = Drawing.Color.FromArgb(CByte(224), CByte(224), CByte(224))
        XrLabel13.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "sumSum([total])")})
        XrLabel13.Font = New DevExpress.Drawing.DXFont("Arial", 9.75F, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel13.LocationFloat = New DevExpress.Utils.PointFloat(397.92F, 3.208287F)
        XrLabel13.Multiline = True
        XrLabel13.Name = "XrLabel13"
        XrLabel13.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0F)
        XrLabel13.SizeF = New Drawing.SizeF(151.0416F, 22.25005F)
        XrLabel13.StylePriority.UseBackColor = False
        XrLabel13.StylePriority.UseFont = False
        xrSummary3.IgnoreNullValues = True
        xrSummary3.Running = DevExpress.XtraReports.UI.SummaryRunning.Group
        XrLabel13.Summary = xrSummary3
        XrLabel13.Text = "XrLabel10"
        XrLabel13.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight
        XrLabel13.TextFormatString = "{0:#,#}"
        '
        'ReportFooter
        '
        ReportFooter.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrLine8, XrLabel18, XrLabel19, XrLabel20, XrLabel15, XrLine7, XrLabel16, XrLabel17})
        ReportFooter.HeightF = 132.1666F
        ReportFooter.Name = "ReportFooter"
        '
        'XrLine8
        '
        XrLine8.LocationFloat = New DevExpress.Utils.PointFloat(0.0F, 0.0F)
        XrLine8.Name = "XrLine8"
        XrLine8.SizeF = New Drawing.SizeF(548.9583F, 3.208319F)
        '
        'XrLabel18
        '
        XrLabel18.LocationFloat = New DevExpress.Utils.PointFloat(107.2884F, 42.24052F)
        XrLabel18.Multiline = True
        XrLabel18.Name = "XrLabel18"
        XrLabel18.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0F)
        XrLabel18.SizeF = New Drawing.SizeF(151.0417F, 19.41668F)
        XrLabel18.StylePriority.UseTextAlignment = False
        XrLabel18.Text = "Disiapkan,"
        XrLabel18.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'XrLabel19
        '
        XrLabel19.LocationFloat = New DevExpress.Utils.PointFloat(107.2884F, 109.9584F)
        XrLabel19.Multiline = True
        XrLabel19.Name = "XrLabel19"
        XrLabel19.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0F)
        XrLabel19.SizeF = New Drawing.SizeF(151.0417F, 19.41668F)
        XrLabel19.StylePriority.UseTextAlignment = False
        XrLabel19.Text = "(................................)"
        XrLabel19.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'XrLabel20
        '
        XrLabel20.LocationFloat = New DevExpress.Utils.PointFloat(512.4965F, 42.24052F)
        XrLabel20.Multiline = True
        XrLabel20.Name = "XrLabel20"
        XrLabel20.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0F)
        XrLabel20.SizeF = New Drawing.SizeF(151.0417F, 19.41668F)
        XrLabel20.StylePriority.UseTextAlignment = False
        XrLabel20.Text = "Diperiksa,"
        XrLabel20.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'XrLabel15
        '
        XrLabel15.Font = New DevExpress.Drawing.DXFont("Arial", 9.75F, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel15.LocationFloat = New DevExpress.Utils.PointFloat(0.0F, 3.208288F)
        XrLabel15.Multiline = True
        XrLabel15.Name = "XrLabel15"
        XrLabel15.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0F)
        XrLabel15.SizeF = New Drawing.SizeF(397.9198F, 22.25005F)
        XrLabel15.StylePriority.UseFont = False
        XrLabel15.Text = "GRAND TOTAL"
        XrLabel15.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight
        XrLabel15.TextFormatString = "Total{0}"
        '
        'XrLine7
        '
        XrLine7.LocationFloat = New DevExpress.Utils.PointFloat(0.0F, 25.45834F)
        XrLine7.Name = "XrLine7"
        XrLine7.SizeF = New Drawing.SizeF(548.9583F, 3.208319F)
        '
        'XrLabel16
        '
        XrLabel16.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "sumSum([total])")})
        XrLabel16.Font = New DevExpress.Drawing.DXFont("Arial", 9.75F, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel16.LocationFloat = New DevExpress.Utils.PointFloat(397.9166F, 3.208288F)
        XrLabel16.Multiline = True
        XrLabel16.Name = "XrLabel16"
        XrLabel16.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0F)
        XrLabel16.SizeF = New Drawing.SizeF(151.0416F, 22.25005F)
        XrLabel16.StylePriority.UseFont = False
        xrSummary4.IgnoreNullValues = True
        xrSummary4.Running = DevExpress.XtraReports.UI.SummaryRunning.Report
        XrLabel16.Summary = xrSummary4
        XrLabel16.Text = "XrLabel10"
        XrLabel16.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight
        XrLabel16.TextFormatString = "{0:#,#}"
        '
        'XrLabel17
        '
        XrLabel17.LocationFloat = New DevExpress.Utils.PointFloat(512.4965F, 112.75F)
        XrLabel17.Multiline = True
        XrLabel17.Name = "XrLabel17"
        XrLabel17.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0F)
        XrLabel17.SizeF = New Drawing.SizeF(151.0417F, 19.41668F)
        XrLabel17.StylePriority.UseTextAlignment = False
        XrLabel17.Text = "(................................)"
        XrLabel17.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'LPOMSETSALESPERBULAN
        '
        Bands.AddRange(New DevExpress.XtraReports.UI.Band() {TopMargin, BottomMargin, ReportHeader, GroupHeader1, GroupHeader2, Detail, GroupFooter1, GroupHeader3, GroupHeader4, GroupFooter2, GroupFooter3, GroupFooter4, ReportFooter})
        CalculatedFields.AddRange(New DevExpress.XtraReports.UI.CalculatedField() {tahun, bulan})
        ComponentStorage.AddRange(New ComponentModel.IComponent() {SqlDataSource1})
        DataMember = "vwomsetheader"
        DataSource = SqlDataSource1
        Font = New DevExpress.Drawing.DXFont("Arial", 9.75F)
        Margins = New DevExpress.Drawing.DXMargins(41.0F, 35.0F, 38.0F, 47.0F)
        Parameters.AddRange(New DevExpress.XtraReports.Parameters.Parameter() {namaperusahaan, filter})
        ScriptLanguage = DevExpress.XtraReports.ScriptLanguage.VisualBasic
        StyleSheet.AddRange(New DevExpress.XtraReports.UI.XRControlStyle() {Title, GroupCaption1, GroupData1, DetailCaption1, DetailData1, GroupFooterBackground3, DetailData3_Odd, PageInfo})
        Version = "21.1"
        CType(Me, ComponentModel.ISupportInitialize).EndInit()

    End Sub

    Friend WithEvents TopMargin As DevExpress.XtraReports.UI.TopMarginBand
    Friend WithEvents BottomMargin As DevExpress.XtraReports.UI.BottomMarginBand
    Friend WithEvents pageInfo1 As DevExpress.XtraReports.UI.XRPageInfo
    Friend WithEvents pageInfo2 As DevExpress.XtraReports.UI.XRPageInfo
    Friend WithEvents ReportHeader As DevExpress.XtraReports.UI.ReportHeaderBand
    Friend WithEvents GroupHeader1 As DevExpress.XtraReports.UI.GroupHeaderBand
    Friend WithEvents GroupHeader2 As DevExpress.XtraReports.UI.GroupHeaderBand
    Friend WithEvents Detail As DevExpress.XtraReports.UI.DetailBand
    Friend WithEvents GroupFooter1 As DevExpress.XtraReports.UI.GroupFooterBand
    Friend WithEvents SqlDataSource1 As DevExpress.DataAccess.Sql.SqlDataSource
    Friend WithEvents Title As DevExpress.XtraReports.UI.XRControlStyle
    Friend WithEvents GroupCaption1 As DevExpress.XtraReports.UI.XRControlStyle
    Friend WithEvents GroupData1 As DevExpress.XtraReports.UI.XRControlStyle
    Friend WithEvents DetailCaption1 As DevExpress.XtraReports.UI.XRControlStyle
    Friend WithEvents DetailData1 As DevExpress.XtraReports.UI.XRControlStyle
    Friend WithEvents GroupFooterBackground3 As DevExpress.XtraReports.UI.XRControlStyle
    Friend WithEvents DetailData3_Odd As DevExpress.XtraReports.UI.XRControlStyle
    Friend WithEvents PageInfo As DevExpress.XtraReports.UI.XRControlStyle
    Friend WithEvents namaperusahaan As DevExpress.XtraReports.Parameters.Parameter
    Friend WithEvents filter As DevExpress.XtraReports.Parameters.Parameter
    Friend WithEvents tahun As DevExpress.XtraReports.UI.CalculatedField
    Friend WithEvents bulan As DevExpress.XtraReports.UI.CalculatedField
    Friend WithEvents GroupHeader3 As DevExpress.XtraReports.UI.GroupHeaderBand
    Friend WithEvents GroupHeader4 As DevExpress.XtraReports.UI.GroupHeaderBand
    Friend WithEvents label1 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel1 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel2 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel4 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel3 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel8 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel7 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel6 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLine2 As DevExpress.XtraReports.UI.XRLine
    Friend WithEvents XrLine1 As DevExpress.XtraReports.UI.XRLine
    Friend WithEvents XrLabel5 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents GroupFooter2 As DevExpress.XtraReports.UI.GroupFooterBand
    Friend WithEvents XrLabel10 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel9 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents GroupFooter3 As DevExpress.XtraReports.UI.GroupFooterBand
    Friend WithEvents GroupFooter4 As DevExpress.XtraReports.UI.GroupFooterBand
    Friend WithEvents XrLine3 As DevExpress.XtraReports.UI.XRLine
    Friend WithEvents XrLine4 As DevExpress.XtraReports.UI.XRLine
    Friend WithEvents XrLabel12 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel11 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLine6 As DevExpress.XtraReports.UI.XRLine
    Friend WithEvents XrLabel14 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLine5 As DevExpress.XtraReports.UI.XRLine
    Friend WithEvents XrLabel13 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents ReportFooter As DevExpress.XtraReports.UI.ReportFooterBand
    Friend WithEvents XrLine8 As DevExpress.XtraReports.UI.XRLine
    Friend WithEvents XrLabel18 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel19 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel20 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel15 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLine7 As DevExpress.XtraReports.UI.XRLine
    Friend WithEvents XrLabel16 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel17 As DevExpress.XtraReports.UI.XRLabel
End Class
