Imports System.Text.RegularExpressions

' Job: the main window (Form1): FLOGIN inside it, its ribbon opening the forms, the rights hiding
' items, the closing check and the OWNER's FIFO rebuild buttons.
Public Class MainWindowTests

    Private Shared Function Stamp() As String
        Return DateTime.Now.ToString("HHmmssfff")
    End Function

    <Fact>
    Public Sub MainWindowOpensWithLoginInsideAndRibbonDisabled()
        App.Open(fresh:=True)
        Assert.True(Ui.Get(Function() App.Main.IsMdiContainer))
        Assert.True(Ui.Get(Function() TALDEDOR.My.MyProject.Forms.m_FLOGIN IsNot Nothing AndAlso
                               App.Main.MdiChildren.Contains(TALDEDOR.My.MyProject.Forms.FLOGIN) AndAlso
                               TALDEDOR.My.MyProject.Forms.FLOGIN.Visible))
        Assert.False(Ui.Get(Function() App.Main.ribbonControl.Enabled))
        Assert.Equal("DATA", Ui.Get(Function() App.Main.RibbonPage1.Text))
        ' The clock in the status bar runs.
        Dim first As String = Ui.Get(Function() App.Main.WAKTU.Caption)
        Assert.True(Ui.WaitUntil(Function() App.Main.WAKTU.Caption <> first AndAlso App.Main.WAKTU.Caption <> "", 5))
    End Sub

    <Fact>
    Public Sub OwnerRibbonItemOpensItsFormOnceAndAgainAfterClosing()
        Dim kode As String = "MU" & Stamp()
        App.LoginAsOwner()
        TestDb.Exec("INSERT INTO msmatauang(kodematauang, matauang, aktif) VALUES(@p0, 'DOLLAR UJI', 'AKTIF')", kode)

        Ui.Run(Sub() App.Main.BRMATAUANG.PerformClick())
        Dim opened = Ui.Get(Function() App.Main.MdiChildren.OfType(Of TALDEDOR.FLISTMATAUANG)().ToList())
        Assert.Single(opened)
        Dim list As TALDEDOR.FLISTMATAUANG = opened(0)
        ' The child on screen is the form's default instance, the one the program's code names.
        Assert.Same(list, Ui.Get(Function() TALDEDOR.My.MyProject.Forms.FLISTMATAUANG))
        Assert.True(Ui.Get(Function() DirectCast(list.GridControl1.DataSource, DataTable).Select("kodematauang='" & kode & "'").Length = 1))

        ' A second click (ShowMdi) brings back the child that is open instead of opening another.
        Ui.Run(Sub() App.Main.BRMATAUANG.PerformClick())
        Assert.Same(list, Ui.Get(Function() App.Main.ShowMdi(Of TALDEDOR.FLISTMATAUANG)()))
        Assert.Single(Ui.Get(Function() App.Main.MdiChildren.OfType(Of TALDEDOR.FLISTMATAUANG)().ToList()))

        ' Once closed, the next call opens a new one.
        Ui.Run(Sub() list.Close())
        Dim reopened = Ui.Get(Function() App.Main.ShowMdi(Of TALDEDOR.FLISTMATAUANG)())
        Assert.NotSame(list, reopened)
        Assert.False(Ui.Get(Function() reopened.IsDisposed))
        Assert.Same(reopened, Ui.Get(Function() TALDEDOR.My.MyProject.Forms.FLISTMATAUANG))
        Ui.Run(Sub() reopened.Close())

        ' LIST DO opens the DO form whose DO stock list reads the customer from it.
        Ui.ClearMessages()
        Ui.Run(Sub() App.Main.BarButtonItem26.PerformClick())
        Assert.True(Ui.Get(Function() App.Main.ActiveMdiChild Is TALDEDOR.My.MyProject.Forms.FEDITDO))
        Assert.Empty(Ui.Messages)
        Ui.Run(Sub() TALDEDOR.My.MyProject.Forms.FEDITDO.Close())
    End Sub

    ' SETUP PERUSAHAAN on a fresh install: the settings files ship with the program, so Load reads on to the
    ' PPN method and the qty decimals.
    <Fact>
    Public Sub CompanySetupLoadsItsSettingsOnAFreshInstall()
        App.LoginAsOwner()
        ' The program's folder (AppDomain.BaseDirectory) ends with a separator when it runs; the test domain's does not.
        TALDEDOR.Koneksi.myPath = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c) & "/"
        ClickLater(Ui.Get(Function() App.Main.BRSETUPPERUSAHAAN))
        Dim f = Find(Of TALDEDOR.FSETUPPERUSAHAAN)()
        Try
            Assert.NotEqual("", Ui.Get(Function() f.ComboBox1.Text))
            Assert.NotEqual("", Ui.Get(Function() f.TextBox7.Text))
        Finally
            Ui.Run(Sub() f.Close())
        End Try
    End Sub

    <Fact>
    Public Sub UserWithoutARightDoesNotSeeItsItem()
        ' A user and rights stored as FEDITPENGGUNA (bcrypt hash) and FHAKAKSES (modul_akses, tr_form_akses) store them.
        Dim kode As String = "K" & Stamp()
        App.Open(fresh:=True)
        TestDb.Exec("INSERT INTO mspengguna(kodepengguna, namapengguna, password, hakakses, kodedivisi, DLT) VALUES(@p0, 'KASIR UJI', @p1, 'KASIR', '000001', '0')",
                    kode, TALDEDOR.Koneksi.HashPasswordBcrypt("kasir123", 12))
        TestDb.Exec("INSERT INTO modul_akses(kodepengguna, MODUL, LIHAT) VALUES(@p0, 'MASTER', 1), (@p0, 'PEMBELIAN', 0)", kode)
        TestDb.Exec("INSERT INTO tr_form_akses(kodepengguna, MODUL, FORM, TAMBAH, EDIT, HAPUS, REPORT, LIHAT, URUT, SUBMODUL) VALUES " &
                    "(@p0, 'MASTER', 'MERK', 1, 1, 1, 1, 1, 1, 'BARANG'), (@p0, 'MASTER', 'KATEGORI', 0, 0, 0, 0, 0, 2, 'BARANG')", kode)
        Try
            App.Login(kode, "kasir123")
            Assert.True(Ui.Get(Function() App.Main.ribbonControl.Enabled), String.Join(" | ", Ui.Messages))
            Assert.Equal(kode, Ui.Get(Function() App.Main.KODE.Caption))

            ' Default instances belong to the UI thread.
            Dim main = Ui.Get(Function() App.Main)
            Assert.Equal(DevExpress.XtraBars.BarItemVisibility.Always, Ui.Get(Function() main.BRMERK.Visibility))
            For Each hidden In New DevExpress.XtraBars.BarItem() {main.BRKATEGORI, main.BRSUPPLIER}
                Assert.Equal(DevExpress.XtraBars.BarItemVisibility.Never, Ui.Get(Function() hidden.Visibility))
                Assert.True(Ui.Get(Function() hidden.Links.All(Function(l) Not l.Visible)))
            Next
            Assert.True(Ui.Get(Function() main.RibbonPage1.Visible))
            Assert.False(Ui.Get(Function() main.RibbonPage2.Visible))
            ' The FIFO rebuild buttons are for OWNER only.
            Assert.True(Ui.Get(Function() main.ribbonControl.Items.Cast(Of DevExpress.XtraBars.BarItem)().
                                   Where(Function(i) i.Caption.StartsWith("REBUILD FIFO")).
                                   All(Function(i) i.Visibility = DevExpress.XtraBars.BarItemVisibility.Never)))

            ' The allowed item opens its form for this user.
            Ui.Run(Sub() main.BRMERK.PerformClick())
            Assert.Single(Ui.Get(Function() main.MdiChildren.OfType(Of TALDEDOR.FLISTMERK)().ToList()))
        Finally
            ' The next test finds the main window closed and logs the OWNER in again.
            App.Close()
        End Try
    End Sub

    <Fact>
    Public Sub ClosingCheckReportsAnInvoiceWhoseCostDiffersFromItsFifoCost()
        Dim kodesi As String = "SIC" & Stamp()
        App.Open()
        TestDb.Exec("INSERT INTO trsiheader(kodesi, tanggalfaktur, DLT, tutup) VALUES(@p0, NOW(), '0', 1)", kodesi)
        ' qty 4 consumed for 10,000: the FIFO cost is 2,500 a unit, the invoice says 2,600.
        TestDb.Exec("INSERT INTO trsidetail(ID, kodesi, kodebarang, qty, konversi, hbkonversi, tutuphpp, DLT) VALUES(@p0, @p0, 'BRG-CEK', 4, 1, 2600, 1, '0')", kodesi)
        TestDb.Exec("INSERT INTO trfifo_consumption(out_type, out_no, out_detail_id, kodebarang, qty_pakai, hpp_unit, nilai_hpp) VALUES('PENJUALAN', @p0, @p0, 'BRG-CEK', 4, 2500, 10000)", kodesi)

        Dim withFault As Integer = FindingsReportedOnClose()
        Assert.True(withFault >= 1, "no FIFO finding reported on close")

        ' With the cost put right the same check finds one line fewer.
        TestDb.Exec("UPDATE trsidetail SET hbkonversi = 2500 WHERE kodesi = @p0", kodesi)
        Assert.Equal(withFault - 1, FindingsReportedOnClose())
    End Sub

    ' The program as it starts (My.Application on a thread of its own, Form1 its main form) ends once Form1 has
    ' closed for real, also when the closing check's result comes in while its progress is being shown.
    <Fact>
    Public Sub ProgramEndsWhenTheMainWindowClosesWhileTheClosingCheckShowsItsProgress()
        Ui.Run(AddressOf TestDb.EnsureReady)
        Dim main As TALDEDOR.Form1 = Nothing
        Dim program As New Threading.Thread(Sub()
                                               main = TALDEDOR.My.MyProject.Forms.Form1
                                               TALDEDOR.My.MyProject.Application.Run(New String() {})
                                           End Sub) With {.IsBackground = True}
        program.SetApartmentState(Threading.ApartmentState.STA)
        program.Start()
        Assert.True(Threading.SpinWait.SpinUntil(Function() main IsNot Nothing AndAlso main.IsHandleCreated, 30000), "the program did not start")
        Dim handler = Function(name As String) GetType(TALDEDOR.Form1).GetMethod(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        main.Invoke(New Action(Sub()
                                   ' The check's result is already queued when its progress is shown.
                                   main.BeginInvoke(New Action(Sub() handler("AppCloseBackgroundWorker_RunWorkerCompleted").Invoke(main, {Nothing, New ComponentModel.RunWorkerCompletedEventArgs(Nothing, Nothing, False)})))
                                   handler("AppCloseBackgroundWorker_ProgressChanged").Invoke(main, {Nothing, New ComponentModel.ProgressChangedEventArgs(50, "Memeriksa versi aplikasi...")})
                               End Sub))
        Assert.True(program.Join(20000), "the program's message loop went on: " & If(main.IsDisposed, "its main window had closed", "the main window did not close"))
    End Sub

    ' Closes the main window as the user does and returns the number of lines the closing check reported.
    Private Shared Function FindingsReportedOnClose() As Integer
        App.Open()
        Ui.ClearMessages()
        App.Close()
        Assert.True(Ui.Get(Function() TALDEDOR.My.MyProject.Forms.m_Form1 Is Nothing OrElse App.Main.IsDisposed OrElse Not App.Main.Visible), "the main window did not close")
        Dim report As String = Ui.Messages.FirstOrDefault(Function(m) m.Contains("HB konversi tidak sesuai nilai FIFO"))
        If report Is Nothing Then Return 0
        Return CInt(Regex.Match(report, "Ditemukan ([\d.,]+)").Groups(1).Value.Replace(",", "").Replace(".", ""))
    End Function

    <Fact>
    Public Sub OwnerRebuildButtonsRebuildTheLayersOfPurchasesAndSales()
        Dim s As String = Stamp()
        Dim brg As String = "BRF" & s
        App.LoginAsOwner()
        ' Two purchases: 10 at 1,000 then 5 at 1,300; one sale of 12. A second item has only 4 booked in
        ' without a location and two sales of 4.
        TestDb.Exec("INSERT INTO trpiheader(kodepi, tanggalfaktur, metodeppn, DLT) VALUES(@p0, '2001-01-01', 'TANPA PPN', '0'), (@p1, '2001-01-02', 'TANPA PPN', '0')", "PIA" & s, "PIB" & s)
        TestDb.Exec("INSERT INTO trpidetail(kodepi, kodebarang, kodelokasi, qty, konversi, hargatotal, PPN, DLT) VALUES(@p0, @p2, 'GDU', 10, 1, 10000, 'N', '0'), (@p1, @p2, 'GDU', 5, 1, 6500, 'N', '0')", "PIA" & s, "PIB" & s, brg)
        TestDb.Exec("INSERT INTO trsiheader(kodesi, tanggalfaktur, DLT) VALUES(@p0, '2001-01-03', '0')", "SIF" & s)
        TestDb.Exec("INSERT INTO trsidetail(ID, kodesi, kodebarang, kodelokasi, qty, konversi, hbkonversi, DLT) VALUES(@p0, @p0, @p1, 'GDU', 12, 1, 0, '0')", "SIF" & s, brg)
        TestDb.Exec("INSERT INTO trstock_movement(tanggal, transaksi_type, transaksi_no, ref_detail_id, kodebarang, kodelokasi, qty_in, qty_out) VALUES('2001-01-01', 'SALDO AWAL', @p0, @p0, @p0, '', 4, 0)", "BRN" & s)
        TestDb.Exec("INSERT INTO trsiheader(kodesi, tanggalfaktur, DLT) VALUES(@p0, '2001-01-04', '0'), (@p1, '2001-01-05', '0')", "SIN" & s, "SIM" & s)
        TestDb.Exec("INSERT INTO trsidetail(ID, kodesi, kodebarang, qty, konversi, hbkonversi, DLT) VALUES(@p0, @p0, @p2, 4, 1, 0, '0'), (@p1, @p1, @p2, 4, 1, 0, '0')", "SIN" & s, "SIM" & s, "BRN" & s)

        RunRebuildButton("REBUILD FIFO BELI")
        Assert.Equal("10.000/10.000/1000.000000 5.000/5.000/1300.000000", Layers(brg))

        RunRebuildButton("REBUILD FIFO JUAL")
        Assert.Equal("10.000/0.000/1000.000000 5.000/3.000/1300.000000", Layers(brg))
        Assert.Equal(12600D, CDec(TestDb.Scalar("SELECT SUM(nilai_hpp) FROM trfifo_consumption WHERE out_type='PENJUALAN' AND out_no=@p0", "SIF" & s)))
        Assert.Equal(1050D, CDec(TestDb.Scalar("SELECT hbkonversi FROM trsidetail WHERE kodesi=@p0", "SIF" & s)))
        ' The 4 booked in without a location are sold once; the second sale gets no stock made up again.
        Assert.Equal(4D, CDec(TestDb.Scalar("SELECT SUM(qty_pakai) FROM trfifo_consumption WHERE kodebarang=@p0", "BRN" & s)))
    End Sub

    ' Presses the OWNER's runtime rebuild button, answers its question Yes and waits for its summary.
    Private Shared Sub RunRebuildButton(caption As String)
        Ui.ClearMessages()
        Dim button = Ui.Get(Function() App.Main.ribbonControl.Items.Cast(Of DevExpress.XtraBars.BarItem)().Single(Function(i) i.Caption = caption))
        Assert.Equal(DevExpress.XtraBars.BarItemVisibility.Always, Ui.Get(Function() button.Visibility))
        Ui.AnswerNext(DialogResult.Yes)
        Ui.Run(Sub() button.PerformClick())
        Assert.True(Ui.WaitUntil(Function() Ui.Messages.Any(Function(m) m.Contains(caption & " SELESAI")), 300), String.Join(" | ", Ui.Messages))
    End Sub

    Private Shared Function Layers(kodeBarang As String) As String
        Dim rows As New List(Of String)
        Using conn As New MySqlConnection(TestDb.ConnectionString), cmd As New MySqlCommand("SELECT qty_awal, qty_sisa, hpp_unit FROM trfifo_layer WHERE kodebarang=@b AND source_type='PEMBELIAN' ORDER BY layer_id", conn)
            cmd.Parameters.AddWithValue("@b", kodeBarang)
            conn.Open()
            Using rd = cmd.ExecuteReader()
                While rd.Read()
                    rows.Add(String.Format(Globalization.CultureInfo.InvariantCulture, "{0}/{1}/{2}", rd(0), rd(1), rd(2)))
                End While
            End Using
        End Using
        Return String.Join(" ", rows)
    End Function
End Class
