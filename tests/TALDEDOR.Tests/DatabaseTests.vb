' Job: the database that ships in 002_TALDEDOR/db: it loads, the program's start-up migrations run
' on it, the seeded OWNER password checks, the views compute from their tables, and the FIFO procedures that
' the program calls post and undo stock.
Public Class DatabaseTests

    ''' <summary>
    ''' Builds a document code from the prefix plus the first eight hex digits of a new GUID ("N"
    ''' format has no hyphens), upper-cased. For example, "SI" gives a ten-character code. Each run
    ''' then works on its own rows and does not collide with rows already in the database.
    ''' </summary>
    Private Shared Function NewCode(prefix As String) As String
        Return prefix & Guid.NewGuid().ToString("N").Substring(0, 8).ToUpperInvariant()
    End Function

    ''' <summary>
    ''' Runs a scalar query and reads both no result and SQL NULL as 0. This is why SUM over no
    ''' rows, or a lookup of an absent row, yields 0 instead of throwing, and the "row is gone"
    ''' checks rely on it.
    ''' </summary>
    Private Shared Function Num(sql As String, ParamArray args As Object()) As Decimal
        Dim v As Object = TestDb.Scalar(sql, args)
        Return If(v Is Nothing OrElse IsDBNull(v), 0D, Convert.ToDecimal(v))
    End Function

    ' Calls a FIFO procedure the way its callers do: CALL proc(@code, @user); the sales poster runs inside the
    ' caller's transaction (FPenjualanEdit.ApplyFifoPenjualanOnSave), the others on their own.
    Private Shared Sub CallFifo(proc As String, code As String, Optional inTransaction As Boolean = False)
        Using conn As New MySqlConnection(TestDb.ConnectionString)
            conn.Open()
            ' When inTransaction is False, tx stays Nothing and the CALL runs on its own. When a
            ' procedure raises an error, ExecuteNonQuery throws before Commit, so the transaction
            ' is never committed.
            Dim tx As MySqlTransaction = If(inTransaction, conn.BeginTransaction(), Nothing)
            ' Only the procedure name is concatenated; the code and user go in as parameters.
            ' Every FIFO procedure here is called with a document code and U00001, the seeded
            ' OWNER.
            Using cmd As New MySqlCommand("CALL " & proc & "(@code, @user)", conn, tx)
                cmd.Parameters.AddWithValue("@code", code)
                cmd.Parameters.AddWithValue("@user", "U00001")
                cmd.ExecuteNonQuery()
            End Using
            If tx IsNot Nothing Then tx.Commit()
        End Using
    End Sub

    ''' <summary>
    ''' Inserts an active, undeleted item counted in PCS and named "BARANG " plus its code. Each
    ''' test that needs stock adds its own fresh item, so its stock starts empty.
    ''' </summary>
    Private Shared Sub AddItem(kodebarang As String)
        TestDb.Exec("INSERT INTO msbarang (kodebarang, namabarang, satuan, aktif, DLT) VALUES (@p0, @p1, 'PCS', 'AKTIF', '0')",
                    kodebarang, "BARANG " & kodebarang)
    End Sub

    <Fact>
    Public Sub SchemaLoadsStartupMigrationsRunOnItAndOwnerPasswordIsChecked()
        ' Each test starts with this call, so it can run alone or in any order.
        Ui.Run(AddressOf TestDb.EnsureReady)
        ' More than 150 tables in the current schema is a coarse sign that the whole schema
        ' loaded.
        Assert.True(Num("SELECT COUNT(*) FROM information_schema.tables WHERE table_schema = DATABASE()") > 150)

        ' The views that RunStartupSchemaMigrations (re)creates, each in its own swallowed step: gone before,
        ' back after, so every step ran without an error against this schema.
        Dim views As String() = {"vwprheader", "vwtotalsi", "vwdsrakuntansipihaeder", "vwdsrakuntansisihaeder", "vwpembeliandetail",
                                 "vwtglexportjurnal", "vwdsrakuntansishn", "vwdsrakuntansiph", "vw_labarugi_hpp_psak"}
        ' Dropping each view first means the later lookup in information_schema can only pass if
        ' the migrations created it again.
        For Each v As String In views
            TestDb.Exec("DROP VIEW IF EXISTS " & v)
        Next
        ' With both rows removed first, the later count of exactly 2 shows that the migrations
        ' insert them.
        TestDb.Exec("DELETE FROM form_akses WHERE MODUL = 'PENGATURAN' AND FORM IN ('HUTANG AWAL', 'PIUTANG AWAL')")
        Ui.Run(Sub() TALDEDOR.Koneksi.RunStartupSchemaMigrations())
        For Each v As String In views
            ' Besides checking that the view exists, the SELECT makes MySQL resolve the view's
            ' definition. A view that names a missing table or column fails here with an
            ' exception.
            Assert.True(Num("SELECT COUNT(*) FROM information_schema.views WHERE table_schema = DATABASE() AND table_name = @p0", v) = 1, v & " not recreated")
            TestDb.Scalar("SELECT COUNT(*) FROM " & v)
        Next
        ' Views built on them work again; the table and rows the migrations add are there.
        TestDb.Scalar("SELECT COUNT(*) FROM vwprabukubesar")
        ' These two calls have no assert; an error raised by either view fails the test.
        TestDb.Scalar("SELECT COUNT(*) FROM vwlistpiutang")
        Assert.Equal(2D, Num("SELECT COUNT(*) FROM form_akses WHERE MODUL = 'PENGATURAN' AND FORM IN ('HUTANG AWAL', 'PIUTANG AWAL')"))
        Assert.Equal(1D, Num("SELECT COUNT(*) FROM information_schema.columns WHERE table_schema = DATABASE() AND table_name = 'msperusahaan' AND column_name = 'qtydecimalplaces'"))

        ' The seeded OWNER password is a bcrypt hash that Koneksi.VerifyPassword accepts for owner123 only.
        Dim stored As String = CStr(TestDb.Scalar("SELECT password FROM mspengguna WHERE kodepengguna = 'U00001' AND hakakses = 'OWNER'"))
        ' "$2y$" is the bcrypt prefix. VerifyPassword must handle this variant, not only "$2a$".
        Assert.StartsWith("$2y$", stored)
        Assert.True(TALDEDOR.Koneksi.VerifyPassword("owner123", stored))
        ' A password one character short of the right one, and an empty one, must both be refused.
        Assert.False(TALDEDOR.Koneksi.VerifyPassword("owner12", stored))
        Assert.False(TALDEDOR.Koneksi.VerifyPassword("", stored))
    End Sub

    <Fact>
    Public Sub SalesInvoiceShowsWithCustomerAndPaymentsAndReturnsLowerTheOpenBalance()
        Ui.Run(AddressOf TestDb.EnsureReady)
        Dim kodesi As String = NewCode("SI"), pelanggan As String = NewCode("C"), barang As String = NewCode("B")
        TestDb.Exec("INSERT INTO mspelanggan (kodepelanggan, namapelanggan, DLT) VALUES (@p0, 'TOKO DB SATU', '0')", pelanggan)
        AddItem(barang)
        ' The header carries a cost of 5000 on top of its lines. Its PPN method is INCLUSIVE, so
        ' tax is contained in the line totals.
        TestDb.Exec("INSERT INTO trsiheader (kodesi, kodepelanggan, tanggalfaktur, tanggaljatuhtempo, metodeppn, biaya, kodeakuntotal, status, DLT) " &
                    "VALUES (@p0, @p1, NOW(), NOW(), 'INCLUSIVE', 5000, '110201', 'KREDIT', '0')", kodesi, pelanggan)
        ' There are three lines. One costs 111000 with PPN, and its pajakdetail of 11000 is inside
        ' that amount. One costs 20000 without PPN. One costs 90000 but is marked deleted (DLT
        ' '1').
        TestDb.Exec("INSERT INTO trsidetail (ID, kodesi, kodebarang, qty, konversi, hargasatuan, hargatotal, PPN, pajakdetail, DLT) VALUES " &
                    "(@p1, @p0, @p2, 2, 1, 55500, 111000, 'Y', 11000, '0'), (@p3, @p0, @p2, 1, 1, 20000, 20000, 'N', 0, '0'), " &
                    "(@p4, @p0, @p2, 9, 1, 10000, 90000, 'N', 0, '1')", kodesi, kodesi & "-1", barang, kodesi & "-2", kodesi & "-3")

        ' Header with the customer's name; the deleted line left out; inclusive PPN split out of the lines.
        Assert.Equal("TOKO DB SATU", CStr(TestDb.Scalar("SELECT NamaPelanggan FROM vwsiheader WHERE kodesi = @p0", kodesi)))
        ' Subtotal = (111000 − 11000) + 20000 = 120000; the deleted line's 90000 is not counted.
        Assert.Equal(120000D, Num("SELECT subtotal FROM vwsiheader WHERE kodesi = @p0", kodesi))
        Assert.Equal(11000D, Num("SELECT pajak FROM vwsiheader WHERE kodesi = @p0", kodesi))
        ' Total = subtotal 120000 + tax 11000 + biaya 5000 = 136000.
        Assert.Equal(136000D, Num("SELECT total FROM vwsiheader WHERE kodesi = @p0", kodesi))
        ' Only the two undeleted lines appear in the invoice lines view.
        Assert.Equal(2D, Num("SELECT COUNT(*) FROM vwinvoices3 WHERE KODESI = @p0", kodesi))
        ' Before any payment or return, the open balance equals the invoice total.
        Assert.Equal(136000D, Num("SELECT Sisa FROM vwlistpiutang WHERE KodeSi = @p0", kodesi))

        ' A payment lowers the open balance.
        Dim kodesh As String = NewCode("SH")
        TestDb.Exec("INSERT INTO trshheader (kodesh, tanggal, kodeakun, DLT) VALUES (@p0, NOW(), '110201', '0')", kodesh)
        ' The detail row reuses the payment code as its ID; one payment line pays 36000 against
        ' the invoice.
        TestDb.Exec("INSERT INTO trshdetail (ID, kodesh, kodesi, namapelanggan, bayar, kodeakun, kodeakunbayar, DLT) VALUES (@p0, @p0, @p1, 'TOKO DB SATU', 36000, '110201', '110101', '0')", kodesh, kodesi)
        ' 136000 − 36000 = 100000.
        Assert.Equal(100000D, Num("SELECT Sisa FROM vwlistpiutang WHERE KodeSi = @p0", kodesi))
        Assert.Equal(36000D, Num("SELECT Bayar FROM vwlistpiutang WHERE KodeSi = @p0", kodesi))

        ' A return that cuts the invoice (potongfaktur Y) lowers it too; one that does not, does not.
        Dim kodesr As String = NewCode("SR"), kodesr2 As String = NewCode("SR")
        ' Two returns against the same invoice differ only in potongfaktur: "Y" for the first, "N"
        ' for the second.
        For Each r In {(kodesr, "Y"), (kodesr2, "N")}
            TestDb.Exec("INSERT INTO trsrheader (kodesr, kodesi, kodepelanggan, tanggalfaktur, metodeppn, potongfaktur, DLT) VALUES (@p0, @p1, @p2, NOW(), 'TANPA PPN', @p3, '0')",
                        r.Item1, kodesi, pelanggan, r.Item2)
            ' Each return has one line worth 20000, using the return code as its ID.
            TestDb.Exec("INSERT INTO trsrdetail (ID, kodesr, kodebarang, qty, konversi, hargasatuan, hargatotal, PPN, DLT) VALUES (@p0, @p0, @p1, 1, 1, 20000, 20000, 'N', '0')", r.Item1, barang)
        Next
        Assert.Equal("TOKO DB SATU", CStr(TestDb.Scalar("SELECT namapelanggan FROM vwsrheader WHERE kodesr = @p0", kodesr)))
        ' Only the "Y" return counts: 100000 − 20000 = 80000. Returan shows 20000, not 40000.
        Assert.Equal(80000D, Num("SELECT Sisa FROM vwlistpiutang WHERE KodeSi = @p0", kodesi))
        Assert.Equal(20000D, Num("SELECT Returan FROM vwlistpiutang WHERE KodeSi = @p0", kodesi))

        ' Paid in full, the invoice leaves the list of open invoices.
        TestDb.Exec("UPDATE trshdetail SET bayar = 116000 WHERE kodesh = @p0", kodesh)
        Assert.Equal(0D, Num("SELECT COUNT(*) FROM vwlistpiutang WHERE KodeSi = @p0", kodesi))
    End Sub

    <Fact>
    Public Sub PurchaseShowsWithSupplierAndPaymentsLowerTheOpenPayable()
        Ui.Run(AddressOf TestDb.EnsureReady)
        Dim kodepi As String = NewCode("PI"), supplier As String = NewCode("S"), barang As String = NewCode("B")
        TestDb.Exec("INSERT INTO mssupplier (kodesupplier, namasupplier, DLT) VALUES (@p0, 'PEMASOK DB', '0')", supplier)
        AddItem(barang)
        ' Biaya is entered as a negative amount, −2500, with no PPN.
        TestDb.Exec("INSERT INTO trpiheader (kodepi, kodeasli, kodesupplier, tanggalfaktur, tanggaljatuhtempo, metodeppn, biaya, kodeakuntotal, status, DLT) " &
                    "VALUES (@p0, 'F-1', @p1, NOW(), NOW(), 'TANPA PPN', -2500, '210101', 'KREDIT', '0')", kodepi, supplier)
        ' Two lines: 4 × 10000 = 40000 and 1 × 7500, which sum to 47500.
        TestDb.Exec("INSERT INTO trpidetail (kodepi, kodebarang, qty, konversi, hargasatuan, hargatotal, PPN, kodelokasi, DLT) VALUES " &
                    "(@p0, @p1, 4, 1, 10000, 40000, 'N', 'L0001', '0'), (@p0, @p1, 1, 1, 7500, 7500, 'N', 'L0001', '0')", kodepi, barang)

        Assert.Equal("PEMASOK DB", CStr(TestDb.Scalar("SELECT NamaSupplier FROM vwpiheader WHERE KodePi = @p0", kodepi)))
        ' The expected total of 50000 differs from the line sum of 47500 by the 2500 of biaya
        ' entered as −2500.
        Assert.Equal(50000D, Num("SELECT Total FROM vwpiheader WHERE KodePi = @p0", kodepi))
        ' Both purchase lines appear in the detail view carrying the supplier's name.
        Assert.Equal(2D, Num("SELECT COUNT(*) FROM vwpembeliandetail WHERE kodepi = @p0 AND namasupplier = 'PEMASOK DB'", kodepi))
        Assert.Equal(50000D, Num("SELECT sisa FROM vwlisthutang WHERE Kodepi = @p0", kodepi))

        Dim kodeph As String = NewCode("PH")
        TestDb.Exec("INSERT INTO trphheader (kodeph, tanggal, kodeakun, DLT) VALUES (@p0, NOW(), '110101', '0')", kodeph)
        TestDb.Exec("INSERT INTO trphdetail (kodeph, kodepi, namasupplier, bayar, kodeakun, DLT) VALUES (@p0, @p1, 'PEMASOK DB', 30000, '210101', '0')", kodeph, kodepi)
        ' 50000 − 30000 = 20000 still payable.
        Assert.Equal(20000D, Num("SELECT sisa FROM vwlisthutang WHERE Kodepi = @p0", kodepi))
        Assert.Equal(30000D, Num("SELECT bayardetail FROM vwpembayaranhutang WHERE kodeph = @p0 AND kodepi = @p1", kodeph, kodepi))

        ' A deleted payment line no longer counts; a deleted purchase leaves the views.
        TestDb.Exec("UPDATE trphdetail SET DLT = '1' WHERE kodeph = @p0", kodeph)
        ' Once its only payment line is marked deleted, the open payable is back to the full
        ' 50000.
        Assert.Equal(50000D, Num("SELECT sisa FROM vwlisthutang WHERE Kodepi = @p0", kodepi))
        TestDb.Exec("UPDATE trpiheader SET DLT = '1' WHERE kodepi = @p0", kodepi)
        ' Marking only the header as deleted removes the purchase from both views, even though its
        ' lines are still undeleted.
        Assert.Equal(0D, Num("SELECT COUNT(*) FROM vwpiheader WHERE KodePi = @p0", kodepi))
        Assert.Equal(0D, Num("SELECT COUNT(*) FROM vwlisthutang WHERE Kodepi = @p0", kodepi))
    End Sub

    <Fact>
    Public Sub StockViewsFollowTheFifoPostingsOfPurchaseAndSale()
        Ui.Run(AddressOf TestDb.EnsureReady)
        Dim kodepi As String = NewCode("PI"), kodesi As String = NewCode("SI"), barang As String = NewCode("B")
        AddItem(barang)
        TestDb.Exec("INSERT INTO trpiheader (kodepi, tanggalfaktur, metodeppn, status, DLT) VALUES (@p0, NOW(), 'TANPA PPN', 'KREDIT', '0')", kodepi)
        ' 2 DUS with konversi 12 are 24 base units. The total of 120000 makes the base-unit cost
        ' 120000 / 24 = 5000, which is the hargasatuan the HPP view is expected to show.
        TestDb.Exec("INSERT INTO trpidetail (kodepi, kodebarang, qty, satuan, konversi, hargasatuan, hargatotal, PPN, kodelokasi, DLT) " &
                    "VALUES (@p0, @p1, 2, 'DUS', 12, 60000, 120000, 'N', 'L0001', '0')", kodepi, barang)
        ' Stock reaches the views only through this posting; inserting the purchase rows alone
        ' does not post it.
        CallFifo("sp_fifo_post_pembelian", kodepi)

        ' The same 24 units must appear in every stock view and on the stock card.
        Assert.Equal(24D, Num("SELECT sisastock FROM vwbarang WHERE kodebarang = @p0", barang))
        Assert.Equal(24D, Num("SELECT QtyK FROM vwbarangjual2 WHERE KodeBarang = @p0 AND KodeLokasi = 'L0001'", barang))
        Assert.Equal(24D, Num("SELECT QtyK FROM vwpersediaanbaranghargabeli WHERE KodeBarang = @p0 AND KodeLokasi = 'L0001'", barang))
        Assert.Equal(24D, Num("SELECT QtyIn FROM vwlaporankartustock WHERE kodebarang = @p0 AND kodetransaksi = @p1", barang, kodepi))
        Assert.Equal(5000D, Num("SELECT hargasatuan FROM vw_hitung_hpp WHERE kodebarang = @p0 AND KodeTransaksi = @p1", barang, kodepi))
        ' The FIFO balance holds the full value of 120000 for the 24 units at this location.
        Assert.Equal(120000D, Num("SELECT nilai_saldo FROM msstok_saldo_fifo WHERE kodebarang = @p0 AND kodelokasi = 'L0001'", barang))

        TestDb.Exec("INSERT INTO trsiheader (kodesi, tanggalfaktur, kodepelanggan, metodeppn, status, DLT) VALUES (@p0, NOW(), 'P00001', 'TANPA PPN', 'LUNAS', '0')", kodesi)
        ' 5 PCS at konversi 1 and 7000 each, so the line total is 35000.
        TestDb.Exec("INSERT INTO trsidetail (ID, kodesi, kodebarang, qty, satuan, konversi, hargasatuan, hargatotal, PPN, kodelokasi, DLT) " &
                    "VALUES (@p1, @p0, @p2, 5, 'PCS', 1, 7000, 35000, 'N', 'L0001', '0')", kodesi, kodesi & "-1", barang)
        CallFifo("sp_fifo_post_penjualan", kodesi, inTransaction:=True)

        ' 24 − 5 = 19 left, both in the item view and in the FIFO balance.
        Assert.Equal(19D, Num("SELECT sisastock FROM vwbarang WHERE kodebarang = @p0", barang))
        Assert.Equal(5D, Num("SELECT QtyOut FROM vwlaporankartustock WHERE kodebarang = @p0 AND kodetransaksi = @p1", barang, kodesi))
        Assert.Equal(19D, Num("SELECT qty_saldo FROM msstok_saldo_fifo WHERE kodebarang = @p0 AND kodelokasi = 'L0001'", barang))
        ' The sale's cost per sold unit lands on its line and in the sales-detail view.
        Assert.Equal(5000D, Num("SELECT hpp FROM vwpenjualandetail WHERE kodesi = @p0", kodesi))
        ' Profit = 35000 − 5 × 5000 HPP = 10000.
        Assert.Equal(10000D, Num("SELECT Laba FROM vwpenjualandetail WHERE kodesi = @p0", kodesi))
    End Sub

    <Fact>
    Public Sub JournalLinesAndInvoicesReachTheLedgerViews()
        Ui.Run(AddressOf TestDb.EnsureReady)
        Dim kodejurnal As String = NewCode("JU"), kodesi As String = NewCode("SI"), pelanggan As String = NewCode("C")
        ' Both balances are read first because other rows already post to these accounts. The
        ' later checks compare against these starting values plus the change, not against fixed
        ' totals.
        Dim kasBefore As Decimal = Num("SELECT Saldo FROM vwneraca WHERE kodeakun = '110101'")
        Dim modalBefore As Decimal = Num("SELECT Saldo FROM vwneraca WHERE kodeakun = '310101'")

        TestDb.Exec("INSERT INTO trjurnalheader (kodejurnal, tanggal, jurnal, tipe, subjek, keterangan, kodepengguna, DLT) VALUES (@p0, NOW(), 'JURNAL UMUM', 'UMUM', 'SETORAN MODAL DB', 'MODAL AWAL', 'U00001', '0')", kodejurnal)
        ' A balanced entry: 750000 debit to 110101 and 750000 credit to 310101, with detail IDs
        ' built from the journal code.
        TestDb.Exec("INSERT INTO trjurnaldetail (ID, kodejurnal, kodeakun, D, K, DLT) VALUES (@p1, @p0, '110101', 750000, 0, '0'), (@p2, @p0, '310101', 0, 750000, '0')",
                    kodejurnal, kodejurnal & "-1", kodejurnal & "-2")
        Assert.Equal(750000D, Num("SELECT Debet FROM vwjurnalheader WHERE KodeJurnal = @p0", kodejurnal))
        ' The ledger view's objek carries the journal header's subjek.
        Assert.Equal("SETORAN MODAL DB", CStr(TestDb.Scalar("SELECT objek FROM vwprabukubesar WHERE kodeph = @p0 AND kodeakun = '110101'", kodejurnal)))
        Assert.Equal(750000D, Num("SELECT D FROM vwprabukubesar WHERE kodeph = @p0 AND kodeakun = '110101'", kodejurnal))
        Assert.Equal(750000D, Num("SELECT K FROM vwprabukubesar WHERE kodeph = @p0 AND kodeakun = '310101'", kodejurnal))
        ' The cash account's balance rises by the debit. The credited account's Saldo falls by the
        ' same 750000, so this view treats Saldo as debit minus credit for both accounts.
        Assert.Equal(kasBefore + 750000D, Num("SELECT Saldo FROM vwneraca WHERE kodeakun = '110101'"))
        Assert.Equal(modalBefore - 750000D, Num("SELECT Saldo FROM vwneraca WHERE kodeakun = '310101'"))
        Assert.Equal("KAS", CStr(TestDb.Scalar("SELECT namaakun FROM vwakunjurnalbfexport WHERE kodeph = @p0 AND kodeakun = '110101'", kodejurnal)))

        ' An invoice posts receivable against sales and tax; its lines balance and carry the customer's name.
        TestDb.Exec("INSERT INTO mspelanggan (kodepelanggan, namapelanggan, DLT) VALUES (@p0, 'TOKO BUKU BESAR', '0')", pelanggan)
        TestDb.Exec("INSERT INTO trsiheader (kodesi, kodepelanggan, tanggalfaktur, metodeppn, kodeakuntotal, kodeakunpajak, status, DLT) VALUES (@p0, @p1, NOW(), 'INCLUSIVE', '110201', '210201', 'KREDIT', '0')", kodesi, pelanggan)
        ' One line of 111000 including 11000 tax, with its own sales, discount, HPP and inventory
        ' accounts. Item code 'X' has no item row in this test, so the ledger lines here come from
        ' the invoice's own rows.
        TestDb.Exec("INSERT INTO trsidetail (ID, kodesi, kodebarang, qty, konversi, hargasatuan, hargatotal, PPN, pajakdetail, kodeakunpenjualan, kodeakunpotongan, kodeakunhpp, kodeakunpersediaan, DLT) " &
                    "VALUES (@p1, @p0, 'X', 1, 1, 111000, 111000, 'Y', 11000, '410101', '410103', '510101', '110301', '0')", kodesi, kodesi & "-1")
        ' Receivable is debited with the full 111000. Sales are credited 111000 − 11000 = 100000,
        ' and the tax account 11000.
        Assert.Equal(111000D, Num("SELECT SUM(D) FROM vwprabukubesar WHERE kodeph = @p0 AND kodeakun = '110201'", kodesi))
        Assert.Equal(100000D, Num("SELECT SUM(K) FROM vwprabukubesar WHERE kodeph = @p0 AND kodeakun = '410101'", kodesi))
        Assert.Equal(11000D, Num("SELECT SUM(K) FROM vwprabukubesar WHERE kodeph = @p0 AND kodeakun = '210201'", kodesi))
        ' Debits minus credits over all the invoice's ledger lines must be exactly 0.
        Assert.Equal(0D, Num("SELECT SUM(D) - SUM(K) FROM vwprabukubesar WHERE kodeph = @p0", kodesi))
        Assert.Equal("TOKO BUKU BESAR", CStr(TestDb.Scalar("SELECT MAX(objek) FROM vwprabukubesar WHERE kodeph = @p0", kodesi)))

        ' A deleted journal leaves the ledger.
        TestDb.Exec("UPDATE trjurnalheader SET DLT = '1' WHERE kodejurnal = @p0", kodejurnal)
        ' Marking the journal header deleted removes its lines from the ledger. Cash returns to
        ' its starting balance even though the detail rows are untouched.
        Assert.Equal(0D, Num("SELECT COUNT(*) FROM vwprabukubesar WHERE kodeph = @p0", kodejurnal))
        Assert.Equal(kasBefore, Num("SELECT Saldo FROM vwneraca WHERE kodeakun = '110101'"))
    End Sub

    <Fact>
    Public Sub FifoDeleteProceduresUndoTheDocumentTheyAreGiven()
        Ui.Run(AddressOf TestDb.EnsureReady)
        Dim barang As String = NewCode("B"), kodepi As String = NewCode("PI"), kodesi As String = NewCode("SI")
        Dim kodepr As String = NewCode("PR"), kodesr As String = NewCode("SR")
        AddItem(barang)
        ' Remaining quantity across this purchase's FIFO layers.
        Dim layerSisa As Func(Of Decimal) = Function() Num("SELECT SUM(qty_sisa) FROM trfifo_layer WHERE source_type = 'PEMBELIAN' AND source_no = @p0", kodepi)
        ' Counts a document's rows in the consumption table plus the movement table, matched on
        ' the type and number it is given.
        Dim rows As Func(Of String, String, Decimal) =
            Function(typ, no) Num("SELECT (SELECT COUNT(*) FROM trfifo_consumption WHERE out_type = @p0 AND out_no = @p1) + " &
                                  "(SELECT COUNT(*) FROM trstock_movement WHERE transaksi_type = @p0 AND transaksi_no = @p1)", typ, no)

        ' Purchase 10 at 1000, sale 3, purchase return 2, sales return 1.
        TestDb.Exec("INSERT INTO trpiheader (kodepi, tanggalfaktur, metodeppn, status, DLT) VALUES (@p0, NOW(), 'TANPA PPN', 'KREDIT', '0')", kodepi)
        TestDb.Exec("INSERT INTO trpidetail (kodepi, kodebarang, qty, konversi, hargasatuan, hargatotal, PPN, kodelokasi, DLT) VALUES (@p0, @p1, 10, 1, 1000, 10000, 'N', 'L0001', '0')", kodepi, barang)
        ' Each document is posted right after it is written. The later ones consume from, or
        ' return to, this purchase's layer.
        CallFifo("sp_fifo_post_pembelian", kodepi)
        TestDb.Exec("INSERT INTO trsiheader (kodesi, tanggalfaktur, kodepelanggan, metodeppn, status, DLT) VALUES (@p0, NOW(), 'P00001', 'TANPA PPN', 'LUNAS', '0')", kodesi)
        TestDb.Exec("INSERT INTO trsidetail (ID, kodesi, kodebarang, qty, konversi, hargasatuan, hargatotal, PPN, kodelokasi, DLT) VALUES (@p1, @p0, @p2, 3, 1, 1500, 4500, 'N', 'L0001', '0')", kodesi, kodesi & "-1", barang)
        CallFifo("sp_fifo_post_penjualan", kodesi, inTransaction:=True)
        TestDb.Exec("INSERT INTO trprheader (kodepr, tanggalfaktur, DLT) VALUES (@p0, NOW(), '0')", kodepr)
        TestDb.Exec("INSERT INTO trprdetail (ID, kodepr, kodebarang, qty, konversi, hargasatuan, hargatotal, PPN, kodelokasi, DLT) VALUES (@p0, @p0, @p1, 2, 1, 1000, 2000, 'N', 'L0001', '0')", kodepr, barang)
        CallFifo("sp_fifo_post_retur_pembelian", kodepr)
        TestDb.Exec("INSERT INTO trsrheader (kodesr, kodesi, kodepelanggan, tanggalfaktur, metodeppn, DLT) VALUES (@p0, @p1, 'P00001', NOW(), 'TANPA PPN', '0')", kodesr, kodesi)
        TestDb.Exec("INSERT INTO trsrdetail (ID, kodesr, kodebarang, qty, konversi, hargasatuan, hargatotal, PPN, kodelokasi, DLT) VALUES (@p0, @p0, @p1, 1, 1, 1500, 1500, 'N', 'L0001', '0')", kodesr, barang)
        CallFifo("sp_fifo_post_retur_penjualan", kodesr)

        ' 10 − 3 sold − 2 returned to the supplier = 5. The sales return does not refill this
        ' layer, otherwise the result would be 6.
        Assert.Equal(5D, layerSisa())
        ' The sale leaves two rows in total across consumption and movement, and so does the
        ' purchase return.
        Assert.Equal(2D, rows("PENJUALAN", kodesi))
        Assert.Equal(2D, rows("RETUR_BELI", kodepr))
        ' The sales return leaves a single row in total across the two tables.
        Assert.Equal(1D, rows("RETUR_JUAL", kodesr))
        ' The returned unit's new layer is costed at the 1000 that the sale consumed, not at the
        ' selling price of 1500.
        Assert.Equal(1000D, Num("SELECT hpp_unit FROM trfifo_layer WHERE source_type = 'RETUR_JUAL' AND source_no = @p0", kodesr))
        ' On-hand quantity: 10 − 3 − 2 + 1 = 6.
        Assert.Equal(6D, Num("SELECT qty_saldo FROM msstok_saldo_fifo WHERE kodebarang = @p0 AND kodelokasi = 'L0001'", barang))

        ' A purchase whose layer a sale used cannot be deleted; nothing of it goes.
        Dim refused As Exception = Record.Exception(Sub() CallFifo("sp_fifo_delete_pembelian", kodepi))
        ' The refusal surfaces as an exception whose message contains "sudah terpakai".
        Assert.NotNull(refused)
        Assert.Contains("sudah terpakai", refused.Message)
        ' After the refusal, the header and the layer quantity are unchanged.
        Assert.Equal(1D, Num("SELECT COUNT(*) FROM trpiheader WHERE kodepi = @p0", kodepi))
        Assert.Equal(5D, layerSisa())

        ' Each delete takes its consumption and movements and gives the layers their qty back.
        CallFifo("sp_fifo_delete_penjualan", kodesi)
        Assert.Equal(0D, rows("PENJUALAN", kodesi))
        ' The 3 units the sale consumed go back to the purchase layer: 5 + 3 = 8.
        Assert.Equal(8D, layerSisa())
        ' Deleting also removes the document's own header and detail rows, not only its stock
        ' rows.
        Assert.Equal(0D, Num("SELECT COUNT(*) FROM trsiheader WHERE kodesi = @p0", kodesi) + Num("SELECT COUNT(*) FROM trsidetail WHERE kodesi = @p0", kodesi))

        CallFifo("sp_fifo_delete_retur_pembelian", kodepr)
        Assert.Equal(0D, rows("RETUR_BELI", kodepr))
        ' 8 + 2 = 10, so the layer is whole again and its status is back to OPEN.
        Assert.Equal(10D, layerSisa())
        Assert.Equal("OPEN", CStr(TestDb.Scalar("SELECT status_layer FROM trfifo_layer WHERE source_type = 'PEMBELIAN' AND source_no = @p0", kodepi)))
        Assert.Equal(0D, Num("SELECT COUNT(*) FROM trprheader WHERE kodepr = @p0", kodepr))

        ' Removing the sales return deletes the layer it created, not just its movements.
        CallFifo("sp_fifo_delete_retur_penjualan", kodesr)
        Assert.Equal(0D, rows("RETUR_JUAL", kodesr))
        Assert.Equal(0D, Num("SELECT COUNT(*) FROM trfifo_layer WHERE source_type = 'RETUR_JUAL' AND source_no = @p0", kodesr))
        Assert.Equal(0D, Num("SELECT COUNT(*) FROM trsrheader WHERE kodesr = @p0", kodesr))

        ' The same purchase delete that was refused now succeeds, because no sale consumes its
        ' layer any longer. This is why it comes last.
        CallFifo("sp_fifo_delete_pembelian", kodepi)
        Assert.Equal(0D, rows("PEMBELIAN", kodepi))
        ' No FIFO layer of this item is left, including the one the sales return made.
        Assert.Equal(0D, Num("SELECT COUNT(*) FROM trfifo_layer WHERE kodebarang = @p0", barang))
        Assert.Equal(0D, Num("SELECT COUNT(*) FROM trpidetail WHERE kodepi = @p0", kodepi))
        ' Traced balance: 6, then +3 after the sale is deleted (9), +2 after the purchase return
        ' (11), −1 after the sales return (10), and −10 after the purchase, leaving 0.
        Assert.Equal(0D, Num("SELECT qty_saldo FROM msstok_saldo_fifo WHERE kodebarang = @p0 AND kodelokasi = 'L0001'", barang))
    End Sub
End Class
