<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FEDITJASA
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FEDITJASA))
        Me.XtraTabControl1 = New DevExpress.XtraTab.XtraTabControl()
        Me.XtraTabPage1 = New DevExpress.XtraTab.XtraTabPage()
        Me.txtharga = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lookupakunpendapatan = New DevExpress.XtraEditors.LookUpEdit()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.BtnSimpanKeluarFix1 = New TALDEDOR.BtnKeluarFix()
        Me.BtnSimpanFix1 = New TALDEDOR.BtnSimpanFix()
        Me.cbaktif = New System.Windows.Forms.CheckBox()
        Me.txtdasar = New System.Windows.Forms.TextBox()
        Me.lookupakunhutang = New DevExpress.XtraEditors.LookUpEdit()
        Me.lookupsupplier = New DevExpress.XtraEditors.LookUpEdit()
        Me.txtnmjasa = New DevExpress.XtraEditors.TextEdit()
        Me.txtkdjasa = New DevExpress.XtraEditors.TextEdit()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabControl1.SuspendLayout()
        Me.XtraTabPage1.SuspendLayout()
        CType(Me.lookupakunpendapatan.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lookupakunhutang.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lookupsupplier.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtnmjasa.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtkdjasa.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'XtraTabControl1
        '
        Me.XtraTabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XtraTabControl1.HeaderLocation = DevExpress.XtraTab.TabHeaderLocation.Left
        Me.XtraTabControl1.HeaderOrientation = DevExpress.XtraTab.TabOrientation.Horizontal
        Me.XtraTabControl1.Location = New System.Drawing.Point(0, 0)
        Me.XtraTabControl1.Name = "XtraTabControl1"
        Me.XtraTabControl1.SelectedTabPage = Me.XtraTabPage1
        Me.XtraTabControl1.Size = New System.Drawing.Size(889, 536)
        Me.XtraTabControl1.TabIndex = 0
        Me.XtraTabControl1.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPage1})
        '
        'XtraTabPage1
        '
        Me.XtraTabPage1.Controls.Add(Me.txtharga)
        Me.XtraTabPage1.Controls.Add(Me.Label6)
        Me.XtraTabPage1.Controls.Add(Me.Label7)
        Me.XtraTabPage1.Controls.Add(Me.Label3)
        Me.XtraTabPage1.Controls.Add(Me.lookupakunpendapatan)
        Me.XtraTabPage1.Controls.Add(Me.Label34)
        Me.XtraTabPage1.Controls.Add(Me.Label30)
        Me.XtraTabPage1.Controls.Add(Me.BtnSimpanKeluarFix1)
        Me.XtraTabPage1.Controls.Add(Me.BtnSimpanFix1)
        Me.XtraTabPage1.Controls.Add(Me.cbaktif)
        Me.XtraTabPage1.Controls.Add(Me.txtdasar)
        Me.XtraTabPage1.Controls.Add(Me.lookupakunhutang)
        Me.XtraTabPage1.Controls.Add(Me.lookupsupplier)
        Me.XtraTabPage1.Controls.Add(Me.txtnmjasa)
        Me.XtraTabPage1.Controls.Add(Me.txtkdjasa)
        Me.XtraTabPage1.Controls.Add(Me.Label19)
        Me.XtraTabPage1.Controls.Add(Me.Label18)
        Me.XtraTabPage1.Controls.Add(Me.Label17)
        Me.XtraTabPage1.Controls.Add(Me.Label15)
        Me.XtraTabPage1.Controls.Add(Me.Label13)
        Me.XtraTabPage1.Controls.Add(Me.Label8)
        Me.XtraTabPage1.Controls.Add(Me.Label5)
        Me.XtraTabPage1.Controls.Add(Me.Label4)
        Me.XtraTabPage1.Controls.Add(Me.Label2)
        Me.XtraTabPage1.Controls.Add(Me.Label1)
        Me.XtraTabPage1.Name = "XtraTabPage1"
        Me.XtraTabPage1.Size = New System.Drawing.Size(817, 525)
        Me.XtraTabPage1.Text = "Jasa"
        '
        'txtharga
        '
        Me.txtharga.Location = New System.Drawing.Point(274, 310)
        Me.txtharga.Name = "txtharga"
        Me.txtharga.Size = New System.Drawing.Size(344, 30)
        Me.txtharga.TabIndex = 6
        Me.txtharga.Text = "0"
        Me.txtharga.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(244, 313)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(24, 24)
        Me.Label6.TabIndex = 61
        Me.Label6.Text = "::"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(17, 313)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(156, 24)
        Me.Label7.TabIndex = 59
        Me.Label7.Text = "Tarif Pengenaan"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(244, 172)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(24, 24)
        Me.Label3.TabIndex = 58
        Me.Label3.Text = "::"
        '
        'lookupakunpendapatan
        '
        Me.lookupakunpendapatan.Location = New System.Drawing.Point(274, 167)
        Me.lookupakunpendapatan.Name = "lookupakunpendapatan"
        Me.lookupakunpendapatan.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.lookupakunpendapatan.Size = New System.Drawing.Size(344, 36)
        Me.lookupakunpendapatan.TabIndex = 3
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(761, 218)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(0, 24)
        Me.Label34.TabIndex = 55
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(17, 172)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(217, 24)
        Me.Label30.TabIndex = 51
        Me.Label30.Text = "Kode Akun Pendapatan"
        '
        'BtnSimpanKeluarFix1
        '
        Me.BtnSimpanKeluarFix1.Location = New System.Drawing.Point(634, 435)
        Me.BtnSimpanKeluarFix1.Name = "BtnSimpanKeluarFix1"
        Me.BtnSimpanKeluarFix1.Size = New System.Drawing.Size(127, 50)
        Me.BtnSimpanKeluarFix1.TabIndex = 8
        Me.BtnSimpanKeluarFix1.Text = "Keluar"
        '
        'BtnSimpanFix1
        '
        Me.BtnSimpanFix1.Location = New System.Drawing.Point(36, 435)
        Me.BtnSimpanFix1.Name = "BtnSimpanFix1"
        Me.BtnSimpanFix1.Size = New System.Drawing.Size(127, 50)
        Me.BtnSimpanFix1.TabIndex = 7
        Me.BtnSimpanFix1.Text = "Simpan"
        '
        'cbaktif
        '
        Me.cbaktif.AutoSize = True
        Me.cbaktif.Location = New System.Drawing.Point(624, 14)
        Me.cbaktif.Name = "cbaktif"
        Me.cbaktif.Size = New System.Drawing.Size(117, 28)
        Me.cbaktif.TabIndex = 45
        Me.cbaktif.Text = "Non Aktif"
        Me.cbaktif.UseVisualStyleBackColor = True
        '
        'txtdasar
        '
        Me.txtdasar.Location = New System.Drawing.Point(274, 264)
        Me.txtdasar.Name = "txtdasar"
        Me.txtdasar.Size = New System.Drawing.Size(344, 30)
        Me.txtdasar.TabIndex = 5
        Me.txtdasar.Text = "0"
        Me.txtdasar.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lookupakunhutang
        '
        Me.lookupakunhutang.Location = New System.Drawing.Point(274, 215)
        Me.lookupakunhutang.Name = "lookupakunhutang"
        Me.lookupakunhutang.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.lookupakunhutang.Size = New System.Drawing.Size(344, 36)
        Me.lookupakunhutang.TabIndex = 4
        '
        'lookupsupplier
        '
        Me.lookupsupplier.Location = New System.Drawing.Point(274, 115)
        Me.lookupsupplier.Name = "lookupsupplier"
        Me.lookupsupplier.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.lookupsupplier.Size = New System.Drawing.Size(344, 36)
        Me.lookupsupplier.TabIndex = 2
        '
        'txtnmjasa
        '
        Me.txtnmjasa.Location = New System.Drawing.Point(274, 65)
        Me.txtnmjasa.Name = "txtnmjasa"
        Me.txtnmjasa.Size = New System.Drawing.Size(344, 36)
        Me.txtnmjasa.TabIndex = 1
        '
        'txtkdjasa
        '
        Me.txtkdjasa.Enabled = False
        Me.txtkdjasa.Location = New System.Drawing.Point(274, 15)
        Me.txtkdjasa.Name = "txtkdjasa"
        Me.txtkdjasa.Properties.Appearance.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.txtkdjasa.Properties.Appearance.ForeColor = System.Drawing.Color.White
        Me.txtkdjasa.Properties.Appearance.Options.UseBackColor = True
        Me.txtkdjasa.Properties.Appearance.Options.UseForeColor = True
        Me.txtkdjasa.Size = New System.Drawing.Size(344, 36)
        Me.txtkdjasa.TabIndex = 0
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(244, 267)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(24, 24)
        Me.Label19.TabIndex = 18
        Me.Label19.Text = "::"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(244, 218)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(24, 24)
        Me.Label18.TabIndex = 17
        Me.Label18.Text = "::"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(244, 120)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(24, 24)
        Me.Label17.TabIndex = 16
        Me.Label17.Text = "::"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(244, 70)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(24, 24)
        Me.Label15.TabIndex = 14
        Me.Label15.Text = "::"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(244, 20)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(24, 24)
        Me.Label13.TabIndex = 12
        Me.Label13.Text = "::"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(17, 267)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(109, 24)
        Me.Label8.TabIndex = 7
        Me.Label8.Text = "Tarif Dasar"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(17, 218)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(176, 24)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Kode Akun Hutang"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(17, 121)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(82, 24)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Supplier"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(17, 70)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(107, 24)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Nama Jasa"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(17, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 24)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Kode Jasa"
        '
        'FEDITJASA
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(10.0!, 23.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(889, 536)
        Me.Controls.Add(Me.XtraTabControl1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "FEDITJASA"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "LIST JASA"
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabControl1.ResumeLayout(False)
        Me.XtraTabPage1.ResumeLayout(False)
        Me.XtraTabPage1.PerformLayout()
        CType(Me.lookupakunpendapatan.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lookupakunhutang.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lookupsupplier.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtnmjasa.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtkdjasa.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents XtraTabControl1 As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents XtraTabPage1 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents Label3 As Label
    Friend WithEvents lookupakunpendapatan As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents Label34 As Label
    Friend WithEvents Label30 As Label
    Friend WithEvents BtnSimpanKeluarFix1 As BtnKeluarFix
    Friend WithEvents BtnSimpanFix1 As BtnSimpanFix
    Friend WithEvents cbaktif As CheckBox
    Friend WithEvents txtdasar As TextBox
    Friend WithEvents lookupakunhutang As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents lookupsupplier As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents txtnmjasa As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtkdjasa As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Label19 As Label
    Friend WithEvents Label18 As Label
    Friend WithEvents Label17 As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents txtharga As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents Label7 As Label
End Class
