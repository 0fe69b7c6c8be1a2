' Wraps the DevExpress XtraMessageBox in message helpers. Info, error and confirm calls pass fixed
' buttons and icons to Show. Show reads a loose argument list by position and type, fills in a
' caption from the icon when none is given, then calls the owner or ownerless XtraMessageBox
' overload.
Imports DevExpress.XtraEditors

Public Module PopupHelper
    ''' <summary>
    ''' Any other icon, including Information, falls to "Informasi".
    ''' </summary>
    Private Function DefaultCaption(icon As MessageBoxIcon) As String
        Select Case icon
            Case MessageBoxIcon.Error : Return "Error"
            Case MessageBoxIcon.Warning : Return "Peringatan"
            Case MessageBoxIcon.Question : Return "Konfirmasi"
            Case Else : Return "Informasi"
        End Select
    End Function

    ' ---- Info / Error / Confirm --------------------------------------------
    Public Function ShowInfo(message As String, Optional title As String = "Informasi") As DialogResult
        Return Show(message, title, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Function
    Public Function ShowError(message As String, Optional title As String = "Error") As DialogResult
        Return Show(message, title, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Function
    Public Function ShowConfirm(message As String, Optional title As String = "Konfirmasi") As Boolean
        ' Any result other than Yes gives False.
        Return Show(message, title, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes
    End Function
    ' ---- XtraMessageBox.Show universal ------------------------------------
    ' Sama seperti XtraMessageBox.Show dari DevExpress. Caption di-set
    ' otomatis berdasarkan icon kalau pemanggil tidak kirim.
    Public Function Show(ParamArray args() As Object) As DialogResult
        Dim owner As IWin32Window = Nothing
        Dim text As String = ""
        Dim caption As String = ""
        Dim buttons As MessageBoxButtons = MessageBoxButtons.OK
        Dim icon As MessageBoxIcon = MessageBoxIcon.Information
        Dim defBtn As MessageBoxDefaultButton = MessageBoxDefaultButton.Button1

        ' With no arguments, it shows empty text with the Information icon and the caption
        ' "Informasi".
        If args Is Nothing OrElse args.Length = 0 Then
            Return XtraMessageBox.Show("", DefaultCaption(icon), buttons, icon, defBtn)
        End If

        Dim i As Integer = 0
        ' Arguments are read in this order: an optional owner window, the text, an optional String
        ' caption, then buttons, icon and default button in any order.
        If TypeOf args(0) Is IWin32Window Then
            owner = CType(args(0), IWin32Window)
            i += 1
        End If
        ' A Nothing text becomes an empty string.
        If i < args.Length Then text = If(args(i), "").ToString() : i += 1
        ' The caption is taken only when it is a String. For example, Show("Saved",
        ' MessageBoxIcon.Warning) leaves the caption empty, so it later becomes "Peringatan".
        If i < args.Length AndAlso TypeOf args(i) Is String Then
            caption = CStr(args(i)) : i += 1
        End If
        While i < args.Length
            Select Case True
                ' A later value of the same type overrides an earlier one, and values of other
                ' types are skipped.
                Case TypeOf args(i) Is MessageBoxButtons : buttons = CType(args(i), MessageBoxButtons)
                Case TypeOf args(i) Is MessageBoxIcon : icon = CType(args(i), MessageBoxIcon)
                Case TypeOf args(i) Is MessageBoxDefaultButton : defBtn = CType(args(i), MessageBoxDefaultButton)
            End Select
            i += 1
        End While

        ' A blank or whitespace title, such as ShowError("x", ""), also falls back to the icon's
        ' caption.
        If String.IsNullOrWhiteSpace(caption) Then caption = DefaultCaption(icon)
        If owner IsNot Nothing Then
            Return XtraMessageBox.Show(owner, text, caption, buttons, icon, defBtn)
        End If
        Return XtraMessageBox.Show(text, caption, buttons, icon, defBtn)
    End Function

End Module
