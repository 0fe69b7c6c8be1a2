<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FSETTINGHARGA
    Inherits DevExpress.XtraEditors.XtraForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.EDIT = New DevExpress.XtraBars.BarButtonItem()
        Me.KELUAR = New DevExpress.XtraBars.BarButtonItem()
        Me.PRINT = New DevExpress.XtraBars.BarButtonItem()
        Me.HAPUS = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar3 = New DevExpress.XtraBars.Bar()
        Me.brexport = New DevExpress.XtraBars.BarButtonItem()
        Me.brkeluar = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.BarDockControl1 = New DevExpress.XtraBars.BarDockControl()
        Me.brtambah = New DevExpress.XtraBars.BarButtonItem()
        Me.bredit = New DevExpress.XtraBars.BarButtonItem()
        Me.brsimpan = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.TAMBAH = New DevExpress.XtraBars.BarButtonItem()
        Me.BarDockControl5 = New DevExpress.XtraBars.BarDockControl()
        Me.BarButtonItem5 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem4 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem3 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem2 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem1 = New DevExpress.XtraBars.BarButtonItem()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.chrupiah = New System.Windows.Forms.CheckBox()
        Me.Chpersen = New System.Windows.Forms.CheckBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.txtrupiah = New System.Windows.Forms.TextBox()
        Me.txtpersen = New System.Windows.Forms.TextBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.LookUpEdit1 = New DevExpress.XtraEditors.LookUpEdit()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chMassalDiskon = New DevExpress.XtraEditors.CheckEdit()
        Me.lblSepDiskon = New System.Windows.Forms.Label()
        Me.lblD1 = New System.Windows.Forms.Label()
        Me.txtD1 = New DevExpress.XtraEditors.SpinEdit()
        Me.lblD2 = New System.Windows.Forms.Label()
        Me.txtD2 = New DevExpress.XtraEditors.SpinEdit()
        Me.lblD3 = New System.Windows.Forms.Label()
        Me.txtD3 = New DevExpress.XtraEditors.SpinEdit()
        Me.lblPot = New System.Windows.Forms.Label()
        Me.txtPot = New DevExpress.XtraEditors.SpinEdit()
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.chMassalDiskon.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtD1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtD2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtD3.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPot.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LookUpEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'EDIT
        '
        Me.EDIT.Caption = "EDIT"
        Me.EDIT.Id = 1
        Me.EDIT.Name = "EDIT"
        '
        'KELUAR
        '
        Me.KELUAR.Caption = "KELUAR"
        Me.KELUAR.Id = 5
        Me.KELUAR.Name = "KELUAR"
        '
        'PRINT
        '
        Me.PRINT.Caption = "PRINT"
        Me.PRINT.Id = 4
        Me.PRINT.Name = "PRINT"
        '
        'HAPUS
        '
        Me.HAPUS.Caption = "HAPUS"
        Me.HAPUS.Id = 2
        Me.HAPUS.Name = "HAPUS"
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 1013)
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar3})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.BarDockControl1)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.brtambah, Me.bredit, Me.brsimpan, Me.brexport, Me.brkeluar})
        Me.BarManager1.MaxItemId = 5
        Me.BarManager1.StatusBar = Me.Bar3
        '
        'Bar3
        '
        Me.Bar3.BarName = "Status bar"
        Me.Bar3.CanDockStyle = DevExpress.XtraBars.BarCanDockStyle.Bottom
        Me.Bar3.DockCol = 0
        Me.Bar3.DockRow = 0
        Me.Bar3.DockStyle = DevExpress.XtraBars.BarDockStyle.Bottom
        Me.Bar3.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.brexport), New DevExpress.XtraBars.LinkPersistInfo(Me.brkeluar)})
        Me.Bar3.OptionsBar.AllowQuickCustomization = False
        Me.Bar3.OptionsBar.DrawDragBorder = False
        Me.Bar3.OptionsBar.UseWholeRow = True
        Me.Bar3.Text = "Status bar"
        '
        'brexport
        '
        Me.brexport.Caption = "EXCEL"
        Me.brexport.Id = 3
        Me.brexport.ImageOptions.Image = My.Resources.Resources.icons8_Google_Sheets_50
        Me.brexport.Name = "brexport"
        '
        'brkeluar
        '
        Me.brkeluar.Caption = "KELUAR"
        Me.brkeluar.Id = 4
        Me.brkeluar.ImageOptions.Image = My.Resources.Resources.icons8_Close_Window_50
        Me.brkeluar.Name = "brkeluar"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.barDockControlTop.Size = New System.Drawing.Size(2328, 0)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 1013)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.barDockControlBottom.Size = New System.Drawing.Size(2328, 114)
        '
        'BarDockControl1
        '
        Me.BarDockControl1.CausesValidation = False
        Me.BarDockControl1.Dock = System.Windows.Forms.DockStyle.Right
        Me.BarDockControl1.Location = New System.Drawing.Point(2328, 0)
        Me.BarDockControl1.Manager = Me.BarManager1
        Me.BarDockControl1.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.BarDockControl1.Size = New System.Drawing.Size(0, 1013)
        '
        'brtambah
        '
        Me.brtambah.Caption = "TAMBAH"
        Me.brtambah.Id = 0
        Me.brtambah.ImageOptions.Image = My.Resources.Resources.icons8_Add_50
        Me.brtambah.Name = "brtambah"
        '
        'bredit
        '
        Me.bredit.Caption = "EDIT"
        Me.bredit.Id = 1
        Me.bredit.ImageOptions.Image = My.Resources.Resources.icons8_Edit_50
        Me.bredit.Name = "bredit"
        '
        'brsimpan
        '
        Me.brsimpan.Caption = "SIMPAN"
        Me.brsimpan.Id = 2
        Me.brsimpan.ImageOptions.Image = My.Resources.Resources.Custom_Icon_Design_Mono_General_1_Save
        Me.brsimpan.Name = "brsimpan"
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(2328, 0)
        Me.barDockControlRight.Manager = Nothing
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 1013)
        '
        'TAMBAH
        '
        Me.TAMBAH.Caption = "TAMBAH"
        Me.TAMBAH.Id = 0
        Me.TAMBAH.Name = "TAMBAH"
        '
        'BarDockControl5
        '
        Me.BarDockControl5.CausesValidation = False
        Me.BarDockControl5.Dock = System.Windows.Forms.DockStyle.Right
        Me.BarDockControl5.Location = New System.Drawing.Point(2328, 0)
        Me.BarDockControl5.Manager = Nothing
        Me.BarDockControl5.Size = New System.Drawing.Size(0, 1013)
        '
        'BarButtonItem5
        '
        Me.BarButtonItem5.Caption = "EDIT"
        Me.BarButtonItem5.Id = 1
        Me.BarButtonItem5.Name = "BarButtonItem5"
        '
        'BarButtonItem4
        '
        Me.BarButtonItem4.Caption = "KELUAR"
        Me.BarButtonItem4.Id = 5
        Me.BarButtonItem4.Name = "BarButtonItem4"
        '
        'BarButtonItem3
        '
        Me.BarButtonItem3.Caption = "PRINT"
        Me.BarButtonItem3.Id = 4
        Me.BarButtonItem3.Name = "BarButtonItem3"
        '
        'BarButtonItem2
        '
        Me.BarButtonItem2.Caption = "HAPUS"
        Me.BarButtonItem2.Id = 2
        Me.BarButtonItem2.Name = "BarButtonItem2"
        '
        'BarButtonItem1
        '
        Me.BarButtonItem1.Caption = "TAMBAH"
        Me.BarButtonItem1.Id = 0
        Me.BarButtonItem1.Name = "BarButtonItem1"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.chrupiah)
        Me.Panel1.Controls.Add(Me.Chpersen)
        Me.Panel1.Controls.Add(Me.CheckBox1)
        Me.Panel1.Controls.Add(Me.txtrupiah)
        Me.Panel1.Controls.Add(Me.txtpersen)
        Me.Panel1.Controls.Add(Me.Button2)
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Controls.Add(Me.LookUpEdit1)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.chMassalDiskon)
        Me.Panel1.Controls.Add(Me.lblSepDiskon)
        Me.Panel1.Controls.Add(Me.lblD1)
        Me.Panel1.Controls.Add(Me.txtD1)
        Me.Panel1.Controls.Add(Me.lblD2)
        Me.Panel1.Controls.Add(Me.txtD2)
        Me.Panel1.Controls.Add(Me.lblD3)
        Me.Panel1.Controls.Add(Me.txtD3)
        Me.Panel1.Controls.Add(Me.lblPot)
        Me.Panel1.Controls.Add(Me.txtPot)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(5)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(533, 1013)
        Me.Panel1.TabIndex = 41
        '
        'chrupiah
        '
        Me.chrupiah.AutoSize = True
        Me.chrupiah.Location = New System.Drawing.Point(27, 223)
        Me.chrupiah.Margin = New System.Windows.Forms.Padding(5)
        Me.chrupiah.Name = "chrupiah"
        Me.chrupiah.Size = New System.Drawing.Size(109, 29)
        Me.chrupiah.TabIndex = 55
        Me.chrupiah.Text = "Rupiah"
        Me.chrupiah.UseVisualStyleBackColor = True
        '
        'Chpersen
        '
        Me.Chpersen.AutoSize = True
        Me.Chpersen.Location = New System.Drawing.Point(27, 150)
        Me.Chpersen.Margin = New System.Windows.Forms.Padding(5)
        Me.Chpersen.Name = "Chpersen"
        Me.Chpersen.Size = New System.Drawing.Size(107, 29)
        Me.Chpersen.TabIndex = 54
        Me.Chpersen.Text = "Persen"
        Me.Chpersen.UseVisualStyleBackColor = True
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(5, 34)
        Me.CheckBox1.Margin = New System.Windows.Forms.Padding(5)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(238, 29)
        Me.CheckBox1.TabIndex = 53
        Me.CheckBox1.Text = "LOAD PAKET HARGA"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'txtrupiah
        '
        Me.txtrupiah.Location = New System.Drawing.Point(334, 221)
        Me.txtrupiah.Margin = New System.Windows.Forms.Padding(5)
        Me.txtrupiah.Name = "txtrupiah"
        Me.txtrupiah.Size = New System.Drawing.Size(169, 33)
        Me.txtrupiah.TabIndex = 50
        Me.txtrupiah.Text = "0"
        Me.txtrupiah.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtpersen
        '
        Me.txtpersen.Location = New System.Drawing.Point(334, 148)
        Me.txtpersen.Margin = New System.Windows.Forms.Padding(5)
        Me.txtpersen.Name = "txtpersen"
        Me.txtpersen.Size = New System.Drawing.Size(169, 33)
        Me.txtpersen.TabIndex = 49
        Me.txtpersen.Text = "0"
        Me.txtpersen.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(345, 305)
        Me.Button2.Margin = New System.Windows.Forms.Padding(5)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(158, 55)
        Me.Button2.TabIndex = 48
        Me.Button2.Text = "KELUAR"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(26, 305)
        Me.Button1.Margin = New System.Windows.Forms.Padding(5)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(158, 55)
        Me.Button1.TabIndex = 47
        Me.Button1.Text = "SIMPAN"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'LookUpEdit1
        '
        Me.LookUpEdit1.Location = New System.Drawing.Point(209, 73)
        Me.LookUpEdit1.Margin = New System.Windows.Forms.Padding(5)
        Me.LookUpEdit1.MenuManager = Me.BarManager1
        Me.LookUpEdit1.Name = "LookUpEdit1"
        Me.LookUpEdit1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.LookUpEdit1.Size = New System.Drawing.Size(293, 40)
        Me.LookUpEdit1.TabIndex = 46
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(21, 78)
        Me.Label1.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(147, 25)
        Me.Label1.TabIndex = 43
        Me.Label1.Text = "PAKET HARGA"
        '
        'chMassalDiskon
        '
        Me.chMassalDiskon.Location = New System.Drawing.Point(14, 418)
        Me.chMassalDiskon.Name = "chMassalDiskon"
        Me.chMassalDiskon.Size = New System.Drawing.Size(279, 29)
        Me.chMassalDiskon.TabIndex = 56
        Me.chMassalDiskon.Properties.Caption = "Terapkan ke semua baris"
        '
        'lblSepDiskon
        '
        Me.lblSepDiskon.Font = New System.Drawing.Font("Tahoma", 7.875!, System.Drawing.FontStyle.Bold)
        Me.lblSepDiskon.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.lblSepDiskon.Location = New System.Drawing.Point(14, 390)
        Me.lblSepDiskon.Name = "lblSepDiskon"
        Me.lblSepDiskon.Size = New System.Drawing.Size(500, 22)
        Me.lblSepDiskon.TabIndex = 57
        Me.lblSepDiskon.Text = "─── SET DISKON MASSAL ───"
        '
        'lblD1
        '
        Me.lblD1.AutoSize = True
        Me.lblD1.Location = New System.Drawing.Point(14, 458)
        Me.lblD1.Name = "lblD1"
        Me.lblD1.Size = New System.Drawing.Size(149, 25)
        Me.lblD1.TabIndex = 58
        Me.lblD1.Text = "Diskon 1 (%) :"
        '
        'txtD1
        '
        Me.txtD1.Enabled = False
        Me.txtD1.Location = New System.Drawing.Point(198, 454)
        Me.txtD1.Name = "txtD1"
        Me.txtD1.Size = New System.Drawing.Size(180, 33)
        Me.txtD1.TabIndex = 59
        '
        'lblD2
        '
        Me.lblD2.AutoSize = True
        Me.lblD2.Location = New System.Drawing.Point(14, 498)
        Me.lblD2.Name = "lblD2"
        Me.lblD2.Size = New System.Drawing.Size(149, 25)
        Me.lblD2.TabIndex = 60
        Me.lblD2.Text = "Diskon 2 (%) :"
        '
        'txtD2
        '
        Me.txtD2.Enabled = False
        Me.txtD2.Location = New System.Drawing.Point(198, 494)
        Me.txtD2.Name = "txtD2"
        Me.txtD2.Size = New System.Drawing.Size(180, 33)
        Me.txtD2.TabIndex = 61
        '
        'lblD3
        '
        Me.lblD3.AutoSize = True
        Me.lblD3.Location = New System.Drawing.Point(14, 538)
        Me.lblD3.Name = "lblD3"
        Me.lblD3.Size = New System.Drawing.Size(149, 25)
        Me.lblD3.TabIndex = 62
        Me.lblD3.Text = "Diskon 3 (%) :"
        '
        'txtD3
        '
        Me.txtD3.Enabled = False
        Me.txtD3.Location = New System.Drawing.Point(198, 534)
        Me.txtD3.Name = "txtD3"
        Me.txtD3.Size = New System.Drawing.Size(180, 33)
        Me.txtD3.TabIndex = 63
        '
        'lblPot
        '
        Me.lblPot.AutoSize = True
        Me.lblPot.Location = New System.Drawing.Point(14, 578)
        Me.lblPot.Name = "lblPot"
        Me.lblPot.Size = New System.Drawing.Size(162, 25)
        Me.lblPot.TabIndex = 64
        Me.lblPot.Text = "Potongan (Rp) :"
        '
        'txtPot
        '
        Me.txtPot.Enabled = False
        Me.txtPot.Location = New System.Drawing.Point(198, 574)
        Me.txtPot.Name = "txtPot"
        Me.txtPot.Size = New System.Drawing.Size(180, 33)
        Me.txtPot.TabIndex = 65
        '
        'GridControl1
        '
        Me.GridControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.GridControl1.EmbeddedNavigator.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.GridControl1.Location = New System.Drawing.Point(533, 81)
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.GridControl1.MenuManager = Me.BarManager1
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.Size = New System.Drawing.Size(1795, 1045)
        Me.GridControl1.TabIndex = 42
        Me.GridControl1.UseEmbeddedNavigator = True
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'GridView1
        '
        Me.GridView1.DetailHeight = 547
        Me.GridView1.GridControl = Me.GridControl1
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsEditForm.PopupEditFormWidth = 1371
        Me.GridView1.OptionsView.ShowAutoFilterRow = True
        '
        'FSETTINGHARGA
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(12.0!, 25.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(2328, 1127)
        Me.Controls.Add(Me.GridControl1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.BarDockControl5)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.BarDockControl1)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Margin = New System.Windows.Forms.Padding(5)
        Me.Name = "FSETTINGHARGA"
        Me.Text = "SETTING HARGA"
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chMassalDiskon.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtD1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtD2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtD3.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPot.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.LookUpEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents EDIT As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents KELUAR As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents PRINT As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents HAPUS As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents BarDockControl1 As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents brkeluar As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents brexport As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents brsimpan As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents bredit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents Bar3 As DevExpress.XtraBars.Bar
    Friend WithEvents brtambah As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents BarDockControl5 As DevExpress.XtraBars.BarDockControl
    Friend WithEvents TAMBAH As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem5 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem4 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem3 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem2 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem1 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents txtrupiah As System.Windows.Forms.TextBox
    Friend WithEvents txtpersen As System.Windows.Forms.TextBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents LookUpEdit1 As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents chrupiah As System.Windows.Forms.CheckBox
    Friend WithEvents Chpersen As System.Windows.Forms.CheckBox
    Friend WithEvents chMassalDiskon As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents lblSepDiskon As System.Windows.Forms.Label
    Friend WithEvents lblD1 As System.Windows.Forms.Label
    Friend WithEvents txtD1 As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents lblD2 As System.Windows.Forms.Label
    Friend WithEvents txtD2 As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents lblD3 As System.Windows.Forms.Label
    Friend WithEvents txtD3 As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents lblPot As System.Windows.Forms.Label
    Friend WithEvents txtPot As DevExpress.XtraEditors.SpinEdit
End Class
