' Stand-in for DevExpress (DevExpress.XtraNavBar: NavBarControl, NavBarGroup, NavBarItem, NavBarItemLink,
' NavBarLinkEventArgs): a Windows Forms panel listing each group as a header button and, while the group is
' expanded, its item links as link labels; a click raises the item's (and the control's) LinkClicked.
Namespace DevExpress.XtraNavBar

    Public Delegate Sub NavBarLinkEventHandler(sender As Object, e As NavBarLinkEventArgs)

    Partial Public Class NavBarLinkEventArgs
        Inherits EventArgs

        Public Sub New(link As NavBarItemLink)
            Me.Link = link
        End Sub

        Public ReadOnly Property Link As NavBarItemLink
    End Class

    ''' <summary>An entry the groups link to; LinkClicked is raised for a click on any of its links.</summary>
    Partial Public Class NavBarItem
        Inherits Component

        Private _caption As String = ""

        Public Event LinkClicked As NavBarLinkEventHandler

        Public Sub New()
        End Sub

        Public Sub New(caption As String)
            _caption = If(caption, "")
        End Sub

        Public Property Name As String = ""
        Public Property Tag As Object
        Public Property Hint As String = ""
        Public Property Enabled As Boolean = True
        Friend Property NavBar As NavBarControl

        Public Property Caption As String
            Get
                Return _caption
            End Get
            Set(value As String)
                _caption = If(value, "")
                If NavBar IsNot Nothing Then NavBar.RebuildLater()
            End Set
        End Property

        Friend Sub RaiseLinkClicked(link As NavBarItemLink)
            Dim e As New NavBarLinkEventArgs(link)
            RaiseEvent LinkClicked(Me, e)
            Dim nav = If(link.Group IsNot Nothing, link.Group.NavBar, NavBar)
            If nav IsNot Nothing Then nav.RaiseLinkClicked(e)
        End Sub
    End Class

    ''' <summary>One appearance of an item in a group.</summary>
    Partial Public Class NavBarItemLink
        Public Sub New(item As NavBarItem)
            Me.Item = item
        End Sub

        Public ReadOnly Property Item As NavBarItem
        Public Property Group As NavBarGroup
        Public Property Visible As Boolean = True

        Public ReadOnly Property Caption As String
            Get
                Return Item.Caption
            End Get
        End Property

        Public ReadOnly Property Enabled As Boolean
            Get
                Return Item.Enabled
            End Get
        End Property

        ''' <summary>Clicks the link as the user would.</summary>
        Public Sub PerformClick()
            If Item.Enabled Then Item.RaiseLinkClicked(Me)
        End Sub
    End Class

    Partial Public Class NavLinkCollection
        Implements IEnumerable(Of NavBarItemLink)

        Private ReadOnly _links As New List(Of NavBarItemLink)
        Private ReadOnly _group As NavBarGroup

        Friend Sub New(group As NavBarGroup)
            _group = group
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return _links.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As NavBarItemLink
            Get
                Return _links(index)
            End Get
        End Property

        Public Function Add(item As NavBarItem) As NavBarItemLink
            Dim link As New NavBarItemLink(item)
            Add(link)
            Return link
        End Function

        Public Sub Add(link As NavBarItemLink)
            AddRange({link})
        End Sub

        Public Sub AddRange(links As NavBarItemLink())
            If links Is Nothing Then Return
            For Each l In links
                If l Is Nothing Then Continue For
                l.Group = _group
                _links.Add(l)
            Next
            _group.Changed()
        End Sub

        Public Sub Remove(link As NavBarItemLink)
            If _links.Remove(link) Then _group.Changed()
        End Sub

        Public Function GetEnumerator() As IEnumerator(Of NavBarItemLink) Implements IEnumerable(Of NavBarItemLink).GetEnumerator
            Return _links.ToList().GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    ''' <summary>A heading with the links under it; Expanded shows or hides the links.</summary>
    Partial Public Class NavBarGroup
        Inherits Component

        Private _caption As String = ""
        Private _expanded As Boolean
        Private _visible As Boolean = True

        Public Sub New()
            ItemLinks = New NavLinkCollection(Me)
        End Sub

        Public Sub New(caption As String)
            Me.New()
            _caption = If(caption, "")
        End Sub

        Public ReadOnly Property ItemLinks As NavLinkCollection
        Public Property Name As String = ""
        Public Property Tag As Object
        Public Property NavBar As NavBarControl

        Public Property Caption As String
            Get
                Return _caption
            End Get
            Set(value As String)
                _caption = If(value, "")
                Changed()
            End Set
        End Property

        Public Property Expanded As Boolean
            Get
                Return _expanded
            End Get
            Set(value As Boolean)
                _expanded = value
                Changed()
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value
                Changed()
            End Set
        End Property

        Friend Sub Changed()
            If NavBar IsNot Nothing Then NavBar.RebuildLater()
        End Sub
    End Class

    Partial Public Class NavBarGroupCollection
        Implements IEnumerable(Of NavBarGroup)

        Private ReadOnly _groups As New List(Of NavBarGroup)
        Private ReadOnly _nav As NavBarControl

        Friend Sub New(nav As NavBarControl)
            _nav = nav
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return _groups.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As NavBarGroup
            Get
                Return _groups(index)
            End Get
        End Property

        Public Function Add() As NavBarGroup
            Dim g As New NavBarGroup()
            Add(g)
            Return g
        End Function

        Public Sub Add(group As NavBarGroup)
            AddRange({group})
        End Sub

        Public Sub AddRange(groups As NavBarGroup())
            If groups Is Nothing Then Return
            For Each g In groups
                If g Is Nothing OrElse _groups.Contains(g) Then Continue For
                g.NavBar = _nav
                _groups.Add(g)
            Next
            _nav.RebuildLater()
        End Sub

        Public Sub Remove(group As NavBarGroup)
            If _groups.Remove(group) Then _nav.RebuildLater()
        End Sub

        Public Function GetEnumerator() As IEnumerator(Of NavBarGroup) Implements IEnumerable(Of NavBarGroup).GetEnumerator
            Return _groups.ToList().GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    Partial Public Class NavItemCollection
        Implements IEnumerable(Of NavBarItem)

        Private ReadOnly _items As New List(Of NavBarItem)
        Private ReadOnly _nav As NavBarControl

        Friend Sub New(nav As NavBarControl)
            _nav = nav
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return _items.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As NavBarItem
            Get
                Return _items(index)
            End Get
        End Property

        Public Sub Add(item As NavBarItem)
            AddRange({item})
        End Sub

        Public Sub AddRange(items As NavBarItem())
            If items Is Nothing Then Return
            For Each it In items
                If it Is Nothing OrElse _items.Contains(it) Then Continue For
                it.NavBar = _nav
                _items.Add(it)
            Next
        End Sub

        Public Function GetEnumerator() As IEnumerator(Of NavBarItem) Implements IEnumerable(Of NavBarItem).GetEnumerator
            Return _items.ToList().GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    ''' <summary>Navigation pane settings; they only hold their values.</summary>
    Partial Public Class NavPaneOptions
        Public Property ExpandedWidth As Integer
        Public Property ShowExpandButton As Boolean = True
        Public Property ShowOverflowPanel As Boolean = True
    End Class

    ''' <summary>Lists the groups (header buttons) and, for expanded groups, their links.</summary>
    Partial Public Class NavBarControl
        Inherits Control
        Implements ISupportInitialize

        ''' <summary>
        ''' The DevExpress NavBarControl draws its groups and links itself, through the view it is
        ''' set to use. This stub instead fills this scrolling panel with a real Button for each
        ''' group header and a LinkLabel for each link, and it creates all of them again each time
        ''' it rebuilds.
        ''' </summary>
        Private ReadOnly _body As New Panel() With {.Dock = DockStyle.Fill, .AutoScroll = True}
        Private _initCount As Integer
        Private _activeGroup As NavBarGroup

        Public Event LinkClicked As NavBarLinkEventHandler
        Public Event ActiveGroupChanged As EventHandler

        ' Group headers and link rows keep their sizes when a form scales by its font.
        Protected Overrides ReadOnly Property ScaleChildren As Boolean
            Get
                Return False
            End Get
        End Property

        Public Sub New()
            Groups = New NavBarGroupCollection(Me)
            Items = New NavItemCollection(Me)
            Controls.Add(_body)
        End Sub

        Public ReadOnly Property Groups As NavBarGroupCollection
        Public ReadOnly Property Items As NavItemCollection
        Public ReadOnly Property OptionsNavPane As New NavPaneOptions()

        Public Property ActiveGroup As NavBarGroup
            Get
                Return _activeGroup
            End Get
            Set(value As NavBarGroup)
                If value Is _activeGroup Then Return
                _activeGroup = value
                RaiseEvent ActiveGroupChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Friend Sub RaiseLinkClicked(e As NavBarLinkEventArgs)
            RaiseEvent LinkClicked(Me, e)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            _initCount += 1
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            If _initCount > 0 Then _initCount -= 1
            RebuildLater()
        End Sub

        Public Sub BeginUpdate()
            BeginInit()
        End Sub

        Public Sub EndUpdate()
            EndInit()
        End Sub

        Friend Sub RebuildLater()
            If _initCount > 0 Then Return
            Rebuild()
        End Sub

        ''' <summary>Header buttons and link labels, docked top in reverse so the first group comes first.</summary>
        Private Sub Rebuild()
            Dim rows As New List(Of Control)
            For Each g In Groups
                If Not g.Visible Then Continue For
                Dim grp = g
                Dim header As New Button() With {.Text = g.Caption, .Dock = DockStyle.Top, .Height = 28,
                                                 .TextAlign = ContentAlignment.MiddleLeft, .FlatStyle = FlatStyle.Flat,
                                                 .Font = New Font(Font, FontStyle.Bold), .TabStop = False}
                AddHandler header.Click, Sub(s, e)
                                             ActiveGroup = grp
                                             grp.Expanded = Not grp.Expanded
                                         End Sub
                rows.Add(header)
                If Not g.Expanded Then Continue For
                For Each l In g.ItemLinks
                    If Not l.Visible Then Continue For
                    Dim link = l
                    Dim row As New Panel() With {.Dock = DockStyle.Top, .Height = 24, .Padding = New Padding(16, 4, 0, 0)}
                    Dim lbl As New LinkLabel() With {.Text = l.Caption, .Dock = DockStyle.Fill, .Enabled = l.Item.Enabled,
                                                     .LinkBehavior = LinkBehavior.HoverUnderline, .Tag = l}
                    AddHandler lbl.LinkClicked, Sub(s, e) link.PerformClick()
                    row.Controls.Add(lbl)
                    rows.Add(row)
                Next
            Next
            _body.SuspendLayout()
            For Each c In _body.Controls.Cast(Of Control)().ToArray()
                _body.Controls.Remove(c)
                c.Dispose()
            Next
            For i = rows.Count - 1 To 0 Step -1
                _body.Controls.Add(rows(i))
            Next
            _body.ResumeLayout()
        End Sub
    End Class

End Namespace
