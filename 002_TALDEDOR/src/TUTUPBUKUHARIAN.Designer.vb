<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TUTUPBUKUHARIAN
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
        Me.dttanggal = New System.Windows.Forms.DateTimePicker()
        Me.btnproses = New DevExpress.XtraEditors.SimpleButton()
        Me.btnkeluar = New DevExpress.XtraEditors.SimpleButton()
        Me.txthasil = New DevExpress.XtraEditors.MemoEdit()
        CType(Me.txthasil.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(30, 30)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 28)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "TANGGAL"
        '
        'dttanggal
        '
        Me.dttanggal.CustomFormat = "dd-MM-yyyy"
        Me.dttanggal.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dttanggal.Location = New System.Drawing.Point(160, 26)
        Me.dttanggal.Name = "dttanggal"
        Me.dttanggal.Size = New System.Drawing.Size(200, 34)
        Me.dttanggal.TabIndex = 1
        '
        'btnproses
        '
        Me.btnproses.Location = New System.Drawing.Point(380, 22)
        Me.btnproses.Name = "btnproses"
        Me.btnproses.Size = New System.Drawing.Size(150, 42)
        Me.btnproses.TabIndex = 2
        Me.btnproses.Text = "PROSES"
        '
        'btnkeluar
        '
        Me.btnkeluar.Location = New System.Drawing.Point(545, 22)
        Me.btnkeluar.Name = "btnkeluar"
        Me.btnkeluar.Size = New System.Drawing.Size(150, 42)
        Me.btnkeluar.TabIndex = 3
        Me.btnkeluar.Text = "KELUAR"
        '
        'txthasil
        '
        Me.txthasil.Location = New System.Drawing.Point(30, 80)
        Me.txthasil.Name = "txthasil"
        Me.txthasil.Properties.ReadOnly = True
        Me.txthasil.Size = New System.Drawing.Size(665, 300)
        Me.txthasil.TabIndex = 4
        '
        'TUTUPBUKUHARIAN
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(12.0!, 25.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(725, 410)
        Me.Controls.Add(Me.txthasil)
        Me.Controls.Add(Me.btnkeluar)
        Me.Controls.Add(Me.btnproses)
        Me.Controls.Add(Me.dttanggal)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Name = "TUTUPBUKUHARIAN"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "TUTUP BUKU HARIAN"
        CType(Me.txthasil.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dttanggal As System.Windows.Forms.DateTimePicker
    Friend WithEvents btnproses As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnkeluar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents txthasil As DevExpress.XtraEditors.MemoEdit
End Class
