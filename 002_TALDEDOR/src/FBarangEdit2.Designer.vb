<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FBarangEdit2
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
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.btntambahsatuan = New DevExpress.XtraEditors.SimpleButton()
        Me.btnhapussatuan = New DevExpress.XtraEditors.SimpleButton()
        Me.BtnSimpanKeluarFix1 = New TALDEDOR.BtnKeluarFix()
        Me.BtnSimpanFix1 = New TALDEDOR.BtnSimpanFix()
        Me.txtkodebarang = New DevExpress.XtraEditors.TextEdit()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtbarcode = New DevExpress.XtraEditors.TextEdit()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtnamabarang = New DevExpress.XtraEditors.TextEdit()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lookupkategori = New DevExpress.XtraEditors.LookUpEdit()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lookupmerk = New DevExpress.XtraEditors.LookUpEdit()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lookupsupplier = New DevExpress.XtraEditors.LookUpEdit()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtjenis = New DevExpress.XtraEditors.TextEdit()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtsatuandefault = New DevExpress.XtraEditors.TextEdit()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtstockminimum = New DevExpress.XtraEditors.TextEdit()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txthpp = New DevExpress.XtraEditors.TextEdit()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lookupakunpersediaan = New DevExpress.XtraEditors.LookUpEdit()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.lookupakunpenjualan = New DevExpress.XtraEditors.LookUpEdit()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.lookupakunhpp = New DevExpress.XtraEditors.LookUpEdit()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtketerangan = New DevExpress.XtraEditors.MemoEdit()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.chkppn = New DevExpress.XtraEditors.CheckEdit()
        Me.chkaktif = New DevExpress.XtraEditors.CheckEdit()
        CType(Me.txtkodebarang.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtbarcode.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtnamabarang.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lookupkategori.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lookupmerk.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lookupsupplier.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtjenis.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtsatuandefault.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtstockminimum.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txthpp.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lookupakunpersediaan.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lookupakunpenjualan.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lookupakunhpp.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtketerangan.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkppn.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkaktif.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Label1.Location = New System.Drawing.Point(40, 36)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(150, 28)
        Me.Label1.TabIndex = 100
        Me.Label1.Text = "KODE BARANG"
        '
        'txtkodebarang
        '
        Me.txtkodebarang.Location = New System.Drawing.Point(240, 30)
        Me.txtkodebarang.Name = "txtkodebarang"
        Me.txtkodebarang.Size = New System.Drawing.Size(413, 40)
        Me.txtkodebarang.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Label2.Location = New System.Drawing.Point(40, 91)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(150, 28)
        Me.Label2.TabIndex = 101
        Me.Label2.Text = "BARCODE"
        '
        'txtbarcode
        '
        Me.txtbarcode.Location = New System.Drawing.Point(240, 85)
        Me.txtbarcode.Name = "txtbarcode"
        Me.txtbarcode.Size = New System.Drawing.Size(413, 40)
        Me.txtbarcode.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Label3.Location = New System.Drawing.Point(40, 146)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(150, 28)
        Me.Label3.TabIndex = 102
        Me.Label3.Text = "NAMA BARANG"
        '
        'txtnamabarang
        '
        Me.txtnamabarang.Location = New System.Drawing.Point(240, 140)
        Me.txtnamabarang.Name = "txtnamabarang"
        Me.txtnamabarang.Size = New System.Drawing.Size(413, 40)
        Me.txtnamabarang.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Label4.Location = New System.Drawing.Point(40, 201)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(150, 28)
        Me.Label4.TabIndex = 103
        Me.Label4.Text = "KATEGORI"
        '
        'lookupkategori
        '
        Me.lookupkategori.Location = New System.Drawing.Point(240, 195)
        Me.lookupkategori.Name = "lookupkategori"
        Me.lookupkategori.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.lookupkategori.Size = New System.Drawing.Size(413, 40)
        Me.lookupkategori.TabIndex = 3
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Label5.Location = New System.Drawing.Point(40, 256)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(150, 28)
        Me.Label5.TabIndex = 104
        Me.Label5.Text = "MERK"
        '
        'lookupmerk
        '
        Me.lookupmerk.Location = New System.Drawing.Point(240, 250)
        Me.lookupmerk.Name = "lookupmerk"
        Me.lookupmerk.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.lookupmerk.Size = New System.Drawing.Size(413, 40)
        Me.lookupmerk.TabIndex = 4
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Label6.Location = New System.Drawing.Point(40, 311)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(150, 28)
        Me.Label6.TabIndex = 105
        Me.Label6.Text = "SUPPLIER"
        '
        'lookupsupplier
        '
        Me.lookupsupplier.Location = New System.Drawing.Point(240, 305)
        Me.lookupsupplier.Name = "lookupsupplier"
        Me.lookupsupplier.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.lookupsupplier.Size = New System.Drawing.Size(413, 40)
        Me.lookupsupplier.TabIndex = 5
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Label7.Location = New System.Drawing.Point(40, 366)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(150, 28)
        Me.Label7.TabIndex = 106
        Me.Label7.Text = "JENIS"
        '
        'txtjenis
        '
        Me.txtjenis.Location = New System.Drawing.Point(240, 360)
        Me.txtjenis.Name = "txtjenis"
        Me.txtjenis.Size = New System.Drawing.Size(413, 40)
        Me.txtjenis.TabIndex = 6
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Label8.Location = New System.Drawing.Point(40, 421)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(150, 28)
        Me.Label8.TabIndex = 107
        Me.Label8.Text = "SATUAN DEFAULT"
        '
        'txtsatuandefault
        '
        Me.txtsatuandefault.Location = New System.Drawing.Point(240, 415)
        Me.txtsatuandefault.Name = "txtsatuandefault"
        Me.txtsatuandefault.Size = New System.Drawing.Size(413, 40)
        Me.txtsatuandefault.TabIndex = 7
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Label9.Location = New System.Drawing.Point(40, 476)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(150, 28)
        Me.Label9.TabIndex = 108
        Me.Label9.Text = "STOCK MINIMUM"
        '
        'txtstockminimum
        '
        Me.txtstockminimum.Location = New System.Drawing.Point(240, 470)
        Me.txtstockminimum.Name = "txtstockminimum"
        Me.txtstockminimum.Size = New System.Drawing.Size(413, 40)
        Me.txtstockminimum.TabIndex = 8
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Label10.Location = New System.Drawing.Point(40, 531)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(150, 28)
        Me.Label10.TabIndex = 109
        Me.Label10.Text = "HPP"
        '
        'txthpp
        '
        Me.txthpp.Location = New System.Drawing.Point(240, 525)
        Me.txthpp.Name = "txthpp"
        Me.txthpp.Size = New System.Drawing.Size(413, 40)
        Me.txthpp.TabIndex = 9
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Label11.Location = New System.Drawing.Point(40, 586)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(150, 28)
        Me.Label11.TabIndex = 110
        Me.Label11.Text = "AKUN PERSEDIAAN"
        '
        'lookupakunpersediaan
        '
        Me.lookupakunpersediaan.Location = New System.Drawing.Point(240, 580)
        Me.lookupakunpersediaan.Name = "lookupakunpersediaan"
        Me.lookupakunpersediaan.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.lookupakunpersediaan.Size = New System.Drawing.Size(413, 40)
        Me.lookupakunpersediaan.TabIndex = 10
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Label12.Location = New System.Drawing.Point(40, 641)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(150, 28)
        Me.Label12.TabIndex = 111
        Me.Label12.Text = "AKUN PENJUALAN"
        '
        'lookupakunpenjualan
        '
        Me.lookupakunpenjualan.Location = New System.Drawing.Point(240, 635)
        Me.lookupakunpenjualan.Name = "lookupakunpenjualan"
        Me.lookupakunpenjualan.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.lookupakunpenjualan.Size = New System.Drawing.Size(413, 40)
        Me.lookupakunpenjualan.TabIndex = 11
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Label13.Location = New System.Drawing.Point(40, 696)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(150, 28)
        Me.Label13.TabIndex = 112
        Me.Label13.Text = "AKUN HPP"
        '
        'lookupakunhpp
        '
        Me.lookupakunhpp.Location = New System.Drawing.Point(240, 690)
        Me.lookupakunhpp.Name = "lookupakunhpp"
        Me.lookupakunhpp.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.lookupakunhpp.Size = New System.Drawing.Size(413, 40)
        Me.lookupakunhpp.TabIndex = 12
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Label14.Location = New System.Drawing.Point(40, 751)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(150, 28)
        Me.Label14.TabIndex = 113
        Me.Label14.Text = "KETERANGAN"
        '
        'txtketerangan
        '
        Me.txtketerangan.Location = New System.Drawing.Point(240, 745)
        Me.txtketerangan.Name = "txtketerangan"
        Me.txtketerangan.Size = New System.Drawing.Size(413, 80)
        Me.txtketerangan.TabIndex = 13
        '
        'chkppn
        '
        Me.chkppn.Location = New System.Drawing.Point(240, 845)
        Me.chkppn.Properties.Caption = "PPN"
        Me.chkppn.Name = "chkppn"
        Me.chkppn.Size = New System.Drawing.Size(413, 40)
        Me.chkppn.TabIndex = 14
        '
        'chkaktif
        '
        Me.chkaktif.Location = New System.Drawing.Point(240, 900)
        Me.chkaktif.Properties.Caption = "AKTIF"
        Me.chkaktif.Name = "chkaktif"
        Me.chkaktif.Size = New System.Drawing.Size(413, 40)
        Me.chkaktif.TabIndex = 15
        '
        'BtnSimpanFix1
        '
        Me.BtnSimpanFix1.Location = New System.Drawing.Point(40, 975)
        Me.BtnSimpanFix1.Name = "BtnSimpanFix1"
        Me.BtnSimpanFix1.Size = New System.Drawing.Size(190, 55)
        Me.BtnSimpanFix1.TabIndex = 16
        '
        'BtnSimpanKeluarFix1
        '
        Me.BtnSimpanKeluarFix1.Location = New System.Drawing.Point(463, 975)
        Me.BtnSimpanKeluarFix1.Name = "BtnSimpanKeluarFix1"
        Me.BtnSimpanKeluarFix1.Size = New System.Drawing.Size(190, 55)
        Me.BtnSimpanKeluarFix1.TabIndex = 17
        '
        'btntambahsatuan
        '
        Me.btntambahsatuan.Location = New System.Drawing.Point(700, 30)
        Me.btntambahsatuan.Name = "btntambahsatuan"
        Me.btntambahsatuan.Size = New System.Drawing.Size(200, 40)
        Me.btntambahsatuan.TabIndex = 50
        Me.btntambahsatuan.Text = "TAMBAH SATUAN"
        '
        'btnhapussatuan
        '
        Me.btnhapussatuan.Location = New System.Drawing.Point(910, 30)
        Me.btnhapussatuan.Name = "btnhapussatuan"
        Me.btnhapussatuan.Size = New System.Drawing.Size(200, 40)
        Me.btnhapussatuan.TabIndex = 51
        Me.btnhapussatuan.Text = "HAPUS SATUAN"
        '
        'GridControl1
        '
        Me.GridControl1.Location = New System.Drawing.Point(700, 80)
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.Size = New System.Drawing.Size(760, 700)
        Me.GridControl1.TabIndex = 52
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'GridView1
        '
        Me.GridView1.GridControl = Me.GridControl1
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsView.ShowGroupPanel = False
        '
        'FBarangEdit2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(12.0!, 25.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1480, 1055)
        Me.Controls.Add(Me.GridControl1)
        Me.Controls.Add(Me.btnhapussatuan)
        Me.Controls.Add(Me.btntambahsatuan)
        Me.Controls.Add(Me.BtnSimpanKeluarFix1)
        Me.Controls.Add(Me.BtnSimpanFix1)
        Me.Controls.Add(Me.txtkodebarang)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtbarcode)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtnamabarang)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lookupkategori)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lookupmerk)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lookupsupplier)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtjenis)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtsatuandefault)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtstockminimum)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txthpp)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.lookupakunpersediaan)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.lookupakunpenjualan)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.lookupakunhpp)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.txtketerangan)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.chkppn)
        Me.Controls.Add(Me.chkaktif)
        Me.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.Name = "FBarangEdit2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "EDIT BARANG"
        CType(Me.txtkodebarang.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtbarcode.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtnamabarang.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lookupkategori.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lookupmerk.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lookupsupplier.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtjenis.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtsatuandefault.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtstockminimum.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txthpp.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lookupakunpersediaan.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lookupakunpenjualan.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lookupakunhpp.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtketerangan.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkppn.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkaktif.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BtnSimpanKeluarFix1 As TALDEDOR.BtnKeluarFix
    Friend WithEvents BtnSimpanFix1 As TALDEDOR.BtnSimpanFix
    Friend WithEvents txtkodebarang As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtbarcode As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtnamabarang As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lookupkategori As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lookupmerk As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lookupsupplier As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtjenis As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtsatuandefault As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtstockminimum As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txthpp As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lookupakunpersediaan As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents lookupakunpenjualan As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents lookupakunhpp As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtketerangan As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents chkppn As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkaktif As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents btntambahsatuan As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnhapussatuan As DevExpress.XtraEditors.SimpleButton
End Class
