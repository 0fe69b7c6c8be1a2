Imports MySql.Data.MySqlClient

Partial Public Class FPembelianEdit
    Inherits DevExpress.XtraEditors.XtraForm

    Dim kodeakunbiaya, kodeakunppn, kodeakuntotal, kodeakunpotongan As String

    Private Sub GridView1_MouseMove(sender As Object, e As MouseEventArgs) Handles GridView1.MouseMove
    End Sub

    Private Sub SimpleButton1_Click(sender As Object, e As EventArgs) Handles SimpleButton1.Click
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

        Dim metodeNormal As String = NormalizeMetodePpn(metodeppn, GetDasarPpnPersen())
        ' A purchase without VAT stores a rate of 0 whatever rate is active.
        Dim persenSimpan As Decimal = If(metodeNormal = "TANPA PPN", 0D, GetDasarPpnPersen())

        Dim subtotalValue As Decimal = ToDec(txtsubtotal.EditValue)
        Dim pajakValue As Decimal = ToDec(txtpajak.EditValue)
        Dim biayaValue As Decimal = ToDec(txtbiayalain.EditValue)
        ' DPP is the subtotal minus other costs, and netto adds tax back. For example, a subtotal
        ' of 1,100,000 with biaya 100,000 gives a DPP of 1,000,000. With pajak 110,000, netto is
        ' 1,110,000.
        Dim dppValue As Decimal = subtotalValue - biayaValue
        Dim nettoValue As Decimal = dppValue + pajakValue

        Dim tx As MySqlTransaction = Nothing

        Try
            bukaDB()
            EnsurePembelianPpnColumns(Nothing)
            tx = sqlConnection.BeginTransaction()

            Dim punyaHeader As Boolean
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
                Try
                    tx.Rollback()
                Catch
                End Try
                Exit Sub
            End If

            If Not punyaHeader Then
                Using cmdHead As New MySqlCommand("insert into trpiheader(kodepi, kodeasli, tanggalcreated, kodesupplier, status, biaya, tanggaledit, tanggalfaktur, tanggaljatuhtempo, kodeakunbiaya, kodeakunpajak, metodeppn, persenppn, kodeakuntotal, kodedivisi, tanggalmasuk, subtotal, dpp, pajak, netto, keterangan) values(@kodepi, @kodeasli, @tglcreated, @kdsupp, 'KREDIT', @biaya, @tgledit, @tglfaktur, @tgljatuhtempo, @akunbiaya, @akunpajak, @metodeppn, @persenppn, @akuntotal, @divisi, @tglmasuk, @subtotal, @dpp, @pajak, @netto, @keterangan)", sqlConnection, tx)
                    cmdHead.Parameters.AddWithValue("@kodepi", txtkodepo.Text)
                    cmdHead.Parameters.AddWithValue("@kodeasli", txtnoasli.Text)
                    cmdHead.Parameters.AddWithValue("@tglcreated", Date.Now)
                    cmdHead.Parameters.AddWithValue("@kdsupp", lookupsupplier.GetColumnValue("KodeSupplier").ToString)
                    cmdHead.Parameters.AddWithValue("@biaya", biayaValue)
                    cmdHead.Parameters.AddWithValue("@tgledit", Date.Now)
                    cmdHead.Parameters.AddWithValue("@tglfaktur", dttanggal.Value)
                    cmdHead.Parameters.AddWithValue("@tgljatuhtempo", dtjatuhtempo.Value.Date)
                    cmdHead.Parameters.AddWithValue("@akunbiaya", kodeakunbiaya)
                    cmdHead.Parameters.AddWithValue("@akunpajak", kodeakunppn)
                    cmdHead.Parameters.AddWithValue("@metodeppn", metodeNormal)
                    cmdHead.Parameters.AddWithValue("@persenppn", persenSimpan)
                    cmdHead.Parameters.AddWithValue("@akuntotal", kodeakuntotal)
                    cmdHead.Parameters.AddWithValue("@divisi", Form1.KODE.Caption)
                    cmdHead.Parameters.AddWithValue("@tglmasuk", tanggalmasuk.Value)
                    cmdHead.Parameters.AddWithValue("@subtotal", subtotalValue)
                    cmdHead.Parameters.AddWithValue("@dpp", dppValue)
                    cmdHead.Parameters.AddWithValue("@pajak", pajakValue)
                    cmdHead.Parameters.AddWithValue("@netto", nettoValue)
                    cmdHead.Parameters.AddWithValue("@keterangan", txtketerangan.Text)
                    cmdHead.ExecuteNonQuery()
                End Using
            Else
                Using cmdHeadUpd As New MySqlCommand("update trpiheader set kodesupplier=@kdsupp, kodeasli=@kodeasli, biaya=@biaya, tanggaledit=@tgledit, tanggalfaktur=@tglfaktur, tanggaljatuhtempo=@tgljatuhtempo, kodeakunbiaya=@akunbiaya, kodeakunpajak=@akunpajak, metodeppn=@metodeppn, persenppn=@persenppn, kodeakuntotal=@akuntotal, kodedivisi=@divisi, tanggalmasuk=@tglmasuk, subtotal=@subtotal, dpp=@dpp, pajak=@pajak, netto=@netto, keterangan=@keterangan where kodepi=@kodepi", sqlConnection, tx)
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
                    cmdHeadUpd.Parameters.AddWithValue("@divisi", Form1.KODE.Caption)
                    cmdHeadUpd.Parameters.AddWithValue("@tglmasuk", tanggalmasuk.Value.Date)
                    cmdHeadUpd.Parameters.AddWithValue("@subtotal", subtotalValue)
                    cmdHeadUpd.Parameters.AddWithValue("@dpp", dppValue)
                    cmdHeadUpd.Parameters.AddWithValue("@pajak", pajakValue)
                    cmdHeadUpd.Parameters.AddWithValue("@netto", nettoValue)
                    cmdHeadUpd.Parameters.AddWithValue("@keterangan", txtketerangan.Text)
                    cmdHeadUpd.ExecuteNonQuery()
                End Using
            End If

            ' Details are replaced wholesale. Every saved row is reinserted from the grid, and
            ' urutan follows the current grid order.
            Using cmdDelDet As New MySqlCommand("delete from trpidetail where kodepi=@kodepi", sqlConnection, tx)
                cmdDelDet.Parameters.AddWithValue("@kodepi", txtkodepo.Text)
                cmdDelDet.ExecuteNonQuery()
            End Using

            For i As Integer = 0 To GridView1.DataRowCount - 1
                Dim itemKode As String = Convert.ToString(GridView1.GetRowCellValue(i, "KodeBarang"))
                ' Rows without an item code are skipped, but urutan still uses the grid index, so
                ' gaps in urutan are possible.
                If String.IsNullOrEmpty(itemKode) Then Continue For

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
                    cmdDet.Parameters.AddWithValue("@akunpotongan", kodeakunpotongan)
                    cmdDet.Parameters.AddWithValue("@kodelokasi", lokasiItem)
                    cmdDet.Parameters.AddWithValue("@hbterakhir", hbterakhirItem)
                    cmdDet.Parameters.AddWithValue("@hpp", hbterakhirItem)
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
            ResetFormAfterSave()
        Catch ex As Exception
            Try
                If tx IsNot Nothing Then tx.Rollback()
            Catch
            End Try
            PopupHelper.Show(ex.Message)
        Finally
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
        If String.IsNullOrWhiteSpace(kodePi) Then Exit Sub

        Try
            Using cmdConsumption As New MySqlCommand("DELETE c FROM trfifo_consumption c INNER JOIN trfifo_layer l ON l.layer_id = c.layer_id WHERE l.source_type='PEMBELIAN' AND l.source_no=@kodepi", sqlConnection, tx)
                cmdConsumption.Parameters.AddWithValue("@kodepi", kodePi)
                cmdConsumption.ExecuteNonQuery()
            End Using

            Using cmdMove As New MySqlCommand("DELETE FROM trstock_movement WHERE transaksi_type='PEMBELIAN' AND transaksi_no=@kodepi", sqlConnection, tx)
                cmdMove.Parameters.AddWithValue("@kodepi", kodePi)
                cmdMove.ExecuteNonQuery()
            End Using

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

                    Return Math.Abs(qtyDetail - qtyLayer) <= 0.01D AndAlso
                           Math.Abs(qtyDetail - qtyMovement) <= 0.01D
                End If
            End Using
        End Using

        Return True
    End Function

    ''' <summary>
    ''' Posts FIFO through the stored procedure first, then applies purchase discounts to the
    ''' layers. If detail, layer and movement quantities then disagree, it rebuilds them in code and
    ''' reapplies the discounts.
    ''' </summary>
    Private Sub PostFifoPembelian(kodePi As String)
        Try
            If String.IsNullOrWhiteSpace(kodePi) Then Exit Sub

            bukaDB()
            Using fifoPost As New MySqlCommand("CALL sp_fifo_post_pembelian(@kodepi, @user)", sqlConnection)
                fifoPost.Parameters.AddWithValue("@kodepi", kodePi)
                fifoPost.Parameters.AddWithValue("@user", Form1.KODE.Caption)
                fifoPost.ExecuteNonQuery()
            End Using
            ApplyDiskonPembelianToFifoLayer(kodePi)

            ' The check runs after the procedure call, so a posting that leaves quantities out of
            ' step is rebuilt without the user retrying.
            If Not IsFifoPembelianBalanced(kodePi) Then
                PostFifoPembelianTanpaDlt(kodePi)
                ApplyDiskonPembelianToFifoLayer(kodePi)
            End If
        Catch ex As Exception
            Dim msg As String = If(ex.Message, "")
            ' Only two errors fall back to the in-code posting: a missing DLT column and a missing
            ' procedure. Any other error is shown and not rethrown, so the caller still reports
            ' the save as done.
            If (msg.IndexOf("unknown column", StringComparison.OrdinalIgnoreCase) >= 0 AndAlso
                msg.IndexOf("dlt", StringComparison.OrdinalIgnoreCase) >= 0) OrElse
               (msg.IndexOf("procedure", StringComparison.OrdinalIgnoreCase) >= 0 AndAlso
                msg.IndexOf("does not exist", StringComparison.OrdinalIgnoreCase) >= 0) Then
                Try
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
        If String.IsNullOrWhiteSpace(kodePi) Then Exit Sub

        Dim tx As MySqlTransaction = Nothing
        Try
            ' This may run after the procedure call on an already open connection, so the
            ' connection is opened only when it is closed.
            If sqlConnection.State <> ConnectionState.Open Then sqlConnection.Open()
            tx = sqlConnection.BeginTransaction()

            Using cmdGuard As New MySqlCommand("SELECT 1 FROM trfifo_consumption c JOIN trfifo_layer l ON l.id = c.layer_id WHERE l.source_type='PEMBELIAN' AND l.source_no=@kodepi LIMIT 1", sqlConnection, tx)
                cmdGuard.Parameters.AddWithValue("@kodepi", kodePi)
                If Not cmdGuard.ExecuteScalar Is Nothing Then
                    Throw New Exception("Layer pembelian sudah terpakai, tidak bisa repost otomatis")
                End If
            End Using

            Using cmdDelMov As New MySqlCommand("DELETE FROM trstock_movement WHERE transaksi_type='PEMBELIAN' AND transaksi_no=@kodepi", sqlConnection, tx)
                cmdDelMov.Parameters.AddWithValue("@kodepi", kodePi)
                cmdDelMov.ExecuteNonQuery()
            End Using

            Using cmdDelLayer As New MySqlCommand("DELETE FROM trfifo_layer WHERE source_type='PEMBELIAN' AND source_no=@kodepi", sqlConnection, tx)
                cmdDelLayer.Parameters.AddWithValue("@kodepi", kodePi)
                cmdDelLayer.ExecuteNonQuery()
            End Using

            Dim tbDet As New DataTable()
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

                Dim qtyBase As Decimal = qtyBeli * konversi
                ' Rows with zero or negative base quantity get no layer. This matches the balance
                ' check, which counts them as 0.
                If qtyBase <= 0 Then Continue For

                Dim dppItem As Decimal = hargaTotal
                If metodePpn = "INCLUSIVE" AndAlso ppnFlag <> "N" Then dppItem -= pajakDetail
                Dim hpp As Decimal = dppItem / qtyBase

                ' qty_awal and qty_sisa both start at the full base quantity, which marks the
                ' layer as unconsumed for the edit check.
                Using cmdLayer As New MySqlCommand("INSERT INTO trfifo_layer(tanggal_masuk, kodebarang, kodelokasi, source_type, source_no, source_detail_id, qty_awal, qty_sisa, hpp_unit, status_layer, created_at, created_by) VALUES(NOW(), @kodebarang, @kodelokasi, 'PEMBELIAN', @kodepi, @detid, @qtybase, @qtybase, @hpp, 'OPEN', NOW(), @usr)", sqlConnection, tx)
                    cmdLayer.Parameters.AddWithValue("@kodebarang", kodeBarang)
                    cmdLayer.Parameters.AddWithValue("@kodelokasi", kodeLokasi)
                    cmdLayer.Parameters.AddWithValue("@kodepi", kodePi)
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
End Class
