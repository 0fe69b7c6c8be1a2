' Drives the cashier form's item entry and prepares payment data. Keystrokes in the name, quantity
' and price boxes go through ProsesEnterInputItem, which opens the item lookup, adds a new item,
' or changes the quantity of a previously entered code. Cart rows live in ListView1 with a fixed
' sub-item layout: quantity at 4, unit at 5, price at 6, three cascading discount percentages at
' 7–9, line total at 11, then tax and account codes. IsiTabel and IsiTabelQty merge into or append
' to that list, recalculate the subtotal and reset the entry fields through BersihDetail. CekQty
' runs before insertion and may divert the item to an order, reporting this through the shared
' simpanKeOrderSaatStokKurang flag. Helpers build sequential document codes, read account setup
' and load account and customer lists for the payment dialog, whose rows come back as
' KasirSplitPaymentEntry items.
Imports MySql.Data.MySqlClient
Imports System.Globalization

Partial Class FKASIR
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Shows the pending list modally and loads the chosen record into the form; the F5 key in
    ''' txtnmbarang_KeyDown runs the same steps.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button6.Click
        ' The list may be open from the ribbon (the same default instance): dispose of it so it can be shown as a dialog.
        If FLISTPENDING.MdiParent IsNot Nothing Then FLISTPENDING.Dispose()
        FLISTPENDING.SetReferensiKasir(Me)
        ' The form instance keeps this field between showings, so it is cleared first; otherwise a
        ' dialog closed without a choice could reload the previous pick.
        FLISTPENDING._kodeSoTerpilih = ""
        FLISTPENDING.ShowDialog()

        If String.IsNullOrWhiteSpace(FLISTPENDING._kodeSoTerpilih) Then
            Exit Sub
        End If

        kodeso = FLISTPENDING._kodeSoTerpilih
        DataRecord(FLISTPENDING._kodeSoTerpilih)
        Me.Focus()
    End Sub

    ''' <summary>
    ''' Refuses an empty cart, then hands the current payable total to FSIMPANPENDING before showing
    ''' it modally; F4 does the same.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button5.Click
        If ListView1.Items.Count = 0 Then
            MsgBox("Belum ada item penjualan.", MsgBoxStyle.Information, "Kasir")
            txtnmbarang.Focus()
            Exit Sub
        End If
        FSIMPANPENDING.SetReferensiKasir(Me, AmbilTotalBayarKasir())
        FSIMPANPENDING.ShowDialog()
    End Sub

    ''' <summary>
    ''' Adds the entered item to the cart, or merges it into an existing row with the same code and
    ''' unit, then refreshes the subtotal and clears the entry fields. It does nothing while the
    ''' name label is blank, which is also what happens after CekQty has cleared the fields.
    ''' </summary>
    Public Sub IsiTabel()
        If LBLNAMBARANG.Text = "" Then Exit Sub

        Dim diskonKhusus As Decimal = 0D
        ' If the setting does not parse, TryParse leaves diskonKhusus at 0, so no special discount
        ' is applied.
        Decimal.TryParse(My.Settings.KasirDiskonKhusus, NumberStyles.Number, CultureInfo.InvariantCulture, diskonKhusus)
        ' Only an untouched first discount is replaced, so a discount the user typed is kept.
        If diskonKhusus > 0D AndAlso GetNilaiDecimal(txtdiskon1.Text) = 0D Then
            txtdiskon1.Text = diskonKhusus.ToString("0.##")
        End If

        ' Account codes and tax values are refreshed before either branch, because a new row
        ' stores PPN, pajak_detail and the account codes.
        IsiAkunBarang()
        HitungPajakDetailInput()

        For i = 0 To ListView1.Items.Count - 1
            With ListView1.Items(i)
                ' A match needs both the code and the unit, so the same item sold in another unit
                ' gets its own row.
                If .Text = UCase(kodebarang) AndAlso .SubItems(5).Text = cbosatuan.Text Then
                    ' Merging adds the entered quantity to the row's quantity and keeps the row's
                    ' own price and discounts. For example, a row quantity of 3 plus an entered 2
                    ' gives 5.
                    .SubItems(4).Text = CDec(txtqty.Text) + CDec(.SubItems(4).Text)
                    Dim v_hitung As Decimal
                    v_hitung = CDec(.SubItems(4).Text) * CDec(.SubItems(6).Text)
                    Dim diskonPersen1 As Decimal = GetNilaiDecimal(.SubItems(7).Text)
                    Dim diskonPersen2 As Decimal = GetNilaiDecimal(.SubItems(8).Text)
                    Dim diskonPersen3 As Decimal = GetNilaiDecimal(.SubItems(9).Text)
                    ' Discounts cascade, each applied to what remains. For example, 2 × 50,000 =
                    ' 100,000; 10% takes 10,000; 5% of 90,000 takes 4,500; 0% takes nothing, so
                    ' the line total is 85,500.
                    Dim nominalD1 As Decimal = v_hitung * diskonPersen1 / 100
                    Dim nominalD2 As Decimal = (v_hitung - nominalD1) * diskonPersen2 / 100
                    Dim nominalD3 As Decimal = (v_hitung - nominalD1 - nominalD2) * diskonPersen3 / 100
                    .SubItems(11).Text = v_hitung - nominalD1 - nominalD2 - nominalD3
                    ' The merged row is redrawn in the cart panel by index and the subtotal is
                    ' recalculated. The method then returns, so no new row is added.
                    UpdateKeranjangPanelByIndex(i, Nothing)
                    HitungSubtotalKasir(False)
                    BersihDetail()
                    Exit Sub
                End If
            End With
        Next

        ' Sub-items are appended in a fixed order because other code reads them by index; adding
        ' or reordering one shifts every later index. The line total is taken from txttotal as
        ' shown, not recomputed here.
        Dim i1 As ListViewItem
        i1 = New ListViewItem
        i1.Text = kodebarang
        i1.SubItems.Add(LBLNAMBARANG.Text) 'sub item 1
        i1.SubItems.Add("1")   'sub item 2
        i1.SubItems.Add("0")  'sub item 3
        i1.SubItems.Add(txtqty.Text) 'sub item 4
        i1.SubItems.Add(cbosatuan.Text)
        ' A zero price only raises a message; the row is still added with that price.
        If CDec(txtharga.Text) = 0 Then
            MsgBox("Terdapat Harga Jual 0, Scan Kembali", vbAbortRetryIgnore + vbYesNo, "Konfirmasi")
            i1.SubItems.Add(txtharga.Text)
        Else
            i1.SubItems.Add(txtharga.Text)
        End If


        i1.SubItems.Add(txtdiskon1.Text) 'sub item 7
        i1.SubItems.Add(txtdiskon2.Text) 'sub item 8
        i1.SubItems.Add(txtdiskon3.Text) 'sub item 9
        i1.SubItems.Add(0) 'sub item 10
        i1.SubItems.Add(txttotal.Text) 'sub item 11
        i1.SubItems.Add(PPN) 'sub item 12
        i1.SubItems.Add(pajak_detail) 'sub item 13
        i1.SubItems.Add(kodeakunpenjualan) 'sub item 14
        i1.SubItems.Add(kodeakunhpp) 'sub item 15
        i1.SubItems.Add(kodeakunpersediaan) 'sub item 16
        i1.SubItems.Add(konversi) 'sub item 17
        i1.SubItems.Add(hbkonversi) 'sub item 18
        i1.SubItems.Add(kodeakunpotongan)
        ListView1.Items.Add(i1)
        BersihDetail()
        HitungSubtotalKasir(True)
    End Sub
    ''' <summary>
    ''' Used when txtkodesebelumnya holds an earlier code. The entered quantity replaces the
    ''' matching row's quantity instead of adding to it, so a row of 3 with 5 entered becomes 5, not
    ''' 8. The discounts come from the entry boxes rather than from the row.
    ''' </summary>
    Public Sub IsiTabelQty()
        ' Stock is checked here rather than by the caller; if the item went to an order, the flag
        ' is reset and nothing is added.
        CekQty()
        If simpanKeOrderSaatStokKurang Then
            simpanKeOrderSaatStokKurang = False
            Exit Sub
        End If
        If LBLNAMBARANG.Text = "" Then Exit Sub
        IsiAkunBarang()
        HitungPajakDetailInput()
        For i = 0 To ListView1.Items.Count - 1
            With ListView1.Items(i)
                If .Text = UCase(txtkodesebelumnya.Text) AndAlso .SubItems(5).Text = cbosatuan.Text Then
                    .SubItems(4).Text = CDec(txtqty.Text)
                    Dim v_hitung As Decimal
                    v_hitung = CDec(.SubItems(4).Text) * CDec(.SubItems(6).Text)
                    ' CDec raises InvalidCastException on empty or non-numeric text in these
                    ' boxes.
                    Dim v_potongan1 As Decimal = v_hitung * CDec(txtdiskon1.Text) / 100
                    Dim v_potongan2 As Decimal = (v_hitung - v_potongan1) * CDec(txtdiskon2.Text) / 100
                    Dim v_potongan3 As Decimal = (v_hitung - v_potongan1 - v_potongan2) * CDec(txtdiskon3.Text) / 100
                    .SubItems(11).Text = v_hitung - v_potongan1 - v_potongan2 - v_potongan3
                    UpdateKeranjangPanelByIndex(i, Nothing)
                    HitungSubtotalKasir(False)
                    Exit Sub
                End If
            End With
        Next
        Dim i1 As ListViewItem
        i1 = New ListViewItem
        i1.Text = kodebarang
        i1.SubItems.Add(LBLNAMBARANG.Text) 'sub item 1
        i1.SubItems.Add("1")   'sub item 2
        i1.SubItems.Add("0")  'sub item 3
        i1.SubItems.Add(txtqty.Text) 'sub item 4
        i1.SubItems.Add(cbosatuan.Text)
        If CDec(txtharga.Text) = 0 Then
            MsgBox("Terdapat Harga Jual 0, Scan Kembali", vbAbortRetryIgnore + vbYesNo, "Konfirmasi")
            i1.SubItems.Add(txtharga.Text)
        Else
            i1.SubItems.Add(txtharga.Text)
        End If

        i1.SubItems.Add(txtdiskon1.Text) 'sub item 7
        i1.SubItems.Add(txtdiskon2.Text) 'sub item 8
        i1.SubItems.Add(txtdiskon3.Text) 'sub item 9
        i1.SubItems.Add(0) 'sub item 10
        i1.SubItems.Add(txttotal.Text) 'sub item 11
        i1.SubItems.Add(PPN) 'sub item 12
        i1.SubItems.Add(pajak_detail) 'sub item 13
        i1.SubItems.Add(kodeakunpenjualan) 'sub item 14
        i1.SubItems.Add(kodeakunhpp) 'sub item 15
        i1.SubItems.Add(kodeakunpersediaan) 'sub item 16
        i1.SubItems.Add(konversi) 'sub item 17
        i1.SubItems.Add(hbkonversi) 'sub item 18
        i1.SubItems.Add(kodeakunpotongan)
        ListView1.Items.Add(i1)
        HitungSubtotalKasir(True)
        BersihDetail()
    End Sub
    ''' <summary>
    ''' Restores the entry defaults: quantity 1, price, discounts and total 0, and an empty unit
    ''' list. Because txtnmbarang is emptied, the next Enter goes to the item lookup.
    ''' </summary>
    Public Sub BersihDetail()
        kodebarang = ""
        LBLNAMBARANG.Text = ""
        txtnmbarang.Text = ""
        txtqty.Text = 1
        cbosatuan.Items.Clear()
        txtharga.Text = 0
        txtdiskon1.Text = 0
        txtdiskon2.Text = 0
        txtdiskon3.Text = 0
        txttotal.Text = 0
    End Sub
    ''' <summary>
    ''' Loads the header account codes. AmbilSetupAkun returns an empty string for a missing entry,
    ''' and a failure to open the connection is swallowed, which leaves the fields unchanged.
    ''' </summary>
    Sub IsiAkunHeader()
        Try
            bukaDB()
            kodeakunbiaya = AmbilSetupAkun("PENJUALAN", "KODE AKUN BIAYA")
            kodeakunppn = AmbilSetupAkun("PENJUALAN", "KODE AKUN PPN")
            kodeakunpotongan = AmbilSetupAkun("PENJUALAN", "KODE AKUN POTONGAN")
            kodeakuntotal = AmbilSetupAkun("PENJUALAN", "KODE AKUN BAYAR")
        Catch
        Finally
            ' Closing is wrapped separately so an error while closing cannot escape the Finally
            ' block.
            Try
                TutupDB()
            Catch
            End Try
        End Try
    End Sub

    Private Sub txtqty_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtqty.KeyPress
        If e.KeyChar = Chr(Keys.Enter) Then
            ProsesEnterInputItem("KASIR")
        End If
    End Sub

    ''' <summary>
    ''' Chooses one of three paths. If both the name and the earlier code are empty, the lookup
    ''' opens. If a name is present without an earlier code, a new item is entered through IsiData,
    ''' CekQty, IsiBonus and IsiTabel. Otherwise, the quantity of the earlier code is updated.
    ''' </summary>
    Private Sub ProsesEnterInputItem(ByVal transaksiLookup As String)
        If txtnmbarang.Text = "" And txtkodesebelumnya.Text = "" Then
            transaksi = transaksiLookup
            CariBarang()
            ' Only the KASIR lookup is told which cashier form to return to.
            If String.Equals(transaksiLookup, "KASIR", StringComparison.OrdinalIgnoreCase) Then
                FLISTBARANGJUAL.SetReferensiKasir(Me)
            End If
            TampilkanCariBarangKasir(True)
        ElseIf txtnmbarang.Text <> "" And txtkodesebelumnya.Text = "" Then
            IsiData()
            ' CekQty reads kodebarang and txtqty, so it must run after IsiData and before the row
            ' is built.
            CekQty()
            ' The flag is reset here so the next entry starts clear; CekQty also clears it on
            ' entry.
            If simpanKeOrderSaatStokKurang Then
                simpanKeOrderSaatStokKurang = False
                Exit Sub
            End If
            IsiBonus()
            IsiTabel()
        Else
            ' After a quantity update, the earlier code and the quantity are reset so the next
            ' Enter takes the new-item path.
            IsiTabelQty()
            txtnmbarang.Focus()
            txtkodesebelumnya.Text = ""
            txtqty.Text = 1
        End If
    End Sub
    ''' <summary>
    ''' Function keys: F1 saves the sale directly, F2 opens the item lookup (with False, where Enter
    ''' passes True), F4 parks the cart like Button5, and F5 opens the pending list like Button6.
    ''' </summary>
    Private Sub txtnmbarang_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtnmbarang.KeyDown
        If e.KeyCode = Keys.F1 Then
            SimpanKasirLangsung()
        ElseIf e.KeyCode = Keys.F2 Then
            transaksi = "KASIR"
            CariBarang()
            FLISTBARANGJUAL.SetReferensiKasir(Me)
            TampilkanCariBarangKasir(False)
        ElseIf e.KeyCode = Keys.F4 Then
            If ListView1.Items.Count = 0 Then
                MsgBox("Belum ada item penjualan.", MsgBoxStyle.Information, "Kasir")
                txtnmbarang.Focus()
                Exit Sub
            End If
            FSIMPANPENDING.SetReferensiKasir(Me, AmbilTotalBayarKasir())
            FSIMPANPENDING.ShowDialog()
        ElseIf e.KeyCode = Keys.F5 Then
            If FLISTPENDING.MdiParent IsNot Nothing Then FLISTPENDING.Dispose()
            FLISTPENDING.SetReferensiKasir(Me)
            FLISTPENDING._kodeSoTerpilih = ""
            FLISTPENDING.ShowDialog()

            If String.IsNullOrWhiteSpace(FLISTPENDING._kodeSoTerpilih) Then
                Exit Sub
            End If

            kodeso = FLISTPENDING._kodeSoTerpilih
            DataRecord(FLISTPENDING._kodeSoTerpilih)
            Me.Focus()
        End If
    End Sub

    Private Sub txtqty_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtqty.KeyDown
        If e.KeyCode = Keys.F3 Then
            ' Flips the sign of the quantity, so pressing it twice restores the value. The N0
            ' format rounds to a whole number and adds the current culture's group separators.
            txtqty.Text = (-GetNilaiDecimal(txtqty.Text)).ToString("N0")
        End If
    End Sub


    ''' <summary>
    ''' Runs only when cek1 is "1". The entered quantity is compared with the stock summed for
    ''' kodebarang. On a shortage, the user can save the item to an order, which sets the flag. With
    ''' either answer, the entry fields are cleared, so IsiTabel later exits early on the blank name
    ''' label.
    ''' </summary>
    Sub CekQty()
        simpanKeOrderSaatStokKurang = False

        If cek1 <> "1" Then
            Exit Sub
        End If
        Dim stokTersedia As Decimal
        Try
            bukaDB()
            ' IFNULL makes an item with no stock rows read as 0, not as a null.
            Using cmd As New MySqlCommand("select IFNULL(sum(qtyk),0) as qtyk from vwpersediaanbaranghargabeli where kodebarang=@kodebarang", sqlConnection)
                cmd.Parameters.AddWithValue("@kodebarang", kodebarang)
                stokTersedia = ToDecimalSafe(cmd.ExecuteScalar(), 0D)
            End Using
        Catch
            ' A query or connection failure counts as zero stock, so any positive quantity leads
            ' to the shortage prompt.
            stokTersedia = 0D
        Finally
            Try
                TutupDB()
            Catch
            End Try
        End Try

        ' The Decimal is compared with the text box string through implicit conversion. For
        ' example, a stock of 3 against 5 entered opens the prompt.
        If stokTersedia < txtqty.Text Then
            If MsgBox("Stock Tidak Mencukupi. Simpan ke orderan?", vbYesNo + vbQuestion, "Konfirmasi") = vbYes Then
                IsiAkunBarang()
                HitungPajakDetailInput()
                SimpanItemKurangStokKeOrder()
                simpanKeOrderSaatStokKurang = True
            End If
            kodebarang = ""
            txtnmbarang.Text = ""
            LBLNAMBARANG.Text = ""
            txtqty.Text = 1
        End If
    End Sub

    Private Sub txtharga_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtharga.KeyPress
        If e.KeyChar = Chr(Keys.Enter) Then
            ProsesEnterInputItem("KASIR")
        End If
    End Sub

    ''' <summary>
    ''' Builds the next code as "SI", then year and month digits, then the last two characters of
    ''' the user caption; that gives the eight-character prefix the query matches with
    ''' left(kodesi,8). The highest six-digit suffix plus one is padded to six digits: 000041
    ''' becomes 000042, and no match gives 000001. The function uses sqlConnection without opening
    ''' it, so the caller must already have it open.
    ''' </summary>
    Private Function GenerateKodeSiBaru(Optional tx As MySqlTransaction = Nothing) As String
        Dim bulan = Format(Now, "MM")
        Dim tahun = Format(Now, "yy")
        Dim kodeUser = Strings.Right(Form1.KODE.Caption, 2)
        Dim prefix = "SI" & tahun & bulan & kodeUser
        Dim nomorUrut As Integer = 1
        Using command As New MySqlCommand("select max(right(kodesi,6)) from trsiheader where left(kodesi,8)=@prefix", sqlConnection)
            ' Enlisting in the caller's transaction lets the max read see rows that transaction
            ' inserted but has not yet committed.
            If tx IsNot Nothing Then
                command.Transaction = tx
            End If
            command.Parameters.AddWithValue("@prefix", prefix)
            Dim hasil = command.ExecuteScalar
            If hasil IsNot Nothing AndAlso Not IsDBNull(hasil) Then
                ' If the suffix does not parse, TryParse sets nomorUrut to 0, so the result is
                ' still 000001.
                Integer.TryParse(Convert.ToString(hasil), nomorUrut)
                nomorUrut += 1
            End If
        End Using
        Return prefix & nomorUrut.ToString("000000")
    End Function

    ''' <summary>
    ''' Same scheme as GenerateKodeSiBaru, with "SH", the last two characters of the division
    ''' caption, and trshheader.
    ''' </summary>
    Private Function GenerateKodeShBaru(Optional tx As MySqlTransaction = Nothing) As String
        Dim bulan = Format(Now, "MM")
        Dim tahun = Format(Now, "yy")
        Dim kodeDivisi = Strings.Right(Form1.DIVISI.Caption, 2)
        Dim prefix = "SH" & tahun & bulan & kodeDivisi
        Dim nomorUrut As Integer = 1
        Using command As New MySqlCommand("select max(right(kodesh,6)) from trshheader where left(kodesh,8)=@prefix", sqlConnection)
            If tx IsNot Nothing Then
                command.Transaction = tx
            End If
            command.Parameters.AddWithValue("@prefix", prefix)
            Dim hasil = command.ExecuteScalar
            If hasil IsNot Nothing AndAlso Not IsDBNull(hasil) Then
                Integer.TryParse(Convert.ToString(hasil), nomorUrut)
                nomorUrut += 1
            End If
        End Using
        Return prefix & nomorUrut.ToString("000000")
    End Function

    ''' <summary>
    ''' Returns the first setup account whose form and description match after trimming and
    ''' upper-casing both sides. It returns defaultValue when no row is found, the value is null, or
    ''' any error occurs. It relies on an already open connection.
    ''' </summary>
    Private Function AmbilSetupAkun(ByVal formName As String, ByVal deskripsi As String, Optional ByVal defaultValue As String = "", Optional ByVal tx As MySqlTransaction = Nothing) As String
        Try
            Using command As New MySqlCommand("select kodeakun from mssetupakun where upper(trim(form))=@form and upper(trim(deskripsi))=@deskripsi limit 1", sqlConnection)
                If tx IsNot Nothing Then
                    command.Transaction = tx
                End If
                command.Parameters.AddWithValue("@form", formName.Trim().ToUpperInvariant())
                command.Parameters.AddWithValue("@deskripsi", deskripsi.Trim().ToUpperInvariant())
                Dim hasil = command.ExecuteScalar
                If hasil IsNot Nothing AndAlso Not IsDBNull(hasil) Then
                    Return Convert.ToString(hasil)
                End If
            End Using
        Catch
        End Try
        Return defaultValue
    End Function

    Private Function AmbilDaftarAkunPembayaran() As List(Of KasirAkunPembayaranOption)
        Dim result As New List(Of KasirAkunPembayaranOption)
        Try
            bukaDB()
            ' Lists accounts that are not deleted and whose names contain KAS or BANK, excluding
            ' codes ending in two spaces. KAS names sort first, then BANK names, each group
            ' ordered by code.
            Using cmd As New MySqlCommand("select kodeakun, namaakun from msakun where right(kodeakun, 2) <> '  ' and dlt = '0' and (upper(namaakun) like '%KAS%' or upper(namaakun) like '%BANK%') order by case when upper(namaakun) like '%KAS%' then 0 when upper(namaakun) like '%BANK%' then 1 else 9 end, kodeakun", sqlConnection)
                Using reader As MySqlDataReader = cmd.ExecuteReader()
                    While reader.Read()
                        result.Add(New KasirAkunPembayaranOption() With {
                            .KodeAkun = Convert.ToString(reader("kodeakun")),
                            .NamaAkun = Convert.ToString(reader("namaakun"))
                        })
                    End While
                End Using
            End Using
        Catch ex As Exception
            ' On error, whatever rows were read before the failure are still returned, possibly
            ' none.
            MsgBox("Gagal memuat akun pembayaran: " & ex.Message, MsgBoxStyle.Exclamation, "Kasir")
        Finally
            Try
                TutupDB()
            Catch
            End Try
        End Try
        Return result
    End Function

    Private Function AmbilDaftarPelangganKasir() As List(Of KasirPelangganOption)
        Dim result As New List(Of KasirPelangganOption)
        Try
            bukaDB()
            ' A null dlt counts as not deleted. Names containing CASH, TUNAI or UMUM sort ahead of
            ' the rest, in that order, and each group is sorted by name.
            Using cmd As New MySqlCommand("select kodepelanggan, namapelanggan from mspelanggan where ifnull(dlt,0)=0 order by case when upper(namapelanggan) like '%CASH%' then 0 when upper(namapelanggan) like '%TUNAI%' then 1 when upper(namapelanggan) like '%UMUM%' then 2 else 9 end, namapelanggan", sqlConnection)
                Using reader As MySqlDataReader = cmd.ExecuteReader()
                    While reader.Read()
                        result.Add(New KasirPelangganOption() With {
                            .KodePelanggan = Convert.ToString(reader("kodepelanggan")),
                            .NamaPelanggan = Convert.ToString(reader("namapelanggan"))
                        })
                    End While
                End Using
            End Using
        Catch ex As Exception
            MsgBox("Gagal memuat pelanggan: " & ex.Message, MsgBoxStyle.Exclamation, "Kasir")
        Finally
            Try
                TutupDB()
            Catch
            End Try
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Returns Nothing when there are no payment accounts or the dialog is not confirmed with OK.
    ''' It returns a list, possibly empty, when the dialog is accepted. The ByRef customer outputs
    ''' are set only on OK.
    ''' </summary>
    Private Function BukaFormPembayaranKasir(ByVal totalTagihan As Decimal, ByVal defaultKodeAkun As String, ByVal defaultNamaAkun As String, ByVal daftarPelanggan As List(Of KasirPelangganOption), ByVal defaultKodePelanggan As String, ByRef selectedKodePelanggan As String, ByRef selectedNamaPelanggan As String) As List(Of KasirSplitPaymentEntry)
        Dim daftarAkun = AmbilDaftarAkunPembayaran()
        If daftarAkun Is Nothing OrElse daftarAkun.Count = 0 Then
            MsgBox("Data akun pembayaran (KAS/BANK) belum tersedia.", MsgBoxStyle.Exclamation, "Kasir")
            Return Nothing
        End If

        Dim selectedAkun As KasirAkunPembayaranOption = Nothing
        For Each item In daftarAkun
            ' The default account is matched ignoring case; without a match, the first listed
            ' account is used, which is a KAS account whenever one exists.
            If String.Equals(item.KodeAkun, defaultKodeAkun, StringComparison.OrdinalIgnoreCase) Then
                selectedAkun = item
                Exit For
            End If
        Next
        If selectedAkun Is Nothing Then
            selectedAkun = daftarAkun(0)
        End If
        If String.IsNullOrWhiteSpace(defaultNamaAkun) Then
            defaultNamaAkun = selectedAkun.NamaAkun
        End If

        ' The lists are copied into DataTables because that is the form the payment dialog takes.
        Dim akunTable As New DataTable()
        akunTable.Columns.Add("KodeAkun", GetType(String))
        akunTable.Columns.Add("NamaAkun", GetType(String))
        akunTable.Columns.Add("DisplayText", GetType(String))
        For Each item In daftarAkun
            akunTable.Rows.Add(item.KodeAkun, item.NamaAkun, item.DisplayText)
        Next

        Dim pelangganTable As New DataTable()
        pelangganTable.Columns.Add("KodePelanggan", GetType(String))
        pelangganTable.Columns.Add("NamaPelanggan", GetType(String))
        If daftarPelanggan IsNot Nothing Then
            For Each item In daftarPelanggan
                pelangganTable.Rows.Add(item.KodePelanggan, item.NamaPelanggan)
            Next
        End If

        Using formBayar As New FPEMBAYARANKASIR(totalTagihan, akunTable, selectedAkun.KodeAkun, pelangganTable, defaultKodePelanggan)
            If formBayar.ShowDialog(Me) <> DialogResult.OK Then
                Return Nothing
            End If

            selectedKodePelanggan = formBayar.SelectedKodePelanggan
            selectedNamaPelanggan = formBayar.SelectedNamaPelanggan

            Dim hasil As New List(Of KasirSplitPaymentEntry)
            ' If the dialog provides no result table, an empty list is returned, so an accepted
            ' dialog is still told apart from a cancelled one.
            If formBayar.HasilPembayaranTable IsNot Nothing Then
                For Each row As DataRow In formBayar.HasilPembayaranTable.Rows
                    hasil.Add(New KasirSplitPaymentEntry() With {
                        .KodeAkun = Convert.ToString(row("KodeAkun")),
                        .NamaAkun = Convert.ToString(row("NamaAkun")),
                        .Nominal = Convert.ToDecimal(row("Nominal"))
                    })
                Next
            End If
            Return hasil
        End Using
    End Function

    ''' <summary>
    ''' Sums the split-payment amounts; both a missing list and an empty list give 0.
    ''' </summary>
    Private Function HitungTotalPembayaran(ByVal payments As List(Of KasirSplitPaymentEntry)) As Decimal
        If payments Is Nothing Then Return 0D
        Dim total As Decimal = 0D
        For Each item In payments
            total += item.Nominal
        Next
        Return total
    End Function

End Class
