Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraPrinting

' Jobs reached from the ribbon: sales orders and sales invoices (list -> TAMBAH/EDIT -> editor),
' the order turned into an invoice, and the rules the invoice editor checks before it saves.
Public Class SalesTests

    ' A customer C<k> (credit limit as given, 30 days) and two items: J<k>A taxed, sold by PCS (barcode <k>A1,
    ' 10000) or LUSIN of 12 (barcode <k>A2, 115000), bought at 5000, in stock 50 @5000 then 50 @5500;
    ' J<k>B untaxed, PCS only (barcode <k>B1, 12000), bought at 8000, in stock 20 @8000.
    Private Shared Sub Seed(k As String, limit As Decimal)
        TestDb.Exec("INSERT INTO mspelanggan (kodepelanggan, namapelanggan, alamat, aktif, kodetingkat, limithari, limitpiutang, piutang, DLT) VALUES (@p0, @p1, 'JL. DUA', 'AKTIF', 'T00001', 30, @p2, 0, '0')", "C" & k, "TOKO " & k, limit)
        For Each b In {New Object() {"A", "SABUN " & k, 5000, 10000, "Y"}, New Object() {"B", "SAMPO " & k, 8000, 12000, "N"}}
            Dim kb As String = "J" & k & CStr(b(0))
            TestDb.Exec("INSERT INTO msbarang (kodebarang, namabarang, satuan, HB, HJ, ppn, aktif, DLT, kodeakunpersediaan, kodeakunhpp, kodeakunpenjualan, barcode) VALUES (@p0, @p1, 'PCS', @p2, @p3, @p4, 'AKTIF', '0', '110301', '510101', '410101', @p5)", kb, b(1), b(2), b(3), b(4), k & CStr(b(0)) & "1")
            TestDb.Exec("INSERT INTO msbarangkonversi (ID, kodebarang, satuan, konversi, hbkonversi, hjkonversi, barcode, DLT) VALUES (@p0, @p0, 'PCS', 1, @p1, @p2, @p3, '0')", kb, b(2), b(3), k & CStr(b(0)) & "1")
        Next
        TestDb.Exec("INSERT INTO msbarangkonversi (ID, kodebarang, satuan, konversi, hbkonversi, hjkonversi, barcode, DLT) VALUES (@p0, @p1, 'LUSIN', 12, 60000, 115000, @p2, '0')", "J" & k & "A-LSN", "J" & k & "A", k & "A2")
        For Each l In {New Object() {"A", 50, 5000, 2}, New Object() {"A", 50, 5500, 1}, New Object() {"B", 20, 8000, 1}}
            Dim src As String = "SA-" & k & CStr(l(0)) & CStr(l(3))
            TestDb.Exec("INSERT INTO trfifo_layer (tanggal_masuk, kodebarang, kodelokasi, source_type, source_no, source_detail_id, qty_awal, qty_sisa, hpp_unit, status_layer, created_at) VALUES (NOW() - INTERVAL @p4 DAY, @p0, 'L0001', 'SALDO AWAL', @p1, @p1, @p2, @p2, @p3, 'OPEN', NOW())", "J" & k & CStr(l(0)), src, l(1), l(2), l(3))
            TestDb.Exec("INSERT INTO trstock_movement (tanggal, transaksi_type, transaksi_no, ref_detail_id, kodebarang, kodelokasi, qty_in, qty_out, nilai_in, nilai_out, created_at) VALUES (NOW() - INTERVAL @p4 DAY, 'SALDO AWAL', @p1, @p1, @p0, 'L0001', @p2, 0, @p2 * @p3, 0, NOW())", "J" & k & CStr(l(0)), src, l(1), l(2), l(3))
        Next
    End Sub

    ' Owner logged in, PPN 11% by the method given (as FSETUPPERUSAHAAN saves it), the test's data seeded.
    Private Shared Sub Start(k As String, Optional limit As Decimal = 0D, Optional metode As String = "EKSCLUSIVE")
        App.Open()
        Ui.WaitUntil(Function() App.Main.HAKAKSES.Caption = "OWNER" OrElse (TALDEDOR.My.MyProject.Forms.m_FLOGIN IsNot Nothing AndAlso TALDEDOR.My.MyProject.Forms.FLOGIN.Visible), 30)
        App.LoginAsOwner()
        CloseAll()
        Seed(k, limit)
        Ui.Run(Sub() TALDEDOR.Koneksi.saveMsppn(11D, metode))
        Ui.ClearMessages()
    End Sub

    ' The stock settings as FSETTINGSTOCK stores them, read back the way the main window reads them at start.
    Private Shared Sub SettingStock(cek1 As String, cek3 As String)
        TestDb.Exec("UPDATE mssettingstock SET status = @p0 WHERE id = 1", cek1)
        TestDb.Exec("UPDATE mssettingstock SET status = @p0 WHERE id = 3", cek3)
        Ui.Run(Sub() App.Main.bacacek())
    End Sub

    Private Shared Function OpenList(Of T As Form)(item As Func(Of TALDEDOR.Form1, DevExpress.XtraBars.BarItem)) As T
        Ui.Run(Sub() item(App.Main).PerformClick())
        Dim f = Ui.Get(Function() App.Main.MdiChildren.OfType(Of T)().FirstOrDefault())
        Assert.True(f IsNot Nothing, GetType(T).Name & " not opened: " & String.Join("|", Ui.Messages))
        Return f
    End Function

    Private Shared Function D(v As Object) As Decimal
        Return If(v Is Nothing OrElse IsDBNull(v), 0D, Convert.ToDecimal(v))
    End Function

    Private Shared Function FocusRow(gv As GridView, col As String, value As String) As Integer
        For i = 0 To gv.DataRowCount - 1
            If String.Equals(Convert.ToString(gv.GetRowCellValue(i, col)), value, StringComparison.OrdinalIgnoreCase) Then gv.FocusedRowHandle = i : Return i
        Next
        Throw New Exception(value & " not listed")
    End Function

    ' Adds a line as the user does: a new row (unless a scan left an empty one focused), the item picked or its
    ' barcode scanned, then the quantity.
    Private Shared Sub AddLine(gv As GridView, col As DevExpress.XtraGrid.Columns.GridColumn, value As String, qty As Decimal)
        If gv.FocusedRowHandle < 0 OrElse Convert.ToString(gv.GetRowCellValue(gv.FocusedRowHandle, "KodeBarang")) <> "" Then gv.AddNewRow()
        Dim h = gv.FocusedRowHandle
        gv.SetRowCellValue(h, col, value)
        gv.SetRowCellValue(h, "Qty", qty)
        gv.UpdateCurrentRow()
    End Sub

    ' Presses SIMPAN of the invoice editor and waits for its save worker to finish.
    Private Shared Sub SimpanPenjualan()
        Ui.Run(Sub() TALDEDOR.My.MyProject.Forms.FPenjualanEdit.SimpleButton1.PerformClick())
        Assert.True(Ui.WaitUntil(Function() TALDEDOR.My.MyProject.Forms.FPenjualanEdit.SimpleButton4.Enabled, 60), "save still running")
    End Sub

    Private Shared Function SavedKodeSi() As String
        Dim m = Ui.Messages.LastOrDefault(Function(x) x.StartsWith("Data penjualan tersimpan: "))
        Assert.True(m IsNot Nothing, "not saved: " & String.Join(" | ", Ui.Messages))
        Return m.Substring("Data penjualan tersimpan: ".Length).Trim()
    End Function

    Private Shared Sub CloseAll()
        Ui.Run(Sub()
                   For Each f In Application.OpenForms.Cast(Of Form)().Where(Function(x) x IsNot App.Main AndAlso x.MdiParent Is App.Main).ToList()
                       f.Close()
                   Next
               End Sub)
    End Sub

    <Fact>
    Public Sub SalesOrderIsSavedListedReopenedAndTurnedIntoAnInvoice()
        Start("S1")
        Dim lst = OpenList(Of TALDEDOR.FLISTORDERPENJUALAN)(Function(m) m.BRORDERPENJUALAN)
        Dim kodeSo As String = Nothing
        Ui.Run(Sub()
                   lst.BRTAMBAH.PerformClick()
                   Dim f = TALDEDOR.My.MyProject.Forms.FOrderPenjualanEdit
                   kodeSo = f.txtkodepo.Text
                   f.lookuppelanggan.EditValue = "CS1"
                   AddLine(f.GridView1, f.CLNamaBarang, "JS1A", 3D)
                   AddLine(f.GridView1, f.CLNamaBarang, "JS1B", 2D)
                   f.txtpotongan.EditValue = 7500D
                   Assert.Equal(49800D, D(f.txttotalakhir.EditValue))          ' 30000 + 3300 PPN + 24000 untaxed - 7500 cut
                   f.SimpleButton1.PerformClick()
               End Sub)
        Assert.Contains("Data order penjualan tersimpan: " & kodeSo, Ui.Messages)
        Assert.Equal("CS1|ORDER|54000.00|3300.00|7500.00|49800.00", TestDb.Scalar("SELECT CONCAT_WS('|', kodepelanggan, status, subtotal, pajak, potongan, total) FROM trsoheader WHERE kodeso=@p0", kodeSo))
        Assert.Equal("JS1A 3 30000.00;JS1B 2 24000.00", TestDb.Scalar("SELECT GROUP_CONCAT(CONCAT_WS(' ', kodebarang, ROUND(qty), hargatotal) ORDER BY urutan SEPARATOR ';') FROM trsodetail WHERE kodeso=@p0", kodeSo))

        ' Listed with its total; EDIT reopens it with both lines and the cut.
        Ui.Run(Sub()
                   Dim i = FocusRow(lst.GridView1, "KodeSo", kodeSo)
                   Assert.Equal(49800D, D(lst.GridView1.GetRowCellValue(i, "Total")))
                   lst.bredit.PerformClick()
                   Dim f = TALDEDOR.My.MyProject.Forms.FOrderPenjualanEdit
                   Assert.Equal(kodeSo, f.txtkodepo.Text)
                   Assert.Equal("CS1", Convert.ToString(f.lookuppelanggan.EditValue))
                   Assert.Equal(2, f.GridView1.DataRowCount)
                   Assert.Equal(49800D, D(f.txttotalakhir.EditValue))
                   TextDocument.LastPreviewed = Nothing
                   f.SimpleButton3.PerformClick()
               End Sub)
        Assert.True(Ui.WaitUntil(Function() TextDocument.LastPreviewed IsNot Nothing, 30), "order CETAK rendered nothing")
        Assert.Contains("SAMPO S1", TextDocument.LastPreviewed.GetText())
        Ui.Run(Sub() TALDEDOR.My.MyProject.Forms.FOrderPenjualanEdit.SimpleButton4.PerformClick())
        Assert.False(Ui.Get(Function() TALDEDOR.My.MyProject.Forms.m_FOrderPenjualanEdit IsNot Nothing AndAlso TALDEDOR.My.MyProject.Forms.FOrderPenjualanEdit.Visible))

        ' KE PENJUALAN: the invoice editor takes the order's customer, lines and cut; its save closes the order and
        ' books the receivable net of the cut, the cut debited to the discount account.
        Ui.Run(Sub()
                   FocusRow(lst.GridView1, "KodeSo", kodeSo)
                   lst.KEPENJUALANToolStripMenuItem.PerformClick()
                   Dim si = TALDEDOR.My.MyProject.Forms.FPenjualanEdit
                   Assert.Equal("CS1", Convert.ToString(si.lookupsupplier.EditValue))
                   Assert.Equal(2, si.GridView1.DataRowCount)
                   Assert.Equal(49800D, D(si.txttotalakhir.EditValue))
               End Sub)
        SimpanPenjualan()
        Dim kodeSi = SavedKodeSi()
        Assert.Equal("FINISH|" & kodeSi, TestDb.Scalar("SELECT CONCAT_WS('|', status, kodesi) FROM trsoheader WHERE kodeso=@p0", kodeSo))
        Assert.Equal("CS1|49800.00|7500.00|49800.00", TestDb.Scalar("SELECT CONCAT_WS('|', v.kodepelanggan, v.total, h.potongan, h.total) FROM vwsiheader v JOIN trsiheader h ON h.kodesi=v.kodesi WHERE v.kodesi=@p0", kodeSi))
        Assert.Equal(49800D, D(TestDb.Scalar("SELECT Sisa FROM vwlistpiutang WHERE KodeSi=@p0", kodeSi)))
        Assert.Equal("110201 49800.00 0.00;110301 0.00 31000.00;210201 0.00 3300.00;410101 0.00 54000.00;410103 7500.00 0.00;510101 31000.00 0.00",
                     TestDb.Scalar("SELECT GROUP_CONCAT(CONCAT_WS(' ', kodeakun, ROUND(D,2), ROUND(K,2)) ORDER BY kodeakun SEPARATOR ';') FROM (SELECT kodeakun, SUM(SALDOD) AS D, SUM(SALDOK) AS K FROM vwakunjurnalbfexport WHERE kodeph=@p0 AND (SALDOD<>0 OR SALDOK<>0) GROUP BY kodeakun) j", kodeSi))
        Assert.Equal("JS1A 3;JS1B 2", TestDb.Scalar("SELECT GROUP_CONCAT(CONCAT_WS(' ', kodebarang, ROUND(qty)) ORDER BY urutan SEPARATOR ';') FROM trsidetail WHERE kodesi=@p0", kodeSi))
        Ui.Run(Sub() Assert.Equal("FINISH", Convert.ToString(lst.GridView1.GetRowCellValue(FocusRow(lst.GridView1, "KodeSo", kodeSo), "Status"))))
        ' The invoice's EDIT reopens it with the cut.
        Dim sl = OpenList(Of TALDEDOR.FLISTPENJUALAN)(Function(m) m.BRPENJUALAN)
        Ui.Run(Sub()
                   FocusRow(sl.GridView1, "kodesi", kodeSi)
                   sl.bredit.PerformClick()
               End Sub)
        Assert.True(Ui.WaitUntil(Function() TALDEDOR.My.MyProject.Forms.FPenjualanEdit.GridView1.DataRowCount = 2, 30))
        Ui.Run(Sub() Assert.Equal(49800D, D(TALDEDOR.My.MyProject.Forms.FPenjualanEdit.txttotalakhir.EditValue)))
        CloseAll()
    End Sub

    <Fact>
    Public Sub InvoiceOfSeveralLinesIsSavedWithStockJournalAndReceivable()
        Start("S2")
        Dim lst = OpenList(Of TALDEDOR.FLISTPENJUALAN)(Function(m) m.BRPENJUALAN)
        Ui.Run(Sub()
                   lst.BRTAMBAH.PerformClick()
                   Dim f = TALDEDOR.My.MyProject.Forms.FPenjualanEdit
                   f.lookupsupplier.EditValue = "CS2"
                   AddLine(f.GridView1, f.CLBarcode, "S2A2", 5D)               ' 5 LUSIN of A, scanned
                   AddLine(f.GridView1, f.CLNamaBarang, "JS2B", 3D)
                   f.GridView1.SetRowCellValue(1, f.CLDisk1, 10D)
                   Assert.Equal(670650D, D(f.txttotalakhir.EditValue))          ' 575000 + 63250 PPN + 32400 untaxed
               End Sub)
        SimpanPenjualan()
        Dim kode = SavedKodeSi()
        Assert.Equal("CS2|607400.00|63250.00|670650.00", TestDb.Scalar("SELECT CONCAT_WS('|', kodepelanggan, subtotal, pajak, total) FROM vwsiheader WHERE kodesi=@p0", kode))
        ' FIFO: 60 PCS of A take the older layer (50 @5000) then 10 of the newer (@5500); B takes 3 @8000.
        Assert.Equal("JS2A 50.000 5000.00;JS2A 10.000 5500.00;JS2B 3.000 8000.00", TestDb.Scalar("SELECT GROUP_CONCAT(CONCAT_WS(' ', kodebarang, qty_pakai, ROUND(hpp_unit,2)) ORDER BY kodebarang, hpp_unit SEPARATOR ';') FROM trfifo_consumption WHERE out_no=@p0", kode))
        Assert.Equal("0.000 40.000", TestDb.Scalar("SELECT GROUP_CONCAT(qty_sisa ORDER BY hpp_unit SEPARATOR ' ') FROM trfifo_layer WHERE kodebarang='JS2A'"))
        Assert.Equal(63D, D(TestDb.Scalar("SELECT SUM(qty_out) FROM trstock_movement WHERE transaksi_no=@p0", kode)))
        ' Journal: receivable 670650 and the line discount 3600 debited against sales 611000 and output tax 63250;
        ' cost of goods 329000 (305000 + 24000) moved from stock to HPP.
        Assert.Equal("110201 670650.00 0.00;110301 0.00 329000.00;210201 0.00 63250.00;410101 0.00 611000.00;410103 3600.00 0.00;510101 329000.00 0.00",
                     TestDb.Scalar("SELECT GROUP_CONCAT(CONCAT_WS(' ', kodeakun, ROUND(D,2), ROUND(K,2)) ORDER BY kodeakun SEPARATOR ';') FROM (SELECT kodeakun, SUM(SALDOD) AS D, SUM(SALDOK) AS K FROM vwakunjurnalbfexport WHERE kodeph=@p0 AND (SALDOD<>0 OR SALDOK<>0) GROUP BY kodeakun) j", kode))
        Assert.Equal("CS2 670650.00", TestDb.Scalar("SELECT CONCAT_WS(' ', kodepelanggan, ROUND(Sisa,2)) FROM vwlistpiutang WHERE KodeSi=@p0", kode))

        ' Listed with its total, reopened through EDIT with its lines, and printed from the editor.
        Ui.Run(Sub()
                   Dim i = FocusRow(lst.GridView1, "kodesi", kode)
                   Assert.Equal(670650D, D(lst.GridView1.GetRowCellValue(i, "total")))
                   lst.bredit.PerformClick()
               End Sub)
        Assert.True(Ui.WaitUntil(Function() TALDEDOR.My.MyProject.Forms.FPenjualanEdit.GridView1.DataRowCount = 2, 30))
        Ui.Run(Sub()
                   Dim f = TALDEDOR.My.MyProject.Forms.FPenjualanEdit
                   Assert.Equal(kode, f.txtkodepo.Text)
                   Assert.Equal(670650D, D(f.txttotalakhir.EditValue))
                   TextDocument.LastPreviewed = Nothing
                   f.SimpleButton3.PerformClick()
               End Sub)
        Assert.True(Ui.WaitUntil(Function() TextDocument.LastPreviewed IsNot Nothing, 30), "CETAK rendered nothing: " & String.Join(" | ", Ui.Messages))
        Dim text = TextDocument.LastPreviewed.GetText()
        Assert.Contains(kode, text)
        Assert.Contains("TOKO S2", text)
        Assert.Contains("SABUN S2", text)
        Assert.Contains("SAMPO S2", text)

        ' Edited: B goes from 3 to 4; the invoice keeps its number and its stock is taken again, not twice.
        Ui.Run(Sub() TALDEDOR.My.MyProject.Forms.FPenjualanEdit.GridView1.SetRowCellValue(1, "Qty", 4D))
        SimpanPenjualan()
        Assert.Equal(kode, SavedKodeSi())
        Assert.Equal("JS2A 60.000;JS2B 4.000", TestDb.Scalar("SELECT GROUP_CONCAT(CONCAT_WS(' ', kodebarang, q) ORDER BY kodebarang SEPARATOR ';') FROM (SELECT kodebarang, SUM(qty_pakai) AS q FROM trfifo_consumption WHERE out_no=@p0 GROUP BY kodebarang) c", kode))
        Assert.Equal(16D, D(TestDb.Scalar("SELECT SUM(qty_sisa) FROM trfifo_layer WHERE kodebarang='JS2B'")))
        Assert.Equal(681450D, D(TestDb.Scalar("SELECT Sisa FROM vwlistpiutang WHERE KodeSi=@p0", kode)))
        CloseAll()
    End Sub

    ' Line total = qty x price less compounding percent discounts less the flat cut; the PPN method of the
    ' settings adds the tax on top, takes it out of the line, or leaves it off; the invoice cut and other
    ' costs move the total; untaxed items carry no tax.
    <Fact>
    Public Sub TotalFollowsDiscountsAndEachPpnMethod()
        Start("S4")
        Dim lst = OpenList(Of TALDEDOR.FLISTPENJUALAN)(Function(m) m.BRPENJUALAN)
        For Each c In {New Object() {"EKSCLUSIVE", 9350D, 85000D, 93550D}, New Object() {"INCLUSIVE", 8423.42D, 76576.58D, 84200D}, New Object() {"TANPA PPN", 0D, 85000D, 84200D}}
            Ui.Run(Sub() TALDEDOR.Koneksi.saveMsppn(11D, CStr(c(0))))
            Ui.Run(Sub()
                       lst.BRTAMBAH.PerformClick()
                       Dim f = TALDEDOR.My.MyProject.Forms.FPenjualanEdit
                       f.lookupsupplier.EditValue = "CS4"
                       Dim gv = f.GridView1
                       AddLine(gv, f.CLNamaBarang, "JS4A", 10D)
                       gv.SetRowCellValue(0, f.CLDisk1, 10D)
                       gv.SetRowCellValue(0, f.CLDisk2, 5D)
                       gv.SetRowCellValue(0, f.CLPotongan, 500D)
                       Assert.Equal(85000D, D(gv.GetRowCellValue(0, "HargaTotal")))       ' 100000 -10% -5% -500
                       Assert.Equal(CDec(c(1)), Math.Round(D(gv.GetRowCellValue(0, "PajakDetail")), 2))
                       f.txtpotongan.EditValue = 1000D
                       f.txtbiayalain.EditValue = 200D
                       Assert.Equal(CDec(c(2)), Math.Round(D(f.txtsubtotal.EditValue), 2))
                       Assert.Equal(CDec(c(3)), Math.Round(D(f.txttotalakhir.EditValue), 2))
                       AddLine(gv, f.CLNamaBarang, "JS4B", 2D)
                       Assert.Equal(0D, D(gv.GetRowCellValue(1, "PajakDetail")))
                       Assert.Equal(CDec(c(3)) + 24000D, Math.Round(D(f.txttotalakhir.EditValue), 2))
                   End Sub)
        Next
        Ui.Run(Sub() TALDEDOR.Koneksi.saveMsppn(11D, "EKSCLUSIVE"))
        CloseAll()
    End Sub

    ' A sale that would take the customer's receivable past the limit is refused, one within it is saved, and
    ' the next one is measured against the receivable the saved invoice left open.
    <Fact>
    Public Sub CreditLimitBlocksTheSale()
        Start("S3", limit:=100000D)
        Dim lst = OpenList(Of TALDEDOR.FLISTPENJUALAN)(Function(m) m.BRPENJUALAN)
        Ui.Run(Sub()
                   lst.BRTAMBAH.PerformClick()
                   Dim f = TALDEDOR.My.MyProject.Forms.FPenjualanEdit
                   f.lookupsupplier.EditValue = "CS3"
                   AddLine(f.GridView1, f.CLNamaBarang, "JS3A", 10D)              ' 111000 with PPN
               End Sub)
        SimpanPenjualan()
        Assert.Contains("Jumlah piutang melebihi limit yang diberikan!", Ui.Messages)
        Assert.Equal(0L, CLng(TestDb.Scalar("SELECT COUNT(*) FROM trsiheader WHERE kodepelanggan='CS3'")))

        Ui.Run(Sub() TALDEDOR.My.MyProject.Forms.FPenjualanEdit.GridView1.SetRowCellValue(0, "Qty", 8D))   ' 88800
        SimpanPenjualan()
        Dim kode = SavedKodeSi()
        Assert.Equal(88800D, D(TestDb.Scalar("SELECT total FROM vwsiheader WHERE kodesi=@p0", kode)))

        ' 88800 still open (vwpelanggan.piutang): another 22200 would make 111000.
        Ui.ClearMessages()
        Ui.Run(Sub()
                   Dim f = TALDEDOR.My.MyProject.Forms.FPenjualanEdit
                   f.lookupsupplier.EditValue = "CS3"
                   AddLine(f.GridView1, f.CLNamaBarang, "JS3A", 2D)
               End Sub)
        SimpanPenjualan()
        Assert.Contains("Jumlah piutang melebihi limit yang diberikan!", Ui.Messages)
        Assert.Equal(1L, CLng(TestDb.Scalar("SELECT COUNT(*) FROM trsiheader WHERE kodepelanggan='CS3'")))

        ' Editing the saved invoice to 99900 stays within the limit: its old total is not counted twice.
        Ui.ClearMessages()
        Ui.Run(Sub()
                   FocusRow(lst.GridView1, "kodesi", kode)
                   lst.bredit.PerformClick()
               End Sub)
        Assert.True(Ui.WaitUntil(Function() TALDEDOR.My.MyProject.Forms.FPenjualanEdit.GridView1.DataRowCount = 1, 30))
        Ui.Run(Sub() TALDEDOR.My.MyProject.Forms.FPenjualanEdit.GridView1.SetRowCellValue(0, "Qty", 9D))
        SimpanPenjualan()
        Assert.Equal(kode, SavedKodeSi())
        Assert.Equal(99900D, D(TestDb.Scalar("SELECT total FROM vwsiheader WHERE kodesi=@p0", kode)))
        CloseAll()
    End Sub

    ' With cek1 on, a quantity beyond stock is capped as it is typed and a sale needing more than the stock
    ' (counted in base units) is refused; with cek3 on, a price below the purchase price is refused.
    <Fact>
    Public Sub StockAndCostSettingsBlockTheSale()
        Start("S5")
        Dim lst = OpenList(Of TALDEDOR.FLISTPENJUALAN)(Function(m) m.BRPENJUALAN)
        Try
            SettingStock("1", "1")
            Ui.Run(Sub()
                       lst.BRTAMBAH.PerformClick()
                       Dim f = TALDEDOR.My.MyProject.Forms.FPenjualanEdit
                       f.lookupsupplier.EditValue = "CS5"
                       Ui.AnswerNext(DialogResult.No)                              ' no order for the shortage
                       AddLine(f.GridView1, f.CLNamaBarang, "JS5B", 25D)
                       Assert.Equal(20D, D(f.GridView1.GetRowCellValue(0, "Qty")))
                       AddLine(f.GridView1, f.CLBarcode, "S5A2", 9D)             ' 9 LUSIN = 108 PCS, 100 in stock
                   End Sub)
            Assert.Contains(Ui.Messages, Function(m) m.StartsWith("Stok tidak cukup. Qty tersedia: 20"))
            SimpanPenjualan()
            Assert.Contains(Ui.Messages, Function(m) m.StartsWith("Stok tidak cukup untuk JS5A."))
            Assert.Equal(0L, CLng(TestDb.Scalar("SELECT COUNT(*) FROM trsiheader WHERE kodepelanggan='CS5'")))

            ' Within stock, but B sold at 7000 against a purchase price of 8000.
            Ui.Run(Sub()
                       Dim f = TALDEDOR.My.MyProject.Forms.FPenjualanEdit
                       f.GridView1.SetRowCellValue(1, "Qty", 8D)
                       f.GridView1.SetRowCellValue(0, f.CLHargaSatuan, 7000D)
                   End Sub)
            SimpanPenjualan()
            Assert.Contains(Ui.Messages, Function(m) m.Contains("di bawah harga beli (8,000)") OrElse m.Contains("di bawah harga beli (8.000)"))
            Assert.Equal(0L, CLng(TestDb.Scalar("SELECT COUNT(*) FROM trsiheader WHERE kodepelanggan='CS5'")))

            Ui.Run(Sub() TALDEDOR.My.MyProject.Forms.FPenjualanEdit.GridView1.SetRowCellValue(0, TALDEDOR.My.MyProject.Forms.FPenjualanEdit.CLHargaSatuan, 9000D))
            SimpanPenjualan()
            Assert.Equal(1L, CLng(TestDb.Scalar("SELECT COUNT(*) FROM trsiheader WHERE kodepelanggan='CS5'")))
        Finally
            SettingStock("0", "0")
            CloseAll()
        End Try
    End Sub

    ' With cek1 on, an item whose stock went below zero (-5): the 3 typed are all short, so YES orders 3 (in the
    ' user's division), and the line is capped to 0.
    <Fact>
    Public Sub ShortageOfAnItemBelowZeroIsOrderedAsTyped()
        Start("S7")
        TestDb.Exec("UPDATE trfifo_layer SET qty_sisa = 0, status_layer = 'CLOSED' WHERE kodebarang = 'JS7B'")
        TestDb.Exec("INSERT INTO trstock_movement (tanggal, transaksi_type, transaksi_no, ref_detail_id, kodebarang, kodelokasi, qty_in, qty_out, nilai_in, nilai_out, created_at) VALUES (NOW(), 'PENJUALAN', 'SIS7X', 'SIS7X', 'JS7B', 'L0001', 0, 25, 0, 0, NOW())")
        Dim lst = OpenList(Of TALDEDOR.FLISTPENJUALAN)(Function(m) m.BRPENJUALAN)
        Try
            SettingStock("1", "0")
            Ui.Run(Sub()
                       lst.BRTAMBAH.PerformClick()
                       Dim f = TALDEDOR.My.MyProject.Forms.FPenjualanEdit
                       f.lookupsupplier.EditValue = "CS7"
                       Ui.AnswerNext(DialogResult.Yes)
                       AddLine(f.GridView1, f.CLNamaBarang, "JS7B", 3D)
                       Assert.Equal(0D, D(f.GridView1.GetRowCellValue(0, "Qty")))
                   End Sub)
            Assert.Contains(Ui.Messages, Function(m) m.StartsWith("Stok tidak cukup. Qty tersedia: -5"))
            Assert.Equal("3|000001", TestDb.Scalar("SELECT CONCAT_WS('|', ROUND(d.qty), h.kodedivisi) FROM trsoheader h JOIN trsodetail d ON d.kodeso = h.kodeso WHERE h.kodepelanggan = 'CS7'"))
        Finally
            SettingStock("0", "0")
            CloseAll()
        End Try
    End Sub

    ' B's 20 booked in without a location and never layered: a sale of 20 takes them, a further sale of 1 is
    ' refused rather than given stock made up again.
    <Fact>
    Public Sub UnlayeredStockWithoutLocationIsSoldOnlyOnce()
        Start("S8")
        TestDb.Exec("DELETE FROM trfifo_layer WHERE kodebarang = 'JS8B'")
        TestDb.Exec("UPDATE trstock_movement SET kodelokasi = '' WHERE kodebarang = 'JS8B'")
        Dim lst = OpenList(Of TALDEDOR.FLISTPENJUALAN)(Function(m) m.BRPENJUALAN)
        For Each qty In {20D, 1D}
            Ui.Run(Sub()
                       If qty = 20D Then lst.BRTAMBAH.PerformClick()
                       Dim f = TALDEDOR.My.MyProject.Forms.FPenjualanEdit
                       f.lookupsupplier.EditValue = "CS8"
                       AddLine(f.GridView1, f.CLNamaBarang, "JS8B", qty)
                   End Sub)
            SimpanPenjualan()
        Next
        Assert.Equal(20D, D(TestDb.Scalar("SELECT SUM(qty_pakai) FROM trfifo_consumption WHERE kodebarang = 'JS8B'")))
        Assert.Equal(1L, CLng(TestDb.Scalar("SELECT COUNT(*) FROM trsiheader WHERE kodepelanggan = 'CS8'")))
        CloseAll()
    End Sub

    ' Each save of an existing invoice keeps the lines it replaces (trsidetail_history, one run of keys per
    ' edit); LAPORAN KINERJA counts the edits and sets the final lines against the last edit.
    <Fact>
    Public Sub InvoiceEditKeepsTheReplacedLinesForLaporanKinerja()
        Start("S6")
        Dim lst = OpenList(Of TALDEDOR.FLISTPENJUALAN)(Function(m) m.BRPENJUALAN)
        Ui.Run(Sub()
                   lst.BRTAMBAH.PerformClick()
                   Dim f = TALDEDOR.My.MyProject.Forms.FPenjualanEdit
                   f.lookupsupplier.EditValue = "CS6"
                   AddLine(f.GridView1, f.CLNamaBarang, "JS6A", 2D)
               End Sub)
        SimpanPenjualan()
        Dim kode = SavedKodeSi()
        For Each qty In {3D, 4D}
            Assert.True(Ui.WaitUntil(Function() lst.GridView1.LocateByValue("kodesi", kode) >= 0, 30), kode & " not listed")
            Ui.Run(Sub()
                       FocusRow(lst.GridView1, "kodesi", kode)
                       lst.bredit.PerformClick()
                   End Sub)
            Assert.True(Ui.WaitUntil(Function() TALDEDOR.My.MyProject.Forms.FPenjualanEdit.GridView1.DataRowCount = 1, 30))
            Ui.Run(Sub() TALDEDOR.My.MyProject.Forms.FPenjualanEdit.GridView1.SetRowCellValue(0, "Qty", qty))
            SimpanPenjualan()
        Next
        Assert.Equal("1 JS6A 2;3 JS6A 3", TestDb.Scalar("SELECT GROUP_CONCAT(CONCAT_WS(' ', `key`, kodebarang, ROUND(qty)) ORDER BY `key` SEPARATOR ';') FROM trsidetail_history WHERE kodesi=@p0", kode))

        Ui.Run(Sub() lst.BeginInvoke(Sub() lst.btnLaporanKinerja.PerformClick()))
        Dim lap As TALDEDOR.FLAPORANKINJERJAPENYIMPANANBARANG = Nothing
        Assert.True(Ui.WaitUntil(Function()
                                     lap = Application.OpenForms.OfType(Of TALDEDOR.FLAPORANKINJERJAPENYIMPANANBARANG)().FirstOrDefault(Function(x) x.Visible)
                                     Return lap IsNot Nothing
                                 End Function, 60), "LAPORAN KINERJA not shown: " & String.Join(" | ", Ui.Messages))
        Ui.Run(Sub()
                   Dim gv = CType(DirectCast(lap.Controls.Find("GridControl1", True)(0), DevExpress.XtraGrid.GridControl).MainView, GridView)
                   Dim i = FocusRow(gv, "KodeSI", kode)
                   Assert.Equal(2, CInt(gv.GetRowCellValue(i, "JumlahEditDetail")))
                   Assert.Equal(1, CInt(gv.GetRowCellValue(i, "BerubahQtyHarga")))
                   lap.Close()
               End Sub)
        CloseAll()
    End Sub
End Class
