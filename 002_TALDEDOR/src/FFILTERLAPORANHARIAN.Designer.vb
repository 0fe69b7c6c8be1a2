<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FFILTERLAPORANHARIAN
    Inherits DevExpress.XtraEditors.XtraForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FFILTERLAPORANHARIAN))
        Me.GroupControlPeriode = New DevExpress.XtraEditors.GroupControl
        Me.DateEditSampai = New DevExpress.XtraEditors.DateEdit
        Me.DateEditDari = New DevExpress.XtraEditors.DateEdit
        Me.LabelControlSampai = New DevExpress.XtraEditors.LabelControl
        Me.LabelControlDari = New DevExpress.XtraEditors.LabelControl
        Me.GroupControlOpsi = New DevExpress.XtraEditors.GroupControl
        Me.CboBukuBesarAkun = New DevExpress.XtraEditors.CheckedComboBoxEdit
        Me.LabelControlBukuBesarAkun = New DevExpress.XtraEditors.LabelControl
        Me.CheckEdit4 = New DevExpress.XtraEditors.CheckEdit
        Me.CheckEdit3 = New DevExpress.XtraEditors.CheckEdit
        Me.CheckEdit2 = New DevExpress.XtraEditors.CheckEdit
        Me.CheckEdit1 = New DevExpress.XtraEditors.CheckEdit
        Me.PanelControlBottom = New DevExpress.XtraEditors.PanelControl
        Me.BtnTidak = New DevExpress.XtraEditors.SimpleButton
        Me.BtnIya = New DevExpress.XtraEditors.SimpleButton
        CType(Me.GroupControlPeriode, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControlPeriode.SuspendLayout()
        CType(Me.DateEditSampai.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DateEditSampai.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DateEditDari.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DateEditDari.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupControlOpsi, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControlOpsi.SuspendLayout()
        CType(Me.CboBukuBesarAkun.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckEdit4.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckEdit3.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckEdit2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelControlBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControlBottom.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupControlPeriode
        '
        Me.GroupControlPeriode.Controls.Add(Me.DateEditSampai)
        Me.GroupControlPeriode.Controls.Add(Me.DateEditDari)
        Me.GroupControlPeriode.Controls.Add(Me.LabelControlSampai)
        Me.GroupControlPeriode.Controls.Add(Me.LabelControlDari)
        Me.GroupControlPeriode.Location = New System.Drawing.Point(16, 16)
        Me.GroupControlPeriode.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupControlPeriode.Name = "GroupControlPeriode"
        Me.GroupControlPeriode.Size = New System.Drawing.Size(579, 151)
        Me.GroupControlPeriode.TabIndex = 0
        Me.GroupControlPeriode.Text = "Periode Tanggal"
        '
        'DateEditSampai
        '
        Me.DateEditSampai.EditValue = Nothing
        Me.DateEditSampai.Location = New System.Drawing.Point(193, 92)
        Me.DateEditSampai.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.DateEditSampai.Name = "DateEditSampai"
        Me.DateEditSampai.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.DateEditSampai.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.DateEditSampai.Properties.DisplayFormat.FormatString = "dd-MMM-yyyy"
        Me.DateEditSampai.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.DateEditSampai.Properties.EditFormat.FormatString = "dd-MMM-yyyy"
        Me.DateEditSampai.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.DateEditSampai.Properties.Mask.EditMask = "dd-MMM-yyyy"
        Me.DateEditSampai.Size = New System.Drawing.Size(359, 40)
        Me.DateEditSampai.TabIndex = 3
        '
        'DateEditDari
        '
        Me.DateEditDari.EditValue = Nothing
        Me.DateEditDari.Location = New System.Drawing.Point(193, 43)
        Me.DateEditDari.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.DateEditDari.Name = "DateEditDari"
        Me.DateEditDari.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.DateEditDari.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.DateEditDari.Properties.DisplayFormat.FormatString = "dd-MMM-yyyy"
        Me.DateEditDari.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.DateEditDari.Properties.EditFormat.FormatString = "dd-MMM-yyyy"
        Me.DateEditDari.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.DateEditDari.Properties.Mask.EditMask = "dd-MMM-yyyy"
        Me.DateEditDari.Size = New System.Drawing.Size(359, 40)
        Me.DateEditDari.TabIndex = 1
        '
        'LabelControlSampai
        '
        Me.LabelControlSampai.Location = New System.Drawing.Point(24, 96)
        Me.LabelControlSampai.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.LabelControlSampai.Name = "LabelControlSampai"
        Me.LabelControlSampai.Size = New System.Drawing.Size(168, 25)
        Me.LabelControlSampai.TabIndex = 2
        Me.LabelControlSampai.Text = "Sampai Tanggal :"
        '
        'LabelControlDari
        '
        Me.LabelControlDari.Location = New System.Drawing.Point(24, 47)
        Me.LabelControlDari.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.LabelControlDari.Name = "LabelControlDari"
        Me.LabelControlDari.Size = New System.Drawing.Size(135, 25)
        Me.LabelControlDari.TabIndex = 0
        Me.LabelControlDari.Text = "Dari Tanggal :"
        '
        'GroupControlOpsi
        '
        Me.GroupControlOpsi.Controls.Add(Me.CboBukuBesarAkun)
        Me.GroupControlOpsi.Controls.Add(Me.LabelControlBukuBesarAkun)
        Me.GroupControlOpsi.Controls.Add(Me.CheckEdit4)
        Me.GroupControlOpsi.Controls.Add(Me.CheckEdit3)
        Me.GroupControlOpsi.Controls.Add(Me.CheckEdit2)
        Me.GroupControlOpsi.Controls.Add(Me.CheckEdit1)
        Me.GroupControlOpsi.Location = New System.Drawing.Point(16, 180)
        Me.GroupControlOpsi.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupControlOpsi.Name = "GroupControlOpsi"
        Me.GroupControlOpsi.Size = New System.Drawing.Size(579, 265)
        Me.GroupControlOpsi.TabIndex = 1
        Me.GroupControlOpsi.Text = "Pilihan Opsi Laporan"
        '
        'CboBukuBesarAkun
        '
        Me.CboBukuBesarAkun.Location = New System.Drawing.Point(193, 210)
        Me.CboBukuBesarAkun.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.CboBukuBesarAkun.Name = "CboBukuBesarAkun"
        Me.CboBukuBesarAkun.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.CboBukuBesarAkun.Properties.DropDownRows = 12
        Me.CboBukuBesarAkun.Properties.SelectAllItemVisible = False
        Me.CboBukuBesarAkun.Properties.SeparatorChar = Global.Microsoft.VisualBasic.ChrW(59)
        Me.CboBukuBesarAkun.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.Standard
        Me.CboBukuBesarAkun.Size = New System.Drawing.Size(359, 40)
        Me.CboBukuBesarAkun.TabIndex = 5
        '
        'LabelControlBukuBesarAkun
        '
        Me.LabelControlBukuBesarAkun.Location = New System.Drawing.Point(24, 214)
        Me.LabelControlBukuBesarAkun.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.LabelControlBukuBesarAkun.Name = "LabelControlBukuBesarAkun"
        Me.LabelControlBukuBesarAkun.Size = New System.Drawing.Size(114, 25)
        Me.LabelControlBukuBesarAkun.TabIndex = 4
        Me.LabelControlBukuBesarAkun.Text = "Nama Akun :"
        '
        'CheckEdit4
        '
        Me.CheckEdit4.Location = New System.Drawing.Point(24, 166)
        Me.CheckEdit4.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.CheckEdit4.Name = "CheckEdit4"
        Me.CheckEdit4.Properties.Caption = "Buku Besar Harian"
        Me.CheckEdit4.Size = New System.Drawing.Size(528, 40)
        Me.CheckEdit4.TabIndex = 3
        '
        'CheckEdit3
        '
        Me.CheckEdit3.Location = New System.Drawing.Point(24, 125)
        Me.CheckEdit3.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.CheckEdit3.Name = "CheckEdit3"
        Me.CheckEdit3.Properties.Caption = "Pembelian && Hutang"
        Me.CheckEdit3.Size = New System.Drawing.Size(528, 40)
        Me.CheckEdit3.TabIndex = 2
        '
        'CheckEdit2
        '
        Me.CheckEdit2.Location = New System.Drawing.Point(24, 84)
        Me.CheckEdit2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.CheckEdit2.Name = "CheckEdit2"
        Me.CheckEdit2.Properties.Caption = "Penjualan && Barang"
        Me.CheckEdit2.Size = New System.Drawing.Size(528, 40)
        Me.CheckEdit2.TabIndex = 1
        '
        'CheckEdit1
        '
        Me.CheckEdit1.Location = New System.Drawing.Point(24, 43)
        Me.CheckEdit1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.CheckEdit1.Name = "CheckEdit1"
        Me.CheckEdit1.Properties.Caption = "SUMMARY OWNER"
        Me.CheckEdit1.Size = New System.Drawing.Size(528, 40)
        Me.CheckEdit1.TabIndex = 0
        '
        'PanelControlBottom
        '
        Me.PanelControlBottom.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.PanelControlBottom.Controls.Add(Me.BtnTidak)
        Me.PanelControlBottom.Controls.Add(Me.BtnIya)
        Me.PanelControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelControlBottom.Location = New System.Drawing.Point(0, 460)
        Me.PanelControlBottom.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.PanelControlBottom.Name = "PanelControlBottom"
        Me.PanelControlBottom.Size = New System.Drawing.Size(611, 79)
        Me.PanelControlBottom.TabIndex = 2
        '
        'BtnTidak
        '
        Me.BtnTidak.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnTidak.ImageOptions.Image = CType(resources.GetObject("BtnTidak.ImageOptions.Image"), System.Drawing.Image)
        Me.BtnTidak.Location = New System.Drawing.Point(448, 16)
        Me.BtnTidak.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.BtnTidak.Name = "BtnTidak"
        Me.BtnTidak.Size = New System.Drawing.Size(147, 47)
        Me.BtnTidak.TabIndex = 1
        Me.BtnTidak.Text = "&Tidak"
        '
        'BtnIya
        '
        Me.BtnIya.ImageOptions.Image = CType(resources.GetObject("BtnIya.ImageOptions.Image"), System.Drawing.Image)
        Me.BtnIya.Location = New System.Drawing.Point(291, 16)
        Me.BtnIya.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.BtnIya.Name = "BtnIya"
        Me.BtnIya.Size = New System.Drawing.Size(147, 47)
        Me.BtnIya.TabIndex = 0
        Me.BtnIya.Text = "&Iya"
        '
        'FFILTERLAPORANHARIAN
        '
        Me.AcceptButton = Me.BtnIya
        Me.AutoScaleDimensions = New System.Drawing.SizeF(12.0!, 25.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.BtnTidak
        Me.ClientSize = New System.Drawing.Size(611, 539)
        Me.Controls.Add(Me.PanelControlBottom)
        Me.Controls.Add(Me.GroupControlOpsi)
        Me.Controls.Add(Me.GroupControlPeriode)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.IconOptions.ShowIcon = False
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FFILTERLAPORANHARIAN"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FILTER LAPORAN HARIAN"
        CType(Me.GroupControlPeriode, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControlPeriode.ResumeLayout(False)
        Me.GroupControlPeriode.PerformLayout()
        CType(Me.DateEditSampai.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DateEditSampai.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DateEditDari.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DateEditDari.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupControlOpsi, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControlOpsi.ResumeLayout(False)
        Me.GroupControlOpsi.PerformLayout()
        CType(Me.CboBukuBesarAkun.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckEdit4.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckEdit3.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckEdit2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelControlBottom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControlBottom.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupControlPeriode As DevExpress.XtraEditors.GroupControl
    Friend WithEvents LabelControlDari As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControlSampai As DevExpress.XtraEditors.LabelControl
    Friend WithEvents DateEditDari As DevExpress.XtraEditors.DateEdit
    Friend WithEvents DateEditSampai As DevExpress.XtraEditors.DateEdit
    Friend WithEvents GroupControlOpsi As DevExpress.XtraEditors.GroupControl
    Friend WithEvents CheckEdit1 As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents CheckEdit2 As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents CheckEdit3 As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents CheckEdit4 As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents LabelControlBukuBesarAkun As DevExpress.XtraEditors.LabelControl
    Friend WithEvents CboBukuBesarAkun As DevExpress.XtraEditors.CheckedComboBoxEdit
    Friend WithEvents PanelControlBottom As DevExpress.XtraEditors.PanelControl
    Friend WithEvents BtnIya As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents BtnTidak As DevExpress.XtraEditors.SimpleButton
End Class
