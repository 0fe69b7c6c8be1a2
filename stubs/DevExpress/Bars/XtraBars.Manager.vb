' Stand-in for DevExpress (DevExpress.XtraBars.BarManager, Bar, BarDockControl, PopupMenu and
' DevExpress.XtraBars.Commands.CommandBarGalleryDropDown): each bar is a Windows Forms ToolStrip placed in
' the manager's dock control of its DockStyle (top or bottom of the form).
Imports DevExpress.XtraEditors.Repository

Namespace DevExpress.XtraBars

    ''' <summary>The items of a bar manager or ribbon, in the order the designer added them.</summary>
    Partial Public Class BarItemCollection
        Implements IEnumerable(Of BarItem)

        Private ReadOnly _items As New List(Of BarItem)
        Private ReadOnly _onAdd As Action(Of BarItem)

        Friend Sub New(onAdd As Action(Of BarItem))
            _onAdd = onAdd
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return _items.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As BarItem
            Get
                Return _items(index)
            End Get
        End Property

        Default Public ReadOnly Property Item(name As String) As BarItem
            Get
                Return _items.FirstOrDefault(Function(i) String.Equals(i.Name, name, StringComparison.OrdinalIgnoreCase))
            End Get
        End Property

        Public Sub Add(item As BarItem)
            If item Is Nothing OrElse _items.Contains(item) Then Return
            _items.Add(item)
            If _onAdd IsNot Nothing Then _onAdd(item)
        End Sub

        Public Sub AddRange(items As BarItem())
            If items Is Nothing Then Return
            For Each it In items
                Add(it)
            Next
        End Sub

        Public Sub Remove(item As BarItem)
            _items.Remove(item)
        End Sub

        Public Function Contains(item As BarItem) As Boolean
            Return _items.Contains(item)
        End Function

        Public Function GetEnumerator() As IEnumerator(Of BarItem) Implements IEnumerable(Of BarItem).GetEnumerator
            Return _items.ToList().GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    ''' <summary>The bars of a manager.</summary>
    Partial Public Class BarCollection
        Implements IEnumerable(Of Bar)

        Private ReadOnly _bars As New List(Of Bar)
        Private ReadOnly _manager As BarManager

        Friend Sub New(manager As BarManager)
            _manager = manager
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return _bars.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As Bar
            Get
                Return _bars(index)
            End Get
        End Property

        Default Public ReadOnly Property Item(name As String) As Bar
            Get
                Return _bars.FirstOrDefault(Function(b) String.Equals(b.BarName, name, StringComparison.OrdinalIgnoreCase))
            End Get
        End Property

        Public Sub Add(bar As Bar)
            If bar Is Nothing OrElse _bars.Contains(bar) Then Return
            _bars.Add(bar)
            bar.Manager = _manager
            _manager.RequestLayout()
        End Sub

        Public Sub AddRange(bars As Bar())
            If bars Is Nothing Then Return
            For Each b In bars
                Add(b)
            Next
        End Sub

        Public Sub Remove(bar As Bar)
            If _bars.Remove(bar) Then _manager.RequestLayout()
        End Sub

        Public Function Contains(bar As Bar) As Boolean
            Return _bars.Contains(bar)
        End Function

        Public Function GetEnumerator() As IEnumerator(Of Bar) Implements IEnumerable(Of Bar).GetEnumerator
            Return _bars.ToList().GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    ''' <summary>The dock controls (form edges) a manager puts its bars in.</summary>
    Partial Public Class BarDockControlCollection
        Implements IEnumerable(Of BarDockControl)

        Private ReadOnly _docks As New List(Of BarDockControl)
        Private ReadOnly _manager As BarManager

        Friend Sub New(manager As BarManager)
            _manager = manager
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return _docks.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As BarDockControl
            Get
                Return _docks(index)
            End Get
        End Property

        Public Sub Add(dock As BarDockControl)
            If dock Is Nothing OrElse _docks.Contains(dock) Then Return
            _docks.Add(dock)
            If dock.Manager IsNot _manager Then dock.Manager = _manager
        End Sub

        Public Function Contains(dock As BarDockControl) As Boolean
            Return _docks.Contains(dock)
        End Function

        Public Function GetEnumerator() As IEnumerator(Of BarDockControl) Implements IEnumerable(Of BarDockControl).GetEnumerator
            Return _docks.ToList().GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    ''' <summary>Runs the bars of a form: lays them out in its dock controls and raises ItemClick for any item.</summary>
    Partial Public Class BarManager
        Inherits Component
        Implements ISupportInitialize

        Private _initCount As Integer
        Private _updateCount As Integer
        Private _form As Control

        Public Event ItemClick As ItemClickEventHandler

        Public Sub New()
            Bars = New BarCollection(Me)
            Items = New BarItemCollection(Sub(it) it.Manager = Me)
            DockControls = New BarDockControlCollection(Me)
        End Sub

        Public Sub New(container As IContainer)
            Me.New()
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        Public ReadOnly Property Bars As BarCollection
        Public ReadOnly Property Items As BarItemCollection
        Public ReadOnly Property DockControls As BarDockControlCollection
        Public ReadOnly Property RepositoryItems As New RepositoryItemCollection()
        Public Property MaxItemId As Integer
        ''' <summary>
        ''' Only stored here: the layout places these bars by DockStyle, DockRow and DockCol like
        ''' any other bar, while DevExpress draws the main menu and status bar across their whole
        ''' row.
        ''' </summary>
        Public Property MainMenu As Bar
        Public Property StatusBar As Bar

        Public Property Form As Control
            Get
                Return _form
            End Get
            Set(value As Control)
                _form = value
                RequestLayout()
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
            RequestLayout()
        End Sub

        Public Sub BeginUpdate()
            _updateCount += 1
        End Sub

        Public Sub EndUpdate()
            If _updateCount > 0 Then _updateCount -= 1
            RequestLayout()
        End Sub

        Friend ReadOnly Property IsLoading As Boolean
            Get
                Return _initCount > 0 OrElse _updateCount > 0
            End Get
        End Property

        ''' <summary>Puts every bar in the dock control of its side, unless the designer is still setting things up.</summary>
        Friend Sub RequestLayout()
            If IsLoading OrElse _form Is Nothing Then Return
            LayoutBars()
        End Sub

        Private Shared Function ToDock(style As BarDockStyle) As DockStyle
            Select Case style
                Case BarDockStyle.Top : Return DockStyle.Top
                Case BarDockStyle.Bottom : Return DockStyle.Bottom
                Case BarDockStyle.Left : Return DockStyle.Left
                Case BarDockStyle.Right : Return DockStyle.Right
                Case Else : Return DockStyle.None
            End Select
        End Function

        Private Function FindDock(side As DockStyle, create As Boolean) As BarDockControl
            Dim found = DockControls.FirstOrDefault(Function(d) d.Dock = side)
            If found Is Nothing AndAlso create AndAlso _form IsNot Nothing Then
                found = New BarDockControl() With {.Dock = side, .CausesValidation = False}
                DockControls.Add(found)
                _form.Controls.Add(found)
            End If
            Return found
        End Function

        Private Sub LayoutBars()
            For Each side In {DockStyle.Top, DockStyle.Bottom, DockStyle.Left, DockStyle.Right}
                Dim s = side
                Dim onSide = Bars.Where(Function(b) ToDock(b.DockStyle) = s).
                    OrderBy(Function(b) b.DockRow).ThenBy(Function(b) b.DockCol).ToList()
                Dim dock = FindDock(side, onSide.Count > 0)
                If dock Is Nothing Then Continue For
                dock.SuspendLayout()
                For Each c In dock.Controls.OfType(Of ToolStrip)().ToArray()
                    dock.Controls.Remove(c)
                Next
                ' The last strip added is docked first, so the first row goes in last.
                For i = onSide.Count - 1 To 0 Step -1
                    Dim strip = onSide(i).RealizeStrip()
                    strip.Dock = If(side = DockStyle.Left OrElse side = DockStyle.Right, DockStyle.Left, DockStyle.Top)
                    strip.LayoutStyle = If(side = DockStyle.Left OrElse side = DockStyle.Right,
                                           ToolStripLayoutStyle.VerticalStackWithOverflow,
                                           ToolStripLayoutStyle.HorizontalStackWithOverflow)
                    strip.Visible = onSide(i).Visible
                    If side = DockStyle.Top OrElse side = DockStyle.Bottom Then
                        ' Mono sizes a docked ToolStrip by its text alone; a bar row takes its tallest item.
                        strip.AutoSize = False
                        strip.Height = StripHeight(strip)
                    End If
                    dock.Controls.Add(strip)
                Next
                dock.ResumeLayout(False)
                SizeDock(dock, side, onSide)
            Next
            ' Bars that dock nowhere keep their strip out of sight.
            For Each b In Bars.Where(Function(x) ToDock(x.DockStyle) = DockStyle.None)
                If b.Strip IsNot Nothing AndAlso b.Strip.Parent IsNot Nothing Then b.Strip.Parent.Controls.Remove(b.Strip)
            Next
        End Sub

        Private Shared Sub SizeDock(dock As BarDockControl, side As DockStyle, bars As List(Of Bar))
            Dim total = 0
            For Each b In bars
                If Not b.Visible Then Continue For
                If side = DockStyle.Left OrElse side = DockStyle.Right Then
                    total += b.Strip.GetPreferredSize(Size.Empty).Width
                Else
                    b.Strip.AutoSize = False
                    b.Strip.Height = StripHeight(b.Strip)
                    total += b.Strip.Height
                End If
            Next
            If side = DockStyle.Left OrElse side = DockStyle.Right Then
                dock.Width = total
            Else
                dock.Height = total
            End If
            dock.Visible = total > 0
            dock.PerformLayout()
        End Sub

        Private Shared Function StripHeight(strip As ToolStrip) As Integer
            Dim h = 25
            For Each it As ToolStripItem In strip.Items
                If it.Available Then h = Math.Max(h, it.GetPreferredSize(Size.Empty).Height + it.Margin.Vertical + strip.Padding.Vertical + 2)
            Next
            Return h
        End Function

        ''' <summary>Sizes the dock holding a bar again after its items changed.</summary>
        Friend Sub BarChanged(bar As Bar)
            If IsLoading OrElse bar.Strip Is Nothing Then Return
            Dim dock = TryCast(bar.Strip.Parent, BarDockControl)
            If dock Is Nothing Then Return
            Dim side = ToDock(bar.DockStyle)
            SizeDock(dock, side, Bars.Where(Function(b) ToDock(b.DockStyle) = side).ToList())
        End Sub
    End Class

    ''' <summary>Settings of a bar; they only hold their values.</summary>
    Partial Public Class BarOptions
        Public Property AllowQuickCustomization As Boolean = True
        Public Property DrawDragBorder As Boolean = True
        Public Property UseWholeRow As Boolean
        Public Property MultiLine As Boolean
        Public Property DrawSizeGrip As Boolean
        Public Property AllowCollapse As Boolean
    End Class

    ''' <summary>A toolbar, main menu or status bar of a BarManager, shown as a ToolStrip.</summary>
    Partial Public Class Bar
        Inherits Component

        Private _dockStyle As BarDockStyle = BarDockStyle.Top
        Private _visible As Boolean = True
        Private _text As String = ""
        Private _strip As ToolStrip

        Public Sub New()
            ItemLinks = New BarItemLinkCollection(Me)
            LinksPersistInfo = New LinksInfo(Me)
            AddHandler ItemLinks.Changed, Sub(s, e) RebuildStrip()
            AddHandler ItemLinks.ViewsUpdated, Sub(s, e) If Manager IsNot Nothing Then Manager.BarChanged(Me)
        End Sub

        Public Sub New(manager As BarManager)
            Me.New()
            If manager IsNot Nothing Then manager.Bars.Add(Me)
        End Sub

        Public Sub New(manager As BarManager, name As String)
            Me.New()
            BarName = name
            Text = name
            If manager IsNot Nothing Then manager.Bars.Add(Me)
        End Sub

        Public Property Manager As BarManager
        Public Property BarName As String = ""
        Public Property CanDockStyle As BarCanDockStyle = BarCanDockStyle.All
        Public Property DockCol As Integer
        Public Property DockRow As Integer
        Public Property FloatLocation As Point
        Public ReadOnly Property ItemLinks As BarItemLinkCollection
        Public ReadOnly Property LinksPersistInfo As LinksInfo
        Public ReadOnly Property OptionsBar As New BarOptions()

        Public Property Text As String
            Get
                Return _text
            End Get
            Set(value As String)
                _text = If(value, "")
                If _strip IsNot Nothing Then _strip.Text = _text
            End Set
        End Property

        Public Property DockStyle As BarDockStyle
            Get
                Return _dockStyle
            End Get
            Set(value As BarDockStyle)
                _dockStyle = value
                If Manager IsNot Nothing Then Manager.RequestLayout()
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value
                If _strip IsNot Nothing Then
                    _strip.Visible = value
                    If Manager IsNot Nothing Then Manager.BarChanged(Me)
                End If
            End Set
        End Property

        Public Function AddItem(item As BarItem) As BarItemLink
            Return ItemLinks.Add(item)
        End Function

        Public Sub AddItems(items As BarItem())
            ItemLinks.AddRange(items)
        End Sub

        ''' <summary>The ToolStrip that shows this bar (Nothing until the manager lays it out).</summary>
        Friend ReadOnly Property Strip As ToolStrip
            Get
                Return _strip
            End Get
        End Property

        Friend Function RealizeStrip() As ToolStrip
            If _strip Is Nothing Then
                _strip = New ToolStrip() With {.GripStyle = ToolStripGripStyle.Hidden, .Text = _text,
                                              .Name = If(BarName, ""), .CanOverflow = True, .TabStop = False}
                RebuildStrip()
            End If
            Return _strip
        End Function

        Private Sub RebuildStrip()
            If _strip Is Nothing Then Return
            _strip.SuspendLayout()
            For Each l In ItemLinks
                l.ReleaseViews()
            Next
            _strip.Items.Clear()
            For Each l In ItemLinks
                _strip.Items.AddRange(l.BuildViews(BarViewMode.Toolbar).ToArray())
            Next
            _strip.ResumeLayout()
            If Manager IsNot Nothing Then Manager.BarChanged(Me)
        End Sub
    End Class

    ''' <summary>A form edge that holds the bars docked there (a plain Control; the manager sizes it).</summary>
    Partial Public Class BarDockControl
        Inherits Control

        Private _manager As BarManager

        Public Sub New()
            TabStop = False
        End Sub

        ' The manager sizes the dock and its bars from their items; a form's font scaling leaves them alone.
        Protected Overrides Sub ScaleControl(factor As SizeF, specified As BoundsSpecified)
        End Sub

        Protected Overrides ReadOnly Property ScaleChildren As Boolean
            Get
                Return False
            End Get
        End Property

        Public ReadOnly Property Appearance As New DevExpress.Utils.AppearanceObject()

        Public Property Manager As BarManager
            Get
                Return _manager
            End Get
            Set(value As BarManager)
                _manager = value
                If value IsNot Nothing AndAlso Not value.DockControls.Contains(Me) Then value.DockControls.Add(Me)
            End Set
        End Property
    End Class

    ''' <summary>A context menu of its ItemLinks, shown by ShowPopup.</summary>
    Partial Public Class PopupMenu
        Inherits Component
        Implements ISupportInitialize

        Private _menu As ContextMenuStrip

        Public Sub New()
            ItemLinks = New BarItemLinkCollection(Me)
        End Sub

        Public Sub New(container As IContainer)
            Me.New()
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        Public Sub New(manager As BarManager)
            Me.New()
            Me.Manager = manager
        End Sub

        Public Property Manager As BarManager
        Public Property Ribbon As Global.DevExpress.XtraBars.Ribbon.RibbonControl
        Public Property Name As String = ""
        Public ReadOnly Property ItemLinks As BarItemLinkCollection

        Public Function AddItem(item As BarItem) As BarItemLink
            Return ItemLinks.Add(item)
        End Function

        Public Sub AddItems(items As BarItem())
            ItemLinks.AddRange(items)
        End Sub

        ''' <summary>Builds the menu from the links as they are now.</summary>
        Friend Function BuildMenu() As ContextMenuStrip
            If _menu Is Nothing Then _menu = New ContextMenuStrip()
            For Each l In ItemLinks
                l.ReleaseViews()
            Next
            _menu.Items.Clear()
            For Each l In ItemLinks
                _menu.Items.AddRange(l.BuildViews(BarViewMode.Menu).ToArray())
            Next
            Return _menu
        End Function

        ''' <summary>Shows the menu at a screen point.</summary>
        Public Sub ShowPopup(screenPoint As Point)
            BuildMenu().Show(screenPoint)
        End Sub

        Public Sub ShowPopup(manager As BarManager, screenPoint As Point)
            If manager IsNot Nothing Then Me.Manager = manager
            ShowPopup(screenPoint)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Public Sub HidePopup()
            If _menu IsNot Nothing Then _menu.Close()
        End Sub

        Public ReadOnly Property Visible As Boolean
            Get
                Return _menu IsNot Nothing AndAlso _menu.Visible
            End Get
        End Property
    End Class

End Namespace

Namespace DevExpress.XtraBars.Commands

    ''' <summary>A gallery drop-down of the ribbon's commands; it only holds its settings.</summary>
    Partial Public Class CommandBarGalleryDropDown
        Inherits DevExpress.XtraBars.PopupMenu

        Public Sub New()
        End Sub

        Public Sub New(container As IContainer)
            MyBase.New(container)
        End Sub
    End Class

End Namespace
