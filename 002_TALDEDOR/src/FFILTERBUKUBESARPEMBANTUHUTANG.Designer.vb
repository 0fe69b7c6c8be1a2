<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FFILTERBUKUBESARPEMBANTUHUTANG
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
        Me.LookUpEdit1 = New DevExpress.XtraEditors.LookUpEdit()
        Me.btntampil = New DevExpress.XtraEditors.SimpleButton()
        Me.btnkeluar = New DevExpress.XtraEditors.SimpleButton()
        CType(Me.LookUpEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(30, 36)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(120, 28)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "SUPPLIER"
        '
        'LookUpEdit1
        '
        Me.LookUpEdit1.Location = New System.Drawing.Point(180, 30)
        Me.LookUpEdit1.Name = "LookUpEdit1"
        Me.LookUpEdit1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.LookUpEdit1.Size = New System.Drawing.Size(413, 40)
        Me.LookUpEdit1.TabIndex = 1
        '
        'btntampil
        '
        Me.btntampil.Location = New System.Drawing.Point(180, 95)
        Me.btntampil.Name = "btntampil"
        Me.btntampil.Size = New System.Drawing.Size(190, 45)
        Me.btntampil.TabIndex = 2
        Me.btntampil.Text = "TAMPILKAN"
        '
        'btnkeluar
        '
        Me.btnkeluar.Location = New System.Drawing.Point(403, 95)
        Me.btnkeluar.Name = "btnkeluar"
        Me.btnkeluar.Size = New System.Drawing.Size(190, 45)
        Me.btnkeluar.TabIndex = 3
        Me.btnkeluar.Text = "KELUAR"
        '
        'FFILTERBUKUBESARPEMBANTUHUTANG
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(12.0!, 25.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(630, 170)
        Me.Controls.Add(Me.btnkeluar)
        Me.Controls.Add(Me.btntampil)
        Me.Controls.Add(Me.LookUpEdit1)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Name = "FFILTERBUKUBESARPEMBANTUHUTANG"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "BUKU BESAR PEMBANTU HUTANG"
        CType(Me.LookUpEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LookUpEdit1 As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents btntampil As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnkeluar As DevExpress.XtraEditors.SimpleButton
End Class
