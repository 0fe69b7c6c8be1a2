' Stand-in for DevExpress (DevExpress.XtraBars.BarItem and its kinds: BarButtonItem, BarStaticItem,
' BarCheckItem, BarEditItem, BarButtonGroup, RibbonGalleryBarItem): each link of an item is shown as
' Windows Forms ToolStrip items that follow the item's Caption, Enabled and Visibility and raise ItemClick.
Imports DevExpress.XtraEditors.Repository

Namespace DevExpress.XtraBars

    ''' <summary>Where a link is shown: a bar, a ribbon group, a status bar or a drop-down menu.</summary>
    Friend Enum BarViewMode
        Toolbar
        Ribbon
        Status
        Menu
    End Enum

    ''' <summary>Images of an item; they only hold their values (a blank image shows nothing).</summary>
    Partial Public Class BarItemImageOptions
        Private ReadOnly _owner As BarItem
        Private _image As Image
        Private _largeImage As Image

        Friend Sub New(owner As BarItem)
            _owner = owner
        End Sub

        Public Property Image As Image
            Get
                Return _image
            End Get
            Set(value As Image)
                _image = value
                _owner.OnItemChanged()
            End Set
        End Property

        Public Property LargeImage As Image
            Get
                Return _largeImage
            End Get
            Set(value As Image)
                _largeImage = value
                _owner.OnItemChanged()
            End Set
        End Property

        ''' <summary>
        ''' SvgImage, ImageIndex, LargeImageIndex and SvgImageSize are only stored in this stub, and
        ''' no view ever draws them; only Image and LargeImage reach the ToolStrip items. DevExpress
        ''' draws an item's SVG image, or the image at ImageIndex in the manager's image list, as
        ''' its glyph.
        ''' </summary>
        Public Property SvgImage As DevExpress.Utils.Svg.SvgImage
        Public Property ImageIndex As Integer = -1
        Public Property LargeImageIndex As Integer = -1
        Public Property SvgImageSize As Size
    End Class

    ''' <summary>Base of every bar/ribbon item: caption, state, images and the ItemClick event.</summary>
    Partial Public Class BarItem
        Inherits Component

        Private _caption As String = ""
        Private _enabled As Boolean = True
        Private _visibility As BarItemVisibility = BarItemVisibility.Always
        Private _hint As String = ""
        Private _paintStyle As BarItemPaintStyle = BarItemPaintStyle.Standard
        Friend ReadOnly LinkList As New List(Of BarItemLink)

        Public Sub New()
            ImageOptions = New BarItemImageOptions(Me)
        End Sub

        Public Property Id As Integer
        Public Property Name As String = ""
        Public Property Tag As Object
        ''' <summary>
        ''' SuperTip is only stored in this stub, and hovering shows just the plain Hint text as a
        ''' ToolTipText. DevExpress shows the SuperToolTip when the pointer rests on the item.
        ''' </summary>
        Public Property SuperTip As DevExpress.Utils.SuperToolTip
        Public Property Border As DevExpress.XtraEditors.Controls.BorderStyles
        Public ReadOnly Property ImageOptions As BarItemImageOptions
        Public Property Manager As BarManager
        Public Property Ribbon As Global.DevExpress.XtraBars.Ribbon.RibbonControl

        Public Event ItemClick As ItemClickEventHandler

        Public Property Caption As String
            Get
                Return _caption
            End Get
            Set(value As String)
                _caption = If(value, "")
                OnItemChanged()
            End Set
        End Property

        Public Property Enabled As Boolean
            Get
                Return _enabled
            End Get
            Set(value As Boolean)
                _enabled = value
                OnItemChanged()
            End Set
        End Property

        Public Property Visibility As BarItemVisibility
            Get
                Return _visibility
            End Get
            Set(value As BarItemVisibility)
                _visibility = value
                OnItemChanged()
            End Set
        End Property

        Public Property Hint As String
            Get
                Return _hint
            End Get
            Set(value As String)
                _hint = If(value, "")
                OnItemChanged()
            End Set
        End Property

        Public Property PaintStyle As BarItemPaintStyle
            Get
                Return _paintStyle
            End Get
            Set(value As BarItemPaintStyle)
                _paintStyle = value
                OnItemChanged()
            End Set
        End Property

        Public Property Glyph As Image
            Get
                Return ImageOptions.Image
            End Get
            Set(value As Image)
                ImageOptions.Image = value
            End Set
        End Property

        Public Property LargeGlyph As Image
            Get
                Return ImageOptions.LargeImage
            End Get
            Set(value As Image)
                ImageOptions.LargeImage = value
            End Set
        End Property

        ''' <summary>The links that show this item (bars, ribbon groups, menus).</summary>
        Public ReadOnly Property Links As System.Collections.ObjectModel.ReadOnlyCollection(Of BarItemLink)
            Get
                Return LinkList.AsReadOnly()
            End Get
        End Property

        ''' <summary>Clicks the item as the user would.</summary>
        Public Sub PerformClick()
            OnClick(If(LinkList.Count > 0, LinkList(0), Nothing))
        End Sub

        Protected Friend Overridable Sub OnClick(link As BarItemLink)
            If Not Enabled Then Return
            RaiseClick(link)
        End Sub

        ''' <summary>Raises ItemClick here, then on the bar manager and the ribbon the item belongs to.</summary>
        Protected Sub RaiseClick(link As BarItemLink)
            Dim e As New ItemClickEventArgs(Me, link)
            RaiseEvent ItemClick(Me, e)
            Dim mgr = Manager
            If mgr Is Nothing AndAlso link IsNot Nothing Then mgr = link.OwnerManager
            If mgr IsNot Nothing Then mgr.RaiseItemClick(e)
            If Ribbon IsNot Nothing Then Ribbon.RaiseItemClick(e)
        End Sub

        ''' <summary>Shows a new caption, state or image in every link.</summary>
        Protected Friend Sub OnItemChanged()
            For Each l In LinkList.ToArray()
                l.UpdateViews()
            Next
        End Sub

        ''' <summary>True when the item is meant to be seen (Visibility Always or OnlyInRuntime).</summary>
        Friend ReadOnly Property IsVisibleAtRuntime As Boolean
            Get
                ' OnlyInCustomizing always counts as hidden in this stub because it has no
                ' customization mode. DevExpress shows such items while the user is customizing
                ' the bars.
                Return _visibility = BarItemVisibility.Always OrElse _visibility = BarItemVisibility.OnlyInRuntime
            End Get
        End Property

        ''' <summary>Makes the ToolStrip items that show one link of this item.</summary>
        Friend Overridable Function CreateViews(link As BarItemLink, mode As BarViewMode) As List(Of ToolStripItem)
            Dim v As ToolStripItem
            If mode = BarViewMode.Menu Then
                v = New ToolStripMenuItem()
            Else
                v = New ToolStripButton()
            End If
            AddHandler v.Click, Sub(s, e) OnClick(link)
            Return New List(Of ToolStripItem) From {v}
        End Function

        ''' <summary>Brings one view of a link up to date with the item.</summary>
        Friend Overridable Sub UpdateView(link As BarItemLink, view As ToolStripItem)
            view.Available = link.IsShown
            view.Enabled = Enabled
            If TypeOf view Is ToolStripSeparator OrElse TypeOf view Is ToolStripControlHost Then Return
            view.Text = Caption
            view.ToolTipText = Hint
            Dim img As Image = Nothing
            If link.Mode = BarViewMode.Ribbon Then
                img = If(ImageOptions.LargeImage, ImageOptions.Image)
            ElseIf PaintStyle <> BarItemPaintStyle.Caption Then
                img = If(ImageOptions.Image, ImageOptions.LargeImage)
            End If
            view.Image = img
            view.DisplayStyle = If(img Is Nothing, ToolStripItemDisplayStyle.Text, ToolStripItemDisplayStyle.ImageAndText)
            If link.Mode = BarViewMode.Ribbon Then
                view.TextImageRelation = TextImageRelation.ImageAboveText
                view.ImageScaling = ToolStripItemImageScaling.None
            End If
        End Sub
    End Class

    Partial Public Class BarButtonItem
        Inherits BarItem

        Public Sub New()
        End Sub

        Public Sub New(manager As BarManager, caption As String)
            Me.Caption = caption
            If manager IsNot Nothing Then manager.Items.Add(Me)
        End Sub
    End Class

    ''' <summary>A text in a bar or status bar (a label).</summary>
    Partial Public Class BarStaticItem
        Inherits BarItem

        Friend Overrides Function CreateViews(link As BarItemLink, mode As BarViewMode) As List(Of ToolStripItem)
            Dim v As ToolStripItem
            If mode = BarViewMode.Menu Then
                v = New ToolStripMenuItem()
            ElseIf mode = BarViewMode.Status Then
                v = New ToolStripStatusLabel()
            Else
                v = New ToolStripLabel()
            End If
            AddHandler v.Click, Sub(s, e) OnClick(link)
            Return New List(Of ToolStripItem) From {v}
        End Function
    End Class

    ''' <summary>A toggle button; a click flips Checked and raises CheckedChanged, then ItemClick.</summary>
    Partial Public Class BarCheckItem
        Inherits BarItem

        Private _checked As Boolean

        Public Event CheckedChanged As ItemClickEventHandler

        Public Sub New()
        End Sub

        Public Sub New(manager As BarManager)
            If manager IsNot Nothing Then manager.Items.Add(Me)
        End Sub

        Public Sub New(manager As BarManager, checked As Boolean)
            Me.New(manager)
            _checked = checked
        End Sub

        Public Property Checked As Boolean
            Get
                Return _checked
            End Get
            Set(value As Boolean)
                SetChecked(value, Nothing)
            End Set
        End Property

        Private Sub SetChecked(value As Boolean, link As BarItemLink)
            If value = _checked Then Return
            _checked = value
            OnItemChanged()
            RaiseEvent CheckedChanged(Me, New ItemClickEventArgs(Me, link))
        End Sub

        Protected Friend Overrides Sub OnClick(link As BarItemLink)
            If Not Enabled Then Return
            SetChecked(Not _checked, link)
            RaiseClick(link)
        End Sub

        Friend Overrides Sub UpdateView(link As BarItemLink, view As ToolStripItem)
            MyBase.UpdateView(link, view)
            If TypeOf view Is ToolStripButton Then DirectCast(view, ToolStripButton).Checked = _checked
            If TypeOf view Is ToolStripMenuItem Then DirectCast(view, ToolStripMenuItem).Checked = _checked
        End Sub
    End Class

    ''' <summary>An editor in a bar: its Edit (a repository item) makes the in-place editor; EditValue follows it.</summary>
    Partial Public Class BarEditItem
        Inherits BarItem

        Private _edit As RepositoryItem
        Private _editValue As Object
        Private _syncing As Boolean
        Private _width As Integer = 100

        Public Event EditValueChanged As EventHandler

        Public Property Edit As RepositoryItem
            Get
                Return _edit
            End Get
            Set(value As RepositoryItem)
                _edit = value
                For Each l In LinkList.ToArray()
                    l.RequestRebuild()
                Next
            End Set
        End Property

        Public Property Width As Integer
            Get
                Return _width
            End Get
            Set(value As Integer)
                _width = value
                For Each l In LinkList.ToArray()
                    If l.Editor IsNot Nothing Then l.Editor.Width = EditorWidth(l)
                Next
            End Set
        End Property

        Public Property EditWidth As Integer
            Get
                Return Width
            End Get
            Set(value As Integer)
                Width = value
            End Set
        End Property

        Public Property EditValue As Object
            Get
                Return _editValue
            End Get
            Set(value As Object)
                If Object.Equals(_editValue, value) Then Return
                _editValue = value
                PushValueToEditors()
                RaiseEvent EditValueChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Private Sub PushValueToEditors()
            _syncing = True
            Try
                For Each l In LinkList.ToArray()
                    Dim ed = TryCast(l.Editor, DevExpress.XtraEditors.BaseEdit)
                    If ed IsNot Nothing Then ed.EditValue = _editValue
                Next
            Finally
                _syncing = False
            End Try
        End Sub

        Private Function EditorWidth(link As BarItemLink) As Integer
            If link.Width > 0 Then Return link.Width
            Return If(_width > 0, _width, 100)
        End Function

        Friend Overrides Function CreateViews(link As BarItemLink, mode As BarViewMode) As List(Of ToolStripItem)
            Dim views As New List(Of ToolStripItem)
            If Caption <> "" Then
                Dim lbl As New ToolStripLabel()
                views.Add(lbl)
            End If
            Dim ed As DevExpress.XtraEditors.BaseEdit = Nothing
            If _edit IsNot Nothing Then ed = _edit.CreateEditor()
            If ed IsNot Nothing Then
                ed.Width = EditorWidth(link)
                ed.EditValue = _editValue
                AddHandler ed.EditValueChanged,
                    Sub(s, e)
                        If _syncing Then Return
                        EditValue = ed.EditValue
                    End Sub
                AddHandler ed.Click, Sub(s, e) OnClick(link)
                link.Editor = ed
                Dim host As New ToolStripControlHost(ed) With {.AutoSize = False, .Width = ed.Width}
                views.Add(host)
            End If
            Return views
        End Function

        Friend Overrides Sub UpdateView(link As BarItemLink, view As ToolStripItem)
            If TypeOf view Is ToolStripLabel Then
                MyBase.UpdateView(link, view)
                view.Image = Nothing
                view.DisplayStyle = ToolStripItemDisplayStyle.Text
            Else
                view.Available = link.IsShown
                view.Enabled = Enabled
            End If
        End Sub
    End Class

    ''' <summary>A group of buttons shown side by side: its links are shown in place of the group.</summary>
    Partial Public Class BarButtonGroup
        Inherits BarItem

        Public Sub New()
            ItemLinks = New BarItemLinkCollection(Me)
            AddHandler ItemLinks.Changed, Sub(s, e)
                                              For Each l In LinkList.ToArray()
                                                  l.RequestRebuild()
                                              Next
                                          End Sub
        End Sub

        Public ReadOnly Property ItemLinks As BarItemLinkCollection

        Friend Overrides Function CreateViews(link As BarItemLink, mode As BarViewMode) As List(Of ToolStripItem)
            Dim views As New List(Of ToolStripItem)
            For Each inner In ItemLinks
                views.AddRange(inner.BuildViews(mode))
            Next
            Return views
        End Function

        Friend Overrides Sub UpdateView(link As BarItemLink, view As ToolStripItem)
            For Each inner In ItemLinks
                If inner.Views.Contains(view) Then
                    inner.Item.UpdateView(inner, view)
                    If Not link.IsShown Then view.Available = False
                    Return
                End If
            Next
        End Sub
    End Class

    ''' <summary>The skin gallery item of the ribbon: holds its settings, shown as its caption.</summary>
    Partial Public Class RibbonGalleryBarItem
        Inherits BarItem
    End Class

End Namespace
