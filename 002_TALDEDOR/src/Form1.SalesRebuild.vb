' Rebuilds FIFO cost allocation for the sales and sales returns of one item at one location, and
' then recomputes the FIFO balance summary table. RunRebuildFifoJualReturByBarang lists the
' matching documents in date order and replays each one through RebuildSinglePenjualan or
' RebuildSingleReturJual. All of these run on one shared connection, but each document has its own
' transaction, so a failed document does not undo the others. RebuildSinglePenjualan draws from
' open rows in trfifo_layer, oldest first, and writes a consumption row and a stock movement for
' each slice it takes. The return-cost helpers build a per-detail cost map and then pick a unit
' cost from a fixed fallback order. RefreshMsstokSaldoFifoAll finishes by regenerating
' msstok_saldo_fifo from the remaining layer quantities.
Imports System.Text
Imports MySql.Data.MySqlClient
Partial Public Class Form1
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    ''' <summary>
    ''' Maps each detail id of one return document to its total cost value. Keys are trimmed and
    ''' case-insensitive, and blank ids are skipped. A blank document code returns an empty map
    ''' without querying. For example, if layers give detail "12" 150000 and movements give "12"
    ''' 140000 and "13" 50000, the result is {12: 150000, 13: 50000}.
    ''' </summary>
    Private Function LoadReturJualNilaiHppCacheLocal(conn As MySqlConnection, kodeSr As String, tx As MySqlTransaction) As Dictionary(Of String, Decimal)
        Dim cache As New Dictionary(Of String, Decimal)(StringComparer.OrdinalIgnoreCase)

        If String.IsNullOrWhiteSpace(kodeSr) Then
            Return cache
        End If

        ' First source: the original quantity times the unit cost of every layer created by this
        ' return, summed per source detail.
        Using cmdNilai As New MySqlCommand("SELECT source_detail_id AS detail_id, SUM(COALESCE(qty_awal,0) * COALESCE(hpp_unit,0)) AS nilai_hpp FROM trfifo_layer WHERE source_type = 'RETUR_JUAL' AND source_no = @kodesr GROUP BY source_detail_id", conn, tx)
            cmdNilai.Parameters.AddWithValue("@kodesr", kodeSr)
            Using rdFifo As MySqlDataReader = cmdNilai.ExecuteReader()
                Do While rdFifo.Read()
                    Dim detailId As String = Convert.ToString(rdFifo("detail_id")).Trim()
                    If detailId = "" Then Continue Do
                    ' A later row with the same key, ignoring case, overwrites the earlier one. A
                    ' DBNull sum becomes 0.
                    cache(detailId) = If(IsDBNull(rdFifo("nilai_hpp")), 0D, Convert.ToDecimal(rdFifo("nilai_hpp")))
                Loop
            End Using
        End Using

        ' Second source: the incoming value of this return's stock movements. It only fills detail
        ' ids that the layer query did not produce.
        Using cmdStok As New MySqlCommand("SELECT ref_detail_id AS detail_id, SUM(COALESCE(nilai_in,0)) AS nilai_hpp FROM trstock_movement WHERE transaksi_type = 'RETUR_JUAL' AND transaksi_no = @kodesr GROUP BY ref_detail_id", conn, tx)
            cmdStok.Parameters.AddWithValue("@kodesr", kodeSr)
            Using rd As MySqlDataReader = cmdStok.ExecuteReader()
                Do While rd.Read()
                    Dim detailId As String = Convert.ToString(rd("detail_id")).Trim()
                    If detailId = "" Then Continue Do
                    ' A key already present is kept even when its layer value is 0, so the
                    ' movement value never replaces it.
                    If Not cache.ContainsKey(detailId) Then
                        cache(detailId) = If(IsDBNull(rd("nilai_hpp")), 0D, Convert.ToDecimal(rd("nilai_hpp")))
                    End If
                Loop
            End Using
        End Using

        Return cache
    End Function

    ''' <summary>
    ''' Passes the arguments to Koneksi.ResolveHbKonversiPelangganFromPenjualanHistory, with the
    ''' transaction moved to second position, and returns that result unchanged.
    ''' </summary>
    Private Function ResolveReturJualHbDariRiwayatPelangganLocal(conn As MySqlConnection, kodePelanggan As String, kodeBarang As String, kodeLokasi As String, satuan As String, hargaSatuan As Decimal, tx As MySqlTransaction) As Decimal
        Return Koneksi.ResolveHbKonversiPelangganFromPenjualanHistory(conn, tx, kodePelanggan, kodeBarang, kodeLokasi, satuan, hargaSatuan)
    End Function

    ''' <summary>
    ''' Chooses a return line's unit cost in priority order: the existing value, then the cached
    ''' document value divided by quantity, then the customer history value, then the item's last
    ''' cost. Only positive values are accepted at each step.
    ''' </summary>
    Private Function ResolveReturJualHbKonversiLocal(kodeSr As String,
                                                     detailId As String,
                                                     qtyDokumen As Decimal,
                                                     hbExisting As Decimal,
                                                     nilaiHppCache As Dictionary(Of String, Decimal),
                                                     hbRiwayat As Decimal,
                                                     hppTerakhirBarang As Decimal) As Decimal
        ' A zero or negative quantity returns 0 before any lookup, which also keeps the division
        ' below from dividing by zero.
        If qtyDokumen <= 0D Then Return 0D

        If hbExisting > 0D Then
            Return hbExisting
        End If

        Dim nilaiHpp As Decimal = 0D
        ' A missing detail id, a null cache or a cached value of 0 or less falls through to the
        ' history value. For example, cache 100 with quantity 3 gives 33.33.
        If nilaiHppCache IsNot Nothing AndAlso
           Not String.IsNullOrWhiteSpace(detailId) AndAlso
           nilaiHppCache.TryGetValue(detailId, nilaiHpp) AndAlso
           nilaiHpp > 0D Then
            Return Math.Round(nilaiHpp / qtyDokumen, 2)
        End If

        If hbRiwayat > 0D Then
            Return hbRiwayat
        End If

        If hppTerakhirBarang > 0D Then
            Return hppTerakhirBarang
        End If

        ' Every source was zero or negative, so the error names the return code and the detail id.
        Throw New Exception("HBKonversi retur penjualan tidak ditemukan pada detail/FIFO dokumen. Kode retur: " & kodeSr & ", Detail: " & detailId)
    End Function

    ''' <summary>
    ''' Replaces the whole summary table for every item and location inside one transaction. If the
    ''' insert fails, the rollback also brings back the deleted rows.
    ''' </summary>
    Private Sub RefreshMsstokSaldoFifoAll(conn As MySqlConnection)
        Using tx = conn.BeginTransaction()
            Try
                Using cmdClear As New MySqlCommand("DELETE FROM msstok_saldo_fifo", conn, tx)
                    cmdClear.ExecuteNonQuery()
                End Using

                ' Only layers with a positive qty_sisa count. Quantity and value are rounded to 2
                ' places, and hpp_rata is value divided by quantity, or 0 when no positive
                ' remainder exists. For example, layers 10@1000, 5@1200 and -2@900 give quantity
                ' 15, value 16000 and hpp_rata about 1066.67. A null location is grouped as ''.
                Using cmdInsert As New MySqlCommand("INSERT INTO msstok_saldo_fifo(kodebarang, " &
                                                    "kodelokasi, qty_saldo, nilai_saldo, hpp_rata, updated_at) " &
                                                    "SELECT l.kodebarang, COALESCE(l.kodelokasi,''), " &
                                                    "       ROUND(SUM(CASE WHEN COALESCE(l.qty_sisa,0) > 0 THEN l.qty_sisa ELSE 0 END),2), " &
                                                    "       ROUND(SUM(CASE WHEN COALESCE(l.qty_sisa,0) > 0 THEN l.qty_sisa * COALESCE(l.hpp_unit,0) ELSE 0 END),2), " &
                                                    "       CASE WHEN SUM(CASE WHEN COALESCE(l.qty_sisa,0) > 0 THEN l.qty_sisa ELSE 0 END) = 0 THEN 0 ELSE " &
                                                    "            SUM(CASE WHEN COALESCE(l.qty_sisa,0) > 0 THEN l.qty_sisa * COALESCE(l.hpp_unit,0) ELSE 0 END) / " &
                                                    "SUM(CASE WHEN COALESCE(l.qty_sisa,0) > 0 THEN l.qty_sisa ELSE 0 END) END, " &
                                                    "       NOW() " &
                                                    "FROM trfifo_layer l " &
                                                    "GROUP BY l.kodebarang, COALESCE(l.kodelokasi,'')", conn, tx)
                    cmdInsert.ExecuteNonQuery()
                End Using

                tx.Commit()
            Catch
                ' A failing rollback is swallowed so that the original exception is the one
                ' rethrown.
                Try : tx.Rollback() : Catch : End Try
                Throw
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Reallocates FIFO for one sales document in a single transaction. The two target flags are
    ''' passed unchanged to the closing setters after allocation. A blank code returns without doing
    ''' anything.
    ''' </summary>
    Private Sub RebuildSinglePenjualan(conn As MySqlConnection, kodeSi As String, userName As String, Optional targetTutupHeader As String = "1", Optional targetTutupHpp As String = "1")
        If String.IsNullOrWhiteSpace(kodeSi) Then Exit Sub

        Using trx = conn.BeginTransaction()
            Try
                ' The soft-delete filter is added only when the DLT column exists, so the same SQL
                ' works on tables with or without it.
                Dim headerHasDlt As Boolean = TableHasColumnLocal(conn, "trsiheader", "DLT", trx)
                Dim detailHasDlt As Boolean = TableHasColumnLocal(conn, "trsidetail", "DLT", trx)
                Dim filterHeaderActive As String = If(headerHasDlt, " AND COALESCE(DLT,'0')='0'", "")
                Dim filterDetailActive As String = If(detailHasDlt, " AND COALESCE(DLT,'0')='0'", "")

                ' A missing or soft-deleted header throws, which rolls back this document only.
                Using chk As New MySqlCommand("SELECT COUNT(1) FROM trsiheader WHERE kodesi = @kodesi" & filterHeaderActive, conn, trx)
                    chk.Parameters.AddWithValue("@kodesi", kodeSi)
                    If Convert.ToInt32(chk.ExecuteScalar()) = 0 Then
                        Throw New Exception("Dokumen penjualan tidak ditemukan / sudah dihapus")
                    End If
                End Using

                ' Runs inside the same transaction and before the details are read, so the
                ' allocation below starts from whatever state this call leaves.
                RollbackFifoPenjualanLocal(conn, kodeSi, userName, trx)

                Dim dtDetail As New DataTable
                Using cmdDetail As New MySqlCommand("SELECT CAST(ID AS CHAR) AS ID, kodebarang, COALESCE(kodelokasi,'') AS kodelokasi, COALESCE(qty,0) AS qty, COALESCE(konversi,0) AS konversi FROM trsidetail WHERE kodesi = @kodesi" & filterDetailActive & " ORDER BY ID", conn, trx)
                    cmdDetail.Parameters.AddWithValue("@kodesi", kodeSi)
                    Using da As New MySqlDataAdapter(cmdDetail)
                        da.Fill(dtDetail)
                    End Using
                End Using

                For Each rowDetail As DataRow In dtDetail.Rows
                    Dim detailId As String = Convert.ToString(rowDetail("ID"))
                    Dim kodeBrg As String = Convert.ToString(rowDetail("kodebarang"))
                    Dim kodeLok As String = Convert.ToString(rowDetail("kodelokasi"))
                    ' Base quantity is quantity times conversion; for example, 3 units with
                    ' konversi 12 gives 36. A konversi of 0 gives 0, so the loop is skipped and
                    ' nothing is consumed.
                    Dim qtyBase As Decimal = Convert.ToDecimal(rowDetail("qty")) * Convert.ToDecimal(rowDetail("konversi"))

                    ' Each pass takes from exactly one layer, or creates one, until the base
                    ' quantity is used up.
                    While qtyBase > 0D
                        Dim layerId As Long = 0
                        Dim layerLok As String = ""
                        Dim layerSisa As Decimal = 0
                        Dim hppLayer As Decimal = 0

                        ' Layers are not filtered by location. Those at the detail's location come
                        ' first, but only when that location is non-empty, and then ordering is by
                        ' entry date and layer id. FOR UPDATE locks the chosen row until commit.
                        Using cmdLayer As New MySqlCommand(
                            "SELECT layer_id, COALESCE(kodelokasi,'') AS kodelokasi, qty_sisa, hpp_unit " &
                            "FROM trfifo_layer " &
                            "WHERE kodebarang = @kodebarang AND qty_sisa > 0 " &
                            "ORDER BY CASE WHEN @kodelokasi <> '' AND COALESCE(kodelokasi,'') = @kodelokasi THEN 0 ELSE 1 END, tanggal_masuk, layer_id " &
                            "LIMIT 1 FOR UPDATE", conn, trx)
                            cmdLayer.Parameters.AddWithValue("@kodebarang", kodeBrg)
                            cmdLayer.Parameters.AddWithValue("@kodelokasi", kodeLok)
                            Using rd As MySqlDataReader = cmdLayer.ExecuteReader()
                                If rd.Read() Then
                                    layerId = CLng(rd("layer_id"))
                                    layerLok = Convert.ToString(rd("kodelokasi"))
                                    layerSisa = Convert.ToDecimal(rd("qty_sisa"))
                                    hppLayer = Convert.ToDecimal(rd("hpp_unit"))
                                End If
                            End Using
                        End Using

                        ' When no open layer exists, the code tries to create one from the stock
                        ' balance. On success, the loop queries again; on failure, it throws and
                        ' aborts the whole document.
                        If layerId <= 0 Then
                            If Not TryCreateFifoLayerFromSaldoLocal(conn, kodeBrg, kodeLok, userName, trx) Then
                                Throw New Exception("Stok FIFO tidak cukup untuk penjualan. KodeBarang: " & kodeBrg & ", Lokasi: " & If(String.IsNullOrWhiteSpace(kodeLok), "(KOSONG)", kodeLok))
                            End If
                            Continue While
                        End If

                        ' For example, needing 36 from a layer with 20 left takes 20, leaves 16,
                        ' and the next pass moves to the next layer.
                        Dim qtyPakai As Decimal = Math.Min(qtyBase, layerSisa)

                        ' The consumption row records the layer's location, which can differ from
                        ' the detail's location.
                        Using cmdCons As New MySqlCommand("INSERT INTO trfifo_consumption(tanggal_keluar, out_type, out_no, out_detail_id, kodebarang, kodelokasi, layer_id, qty_pakai, hpp_unit, nilai_hpp, created_at, created_by) VALUES(NOW(), 'PENJUALAN', @kodesi, @detailid, @kodebarang, @kodelokasi, @layerid, @qtypakai, @hpp, @nilaihpp, NOW(), @user)", conn, trx)
                            cmdCons.Parameters.AddWithValue("@kodesi", kodeSi)
                            cmdCons.Parameters.AddWithValue("@detailid", detailId)
                            cmdCons.Parameters.AddWithValue("@kodebarang", kodeBrg)
                            cmdCons.Parameters.AddWithValue("@kodelokasi", layerLok)
                            cmdCons.Parameters.AddWithValue("@layerid", layerId)
                            cmdCons.Parameters.AddWithValue("@qtypakai", qtyPakai)
                            cmdCons.Parameters.AddWithValue("@hpp", hppLayer)
                            cmdCons.Parameters.AddWithValue("@nilaihpp", qtyPakai * hppLayer)
                            cmdCons.Parameters.AddWithValue("@user", userName)
                            cmdCons.ExecuteNonQuery()
                        End Using

                        ' MySQL evaluates single-table UPDATE assignments left to right, so
                        ' status_layer is computed from the old qty_sisa. Reversing the two
                        ' assignments would subtract the quantity twice in the status test.
                        Using cmdUpdateLayer As New MySqlCommand("UPDATE trfifo_layer SET status_layer = CASE WHEN (qty_sisa - @qtypakai) <= 0 THEN 'CLOSED' ELSE 'OPEN' END, qty_sisa = qty_sisa - @qtypakai, updated_at = NOW(), updated_by = @user WHERE layer_id = @layerid", conn, trx)
                            cmdUpdateLayer.Parameters.AddWithValue("@qtypakai", qtyPakai)
                            cmdUpdateLayer.Parameters.AddWithValue("@user", userName)
                            cmdUpdateLayer.Parameters.AddWithValue("@layerid", layerId)
                            cmdUpdateLayer.ExecuteNonQuery()
                        End Using

                        ' The outgoing value equals the consumption value, quantity times layer
                        ' cost. Incoming quantity and value are 0.
                        Using cmdStock As New MySqlCommand("INSERT INTO trstock_movement(tanggal, transaksi_type, transaksi_no, ref_detail_id, kodebarang, kodelokasi, qty_in, qty_out, nilai_in, nilai_out, created_at, created_by) VALUES(NOW(), 'PENJUALAN', @kodesi, @detailid, @kodebarang, @kodelokasi, 0, @qtyout, 0, @nilaiout, NOW(), @user)", conn, trx)
                            cmdStock.Parameters.AddWithValue("@kodesi", kodeSi)
                            cmdStock.Parameters.AddWithValue("@detailid", detailId)
                            cmdStock.Parameters.AddWithValue("@kodebarang", kodeBrg)
                            cmdStock.Parameters.AddWithValue("@kodelokasi", layerLok)
                            cmdStock.Parameters.AddWithValue("@qtyout", qtyPakai)
                            cmdStock.Parameters.AddWithValue("@nilaiout", qtyPakai * hppLayer)
                            cmdStock.Parameters.AddWithValue("@user", userName)
                            cmdStock.ExecuteNonQuery()
                        End Using

                        qtyBase -= qtyPakai
                    End While
                Next

                ' These three calls run after every detail has been allocated and before commit,
                ' in this order.
                SyncHbKonversiPenjualanByFifoLocal(conn, kodeSi, trx)
                SetTutupHppPenjualanLocal(conn, kodeSi, targetTutupHpp, trx)
                SetTutupHeaderPenjualanLocal(conn, kodeSi, targetTutupHeader, trx)

                trx.Commit()
            Catch
                ' Any failure, in allocation or in the closing steps, rolls back every write made
                ' for this document.
                Try : trx.Rollback() : Catch : End Try
                Throw
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Throws if the item code is blank. A blank location matches detail rows whose location is
    ''' empty or null. reportProgress, when given, is called before each document, and the method
    ''' returns a text summary.
    ''' </summary>
    Public Function RunRebuildFifoJualReturByBarang(kodeBarang As String, kodeLokasi As String, Optional reportProgress As Action(Of String) = Nothing) As String
        Dim logText As New StringBuilder
        Dim failedKeys As New List(Of String)
        Dim failCount As Integer = 0
        Dim successCount As Integer = 0
        ' The acting user is the trimmed KODE caption, or "SYSTEM" when that caption is blank.
        Dim userName As String = If(String.IsNullOrWhiteSpace(KODE.Caption), "SYSTEM", KODE.Caption.Trim())
        Dim targetBarang As String = If(kodeBarang, "").Trim()
        Dim targetLokasi As String = If(kodeLokasi, "").Trim()

        If targetBarang = "" Then
            Throw New Exception("Kode barang belum dipilih.")
        End If

        Koneksi.bacanote()
        Using cnLocal As New MySqlConnection(Koneksi.konek)
            cnLocal.Open()

            ' Column checks run once, outside any transaction, and shape every filter used below.
            Dim siHasDlt As Boolean = TableHasColumnLocal(cnLocal, "trsiheader", "DLT", Nothing)
            Dim siDetHasDlt As Boolean = TableHasColumnLocal(cnLocal, "trsidetail", "DLT", Nothing)
            Dim srHasDlt As Boolean = TableHasColumnLocal(cnLocal, "trsrheader", "DLT", Nothing)
            Dim srDetHasDlt As Boolean = TableHasColumnLocal(cnLocal, "trsrdetail", "DLT", Nothing)
            Dim hasTutupHpp As Boolean = TableHasColumnLocal(cnLocal, "trsidetail", "tutuphpp", Nothing)
            Dim siDltFilter As String = If(siHasDlt, " AND COALESCE(h.DLT,'0')='0'", "")
            Dim sidDltFilter As String = If(siDetHasDlt, " AND COALESCE(d.DLT,'0')='0'", "")
            Dim srDltFilter As String = If(srHasDlt, " AND COALESCE(h.DLT,'0')='0'", "")
            Dim srdDltFilter As String = If(srDetHasDlt, " AND COALESCE(d.DLT,'0')='0'", "")

            Dim dtDokumen As New DataTable
            ' GROUP BY turns a document with several matching lines into one row. Documents are
            ' ordered by invoice date, with sales (urutan 0) before returns (urutan 1) on the same
            ' date, then by code.
            Dim sqlDokumen As String =
                "SELECT x.tipe, x.kode, x.tanggalfaktur, x.urutan " &
                "FROM (" &
                "    SELECT 'PENJUALAN' AS tipe, h.kodesi AS kode, h.tanggalfaktur AS tanggalfaktur, 0 AS urutan" &
                "    FROM trsiheader h" &
                "    INNER JOIN trsidetail d ON d.kodesi = h.kodesi" &
                "    WHERE d.kodebarang = @kodebarang AND COALESCE(d.kodelokasi,'') = @kodelokasi" & siDltFilter & sidDltFilter &
                "    GROUP BY h.kodesi, h.tanggalfaktur" &
                "    UNION ALL" &
                "    SELECT 'RETUR_JUAL' AS tipe, h.kodesr AS kode, h.tanggalfaktur AS tanggalfaktur, 1 AS urutan" &
                "    FROM trsrheader h" &
                "    INNER JOIN trsrdetail d ON d.kodesr = h.kodesr" &
                "    WHERE d.kodebarang = @kodebarang AND COALESCE(d.kodelokasi,'') = @kodelokasi" & srDltFilter & srdDltFilter &
                "    GROUP BY h.kodesr, h.tanggalfaktur " &
                ") x ORDER BY x.tanggalfaktur, x.urutan, x.kode"

            Using cmdDokumen As New MySqlCommand(sqlDokumen, cnLocal)
                cmdDokumen.Parameters.AddWithValue("@kodebarang", targetBarang)
                cmdDokumen.Parameters.AddWithValue("@kodelokasi", targetLokasi)
                Using daDokumen As New MySqlDataAdapter(cmdDokumen)
                    daDokumen.Fill(dtDokumen)
                End Using
            End Using

            If dtDokumen.Rows.Count = 0 Then
                Return "Tidak ada dokumen penjualan/retur penjualan untuk barang " & targetBarang & " di lokasi " & If(targetLokasi = "", "(KOSONG)", targetLokasi) & "."
            End If

            For idx As Integer = 0 To dtDokumen.Rows.Count - 1
                Dim tipeDokumen As String = Convert.ToString(dtDokumen.Rows(idx)("tipe")).Trim().ToUpperInvariant()
                Dim kodeDokumen As String = Convert.ToString(dtDokumen.Rows(idx)("kode")).Trim()
                If reportProgress IsNot Nothing Then
                    reportProgress("Rebuild FIFO " & tipeDokumen & " " & (idx + 1).ToString() & "/" & dtDokumen.Rows.Count.ToString() & " : " & kodeDokumen)
                End If

                Try
                    If tipeDokumen = "PENJUALAN" Then
                        Dim tutupHeader As String = "0"
                        Dim tutupHpp As String = "0"
                        ' Reads the header's tutup flag and whether any active detail has tutuphpp
                        ' above 0, giving '1' or '0'. Without that column, tutupHpp is '0'. If no
                        ' header row is found, both flags stay "0". These values become the
                        ' rebuild targets.
                        Using cmdTutup As New MySqlCommand(
                            "SELECT COALESCE(h.tutup,'0') AS tutupHeader" & If(hasTutupHpp, ", COALESCE((SELECT CASE WHEN MAX(COALESCE(d.tutuphpp,0)) > 0 THEN '1' ELSE '0' END FROM trsidetail d WHERE d.kodesi = h.kodesi" & If(siDetHasDlt, " AND COALESCE(d.DLT,'0')='0'", "") & "), '0') AS tutupHpp", ", '0' AS tutupHpp") & " FROM trsiheader h WHERE h.kodesi=@kodesi" & siDltFilter, cnLocal)
                            cmdTutup.Parameters.AddWithValue("@kodesi", kodeDokumen)
                            Using rdTutup As MySqlDataReader = cmdTutup.ExecuteReader()
                                If rdTutup.Read() Then
                                    tutupHeader = Convert.ToString(rdTutup("tutupHeader"))
                                    tutupHpp = Convert.ToString(rdTutup("tutupHpp"))
                                End If
                            End Using
                        End Using
                        RebuildSinglePenjualan(cnLocal, kodeDokumen, userName, tutupHeader, tutupHpp)
                    ElseIf tipeDokumen = "RETUR_JUAL" Then
                        RebuildSingleReturJual(cnLocal, kodeDokumen, userName)
                    End If

                    successCount += 1
                Catch ex As Exception
                    failCount += 1
                    ' Only the first 100 messages are kept, while failCount counts every failure.
                    If failedKeys.Count < 100 Then
                        failedKeys.Add(tipeDokumen & " " & kodeDokumen & " -> " & ex.Message)
                    End If
                End Try
            Next

            ' Runs even when some documents failed, and rebuilds the summary for all items, not
            ' only the target.
            RefreshMsstokSaldoFifoAll(cnLocal)

            logText.AppendLine("Barang         : " & targetBarang)
            logText.AppendLine("Lokasi         : " & If(targetLokasi = "", "(KOSONG)", targetLokasi))
            logText.AppendLine("Total Dokumen  : " & dtDokumen.Rows.Count.ToString("N0"))
            logText.AppendLine("Berhasil       : " & successCount.ToString("N0"))
            logText.AppendLine("Gagal          : " & failCount.ToString("N0"))
        End Using

        ' Error samples are appended after the connection has been disposed.
        If failedKeys.Count > 0 Then
            logText.AppendLine("")
            logText.AppendLine("Contoh error:")
            For Each itemKey As String In failedKeys
                logText.AppendLine("- " & itemKey)
            Next
        End If

        ' Trim removes the newline left by the last AppendLine.
        Return logText.ToString().Trim()
    End Function
End Class
