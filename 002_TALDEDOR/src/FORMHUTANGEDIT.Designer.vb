<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FORMHUTANGEDIT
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FORMHUTANGEDIT))
        Me.PanelControl2 = New DevExpress.XtraEditors.PanelControl()
        Me.txtkdakunkas = New DevExpress.XtraEditors.LookUpEdit()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        Me.SimpleButton3 = New DevExpress.XtraEditors.SimpleButton()
        Me.LabelControl37 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl31 = New DevExpress.XtraEditors.LabelControl()
        Me.lookupsupplier = New DevExpress.XtraEditors.LookUpEdit()
        Me.txttotal = New DevExpress.XtraEditors.TextEdit()
        Me.txtkdakunhutang = New DevExpress.XtraEditors.LookUpEdit()
        Me.txtnofak = New DevExpress.XtraEditors.TextEdit()
        Me.txtket = New DevExpress.XtraEditors.MemoEdit()
        Me.LabelControl21 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl20 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl19 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl18 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl17 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl16 = New DevExpress.XtraEditors.LabelControl()
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker()
        Me.LabelControl15 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl14 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl13 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl12 = New DevExpress.XtraEditors.LabelControl()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.LabelControl11 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl10 = New DevExpress.XtraEditors.LabelControl()
        Me.PanelControl3 = New DevExpress.XtraEditors.PanelControl()
        Me.PanelControl4 = New DevExpress.XtraEditors.PanelControl()
        Me.SimpleButton2 = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButton1 = New DevExpress.XtraEditors.SimpleButton()
        Me.PanelControl1 = New DevExpress.XtraEditors.PanelControl()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl4 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl5 = New DevExpress.XtraEditors.LabelControl()
        Me.lookupdivisi = New DevExpress.XtraEditors.LookUpEdit()
        CType(Me.PanelControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl2.SuspendLayout()
        CType(Me.txtkdakunkas.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lookupsupplier.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtkdakunhutang.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txttotal.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtnofak.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtket.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelControl3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelControl4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl4.SuspendLayout()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl1.SuspendLayout()
        CType(Me.lookupdivisi.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PanelControl2
        '
        Me.PanelControl2.Controls.Add(Me.lookupdivisi)
        Me.PanelControl2.Controls.Add(Me.LabelControl4)
        Me.PanelControl2.Controls.Add(Me.LabelControl5)
        Me.PanelControl2.Controls.Add(Me.txtkdakunkas)
        Me.PanelControl2.Controls.Add(Me.LabelControl2)
        Me.PanelControl2.Controls.Add(Me.LabelControl3)
        Me.PanelControl2.Controls.Add(Me.SimpleButton3)
        Me.PanelControl2.Controls.Add(Me.LabelControl37)
        Me.PanelControl2.Controls.Add(Me.LabelControl31)
        Me.PanelControl2.Controls.Add(Me.lookupsupplier)
        Me.PanelControl2.Controls.Add(Me.txttotal)
        Me.PanelControl2.Controls.Add(Me.txtkdakunhutang)
        Me.PanelControl2.Controls.Add(Me.txtnofak)
        Me.PanelControl2.Controls.Add(Me.txtket)
        Me.PanelControl2.Controls.Add(Me.LabelControl21)
        Me.PanelControl2.Controls.Add(Me.LabelControl20)
        Me.PanelControl2.Controls.Add(Me.LabelControl19)
        Me.PanelControl2.Controls.Add(Me.LabelControl18)
        Me.PanelControl2.Controls.Add(Me.LabelControl17)
        Me.PanelControl2.Controls.Add(Me.LabelControl16)
        Me.PanelControl2.Controls.Add(Me.DateTimePicker2)
        Me.PanelControl2.Controls.Add(Me.LabelControl15)
        Me.PanelControl2.Controls.Add(Me.LabelControl14)
        Me.PanelControl2.Controls.Add(Me.LabelControl13)
        Me.PanelControl2.Controls.Add(Me.LabelControl12)
        Me.PanelControl2.Controls.Add(Me.DateTimePicker1)
        Me.PanelControl2.Controls.Add(Me.LabelControl11)
        Me.PanelControl2.Controls.Add(Me.LabelControl10)
        Me.PanelControl2.Controls.Add(Me.PanelControl3)
        Me.PanelControl2.Location = New System.Drawing.Point(5, 94)
        Me.PanelControl2.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.PanelControl2.Name = "PanelControl2"
        Me.PanelControl2.Size = New System.Drawing.Size(927, 682)
        Me.PanelControl2.TabIndex = 65
        '
        'txtkdakunkas
        '
        Me.txtkdakunkas.Location = New System.Drawing.Point(206, 331)
        Me.txtkdakunkas.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.txtkdakunkas.Name = "txtkdakunkas"
        Me.txtkdakunkas.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtkdakunkas.Size = New System.Drawing.Size(328, 40)
        Me.txtkdakunkas.TabIndex = 6
        '
        'LabelControl2
        '
        Me.LabelControl2.Location = New System.Drawing.Point(189, 607)
        Me.LabelControl2.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(7, 25)
        Me.LabelControl2.TabIndex = 90
        Me.LabelControl2.Text = ":"
        '
        'LabelControl3
        '
        Me.LabelControl3.Location = New System.Drawing.Point(9, 608)
        Me.LabelControl3.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(46, 25)
        Me.LabelControl3.TabIndex = 89
        Me.LabelControl3.Text = "Total"
        '
        'SimpleButton3
        '
        Me.SimpleButton3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.SimpleButton3.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.SimpleButton3.ImageOptions.Image = CType(resources.GetObject("SimpleButton3.ImageOptions.Image"), System.Drawing.Image)
        Me.SimpleButton3.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.TopCenter
        Me.SimpleButton3.Location = New System.Drawing.Point(555, 166)
        Me.SimpleButton3.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.SimpleButton3.Name = "SimpleButton3"
        Me.SimpleButton3.Size = New System.Drawing.Size(77, 70)
        Me.SimpleButton3.TabIndex = 88
        '
        'LabelControl37
        '
        Me.LabelControl37.Location = New System.Drawing.Point(189, 184)
        Me.LabelControl37.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.LabelControl37.Name = "LabelControl37"
        Me.LabelControl37.Size = New System.Drawing.Size(7, 25)
        Me.LabelControl37.TabIndex = 3
        Me.LabelControl37.Text = ":"
        '
        'LabelControl31
        '
        Me.LabelControl31.Location = New System.Drawing.Point(9, 184)
        Me.LabelControl31.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.LabelControl31.Name = "LabelControl31"
        Me.LabelControl31.Size = New System.Drawing.Size(77, 25)
        Me.LabelControl31.TabIndex = 86
        Me.LabelControl31.Text = "Supplier"
        '
        'lookupsupplier
        '
        Me.lookupsupplier.Location = New System.Drawing.Point(206, 177)
        Me.lookupsupplier.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.lookupsupplier.Name = "lookupsupplier"
        Me.lookupsupplier.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.lookupsupplier.Size = New System.Drawing.Size(328, 40)
        Me.lookupsupplier.TabIndex = 85
        '
        'txttotal
        '
        Me.txttotal.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txttotal.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txttotal.Properties.Appearance.Options.UseBackColor = True
        Me.txttotal.Properties.Appearance.Options.UseFont = True
        Me.txttotal.Properties.Appearance.Options.UseTextOptions = True
        Me.txttotal.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.txttotal.Location = New System.Drawing.Point(206, 594)
        Me.txttotal.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.txttotal.Name = "txttotal"
        Me.txttotal.Size = New System.Drawing.Size(417, 53)
        Me.txttotal.TabIndex = 8
        Me.txttotal.Text = "0"
        '
        'txtkdakunhutang
        '
        Me.txtkdakunhutang.Location = New System.Drawing.Point(206, 121)
        Me.txtkdakunhutang.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.txtkdakunhutang.Name = "txtkdakunhutang"
        Me.txtkdakunhutang.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtkdakunhutang.Size = New System.Drawing.Size(328, 40)
        Me.txtkdakunhutang.TabIndex = 2
        '
        'txtnofak
        '
        Me.txtnofak.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtnofak.Properties.Appearance.Options.UseBackColor = True
        Me.txtnofak.Location = New System.Drawing.Point(206, 9)
        Me.txtnofak.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.txtnofak.Name = "txtnofak"
        Me.txtnofak.Size = New System.Drawing.Size(328, 33)
        Me.txtnofak.TabIndex = 0
        '
        'txtket
        '
        Me.txtket.Location = New System.Drawing.Point(207, 381)
        Me.txtket.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.txtket.Name = "txtket"
        Me.txtket.Size = New System.Drawing.Size(530, 184)
        Me.txtket.TabIndex = 7
        '
        'LabelControl21
        '
        Me.LabelControl21.Location = New System.Drawing.Point(189, 386)
        Me.LabelControl21.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.LabelControl21.Name = "LabelControl21"
        Me.LabelControl21.Size = New System.Drawing.Size(7, 25)
        Me.LabelControl21.TabIndex = 35
        Me.LabelControl21.Text = ":"
        '
        'LabelControl20
        '
        Me.LabelControl20.Location = New System.Drawing.Point(10, 386)
        Me.LabelControl20.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.LabelControl20.Name = "LabelControl20"
        Me.LabelControl20.Size = New System.Drawing.Size(107, 25)
        Me.LabelControl20.TabIndex = 34
        Me.LabelControl20.Text = "Keterangan"
        '
        'LabelControl19
        '
        Me.LabelControl19.Location = New System.Drawing.Point(10, 336)
        Me.LabelControl19.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.LabelControl19.Name = "LabelControl19"
        Me.LabelControl19.Size = New System.Drawing.Size(86, 25)
        Me.LabelControl19.TabIndex = 33
        Me.LabelControl19.Text = "Akun Kas"
        '
        'LabelControl18
        '
        Me.LabelControl18.Location = New System.Drawing.Point(189, 336)
        Me.LabelControl18.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.LabelControl18.Name = "LabelControl18"
        Me.LabelControl18.Size = New System.Drawing.Size(7, 25)
        Me.LabelControl18.TabIndex = 7
        Me.LabelControl18.Text = ":"
        '
        'LabelControl17
        '
        Me.LabelControl17.Location = New System.Drawing.Point(189, 125)
        Me.LabelControl17.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.LabelControl17.Name = "LabelControl17"
        Me.LabelControl17.Size = New System.Drawing.Size(7, 25)
        Me.LabelControl17.TabIndex = 31
        Me.LabelControl17.Text = ":"
        '
        'LabelControl16
        '
        Me.LabelControl16.Location = New System.Drawing.Point(10, 125)
        Me.LabelControl16.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.LabelControl16.Name = "LabelControl16"
        Me.LabelControl16.Size = New System.Drawing.Size(122, 25)
        Me.LabelControl16.TabIndex = 30
        Me.LabelControl16.Text = "Akun Hutang"
        '
        'DateTimePicker2
        '
        Me.DateTimePicker2.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker2.Location = New System.Drawing.Point(206, 280)
        Me.DateTimePicker2.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.DateTimePicker2.Name = "DateTimePicker2"
        Me.DateTimePicker2.Size = New System.Drawing.Size(328, 33)
        Me.DateTimePicker2.TabIndex = 5
        '
        'LabelControl15
        '
        Me.LabelControl15.Location = New System.Drawing.Point(189, 294)
        Me.LabelControl15.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.LabelControl15.Name = "LabelControl15"
        Me.LabelControl15.Size = New System.Drawing.Size(7, 25)
        Me.LabelControl15.TabIndex = 28
        Me.LabelControl15.Text = ":"
        '
        'LabelControl14
        '
        Me.LabelControl14.Location = New System.Drawing.Point(10, 294)
        Me.LabelControl14.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.LabelControl14.Name = "LabelControl14"
        Me.LabelControl14.Size = New System.Drawing.Size(146, 25)
        Me.LabelControl14.TabIndex = 27
        Me.LabelControl14.Text = "Tanggal Tempo"
        '
        'LabelControl13
        '
        Me.LabelControl13.Location = New System.Drawing.Point(10, 20)
        Me.LabelControl13.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.LabelControl13.Name = "LabelControl13"
        Me.LabelControl13.Size = New System.Drawing.Size(91, 25)
        Me.LabelControl13.TabIndex = 26
        Me.LabelControl13.Text = "No Faktur"
        '
        'LabelControl12
        '
        Me.LabelControl12.Location = New System.Drawing.Point(189, 16)
        Me.LabelControl12.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.LabelControl12.Name = "LabelControl12"
        Me.LabelControl12.Size = New System.Drawing.Size(7, 25)
        Me.LabelControl12.TabIndex = 2
        Me.LabelControl12.Text = ":"
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker1.Location = New System.Drawing.Point(206, 230)
        Me.DateTimePicker1.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(328, 33)
        Me.DateTimePicker1.TabIndex = 4
        '
        'LabelControl11
        '
        Me.LabelControl11.Location = New System.Drawing.Point(10, 243)
        Me.LabelControl11.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.LabelControl11.Name = "LabelControl11"
        Me.LabelControl11.Size = New System.Drawing.Size(75, 25)
        Me.LabelControl11.TabIndex = 23
        Me.LabelControl11.Text = "Tanggal"
        '
        'LabelControl10
        '
        Me.LabelControl10.Location = New System.Drawing.Point(189, 243)
        Me.LabelControl10.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.LabelControl10.Name = "LabelControl10"
        Me.LabelControl10.Size = New System.Drawing.Size(7, 25)
        Me.LabelControl10.TabIndex = 22
        Me.LabelControl10.Text = ":"
        '
        'PanelControl3
        '
        Me.PanelControl3.Location = New System.Drawing.Point(0, 862)
        Me.PanelControl3.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.PanelControl3.Name = "PanelControl3"
        Me.PanelControl3.Size = New System.Drawing.Size(2364, 109)
        Me.PanelControl3.TabIndex = 10
        '
        'PanelControl4
        '
        Me.PanelControl4.Controls.Add(Me.SimpleButton2)
        Me.PanelControl4.Controls.Add(Me.SimpleButton1)
        Me.PanelControl4.Location = New System.Drawing.Point(5, 780)
        Me.PanelControl4.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.PanelControl4.Name = "PanelControl4"
        Me.PanelControl4.Size = New System.Drawing.Size(927, 134)
        Me.PanelControl4.TabIndex = 66
        '
        'SimpleButton2
        '
        Me.SimpleButton2.Location = New System.Drawing.Point(759, 33)
        Me.SimpleButton2.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.SimpleButton2.Name = "SimpleButton2"
        Me.SimpleButton2.Size = New System.Drawing.Size(149, 62)
        Me.SimpleButton2.TabIndex = 2
        Me.SimpleButton2.Text = "Keluar"
        '
        'SimpleButton1
        '
        Me.SimpleButton1.Location = New System.Drawing.Point(17, 33)
        Me.SimpleButton1.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.SimpleButton1.Name = "SimpleButton1"
        Me.SimpleButton1.Size = New System.Drawing.Size(149, 62)
        Me.SimpleButton1.TabIndex = 0
        Me.SimpleButton1.Text = "Simpan"
        '
        'PanelControl1
        '
        Me.PanelControl1.Controls.Add(Me.LabelControl1)
        Me.PanelControl1.Location = New System.Drawing.Point(5, -2)
        Me.PanelControl1.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.PanelControl1.Name = "PanelControl1"
        Me.PanelControl1.Size = New System.Drawing.Size(927, 88)
        Me.PanelControl1.TabIndex = 67
        '
        'LabelControl1
        '
        Me.LabelControl1.Appearance.Font = New System.Drawing.Font("Tempus Sans ITC", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl1.Appearance.Options.UseFont = True
        Me.LabelControl1.Location = New System.Drawing.Point(221, 9)
        Me.LabelControl1.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(541, 76)
        Me.LabelControl1.TabIndex = 1
        Me.LabelControl1.Text = ".: INPUT HUTANG :."
        '
        'LabelControl4
        '
        Me.LabelControl4.Location = New System.Drawing.Point(10, 71)
        Me.LabelControl4.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.LabelControl4.Name = "LabelControl4"
        Me.LabelControl4.Size = New System.Drawing.Size(48, 25)
        Me.LabelControl4.TabIndex = 94
        Me.LabelControl4.Text = "Divisi"
        '
        'LabelControl5
        '
        Me.LabelControl5.Location = New System.Drawing.Point(189, 69)
        Me.LabelControl5.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.LabelControl5.Name = "LabelControl5"
        Me.LabelControl5.Size = New System.Drawing.Size(7, 25)
        Me.LabelControl5.TabIndex = 0
        Me.LabelControl5.Text = ":"
        '
        'lookupdivisi
        '
        Me.lookupdivisi.Location = New System.Drawing.Point(207, 62)
        Me.lookupdivisi.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.lookupdivisi.Name = "lookupdivisi"
        Me.lookupdivisi.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.lookupdivisi.Size = New System.Drawing.Size(328, 40)
        Me.lookupdivisi.TabIndex = 95
        '
        'FORMHUTANGEDIT
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(12.0!, 25.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(939, 920)
        Me.Controls.Add(Me.PanelControl1)
        Me.Controls.Add(Me.PanelControl4)
        Me.Controls.Add(Me.PanelControl2)
        Me.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.Name = "FORMHUTANGEDIT"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "HUTANG EDIT"
        CType(Me.PanelControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl2.ResumeLayout(False)
        Me.PanelControl2.PerformLayout()
        CType(Me.txtkdakunkas.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lookupsupplier.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtkdakunhutang.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txttotal.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtnofak.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtket.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelControl3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelControl4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl4.ResumeLayout(False)
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl1.ResumeLayout(False)
        Me.PanelControl1.PerformLayout()
        CType(Me.lookupdivisi.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents PanelControl2 As DevExpress.XtraEditors.PanelControl
    Friend WithEvents txtkdakunhutang As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents txtnofak As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtket As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents LabelControl21 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl20 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl19 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl18 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl17 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl16 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents DateTimePicker2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents LabelControl15 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl14 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl13 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl12 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents LabelControl11 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl10 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents PanelControl3 As DevExpress.XtraEditors.PanelControl
    Friend WithEvents txttotal As DevExpress.XtraEditors.TextEdit
    Friend WithEvents SimpleButton3 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LabelControl37 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl31 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lookupsupplier As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents PanelControl4 As DevExpress.XtraEditors.PanelControl
    Friend WithEvents SimpleButton1 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SimpleButton2 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents txtkdakunkas As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents PanelControl1 As DevExpress.XtraEditors.PanelControl
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl4 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl5 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lookupdivisi As DevExpress.XtraEditors.LookUpEdit
End Class
