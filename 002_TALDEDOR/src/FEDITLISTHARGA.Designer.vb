<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FEDITLISTHARGA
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
        BtnSimpanKeluarFix1 = New BtnKeluarFix()
        BtnSimpanFix1 = New BtnSimpanFix()
        TextEdit2 = New DevExpress.XtraEditors.TextEdit()
        TextEdit1 = New DevExpress.XtraEditors.TextEdit()
        Label4 = New Label()
        Label3 = New Label()
        Label2 = New Label()
        Label1 = New Label()
        Label5 = New Label()
        Label6 = New Label()
        TextEdit3 = New DevExpress.XtraEditors.TextEdit()
        Label7 = New Label()
        CType(TextEdit2.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(TextEdit1.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(TextEdit3.Properties, ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' 
        ' BtnSimpanKeluarFix1
        ' 
        BtnSimpanKeluarFix1.Location = New Point(297, 159)
        BtnSimpanKeluarFix1.Margin = New Padding(2)
        BtnSimpanKeluarFix1.Name = "BtnSimpanKeluarFix1"
        BtnSimpanKeluarFix1.Size = New Size(89, 35)
        BtnSimpanKeluarFix1.TabIndex = 58
        BtnSimpanKeluarFix1.Text = "Keluar"
        ' 
        ' BtnSimpanFix1
        ' 
        BtnSimpanFix1.Location = New Point(44, 159)
        BtnSimpanFix1.Margin = New Padding(2)
        BtnSimpanFix1.Name = "BtnSimpanFix1"
        BtnSimpanFix1.Size = New Size(89, 35)
        BtnSimpanFix1.TabIndex = 57
        BtnSimpanFix1.Text = "Simpan"
        ' 
        ' TextEdit2
        ' 
        TextEdit2.Location = New Point(151, 75)
        TextEdit2.Margin = New Padding(2)
        TextEdit2.Name = "TextEdit2"
        TextEdit2.Size = New Size(241, 22)
        TextEdit2.TabIndex = 56
        ' 
        ' TextEdit1
        ' 
        TextEdit1.Enabled = False
        TextEdit1.Location = New Point(151, 30)
        TextEdit1.Margin = New Padding(2)
        TextEdit1.Name = "TextEdit1"
        TextEdit1.Properties.Appearance.BackColor = SystemColors.ActiveCaption
        TextEdit1.Properties.Appearance.ForeColor = Color.White
        TextEdit1.Properties.Appearance.Options.UseBackColor = True
        TextEdit1.Properties.Appearance.Options.UseForeColor = True
        TextEdit1.Size = New Size(241, 22)
        TextEdit1.TabIndex = 55
        ' 
        ' Label4
        ' 
        Label4.AutoSize = True
        Label4.Location = New Point(132, 76)
        Label4.Margin = New Padding(2, 0, 2, 0)
        Label4.Name = "Label4"
        Label4.Size = New Size(18, 17)
        Label4.TabIndex = 54
        Label4.Text = "::"
        ' 
        ' Label3
        ' 
        Label3.AutoSize = True
        Label3.Location = New Point(132, 32)
        Label3.Margin = New Padding(2, 0, 2, 0)
        Label3.Name = "Label3"
        Label3.Size = New Size(18, 17)
        Label3.TabIndex = 53
        Label3.Text = "::"
        ' 
        ' Label2
        ' 
        Label2.AutoSize = True
        Label2.Location = New Point(41, 76)
        Label2.Margin = New Padding(2, 0, 2, 0)
        Label2.Name = "Label2"
        Label2.Size = New Size(68, 17)
        Label2.TabIndex = 52
        Label2.Text = "Tingkatan"
        ' 
        ' Label1
        ' 
        Label1.AutoSize = True
        Label1.Location = New Point(41, 32)
        Label1.Margin = New Padding(2, 0, 2, 0)
        Label1.Name = "Label1"
        Label1.Size = New Size(88, 17)
        Label1.TabIndex = 51
        Label1.Text = "Kode Tingkat"
        ' 
        ' Label5
        ' 
        Label5.AutoSize = True
        Label5.Location = New Point(41, 117)
        Label5.Name = "Label5"
        Label5.Size = New Size(49, 17)
        Label5.TabIndex = 59
        Label5.Text = "Persen"
        ' 
        ' Label6
        ' 
        Label6.AutoSize = True
        Label6.Location = New Point(132, 117)
        Label6.Margin = New Padding(2, 0, 2, 0)
        Label6.Name = "Label6"
        Label6.Size = New Size(18, 17)
        Label6.TabIndex = 60
        Label6.Text = "::"
        ' 
        ' TextEdit3
        ' 
        TextEdit3.EditValue = "0"
        TextEdit3.Location = New Point(151, 114)
        TextEdit3.Margin = New Padding(2)
        TextEdit3.Name = "TextEdit3"
        TextEdit3.Size = New Size(57, 22)
        TextEdit3.TabIndex = 61
        ' 
        ' Label7
        ' 
        Label7.AutoSize = True
        Label7.Location = New Point(212, 117)
        Label7.Margin = New Padding(2, 0, 2, 0)
        Label7.Name = "Label7"
        Label7.Size = New Size(22, 17)
        Label7.TabIndex = 62
        Label7.Text = "%"
        ' 
        ' FEDITLISTHARGA
        ' 
        AutoScaleDimensions = New SizeF(7F, 16F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(432, 205)
        Controls.Add(Label7)
        Controls.Add(TextEdit3)
        Controls.Add(Label6)
        Controls.Add(Label5)
        Controls.Add(BtnSimpanKeluarFix1)
        Controls.Add(BtnSimpanFix1)
        Controls.Add(TextEdit2)
        Controls.Add(TextEdit1)
        Controls.Add(Label4)
        Controls.Add(Label3)
        Controls.Add(Label2)
        Controls.Add(Label1)
        Name = "FEDITLISTHARGA"
        StartPosition = FormStartPosition.CenterScreen
        Text = "EDIT LIST HARGA"
        CType(TextEdit2.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(TextEdit1.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(TextEdit3.Properties, ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
        PerformLayout()
    End Sub
    Friend WithEvents BtnSimpanKeluarFix1 As BtnKeluarFix
    Friend WithEvents BtnSimpanFix1 As BtnSimpanFix
    Friend WithEvents TextEdit2 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TextEdit1 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents TextEdit3 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Label7 As Label
End Class
