<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FPEMBAYARANKASIR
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lbltotaltagihan = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lookuppelanggan = New DevExpress.XtraEditors.LookUpEdit()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lookupakun = New DevExpress.XtraEditors.LookUpEdit()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtnominal = New System.Windows.Forms.TextBox()
        Me.btntambah = New System.Windows.Forms.Button()
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.btnhapus = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lbldibayar = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblkembalian = New System.Windows.Forms.Label()
        Me.btnbayar = New System.Windows.Forms.Button()
        Me.btnbatal = New System.Windows.Forms.Button()
        CType(Me.lookuppelanggan.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lookupakun.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(24, 28)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 19)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Total Tagihan"
        '
        'lbltotaltagihan
        '
        Me.lbltotaltagihan.Font = New System.Drawing.Font("Segoe UI", 20.0!, System.Drawing.FontStyle.Bold)
        Me.lbltotaltagihan.Location = New System.Drawing.Point(160, 14)
        Me.lbltotaltagihan.Name = "lbltotaltagihan"
        Me.lbltotaltagihan.Size = New System.Drawing.Size(400, 46)
        Me.lbltotaltagihan.TabIndex = 1
        Me.lbltotaltagihan.Text = "0"
        Me.lbltotaltagihan.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(24, 80)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 19)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Pelanggan"
        '
        'lookuppelanggan
        '
        Me.lookuppelanggan.Location = New System.Drawing.Point(160, 76)
        Me.lookuppelanggan.Name = "lookuppelanggan"
        Me.lookuppelanggan.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.lookuppelanggan.Size = New System.Drawing.Size(400, 26)
        Me.lookuppelanggan.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(24, 122)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(100, 19)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Akun Bayar"
        '
        'lookupakun
        '
        Me.lookupakun.Location = New System.Drawing.Point(160, 118)
        Me.lookupakun.Name = "lookupakun"
        Me.lookupakun.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.lookupakun.Size = New System.Drawing.Size(400, 26)
        Me.lookupakun.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(24, 164)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(68, 19)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Nominal"
        '
        'txtnominal
        '
        Me.txtnominal.Font = New System.Drawing.Font("Segoe UI", 14.0!)
        Me.txtnominal.Location = New System.Drawing.Point(160, 158)
        Me.txtnominal.Name = "txtnominal"
        Me.txtnominal.Size = New System.Drawing.Size(270, 32)
        Me.txtnominal.TabIndex = 7
        Me.txtnominal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btntambah
        '
        Me.btntambah.Location = New System.Drawing.Point(440, 156)
        Me.btntambah.Name = "btntambah"
        Me.btntambah.Size = New System.Drawing.Size(120, 36)
        Me.btntambah.TabIndex = 8
        Me.btntambah.Text = "TAMBAH"
        Me.btntambah.UseVisualStyleBackColor = True
        '
        'GridControl1
        '
        Me.GridControl1.Location = New System.Drawing.Point(24, 204)
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.Size = New System.Drawing.Size(536, 150)
        Me.GridControl1.TabIndex = 9
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'GridView1
        '
        Me.GridView1.GridControl = Me.GridControl1
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsBehavior.Editable = False
        Me.GridView1.OptionsView.ShowGroupPanel = False
        '
        'btnhapus
        '
        Me.btnhapus.Location = New System.Drawing.Point(24, 362)
        Me.btnhapus.Name = "btnhapus"
        Me.btnhapus.Size = New System.Drawing.Size(140, 36)
        Me.btnhapus.TabIndex = 10
        Me.btnhapus.Text = "HAPUS BARIS"
        Me.btnhapus.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(250, 370)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(70, 19)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "Dibayar"
        '
        'lbldibayar
        '
        Me.lbldibayar.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lbldibayar.Location = New System.Drawing.Point(340, 364)
        Me.lbldibayar.Name = "lbldibayar"
        Me.lbldibayar.Size = New System.Drawing.Size(220, 30)
        Me.lbldibayar.TabIndex = 12
        Me.lbldibayar.Text = "0"
        Me.lbldibayar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(250, 410)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(84, 19)
        Me.Label6.TabIndex = 13
        Me.Label6.Text = "Kembalian"
        '
        'lblkembalian
        '
        Me.lblkembalian.Font = New System.Drawing.Font("Segoe UI", 16.0!, System.Drawing.FontStyle.Bold)
        Me.lblkembalian.Location = New System.Drawing.Point(340, 400)
        Me.lblkembalian.Name = "lblkembalian"
        Me.lblkembalian.Size = New System.Drawing.Size(220, 38)
        Me.lblkembalian.TabIndex = 14
        Me.lblkembalian.Text = "0"
        Me.lblkembalian.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnbayar
        '
        Me.btnbayar.Location = New System.Drawing.Point(250, 452)
        Me.btnbayar.Name = "btnbayar"
        Me.btnbayar.Size = New System.Drawing.Size(150, 44)
        Me.btnbayar.TabIndex = 15
        Me.btnbayar.Text = "BAYAR"
        Me.btnbayar.UseVisualStyleBackColor = True
        '
        'btnbatal
        '
        Me.btnbatal.Location = New System.Drawing.Point(410, 452)
        Me.btnbatal.Name = "btnbatal"
        Me.btnbatal.Size = New System.Drawing.Size(150, 44)
        Me.btnbatal.TabIndex = 16
        Me.btnbatal.Text = "BATAL"
        Me.btnbatal.UseVisualStyleBackColor = True
        '
        'FPEMBAYARANKASIR
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 19.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnbatal
        Me.ClientSize = New System.Drawing.Size(584, 516)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lbltotaltagihan)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lookuppelanggan)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lookupakun)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtnominal)
        Me.Controls.Add(Me.btntambah)
        Me.Controls.Add(Me.GridControl1)
        Me.Controls.Add(Me.btnhapus)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lbldibayar)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.lblkembalian)
        Me.Controls.Add(Me.btnbayar)
        Me.Controls.Add(Me.btnbatal)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FPEMBAYARANKASIR"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "PEMBAYARAN KASIR"
        CType(Me.lookuppelanggan.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lookupakun.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lbltotaltagihan As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lookuppelanggan As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lookupakun As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtnominal As System.Windows.Forms.TextBox
    Friend WithEvents btntambah As System.Windows.Forms.Button
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents btnhapus As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lbldibayar As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblkembalian As System.Windows.Forms.Label
    Friend WithEvents btnbayar As System.Windows.Forms.Button
    Friend WithEvents btnbatal As System.Windows.Forms.Button
End Class
