' Stand-in for DevExpress (DevExpress.XtraEditors forms and message box): plain Windows Forms underneath.
Namespace DevExpress.XtraEditors

    Partial Public Class XtraForm
        Inherits System.Windows.Forms.Form
        Public ReadOnly Property LookAndFeel As New DevExpress.LookAndFeel.UserLookAndFeel()
        Public ReadOnly Property IconOptions As FormIconOptions
        Public ReadOnly Property Appearance As New DevExpress.Utils.AppearanceObject()

        Public Sub New()
            IconOptions = New FormIconOptions() With {.Owner = Me}
            AddHandler Appearance.Changed, Sub(s, e) Appearance.ApplyTo(Me)
        End Sub
    End Class

    ''' <summary>The form's icon (put on Form.Icon / ShowIcon).</summary>
    Partial Public Class FormIconOptions
        Friend Owner As Form
        Private _icon As Icon
        Private _showIcon As Boolean = True
        ''' <summary>
        ''' Image and SvgImage are only stored in this stub and never reach the form; only Icon is
        ''' passed to Form.Icon, whereas DevExpress shows Image or SvgImage as the form's icon.
        ''' </summary>
        Public Property Image As Image
        Public Property SvgImage As DevExpress.Utils.Svg.SvgImage

        Public Property Icon As Icon
            Get
                Return _icon
            End Get
            Set(value As Icon)
                _icon = value
                If Owner IsNot Nothing AndAlso value IsNot Nothing Then Owner.Icon = value
            End Set
        End Property

        Public Property ShowIcon As Boolean
            Get
                Return _showIcon
            End Get
            Set(value As Boolean)
                _showIcon = value
                If Owner IsNot Nothing Then Owner.ShowIcon = value
            End Set
        End Property
    End Class

    Partial Public Class XtraUserControl
        Inherits System.Windows.Forms.UserControl
    End Class

    ''' <summary>Answers like MessageBox.</summary>
    Partial Public Class XtraMessageBox
        ''' <summary>
        ''' Each overload hands its arguments straight to System.Windows.Forms.MessageBox, so the
        ''' plain Windows dialog appears instead of DevExpress's skinned one.
        ''' </summary>
        Public Shared Function Show(text As String) As DialogResult
            Return MessageBox.Show(text)
        End Function
        Public Shared Function Show(text As String, caption As String) As DialogResult
            Return MessageBox.Show(text, caption)
        End Function
        Public Shared Function Show(text As String, caption As String, buttons As MessageBoxButtons) As DialogResult
            Return MessageBox.Show(text, caption, buttons)
        End Function
        Public Shared Function Show(text As String, caption As String, buttons As MessageBoxButtons, icon As MessageBoxIcon) As DialogResult
            Return MessageBox.Show(text, caption, buttons, icon)
        End Function
        Public Shared Function Show(text As String, caption As String, buttons As MessageBoxButtons, icon As MessageBoxIcon, defaultButton As MessageBoxDefaultButton) As DialogResult
            Return MessageBox.Show(text, caption, buttons, icon, defaultButton)
        End Function
        Public Shared Function Show(owner As IWin32Window, text As String) As DialogResult
            Return MessageBox.Show(owner, text)
        End Function
        Public Shared Function Show(owner As IWin32Window, text As String, caption As String) As DialogResult
            Return MessageBox.Show(owner, text, caption)
        End Function
        Public Shared Function Show(owner As IWin32Window, text As String, caption As String, buttons As MessageBoxButtons) As DialogResult
            Return MessageBox.Show(owner, text, caption, buttons)
        End Function
        Public Shared Function Show(owner As IWin32Window, text As String, caption As String, buttons As MessageBoxButtons, icon As MessageBoxIcon) As DialogResult
            Return MessageBox.Show(owner, text, caption, buttons, icon)
        End Function
        Public Shared Function Show(owner As IWin32Window, text As String, caption As String, buttons As MessageBoxButtons, icon As MessageBoxIcon, defaultButton As MessageBoxDefaultButton) As DialogResult
            Return MessageBox.Show(owner, text, caption, buttons, icon, defaultButton)
        End Function
    End Class

End Namespace

Namespace DevExpress.LookAndFeel
    Public Enum LookAndFeelStyle
        Flat = 0
        UltraFlat = 1
        Style3D = 2
        Office2003 = 3
        Skin = 4
    End Enum

    Partial Public Class UserLookAndFeel
        Public Shared ReadOnly Property [Default] As New UserLookAndFeel()
        Public Property SkinName As String = "DevExpress Style"
        Public Property UseDefaultLookAndFeel As Boolean = True
        Public Property UseWindowsXPTheme As Boolean
        Public Property Style As LookAndFeelStyle = LookAndFeelStyle.Skin
        Public Sub SetSkinStyle(skinName As String)
            Me.SkinName = skinName
        End Sub
    End Class

    Partial Public Class DefaultLookAndFeel
        Inherits Component
        Public ReadOnly Property LookAndFeel As UserLookAndFeel = UserLookAndFeel.Default
        Public Sub New()
        End Sub
        Public Sub New(container As IContainer)
            If container IsNot Nothing Then container.Add(Me)
        End Sub
    End Class
End Namespace
