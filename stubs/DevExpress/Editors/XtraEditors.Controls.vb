' Stand-in for DevExpress (DevExpress.XtraEditors.Controls, .Mask, enums and event args of the editors),
' written from the program's callers.
Imports DevExpress.Utils

Namespace DevExpress.XtraEditors.Controls

    Public Enum ButtonPredefines
        Glyph = 0
        Close = 1
        Right = 2
        Left = 3
        Up = 4
        Down = 5
        Ellipsis = 6
        Delete = 7
        OK = 8
        Plus = 9
        Minus = 10
        Redo = 11
        Undo = 12
        Combo = 13
        SpinUp = 14
        SpinDown = 15
        SpinRight = 16
        SpinLeft = 17
        DropDown = 18
        Search = 19
        Clear = 20
        Separator = 21
    End Enum

    Public Enum TextEditStyles
        Standard = 0
        DisableTextEditor = 1
        HideTextEditor = 2
    End Enum

    Public Enum BestFitMode
        None = 0
        BestFit = 1
        BestFitResizePopup = 2
        ShowFullContent = 3
    End Enum

    Public Enum SearchMode
        None = 0
        OnlyInPopup = 1
        AutoComplete = 2
        AutoFilter = 3
        AutoSearch = 4
    End Enum

    Public Enum StyleIndeterminate
        Unchecked = 0
        Checked = 1
        Inactive = 2
        Grayed = 3
    End Enum

    Public Enum PopupCloseMode
        Normal = 0
        Cancel = 1
        Immediate = 2
        ButtonClick = 3
        CloseUpKey = 4
    End Enum

    Partial Public Class EditorButtonImageOptions
        Public Property Image As Image
        Public Property SvgImage As DevExpress.Utils.Svg.SvgImage
        Public Property SvgImageSize As Size
        Public Property Location As DevExpress.XtraEditors.ImageLocation
    End Class

    ''' <summary>A button of a ButtonEdit (shown at the editor's edge).</summary>
    Partial Public Class EditorButton
        Public Property Kind As ButtonPredefines = ButtonPredefines.Ellipsis
        Public Property Caption As String = ""
        Public Property Width As Integer = -1
        Public Property Enabled As Boolean = True
        Public Property Visible As Boolean = True
        Public Property IsLeft As Boolean
        Public Property ToolTip As String = ""
        Public Property Tag As Object
        Public Property Shortcut As KeyShortcut
        Public Property ImageOptions As New EditorButtonImageOptions()
        Public Property Appearance As New AppearanceObject()
        Friend Collection As EditorButtonCollection

        Public Sub New()
        End Sub
        Public Sub New(kind As ButtonPredefines)
            Me.Kind = kind
        End Sub
        Public Sub New(kind As ButtonPredefines, caption As String, width As Integer, enabled As Boolean, visible As Boolean, isLeft As Boolean, imageOptions As EditorButtonImageOptions)
            Me.Kind = kind : Me.Caption = caption : Me.Width = width : Me.Enabled = enabled : Me.Visible = visible : Me.IsLeft = isLeft
            If imageOptions IsNot Nothing Then Me.ImageOptions = imageOptions
        End Sub
        ''' <summary>
        ''' appearanceHovered, appearancePressed, appearanceDisabled, superTip and toolTipAnchor are
        ''' accepted but dropped, unlike DevExpress, which keeps them on the button.
        ''' </summary>
        Public Sub New(kind As ButtonPredefines, caption As String, width As Integer, enabled As Boolean, visible As Boolean, isLeft As Boolean, imageOptions As EditorButtonImageOptions, shortcut As KeyShortcut, appearance As AppearanceObject, appearanceHovered As AppearanceObject, appearancePressed As AppearanceObject, appearanceDisabled As AppearanceObject, toolTip As String, tag As Object, superTip As SuperToolTip, toolTipAnchor As ToolTipAnchor)
            Me.New(kind, caption, width, enabled, visible, isLeft, imageOptions)
            Me.Shortcut = shortcut : Me.ToolTip = toolTip : Me.Tag = tag
            If appearance IsNot Nothing Then Me.Appearance = appearance
        End Sub

        Public ReadOnly Property Index As Integer
            Get
                If Collection Is Nothing Then Return -1
                Return Collection.IndexOf(Me)
            End Get
        End Property

        ''' <summary>What the button shows (no glyph images here).</summary>
        Public Function GetDisplayCaption() As String
            If Not String.IsNullOrEmpty(Caption) Then Return Caption
            Select Case Kind
                Case ButtonPredefines.Combo, ButtonPredefines.Down, ButtonPredefines.DropDown : Return "▾"
                Case ButtonPredefines.Delete, ButtonPredefines.Close, ButtonPredefines.Clear : Return "✕"
                Case ButtonPredefines.Right : Return "›"
                Case ButtonPredefines.Left : Return "‹"
                Case ButtonPredefines.Up, ButtonPredefines.SpinUp : Return "▴"
                Case ButtonPredefines.SpinDown : Return "▾"
                Case ButtonPredefines.Plus : Return "+"
                Case ButtonPredefines.Minus : Return "-"
                Case ButtonPredefines.OK : Return "OK"
                Case ButtonPredefines.Search : Return "?"
                Case Else : Return "..."
            End Select
        End Function
    End Class

    Partial Public Class EditorButtonCollection
        Inherits System.Collections.ObjectModel.Collection(Of EditorButton)
        Public Event CollectionChanged As EventHandler

        Public Sub AddRange(buttons As EditorButton())
            If buttons Is Nothing Then Return
            For Each b In buttons
                Add(b)
            Next
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As EditorButton)
            MyBase.InsertItem(index, item)
            If item IsNot Nothing Then item.Collection = Me
            RaiseEvent CollectionChanged(Me, EventArgs.Empty)
        End Sub
        Protected Overrides Sub RemoveItem(index As Integer)
            MyBase.RemoveItem(index)
            RaiseEvent CollectionChanged(Me, EventArgs.Empty)
        End Sub
        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            RaiseEvent CollectionChanged(Me, EventArgs.Empty)
        End Sub
        Protected Overrides Sub SetItem(index As Integer, item As EditorButton)
            MyBase.SetItem(index, item)
            If item IsNot Nothing Then item.Collection = Me
            RaiseEvent CollectionChanged(Me, EventArgs.Empty)
        End Sub
    End Class

    Public Delegate Sub ButtonPressedEventHandler(sender As Object, e As ButtonPressedEventArgs)

    Partial Public Class ButtonPressedEventArgs
        Inherits EventArgs
        Public ReadOnly Property Button As EditorButton
        Public Sub New(button As EditorButton)
            Me.Button = button
        End Sub
    End Class

    Public Delegate Sub CloseUpEventHandler(sender As Object, e As CloseUpEventArgs)

    Partial Public Class CloseUpEventArgs
        Inherits EventArgs
        Public Property Value As Object
        Public Property AcceptValue As Boolean
        Public ReadOnly Property CloseMode As PopupCloseMode
        Public Sub New(value As Object, acceptValue As Boolean, closeMode As PopupCloseMode)
            Me.Value = value : Me.AcceptValue = acceptValue : Me.CloseMode = closeMode
        End Sub
        Public Sub New(value As Object, acceptValue As Boolean)
            Me.New(value, acceptValue, PopupCloseMode.Normal)
        End Sub
    End Class

    Public Delegate Sub ClosedEventHandler(sender As Object, e As ClosedEventArgs)

    Partial Public Class ClosedEventArgs
        Inherits EventArgs
        Public ReadOnly Property CloseMode As PopupCloseMode
        Public Sub New(closeMode As PopupCloseMode)
            Me.CloseMode = closeMode
        End Sub
    End Class

    ''' <summary>A column shown in a LookUpEdit's drop-down list.</summary>
    Partial Public Class LookUpColumnInfo
        Public Property FieldName As String = ""
        Public Property Caption As String = ""
        Public Property Width As Integer = 20
        Public Property Visible As Boolean = True
        Public Property FormatType As FormatType = FormatType.None
        Public Property FormatString As String = ""
        Public Property Alignment As HorzAlignment = HorzAlignment.Default
        Public Property SortOrder As DevExpress.Data.ColumnSortOrder = DevExpress.Data.ColumnSortOrder.None

        Public Sub New()
        End Sub
        Public Sub New(fieldName As String)
            Me.New(fieldName, fieldName)
        End Sub
        Public Sub New(fieldName As String, caption As String)
            Me.FieldName = fieldName : Me.Caption = caption
        End Sub
        Public Sub New(fieldName As String, caption As String, width As Integer)
            Me.New(fieldName, caption)
            Me.Width = width
        End Sub
        Public Sub New(fieldName As String, caption As String, width As Integer, formatType As FormatType, formatString As String, visible As Boolean, alignment As HorzAlignment)
            Me.New(fieldName, caption, width)
            Me.FormatType = formatType : Me.FormatString = formatString : Me.Visible = visible : Me.Alignment = alignment
        End Sub
        Public Sub New(fieldName As String, caption As String, width As Integer, formatType As FormatType, formatString As String, visible As Boolean, alignment As HorzAlignment, sortOrder As DevExpress.Data.ColumnSortOrder)
            Me.New(fieldName, caption, width, formatType, formatString, visible, alignment)
            Me.SortOrder = sortOrder
        End Sub
    End Class

    Partial Public Class LookUpColumnInfoCollection
        Inherits System.Collections.ObjectModel.Collection(Of LookUpColumnInfo)

        Public Sub AddRange(columns As LookUpColumnInfo())
            If columns Is Nothing Then Return
            For Each c In columns
                Add(c)
            Next
        End Sub

        Default Public Overloads ReadOnly Property Item(fieldName As String) As LookUpColumnInfo
            Get
                For Each c In Me
                    If String.Equals(c.FieldName, fieldName, StringComparison.Ordinal) Then Return c
                Next
                Return Nothing
            End Get
        End Property

        Public ReadOnly Property VisibleCount As Integer
            Get
                Return Me.Where(Function(c) c.Visible).Count()
            End Get
        End Property
    End Class

    ''' <summary>An item of a CheckedComboBoxEdit / CheckedListBox.</summary>
    Partial Public Class CheckedListBoxItem
        Public Property Value As Object
        Public Property Description As String
        Public Property CheckState As CheckState = CheckState.Unchecked
        Public Property Enabled As Boolean = True
        Public Property Tag As Object
        Public Sub New()
        End Sub
        Public Sub New(value As Object)
            Me.Value = value
        End Sub
        Public Sub New(value As Object, isChecked As Boolean)
            Me.Value = value
            CheckState = If(isChecked, CheckState.Checked, CheckState.Unchecked)
        End Sub
        Public Sub New(value As Object, description As String)
            Me.Value = value : Me.Description = description
        End Sub
        Public Sub New(value As Object, description As String, checkState As CheckState)
            Me.Value = value : Me.Description = description : Me.CheckState = checkState
        End Sub
        Public Property CheckedState As Boolean
            Get
                Return CheckState = CheckState.Checked
            End Get
            Set(value As Boolean)
                CheckState = If(value, CheckState.Checked, CheckState.Unchecked)
            End Set
        End Property
        Public Overrides Function ToString() As String
            If Not String.IsNullOrEmpty(Description) Then Return Description
            Return Convert.ToString(Value)
        End Function
    End Class

    Partial Public Class CheckedListBoxItemCollection
        Inherits System.Collections.ObjectModel.Collection(Of CheckedListBoxItem)
        Public Overloads Sub Add(value As Object)
            If TypeOf value Is CheckedListBoxItem Then
                MyBase.Add(DirectCast(value, CheckedListBoxItem))
            Else
                MyBase.Add(New CheckedListBoxItem(value))
            End If
        End Sub
        Public Overloads Sub Add(value As Object, isChecked As Boolean)
            MyBase.Add(New CheckedListBoxItem(value, isChecked))
        End Sub
        Public Overloads Sub Add(value As Object, description As String)
            MyBase.Add(New CheckedListBoxItem(value, description))
        End Sub
        Public Overloads Sub Add(value As Object, description As String, checkState As CheckState, enabled As Boolean)
            MyBase.Add(New CheckedListBoxItem(value, description, checkState) With {.Enabled = enabled})
        End Sub
        Public Sub AddRange(items As CheckedListBoxItem())
            If items Is Nothing Then Return
            For Each it In items
                MyBase.Add(it)
            Next
        End Sub
    End Class

    ''' <summary>Items of a ComboBoxEdit.</summary>
    Partial Public Class ComboBoxItemCollection
        Inherits System.Collections.ObjectModel.Collection(Of Object)
        Public Event CollectionChanged As EventHandler

        Public Sub AddRange(items As Object())
            If items Is Nothing Then Return
            For Each it In items
                Add(it)
            Next
        End Sub
        Public Sub AddRange(items As ICollection)
            If items Is Nothing Then Return
            For Each it In items
                Add(it)
            Next
        End Sub
        ''' <summary>
        ''' BeginUpdate and EndUpdate are empty, so every Add between them, including each item of
        ''' AddRange, raises CollectionChanged at once. In DevExpress, BeginUpdate holds change
        ''' notification until EndUpdate.
        ''' </summary>
        Public Sub BeginUpdate()
        End Sub
        Public Sub EndUpdate()
        End Sub
        Protected Overrides Sub InsertItem(index As Integer, item As Object)
            MyBase.InsertItem(index, item)
            RaiseEvent CollectionChanged(Me, EventArgs.Empty)
        End Sub
        Protected Overrides Sub RemoveItem(index As Integer)
            MyBase.RemoveItem(index)
            RaiseEvent CollectionChanged(Me, EventArgs.Empty)
        End Sub
        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            RaiseEvent CollectionChanged(Me, EventArgs.Empty)
        End Sub
        Protected Overrides Sub SetItem(index As Integer, item As Object)
            MyBase.SetItem(index, item)
            RaiseEvent CollectionChanged(Me, EventArgs.Empty)
        End Sub
    End Class

    Partial Public Class CalendarTimeProperties
        Implements ISupportInitialize
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
        Public ReadOnly Property Buttons As New EditorButtonCollection()
        Public Property DisplayFormat As New FormatInfo()
        Public Property EditFormat As New FormatInfo()
    End Class

