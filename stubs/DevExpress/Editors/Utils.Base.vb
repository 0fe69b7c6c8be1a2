' Stand-in for DevExpress (DevExpress.Utils, DevExpress.Drawing): shared base types written from the program's callers.
Imports System.Drawing

Namespace DevExpress.Utils

    Public Enum DefaultBoolean
        [True] = 0
        [False] = 1
        [Default] = 2
    End Enum

    Public Enum HorzAlignment
        [Default] = 0
        Near = 1
        Center = 2
        Far = 3
    End Enum

    Public Enum VertAlignment
        [Default] = 0
        Top = 1
        Center = 2
        Bottom = 3
    End Enum

    Public Enum WordWrap
        [Default] = 0
        Wrap = 1
        NoWrap = 2
    End Enum

    Public Enum Trimming
        [Default] = 0
        None = 1
        Character = 2
        Word = 3
        EllipsisCharacter = 4
        EllipsisWord = 5
        EllipsisPath = 6
    End Enum

    Public Enum FormatType
        None = 0
        Numeric = 1
        DateTime = 2
        Custom = 3
    End Enum

    Public Enum ToolTipAnchor
        [Default] = 0
        [Object] = 1
        Cursor = 2
    End Enum

    Public Enum EditorShowMode
        [Default] = 0
        MouseDown = 1
        MouseUp = 2
        Click = 3
        MouseDownFocused = 4
    End Enum

    ''' <summary>Format of a value (FormatType + FormatString).</summary>
    Partial Public Class FormatInfo
        Private _formatType As FormatType = FormatType.None
        Private _formatString As String = ""
        Public Property Format As IFormatProvider
        Public Event Changed As EventHandler

        Public Property FormatType As FormatType
            Get
                Return _formatType
            End Get
            Set(value As FormatType)
                _formatType = value
                RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property FormatString As String
            Get
                Return _formatString
            End Get
            Set(value As String)
                _formatString = If(value, "")
                RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property

        Public Function GetDisplayText(value As Object) As String
            If value Is Nothing OrElse value Is DBNull.Value Then Return ""
            If FormatType = FormatType.None OrElse String.IsNullOrEmpty(FormatString) Then Return Convert.ToString(value)
            Try
                Dim fs = FormatString
                If Not fs.Contains("{") Then fs = "{0:" & fs & "}"
                If FormatType = FormatType.Numeric AndAlso TypeOf value Is String Then
                    Dim d As Decimal
                    If Decimal.TryParse(CStr(value), d) Then value = d
                ElseIf FormatType = FormatType.DateTime AndAlso TypeOf value Is String Then
                    Dim dt As Date
                    If Date.TryParse(CStr(value), dt) Then value = dt
                End If
                ' The Format provider property is never read, so String.Format uses the current
                ' culture. DevExpress formats with Format when it is set.
                Return String.Format(fs, value)
            Catch
                Return Convert.ToString(value)
            End Try
        End Function
    End Class

    Partial Public Class TextOptions
        Public Property HAlignment As HorzAlignment = HorzAlignment.Default
        Public Property VAlignment As VertAlignment = VertAlignment.Default
        Public Property WordWrap As WordWrap = WordWrap.Default
        Public Property Trimming As Trimming = Trimming.Default
    End Class

    Partial Public Class AppearanceOptions
        Public Property UseFont As Boolean
        Public Property UseForeColor As Boolean
        Public Property UseBackColor As Boolean
        Public Property UseBorderColor As Boolean
        Public Property UseTextOptions As Boolean
        Public Property UseImage As Boolean
    End Class

    ''' <summary>Look of a piece of a control: colours, font, text alignment. Only holds its values.</summary>
    Partial Public Class AppearanceObject
        Private _font As Font
        Private _foreColor As Color = Color.Empty
        Private _backColor As Color = Color.Empty
        Public ReadOnly Property Options As New AppearanceOptions()
        Public ReadOnly Property TextOptions As New TextOptions()
        Public Property BackColor2 As Color = Color.Empty
        Public Property BorderColor As Color = Color.Empty
        Public Property Image As Image
        Public Event Changed As EventHandler

        Public Property Font As Font
            Get
                Return If(_font, Control.DefaultFont)
            End Get
            Set(value As Font)
                _font = value
                Options.UseFont = value IsNot Nothing
                RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property ForeColor As Color
            Get
                Return _foreColor
            End Get
            Set(value As Color)
                _foreColor = value
                Options.UseForeColor = Not value.IsEmpty
                RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property BackColor As Color
            Get
                Return _backColor
            End Get
            Set(value As Color)
                _backColor = value
                Options.UseBackColor = Not value.IsEmpty
                RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property

        Public ReadOnly Property HasFont As Boolean
            Get
                Return _font IsNot Nothing
            End Get
        End Property

        ''' <summary>
        ''' Copies only the font, fore and back colours, border colour, and horizontal, vertical and
        ''' wrap text options. DevExpress's Assign copies every setting. Here the Options flags,
        ''' Trimming, BackColor2 and Image keep the target's old values.
        ''' </summary>
        Public Sub Assign(source As AppearanceObject)
            If source Is Nothing Then Return
            _font = source._font : _foreColor = source._foreColor : _backColor = source._backColor
            BorderColor = source.BorderColor
            TextOptions.HAlignment = source.TextOptions.HAlignment
            TextOptions.VAlignment = source.TextOptions.VAlignment
            TextOptions.WordWrap = source.TextOptions.WordWrap
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        ''' <summary>
        ''' Clears only the font and the two colours. The Options flags, BorderColor, BackColor2,
        ''' Image and TextOptions are kept, whereas DevExpress's Reset returns all of them to their
        ''' defaults.
        ''' </summary>
        Public Sub Reset()
            _font = Nothing : _foreColor = Color.Empty : _backColor = Color.Empty
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        Public Function GetStringFormat() As StringFormat
            Dim sf As New StringFormat()
            Select Case TextOptions.HAlignment
                Case HorzAlignment.Center : sf.Alignment = StringAlignment.Center
                Case HorzAlignment.Far : sf.Alignment = StringAlignment.Far
                Case Else : sf.Alignment = StringAlignment.Near
            End Select
            Select Case TextOptions.VAlignment
                Case VertAlignment.Top : sf.LineAlignment = StringAlignment.Near
                Case VertAlignment.Bottom : sf.LineAlignment = StringAlignment.Far
                Case Else : sf.LineAlignment = StringAlignment.Center
            End Select
            If TextOptions.WordWrap <> WordWrap.Wrap Then sf.FormatFlags = StringFormatFlags.NoWrap
            Return sf
        End Function

        ''' <summary>Puts the colours/font that were set onto a Windows Forms control.</summary>
        Public Sub ApplyTo(c As Control)
            If c Is Nothing Then Return
            If _font IsNot Nothing Then c.Font = _font
            If Not _foreColor.IsEmpty Then c.ForeColor = _foreColor
            If Not _backColor.IsEmpty Then
                Try
                    c.BackColor = _backColor
                Catch
                End Try
            End If
        End Sub
    End Class

    Partial Public Class AppearanceObjectEx
        Inherits AppearanceObject
    End Class

    Partial Public Class SerializableAppearanceObject
        Inherits AppearanceObject
    End Class

    Partial Public Class KeyShortcut
        Public ReadOnly Property Key As Keys
        Public Sub New()
            Me.New(Keys.None)
        End Sub
        Public Sub New(key As Keys)
            Me.Key = key
        End Sub
        Public Shared ReadOnly Property Empty As New KeyShortcut(Keys.None)
    End Class

    Public Structure PointFloat
        Public Property X As Single
        Public Property Y As Single
        Public Sub New(x As Single, y As Single)
            Me.X = x : Me.Y = y
        End Sub
        Public Shared Widening Operator CType(p As PointFloat) As PointF
            Return New PointF(p.X, p.Y)
        End Operator
        Public Shared Widening Operator CType(p As PointF) As PointFloat
            Return New PointFloat(p.X, p.Y)
        End Operator
    End Structure

    Partial Public Class ImageCollection
        Inherits Component
        Implements ISupportInitialize
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
        Public ReadOnly Property Images As New List(Of Image)
        Public Property ImageSize As Size = New Size(16, 16)
        Public Sub New()
        End Sub
        Public Sub New(container As IContainer)
            If container IsNot Nothing Then container.Add(Me)
        End Sub
    End Class

    Partial Public Class SuperToolTip
        Public ReadOnly Property Items As New List(Of Object)
    End Class

End Namespace

Namespace DevExpress.Utils.Svg
    ''' <summary>Holds an SVG image (shown as nothing; buttons fall back to their text).</summary>
    <Serializable>
    Partial Public Class SvgImage
        Public Sub New()
        End Sub
        Public Sub New(stream As IO.Stream)
        End Sub
        ''' <summary>
        ''' The stream is ignored and an empty image is returned, as the constructor taking a stream
        ''' also ignores it. DevExpress parses the SVG from the stream.
        ''' </summary>
        Public Shared Function FromStream(stream As IO.Stream) As SvgImage
            Return New SvgImage()
        End Function
    End Class
