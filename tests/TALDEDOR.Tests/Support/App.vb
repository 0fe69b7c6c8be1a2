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
        Ui.WaitUntil(Function() TALDEDOR.My.MyProject.Forms.FLOGIN.Visible AndAlso TALDEDOR.My.MyProject.Forms.FLOGIN.SimpleButton1.CanSelect, 30)
        Dim before As Integer = Ui.Messages.Count
        For attempt As Integer = 1 To 2
            Ui.Run(Sub()
                       Dim f As TALDEDOR.FLOGIN = TALDEDOR.My.MyProject.Forms.FLOGIN
                       f.TextBox1.Text = user
                       f.TextBox2.Text = password
                       f.SimpleButton1.PerformClick()
                   End Sub)
            Ui.WaitUntil(Function() Not LoginRunning(), 120)
            ' A click that the window did not take yet (still being shown) leaves no trace: press again once.
            If Ui.Get(Function() Main.ribbonControl.Enabled) OrElse Ui.Messages.Count > before Then Exit For
        Next
    End Sub

    ' On the UI thread: the login worker is still busy, or a message box it raised is still open.
    Private Shared Function LoginRunning() As Boolean
        Dim field = GetType(TALDEDOR.Form1).GetField("_loginBackgroundWorker", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Dim worker = TryCast(field.GetValue(Main), ComponentModel.BackgroundWorker)
        Return (worker IsNot Nothing AndAlso worker.IsBusy) OrElse
               Application.OpenForms.Cast(Of Form)().Any(Function(x) x.GetType().Name.Contains("MessageBox"))
    End Function

    ' The main window with the seeded OWNER logged in.
    Public Shared Sub LoginAsOwner()
        Open()
        If Not Ui.Get(Function() Main.ribbonControl.Enabled) Then Login("U00001", "owner123")
        Assert.True(Ui.Get(Function() Main.ribbonControl.Enabled), "OWNER login failed: " & String.Join(" | ", Ui.Messages))
    End Sub
End Class
