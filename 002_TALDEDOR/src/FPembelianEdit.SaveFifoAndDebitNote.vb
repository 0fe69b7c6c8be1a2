Imports MySql.Data.MySqlClient

Partial Public Class FPembelianEdit
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Saves a purchase invoice from the edit form, keeps its FIFO stock layers in step with it,
    ''' drives line entry in the item grid, and posts debit note corrections. The save button writes
    ''' the header and detail rows in one transaction, commits, then hands the invoice code to
    ''' PostFifoPembelian. That method calls a stored procedure, checks that detail, layer and
    ''' movement quantities agree, and rebuilds them in code when they do not. Grid handlers share
    ''' the isInternalChange and loadingData flags, so values set by code do not start another round
    ''' of handling. Database work uses the shared sqlConnection, opened by bukaDB and closed by
    ''' TutupDB.
    ''' </summary>
    Dim kodeakunbiaya, kodeakunppn, kodeakuntotal, kodeakunpotongan As String

    Private Sub GridView1_MouseMove(sender As Object, e As MouseEventArgs) Handles GridView1.MouseMove
    End Sub

    ''' <summary>
    ''' Inserts the header when no trpiheader row has this code, and updates it otherwise. Details
    ''' are always deleted and reinserted. FIFO posting is a separate step after the commit, so an
    ''' invoice can be saved while its stock layers are still missing or out of step; the balance
    ''' check in PostFifoPembelian is what catches that.
    ''' </summary>
    Private Sub SimpleButton1_Click(sender As Object, e As EventArgs) Handles SimpleButton1.Click
        ' Runs before the period check, so it is called even when the save is then refused.
        isiakunheader()

        ' A closed accounting period stops the save before any database work.
        If EnsureTransaksiPeriodeTerbuka(dttanggal.Value, "Pembelian") = False Then
            Exit Sub
        End If

        ' The detail tax is recalculated with the active rate before the totals are read from the
        ' text boxes below, so the saved totals follow that recalculation.
        metodeppn = GetMetodePpnFromCombo()
        dasarppn = tarifPpnAktif
        RecalculatePajakDetailByCurrentPpn()

        ' The normalized name is what gets stored in metodeppn. It is also what the cost logic
        ' below compares with the literals "TANPA PPN" and "INCLUSIVE", so both must use the same
        ' spelling.
        Dim metodeNormal As String = NormalizeMetodePpn(metodeppn, GetDasarPpnPersen())
        ' A purchase without VAT stores a rate of 0 whatever rate is active.
        Dim persenSimpan As Decimal = If(metodeNormal = "TANPA PPN", 0D, GetDasarPpnPersen())

        Dim subtotalValue As Decimal = ToDec(txtsubtotal.EditValue)
        Dim pajakValue As Decimal = ToDec(txtpajak.EditValue)
        ' biaya is the header cut net of other costs (Potongan less Biaya Lain), as the screen's
        ' Total Akhir takes them. DPP is the subtotal minus biaya, and netto adds tax back. For
        ' example, a subtotal of 1,100,000 with Potongan 150,000 and Biaya Lain 50,000 gives biaya
        ' 100,000 and a DPP of 1,000,000. With pajak 110,000, netto is 1,110,000.
        Dim potonganValue As Decimal = ToDec(txtpotongan.EditValue)
        Dim biayaValue As Decimal = potonganValue - ToDec(txtbiayalain.EditValue)
        Dim dppValue As Decimal = subtotalValue - biayaValue
        Dim nettoValue As Decimal = dppValue + pajakValue

        ' Declared outside the Try so that Catch and Finally can roll back and dispose it. Nothing
        ' means no transaction was begun yet, for example when bukaDB itself failed.
        Dim tx As MySqlTransaction = Nothing

        Try
            ' The transaction below is begun on the shared sqlConnection, so that connection must
            ' be open once this call returns.
            bukaDB()
            ' Called with no transaction and before one is begun, so a later rollback does not
            ' undo whatever it does.
            EnsurePembelianPpnColumns(Nothing)
            tx = sqlConnection.BeginTransaction()

            Dim punyaHeader As Boolean
            ' ExecuteScalar returns Nothing when no row matches. That makes punyaHeader False, and
            ' the code takes the insert path and the stale-FIFO cleanup. A code already on file
            ' takes the update path.
            Using cekHead As New MySqlCommand("Select 1 from trpiheader where kodepi = @kode", sqlConnection, tx)
                cekHead.Parameters.AddWithValue("@kode", txtkodepo.Text)
                punyaHeader = Not cekHead.ExecuteScalar Is Nothing
            End Using

            ' A missing header means any FIFO rows under this code are leftovers from an earlier
            ' posting. They are cleared in the same transaction before the new header is inserted.
            If punyaHeader = False Then
                CleanupStaleFifoPembelianByKodePi(txtkodepo.Text, tx)
            End If

            ' An existing purchase whose FIFO layers are partly consumed (qty_sisa below qty_awal)
            ' must not be edited. The transaction is rolled back before anything is written.
            If punyaHeader AndAlso IsLayerPembelianSudahTerpakai(txtkodepo.Text, tx) Then
                PopupHelper.Show("Data pembelian tidak bisa diedit karena layer FIFO sudah terpakai transaksi lain." & Environment.NewLine &
                                 "Silakan batalkan transaksi turunannya terlebih dahulu, lalu edit pembelian.")
                ' The rollback is wrapped so that a rollback error cannot replace the message
                ' already shown. Exit Sub still passes through Finally, which disposes the
                ' transaction and closes the connection.
                Try
                    tx.Rollback()
                Catch
                End Try
                Exit Sub
            End If

            ' Only the insert path sets status to 'KREDIT' and tanggalcreated. The update path
            ' leaves both as stored, along with kodepi itself.
            If Not punyaHeader Then
                Using cmdHead As New MySqlCommand("insert into trpiheader(kodepi, kodeasli, tanggalcreated, kodesupplier, status, biaya, tanggaledit, tanggalfaktur, tanggaljatuhtempo, kodeakunbiaya, kodeakunpajak, metodeppn, persenppn, kodeakuntotal, kodedivisi, tanggalmasuk, subtotal, dpp, pajak, netto, keterangan, potongan) values(@kodepi, @kodeasli, @tglcreated, @kdsupp, 'KREDIT', @biaya, @tgledit, @tglfaktur, @tgljatuhtempo, @akunbiaya, @akunpajak, @metodeppn, @persenppn, @akuntotal, @divisi, @tglmasuk, @subtotal, @dpp, @pajak, @netto, @keterangan, @potongan)", sqlConnection, tx)
                    cmdHead.Parameters.AddWithValue("@kodepi", txtkodepo.Text)
                    cmdHead.Parameters.AddWithValue("@kodeasli", txtnoasli.Text)
                    cmdHead.Parameters.AddWithValue("@tglcreated", Date.Now)
                    ' With no supplier picked, GetColumnValue gives Nothing and ToString throws.
                    ' The Catch then rolls back and shows the message, so no header is written.
                    cmdHead.Parameters.AddWithValue("@kdsupp", lookupsupplier.GetColumnValue("KodeSupplier").ToString)
                    ' biaya stores the net figure, while potongan further down stores the gross
                    ' cut. Biaya Lain can therefore be recovered as potongan minus biaya, for
                    ' example 150,000 − 100,000 = 50,000.
                    cmdHead.Parameters.AddWithValue("@biaya", biayaValue)
                    cmdHead.Parameters.AddWithValue("@tgledit", Date.Now)
                    cmdHead.Parameters.AddWithValue("@tglfaktur", dttanggal.Value)
                    ' The due date is stored with its time part stripped. The invoice date from
                    ' dttanggal goes in with whatever time the picker holds.
                    cmdHead.Parameters.AddWithValue("@tgljatuhtempo", dtjatuhtempo.Value.Date)
                    cmdHead.Parameters.AddWithValue("@akunbiaya", kodeakunbiaya)
                    cmdHead.Parameters.AddWithValue("@akunpajak", kodeakunppn)
                    cmdHead.Parameters.AddWithValue("@metodeppn", metodeNormal)
                    cmdHead.Parameters.AddWithValue("@persenppn", persenSimpan)
                    cmdHead.Parameters.AddWithValue("@akuntotal", kodeakuntotal)
                    ' The division code comes from the main form's caption, so the header takes
                    ' whichever division is shown there at save time.
                    cmdHead.Parameters.AddWithValue("@divisi", Form1.DIVISI.Caption)
                    cmdHead.Parameters.AddWithValue("@tglmasuk", tanggalmasuk.Value)
                    cmdHead.Parameters.AddWithValue("@subtotal", subtotalValue)
                    cmdHead.Parameters.AddWithValue("@dpp", dppValue)
                    cmdHead.Parameters.AddWithValue("@pajak", pajakValue)
                    cmdHead.Parameters.AddWithValue("@netto", nettoValue)
                    cmdHead.Parameters.AddWithValue("@keterangan", txtketerangan.Text)
                    cmdHead.Parameters.AddWithValue("@potongan", potonganValue)
                    cmdHead.ExecuteNonQuery()
                End Using
            Else
                ' Every editable header column is overwritten with the form's current values. The
                ' netto, dpp and tax figures are those computed above after the tax recalculation.
                Using cmdHeadUpd As New MySqlCommand("update trpiheader set kodesupplier=@kdsupp, kodeasli=@kodeasli, biaya=@biaya, tanggaledit=@tgledit, tanggalfaktur=@tglfaktur, tanggaljatuhtempo=@tgljatuhtempo, kodeakunbiaya=@akunbiaya, kodeakunpajak=@akunpajak, metodeppn=@metodeppn, persenppn=@persenppn, kodeakuntotal=@akuntotal, kodedivisi=@divisi, tanggalmasuk=@tglmasuk, subtotal=@subtotal, dpp=@dpp, pajak=@pajak, netto=@netto, keterangan=@keterangan, potongan=@potongan where kodepi=@kodepi", sqlConnection, tx)
                    cmdHeadUpd.Parameters.AddWithValue("@kodepi", txtkodepo.Text)
                    cmdHeadUpd.Parameters.AddWithValue("@kodeasli", txtnoasli.Text)
                    cmdHeadUpd.Parameters.AddWithValue("@kdsupp", lookupsupplier.GetColumnValue("KodeSupplier").ToString)
                    cmdHeadUpd.Parameters.AddWithValue("@biaya", biayaValue)
                    cmdHeadUpd.Parameters.AddWithValue("@tgledit", Date.Now)
                    cmdHeadUpd.Parameters.AddWithValue("@tglfaktur", dttanggal.Value)
                    cmdHeadUpd.Parameters.AddWithValue("@tgljatuhtempo", dtjatuhtempo.Value.Date)
                    cmdHeadUpd.Parameters.AddWithValue("@akunbiaya", kodeakunbiaya)
                    cmdHeadUpd.Parameters.AddWithValue("@akunpajak", kodeakunppn)
                    cmdHeadUpd.Parameters.AddWithValue("@metodeppn", metodeNormal)
                    cmdHeadUpd.Parameters.AddWithValue("@persenppn", persenSimpan)
                    cmdHeadUpd.Parameters.AddWithValue("@akuntotal", kodeakuntotal)
                    cmdHeadUpd.Parameters.AddWithValue("@divisi", Form1.DIVISI.Caption)
                    cmdHeadUpd.Parameters.AddWithValue("@tglmasuk", tanggalmasuk.Value.Date)
                    cmdHeadUpd.Parameters.AddWithValue("@subtotal", subtotalValue)
                    cmdHeadUpd.Parameters.AddWithValue("@dpp", dppValue)
                    cmdHeadUpd.Parameters.AddWithValue("@pajak", pajakValue)
                    cmdHeadUpd.Parameters.AddWithValue("@netto", nettoValue)
                    cmdHeadUpd.Parameters.AddWithValue("@keterangan", txtketerangan.Text)
                    cmdHeadUpd.Parameters.AddWithValue("@potongan", potonganValue)
                    cmdHeadUpd.ExecuteNonQuery()
                End Using
            End If

            ' Details are replaced wholesale. Every saved row is reinserted from the grid, and
            ' urutan follows the current grid order.
            Using cmdDelDet As New MySqlCommand("delete from trpidetail where kodepi=@kodepi", sqlConnection, tx)
                cmdDelDet.Parameters.AddWithValue("@kodepi", txtkodepo.Text)
                cmdDelDet.ExecuteNonQuery()
            End Using

            ' Row handles 0 to DataRowCount − 1 walk the data rows in the grid's current order.
            ' That order becomes urutan through i + 1.
            For i As Integer = 0 To GridView1.DataRowCount - 1
                Dim itemKode As String = Convert.ToString(GridView1.GetRowCellValue(i, "KodeBarang"))
                ' Rows without an item code are skipped, but urutan still uses the grid index, so
                ' gaps in urutan are possible.
                If String.IsNullOrEmpty(itemKode) Then Continue For

                ' Each numeric cell goes through GetCellDouble and then CDec, so the values
                ' written below are Decimals even though the helper returns a Double.
                Dim qtyItem As Decimal = CDec(GetCellDouble(GridView1, i, "Qty"))
                Dim satuanItem As String = Convert.ToString(GridView1.GetRowCellValue(i, "Satuan"))
                Dim hargaSatuanItem As Decimal = CDec(GetCellDouble(GridView1, i, "HargaSatuan"))
                Dim disk1Item As Decimal = CDec(GetCellDouble(GridView1, i, "Disk1"))
                Dim disk2Item As Decimal = CDec(GetCellDouble(GridView1, i, "Disk2"))
                Dim disk3Item As Decimal = CDec(GetCellDouble(GridView1, i, "Disk3"))
                Dim potonganItem As Decimal = CDec(GetCellDouble(GridView1, i, "Potongan"))
                Dim hargaTotalItem As Decimal = CDec(GetCellDouble(GridView1, i, "HargaTotal"))
                Dim ppnItem As String = Convert.ToString(GridView1.GetRowCellValue(i, "PPN"))
                Dim pajakDetailItem As Decimal = CDec(GetCellDouble(GridView1, i, "PajakDetail"))
                Dim akunjualItem As String = Convert.ToString(GridView1.GetRowCellValue(i, "KodeAkunPenjualan"))
                Dim akunhppItem As String = Convert.ToString(GridView1.GetRowCellValue(i, "KodeAkunHPP"))
                Dim akunpersItem As String = Convert.ToString(GridView1.GetRowCellValue(i, "KodeAkunPersediaan"))
                Dim konversiItem As Decimal = CDec(GetCellDouble(GridView1, i, "Konversi"))
                ' A zero or missing conversion is treated as 1 so the base quantity follows the
                ' entered quantity.
                If konversiItem <= 0 Then konversiItem = 1
                Dim lokasiItem As String = Convert.ToString(GridView1.GetRowCellValue(i, "Lokasi"))

                ' Unit cost is per base unit and excludes included VAT. For example, 2 boxes with
                ' konversi 12 give 24 units. A hargatotal of 264,000 with pajakdetail 24,000 under
                ' INCLUSIVE gives 240,000 / 24 = 10,000. When the base quantity is 0, the cost
                ' stays 0 instead of dividing by zero.
                Dim qtyBaseItem As Decimal = qtyItem * konversiItem
                Dim hbterakhirItem As Decimal = 0
                If qtyBaseItem > 0 Then
                    Dim dppItem As Decimal = hargaTotalItem
                    ' Only INCLUSIVE lines not flagged "N" carry tax inside hargatotal. Other
                    ' lines use hargatotal as the cost base as is.
                    If metodeNormal = "INCLUSIVE" AndAlso ppnItem <> "N" Then
                        dppItem -= pajakDetailItem
                    End If
                    ' Decimal division keeps the per-unit cost exact to Decimal precision. For
                    ' example, 100,000 over 3 units stores 33,333.333… rather than a rounded
                    ' figure.
                    hbterakhirItem = dppItem / qtyBaseItem
                End If

                ' sisastock starts at 0 and hpp starts equal to hbterakhir. Stock quantities live
                ' in the FIFO layers posted after commit.
                Using cmdDet As New MySqlCommand("insert into trpidetail(kodepi, kodebarang, qty, satuan, hargasatuan, diskon1, diskon2, diskon3, potongan, hargatotal, PPN, pajakdetail, kodeakunpenjualan, kodeakunhpp, kodeakunpersediaan, konversi, kodeakunpotongan, kodelokasi, sisastock, hbterakhir, hpp, urutan) values(@kodepi, @kodebarang, @qty, @satuan, @hargasatuan, @disk1, @disk2, @disk3, @potongan, @hargatotal, @ppn, @pajakdetail, @akunjual, @akunhpp, @akunpers, @konversi, @akunpotongan, @kodelokasi, 0, @hbterakhir, @hpp, @urutan)", sqlConnection, tx)
                    cmdDet.Parameters.AddWithValue("@kodepi", txtkodepo.Text)
                    cmdDet.Parameters.AddWithValue("@kodebarang", itemKode)
                    cmdDet.Parameters.AddWithValue("@qty", qtyItem)
                    cmdDet.Parameters.AddWithValue("@satuan", satuanItem)
                    cmdDet.Parameters.AddWithValue("@hargasatuan", hargaSatuanItem)
                    cmdDet.Parameters.AddWithValue("@disk1", disk1Item)
                    cmdDet.Parameters.AddWithValue("@disk2", disk2Item)
                    cmdDet.Parameters.AddWithValue("@disk3", disk3Item)
                    cmdDet.Parameters.AddWithValue("@potongan", potonganItem)
                    cmdDet.Parameters.AddWithValue("@hargatotal", hargaTotalItem)
                    cmdDet.Parameters.AddWithValue("@ppn", ppnItem)
                    cmdDet.Parameters.AddWithValue("@pajakdetail", pajakDetailItem)
                    cmdDet.Parameters.AddWithValue("@akunjual", akunjualItem)
                    cmdDet.Parameters.AddWithValue("@akunhpp", akunhppItem)
                    cmdDet.Parameters.AddWithValue("@akunpers", akunpersItem)
                    cmdDet.Parameters.AddWithValue("@konversi", konversiItem)
                    ' The header-level discount account is written on every detail row, whatever
                    ' the row's own discount.
                    cmdDet.Parameters.AddWithValue("@akunpotongan", kodeakunpotongan)
                    cmdDet.Parameters.AddWithValue("@kodelokasi", lokasiItem)
                    cmdDet.Parameters.AddWithValue("@hbterakhir", hbterakhirItem)
                    ' hpp is seeded with the same per-base-unit cost as hbterakhir, for example
                    ' 10,000 for the 24-unit line above.
                    cmdDet.Parameters.AddWithValue("@hpp", hbterakhirItem)
                    ' urutan is 1-based. A grid row at index 0 is stored as 1.
                    cmdDet.Parameters.AddWithValue("@urutan", i + 1)
                    cmdDet.ExecuteNonQuery()
                End Using
            Next

            ' The commit comes before FIFO posting. Posting runs in its own call and transaction,
            ' so a posting failure leaves the saved invoice in place and only shows a message.
            tx.Commit()

            ' Posting FIFO
            PostFifoPembelian(txtkodepo.Text)
            AccessControlHelper.RefreshOpenFormDataRecord(GetType(FLISTPEMBELIAN))

            PopupHelper.Show("Data pembelian tersimpan.")
            ' Runs only when everything above succeeded. A failure leaves the form filled so the
            ' user can retry.
            ResetFormAfterSave()
        Catch ex As Exception
            Try
                If tx IsNot Nothing Then tx.Rollback()
            Catch
            End Try
            PopupHelper.Show(ex.Message)
        Finally
            ' Runs on every exit, including the early Exit Sub for consumed layers, so the
            ' transaction is disposed and the connection closed each time.
            Try
                If tx IsNot Nothing Then tx.Dispose()
            Catch
            End Try
            Try
                TutupDB()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Returns True when any layer from this purchase has been partly consumed. An empty code
    ''' returns False.
    ''' </summary>
    Private Function IsLayerPembelianSudahTerpakai(kodePi As String, tx As MySqlTransaction) As Boolean
        If String.IsNullOrWhiteSpace(kodePi) Then Return False
        Try
            ' A layer counts as used as soon as any of its quantity has gone. For example,
            ' qty_awal 24 with qty_sisa 20 returns a row, and the edit is refused. LIMIT 1 stops
            ' at the first such layer.
            Using cmd As New MySqlCommand("SELECT 1 FROM trfifo_layer WHERE source_type='PEMBELIAN' AND source_no=@kodepi AND qty_sisa < qty_awal LIMIT 1", sqlConnection, tx)
                cmd.Parameters.AddWithValue("@kodepi", kodePi)
                Return Not cmd.ExecuteScalar Is Nothing
            End Using
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Deletes consumption rows first because they reference layers through layer_id. Movements and
    ''' layers follow, all inside the caller's transaction.
    ''' </summary>
    Private Sub CleanupStaleFifoPembelianByKodePi(kodePi As String, tx As MySqlTransaction)
        ' An empty or blank code is ignored, so the delete statements below never run with an
        ' empty source number.
        If String.IsNullOrWhiteSpace(kodePi) Then Exit Sub

        Try
            ' MySQL's multi-table DELETE removes only rows from the alias named after DELETE, here
            ' trfifo_consumption. The joined layers stay until their own delete below.
            Using cmdConsumption As New MySqlCommand("DELETE c FROM trfifo_consumption c INNER JOIN trfifo_layer l ON l.layer_id = c.layer_id WHERE l.source_type='PEMBELIAN' AND l.source_no=@kodepi", sqlConnection, tx)
                cmdConsumption.Parameters.AddWithValue("@kodepi", kodePi)
                cmdConsumption.ExecuteNonQuery()
            End Using

            ' Stock movements are matched by transaksi_type and transaksi_no, not by layer, so
            ' every PEMBELIAN movement under this code is removed.
            Using cmdMove As New MySqlCommand("DELETE FROM trstock_movement WHERE transaksi_type='PEMBELIAN' AND transaksi_no=@kodepi", sqlConnection, tx)
                cmdMove.Parameters.AddWithValue("@kodepi", kodePi)
                cmdMove.ExecuteNonQuery()
            End Using

            ' Layers go last, after everything that points at them has been removed.
            Using cmdLayer As New MySqlCommand("DELETE FROM trfifo_layer WHERE source_type='PEMBELIAN' AND source_no=@kodepi", sqlConnection, tx)
                cmdLayer.Parameters.AddWithValue("@kodepi", kodePi)
                cmdLayer.ExecuteNonQuery()
            End Using
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Compares base quantities across three sources: detail (qty times konversi), layer qty_awal,
    ''' and movement qty_in. They count as balanced within 0.01. An empty code or no result row
    ''' counts as balanced, so no repost is triggered.
    ''' </summary>
    Private Function IsFifoPembelianBalanced(kodePi As String) As Boolean
        If String.IsNullOrWhiteSpace(kodePi) Then Return True

        ' Soft-deleted detail rows are excluded only when the DLT column exists in the table.
        Dim pakaiDltDetail As String =
            If(TableHasColumn("trpidetail", "DLT", Nothing), " AND COALESCE(d.DLT,'0')='0'", "")

        ' Runs on the connection PostFifoPembelian has open, outside any transaction. For example,
        ' a line of 2 boxes at konversi 12 gives qty_detail 24. Layers of 24 and movements of 24
        ' count as balanced, while no layers at all gives qty_layer 0 and triggers the rebuild.
        Using cmd As New MySqlCommand("SELECT " &
                                      "COALESCE((SELECT SUM(CASE WHEN COALESCE(d.konversi,0) > 0 " &
                                      "THEN COALESCE(d.qty,0) * COALESCE(d.konversi,0) " &
                                      "ELSE 0 END) FROM trpidetail d WHERE d.kodepi = @kodepi" & pakaiDltDetail & "),0) AS qty_detail, " &
                                      "COALESCE((SELECT SUM(COALESCE(l.qty_awal,0)) FROM trfifo_layer l WHERE l.source_type = 'PEMBELIAN' AND l.source_no = @kodepi),0) AS qty_layer, " &
                                      "COALESCE((SELECT SUM(COALESCE(m.qty_in,0)) FROM trstock_movement m WHERE m.transaksi_type = 'PEMBELIAN' AND m.transaksi_no = @kodepi),0) AS qty_movement",
                                      sqlConnection)
            cmd.Parameters.AddWithValue("@kodepi", kodePi)

            Using rd As MySqlDataReader = cmd.ExecuteReader()
                If rd.Read() Then
                    Dim qtyDetail As Decimal = Convert.ToDecimal(rd("qty_detail"))
                    Dim qtyLayer As Decimal = Convert.ToDecimal(rd("qty_layer"))
                    Dim qtyMovement As Decimal = Convert.ToDecimal(rd("qty_movement"))

                    Return Math.Abs(qtyDetail - qtyLayer) <= FIFO_TOLERANSI AndAlso
                           Math.Abs(qtyDetail - qtyMovement) <= FIFO_TOLERANSI
                End If
            End Using
        End Using

        ' Reached when the reader returns no row. The invoice is then treated as balanced and not
        ' reposted.
        Return True
    End Function

    ''' <summary>
    ''' Posts FIFO through the stored procedure first, then applies purchase discounts to the
    ''' layers. If detail, layer and movement quantities then disagree, it rebuilds them in code and
    ''' reapplies the discounts.
    ''' </summary>
    Private Sub PostFifoPembelian(kodePi As String)
        ' Called after the invoice is committed. It opens its own connection through bukaDB and
        ' closes it in Finally, and it never rethrows, so the save always goes on to its success
        ' message.
        Try
            If String.IsNullOrWhiteSpace(kodePi) Then Exit Sub

            bukaDB()
            ' The stored procedure receives the invoice code and the user code from the main
            ' form's caption.
            Using fifoPost As New MySqlCommand("CALL sp_fifo_post_pembelian(@kodepi, @user)", sqlConnection)
                fifoPost.Parameters.AddWithValue("@kodepi", kodePi)
                fifoPost.Parameters.AddWithValue("@user", Form1.KODE.Caption)
                fifoPost.ExecuteNonQuery()
            End Using
            ' Discounts are applied only after layers exist. That is why the same call is repeated
            ' after each rebuild below.
            ApplyDiskonPembelianToFifoLayer(kodePi)

            ' The check runs after the procedure call, so a posting that leaves quantities out of
            ' step is rebuilt without the user retrying.
            If Not IsFifoPembelianBalanced(kodePi) Then
                PostFifoPembelianTanpaDlt(kodePi)
                ApplyDiskonPembelianToFifoLayer(kodePi)
            End If
        Catch ex As Exception
            ' ex.Message could be Nothing, so an empty string is used to keep the IndexOf checks
            ' from throwing.
            Dim msg As String = If(ex.Message, "")
            ' Only two errors fall back to the in-code posting: a missing DLT column and a missing
            ' procedure. Any other error is shown and not rethrown, so the caller still reports
            ' the save as done.
            If (msg.IndexOf("unknown column", StringComparison.OrdinalIgnoreCase) >= 0 AndAlso
                msg.IndexOf("dlt", StringComparison.OrdinalIgnoreCase) >= 0) OrElse
               (msg.IndexOf("procedure", StringComparison.OrdinalIgnoreCase) >= 0 AndAlso
                msg.IndexOf("does not exist", StringComparison.OrdinalIgnoreCase) >= 0) Then
                Try
                    ' The in-code rebuild can itself throw, for example when consumption already
                    ' points at the layers. That error is shown instead of the original one.
                    PostFifoPembelianTanpaDlt(kodePi)
                    ApplyDiskonPembelianToFifoLayer(kodePi)
                Catch ex2 As Exception
                    PopupHelper.Show("FIFO Pembelian gagal diposting: " & ex2.Message)
                End Try
            Else
                PopupHelper.Show("FIFO Pembelian gagal diposting: " & ex.Message)
            End If
        Finally
            Try
                ' The save handler's Finally calls TutupDB again afterwards. Both calls are
                ' wrapped, so a second close cannot raise an error out of either method.
                TutupDB()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds one layer and one movement per detail row in its own transaction. It refuses when
    ''' any consumption already points at this purchase's layers, because deleting the layers would
    ''' orphan it. Layer and movement dates are the posting time, not the invoice date.
    ''' </summary>
    Private Sub PostFifoPembelianTanpaDlt(kodePi As String)
        ' A blank code is ignored, so nothing is deleted or inserted for an empty source number.
        If String.IsNullOrWhiteSpace(kodePi) Then Exit Sub

        Dim tx As MySqlTransaction = Nothing
        Try
            ' This may run after the procedure call on an already open connection, so the
            ' connection is opened only when it is closed.
            If sqlConnection.State <> ConnectionState.Open Then sqlConnection.Open()
            tx = sqlConnection.BeginTransaction()

            ' Unlike the edit check, any consumption row at all blocks the rebuild, even one that
            ' leaves qty_sisa unchanged.
            Using cmdGuard As New MySqlCommand("SELECT 1 FROM trfifo_consumption c JOIN trfifo_layer l ON l.id = c.layer_id WHERE l.source_type='PEMBELIAN' AND l.source_no=@kodepi LIMIT 1", sqlConnection, tx)
                cmdGuard.Parameters.AddWithValue("@kodepi", kodePi)
                If Not cmdGuard.ExecuteScalar Is Nothing Then
                    ' The throw goes to this method's Catch, which rolls back before rethrowing,
                    ' so no deletes are kept.
                    Throw New Exception("Layer pembelian sudah terpakai, tidak bisa repost otomatis")
                End If
            End Using

            ' Movements and layers are deleted before they are rebuilt, so running this twice
            ' yields the same rows rather than duplicates.
            Using cmdDelMov As New MySqlCommand("DELETE FROM trstock_movement WHERE transaksi_type='PEMBELIAN' AND transaksi_no=@kodepi", sqlConnection, tx)
                cmdDelMov.Parameters.AddWithValue("@kodepi", kodePi)
                cmdDelMov.ExecuteNonQuery()
            End Using

            Using cmdDelLayer As New MySqlCommand("DELETE FROM trfifo_layer WHERE source_type='PEMBELIAN' AND source_no=@kodepi", sqlConnection, tx)
                cmdDelLayer.Parameters.AddWithValue("@kodepi", kodePi)
                cmdDelLayer.ExecuteNonQuery()
            End Using

            Dim tbDet As New DataTable()
            ' The query does not name a DLT column, so it runs whether or not trpidetail has one.
            ' It reads the committed detail rows together with the header's tax method.
            Using cmd As New MySqlCommand("SELECT " &
                                          "CAST(d.ID AS CHAR) AS ID, " &
                                          "d.kodebarang, " &
                                          "COALESCE(d.kodelokasi,'') AS kodelokasi, " &
                                          "COALESCE(d.qty,0) AS qty, " &
                                          "COALESCE(d.konversi,0) AS konversi, " &
                                          "COALESCE(d.hargatotal,0) AS hargatotal, " &
                                          "COALESCE(d.pajakdetail,0) AS pajakdetail, " &
                                          "COALESCE(d.PPN,'N') AS PPN, " &
                                          "COALESCE(h.metodeppn,'TANPA PPN') AS metodeppn " &
                                          "FROM trpidetail d " &
                                          "JOIN trpiheader h ON h.kodepi=d.kodepi " &
                                          "WHERE d.kodepi = @kodepi",
                                          sqlConnection, tx)
                cmd.Parameters.AddWithValue("@kodepi", kodePi)
                Using da As New MySqlDataAdapter(cmd)
                    da.Fill(tbDet)
                End Using
            End Using

            For Each rw As DataRow In tbDet.Rows
                Dim detId As String = Convert.ToString(rw("ID"))
                Dim kodeBarang As String = Convert.ToString(rw("kodebarang"))
                Dim kodeLokasi As String = Convert.ToString(rw("kodelokasi"))
                Dim qtyBeli As Decimal = Convert.ToDecimal(rw("qty"))
                Dim konversi As Decimal = Convert.ToDecimal(rw("konversi"))
                Dim hargaTotal As Decimal = Convert.ToDecimal(rw("hargatotal"))
                Dim pajakDetail As Decimal = Convert.ToDecimal(rw("pajakdetail"))
                Dim ppnFlag As String = Convert.ToString(rw("PPN"))
                Dim metodePpn As String = NormalizeMetodePpn(Convert.ToString(rw("metodeppn")), -1D)

                ' The base quantity here is not forced to a conversion of 1. A stored konversi of
                ' 0 gives 0 and the row is skipped.
                Dim qtyBase As Decimal = qtyBeli * konversi
                ' Rows with zero or negative base quantity get no layer. This matches the balance
                ' check, which counts them as 0.
                If qtyBase <= 0 Then Continue For

                Dim dppItem As Decimal = hargaTotal
                If metodePpn = "INCLUSIVE" AndAlso ppnFlag <> "N" Then dppItem -= pajakDetail
                ' The division is always by a positive base quantity, because non-positive ones
                ' were skipped above. For example, 240,000 over 24 gives 10,000.
                Dim hpp As Decimal = dppItem / qtyBase

                ' qty_awal and qty_sisa both start at the full base quantity, which marks the
                ' layer as unconsumed for the edit check.
                Using cmdLayer As New MySqlCommand("INSERT INTO trfifo_layer(tanggal_masuk, kodebarang, kodelokasi, source_type, source_no, source_detail_id, qty_awal, qty_sisa, hpp_unit, status_layer, created_at, created_by) VALUES(NOW(), @kodebarang, @kodelokasi, 'PEMBELIAN', @kodepi, @detid, @qtybase, @qtybase, @hpp, 'OPEN', NOW(), @usr)", sqlConnection, tx)
                    cmdLayer.Parameters.AddWithValue("@kodebarang", kodeBarang)
                    cmdLayer.Parameters.AddWithValue("@kodelokasi", kodeLokasi)
                    cmdLayer.Parameters.AddWithValue("@kodepi", kodePi)
                    ' The detail ID is stored as source_detail_id. This is the link the debit note
                    ' correction uses to find the layer for each line.
                    cmdLayer.Parameters.AddWithValue("@detid", detId)
                    cmdLayer.Parameters.AddWithValue("@qtybase", qtyBase)
                    cmdLayer.Parameters.AddWithValue("@hpp", hpp)
                    cmdLayer.Parameters.AddWithValue("@usr", Form1.KODE.Caption)
                    cmdLayer.ExecuteNonQuery()
                End Using

                Using cmdMoveIn As New MySqlCommand("INSERT INTO trstock_movement(tanggal, transaksi_type, transaksi_no, ref_detail_id, kodebarang, kodelokasi, qty_in, qty_out, nilai_in, nilai_out, created_at, created_by) VALUES(NOW(), 'PEMBELIAN', @kodepi, @detid, @kodebarang, @kodelokasi, @qtyin, 0, @nilaiin, 0, NOW(), @usr)", sqlConnection, tx)
                    cmdMoveIn.Parameters.AddWithValue("@kodepi", kodePi)
                    cmdMoveIn.Parameters.AddWithValue("@detid", detId)
                    cmdMoveIn.Parameters.AddWithValue("@kodebarang", kodeBarang)
                    cmdMoveIn.Parameters.AddWithValue("@kodelokasi", kodeLokasi)
                    cmdMoveIn.Parameters.AddWithValue("@qtyin", qtyBase)
                    ' The movement value equals the line's cost base up to rounding, for example
                    ' 24 × 10,000 = 240,000.
                    cmdMoveIn.Parameters.AddWithValue("@nilaiin", qtyBase * hpp)
                    cmdMoveIn.Parameters.AddWithValue("@usr", Form1.KODE.Caption)
                    cmdMoveIn.ExecuteNonQuery()
                End Using
            Next

            ' All layers and movements for the invoice are committed together, or none are.
            tx.Commit()
        Catch
            Try
                If tx IsNot Nothing Then tx.Rollback()
            Catch
            End Try
            ' Rethrown after the rollback so the caller shows the posting error.
            Throw
        Finally
            Try
                If tx IsNot Nothing Then tx.Dispose()
            Catch
            End Try
        End Try
    End Sub
    ''' <summary>
    ''' Handles edits by column name, as in the return forms: a barcode fills the row, an item
    ''' pick fills price, unit, tax flag and accounts, a unit pick loads its conversion and
    ''' price, and any edit of a priced column recalculates the line.
    ''' </summary>
    Private Sub GridView1_CellValueChanged(sender As Object, e As DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs) Handles GridView1.CellValueChanged
        ' SetRowCellValue calls made while either flag is set re-enter this handler and return at
        ' once. That keeps code-driven fills from being handled as user edits.
        If isInternalChange OrElse loadingData Then Return
        Try
            Dim value1 As String = Convert.ToString(e.Value)
            If e.Column Is CLBarcode Then
                Dim barcode As String = value1.Trim()
                If String.IsNullOrWhiteSpace(barcode) Then Return
                ' The scanned barcode names an item and one of its units; setting those two cells
                ' runs the item and unit branches below, exactly as picking them by hand.
                Dim dtBarcode As DataTable = Nothing
                Try
                    bukaDB()
                    ' The lookup opens and closes its own connection around this one call. The
                    ' result table is read after the connection is closed.
                    dtBarcode = AmbilBarcodeKonversi(barcode, "", False)
                Finally
                    Try
                        TutupDB()
                    Catch
                    End Try
                End Try
                ' An unknown barcode is cleared with the flag set, so the clearing does not
                ' re-enter this branch. The barcode editor is then reopened for another scan.
                If dtBarcode Is Nothing OrElse dtBarcode.Rows.Count = 0 Then
                    PopupHelper.Show("Barcode tidak ditemukan di msbarangkonversi: " & barcode)
                    isInternalChange = True
                    Try
                        GridView1.SetRowCellValue(e.RowHandle, CLBarcode, "")
                    Finally
                        isInternalChange = False
                    End Try
                    GridView1.FocusedColumn = CLBarcode
                    GridView1.ShowEditor()
                    Return
                End If
                ' The name column holds the item code as its lookup key. Setting it with the flag
                ' off re-enters this handler through the item branch, and the unit set next goes
                ' through the unit branch.
                GridView1.SetRowCellValue(e.RowHandle, CLNamaBarang, Convert.ToString(dtBarcode.Rows(0)("kodebarang")))
                GridView1.SetRowCellValue(e.RowHandle, CLSatuan, Convert.ToString(dtBarcode.Rows(0)("satuan")))
                ' Committing the row raises RowUpdated, which recalculates the invoice totals.
                GridView1.UpdateCurrentRow()
                ' Moves to a new row's barcode cell, so consecutive scans each add a line.
                FokusBarcodeBarisBaru()
                Return
            End If

            ' The flag is held while the row is filled, so the many SetRowCellValue calls do not
            ' each trigger a recalculation. KalkulasiDetail runs once after the flag is cleared.
            If e.Column Is CLNamaBarang Then
                isInternalChange = True
                Try
                    Dim lookupRow As DataRowView = Nothing
                    Dim namaLookupEdit As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit = TryCast(CLNamaBarang.ColumnEdit, DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit)
                    If namaLookupEdit IsNot Nothing Then
                        lookupRow = TryCast(namaLookupEdit.GetDataSourceRowByKeyValue(value1), DataRowView)
                    End If
                    ' Returns an empty string when the lookup row is missing or lacks the column,
                    ' so each field below falls back to empty rather than throwing.
                    Dim ambil = Function(kolom As String) As String
                                    If lookupRow Is Nothing OrElse Not lookupRow.DataView.Table.Columns.Contains(kolom) Then Return ""
                                    Return Convert.ToString(lookupRow(kolom))
                                End Function

                    Dim hargaBase As Decimal = 0D
                    ' When TryParse fails, hargaBase is set to 0, so an item with no readable
                    ' purchase price starts at a unit price of 0.
                    Decimal.TryParse(ambil("hb"), hargaBase)
                    ' Every item change resets quantity, conversion and all discounts, so values
                    ' entered for the previous item on this row are lost.
                    GridView1.SetRowCellValue(e.RowHandle, CLQty, 1D)
                    GridView1.SetRowCellValue(e.RowHandle, CLHargaSatuan, hargaBase)
                    GridView1.SetRowCellValue(e.RowHandle, CLSatuan, ambil("satuan"))
                    GridView1.SetRowCellValue(e.RowHandle, CLPPN, ambil("ppn"))
                    GridView1.SetRowCellValue(e.RowHandle, CLKonversi, 1D)
                    GridView1.SetRowCellValue(e.RowHandle, CLDisk1, 0D)
                    GridView1.SetRowCellValue(e.RowHandle, CLDisk2, 0D)
                    GridView1.SetRowCellValue(e.RowHandle, CLDisk3, 0D)
                    GridView1.SetRowCellValue(e.RowHandle, CLPotongan, 0D)

                    ' The item master supplies the tax flag and the three account codes, and the
                    ' unit with conversion 1 replaces the lookup's default unit.
                    Try
                        bukaDB()
                        ' The item master's tax flag overwrites the one taken from the lookup. If
                        ' no master row exists, the lookup's values stay.
                        Using cmd As New MySqlCommand("select kodeakunpenjualan, kodeakunpersediaan, kodeakunhpp, ppn from msbarang where kodebarang = @kodebarang", sqlConnection)
                            cmd.Parameters.AddWithValue("@kodebarang", value1)
                            Using dr As MySqlDataReader = cmd.ExecuteReader()
                                If dr.Read() Then
                                    GridView1.SetRowCellValue(e.RowHandle, CLKodeAkunHPP, dr("kodeakunhpp"))
                                    GridView1.SetRowCellValue(e.RowHandle, CLKodeAkunPenjualan, dr("kodeakunpenjualan"))
                                    GridView1.SetRowCellValue(e.RowHandle, CLKodeAkunPersediaan, dr("kodeakunpersediaan"))
                                    GridView1.SetRowCellValue(e.RowHandle, CLPPN, dr("ppn"))
                                End If
                            End Using
                        End Using
                        ' The unit whose conversion is 1 replaces the lookup's unit, which lines
                        ' up with the conversion of 1 set above. An empty or NULL result leaves
                        ' the lookup's unit in place.
                        Using cmdSatuan As New MySqlCommand("select satuan from msbarangkonversi where kodebarang = @kode and konversi = 1 limit 1", sqlConnection)
                            cmdSatuan.Parameters.AddWithValue("@kode", value1)
                            Dim objSatuan = cmdSatuan.ExecuteScalar()
                            If objSatuan IsNot Nothing AndAlso Not IsDBNull(objSatuan) AndAlso objSatuan.ToString() <> "" Then
                                GridView1.SetRowCellValue(e.RowHandle, CLSatuan, objSatuan.ToString())
                            End If
                        End Using

                        ' A location already on the row is kept. Only an empty one is filled from
                        ' GetDefaultLokasiKode.
                        Dim defaultLokasi As String = Convert.ToString(GridView1.GetRowCellValue(e.RowHandle, CLLokasi))
                        If String.IsNullOrEmpty(defaultLokasi) Then
                            ' The connection is closed before GetDefaultLokasiKode is called. The
                            ' Finally below calls TutupDB a second time inside a Try.
                            TutupDB()
                            defaultLokasi = GetDefaultLokasiKode()
                            If Not String.IsNullOrEmpty(defaultLokasi) Then GridView1.SetRowCellValue(e.RowHandle, CLLokasi, defaultLokasi)
                        End If
                    Catch ex As Exception
                        PopupHelper.Show(ex.Message)
                    Finally
                        Try
                            TutupDB()
                        Catch
                        End Try
                    End Try
                    AturPosisiKolomQty()
                Finally
                    isInternalChange = False
                End Try
                ' Runs with the flag already cleared, after the row holds the final unit, price
                ' and conversion.
                KalkulasiDetail(e.RowHandle)
                UpdateBarangTerjual()
                Return
            End If

            ' A unit pick loads its conversion factor and purchase price; a unit without a
            ' conversion row removes the line.
            If e.Column Is CLSatuan Then
                Try
                    bukaDB()
                    Using cmd As New MySqlCommand("select konversi, hbkonversi from msbarangkonversi where kodebarang = @kodebarang and satuan = @satuan limit 1", sqlConnection)
                        ' The item code is read from the row's KodeBarang field, so a unit picked
                        ' before any item looks up an empty code and finds no conversion.
                        cmd.Parameters.AddWithValue("@kodebarang", Convert.ToString(GridView1.GetRowCellValue(e.RowHandle, "KodeBarang")))
                        cmd.Parameters.AddWithValue("@satuan", value1)
                        Using dr As MySqlDataReader = cmd.ExecuteReader()
                            If dr.Read() Then
                                isInternalChange = True
                                Try
                                    GridView1.SetRowCellValue(e.RowHandle, CLKonversi, dr("konversi"))
                                    GridView1.SetRowCellValue(e.RowHandle, CLHargaSatuan, dr("hbkonversi"))
                                Finally
                                    isInternalChange = False
                                End Try
                            Else
                                ' The reader is closed before the popup and the row delete. Exit
                                ' Sub still runs the Finally, which closes the connection.
                                dr.Close()
                                PopupHelper.Show("Konversi tidak ada!")
                                ' The flags are off at this point, so the delete raises
                                ' RowDeleted, and the invoice totals are recalculated without this
                                ' line.
                                GridView1.DeleteRow(e.RowHandle)
                                Exit Sub
                            End If
                        End Using
                    End Using
                Catch ex As Exception
                    PopupHelper.Show(ex.Message)
                    Exit Sub
                Finally
                    Try
                        TutupDB()
                    Catch
                    End Try
                End Try
            End If

            ' A unit change arrives here after its conversion and price have been loaded, so the
            ' line is recalculated with the new figures.
            If e.Column Is CLSatuan OrElse e.Column Is CLQty OrElse e.Column Is CLHargaSatuan OrElse
               e.Column Is CLDisk1 OrElse e.Column Is CLDisk2 OrElse e.Column Is CLDisk3 OrElse
               e.Column Is CLPotongan OrElse e.Column Is CLPPN Then
                KalkulasiDetail(e.RowHandle)
            End If
        Catch ex As Exception
            ' Clears the flag in case an exception escaped while it was set, so later user edits
            ' are not ignored.
            isInternalChange = False
            PopupHelper.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Does nothing when no data row is focused. After a Yes, the grid's selected rows are deleted,
    ''' and RowDeleted then recalculates the totals.
    ''' </summary>
    Private Sub RepositoryItemButtonEdit3_Click(sender As Object, e As EventArgs) Handles RepositoryItemButtonEdit3.Click
        If GridView1.FocusedRowHandle < 0 Then Exit Sub
        If PopupHelper.Show("Yakin Hapus " & GridView1.GetRowCellDisplayText(GridView1.FocusedRowHandle, CLNamaBarang) & " ?", "Hapus", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            GridView1.DeleteSelectedRows()
        End If
    End Sub

    ''' <summary>
    ''' Skipped for deletes made while loading or during internal changes. Those callers are left to
    ''' recalculate themselves.
    ''' </summary>
    Private Sub GridView1_RowDeleted(sender As Object, e As DevExpress.Data.RowDeletedEventArgs) Handles GridView1.RowDeleted
        If isInternalChange OrElse loadingData Then Return
        KalkulasiTotal()
        UpdateBarangTerjual()
    End Sub

    ''' <summary>
    ''' Fires when a row is committed, for example after a barcode fill, and refreshes the invoice
    ''' totals.
    ''' </summary>
    Private Sub GridView1_RowUpdated(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowObjectEventArgs) Handles GridView1.RowUpdated
        If isInternalChange OrElse loadingData Then Return
        KalkulasiTotal()
        UpdateBarangTerjual()
    End Sub

    ''' <summary>
    ''' Unlike the grid handlers, these two are not guarded by loadingData or isInternalChange, so
    ''' they recalculate even while data is being loaded.
    ''' </summary>
    Private Sub txtpotongan_EditValueChanged(sender As Object, e As EventArgs) Handles txtpotongan.EditValueChanged
        KalkulasiTotal()
    End Sub

    Private Sub txtbiayalain_EditValueChanged(sender As Object, e As EventArgs) Handles txtbiayalain.EditValueChanged
        KalkulasiTotal()
    End Sub

    ''' <summary>
    ''' New lines start at quantity 1 and conversion 1 with no discounts, at the default location.
    ''' </summary>
    Private Sub GridView1_InitNewRow(sender As Object, e As DevExpress.XtraGrid.Views.Grid.InitNewRowEventArgs) Handles GridView1.InitNewRow
        ' The previous flag value is restored rather than cleared. A new row created during
        ' loading or another internal change therefore leaves the outer state as it was.
        Dim sebelumnya As Boolean = isInternalChange
        isInternalChange = True
        Try
            GridView1.SetRowCellValue(e.RowHandle, CLQty, 1D)
            GridView1.SetRowCellValue(e.RowHandle, CLKonversi, 1D)
            GridView1.SetRowCellValue(e.RowHandle, CLDisk1, 0D)
            GridView1.SetRowCellValue(e.RowHandle, CLDisk2, 0D)
            GridView1.SetRowCellValue(e.RowHandle, CLDisk3, 0D)
            GridView1.SetRowCellValue(e.RowHandle, CLPotongan, 0D)
            ' While loading, the stored location is left to the loader, so no default location is
            ' set.
            If Not loadingData Then
                Dim defaultLokasi As String = GetDefaultLokasiKode()
                If Not String.IsNullOrEmpty(defaultLokasi) Then GridView1.SetRowCellValue(e.RowHandle, CLLokasi, defaultLokasi)
            End If
        Finally
            isInternalChange = sebelumnya
        End Try
    End Sub

    ''' <summary>
    ''' Every row shares one unit editor, so its list is rebound to the focused item each time it
    ''' opens.
    ''' </summary>
    Private Sub GridView1_ShownEditor(sender As Object, e As EventArgs) Handles GridView1.ShownEditor
        If GridView1.FocusedColumn IsNot CLSatuan Then Return
        Dim editor As DevExpress.XtraEditors.LookUpEdit = TryCast(GridView1.ActiveEditor, DevExpress.XtraEditors.LookUpEdit)
        If editor Is Nothing OrElse editor.Properties Is Nothing Then Return
        ' Rebinding on every open makes the list show only the focused row's item units.
        ' PopulateColumns rebuilds the columns for the new source.
        editor.Properties.DataSource = GetSatuan(Convert.ToString(GridView1.GetFocusedRowCellValue("KodeBarang")))
        editor.Properties.PopulateColumns()
    End Sub

    ''' <summary>
    ''' Skipped while loading, so the item panel is refreshed only by user navigation.
    ''' </summary>
    Private Sub GridView1_FocusedRowChanged(sender As Object, e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles GridView1.FocusedRowChanged
        If loadingData Then Return
        UpdateBarangTerjual()
    End Sub

    ''' <summary>
    ''' Page Down starts a new line with the cursor in the barcode cell.
    ''' </summary>
    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        If e.KeyCode = Keys.Next Then
            FokusBarcodeBarisBaru()
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Delete outside a cell editor removes the focused line after the same question as the
    ''' delete button.
    ''' </summary>
    Private Sub GridControl1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridControl1.KeyDown
        ' The IsEditing check leaves Delete inside an open editor to the editor, so it erases text
        ' there instead of removing the line.
        If e.KeyCode = Keys.Delete AndAlso Not GridView1.IsEditing Then
            RepositoryItemButtonEdit3_Click(sender, EventArgs.Empty)
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Needs an invoice code. The print form opens without being modal and takes the code as it
    ''' stands on the form, whether or not it has been saved.
    ''' </summary>
    Private Sub SimpleButton3_Click(sender As Object, e As EventArgs) Handles SimpleButton3.Click
        If String.IsNullOrWhiteSpace(txtkodepo.Text) Then Exit Sub
        Dim frm As New FCetakBuktiPembelian(txtkodepo.Text)
        frm.Show()
        frm.Focus()
    End Sub

    ''' <summary>
    ''' Posts a PREVIEW debit note against its purchase without touching the invoice: the
    ''' remaining FIFO layer of each changed line is revalued (and its quantity corrected), the
    ''' share already consumed goes to HPP, a DN journal is written under the debit note code, the
    ''' payable change is allocated to the supplier, and the note becomes POSTED. All in one
    ''' transaction; any error rolls back and is thrown to the caller. Returns a short summary.
    ''' </summary>
    Public Function ExecuteDebitNotePurchaseCorrection(ByVal kodeDebitNote As String) As String
        ' A blank or Nothing code is trimmed to empty and rejected before any database work.
        Dim kode As String = If(kodeDebitNote, "").Trim()
        If kode = "" Then Throw New ArgumentException("Kode debit note belum diisi.")
        ' The posting user falls back to "SYSTEM" when the main form shows no user code.
        Dim usr As String = If(String.IsNullOrWhiteSpace(Form1.KODE.Caption), "SYSTEM", Form1.KODE.Caption.Trim())

        Dim tx As MySqlTransaction = Nothing
        Try
            bukaDB()
            tx = sqlConnection.BeginTransaction()

            Dim kodePi As String = "", kodeSupplier As String = "", status As String = ""
            Dim tanggal As Date = Date.Now
            Dim selisihPpn As Decimal = 0D
            ' FOR UPDATE locks the note's header row until commit or rollback. A second post of
            ' the same note waits, then reads status POSTED and is refused.
            Using cmd As New MySqlCommand("SELECT kodepi, kodesupplier, status, tanggaldebitnote, selisihppn FROM trdebitnoteheader WHERE kodedebitnote=@kode FOR UPDATE", sqlConnection, tx)
                cmd.Parameters.AddWithValue("@kode", kode)
                Using dr As MySqlDataReader = cmd.ExecuteReader()
                    If Not dr.Read() Then Throw New Exception("Debit note " & kode & " tidak ditemukan.")
                    kodePi = Convert.ToString(dr("kodepi"))
                    kodeSupplier = Convert.ToString(dr("kodesupplier"))
                    status = Convert.ToString(dr("status")).Trim().ToUpperInvariant()
                    ' A NULL note date leaves tanggal at the current time. That date is then used
                    ' for the movements, the journal and the allocation.
                    If Not IsDBNull(dr("tanggaldebitnote")) Then tanggal = Convert.ToDateTime(dr("tanggaldebitnote"))
                    selisihPpn = ToDec(dr("selisihppn"))
                End Using
            End Using
            If status <> "PREVIEW" Then Throw New Exception("Debit note " & kode & " tidak berstatus PREVIEW.")

            Dim metodePi As String = "", akunPpn As String = "", akunHutang As String = "", divisi As String = ""
            ' Every column is coalesced to an empty string, so missing accounts or division arrive
            ' as empty values rather than DBNull.
            Using cmd As New MySqlCommand("SELECT COALESCE(metodeppn,'') AS metodeppn, COALESCE(kodeakunpajak,'') AS kodeakunpajak, COALESCE(kodeakuntotal,'') AS kodeakuntotal, COALESCE(kodedivisi,'') AS kodedivisi FROM trpiheader WHERE kodepi=@kodepi", sqlConnection, tx)
                cmd.Parameters.AddWithValue("@kodepi", kodePi)
                Using dr As MySqlDataReader = cmd.ExecuteReader()
                    If Not dr.Read() Then Throw New Exception("Faktur pembelian " & kodePi & " tidak ditemukan.")
                    metodePi = Convert.ToString(dr("metodeppn"))
                    akunPpn = Convert.ToString(dr("kodeakunpajak"))
                    akunHutang = Convert.ToString(dr("kodeakuntotal"))
                    divisi = Convert.ToString(dr("kodedivisi"))
                End Using
            End Using
            ' Only an INCLUSIVE invoice has tax taken out of the old and new line totals below.
            Dim inclusive As Boolean = NormalizeMetodePpn(metodePi, -1D) = "INCLUSIVE"

            Dim dtDetail As New DataTable()
            ' The LEFT JOIN keeps note lines whose purchase detail is gone, with empty account
            ' codes. ORDER BY urutan processes lines in the note's order.
            Using cmd As New MySqlCommand("SELECT CAST(d.trpidetailid AS CHAR) AS detid, d.kodebarang, COALESCE(d.kodelokasi,'') AS kodelokasi, d.konversi, d.qtylama, d.qtybaru, d.totallama, d.totalbaru, d.ppnlama, d.ppnbaru, d.remainingratio, COALESCE(p.kodeakunpersediaan,'') AS akunpersediaan, COALESCE(p.kodeakunhpp,'') AS akunhpp FROM trdebitnotedetail d LEFT JOIN trpidetail p ON p.ID = d.trpidetailid WHERE d.kodedebitnote=@kode ORDER BY d.urutan", sqlConnection, tx)
                cmd.Parameters.AddWithValue("@kode", kode)
                Using da As New MySqlDataAdapter(cmd)
                    da.Fill(dtDetail)
                End Using
            End Using

            ' Same split as the debit note preview: the price change on the quantity kept is shared
            ' by the remaining ratio between inventory and HPP; added or removed quantity moves
            ' inventory only.
            Dim jurnal As New Dictionary(Of String, Decimal)(StringComparer.OrdinalIgnoreCase)
            ' A positive value is a debit and a negative one a credit. Values for the same
            ' account, matched without regard to case, are summed. Empty accounts and zero values
            ' are skipped.
            Dim tambahJurnal = Sub(akun As String, nilai As Decimal)
                                   If String.IsNullOrWhiteSpace(akun) OrElse nilai = 0D Then Exit Sub
                                   jurnal(akun) = If(jurnal.ContainsKey(akun), jurnal(akun), 0D) + nilai
                               End Sub
            Dim totalPersediaan As Decimal = 0D, totalHpp As Decimal = 0D, barisDiubah As Integer = 0
            For Each row As DataRow In dtDetail.Rows
                Dim qtyLama As Decimal = ToDec(row("qtylama")), qtyBaru As Decimal = ToDec(row("qtybaru"))
                Dim grossLama As Decimal = ToDec(row("totallama")) - If(inclusive, ToDec(row("ppnlama")), 0D)
                Dim grossBaru As Decimal = ToDec(row("totalbaru")) - If(inclusive, ToDec(row("ppnbaru")), 0D)
                ' Unit prices are per purchase unit. A quantity of 0 gives a unit price of 0
                ' instead of dividing by zero.
                Dim unitLama As Decimal = If(qtyLama > 0D, grossLama / qtyLama, 0D)
                Dim unitBaru As Decimal = If(qtyBaru > 0D, grossBaru / qtyBaru, 0D)
                Dim commonDelta As Decimal = Math.Min(qtyLama, qtyBaru) * (unitBaru - unitLama)
                Dim quantityDelta As Decimal = If(qtyBaru > qtyLama, (qtyBaru - qtyLama) * unitBaru, (qtyBaru - qtyLama) * unitLama)
                Dim ratio As Decimal = ToDec(row("remainingratio"))
                ' For example, old 10 at 1,000,000 and new 8 at 880,000 give units of 100,000 and
                ' 110,000. commonDelta is 8 × 10,000 = 80,000, and quantityDelta is −2 × 100,000 =
                ' −200,000. With a ratio of 0.25, inventory moves −180,000 and HPP moves 60,000,
                ' and together they make the −120,000 total change.
                Dim deltaPersediaan As Decimal = Math.Round(quantityDelta + commonDelta * ratio, 2)
                Dim deltaHpp As Decimal = Math.Round(commonDelta * (1D - ratio), 2)
                Dim konversi As Decimal = ToDec(row("konversi"))
                If konversi <= 0D Then konversi = 1D
                ' Quantities are changed in base units. The 10-to-8 line above at konversi 12
                ' gives −24.
                Dim deltaQtyBase As Decimal = (qtyBaru - qtyLama) * konversi
                ' A line with no value change and no quantity change is skipped. It does not count
                ' as changed and writes no layer or movement.
                If deltaPersediaan = 0D AndAlso deltaHpp = 0D AndAlso deltaQtyBase = 0D Then Continue For
                barisDiubah += 1
                totalPersediaan += deltaPersediaan
                totalHpp += deltaHpp
                tambahJurnal(Convert.ToString(row("akunpersediaan")), deltaPersediaan)
                tambahJurnal(Convert.ToString(row("akunhpp")), deltaHpp)

                ' hpp_unit is assigned before qty_sisa because MySQL evaluates SET left to right.
                Using cmd As New MySqlCommand("UPDATE trfifo_layer SET " &
                                              "hpp_unit = CASE WHEN qty_sisa + @dq > 0 THEN (qty_sisa * hpp_unit + @dv) / (qty_sisa + @dq) ELSE hpp_unit END, " &
                                              "status_layer = CASE WHEN qty_sisa + @dq > 0 THEN 'OPEN' ELSE 'CLOSED' END, " &
                                              "qty_sisa = GREATEST(qty_sisa + @dq, 0), updated_at = NOW(), updated_by = @usr " &
                                              "WHERE source_type='PEMBELIAN' AND source_no=@kodepi AND source_detail_id=@detid", sqlConnection, tx)
                    cmd.Parameters.AddWithValue("@dq", deltaQtyBase)
                    cmd.Parameters.AddWithValue("@dv", deltaPersediaan)
                    cmd.Parameters.AddWithValue("@usr", usr)
                    cmd.Parameters.AddWithValue("@kodepi", kodePi)
                    cmd.Parameters.AddWithValue("@detid", Convert.ToString(row("detid")))
                    cmd.ExecuteNonQuery()
                End Using

                ' The movement is dated by the note, typed DEBIT_NOTE and keyed by the note code.
                ' Each signed delta is split into in and out columns, so −24 units and −180,000 go
                ' out.
                Using cmd As New MySqlCommand("INSERT INTO trstock_movement(tanggal, transaksi_type, transaksi_no, ref_detail_id, kodebarang, kodelokasi, qty_in, qty_out, nilai_in, nilai_out, created_at, created_by) VALUES(@tgl, 'DEBIT_NOTE', @kode, @detid, @kodebarang, @kodelokasi, @qtyin, @qtyout, @nilaiin, @nilaiout, NOW(), @usr)", sqlConnection, tx)
                    cmd.Parameters.AddWithValue("@tgl", tanggal)
                    cmd.Parameters.AddWithValue("@kode", kode)
                    cmd.Parameters.AddWithValue("@detid", Convert.ToString(row("detid")))
                    cmd.Parameters.AddWithValue("@kodebarang", Convert.ToString(row("kodebarang")))
                    cmd.Parameters.AddWithValue("@kodelokasi", Convert.ToString(row("kodelokasi")))
                    cmd.Parameters.AddWithValue("@qtyin", Math.Max(deltaQtyBase, 0D))
                    cmd.Parameters.AddWithValue("@qtyout", Math.Max(-deltaQtyBase, 0D))
                    cmd.Parameters.AddWithValue("@nilaiin", Math.Max(deltaPersediaan, 0D))
                    cmd.Parameters.AddWithValue("@nilaiout", Math.Max(-deltaPersediaan, 0D))
                    cmd.Parameters.AddWithValue("@usr", usr)
                    cmd.ExecuteNonQuery()
                End Using
            Next
            ' Throwing here rolls everything back, so a note with no effective change stays
            ' PREVIEW.
            If barisDiubah = 0 Then Throw New Exception("Debit note " & kode & " tidak berisi perubahan.")

            ' The payable moves by the whole change, so the journal always balances.
            tambahJurnal(akunPpn, selisihPpn)
            ' Continuing the example with selisihppn −12,000: −180,000 + 60,000 − 12,000 gives
            ' −132,000. The payable account then gets +132,000, a debit of 132,000.
            Dim dampakHutang As Decimal = totalPersediaan + totalHpp + selisihPpn
            tambahJurnal(akunHutang, -dampakHutang)

            ' Totals come from the net per-account values. In the example, debits are 60,000 +
            ' 132,000 and credits 180,000 + 12,000, both 192,000.
            Dim totalD As Decimal = jurnal.Values.Where(Function(v) v > 0D).Sum()
            Dim totalK As Decimal = -jurnal.Values.Where(Function(v) v < 0D).Sum()
            ' Any journal already stored under this code is removed first, so the new header and
            ' details do not sit beside old ones.
            Using cmd As New MySqlCommand("DELETE FROM trjurnaldetail WHERE kodejurnal=@kode", sqlConnection, tx)
                cmd.Parameters.AddWithValue("@kode", kode)
                cmd.ExecuteNonQuery()
            End Using
            Using cmd As New MySqlCommand("DELETE FROM trjurnalheader WHERE kodejurnal=@kode", sqlConnection, tx)
                cmd.Parameters.AddWithValue("@kode", kode)
                cmd.ExecuteNonQuery()
            End Using
            Using cmd As New MySqlCommand("INSERT INTO trjurnalheader(kodejurnal, tanggal, tanggalcreated, keterangan, D, K, kodepengguna, subjek, tanggaledit, jurnal, tipe, kodedivisi, tutup, DLT) VALUES(@kode, @tgl, NOW(), @ket, @d, @k, @usr, @subjek, NOW(), 'DEBIT NOTE', 'DEBIT NOTE', @divisi, 0, '0')", sqlConnection, tx)
                cmd.Parameters.AddWithValue("@kode", kode)
                cmd.Parameters.AddWithValue("@tgl", tanggal)
                cmd.Parameters.AddWithValue("@ket", "DEBIT NOTE " & kodePi)
                cmd.Parameters.AddWithValue("@d", totalD)
                cmd.Parameters.AddWithValue("@k", totalK)
                cmd.Parameters.AddWithValue("@usr", usr)
                cmd.Parameters.AddWithValue("@subjek", kodeSupplier)
                cmd.Parameters.AddWithValue("@divisi", divisi)
                cmd.ExecuteNonQuery()
            End Using
            ' Detail IDs are the note code plus a three-digit counter, for example code-001,
            ' code-002, and they follow the dictionary's enumeration order.
            Dim nomor As Integer = 0
            For Each baris In jurnal
                ' Values that cancelled to zero after summing are skipped, so no detail line has
                ' both D and K at 0.
                If baris.Value = 0D Then Continue For
                nomor += 1
                Using cmd As New MySqlCommand("INSERT INTO trjurnaldetail(ID, kodejurnal, kodeakun, D, K, kodedivisi, DLT) VALUES(@id, @kode, @akun, @d, @k, @divisi, '0')", sqlConnection, tx)
                    cmd.Parameters.AddWithValue("@id", kode & "-" & nomor.ToString("D3"))
                    cmd.Parameters.AddWithValue("@kode", kode)
                    cmd.Parameters.AddWithValue("@akun", baris.Key)
                    cmd.Parameters.AddWithValue("@d", Math.Max(baris.Value, 0D))
                    cmd.Parameters.AddWithValue("@k", Math.Max(-baris.Value, 0D))
                    cmd.Parameters.AddWithValue("@divisi", divisi)
                    cmd.ExecuteNonQuery()
                End Using
            Next

            ' A positive allocation lowers the supplier's payable.
            Using cmd As New MySqlCommand("INSERT INTO trdebitnote_apallocation(kodedebitnote, kodesupplier, kodeakunhutang, nominal, tanggal) VALUES(@kode, @supplier, @akun, @nominal, @tgl)", sqlConnection, tx)
                cmd.Parameters.AddWithValue("@kode", kode)
                cmd.Parameters.AddWithValue("@supplier", kodeSupplier)
                cmd.Parameters.AddWithValue("@akun", akunHutang)
                ' The allocation stores the payable change with its sign flipped, for example
                ' 132,000 when dampakHutang is −132,000.
                cmd.Parameters.AddWithValue("@nominal", -dampakHutang)
                cmd.Parameters.AddWithValue("@tgl", tanggal)
                cmd.ExecuteNonQuery()
            End Using

            ' The WHERE repeats the PREVIEW check, so the update succeeds only once. Zero affected
            ' rows throws, which rolls back every write above. The stored totaldampakhutang keeps
            ' dampakHutang's own sign.
            Using cmd As New MySqlCommand("UPDATE trdebitnoteheader SET status='POSTED', totaldampakhutang=@hutang, kodepengguna=@usr, tanggaledit=NOW() WHERE kodedebitnote=@kode AND status='PREVIEW'", sqlConnection, tx)
                cmd.Parameters.AddWithValue("@hutang", dampakHutang)
                cmd.Parameters.AddWithValue("@usr", usr)
                cmd.Parameters.AddWithValue("@kode", kode)
                If cmd.ExecuteNonQuery() = 0 Then Throw New Exception("Debit note " & kode & " tidak lagi berstatus PREVIEW.")
            End Using

            tx.Commit()
            ' Returned only after a successful commit. Amounts use N2 and the row count uses N0 in
            ' the current culture.
            Return "Faktur : " & kodePi & Environment.NewLine &
                   "Baris diubah : " & barisDiubah.ToString("N0") & Environment.NewLine &
                   "Dampak persediaan : " & totalPersediaan.ToString("N2") & Environment.NewLine &
                   "Dampak HPP : " & totalHpp.ToString("N2") & Environment.NewLine &
                   "Dampak PPN : " & selisihPpn.ToString("N2") & Environment.NewLine &
                   "Dampak hutang : " & dampakHutang.ToString("N2")
        Catch
            Try
                If tx IsNot Nothing Then tx.Rollback()
            Catch
            End Try
            Throw
        Finally
            Try
                If tx IsNot Nothing Then tx.Dispose()
            Catch
            End Try
            Try
                ' The connection is closed on every exit, whether the post succeeded or failed.
                TutupDB()
            Catch
            End Try
        End Try
    End Function

End Class
