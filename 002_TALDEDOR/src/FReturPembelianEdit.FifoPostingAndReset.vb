' Posts the stock-out side of a purchase return against FIFO cost layers, and clears the return
' form after it is saved. PostFifoReturPembelian first calls a stored procedure. It then uses
' IsFifoReturPembelianBalanced to check that the detail quantity (qty × konversi) matches both the
' consumption rows and the movement rows. If the totals differ, or the procedure is missing, or a
' DLT column is unknown, it reposts in code through PostFifoReturPembelianTanpaDlt. That method
' works in one transaction: it reverses the document's earlier consumption, deletes its rows, then
' consumes layers oldest first. TableHasColumn lets each query add the DLT filter only when that
' column exists.
Imports MySql.Data.MySqlClient
Imports DevExpress.XtraEditors

Partial Public Class FReturPembelianEdit
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Allowed gap when comparing decimal totals. For example, a detail total of 10 against a
    ''' consumption total of 9.995 differs by 0.005 and still counts as balanced.
    ''' </summary>
    Private Const FIFO_TOLERANSI As Decimal = 0.01D

    ''' <summary>
    ''' Returns False only when the detail total differs by more than the tolerance from the
    ''' consumption total or from the movement total. Example: one detail with qty 2 and konversi 12
    ''' gives 24; if consumption is 24 but movement is 0, the result is False. A blank document code
    ''' counts as balanced.
    ''' </summary>
    Private Function IsFifoReturPembelianBalanced(ByVal kodePr As String) As Boolean
        If String.IsNullOrWhiteSpace(kodePr) Then Return True

        ' The filter is added only when trprdetail has a DLT column. A NULL DLT is treated like
        ' '0', so that row still counts as active.
        Dim activeDetailFilter As String = If(TableHasColumn("trprdetail", "DLT"), " AND COALESCE(d.DLT,'0')='0'", "")

        ' Each subquery is wrapped in COALESCE, so a document with no rows yields 0 rather than
        ' NULL. Detail rows whose konversi is zero or negative add nothing to qty_detail.
        Using cmd As New MySqlCommand(
            "SELECT COALESCE((" &
            "SELECT SUM(CASE WHEN COALESCE(d.konversi,0) > 0 " &
            "THEN COALESCE(d.qty,0) * COALESCE(d.konversi,0) ELSE 0 END) " &
            "FROM trprdetail d " &
            "WHERE d.kodepr = @kodepr" & activeDetailFilter & "),0) AS qty_detail, " &
            "COALESCE((" &
            "SELECT SUM(COALESCE(c.qty_pakai,0)) " &
            "FROM trfifo_consumption c " &
            "WHERE c.out_type = 'RETUR_BELI' AND c.out_no = @kodepr),0) AS qty_consumption, " &
            "COALESCE((" &
            "SELECT SUM(COALESCE(m.qty_out,0)) " &
            "FROM trstock_movement m " &
            "WHERE m.transaksi_type = 'RETUR_BELI' AND m.transaksi_no = @kodepr),0) AS qty_movement",
            sqlConnection)
            cmd.Parameters.AddWithValue("@kodepr", kodePr)
            Using rd As MySqlDataReader = cmd.ExecuteReader()
                If rd.Read() Then
                    Dim qtyDetail As Decimal = Convert.ToDecimal(rd("qty_detail"))
                    Dim qtyConsumption As Decimal = Convert.ToDecimal(rd("qty_consumption"))
                    Dim qtyMovement As Decimal = Convert.ToDecimal(rd("qty_movement"))

                    ' Both totals must match the detail total. A match against only one of them
                    ' still returns False.
                    Return Math.Abs(qtyDetail - qtyConsumption) <= FIFO_TOLERANSI AndAlso
                           Math.Abs(qtyDetail - qtyMovement) <= FIFO_TOLERANSI
                End If
            End Using
        End Using

        ' Reached only if the reader returns no row. This is treated as balanced, so no repost
        ' follows.
        Return True
    End Function


    ''' <summary>
    ''' Errors are never rethrown to the caller; every failure path ends in a popup message. The
    ''' Finally block always calls TutupDB, whether posting succeeded or not.
    ''' </summary>
    Private Sub PostFifoReturPembelian(ByVal kodePr As String)
        Try
            If String.IsNullOrWhiteSpace(kodePr) Then Return

            bukaDB()

            HarmonizeFifoLayerStatus()

            ' Coba SP dulu (ideal: posting FIFO + stock + consumption)
            Using cmd As New MySqlCommand("CALL sp_fifo_post_retur_pembelian(@kodepr, @user)", sqlConnection)
                cmd.Parameters.AddWithValue("@kodepr", kodePr)
                cmd.Parameters.AddWithValue("@user", Form1.KODE.Caption)
                cmd.ExecuteNonQuery()
            End Using

            ' The fallback can run after the procedure because it first reverses and deletes any
            ' consumption and movement rows already written for this document. It therefore
            ' replaces them rather than adding to them.
            If Not IsFifoReturPembelianBalanced(kodePr) Then
                PostFifoReturPembelianTanpaDlt(kodePr)
            End If

        Catch ex As MySqlException
            ' Guards against a Nothing message, so the IndexOf calls below cannot fail.
            Dim msg As String = If(ex.Message, "")
            ' Fallback kalau SP belum ada / blm sesuai schema
            If msg.IndexOf("Unknown column 'DLT'", StringComparison.OrdinalIgnoreCase) >= 0 OrElse
               (msg.IndexOf("procedure", StringComparison.OrdinalIgnoreCase) >= 0 AndAlso
                msg.IndexOf("does not exist", StringComparison.OrdinalIgnoreCase) >= 0) Then
                Try
                    PostFifoReturPembelianTanpaDlt(kodePr)
                Catch innerEx As Exception
                    PopupHelper.Show("FIFO Retur Pembelian gagal diposting: " & innerEx.Message)
                End Try
            Else
                PopupHelper.Show("FIFO Retur Pembelian gagal diposting: " & ex.Message)
            End If
        Catch ex As Exception
            PopupHelper.Show("FIFO Retur Pembelian gagal diposting: " & ex.Message)
        Finally
            ' Errors from TutupDB are swallowed so they cannot hide the result or message of the
            ' posting.
            Try : TutupDB() : Catch : End Try
        End Try
    End Sub

    ''' <summary>
    ''' Looks the column up in information_schema for the current database. Any error, or a NULL
    ''' count, returns False, so the column is then treated as absent and no DLT filter is added.
    ''' </summary>
    Private Function TableHasColumn(ByVal tableName As String, ByVal columnName As String) As Boolean
        Try
            Using cmd As New MySqlCommand("SELECT COUNT(*) " &
                                          "FROM information_schema.columns " &
                                          "WHERE table_schema = DATABASE() " &
                                          "AND table_name = @tbl " &
                                          "AND column_name = @col", sqlConnection)
                cmd.Parameters.AddWithValue("@tbl", tableName)
                cmd.Parameters.AddWithValue("@col", columnName)
                Dim v As Object = cmd.ExecuteScalar()
                If v Is Nothing OrElse IsDBNull(v) Then Return False
                Return Convert.ToInt32(v) > 0
            End Using
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Either commits the whole repost or rolls all of it back, then rethrows. Callers must catch
    ''' the exception. The connection is opened only if it is not already open.
    ''' </summary>
    Private Sub PostFifoReturPembelianTanpaDlt(ByVal kodePr As String)
        Dim tran As MySqlTransaction = Nothing
        Try
            If sqlConnection.State <> ConnectionState.Open Then bukaDB()

            Dim hasDltHeader As Boolean = TableHasColumn("trprheader", "DLT")
            Dim hasDltDetail As Boolean = TableHasColumn("trprdetail", "DLT")

            Dim hdrFilter As String = If(hasDltHeader, " AND COALESCE(DLT,'0') = '0'", "")
            Dim detFilter As String = If(hasDltDetail, " AND COALESCE(DLT,'0') = '0'", "")

            tran = sqlConnection.BeginTransaction()

            ' Normalises status_layer for every layer in the table, not just this document's
            ' items. Layers with a positive qty_sisa become OPEN and all others CLOSED, so the
            ' reversal and picking below start from consistent statuses.
            Using cmdFixStatus As New MySqlCommand(
                "UPDATE trfifo_layer " &
                "SET status_layer = CASE WHEN COALESCE(qty_sisa,0) > 0 THEN 'OPEN' ELSE 'CLOSED' END, " &
                "    updated_at = NOW(), updated_by = @usr " &
                "WHERE (COALESCE(qty_sisa,0) > 0 AND COALESCE(status_layer,'') <> 'OPEN') " &
                "   OR (COALESCE(qty_sisa,0) <= 0 AND COALESCE(status_layer,'') <> 'CLOSED')", sqlConnection, tran)
                cmdFixStatus.Parameters.AddWithValue("@usr", Form1.KODE.Caption)
                cmdFixStatus.ExecuteNonQuery()
            End Using

            ' A header that is missing, or soft-deleted when DLT exists, throws. The status fix
            ' above is then rolled back with everything else.
            Using cmdCount As New MySqlCommand("SELECT COUNT(1) FROM trprheader WHERE kodepr = @kodepr" & hdrFilter, sqlConnection, tran)
                cmdCount.Parameters.AddWithValue("@kodepr", kodePr)
                If Convert.ToInt32(cmdCount.ExecuteScalar()) = 0 Then
                    Throw New Exception("Dokumen retur pembelian tidak ditemukan / sudah dihapus")
                End If
            End Using

            ' Reversal consumption lama (kalau pernah ada)
            Using cmdLayer As New MySqlCommand(
                "UPDATE trfifo_layer l " &
                "JOIN (SELECT layer_id, SUM(qty_pakai) AS qty_pakai FROM trfifo_consumption " &
                "      WHERE out_type = 'RETUR_BELI' AND out_no = @kodepr GROUP BY layer_id) c ON c.layer_id = l.layer_id " &
                "SET l.qty_sisa = l.qty_sisa + c.qty_pakai, " &
                "    l.status_layer = CASE WHEN (l.qty_sisa + c.qty_pakai) > 0 THEN 'OPEN' ELSE l.status_layer END, " &
                "    l.updated_at = NOW(), l.updated_by = @usr", sqlConnection, tran)
                cmdLayer.Parameters.AddWithValue("@usr", Form1.KODE.Caption)
                cmdLayer.Parameters.AddWithValue("@kodepr", kodePr)
                ' Adds each layer's summed consumption for this document back to qty_sisa, and
                ' reopens any layer whose balance becomes positive. This must run before the
                ' delete below, because it reads those consumption rows.
                cmdLayer.ExecuteNonQuery()
            End Using

            ' Removes the old consumption rows only after their quantities have been restored to
            ' the layers.
            Using cmdDelConsume As New MySqlCommand("DELETE FROM trfifo_consumption WHERE out_type = 'RETUR_BELI' AND out_no = @kodepr", sqlConnection, tran)
                cmdDelConsume.Parameters.AddWithValue("@kodepr", kodePr)
                cmdDelConsume.ExecuteNonQuery()
            End Using

            ' Clearing the old movement rows keeps the reposted movements from doubling the totals
            ' that the balance check compares.
            Using cmdDelMove As New MySqlCommand("DELETE FROM trstock_movement WHERE transaksi_type = 'RETUR_BELI' AND transaksi_no = @kodepr", sqlConnection, tran)
                cmdDelMove.Parameters.AddWithValue("@kodepr", kodePr)
                cmdDelMove.ExecuteNonQuery()
            End Using

            ' Ambil detail, convert qty strong unit ke item unit pakai konversi
            Dim details As New DataTable
            ' Details are read in ID order, so earlier lines take the oldest layers first.
            ' kodelokasi is turned into '' when NULL, to match the COALESCE used when picking
            ' layers.
            Using cmdDet As New MySqlCommand(
                "SELECT CAST(ID AS CHAR) AS ID, kodebarang, COALESCE(kodelokasi,'') AS kodelokasi, " &
                "COALESCE(qty,0) AS qty, COALESCE(konversi,0) AS konversi " &
                "FROM trprdetail WHERE kodepr = @kodepr" & detFilter & " ORDER BY ID", sqlConnection, tran)
                cmdDet.Parameters.AddWithValue("@kodepr", kodePr)
                Using da As New MySqlDataAdapter(cmdDet)
                    da.Fill(details)
                End Using
            End Using

            For Each row As DataRow In details.Rows
                Dim detailId As String = Convert.ToString(row("ID"))
                Dim kodeBarang As String = Convert.ToString(row("kodebarang"))
                Dim kodeLokasi As String = Convert.ToString(row("kodelokasi"))
                Dim qtyStrongUnit As Decimal = Convert.ToDecimal(row("qty"))
                Dim konversi As Decimal = Convert.ToDecimal(row("konversi"))

                ' Converts the quantity to item units. For example, 3 × 12 gives 36. A konversi of
                ' 0 gives 0, so the loop below is skipped for that row and no error is raised.
                Dim qtyNeed As Decimal = qtyStrongUnit * konversi

                ' Each pass takes the oldest layer that still has stock. Example: a need of 36
                ' with layer A holding 20 and layer B holding 50 takes all 20 from A, then 16 from
                ' B, leaving B with 34.
                While qtyNeed > 0D
                    Dim layerId As Int64 = 0
                    Dim qtyAvail As Decimal = 0D
                    Dim hpp As Decimal = 0D
                    ' FOR UPDATE locks the picked layer until commit or rollback. Ties on
                    ' tanggal_masuk fall back to layer_id, so the order is deterministic.
                    Using cmdPick As New MySqlCommand(
                        "SELECT layer_id, qty_sisa, hpp_unit FROM trfifo_layer " &
                        "WHERE kodebarang = @kodebarang " &
                        "  AND COALESCE(kodelokasi,'') = @kodelokasi " &
                        "  AND qty_sisa > 0 " &
                        "ORDER BY tanggal_masuk, layer_id LIMIT 1 FOR UPDATE", sqlConnection, tran)
                        cmdPick.Parameters.AddWithValue("@kodebarang", kodeBarang)
                        cmdPick.Parameters.AddWithValue("@kodelokasi", kodeLokasi)
                        Using rd As MySqlDataReader = cmdPick.ExecuteReader()
                            If rd.Read() Then
                                layerId = Convert.ToInt64(rd("layer_id"))
                                qtyAvail = Convert.ToDecimal(rd("qty_sisa"))
                                hpp = Convert.ToDecimal(rd("hpp_unit"))
                            End If
                        End Using
                    End Using

                    ' Running out of layers before the need is met throws. This also rolls back
                    ' the reversal and deletions made earlier in the transaction.
                    If layerId <= 0 Then
                        Throw New Exception("Stok FIFO tidak cukup untuk retur pembelian")
                    End If

                    ' The WHERE clause already requires qty_sisa > 0, so this guard only trips on
                    ' data the query should have excluded.
                    Dim qtyDipakai As Decimal = Math.Min(qtyNeed, qtyAvail)
                    If qtyDipakai <= 0D Then
                        Throw New Exception("Stok FIFO tidak valid untuk retur pembelian")
                    End If

                    Using cmdConsume As New MySqlCommand(
                        "INSERT INTO trfifo_consumption(tanggal_keluar, out_type, out_no, out_detail_id, kodebarang, kodelokasi, layer_id, qty_pakai, hpp_unit, nilai_hpp, created_at, created_by) " &
                        "VALUES(NOW(), 'RETUR_BELI', @kodepr, @detid, @kodebarang, @kodelokasi, @layerid, @qtypakai, @hpp, @nilaihpp, NOW(), @usr)", sqlConnection, tran)
                        cmdConsume.Parameters.AddWithValue("@kodepr", kodePr)
                        cmdConsume.Parameters.AddWithValue("@detid", detailId)
                        cmdConsume.Parameters.AddWithValue("@kodebarang", kodeBarang)
                        cmdConsume.Parameters.AddWithValue("@kodelokasi", kodeLokasi)
                        cmdConsume.Parameters.AddWithValue("@layerid", layerId)
                        cmdConsume.Parameters.AddWithValue("@qtypakai", qtyDipakai)
                        cmdConsume.Parameters.AddWithValue("@hpp", hpp)
                        ' The cost value is quantity times unit cost. For example, 16 × 5000 gives
                        ' 80000.
                        cmdConsume.Parameters.AddWithValue("@nilaihpp", qtyDipakai * hpp)
                        cmdConsume.Parameters.AddWithValue("@usr", Form1.KODE.Caption)
                        cmdConsume.ExecuteNonQuery()
                    End Using

                    ' In a MySQL single-table UPDATE, assignments apply left to right, so the CASE
                    ' sees the already-reduced qty_sisa. For example, 20 − 20 = 0 marks the layer
                    ' CLOSED.
                    Using cmdUpdateLayer As New MySqlCommand(
                        "UPDATE trfifo_layer " &
                        "SET qty_sisa = qty_sisa - @qtypakai, " &
                        "status_layer = CASE WHEN qty_sisa <= 0 THEN 'CLOSED' ELSE 'OPEN' END, " &
                        "updated_at = NOW(), updated_by = @usr " &
                        "WHERE layer_id = @layerid", sqlConnection, tran)
                        cmdUpdateLayer.Parameters.AddWithValue("@qtypakai", qtyDipakai)
                        cmdUpdateLayer.Parameters.AddWithValue("@usr", Form1.KODE.Caption)
                        cmdUpdateLayer.Parameters.AddWithValue("@layerid", layerId)
                        cmdUpdateLayer.ExecuteNonQuery()
                    End Using

                    ' One movement row is written per consumed layer slice, with qty_out and
                    ' nilai_out equal to that consumption. Their sum therefore equals the detail
                    ' total that the balance check expects.
                    Using cmdMove As New MySqlCommand(
                        "INSERT INTO trstock_movement(tanggal, transaksi_type, transaksi_no, ref_detail_id, kodebarang, kodelokasi, qty_in, qty_out, nilai_in, nilai_out, created_at, created_by) " &
                        "VALUES(NOW(), 'RETUR_BELI', @kodepr, @detid, @kodebarang, @kodelokasi, 0, @qtypakai, 0, @nilaiout, NOW(), @usr)", sqlConnection, tran)
                        cmdMove.Parameters.AddWithValue("@kodepr", kodePr)
                        cmdMove.Parameters.AddWithValue("@detid", detailId)
                        cmdMove.Parameters.AddWithValue("@kodebarang", kodeBarang)
                        cmdMove.Parameters.AddWithValue("@kodelokasi", kodeLokasi)
                        cmdMove.Parameters.AddWithValue("@qtypakai", qtyDipakai)
                        cmdMove.Parameters.AddWithValue("@nilaiout", qtyDipakai * hpp)
                        cmdMove.Parameters.AddWithValue("@usr", Form1.KODE.Caption)
                        cmdMove.ExecuteNonQuery()
                    End Using

                    qtyNeed -= qtyDipakai
                End While
            Next

            ' Committing only after every detail is fully covered means a partial repost is never
            ' kept.
            tran.Commit()
        Catch ex As Exception
            Try
                ' A failed rollback is ignored. The bare Throw then rethrows the original
                ' exception to PostFifoReturPembelian.
                If tran IsNot Nothing Then tran.Rollback()
            Catch
            End Try
            Throw
        Finally
            Try
                If tran IsNot Nothing Then tran.Dispose()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Returns the form to a new-entry state: status NEW, a fresh code from
    ''' KodeOtomatisReturPembelian, empty texts, zeroed amounts and an empty grid.
    ''' </summary>
    Private Sub ResetFormAfterSave()
        statusreturpembelian = "NEW"
        KodeOtomatisReturPembelian()
        txtnoasli.Text = ""

        txtketerangan.EditValue = ""
        txtbiayalain.EditValue = 0D
        txtpotongan.EditValue = 0D
        txtdppembelian.EditValue = 0D
        txtsubtotal.EditValue = 0D
        txtpajak.EditValue = 0D
        txttotalakhir.EditValue = 0D
        txtsisa.EditValue = 0D

        lbljumlahitem.Text = "Jumlah Item : 0"

        ' The first supplier is selected only when the ValueMember value of row 0 can be found in
        ' the KodeSupplier column. Otherwise the supplier selection is left unchanged.
        If lookupsupplier.Properties.DataSource IsNot Nothing Then
            If lookupsupplier.Properties.GetDataSourceRowIndex(
                "KodeSupplier",
                lookupsupplier.Properties.GetDataSourceValue(lookupsupplier.Properties.ValueMember, 0)) >= 0 Then
                lookupsupplier.ItemIndex = 0
            End If
        End If

        GridView1.BeginUpdate()
        Try
            ' Rows are deleted from the last index down, so the remaining indices do not shift.
            ' BeginUpdate and EndUpdate wrap the deletes so the grid repaints once.
            For i As Integer = GridView1.RowCount - 1 To 0 Step -1
                GridView1.DeleteRow(i)
            Next
        Finally
            GridView1.EndUpdate()
        End Try
    End Sub

    ''' <summary>
    ''' Loads three account codes from mssetupakun, each by its own query that opens and closes the
    ''' connection. If several rows match, the last one read wins. If none match, the variable keeps
    ''' its previous value. A failure in one query shows a message and still lets the next query
    ''' run.
    ''' </summary>
    Sub isiakunheader()

        Try
            bukaDB()
            sqlCommand.Connection = sqlConnection
            sqlCommand.CommandType = CommandType.Text
            sqlCommand.CommandText = "select * from mssetupakun where form = 'RETUR PEMBELIAN' and deskripsi = 'KODE AKUN BIAYA'"
            sqlReader = sqlCommand.ExecuteReader
            If sqlReader.HasRows Then
                While sqlReader.Read
                    kodeakunbiaya = sqlReader("kodeakun")
                End While
            End If

        Catch ex As Exception
            PopupHelper.Show(ex.Message)
        Finally
            Try : TutupDB() : Catch : End Try
        End Try

        Try
            bukaDB()
            sqlCommand.Connection = sqlConnection
            sqlCommand.CommandType = CommandType.Text
            sqlCommand.CommandText = "select * from mssetupakun where form = 'RETUR PEMBELIAN' and deskripsi = 'KODE AKUN PPN'"
            sqlReader = sqlCommand.ExecuteReader
            If sqlReader.HasRows Then
                While sqlReader.Read
                    kodeakunppn = sqlReader("kodeakun")
                End While
            End If

        Catch ex As Exception
            PopupHelper.Show(ex.Message)
        Finally
            Try : TutupDB() : Catch : End Try
        End Try


        Try
            bukaDB()
            sqlCommand.Connection = sqlConnection
            sqlCommand.CommandType = CommandType.Text
            sqlCommand.CommandText = "select * from mssetupakun where form = 'RETUR PEMBELIAN' and deskripsi = 'KODE AKUN BAYAR'"
            sqlReader = sqlCommand.ExecuteReader
            If sqlReader.HasRows Then
                While sqlReader.Read
                    kodeakuntotal = sqlReader("kodeakun")
                End While
            End If
        Catch ex As Exception
            PopupHelper.Show(ex.Message)
        Finally
            Try : TutupDB() : Catch : End Try
        End Try
    End Sub

    Private Sub SimpleButton2_Click(sender As Object, e As EventArgs) Handles SimpleButton2.Click
        ' Opens the journal view for the code in txtkodepo, passing the header table and its key
        ' column.
        ShowJurnalTransaksiForm(Me, txtkodepo.Text, "trprheader", "kodepr")
    End Sub

    Private Sub SimpleButton4_Click(sender As Object, e As EventArgs) Handles SimpleButton4.Click
        If MsgBox("Yakin Ingin Keluar Dari Retur Pembelian?",
                  MsgBoxStyle.YesNo, "Exit") = vbYes Then
            ' The flag is already True by the time Close starts closing the form, and it is set
            ' only after the user confirms.
            isCloseConfirmed = True
            Me.Close()
        End If
    End Sub

End Class
