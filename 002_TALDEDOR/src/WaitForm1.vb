''' <summary>
''' The small wait dialog that background jobs show while they run: a caption and one line of
''' progress text. Callers create it, set both texts, show it owned by their form and close and
''' dispose it when the job ends.
''' </summary>
Public Class WaitForm1

    Public Sub SetCaption(ByVal caption As String)
        lblCaption.Text = If(caption, "")
        Me.Text = lblCaption.Text
    End Sub

    Public Sub SetDescription(ByVal description As String)
        lblDescription.Text = If(description, "")
    End Sub

End Class
