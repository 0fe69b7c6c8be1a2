' Saves a sales return from the grid as a trsrheader row plus trsrdetail rows inside one MySQL
' transaction, then posts FIFO stock for it and back-fills each line's hbkonversi from the
' resulting layers. The save handler first recomputes tax with the PPN method and percent of the
' referenced sale. It does this by swapping the form's metodeppn/dasarppn values while
' KalkulasiTotal runs, then reads the totals from the text boxes. It checks return quantities
' against each referenced sale-detail row, inserts or updates the header, replaces all detail
' rows, and commits. After the commit, PostFifoReturPenjualan calls a stored procedure, compares
' detail, layer and movement quantities through IsFifoReturPenjualanBalanced, re-posts with
' PostFifoReturPenjualanTanpaDlt when they differ, and then runs
' SyncHbKonversiReturPenjualanByFifo.
Imports DevExpress.Utils.Drawing
Imports DevExpress.XtraReports.UI
Imports MySql.Data.MySqlClient
Imports DevExpress.Utils.Design.AccessoryDesigners
Imports DevExpress.XtraGrid.Views.Base

Partial Public Class FReturPenjualanEdit
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Account codes written to the header's kodeakunbiaya, kodeakunpajak and kodeakunretur
    ''' columns; the save handler calls isiakunheader before any of them is read.
    ''' </summary>
    Private kodeakunbiaya As String
    Private kodeakunppn As String
    Private kodeakunretur As String

    ''' <summary>
    ''' Save handler: validation failures and database errors are raised as exceptions inside the
    ''' main Try, so every failure ends in a rollback and a popup message rather than a partial
    ''' save.
    ''' </summary>
    Private Sub SimpleButton1_Click(sender As Object, e As EventArgs) Handles SimpleButton1.Click
        isiakunheader()
        ' A closed period for the document date stops the save before the form or the database is
        ' touched.
        If Not EnsureTransaksiPeriodeTerbuka(dttanggal.Value, "Retur Penjualan") Then Exit Sub
        Dim kodeRefRetur = GetKodeSiDariGridRetur()
        ' Defaults used when GetMetodePpnRetur leaves the ByRef values unchanged: no PPN at 0
        ' percent.
        Dim metodeRetur = "TANPA PPN"
        Dim persenRetur As Decimal = 0D
        GetMetodePpnRetur(kodeRefRetur, metodeRetur, persenRetur)
        RecalculatePajakDetailByMetode(metodeRetur, persenRetur)
        ' The form-wide PPN method and base are saved here and restored in the Finally, so
        ' KalkulasiTotal sees the return's method while the form keeps its own setting, even if
        ' the calculation throws.
        Dim ppnMetodeAsli As String = metodeppn
        Dim dasarppnAsli As Decimal = dasarppn
        Try
            metodeppn = metodeRetur
            dasarppn = persenRetur
            KalkulasiTotal()
        Finally
            metodeppn = ppnMetodeAsli
            dasarppn = dasarppnAsli
        End Try

        ' These totals are read after the swapped recalculation, so they reflect the return's PPN
        ' method.
        Dim subtotal As Decimal = ToDec(txtsubtotal.EditValue)
        Dim pajak As Decimal = ToDec(txtpajak.EditValue)
        Dim biaya As Decimal = ToDec(txtbiayalain.EditValue)
        Dim total As Decimal = ToDec(txttotalakhir.EditValue)
        Dim trans As MySqlTransaction = Nothing
        Try
            bukaDB()
            Dim kolomReferensiRetur As String = GetKolomReferensiRetur()
            Dim kolomPelangganRetur As String = GetKolomPelangganRetur()
            Dim kolomKunciDetailRetur As String = GetKolomKunciDetailRetur()
            ' The schema columns are added before BeginTransaction; MySQL commits DDL implicitly,
            ' so these changes stay even if the save later rolls back.
            If Not TableHasColumn("trsrheader", "metodeppn") Then
                Using cmdAddCol As New MySqlCommand("ALTER TABLE trsrheader ADD COLUMN metodeppn VARCHAR(20) NULL AFTER kodeakunpajak", sqlConnection)
                    cmdAddCol.ExecuteNonQuery()
                End Using
            End If
            If Not TableHasColumn("trsrheader", "persenppn") Then
                Using cmdAddCol As New MySqlCommand("ALTER TABLE trsrheader ADD COLUMN persenppn DECIMAL(18,2) NULL DEFAULT 0 AFTER metodeppn", sqlConnection)
                    cmdAddCol.ExecuteNonQuery()
                End Using
            End If
            ' The flags are read after the possible ALTER statements and decide which optional
            ' columns the insert or update will name.
            Dim hasKeteranganHeader As Boolean = TableHasColumn("trsrheader", "keterangan")
            Dim hasKodeSalesHeader As Boolean = TableHasColumn("trsrheader", "kodesales")
            Dim hasMetodePpnHeader As Boolean = TableHasColumn("trsrheader", "metodeppn")
            Dim hasPersenPpnHeader As Boolean = TableHasColumn("trsrheader", "persenppn")
            ' Every header and detail command from here on is passed trans, so the existence
            ' check, upsert, delete and re-insert commit or roll back together.
            trans = sqlConnection.BeginTransaction()
            Dim headerExists As Boolean
            ' The existence of the header row chooses between the insert and update branches
            ' below.
            Using cekHead As New MySqlCommand("Select 1 from trsrheader where kodesr = @kode", sqlConnection, trans)
                cekHead.Parameters.AddWithValue("@kode", txtkodepo.Text)
                headerExists = cekHead.ExecuteScalar() IsNot Nothing
            End Using
            ' The three maps are keyed by the sale-detail code, ignoring case; they hold the
            ' summed return qty, the remaining qty and a display label, so several grid rows
            ' against one sale line are checked as one total.
            Dim akumulasiQtyRetur As New Dictionary(Of String, Decimal)(StringComparer.OrdinalIgnoreCase)
            Dim akumulasiQtySisaRetur As New Dictionary(Of String, Decimal)(StringComparer.OrdinalIgnoreCase)
            Dim akumulasiLabelRetur As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            Dim hasUrutanRetur As Boolean = TableHasColumn("trsrdetail", "urutan")
            ' The first pass only validates; rows with an empty KodeBarang are skipped here and in
            ' the insert loop below.
            For i = 0 To GridView1.DataRowCount - 1 Step 1
                If String.IsNullOrEmpty(Convert.ToString(GridView1.GetRowCellValue(i, "KodeBarang"))) Then
                    Continue For
                End If
                Dim qtyRetur As Decimal = CDec(GetCellDouble(GridView1, i, "Qty"))
                ' A zero or negative qty aborts the whole save; the message uses a 1-based row
                ' number.
                If qtyRetur <= 0D Then
                    Throw New Exception("Qty retur harus lebih dari 0 pada baris ke-" & (i + 1).ToString)
                End If
                Dim kodeDetailSalesRetur As String = ""
                Dim qtySisaRetur As Decimal = 0D
                Dim labelRetur As String = ""
                ' Each row must resolve to a sale-detail row; the lookup supplies its code, its
                ' remaining qty and a label for error text.
                If Not TryGetReturLookupRow(i, kodeDetailSalesRetur, qtySisaRetur, labelRetur) Then
                    Throw New Exception("Baris ke-" & (i + 1).ToString & " belum memilih baris tanggal beli yang valid.")
                End If
                ' The remaining qty and label come from the first grid row that uses this code;
                ' later rows only add to the qty.
                If Not akumulasiQtyRetur.ContainsKey(kodeDetailSalesRetur) Then
                    akumulasiQtyRetur(kodeDetailSalesRetur) = 0D
                    akumulasiQtySisaRetur(kodeDetailSalesRetur) = qtySisaRetur
                    akumulasiLabelRetur(kodeDetailSalesRetur) = labelRetur
                End If
                akumulasiQtyRetur(kodeDetailSalesRetur) += qtyRetur
            Next
            ' Example: rows of 3 and 4 against one sale line with 6 remaining sum to 7, which is
            ' more than 6.0001, so the save throws; a total of exactly 6 passes because the 0.0001
            ' margin absorbs rounding.
            For Each itemRetur In akumulasiQtyRetur
                Dim kodeDetailSalesRetur As String = itemRetur.Key
                Dim qtyReturTotal As Decimal = itemRetur.Value
                ' Both maps are filled together, so the key is present here; the 0 fallback is not
                ' reached by the code above.
                Dim qtySisaLookup As Decimal = If(akumulasiQtySisaRetur.ContainsKey(kodeDetailSalesRetur), akumulasiQtySisaRetur(kodeDetailSalesRetur), 0D)
                If qtyReturTotal > qtySisaLookup + 0.0001D Then
                    Dim labelDetailRetur As String = If(akumulasiLabelRetur.ContainsKey(kodeDetailSalesRetur), akumulasiLabelRetur(kodeDetailSalesRetur), kodeDetailSalesRetur)
                    Throw New Exception("Qty retur melebihi qty sisa pada baris tanggal beli yang dipilih." & Environment.NewLine &
                                        labelDetailRetur & Environment.NewLine &
                                        "Qty Retur: " & qtyReturTotal.ToString("N2") & " | Qty Sisa: " & qtySisaLookup.ToString("N2"))
                End If
            Next
            ' Insert branch: the column list and the value list are built in the same order, with
            ' each optional column added at the same position in both, so any change must be made
            ' to both strings.
            If Not headerExists Then
                ' The customer and reference column names come from helper functions and are
                ' joined into the SQL text; only the values are parameters.
                Dim cmdHead As String = "insert into trsrheader(kodesr, tanggalcreated, " & kolomPelangganRetur & ", " & kolomReferensiRetur & ", biaya, subtotal, pajak, total, tanggaledit, tanggalfaktur, kodeakunbiaya, kodeakunpajak"
                If hasMetodePpnHeader Then cmdHead += ", metodeppn"
                If hasPersenPpnHeader Then cmdHead += ", persenppn"
                cmdHead += ", kodeakuntotal, kodeakunretur, kodedivisi"
                If hasKeteranganHeader Then cmdHead += ", keterangan"
                If hasKodeSalesHeader Then cmdHead += ", kodesales"
                cmdHead += ") values(@kodesr, @tglcreated, @kdsupp, @koderef, @biaya, @subtotal, @pajak, @total, @tgledit, @tglfaktur, @akunbiaya, @akunpajak"
                If hasMetodePpnHeader Then cmdHead += ", @metodeppn"
                If hasPersenPpnHeader Then cmdHead += ", @persenppn"
                cmdHead += ", @akuntotal, @akunretur, @divisi"
                If hasKeteranganHeader Then cmdHead += ", @keterangan"
                If hasKodeSalesHeader Then cmdHead += ", @kodesales"
                cmdHead += ")"
                Using cmdh As New MySqlCommand(cmdHead, sqlConnection, trans)
                    cmdh.Parameters.AddWithValue("@kodesr", txtkodepo.Text)
                    ' tanggalcreated is set only on insert; the update branch leaves it unchanged.
                    cmdh.Parameters.AddWithValue("@tglcreated", Date.Now)
                    cmdh.Parameters.AddWithValue("@kdsupp", lookuppelanggan.GetColumnValue("KodePelanggan").ToString)
                    cmdh.Parameters.AddWithValue("@koderef", kodeRefRetur)
                    cmdh.Parameters.AddWithValue("@biaya", biaya)
                    cmdh.Parameters.AddWithValue("@subtotal", subtotal)
                    cmdh.Parameters.AddWithValue("@pajak", pajak)
                    cmdh.Parameters.AddWithValue("@total", total)
                    cmdh.Parameters.AddWithValue("@tgledit", Date.Now)
                    cmdh.Parameters.AddWithValue("@tglfaktur", dttanggal.Value)
                    cmdh.Parameters.AddWithValue("@akunbiaya", kodeakunbiaya)
                    cmdh.Parameters.AddWithValue("@akunpajak", kodeakunppn)
                    If hasMetodePpnHeader Then cmdh.Parameters.AddWithValue("@metodeppn", metodeRetur)
                    If hasPersenPpnHeader Then cmdh.Parameters.AddWithValue("@persenppn", persenRetur)
                    cmdh.Parameters.AddWithValue("@akuntotal", kodeakuntotal)
                    cmdh.Parameters.AddWithValue("@akunretur", kodeakunretur)
                    ' The division code is taken from the caption of a label on the main form.
                    cmdh.Parameters.AddWithValue("@divisi", Form1.DIVISI.Caption)
                    If hasKeteranganHeader Then cmdh.Parameters.AddWithValue("@keterangan", Convert.ToString(txtketerangan.EditValue))
                    If hasKodeSalesHeader Then
                        ' A blank or whitespace sales code is stored as NULL instead of an empty
                        ' string.
                        cmdh.Parameters.AddWithValue("@kodesales", If(String.IsNullOrWhiteSpace(currentKodeSales), DBNull.Value, CType(currentKodeSales, Object)))
                    End If
                    cmdh.ExecuteNonQuery()
                End Using
            Else
                ' The update mirrors the insert but leaves kodesr and tanggalcreated alone.
                Dim cmdHead As String = "update trsrheader set " & kolomPelangganRetur & "=@kdsupp, " & kolomReferensiRetur & "=@koderef, biaya=@biaya, subtotal=@subtotal, pajak=@pajak, total=@total, tanggaledit=@tgledit, tanggalfaktur=@tglfaktur, kodeakunbiaya=@akunbiaya, kodeakunpajak=@akunpajak"
                If hasMetodePpnHeader Then cmdHead += ", metodeppn=@metodeppn"
                If hasPersenPpnHeader Then cmdHead += ", persenppn=@persenppn"
                cmdHead += ", kodeakuntotal=@akuntotal, kodeakunretur=@akunretur, kodedivisi=@divisi"
                If hasKeteranganHeader Then cmdHead += ", keterangan=@keterangan"
                If hasKodeSalesHeader Then cmdHead += ", kodesales=@kodesales"
                cmdHead += " where kodesr=@kodesr"
                Using cmdh As New MySqlCommand(cmdHead, sqlConnection, trans)
                    cmdh.Parameters.AddWithValue("@kodesr", txtkodepo.Text)
                    cmdh.Parameters.AddWithValue("@kdsupp", lookuppelanggan.GetColumnValue("KodePelanggan").ToString)
                    cmdh.Parameters.AddWithValue("@koderef", kodeRefRetur)
                    cmdh.Parameters.AddWithValue("@biaya", biaya)
                    cmdh.Parameters.AddWithValue("@subtotal", subtotal)
                    cmdh.Parameters.AddWithValue("@pajak", pajak)
                    cmdh.Parameters.AddWithValue("@total", total)
                    cmdh.Parameters.AddWithValue("@tgledit", Date.Now)
                    cmdh.Parameters.AddWithValue("@tglfaktur", dttanggal.Value)
                    cmdh.Parameters.AddWithValue("@akunbiaya", kodeakunbiaya)
                    cmdh.Parameters.AddWithValue("@akunpajak", kodeakunppn)
                    If hasMetodePpnHeader Then cmdh.Parameters.AddWithValue("@metodeppn", metodeRetur)
                    If hasPersenPpnHeader Then cmdh.Parameters.AddWithValue("@persenppn", persenRetur)
                    cmdh.Parameters.AddWithValue("@akuntotal", kodeakuntotal)
                    cmdh.Parameters.AddWithValue("@akunretur", kodeakunretur)
                    cmdh.Parameters.AddWithValue("@divisi", Form1.DIVISI.Caption)
                    If hasKeteranganHeader Then cmdh.Parameters.AddWithValue("@keterangan", Convert.ToString(txtketerangan.EditValue))
                    If hasKodeSalesHeader Then
                        cmdh.Parameters.AddWithValue("@kodesales", If(String.IsNullOrWhiteSpace(currentKodeSales), DBNull.Value, CType(currentKodeSales, Object)))
                    End If
                    cmdh.ExecuteNonQuery()
                End Using
            End If
            ' All detail rows of this return are deleted and rebuilt from the grid, so rows
            ' removed in the grid disappear from the table; the key column name comes from
            ' GetKolomKunciDetailRetur.
            Using cmdDelD As New MySqlCommand("delete from trsrdetail where " & kolomKunciDetailRetur & "=@kodesr", sqlConnection, trans)
                cmdDelD.Parameters.AddWithValue("@kodesr", txtkodepo.Text)
                cmdDelD.ExecuteNonQuery()
            End Using
            For i = 0 To GridView1.DataRowCount - 1 Step 1
                Dim kodeBarang As String = Convert.ToString(GridView1.GetRowCellValue(i, "KodeBarang"))
                If String.IsNullOrEmpty(kodeBarang) Then
                    Continue For
                End If
                Dim qty As Decimal = CDec(GetCellDouble(GridView1, i, "Qty"))
                Dim satuan As String = Convert.ToString(GridView1.GetRowCellValue(i, "Satuan"))
                Dim harga As Decimal = CDec(GetCellDouble(GridView1, i, "HargaSatuan"))
                Dim disk1 As Decimal = CDec(GetCellDouble(GridView1, i, "Disk1"))
                Dim disk2 As Decimal = CDec(GetCellDouble(GridView1, i, "Disk2"))
                Dim disk3 As Decimal = CDec(GetCellDouble(GridView1, i, "Disk3"))
                Dim potongan As Decimal = CDec(GetCellDouble(GridView1, i, "Potongan"))
                Dim hargatotal As Decimal = CDec(GetCellDouble(GridView1, i, "HargaTotal"))
                Dim PPn As String = Convert.ToString(GridView1.GetRowCellValue(i, "PPN"))
                Dim pajakdetail As Decimal = CDec(GetCellDouble(GridView1, i, "PajakDetail"))
                Dim kodeakunjualdetail As String = Convert.ToString(GridView1.GetRowCellValue(i, "KodeAkunPenjualan"))
                Dim kodeakunhpp As String = Convert.ToString(GridView1.GetRowCellValue(i, "KodeAkunHPP"))
                Dim kodeakunpers As String = Convert.ToString(GridView1.GetRowCellValue(i, "KodeAkunPersediaan"))
                Dim konversi As Decimal = CDec(GetCellDouble(GridView1, i, "Konversi"))
                Dim kodeLokasi As String = Convert.ToString(GridView1.GetRowCellValue(i, "Lokasi"))
                ' The ID joins item code, return code and grid row index, for example "BRG01" +
                ' "SR001" + "-" + "2" gives "BRG01SR001-2"; the index counts skipped blank rows,
                ' so numbers can have gaps. The hbkonversi sync later matches FIFO layers on this
                ' ID.
                Dim id As String = kodeBarang & txtkodepo.Text & "-" & i.ToString
                ' This initial hbkonversi comes from the grid lookup;
                ' SyncHbKonversiReturPenjualanByFifo may overwrite it after FIFO posting.
                Dim hbkonversi As Decimal = GetHbKonversiReturDariLookup(i)

                Dim cmdDet As String = "insert into trsrdetail(" & kolomKunciDetailRetur & ", kodebarang, qty, satuan, hargasatuan, diskon1, diskon2, diskon3, potongan, hargatotal, PPN, pajakdetail, kodeakunpenjualan, kodeakunhpp, kodeakunpersediaan, konversi, hbkonversi, kodelokasi, ID"
                If hasUrutanRetur Then cmdDet += ", urutan"
                cmdDet += ") values(@kodesr, @kodebarang, @qty, @satuan, @hargasatuan, @disk1, @disk2, @disk3, @potongan, @hargatotal, @ppn, @pajakdetail, @akunjual, @akunhpp, @akunpers, @konversi, @hbkonversi, @kodelokasi, @id"
                If hasUrutanRetur Then cmdDet += ", @urutan"
                cmdDet += ")"
                Using cmdd As New MySqlCommand(cmdDet, sqlConnection, trans)
                    cmdd.Parameters.AddWithValue("@kodesr", txtkodepo.Text)
                    cmdd.Parameters.AddWithValue("@kodebarang", kodeBarang)
                    cmdd.Parameters.AddWithValue("@qty", qty)
                    cmdd.Parameters.AddWithValue("@satuan", satuan)
                    cmdd.Parameters.AddWithValue("@hargasatuan", harga)
                    cmdd.Parameters.AddWithValue("@disk1", disk1)
                    cmdd.Parameters.AddWithValue("@disk2", disk2)
                    cmdd.Parameters.AddWithValue("@disk3", disk3)
                    cmdd.Parameters.AddWithValue("@potongan", potongan)
                    cmdd.Parameters.AddWithValue("@hargatotal", hargatotal)
                    cmdd.Parameters.AddWithValue("@ppn", PPn)
                    cmdd.Parameters.AddWithValue("@pajakdetail", pajakdetail)
                    cmdd.Parameters.AddWithValue("@akunjual", kodeakunjualdetail)
                    cmdd.Parameters.AddWithValue("@akunhpp", kodeakunhpp)
                    cmdd.Parameters.AddWithValue("@akunpers", kodeakunpers)
                    cmdd.Parameters.AddWithValue("@konversi", konversi)
                    cmdd.Parameters.AddWithValue("@hbkonversi", hbkonversi)
                    cmdd.Parameters.AddWithValue("@kodelokasi", kodeLokasi)
                    cmdd.Parameters.AddWithValue("@id", id)
                    ' urutan keeps grid order starting at 1, with the same gaps as the ID where
                    ' blank rows were skipped.
                    If hasUrutanRetur Then cmdd.Parameters.AddWithValue("@urutan", i + 1)
                    cmdd.ExecuteNonQuery()
                End Using
            Next
            ' The commit comes before FIFO posting, so posting runs outside this transaction.
            ' PostFifoReturPenjualan catches its own errors, so a posting failure leaves the saved
            ' return in place and only shows a message.
            trans.Commit()
            ' PostFifoReturPenjualan opens and closes the connection itself; the outer Finally
            ' then calls TutupDB again inside its own Try.
            PostFifoReturPenjualan(txtkodepo.Text)
            RefreshListReturPenjualanIfOpen()
            PopupHelper.Show("Data retur penjualan tersimpan.")
            ' The form is reset only on success; the Catch exits and leaves the entered data for
            ' correction.
            ResetFormAfterSave()
        Catch ex As Exception
            ' The rollback has its own Try so that an error there cannot hide the original message
            ' shown below.
            Try
                If trans IsNot Nothing Then trans.Rollback()
            Catch
            End Try
            PopupHelper.Show(ex.Message)
            Exit Sub
        Finally
            Try
                If trans IsNot Nothing Then trans.Dispose()
            Catch
            End Try
            Try
                TutupDB()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Reloads only the first open return list form; errors are swallowed so that a refresh problem
    ''' is not reported as a failed save.
    ''' </summary>
    Private Sub RefreshListReturPenjualanIfOpen()
        Try
            For Each frm As Form In Application.OpenForms
                If TypeOf frm Is FLISTRETURPENJUALAN Then
                    DirectCast(frm, FLISTRETURPENJUALAN).data_record()
                    Exit For
                End If
            Next
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Compares three sums for one return: detail qty × konversi (lines with konversi ≤ 0 add 0),
    ''' RETUR_JUAL layer qty_awal, and RETUR_JUAL movement qty_in. It returns True when both
    ''' differences are within FIFO_TOLERANSI. Example: qty 2 × konversi 12 = 24 against layers of
    ''' 24 and movements of 12 gives False. The command uses sqlConnection as it is;
    ''' PostFifoReturPenjualan opens it before calling.
    ''' </summary>
    Private Function IsFifoReturPenjualanBalanced(kodesr As String) As Boolean
        ' A blank code counts as balanced, so no re-posting is triggered for it.
        If String.IsNullOrWhiteSpace(kodesr) Then Return True

        ' The DLT filter is added only when the column exists; a NULL DLT counts as '0', and rows
        ' with any other value are left out of the detail sum.
        Dim filterDlt As String = If(TableHasColumn("trsrdetail", "DLT"), " AND COALESCE(d.DLT,'0')='0'", "")
        Dim sql As String =
            "SELECT " &
            "COALESCE((" &
            "SELECT SUM(CASE WHEN COALESCE(d.konversi,0) > 0 THEN COALESCE(d.qty,0) * COALESCE(d.konversi,0) ELSE 0 END) " &
            "FROM trsrdetail d WHERE d.kodesr = @kodesr" & filterDlt & "),0) AS qty_detail, " &
            "COALESCE((" &
            "SELECT SUM(COALESCE(l.qty_awal,0)) " &
            "FROM trfifo_layer l WHERE l.source_type = 'RETUR_JUAL' AND l.source_no = @kodesr),0) AS qty_layer, " &
            "COALESCE((" &
            "SELECT SUM(COALESCE(m.qty_in,0)) " &
            "FROM trstock_movement m WHERE m.transaksi_type = 'RETUR_JUAL' AND m.transaksi_no = @kodesr),0) AS qty_movement"

        Using cmd As New MySqlCommand(sql, sqlConnection)
            cmd.Parameters.AddWithValue("@kodesr", kodesr)
            Using dr As MySqlDataReader = cmd.ExecuteReader()
                ' The SELECT has no FROM and its sums are wrapped in COALESCE, so it yields one
                ' row with zeros when nothing matches; the final Return True is only a fallback.
                If dr.Read() Then
                    Dim qtyDetail As Decimal = Convert.ToDecimal(dr("qty_detail"))
                    Dim qtyLayer As Decimal = Convert.ToDecimal(dr("qty_layer"))
                    Dim qtyMovement As Decimal = Convert.ToDecimal(dr("qty_movement"))
                    Return Math.Abs(qtyDetail - qtyLayer) <= FIFO_TOLERANSI AndAlso Math.Abs(qtyDetail - qtyMovement) <= FIFO_TOLERANSI
                End If
            End Using
        End Using

        Return True
    End Function

    ''' <summary>
    ''' Posting never throws to the caller: every error is shown in a popup, and the connection is
    ''' closed in the Finally.
    ''' </summary>
    Private Sub PostFifoReturPenjualan(kodesr As String)
        Try
            If String.IsNullOrWhiteSpace(kodesr) Then Exit Sub
            bukaDB()
            ' The stored procedure gets the return code and the user code taken from a label
            ' caption on the main form.
            Using cmdFifo As New MySqlCommand("CALL sp_fifo_post_retur_penjualan(@kodesr, @user)", sqlConnection)
                cmdFifo.Parameters.AddWithValue("@kodesr", kodesr)
                cmdFifo.Parameters.AddWithValue("@user", Form1.KODE.Caption)
                cmdFifo.ExecuteNonQuery()
            End Using

            ' When detail, layer and movement quantities disagree after the procedure, the return
            ' is posted again by the alternate routine.
            If Not IsFifoReturPenjualanBalanced(kodesr) Then
                PostFifoReturPenjualanTanpaDlt(kodesr)
            End If

            ' The sync opens and closes the connection itself, after which this method's Finally
            ' calls TutupDB again.
            SyncHbKonversiReturPenjualanByFifo(kodesr)
        Catch exSql As MySqlException
            ' Message is guarded against Nothing before the substring checks below.
            Dim msg As String = If(exSql.Message, "")
            ' Only a missing DLT column or a missing procedure leads to the alternate posting plus
            ' sync; any other MySQL error is just shown.
            If msg.IndexOf("Unknown column 'DLT'", StringComparison.OrdinalIgnoreCase) >= 0 OrElse
               (msg.IndexOf("procedure", StringComparison.OrdinalIgnoreCase) >= 0 AndAlso
                msg.IndexOf("does not exist", StringComparison.OrdinalIgnoreCase) >= 0) Then
                Try
                    PostFifoReturPenjualanTanpaDlt(kodesr)
                    SyncHbKonversiReturPenjualanByFifo(kodesr)
                Catch ex2 As Exception
                    PopupHelper.Show("FIFO Retur Penjualan gagal diposting: " & ex2.Message)
                End Try
            Else
                PopupHelper.Show("FIFO Retur Penjualan gagal diposting: " & msg)
            End If
        Catch ex As Exception
            PopupHelper.Show("FIFO Retur Penjualan gagal diposting: " & ex.Message)
        Finally
            Try
                TutupDB()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Sets each detail line's hbkonversi to its FIFO layer value divided by qty, rounded to 2
    ''' decimals. Example: layers 10 × 1500 and 10 × 1600 give 31000; with qty 2 that is 15500.
    ''' Lines with qty of zero or less get 0; a line with no matching layer keeps its value.
    ''' </summary>
    Private Sub SyncHbKonversiReturPenjualanByFifo(kodesr As String)
        ' A blank code does nothing, not even opening the connection.
        If String.IsNullOrWhiteSpace(kodesr) Then Exit Sub
        Try
            bukaDB()
            ' The same DLT filter as the balance check, so lines flagged with a non-'0' DLT are
            ' never updated.
            Dim filterDlt As String = If(TableHasColumn("trsrdetail", "DLT"), " AND COALESCE(d.DLT,'0')='0'", "")
            ' Layers are summed per source_detail_id and joined to CAST(d.ID AS CHAR). Lines whose
            ' summed layer value is zero or negative fall through to ELSE and keep their
            ' hbkonversi, just like lines with no layer.
            Dim sqlSync As String =
                "UPDATE trsrdetail d " &
                "LEFT JOIN ( " &
                "    SELECT source_detail_id, " &
                "           SUM(COALESCE(qty_awal,0) * COALESCE(hpp_unit,0)) AS nilai_hpp " &
                "    FROM trfifo_layer " &
                "    WHERE source_type = 'RETUR_JUAL' " &
                "      AND source_no = @kodesr " &
                "    GROUP BY source_detail_id " &
                ") f ON f.source_detail_id = CAST(d.ID AS CHAR) " &
                "SET d.hbkonversi = CASE " &
                "    WHEN COALESCE(d.qty,0) <= 0 THEN 0 " &
                "    WHEN COALESCE(f.nilai_hpp,0) > 0 THEN ROUND(COALESCE(f.nilai_hpp,0) / d.qty, 2) " &
                "    ELSE d.hbkonversi END " &
                "WHERE d.kodesr = @kodesr" & filterDlt

            ' The command runs without a transaction, so with autocommit the update takes effect
            ' at once.
            Using cmdSync As New MySqlCommand(sqlSync, sqlConnection)
                cmdSync.Parameters.AddWithValue("@kodesr", kodesr)
                cmdSync.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            ' A sync failure is only reported; the return and its FIFO posting already stand.
            PopupHelper.Show("Sinkronisasi hbkonversi Retur Penjualan gagal: " & ex.Message)
        Finally
            Try
                TutupDB()
            Catch
            End Try
        End Try
    End Sub

End Class
