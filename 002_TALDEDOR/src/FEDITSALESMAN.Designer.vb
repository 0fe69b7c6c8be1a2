<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FEDITSALESMAN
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FEDITSALESMAN))
        Me.XtraTabPage2 = New DevExpress.XtraTab.XtraTabPage()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.txtnmjalur = New System.Windows.Forms.TextBox()
        Me.LookUpJalurSales = New DevExpress.XtraEditors.LookUpEdit()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.ceaktif = New System.Windows.Forms.CheckBox()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.BtnSimpanKeluarFix1 = New TALDEDOR.BtnKeluarFix()
        Me.BtnSimpanFix1 = New TALDEDOR.BtnSimpanFix()
        Me.txttelp = New DevExpress.XtraEditors.TextEdit()
        Me.txtalamat = New System.Windows.Forms.TextBox()
        Me.txtnamasales = New DevExpress.XtraEditors.TextEdit()
        Me.txtkodesales = New DevExpress.XtraEditors.TextEdit()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.XtraTabControl1 = New DevExpress.XtraTab.XtraTabControl()
        Me.XtraTabPage1 = New DevExpress.XtraTab.XtraTabPage()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.XtraTabPage2.SuspendLayout()
        CType(Me.LookUpJalurSales.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txttelp.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtnamasales.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtkodesales.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabControl1.SuspendLayout()
        Me.XtraTabPage1.SuspendLayout()
        Me.SuspendLayout()
        '
        'XtraTabPage2
        '
        Me.XtraTabPage2.Appearance.PageClient.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.XtraTabPage2.Appearance.PageClient.Options.UseBackColor = True
        Me.XtraTabPage2.Controls.Add(Me.ListView1)
        Me.XtraTabPage2.Controls.Add(Me.txtnmjalur)
        Me.XtraTabPage2.Controls.Add(Me.LookUpJalurSales)
        Me.XtraTabPage2.Controls.Add(Me.Label12)
        Me.XtraTabPage2.Controls.Add(Me.Label11)
        Me.XtraTabPage2.Name = "XtraTabPage2"
        Me.XtraTabPage2.Size = New System.Drawing.Size(641, 712)
        Me.XtraTabPage2.Text = "Jalur Sales"
        '
        'ListView1
        '
        Me.ListView1.FullRowSelect = True
        Me.ListView1.HideSelection = False
        Me.ListView1.Location = New System.Drawing.Point(15, 112)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(602, 412)
        Me.ListView1.TabIndex = 6
        Me.ListView1.UseCompatibleStateImageBehavior = False
        '
        'txtnmjalur
        '
        Me.txtnmjalur.Location = New System.Drawing.Point(274, 55)
        Me.txtnmjalur.Name = "txtnmjalur"
        Me.txtnmjalur.Size = New System.Drawing.Size(343, 33)
        Me.txtnmjalur.TabIndex = 5
        '
        'LookUpJalurSales
        '
        Me.LookUpJalurSales.Location = New System.Drawing.Point(15, 55)
        Me.LookUpJalurSales.Name = "LookUpJalurSales"
        Me.LookUpJalurSales.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.LookUpJalurSales.Size = New System.Drawing.Size(254, 40)
        Me.LookUpJalurSales.TabIndex = 4
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(267, 23)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(139, 25)
        Me.Label12.TabIndex = 3
        Me.Label12.Text = "Nama Jalur ::"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(10, 23)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(131, 25)
        Me.Label11.TabIndex = 2
        Me.Label11.Text = "Kode Jalur ::"
        '
        'ceaktif
        '
        Me.ceaktif.AutoSize = True
        Me.ceaktif.Location = New System.Drawing.Point(507, 25)
        Me.ceaktif.Name = "ceaktif"
        Me.ceaktif.Size = New System.Drawing.Size(100, 29)
        Me.ceaktif.TabIndex = 48
        Me.ceaktif.Text = "AKTIF"
        Me.ceaktif.UseVisualStyleBackColor = True
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker1.Location = New System.Drawing.Point(182, 356)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(406, 33)
        Me.DateTimePicker1.TabIndex = 47
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(151, 356)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(26, 25)
        Me.Label6.TabIndex = 46
        Me.Label6.Text = "::"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(20, 356)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(96, 25)
        Me.Label10.TabIndex = 45
        Me.Label10.Text = "Tgl Kerja"
        '
        'BtnSimpanKeluarFix1
        '
        Me.BtnSimpanKeluarFix1.Location = New System.Drawing.Point(398, 512)
        Me.BtnSimpanKeluarFix1.Name = "BtnSimpanKeluarFix1"
        Me.BtnSimpanKeluarFix1.Size = New System.Drawing.Size(190, 55)
        Me.BtnSimpanKeluarFix1.TabIndex = 44
        '
        'BtnSimpanFix1
        '
        Me.BtnSimpanFix1.Location = New System.Drawing.Point(34, 512)
        Me.BtnSimpanFix1.Name = "BtnSimpanFix1"
        Me.BtnSimpanFix1.Size = New System.Drawing.Size(190, 55)
        Me.BtnSimpanFix1.TabIndex = 43
        '
        'txttelp
        '
        Me.txttelp.Location = New System.Drawing.Point(182, 303)
        Me.txttelp.Name = "txttelp"
        Me.txttelp.Size = New System.Drawing.Size(406, 40)
        Me.txttelp.TabIndex = 36
        '
        'txtalamat
        '
        Me.txtalamat.Location = New System.Drawing.Point(182, 165)
        Me.txtalamat.Multiline = True
        Me.txtalamat.Name = "txtalamat"
        Me.txtalamat.Size = New System.Drawing.Size(406, 127)
        Me.txtalamat.TabIndex = 35
        '
        'txtnamasales
        '
        Me.txtnamasales.Location = New System.Drawing.Point(182, 111)
        Me.txtnamasales.Name = "txtnamasales"
        Me.txtnamasales.Size = New System.Drawing.Size(406, 40)
        Me.txtnamasales.TabIndex = 34
        '
        'txtkodesales
        '
        Me.txtkodesales.Enabled = False
        Me.txtkodesales.Location = New System.Drawing.Point(182, 60)
        Me.txtkodesales.Name = "txtkodesales"
        Me.txtkodesales.Properties.Appearance.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.txtkodesales.Properties.Appearance.ForeColor = System.Drawing.Color.White
        Me.txtkodesales.Properties.Appearance.Options.UseBackColor = True
        Me.txtkodesales.Properties.Appearance.Options.UseForeColor = True
        Me.txtkodesales.Size = New System.Drawing.Size(406, 40)
        Me.txtkodesales.TabIndex = 33
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(151, 308)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(26, 25)
        Me.Label9.TabIndex = 10
        Me.Label9.Text = "::"
        '
        'XtraTabControl1
        '
        Me.XtraTabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XtraTabControl1.HeaderLocation = DevExpress.XtraTab.TabHeaderLocation.Left
        Me.XtraTabControl1.HeaderOrientation = DevExpress.XtraTab.TabOrientation.Horizontal
        Me.XtraTabControl1.Location = New System.Drawing.Point(0, 0)
        Me.XtraTabControl1.Name = "XtraTabControl1"
        Me.XtraTabControl1.SelectedTabPage = Me.XtraTabPage1
        Me.XtraTabControl1.Size = New System.Drawing.Size(771, 716)
        Me.XtraTabControl1.TabIndex = 2
        Me.XtraTabControl1.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPage1, Me.XtraTabPage2})
        '
        'XtraTabPage1
        '
        Me.XtraTabPage1.Controls.Add(Me.ceaktif)
        Me.XtraTabPage1.Controls.Add(Me.DateTimePicker1)
        Me.XtraTabPage1.Controls.Add(Me.Label6)
        Me.XtraTabPage1.Controls.Add(Me.Label10)
        Me.XtraTabPage1.Controls.Add(Me.BtnSimpanKeluarFix1)
        Me.XtraTabPage1.Controls.Add(Me.BtnSimpanFix1)
        Me.XtraTabPage1.Controls.Add(Me.txttelp)
        Me.XtraTabPage1.Controls.Add(Me.txtalamat)
        Me.XtraTabPage1.Controls.Add(Me.txtnamasales)
        Me.XtraTabPage1.Controls.Add(Me.txtkodesales)
        Me.XtraTabPage1.Controls.Add(Me.Label9)
        Me.XtraTabPage1.Controls.Add(Me.Label8)
        Me.XtraTabPage1.Controls.Add(Me.Label7)
        Me.XtraTabPage1.Controls.Add(Me.Label1)
        Me.XtraTabPage1.Controls.Add(Me.Label5)
        Me.XtraTabPage1.Controls.Add(Me.Label4)
        Me.XtraTabPage1.Controls.Add(Me.Label3)
        Me.XtraTabPage1.Controls.Add(Me.Label2)
        Me.XtraTabPage1.Name = "XtraTabPage1"
        Me.XtraTabPage1.Size = New System.Drawing.Size(641, 712)
        Me.XtraTabPage1.Text = "Profile"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(151, 165)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(26, 25)
        Me.Label8.TabIndex = 9
        Me.Label8.Text = "::"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(151, 114)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(26, 25)
        Me.Label7.TabIndex = 8
        Me.Label7.Text = "::"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(151, 65)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(26, 25)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "::"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(20, 308)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(52, 25)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "Telp"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(20, 165)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(77, 25)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Alamat"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(20, 114)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(121, 25)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Nama Sales"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(20, 65)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(113, 25)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Kode Sales"
        '
        'FEDITSALESMAN
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(12.0!, 25.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(771, 716)
        Me.Controls.Add(Me.XtraTabControl1)
        Me.IconOptions.Icon = CType(resources.GetObject("FEDITSALESMAN.IconOptions.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.Name = "FEDITSALESMAN"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "EDIT SALESMAN"
        Me.XtraTabPage2.ResumeLayout(False)
        Me.XtraTabPage2.PerformLayout()
        CType(Me.LookUpJalurSales.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txttelp.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtnamasales.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtkodesales.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabControl1.ResumeLayout(False)
        Me.XtraTabPage1.ResumeLayout(False)
        Me.XtraTabPage1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents XtraTabPage2 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents txtnmjalur As System.Windows.Forms.TextBox
    Friend WithEvents LookUpJalurSales As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents ceaktif As System.Windows.Forms.CheckBox
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents BtnSimpanKeluarFix1 As TALDEDOR.BtnKeluarFix
    Friend WithEvents BtnSimpanFix1 As TALDEDOR.BtnSimpanFix
    Friend WithEvents txttelp As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtalamat As System.Windows.Forms.TextBox
    Friend WithEvents txtnamasales As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtkodesales As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents XtraTabControl1 As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents XtraTabPage1 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
