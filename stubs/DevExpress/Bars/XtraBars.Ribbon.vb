' Stand-in for DevExpress (DevExpress.XtraBars.Ribbon: RibbonForm, RibbonControl, RibbonPage,
' RibbonPageGroup, RibbonStatusBar, ApplicationMenu): the ribbon is a Windows Forms TabControl with a tab
' per visible page; each page shows its groups side by side, each group a ToolStrip of its items' captions.
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors.Repository

Namespace DevExpress.XtraBars.Ribbon

    Public Enum RibbonControlStyle
        [Default] = 0
        Office2007 = 1
        Office2010 = 2
        Office2013 = 3
        MacOffice = 4
        TabletOffice = 5
        OfficeUniversal = 6
        Office2019 = 7
    End Enum

    Public Enum ShowPageHeadersMode
        [Default] = 0
        Show = 1
        Hide = 2
        ShowOnMultiplePages = 3
    End Enum

    Public Enum RibbonQuickAccessToolbarLocation
        [Default] = 0
        Above = 1
        Below = 2
        Hidden = 3
    End Enum

    <Flags>
    Public Enum RibbonItemStyles
        [Default] = 0
        Large = 1
        SmallWithText = 2
        SmallWithoutText = 4
        All = 7
    End Enum

    ''' <summary>The pages of a ribbon, in tab order.</summary>
    Partial Public Class RibbonPageCollection
        Implements IEnumerable(Of RibbonPage)

        Private ReadOnly _pages As New List(Of RibbonPage)
        Private ReadOnly _ribbon As RibbonControl

        Friend Sub New(ribbon As RibbonControl)
            _ribbon = ribbon
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return _pages.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As RibbonPage
            Get
                Return _pages(index)
            End Get
        End Property

        Default Public ReadOnly Property Item(text As String) As RibbonPage
            Get
                Return _pages.FirstOrDefault(Function(p) String.Equals(p.Text, text, StringComparison.OrdinalIgnoreCase))
            End Get
        End Property

        Public Sub Add(page As RibbonPage)
            Insert(_pages.Count, page)
        End Sub

        Public Sub AddRange(pages As RibbonPage())
            If pages Is Nothing Then Return
            For Each p In pages
                If p IsNot Nothing AndAlso Not _pages.Contains(p) Then
                    _pages.Add(p)
                    p.Ribbon = _ribbon
                End If
            Next
            _ribbon.RebuildTabs()
        End Sub

        Public Sub Insert(index As Integer, page As RibbonPage)
            If page Is Nothing OrElse _pages.Contains(page) Then Return
            _pages.Insert(Math.Max(0, Math.Min(index, _pages.Count)), page)
            page.Ribbon = _ribbon
            _ribbon.RebuildTabs()
        End Sub

        Public Sub Remove(page As RibbonPage)
            If _pages.Remove(page) Then _ribbon.RebuildTabs()
        End Sub

        Public Function Contains(page As RibbonPage) As Boolean
            Return _pages.Contains(page)
        End Function

        Public Function IndexOf(page As RibbonPage) As Integer
            Return _pages.IndexOf(page)
        End Function

        Public Function GetEnumerator() As IEnumerator(Of RibbonPage) Implements IEnumerable(Of RibbonPage).GetEnumerator
            Return _pages.ToList().GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    ''' <summary>The groups of a ribbon page.</summary>
    Partial Public Class RibbonPageGroupCollection
        Implements IEnumerable(Of RibbonPageGroup)

        Private ReadOnly _groups As New List(Of RibbonPageGroup)
        Private ReadOnly _page As RibbonPage

        Friend Sub New(page As RibbonPage)
            _page = page
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return _groups.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As RibbonPageGroup
            Get
                Return _groups(index)
            End Get
        End Property

        Public Sub Add(group As RibbonPageGroup)
            AddRange({group})
        End Sub

        Public Sub AddRange(groups As RibbonPageGroup())
            If groups Is Nothing Then Return
            For Each g In groups
                If g IsNot Nothing AndAlso Not _groups.Contains(g) Then
                    _groups.Add(g)
                    g.Page = _page
                End If
            Next
            _page.RebuildGroups()
        End Sub

        Public Sub Remove(group As RibbonPageGroup)
            If _groups.Remove(group) Then _page.RebuildGroups()
        End Sub

        Public Function Contains(group As RibbonPageGroup) As Boolean
            Return _groups.Contains(group)
        End Function

        Public Function GetEnumerator() As IEnumerator(Of RibbonPageGroup) Implements IEnumerable(Of RibbonPageGroup).GetEnumerator
            Return _groups.ToList().GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    ''' <summary>A tab of the ribbon; Visible = False takes the tab away.</summary>
    Partial Public Class RibbonPage
        Inherits Component

        Private _text As String = ""
        Private _visible As Boolean = True
        Friend ReadOnly TabPage As New TabPage()
        Private ReadOnly _flow As New FlowLayoutPanel() With {.Dock = DockStyle.Fill, .WrapContents = False,
                                                              .AutoScroll = True, .FlowDirection = FlowDirection.LeftToRight}

        Public Sub New()
            Groups = New RibbonPageGroupCollection(Me)
            TabPage.Controls.Add(_flow)
            AddHandler _flow.Resize, Sub(s, e) FitGroups()
        End Sub

        ''' <summary>Groups as tall as the page, leaving room for a horizontal scroll bar.</summary>
        Private Sub FitGroups()
            Dim h = Math.Max(40, _flow.Height - SystemInformation.HorizontalScrollBarHeight - 4)
            For Each g In Groups
                g.Panel.Height = h
            Next
        End Sub

        Public Sub New(text As String)
            Me.New()
            Me.Text = text
        End Sub

        Public ReadOnly Property Groups As RibbonPageGroupCollection
        Public Property Ribbon As RibbonControl
        Public Property Name As String = ""
        Public Property Tag As Object
        Public ReadOnly Property ImageOptions As New RibbonImageOptions()

        Public Property Text As String
            Get
                Return _text
            End Get
            Set(value As String)
                _text = If(value, "")
                TabPage.Text = _text
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                If value = _visible Then Return
                _visible = value
                If Ribbon IsNot Nothing Then Ribbon.RebuildTabs()
            End Set
        End Property

        Friend Sub RebuildGroups()
            _flow.SuspendLayout()
            _flow.Controls.Clear()
            For Each g In Groups
                _flow.Controls.Add(g.Panel)
            Next
            FitGroups()
            _flow.ResumeLayout()
        End Sub
    End Class

    ''' <summary>Images of a page or group; they only hold their values.</summary>
    Partial Public Class RibbonImageOptions
        Public Property Image As Image
        Public Property SvgImage As DevExpress.Utils.Svg.SvgImage
        Public Property ImageIndex As Integer = -1
    End Class

    ''' <summary>A group of a page: its item links as buttons over its caption.</summary>
    Partial Public Class RibbonPageGroup
        Inherits Component

        Private _text As String = ""
        Private _visible As Boolean = True
        Friend ReadOnly Panel As New Panel() With {.Height = 92, .Width = 60, .Margin = New Padding(1)}
        Private ReadOnly _strip As New ToolStrip() With {.Dock = DockStyle.Fill, .GripStyle = ToolStripGripStyle.Hidden,
                                                         .CanOverflow = True, .TabStop = False,
                                                         .LayoutStyle = ToolStripLayoutStyle.HorizontalStackWithOverflow}
        Private ReadOnly _caption As New Label() With {.Dock = DockStyle.Bottom, .Height = 16,
                                                       .TextAlign = ContentAlignment.MiddleCenter, .ForeColor = SystemColors.GrayText}

        Public Sub New()
            ItemLinks = New BarItemLinkCollection(Me)
            AddHandler ItemLinks.Changed, Sub(s, e) RebuildItems()
            AddHandler ItemLinks.ViewsUpdated, Sub(s, e) ResizePanel()
            Panel.Controls.Add(_strip)
            Panel.Controls.Add(_caption)
        End Sub

        Public Sub New(text As String)
            Me.New()
            Me.Text = text
        End Sub

        Public ReadOnly Property ItemLinks As BarItemLinkCollection
        Public Property Page As RibbonPage
        Public Property Name As String = ""
        Public Property Tag As Object
        Public Property AllowTextClipping As Boolean = True
        Public Property ShowCaptionButton As Boolean = True
        Public ReadOnly Property ImageOptions As New RibbonImageOptions()

        Public Property Text As String
            Get
                Return _text
            End Get
            Set(value As String)
                _text = If(value, "")
                _caption.Text = _text
                ResizePanel()
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value
                Panel.Visible = value
            End Set
        End Property

        Private Sub RebuildItems()
            _strip.SuspendLayout()
            For Each l In ItemLinks
                l.ReleaseViews()
            Next
            _strip.Items.Clear()
            For Each l In ItemLinks
                _strip.Items.AddRange(l.BuildViews(BarViewMode.Ribbon).ToArray())
            Next
            _strip.ResumeLayout()
            ResizePanel()
        End Sub

        ''' <summary>Makes the group as wide as its shown buttons (or its caption).</summary>
        Friend Sub ResizePanel()
            Dim w = 8
            For Each it As ToolStripItem In _strip.Items
                If it.Available Then w += it.GetPreferredSize(Size.Empty).Width + it.Margin.Horizontal
            Next
            w = Math.Max(w, TextRenderer.MeasureText(_text, _caption.Font).Width + 8)
            Panel.Width = w
        End Sub
    End Class

    ''' <summary>The quick access toolbar of a ribbon (shown in its header row).</summary>
    Partial Public Class RibbonQuickToolbar
        Friend Sub New(ribbon As RibbonControl)
            ItemLinks = New BarItemLinkCollection(Me)
        End Sub

        Public ReadOnly Property ItemLinks As BarItemLinkCollection
        Public Property ShowCustomizeItem As Boolean = True
    End Class

    ''' <summary>The ribbon: a header row (application menu, quick toolbar, page header items) over a tab per page.</summary>
    Partial Public Class RibbonControl
        Inherits Control
        Implements ISupportInitialize

        Private ReadOnly _tabs As New TabControl() With {.Dock = DockStyle.Fill}
        Private ReadOnly _header As New ToolStrip() With {.Dock = DockStyle.Top, .GripStyle = ToolStripGripStyle.Hidden,
                                                          .Visible = False, .TabStop = False}
        Private _appButton As ToolStripDropDownButton
        Private _initCount As Integer
        Private _minimized As Boolean
        Private _expandedHeight As Integer = 150
        Private _appDropDown As Object
        Private _statusBar As RibbonStatusBar

        Public Event ItemClick As ItemClickEventHandler
        Public Event SelectedPageChanged As EventHandler

        Public Sub New()
            Pages = New RibbonPageCollection(Me)
            Items = New BarItemCollection(Sub(it) it.Ribbon = Me)
            Toolbar = New RibbonQuickToolbar(Me)
            PageHeaderItemLinks = New BarItemLinkCollection(Me)
            ExpandCollapseItem = New BarButtonItem() With {.Name = "ExpandCollapseItem", .Caption = "^"}
            AddHandler ExpandCollapseItem.ItemClick, Sub(s, e) Minimized = Not Minimized
            AddHandler Toolbar.ItemLinks.Changed, Sub(s, e) RebuildHeader()
            AddHandler PageHeaderItemLinks.Changed, Sub(s, e) RebuildHeader()
            AddHandler _tabs.SelectedIndexChanged, Sub(s, e) RaiseEvent SelectedPageChanged(Me, EventArgs.Empty)
            ' Any mouse press on the page tabs expands a minimized ribbon for good in this stub,
            ' while DevExpress shows the clicked page as a drop-down and keeps the ribbon
            ' minimized.
            AddHandler _tabs.MouseDown, Sub(s, e) Minimized = False
            Controls.Add(_tabs)
            Controls.Add(_header)
            Dock = DockStyle.Top
            Height = _expandedHeight
        End Sub

        Public ReadOnly Property Pages As RibbonPageCollection
        Public ReadOnly Property Items As BarItemCollection
        Public ReadOnly Property Toolbar As RibbonQuickToolbar
        Public ReadOnly Property PageHeaderItemLinks As BarItemLinkCollection
        Public ReadOnly Property ExpandCollapseItem As BarButtonItem
        Public ReadOnly Property RepositoryItems As New RepositoryItemCollection()
        Public Property MaxItemId As Integer
        Public Property RibbonStyle As RibbonControlStyle
        Public Property ShowApplicationButton As DevExpress.Utils.DefaultBoolean
        Public Property ShowPageHeadersMode As ShowPageHeadersMode
        Public Property ShowToolbarCustomizeItem As Boolean = True
        Public Property ShowExpandCollapseButton As DevExpress.Utils.DefaultBoolean
        Public Property ShowDisplayOptionsMenuButton As DevExpress.Utils.DefaultBoolean
        Public Property ShowQatLocationSelector As Boolean = True
        Public Property ShowSearchItem As Boolean
        Public Property ToolbarLocation As RibbonQuickAccessToolbarLocation
        Public Property ApplicationButtonText As String
        Public Property ApplicationCaption As String
        Public Property ApplicationDocumentCaption As String
        Public Property ApplicationIcon As Bitmap
        Public Property Images As Object
        Public Property LargeImages As Object
        Public Property AllowMinimizeRibbon As Boolean = True
        Public Property AllowKeyTips As Boolean = True
        Public Property AutoSizeItems As Boolean

        Public ReadOnly Property QuickToolbarItemLinks As BarItemLinkCollection
            Get
                Return Toolbar.ItemLinks
            End Get
        End Property

        Public Property StatusBar As RibbonStatusBar
            Get
                Return _statusBar
            End Get
            Set(value As RibbonStatusBar)
                _statusBar = value
                If value IsNot Nothing Then value.Ribbon = Me
            End Set
        End Property

        ''' <summary>The application menu (a PopupMenu/ApplicationMenu) shown by the button left of the header.</summary>
        Public Property ApplicationButtonDropDownControl As Object
            Get
                Return _appDropDown
            End Get
            Set(value As Object)
                _appDropDown = value
                RebuildHeader()
            End Set
        End Property

        Friend Sub RaiseItemClick(e As ItemClickEventArgs)
            RaiseEvent ItemClick(Me, e)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            _initCount += 1
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            If _initCount > 0 Then _initCount -= 1
            If _initCount = 0 Then
                RebuildTabs()
                RebuildHeader()
            End If
        End Sub

        Public Property SelectedPage As RibbonPage
            Get
                Dim tp = _tabs.SelectedTab
                Return Pages.FirstOrDefault(Function(p) p.TabPage Is tp)
            End Get
            Set(value As RibbonPage)
                If value IsNot Nothing AndAlso _tabs.TabPages.Contains(value.TabPage) Then _tabs.SelectedTab = value.TabPage
            End Set
        End Property

        ''' <summary>Minimized shows only the header and the page tabs.</summary>
        Public Property Minimized As Boolean
            Get
                Return _minimized
            End Get
            Set(value As Boolean)
                If value = _minimized Then Return
                If value Then _expandedHeight = Height
                _minimized = value
                Height = If(value, If(_header.Visible, _header.Height, 0) + _tabs.ItemSize.Height + 6, _expandedHeight)
            End Set
        End Property

        Protected Overrides Sub OnSizeChanged(e As EventArgs)
            MyBase.OnSizeChanged(e)
            If Not _minimized Then _expandedHeight = Height
        End Sub

        ''' <summary>One tab for each visible page, in page order.</summary>
        Friend Sub RebuildTabs()
            If _initCount > 0 Then Return
            Dim sel = SelectedPage
            _tabs.SuspendLayout()
            _tabs.TabPages.Clear()
            For Each p In Pages
                If p.Visible Then _tabs.TabPages.Add(p.TabPage)
            Next
            _tabs.ResumeLayout()
            If sel IsNot Nothing AndAlso sel.Visible Then SelectedPage = sel
        End Sub

        Private Sub RebuildHeader()
            If _initCount > 0 Then Return
            For Each l In Toolbar.ItemLinks.Concat(PageHeaderItemLinks)
                l.ReleaseViews()
            Next
            _header.Items.Clear()
            _appButton = Nothing
            Dim menu = TryCast(_appDropDown, PopupMenu)
            If menu IsNot Nothing AndAlso ShowApplicationButton <> DevExpress.Utils.DefaultBoolean.False Then
                _appButton = New ToolStripDropDownButton(If(String.IsNullOrEmpty(ApplicationButtonText), "Menu", ApplicationButtonText))
                _appButton.DropDown = menu.BuildMenu()
                AddHandler _appButton.DropDownOpening, Sub(s, e) menu.BuildMenu()
                _header.Items.Add(_appButton)
            End If
            For Each l In Toolbar.ItemLinks
                _header.Items.AddRange(l.BuildViews(BarViewMode.Toolbar).ToArray())
            Next
            For Each l In PageHeaderItemLinks
                For Each v In l.BuildViews(BarViewMode.Toolbar)
                    v.Alignment = ToolStripItemAlignment.Right
                    _header.Items.Add(v)
                Next
            Next
            _header.Visible = _header.Items.Count > 0
        End Sub
    End Class

    ''' <summary>The status bar under a ribbon form: its item links in a StatusStrip (static items show their Caption).</summary>
    Partial Public Class RibbonStatusBar
        Inherits Control

        Private ReadOnly _strip As New StatusStrip() With {.Dock = DockStyle.Fill, .SizingGrip = False, .TabStop = False}

        Public Sub New()
            ItemLinks = New BarItemLinkCollection(Me)
            AddHandler ItemLinks.Changed, Sub(s, e) RebuildItems()
            Controls.Add(_strip)
            Dock = DockStyle.Bottom
            Height = 26
        End Sub

        Public ReadOnly Property ItemLinks As BarItemLinkCollection
        Public Property Ribbon As RibbonControl

        Private Sub RebuildItems()
            _strip.SuspendLayout()
            For Each l In ItemLinks
                l.ReleaseViews()
            Next
            _strip.Items.Clear()
            For Each l In ItemLinks
                _strip.Items.AddRange(l.BuildViews(BarViewMode.Status).ToArray())
            Next
            _strip.ResumeLayout()
        End Sub
    End Class

    ''' <summary>The ribbon's application menu: a PopupMenu; the pane settings only hold their values.</summary>
    Partial Public Class ApplicationMenu
        Inherits PopupMenu

        Public Sub New()
        End Sub

        Public Sub New(container As IContainer)
            MyBase.New(container)
        End Sub

        Public Property ShowRightPane As Boolean
        Public Property RightPaneWidth As Integer
        Public Property RightPaneControlContainer As Object
        Public Property BottomPaneControlContainer As Object
    End Class

    ''' <summary>A form with a ribbon at the top and a ribbon status bar at the bottom.</summary>
    Partial Public Class RibbonForm
        Inherits DevExpress.XtraEditors.XtraForm

        Private _ribbon As RibbonControl
        Private _statusBar As RibbonStatusBar

        Public Property AllowFormGlass As DevExpress.Utils.DefaultBoolean

        Public Property Ribbon As RibbonControl
            Get
                Return _ribbon
            End Get
            Set(value As RibbonControl)
                ' Only stores the ribbon: DevExpress RibbonForm merges the ribbon into the form's
                ' title bar, whereas here OnLoad adds it to the form as an ordinary top-docked
                ' control.
                _ribbon = value
            End Set
        End Property

        Public Property StatusBar As RibbonStatusBar
            Get
                Return _statusBar
            End Get
            Set(value As RibbonStatusBar)
                _statusBar = value
                If value IsNot Nothing AndAlso _ribbon IsNot Nothing AndAlso _ribbon.StatusBar Is Nothing Then _ribbon.StatusBar = value
            End Set
        End Property

        ''' <summary>Puts the ribbon and status bar on the form if the designer did not, and lets the MDI area fill what is left.</summary>
        Protected Overrides Sub OnLoad(e As EventArgs)
            If _statusBar IsNot Nothing AndAlso _statusBar.Parent Is Nothing Then Controls.Add(_statusBar)
            If _ribbon IsNot Nothing AndAlso _ribbon.Parent Is Nothing Then Controls.Add(_ribbon)
            Dim client = Controls.OfType(Of MdiClient)().FirstOrDefault()
            If client IsNot Nothing Then client.BringToFront()
            MyBase.OnLoad(e)
        End Sub
    End Class

End Namespace