End Namespace

Namespace DevExpress.XtraEditors.Mask
    Public Enum MaskType
        None = 0
        DateTime = 1
        DateTimeAdvancingCaret = 2
        Numeric = 3
        RegEx = 4
        Regular = 5
        Simple = 6
        Custom = 7
        TimeSpan = 8
    End Enum

    Public Enum AutoCompleteType
        [Default] = 0
        None = 1
        Strong = 2
        Optimistic = 3
    End Enum

    ''' <summary>Input mask of a text editor (numeric masks are enforced; others only hold their value).</summary>
    Partial Public Class MaskProperties
        Private _maskType As MaskType = MaskType.None
        Private _editMask As String = ""
        Private _useMaskAsDisplayFormat As Boolean
        Public Event Changed As EventHandler

        Public Property MaskType As MaskType
            Get
                Return _maskType
            End Get
            Set(value As MaskType)
                _maskType = value
                RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property EditMask As String
            Get
                Return _editMask
            End Get
            Set(value As String)
                _editMask = If(value, "")
                RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property UseMaskAsDisplayFormat As Boolean
            Get
                Return _useMaskAsDisplayFormat
            End Get
            Set(value As Boolean)
                _useMaskAsDisplayFormat = value
                RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property
        Public Property IgnoreMaskBlank As Boolean = True
        Public Property SaveLiteral As Boolean = True
        Public Property ShowPlaceHolders As Boolean = True
        Public Property PlaceHolder As Char = "_"c
        Public Property AutoComplete As AutoCompleteType = AutoCompleteType.Default
        Public Property BeepOnError As Boolean
        Public Property Culture As Globalization.CultureInfo
    End Class

    ''' <summary>The newer way of setting a mask: Set("mask", ...), Set("MaskManagerType", ...).</summary>
    Partial Public Class MaskSettings
        Private ReadOnly _values As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        Friend Owner As MaskProperties
        ''' <summary>
        ''' Only two keys reach Owner: "mask" sets EditMask, and a MaskManagerType whose Type.Name
        ''' is NumericMaskManager or DateTimeMaskManager sets MaskType. Every other key is only
        ''' stored for Get, and with no Owner nothing is applied. In DevExpress the other options
        ''' also shape the mask.
        ''' </summary>
        Public Sub [Set](name As String, value As Object)
            _values(name) = value
            If Owner Is Nothing Then Return
            If String.Equals(name, "mask", StringComparison.OrdinalIgnoreCase) Then
                Owner.EditMask = Convert.ToString(value)
            ElseIf String.Equals(name, "MaskManagerType", StringComparison.OrdinalIgnoreCase) Then
                If TypeOf value Is Type AndAlso DirectCast(value, Type).Name = "NumericMaskManager" Then Owner.MaskType = MaskType.Numeric
                If TypeOf value Is Type AndAlso DirectCast(value, Type).Name = "DateTimeMaskManager" Then Owner.MaskType = MaskType.DateTime
            End If
        End Sub
        Public Function [Get](name As String) As Object
            Dim v As Object = Nothing
            _values.TryGetValue(name, v)
            Return v
        End Function
        Public Property MaskExpression As String
            Get
                Return Convert.ToString([Get]("mask"))
            End Get
            Set(value As String)
                [Set]("mask", value)
            End Set
        End Property
    End Class
