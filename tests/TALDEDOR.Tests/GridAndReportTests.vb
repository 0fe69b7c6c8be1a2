Imports System.Reflection
Imports ClosedXML.Excel
Imports DevExpress.XtraPrinting

' Jobs: lists and transaction editors on the grid; receipts, previews and reports.
Public Class GridAndReportTests

    ''' <summary>
    ''' Returns the first open MDI child of type T under the main window, read through Ui.Get, or
    ''' Nothing when none is open; callers either assert it is not Nothing or use it right away.
    ''' </summary>
    Private Shared Function MdiChild(Of T As Form)() As T
        Return Ui.Get(Function() App.Main.MdiChildren.OfType(Of T)().FirstOrDefault())
    End Function

    ' The dialog a ribbon item shows (modal, so the click is queued on the main window).
    Private Shared Function RibbonDialog(Of T As Form)(item As Func(Of TALDEDOR.Form1, DevExpress.XtraBars.BarItem)) As T
        ' BeginInvoke only queues the click, so Ui.Run returns before ShowDialog starts blocking;
        ' a direct PerformClick inside Ui.Run would not return until the dialog closed, and the
        ' wait below would never get to run.
        Ui.Run(Sub() App.Main.BeginInvoke(New Action(Sub() item(App.Main).PerformClick())))
        Dim f As T = Nothing
        ' Polls for up to 30 (in Ui.WaitUntil's units) until a visible form of type T is open; the
        ' lambda assigns f as a side effect, so the form found on the successful poll is the one
        ' returned, and hidden instances of the same type are skipped.
        Assert.True(Ui.WaitUntil(Function()
                                     f = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(x) x.Visible)
                                     Return f IsNot Nothing
                                 End Function, 30))
        Return f
    End Function

    ''' <summary>
    ''' Seeds three categories, two AKTIF and one TIDAK, opens the category list from the ribbon,
    ''' then checks row counts, display marks, filtering and the EXCEL preview against them.
    ''' </summary>
    <Fact>
    Public Sub CategoryListShowsFiltersAndPreviewsItsRows()
        App.LoginAsOwner()
        ' Clears KG46 rows left by an earlier run so the INSERT below does not collide on the same
        ' codes.
        TestDb.Exec("DELETE FROM mskategori WHERE kodekategori LIKE 'KG46%'")
        TestDb.Exec("INSERT INTO mskategori (kodekategori, kategori, aktif) VALUES ('KG46A','SABUN T46','AKTIF'),('KG46B','KOPI T46','AKTIF'),('KG46C','ROKOK T46','TIDAK')")
        Ui.Run(Sub() App.Main.BRKATEGORI.PerformClick())
        Dim f = MdiChild(Of TALDEDOR.FLISTKATEGORI)()
        Assert.NotNull(f)
        Try
            Ui.Run(Sub()
                       Dim v = f.GridView1
                       ' The count covers the whole table, not just the KG46 rows, because the
                       ' list shows every category, including rows other tests added.
                       Dim total As Integer = CInt(TestDb.Scalar("SELECT COUNT(*) FROM mskategori"))
                       Assert.Equal(total, v.RowCount)
                       ' The grid on screen shows the view's rows.
                       Dim dgv = f.GridControl1.Controls.OfType(Of DataGridView)().Single()
                       Assert.True(dgv.Visible)
                       ' The DataGridView's new-row placeholder is not a data row, so it is left
                       ' out before comparing with the view's RowCount.
                       Assert.Equal(v.RowCount, dgv.Rows.Cast(Of DataGridViewRow)().Count(Function(r) Not r.IsNewRow))
                       ' LocateByValue gives a row handle for the code; it is read before any
                       ' filter is set, while the handles still match the unfiltered rows.
                       Dim hB = v.LocateByValue("kodekategori", "KG46B")
                       Assert.Equal("KOPI T46", v.GetRowCellValue(hB, "kategori"))
                       ' The form's CustomColumnDisplayText marks the aktif column.
                       Assert.Equal("✔", v.GetRowCellDisplayText(hB, "aktif"))
                       Assert.Equal("✖", v.GetRowCellDisplayText(v.LocateByValue("kodekategori", "KG46C"), "aktif"))

                       ' A filter narrows the rows; clearing it brings them back.
                       v.ActiveFilterString = "[kodekategori] Like 'KG46%' AND [aktif] = 'AKTIF'"
                       ' KG46A and KG46B pass both conditions and KG46C fails on aktif = 'TIDAK',
                       ' giving 2; the check on row 0 relies on KG46A coming before KG46B in the
                       ' view.
                       Assert.Equal(2, v.RowCount)
                       Assert.Equal("KG46A", v.GetRowCellValue(0, "kodekategori"))
                       ' An empty filter string removes the filter, so RowCount must return to the
                       ' full table count taken earlier.
                       v.ActiveFilterString = ""
                       Assert.Equal(total, v.RowCount)
                   End Sub)

            ' The list's EXCEL button previews the grid's rows.
            TextDocument.LastPreviewed = Nothing
            ' LastPreviewed was reset just above, so the text read here comes from this click's
            ' preview; if the click previewed nothing, GetText is called on Nothing and the test
            ' fails there.
            Ui.Run(Sub() f.brexport.PerformClick())
            Dim preview = TextDocument.LastPreviewed.GetText()
            Assert.Contains("KG46B", preview)
            Assert.Contains("ROKOK T46", preview)

        Finally
            ' Runs even when an assertion fails, so the MDI child does not stay open into the
            ' tests that follow.
            Ui.Run(Sub() f.Close())
        End Try
    End Sub

    ' Runs the action on the UI thread, answering the file dialog it opens as a user would: types the file name and
    ' presses Save/Open (Mono's dialog keeps them in fileNameComboBox and openSaveButton).
    Private Shared Sub WithFileDialogAnswered(path As String, action As Action)
        Ui.Run(Sub()
                   ' The dialog's parts are private instance fields, reached only through
                   ' reflection with these flags.
                   Dim nonPublic = BindingFlags.NonPublic Or BindingFlags.Instance
                   ' A Timer with Tick and Interval raises Tick on the UI message loop, which
                   ' keeps pumping while the modal file dialog opened by action is up, so the
                   ' handler can answer it; Using disposes the timer once action returns.
                   Using t As New Timer With {.Interval = 100}
                       AddHandler t.Tick, Sub()
                                              For Each fm In Application.OpenForms.Cast(Of Form)().ToList()
                                                  ' A form belongs to a file dialog when its private
                                                  ' owner field holds a FileDialog; the ?. yields
                                                  ' Nothing for forms without that field, and those
                                                  ' are skipped.
                                                  Dim dlg = TryCast(fm.GetType().GetField("owner", nonPublic)?.GetValue(fm), FileDialog)
                                                  If dlg Is Nothing Then Continue For
                                                  ' Stopping first keeps a later tick from answering
                                                  ' again while the click is still closing the dialog.
                                                  t.Stop()
                                                  ' The path goes into the name box and the Save/Open
                                                  ' button is clicked, so the dialog runs its own
                                                  ' handling of typed input just as it would for a
                                                  ' user.
                                                  DirectCast(GetType(FileDialog).GetField("fileNameComboBox", nonPublic).GetValue(dlg), ComboBox).Text = path
                                                  DirectCast(GetType(FileDialog).GetField("openSaveButton", nonPublic).GetValue(dlg), Button).PerformClick()
                                              Next
                                          End Sub
                       t.Start()
                       ' Runs synchronously: it returns only once the modal dialog has been
                       ' answered and the work behind the click has finished.
                       action()
                   End Using
               End Sub)
    End Sub

    ''' <summary>
    ''' Seeds three employees, one TIDAK, filters the list to them, exports through the save dialog
    ''' and reads the written workbook with ClosedXML.
    ''' </summary>
    <Fact>
    Public Sub EmployeeListExportsItsRowsToExcel()
        App.LoginAsOwner()
        TestDb.Exec("INSERT INTO mspekerja (idpekerja, namapekerja, alamatpekerja, telppekerja, tanggalbekerja, aktif) VALUES " &
                    "('PK46A','BUDI T46','JL A','0811',NOW(),'AKTIF'),('PK46B','SITI T46','JL B','0812',NOW(),'AKTIF'),('PK46C','JOKO T46','JL C','0813',NOW(),'TIDAK')")
        Ui.Run(Sub() App.Main.BRKARYAWAN.PerformClick())
        Dim f = MdiChild(Of TALDEDOR.FLISTKARYAWAN)()
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), "t46-karyawan.xlsx")
        ' Deleting a stale file means the workbook opened below can only be the one this export
        ' wrote; if nothing is written, the XLWorkbook constructor fails.
        If IO.File.Exists(path) Then IO.File.Delete(path)
        Try
            ' The export writes the rows in view: the filtered ones, newest first, under the column captions.
            Ui.Run(Sub() f.GridView1.ActiveFilterString = "[idpekerja] Like 'PK46%'")
            WithFileDialogAnswered(path, Sub() f.BarButtonItem12.PerformClick())
            Using wb As New XLWorkbook(path)
                Dim ws = wb.Worksheets.First()
                ' Captions are upper-cased and stripped of spaces, so a caption such as "Id
                ' Pekerja" matches IDPEKERJA; IndexOf gives -1 for a missing caption, which
                ' becomes column 0 and fails the next assert, with the header list as its message.
                Dim header = ws.Row(1).CellsUsed().Select(Function(c) c.GetString().ToUpperInvariant().Replace(" ", "")).ToList()
                Dim colId = header.IndexOf("IDPEKERJA") + 1
                Dim colNama = header.IndexOf("NAMAPEKERJA") + 1
                Assert.True(colId > 0 AndAlso colNama > 0, String.Join(",", header))
                ' Last used row 3 means the header plus two data rows, so PK46C (TIDAK) is not
                ' among the exported rows even though it matches the filter.
                Assert.Equal(3, ws.LastRowUsed().RowNumber())
                ' Row 2 holds PK46B and row 3 holds BUDI T46 (PK46A), the reverse of their
                ' insertion order.
                Assert.Equal("PK46B", ws.Cell(2, colId).GetString())
                Assert.Equal("BUDI T46", ws.Cell(3, colNama).GetString())
            End Using
        Finally
            Ui.Run(Sub() f.Close())
        End Try
    End Sub

    ''' <summary>
    ''' Builds a sales return for customer CP46 from that customer's invoice SI46R, adding lines by
    ''' code and by barcode, and checks line amounts, totals and the close prompt.
    ''' </summary>
    <Fact>
    Public Sub SalesReturnGridTakesNewLinesAndTotalsThem()
        App.LoginAsOwner()
        ' Clears recorded messages so the later Assert.Empty calls see only what this test raised.
        Ui.ClearMessages()
        TestDb.Exec("INSERT INTO mspelanggan (kodepelanggan, namapelanggan, alamat, aktif, DLT) VALUES ('CP46','AAA PELANGGAN T46','JL T46','AKTIF','0')")
        TestDb.Exec("INSERT INTO msbarang (kodebarang, namabarang, ppn, satuan, aktif, DLT) VALUES ('BR46A','SABUN T46','N','PCS','AKTIF','0'),('BR46B','KOPI T46','N','PCS','AKTIF','0')")
        TestDb.Exec("INSERT INTO msbarangkonversi (kodebarang, satuan, konversi, hjkonversi) VALUES ('BR46A','PCS',1,12500),('BR46B','PCS',1,4000)")
        ' Invoice SI46R sells BR46A at 12500 and BR46B at 4000 to CP46; the return form takes its
        ' unit prices from here.
        TestDb.Exec("INSERT INTO trsiheader (kodesi, kodepelanggan, tanggalfaktur, metodeppn, DLT) VALUES ('SI46R','CP46',NOW(),'TANPA PPN','0')")
        TestDb.Exec("INSERT INTO trsidetail (ID, kodesi, kodebarang, qty, satuan, konversi, hargasatuan, hargatotal, kodelokasi, DLT) VALUES " &
                    "('46R1','SI46R','BR46A',10,'PCS',1,12500,125000,'L0001','0'),('46R2','SI46R','BR46B',5,'PCS',1,4000,20000,'L0001','0')")

        Ui.Run(Sub() App.Main.BRRETURPENJUALAN.PerformClick())
        Dim list = MdiChild(Of TALDEDOR.FLISTRETURPENJUALAN)()
        Ui.Run(Sub() list.BRTAMBAH.PerformClick())
        ' The add button shows the project's default FReturPenjualanEdit instance, so the test
        ' reads that instance instead of searching the open forms.
        Dim f = Ui.Get(Function() TALDEDOR.My.MyProject.Forms.FReturPenjualanEdit)
        Try
            Ui.Run(Sub()
                       Assert.True(f.Visible)
                       Assert.StartsWith("SR", f.txtkodepo.Text)
                       f.lookuppelanggan.EditValue = "CP46"
                       Assert.Equal("AAA PELANGGAN T46", f.lookuppelanggan.Text)
                       Assert.Equal("JL T46", f.lblalamat.Text)
                       Dim v = f.GridView1

                       ' A new line: InitNewRow gives it qty 1, no discounts and the first location.
                       v.AddNewRow()
                       ' After AddNewRow the focused handle is the new row, and the asserts below
                       ' read its defaults through it.
                       Dim h = v.FocusedRowHandle
                       Assert.Equal(1D, CDec(v.GetRowCellValue(h, "Qty")))
                       Assert.Equal(0D, CDec(v.GetRowCellValue(h, "Disk1")))
                       Assert.Equal("L0001", v.GetRowCellValue(h, "Lokasi"))
                       ' Picking the item: CellValueChanged fills the price from the customer's invoice.
                       v.SetRowCellValue(h, f.CLNamaBarang, "BR46A")
                       Assert.Equal(12500D, CDec(v.GetRowCellValue(h, "HargaSatuan")))
                       Assert.Equal("PCS", v.GetRowCellValue(h, "Satuan"))
                       Assert.Equal("SABUN T46", v.GetRowCellDisplayText(h, f.CLNamaBarang))
                       Assert.Equal("GUDANG UTAMA", v.GetRowCellDisplayText(h, f.CLLokasi))
                       ' A new quantity recalculates the line.
                       v.SetRowCellValue(h, f.CLQty, 2)
                       ' 2 × 12500 with no discounts gives 25000.
                       Assert.Equal(25000D, CDec(v.GetRowCellValue(h, "HargaTotal")))
                       ' Commits the new row so it counts in DataRowCount and the footer totals;
                       ' without this the next AddNewRow would act on an uncommitted line.
                       v.UpdateCurrentRow()

                       v.AddNewRow()
                       Dim h2 = v.FocusedRowHandle
                       ' The first committed line holds handle 0, so the second new line is
                       ' expected at handle 1.
                       Assert.Equal(1, h2)
                       v.SetRowCellValue(h2, f.CLNamaBarang, "BR46B")
                       v.SetRowCellValue(h2, f.CLQty, 3)
                       v.SetRowCellValue(h2, f.CLDisk1, 10)
                       ' 3 × 4000 = 12000, less the 10 percent Disk1 = 10800.
                       Assert.Equal(10800D, CDec(v.GetRowCellValue(h2, "HargaTotal")))
                       v.UpdateCurrentRow()

                       Assert.Equal(2, v.DataRowCount)
                       ' 25000 + 10800 = 35800; the final total is expected to equal the subtotal,
                       ' so nothing is added or taken off on top in this case.
                       Assert.Equal(35800D, CDec(f.txtsubtotal.EditValue))
                       Assert.Equal(35800D, CDec(f.txttotalakhir.EditValue))
                       Assert.Equal("Jumlah Item : 2", f.lbljumlahitem.Text)
                   End Sub)
            Assert.Empty(Ui.Messages)

            ' A barcode typed into the grid's new-item row on screen makes a new line and fills it.
            TestDb.Exec("UPDATE msbarangkonversi SET barcode='BC46B' WHERE kodebarang='BR46B'")
            Ui.Run(Sub()
                       Dim v = f.GridView1
                       Dim dgv = f.GridControl1.Controls.OfType(Of DataGridView)().Single()
                       ' The on-screen column is found through its Tag, which holds the view's
                       ' column object, tying the DataGridView column to f.CLBarcode.
                       Dim ci = dgv.Columns.Cast(Of DataGridViewColumn)().First(Function(c) c.Tag Is f.CLBarcode).Index
                       dgv.Focus()
                       ' NewRowIndex is the placeholder row, so the edit below starts a new line,
                       ' as typing into the empty bottom row would.
                       dgv.CurrentCell = dgv(ci, dgv.NewRowIndex)
                       ' BeginEdit(True) opens the cell editor with its text selected, the text is
                       ' set like typing, and EndEdit commits it, which raises the grid's
                       ' value-change handling.
                       dgv.BeginEdit(True)
                       dgv.EditingControl.Text = "BC46B"
                       dgv.EndEdit()
                       Dim h3 = v.LocateByValue("Barcode", "BC46B")
                       ' A third line after handles 0 and 1, so handle 2.
                       Assert.Equal(2, h3)
                       Assert.Equal("BR46B", v.GetRowCellValue(h3, "KodeBarang"))
                       ' The new line's quantity defaults to 1, so 1 × 4000 = 4000.
                       Assert.Equal(4000D, CDec(v.GetRowCellValue(h3, "HargaTotal")))
                       ' 35800 + 4000 = 39800.
                       Assert.Equal(39800D, CDec(f.txtsubtotal.EditValue))
                       Assert.Equal("Jumlah Item : 3", f.lbljumlahitem.Text)
                   End Sub)
            Assert.Empty(Ui.Messages)

            ' Closing with unsaved lines asks first; No keeps the form open, Yes closes it.
            Ui.AnswerNext(DialogResult.No)
            Ui.Run(Sub() f.Close())
            Assert.True(Ui.Get(Function() f.Visible AndAlso Not f.IsDisposed))
            Assert.Contains("Data retur penjualan belum disimpan. Yakin ingin menutup form?", Ui.Messages)
            ' The second Close is expected to close the form, matching the Yes case named above.
            Ui.Run(Sub() f.Close())
            ' Either outcome counts as closed: disposed, or hidden but not disposed.
            Assert.True(Ui.Get(Function() f.IsDisposed OrElse Not f.Visible))
        Finally
            Ui.Run(Sub()
                       ' Close on a disposed form would throw, so it is called only while the
                       ' editor still exists; the list is closed in every case.
                       If Not f.IsDisposed Then f.Close()
                       list.Close()
                   End Sub)
        End Try
    End Sub

    ''' <summary>
    ''' Seeds one salesperson with an invoice worth 150000 + 50000 = 200000 and a payment of 120000,
    ''' both dated today, then checks the daily list, its footer and the owner report.
    ''' </summary>
    <Fact>
    Public Sub DailySalesListSumsTheDayAndPreviewsTheOwnerReport()
        App.LoginAsOwner()
        TestDb.Exec("INSERT INTO mssales (kodesales, namasales, aktif, dlt) VALUES ('SL46','SALES T46','AKTIF','0')")
        TestDb.Exec("INSERT INTO mspelanggan (kodepelanggan, namapelanggan, aktif, DLT) VALUES ('CP46H','PELANGGAN HARIAN T46','AKTIF','0')")
        TestDb.Exec("INSERT INTO trsiheader (kodesi, kodepelanggan, kodesales, tanggalfaktur, metodeppn, DLT) VALUES ('SI46H','CP46H','SL46',NOW(),'TANPA PPN','0')")
        TestDb.Exec("INSERT INTO trsidetail (ID, kodesi, kodebarang, qty, hargasatuan, hargatotal, DLT) VALUES ('46H1','SI46H','BR46A',10,15000,150000,'0'),('46H2','SI46H','BR46B',5,10000,50000,'0')")
        TestDb.Exec("INSERT INTO trshheader (kodesh, tanggal, DLT) VALUES ('SH46H',NOW(),'0')")
        TestDb.Exec("INSERT INTO trshdetail (ID, kodesh, kodesi, bayar, kodeakunbayar, DLT) VALUES ('46H1','SH46H','SI46H',120000,'110102','0')")

        Ui.Run(Sub() App.Main.BarButtonItem1.PerformClick())
        Dim f = MdiChild(Of TALDEDOR.ALLPENJUALAN)()
        Try
            Ui.Run(Sub()
                       Dim v = f.GridView1
                       Dim h = v.LocateByValue("namasales", "SALES T46")
                       ' LocateByValue returns a negative handle when no row matches, so h >= 0
                       ' means the salesperson is listed.
                       Assert.True(h >= 0)
                       Assert.Equal(200000D, CDec(v.GetRowCellValue(h, "penjualan")))
                       Assert.Equal(120000D, CDec(v.GetRowCellValue(h, "penagihan")))
                       ' The footer sums the rows in view, and follows the filter.
                       Dim sum As Decimal = 0
                       ' Sums penjualan over the rows currently in view to compare with the
                       ' footer's first summary item.
                       For i = 0 To v.RowCount - 1
                           sum += CDec(v.GetRowCellValue(i, "penjualan"))
                       Next
                       Assert.Equal(sum, CDec(v.Columns("penjualan").Summary(0).SummaryValue))
                       v.ActiveFilterString = "[namasales] = 'SALES T46'"
                       Assert.Equal(1, v.RowCount)
                       ' With only SALES T46 in view, the footer must drop to that row's 200000,
                       ' showing that the summary follows the filter.
                       Assert.Equal(200000D, CDec(v.Columns("penjualan").Summary(0).SummaryValue))
                       v.ActiveFilterString = ""
                   End Sub)

            TextDocument.LastPreviewed = Nothing
            ' This is the list form's own BarButtonItem1, not the main window's button of the same
            ' name.
            Ui.Run(Sub() f.BarButtonItem1.PerformClick())
            Dim text = TextDocument.LastPreviewed.GetText()
            Assert.Contains("LAPORAN HARIAN OWNER", text)
            ' The preview text is split on LF and the first line naming SALES T46 must carry both
            ' figures, so sales and collections sit on the same report line, with comma thousands
            ' separators.
            Dim line = text.Split({vbLf}, StringSplitOptions.None).First(Function(l) l.Contains("SALES T46"))
            Assert.Contains("200,000", line)
            Assert.Contains("120,000", line)
            Assert.Contains("BANK", text)
            Assert.Contains("PELANGGAN HARIAN T46", text)

            ' Another day shows that day's figures only.
            Ui.Run(Sub() f.CBOBULAN.EditValue = Date.Today.AddDays(-1))
            ' The invoice and payment were dated NOW(), so the day before lists no row for SALES
            ' T46; Ui.Get reads the grid on the UI thread.
            Assert.True(Ui.Get(Function() f.GridView1.LocateByValue("namasales", "SALES T46")) < 0)
        Finally
            Ui.Run(Sub() f.Close())
        End Try
    End Sub

    ''' <summary>
    ''' Prints the cashier receipt for a saved invoice by calling FKASIR's private CetakStrukKasir
    ''' directly, then reads the page file written in place of a printer.
    ''' </summary>
    <Fact>
    Public Sub CashierPrintsTheReceiptOfTheSavedInvoice()
        App.LoginAsOwner()
        Ui.ClearMessages()
        ' The company table is the program's own (made on first use); the receipt heads with its first row.
        Ui.Run(Sub() TALDEDOR.Koneksi.LoadPerusahaanDataForReport("", "", "", ""))
        ' INSERT IGNORE keeps any existing row with id 1, so the expected name is read back from
        ' the first row rather than assumed to be TOKO T46.
        TestDb.Exec("INSERT IGNORE INTO msperusahaan (id, namaperusahaan, alamatperusahaan) VALUES (1,'TOKO T46','JL STRUK 46')")
        Dim perusahaan = CStr(TestDb.Scalar("SELECT namaperusahaan FROM msperusahaan ORDER BY id LIMIT 1"))
        TestDb.Exec("INSERT INTO msbarang (kodebarang, namabarang, ppn, satuan, aktif, DLT) VALUES ('BR46S','SABUN STRUK','Y','PCS','AKTIF','0'),('BR46K','KOPI STRUK','Y','PCS','AKTIF','0')")
        ' Two taxed lines, 10000 and 12000 with tax 1100 and 1320: subtotal 22000, PPN 2420, total
        ' 24420; with 25000 paid the change is 580.
        TestDb.Exec("INSERT INTO trsiheader (kodesi, kodepelanggan, tanggalfaktur, metodeppn, DLT) VALUES ('SI46S','C001',NOW(),'EXCLUSIVE','0')")
        TestDb.Exec("INSERT INTO trsidetail (ID, kodesi, kodebarang, qty, satuan, hargasatuan, hargatotal, PPN, pajakdetail, DLT) VALUES " &
                    "('46S1','SI46S','BR46S',2,'PCS',5000,10000,'Y',1100,'0'),('46S2','SI46S','BR46K',3,'PCS',4000,12000,'Y',1320,'0')")
        TextDocument.LastPrinted = Nothing
        Ui.Run(Sub()
                   Using k As New TALDEDOR.FKASIR()
                       ' The private method is reached by reflection with the invoice code, 25000
                       ' and 580, which the receipt shows as Nominal Bayar and Kembalian; Using
                       ' disposes the FKASIR, which is never shown.
                       GetType(TALDEDOR.FKASIR).GetMethod("CetakStrukKasir", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(k, New Object() {"SI46S", 25000D, 580D})
                   End Using
               End Sub)
        Assert.Empty(Ui.Messages)
        ' No printer here: the pages went to a file in the temp folder.
        Assert.True(IO.File.Exists(TextDocument.LastPrintedFile))
        ' Lines are trimmed, so each check depends only on how a line starts and ends; the spacing
        ' inside " 2       10,000" between quantity and amount is still checked exactly.
        Dim lines = IO.File.ReadAllLines(TextDocument.LastPrintedFile).Select(Function(l) l.Trim()).ToList()
        Dim text = String.Join(vbLf, lines)
        Assert.Contains(perusahaan, text)
        Assert.Contains("Kode Transaksi: SI46S", text)
        Assert.Contains(lines, Function(l) l.StartsWith("SABUN STRUK") AndAlso l.EndsWith(" 2       10,000"))
        Assert.Contains(lines, Function(l) l.StartsWith("KOPI STRUK") AndAlso l.EndsWith(" 3       12,000"))
        Assert.Contains(lines, Function(l) l.StartsWith("PPN") AndAlso l.EndsWith(" 2,420"))
        Assert.Contains(lines, Function(l) l.StartsWith("Total") AndAlso l.EndsWith(" 24,420"))
        Assert.Contains(lines, Function(l) l.StartsWith("Nominal Bayar") AndAlso l.EndsWith(" 25,000"))
        Assert.Contains(lines, Function(l) l.StartsWith("Kembalian") AndAlso l.EndsWith(" 580"))
    End Sub

    ''' <summary>
    ''' Fills LAPORANPEMBELIANPERBARANG from an in-memory table with no login, then checks its
    ''' header parameters, detail rows and group and page totals in the preview text.
    ''' </summary>
    <Fact>
    Public Sub PurchaseByItemReportShowsRowsGroupSumsAndParameters()
        App.Open()
        ' The table is named after the view and given typed columns whose order matches the
        ' Rows.Add arguments below.
        Dim dt As New DataTable("vwpembeliandetail")
        For Each c In {"kodepi", "kodebarang", "namabarang", "satuan"}
            dt.Columns.Add(c, GetType(String))
        Next
        dt.Columns.Add("tanggalfaktur", GetType(Date))
        For Each c In {"qty", "hargasatuan", "diskon1", "diskon2", "diskon3", "potongan", "hargatotal"}
            dt.Columns.Add(c, GetType(Decimal))
        Next
        ' BRA46 has two rows, 2 × 10000 and 3 × 10000, and BRB46 one row of 7000, so the group
        ' sums are 5 and 50000, then 1 and 7000.
        dt.Rows.Add("PI46-1", "BRA46", "SABUN T46", "PCS", New Date(2026, 3, 2), 2D, 10000D, 0D, 0D, 0D, 0D, 20000D)
        dt.Rows.Add("PI46-2", "BRA46", "SABUN T46", "PCS", New Date(2026, 3, 5), 3D, 10000D, 0D, 0D, 0D, 0D, 30000D)
        dt.Rows.Add("PI46-3", "BRB46", "KOPI T46", "BOX", New Date(2026, 3, 6), 1D, 7000D, 0D, 0D, 0D, 0D, 7000D)
        TextDocument.LastPreviewed = Nothing
        Ui.Run(Sub()
                   Dim r As New TALDEDOR.LAPORANPEMBELIANPERBARANG()
                   r.DataSource = dt
                   r.NAMAPERUSAHAAN.Value = "PT UJI T46"
                   r.DARITANGGAL.Value = New Date(2026, 3, 1)
                   r.SAMPAITANGGAL.Value = New Date(2026, 3, 31)
                   r.kondisi.Value = "SUPPLIER T46"
                   ' CetakReport previews the report, and TextDocument.LastPreviewed holds the
                   ' result for the text checks that follow.
                   TALDEDOR.CetakReport(r)
               End Sub)
        Dim text = TextDocument.LastPreviewed.GetText()
        Dim lines = text.Split({vbLf}, StringSplitOptions.None).ToList()
        Assert.Contains("PT UJI T46", text)
        ' Dates appear as dd-MMM-yyyy, both in the parameters and in the detail rows.
        Assert.Contains("01-Mar-2026", text)
        Assert.Contains("31-Mar-2026", text)
        Assert.Contains("Filter :SUPPLIER T46", text)
        ' Each detail row shows its own bound values.
        Assert.Contains(lines, Function(l) l.Contains("PI46-2") AndAlso l.Contains("30,000") AndAlso l.Contains("05-Mar-2026"))
        ' Each group's footer sums its own rows: 50,000 for BRA46, 7,000 for BRB46; the page total 57,000.
        Dim iA = lines.FindIndex(Function(l) l.Contains("Kode Barang :BRA46"))
        Dim iB = lines.FindIndex(Function(l) l.Contains("Kode Barang :BRB46"))
        ' BRA46's group header must come before BRB46's, which the order checks on the totals
        ' depend on.
        Assert.True(iA >= 0 AndAlso iB > iA, text)
        ' Pairs each line's index with its trimmed text; three lines start with Total: two group
        ' footers and the report total.
        Dim totals = lines.Select(Function(l, i) Tuple.Create(i, l.Trim())).Where(Function(t) t.Item2.StartsWith("Total")).ToList()
        Assert.Equal(3, totals.Count)
        ' The first Total falls between the two group headers and the second after BRB46's header,
        ' so each footer follows its own group.
        Assert.True(totals(0).Item1 > iA AndAlso totals(0).Item1 < iB AndAlso totals(1).Item1 > iB, text)
        ' The group footer shows the quantity with one decimal and the amount; the anchored
        ' pattern allows any spacing between them, and the report total shows only 57,000.
        Assert.Matches("^Total\s+5\.0\s+50,000$", totals(0).Item2)
        Assert.Matches("^Total\s+1\.0\s+7,000$", totals(1).Item2)
        Assert.Matches("^Total\s+57,000$", totals(2).Item2)
    End Sub

    ' The physical count's item picker takes the row the user points at: Enter picks the focused row (the grid does not
    ' move on first), and a double click on a row picks it and closes the picker with the program still running.
    <Fact>
    Public Sub ItemPickerTakesTheFocusedRowOnEnterAndTheDoubleClickedRow()
        App.LoginAsOwner()
        ' Both names share the prefix PILIH T23, so one search lists both items in the picker.
        TestDb.Exec("INSERT INTO msbarang (kodebarang, namabarang, satuan, HB, aktif, DLT) VALUES ('BR23A','PILIH T23 A','PCS',1000,'AKTIF','0'),('BR23B','PILIH T23 B','PCS',2000,'AKTIF','0')")
        ' Invokes a protected Control method such as OnKeyPress by reflection, raising the same
        ' events a real key or click would without a keyboard or mouse.
        Dim call_ = Sub(c As Control, name As String, arg As Object) GetType(Control).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {arg})
        Ui.Run(Sub() App.Main.BRHITUNGFISIK.PerformClick())
        Dim list = Find(Of TALDEDOR.FLISTHITUNGFISIK)()
        Ui.Run(Sub() list.brtambah.PerformClick())
        Dim ed = Find(Of TALDEDOR.FHITUNGFISIKEDIT)()
        Try
            For Each pick In {"BR23A", "BR23B"}
                Ui.Run(Sub()
                           ed.txtnmbarang.Text = "PILIH T23"
                           ' Enter (character 13) in the name box runs the search and opens the
                           ' item picker.
                           call_(ed.txtnmbarang, "OnKeyPress", New KeyPressEventArgs(ChrW(13)))
                       End Sub)
                Dim picker = Find(Of TALDEDOR.FLISTBARANGINTERNAL)()
                Assert.True(Listed(picker.GridView1, "KodeBarang", "BR23A"))
                Ui.Run(Sub()
                           Dim dgv = picker.GridControl1.DisplayGrid
                           If pick = "BR23A" Then
                               ' Both the KeyDown and the KeyPress of one Enter are sent, and the
                               ' picked name must still be row 0's, so neither step may move the
                               ' focus first.
                               call_(dgv, "OnKeyDown", New KeyEventArgs(Keys.Enter))
                               call_(dgv, "OnKeyPress", New KeyPressEventArgs(ChrW(13)))
                           Else
                               ' OnDoubleClick carries no coordinates, so the cursor is first
                               ' moved to the centre of row 1's first cell, BR23B's row, where a
                               ' handler that hit-tests the pointer will find it.
                               Dim r = dgv.GetCellDisplayRectangle(0, 1, False)
                               Cursor.Position = dgv.PointToScreen(New Drawing.Point(r.X + r.Width \ 2, r.Y + r.Height \ 2))
                               call_(dgv, "OnDoubleClick", EventArgs.Empty)
                           End If
                       End Sub)
                ' The picker must close once a row is picked, by either route.
                Assert.True(Gone(picker))
                Assert.Equal(If(pick = "BR23A", "PILIH T23 A", "PILIH T23 B"), Ui.Get(Function() ed.txtnmbarang.Text))
            Next
        Finally
            CloseForm(ed)
            CloseForm(list)
        End Try
    End Sub

    ' HUTANG AWAL's grid moves on to the next column on Enter (OptionsNavigation.EnterMoveNextColumn), posting the
    ' open editor and staying on its row.
    <Fact>
    Public Sub EnterPostsTheEditorAndMovesToTheNextColumnWhereTheGridAsksForIt()
        App.LoginAsOwner()
        ' The form opens modally from the ribbon, so it is fetched through RibbonDialog rather
        ' than as an MDI child.
        Dim f = RibbonDialog(Of TALDEDOR.FINPUTHUTANGAWAL)(Function(m) m.BRHUTANGAWAL)
        Try
            Ui.Run(Sub()
                       f.GridView1.AddNewRow()
                       f.GridView1.FocusedColumn = f.colNominal
                   End Sub)
            ' ShowEditor is retried on each poll, since the editor may not open on the first call;
            ' the loop ends once ActiveEditor exists.
            Assert.True(Ui.WaitUntil(Function()
                                         f.GridView1.ShowEditor()
                                         Return f.GridView1.ActiveEditor IsNot Nothing
                                     End Function, 10))
            Ui.Run(Sub()
                       f.GridView1.ActiveEditor.EditValue = 5000D
                       ' The value is only in the open editor, not yet in the row; Enter goes to
                       ' the display grid, whose handling must post it.
                       GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.GridControl1.DisplayGrid, {New KeyEventArgs(Keys.Enter)})
                   End Sub)
            ' The column after Nominal is the delete column, so focus landing there shows Enter
            ' moved one column on.
            Assert.True(Ui.WaitUntil(Function() f.GridView1.FocusedColumn Is f.colDelete, 10))
            Assert.Equal(5000D, Ui.Get(Function() CDec(f.GridView1.GetRowCellValue(0, f.colNominal))))
            ' The focus stays on row 0 rather than moving to another row.
            Assert.Equal(0, Ui.Get(Function() f.GridView1.FocusedRowHandle))
        Finally
            Ui.Run(Sub() f.Close())
        End Try
    End Sub

    ' HUTANG AWAL: a date typed into the Tanggal JT cell and confirmed with Enter is posted as typed.
    <Fact>
    Public Sub EnterPostsTheDateTypedIntoAGridCell()
        App.LoginAsOwner()
        Dim f = RibbonDialog(Of TALDEDOR.FINPUTHUTANGAWAL)(Function(m) m.BRHUTANGAWAL)
        Dim h As Integer
        Try
            Ui.Run(Sub()
                       f.GridView1.AddNewRow()
                       ' The new row's handle is kept to read the posted date after Enter.
                       h = f.GridView1.FocusedRowHandle
                       f.GridView1.FocusedColumn = f.colTanggalJT
                   End Sub)
            Assert.True(Ui.WaitUntil(Function()
                                         f.GridView1.ShowEditor()
                                         Return f.GridView1.ActiveEditor IsNot Nothing
                                     End Function, 10))
            Ui.Run(Sub()
                       ' The text goes straight into the mask box as typed; the expected result
                       ' below, 15 January 2027, means the day is read first.
                       DirectCast(f.GridView1.ActiveEditor, DevExpress.XtraEditors.TextEdit).MaskBox.Text = "15/01/2027"
                       GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.GridControl1.DisplayGrid, {New KeyEventArgs(Keys.Enter)})
                   End Sub)
            ' A VB date literal is month/day/year, so #1/15/2027# is 15 January 2027.
            Assert.Equal(#1/15/2027#, Ui.Get(Function() CDate(f.GridView1.GetRowCellValue(h, f.colTanggalJT))))
        Finally
            Ui.Run(Sub() f.Close())
        End Try
    End Sub

    ' PIUTANG AWAL: typing 80000 into the Nominal cell (not yet in edit) opens its editor with the first key kept,
    ' and Enter posts 80000. The keys go in as the message loop hands them on: WM_KEYDOWN, then WM_CHAR.
    <Fact>
    Public Sub FirstKeyTypedIntoAGridCellIsKept()
        App.LoginAsOwner()
        Dim f = RibbonDialog(Of TALDEDOR.FINPUTPIUTANGAWAL)(Function(m) m.BRPIUTANGAWAL)
        ' Sends WM_KEYDOWN (&H100) then WM_CHAR (&H102) through WndProc with the character code as
        ' wParam; for digits the character code equals the key code, so both messages name the
        ' same key.
        Dim type = Sub(c As Control, ch As Char)
                       For Each msg In {&H100, &H102}
                           GetType(Control).GetMethod("WndProc", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {Message.Create(c.Handle, msg, New IntPtr(AscW(ch)), IntPtr.Zero)})
                       Next
                   End Sub
        Dim h As Integer
        Try
            Ui.Run(Sub()
                       f.GridView1.AddNewRow()
                       h = f.GridView1.FocusedRowHandle
                       f.GridView1.FocusedColumn = f.colNominal
                   End Sub)
            ' Waits until the DataGridView's current cell belongs to colNominal, matched through
            ' the column Tag; ?. covers the moment with no current cell yet.
            Assert.True(Ui.WaitUntil(Function() f.GridControl1.DisplayGrid.CurrentCell?.OwningColumn.Tag Is f.colNominal, 10))
            ' The first key goes to the grid itself, with no editor open, so it must both open the
            ' editor and be kept in it.
            Ui.Run(Sub() type(f.GridControl1.DisplayGrid, "8"c))
            Assert.True(Ui.WaitUntil(Function() f.GridView1.ActiveEditor IsNot Nothing, 10))
            Ui.Run(Sub()
                       For Each ch In "0000"
                           ' The remaining four zeros go into the open editor's mask box, building
                           ' the text 80000.
                           type(DirectCast(f.GridView1.ActiveEditor, DevExpress.XtraEditors.TextEdit).MaskBox, ch)
                       Next
                       GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.GridControl1.DisplayGrid, {New KeyEventArgs(Keys.Enter)})
                   End Sub)
            ' 80000 comes only if the first 8 was kept; dropping it would leave 0000.
            Assert.Equal(80000D, Ui.Get(Function() CDec(f.GridView1.GetRowCellValue(h, f.colNominal))))
        Finally
            Ui.Run(Sub() f.Close())
        End Try
    End Sub

    ' The journal list's designer asks for 3-pixel rows; each row is still drawn one line of text high.
    <Fact>
    Public Sub JournalListRowsAreOneLineOfTextHigh()
        App.LoginAsOwner()
        ' One journal header row is seeded because All over no rows would pass without measuring
        ' anything.
        TestDb.Exec("INSERT INTO trjurnalheader (kodejurnal, tanggal, jurnal, tipe, subjek, kodepengguna, DLT) VALUES ('JU23A',NOW(),'JURNAL UMUM','JU','SUBJEK T23','U00001','0')")
        Ui.Run(Sub() App.Main.BRLISTJURNAL.PerformClick())
        Dim f = MdiChild(Of TALDEDOR.FLISTJURNAL)()
        Try
            Assert.True(Listed(f.GridView1, "KodeJurnal", "JU23A"))
            Ui.Run(Sub()
                       Dim dgv = f.GridControl1.DisplayGrid
                       ' Every row must be at least the font height plus 5 pixels tall, whatever
                       ' height the designer asked for.
                       Assert.True(dgv.Rows.Cast(Of DataGridViewRow)().All(Function(r) r.Height >= dgv.Font.Height + 5), "rows lower than their text")
                   End Sub)
        Finally
            Ui.Run(Sub() f.Close())
        End Try
    End Sub

    ' A list's print preview (EXCEL): Print writes the pages to the temp folder where no printer is installed, and
    ' Export writes the rows to the .xlsx file the user names.
    <Fact>
    Public Sub ListPreviewPrintsWithoutAPrinterAndExportsToExcel()
        App.LoginAsOwner()
        Ui.ClearMessages()
        TestDb.Exec("INSERT INTO mskategori (kodekategori, kategori, aktif) VALUES ('KG23','CETAK T23','AKTIF')")
        Ui.Run(Sub() App.Main.BRKATEGORI.PerformClick())
        Dim f = MdiChild(Of TALDEDOR.FLISTKATEGORI)()
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), "t23-kategori.xlsx")
        If IO.File.Exists(path) Then IO.File.Delete(path)
        ' The preview window is shown for this test only; Finally sets the flag back to True so
        ' the other tests keep it hidden.
        TextDocument.SuppressPreviewWindow = False
        Dim preview As Form = Nothing
        Try
            Ui.Run(Sub() f.brexport.PerformClick())
            ' Takes the most recently opened form captioned Print Preview.
            preview = Ui.Get(Function() Application.OpenForms.Cast(Of Form)().Last(Function(x) x.Text = "Print Preview"))
            ' Finds a toolbar item by its text on the preview's only ToolStrip; Single throws if
            ' the strip or the item is missing or repeated.
            Dim button = Function(caption As String) preview.Controls.OfType(Of ToolStrip)().Single().Items.Cast(Of ToolStripItem)().Single(Function(i) i.Text = caption)
            ' LastPrintedFile is reset so the file read below is the one this Print wrote;
            ' ReadAllText fails if none was written.
            TextDocument.LastPrintedFile = ""
            Ui.Run(Sub() button("Print").PerformClick())
            Assert.Empty(Ui.Messages)
            Assert.Contains("CETAK T23", IO.File.ReadAllText(TextDocument.LastPrintedFile))
            ' Export opens a save dialog, answered with the temp path deleted above.
            WithFileDialogAnswered(path, Sub() button("Export").PerformClick())
            Using wb As New XLWorkbook(path)
                Assert.Contains(wb.Worksheets.First().CellsUsed(), Function(c) c.GetString() = "CETAK T23")
            End Using
        Finally
            TextDocument.SuppressPreviewWindow = True
            Ui.Run(Sub()
                       ' preview stays Nothing if the test failed before the window was found, so
                       ' it is closed only when set.
                       If preview IsNot Nothing Then preview.Close()
                       f.Close()
                   End Sub)
        End Try
    End Sub
End Class
