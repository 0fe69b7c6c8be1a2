<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FEDITKATEGORI
    Inherits DevExpress.XtraEditors.XtraForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FEDITKATEGORI))
        Me.BtnSimpanKeluarFix1 = New BtnKeluarFix()
        Me.BtnSimpanFix1 = New BtnSimpanFix()
        Me.TextEdit2 = New DevExpress.XtraEditors.TextEdit()
        Me.TextEdit1 = New DevExpress.XtraEditors.TextEdit()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtdiskon11 = New DevExpress.XtraEditors.TextEdit()
        Me.txtdiskon12 = New DevExpress.XtraEditors.TextEdit()
        Me.txtdiskon13 = New DevExpress.XtraEditors.TextEdit()
        Me.txtdiskon21 = New DevExpress.XtraEditors.TextEdit()
        Me.txtdiskon22 = New DevExpress.XtraEditors.TextEdit()
        Me.txtdiskon23 = New DevExpress.XtraEditors.TextEdit()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.CheckEdit1 = New DevExpress.XtraEditors.CheckEdit()
        Me.chkAktif = New DevExpress.XtraEditors.CheckEdit()
        CType(Me.TextEdit2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtdiskon11.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtdiskon12.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtdiskon13.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtdiskon21.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtdiskon22.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtdiskon23.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkAktif.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BtnSimpanKeluarFix1
        '
        Me.BtnSimpanKeluarFix1.Location = New System.Drawing.Point(486, 350)
        Me.BtnSimpanKeluarFix1.Name = "BtnSimpanKeluarFix1"
        Me.BtnSimpanKeluarFix1.Size = New System.Drawing.Size(190, 55)
        Me.BtnSimpanKeluarFix1.TabIndex = 42
        '
        'BtnSimpanFix1
        '
        Me.BtnSimpanFix1.Location = New System.Drawing.Point(88, 350)
        Me.BtnSimpanFix1.Name = "BtnSimpanFix1"
        Me.BtnSimpanFix1.Size = New System.Drawing.Size(190, 55)
        Me.BtnSimpanFix1.TabIndex = 41
        '
        'TextEdit2
        '
        Me.TextEdit2.Location = New System.Drawing.Point(271, 105)
        Me.TextEdit2.Name = "TextEdit2"
        Me.TextEdit2.Size = New System.Drawing.Size(413, 40)
        Me.TextEdit2.TabIndex = 40
        '
        'TextEdit1
        '
        Me.TextEdit1.Enabled = False
        Me.TextEdit1.Location = New System.Drawing.Point(271, 50)
        Me.TextEdit1.Name = "TextEdit1"
        Me.TextEdit1.Properties.Appearance.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.TextEdit1.Properties.Appearance.ForeColor = System.Drawing.Color.White
        Me.TextEdit1.Properties.Appearance.Options.UseBackColor = True
        Me.TextEdit1.Properties.Appearance.Options.UseForeColor = True
        Me.TextEdit1.Size = New System.Drawing.Size(413, 40)
        Me.TextEdit1.TabIndex = 39
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(239, 109)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(26, 25)
        Me.Label4.TabIndex = 38
        Me.Label4.Text = "::"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(239, 53)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(26, 25)
        Me.Label3.TabIndex = 37
        Me.Label3.Text = "::"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(83, 109)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(89, 25)
        Me.Label2.TabIndex = 36
        Me.Label2.Text = "Kategori"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(83, 53)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(142, 25)
        Me.Label1.TabIndex = 35
        Me.Label1.Text = "Kode Kategori"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(83, 168)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(84, 25)
        Me.Label5.TabIndex = 43
        Me.Label5.Text = "Partai 1"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(83, 234)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(84, 25)
        Me.Label6.TabIndex = 44
        Me.Label6.Text = "Partai 2"
        '
        'txtdiskon11
        '
        Me.txtdiskon11.Location = New System.Drawing.Point(271, 160)
        Me.txtdiskon11.Margin = New System.Windows.Forms.Padding(4)
        Me.txtdiskon11.Name = "txtdiskon11"
        Me.txtdiskon11.Size = New System.Drawing.Size(121, 40)
        Me.txtdiskon11.TabIndex = 45
        '
        'txtdiskon12
        '
        Me.txtdiskon12.Location = New System.Drawing.Point(400, 160)
        Me.txtdiskon12.Margin = New System.Windows.Forms.Padding(4)
        Me.txtdiskon12.Name = "txtdiskon12"
        Me.txtdiskon12.Size = New System.Drawing.Size(121, 40)
        Me.txtdiskon12.TabIndex = 46
        '
        'txtdiskon13
        '
        Me.txtdiskon13.Location = New System.Drawing.Point(529, 160)
        Me.txtdiskon13.Margin = New System.Windows.Forms.Padding(4)
        Me.txtdiskon13.Name = "txtdiskon13"
        Me.txtdiskon13.Size = New System.Drawing.Size(121, 40)
        Me.txtdiskon13.TabIndex = 47
        '
        'txtdiskon21
        '
        Me.txtdiskon21.Location = New System.Drawing.Point(271, 216)
        Me.txtdiskon21.Margin = New System.Windows.Forms.Padding(4)
        Me.txtdiskon21.Name = "txtdiskon21"
        Me.txtdiskon21.Size = New System.Drawing.Size(121, 40)
        Me.txtdiskon21.TabIndex = 48
        '
        'txtdiskon22
        '
        Me.txtdiskon22.Location = New System.Drawing.Point(400, 216)
        Me.txtdiskon22.Margin = New System.Windows.Forms.Padding(4)
        Me.txtdiskon22.Name = "txtdiskon22"
        Me.txtdiskon22.Size = New System.Drawing.Size(121, 40)
        Me.txtdiskon22.TabIndex = 49
        '
        'txtdiskon23
        '
        Me.txtdiskon23.Location = New System.Drawing.Point(529, 216)
        Me.txtdiskon23.Margin = New System.Windows.Forms.Padding(4)
        Me.txtdiskon23.Name = "txtdiskon23"
        Me.txtdiskon23.Size = New System.Drawing.Size(121, 40)
        Me.txtdiskon23.TabIndex = 50
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(236, 168)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(26, 25)
        Me.Label7.TabIndex = 51
        Me.Label7.Text = "::"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(236, 224)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(26, 25)
        Me.Label8.TabIndex = 52
        Me.Label8.Text = "::"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(657, 170)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(33, 25)
        Me.Label9.TabIndex = 53
        Me.Label9.Text = "%"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(657, 226)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(33, 25)
        Me.Label10.TabIndex = 54
        Me.Label10.Text = "%"
        '
        'CheckEdit1
        '
        Me.CheckEdit1.Location = New System.Drawing.Point(271, 276)
        Me.CheckEdit1.Margin = New System.Windows.Forms.Padding(4)
        Me.CheckEdit1.Name = "CheckEdit1"
        Me.CheckEdit1.Properties.Caption = "PROGRAM"
        Me.CheckEdit1.Size = New System.Drawing.Size(320, 40)
        Me.CheckEdit1.TabIndex = 55
        '
        'chkAktif
        '
        Me.chkAktif.EditValue = True
        Me.chkAktif.Location = New System.Drawing.Point(585, 4)
        Me.chkAktif.Name = "chkAktif"
        Me.chkAktif.Properties.Caption = "AKTIF"
        Me.chkAktif.Size = New System.Drawing.Size(99, 40)
        Me.chkAktif.TabIndex = 56
        '
        'FEDITKATEGORI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(12.0!, 25.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(771, 432)
        Me.Controls.Add(Me.chkAktif)
        Me.Controls.Add(Me.CheckEdit1)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtdiskon23)
        Me.Controls.Add(Me.txtdiskon22)
        Me.Controls.Add(Me.txtdiskon21)
        Me.Controls.Add(Me.txtdiskon13)
        Me.Controls.Add(Me.txtdiskon12)
        Me.Controls.Add(Me.txtdiskon11)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.BtnSimpanKeluarFix1)
        Me.Controls.Add(Me.BtnSimpanFix1)
        Me.Controls.Add(Me.TextEdit2)
        Me.Controls.Add(Me.TextEdit1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.IconOptions.Icon = CType(resources.GetObject("FEDITKATEGORI.IconOptions.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "FEDITKATEGORI"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "EDIT KATEGORI"
        CType(Me.TextEdit2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtdiskon11.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtdiskon12.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtdiskon13.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtdiskon21.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtdiskon22.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtdiskon23.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkAktif.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents BtnSimpanKeluarFix1 As BtnKeluarFix
    Friend WithEvents BtnSimpanFix1 As BtnSimpanFix
    Friend WithEvents TextEdit2 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TextEdit1 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents txtdiskon11 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtdiskon12 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtdiskon13 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtdiskon21 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtdiskon22 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtdiskon23 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Label7 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents CheckEdit1 As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkAktif As DevExpress.XtraEditors.CheckEdit
End Class