End Namespace

Namespace DevExpress.Data.Mask
    Partial Public Class NumericMaskManager
    End Class
    Partial Public Class DateTimeMaskManager
    End Class
End Namespace

Namespace DevExpress.XtraEditors

    Public Enum PopupFilterMode
        [Default] = 0
        StartsWith = 1
        Contains = 2
    End Enum

    Public Enum LabelAutoSizeMode
        [Default] = 0
        None = 1
        Horizontal = 2
        Vertical = 3
    End Enum

    Public Enum ImageLocation
        [Default] = 0
        TopCenter = 1
        TopLeft = 2
        TopRight = 3
        MiddleCenter = 4
        MiddleLeft = 5
        MiddleRight = 6
        BottomCenter = 7
        BottomLeft = 8
        BottomRight = 9
    End Enum

    Public Enum NavigatorButtonType
        Custom = 0
        First = 1
        PrevPage = 2
        Prev = 3
        [Next] = 4
        NextPage = 5
        Last = 6
        Append = 7
        Remove = 8
        Edit = 9
        EndEdit = 10
        CancelEdit = 11
    End Enum

    Partial Public Class NavigatorButtonBase
        Public Property ButtonType As NavigatorButtonType
        Public Property Enabled As Boolean = True
        Public Property Visible As Boolean = True
        Public Property Hint As String = ""
        Public Sub New()
        End Sub
        Public Sub New(type As NavigatorButtonType)
            ButtonType = type
        End Sub
    End Class

    Public Delegate Sub NavigatorButtonClickEventHandler(sender As Object, e As NavigatorButtonClickEventArgs)

    Partial Public Class NavigatorButtonClickEventArgs
        Inherits EventArgs
        Public ReadOnly Property Button As NavigatorButtonBase
        Public Property Handled As Boolean
        Public Sub New(button As NavigatorButtonBase)
            Me.Button = button
        End Sub
    End Class

    Public Enum FormatConditionComparisonType
        Greater = 0
        GreaterOrEqual = 1
    End Enum

    Public Enum FormatConditionValueType
        Automatic = 0
        Number = 1
        Percent = 2
    End Enum

    ''' <summary>Conditional-format rules: hold their settings (the grid may read them).</summary>
    Partial Public Class FormatConditionRuleBase
    End Class

    Partial Public Class FormatConditionIconSetIcon
        Public Property PredefinedName As String = ""
        Public Property Value As Decimal
        Public Property ValueComparison As FormatConditionComparisonType = FormatConditionComparisonType.GreaterOrEqual
        Public Property Icon As Image
    End Class

    Partial Public Class FormatConditionIconSet
        Public Property Name As String = ""
        Public Property CategoryName As String = ""
        Public Property ValueType As FormatConditionValueType = FormatConditionValueType.Automatic
        Public ReadOnly Property Icons As New List(Of FormatConditionIconSetIcon)
    End Class

    Partial Public Class FormatConditionRuleIconSet
        Inherits FormatConditionRuleBase
        Public Property IconSet As FormatConditionIconSet
    End Class

End Namespace