End Namespace

Namespace DevExpress.Drawing
    <Flags>
    Public Enum DXFontStyle
        Regular = 0
        Bold = 1
        Italic = 2
        Underline = 4
        Strikeout = 8
    End Enum

    Public Enum DXDashStyle
        Solid = 0
        Dash = 1
        Dot = 2
        DashDot = 3
        DashDotDot = 4
        Custom = 5
    End Enum

    Partial Public Class DXFont
        Public ReadOnly Property Name As String
        Public ReadOnly Property Size As Single
        Public ReadOnly Property Style As DXFontStyle
        Public Sub New(name As String, size As Single)
            Me.New(name, size, DXFontStyle.Regular)
        End Sub
        Public Sub New(name As String, size As Single, style As DXFontStyle)
            Me.Name = name : Me.Size = size : Me.Style = style
        End Sub
        Public ReadOnly Property Bold As Boolean
            Get
                Return (Style And DXFontStyle.Bold) <> 0
            End Get
        End Property
        Public Function ToFont() As Font
            Return New Font(Name, Size, CType(CInt(Style), FontStyle))
        End Function
        Public Shared Widening Operator CType(f As DXFont) As Font
            If f Is Nothing Then Return Nothing
            Return f.ToFont()
        End Operator
        Public Shared Widening Operator CType(f As Font) As DXFont
            If f Is Nothing Then Return Nothing
            Return New DXFont(f.Name, f.Size, CType(CInt(f.Style), DXFontStyle))
        End Operator
    End Class

    Partial Public Class DXMargins
        Public Property Left As Single
        Public Property Right As Single
        Public Property Top As Single
        Public Property Bottom As Single
        Public Sub New()
        End Sub
        Public Sub New(left As Single, right As Single, top As Single, bottom As Single)
            Me.Left = left : Me.Right = right : Me.Top = top : Me.Bottom = bottom
        End Sub
    End Class
End Namespace

Namespace DevExpress.Drawing.Printing
    Public Enum DXPaperKind
        Custom = 0
        Letter = 1
        Legal = 5
        A4 = 9
        A5 = 11
        Folio = 14
    End Enum
End Namespace

Namespace DevExpress.Images
    ''' <summary>DevExpress's built-in image library: no such images here, so every name gives Nothing.</summary>
    Partial Public Class ImageResourceCache
        Public Shared ReadOnly Property [Default] As New ImageResourceCache()
        Public Function GetImage(name As String) As Image
            Return Nothing
        End Function
    End Class
End Namespace
