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
        ' The refused attempt leaves FLOGIN.TextBox1 empty and the ribbon still disabled.
        Assert.Equal("", Ui.Get(Function() TALDEDOR.My.MyProject.Forms.FLOGIN.TextBox1.Text))

        ' The user code goes in lower case, yet the KODE caption below reads "U00001".
        App.Login("u00001", "owner123")
        Assert.True(Ui.Get(Function() App.Main.ribbonControl.Enabled), String.Join(" | ", Ui.Messages))
        Assert.Equal("U00001", Ui.Get(Function() App.Main.KODE.Caption))
        ' Trim and ToUpperInvariant make the check ignore padding and letter case in the rights
        ' caption.
        Assert.Equal("OWNER", Ui.Get(Function() App.Main.HAKAKSES.Caption).Trim().ToUpperInvariant())
        ' The count taken before both attempts must rise by exactly one across them.
        Assert.Equal(loginsBefore + 1, CLng(TestDb.Scalar("SELECT COUNT(*) FROM mslogin WHERE kodepengguna='U00001'")))
    End Sub
End Class

' Job: FLOGIN's "Setting DB" (FSETUPDATABASE).
Public Class DatabaseSettingTests

    ' FSETUPDATABASE shows Koneksi.ini and saves it the way Koneksi.bacanote reads it back.
    <Fact>
    Public Sub DatabaseSettingIsSavedTheWayTheProgramReadsIt()
        App.Open()
        Dim ini As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Koneksi.ini")
        ' The file's lines are kept so the Finally block can write them back.
        Dim saved As String() = File.ReadAllLines(ini)
        Try
            PressLater(Ui.Get(Function() TALDEDOR.My.MyProject.Forms.FLOGIN.SimpleButton3))
            Dim f As TALDEDOR.FSETUPDATABASE = Find(Of TALDEDOR.FSETUPDATABASE)()
            Assert.Equal(TestDb.Name, Ui.Get(Function() f.txtDatabase.Text))
            Assert.Equal("TALDEDOR", Ui.Get(Function() f.txtPassword.Text))
            Ui.Run(Sub()
                       f.txtPassword.Text = "Rahasia9"
                       f.txtDatabase.Text = "gudang2"
                       f.txtPort.Text = "3310"
                   End Sub)
            PressLater(f.btnSimpan)
            Assert.True(Gone(f))
            Assert.Contains("Setting database berhasil disimpan.", Ui.Messages)
            Dim lines As String() = File.ReadAllLines(ini)
            Assert.Equal({"127.0.0.1", "taldedor", "gudang2", "3310"}, {lines(0), lines(1), lines(3), lines(4)})
            Assert.NotEqual("Rahasia9", lines(2))
            ' bacanote reads the file back and must give the typed password and a connection
            ' string carrying the new port.
            Ui.Run(Sub() TALDEDOR.Koneksi.bacanote())
            Assert.Equal("Rahasia9", TALDEDOR.Koneksi.password)
            Assert.Contains("port=3310", TALDEDOR.Koneksi.konek)
        Finally
            File.WriteAllLines(ini, saved)
            ' Rereading after the restore puts Koneksi's shared settings back for the tests that
            ' follow.
            Ui.Run(Sub() TALDEDOR.Koneksi.bacanote())
        End Try
    End Sub
End Class
