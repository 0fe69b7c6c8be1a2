' Job: start and log in (FLOGIN hands the login to Form1's background login).
Public Class LoginTests

    <Fact>
    Public Sub WrongPasswordIsRefusedThenOwnerLogsIn()
        App.Open(fresh:=True)
        Ui.ClearMessages()
        Dim loginsBefore As Long = CLng(TestDb.Scalar("SELECT COUNT(*) FROM mslogin WHERE kodepengguna='U00001'"))

        App.Login("u00001", "salah")
        Assert.Contains("Nama Pengguna atau Password salah.", Ui.Messages)
        Assert.False(Ui.Get(Function() App.Main.ribbonControl.Enabled))
        Assert.Equal("", Ui.Get(Function() TALDEDOR.My.MyProject.Forms.FLOGIN.TextBox1.Text))

        App.Login("u00001", "owner123")
        Assert.True(Ui.Get(Function() App.Main.ribbonControl.Enabled), String.Join(" | ", Ui.Messages))
        Assert.Equal("U00001", Ui.Get(Function() App.Main.KODE.Caption))
        Assert.Equal("OWNER", Ui.Get(Function() App.Main.HAKAKSES.Caption).Trim().ToUpperInvariant())
        Assert.Equal(loginsBefore + 1, CLng(TestDb.Scalar("SELECT COUNT(*) FROM mslogin WHERE kodepengguna='U00001'")))
    End Sub
End Class
