<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FGROUPAKUNEDIT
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
        Me.BtnSimpanKeluarFix1 = New TALDEDOR.BtnKeluarFix()
        Me.BtnSimpanFix1 = New TALDEDOR.BtnSimpanFix()
        Me.lookupeditjudul = New DevExpress.XtraEditors.LookUpEdit()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lookupsubjudul = New DevExpress.XtraEditors.LookUpEdit()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtkodegroup = New DevExpress.XtraEditors.TextEdit()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtgroup = New DevExpress.XtraEditors.TextEdit()
        Me.Label4 = New System.Windows.Forms.Label()
        CType(Me.lookupeditjudul.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lookupsubjudul.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtkodegroup.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtgroup.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.Label1.Text = "JUDUL AKUN"
        '
        'lookupeditjudul
        '
        Me.lookupeditjudul.Location = New System.Drawing.Point(240, 30)
        Me.lookupeditjudul.Name = "lookupeditjudul"
        Me.lookupeditjudul.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.lookupeditjudul.Size = New System.Drawing.Size(413, 40)
        Me.lookupeditjudul.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Label2.Location = New System.Drawing.Point(40, 91)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(150, 28)
        Me.Label2.TabIndex = 101
        Me.Label2.Text = "SUB JUDUL AKUN"
        '
        'lookupsubjudul
        '
        Me.lookupsubjudul.Location = New System.Drawing.Point(240, 85)
        Me.lookupsubjudul.Name = "lookupsubjudul"
        Me.lookupsubjudul.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.lookupsubjudul.Size = New System.Drawing.Size(413, 40)
        Me.lookupsubjudul.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Label3.Location = New System.Drawing.Point(40, 146)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(150, 28)
        Me.Label3.TabIndex = 102
        Me.Label3.Text = "KODE GRUP"
        '
        'txtkodegroup
        '
        Me.txtkodegroup.Location = New System.Drawing.Point(240, 140)
        Me.txtkodegroup.Name = "txtkodegroup"
        Me.txtkodegroup.Size = New System.Drawing.Size(413, 40)
        Me.txtkodegroup.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Label4.Location = New System.Drawing.Point(40, 201)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(150, 28)
        Me.Label4.TabIndex = 103
        Me.Label4.Text = "NAMA GRUP"
        '
        'txtgroup
        '
        Me.txtgroup.Location = New System.Drawing.Point(240, 195)
        Me.txtgroup.Name = "txtgroup"
        Me.txtgroup.Size = New System.Drawing.Size(413, 40)
        Me.txtgroup.TabIndex = 3
        '
        'BtnSimpanFix1
        '
        Me.BtnSimpanFix1.Location = New System.Drawing.Point(40, 270)
        Me.BtnSimpanFix1.Name = "BtnSimpanFix1"
        Me.BtnSimpanFix1.Size = New System.Drawing.Size(190, 55)
        Me.BtnSimpanFix1.TabIndex = 4
        '
        'BtnSimpanKeluarFix1
        '
        Me.BtnSimpanKeluarFix1.Location = New System.Drawing.Point(463, 270)
        Me.BtnSimpanKeluarFix1.Name = "BtnSimpanKeluarFix1"
        Me.BtnSimpanKeluarFix1.Size = New System.Drawing.Size(190, 55)
        Me.BtnSimpanKeluarFix1.TabIndex = 5
        '
        'FGROUPAKUNEDIT
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(12.0!, 25.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(700, 350)
        Me.Controls.Add(Me.BtnSimpanKeluarFix1)
        Me.Controls.Add(Me.BtnSimpanFix1)
        Me.Controls.Add(Me.lookupeditjudul)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lookupsubjudul)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtkodegroup)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtgroup)
        Me.Controls.Add(Me.Label4)
        Me.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.MaximizeBox = False
        Me.Name = "FGROUPAKUNEDIT"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "EDIT GRUP AKUN"
        CType(Me.lookupeditjudul.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lookupsubjudul.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtkodegroup.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtgroup.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BtnSimpanKeluarFix1 As TALDEDOR.BtnKeluarFix
    Friend WithEvents BtnSimpanFix1 As TALDEDOR.BtnSimpanFix
    Friend WithEvents lookupeditjudul As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lookupsubjudul As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtkodegroup As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtgroup As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Label4 As System.Windows.Forms.Label
End Class
