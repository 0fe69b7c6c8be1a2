' A DevExpress SimpleButton preset as an exit button. The constructor sets the "Keluar" text, a
' Segoe UI 10 font, the text color and an exit image from project resources. A runtime click asks
' for confirmation through PopupHelper and closes the containing form when the answer is Yes. It
' reuses FixedActionButtonBase's FixedIconKind enum and appearance property names, but only
' Caption, TextColorFix, BorderColorFix and IconKind push their values into the button's text,
' appearance or image.
Imports System.ComponentModel
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Imports System.Windows.Forms

<ToolboxItem(True)>
Public Class BtnKeluarFix
    Inherits SimpleButton

    ''' <summary>
    ''' Backing field for Caption; it starts equal to the Text set in the constructor, so the two
    ''' agree until one of them is changed on its own.
    ''' </summary>
    Private _caption As String = "Keluar"
    Private _glyph As String = String.Empty
    Private _glyphColor As Color = Color.White
    Private _glyphBackColor As Color = Color.FromArgb(232, 48, 66)
    Private _textColorFix As Color = Color.FromArgb(45, 60, 90)
    Private _borderColorFix As Color = Color.FromArgb(170, 170, 170)
    Private _iconBorderColorFix As Color = Color.FromArgb(232, 48, 66)
    ''' <summary>
    ''' Defaults to CloseX so that the constructor's ApplyIcon call loads the exit image before any
    ''' property is set.
    ''' </summary>
    Private _iconKind As FixedActionButtonBase.FixedIconKind = FixedActionButtonBase.FixedIconKind.CloseX
    Private _lockScale As Boolean = True

    ''' <summary>
    ''' Text and title passed to PopupHelper.Show on each runtime click; the property setters
    ''' restore these defaults when given Nothing.
    ''' </summary>
    Private _confirmMessage As String = "Yakin ingin keluar?"
    Private _confirmTitle As String = "Exit"

    <Category("Behavior")>
    Public Property ConfirmMessage As String
        Get
            Return _confirmMessage
        End Get
        Set(value As String)
            _confirmMessage = If(value, "Yakin ingin keluar?")
        End Set
    End Property

    <Category("Behavior")>
    Public Property ConfirmTitle As String
        Get
            Return _confirmTitle
        End Get
        Set(value As String)
            _confirmTitle = If(value, "Exit")
        End Set
    End Property

    Public Sub New()
        MyBase.New()
        ' Sets Text directly; Caption's getter reads _caption, so a later write to Text does not
        ' change Caption.
        Text = "Keluar"
        Appearance.Font = New Font("Segoe UI", 10, FontStyle.Regular)
        ' UseFont and UseForeColor must be True for these DevExpress appearance values to override
        ' the skin defaults.
        Appearance.Options.UseFont = True
        Appearance.ForeColor = _textColorFix
        Appearance.Options.UseForeColor = True
        ApplyIcon()
    End Sub

    Public Property Caption As String
        Get
            Return _caption
        End Get
        Set(value As String)
            ' Nothing becomes an empty string, and the value is copied into Text so the button
            ' shows it.
            _caption = If(value, String.Empty)
            Text = _caption
        End Set
    End Property

    Public Property Glyph As String
        Get
            Return _glyph
        End Get
        Set(value As String)
            _glyph = If(value, String.Empty)
        End Set
    End Property

    Public Property GlyphColor As Color
        Get
            Return _glyphColor
        End Get
        Set(value As Color)
            _glyphColor = value
        End Set
    End Property

    Public Property GlyphBackColor As Color
        Get
            Return _glyphBackColor
        End Get
        Set(value As Color)
            _glyphBackColor = value
        End Set
    End Property

    Public Property TextColorFix As Color
        Get
            Return _textColorFix
        End Get
        Set(value As Color)
            _textColorFix = value
            Appearance.ForeColor = _textColorFix
            Appearance.Options.UseForeColor = True
        End Set
    End Property

    Public Property BorderColorFix As Color
        Get
            Return _borderColorFix
        End Get
        Set(value As Color)
            _borderColorFix = value
            Appearance.BorderColor = _borderColorFix
            ' As with TextColorFix, enabling the option makes the stored border color replace the
            ' skin's.
            Appearance.Options.UseBorderColor = True
        End Set
    End Property

    Public Property IconBorderColorFix As Color
        Get
            Return _iconBorderColorFix
        End Get
        Set(value As Color)
            _iconBorderColorFix = value
        End Set
    End Property

    Public Property IconKind As FixedActionButtonBase.FixedIconKind
        Get
            Return _iconKind
        End Get
        Set(value As FixedActionButtonBase.FixedIconKind)
            _iconKind = value
            ' Reloads the image right away, whereas the Glyph, GlyphColor, GlyphBackColor and
            ' IconBorderColorFix setters leave the display untouched.
            ApplyIcon()
        End Set
    End Property

    Public Property LockScale As Boolean
        Get
            Return _lockScale
        End Get
        Set(value As Boolean)
            _lockScale = value
        End Set
    End Property

    ''' <summary>
    ''' Only Save selects the save image; CloseX and every other kind, including None, Check and
    ''' Print, get the exit image.
    ''' </summary>
    Private Sub ApplyIcon()
        Select Case _iconKind
            Case FixedActionButtonBase.FixedIconKind.Save
                ImageOptions.Image = ResolveSimpanImage()
            Case FixedActionButtonBase.FixedIconKind.CloseX
                ImageOptions.Image = ResolveKeluarImage()
            Case Else
                ImageOptions.Image = ResolveKeluarImage()
        End Select
    End Sub

    ''' <summary>
    ''' Returns the first resource that is not Nothing: iconya, else save_16x16, else Nothing, which
    ''' leaves the button without an image.
    ''' </summary>
    Private Shared Function ResolveSimpanImage() As Image
        Return If(My.Resources.Resources.iconya,
                  If(My.Resources.Resources.save_16x16, Nothing))
    End Function

    ''' <summary>
    ''' Same fallback chain for the exit image: icontidak, else Ribbon_Exit_16x16, else Nothing.
    ''' </summary>
    Private Shared Function ResolveKeluarImage() As Image
        Return If(My.Resources.Resources.icontidak,
                  If(My.Resources.Resources.Ribbon_Exit_16x16, Nothing))
    End Function

    Protected Overrides Sub OnClick(ByVal e As EventArgs)
        ' The base handler runs first, so Click subscribers execute before the confirmation dialog
        ' and whatever the answer is.
        MyBase.OnClick(e)
        ' In the designer a click must not open a dialog or close the form being designed.
        If Me.DesignMode Then Exit Sub
        Dim frm As Form = Me.FindForm()
        ' A button not yet placed on a form has nothing to close, so no confirmation is asked.
        If frm Is Nothing Then Exit Sub
        ' Only a Yes result closes the form; any other result leaves it open.
        If PopupHelper.Show(_confirmMessage, _confirmTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            frm.Close()
        End If
    End Sub

End Class
