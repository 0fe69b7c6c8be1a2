<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FFILTERLAPORANAKUNTANSI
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FFILTERLAPORANAKUNTANSI))
        Me.CHAKUN = New System.Windows.Forms.CheckBox()
        Me.Button2 = New DevExpress.XtraEditors.SimpleButton()
        Me.Button1 = New DevExpress.XtraEditors.SimpleButton()
        Me.LOOKUPAKUN = New DevExpress.XtraEditors.LookUpEdit()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.NavBarGroup1 = New DevExpress.XtraNavBar.NavBarGroup()
        Me.LAPORANNERACA = New DevExpress.XtraNavBar.NavBarItem()
        Me.LAPORANNERACASKONTRO = New DevExpress.XtraNavBar.NavBarItem()
        Me.LAPORANLABARUGI = New DevExpress.XtraNavBar.NavBarItem()
        Me.LAPORANJURNAL = New DevExpress.XtraNavBar.NavBarItem()
        Me.LAPORANARUSKAS = New DevExpress.XtraNavBar.NavBarItem()
        Me.BRBUKUBESAR = New DevExpress.XtraNavBar.NavBarItem()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SAMPAITANGGAL = New System.Windows.Forms.DateTimePicker()
        Me.DRTANGGAL = New System.Windows.Forms.DateTimePicker()
        Me.NavBarControl1 = New DevExpress.XtraNavBar.NavBarControl()
        Me.NavBarItem1 = New DevExpress.XtraNavBar.NavBarItem()
        CType(Me.LOOKUPAKUN.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NavBarControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CHAKUN
        '
        Me.CHAKUN.AutoSize = True
        Me.CHAKUN.Enabled = False
        Me.CHAKUN.Location = New System.Drawing.Point(848, 52)
        Me.CHAKUN.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.CHAKUN.Name = "CHAKUN"
        Me.CHAKUN.Size = New System.Drawing.Size(97, 29)
        Me.CHAKUN.TabIndex = 73
        Me.CHAKUN.Text = "AKUN"
        Me.CHAKUN.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.ImageOptions.SvgImage = CType(resources.GetObject("Button2.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.Button2.Location = New System.Drawing.Point(1450, 395)
        Me.Button2.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(183, 66)
        Me.Button2.TabIndex = 89
        Me.Button2.Text = "KELUAR"
        '
        'Button1
        '
        Me.Button1.ImageOptions.SvgImage = CType(resources.GetObject("Button1.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.Button1.Location = New System.Drawing.Point(848, 395)
        Me.Button1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(179, 66)
        Me.Button1.TabIndex = 88
        Me.Button1.Text = "PREVIEW"
        '
        'LOOKUPAKUN
        '
        Me.LOOKUPAKUN.Enabled = False
        Me.LOOKUPAKUN.Location = New System.Drawing.Point(1205, 55)
        Me.LOOKUPAKUN.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.LOOKUPAKUN.Name = "LOOKUPAKUN"
        Me.LOOKUPAKUN.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.LOOKUPAKUN.Size = New System.Drawing.Size(428, 40)
        Me.LOOKUPAKUN.TabIndex = 85
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(1144, 305)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(26, 25)
        Me.Label8.TabIndex = 84
        Me.Label8.Text = "::"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(1144, 257)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(26, 25)
        Me.Label7.TabIndex = 83
        Me.Label7.Text = "::"
        '
        'NavBarGroup1
        '
        Me.NavBarGroup1.Caption = "LAPORAN AKUNTANSI"
        Me.NavBarGroup1.Expanded = True
        Me.NavBarGroup1.ItemLinks.AddRange(New DevExpress.XtraNavBar.NavBarItemLink() {New DevExpress.XtraNavBar.NavBarItemLink(Me.LAPORANNERACA), New DevExpress.XtraNavBar.NavBarItemLink(Me.LAPORANNERACASKONTRO), New DevExpress.XtraNavBar.NavBarItemLink(Me.LAPORANLABARUGI), New DevExpress.XtraNavBar.NavBarItemLink(Me.LAPORANJURNAL), New DevExpress.XtraNavBar.NavBarItemLink(Me.LAPORANARUSKAS), New DevExpress.XtraNavBar.NavBarItemLink(Me.BRBUKUBESAR)})
        Me.NavBarGroup1.Name = "NavBarGroup1"
        '
        'LAPORANNERACA
        '
        Me.LAPORANNERACA.Caption = "LAPORAN NERACA"
        Me.LAPORANNERACA.Name = "LAPORANNERACA"
        '
        'LAPORANNERACASKONTRO
        '
        Me.LAPORANNERACASKONTRO.Caption = "LAPORAN NERACA (SKONTRO)"
        Me.LAPORANNERACASKONTRO.Name = "LAPORANNERACASKONTRO"
        '
        'LAPORANLABARUGI
        '
        Me.LAPORANLABARUGI.Caption = "LAPORAN LABA RUGI"
        Me.LAPORANLABARUGI.Name = "LAPORANLABARUGI"
        '
        'LAPORANJURNAL
        '
        Me.LAPORANJURNAL.Caption = "LAPORAN JURNAL"
        Me.LAPORANJURNAL.Name = "LAPORANJURNAL"
        '
        'LAPORANARUSKAS
        '
        Me.LAPORANARUSKAS.Caption = "LAPORAN ARUS KAS"
        Me.LAPORANARUSKAS.Name = "LAPORANARUSKAS"
        '
        'BRBUKUBESAR
        '
        Me.BRBUKUBESAR.Caption = "BUKU BESAR"
        Me.BRBUKUBESAR.Name = "BRBUKUBESAR"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(1141, 58)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(26, 25)
        Me.Label3.TabIndex = 80
        Me.Label3.Text = "::"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(844, 305)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(183, 25)
        Me.Label2.TabIndex = 79
        Me.Label2.Text = "SAMPAI TANGGAL"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(844, 257)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(164, 25)
        Me.Label1.TabIndex = 78
        Me.Label1.Text = "DARI TANGGAL "
        '
        'SAMPAITANGGAL
        '
        Me.SAMPAITANGGAL.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.SAMPAITANGGAL.Location = New System.Drawing.Point(1207, 298)
        Me.SAMPAITANGGAL.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.SAMPAITANGGAL.Name = "SAMPAITANGGAL"
        Me.SAMPAITANGGAL.Size = New System.Drawing.Size(428, 33)
        Me.SAMPAITANGGAL.TabIndex = 77
        '
        'DRTANGGAL
        '
        Me.DRTANGGAL.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DRTANGGAL.Location = New System.Drawing.Point(1207, 249)
        Me.DRTANGGAL.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.DRTANGGAL.Name = "DRTANGGAL"
        Me.DRTANGGAL.Size = New System.Drawing.Size(428, 33)
        Me.DRTANGGAL.TabIndex = 76
        '
        'NavBarControl1
        '
        Me.NavBarControl1.ActiveGroup = Me.NavBarGroup1
        Me.NavBarControl1.Dock = System.Windows.Forms.DockStyle.Left
        Me.NavBarControl1.Groups.AddRange(New DevExpress.XtraNavBar.NavBarGroup() {Me.NavBarGroup1})
        Me.NavBarControl1.Items.AddRange(New DevExpress.XtraNavBar.NavBarItem() {Me.LAPORANNERACA, Me.LAPORANNERACASKONTRO, Me.LAPORANLABARUGI, Me.LAPORANJURNAL, Me.NavBarItem1, Me.LAPORANARUSKAS, Me.BRBUKUBESAR})
        Me.NavBarControl1.Location = New System.Drawing.Point(0, 0)
        Me.NavBarControl1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.NavBarControl1.Name = "NavBarControl1"
        Me.NavBarControl1.OptionsNavPane.ExpandedWidth = 701
        Me.NavBarControl1.Size = New System.Drawing.Size(701, 863)
        Me.NavBarControl1.TabIndex = 72
        Me.NavBarControl1.Text = "PEMBELIAN"
        '
        'NavBarItem1
        '
        Me.NavBarItem1.Caption = "NavBarItem1"
        Me.NavBarItem1.Name = "NavBarItem1"
        '
        'FFILTERLAPORANAKUNTANSI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(12.0!, 25.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1805, 863)
        Me.Controls.Add(Me.CHAKUN)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.LOOKUPAKUN)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.SAMPAITANGGAL)
        Me.Controls.Add(Me.DRTANGGAL)
        Me.Controls.Add(Me.NavBarControl1)
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Name = "FFILTERLAPORANAKUNTANSI"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FILTER LAPORAN AKUNTANSI"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.LOOKUPAKUN.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NavBarControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents CHAKUN As CheckBox
    Friend WithEvents Button2 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents Button1 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LOOKUPAKUN As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents Label8 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents NavBarGroup1 As DevExpress.XtraNavBar.NavBarGroup
    Friend WithEvents LAPORANNERACA As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents LAPORANNERACASKONTRO As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents LAPORANLABARUGI As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents LAPORANJURNAL As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents SAMPAITANGGAL As DateTimePicker
    Friend WithEvents DRTANGGAL As DateTimePicker
    Friend WithEvents NavBarControl1 As DevExpress.XtraNavBar.NavBarControl
    Friend WithEvents NavBarItem1 As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents LAPORANARUSKAS As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents BRBUKUBESAR As DevExpress.XtraNavBar.NavBarItem
End Class
