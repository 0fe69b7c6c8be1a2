' A DevExpress SimpleButton preset as a save button. The constructor sets the "Simpan" text, a
' Segoe UI 10 font, the text color and a save image taken from project resources. It reuses
' FixedActionButtonBase's FixedIconKind enum and appearance property names, but only Caption,
' TextColorFix, BorderColorFix and IconKind push values into the button's text, appearance or
' image. It adds no click handling of its own.
Imports System.ComponentModel
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Imports System.Windows.Forms

<ToolboxItem(True)>
Public Class BtnSimpanFix
    Inherits SimpleButton

    Private _caption As String = "Simpan"
    Private _glyph As String = String.Empty
    Private _glyphColor As Color = Color.DimGray
    Private _glyphBackColor As Color = Color.White
    Private _textColorFix As Color = Color.FromArgb(45, 60, 90)
    Private _borderColorFix As Color = Color.FromArgb(170, 170, 170)
    Private _iconBorderColorFix As Color = Color.FromArgb(120, 120, 120)
    ''' <summary>
    ''' Defaults to Save so that the constructor's ApplyIcon call loads the save image.
    ''' </summary>
    Private _iconKind As FixedActionButtonBase.FixedIconKind = FixedActionButtonBase.FixedIconKind.Save
    Private _lockScale As Boolean = True

    Public Sub New()
        MyBase.New()
        ' Text is set directly; because Caption reads _caption, later writes to Text are not
        ' reflected in Caption.
        Text = "Simpan"
        Appearance.Font = New Font("Segoe UI", 10, FontStyle.Regular)
        ' The Use* flags are what make the DevExpress appearance values take effect over the skin.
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
            ' Nothing becomes an empty string, and the value is mirrored into Text.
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
            ' Setting UseForeColor again keeps the color in force even if the flag was cleared
            ' elsewhere.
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
            ' Enabling UseBorderColor makes the stored border color replace the skin's.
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
            ' Changing the kind reloads the image at once.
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
    ''' The mirror of BtnKeluarFix.ApplyIcon with the opposite fallback: only CloseX gives the exit
    ''' image, while Save and every other kind give the save image.
    ''' </summary>
    Private Sub ApplyIcon()
        Select Case _iconKind
            Case FixedActionButtonBase.FixedIconKind.Save
                ImageOptions.Image = ResolveSimpanImage()
            Case FixedActionButtonBase.FixedIconKind.CloseX
                ImageOptions.Image = ResolveKeluarImage()
            Case Else
                ImageOptions.Image = ResolveSimpanImage()
        End Select
    End Sub

    ''' <summary>
    ''' Takes iconya if present, else save_16x16, else Nothing, so a missing resource leaves the
    ''' button without an image instead of throwing.
    ''' </summary>
    Private Shared Function ResolveSimpanImage() As Image
        Return If(My.Resources.Resources.iconya,
                  If(My.Resources.Resources.save_16x16, Nothing))
    End Function

    Private Shared Function ResolveKeluarImage() As Image
        Return If(My.Resources.Resources.icontidak,
                  If(My.Resources.Resources.Ribbon_Exit_16x16, Nothing))
    End Function

End Class
