' The program's main window as the program runs it: Form1's default instance on the UI thread, FLOGIN inside it.
Public NotInheritable Class App

    Public Shared ReadOnly Property Main As TALDEDOR.Form1
        Get
            Return TALDEDOR.My.MyProject.Forms.Form1
        End Get
    End Property

    ' Opens the main window (a new one when asked or when none is open) with FLOGIN inside it.
    Public Shared Sub Open(Optional fresh As Boolean = False)
        ' The database and the program's modules are first touched on the UI thread, as in the program.
        Ui.Run(AddressOf TestDb.EnsureReady)
        ' Previews are read from the stand-in's rendered pages instead of waiting on a modal preview window.
        DevExpress.XtraPrinting.TextDocument.SuppressPreviewWindow = True
        If fresh Then Close()
        Ui.Run(Sub()
                   If Not Main.Visible Then Main.Show()
               End Sub)
    End Sub

    ' Closes the main window the way the user does; its closing check runs first.
    Public Shared Sub Close()
        If Not Ui.Get(Function() TALDEDOR.My.MyProject.Forms.m_Form1 IsNot Nothing AndAlso Main.Visible) Then Return
        Ui.Run(Sub() Main.Close())
        Ui.WaitUntil(Function() TALDEDOR.My.MyProject.Forms.m_Form1 Is Nothing OrElse Main.IsDisposed OrElse Not Main.Visible, 120)
    End Sub

    ' Types the user and password into FLOGIN and presses its login button, then waits for the login to finish.
    Public Shared Sub Login(user As String, password As String)
        Ui.Run(Sub()
                   Dim f As TALDEDOR.FLOGIN = TALDEDOR.My.MyProject.Forms.FLOGIN
                   f.TextBox1.Text = user
                   f.TextBox2.Text = password
                   f.SimpleButton1.PerformClick()
               End Sub)
        Ui.WaitUntil(Function() TALDEDOR.My.MyProject.Forms.m_FLOGIN Is Nothing OrElse TALDEDOR.My.MyProject.Forms.FLOGIN.SimpleButton1.Enabled, 120)
    End Sub

    ' The main window with the seeded OWNER logged in.
    Public Shared Sub LoginAsOwner()
        Open()
        If Not Ui.Get(Function() Main.ribbonControl.Enabled) Then Login("U00001", "owner123")
        Assert.True(Ui.Get(Function() Main.ribbonControl.Enabled), "OWNER login failed: " & String.Join(" | ", Ui.Messages))
    End Sub
End Class
