' Stand-in for DevExpress (DevExpress.XtraEditors popup editors: PopupBaseEdit, ComboBoxEdit, DateEdit,
' CheckedComboBoxEdit and their repository items): a drop-down window of plain Windows Forms controls.
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository

Namespace DevExpress.XtraEditors

    ''' <summary>The borderless window a popup editor drops down.</summary>
    Friend Class PopupWindow
        Inherits Form
        Implements IMessageFilter

        Private ReadOnly _owner As PopupBaseEdit
        Private ReadOnly _activate As Boolean

        Public Sub New(owner As PopupBaseEdit, content As Control, activate As Boolean)
            _owner = owner
            _activate = activate
            FormBorderStyle = FormBorderStyle.None
            ShowInTaskbar = False
            StartPosition = FormStartPosition.Manual
            KeyPreview = True
            Padding = New Padding(1)
            BackColor = SystemColors.ControlDark
            content.Dock = DockStyle.Fill
            Controls.Add(content)
            Application.AddMessageFilter(Me)
        End Sub

        Protected Overrides ReadOnly Property ShowWithoutActivation As Boolean
            Get
                Return Not _activate
            End Get
        End Property

        Protected Overrides Sub OnDeactivate(e As EventArgs)
            MyBase.OnDeactivate(e)
            If Visible Then _owner.ClosePopup(PopupCloseMode.Cancel)
        End Sub

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If e.KeyCode = Keys.Escape Then
                e.Handled = True
                _owner.ClosePopup(PopupCloseMode.Cancel)
            End If
        End Sub

        ''' <summary>A mouse press outside the drop-down and its editor closes it (CloseOnOuterMouseClick); the press still goes on to what was clicked.</summary>
        Private Function PreFilterMessage(ByRef m As Message) As Boolean Implements IMessageFilter.PreFilterMessage
            If (m.Msg = &H201 OrElse m.Msg = &H204 OrElse m.Msg = &HA1) AndAlso _owner.Properties.CloseOnOuterMouseClick Then
                Dim c = Control.FromChildHandle(m.HWnd)
                If c IsNot Nothing AndAlso c.TopLevelControl IsNot Me AndAlso c IsNot _owner AndAlso Not _owner.Contains(c) Then _owner.ClosePopup(PopupCloseMode.Cancel)
            End If
            Return False
        End Function

        Protected Overrides Sub Dispose(disposing As Boolean)
            Application.RemoveMessageFilter(Me)
            MyBase.Dispose(disposing)
        End Sub
    End Class

    ''' <summary>Base of editors that drop down a window (combo, date, lookups).</summary>
    Partial Public Class PopupBaseEdit
        Inherits ButtonEdit

        Private _popup As PopupWindow
        Private _closing As Boolean

        Public Event QueryPopUp As CancelEventHandler
        ''' <summary>
        ''' QueryCloseUp (here and on the repository item) is declared but never raised in this
        ''' stub, so a handler cannot keep the drop-down open, unlike DevExpress, which raises it
        ''' before closing and lets it cancel the close.
        ''' </summary>
        Public Event QueryCloseUp As CancelEventHandler
        Public Event Popup As EventHandler
        Public Event CloseUp As CloseUpEventHandler
        Public Event Closed As ClosedEventHandler

        Protected Overrides Function CreateRepositoryItem() As RepositoryItem
            Return New RepositoryItemPopupBase()
        End Function

        Public Shadows ReadOnly Property Properties As RepositoryItemPopupBase
            Get
                Return DirectCast(MyBase.Properties, RepositoryItemPopupBase)
            End Get
        End Property

        Public ReadOnly Property IsPopupOpen As Boolean
            Get
                Return _popup IsNot Nothing AndAlso _popup.Visible
            End Get
        End Property

        ''' <summary>The control shown in the drop-down (made afresh each time).</summary>
        Protected Overridable Function CreatePopupControl() As Control
            Return Nothing
        End Function

        ''' <summary>Whether the drop-down takes the keyboard (a search box) or leaves it in the editor.</summary>
        Protected Overridable ReadOnly Property PopupTakesFocus As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>The value the user picked in the drop-down.</summary>
        Protected Overridable Function GetPopupValue() As Object
            Return EditValue
        End Function

        Public Overridable Sub ShowPopup()
            If IsPopupOpen OrElse Properties.ReadOnly OrElse Not Enabled Then Return
            Dim ce As New CancelEventArgs()
            RaiseEvent QueryPopUp(Me, ce)
            Properties.RaiseQueryPopUp(Me, ce)
            If ce.Cancel Then Return
            Dim content = CreatePopupControl()
            If content Is Nothing Then Return
            _popup = New PopupWindow(Me, content, PopupTakesFocus)
            Dim sz = Properties.PopupFormSize
            Dim pw = If(TypeOf Properties Is RepositoryItemLookUpEditBase, DirectCast(CObj(Properties), RepositoryItemLookUpEditBase).PopupWidth, 0)
            If pw > 0 AndAlso sz.Width <= 0 Then sz = New Size(pw, sz.Height)
            Dim w = Math.Max(If(sz.Width > 0, sz.Width, Width), Math.Max(Width, Properties.PopupFormMinSize.Width))
            Dim h = Math.Max(If(sz.Height > 0, sz.Height, PreferredPopupHeight()), Properties.PopupFormMinSize.Height)
            _popup.Size = New Size(w, h)
            Dim pt = PointToScreen(New Point(0, Height))
            Dim scr = Screen.FromControl(Me).WorkingArea
            If pt.Y + h > scr.Bottom Then pt.Y = Math.Max(scr.Top, PointToScreen(Point.Empty).Y - h)
            If pt.X + w > scr.Right Then pt.X = Math.Max(scr.Left, scr.Right - w)
            _popup.Location = pt
            Dim owner = FindForm()
            If owner IsNot Nothing Then _popup.Show(owner) Else _popup.Show()
            OnPopupShown()
            RaiseEvent Popup(Me, EventArgs.Empty)
            Properties.RaisePopup(Me, EventArgs.Empty)
        End Sub

        Protected Overridable Function PreferredPopupHeight() As Integer
            Return 200
        End Function

        Protected Overridable Sub OnPopupShown()
        End Sub

        ''' <summary>Called once the drop-down is gone.</summary>
        Protected Overridable Sub OnClosedPopup()
        End Sub

        Public Sub ClosePopup()
            ClosePopup(PopupCloseMode.Normal)
        End Sub

        Public Sub CancelPopup()
            ClosePopup(PopupCloseMode.Cancel)
        End Sub

        ''' <summary>Closes the drop-down; Normal closing takes the picked value (CloseUp may change or refuse it).</summary>
        Public Overridable Sub ClosePopup(mode As PopupCloseMode)
            If _popup Is Nothing OrElse _closing Then Return
            _closing = True
            Try
                Dim accept = mode <> PopupCloseMode.Cancel
                Dim value = If(accept, GetPopupValue(), EditValue)
                Dim e As New CloseUpEventArgs(value, accept, mode)
                RaiseEvent CloseUp(Me, e)
                Properties.RaiseCloseUp(Me, e)
                Dim p = _popup
                _popup = Nothing
                p.Hide()
                OnClosedPopup()
                p.Dispose()
                If e.AcceptValue Then
                    EditValue = e.Value
                    IsModified = True
                End If
                RaiseEvent Closed(Me, New ClosedEventArgs(mode))
                Properties.RaiseClosed(Me, New ClosedEventArgs(mode))
                If Box IsNot Nothing AndAlso Box.Visible AndAlso Not Box.Focused Then Box.Focus()
            Finally
                _closing = False
            End Try
        End Sub

        Protected Overrides Sub OnButtonClick(e As ButtonPressedEventArgs)
            MyBase.OnButtonClick(e)
            If e.Button.Kind = ButtonPredefines.Combo OrElse e.Button.Kind = ButtonPredefines.DropDown OrElse e.Button.Kind = ButtonPredefines.Down Then
                If IsPopupOpen Then ClosePopup(PopupCloseMode.Cancel) Else ShowPopup()
            End If
        End Sub

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If e.Handled Then Return
            If e.KeyCode = Keys.F4 OrElse (e.Alt AndAlso e.KeyCode = Keys.Down) Then
                If IsPopupOpen Then ClosePopup() Else ShowPopup()
                e.Handled = True
            ElseIf e.KeyCode = Keys.Escape AndAlso IsPopupOpen Then
                ClosePopup(PopupCloseMode.Cancel)
                e.Handled = True
            End If
        End Sub

        Protected Overrides Sub OnClick(e As EventArgs)
            MyBase.OnClick(e)
            If Properties.TextEditStyle = TextEditStyles.DisableTextEditor AndAlso Not IsPopupOpen Then ShowPopup()
        End Sub

        Protected Overrides Sub OnLeave(e As EventArgs)
            If IsPopupOpen AndAlso Not _popup.ContainsFocus AndAlso Not PopupTakesFocus Then ClosePopup(PopupCloseMode.Cancel)
            MyBase.OnLeave(e)
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing AndAlso _popup IsNot Nothing Then
                OnClosedPopup()
                _popup.Dispose()
                _popup = Nothing
            End If
            MyBase.Dispose(disposing)
        End Sub
    End Class

    ''' <summary>A text editor with a drop-down list of Properties.Items.</summary>
    Partial Public Class ComboBoxEdit
        Inherits PopupBaseEdit

        Private _list As ListBox
        Private _lastIndex As Integer = -1

        Public Event SelectedIndexChanged As EventHandler
        Public Event SelectedValueChanged As EventHandler

        Protected Overrides Function CreateRepositoryItem() As RepositoryItem
            Return New RepositoryItemComboBox()
        End Function

        Public Shadows ReadOnly Property Properties As RepositoryItemComboBox
            Get
                Return DirectCast(MyBase.Properties, RepositoryItemComboBox)
            End Get
        End Property

        Public Property SelectedIndex As Integer
            Get
                Return IndexOfValue(EditValue)
            End Get
            Set(value As Integer)
                If value < 0 OrElse value >= Properties.Items.Count Then
                    EditValue = Nothing
                Else
                    EditValue = Properties.Items(value)
                End If
            End Set
        End Property

        Public Property SelectedItem As Object
            Get
                Dim i = SelectedIndex
                If i < 0 Then Return Nothing
                Return Properties.Items(i)
            End Get
            Set(value As Object)
                EditValue = value
            End Set
        End Property

        Private Function IndexOfValue(v As Object) As Integer
            If v Is Nothing OrElse v Is DBNull.Value Then Return -1
            Dim items = Properties.Items
            Dim i = items.IndexOf(v)
            If i >= 0 Then Return i
            Dim s = Convert.ToString(v)
            For j = 0 To items.Count - 1
                If Convert.ToString(items(j)) = s Then Return j
            Next
            Return -1
        End Function

        Protected Overrides Sub OnEditValueChanged()
            MyBase.OnEditValueChanged()
            Dim i = SelectedIndex
            If i <> _lastIndex Then
                _lastIndex = i
                RaiseEvent SelectedIndexChanged(Me, EventArgs.Empty)
                Properties.RaiseSelectedIndexChanged(Me, EventArgs.Empty)
                RaiseEvent SelectedValueChanged(Me, EventArgs.Empty)
            End If
        End Sub

        Protected Overrides Function CreatePopupControl() As Control
            _list = New ListBox() With {.IntegralHeight = False, .BorderStyle = System.Windows.Forms.BorderStyle.None}
            For Each it In Properties.Items
                _list.Items.Add(If(it, ""))
            Next
            _list.SelectedIndex = Math.Min(SelectedIndex, _list.Items.Count - 1)
            AddHandler _list.Click, Sub(s, e) If _list.SelectedIndex >= 0 Then ClosePopup()
            AddHandler _list.KeyDown, Sub(s, e)
                                          If e.KeyCode = Keys.Enter Then ClosePopup() : e.Handled = True
                                      End Sub
            Return _list
        End Function

        Protected Overrides ReadOnly Property PopupTakesFocus As Boolean
            Get
                Return True
            End Get
        End Property

        Protected Overrides Function PreferredPopupHeight() As Integer
            Dim rows = Math.Max(1, Math.Min(Properties.Items.Count, Properties.DropDownRows))
            Return rows * (Font.Height + 2) + 6
        End Function

        Protected Overrides Function GetPopupValue() As Object
            If _list Is Nothing OrElse _list.SelectedIndex < 0 Then Return EditValue
            Return Properties.Items(_list.SelectedIndex)
        End Function

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If e.Handled OrElse IsPopupOpen OrElse Properties.ReadOnly OrElse e.Alt Then Return
            If e.KeyCode = Keys.Down AndAlso SelectedIndex < Properties.Items.Count - 1 Then SelectedIndex += 1 : e.Handled = True
            If e.KeyCode = Keys.Up AndAlso SelectedIndex > 0 Then SelectedIndex -= 1 : e.Handled = True
        End Sub
    End Class

    ''' <summary>A date editor: EditValue is a Date, the drop-down a calendar.</summary>
    Partial Public Class DateEdit
        Inherits PopupBaseEdit

        Private _calendar As MonthCalendar

        Public Event DateTimeChanged As EventHandler

        Protected Overrides Function CreateRepositoryItem() As RepositoryItem
            Return New RepositoryItemDateEdit()
        End Function

        Public Shadows ReadOnly Property Properties As RepositoryItemDateEdit
            Get
                Return DirectCast(MyBase.Properties, RepositoryItemDateEdit)
            End Get
        End Property

        Public Property DateTime As Date
            Get
                Dim v = EditValue
                If TypeOf v Is Date Then Return DirectCast(v, Date)
                Dim d As Date
                If v IsNot Nothing AndAlso v IsNot DBNull.Value AndAlso Date.TryParse(Convert.ToString(v), d) Then Return d
                Return Date.MinValue
            End Get
            Set(value As Date)
                EditValue = value
            End Set
        End Property

        Public Overrides Property EditValue As Object
            Get
                Return MyBase.EditValue
            End Get
            Set(value As Object)
                If TypeOf value Is String Then
                    Dim d As Date
                    If Properties.TryParseDate(CStr(value), d) Then value = d Else If CStr(value).Trim() = "" Then value = Nothing
                End If
                MyBase.EditValue = value
            End Set
        End Property

        Protected Overrides Sub OnEditValueChanged()
            MyBase.OnEditValueChanged()
            RaiseEvent DateTimeChanged(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Function CommitsWhileTyping() As Boolean
            Return False
        End Function

        Protected Overrides Function ParseEditText(text As String) As Object
            Dim t = If(text, "").Trim()
            If t = "" Then Return Nothing
            Dim d As Date
            If Properties.TryParseDate(t, d) Then Return d
            Return EditValue
        End Function

        Protected Overrides Function GetEditText(value As Object) As String
            If value Is Nothing OrElse value Is DBNull.Value Then Return ""
            Return Properties.FormatDate(value, True)
        End Function

        Protected Overrides Function CreatePopupControl() As Control
            _calendar = New MonthCalendar() With {.MaxSelectionCount = 1}
            Dim v = DateTime
            If v <> Date.MinValue Then
                Try
                    _calendar.SetDate(v)
                Catch
                End Try
            End If
            AddHandler _calendar.DateSelected, Sub(s, e) ClosePopup()
            Return _calendar
        End Function

        Protected Overrides Function PreferredPopupHeight() As Integer
            Return 170
        End Function

        Protected Overrides Sub OnPopupShown()
            MyBase.OnPopupShown()
        End Sub

        Protected Overrides Function GetPopupValue() As Object
            If _calendar Is Nothing Then Return EditValue
            Dim picked = _calendar.SelectionStart.Date
            Dim old = DateTime
            If old <> Date.MinValue Then picked = picked.Add(old.TimeOfDay)
            Return picked
        End Function
    End Class

    ''' <summary>A combo whose drop-down holds check boxes; EditValue is the checked values joined by SeparatorChar.</summary>
    Partial Public Class CheckedComboBoxEdit
        Inherits PopupBaseEdit

        Private _list As CheckedListBox

        Protected Overrides Function CreateRepositoryItem() As RepositoryItem
            Return New RepositoryItemCheckedComboBoxEdit()
        End Function

        Public Shadows ReadOnly Property Properties As RepositoryItemCheckedComboBoxEdit
            Get
                Return DirectCast(MyBase.Properties, RepositoryItemCheckedComboBoxEdit)
            End Get
        End Property

        Protected Overrides Function CreatePopupControl() As Control
            _list = New CheckedListBox() With {.CheckOnClick = True, .IntegralHeight = False, .BorderStyle = System.Windows.Forms.BorderStyle.None}
            For Each it In Properties.Items
                _list.Items.Add(it, it.CheckState)
            Next
            Return _list
        End Function

        Protected Overrides Function GetPopupValue() As Object
            If _list Is Nothing Then Return EditValue
            For i = 0 To _list.Items.Count - 1
                Properties.Items(i).CheckState = _list.GetItemCheckState(i)
            Next
            Return Properties.GetCheckedValuesText()
        End Function

        Public Sub RefreshEditValue()
            EditValue = Properties.GetCheckedValuesText()
        End Sub

        Public Sub SetEditValue(value As Object)
            EditValue = value
        End Sub

        Public Sub CheckAll()
            For Each it In Properties.Items
                it.CheckState = CheckState.Checked
            Next
            RefreshEditValue()
        End Sub

        Public Sub SetItemChecked(index As Integer, value As Boolean)
            Properties.Items(index).CheckedState = value
            RefreshEditValue()
        End Sub

        Public Overrides Property EditValue As Object
            Get
                Return MyBase.EditValue
            End Get
            Set(value As Object)
                MyBase.EditValue = value
                Properties.SetCheckedFromText(Convert.ToString(value))
            End Set
        End Property
    End Class

End Namespace

Namespace DevExpress.XtraEditors.Repository

    Partial Public Class RepositoryItemPopupBase
        Inherits RepositoryItemButtonEdit

        Private _defaultButton As EditorButton
        Public Property PopupFormSize As Size = Size.Empty
        Public Property PopupFormMinSize As Size = Size.Empty
        ''' <summary>
        ''' PopupSizeable, ShowPopupShadow, ShowDropDown, PopupBorderStyle and AppearanceDropDown
        ''' are only stored in this stub, and the drop-down window ignores them, whereas in
        ''' DevExpress they control the size grip, shadow, border and look of the drop-down.
        ''' </summary>
        Public Property PopupSizeable As Boolean = True
        Public Property ShowPopupShadow As Boolean = True
        Public Property CloseOnOuterMouseClick As Boolean = True
        Public Property ShowDropDown As Object
        Public Property PopupBorderStyle As Object
        Public ReadOnly Property AppearanceDropDown As New AppearanceObject()

        Public Event QueryPopUp As CancelEventHandler
        Public Event QueryCloseUp As CancelEventHandler
        Public Event Popup As EventHandler
        Public Event CloseUp As CloseUpEventHandler
        Public Event Closed As ClosedEventHandler

        ''' <summary>Code-made popup items show the drop-down button when no button was added.</summary>
        Public Overrides Function GetShownButtons() As IList(Of EditorButton)
            If Buttons.Count > 0 Then Return Buttons
            If _defaultButton Is Nothing Then _defaultButton = New EditorButton(ButtonPredefines.Combo)
            Return New List(Of EditorButton) From {_defaultButton}
        End Function

        Friend Sub RaiseQueryPopUp(sender As Object, e As CancelEventArgs)
            RaiseEvent QueryPopUp(sender, e)
        End Sub
        Friend Sub RaisePopup(sender As Object, e As EventArgs)
            RaiseEvent Popup(sender, e)
        End Sub
        Friend Sub RaiseCloseUp(sender As Object, e As CloseUpEventArgs)
            RaiseEvent CloseUp(sender, e)
        End Sub
        Friend Sub RaiseClosed(sender As Object, e As ClosedEventArgs)
            RaiseEvent Closed(sender, e)
        End Sub

        Public Overrides Function CreateEditor() As BaseEdit
            Dim ed As New PopupBaseEdit()
            ed.AttachRepositoryItem(Me)
            Return ed
        End Function
    End Class

    Partial Public Class RepositoryItemComboBox
        Inherits RepositoryItemPopupBase

        Private ReadOnly _items As New ComboBoxItemCollection()
        Public Property DropDownRows As Integer = 7
        ''' <summary>
        ''' ImmediatePopup, AutoComplete, CaseSensitiveSearch, Sorted, UseCtrlScroll and
        ''' CycleOnDblClick are only stored in this stub, and ComboBoxEdit never reads them, so
        ''' typing never completes text, the list is not sorted, and neither typing nor
        ''' double-clicking cycles items, unlike DevExpress.
        ''' </summary>
        Public Property ImmediatePopup As Boolean
        Public Property AutoComplete As Boolean = True
        Public Property CaseSensitiveSearch As Boolean
        Public Property Sorted As Boolean
        Public Property UseCtrlScroll As Boolean
        Public Property CycleOnDblClick As Boolean = True
        Public Property HighlightedItemStyle As Object

        Public Event SelectedIndexChanged As EventHandler

        Public Sub New()
            AddHandler _items.CollectionChanged, Sub(s, e) OnChanged()
        End Sub

        Public ReadOnly Property Items As ComboBoxItemCollection
            Get
                Return _items
            End Get
        End Property

        Friend Sub RaiseSelectedIndexChanged(sender As Object, e As EventArgs)
            RaiseEvent SelectedIndexChanged(sender, e)
        End Sub

        Public Overrides Function CreateEditor() As BaseEdit
            Dim ed As New ComboBoxEdit()
            ed.AttachRepositoryItem(Me)
            Return ed
        End Function

        Public Overrides ReadOnly Property EditorTypeName As String
            Get
                Return "ComboBoxEdit"
            End Get
        End Property
    End Class

    Partial Public Class RepositoryItemDateEdit
        Inherits RepositoryItemPopupBase

        Public ReadOnly Property CalendarTimeProperties As New CalendarTimeProperties()
        Public Property VistaDisplayMode As DefaultBoolean = DefaultBoolean.Default
        Public Property VistaEditTime As DefaultBoolean = DefaultBoolean.Default
        Public Property CalendarView As Object
        Public Property ShowClear As Boolean = True
        Public Property ShowToday As Boolean = True
        ''' <summary>
        ''' MinValue and MaxValue are only stored in this stub, and the calendar and parsing accept
        ''' any date, whereas DevExpress restricts the selectable dates to this range.
        ''' </summary>
        Public Property MinValue As Date = Date.MinValue
        Public Property MaxValue As Date = Date.MinValue
        Public Property DateTimeChangingFiringMode As Object

        ''' <summary>The date as text: DisplayFormat (or EditFormat when editing), else the mask, else the short date.</summary>
        Public Function FormatDate(value As Object, editing As Boolean) As String
            If value Is Nothing OrElse value Is DBNull.Value Then Return ""
            Dim d As Date
            If TypeOf value Is Date Then
                d = DirectCast(value, Date)
            ElseIf Not Date.TryParse(Convert.ToString(value), d) Then
                Return Convert.ToString(value)
            End If
            Dim f = If(editing, EditFormat, DisplayFormat)
            Dim fs As String = Nothing
            If editing AndAlso Not String.IsNullOrEmpty(Mask.EditMask) Then fs = Mask.EditMask
            If fs Is Nothing AndAlso f.FormatType <> FormatType.None AndAlso Not String.IsNullOrEmpty(f.FormatString) Then fs = f.FormatString
            If fs Is Nothing AndAlso Not String.IsNullOrEmpty(Mask.EditMask) Then fs = Mask.EditMask
            If fs Is Nothing Then fs = "d"
            Try
                If fs.Contains("{") Then Return String.Format(fs, d)
                Return d.ToString(fs)
            Catch
                Return d.ToShortDateString()
            End Try
        End Function

        Public Function TryParseDate(text As String, ByRef result As Date) As Boolean
            Dim formats As New List(Of String)
            If Not String.IsNullOrEmpty(Mask.EditMask) AndAlso Mask.EditMask.Length > 1 Then formats.Add(Mask.EditMask)
            If Not String.IsNullOrEmpty(EditFormat.FormatString) AndAlso Not EditFormat.FormatString.Contains("{") AndAlso EditFormat.FormatString.Length > 1 Then formats.Add(EditFormat.FormatString)
            If Not String.IsNullOrEmpty(DisplayFormat.FormatString) AndAlso Not DisplayFormat.FormatString.Contains("{") AndAlso DisplayFormat.FormatString.Length > 1 Then formats.Add(DisplayFormat.FormatString)
            If formats.Count > 0 AndAlso Date.TryParseExact(text, formats.ToArray(), Globalization.CultureInfo.CurrentCulture, Globalization.DateTimeStyles.AllowWhiteSpaces, result) Then Return True
            Return Date.TryParse(text, result)
        End Function

        Public Overrides Function GetDisplayText(format As FormatInfo, editValue As Object) As String
            If editValue Is Nothing OrElse editValue Is DBNull.Value Then Return NullText
            Return FormatDate(editValue, False)
        End Function

        Public Overrides Function CreateEditor() As BaseEdit
            Dim ed As New DateEdit()
            ed.AttachRepositoryItem(Me)
            Return ed
        End Function

        Public Overrides ReadOnly Property EditorTypeName As String
            Get
                Return "DateEdit"
            End Get
        End Property
    End Class

    Partial Public Class RepositoryItemCheckedComboBoxEdit
        Inherits RepositoryItemPopupBase

        Public ReadOnly Property Items As New CheckedListBoxItemCollection()
        Public Property SeparatorChar As Char = ","c
        ''' <summary>
        ''' SelectAllItemVisible is only stored in this stub, and the drop-down never gets a
        ''' select-all row, unlike DevExpress, which shows one at the top of the list when this is
        ''' True.
        ''' </summary>
        Public Property SelectAllItemVisible As Boolean = True
        Public Property DropDownRows As Integer = 7
        ''' <summary>
        ''' DataSource, ValueMember and DisplayMember do not fill Items in this stub, so only items
        ''' added in code appear, whereas DevExpress builds the items from the bound data source.
        ''' </summary>
        Public Property DataSource As Object
        Public Property ValueMember As String = ""
        Public Property DisplayMember As String = ""

        Public Function GetCheckedValuesText() As String
            Dim parts = Items.Where(Function(i) i.CheckState = CheckState.Checked).Select(Function(i) Convert.ToString(i.Value))
            Return String.Join(SeparatorChar & " ", parts)
        End Function

        Friend Sub SetCheckedFromText(text As String)
            Dim vals = If(text, "").Split(SeparatorChar).Select(Function(s) s.Trim()).Where(Function(s) s <> "").ToList()
            For Each it In Items
                it.CheckState = If(vals.Contains(Convert.ToString(it.Value)), CheckState.Checked, CheckState.Unchecked)
            Next
        End Sub

        Public Overrides Function CreateEditor() As BaseEdit
            Dim ed As New CheckedComboBoxEdit()
            ed.AttachRepositoryItem(Me)
            Return ed
        End Function
    End Class

End Namespace
