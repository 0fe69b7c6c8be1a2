' Posts a sales invoice's quantities against FIFO cost layers, working inside the MySQL
' transaction the caller passes on Koneksi.sqlConnection. PostFifoPenjualanFlexible first undoes
' any earlier posting of the same invoice through RollbackFifoPenjualan. It then walks each detail
' line through the oldest layers that still have stock, writing one consumption row and one stock
' movement row per layer slice. When no layer has stock left, it tries TryCreateFifoLayerFromSaldo
' to open an adjustment layer from the net movement balance. The recalculation, sync and harmonize
' methods rebuild layer remainders, per-location balance rows and layer status for the items on an
' invoice, and BuildFifoKurangDetailMessage explains a shortage as text.
Imports System.Data.Common
Imports DevExpress.XtraEditors
Imports DevExpress.Utils
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraBars
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraReports.UI
Imports MySql.Data.MySqlClient


Partial Public Class FLISTPENJUALAN
    Inherits XtraForm

    ''' <summary>
    ''' Rebuilds qty_sisa of every layer whose item and location appear on the invoice: qty_awal
    ''' minus all consumption recorded against that layer, from any document, since the aggregate is
    ''' not filtered by out_no. The result is rounded to 2 decimals and floored at 0. Example:
    ''' qty_awal 10 with consumption 4 and 7 gives -1, stored as 0. A layer with no consumption gets
    ''' back its full qty_awal through the LEFT JOIN. status_layer is left unchanged.
    ''' </summary>
    Private Sub RecalculateFifoLayerQtySisaByPenjualan(kodeSi As String, tx As MySqlTransaction)
        ' A blank or whitespace invoice code returns without touching any row.
        If String.IsNullOrWhiteSpace(kodeSi) Then Exit Sub

        ' When TableHasColumn reports a DLT column on trsidetail, only detail rows whose DLT is
        ' null or '0' count; otherwise every detail row of the invoice counts.
        Dim detailDltFilter As String = If(TableHasColumn("trsidetail", "DLT", tx), " AND COALESCE(d.DLT,'0')='0'", "")
        ' Locations are compared after turning null into '', so a layer with a null location
        ' matches a detail with a null or empty location. Layers at other locations of the same
        ' item are not recalculated.
        Using cmdRecalc As New MySqlCommand("UPDATE trfifo_layer l " &
                                            "JOIN (" &
                                            "SELECT DISTINCT d.kodebarang, COALESCE(d.kodelokasi,'') AS kodelokasi " &
                                            "      FROM trsidetail d " &
                                            "      WHERE d.kodesi = @kodesi" & detailDltFilter &
                                            ") src " &
                                            "  ON src.kodebarang = l.kodebarang " &
                                            " AND src.kodelokasi = COALESCE(l.kodelokasi,'') " &
                                            "LEFT JOIN (" &
                                            "SELECT c.layer_id, SUM(COALESCE(c.qty_pakai,0)) AS qty_pakai " &
                                            "           FROM trfifo_consumption c " &
                                            "           GROUP BY c.layer_id" &
                                            ") agg " &
                                            "  ON agg.layer_id = l.layer_id " &
                                            "SET l.qty_sisa = GREATEST(" &
                                            "ROUND(COALESCE(l.qty_awal,0) - COALESCE(agg.qty_pakai,0), 2), 0" &
                                            "), " &
                                            "    l.updated_at = NOW(), " &
                                            "    l.updated_by = @user", Koneksi.sqlConnection, tx)
            cmdRecalc.Parameters.AddWithValue("@kodesi", kodeSi)
            cmdRecalc.Parameters.AddWithValue("@user", Form1.KODE.Caption)
            cmdRecalc.ExecuteNonQuery()
        End Using
    End Sub
    ''' <summary>
    ''' Upserts one msstok_saldo_fifo row per distinct item and location on the invoice, built from
    ''' layers with positive qty_sisa only. Example: layers of 5 at 100 and 3 at 120 give qty_saldo
    ''' 8, nilai_saldo 860 and hpp_rata 107.5. An item and location with no such layer still gets a
    ''' row of zeros, because of the LEFT JOIN and the zero guard on the division.
    ''' </summary>
    Private Sub SyncMsstokSaldoFifoByPenjualan(kodeSi As String, tx As MySqlTransaction)
        If String.IsNullOrWhiteSpace(kodeSi) Then Exit Sub

        ' Uses the same DLT rule as the recalculation, so both methods cover the same item and
        ' location set.
        Dim detailDltFilter As String = If(TableHasColumn("trsidetail", "DLT", tx), " AND COALESCE(d.DLT,'0')='0'", "")
        ' Whether ON DUPLICATE KEY replaces an existing row, rather than adding one, depends on
        ' the table's unique keys. Negative or null remainders count as 0 in every sum.
        Using cmdSaldo As New MySqlCommand("INSERT INTO msstok_saldo_fifo(kodebarang, kodelokasi, qty_saldo, nilai_saldo, hpp_rata, updated_at) " &
                                           "SELECT src.kodebarang, src.kodelokasi, " &
                                           "       COALESCE(SUM(CASE WHEN COALESCE(l.qty_sisa,0) > 0 THEN l.qty_sisa ELSE 0 END),0) AS qty_saldo, " &
                                           "       COALESCE(SUM(CASE WHEN COALESCE(l.qty_sisa,0) > 0 THEN l.qty_sisa * l.hpp_unit ELSE 0 END),0) AS nilai_saldo, " &
                                           "       CASE WHEN COALESCE(SUM(CASE WHEN COALESCE(l.qty_sisa,0) > 0 THEN l.qty_sisa ELSE 0 END),0) = 0 THEN 0 " &
                                           "            ELSE COALESCE(SUM(CASE WHEN COALESCE(l.qty_sisa,0) > 0 THEN l.qty_sisa * l.hpp_unit ELSE 0 END),0) / " &
                                           "                 SUM(CASE WHEN COALESCE(l.qty_sisa,0) > 0 THEN l.qty_sisa ELSE 0 END) END AS hpp_rata, " &
                                           "       NOW() AS updated_at " &
                                           "FROM (" &
                                           "SELECT DISTINCT d.kodebarang, COALESCE(d.kodelokasi,'') AS kodelokasi " &
                                           "      FROM trsidetail d " &
                                           "      WHERE d.kodesi = @kodesi" & detailDltFilter &
                                           ") src " &
                                           "LEFT JOIN trfifo_layer l " &
                                           "  ON l.kodebarang = src.kodebarang " &
                                           " AND COALESCE(l.kodelokasi,'') = src.kodelokasi " &
                                           "GROUP BY src.kodebarang, src.kodelokasi " &
                                           "ON DUPLICATE KEY UPDATE " &
                                           "    qty_saldo = VALUES(qty_saldo), " &
                                           "    nilai_saldo = VALUES(nilai_saldo), " &
                                           "    hpp_rata = VALUES(hpp_rata), " &
                                           "    updated_at = VALUES(updated_at)", Koneksi.sqlConnection, tx)
            cmdSaldo.Parameters.AddWithValue("@kodesi", kodeSi)
            cmdSaldo.ExecuteNonQuery()
        End Using
    End Sub
    ''' <summary>
    ''' Sets each layer of the invoice's items and locations to OPEN when its stored qty_sisa is
    ''' above 0, and to CLOSED otherwise. It reads qty_sisa as it stands, so it only reflects
    ''' changes made to remainders before it runs.
    ''' </summary>
    Private Sub HarmonizeFifoLayerStatusByPenjualan(kodeSi As String, tx As MySqlTransaction)
        If String.IsNullOrWhiteSpace(kodeSi) Then Exit Sub

        Dim detailDltFilter As String = If(TableHasColumn("trsidetail", "DLT", tx), " AND COALESCE(d.DLT,'0')='0'", "")
        Using cmdHarmonize As New MySqlCommand("UPDATE trfifo_layer l " &
                                               "JOIN (" &
                                               "SELECT DISTINCT d.kodebarang, COALESCE(d.kodelokasi,'') AS kodelokasi " &
                                               "      FROM trsidetail d " &
                                               "      WHERE d.kodesi = @kodesi" & detailDltFilter &
                                               ") src " &
                                               "  ON src.kodebarang = l.kodebarang " &
                                               " AND src.kodelokasi = COALESCE(l.kodelokasi,'') " &
                                               "SET l.status_layer = CASE WHEN COALESCE(l.qty_sisa,0) > 0 THEN 'OPEN' ELSE 'CLOSED' END, " &
                                               "    l.updated_at = NOW(), " &
                                               "    l.updated_by = @user", Koneksi.sqlConnection, tx)
            cmdHarmonize.Parameters.AddWithValue("@kodesi", kodeSi)
            cmdHarmonize.Parameters.AddWithValue("@user", Form1.KODE.Caption)
            cmdHarmonize.ExecuteNonQuery()
        End Using
    End Sub
    ''' <summary>
    ''' Posts the invoice to FIFO. It throws when the header is absent, reverses any earlier
    ''' posting, then consumes layers for each active detail line until that line's base quantity is
    ''' covered. It throws a shortage exception when neither an existing layer nor a newly created
    ''' adjustment layer can supply it.
    ''' </summary>
    Private Sub PostFifoPenjualanFlexible(kodeSi As String, tx As MySqlTransaction)
        If String.IsNullOrWhiteSpace(kodeSi) Then Exit Sub

        ' Header and detail are checked for DLT separately. The filters use unqualified column
        ' names because each query reads a single table.
        Dim hasHeaderDlt As Boolean = TableHasColumn("trsiheader", "DLT", tx)
        Dim hasDetailDlt As Boolean = TableHasColumn("trsidetail", "DLT", tx)
        Dim headerDltFilter As String = If(hasHeaderDlt, " AND COALESCE(DLT,'0')='0'", "")
        Dim detailDltFilter As String = If(hasDetailDlt, " AND COALESCE(DLT,'0')='0'", "")

        ' Counts the invoice's header rows, so a missing or DLT-flagged header stops the method
        ' before anything is changed.
        Dim existsHeader As Integer
        Using cmdExists As New MySqlCommand("SELECT COUNT(1) FROM trsiheader WHERE kodesi = @kodesi" & headerDltFilter, Koneksi.sqlConnection, tx)
            cmdExists.Parameters.AddWithValue("@kodesi", kodeSi)
            existsHeader = Convert.ToInt32(cmdExists.ExecuteScalar())
        End Using
        If existsHeader = 0 Then
            Throw New Exception("Dokumen penjualan tidak ditemukan / sudah dihapus")
        End If

        ' Reversing first makes posting repeatable: a second post of the same invoice does not
        ' consume layers twice. The reversal also zeroes hbkonversi on the detail lines.
        RollbackFifoPenjualan(kodeSi, tx)

        Dim dtDetail As New DataTable()
        ' A konversi of 0 or null is read as 1, and a null qty is read as 0. ID is cast to text
        ' because it is stored as out_detail_id and ref_detail_id. Lines are taken in ID order, so
        ' earlier lines draw from older layers first.
        Using cmdDetail As New MySqlCommand("SELECT CAST(ID AS CHAR) AS ID, kodebarang, COALESCE(kodelokasi,'') AS kodelokasi, COALESCE(qty,0) AS qty, COALESCE(NULLIF(konversi,0),1) AS konversi " &
                                   "FROM trsidetail " &
                                   "WHERE kodesi = @kodesi" & detailDltFilter & " ORDER BY ID", Koneksi.sqlConnection, tx)
            cmdDetail.Parameters.AddWithValue("@kodesi", kodeSi)
            Using da As New MySqlDataAdapter(cmdDetail)
                da.Fill(dtDetail)
            End Using
        End Using

        For Each rowDetail As DataRow In dtDetail.Rows
            Dim detailId As String = Convert.ToString(rowDetail("ID"))
            Dim kodeBarang As String = Convert.ToString(rowDetail("kodebarang"))
            Dim kodeLokasi As String = Convert.ToString(rowDetail("kodelokasi"))
            Dim qty As Decimal = Convert.ToDecimal(rowDetail("qty"))
            Dim konv As Decimal = Convert.ToDecimal(rowDetail("konversi"))
            ' Needed quantity in base units. Example: qty 3 with konversi 12 needs 36. A qty of 0
            ' or less skips the loop, so nothing is posted for that line.
            Dim qtyButuh As Decimal = qty * konv

            While qtyButuh > 0D
                Dim layerId As Long = 0
                Dim layerLokasi As String = ""
                Dim layerSisa As Decimal = 0D
                Dim hppUnitLayer As Decimal = 0D

                ' Picks one layer of the item with stock left. A layer at the detail's location
                ' comes first when the detail has a location, but layers at any other location
                ' remain eligible. After that the order is oldest tanggal_masuk, then lowest
                ' layer_id. FOR UPDATE locks the chosen row until the transaction ends.
                Using cmdLayer As New MySqlCommand("SELECT layer_id, COALESCE(kodelokasi,'') AS kodelokasi, qty_sisa, hpp_unit " &
                                                   "FROM trfifo_layer " &
                                                   "WHERE kodebarang = @kodebarang " &
                                                   "  AND qty_sisa > 0 " &
                                                   "ORDER BY CASE WHEN @kodelokasi <> '' AND COALESCE(kodelokasi,'') = @kodelokasi THEN 0 ELSE 1 END, " &
                                                   "         tanggal_masuk, layer_id LIMIT 1 FOR UPDATE", Koneksi.sqlConnection, tx)
                    cmdLayer.Parameters.AddWithValue("@kodebarang", kodeBarang)
                    cmdLayer.Parameters.AddWithValue("@kodelokasi", kodeLokasi)
                    Using rdLayer As MySqlDataReader = cmdLayer.ExecuteReader()
                        If rdLayer.Read() Then
                            layerId = CLng(rdLayer("layer_id"))
                            layerLokasi = Convert.ToString(rdLayer("kodelokasi"))
                            layerSisa = Convert.ToDecimal(rdLayer("qty_sisa"))
                            hppUnitLayer = Convert.ToDecimal(rdLayer("hpp_unit"))
                        End If
                    End Using
                End Using

                ' No layer had stock. Any exception from creating a layer is swallowed and treated
                ' as failure. After a successful creation, Continue While queries again so the new
                ' layer is picked.
                If layerId <= 0 Then
                    Dim createdFromSaldo As Boolean = False
                    Try
                        createdFromSaldo = TryCreateFifoLayerFromSaldo(kodeBarang, kodeLokasi, tx)
                    Catch
                        createdFromSaldo = False
                    End Try

                    If Not createdFromSaldo Then
                        Throw New Exception("Stok FIFO tidak cukup untuk penjualan")
                    End If

                    Continue While
                End If

                ' Takes as much as this layer allows. Example: need 36 with a layer holding 20
                ' takes 20 and leaves 16 for the next pass.
                Dim qtyPakai As Decimal = Math.Min(qtyButuh, layerSisa)

                ' Records the slice with the layer's own location and unit cost, which can differ
                ' from the detail's location. Example: 20 at 1500 gives nilai_hpp 30000.
                Using cmdCons As New MySqlCommand("INSERT INTO trfifo_consumption(" &
                                                  "tanggal_keluar, out_type, out_no, out_detail_id, kodebarang, kodelokasi, layer_id, qty_pakai, hpp_unit, nilai_hpp, created_at, created_by" &
                                                  ") VALUES(" &
                                                  "NOW(), 'PENJUALAN', @kodesi, @detailid, @kodebarang, @kodelokasi, @layerid, @qtypakai, @hpp, @nilaihpp, NOW(), @user" &
                                                  ")", Koneksi.sqlConnection, tx)
                    cmdCons.Parameters.AddWithValue("@kodesi", kodeSi)
                    cmdCons.Parameters.AddWithValue("@detailid", detailId)
                    cmdCons.Parameters.AddWithValue("@kodebarang", kodeBarang)
                    cmdCons.Parameters.AddWithValue("@kodelokasi", layerLokasi)
                    cmdCons.Parameters.AddWithValue("@layerid", layerId)
                    cmdCons.Parameters.AddWithValue("@qtypakai", qtyPakai)
                    cmdCons.Parameters.AddWithValue("@hpp", hppUnitLayer)
                    cmdCons.Parameters.AddWithValue("@nilaihpp", qtyPakai * hppUnitLayer)
                    cmdCons.Parameters.AddWithValue("@user", Form1.KODE.Caption)
                    cmdCons.ExecuteNonQuery()
                End Using

                ' MySQL evaluates single-table UPDATE assignments left to right, so the status
                ' CASE sees the already reduced qty_sisa. Example: 20 minus 20 gives 0, which sets
                ' CLOSED.
                Using cmdUpdateLayer As New MySqlCommand("UPDATE trfifo_layer " &
                                                         "SET qty_sisa = qty_sisa - @qtypakai, status_layer = CASE WHEN qty_sisa <= 0 THEN 'CLOSED' ELSE 'OPEN' END, updated_at = NOW(), updated_by = @user " &
                                                         "WHERE layer_id = @layerid", Koneksi.sqlConnection, tx)
                    cmdUpdateLayer.Parameters.AddWithValue("@qtypakai", qtyPakai)
                    cmdUpdateLayer.Parameters.AddWithValue("@user", Form1.KODE.Caption)
                    cmdUpdateLayer.Parameters.AddWithValue("@layerid", layerId)
                    cmdUpdateLayer.ExecuteNonQuery()
                End Using

                ' Writes one outgoing movement per layer slice, so a detail line spanning two
                ' layers yields two movement rows with qty_in and nilai_in at 0. These are the
                ' rows the rollback deletes by transaction type and number.
                Using cmdStockMovement As New MySqlCommand("INSERT INTO trstock_movement(" &
                                                           "tanggal, transaksi_type, transaksi_no, ref_detail_id, kodebarang, kodelokasi, qty_in, qty_out, nilai_in, nilai_out, created_at, created_by" &
                                                           ") VALUES(" &
                                                           "NOW(), 'PENJUALAN', @kodesi, @detailid, @kodebarang, @kodelokasi, 0, @qtyout, 0, @nilaiout, NOW(), @user" &
                                                           ")", Koneksi.sqlConnection, tx)
                    cmdStockMovement.Parameters.AddWithValue("@kodesi", kodeSi)
                    cmdStockMovement.Parameters.AddWithValue("@detailid", detailId)
                    cmdStockMovement.Parameters.AddWithValue("@kodebarang", kodeBarang)
                    cmdStockMovement.Parameters.AddWithValue("@kodelokasi", layerLokasi)
                    cmdStockMovement.Parameters.AddWithValue("@qtyout", qtyPakai)
                    cmdStockMovement.Parameters.AddWithValue("@nilaiout", qtyPakai * hppUnitLayer)
                    cmdStockMovement.Parameters.AddWithValue("@user", Form1.KODE.Caption)
                    cmdStockMovement.ExecuteNonQuery()
                End Using

                ' The loop ends once the need reaches 0, because qtyPakai never exceeds qtyButuh.
                qtyButuh -= qtyPakai
            End While
        Next
    End Sub
    ''' <summary>
    ''' Builds the shortage text. Active detail lines are grouped by item and location, and each
    ''' group's base quantity is compared with the positive layer remainders and the net movement
    ''' balance at exactly the same location. Only groups whose layer total is below the need are
    ''' listed, largest gap first. Any failure returns a short message carrying the exception text
    ''' instead.
    ''' </summary>
    Private Function BuildFifoKurangDetailMessage(kodeSi As String, tx As MySqlTransaction) As String
        Try
            Dim detailDltFilter As String = If(TableHasColumn("trsidetail", "DLT", tx), " AND COALESCE(d.DLT,'0')='0'", "")
            Using cmd As New MySqlCommand("SELECT q.kodebarang, q.kodelokasi, q.qty_butuh, q.qty_fifo, q.qty_movement " &
                                          "FROM ( " &
                                          "    SELECT d.kodebarang, COALESCE(d.kodelokasi,'') AS kodelokasi, " &
                                          "           SUM(COALESCE(d.qty,0) * COALESCE(NULLIF(d.konversi,0),1)) AS qty_butuh, " &
                                          "           COALESCE((SELECT SUM(l.qty_sisa) " &
                                          "                     FROM trfifo_layer l " &
                                          "                     WHERE l.kodebarang = d.kodebarang " &
                                          "                       AND COALESCE(l.kodelokasi,'') = COALESCE(d.kodelokasi,'') " &
                                          "                       AND l.qty_sisa > 0),0) AS qty_fifo, " &
                                          "           COALESCE((SELECT SUM(COALESCE(m.qty_in,0)-COALESCE(m.qty_out,0)) " &
                                          "                     FROM trstock_movement m " &
                                          "                     WHERE m.kodebarang = d.kodebarang " &
                                          "                       AND COALESCE(m.kodelokasi,'') = COALESCE(d.kodelokasi,'')),0) AS qty_movement " &
                                          "    FROM trsidetail d " &
                                          "    WHERE d.kodesi = @kodesi" & detailDltFilter &
                                          "     GROUP BY d.kodebarang, COALESCE(d.kodelokasi,'') " &
                                          ") q " &
                                          "WHERE q.qty_fifo < q.qty_butuh " &
                                          "ORDER BY (q.qty_butuh - q.qty_fifo) DESC, q.kodebarang", Koneksi.sqlConnection, tx)
                cmd.Parameters.AddWithValue("@kodesi", kodeSi)

                Using rd As MySqlDataReader = cmd.ExecuteReader()
                    Dim sb As New System.Text.StringBuilder()
                    ' no counts every short group; only the first 10 are written out in full.
                    Dim no As Integer = 0

                    While rd.Read()
                        no += 1

                        If no <= 10 Then
                            Dim kodeBarang As String = Convert.ToString(rd("kodebarang"))
                            Dim kodeLokasi As String = Convert.ToString(rd("kodelokasi"))
                            Dim qtyButuh As Decimal = Convert.ToDecimal(rd("qty_butuh"))
                            Dim qtyFifo As Decimal = Convert.ToDecimal(rd("qty_fifo"))
                            Dim qtyMovement As Decimal = Convert.ToDecimal(rd("qty_movement"))

                            ' The heading and invoice code are written once, before the first
                            ' listed item.
                            If sb.Length = 0 Then
                                sb.AppendLine("STOCK FIFO TIDAK CUKUP.")
                                sb.AppendLine("Nota: " & kodeSi)
                                sb.AppendLine()
                            End If

                            sb.AppendLine(no.ToString() & ". Barang: " & kodeBarang)
                            ' An empty location is shown as (KOSONG).
                            sb.AppendLine("   Lokasi: " & If(String.IsNullOrWhiteSpace(kodeLokasi), "(KOSONG)", kodeLokasi))
                            sb.AppendLine("   Qty Butuh: " & qtyButuh.ToString("N2"))
                            sb.AppendLine("   Qty Layer FIFO: " & qtyFifo.ToString("N2"))
                            sb.AppendLine("   Saldo Mutasi: " & qtyMovement.ToString("N2"))
                            sb.AppendLine()
                        End If
                    End While

                    ' No short group was found at the same location, so only the generic advice is
                    ' returned.
                    If no = 0 Then
                        Return "STOCK FIFO TIDAK CUKUP. Kemungkinan stok belum terbentuk di layer FIFO. Jalankan backfill FIFO untuk sinkronisasi layer."
                    End If

                    ' Example: 13 short groups list 10 and add a line saying 3 more are short.
                    If no > 10 Then
                        sb.AppendLine("Dan " & (no - 10).ToString() & " item lain juga tidak cukup.")
                        sb.AppendLine()
                    End If

                    sb.Append("Kemungkinan stok belum terbentuk di layer FIFO. Jalankan backfill FIFO untuk sinkronisasi layer.")
                    ' Trim removes the trailing line breaks and blank lines.
                    Return sb.ToString().Trim()
                End Using
            End Using
        Catch ex As Exception
            ' Any exception, including one from the query, yields the heading plus the exception
            ' message.
            Return "STOCK FIFO TIDAK CUKUP." & Environment.NewLine &
                   "Detail diagnosa gagal: " & ex.Message
        End Try

        Return "STOCK FIFO TIDAK CUKUP. Kemungkinan stok belum terbentuk di layer FIFO. Jalankan backfill FIFO untuk sinkronisasi layer."
    End Function
    ''' <summary>
    ''' Returns True after inserting one ADJUSTMENT layer whose qty_awal and qty_sisa equal the
    ''' chosen location's gap. Returns False when no location has a positive gap or no location code
    ''' can be found. Layers created here carry source_type ADJUSTMENT, which RollbackFifoPenjualan
    ''' does not delete, so they stay after a reversal.
    ''' </summary>
    Private Function TryCreateFifoLayerFromSaldo(kodeBarang As String, preferLokasi As String, tx As MySqlTransaction) As Boolean
        Dim dtSaldo As New DataTable()
        ' Per location, the gap is net movement minus the summed layer remainders. The preferred
        ' location wins when it has a gap; otherwise the largest gap wins. Example: movement 50
        ' and layers 30 give a gap of 20. Cost comes from the stored hpp_rata for that item and
        ' location, and is 0 when no balance row exists. Movements and layers without a location
        ' count at the first location code, where their gap's layer is put, so that gap closes.
        Using cmdSaldo As New MySqlCommand("SELECT x.kodelokasi, x.qty_movement, x.qty_layer, x.hpp_rata, " &
                                           "(x.qty_movement - x.qty_layer) AS qty_tambahan " &
                                           "FROM (" &
                                           "    SELECT COALESCE(m.kodelokasi,'') AS kodelokasi, " &
                                           "           COALESCE(SUM(COALESCE(m.qty_in,0)-COALESCE(m.qty_out,0)),0) AS qty_movement, " &
                                           "           COALESCE((SELECT SUM(l.qty_sisa) FROM trfifo_layer l WHERE l.kodebarang = @kodebarang AND COALESCE(NULLIF(l.kodelokasi,''),(SELECT MIN(kodelokasi) FROM mslokasi),'') = COALESCE(m.kodelokasi,'')),0) AS qty_layer, " &
                                           "           COALESCE((SELECT hpp_rata FROM msstok_saldo_fifo s WHERE s.kodebarang = @kodebarang AND COALESCE(s.kodelokasi,'') = COALESCE(m.kodelokasi,'') LIMIT 1),0) AS hpp_rata " &
                                           "    FROM (SELECT kodebarang, qty_in, qty_out, COALESCE(NULLIF(kodelokasi,''),(SELECT MIN(kodelokasi) FROM mslokasi)) AS kodelokasi FROM trstock_movement) m " &
                                           "    WHERE m.kodebarang = @kodebarang " &
                                           "    GROUP BY COALESCE(m.kodelokasi,'')" &
                                           ") x " &
                                           "WHERE (x.qty_movement - x.qty_layer) > 0 " &
                                           "ORDER BY CASE WHEN @preferlokasi <> '' AND x.kodelokasi = @preferlokasi THEN 0 ELSE 1 END, " &
                                           "(x.qty_movement - x.qty_layer) DESC " &
                                           "LIMIT 1", Koneksi.sqlConnection, tx)
            cmdSaldo.Parameters.AddWithValue("@kodebarang", kodeBarang)
            ' A Nothing location becomes '', which turns off the preference test in ORDER BY.
            cmdSaldo.Parameters.AddWithValue("@preferlokasi", If(preferLokasi, ""))
            Using da As New MySqlDataAdapter(cmdSaldo)
                da.Fill(dtSaldo)
            End Using
        End Using

        ' No row means no location has more net movement than layer stock.
        If dtSaldo.Rows.Count = 0 Then Return False

        Dim lokasiLayer As String = Convert.ToString(dtSaldo.Rows(0)("kodelokasi"))
        Dim qtyMovementLokasi As Decimal = Convert.ToDecimal(dtSaldo.Rows(0)("qty_movement"))
        Dim qtyLayerLokasi As Decimal = Convert.ToDecimal(dtSaldo.Rows(0)("qty_layer"))
        ' The gap is recomputed from the two columns, and the check below repeats the SQL's
        ' positive-gap filter.
        Dim qtyTambahan As Decimal = qtyMovementLokasi - qtyLayerLokasi
        Dim hppRata As Decimal = Convert.ToDecimal(dtSaldo.Rows(0)("hpp_rata"))
        If qtyTambahan <= 0D Then Return False

        ' An empty location can only come through when movements have no location and mslokasi
        ' yields none, so the lowest location code is tried once more.
        If String.IsNullOrWhiteSpace(lokasiLayer) Then
            Using cmdLok As New MySqlCommand("SELECT kodelokasi FROM mslokasi ORDER BY kodelokasi LIMIT 1", Koneksi.sqlConnection, tx)
                Dim resLok = cmdLok.ExecuteScalar()
                If resLok IsNot Nothing AndAlso Not IsDBNull(resLok) Then
                    lokasiLayer = Convert.ToString(resLok)
                End If
            End Using
        End If

        ' Without any location code, no layer is created.
        If String.IsNullOrWhiteSpace(lokasiLayer) Then Return False

        ' tanggal_masuk is NOW(), so the new layer sorts after all older layers in FIFO order. Its
        ' source_no carries the current date as yyyyMMdd, and its source_detail_id carries the
        ' item code.
        Using cmdNewLayer As New MySqlCommand("INSERT INTO trfifo_layer(" &
                                              "tanggal_masuk, kodebarang, kodelokasi, source_type, source_no, source_detail_id, qty_awal, qty_sisa, hpp_unit, status_layer, created_at, created_by" &
                                              ") VALUES(" &
                                              "NOW(), @kodebarang, @kodelokasi, 'ADJUSTMENT', @sourceno, @sourcedetail, @qtyawal, @qtysisa, @hpp, 'OPEN', NOW(), @user" &
                                              ")", Koneksi.sqlConnection, tx)
            cmdNewLayer.Parameters.AddWithValue("@kodebarang", kodeBarang)
            cmdNewLayer.Parameters.AddWithValue("@kodelokasi", lokasiLayer)
            cmdNewLayer.Parameters.AddWithValue("@sourceno", "AUTO-" & DateTime.Now.ToString("yyyyMMdd"))
            cmdNewLayer.Parameters.AddWithValue("@sourcedetail", "AUTO-" & kodeBarang)
            cmdNewLayer.Parameters.AddWithValue("@qtyawal", qtyTambahan)
            cmdNewLayer.Parameters.AddWithValue("@qtysisa", qtyTambahan)
            cmdNewLayer.Parameters.AddWithValue("@hpp", hppRata)
            cmdNewLayer.Parameters.AddWithValue("@user", Form1.KODE.Caption)
            cmdNewLayer.ExecuteNonQuery()
        End Using

        Return True
    End Function
    ''' <summary>
    ''' Reverses the invoice's posting. It adds each layer's consumed quantity back, deletes this
    ''' invoice's consumption rows, its PENJUALAN-DEV layers and its PENJUALAN movements, then
    ''' zeroes hbkonversi on the active detail lines.
    ''' </summary>
    Private Sub RollbackFifoPenjualan(kodeSi As String, tx As MySqlTransaction)
        If String.IsNullOrWhiteSpace(kodeSi) Then Exit Sub

        ' This must run before the consumption delete, because the amounts added back are summed
        ' from those rows. Example: a layer at 0 with 20 consumed returns to 20 and OPEN.
        Using cmdUpdateLayer As New MySqlCommand("UPDATE trfifo_layer l " &
                                                 "JOIN (SELECT layer_id, SUM(qty_pakai) AS qty_pakai FROM trfifo_consumption " &
                                                 "      WHERE out_type = 'PENJUALAN' AND out_no = @kodesi GROUP BY layer_id) c ON c.layer_id = l.layer_id " &
                                                 "SET l.qty_sisa = l.qty_sisa + c.qty_pakai, " &
                                                 "    l.status_layer = CASE WHEN (l.qty_sisa + c.qty_pakai) > 0 THEN 'OPEN' ELSE 'CLOSED' END, " &
                                                 "    l.updated_at = NOW(), " &
                                                 "    l.updated_by = @user", Koneksi.sqlConnection, tx)
            cmdUpdateLayer.Parameters.AddWithValue("@kodesi", kodeSi)
            cmdUpdateLayer.Parameters.AddWithValue("@user", Form1.KODE.Caption)
            cmdUpdateLayer.ExecuteNonQuery()
        End Using

        Using cmdDeleteCons As New MySqlCommand("DELETE FROM trfifo_consumption WHERE out_type = 'PENJUALAN' AND out_no = @kodesi", Koneksi.sqlConnection, tx)
            cmdDeleteCons.Parameters.AddWithValue("@kodesi", kodeSi)
            cmdDeleteCons.ExecuteNonQuery()
        End Using

        ' Only layers tagged PENJUALAN-DEV with this invoice as source are removed; ADJUSTMENT
        ' layers remain.
        Using cmdDeleteLayerAdj As New MySqlCommand("DELETE FROM trfifo_layer WHERE source_type = 'PENJUALAN-DEV' AND source_no = @kodesi", Koneksi.sqlConnection, tx)
            cmdDeleteLayerAdj.Parameters.AddWithValue("@kodesi", kodeSi)
            cmdDeleteLayerAdj.ExecuteNonQuery()
        End Using

        Using cmdDeleteMovement As New MySqlCommand("DELETE FROM trstock_movement WHERE transaksi_type = 'PENJUALAN' AND transaksi_no = @kodesi", Koneksi.sqlConnection, tx)
            cmdDeleteMovement.Parameters.AddWithValue("@kodesi", kodeSi)
            cmdDeleteMovement.ExecuteNonQuery()
        End Using

        ' No table alias here, so the filter uses the bare DLT column.
        Dim detailDltFilter As String = If(TableHasColumn("trsidetail", "DLT", tx), " AND COALESCE(DLT,'0')='0'", "")
        Using resetHpp As New MySqlCommand("UPDATE trsidetail SET hbkonversi = 0 WHERE kodesi = @kodesi" & detailDltFilter, Koneksi.sqlConnection, tx)
            resetHpp.Parameters.AddWithValue("@kodesi", kodeSi)
            resetHpp.ExecuteNonQuery()
        End Using
    End Sub
    ''' <summary>
    ''' Returns the lowest kodelokasi by sort order, or '' when mslokasi is empty or the value is
    ''' null. The query is the same one TryCreateFifoLayerFromSaldo uses as its fallback.
    ''' </summary>
    Private Function GetDefaultLokasiPenjualan(tx As MySqlTransaction) As String
        Using cmd As New MySqlCommand("SELECT kodelokasi FROM mslokasi ORDER BY kodelokasi LIMIT 1", Koneksi.sqlConnection, tx)
            Dim res = cmd.ExecuteScalar()
            If res Is Nothing OrElse IsDBNull(res) Then Return ""
            Return Convert.ToString(res)
        End Using
    End Function
    ''' <summary>
    ''' Tries Koneksi.GetHppTerakhirBarang first; any exception there is ignored and leaves 0. A
    ''' positive result is returned as is. Otherwise the hpp_unit of the item's newest layer at any
    ''' location is used, meaning latest tanggal_masuk, then highest layer_id. The result is 0 when
    ''' the item has no layer.
    ''' </summary>
    Private Function GetLastKnownHppPenjualan(kodeBarang As String, tx As MySqlTransaction) As Decimal
        Dim hpp As Decimal = 0D
        Try
            hpp = Koneksi.GetHppTerakhirBarang(Koneksi.sqlConnection, tx, kodeBarang)
        Catch
        End Try

        If hpp > 0D Then Return hpp

        Using cmd As New MySqlCommand("SELECT COALESCE(hpp_unit,0) FROM trfifo_layer WHERE kodebarang=@kodebarang ORDER BY tanggal_masuk DESC, layer_id DESC LIMIT 1", Koneksi.sqlConnection, tx)
            cmd.Parameters.AddWithValue("@kodebarang", kodeBarang)
            Dim resHpp = cmd.ExecuteScalar()
            If resHpp Is Nothing OrElse IsDBNull(resHpp) Then Return 0D
            Return Convert.ToDecimal(resHpp)
        End Using
    End Function

End Class
