<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FJurnalEdit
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
        Me.btntambahbaris = New DevExpress.XtraEditors.SimpleButton()
        Me.btnhapusbaris = New DevExpress.XtraEditors.SimpleButton()
        Me.LabelTotal = New System.Windows.Forms.Label()
        Me.lbltotald = New System.Windows.Forms.Label()
        Me.lbltotalk = New System.Windows.Forms.Label()
        Me.LabelSelisih = New System.Windows.Forms.Label()
        Me.lblselisih = New System.Windows.Forms.Label()
        Me.BtnSimpanKeluarFix1 = New TALDEDOR.BtnKeluarFix()
        Me.BtnSimpanFix1 = New TALDEDOR.BtnSimpanFix()
        Me.txtkodejurnal = New DevExpress.XtraEditors.TextEdit()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.dttanggal = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cbojurnal = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lookuptipe = New DevExpress.XtraEditors.LookUpEdit()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtsubjek = New DevExpress.XtraEditors.TextEdit()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtketerangan = New DevExpress.XtraEditors.MemoEdit()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lookupakun = New DevExpress.XtraEditors.LookUpEdit()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtdebet = New DevExpress.XtraEditors.TextEdit()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtkredit = New DevExpress.XtraEditors.TextEdit()
        Me.Label9 = New System.Windows.Forms.Label()
        CType(Me.txtkodejurnal.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbojurnal.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lookuptipe.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtsubjek.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtketerangan.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lookupakun.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtdebet.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtkredit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.Label1.Text = "KODE JURNAL"
        '
        'txtkodejurnal
        '
        Me.txtkodejurnal.Location = New System.Drawing.Point(240, 30)
        Me.txtkodejurnal.Enabled = False
        Me.txtkodejurnal.Name = "txtkodejurnal"
        Me.txtkodejurnal.Size = New System.Drawing.Size(413, 40)
        Me.txtkodejurnal.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Label2.Location = New System.Drawing.Point(40, 91)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(150, 28)
        Me.Label2.TabIndex = 101
        Me.Label2.Text = "TANGGAL"
        '
        'dttanggal
        '
        Me.dttanggal.Location = New System.Drawing.Point(240, 85)
        Me.dttanggal.Name = "dttanggal"
        Me.dttanggal.CustomFormat = "dd-MM-yyyy"
        Me.dttanggal.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dttanggal.Size = New System.Drawing.Size(413, 40)
        Me.dttanggal.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Label3.Location = New System.Drawing.Point(40, 146)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(150, 28)
        Me.Label3.TabIndex = 102
        Me.Label3.Text = "JURNAL"
        '
        'cbojurnal
        '
        Me.cbojurnal.Location = New System.Drawing.Point(240, 140)
        Me.cbojurnal.Name = "cbojurnal"
        Me.cbojurnal.Properties.Items.AddRange(New Object() {"JURNAL UMUM", "KAS KELUAR", "KAS MASUK"})
        Me.cbojurnal.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cbojurnal.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbojurnal.Size = New System.Drawing.Size(413, 40)
        Me.cbojurnal.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Label4.Location = New System.Drawing.Point(40, 201)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(150, 28)
        Me.Label4.TabIndex = 103
        Me.Label4.Text = "TIPE"
        '
        'lookuptipe
        '
        Me.lookuptipe.Location = New System.Drawing.Point(240, 195)
        Me.lookuptipe.Name = "lookuptipe"
        Me.lookuptipe.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.lookuptipe.Size = New System.Drawing.Size(413, 40)
        Me.lookuptipe.TabIndex = 3
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Label5.Location = New System.Drawing.Point(40, 256)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(150, 28)
        Me.Label5.TabIndex = 104
        Me.Label5.Text = "SUBJEK"
        '
        'txtsubjek
        '
        Me.txtsubjek.Location = New System.Drawing.Point(240, 250)
        Me.txtsubjek.Name = "txtsubjek"
        Me.txtsubjek.Size = New System.Drawing.Size(413, 40)
        Me.txtsubjek.TabIndex = 4
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Label6.Location = New System.Drawing.Point(40, 311)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(150, 28)
        Me.Label6.TabIndex = 105
        Me.Label6.Text = "KETERANGAN"
        '
        'txtketerangan
        '
        Me.txtketerangan.Location = New System.Drawing.Point(240, 305)
        Me.txtketerangan.Name = "txtketerangan"
        Me.txtketerangan.Size = New System.Drawing.Size(413, 80)
        Me.txtketerangan.TabIndex = 5
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Label7.Location = New System.Drawing.Point(40, 411)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(150, 28)
        Me.Label7.TabIndex = 106
        Me.Label7.Text = "AKUN"
        '
        'lookupakun
        '
        Me.lookupakun.Location = New System.Drawing.Point(240, 405)
        Me.lookupakun.Name = "lookupakun"
        Me.lookupakun.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.lookupakun.Size = New System.Drawing.Size(413, 40)
        Me.lookupakun.TabIndex = 6
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Label8.Location = New System.Drawing.Point(40, 466)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(150, 28)
        Me.Label8.TabIndex = 107
        Me.Label8.Text = "DEBET"
        '
        'txtdebet
        '
        Me.txtdebet.Location = New System.Drawing.Point(240, 460)
        Me.txtdebet.Name = "txtdebet"
        Me.txtdebet.Size = New System.Drawing.Size(413, 40)
        Me.txtdebet.TabIndex = 7
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Label9.Location = New System.Drawing.Point(40, 521)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(150, 28)
        Me.Label9.TabIndex = 108
        Me.Label9.Text = "KREDIT"
        '
        'txtkredit
        '
        Me.txtkredit.Location = New System.Drawing.Point(240, 515)
        Me.txtkredit.Name = "txtkredit"
        Me.txtkredit.Size = New System.Drawing.Size(413, 40)
        Me.txtkredit.TabIndex = 8
        '
        'BtnSimpanFix1
        '
        Me.BtnSimpanFix1.Location = New System.Drawing.Point(40, 590)
        Me.BtnSimpanFix1.Name = "BtnSimpanFix1"
        Me.BtnSimpanFix1.Size = New System.Drawing.Size(190, 55)
        Me.BtnSimpanFix1.TabIndex = 9
        '
        'BtnSimpanKeluarFix1
        '
        Me.BtnSimpanKeluarFix1.Location = New System.Drawing.Point(463, 590)
        Me.BtnSimpanKeluarFix1.Name = "BtnSimpanKeluarFix1"
        Me.BtnSimpanKeluarFix1.Size = New System.Drawing.Size(190, 55)
        Me.BtnSimpanKeluarFix1.TabIndex = 10
        '
        'btntambahbaris
        '
        Me.btntambahbaris.Location = New System.Drawing.Point(700, 30)
        Me.btntambahbaris.Name = "btntambahbaris"
        Me.btntambahbaris.Size = New System.Drawing.Size(200, 40)
        Me.btntambahbaris.TabIndex = 50
        Me.btntambahbaris.Text = "TAMBAH BARIS"
        '
        'btnhapusbaris
        '
        Me.btnhapusbaris.Location = New System.Drawing.Point(910, 30)
        Me.btnhapusbaris.Name = "btnhapusbaris"
        Me.btnhapusbaris.Size = New System.Drawing.Size(200, 40)
        Me.btnhapusbaris.TabIndex = 51
        Me.btnhapusbaris.Text = "HAPUS BARIS"
        '
        'GridControl1
        '
        Me.GridControl1.Location = New System.Drawing.Point(700, 80)
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.Size = New System.Drawing.Size(760, 460)
        Me.GridControl1.TabIndex = 52
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'GridView1
        '
        Me.GridView1.GridControl = Me.GridControl1
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsView.ShowGroupPanel = False
        '
        'LabelTotal
        '
        Me.LabelTotal.AutoSize = True
        Me.LabelTotal.Location = New System.Drawing.Point(700, 555)
        Me.LabelTotal.Name = "LabelTotal"
        Me.LabelTotal.Size = New System.Drawing.Size(150, 28)
        Me.LabelTotal.Text = "TOTAL D / K"
        '
        'lbltotald
        '
        Me.lbltotald.Location = New System.Drawing.Point(900, 555)
        Me.lbltotald.Name = "lbltotald"
        Me.lbltotald.Size = New System.Drawing.Size(250, 28)
        Me.lbltotald.Text = "0.00"
        Me.lbltotald.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbltotalk
        '
        Me.lbltotalk.Location = New System.Drawing.Point(1200, 555)
        Me.lbltotalk.Name = "lbltotalk"
        Me.lbltotalk.Size = New System.Drawing.Size(250, 28)
        Me.lbltotalk.Text = "0.00"
        Me.lbltotalk.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelSelisih
        '
        Me.LabelSelisih.AutoSize = True
        Me.LabelSelisih.Location = New System.Drawing.Point(700, 595)
        Me.LabelSelisih.Name = "LabelSelisih"
        Me.LabelSelisih.Size = New System.Drawing.Size(150, 28)
        Me.LabelSelisih.Text = "SELISIH"
        '
        'lblselisih
        '
        Me.lblselisih.Location = New System.Drawing.Point(900, 595)
        Me.lblselisih.Name = "lblselisih"
        Me.lblselisih.Size = New System.Drawing.Size(250, 28)
        Me.lblselisih.Text = "0.00"
        Me.lblselisih.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'FJurnalEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(12.0!, 25.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1480, 670)
        Me.Controls.Add(Me.GridControl1)
        Me.Controls.Add(Me.btnhapusbaris)
        Me.Controls.Add(Me.btntambahbaris)
        Me.Controls.Add(Me.LabelTotal)
        Me.Controls.Add(Me.lbltotald)
        Me.Controls.Add(Me.lbltotalk)
        Me.Controls.Add(Me.LabelSelisih)
        Me.Controls.Add(Me.lblselisih)
        Me.Controls.Add(Me.BtnSimpanKeluarFix1)
        Me.Controls.Add(Me.BtnSimpanFix1)
        Me.Controls.Add(Me.txtkodejurnal)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.dttanggal)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cbojurnal)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lookuptipe)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtsubjek)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtketerangan)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.lookupakun)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtdebet)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtkredit)
        Me.Controls.Add(Me.Label9)
        Me.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.Name = "FJurnalEdit"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "JURNAL"
        CType(Me.txtkodejurnal.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbojurnal.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lookuptipe.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtsubjek.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtketerangan.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lookupakun.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtdebet.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtkredit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BtnSimpanKeluarFix1 As TALDEDOR.BtnKeluarFix
    Friend WithEvents BtnSimpanFix1 As TALDEDOR.BtnSimpanFix
    Friend WithEvents txtkodejurnal As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dttanggal As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cbojurnal As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lookuptipe As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtsubjek As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtketerangan As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lookupakun As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtdebet As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtkredit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents btntambahbaris As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnhapusbaris As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LabelTotal As System.Windows.Forms.Label
    Friend WithEvents lbltotald As System.Windows.Forms.Label
    Friend WithEvents lbltotalk As System.Windows.Forms.Label
    Friend WithEvents LabelSelisih As System.Windows.Forms.Label
    Friend WithEvents lblselisih As System.Windows.Forms.Label
End Class
