<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FDASHBOARD
    Inherits DevExpress.XtraEditors.XtraForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim SummaryPreview As System.Windows.Forms.TableLayoutPanel = New System.Windows.Forms.TableLayoutPanel()
        Dim SummaryPanel1 As System.Windows.Forms.Panel = New System.Windows.Forms.Panel()
        Dim SummaryPanel2 As System.Windows.Forms.Panel = New System.Windows.Forms.Panel()
        Dim SummaryPanel3 As System.Windows.Forms.Panel = New System.Windows.Forms.Panel()
        Dim SummaryPanel4 As System.Windows.Forms.Panel = New System.Windows.Forms.Panel()
        Dim SummaryPanel5 As System.Windows.Forms.Panel = New System.Windows.Forms.Panel()
        Dim SummaryPanel6 As System.Windows.Forms.Panel = New System.Windows.Forms.Panel()
        Dim SummaryTitle1 As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim SummaryTitle2 As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim SummaryTitle3 As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim SummaryTitle4 As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim SummaryTitle5 As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim SummaryTitle6 As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim SummaryIcon1 As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim SummaryValue1 As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim SummarySub1 As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim SummaryIcon2 As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim SummaryValue2 As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim SummarySub2 As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim SummaryIcon3 As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim SummaryValue3 As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim SummarySub3 As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim SummaryIcon4 As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim SummaryValue4 As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim SummarySub4 As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim SummaryIcon5 As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim SummaryValue5 As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim SummarySub5 As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim SummaryIcon6 As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim SummaryValue6 As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim SummarySub6 As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim GridFormatRule1 As DevExpress.XtraGrid.GridFormatRule = New DevExpress.XtraGrid.GridFormatRule()
        Dim FormatConditionRuleIconSet1 As DevExpress.XtraEditors.FormatConditionRuleIconSet = New DevExpress.XtraEditors.FormatConditionRuleIconSet()
        Dim FormatConditionIconSet1 As DevExpress.XtraEditors.FormatConditionIconSet = New DevExpress.XtraEditors.FormatConditionIconSet()
        Dim FormatConditionIconSetIcon1 As DevExpress.XtraEditors.FormatConditionIconSetIcon = New DevExpress.XtraEditors.FormatConditionIconSetIcon()
        Dim FormatConditionIconSetIcon2 As DevExpress.XtraEditors.FormatConditionIconSetIcon = New DevExpress.XtraEditors.FormatConditionIconSetIcon()
        Dim FormatConditionIconSetIcon3 As DevExpress.XtraEditors.FormatConditionIconSetIcon = New DevExpress.XtraEditors.FormatConditionIconSetIcon()
        Me.rasio = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.GroupControlTrend = New DevExpress.XtraEditors.GroupControl()
        Me.DashboardTrendChart = New DevExpress.XtraCharts.ChartControl()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.PanelSummaryHost = New System.Windows.Forms.Panel()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.GroupControlGrid3 = New DevExpress.XtraEditors.GroupControl()
        Me.GridControl3 = New DevExpress.XtraGrid.GridControl()
        Me.GridView3 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.kodebarang = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.namabarang = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.qty = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.qtymin = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.Panel13 = New System.Windows.Forms.Panel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblpelunasansi = New System.Windows.Forms.Label()
        Me.Panel12 = New System.Windows.Forms.Panel()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.lbltarikkan = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.GroupControlGrid2 = New DevExpress.XtraEditors.GroupControl()
        Me.GridControl2 = New DevExpress.XtraGrid.GridControl()
        Me.GridView2 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.lblpinjamanjatuhtempo = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblpinjaman = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Panel11 = New System.Windows.Forms.Panel()
        Me.GroupControlGrid1 = New DevExpress.XtraEditors.GroupControl()
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.lblsimpananjthtempo = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblsimpanan = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.GroupControlTrend, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControlTrend.SuspendLayout()
        CType(Me.DashboardTrendChart, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.Panel6.SuspendLayout()
        CType(Me.GroupControlGrid3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControlGrid3.SuspendLayout()
        CType(Me.GridControl3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel13.SuspendLayout()
        Me.Panel12.SuspendLayout()
        Me.Panel5.SuspendLayout()
        CType(Me.GroupControlGrid2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControlGrid2.SuspendLayout()
        CType(Me.GridControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel10.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel11.SuspendLayout()
        CType(Me.GroupControlGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControlGrid1.SuspendLayout()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel9.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.SuspendLayout()
        '
        'rasio
        '
        Me.rasio.Caption = "rasio"
        Me.rasio.FieldName = "rasio"
        Me.rasio.MinWidth = 26
        Me.rasio.Name = "rasio"
        Me.rasio.UnboundType = DevExpress.Data.UnboundColumnType.[Decimal]
        Me.rasio.Visible = True
        Me.rasio.VisibleIndex = 4
        Me.rasio.Width = 96
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(61, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(148, Byte), Integer))
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1746, 64)
        Me.Panel1.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI Semibold", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(13, 11)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(236, 38)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "DASHBOARD"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.Panel2.Controls.Add(Me.GroupControlTrend)
        Me.Panel2.Controls.Add(Me.CheckBox1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 596)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1746, 260)
        Me.Panel2.TabIndex = 1
        '
        'GroupControlTrend
        '
        Me.GroupControlTrend.AppearanceCaption.Font = New System.Drawing.Font("Segoe UI Semibold", 10.0!, System.Drawing.FontStyle.Bold)
        Me.GroupControlTrend.AppearanceCaption.Options.UseFont = True
        Me.GroupControlTrend.Controls.Add(Me.DashboardTrendChart)
        Me.GroupControlTrend.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupControlTrend.Location = New System.Drawing.Point(0, 0)
        Me.GroupControlTrend.Name = "GroupControlTrend"
        Me.GroupControlTrend.Size = New System.Drawing.Size(1746, 237)
        Me.GroupControlTrend.TabIndex = 1
        Me.GroupControlTrend.Text = "Trend Pembelian vs Penjualan (7 Hari)"
        '
        'DashboardTrendChart
        '
        Me.DashboardTrendChart.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DashboardTrendChart.Legend.Name = "Default Legend"
        Me.DashboardTrendChart.Location = New System.Drawing.Point(2, 31)
        Me.DashboardTrendChart.Name = "DashboardTrendChart"
        Me.DashboardTrendChart.SeriesSerializable = New DevExpress.XtraCharts.Series(-1) {}
        Me.DashboardTrendChart.Size = New System.Drawing.Size(1742, 204)
        Me.DashboardTrendChart.TabIndex = 1
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.CheckBox1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.CheckBox1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox1.Location = New System.Drawing.Point(0, 237)
        Me.CheckBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(162, 23)
        Me.CheckBox1.TabIndex = 0
        Me.CheckBox1.Text = "AUTO REFRESH 10 MENIT"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.PanelSummaryHost)
        Me.Panel3.Controls.Add(Me.Panel6)
        Me.Panel3.Controls.Add(Me.Panel4)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(0, 64)
        Me.Panel3.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Padding = New System.Windows.Forms.Padding(10, 0, 10, 10)
        Me.Panel3.Size = New System.Drawing.Size(1746, 718)
        Me.Panel3.TabIndex = 2
        '
        'PanelSummaryHost
        '
        Me.PanelSummaryHost.BackColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.PanelSummaryHost.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelSummaryHost.Location = New System.Drawing.Point(10, 0)
        Me.PanelSummaryHost.Margin = New System.Windows.Forms.Padding(4)
        Me.PanelSummaryHost.Name = "PanelSummaryHost"
        Me.PanelSummaryHost.Size = New System.Drawing.Size(1726, 228)
        Me.PanelSummaryHost.TabIndex = 3
        '
        'SummaryPreview
        '
        SummaryPreview.BackColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(245, Byte), Integer))
        SummaryPreview.ColumnCount = 3
        SummaryPreview.Dock = System.Windows.Forms.DockStyle.Fill
        SummaryPreview.Location = New System.Drawing.Point(0, 0)
        SummaryPreview.Margin = New System.Windows.Forms.Padding(0)
        SummaryPreview.Name = "SummaryPreview"
        SummaryPreview.Padding = New System.Windows.Forms.Padding(6, 6, 6, 6)
        SummaryPreview.RowCount = 2
        SummaryPreview.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        SummaryPreview.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        SummaryPreview.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        SummaryPreview.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        SummaryPreview.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        '
        'SummaryPanel1
        '
        SummaryPanel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(232, Byte), Integer))
        SummaryPanel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        SummaryPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        SummaryPanel1.Margin = New System.Windows.Forms.Padding(4)
        SummaryPanel1.Padding = New System.Windows.Forms.Padding(12)
        '
        'SummaryTitle1
        '
        SummaryTitle1.AutoSize = True
        SummaryTitle1.Font = New System.Drawing.Font("Segoe UI Semibold", 9.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        SummaryTitle1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(34, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(64, Byte), Integer))
        SummaryTitle1.Location = New System.Drawing.Point(12, 12)
        SummaryTitle1.Name = "SummaryTitle1"
        SummaryTitle1.Text = "PEMBELIAN"
        '
        'SummaryIcon1
        '
        SummaryIcon1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        SummaryIcon1.Font = New System.Drawing.Font("Segoe UI Symbol", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        SummaryIcon1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(106, Byte), Integer))
        SummaryIcon1.Location = New System.Drawing.Point(510, 8)
        SummaryIcon1.Name = "SummaryIcon1"
        SummaryIcon1.Size = New System.Drawing.Size(32, 32)
        SummaryIcon1.Text = "◈"
        SummaryIcon1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'SummaryValue1
        '
        SummaryValue1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        SummaryValue1.AutoEllipsis = True
        SummaryValue1.Font = New System.Drawing.Font("Segoe UI", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        SummaryValue1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(34, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(64, Byte), Integer))
        SummaryValue1.Location = New System.Drawing.Point(12, 52)
        SummaryValue1.Name = "SummaryValue1"
        SummaryValue1.Size = New System.Drawing.Size(530, 40)
        SummaryValue1.Text = "Rp 0,-"
        SummaryValue1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'SummarySub1
        '
        SummarySub1.AutoSize = True
        SummarySub1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        SummarySub1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(74, Byte), Integer), CType(CType(84, Byte), Integer), CType(CType(98, Byte), Integer))
        SummarySub1.Location = New System.Drawing.Point(12, 104)
        SummarySub1.Text = "HARI INI"
        SummaryPanel1.Controls.Add(SummaryTitle1)
        SummaryPanel1.Controls.Add(SummaryIcon1)
        SummaryPanel1.Controls.Add(SummaryValue1)
        SummaryPanel1.Controls.Add(SummarySub1)
        '
        'SummaryPanel2
        '
        SummaryPanel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(254, Byte), Integer))
        SummaryPanel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        SummaryPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        SummaryPanel2.Margin = New System.Windows.Forms.Padding(4)
        SummaryPanel2.Padding = New System.Windows.Forms.Padding(12)
        '
        'SummaryTitle2
        '
        SummaryTitle2.AutoSize = True
        SummaryTitle2.Font = New System.Drawing.Font("Segoe UI Semibold", 9.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        SummaryTitle2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(34, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(64, Byte), Integer))
        SummaryTitle2.Location = New System.Drawing.Point(12, 12)
        SummaryTitle2.Name = "SummaryTitle2"
        SummaryTitle2.Text = "PENJUALAN"
        '
        'SummaryIcon2
        '
        SummaryIcon2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        SummaryIcon2.Font = New System.Drawing.Font("Segoe UI Symbol", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        SummaryIcon2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(52, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(181, Byte), Integer))
        SummaryIcon2.Location = New System.Drawing.Point(510, 8)
        SummaryIcon2.Name = "SummaryIcon2"
        SummaryIcon2.Size = New System.Drawing.Size(32, 32)
        SummaryIcon2.Text = "◉"
        SummaryIcon2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'SummaryValue2
        '
        SummaryValue2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        SummaryValue2.AutoEllipsis = True
        SummaryValue2.Font = New System.Drawing.Font("Segoe UI", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        SummaryValue2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(34, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(64, Byte), Integer))
        SummaryValue2.Location = New System.Drawing.Point(12, 52)
        SummaryValue2.Name = "SummaryValue2"
        SummaryValue2.Size = New System.Drawing.Size(530, 40)
        SummaryValue2.Text = "Rp 0,-"
        SummaryValue2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'SummarySub2
        '
        SummarySub2.AutoSize = True
        SummarySub2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        SummarySub2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(74, Byte), Integer), CType(CType(84, Byte), Integer), CType(CType(98, Byte), Integer))
        SummarySub2.Location = New System.Drawing.Point(12, 104)
        SummarySub2.Text = "HARI INI"
        SummaryPanel2.Controls.Add(SummaryTitle2)
        SummaryPanel2.Controls.Add(SummaryIcon2)
        SummaryPanel2.Controls.Add(SummaryValue2)
        SummaryPanel2.Controls.Add(SummarySub2)
        '
        'SummaryPanel3
        '
        SummaryPanel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(255, Byte), Integer))
        SummaryPanel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        SummaryPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        SummaryPanel3.Margin = New System.Windows.Forms.Padding(4)
        SummaryPanel3.Padding = New System.Windows.Forms.Padding(12)
        '
        'SummaryTitle3
        '
        SummaryTitle3.AutoSize = True
        SummaryTitle3.Font = New System.Drawing.Font("Segoe UI Semibold", 9.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        SummaryTitle3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(34, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(64, Byte), Integer))
        SummaryTitle3.Location = New System.Drawing.Point(12, 12)
        SummaryTitle3.Name = "SummaryTitle3"
        SummaryTitle3.Text = "PELUNASAN FAKTUR BELI"
        '
        'SummaryIcon3
        '
        SummaryIcon3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        SummaryIcon3.Font = New System.Drawing.Font("Segoe UI Symbol", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        SummaryIcon3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(126, Byte), Integer), CType(CType(82, Byte), Integer), CType(CType(166, Byte), Integer))
        SummaryIcon3.Location = New System.Drawing.Point(510, 8)
        SummaryIcon3.Name = "SummaryIcon3"
        SummaryIcon3.Size = New System.Drawing.Size(32, 32)
        SummaryIcon3.Text = "◌"
        SummaryIcon3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'SummaryValue3
        '
        SummaryValue3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        SummaryValue3.AutoEllipsis = True
        SummaryValue3.Font = New System.Drawing.Font("Segoe UI", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        SummaryValue3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(34, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(64, Byte), Integer))
        SummaryValue3.Location = New System.Drawing.Point(12, 52)
        SummaryValue3.Name = "SummaryValue3"
        SummaryValue3.Size = New System.Drawing.Size(530, 40)
        SummaryValue3.Text = "0"
        SummaryValue3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'SummarySub3
        '
        SummarySub3.AutoSize = True
        SummarySub3.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        SummarySub3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(74, Byte), Integer), CType(CType(84, Byte), Integer), CType(CType(98, Byte), Integer))
        SummarySub3.Location = New System.Drawing.Point(12, 104)
        SummarySub3.Text = "JUMLAH TRANSAKSI"
        SummaryPanel3.Controls.Add(SummaryTitle3)
        SummaryPanel3.Controls.Add(SummaryIcon3)
        SummaryPanel3.Controls.Add(SummaryValue3)
        SummaryPanel3.Controls.Add(SummarySub3)
        '
        'SummaryPanel4
        '
        SummaryPanel4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(204, Byte), Integer))
        SummaryPanel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        SummaryPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        SummaryPanel4.Margin = New System.Windows.Forms.Padding(4)
        SummaryPanel4.Padding = New System.Windows.Forms.Padding(12)
        '
        'SummaryTitle4
        '
        SummaryTitle4.AutoSize = True
        SummaryTitle4.Font = New System.Drawing.Font("Segoe UI Semibold", 9.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        SummaryTitle4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(34, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(64, Byte), Integer))
        SummaryTitle4.Location = New System.Drawing.Point(12, 12)
        SummaryTitle4.Name = "SummaryTitle4"
        SummaryTitle4.Text = "PEMBELIAN JATUH TEMPO"
        '
        'SummaryIcon4
        '
        SummaryIcon4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        SummaryIcon4.Font = New System.Drawing.Font("Segoe UI Symbol", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        SummaryIcon4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(32, Byte), Integer))
        SummaryIcon4.Location = New System.Drawing.Point(510, 8)
        SummaryIcon4.Name = "SummaryIcon4"
        SummaryIcon4.Size = New System.Drawing.Size(32, 32)
        SummaryIcon4.Text = "◔"
        SummaryIcon4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'SummaryValue4
        '
        SummaryValue4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        SummaryValue4.AutoEllipsis = True
        SummaryValue4.Font = New System.Drawing.Font("Segoe UI", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        SummaryValue4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(34, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(64, Byte), Integer))
        SummaryValue4.Location = New System.Drawing.Point(12, 52)
        SummaryValue4.Name = "SummaryValue4"
        SummaryValue4.Size = New System.Drawing.Size(530, 40)
        SummaryValue4.Text = "Rp 0,-"
        SummaryValue4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'SummarySub4
        '
        SummarySub4.AutoSize = True
        SummarySub4.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        SummarySub4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(74, Byte), Integer), CType(CType(84, Byte), Integer), CType(CType(98, Byte), Integer))
        SummarySub4.Location = New System.Drawing.Point(12, 104)
        SummarySub4.Text = "BULAN INI"
        SummaryPanel4.Controls.Add(SummaryTitle4)
        SummaryPanel4.Controls.Add(SummaryIcon4)
        SummaryPanel4.Controls.Add(SummaryValue4)
        SummaryPanel4.Controls.Add(SummarySub4)
        '
        'SummaryPanel5
        '
        SummaryPanel5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer))
        SummaryPanel5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        SummaryPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        SummaryPanel5.Margin = New System.Windows.Forms.Padding(4)
        SummaryPanel5.Padding = New System.Windows.Forms.Padding(12)
        '
        'SummaryTitle5
        '
        SummaryTitle5.AutoSize = True
        SummaryTitle5.Font = New System.Drawing.Font("Segoe UI Semibold", 9.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        SummaryTitle5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(34, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(64, Byte), Integer))
        SummaryTitle5.Location = New System.Drawing.Point(12, 12)
        SummaryTitle5.Name = "SummaryTitle5"
        SummaryTitle5.Text = "PENJUALAN JATUH TEMPO"
        '
        'SummaryIcon5
        '
        SummaryIcon5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        SummaryIcon5.Font = New System.Drawing.Font("Segoe UI Symbol", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        SummaryIcon5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(179, Byte), Integer), CType(CType(67, Byte), Integer), CType(CType(67, Byte), Integer))
        SummaryIcon5.Location = New System.Drawing.Point(510, 8)
        SummaryIcon5.Name = "SummaryIcon5"
        SummaryIcon5.Size = New System.Drawing.Size(32, 32)
        SummaryIcon5.Text = "◕"
        SummaryIcon5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'SummaryValue5
        '
        SummaryValue5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        SummaryValue5.AutoEllipsis = True
        SummaryValue5.Font = New System.Drawing.Font("Segoe UI", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        SummaryValue5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(34, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(64, Byte), Integer))
        SummaryValue5.Location = New System.Drawing.Point(12, 52)
        SummaryValue5.Name = "SummaryValue5"
        SummaryValue5.Size = New System.Drawing.Size(530, 40)
        SummaryValue5.Text = "Rp 0,-"
        SummaryValue5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'SummarySub5
        '
        SummarySub5.AutoSize = True
        SummarySub5.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        SummarySub5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(74, Byte), Integer), CType(CType(84, Byte), Integer), CType(CType(98, Byte), Integer))
        SummarySub5.Location = New System.Drawing.Point(12, 104)
        SummarySub5.Text = "SEMUA"
        SummaryPanel5.Controls.Add(SummaryTitle5)
        SummaryPanel5.Controls.Add(SummaryIcon5)
        SummaryPanel5.Controls.Add(SummaryValue5)
        SummaryPanel5.Controls.Add(SummarySub5)
        '
        'SummaryPanel6
        '
        SummaryPanel6.BackColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(255, Byte), Integer))
        SummaryPanel6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        SummaryPanel6.Dock = System.Windows.Forms.DockStyle.Fill
        SummaryPanel6.Margin = New System.Windows.Forms.Padding(4)
        SummaryPanel6.Padding = New System.Windows.Forms.Padding(12)
        '
        'SummaryTitle6
        '
        SummaryTitle6.AutoSize = True
        SummaryTitle6.Font = New System.Drawing.Font("Segoe UI Semibold", 9.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        SummaryTitle6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(34, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(64, Byte), Integer))
        SummaryTitle6.Location = New System.Drawing.Point(12, 12)
        SummaryTitle6.Name = "SummaryTitle6"
        SummaryTitle6.Text = "PELUNASAN FAKTUR JUAL"
        '
        'SummaryIcon6
        '
        SummaryIcon6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        SummaryIcon6.Font = New System.Drawing.Font("Segoe UI Symbol", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        SummaryIcon6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(140, Byte), Integer))
        SummaryIcon6.Location = New System.Drawing.Point(510, 8)
        SummaryIcon6.Name = "SummaryIcon6"
        SummaryIcon6.Size = New System.Drawing.Size(32, 32)
        SummaryIcon6.Text = "◎"
        SummaryIcon6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'SummaryValue6
        '
        SummaryValue6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        SummaryValue6.AutoEllipsis = True
        SummaryValue6.Font = New System.Drawing.Font("Segoe UI", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        SummaryValue6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(34, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(64, Byte), Integer))
        SummaryValue6.Location = New System.Drawing.Point(12, 52)
        SummaryValue6.Name = "SummaryValue6"
        SummaryValue6.Size = New System.Drawing.Size(530, 40)
        SummaryValue6.Text = "0"
        SummaryValue6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'SummarySub6
        '
        SummarySub6.AutoSize = True
        SummarySub6.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        SummarySub6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(74, Byte), Integer), CType(CType(84, Byte), Integer), CType(CType(98, Byte), Integer))
        SummarySub6.Location = New System.Drawing.Point(12, 104)
        SummarySub6.Text = "JUMLAH TRANSAKSI"
        SummaryPanel6.Controls.Add(SummaryTitle6)
        SummaryPanel6.Controls.Add(SummaryIcon6)
        SummaryPanel6.Controls.Add(SummaryValue6)
        SummaryPanel6.Controls.Add(SummarySub6)
        SummaryPreview.Controls.Add(SummaryPanel1, 0, 0)
        SummaryPreview.Controls.Add(SummaryPanel2, 1, 0)
        SummaryPreview.Controls.Add(SummaryPanel3, 2, 0)
        SummaryPreview.Controls.Add(SummaryPanel4, 0, 1)
        SummaryPreview.Controls.Add(SummaryPanel5, 1, 1)
        SummaryPreview.Controls.Add(SummaryPanel6, 2, 1)
        Me.PanelSummaryHost.Controls.Add(SummaryPreview)
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.GroupControlGrid3)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel6.Location = New System.Drawing.Point(886, 228)
        Me.Panel6.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Padding = New System.Windows.Forms.Padding(6, 0, 0, 0)
        Me.Panel6.Size = New System.Drawing.Size(850, 480)
        Me.Panel6.TabIndex = 2
        '
        'GroupControlGrid3
        '
        Me.GroupControlGrid3.AppearanceCaption.Font = New System.Drawing.Font("Segoe UI Semibold", 10.0!, System.Drawing.FontStyle.Bold)
        Me.GroupControlGrid3.AppearanceCaption.Options.UseFont = True
        Me.GroupControlGrid3.Controls.Add(Me.GridControl3)
        Me.GroupControlGrid3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupControlGrid3.Location = New System.Drawing.Point(6, 0)
        Me.GroupControlGrid3.Name = "GroupControlGrid3"
        Me.GroupControlGrid3.Size = New System.Drawing.Size(844, 480)
        Me.GroupControlGrid3.TabIndex = 10
        Me.GroupControlGrid3.Text = "Barang Hampir Habis"
        '
        'GridControl3
        '
        Me.GridControl3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControl3.EmbeddedNavigator.Margin = New System.Windows.Forms.Padding(4)
        Me.GridControl3.Location = New System.Drawing.Point(2, 31)
        Me.GridControl3.MainView = Me.GridView3
        Me.GridControl3.Margin = New System.Windows.Forms.Padding(4)
        Me.GridControl3.Name = "GridControl3"
        Me.GridControl3.Size = New System.Drawing.Size(840, 447)
        Me.GridControl3.TabIndex = 9
        Me.GridControl3.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView3})
        '
        'GridView3
        '
        Me.GridView3.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.kodebarang, Me.namabarang, Me.qty, Me.qtymin, Me.rasio})
        Me.GridView3.DetailHeight = 416
        GridFormatRule1.Column = Me.rasio
        GridFormatRule1.Name = "Format0"
        FormatConditionRuleIconSet1.IconSet = FormatConditionIconSet1
        FormatConditionIconSet1.CategoryName = "Directional"
        FormatConditionIconSetIcon1.PredefinedName = "Arrows3_1.png"
        FormatConditionIconSetIcon1.Value = New Decimal(New Integer() {67, 0, 0, 131072})
        FormatConditionIconSetIcon1.ValueComparison = DevExpress.XtraEditors.FormatConditionComparisonType.GreaterOrEqual
        FormatConditionIconSetIcon2.PredefinedName = "Arrows3_2.png"
        FormatConditionIconSetIcon2.Value = New Decimal(New Integer() {33, 0, 0, 131072})
        FormatConditionIconSetIcon2.ValueComparison = DevExpress.XtraEditors.FormatConditionComparisonType.GreaterOrEqual
        FormatConditionIconSetIcon3.PredefinedName = "Arrows3_3.png"
        FormatConditionIconSetIcon3.ValueComparison = DevExpress.XtraEditors.FormatConditionComparisonType.GreaterOrEqual
        FormatConditionIconSet1.Icons.Add(FormatConditionIconSetIcon1)
        FormatConditionIconSet1.Icons.Add(FormatConditionIconSetIcon2)
        FormatConditionIconSet1.Icons.Add(FormatConditionIconSetIcon3)
        FormatConditionIconSet1.Name = "Arrows3Colored"
        FormatConditionIconSet1.ValueType = DevExpress.XtraEditors.FormatConditionValueType.Automatic
        GridFormatRule1.Rule = FormatConditionRuleIconSet1
        Me.GridView3.FormatRules.Add(GridFormatRule1)
        Me.GridView3.GridControl = Me.GridControl3
        Me.GridView3.Name = "GridView3"
        Me.GridView3.OptionsView.ShowGroupPanel = False
        '
        'kodebarang
        '
        Me.kodebarang.Caption = "kodebarang"
        Me.kodebarang.FieldName = "kodebarang"
        Me.kodebarang.MinWidth = 26
        Me.kodebarang.Name = "kodebarang"
        Me.kodebarang.UnboundType = DevExpress.Data.UnboundColumnType.[String]
        Me.kodebarang.Visible = True
        Me.kodebarang.VisibleIndex = 0
        Me.kodebarang.Width = 96
        '
        'namabarang
        '
        Me.namabarang.Caption = "namabarang"
        Me.namabarang.FieldName = "namabarang"
        Me.namabarang.MinWidth = 26
        Me.namabarang.Name = "namabarang"
        Me.namabarang.UnboundType = DevExpress.Data.UnboundColumnType.[String]
        Me.namabarang.Visible = True
        Me.namabarang.VisibleIndex = 1
        Me.namabarang.Width = 96
        '
        'qty
        '
        Me.qty.Caption = "qty"
        Me.qty.FieldName = "qty"
        Me.qty.MinWidth = 26
        Me.qty.Name = "qty"
        Me.qty.UnboundType = DevExpress.Data.UnboundColumnType.[Decimal]
        Me.qty.Visible = True
        Me.qty.VisibleIndex = 2
        Me.qty.Width = 96
        '
        'qtymin
        '
        Me.qtymin.Caption = "qtymin"
        Me.qtymin.FieldName = "qtymin"
        Me.qtymin.MinWidth = 26
        Me.qtymin.Name = "qtymin"
        Me.qtymin.UnboundType = DevExpress.Data.UnboundColumnType.[Decimal]
        Me.qtymin.Visible = True
        Me.qtymin.VisibleIndex = 3
        Me.qtymin.Width = 96
        '
        'Panel13
        '
        Me.Panel13.BackColor = System.Drawing.Color.Thistle
        Me.Panel13.Controls.Add(Me.Label10)
        Me.Panel13.Controls.Add(Me.Label4)
        Me.Panel13.Controls.Add(Me.lblpelunasansi)
        Me.Panel13.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel13.Location = New System.Drawing.Point(0, 153)
        Me.Panel13.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel13.Name = "Panel13"
        Me.Panel13.Size = New System.Drawing.Size(654, 153)
        Me.Panel13.TabIndex = 8
        Me.Panel13.Visible = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(12, 18)
        Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(469, 38)
        Me.Label10.TabIndex = 5
        Me.Label10.Text = "PELUNASAN FAKTUR JUAL"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(374, 118)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(132, 19)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Jumlah Transaksi"
        '
        'lblpelunasansi
        '
        Me.lblpelunasansi.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblpelunasansi.Location = New System.Drawing.Point(104, 63)
        Me.lblpelunasansi.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblpelunasansi.Name = "lblpelunasansi"
        Me.lblpelunasansi.Size = New System.Drawing.Size(420, 55)
        Me.lblpelunasansi.TabIndex = 6
        Me.lblpelunasansi.Text = "Rp 0,-"
        Me.lblpelunasansi.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel12
        '
        Me.Panel12.BackColor = System.Drawing.Color.Thistle
        Me.Panel12.Controls.Add(Me.Label16)
        Me.Panel12.Controls.Add(Me.lbltarikkan)
        Me.Panel12.Controls.Add(Me.Label14)
        Me.Panel12.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel12.Location = New System.Drawing.Point(0, 0)
        Me.Panel12.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel12.Name = "Panel12"
        Me.Panel12.Size = New System.Drawing.Size(654, 153)
        Me.Panel12.TabIndex = 0
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(375, 113)
        Me.Label16.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(132, 19)
        Me.Label16.TabIndex = 4
        Me.Label16.Text = "Jumlah Transaksi"
        '
        'lbltarikkan
        '
        Me.lbltarikkan.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltarikkan.Location = New System.Drawing.Point(99, 56)
        Me.lbltarikkan.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbltarikkan.Name = "lbltarikkan"
        Me.lbltarikkan.Size = New System.Drawing.Size(420, 55)
        Me.lbltarikkan.TabIndex = 3
        Me.lbltarikkan.Text = "Rp 0,-"
        Me.lbltarikkan.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(6, 18)
        Me.Label14.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(458, 38)
        Me.Label14.TabIndex = 2
        Me.Label14.Text = "PELUNASAN FAKTUR BELI"
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.GroupControlGrid2)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel5.Location = New System.Drawing.Point(0, 238)
        Me.Panel5.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Padding = New System.Windows.Forms.Padding(0, 6, 0, 0)
        Me.Panel5.Size = New System.Drawing.Size(876, 242)
        Me.Panel5.TabIndex = 1
        '
        'GroupControlGrid2
        '
        Me.GroupControlGrid2.AppearanceCaption.Font = New System.Drawing.Font("Segoe UI Semibold", 10.0!, System.Drawing.FontStyle.Bold)
        Me.GroupControlGrid2.AppearanceCaption.Options.UseFont = True
        Me.GroupControlGrid2.Controls.Add(Me.GridControl2)
        Me.GroupControlGrid2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupControlGrid2.Location = New System.Drawing.Point(0, 6)
        Me.GroupControlGrid2.Name = "GroupControlGrid2"
        Me.GroupControlGrid2.Size = New System.Drawing.Size(876, 236)
        Me.GroupControlGrid2.TabIndex = 4
        Me.GroupControlGrid2.Text = "Penjualan Jatuh Tempo per Pelanggan"
        '
        'GridControl2
        '
        Me.GridControl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControl2.EmbeddedNavigator.Margin = New System.Windows.Forms.Padding(4)
        Me.GridControl2.Location = New System.Drawing.Point(2, 31)
        Me.GridControl2.MainView = Me.GridView2
        Me.GridControl2.Margin = New System.Windows.Forms.Padding(4)
        Me.GridControl2.Name = "GridControl2"
        Me.GridControl2.Size = New System.Drawing.Size(872, 203)
        Me.GridControl2.TabIndex = 3
        Me.GridControl2.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView2})
        '
        'GridView2
        '
        Me.GridView2.DetailHeight = 416
        Me.GridView2.GridControl = Me.GridControl2
        Me.GridView2.Name = "GridView2"
        Me.GridView2.OptionsView.ShowGroupPanel = False
        '
        'Panel10
        '
        Me.Panel10.BackColor = System.Drawing.Color.FloralWhite
        Me.Panel10.Controls.Add(Me.Label13)
        Me.Panel10.Controls.Add(Me.lblpinjamanjatuhtempo)
        Me.Panel10.Controls.Add(Me.Label9)
        Me.Panel10.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel10.Location = New System.Drawing.Point(0, 153)
        Me.Panel10.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(546, 151)
        Me.Panel10.TabIndex = 2
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(21, 118)
        Me.Label13.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(61, 19)
        Me.Label13.TabIndex = 4
        Me.Label13.Text = "SEMUA"
        '
        'lblpinjamanjatuhtempo
        '
        Me.lblpinjamanjatuhtempo.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblpinjamanjatuhtempo.Location = New System.Drawing.Point(14, 63)
        Me.lblpinjamanjatuhtempo.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblpinjamanjatuhtempo.Name = "lblpinjamanjatuhtempo"
        Me.lblpinjamanjatuhtempo.Size = New System.Drawing.Size(471, 55)
        Me.lblpinjamanjatuhtempo.TabIndex = 4
        Me.lblpinjamanjatuhtempo.Text = "Rp 0,-"
        Me.lblpinjamanjatuhtempo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(17, 18)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(475, 38)
        Me.Label9.TabIndex = 4
        Me.Label9.Text = "PENJUALAN JATUH TEMPO"
        '
        'Panel8
        '
        Me.Panel8.Controls.Add(Me.Label7)
        Me.Panel8.Controls.Add(Me.lblpinjaman)
        Me.Panel8.Controls.Add(Me.Label3)
        Me.Panel8.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel8.Location = New System.Drawing.Point(0, 0)
        Me.Panel8.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(546, 153)
        Me.Panel8.TabIndex = 1
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(21, 118)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(75, 19)
        Me.Label7.TabIndex = 3
        Me.Label7.Text = "HARI INI"
        '
        'lblpinjaman
        '
        Me.lblpinjaman.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblpinjaman.Location = New System.Drawing.Point(6, 56)
        Me.lblpinjaman.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblpinjaman.Name = "lblpinjaman"
        Me.lblpinjaman.Size = New System.Drawing.Size(487, 55)
        Me.lblpinjaman.TabIndex = 2
        Me.lblpinjaman.Text = "Rp 0,-"
        Me.lblpinjaman.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(17, 18)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(221, 38)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "PENJUALAN"
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.Panel5)
        Me.Panel4.Controls.Add(Me.Panel11)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel4.Location = New System.Drawing.Point(10, 228)
        Me.Panel4.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Padding = New System.Windows.Forms.Padding(0, 0, 6, 0)
        Me.Panel4.Size = New System.Drawing.Size(876, 480)
        Me.Panel4.TabIndex = 0
        '
        'Panel11
        '
        Me.Panel11.Controls.Add(Me.GroupControlGrid1)
        Me.Panel11.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel11.Location = New System.Drawing.Point(0, 0)
        Me.Panel11.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Size = New System.Drawing.Size(870, 238)
        Me.Panel11.TabIndex = 3
        '
        'GroupControlGrid1
        '
        Me.GroupControlGrid1.AppearanceCaption.Font = New System.Drawing.Font("Segoe UI Semibold", 10.0!, System.Drawing.FontStyle.Bold)
        Me.GroupControlGrid1.AppearanceCaption.Options.UseFont = True
        Me.GroupControlGrid1.Controls.Add(Me.GridControl1)
        Me.GroupControlGrid1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupControlGrid1.Location = New System.Drawing.Point(0, 0)
        Me.GroupControlGrid1.Name = "GroupControlGrid1"
        Me.GroupControlGrid1.Size = New System.Drawing.Size(870, 238)
        Me.GroupControlGrid1.TabIndex = 1
        Me.GroupControlGrid1.Text = "Pembelian Jatuh Tempo per Supplier"
        '
        'GridControl1
        '
        Me.GridControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControl1.EmbeddedNavigator.Margin = New System.Windows.Forms.Padding(4)
        Me.GridControl1.Location = New System.Drawing.Point(2, 31)
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.Margin = New System.Windows.Forms.Padding(4)
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.Size = New System.Drawing.Size(866, 205)
        Me.GridControl1.TabIndex = 0
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'GridView1
        '
        Me.GridView1.Appearance.ColumnFilterButton.BackColor = System.Drawing.Color.White
        Me.GridView1.Appearance.ColumnFilterButton.Options.UseBackColor = True
        Me.GridView1.Appearance.OddRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.GridView1.Appearance.OddRow.Options.UseBackColor = True
        Me.GridView1.DetailHeight = 416
        Me.GridView1.GridControl = Me.GridControl1
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsView.ShowGroupPanel = False
        '
        'Panel9
        '
        Me.Panel9.Controls.Add(Me.Label12)
        Me.Panel9.Controls.Add(Me.lblsimpananjthtempo)
        Me.Panel9.Controls.Add(Me.Label8)
        Me.Panel9.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel9.Location = New System.Drawing.Point(0, 153)
        Me.Panel9.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(546, 151)
        Me.Panel9.TabIndex = 2
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(21, 118)
        Me.Label12.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(87, 19)
        Me.Label12.TabIndex = 5
        Me.Label12.Text = "BULAN INI"
        '
        'lblsimpananjthtempo
        '
        Me.lblsimpananjthtempo.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblsimpananjthtempo.Location = New System.Drawing.Point(4, 63)
        Me.lblsimpananjthtempo.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblsimpananjthtempo.Name = "lblsimpananjthtempo"
        Me.lblsimpananjthtempo.Size = New System.Drawing.Size(494, 55)
        Me.lblsimpananjthtempo.TabIndex = 4
        Me.lblsimpananjthtempo.Text = "Rp 0,-"
        Me.lblsimpananjthtempo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(17, 18)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(467, 38)
        Me.Label8.TabIndex = 3
        Me.Label8.Text = "PEMBELIAN JATUH TEMPO"
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.SystemColors.Info
        Me.Panel7.Controls.Add(Me.Label6)
        Me.Panel7.Controls.Add(Me.lblsimpanan)
        Me.Panel7.Controls.Add(Me.Label2)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel7.Location = New System.Drawing.Point(0, 0)
        Me.Panel7.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(546, 153)
        Me.Panel7.TabIndex = 0
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(21, 118)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(75, 19)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "HARI INI"
        '
        'lblsimpanan
        '
        Me.lblsimpanan.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblsimpanan.Location = New System.Drawing.Point(4, 53)
        Me.lblsimpanan.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblsimpanan.Name = "lblsimpanan"
        Me.lblsimpanan.Size = New System.Drawing.Size(487, 55)
        Me.lblsimpanan.TabIndex = 1
        Me.lblsimpanan.Text = "Rp 0,-"
        Me.lblsimpanan.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(13, 18)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(213, 38)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "PEMBELIAN"
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 600000
        '
        'FDASHBOARD
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 19.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1746, 856)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "FDASHBOARD"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "DASHBOARD"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.GroupControlTrend, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControlTrend.ResumeLayout(False)
        CType(Me.DashboardTrendChart, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        CType(Me.GroupControlGrid3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControlGrid3.ResumeLayout(False)
        CType(Me.GridControl3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel13.ResumeLayout(False)
        Me.Panel13.PerformLayout()
        Me.Panel12.ResumeLayout(False)
        Me.Panel12.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        CType(Me.GroupControlGrid2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControlGrid2.ResumeLayout(False)
        CType(Me.GridControl2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel10.ResumeLayout(False)
        Me.Panel10.PerformLayout()
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel11.ResumeLayout(False)
        CType(Me.GroupControlGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControlGrid1.ResumeLayout(False)
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel9.ResumeLayout(False)
        Me.Panel9.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents GroupControlTrend As DevExpress.XtraEditors.GroupControl
    Friend WithEvents Panel3 As Panel
    Friend WithEvents PanelSummaryHost As Panel
    Friend WithEvents Panel5 As Panel
    Friend WithEvents Panel4 As Panel
    Friend WithEvents Panel6 As Panel
    Friend WithEvents GroupControlGrid3 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents GroupControlGrid2 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents GroupControlGrid1 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents Panel10 As Panel
    Friend WithEvents Panel8 As Panel
    Friend WithEvents Panel9 As Panel
    Friend WithEvents Panel7 As Panel
    Friend WithEvents GridControl2 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView2 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents Panel11 As Panel
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents Label1 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents lblpinjamanjatuhtempo As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents lblpinjaman As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents lblsimpananjthtempo As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents lblsimpanan As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Timer1 As Timer
    Friend WithEvents DashboardTrendChart As DevExpress.XtraCharts.ChartControl
    Friend WithEvents CheckBox1 As CheckBox
    Friend WithEvents Panel12 As Panel
    Friend WithEvents Label16 As Label
    Friend WithEvents lbltarikkan As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents lblpelunasansi As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents GridControl3 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView3 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents Panel13 As Panel
    Friend WithEvents kodebarang As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents namabarang As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents qty As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents qtymin As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents rasio As DevExpress.XtraGrid.Columns.GridColumn
End Class
