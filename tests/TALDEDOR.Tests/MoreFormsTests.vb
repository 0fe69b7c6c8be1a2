Imports System.Reflection

' Jobs beyond the main lists: the opname journal check, the activity history, the daily
' closing, the customer menus, the consignment item picker and the warehouse-rental lists with their picker;
' the purchase setup accounts, reopening a month, the journal edit history.
Public Class MoreFormsTests

    ''' <summary>
    ''' Builds a short code unique enough per run: the prefix, then the first 6 of the 32 hex digits
    ''' of a fresh GUID in upper case. For example, "OPJ" gives something like "OPJ3F9A0C", so
    ''' seeded rows never collide with earlier runs.
    ''' </summary>
    Private Shared Function Unique(prefix As String) As String
        Return prefix & Guid.NewGuid().ToString("N").Substring(0, 6).ToUpperInvariant()
    End Function

    ' The Enter key in a box or grid, as the user presses it.
    Private Shared Sub PressEnter(c As Control)
        ' Calls the protected Control.OnKeyPress through reflection with character 13, so the
        ' control's KeyPress handlers run as if Enter were typed. KeyDown and KeyUp handlers are
        ' not raised by this.
        GetType(Control).GetMethod("OnKeyPress", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {New KeyPressEventArgs(ChrW(13))})
    End Sub

    <Fact>
    Public Sub OpnameJournalButtonShowsTheDocumentsBalancedJournal()
        ' Each test starts logged in as owner and clears the captured messages, so assertions and
        ' failure texts built from Ui.Messages hold only what this test produced.
        App.LoginAsOwner()
        Ui.ClearMessages()
        Dim kode As String = Unique("OPJ")
        ' A stock decrease of 3.000: cost account debit, stock account credit.
        TestDb.Exec("INSERT INTO tropnameheader (kodeopname, tanggal, stock, kodeakun, keterangan, total, DLT) VALUES (@p0, NOW(), 'KURANG', '610101', 'CEK JURNAL', 3000, '0')", kode)
        ' The detail line reuses the opname code as its own ID and carries the stock account,
        ' while the header carries the cost account. Two units at 1.500 make the 3.000 total of
        ' the header.
        TestDb.Exec("INSERT INTO tropnamedetail (ID, kodeopname, kodebarang, kodeakun, qty, konversi, harga, totalharga, DLT) VALUES (@p0, @p0, 'X', '110401', 2, 1, 1500, 3000, '0')", kode)
        Ui.Run(Sub() App.Main.BROPNAME.PerformClick())
        Dim list = Find(Of TALDEDOR.FLISTOPNAME)()
        Try
            ' The new opname must be found in the list before EDIT is clicked, so the editor opens
            ' on this document.
            Assert.True(Listed(list.GridView1, "KodeOpname", kode), "opname not listed")
            Ui.Run(Sub() list.bredit.PerformClick())
            Dim op = Find(Of TALDEDOR.FEDITOPNAME)()
            Assert.Equal(kode, Ui.Get(Function() op.txtkodepo.Text))
            ' The journal check button is pressed through PressLater rather than Ui.Run, and the
            ' check window is looked for afterwards while it is still open.
            PressLater(op.Button3)
            Dim cek = Find(Of TALDEDOR.FCekJurnal)()
            Assert.Equal(kode, Ui.Get(Function() cek.lblkode.Text))
            Assert.Equal("BALANCE", Ui.Get(Function() cek.lblstatus.Text))
            ' Every grid row becomes "account debit/credit" with no decimals, and the rows are
            ' joined by "|". The header account takes the 3.000 debit and the detail account takes
            ' the 3.000 credit, debit row first, which is what lets the status read BALANCE.
            Assert.Equal("610101 3000/0|110401 0/3000", Ui.Get(Function() String.Join("|", Enumerable.Range(0, cek.GridView1.RowCount).Select(Function(h) $"{cek.GridView1.GetRowCellValue(h, "kodeakun")} {CDec(cek.GridView1.GetRowCellValue(h, "SALDOD")):0}/{CDec(cek.GridView1.GetRowCellValue(h, "SALDOK")):0}"))))
            Ui.Run(Sub() cek.btnkeluar.PerformClick())
            ' KELUAR must close the journal check before the opname editor and the list are
            ' closed.
            Assert.True(Gone(cek))
            CloseForm(op)
        Finally
            ' The list is closed in Finally, so a failed assertion does not leave it open for the
            ' next test.
            CloseForm(list)
        End Try
    End Sub

    <Fact>
    Public Sub HistoryShowsTheActivityOfTheChosenDays()
        App.LoginAsOwner()
        Ui.ClearMessages()
        Dim today As String = Unique("HT")
        Dim older As String = Unique("HO")
        ' Two history rows for the owner: one stamped now and one stamped three days back, each
        ' under its own unique transaction code so only these two rows are looked for.
        TestDb.Exec("INSERT INTO xyz (kodepengguna, namapengguna, kodetransaksi, status, jumlahedit, tanggal) VALUES ('U00001', 'OWNER', @p0, 'SIMPAN TEST', 0, NOW()), ('U00001', 'OWNER', @p1, 'EDIT TEST', 2, NOW() - INTERVAL 3 DAY)", today, older)
        Ui.Run(Sub() App.Main.BarButtonItem3.PerformClick())
        Dim f = Find(Of TALDEDOR.FHISTORY)()
        Try
            ' It opens on today, to its last second.
            Assert.True(Listed(f.GridView1, "kodetransaksi", today), "today's activity not shown")
            ' FocusRow returning False means the three-day-old row is absent from the default
            ' range.
            Assert.False(FocusRow(f.GridView1, "kodetransaksi", older))
            ' The range from five days ago to three days ago includes the older row's date and
            ' excludes today. Both pickers are set before TAMPIL, so one reload uses both bounds.
            Ui.Run(Sub()
                       f.dtawal.Value = Date.Today.AddDays(-5)
                       f.dtakhir.Value = Date.Today.AddDays(-3)
                       f.btntampil.PerformClick()
                   End Sub)
            Assert.True(FocusRow(f.GridView1, "kodetransaksi", older))
            ' The focused row is the older one, so its status must be the EDIT text seeded for it.
            Assert.Equal("EDIT TEST", Ui.Get(Function() CStr(f.GridView1.GetFocusedRowCellValue("status"))))
            Assert.False(FocusRow(f.GridView1, "kodetransaksi", today))
        Finally
            CloseForm(f)
        End Try
    End Sub

    <Fact>
    Public Sub DailyClosingLocksTheChosenDaysInvoicesThenTheProgramCloses()
        App.LoginAsOwner()
        Ui.ClearMessages()
        ' A day of its own, so no other test's invoices are locked.
        Dim day As Date = New Date(1990, 1, 1).AddDays(New Random().Next(0, 3000))
        Dim kodesi As String = Unique("SITB")
        Dim other As String = Unique("SITX")
        ' One invoice lies at 10 in the morning of the chosen day and the other on the next day.
        ' The closing must therefore cover the whole chosen day and stop at its end: the first
        ' invoice is locked and the second is left as it was.
        TestDb.Exec("INSERT INTO trsiheader (kodesi, tanggalfaktur, DLT, tutup) VALUES (@p0, @p1, '0', '0'), (@p2, @p3, '0', '0')", kodesi, day.AddHours(10), other, day.AddDays(1))
        ' (App.Main is read on the UI thread: My.Forms keeps its default instances per thread.)
        ClickLater(Ui.Get(Function() App.Main.BarButtonItem48))
        Dim f = Find(Of TALDEDOR.TUTUPBUKUHARIAN)()
        Ui.Run(Sub()
                   f.dttanggal.Value = day
                   f.btnproses.PerformClick()
               End Sub)
        ' The confirmation message names the chosen day in day-month-year form with dashes.
        Assert.Contains(Ui.Messages, Function(m) m.StartsWith("Tutup buku harian tanggal " & day.ToString("dd-MM-yyyy")))
        Assert.Equal("1", CStr(TestDb.Scalar("SELECT tutup FROM trsiheader WHERE kodesi=@p0", kodesi)))
        Assert.Equal("0", CStr(TestDb.Scalar("SELECT tutup FROM trsiheader WHERE kodesi=@p0", other)))
        ' Of the two seeded invoices only one falls on the chosen day, so the result box reports
        ' one processed document.
        Assert.Contains("Memproses 1 dokumen", Ui.Get(Function() f.txthasil.Text))
        ' Leaving the dialog ends the program: the daily closing is the last step of the day.
        Ui.Run(Sub() f.btnkeluar.PerformClick())
        ' Any of three states counts as the main window having gone: the default instance
        ' released, the form disposed, or the form hidden.
        Assert.True(Ui.WaitUntil(Function() TALDEDOR.My.MyProject.Forms.m_Form1 Is Nothing OrElse App.Main.IsDisposed OrElse Not App.Main.Visible, 120), "the main window stayed open")
        ' A dialog is only hidden when it closes.
        CloseForm(f)
    End Sub

    <Fact>
    Public Sub CustomerMenusShowTheDepositAndTheOverdueNotes()
        App.LoginAsOwner()
        Ui.ClearMessages()
        Dim pel As String = Unique("PD")
        ' The WhatsApp number seeded here is the one expected later in the overdue list's wa
        ' column.
        TestDb.Exec("INSERT INTO mspelanggan (kodepelanggan, namapelanggan, alamat, telp, wa, aktif, kodetingkat, DLT) VALUES (@p0, @p1, '-', '0812', '62812', 'AKTIF', 'T00001', '0')", pel, "PELANGGAN " & pel)
        ' Return credit: 50.000 of which 20.000 is used, and one return not to be set against invoices.
        TestDb.Exec("INSERT INTO trsrheader (kodesr, kodepelanggan, tanggalfaktur, potongfaktur, total, DLT) VALUES (@p0, @p2, NOW(), 'Y', 50000, '0'), (@p1, @p2, NOW(), 'N', 9000, '0')", "SR" & pel, "SN" & pel, pel)
        ' The payment row points at the offsettable return and uses 20.000 of its 50.000. That
        ' leaves 50.000 − 20.000 = 30.000 as deposit; the return marked N adds nothing.
        TestDb.Exec("INSERT INTO trshdetail (ID, kodesi, bayar, status, DLT) VALUES (@p0, @p0, 20000, 'RETUR', '0')", "SR" & pel)
        ' Two open invoices: one due yesterday, one due tomorrow.
        TestDb.Exec("INSERT INTO trsiheader (kodesi, kodepelanggan, tanggalfaktur, tanggaljatuhtempo, biaya, DLT) VALUES (@p0, @p2, NOW() - INTERVAL 30 DAY, CURDATE() - INTERVAL 1 DAY, 75000, '0'), (@p1, @p2, NOW(), CURDATE() + INTERVAL 1 DAY, 40000, '0')", "SL" & pel, "SB" & pel, pel)
        Ui.Run(Sub() App.Main.BRPELANGGAN.PerformClick())
        Dim list = Find(Of TALDEDOR.FLISTPELANGGAN)()
        ' Both windows are declared before Try so Finally can reach whichever of them was opened,
        ' even when a later step fails.
        Dim dep As TALDEDOR.FCEKDEPOSITDANPOIN = Nothing
        Dim notif As TALDEDOR.FNOTIFNOTAPELANGGAN = Nothing
        Try
            Assert.True(Listed(list.GridView1, "KodePelanggan", pel), "customer not listed")
            Ui.Run(Sub() list.CEKPOINToolStripMenuItem.PerformClick())
            dep = Find(Of TALDEDOR.FCEKDEPOSITDANPOIN)()
            Assert.Equal("PELANGGAN " & pel, Ui.Get(Function() dep.lblnamapelanggan.Text))
            ' The expected text is built with the same N2 format, so it follows the machine's
            ' current-culture separators for 30.000.
            Assert.Equal(Format(30000D, "N2"), Ui.Get(Function() dep.lbldeposit.Text))
            ' Only one row is expected although two returns were seeded for this customer.
            Assert.Equal(1, Ui.Get(Function() dep.GridView1.RowCount))

            Ui.Run(Sub() list.NOTIFPIUTANGToolStripMenuItem.PerformClick())
            notif = Find(Of TALDEDOR.FNOTIFNOTAPELANGGAN)()
            Assert.True(Listed(notif.GridView1, "KodeSi", "SL" & pel), "overdue note not shown")
            Assert.Equal("62812", Ui.Get(Function() CStr(notif.GridView1.GetFocusedRowCellValue("wa"))))
            ' No payment is recorded against the overdue invoice, so what remains is its full
            ' 75.000. Because it was due yesterday, HariLewat is 1.
            Assert.Equal(75000D, Ui.Get(Function() CDec(notif.GridView1.GetFocusedRowCellValue("Sisa"))))
            Assert.Equal(1L, Ui.Get(Function() CLng(notif.GridView1.GetFocusedRowCellValue("HariLewat"))))
            ' The invoice due tomorrow is not yet overdue and must not be offered.
            Assert.False(FocusRow(notif.GridView1, "KodeSi", "SB" & pel))
        Finally
            CloseForm(dep)
            CloseForm(notif)
            CloseForm(list)
        End Try
    End Sub

    <Fact>
    Public Sub ConsignmentEntryPicksTheTypedItemThroughItsList()
        App.LoginAsOwner()
        Ui.ClearMessages()
        Dim kode As String = Unique("KS")
        TestDb.Exec("INSERT INTO msbarang (kodebarang, barcode, namabarang, satuan, HB, HJ, aktif, DLT) VALUES (@p0, @p0, @p1, 'PCS', 1500, 2000, 'AKTIF', '0')", kode, "TITIPAN " & kode)
        ' Two unit rows for the item, PCS at 1 and DUS at 12, priced per unit. They become the
        ' choices of the unit box after picking.
        TestDb.Exec("INSERT INTO msbarangkonversi (ID, kodebarang, satuan, konversi, kodetingkat, hbkonversi, hjkonversi, DLT) VALUES (CONCAT(@p0,'-PCS'), @p0, 'PCS', 1, 'T00001', 1500, 2000, '0'), (CONCAT(@p0,'-DUS'), @p0, 'DUS', 12, 'T00001', 18000, 24000, '0')", kode)
        ' A second active item with an unrelated code and name makes the single-row check below
        ' meaningful: typing the first item's code must filter this one out.
        TestDb.Exec("INSERT INTO msbarang (kodebarang, barcode, namabarang, satuan, aktif, DLT) VALUES (@p0, @p0, 'TITIPAN LAIN', 'PCS', 'AKTIF', '0')", Unique("KL"))
        Ui.Run(Sub() App.Main.BRKONSINYASI.PerformClick())
        Dim list = Find(Of TALDEDOR.FLISTKONSINYASIMASUK)()
        Try
            Ui.Run(Sub() list.BarButtonItem12.PerformClick())
            Dim ed = Find(Of TALDEDOR.FEDITKONSINYASIMASUK)()
            Ui.Run(Sub()
                       ed.txtnmbarang.Text = kode
                       ' Enter in the item box, with the code typed, opens the consignment item
                       ' picker instead of filling the line directly.
                       PressEnter(ed.txtnmbarang)
                   End Sub)
            Dim picker = Find(Of TALDEDOR.FLISTBARANGKONSINYASI)()
            Assert.True(Listed(picker.GridView1, "KodeBarang", kode), "item not offered")
            ' Only what the user typed is offered.
            Assert.Equal(1, Ui.Get(Function() picker.GridView1.RowCount))
            ' Enter on the picker's grid takes the focused row and closes the picker.
            Ui.Run(Sub() PressEnter(picker.GridControl1))
            Assert.True(Gone(picker))
            Assert.Equal("TITIPAN " & kode, Ui.Get(Function() ed.txtnmbarang.Text))
            ' The unit box lists the item's units in the order checked here, PCS then DUS. PCS is
            ' selected, with its price of 1.500.
            Assert.Equal("PCS|DUS", Ui.Get(Function() String.Join("|", ed.cbosatuan.Properties.Items.Cast(Of Object)())))
            Assert.Equal("PCS", Ui.Get(Function() ed.cbosatuan.Text))
            Assert.Equal(1500D, Ui.Get(Function() CDec(ed.txtharga.Text)))
            CloseForm(ed)
        Finally
            CloseForm(list)
        End Try
    End Sub

    ' Reopened from the list, each line keeps its location; a line taken back into the editor
    ' leaves the total of the others, and the save keeps both lines where they were and logs the
    ' edit under the depositor's name. Reopened again, a line whose quantity is typed in words
    ' stops the save with both stored lines kept.
    <Fact>
    Public Sub ConsignmentReopenedKeepsLineLocationsAndTotal()
        App.LoginAsOwner()
        Ui.ClearMessages()
        Dim kode As String = Unique("KN"), pen As String = Unique("PN"), a As String = Unique("KA"), b As String = Unique("KB")
        TestDb.Exec("INSERT INTO mspenitip (kodepenitip, namapenitip, alamat, dlt) VALUES (@p0, @p1, '-', '0')", pen, "PENITIP " & pen)
        TestDb.Exec("INSERT INTO msbarang (kodebarang, barcode, namabarang, satuan, aktif, DLT) VALUES (@p0, @p0, @p1, 'PCS', 'AKTIF', '0'), (@p2, @p2, @p3, 'PCS', 'AKTIF', '0')", a, "TITIPAN A " & a, b, "TITIPAN B " & b)
        TestDb.Exec("INSERT INTO trkonsinyasiheader (kodekonsinyasi, tanggalcreated, kodepenitip, status, total, dlt) VALUES (@p0, NOW(), @p1, 'TITIP', 5000, '0')", kode, pen)
        ' Two lines at location L0001: 2 × 1.000 = 2.000 and 1 × 3.000 = 3.000, matching the
        ' header total of 5.000.
        TestDb.Exec("INSERT INTO trkonsinyasidetail (kodekonsinyasi, kodebarang, qty, satuan, hargasatuan, hargatotal, konversi, kodelokasi) VALUES (@p0, @p1, 2, 'PCS', 1000, 2000, 1, 'L0001'), (@p0, @p2, 1, 'PCS', 3000, 3000, 1, 'L0001')", kode, a, b)
        Ui.Run(Sub() App.Main.BRKONSINYASI.PerformClick())
        Dim list = Find(Of TALDEDOR.FLISTKONSINYASIMASUK)()
        Try
            Assert.True(Listed(list.GridView1, "kodekonsinyasi", kode), "consignment not listed")
            Ui.Run(Sub() list.bredit.PerformClick())
            Dim ed = Find(Of TALDEDOR.FEDITKONSINYASIMASUK)()
            ' Column 7 of each list line holds the location code. Both reopened lines must still
            ' show L0001 rather than an empty or default location.
            Assert.Equal("L0001|L0001", Ui.Get(Function() String.Join("|", ed.ListView1.Items.Cast(Of ListViewItem)().Select(Function(i) i.SubItems(7).Text))))
            Ui.Run(Sub()
                       ' Selecting line B and raising the protected OnDoubleClick through
                       ' reflection takes that line back into the entry boxes.
                       ed.ListView1.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = b).Selected = True
                       GetType(Control).GetMethod("OnDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ed.ListView1, {EventArgs.Empty})
                   End Sub)
            ' With line B out of the list, the subtotal is the remaining line only: 5.000 − 3.000
            ' = 2.000.
            Assert.Equal(2000D, Ui.Get(Function() CDec(ed.lblsubtotal.Text)))
            Ui.Run(Sub()
                       ' Enter in the price box puts line B back unchanged, so the saved total
                       ' returns to 5.000.
                       PressEnter(ed.txtharga)
                       ed.Button1.PerformClick()
                   End Sub)
            Assert.True(Gone(ed), String.Join(" | ", Ui.Messages))
            Assert.Equal(5000D, CDec(TestDb.Scalar("SELECT total FROM trkonsinyasiheader WHERE kodekonsinyasi=@p0", kode)))
            Assert.Equal(2L, Count("SELECT COUNT(*) FROM trkonsinyasidetail WHERE kodekonsinyasi=@p0 AND kodelokasi='L0001'", kode))
            ' Exactly one history row records this edit, its status naming the depositor code
            ' after the EDIT KONSINYASI-PENITIP text.
            Assert.Equal(1L, Count("SELECT COUNT(*) FROM xyz WHERE kodetransaksi=@p0 AND status=@p1", kode, "EDIT KONSINYASI-PENITIP " & pen))
            Assert.True(Listed(list.GridView1, "kodekonsinyasi", kode), "consignment not listed")
            Ui.Run(Sub() list.bredit.PerformClick())
            ed = Find(Of TALDEDOR.FEDITKONSINYASIMASUK)()
            Ui.Run(Sub()
                       ed.ListView1.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = b).Selected = True
                       GetType(Control).GetMethod("OnDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ed.ListView1, {EventArgs.Empty})
                       ' A quantity written as a word, not a number, must stop the save.
                       ed.txtqty.Text = "dua"
                       PressEnter(ed.txtharga)
                       ed.Button1.PerformClick()
                   End Sub)
            ' The editor still being open and visible is how a refused save shows.
            Assert.False(Ui.Get(Function() ed.IsDisposed OrElse Not ed.Visible))
            ' The refused save left both stored detail lines in place.
            Assert.Equal(2L, Count("SELECT COUNT(*) FROM trkonsinyasidetail WHERE kodekonsinyasi=@p0", kode))
            CloseForm(ed)
        Finally
            CloseForm(list)
        End Try
    End Sub

    ' Types part of the goods' name into the rental editor's item box and picks it in FBarangMasukSewa.
    Private Shared Sub PickRentalGoods(box As Control, typed As String, kode As String)
        Ui.Run(Sub()
                   box.Text = typed
                   PressEnter(box)
               End Sub)
        ' Enter in the box opens FBarangMasukSewa. The typed text must narrow it to exactly the
        ' one wanted goods, which Enter on its grid then picks.
        Dim picker = Find(Of TALDEDOR.FBarangMasukSewa)()
        Assert.True(Listed(picker.GridView1, "KodeBarang", kode), "goods not offered by FBarangMasukSewa")
        Assert.Equal(1, Ui.Get(Function() picker.GridView1.RowCount))
        Ui.Run(Sub() PressEnter(picker.GridControl1))
        Assert.True(Gone(picker))
    End Sub

    <Fact>
    Public Sub RentalListsAddEditAndDeleteThroughTheirEditors()
        App.LoginAsOwner()
        Ui.ClearMessages()
        Dim pel As String = Unique("PS")
        Dim gudang As String = Unique("GS")
        ' The name is "PALET " followed by six random characters. Substring(6) later yields just
        ' those six, for example "1A2B3C", which are typed to search the picker.
        Dim nama As String = Unique("PALET ")
        TestDb.Exec("INSERT INTO mspelanggan (kodepelanggan, namapelanggan, alamat, aktif, kodetingkat, DLT) VALUES (@p0, @p1, '-', 'AKTIF', 'T00001', '0')", pel, "PENYEWA " & pel)
        TestDb.Exec("INSERT INTO msgudangpenampung (kodegudang, namagudang) VALUES (@p0, @p0)", gudang)
        ' The four list forms are assigned inside the Ui.Run lambda and read after it, so they are
        ' declared here for the closure to capture.
        Dim tarif, masuk, keluar, invoices As Form
        Ui.Run(Sub()
                   tarif = App.Main.ShowMdi(Of TALDEDOR.FLISTTARIF)()
                   masuk = App.Main.ShowMdi(Of TALDEDOR.FLISTBARANGMASUK)()
                   keluar = App.Main.ShowMdi(Of TALDEDOR.FLISTBARANGKELUAR)()
                   invoices = App.Main.ShowMdi(Of TALDEDOR.FLISTINVOICES)()
               End Sub)
        Dim lt = DirectCast(tarif, TALDEDOR.FLISTTARIF), lm = DirectCast(masuk, TALDEDOR.FLISTBARANGMASUK)
        Dim lk = DirectCast(keluar, TALDEDOR.FLISTBARANGKELUAR), li = DirectCast(invoices, TALDEDOR.FLISTINVOICES)
        Try
            ' The tariff: added, listed, its price edited.
            Ui.Run(Sub() lt.brtambah.PerformClick())
            Dim et = Find(Of TALDEDOR.FEDITTARIFSEWA)()
            Dim kode As String = Ui.Get(Function() et.TextBox1.Text)
            ' A new tariff gets a generated code of B followed by five digits.
            Assert.Matches("^B\d{5}$", kode)
            Ui.Run(Sub()
                       et.TextBox2.Text = nama
                       et.TextBox3.Text = "15000"
                       et.TextBox4.Text = "PALET"
                       ' The income account chosen here is later copied onto the goods-in line, as
                       ' checked further down.
                       et.LookUpEdit1.EditValue = "410101"
                       et.Button1.PerformClick()
                   End Sub)
            Assert.True(Gone(et), String.Join(" | ", Ui.Messages))
            Assert.Equal(1L, Count("SELECT COUNT(*) FROM msbarangtitip WHERE kodebarang=@p0 AND namabarang=@p1 AND hargasatuan=15000 AND satuan='PALET' AND kodeakunpenghasilan='410101'", kode, nama))
            Assert.True(Listed(lt.GridView1, "kodebarang", kode), "tariff not listed")
            Ui.Run(Sub() lt.bredit.PerformClick())
            et = Find(Of TALDEDOR.FEDITTARIFSEWA)()
            Assert.Equal(nama, Ui.Get(Function() et.TextBox2.Text))
            Ui.Run(Sub()
                       et.TextBox3.Text = "17500"
                       et.Button1.PerformClick()
                   End Sub)
            Assert.True(Gone(et), String.Join(" | ", Ui.Messages))
            Assert.Equal(17500D, CDec(TestDb.Scalar("SELECT hargasatuan FROM msbarangtitip WHERE kodebarang=@p0", kode)))
            ' The history holds the save, then the first edit.
            Assert.Equal("0 SIMPAN BARANG-" & nama & "|1 EDIT BARANG-" & nama, CStr(TestDb.Scalar("SELECT GROUP_CONCAT(CONCAT(jumlahedit,' ',status) ORDER BY id SEPARATOR '|') FROM xyz WHERE kodetransaksi=@p0", kode)))

            ' Goods in: 10 pallets for the customer, picked through FBarangMasukSewa.
            Ui.Run(Sub() lm.brtambah.PerformClick())
            Dim em = Find(Of TALDEDOR.FEDITBARANGMASUK)()
            Dim kodeMasuk As String = Ui.Get(Function() em.txtkodepo.Text)
            ' New goods-in documents are numbered with an MS prefix.
            Assert.StartsWith("MS", kodeMasuk)
            Ui.Run(Sub()
                       em.LookUpEdit2.EditValue = pel
                       em.lookuplokasi.EditValue = gudang
                   End Sub)
            PickRentalGoods(em.txtnmbarang, nama.Substring(6), kode)
            Assert.Equal("PALET", Ui.Get(Function() em.cbosatuan.Text))
            ' Picking the goods fills the unit and the current price from the tariff, which is now
            ' the edited 17.500 rather than the first 15.000.
            Assert.Equal(17500D, Ui.Get(Function() CDec(em.txtharga.Text)))
            Ui.Run(Sub()
                       em.txtqty.Text = "10"
                       PressEnter(em.txtqty)
                       em.Button1.PerformClick()
                   End Sub)
            Assert.True(Gone(em), String.Join(" | ", Ui.Messages))
            ' The header total is 10 × 17.500 = 175.000.
            Assert.Equal(1L, Count("SELECT COUNT(*) FROM trmasukbarangheader WHERE kodemasuk=@p0 AND kodepelanggan=@p1 AND total=175000", kodeMasuk, pel))
            ' The stored line keeps the warehouse as its location and the tariff's income account.
            Assert.Equal(1L, Count("SELECT COUNT(*) FROM trmasukbarang WHERE kodemasuk=@p0 AND kodebarang=@p1 AND qty=10 AND harga=17500 AND kodelokasi=@p2 AND kodeakun='410101'", kodeMasuk, kode, gudang))
            Assert.True(Listed(lm.GridView1, "kodemasuk", kodeMasuk), "goods in not listed")
            ' EDIT reopens it with its line; a new note is saved without losing the line.
            Ui.Run(Sub() lm.bredit.PerformClick())
            em = Find(Of TALDEDOR.FEDITBARANGMASUK)()
            Assert.Equal(1, Ui.Get(Function() em.ListView1.Items.Count))
            Ui.Run(Sub()
                       em.txtketerangan.Text = "REVISI"
                       em.Button1.PerformClick()
                   End Sub)
            Assert.True(Gone(em), String.Join(" | ", Ui.Messages))
            Assert.Equal(1L, Count("SELECT COUNT(*) FROM trmasukbarangheader WHERE kodemasuk=@p0 AND keterangan='REVISI'", kodeMasuk))
            ' Only the note was changed, yet the quantities still sum to 10, so the header-only
            ' edit kept the line.
            Assert.Equal(10D, CDec(TestDb.Scalar("SELECT SUM(qty) FROM trmasukbarang WHERE kodemasuk=@p0", kodeMasuk)))

            ' Goods out: 4 of them.
            Ui.Run(Sub() lk.brtambah.PerformClick())
            Dim ek = Find(Of TALDEDOR.FEDITBARANGKELUAR)()
            Dim kodeKeluar As String = Ui.Get(Function() ek.txtkodepo.Text)
            Ui.Run(Sub()
                       ek.LookUpEdit2.EditValue = pel
                       ek.lookuplokasi.EditValue = gudang
                   End Sub)
            PickRentalGoods(ek.txtnmbarang, nama.Substring(6), kode)
            Ui.Run(Sub()
                       ek.txtqty.Text = "4"
                       PressEnter(ek.txtqty)
                       ek.Button1.PerformClick()
                   End Sub)
            Assert.True(Gone(ek), String.Join(" | ", Ui.Messages))
            ' The 4 taken out are recorded against the same goods and warehouse as the goods in.
            Assert.Equal(1L, Count("SELECT COUNT(*) FROM trkeluarbarang WHERE kodekeluar=@p0 AND kodebarang=@p1 AND qty=4 AND kodelokasi=@p2", kodeKeluar, kode, gudang))
            Assert.True(Listed(lk.GridView1, "kodekeluar", kodeKeluar), "goods out not listed")

            ' The invoice bills the 6 left in the warehouse, with 10% VAT.
            Ui.Run(Sub() li.brtambah.PerformClick())
            Dim ei = Find(Of TALDEDOR.FinvoicesSewa)()
            Dim kodeIn As String = Ui.Get(Function() ei.txtkodepo.Text)
            Ui.Run(Sub()
                       ei.LookUpEdit2.EditValue = pel
                       ' Button3 loads what the customer still has in the warehouse; a single line
                       ' is expected for this one goods.
                       ei.Button3.PerformClick()
                   End Sub)
            Assert.Equal(1, Ui.Get(Function() ei.ListView1.Items.Count))
            Ui.Run(Sub() ei.Button1.PerformClick())
            Assert.True(Gone(ei), String.Join(" | ", Ui.Messages))
            ' 10 in minus 4 out leaves 6. Then 6 × 17.500 = 105.000 is the subtotal, and 10% VAT
            ' adds 10.500 for a total of 115.500.
            Assert.Equal(1L, Count("SELECT COUNT(*) FROM trinheader WHERE kodeinvoices=@p0 AND kodepelanggan=@p1 AND subtotal=105000 AND total=115500", kodeIn, pel))
            Assert.Equal(1L, Count("SELECT COUNT(*) FROM trindetail WHERE kodeinvoices=@p0 AND kodebarang=@p1 AND qty=6 AND totalharga=105000", kodeIn, kode))
            Assert.True(Listed(li.GridView1, "kodeinvoices", kodeIn), "invoice not listed")

            ' HAPUS removes each document with its lines, and the tariff.
            Ui.Run(Sub() li.brhapus.PerformClick())
            Assert.True(Listed(lk.GridView1, "kodekeluar", kodeKeluar))
            Ui.Run(Sub() lk.brhapus.PerformClick())
            Assert.True(Listed(lm.GridView1, "kodemasuk", kodeMasuk))
            Ui.Run(Sub() lm.brhapus.PerformClick())
            Assert.True(Listed(lt.GridView1, "kodebarang", kode))
            Ui.Run(Sub() lt.brhapus.PerformClick())
            ' Seven counts over the four codes are added in one query. A sum of zero means every
            ' header, every line and the tariff row are gone.
            Assert.Equal(0L, Count("SELECT (SELECT COUNT(*) FROM trinheader WHERE kodeinvoices=@p0) + (SELECT COUNT(*) FROM trindetail WHERE kodeinvoices=@p0) + (SELECT COUNT(*) FROM trkeluarbarangheader WHERE kodekeluar=@p1) + (SELECT COUNT(*) FROM trkeluarbarang WHERE kodekeluar=@p1) + (SELECT COUNT(*) FROM trmasukbarangheader WHERE kodemasuk=@p2) + (SELECT COUNT(*) FROM trmasukbarang WHERE kodemasuk=@p2) + (SELECT COUNT(*) FROM msbarangtitip WHERE kodebarang=@p3)", kodeIn, kodeKeluar, kodeMasuk, kode))
            Assert.False(FocusRow(lm.GridView1, "kodemasuk", kodeMasuk))
            ' The tariff's deletion is logged with its own code inside the status text.
            Assert.Equal(1L, Count("SELECT COUNT(*) FROM xyz WHERE kodetransaksi=@p0 AND status=@p1", kode, "HAPUS TARIF-" & kode))
        Finally
            CloseForm(tarif)
            CloseForm(masuk)
            CloseForm(keluar)
            CloseForm(invoices)
        End Try
    End Sub

    ' Goods out: a line whose quantity is mistyped stops SIMPAN with nothing written; an edit keeps the stored
    ' header and lines, a new document leaves no header behind.
    <Fact>
    Public Sub GoodsOutSaveWithAMistypedQuantityWritesNothing()
        App.LoginAsOwner()
        Ui.ClearMessages()
        Dim kode As String = Unique("BKQ")
        Dim barang As String = Unique("QTY ")
        TestDb.Exec("INSERT INTO msgudangpenampung (kodegudang, namagudang) VALUES (@p0, @p0)", kode)
        TestDb.Exec("INSERT INTO mspelanggan (kodepelanggan, namapelanggan, alamat, aktif, kodetingkat, DLT) VALUES (@p0, @p0, '-', 'AKTIF', 'T00001', '0')", kode)
        TestDb.Exec("INSERT INTO msbarangtitip (kodebarang, namabarang, hargasatuan, satuan, kodeakunpenghasilan) VALUES (@p0, @p0, 2000, 'PCS', '410101')", barang)
        ' Header total 10.000 = 2 × 2.000 + 3 × 2.000, the two lines seeded below.
        TestDb.Exec("INSERT INTO trkeluarbarangheader (kodekeluar, tanggaledit, total, keterangan, kodeakun, kodepelanggan) VALUES (@p0, NOW(), 10000, 'AMBIL', '110101', @p0)", kode)
        TestDb.Exec("INSERT INTO trkeluarbarang (ID, kodekeluar, kodebarang, qty, satuan, harga, totalharga, konversi, kodelokasi, kodeakun) VALUES (CONCAT(@p0, '-1'), @p0, @p1, 2, 'PCS', 2000, 4000, 1, @p0, '410101'), (CONCAT(@p0, '-2'), @p0, @p1, 3, 'PCS', 2000, 6000, 1, @p0, '410101')", kode, barang)
        Dim keluar As Form = Nothing
        Ui.Run(Sub() keluar = App.Main.ShowMdi(Of TALDEDOR.FLISTBARANGKELUAR)())
        Dim lk = DirectCast(keluar, TALDEDOR.FLISTBARANGKELUAR)
        Try
            Assert.True(Listed(lk.GridView1, "kodekeluar", kode), "goods out not listed")
            Ui.Run(Sub() lk.bredit.PerformClick())
            Dim ek = Find(Of TALDEDOR.FEDITBARANGKELUAR)()
            Ui.Run(Sub()
                       ek.txtketerangan.Text = "REVISI"
                       ' The second line, with quantity 3, is taken into the editor and given a
                       ' worded quantity before SIMPAN.
                       ek.ListView1.Items(1).Selected = True
                       GetType(Control).GetMethod("OnDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ek.ListView1, {EventArgs.Empty})
                       ek.txtqty.Text = "dua"
                       PressEnter(ek.txtqty)
                       ek.Button1.PerformClick()
                   End Sub)
            ' The stored quantities are still 2 and 3, in ascending order, so no line was
            ' rewritten or dropped.
            Assert.Equal("2|3", CStr(TestDb.Scalar("SELECT GROUP_CONCAT(ROUND(qty) ORDER BY qty SEPARATOR '|') FROM trkeluarbarang WHERE kodekeluar=@p0", kode)))
            ' The header still has its stored note AMBIL, not the REVISI typed before the refused
            ' save.
            Assert.Equal(1L, Count("SELECT COUNT(*) FROM trkeluarbarangheader WHERE kodekeluar=@p0 AND keterangan='AMBIL'", kode))
            Assert.False(Ui.Get(Function() ek.IsDisposed OrElse Not ek.Visible))
            CloseForm(ek)
            Ui.Run(Sub() lk.brtambah.PerformClick())
            ek = Find(Of TALDEDOR.FEDITBARANGKELUAR)()
            Dim baru As String = Ui.Get(Function() ek.txtkodepo.Text)
            ' The goods were seeded with their name equal to their code, so the full name is both
            ' the typed text and the expected code.
            PickRentalGoods(ek.txtnmbarang, barang, barang)
            Ui.Run(Sub()
                       ek.txtqty.Text = "dua"
                       PressEnter(ek.txtqty)
                       ek.Button1.PerformClick()
                   End Sub)
            ' The new document's code, read from the editor before saving, must have no header row
            ' after the refused save.
            Assert.Equal(0L, Count("SELECT COUNT(*) FROM trkeluarbarangheader WHERE kodekeluar=@p0", baru))
            Assert.False(Ui.Get(Function() ek.IsDisposed OrElse Not ek.Visible))
            CloseForm(ek)
        Finally
            CloseForm(keluar)
            ' The tariff editor numbers a new code from the top stored code, so no test code is left behind.
            TestDb.Exec("DELETE FROM msbarangtitip WHERE kodebarang=@p0", barang)
        End Try
    End Sub

    ' A tariff item's unit changed in its editor is stored with the rest of the edit.
    <Fact>
    Public Sub TariffEditSavesTheChangedUnit()
        App.LoginAsOwner()
        Ui.ClearMessages()
        Dim kode As String = Unique("BT")
        ' The tariff is seeded with unit PALET, and the editor must show that unit before it is
        ' changed.
        TestDb.Exec("INSERT INTO msbarangtitip (kodebarang, namabarang, hargasatuan, satuan, kodeakunpenghasilan) VALUES (@p0, @p0, 15000, 'PALET', '410101')", kode)
        Dim tarif As Form = Nothing
        Ui.Run(Sub() tarif = App.Main.ShowMdi(Of TALDEDOR.FLISTTARIF)())
        Dim lt = DirectCast(tarif, TALDEDOR.FLISTTARIF)
        Try
            Assert.True(Listed(lt.GridView1, "kodebarang", kode), "tariff not listed")
            Ui.Run(Sub() lt.bredit.PerformClick())
            Dim et = Find(Of TALDEDOR.FEDITTARIFSEWA)()
            Assert.Equal("PALET", Ui.Get(Function() et.TextBox4.Text))
            Ui.Run(Sub()
                       et.TextBox4.Text = "DUS"
                       et.Button1.PerformClick()
                   End Sub)
            Assert.True(Gone(et), String.Join(" | ", Ui.Messages))
            ' The unit is read back from the table, so the change to DUS was written, not only
            ' shown.
            Assert.Equal("DUS", CStr(TestDb.Scalar("SELECT satuan FROM msbarangtitip WHERE kodebarang=@p0", kode)))
        Finally
            CloseForm(tarif)
            ' The seeded tariff and its history rows are removed even when an assertion fails.
            TestDb.Exec("DELETE FROM msbarangtitip WHERE kodebarang=@p0", kode)
            TestDb.Exec("DELETE FROM xyz WHERE kodetransaksi=@p0", kode)
        End Try
    End Sub

    ' SETUP AKUN, PEMBELIAN tab: each stored account shows beside its own label (KODE AKUN BAYAR by
    ' LookUpEdit1, KODE AKUN BIAYA by LookUpEdit3) and SIMPAN writes them back as they were.
    <Fact>
    Public Sub PurchaseSetupAccountsShowAndSaveBesideTheirLabels()
        App.LoginAsOwner()
        Ui.ClearMessages()
        Ui.Run(Sub() App.Main.BRSETUPAKUN.PerformClick())
        Dim f = Find(Of TALDEDOR.FSETUPAKUNTRANSAKSI)()
        Try
            ' The test seeds no setup rows; it relies on the stored PEMBELIAN setup already
            ' holding these two accounts.
            Assert.Equal("210101|610101", Ui.Get(Function() f.LookUpEdit1.EditValue & "|" & f.LookUpEdit3.EditValue))
            Ui.Run(Sub() f.Button1.PerformClick())
            Assert.True(Gone(f), String.Join(" | ", Ui.Messages))
            ' ORDER BY deskripsi puts BAYAR before BIAYA. Each account must still sit under its
            ' own description after SIMPAN.
            Assert.Equal("KODE AKUN BAYAR 210101|KODE AKUN BIAYA 610101", CStr(TestDb.Scalar("SELECT GROUP_CONCAT(CONCAT(deskripsi,' ',kodeakun) ORDER BY deskripsi SEPARATOR '|') FROM mssetupakun WHERE form='PEMBELIAN' AND deskripsi IN ('KODE AKUN BAYAR','KODE AKUN BIAYA')")))
        Finally
            CloseForm(f)
        End Try
    End Sub

    ' SETUP AKUN, PEMBELIAN tab: SIMPAN with the PPN picker left empty keeps the stored accounts.
    <Fact>
    Public Sub PurchaseSetupSavedWithAnEmptyPickerKeepsTheStoredAccounts()
        App.LoginAsOwner()
        Ui.ClearMessages()
        Ui.Run(Sub() App.Main.BRSETUPAKUN.PerformClick())
        Dim f = Find(Of TALDEDOR.FSETUPAKUNTRANSAKSI)()
        Try
            Ui.Run(Sub()
                       ' The PPN picker is cleared just before SIMPAN, in the same UI step.
                       f.LookUpEdit2.EditValue = Nothing
                       f.Button1.PerformClick()
                   End Sub)
            Assert.Equal("110401", CStr(TestDb.Scalar("SELECT kodeakun FROM mssetupakun WHERE form='PEMBELIAN' AND deskripsi='KODE AKUN PPN'")))
        Finally
            CloseForm(f)
        End Try
    End Sub

    ' SETUP AKUN SIMPAN PINJAM, PINJAMAN tab: SIMPAN with the platform picker left empty keeps the stored account.
    <Fact>
    Public Sub LoanSetupSavedWithAnEmptyPickerKeepsTheStoredAccount()
        App.LoginAsOwner()
        Ui.ClearMessages()
        Ui.Run(Sub() App.Main.BRSETUPAKUNSIMPANPINJAM.PerformClick())
        Dim f = Find(Of TALDEDOR.FSETUPAKUNSIMPANPINJAM)()
        Try
            Ui.Run(Sub()
                       f.lookupakunplatform.EditValue = Nothing
                       f.Button4.PerformClick()
                   End Sub)
            ' The platform account must still hold its stored value after a save with the picker
            ' cleared.
            Assert.Equal("110102", CStr(TestDb.Scalar("SELECT kodeakun FROM mssetupakun WHERE form='PINJAMAN' AND deskripsi='KODE AKUN PLATFORM'")))
        Finally
            CloseForm(f)
        End Try
    End Sub

    ' TUTUP JURNAL -> HAPUS reopens the month and keeps its history row.
    <Fact>
    Public Sub ReopeningAClosedMonthRemovesTheLockAndKeepsItsHistory()
        App.LoginAsOwner()
        Ui.ClearMessages()
        ' A month of this year (the list opens on it) other than today's.
        Dim tahun As Integer = Date.Today.Year, bulan As Integer = If(Date.Today.Month = 1, 2, 1)
        TestDb.Exec("INSERT INTO mstutupbuku (tahun, bulan, DLT, tanggalcreated) VALUES (@p0, @p1, '0', NOW())", tahun, bulan)
        Ui.Run(Sub() App.Main.BRTUTUPJURNAL.PerformClick())
        Dim f = Find(Of TALDEDOR.FLISTTUTUPJURNAL)()
        Try
            Assert.True(Listed(f.GridView1, "Bulan", bulan), "closed month not listed")
            Ui.Run(Sub() f.BRHAPUS.PerformClick())
            Assert.Equal(0L, Count("SELECT COUNT(*) FROM mstutupbuku WHERE tahun=@p0 AND bulan=@p1", tahun, bulan))
            ' The reopening is logged with the month number as text for the code and the year
            ' appended to the status, under the owner's user code.
            Assert.Equal(1L, Count("SELECT COUNT(*) FROM xyz WHERE kodetransaksi=@p0 AND status=@p1 AND kodepengguna='U00001'", bulan.ToString(), "HAPUS TUTUP JURNAL-" & tahun))
            ' No message may carry exception text, even though the row was removed.
            Assert.DoesNotContain(Ui.Messages, Function(m) m.Contains("Exception"))
        Finally
            CloseForm(f)
        End Try
    End Sub

    ' TUTUP JURNAL -> PROSES: the history row of the closed month names the user who closed it.
    <Fact>
    Public Sub ClosingAMonthRecordsTheLoggedInUser()
        App.LoginAsOwner()
        Ui.ClearMessages()
        Ui.Run(Sub() App.Main.BRTUTUPJURNAL.PerformClick())
        Dim list = Find(Of TALDEDOR.FLISTTUTUPJURNAL)()
        Dim f As TALDEDOR.FEDITTUTUPJURNAL = Nothing
        Try
            Ui.Run(Sub() list.BRTAMBAH.PerformClick())
            f = Find(Of TALDEDOR.FEDITTUTUPJURNAL)()
            Ui.Run(Sub()
                       f.ComboBox1.Text = "FEB"
                       ' The history code checked below is the month name and this year joined by
                       ' a hyphen.
                       f.TXTTAHUN.Text = "2003"
                       f.SimpleButton1.PerformClick()
                   End Sub)
            ' The closing counts as finished when SimpleButton1 is enabled again and the wait
            ' cursor is off. Ui.Messages are shown if that never happens.
            Assert.True(Ui.WaitUntil(Function() f.SimpleButton1.Enabled AndAlso Not f.UseWaitCursor, 120), String.Join(" | ", Ui.Messages))
            Assert.Equal("U00001", Convert.ToString(TestDb.Scalar("SELECT GROUP_CONCAT(kodepengguna) FROM xyz WHERE kodetransaksi='FEB-2003' AND status='TAMBAH TUTUP JURNAL'")))
        Finally
            ' The lock row for the month is deleted in Finally, so the month is open again for
            ' later runs.
            TestDb.Exec("DELETE FROM mstutupbuku WHERE tahun=2003 AND bulan=2")
            CloseForm(f)
            CloseForm(list)
        End Try
    End Sub

    ' An edit through LIST JURNAL keeps the lines it replaces; CEK JURNAL EXPERT counts the edit and sets
    ' today's lines against them. KELUAR closes the list.
    <Fact>
    Public Sub JournalEditKeepsTheReplacedLinesForTheJournalCheck()
        App.LoginAsOwner()
        Ui.ClearMessages()
        Dim kode As String = Unique("JE")
        TestDb.Exec("INSERT INTO trjurnalheader (kodejurnal, tanggal, jurnal, subjek, D, K, tutup, DLT) VALUES (@p0, NOW(), 'JURNAL UMUM', 'AWAL', 50000, 50000, 0, '0')", kode)
        ' Two balanced lines of 50.000 each, with IDs built from the journal code plus a
        ' four-digit suffix.
        TestDb.Exec("INSERT INTO trjurnaldetail (ID, kodejurnal, kodeakun, D, K, DLT) VALUES (CONCAT(@p0,'-0001'), @p0, '610101', 50000, 0, '0'), (CONCAT(@p0,'-0002'), @p0, '110101', 0, 50000, '0')", kode)
        Ui.Run(Sub() App.Main.BRLISTJURNAL.PerformClick())
        Dim list = Find(Of TALDEDOR.FLISTJURNAL)()
        Dim cek As TALDEDOR.FPemeriksaanJurnal = Nothing
        Try
            Assert.True(Listed(list.GridView1, "KodeJurnal", kode), "journal not listed")
            Ui.Run(Sub() list.bredit.PerformClick())
            Dim ed = Find(Of TALDEDOR.FJurnalEdit)()
            Ui.Run(Sub()
                       ' Both sides are raised to 60.000, so the edited journal still balances.
                       ed.GridView1.SetRowCellValue(0, "D", 60000D)
                       ed.GridView1.SetRowCellValue(1, "K", 60000D)
                       ed.BtnSimpanFix1.PerformClick()
                   End Sub)
            Assert.True(Gone(ed), String.Join(" | ", Ui.Messages))
            ' The history keeps the replaced lines at revision 0 with their old 50.000 amounts and
            ' the saving user. They are ordered by position, so DEBET comes before KREDIT.
            Assert.Equal("0 DEBET 1 610101 50000/0 U00001|0 KREDIT 1 110101 0/50000 U00001", CStr(TestDb.Scalar("SELECT GROUP_CONCAT(CONCAT(revisi,' ',posisi,' ',urutan,' ',kodeakun,' ',CAST(debet AS SIGNED),'/',CAST(kredit AS SIGNED),' ',kodepengguna) ORDER BY posisi SEPARATOR '|') FROM trjurnaldetail_history WHERE kodejurnal=@p0", kode)))
            ' What CEK JURNAL EXPERT opens for the code it asks for.
            cek = Ui.Get(Function()
                             ' The check form is built directly with the journal code and shown as
                             ' an MDI child of the main window, rather than opened from a menu.
                             Dim c As New TALDEDOR.FPemeriksaanJurnal(kode) With {.MdiParent = App.Main}
                             c.Show()
                             Return c
                         End Function)
            ' The info line must end with one recorded edit and two history lines.
            Assert.EndsWith("Jumlah edit jurnal: 1 kali | History detail: 2 baris", Ui.Get(Function() cek.lblInfo.Text))
            Dim status = Ui.Get(Function() Enumerable.Range(0, cek.GridViewEdit.RowCount).Select(Function(h) CStr(cek.GridViewEdit.GetRowCellValue(h, "StatusBanding"))).ToArray())
            Assert.Equal(2, status.Length)
            ' Each of the two compared rows must be marked as a changed amount, since 50.000
            ' became 60.000 on both sides.
            Assert.All(status, Sub(x) Assert.StartsWith("NOMINAL DIUBAH", x))
            Ui.Run(Sub() list.brkeluar.PerformClick())
            ' KELUAR must close LIST JURNAL itself; CloseForm in Finally is only a fallback.
            Assert.True(Gone(list), "LIST JURNAL stayed open")
        Finally
            CloseForm(cek)
            CloseForm(list)
        End Try
    End Sub
End Class
