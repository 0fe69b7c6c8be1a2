' Part of the sales edit form: it checks a grid row's quantity against the stock shown in the item
' lookup, and can save any shortfall as a new sales order. ValidasiQtyTerhadapStokDanOrder
' compares the typed quantity with GetStokLookup and asks the user whether to save the difference.
' If the user agrees, SimpanKekuranganQtyKeOrder writes one header and one detail row inside a
' single transaction. That transaction numbers the order through GenerateKodeSoOtomatis and prices
' the line through HitungHargaTotalByQty. The row is then clamped to the available stock whatever
' the user answers.
Imports MySql.Data.MySqlClient
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraEditors.Repository

Partial Public Class FPenjualanEdit
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Set to True only while ValidasiQtyTerhadapStokDanOrder writes the clamped quantity back into
    ''' the grid, and reset in a Finally block so it cannot stay raised after an exception.
    ''' </summary>
    Private isInternalChange As Boolean
    ''' <summary>
    ''' While True, ValidasiQtyTerhadapStokDanOrder returns at once, so no stock check or prompt
    ''' happens during that time.
    ''' </summary>
    Private loadingData As Boolean

    ''' <summary>
    ''' Builds the next order code from an 8-character prefix and a 6-digit counter. The prefix is
    ''' "SO", two-digit year, two-digit month and the last two characters of the division caption.
    ''' It runs on the caller's transaction so the MAX lookup sees rows that transaction has already
    ''' written.
    ''' </summary>
    Private Function GenerateKodeSoOtomatis(ByVal tx As MySqlTransaction) As String
        Dim bulan As String = Format(Now, "MM")
        Dim tahun As String = Format(Now, "yy")
        ' Strings.Right returns the whole caption when it is shorter than two characters, and then
        ' the prefix would not be 8 long.
        Dim prefix As String = "SO" & tahun & bulan & Strings.Right(Form1.DIVISI.Caption, 2)
        Dim nomorUrut As Integer = 1

        ' Only codes whose first 8 characters equal the prefix are counted, so numbering restarts
        ' at 1 for each new month, year or division.
        Using cmd As New MySqlCommand("select max(right(kodeso,6)) from trsoheader where left(kodeso,8)=@prefix", sqlConnection, tx)
            cmd.Parameters.AddWithValue("@prefix", prefix)
            Dim hasil = cmd.ExecuteScalar()
            ' With no matching rows MAX returns NULL, so the counter stays at 1 and the first code
            ' ends in "000001".
            If hasil IsNot Nothing AndAlso Not IsDBNull(hasil) Then
                ' If the text cannot be parsed, TryParse sets nomorUrut to 0, and the increment
                ' below still gives 1. A stored maximum of "000041" gives 42.
                Integer.TryParse(Convert.ToString(hasil), nomorUrut)
                nomorUrut += 1
            End If
        End Using

        ' The "000000" format pads the counter to six digits, matching the right(kodeso,6) read
        ' above, e.g. 42 becomes "000042".
        Return prefix & nomorUrut.ToString("000000")
    End Function

    ''' <summary>
    ''' Reads the remaining stock for an item from the DataTable behind the item-name column's
    ''' lookup editor, so the value is whatever that table held when it was loaded. Returns 0 for a
    ''' blank code, a missing table, an unknown item or an unparseable value.
    ''' </summary>
    Private Function GetStokLookup(ByVal kodeBarang As String) As Decimal
        If String.IsNullOrWhiteSpace(kodeBarang) Then Return 0D

        Dim lookupBarang = TryCast(CLNamaBarang.ColumnEdit, RepositoryItemLookUpEdit)
        Dim dsBarang = If(lookupBarang Is Nothing, Nothing, TryCast(lookupBarang.DataSource, DataTable))
        If dsBarang Is Nothing OrElse dsBarang.Rows.Count = 0 Then Return 0D

        ' Single quotes are doubled so a code containing an apostrophe stays a valid
        ' DataTable.Select filter literal.
        Dim rows = dsBarang.Select("kodebarang = '" & kodeBarang.Replace("'", "''") & "'")
        If rows Is Nothing OrElse rows.Length = 0 Then Return 0D

        ' Only the first matching row is used if the code appears more than once.
        Dim sisaStockObj = rows(0)("sisastock")
        Dim sisaStock As Decimal = 0D
        If sisaStockObj IsNot Nothing AndAlso Not IsDBNull(sisaStockObj) Then
            Decimal.TryParse(Convert.ToString(sisaStockObj), sisaStock)
        End If

        Return sisaStock
    End Function

    ''' <summary>
    ''' Applies the three percentage discounts one after another, each on the amount left by the
    ''' previous one, then subtracts the flat deduction. Example: qty 10 at 1000 gives 10000; 10%
    ''' leaves 9000, 5% leaves 8550, 0% leaves 8550, and a deduction of 50 gives 8500.
    ''' </summary>
    Private Function HitungHargaTotalByQty(ByVal qty As Decimal, ByVal hargaSatuan As Decimal, ByVal disk1 As Decimal, ByVal disk2 As Decimal, ByVal disk3 As Decimal, ByVal potongan As Decimal) As Decimal
        Dim subTotal As Decimal = hargaSatuan * qty
        Dim jumlahsetelahdiskon As Decimal = subTotal - (disk1 / 100 * subTotal)
        jumlahsetelahdiskon = jumlahsetelahdiskon - (disk2 / 100 * jumlahsetelahdiskon)
        jumlahsetelahdiskon = jumlahsetelahdiskon - (disk3 / 100 * jumlahsetelahdiskon)
        jumlahsetelahdiskon = jumlahsetelahdiskon - potongan
        Return jumlahsetelahdiskon
    End Function

    ''' <summary>
    ''' Creates a new sales order holding only the shortfall quantity for one grid row. It copies
    ''' the row's price, discounts, tax flag, accounts, unit and location, and writes the header and
    ''' detail in one transaction. Nothing is written for a negative handle, a non-positive
    ''' shortfall or a blank item code.
    ''' </summary>
    Private Sub SimpanKekuranganQtyKeOrder(ByVal rowHandle As Integer, ByVal qtyKekurangan As Decimal)
        If rowHandle < 0 OrElse qtyKekurangan <= 0D Then Exit Sub

        Dim kodeBarang As String = Convert.ToString(GridView1.GetRowCellValue(rowHandle, "KodeBarang"))
        If String.IsNullOrWhiteSpace(kodeBarang) Then Exit Sub

        Dim hargaSatuan As Decimal = CDec(GetCellDouble(GridView1, rowHandle, "HargaSatuan"))
        Dim disk1 As Decimal = CDec(GetCellDouble(GridView1, rowHandle, "Disk1"))
        Dim disk2 As Decimal = CDec(GetCellDouble(GridView1, rowHandle, "Disk2"))
        Dim disk3 As Decimal = CDec(GetCellDouble(GridView1, rowHandle, "Disk3"))
        ' This reads the row's quantity before the caller clamps it, so the deduction below is
        ' prorated from the full typed quantity.
        Dim qtyAsal As Decimal = CDec(GetCellDouble(GridView1, rowHandle, "Qty"))
        Dim potonganAsal As Decimal = CDec(GetCellDouble(GridView1, rowHandle, "Potongan"))

        Dim potongan As Decimal = 0D
        If qtyAsal > 0D AndAlso potonganAsal <> 0D Then
            ' The row's flat deduction is scaled to the shortfall per unit: a deduction of 100 on
            ' qty 20 with shortfall 5 gives 25.
            potongan = Math.Round((potonganAsal / qtyAsal) * qtyKekurangan, 2)
        End If

        Dim hargaTotal As Decimal = HitungHargaTotalByQty(qtyKekurangan, hargaSatuan, disk1, disk2, disk3, potongan)
        Dim ppnText As String = Convert.ToString(GridView1.GetRowCellValue(rowHandle, "PPN"))
        Dim pajakDetail As Decimal = 0D
        ' Any tax flag other than "N" is taxed. Inclusive pricing extracts the tax from the total:
        ' base 11 on 11100 gives 1100. Exclusive pricing adds it on top: 11% of 10000 gives 1100.
        If ppnText <> "N" Then
            Dim dasarPajak As Decimal = GetDasarPpnPersen()
            If IsPpnInclusive() Then
                pajakDetail = (dasarPajak / (dasarPajak + 100)) * hargaTotal
            Else
                pajakDetail = (dasarPajak / 100) * hargaTotal
            End If
        End If

        Dim satuan As String = Convert.ToString(GridView1.GetRowCellValue(rowHandle, "Satuan"))
        Dim akunJual As String = Convert.ToString(GridView1.GetRowCellValue(rowHandle, "KodeAkunPenjualan"))
        Dim akunHpp As String = Convert.ToString(GridView1.GetRowCellValue(rowHandle, "KodeAkunHPP"))
        Dim akunPers As String = Convert.ToString(GridView1.GetRowCellValue(rowHandle, "KodeAkunPersediaan"))
        Dim konversi As Decimal = CDec(GetCellDouble(GridView1, rowHandle, "Konversi"))
        Dim kodeLokasi As String = Convert.ToString(GridView1.GetRowCellValue(rowHandle, "Lokasi"))

        Dim tx As MySqlTransaction = Nothing
        Try
            BukaDB()
            tx = sqlConnection.BeginTransaction()

            ' The code is generated on the same transaction as the inserts that use it.
            Dim kodeSOBaru As String = GenerateKodeSoOtomatis(tx)

            ' Each optional header column is probed first, so the INSERT names only columns that
            ' exist in this database's trsoheader.
            Dim hasKodeSales As Boolean = TableHasColumn("trsoheader", "kodesales")
            Dim hasTglFaktur As Boolean = TableHasColumn("trsoheader", "tanggalfaktur")
            Dim hasTglJatuhTempo As Boolean = TableHasColumn("trsoheader", "tanggaljatuhtempo")
            Dim hasAkunPajak As Boolean = TableHasColumn("trsoheader", "kodeakunpajak")
            Dim hasAkunBiaya As Boolean = TableHasColumn("trsoheader", "kodeakunbiaya")
            Dim hasAkunTotal As Boolean = TableHasColumn("trsoheader", "kodeakuntotal")
            Dim hasDivisi As Boolean = TableHasColumn("trsoheader", "kodedivisi")
            Dim hasKeterangan As Boolean = TableHasColumn("trsoheader", "keterangan")
            Dim hasCatatan As Boolean = TableHasColumn("trsoheader", "catatan")
            Dim hasKodeRute As Boolean = TableHasColumn("trsoheader", "koderute")
            Dim hasSubTotal As Boolean = TableHasColumn("trsoheader", "subtotal")
            Dim hasPajak As Boolean = TableHasColumn("trsoheader", "pajak")
            Dim hasTotal As Boolean = TableHasColumn("trsoheader", "total")

            ' The column and placeholder lists are built in step, so every Add to one needs a
            ' matching Add to the other at the same position. Status is fixed to 'ORDER' and biaya
            ' to 0 as SQL literals.
            Dim headerCols As New List(Of String) From {"kodeso", "tanggalcreated", "kodepelanggan", "status", "biaya", "tanggaledit"}
            Dim headerVals As New List(Of String) From {"@kodeso", "@tglcreated", "@kdpelanggan", "'ORDER'", "0", "@tgledit"}

            If hasKodeSales Then
                headerCols.Add("kodesales")
                headerVals.Add("@kodesales")
            End If
            If hasTglFaktur Then
                headerCols.Add("tanggalfaktur")
                headerVals.Add("@tglfaktur")
            End If
            If hasTglJatuhTempo Then
                headerCols.Add("tanggaljatuhtempo")
                headerVals.Add("@tgljatuhtempo")
            End If
            If hasAkunPajak Then
                headerCols.Add("kodeakunpajak")
                headerVals.Add("@akunpajak")
            End If
            If hasAkunBiaya Then
                headerCols.Add("kodeakunbiaya")
                headerVals.Add("@akunbiaya")
            End If
            If hasAkunTotal Then
                headerCols.Add("kodeakuntotal")
                headerVals.Add("@akuntotal")
            End If
            If hasDivisi Then
                headerCols.Add("kodedivisi")
                headerVals.Add("@divisi")
            End If

            ' The note goes to keterangan when that column exists, otherwise to catatan, and both
            ' use the same @keterangan parameter.
            If hasKeterangan Then
                headerCols.Add("keterangan")
                headerVals.Add("@keterangan")
            ElseIf hasCatatan Then
                headerCols.Add("catatan")
                headerVals.Add("@keterangan")
            End If

            If hasKodeRute Then
                headerCols.Add("koderute")
                headerVals.Add("@koderute")
            End If
            If hasSubTotal Then
                headerCols.Add("subtotal")
                headerVals.Add("@subtotal")
            End If
            If hasPajak Then
                headerCols.Add("pajak")
                headerVals.Add("@pajak")
            End If
            If hasTotal Then
                headerCols.Add("total")
                headerVals.Add("@total")
            End If

            Using cmdHeader As New MySqlCommand("insert into trsoheader(" & String.Join(", ", headerCols) & ") values(" & String.Join(", ", headerVals) & ")", sqlConnection, tx)
                cmdHeader.Parameters.AddWithValue("@kodeso", kodeSOBaru)
                cmdHeader.Parameters.AddWithValue("@tglcreated", Date.Now)
                ' The customer comes from the lookupsupplier editor, and is stored as NULL when
                ' nothing is selected.
                cmdHeader.Parameters.AddWithValue("@kdpelanggan", If(lookupsupplier.EditValue, DBNull.Value))
                cmdHeader.Parameters.AddWithValue("@tgledit", Date.Now)
                cmdHeader.Parameters.AddWithValue("@keterangan", "AUTO ORDER KEKURANGAN STOK - " & txtkodepo.Text)
                ' A blank current route is stored as "BEBAS".
                cmdHeader.Parameters.AddWithValue("@koderute", If(String.IsNullOrWhiteSpace(currentKodeRute), "BEBAS", currentKodeRute))
                cmdHeader.Parameters.AddWithValue("@subtotal", hargaTotal)
                cmdHeader.Parameters.AddWithValue("@pajak", pajakDetail)
                ' Total receives the same value as subtotal, hargaTotal, which does not include
                ' pajakDetail.
                cmdHeader.Parameters.AddWithValue("@total", hargaTotal)

                If hasKodeSales Then
                    Dim kodeSalesSimpan As String = ""
                    ' The salesman editor's value wins; the form's currentKodeSales is the
                    ' fallback, and NULL is stored if both are blank.
                    If Not LPSalesman.EditValue Is Nothing Then
                        kodeSalesSimpan = Convert.ToString(LPSalesman.EditValue).Trim()
                    End If

                    If String.IsNullOrWhiteSpace(kodeSalesSimpan) Then
                        kodeSalesSimpan = If(currentKodeSales, "").Trim()
                    End If

                    cmdHeader.Parameters.AddWithValue("@kodesales", If(String.IsNullOrWhiteSpace(kodeSalesSimpan), DBNull.Value, CType(kodeSalesSimpan, Object)))
                End If
                If hasTglFaktur Then
                    cmdHeader.Parameters.AddWithValue("@tglfaktur", dttanggal.Value.Date)
                End If
                If hasTglJatuhTempo Then
                    cmdHeader.Parameters.AddWithValue("@tgljatuhtempo", dtjatuhtempo.Value.Date)
                End If
                If hasAkunPajak Then
                    cmdHeader.Parameters.AddWithValue("@akunpajak", kodeakunppn)
                End If
                If hasAkunBiaya Then
                    cmdHeader.Parameters.AddWithValue("@akunbiaya", kodeakunbiaya)
                End If
                If hasAkunTotal Then
                    cmdHeader.Parameters.AddWithValue("@akuntotal", kodeakuntotal)
                End If
                If hasDivisi Then
                    cmdHeader.Parameters.AddWithValue("@divisi", Form1.DIVISI.Caption)
                End If

                cmdHeader.ExecuteNonQuery()
            End Using

            ' The same column probing is done for the detail table, adding kodeakunpotongan and
            ' urutan only when present.
            Dim hasKodeAkunPotongan As Boolean = TableHasColumn("trsodetail", "kodeakunpotongan")
            Dim hasUrutan As Boolean = TableHasColumn("trsodetail", "urutan")

            Dim colsDetail As String = "kodeso, kodebarang, qty, satuan, hargasatuan, diskon1, diskon2, diskon3, potongan, hargatotal, PPN, pajakdetail, kodeakunpenjualan, kodeakunhpp, kodeakunpersediaan, konversi, hbkonversi, kodelokasi, ID"
            If hasKodeAkunPotongan Then
                colsDetail += ", kodeakunpotongan"
            End If
            If hasUrutan Then
                colsDetail += ", urutan"
            End If

            Dim valsDetail As String = "@kodeso, @kodebarang, @qty, @satuan, @hargasatuan, @disk1, @disk2, @disk3, @potongan, @hargatotal, @ppn, @pajakdetail, @akunjual, @akunhpp, @akunpers, @konversi, @hbkonversi, @kodelokasi, @id"
            If hasKodeAkunPotongan Then
                valsDetail += ", @akunpotongan"
            End If
            If hasUrutan Then
                valsDetail += ", @urutan"
            End If

            Using cmdDetail As New MySqlCommand("insert into trsodetail(" & colsDetail & ") values(" & valsDetail & ")", sqlConnection, tx)
                ' The conversion value is resolved inside the open transaction before the detail
                ' parameters are bound.
                Dim hbKonversiAuto As Decimal = ResolveHbKonversi(kodeBarang, satuan, konversi, tx)

                cmdDetail.Parameters.AddWithValue("@kodeso", kodeSOBaru)
                cmdDetail.Parameters.AddWithValue("@kodebarang", kodeBarang)
                cmdDetail.Parameters.AddWithValue("@qty", qtyKekurangan)
                cmdDetail.Parameters.AddWithValue("@satuan", satuan)
                cmdDetail.Parameters.AddWithValue("@hargasatuan", hargaSatuan)
                cmdDetail.Parameters.AddWithValue("@disk1", disk1)
                cmdDetail.Parameters.AddWithValue("@disk2", disk2)
                cmdDetail.Parameters.AddWithValue("@disk3", disk3)
                cmdDetail.Parameters.AddWithValue("@potongan", potongan)
                cmdDetail.Parameters.AddWithValue("@hargatotal", hargaTotal)
                cmdDetail.Parameters.AddWithValue("@ppn", ppnText)
                cmdDetail.Parameters.AddWithValue("@pajakdetail", pajakDetail)
                cmdDetail.Parameters.AddWithValue("@akunjual", akunJual)
                cmdDetail.Parameters.AddWithValue("@akunhpp", akunHpp)
                cmdDetail.Parameters.AddWithValue("@akunpers", akunPers)
                cmdDetail.Parameters.AddWithValue("@konversi", konversi)
                cmdDetail.Parameters.AddWithValue("@hbkonversi", hbKonversiAuto)
                cmdDetail.Parameters.AddWithValue("@kodelokasi", kodeLokasi)
                ' The order holds a single line, so its ID is the item code, the order code and
                ' "-1", and urutan is 1.
                cmdDetail.Parameters.AddWithValue("@id", kodeBarang & kodeSOBaru & "-1")
                If hasKodeAkunPotongan Then
                    cmdDetail.Parameters.AddWithValue("@akunpotongan", kodeakunpotongan)
                End If
                If hasUrutan Then
                    cmdDetail.Parameters.AddWithValue("@urutan", 1)
                End If

                cmdDetail.ExecuteNonQuery()
            End Using

            ' Both inserts become visible together at commit; the confirmation and the list
            ' refresh run only after it succeeds.
            tx.Commit()
            PopupHelper.Show("Kekurangan qty disimpan ke Order Penjualan: " & kodeSOBaru, "Informasi", MessageBoxButtons.OK, MessageBoxIcon.Information)

            ' Refresh daftar order penjualan agar termasuk SO baru (jika form terbuka)
            AccessControlHelper.RefreshOpenFormDataRecord(GetType(FLISTORDERPENJUALAN))
        Catch ex As Exception
            ' A failure during rollback is swallowed so the popup still shows the original
            ' exception message.
            Try
                If Not tx Is Nothing Then
                    tx.Rollback()
                End If
            Catch
            End Try
            PopupHelper.Show("Gagal simpan kekurangan ke order: " & ex.Message)
        Finally
            ' Disposing the transaction and closing the connection are each wrapped separately, so
            ' a failure in one does not stop the other.
            Try
                If Not tx Is Nothing Then
                    tx.Dispose()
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
    ''' Runs when a row's quantity needs checking against stock. It does nothing while data is
    ''' loading, for a blank item, for a non-positive quantity, or when the quantity fits the stock.
    ''' </summary>
    Private Sub ValidasiQtyTerhadapStokDanOrder(ByVal rowHandle As Integer)
        If rowHandle < 0 OrElse loadingData Then Exit Sub

        Dim kodeBarang As String = Convert.ToString(GridView1.GetRowCellValue(rowHandle, "KodeBarang"))
        If String.IsNullOrWhiteSpace(kodeBarang) Then Exit Sub

        Dim qtyInput As Decimal = CDec(GetCellDouble(GridView1, rowHandle, "Qty"))
        If qtyInput <= 0D Then Exit Sub

        Dim stokTersedia As Decimal = GetStokLookup(kodeBarang)
        If qtyInput <= stokTersedia Then Exit Sub

        ' A negative stock counts as zero, so the whole quantity becomes the shortfall: qty 12
        ' with stock 8 gives 4, and with stock -3 gives 12.
        Dim kekurangan As Decimal = qtyInput - Math.Max(stokTersedia, 0D)
        Dim pesan As String = "Stok tidak cukup. Qty tersedia: " & FormatNumber(stokTersedia, 0) & vbCrLf & _
                              "Kekurangan qty: " & FormatNumber(kekurangan, 0) & vbCrLf & _
                              "Simpan kekurangan ke Order Penjualan?"
        ' The shortfall order is saved before the clamp below, because the save reads the row's
        ' unclamped Qty to prorate the deduction.
        If PopupHelper.Show(pesan, "Konfirmasi", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            SimpanKekuranganQtyKeOrder(rowHandle, kekurangan)
        End If

        ' The quantity is clamped to the available stock, or to 0 when stock is negative, whether
        ' the user answered Yes or No.
        isInternalChange = True
        Try
            GridView1.SetRowCellValue(rowHandle, CLQty, Math.Max(stokTersedia, 0D))
        Finally
            isInternalChange = False
        End Try
    End Sub

End Class
