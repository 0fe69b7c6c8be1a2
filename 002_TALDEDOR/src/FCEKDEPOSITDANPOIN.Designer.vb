<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FCEKDEPOSITDANPOIN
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
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblkodepelanggan = New System.Windows.Forms.Label()
        Me.lblnamapelanggan = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lbldeposit = New System.Windows.Forms.Label()
        Me.btnkeluar = New DevExpress.XtraEditors.SimpleButton()
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnkeluar)
        Me.Panel1.Controls.Add(Me.lbldeposit)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.lblnamapelanggan)
        Me.Panel1.Controls.Add(Me.lblkodepelanggan)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(800, 90)
        Me.Panel1.TabIndex = 0
        '
        'lblkodepelanggan
        '
        Me.lblkodepelanggan.Location = New System.Drawing.Point(12, 10)
        Me.lblkodepelanggan.Name = "lblkodepelanggan"
        Me.lblkodepelanggan.Size = New System.Drawing.Size(150, 25)
        Me.lblkodepelanggan.TabIndex = 0
        '
        'lblnamapelanggan
        '
        Me.lblnamapelanggan.Location = New System.Drawing.Point(170, 10)
        Me.lblnamapelanggan.Name = "lblnamapelanggan"
        Me.lblnamapelanggan.Size = New System.Drawing.Size(450, 25)
        Me.lblnamapelanggan.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 50)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(150, 25)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "DEPOSIT"
        '
        'lbldeposit
        '
        Me.lbldeposit.Location = New System.Drawing.Point(170, 50)
        Me.lbldeposit.Name = "lbldeposit"
        Me.lbldeposit.Size = New System.Drawing.Size(250, 25)
        Me.lbldeposit.TabIndex = 3
        Me.lbldeposit.Text = "0.00"
        '
        'btnkeluar
        '
        Me.btnkeluar.Location = New System.Drawing.Point(660, 25)
        Me.btnkeluar.Name = "btnkeluar"
        Me.btnkeluar.Size = New System.Drawing.Size(120, 40)
        Me.btnkeluar.TabIndex = 4
        Me.btnkeluar.Text = "KELUAR"
        '
        'GridControl1
        '
        Me.GridControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControl1.Location = New System.Drawing.Point(0, 90)
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.Size = New System.Drawing.Size(800, 360)
        Me.GridControl1.TabIndex = 1
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'GridView1
        '
        Me.GridView1.GridControl = Me.GridControl1
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsView.ShowGroupPanel = False
        '
        'FCEKDEPOSITDANPOIN
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Controls.Add(Me.GridControl1)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "FCEKDEPOSITDANPOIN"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "CEK DEPOSIT DAN POIN"
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblkodepelanggan As System.Windows.Forms.Label
    Friend WithEvents lblnamapelanggan As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lbldeposit As System.Windows.Forms.Label
    Friend WithEvents btnkeluar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
End Class
