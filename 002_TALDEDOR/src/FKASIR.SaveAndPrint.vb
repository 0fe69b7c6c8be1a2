' Saves the touchscreen cashier sale held in ListView1 as a paid sales invoice and a matching
' payment record, then prints a receipt and clears the screen. SimpanKasirLangsung reads the
' cashier cash account outside any transaction and opens the payment dialog. It then checks that
' the payment covers the total and that the period is open. Inside one MySQL transaction it writes
' the invoice header and details, posts FIFO stock, writes the payment header and rows, and closes
' any linked sales order before committing. CetakStrukKasir reloads the saved invoice from a view
' into the shared dttable for the receipt report, and product card clicks add items to the list.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Threading.Tasks
Imports System.Windows.Forms
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraLayout
Imports DevExpress.XtraNavBar
Imports MySql.Data.MySqlClient

Partial Friend Class FKASIR
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Every early return before BeginTransaction leaves the database untouched; after it, any
    ''' exception rolls back all inserts and the stored procedure call together, so invoice, stock
    ''' movement and payment are saved as one unit or not at all.
    ''' </summary>
    Private Sub SimpanKasirLangsung()
        If ListView1.Items.Count = 0 Then
            Koneksi.MsgBox("Belum ada item penjualan.", MsgBoxStyle.Information, "Kasir")
            txtnmbarang.Focus()
            Return
        End If

        ' The tax setup and header accounts are refreshed before the total is taken, so the amount
        ' offered for payment follows the latest settings.
        RefreshPpnConfigFromDb()
        IsiAkunHeader()
        Dim totalInvoiceDasar As Decimal = HitungTotalKasir()
        Dim pembayaranList As List(Of KasirSplitPaymentEntry) = Nothing
        Dim daftarPelanggan = AmbilDaftarPelangganKasir()
        ' When the customer list is Nothing or empty the sale is booked to C001 / UMUM; otherwise
        ' its first entry becomes the transaction customer.
        Dim kodePelangganTransaksi As String = "C001"
        Dim namaPelangganTransaksi As String = "UMUM"
        If daftarPelanggan IsNot Nothing AndAlso daftarPelanggan.Count > 0 Then
            kodePelangganTransaksi = daftarPelanggan(0).KodePelanggan
            namaPelangganTransaksi = daftarPelanggan(0).NamaPelanggan
        End If
        ' Starts from kodeakuntotal, and any failure during the lookup is swallowed, leaving that
        ' fallback code with an empty name so a missing setup never blocks the sale.
        Dim kasirDedicatedCode As String = kodeakuntotal
        Dim kasirDedicatedName As String = ""
        Try
            bukaDB()
            kasirDedicatedCode = AmbilSetupAkun("KASIR", "KODE AKUN TUNAI", kodeakuntotal, Nothing)
            Using cmdKas As New MySqlCommand("select namaakun from msakun where kodeakun=@kodeakun limit 1", sqlConnection)
                cmdKas.Parameters.AddWithValue("@kodeakun", kasirDedicatedCode)
                Dim resKas = cmdKas.ExecuteScalar()
                If resKas IsNot Nothing AndAlso Not IsDBNull(resKas) Then
                    kasirDedicatedName = Convert.ToString(resKas)
                End If
            End Using
        Catch
            ' Setup dedicated kasir bersifat opsional saat transaksi lama belum diinisialisasi.
        Finally
            ' Closing is wrapped on its own so an error there cannot escape the Finally and undo
            ' the optional nature of the lookup.
            Try
                TutupDB()
            Catch
            End Try
        End Try

        ' The customer code is passed for two separate parameters of the dialog; a cancelled
        ' dialog is expected to come back as Nothing or an empty list.
        pembayaranList = BukaFormPembayaranKasir(
            totalInvoiceDasar,
            kasirDedicatedCode,
            kasirDedicatedName,
            daftarPelanggan,
            kodePelangganTransaksi,
            kodePelangganTransaksi,
            namaPelangganTransaksi)

        If pembayaranList Is Nothing OrElse pembayaranList.Count = 0 Then Return
        ' The comparison uses the total from HitungTotalKasir, e.g. 100,000 tendered against
        ' 85,000 passes and 80,000 is refused; the transaction below may recompute
        ' totalInvoiceDasar afterwards.
        If HitungTotalPembayaran(pembayaranList) < totalInvoiceDasar Then
            Koneksi.MsgBox("Nominal bayar kurang dari total belanja.", MsgBoxStyle.Information, "Kasir")
            Return
        End If
        ' Checked with today's date because the inserts below stamp the invoice and payment with
        ' now() and curdate().
        If Not EnsureTransaksiPeriodeTerbuka(Date.Today, "Kasir") Then Return

        Dim kodeSi As String = ""
        Dim kodeSh As String = ""
        Dim kodeCustomer As String = kodePelangganTransaksi
        Dim kodeAkunBiayaKasir As String = ""
        Dim kodeAkunPotonganKasir As String = ""
        Dim totalInvoiceSetelahPajak As Decimal = 0D
        Dim totalPpnKasir As Decimal = 0D
        Dim trans As MySqlTransaction = Nothing

        Try
            bukaDB()
            trans = sqlConnection.BeginTransaction()
            ' Both document codes are generated through the open transaction, so they are read
            ' inside it and vanish with it on rollback.
            kodeSi = GenerateKodeSiBaru(trans)
            kodeSh = GenerateKodeShBaru(trans)
            ' The result is not kept; only the cost and discount accounts read next are used
            ' later.
            AmbilSetupAkun("KASIR", "KODE AKUN TUNAI", kodeakuntotal, trans)
            kodeAkunBiayaKasir = AmbilSetupAkun("PEMBAYARAN PIUTANG", "KODE AKUN BIAYA", "", trans)
            kodeAkunPotonganKasir = AmbilSetupAkun("PEMBAYARAN PIUTANG", "KODE AKUN POTONGAN", "", trans)

            ' Column 11 is the line total, 12 the Y/N tax flag and 13 receives the tax, e.g. an
            ' inclusive line of 111,000 whose tax comes back as 11,000 adds 100,000 to the base
            ' and 11,000 to the tax, while a non-flagged or exclusive line adds its full subtotal
            ' to the base.
            For i As Integer = 0 To ListView1.Items.Count - 1
                Dim subtotalDetail As Decimal = GetNilaiDecimal(ListView1.Items(i).SubItems(11).Text)
                Dim pajakDetail As Decimal = HitungPajakDetail(subtotalDetail, ListView1.Items(i).SubItems(12).Text)
                ' The computed tax is written back into the list because the detail insert later
                ' reads pajakdetail from column 13.
                ListView1.Items(i).SubItems(13).Text = pajakDetail.ToString("N2")
                totalPpnKasir += pajakDetail
                If IsPpnInclusive() AndAlso String.Equals(ListView1.Items(i).SubItems(12).Text, "Y", StringComparison.OrdinalIgnoreCase) Then
                    totalInvoiceSetelahPajak += subtotalDetail - pajakDetail
                Else
                    totalInvoiceSetelahPajak += subtotalDetail
                End If
            Next
            ' For inclusive lines this restores the original subtotal, while exclusive tax is
            ' added on top, e.g. 100,000 plus 11,000 gives 111,000; the payment header, payment
            ' rows and change all use this figure.
            totalInvoiceDasar = totalInvoiceSetelahPajak + totalPpnKasir

            ' The header is written as LUNAS with sales code SLS001, zero cost and today as due
            ' date; persenppn is stored as 0 when tax is disabled.
            Using cmd As New MySqlCommand("insert into trsiheader(kodesi, tanggalcreated, kodepelanggan, kodesales, status, biaya, tanggaledit, tanggalfaktur, tanggaljatuhtempo, kodeakunpajak, metodeppn, persenppn, kodeakunbiaya, kodeakuntotal, kodedivisi, keterangan) values(@kodesi, now(), @kodepelanggan, 'SLS001', 'LUNAS', 0, now(), now(), curdate(), @kodeakunpajak, @metodeppn, @persenppn, @kodeakunbiaya, @kodeakuntotal, @kodedivisi, @keterangan)", sqlConnection, trans)
                cmd.Parameters.AddWithValue("@kodesi", kodeSi)
                cmd.Parameters.AddWithValue("@kodepelanggan", kodeCustomer)
                cmd.Parameters.AddWithValue("@kodeakunpajak", kodeakunppn)
                cmd.Parameters.AddWithValue("@metodeppn", NormalizeMetodePpn(metodeppn, dasarppn))
                cmd.Parameters.AddWithValue("@persenppn", If(IsPpnDisabled(), 0D, dasarppn))
                cmd.Parameters.AddWithValue("@kodeakunbiaya", kodeakunbiaya)
                cmd.Parameters.AddWithValue("@kodeakuntotal", kodeakuntotal)
                cmd.Parameters.AddWithValue("@kodedivisi", Form1.DIVISI.Caption)
                cmd.Parameters.AddWithValue("@keterangan", "KASIR TOUCHSCREEN")
                cmd.ExecuteNonQuery()
            End Using

            ' Clears any detail rows already under the new code so the loop below starts from an
            ' empty set for this invoice.
            Using cmd As New MySqlCommand("delete from trsidetail where kodesi=@kodesi", sqlConnection, trans)
                cmd.Parameters.AddWithValue("@kodesi", kodeSi)
                cmd.ExecuteNonQuery()
            End Using

            For i As Integer = 0 To ListView1.Items.Count - 1
                ' The row ID joins item code, invoice code and position, e.g. item "B01" at index
                ' 2 of invoice "SI-9" gives "B01SI-9-2".
                Dim idDetail As String = ListView1.Items(i).SubItems(0).Text + kodeSi + "-" + CStr(i)
                Using cmd As New MySqlCommand("insert into trsidetail(kodesi, kodebarang, qty, satuan, hargasatuan, diskon1, diskon2, diskon3, potongan, hargatotal, PPN, pajakdetail, kodeakunpenjualan, kodeakunhpp, kodeakunpersediaan, konversi, hbkonversi, kodeakunpotongan, kodelokasi, ID) values(@kodesi, @kodebarang, @qty, @satuan, @hargasatuan, @diskon1, @diskon2, @diskon3, @potongan, @hargatotal, @ppn, @pajakdetail, @akunpenjualan, @akunhpp, @akunpersediaan, @konversi, @hbkonversi, @akunpotongan, @kodelokasi, @id)", sqlConnection, trans)
                    cmd.Parameters.AddWithValue("@kodesi", kodeSi)
                    cmd.Parameters.AddWithValue("@kodebarang", ListView1.Items(i).SubItems(0).Text)
                    cmd.Parameters.AddWithValue("@qty", GetNilaiDecimal(ListView1.Items(i).SubItems(4).Text))
                    cmd.Parameters.AddWithValue("@satuan", ListView1.Items(i).SubItems(5).Text)
                    cmd.Parameters.AddWithValue("@hargasatuan", GetNilaiDecimal(ListView1.Items(i).SubItems(6).Text))
                    cmd.Parameters.AddWithValue("@diskon1", GetNilaiDecimal(ListView1.Items(i).SubItems(7).Text))
                    cmd.Parameters.AddWithValue("@diskon2", GetNilaiDecimal(ListView1.Items(i).SubItems(8).Text))
                    cmd.Parameters.AddWithValue("@diskon3", GetNilaiDecimal(ListView1.Items(i).SubItems(9).Text))
                    cmd.Parameters.AddWithValue("@potongan", GetNilaiDecimal(ListView1.Items(i).SubItems(10).Text))
                    cmd.Parameters.AddWithValue("@hargatotal", GetNilaiDecimal(ListView1.Items(i).SubItems(11).Text))
                    cmd.Parameters.AddWithValue("@ppn", ListView1.Items(i).SubItems(12).Text)
                    cmd.Parameters.AddWithValue("@pajakdetail", GetNilaiDecimal(ListView1.Items(i).SubItems(13).Text))
                    cmd.Parameters.AddWithValue("@akunpenjualan", ListView1.Items(i).SubItems(14).Text)
                    cmd.Parameters.AddWithValue("@akunhpp", ListView1.Items(i).SubItems(15).Text)
                    cmd.Parameters.AddWithValue("@akunpersediaan", ListView1.Items(i).SubItems(16).Text)
                    cmd.Parameters.AddWithValue("@konversi", GetNilaiDecimal(ListView1.Items(i).SubItems(17).Text))
                    cmd.Parameters.AddWithValue("@hbkonversi", GetNilaiDecimal(ListView1.Items(i).SubItems(18).Text))
                    ' A blank discount account on the line falls back to the form-level
                    ' kodeakunpotongan, and a blank warehouse setting is stored as an empty
                    ' location.
                    cmd.Parameters.AddWithValue("@akunpotongan", If(String.IsNullOrWhiteSpace(ListView1.Items(i).SubItems(19).Text), kodeakunpotongan, ListView1.Items(i).SubItems(19).Text))
                    cmd.Parameters.AddWithValue("@kodelokasi", If(String.IsNullOrWhiteSpace(My.Settings.KasirGudangDefault), "", My.Settings.KasirGudangDefault))
                    cmd.Parameters.AddWithValue("@id", idDetail)
                    cmd.ExecuteNonQuery()
                End Using
            Next
            ' The sold items leave the stock (FIFO layers) the way the invoice editor posts them.
            Using cmd As New MySqlCommand("CALL sp_fifo_post_penjualan(@kodesi, @user)", sqlConnection, trans)
                ' Runs after all detail rows are inserted in the same transaction, so the
                ' procedure sees them and its stock changes roll back with them on failure.
                cmd.Parameters.AddWithValue("@kodesi", kodeSi)
                cmd.Parameters.AddWithValue("@user", Form1.KODE.Caption)
                cmd.ExecuteNonQuery()
            End Using

            ' subtotal and bayar are both the invoice total, not the amount tendered; the change
            ' is never stored.
            Using cmd As New MySqlCommand("insert into trshheader(kodesh, tanggal, tanggalcreated, tanggaledit, subtotal, biaya, potongan, bayar, kodeakun, denganbg, kodeakunpotongan, kodedivisi, keterangan) values(@kodesh, curdate(), now(), now(), @subtotal, 0, 0, @bayar, @kodeakun, '0', @kodeakunpotongan, @kodedivisi, @keterangan)", sqlConnection, trans)
                cmd.Parameters.AddWithValue("@kodesh", kodeSh)
                cmd.Parameters.AddWithValue("@subtotal", totalInvoiceDasar)
                cmd.Parameters.AddWithValue("@bayar", totalInvoiceDasar)
                cmd.Parameters.AddWithValue("@kodeakun", kodeAkunBiayaKasir)
                cmd.Parameters.AddWithValue("@kodeakunpotongan", kodeAkunPotonganKasir)
                cmd.Parameters.AddWithValue("@kodedivisi", Form1.DIVISI.Caption)
                cmd.Parameters.AddWithValue("@keterangan", "PEMBAYARAN KASIR " + kodeSi)
                cmd.ExecuteNonQuery()
            End Using

            Dim hasKodeAkunBayar As Boolean = False
            ' The column check runs on every save and selects one of the two insert statements
            ' below, so the same code works whether or not trshdetail has kodeakunbayar.
            Using cmdCheckKodeAkunBayar As New MySqlCommand("SELECT COUNT(*) FROM information_schema.columns WHERE table_schema = DATABASE() AND table_name='trshdetail' AND column_name='kodeakunbayar'", sqlConnection, trans)
                hasKodeAkunBayar = Convert.ToInt32(cmdCheckKodeAkunBayar.ExecuteScalar()) > 0
            End Using

            Dim sqlInsertPembayaran As String = If(
                hasKodeAkunBayar,
                "insert into trshdetail(kodesh, kodesi, tanggal, namapelanggan, totalfaktur, returan, totalbayar, potongan, bayar, kodeakun, kodeakunbayar, status, ID) values(@kodesh, @kodesi, curdate(), @namapelanggan, @totalfaktur, 0, @totalbayar, 0, @bayar, @kodeakun, @kodeakunbayar, 'LUNAS', @id)",
                "insert into trshdetail(kodesh, kodesi, tanggal, namapelanggan, totalfaktur, returan, totalbayar, potongan, bayar, kodeakun, status, ID) values(@kodesh, @kodesi, curdate(), @namapelanggan, @totalfaktur, 0, @totalbayar, 0, @bayar, @kodeakun, 'LUNAS', @id)")
            ' The rows pay at most what the invoice owes, in the order given; the excess is change.
            Dim sisaTagihan As Decimal = totalInvoiceDasar
            Using cmd As New MySqlCommand(sqlInsertPembayaran, sqlConnection, trans)
                For pembayaranIndex As Integer = 0 To pembayaranList.Count - 1
                    Dim pembayaranItem As KasirSplitPaymentEntry = pembayaranList(pembayaranIndex)
                    ' Example: total 150,000 with cash 100,000 then card 80,000 gives rows of
                    ' 100,000 and 50,000; any further entry gets 0 and is skipped.
                    Dim bayarBaris As Decimal = Math.Min(pembayaranItem.Nominal, sisaTagihan)
                    If bayarBaris <= 0D Then Continue For
                    sisaTagihan -= bayarBaris
                    cmd.Parameters.Clear()
                    cmd.Parameters.AddWithValue("@kodesh", kodeSh)
                    cmd.Parameters.AddWithValue("@kodesi", kodeSi)
                    cmd.Parameters.AddWithValue("@namapelanggan", namaPelangganTransaksi)
                    cmd.Parameters.AddWithValue("@totalfaktur", totalInvoiceDasar)
                    cmd.Parameters.AddWithValue("@totalbayar", bayarBaris)
                    cmd.Parameters.AddWithValue("@bayar", bayarBaris)
                    ' With kodeakunbayar present, kodeakun keeps the invoice total account and the
                    ' chosen account goes to kodeakunbayar; without it, the chosen account goes
                    ' into kodeakun.
                    cmd.Parameters.AddWithValue("@kodeakun", If(hasKodeAkunBayar, kodeakuntotal, pembayaranItem.KodeAkun))
                    If hasKodeAkunBayar Then
                        cmd.Parameters.AddWithValue("@kodeakunbayar", pembayaranItem.KodeAkun)
                    End If
                    ' The index is the entry's position in the list, so skipped entries leave gaps
                    ' in the IDs, e.g. suffixes -0 and -2.
                    cmd.Parameters.AddWithValue("@id", kodeSi + kodeSh + "-" + pembayaranIndex.ToString())
                    cmd.ExecuteNonQuery()
                Next
            End Using

            ' A sale started from a sales order marks that order FINISH and links it to the new
            ' invoice inside the same transaction.
            If Not String.IsNullOrWhiteSpace(kodeso) Then
                Using cmd As New MySqlCommand("update trsoheader set status='FINISH', kodesi=@kodesi where kodeso=@kodeso", sqlConnection, trans)
                    cmd.Parameters.AddWithValue("@kodesi", kodeSi)
                    cmd.Parameters.AddWithValue("@kodeso", kodeso)
                    cmd.ExecuteNonQuery()
                End Using
            End If

            ' Printing comes after the commit and CetakStrukKasir handles its own errors, so a
            ' printer failure leaves the sale saved; change is received minus final total, e.g.
            ' 200,000 - 185,000 = 15,000.
            trans.Commit()
            Dim totalDiterima As Decimal = HitungTotalPembayaran(pembayaranList)
            CetakStrukKasir(kodeSi, totalDiterima, totalDiterima - totalInvoiceDasar)
            ' The checkbox prints a second identical receipt.
            If CheckBox1.Checked = True Then
                CetakStrukKasir(kodeSi, totalDiterima, totalDiterima - totalInvoiceDasar)
            End If
            Koneksi.MsgBox("Transaksi tersimpan: " + kodeSi + vbCrLf + "Pembayaran: " + kodeSh, MsgBoxStyle.Information, "Kasir")
            ' The reset runs only on success, so after a failure the items stay on screen for
            ' another attempt.
            ResetKasirSetelahSimpan()

        Catch ex As Exception
            Try
                ' A rollback failure is swallowed so the original error message is still the one
                ' shown.
                If trans IsNot Nothing Then trans.Rollback()
            Catch
            End Try
            Koneksi.MsgBox("Gagal simpan kasir: " + ex.Message, MsgBoxStyle.Critical, "Kasir")
        Finally
            Try
                If trans IsNot Nothing Then
                    trans.Dispose()
                End If
            Catch
            End Try
            Try
                TutupDB()
            Catch
            End Try
        End Try
    End Sub
    ''' <summary>
    ''' kodeso is cleared first so the next sale cannot close the previous sales order; the subtotal
    ''' is recalculated on the empty list before the label is forced to "0".
    ''' </summary>
    Private Sub ResetKasirSetelahSimpan()
        kodeso = ""
        ListView1.Items.Clear()
        totalbayar = 0
        HitungSubtotalKasir(True)
        LBLSUBTOTAL.Text = "0"
        BersihDetail()
        txtnmbarang.Focus()
    End Sub

    ''' <summary>
    ''' The pending path clears the screen exactly as a completed sale does.
    ''' </summary>
    Friend Sub ResetKasirSetelahPending()
        ResetKasirSetelahSimpan()
    End Sub
    ''' <summary>
    ''' Reads the committed invoice back from vwinvoices3 on a newly opened connection, so the
    ''' receipt shows stored values rather than the on-screen list.
    ''' </summary>
    Private Sub CetakStrukKasir(kodeSi As String, bayar As Decimal, kembalian As Decimal)
        Try
            Koneksi.LoadPerusahaanDataForReport(namaperusahaan, alamatperusahaan, telp, email)
            bukaDB()
            Using ds As New DataSet()
                Using cmd As New MySqlCommand("select * from vwinvoices3 where kodesi=@kodesi", sqlConnection)
                    cmd.Parameters.AddWithValue("@kodesi", kodeSi)
                    Using da As New MySqlDataAdapter(cmd)
                        da.Fill(ds, "vwinvoices3")
                    End Using
                End Using
                ' Copied so the form-level dttable remains usable after the DataSet is disposed.
                dttable = ds.Tables("vwinvoices3").Copy()
            End Using
            Dim printkasir = New STRUK()
            Dim printer = New System.Drawing.Printing.PrinterSettings()
            printkasir.DataSource = dttable
            printkasir.DataMember = ""
            Dim printerStruk As String = My.Settings.KasirPrinterName
            ' The KasirPrinterName setting wins when it is not blank; otherwise the printer name
            ' of a new PrinterSettings object is used.
            printkasir.PrinterName = If(Not String.IsNullOrWhiteSpace(printerStruk), printerStruk, printer.PrinterName)
            Dim ppnDetail As Decimal = 0D
            ' The tax row takes the pajak value of the first row, or 0 when there are no rows or
            ' no such column.
            If dttable IsNot Nothing AndAlso dttable.Rows.Count > 0 AndAlso dttable.Columns.Contains("pajak") Then
                ppnDetail = Koneksi.ToDecimalSafe(dttable.Rows(0)("pajak"), 0D)
            End If
            printkasir.PaperKind = DevExpress.Drawing.Printing.DXPaperKind.Custom
            printkasir.RollPaper = True
            Dim ukuranStruk As String = My.Settings.UkuranStruk
            ' A blank paper size setting defaults to "80 MM".
            If String.IsNullOrWhiteSpace(ukuranStruk) Then ukuranStruk = "80 MM"
            printkasir.ConfigureUkuranStruk(ukuranStruk)
            printkasir.ConfigurePpnRow(ppnDetail)
            printkasir.namaperusahaan.Value = namaperusahaan
            printkasir.alamat.Value = alamatperusahaan
            printkasir.BAYAR.Value = bayar
            printkasir.status.Value = "TUNAI"
            printkasir.kasir.Value = Form1.NAMA.Caption
            printkasir.KEMBALIAN.Value = kembalian
            ' The values are set first and then hidden, so they reach the report without appearing
            ' as prompts to the cashier.
            printkasir.namaperusahaan.Visible = False
            printkasir.alamat.Visible = False
            printkasir.BAYAR.Visible = False
            printkasir.kasir.Visible = False
            printkasir.status.Visible = False
            printkasir.KEMBALIAN.Visible = False
            printkasir.CreateDocument(True)
            printkasir.Print()

        Catch ex As Exception
            ' Errors are shown in a popup and not rethrown, so the calling save still completes
            ' its message and reset.
            PopupHelper.Show(ex.Message)
        Finally
            Try
                TutupDB()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' ToString returns "code - name", so list controls holding these objects show both parts.
    ''' </summary>
    Private Class KasirAkunPembayaranOption
        Public Property KodeAkun As String
        Public Property NamaAkun As String

        Public ReadOnly Property DisplayText As String
            Get
                Return KodeAkun + " - " + NamaAkun
            End Get
        End Property

        Public Overrides Function ToString() As String
            Return DisplayText
        End Function
    End Class

    ''' <summary>
    ''' One tender line from the payment dialog; Nominal may exceed what is still owed, and the save
    ''' loop caps it.
    ''' </summary>
    Private Class KasirSplitPaymentEntry
        Public Property KodeAkun As String
        Public Property NamaAkun As String
        Public Property Nominal As Decimal
    End Class

    ''' <summary>
    ''' ToString returns only the name, so a list of customers shows names while the code travels
    ''' with the object.
    ''' </summary>
    Private Class KasirPelangganOption
        Public Property KodePelanggan As String
        Public Property NamaPelanggan As String

        Public Overrides Function ToString() As String
            Return NamaPelanggan
        End Function
    End Class

    ''' <summary>
    ''' Async so that Task.Delay keeps the orange highlight visible for 300 ms without freezing the
    ''' UI; each exit restores the original back color and sets the border to 0.
    ''' </summary>
    Private Async Sub ProdukKasirCard_Click(sender As Object, e As EventArgs)
        Dim card = TryCast(sender, Button)
        If card Is Nothing Then Return

        Dim originalBackColor As Color = card.BackColor
        card.BackColor = Color.FromArgb(255, 224, 178)
        card.FlatAppearance.BorderSize = 2
        card.FlatAppearance.BorderColor = Color.FromArgb(255, 111, 0)

        Dim kodeBarangKartu As String = Convert.ToString(card.Tag).Trim()
        Dim namaBarang As String = AmbilNamaBarangDariTextCard(card.Text)

        If kodeBarangKartu = "" Then
            Await Task.Delay(300)
            card.BackColor = originalBackColor
            card.FlatAppearance.BorderSize = 0
            Exit Sub
        End If

        ' The card's Tag code is tried first, and the name parsed from the card text is used only
        ' if that lookup fails; an empty Koneksi.kodebarang afterwards means neither found the
        ' item.
        If Not IsiDataByKodeBarang(kodeBarangKartu) AndAlso Not String.IsNullOrWhiteSpace(namaBarang) Then
            IsiDataByNamaBarang(namaBarang)
        End If

        If String.IsNullOrWhiteSpace(Koneksi.kodebarang) Then
            Koneksi.MsgBox("Data barang tidak ditemukan.", MsgBoxStyle.Information, "Kasir")
            Await Task.Delay(300)
            card.BackColor = originalBackColor
            card.FlatAppearance.BorderSize = 0
            Exit Sub
        End If

        CekQty()

        ' When CekQty raises this flag the item is not added to the list; the flag is cleared here
        ' so the next click starts fresh.
        If simpanKeOrderSaatStokKurang Then
            simpanKeOrderSaatStokKurang = False
            Await Task.Delay(300)
            card.BackColor = originalBackColor
            card.FlatAppearance.BorderSize = 0
            Exit Sub
        End If

        ' Bonus items are filled before the line is appended to the table.
        IsiBonus()
        IsiTabel()

        Await Task.Delay(300)
        card.BackColor = originalBackColor
        card.FlatAppearance.BorderSize = 0
    End Sub
End Class
