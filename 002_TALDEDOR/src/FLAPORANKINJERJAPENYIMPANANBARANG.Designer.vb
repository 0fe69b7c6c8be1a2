Partial Class FLAPORANKINJERJAPENYIMPANANBARANG
	Inherits DevExpress.XtraEditors.XtraForm

	Private WithEvents panelFilter As DevExpress.XtraEditors.PanelControl
	Private WithEvents lblDari As DevExpress.XtraEditors.LabelControl
	Private WithEvents lblSampai As DevExpress.XtraEditors.LabelControl
	Private WithEvents DTDari As DevExpress.XtraEditors.DateEdit
	Private WithEvents DTSampai As DevExpress.XtraEditors.DateEdit
	Private WithEvents BtnTampilkan As DevExpress.XtraEditors.SimpleButton
	Private WithEvents BtnExcel As DevExpress.XtraEditors.SimpleButton
	Private WithEvents LblInfo As DevExpress.XtraEditors.LabelControl
	Private WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
	Private WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView

	Private Sub InitializeComponent()
		Me.panelFilter = New DevExpress.XtraEditors.PanelControl()
		Me.lblDari = New DevExpress.XtraEditors.LabelControl()
		Me.lblSampai = New DevExpress.XtraEditors.LabelControl()
		Me.DTDari = New DevExpress.XtraEditors.DateEdit()
		Me.DTSampai = New DevExpress.XtraEditors.DateEdit()
		Me.BtnTampilkan = New DevExpress.XtraEditors.SimpleButton()
		Me.BtnExcel = New DevExpress.XtraEditors.SimpleButton()
		Me.LblInfo = New DevExpress.XtraEditors.LabelControl()
		Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
		Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
		CType(Me.panelFilter, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.panelFilter.SuspendLayout()
		CType(Me.DTDari.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.DTDari.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.DTSampai.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.DTSampai.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'panelFilter
		'
		Me.panelFilter.Controls.Add(Me.LblInfo)
		Me.panelFilter.Controls.Add(Me.BtnExcel)
		Me.panelFilter.Controls.Add(Me.BtnTampilkan)
		Me.panelFilter.Controls.Add(Me.DTSampai)
		Me.panelFilter.Controls.Add(Me.lblSampai)
		Me.panelFilter.Controls.Add(Me.DTDari)
		Me.panelFilter.Controls.Add(Me.lblDari)
		Me.panelFilter.Dock = System.Windows.Forms.DockStyle.Top
		Me.panelFilter.Location = New System.Drawing.Point(0, 0)
		Me.panelFilter.Name = "panelFilter"
		Me.panelFilter.Size = New System.Drawing.Size(1184, 63)
		Me.panelFilter.TabIndex = 0
		'
		'lblDari
		'
		Me.lblDari.Location = New System.Drawing.Point(12, 13)
		Me.lblDari.Name = "lblDari"
		Me.lblDari.Size = New System.Drawing.Size(58, 13)
		Me.lblDari.TabIndex = 0
		Me.lblDari.Text = "Dari Tanggal"
		'
		'lblSampai
		'
		Me.lblSampai.Location = New System.Drawing.Point(226, 13)
		Me.lblSampai.Name = "lblSampai"
		Me.lblSampai.Size = New System.Drawing.Size(72, 13)
		Me.lblSampai.TabIndex = 2
		Me.lblSampai.Text = "Sampai Tanggal"
		'
		'DTDari
		'
		Me.DTDari.EditValue = Nothing
		Me.DTDari.Location = New System.Drawing.Point(12, 32)
		Me.DTDari.Name = "DTDari"
		Me.DTDari.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
		Me.DTDari.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
		Me.DTDari.Properties.DisplayFormat.FormatString = "dd-MMM-yyyy"
		Me.DTDari.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
		Me.DTDari.Properties.EditFormat.FormatString = "dd-MMM-yyyy"
		Me.DTDari.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.DateTime
		Me.DTDari.Properties.Mask.EditMask = "dd-MMM-yyyy"
		Me.DTDari.Size = New System.Drawing.Size(185, 20)
		Me.DTDari.TabIndex = 1
		'
		'DTSampai
		'
		Me.DTSampai.EditValue = Nothing
		Me.DTSampai.Location = New System.Drawing.Point(226, 32)
		Me.DTSampai.Name = "DTSampai"
		Me.DTSampai.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
		Me.DTSampai.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
		Me.DTSampai.Properties.DisplayFormat.FormatString = "dd-MMM-yyyy"
		Me.DTSampai.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
		Me.DTSampai.Properties.EditFormat.FormatString = "dd-MMM-yyyy"
		Me.DTSampai.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.DateTime
		Me.DTSampai.Properties.Mask.EditMask = "dd-MMM-yyyy"
		Me.DTSampai.Size = New System.Drawing.Size(185, 20)
		Me.DTSampai.TabIndex = 3
		'
		'BtnTampilkan
		'
		Me.BtnTampilkan.Location = New System.Drawing.Point(430, 29)
		Me.BtnTampilkan.Name = "BtnTampilkan"
		Me.BtnTampilkan.Size = New System.Drawing.Size(110, 23)
		Me.BtnTampilkan.TabIndex = 4
		Me.BtnTampilkan.Text = "TAMPILKAN"
		'
		'BtnExcel
		'
		Me.BtnExcel.Location = New System.Drawing.Point(546, 29)
		Me.BtnExcel.Name = "BtnExcel"
		Me.BtnExcel.Size = New System.Drawing.Size(92, 23)
		Me.BtnExcel.TabIndex = 5
		Me.BtnExcel.Text = "EXPORT"
		'
		'LblInfo
		'
		Me.LblInfo.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
		Me.LblInfo.Appearance.Options.UseFont = True
		Me.LblInfo.Location = New System.Drawing.Point(660, 34)
		Me.LblInfo.Name = "LblInfo"
		Me.LblInfo.Size = New System.Drawing.Size(0, 13)
		Me.LblInfo.TabIndex = 6
		'
		'GridControl1
		'
		Me.GridControl1.Dock = System.Windows.Forms.DockStyle.Fill
		Me.GridControl1.Location = New System.Drawing.Point(0, 63)
		Me.GridControl1.MainView = Me.GridView1
		Me.GridControl1.Name = "GridControl1"
		Me.GridControl1.Size = New System.Drawing.Size(1184, 558)
		Me.GridControl1.TabIndex = 1
		Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
		'
		'GridView1
		'
		Me.GridView1.GridControl = Me.GridControl1
		Me.GridView1.Name = "GridView1"
		Me.GridView1.OptionsBehavior.Editable = False
		Me.GridView1.OptionsView.ShowAutoFilterRow = True
		Me.GridView1.OptionsView.ShowFooter = True
		Me.GridView1.OptionsView.ShowGroupPanel = False
		'
		'FLAPORANKINJERJAPENYIMPANANBARANG
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(1184, 621)
		Me.Controls.Add(Me.GridControl1)
		Me.Controls.Add(Me.panelFilter)
		Me.Name = "FLAPORANKINJERJAPENYIMPANANBARANG"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "LAPORAN KINERJA PENYIMPANAN BARANG"
		CType(Me.panelFilter, System.ComponentModel.ISupportInitialize).EndInit()
		Me.panelFilter.ResumeLayout(False)
		Me.panelFilter.PerformLayout()
		CType(Me.DTDari.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.DTDari.Properties, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.DTSampai.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.DTSampai.Properties, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub

End Class
