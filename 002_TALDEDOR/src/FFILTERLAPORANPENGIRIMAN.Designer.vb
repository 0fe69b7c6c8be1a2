<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FFILTERLAPORANPENGIRIMAN
    Inherits DevExpress.XtraEditors.XtraForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FFILTERLAPORANPENGIRIMAN))
        Me.Button2 = New DevExpress.XtraEditors.SimpleButton()
        Me.Button1 = New DevExpress.XtraEditors.SimpleButton()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SAMPAITANGGAL = New System.Windows.Forms.DateTimePicker()
        Me.DRTANGGAL = New System.Windows.Forms.DateTimePicker()
        Me.NavBarControl1 = New DevExpress.XtraNavBar.NavBarControl()
        Me.NavBarGroup1 = New DevExpress.XtraNavBar.NavBarGroup()
        Me.NavBarItem1 = New DevExpress.XtraNavBar.NavBarItem()
        Me.NavBarItem2 = New DevExpress.XtraNavBar.NavBarItem()
        Me.NavBarItem3 = New DevExpress.XtraNavBar.NavBarItem()
        CType(Me.NavBarControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Button2
        '
        Me.Button2.ImageOptions.SvgImage = CType(resources.GetObject("Button2.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.Button2.Location = New System.Drawing.Point(1277, 512)
        Me.Button2.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(179, 79)
        Me.Button2.TabIndex = 96
        Me.Button2.Text = "KELUAR"
        '
        'Button1
        '
        Me.Button1.ImageOptions.SvgImage = CType(resources.GetObject("Button1.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.Button1.Location = New System.Drawing.Point(675, 512)
        Me.Button1.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(186, 79)
        Me.Button1.TabIndex = 95
        Me.Button1.Text = "PREVIEW"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(970, 420)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(26, 25)
        Me.Label8.TabIndex = 93
        Me.Label8.Text = "::"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(970, 372)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(26, 25)
        Me.Label7.TabIndex = 92
        Me.Label7.Text = "::"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(672, 420)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(183, 25)
        Me.Label2.TabIndex = 90
        Me.Label2.Text = "SAMPAI TANGGAL"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(672, 372)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(164, 25)
        Me.Label1.TabIndex = 89
        Me.Label1.Text = "DARI TANGGAL "
        '
        'SAMPAITANGGAL
        '
        Me.SAMPAITANGGAL.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.SAMPAITANGGAL.Location = New System.Drawing.Point(1035, 412)
        Me.SAMPAITANGGAL.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.SAMPAITANGGAL.Name = "SAMPAITANGGAL"
        Me.SAMPAITANGGAL.Size = New System.Drawing.Size(427, 33)
        Me.SAMPAITANGGAL.TabIndex = 88
        '
        'DRTANGGAL
        '
        Me.DRTANGGAL.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DRTANGGAL.Location = New System.Drawing.Point(1035, 364)
        Me.DRTANGGAL.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.DRTANGGAL.Name = "DRTANGGAL"
        Me.DRTANGGAL.Size = New System.Drawing.Size(427, 33)
        Me.DRTANGGAL.TabIndex = 87
        '
        'NavBarControl1
        '
        Me.NavBarControl1.ActiveGroup = Me.NavBarGroup1
        Me.NavBarControl1.Dock = System.Windows.Forms.DockStyle.Left
        Me.NavBarControl1.Groups.AddRange(New DevExpress.XtraNavBar.NavBarGroup() {Me.NavBarGroup1})
        Me.NavBarControl1.Items.AddRange(New DevExpress.XtraNavBar.NavBarItem() {Me.NavBarItem1, Me.NavBarItem2, Me.NavBarItem3})
        Me.NavBarControl1.Location = New System.Drawing.Point(0, 0)
        Me.NavBarControl1.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.NavBarControl1.Name = "NavBarControl1"
        Me.NavBarControl1.OptionsNavPane.ExpandedWidth = 576
        Me.NavBarControl1.Size = New System.Drawing.Size(576, 716)
        Me.NavBarControl1.TabIndex = 85
        Me.NavBarControl1.Text = "NavBarControl1"
        '
        'NavBarGroup1
        '
        Me.NavBarGroup1.Caption = "PENGIRIMAN"
        Me.NavBarGroup1.Expanded = True
        Me.NavBarGroup1.ItemLinks.AddRange(New DevExpress.XtraNavBar.NavBarItemLink() {New DevExpress.XtraNavBar.NavBarItemLink(Me.NavBarItem1), New DevExpress.XtraNavBar.NavBarItemLink(Me.NavBarItem2)})
        Me.NavBarGroup1.Name = "NavBarGroup1"
        '
        'NavBarItem1
        '
        Me.NavBarItem1.Caption = "LAPORAN DISTRIBUSI BARANG"
        Me.NavBarItem1.Name = "NavBarItem1"
        '
        'NavBarItem2
        '
        Me.NavBarItem2.Caption = "LAPORAN DISTRIBUSI BARANG PELANGGAN"
        Me.NavBarItem2.Name = "NavBarItem2"
        '
        'NavBarItem3
        '
        Me.NavBarItem3.Caption = "PEMBAYARAN HUTANG"
        Me.NavBarItem3.Name = "NavBarItem3"
        '
        'FFILTERLAPORANPENGIRIMAN
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(12.0!, 25.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1570, 716)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.SAMPAITANGGAL)
        Me.Controls.Add(Me.DRTANGGAL)
        Me.Controls.Add(Me.NavBarControl1)
        Me.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.Name = "FFILTERLAPORANPENGIRIMAN"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FILTER LAPORAN PENGIRIMAN"
        CType(Me.NavBarControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Button2 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents Button1 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents Label8 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents SAMPAITANGGAL As DateTimePicker
    Friend WithEvents DRTANGGAL As DateTimePicker
    Friend WithEvents NavBarControl1 As DevExpress.XtraNavBar.NavBarControl
    Friend WithEvents NavBarGroup1 As DevExpress.XtraNavBar.NavBarGroup
    Friend WithEvents NavBarItem1 As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents NavBarItem2 As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents NavBarItem3 As DevExpress.XtraNavBar.NavBarItem
End Class
