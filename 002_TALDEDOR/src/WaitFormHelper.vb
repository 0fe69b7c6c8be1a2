''' <summary>
''' One place for the wait dialog that several forms show around their background workers. The
''' wait form is passed ByRef: a Nothing or disposed form is replaced by a new one, and closing
''' always leaves the caller's field at Nothing.
''' </summary>
Public Module WaitFormHelper

    Public Sub ShowCenteredWait(ByVal owner As IWin32Window, ByRef waitForm As WaitForm1, ByVal caption As String, ByVal description As String)
        Try
            If waitForm Is Nothing OrElse waitForm.IsDisposed Then
                waitForm = New WaitForm1()
            End If

            waitForm.SetCaption(caption)
            waitForm.SetDescription(description)

            If Not waitForm.Visible Then
                ' Centered over the owner when there is one, otherwise on the screen.
                Dim ownerForm As Form = TryCast(owner, Form)
                If ownerForm IsNot Nothing AndAlso ownerForm.Visible AndAlso ownerForm.WindowState <> FormWindowState.Minimized Then
                    waitForm.StartPosition = FormStartPosition.Manual
                    Dim bounds As Rectangle = ownerForm.Bounds
                    waitForm.Location = New Point(bounds.Left + Math.Max(0, (bounds.Width - waitForm.Width) \ 2),
                                                  bounds.Top + Math.Max(0, (bounds.Height - waitForm.Height) \ 2))
                Else
                    waitForm.StartPosition = FormStartPosition.CenterScreen
                End If

                If owner IsNot Nothing Then
                    waitForm.Show(owner)
                Else
                    waitForm.Show()
                End If
            End If

            waitForm.BringToFront()
            waitForm.Refresh()
            ' Lets the dialog paint before the caller goes on.
            Application.DoEvents()
        Catch
        End Try
    End Sub

    Public Sub CloseCenteredWait(ByRef waitForm As WaitForm1)
        Try
            If waitForm IsNot Nothing AndAlso Not waitForm.IsDisposed Then
                waitForm.Close()
                waitForm.Dispose()
            End If
        Catch
        Finally
            waitForm = Nothing
        End Try
    End Sub

End Module
