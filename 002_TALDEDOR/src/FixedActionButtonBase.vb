' An owner-drawn WinForms button that paints everything itself: a bordered background, a square
' icon box on the left holding a vector icon, and the caption to its right. The icon kind comes
' from IconKind when it is set. Otherwise OnPaint infers it from keywords in the caption, base
' text, control name and type name, and that kind also replaces placeholder captions with a
' standard label. Every appearance setter stores its value and calls Invalidate, so changes show
' on the next paint; derived buttons only assign these properties in their constructors.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D

<DesignerCategory("Code")>
<DefaultEvent("Click")>
<ToolboxItem(False)>
Public Class FixedActionButtonBase
    Inherits Control

    ''' <summary>
    ''' None leaves the choice to ResolveIconKind at paint time; the other values force a specific
    ''' drawn icon.
    ''' </summary>
    Public Enum FixedIconKind
        None = 0
        Save = 1
        Check = 2
        Print = 3
        CloseX = 4
    End Enum

    ''' <summary>
    ''' When True, ScaleControl skips automatic scaling at runtime, while the designer still scales.
    ''' </summary>
    Private _lockScale As Boolean = False
    ''' <summary>
    ''' The default "BUTTON" is one of the captions that ResolveDisplayCaption treats as a
    ''' placeholder.
    ''' </summary>
    Private _caption As String = "BUTTON"
    ''' <summary>
    ''' With kind None, a glyph that is "?" or blank makes OnPaint draw an empty square instead of
    ''' the glyph text.
    ''' </summary>
    Private _glyph As String = "?"
    Private _glyphColor As Color = Color.ForestGreen
    Private _glyphBackColor As Color = Color.White
    Private _textColor As Color = Color.FromArgb(45, 60, 90)
    Private _borderColor As Color = Color.FromArgb(170, 170, 170)
    Private _iconBorderColor As Color = Color.FromArgb(120, 120, 120)
    Private _iconKind As FixedIconKind = FixedIconKind.None

    Public Sub New()
        ' UserPaint with AllPaintingInWmPaint and double buffering lets OnPaint draw every pixel
        ' in one buffered pass; ResizeRedraw matters because the icon size and caption width are
        ' computed from Width and Height.
        SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.UserPaint Or ControlStyles.ResizeRedraw, True)
        Cursor = Cursors.Hand
        BackColor = Color.White
        Font = New Font("Segoe UI", 12, FontStyle.Regular)
        ' At 190 by 58 the icon box is 42 pixels square at (8, 8), and the caption area starts at
        ' x 58 with a width of 126.
        Size = New Size(190, 58)
    End Sub

    <Category("Layout")>
    <DefaultValue(False)>
    Property LockScale As Boolean
        Get
            Return _lockScale
        End Get
        Set(value As Boolean)
            _lockScale = value
        End Set
    End Property
    Protected Overrides Sub ScaleControl(factor As SizeF, specified As BoundsSpecified)
        ' Skipping MyBase.ScaleControl keeps the bounds unchanged when a parent form autoscales
        ' for font or DPI; the DesignMode check keeps the designer's behaviour unaffected.
        If Not _lockScale OrElse Me.DesignMode Then
            MyBase.ScaleControl(factor, specified)
        End If
    End Sub

    <Category("Appearance")>
    Property Caption As String
        Get
            Return _caption
        End Get
        Set(ByVal value As String)
            ' Unlike the Text setter this does not update MyBase.Text, so ResolveIconKind's key
            ' can contain a value that differs from Caption.
            _caption = If(value, "")
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Text and Caption share _caption, so reading either one returns the latest value written to
    ''' either.
    ''' </summary>
    Overrides Property Text As String
        Get
            Return _caption
        End Get
        Set(value As String)
            _caption = If(value, "")
            ' MyBase.Text is kept in step here because ResolveIconKind includes it in its keyword
            ' search.
            MyBase.Text = _caption
            Invalidate()
        End Set
    End Property

    <Category("Appearance")>
    Property IconKind As FixedIconKind
        Get
            Return _iconKind
        End Get
        Set(ByVal value As FixedIconKind)
            _iconKind = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' The floppy shape scales with r. For a 42-pixel box at (8, 8), inset is 4, the outline is
    ''' (12, 12, 34, 34), the shutter is (16, 16, 26, 11) and the filled label is (23, 29, 11, 11).
    ''' </summary>
    Private Sub DrawSaveIcon(g As Graphics, r As Rectangle)
        Dim inset As Integer = Math.Max(2, r.Width \ 10)
        Dim discBounds As New Rectangle(r.Left + inset, r.Top + inset, r.Width - inset * 2, r.Height - inset * 2)

        Using sh As New Pen(_glyphColor, 2)
            g.DrawRectangle(sh, discBounds)

            Dim shutterBounds As New Rectangle(
                discBounds.Left + inset, discBounds.Top + inset,
                discBounds.Width - inset * 2, Math.Max(4, discBounds.Height \ 3))
            g.DrawRectangle(sh, shutterBounds)

            Dim labelB As New Rectangle(
                discBounds.Left + discBounds.Width \ 3,
                discBounds.Top + discBounds.Height \ 2,
                discBounds.Width \ 3,
                discBounds.Height \ 3)
            Using labelBrush As New SolidBrush(_glyphColor)
                g.FillRectangle(labelBrush, labelB)
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' An explicit IconKind always wins. Otherwise the keyword groups are tested in the order Save,
    ''' Check, Print, Close across caption, base text, Name and type name together, and the first
    ''' hit decides. For example, a control named "btnSimpan" captioned "Keluar" resolves to Save,
    ''' and a key with no keyword gives None.
    ''' </summary>
    Private Function ResolveIconKind() As FixedIconKind
        If _iconKind <> FixedIconKind.None Then
            Return _iconKind
        End If

        ' ToUpperInvariant makes the match against the uppercase keywords case-insensitive and
        ' independent of culture.
        Dim key As String = (_caption & " " & MyBase.Text & " " & Name & " " & Me.GetType().Name).ToUpperInvariant()

        If key.Contains("SIMPAN") OrElse key.Contains("SAVE") Then
            Return FixedIconKind.Save
        End If
        If key.Contains("CEK") OrElse key.Contains("CHECK") OrElse key.Contains("JURNAL") Then
            Return FixedIconKind.Check
        End If
        If key.Contains("CETAK") OrElse key.Contains("PRINT") Then
            Return FixedIconKind.Print
        End If
        If key.Contains("KELUAR") OrElse key.Contains("EXIT") OrElse key.Contains("TUTUP") OrElse key.Contains("CLOSE") Then
            Return FixedIconKind.CloseX
        End If

        Return FixedIconKind.None
    End Function

    ''' <summary>
    ''' A caption counts as a placeholder when it is blank, "BUTTON", equal to the control's Name,
    ''' or starts with "Btn" and contains "Fix"; placeholders are swapped for the label matching
    ''' kind. For example, "BtnCetakFix1" with kind Print displays "Cetak", while a caption such as
    ''' "Posting" is shown trimmed and otherwise unchanged.
    ''' </summary>
    Private Function ResolveDisplayCaption(kind As FixedIconKind) As String
        Dim c As String = If(_caption, "").Trim()
        Dim looksPlaceholder As Boolean = False

        If String.IsNullOrWhiteSpace(c) Then looksPlaceholder = True
        If Not looksPlaceholder AndAlso String.Equals(c, "BUTTON", StringComparison.OrdinalIgnoreCase) Then looksPlaceholder = True
        If Not looksPlaceholder AndAlso String.Equals(c, Name, StringComparison.OrdinalIgnoreCase) Then looksPlaceholder = True
        If Not looksPlaceholder AndAlso c.StartsWith("Btn", StringComparison.OrdinalIgnoreCase) AndAlso c.IndexOf("Fix", StringComparison.OrdinalIgnoreCase) >= 0 Then
            looksPlaceholder = True
        End If

        If looksPlaceholder Then
            ' With kind None there is no replacement, so the trimmed placeholder itself is drawn.
            Select Case kind
                Case FixedIconKind.Save : Return "Simpan"
                Case FixedIconKind.Check : Return "Cek Jurnal"
                Case FixedIconKind.Print : Return "Cetak"
                Case FixedIconKind.CloseX : Return "Keluar"
            End Select
        End If
        Return c
    End Function

    ''' <summary>
    ''' Three points form the tick: for a 42-pixel box at (8, 8) they are (16, 29), (27, 40) and
    ''' (42, 18), and round caps soften the ends of the 3-pixel stroke.
    ''' </summary>
    Private Sub DrawCheckIcon(g As Graphics, r As Rectangle)
        Using sh As New Pen(_glyphColor, 3) With {
            .StartCap = LineCap.Round,
            .EndCap = LineCap.Round}
            Dim p1 As New Point(r.Left + r.Width \ 5, r.Top + r.Height \ 2)
            Dim p2 As New Point(r.Left + r.Width \ 2 - 2, r.Bottom - r.Height \ 4)
            Dim p3 As New Point(r.Right - r.Width \ 5, r.Top + r.Height \ 4)
            g.DrawLines(sh, New Point() {p1, p2, p3})
        End Using
    End Sub

    Private Sub DrawPrintIcon(g As Graphics, r As Rectangle)
        Using sh As New Pen(_glyphColor, 2)
            Dim printerTop As New Rectangle(r.Left + r.Width \ 4, r.Top + 3, r.Width \ 2, r.Height \ 3)
            Dim sheet As New Rectangle(r.Left + 4, r.Top + r.Height \ 3, r.Width - 8, r.Height \ 3)
            Dim printerBase As New Rectangle(r.Left + r.Width \ 5, r.Top + r.Height \ 2, r.Width - 2 * (r.Width \ 5), r.Height \ 3)

            g.DrawRectangle(sh, printerTop)
            g.DrawRectangle(sh, sheet)
            g.DrawRectangle(sh, printerBase)
            g.DrawLine(sh, printerBase.Left + 3, printerBase.Top + 5, printerBase.Right - 3, printerBase.Top + 5)
        End Using
    End Sub

    ''' <summary>
    ''' The cross uses a fixed 8-pixel margin rather than a proportion, so on a 42-pixel box at (8,
    ''' 8) the strokes run between (16, 16) and (42, 42), and on the minimum 30-pixel box they span
    ''' 14 pixels.
    ''' </summary>
    Private Sub DrawCloseIcon(g As Graphics, r As Rectangle)
        Using sh As New Pen(_glyphColor, 3) With {
            .StartCap = LineCap.Round,
            .EndCap = LineCap.Round}
            g.DrawLine(sh, r.Left + 8, r.Top + 8, r.Right - 8, r.Bottom - 8)
            g.DrawLine(sh, r.Right - 8, r.Top + 8, r.Left + 8, r.Bottom - 8)
        End Using
    End Sub

    <Category("Appearance")>
    Public Property Glyph As String
        Get
            Return _glyph
        End Get
        Set(value As String)
            ' Certain trimmed glyph strings switch _iconKind as a side effect. Any other value
            ' leaves the current kind as it is, and the glyph text is drawn only while the kind
            ' stays None.
            _glyph = If(value, "")
            Dim g As String = _glyph.Trim()
            If g = "??" Then
                _iconKind = FixedIconKind.Save
            ElseIf g = "?" OrElse g = "?" Then
                _iconKind = FixedIconKind.Check
            ElseIf g = "??" Then
                _iconKind = FixedIconKind.Print
            ElseIf g = "?" OrElse g = "?" OrElse g = "X" Then
                _iconKind = FixedIconKind.CloseX
            End If
            Invalidate()
        End Set
    End Property

    <Category("Appearance")>
    Property GlyphColor As Color
        Get
            Return _glyphColor
        End Get
        Set(ByVal value As Color)
            _glyphColor = value
            Invalidate()
        End Set
    End Property

    <Category("Appearance")>
    Property GlyphBackColor As Color
        Get
            Return _glyphBackColor
        End Get
        Set(ByVal value As Color)
            _glyphBackColor = value
            Invalidate()
        End Set
    End Property

    <Category("Appearance")>
    Property TextColorFix As Color
        Get
            Return _textColor
        End Get
        Set(ByVal value As Color)
            _textColor = value
            Invalidate()
        End Set
    End Property

    <Category("Appearance")>
    Property BorderColorFix As Color
        Get
            Return _borderColor
        End Get
        Set(ByVal value As Color)
            _borderColor = value
            Invalidate()
        End Set
    End Property

    <Category("Appearance")>
    Property IconBorderColorFix As Color
        Get
            Return _iconBorderColor
        End Get
        Set(ByVal value As Color)
            _iconBorderColor = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Paint order matters: background, outer border, icon box fill and border, then the icon and
    ''' finally the caption, each drawn over the one before.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        e.Graphics.SmoothingMode = SmoothingMode.AntiAlias

        ' Resolving the kind first lets a placeholder caption be replaced with the label that
        ' matches the icon about to be drawn.
        Dim runtimeCaption As String = ResolveDisplayCaption(ResolveIconKind())

        ' Width - 1 and Height - 1 keep the 1-pixel border inside the client area.
        Dim rectFull As New Rectangle(0, 0, Me.Width - 1, Me.Height - 1)
        Using b = New SolidBrush(Me.BackColor)
            e.Graphics.FillRectangle(b, rectFull)
        End Using
        Using p As New Pen(_borderColor)
            e.Graphics.DrawRectangle(p, rectFull)
        End Using

        ' The icon box is Height minus 16 but never below 30, centred vertically: a 58-high button
        ' gives a 42-pixel box at y 8, and a 40-high one gives a 30-pixel box at y 5.
        Dim iconSize As Integer = Math.Max(30, Me.Height - 16)
        Dim iconY As Integer = (Me.Height - iconSize) \ 2
        Dim rectIconBox As New Rectangle(8, iconY, iconSize, iconSize)

        Using b = New SolidBrush(_glyphBackColor)
            e.Graphics.FillRectangle(b, rectIconBox)
        End Using
        Using p As New Pen(_iconBorderColor)
            e.Graphics.DrawRectangle(p, rectIconBox)
        End Using

        Dim resolvedKind As FixedIconKind = ResolveIconKind()
        Select Case resolvedKind
            Case FixedIconKind.Save
                DrawSaveIcon(e.Graphics, rectIconBox)
            Case FixedIconKind.Check
                DrawCheckIcon(e.Graphics, rectIconBox)
            Case FixedIconKind.Print
                DrawPrintIcon(e.Graphics, rectIconBox)
            Case FixedIconKind.CloseX
                DrawCloseIcon(e.Graphics, rectIconBox)
            Case Else
                ' With no resolved kind, a blank or "?" glyph is shown as an empty square inset 8
                ' pixels, never smaller than 8 by 8.
                If String.IsNullOrWhiteSpace(_glyph) OrElse _glyph.Trim() = "?" Then
                    Using p As New Pen(_glyphColor, 2)
                        e.Graphics.DrawRectangle(p, rectIconBox.Left + 8, rectIconBox.Top + 8, Math.Max(8, rectIconBox.Width - 16), Math.Max(8, rectIconBox.Height - 16))
                    End Using
                Else
                    ' Any other glyph text is centred in the box at a fixed 18-point size,
                    ' whatever the size of the box.
                    Using f As New Font("Segoe UI Symbol", 18, FontStyle.Bold), b As New SolidBrush(_glyphColor), sf As New StringFormat() With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center}
                        e.Graphics.DrawString(_glyph, f, b, rectIconBox, sf)
                    End Using
                End If
        End Select

        Dim captionRect As Rectangle
        ' The caption starts 8 pixels right of the icon box and stops 6 pixels short of the right
        ' edge. It spans the full height so that LineAlignment Center centres it vertically; at
        ' width 190, with the box ending at x 50, it is 126 wide.
        captionRect = New Rectangle(rectIconBox.Right + 8, 0, Me.Width - (rectIconBox.Right + 14), Me.Height)
        Using b = New SolidBrush(_textColor), sf As New StringFormat() With {.Alignment = StringAlignment.Near, .LineAlignment = StringAlignment.Center}
            e.Graphics.DrawString(runtimeCaption, Font, b, captionRect, sf)
        End Using
    End Sub

End Class
