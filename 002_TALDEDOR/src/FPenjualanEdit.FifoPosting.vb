' Posts FIFO cost for one kodesi document and keeps the related tables in step.
' PostFifoPenjualanFlexible first undoes any earlier posting through RollbackFifoPenjualan. It
' then takes each live trsidetail row, draws its quantity from open trfifo_layer rows and writes
' matching trfifo_consumption and trstock_movement rows. When no layer is left, it calls
' TryCreateFifoLayerFromSaldo to add an ADJUSTMENT layer. The other helpers fill blank detail
' locations, recompute layer remainders and status, write hbkonversi and msstok_saldo_fifo from
' the consumption rows, and check that the detail, consumption and movement totals agree. Every
' method runs on the caller's connection and transaction, so its writes commit or roll back
' together with the caller's.
Imports System.Data.Common
Imports MySql.Data.MySqlClient

Partial Public Class FPenjualanEdit
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Gives a location to each live detail row of kodesi whose kodelokasi is NULL or blank. The
    ''' first choice is the location of the item's layer with the largest qty_sisa. If there is
    ''' none, the alphabetically first mslokasi code is used. Returns True when at least one UPDATE
    ''' reports affected rows.
    ''' </summary>
    Private Function NormalizeLokasiPenjualanDetail(conn As MySqlConnection, tx As MySqlTransaction, kodeSi As String) As Boolean
        Dim changed As Boolean = False
        ' DLT is looked up on each call. When the column exists, only rows whose DLT is NULL or
        ' '0' are handled; without it every row of the document counts.
        Dim hasDeletedColumn As Boolean = TableHasColumn(conn, tx, "trsidetail", "DLT")
        Dim filterClause As String = If(hasDeletedColumn, " AND COALESCE(DLT,'0')='0'", "")

        Dim dtMissingLoc As New DataTable()
        ' ID is read as text, and the UPDATE below matches it through the same CAST, so both sides
        ' of the comparison are strings.
        Using cmd As New MySqlCommand(
            "SELECT CAST(ID AS CHAR) AS ID, kodebarang " &
            "FROM trsidetail WHERE kodesi = @kodesi AND (kodelokasi IS NULL OR TRIM(kodelokasi) = '')" & filterClause, conn, tx)
            cmd.Parameters.AddWithValue("@kodesi", kodeSi)
            Using da As New MySqlDataAdapter(cmd)
                ' The whole result is loaded before the loop, so no reader is open on this
                ' connection while the per-row commands run.
                da.Fill(dtMissingLoc)
            End Using
        End Using

        For Each row As DataRow In dtMissingLoc.Rows
            Dim idDetail As String = Convert.ToString(row("ID"))
            Dim itemCode As String = Convert.ToString(row("kodebarang"))
            ' Rows with no ID or no item code cannot be matched or placed, so they are skipped.
            If String.IsNullOrWhiteSpace(idDetail) OrElse String.IsNullOrWhiteSpace(itemCode) Then Continue For

            Dim preferLoc As String = ""
            ' Tie-break example: layers of the item at A with qty_sisa 10 and at B with qty_sisa
            ' 25 give B. If two layers hold equal amounts, the older tanggal_masuk wins. If the
            ' winning layer's location is NULL, the result is DBNull and the mslokasi fallback is
            ' used.
            Using cmd As New MySqlCommand(
                "SELECT kodelokasi FROM trfifo_layer " &
                "WHERE kodebarang = @kodebarang AND qty_sisa > 0 " &
                "ORDER BY qty_sisa DESC, tanggal_masuk ASC LIMIT 1", conn, tx)
                cmd.Parameters.AddWithValue("@kodebarang", itemCode)
                Dim result = cmd.ExecuteScalar()
                If result IsNot Nothing AndAlso Not IsDBNull(result) Then
                    preferLoc = Convert.ToString(result)
                End If
            End Using

            If String.IsNullOrWhiteSpace(preferLoc) Then
                ' The fallback ignores the item and returns the lowest code in mslokasi.
                Using cmd As New MySqlCommand("SELECT kodelokasi FROM mslokasi ORDER BY kodelokasi LIMIT 1", conn, tx)
                    Dim locResult = cmd.ExecuteScalar()
                    If locResult IsNot Nothing AndAlso Not IsDBNull(locResult) Then
                        preferLoc = Convert.ToString(locResult)
                    End If
                End Using
            End If

            ' If mslokasi is also empty, the row keeps its blank location.
            If String.IsNullOrWhiteSpace(preferLoc) Then Continue For

            Using cmd As New MySqlCommand(
                "UPDATE trsidetail SET kodelokasi = @lokasi WHERE kodesi = @kodesi AND CAST(ID AS CHAR) = @id", conn, tx)
                cmd.Parameters.AddWithValue("@lokasi", preferLoc)
                cmd.Parameters.AddWithValue("@kodesi", kodeSi)
                cmd.Parameters.AddWithValue("@id", idDetail)
                If cmd.ExecuteNonQuery() > 0 Then changed = True
            End Using
        Next

        Return changed
    End Function

    ''' <summary>
    ''' Compares three totals for kodesi: live detail qty × konversi (a konversi of 0 or NULL counts
    ''' as 1), the sum of PENJUALAN qty_pakai, and the sum of PENJUALAN qty_out. The result is True
    ''' when both differences are within 0.01. Example: 3 × 12 = 36 against 36 and 35.995 is
    ''' balanced; against 35.5 it is not.
    ''' </summary>
    Private Function IsFifoPenjualanBalanced(conn As MySqlConnection, tx As MySqlTransaction, kodeSi As String) As Boolean
        ' A blank document number is treated as balanced, so nothing is checked.
        If String.IsNullOrWhiteSpace(kodeSi) Then Return True

        Dim hasDeletedColumn As Boolean = TableHasColumn(conn, tx, "trsidetail", "DLT")
        Dim filterClause As String = If(hasDeletedColumn, " AND COALESCE(d.DLT,'0')='0'", "")

        ' Each total is a scalar subquery wrapped in COALESCE. A document with no rows anywhere
        ' therefore yields 0, 0, 0 and counts as balanced.
        Using cmd As New MySqlCommand(
            "SELECT " &
            "COALESCE((SELECT SUM(COALESCE(d.qty,0) * COALESCE(NULLIF(d.konversi,0),1)) FROM trsidetail d WHERE d.kodesi = @kodesi" & filterClause & "),0) AS qty_detail, " &
            "COALESCE((SELECT SUM(COALESCE(c.qty_pakai,0)) FROM trfifo_consumption c WHERE c.out_type = 'PENJUALAN' AND c.out_no = @kodesi),0) AS qty_consumption, " &
            "COALESCE((SELECT SUM(COALESCE(m.qty_out,0)) FROM trstock_movement m WHERE m.transaksi_type = 'PENJUALAN' AND m.transaksi_no = @kodesi),0) AS qty_movement", conn, tx)
            cmd.Parameters.AddWithValue("@kodesi", kodeSi)
            Using rd As MySqlDataReader = cmd.ExecuteReader()
                If rd.Read() Then
                    Dim qtyDetail As Decimal = Convert.ToDecimal(rd("qty_detail"))
                    Dim qtyConsumption As Decimal = Convert.ToDecimal(rd("qty_consumption"))
                    Dim qtyMovement As Decimal = Convert.ToDecimal(rd("qty_movement"))
                    Return Math.Abs(qtyDetail - qtyConsumption) <= 0.01D AndAlso Math.Abs(qtyDetail - qtyMovement) <= 0.01D
                End If
            End Using
        End Using

        ' Only reached if the single-row SELECT returns no row.
        Return True
    End Function

    ''' <summary>
    ''' Sets tutuphpp on every detail row of kodesi, including rows marked in DLT. Only the string
    ''' "1" writes 1; any other value, including Nothing, writes 0. The method does nothing if the
    ''' column does not exist.
    ''' </summary>
    Private Sub SetTutupHppPenjualan(conn As MySqlConnection, tx As MySqlTransaction, kodeSi As String, nilai As String)
        If String.IsNullOrWhiteSpace(kodeSi) Then Return
        If Not TableHasColumn(conn, tx, "trsidetail", "tutuphpp") Then Return

        Using cmd As New MySqlCommand("UPDATE trsidetail SET tutuphpp = @nilai WHERE kodesi = @kodesi", conn, tx)
            cmd.Parameters.AddWithValue("@nilai", If(nilai = "1", 1, 0))
            cmd.Parameters.AddWithValue("@kodesi", kodeSi)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' Sets hbkonversi on each live detail row to the total nilai_hpp consumed for that row,
    ''' divided by the row's own qty and rounded to 2 places. Example: qty 2, konversi 12, consumed
    ''' value 2400 gives 1200.00. Rows with no consumption get 0 through the LEFT JOIN, and rows
    ''' with qty &lt;= 0 get 0 without dividing.
    ''' </summary>
    Private Sub SyncHbKonversiPenjualanByFifo(conn As MySqlConnection, tx As MySqlTransaction, kodeSi As String)
        If String.IsNullOrWhiteSpace(kodeSi) Then Return

        Dim hasDeletedColumn As Boolean = TableHasColumn(conn, tx, "trsidetail", "DLT")
        Dim filterClause As String = If(hasDeletedColumn, " AND COALESCE(d.DLT,'0')='0'", "")
        ' out_detail_id is written by the posting loop as the text form of ID, so the join
        ' compares it with CAST(d.ID AS CHAR).
        Using cmd As New MySqlCommand(
            "UPDATE trsidetail d " &
            "LEFT JOIN ( " &
            "    SELECT out_detail_id, SUM(COALESCE(qty_pakai,0)) AS qty_pakai, SUM(COALESCE(nilai_hpp,0)) AS nilai_hpp " &
            "    FROM trfifo_consumption WHERE out_type = 'PENJUALAN' AND out_no = @kodesi GROUP BY out_detail_id " &
            ") c ON c.out_detail_id = CAST(d.ID AS CHAR) " &
            "SET d.hbkonversi = CASE WHEN COALESCE(d.qty,0) <= 0 THEN 0 ELSE ROUND(COALESCE(c.nilai_hpp,0) / d.qty, 2) END " &
            "WHERE d.kodesi = @kodesi" & filterClause, conn, tx)
            cmd.Parameters.AddWithValue("@kodesi", kodeSi)
            cmd.ExecuteNonQuery()
        End Using
    End Sub
    ''' <summary>
    ''' For each distinct item/location pair on the live details, every layer of that pair gets
    ''' qty_sisa = qty_awal − all qty_pakai ever consumed from it, under any out_type or document.
    ''' The result is rounded to 2 places and never goes below 0. Example: qty_awal 100 with
    ''' consumptions 30 and 45 gives 25; total consumption of 120 gives 0. A NULL location and ''
    ''' are treated as the same on both sides.
    ''' </summary>
    Private Sub RecalculateFifoLayerQtySisaByPenjualan(conn As MySqlConnection, tx As MySqlTransaction, kodeSi As String)
        If String.IsNullOrWhiteSpace(kodeSi) Then Return

        Dim hasDeletedColumn As Boolean = TableHasColumn(conn, tx, "trsidetail", "DLT")
        Dim filterClause As String = If(hasDeletedColumn, " AND COALESCE(d.DLT,'0')='0'", "")

        Using cmd As New MySqlCommand(
            "UPDATE trfifo_layer l " &
            "JOIN (" &
            "SELECT DISTINCT d.kodebarang, COALESCE(d.kodelokasi,'') AS kodelokasi " &
            "FROM trsidetail d WHERE d.kodesi = @kodesi" & filterClause & ") src " &
            "  ON src.kodebarang = l.kodebarang AND src.kodelokasi = COALESCE(l.kodelokasi,'') " &
            "LEFT JOIN (" &
            "SELECT c.layer_id, SUM(COALESCE(c.qty_pakai,0)) AS qty_pakai " &
            "FROM trfifo_consumption c GROUP BY c.layer_id" &
            ") agg " &
            "  ON agg.layer_id = l.layer_id " &
            "SET l.qty_sisa = GREATEST(ROUND(COALESCE(l.qty_awal,0) - COALESCE(agg.qty_pakai,0), 2), 0), " &
            "    l.updated_at = NOW(), l.updated_by = @user", conn, tx)
            cmd.Parameters.AddWithValue("@kodesi", kodeSi)
            ' updated_by is taken from the caption of Form1.KODE at the time of the call.
            cmd.Parameters.AddWithValue("@user", Form1.KODE.Caption)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' For the same item/location pairs, sets status_layer from the stored qty_sisa: OPEN when it
    ''' is above 0, otherwise CLOSED. Run it after RecalculateFifoLayerQtySisaByPenjualan so the
    ''' status reflects the recomputed remainders.
    ''' </summary>
    Private Sub HarmonizeFifoLayerStatusByPenjualan(conn As MySqlConnection, tx As MySqlTransaction, kodeSi As String)
        If String.IsNullOrWhiteSpace(kodeSi) Then Return

        Dim hasDeletedColumn As Boolean = TableHasColumn(conn, tx, "trsidetail", "DLT")
        Dim filterClause As String = If(hasDeletedColumn, " AND COALESCE(d.DLT,'0')='0'", "")

        Using cmd As New MySqlCommand(
            "UPDATE trfifo_layer l " &
            "JOIN (" &
            "SELECT DISTINCT d.kodebarang, COALESCE(d.kodelokasi,'') AS kodelokasi " &
            "FROM trsidetail d WHERE d.kodesi = @kodesi" & filterClause & ") src " &
            "  ON src.kodebarang = l.kodebarang AND src.kodelokasi = COALESCE(l.kodelokasi,'') " &
            "SET l.status_layer = CASE WHEN COALESCE(l.qty_sisa,0) > 0 THEN 'OPEN' ELSE 'CLOSED' END, " &
            "    l.updated_at = NOW(), l.updated_by = @user", conn, tx)
            cmd.Parameters.AddWithValue("@kodesi", kodeSi)
            cmd.Parameters.AddWithValue("@user", Form1.KODE.Caption)
            cmd.ExecuteNonQuery()
        End Using
    End Sub
    ''' <summary>
    ''' Writes one msstok_saldo_fifo row per item/location pair on the live details. Only layers
    ''' with positive qty_sisa count. qty_saldo = Σ qty_sisa, nilai_saldo = Σ qty_sisa × hpp_unit,
    ''' and hpp_rata = nilai_saldo / qty_saldo, or 0 when qty_saldo is 0. Example: 10 @ 5 and 30 @ 7
    ''' give 40, 260 and 6.5. A pair with no layers still gets a row of zeros through the LEFT JOIN,
    ''' and a blank location is stored as ''.
    ''' </summary>
    Private Sub SyncMsstokSaldoFifoByPenjualan(conn As MySqlConnection, tx As MySqlTransaction, kodeSi As String)
        If String.IsNullOrWhiteSpace(kodeSi) Then Return

        Dim hasDeletedColumn As Boolean = TableHasColumn(conn, tx, "trsidetail", "DLT")
        Dim filterClause As String = If(hasDeletedColumn, " AND COALESCE(d.DLT,'0')='0'", "")

        ' On a duplicate key, all four value columns are overwritten with the new figures, so
        ' repeated calls replace the balance instead of adding to it.
        Using cmd As New MySqlCommand(
            "INSERT INTO msstok_saldo_fifo(kodebarang, kodelokasi, qty_saldo, nilai_saldo, hpp_rata, updated_at) " &
            "SELECT src.kodebarang, src.kodelokasi, " &
            "       COALESCE(SUM(CASE WHEN COALESCE(l.qty_sisa,0) > 0 THEN l.qty_sisa ELSE 0 END),0), " &
            "       COALESCE(SUM(CASE WHEN COALESCE(l.qty_sisa,0) > 0 THEN l.qty_sisa * l.hpp_unit ELSE 0 END),0), " &
            "       CASE WHEN COALESCE(SUM(CASE WHEN COALESCE(l.qty_sisa,0) > 0 THEN l.qty_sisa ELSE 0 END),0) = 0 THEN 0 " &
            "            ELSE COALESCE(SUM(CASE WHEN COALESCE(l.qty_sisa,0) > 0 THEN l.qty_sisa * l.hpp_unit ELSE 0 END),0) / SUM(CASE WHEN COALESCE(l.qty_sisa,0) > 0 THEN l.qty_sisa ELSE 0 END) END, " &
            "       NOW() " &
            "FROM (SELECT DISTINCT d.kodebarang, COALESCE(d.kodelokasi,'') AS kodelokasi FROM trsidetail d WHERE d.kodesi = @kodesi" & filterClause & ") src " &
            "LEFT JOIN trfifo_layer l ON l.kodebarang = src.kodebarang AND COALESCE(l.kodelokasi,'') = src.kodelokasi " &
            "GROUP BY src.kodebarang, src.kodelokasi " &
            "ON DUPLICATE KEY UPDATE " &
            "qty_saldo = VALUES(qty_saldo), " &
            "nilai_saldo = VALUES(nilai_saldo), " &
            "hpp_rata = VALUES(hpp_rata), " &
            "updated_at = VALUES(updated_at)", conn, tx)
            cmd.Parameters.AddWithValue("@kodesi", kodeSi)
            cmd.ExecuteNonQuery()
        End Using
    End Sub
    ''' <summary>
    ''' Covers a shortfall where stock movements show more net stock (qty_in − qty_out) at a
    ''' location than its layers still hold. One ADJUSTMENT layer is inserted for that gap at the
    ''' location's hpp_rata, or 0 if it has no balance row. The preferred location is chosen when it
    ''' has a gap, otherwise the largest gap. Example: in 50, out 30, layers 15 left gives a 5-unit
    ''' layer. Returns False when no location has a positive gap. Movements and layers without a
    ''' location count at the first mslokasi location, where their gap's layer is put.
    ''' </summary>
    Private Function TryCreateFifoLayerFromSaldo(conn As MySqlConnection, tx As MySqlTransaction, kodeBarang As String, preferLokasi As String) As Boolean
        Dim dtLayer As New DataTable()
        ' Net movement is summed over every transaction type of the item. Movement and layer
        ' locations that are NULL or blank are both mapped to MIN(kodelokasi) of mslokasi, so they
        ' compare on the same key. hpp_rata is read from the balance row for the same location.
        Using cmd As New MySqlCommand(
            "SELECT x.kodelokasi, x.qty_movement, x.qty_layer, x.hpp_rata, " &
            "(x.qty_movement - x.qty_layer) AS qty_tambahan " &
            "FROM (" &
            "    SELECT COALESCE(m.kodelokasi,'') AS kodelokasi, " &
            "           COALESCE(SUM(COALESCE(m.qty_in,0)-COALESCE(m.qty_out,0)),0) AS qty_movement, " &
            "           COALESCE((SELECT SUM(l.qty_sisa) FROM trfifo_layer l WHERE l.kodebarang = @kodebarang AND COALESCE(NULLIF(l.kodelokasi,''),(SELECT MIN(kodelokasi) FROM mslokasi),'') = COALESCE(m.kodelokasi,'')),0) AS qty_layer, " &
            "           COALESCE((SELECT hpp_rata FROM msstok_saldo_fifo s WHERE s.kodebarang = @kodebarang AND COALESCE(s.kodelokasi,'') = COALESCE(m.kodelokasi,'') LIMIT 1),0) AS hpp_rata " &
            "    FROM (SELECT kodebarang, qty_in, qty_out, COALESCE(NULLIF(kodelokasi,''),(SELECT MIN(kodelokasi) FROM mslokasi)) AS kodelokasi FROM trstock_movement) m WHERE m.kodebarang = @kodebarang GROUP BY COALESCE(m.kodelokasi,'')" &
            ") x " &
            "WHERE (x.qty_movement - x.qty_layer) > 0 " &
            "ORDER BY CASE WHEN @preferlokasi <> '' AND x.kodelokasi = @preferlokasi THEN 0 ELSE 1 END, (x.qty_movement - x.qty_layer) DESC LIMIT 1", conn, tx)
            cmd.Parameters.AddWithValue("@kodebarang", kodeBarang)
            ' A Nothing preferLokasi becomes '', and the ORDER BY then sorts only by gap size.
            cmd.Parameters.AddWithValue("@preferlokasi", If(preferLokasi, ""))
            Using da As New MySqlDataAdapter(cmd)
                da.Fill(dtLayer)
            End Using
        End Using

        ' No location has a positive gap, so there is nothing to cover and the caller must handle
        ' the shortfall.
        If dtLayer.Rows.Count = 0 Then Return False

        Dim kodeLokasi As String = Convert.ToString(dtLayer.Rows(0)("kodelokasi"))
        Dim qtyTambahan As Decimal = Convert.ToDecimal(dtLayer.Rows(0)("qty_tambahan"))
        Dim hppUnit As Decimal = Convert.ToDecimal(dtLayer.Rows(0)("hpp_rata"))

        If qtyTambahan <= 0D Then Return False
        ' Movements with NULL or empty location are grouped at the alphabetically first mslokasi
        ' location, so a '' group is left only when mslokasi is empty and then no layer is made.
        If String.IsNullOrWhiteSpace(kodeLokasi) Then
            Using cmd As New MySqlCommand("SELECT kodelokasi FROM mslokasi ORDER BY kodelokasi LIMIT 1", conn, tx)
                Dim result = cmd.ExecuteScalar()
                If result IsNot Nothing AndAlso Not IsDBNull(result) Then
                    kodeLokasi = Convert.ToString(result)
                End If
            End Using
        End If
        ' Without any location, no layer can be placed.
        If String.IsNullOrWhiteSpace(kodeLokasi) Then Return False

        ' qty_awal and qty_sisa both equal the gap, and tanggal_masuk is NOW. Among layers at the
        ' same location, this new layer is therefore the last one the posting loop uses.
        Using cmd As New MySqlCommand("INSERT INTO trfifo_layer(tanggal_masuk, kodebarang, kodelokasi, source_type, source_no, source_detail_id, qty_awal, qty_sisa, hpp_unit, status_layer, created_at, created_by) VALUES(NOW(), @kodebarang, @kodelokasi, 'ADJUSTMENT', @sourceno, @sourcedetail, @qtyawal, @qtysisa, @hpp, 'OPEN', NOW(), @user)", conn, tx)
            cmd.Parameters.AddWithValue("@kodebarang", kodeBarang)
            cmd.Parameters.AddWithValue("@kodelokasi", kodeLokasi)
            ' source_no carries only the current date, so all automatic layers created on one day
            ' share it; source_detail_id separates them by item.
            cmd.Parameters.AddWithValue("@sourceno", "AUTO-" & DateTime.Now.ToString("yyyyMMdd"))
            cmd.Parameters.AddWithValue("@sourcedetail", "AUTO-" & kodeBarang)
            cmd.Parameters.AddWithValue("@qtyawal", qtyTambahan)
            cmd.Parameters.AddWithValue("@qtysisa", qtyTambahan)
            cmd.Parameters.AddWithValue("@hpp", hppUnit)
            cmd.Parameters.AddWithValue("@user", Form1.KODE.Caption)
            cmd.ExecuteNonQuery()
        End Using

        Return True
    End Function
    ''' <summary>
    ''' Undoes an earlier posting of kodesi. Each layer gets back the total it gave to this document
    ''' and has its status reset. Then this document's consumption rows, layers whose source_type is
    ''' 'PENJUALAN-DEV' with this source_no, and its movement rows are deleted, and hbkonversi is
    ''' set to 0 on live detail rows. Example: a layer at qty_sisa 0 that gave 8 returns to 8.
    ''' </summary>
    Private Sub RollbackFifoPenjualan(conn As MySqlConnection, tx As MySqlTransaction, kodeSi As String)
        If String.IsNullOrWhiteSpace(kodeSi) Then Return

        ' This restore reads trfifo_consumption, so it must run before the DELETE below; in the
        ' other order no quantity would be returned to the layers.
        Using cmd As New MySqlCommand(
            "UPDATE trfifo_layer l " &
            "JOIN (SELECT layer_id, SUM(qty_pakai) AS qty_pakai FROM trfifo_consumption " &
            "      WHERE out_type = 'PENJUALAN' AND out_no = @kodesi GROUP BY layer_id) c ON c.layer_id = l.layer_id " &
            "SET l.qty_sisa = l.qty_sisa + c.qty_pakai, " &
            "    l.status_layer = CASE WHEN (l.qty_sisa + c.qty_pakai) > 0 THEN 'OPEN' ELSE 'CLOSED' END, " &
            "    l.updated_at = NOW(), l.updated_by = @user", conn, tx)
            cmd.Parameters.AddWithValue("@kodesi", kodeSi)
            cmd.Parameters.AddWithValue("@user", Form1.KODE.Caption)
            cmd.ExecuteNonQuery()
        End Using

        Using cmd As New MySqlCommand("DELETE FROM trfifo_consumption WHERE out_type = 'PENJUALAN' AND out_no = @kodesi", conn, tx)
            cmd.Parameters.AddWithValue("@kodesi", kodeSi)
            cmd.ExecuteNonQuery()
        End Using

        Using cmd As New MySqlCommand("DELETE FROM trfifo_layer WHERE source_type = 'PENJUALAN-DEV' AND source_no = @kodesi", conn, tx)
            cmd.Parameters.AddWithValue("@kodesi", kodeSi)
            cmd.ExecuteNonQuery()
        End Using
        Using cmd As New MySqlCommand("DELETE FROM trstock_movement WHERE transaksi_type = 'PENJUALAN' AND transaksi_no = @kodesi", conn, tx)
            cmd.Parameters.AddWithValue("@kodesi", kodeSi)
            cmd.ExecuteNonQuery()
        End Using

        Dim hasDeletedColumn As Boolean = TableHasColumn(conn, tx, "trsidetail", "DLT")
        Dim filterDetail As String = If(hasDeletedColumn, " AND COALESCE(DLT,'0')='0'", "")
        Using cmd As New MySqlCommand("UPDATE trsidetail SET hbkonversi = 0 WHERE kodesi = @kodesi" & filterDetail, conn, tx)
            cmd.Parameters.AddWithValue("@kodesi", kodeSi)
            cmd.ExecuteNonQuery()
        End Using

    End Sub

    ''' <summary>
    ''' Posts FIFO for kodesi from scratch. It throws if no live header exists, rolls back any
    ''' earlier posting, then consumes layers for each live detail row in ID order. Any exception
    ''' leaves the partial writes inside tx for the caller to roll back.
    ''' </summary>
    Private Sub PostFifoPenjualanFlexible(conn As MySqlConnection, tx As MySqlTransaction, kodeSi As String)
        If String.IsNullOrWhiteSpace(kodeSi) Then Return

        Dim hasHeaderDeleted As Boolean = TableHasColumn(conn, tx, "trsiheader", "DLT")
        Dim hasDetailDeleted As Boolean = TableHasColumn(conn, tx, "trsidetail", "DLT")
        Dim filterHeader As String = If(hasHeaderDeleted, " AND COALESCE(DLT,'0')='0'", "")
        Dim filterDetail As String = If(hasDetailDeleted, " AND COALESCE(DLT,'0')='0'", "")

        Using cmdHeader As New MySqlCommand("SELECT COUNT(1) FROM trsiheader WHERE kodesi = @kodesi" & filterHeader, conn, tx)
            cmdHeader.Parameters.AddWithValue("@kodesi", kodeSi)
            Dim cntHeader = Convert.ToInt32(cmdHeader.ExecuteScalar())
            If cntHeader = 0 Then Throw New Exception("Dokumen penjualan tidak ditemukan / sudah dihapus")
        End Using

        ' Rolling back first returns earlier consumption to the layers, so posting the same
        ' document twice does not consume stock twice.
        RollbackFifoPenjualan(conn, tx, kodeSi)

        Dim dtDetail As New DataTable()
        Using cmd As New MySqlCommand("SELECT CAST(ID AS CHAR) AS ID, kodebarang, COALESCE(kodelokasi,'') AS kodelokasi, COALESCE(qty,0) AS qty, COALESCE(NULLIF(konversi,0),1) AS konversi FROM trsidetail WHERE kodesi = @kodesi" & filterDetail & " ORDER BY ID", conn, tx)
            cmd.Parameters.AddWithValue("@kodesi", kodeSi)
            Using da As New MySqlDataAdapter(cmd)
                da.Fill(dtDetail)
            End Using
        End Using

        For Each rowDetail As DataRow In dtDetail.Rows
            Dim idDetail As String = Convert.ToString(rowDetail("ID"))
            Dim kodeBarangPenjualan As String = Convert.ToString(rowDetail("kodebarang"))
            Dim kodeLokasiPenjualan As String = Convert.ToString(rowDetail("kodelokasi"))
            ' The need is in converted units. Example: qty 2 × konversi 12 = 24. A need of 0 or
            ' less skips the loop, so no consumption or movement is written for that row.
            Dim qtyNeed As Decimal = Convert.ToDecimal(rowDetail("qty")) * Convert.ToDecimal(rowDetail("konversi"))

            Do While qtyNeed > 0D
                Dim layerId As Long = 0
                Dim lokasiLayer As String = ""
                Dim qtyLayerSisa As Decimal = 0D
                Dim hppLayer As Decimal = 0D
                ' Picks one layer of the item with qty_sisa > 0. Layers at the detail's own
                ' location come first when that location is set, then older tanggal_masuk, then
                ' lower layer_id. When the location has no open layer, other locations are used.
                ' FOR UPDATE locks the chosen row for the rest of tx.
                Using cmdLayer As New MySqlCommand("SELECT layer_id, COALESCE(kodelokasi,'') AS kodelokasi, qty_sisa, hpp_unit FROM trfifo_layer WHERE kodebarang = @kodebarang AND qty_sisa > 0 ORDER BY CASE WHEN @kodelokasi <> '' AND COALESCE(kodelokasi,'') = @kodelokasi THEN 0 ELSE 1 END, tanggal_masuk, layer_id LIMIT 1 FOR UPDATE", conn, tx)
                    cmdLayer.Parameters.AddWithValue("@kodebarang", kodeBarangPenjualan)
                    cmdLayer.Parameters.AddWithValue("@kodelokasi", kodeLokasiPenjualan)
                    Using rd As MySqlDataReader = cmdLayer.ExecuteReader()
                        If rd.Read() Then
                            layerId = CLng(rd("layer_id"))
                            lokasiLayer = Convert.ToString(rd("kodelokasi"))
                            qtyLayerSisa = Convert.ToDecimal(rd("qty_sisa"))
                            hppLayer = Convert.ToDecimal(rd("hpp_unit"))
                        End If
                    End Using
                End Using

                ' When no layer is open, an ADJUSTMENT layer is tried. If one is created, Continue
                ' Do repeats the SELECT, which then finds the new layer. If none can be created,
                ' posting stops with an exception.
                If layerId <= 0 Then
                    If Not TryCreateFifoLayerFromSaldo(conn, tx, kodeBarangPenjualan, kodeLokasiPenjualan) Then
                        Throw New Exception("Stok FIFO tidak cukup untuk penjualan")
                    End If
                    Continue Do
                End If

                ' Takes the smaller of need and remainder. Example: need 24 with a layer holding
                ' 10 takes 10 and leaves 14 for the next pass.
                Dim qtyPakai As Decimal = Math.Min(qtyNeed, qtyLayerSisa)
                ' The consumption is recorded at the layer's location, which may differ from the
                ' detail's location.
                Using cmdCons As New MySqlCommand("INSERT INTO trfifo_consumption(tanggal_keluar, out_type, out_no, out_detail_id, kodebarang, kodelokasi, layer_id, qty_pakai, hpp_unit, nilai_hpp, created_at, created_by) VALUES(NOW(), 'PENJUALAN', @kodesi, @detailid, @kodebarang, @kodelokasi, @layerid, @qtypakai, @hpp, @nilaihpp, NOW(), @user)", conn, tx)
                    cmdCons.Parameters.AddWithValue("@kodesi", kodeSi)
                    cmdCons.Parameters.AddWithValue("@detailid", idDetail)
                    cmdCons.Parameters.AddWithValue("@kodebarang", kodeBarangPenjualan)
                    cmdCons.Parameters.AddWithValue("@kodelokasi", lokasiLayer)
                    cmdCons.Parameters.AddWithValue("@layerid", layerId)
                    cmdCons.Parameters.AddWithValue("@qtypakai", qtyPakai)
                    cmdCons.Parameters.AddWithValue("@hpp", hppLayer)
                    cmdCons.Parameters.AddWithValue("@nilaihpp", qtyPakai * hppLayer)
                    cmdCons.Parameters.AddWithValue("@user", Form1.KODE.Caption)
                    cmdCons.ExecuteNonQuery()
                End Using

                ' The status is computed in the SET before qty_sisa is reduced. MySQL applies
                ' single-table assignments left to right, so this order makes the CASE see the old
                ' remainder; reversing it would subtract qtyPakai twice in the test.
                Using cmdSisa As New MySqlCommand("UPDATE trfifo_layer SET status_layer = CASE WHEN (qty_sisa - @qtypakai) <= 0 THEN 'CLOSED' ELSE 'OPEN' END, qty_sisa = qty_sisa - @qtypakai, updated_at = NOW(), updated_by = @user WHERE layer_id = @layerid", conn, tx)
                    cmdSisa.Parameters.AddWithValue("@qtypakai", qtyPakai)
                    cmdSisa.Parameters.AddWithValue("@user", Form1.KODE.Caption)
                    cmdSisa.Parameters.AddWithValue("@layerid", layerId)
                    cmdSisa.ExecuteNonQuery()
                End Using

                ' The movement mirrors the consumption in quantity and value, which keeps the
                ' totals compared by IsFifoPenjualanBalanced equal.
                Using cmdMov As New MySqlCommand("INSERT INTO trstock_movement(tanggal, transaksi_type, transaksi_no, ref_detail_id, kodebarang, kodelokasi, qty_in, qty_out, nilai_in, nilai_out, created_at, created_by) VALUES(NOW(), 'PENJUALAN', @kodesi, @detailid, @kodebarang, @kodelokasi, 0, @qtyout, 0, @nilaiout, NOW(), @user)", conn, tx)
                    cmdMov.Parameters.AddWithValue("@kodesi", kodeSi)
                    cmdMov.Parameters.AddWithValue("@detailid", idDetail)
                    cmdMov.Parameters.AddWithValue("@kodebarang", kodeBarangPenjualan)
                    cmdMov.Parameters.AddWithValue("@kodelokasi", lokasiLayer)
                    cmdMov.Parameters.AddWithValue("@qtyout", qtyPakai)
                    cmdMov.Parameters.AddWithValue("@nilaiout", qtyPakai * hppLayer)
                    cmdMov.Parameters.AddWithValue("@user", Form1.KODE.Caption)
                    cmdMov.ExecuteNonQuery()
                End Using

                ' The loop ends once the need reaches 0, because each pass takes at most what is
                ' still needed.
                qtyNeed -= qtyPakai
            Loop
        Next

    End Sub

End Class
