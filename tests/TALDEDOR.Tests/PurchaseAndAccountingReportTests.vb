Imports System.Reflection
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraPrinting

' Jobs: the purchasing, payables and accounting reports. Each filter opens from the ribbon's
' LAPORAN page; the user picks the report in the nav bar, sets the period and presses PREVIEW; the report
' form shows the rows of the period. Each test seeds its own period, far from the dates other tests use.
Public Class PurchaseAndAccountingReportTests

    ''' <summary>
    ''' Collects every Available item of every ToolStrip under root, searching the whole control
    ''' tree depth-first, so buttons on nested strips count too. It uses Available, the item's own
    ''' visibility setting, and not Visible, which reads False whenever a parent is not on screen.
    ''' </summary>
    Private Shared Function Shown(root As Control) As List(Of ToolStripItem)
        Dim result As New List(Of ToolStripItem)
        For Each c As Control In root.Controls
            Dim strip = TryCast(c, ToolStrip)
            ' Only the items of this strip are added here, but its children are still searched on
            ' the next line, so a strip nested inside another control is found as well.
            If strip IsNot Nothing Then result.AddRange(strip.Items.Cast(Of ToolStripItem)().Where(Function(i) i.Available))
            result.AddRange(Shown(c))
        Next
        Return result
    End Function

    ''' <summary>
    ''' Yields every descendant of root lazily, each control before its own children, so a Single or
    ''' First over it sees the whole tree of a form.
    ''' </summary>
    Private Shared Iterator Function AllControls(root As Control) As IEnumerable(Of Control)
        For Each c As Control In root.Controls
            Yield c
            For Each d In AllControls(c)
                Yield d
            Next
        Next
    End Function

    ' The ribbon's LAPORAN page, its button with this caption, as the user clicks it.
    Private Shared Function OpenFilter(Of T As Form)(caption As String) As T
        ' Every filter opens under the owner login with the message log emptied, so the messages
        ' that failing asserts print are only those raised by this opening and the steps after it.
        App.LoginAsOwner()
        Ui.ClearMessages()
        Ui.Run(Sub()
                   ' Single throws unless the ribbon holds exactly one TabControl, and the next
                   ' line throws unless exactly one page is captioned LAPORAN, so a changed ribbon
                   ' layout fails here rather than clicking the wrong button.
                   Dim tabs = App.Main.ribbonControl.Controls.OfType(Of TabControl)().Single()
                   Dim page = tabs.TabPages.Cast(Of TabPage)().Single(Function(p) p.Text = "LAPORAN")
                   tabs.SelectedTab = page
                   ' The page is selected first, as a user would, and First throws if no available
                   ' item carries this caption.
                   Shown(page).First(Function(i) i.Text = caption).PerformClick()
               End Sub)
        ' The first visible MDI child of type T is taken as the opened filter; if none is showing,
        ' the NotNull assert fails the test with a plain message.
        Dim f = Ui.Get(Function() App.Main.MdiChildren.OfType(Of T)().FirstOrDefault(Function(x) x.Visible))
        Assert.NotNull(f)
        Return f
    End Function

    ' Clicks the nav bar link with this caption, sets the period, presses PREVIEW; returns the report form shown.
    Private Shared Function Preview(Of R As Form)(filter As Form, link As String, dari As Date, sampai As Date) As R
        Ui.Run(Sub()
                   ' The filter must hold exactly one NavBarControl, and exactly one visible
                   ' LinkLabel in it with this text; hidden labels with the same text are ignored.
                   Dim nav = AllControls(filter).OfType(Of DevExpress.XtraNavBar.NavBarControl)().Single()
                   Dim lbl = AllControls(nav).OfType(Of LinkLabel)().Single(Function(l) l.Text = link AndAlso l.Visible)
                   ' OnLinkClicked is protected, so it is reached by reflection with the label's
                   ' first link; this raises LinkClicked, and so runs the filter's link handler,
                   ' just as a real click would.
                   GetType(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.Instance Or BindingFlags.NonPublic).
                       Invoke(lbl, {New LinkLabelLinkClickedEventArgs(lbl.Links(0))})
               End Sub)
        ' The choice of report is made by the link, and Press then only sets the period and
        ' presses PREVIEW, so the ledger and mutation cases can make their choice another way and
        ' call Press directly.
        Return Press(Of R)(filter, dari, sampai)
    End Function

    ''' <summary>
    ''' Finds the period pickers and the PREVIEW button by control name anywhere in the filter's
    ''' tree; Single throws if a name is missing or used twice.
    ''' </summary>
    Private Shared Function Press(Of R As Form)(filter As Form, dari As Date, sampai As Date) As R
        Ui.Run(Sub()
                   DirectCast(AllControls(filter).Single(Function(c) c.Name = "DRTANGGAL"), DateTimePicker).Value = dari
                   DirectCast(AllControls(filter).Single(Function(c) c.Name = "SAMPAITANGGAL"), DateTimePicker).Value = sampai
                   ' The dates are set before the click because PREVIEW reads the pickers when it
                   ' runs.
                   DirectCast(AllControls(filter).Single(Function(c) c.Name = "Button1"), Button).PerformClick()
               End Sub)
        ' LastOrDefault takes the last visible report of type R in MdiChildren, so when a test
        ' previews the same report twice it gets the later one, provided MdiChildren lists older
        ' forms first.
        Dim form = Ui.Get(Function() App.Main.MdiChildren.OfType(Of R)().LastOrDefault(Function(x) x.Visible))
        ' With no report form, the failure message carries every logged message joined by " | ",
        ' so an error box raised by the report's query shows up in the test output.
        Assert.True(form IsNot Nothing, "no report form: " & String.Join(" | ", Ui.Messages))
        Return form
    End Function

    Private Shared Function ViewOf(f As Form) As GridView
        ' Reads the form's GridView1 property by reflection whether it is public or not; on a form
        ' without that property GetProperty returns Nothing and the call throws.
        Return DirectCast(f.GetType().GetProperty("GridView1", BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(f), GridView)
    End Function

    ' The value of a column in the row whose key column holds key.
    Private Shared Function Cell(f As Form, keyField As String, key As String, field As String) As Decimal
        ' Finds the first row whose keyField equals key and converts the field to Decimal; a
        ' missing row fails the assert with the key and form name, and a null cell makes CDec
        ' throw.
        Return Ui.Get(Function()
                          Dim v = ViewOf(f)
                          ' LocateByValue returns a negative handle when no row matches, which is
                          ' what the assert on the next line tests for.
                          Dim h = v.LocateByValue(keyField, key)
                          Assert.True(h >= 0, key & " not in " & f.Name)
                          Return CDec(v.GetRowCellValue(h, field))
                      End Function)
    End Function

    ' The footer sum under a column.
    Private Shared Function Footer(f As Form, field As String) As Decimal
        ' Takes the first summary item of the column, so a column whose sum is not its first
        ' summary would give a different value.
        Return Ui.Get(Function() CDec(ViewOf(f).Columns(field).Summary(0).SummaryValue))
    End Function

    Private Shared Function Keys(f As Form, field As String) As String()
        Return Ui.Get(Function()
                          Dim v = ViewOf(f)
                          ' Treats 0 to RowCount-1 as row handles, which is true for a grid
                          ' without grouping, and reads the rows in their shown order;
                          ' Convert.ToString turns a null cell into an empty string.
                          Return Enumerable.Range(0, v.RowCount).Select(Function(i) Convert.ToString(v.GetRowCellValue(i, field))).ToArray()
                      End Function)
    End Function

    ''' <summary>
    ''' Disposes each form that still exists; a Nothing entry is skipped, which is why CloseAll(f)
    ''' is safe in a Finally block even when the filter never opened.
    ''' </summary>
    Private Shared Sub CloseAll(ParamArray forms As Form())
        Ui.Run(Sub()
                   For Each f In forms
                       If f IsNot Nothing AndAlso Not f.IsDisposed Then f.Dispose()
                   Next
               End Sub)
    End Sub

    ' Purchase invoices without account codes, so they leave the ledger of the accounting test alone.
    Private Shared Sub AddInvoice(kodepi As String, supplier As String, tanggal As Date, jatuhTempo As Date, biaya As Decimal, ParamArray lines As Object())
        ' The invoice is seeded as KREDIT, TANPA PPN and with no account codes; kodeasli repeats
        ' kodepi, and biaya is stored as given, negative values included.
        TestDb.Exec("INSERT INTO trpiheader (kodepi, kodeasli, kodesupplier, tanggalfaktur, tanggaljatuhtempo, status, metodeppn, biaya, DLT) " &
                    "VALUES (@p0, @p0, @p1, @p2, @p3, 'KREDIT', 'TANPA PPN', @p4, '0')", kodepi, supplier, tanggal, jatuhTempo, biaya)
        ' lines come as triples of item code, quantity and unit price, for example a, 10, 1000
        ' gives one line worth 10000; a count not divisible by three makes lines(i + 1) or lines(i
        ' + 2) index past the end and throw.
        For i = 0 To lines.Length - 1 Step 3
            ' hargatotal is computed by the database as qty times unit price, and urutan is the
            ' triple's start index: 0, 3, 6 and so on, so the lines keep their given order.
            TestDb.Exec("INSERT INTO trpidetail (kodepi, kodebarang, qty, satuan, konversi, hargasatuan, hargatotal, PPN, pajakdetail, urutan, DLT) " &
                        "VALUES (@p0, @p1, @p2, 'PCS', 1, @p3, @p2 * @p3, 'N', 0, @p4, '0')", kodepi, lines(i), lines(i + 1), lines(i + 2), i)
        Next
    End Sub

    ' Job: purchase reports — every report of FFILTERLAPORANPEMBELIAN over one seeded month lists the month's
    ' invoices (not the next month's) and returns with their totals; a ticked supplier or item narrows them.
    <Fact>
    Public Sub PurchaseReportsListTheInvoicesAndReturnsOfThePeriod()
        App.LoginAsOwner()
        ' Five upper-case hex characters of a new GUID make every code in this test unique to the
        ' run, so rows left by earlier runs in the same period cannot match these keys.
        Dim k = "R" & Guid.NewGuid().ToString("N").Substring(0, 5).ToUpperInvariant()
        Dim sup = "S" & k, lain = "T" & k, a = "A" & k, b = "B" & k
        TestDb.Exec("INSERT INTO mssupplier (kodesupplier, namasupplier, DLT) VALUES (@p0, @p1, '0'), (@p2, @p3, '0')", sup, "SUPP " & k, lain, "LAIN " & k)
        TestDb.Exec("INSERT INTO msbarang (kodebarang, namabarang, satuan, aktif, DLT) VALUES (@p0, @p1, 'PCS', 'AKTIF', '0'), (@p2, @p3, 'PCS', 'AKTIF', '0')", a, "SABUN " & k, b, "KOPI " & k)
        ' P1: lines of 10 times 1000 and 2 times 2500 make 15000, with a biaya of -500.
        AddInvoice("P1" & k, sup, #2/5/2009#, #3/5/2009#, -500D, a, 10, 1000, b, 2, 2500)
        ' P2 and P4 fall in the period (6000 and 3000), while P3 lies in the following month and
        ' has to stay out of every report.
        AddInvoice("P2" & k, sup, #2/20/2009#, #3/20/2009#, 0D, a, 5, 1200)
        AddInvoice("P3" & k, sup, #3/2/2009#, #4/2/2009#, 0D, a, 1, 9999)
        AddInvoice("P4" & k, lain, #2/12/2009#, #3/12/2009#, 0D, b, 1, 3000)
        ' The return RB is 2 units of item A worth 2000 against P1, dated inside the period; its
        ' detail ID repeats kodepr.
        TestDb.Exec("INSERT INTO trprheader (kodepr, kodepi, kodesupplier, nomorfaktur, tanggalfaktur, subtotal, pajak, biaya, total, DLT) " &
                    "VALUES (@p0, @p1, @p2, @p0, '2009-02-25', 2000, 0, 0, 2000, '0')", "RB" & k, "P1" & k, sup)
        TestDb.Exec("INSERT INTO trprdetail (ID, kodepr, kodebarang, qty, satuan, konversi, hargasatuan, hargatotal, urutan, DLT) " &
                    "VALUES (@p0, @p0, @p1, 2, 'PCS', 1, 1000, 2000, 0, '0')", "RB" & k, a)

        Dim f = OpenFilter(Of TALDEDOR.FFILTERLAPORANPEMBELIAN)("LAPORAN PEMBELIAN")
        Dim dari = #2/1/2009#, sampai = #2/28/2009#
        Try
            Dim r As Form = Preview(Of TALDEDOR.FCETAKHEADERPEMBELIAN)(f, "LAPORAN PEMBELIAN HEADER", dari, sampai)
            ' The header report lists the invoices in invoice-date order (the 5th, 12th, 20th of
            ' the month), so P4 of the other supplier sits between P1 and P2.
            Assert.Equal({"P1" & k, "P4" & k, "P2" & k}, Keys(r, "kodepi"))
            ' The asserted 15500 is 500 above the 15000 of P1's lines, so the report's total
            ' depends on the -500 biaya; the footer is 15500 + 6000 + 3000 = 24500.
            Assert.Equal(15500D, Cell(r, "kodepi", "P1" & k, "total"))
            Assert.Equal(24500D, Footer(r, "total"))

            r = Preview(Of TALDEDOR.FCETAKDETAILPEMBELIAN)(f, "LAPORAN PEMBELIAN DETAIL", dari, sampai)
            ' Four detail lines: two of P1, one each of P2 and P4; their hargatotal sums to 10000
            ' + 5000 + 6000 + 3000 = 24000.
            Assert.Equal(4, Keys(r, "kodepi").Length)
            Assert.Equal(24000D, Footer(r, "hargatotal"))

            r = Preview(Of TALDEDOR.FCETAKLAPORANPEMBELIANBARANG)(f, "LAPORAN PEMBELIAN PER BARANG", dari, sampai)
            ' Rows group by item: A from P1 and P2, B from P1 and P4; quantities 10 + 5 + 2 + 1 =
            ' 18.
            Assert.Equal({a, a, b, b}, Keys(r, "kodebarang"))
            Assert.Equal(18D, Footer(r, "qty"))

            r = Preview(Of TALDEDOR.FCETAKLAPORANPEMBELIANPERSUPPLIER)(f, "LAPORAN PEMBELIAN PER SUPPLIER", dari, sampai)
            ' The supplier's two February invoices total 15000 + 6000 = 21000 from their lines, so
            ' this total leaves P1's biaya out.
            Assert.Equal(2D, Cell(r, "kodesupplier", sup, "jumlahfaktur"))
            Assert.Equal(21000D, Cell(r, "kodesupplier", sup, "totalpembelian"))

            r = Preview(Of TALDEDOR.FCETAKLAPORANRETURPEMBELIAN)(f, "LAPORAN RETUR PEMBELIAN HEADER", dari, sampai)
            ' The return report shows the 2000 return and links it to P1, its only invoice.
            Assert.Equal(2000D, Cell(r, "kodepr", "RB" & k, "total"))
            Assert.Equal({"P1" & k}, Keys(r, "kodepi"))

            r = Preview(Of TALDEDOR.FCETAKLAPORANRETURPEMBELIANDETAIL)(f, "LAPORAN RETUR PEMBELIAN DETAIL", dari, sampai)
            Assert.Equal({"RB" & k}, Keys(r, "kodepr"))
            Assert.Equal(2D, Footer(r, "qty"))

            ' Item A: first price 1000, last 1200 in February (March's 9999 is outside the period).
            r = Preview(Of TALDEDOR.FCETAKANALISISPERUBAHANHARGA)(f, "LAPORAN ANALISIS PERUBAHAN HARGA", dari, sampai)
            Assert.Equal(200D, Cell(r, "kodebarang", a, "selisih"))
            ' The difference is 1200 - 1000 = 200, and the percentage is 200 / 1000 times 100 =
            ' 20.
            Assert.Equal(20D, Cell(r, "kodebarang", a, "persen"))

            ' A supplier ticked in the filter's lookup narrows the report to its invoices.
            Ui.Run(Sub()
                       ' The supplier is ticked and its row picked while the popup is open, then
                       ' the popup is closed, following the same steps as a user.
                       f.CHSUPPLIER.Checked = True
                       f.LOOKUPSUPPLIER.ShowPopup()
                       f.LOOKUPSUPPLIERVIEW.SelectRow(f.LOOKUPSUPPLIERVIEW.LocateByValue("kodesupplier", lain))
                       f.LOOKUPSUPPLIER.ClosePopup()
                   End Sub)
            ' The same filter form is reused, so the period set earlier and the new supplier
            ' choice both apply to this preview.
            r = Preview(Of TALDEDOR.FCETAKHEADERPEMBELIAN)(f, "LAPORAN PEMBELIAN HEADER", dari, sampai)
            Assert.Equal({"P4" & k}, Keys(r, "kodepi"))
            ' The report's caption label has to name the chosen supplier by its name, not its
            ' code.
            Assert.Contains("Supplier = LAIN " & k, Ui.Get(Function() DirectCast(r, TALDEDOR.FCETAKHEADERPEMBELIAN).LabelKeterangan.Text))

            ' An item ticked (supplier unticked) narrows the per-item report, whose CETAK prints its report.
            Ui.Run(Sub()
                       f.CHSUPPLIER.Checked = False
                       ' The supplier box is unticked first so only the item condition narrows the
                       ' report: P1 (2 times 2500) and P4 (1 times 3000) give 5000 + 3000 = 8000.
                       f.CHBARANG.Checked = True
                       f.LOOKUPBARANG.ShowPopup()
                       f.LOOKUPBARANGVIEW.SelectRow(f.LOOKUPBARANGVIEW.LocateByValue("kodebarang", b))
                       f.LOOKUPBARANG.ClosePopup()
                   End Sub)
            r = Preview(Of TALDEDOR.FCETAKLAPORANPEMBELIANBARANG)(f, "LAPORAN PEMBELIAN PER BARANG", dari, sampai)
            Assert.Equal({"P1" & k, "P4" & k}, Keys(r, "kodepi"))
            Assert.Equal(8000D, Footer(r, "hargatotal"))
            ' LastPreviewed is cleared so that a document printed earlier in the run cannot pass
            ' the wait below.
            TextDocument.LastPreviewed = Nothing
            Ui.Run(Sub() DirectCast(r, TALDEDOR.FCETAKLAPORANPEMBELIANBARANG).BtnCetak.PerformClick())
            ' WaitUntil polls for the printed document up to its limit of 30, and on timeout the
            ' message log is shown.
            Assert.True(Ui.WaitUntil(Function() TextDocument.LastPreviewed IsNot Nothing, 30), "CETAK rendered nothing: " & String.Join(" | ", Ui.Messages))
            Dim text = TextDocument.LastPreviewed.GetText()
            Assert.Contains("KOPI " & k, text)
            Assert.Contains("P4" & k, text)
            ' The printed amount carries a thousands separator, so the assert expects 8,000 and
            ' not 8000.
            Assert.Contains("8,000", text)
        Finally
            ' Report forms are closed by their FCETAK name prefix before the filter, including
            ' those opened by a failing step, so later tests start with no leftover MDI children.
            CloseAll(App.Main.MdiChildren.Where(Function(x) x.GetType().Name.StartsWith("FCETAK")).ToArray())
            CloseAll(f)
        End Try
    End Sub

    ' Job: LAPORAN PEMBELIAN — the SUPPLIER lookup's drop-down, open, closes when the user clicks a ribbon page, and
    ' that click still opens the page.
    <Fact>
    Public Sub AClickOnTheRibbonClosesTheSupplierDropDown()
        Dim f = OpenFilter(Of TALDEDOR.FFILTERLAPORANPEMBELIAN)("LAPORAN PEMBELIAN")
        ' The tab control is fetched once, outside the clicks, so the same instance is used both
        ' to post the click and to read the selected tab afterwards.
        Dim tabs = Ui.Get(Function() App.Main.ribbonControl.Controls.OfType(Of TabControl)().Single())
        Try
            Ui.Run(Sub()
                       ' The box is ticked and the lookup focused before ShowPopup, and the assert
                       ' after checks that the drop-down really is open before the ribbon click.
                       f.CHSUPPLIER.Checked = True
                       f.LOOKUPSUPPLIER.Focus()
                       f.LOOKUPSUPPLIER.ShowPopup()
                   End Sub)
            Assert.True(Ui.Get(Function() f.LOOKUPSUPPLIER.IsPopupOpen))
            ' Press and release of the left button on the PEMBELIAN tab, posted to the message loop the way Mono's X11 driver queues a click.
            Ui.Run(Sub()
                       ' The click point is the centre of the PEMBELIAN tab's rectangle; for a
                       ' rectangle at X 10, Y 0, width 40, height 20 that is (30, 10).
                       Dim r = tabs.GetTabRect(tabs.TabPages.IndexOf(tabs.TabPages.Cast(Of TabPage)().Single(Function(p) p.Text = "PEMBELIAN")))
                       ' The point is packed as an lParam with y in the high 16 bits and x in the
                       ' low 16: (10 << 16) Or 30 for the example above.
                       Dim xy = New IntPtr((r.Y + r.Height \ 2) << 16 Or (r.X + r.Width \ 2))
                       Dim msg = GetType(Control).Assembly.GetType("System.Windows.Forms.Msg")
                       Dim post = GetType(Control).Assembly.GetType("System.Windows.Forms.XplatUI").GetMethod("PostMessage", BindingFlags.Static Or BindingFlags.NonPublic, Nothing, {GetType(IntPtr), msg, GetType(IntPtr), GetType(IntPtr)}, Nothing)
                       ' &H201 and &H202 are the left-button press and release messages; the press
                       ' carries 1 in wParam for the held left button, the release carries zero.
                       post.Invoke(Nothing, {tabs.Handle, [Enum].ToObject(msg, &H201), New IntPtr(1), xy})
                       ' Both messages are posted, not sent, so they are handled by the message
                       ' loop after Ui.Run returns, which is why the outcome is polled for below
                       ' instead of read at once.
                       post.Invoke(Nothing, {tabs.Handle, [Enum].ToObject(msg, &H202), IntPtr.Zero, xy})
                   End Sub)
            ' The drop-down has to close within the wait's limit of 10, and the click must still
            ' switch the ribbon to PEMBELIAN.
            Assert.True(Ui.WaitUntil(Function() Not f.LOOKUPSUPPLIER.IsPopupOpen, 10), "the drop-down stays open")
            Assert.Equal("PEMBELIAN", Ui.Get(Function() tabs.SelectedTab.Text))
        Finally
            CloseAll(f)
        End Try
    End Sub

    ' Job: payables reports — per supplier the payables as of the end date, the open invoices, the payments
    ' of the period, today's ageing buckets, and the period's opening/purchases/returns/payments/closing.
    <Fact>
    Public Sub PayablesReportsShowBalancesPaymentsMovementAndAgeing()
        App.LoginAsOwner()
        Dim k = "H" & Guid.NewGuid().ToString("N").Substring(0, 5).ToUpperInvariant()
        Dim sup = "S" & k, a = "A" & k
        TestDb.Exec("INSERT INTO mssupplier (kodesupplier, namasupplier, DLT) VALUES (@p0, @p1, '0')", sup, "SUPP " & k)
        TestDb.Exec("INSERT INTO msbarang (kodebarang, namabarang, satuan, aktif, DLT) VALUES (@p0, @p1, 'PCS', 'AKTIF', '0')", a, "GULA " & k)
        ' Opening invoice (April, long overdue), two May invoices: one not yet due, one 45 days overdue.
        AddInvoice("Q1" & k, sup, #4/10/2012#, #5/10/2012#, 0D, a, 10, 1000)
        ' Due dates are set from today, so Q2 is always ten days before due and Q3 always 45 days
        ' overdue, whatever day the test runs.
        AddInvoice("Q2" & k, sup, #5/15/2012#, Date.Today.AddDays(10), 0D, a, 7, 1000)
        AddInvoice("Q3" & k, sup, #5/20/2012#, Date.Today.AddDays(-45), 0D, a, 3, 1000)
        TestDb.Exec("INSERT INTO trphheader (kodeph, tanggal, bayar, DLT) VALUES (@p0, '2012-05-25', 4000, '0')", "PH" & k)
        ' The payment PH pays 4000 of Q1 during the period, leaving Q1 at 10000 - 4000 = 6000.
        TestDb.Exec("INSERT INTO trphdetail (kodeph, kodepi, namasupplier, bayar, potongan, status, DLT) VALUES (@p0, @p1, @p2, 4000, 0, 'BELUM LUNAS', '0')", "PH" & k, "Q1" & k, "SUPP " & k)

        ' A return in May not yet set against a payment: it lowers the period's movement only.
        TestDb.Exec("INSERT INTO trprheader (kodepr, kodepi, kodesupplier, nomorfaktur, tanggalfaktur, subtotal, pajak, biaya, total, DLT) " &
                    "VALUES (@p0, @p1, @p2, @p0, '2012-05-28', 1000, 0, 0, 1000, '0')", "RQ" & k, "Q2" & k, sup)
        Dim f = OpenFilter(Of TALDEDOR.FFILTERLAPORANHUTANG)("LAPORAN HUTANG")
        Dim dari = #5/1/2012#, sampai = #5/31/2012#
        Try
            Dim r As Form = Preview(Of TALDEDOR.FCETAKHUTANGHEADER)(f, "HUTANG HEADER", dari, sampai)
            ' As of the end date the supplier owes 10000 + 7000 + 3000 = 20000, paid 4000, leaving
            ' 16000; the unsettled return is not counted here.
            Assert.Equal(20000D, Cell(r, "kodesupplier", sup, "total"))
            Assert.Equal(4000D, Cell(r, "kodesupplier", sup, "bayar"))
            Assert.Equal(16000D, Cell(r, "kodesupplier", sup, "sisa"))

            r = Preview(Of TALDEDOR.FCETAKHUTANGDETAIL)(f, "HUTANG DETAIL", dari, sampai)
            ' The detail report keeps Q1 open with its 6000 remainder.
            Assert.Equal(6000D, Cell(r, "kodepi", "Q1" & k, "sisa"))

            r = Preview(Of TALDEDOR.FCETAKLAPORANPEMBAYARANHUTANG)(f, "PEMBAYARAN HUTANG", dari, sampai)
            Assert.Equal(4000D, Cell(r, "kodeph", "PH" & k, "bayar"))

            r = Preview(Of TALDEDOR.FCETAKANALISISUMURHUTANG)(f, "ANALISIS UMUR HUTANG", dari, sampai)
            ' Buckets come from today's age of each open invoice: Q2 7000 not yet due, Q3 3000 in
            ' the two-month bucket, and Q1's 6000 remainder in the over-four-months bucket, 16000
            ' in all.
            Assert.Equal(7000D, Cell(r, "kodesupplier", sup, "belumjatuhtempo"))
            Assert.Equal(3000D, Cell(r, "kodesupplier", sup, "duabulan"))
            Assert.Equal(6000D, Cell(r, "kodesupplier", sup, "lebihdariempatbulan"))
            Assert.Equal(16000D, Cell(r, "kodesupplier", sup, "total"))

            ' LAPORAN MUTASI HUTANG has a PREVIEW branch and a link handler but no link in the nav bar's
            ' designer; the filter's choice is set as its handler sets it.
            Ui.Run(Sub() f.laporan = "LAPORAN MUTASI HUTANG")
            ' With the choice set on the filter's laporan field, Press only sets the period and
            ' presses PREVIEW.
            r = Press(Of TALDEDOR.FCETAKLAPORANMUTASIHUTANG)(f, dari, sampai)
            ' Opening is Q1's 10000 from before the period; purchases are Q2 + Q3 = 10000; closing
            ' is 10000 + 10000 - 1000 - 4000 = 15000.
            Assert.Equal(10000D, Cell(r, "kodesupplier", sup, "saldoawal"))
            Assert.Equal(10000D, Cell(r, "kodesupplier", sup, "pembelian"))
            Assert.Equal(1000D, Cell(r, "kodesupplier", sup, "retur"))
            Assert.Equal(4000D, Cell(r, "kodesupplier", sup, "pembayaran"))
            Assert.Equal(15000D, Cell(r, "kodesupplier", sup, "saldoakhir"))
        Finally
            CloseAll(App.Main.MdiChildren.Where(Function(x) x.GetType().Name.StartsWith("FCETAK")).ToArray())
            CloseAll(f)
        End Try
    End Sub

    ' Job: accounting reports over one month of postings (capital, a cash purchase of stock, a sale on
    ' credit with its cost of goods, an expense): profit = sales - cost of goods - expenses; the balance
    ' sheet balances; the journal, ledger and cash flow show the month's postings.
    <Fact>
    Public Sub AccountingReportsAgreeWithThePostingsOfThePeriod()
        App.LoginAsOwner()
        Dim k = "J" & Guid.NewGuid().ToString("N").Substring(0, 5).ToUpperInvariant()
        ' Posts one balanced two-line journal: header D and K both hold nilai, and the detail has
        ' a debit row on the debet account and a credit row on the kredit account.
        Dim jurnal = Sub(kode As String, tanggal As String, ket As String, debet As String, kredit As String, nilai As Decimal)
                         TestDb.Exec("INSERT INTO trjurnalheader (kodejurnal, tanggal, keterangan, D, K, DLT) VALUES (@p0, @p1, @p2, @p3, @p3, '0')", kode, tanggal, ket, nilai)
                         ' Parameters map as @p0 the first line's ID, @p1 the journal code, @p2
                         ' and @p3 the two accounts, @p4 the amount, and @p5 the second line's ID.
                         TestDb.Exec("INSERT INTO trjurnaldetail (ID, kodejurnal, kodeakun, D, K, DLT) VALUES (@p0, @p1, @p2, @p4, 0, '0'), (@p5, @p1, @p3, 0, @p4, '0')",
                                     kode & "-1", kode, debet, kredit, nilai, kode & "-2")
                     End Sub
        ' Capital of 1,000,000 is paid into cash; then 300,000 of stock is bought for cash; then
        ' 25,000 of expense is paid.
        jurnal("M" & k, "2001-06-01", "SETOR MODAL", "110101", "310101", 1000000D)
        jurnal("B" & k, "2001-06-03", "BELI BARANG TUNAI", "110301", "110101", 300000D)
        jurnal("X" & k, "2001-06-20", "BIAYA LISTRIK", "610101", "110101", 25000D)
        TestDb.Exec("INSERT INTO mspelanggan (kodepelanggan, namapelanggan, DLT) VALUES (@p0, @p1, '0')", "C" & k, "TOKO " & k)
        TestDb.Exec("INSERT INTO trsiheader (kodesi, kodepelanggan, tanggalfaktur, tanggaljatuhtempo, metodeppn, biaya, kodeakuntotal, status, DLT) " &
                    "VALUES (@p0, @p1, '2001-06-10', '2001-07-10', 'TANPA PPN', 0, '110201', 'KREDIT', '0')", "SI" & k, "C" & k)
        ' The credit sale is 2 units at 100000, making 200000 on the receivable; the hbkonversi of
        ' 60000 per unit gives a cost of goods of 120000, which the asserts below expect to be
        ' drawn out of stock.
        TestDb.Exec("INSERT INTO trsidetail (ID, kodesi, kodebarang, qty, konversi, hargasatuan, hargatotal, hbkonversi, PPN, pajakdetail, " &
                    "kodeakunpersediaan, kodeakunpenjualan, kodeakunhpp, DLT) VALUES (@p0, @p0, 'X', 2, 1, 100000, 200000, 60000, 'N', 0, '110301', '410101', '510101', '0')", "SI" & k)

        Dim f = OpenFilter(Of TALDEDOR.FFILTERLAPORANAKUNTANSI)("LAPORAN AKUNTANSI")
        Dim dari = #6/1/2001#, sampai = #6/30/2001#
        Try
            ' Sales 200,000 - cost of goods 120,000 - expense 25,000.
            Dim r As Form = Preview(Of TALDEDOR.FCETAKLAPORANLABARUGI)(f, "LAPORAN LABA RUGI", dari, sampai)
            ' Sales show as positive and cost of goods as negative, so the footer nets 200000 -
            ' 120000 - 25000 = 55000.
            Assert.Equal(200000D, Cell(r, "kodeakun", "410101", "nilai"))
            Assert.Equal(-120000D, Cell(r, "kodeakun", "510101", "nilai"))
            Assert.Equal(55000D, Footer(r, "nilai"))

            ' Cash 675,000 + receivable 200,000 + stock 180,000 = capital 1,000,000 + profit 55,000.
            r = Preview(Of TALDEDOR.FCETAKLAPORANNERACA)(f, "LAPORAN NERACA", dari, sampai)
            ' Both sides reach 1055000: cash 1000000 - 300000 - 25000 = 675000, receivable 200000,
            ' and stock 300000 - 120000 = 180000.
            Assert.Equal(1055000D, Cell(r, "namaakun", "TOTAL AKTIVA", "saldo"))
            Assert.Equal(1055000D, Cell(r, "namaakun", "TOTAL KEWAJIBAN DAN MODAL", "saldo"))
            Assert.Equal(675000D, Cell(r, "kodeakun", "110101", "saldo"))

            r = Preview(Of TALDEDOR.FCETAKLAPORANNERACASKONTRO)(f, "LAPORAN NERACA (SKONTRO)", dari, sampai)
            ' The two-column balance sheet shows the current profit on its right side, and its
            ' footers repeat both totals.
            Assert.Equal(55000D, Cell(r, "RightNama", "LABA RUGI BERJALAN", "RightSaldo"))
            ' On screen as printed: capital credit-positive, both totals under the columns.
            Assert.Equal(1000000D, Cell(r, "RightKode", "310101", "RightSaldo"))
            Assert.Equal(1055000D, Footer(r, "LeftSaldo"))
            Assert.Equal(1055000D, Footer(r, "RightSaldo"))
            ' CETAK prints it through the NERACASKONTRO report: both sides' totals.
            TextDocument.LastPreviewed = Nothing
            Ui.Run(Sub() DirectCast(r, TALDEDOR.FCETAKLAPORANNERACASKONTRO).BtnCetak.PerformClick())
            Assert.True(Ui.WaitUntil(Function() TextDocument.LastPreviewed IsNot Nothing, 30), "CETAK rendered nothing: " & String.Join(" | ", Ui.Messages))
            Dim text = TextDocument.LastPreviewed.GetText()
            Assert.Contains("675", text)
            ' Splitting on either number format yields one piece more than the number of matches,
            ' so text with two occurrences splits into three pieces and passes.
            Assert.True(text.Split({"1.055.000", "1,055,000"}, StringSplitOptions.None).Length - 1 >= 2, text)

            r = Preview(Of TALDEDOR.FCETAKLAPORANJURNAL)(f, "LAPORAN JURNAL", dari, sampai)
            ' 1000000 + 300000 + 25000 from the seeded journals plus 200000 for the sale and
            ' 120000 for its cost give 1645000 on each side, so the report counts the sale's
            ' postings too.
            Assert.Equal(1645000D, Footer(r, "debet"))
            Assert.Equal(1645000D, Footer(r, "kredit"))

            ' Ledger and cash flow of the cash account, picked in the filter's account lookup.
            Ui.Run(Sub()
                       ' The BUKU BESAR link is clicked the same way as in Preview, but without
                       ' the Visible test, and the account is then picked in the lookup that this
                       ' choice uses.
                       Dim nav = AllControls(f).OfType(Of DevExpress.XtraNavBar.NavBarControl)().Single()
                       Dim lbl = AllControls(nav).OfType(Of LinkLabel)().Single(Function(l) l.Text = "BUKU BESAR")
                       GetType(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.Instance Or BindingFlags.NonPublic).
                           Invoke(lbl, {New LinkLabelLinkClickedEventArgs(lbl.Links(0))})
                       f.LOOKUPAKUN.ShowPopup()
                       Dim rows = f.LOOKUPAKUN.Properties.GetList()
                       ' The cash account's index is looked up in the lookup's own list, and
                       ' Single throws unless exactly one row holds that code.
                       f.LOOKUPAKUN.PickPopupRow(Enumerable.Range(0, rows.Count).Single(Function(i) CType(rows(i), DataRowView)("kodeakun").ToString() = "110101"))
                   End Sub)
            ' The choice is already made by the link, so only the period and PREVIEW remain.
            r = Press(Of TALDEDOR.FCETAKLAPORANBUKUBESAR)(f, dari, sampai)
            ' The ledger's last row carries the running balance at the period's end, 675000, after
            ' credits of 300000 + 25000 = 325000.
            Dim saldo = Ui.Get(Function() CDec(ViewOf(r).GetRowCellValue(ViewOf(r).RowCount - 1, "saldo")))
            Assert.Equal(675000D, saldo)
            Assert.Equal(325000D, Footer(r, "kredit"))

            r = Preview(Of TALDEDOR.FCETAKLAPORANARUSKAS)(f, "LAPORAN ARUS KAS", dari, sampai)
            ' Cash received is only the 1000000 of capital, and the closing row shows the same
            ' 675000 as the ledger.
            Assert.Equal(1000000D, Footer(r, "masuk"))
            Assert.Equal(675000D, Cell(r, "uraian", "SALDO AKHIR", "saldo"))
        Finally
            CloseAll(App.Main.MdiChildren.Where(Function(x) x.GetType().Name.StartsWith("FCETAK")).ToArray())
            CloseAll(f)
        End Try
    End Sub

    ' Job: LAPORAN PEMBELIAN opens when its brand list cannot be read: the error is shown and the other lists still load.
    <Fact>
    Public Sub PurchaseFilterOpensWhenTheBrandListCannotBeRead()
        App.LoginAsOwner()
        ' Renaming the brand table makes the filter's brand query fail while the other master
        ' tables stay readable.
        TestDb.Exec("RENAME TABLE msmerk TO msmerk_hilang")
        Dim f As TALDEDOR.FFILTERLAPORANPEMBELIAN = Nothing
        Try
            f = OpenFilter(Of TALDEDOR.FFILTERLAPORANPEMBELIAN)("LAPORAN PEMBELIAN")
            ' The error must reach the user as a message naming the missing table, and the
            ' supplier lookup must still get its data.
            Assert.Contains(Ui.Messages, Function(m) m.Contains("msmerk"))
            Assert.NotNull(Ui.Get(Function() f.LOOKUPSUPPLIER.Properties.DataSource))
        Finally
            ' The table is renamed back in Finally so later tests see it, even when opening the
            ' filter fails and f stays Nothing.
            TestDb.Exec("RENAME TABLE msmerk_hilang TO msmerk")
            CloseAll(f)
        End Try
    End Sub
End Class
