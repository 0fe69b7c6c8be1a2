<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FFILTERCETAKKANBARCODE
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
        Me.lblbarang = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SpinEdit1 = New DevExpress.XtraEditors.SpinEdit()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.SpinEdit2 = New DevExpress.XtraEditors.SpinEdit()
        Me.btnpreview = New DevExpress.XtraEditors.SimpleButton()
        Me.btnkeluar = New DevExpress.XtraEditors.SimpleButton()
        CType(Me.SpinEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SpinEdit2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblbarang
        '
        Me.lblbarang.Location = New System.Drawing.Point(30, 20)
        Me.lblbarang.Name = "lblbarang"
        Me.lblbarang.Size = New System.Drawing.Size(560, 28)
        Me.lblbarang.TabIndex = 0
        Me.lblbarang.Text = "-"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(30, 70)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(200, 28)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "LEWATI POSISI"
        '
        'SpinEdit1
        '
        Me.SpinEdit1.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.SpinEdit1.Location = New System.Drawing.Point(260, 64)
        Me.SpinEdit1.Name = "SpinEdit1"
        Me.SpinEdit1.Size = New System.Drawing.Size(150, 40)
        Me.SpinEdit1.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(30, 125)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(200, 28)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "JUMLAH BARCODE"
        '
        'SpinEdit2
        '
        Me.SpinEdit2.EditValue = New Decimal(New Integer() {1, 0, 0, 0})
        Me.SpinEdit2.Location = New System.Drawing.Point(260, 119)
        Me.SpinEdit2.Name = "SpinEdit2"
        Me.SpinEdit2.Size = New System.Drawing.Size(150, 40)
        Me.SpinEdit2.TabIndex = 4
        '
        'btnpreview
        '
        Me.btnpreview.Location = New System.Drawing.Point(260, 180)
        Me.btnpreview.Name = "btnpreview"
        Me.btnpreview.Size = New System.Drawing.Size(150, 45)
        Me.btnpreview.TabIndex = 5
        Me.btnpreview.Text = "PREVIEW"
        '
        'btnkeluar
        '
        Me.btnkeluar.Location = New System.Drawing.Point(430, 180)
        Me.btnkeluar.Name = "btnkeluar"
        Me.btnkeluar.Size = New System.Drawing.Size(150, 45)
        Me.btnkeluar.TabIndex = 6
        Me.btnkeluar.Text = "KELUAR"
        '
        'FFILTERCETAKKANBARCODE
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(12.0!, 25.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(620, 250)
        Me.Controls.Add(Me.btnkeluar)
        Me.Controls.Add(Me.btnpreview)
        Me.Controls.Add(Me.SpinEdit2)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.SpinEdit1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblbarang)
        Me.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Name = "FFILTERCETAKKANBARCODE"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "CETAK BARCODE SATUAN"
        CType(Me.SpinEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SpinEdit2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblbarang As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents SpinEdit1 As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents SpinEdit2 As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents btnpreview As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnkeluar As DevExpress.XtraEditors.SimpleButton
End Class
