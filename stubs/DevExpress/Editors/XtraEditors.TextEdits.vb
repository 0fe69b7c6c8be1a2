' Stand-in for DevExpress (DevExpress.XtraEditors TextEdit, ButtonEdit, MemoEdit, SpinEdit and their repository items):
' a Windows Forms TextBox inside, EditValue and Text kept in step, numeric masks and display formats applied.
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Mask
Imports DevExpress.XtraEditors.Repository

Namespace DevExpress.XtraEditors

    ''' <summary>A one-line text editor on a TextBox.</summary>
    Partial Public Class TextEdit
        Inherits BaseEdit

        Protected ReadOnly Box As TextBox
        Private _updatingText As Integer

        Public Sub New()
            Box = New TextBox() With {.Dock = DockStyle.Fill, .BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle}
            Controls.Add(Box)
            HookInner(Box)
            AddHandler Box.TextChanged, AddressOf Box_TextChanged
            AddHandler Box.Enter, Sub(s, e) ShowEditText()
            AddHandler Box.Leave, Sub(s, e) CommitAndShowDisplay()
            ApplySettings()
        End Sub

        Protected Overrides Function CreateRepositoryItem() As RepositoryItem
            Return New RepositoryItemTextEdit()
        End Function

        Public Shadows ReadOnly Property Properties As RepositoryItemTextEdit
            Get
                Return DirectCast(MyBase.Properties, RepositoryItemTextEdit)
            End Get
        End Property

        ''' <summary>The inner TextBox (used by the tests and the grid to type into the editor).</summary>
        Public ReadOnly Property MaskBox As TextBox
            Get
                ' MaskBox is the plain inner TextBox in this stub, while in DevExpress it is the
                ' library's own mask box class.
                Return Box
            End Get
        End Property

        Protected Friend Overrides Sub OnPropertiesChanged()
            ApplySettings()
            MyBase.OnPropertiesChanged()
        End Sub

        Protected Overridable Sub ApplySettings()
            If Box Is Nothing Then Return
            Dim p = TryCast(MyBase.Properties, RepositoryItemTextEdit)
            If p Is Nothing Then Return
            Box.ReadOnly = p.ReadOnly OrElse IsTextEditorDisabled()
            ' A MaxLength of 0 caps the box at 32767 characters here, whereas DevExpress treats 0
            ' as no limit.
            Box.MaxLength = If(p.MaxLength > 0, p.MaxLength, 32767)
            Box.CharacterCasing = p.CharacterCasing
            ' Only a True flag or a nonzero character is passed to the TextBox, so clearing
            ' UseSystemPasswordChar or PasswordChar later leaves the box masked in this stub;
            ' DevExpress shows plain text again once both are cleared.
            If p.UseSystemPasswordChar Then
                Box.UseSystemPasswordChar = True
            ElseIf p.PasswordChar <> ChrW(0) Then
                Box.PasswordChar = p.PasswordChar
            End If
            Select Case p.Appearance.TextOptions.HAlignment
                Case HorzAlignment.Center : Box.TextAlign = HorizontalAlignment.Center
                Case HorzAlignment.Far : Box.TextAlign = HorizontalAlignment.Right
                Case HorzAlignment.Near : Box.TextAlign = HorizontalAlignment.Left
                Case Else : Box.TextAlign = If(p.IsNumericMask, HorizontalAlignment.Right, HorizontalAlignment.Left)
            End Select
            p.Appearance.ApplyTo(Box)
            If BorderStyle = BorderStyles.NoBorder OrElse p.BorderStyle = BorderStyles.NoBorder Then Box.BorderStyle = System.Windows.Forms.BorderStyle.None
        End Sub

        Protected Overridable Function IsTextEditorDisabled() As Boolean
            Return False
        End Function

        Protected Overrides Sub OnGotFocus(e As EventArgs)
            MyBase.OnGotFocus(e)
            If Box.Visible AndAlso Box.CanFocus Then Box.Focus()
        End Sub

        Protected Overrides Sub OnFontChanged(e As EventArgs)
            MyBase.OnFontChanged(e)
            Box.Font = Font
        End Sub

        Protected Overrides Sub OnBackColorChanged(e As EventArgs)
            MyBase.OnBackColorChanged(e)
            Box.BackColor = BackColor
        End Sub

        Protected Overrides Sub OnForeColorChanged(e As EventArgs)
            MyBase.OnForeColorChanged(e)
            Box.ForeColor = ForeColor
        End Sub

        Protected Overrides ReadOnly Property DefaultSize As Size
            Get
                Return New Size(100, 20)
            End Get
        End Property

        ''' <summary>While the user types, EditValue follows the text (numbers parsed for numeric masks).</summary>
        Private Sub Box_TextChanged(sender As Object, e As EventArgs)
            If _updatingText > 0 Then Return
            If CommitsWhileTyping() Then SetEditValueCore(ParseEditText(Box.Text), False)
            IsModified = True
            OnTextChanged(EventArgs.Empty)
            OnUserTyped()
        End Sub

        ''' <summary>Called after the user changed the text.</summary>
        Protected Overridable Sub OnUserTyped()
        End Sub

        ''' <summary>False for editors whose text becomes a value only when the user leaves (dates, lookups).</summary>
        Protected Overridable Function CommitsWhileTyping() As Boolean
            Return True
        End Function

        ''' <summary>Turns the typed text into the value.</summary>
        Protected Overridable Function ParseEditText(text As String) As Object
            Dim p = Properties
            If p.IsNumericMask Then
                Dim t = If(text, "").Trim()
                If t = "" Then Return 0D
                Dim d As Decimal
                If Decimal.TryParse(t, Globalization.NumberStyles.Any, Globalization.CultureInfo.CurrentCulture, d) Then Return d
                Return EditValue
            End If
            Return text
        End Function

        Protected Friend Overridable Sub CommitText()
            If Not CommitsWhileTyping() Then SetEditValueCore(ParseEditText(Box.Text), False)
        End Sub

        Private Sub CommitAndShowDisplay()
            CommitText()
            UpdateDisplay()
        End Sub

        Private Sub ShowEditText()
            SetBoxText(GetEditText(EditValue), False)
            Box.SelectAll()
        End Sub

        ''' <summary>The text shown while editing (EditFormat or the mask's format).</summary>
        Protected Overridable Function GetEditText(value As Object) As String
            Dim p = Properties
            If value Is Nothing OrElse value Is DBNull.Value Then Return ""
            If p.IsNumericMask Then Return p.FormatByMask(value)
            If p.EditFormat.FormatType <> FormatType.None AndAlso p.EditFormat.FormatString <> "" Then Return p.EditFormat.GetDisplayText(value)
            Return Convert.ToString(value)
        End Function

        Protected Overrides Sub UpdateDisplay()
            If Box Is Nothing Then Return
            Dim shown As String
            If Box.Focused Then
                shown = GetEditText(EditValue)
            Else
                shown = DisplayText
            End If
            SetBoxText(shown, True)
        End Sub

        Private Sub SetBoxText(value As String, raise As Boolean)
            If value Is Nothing Then value = ""
            If Box.Text = value Then Return
            _updatingText += 1
            Try
                Box.Text = value
            Finally
                _updatingText -= 1
            End Try
            If raise AndAlso _suspendEvents = 0 Then OnTextChanged(EventArgs.Empty)
        End Sub

        Public Overrides ReadOnly Property DisplayText As String
            Get
                Return GetDisplayTextFor(EditValue)
            End Get
        End Property

        Public Overrides Property Text As String
            Get
                If Box Is Nothing Then Return ""
                Return Box.Text
            End Get
            Set(value As String)
                If Box Is Nothing Then Return
                SetEditValueCore(ParseEditText(value), True)
            End Set
        End Property

        Public Property SelectionStart As Integer
            Get
                Return Box.SelectionStart
            End Get
            Set(value As Integer)
                Box.SelectionStart = value
            End Set
        End Property

        Public Property SelectionLength As Integer
            Get
                Return Box.SelectionLength
            End Get
            Set(value As Integer)
                Box.SelectionLength = value
            End Set
        End Property

        Public Property SelectedText As String
            Get
                Return Box.SelectedText
            End Get
            Set(value As String)
                Box.SelectedText = value
            End Set
        End Property

        Public Overrides Sub SelectAll()
            Box.SelectAll()
        End Sub

        Public Overloads Sub [Select](start As Integer, length As Integer)
            Box.Select(start, length)
        End Sub

        Public Sub DeselectAll()
            Box.DeselectAll()
        End Sub

        Public Sub ScrollToCaret()
            Box.ScrollToCaret()
        End Sub

        Public Property ShortcutsEnabled As Boolean
            Get
                Return Box.ShortcutsEnabled
            End Get
            Set(value As Boolean)
                Box.ShortcutsEnabled = value
            End Set
        End Property

        Public Overrides ReadOnly Property IsEditorActive As Boolean
            Get
                Return Box.Focused
            End Get
        End Property

        ''' <summary>Numeric masks take only digits, separators and a minus sign.</summary>
        Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
            MyBase.OnKeyPress(e)
            If e.Handled OrElse Char.IsControl(e.KeyChar) Then Return
            ' Numeric masks are the only masks this stub enforces, and only by filtering keys.
            ' DevExpress also applies its other mask types, such as RegEx, DateTime and Simple,
            ' which are ignored here.
            If Properties.IsNumericMask Then
                Dim nf = Globalization.CultureInfo.CurrentCulture.NumberFormat
                Dim ch = e.KeyChar.ToString()
                If Not (Char.IsDigit(e.KeyChar) OrElse ch = nf.NumberDecimalSeparator OrElse ch = nf.NumberGroupSeparator OrElse ch = nf.NegativeSign) Then e.Handled = True
            End If
        End Sub

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If Not e.Handled AndAlso e.KeyCode = Keys.Enter Then CommitText()
        End Sub
    End Class

    ''' <summary>A TextEdit with buttons at its edge.</summary>
    Partial Public Class ButtonEdit
        Inherits TextEdit

        Private ReadOnly _buttonPanel As FlowLayoutPanel
        Private _shownButtons As EditorButtonCollection

        Public Event ButtonClick As ButtonPressedEventHandler
        Public Event ButtonPressed As ButtonPressedEventHandler

        Public Sub New()
            _buttonPanel = New FlowLayoutPanel() With {.Dock = DockStyle.Right, .AutoSize = True, .AutoSizeMode = AutoSizeMode.GrowAndShrink,
                .WrapContents = False, .Margin = Padding.Empty, .Padding = Padding.Empty}
            Controls.Add(_buttonPanel)
            _buttonPanel.SendToBack()
            RebuildButtons()
        End Sub

        Protected Overrides Function CreateRepositoryItem() As RepositoryItem
            Return New RepositoryItemButtonEdit()
        End Function

        Public Shadows ReadOnly Property Properties As RepositoryItemButtonEdit
            Get
                Return DirectCast(MyBase.Properties, RepositoryItemButtonEdit)
            End Get
        End Property

        Protected Friend Overrides Sub OnPropertiesChanged()
            MyBase.OnPropertiesChanged()
            RebuildButtons()
        End Sub

        Protected Overrides Function IsTextEditorDisabled() As Boolean
            Dim p = TryCast(MyBase.Properties, RepositoryItemButtonEdit)
            Return p IsNot Nothing AndAlso p.TextEditStyle <> TextEditStyles.Standard
        End Function

        Protected Overrides Sub ApplySettings()
            MyBase.ApplySettings()
            Dim p = TryCast(MyBase.Properties, RepositoryItemButtonEdit)
            If p IsNot Nothing AndAlso Box IsNot Nothing Then Box.Visible = p.TextEditStyle <> TextEditStyles.HideTextEditor OrElse TypeOf Me Is PopupBaseEdit
        End Sub

        ''' <summary>Shows one small Windows Forms button per visible EditorButton.</summary>
        Friend Sub RebuildButtons()
            If _buttonPanel Is Nothing Then Return
            Dim p = TryCast(MyBase.Properties, RepositoryItemButtonEdit)
            If p Is Nothing Then Return
            If _shownButtons IsNot p.Buttons Then
                If _shownButtons IsNot Nothing Then RemoveHandler _shownButtons.CollectionChanged, AddressOf Buttons_Changed
                _shownButtons = p.Buttons
                AddHandler _shownButtons.CollectionChanged, AddressOf Buttons_Changed
            End If
            _buttonPanel.SuspendLayout()
            For Each c As Control In _buttonPanel.Controls.Cast(Of Control)().ToList()
                c.Dispose()
            Next
            For Each eb In p.GetShownButtons()
                If Not eb.Visible Then Continue For
                Dim b As New Button() With {.Text = eb.GetDisplayCaption(), .Tag = eb, .Enabled = eb.Enabled, .TabStop = False,
                    .Width = If(eb.Width > 0, eb.Width, 20), .Height = 20, .Margin = Padding.Empty, .FlatStyle = FlatStyle.Flat,
                    .Font = New Font(SystemFonts.DefaultFont.FontFamily, 7.0!)}
                b.FlatAppearance.BorderSize = 0
                If eb.ImageOptions IsNot Nothing AndAlso eb.ImageOptions.Image IsNot Nothing Then b.Image = eb.ImageOptions.Image : b.Text = ""
                AddHandler b.MouseDown, Sub(s, e) If e.Button = MouseButtons.Left Then PerformButtonPressed(eb)
                AddHandler b.Click, Sub(s, e) OnEditorButtonClicked(eb)
                _buttonPanel.Controls.Add(b)
            Next
            _buttonPanel.ResumeLayout()
        End Sub

        ''' <summary>A click on a button: ButtonClick, and for plain button editors Click as well (a click on the editor).</summary>
        Private Sub OnEditorButtonClicked(eb As EditorButton)
            PerformButtonClick(eb)
            If Not TypeOf Me Is PopupBaseEdit Then OnClick(EventArgs.Empty)
        End Sub

        Private Sub Buttons_Changed(sender As Object, e As EventArgs)
            RebuildButtons()
        End Sub

        ''' <summary>Raises ButtonPressed (editor and repository item) as when the user presses a button.</summary>
        Public Sub PerformButtonPressed(button As EditorButton)
            Dim e As New ButtonPressedEventArgs(button)
            OnButtonPressed(e)
        End Sub

        ''' <summary>Raises ButtonClick (editor and repository item) as when the user clicks a button.</summary>
        Public Sub PerformButtonClick(button As EditorButton)
            Dim e As New ButtonPressedEventArgs(button)
            OnButtonClick(e)
        End Sub

        Protected Overridable Sub OnButtonPressed(e As ButtonPressedEventArgs)
            RaiseEvent ButtonPressed(Me, e)
            Properties.RaiseButtonPressed(Me, e)
        End Sub

        Protected Overridable Sub OnButtonClick(e As ButtonPressedEventArgs)
            RaiseEvent ButtonClick(Me, e)
            Properties.RaiseButtonClick(Me, e)
        End Sub
    End Class

    ''' <summary>A multi-line text editor.</summary>
    Partial Public Class MemoEdit
        Inherits TextEdit

        Public Sub New()
            Box.Multiline = True
            Box.AcceptsReturn = True
            Box.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
            ' Mono's TextBox goes back to the height it was made with when its handle is made or its font changes; the memo refills it.
            AddHandler Box.Resize, Sub() If Box.Height <> DisplayRectangle.Height Then PerformLayout()
        End Sub

        Protected Overrides Function CreateRepositoryItem() As RepositoryItem
            Return New RepositoryItemMemoEdit()
        End Function

        Public Shadows ReadOnly Property Properties As RepositoryItemMemoEdit
            Get
                Return DirectCast(MyBase.Properties, RepositoryItemMemoEdit)
            End Get
        End Property

        Protected Overrides Sub ApplySettings()
            MyBase.ApplySettings()
            Dim p = TryCast(MyBase.Properties, RepositoryItemMemoEdit)
            If p Is Nothing OrElse Box Is Nothing Then Return
            Box.Multiline = True
            Box.WordWrap = p.WordWrap
            Box.ScrollBars = p.ScrollBars
        End Sub

        Protected Overrides ReadOnly Property DefaultSize As Size
            Get
                Return New Size(100, 96)
            End Get
        End Property

        Public ReadOnly Property Lines As String()
            Get
                Return Box.Lines
            End Get
        End Property
    End Class

    ''' <summary>A numeric editor with up/down buttons; Value is a Decimal.</summary>
    Partial Public Class SpinEdit
        Inherits ButtonEdit

        Public Event ValueChanged As EventHandler

        Public Sub New()
            MyBase.EditValue = 0D
            UpdateDisplay()
        End Sub

        Protected Overrides Function CreateRepositoryItem() As RepositoryItem
            Return New RepositoryItemSpinEdit()
        End Function

        Public Shadows ReadOnly Property Properties As RepositoryItemSpinEdit
            Get
                Return DirectCast(MyBase.Properties, RepositoryItemSpinEdit)
            End Get
        End Property

        Protected Overrides Function ParseEditText(text As String) As Object
            Dim t = If(text, "").Trim()
            If t = "" Then Return 0D
            Dim d As Decimal
            If Decimal.TryParse(t, Globalization.NumberStyles.Any, Globalization.CultureInfo.CurrentCulture, d) Then Return Properties.Clamp(d)
            Return EditValue
        End Function

        Public Property Value As Decimal
            Get
                Dim v = EditValue
                If v Is Nothing OrElse v Is DBNull.Value Then Return 0D
                Try
                    Return Convert.ToDecimal(v)
                Catch
                    Return 0D
                End Try
            End Get
            Set(value As Decimal)
                EditValue = Properties.Clamp(value)
            End Set
        End Property

        Public Overrides Property EditValue As Object
            Get
                Return MyBase.EditValue
            End Get
            Set(value As Object)
                If value IsNot Nothing AndAlso value IsNot DBNull.Value AndAlso Not TypeOf value Is Decimal Then
                    Dim d As Decimal
                    If Decimal.TryParse(Convert.ToString(value), d) Then value = d
                End If
                MyBase.EditValue = value
            End Set
        End Property

        Protected Overrides Sub OnEditValueChanged()
            MyBase.OnEditValueChanged()
            RaiseEvent ValueChanged(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub OnButtonClick(e As ButtonPressedEventArgs)
            MyBase.OnButtonClick(e)
            If Properties.ReadOnly Then Return
            If e.Button.Kind = ButtonPredefines.SpinUp OrElse e.Button.Kind = ButtonPredefines.Up OrElse e.Button.Kind = ButtonPredefines.Plus Then
                Value = Value + Properties.Increment
            ElseIf e.Button.Kind = ButtonPredefines.SpinDown OrElse e.Button.Kind = ButtonPredefines.Down OrElse e.Button.Kind = ButtonPredefines.Minus OrElse e.Button.Kind = ButtonPredefines.Combo Then
                Value = Value - Properties.Increment
            End If
        End Sub

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If e.Handled OrElse Properties.ReadOnly Then Return
            If e.KeyCode = Keys.Up Then Value = Value + Properties.Increment : e.Handled = True
            If e.KeyCode = Keys.Down Then Value = Value - Properties.Increment : e.Handled = True
        End Sub

        Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
            MyBase.OnKeyPress(e)
            If e.Handled OrElse Char.IsControl(e.KeyChar) Then Return
            Dim nf = Globalization.CultureInfo.CurrentCulture.NumberFormat
            Dim ch = e.KeyChar.ToString()
            If Not (Char.IsDigit(e.KeyChar) OrElse ch = nf.NumberDecimalSeparator OrElse ch = nf.NegativeSign) Then e.Handled = True
        End Sub
    End Class

End Namespace

Namespace DevExpress.XtraEditors.Repository

    Partial Public Class RepositoryItemTextEdit
        Inherits RepositoryItem

        Private _maxLength As Integer
        Private _characterCasing As CharacterCasing = CharacterCasing.Normal
        Public Property PasswordChar As Char = ChrW(0)
        Public Property UseSystemPasswordChar As Boolean
        ''' <summary>
        ''' NullValuePrompt and the properties from here to ValidateOnEnterKey only store values in
        ''' this stub; no editor reads them. DevExpress uses them, for example drawing the
        ''' null-value prompt in an empty editor.
        ''' </summary>
        Public Property NullValuePrompt As String = ""
        Public Property NullValuePromptShowForEmptyValue As Boolean
        Public Property ShowNullValuePromptWhenFocused As Boolean
        Public Property AllowNullInput As DefaultBoolean = DefaultBoolean.Default
        Public Property HideSelection As Boolean = True
        Public Property ValidateOnEnterKey As Boolean
        Public ReadOnly Property Mask As New MaskProperties()
        Private _maskSettings As MaskSettings

        Public Sub New()
            AddHandler Mask.Changed, Sub(s, e) OnChanged()
        End Sub

        Public Property MaxLength As Integer
            Get
                Return _maxLength
            End Get
            Set(value As Integer)
                _maxLength = value
                OnChanged()
            End Set
        End Property

        Public Property CharacterCasing As CharacterCasing
            Get
                Return _characterCasing
            End Get
            Set(value As CharacterCasing)
                _characterCasing = value
                OnChanged()
            End Set
        End Property

        Public ReadOnly Property MaskSettings As MaskSettings
            Get
                If _maskSettings Is Nothing Then _maskSettings = New MaskSettings() With {.Owner = Mask}
                Return _maskSettings
            End Get
        End Property

        Public ReadOnly Property IsNumericMask As Boolean
            Get
                Return Mask.MaskType = MaskType.Numeric
            End Get
        End Property

        ''' <summary>Formats a number by the numeric mask (e.g. "n0", "f0", "c").</summary>
        Public Function FormatByMask(value As Object) As String
            If value Is Nothing OrElse value Is DBNull.Value Then Return ""
            Dim d As Decimal
            If TypeOf value Is String Then
                If Not Decimal.TryParse(CStr(value), d) Then Return CStr(value)
            Else
                Try
                    d = Convert.ToDecimal(value)
                Catch
                    Return Convert.ToString(value)
                End Try
            End If
            Dim m = If(String.IsNullOrEmpty(Mask.EditMask), "n", Mask.EditMask)
            Try
                Return d.ToString(m)
            Catch
                Return d.ToString()
            End Try
        End Function

        Public Overrides Function GetDisplayText(format As FormatInfo, editValue As Object) As String
            If editValue Is Nothing OrElse editValue Is DBNull.Value Then Return NullText
            If IsNumericMask AndAlso Mask.UseMaskAsDisplayFormat Then Return FormatByMask(editValue)
            If IsNumericMask AndAlso (format Is Nothing OrElse format.FormatType = FormatType.None) Then Return FormatByMask(editValue)
            Return MyBase.GetDisplayText(format, editValue)
        End Function

        Public Overrides Function CreateEditor() As BaseEdit
            Dim ed As New TextEdit()
            ed.AttachRepositoryItem(Me)
            Return ed
        End Function

        Public Overrides ReadOnly Property EditorTypeName As String
            Get
                Return "TextEdit"
            End Get
        End Property

        Public Overrides Sub Assign(item As RepositoryItem)
            MyBase.Assign(item)
            Dim t = TryCast(item, RepositoryItemTextEdit)
            If t Is Nothing Then Return
            ' Assign copies only max length, casing, password settings and the mask's type, edit
            ' mask and UseMaskAsDisplayFormat in this stub. The derived items add nothing to it,
            ' so buttons, TextEditStyle, memo and spin settings are not carried over, unlike
            ' DevExpress's Assign, which copies the item's settings.
            _maxLength = t._maxLength : _characterCasing = t._characterCasing
            PasswordChar = t.PasswordChar : UseSystemPasswordChar = t.UseSystemPasswordChar
            Mask.MaskType = t.Mask.MaskType : Mask.EditMask = t.Mask.EditMask : Mask.UseMaskAsDisplayFormat = t.Mask.UseMaskAsDisplayFormat
        End Sub
    End Class

    Partial Public Class RepositoryItemButtonEdit
        Inherits RepositoryItemTextEdit

        Private _textEditStyle As TextEditStyles = TextEditStyles.Standard
        Private ReadOnly _buttons As New EditorButtonCollection()

        Public Event ButtonClick As ButtonPressedEventHandler
        Public Event ButtonPressed As ButtonPressedEventHandler

        Public Sub New()
            AddHandler _buttons.CollectionChanged, Sub(s, e) OnChanged()
        End Sub

        Public ReadOnly Property Buttons As EditorButtonCollection
            Get
                Return _buttons
            End Get
        End Property

        Public Property TextEditStyle As TextEditStyles
            Get
                Return _textEditStyle
            End Get
            Set(value As TextEditStyles)
                _textEditStyle = value
                OnChanged()
            End Set
        End Property

        Public Property ButtonsStyle As BorderStyles = BorderStyles.Default

        ''' <summary>The buttons the editor shows.</summary>
        Public Overridable Function GetShownButtons() As IList(Of EditorButton)
            Return Buttons
        End Function

        Friend Sub RaiseButtonClick(sender As Object, e As ButtonPressedEventArgs)
            RaiseEvent ButtonClick(sender, e)
        End Sub

        Friend Sub RaiseButtonPressed(sender As Object, e As ButtonPressedEventArgs)
            RaiseEvent ButtonPressed(sender, e)
        End Sub

        Public Overrides Function CreateEditor() As BaseEdit
            Dim ed As New ButtonEdit()
            ed.AttachRepositoryItem(Me)
            Return ed
        End Function

        Public Overrides ReadOnly Property EditorTypeName As String
            Get
                Return "ButtonEdit"
            End Get
        End Property
    End Class

    Partial Public Class RepositoryItemMemoEdit
        Inherits RepositoryItemTextEdit

        Private _wordWrap As Boolean = True
        Private _scrollBars As ScrollBars = ScrollBars.Vertical
        Public Property LinesCount As Integer
        ''' <summary>
        ''' AcceptsReturn and AcceptsTab are stored but never applied here. MemoEdit always sets the
        ''' inner box to accept Return, whereas DevExpress honours both settings.
        ''' </summary>
        Public Property AcceptsReturn As Boolean = True
        Public Property AcceptsTab As Boolean

        Public Property WordWrap As Boolean
            Get
                Return _wordWrap
            End Get
            Set(value As Boolean)
                _wordWrap = value
                OnChanged()
            End Set
        End Property

        Public Property ScrollBars As ScrollBars
            Get
                Return _scrollBars
            End Get
            Set(value As ScrollBars)
                _scrollBars = value
                OnChanged()
            End Set
        End Property

        Public Overrides Function CreateEditor() As BaseEdit
            Dim ed As New MemoEdit()
            ed.AttachRepositoryItem(Me)
            Return ed
        End Function

        Public Overrides ReadOnly Property EditorTypeName As String
            Get
                Return "MemoEdit"
            End Get
        End Property
    End Class

    Partial Public Class RepositoryItemSpinEdit
        Inherits RepositoryItemButtonEdit

        Public Property MinValue As Decimal
        Public Property MaxValue As Decimal
        Public Property Increment As Decimal = 1D
        Public Property IsFloatValue As Boolean = True

        Private _spinButtons As List(Of EditorButton)

        ''' <summary>A spin editor shows an up and a down button.</summary>
        Public Overrides Function GetShownButtons() As IList(Of EditorButton)
            If _spinButtons Is Nothing Then _spinButtons = New List(Of EditorButton) From {New EditorButton(ButtonPredefines.SpinUp), New EditorButton(ButtonPredefines.SpinDown)}
            Return _spinButtons
        End Function

        Public Function Clamp(value As Decimal) As Decimal
            If MaxValue > MinValue Then
                If value < MinValue Then Return MinValue
                If value > MaxValue Then Return MaxValue
            End If
            If Not IsFloatValue Then Return Decimal.Truncate(value)
            Return value
        End Function

        Public Overrides Function GetDisplayText(format As FormatInfo, editValue As Object) As String
            If (format Is Nothing OrElse format.FormatType = FormatType.None) AndAlso Not IsNumericMask AndAlso editValue IsNot Nothing AndAlso TypeOf editValue Is Decimal Then
                Return DirectCast(editValue, Decimal).ToString(If(IsFloatValue, "G", "0"))
            End If
            Return MyBase.GetDisplayText(format, editValue)
        End Function

        Public Overrides Function CreateEditor() As BaseEdit
            Dim ed As New SpinEdit()
            ed.AttachRepositoryItem(Me)
            Return ed
        End Function

        Public Overrides ReadOnly Property EditorTypeName As String
            Get
                Return "SpinEdit"
            End Get
        End Property
    End Class

End Namespace
