Partial Class FHAKAKSES
    Inherits DevExpress.XtraEditors.XtraForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FHAKAKSES))
        Me.LayoutControl2 = New DevExpress.XtraLayout.LayoutControl()
        Me.SimpleButton4 = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButton2 = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButton3 = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButton1 = New DevExpress.XtraEditors.SimpleButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.TextEdit1 = New DevExpress.XtraEditors.TextEdit()
        Me.LPPENGGUNA = New DevExpress.XtraEditors.LookUpEdit()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem3 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem5 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem4 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem6 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem2 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlItem7 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem8 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.XtraTabControl1 = New DevExpress.XtraTab.XtraTabControl()
        Me.XtraTabPage1 = New DevExpress.XtraTab.XtraTabPage()
        Me.GRIDMASTER = New DevExpress.XtraGrid.GridControl()
        Me.GRIDVIEWMASTER = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.LayoutControl3 = New DevExpress.XtraLayout.LayoutControl()
        Me.CHAKSESMASTER = New DevExpress.XtraEditors.CheckEdit()
        Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem9 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.XtraTabPage2 = New DevExpress.XtraTab.XtraTabPage()
        Me.GRIDPEMBELIAN = New DevExpress.XtraGrid.GridControl()
        Me.GRIDVIEWPEMBELIAN = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.LayoutControl4 = New DevExpress.XtraLayout.LayoutControl()
        Me.CHAKSESPEMBELIAN = New DevExpress.XtraEditors.CheckEdit()
        Me.LayoutControlGroup3 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem10 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.XtraTabPage3 = New DevExpress.XtraTab.XtraTabPage()
        Me.GRIDPENJUALAN = New DevExpress.XtraGrid.GridControl()
        Me.GRIDVIEWPENJUALAN = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.LayoutControl5 = New DevExpress.XtraLayout.LayoutControl()
        Me.CHAKSESPENJUALAN = New DevExpress.XtraEditors.CheckEdit()
        Me.LayoutControlGroup4 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem11 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.XtraTabPage4 = New DevExpress.XtraTab.XtraTabPage()
        Me.GRIDMANAJEMEN = New DevExpress.XtraGrid.GridControl()
        Me.GRIDVIEWMANAJEMEN = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.LayoutControl6 = New DevExpress.XtraLayout.LayoutControl()
        Me.CHAKSESMANAJEMEN = New DevExpress.XtraEditors.CheckEdit()
        Me.LayoutControlGroup5 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem12 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.XtraTabPage5 = New DevExpress.XtraTab.XtraTabPage()
        Me.GRIDKEUANGAN = New DevExpress.XtraGrid.GridControl()
        Me.GRIDVIEWKEUANGAN = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.LayoutControl7 = New DevExpress.XtraLayout.LayoutControl()
        Me.CHAKSESKEUANGAN = New DevExpress.XtraEditors.CheckEdit()
        Me.LayoutControlGroup6 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem13 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.XtraTabPage6 = New DevExpress.XtraTab.XtraTabPage()
        Me.GRIDLAPORAN = New DevExpress.XtraGrid.GridControl()
        Me.GRIDVIEWLAPORAN = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.LayoutControl8 = New DevExpress.XtraLayout.LayoutControl()
        Me.CHAKSESLAPORAN = New DevExpress.XtraEditors.CheckEdit()
        Me.LayoutControlGroup7 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem14 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.XtraTabPage7 = New DevExpress.XtraTab.XtraTabPage()
        Me.GRIDSETUP = New DevExpress.XtraGrid.GridControl()
        Me.GRIDVIEWSETUP = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.LayoutControl9 = New DevExpress.XtraLayout.LayoutControl()
        Me.CHAKSESSETUP = New DevExpress.XtraEditors.CheckEdit()
        Me.LayoutControlGroup8 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem15 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.XtraTabPage8 = New DevExpress.XtraTab.XtraTabPage()
        Me.LayoutControl10 = New DevExpress.XtraLayout.LayoutControl()
        Me.CHAKSESTUTUPBUKU = New DevExpress.XtraEditors.CheckEdit()
        Me.LayoutControlGroup9 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem16 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.HAKAKSESBindingSource = New BindingSource(Me.components)
        CType(Me.LayoutControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl2.SuspendLayout()
        CType(Me.TextEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LPPENGGUNA.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabControl1.SuspendLayout()
        Me.XtraTabPage1.SuspendLayout()
        CType(Me.GRIDMASTER, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GRIDVIEWMASTER, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControl3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl3.SuspendLayout()
        CType(Me.CHAKSESMASTER.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem9, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabPage2.SuspendLayout()
        CType(Me.GRIDPEMBELIAN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GRIDVIEWPEMBELIAN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControl4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl4.SuspendLayout()
        CType(Me.CHAKSESPEMBELIAN.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem10, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabPage3.SuspendLayout()
        CType(Me.GRIDPENJUALAN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GRIDVIEWPENJUALAN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControl5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl5.SuspendLayout()
        CType(Me.CHAKSESPENJUALAN.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem11, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabPage4.SuspendLayout()
        CType(Me.GRIDMANAJEMEN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GRIDVIEWMANAJEMEN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControl6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl6.SuspendLayout()
        CType(Me.CHAKSESMANAJEMEN.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem12, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabPage5.SuspendLayout()
        CType(Me.GRIDKEUANGAN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GRIDVIEWKEUANGAN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControl7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl7.SuspendLayout()
        CType(Me.CHAKSESKEUANGAN.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem13, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabPage6.SuspendLayout()
        CType(Me.GRIDLAPORAN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GRIDVIEWLAPORAN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControl8, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl8.SuspendLayout()
        CType(Me.CHAKSESLAPORAN.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem14, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabPage7.SuspendLayout()
        CType(Me.GRIDSETUP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GRIDVIEWSETUP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControl9, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl9.SuspendLayout()
        CType(Me.CHAKSESSETUP.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem15, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabPage8.SuspendLayout()
        CType(Me.LayoutControl10, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl10.SuspendLayout()
        CType(Me.CHAKSESTUTUPBUKU.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.HAKAKSESBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LayoutControl2
        '
        Me.LayoutControl2.Controls.Add(Me.SimpleButton4)
        Me.LayoutControl2.Controls.Add(Me.SimpleButton2)
        Me.LayoutControl2.Controls.Add(Me.SimpleButton3)
        Me.LayoutControl2.Controls.Add(Me.SimpleButton1)
        Me.LayoutControl2.Controls.Add(Me.Label1)
        Me.LayoutControl2.Controls.Add(Me.LabelControl1)
        Me.LayoutControl2.Controls.Add(Me.TextEdit1)
        Me.LayoutControl2.Controls.Add(Me.LPPENGGUNA)
        Me.LayoutControl2.Dock = System.Windows.Forms.DockStyle.Left
        Me.LayoutControl2.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControl2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.LayoutControl2.Name = "LayoutControl2"
        Me.LayoutControl2.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Drawing.Rectangle(-3149, 936, 975, 600)
        Me.LayoutControl2.Root = Me.LayoutControlGroup1
        Me.LayoutControl2.Size = New System.Drawing.Size(473, 1066)
        Me.LayoutControl2.TabIndex = 1
        Me.LayoutControl2.Text = "LayoutControl2"
        '
        'SimpleButton4
        '
        Me.SimpleButton4.ImageOptions.Image = CType(resources.GetObject("SimpleButton4.ImageOptions.Image"), System.Drawing.Image)
        Me.SimpleButton4.Location = New System.Drawing.Point(237, 1014)
        Me.SimpleButton4.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.SimpleButton4.Name = "SimpleButton4"
        Me.SimpleButton4.Size = New System.Drawing.Size(228, 44)
        Me.SimpleButton4.StyleController = Me.LayoutControl2
        Me.SimpleButton4.TabIndex = 12
        Me.SimpleButton4.Text = "&KELUAR"
        '
        'SimpleButton2
        '
        Me.SimpleButton2.ImageOptions.Image = CType(resources.GetObject("SimpleButton2.ImageOptions.Image"), System.Drawing.Image)
        Me.SimpleButton2.Location = New System.Drawing.Point(8, 1014)
        Me.SimpleButton2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.SimpleButton2.Name = "SimpleButton2"
        Me.SimpleButton2.Size = New System.Drawing.Size(227, 44)
        Me.SimpleButton2.StyleController = Me.LayoutControl2
        Me.SimpleButton2.TabIndex = 11
        Me.SimpleButton2.Text = "&SIMPAN"
        '
        'SimpleButton3
        '
        Me.SimpleButton3.ImageOptions.Image = CType(resources.GetObject("SimpleButton3.ImageOptions.Image"), System.Drawing.Image)
        Me.SimpleButton3.Location = New System.Drawing.Point(8, 92)
        Me.SimpleButton3.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.SimpleButton3.Name = "SimpleButton3"
        Me.SimpleButton3.Size = New System.Drawing.Size(457, 44)
        Me.SimpleButton3.StyleController = Me.LayoutControl2
        Me.SimpleButton3.TabIndex = 10
        Me.SimpleButton3.Text = "LOAD HAK AKSES"
        '
        'SimpleButton1
        '
        Me.SimpleButton1.ImageOptions.Image = CType(resources.GetObject("SimpleButton1.ImageOptions.Image"), System.Drawing.Image)
        Me.SimpleButton1.Location = New System.Drawing.Point(8, 138)
        Me.SimpleButton1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.SimpleButton1.Name = "SimpleButton1"
        Me.SimpleButton1.Size = New System.Drawing.Size(457, 44)
        Me.SimpleButton1.StyleController = Me.LayoutControl2
        Me.SimpleButton1.TabIndex = 9
        Me.SimpleButton1.Text = "&RESET HAK AKSES"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.ForeColor = System.Drawing.Color.Red
        Me.Label1.Location = New System.Drawing.Point(8, 827)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(457, 185)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "LAMA AUTH adalah batas toleransi mengubah data untuk setiap user. Jika User memil" & _
    "iki hak akses tertinggi dan tidak dibatasi dengan lama waktu mengubah data maka " & _
    "isikan dengan 0."
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelControl1
        '
        Me.LabelControl1.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl1.Location = New System.Drawing.Point(250, 50)
        Me.LabelControl1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(215, 25)
        Me.LabelControl1.StyleController = Me.LayoutControl2
        Me.LabelControl1.TabIndex = 7
        Me.LabelControl1.Text = "HARI"
        '
        'TextEdit1
        '
        Me.TextEdit1.EditValue = "0"
        Me.TextEdit1.Location = New System.Drawing.Point(144, 50)
        Me.TextEdit1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TextEdit1.Name = "TextEdit1"
        Me.TextEdit1.Properties.Appearance.Options.UseTextOptions = True
        Me.TextEdit1.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.TextEdit1.Size = New System.Drawing.Size(104, 40)
        Me.TextEdit1.StyleController = Me.LayoutControl2
        Me.TextEdit1.TabIndex = 6
        '
        'LPPENGGUNA
        '
        Me.LPPENGGUNA.Location = New System.Drawing.Point(144, 8)
        Me.LPPENGGUNA.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.LPPENGGUNA.Name = "LPPENGGUNA"
        Me.LPPENGGUNA.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.LPPENGGUNA.Size = New System.Drawing.Size(321, 40)
        Me.LPPENGGUNA.StyleController = Me.LayoutControl2
        Me.LPPENGGUNA.TabIndex = 4
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem3, Me.LayoutControlItem5, Me.LayoutControlItem4, Me.LayoutControlItem6, Me.EmptySpaceItem2, Me.LayoutControlItem7, Me.LayoutControlItem8, Me.LayoutControlItem1, Me.LayoutControlItem2})
        Me.LayoutControlGroup1.Name = "Root"
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(473, 1066)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlItem3
        '
        Me.LayoutControlItem3.Control = Me.LPPENGGUNA
        Me.LayoutControlItem3.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem3.Name = "LayoutControlItem3"
        Me.LayoutControlItem3.Size = New System.Drawing.Size(459, 42)
        Me.LayoutControlItem3.Text = "USERNAME :"
        Me.LayoutControlItem3.TextSize = New System.Drawing.Size(120, 25)
        '
        'LayoutControlItem5
        '
        Me.LayoutControlItem5.Control = Me.TextEdit1
        Me.LayoutControlItem5.Location = New System.Drawing.Point(0, 42)
        Me.LayoutControlItem5.Name = "LayoutControlItem5"
        Me.LayoutControlItem5.Size = New System.Drawing.Size(242, 42)
        Me.LayoutControlItem5.Text = "LAMA AUTH"
        Me.LayoutControlItem5.TextSize = New System.Drawing.Size(120, 25)
        '
        'LayoutControlItem4
        '
        Me.LayoutControlItem4.Control = Me.LabelControl1
        Me.LayoutControlItem4.Location = New System.Drawing.Point(242, 42)
        Me.LayoutControlItem4.Name = "LayoutControlItem4"
        Me.LayoutControlItem4.Size = New System.Drawing.Size(217, 42)
        Me.LayoutControlItem4.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem4.TextVisible = False
        '
        'LayoutControlItem6
        '
        Me.LayoutControlItem6.Control = Me.Label1
        Me.LayoutControlItem6.Location = New System.Drawing.Point(0, 819)
        Me.LayoutControlItem6.Name = "LayoutControlItem6"
        Me.LayoutControlItem6.Size = New System.Drawing.Size(459, 187)
        Me.LayoutControlItem6.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem6.TextVisible = False
        '
        'EmptySpaceItem2
        '
        Me.EmptySpaceItem2.AllowHotTrack = False
        Me.EmptySpaceItem2.Location = New System.Drawing.Point(0, 176)
        Me.EmptySpaceItem2.Name = "EmptySpaceItem2"
        Me.EmptySpaceItem2.Size = New System.Drawing.Size(459, 643)
        Me.EmptySpaceItem2.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItem7
        '
        Me.LayoutControlItem7.Control = Me.SimpleButton1
        Me.LayoutControlItem7.Location = New System.Drawing.Point(0, 130)
        Me.LayoutControlItem7.Name = "LayoutControlItem7"
        Me.LayoutControlItem7.Size = New System.Drawing.Size(459, 46)
        Me.LayoutControlItem7.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem7.TextVisible = False
        '
        'LayoutControlItem8
        '
        Me.LayoutControlItem8.Control = Me.SimpleButton3
        Me.LayoutControlItem8.Location = New System.Drawing.Point(0, 84)
        Me.LayoutControlItem8.Name = "LayoutControlItem8"
        Me.LayoutControlItem8.Size = New System.Drawing.Size(459, 46)
        Me.LayoutControlItem8.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem8.TextVisible = False
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.SimpleButton2
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 1006)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(229, 46)
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem1.TextVisible = False
        '
        'LayoutControlItem2
        '
        Me.LayoutControlItem2.Control = Me.SimpleButton4
        Me.LayoutControlItem2.Location = New System.Drawing.Point(229, 1006)
        Me.LayoutControlItem2.Name = "LayoutControlItem2"
        Me.LayoutControlItem2.Size = New System.Drawing.Size(230, 46)
        Me.LayoutControlItem2.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem2.TextVisible = False
        '
        'XtraTabControl1
        '
        Me.XtraTabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XtraTabControl1.Location = New System.Drawing.Point(473, 0)
        Me.XtraTabControl1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.XtraTabControl1.Name = "XtraTabControl1"
        Me.XtraTabControl1.SelectedTabPage = Me.XtraTabPage1
        Me.XtraTabControl1.Size = New System.Drawing.Size(1227, 1066)
        Me.XtraTabControl1.TabIndex = 3
        Me.XtraTabControl1.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPage1, Me.XtraTabPage2, Me.XtraTabPage3, Me.XtraTabPage4, Me.XtraTabPage5, Me.XtraTabPage6, Me.XtraTabPage7, Me.XtraTabPage8})
        '
        'XtraTabPage1
        '
        Me.XtraTabPage1.Controls.Add(Me.GRIDMASTER)
        Me.XtraTabPage1.Controls.Add(Me.LayoutControl3)
        Me.XtraTabPage1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.XtraTabPage1.Name = "XtraTabPage1"
        Me.XtraTabPage1.Size = New System.Drawing.Size(1223, 1021)
        Me.XtraTabPage1.Text = "MASTER"
        '
        'GRIDMASTER
        '
        Me.GRIDMASTER.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GRIDMASTER.EmbeddedNavigator.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GRIDMASTER.Enabled = False
        Me.GRIDMASTER.Location = New System.Drawing.Point(0, 73)
        Me.GRIDMASTER.MainView = Me.GRIDVIEWMASTER
        Me.GRIDMASTER.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GRIDMASTER.Name = "GRIDMASTER"
        Me.GRIDMASTER.Size = New System.Drawing.Size(1631, 1288)
        Me.GRIDMASTER.TabIndex = 1
        Me.GRIDMASTER.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GRIDVIEWMASTER})
        '
        'GRIDVIEWMASTER
        '
        Me.GRIDVIEWMASTER.DetailHeight = 461
        Me.GRIDVIEWMASTER.GridControl = Me.GRIDMASTER
        Me.GRIDVIEWMASTER.Name = "GRIDVIEWMASTER"
        Me.GRIDVIEWMASTER.OptionsEditForm.PopupEditFormWidth = 1067
        Me.GRIDVIEWMASTER.OptionsView.ShowGroupPanel = False
        '
        'LayoutControl3
        '
        Me.LayoutControl3.Controls.Add(Me.CHAKSESMASTER)
        Me.LayoutControl3.Dock = System.Windows.Forms.DockStyle.Top
        Me.LayoutControl3.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControl3.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.LayoutControl3.Name = "LayoutControl3"
        Me.LayoutControl3.Root = Me.LayoutControlGroup2
        Me.LayoutControl3.Size = New System.Drawing.Size(1631, 55)
        Me.LayoutControl3.TabIndex = 0
        Me.LayoutControl3.Text = "LayoutControl3"
        '
        'CHAKSESMASTER
        '
        Me.CHAKSESMASTER.Location = New System.Drawing.Point(8, 8)
        Me.CHAKSESMASTER.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.CHAKSESMASTER.Name = "CHAKSESMASTER"
        Me.CHAKSESMASTER.Properties.Caption = "AKSES MASTER"
        Me.CHAKSESMASTER.Properties.NullStyle = DevExpress.XtraEditors.Controls.StyleIndeterminate.Unchecked
        Me.CHAKSESMASTER.Size = New System.Drawing.Size(2108, 53)
        Me.CHAKSESMASTER.StyleController = Me.LayoutControl3
        Me.CHAKSESMASTER.TabIndex = 4
        '
        'LayoutControlGroup2
        '
        Me.LayoutControlGroup2.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup2.GroupBordersVisible = False
        Me.LayoutControlGroup2.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem9})
        Me.LayoutControlGroup2.Name = "LayoutControlGroup2"
        Me.LayoutControlGroup2.Size = New System.Drawing.Size(1597, 56)
        Me.LayoutControlGroup2.TextVisible = False
        '
        'LayoutControlItem9
        '
        Me.LayoutControlItem9.Control = Me.CHAKSESMASTER
        Me.LayoutControlItem9.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem9.Name = "LayoutControlItem9"
        Me.LayoutControlItem9.Size = New System.Drawing.Size(1583, 42)
        Me.LayoutControlItem9.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem9.TextVisible = False
        '
        'XtraTabPage2
        '
        Me.XtraTabPage2.Controls.Add(Me.GRIDPEMBELIAN)
        Me.XtraTabPage2.Controls.Add(Me.LayoutControl4)
        Me.XtraTabPage2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.XtraTabPage2.Name = "XtraTabPage2"
        Me.XtraTabPage2.Size = New System.Drawing.Size(1223, 1021)
        Me.XtraTabPage2.Text = "PEMBELIAN"
        '
        'GRIDPEMBELIAN
        '
        Me.GRIDPEMBELIAN.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GRIDPEMBELIAN.EmbeddedNavigator.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GRIDPEMBELIAN.Enabled = False
        Me.GRIDPEMBELIAN.Location = New System.Drawing.Point(0, 73)
        Me.GRIDPEMBELIAN.MainView = Me.GRIDVIEWPEMBELIAN
        Me.GRIDPEMBELIAN.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GRIDPEMBELIAN.Name = "GRIDPEMBELIAN"
        Me.GRIDPEMBELIAN.Size = New System.Drawing.Size(1631, 1288)
        Me.GRIDPEMBELIAN.TabIndex = 2
        Me.GRIDPEMBELIAN.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GRIDVIEWPEMBELIAN})
        '
        'GRIDVIEWPEMBELIAN
        '
        Me.GRIDVIEWPEMBELIAN.DetailHeight = 461
        Me.GRIDVIEWPEMBELIAN.GridControl = Me.GRIDPEMBELIAN
        Me.GRIDVIEWPEMBELIAN.Name = "GRIDVIEWPEMBELIAN"
        Me.GRIDVIEWPEMBELIAN.OptionsEditForm.PopupEditFormWidth = 1067
        Me.GRIDVIEWPEMBELIAN.OptionsView.ShowGroupPanel = False
        '
        'LayoutControl4
        '
        Me.LayoutControl4.Controls.Add(Me.CHAKSESPEMBELIAN)
        Me.LayoutControl4.Dock = System.Windows.Forms.DockStyle.Top
        Me.LayoutControl4.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControl4.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.LayoutControl4.Name = "LayoutControl4"
        Me.LayoutControl4.Root = Me.LayoutControlGroup3
        Me.LayoutControl4.Size = New System.Drawing.Size(1631, 55)
        Me.LayoutControl4.TabIndex = 1
        Me.LayoutControl4.Text = "LayoutControl4"
        '
        'CHAKSESPEMBELIAN
        '
        Me.CHAKSESPEMBELIAN.Location = New System.Drawing.Point(8, 8)
        Me.CHAKSESPEMBELIAN.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.CHAKSESPEMBELIAN.Name = "CHAKSESPEMBELIAN"
        Me.CHAKSESPEMBELIAN.Properties.Caption = "AKSES PEMBELIAN"
        Me.CHAKSESPEMBELIAN.Size = New System.Drawing.Size(2153, 53)
        Me.CHAKSESPEMBELIAN.StyleController = Me.LayoutControl4
        Me.CHAKSESPEMBELIAN.TabIndex = 4
        '
        'LayoutControlGroup3
        '
        Me.LayoutControlGroup3.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup3.GroupBordersVisible = False
        Me.LayoutControlGroup3.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem10})
        Me.LayoutControlGroup3.Name = "LayoutControlGroup2"
        Me.LayoutControlGroup3.Size = New System.Drawing.Size(1631, 56)
        Me.LayoutControlGroup3.TextVisible = False
        '
        'LayoutControlItem10
        '
        Me.LayoutControlItem10.Control = Me.CHAKSESPEMBELIAN
        Me.LayoutControlItem10.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem10.Name = "LayoutControlItem9"
        Me.LayoutControlItem10.Size = New System.Drawing.Size(1617, 42)
        Me.LayoutControlItem10.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem10.TextVisible = False
        '
        'XtraTabPage3
        '
        Me.XtraTabPage3.Controls.Add(Me.GRIDPENJUALAN)
        Me.XtraTabPage3.Controls.Add(Me.LayoutControl5)
        Me.XtraTabPage3.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.XtraTabPage3.Name = "XtraTabPage3"
        Me.XtraTabPage3.Size = New System.Drawing.Size(1223, 1021)
        Me.XtraTabPage3.Text = "PENJUALAN"
        '
        'GRIDPENJUALAN
        '
        Me.GRIDPENJUALAN.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GRIDPENJUALAN.EmbeddedNavigator.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GRIDPENJUALAN.Enabled = False
        Me.GRIDPENJUALAN.Location = New System.Drawing.Point(0, 73)
        Me.GRIDPENJUALAN.MainView = Me.GRIDVIEWPENJUALAN
        Me.GRIDPENJUALAN.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GRIDPENJUALAN.Name = "GRIDPENJUALAN"
        Me.GRIDPENJUALAN.Size = New System.Drawing.Size(1631, 1288)
        Me.GRIDPENJUALAN.TabIndex = 2
        Me.GRIDPENJUALAN.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GRIDVIEWPENJUALAN})
        '
        'GRIDVIEWPENJUALAN
        '
        Me.GRIDVIEWPENJUALAN.DetailHeight = 461
        Me.GRIDVIEWPENJUALAN.GridControl = Me.GRIDPENJUALAN
        Me.GRIDVIEWPENJUALAN.Name = "GRIDVIEWPENJUALAN"
        Me.GRIDVIEWPENJUALAN.OptionsEditForm.PopupEditFormWidth = 1067
        Me.GRIDVIEWPENJUALAN.OptionsView.ShowGroupPanel = False
        '
        'LayoutControl5
        '
        Me.LayoutControl5.Controls.Add(Me.CHAKSESPENJUALAN)
        Me.LayoutControl5.Dock = System.Windows.Forms.DockStyle.Top
        Me.LayoutControl5.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControl5.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.LayoutControl5.Name = "LayoutControl5"
        Me.LayoutControl5.Root = Me.LayoutControlGroup4
        Me.LayoutControl5.Size = New System.Drawing.Size(1631, 55)
        Me.LayoutControl5.TabIndex = 1
        Me.LayoutControl5.Text = "LayoutControl5"
        '
        'CHAKSESPENJUALAN
        '
        Me.CHAKSESPENJUALAN.Location = New System.Drawing.Point(8, 8)
        Me.CHAKSESPENJUALAN.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.CHAKSESPENJUALAN.Name = "CHAKSESPENJUALAN"
        Me.CHAKSESPENJUALAN.Properties.Caption = "AKSES PENJUALAN"
        Me.CHAKSESPENJUALAN.Size = New System.Drawing.Size(2153, 53)
        Me.CHAKSESPENJUALAN.StyleController = Me.LayoutControl5
        Me.CHAKSESPENJUALAN.TabIndex = 4
        '
        'LayoutControlGroup4
        '
        Me.LayoutControlGroup4.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup4.GroupBordersVisible = False
        Me.LayoutControlGroup4.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem11})
        Me.LayoutControlGroup4.Name = "LayoutControlGroup2"
        Me.LayoutControlGroup4.Size = New System.Drawing.Size(1631, 56)
        Me.LayoutControlGroup4.TextVisible = False
        '
        'LayoutControlItem11
        '
        Me.LayoutControlItem11.Control = Me.CHAKSESPENJUALAN
        Me.LayoutControlItem11.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem11.Name = "LayoutControlItem9"
        Me.LayoutControlItem11.Size = New System.Drawing.Size(1617, 42)
        Me.LayoutControlItem11.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem11.TextVisible = False
        '
        'XtraTabPage4
        '
        Me.XtraTabPage4.Controls.Add(Me.GRIDMANAJEMEN)
        Me.XtraTabPage4.Controls.Add(Me.LayoutControl6)
        Me.XtraTabPage4.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.XtraTabPage4.Name = "XtraTabPage4"
        Me.XtraTabPage4.Size = New System.Drawing.Size(1223, 1021)
        Me.XtraTabPage4.Text = "MANAJEMEN"
        '
        'GRIDMANAJEMEN
        '
        Me.GRIDMANAJEMEN.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GRIDMANAJEMEN.EmbeddedNavigator.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GRIDMANAJEMEN.Enabled = False
        Me.GRIDMANAJEMEN.Location = New System.Drawing.Point(0, 73)
        Me.GRIDMANAJEMEN.MainView = Me.GRIDVIEWMANAJEMEN
        Me.GRIDMANAJEMEN.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GRIDMANAJEMEN.Name = "GRIDMANAJEMEN"
        Me.GRIDMANAJEMEN.Size = New System.Drawing.Size(1631, 1288)
        Me.GRIDMANAJEMEN.TabIndex = 2
        Me.GRIDMANAJEMEN.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GRIDVIEWMANAJEMEN})
        '
        'GRIDVIEWMANAJEMEN
        '
        Me.GRIDVIEWMANAJEMEN.DetailHeight = 461
        Me.GRIDVIEWMANAJEMEN.GridControl = Me.GRIDMANAJEMEN
        Me.GRIDVIEWMANAJEMEN.Name = "GRIDVIEWMANAJEMEN"
        Me.GRIDVIEWMANAJEMEN.OptionsEditForm.PopupEditFormWidth = 1067
        Me.GRIDVIEWMANAJEMEN.OptionsView.ShowGroupPanel = False
        '
        'LayoutControl6
        '
        Me.LayoutControl6.Controls.Add(Me.CHAKSESMANAJEMEN)
        Me.LayoutControl6.Dock = System.Windows.Forms.DockStyle.Top
        Me.LayoutControl6.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControl6.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.LayoutControl6.Name = "LayoutControl6"
        Me.LayoutControl6.Root = Me.LayoutControlGroup5
        Me.LayoutControl6.Size = New System.Drawing.Size(1631, 55)
        Me.LayoutControl6.TabIndex = 1
        Me.LayoutControl6.Text = "LayoutControl6"
        '
        'CHAKSESMANAJEMEN
        '
        Me.CHAKSESMANAJEMEN.Location = New System.Drawing.Point(8, 8)
        Me.CHAKSESMANAJEMEN.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.CHAKSESMANAJEMEN.Name = "CHAKSESMANAJEMEN"
        Me.CHAKSESMANAJEMEN.Properties.Caption = "AKSES MANAJEMEN"
        Me.CHAKSESMANAJEMEN.Size = New System.Drawing.Size(2153, 53)
        Me.CHAKSESMANAJEMEN.StyleController = Me.LayoutControl6
        Me.CHAKSESMANAJEMEN.TabIndex = 4
        '
        'LayoutControlGroup5
        '
        Me.LayoutControlGroup5.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup5.GroupBordersVisible = False
        Me.LayoutControlGroup5.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem12})
        Me.LayoutControlGroup5.Name = "LayoutControlGroup2"
        Me.LayoutControlGroup5.Size = New System.Drawing.Size(1631, 56)
        Me.LayoutControlGroup5.TextVisible = False
        '
        'LayoutControlItem12
        '
        Me.LayoutControlItem12.Control = Me.CHAKSESMANAJEMEN
        Me.LayoutControlItem12.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem12.Name = "LayoutControlItem9"
        Me.LayoutControlItem12.Size = New System.Drawing.Size(1617, 42)
        Me.LayoutControlItem12.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem12.TextVisible = False
        '
        'XtraTabPage5
        '
        Me.XtraTabPage5.Controls.Add(Me.GRIDKEUANGAN)
        Me.XtraTabPage5.Controls.Add(Me.LayoutControl7)
        Me.XtraTabPage5.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.XtraTabPage5.Name = "XtraTabPage5"
        Me.XtraTabPage5.Size = New System.Drawing.Size(1223, 1021)
        Me.XtraTabPage5.Text = "KEUANGAN"
        '
        'GRIDKEUANGAN
        '
        Me.GRIDKEUANGAN.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GRIDKEUANGAN.EmbeddedNavigator.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GRIDKEUANGAN.Enabled = False
        Me.GRIDKEUANGAN.Location = New System.Drawing.Point(0, 73)
        Me.GRIDKEUANGAN.MainView = Me.GRIDVIEWKEUANGAN
        Me.GRIDKEUANGAN.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GRIDKEUANGAN.Name = "GRIDKEUANGAN"
        Me.GRIDKEUANGAN.Size = New System.Drawing.Size(1631, 1288)
        Me.GRIDKEUANGAN.TabIndex = 2
        Me.GRIDKEUANGAN.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GRIDVIEWKEUANGAN})
        '
        'GRIDVIEWKEUANGAN
        '
        Me.GRIDVIEWKEUANGAN.DetailHeight = 461
        Me.GRIDVIEWKEUANGAN.GridControl = Me.GRIDKEUANGAN
        Me.GRIDVIEWKEUANGAN.Name = "GRIDVIEWKEUANGAN"
        Me.GRIDVIEWKEUANGAN.OptionsEditForm.PopupEditFormWidth = 1067
        Me.GRIDVIEWKEUANGAN.OptionsView.ShowGroupPanel = False
        '
        'LayoutControl7
        '
        Me.LayoutControl7.Controls.Add(Me.CHAKSESKEUANGAN)
        Me.LayoutControl7.Dock = System.Windows.Forms.DockStyle.Top
        Me.LayoutControl7.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControl7.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.LayoutControl7.Name = "LayoutControl7"
        Me.LayoutControl7.Root = Me.LayoutControlGroup6
        Me.LayoutControl7.Size = New System.Drawing.Size(1631, 55)
        Me.LayoutControl7.TabIndex = 1
        Me.LayoutControl7.Text = "LayoutControl7"
        '
        'CHAKSESKEUANGAN
        '
        Me.CHAKSESKEUANGAN.Location = New System.Drawing.Point(8, 8)
        Me.CHAKSESKEUANGAN.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.CHAKSESKEUANGAN.Name = "CHAKSESKEUANGAN"
        Me.CHAKSESKEUANGAN.Properties.Caption = "AKSES KEUANGAN"
        Me.CHAKSESKEUANGAN.Size = New System.Drawing.Size(2153, 53)
        Me.CHAKSESKEUANGAN.StyleController = Me.LayoutControl7
        Me.CHAKSESKEUANGAN.TabIndex = 4
        '
        'LayoutControlGroup6
        '
        Me.LayoutControlGroup6.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup6.GroupBordersVisible = False
        Me.LayoutControlGroup6.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem13})
        Me.LayoutControlGroup6.Name = "LayoutControlGroup2"
        Me.LayoutControlGroup6.Size = New System.Drawing.Size(1631, 56)
        Me.LayoutControlGroup6.TextVisible = False
        '
        'LayoutControlItem13
        '
        Me.LayoutControlItem13.Control = Me.CHAKSESKEUANGAN
        Me.LayoutControlItem13.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem13.Name = "LayoutControlItem9"
        Me.LayoutControlItem13.Size = New System.Drawing.Size(1617, 42)
        Me.LayoutControlItem13.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem13.TextVisible = False
        '
        'XtraTabPage6
        '
        Me.XtraTabPage6.Controls.Add(Me.GRIDLAPORAN)
        Me.XtraTabPage6.Controls.Add(Me.LayoutControl8)
        Me.XtraTabPage6.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.XtraTabPage6.Name = "XtraTabPage6"
        Me.XtraTabPage6.Size = New System.Drawing.Size(1223, 1021)
        Me.XtraTabPage6.Text = "LAPORAN"
        '
        'GRIDLAPORAN
        '
        Me.GRIDLAPORAN.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GRIDLAPORAN.EmbeddedNavigator.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GRIDLAPORAN.Enabled = False
        Me.GRIDLAPORAN.Location = New System.Drawing.Point(0, 73)
        Me.GRIDLAPORAN.MainView = Me.GRIDVIEWLAPORAN
        Me.GRIDLAPORAN.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GRIDLAPORAN.Name = "GRIDLAPORAN"
        Me.GRIDLAPORAN.Size = New System.Drawing.Size(1631, 1288)
        Me.GRIDLAPORAN.TabIndex = 2
        Me.GRIDLAPORAN.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GRIDVIEWLAPORAN})
        '
        'GRIDVIEWLAPORAN
        '
        Me.GRIDVIEWLAPORAN.DetailHeight = 461
        Me.GRIDVIEWLAPORAN.GridControl = Me.GRIDLAPORAN
        Me.GRIDVIEWLAPORAN.Name = "GRIDVIEWLAPORAN"
        Me.GRIDVIEWLAPORAN.OptionsEditForm.PopupEditFormWidth = 1067
        Me.GRIDVIEWLAPORAN.OptionsView.ShowGroupPanel = False
        '
        'LayoutControl8
        '
        Me.LayoutControl8.Controls.Add(Me.CHAKSESLAPORAN)
        Me.LayoutControl8.Dock = System.Windows.Forms.DockStyle.Top
        Me.LayoutControl8.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControl8.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.LayoutControl8.Name = "LayoutControl8"
        Me.LayoutControl8.Root = Me.LayoutControlGroup7
        Me.LayoutControl8.Size = New System.Drawing.Size(1631, 55)
        Me.LayoutControl8.TabIndex = 1
        Me.LayoutControl8.Text = "LayoutControl8"
        '
        'CHAKSESLAPORAN
        '
        Me.CHAKSESLAPORAN.Location = New System.Drawing.Point(8, 8)
        Me.CHAKSESLAPORAN.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.CHAKSESLAPORAN.Name = "CHAKSESLAPORAN"
        Me.CHAKSESLAPORAN.Properties.Caption = "AKSES LAPORAN"
        Me.CHAKSESLAPORAN.Size = New System.Drawing.Size(2153, 53)
        Me.CHAKSESLAPORAN.StyleController = Me.LayoutControl8
        Me.CHAKSESLAPORAN.TabIndex = 4
        '
        'LayoutControlGroup7
        '
        Me.LayoutControlGroup7.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup7.GroupBordersVisible = False
        Me.LayoutControlGroup7.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem14})
        Me.LayoutControlGroup7.Name = "LayoutControlGroup2"
        Me.LayoutControlGroup7.Size = New System.Drawing.Size(1631, 56)
        Me.LayoutControlGroup7.TextVisible = False
        '
        'LayoutControlItem14
        '
        Me.LayoutControlItem14.Control = Me.CHAKSESLAPORAN
        Me.LayoutControlItem14.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem14.Name = "LayoutControlItem9"
        Me.LayoutControlItem14.Size = New System.Drawing.Size(1617, 42)
        Me.LayoutControlItem14.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem14.TextVisible = False
        '
        'XtraTabPage7
        '
        Me.XtraTabPage7.Controls.Add(Me.GRIDSETUP)
        Me.XtraTabPage7.Controls.Add(Me.LayoutControl9)
        Me.XtraTabPage7.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.XtraTabPage7.Name = "XtraTabPage7"
        Me.XtraTabPage7.Size = New System.Drawing.Size(1223, 1021)
        Me.XtraTabPage7.Text = "SETUP"
        '
        'GRIDSETUP
        '
        Me.GRIDSETUP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GRIDSETUP.EmbeddedNavigator.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GRIDSETUP.Enabled = False
        Me.GRIDSETUP.Location = New System.Drawing.Point(0, 73)
        Me.GRIDSETUP.MainView = Me.GRIDVIEWSETUP
        Me.GRIDSETUP.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GRIDSETUP.Name = "GRIDSETUP"
        Me.GRIDSETUP.Size = New System.Drawing.Size(1631, 1288)
        Me.GRIDSETUP.TabIndex = 2
        Me.GRIDSETUP.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GRIDVIEWSETUP})
        '
        'GRIDVIEWSETUP
        '
        Me.GRIDVIEWSETUP.DetailHeight = 461
        Me.GRIDVIEWSETUP.GridControl = Me.GRIDSETUP
        Me.GRIDVIEWSETUP.Name = "GRIDVIEWSETUP"
        Me.GRIDVIEWSETUP.OptionsEditForm.PopupEditFormWidth = 1067
        Me.GRIDVIEWSETUP.OptionsView.ShowGroupPanel = False
        '
        'LayoutControl9
        '
        Me.LayoutControl9.Controls.Add(Me.CHAKSESSETUP)
        Me.LayoutControl9.Dock = System.Windows.Forms.DockStyle.Top
        Me.LayoutControl9.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControl9.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.LayoutControl9.Name = "LayoutControl9"
        Me.LayoutControl9.Root = Me.LayoutControlGroup8
        Me.LayoutControl9.Size = New System.Drawing.Size(1631, 55)
        Me.LayoutControl9.TabIndex = 1
        Me.LayoutControl9.Text = "LayoutControl9"
        '
        'CHAKSESSETUP
        '
        Me.CHAKSESSETUP.Location = New System.Drawing.Point(8, 8)
        Me.CHAKSESSETUP.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.CHAKSESSETUP.Name = "CHAKSESSETUP"
        Me.CHAKSESSETUP.Properties.Caption = "AKSES SETUP"
        Me.CHAKSESSETUP.Size = New System.Drawing.Size(2153, 53)
        Me.CHAKSESSETUP.StyleController = Me.LayoutControl9
        Me.CHAKSESSETUP.TabIndex = 4
        '
        'LayoutControlGroup8
        '
        Me.LayoutControlGroup8.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup8.GroupBordersVisible = False
        Me.LayoutControlGroup8.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem15})
        Me.LayoutControlGroup8.Name = "LayoutControlGroup2"
        Me.LayoutControlGroup8.Size = New System.Drawing.Size(1631, 56)
        Me.LayoutControlGroup8.TextVisible = False
        '
        'LayoutControlItem15
        '
        Me.LayoutControlItem15.Control = Me.CHAKSESSETUP
        Me.LayoutControlItem15.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem15.Name = "LayoutControlItem9"
        Me.LayoutControlItem15.Size = New System.Drawing.Size(1617, 42)
        Me.LayoutControlItem15.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem15.TextVisible = False
        '
        'XtraTabPage8
        '
        Me.XtraTabPage8.Controls.Add(Me.LayoutControl10)
        Me.XtraTabPage8.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.XtraTabPage8.Name = "XtraTabPage8"
        Me.XtraTabPage8.Size = New System.Drawing.Size(1223, 1021)
        Me.XtraTabPage8.Text = "TUTUP BUKU"
        '
        'LayoutControl10
        '
        Me.LayoutControl10.Controls.Add(Me.CHAKSESTUTUPBUKU)
        Me.LayoutControl10.Dock = System.Windows.Forms.DockStyle.Top
        Me.LayoutControl10.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControl10.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.LayoutControl10.Name = "LayoutControl10"
        Me.LayoutControl10.Root = Me.LayoutControlGroup9
        Me.LayoutControl10.Size = New System.Drawing.Size(1631, 55)
        Me.LayoutControl10.TabIndex = 1
        Me.LayoutControl10.Text = "LayoutControl10"
        '
        'CHAKSESTUTUPBUKU
        '
        Me.CHAKSESTUTUPBUKU.Location = New System.Drawing.Point(8, 8)
        Me.CHAKSESTUTUPBUKU.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.CHAKSESTUTUPBUKU.Name = "CHAKSESTUTUPBUKU"
        Me.CHAKSESTUTUPBUKU.Properties.Caption = "AKSES TUTUP BUKU"
        Me.CHAKSESTUTUPBUKU.Size = New System.Drawing.Size(2153, 53)
        Me.CHAKSESTUTUPBUKU.StyleController = Me.LayoutControl10
        Me.CHAKSESTUTUPBUKU.TabIndex = 4
        '
        'LayoutControlGroup9
        '
        Me.LayoutControlGroup9.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup9.GroupBordersVisible = False
        Me.LayoutControlGroup9.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem16})
        Me.LayoutControlGroup9.Name = "LayoutControlGroup2"
        Me.LayoutControlGroup9.Size = New System.Drawing.Size(1631, 56)
        Me.LayoutControlGroup9.TextVisible = False
        '
        'LayoutControlItem16
        '
        Me.LayoutControlItem16.Control = Me.CHAKSESTUTUPBUKU
        Me.LayoutControlItem16.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem16.Name = "LayoutControlItem9"
        Me.LayoutControlItem16.Size = New System.Drawing.Size(1617, 42)
        Me.LayoutControlItem16.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem16.TextVisible = False
        '
        'HAKAKSESBindingSource
        '
        Me.HAKAKSESBindingSource.DataMember = "HAKAKSES"
        '
        'FHAKAKSES
        '
        Me.Appearance.BackColor = System.Drawing.Color.White
        Me.Appearance.Options.UseBackColor = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(12.0!, 25.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1700, 1066)
        Me.Controls.Add(Me.XtraTabControl1)
        Me.Controls.Add(Me.LayoutControl2)
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Name = "FHAKAKSES"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "HAK AKSES"
        CType(Me.LayoutControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl2.ResumeLayout(False)
        CType(Me.TextEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LPPENGGUNA.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabControl1.ResumeLayout(False)
        Me.XtraTabPage1.ResumeLayout(False)
        CType(Me.GRIDMASTER, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GRIDVIEWMASTER, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControl3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl3.ResumeLayout(False)
        CType(Me.CHAKSESMASTER.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem9, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabPage2.ResumeLayout(False)
        CType(Me.GRIDPEMBELIAN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GRIDVIEWPEMBELIAN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControl4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl4.ResumeLayout(False)
        CType(Me.CHAKSESPEMBELIAN.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem10, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabPage3.ResumeLayout(False)
        CType(Me.GRIDPENJUALAN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GRIDVIEWPENJUALAN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControl5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl5.ResumeLayout(False)
        CType(Me.CHAKSESPENJUALAN.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem11, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabPage4.ResumeLayout(False)
        CType(Me.GRIDMANAJEMEN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GRIDVIEWMANAJEMEN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControl6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl6.ResumeLayout(False)
        CType(Me.CHAKSESMANAJEMEN.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem12, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabPage5.ResumeLayout(False)
        CType(Me.GRIDKEUANGAN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GRIDVIEWKEUANGAN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControl7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl7.ResumeLayout(False)
        CType(Me.CHAKSESKEUANGAN.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem13, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabPage6.ResumeLayout(False)
        CType(Me.GRIDLAPORAN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GRIDVIEWLAPORAN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControl8, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl8.ResumeLayout(False)
        CType(Me.CHAKSESLAPORAN.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem14, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabPage7.ResumeLayout(False)
        CType(Me.GRIDSETUP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GRIDVIEWSETUP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControl9, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl9.ResumeLayout(False)
        CType(Me.CHAKSESSETUP.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem15, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabPage8.ResumeLayout(False)
        CType(Me.LayoutControl10, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl10.ResumeLayout(False)
        CType(Me.CHAKSESTUTUPBUKU.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.HAKAKSESBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
