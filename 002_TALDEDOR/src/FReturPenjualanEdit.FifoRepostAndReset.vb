' Reposts the FIFO stock records of one sales return, resets the form for a new document, and
' loads the account codes used for posting. PostFifoReturPenjualanTanpaDlt does all its database
' work in one transaction. It first undoes what an earlier posting of the return did: it restores
' layer quantities that the return consumed and deletes its consumption rows, its stock movements
' and the FIFO layers it created. It then writes one stock movement and one open layer for each
' detail line. TableHasColumn lets queries add the DLT soft-delete filter only on databases that
' have that column.
Imports MySql.Data.MySqlClient
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid

Partial Public Class FReturPenjualanEdit
    Inherits DevExpress.XtraEditors.XtraForm

    Private Const FIFO_TOLERANSI As Decimal = 0.01D

    ' ========================================================= '
    ' UTILITAS KOMPATIBILITAS DATABASE LAMA
    ' ========================================================= '
    Private Function TableHasColumn(ByVal tableName As String, ByVal columnName As String) As Boolean
        ' Any error here, such as no access to information_schema, counts as the column being
        ' absent, so the caller just leaves out the DLT filter.
        Try
            Using cmd As New MySqlCommand("SELECT COUNT(*) FROM information_schema.columns " _
                & "WHERE table_schema = DATABASE() AND table_name = @tbl AND column_name = @col",
                                          Koneksi.sqlConnection)
                cmd.Parameters.AddWithValue("@tbl", tableName)
                cmd.Parameters.AddWithValue("@col", columnName)
                Dim hasil = cmd.ExecuteScalar()
                If hasil Is Nothing OrElse IsDBNull(hasil) Then Return False
                Return Convert.ToInt32(hasil) > 0
            End Using
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Callers get the original exception after a rollback, so a failed repost leaves layers,
    ''' consumption and movements exactly as they were before the call.
    ''' </summary>
    Private Sub PostFifoReturPenjualanTanpaDlt(ByVal kodesr As String)
        Dim trans As MySqlTransaction = Nothing
        Try
            If Koneksi.sqlConnection.State <> ConnectionState.Open Then Koneksi.bukaDB()

            ' TableHasColumn builds its commands without the transaction, so these checks run
            ' before BeginTransaction is called.
            Dim hasDltHeader As Boolean = TableHasColumn("trsrheader", "DLT")
            Dim hasDltDetail As Boolean = TableHasColumn("trsrdetail", "DLT")
            Dim kolomKunciRetur As String = GetKolomKunciDetailRetur()
            ' COALESCE makes a NULL DLT count as active ('0'), the same as an explicit '0'.
            Dim filterHeaderActive As String = If(hasDltHeader, " AND COALESCE(DLT,'0') = '0'", "")
            Dim filterDetailActive As String = If(hasDltDetail, " AND COALESCE(DLT,'0') = '0'", "")
            trans = Koneksi.sqlConnection.BeginTransaction()

            Using cmd As New MySqlCommand(
                "SELECT COUNT(1) FROM trsrheader WHERE kodesr = @kodesr" & filterHeaderActive,
                Koneksi.sqlConnection, trans)
                cmd.Parameters.AddWithValue("@kodesr", kodesr)
                If Convert.ToInt32(cmd.ExecuteScalar()) = 0 Then
                    Throw New Exception("Dokumen retur penjualan tidak ditemukan / sudah dihapus")
                End If
            End Using

            ' Gives quantity back to every layer this return consumed, summed per layer, for
            ' example qty_sisa 2 plus 3 consumed gives 5. It has to run before the DELETE below,
            ' because it reads those consumption rows.
            Using cmd As New MySqlCommand(
                "UPDATE trfifo_layer l " &
                "JOIN (SELECT layer_id, SUM(qty_pakai) AS qty_pakai FROM trfifo_consumption " &
                "      WHERE out_type = 'RETUR_JUAL' AND out_no = @kodesr GROUP BY layer_id) c ON c.layer_id = l.layer_id " &
                "SET l.qty_sisa = l.qty_sisa + c.qty_pakai, " &
                "    l.status_layer = CASE WHEN (l.qty_sisa + c.qty_pakai) > 0 THEN 'OPEN' ELSE l.status_layer END, " &
                "    l.updated_at = NOW(), l.updated_by = @usr",
                Koneksi.sqlConnection, trans)
                cmd.Parameters.AddWithValue("@usr", Form1.KODE.Caption)
                cmd.Parameters.AddWithValue("@kodesr", kodesr)
                cmd.ExecuteNonQuery()
            End Using

            Using cmd As New MySqlCommand(
                "DELETE FROM trfifo_consumption WHERE out_type = 'RETUR_JUAL' AND out_no = @kodesr",
                Koneksi.sqlConnection, trans)
                cmd.Parameters.AddWithValue("@kodesr", kodesr)
                cmd.ExecuteNonQuery()
            End Using

            ' Removes the earlier movements of this return so the loop below does not write them
            ' twice.
            Using cmd As New MySqlCommand(
                "DELETE FROM trstock_movement WHERE transaksi_type = 'RETUR_JUAL' AND transaksi_no = @kodesr",
                Koneksi.sqlConnection, trans)
                cmd.Parameters.AddWithValue("@kodesr", kodesr)
                cmd.ExecuteNonQuery()
            End Using

            ' If another transaction has consumed a layer this return created, deleting that layer
            ' would leave its consumption rows pointing at nothing. Throwing here rolls back the
            ' restore and deletes done above.
            Using cmd As New MySqlCommand(
                "SELECT COUNT(1) FROM trfifo_consumption c JOIN trfifo_layer l ON l.layer_id = c.layer_id " &
                "WHERE l.source_type = 'RETUR_JUAL' AND l.source_no = @kodesr",
                Koneksi.sqlConnection, trans)
                cmd.Parameters.AddWithValue("@kodesr", kodesr)
                If Convert.ToInt32(cmd.ExecuteScalar()) > 0 Then
                    Throw New Exception("Layer FIFO retur penjualan sudah terpakai transaksi lain, retur tidak dapat diposting ulang")
                End If
            End Using

            Using cmd As New MySqlCommand(
                "DELETE FROM trfifo_layer WHERE source_type = 'RETUR_JUAL' AND source_no = @kodesr",
                Koneksi.sqlConnection, trans)
                cmd.Parameters.AddWithValue("@kodesr", kodesr)
                cmd.ExecuteNonQuery()
            End Using

            ' The customer code is used only by the cost fallback below and stays "" when the
            ' header value is NULL.
            Dim kodePelanggan As String = ""
            Using cmd As New MySqlCommand(
                "SELECT COALESCE(kodepelanggan,'') FROM trsrheader WHERE kodesr = @kodesr" & filterHeaderActive,
                Koneksi.sqlConnection, trans)
                cmd.Parameters.AddWithValue("@kodesr", kodesr)
                Dim scalar = cmd.ExecuteScalar()
                If scalar IsNot Nothing AndAlso Not IsDBNull(scalar) Then
                    kodePelanggan = Convert.ToString(scalar)
                End If
            End Using

            Dim dtDetail As New DataTable()
            ' The ID is cast to text so it can be compared as a string in the UPDATE below. The
            ' key column name comes from GetKolomKunciDetailRetur and is joined into the SQL.
            ' ORDER BY ID creates the layers in detail order.
            Using cmd As New MySqlCommand(
                "SELECT CAST(ID AS CHAR) AS ID, kodebarang, COALESCE(kodelokasi,'') AS kodelokasi, " &
                "COALESCE(qty,0) AS qty, COALESCE(konversi,0) AS konversi, " &
                "COALESCE(hbkonversi,0) AS hbkonversi, " &
                "COALESCE(satuan,'') AS satuan, COALESCE(hargasatuan,0) AS hargasatuan " &
                "FROM trsrdetail WHERE " & kolomKunciRetur & " = @kodesr" & filterDetailActive & " ORDER BY ID",
                Koneksi.sqlConnection, trans)
                cmd.Parameters.AddWithValue("@kodesr", kodesr)
                Using da As New MySqlDataAdapter(cmd)
                    da.Fill(dtDetail)
                End Using
            End Using

            For Each dr As DataRow In dtDetail.Rows
                Dim detId As String = Convert.ToString(dr("ID"))
                Dim kodebarang As String = Convert.ToString(dr("kodebarang"))
                Dim kodelokasi As String = Convert.ToString(dr("kodelokasi"))

                ' The quantity is turned into base units: qty 2 with konversi 12 gives 24. Lines
                ' with a zero or negative result get no movement and no layer.
                Dim qtyKonversi As Decimal = Convert.ToDecimal(dr("qty")) * Convert.ToDecimal(dr("konversi"))
                If qtyKonversi <= 0 Then Continue For

                Dim hbKonversiRetur As Decimal = Convert.ToDecimal(dr("hbkonversi"))
                ' A line with no stored cost falls back to a lookup in the customer's earlier
                ' sales, based on item, location, unit and unit price.
                If hbKonversiRetur <= 0 Then
                    hbKonversiRetur = ResolveHbKonversiDariRiwayatPelanggan(
                        kodePelanggan,
                        kodebarang,
                        kodelokasi,
                        Convert.ToString(dr("satuan")),
                        Convert.ToDecimal(dr("hargasatuan")))
                End If

                ' One line without a cost aborts the whole repost, and the rollback undoes every
                ' line already written.
                If hbKonversiRetur <= 0 Then
                    Throw New Exception("HBKonversi retur penjualan tidak ditemukan. Kode barang: " & kodebarang)
                End If

                ' hbkonversi is a value per entered unit, so the line value uses the raw qty, and
                ' the unit cost divides by base units. For example, qty 2 × 60,000 = 120,000, and
                ' 120,000 / 24 = 5,000 per base unit.
                Dim nilaiRetur As Decimal = Convert.ToDecimal(dr("qty")) * hbKonversiRetur
                Dim hppInbound As Decimal = If(qtyKonversi > 0, nilaiRetur / qtyKonversi, 0D)

                ' Saving the resolved cost back to the line means a later repost reads it directly
                ' and skips the history lookup.
                Using cmd As New MySqlCommand(
                    "UPDATE trsrdetail SET hbkonversi=@hb WHERE " & kolomKunciRetur & "=@kodesr AND CAST(ID AS CHAR)=@detid",
                    Koneksi.sqlConnection, trans)
                    cmd.Parameters.AddWithValue("@hb", hbKonversiRetur)
                    cmd.Parameters.AddWithValue("@kodesr", kodesr)
                    cmd.Parameters.AddWithValue("@detid", detId)
                    cmd.ExecuteNonQuery()
                End Using

                ' The movement records base-unit quantity coming in, and its value, with the
                ' detail ID as the reference.
                Using cmd As New MySqlCommand(
                    "INSERT INTO trstock_movement(tanggal, transaksi_type, transaksi_no, ref_detail_id, " &
                    "kodebarang, kodelokasi, qty_in, qty_out, nilai_in, nilai_out, created_at, created_by) " &
                    "VALUES(NOW(), 'RETUR_JUAL', @kodesr, @detid, @kodebarang, @kodelokasi, @qtyin, 0, @nilaiin, 0, NOW(), @usr)",
                    Koneksi.sqlConnection, trans)
                    cmd.Parameters.AddWithValue("@kodesr", kodesr)
                    cmd.Parameters.AddWithValue("@detid", detId)
                    cmd.Parameters.AddWithValue("@kodebarang", kodebarang)
                    cmd.Parameters.AddWithValue("@kodelokasi", kodelokasi)
                    cmd.Parameters.AddWithValue("@qtyin", qtyKonversi)
                    cmd.Parameters.AddWithValue("@nilaiin", nilaiRetur)
                    cmd.Parameters.AddWithValue("@usr", Form1.KODE.Caption)
                    cmd.ExecuteNonQuery()
                End Using

                ' The new layer starts full (qty_awal = qty_sisa) and OPEN. source_no and
                ' source_detail_id are what the consumed-layer check and the DELETE look up on the
                ' next repost.
                Using cmd As New MySqlCommand(
                    "INSERT INTO trfifo_layer(tanggal_masuk, kodebarang, kodelokasi, source_type, source_no, source_detail_id, " &
                    "qty_awal, qty_sisa, hpp_unit, status_layer, created_at, created_by) " &
                    "VALUES(NOW(), @kodebarang, @kodelokasi, 'RETUR_JUAL', @kodesr, @detid, @qtyawal, @qtysisa, @hpp, 'OPEN', NOW(), @usr)",
                    Koneksi.sqlConnection, trans)
                    cmd.Parameters.AddWithValue("@kodebarang", kodebarang)
                    cmd.Parameters.AddWithValue("@kodelokasi", kodelokasi)
                    cmd.Parameters.AddWithValue("@kodesr", kodesr)
                    cmd.Parameters.AddWithValue("@detid", detId)
                    cmd.Parameters.AddWithValue("@qtyawal", qtyKonversi)
                    cmd.Parameters.AddWithValue("@qtysisa", qtyKonversi)
                    cmd.Parameters.AddWithValue("@hpp", hppInbound)
                    cmd.Parameters.AddWithValue("@usr", Form1.KODE.Caption)
                    cmd.ExecuteNonQuery()
                End Using
            Next

            ' Commit is reached only after every detail line has succeeded.
            trans.Commit()
        Catch
            ' The rollback is wrapped so that a failure during rollback cannot replace the
            ' original exception, which Throw then rethrows unchanged.
            Try
                If trans IsNot Nothing Then trans.Rollback()
            Catch
            End Try
            Throw
        Finally
            Try
                ' Dispose runs on both success and failure, and its errors are swallowed so they
                ' cannot hide the real outcome.
                If trans IsNot Nothing Then trans.Dispose()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Readies the form for a new return after saving. The status goes back to NEW before a new
    ''' document code is generated and the default salesperson is loaded. Then the header text, all
    ''' amount fields and the item count are cleared.
    ''' </summary>
    Private Sub ResetFormAfterSave()
        ' 1. Reset variabel status
        statusreturpenjualan = "NEW"


        ' 3. Generate kode baru
        KodeOtomatisReturPenjualan()

        LoadDefaultSales()

        ' 5. Reset Header
        txtnoasli.Text = ""
        txtketerangan.EditValue = ""

        ' 6. Reset Angka
        txtbiayalain.EditValue = 0D
        txtpotongan.EditValue = 0D
        txtdppenjualan.EditValue = 0D
        txtsubtotal.EditValue = 0D
        txtpajak.EditValue = 0D
        txttotalakhir.EditValue = 0D
        txtsisa.EditValue = 0D
        lbljumlahitem.Text = "Jumlah Item : 0"

        ' 7. Reset lookup berdasarkan sumber data aktual.
        If lookuppelanggan.Properties.DataSource IsNot Nothing AndAlso
           lookuppelanggan.Properties.GetDataSourceRowIndex(
               "KodePelanggan",
               lookuppelanggan.Properties.GetDataSourceValue(lookuppelanggan.Properties.ValueMember, 0)) >= 0 Then
            ' The first customer is selected only when a data source exists and the value at row 0
            ' can be found under KodePelanggan. Otherwise the lookup keeps its current value.
            lookuppelanggan.ItemIndex = 0
        End If

        ' 8. Bersihkan grid detail satu per satu agar tidak diam-diam masih tersisa.
        GridView1.BeginUpdate()
        Try
            ' Rows are deleted from last to first so that removing one does not shift the indexes
            ' still to be visited. EndUpdate sits in Finally so the grid starts redrawing again
            ' even if a delete throws.
            For i As Integer = GridView1.RowCount - 1 To 0 Step -1
                GridView1.DeleteRow(i)
            Next
        Finally
            GridView1.EndUpdate()
        End Try

    End Sub

    ''' <summary>
    ''' Fills the four posting account codes from the RETUR PENJUALAN setup. A blank payment account
    ''' falls back to the PENJUALAN payment account, and a blank return account falls back to the
    ''' PENJUALAN discount account.
    ''' </summary>
    Public Sub isiakunheader()
        kodeakunbiaya = GetSetupAkun("RETUR PENJUALAN", "KODE AKUN BIAYA", "")
        kodeakunppn = GetSetupAkun("RETUR PENJUALAN", "KODE AKUN PPN", "")
        kodeakunretur = GetSetupAkun("RETUR PENJUALAN", "KODE AKUN RETUR", "")
        kodeakuntotal = GetSetupAkun("RETUR PENJUALAN", "KODE AKUN BAYAR", "")
        If String.IsNullOrWhiteSpace(kodeakuntotal) Then
            kodeakuntotal = GetSetupAkun("PENJUALAN", "KODE AKUN BAYAR", "")
        End If

        If String.IsNullOrWhiteSpace(kodeakunretur) Then
            kodeakunretur = GetSetupAkun("PENJUALAN", "KODE AKUN POTONGAN", "")
        End If

        ' If any code is still blank, the global setup is reloaded and only the blank codes are
        ' read again. Errors during this retry are ignored, so codes can stay empty and callers
        ' must allow for that.
        If String.IsNullOrWhiteSpace(kodeakunbiaya) OrElse
           String.IsNullOrWhiteSpace(kodeakunppn) OrElse
           String.IsNullOrWhiteSpace(kodeakuntotal) OrElse
           String.IsNullOrWhiteSpace(kodeakunretur) Then
            Try
                LoadSetupAkunGlobal()
                If String.IsNullOrWhiteSpace(kodeakunbiaya) Then
                    kodeakunbiaya = GetSetupAkun("RETUR PENJUALAN", "KODE AKUN BIAYA", "")
                End If
                If String.IsNullOrWhiteSpace(kodeakunppn) Then
                    kodeakunppn = GetSetupAkun("RETUR PENJUALAN", "KODE AKUN PPN", "")
                End If
                If String.IsNullOrWhiteSpace(kodeakunretur) Then
                    kodeakunretur = GetSetupAkun("RETUR PENJUALAN", "KODE AKUN RETUR", GetSetupAkun("PENJUALAN", "KODE AKUN POTONGAN", ""))
                End If
                If String.IsNullOrWhiteSpace(kodeakuntotal) Then
                    kodeakuntotal = GetSetupAkun("RETUR PENJUALAN", "KODE AKUN BAYAR", GetSetupAkun("PENJUALAN", "KODE AKUN BAYAR", ""))
                End If
            Catch
            End Try
        End If

    End Sub


    Private Sub SimpleButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SimpleButton2.Click
        ' Shows the journal for the document number in txtkodepo, matched against
        ' trsrheader.kodesr.
        Koneksi.ShowJurnalTransaksiForm(Me, txtkodepo.Text, "trsrheader", "kodesr")
    End Sub

    Private Sub SimpleButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SimpleButton4.Click
        Dim msg As String = Koneksi.MsgBox("Yakin Ingin Keluar Dari Retur Pembelian?", MsgBoxStyle.YesNo, "Exit")
        ' The flag is set before Close so it is already true while the form is closing.
        If msg = vbYes Then
            isCloseConfirmed = True
            Me.Close()
        End If
    End Sub

End Class
