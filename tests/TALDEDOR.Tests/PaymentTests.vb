Imports DevExpress.XtraGrid.Views.Grid

' Jobs reached from the ribbon: paying suppliers (FLISTPEMBAYARANHUTANG -> FPembayaranHutangEdit2)
' and receiving from customers (FLISTPEMBAYARANPIUTANG -> FPembayaranPiutangEdit); the rules they rest on
' (distribution, returns, the cap at what is open); and FHAKAKSES's PENGIRIMAN tab. The invoices are seeded.
Public Class PaymentTests

    ' Supplier S<k> with purchase invoices (code, amount, days ago) and customer C<k> likewise with sales invoices.
    Private Shared Sub Supplier(k As String, ParamArray invoices As Object())
        ' The supplier's code is "S" & k, so Supplier("H1", ...) creates SH1. The invoices are
        ' read as triples (code, amount, days ago), and a list whose length is not a multiple of
        ' three fails on invoices(i + 1) or invoices(i + 2) with an index error.
        TestDb.Exec("INSERT INTO mssupplier (kodesupplier, namasupplier, alamat, aktif, DLT) VALUES (@p0, @p1, 'JL. SATU', 'AKTIF', '0')", "S" & k, "SUPPLIER " & k)
        ' Step 3 walks the triples. For example, ("PIH1A", 1000000D, 0, "PIH1B", 500000D, 0) runs
        ' twice, with i = 0 and i = 3.
        For i = 0 To invoices.Length - 1 Step 3
            ' The invoice date is today minus the given days, which gives the distribution tests
            ' their oldest-first order. The due date is always today.
            TestDb.Exec("INSERT INTO trpiheader (kodepi, kodesupplier, status, biaya, metodeppn, kodeakuntotal, tanggalfaktur, tanggaljatuhtempo, DLT) VALUES (@p0, @p1, 'KREDIT', 0, 'TANPA PPN', '210101', DATE_SUB(CURDATE(), INTERVAL @p2 DAY), CURDATE(), '0')", invoices(i), "S" & k, invoices(i + 2))
            ' @p1 fills both hargasatuan and hargatotal on a single line of qty 1, so each invoice
            ' totals exactly the amount given.
            TestDb.Exec("INSERT INTO trpidetail (kodepi, kodebarang, qty, hargasatuan, hargatotal, PPN, DLT) VALUES (@p0, 'B1', 1, @p1, @p1, 'N', '0')", invoices(i), invoices(i + 1))
        Next
    End Sub

    ''' <summary>
    ''' This mirrors Supplier for sales: the customer code is "C" &amp; k, and each triple becomes a
    ''' KREDIT sales invoice with one line.
    ''' </summary>
    Private Shared Sub Customer(k As String, ParamArray invoices As Object())
        TestDb.Exec("INSERT INTO mspelanggan (kodepelanggan, namapelanggan, alamat, aktif, DLT) VALUES (@p0, @p1, 'JL. DUA', 'AKTIF', '0')", "C" & k, "PELANGGAN " & k)
        For i = 0 To invoices.Length - 1 Step 3
            TestDb.Exec("INSERT INTO trsiheader (kodesi, kodepelanggan, status, biaya, metodeppn, kodeakuntotal, tanggalfaktur, tanggaljatuhtempo, DLT) VALUES (@p0, @p1, 'KREDIT', 0, 'TANPA PPN', '110201', DATE_SUB(CURDATE(), INTERVAL @p2 DAY), CURDATE(), '0')", invoices(i), "C" & k, invoices(i + 2))
            ' trsidetail takes an explicit ID, and the invoice code is reused for it. This works
            ' because each invoice gets exactly one line; later tests rewrite that line through
            ' WHERE kodesi.
            TestDb.Exec("INSERT INTO trsidetail (ID, kodesi, kodebarang, qty, hargasatuan, hargatotal, PPN, DLT) VALUES (@p0, @p0, 'B1', 1, @p1, @p1, 'N', '0')", invoices(i), invoices(i + 1))
        Next
    End Sub

    ''' <summary>
    ''' Every test begins here, so each one starts logged in as owner with no form left open.
    ''' </summary>
    Private Shared Sub Start()
        App.Open()
        ' The wait ends when either the caption already reads OWNER or the login form is showing.
        ' m_FLOGIN is checked first because reading My.Forms.FLOGIN creates the form when it does
        ' not exist yet.
        Ui.WaitUntil(Function() App.Main.HAKAKSES.Caption = "OWNER" OrElse (TALDEDOR.My.MyProject.Forms.m_FLOGIN IsNot Nothing AndAlso TALDEDOR.My.MyProject.Forms.FLOGIN.Visible), 30)
        App.LoginAsOwner()
        CloseAll()
        Ui.ClearMessages()
    End Sub

    ' Under Mono, Application.OpenForms leaves out MDI children, so those are taken from the main window.
    Private Shared Sub CloseAll()
        Ui.Run(Sub()
                   ' The union of MDI children and open forms (minus the main window) is passed
                   ' through Distinct, so a form listed in both is closed once. ToList snapshots
                   ' it first, because closing a form changes OpenForms while it is being
                   ' enumerated.
                   For Each f In App.Main.MdiChildren.Concat(Application.OpenForms.Cast(Of Form)().Where(Function(x) x IsNot App.Main)).Distinct().ToList()
                       f.Close()
                   Next
               End Sub)
    End Sub

    ''' <summary>
    ''' This clicks the ribbon item chosen by the selector, then returns the first MDI child of type
    ''' T.
    ''' </summary>
    Private Shared Function OpenList(Of T As Form)(item As Func(Of TALDEDOR.Form1, DevExpress.XtraBars.BarItem)) As T
        Ui.Run(Sub() item(App.Main).PerformClick())
        ' FirstOrDefault yields Nothing when the click opened nothing. The assert then fails and
        ' shows the messages collected so far.
        Dim f = Ui.Get(Function() App.Main.MdiChildren.OfType(Of T)().FirstOrDefault())
        Assert.True(f IsNot Nothing, "not opened: " & String.Join(" | ", Ui.Messages))
        Return f
    End Function

    ''' <summary>
    ''' Nothing and DBNull both read as 0. For example, an empty NominalBayar cell or a SUM over no
    ''' rows gives 0D.
    ''' </summary>
    Private Shared Function D(v As Object) As Decimal
        Return If(v Is Nothing OrElse IsDBNull(v), 0D, Convert.ToDecimal(v))
    End Function

    ' The editor's lines as "Kode NominalBayar Status / ...".
    Private Shared Function Lines(gv As GridView) As String
        Return String.Join(" / ", Enumerable.Range(0, gv.DataRowCount).Select(Function(i) gv.GetRowCellValue(i, "Kode") & " " & D(gv.GetRowCellValue(i, "NominalBayar")).ToString("0") & " " & gv.GetRowCellValue(i, "Status")))
    End Function

    ''' <summary>
    ''' The match on Kode is exact and case-sensitive, and the first matching row handle wins. When
    ''' nothing matches, the exception lists the whole grid.
    ''' </summary>
    Private Shared Function RowOf(gv As GridView, kode As String) As Integer
        For i = 0 To gv.DataRowCount - 1
            If Convert.ToString(gv.GetRowCellValue(i, "Kode")) = kode Then Return i
        Next
        Throw New Exception(kode & " not in the grid: " & Lines(gv))
    End Function

    ''' <summary>
    ''' Unlike RowOf, this compares case-insensitively and moves the focus instead of returning the
    ''' row. The list's EDIT button acts on the focused row, so this must run before bredit is
    ''' clicked.
    ''' </summary>
    Private Shared Sub FocusRow(gv As GridView, col As String, value As String)
        For i = 0 To gv.DataRowCount - 1
            ' Setting FocusedRowHandle and returning share one line, so only the first match is
            ' focused.
            If String.Equals(Convert.ToString(gv.GetRowCellValue(i, col)), value, StringComparison.OrdinalIgnoreCase) Then gv.FocusedRowHandle = i : Return
        Next
        Throw New Exception(value & " not listed")
    End Sub

    ' Open balance of invoices in vwlisthutang / vwlistpiutang, as "code sisa;..." (paid-off ones are not listed).
    Private Shared Function OpenHutang(supplier As String) As String
        ' GROUP_CONCAT gives NULL when the supplier has no open invoice, and IFNULL turns that
        ' into "". CAST AS DOUBLE drops trailing decimal zeros, so the result reads like "PIH1B
        ' 300000".
        Return Convert.ToString(TestDb.Scalar("SELECT IFNULL(GROUP_CONCAT(CONCAT(Kodepi, ' ', CAST(sisa AS DOUBLE)) ORDER BY Kodepi SEPARATOR ';'),'') FROM vwlisthutang WHERE kodesupplier=@p0", supplier))
    End Function

    Private Shared Function OpenPiutang(customer As String) As String
        ' This is the customer side of OpenHutang, with the same empty result and number format,
        ' over vwlistpiutang.
        Return Convert.ToString(TestDb.Scalar("SELECT IFNULL(GROUP_CONCAT(CONCAT(KodeSi, ' ', CAST(Sisa AS DOUBLE)) ORDER BY KodeSi SEPARATOR ';'),'') FROM vwlistpiutang WHERE kodepelanggan=@p0", customer))
    End Function

    ' The payment's journal from the journal views: "debit total|credit total".
    Private Shared Function Journal(kode As String) As String
        ' All journal rows carrying the payment code are summed per side, rounded to two places,
        ' and printed without trailing zeros. Equal halves, such as "1200000|1200000", show a
        ' balanced entry.
        Return Convert.ToString(TestDb.Scalar("SELECT CONCAT(CAST(ROUND(SUM(SALDOD),2) AS DOUBLE), '|', CAST(ROUND(SUM(SALDOK),2) AS DOUBLE)) FROM vwakunjurnalbfexport WHERE kodeph=@p0", kode))
    End Function

    ' Raises the Click of a grid's in-cell button (the "Hapus" column), as clicking it does.
    Private Shared Sub ClickCellButton(item As Object, view As GridView)
        ' RaiseClick is looked up on the repository item across public and non-public instance
        ' members. It is invoked with the grid view as sender. If the method is not found,
        ' GetMethod returns Nothing and Invoke throws.
        item.GetType().GetMethod("RaiseClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public).Invoke(item, {view, EventArgs.Empty})
    End Sub

    ' On the editor's empty new line the Hapus button opens the open-invoice list (a dialog); the invoice is
    ' picked there by a double click, which hands it to the editor and closes the list.
    Private Shared Sub PickFromList(clickHapus As Action, list As Func(Of Form), listGrid As Func(Of DevExpress.XtraGrid.GridControl), kodeColumn As String, kode As String)
        ' The click runs on Task.Run, so this method can go on to the modal list while the click
        ' has not yet returned. The task finishes only once the list is closed.
        Dim clicked = Task.Run(Sub() Ui.Run(clickHapus))
        ' The failure text includes the click task's exception, so a click that threw before
        ' showing the list is reported with its cause.
        Assert.True(Ui.WaitUntil(Function() list().Visible, 30), "the open-invoice list did not open: " & If(clicked.Exception Is Nothing, "", clicked.Exception.ToString()))
        Ui.Run(Sub()
                   Dim grid = listGrid()
                   FocusRow(CType(grid.MainView, GridView), kodeColumn, kode)
                   ' OnDoubleClick is protected on GridControl, so reflection calls it on the grid
                   ' with the invoice row already focused, as a real double click would.
                   grid.GetType().GetMethod("OnDoubleClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(grid, {EventArgs.Empty})
               End Sub)
        ' The click task completes when the dialog closes. If it is still running after 10000 ms,
        ' the list has stayed open.
        If Not clicked.Wait(10000) Then
            Ui.Run(Sub() list().Close())                                        ' so the next tests are not held by the dialog
            Assert.True(False, "the open-invoice list stayed open")
        End If
    End Sub

    ''' <summary>
    ''' Two invoices dated today; the second is paid only in part.
    ''' </summary>
    <Fact>
    Public Sub SupplierPaymentOfTwoInvoicesOneInPartIsSavedListedAndReopened()
        Start()
        Supplier("H1", "PIH1A", 1000000D, 0, "PIH1B", 500000D, 0)
        Dim lst = OpenList(Of TALDEDOR.FLISTPEMBAYARANHUTANG)(Function(m) m.BRPEMBAYARANHUTANG)
        Dim kode As String = Nothing
        Ui.Run(Sub()
                   ' BRTAMBAH opens the editor with a new payment code already shown, so the code
                   ' is read before saving.
                   lst.BRTAMBAH.PerformClick()
                   Dim f = TALDEDOR.My.MyProject.Forms.FPembayaranHutangEdit2
                   kode = f.TextEdit1.Text
                   f.SearchLookUpEdit1.EditValue = "SH1"
                   f.SimpleButton1.PerformClick()                                  ' Filter: the open invoices
                   ' Filter fills each open invoice with its whole remainder and marks it LUNAS.
                   Assert.Equal("PIH1A 1000000 LUNAS / PIH1B 500000 LUNAS", Lines(f.GridView1))
                   ' Lowering B to 200000 makes the total 1000000 + 200000 = 1200000. This is
                   ' checked next on TextEdit5.
                   f.GridView1.SetRowCellValue(RowOf(f.GridView1, "PIH1B"), "NominalBayar", 200000D)
                   Assert.Equal(1200000D, D(f.TextEdit5.EditValue))
                   ' SimpleButton5 saves, as the "tersimpan" message checked after this block
                   ' shows.
                   f.SimpleButton5.PerformClick()
               End Sub)
        ' New supplier payment codes begin with "PH".
        Assert.StartsWith("PH", kode)
        Assert.Contains("Pembayaran hutang " & kode & " tersimpan.", Ui.Messages)
        ' MAX over the detail lines is only meaningful because both lines carry the same accounts.
        ' 210101 is the kodeakuntotal that Supplier gave the invoices.
        Assert.Equal("1200000|1200000|210101|110101", TestDb.Scalar("SELECT CONCAT_WS('|', CAST(h.Subtotal AS DOUBLE), CAST(h.bayar AS DOUBLE), MAX(d.kodeakun), MAX(d.kodeakunbayar)) FROM trphheader h JOIN trphdetail d ON d.kodeph=h.kodeph WHERE h.kodeph=@p0 GROUP BY h.kodeph", kode))
        ' Each detail line keeps its own status: A is fully paid (LUNAS), while B's 200000 of
        ' 500000 stays KREDIT.
        Assert.Equal("PIH1A 1000000 LUNAS;PIH1B 200000 KREDIT", TestDb.Scalar("SELECT GROUP_CONCAT(CONCAT_WS(' ', kodepi, CAST(bayar AS DOUBLE), status) ORDER BY kodepi SEPARATOR ';') FROM trphdetail WHERE kodeph=@p0", kode))
        ' The open balances drop: A is paid off, B keeps 300,000; the invoices' status follows.
        Assert.Equal("PIH1B 300000", OpenHutang("SH1"))
        ' The invoice headers take the same statuses as the payment lines.
        Assert.Equal("PIH1A LUNAS;PIH1B KREDIT", TestDb.Scalar("SELECT GROUP_CONCAT(CONCAT(kodepi, ' ', status) ORDER BY kodepi SEPARATOR ';') FROM trpiheader WHERE kodesupplier='SH1'"))
        ' The journal balances: payables debited, cash credited.
        Assert.Equal("1200000|1200000", Journal(kode))
        ' The whole 1200000 is credited to 110101, the kodeakunbayar stored on the detail lines.
        Assert.Equal(1200000D, D(TestDb.Scalar("SELECT SUM(SALDOK) FROM vwakunjurnalbfexport WHERE kodeph=@p0 AND kodeakun='110101'", kode)))

        ' Listed (the open list was refreshed by the save), reopened through EDIT with its two lines.
        Ui.Run(Sub()
                   ' The list's code column is KodePh. The saved payment can be found here only
                   ' because saving refreshed the list.
                   FocusRow(lst.GridView1, "KodePh", kode)
                   lst.bredit.PerformClick()
                   Dim f = TALDEDOR.My.MyProject.Forms.FPembayaranHutangEdit2
                   Assert.Equal(kode, f.TextEdit1.Text)
                   ' On reopening, B shows the 200000 that was saved, not its current remainder of
                   ' 300000.
                   Assert.Equal("PIH1A 1000000 LUNAS / PIH1B 200000 KREDIT", Lines(f.GridView1))
                   Assert.Equal(1200000D, D(f.TextEdit5.EditValue))
               End Sub)
        CloseAll()
    End Sub

    ''' <summary>
    ''' A customer receipt where a sales return is set against the invoices; it is reopened and
    ''' saved a second time.
    ''' </summary>
    <Fact>
    Public Sub CustomerReceiptWithSalesReturnOffsetIsSavedListedAndReopened()
        Start()
        Customer("P1", "SIP1A", 800000D, 0, "SIP1B", 300000D, 0)
        ' Sales return SRP1 for 50000 is raised against SIP1A for the same customer CP1.
        TestDb.Exec("INSERT INTO trsrheader (kodesr, kodepelanggan, kodesi, subtotal, total, biaya, kodeakuntotal, kodeakunretur, metodeppn, tanggalfaktur, DLT) VALUES ('SRP1', 'CP1', 'SIP1A', 50000, 50000, 0, '110201', '410102', 'TANPA PPN', CURDATE(), '0')")
        TestDb.Exec("INSERT INTO trsrdetail (ID, kodesr, kodebarang, qty, hargasatuan, hargatotal, PPN, DLT) VALUES ('SRP1', 'SRP1', 'B1', 1, 50000, 50000, 'N', '0')")
        Dim lst = OpenList(Of TALDEDOR.FLISTPEMBAYARANPIUTANG)(Function(m) m.BRPEMBAYARANPENJUALAN)
        Dim kode As String = Nothing
        Ui.Run(Sub()
                   lst.BRTAMBAH.PerformClick()
                   Dim f = TALDEDOR.My.MyProject.Forms.FPembayaranPiutangEdit
                   kode = f.TextEdit1.Text
                   f.SearchLookUpEdit1.EditValue = "CP1"
                   f.SimpleButton1.PerformClick()
                   ' Filter lists the return as its own line, with a negative amount and status
                   ' RETUR, next to the two invoices.
                   Assert.Equal("SIP1A 800000 LUNAS / SIP1B 300000 LUNAS / SRP1 -50000 RETUR", Lines(f.GridView1))
                   f.GridView1.SetRowCellValue(RowOf(f.GridView1, "SIP1B"), "NominalBayar", 100000D)
                   ' The return lowers what the customer hands over: 800,000 + 100,000 - 50,000.
                   Assert.Equal(850000D, D(f.TextEdit5.EditValue))
                   ' The editor stays open after the save, so the next Filter below runs on the
                   ' same form for a new receipt.
                   f.SimpleButton5.PerformClick()
                   ' The next receipt's Filter offers only what is still open: the used return is gone.
                   f.SearchLookUpEdit1.EditValue = "CP1"
                   f.SimpleButton1.PerformClick()
                   ' Only SIP1B remains, with 300000 - 100000 = 200000 open. Both SIP1A and the
                   ' used return drop out.
                   Assert.Equal("SIP1B 200000 LUNAS", Lines(f.GridView1))
               End Sub)
        ' Customer receipt codes begin with "SH".
        Assert.StartsWith("SH", kode)
        Assert.Contains("Pembayaran piutang " & kode & " tersimpan.", Ui.Messages)
        ' Subtotal and bayar both hold the net 850000, after the return.
        Assert.Equal("850000|850000|000001", TestDb.Scalar("SELECT CONCAT_WS('|', CAST(subtotal AS DOUBLE), CAST(bayar AS DOUBLE), kodedivisi) FROM trshheader WHERE kodesh=@p0", kode))
        ' On the return line, bayar stores the negative amount and returan stores the positive
        ' 50000; the invoice lines have returan 0.
        Assert.Equal("SIP1A 800000 0 LUNAS;SIP1B 100000 0 KREDIT;SRP1 -50000 50000 RETUR", TestDb.Scalar("SELECT GROUP_CONCAT(CONCAT_WS(' ', kodesi, CAST(bayar AS DOUBLE), CAST(returan AS DOUBLE), status) ORDER BY kodesi SEPARATOR ';') FROM trshdetail WHERE kodesh=@p0", kode))
        Assert.Equal("SIP1B 200000", OpenPiutang("CP1"))
        Assert.Equal("SIP1A LUNAS;SIP1B KREDIT", TestDb.Scalar("SELECT GROUP_CONCAT(CONCAT(kodesi, ' ', status) ORDER BY kodesi SEPARATOR ';') FROM trsiheader WHERE kodepelanggan='CP1'"))
        Assert.Equal("850000|850000", Journal(kode))
        ' The receipt debits 110101 with the whole 850000. This is the same account the supplier
        ' payment credits.
        Assert.Equal(850000D, D(TestDb.Scalar("SELECT SUM(SALDOD) FROM vwakunjurnalbfexport WHERE kodeph=@p0 AND kodeakun='110101'", kode)))

        Ui.Run(Sub()
                   FocusRow(lst.GridView1, "KodeSh", kode)
                   lst.bredit.PerformClick()
                   Dim f = TALDEDOR.My.MyProject.Forms.FPembayaranPiutangEdit
                   Assert.Equal(kode, f.TextEdit1.Text)
                   ' On reopening, the return line reads LUNAS rather than the RETUR that Filter
                   ' showed.
                   Assert.Equal("SIP1A 800000 LUNAS / SIP1B 100000 KREDIT / SRP1 -50000 LUNAS", Lines(f.GridView1))
                   Assert.Equal(850000D, D(f.TextEdit5.EditValue))
                   ' This save repeats the first one unchanged, to show it adds nothing.
                   f.SimpleButton5.PerformClick()                                  ' saved again as it stands
               End Sub)
        ' There are still three detail lines, so the second save replaced the lines instead of
        ' appending copies.
        Assert.Equal(3L, CLng(TestDb.Scalar("SELECT COUNT(*) FROM trshdetail WHERE kodesh=@p0", kode)))
        ' The balance and the journal are the same as after the first save, so nothing is counted
        ' twice.
        Assert.Equal("SIP1B 200000", OpenPiutang("CP1"))
        Assert.Equal("850000|850000", Journal(kode))
        CloseAll()
    End Sub

    ''' <summary>
    ''' Three invoices aged 40, 20 and 0 days, with one amount spread over them.
    ''' </summary>
    <Fact>
    Public Sub DistribusiSpreadsAnAmountOverTheOpenInvoicesOldestFirst()
        Start()
        ' The ages 40, 20 and 0 days make PIH2A the oldest and PIH2C the newest.
        Supplier("H2", "PIH2A", 1000000D, 40, "PIH2B", 500000D, 20, "PIH2C", 300000D, 0)
        Dim lst = OpenList(Of TALDEDOR.FLISTPEMBAYARANHUTANG)(Function(m) m.BRPEMBAYARANHUTANG)
        Dim kode As String = Nothing
        Ui.Run(Sub()
                   lst.BRTAMBAH.PerformClick()
                   Dim f = TALDEDOR.My.MyProject.Forms.FPembayaranHutangEdit2
                   kode = f.TextEdit1.Text
                   f.SearchLookUpEdit1.EditValue = "SH2"
                   f.DTDRTanggal.EditValue = Date.Today.AddDays(-60)                ' the user widens the date range
                   f.SimpleButton1.PerformClick()
                   ' 1200000 traced oldest first: PIH2A takes its full 1000000, PIH2B takes the
                   ' remaining 200000 of its 500000, and PIH2C gets 0.
                   f.TextEditDistribusi.EditValue = 1200000D
                   f.SimpleButtonDistribusi.PerformClick()
                   Assert.Equal("PIH2A 1000000 LUNAS / PIH2B 200000 KREDIT / PIH2C 0 KREDIT", Lines(f.GridView1))
                   Assert.Equal(1200000D, D(f.TextEdit5.EditValue))
                   f.SimpleButton5.PerformClick()
               End Sub)
        Assert.Contains("Pembayaran hutang " & kode & " tersimpan.", Ui.Messages)
        ' A line of nothing is not saved; the oldest invoice is paid off, the next in part.
        Assert.Equal("PIH2A 1000000;PIH2B 200000", TestDb.Scalar("SELECT GROUP_CONCAT(CONCAT_WS(' ', kodepi, CAST(bayar AS DOUBLE)) ORDER BY kodepi SEPARATOR ';') FROM trphdetail WHERE kodeph=@p0", kode))
        ' PIH2B keeps 500000 - 200000 = 300000 and PIH2C its untouched 300000.
        Assert.Equal("PIH2B 300000;PIH2C 300000", OpenHutang("SH2"))
        Assert.Equal("1200000|1200000", Journal(kode))
        CloseAll()
    End Sub

    ' Distribution rules (customer editor): an invoice paid in part before takes only its remainder, the amount
    ' left after every invoice is full stays undistributed, a return line is left alone and lowers the total,
    ' and nothing (zero) is refused.
    <Fact>
    Public Sub DistribusiFillsRemaindersInOrderAndLeavesReturnsAndExcessAlone()
        Start()
        Customer("P2", "SIP2A", 400000D, 30, "SIP2B", 250000D, 10)
        ' This earlier receipt paid 100000 on SIP2A, so only 400000 - 100000 = 300000 of it is
        ' still open.
        TestDb.Exec("INSERT INTO trshheader (kodesh, tanggal, subtotal, bayar, DLT) VALUES ('SHP2X', CURDATE(), 100000, 100000, '0')")
        TestDb.Exec("INSERT INTO trshdetail (ID, kodesh, kodesi, bayar, status, DLT) VALUES ('SHP2X1', 'SHP2X', 'SIP2A', 100000, 'KREDIT', '0')")
        ' A 20000 return against SIP2B sits on the grid as a -20000 line.
        TestDb.Exec("INSERT INTO trsrheader (kodesr, kodepelanggan, kodesi, subtotal, total, biaya, kodeakuntotal, metodeppn, tanggalfaktur, DLT) VALUES ('SRP2', 'CP2', 'SIP2B', 20000, 20000, 0, '110201', 'TANPA PPN', CURDATE(), '0')")
        TestDb.Exec("INSERT INTO trsrdetail (ID, kodesr, kodebarang, qty, hargasatuan, hargatotal, PPN, DLT) VALUES ('SRP2', 'SRP2', 'B1', 1, 20000, 20000, 'N', '0')")
        Dim lst = OpenList(Of TALDEDOR.FLISTPEMBAYARANPIUTANG)(Function(m) m.BRPEMBAYARANPENJUALAN)
        Ui.Run(Sub()
                   lst.BRTAMBAH.PerformClick()
                   Dim f = TALDEDOR.My.MyProject.Forms.FPembayaranPiutangEdit
                   f.SearchLookUpEdit1.EditValue = "CP2"
                   f.DTDRTanggal.EditValue = Date.Today.AddDays(-60)
                   f.SimpleButton1.PerformClick()
                   f.TextEditDistribusi.EditValue = 350000D
                   f.SimpleButtonDistribusi.PerformClick()
                   ' Traced for 350000: SIP2A gets its 300000 remainder, SIP2B gets the last
                   ' 50000, and the return line is untouched. The total is 300000 + 50000 - 20000
                   ' = 330000.
                   Assert.Equal("SIP2A 300000 LUNAS / SIP2B 50000 KREDIT / SRP2 -20000 LUNAS", Lines(f.GridView1))
                   Assert.Equal(330000D, D(f.TextEdit5.EditValue))
                   ' The open amount is 300000 + 250000 = 550000. Each invoice is filled to its
                   ' remainder, and the other 350000 goes nowhere.
                   f.TextEditDistribusi.EditValue = 900000D                      ' more than the 550,000 open
                   f.SimpleButtonDistribusi.PerformClick()
                   Assert.Equal("SIP2A 300000 LUNAS / SIP2B 250000 LUNAS / SRP2 -20000 LUNAS", Lines(f.GridView1))
                   ' The total is 550000 - 20000 = 530000, not the 900000 typed.
                   Assert.Equal(530000D, D(f.TextEdit5.EditValue))
                   ' With zero, the lines keep their previous amounts; the refusal message is
                   ' checked after the block.
                   f.TextEditDistribusi.EditValue = 0D
                   f.SimpleButtonDistribusi.PerformClick()
                   Assert.Equal("SIP2A 300000 LUNAS / SIP2B 250000 LUNAS / SRP2 -20000 LUNAS", Lines(f.GridView1))
               End Sub)
        Assert.Contains("Nominal distribusi harus lebih besar dari 0.", Ui.Messages)
        CloseAll()
    End Sub

    ' A purchase return on the payment lowers what is paid, is used once (LUNAS, linked to the payment, not
    ' offered again), and is released when the payment is edited without it.
    <Fact>
    Public Sub PurchaseReturnReducesWhatIsDueOnceAndIsReleasedWhenRemoved()
        Start()
        Supplier("H3", "PIH3A", 600000D, 0)
        TestDb.Exec("INSERT INTO trprheader (kodepr, kodesupplier, kodeph, status, subtotal, total, kodeakuntotal, kodeakunretur, tanggalfaktur, DLT) VALUES ('PRH3', 'SH3', 'PIH3A', 'KREDIT', 100000, 100000, '210101', '110301', CURDATE(), '0')")
        Dim lst = OpenList(Of TALDEDOR.FLISTPEMBAYARANHUTANG)(Function(m) m.BRPEMBAYARANHUTANG)
        Dim kode As String = Nothing
        Ui.Run(Sub()
                   lst.BRTAMBAH.PerformClick()
                   Dim f = TALDEDOR.My.MyProject.Forms.FPembayaranHutangEdit2
                   kode = f.TextEdit1.Text
                   f.SearchLookUpEdit1.EditValue = "SH3"
                   f.SimpleButton1.PerformClick()
                   ' The invoice is listed in full and the 100000 return against it, so 600000 -
                   ' 100000 = 500000 is due.
                   Assert.Equal("PIH3A 600000 LUNAS / PRH3 -100000 LUNAS", Lines(f.GridView1))
                   Assert.Equal(500000D, D(f.TextEdit5.EditValue))
                   f.SimpleButton5.PerformClick()
                   ' The next payment's Filter no longer offers the used return (nor the paid invoice).
                   f.SearchLookUpEdit1.EditValue = "SH3"
                   f.SimpleButton1.PerformClick()
                   ' Nothing is offered: the invoice is paid off and the return is marked used.
                   Assert.Equal("", Lines(f.GridView1))
               End Sub)
        Assert.Equal("500000|LUNAS|" & kode, TestDb.Scalar("SELECT CONCAT_WS('|', CAST(h.bayar AS DOUBLE), r.status, r.kodeph) FROM trphheader h, trprheader r WHERE h.kodeph=@p0 AND r.kodepr='PRH3'", kode))
        ' The return line stores -100000 as bayar and 100000 as returan, like the sales return in
        ' the customer receipt.
        Assert.Equal("PIH3A 600000 0;PRH3 -100000 100000", TestDb.Scalar("SELECT GROUP_CONCAT(CONCAT_WS(' ', kodepi, CAST(bayar AS DOUBLE), CAST(returan AS DOUBLE)) ORDER BY kodepi SEPARATOR ';') FROM trphdetail WHERE kodeph=@p0", kode))
        ' The invoice is no longer open even though only 500000 was paid, because the return
        ' covers the other 100000.
        Assert.Equal("", OpenHutang("SH3"))
        ' The journal balances at 500000, the amount actually paid.
        Assert.Equal("500000|500000", Journal(kode))

        ' Edited: the return line is removed with its Hapus button (answered Yes) and the payment saved again.
        Ui.Run(Sub()
                   FocusRow(lst.GridView1, "KodePh", kode)
                   lst.bredit.PerformClick()
                   Dim f = TALDEDOR.My.MyProject.Forms.FPembayaranHutangEdit2
                   ' The Hapus button acts on the focused row, so the return's row is focused
                   ' before the click.
                   f.GridView1.FocusedRowHandle = RowOf(f.GridView1, "PRH3")
                   ClickCellButton(f.RepositoryItemButtonEdit1, f.GridView1)
                   Assert.Equal("PIH3A 600000 LUNAS", Lines(f.GridView1))
                   ' Without the return, the total goes back to the invoice's full 600000.
                   Assert.Equal(600000D, D(f.TextEdit5.EditValue))
                   f.SimpleButton5.PerformClick()
               End Sub)
        Assert.Contains("Yakin Hapus PRH3 ?", Ui.Messages)
        ' After the second save, the payment holds 600000 and the return is KREDIT again, free for
        ' later use.
        Assert.Equal("600000|KREDIT", TestDb.Scalar("SELECT CONCAT_WS('|', CAST(h.bayar AS DOUBLE), r.status) FROM trphheader h, trprheader r WHERE h.kodeph=@p0 AND r.kodepr='PRH3'", kode))
        ' The journal was rebuilt to 600000 on both sides, not added to the earlier 500000.
        Assert.Equal("600000|600000", Journal(kode))
        CloseAll()
    End Sub

    ' More than is open cannot be paid: a typed amount is cut back to the invoice's remainder (after what other
    ' payments settled), in both editors, and the save keeps the cut amount. The invoices are added through the
    ' editors' open-invoice lists (FLISTHUTANG, FLISTPIUTANG).
    <Fact>
    Public Sub AnAmountAboveWhatIsOpenIsCutBackToTheRemainder()
        Start()
        Supplier("H4", "PIH4A", 500000D, 0)
        Customer("P4", "SIP4A", 300000D, 0)
        ' A prior receipt of 120000 on SIP4A leaves 300000 - 120000 = 180000 open.
        TestDb.Exec("INSERT INTO trshheader (kodesh, tanggal, subtotal, bayar, DLT) VALUES ('SHP4X', CURDATE(), 120000, 120000, '0')")
        TestDb.Exec("INSERT INTO trshdetail (ID, kodesh, kodesi, bayar, status, DLT) VALUES ('SHP4X1', 'SHP4X', 'SIP4A', 120000, 'KREDIT', '0')")
        Dim kodePh As String = Nothing
        Dim lstH = OpenList(Of TALDEDOR.FLISTPEMBAYARANHUTANG)(Function(m) m.BRPEMBAYARANHUTANG)
        Ui.Run(Sub()
                   lstH.BRTAMBAH.PerformClick()
                   Dim f = TALDEDOR.My.MyProject.Forms.FPembayaranHutangEdit2
                   kodePh = f.TextEdit1.Text
                   ' No Filter is run here, so the grid stays empty until the invoice is picked
                   ' from the list.
                   f.SearchLookUpEdit1.EditValue = "SH4"
               End Sub)
        PickFromList(Sub()
                         Dim f = TALDEDOR.My.MyProject.Forms.FPembayaranHutangEdit2
                         ' NewItemRowHandle is the grid's empty new line. With it focused, the
                         ' Hapus button opens the list instead of removing a row.
                         f.GridView1.FocusedRowHandle = DevExpress.XtraGrid.GridControl.NewItemRowHandle
                         ClickCellButton(f.RepositoryItemButtonEdit1, f.GridView1)
                     End Sub, Function() TALDEDOR.My.MyProject.Forms.FLISTHUTANG, Function() TALDEDOR.My.MyProject.Forms.FLISTHUTANG.GridControl1, "Kodepi", "PIH4A")
        Ui.Run(Sub()
                   Dim f = TALDEDOR.My.MyProject.Forms.FPembayaranHutangEdit2
                   ' The picked invoice arrives with its whole remainder but status KREDIT, unlike
                   ' the LUNAS that Filter gives.
                   Assert.Equal("PIH4A 500000 KREDIT", Lines(f.GridView1))
                   ' 2000000 is typed against a 500000 invoice. The grid holds 500000 afterwards
                   ' and the status turns LUNAS.
                   f.GridView1.SetRowCellValue(0, "NominalBayar", 2000000D)
                   Assert.Equal("PIH4A 500000 LUNAS", Lines(f.GridView1))
                   Assert.Equal(500000D, D(f.TextEdit5.EditValue))
                   f.SimpleButton5.PerformClick()
               End Sub)
        ' The saved detail lines total the cut 500000, not the 2000000 typed.
        Assert.Equal(500000D, D(TestDb.Scalar("SELECT SUM(bayar) FROM trphdetail WHERE kodeph=@p0", kodePh)))
        Assert.Equal("", OpenHutang("SH4"))
        Dim lstP = OpenList(Of TALDEDOR.FLISTPEMBAYARANPIUTANG)(Function(m) m.BRPEMBAYARANPENJUALAN)
        Ui.Run(Sub()
                   lstP.BRTAMBAH.PerformClick()
                   Dim f = TALDEDOR.My.MyProject.Forms.FPembayaranPiutangEdit
                   f.SearchLookUpEdit1.EditValue = "CP4"
               End Sub)
        PickFromList(Sub()
                         Dim f = TALDEDOR.My.MyProject.Forms.FPembayaranPiutangEdit
                         f.GridView1.FocusedRowHandle = DevExpress.XtraGrid.GridControl.NewItemRowHandle
                         ClickCellButton(f.RepositoryItemButtonEdit1, f.GridView1)
                     End Sub, Function() TALDEDOR.My.MyProject.Forms.FLISTPIUTANG, Function() TALDEDOR.My.MyProject.Forms.FLISTPIUTANG.GridControl1, "KodeSi", "SIP4A")
        Ui.Run(Sub()
                   Dim f = TALDEDOR.My.MyProject.Forms.FPembayaranPiutangEdit
                   ' The picked customer invoice arrives with 180000, its amount minus the earlier
                   ' 120000 receipt.
                   Assert.Equal(180000D, D(f.GridView1.GetRowCellValue(0, "NominalBayar")))
                   f.GridView1.SetRowCellValue(0, "NominalBayar", 250000D)
                   ' 250000 is cut back to the 180000 remainder. This editor is left unsaved.
                   Assert.Equal("SIP4A 180000 LUNAS", Lines(f.GridView1))
                   Assert.Equal(180000D, D(f.TextEdit5.EditValue))
               End Sub)
        CloseAll()
    End Sub

    ' RETUR PENJUALAN: a line picked from the customer's invoice takes its unit's konversi, so SIMPAN puts the
    ' returned items back in stock (a RETUR_JUAL layer at the invoice's cost) and the line carries that cost.
    <Fact>
    Public Sub SalesReturnLineCarriesItsConversionAndPutsTheStockBack()
        Start()
        Customer("R5", "SIR5", 50000D, 0)
        ' Customer gave SIR5 a single line, and this rewrites it to item JR5: 5 PCS at 10000,
        ' konversi 1, cost 6000, location L0001.
        TestDb.Exec("UPDATE trsidetail SET kodebarang='JR5', qty=5, satuan='PCS', konversi=1, hargasatuan=10000, hbkonversi=6000, kodelokasi='L0001' WHERE kodesi='SIR5'")
        TestDb.Exec("INSERT INTO msbarang (kodebarang, namabarang, satuan, ppn, aktif, DLT, kodeakunpersediaan, kodeakunhpp, kodeakunpenjualan) VALUES ('JR5', 'SABUN R5', 'PCS', 'N', 'AKTIF', '0', '110301', '510101', '410101')")
        ' This gives JR5 a PCS unit with conversion 1, matching the invoice line's unit.
        TestDb.Exec("INSERT INTO msbarangkonversi (kodebarang, satuan, konversi, hbkonversi, hjkonversi) VALUES ('JR5', 'PCS', 1, 6000, 10000)")
        Dim lst = OpenList(Of TALDEDOR.FLISTRETURPENJUALAN)(Function(m) m.BRRETURPENJUALAN)
        Dim kode As String = Nothing
        Ui.Run(Sub()
                   lst.BRTAMBAH.PerformClick()
                   Dim f = TALDEDOR.My.MyProject.Forms.FReturPenjualanEdit
                   ' The return's code is read from txtkodepo before saving.
                   kode = f.txtkodepo.Text
                   f.lookuppelanggan.EditValue = "CR5"
                   f.GridView1.AddNewRow()
                   f.GridView1.SetRowCellValue(f.GridView1.FocusedRowHandle, f.CLNamaBarang, "JR5")
                   f.GridView1.SetRowCellValue(f.GridView1.FocusedRowHandle, f.CLQty, 2)
                   ' UpdateCurrentRow commits the new line to the grid's data, so the save sees
                   ' it.
                   f.GridView1.UpdateCurrentRow()
                   ' SimpleButton1 saves the return, as the "tersimpan" message checks.
                   f.SimpleButton1.PerformClick()
               End Sub)
        Assert.Contains("Data retur penjualan tersimpan.", Ui.Messages)
        ' The line keeps qty 2, takes konversi 1.000, and carries the invoice's cost of 6000.00
        ' rather than its selling price of 10000.
        Assert.Equal("2 1.000 6000.00", TestDb.Scalar("SELECT CONCAT_WS(' ', qty, konversi, hbkonversi) FROM trsrdetail WHERE kodesr=@p0", kode))
        ' The FIFO layer holds the 2 returned units at L0001, at the invoice's 6000 cost.
        Assert.Equal("JR5 L0001 2.000 6000.00", TestDb.Scalar("SELECT CONCAT_WS(' ', kodebarang, kodelokasi, qty_sisa, ROUND(hpp_unit,2)) FROM trfifo_layer WHERE source_type='RETUR_JUAL' AND source_no=@p0", kode))
        CloseAll()
    End Sub

    ' RETUR PENJUALAN: once a later sale took part of the returned stock, SIMPAN of the return again (EDIT from its
    ' list) and the list's FIFO repost are refused; the layer keeps what the sale left, so the sold item is not counted back in stock.
    <Fact>
    Public Sub SalesReturnWhoseStockWasSoldAgainKeepsItsLayerOnResave()
        Start()
        Customer("R8", "SIR8", 50000D, 0)
        TestDb.Exec("UPDATE trsidetail SET kodebarang='JR8', qty=5, satuan='PCS', konversi=1, hargasatuan=10000, hbkonversi=6000, kodelokasi='L0001' WHERE kodesi='SIR8'")
        TestDb.Exec("INSERT INTO msbarang (kodebarang, namabarang, satuan, ppn, aktif, DLT, kodeakunpersediaan, kodeakunhpp, kodeakunpenjualan) VALUES ('JR8', 'SABUN R8', 'PCS', 'N', 'AKTIF', '0', '110301', '510101', '410101')")
        TestDb.Exec("INSERT INTO msbarangkonversi (kodebarang, satuan, konversi, hbkonversi, hjkonversi) VALUES ('JR8', 'PCS', 1, 6000, 10000)")
        Dim lst = OpenList(Of TALDEDOR.FLISTRETURPENJUALAN)(Function(m) m.BRRETURPENJUALAN)
        Dim kode As String = Nothing
        Ui.Run(Sub()
                   lst.BRTAMBAH.PerformClick()
                   Dim f = TALDEDOR.My.MyProject.Forms.FReturPenjualanEdit
                   kode = f.txtkodepo.Text
                   f.lookuppelanggan.EditValue = "CR8"
                   f.GridView1.AddNewRow()
                   f.GridView1.SetRowCellValue(f.GridView1.FocusedRowHandle, f.CLNamaBarang, "JR8")
                   f.GridView1.SetRowCellValue(f.GridView1.FocusedRowHandle, f.CLQty, 2)
                   f.GridView1.UpdateCurrentRow()
                   f.SimpleButton1.PerformClick()
                   ' Closing the default instance means the later EDIT opens the return in a newly
                   ' created editor.
                   f.Close()
               End Sub)
        ' A later sale takes 1 of the 2 returned from the return's layer.
        TestDb.Exec("INSERT INTO trfifo_consumption (tanggal_keluar, out_type, out_no, out_detail_id, kodebarang, kodelokasi, layer_id, qty_pakai, hpp_unit, nilai_hpp) SELECT NOW(), 'PENJUALAN', 'SIR8B', 'SIR8B', kodebarang, kodelokasi, layer_id, 1, hpp_unit, hpp_unit FROM trfifo_layer WHERE source_type='RETUR_JUAL' AND source_no=@p0", kode)
        ' qty_sisa is lowered to match the consumption by hand: of the 2 returned, 1 is left.
        TestDb.Exec("UPDATE trfifo_layer SET qty_sisa = 1 WHERE source_type='RETUR_JUAL' AND source_no=@p0", kode)
        Ui.ClearMessages()
        Ui.Run(Sub()
                   FocusRow(lst.GridView1, "KodeSR", kode)
                   lst.bredit.PerformClick()
                   Dim f = TALDEDOR.My.MyProject.Forms.FReturPenjualanEdit
                   ' The reopened return shows its single line before being saved again.
                   Assert.Equal(1, f.GridView1.DataRowCount)
                   f.SimpleButton1.PerformClick()
               End Sub)
        Assert.Contains(Ui.Messages, Function(m) m.Contains("sudah terpakai"))
        ' The layer the sale drew from still shows 1.000 left, neither restored to 2 nor removed.
        Assert.Equal("1.000", TestDb.Scalar("SELECT GROUP_CONCAT(l.qty_sisa) FROM trfifo_consumption c JOIN trfifo_layer l ON l.layer_id = c.layer_id WHERE c.out_no='SIR8B'"))
        ' Across all JR8 layers, only 1 unit remains in stock.
        Assert.Equal(1D, D(TestDb.Scalar("SELECT SUM(qty_sisa) FROM trfifo_layer WHERE kodebarang='JR8'")))
        ' The list's FIFO RETUR PENJUALAN repost is refused the same way.
        Ui.ClearMessages()
        Ui.Run(Sub()
                   FocusRow(lst.GridView1, "KodeSR", kode)
                   ' The repost button is found among Bar3's links by its caption. First throws if
                   ' no link has that caption.
                   lst.Bar3.ItemLinks.Cast(Of DevExpress.XtraBars.BarItemLink)().First(Function(l) l.Item.Caption = "FIFO RETUR PENJUALAN").Item.PerformClick()
               End Sub)
        Assert.Contains(Ui.Messages, Function(m) m.Contains("sudah terpakai"))
        Assert.Equal(1D, D(TestDb.Scalar("SELECT SUM(qty_sisa) FROM trfifo_layer WHERE kodebarang='JR8'")))
        CloseAll()
    End Sub

    ' RTP: SIMPAN keeps each invoice's own date on the task list's lines (the list shows it as text).
    <Fact>
    Public Sub CollectionTaskListKeepsTheInvoiceDates()
        Start()
        ' The invoice is dated 3 days ago.
        Customer("R6", "SIR6", 40000D, 3)
        Dim lst = OpenList(Of TALDEDOR.FLISTRTP)(Function(m) m.BRRTP)
        Ui.Run(Sub() lst.brtambah.PerformClick())
        ' The RTP form is taken from the MDI children; First fails if BRTAMBAH did not open it.
        Dim rtp = Ui.Get(Function() App.Main.MdiChildren.OfType(Of TALDEDOR.RTP)().First())
        Dim kode = Ui.Get(Function() rtp.txtkodertp.Text)
        Ui.Run(Sub()
                   ' The start date is set to the invoice's own date, so the search below can find
                   ' it.
                   rtp.dttanggal.Value = Today.AddDays(-3)
                   ' Button3 starts the search. Its results arrive in ListView1 while
                   ' BackgroundWorker1 is running.
                   rtp.Button3.PerformClick()
               End Sub)
        ' Items alone are not enough; the wait also needs the worker to be idle, so the list is
        ' complete before saving.
        Assert.True(Ui.WaitUntil(Function() rtp.ListView1.Items.Count > 0 AndAlso Not rtp.BackgroundWorker1.IsBusy, 30), "no invoice found: " & String.Join(" | ", Ui.Messages))
        ' Button1 saves the task list.
        Ui.Run(Sub() rtp.Button1.PerformClick())
        ' The saved line carries the invoice's own date of 3 days ago.
        Assert.Equal(Today.AddDays(-3), CDate(TestDb.Scalar("SELECT tanggal FROM trrtpdetail WHERE kodertp=@p0 AND kodesi='SIR6'", kode)))
        ' The header's until-date is the search's upper bound, not its start.
        Assert.Equal(Today, CDate(TestDb.Scalar("SELECT sampaitanggal FROM trrtpheader WHERE kodertp=@p0", kode)))
        CloseAll()
    End Sub

    ' FHAKAKSES (ribbon HAK AKSES) shows the PENGIRIMAN tab after INTERNAL, lists that module's forms, and its
    ' grid is editable only while "AKSES PENGIRIMAN" is ticked.
    <Fact>
    Public Sub HakAksesPengirimanTabListsItsFormsAndFollowsItsCheckBox()
        Start()
        Dim f = OpenList(Of TALDEDOR.FHAKAKSES)(Function(m) m.BRHAKAKSES)
        Ui.Run(Sub()
                   Dim tabs = f.XtraTabControl1.TabPages.Cast(Of DevExpress.XtraTab.XtraTabPage)().Select(Function(p) p.Text).ToList()
                   ' The tab after INTERNAL in page order must be PENGIRIMAN.
                   Assert.Equal("PENGIRIMAN", tabs(tabs.IndexOf("INTERNAL") + 1))
                   Dim page = f.XtraTabControl1.TabPages.Cast(Of DevExpress.XtraTab.XtraTabPage)().First(Function(p) p.Text = "PENGIRIMAN")
                   ' Single requires exactly one CheckEdit and one GridControl placed directly on
                   ' the page.
                   Dim check = page.Controls.OfType(Of DevExpress.XtraEditors.CheckEdit)().Single()
                   Dim grid = page.Controls.OfType(Of DevExpress.XtraGrid.GridControl)().Single()
                   Dim view = CType(grid.MainView, GridView)
                   ' PENGIRIMAN must be among the FORM values listed in the tab's grid.
                   Assert.Contains("PENGIRIMAN", Enumerable.Range(0, view.DataRowCount).Select(Function(i) Convert.ToString(view.GetRowCellValue(i, "FORM"))))
                   ' Ticking and unticking the box switches the grid's Enabled state each time.
                   check.Checked = True
                   Assert.True(grid.Enabled)
                   check.Checked = False
                   Assert.False(grid.Enabled)
               End Sub)
        CloseAll()
    End Sub

    ' FHAKAKSES: a user's DATA rights stored under the older module name MASTER; the admin unticks AKSES MASTER
    ' and saves, and no row under either name still grants the module.
    <Fact>
    Public Sub HakAksesSaveRevokesAModuleStoredUnderItsOlderName()
        Start()
        ' A random five-character suffix after "H" keeps repeated runs from colliding on an
        ' existing user code.
        Dim kode As String = "H" & Guid.NewGuid().ToString("N").Substring(0, 5).ToUpperInvariant()
        TestDb.Exec("INSERT INTO mspengguna(kodepengguna, namapengguna, password, hakakses, kodedivisi, DLT) VALUES(@p0, 'ADMIN UJI', '', 'KASIR', '000001', '0')", kode)
        ' The module right is stored under the name MASTER, with LIHAT = 1.
        TestDb.Exec("INSERT INTO modul_akses(kodepengguna, MODUL, LIHAT) VALUES(@p0, 'MASTER', 1)", kode)
        ' A full set of form rights for MERK under MASTER, with submodule BARANG.
        TestDb.Exec("INSERT INTO tr_form_akses(kodepengguna, MODUL, FORM, TAMBAH, EDIT, HAPUS, REPORT, LIHAT, URUT, SUBMODUL) VALUES " &
                    "(@p0, 'MASTER', 'MERK', 1, 1, 1, 1, 1, 1, 'BARANG')", kode)
        Dim f = OpenList(Of TALDEDOR.FHAKAKSES)(Function(m) m.BRHAKAKSES)
        Ui.Run(Sub()
                   f.LPPENGGUNA.EditValue = kode
                   ' SimpleButton3 loads the chosen user's rights into the form.
                   f.SimpleButton3.PerformClick()
               End Sub)
        ' The rights stored under MASTER make the AKSES MASTER box load ticked.
        Assert.True(Ui.Get(Function() f.CHAKSESMASTER.Checked))
        Ui.Run(Sub()
                   f.CHAKSESMASTER.Checked = False
                   ' SimpleButton2 saves the rights with AKSES MASTER unticked.
                   f.SimpleButton2.PerformClick()
               End Sub)
        ' The count covers every module name, so a row left under either the old or the new name
        ' would fail this.
        Assert.Equal(0L, CLng(TestDb.Scalar("SELECT COUNT(*) FROM modul_akses WHERE kodepengguna=@p0 AND LIHAT=1", kode)))
        CloseAll()
    End Sub
End Class
