' Stand-in for DevExpress (DevExpress.XtraBars.BarItemLink, the ItemLinks collections, LinkPersistInfo and
' LinksInfo): a link puts one item in one bar, ribbon group, status bar or menu.
Namespace DevExpress.XtraBars

    ''' <summary>One appearance of an item in a bar, group, status bar or menu.</summary>
    Partial Public Class BarItemLink
        Private _beginGroup As Boolean
        Private _visible As Boolean = True
        Private _width As Integer

        Friend Owner As BarItemLinkCollection
        Friend Mode As BarViewMode
        Friend ReadOnly Views As New List(Of ToolStripItem)
        ''' <summary>The in-place editor of a BarEditItem link.</summary>
        Friend Editor As Control

        Friend Sub New(item As BarItem, owner As BarItemLinkCollection)
            Me.Item = item
            Me.Owner = owner
        End Sub

        Public ReadOnly Property Item As BarItem

        Public ReadOnly Property Caption As String
            Get
                Return Item.Caption
            End Get
        End Property

        Public Property BeginGroup As Boolean
            Get
                Return _beginGroup
            End Get
            Set(value As Boolean)
                If value = _beginGroup Then Return
                _beginGroup = value
                RequestRebuild()
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value
                UpdateViews()
            End Set
        End Property

        Public Property Width As Integer
            Get
                Return _width
            End Get
            Set(value As Integer)
                _width = value
                If Editor IsNot Nothing AndAlso value > 0 Then Editor.Width = value
            End Set
        End Property

        ''' <summary>The bar this link is on (Nothing for ribbon groups and menus).</summary>
        Public ReadOnly Property Bar As Bar
            Get
                If Owner Is Nothing Then Return Nothing
                Return TryCast(Owner.OwnerObject, Bar)
            End Get
        End Property

        ''' <summary>True when the user is meant to see this link.</summary>
        Friend ReadOnly Property IsShown As Boolean
            Get
                Return _visible AndAlso Item.IsVisibleAtRuntime
            End Get
        End Property

        Friend ReadOnly Property OwnerManager As BarManager
            Get
                If Owner Is Nothing Then Return Nothing
                Dim b = TryCast(Owner.OwnerObject, Bar)
                If b IsNot Nothing Then Return b.Manager
                Dim pm = TryCast(Owner.OwnerObject, PopupMenu)
                If pm IsNot Nothing Then Return pm.Manager
                Return Nothing
            End Get
        End Property

        ''' <summary>Asks the bar/group/menu holding this link to build its items again.</summary>
        Friend Sub RequestRebuild()
            If Owner IsNot Nothing Then Owner.RaiseChanged()
        End Sub

        ''' <summary>Makes the ToolStrip items that show this link (a separator first when BeginGroup).</summary>
        Friend Function BuildViews(mode As BarViewMode) As List(Of ToolStripItem)
            ReleaseViews()
            Me.Mode = mode
            If _beginGroup Then Views.Add(New ToolStripSeparator())
            Views.AddRange(Item.CreateViews(Me, mode))
            UpdateViews()
            Return New List(Of ToolStripItem)(Views)
        End Function

        Friend Sub UpdateViews()
            If Views.Count = 0 Then Return
            Dim host = Views(0).Owner
            If host IsNot Nothing AndAlso host.IsHandleCreated AndAlso host.InvokeRequired Then
                host.BeginInvoke(New MethodInvoker(AddressOf UpdateViews))
                Return
            End If
            For Each v In Views.ToArray()
                If TypeOf v Is ToolStripSeparator Then
                    v.Available = IsShown
                Else
                    Item.UpdateView(Me, v)
                End If
            Next
            If Owner IsNot Nothing Then Owner.RaiseViewsUpdated()
        End Sub

        Friend Sub ReleaseViews()
            For Each v In Views.ToArray()
                v.Dispose()
            Next
            Views.Clear()
            Editor = Nothing
        End Sub
    End Class

    ''' <summary>The links of a bar, ribbon group, status bar, button group or menu.</summary>
    Partial Public Class BarItemLinkCollection
        Implements IEnumerable(Of BarItemLink)

        Private ReadOnly _links As New List(Of BarItemLink)

        ''' <summary>The bar, group or menu that shows these links.</summary>
        Friend ReadOnly OwnerObject As Object

        ''' <summary>Raised when links are added or removed (the owner builds its items again).</summary>
        Friend Event Changed As EventHandler

        Friend Sub New(owner As Object)
            OwnerObject = owner
        End Sub

        ''' <summary>Raised after a link shows a new caption or state (the owner may resize).</summary>
        Friend Event ViewsUpdated As EventHandler

        Friend Sub RaiseChanged()
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        Friend Sub RaiseViewsUpdated()
            RaiseEvent ViewsUpdated(Me, EventArgs.Empty)
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return _links.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As BarItemLink
            Get
                Return _links(index)
            End Get
        End Property

        Public Function Add(item As BarItem) As BarItemLink
            Return Insert(_links.Count, item)
        End Function

        Public Function Add(item As BarItem, beginGroup As Boolean) As BarItemLink
            Dim link = MakeLink(item)
            link.BeginGroupQuiet(beginGroup)
            _links.Add(link)
            RaiseChanged()
            Return link
        End Function

        Public Sub AddRange(items As BarItem())
            If items Is Nothing Then Return
            For Each it In items
                If it IsNot Nothing Then _links.Add(MakeLink(it))
            Next
            RaiseChanged()
        End Sub

        Public Function Insert(index As Integer, item As BarItem) As BarItemLink
            Dim link = MakeLink(item)
            _links.Insert(Math.Max(0, Math.Min(index, _links.Count)), link)
            RaiseChanged()
            Return link
        End Function

        Private Function MakeLink(item As BarItem) As BarItemLink
            If item Is Nothing Then Throw New ArgumentNullException(NameOf(item))
            Dim link As New BarItemLink(item, Me)
            item.LinkList.Add(link)
            Return link
        End Function

        ''' <summary>Removes every link of the item.</summary>
        Public Sub Remove(item As BarItem)
            Dim found = _links.Where(Function(l) l.Item Is item).ToList()
            If found.Count = 0 Then Return
            For Each l In found
                Detach(l)
            Next
            RaiseChanged()
        End Sub

        Public Sub Remove(link As BarItemLink)
            If link Is Nothing OrElse Not _links.Contains(link) Then Return
            Detach(link)
            RaiseChanged()
        End Sub

        Public Sub RemoveAt(index As Integer)
            Remove(_links(index))
        End Sub

        Public Sub Clear()
            For Each l In _links.ToArray()
                Detach(l)
            Next
            RaiseChanged()
        End Sub

        Private Sub Detach(link As BarItemLink)
            _links.Remove(link)
            link.Item.LinkList.Remove(link)
            link.ReleaseViews()
            link.Owner = Nothing
        End Sub

        Public Function Contains(link As BarItemLink) As Boolean
            Return _links.Contains(link)
        End Function

        Public Function IndexOf(link As BarItemLink) As Integer
            Return _links.IndexOf(link)
        End Function

        Public Function GetEnumerator() As IEnumerator(Of BarItemLink) Implements IEnumerable(Of BarItemLink).GetEnumerator
            Return _links.ToList().GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    Partial Public Class BarItemLink
        Friend Sub BeginGroupQuiet(value As Boolean)
            _beginGroup = value
        End Sub
    End Class

    ''' <summary>How the designer lists a bar's links.</summary>
    Partial Public Class LinkPersistInfo
        Public Sub New(item As BarItem)
            Me.Item = item
        End Sub

        Public Sub New(item As BarItem, beginGroup As Boolean)
            Me.Item = item
            Me.BeginGroup = beginGroup
        End Sub

        Public Sub New(userDefine As BarLinkUserDefines, item As BarItem, caption As String, beginGroup As Boolean,
                       mostRecentlyUsed As Boolean, visible As Boolean, width As Integer)
            Me.UserDefine = userDefine
            Me.Item = item
            Me.UserCaption = caption
            Me.BeginGroup = beginGroup
            Me.MostRecentlyUsed = mostRecentlyUsed
            Me.Visible = visible
            Me.Width = width
        End Sub

        Public Property Item As BarItem
        Public Property BeginGroup As Boolean
        Public Property UserDefine As BarLinkUserDefines
        Public Property UserCaption As String = ""
        Public Property MostRecentlyUsed As Boolean = True
        Public Property Visible As Boolean = True
        Public Property Width As Integer
    End Class

    ''' <summary>A bar's LinksPersistInfo: each entry added becomes a link in the bar's ItemLinks.</summary>
    Partial Public Class LinksInfo
        Inherits System.Collections.ObjectModel.Collection(Of LinkPersistInfo)

        Private ReadOnly _bar As Bar

        Friend Sub New(bar As Bar)
            _bar = bar
        End Sub

        Public Sub AddRange(infos As LinkPersistInfo())
            If infos Is Nothing Then Return
            For Each info In infos
                Add(info)
            Next
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, info As LinkPersistInfo)
            MyBase.InsertItem(index, info)
            ' Only the Visible setting and a flagged Width reach the new link in this stub.
            ' UserCaption, MostRecentlyUsed and the Caption, Glyph and PaintStyle user flags are
            ' dropped, so a link always shows its item's own caption. In DevExpress, a setting
            ' flagged in UserDefine overrides the item's value for that link.
            If info Is Nothing OrElse info.Item Is Nothing Then Return
            Dim link = _bar.ItemLinks.Add(info.Item, info.BeginGroup)
            If Not info.Visible Then link.Visible = False
            If (info.UserDefine And BarLinkUserDefines.Width) <> 0 AndAlso info.Width > 0 Then link.Width = info.Width
        End Sub
    End Class

End Namespace
