Imports System.Reflection
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraPrinting

' Jobs reached from the ribbon: the cashier (FKASIR) paid through FPEMBAYARANKASIR and its
' receipt, a sale parked and recalled, giro listed and cleared, payments deleted after confirmation, and the
' internal payable/receivable and payroll lists.
Public Class CashierAndAccountsTests

    ' A customer C<k> and an item J<k>A (taxed, barcode <k>A1, 10000, bought at 5000) with stock 10 @5000
    ' then 10 @6000 in the FIFO layers.
    Private Shared Sub Seed(k As String)
        ' Seed("K1") gives customer CK1 named TOKO K1; the parameters fill @p0, @p1, … in the
        ' order they are passed.
        TestDb.Exec("INSERT INTO mspelanggan (kodepelanggan, namapelanggan, alamat, aktif, kodetingkat, limithari, limitpiutang, piutang, DLT) VALUES (@p0, @p1, 'JL. KASIR', 'AKTIF', 'T00001', 30, 0, 0, '0')", "C" & k, "TOKO " & k)
        ' Seed("K1") gives item JK1A; its barcode is k & "A1" (K1A1), the value the tests pass to
        ' Scan.
        Dim kb As String = "J" & k & "A"
        ' The taxed item sells at 10000, so 12 of them come to 120000, plus 11% (set in Start) for
        ' 133200. The inventory, cost and sales accounts are fixed here.
        TestDb.Exec("INSERT INTO msbarang (kodebarang, namabarang, satuan, HB, HJ, ppn, aktif, DLT, kodeakunpersediaan, kodeakunhpp, kodeakunpenjualan, barcode) VALUES (@p0, @p1, 'PCS', 5000, 10000, 'Y', 'AKTIF', '0', '110301', '510101', '410101', @p2)", kb, "SABUN " & k, k & "A1")
        ' The conversion row's ID is the item code (@p0 used twice) with konversi 1. Scanning K1A1
        ' therefore adds one PCS at 10000.
        TestDb.Exec("INSERT INTO msbarangkonversi (ID, kodebarang, satuan, konversi, hbkonversi, hjkonversi, barcode, DLT) VALUES (@p0, @p0, 'PCS', 1, 5000, 10000, @p1, '0')", kb, k & "A1")
        ' Each pair is {hpp_unit, days back}. The 5000 layer is dated two days ago and the 6000
        ' layer one day ago, so 5000 is the older layer and is taken first. The first test's 10
        ' @5000, 2 @6000 rests on this.
        For Each l In {New Object() {5000, 2}, New Object() {6000, 1}}
            ' Gives a source number unique to each layer, e.g. SA-K12 for the 5000 layer of K1. It
            ' fills both source_no and source_detail_id.
            Dim src As String = "SA-" & k & CStr(l(1))
            ' @p3 is the days-back value l(1). Both qty_awal and qty_sisa start at 10, so the two
            ' layers hold 20 in all.
            TestDb.Exec("INSERT INTO trfifo_layer (tanggal_masuk, kodebarang, kodelokasi, source_type, source_no, source_detail_id, qty_awal, qty_sisa, hpp_unit, status_layer, created_at) VALUES (NOW() - INTERVAL @p3 DAY, @p0, 'L0001', 'SALDO AWAL', @p1, @p1, 10, 10, @p2, 'OPEN', NOW())", kb, src, l(0), l(1))
        Next
    End Sub

    ''' <summary>
    ''' Opens the app and waits for either the OWNER session or the login form, then logs in and
    ''' closes leftover children. Only then does it seed (when k is given), set the 11% tax and
    ''' clear the message log. Later waits and assertions then see only the messages of the current
    ''' test.
    ''' </summary>
    Private Shared Sub Start(Optional k As String = Nothing)
        App.Open()
        ' Either state ends the wait. The m_FLOGIN backing field is checked first, because reading
        ' the My.Forms default-instance property FLOGIN creates the form when it does not exist
        ' yet.
        Ui.WaitUntil(Function() App.Main.HAKAKSES.Caption = "OWNER" OrElse (TALDEDOR.My.MyProject.Forms.m_FLOGIN IsNot Nothing AndAlso TALDEDOR.My.MyProject.Forms.FLOGIN.Visible), 30)
        App.LoginAsOwner()
        ' Runs before seeding, so no child form left over from an earlier test still shows data
        ' read before this test's rows existed.
        CloseAll()
        If k IsNot Nothing Then Seed(k)
        ' Sets the 11 rate that every expected total here relies on: 2 x 10000 = 20000 becomes
        ' 22200, and 12 x 10000 becomes 133200.
        Ui.Run(Sub() TALDEDOR.Koneksi.saveMsppn(11D, "EKSCLUSIVE"))
        Ui.ClearMessages()
    End Sub

    ''' <summary>
    ''' Closes only MDI children of the main form. Modal dialogs such as the cashier are not MDI
    ''' children and are closed through CloseKasir or WaitClosed instead.
    ''' </summary>
    Private Shared Sub CloseAll()
        Ui.Run(Sub()
                   ' ToList takes a snapshot first, because closing a form changes
                   ' Application.OpenForms while it is being enumerated.
                   For Each f In Application.OpenForms.Cast(Of Form)().Where(Function(x) x IsNot App.Main AndAlso x.MdiParent Is App.Main).ToList()
                       f.Close()
                   Next
               End Sub)
    End Sub

    ''' <summary>
    ''' The selector picks the ribbon item off the main form; it is clicked on the UI thread. The
    ''' first MDI child of type T is then taken as the opened list. On failure, the assertion text
    ''' carries the logged messages, which show why the list did not open.
    ''' </summary>
    Private Shared Function OpenList(Of T As Form)(item As Func(Of TALDEDOR.Form1, DevExpress.XtraBars.BarItem)) As T
        Ui.Run(Sub() item(App.Main).PerformClick())
        Dim f = Ui.Get(Function() App.Main.MdiChildren.OfType(Of T)().FirstOrDefault())
        Assert.True(f IsNot Nothing, GetType(T).Name & " not opened: " & String.Join("|", Ui.Messages))
        Return f
    End Function

    ' A click that opens a modal dialog: queued on the UI thread so the test goes on while the dialog runs;
    ' returns the dialog once it is shown.
    Private Shared Function ClickToDialog(Of T As Form)(click As Action) As T
        Ui.Run(Sub() App.Main.BeginInvoke(click))
        Dim f As T = Nothing
        ' The lambda assigns the captured f on each poll, so the form found on the poll that ends
        ' the wait (up to 60) is the one returned.
        Assert.True(Ui.WaitUntil(Function()
                                     ' Only a visible instance counts, so a hidden or not yet
                                     ' shown form of the same type does not end the wait early.
                                     f = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(x) x.Visible)
                                     Return f IsNot Nothing
                                 End Function, 60), GetType(T).Name & " not shown: " & String.Join(" | ", Ui.Messages))
        Return f
    End Function

    Private Shared Sub WaitClosed(f As Form)
        ' Either disposed or merely hidden counts as closed. A form shown with ShowDialog is
        ' hidden, not disposed, when it closes.
        Assert.True(Ui.WaitUntil(Function() f.IsDisposed OrElse Not f.Visible, 60), f.GetType().Name & " still open: " & String.Join(" | ", Ui.Messages))
    End Sub

    ' The cashier scans a barcode with the quantity typed first and presses Enter.
    Private Shared Sub Scan(kasir As TALDEDOR.FKASIR, barcode As String, qty As Integer)
        kasir.txtqty.Text = qty.ToString()
        kasir.txtnmbarang.Text = barcode
        ' Enter goes through PressEnter, so the field's KeyPress handler runs at once, on the
        ' caller's (UI) thread.
        PressEnter(kasir.txtnmbarang)
    End Sub

    Private Shared Function D(v As Object) As Decimal
        ' Both Nothing and DBNull become 0. For example, SUM over no rows yields NULL, which
        ' compares as 0D.
        Return If(v Is Nothing OrElse IsDBNull(v), 0D, Convert.ToDecimal(v))
    End Function

    ''' <summary>
    ''' Waits up to 60 for the latest message that starts with prefix. It returns the text after the
    ''' prefix, up to the first line break and trimmed. For example, "Transaksi tersimpan: X1"
    ''' followed by a new line and more text yields "X1".
    ''' </summary>
    Private Shared Function Saved(prefix As String) As String
        Dim m As String = Nothing
        Assert.True(Ui.WaitUntil(Function()
                                     m = Ui.Messages.LastOrDefault(Function(x) x.StartsWith(prefix))
                                     Return m IsNot Nothing
                                 End Function, 60), "not saved: " & String.Join(" | ", Ui.Messages))
        ' RemoveEmptyEntries drops the empty piece left between vbCr and vbLf, so index 0 is the
        ' first non-empty line after the prefix.
        Return m.Substring(prefix.Length).Split({vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries)(0).Trim()
    End Function

    ' KELUAR of the cashier (after closing any dialog a failed step left open over it).
    Private Shared Sub CloseKasir(kasir As TALDEDOR.FKASIR)
        Ui.Run(Sub()
                   ' Closes every visible modal form other than the cashier itself. Forms whose
                   ' type name contains "MessageBox" are left alone. ToList snapshots the
                   ' collection before any form closes.
                   For Each f In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Visible AndAlso x.Modal AndAlso x IsNot kasir AndAlso Not x.GetType().Name.Contains("MessageBox")).ToList()
                       f.Close()
                   Next
               End Sub)
        ' KELUAR is queued with BeginInvoke, so a dialog it raises cannot block the test thread.
        ' It is skipped when the cashier is already hidden.
        Ui.Run(Sub() If kasir.Visible Then App.Main.BeginInvoke(New Action(Sub() kasir.Button4.PerformClick())))
        WaitClosed(kasir)
    End Sub

    ' BAYAR: 12 x 10000 + 11% = 133200 paid 100000 cash and 50000 bank; the invoice, one payment row per
    ' account up to what the invoice owes (the 16800 change is not paid in), the stock taken oldest layer first
    ' (10 @5000, 2 @6000) and the receipt printed with the item, the total and the change.
    <Fact>
    Public Sub CashierSaleIsPaidWithTwoAccountsStockTakenAndReceiptPrinted()
        ' Seeds CK1 and item JK1A (barcode K1A1) with 10 @5000 and 10 @6000 in stock.
        Start("K1")
        ' The cashier is opened as a modal dialog from the ribbon, so it is reached through
        ' ClickToDialog.
        Dim kasir = ClickToDialog(Of TALDEDOR.FKASIR)(Sub() App.Main.BRKASIR.PerformClick())
        Try
            Ui.Run(Sub()
                       ' Twelve are scanned in one go and make a single cart line, not twelve.
                       Scan(kasir, "K1A1", 12)
                       Assert.Equal(1, kasir.ListView1.Items.Count)
                       ' 12 x 10000 = 120000, and 120000 + 11% = 133200.
                       Assert.Equal(133200D, kasir.AmbilTotalBayarKasir())
                   End Sub)
            ' Cleared so the later check sees only the receipt printed by this payment.
            TextDocument.LastPrinted = Nothing
            Dim bayar = ClickToDialog(Of TALDEDOR.FPEMBAYARANKASIR)(Sub() kasir.Button1.PerformClick())
            Ui.Run(Sub()
                       ' The label shows the bill with a thousands separator.
                       Assert.Equal("133,200", bayar.lbltotaltagihan.Text)
                       bayar.lookuppelanggan.EditValue = "CK1"
                       bayar.lookupakun.EditValue = "110101"
                       bayar.txtnominal.Text = "100000"
                       ' Each TAMBAH adds the account and nominal currently typed as one payment
                       ' line.
                       bayar.btntambah.PerformClick()
                       bayar.lookupakun.EditValue = "110102"
                       bayar.txtnominal.Text = "50000"
                       bayar.btntambah.PerformClick()
                       ' 100000 + 50000 = 150000 paid against 133200 leaves 16800 change.
                       Assert.Equal("16,800", bayar.lblkembalian.Text)
                       bayar.btnbayar.PerformClick()
                   End Sub)
            Dim kodeSi = Saved("Transaksi tersimpan: ")
            ' The invoice header is read through vwsiheader. It must name the customer chosen in
            ' the payment form and be LUNAS for the full 133200.
            Assert.Equal("CK1|LUNAS|133200.00", TestDb.Scalar("SELECT CONCAT_WS('|', kodepelanggan, Status, total) FROM vwsiheader WHERE kodesi=@p0", kodeSi))
            ' Rows are ordered by ID. 110101 keeps its full 100000, while 110102 is recorded at
            ' only 133200 - 100000 = 33200. IFNULL takes whichever of the two account columns is
            ' filled.
            Assert.Equal("110101 100000.00;110102 33200.00", TestDb.Scalar("SELECT GROUP_CONCAT(CONCAT_WS(' ', IFNULL(kodeakunbayar, kodeakun), bayar) ORDER BY ID SEPARATOR ';') FROM trshdetail WHERE kodesi=@p0", kodeSi))
            ' Consumption is ordered by cost: all 10 of the older 5000 layer, then 2 of the 6000
            ' layer.
            Assert.Equal("JK1A 10.000 5000.00;JK1A 2.000 6000.00", TestDb.Scalar("SELECT GROUP_CONCAT(CONCAT_WS(' ', kodebarang, qty_pakai, ROUND(hpp_unit,2)) ORDER BY hpp_unit SEPARATOR ';') FROM trfifo_consumption WHERE out_no=@p0", kodeSi))
            ' What remains: 10 - 10 = 0 in the 5000 layer and 10 - 2 = 8 in the 6000 layer.
            Assert.Equal("0.000 8.000", TestDb.Scalar("SELECT GROUP_CONCAT(qty_sisa ORDER BY hpp_unit SEPARATOR ' ') FROM trfifo_layer WHERE kodebarang='JK1A'"))
            Assert.NotNull(TextDocument.LastPrinted)
            Dim struk = TextDocument.LastPrinted.GetText()
            Assert.Contains(kodeSi, struk)
            Assert.Contains("SABUN K1", struk)
            Assert.Contains("133,200", struk)
            Assert.Contains("16,800", struk)
            ' The cart is emptied once the sale is saved.
            Assert.Equal(0, Ui.Get(Function() kasir.ListView1.Items.Count))
        Finally
            ' Runs even when an assertion fails. Without it the cashier would stay modal over the
            ' main form and block the next test.
            CloseKasir(kasir)
        End Try
    End Sub

    ' A scan whose item cannot be read (msbarang has lost its HB column) adds nothing, rather than the item
    ' with the conversion and cost left from the box scanned before it.
    <Fact>
    Public Sub ScanThatFailsToReadTheItemAddsNothing()
        ' Seeds item JKCA with the PCS barcode KCA1.
        Start("KC")
        ' Adds a BOX of 12 for JKCA, with its own cost, price and barcode KCA2. Scanning it leaves
        ' the form holding a conversion of 12.
        TestDb.Exec("INSERT INTO msbarangkonversi (ID, kodebarang, satuan, konversi, hbkonversi, hjkonversi, barcode, DLT) VALUES ('JKCA-BOX', 'JKCA', 'BOX', 12, 60000, 110000, 'KCA2', '0')")
        ' A second, untaxed item with no conversion row; its barcode KCB1 sits on msbarang itself.
        TestDb.Exec("INSERT INTO msbarang (kodebarang, namabarang, satuan, HB, HJ, ppn, aktif, DLT, barcode) VALUES ('JKCB', 'SAMPO KC', 'PCS', 3000, 4000, 'N', 'AKTIF', '0', 'KCB1')")
        Dim kasir = ClickToDialog(Of TALDEDOR.FKASIR)(Sub() App.Main.BRKASIR.PerformClick())
        Try
            ' The box is scanned first, so the form still holds the box's conversion and cost when
            ' the next scan fails.
            Ui.Run(Sub() Scan(kasir, "KCA2", 1))
            ' Renaming HB breaks the read of JKCB while the JKCA line stays. The column is shared
            ' by every later test, so the Finally renames it back, with IF EXISTS in case this
            ' rename never ran.
            TestDb.Exec("ALTER TABLE msbarang RENAME COLUMN HB TO HB_HILANG")
            Ui.Run(Sub() Scan(kasir, "KCB1", 1))
            ' Only the box line is in the cart; the failed scan added no second line.
            Assert.Equal("JKCA", Ui.Get(Function() String.Join(",", kasir.ListView1.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text))))
            Assert.Contains(Ui.Messages, Function(m) m.StartsWith("Gagal baca barang: "))
        Finally
            ' IF EXISTS lets the restore run even when the failure happened before the column was
            ' renamed.
            TestDb.Exec("ALTER TABLE msbarang RENAME COLUMN IF EXISTS HB_HILANG TO HB")
            CloseKasir(kasir)
        End Try
    End Sub

    ' PENDING parks the cart as a PENDING order and empties it; LIST PENDING lists it and PILIH brings the lines
    ' back; paid, the order is closed with the invoice's code. A payment short of the bill is refused.
    <Fact>
    Public Sub SaleIsParkedRecalledAndPaid()
        Start("K2")
        Dim kasir = ClickToDialog(Of TALDEDOR.FKASIR)(Sub() App.Main.BRKASIR.PerformClick())
        Try
            Ui.Run(Sub()
                       Assert.Equal(20, kasir.ListView1.Columns.Count)                 ' its Load ran to the end
                       ' 2 x 10000 = 20000, plus 11% = 22200, which is the total the PENDING form
                       ' shows.
                       Scan(kasir, "K2A1", 2)
                   End Sub)
            ' Button5 is PENDING; it opens FSIMPANPENDING over the cashier.
            Dim simpan = ClickToDialog(Of TALDEDOR.FSIMPANPENDING)(Sub() kasir.Button5.PerformClick())
            Ui.Run(Sub()
                       Assert.Equal("22,200", simpan.lbltotal.Text)
                       simpan.lookuppelanggan.EditValue = "CK2"
                       simpan.txtcatatan.Text = "AMBIL SORE"
                       simpan.Button1.PerformClick()
                   End Sub)
            ' The pending order's code is read from the save message and used to find its rows.
            Dim kodeSo = Saved("Transaksi disimpan sebagai pending: ")
            WaitClosed(simpan)
            ' The header keeps the taxed total (22200), the chosen customer and the note.
            Assert.Equal("CK2|PENDING|22200.00|AMBIL SORE", TestDb.Scalar("SELECT CONCAT_WS('|', kodepelanggan, status, total, catatan) FROM trsoheader WHERE kodeso=@p0", kodeSo))
            ' The detail keeps the untaxed line total, 2 x 10000 = 20000.
            Assert.Equal("JK2A 2.00 20000.00", TestDb.Scalar("SELECT GROUP_CONCAT(CONCAT_WS(' ', kodebarang, ROUND(qty,2), hargatotal)) FROM trsodetail WHERE kodeso=@p0", kodeSo))
            Assert.Equal(0, Ui.Get(Function() kasir.ListView1.Items.Count))

            ' Button6 is LIST PENDING.
            Dim lst = ClickToDialog(Of TALDEDOR.FLISTPENDING)(Sub() kasir.Button6.PerformClick())
            Ui.Run(Sub()
                       Dim gv = lst.GridView1
                       ' First throws when the order is not listed, which fails the test at this
                       ' point.
                       Dim i = Enumerable.Range(0, gv.DataRowCount).First(Function(r) Convert.ToString(gv.GetRowCellValue(r, "KodeSO")) = kodeSo)
                       gv.FocusedRowHandle = i
                       Assert.Equal("TOKO K2", Convert.ToString(gv.GetRowCellValue(i, "NamaPelanggan")))
                       ' GridView2 holds the lines of the focused order: the single JK2A line.
                       Assert.Equal(1, lst.GridView2.DataRowCount)
                       lst.brpilih.PerformClick()
                   End Sub)
            WaitClosed(lst)
            ' The cart is refilled only after the list closes, so the test polls for it instead of
            ' checking at once.
            Assert.True(Ui.WaitUntil(Function() kasir.ListView1.Items.Count = 1, 30))
            Ui.Run(Sub()
                       Assert.Equal("JK2A", kasir.ListView1.Items(0).Text)
                       Assert.Equal(22200D, kasir.AmbilTotalBayarKasir())
                   End Sub)

            Dim bayar = ClickToDialog(Of TALDEDOR.FPEMBAYARANKASIR)(Sub() kasir.Button1.PerformClick())
            Ui.Run(Sub()
                       bayar.lookuppelanggan.EditValue = "CK2"
                       bayar.lookupakun.EditValue = "110101"
                       ' 20000 falls short of 22200, so BAYAR is refused with the message below
                       ' and the form stays open.
                       bayar.txtnominal.Text = "20000"
                       bayar.btnbayar.PerformClick()
                   End Sub)
            Assert.Contains("Nominal bayar kurang dari total belanja.", Ui.Messages)
            Ui.Run(Sub()
                       Assert.True(bayar.Visible)
                       ' The 20000 already typed and these 2200 together reach the 22200 bill, as
                       ' the SUM checked below shows.
                       bayar.txtnominal.Text = "2200"
                       bayar.btntambah.PerformClick()
                       bayar.btnbayar.PerformClick()
                   End Sub)
            Dim kodeSi = Saved("Transaksi tersimpan: ")
            ' Paying a recalled order closes it as FINISH and records the invoice code on it.
            Assert.Equal("FINISH|" & kodeSi, TestDb.Scalar("SELECT CONCAT_WS('|', status, kodesi) FROM trsoheader WHERE kodeso=@p0", kodeSo))
            ' ROUND(qty) makes the stored quantity compare as "2".
            Assert.Equal("JK2A 2", TestDb.Scalar("SELECT GROUP_CONCAT(CONCAT_WS(' ', kodebarang, ROUND(qty))) FROM trsidetail WHERE kodesi=@p0", kodeSi))
            ' D turns a NULL sum into 0, so a missing payment fails on the amount instead of on a
            ' cast.
            Assert.Equal(22200D, D(TestDb.Scalar("SELECT SUM(bayar) FROM trshdetail WHERE kodesi=@p0", kodeSi)))
        Finally
            CloseKasir(kasir)
        End Try
    End Sub

    ' CARI BARANG with the active-only stock setting on lists the active item and not the inactive one.
    <Fact>
    Public Sub ItemSearchWithActiveOnlySettingLeavesOutInactiveItems()
        Start("KB")
        ' JKBB is marked TIDAK, so only the active JKBA seeded for KB should be listed.
        TestDb.Exec("INSERT INTO msbarang (kodebarang, namabarang, satuan, HJ, aktif, DLT) VALUES ('JKBB', 'SABUN KB LAMA', 'PCS', 9000, 'TIDAK', '0')")
        ' The row with id 2 holds the active-only setting. It is shared by other tests, so the
        ' Finally sets it back to '0'.
        TestDb.Exec("UPDATE mssettingstock SET status = '1' WHERE id = 2")
        ' Run after the setting changes, and again after it is restored, so the main form works
        ' from the current value.
        Ui.Run(Sub() App.Main.bacacek())
        Dim kasir = ClickToDialog(Of TALDEDOR.FKASIR)(Sub() App.Main.BRKASIR.PerformClick())
        Dim lst As TALDEDOR.FLISTBARANGJUAL = Nothing
        Try
            ' Button2 is CARI BARANG.
            Ui.Run(Sub() kasir.Button2.PerformClick())
            lst = Find(Of TALDEDOR.FLISTBARANGJUAL)()
            ' The null-conditional leaves kode as Nothing when the grid's source is not a
            ' DataTable. The next assertion then reports the messages instead of throwing.
            Dim kode = Ui.Get(Function() TryCast(lst.GridControl1.DataSource, DataTable))?.Rows.Cast(Of DataRow)().Select(Function(r) Convert.ToString(r("KodeBarang"))).ToList()
            Assert.True(kode IsNot Nothing, String.Join(" | ", Ui.Messages))
            Assert.Contains("JKBA", kode)
            Assert.DoesNotContain("JKBB", kode)
        Finally
            TestDb.Exec("UPDATE mssettingstock SET status = '0' WHERE id = 2")
            Ui.Run(Sub() App.Main.bacacek())
            CloseForm(lst)
            CloseKasir(kasir)
        End Try
    End Sub

    ''' <summary>
    ''' Matches the cell text without regard to case, focuses the first matching row and returns its
    ''' index. It throws when no row matches, which the deletion tests use to prove that a row is
    ''' gone.
    ''' </summary>
    Private Shared Function FocusRow(gv As GridView, col As String, value As String) As Integer
        For i = 0 To gv.DataRowCount - 1
            ' The colon puts both statements in the single-line If, so the focus and the return
            ' happen only on a match.
            If String.Equals(Convert.ToString(gv.GetRowCellValue(i, col)), value, StringComparison.OrdinalIgnoreCase) Then gv.FocusedRowHandle = i : Return i
        Next
        Throw New Exception(value & " not listed")
    End Function

    Private Shared Function Jurnal(kode As String) As Object
        ' Gives a document's journal as "account debit credit" lines, sorted by account and
        ' rounded to 2 places. Giro clearing codes are also looked up through the kodeph column.
        Return TestDb.Scalar("SELECT GROUP_CONCAT(CONCAT_WS(' ', kodeakun, ROUND(SALDOD,2), ROUND(SALDOK,2)) ORDER BY kodeakun SEPARATOR ';') FROM vwakunjurnalbfexport WHERE kodeph=@p0", kode)
    End Function

    ' An incoming giro (from a customer, on receivables) and an outgoing one (to a supplier, on payables) are
    ' listed for this month; CAIRKAN clears each into the bank: the giro turns LUNAS and the journal moves it
    ' between the giro's account and the bank. A cleared incoming giro is not cleared twice.
    <Fact>
    Public Sub IncomingAndOutgoingGiroAreClearedWithTheirJournal()
        Start()
        ' Incoming giro of 750000 on receivables 110201, still KREDIT and created now, so this
        ' month's list shows it.
        TestDb.Exec("INSERT INTO trbgmasuk (kodebg, dari, tanggalcreated, nominal, tanggaljatuhtempo, kodeakun, status, dlt) VALUES ('BGM-K3', 'TOKO K3', NOW(), 750000, NOW() + INTERVAL 7 DAY, '110201', 'KREDIT', '0')")
        ' Outgoing giro of 400000 on payables 210101, also KREDIT.
        TestDb.Exec("INSERT INTO trbgkeluar (kodebg, kepada, tanggalcreated, nominal, tanggaljatuhtempo, kodeakun, status, dlt) VALUES ('BGK-K3', 'SUPP K3', NOW(), 400000, NOW() + INTERVAL 7 DAY, '210101', 'KREDIT', '0')")

        Dim masuk = OpenList(Of TALDEDOR.FLISTBGMASUKKAN)(Function(m) m.BRLISTBGMASUK)
        Ui.Run(Sub()
                   Dim i = FocusRow(masuk.GridView1, "kodebg", "BGM-K3")
                   Assert.Equal(750000D, D(masuk.GridView1.GetRowCellValue(i, "nominal")))
                   ' CAIRKAN works on the focused row and fills FPELUNASANBGMASUK with its number
                   ' and payer, as the next assertions check.
                   masuk.CAIRKANBGMASUKToolStripMenuItem.PerformClick()
                   Dim f = TALDEDOR.My.MyProject.Forms.FPELUNASANBGMASUK
                   Assert.Equal("BGM-K3", f.txtnobg.Text)
                   Assert.Equal("TOKO K3", f.txtkepada.Text)
                   ' The bank account the giro is cleared into.
                   f.LookUpEdit1.EditValue = "110102"
                   f.Button1.PerformClick()
               End Sub)
        ' The clearing's own code is the key of its journal.
        Dim kodeM = CStr(TestDb.Scalar("SELECT kode FROM trpelunasanbgmasuk WHERE kodebg='BGM-K3'"))
        Assert.Equal("LUNAS", TestDb.Scalar("SELECT status FROM trbgmasuk WHERE kodebg='BGM-K3'"))
        ' Debit bank 110102 750000 and credit receivables 110201 750000, so the giro leaves the
        ' giro account for the bank.
        Assert.Equal("110102 750000.00 0.00;110201 0.00 750000.00", Jurnal(kodeM))
        Ui.Run(Sub()
                   Assert.Equal("LUNAS", Convert.ToString(masuk.GridView1.GetRowCellValue(FocusRow(masuk.GridView1, "kodebg", "BGM-K3"), "status")))
                   ' A second CAIRKAN on the now LUNAS giro gives the message below, and no second
                   ' clearing row is written (count stays 1).
                   masuk.CAIRKANBGMASUKToolStripMenuItem.PerformClick()
               End Sub)
        Assert.Contains("BG BGM-K3 sudah dicairkan.", Ui.Messages)
        Assert.Equal(1L, CLng(TestDb.Scalar("SELECT COUNT(*) FROM trpelunasanbgmasuk WHERE kodebg='BGM-K3'")))

        Dim keluar = OpenList(Of TALDEDOR.FLISTBGKELUAR)(Function(m) m.BRLISTBGKELUAR)
        Ui.Run(Sub()
                   Dim i = FocusRow(keluar.GridView1, "kodebg", "BGK-K3")
                   Assert.Equal(400000D, D(keluar.GridView1.GetRowCellValue(i, "nominal")))
                   keluar.CAIRKANBGKELUARToolStripMenuItem.PerformClick()
                   Dim f = TALDEDOR.My.MyProject.Forms.FPENCAIRANBGKELUAR
                   Assert.Equal("BGK-K3", f.txtnobg.Text)
                   Assert.Equal("SUPP K3", f.txtkepada.Text)
                   f.LookUpEdit1.EditValue = "110102"
                   f.Button1.PerformClick()
               End Sub)
        Dim kodeK = CStr(TestDb.Scalar("SELECT kode FROM trpelunasanbgkeluar WHERE kodebg='BGK-K3'"))
        Assert.Equal("LUNAS", TestDb.Scalar("SELECT status FROM trbgkeluar WHERE kodebg='BGK-K3'"))
        ' The outgoing side is the mirror image: debit payables 210101 400000 and credit bank
        ' 110102 400000.
        Assert.Equal("110102 0.00 400000.00;210101 400000.00 0.00", Jurnal(kodeK))
        Ui.Run(Sub() Assert.Equal("LUNAS", Convert.ToString(keluar.GridView1.GetRowCellValue(FocusRow(keluar.GridView1, "kodebg", "BGK-K3"), "status"))))
        ' This test has no Finally, so the lists are closed here only when every assertion passed.
        CloseAll()
    End Sub

    ' The list's HAPUS asks first (No keeps the payment), then the confirmation form lists what the payment
    ' covers and its HAPUS removes it.
    Private Shared Sub HapusLewatKonfirmasi(lst As Form, gv As GridView, hapus As DevExpress.XtraBars.BarItem, kolom As String, kode As String, konfirmasi As Func(Of Form), grid As Func(Of GridView), tombol As Func(Of Button))
        ' The first HAPUS gets No from Ui.AnswerNext. The question must name the code, and the
        ' confirmation form must stay hidden.
        Ui.Run(Sub()
                   FocusRow(gv, kolom, kode)
                   Ui.AnswerNext(DialogResult.No)
                   hapus.PerformClick()
               End Sub)
        Assert.Contains(Ui.Messages, Function(m) m.Contains(kode & " akan dihapus?"))
        ' konfirmasi, grid and tombol are functions, so the My.Forms default instance is read at
        ' the moment it is needed, after the click has created or shown it.
        Assert.False(Ui.Get(Function() konfirmasi().Visible))
        Ui.Run(Sub()
                   ' The row is focused again before the second HAPUS, so it acts on the same
                   ' payment. No answer is queued this time.
                   FocusRow(gv, kolom, kode)
                   hapus.PerformClick()
               End Sub)
        Assert.True(Ui.Get(Function() konfirmasi().Visible))
        ' The confirmation form lists what the payment covers: one invoice row in both callers.
        Assert.Equal(1, Ui.Get(Function() grid().DataRowCount))
        Ui.Run(Sub() tombol().PerformClick())
    End Sub

    ' A supplier invoice of 500000 paid in full by one payment (rows as FPembayaranHutangEdit2 saves them);
    ' deleted, the payment and its journal are gone and the invoice is open again for 500000.
    <Fact>
    Public Sub SupplierPaymentIsDeletedAfterConfirmationAndTheInvoiceIsOpenAgain()
        Start()
        TestDb.Exec("INSERT INTO mssupplier (kodesupplier, namasupplier, DLT) VALUES ('SK4', 'SUPP K4', '0')")
        ' Invoice PIK4 is already LUNAS, with no tax and payables account 210101.
        TestDb.Exec("INSERT INTO trpiheader (kodepi, kodesupplier, tanggalfaktur, tanggaljatuhtempo, status, metodeppn, biaya, kodeakuntotal, DLT) VALUES ('PIK4', 'SK4', NOW(), NOW(), 'LUNAS', 'TANPA PPN', 0, '210101', '0')")
        ' One line of 10 x 50000 = 500000.
        TestDb.Exec("INSERT INTO trpidetail (kodepi, kodebarang, qty, satuan, hargasatuan, hargatotal, PPN, pajakdetail, DLT) VALUES ('PIK4', 'JK4A', 10, 'PCS', 50000, 500000, 'N', 0, '0')")
        ' Payment PHK4 of 500000 from 110101, with no discount.
        TestDb.Exec("INSERT INTO trphheader (kodeph, tanggal, keterangan, Subtotal, potongan, bayar, kodeakun, kodeakunpotongan, TanggalCreated, TanggalEdit, DLT) VALUES ('PHK4', CURDATE(), '', 500000, 0, 500000, '110101', '', NOW(), NOW(), '0')")
        ' Its detail covers PIK4 in full, so nothing is left open on the invoice.
        TestDb.Exec("INSERT INTO trphdetail (kodeph, kodepi, tanggal, namasupplier, totalbayar, bayar, potongan, returan, kodeakun, kodeakunbayar, status, DLT) VALUES ('PHK4', 'PIK4', NOW(), 'SUPP K4', 500000, 500000, 0, 0, '210101', '110101', 'LUNAS', '0')")
        ' Preconditions: the paid invoice is not listed as owing, and the payment has a journal.
        Assert.Equal(0L, CLng(TestDb.Scalar("SELECT COUNT(*) FROM vwlisthutang WHERE Kodepi='PIK4'")))
        Assert.NotEqual(0L, CLng(TestDb.Scalar("SELECT COUNT(*) FROM vwakunjurnalbfexport WHERE kodeph='PHK4'")))

        Dim lst = OpenList(Of TALDEDOR.FLISTPEMBAYARANHUTANG)(Function(m) m.BRPEMBAYARANHUTANG)
        Dim k = Function() TALDEDOR.My.MyProject.Forms.FLISTKONFIRMASIHUTANG
        ' The list's key column is KodePh, and the confirmation form is FLISTKONFIRMASIHUTANG.
        HapusLewatKonfirmasi(lst, lst.GridView1, lst.brhapus, "KodePh", "PHK4", k, Function() k().GridView1, Function() k().Button1)
        Assert.Contains("Pembayaran hutang PHK4 telah dihapus.", Ui.Messages)
        ' The payment header is soft-deleted (DLT 1) and the invoice is back to KREDIT.
        Assert.Equal("1|KREDIT", TestDb.Scalar("SELECT CONCAT_WS('|', h.DLT, p.status) FROM trphheader h, trpiheader p WHERE h.kodeph='PHK4' AND p.kodepi='PIK4'"))
        ' The whole 500000 is owed again.
        Assert.Equal(500000D, D(TestDb.Scalar("SELECT sisa FROM vwlisthutang WHERE Kodepi='PIK4'")))
        Assert.Equal(0L, CLng(TestDb.Scalar("SELECT COUNT(*) FROM vwakunjurnalbfexport WHERE kodeph='PHK4'")))
        ' Assert.Throws(Of Exception) needs exactly Exception, which is the type FocusRow throws
        ' when the row is gone from the refreshed grid.
        Ui.Run(Sub() Assert.Throws(Of Exception)(Function() FocusRow(lst.GridView1, "KodePh", "PHK4")))
        CloseAll()
    End Sub

    ' A customer invoice of 300000 paid by 200000 in one receipt, the rest earlier in another (rows as
    ' FPembayaranPiutangEdit saves them); the first receipt deleted, the invoice is open for 200000.
    <Fact>
    Public Sub CustomerReceiptIsDeletedAfterConfirmationAndTheInvoiceIsOpenAgain()
        Start()
        TestDb.Exec("INSERT INTO mspelanggan (kodepelanggan, namapelanggan, aktif, DLT) VALUES ('CK5', 'TOKO K5', 'AKTIF', '0')")
        TestDb.Exec("INSERT INTO trsiheader (kodesi, kodepelanggan, tanggalfaktur, tanggaljatuhtempo, tanggalcreated, status, metodeppn, biaya, kodeakuntotal, DLT) VALUES ('SIK5', 'CK5', NOW(), NOW(), NOW(), 'LUNAS', 'TANPA PPN', 0, '110201', '0')")
        ' 3 x 100000 = 300000 on receivables 110201.
        TestDb.Exec("INSERT INTO trsidetail (kodesi, kodebarang, qty, satuan, hargasatuan, hargatotal, PPN, pajakdetail, ID, DLT) VALUES ('SIK5', 'JK5A', 3, 'PCS', 100000, 300000, 'N', 0, 'JK5ASIK5-0', '0')")
        ' Two receipts, 200000 + 100000 = 300000, so the invoice starts fully paid. Each detail ID
        ' is the invoice code followed by the receipt code.
        For Each r In {New Object() {"SHK5A", 200000}, New Object() {"SHK5B", 100000}}
            TestDb.Exec("INSERT INTO trshheader (kodesh, tanggal, tanggalcreated, tanggaledit, subtotal, biaya, potongan, bayar, kodeakun, kodeakunpotongan, denganbg, kodedivisi, keterangan, DLT) VALUES (@p0, CURDATE(), NOW(), NOW(), @p1, 0, 0, @p1, '110101', '', '0', '000001', '', '0')", r(0), r(1))
            TestDb.Exec("INSERT INTO trshdetail (kodesh, kodesi, tanggal, namapelanggan, totalfaktur, returan, totalbayar, potongan, bayar, kodeakun, kodeakunbayar, status, ID, DLT) VALUES (@p0, 'SIK5', NOW(), 'TOKO K5', 300000, 0, @p1, 0, @p1, '110201', '110101', 'LUNAS', @p2, '0')", r(0), r(1), "SIK5" & CStr(r(0)))
        Next
        ' Precondition: a fully paid invoice is not in the receivables list.
        Assert.Equal(0L, CLng(TestDb.Scalar("SELECT COUNT(*) FROM vwlistpiutang WHERE KodeSi='SIK5'")))

        Dim lst = OpenList(Of TALDEDOR.FLISTPEMBAYARANPIUTANG)(Function(m) m.BRPEMBAYARANPENJUALAN)
        Dim k = Function() TALDEDOR.My.MyProject.Forms.FISTKONFIRMASIPIUTANG
        HapusLewatKonfirmasi(lst, lst.GridView1, lst.brhapus, "KodeSh", "SHK5A", k, Function() k().GridView1, Function() k().Button1)
        Assert.Contains("Pembayaran piutang SHK5A telah dihapus.", Ui.Messages)
        ' Only SHK5A is soft-deleted. SHK5B stays (DLT 0), and the invoice is back to KREDIT.
        Assert.Equal("1|0|KREDIT", TestDb.Scalar("SELECT CONCAT_WS('|', a.DLT, b.DLT, s.status) FROM trshheader a, trshheader b, trsiheader s WHERE a.kodesh='SHK5A' AND b.kodesh='SHK5B' AND s.kodesi='SIK5'"))
        ' 300000 - 100000 still paid by SHK5B = 200000 open.
        Assert.Equal(200000D, D(TestDb.Scalar("SELECT Sisa FROM vwlistpiutang WHERE KodeSi='SIK5'")))
        CloseAll()
    End Sub

    Private Shared Sub PressEnter(c As Control)
        ' Calls the protected Control.OnKeyPress through reflection with character 13 (Enter). The
        ' control's KeyPress handlers run at once; no KeyDown or KeyUp is raised, and it must be
        ' called on the UI thread.
        GetType(Control).GetMethod("OnKeyPress", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {New KeyPressEventArgs(ChrW(13))})
    End Sub

    ' TAMBAH of each list opens its editor; what SIMPAN writes is listed for this month: an internal payable to
    ' a supplier, an internal receivable from a customer, and a payroll payment with its wage lines.
    <Fact>
    Public Sub InternalPayableReceivableAndPayrollListsShowWhatTheirEditorsSaved()
        Start()
        TestDb.Exec("INSERT INTO mssupplier (kodesupplier, namasupplier, alamat, DLT) VALUES ('SK6', 'SUPP K6', 'JL. ENAM', '0')")
        TestDb.Exec("INSERT INTO mspelanggan (kodepelanggan, namapelanggan, alamat, aktif, DLT) VALUES ('CK6', 'TOKO K6', 'JL. ENAM', 'AKTIF', '0')")
        TestDb.Exec("INSERT INTO mspekerja (idpekerja, namapekerja, aktif) VALUES ('PK6', 'BUDI K6', 'AKTIF')")

        ' The payable list opens from BarButtonItem27, the receivable list from 28 and the payroll
        ' list from 29.
        Dim hutang = OpenList(Of TALDEDOR.LISTHUTANG)(Function(m) m.BarButtonItem27)
        Ui.Run(Sub()
                   ' TAMBAH opens the editor as the My.Forms default instance, which is read next.
                   hutang.brtambah.PerformClick()
                   Dim f = TALDEDOR.My.MyProject.Forms.FORMHUTANGEDIT
                   f.lookupsupplier.EditValue = "SK6"
                   f.txtkdakunhutang.EditValue = "210102"
                   f.txtkdakunkas.EditValue = "110101"
                   f.txttotal.Text = "250000"
                   f.txtket.Text = "PINJAMAN K6"
                   ' SimpleButton1 is SIMPAN.
                   f.SimpleButton1.PerformClick()
               End Sub)
        Ui.Run(Sub()
                   Dim i = FocusRow(hutang.GridView1, "NamaSupplier", "SUPP K6")
                   Assert.Equal(250000D, D(hutang.GridView1.GetRowCellValue(i, "Total")))
                   ' Description, payable account and cash account are compared in one joined
                   ' string, so a failure shows all three.
                   Assert.Equal("PINJAMAN K6|210102|110101", String.Join("|", {"Keterangan", "KodeAkunHutang", "KodeAkun"}.Select(Function(c) Convert.ToString(hutang.GridView1.GetRowCellValue(i, c)))))
                   ' New payable codes begin with HT.
                   Assert.StartsWith("HT", Convert.ToString(hutang.GridView1.GetRowCellValue(i, "KodeHutang")))
               End Sub)

        Dim piutang = OpenList(Of TALDEDOR.LISTPIUTANG)(Function(m) m.BarButtonItem28)
        Ui.Run(Sub()
                   piutang.brtambah.PerformClick()
                   Dim f = TALDEDOR.My.MyProject.Forms.FormPiutangEdit
                   ' On the receivable editor the customer lookup is the field named
                   ' lookupsupplier; it is given customer CK6.
                   f.lookupsupplier.EditValue = "CK6"
                   f.txtkdakunpiutang.EditValue = "110201"
                   f.txtkdakunkas.EditValue = "110102"
                   f.txttotal.Text = "175000"
                   f.txtket.Text = "KASBON K6"
                   f.SimpleButton1.PerformClick()
               End Sub)
        Ui.Run(Sub()
                   Dim i = FocusRow(piutang.GridView1, "NamaPelanggan", "TOKO K6")
                   Assert.Equal(175000D, D(piutang.GridView1.GetRowCellValue(i, "Total")))
                   Assert.Equal("KASBON K6|110201", Convert.ToString(piutang.GridView1.GetRowCellValue(i, "Keterangan")) & "|" & Convert.ToString(piutang.GridView1.GetRowCellValue(i, "KodeAkunPiutang")))
               End Sub)

        Dim gaji = OpenList(Of TALDEDOR.FListPembayaranGaji)(Function(m) m.BarButtonItem29)
        Ui.Run(Sub()
                   gaji.brtambah.PerformClick()
                   Dim f = TALDEDOR.My.MyProject.Forms.FPembayaranGajiEdit
                   f.lookuppekerja.EditValue = "PK6"
                   f.lookpakunbayar.EditValue = "110101"
                   ' Each wage line is its name and amount, with account 610103. Enter on the
                   ' account lookup adds the line to ListView1.
                   For Each l In {New Object() {"GAJI POKOK", "3000000"}, New Object() {"LEMBUR", "450000"}}
                       f.TextBox4.Text = CStr(l(0))
                       f.TextBox5.Text = CStr(l(1))
                       f.LookUpEdit1.EditValue = "610103"
                       PressEnter(f.LookUpEdit1)
                   Next
                   Assert.Equal(2, f.ListView1.Items.Count)
                   f.txtket.Text = "GAJI K6"
                   ' SimpleButton2 saves the payroll payment.
                   f.SimpleButton2.PerformClick()
               End Sub)
        Ui.Run(Sub()
                   Dim i = FocusRow(gaji.GridView1, "NamaPekerja", "BUDI K6")
                   ' The listed nominal is the sum of the lines: 3000000 + 450000 = 3450000.
                   Assert.Equal(3450000D, D(gaji.GridView1.GetRowCellValue(i, "Nominal")))
                   Assert.Equal("GAJI K6|110101", Convert.ToString(gaji.GridView1.GetRowCellValue(i, "Keterangan")) & "|" & Convert.ToString(gaji.GridView1.GetRowCellValue(i, "KodeAkun")))
               End Sub)
        ' Lines are joined to their header by id and sorted by amount, largest first.
        Assert.Equal("GAJI POKOK 3000000.00;LEMBUR 450000.00", TestDb.Scalar("SELECT GROUP_CONCAT(CONCAT_WS(' ', d.jenisupah, d.biaya) ORDER BY d.biaya DESC SEPARATOR ';') FROM trgajidetail d JOIN trgajiheader h ON h.id = d.id WHERE h.idpekerja='PK6'"))
        CloseAll()
    End Sub

    ' HUTANG INTERNAL: SIMPAN with the cash account left empty shows the error and keeps the editor open with
    ' what was typed; with the account chosen, SIMPAN stores it.
    <Fact>
    Public Sub InternalPayableThatFailsToSaveStaysOpen()
        Start()
        TestDb.Exec("INSERT INTO mssupplier (kodesupplier, namasupplier, alamat, DLT) VALUES ('SK7', 'SUPP K7', 'JL. TUJUH', '0')")
        Dim hutang = OpenList(Of TALDEDOR.LISTHUTANG)(Function(m) m.BarButtonItem27)
        Ui.Run(Sub()
                   hutang.brtambah.PerformClick()
                   Dim f = TALDEDOR.My.MyProject.Forms.FORMHUTANGEDIT
                   f.lookupsupplier.EditValue = "SK7"
                   f.txtkdakunhutang.EditValue = "210102"
                   ' With the cash account empty, SIMPAN must fail without closing the editor.
                   f.txtkdakunkas.EditValue = Nothing
                   f.txttotal.Text = "90000"
                   f.txtket.Text = "PINJAMAN K7"
                   f.SimpleButton1.PerformClick()
                   ' Both the form and what was typed must survive the failed save.
                   Assert.True(f.Visible AndAlso f.txtket.Text = "PINJAMAN K7", "editor closed after a failed save")
                   f.txtkdakunkas.EditValue = "110101"
                   f.SimpleButton1.PerformClick()
               End Sub)
        ' Only the second SIMPAN, made after the account is chosen, stores the 90000.
        Assert.Equal(90000D, D(TestDb.Scalar("SELECT total FROM trhutangpihakketiga WHERE kodesupplier='SK7'")))
        CloseAll()
    End Sub

    ' HUTANG INTERNAL: a payable another user saved under the number this editor has just taken is kept; the
    ' new payable is not written over it, and SIMPAN again stores it under the next number.
    <Fact>
    Public Sub NewInternalPayableKeepsOneSavedMeanwhileUnderItsNumber()
        Start()
        TestDb.Exec("INSERT INTO mssupplier (kodesupplier, namasupplier, alamat, DLT) VALUES ('SK8', 'SUPP K8', 'JL. DELAPAN', '0')")
        Dim hutang = OpenList(Of TALDEDOR.LISTHUTANG)(Function(m) m.BarButtonItem27)
        Ui.Run(Sub()
                   hutang.brtambah.PerformClick()
                   Dim f = TALDEDOR.My.MyProject.Forms.FORMHUTANGEDIT
                   f.lookupsupplier.EditValue = "SK8"
                   f.txtkdakunhutang.EditValue = "210102"
                   f.txtkdakunkas.EditValue = "110101"
                   f.txttotal.Text = "80000"
                   f.txtket.Text = "PINJAMAN K8"
                   ' kodenambahdata takes the next number into txtnofak.
                   f.kodenambahdata()
                   ' Stands in for another user saving a payable under that same number before
                   ' this editor saves.
                   TestDb.Exec("INSERT INTO trhutangpihakketiga (kodehutang, keterangan, total) VALUES (@p0, 'LAIN K8', 50000)", f.txtnofak.Text)
                   f.simpan()
                   ' When simpan left the editor open instead of overwriting, SIMPAN again stores
                   ' the new payable under the next number.
                   If f.Visible Then f.SimpleButton1.PerformClick()
               End Sub)
        ' Both rows exist: the other user's 50000 unchanged and this editor's 80000.
        Assert.Equal("LAIN K8 50000.00;PINJAMAN K8 80000.00", TestDb.Scalar("SELECT GROUP_CONCAT(CONCAT_WS(' ', keterangan, total) ORDER BY keterangan SEPARATOR ';') FROM trhutangpihakketiga WHERE keterangan LIKE '% K8'"))
        CloseAll()
    End Sub

    ' TAMBAH of the payroll list, a worker picked and his wages fetched (the editor's lookups closed the
    ' connection): the worker's wage lines are listed and summed into the total.
    <Fact>
    Public Sub PayrollEditorFetchesTheWagesOfThePickedWorker()
        Start()
        TestDb.Exec("INSERT INTO mspekerja (idpekerja, namapekerja, aktif) VALUES ('PK7', 'ANDI K7', 'AKTIF')")
        ' Two wage lines for PK7, 2000000 + 300000.
        TestDb.Exec("INSERT INTO msupahpekerja (idpekerja, jenisupah, biaya, kodeakun) VALUES ('PK7', 'GAJI POKOK', 2000000, '610103'), ('PK7', 'UANG MAKAN', 300000, '610103')")
        Dim gaji = OpenList(Of TALDEDOR.FListPembayaranGaji)(Function(m) m.BarButtonItem29)
        Ui.Run(Sub()
                   gaji.brtambah.PerformClick()
                   Dim f = TALDEDOR.My.MyProject.Forms.FPembayaranGajiEdit
                   f.lookuppekerja.EditValue = "PK7"
                   ' SimpleButton1 fetches the picked worker's wage lines into the editor.
                   f.SimpleButton1.PerformClick()
                   Assert.Equal("GAJI POKOK|UANG MAKAN", String.Join("|", f.ListView1.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text).OrderBy(Function(t) t)))
                   ' 2000000 + 300000 = 2300000, shown without a thousands separator.
                   Assert.Equal("2300000", f.txttotal.Text)
               End Sub)
        CloseAll()
    End Sub

    ' PIUTANG AWAL (a dialog on the ribbon): one row of the nominal for customer C<k> and salesman S<k>, dated the
    ' given day, saved on 110201 / 310101; returns its kode.
    Private Shared Function SaveOpeningReceivable(k As String, nominal As Decimal, hari As Date) As String
        TestDb.Exec("INSERT INTO mspelanggan (kodepelanggan, namapelanggan, aktif, DLT) VALUES (@p0, @p1, 'AKTIF', '0')", "C" & k, "TOKO " & k)
        TestDb.Exec("INSERT INTO mssales (kodesales, namasales, status, dlt) VALUES (@p0, @p1, 'AKTIF', '0')", "S" & k, "SALES " & k)
        ' PIUTANG AWAL is a modal dialog on the ribbon, so it is reached through ClickToDialog.
        Dim f = ClickToDialog(Of TALDEDOR.FINPUTPIUTANGAWAL)(Sub() App.Main.BRPIUTANGAWAL.PerformClick())
        Dim kode As String = Nothing
        Ui.Run(Sub()
                   Dim v = f.GridView1
                   f.DateTimePicker1.Value = hari
                   v.AddNewRow()
                   ' The new row already carries its code when it is added. That code is read
                   ' before the cells are filled and is what the function returns.
                   kode = CStr(v.GetRowCellValue(v.FocusedRowHandle, f.colKodePiutang))
                   v.SetRowCellValue(v.FocusedRowHandle, f.colPelanggan, "C" & k)
                   v.SetRowCellValue(v.FocusedRowHandle, f.colSalesman, "S" & k)
                   v.SetRowCellValue(v.FocusedRowHandle, f.colNominal, nominal)
                   f.LookUpAkunPiutang.EditValue = "110201"
                   f.LookUpAkunModal.EditValue = "310101"
                   ' Button1 saves every row in the grid with the two accounts chosen above.
                   f.Button1.PerformClick()
               End Sub)
        ' The save closes the dialog, so waiting for it to close also waits for the save.
        WaitClosed(f)
        Return kode
    End Function

    ' A row saved for a customer books D piutang / K modal and nothing else, so the opening entry balances.
    <Fact>
    Public Sub OpeningReceivableBooksABalancedEntry()
        Start()
        Dim kode = SaveOpeningReceivable("K8", 1500000D, Date.Today)
        ' Lines with both sides zero are left out. What remains is debit 110201 1500000 and credit
        ' 310101 1500000, and nothing more.
        Assert.Equal("110201 1500000.00 0.00;310101 0.00 1500000.00", TestDb.Scalar("SELECT GROUP_CONCAT(CONCAT_WS(' ', kodeakun, ROUND(SALDOD,2), ROUND(SALDOK,2)) ORDER BY kodeakun SEPARATOR ';') FROM vwakunjurnalbfexport WHERE kodeph=@p0 AND (SALDOD<>0 OR SALDOK<>0)", kode))
    End Sub

    ' Reopened, one loaded row deleted and another given a new code: the save leaves neither old invoice behind.
    <Fact>
    Public Sub OpeningReceivableDeletedOrRecodedIsGoneAfterSave()
        Start()
        Dim kodeA = SaveOpeningReceivable("K11", 100000D, Date.Today)
        Dim kodeB = SaveOpeningReceivable("K12", 200000D, Date.Today)
        Dim f = ClickToDialog(Of TALDEDOR.FINPUTPIUTANGAWAL)(Sub() App.Main.BRPIUTANGAWAL.PerformClick())
        Ui.Run(Sub()
                   Dim v = f.GridView1
                   ' LocateByValue finds A's row by invoice code and focuses it.
                   v.FocusedRowHandle = v.LocateByValue("kodesi", kodeA)
                   ' The private delete handler is invoked with no sender and no arguments, so it
                   ' works on the row focused just before.
                   GetType(TALDEDOR.FINPUTPIUTANGAWAL).GetMethod("RepositoryItemButtonEditDelete_ButtonClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {Nothing, Nothing})
                   ' B keeps its row but gets a new code, its old code followed by B.
                   v.SetRowCellValue(v.LocateByValue("kodesi", kodeB), f.colKodePiutang, kodeB & "B")
                   f.LookUpAkunPiutang.EditValue = "110201"
                   f.LookUpAkunModal.EditValue = "310101"
                   f.Button1.PerformClick()
               End Sub)
        WaitClosed(f)
        For Each t In {"trsiheader", "trsidetail"}
            ' In both the header and the detail table, of the three codes only the new one is
            ' left.
            Assert.Equal(kodeB & "B", TestDb.Scalar("SELECT GROUP_CONCAT(kodesi) FROM " & t & " WHERE kodesi IN (@p0, @p1, @p2)", kodeA, kodeB, kodeB & "B"))
        Next
    End Sub

    ' TUTUP BUKU HARIAN on the day of an opening receivable (its one line has no item) locks it: no stock moves.
    <Fact>
    Public Sub DailyCloseLocksAnOpeningReceivable()
        Start()
        ' A fixed past day, kept apart from the rows the other tests date today.
        Dim hari = #6/14/2007#
        Dim kode = SaveOpeningReceivable("K10", 750000D, hari)
        Dim t = Ui.Get(Function() TALDEDOR.My.MyProject.Forms.TUTUPBUKUHARIAN)
        Ui.Run(Sub()
                   ' The daily-close form is shown modeless, so the test can drive it and read its
                   ' result directly.
                   t.Show()
                   t.dttanggal.Value = hari
                   t.btnproses.PerformClick()
               End Sub)
        ' The result is read before the form is closed.
        Dim hasil = Ui.Get(Function() t.txthasil.Text)
        Ui.Run(Sub() t.Close())
        Assert.Contains("Berhasil dikunci: 1 dokumen.", hasil)
        ' The invoice is marked closed (tutup 1), and no stock movement was written for it.
        Assert.Equal("1|0", TestDb.Scalar("SELECT CONCAT_WS('|', tutup, (SELECT COUNT(*) FROM trstock_movement WHERE transaksi_no=@p0)) FROM trsiheader WHERE kodesi=@p0", kode))
    End Sub

    ' LIST PENCAIRAN BG MASUK: HAPUS of a clearing (after its question) opens its giro again.
    <Fact>
    Public Sub DeletedGiroClearingOpensTheGiroAgain()
        Start()
        ' A cleared (LUNAS) incoming giro of 250000, cleared by PBM-K9 into 110102.
        TestDb.Exec("INSERT INTO trbgmasuk (kodebg, kodesh, dari, tanggalcreated, tanggaljatuhtempo, nominal, kodeakun, status, dlt) VALUES ('BGM-K9', 'BGM-K9', 'TOKO K9', NOW(), NOW(), 250000, '110201', 'LUNAS', '0')")
        TestDb.Exec("INSERT INTO trpelunasanbgmasuk (kode, kodebg, tanggalbayar, tanggalcreated, tanggaljatuhtempo, dari, nominal, kodeakun, dlt) VALUES ('PBM-K9', 'BGM-K9', NOW(), NOW(), NOW(), 'TOKO K9', 250000, '110102', '0')")
        Dim lst = OpenList(Of TALDEDOR.FLISTPENCAIRANBGMASUKKAN)(Function(m) m.BRPENCAIRANBGMASUK)
        Ui.Run(Sub()
                   FocusRow(lst.GridView1, "kode", "PBM-K9")
                   ' BarButtonItem14 is HAPUS; no answer is queued for its question.
                   lst.BarButtonItem14.PerformClick()
               End Sub)
        ' The giro is back to KREDIT, and no clearing row remains for it, deleted or not.
        Assert.Equal("KREDIT|0", TestDb.Scalar("SELECT CONCAT_WS('|', status, (SELECT COUNT(*) FROM trpelunasanbgmasuk WHERE kodebg='BGM-K9')) FROM trbgmasuk WHERE kodebg='BGM-K9'"))
        CloseAll()
    End Sub

    ' A receipt paid by a giro that is already cleared is not deleted: the clearing must go first.
    <Fact>
    Public Sub ReceiptWhoseGiroIsClearedIsNotDeleted()
        Start()
        ' denganbg '1' marks the receipt as paid by giro.
        TestDb.Exec("INSERT INTO trshheader (kodesh, tanggal, tanggalcreated, tanggaledit, subtotal, biaya, potongan, bayar, kodeakun, denganbg, kodedivisi, DLT) VALUES ('SHK7', CURDATE(), NOW(), NOW(), 90000, 0, 0, 90000, '110101', '1', '000001', '0')")
        TestDb.Exec("INSERT INTO trshdetail (kodesh, kodesi, tanggal, namapelanggan, totalfaktur, returan, totalbayar, potongan, bayar, kodeakun, status, ID, DLT) VALUES ('SHK7', 'SIK7', NOW(), 'TOKO K7', 90000, 0, 90000, 0, 90000, '110201', 'LUNAS', 'SIK7SHK7', '0')")
        ' The giro shares the receipt's code and is already LUNAS, so it counts as cleared.
        TestDb.Exec("INSERT INTO trbgmasuk (kodebg, kodesh, dari, tanggalcreated, tanggaljatuhtempo, nominal, kodeakun, status, dlt) VALUES ('SHK7', 'SHK7', 'TOKO K7', NOW(), NOW(), 90000, '110101', 'LUNAS', '0')")
        Dim lst = OpenList(Of TALDEDOR.FLISTPEMBAYARANPIUTANG)(Function(m) m.BRPEMBAYARANPENJUALAN)
        Dim k = Function() TALDEDOR.My.MyProject.Forms.FISTKONFIRMASIPIUTANG
        HapusLewatKonfirmasi(lst, lst.GridView1, lst.brhapus, "KodeSh", "SHK7", k, Function() k().GridView1, Function() k().Button1)
        ' The delete is refused with this message, naming the receipt.
        Assert.Contains("BG dari pembayaran SHK7 sudah dicairkan. Hapus pencairannya terlebih dahulu.", Ui.Messages)
        ' Receipt header, receipt detail and giro are all still undeleted.
        Assert.Equal("0|0|0", TestDb.Scalar("SELECT CONCAT_WS('|', h.DLT, d.DLT, b.dlt) FROM trshheader h, trshdetail d, trbgmasuk b WHERE h.kodesh='SHK7' AND d.kodesh='SHK7' AND b.kodebg='SHK7'"))
        ' The refused delete leaves the confirmation form open, so it is closed before CloseAll.
        Ui.Run(Sub() k().Close())
        CloseAll()
    End Sub
End Class
