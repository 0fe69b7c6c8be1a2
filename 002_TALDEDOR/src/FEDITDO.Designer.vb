<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FEDITDO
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.LookupEditPelanggan = New DevExpress.XtraEditors.LookUpEdit()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dttanggal = New System.Windows.Forms.DateTimePicker()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtnmbarang = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cbosatuan = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lookuplokasi = New DevExpress.XtraEditors.LookUpEdit()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtqty = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        CType(Me.LookupEditPelanggan.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbosatuan.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lookuplokasi.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(20, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(90, 17)
        Me.Label1.Text = "PELANGGAN"
        '
        'LookupEditPelanggan
        '
        Me.LookupEditPelanggan.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.LookupEditPelanggan.Location = New System.Drawing.Point(150, 17)
        Me.LookupEditPelanggan.Name = "LookupEditPelanggan"
        Me.LookupEditPelanggan.Size = New System.Drawing.Size(360, 22)
        Me.LookupEditPelanggan.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(20, 50)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(90, 17)
        Me.Label2.Text = "TANGGAL"
        '
        'dttanggal
        '
        Me.dttanggal.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dttanggal.CustomFormat = "dd-MM-yyyy"
        Me.dttanggal.Location = New System.Drawing.Point(150, 47)
        Me.dttanggal.Name = "dttanggal"
        Me.dttanggal.Size = New System.Drawing.Size(200, 23)
        Me.dttanggal.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(20, 80)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(90, 17)
        Me.Label3.Text = "NAMA BARANG"
        '
        'txtnmbarang
        '
        Me.txtnmbarang.Location = New System.Drawing.Point(150, 77)
        Me.txtnmbarang.Name = "txtnmbarang"
        Me.txtnmbarang.Size = New System.Drawing.Size(360, 23)
        Me.txtnmbarang.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(20, 110)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(90, 17)
        Me.Label4.Text = "SATUAN"
        '
        'cbosatuan
        '
        Me.cbosatuan.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbosatuan.Location = New System.Drawing.Point(150, 107)
        Me.cbosatuan.Name = "cbosatuan"
        Me.cbosatuan.Size = New System.Drawing.Size(150, 22)
        Me.cbosatuan.TabIndex = 7
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(20, 140)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(90, 17)
        Me.Label5.Text = "LOKASI"
        '
        'lookuplokasi
        '
        Me.lookuplokasi.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.lookuplokasi.Location = New System.Drawing.Point(150, 137)
        Me.lookuplokasi.Name = "lookuplokasi"
        Me.lookuplokasi.Size = New System.Drawing.Size(200, 22)
        Me.lookuplokasi.TabIndex = 9
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(20, 170)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(90, 17)
        Me.Label6.Text = "QTY"
        '
        'txtqty
        '
        Me.txtqty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtqty.Location = New System.Drawing.Point(150, 167)
        Me.txtqty.Name = "txtqty"
        Me.txtqty.Size = New System.Drawing.Size(150, 23)
        Me.txtqty.TabIndex = 11
        Me.txtqty.Text = "0"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(290, 210)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(105, 34)
        Me.Button1.TabIndex = 12
        Me.Button1.Text = "SIMPAN"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(405, 210)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(105, 34)
        Me.Button2.TabIndex = 13
        Me.Button2.Text = "KELUAR"
        '
        'FEDITDO
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(530, 260)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.txtqty)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.lookuplokasi)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.cbosatuan)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtnmbarang)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.dttanggal)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.LookupEditPelanggan)
        Me.Controls.Add(Me.Label1)
        Me.Name = "FEDITDO"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "PENGAMBILAN BARANG DO"
        CType(Me.LookupEditPelanggan.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbosatuan.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lookuplokasi.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LookupEditPelanggan As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dttanggal As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtnmbarang As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cbosatuan As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lookuplokasi As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtqty As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
End Class
