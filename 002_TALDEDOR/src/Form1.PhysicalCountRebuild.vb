' Re-posts a physical stock count document into FIFO layers, FIFO consumption rows and stock
' movements, and recalculates a purchase document's unit costs. RebuildSingleHitungFisik does its
' work in its own transaction. It reads the document date and refuses to run if other transactions
' have drawn from this document's layers. It then undoes this document's earlier postings and
' replays each detail line. ApplyDiskonPembelianToFifoLayerLocal runs inside the caller's
' transaction. It updates purchase layer costs first and movement values last, because the
' movement update reads the layer cost just written.
Imports TALDEDOR.DatabaseModule
Imports TALDEDOR.MenuPermissionHelper
Imports TALDEDOR.PermissionHelper
Imports TALDEDOR.FormSettingHelper
Imports MySql.Data.MySqlClient
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Base

Partial Public Class Form1
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    ''' <summary>
    ''' The caller supplies an open connection. A blank document code returns without touching the
    ''' database. On any error, everything done so far is rolled back and the exception is rethrown,
    ''' so the document is either fully re-posted or left as it was.
    ''' </summary>
    Friend Sub RebuildSingleHitungFisik(conn As MySqlConnection, kodeHf As String, userName As String)
        If String.IsNullOrWhiteSpace(kodeHf) Then Exit Sub

        Dim tx As MySqlTransaction = Nothing
        Dim postDate As Date
        Try
            tx = conn.BeginTransaction()
            ' Now is kept as the posting date only when the header exists but its tanggal is NULL.
            postDate = Now

            Using cmdGetHeader As New MySqlCommand("SELECT tanggal FROM trhitungfisikheader WHERE kodehf=@kodehf LIMIT 1", conn, tx)
                cmdGetHeader.Parameters.AddWithValue("@kodehf", kodeHf)
                Using reader As MySqlDataReader = cmdGetHeader.ExecuteReader()
                    If reader.Read() Then
                        If reader("tanggal") IsNot DBNull.Value Then postDate = Convert.ToDateTime(reader("tanggal"))
                    Else
                        ' A missing header aborts the rebuild before any delete runs. The outer
                        ' Catch then rolls back and rethrows.
                        Throw New Exception("Dokumen hitung fisik tidak ditemukan / sudah dihapus")
                    End If
                End Using
            End Using

            ' Refuses the re-post when another transaction's consumption row draws from a layer this
            ' document created. Deleting those layers below would otherwise leave another transaction's
            ' consumption pointing at nothing.
            Using cmdCheckDownstream As New MySqlCommand("SELECT 1 FROM trfifo_consumption c INNER JOIN trfifo_layer l ON l.layer_id = c.layer_id WHERE l.source_no=@kodehf AND l.source_type IN ('HITUNG_FISIK','HITUNGFISIK','HITUNG FISIK','HITUNG_FISIK-INIT') AND NOT (c.out_no = @kodehf AND c.out_type IN ('HITUNG_FISIK','HITUNGFISIK','HITUNG FISIK')) LIMIT 1", conn, tx)
                cmdCheckDownstream.Parameters.AddWithValue("@kodehf", kodeHf)
                Dim used = cmdCheckDownstream.ExecuteScalar()
                If used IsNot Nothing Then
                    Throw New Exception("Dokumen hitung fisik tidak bisa diposting ulang karena layer FIFO hasil hitung fisik sudah terpakai transaksi lain")
                End If
            End Using

            ' Credits back the stock this document drew from earlier layers. The sum per layer
            ' means a layer hit by several rows is credited once with the total, e.g. rows of 3
            ' and 2 on one layer with qty_sisa 0 give qty_sisa 5. It must run before the
            ' consumption rows are deleted below, because it reads them.
            Using cmdReverseUsage As New MySqlCommand("UPDATE trfifo_layer l JOIN (SELECT layer_id, SUM(qty_pakai) AS qty_pakai FROM trfifo_consumption WHERE out_no = @kodehf AND out_type IN ('HITUNG_FISIK','HITUNGFISIK','HITUNG FISIK') GROUP BY layer_id) c ON c.layer_id = l.layer_id SET l.qty_sisa = l.qty_sisa + c.qty_pakai, l.status_layer = CASE WHEN (l.qty_sisa + c.qty_pakai) > 0 THEN 'OPEN' ELSE l.status_layer END, l.updated_at = NOW(), l.updated_by = @usr", conn, tx)
                cmdReverseUsage.Parameters.AddWithValue("@usr", userName)
                cmdReverseUsage.Parameters.AddWithValue("@kodehf", kodeHf)
                cmdReverseUsage.ExecuteNonQuery()
            End Using

            Using cmdDelConsump As New MySqlCommand("DELETE FROM trfifo_consumption WHERE out_no=@kodehf AND out_type IN ('HITUNG_FISIK','HITUNGFISIK','HITUNG FISIK')", conn, tx)
                cmdDelConsump.Parameters.AddWithValue("@kodehf", kodeHf)
                cmdDelConsump.ExecuteNonQuery()
            End Using

            ' Removes this document's earlier in and out movements, so the replay below does not
            ' double them.
            Using cmdDelMove As New MySqlCommand("DELETE FROM trstock_movement WHERE transaksi_no=@kodehf AND transaksi_type IN ('HITUNG_FISIK','HITUNGFISIK','HITUNG FISIK')", conn, tx)
                cmdDelMove.Parameters.AddWithValue("@kodehf", kodeHf)
                cmdDelMove.ExecuteNonQuery()
            End Using

            ' Deletes both normal and INIT layers from this document. This is only reached after
            ' the downstream check passed and this document's own consumption rows were removed,
            ' so no consumption row still points at these layers.
            Using cmdDelLayer As New MySqlCommand("DELETE FROM trfifo_layer WHERE source_no=@kodehf AND source_type IN ('HITUNG_FISIK','HITUNGFISIK','HITUNG FISIK','HITUNG_FISIK-INIT')", conn, tx)
                cmdDelLayer.Parameters.AddWithValue("@kodehf", kodeHf)
                cmdDelLayer.ExecuteNonQuery()
            End Using

            ' The soft-delete filter is added only when the detail table has a DLT column, so the
            ' query works on schemas with or without it.
            Dim dltWhere As String = If(TableHasColumnLocal(conn, "trhitungfisikdetail", "DLT", tx), " AND COALESCE(dlt,'0')='0'", "")
            Dim dtDetail As New DataTable()
            ' Lines are replayed in ID order, and negative lines take the oldest open layers
            ' first. Earlier lines therefore get older layers. A later negative line can also draw
            ' from a layer that an earlier positive line for the same item and location created in
            ' this same run.
            Using cmdDetail As New MySqlCommand("SELECT CAST(ID AS CHAR) AS ID, kodebarang, COALESCE(kodelokasi,'') AS kodelokasi, COALESCE(selisih,0) AS selisih, COALESCE(konversi,0) AS konversi, COALESCE(harga,0) AS harga FROM trhitungfisikdetail WHERE kodehf=@kodehf" & dltWhere & " ORDER BY ID", conn, tx)
                cmdDetail.Parameters.AddWithValue("@kodehf", kodeHf)
                Using da As New MySqlDataAdapter(cmdDetail)
                    da.Fill(dtDetail)
                End Using
            End Using

            For Each rw As DataRow In dtDetail.Rows
                Dim detailId As String = Convert.ToString(rw("ID"))
                Dim kodeBarang As String = Convert.ToString(rw("kodebarang"))
                Dim kodeLokasi As String = Convert.ToString(rw("kodelokasi"))
                Dim selisih As Decimal = Convert.ToDecimal(rw("selisih"))
                Dim konversi As Decimal = Convert.ToDecimal(rw("konversi"))
                Dim harga As Decimal = Convert.ToDecimal(rw("harga"))

                ' Lines with no item code, zero difference or zero conversion produce nothing.
                If String.IsNullOrWhiteSpace(kodeBarang) Then Continue For
                ' The difference is turned into base units, e.g. selisih -2 with konversi 12 gives
                ' 24. The sign of selisih alone decides the branch below.
                Dim qtyBase As Decimal = Math.Abs(selisih * konversi)
                If qtyBase <= 0D Then Continue For

                If selisih > 0D Then
                    Dim hppUnit As Decimal = 0D
                    ' Price is per document unit, so dividing by konversi gives cost per base
                    ' unit, e.g. harga 60000 / konversi 12 = 5000. Without a positive konversi the
                    ' cost stays 0.
                    If konversi > 0D Then hppUnit = harga / konversi

                    ' The layer records the document code and detail ID with source type
                    ' HITUNG_FISIK, which is what the downstream check and the delete above match
                    ' on.
                    Using cmdInLayer As New MySqlCommand("INSERT INTO trfifo_layer(tanggal_masuk, kodebarang, kodelokasi, source_type, source_no, source_detail_id, qty_awal, qty_sisa, hpp_unit, status_layer, created_at, created_by) VALUES(@tgl, @kodebarang, @kodelokasi, 'HITUNG_FISIK', @kodehf, @detid, @qtybase, @qtybase, @hpp, 'OPEN', NOW(), @usr)", conn, tx)
                        cmdInLayer.Parameters.AddWithValue("@tgl", postDate)
                        cmdInLayer.Parameters.AddWithValue("@kodebarang", kodeBarang)
                        cmdInLayer.Parameters.AddWithValue("@kodelokasi", kodeLokasi)
                        cmdInLayer.Parameters.AddWithValue("@kodehf", kodeHf)
                        cmdInLayer.Parameters.AddWithValue("@detid", detailId)
                        cmdInLayer.Parameters.AddWithValue("@qtybase", qtyBase)
                        cmdInLayer.Parameters.AddWithValue("@hpp", hppUnit)
                        cmdInLayer.Parameters.AddWithValue("@usr", userName)
                        cmdInLayer.ExecuteNonQuery()
                    End Using

                    Using cmdInMove As New MySqlCommand("INSERT INTO trstock_movement(tanggal, transaksi_type, transaksi_no, ref_detail_id, kodebarang, kodelokasi, qty_in, qty_out, nilai_in, nilai_out, created_at, created_by) VALUES(@tgl, 'HITUNG_FISIK', @kodehf, @detid, @kodebarang, @kodelokasi, @qtyin, 0, @nilaiin, 0, NOW(), @usr)", conn, tx)
                        cmdInMove.Parameters.AddWithValue("@tgl", postDate)
                        cmdInMove.Parameters.AddWithValue("@kodehf", kodeHf)
                        cmdInMove.Parameters.AddWithValue("@detid", detailId)
                        cmdInMove.Parameters.AddWithValue("@kodebarang", kodeBarang)
                        cmdInMove.Parameters.AddWithValue("@kodelokasi", kodeLokasi)
                        cmdInMove.Parameters.AddWithValue("@qtyin", qtyBase)
                        ' The inbound value is base quantity times unit cost, e.g. 24 × 5000 =
                        ' 120000.
                        cmdInMove.Parameters.AddWithValue("@nilaiin", qtyBase * hppUnit)
                        cmdInMove.Parameters.AddWithValue("@usr", userName)
                        cmdInMove.ExecuteNonQuery()
                    End Using

                ElseIf selisih < 0D Then
                    ' A negative difference removes qtyNeed base units by drawing layer after
                    ' layer until nothing is left.
                    Dim qtyNeed As Decimal = qtyBase

                    While qtyNeed > 0D
                        Dim layerId As Long = 0
                        Dim layerSisa As Decimal = 0D
                        Dim hppUnit As Decimal = 0D

                        ' Oldest entry date first, then layer ID, gives FIFO order. FOR UPDATE
                        ' locks the chosen row for this transaction. Location is compared after
                        ' COALESCE, so an empty detail location matches layers whose location is
                        ' NULL.
                        Using cmdFifo As New MySqlCommand("SELECT layer_id, qty_sisa, hpp_unit FROM trfifo_layer WHERE kodebarang=@kodebarang AND COALESCE(kodelokasi,'')=@kodelokasi AND qty_sisa > 0 AND status_layer='OPEN' ORDER BY tanggal_masuk, layer_id LIMIT 1 FOR UPDATE", conn, tx)
                            cmdFifo.Parameters.AddWithValue("@kodebarang", kodeBarang)
                            cmdFifo.Parameters.AddWithValue("@kodelokasi", kodeLokasi)
                            Using rFifo As MySqlDataReader = cmdFifo.ExecuteReader()
                                If rFifo.Read() Then
                                    layerId = Convert.ToInt64(rFifo("layer_id"))
                                    layerSisa = Convert.ToDecimal(rFifo("qty_sisa"))
                                    hppUnit = Convert.ToDecimal(rFifo("hpp_unit"))
                                End If
                            End Using
                        End Using

                        ' When no open stock exists, an INIT layer is created holding exactly the
                        ' remaining need, so this pass consumes it fully and the loop ends. Its
                        ' cost comes from harga/konversi, or falls back to the item's hb value, or
                        ' stays 0 if neither gives a positive number.
                        If layerId <= 0 Then
                            Dim hppInit As Decimal = 0D
                            If konversi > 0D Then hppInit = harga / konversi
                            If hppInit <= 0D Then
                                Using cmdGetHb As New MySqlCommand("SELECT COALESCE(hb,0) FROM msbarang WHERE kodebarang=@k LIMIT 1", conn, tx)
                                    cmdGetHb.Parameters.AddWithValue("@k", kodeBarang)
                                    Dim hbv = cmdGetHb.ExecuteScalar()
                                    If hbv IsNot Nothing AndAlso Not IsDBNull(hbv) Then hppInit = Convert.ToDecimal(hbv)
                                End Using
                            End If

                            Using cmdInitLayer As New MySqlCommand("INSERT INTO trfifo_layer(tanggal_masuk, kodebarang, kodelokasi, source_type, source_no, source_detail_id, qty_awal, qty_sisa, hpp_unit, status_layer, created_at, created_by) VALUES(@tgl, @kodebarang, @kodelokasi, 'HITUNG_FISIK-INIT', @kodehf, @detid, @qty, @qty, @hpp, 'OPEN', NOW(), @usr)", conn, tx)
                                cmdInitLayer.Parameters.AddWithValue("@tgl", postDate)
                                cmdInitLayer.Parameters.AddWithValue("@kodebarang", kodeBarang)
                                cmdInitLayer.Parameters.AddWithValue("@kodelokasi", kodeLokasi)
                                cmdInitLayer.Parameters.AddWithValue("@kodehf", kodeHf)
                                ' The "-INIT" suffix keeps this layer's detail reference apart
                                ' from a normal layer for the same line.
                                cmdInitLayer.Parameters.AddWithValue("@detid", detailId & "-INIT")
                                cmdInitLayer.Parameters.AddWithValue("@qty", qtyNeed)
                                cmdInitLayer.Parameters.AddWithValue("@hpp", hppInit)
                                cmdInitLayer.Parameters.AddWithValue("@usr", userName)
                                cmdInitLayer.ExecuteNonQuery()
                                ' The new layer's auto-increment ID becomes the layer that the
                                ' consumption row below draws from.
                                layerId = cmdInitLayer.LastInsertedId
                                layerSisa = qtyNeed
                                hppUnit = hppInit
                            End Using
                        End If

                        ' Takes what the layer can give, e.g. need 10 from a layer holding 4 takes
                        ' 4, leaving 6 for the next pass. A non-positive take would never reduce
                        ' qtyNeed, so the loop is stopped with an error instead.
                        Dim qtyTake As Decimal = Math.Min(qtyNeed, layerSisa)
                        If qtyTake <= 0D Then
                            Throw New Exception("Stok FIFO tidak valid untuk posting hitung fisik. KodeBarang: " & kodeBarang & ", Lokasi: " & If(String.IsNullOrWhiteSpace(kodeLokasi), "(KOSONG)", kodeLokasi))
                        End If

                        Using cmdCons As New MySqlCommand("INSERT INTO trfifo_consumption(tanggal_keluar, out_type, out_no, out_detail_id, kodebarang, kodelokasi, layer_id, qty_pakai, hpp_unit, nilai_hpp, created_at, created_by) VALUES(@tgl, 'HITUNG_FISIK', @kodehf, @detid, @kodebarang, @kodelokasi, @layerid, @qtypakai, @hpp, @nilaihpp, NOW(), @usr)", conn, tx)
                            cmdCons.Parameters.AddWithValue("@tgl", postDate)
                            cmdCons.Parameters.AddWithValue("@kodehf", kodeHf)
                            cmdCons.Parameters.AddWithValue("@detid", detailId)
                            cmdCons.Parameters.AddWithValue("@kodebarang", kodeBarang)
                            cmdCons.Parameters.AddWithValue("@kodelokasi", kodeLokasi)
                            cmdCons.Parameters.AddWithValue("@layerid", layerId)
                            cmdCons.Parameters.AddWithValue("@qtypakai", qtyTake)
                            cmdCons.Parameters.AddWithValue("@hpp", hppUnit)
                            cmdCons.Parameters.AddWithValue("@nilaihpp", qtyTake * hppUnit)
                            cmdCons.Parameters.AddWithValue("@usr", userName)
                            cmdCons.ExecuteNonQuery()
                        End Using

                        ' MySQL applies single-table SET assignments left to right, so the CASE
                        ' sees the already-reduced qty_sisa. A layer drawn down to zero is marked
                        ' CLOSED, and the FIFO query above then skips it.
                        Using cmdLayerUpd As New MySqlCommand("UPDATE trfifo_layer SET qty_sisa = qty_sisa - @qtypakai, status_layer = CASE WHEN qty_sisa <= 0 THEN 'CLOSED' ELSE 'OPEN' END, updated_at = NOW(), updated_by = @usr WHERE layer_id = @layerid", conn, tx)
                            cmdLayerUpd.Parameters.AddWithValue("@qtypakai", qtyTake)
                            cmdLayerUpd.Parameters.AddWithValue("@usr", userName)
                            cmdLayerUpd.Parameters.AddWithValue("@layerid", layerId)
                            cmdLayerUpd.ExecuteNonQuery()
                        End Using

                        ' One outbound movement is written per layer drawn. A line spanning two
                        ' layers therefore gets two movements, each valued at its own layer's
                        ' cost.
                        Using cmdOutMove As New MySqlCommand("INSERT INTO trstock_movement(tanggal, transaksi_type, transaksi_no, ref_detail_id, kodebarang, kodelokasi, qty_in, qty_out, nilai_in, nilai_out, created_at, created_by) VALUES(@tgl, 'HITUNG_FISIK', @kodehf, @detid, @kodebarang, @kodelokasi, 0, @qtyout, 0, @nilaiout, NOW(), @usr)", conn, tx)
                            cmdOutMove.Parameters.AddWithValue("@tgl", postDate)
                            cmdOutMove.Parameters.AddWithValue("@kodehf", kodeHf)
                            cmdOutMove.Parameters.AddWithValue("@detid", detailId)
                            cmdOutMove.Parameters.AddWithValue("@kodebarang", kodeBarang)
                            cmdOutMove.Parameters.AddWithValue("@kodelokasi", kodeLokasi)
                            cmdOutMove.Parameters.AddWithValue("@qtyout", qtyTake)
                            cmdOutMove.Parameters.AddWithValue("@nilaiout", qtyTake * hppUnit)
                            cmdOutMove.Parameters.AddWithValue("@usr", userName)
                            cmdOutMove.ExecuteNonQuery()
                        End Using

                        qtyNeed -= qtyTake
                    End While
                End If
            Next

            ' Commits only after every detail line has been replayed, so a failure on any line
            ' undoes the deletes as well.
            tx.Commit()
        Catch
            ' A failure during rollback is swallowed so that Throw rethrows the original
            ' exception, not the rollback error.
            Try
                If tx IsNot Nothing Then tx.Rollback()
            Catch
            End Try
            Throw
        Finally
            ' Dispose errors are ignored so they cannot replace a rethrown exception or turn a
            ' successful commit into a failure.
            Try
                If tx IsNot Nothing Then tx.Dispose()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Uses the caller's transaction and neither commits nor rolls back; the caller decides the
    ''' outcome. Only layers with source type PEMBELIAN for the given purchase code are changed.
    ''' </summary>
    Private Sub ApplyDiskonPembelianToFifoLayerLocal(conn As MySqlConnection, kodePi As String, userName As String, tx As MySqlTransaction)
        ' This SQL fragment computes cost per base unit. A zero or negative conversion, or a zero
        ' base quantity, yields 0 and avoids division by zero. For an INCLUSIVE header with a
        ' taxed line, line tax is taken out first, e.g. (111000 − 11000) / (10 × 10) = 1000;
        ' otherwise hargatotal is divided directly. The fragment uses aliases d and h, so every
        ' query embedding it must join the detail and header under those names.
        Dim effectiveCost = "CASE WHEN COALESCE(d.konversi,0) <= 0 OR (COALESCE(d.qty,0) * COALESCE(d.konversi,0)) = 0 THEN 0 WHEN UPPER(COALESCE(h.metodeppn,'TANPA PPN')) = 'INCLUSIVE' AND UPPER(COALESCE(d.PPN,'N')) <> 'N' THEN (COALESCE(d.hargatotal,0) - COALESCE(d.pajakdetail,0)) / (COALESCE(d.qty,0) * COALESCE(d.konversi,0)) ELSE COALESCE(d.hargatotal,0) / (COALESCE(d.qty,0) * COALESCE(d.konversi,0)) END"

        ' Layers store the purchase detail ID as text, so the detail ID is cast to CHAR to match
        ' source_detail_id.
        Using cmdUpdLayer As New MySqlCommand(
            "UPDATE trfifo_layer l " &
            "JOIN trpidetail d ON d.kodepi = l.source_no AND CAST(d.ID AS CHAR) = l.source_detail_id " &
            "JOIN trpiheader h ON h.kodepi = d.kodepi " &
            "SET l.hpp_unit = " & effectiveCost & ", l.updated_at = NOW(), l.updated_by = @user " &
            "WHERE l.source_type = 'PEMBELIAN' AND l.source_no = @kodepi", conn, tx)
            cmdUpdLayer.Parameters.AddWithValue("@kodepi", kodePi)
            cmdUpdLayer.Parameters.AddWithValue("@user", userName)
            cmdUpdLayer.ExecuteNonQuery()
        End Using

        ' hpp and hbterakhir on each purchase detail row both receive the same effective cost as
        ' the matching layers.
        Using cmdUpdDetail As New MySqlCommand(
            "UPDATE trpidetail d " &
            "JOIN trpiheader h ON h.kodepi = d.kodepi " &
            "SET d.hpp = " & effectiveCost & ", d.hbterakhir = " & effectiveCost & " " &
            "WHERE d.kodepi = @kodepi", conn, tx)
            cmdUpdDetail.Parameters.AddWithValue("@kodepi", kodePi)
            cmdUpdDetail.ExecuteNonQuery()
        End Using

        ' This must run after the layer update, because it values each inbound movement at qty_in
        ' times the newly written layer cost. Missing quantities or costs count as 0.
        Using cmdUpdMove As New MySqlCommand(
            "UPDATE trstock_movement m " &
            "JOIN trfifo_layer l ON l.source_type = 'PEMBELIAN' AND l.source_no = m.transaksi_no AND l.source_detail_id = m.ref_detail_id " &
            "SET m.nilai_in = COALESCE(m.qty_in,0) * COALESCE(l.hpp_unit,0) " &
            "WHERE m.transaksi_type = 'PEMBELIAN' AND m.transaksi_no = @kodepi", conn, tx)
            cmdUpdMove.Parameters.AddWithValue("@kodepi", kodePi)
            cmdUpdMove.ExecuteNonQuery()
        End Using
    End Sub
End Class
