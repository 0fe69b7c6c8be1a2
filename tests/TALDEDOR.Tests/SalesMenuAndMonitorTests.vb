Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraPrinting

' Jobs: the collection task lists (RTP) with their customer picker, the sales list's menus
' (shipping, cartons, batch lock by date, edit history) and the four monitors on the ribbon.
Public Class SalesMenuAndMonitorTests

    ''' <summary>
    ''' Opens the application and waits, with a limit of 30, until either the owner is already
    ''' logged in or the login form is visible. It then logs in as owner, closes every window but
    ''' the main one and clears the recorded messages, so each test's assertions see only the
    ''' messages it caused.
    ''' </summary>
    Private Shared Sub Start()
        App.Open()
        ' The backing field m_FLOGIN is tested before FLOGIN because reading a My.Forms property
        ' creates the form when none exists; the wait would then make the very login form it is
        ' checking for.
        Ui.WaitUntil(Function() App.Main.HAKAKSES.Caption = "OWNER" OrElse (TALDEDOR.My.MyProject.Forms.m_FLOGIN IsNot Nothing AndAlso TALDEDOR.My.MyProject.Forms.FLOGIN.Visible), 30)
        App.LoginAsOwner()
        CloseAll()
        Ui.ClearMessages()
    End Sub

    ' Under Mono, Application.OpenForms leaves out MDI children, so those are taken from the main window.
    Private Shared Sub CloseAll()
        Ui.Run(Sub()
                   ' Distinct keeps a form that appears both as an MDI child and in OpenForms from
                   ' being closed twice. ToList takes a snapshot, because closing a form changes
                   ' OpenForms while it is being enumerated. Message boxes are left open so the
                   ' error they show is not lost.
                   For Each f In App.Main.MdiChildren.Concat(Application.OpenForms.Cast(Of Form)().Where(Function(x) x IsNot App.Main AndAlso Not x.GetType().Name.Contains("MessageBox"))).Distinct().ToList()
                       f.Close()
                   Next
               End Sub)
    End Sub

    ''' <summary>
    ''' Clicks the ribbon item that the selector picks on the main window, then returns the first
    ''' MDI child of type T. If the list was already open, that existing instance is returned. On
    ''' failure, the recorded messages are joined into the assertion text, so an error box from the
    ''' application explains why the form is missing.
    ''' </summary>
    Private Shared Function OpenList(Of T As Form)(item As Func(Of TALDEDOR.Form1, DevExpress.XtraBars.BarItem)) As T
        Ui.Run(Sub() item(App.Main).PerformClick())
        Dim f = Ui.Get(Function() App.Main.MdiChildren.OfType(Of T)().FirstOrDefault())
        Assert.True(f IsNot Nothing, GetType(T).Name & " not opened: " & String.Join("|", Ui.Messages))
        Return f
    End Function

    ' A click that opens a modal dialog: queued on the UI thread so the test goes on while the dialog runs.
    Private Shared Function ClickToDialog(Of T As Form)(click As Action) As T
        ' BeginInvoke only posts the click, so Ui.Run returns before ShowDialog blocks the UI
        ' thread inside the click handler.
        Ui.Run(Sub() App.Main.BeginInvoke(click))
        Dim f As T = Nothing
        ' The lambda assigns f as it polls, so the form found is the one returned. Only a visible
        ' instance counts, which skips a hidden instance left over from an earlier run of the same
        ' dialog.
        Assert.True(Ui.WaitUntil(Function()
                                     f = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(x) x.Visible)
                                     Return f IsNot Nothing
                                 End Function, 60), GetType(T).Name & " not shown: " & String.Join(" | ", Ui.Messages))
        Return f
    End Function

    ''' <summary>
    ''' A form counts as closed once it is either disposed or just hidden, since a closed modal
    ''' dialog may be hidden without being disposed.
    ''' </summary>
    Private Shared Sub WaitClosed(f As Form)
        Assert.True(Ui.WaitUntil(Function() f.IsDisposed OrElse Not f.Visible, 60), f.GetType().Name & " still open: " & String.Join(" | ", Ui.Messages))
    End Sub

    ''' <summary>
    ''' Nothing and DBNull both read as 0D, so an empty grid cell or a NULL scalar still compares
    ''' with a decimal expected value.
    ''' </summary>
    Private Shared Function D(v As Object) As Decimal
        Return If(v Is Nothing OrElse IsDBNull(v), 0D, Convert.ToDecimal(v))
    End Function

    ''' <summary>
    ''' Scans the view's data rows in order and compares each cell as text, ignoring case. It
    ''' focuses the first match and returns its row handle, and throws when no row matches. The
    ''' delete test relies on that throw to show that a row is gone.
    ''' </summary>
    Private Shared Function FocusRow(gv As GridView, col As String, value As String) As Integer
        For i = 0 To gv.DataRowCount - 1
            ' The colon puts both statements under the single-line If, so the focus is set and the
            ' loop returns only on a match.
            If String.Equals(Convert.ToString(gv.GetRowCellValue(i, col)), value, StringComparison.OrdinalIgnoreCase) Then gv.FocusedRowHandle = i : Return i
        Next
        Throw New Exception(value & " not listed")
    End Function

    ' A customer C<k> and an invoice SI<k> to it of qty x 25000 (no tax), dated as given.
    Private Shared Sub SeedInvoice(k As String, qty As Integer, Optional tanggal As String = Nothing, Optional extra As String = "")
        ' The NOT EXISTS guard leaves an existing customer as it is. For example, CR3, inserted
        ' with route JR3 just before SeedInvoice("R3"), keeps its route, and no duplicate-key
        ' error is raised.
        TestDb.Exec("INSERT INTO mspelanggan (kodepelanggan, namapelanggan, alamat, aktif, DLT) SELECT @p0, @p1, 'JL. T15', 'AKTIF', '0' FROM DUAL WHERE NOT EXISTS (SELECT 1 FROM mspelanggan WHERE kodepelanggan=@p0)", "C" & k, "TOKO " & k)
        ' With tanggal left as Nothing, IFNULL dates the invoice and its due date to now.
        ' Jumlahcoli 2 is the carton count the JUMLAH COLI dialog is later expected to show.
        TestDb.Exec("INSERT INTO trsiheader (kodesi, kodepelanggan, status, metodeppn, biaya, jumlahcoli, tanggalfaktur, tanggaljatuhtempo, tanggalcreated, tanggaledit, DLT) VALUES (@p0, @p1, 'KREDIT', 'TANPA PPN', 0, 2, IFNULL(@p2, NOW()), IFNULL(@p2, NOW()), NOW(), NOW(), '0')", "SI" & k, "C" & k, tanggal)
        ' The line total is worked out in SQL as qty times 25000, for example 3 gives 75000. The
        ' item code is J<k>, and the detail ID reuses the invoice code.
        TestDb.Exec("INSERT INTO trsidetail (ID, kodesi, kodebarang, qty, satuan, hargasatuan, hargatotal, konversi, PPN, urutan, DLT) VALUES (@p0, @p0, @p1, @p2, 'PCS', 25000, @p2 * 25000, 1, 'N', 1, '0')", "SI" & k, "J" & k, qty)
    End Sub

    ' TAMBAH of the RTP list opens the editor numbered RT...; the customer picked in FLISTPENCARIANRTP limits
    ' the search to its open invoices, SIMPAN saves the task list with them and prints it, the list shows it
    ' and HAPUS (after its question) removes it with its lines.
    <Fact>
    Public Sub CollectionTaskListIsMadeForAPickedCustomerListedAndDeleted()
        Start()
        SeedInvoice("R1", 3)
        SeedInvoice("R2", 1)
        Dim lst = OpenList(Of TALDEDOR.FLISTRTP)(Function(m) m.BRRTP)
        Ui.Run(Sub() lst.brtambah.PerformClick())
        Dim rtp = Ui.Get(Function() App.Main.MdiChildren.OfType(Of TALDEDOR.RTP)().FirstOrDefault())
        Assert.True(rtp IsNot Nothing, "RTP not opened: " & String.Join(" | ", Ui.Messages))
        Dim kode = Ui.Get(Function() rtp.txtkodertp.Text)
        ' The new code starts with RT followed by the two-digit year and month of the current
        ' date.
        Assert.StartsWith("RT" & Now.ToString("yyMM"), kode)
        Ui.Run(Sub()
                   ' A range from yesterday to today covers the invoices just seeded with NOW().
                   rtp.dttanggal.Value = Today.AddDays(-1)
                   rtp.sdtanggal.Value = Today
                   rtp.CheckBox1.Checked = True
                   rtp.Button4.PerformClick()
               End Sub)
        ' The default instance from My.Forms is the search form that Button4 has just shown.
        Dim cari = Ui.Get(Function() TALDEDOR.My.MyProject.Forms.FLISTPENCARIANRTP)
        Ui.Run(Sub()
                   Assert.True(cari.Visible)
                   FocusRow(cari.GridView1, "KodePelanggan", "CR1")
                   cari.brpilih.PerformClick()
                   ' Picking a customer hides the search form and writes that customer's code into
                   ' the editor's filter box, which Button3 then uses.
                   Assert.False(cari.Visible)
                   Assert.Equal("CR1", rtp.txtfilterpelanggan.Text)
                   rtp.Button3.PerformClick()
               End Sub)
        ' The wait also requires BackgroundWorker1 to be idle; otherwise the count could be read
        ' while the worker is still adding rows.
        Assert.True(Ui.WaitUntil(Function() rtp.ListView1.Items.Count > 0 AndAlso Not rtp.BackgroundWorker1.IsBusy, 30), "no invoice found: " & String.Join(" | ", Ui.Messages))
        Ui.Run(Sub()
                   Assert.Equal(1, rtp.ListView1.Items.Count)
                   Assert.Equal("SIR1", rtp.ListView1.Items(0).Text)
                   ' Only SIR1 (3 x 25000 = 75000) remains once the filter is set to CR1; SIR2
                   ' belongs to CR2. The label shows the total with a thousands separator.
                   Assert.Equal("75,000", rtp.lbltotal.Text)
                   ' Clearing the last preview lets the later check prove that this save printed,
                   ' not some earlier preview.
                   TextDocument.LastPreviewed = Nothing
                   rtp.Button1.PerformClick()
               End Sub)
        Assert.Equal("75000.00", Convert.ToString(TestDb.Scalar("SELECT total FROM trrtpheader WHERE kodertp=@p0", kode)))
        Assert.Equal("CR1", TestDb.Scalar("SELECT kodepelanggan FROM trrtpheader WHERE kodertp=@p0", kode))
        ' A single detail row is expected, and it records the full invoice total as its bayar.
        Assert.Equal("SIR1 75000.00", TestDb.Scalar("SELECT GROUP_CONCAT(CONCAT_WS(' ', kodesi, bayar)) FROM trrtpdetail WHERE kodertp=@p0", kode))
        Assert.True(TextDocument.LastPreviewed IsNot Nothing, "RTP not printed: " & String.Join(" | ", Ui.Messages))
        Assert.Contains("SIR1", TextDocument.LastPreviewed.GetText())
        Ui.Run(Sub()
                   Dim i = FocusRow(lst.GridView1, "KodeRTP", kode)
                   Assert.Equal(75000D, D(lst.GridView1.GetRowCellValue(i, "Total")))
                   Assert.Equal(1L, Convert.ToInt64(lst.GridView1.GetRowCellValue(i, "JumlahNota")))
                   ' The queued No answers the delete question, so the header must still exist
                   ' afterwards.
                   Ui.AnswerNext(DialogResult.No)
                   lst.brhapus.PerformClick()
               End Sub)
        Assert.Equal(1L, CLng(TestDb.Scalar("SELECT COUNT(*) FROM trrtpheader WHERE kodertp=@p0", kode)))
        Ui.Run(Sub()
                   FocusRow(lst.GridView1, "KodeRTP", kode)
                   lst.brhapus.PerformClick()
               End Sub)
        ' Both counts are added so a single zero proves the header and every detail line were
        ' removed.
        Assert.Equal(0L, CLng(TestDb.Scalar("SELECT (SELECT COUNT(*) FROM trrtpheader WHERE kodertp=@p0) + (SELECT COUNT(*) FROM trrtpdetail WHERE kodertp=@p0)", kode)))
        ' FocusRow throws once the code is missing, which shows the list was refreshed after the
        ' delete.
        Ui.Run(Sub() Assert.Throws(Of Exception)(Function() FocusRow(lst.GridView1, "KodeRTP", kode)))
        CloseAll()
    End Sub

    ' The search keeps to the salesman and the route chosen: of two open invoices of salesman SR3 only the one
    ' to the customer on route JR3 is found, and the task list is saved with both codes.
    <Fact>
    Public Sub CollectionTaskListKeepsToTheChosenSalesmanAndRoute()
        Start()
        TestDb.Exec("INSERT INTO mssales (kodesales, namasales, status, dlt) VALUES ('SR3', 'SALES R3', 'AKTIF', '0')")
        ' Two invoices of 2 x 25000 each for salesman SR3: one to CR3 on route JR3, one to CR4 on
        ' route JR4. Only the route can tell them apart.
        For Each k In {"R3", "R4"}
            TestDb.Exec("INSERT INTO msjalur (kodejalur, namajalur, dlt) VALUES (@p0, @p1, '0')", "J" & k, "RUTE " & k)
            TestDb.Exec("INSERT INTO mspelanggan (kodepelanggan, namapelanggan, aktif, jalursales, DLT) VALUES (@p0, @p1, 'AKTIF', @p2, '0')", "C" & k, "TOKO " & k, "J" & k)
            SeedInvoice(k, 2)
            TestDb.Exec("UPDATE trsiheader SET kodesales='SR3' WHERE kodesi=@p0", "SI" & k)
        Next
        ' The search filters vwlistpiutang on jalursales; a failed search shows its error from the worker thread,
        ' which Mono's message loop may never answer, so a missing column fails here instead.
        Assert.True(CLng(TestDb.Scalar("SELECT COUNT(*) FROM information_schema.COLUMNS WHERE TABLE_SCHEMA = DATABASE() AND TABLE_NAME = 'vwlistpiutang' AND COLUMN_NAME = 'jalursales'")) = 1, "vwlistpiutang has no jalursales column")
        Dim lst = OpenList(Of TALDEDOR.FLISTRTP)(Function(m) m.BRRTP)
        Ui.Run(Sub() lst.brtambah.PerformClick())
        Dim rtp = Ui.Get(Function() App.Main.MdiChildren.OfType(Of TALDEDOR.RTP)().First())
        Dim kode = Ui.Get(Function() rtp.txtkodertp.Text)
        Ui.Run(Sub()
                   rtp.dttanggal.Value = Today
                   rtp.CheckBox2.Checked = True
                   ' The lookups are set by their shown names, not their codes; the saved header
                   ' is still expected to hold the codes SR3 and JR3.
                   rtp.lookupsales.EditValue = "SALES R3"
                   rtp.CheckBox3.Checked = True
                   rtp.LookUpjalursales.EditValue = "RUTE R3"
                   rtp.Button3.PerformClick()
               End Sub)
        Assert.True(Ui.WaitUntil(Function() rtp.ListView1.Items.Count > 0 AndAlso Not rtp.BackgroundWorker1.IsBusy, 30), "no invoice found: " & String.Join(" | ", Ui.Messages))
        Ui.Run(Sub()
                   ' Joining every item text and demanding exactly SIR3 proves that SIR4, on the
                   ' other route, was left out.
                   Assert.Equal("SIR3", String.Join(",", rtp.ListView1.Items.Cast(Of ListViewItem)().Select(Function(x) x.Text)))
                   rtp.Button1.PerformClick()
               End Sub)
        Assert.Equal("SR3|JR3|50000.00", TestDb.Scalar("SELECT CONCAT_WS('|', kodesales, jalursales, total) FROM trrtpheader WHERE kodertp=@p0", kode))
        CloseAll()
    End Sub

    ' From the sales list's menu: EDIT EKSPEDISI offers the shipper used before for the customer and saves
    ' the new one with its date; JUMLAH COLI shows and saves the carton count; CEK HISTORY PENJUALAN shows the
    ' lines before the edit above the lines now.
    <Fact>
    Public Sub SalesListMenusEditShippingCartonsAndShowHistory()
        Start()
        SeedInvoice("E1", 4)
        ' An earlier invoice to the same customer, shipped with JNE 40 days ago, is what makes JNE
        ' appear among the shippers offered for SIE1.
        TestDb.Exec("INSERT INTO trsiheader (kodesi, kodepelanggan, status, ekspedisi, tanggalfaktur, DLT) VALUES ('SIE1-OLD', 'CE1', 'KREDIT', 'JNE', NOW() - INTERVAL 40 DAY, '0')")
        ' A history line of 3 stands for SIE1's lines before an edit; the current line has 4.
        TestDb.Exec("INSERT INTO trsidetail_history (kodesi, `key`, kodebarang, qty, satuan, hargasatuan, hargatotal) VALUES ('SIE1', 'E1-1', 'JE1', 3, 'PCS', 25000, 75000)")
        Dim lst = OpenList(Of TALDEDOR.FLISTPENJUALAN)(Function(m) m.BRPENJUALAN)

        Ui.Run(Sub()
                   FocusRow(lst.GridView1, "kodesi", "SIE1")
                   lst.EDITEKSPEDISIToolStripMenuItem.PerformClick()
                   ' The shipping form is shown without a modal wait, so it can be filled and
                   ' asserted within the same UI call.
                   Dim f = TALDEDOR.My.MyProject.Forms.FEDITEKSPEDISI
                   Assert.True(f.Visible)
                   Assert.Contains("JNE", f.cboekspedisi.Items.Cast(Of Object)().Select(Function(x) CStr(x)))
                   f.cboekspedisi.Text = "TIKI"
                   f.DateTimePicker1.Value = Today.AddDays(2)
                   f.Button1.PerformClick()
               End Sub)
        ' DATE() drops the time, so the stored shipping date can be compared as yyyy-MM-dd text.
        Assert.Equal("TIKI|" & Today.AddDays(2).ToString("yyyy-MM-dd"), TestDb.Scalar("SELECT CONCAT_WS('|', ekspedisi, DATE(tanggalekspedisi)) FROM trsiheader WHERE kodesi='SIE1'"))
        Ui.Run(Sub()
                   Dim i = FocusRow(lst.GridView1, "kodesi", "SIE1")
                   Assert.Equal("TIKI", Convert.ToString(lst.GridView1.GetRowCellValue(i, "ekspedisi")))
                   ' SIE1 was dated today and shipped two days later, so LamaKirim reads 2.
                   Assert.Equal(2L, Convert.ToInt64(lst.GridView1.GetRowCellValue(i, "LamaKirim")))
               End Sub)

        Dim coli = ClickToDialog(Of TALDEDOR.FCOLIEDIT)(Sub() lst.JUMLAHCOLIToolStripMenuItem.PerformClick())
        Ui.Run(Sub()
                   ' The spinner starts from the seeded carton count of 2.
                   Assert.Equal(2D, coli.SpinEdit1.Value)
                   coli.SpinEdit1.Value = 5D
                   coli.Button1.PerformClick()
               End Sub)
        WaitClosed(coli)
        Assert.Equal(5, CInt(TestDb.Scalar("SELECT jumlahcoli FROM trsiheader WHERE kodesi='SIE1'")))
        Ui.Run(Sub() Assert.Equal(5D, D(lst.GridView1.GetRowCellValue(FocusRow(lst.GridView1, "kodesi", "SIE1"), "Coli"))))

        ' The menu item is found by its Name among the context menu's items rather than through a
        ' field of the list form.
        Dim menu = Ui.Get(Function() lst.ContextMenuStrip1.Items.Cast(Of ToolStripItem)().First(Function(x) x.Name = "CEKHISTORYPENJUALANToolStripMenuItem"))
        Dim hist = ClickToDialog(Of TALDEDOR.FCekHistoryPenjualan)(Sub() menu.PerformClick())
        Ui.Run(Sub()
                   Assert.Contains("SIE1", hist.Text)
                   Assert.Equal(1, hist.GridView1.DataRowCount)
                   ' GridView1 holds the lines before the edit (qty 3 from history), and GridView2
                   ' holds the current lines (qty 4).
                   Assert.Equal(3D, D(hist.GridView1.GetRowCellValue(0, "Qty")))
                   Assert.Equal(1, hist.GridView2.DataRowCount)
                   Assert.Equal(4D, D(hist.GridView2.GetRowCellValue(0, "Qty")))
                   hist.Button1.PerformClick()
               End Sub)
        WaitClosed(hist)
        Assert.Empty(Ui.Messages)
        CloseAll()
    End Sub

    ' TUTUP HPP locks every open invoice of the chosen days: its stock is taken FIFO and it is marked tutup;
    ' a second run finds nothing left to lock, and an invoice of another day is left alone.
    <Fact>
    Public Sub TutupHppLocksTheInvoicesOfTheChosenDays()
        Start()
        TestDb.Exec("INSERT INTO msbarang (kodebarang, namabarang, satuan, HB, HJ, ppn, aktif, DLT) VALUES ('JT1', 'BARANG T1', 'PCS', 10000, 25000, 'N', 'AKTIF', '0')")
        ' The only stock of JT1 is one open layer of 10 at 10000. SIT1, dated inside the chosen
        ' days, takes 4 from it; SIT2 is dated after the range and has no lines.
        TestDb.Exec("INSERT INTO trfifo_layer (tanggal_masuk, kodebarang, kodelokasi, source_type, source_no, source_detail_id, qty_awal, qty_sisa, hpp_unit, status_layer, created_at) VALUES ('2019-03-01', 'JT1', 'L0001', 'SALDO AWAL', 'SA-T1', 'SA-T1', 10, 10, 10000, 'OPEN', NOW())")
        SeedInvoice("T1", 4, "2019-03-05 10:00:00")
        TestDb.Exec("INSERT INTO trsiheader (kodesi, kodepelanggan, status, tanggalfaktur, DLT) VALUES ('SIT2', 'CT1', 'KREDIT', '2019-03-07', '0')")
        Dim lst = OpenList(Of TALDEDOR.FLISTPENJUALAN)(Function(m) m.BRPENJUALAN)
        Dim f = ClickToDialog(Of TALDEDOR.FTUTUPBUKUPERTANGGAL)(Sub() lst.BarButtonItem14.PerformClick())
        Try
            Ui.Run(Sub()
                       f.DateTimePicker1.Value = New Date(2019, 3, 4)
                       f.DateTimePicker2.Value = New Date(2019, 3, 6)
                       f.Button1.PerformClick()
                   End Sub)
            ' The result message repeats the chosen range as dd-MM-yyyy.
            Assert.Contains(Ui.Messages, Function(m) m.StartsWith("Kunci penjualan tanggal 04-03-2019 s/d 06-03-2019"))
            ' IFNULL reads an unset tutup as '0', so '1|0' means SIT1 was locked and SIT2 was not.
            Assert.Equal("1|0", TestDb.Scalar("SELECT CONCAT_WS('|', (SELECT IFNULL(tutup,'0') FROM trsiheader WHERE kodesi='SIT1'), (SELECT IFNULL(tutup,'0') FROM trsiheader WHERE kodesi='SIT2'))"))
            Assert.Equal("4.000 10000.00", TestDb.Scalar("SELECT CONCAT_WS(' ', SUM(qty_pakai), ROUND(MAX(hpp_unit),2)) FROM trfifo_consumption WHERE out_no='SIT1'"))
            ' The layer keeps 10 - 4 = 6 after SIT1 takes 4.
            Assert.Equal(6D, D(TestDb.Scalar("SELECT qty_sisa FROM trfifo_layer WHERE kodebarang='JT1'")))
            ' The already-locked count is cut out of the result text first, so "1 dokumen" must
            ' match the rest of the text.
            Assert.Contains("1 dokumen", Ui.Get(Function() f.txthasil.Text).Replace("(sudah terkunci: 0)", ""))
            ' A second run over the same days finds SIT1 already locked and has nothing new to
            ' lock.
            Ui.Run(Sub() f.Button1.PerformClick())
            Assert.Contains("Tidak ada dokumen yang perlu dikunci.", Ui.Get(Function() f.txthasil.Text))
            Assert.Contains("Sudah terkunci sebelumnya: 1 dokumen.", Ui.Get(Function() f.txthasil.Text))
        Finally
            ' Button2 runs in Finally, so a failed assertion still closes the modal dialog and
            ' does not leave it blocking the next test.
            Ui.Run(Sub() f.Button2.PerformClick())
        End Try
        WaitClosed(f)
        ' Closed, a dialog is only hidden: disposed here, on the UI thread, rather than by the finalizer.
        Ui.Run(Sub() f.Dispose())
        CloseAll()
    End Sub

    ' TUTUP HPP of two invoices of 4 each for an item whose only stock is 4 booked in without a location and
    ' never layered: the first takes those 4, the second is refused rather than given stock made up again.
    <Fact>
    Public Sub TutupHppMakesUpUnlayeredStockWithoutLocationOnlyOnce()
        Start()
        TestDb.Exec("INSERT INTO msbarang (kodebarang, namabarang, satuan, HB, HJ, ppn, aktif, DLT) VALUES ('JT3', 'BARANG T3', 'PCS', 10000, 25000, 'N', 'AKTIF', '0')")
        ' Four units are booked in with an empty location and no layer row, so any stock the lock
        ' takes must be built from this movement.
        TestDb.Exec("INSERT INTO trstock_movement (tanggal, transaksi_type, transaksi_no, ref_detail_id, kodebarang, kodelokasi, qty_in, qty_out, nilai_in, nilai_out, created_at) VALUES ('2019-04-01', 'SALDO AWAL', 'SA-T3', 'SA-T3', 'JT3', '', 4, 0, 40000, 0, NOW())")
        SeedInvoice("T3", 4, "2019-04-10 10:00:00")
        TestDb.Exec("INSERT INTO trsiheader (kodesi, kodepelanggan, status, metodeppn, biaya, tanggalfaktur, DLT) VALUES ('SIT4', 'CT3', 'KREDIT', 'TANPA PPN', 0, '2019-04-10 11:00:00', '0')")
        ' SIT4, an hour after SIT3 and on the same day, asks for another 4 of the same item.
        TestDb.Exec("INSERT INTO trsidetail (ID, kodesi, kodebarang, qty, satuan, hargasatuan, hargatotal, konversi, PPN, urutan, DLT) VALUES ('SIT4', 'SIT4', 'JT3', 4, 'PCS', 25000, 100000, 1, 'N', 1, '0')")
        Dim lst = OpenList(Of TALDEDOR.FLISTPENJUALAN)(Function(m) m.BRPENJUALAN)
        Dim f = ClickToDialog(Of TALDEDOR.FTUTUPBUKUPERTANGGAL)(Sub() lst.BarButtonItem14.PerformClick())
        Try
            Ui.Run(Sub()
                       f.DateTimePicker1.Value = New Date(2019, 4, 10)
                       f.DateTimePicker2.Value = New Date(2019, 4, 10)
                       f.Button1.PerformClick()
                   End Sub)
            ' A total of 4 consumed, not 8, shows that the movement's stock was used only once.
            Assert.Equal(4D, D(TestDb.Scalar("SELECT SUM(qty_pakai) FROM trfifo_consumption WHERE kodebarang='JT3'")))
            ' Exactly one of the two invoices ends up locked; the other is refused.
            Assert.Equal(1L, CLng(TestDb.Scalar("SELECT COUNT(*) FROM trsiheader WHERE kodesi IN ('SIT3','SIT4') AND tutup='1'")))
        Finally
            Ui.Run(Sub() f.Button2.PerformClick())
        End Try
        WaitClosed(f)
        Ui.Run(Sub() f.Dispose())
        CloseAll()
    End Sub

    ' The four monitors over one customer CM1 on route JM1 (salesman SM1): an invoice of 100000 this month on
    ' trip RM1, due five days ago, 30000 of it received this month.
    <Fact>
    Public Sub MonitorsShowTakingsReceivablesRoutesAndVisits()
        Start()
        TestDb.Exec("INSERT INTO mssales (kodesales, namasales, status, dlt) VALUES ('SM1', 'SALES M1', 'AKTIF', '0')")
        TestDb.Exec("INSERT INTO msjalur (kodejalur, namajalur, dlt) VALUES ('JM1', 'RUTE M1', '0')")
        TestDb.Exec("INSERT INTO mssalesdetail (ID, kodesales, kodejalur, dlt) VALUES ('SM1JM1', 'SM1', 'JM1', '0')")
        TestDb.Exec("INSERT INTO mspelanggan (kodepelanggan, namapelanggan, alamat, aktif, jalursales, salescreated, DLT) VALUES ('CM1', 'TOKO M1', 'JL. M1', 'AKTIF', 'JM1', 'SM1', '0')")
        ' The invoice is due five days before today, which the detail monitor reports as its age.
        TestDb.Exec("INSERT INTO trsiheader (kodesi, kodepelanggan, kodesales, koderute, status, metodeppn, biaya, tanggalfaktur, tanggaljatuhtempo, DLT) VALUES ('SIM1', 'CM1', 'SM1', 'RM1', 'KREDIT', 'TANPA PPN', 0, NOW(), CURDATE() - INTERVAL 5 DAY, '0')")
        TestDb.Exec("INSERT INTO trsidetail (ID, kodesi, kodebarang, qty, satuan, hargasatuan, hargatotal, konversi, PPN, urutan, DLT) VALUES ('SIM1-1', 'SIM1', 'JM1', 4, 'PCS', 25000, 100000, 1, 'N', 1, '0')")
        TestDb.Exec("INSERT INTO trshheader (kodesh, tanggal, subtotal, bayar, DLT) VALUES ('SHM1', CURDATE(), 30000, 30000, '0')")
        TestDb.Exec("INSERT INTO trshdetail (kodesh, kodesi, bayar, totalbayar, ID, DLT) VALUES ('SHM1', 'SIM1', 30000, 30000, 'SIM1SHM1', '0')")

        Dim program = OpenList(Of TALDEDOR.FMONITORPROGRAM)(Function(m) m.BarButtonItem36)
        Ui.Run(Sub()
                   Dim gv = program.GridView1
                   Dim i = FocusRow(gv, "KodePelanggan", "CM1")
                   ' 4 x 25000 = 100000 taken, 30000 paid, 70000 still owed; each value is
                   ' formatted with no decimals.
                   Assert.Equal("100000 30000 70000", String.Join(" ", {"Pengambilan", "Pelunasan", "Piutang"}.Select(Function(c) D(gv.GetRowCellValue(i, c)).ToString("0"))))
               End Sub)
        Dim detail = OpenList(Of TALDEDOR.FMONITORDETAIL)(Function(m) m.BarButtonItem39)
        Ui.Run(Sub()
                   Dim i = FocusRow(detail.GridView1, "KodeSi", "SIM1")
                   Assert.Equal("70000 5 SALES M1", D(detail.GridView1.GetRowCellValue(i, "Sisa")).ToString("0") & " " & Convert.ToString(detail.GridView1.GetRowCellValue(i, "Umur")) & " " & Convert.ToString(detail.GridView1.GetRowCellValue(i, "NamaSales")))
               End Sub)
        Dim rute = OpenList(Of TALDEDOR.FPERJALANANSALES)(Function(m) m.BarButtonItem38)
        Ui.Run(Sub()
                   Dim i = FocusRow(rute.GridView1, "KodePerjalanan", "RM1")
                   ' The route monitor shows the route's name, while the customer and salesman
                   ' appear as codes.
                   Assert.Equal("CM1 RUTE M1 SM1 70000", String.Join(" ", {"KodePelanggan", "Rute", "KodeSalesman"}.Select(Function(c) Convert.ToString(rute.GridView1.GetRowCellValue(i, c)))) & " " & D(rute.GridView1.GetRowCellValue(i, "Piutang")).ToString("0"))
               End Sub)
        Dim kunjungan = OpenList(Of TALDEDOR.FLISTKUNJUNGAN)(Function(m) m.BarButtonItem41)
        Ui.Run(Sub()
                   Dim i = FocusRow(kunjungan.GridView1, "KodeRute", "RM1")
                   ' The visit list counts the single invoice at its full 100000, before the
                   ' payment.
                   Assert.Equal("CM1 1 100000", Convert.ToString(kunjungan.GridView1.GetRowCellValue(i, "KodePelanggan")) & " " & Convert.ToString(kunjungan.GridView1.GetRowCellValue(i, "JumlahNota")) & " " & D(kunjungan.GridView1.GetRowCellValue(i, "Total")).ToString("0"))
               End Sub)
        ' No message box was raised while any of the four monitors loaded.
        Assert.Empty(Ui.Messages)
        CloseAll()
    End Sub
End Class
