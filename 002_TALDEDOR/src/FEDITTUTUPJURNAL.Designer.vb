<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FEDITTUTUPJURNAL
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FEDITTUTUPJURNAL))
        Me.PanelControl1 = New DevExpress.XtraEditors.PanelControl()
        Me.Label5 = New DevExpress.XtraEditors.LabelControl()
        Me.GroupControlAksi = New DevExpress.XtraEditors.GroupControl()
        Me.GroupControlPeriode = New DevExpress.XtraEditors.GroupControl()
        Me.CheckAutoFixPiutang = New DevExpress.XtraEditors.CheckEdit()
        Me.CheckAutoFixHutang = New DevExpress.XtraEditors.CheckEdit()
        Me.TXTTAHUN = New DevExpress.XtraEditors.TextEdit()
        Me.Label2 = New DevExpress.XtraEditors.LabelControl()
        Me.ComboBox1 = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.Label1 = New DevExpress.XtraEditors.LabelControl()
        Me.PanelControlBottom = New DevExpress.XtraEditors.PanelControl()
        Me.SimpleButtonRollbackDraft = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButtonPostDraft = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButtonSaveDraft = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButtonPreviewDraft = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButton2 = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButton1 = New DevExpress.XtraEditors.SimpleButton()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl1.SuspendLayout()
        CType(Me.GroupControlAksi, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupControlPeriode, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControlPeriode.SuspendLayout()
        CType(Me.CheckAutoFixPiutang.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckAutoFixHutang.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TXTTAHUN.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ComboBox1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelControlBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControlBottom.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelControl1
        '
        Me.PanelControl1.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.PanelControl1.Controls.Add(Me.Label5)
        Me.PanelControl1.Controls.Add(Me.GroupControlAksi)
        Me.PanelControl1.Controls.Add(Me.GroupControlPeriode)
        Me.PanelControl1.Controls.Add(Me.PanelControlBottom)
        Me.PanelControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelControl1.Location = New System.Drawing.Point(0, 0)
        Me.PanelControl1.Margin = New System.Windows.Forms.Padding(6)
        Me.PanelControl1.Name = "PanelControl1"
        Me.PanelControl1.Padding = New System.Windows.Forms.Padding(20, 19, 20, 19)
        Me.PanelControl1.Size = New System.Drawing.Size(840, 918)
        Me.PanelControl1.TabIndex = 0
        '
        'Label5
        '
        Me.Label5.Appearance.BackColor = System.Drawing.Color.MistyRose
        Me.Label5.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label5.Appearance.ForeColor = System.Drawing.Color.Maroon
        Me.Label5.Appearance.Options.UseBackColor = True
        Me.Label5.Appearance.Options.UseFont = True
        Me.Label5.Appearance.Options.UseForeColor = True
        Me.Label5.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.Label5.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.Simple
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label5.Location = New System.Drawing.Point(20, 587)
        Me.Label5.Margin = New System.Windows.Forms.Padding(6)
        Me.Label5.Name = "Label5"
        Me.Label5.Padding = New System.Windows.Forms.Padding(12)
        Me.Label5.Size = New System.Drawing.Size(800, 80)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "*) BILA BULAN SUDAH DITUTUP MAKA TIDAK BISA MENAMBAH DAN MENGEDIT MAUPUN MENGHAPUS" & _
    " DATA TERSEBUT!"
        '
        'GroupControlAksi
        '
        Me.GroupControlAksi.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupControlAksi.Location = New System.Drawing.Point(20, 192)
        Me.GroupControlAksi.Margin = New System.Windows.Forms.Padding(6)
        Me.GroupControlAksi.Name = "GroupControlAksi"
        Me.GroupControlAksi.Size = New System.Drawing.Size(800, 395)
        Me.GroupControlAksi.TabIndex = 1
        Me.GroupControlAksi.Text = "Aksi Penyesuaian"
        '
        'GroupControlPeriode
        '
        Me.GroupControlPeriode.Controls.Add(Me.CheckAutoFixPiutang)
        Me.GroupControlPeriode.Controls.Add(Me.CheckAutoFixHutang)
        Me.GroupControlPeriode.Controls.Add(Me.TXTTAHUN)
        Me.GroupControlPeriode.Controls.Add(Me.Label2)
        Me.GroupControlPeriode.Controls.Add(Me.ComboBox1)
        Me.GroupControlPeriode.Controls.Add(Me.Label1)
        Me.GroupControlPeriode.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupControlPeriode.Location = New System.Drawing.Point(20, 19)
        Me.GroupControlPeriode.Margin = New System.Windows.Forms.Padding(6)
        Me.GroupControlPeriode.Name = "GroupControlPeriode"
        Me.GroupControlPeriode.Size = New System.Drawing.Size(800, 173)
        Me.GroupControlPeriode.TabIndex = 2
        Me.GroupControlPeriode.Text = "Periode Tutup Jurnal"
        '
        'CheckAutoFixPiutang
        '
        Me.CheckAutoFixPiutang.EditValue = True
        Me.CheckAutoFixPiutang.Location = New System.Drawing.Point(32, 128)
        Me.CheckAutoFixPiutang.Margin = New System.Windows.Forms.Padding(6)
        Me.CheckAutoFixPiutang.Name = "CheckAutoFixPiutang"
        Me.CheckAutoFixPiutang.Properties.Caption = "Auto-fix status nota Piutang dari modul pelunasan"
        Me.CheckAutoFixPiutang.Size = New System.Drawing.Size(648, 40)
        Me.CheckAutoFixPiutang.TabIndex = 5
        '
        'CheckAutoFixHutang
        '
        Me.CheckAutoFixHutang.EditValue = True
        Me.CheckAutoFixHutang.Location = New System.Drawing.Point(32, 91)
        Me.CheckAutoFixHutang.Margin = New System.Windows.Forms.Padding(6)
        Me.CheckAutoFixHutang.Name = "CheckAutoFixHutang"
        Me.CheckAutoFixHutang.Properties.Caption = "Auto-fix status nota Hutang dari modul pembayaran"
        Me.CheckAutoFixHutang.Size = New System.Drawing.Size(648, 40)
        Me.CheckAutoFixHutang.TabIndex = 4
        '
        'TXTTAHUN
        '
        Me.TXTTAHUN.Location = New System.Drawing.Point(506, 49)
        Me.TXTTAHUN.Margin = New System.Windows.Forms.Padding(6)
        Me.TXTTAHUN.Name = "TXTTAHUN"
        Me.TXTTAHUN.Properties.MaskSettings.Set("MaskManagerType", GetType(DevExpress.Data.Mask.NumericMaskManager))
        Me.TXTTAHUN.Properties.MaskSettings.Set("mask", "d")
        Me.TXTTAHUN.Properties.MaxLength = 4
        Me.TXTTAHUN.Size = New System.Drawing.Size(262, 40)
        Me.TXTTAHUN.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(408, 55)
        Me.Label2.Margin = New System.Windows.Forms.Padding(6)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(67, 25)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "TAHUN"
        '
        'ComboBox1
        '
        Me.ComboBox1.Location = New System.Drawing.Point(138, 49)
        Me.ComboBox1.Margin = New System.Windows.Forms.Padding(6)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ComboBox1.Properties.Items.AddRange(New Object() {"JAN", "FEB", "MAR", "APR", "MAY", "JUN", "JUL", "AUG", "SEP", "OCT", "NOV", "DEC"})
        Me.ComboBox1.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.ComboBox1.Size = New System.Drawing.Size(232, 40)
        Me.ComboBox1.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(32, 55)
        Me.Label1.Margin = New System.Windows.Forms.Padding(6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 25)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "BULAN"
        '
        'PanelControlBottom
        '
        Me.PanelControlBottom.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.PanelControlBottom.Controls.Add(Me.SimpleButtonRollbackDraft)
        Me.PanelControlBottom.Controls.Add(Me.SimpleButtonPostDraft)
        Me.PanelControlBottom.Controls.Add(Me.SimpleButtonSaveDraft)
        Me.PanelControlBottom.Controls.Add(Me.SimpleButtonPreviewDraft)
        Me.PanelControlBottom.Controls.Add(Me.SimpleButton2)
        Me.PanelControlBottom.Controls.Add(Me.SimpleButton1)
        Me.PanelControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelControlBottom.Location = New System.Drawing.Point(20, 679)
        Me.PanelControlBottom.Margin = New System.Windows.Forms.Padding(6)
        Me.PanelControlBottom.Name = "PanelControlBottom"
        Me.PanelControlBottom.Size = New System.Drawing.Size(800, 220)
        Me.PanelControlBottom.TabIndex = 3
        '
        'SimpleButtonRollbackDraft
        '
        Me.SimpleButtonRollbackDraft.Location = New System.Drawing.Point(446, 130)
        Me.SimpleButtonRollbackDraft.Name = "SimpleButtonRollbackDraft"
        Me.SimpleButtonRollbackDraft.Size = New System.Drawing.Size(344, 43)
        Me.SimpleButtonRollbackDraft.TabIndex = 0
        Me.SimpleButtonRollbackDraft.Text = "ROLLBACK DRAFT JURNAL"
        '
        'SimpleButtonPostDraft
        '
        Me.SimpleButtonPostDraft.Location = New System.Drawing.Point(10, 173)
        Me.SimpleButtonPostDraft.Margin = New System.Windows.Forms.Padding(6)
        Me.SimpleButtonPostDraft.Name = "SimpleButtonPostDraft"
        Me.SimpleButtonPostDraft.Size = New System.Drawing.Size(347, 41)
        Me.SimpleButtonPostDraft.TabIndex = 4
        Me.SimpleButtonPostDraft.Text = "POSTING JURNAL (APPROVAL)"
        '
        'SimpleButtonSaveDraft
        '
        Me.SimpleButtonSaveDraft.Location = New System.Drawing.Point(446, 173)
        Me.SimpleButtonSaveDraft.Margin = New System.Windows.Forms.Padding(6)
        Me.SimpleButtonSaveDraft.Name = "SimpleButtonSaveDraft"
        Me.SimpleButtonSaveDraft.Size = New System.Drawing.Size(344, 41)
        Me.SimpleButtonSaveDraft.TabIndex = 3
        Me.SimpleButtonSaveDraft.Text = "SIMPAN DRAFT STAGING"
        '
        'SimpleButtonPreviewDraft
        '
        Me.SimpleButtonPreviewDraft.Location = New System.Drawing.Point(10, 130)
        Me.SimpleButtonPreviewDraft.Margin = New System.Windows.Forms.Padding(6)
        Me.SimpleButtonPreviewDraft.Name = "SimpleButtonPreviewDraft"
        Me.SimpleButtonPreviewDraft.Size = New System.Drawing.Size(347, 41)
        Me.SimpleButtonPreviewDraft.TabIndex = 2
        Me.SimpleButtonPreviewDraft.Text = "PREVIEW DRAFT JURNAL"
        '
        'SimpleButton2
        '
        Me.SimpleButton2.ImageOptions.SvgImage = CType(resources.GetObject("SimpleButton2.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.SimpleButton2.Location = New System.Drawing.Point(554, 13)
        Me.SimpleButton2.Margin = New System.Windows.Forms.Padding(6)
        Me.SimpleButton2.Name = "SimpleButton2"
        Me.SimpleButton2.Size = New System.Drawing.Size(236, 73)
        Me.SimpleButton2.TabIndex = 1
        Me.SimpleButton2.Text = "KELUAR"
        '
        'SimpleButton1
        '
        Me.SimpleButton1.ImageOptions.SvgImage = CType(resources.GetObject("SimpleButton1.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.SimpleButton1.Location = New System.Drawing.Point(10, 13)
        Me.SimpleButton1.Margin = New System.Windows.Forms.Padding(6)
        Me.SimpleButton1.Name = "SimpleButton1"
        Me.SimpleButton1.Size = New System.Drawing.Size(236, 73)
        Me.SimpleButton1.TabIndex = 0
        Me.SimpleButton1.Text = "SIMPAN"
        '
        'FEDITTUTUPJURNAL
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(12.0!, 25.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(840, 918)
        Me.Controls.Add(Me.PanelControl1)
        Me.IconOptions.Icon = CType(resources.GetObject("FEDITTUTUPJURNAL.IconOptions.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(6)
        Me.Name = "FEDITTUTUPJURNAL"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "EDIT TUTUP JURNAL"
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl1.ResumeLayout(False)
        CType(Me.GroupControlAksi, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupControlPeriode, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControlPeriode.ResumeLayout(False)
        Me.GroupControlPeriode.PerformLayout()
        CType(Me.CheckAutoFixPiutang.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckAutoFixHutang.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TXTTAHUN.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ComboBox1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelControlBottom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControlBottom.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents PanelControl1 As DevExpress.XtraEditors.PanelControl
    Friend WithEvents GroupControlAksi As DevExpress.XtraEditors.GroupControl
    Friend WithEvents GroupControlPeriode As DevExpress.XtraEditors.GroupControl
    Friend WithEvents PanelControlBottom As DevExpress.XtraEditors.PanelControl
    Friend WithEvents Label1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents Label2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents ComboBox1 As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents TXTTAHUN As DevExpress.XtraEditors.TextEdit
    Friend WithEvents CheckAutoFixHutang As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents CheckAutoFixPiutang As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents SimpleButtonRollbackDraft As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SimpleButtonPostDraft As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SimpleButtonSaveDraft As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SimpleButtonPreviewDraft As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SimpleButton1 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SimpleButton2 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents Label5 As DevExpress.XtraEditors.LabelControl
End Class
