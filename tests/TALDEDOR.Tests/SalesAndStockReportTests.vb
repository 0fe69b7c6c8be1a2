Imports System.Reflection
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraPrinting

' Jobs: the sales, receivables, stock and delivery reports. Each filter opens from the ribbon's
' LAPORAN page; the user picks the report in the nav bar, sets the period and presses PREVIEW; the report
' form shows the figures of the test's own data, seeded in a period of its own.
Public Class SalesAndStockReportTests

    ''' <summary>
    ''' Walks the control tree depth-first from root and gathers the items of every ToolStrip it
    ''' meets, at any depth. Only items whose Available is set are kept, so a caption that is hidden
    ''' on a page cannot be clicked. Only each strip's own Items are read, not its drop-down
    ''' sub-items. OpenFilter then takes the first match, so when two visible items share a caption,
    ''' the one met first in this order wins.
    ''' </summary>
    Private Shared Function Shown(root As Control) As List(Of ToolStripItem)
        Dim result As New List(Of ToolStripItem)
        For Each c As Control In root.Controls
            Dim strip = TryCast(c, ToolStrip)
            If strip IsNot Nothing Then result.AddRange(strip.Items.Cast(Of ToolStripItem)().Where(Function(i) i.Available))
            result.AddRange(Shown(c))
        Next
        Return result
    End Function

    ''' <summary>
    ''' A lazy pre-order walk that yields each control before its descendants and covers the whole
    ''' subtree, not only direct children. Callers pair it with Single, so a name or caption that
    ''' occurs twice anywhere under the root fails the lookup instead of silently picking one.
    ''' </summary>
    Private Shared Iterator Function AllControls(root As Control) As IEnumerable(Of Control)
        For Each c As Control In root.Controls
            Yield c
            For Each d In AllControls(c)
                Yield d
            Next
        Next
    End Function

    ''' <summary>
    ''' Opens a report filter the way a user does. It logs in as owner, clears recorded messages,
    ''' and selects the ribbon's tab page by text. It then clicks the visible toolstrip item with
    ''' the given caption and returns the first visible MDI child of type T. The ribbon must hold
    ''' exactly one TabControl and exactly one page with that text, or Single throws. The delivery
    ''' tests pass "PENGIRIMAN" instead of the default "LAPORAN" page.
    ''' </summary>
    Private Shared Function OpenFilter(Of T As Form)(caption As String, Optional tab As String = "LAPORAN") As T
        App.LoginAsOwner()
        Ui.ClearMessages()
        Ui.Run(Sub()
                   Dim tabs = App.Main.ribbonControl.Controls.OfType(Of TabControl)().Single()
                   Dim page = tabs.TabPages.Cast(Of TabPage)().Single(Function(p) p.Text = tab)
                   tabs.SelectedTab = page
                   Shown(page).First(Function(i) i.Text = caption).PerformClick()
               End Sub)
        ' The filter is looked up by type among the main window's MDI children, so the caption
        ' click must open T there; a Nothing result fails the assert below.
        Dim f = Ui.Get(Function() App.Main.MdiChildren.OfType(Of T)().FirstOrDefault(Function(x) x.Visible))
        Assert.NotNull(f)
        Return f
    End Function

    ' Clicks the nav bar link with this caption, sets the period, presses PREVIEW; returns the report form shown.
    Private Shared Function Preview(Of R As Form)(filter As Form, link As String, dari As Date, sampai As Date) As R
        Ui.Run(Sub()
                   ' The filter must hold exactly one NavBarControl. The link label is matched by
                   ' exact text and visibility, so a report caption visible twice in the nav bar
                   ' would make Single throw.
                   Dim nav = AllControls(filter).OfType(Of DevExpress.XtraNavBar.NavBarControl)().Single()
                   Dim lbl = AllControls(nav).OfType(Of LinkLabel)().Single(Function(l) l.Text = link AndAlso l.Visible)
                   ' OnLinkClicked is protected, so it is reached by reflection; calling it raises
                   ' LinkClicked for the label's first link, just as a mouse click would, which
                   ' selects the report on the filter before Press.
                   GetType(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.Instance Or BindingFlags.NonPublic).
                       Invoke(lbl, {New LinkLabelLinkClickedEventArgs(lbl.Links(0))})
               End Sub)
        ' The period and PREVIEW press are shared with the tests that re-press PREVIEW without
        ' choosing the report again.
        Return Press(Of R)(filter, dari, sampai)
    End Function

    ''' <summary>
    ''' Sets DRTANGGAL and SAMPAITANGGAL, presses Button1 (the PREVIEW button), and returns the
    ''' newest visible report form of type R. Each of the three controls must exist exactly once by
    ''' name anywhere in the filter's tree.
    ''' </summary>
    Private Shared Function Press(Of R As Form)(filter As Form, dari As Date, sampai As Date) As R
        ' Clearing first means the no-message assert below judges only what this preview raised,
        ' not leftovers from earlier steps.
        Ui.ClearMessages()
        Ui.Run(Sub()
                   DirectCast(AllControls(filter).Single(Function(c) c.Name = "DRTANGGAL"), DateTimePicker).Value = dari
                   DirectCast(AllControls(filter).Single(Function(c) c.Name = "SAMPAITANGGAL"), DateTimePicker).Value = sampai
                   DirectCast(AllControls(filter).Single(Function(c) c.Name = "Button1"), Button).PerformClick()
               End Sub)
        ' LastOrDefault takes the last visible match in MdiChildren order, so an earlier window of
        ' the same type that is still open does not shadow the one just produced.
        Dim form = Ui.Get(Function() App.Main.MdiChildren.OfType(Of R)().LastOrDefault(Function(x) x.Visible))
        ' The recorded messages go into the failure text, so a report that shows a message box
        ' instead of a form explains itself.
        Assert.True(form IsNot Nothing, "no report form: " & String.Join(" | ", Ui.Messages))
        ' Any message at all recorded during the preview fails the test, even when a report form
        ' did open.
        Assert.True(Ui.Messages.Count = 0, String.Join(" | ", Ui.Messages))
        Return form
    End Function

    ''' <summary>
    ''' Every report form checked here is read through a property named GridView1, public or not.
    ''' GetProperty returns Nothing for a form without it, so the chained GetValue then fails with a
    ''' null reference.
    ''' </summary>
    Private Shared Function ViewOf(f As Form) As GridView
        Return DirectCast(f.GetType().GetProperty("GridView1", BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(f), GridView)
    End Function

    ' The value of a column in the last row whose key columns hold the keys (pairs of field, value).
    Private Shared Function Cell(f As Form, field As String, ParamArray keys As String()) As Decimal
        Return Ui.Get(Function()
                          Dim v = ViewOf(f)
                          ' keys is read as pairs: entry 2j names a column and entry 2j+1 the
                          ' expected text, compared with Convert.ToString of the cell. For
                          ' ("kodebarang", a, "kodelokasi", g1) a row matches only when both
                          ' columns agree. DefaultIfEmpty(-1).Last() yields the last matching row
                          ' index, or -1 when none match. An odd trailing key is ignored, and with
                          ' no keys every row matches, giving the last row.
                          Dim h = Enumerable.Range(0, v.RowCount).Where(
                              Function(i) Enumerable.Range(0, keys.Length \ 2).All(Function(j) Convert.ToString(v.GetRowCellValue(i, keys(2 * j))) = keys(2 * j + 1))).DefaultIfEmpty(-1).Last()
                          Assert.True(h >= 0, String.Join("/", keys) & " not in " & f.Name)
                          ' CDec needs a numeric cell; the Kartu Stock check relies on the last
                          ' matching row holding the closing running balance.
                          Return CDec(v.GetRowCellValue(h, field))
                      End Function)
    End Function

    ''' <summary>
    ''' Reads the first summary item of the named column, so the column must carry at least one
    ''' footer summary or the index throws.
    ''' </summary>
    Private Shared Function Footer(f As Form, field As String) As Decimal
        Return Ui.Get(Function() CDec(ViewOf(f).Columns(field).Summary(0).SummaryValue))
    End Function

    ''' <summary>
    ''' Returns the column's text in grid row order. Assert.Equal on the array therefore checks both
    ''' order and that no other rows are present, which is why each test seeds a period of its own.
    ''' </summary>
    Private Shared Function Keys(f As Form, field As String) As String()
        Return Ui.Get(Function()
                          Dim v = ViewOf(f)
                          Return Enumerable.Range(0, v.RowCount).Select(Function(i) Convert.ToString(v.GetRowCellValue(i, field))).ToArray()
                      End Function)
    End Function

    ' Presses a report form's CETAK; returns the text the report rendered.
    Private Shared Function Cetak(cetakButton As DevExpress.XtraEditors.SimpleButton) As String
        ' Resetting the shared slot lets the wait below see only a render made by this press, not
        ' one left from an earlier print.
        TextDocument.LastPreviewed = Nothing
        Ui.Run(Sub() cetakButton.PerformClick())
        ' Waits, with the bound given to Ui.WaitUntil, until the print path stores a document; the
        ' recorded messages explain a timeout.
        Assert.True(Ui.WaitUntil(Function() TextDocument.LastPreviewed IsNot Nothing, 30), "CETAK rendered nothing: " & String.Join(" | ", Ui.Messages))
        Return TextDocument.LastPreviewed.GetText()
    End Function

    ''' <summary>
    ''' Disposes every MDI child whose type name starts with FCETAK, FOMSET, CETAK or FLAPORAN, then
    ''' the filter itself unless it is already disposed.
    ''' </summary>
    Private Shared Sub CloseAll(filter As Form)
        Ui.Run(Sub()
                   ' ToArray takes a snapshot first, so disposing children does not change the
                   ' sequence while it is being enumerated.
                   For Each child In App.Main.MdiChildren.Where(Function(m) m.GetType().Name.StartsWith("FCETAK") OrElse m.GetType().Name.StartsWith("FOMSET") OrElse
                                                                m.GetType().Name.StartsWith("CETAK") OrElse m.GetType().Name.StartsWith("FLAPORAN")).ToArray()
                       child.Dispose()
                   Next
                   If filter IsNot Nothing AndAlso Not filter.IsDisposed Then filter.Dispose()
               End Sub)
    End Sub

    ' A purchase invoice at a location, posted to the FIFO layers as the invoice editor posts it.
    Private Shared Sub Beli(kodepi As String, tanggal As Date, barang As String, lokasi As String, qty As Decimal, harga As Decimal)
        ' Header: kodeasli repeats kodepi, the supplier is empty, the due date equals the invoice
        ' date, and it is a cash invoice without VAT.
        TestDb.Exec("INSERT INTO trpiheader (kodepi, kodeasli, kodesupplier, tanggalfaktur, tanggaljatuhtempo, status, metodeppn, biaya, DLT) " &
                    "VALUES (@p0, @p0, '', @p1, @p1, 'TUNAI', 'TANPA PPN', 0, '0')", kodepi, tanggal)
        ' One line in PCS with konversi 1, so qty is already in base units; hargatotal is computed
        ' in SQL as qty times price, e.g. 10 × 1,000 = 10,000.
        TestDb.Exec("INSERT INTO trpidetail (kodepi, kodebarang, qty, satuan, konversi, hargasatuan, hargatotal, PPN, pajakdetail, kodelokasi, urutan, DLT) " &
                    "VALUES (@p0, @p1, @p2, 'PCS', 1, @p3, @p2 * @p3, 'N', 0, @p4, 0, '0')", kodepi, barang, qty, harga, lokasi)
        ' The FIFO posting procedure is called last, once the header and line are in place.
        TestDb.Exec("CALL sp_fifo_post_pembelian(@p0, 'TEST')", kodepi)
    End Sub

    ' A sales invoice (lines: item, qty, price), posted to FIFO when post is set.
    Private Shared Sub Jual(kodesi As String, pelanggan As String, sales As String, tanggal As Date, jatuhTempo As Date, lokasi As String, post As Boolean, ParamArray lines As Object())
        TestDb.Exec("INSERT INTO trsiheader (kodesi, kodepelanggan, kodesales, tanggalfaktur, tanggaljatuhtempo, metodeppn, biaya, status, DLT) " &
                    "VALUES (@p0, @p1, @p2, @p3, @p4, 'TANPA PPN', 0, 'KREDIT', '0')", kodesi, pelanggan, sales, tanggal, jatuhTempo)
        ' Example: lines {a, 15, 2000} gives one row with hargatotal 15 × 2,000 = 30,000.
        For i = 0 To lines.Length - 1 Step 3
            TestDb.Exec("INSERT INTO trsidetail (ID, kodesi, kodebarang, qty, satuan, konversi, hargasatuan, hargatotal, hbkonversi, PPN, pajakdetail, kodelokasi, urutan, DLT) " &
                        "VALUES (@p0, @p1, @p2, @p3, 'PCS', 1, @p4, @p3 * @p4, 0, 'N', 0, @p5, @p6, '0')", kodesi & "-" & i, kodesi, lines(i), lines(i + 1), lines(i + 2), lokasi, i)
        Next
        If post Then TestDb.Exec("CALL sp_fifo_post_penjualan(@p0, 'TEST')", kodesi)
    End Sub

    ''' <summary>
    ''' Seeds two salesmen (S1k, S2k) and two customers (C1k, C2k), both on route Jk, plus one
    ''' supplier Pk and two categories. It also adds item Ak in KAk (HB 1,000, HJ 1,500) and item Bk
    ''' in KBk (HB 500, HJ 1,000), both from Pk. Every code and name carries the suffix k, so the
    ''' text asserts ("SALES1 k", "SUPP k") can only match this run's rows.
    ''' </summary>
    Private Shared Sub Master(k As String)
        TestDb.Exec("INSERT INTO mssales (kodesales, namasales, dlt) VALUES (@p0, @p1, '0'), (@p2, @p3, '0')", "S1" & k, "SALES1 " & k, "S2" & k, "SALES2 " & k)
        ' @p4 is used for both customers, so both sit on the same route.
        TestDb.Exec("INSERT INTO mspelanggan (kodepelanggan, namapelanggan, alamat, jalursales, DLT) VALUES (@p0, @p1, 'JL A', @p4, '0'), (@p2, @p3, 'JL B', @p4, '0')",
                    "C1" & k, "TOKO1 " & k, "C2" & k, "TOKO2 " & k, "J" & k)
        TestDb.Exec("INSERT INTO msjalur (kodejalur, namajalur, dlt) VALUES (@p0, @p1, '0')", "J" & k, "JALUR " & k)
        TestDb.Exec("INSERT INTO mssupplier (kodesupplier, namasupplier, DLT) VALUES (@p0, @p1, '0')", "P" & k, "SUPP " & k)
        TestDb.Exec("INSERT INTO mskategori (kodekategori, kategori, aktif) VALUES (@p0, @p1, 'AKTIF'), (@p2, @p3, 'AKTIF')", "KA" & k, "KATA " & k, "KB" & k, "KATB " & k)
        TestDb.Exec("INSERT INTO msbarang (kodebarang, namabarang, satuan, aktif, kodekategori, kodesupplier, HB, HJ, DLT) VALUES " &
                    "(@p0, @p1, 'PCS', 'AKTIF', @p4, @p6, 1000, 1500, '0'), (@p2, @p3, 'PCS', 'AKTIF', @p5, @p6, 500, 1000, '0')",
                    "A" & k, "SABUN " & k, "B" & k, "KOPI " & k, "KA" & k, "KB" & k, "P" & k)
    End Sub

    ' Job: sales reports over one month: item A bought 10 @ 1,000 then 10 @ 1,500, 15 sold @ 2,000 (FIFO cost
    ' 17,500); item B bought @ 500, 4 sold @ 1,000; one unit of A returned; 10,000 of the first invoice paid.
    <Fact>
    Public Sub SalesReportsShowInvoicesReturnsOmsetAndFifoProfit()
        App.LoginAsOwner()
        ' The suffix is a letter plus the first five hex digits of a fresh GUID in upper case, so
        ' codes do not clash with rows left by other runs.
        Dim k = "V" & Guid.NewGuid().ToString("N").Substring(0, 5).ToUpperInvariant()
        Master(k)
        Dim a = "A" & k, b = "B" & k
        ' All three purchases fall in February, before the March period, so they only build the
        ' FIFO layers: A at 1,000 then 1,500, B at 500.
        Beli("PA" & k, #2/10/2006#, a, "L0001", 10, 1000)
        Beli("PB" & k, #2/11/2006#, a, "L0001", 10, 1500)
        Beli("PC" & k, #2/12/2006#, b, "L0001", 10, 500)
        Jual("I1" & k, "C1" & k, "S1" & k, #3/5/2006#, #4/5/2006#, "L0001", True, a, 15, 2000)
        Jual("I2" & k, "C2" & k, "S2" & k, #3/10/2006#, #4/10/2006#, "L0001", True, b, 4, 1000)
        ' I3 is dated in April, outside the March period, so it shows in none of the March figures
        ' below.
        Jual("I3" & k, "C1" & k, "S1" & k, #4/2/2006#, #5/2/2006#, "L0001", True, b, 1, 1000)
        ' The return of one A at 2,000 against I1 is dated 20 March, inside the period; hbkonversi
        ' 1,500 is the unit's cost from the second layer.
        TestDb.Exec("INSERT INTO trsrheader (kodesr, kodesi, kodepelanggan, kodesales, tanggalfaktur, metodeppn, biaya, subtotal, pajak, total, potongfaktur, DLT) " &
                    "VALUES (@p0, @p1, @p2, @p3, '2006-03-20', 'TANPA PPN', 0, 2000, 0, 2000, 'Y', '0')", "R1" & k, "I1" & k, "C1" & k, "S1" & k)
        TestDb.Exec("INSERT INTO trsrdetail (ID, kodesr, kodebarang, qty, satuan, konversi, hargasatuan, hargatotal, hbkonversi, PPN, pajakdetail, urutan, DLT) " &
                    "VALUES (@p0, @p0, @p1, 1, 'PCS', 1, 2000, 2000, 1500, 'N', 0, 0, '0')", "R1" & k, a)
        TestDb.Exec("INSERT INTO trshheader (kodesh, tanggal, bayar, DLT) VALUES (@p0, '2006-03-25', 10000, '0')", "H1" & k)
        ' A payment of 10,000 against I1's total of 30,000 leaves it BELUM LUNAS.
        TestDb.Exec("INSERT INTO trshdetail (ID, kodesh, kodesi, namapelanggan, totalfaktur, bayar, potongan, status, DLT) VALUES (@p0, @p0, @p1, @p2, 30000, 10000, 0, 'BELUM LUNAS', '0')",
                    "H1" & k, "I1" & k, "TOKO1 " & k)

        Dim f = OpenFilter(Of TALDEDOR.FFILTERLAPORANPENJUALAN)("LAPORAN PENJUALAN")
        Dim dari = #3/1/2006#, sampai = #3/31/2006#
        Try
            Dim r As Form = Preview(Of TALDEDOR.FCETAKHEADERPENJUALAN)(f, "LAPORAN PENJUALAN HEADER", dari, sampai)
            ' Only I1 and I2 fall in March, in this order.
            Assert.Equal({"I1" & k, "I2" & k}, Keys(r, "kodesi"))
            ' 15 × 2,000 = 30,000.
            Assert.Equal(30000D, Cell(r, "total", "kodesi", "I1" & k))

            r = Preview(Of TALDEDOR.FCETAKDETAILPENJUALAN)(f, "LAPORAN PENJUALAN DETAIL", dari, sampai)
            ' I1 30,000 + I2 4 × 1,000 = 34,000.
            Assert.Equal(34000D, Footer(r, "hargatotal"))

            r = Preview(Of TALDEDOR.CETAKPENJUALANBARANG)(f, "LAPORAN PENJUALAN PER BARANG", dari, sampai)
            Assert.Equal(15D, Cell(r, "qty", "kodebarang", a))

            r = Preview(Of TALDEDOR.FCETAKLAPORANOMSETKATEGORI)(f, "LAPORAN OMSET KATEGORI", dari, sampai)
            ' Only item A is in category KATA, so its total is I1's 30,000.
            Assert.Equal(30000D, Cell(r, "total", "kategori", "KATA " & k))

            r = Preview(Of TALDEDOR.FCETAKOMSETSALES)(f, "LAPORAN OMSET SALESMAN", dari, sampai)
            ' Only I1 is S1's in March, giving 30,000.
            Assert.Equal(30000D, Cell(r, "total", "kodesales", "S1" & k))
            ' CETAK prints the rows through LPOMSETSALESPERBULAN.
            Assert.Contains("SALES1 " & k, Cetak(DirectCast(r, TALDEDOR.FCETAKOMSETSALES).BTNCETAK))

            r = Preview(Of TALDEDOR.FCETALLABARUGIPERITEMvb)(f, "LAPORAN LABA RUGI PER ITEM", dari, sampai)
            ' FIFO cost of 15 A: 10 × 1,000 from the first layer plus 5 × 1,500 from the second =
            ' 17,500.
            Assert.Equal(17500D, Cell(r, "hpp", "kodebarang", a))
            ' 30,000 sales − 17,500 cost = 12,500.
            Assert.Equal(12500D, Cell(r, "laba", "kodebarang", a))

            ' Sales 34,000 - FIFO cost 19,500 - return 2,000 + the returned unit's cost 1,500.
            r = Preview(Of TALDEDOR.FCETAKLAPORANLABARUGIHARIAN)(f, "LAPORAN LABA RUGI HARIAN", dari, sampai)
            Assert.Equal(14000D, Footer(r, "laba"))

            r = Preview(Of TALDEDOR.FCETAKLAPORANLABARUGIDETAIL)(f, "LAPORAN LABA RUGI DETAIL", dari, sampai)
            ' I2: 4,000 sales − 4 × 500 cost = 2,000.
            Assert.Equal(2000D, Cell(r, "laba", "kodesi", "I2" & k))

            r = Preview(Of TALDEDOR.FCETAKRETURPENJUALANHEADER)(f, "LAPORAN RETUR PENJUALAN HEADER", dari, sampai)
            Assert.Equal(2000D, Cell(r, "total", "kodesr", "R1" & k))

            r = Preview(Of TALDEDOR.FCETAKRETURPENJUALANDETAIL)(f, "LAPORAN RETUR PENJUALAN DETAIL", dari, sampai)
            Assert.Equal({"R1" & k}, Keys(r, "kodesr"))
            Assert.Equal(1D, Cell(r, "qty", "kodesr", "R1" & k))

            r = Preview(Of TALDEDOR.FOMSETPELANGGAN)(f, "OMSET PELANGGAN", dari, sampai)
            ' C1's omset is I1 30,000 less the 2,000 return = 28,000.
            Assert.Equal(28000D, Cell(r, "omset", "kodepelanggan", "C1" & k))

            r = Preview(Of TALDEDOR.FOMSETPELANGGANPERBULAN)(f, "OMSET PELANGGAN PER BULAN", dari, sampai)
            Assert.Equal(28000D, Cell(r, "omset", "kodepelanggan", "C1" & k))

            ' This link opens the same form type as LAPORAN OMSET SALESMAN; S2's total is I2's
            ' 4,000.
            r = Preview(Of TALDEDOR.FCETAKOMSETSALES)(f, "OMSET SALESMAN DAN PELUNASAN PERBULAN", dari, sampai)
            Assert.Equal(4000D, Cell(r, "total", "kodesales", "S2" & k))

            r = Preview(Of TALDEDOR.FCETAKLAPORANPELUNASAN)(f, "INSENTIF PELUNASAN SALESMAN", dari, sampai)
            Assert.Equal(10000D, Cell(r, "bayar", "kodesh", "H1" & k))

            r = Preview(Of TALDEDOR.FCETAKLAPORANPENJUALANPROGRAMKATEGORI)(f, "OMSET PELANGGAN PERBULAN PERKATEGORI", dari, sampai)
            ' C2 has only I2 in March, giving 4,000.
            Assert.Equal(4000D, Cell(r, "total", "kodepelanggan", "C2" & k))

            ' A customer ticked in the filter's lookup narrows the invoices.
            Ui.Run(Sub()
                       ' Ticks the customer box, then picks C2 in the lookup's popup grid and
                       ' closes it, in the order a user would; the header report that follows must
                       ' keep only C2's invoice.
                       f.CHPELANGGAN.Checked = True
                       f.LOOKUPPELANGGAN.ShowPopup()
                       f.LOOKUPPELANGGANVIEW.SelectRow(f.LOOKUPPELANGGANVIEW.LocateByValue("kodepelanggan", "C2" & k))
                       f.LOOKUPPELANGGAN.ClosePopup()
                   End Sub)
            r = Preview(Of TALDEDOR.FCETAKHEADERPENJUALAN)(f, "LAPORAN PENJUALAN HEADER", dari, sampai)
            Assert.Equal({"I2" & k}, Keys(r, "kodesi"))
        Finally
            CloseAll(f)
        End Try
    End Sub

    ' LAPORAN LABA RUGI HARIAN with header cuts (trsiheader.potongan, as the invoice editor saves them): 10 and 5 of
    ' A @ 3,000 less cuts of 7,500 and 5,000, FIFO cost 1,000 each: penjualan 32,500, laba 17,500 as in the books.
    <Fact>
    Public Sub DailyProfitIsNetOfTheInvoiceCut()
        App.LoginAsOwner()
        Dim k = "X" & Guid.NewGuid().ToString("N").Substring(0, 5).ToUpperInvariant()
        Master(k)
        Beli("PA" & k, #5/2/2007#, "A" & k, "L0001", 20, 1000)
        Jual("I1" & k, "C1" & k, "S1" & k, #5/10/2007#, #6/10/2007#, "L0001", True, "A" & k, 10, 3000)
        Jual("I2" & k, "C1" & k, "S1" & k, #5/11/2007#, #6/11/2007#, "L0001", True, "A" & k, 5, 3000)
        ' The CASE gives I1 a cut of 7,500 and I2 a cut of 5,000. Sales: 10 × 3,000 − 7,500 =
        ' 22,500 plus 5 × 3,000 − 5,000 = 10,000, totalling 32,500. Profit: 32,500 − 15 × 1,000 =
        ' 17,500.
        TestDb.Exec("UPDATE trsiheader SET potongan = CASE kodesi WHEN @p0 THEN 7500 ELSE 5000 END WHERE kodesi IN (@p0, @p1)", "I1" & k, "I2" & k)
        Dim f = OpenFilter(Of TALDEDOR.FFILTERLAPORANPENJUALAN)("LAPORAN PENJUALAN")
        Try
            Dim r = Preview(Of TALDEDOR.FCETAKLAPORANLABARUGIHARIAN)(f, "LAPORAN LABA RUGI HARIAN", #5/1/2007#, #5/31/2007#)
            Assert.Equal(32500D, Footer(r, "penjualan"))
            Assert.Equal(17500D, Footer(r, "laba"))
        Finally
            CloseAll(f)
        End Try
    End Sub

    ' Job: receivables reports: one customer with a June invoice (10,000, long overdue, 4,000 paid in July),
    ' two July invoices (7,000 not yet due; 3,000 45 days overdue, saved at 14:30 on the period's last day,
    ' as the editor stores the picker's time) and a July return of 1,000. A salesman ticked narrows them.
    <Fact>
    Public Sub ReceivablesReportsShowBalancesPaymentsMovementAndAgeing()
        App.LoginAsOwner()
        Dim k = "W" & Guid.NewGuid().ToString("N").Substring(0, 5).ToUpperInvariant()
        Master(k)
        Dim c = "C1" & k, a = "A" & k
        ' I1 is dated June, before the July period, for 10 × 1,000 = 10,000, and fell due in July
        ' 2005, so by now it is long overdue.
        Jual("I1" & k, c, "S1" & k, #6/10/2005#, #7/10/2005#, "L0001", False, a, 10, 1000)
        ' Due dates here are set relative to today, so the ageing buckets stay stable whenever the
        ' test runs: I2's 7,000 is not yet due.
        Jual("I2" & k, c, "S1" & k, #7/5/2005#, Date.Today.AddDays(10), "L0001", False, a, 7, 1000)
        ' I3 is 4 × 750 = 3,000, due 45 days ago, and dated 14:30 on the period's last day, so a
        ' SAMPAI date of 31 July must still take it in.
        Jual("I3" & k, c, "S1" & k, #7/31/2005 2:30:00 PM#, Date.Today.AddDays(-45), "L0001", False, a, 4, 750)
        ' The 4,000 payment is against I1; the 1,000 return below is against I2.
        TestDb.Exec("INSERT INTO trshheader (kodesh, tanggal, bayar, DLT) VALUES (@p0, '2005-07-20', 4000, '0')", "H1" & k)
        TestDb.Exec("INSERT INTO trshdetail (ID, kodesh, kodesi, namapelanggan, totalfaktur, bayar, potongan, status, DLT) VALUES (@p0, @p0, @p1, @p2, 10000, 4000, 0, 'BELUM LUNAS', '0')",
                    "H1" & k, "I1" & k, "TOKO1 " & k)
        TestDb.Exec("INSERT INTO trsrheader (kodesr, kodesi, kodepelanggan, kodesales, tanggalfaktur, metodeppn, biaya, subtotal, pajak, total, potongfaktur, DLT) " &
                    "VALUES (@p0, @p1, @p2, @p3, '2005-07-25', 'TANPA PPN', 0, 1000, 0, 1000, 'Y', '0')", "R1" & k, "I2" & k, c, "S1" & k)
        TestDb.Exec("INSERT INTO trsrdetail (ID, kodesr, kodebarang, qty, satuan, konversi, hargasatuan, hargatotal, hbkonversi, PPN, pajakdetail, urutan, DLT) " &
                    "VALUES (@p0, @p0, @p1, 1, 'PCS', 1, 1000, 1000, 0, 'N', 0, 0, '0')", "R1" & k, a)

        Dim f = OpenFilter(Of TALDEDOR.FFILTERLAPORANPIUTANG)("LAPORAN PIUTANG")
        Dim dari = #7/1/2005#, sampai = #7/31/2005#
        Try
            Dim r As Form = Preview(Of TALDEDOR.FCETAKPIUTANGHEADER)(f, "PIUTANG HEADER", dari, sampai)
            ' Total 10,000 + 7,000 + 3,000 = 20,000, counting the June invoice still open.
            Assert.Equal(20000D, Cell(r, "total", "kodepelanggan", c))
            Assert.Equal(4000D, Cell(r, "bayar", "kodepelanggan", c))
            ' Balance 20,000 − 4,000 paid − 1,000 returned = 15,000.
            Assert.Equal(15000D, Cell(r, "sisa", "kodepelanggan", c))

            r = Preview(Of TALDEDOR.FCETAKPIUTANGDETAIL)(f, "PIUTANG DETAIL", dari, sampai)
            ' I1: 10,000 − 4,000 = 6,000.
            Assert.Equal(6000D, Cell(r, "sisa", "kodesi", "I1" & k))

            r = Preview(Of TALDEDOR.FCETAKANALISISUMURPIUTANG)(f, "ANALISIS UMUR PIUTANG", dari, sampai)
            ' Not yet due is I2's 7,000 less the 1,000 return; the 45-day I3 lands in duabulan,
            ' and I1's remaining 6,000 lands in lebihdariempatbulan.
            Assert.Equal(6000D, Cell(r, "belumjatuhtempo", "kodepelanggan", c))
            Assert.Equal(3000D, Cell(r, "duabulan", "kodepelanggan", c))
            Assert.Equal(6000D, Cell(r, "lebihdariempatbulan", "kodepelanggan", c))
            Assert.Equal(15000D, Cell(r, "total", "kodepelanggan", c))

            r = Preview(Of TALDEDOR.FCETAKMUTASIPIUTANG)(f, "MUTASI PIUTANG", dari, sampai)
            ' Opening balance is I1 alone, since it is the only sale before July. July sales are
            ' I2 7,000 + I3 3,000 = 10,000. Closing balance is 10,000 + 10,000 − 1,000 − 4,000 =
            ' 15,000.
            Assert.Equal(10000D, Cell(r, "saldoawal", "kodepelanggan", c))
            Assert.Equal(10000D, Cell(r, "penjualan", "kodepelanggan", c))
            Assert.Equal(1000D, Cell(r, "retur", "kodepelanggan", c))
            Assert.Equal(4000D, Cell(r, "pembayaran", "kodepelanggan", c))
            Assert.Equal(15000D, Cell(r, "saldoakhir", "kodepelanggan", c))

            r = Preview(Of TALDEDOR.FCETAKLAPORANPIUTANGBYSALESBYPELANGGANBYBULAN)(f, "LAPORAN PIUTANG GROUP BY SALES BY PELANGGAN BY BULAN", dari, sampai)
            Assert.Equal(10000D, Cell(r, "omset", "kodepelanggan", c))

            r = Preview(Of TALDEDOR.FLAPORANPEMBAYARANPIUTANG)(f, "PEMBAYARAN PIUTANG", dari, sampai)
            Assert.Equal(4000D, Cell(r, "bayar", "kodesh", "H1" & k))

            r = Preview(Of TALDEDOR.FCETAKPEMBAYARANPERSUPPLIER)(f, "PEMBAYARAN PIUTANG / SUPPLIER", dari, sampai)
            Assert.Equal(10000D, Cell(r, "hargatotal", "kodesupplier", "P" & k))
            ' CETAK prints the rows through LAPORANPELUNASANPERSUPPLIER.
            Assert.Contains("SUPP " & k, Cetak(DirectCast(r, TALDEDOR.FCETAKPEMBAYARANPERSUPPLIER).BTNCETAK))

            r = Preview(Of TALDEDOR.FCETAKOMSETSUPPLIER)(f, "OMSET / SUPPLIER", dari, sampai)
            ' Item A's July quantity from supplier P: 7 in I2 plus 4 in I3 = 11.
            Assert.Equal(11D, Cell(r, "qty", "kodesupplier", "P" & k))

            Ui.Run(Sub()
                       ' Every invoice here belongs to S1, so filtering on S2 must drop customer c
                       ' from the header report.
                       f.CHSALESMAN.Checked = True
                       f.LOOKUPSALESMAN.ShowPopup()
                       f.LOOKUPSALESMANVIEW.SelectRow(f.LOOKUPSALESMANVIEW.LocateByValue("kodesales", "S2" & k))
                       f.LOOKUPSALESMAN.ClosePopup()
                   End Sub)
            r = Preview(Of TALDEDOR.FCETAKPIUTANGHEADER)(f, "PIUTANG HEADER", dari, sampai)
            Assert.DoesNotContain(c, Keys(r, "kodepelanggan"))
        Finally
            CloseAll(f)
        End Try
    End Sub

    ' Job: two payments of one invoice in the month: the payments-per-supplier print heads each payment with its
    ' own code.
    <Fact>
    Public Sub PaymentsPerSupplierPrintHeadsEveryPayment()
        App.LoginAsOwner()
        Dim k = "Y" & Guid.NewGuid().ToString("N").Substring(0, 5).ToUpperInvariant()
        Master(k)
        Jual("I1" & k, "C1" & k, "S1" & k, #9/2/2004#, #10/2/2004#, "L0001", False, "A" & k, 10, 1000)
        ' Two payments on the same day against the same invoice, each 4,000, with codes H1 and H2.
        For Each h In {"H1" & k, "H2" & k}
            TestDb.Exec("INSERT INTO trshheader (kodesh, tanggal, bayar, DLT) VALUES (@p0, '2004-09-20', 4000, '0')", h)
            TestDb.Exec("INSERT INTO trshdetail (ID, kodesh, kodesi, namapelanggan, totalfaktur, bayar, potongan, status, DLT) VALUES (@p0, @p0, @p1, @p2, 10000, 4000, 0, 'BELUM LUNAS', '0')",
                        h, "I1" & k, "TOKO1 " & k)
        Next

        Dim f = OpenFilter(Of TALDEDOR.FFILTERLAPORANPIUTANG)("LAPORAN PIUTANG")
        Try
            Dim r = Preview(Of TALDEDOR.FCETAKPEMBAYARANPERSUPPLIER)(f, "PEMBAYARAN PIUTANG / SUPPLIER", #9/1/2004#, #9/30/2004#)
            ' The printed text must name both payment codes.
            Dim text = Cetak(r.BTNCETAK)
            Assert.Contains("H1" & k, text)
            Assert.Contains("H2" & k, text)
        Finally
            CloseAll(f)
        End Try
    End Sub

    ' Job: stock reports per item and warehouse: 10 @ 1,000 bought into G1 and 10 @ 1,200 into G2, 4 sold
    ' from G1, an opname adding 2 @ 1,100 in G2, 3 moved from G1 to G2 (posted as the transfer editor posts
    ' it); the count, request, DO, DO pickup (as FEDITDO saves it), assembly lists of the month.
    <Fact>
    Public Sub StockReportsShowQuantityAndValuePerItemAndWarehouse()
        App.LoginAsOwner()
        Dim k = "X" & Guid.NewGuid().ToString("N").Substring(0, 5).ToUpperInvariant()
        Master(k)
        Dim a = "A" & k, g1 = "ZG1" & k, g2 = "ZG2" & k
        ' Two fresh warehouses keep this run's stock apart from L0001 and from earlier runs.
        TestDb.Exec("INSERT INTO mslokasi (kodelokasi, lokasi, dlt) VALUES (@p0, @p1, '0'), (@p2, @p3, '0')", g1, "GUDANG1 " & k, g2, "GUDANG2 " & k)
        Beli("PA" & k, #5/2/2004#, a, g1, 10, 1000)
        Beli("PB" & k, #5/3/2004#, a, g2, 10, 1200)
        Jual("I1" & k, "C1" & k, "S1" & k, #5/10/2004#, #6/10/2004#, g1, True, a, 4, 2000)
        ' Sets trsiheader.kb on I1 to the second category code KBk.
        TestDb.Exec("UPDATE trsiheader SET kb = @p1 WHERE kodesi = @p0", "I1" & k, "KB" & k)
        TestDb.Exec("INSERT INTO tropnameheader (kodeopname, tanggal, stock, keterangan, total, DLT) VALUES (@p0, '2004-05-15', 'TAMBAH', 'OPNAME', 2200, '0')", "O1" & k)
        TestDb.Exec("INSERT INTO tropnamedetail (ID, kodeopname, kodebarang, kodelokasi, qty, satuan, konversi, harga, totalharga, urut, DLT) VALUES (@p0, @p0, @p1, @p2, 2, 'PCS', 1, 1100, 2200, 1, '0')", "O1" & k, a, g2)
        ' The opname is posted to FIFO through the opname editor's own re-post routine, run on the
        ' UI thread.
        Ui.Run(Sub() TALDEDOR.FEDITOPNAME.RePostFifoOpname("O1" & k))
        TestDb.Exec("INSERT INTO trtransferstockheader (kodetransfer, tanggal, keterangan, kodelokasi, dlt) VALUES (@p0, '2004-05-20', 'PINDAH', @p1, '0')", "T1" & k, g2)
        ' The transfer is two detail rows, −3 at g1 and +3 at g2, then posted by its procedure.
        TestDb.Exec("INSERT INTO trtransferstockdetail (id, kodetransfer, kodebarang, qty, satuan, konversi, kodelokasi, dlt) VALUES (@p0, @p0, @p1, -3, 'PCS', 1, @p2, '0'), (@p3, @p0, @p1, 3, 'PCS', 1, @p4, '0')", "T1" & k, a, g1, "T1I" & k, g2)
        TestDb.Exec("CALL sp_fifo_post_transfer_stock(@p0, 'TEST')", "T1" & k)
        TestDb.Exec("INSERT INTO trhitungfisikheader (kodehf, tanggal, keterangan, DLT) VALUES (@p0, '2004-05-16', 'HF', '0')", "F1" & k)
        TestDb.Exec("INSERT INTO trhitungfisikdetail (ID, kodehf, kodebarang, kodelokasi, selisih, harga, konversi, DLT) VALUES (@p0, @p0, @p1, @p2, -1, 1000, 1, '0')", "F1" & k, a, g1)
        TestDb.Exec("INSERT INTO trrequestheader (kodero, tanggal, dlt) VALUES (@p0, '2004-05-17', '0')", "Q1" & k)
        TestDb.Exec("INSERT INTO trrequestdetail (kodero, kodebarang, satuan, selisih) VALUES (@p0, @p1, 'PCS', 5)", "Q1" & k, a)
        ' A DO pickup line with an empty kodesi: 2 of A to C1 from g1 at 10:30 on 22 May.
        TestDb.Exec("INSERT INTO trdodetail (kodesi, tanggal, kodepelanggan, kodebarang, satuan, kodelokasi, qty, DLT) VALUES ('', '2004-05-22 10:30', @p0, @p1, 'PCS', @p2, 2, '0')", "C1" & k, a, g1)
        TestDb.Exec("INSERT INTO trrakitanheader (koderakitan, tanggal, subjek, keterangan, total, DLT) VALUES (@p0, '2004-05-25', 'RAKIT', 'RAKIT', 1000, '0')", "Z1" & k)
        TestDb.Exec("INSERT INTO trrakitandetail (ID, koderakitan, kodebarang, kodelokasi, qty, satuan, harga, total, konversi) VALUES (@p0, @p0, @p1, @p2, 1, 'PCS', 1000, 1000, 1)", "Z1" & k, a, g1)

        Dim f = OpenFilter(Of TALDEDOR.FFILTERLAPORANSTOCK)("LAPORAN STOCK")
        Dim dari = #5/1/2004#, sampai = #5/31/2004#
        Try
            Dim r As Form = Preview(Of TALDEDOR.FCETAKPERSEDIAANBARANGHARGABELI)(f, "PERSEDIAAN BARANG HARGA BELI", dari, sampai)
            ' g1: 10 bought − 4 sold − 3 moved out = 3, valued 3 × 1,000 = 3,000.
            Assert.Equal(3D, Cell(r, "qty", "kodebarang", a, "kodelokasi", g1))
            Assert.Equal(3000D, Cell(r, "nilai", "kodebarang", a, "kodelokasi", g1))
            ' g2: 10 + 2 from the opname + 3 moved in = 15. Value: 10 × 1,200 + 2 × 1,100 + 3 ×
            ' 1,000 = 17,200.
            Assert.Equal(15D, Cell(r, "qty", "kodebarang", a, "kodelokasi", g2))
            Assert.Equal(17200D, Cell(r, "nilai", "kodebarang", a, "kodelokasi", g2))

            r = Preview(Of TALDEDOR.FCETAKPERSEDIAANBARANGHARGAJUAL)(f, "PERSEDIAAN BARANG HARGA JUAL", dari, sampai)
            ' At item A's selling price (HJ 1,500): 15 × 1,500 = 22,500.
            Assert.Equal(22500D, Cell(r, "nilai", "kodebarang", a, "kodelokasi", g2))

            r = Preview(Of TALDEDOR.FCETAKPERSEDIAANBARANGTANPAHARGA)(f, "PERSEDIAAN BARANG TANPA HARGA", dari, sampai)
            Assert.Equal(3D, Cell(r, "qty", "kodebarang", a, "kodelokasi", g1))
            ' Item B was never bought, so without the zero-quantity box it is left out.
            Assert.DoesNotContain("B" & k, Keys(r, "kodebarang"))
            ' QTY = 0 ticked also lists the items without stock.
            Ui.Run(Sub() f.CHQTY.Checked = True)
            r = Preview(Of TALDEDOR.FCETAKPERSEDIAANBARANGTANPAHARGA)(f, "PERSEDIAAN BARANG TANPA HARGA", dari, sampai)
            Assert.Equal(0D, Cell(r, "qty", "kodebarang", "B" & k, "kodelokasi", g2))
            ' Unticking restores the filter, so the later previews on it are not affected.
            Ui.Run(Sub() f.CHQTY.Checked = False)

            r = Preview(Of TALDEDOR.FCETAKKATALOGHARGA)(f, "KATALOG HARGA", dari, sampai)
            ' Across both warehouses: 3 + 15 = 18.
            Assert.Equal(18D, Cell(r, "qty", "kodebarang", a))

            r = Preview(Of TALDEDOR.FCETAKLAPORANMUTASISTOCK)(f, "MUTASI STOCK", dari, sampai)
            ' g1 outflow: 4 sold + 3 moved out = 7; g2 inflow: 10 + 2 + 3 = 15.
            Assert.Equal(7D, Cell(r, "keluar", "kodebarang", a, "kodelokasi", g1))
            Assert.Equal(15D, Cell(r, "masuk", "kodebarang", a, "kodelokasi", g2))
            Assert.Equal(17200D, Cell(r, "nilaiakhir", "kodebarang", a, "kodelokasi", g2))

            r = Preview(Of TALDEDOR.FCETAKKARTUSTOCK)(f, "KARTU STOCK", dari, sampai)
            ' Cell reads the last row for A at g1, which here must carry the closing balance of 3.
            Assert.Equal(3D, Cell(r, "saldo", "kodebarang", a, "kodelokasi", g1))

            r = Preview(Of TALDEDOR.FCETAKLAPORANOPNAME)(f, "OPNAME BARANG", dari, sampai)
            Assert.Equal(2200D, Cell(r, "totalharga", "kodeopname", "O1" & k))

            r = Preview(Of TALDEDOR.FCETAKLAPORANHITUNGFISIK)(f, "HITUNG FISIK", dari, sampai)
            ' selisih −1 × harga 1,000 = −1,000.
            Assert.Equal(-1000D, Cell(r, "nilai", "kodehf", "F1" & k))

            r = Preview(Of TALDEDOR.FCETAKLAPORANREQUESTSTOCK)(f, "REQUEST STOCK", dari, sampai)
            Assert.Equal(5D, Cell(r, "selisih", "kodero", "Q1" & k))

            ' The caption has two spaces before BARANG and must match the link's text exactly.
            r = Preview(Of TALDEDOR.FCETAKPENGELUARANBARANGBARANGDO)(f, "PENGELUARAN  BARANG DO", dari, sampai)
            Assert.Equal(2D, Cell(r, "qty", "kodepelanggan", "C1" & k, "kodebarang", a))

            r = Preview(Of TALDEDOR.FCETAKLAPORANDO)(f, "DO", dari, sampai)
            ' The DO report lists I1's 4 sold units.
            Assert.Equal(4D, Cell(r, "qty", "kodesi", "I1" & k))

            r = Preview(Of TALDEDOR.FCETAKLAPORANRAKITAN)(f, "RAKITAN", dari, sampai)
            Assert.Equal(1000D, Cell(r, "total", "koderakitan", "Z1" & k))
        Finally
            CloseAll(f)
        End Try
    End Sub

    ' Job: the dashboard's PEMBELIAN and PENJUALAN "HARI INI" cards sum today's invoices, saved with the time of day.
    <Fact>
    Public Sub DashboardTodayCardsSumTodaysInvoices()
        App.LoginAsOwner()
        Dim k = "D" & Guid.NewGuid().ToString("N").Substring(0, 5).ToUpperInvariant()
        Master(k)
        ' Purchase of 12 × 130,000 = 1,560,000 at 10:30 today, and a sale of 3 × 179,000 = 537,000
        ' at 14:15. Neither falls at midnight, so the cards must take the whole day.
        Beli("PA" & k, Date.Today.AddHours(10.5), "A" & k, "L0001", 12, 130000)
        Jual("I1" & k, "C1" & k, "S1" & k, Date.Today.AddHours(14.25), Date.Today.AddDays(30), "L0001", False, "A" & k, 3, 179000)
        Ui.Run(Sub() App.Main.BarButtonItem2.PerformClick())
        Dim d = Find(Of TALDEDOR.FDASHBOARD)()
        Try
            ' The expected text uses dots as thousands separators; lblsimpanan carries purchases
            ' and lblpinjaman sales.
            Assert.Equal("Rp 1.560.000,-|Rp 537.000,-", Ui.Get(Function() d.lblsimpanan.Text & "|" & d.lblpinjaman.Text))
        Finally
            CloseForm(d)
        End Try
    End Sub

    ' Job: DATA > JALUR SALES: a route saved with the seeded rute is listed, edited and deleted.
    <Fact>
    Public Sub SalesRouteIsSavedListedEditedAndDeleted()
        App.LoginAsOwner()
        Ui.ClearMessages()
        Dim kode = "J" & Guid.NewGuid().ToString("N").Substring(0, 5).ToUpperInvariant()
        Ui.Run(Sub() App.Main.BRJALURSALES.PerformClick())
        Dim list = Find(Of TALDEDOR.FLISTJALURSALES)()
        Dim ed As TALDEDOR.FEDITJALURSALESvb = Nothing
        Try
            ' TAMBAH is pressed through ClickLater, and the editor is then fetched with Find.
            ClickLater(list.BRTAMBAH)
            ed = Find(Of TALDEDOR.FEDITJALURSALESvb)()
            ' A new route starts with rute R00001 already chosen in the lookup.
            Assert.Equal("R00001", Ui.Get(Function() CStr(ed.LookUpEdit1.EditValue)))
            Ui.Run(Sub()
                       ed.TextEdit1.Text = kode
                       ed.TextEdit2.Text = "JALUR " & kode
                       ed.BtnSimpanFix1.PerformClick()
                   End Sub)
            Assert.True(Gone(ed), String.Join(" | ", Ui.Messages))
            Assert.True(Listed(list.GridView1, "KodeJalur", kode), "route not listed")
            ' The seeded rute R00001 shows as UMUM in the list's Rute column.
            Assert.Equal("UMUM", Ui.Get(Function() CStr(list.GridView1.GetFocusedRowCellValue("Rute"))))

            Ui.Run(Sub() list.BREDIT.PerformClick())
            ed = Find(Of TALDEDOR.FEDITJALURSALESvb)()
            Assert.Equal(kode, Ui.Get(Function() ed.TextEdit1.Text))
            Ui.Run(Sub()
                       ed.TextEdit2.Text = "JALUR X " & kode
                       ed.BtnSimpanFix1.PerformClick()
                   End Sub)
            Assert.True(Gone(ed))
            ' The edit must keep the same code and rute while changing only the name.
            Assert.Equal(1L, Count("SELECT COUNT(*) FROM msjalur WHERE kodejalur=@p0 AND namajalur=@p1 AND koderute='R00001'", kode, "JALUR X " & kode))

            Assert.True(Listed(list.GridView1, "KodeJalur", kode))
            ' HAPUS is pressed only after the route is found listed again; the row must then be
            ' gone from both the table and the grid.
            Ui.Run(Sub() list.BRHAPUS.PerformClick())
            Assert.Equal(0L, Count("SELECT COUNT(*) FROM msjalur WHERE kodejalur=@p0", kode))
            Assert.False(FocusRow(list.GridView1, "KodeJalur", kode))
        Finally
            ' Closed, not disposed: a modal dialog that is disposed leaves the main window disabled.
            Ui.Run(Sub() If ed IsNot Nothing AndAlso Not ed.IsDisposed Then ed.Close())
            CloseForm(list)
        End Try
    End Sub

    ' Job: delivery reports (the PENGIRIMAN page's LAPORAN group): one run in August carrying two invoices, per item and per customer.
    <Fact>
    Public Sub DeliveryReportsListTheRunsOfThePeriod()
        App.LoginAsOwner()
        Dim k = "Y" & Guid.NewGuid().ToString("N").Substring(0, 5).ToUpperInvariant()
        Master(k)
        ' Two August invoices, I1 5 × 1,000 = 5,000 and I2 3 × 1,000 = 3,000, both carried by run
        ' D1 on 5 August.
        Jual("I1" & k, "C1" & k, "S1" & k, #8/3/2003#, #9/3/2003#, "L0001", False, "A" & k, 5, 1000)
        Jual("I2" & k, "C2" & k, "S1" & k, #8/3/2003#, #9/3/2003#, "L0001", False, "B" & k, 3, 1000)
        TestDb.Exec("INSERT INTO trkirimheader (kodekirim, tanggal, sopir, notruk, salesman, dlt) VALUES (@p0, '2003-08-05', 'BUDI', 'B 1 X', 'S1', '0')", "D1" & k)
        TestDb.Exec("INSERT INTO trkirimdetail (kodekirim, kodesi, total, dlt) VALUES (@p0, @p1, 5000, '0'), (@p0, @p2, 3000, '0')", "D1" & k, "I1" & k, "I2" & k)

        Dim f = OpenFilter(Of TALDEDOR.FFILTERLAPORANPENGIRIMAN)("LAPORAN PENGIRIMAN", "PENGIRIMAN")
        Dim dari = #8/1/2003#, sampai = #8/31/2003#
        Try
            Dim r As Form = Preview(Of TALDEDOR.FCETAKLAPORANPENGIRIMANBARANG)(f, "LAPORAN DISTRIBUSI BARANG", dari, sampai)
            Assert.Equal(5D, Cell(r, "qty", "kodekirim", "D1" & k, "kodebarang", "A" & k))

            r = Preview(Of TALDEDOR.FCETAKDISTRIBUSIBARANGPELANGGAN)(f, "LAPORAN DISTRIBUSI BARANG PELANGGAN", dari, sampai)
            Assert.Equal({"I1" & k, "I2" & k}, Keys(r, "kodesi"))
            ' The run's detail totals, 5,000 + 3,000 = 8,000.
            Assert.Equal(8000D, Footer(r, "total"))
        Finally
            CloseAll(f)
        End Try
    End Sub

    ' Job: PREVIEW pressed three times for the same delivery report replaces the report window each time, so one stays open.
    <Fact>
    Public Sub DeliveryReportPressedThreeTimesLeavesOneWindow()
        ' Nothing is seeded; the test only counts windows, not figures.
        Dim f = OpenFilter(Of TALDEDOR.FFILTERLAPORANPENGIRIMAN)("LAPORAN PENGIRIMAN", "PENGIRIMAN")
        Dim dari = #8/1/2003#, sampai = #8/31/2003#
        Try
            Preview(Of TALDEDOR.FCETAKLAPORANPENGIRIMANBARANG)(f, "LAPORAN DISTRIBUSI BARANG", dari, sampai)
            ' Press repeats only the period and PREVIEW, so the filter keeps the report chosen by
            ' the first Preview.
            Press(Of TALDEDOR.FCETAKLAPORANPENGIRIMANBARANG)(f, dari, sampai)
            Press(Of TALDEDOR.FCETAKLAPORANPENGIRIMANBARANG)(f, dari, sampai)
            ' After three presses exactly one window of this type may remain among the MDI
            ' children.
            Assert.Equal(1, Ui.Get(Function() App.Main.MdiChildren.OfType(Of TALDEDOR.FCETAKLAPORANPENGIRIMANBARANG)().Count()))
        Finally
            CloseAll(f)
        End Try
    End Sub
End Class
