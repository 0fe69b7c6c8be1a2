' Stand-in for DevExpress (DevExpress.XtraEditors.BaseEdit and DevExpress.XtraEditors.Repository.RepositoryItem):
' the editor base on a plain Windows Forms Control; the repository item holds an editor's settings and events.
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository

Namespace DevExpress.XtraEditors

    ''' <summary>Base of every editor: EditValue, display text, the repository item in Properties.</summary>
    Partial Public Class BaseEdit
        Inherits Control
        Implements ISupportInitialize

        Private _properties As RepositoryItem
        Private _editValue As Object
        Private _oldEditValue As Object
        Protected _suspendEvents As Integer

        Public Event EditValueChanged As EventHandler
        Public Event EditValueChanging As ChangingEventHandler
        Public Event CustomDisplayText As CustomDisplayTextEventHandler

        Public Sub New()
            _properties = CreateRepositoryItem()
            _properties.OwnerEdit = Me
            _properties.OwnerIsCreator = True
        End Sub

        ''' <summary>Makes the repository item of this editor kind.</summary>
        Protected Overridable Function CreateRepositoryItem() As RepositoryItem
            Return New RepositoryItem()
        End Function

        Public ReadOnly Property Properties As RepositoryItem
            Get
                Return _properties
            End Get
        End Property

        ''' <summary>Lets an in-place editor share the settings of a repository item (RepositoryItem.CreateEditor).</summary>
        Public Overridable Sub AttachRepositoryItem(item As RepositoryItem)
            If item Is Nothing Then Return
            _properties = item
            item.OwnerEdit = Me
            OnPropertiesChanged()
        End Sub

        ''' <summary>Called when the settings may have changed (ReadOnly, items, format...).</summary>
        Protected Friend Overridable Sub OnPropertiesChanged()
            UpdateDisplay()
        End Sub

        Public Overridable Property EditValue As Object
            Get
                Return _editValue
            End Get
            Set(value As Object)
                SetEditValueCore(value, True)
            End Set
        End Property

        Public ReadOnly Property OldEditValue As Object
            Get
                Return _oldEditValue
            End Get
        End Property

        Protected Sub SetEditValueCore(value As Object, updateDisplay As Boolean)
            If ValuesEqual(_editValue, value) Then
                If updateDisplay Then Me.UpdateDisplay()
                Return
            End If
            If _suspendEvents = 0 Then
                Dim ce As New ChangingEventArgs(_editValue, value)
                ' Only the editor's own EditValueChanging is raised here, never the repository
                ' item's, so handlers added to Properties.EditValueChanging do not run; in
                ' DevExpress the editor's events are those of its repository item, so they do.
                RaiseEvent EditValueChanging(Me, ce)
                If ce.Cancel Then
                    If Not updateDisplay Then Me.UpdateDisplay()
                    Return
                End If
                value = ce.NewValue
            End If
            _oldEditValue = _editValue
            _editValue = value
            If updateDisplay Then Me.UpdateDisplay()
            If _suspendEvents = 0 Then OnEditValueChanged()
        End Sub

        Protected Overridable Sub OnEditValueChanged()
            RaiseEvent EditValueChanged(Me, EventArgs.Empty)
            _properties.RaiseEditValueChanged(Me, EventArgs.Empty)
        End Sub

        Protected Shared Function ValuesEqual(a As Object, b As Object) As Boolean
            If a Is Nothing OrElse a Is DBNull.Value Then Return b Is Nothing OrElse b Is DBNull.Value
            If b Is Nothing OrElse b Is DBNull.Value Then Return False
            If a.GetType() IsNot b.GetType() Then Return False
            Return a.Equals(b)
        End Function

        ''' <summary>Shows the current value (overridden by each editor kind).</summary>
        Protected Overridable Sub UpdateDisplay()
            Invalidate()
        End Sub

        ''' <summary>The text shown for the current value (DisplayFormat, CustomDisplayText).</summary>
        Public Overridable ReadOnly Property DisplayText As String
            Get
                Return GetDisplayTextFor(EditValue)
            End Get
        End Property

        Protected Function GetDisplayTextFor(value As Object) As String
            Dim txt = _properties.GetDisplayText(value)
            Dim e As New CustomDisplayTextEventArgs(value, txt)
            RaiseEvent CustomDisplayText(Me, e)
            _properties.RaiseCustomDisplayText(Me, e)
            Return e.DisplayText
        End Function

        Public Overrides Property Text As String
            Get
                Return DisplayText
            End Get
            Set(value As String)
                EditValue = value
            End Set
        End Property

        Public Property ErrorText As String = ""
        Public Property ToolTip As String = ""
        Public Property IsModified As Boolean
        Public Property EnterMoveNextControl As Boolean
        Public Property BorderStyle As BorderStyles = BorderStyles.Default
        Public Property StyleController As Object
        Public Property MenuManager As Object
        Public ReadOnly Property LookAndFeel As New DevExpress.LookAndFeel.UserLookAndFeel()

        Public Overridable ReadOnly Property IsEditorActive As Boolean
            Get
                Return ContainsFocus
            End Get
        End Property

        Public Overridable Property [ReadOnly] As Boolean
            Get
                Return _properties.ReadOnly
            End Get
            Set(value As Boolean)
                _properties.ReadOnly = value
            End Set
        End Property

        Public Overridable Function DoValidate() As Boolean
            Dim ce As New CancelEventArgs()
            OnValidating(ce)
            If ce.Cancel Then Return False
            OnValidated(EventArgs.Empty)
            Return True
        End Function

        Public Overridable Sub SelectAll()
        End Sub

        Public Overridable Sub Reset()
            EditValue = Nothing
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            UpdateDisplay()
        End Sub

        Protected Overrides ReadOnly Property DefaultSize As Size
            Get
                Return New Size(100, 20)
            End Get
        End Property

        ' User events go to the repository item too (sender = this editor), as in-place editors rely on it.
        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            _properties.RaiseKeyDown(Me, e)
        End Sub

        Protected Overrides Sub OnKeyUp(e As KeyEventArgs)
            MyBase.OnKeyUp(e)
            _properties.RaiseKeyUp(Me, e)
        End Sub

        Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
            MyBase.OnKeyPress(e)
            _properties.RaiseKeyPress(Me, e)
        End Sub

        Protected Overrides Sub OnClick(e As EventArgs)
            MyBase.OnClick(e)
            _properties.RaiseClick(Me, e)
        End Sub

        Protected Overrides Sub OnDoubleClick(e As EventArgs)
            MyBase.OnDoubleClick(e)
            _properties.RaiseDoubleClick(Me, e)
        End Sub

        Private _entered As Boolean

        ' Focus passes from the editor to its inner control: Enter is raised once until Leave.
        Protected Overrides Sub OnEnter(e As EventArgs)
            If _entered Then Return
            _entered = True
            MyBase.OnEnter(e)
            _properties.RaiseEnter(Me, e)
        End Sub

        Protected Overrides Sub OnLeave(e As EventArgs)
            If Not _entered Then Return
            _entered = False
            MyBase.OnLeave(e)
            _properties.RaiseLeave(Me, e)
        End Sub

        Protected Overrides Sub OnValidating(e As CancelEventArgs)
            MyBase.OnValidating(e)
            _properties.RaiseValidating(Me, e)
        End Sub

        ''' <summary>Forwards the keyboard/mouse events of an inner Windows Forms control as this editor's own.</summary>
        Protected Sub HookInner(c As Control)
            AddHandler c.KeyDown, Sub(s, e) OnKeyDown(e)
            AddHandler c.KeyUp, Sub(s, e) OnKeyUp(e)
            AddHandler c.KeyPress, Sub(s, e) OnKeyPress(e)
            AddHandler c.Click, Sub(s, e) OnClick(e)
            AddHandler c.DoubleClick, Sub(s, e) OnDoubleClick(e)
            AddHandler c.MouseDown, Sub(s, e) OnMouseDown(e)
            AddHandler c.MouseUp, Sub(s, e) OnMouseUp(e)
        End Sub
    End Class

End Namespace

Namespace DevExpress.XtraEditors.Repository

    ''' <summary>Settings and events of an editor; shared by the in-place editors of a grid column or bar item.</summary>
    Partial Public Class RepositoryItem
        Inherits Component
        Implements ISupportInitialize

        Private _readOnly As Boolean
        Friend OwnerIsCreator As Boolean

        Public Property Name As String = ""
        Public Property Tag As Object
        Public Property AutoHeight As Boolean = True
        Public Property AllowFocused As Boolean = True
        Public Property BorderStyle As BorderStyles = BorderStyles.Default
        Public Property NullText As String = ""
        Public Property ExportMode As Object
        Public ReadOnly Property Appearance As New AppearanceObject()
        Public ReadOnly Property AppearanceReadOnly As New AppearanceObject()
        Public ReadOnly Property AppearanceFocused As New AppearanceObject()
        Public ReadOnly Property AppearanceDisabled As New AppearanceObject()
        Public ReadOnly Property DisplayFormat As New FormatInfo()
        Public ReadOnly Property EditFormat As New FormatInfo()
        Public ReadOnly Property LookAndFeel As New DevExpress.LookAndFeel.UserLookAndFeel()

        ''' <summary>The editor this item was last attached to (its owner for a standalone editor).</summary>
        Public Property OwnerEdit As BaseEdit

        Public Event EditValueChanged As EventHandler
        Public Event EditValueChanging As ChangingEventHandler
        Public Event CustomDisplayText As CustomDisplayTextEventHandler
        Public Event Click As EventHandler
        Public Event DoubleClick As EventHandler
        Public Event KeyDown As KeyEventHandler
        Public Event KeyUp As KeyEventHandler
        Public Event KeyPress As KeyPressEventHandler
        Public Event Enter As EventHandler
        Public Event Leave As EventHandler
        Public Event Validating As CancelEventHandler

        ''' <summary>
        ''' Only Appearance, DisplayFormat and EditFormat tell the owning editor of changes here;
        ''' changes to AppearanceReadOnly, AppearanceFocused or AppearanceDisabled reach no editor,
        ''' whereas DevExpress updates the editor for those too.
        ''' </summary>
        Public Sub New()
            AddHandler Appearance.Changed, Sub(s, e) OnChanged()
            AddHandler DisplayFormat.Changed, Sub(s, e) OnChanged()
            AddHandler EditFormat.Changed, Sub(s, e) OnChanged()
        End Sub

        Public Property [ReadOnly] As Boolean
            Get
                Return _readOnly
            End Get
            Set(value As Boolean)
                _readOnly = value
                OnChanged()
            End Set
        End Property

        ''' <summary>
        ''' Always False in this stub, even between BeginInit and EndInit; in DevExpress it reports
        ''' True while the item is being initialized.
        ''' </summary>
        Public ReadOnly Property IsLoading As Boolean
            Get
                Return False
            End Get
        End Property

        ''' <summary>Tells the owning editor to show new settings.</summary>
        Protected Sub OnChanged()
            If OwnerEdit IsNot Nothing Then OwnerEdit.OnPropertiesChanged()
        End Sub

        ''' <summary>Makes a fresh editor of the matching kind that shares this item's settings and raises its events.</summary>
        Public Overridable Function CreateEditor() As BaseEdit
            Dim ed As New BaseEdit()
            ed.AttachRepositoryItem(Me)
            Return ed
        End Function

        Public Overridable ReadOnly Property EditorTypeName As String
            Get
                Return "BaseEdit"
            End Get
        End Property

        ''' <summary>Display text of a value by DisplayFormat.</summary>
        Public Overridable Function GetDisplayText(editValue As Object) As String
            Return GetDisplayText(DisplayFormat, editValue)
        End Function

        Public Overridable Function GetDisplayText(format As FormatInfo, editValue As Object) As String
            If editValue Is Nothing OrElse editValue Is DBNull.Value Then Return NullText
            If format Is Nothing Then Return Convert.ToString(editValue)
            Return format.GetDisplayText(editValue)
        End Function

        ''' <summary>
        ''' Copies only _readOnly, AutoHeight, NullText, Appearance and the two format settings;
        ''' Name, Tag, AllowFocused, BorderStyle, ExportMode and the other appearances keep their
        ''' old values, unlike DevExpress, whose Assign copies the item's settings in full.
        ''' </summary>
        Public Overridable Sub Assign(item As RepositoryItem)
            If item Is Nothing Then Return
            _readOnly = item._readOnly
            AutoHeight = item.AutoHeight
            NullText = item.NullText
            Appearance.Assign(item.Appearance)
            DisplayFormat.FormatType = item.DisplayFormat.FormatType
            DisplayFormat.FormatString = item.DisplayFormat.FormatString
            EditFormat.FormatType = item.EditFormat.FormatType
            EditFormat.FormatString = item.EditFormat.FormatString
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            OnChanged()
        End Sub

        ''' <summary>
        ''' Does nothing here, so each setting changed before EndUpdate still calls OnChanged at
        ''' once; DevExpress holds change notifications back until the matching EndUpdate.
        ''' </summary>
        Public Sub BeginUpdate()
        End Sub

        Public Sub EndUpdate()
            OnChanged()
        End Sub

        Friend Sub RaiseEditValueChanged(sender As Object, e As EventArgs)
            RaiseEvent EditValueChanged(sender, e)
        End Sub
        Friend Sub RaiseEditValueChanging(sender As Object, e As ChangingEventArgs)
            RaiseEvent EditValueChanging(sender, e)
        End Sub
        Friend Sub RaiseCustomDisplayText(sender As Object, e As CustomDisplayTextEventArgs)
            RaiseEvent CustomDisplayText(sender, e)
        End Sub
        Friend Sub RaiseClick(sender As Object, e As EventArgs)
            RaiseEvent Click(sender, e)
        End Sub
        Friend Sub RaiseDoubleClick(sender As Object, e As EventArgs)
            RaiseEvent DoubleClick(sender, e)
        End Sub
        Friend Sub RaiseKeyDown(sender As Object, e As KeyEventArgs)
            RaiseEvent KeyDown(sender, e)
        End Sub
        Friend Sub RaiseKeyUp(sender As Object, e As KeyEventArgs)
            RaiseEvent KeyUp(sender, e)
        End Sub
        Friend Sub RaiseKeyPress(sender As Object, e As KeyPressEventArgs)
            RaiseEvent KeyPress(sender, e)
        End Sub
        Friend Sub RaiseEnter(sender As Object, e As EventArgs)
            RaiseEvent Enter(sender, e)
        End Sub
        Friend Sub RaiseLeave(sender As Object, e As EventArgs)
            RaiseEvent Leave(sender, e)
        End Sub
        Friend Sub RaiseValidating(sender As Object, e As CancelEventArgs)
            RaiseEvent Validating(sender, e)
        End Sub
    End Class

    ''' <summary>The repository items of a grid or bar manager.</summary>
    Partial Public Class RepositoryItemCollection
        Inherits System.Collections.ObjectModel.Collection(Of RepositoryItem)
        Public Sub AddRange(items As RepositoryItem())
            If items Is Nothing Then Return
            For Each it In items
                If Not Contains(it) Then Add(it)
            Next
        End Sub
    End Class

    Partial Public Class PersistentRepository
        Inherits Component
        Public ReadOnly Property Items As New RepositoryItemCollection()
        Public Sub New()
        End Sub
        Public Sub New(container As IContainer)
            If container IsNot Nothing Then container.Add(Me)
        End Sub
    End Class

End Namespace

Namespace DevExpress.XtraEditors.Controls

    Public Delegate Sub ChangingEventHandler(sender As Object, e As ChangingEventArgs)

    Partial Public Class ChangingEventArgs
        Inherits CancelEventArgs
        Public ReadOnly Property OldValue As Object
        Public Property NewValue As Object
        Public Sub New(oldValue As Object, newValue As Object)
            Me.OldValue = oldValue : Me.NewValue = newValue
        End Sub
    End Class

    Public Delegate Sub CustomDisplayTextEventHandler(sender As Object, e As CustomDisplayTextEventArgs)

    Partial Public Class CustomDisplayTextEventArgs
        Inherits EventArgs
        Public ReadOnly Property Value As Object
        Public Property DisplayText As String
        Public Sub New(value As Object, displayText As String)
            Me.Value = value : Me.DisplayText = displayText
        End Sub
    End Class

    Public Enum BorderStyles
        [Default] = 0
        NoBorder = 1
        Flat = 2
        HotFlat = 3
        UltraFlat = 4
        Simple = 5
        Office2003 = 6
        Style3D = 7
    End Enum

End Namespace
