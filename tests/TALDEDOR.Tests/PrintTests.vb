Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraPrinting

' Jobs: each document printed from its list's print action (the list opened from the ribbon, the
' document focused in its grid, its CETAK item clicked), read from the rendered preview: number, a line
' (item, qty, price, line total) and the total. Documents are seeded straight into MariaDB.
Public Class PrintTests

    ' An item I<k> "BARANG <k>" (PCS), a supplier S<k> and a customer C<k>.
    Private Shared Sub Start(k As String)
        App.Open()
        ' The wait accepts either start state: already logged in as OWNER (the main window's
        ' rights caption) or the login form shown. m_FLOGIN is tested before FLOGIN because
        ' reading the My.Forms property creates the default instance when none exists.
        Ui.WaitUntil(Function() App.Main.HAKAKSES.Caption = "OWNER" OrElse (TALDEDOR.My.MyProject.Forms.m_FLOGIN IsNot Nothing AndAlso TALDEDOR.My.MyProject.Forms.FLOGIN.Visible), 30)
        ' Login runs only after the wait, so it never acts on a main window or login form that is
        ' still loading.
        App.LoginAsOwner()
        ' Every window is closed before seeding. The list that Focused later looks up with
        ' FirstOrDefault is then one opened after the rows exist, not one left over from an
        ' earlier test.
        CloseAll()
        ' The key k builds every code. For k = "Z7Q1" this gives item IZ7Q1, supplier SZ7Q1 and
        ' customer CZ7Q1, and the tests' own SQL uses those codes. Values go in as @p0/@p1
        ' parameters, and each test passes a different key so its rows do not collide with another
        ' test's.
        TestDb.Exec("INSERT INTO msbarang (kodebarang, namabarang, satuan, HB, HJ, ppn, aktif, DLT) VALUES (@p0, @p1, 'PCS', 1000, 1500, 'N', 'AKTIF', '0')", "I" & k, "BARANG " & k)
        TestDb.Exec("INSERT INTO mssupplier (kodesupplier, namasupplier, alamat, aktif, DLT) VALUES (@p0, @p1, 'JL. SATU', 'AKTIF', '0')", "S" & k, "SUPPLIER " & k)
        TestDb.Exec("INSERT INTO mspelanggan (kodepelanggan, namapelanggan, alamat, aktif, DLT) VALUES (@p0, @p1, 'JL. DUA', 'AKTIF', '0')", "C" & k, "PELANGGAN " & k)
        ' Assertion messages join Ui.Messages, so clearing them here leaves only what this test's
        ' UI produced.
        Ui.ClearMessages()
    End Sub

    ' Under Mono, Application.OpenForms leaves out MDI children, so those are taken from the main window.
    Private Shared Sub CloseAll()
        ' Runs on the UI thread, and App.Main itself is never closed.
        Ui.Run(Sub()
                   ' A child can appear in both sources, so Distinct closes it once. ToList takes
                   ' a snapshot first, because closing a form changes Application.OpenForms during
                   ' the loop.
                   For Each f In App.Main.MdiChildren.Concat(Application.OpenForms.Cast(Of Form)().Where(Function(x) x IsNot App.Main)).Distinct().ToList()
                       f.Close()
                   Next
               End Sub)
    End Sub

    ' Opens the list from its ribbon item and focuses the row whose column holds the code.
    Private Shared Function Focused(Of T As Form)(item As Func(Of TALDEDOR.Form1, DevExpress.XtraBars.BarItem), col As String, code As String) As T
        ' The caller's selector picks the ribbon item from Form1, so one helper serves every list.
        Ui.Run(Sub() item(App.Main).PerformClick())
        ' Ui.Get reads MdiChildren on the UI thread. The result is Nothing if no child of type T
        ' opened.
        Dim lst = Ui.Get(Function() App.Main.MdiChildren.OfType(Of T)().FirstOrDefault())
        ' Any message text the app showed is added to the failure, to explain why the list did not
        ' open.
        Assert.True(lst IsNot Nothing, GetType(T).Name & " not opened: " & String.Join(" | ", Ui.Messages))
        ' FocusRow touches the grid, so it runs inside Ui.Run.
        Ui.Run(Sub() FocusRow(lst, col, code))
        Return lst
    End Function

    ''' <summary>
    ''' Focuses the first row whose cell in the given column matches the code. It fails the test
    ''' when no row matches.
    ''' </summary>
    Private Shared Sub FocusRow(lst As Form, col As String, code As String)
        ' The list is known only as a Form here, so GridView1 is read by reflection. Both public
        ' and non-public instance properties are searched, and every list passed in must have a
        ' property of that name holding a GridView.
        Dim gv = CType(lst.GetType().GetProperty("GridView1", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public).GetValue(lst), GridView)
        ' The loop walks data rows 0 to DataRowCount - 1 as row handles. Convert.ToString lets
        ' cells of any type compare as text.
        For i = 0 To gv.DataRowCount - 1
            ' The comparison ignores case, so "poz7q1" would match "POZ7Q1". The first match wins
            ' and the method returns at once.
            If String.Equals(Convert.ToString(gv.GetRowCellValue(i, col)), code, StringComparison.OrdinalIgnoreCase) Then gv.FocusedRowHandle = i : Return
        Next
        ' Reached only when nothing matched. The row count in the message tells an empty list
        ' apart from one that lists other documents.
        Assert.True(False, code & " not listed in " & lst.Name & " (" & gv.DataRowCount & " rows)")
    End Sub

    ' Runs the list's print action on the focused document and returns the text the preview rendered.
    Private Shared Function PrintFromList(Of T As Form)(item As Func(Of TALDEDOR.Form1, DevExpress.XtraBars.BarItem), col As String, code As String, print As Action(Of T)) As String
        ' Opens the list and focuses the document before anything is printed.
        Dim lst = Focused(Of T)(item, col, code)
        ' LastPreviewed is cleared so Rendered waits for this print's document and not one from an
        ' earlier call. The sales invoice test prints the same document twice.
        TextDocument.LastPreviewed = Nothing
        ' The print action gets the list form itself, so each test chooses its own menu item.
        Ui.Run(Sub() print(lst))
        ' Rendered also closes every form, so the next PrintFromList opens the list again from the
        ' ribbon.
        Return Rendered(code)
    End Function

    ''' <summary>
    ''' Waits for the preview, reads its text, closes all windows, and checks that the code is in
    ''' the text.
    ''' </summary>
    Private Shared Function Rendered(code As String) As String
        ' Fails with the app's messages if no document reaches LastPreviewed within the wait limit
        ' of 30 given to Ui.WaitUntil.
        Assert.True(Ui.WaitUntil(Function() TextDocument.LastPreviewed IsNot Nothing, 30), "nothing rendered for " & code & ": " & String.Join(" | ", Ui.Messages))
        ' The whole rendered document is read as one string. HasLine later splits it into lines.
        Dim text = TextDocument.LastPreviewed.GetText()
        ' Windows are closed before the Contains check, so a failing assertion does not leave
        ' forms open for the next test.
        CloseAll()
        ' Callers pass whatever the document must show. The DO screen test passes the customer
        ' name instead of a document code.
        Assert.Contains(code, text)
        Return text
    End Function

    ' Asserts that one rendered line holds all the parts (a document line: item, qty, price, line total).
    Private Shared Sub HasLine(text As String, ParamArray parts As String())
        ' The text is split on LF only. Each part is a substring test on the same line, and the
        ' order of the parts is not checked. A single part makes this a plain "some line contains
        ' it" check.
        Assert.True(text.Split({vbLf}, StringSplitOptions.None).Any(Function(l) parts.All(Function(p) l.Contains(p))), "no line with " & String.Join(", ", parts) & ":" & vbLf & text)
    End Sub

    <Fact>
    Public Sub PurchaseOrderPrintsFromItsList()
        Start("Z7Q1")
        ' The header subtotal and total of 7000 equal the single detail line, 7 x 1000.
        TestDb.Exec("INSERT INTO trpoheader (kodepo, kodesupplier, status, subtotal, total, tanggalcreated, tanggalfaktur) VALUES ('POZ7Q1', 'SZ7Q1', 'OPEN', 7000, 7000, NOW(), NOW())")
        TestDb.Exec("INSERT INTO trpodetail (id, kodepo, kodebarang, qty, satuan, hargasatuan, hargatotal, konversi, urutan) VALUES ('POZ7Q1-1', 'POZ7Q1', 'IZ7Q1', 7, 'PCS', 1000, 7000, 1, 1)")
        ' "kodepo" is the grid column FocusRow reads. The print comes from the list's CETAK menu
        ' item, not from an editor.
        Dim text = PrintFromList(Of TALDEDOR.FLISTORDERPEMBELIAN)(Function(m) m.BRORDERPEMBELIAN, "kodepo", "POZ7Q1", Sub(l) l.CETAKBUKTIORDERPEMBELIANToolStripMenuItem.PerformClick())
        ' Amounts are expected with a comma thousands separator: 1000 prints as "1,000" and 7000
        ' as "7,000".
        HasLine(text, "BARANG Z7Q1", "7", "1,000", "7,000")
        HasLine(text, "Sub Total", "7,000")
        Assert.Contains("SUPPLIER Z7Q1", text)
    End Sub

    <Fact>
    Public Sub PurchaseInvoicePrintsFromItsList()
        Start("Z7Q2")
        ' 'TANPA PPN' on the header and PPN 'N' on the line mean no tax is expected. NETTO is
        ' therefore 4 x 2500 = 10000.
        TestDb.Exec("INSERT INTO trpiheader (kodepi, kodesupplier, status, metodeppn, tanggalfaktur, tanggaljatuhtempo, tanggalmasuk, tanggalcreated, DLT) VALUES ('PIZ7Q2', 'SZ7Q2', 'KREDIT', 'TANPA PPN', NOW(), NOW(), NOW(), NOW(), '0')")
        TestDb.Exec("INSERT INTO trpidetail (kodepi, kodebarang, qty, satuan, hargasatuan, hargatotal, konversi, PPN, urutan) VALUES ('PIZ7Q2', 'IZ7Q2', 4, 'PCS', 2500, 10000, 1, 'N', 1)")
        ' This list's column is named "KodePi", the string FocusRow passes to GetRowCellValue.
        Dim text = PrintFromList(Of TALDEDOR.FLISTPEMBELIAN)(Function(m) m.BRPEMBELIAN, "KodePi", "PIZ7Q2", Sub(l) l.CETAKPEMBELIANToolStripMenuItem.PerformClick())
        HasLine(text, "BARANG Z7Q2", "4", "2,500", "10,000")
        HasLine(text, "NETTO", "10,000")
        Assert.Contains("SUPPLIER Z7Q2", text)
    End Sub

    ' A purchase invoice with PPN: its footer shows the taxable base (DPP) beside the PPN and the total.
    <Fact>
    Public Sub PurchaseInvoiceFooterShowsTheTaxableBase()
        Start("Z7D1")
        ' 'EXCLUSIVE' with a taxed line (PPN 'Y') and pajakdetail 1100 on a 10000 line.
        TestDb.Exec("INSERT INTO trpiheader (kodepi, kodesupplier, status, metodeppn, tanggalfaktur, tanggaljatuhtempo, tanggalmasuk, tanggalcreated, DLT) VALUES ('PIZ7D1', 'SZ7D1', 'KREDIT', 'EXCLUSIVE', NOW(), NOW(), NOW(), NOW(), '0')")
        TestDb.Exec("INSERT INTO trpidetail (kodepi, kodebarang, qty, satuan, hargasatuan, hargatotal, konversi, PPN, pajakdetail, urutan) VALUES ('PIZ7D1', 'IZ7D1', 4, 'PCS', 2500, 10000, 1, 'Y', 1100, 1)")
        Dim text = PrintFromList(Of TALDEDOR.FLISTPEMBELIAN)(Function(m) m.BRPEMBELIAN, "KodePi", "PIZ7D1", Sub(l) l.CETAKPEMBELIANToolStripMenuItem.PerformClick())
        ' NETTO 11,100 = line total 10,000 + tax 1,100, while DPP shows the 10,000 base alone.
        HasLine(text, "NETTO", "11,100")
        HasLine(text, "DPP", "10,000")
    End Sub

    <Fact>
    Public Sub PurchaseReturnPrintsFromItsList()
        Start("Z7Q3")
        ' The return's header subtotal and total of 3000 match its line, 3 x 1000.
        TestDb.Exec("INSERT INTO trprheader (kodepr, kodesupplier, status, subtotal, total, tanggalfaktur, tanggaledit, DLT) VALUES ('PRZ7Q3', 'SZ7Q3', 'KREDIT', 3000, 3000, NOW(), NOW(), '0')")
        TestDb.Exec("INSERT INTO trprdetail (ID, kodepr, kodebarang, qty, satuan, hargasatuan, hargatotal, konversi, urutan, DLT) VALUES ('PRZ7Q3-1', 'PRZ7Q3', 'IZ7Q3', 3, 'PCS', 1000, 3000, 1, 1, '0')")
        Dim text = PrintFromList(Of TALDEDOR.FLISTRETURPEMBELIAN)(Function(m) m.BRRETURPEMBELIAN, "KodePr", "PRZ7Q3", Sub(l) l.CETAKRETURPEMBELIANToolStripMenuItem.PerformClick())
        HasLine(text, "BARANG Z7Q3", "3", "1,000", "3,000")
        HasLine(text, "NETTO", "3,000")
        Assert.Contains("SUPPLIER Z7Q3", text)
    End Sub

    <Fact>
    Public Sub SupplierPaymentPrintsFromItsList()
        Start("Z7Q4")
        ' The paid invoice PIZ7Q4 holds 2 x 4500 = 9000. The payment header and detail that follow
        ' both pay that full 9000.
        TestDb.Exec("INSERT INTO trpiheader (kodepi, kodesupplier, status, metodeppn, tanggalfaktur, DLT) VALUES ('PIZ7Q4', 'SZ7Q4', 'LUNAS', 'TANPA PPN', NOW(), '0')")
        TestDb.Exec("INSERT INTO trpidetail (kodepi, kodebarang, qty, satuan, hargasatuan, hargatotal, konversi, PPN) VALUES ('PIZ7Q4', 'IZ7Q4', 2, 'PCS', 4500, 9000, 1, 'N')")
        TestDb.Exec("INSERT INTO trphheader (kodeph, tanggal, subtotal, bayar, keterangan, DLT) VALUES ('PHZ7Q4', NOW(), 9000, 9000, 'BAYAR Z7Q4', '0')")
        TestDb.Exec("INSERT INTO trphdetail (kodeph, kodepi, bayar, totalbayar, DLT) VALUES ('PHZ7Q4', 'PIZ7Q4', 9000, 9000, '0')")
        Dim text = PrintFromList(Of TALDEDOR.FLISTPEMBAYARANHUTANG)(Function(m) m.BRPEMBAYARANHUTANG, "KodePh", "PHZ7Q4", Sub(l) l.CETAKBUKTIPEMBAYARANToolStripMenuItem.PerformClick())
        ' The payment proof lists the invoice code with the supplier's name and the amount paid on
        ' the same line.
        HasLine(text, "PIZ7Q4", "SUPPLIER Z7Q4", "9,000")
        HasLine(text, "Total Bayar", "9,000")
    End Sub

    ' A sales invoice SI<k> to C<k>: 5 x 3000 of I<k> and a fee of 500 (total 15500), 2 coli.
    Private Shared Sub SeedInvoice(k As String)
        ' The fee (biaya) of 500 plus the line's 5 x 3000 = 15000 gives the 15500 total the tests
        ' expect. jumlahcoli 2 is what the coli label test reads back.
        TestDb.Exec("INSERT INTO trsiheader (kodesi, kodepelanggan, status, metodeppn, biaya, jumlahcoli, ekspedisi, tanggalfaktur, tanggaljatuhtempo, tanggalcreated, tanggaledit, DLT) VALUES (@p0, @p1, 'KREDIT', 'TANPA PPN', 500, 2, 'JNE', NOW(), NOW(), NOW(), NOW(), '0')", "SI" & k, "C" & k)
        ' @p0 fills both ID and kodesi, so the detail row's ID equals the invoice code.
        TestDb.Exec("INSERT INTO trsidetail (ID, kodesi, kodebarang, qty, satuan, hargasatuan, hargatotal, konversi, PPN, urutan, DLT) VALUES (@p0, @p0, @p1, 5, 'PCS', 3000, 15000, 1, 'N', 1, '0')", "SI" & k, "I" & k)
    End Sub

    ''' <summary>
    ''' Start(k) must run first, because the invoice refers to item I&lt;k&gt; and customer
    ''' C&lt;k&gt; that Start seeds.
    ''' </summary>
    Private Shared Function PrintFromSalesList(k As String, print As Action(Of TALDEDOR.FLISTPENJUALAN)) As String
        SeedInvoice(k)
        Return PrintFromList(Of TALDEDOR.FLISTPENJUALAN)(Function(m) m.BRPENJUALAN, "kodesi", "SI" & k, print)
    End Function

    <Fact>
    Public Sub SalesInvoicePrintsFromItsList()
        ' Seeds the item and customer that SeedInvoice's rows refer to.
        Start("Z7Q5")
        Dim text = PrintFromSalesList("Z7Q5", Sub(l) l.CETAKULANGSALESINVOICESToolStripMenuItem.PerformClick())
        HasLine(text, "BARANG Z7Q5", "5", "3,000", "15,000")
        ' 15,500 = line total 15,000 + fee 500.
        HasLine(text, "Total", "15,500")
        Assert.Contains("PELANGGAN Z7Q5", text)
        ' Printed again from the list (the print form was used before), it renders again.
        Assert.Equal(text, PrintFromList(Of TALDEDOR.FLISTPENJUALAN)(Function(m) m.BRPENJUALAN, "kodesi", "SIZ7Q5", Sub(l) l.CETAKULANGSALESINVOICESToolStripMenuItem.PerformClick()))
    End Sub

    <Fact>
    Public Sub DeliveryNotePrintsFromTheSalesList()
        Start("Z7Q6")
        ' Same invoice printed as a delivery note, which shows quantity and unit rather than
        ' prices.
        Dim text = PrintFromSalesList("Z7Q6", Sub(l) l.CETAKULANGSURATJALANToolStripMenuItem.PerformClick())
        HasLine(text, "BARANG Z7Q6", "5", "PCS")
        ' Total Qty is the sum of line quantities, here the one line's 5.
        HasLine(text, "Total Qty", "5")
        Assert.Contains("PELANGGAN Z7Q6", text)
    End Sub

    <Fact>
    Public Sub ColiLabelsPrintFromTheSalesList()
        Start("Z7Q7")
        Dim text = PrintFromSalesList("Z7Q7", Sub(l) l.CETAKDUSToolStripMenuItem.PerformClick())
        ' jumlahcoli 2 yields labels "1 / 2" and "2 / 2". Each label carries the invoice code and
        ' the customer name.
        HasLine(text, "1 / 2", "SIZ7Q7", "PELANGGAN Z7Q7")
        HasLine(text, "2 / 2", "SIZ7Q7", "PELANGGAN Z7Q7")
        HasLine(text, "Jumlah Coli", "2")
    End Sub

    <Fact>
    Public Sub SalesReturnPrintsFromItsList()
        Start("Z7Q8")
        ' biaya 0 keeps the total equal to the line, 2 x 1500 = 3000.
        TestDb.Exec("INSERT INTO trsrheader (kodesr, kodesi, kodepelanggan, metodeppn, biaya, tanggalfaktur, tanggaledit, DLT) VALUES ('SRZ7Q8', 'SIZ7Q8', 'CZ7Q8', 'TANPA PPN', 0, NOW(), NOW(), '0')")
        TestDb.Exec("INSERT INTO trsrdetail (ID, kodesr, kodebarang, qty, satuan, hargasatuan, hargatotal, konversi, PPN, urutan, DLT) VALUES ('SRZ7Q8-1', 'SRZ7Q8', 'IZ7Q8', 2, 'PCS', 1500, 3000, 1, 'N', 1, '0')")
        Dim text = PrintFromList(Of TALDEDOR.FLISTRETURPENJUALAN)(Function(m) m.BRRETURPENJUALAN, "KodeSR", "SRZ7Q8", Sub(l) l.CETAKBUKTIRETURToolStripMenuItem.PerformClick())
        HasLine(text, "BARANG Z7Q8", "2", "1,500", "3,000")
        HasLine(text, "Total", "3,000")
        Assert.Contains("PELANGGAN Z7Q8", text)
    End Sub

    ' The three prints of a customer payment: plain, grouped by salesman, grouped by account.
    <Fact>
    Public Sub CustomerPaymentPrintsFromItsList()
        Start("Z7Q9")
        SeedInvoice("Z7Q9")
        ' The salesman is created and then attached to the invoice by UPDATE, because SeedInvoice
        ' leaves kodesales unset.
        TestDb.Exec("INSERT INTO mssales (kodesales, namasales, dlt) VALUES ('SLZ7Q9', 'SALES Z7Q9', '0')")
        TestDb.Exec("UPDATE trsiheader SET kodesales = 'SLZ7Q9' WHERE kodesi = 'SIZ7Q9'")
        TestDb.Exec("INSERT INTO trshheader (kodesh, tanggal, subtotal, bayar, collector, DLT) VALUES ('SHZ7Q9', NOW(), 15500, 15500, 'KOLEKTOR Z7Q9', '0')")
        ' One payment line settles the whole 15500 invoice, so each print expects 15,500 both on
        ' the line and in Total Bayar.
        TestDb.Exec("INSERT INTO trshdetail (ID, kodesh, kodesi, namapelanggan, totalfaktur, bayar, totalbayar, kodeakunbayar, DLT) VALUES ('SHZ7Q9-1', 'SHZ7Q9', 'SIZ7Q9', 'PELANGGAN Z7Q9', 15500, 15500, 15500, '110101', '0')")
        ' texts keeps the three renders in the order of the actions below: plain, by salesman, by
        ' account.
        Dim texts As New List(Of String)
        For Each pr As Action(Of TALDEDOR.FLISTPEMBAYARANPIUTANG) In {Sub(l As TALDEDOR.FLISTPEMBAYARANPIUTANG) l.CETAKToolStripMenuItem.PerformClick(),
                                                                      Sub(l As TALDEDOR.FLISTPEMBAYARANPIUTANG) l.CETAKPELUNASANGROUPSALESMANToolStripMenuItem.PerformClick(),
                                                                      Sub(l As TALDEDOR.FLISTPEMBAYARANPIUTANG) l.CETAKPELUNASANGROUPNAMAAKUNToolStripMenuItem.PerformClick()}
            ' Each pass reopens the list from the ribbon, because Rendered closed it after the
            ' previous print.
            Dim text = PrintFromList(Of TALDEDOR.FLISTPEMBAYARANPIUTANG)(Function(m) m.BRPEMBAYARANPENJUALAN, "KodeSh", "SHZ7Q9", pr)
            HasLine(text, "SIZ7Q9", "PELANGGAN Z7Q9", "15,500")
            HasLine(text, "Total Bayar", "15,500")
            texts.Add(text)
        Next
        ' Only the plain print is checked for its title.
        Assert.Contains("BUKTI PELUNASAN PIUTANG", texts(0))
        Assert.Contains("SALES Z7Q9", texts(1))
        ' The account name is read from msakun instead of being written here. It is trimmed and
        ' then searched for as a whole line part.
        HasLine(texts(2), CStr(TestDb.Scalar("SELECT namaakun FROM msakun WHERE kodeakun = '110101'")).Trim())
    End Sub

    <Fact>
    Public Sub CustomerCardPrintsFromTheCustomerList()
        Start("Z7R1")
        ' The customer card needs only the customer seeded by Start.
        Dim text = PrintFromList(Of TALDEDOR.FLISTPELANGGAN)(Function(m) m.BRPELANGGAN, "kodepelanggan", "CZ7R1", Sub(l) l.CETAKKAToolStripMenuItem.PerformClick())
        Assert.Contains("PELANGGAN Z7R1", text)
    End Sub

    <Fact>
    Public Sub CashProofPrintsFromTheJournalList()
        Start("Z7R2")
        ' A cash-out journal entry whose subject BIAYA Z7R2 is asserted below.
        TestDb.Exec("INSERT INTO trjurnalheader (kodejurnal, tanggal, jurnal, tipe, subjek, keterangan, kodepengguna, DLT) VALUES ('JZ7R2', NOW(), 'KAS KELUAR', 'KAS KELUAR', 'BIAYA Z7R2', 'LISTRIK', 'U00001', '0')")
        ' Two balanced lines: 125000 debit on 610101 and 125000 credit on 110101.
        TestDb.Exec("INSERT INTO trjurnaldetail (ID, kodejurnal, kodeakun, D, K, DLT) VALUES ('JZ7R2-1', 'JZ7R2', '610101', 125000, 0, '0'), ('JZ7R2-2', 'JZ7R2', '110101', 0, 125000, '0')")
        Dim text = PrintFromList(Of TALDEDOR.FLISTJURNAL)(Function(m) m.BRLISTJURNAL, "KodeJurnal", "JZ7R2", Sub(l) l.CETAKULANGBUKTIKASToolStripMenuItem.PerformClick())
        ' The debit line is found by its account code and amount.
        HasLine(text, "610101", "125,000")
        HasLine(text, "Total Debet", "125,000")
        Assert.Contains("BIAYA Z7R2", text)
    End Sub

    <Fact>
    Public Sub OpnamePrintsFromItsList()
        Start("Z7R3")
        ' The header total of 6000 matches the line's 6 x 1000.
        TestDb.Exec("INSERT INTO tropnameheader (kodeopname, tanggal, keterangan, stock, total, tanggalcreated, DLT) VALUES ('OPZ7R3', NOW(), 'OPNAME Z7R3', 'TAMBAH', 6000, NOW(), '0')")
        TestDb.Exec("INSERT INTO tropnamedetail (ID, kodeopname, kodebarang, kodelokasi, qty, satuan, konversi, harga, totalharga, urut, DLT) VALUES ('OPZ7R3-1', 'OPZ7R3', 'IZ7R3', 'L0001', 6, 'PCS', 1, 1000, 6000, 1, '0')")
        Dim text = PrintFromList(Of TALDEDOR.FLISTOPNAME)(Function(m) m.BROPNAME, "KodeOpname", "OPZ7R3", Sub(l) l.CETAKOPNAMEToolStripMenuItem.PerformClick())
        HasLine(text, "BARANG Z7R3", "6", "1,000", "6,000")
        HasLine(text, "Total", "6,000")
    End Sub

    <Fact>
    Public Sub PhysicalCountPrintsFromItsList()
        Start("Z7R4")
        ' The count's total is negative, -2000, matching its line below.
        TestDb.Exec("INSERT INTO trhitungfisikheader (kodehf, tanggal, keterangan, total, tanggalcreated, DLT) VALUES ('HFZ7R4', NOW(), 'HITUNG Z7R4', -2000, NOW(), '0')")
        ' selisih -2 at harga 1000 gives -2000, which prints with a minus sign as "-2,000".
        TestDb.Exec("INSERT INTO trhitungfisikdetail (ID, kodehf, kodebarang, kodelokasi, selisih, konversi, harga, DLT) VALUES ('HFZ7R4-1', 'HFZ7R4', 'IZ7R4', 'L0001', -2, 1, 1000, '0')")
        Dim text = PrintFromList(Of TALDEDOR.FLISTHITUNGFISIK)(Function(m) m.BRHITUNGFISIK, "kodehf", "HFZ7R4", Sub(l) l.CETAKBUKTIHITUNGFISIKToolStripMenuItem.PerformClick())
        HasLine(text, "BARANG Z7R4", "-2", "1,000", "-2,000")
        HasLine(text, "Total", "-2,000")
    End Sub

    ' Two items of Z7R5 become one: the material line is printed as BAHAN, the result as HASIL.
    <Fact>
    Public Sub AssemblyPrintsFromItsList()
        Start("Z7R5")
        ' The result item IZ7R5H is created here, because Start made only IZ7R5.
        TestDb.Exec("INSERT INTO msbarang (kodebarang, namabarang, satuan, aktif, DLT) VALUES ('IZ7R5H', 'PAKET Z7R5', 'PCS', 'AKTIF', '0')")
        TestDb.Exec("INSERT INTO trrakitanheader (koderakitan, tanggal, subjek, keterangan, total, DLT) VALUES ('RKZ7R5', NOW(), 'RAKIT Z7R5', '', 4000, '0')")
        ' The material line leaves stock with qty -4 (total -4000), and the result line adds 1 at
        ' 4000.
        TestDb.Exec("INSERT INTO trrakitandetail (ID, koderakitan, kodebarang, kodelokasi, qty, satuan, konversi, harga, total) VALUES ('RKZ7R5-1', 'RKZ7R5', 'IZ7R5', 'L0001', -4, 'PCS', 1, 1000, -4000), ('RKZ7R5-2', 'RKZ7R5', 'IZ7R5H', 'L0001', 1, 'PCS', 1, 4000, 4000)")
        Dim text = PrintFromList(Of TALDEDOR.FLISTRAKITAN)(Function(m) m.BRRAKITAN, "KodeRakitan", "RKZ7R5", Sub(l) l.CETAKRAKITANToolStripMenuItem.PerformClick())
        ' Parts are substrings, so "4" and "4,000" are found on the BAHAN line whether the print
        ' shows the material with or without its sign.
        HasLine(text, "BAHAN", "BARANG Z7R5", "4", "1,000", "4,000")
        HasLine(text, "HASIL", "PAKET Z7R5", "1", "4,000")
        HasLine(text, "Total", "4,000")
    End Sub

    <Fact>
    Public Sub StockTransferPrintsFromItsList()
        Start("Z7R6")
        ' Header location L0001 and total 8000.
        TestDb.Exec("INSERT INTO trtransferstockheader (kodetransfer, tanggal, keterangan, kodelokasi, totalharga, dlt) VALUES ('TSZ7R6', NOW(), 'PINDAH Z7R6', 'L0001', 8000, '0')")
        ' The pair of lines moves 8 out of L0002 (qty -8) and 8 into L0001 (qty 8). Each line
        ' totals 8000.
        TestDb.Exec("INSERT INTO trtransferstockdetail (id, kodetransfer, kodebarang, kodelokasi, qty, satuan, konversi, harga, totalharga, dlt) VALUES ('TSZ7R6-O', 'TSZ7R6', 'IZ7R6', 'L0002', -8, 'PCS', 1, 1000, 8000, '0'), ('TSZ7R6-I', 'TSZ7R6', 'IZ7R6', 'L0001', 8, 'PCS', 1, 1000, 8000, '0')")
        Dim text = PrintFromList(Of TALDEDOR.FLISTTRANSFERSTOCK)(Function(m) m.BRTRANSFERSTOCK, "kodetransfer", "TSZ7R6", Sub(l) l.CETAKBUKTITRANSFERSTOCKToolStripMenuItem.PerformClick())
        ' "8" and "8,000" are substrings, so either transfer line of the item can satisfy this
        ' check.
        HasLine(text, "BARANG Z7R6", "8", "1,000", "8,000")
        HasLine(text, "Total", "8,000")
    End Sub

    ' The shipment's three prints: the delivery slip (its invoices), the goods to prepare, per customer.
    <Fact>
    Public Sub ShipmentPrintsFromItsList()
        Start("Z7R7")
        SeedInvoice("Z7R7")
        ' A shipment with one invoice, whose total of 15500 is copied into the detail.
        TestDb.Exec("INSERT INTO trkirimheader (kodekirim, tanggal, sopir, notruk, keterangan, tanggalcreated, dlt) VALUES ('KRZ7R7', NOW(), 'SOPIR Z7R7', 'B 7 R', '', NOW(), '0')")
        TestDb.Exec("INSERT INTO trkirimdetail (kodekirim, kodesi, total, dlt) VALUES ('KRZ7R7', 'SIZ7R7', 15500, '0')")
        ' Each of the three prints reopens the list, because Rendered closes all windows after
        ' reading.
        Dim bon = PrintFromList(Of TALDEDOR.FLISTPENGIRIMAN)(Function(m) m.BRPENGIRIMAN, "Kodekirim", "KRZ7R7", Sub(l) l.CETAKNOTAKIRIMToolStripMenuItem.PerformClick())
        HasLine(bon, "SIZ7R7", "PELANGGAN Z7R7", "15,500")
        HasLine(bon, "Total", "15,500")
        Dim siap = PrintFromList(Of TALDEDOR.FLISTPENGIRIMAN)(Function(m) m.BRPENGIRIMAN, "Kodekirim", "KRZ7R7", Sub(l) l.PERSIAPANBARANGToolStripMenuItem.PerformClick())
        HasLine(siap, "BARANG Z7R7", "5", "PCS")
        HasLine(siap, "Total Qty", "5")
        Dim dist = PrintFromList(Of TALDEDOR.FLISTPENGIRIMAN)(Function(m) m.BRPENGIRIMAN, "Kodekirim", "KRZ7R7", Sub(l) l.CETAKBUKTIKIRIMBARANGPERPELANGGANToolStripMenuItem.PerformClick())
        Assert.Contains("PELANGGAN Z7R7", dist)
        ' The per-customer print shows the invoice's item line at 5 x 3000 = 15,000.
        HasLine(dist, "SIZ7R7", "BARANG Z7R7", "5", "3,000", "15,000")
        ' This total is 15,000, the goods alone, while the slip above totals 15,500 with the fee.
        HasLine(dist, "Total", "15,000")
    End Sub

    ' The DO stock of a customer for one item and location over a period, loaded then printed.
    <Fact>
    Public Sub DoBreakdownPrintsFromItsScreen()
        Start("Z7R9")
        SeedInvoice("Z7R9")
        ' The invoice is marked kb 'DO' and its line placed at L0001, the location the screen is
        ' filtered on below.
        TestDb.Exec("UPDATE trsiheader SET kb = 'DO' WHERE kodesi = 'SIZ7R9'")
        TestDb.Exec("UPDATE trsidetail SET kodelokasi = 'L0001' WHERE kodesi = 'SIZ7R9'")
        ' A DO detail row takes 3 of the same item out for the same customer and location.
        TestDb.Exec("INSERT INTO trdodetail (kodesi, tanggal, kodepelanggan, kodebarang, satuan, kodelokasi, qty, DLT) VALUES ('DOZ7R9', NOW(), 'CZ7R9', 'IZ7R9', 'PCS', 'L0001', 3, '0')")
        ' BarButtonItem25 is expected to open FJABARKANSTOCK, which the next lines look up.
        Ui.Run(Sub() App.Main.BarButtonItem25.PerformClick())
        Dim f = Ui.Get(Function() App.Main.MdiChildren.OfType(Of TALDEDOR.FJABARKANSTOCK)().FirstOrDefault())
        Assert.True(f IsNot Nothing, "FJABARKANSTOCK not opened: " & String.Join(" | ", Ui.Messages))
        ' Cleared before the print button is pressed, as PrintFromList does.
        TextDocument.LastPreviewed = Nothing
        ' The filters, load and print run in one UI call, so the grid is filled by Button3 before
        ' Button1 prints it.
        Ui.Run(Sub()
                   f.LookUpBarang.EditValue = "IZ7R9"
                   f.LookUpLokasi.EditValue = "L0001"
                   f.LookupPelanggan.EditValue = "CZ7R9"
                   ' The period runs from five days ago to today, which brackets the NOW() dates
                   ' of the seeded rows.
                   f.dttanggal.Value = Date.Today.AddDays(-5)
                   f.sampaitanggal.Value = Date.Today
                   f.Button3.PerformClick()
                   Dim gv = f.GridView1
                   f.Button1.PerformClick()
               End Sub)
        ' This print is found by the customer name, not by a document code.
        Dim text = Rendered("PELANGGAN Z7R9")
        HasLine(text, "SIZ7R9", "BARANG Z7R9", "5")
        HasLine(text, "DOZ7R9", "BARANG Z7R9", "3")
        ' In 5 comes from the invoice line and Out 3 from the DO row.
        HasLine(text, "Total Qty In", "5")
        HasLine(text, "Total Qty Out", "3")
    End Sub

    ' An RTP is printed when it is saved: the salesman's open invoices found, then SIMPAN.
    <Fact>
    Public Sub RtpPrintsWhenSavedFromItsList()
        Start("Z7R8")
        ' The salesman the RTP search selects, by name, below.
        TestDb.Exec("INSERT INTO mssales (kodesales, namasales, status, dlt) VALUES ('SLZ7R8', 'SALES Z7R8', 'AKTIF', '0')")
        SeedInvoice("Z7R8")
        TestDb.Exec("UPDATE trsiheader SET kodesales = 'SLZ7R8' WHERE kodesi = 'SIZ7R8'")
        ' The RTP list is opened from its ribbon item, then looked up among the MDI children.
        Ui.Run(Sub() App.Main.BRRTP.PerformClick())
        Dim lst = Ui.Get(Function() App.Main.MdiChildren.OfType(Of TALDEDOR.FLISTRTP)().FirstOrDefault())
        Assert.True(lst IsNot Nothing, "FLISTRTP not opened: " & String.Join(" | ", Ui.Messages))
        Dim f As TALDEDOR.RTP = Nothing
        Ui.Run(Sub()
                   ' brtambah opens the RTP editor, which is then taken from My.Forms' default
                   ' instance.
                   lst.brtambah.PerformClick()
                   f = TALDEDOR.My.MyProject.Forms.RTP
                   ' The date range from yesterday to today covers the invoice dated NOW().
                   f.dttanggal.Value = Date.Today.AddDays(-1)
                   f.sdtanggal.Value = Date.Today
                   f.CheckBox2.Checked = True
                   ' The salesman lookup is given the name, not the code SLZ7R8.
                   f.lookupsales.EditValue = "SALES Z7R8"
                   f.Button3.PerformClick()
               End Sub)
        ' The search result is awaited, so the ListView can fill after Button3 returns.
        Assert.True(Ui.WaitUntil(Function() f.ListView1.Items.Count > 0, 30), "no invoice found: " & String.Join(" | ", Ui.Messages))
        ' The RTP's own code is read from the form before saving, and Rendered must then find it
        ' in the print.
        Dim kode = Ui.Get(Function() f.txtkodertp.Text)
        TextDocument.LastPreviewed = Nothing
        ' Button1 saves the RTP, and the save renders the preview.
        Ui.Run(Sub() f.Button1.PerformClick())
        Dim text = Rendered(kode)
        HasLine(text, "SIZ7R8", "PELANGGAN Z7R8", "15,500")
        HasLine(text, "Total Tagihan", "15,500")
        ' The salesman's code, not only the name, appears on the RTP.
        Assert.Contains("SLZ7R8", text)
    End Sub

    ' From the preview the user prints: the pages go to the printer, here to a text file in the temp folder.
    <Fact>
    Public Sub PrintFromThePreviewWritesThePages()
        Start("Z7P0")
        SeedInvoice("Z7P0")
        ' The invoice is only focused here. The print click runs later on another path.
        Dim lst = Focused(Of TALDEDOR.FLISTPENJUALAN)(Function(m) m.BRPENJUALAN, "kodesi", "SIZ7P0")
        TextDocument.LastPrinted = Nothing
        ' The real preview window is turned on for this test only. The Finally block turns it off
        ' again.
        TextDocument.SuppressPreviewWindow = False
        Try
            ' The click is started from a thread-pool task. With the preview shown it does not
            ' return until the preview closes, and this thread must stay free to press the
            ' preview's buttons.
            Dim click = Task.Run(Sub() Ui.Run(Sub() lst.CETAKULANGSALESINVOICESToolStripMenuItem.PerformClick()))
            ' On timeout the message lists the open form types, whether anything was previewed,
            ' and the task's status and error.
            Assert.True(Ui.WaitUntil(Function() Application.OpenForms.OfType(Of PreviewForm)().Any(), 30), "no preview window: " & String.Join(" | ", Ui.Messages) & " forms=" & Ui.Get(Function() String.Join(",", Application.OpenForms.Cast(Of Form)().Select(Function(x) x.GetType().Name))) & " previewed=" & (TextDocument.LastPreviewed IsNot Nothing) & " task=" & click.Status.ToString() & If(click.Exception IsNot Nothing, click.Exception.InnerException.Message, ""))
            Ui.Run(Sub()
                       ' The preview's toolbar is taken as the first ToolStrip on the PreviewForm.
                       Dim bar = Application.OpenForms.OfType(Of PreviewForm)().First().Controls.OfType(Of ToolStrip)().First()
                       ' "Cetak" prints before "Tutup" closes. Closing first would remove the
                       ' toolbar and leave nothing printed.
                       bar.Items.Cast(Of ToolStripItem)().First(Function(b) b.Text = "Cetak").PerformClick()
                       bar.Items.Cast(Of ToolStripItem)().First(Function(b) b.Text = "Tutup").PerformClick()
                   End Sub)
            ' The task ends only when the preview closes. The wait is 30000 ms.
            Assert.True(click.Wait(30000), "preview not closed")
        Finally
            ' Runs even when an assertion above fails, so later tests get suppressed previews and
            ' no leftover windows.
            TextDocument.SuppressPreviewWindow = True
            CloseAll()
        End Try
        ' Printing writes the pages to LastPrintedFile. The file's text is checked like a rendered
        ' preview.
        Assert.NotNull(TextDocument.LastPrinted)
        Assert.True(IO.File.Exists(TextDocument.LastPrintedFile), "no printed file: " & TextDocument.LastPrintedFile)
        Dim text = IO.File.ReadAllText(TextDocument.LastPrintedFile)
        Assert.Contains("SIZ7P0", text)
        HasLine(text, "BARANG Z7P0", "5", "3,000", "15,000")
        ' 15,500 = 15,000 + fee 500, as on the preview.
        HasLine(text, "Total", "15,500")
    End Sub

    ' Warehouse rental: goods in, goods out and the rental invoice print when saved from their editors
    ' (reached through their lists, which have no ribbon item).
    <Fact>
    Public Sub RentalDocumentsPrintWhenSavedFromTheirEditors()
        ' Seeds item IZ7R0 and customer CZ7R0, which all three rental documents use.
        Start("Z7R0")
        ' The owner's rights on these lists (the seed has none, no menu reaches them).
        TestDb.Exec("INSERT INTO tr_form_akses (kodepengguna, MODUL, FORM, LIHAT, TAMBAH, EDIT, HAPUS, REPORT) SELECT 'U00001', 'SEWA GUDANG', 'SEWA GUDANG', 1, 1, 1, 1, 1 FROM DUAL WHERE NOT EXISTS (SELECT 1 FROM tr_form_akses WHERE kodepengguna = 'U00001' AND FORM = 'SEWA GUDANG')")
        ' Goods in: 3 x 2000 = 6000.
        TestDb.Exec("INSERT INTO trmasukbarangheader (kodemasuk, tanggaledit, total, keterangan, kodeakun, kodepelanggan) VALUES ('BMZ7R0', NOW(), 6000, 'TITIP Z7R0', '110101', 'CZ7R0')")
        TestDb.Exec("INSERT INTO trmasukbarang (ID, kodemasuk, kodebarang, qty, satuan, harga, totalharga, konversi, kodelokasi, kodeakun) VALUES ('BMZ7R0-1', 'BMZ7R0', 'IZ7R0', 3, 'PCS', 2000, 6000, 1, 'L0001', '110101')")
        ' Goods out: 2 x 2000 = 4000. Its detail below refers back to BMZ7R0.
        TestDb.Exec("INSERT INTO trkeluarbarangheader (kodekeluar, tanggaledit, total, keterangan, kodeakun, kodepelanggan) VALUES ('BKZ7R0', NOW(), 4000, 'AMBIL Z7R0', '110101', 'CZ7R0')")
        TestDb.Exec("INSERT INTO trkeluarbarang (ID, kodekeluar, kodemasuk, kodebarang, qty, satuan, harga, totalharga, konversi, kodelokasi, kodeakun) VALUES ('BKZ7R0-1', 'BKZ7R0', 'BMZ7R0', 'IZ7R0', 2, 'PCS', 2000, 4000, 1, 'L0001', '110101')")
        ' Rental invoice: subtotal 5000 + ppn 500 = total 5500.
        TestDb.Exec("INSERT INTO trinheader (kodeinvoices, tanggal, subtotal, ppn, total, keterangan, kodeakun, kodepelanggan) VALUES ('IVZ7R0', NOW(), 5000, 500, 5500, 'SEWA Z7R0', '110101', 'CZ7R0')")
        TestDb.Exec("INSERT INTO trindetail (ID, kodeinvoices, kodebarang, qty, satuan, harga, totalharga, konversi, kodelokasi, kodeakun) VALUES ('IVZ7R0-1', 'IVZ7R0', 'IZ7R0', 1, 'PCS', 5000, 5000, 1, 'L0001', '110101')")

        ' bredit opens the editor, which is reached through My.Forms' default instance, and its
        ' Button1 saves and prints.
        Dim masuk = SaveAndPrint(Of TALDEDOR.FLISTBARANGMASUK)(Function() App.Main.ShowMdi(Of TALDEDOR.FLISTBARANGMASUK)(), "kodemasuk", "BMZ7R0", Sub(l) l.bredit.PerformClick(), Sub() TALDEDOR.My.MyProject.Forms.FEDITBARANGMASUK.Button1.PerformClick())
        HasLine(masuk, "BARANG Z7R0", "3", "2,000", "6,000")
        HasLine(masuk, "Total", "6,000")
        Assert.Contains("PELANGGAN Z7R0", masuk)
        ' Same path as above, with the goods-out list and its editor.
        Dim keluar = SaveAndPrint(Of TALDEDOR.FLISTBARANGKELUAR)(Function() App.Main.ShowMdi(Of TALDEDOR.FLISTBARANGKELUAR)(), "kodekeluar", "BKZ7R0", Sub(l) l.bredit.PerformClick(), Sub() TALDEDOR.My.MyProject.Forms.FEDITBARANGKELUAR.Button1.PerformClick())
        HasLine(keluar, "BARANG Z7R0", "2", "2,000", "4,000")
        HasLine(keluar, "Total", "4,000")

        ' Same path again, with the invoice list and its editor.
        Dim sewa = SaveAndPrint(Of TALDEDOR.FLISTINVOICES)(Function() App.Main.ShowMdi(Of TALDEDOR.FLISTINVOICES)(), "kodeinvoices", "IVZ7R0", Sub(l) l.bredit.PerformClick(), Sub() TALDEDOR.My.MyProject.Forms.FINVOICESSEWA.Button1.PerformClick())
        HasLine(sewa, "BARANG Z7R0", "1", "5,000", "5,000")
        ' The total 5,500 includes the 500 of ppn on top of the 5,000 line.
        HasLine(sewa, "Total", "5,500")
        Assert.Contains("PELANGGAN Z7R0", sewa)
    End Sub

    ' Shows a list that no ribbon item opens (Form1.ShowMdi), focuses the document, opens its editor and saves it.
    Private Shared Function SaveAndPrint(Of T As Form)(list As Func(Of T), col As String, code As String, edit As Action(Of T), save As Action) As String
        ' The list is shown, the row focused and the editor opened in one UI call, so the editor
        ' acts on the focused document.
        Ui.Run(Sub()
                   Dim lst = list()
                   FocusRow(lst, col, code)
                   edit(lst)
               End Sub)
        ' Cleared after the editor is open and before the save, so only the save's preview is
        ' read.
        TextDocument.LastPreviewed = Nothing
        Ui.Run(save)
        ' Rendered fails unless the saved document's code appears in the print.
        Return Rendered(code)
    End Function
End Class
