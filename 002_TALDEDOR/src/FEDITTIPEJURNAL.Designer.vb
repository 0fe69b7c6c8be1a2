<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FEDITTIPEJURNAL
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FEDITTIPEJURNAL))
        Me.Panel1 = New DevExpress.XtraEditors.GroupControl()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtketerangan = New System.Windows.Forms.TextBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtkodejurnal = New System.Windows.Forms.TextBox()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.BtnSimpanKeluarFix1 = New TALDEDOR.BtnKeluarFix()
        Me.BtnSimpanFix1 = New TALDEDOR.BtnSimpanFix()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel2 = New DevExpress.XtraEditors.GroupControl()
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.LabelDebet = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.GridControl2 = New DevExpress.XtraGrid.GridControl()
        Me.GridView2 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.LabelKredit = New System.Windows.Forms.Label()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.BackgroundWorker2 = New System.ComponentModel.BackgroundWorker()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CENTANGSEMUAToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HILANGKANCENTANGSEMUAToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CENTANGSEMUAToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.HILANGKANCENTANGSEMUAToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.BackgroundWorker3 = New System.ComponentModel.BackgroundWorker()
        Me.BackgroundWorker4 = New System.ComponentModel.BackgroundWorker()
        CType(Me.Panel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.Panel2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        CType(Me.GridControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.ContextMenuStrip2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.txtketerangan)
        Me.Panel1.Controls.Add(Me.TextBox1)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label20)
        Me.Panel1.Controls.Add(Me.Label17)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.Label16)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.txtkodejurnal)
        Me.Panel1.Controls.Add(Me.ComboBox1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(2328, 228)
        Me.Panel1.TabIndex = 37
        Me.Panel1.Text = "TIPE JURNAL"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(831, 41)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(141, 25)
        Me.Label9.TabIndex = 48
        Me.Label9.Text = "KETERANGAN"
        '
        'txtketerangan
        '
        Me.txtketerangan.Location = New System.Drawing.Point(836, 77)
        Me.txtketerangan.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.txtketerangan.Multiline = True
        Me.txtketerangan.Name = "txtketerangan"
        Me.txtketerangan.Size = New System.Drawing.Size(1153, 106)
        Me.txtketerangan.TabIndex = 50
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(207, 153)
        Me.TextBox1.Margin = New System.Windows.Forms.Padding(5)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(429, 33)
        Me.TextBox1.TabIndex = 67
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(19, 60)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(145, 25)
        Me.Label2.TabIndex = 39
        Me.Label2.Text = "KODE JURNAL"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(177, 158)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(19, 25)
        Me.Label20.TabIndex = 66
        Me.Label20.Text = ":"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(19, 109)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(85, 25)
        Me.Label17.TabIndex = 62
        Me.Label17.Text = "JURNAL"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(22, 158)
        Me.Label8.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(52, 25)
        Me.Label8.TabIndex = 65
        Me.Label8.Text = "Tipe"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(177, 113)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(19, 25)
        Me.Label16.TabIndex = 63
        Me.Label16.Text = ":"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(177, 63)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(19, 25)
        Me.Label5.TabIndex = 44
        Me.Label5.Text = ":"
        '
        'txtkodejurnal
        '
        Me.txtkodejurnal.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtkodejurnal.Location = New System.Drawing.Point(204, 62)
        Me.txtkodejurnal.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.txtkodejurnal.Name = "txtkodejurnal"
        Me.txtkodejurnal.Size = New System.Drawing.Size(433, 33)
        Me.txtkodejurnal.TabIndex = 40
        '
        'ComboBox1
        '
        Me.ComboBox1.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Append
        Me.ComboBox1.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Items.AddRange(New Object() {"JURNAL UMUM", "KAS KELUAR", "KAS MASUK"})
        Me.ComboBox1.Location = New System.Drawing.Point(206, 106)
        Me.ComboBox1.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(431, 33)
        Me.ComboBox1.TabIndex = 64
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.White
        Me.Panel4.Controls.Add(Me.BtnSimpanKeluarFix1)
        Me.Panel4.Controls.Add(Me.BtnSimpanFix1)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel4.Location = New System.Drawing.Point(0, 1036)
        Me.Panel4.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(2328, 91)
        Me.Panel4.TabIndex = 54
        '
        'BtnSimpanKeluarFix1
        '
        Me.BtnSimpanKeluarFix1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnSimpanKeluarFix1.Appearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.BtnSimpanKeluarFix1.Appearance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(45, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.BtnSimpanKeluarFix1.Appearance.Options.UseBorderColor = True
        Me.BtnSimpanKeluarFix1.Appearance.Options.UseForeColor = True
        Me.BtnSimpanKeluarFix1.BorderColorFix = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.BtnSimpanKeluarFix1.Caption = "Keluar"
        Me.BtnSimpanKeluarFix1.ConfirmMessage = "Yakin ingin keluar?"
        Me.BtnSimpanKeluarFix1.ConfirmTitle = "Exit"
        Me.BtnSimpanKeluarFix1.Glyph = ""
        Me.BtnSimpanKeluarFix1.GlyphBackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(66, Byte), Integer))
        Me.BtnSimpanKeluarFix1.GlyphColor = System.Drawing.Color.White
        Me.BtnSimpanKeluarFix1.IconBorderColorFix = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(66, Byte), Integer))
        Me.BtnSimpanKeluarFix1.IconKind = FixedActionButtonBase.FixedIconKind.CloseX
        Me.BtnSimpanKeluarFix1.ImageOptions.Image = CType(resources.GetObject("BtnSimpanKeluarFix1.ImageOptions.Image"), System.Drawing.Image)
        Me.BtnSimpanKeluarFix1.Location = New System.Drawing.Point(2142, 13)
        Me.BtnSimpanKeluarFix1.LockScale = True
        Me.BtnSimpanKeluarFix1.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.BtnSimpanKeluarFix1.Name = "BtnSimpanKeluarFix1"
        Me.BtnSimpanKeluarFix1.Size = New System.Drawing.Size(174, 70)
        Me.BtnSimpanKeluarFix1.TabIndex = 52
        Me.BtnSimpanKeluarFix1.Text = "KELUAR"
        Me.BtnSimpanKeluarFix1.TextColorFix = System.Drawing.Color.FromArgb(CType(CType(45, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(90, Byte), Integer))
        '
        'BtnSimpanFix1
        '
        Me.BtnSimpanFix1.Appearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.BtnSimpanFix1.Appearance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(45, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.BtnSimpanFix1.Appearance.Options.UseBorderColor = True
        Me.BtnSimpanFix1.Appearance.Options.UseForeColor = True
        Me.BtnSimpanFix1.BorderColorFix = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.BtnSimpanFix1.Caption = "Simpan"
        Me.BtnSimpanFix1.Glyph = ""
        Me.BtnSimpanFix1.GlyphBackColor = System.Drawing.Color.White
        Me.BtnSimpanFix1.GlyphColor = System.Drawing.Color.DimGray
        Me.BtnSimpanFix1.IconBorderColorFix = System.Drawing.Color.FromArgb(CType(CType(120, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(120, Byte), Integer))
        Me.BtnSimpanFix1.IconKind = FixedActionButtonBase.FixedIconKind.Save
        Me.BtnSimpanFix1.ImageOptions.Image = CType(resources.GetObject("BtnSimpanFix1.ImageOptions.Image"), System.Drawing.Image)
        Me.BtnSimpanFix1.Location = New System.Drawing.Point(10, 12)
        Me.BtnSimpanFix1.LockScale = True
        Me.BtnSimpanFix1.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.BtnSimpanFix1.Name = "BtnSimpanFix1"
        Me.BtnSimpanFix1.Size = New System.Drawing.Size(186, 70)
        Me.BtnSimpanFix1.TabIndex = 51
        Me.BtnSimpanFix1.Text = "SIMPAN"
        Me.BtnSimpanFix1.TextColorFix = System.Drawing.Color.FromArgb(CType(CType(45, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(90, Byte), Integer))
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Panel2, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel3, 1, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 228)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(5)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(2328, 808)
        Me.TableLayoutPanel1.TabIndex = 77
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.GridControl1)
        Me.Panel2.Controls.Add(Me.LabelDebet)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(5, 5)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(5)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.ShowCaption = False
        Me.Panel2.Size = New System.Drawing.Size(1154, 798)
        Me.Panel2.TabIndex = 0
        '
        'GridControl1
        '
        Me.GridControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControl1.EmbeddedNavigator.Margin = New System.Windows.Forms.Padding(5)
        Me.GridControl1.Location = New System.Drawing.Point(3, 41)
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.Margin = New System.Windows.Forms.Padding(5)
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.Size = New System.Drawing.Size(1148, 754)
        Me.GridControl1.TabIndex = 0
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'GridView1
        '
        Me.GridView1.DetailHeight = 547
        Me.GridView1.GridControl = Me.GridControl1
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsEditForm.PopupEditFormWidth = 1371
        '
        'LabelDebet
        '
        Me.LabelDebet.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelDebet.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelDebet.Location = New System.Drawing.Point(3, 3)
        Me.LabelDebet.Name = "LabelDebet"
        Me.LabelDebet.Size = New System.Drawing.Size(1148, 38)
        Me.LabelDebet.TabIndex = 1
        Me.LabelDebet.Text = "DEBET"
        Me.LabelDebet.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.GridControl2)
        Me.Panel3.Controls.Add(Me.LabelKredit)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(1169, 5)
        Me.Panel3.Margin = New System.Windows.Forms.Padding(5)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1154, 798)
        Me.Panel3.TabIndex = 1
        '
        'GridControl2
        '
        Me.GridControl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControl2.EmbeddedNavigator.Margin = New System.Windows.Forms.Padding(5)
        Me.GridControl2.Location = New System.Drawing.Point(0, 35)
        Me.GridControl2.MainView = Me.GridView2
        Me.GridControl2.Margin = New System.Windows.Forms.Padding(5)
        Me.GridControl2.Name = "GridControl2"
        Me.GridControl2.Size = New System.Drawing.Size(1154, 763)
        Me.GridControl2.TabIndex = 0
        Me.GridControl2.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView2})
        '
        'GridView2
        '
        Me.GridView2.DetailHeight = 547
        Me.GridView2.GridControl = Me.GridControl2
        Me.GridView2.Name = "GridView2"
        Me.GridView2.OptionsEditForm.PopupEditFormWidth = 1371
        '
        'LabelKredit
        '
        Me.LabelKredit.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelKredit.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelKredit.Location = New System.Drawing.Point(0, 0)
        Me.LabelKredit.Name = "LabelKredit"
        Me.LabelKredit.Size = New System.Drawing.Size(1154, 35)
        Me.LabelKredit.TabIndex = 1
        Me.LabelKredit.Text = "KREDIT"
        Me.LabelKredit.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'BackgroundWorker1
        '
        '
        'BackgroundWorker2
        '
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CENTANGSEMUAToolStripMenuItem, Me.HILANGKANCENTANGSEMUAToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(416, 80)
        '
        'CENTANGSEMUAToolStripMenuItem
        '
        Me.CENTANGSEMUAToolStripMenuItem.Name = "CENTANGSEMUAToolStripMenuItem"
        Me.CENTANGSEMUAToolStripMenuItem.Size = New System.Drawing.Size(415, 38)
        Me.CENTANGSEMUAToolStripMenuItem.Text = "CENTANG SEMUA"
        '
        'HILANGKANCENTANGSEMUAToolStripMenuItem
        '
        Me.HILANGKANCENTANGSEMUAToolStripMenuItem.Name = "HILANGKANCENTANGSEMUAToolStripMenuItem"
        Me.HILANGKANCENTANGSEMUAToolStripMenuItem.Size = New System.Drawing.Size(415, 38)
        Me.HILANGKANCENTANGSEMUAToolStripMenuItem.Text = "HILANGKAN CENTANG SEMUA"
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CENTANGSEMUAToolStripMenuItem1, Me.HILANGKANCENTANGSEMUAToolStripMenuItem1})
        Me.ContextMenuStrip2.Name = "ContextMenuStrip2"
        Me.ContextMenuStrip2.Size = New System.Drawing.Size(416, 80)
        '
        'CENTANGSEMUAToolStripMenuItem1
        '
        Me.CENTANGSEMUAToolStripMenuItem1.Name = "CENTANGSEMUAToolStripMenuItem1"
        Me.CENTANGSEMUAToolStripMenuItem1.Size = New System.Drawing.Size(415, 38)
        Me.CENTANGSEMUAToolStripMenuItem1.Text = "CENTANG SEMUA"
        '
        'HILANGKANCENTANGSEMUAToolStripMenuItem1
        '
        Me.HILANGKANCENTANGSEMUAToolStripMenuItem1.Name = "HILANGKANCENTANGSEMUAToolStripMenuItem1"
        Me.HILANGKANCENTANGSEMUAToolStripMenuItem1.Size = New System.Drawing.Size(415, 38)
        Me.HILANGKANCENTANGSEMUAToolStripMenuItem1.Text = "HILANGKAN CENTANG SEMUA"
        '
        'BackgroundWorker3
        '
        '
        'BackgroundWorker4
        '
        '
        'FEDITTIPEJURNAL
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(12.0!, 25.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(2328, 1127)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel1)
        Me.Margin = New System.Windows.Forms.Padding(5)
        Me.Name = "FEDITTIPEJURNAL"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "EDIT TIPE JURNAL"
        CType(Me.Panel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.Panel2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        CType(Me.GridControl2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ContextMenuStrip2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel1 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents BtnSimpanKeluarFix1 As BtnKeluarFix
    Friend WithEvents BtnSimpanFix1 As BtnSimpanFix
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtkodejurnal As TextBox
    Friend WithEvents ComboBox1 As ComboBox
    Friend WithEvents Label5 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents Label17 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents txtketerangan As TextBox
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents Panel2 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents LabelDebet As Label
    Friend WithEvents Panel3 As Panel
    Friend WithEvents LabelKredit As Label
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents GridControl2 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView2 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents BackgroundWorker2 As System.ComponentModel.BackgroundWorker
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents CENTANGSEMUAToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents HILANGKANCENTANGSEMUAToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ContextMenuStrip2 As ContextMenuStrip
    Friend WithEvents CENTANGSEMUAToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents HILANGKANCENTANGSEMUAToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents BackgroundWorker3 As System.ComponentModel.BackgroundWorker
    Friend WithEvents BackgroundWorker4 As System.ComponentModel.BackgroundWorker
End Class
