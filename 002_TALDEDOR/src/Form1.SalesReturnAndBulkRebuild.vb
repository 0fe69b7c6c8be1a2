' Rebuilds the FIFO inventory ledger (stock movements, FIFO layers and consumption rows) from the
' stored purchase, sales and stock-adjustment documents. RebuildSingleReturJual rebuilds one sales
' return inside its own transaction. The three bulk runners open one connection, get document
' codes oldest first from LoadHeaderCodeList, and call a per-document rebuild for each code on
' that shared connection. Each runner counts successes and failures, keeps sample error messages
' and returns a summary text. Only the sales runner refreshes the stock balances afterwards.
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Net.Mail
Imports System.Net.Security
Imports System.Security.Cryptography.X509Certificates
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraEditors

Partial Public Class Form1
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    ''' <summary>
    ''' Its Caption is used as the user name stamped on rebuilt rows; a blank caption becomes
    ''' "SYSTEM".
    ''' </summary>
    Public WithEvents KODE As DevExpress.XtraBars.BarStaticItem

    ''' <summary>
    ''' Throws if the return header is missing or marked deleted. The clearing steps must run in
    ''' their order: layer quantities are restored through the consumption rows before those rows
    ''' are deleted.
    ''' </summary>
    Private Sub RebuildSingleReturJual(conn As MySql.Data.MySqlClient.MySqlConnection, kodeSr As String, userName As String)
        ' A blank code is ignored silently, not reported as a failure.
        If String.IsNullOrWhiteSpace(kodeSr) Then Exit Sub

        ' All clearing and re-inserting for this return share one transaction, so a failure leaves
        ' the earlier ledger rows for it in place.
        Using trx = conn.BeginTransaction()
            Try
                ' The DLT check is repeated for every document, so it works both on databases with
                ' and without a soft-delete column.
                Dim hasDltHeader As Boolean = TableHasColumnLocal(conn, "trsrheader", "DLT", trx)
                Dim hasDltDetail As Boolean = TableHasColumnLocal(conn, "trsrdetail", "DLT", trx)

                ' COALESCE makes a NULL DLT count as not deleted; with no DLT column every row
                ' counts.
                Dim filterHeader As String = If(hasDltHeader, " AND COALESCE(DLT,'0') = '0'", "")
                Dim filterDetail As String = If(hasDltDetail, " AND COALESCE(d.DLT,'0') = '0'", "")

                Using cmdHead As New MySql.Data.MySqlClient.MySqlCommand(
                "SELECT COUNT(1) FROM trsrheader WHERE kodesr = @kodesr" & filterHeader, conn, trx)
                    cmdHead.Parameters.AddWithValue("@kodesr", kodeSr)
                    ' A zero count throws, the catch below rolls back, and the bulk caller records
                    ' the message as a failure for this code.
                    If Convert.ToInt32(cmdHead.ExecuteScalar()) = 0 Then
                        Throw New Exception("Dokumen retur penjualan tidak ditemukan / sudah dihapus")
                    End If
                End Using

                ' Loaded before any rows are cleared, so the cache reflects the data as it stood
                ' when the rebuild began; it is one of the inputs to
                ' ResolveReturJualHbKonversiLocal for each detail row.
                Dim nilaiHppCache As Dictionary(Of String, Decimal) = LoadReturJualNilaiHppCacheLocal(conn, kodeSr, trx)

                ' Adds back to each layer the total quantity that consumption rows under out_type
                ' 'RETUR_JUAL' for this code had taken from it. The CASE reopens a layer only when
                ' its restored remainder is above zero; otherwise the status is kept.
                Using cmdDeleteConsumption As New MySql.Data.MySqlClient.MySqlCommand(
                "UPDATE trfifo_layer l " &
                "JOIN (SELECT layer_id, SUM(qty_pakai) AS qty_pakai FROM trfifo_consumption " &
                "      WHERE out_type = 'RETUR_JUAL' AND out_no = @kodesr GROUP BY layer_id) c ON c.layer_id = l.layer_id " &
                "SET l.qty_sisa = l.qty_sisa + c.qty_pakai, " &
                "    l.status_layer = CASE WHEN (l.qty_sisa + c.qty_pakai) > 0 THEN 'OPEN' ELSE l.status_layer END, " &
                "    l.updated_at = NOW(), " &
                "    l.updated_by = @usr", conn, trx)
                    cmdDeleteConsumption.Parameters.AddWithValue("@usr", userName)
                    cmdDeleteConsumption.Parameters.AddWithValue("@kodesr", kodeSr)
                    cmdDeleteConsumption.ExecuteNonQuery()
                End Using

                ' Must come after the layer update above, which finds the quantities to restore by
                ' joining on these rows.
                Using cmdClearFifoCons As New MySql.Data.MySqlClient.MySqlCommand(
                "DELETE FROM trfifo_consumption WHERE out_type = 'RETUR_JUAL' AND out_no = @kodesr", conn, trx)
                    cmdClearFifoCons.Parameters.AddWithValue("@kodesr", kodeSr)
                    cmdClearFifoCons.ExecuteNonQuery()
                End Using

                Using cmdClearMv As New MySql.Data.MySqlClient.MySqlCommand(
                "DELETE FROM trstock_movement WHERE transaksi_type = 'RETUR_JUAL' AND transaksi_no = @kodesr", conn, trx)
                    cmdClearMv.Parameters.AddWithValue("@kodesr", kodeSr)
                    cmdClearMv.ExecuteNonQuery()
                End Using

                ' Drops the layers this return created earlier, so the inserts in the loop do not
                ' duplicate them.
                Using cmdClearLayer As New MySql.Data.MySqlClient.MySqlCommand(
                "DELETE FROM trfifo_layer WHERE source_type = 'RETUR_JUAL' AND source_no = @kodesr", conn, trx)
                    cmdClearLayer.Parameters.AddWithValue("@kodesr", kodeSr)
                    cmdClearLayer.ExecuteNonQuery()
                End Using

                Dim dtDetail As New DataTable()

                ' The ID is cast to text so it can be compared as a string in the later UPDATE.
                ' Rows are ordered by ID so movements and layers are inserted in detail order.
                Using cmd As New MySql.Data.MySqlClient.MySqlCommand(
                "SELECT CAST(d.ID AS CHAR) AS ID, d.kodebarang, COALESCE(d.kodelokasi,'') AS kodelokasi, " &
                "COALESCE(d.qty,0) AS qty, COALESCE(d.konversi,0) AS konversi, " &
                "COALESCE(d.hbkonversi,0) AS hbkonversi, " &
                "COALESCE(d.satuan,'') AS satuan, " &
                "COALESCE(d.hargasatuan,0) AS hargasatuan " &
                "FROM trsrdetail d " &
                "WHERE d.kodesr = @kodesr" & filterDetail & " ORDER BY d.ID", conn, trx)
                    cmd.Parameters.AddWithValue("@kodesr", kodeSr)

                    Using da As New MySql.Data.MySqlClient.MySqlDataAdapter(cmd)
                        da.Fill(dtDetail)
                    End Using
                End Using

                ' Stays empty when the header's customer is NULL; it is passed to the
                ' customer-history price lookup as is.
                Dim kodePelanggan As String = ""
                Using cmdCus As New MySql.Data.MySqlClient.MySqlCommand(
                "SELECT COALESCE(kodepelanggan,'') FROM trsrheader WHERE kodesr=@kodesr" & filterHeader, conn, trx)
                    cmdCus.Parameters.AddWithValue("@kodesr", kodeSr)
                    Dim objCus = cmdCus.ExecuteScalar()
                    If objCus IsNot Nothing AndAlso Not IsDBNull(objCus) Then
                        kodePelanggan = Convert.ToString(objCus)
                    End If
                End Using

                For Each rw As DataRow In dtDetail.Rows
                    Dim detIdRetur As String = Convert.ToString(rw("ID"))
                    Dim kodeBarangRetur As String = Convert.ToString(rw("kodebarang"))
                    Dim kodeLokasiRetur As String = Convert.ToString(rw("kodelokasi"))
                    Dim qtyRetur As Decimal = Convert.ToDecimal(rw("qty"))
                    Dim konversiRetur As Decimal = Convert.ToDecimal(rw("konversi"))
                    ' Quantity in base units, e.g. qty 2 with konversi 12 gives 24.
                    Dim qtyTotalRetur As Decimal = qtyRetur * konversiRetur

                    ' A zero or negative total skips the row entirely: no price write-back, no
                    ' movement and no layer.
                    If qtyTotalRetur <= 0D Then
                        Continue For
                    End If

                    ' The stored hbkonversi is the starting value. Both fallbacks (customer price
                    ' history and last HPP) are queried for every row, even when the stored value
                    ' ends up being used.
                    Dim hargaHistoriRetur As Decimal = Convert.ToDecimal(rw("hbkonversi"))
                    Dim hargaFallbackRiwayatRetur As Decimal = ResolveReturJualHbDariRiwayatPelangganLocal(
                    conn,
                    kodePelanggan,
                    kodeBarangRetur,
                    kodeLokasiRetur,
                    Convert.ToString(rw("satuan")),
                    Convert.ToDecimal(rw("hargasatuan")),
                    trx
                )

                    Dim hppFallbackRetur As Decimal = Koneksi.GetHppTerakhirBarang(conn, trx, kodeBarangRetur)
                    ' Chooses the final price per document unit from the stored value, the cache
                    ' and the two fallbacks.
                    hargaHistoriRetur = ResolveReturJualHbKonversiLocal(
                    kodeSr,
                    detIdRetur,
                    qtyRetur,
                    hargaHistoriRetur,
                    nilaiHppCache,
                    hargaFallbackRiwayatRetur,
                    hppFallbackRetur
                )

                    ' The price is per document unit, so value = qty × price and the unit cost per
                    ' base unit is price ÷ konversi. Example: qty 2, konversi 12, price 60,000
                    ' gives value 120,000 and unit cost 5,000. The zero guard cannot trigger here
                    ' because non-positive totals were skipped above.
                    Dim nilaiRetur As Decimal = qtyRetur * hargaHistoriRetur
                    Dim hbUnitRetur As Decimal = If(qtyTotalRetur > 0D, nilaiRetur / qtyTotalRetur, 0D)

                    ' Writing the resolved price back means the next rebuild starts from it.
                    Using cmdHbDetail As New MySql.Data.MySqlClient.MySqlCommand(
                    "UPDATE trsrdetail SET hbkonversi=@hb WHERE kodesr=@kodesr AND CAST(ID AS CHAR)=@detid", conn, trx)
                        cmdHbDetail.Parameters.AddWithValue("@hb", hargaHistoriRetur)
                        cmdHbDetail.Parameters.AddWithValue("@kodesr", kodeSr)
                        cmdHbDetail.Parameters.AddWithValue("@detid", detIdRetur)
                        cmdHbDetail.ExecuteNonQuery()
                    End Using

                    ' One inbound movement per detail row: quantity in base units, value as the
                    ' row total, and the outbound columns zero.
                    Using cmdMove As New MySql.Data.MySqlClient.MySqlCommand(
                    "INSERT INTO trstock_movement(" &
                    "tanggal, transaksi_type, transaksi_no, ref_detail_id, kodebarang, kodelokasi, " &
                    "qty_in, qty_out, nilai_in, nilai_out, created_at, created_by) " &
                    "VALUES(" &
                    "NOW(), 'RETUR_JUAL', @kodesr, @detid, @kodebarang, @kodelokasi, " &
                    "@qtyin, 0, @nilaiin, 0, NOW(), @usr)", conn, trx)
                        cmdMove.Parameters.AddWithValue("@kodesr", kodeSr)
                        cmdMove.Parameters.AddWithValue("@detid", detIdRetur)
                        cmdMove.Parameters.AddWithValue("@kodebarang", kodeBarangRetur)
                        cmdMove.Parameters.AddWithValue("@kodelokasi", kodeLokasiRetur)
                        cmdMove.Parameters.AddWithValue("@qtyin", qtyTotalRetur)
                        cmdMove.Parameters.AddWithValue("@nilaiin", nilaiRetur)
                        cmdMove.Parameters.AddWithValue("@usr", userName)
                        cmdMove.ExecuteNonQuery()
                    End Using

                    ' The new layer starts fully available (qty_awal = qty_sisa) at the
                    ' per-base-unit cost, with status 'OPEN'.
                    Using cmdLayer As New MySql.Data.MySqlClient.MySqlCommand(
                    "INSERT INTO trfifo_layer(" &
                    "tanggal_masuk, kodebarang, kodelokasi, source_type, source_no, source_detail_id, " &
                    "qty_awal, qty_sisa, hpp_unit, status_layer, created_at, created_by) " &
                    "VALUES(" &
                    "NOW(), @kodebarang, @kodelokasi, 'RETUR_JUAL', @kodesr, @detid, " &
                    "@qtyawal, @qtysisa, @hpp, 'OPEN', NOW(), @usr)", conn, trx)
                        cmdLayer.Parameters.AddWithValue("@kodebarang", kodeBarangRetur)
                        cmdLayer.Parameters.AddWithValue("@kodelokasi", kodeLokasiRetur)
                        cmdLayer.Parameters.AddWithValue("@kodesr", kodeSr)
                        cmdLayer.Parameters.AddWithValue("@detid", detIdRetur)
                        cmdLayer.Parameters.AddWithValue("@qtyawal", qtyTotalRetur)
                        cmdLayer.Parameters.AddWithValue("@qtysisa", qtyTotalRetur)
                        cmdLayer.Parameters.AddWithValue("@hpp", hbUnitRetur)
                        cmdLayer.Parameters.AddWithValue("@usr", userName)
                        cmdLayer.ExecuteNonQuery()
                    End Using
                Next

                ' Runs after every detail row has its layer, still inside the transaction, so it
                ' is committed or rolled back together with them.
                SyncHbKonversiReturPenjualanByFifoLocal(conn, kodeSr, trx)

                trx.Commit()
            Catch
                ' The rollback is wrapped so that a rollback error cannot replace the original
                ' exception, which Throw then rethrows unchanged.
                Try
                    trx.Rollback()
                Catch
                End Try
                Throw
            End Try
        End Using
    End Sub
    ''' <summary>
    ''' All purchases are rebuilt before any purchase return, each group oldest first. No
    ''' stock-balance refresh follows, unlike the sales runner.
    ''' </summary>
    Private Function RebuildFifoPembelianReturAll(worker As System.ComponentModel.BackgroundWorker) As String
        ' Returns a summary that counts successes and failures per group.
        Dim result As New System.Text.StringBuilder
        ' Holds at most 50 sample messages shared across both loops; the failure counters keep
        ' counting beyond that.
        Dim errorList As New List(Of String)
        Dim userName As String = If(String.IsNullOrWhiteSpace(KODE.Caption), "SYSTEM", KODE.Caption.Trim())

        ' Called before Koneksi.konek is read for the connection string.
        Koneksi.bacanote()

        Using conn As New MySql.Data.MySqlClient.MySqlConnection(Koneksi.konek)
            conn.Open()

            Dim daftarPI As List(Of String) = LoadHeaderCodeList(conn, "trpiheader", "kodepi", "tanggalfaktur")
            Dim daftarPR As List(Of String) = LoadHeaderCodeList(conn, "trprheader", "kodepr", "tanggalfaktur")

            Dim sukses As Integer = 0
            Dim gagal As Integer = 0
            Dim suksesRetur As Integer = 0
            Dim gagalRetur As Integer = 0

            ' Each document has its own try/catch, so one failing code is counted and the run
            ' continues with the next.
            For i As Integer = 0 To daftarPI.Count - 1
                If worker IsNot Nothing Then
                    ' The percent argument is always 0; the position in the run is carried in the
                    ' message text as "n/total : code".
                    worker.ReportProgress(0, "Rebuild FIFO Pembelian " & (i + 1).ToString() & "/" & daftarPI.Count.ToString() & " : " & daftarPI(i))
                End If

                Try
                    RebuildSinglePembelian(conn, daftarPI(i), userName)
                    sukses += 1
                Catch ex As Exception
                    gagal += 1
                    If errorList.Count < 50 Then
                        errorList.Add("PEMBELIAN " & daftarPI(i) & " -> " & ex.Message)
                    End If
                End Try
            Next

            For i As Integer = 0 To daftarPR.Count - 1
                If worker IsNot Nothing Then
                    worker.ReportProgress(0, "Rebuild FIFO Retur Beli " & (i + 1).ToString() & "/" & daftarPR.Count.ToString() & " : " & daftarPR(i))
                End If

                Try
                    RebuildSingleReturBeli(conn, daftarPR(i), userName)
                    suksesRetur += 1
                Catch ex As Exception
                    gagalRetur += 1
                    If errorList.Count < 50 Then
                        errorList.Add("RETUR BELI " & daftarPR(i) & " -> " & ex.Message)
                    End If
                End Try
            Next

            result.AppendLine("REBUILD FIFO BELI SELESAI")
            result.AppendLine("")
            result.AppendLine("Pembelian   : " & sukses.ToString("N0") & " berhasil, " & gagal.ToString("N0") & " gagal")
            result.AppendLine("Retur Beli  : " & suksesRetur.ToString("N0") & " berhasil, " & gagalRetur.ToString("N0") & " gagal")

            If errorList.Count > 0 Then
                result.AppendLine("")
                result.AppendLine("Contoh error:")
                For Each item In errorList
                    result.AppendLine("- " & item)
                Next
            End If
        End Using

        ' Trim drops the trailing line break left by the last AppendLine.
        Return result.ToString().Trim()
    End Function

    ''' <summary>
    ''' The codes of a document header table, oldest first (by the date column, then the code),
    ''' leaving out rows marked deleted where the table has a DLT column. The table and column
    ''' names come from the callers' constants, never from user input.
    ''' </summary>
    Private Function LoadHeaderCodeList(conn As MySql.Data.MySqlClient.MySqlConnection, tableName As String, keyColumn As String, dateColumn As String) As List(Of String)
        ' Passes Nothing as the transaction because the list is read before any per-document
        ' transaction starts.
        Dim codes As New List(Of String)
        Dim dltFilter As String = If(TableHasColumnLocal(conn, tableName, "DLT", Nothing), " WHERE COALESCE(DLT,'0')='0'", "")

        Using cmd As New MySql.Data.MySqlClient.MySqlCommand("SELECT " & keyColumn & " FROM " & tableName & dltFilter & " ORDER BY " & dateColumn & ", " & keyColumn, conn)
            Using rd = cmd.ExecuteReader()
                Do While rd.Read()
                    ' NULL codes are skipped, and codes that are blank after trimming are not
                    ' added.
                    If IsDBNull(rd(0)) Then Continue Do
                    Dim kode As String = Convert.ToString(rd(0)).Trim()
                    If kode <> "" Then codes.Add(kode)
                Loop
            End Using
        End Using

        Return codes
    End Function

    ''' <summary>
    ''' Rebuilds all sales invoices before all sales returns, each group oldest first. Afterwards it
    ''' refreshes the FIFO stock balances once for every item.
    ''' </summary>
    Private Function RebuildFifoPenjualanReturAll(worker As System.ComponentModel.BackgroundWorker) As String
        Dim result As New System.Text.StringBuilder
        Dim errorList As New List(Of String)
        Dim userName As String = If(String.IsNullOrWhiteSpace(KODE.Caption), "SYSTEM", KODE.Caption.Trim())

        Koneksi.bacanote()

        Using conn As New MySql.Data.MySqlClient.MySqlConnection(Koneksi.konek)
            conn.Open()

            Dim daftarSI As List(Of String) = LoadHeaderCodeList(conn, "trsiheader", "kodesi", "tanggalfaktur")
            Dim daftarSR As List(Of String) = LoadHeaderCodeList(conn, "trsrheader", "kodesr", "tanggalfaktur")

            Dim sukses As Integer = 0
            Dim gagal As Integer = 0
            Dim suksesRetur As Integer = 0
            Dim gagalRetur As Integer = 0

            For i As Integer = 0 To daftarSI.Count - 1
                If worker IsNot Nothing Then
                    worker.ReportProgress(0, "Rebuild FIFO Penjualan " & (i + 1).ToString() & "/" & daftarSI.Count.ToString() & " : " & daftarSI(i))
                End If

                Try
                    ' The two "1" arguments are fixed for every invoice in the bulk run.
                    RebuildSinglePenjualan(conn, daftarSI(i), userName, "1", "1")
                    sukses += 1
                Catch ex As Exception
                    gagal += 1
                    If errorList.Count < 50 Then
                        errorList.Add("PENJUALAN " & daftarSI(i) & " -> " & ex.Message)
                    End If
                End Try
            Next

            For i As Integer = 0 To daftarSR.Count - 1
                If worker IsNot Nothing Then
                    worker.ReportProgress(0, "Rebuild FIFO Retur Jual " & (i + 1).ToString() & "/" & daftarSR.Count.ToString() & " : " & daftarSR(i))
                End If

                Try
                    ' Each return rolls back on its own failure, so later returns still see the
                    ' layers of the invoices rebuilt above.
                    RebuildSingleReturJual(conn, daftarSR(i), userName)
                    suksesRetur += 1
                Catch ex As Exception
                    gagalRetur += 1
                    If errorList.Count < 50 Then
                        errorList.Add("RETUR JUAL " & daftarSR(i) & " -> " & ex.Message)
                    End If
                End Try
            Next

            ' Runs once after both loops, even when some documents failed. It is outside any try,
            ' so an error here propagates to the caller instead of being added to the summary.
            RefreshMsstokSaldoFifoAll(conn)

            result.AppendLine("REBUILD FIFO JUAL SELESAI")
            result.AppendLine("")
            result.AppendLine("Penjualan    : " & sukses.ToString("N0") & " berhasil, " & gagal.ToString("N0") & " gagal")
            result.AppendLine("Retur Jual   : " & suksesRetur.ToString("N0") & " berhasil, " & gagalRetur.ToString("N0") & " gagal")

            If errorList.Count > 0 Then
                result.AppendLine("")
                result.AppendLine("Contoh error:")
                For Each item In errorList
                    result.AppendLine("- " & item)
                Next
            End If
        End Using

        Return result.ToString().Trim()
    End Function

    ''' <summary>
    ''' Rebuilds stock opnames first, then physical counts, each ordered by its tanggal column. It
    ''' uses the same counting and 50-message error sampling as the other runners. No stock-balance
    ''' refresh follows.
    ''' </summary>
    Private Function RebuildFifoPenyesuaianAll(worker As System.ComponentModel.BackgroundWorker) As String
        Dim result As New System.Text.StringBuilder
        Dim errorList As New List(Of String)
        Dim userName As String = If(String.IsNullOrWhiteSpace(KODE.Caption), "SYSTEM", KODE.Caption.Trim())

        Koneksi.bacanote()

        Using conn As New MySql.Data.MySqlClient.MySqlConnection(Koneksi.konek)
            conn.Open()

            Dim daftarOpname As List(Of String) = LoadHeaderCodeList(conn, "tropnameheader", "kodeopname", "tanggal")
            Dim daftarHitungFisik As List(Of String) = LoadHeaderCodeList(conn, "trhitungfisikheader", "kodehf", "tanggal")

            Dim suksesOpname As Integer = 0
            Dim gagalOpname As Integer = 0
            Dim suksesHitungFisik As Integer = 0
            Dim gagalHitungFisik As Integer = 0

            For i As Integer = 0 To daftarOpname.Count - 1
                If worker IsNot Nothing Then
                    worker.ReportProgress(0, "Rebuild FIFO Opname " & (i + 1).ToString() & "/" & daftarOpname.Count.ToString() & " : " & daftarOpname(i))
                End If

                Try
                    ' A failure is caught per opname, so the remaining opnames and all physical
                    ' counts are still processed.
                    RebuildSingleOpname(conn, daftarOpname(i), userName)
                    suksesOpname += 1
                Catch ex As Exception
                    gagalOpname += 1
                    If errorList.Count < 50 Then
                        errorList.Add("OPNAME " & daftarOpname(i) & " -> " & ex.Message)
                    End If
                End Try
            Next

            For i As Integer = 0 To daftarHitungFisik.Count - 1
                If worker IsNot Nothing Then
                    worker.ReportProgress(0, "Rebuild FIFO Hitung Fisik " & (i + 1).ToString() & "/" & daftarHitungFisik.Count.ToString() & " : " & daftarHitungFisik(i))
                End If

                Try
                    ' Physical counts run only after every opname has been attempted.
                    RebuildSingleHitungFisik(conn, daftarHitungFisik(i), userName)
                    suksesHitungFisik += 1
                Catch ex As Exception
                    gagalHitungFisik += 1
                    If errorList.Count < 50 Then
                        errorList.Add("HITUNG FISIK " & daftarHitungFisik(i) & " -> " & ex.Message)
                    End If
                End Try
            Next

            result.AppendLine("REBUILD FIFO PENYESUAIAN SELESAI")
            result.AppendLine("")
            result.AppendLine("Opname       : " & suksesOpname.ToString("N0") & " berhasil, " & gagalOpname.ToString("N0") & " gagal")
            result.AppendLine("Hitung Fisik : " & suksesHitungFisik.ToString("N0") & " berhasil, " & gagalHitungFisik.ToString("N0") & " gagal")

            ' The "Contoh error" block appears only when at least one document in either group
            ' failed.
            If errorList.Count > 0 Then
                result.AppendLine("")
                result.AppendLine("Contoh error:")
                For Each item In errorList
                    result.AppendLine("- " & item)
                Next
            End If
        End Using

        Return result.ToString().Trim()
    End Function

End Class
