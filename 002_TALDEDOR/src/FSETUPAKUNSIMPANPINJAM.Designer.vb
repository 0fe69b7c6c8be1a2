<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FSETUPAKUNSIMPANPINJAM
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
        Me.XtraTabControl1 = New DevExpress.XtraTab.XtraTabControl()
        Me.XtraTabPage2 = New DevExpress.XtraTab.XtraTabPage()
        Me.lookupakunvoucher = New DevExpress.XtraEditors.LookUpEdit()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.lookupakunasuransi = New DevExpress.XtraEditors.LookUpEdit()
        Me.lookupakunbiayaadm = New DevExpress.XtraEditors.LookUpEdit()
        Me.lookupakunplatform = New DevExpress.XtraEditors.LookUpEdit()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.XtraTabPage3 = New DevExpress.XtraTab.XtraTabPage()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.LookUpEditpembayaran = New DevExpress.XtraEditors.LookUpEdit()
        Me.XtraTabPage4 = New DevExpress.XtraTab.XtraTabPage()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.LookUpEdit4 = New DevExpress.XtraEditors.LookUpEdit()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.XtraTabPage5 = New DevExpress.XtraTab.XtraTabPage()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.LookUpEditDenda = New DevExpress.XtraEditors.LookUpEdit()
        Me.LookUpEditPiutang = New DevExpress.XtraEditors.LookUpEdit()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.XtraTabPage1 = New DevExpress.XtraTab.XtraTabPage()
        Me.LookUphutangbunga = New DevExpress.XtraEditors.LookUpEdit()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.lookupakunbebanbunga = New DevExpress.XtraEditors.LookUpEdit()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.LookUpAkunPendapatanBunga = New DevExpress.XtraEditors.LookUpEdit()
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabControl1.SuspendLayout()
        Me.XtraTabPage2.SuspendLayout()
        CType(Me.lookupakunvoucher.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lookupakunasuransi.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lookupakunbiayaadm.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lookupakunplatform.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabPage3.SuspendLayout()
        CType(Me.LookUpEditpembayaran.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabPage4.SuspendLayout()
        CType(Me.LookUpEdit4.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabPage5.SuspendLayout()
        CType(Me.LookUpEditDenda.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LookUpEditPiutang.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabPage1.SuspendLayout()
        CType(Me.LookUphutangbunga.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lookupakunbebanbunga.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LookUpAkunPendapatanBunga.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'XtraTabControl1
        '
        Me.XtraTabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XtraTabControl1.HeaderLocation = DevExpress.XtraTab.TabHeaderLocation.Left
        Me.XtraTabControl1.HeaderOrientation = DevExpress.XtraTab.TabOrientation.Horizontal
        Me.XtraTabControl1.Location = New System.Drawing.Point(0, 0)
        Me.XtraTabControl1.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.XtraTabControl1.Name = "XtraTabControl1"
        Me.XtraTabControl1.SelectedTabPage = Me.XtraTabPage2
        Me.XtraTabControl1.Size = New System.Drawing.Size(796, 458)
        Me.XtraTabControl1.TabIndex = 1
        Me.XtraTabControl1.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPage2, Me.XtraTabPage3, Me.XtraTabPage4, Me.XtraTabPage5, Me.XtraTabPage1})
        '
        'XtraTabPage2
        '
        Me.XtraTabPage2.Controls.Add(Me.lookupakunvoucher)
        Me.XtraTabPage2.Controls.Add(Me.Label7)
        Me.XtraTabPage2.Controls.Add(Me.Button3)
        Me.XtraTabPage2.Controls.Add(Me.Button4)
        Me.XtraTabPage2.Controls.Add(Me.lookupakunasuransi)
        Me.XtraTabPage2.Controls.Add(Me.lookupakunbiayaadm)
        Me.XtraTabPage2.Controls.Add(Me.lookupakunplatform)
        Me.XtraTabPage2.Controls.Add(Me.Label4)
        Me.XtraTabPage2.Controls.Add(Me.Label5)
        Me.XtraTabPage2.Controls.Add(Me.Label6)
        Me.XtraTabPage2.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.XtraTabPage2.Name = "XtraTabPage2"
        Me.XtraTabPage2.Size = New System.Drawing.Size(627, 451)
        Me.XtraTabPage2.Text = "PINJAMAN"
        '
        'lookupakunvoucher
        '
        Me.lookupakunvoucher.Location = New System.Drawing.Point(198, 147)
        Me.lookupakunvoucher.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.lookupakunvoucher.Name = "lookupakunvoucher"
        Me.lookupakunvoucher.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.lookupakunvoucher.Size = New System.Drawing.Size(317, 22)
        Me.lookupakunvoucher.TabIndex = 15
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(20, 152)
        Me.Label7.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(148, 17)
        Me.Label7.TabIndex = 14
        Me.Label7.Text = "KODE AKUN VOUCHER"
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(384, 298)
        Me.Button3.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(124, 56)
        Me.Button3.TabIndex = 13
        Me.Button3.Text = "KELUAR"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(33, 298)
        Me.Button4.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(124, 56)
        Me.Button4.TabIndex = 12
        Me.Button4.Text = "SIMPAN"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'lookupakunasuransi
        '
        Me.lookupakunasuransi.Location = New System.Drawing.Point(198, 107)
        Me.lookupakunasuransi.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.lookupakunasuransi.Name = "lookupakunasuransi"
        Me.lookupakunasuransi.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.lookupakunasuransi.Size = New System.Drawing.Size(317, 22)
        Me.lookupakunasuransi.TabIndex = 11
        '
        'lookupakunbiayaadm
        '
        Me.lookupakunbiayaadm.Location = New System.Drawing.Point(198, 61)
        Me.lookupakunbiayaadm.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.lookupakunbiayaadm.Name = "lookupakunbiayaadm"
        Me.lookupakunbiayaadm.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.lookupakunbiayaadm.Size = New System.Drawing.Size(317, 22)
        Me.lookupakunbiayaadm.TabIndex = 10
        '
        'lookupakunplatform
        '
        Me.lookupakunplatform.Location = New System.Drawing.Point(198, 14)
        Me.lookupakunplatform.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.lookupakunplatform.Name = "lookupakunplatform"
        Me.lookupakunplatform.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.lookupakunplatform.Size = New System.Drawing.Size(317, 22)
        Me.lookupakunplatform.TabIndex = 6
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(20, 109)
        Me.Label4.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(149, 17)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "KODE AKUN ASURANSI"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(20, 64)
        Me.Label5.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(167, 17)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "KODE AKUN BIAYA ADMIN"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(20, 17)
        Me.Label6.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(153, 17)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "KODE AKUN PLATFORM"
        '
        'XtraTabPage3
        '
        Me.XtraTabPage3.Controls.Add(Me.Label3)
        Me.XtraTabPage3.Controls.Add(Me.LookUpAkunPendapatanBunga)
        Me.XtraTabPage3.Controls.Add(Me.Button5)
        Me.XtraTabPage3.Controls.Add(Me.Button6)
        Me.XtraTabPage3.Controls.Add(Me.Label8)
        Me.XtraTabPage3.Controls.Add(Me.LookUpEditpembayaran)
        Me.XtraTabPage3.Name = "XtraTabPage3"
        Me.XtraTabPage3.Size = New System.Drawing.Size(627, 451)
        Me.XtraTabPage3.Text = "PEMBAYARAN ANGSURAN"
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(424, 301)
        Me.Button5.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(124, 56)
        Me.Button5.TabIndex = 15
        Me.Button5.Text = "KELUAR"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(73, 301)
        Me.Button6.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(124, 56)
        Me.Button6.TabIndex = 14
        Me.Button6.Text = "SIMPAN"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(19, 14)
        Me.Label8.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(153, 17)
        Me.Label8.TabIndex = 8
        Me.Label8.Text = "KODE AKUN PLATFORM"
        '
        'LookUpEditpembayaran
        '
        Me.LookUpEditpembayaran.Location = New System.Drawing.Point(258, 11)
        Me.LookUpEditpembayaran.Name = "LookUpEditpembayaran"
        Me.LookUpEditpembayaran.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.LookUpEditpembayaran.Size = New System.Drawing.Size(290, 22)
        Me.LookUpEditpembayaran.TabIndex = 4
        '
        'XtraTabPage4
        '
        Me.XtraTabPage4.Controls.Add(Me.Button9)
        Me.XtraTabPage4.Controls.Add(Me.Button10)
        Me.XtraTabPage4.Controls.Add(Me.LookUpEdit4)
        Me.XtraTabPage4.Controls.Add(Me.Label11)
        Me.XtraTabPage4.Name = "XtraTabPage4"
        Me.XtraTabPage4.Size = New System.Drawing.Size(627, 451)
        Me.XtraTabPage4.Text = "PEMBAYARAN DENDA"
        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(434, 330)
        Me.Button9.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(124, 56)
        Me.Button9.TabIndex = 19
        Me.Button9.Text = "KELUAR"
        Me.Button9.UseVisualStyleBackColor = True
        '
        'Button10
        '
        Me.Button10.Location = New System.Drawing.Point(83, 330)
        Me.Button10.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(124, 56)
        Me.Button10.TabIndex = 18
        Me.Button10.Text = "SIMPAN"
        Me.Button10.UseVisualStyleBackColor = True
        '
        'LookUpEdit4
        '
        Me.LookUpEdit4.Location = New System.Drawing.Point(279, 35)
        Me.LookUpEdit4.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.LookUpEdit4.Name = "LookUpEdit4"
        Me.LookUpEdit4.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.LookUpEdit4.Size = New System.Drawing.Size(317, 22)
        Me.LookUpEdit4.TabIndex = 13
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(49, 38)
        Me.Label11.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(190, 17)
        Me.Label11.TabIndex = 14
        Me.Label11.Text = "KODE AKUN PIUTANG DENDA"
        '
        'XtraTabPage5
        '
        Me.XtraTabPage5.Controls.Add(Me.Button7)
        Me.XtraTabPage5.Controls.Add(Me.Button8)
        Me.XtraTabPage5.Controls.Add(Me.LookUpEditDenda)
        Me.XtraTabPage5.Controls.Add(Me.LookUpEditPiutang)
        Me.XtraTabPage5.Controls.Add(Me.Label9)
        Me.XtraTabPage5.Controls.Add(Me.Label10)
        Me.XtraTabPage5.Name = "XtraTabPage5"
        Me.XtraTabPage5.Size = New System.Drawing.Size(627, 451)
        Me.XtraTabPage5.Text = "PERHITUNGAN DENDA"
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(437, 304)
        Me.Button7.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(124, 56)
        Me.Button7.TabIndex = 17
        Me.Button7.Text = "KELUAR"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(86, 304)
        Me.Button8.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(124, 56)
        Me.Button8.TabIndex = 16
        Me.Button8.Text = "SIMPAN"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'LookUpEditDenda
        '
        Me.LookUpEditDenda.Location = New System.Drawing.Point(269, 77)
        Me.LookUpEditDenda.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.LookUpEditDenda.Name = "LookUpEditDenda"
        Me.LookUpEditDenda.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.LookUpEditDenda.Size = New System.Drawing.Size(317, 22)
        Me.LookUpEditDenda.TabIndex = 14
        '
        'LookUpEditPiutang
        '
        Me.LookUpEditPiutang.Location = New System.Drawing.Point(269, 30)
        Me.LookUpEditPiutang.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.LookUpEditPiutang.Name = "LookUpEditPiutang"
        Me.LookUpEditPiutang.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.LookUpEditPiutang.Size = New System.Drawing.Size(317, 22)
        Me.LookUpEditPiutang.TabIndex = 11
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(39, 80)
        Me.Label9.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(222, 17)
        Me.Label9.TabIndex = 13
        Me.Label9.Text = "KODE AKUN PENGHASILAN DENDA"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(39, 33)
        Me.Label10.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(190, 17)
        Me.Label10.TabIndex = 12
        Me.Label10.Text = "KODE AKUN PIUTANG DENDA"
        '
        'XtraTabPage1
        '
        Me.XtraTabPage1.Controls.Add(Me.LookUphutangbunga)
        Me.XtraTabPage1.Controls.Add(Me.Label1)
        Me.XtraTabPage1.Controls.Add(Me.Button1)
        Me.XtraTabPage1.Controls.Add(Me.Button2)
        Me.XtraTabPage1.Controls.Add(Me.lookupakunbebanbunga)
        Me.XtraTabPage1.Controls.Add(Me.Label2)
        Me.XtraTabPage1.Name = "XtraTabPage1"
        Me.XtraTabPage1.Size = New System.Drawing.Size(627, 451)
        Me.XtraTabPage1.Text = "PERHITUNGAN BUNGA"
        '
        'LookUphutangbunga
        '
        Me.LookUphutangbunga.Location = New System.Drawing.Point(237, 70)
        Me.LookUphutangbunga.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.LookUphutangbunga.Name = "LookUphutangbunga"
        Me.LookUphutangbunga.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.LookUphutangbunga.Size = New System.Drawing.Size(317, 22)
        Me.LookUphutangbunga.TabIndex = 21
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(46, 73)
        Me.Label1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(185, 17)
        Me.Label1.TabIndex = 20
        Me.Label1.Text = "KODE AKUN HUTANG BUNGA"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(417, 313)
        Me.Button1.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(124, 56)
        Me.Button1.TabIndex = 19
        Me.Button1.Text = "KELUAR"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(66, 313)
        Me.Button2.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(124, 56)
        Me.Button2.TabIndex = 18
        Me.Button2.Text = "SIMPAN"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'lookupakunbebanbunga
        '
        Me.lookupakunbebanbunga.Location = New System.Drawing.Point(237, 28)
        Me.lookupakunbebanbunga.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.lookupakunbebanbunga.Name = "lookupakunbebanbunga"
        Me.lookupakunbebanbunga.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.lookupakunbebanbunga.Size = New System.Drawing.Size(317, 22)
        Me.lookupakunbebanbunga.TabIndex = 17
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(46, 30)
        Me.Label2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(174, 17)
        Me.Label2.TabIndex = 16
        Me.Label2.Text = "KODE AKUN BEBAN BUNGA"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(19, 52)
        Me.Label3.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(217, 17)
        Me.Label3.TabIndex = 17
        Me.Label3.Text = "KODE AKUN PENDAPATAN BUNGA"
        '
        'LookUpAkunPendapatanBunga
        '
        Me.LookUpAkunPendapatanBunga.Location = New System.Drawing.Point(258, 49)
        Me.LookUpAkunPendapatanBunga.Name = "LookUpAkunPendapatanBunga"
        Me.LookUpAkunPendapatanBunga.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.LookUpAkunPendapatanBunga.Size = New System.Drawing.Size(290, 22)
        Me.LookUpAkunPendapatanBunga.TabIndex = 16
        '
        'FSETUPAKUNSIMPANPINJAM
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(796, 458)
        Me.Controls.Add(Me.XtraTabControl1)
        Me.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Name = "FSETUPAKUNSIMPANPINJAM"
        Me.Text = "SETUP AKUN SIMPAN PINJAM"
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabControl1.ResumeLayout(False)
        Me.XtraTabPage2.ResumeLayout(False)
        Me.XtraTabPage2.PerformLayout()
        CType(Me.lookupakunvoucher.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lookupakunasuransi.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lookupakunbiayaadm.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lookupakunplatform.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabPage3.ResumeLayout(False)
        Me.XtraTabPage3.PerformLayout()
        CType(Me.LookUpEditpembayaran.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabPage4.ResumeLayout(False)
        Me.XtraTabPage4.PerformLayout()
        CType(Me.LookUpEdit4.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabPage5.ResumeLayout(False)
        Me.XtraTabPage5.PerformLayout()
        CType(Me.LookUpEditDenda.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LookUpEditPiutang.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabPage1.ResumeLayout(False)
        Me.XtraTabPage1.PerformLayout()
        CType(Me.LookUphutangbunga.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lookupakunbebanbunga.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LookUpAkunPendapatanBunga.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents XtraTabControl1 As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents XtraTabPage2 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents lookupakunasuransi As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents lookupakunbiayaadm As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents lookupakunplatform As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lookupakunvoucher As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents XtraTabPage3 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents XtraTabPage4 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents LookUpEditpembayaran As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents XtraTabPage5 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents LookUpEditDenda As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents LookUpEditPiutang As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents LookUpEdit4 As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents XtraTabPage1 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents LookUphutangbunga As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents lookupakunbebanbunga As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents LookUpAkunPendapatanBunga As DevExpress.XtraEditors.LookUpEdit
End Class
