' Stand-in for DevExpress (DevExpress.XtraTab, DevExpress.XtraLayout, DevExpress.XtraSplashScreen): tabs on a Windows
' Forms TabControl; the layout control puts each item's control at the item's place.
Imports DevExpress.Utils

Namespace DevExpress.XtraTab

    Public Enum TabHeaderLocation
        Top = 0
        Bottom = 1
        Left = 2
        Right = 3
    End Enum

    Public Enum TabOrientation
        [Default] = 0
        Horizontal = 1
        Vertical = 2
    End Enum

    Public Delegate Sub TabPageChangedEventHandler(sender As Object, e As TabPageChangedEventArgs)

    Partial Public Class TabPageChangedEventArgs
        Inherits EventArgs
        Public ReadOnly Property PrevPage As XtraTabPage
        Public ReadOnly Property Page As XtraTabPage
        Public Sub New(prevPage As XtraTabPage, page As XtraTabPage)
            Me.PrevPage = prevPage : Me.Page = page
        End Sub
    End Class

    Public Delegate Sub TabPageChangingEventHandler(sender As Object, e As TabPageChangingEventArgs)

    Partial Public Class TabPageChangingEventArgs
        Inherits TabPageChangedEventArgs
        Public Property Cancel As Boolean
        Public Sub New(prevPage As XtraTabPage, page As XtraTabPage)
            MyBase.New(prevPage, page)
        End Sub
    End Class

    Partial Public Class PageAppearance
        Public ReadOnly Property Header As New AppearanceObject()
        Public ReadOnly Property HeaderActive As New AppearanceObject()
        Public ReadOnly Property PageClient As New AppearanceObject()
    End Class

    ''' <summary>A tab page.</summary>
    Partial Public Class XtraTabPage
        Inherits TabPage

        Public ReadOnly Property Appearance As New PageAppearance()
        Public Property ImageOptions As New DevExpress.XtraEditors.GroupCaptionImageOptions()
        Public Property ShowCloseButton As DefaultBoolean = DefaultBoolean.Default
        Public Property Tooltip As String = ""
        Private _pageVisible As Boolean = True
        Friend HiddenFrom As XtraTabControl

        Public Sub New()
            AddHandler Appearance.PageClient.Changed, Sub(s, e) Appearance.PageClient.ApplyTo(Me)
        End Sub

        ''' <summary>
        ''' Setting False here takes the page out of TabPages, and setting True appends it again at
        ''' the end. DevExpress does otherwise: a hidden page stays in TabPages at its index and
        ''' only its header is hidden.
        ''' </summary>
        Public Property PageVisible As Boolean
            Get
                Return _pageVisible
            End Get
            Set(value As Boolean)
                If _pageVisible = value Then Return
                _pageVisible = value
                Dim tc = If(TryCast(Parent, XtraTabControl), HiddenFrom)
                If tc Is Nothing Then Return
                If value Then
                    HiddenFrom = Nothing
                    If Not tc.TabPages.Contains(Me) Then tc.TabPages.Add(Me)
                Else
                    HiddenFrom = tc
                    tc.TabPages.Remove(Me)
                End If
            End Set
        End Property

        Public Property PageEnabled As Boolean
            Get
                Return Enabled
            End Get
            Set(value As Boolean)
                Enabled = value
            End Set
        End Property
    End Class

    ''' <summary>Tab pages on a Windows Forms TabControl.</summary>
    Partial Public Class XtraTabControl
        Inherits TabControl
        Implements ISupportInitialize

        Private _lastPage As XtraTabPage
        Private _headerLocation As TabHeaderLocation = TabHeaderLocation.Top

        Public Event SelectedPageChanged As TabPageChangedEventHandler
        Public Event SelectedPageChanging As TabPageChangingEventHandler
        ''' <summary>
        ''' This stub never raises this event, and ShowCloseButton draws no button. DevExpress
        ''' raises it when a page's close button is clicked.
        ''' </summary>
        Public Event CloseButtonClick As EventHandler

        Public Property HeaderOrientation As TabOrientation = TabOrientation.Default
        ''' <summary>
        ''' This stub stores the value but never applies it, so the headers always show. In
        ''' DevExpress, False hides the tab headers.
        ''' </summary>
        Public Property ShowTabHeader As DefaultBoolean = DefaultBoolean.Default
        Public Property ClosePageButtonShowMode As Object
        Public ReadOnly Property AppearancePage As New PageAppearance()
        Public ReadOnly Property LookAndFeel As New DevExpress.LookAndFeel.UserLookAndFeel()

        Public Property HeaderLocation As TabHeaderLocation
            Get
                Return _headerLocation
            End Get
            Set(value As TabHeaderLocation)
                _headerLocation = value
                Select Case value
                    Case TabHeaderLocation.Bottom : Alignment = TabAlignment.Bottom
                    Case TabHeaderLocation.Left : Alignment = TabAlignment.Left
                    Case TabHeaderLocation.Right : Alignment = TabAlignment.Right
                    Case Else : Alignment = TabAlignment.Top
                End Select
            End Set
        End Property

        Public Property SelectedTabPage As XtraTabPage
            Get
                Return TryCast(SelectedTab, XtraTabPage)
            End Get
            Set(value As XtraTabPage)
                If value IsNot Nothing AndAlso TabPages.Contains(value) Then SelectedTab = value
            End Set
        End Property

        Public Property SelectedTabPageIndex As Integer
            Get
                Return SelectedIndex
            End Get
            Set(value As Integer)
                SelectedIndex = value
            End Set
        End Property

        Protected Overrides Sub OnSelecting(e As TabControlCancelEventArgs)
            MyBase.OnSelecting(e)
            Dim ce As New TabPageChangingEventArgs(_lastPage, TryCast(e.TabPage, XtraTabPage))
            RaiseEvent SelectedPageChanging(Me, ce)
            If ce.Cancel Then e.Cancel = True
        End Sub

        Protected Overrides Sub OnSelectedIndexChanged(e As EventArgs)
            MyBase.OnSelectedIndexChanged(e)
            Dim page = SelectedTabPage
            If page Is _lastPage Then Return
            Dim prev = _lastPage
            _lastPage = page
            RaiseEvent SelectedPageChanged(Me, New TabPageChangedEventArgs(prev, page))
        End Sub

        Protected Overrides Sub OnControlAdded(e As ControlEventArgs)
            MyBase.OnControlAdded(e)
            If _lastPage Is Nothing Then _lastPage = SelectedTabPage
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            _lastPage = SelectedTabPage
        End Sub
    End Class

End Namespace

Namespace DevExpress.XtraLayout

    Partial Public Class OptionsCustomizationForm
        Public Property DesignTimeCustomizationFormPositionAndSize As Rectangle
        Public Property ShowPropertyGrid As Boolean
    End Class

    ''' <summary>An item of a layout: a place (Location, Size) in its group.</summary>
    Partial Public Class BaseLayoutItem
        Inherits Component
        Implements ISupportInitialize

        Public Property Name As String = ""
        Public Property Text As String = ""
        Public Property TextVisible As Boolean = True
        Public Property TextSize As Size = Size.Empty
        Public Property Location As Point
        Public Property Size As Size
        Public Property AllowHotTrack As Boolean
        Public Property Visibility As Object
        Public Property Padding As Object
        Public Property Spacing As Object
        Public Property CustomizationFormText As String = ""
        Public Property MaxSize As Size
        Public Property MinSize As Size
        Public Property SizeConstraintsType As Object
        Public Property TextLocation As Object
        Public Property TextAlignMode As Object
        Public ReadOnly Property AppearanceItemCaption As New AppearanceObject()
        Public Property Parent As LayoutControlGroup

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Public ReadOnly Property Bounds As Rectangle
            Get
                Return New Rectangle(Location, Size)
            End Get
        End Property
    End Class

    ''' <summary>An item holding a control.</summary>
    Partial Public Class LayoutControlItem
        Inherits BaseLayoutItem
        Public Property Control As Control
    End Class

    Partial Public Class EmptySpaceItem
        Inherits BaseLayoutItem
        Public Sub New()
            TextVisible = False
        End Sub
    End Class

    Partial Public Class LayoutItemCollection
        Inherits System.Collections.ObjectModel.Collection(Of BaseLayoutItem)
        Friend Owner As LayoutControlGroup
        Public Sub AddRange(items As BaseLayoutItem())
            If items Is Nothing Then Return
            For Each it In items
                Add(it)
            Next
        End Sub
        Protected Overrides Sub InsertItem(index As Integer, item As BaseLayoutItem)
            MyBase.InsertItem(index, item)
            If item IsNot Nothing Then item.Parent = Owner
        End Sub
    End Class

    ''' <summary>A group of layout items.</summary>
    Partial Public Class LayoutControlGroup
        Inherits BaseLayoutItem

        Public ReadOnly Property Items As New LayoutItemCollection()
        Public Property GroupBordersVisible As Boolean = True
        Public Property EnableIndentsWithoutBorders As DefaultBoolean = DefaultBoolean.Default
        Public Property LayoutMode As Object
        Public Property DefaultLayoutType As Object
        Public ReadOnly Property AppearanceGroup As New AppearanceObject()

        Public Sub New()
            Items.Owner = Me
            TextVisible = False
        End Sub

        Public Function AddItem() As LayoutControlItem
            Dim it As New LayoutControlItem()
            Items.Add(it)
            Return it
        End Function

        Public Function AddItem(text As String, control As Control) As LayoutControlItem
            Dim it As New LayoutControlItem() With {.Text = text, .Control = control}
            Items.Add(it)
            Return it
        End Function
    End Class

    ''' <summary>Puts each item's control at the item's place (and the item's caption to its left).</summary>
    Partial Public Class LayoutControl
        Inherits Panel
        Implements ISupportInitialize

        Private _root As LayoutControlGroup
        Public ReadOnly Property OptionsCustomizationForm As New OptionsCustomizationForm()
        Public ReadOnly Property Appearance As New AppearanceObject()
        Public ReadOnly Property LookAndFeel As New DevExpress.LookAndFeel.UserLookAndFeel()
        Public Property AllowCustomization As Boolean
        Public Property OptionsView As Object

        Public Property Root As LayoutControlGroup
            Get
                If _root Is Nothing Then _root = New LayoutControlGroup() With {.Name = "Root"}
                Return _root
            End Get
            Set(value As LayoutControlGroup)
                _root = value
                PerformLayout()
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            PerformLayout()
        End Sub

        Public Sub BeginUpdate()
            SuspendLayout()
        End Sub

        Public Sub EndUpdate()
            ResumeLayout(True)
        End Sub

        Private Iterator Function AllItems(g As LayoutControlGroup, origin As Point) As IEnumerable(Of Tuple(Of BaseLayoutItem, Rectangle))
            For Each it In g.Items
                Dim r As New Rectangle(origin.X + it.Location.X, origin.Y + it.Location.Y, it.Size.Width, it.Size.Height)
                Yield Tuple.Create(it, r)
                Dim sub1 = TryCast(it, LayoutControlGroup)
                If sub1 IsNot Nothing Then
                    Dim inset = If(sub1.GroupBordersVisible, 24, 0)
                    For Each t In AllItems(sub1, New Point(r.X + If(sub1.GroupBordersVisible, 4, 0), r.Y + inset))
                        Yield t
                    Next
                End If
            Next
        End Function

        Public Sub New()
            AutoScroll = True
        End Sub

        ' The items scale with the form's font, as the controls in them do.
        Protected Overrides Sub ScaleControl(factor As SizeF, specified As BoundsSpecified)
            MyBase.ScaleControl(factor, specified)
            Dim sc = Function(s As Size) New Size(CInt(s.Width * factor.Width), CInt(s.Height * factor.Height))
            For Each it In AllItems(Root, Point.Empty).Select(Function(t) t.Item1).Concat({Root}).ToList()
                it.Location = New Point(CInt(it.Location.X * factor.Width), CInt(it.Location.Y * factor.Height))
                it.Size = sc(it.Size)
                it.TextSize = sc(it.TextSize)
            Next
        End Sub

        ' The root fills the client area: the items stretch to its width, and the empty space items give or take the height
        ' it lacks or leaves over (down to nothing; what still does not fit scrolls).
        Private Function Fit(r As Rectangle) As Rectangle
            Dim sx = If(Root.Size.Width > 0, CSng(ClientSize.Width) / Root.Size.Width, 1.0F)
            Dim empties = AllItems(Root, Point.Empty).Where(Function(t) TypeOf t.Item1 Is EmptySpaceItem).Select(Function(t) t.Item2).ToList()
            Dim e = empties.Sum(Function(x) x.Height)
            Dim d = If(e > 0 AndAlso Root.Size.Height > 0, Math.Max(ClientSize.Height - Root.Size.Height, -e), 0)
            Dim fy = Function(y As Integer) y + If(e > 0, CInt(CLng(d) * empties.Sum(Function(x) Math.Max(0, Math.Min(y, x.Bottom) - x.Top)) \ e), 0)
            Return New Rectangle(CInt(r.X * sx) + AutoScrollPosition.X, fy(r.Y) + AutoScrollPosition.Y, CInt(r.Width * sx), fy(r.Bottom) - fy(r.Y))
        End Function

        Private Function CaptionWidth(it As BaseLayoutItem) As Integer
            If Not it.TextVisible OrElse String.IsNullOrEmpty(it.Text) OrElse TypeOf it Is LayoutControlGroup Then Return 0
            If it.TextSize.Width > 0 Then Return it.TextSize.Width + 5
            Return TextRenderer.MeasureText(it.Text, Font).Width + 5
        End Function

        Protected Overrides Sub OnLayout(levent As LayoutEventArgs)
            MyBase.OnLayout(levent)
            If _root Is Nothing Then Return
            For Each t In AllItems(_root, Point.Empty)
                Dim lci = TryCast(t.Item1, LayoutControlItem)
                If lci Is Nothing OrElse lci.Control Is Nothing Then Continue For
                Dim r = Fit(t.Item2)
                Dim cw = CaptionWidth(lci)
                r = New Rectangle(r.X + cw + 2, r.Y + 2, Math.Max(0, r.Width - cw - 4), Math.Max(0, r.Height - 4))
                If lci.Control.Bounds <> r Then lci.Control.Bounds = r
            Next
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            If _root Is Nothing Then Return
            For Each t In AllItems(_root, Point.Empty)
                Dim r = Fit(t.Item2)
                Dim cw = CaptionWidth(t.Item1)
                If cw > 0 Then TextRenderer.DrawText(e.Graphics, t.Item1.Text, Font, New Rectangle(r.X + 2, r.Y, cw, r.Height), ForeColor, TextFormatFlags.VerticalCenter Or TextFormatFlags.Left)
                Dim g = TryCast(t.Item1, LayoutControlGroup)
                If g IsNot Nothing AndAlso g.GroupBordersVisible Then
                    e.Graphics.DrawRectangle(SystemPens.ControlDark, New Rectangle(r.X, r.Y, r.Width - 1, r.Height - 1))
                    TextRenderer.DrawText(e.Graphics, g.Text, Font, New Point(r.X + 4, r.Y + 4), ForeColor)
                End If
            Next
        End Sub
    End Class

End Namespace

Namespace DevExpress.XtraSplashScreen

    Public Enum SplashFormStartPosition
        [Default] = 0
        Manual = 1
    End Enum

    ''' <summary>Shows a wait form of the program's own (a Form type) while work runs.</summary>
    Partial Public Class SplashScreenManager
        Inherits Component

        Private Shared _form As Form
        Public Property ClosingDelay As Integer
        Public Property ActiveSplashFormTypeInfo As Object

        Public Sub New()
        End Sub

        Public Sub New(parentForm As Form, splashFormType As Type, useFadeIn As Boolean, useFadeOut As Boolean)
        End Sub

        Public Sub New(parentForm As Form, splashFormType As Type, useFadeIn As Boolean, useFadeOut As Boolean, throwExceptionIfAlreadyOpened As Boolean)
        End Sub

        ''' <summary>
        ''' This stub always gives Nothing, even while a form opened by ShowForm is showing.
        ''' DevExpress gives the manager of the splash form that is open.
        ''' </summary>
        Public Shared ReadOnly Property [Default] As SplashScreenManager
            Get
                Return Nothing
            End Get
        End Property

        ''' <summary>
        ''' This stub ignores throwExceptionIfAlreadyOpened and the fade flags. An open form is
        ''' closed and replaced, and the new one is shown on the calling thread. DevExpress runs the
        ''' splash form on its own thread and throws when one is already open and the flag is True.
        ''' </summary>
        Public Shared Sub ShowForm(parentForm As Form, splashFormType As Type, useFadeIn As Boolean, useFadeOut As Boolean, throwExceptionIfAlreadyOpened As Boolean)
            ShowForm(parentForm, splashFormType)
        End Sub

        Public Shared Sub ShowForm(parentForm As Form, splashFormType As Type, useFadeIn As Boolean, useFadeOut As Boolean)
            ShowForm(parentForm, splashFormType)
        End Sub

        Public Shared Sub ShowForm(splashFormType As Type)
            ShowForm(Nothing, splashFormType)
        End Sub

        Private Shared Sub ShowForm(parentForm As Form, splashFormType As Type)
            CloseForm()
            If splashFormType Is Nothing OrElse Not GetType(Form).IsAssignableFrom(splashFormType) Then Return
            _form = DirectCast(Activator.CreateInstance(splashFormType), Form)
            If parentForm IsNot Nothing Then _form.Show(parentForm) Else _form.Show()
        End Sub

        Public Shared Sub CloseForm()
            If _form Is Nothing Then Return
            Try
                _form.Close()
                _form.Dispose()
            Catch
            End Try
            _form = Nothing
        End Sub

        ''' <summary>
        ''' This stub ignores the argument and never throws. In DevExpress, True makes the call
        ''' throw when no splash form is open.
        ''' </summary>
        Public Shared Sub CloseForm(throwExceptionIfAlreadyClosed As Boolean)
            CloseForm()
        End Sub

        ''' <summary>
        ''' This stub has an empty body, so nothing is shown. DevExpress shows the wait form
        ''' assigned to this manager.
        ''' </summary>
        Public Sub ShowWaitForm()
        End Sub

        Public Sub CloseWaitForm()
            CloseForm()
        End Sub

        ''' <summary>
        ''' This stub has an empty body, and the same goes for SetWaitFormDescription, so the open
        ''' form's text never changes. DevExpress updates the caption on the wait form that is
        ''' showing.
        ''' </summary>
        Public Sub SetWaitFormCaption(caption As String)
        End Sub

        Public Sub SetWaitFormDescription(description As String)
        End Sub

        Public ReadOnly Property IsSplashFormVisible As Boolean
            Get
                Return _form IsNot Nothing AndAlso _form.Visible
            End Get
        End Property
    End Class

End Namespace
