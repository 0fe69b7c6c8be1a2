' Stand-in for DevExpress (DevExpress.XtraEditors.XtraInputBox): a small Windows Forms prompt with a text box.
Namespace DevExpress.XtraEditors

    Partial Public Class XtraInputBox
        ''' <summary>Asks for one value; returns the text typed, or Nothing when the user cancels.</summary>
        Public Shared Function Show(prompt As String, title As String, defaultResponse As String) As String
            Using f As New Form() With {.Text = title, .FormBorderStyle = FormBorderStyle.FixedDialog, .StartPosition = FormStartPosition.CenterParent,
                                         .MinimizeBox = False, .MaximizeBox = False, .ClientSize = New Size(360, 110)}
                Dim lbl As New Label() With {.Text = prompt, .Location = New Point(10, 10), .Size = New Size(340, 20)}
                Dim txt As New TextBox() With {.Text = defaultResponse, .Location = New Point(10, 35), .Width = 340}
                Dim ok As New Button() With {.Text = "OK", .DialogResult = DialogResult.OK, .Location = New Point(190, 70)}
                Dim cancel As New Button() With {.Text = "Cancel", .DialogResult = DialogResult.Cancel, .Location = New Point(275, 70)}
                f.Controls.AddRange(New Control() {lbl, txt, ok, cancel})
                f.AcceptButton = ok
                f.CancelButton = cancel
                If f.ShowDialog() <> DialogResult.OK Then Return Nothing
                Return txt.Text
            End Using
        End Function
    End Class
End Namespace
