Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraPrinting

' Jobs reached from the ribbon: purchase invoices and orders (list -> TAMBAH/EDIT -> editor),
' the stock opname and the stock screen's menus; and the line and total rules the purchase editor rests on.
Public Class PurchaseTests
    Implements IDisposable

    ' After each test the forms it opened are closed (their close questions answered Yes).
    Public Sub Dispose() Implements IDisposable.Dispose
    End Sub

    ' A supplier S<k> and two items: B<k>A taxed, by PCS (barcode <k>A1, 1000) or BOX of 12 (barcode <k>A2,
    ' 11000); B<k>B untaxed, PCS only (barcode <k>B1, 2000).
    Private Shared Sub Seed(k As String)
        ' The supplier code is "S" plus the key, so Seed("P1") writes SP1, the value each test
        ' later puts into lookupsupplier; every seeded row is written with DLT '0'.
        TestDb.Exec("INSERT INTO mssupplier (kodesupplier, namasupplier, alamat, aktif, DLT) VALUES (@p0, @p1, 'JL. SATU', 'AKTIF', '0')", "S" & k, "SUPPLIER " & k)
        ' Each entry holds code, name, purchase price and PPN flag. For k = "P1" that gives BP1A
        ' (SABUN P1, 1000, taxed "Y") and BP1B (SAMPO P1, 2000, untaxed "N").
        For Each b In {New Object() {"B" & k & "A", "SABUN " & k, 1000, "Y"}, New Object() {"B" & k & "B", "SAMPO " & k, 2000, "N"}}
            ' The barcode is the key, then the item code's last letter, then "1": for BP1A with k
            ' = "P1" that is "P1" & "A" & "1" = "P1A1". The selling price HJ is always the
            ' purchase price times 1.5.
            TestDb.Exec("INSERT INTO msbarang (kodebarang, namabarang, satuan, HB, HJ, ppn, aktif, DLT, kodeakunpersediaan, kodeakunhpp, kodeakunpenjualan, barcode) VALUES (@p0, @p1, 'PCS', @p2, @p2 * 1.5, @p3, 'AKTIF', '0', '110301', '510101', '410101', @p4)", b(0), b(1), b(2), b(3), k & CStr(b(0)).Substring(CStr(b(0)).Length - 1) & "1")
            ' The base-unit row of msbarangkonversi takes the item code as its ID, factor 1 and
            ' the same price and barcode as msbarang, so each item has one PCS row.
            TestDb.Exec("INSERT INTO msbarangkonversi (ID, kodebarang, satuan, konversi, hbkonversi, hjkonversi, barcode, DLT) VALUES (@p0, @p0, 'PCS', 1, @p1, @p1 * 1.5, @p2, '0')", b(0), b(2), k & CStr(b(0)).Substring(CStr(b(0)).Length - 1) & "1")
        Next
        ' Only item A gets a second unit. The BOX factor is 12 at 11000, which is less than 12 x
        ' 1000, and its barcode is key & "A2" (P1A2 in the first test, P6A2 in the stock-screen
        ' test).
        TestDb.Exec("INSERT INTO msbarangkonversi (ID, kodebarang, satuan, konversi, hbkonversi, hjkonversi, barcode, DLT) VALUES (@p0, @p1, 'BOX', 12, 11000, 17000, @p2, '0')", "B" & k & "A-BOX", "B" & k & "A", k & "A2")
    End Sub

    ' Owner logged in, PPN 11% added on top (the setting Koneksi.saveMsppn writes), the test's data seeded.
    Private Shared Sub Start(k As String)
        ' The application is opened before anything else, since the waits below read its main
        ' window.
        App.Open()
        ' The main window shows FLOGIN from its Load; wait for it (or for a login already made) before logging in.
        Ui.WaitUntil(Function() App.Main.HAKAKSES.Caption = "OWNER" OrElse (TALDEDOR.My.MyProject.Forms.m_FLOGIN IsNot Nothing AndAlso TALDEDOR.My.MyProject.Forms.FLOGIN.Visible), 30)
        ' The login runs only after the wait above, so it meets either the visible FLOGIN or an
        ' owner session already in place.
        App.LoginAsOwner()
        ' Forms left by the login or by an earlier test are closed before the test starts from an
        ' empty MDI area.
        CloseAll()
        ' If a child survives CloseAll, the failure lists their names and every message shown so
        ' far, which tells which close question kept it open.
        Assert.True(Ui.Get(Function() App.Main.MdiChildren.Length = 0), "forms left open: " & Ui.Get(Function() String.Join(",", App.Main.MdiChildren.Select(Function(x) x.Name))) & " | " & String.Join(" | ", Ui.Messages))
        ' Seeding comes after the login and cleanup, so the test's rows exist before any list form
        ' reads the database.
        Seed(k)
        ' saveMsppn runs on the UI thread. The first test later finds "EKSCLUSIVE" stored as the
        ' invoice's metodeppn, and its 11 gives the 2420 tax on 22000 there.
        Ui.Run(Sub() TALDEDOR.Koneksi.saveMsppn(11D, "EKSCLUSIVE"))
        ' Messages raised by start-up and by the PPN save are dropped, so each assertion on
        ' Ui.Messages only sees what the test's own steps produced.
        Ui.ClearMessages()
    End Sub

    ' The ribbon item is read on the UI thread: My.Forms (App.Main) gives each thread its own instances.
    Private Shared Function OpenList(Of T As Form)(item As Func(Of TALDEDOR.Form1, DevExpress.XtraBars.BarItem)) As T
        ' The selector gets App.Main inside Ui.Run, so the BarItem comes from the UI thread's own
        ' instance of the main window.
        Ui.Run(Sub() item(App.Main).PerformClick())
        ' The first MDI child of the requested type is taken; FirstOrDefault gives Nothing when
        ' the click opened none.
        Dim f = Ui.Get(Function() App.Main.MdiChildren.OfType(Of T)().FirstOrDefault())
        ' On failure the message shows the access caption, the KODE caption, the MDI children,
        ' every open form and the collected messages, which is enough to tell a refused access
        ' from a form opened outside the MDI area.
        Assert.True(f IsNot Nothing, "not opened: hak=[" & Ui.Get(Function() App.Main.HAKAKSES.Caption) & "] kode=" & Ui.Get(Function() App.Main.KODE.Caption) & " children=" & Ui.Get(Function() String.Join(",", App.Main.MdiChildren.Select(Function(x) x.Name))) & " open=" & Ui.Get(Function() String.Join(",", Application.OpenForms.Cast(Of Form).Select(Function(x) x.Name))) & " msgs=" & String.Join("|", Ui.Messages))
        Return f
    End Function

    ' Raises what a click or key press in the grid raises: the form's own (private) handler or the control's On... method.
    Private Shared Sub Raise(target As Object, method As String, ParamArray args As Object())
        ' GetMethod finds the member by name among instance members, public or not. A missing name
        ' yields Nothing and Invoke then fails. An overloaded name throws AmbiguousMatchException.
        ' An exception inside the handler arrives wrapped in TargetInvocationException.
        target.GetType().GetMethod(method, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public).Invoke(target, args)
    End Sub

    ''' <summary>
    ''' Row handles 0 to DataRowCount - 1 are read, so the new-item row is left out.
    ''' </summary>
    Private Shared Function Rows(gv As GridView) As String
        ' Each row becomes nine cell texts joined by commas, and rows are joined by " / ". A
        ' Nothing cell becomes an empty text. The return test compares this exact text
        ' ("BP7B,3,PCS,1.000,2000,0,6000,N,0"), so the column order here matters.
        Return String.Join(" / ", Enumerable.Range(0, gv.DataRowCount).Select(Function(i) String.Join(",", {"KodeBarang", "Qty", "Satuan", "Konversi", "HargaSatuan", "Disk1", "HargaTotal", "PPN", "PajakDetail"}.Select(Function(c) Convert.ToString(gv.GetRowCellValue(i, c))))))
    End Function

    Private Shared Function D(v As Object) As Decimal
        ' Both Nothing and DBNull read as 0, so an empty cell or a query with no rows compares as
        ' zero. Any other value must convert to Decimal or the call throws.
        Return If(v Is Nothing OrElse IsDBNull(v), 0D, Convert.ToDecimal(v))
    End Function

    ' Focuses the list row whose column holds the value.
    Private Shared Sub FocusRow(gv As GridView, col As String, value As String)
        ' The search is linear over data rows and compares the cell's text ordinally without case,
        ' so "bp6a" would also match BP6A.
        For i = 0 To gv.DataRowCount - 1
            ' The first matching row gets focus and the method returns at once, so with duplicate
            ' values the earliest row wins.
            If String.Equals(Convert.ToString(gv.GetRowCellValue(i, col)), value, StringComparison.OrdinalIgnoreCase) Then gv.FocusedRowHandle = i : Return
        Next
        ' Reaching this line means no row matched. The exception carries the value, which turns a
        ' missing list entry into a clear test failure.
        Throw New Exception(value & " not listed")
    End Sub

    ' Under Mono, Application.OpenForms leaves out MDI children, so those are taken from the main window.
    Private Shared Sub CloseAll()
        Ui.Run(Sub()
                   ' MDI children and the other open forms are merged and Distinct drops a form
                   ' found in both. ToList takes a snapshot, because each Close changes the
                   ' collections being read.
                   Dim forms = App.Main.MdiChildren.Concat(Application.OpenForms.Cast(Of Form)().Where(Function(x) x IsNot App.Main)).Distinct().ToList()
                   For Each f In forms
                       ' Each Close goes through the form's own closing handler, so a form whose
                       ' close question is not answered Yes stays open; Start's assertion then
                       ' reports it.
                       f.Close()
                   Next
               End Sub)
    End Sub

    ''' <summary>
    ''' The test saves a mixed-unit invoice through the editor, checks header, lines, FIFO layers
    ''' and journal in the database, then reopens and prints it.
    ''' </summary>
    <Fact>
    Public Sub PurchaseInvoiceOfTwoLinesIsSavedWithStockAndJournal()
        Start("P1")
        Dim lst = OpenList(Of TALDEDOR.FLISTPEMBELIAN)(Function(m) m.BRPEMBELIAN)
        Dim kode As String = Nothing
        Ui.Run(Sub()
                   lst.brtambah.PerformClick()
                   Dim f = TALDEDOR.My.MyProject.Forms.FPembelianEdit
                   ' The number is read right after TAMBAH, before SIMPAN, and the later queries
                   ' use it as the invoice key.
                   kode = f.txtkodepo.Text
                   f.lookupsupplier.EditValue = "SP1"
                   Dim gv = f.GridView1
                   gv.AddNewRow()
                   ' Scanning the BOX barcode fills item, unit BOX and factor 12 in one step,
                   ' which the stored line "BP1A 2 BOX 12" later confirms.
                   gv.SetRowCellValue(gv.FocusedRowHandle, f.CLBarcode, "P1A2")   ' the BOX of item A, scanned
                   ' Row 0 is addressed directly because the scan has already committed that line
                   ' and moved focus to a new one.
                   gv.SetRowCellValue(0, f.CLQty, 2D)
                   Dim h = gv.FocusedRowHandle                                    ' the scan left a new line focused
                   ' Item B is entered by its code into the name column, whose editor resolves the
                   ' code to the item.
                   gv.SetRowCellValue(h, f.CLNamaBarang, "BP1B")                  ' item B picked by code
                   gv.SetRowCellValue(h, f.CLQty, 3D)
                   ' 3 PCS x 2000 = 6000, less 10% gives 5400; item B is untaxed, so it adds no
                   ' PPN.
                   gv.SetRowCellValue(h, f.CLDisk1, 10D)
                   gv.UpdateCurrentRow()
                   ' The failure text also shows the line cells and the current PPN method and
                   ' base, which separates a rule error from a setting error.
                   Assert.True(29820D = D(f.txttotalakhir.EditValue), Rows(gv) & " total " & D(f.txttotalakhir.EditValue) & " " & TALDEDOR.Koneksi.metodeppn & TALDEDOR.Koneksi.dasarppn)   ' 22000 + 2420 PPN + 5400
                   ' SimpleButton1 is SIMPAN; its confirmation is the "Data pembelian tersimpan."
                   ' message asserted below.
                   f.SimpleButton1.PerformClick()
               End Sub)
        Assert.StartsWith("PI", kode)
        Assert.Contains("Data pembelian tersimpan.", Ui.Messages)
        ' Subtotal 27400 = 22000 + 5400 with no tax; pajak holds the 2420 from item A alone; netto
        ' is 27400 + 2420 = 29820.
        Assert.Equal("SP1|27400|2420|29820|EKSCLUSIVE", TestDb.Scalar("SELECT CONCAT_WS('|', kodesupplier, CAST(subtotal AS DOUBLE), CAST(pajak AS DOUBLE), CAST(netto AS DOUBLE), metodeppn) FROM trpiheader WHERE kodepi=@p0", kode))
        ' The lines come back in urutan order with their own unit and factor; only the BOX line
        ' carries tax, 22000 x 11% = 2420.
        Assert.Equal("BP1A 2 BOX 12 22000 2420;BP1B 3 PCS 1 5400 0", TestDb.Scalar("SELECT GROUP_CONCAT(CONCAT_WS(' ', kodebarang, CAST(qty AS DOUBLE), satuan, CAST(konversi AS DOUBLE), CAST(hargatotal AS DOUBLE), CAST(pajakdetail AS DOUBLE)) ORDER BY urutan SEPARATOR ';') FROM trpidetail WHERE kodepi=@p0", kode))
        ' Stock in base units at cost without the added tax: 24 PCS at 22000/24, 3 PCS at 1800.
        Assert.Equal("BP1A 24 916.67 L0001;BP1B 3 1800 L0001", TestDb.Scalar("SELECT GROUP_CONCAT(CONCAT_WS(' ', kodebarang, CAST(qty_sisa AS DOUBLE), CAST(ROUND(hpp_unit,2) AS DOUBLE), kodelokasi) ORDER BY kodebarang SEPARATOR ';') FROM trfifo_layer WHERE source_type='PEMBELIAN' AND source_no=@p0", kode))
        ' Journal: stock 27400 and input tax 2420 debited, the payable 29820 credited.
        Assert.Equal("110301 27400 0;110401 2420 0;210101 0 29820", TestDb.Scalar("SELECT GROUP_CONCAT(CONCAT_WS(' ', kodeakun, CAST(ROUND(SUM_D,2) AS DOUBLE), CAST(ROUND(SUM_K,2) AS DOUBLE)) ORDER BY kodeakun SEPARATOR ';') FROM (SELECT kodeakun, SUM(SALDOD) AS SUM_D, SUM(SALDOK) AS SUM_K FROM vwakunjurnalbfexport WHERE kodeph=@p0 AND (SALDOD<>0 OR SALDOK<>0) GROUP BY kodeakun) j", kode))

        ' Listed, reopened through EDIT with its two lines, and printed from the editor.
        Ui.Run(Sub()
                   ' The saved invoice must appear in the list, or FocusRow throws; EDIT then
                   ' opens the focused one.
                   FocusRow(lst.GridView1, "KodePi", kode)
                   lst.bredit.PerformClick()
                   Dim f = TALDEDOR.My.MyProject.Forms.FPembelianEdit
                   Assert.Equal(kode, f.txtkodepo.Text)
                   ' Both lines come back from the database, not only the header.
                   Assert.Equal(2, f.GridView1.DataRowCount)
                   ' The total is computed again from the loaded lines and must match the saved
                   ' netto.
                   Assert.Equal(29820D, D(f.txttotalakhir.EditValue))
                   ' The last preview is cleared, so the wait below only succeeds on a document
                   ' this CETAK produced.
                   TextDocument.LastPreviewed = Nothing
                   f.SimpleButton3.PerformClick()
               End Sub)
        ' The print appears asynchronously, so the test polls with a limit of 30 instead of
        ' reading it at once.
        Assert.True(Ui.WaitUntil(Function() TextDocument.LastPreviewed IsNot Nothing, 30), "CETAK rendered nothing")
        Dim text = TextDocument.LastPreviewed.GetText()
        Assert.Contains(kode, text)
        ' Both item names must be printed, which shows the document covers every line and not just
        ' the first.
        Assert.Contains("SABUN P1", text)
        Assert.Contains("SAMPO P1", text)
    End Sub

    ''' <summary>
    ''' The test saves an order, prints it, and turns it into an invoice from the order list.
    ''' </summary>
    <Fact>
    Public Sub PurchaseOrderBecomesAnInvoiceThroughKePembelian()
        Start("P2")
        Dim lst = OpenList(Of TALDEDOR.FLISTORDERPEMBELIAN)(Function(m) m.BRORDERPEMBELIAN)
        Dim kodePo As String = Nothing
        Ui.Run(Sub()
                   lst.brtambah.PerformClick()
                   Dim f = TALDEDOR.My.MyProject.Forms.FOrderPembelianEdit
                   kodePo = f.txtkodepo.Text
                   f.lookupsupplier.EditValue = "SP2"
                   Dim gv = f.GridView1
                   gv.AddNewRow()
                   ' P2A1 is the PCS barcode of item A, so 5 of them cost 5 x 1000 = 5000.
                   gv.SetRowCellValue(gv.FocusedRowHandle, f.CLBarcode, "P2A1")
                   gv.SetRowCellValue(0, f.CLQty, 5D)
                   Dim h = gv.FocusedRowHandle
                   gv.SetRowCellValue(h, f.CLNamaBarang, "BP2B")
                   ' The price typed by hand (2500) replaces item B's list price of 2000; the
                   ' quantity stays at its default of 1, as the stored "BP2B 1 2500" shows.
                   gv.SetRowCellValue(h, f.CLHargaSatuan, 2500D)
                   gv.UpdateCurrentRow()
                   ' 5000 + 2500 = 7500; neither tax nor a header cut enters an order's subtotal
                   ' here.
                   Assert.Equal(7500D, D(f.txtsubtotal.EditValue))
                   f.SimpleButton1.PerformClick()
               End Sub)
        Assert.Equal("SP2|7500", TestDb.Scalar("SELECT CONCAT_WS('|', kodesupplier, CAST(subtotal AS DOUBLE)) FROM trpoheader WHERE kodepo=@p0", kodePo))
        ' Each of the two lines is stored as its own detail row.
        Assert.Equal(2L, CLng(TestDb.Scalar("SELECT COUNT(*) FROM trpodetail WHERE kodepo=@p0", kodePo)))

        ' The order's CETAK prints it; then the list's KE PEMBELIAN hands it to the invoice editor.
        Ui.Run(Sub()
                   Dim f = TALDEDOR.My.MyProject.Forms.FOrderPembelianEdit
                   ' The saved order's code is put back into the box, so CETAK prints that order
                   ' whatever the box showed after SIMPAN.
                   f.txtkodepo.Text = kodePo
                   TextDocument.LastPreviewed = Nothing
                   f.SimpleButton3.PerformClick()
               End Sub)
        Assert.True(Ui.WaitUntil(Function() TextDocument.LastPreviewed IsNot Nothing, 30), "order CETAK rendered nothing")
        Assert.Contains("SAMPO P2", TextDocument.LastPreviewed.GetText())
        Ui.Run(Sub()
                   ' The order editor is closed before the list's menu is used, so KE PEMBELIAN
                   ' works from the list and not from an open editor.
                   TALDEDOR.My.MyProject.Forms.FOrderPembelianEdit.Close()
                   FocusRow(lst.GridView1, "kodepo", kodePo)
                   lst.KEPEMBELIANToolStripMenuItem.PerformClick()
               End Sub)
        Ui.Run(Sub()
                   Dim pi = TALDEDOR.My.MyProject.Forms.FPembelianEdit
                   ' The invoice editor takes the order's number as its own code, so the invoice
                   ' is saved under kodePo.
                   Assert.Equal(kodePo, pi.txtkodepo.Text)
                   Assert.Equal("SP2", Convert.ToString(pi.lookupsupplier.EditValue))
                   ' Both order lines carry over to the invoice.
                   Assert.Equal(2, pi.GridView1.DataRowCount)
                   pi.SimpleButton1.PerformClick()
               End Sub)
        Assert.True(Ui.Messages.Contains("Data pembelian tersimpan."), String.Join(" | ", Ui.Messages))
        ' The invoice lines keep the order's quantities and totals: 5 x 1000 = 5000 for A and 1 x
        ' 2500 for B.
        Assert.Equal("BP2A 5 5000;BP2B 1 2500", TestDb.Scalar("SELECT GROUP_CONCAT(CONCAT_WS(' ', kodebarang, CAST(qty AS DOUBLE), CAST(hargatotal AS DOUBLE)) ORDER BY urutan SEPARATOR ';') FROM trpidetail WHERE kodepi=@p0", kodePo))
        ' The invoice posts 5 + 1 = 6 base units into FIFO.
        Assert.Equal(6D, D(TestDb.Scalar("SELECT SUM(qty_awal) FROM trfifo_layer WHERE source_type='PEMBELIAN' AND source_no=@p0", kodePo)))
    End Sub

    ' Line total = qty x price less compounding percent discounts less the flat cut; PPN added on top or taken
    ' out of the line as the method says; untaxed items carry none; header cut and other costs move the total.
    <Fact>
    Public Sub LineTotalFollowsDiscountsAndTaxMethod()
        Start("P3")
        Dim lst = OpenList(Of TALDEDOR.FLISTPEMBELIAN)(Function(m) m.BRPEMBELIAN)
        Ui.Run(Sub()
                   lst.brtambah.PerformClick()
                   Dim f = TALDEDOR.My.MyProject.Forms.FPembelianEdit
                   Dim gv = f.GridView1
                   gv.AddNewRow()
                   ' BP3A is the taxed item, priced at 1000 per PCS.
                   gv.SetRowCellValue(0, f.CLNamaBarang, "BP3A")
                   gv.SetRowCellValue(0, f.CLQty, 10D)
                   gv.SetRowCellValue(0, f.CLDisk1, 10D)
                   gv.SetRowCellValue(0, f.CLDisk2, 5D)
                   gv.SetRowCellValue(0, f.CLPotongan, 50D)
                   ' 10 x 1000 = 10000; less 10% gives 9000; less 5% of 9000 gives 8550; less the
                   ' flat 50 gives 8500.
                   Assert.Equal(8500D, D(gv.GetRowCellValue(0, "HargaTotal")))      ' 10000 -10% -5% -50
                   ' Added on top, PPN is 11% of the line total: 8500 x 0.11 = 935.
                   Assert.Equal(935D, Math.Round(D(gv.GetRowCellValue(0, "PajakDetail")), 2))
                   f.txtpotongan.EditValue = 500D
                   f.txtbiayalain.EditValue = 100D
                   Assert.Equal(9035D, D(f.txttotalakhir.EditValue))               ' 8500 - 500 + 935 + 100

                   ' The method combo is looked up by name through the whole control tree, and
                   ' setting it recalculates the lines at once.
                   DirectCast(f.Controls.Find("cbometodeppn", True)(0), DevExpress.XtraEditors.ComboBoxEdit).EditValue = "INCLUSIVE"
                   Assert.Equal(842.34D, Math.Round(D(gv.GetRowCellValue(0, "PajakDetail")), 2))   ' 8500 x 11/111
                   ' Taken out of the line, the subtotal is the line less its tax: 8500 - 842.34 =
                   ' 7657.66.
                   Assert.Equal(7657.66D, Math.Round(D(f.txtsubtotal.EditValue), 2))
                   ' 7657.66 - 500 cut + 842.34 PPN + 100 other cost = 8100; the header cut and
                   ' other cost stay as they were.
                   Assert.Equal(8100D, Math.Round(D(f.txttotalakhir.EditValue), 2))

                   gv.AddNewRow()
                   gv.SetRowCellValue(1, f.CLNamaBarang, "BP3B")
                   gv.SetRowCellValue(1, f.CLQty, 2D)
                   ' BP3B is untaxed, so its line carries no PPN under either method.
                   Assert.Equal(0D, D(gv.GetRowCellValue(1, "PajakDetail")))
                   ' 2 x 2000 = 4000 is added untaxed: 8100 + 4000 = 12100.
                   Assert.Equal(12100D, Math.Round(D(f.txttotalakhir.EditValue), 2))
               End Sub)
    End Sub

    ' The delete button asks first: No keeps the line, Yes removes it and the totals follow.
    <Fact>
    Public Sub DeletedLineRecomputesTotal()
        Start("P4")
        Dim lst = OpenList(Of TALDEDOR.FLISTPEMBELIAN)(Function(m) m.BRPEMBELIAN)
        Ui.Run(Sub()
                   lst.brtambah.PerformClick()
                   Dim f = TALDEDOR.My.MyProject.Forms.FPembelianEdit
                   Dim gv = f.GridView1
                   ' The same item is added three times and each line stays separate; the quantity
                   ' is left at its default.
                   For Each kb In {"BP4B", "BP4B", "BP4B"}
                       gv.AddNewRow()
                       gv.SetRowCellValue(gv.FocusedRowHandle, f.CLNamaBarang, kb)
                       gv.UpdateCurrentRow()
                   Next
                   ' Three lines at 2000 each give 6000, so the default quantity is 1.
                   Assert.True(6000D = D(f.txttotalakhir.EditValue), Rows(gv) & " total " & D(f.txttotalakhir.EditValue))
               End Sub)
        ' Only the next question gets No. The second delete's question gets the harness's usual
        ' Yes, which is why the second Raise removes the row.
        Ui.AnswerNext(DialogResult.No)
        Ui.Run(Sub()
                   Dim f = TALDEDOR.My.MyProject.Forms.FPembelianEdit
                   ' Row handle 2 is the third line, the one both delete clicks act on.
                   f.GridView1.FocusedRowHandle = 2
                   ' The click handler is private, so it is raised by reflection with the button
                   ' editor as sender.
                   Raise(f, "RepositoryItemButtonEdit3_Click", f.RepositoryItemButtonEdit3, EventArgs.Empty)
                   Assert.Equal(3, f.GridView1.DataRowCount)
                   Raise(f, "RepositoryItemButtonEdit3_Click", f.RepositoryItemButtonEdit3, EventArgs.Empty)
                   Assert.Equal(2, f.GridView1.DataRowCount)
                   Assert.Equal(4000D, D(f.txttotalakhir.EditValue))
                   ' The item count label follows the removal along with the total.
                   Assert.Equal("Jumlah Item : 2", f.lbljumlahitem.Text)
               End Sub)
        ' Both clicks asked before acting, and each question names the focused line's item.
        Assert.Equal(2, Ui.Messages.Where(Function(m) m.StartsWith("Yakin Hapus SAMPO P4")).Count())
    End Sub

    ' Job: PEMBELIAN -> TAMBAH — the item cell's drop-down shows each item's code and name beside its unit, price,
    ' PPN and stock (PilihBarang hides KodeBarang/NamaBarang and captions kodebarang/namabarang).
    <Fact>
    Public Sub ItemLookupShowsCodeAndName()
        Start("PE")
        Dim lst = OpenList(Of TALDEDOR.FLISTPEMBELIAN)(Function(m) m.BRPEMBELIAN)
        Ui.Run(Sub()
                   lst.brtambah.PerformClick()
                   Dim f = TALDEDOR.My.MyProject.Forms.FPembelianEdit
                   ' The item column's editor is a lookup whose column list decides what the
                   ' drop-down shows.
                   Dim item = DirectCast(f.CLNamaBarang.ColumnEdit, DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit)
                   ' Only visible columns are read, in their order, so hidden key columns do not
                   ' count, and the captions must be these exact texts.
                   Assert.Equal("Kode Barang,Nama Barang,Satuan,Harga,PPN,Qty", String.Join(",", item.Columns.Where(Function(c) c.Visible).Select(Function(c) c.Caption)))
               End Sub)
    End Sub

    <Fact>
    Public Sub OpnameIsSavedAndItsDifferencePosted()
        Start("P5")
        Dim lst = OpenList(Of TALDEDOR.FLISTOPNAME)(Function(m) m.BROPNAME)
        Dim kode As String = Nothing
        Ui.Run(Sub()
                   ' TAMBAH gets its own UI call, and the form is used in a later call, after it
                   ' has been shown and has opened its first line.
                   lst.brtambah.PerformClick()
               End Sub)
        ' The form opens an empty line for the first scan once it is shown.
        Ui.Run(Sub()
                   Dim f = TALDEDOR.My.MyProject.Forms.FEDITOPNAME
                   kode = f.txtkodepo.Text
                   ' TAMBAH STOCK counts stock in, so the saved count adds a layer instead of
                   ' taking one.
                   f.ComboBox1.EditValue = "TAMBAH STOCK"
                   Dim gv = f.GridView1
                   ' Cells are set by column name; P5B1 is item B's PCS barcode, priced 2000.
                   gv.SetRowCellValue(0, "barcode", "P5B1")
                   gv.SetRowCellValue(0, "qty", 7D)
                   ' Button1 saves; the posting runs in BackgroundWorker1, so its results are
                   ' awaited below.
                   f.Button1.PerformClick()
               End Sub)
        ' Success needs both a layer row for this count and an idle worker, so the checks below
        ' never read a half-finished posting.
        Assert.True(Ui.WaitUntil(Function() TestDb.Scalar("SELECT COUNT(*) FROM trfifo_layer WHERE source_no=@p0", kode).ToString() <> "0" AndAlso Not TALDEDOR.My.MyProject.Forms.FEDITOPNAME.BackgroundWorker1.IsBusy, 60), String.Join(" | ", Ui.Messages))
        Assert.StartsWith("OP", kode)
        ' 7 x 2000 = 14000 is stored as the count's total.
        Assert.Equal("TAMBAH STOCK|14000", TestDb.Scalar("SELECT CONCAT_WS('|', stock, CAST(total AS DOUBLE)) FROM tropnameheader WHERE kodeopname=@p0", kode))
        Assert.Equal("BP5B 7 2000 14000 L0001", TestDb.Scalar("SELECT CONCAT_WS(' ', kodebarang, CAST(qty AS DOUBLE), CAST(harga AS DOUBLE), CAST(totalharga AS DOUBLE), kodelokasi) FROM tropnamedetail WHERE kodeopname=@p0", kode))
        ' The count opens its own FIFO layer at the item's price, with all 7 still unused.
        Assert.Equal("OPNAME 7 2000", TestDb.Scalar("SELECT CONCAT_WS(' ', source_type, CAST(qty_sisa AS DOUBLE), CAST(ROUND(hpp_unit,2) AS DOUBLE)) FROM trfifo_layer WHERE source_no=@p0", kode))
        ' Net movement is 7 in: inflow less outflow for this count.
        Assert.Equal(7D, D(TestDb.Scalar("SELECT SUM(qty_in) - SUM(qty_out) FROM trstock_movement WHERE transaksi_type='OPNAME' AND transaksi_no=@p0", kode)))
        ' Debits less credits is 0, so the count's journal balances.
        Assert.Equal(0D, D(TestDb.Scalar("SELECT SUM(SALDOD) - SUM(SALDOK) FROM vwakunjurnalbfexport WHERE kodeph=@p0", kode)))
        ' The form is ready for the next count and the list shows the saved one.
        Assert.NotEqual(kode, Ui.Get(Function() TALDEDOR.My.MyProject.Forms.FEDITOPNAME.txtkodepo.Text))
        ' FocusRow throws if the count is missing, so this line alone checks the list.
        Ui.Run(Sub() FocusRow(lst.GridView1, "kodeopname", kode))
    End Sub

    ' A count taking 2 PCS of an item without stock makes and uses its own OPNAME-INIT layer; EDIT and save again
    ' posts it anew, and HAPUS deletes it, instead of calling that layer used by another transaction.
    <Fact>
    Public Sub OpnameThatUsedItsOwnInitLayerCanBeSavedAgain()
        Start("PJ")
        Dim lst = OpenList(Of TALDEDOR.FLISTOPNAME)(Function(m) m.BROPNAME)
        Dim kode As String = Nothing
        Ui.Run(Sub() lst.brtambah.PerformClick())
        Ui.Run(Sub()
                   Dim f = TALDEDOR.My.MyProject.Forms.FEDITOPNAME
                   kode = f.txtkodepo.Text
                   ' KURANG STOCK takes stock out, and item B has none seeded, so the 2 PCS need a
                   ' layer made for the purpose.
                   f.ComboBox1.EditValue = "KURANG STOCK"
                   f.GridView1.SetRowCellValue(0, "barcode", "PJB1")
                   f.GridView1.SetRowCellValue(0, "qty", 2D)
                   f.Button1.PerformClick()
               End Sub)
        ' The text joins the layer id and the amount left, so a new layer or a changed remainder
        ' both change it.
        Dim layer = "SELECT CONCAT_WS(' ', layer_id, CAST(qty_sisa AS DOUBLE)) FROM trfifo_layer WHERE source_type='OPNAME-INIT' AND source_no=@p0"
        ' The save's closing message is answered first: while it is up the form cannot close.
        Assert.True(Ui.WaitUntil(Function() TestDb.Scalar(layer, kode) IsNot Nothing AndAlso Not TALDEDOR.My.MyProject.Forms.FEDITOPNAME.BackgroundWorker1.IsBusy AndAlso Ui.Messages.Exists(Function(m) m.Contains("Item tersimpan")), 60), String.Join(" | ", Ui.Messages))
        ' The first posting's layer is kept as a text, to tell when the second save has replaced
        ' it.
        Dim first = CStr(TestDb.Scalar(layer, kode))
        ' The editor is closed before EDIT, since the list reopens the count in the same form.
        Ui.Run(Sub() TALDEDOR.My.MyProject.Forms.FEDITOPNAME.Close())
        Assert.True(Listed(lst.GridView1, "kodeopname", kode), kode & " not listed")
        Ui.Run(Sub() lst.bredit.PerformClick())
        ' EDIT loads asynchronously; the wait ends when the count's item appears on the first
        ' line.
        Assert.True(Ui.WaitUntil(Function() Convert.ToString(TALDEDOR.My.MyProject.Forms.FEDITOPNAME.GridView1.GetRowCellValue(0, "kodebarang")) = "BPJB"), String.Join(" | ", Ui.Messages))
        Ui.Run(Sub() TALDEDOR.My.MyProject.Forms.FEDITOPNAME.Button1.PerformClick())
        ' The text must differ from the first, which shows the repost made its layer anew instead
        ' of failing on the old one.
        Assert.True(Ui.WaitUntil(Function() CStr(TestDb.Scalar(layer, kode)) <> first AndAlso Not TALDEDOR.My.MyProject.Forms.FEDITOPNAME.BackgroundWorker1.IsBusy, 60), String.Join(" | ", Ui.Messages))
        ' The new layer ends at 0 left: it is made for the 2 PCS and all 2 are taken at once.
        Assert.EndsWith(" 0", CStr(TestDb.Scalar(layer, kode)))
        ' Only 2 PCS are recorded as consumed after the second save, so the first posting's
        ' consumption does not remain beside the new one.
        Assert.Equal(2D, D(TestDb.Scalar("SELECT SUM(qty_pakai) FROM trfifo_consumption WHERE out_type='OPNAME' AND out_no=@p0", kode)))
        ' HAPUS (answered Yes) removes it with its layer.
        Assert.True(Listed(lst.GridView1, "kodeopname", kode), kode & " not listed")
        ' HAPUS acts on the list's focused row, the count just checked.
        Ui.Run(Sub() lst.brhapus.PerformClick())
        ' Both counts are added, so the assertion fails if either the layer or the header
        ' survives.
        Assert.Equal(0D, D(TestDb.Scalar("SELECT COUNT(*) FROM trfifo_layer WHERE source_no=@p0", kode)) + D(TestDb.Scalar("SELECT COUNT(*) FROM tropnameheader WHERE kodeopname=@p0", kode)))
    End Sub

    <Fact>
    Public Sub StockScreenMenusDoTheirWork()
        ' The test checks the stock screen's repair and report menus against one purchase and one
        ' planted orphan layer.
        Start("P6")
        ' Stock to work on: a purchase of 4 BOX of item A, entered through the invoice editor.
        Dim kodePi As String = Nothing
        Dim lstPi = OpenList(Of TALDEDOR.FLISTPEMBELIAN)(Function(m) m.BRPEMBELIAN)
        Ui.Run(Sub()
                   lstPi.brtambah.PerformClick()
                   Dim f = TALDEDOR.My.MyProject.Forms.FPembelianEdit
                   kodePi = f.txtkodepo.Text
                   f.lookupsupplier.EditValue = "SP6"
                   f.GridView1.AddNewRow()
                   ' P6A2 is the BOX barcode: 4 BOX = 48 PCS at 11000 each, 44000 in all.
                   f.GridView1.SetRowCellValue(0, f.CLBarcode, "P6A2")
                   f.GridView1.SetRowCellValue(0, f.CLQty, 4D)
                   f.SimpleButton1.PerformClick()
               End Sub)
        CloseAll()
        ' Faults the repair menus are for: a layer cost gone wrong and a layer of an invoice that is gone.
        TestDb.Exec("UPDATE trfifo_layer SET hpp_unit = 1 WHERE source_no=@p0", kodePi)
        ' A layer pointing at invoice PI-HILANG-P6, which has no header, is the orphan the second
        ' repair must drop.
        TestDb.Exec("INSERT INTO trfifo_layer (tanggal_masuk, kodebarang, kodelokasi, source_type, source_no, source_detail_id, qty_awal, qty_sisa, hpp_unit, status_layer) VALUES (NOW(), 'BP6A', 'L0001', 'PEMBELIAN', 'PI-HILANG-P6', '1', 5, 5, 100, 'OPEN')")

        Dim f6 = OpenList(Of TALDEDOR.FSTOCKGUDANG)(Function(m) m.BRSTOCKGUDANG)
        ' The stock screen fills its grid asynchronously, so the test waits for the item to appear
        ' before focusing it.
        Assert.True(Ui.WaitUntil(Function() Enumerable.Range(0, f6.GridView1.DataRowCount).Any(Function(i) Convert.ToString(f6.GridView1.GetRowCellValue(i, "KodeBarang")) = "BP6A"), 60), "item not listed")
        Ui.Run(Sub() FocusRow(f6.GridView1, "KodeBarang", "BP6A"))

        ' REPAIR HPP FIFO runs on the focused item.
        Ui.Run(Sub() f6.REPAIRHPPFIFOToolStripMenuItem.PerformClick())
        ' The cost comes back from the invoice: 44000 / 48 = 916.67.
        Assert.Equal(916.67D, D(TestDb.Scalar("SELECT ROUND(hpp_unit,2) FROM trfifo_layer WHERE source_no=@p0", kodePi)))

        Ui.Run(Sub() f6.REPAIRORPHANFIFOToolStripMenuItem.PerformClick())
        ' The orphan layer must disappear within the wait.
        Assert.True(Ui.WaitUntil(Function() D(TestDb.Scalar("SELECT COUNT(*) FROM trfifo_layer WHERE source_no='PI-HILANG-P6'")) = 0D, 60), "orphan layer kept")
        ' Its summary, then the FIFO-vs-source cross check.
        Assert.True(Ui.WaitUntil(Function() Ui.Messages.Any(Function(m) m.StartsWith("Repair orphan FIFO selesai.")) AndAlso Ui.Messages.Where(Function(m) m.StartsWith("Cross Check HPP FIFO vs Sumber")).Count() >= 2, 30), String.Join(" | ", Ui.Messages))
        ' Only the orphan goes: the invoice's own layer remains.
        Assert.Equal(1D, D(TestDb.Scalar("SELECT COUNT(*) FROM trfifo_layer WHERE source_no=@p0", kodePi)))

        Ui.Run(Sub()
                   FocusRow(f6.GridView1, "KodeBarang", "BP6A")
                   f6.KOREKSIFIFOHISTORISPERBARANGToolStripMenuItem.PerformClick()
               End Sub)
        ' With a single purchase the stock never went below zero, so the correction reports that
        ' nothing needs fixing.
        Assert.Contains("Histori stock BP6A tidak pernah minus. Tidak perlu koreksi.", Ui.Messages)

        ' The message count is taken before the menu, to find the rebuild's own messages by
        ' position.
        Dim before = Ui.Messages.Count
        Ui.Run(Sub()
                   FocusRow(f6.GridView1, "KodeBarang", "BP6A")
                   f6.REBUILDFIFOJUALRETURPERBARANGToolStripMenuItem.PerformClick()
               End Sub)
        ' The question, then the rebuild's own summary.
        Assert.True(Ui.WaitUntil(Function() Ui.Messages.Count >= before + 2, 60), String.Join(" | ", Ui.Messages))
        ' The first new message is the rebuild's question, naming the item.
        Assert.StartsWith("Rebuild FIFO penjualan dan retur penjualan untuk BP6A", Ui.Messages(before))

        Ui.Run(Sub()
                   FocusRow(f6.GridView1, "KodeBarang", "BP6A")
                   f6.KARTUSTOCKToolStripMenuItem.PerformClick()
               End Sub)
        ' KARTU STOCK opens the card with the focused item preselected.
        Assert.Equal("BP6A", Ui.Get(Function() Convert.ToString(TALDEDOR.My.MyProject.Forms.FKARTUSTOCK.LookUpEdit1.EditValue)))
        ' The card loads asynchronously and must list at least one movement for the item.
        Assert.True(Ui.WaitUntil(Function() TALDEDOR.My.MyProject.Forms.FKARTUSTOCK.GridView1.DataRowCount > 0, 30), "kartu stock empty")

        ' TANGGAL: the stock at the end of the date picked in FFILTERTGL (answered OK).
        Ui.Run(Sub()
                   ' The timer runs on the UI thread and is started before the menu click, so it
                   ' can press the date dialog's Button1 while that click is still showing the
                   ' dialog.
                   Dim t As New System.Windows.Forms.Timer With {.Interval = 200}
                   AddHandler t.Tick, Sub()
                                          Dim dlg = Application.OpenForms.OfType(Of TALDEDOR.FFILTERTGL)().FirstOrDefault()
                                          ' Until the dialog exists and is visible each tick does
                                          ' nothing.
                                          If dlg Is Nothing OrElse Not dlg.Visible Then Return
                                          ' The timer stops before clicking, so the dialog is
                                          ' answered once only.
                                          t.Stop()
                                          dlg.Button1.PerformClick()
                                      End Sub
                   t.Start()
                   f6.TANGGALToolStripMenuItem.PerformClick()
               End Sub)
        ' After the date filter the grid is filled again and must still show the item.
        Assert.True(Ui.WaitUntil(Function() Enumerable.Range(0, f6.GridView1.DataRowCount).Any(Function(i) Convert.ToString(f6.GridView1.GetRowCellValue(i, "KodeBarang")) = "BP6A"), 60), "TANGGAL lost the item")

        ' EXCEL previews the grid's rows; KELUAR closes the screen.
        Ui.Run(Sub()
                   TextDocument.LastPreviewed = Nothing
                   f6.brexport.PerformClick()
               End Sub)
        ' The preview is read without waiting, so brexport produces it within the click.
        Assert.Contains("BP6A", TextDocument.LastPreviewed.GetText())
        Ui.Run(Sub() f6.brkeluar.PerformClick())
        ' Either a disposed or a hidden screen counts as closed.
        Assert.True(Ui.Get(Function() f6.IsDisposed OrElse Not f6.Visible), "KELUAR left the screen open")
    End Sub

    ' RETUR PEMBELIAN -> TAMBAH (a modal editor): 3 of the 10 PCS bought go back; the return is saved, its FIFO
    ' takes them out of the purchase's layer, its journal lowers the payable against stock, EDIT shows its line
    ' under the form's watermark, and the list prints it.
    <Fact>
    Public Sub PurchaseReturnIsSavedWithStockJournalAndPrint()
        ' The test returns part of a purchase through the return editor and checks stock, journal,
        ' reopening and printing.
        Start("P7")
        ' The invoice is written straight into the database, without PPN and on credit.
        TestDb.Exec("INSERT INTO trpiheader (kodepi, kodesupplier, status, metodeppn, tanggalfaktur, DLT) VALUES ('PIP7', 'SP7', 'KREDIT', 'TANPA PPN', NOW(), '0')")
        TestDb.Exec("INSERT INTO trpidetail (kodepi, kodebarang, qty, satuan, hargasatuan, hargatotal, konversi, PPN, kodelokasi, kodeakunpersediaan) VALUES ('PIP7', 'BP7B', 10, 'PCS', 2000, 20000, 1, 'N', 'L0001', '110301')")
        ' The stored procedure posts the invoice's FIFO, giving a layer of 10 PCS at 2000 for the
        ' return to take from.
        TestDb.Exec("CALL sp_fifo_post_pembelian('PIP7', 'U00001')")
        Dim lst = OpenList(Of TALDEDOR.FLISTRETURPEMBELIAN)(Function(m) m.BRRETURPEMBELIAN)
        ' TAMBAH shows the editor modally, so its click is queued with BeginInvoke and Ui.Run
        ' returns instead of blocking in the dialog.
        Ui.Run(Sub() lst.BeginInvoke(New Action(Sub() lst.BRTAMBAH.PerformClick())))
        ' The editor counts as loaded once the location column has its editor.
        Assert.True(Ui.WaitUntil(Function() TALDEDOR.My.MyProject.Forms.FReturPembelianEdit.CLLokasi.ColumnEdit IsNot Nothing, 30), "TAMBAH opened no editor")
        Dim kode As String = Nothing
        Ui.Run(Sub()
                   Dim f = TALDEDOR.My.MyProject.Forms.FReturPembelianEdit
                   kode = f.txtkodepo.Text
                   f.lookupsupplier.EditValue = "SP7"
                   ' txtnoasli ties the return to the original invoice PIP7, stored in
                   ' trprheader.kodepi.
                   f.txtnoasli.Text = "PIP7"
                   Dim gv = f.GridView1
                   gv.AddNewRow()
                   gv.SetRowCellValue(gv.FocusedRowHandle, f.CLNamaBarang, "BP7B")
                   gv.SetRowCellValue(gv.FocusedRowHandle, f.CLQty, 3D)
                   gv.UpdateCurrentRow()
                   ' The cell holds the item code but displays the item's name.
                   Assert.Equal("SAMPO P7", gv.GetRowCellDisplayText(0, f.CLNamaBarang))
                   ' 3 x 2000 = 6000 with no tax.
                   Assert.Equal(6000D, D(f.txttotalakhir.EditValue))
                   f.SimpleButton1.PerformClick()
                   ' The editor is closed after SIMPAN, so later steps work from the list.
                   f.Close()
               End Sub)
        Assert.StartsWith("PR", kode)
        Assert.True(Ui.Messages.Contains("Data retur pembelian tersimpan."), String.Join(" | ", Ui.Messages))
        Assert.Equal("SP7|PIP7|6000", TestDb.Scalar("SELECT CONCAT_WS('|', kodesupplier, kodepi, CAST(total AS DOUBLE)) FROM trprheader WHERE kodepr=@p0", kode))
        ' The invoice's layer drops from 10 to 7.
        Assert.Equal(7D, D(TestDb.Scalar("SELECT qty_sisa FROM trfifo_layer WHERE source_no='PIP7'")))
        Assert.Equal(3D, D(TestDb.Scalar("SELECT SUM(qty_out) FROM trstock_movement WHERE transaksi_type='RETUR_BELI' AND transaksi_no=@p0", kode)))
        ' The payable 210101 is debited 6000 and stock 110301 credited 6000, the reverse of the
        ' purchase.
        Assert.Equal("110301 0 6000;210101 6000 0", TestDb.Scalar("SELECT GROUP_CONCAT(CONCAT_WS(' ', kodeakun, CAST(SALDOD AS DOUBLE), CAST(SALDOK AS DOUBLE)) ORDER BY kodeakun SEPARATOR ';') FROM vwakunjurnalbfexport WHERE kodeph=@p0 AND (SALDOD<>0 OR SALDOK<>0)", kode))
        ' EDIT reopens it (a second modal run of the same editor).
        Ui.Run(Sub()
                   FocusRow(lst.GridView1, "KodePr", kode)
                   ' EDIT also opens the editor modally, so it too is queued.
                   lst.BeginInvoke(New Action(Sub() lst.bredit.PerformClick()))
               End Sub)
        ' The wait compares the whole loaded line: konversi reads "1.000", PPN "N" and PajakDetail
        ' 0.
        Assert.True(Ui.WaitUntil(Function() Rows(TALDEDOR.My.MyProject.Forms.FReturPembelianEdit.GridView1) = "BP7B,3,PCS,1.000,2000,0,6000,N,0", 30), "EDIT loaded: " & Ui.Get(Function() Rows(TALDEDOR.My.MyProject.Forms.FReturPembelianEdit.GridView1)))
        Ui.Run(Sub()
                   Dim f = TALDEDOR.My.MyProject.Forms.FReturPembelianEdit
                   Assert.Equal(kode, f.txtkodepo.Text)
                   Assert.Equal(6000D, D(f.txttotalakhir.EditValue))
                   ' The form's "EDIT" watermark (a transparent label over the line grid) leaves the line in sight.
                   Dim dgv = f.GridControl1.DisplayGrid
                   ' The name column is found through the DataGridView column whose Tag is
                   ' CLNamaBarang, and its first-row cell rectangle is taken.
                   Dim cell = dgv.GetCellDisplayRectangle(dgv.Columns.Cast(Of DataGridViewColumn)().First(Function(c) c.Tag Is f.CLNamaBarang).Index, 0, False)
                   ' The cell's centre is turned from grid coordinates into screen coordinates and
                   ' then into GridControl1 client coordinates.
                   Dim pt = f.GridControl1.PointToClient(dgv.PointToScreen(New Drawing.Point(cell.X + cell.Width \ 2, cell.Y + cell.Height \ 2)))
                   ' Hit-testing that point, with invisible children skipped, must give the
                   ' DataGridView and not the label over it.
                   Assert.IsAssignableFrom(Of DataGridView)(f.GridControl1.GetChildAtPoint(pt, GetChildAtPointSkip.Invisible))
                   f.SimpleButton4.PerformClick()
               End Sub)
        Ui.Run(Sub()
                   FocusRow(lst.GridView1, "KodePr", kode)
                   ' The preview is cleared, so only the list's print can satisfy the wait.
                   TextDocument.LastPreviewed = Nothing
                   lst.CETAKRETURPEMBELIANToolStripMenuItem.PerformClick()
               End Sub)
        Assert.True(Ui.WaitUntil(Function() TextDocument.LastPreviewed IsNot Nothing, 30), "CETAK rendered nothing")
        Dim text = TextDocument.LastPreviewed.GetText()
        Assert.Contains("PIP7", text)
        Assert.Contains("SAMPO P7", text)
        ' The amount is printed with a thousands separator.
        Assert.Contains("6,000", text)
    End Sub

    ' A return of 7,000 with Potongan 200 and Biaya Lain 50: the 6,850 on screen is what the return stores (biaya =
    ' Potongan less Biaya Lain), lists, prints and journals (balanced), and EDIT brings both boxes back.
    <Fact>
    Public Sub PurchaseReturnCutAgreesEverywhere()
        Start("PD")
        ' Item A is made untaxed here, so neither line of this return carries PPN.
        TestDb.Exec("UPDATE msbarang SET ppn='N' WHERE kodebarang='BPDA'")
        TestDb.Exec("INSERT INTO trpiheader (kodepi, kodesupplier, status, metodeppn, tanggalfaktur, DLT) VALUES ('PIPD', 'SPD', 'KREDIT', 'TANPA PPN', NOW(), '0')")
        ' The invoice has 10 of each item, enough for the return's 1 and 3.
        TestDb.Exec("INSERT INTO trpidetail (kodepi, kodebarang, qty, satuan, hargasatuan, hargatotal, konversi, PPN, kodelokasi, kodeakunpersediaan) VALUES ('PIPD', 'BPDA', 10, 'PCS', 1000, 10000, 1, 'N', 'L0001', '110301'), ('PIPD', 'BPDB', 10, 'PCS', 2000, 20000, 1, 'N', 'L0001', '110301')")
        TestDb.Exec("CALL sp_fifo_post_pembelian('PIPD', 'U00001')")
        ' A fresh editor, here and for the next test: the default instance outlives its dialog with the items it loaded.
        Ui.Run(Sub() TALDEDOR.My.MyProject.Forms.m_FReturPembelianEdit?.Dispose())
        Dim lst = OpenList(Of TALDEDOR.FLISTRETURPEMBELIAN)(Function(m) m.BRRETURPEMBELIAN)
        Ui.Run(Sub() lst.BeginInvoke(New Action(Sub() lst.BRTAMBAH.PerformClick())))
        Assert.True(Ui.WaitUntil(Function() TALDEDOR.My.MyProject.Forms.FReturPembelianEdit.CLLokasi.ColumnEdit IsNot Nothing, 30), "TAMBAH opened no editor")
        Dim kode As String = Nothing
        Ui.Run(Sub()
                   Dim f = TALDEDOR.My.MyProject.Forms.FReturPembelianEdit
                   kode = f.txtkodepo.Text
                   f.lookupsupplier.EditValue = "SPD"
                   f.txtnoasli.Text = "PIPD"
                   Dim gv = f.GridView1
                   ' 1 x 1000 + 3 x 2000 = 7000 of goods.
                   For Each l In {New Object() {"BPDA", 1D}, New Object() {"BPDB", 3D}}
                       gv.AddNewRow()
                       gv.SetRowCellValue(gv.FocusedRowHandle, f.CLNamaBarang, l(0))
                       gv.SetRowCellValue(gv.FocusedRowHandle, f.CLQty, l(1))
                       gv.UpdateCurrentRow()
                   Next
                   f.txtpotongan.EditValue = 200D
                   f.txtbiayalain.EditValue = 50D
                   ' 7000 - 200 cut + 50 other cost = 6850.
                   Assert.Equal(6850D, D(f.txttotalakhir.EditValue))
                   f.SimpleButton1.PerformClick()
                   f.Close()
               End Sub)
        Assert.True(Ui.Messages.Contains("Data retur pembelian tersimpan."), String.Join(" | ", Ui.Messages))
        ' biaya is stored as the cut less the other cost, 200 - 50 = 150, and total is 7000 - 150
        ' = 6850.
        Assert.Equal("7000|200|150|6850", TestDb.Scalar("SELECT CONCAT_WS('|', CAST(subtotal AS DOUBLE), CAST(potongan AS DOUBLE), CAST(biaya AS DOUBLE), CAST(total AS DOUBLE)) FROM trprheader WHERE kodepr=@p0", kode))
        ' Payable debited 6850 plus 610101 debited 150 equals stock credited 7000, so the journal
        ' balances.
        Assert.Equal("110301 0 7000;210101 6850 0;610101 150 0", TestDb.Scalar("SELECT GROUP_CONCAT(CONCAT_WS(' ', kodeakun, CAST(SALDOD AS DOUBLE), CAST(SALDOK AS DOUBLE)) ORDER BY kodeakun SEPARATOR ';') FROM vwakunjurnalbfexport WHERE kodeph=@p0 AND (SALDOD<>0 OR SALDOK<>0)", kode))
        Ui.Run(Sub()
                   FocusRow(lst.GridView1, "KodePr", kode)
                   ' The list's Total column shows the same 6850.
                   Assert.Equal(6850D, D(lst.GridView1.GetFocusedRowCellValue("Total")))
                   lst.BeginInvoke(New Action(Sub() lst.bredit.PerformClick()))
               End Sub)
        ' EDIT runs in a modal loop, so its loading is awaited by line count.
        Assert.True(Ui.WaitUntil(Function() TALDEDOR.My.MyProject.Forms.FReturPembelianEdit.GridView1.DataRowCount = 2, 30), "EDIT loaded no lines")
        Ui.Run(Sub()
                   Dim f = TALDEDOR.My.MyProject.Forms.FReturPembelianEdit
                   ' Each box is rounded to whole units and compared, so both the cut and the
                   ' other cost come back apart, not only their net.
                   Assert.Equal("200|50|6850", String.Join("|", {f.txtpotongan, f.txtbiayalain, f.txttotalakhir}.Select(Function(t) D(t.EditValue).ToString("0"))))
                   f.SimpleButton4.PerformClick()
               End Sub)
        Ui.Run(Sub()
                   FocusRow(lst.GridView1, "KodePr", kode)
                   TextDocument.LastPreviewed = Nothing
                   lst.CETAKRETURPEMBELIANToolStripMenuItem.PerformClick()
               End Sub)
        Assert.True(Ui.WaitUntil(Function() TextDocument.LastPreviewed IsNot Nothing, 30), "CETAK rendered nothing")
        Assert.Contains("6,850", TextDocument.LastPreviewed.GetText())
        ' The default instance is disposed, so the next test gets a fresh editor.
        Ui.Run(Sub() TALDEDOR.My.MyProject.Forms.m_FReturPembelianEdit.Dispose())
    End Sub

    ' A return of two lines of one item (3 and 4 of the 10 PCS bought) is posted again from the list (FIFO RETUR
    ' PEMBELIAN): the layer first gets back what both lines took, so after the repost 3 are left in it, not fewer.
    <Fact>
    Public Sub PurchaseReturnOfTwoLinesOfOneItemIsRepostedWithoutLosingStock()
        Start("PG")
        TestDb.Exec("INSERT INTO trpiheader (kodepi, kodesupplier, status, metodeppn, tanggalfaktur, DLT) VALUES ('PIPG', 'SPG', 'KREDIT', 'TANPA PPN', NOW(), '0')")
        TestDb.Exec("INSERT INTO trpidetail (kodepi, kodebarang, qty, satuan, hargasatuan, hargatotal, konversi, PPN, kodelokasi, kodeakunpersediaan) VALUES ('PIPG', 'BPGB', 10, 'PCS', 2000, 20000, 1, 'N', 'L0001', '110301')")
        TestDb.Exec("CALL sp_fifo_post_pembelian('PIPG', 'U00001')")
        Ui.Run(Sub() TALDEDOR.My.MyProject.Forms.m_FReturPembelianEdit?.Dispose())
        Dim lst = OpenList(Of TALDEDOR.FLISTRETURPEMBELIAN)(Function(m) m.BRRETURPEMBELIAN)
        Ui.Run(Sub() lst.BeginInvoke(New Action(Sub() lst.BRTAMBAH.PerformClick())))
        Assert.True(Ui.WaitUntil(Function() TALDEDOR.My.MyProject.Forms.FReturPembelianEdit.CLLokasi.ColumnEdit IsNot Nothing, 30), "TAMBAH opened no editor")
        Dim kode As String = Nothing
        Ui.Run(Sub()
                   Dim f = TALDEDOR.My.MyProject.Forms.FReturPembelianEdit
                   kode = f.txtkodepo.Text
                   f.lookupsupplier.EditValue = "SPG"
                   f.txtnoasli.Text = "PIPG"
                   Dim gv = f.GridView1
                   ' The same item goes on two lines, 3 and 4 PCS, taking 7 of the layer's 10.
                   For Each q In {3D, 4D}
                       gv.AddNewRow()
                       gv.SetRowCellValue(gv.FocusedRowHandle, f.CLNamaBarang, "BPGB")
                       gv.SetRowCellValue(gv.FocusedRowHandle, f.CLQty, q)
                       gv.UpdateCurrentRow()
                   Next
                   f.SimpleButton1.PerformClick()
                   f.Close()
               End Sub)
        Assert.True(Ui.Messages.Contains("Data retur pembelian tersimpan."), String.Join(" | ", Ui.Messages))
        ' Each line writes its own consumption row.
        Assert.Equal(2D, D(TestDb.Scalar("SELECT COUNT(*) FROM trfifo_consumption WHERE out_type='RETUR_BELI' AND out_no=@p0", kode)))
        Assert.Equal(3D, D(TestDb.Scalar("SELECT qty_sisa FROM trfifo_layer WHERE source_no='PIPG'")))
        Assert.True(Listed(lst.GridView1, "KodePr", kode), kode & " not listed")
        ' The list's private repost routine is called directly by reflection.
        Ui.Run(Sub() Raise(lst, "RepostFifoReturPembelianSelected"))
        Assert.True(Ui.Messages.Contains("FIFO Retur Pembelian berhasil diposting ulang."), String.Join(" | ", Ui.Messages))
        ' After reposting, the layer again has 3 left and stays OPEN; qty_sisa reads back with
        ' three decimals.
        Assert.Equal("3.000 OPEN", TestDb.Scalar("SELECT CONCAT_WS(' ', qty_sisa, status_layer) FROM trfifo_layer WHERE source_no='PIPG'"))
        ' Consumption still totals 7, so the repost replaced both lines' rows instead of adding to
        ' them.
        Assert.Equal(7D, D(TestDb.Scalar("SELECT SUM(qty_pakai) FROM trfifo_consumption WHERE out_type='RETUR_BELI' AND out_no=@p0", kode)))
        Ui.Run(Sub() TALDEDOR.My.MyProject.Forms.m_FReturPembelianEdit?.Dispose())
    End Sub

    ' A return line with no location (as when no default location exists) against stock whose layer has no
    ' location either (NULL): SIMPAN posts it from that layer instead of failing as a shortage.
    <Fact>
    Public Sub PurchaseReturnWithoutLocationTakesTheLayerWithoutLocation()
        Start("PN")
        ' A layer with no location, dated a day back, holds 10 PCS at 2000 for the return.
        TestDb.Exec("INSERT INTO trfifo_layer (tanggal_masuk, kodebarang, kodelokasi, source_type, source_no, source_detail_id, qty_awal, qty_sisa, hpp_unit, status_layer, created_at) VALUES (NOW() - INTERVAL 1 DAY, 'BPNB', NULL, 'SALDO AWAL', 'SA-PN', 'SA-PN', 10, 10, 2000, 'OPEN', NOW())")
        Ui.Run(Sub() TALDEDOR.My.MyProject.Forms.m_FReturPembelianEdit?.Dispose())
        Dim lst = OpenList(Of TALDEDOR.FLISTRETURPEMBELIAN)(Function(m) m.BRRETURPEMBELIAN)
        Ui.Run(Sub() lst.BeginInvoke(New Action(Sub() lst.BRTAMBAH.PerformClick())))
        Assert.True(Ui.WaitUntil(Function() TALDEDOR.My.MyProject.Forms.FReturPembelianEdit.CLLokasi.ColumnEdit IsNot Nothing, 30), "TAMBAH opened no editor")
        Dim kode As String = Nothing
        Ui.Run(Sub()
                   Dim f = TALDEDOR.My.MyProject.Forms.FReturPembelianEdit
                   kode = f.txtkodepo.Text
                   f.lookupsupplier.EditValue = "SPN"
                   Dim gv = f.GridView1
                   gv.AddNewRow()
                   gv.SetRowCellValue(gv.FocusedRowHandle, f.CLNamaBarang, "BPNB")
                   gv.SetRowCellValue(gv.FocusedRowHandle, f.CLQty, 3D)
                   ' The location cell is emptied on purpose, to match the layer's NULL location.
                   gv.SetRowCellValue(gv.FocusedRowHandle, f.CLLokasi, "")
                   gv.UpdateCurrentRow()
                   f.SimpleButton1.PerformClick()
                   f.Close()
               End Sub)
        Assert.True(Ui.Messages.Contains("Data retur pembelian tersimpan."), String.Join(" | ", Ui.Messages))
        ' No posting-failure message may appear, even though the save message did.
        Assert.DoesNotContain(Ui.Messages, Function(m) m.Contains("gagal diposting"))
        ' 10 - 3 = 7 left in the location-less layer.
        Assert.Equal(7D, D(TestDb.Scalar("SELECT qty_sisa FROM trfifo_layer WHERE source_no='SA-PN'")))
        Assert.Equal(3D, D(TestDb.Scalar("SELECT SUM(qty_pakai) FROM trfifo_consumption WHERE out_type='RETUR_BELI' AND out_no=@p0", kode)))
        ' Forms are closed and the editor disposed, so the next test starts with neither.
        CloseAll()
        Ui.Run(Sub() TALDEDOR.My.MyProject.Forms.m_FReturPembelianEdit?.Dispose())
    End Sub

    ' An opname that took 3 and then 4 PCS of one item from the same layer (two lines, as its posting writes them)
    ' is deleted from the list (HAPUS, answered Yes): the layer gets all 7 back.
    <Fact>
    Public Sub DeletedOpnameGivesBackEveryLineItTookFromALayer()
        Start("PF")
        ' The layer started at 10 and has 3 left, the 7 this count took.
        TestDb.Exec("INSERT INTO trfifo_layer (tanggal_masuk, kodebarang, kodelokasi, source_type, source_no, source_detail_id, qty_awal, qty_sisa, hpp_unit, status_layer, created_at) VALUES (NOW() - INTERVAL 2 DAY, 'BPFB', 'L0001', 'SALDO AWAL', 'SA-PF', 'SA-PF', 10, 3, 2000, 'OPEN', NOW())")
        ' Header total 14000 = 7 x 2000.
        TestDb.Exec("INSERT INTO tropnameheader (kodeopname, stock, tanggal, tanggalcreated, total, DLT) VALUES ('OPPF', 'KURANG STOCK', NOW(), NOW(), 14000, '0')")
        ' Each line is a detail ID and a quantity, 3 and 4 PCS.
        For Each l In {New Object() {"1", 3}, New Object() {"2", 4}}
            TestDb.Exec("INSERT INTO tropnamedetail (ID, kodeopname, kodebarang, qty, satuan, konversi, harga, totalharga, kodelokasi, DLT) VALUES (@p0, 'OPPF', 'BPFB', @p1, 'PCS', 1, 2000, @p1 * 2000, 'L0001', '0')", l(0), l(1))
            ' Each line's consumption points at the SA-PF layer by selecting its layer_id, so both
            ' rows use one layer.
            TestDb.Exec("INSERT INTO trfifo_consumption (tanggal_keluar, out_type, out_no, out_detail_id, kodebarang, kodelokasi, layer_id, qty_pakai, hpp_unit, nilai_hpp, created_at) SELECT NOW(), 'OPNAME', 'OPPF', @p0, 'BPFB', 'L0001', layer_id, @p1, 2000, @p1 * 2000, NOW() FROM trfifo_layer WHERE source_no='SA-PF'", l(0), l(1))
            ' The matching stock movement goes out at 2000 a piece.
            TestDb.Exec("INSERT INTO trstock_movement (tanggal, transaksi_type, transaksi_no, ref_detail_id, kodebarang, kodelokasi, qty_in, qty_out, nilai_in, nilai_out, created_at) VALUES (NOW(), 'OPNAME', 'OPPF', @p0, 'BPFB', 'L0001', 0, @p1, 0, @p1 * 2000, NOW())", l(0), l(1))
        Next
        Dim lst = OpenList(Of TALDEDOR.FLISTOPNAME)(Function(m) m.BROPNAME)
        Ui.Run(Sub()
                   FocusRow(lst.GridView1, "kodeopname", "OPPF")
                   ' HAPUS deletes the focused count; its question is answered Yes.
                   lst.brhapus.PerformClick()
               End Sub)
        Assert.Equal(0D, D(TestDb.Scalar("SELECT COUNT(*) FROM tropnameheader WHERE kodeopname='OPPF'")))
        ' The layer gets 3 + 4 back, reaching 10, and stays OPEN.
        Assert.Equal("10.000 OPEN", TestDb.Scalar("SELECT CONCAT_WS(' ', qty_sisa, status_layer) FROM trfifo_layer WHERE source_no='SA-PF'"))
        ' No consumption rows of the count remain.
        Assert.Equal(0D, D(TestDb.Scalar("SELECT COUNT(*) FROM trfifo_consumption WHERE out_no='OPPF'")))
    End Sub

    ' Two orders saved one after the other (no invoice between them) take two PO numbers of their own.
    <Fact>
    Public Sub PurchaseOrdersAreNumberedFromTheOrders()
        Start("P8")
        Dim lst = OpenList(Of TALDEDOR.FLISTORDERPEMBELIAN)(Function(m) m.BRORDERPEMBELIAN)
        Dim kode As New List(Of String)
        Ui.Run(Sub()
                   ' TAMBAH is used once, and both orders are saved from that one editor.
                   lst.brtambah.PerformClick()
                   Dim f = TALDEDOR.My.MyProject.Forms.FOrderPembelianEdit
                   For Each kb In {"BP8A", "BP8B"}
                       ' Each code is read before its save, so the second code is the one the form
                       ' shows after the first SIMPAN.
                       kode.Add(f.txtkodepo.Text)
                       f.lookupsupplier.EditValue = "SP8"
                       f.GridView1.AddNewRow()
                       f.GridView1.SetRowCellValue(f.GridView1.FocusedRowHandle, f.CLNamaBarang, kb)
                       f.GridView1.UpdateCurrentRow()
                       f.SimpleButton1.PerformClick()
                   Next
               End Sub)
        Assert.All(kode, Sub(x) Assert.StartsWith("PO", x))
        ' Joining headers to lines by code, ordered by code, must give each order its own code and
        ' its own item.
        Assert.Equal(kode(0) & " BP8A;" & kode(1) & " BP8B", TestDb.Scalar("SELECT GROUP_CONCAT(CONCAT_WS(' ', h.kodepo, d.kodebarang) ORDER BY h.kodepo SEPARATOR ';') FROM trpoheader h JOIN trpodetail d ON d.kodepo = h.kodepo WHERE h.kodesupplier='SP8'"))
    End Sub

    ' Potongan 500 and Biaya Lain 1,000 on 19,000 of goods: the 19,500 on screen is what the invoice stores (biaya
    ' = Potongan less Biaya Lain), lists, owes, prints and journals (balanced), and EDIT brings both boxes back;
    ' an order keeps its figures the same way.
    <Fact>
    Public Sub HeaderCutAndOtherCostsAgreeEverywhere()
        Start("P9")
        Dim lst = OpenList(Of TALDEDOR.FLISTPEMBELIAN)(Function(m) m.BRPEMBELIAN)
        Dim kode As String = Nothing
        Ui.Run(Sub()
                   lst.brtambah.PerformClick()
                   Dim f = TALDEDOR.My.MyProject.Forms.FPembelianEdit
                   kode = f.txtkodepo.Text
                   f.lookupsupplier.EditValue = "SP9"
                   f.GridView1.AddNewRow()
                   f.GridView1.SetRowCellValue(0, f.CLNamaBarang, "BP9B")
                   f.GridView1.SetRowCellValue(0, f.CLQty, 10D)
                   ' 10 x 2000 = 20000, less 5% gives 19000; BP9B is untaxed.
                   f.GridView1.SetRowCellValue(0, f.CLDisk1, 5D)
                   f.GridView1.UpdateCurrentRow()
                   f.txtpotongan.EditValue = 500D
                   f.txtbiayalain.EditValue = 1000D
                   ' 19000 - 500 cut + 1000 other cost = 19500.
                   Assert.Equal(19500D, D(f.txttotalakhir.EditValue))
                   f.SimpleButton1.PerformClick()
               End Sub)
        ' biaya is the cut less the other cost, 500 - 1000 = -500, and both dpp and netto hold
        ' 19500.
        Assert.Equal("19000|500|-500|19500|19500", TestDb.Scalar("SELECT CONCAT_WS('|', CAST(subtotal AS DOUBLE), CAST(potongan AS DOUBLE), CAST(biaya AS DOUBLE), CAST(dpp AS DOUBLE), CAST(netto AS DOUBLE)) FROM trpiheader WHERE kodepi=@p0", kode))
        ' The payable view owes the full 19500.
        Assert.Equal(19500D, D(TestDb.Scalar("SELECT sisa FROM vwlisthutang WHERE Kodepi=@p0", kode)))
        ' Stock debited 19000 equals payable credited 19500 plus the -500 credit on 610101, so the
        ' journal balances.
        Assert.Equal("110301 19000 0;210101 0 19500;610101 0 -500", TestDb.Scalar("SELECT GROUP_CONCAT(CONCAT_WS(' ', kodeakun, CAST(SALDOD AS DOUBLE), CAST(SALDOK AS DOUBLE)) ORDER BY kodeakun SEPARATOR ';') FROM vwakunjurnalbfexport WHERE kodeph=@p0 AND (SALDOD<>0 OR SALDOK<>0)", kode))
        Ui.Run(Sub()
                   FocusRow(lst.GridView1, "KodePi", kode)
                   Assert.Equal(19500D, D(lst.GridView1.GetFocusedRowCellValue("Total")))
                   lst.bredit.PerformClick()
                   Dim f = TALDEDOR.My.MyProject.Forms.FPembelianEdit
                   ' Both boxes come back apart, rounded to whole units, along with the total.
                   Assert.Equal("500|1000|19500", String.Join("|", {f.txtpotongan, f.txtbiayalain, f.txttotalakhir}.Select(Function(t) D(t.EditValue).ToString("0"))))
                   TextDocument.LastPreviewed = Nothing
                   f.SimpleButton3.PerformClick()
               End Sub)
        Assert.True(Ui.WaitUntil(Function() TextDocument.LastPreviewed IsNot Nothing, 30), "CETAK rendered nothing")
        ' The print is split on line feeds, to check that each label and its amount sit on one
        ' line.
        Dim lines = TextDocument.LastPreviewed.GetText().Split(ChrW(10))
        For Each part In {"DPP", "NETTO"}
            ' DPP and NETTO must each appear on a line with 19,500.
            Assert.True(lines.Any(Function(l) l.Contains(part) AndAlso l.Contains("19,500")), part & " not 19,500: " & String.Join(ChrW(10), lines))
        Next
        CloseAll()

        Dim lstPo = OpenList(Of TALDEDOR.FLISTORDERPEMBELIAN)(Function(m) m.BRORDERPEMBELIAN)
        Dim kodePo As String = Nothing
        Ui.Run(Sub()
                   lstPo.brtambah.PerformClick()
                   Dim f = TALDEDOR.My.MyProject.Forms.FOrderPembelianEdit
                   kodePo = f.txtkodepo.Text
                   f.lookupsupplier.EditValue = "SP9"
                   f.GridView1.AddNewRow()
                   f.GridView1.SetRowCellValue(0, f.CLNamaBarang, "BP9B")
                   f.GridView1.SetRowCellValue(0, f.CLQty, 10D)
                   f.GridView1.UpdateCurrentRow()
                   f.txtpotongan.EditValue = 500D
                   f.txtbiayalain.EditValue = 2000D
                   ' 10 x 2000 = 20000 - 500 + 2000 = 21500.
                   Assert.Equal(21500D, D(f.txttotalakhir.EditValue))
                   f.SimpleButton1.PerformClick()
                   ' The state is set to EDIT and data_record called directly, to reload the saved
                   ' order into the same form.
                   f.statusorderpembelian = "EDIT"
                   f.txtkodepo.Text = kodePo
                   f.data_record()
                   Assert.Equal("500|2000|21500", String.Join("|", {f.txtpotongan, f.txtbiayalain, f.txttotalakhir}.Select(Function(t) D(t.EditValue).ToString("0"))))
               End Sub)
        ' The order stores biaya as 500 - 2000 = -1500, with total 21500.
        Assert.Equal("-1500|21500", TestDb.Scalar("SELECT CONCAT_WS('|', CAST(biaya AS DOUBLE), CAST(total AS DOUBLE)) FROM trpoheader WHERE kodepo=@p0", kodePo))
    End Sub

    ' AUTO HPP averages the unit cost the purchase save writes (3 PCS at 2,000 less 10% = 1,800); SIMPAN HPP keeps it.
    ' SIMPAN HPP before AUTO HPP keeps the stored cost.
    <Fact>
    Public Sub AutoHppTakesTheSavedPurchaseCost()
        Start("PA")
        Dim lstPi = OpenList(Of TALDEDOR.FLISTPEMBELIAN)(Function(m) m.BRPEMBELIAN)
        Ui.Run(Sub()
                   lstPi.brtambah.PerformClick()
                   Dim f = TALDEDOR.My.MyProject.Forms.FPembelianEdit
                   f.lookupsupplier.EditValue = "SPA"
                   f.GridView1.AddNewRow()
                   f.GridView1.SetRowCellValue(0, f.CLNamaBarang, "BPAB")
                   f.GridView1.SetRowCellValue(0, f.CLQty, 3D)
                   ' 3 x 2000 less 10% gives 5400, which is 1800 a unit.
                   f.GridView1.SetRowCellValue(0, f.CLDisk1, 10D)
                   f.SimpleButton1.PerformClick()
               End Sub)
        CloseAll()
        ' The stored cost is set to 1700 so that a later change is visible.
        TestDb.Exec("UPDATE msbarang SET hpp=1700 WHERE kodebarang='BPAB'")
        Dim lst = OpenList(Of TALDEDOR.FLISTBARANG)(Function(m) m.BRBARANG)
        Ui.Run(Sub() lst.SIMPANHPPToolStripMenuItem.PerformClick())
        ' SIMPAN HPP before AUTO HPP keeps 1700.
        Assert.Equal(1700D, D(TestDb.Scalar("SELECT hpp FROM msbarang WHERE kodebarang='BPAB'")))
        Ui.Run(Sub()
                   lst.AUTOHPPToolStripMenuItem.PerformClick()
                   FocusRow(lst.GridView1, "kodebarang", "BPAB")
                   ' AUTO HPP fills the grid's hpp1 column with the purchase cost, 1800.
                   Assert.Equal(1800D, D(lst.GridView1.GetFocusedRowCellValue("hpp1")))
                   lst.SIMPANHPPToolStripMenuItem.PerformClick()
               End Sub)
        ' SIMPAN HPP now writes the 1800 shown in the grid.
        Assert.Equal(1800D, D(TestDb.Scalar("SELECT hpp FROM msbarang WHERE kodebarang='BPAB'")))
    End Sub

    ' HUTANG AWAL -> SIMPAN: the opening payable's journal is modal against payable, nothing else, and balances.
    <Fact>
    Public Sub OpeningPayableJournalBalances()
        Start("PC")
        ' HUTANG AWAL opens modally, so the click is queued with BeginInvoke on the main window.
        Ui.Run(Sub() App.Main.BeginInvoke(New Action(Sub() App.Main.BRHUTANGAWAL.PerformClick())))
        Dim f As TALDEDOR.FINPUTHUTANGAWAL = Nothing
        Assert.True(Ui.WaitUntil(Function()
                                     ' The lambda assigns f, which the steps after the wait use.
                                     f = Application.OpenForms.OfType(Of TALDEDOR.FINPUTHUTANGAWAL)().FirstOrDefault()
                                     Return f IsNot Nothing AndAlso f.Visible
                                 End Function, 30), "HUTANG AWAL did not open")
        Dim kode As String = Nothing
        Ui.Run(Sub()
                   f.LookUpAkunModal.EditValue = "310101"
                   ' The payable account 210101 goes into the box named for piutang.
                   f.LookUpAkunPiutang.EditValue = "210101"
                   f.GridView1.AddNewRow()
                   Dim h = f.GridView1.FocusedRowHandle
                   f.GridView1.SetRowCellValue(h, f.colSupplier, "SPC")
                   f.GridView1.SetRowCellValue(h, f.colNominal, 75000D)
                   f.GridView1.UpdateCurrentRow()
                   ' The code is read from the committed row; the form assigned it, and it keys
                   ' the journal.
                   kode = Convert.ToString(f.GridView1.GetRowCellValue(0, f.colKodeHutang))
                   f.Button1.PerformClick()
               End Sub)
        ' The form closes after a good save; the message list is shown if it does not.
        Assert.True(Ui.WaitUntil(Function() f.IsDisposed OrElse Not f.Visible, 60), String.Join(" | ", Ui.Messages))
        ' Payable credited 75000 and capital 310101 debited 75000.
        Assert.Equal("210101 0 75000;310101 75000 0", TestDb.Scalar("SELECT GROUP_CONCAT(CONCAT_WS(' ', kodeakun, CAST(SALDOD AS DOUBLE), CAST(SALDOK AS DOUBLE)) ORDER BY kodeakun SEPARATOR ';') FROM vwakunjurnalbfexport WHERE kodeph=@p0 AND (SALDOD<>0 OR SALDOK<>0)", kode))
    End Sub

    ' HUTANG AWAL -> SIMPAN with the code of a purchase invoice: the save is refused and the invoice stays.
    <Fact>
    Public Sub OpeningPayableDoesNotReplaceAPurchaseInvoiceOfTheSameCode()
        Start("PH")
        ' A real invoice, marked NOTA BELI, already uses the code NBPH01.
        TestDb.Exec("INSERT INTO trpiheader (kodepi, kodesupplier, status, keterangan, tanggalfaktur, DLT) VALUES ('NBPH01', 'SPH', 'KREDIT', 'NOTA BELI', NOW(), '0')")
        TestDb.Exec("INSERT INTO trpidetail (kodepi, kodebarang, qty, satuan, hargasatuan, hargatotal, konversi) VALUES ('NBPH01', 'BPHA', 2, 'PCS', 1000, 2000, 1)")
        Ui.Run(Sub() App.Main.BeginInvoke(New Action(Sub() App.Main.BRHUTANGAWAL.PerformClick())))
        Dim f As TALDEDOR.FINPUTHUTANGAWAL = Nothing
        Assert.True(Ui.WaitUntil(Function()
                                     f = Application.OpenForms.OfType(Of TALDEDOR.FINPUTHUTANGAWAL)().FirstOrDefault()
                                     Return f IsNot Nothing AndAlso f.Visible
                                 End Function, 30), "HUTANG AWAL did not open")
        Try
            Ui.Run(Sub()
                       f.LookUpAkunModal.EditValue = "310101"
                       f.LookUpAkunPiutang.EditValue = "210101"
                       f.GridView1.AddNewRow()
                       Dim h = f.GridView1.FocusedRowHandle
                       ' The opening payable is given the same code as that invoice.
                       f.GridView1.SetRowCellValue(h, f.colKodeHutang, "NBPH01")
                       f.GridView1.SetRowCellValue(h, f.colSupplier, "SPH")
                       f.GridView1.SetRowCellValue(h, f.colNominal, 75000D)
                       f.GridView1.UpdateCurrentRow()
                       f.Button1.PerformClick()
                   End Sub)
            ' The wait ends on closing or on a "Gagal simpan" message, whichever comes first.
            Assert.True(Ui.WaitUntil(Function() f.IsDisposed OrElse Not f.Visible OrElse Ui.Messages.Any(Function(m) m.StartsWith("Gagal simpan")), 60), String.Join(" | ", Ui.Messages))
            Assert.Equal("NOTA BELI", Convert.ToString(TestDb.Scalar("SELECT keterangan FROM trpiheader WHERE kodepi='NBPH01'")))
            ' The invoice's line stays as it was: BPHA at 2000.
            Assert.Equal("BPHA 2000", Convert.ToString(TestDb.Scalar("SELECT GROUP_CONCAT(CONCAT(kodebarang, ' ', CAST(hargatotal AS SIGNED))) FROM trpidetail WHERE kodepi='NBPH01'")))
        Finally
            ' Forms are closed even after a failed assertion, so a form left by a refused save
            ' cannot block the next test.
            CloseAll()
        End Try
    End Sub

    ' HUTANG AWAL reopened, one loaded row deleted and another given a new code: SIMPAN leaves neither old debt behind.
    <Fact>
    Public Sub OpeningPayableDeletedOrRecodedIsGoneAfterSave()
        Start("PU")
        For Each k In {"HAPU1", "HAPU2"}
            ' Two opening payables of 50000 each, marked HUTANG AWAL, with due date today.
            TestDb.Exec("INSERT INTO trpiheader (kodepi, kodesupplier, status, keterangan, tanggalfaktur, tanggaljatuhtempo, DLT) VALUES (@p0, 'SPU', 'KREDIT', 'HUTANG AWAL', CURDATE(), CURDATE(), '0')", k)
            ' Their lines have no item, as opening payables are stored.
            TestDb.Exec("INSERT INTO trpidetail (kodepi, kodebarang, qty, satuan, hargasatuan, hargatotal, konversi) VALUES (@p0, '', 1, '', 50000, 50000, 1)", k)
        Next
        Ui.Run(Sub() App.Main.BeginInvoke(New Action(Sub() App.Main.BRHUTANGAWAL.PerformClick())))
        Dim f As TALDEDOR.FINPUTHUTANGAWAL = Nothing
        Assert.True(Ui.WaitUntil(Function()
                                     f = Application.OpenForms.OfType(Of TALDEDOR.FINPUTHUTANGAWAL)().FirstOrDefault()
                                     Return f IsNot Nothing AndAlso f.Visible
                                 End Function, 30), "HUTANG AWAL did not open")
        Try
            Ui.Run(Sub()
                       f.LookUpAkunModal.EditValue = "310101"
                       f.LookUpAkunPiutang.EditValue = "210101"
                       FocusRow(f.GridView1, "kodepi", "HAPU1")
                       ' The delete handler is private, so it is raised by reflection with no
                       ' sender or arguments.
                       Raise(f, "RepositoryItemButtonEditDelete_ButtonClick", Nothing, Nothing)
                       FocusRow(f.GridView1, "kodepi", "HAPU2")
                       ' The second loaded row gets a new code, HAPU3.
                       f.GridView1.SetRowCellValue(f.GridView1.FocusedRowHandle, f.colKodeHutang, "HAPU3")
                       f.Button1.PerformClick()
                   End Sub)
            Assert.True(Ui.WaitUntil(Function() f.IsDisposed OrElse Not f.Visible, 60), String.Join(" | ", Ui.Messages))
            For Each t In {"trpiheader", "trpidetail"}
                ' In both tables only HAPU3 remains: the deleted code and the replaced code are
                ' gone.
                Assert.Equal("HAPU3", Convert.ToString(TestDb.Scalar("SELECT GROUP_CONCAT(kodepi) FROM " & t & " WHERE kodepi LIKE 'HAPU%'")))
            Next
        Finally
            CloseAll()
        End Try
    End Sub

    ' Under regional settings whose short month names are not the English ones (French: "janv.", "oct."), the order list
    ' still opens on this month and lists today's order.
    <Fact>
    Public Sub OrderListOpensOnThisMonthUnderNonEnglishRegionalSettings()
        Start("PI")
        ' An order dated now, which the list must show under this month.
        TestDb.Exec("INSERT INTO trpoheader (kodepo, kodesupplier, tanggalcreated, status, subtotal, total) VALUES ('POPI1', 'SPI', NOW(), 'OPEN', 1000, 1000)")
        ' Set here: the culture flows with each call into the UI thread.
        Dim culture = Threading.Thread.CurrentThread.CurrentCulture
        Try
            ' The culture is changed on the test thread, and each later call into the UI thread
            ' carries it.
            Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("fr-FR")
            Dim lst = OpenList(Of TALDEDOR.FLISTORDERPEMBELIAN)(Function(m) m.BRORDERPEMBELIAN)
            ' The month box must hold today's month as an invariant short name in upper case, e.g.
            ' "OCT" in October, not the French short name.
            Assert.Equal(Date.Today.ToString("MMM", Globalization.CultureInfo.InvariantCulture).ToUpperInvariant(), Ui.Get(Function() CStr(lst.CBOBULAN.EditValue)))
            Assert.True(Listed(lst.GridView1, "kodepo", "POPI1"), "today's order not listed")
        Finally
            ' The original culture is restored, so tests after this one run under their usual
            ' culture.
            Threading.Thread.CurrentThread.CurrentCulture = culture
            CloseAll()
        End Try
    End Sub
End Class
