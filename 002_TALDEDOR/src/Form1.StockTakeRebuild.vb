' Reposts the FIFO cost records of one stock-count (opname) document and collects the documents
' that consumed a given source's FIFO layers. RebuildSingleOpname works inside one transaction: it
' reads the header, refuses when other documents have used this count's layers, and gives back
' what the count consumed. It then deletes the count's consumption, movements and layers, and
' rebuilds them from the detail lines. Increases become new OPNAME layers; decreases consume the
' oldest open layers, first creating OPNAME-INIT layers through
' TryCreateOpnameInitLayerFromStockCepatLocal or a direct insert. AppendDirectConsumerDocs queries
' consumers across five document types and passes each one to AddRepairDocIfMissing, which skips
' duplicates.
Imports MySql.Data
Imports MySql.Data.MySqlClient

Imports System.Data.SqlClient
Imports System.Drawing.Imaging
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraPrinting

Imports DevExpress.Spreadsheet
Imports DevExpress.XtraSpreadsheet

Imports System.Text
Imports System.Security.Cryptography

Partial Public Class Form1
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

#Region "Repair-FIFO-Reconsumption"

    ' Membangun dokumen sumber yang langsung dikonsumsi pada trailing transaksi.
    Private Sub AppendDirectConsumerDocs(conn As MySqlConnection, dtDoc As DataTable, sourceNo As String, ParamArray sourceTypes As String())
        ' Returns without touching dtDoc on a missing table, a blank source number or an empty
        ' type list, so the IN list below is never empty.
        If dtDoc Is Nothing OrElse String.IsNullOrWhiteSpace(sourceNo) OrElse sourceTypes Is Nothing OrElse sourceTypes.Length = 0 Then Exit Sub

        Dim dtDirect As New DataTable()
        ' Builds one placeholder per source type, e.g. two types give "@stype0,@stype1". The same
        ' text is pasted into all five UNION branches, and each name is bound once below.
        Dim paramNames As New System.Text.StringBuilder()
        For i As Integer = 0 To sourceTypes.Length - 1
            If i > 0 Then paramNames.Append(",")
            paramNames.Append("@stype" & i.ToString())
        Next

        dtDirect.Clear()

        ' Each branch joins consumption to the consumed layer and to the consuming document's
        ' header. urutan ranks types on the same date: opname 1, physical count 2, sales return 3,
        ' sale 4, purchase return 5. Sales, sales returns and physical counts skip headers flagged
        ' DLT. Physical counts accept three spellings of their out_type.
        Dim sqlDir As String = "SELECT 'PENJUALAN' AS tipe, h.kodesi AS kode, h.tanggalfaktur AS tanggalfaktur, 4 AS urutan FROM trfifo_consumption c INNER JOIN trfifo_layer l ON l.layer_id = c.layer_id INNER JOIN trsiheader h ON h.kodesi = c.out_no AND COALESCE(h.DLT,'0')='0' WHERE c.out_type='PENJUALAN' AND l.source_no=@sourceno AND l.source_type IN (" & paramNames.ToString() & ") UNION ALL SELECT 'RETUR_JUAL' AS tipe, h.kodesr AS kode, h.tanggalfaktur AS tanggalfaktur, 3 AS urutan FROM trfifo_consumption c INNER JOIN trfifo_layer l ON l.layer_id = c.layer_id INNER JOIN trsrheader h ON h.kodesr = c.out_no AND COALESCE(h.DLT,'0')='0' WHERE c.out_type='RETUR_JUAL' AND l.source_no=@sourceno AND l.source_type IN (" & paramNames.ToString() & ") UNION ALL SELECT 'RETUR_BELI' AS tipe, h.kodepr AS kode, h.tanggalfaktur AS tanggalfaktur, 5 AS urutan FROM trfifo_consumption c INNER JOIN trfifo_layer l ON l.layer_id = c.layer_id INNER JOIN trprheader h ON h.kodepr = c.out_no WHERE c.out_type='RETUR_BELI' AND l.source_no=@sourceno AND l.source_type IN (" & paramNames.ToString() & ") UNION ALL SELECT 'OPNAME' AS tipe, h.kodeopname AS kode, h.tanggal AS tanggalfaktur, 1 AS urutan FROM trfifo_consumption c INNER JOIN trfifo_layer l ON l.layer_id = c.layer_id INNER JOIN tropnameheader h ON h.kodeopname = c.out_no WHERE c.out_type='OPNAME' AND l.source_no=@sourceno AND l.source_type IN (" & paramNames.ToString() & ") UNION ALL SELECT 'HITUNG_FISIK' AS tipe, h.kodehf AS kode, h.tanggal AS tanggalfaktur, 2 AS urutan FROM trfifo_consumption c INNER JOIN trfifo_layer l ON l.layer_id = c.layer_id INNER JOIN trhitungfisikheader h ON h.kodehf = c.out_no AND COALESCE(h.DLT,'0')='0' WHERE c.out_type IN ('HITUNG_FISIK','HITUNGFISIK','HITUNG FISIK') AND l.source_no=@sourceno AND l.source_type IN (" & paramNames.ToString() & ")"
        Using cmdDir As New MySqlCommand(sqlDir, conn)
            cmdDir.Parameters.AddWithValue("@sourceno", sourceNo)
            For i As Integer = 0 To sourceTypes.Length - 1
                cmdDir.Parameters.AddWithValue("@stype" & i.ToString(), sourceTypes(i))
            Next
            Using adpDir As New MySqlDataAdapter(cmdDir)
                adpDir.Fill(dtDirect)
            End Using
        End Using

        For Each rowx As DataRow In dtDirect.Rows
            ' A null date is passed on as DBNull. AddRepairDocIfMissing ignores rows whose kode is
            ' blank and any type/code pair it already has.
            AddRepairDocIfMissing(dtDoc, Convert.ToString(rowx("tipe")), Convert.ToString(rowx("kode")), If(rowx("tanggalfaktur") Is DBNull.Value, DBNull.Value, rowx("tanggalfaktur")), Convert.ToInt32(rowx("urutan")))
        Next

        If dtDoc.Rows.Count > 0 Then
            ' Orders by date, then urutan, then kode. For example, an opname and a sale on the
            ' same day list the opname first.
            dtDoc.DefaultView.Sort = "tanggalfaktur, urutan, kode"
            dtDoc = dtDoc.DefaultView.ToTable()
        End If
    End Sub

    ''' <summary>
    ''' Adds one document row (tipe, kode, tanggalfaktur, urutan) unless the same type and code is
    ''' already in the table.
    ''' </summary>
    Private Sub AddRepairDocIfMissing(dtDoc As DataTable, tipe As String, kode As String, tanggal As Object, urutan As Integer)
        ' Columns are created on demand, so an empty DataTable from the caller gets the
        ' four-column shape on the first add.
        If dtDoc Is Nothing OrElse String.IsNullOrWhiteSpace(kode) Then Exit Sub
        If Not dtDoc.Columns.Contains("tipe") Then dtDoc.Columns.Add("tipe", GetType(String))
        If Not dtDoc.Columns.Contains("kode") Then dtDoc.Columns.Add("kode", GetType(String))
        If Not dtDoc.Columns.Contains("tanggalfaktur") Then dtDoc.Columns.Add("tanggalfaktur", GetType(DateTime))
        If Not dtDoc.Columns.Contains("urutan") Then dtDoc.Columns.Add("urutan", GetType(Integer))

        ' Keys are normalised before the duplicate check: the type is trimmed and upper-cased, and
        ' the code is trimmed. " penjualan " and "PENJUALAN" therefore count as one document.
        Dim tipeKey As String = (If(tipe, "")).Trim().ToUpperInvariant()
        Dim kodeKey As String = kode.Trim()
        ' Linear scan with case-insensitive comparison; for example, code "si-01" matches an
        ' existing "SI-01", so nothing is added.
        For Each row As DataRow In dtDoc.Rows
            If String.Equals(Convert.ToString(row("tipe")).Trim(), tipeKey, StringComparison.OrdinalIgnoreCase) AndAlso
               String.Equals(Convert.ToString(row("kode")).Trim(), kodeKey, StringComparison.OrdinalIgnoreCase) Then
                Exit Sub
            End If
        Next

        Dim newRow As DataRow = dtDoc.NewRow()
        newRow("tipe") = tipeKey
        newRow("kode") = kodeKey
        ' A Nothing date is stored as DBNull so the DateTime column accepts it.
        newRow("tanggalfaktur") = If(tanggal, DBNull.Value)
        newRow("urutan") = urutan
        dtDoc.Rows.Add(newRow)
    End Sub

    ' Rebuild FIFO layer-consumption khusus untuk dokumen opname.
    Friend Sub RebuildSingleOpname(conn As MySqlConnection, kodeOpname As String, userName As String)
        If String.IsNullOrWhiteSpace(kodeOpname) Then Exit Sub

        Dim tran As MySqlTransaction = Nothing
        Try
            ' All reads and writes below share this transaction, so a failure at any step leaves
            ' layers, consumption and movements as they were.
            tran = conn.BeginTransaction()

            Dim jenisOpname As String = ""
            ' Falls back to the current time only when the header exists but its date is null.
            Dim tanggalOpname As Date = Now

            Using cmd As New MySqlCommand("SELECT stock, tanggal FROM tropnameheader WHERE kodeopname=@kodeopname LIMIT 1", conn, tran)
                cmd.Parameters.AddWithValue("@kodeopname", kodeOpname)
                Using dr As MySqlDataReader = cmd.ExecuteReader()
                    If dr.Read() Then
                        ' The normalised stock value picks the direction of every detail line
                        ' through IsJenisStockTambahLocal below.
                        jenisOpname = Convert.ToString(dr("stock")).Trim().ToUpperInvariant()
                        If dr("tanggal") IsNot DBNull.Value Then
                            tanggalOpname = Convert.ToDateTime(dr("tanggal"))
                        End If
                    Else
                        Throw New Exception("Dokumen opname tidak ditemukan / sudah dihapus")
                    End If
                End Using
            End Using

            ' Refuses to repost once another document's consumption refers to a layer this count created, because
            ' those layers are deleted below and the consumption would be left pointing at
            ' nothing.
            Using cmd As New MySqlCommand("SELECT 1 FROM trfifo_consumption c INNER JOIN trfifo_layer l ON l.layer_id = c.layer_id WHERE l.source_no=@kodeopname AND l.source_type IN ('OPNAME','OPNAME-INIT') AND NOT (c.out_type='OPNAME' AND c.out_no=@kodeopname) LIMIT 1", conn, tran)
                cmd.Parameters.AddWithValue("@kodeopname", kodeOpname)
                If cmd.ExecuteScalar() IsNot Nothing Then
                    Throw New Exception("Dokumen opname tidak bisa diposting ulang karena layer FIFO hasil opname sudah terpakai transaksi lain")
                End If
            End Using

            ' Undoes this count's own consumption by adding each layer's summed qty_pakai back to
            ' qty_sisa. For example, a layer at 0 that this count drew 5 from returns to 5 and is
            ' reopened. Layers that stay at zero keep their status. This must run before the
            ' consumption rows it joins on are deleted.
            Using cmd As New MySqlCommand("UPDATE trfifo_layer l JOIN (SELECT layer_id, SUM(qty_pakai) AS qty_pakai FROM trfifo_consumption WHERE out_type = 'OPNAME' AND out_no = @kodeopname GROUP BY layer_id) c ON c.layer_id = l.layer_id SET l.qty_sisa = l.qty_sisa + c.qty_pakai, l.status_layer = CASE WHEN (l.qty_sisa + c.qty_pakai) > 0 THEN 'OPEN' ELSE l.status_layer END, l.updated_at = NOW(), l.updated_by = @usr", conn, tran)
                cmd.Parameters.AddWithValue("@usr", userName)
                cmd.Parameters.AddWithValue("@kodeopname", kodeOpname)
                cmd.ExecuteNonQuery()
            End Using

            Using cmd As New MySqlCommand("DELETE FROM trfifo_consumption WHERE out_type='OPNAME' AND out_no=@kodeopname", conn, tran)
                cmd.Parameters.AddWithValue("@kodeopname", kodeOpname)
                cmd.ExecuteNonQuery()
            End Using

            ' Movements are cleared so the rebuild below does not double the in/out history for
            ' this count.
            Using cmd As New MySqlCommand("DELETE FROM trstock_movement WHERE transaksi_type='OPNAME' AND transaksi_no=@kodeopname", conn, tran)
                cmd.Parameters.AddWithValue("@kodeopname", kodeOpname)
                cmd.ExecuteNonQuery()
            End Using

            ' Safe to delete now: the guard above proved no other document consumes these layers,
            ' and the count's own consumption is already gone.
            Using cmd As New MySqlCommand("DELETE FROM trfifo_layer WHERE source_no=@kodeopname AND source_type IN ('OPNAME','OPNAME-INIT')", conn, tran)
                cmd.Parameters.AddWithValue("@kodeopname", kodeOpname)
                cmd.ExecuteNonQuery()
            End Using

            ' The DLT filter is appended only when the detail table has that column; otherwise
            ' every detail line is taken.
            Dim filterDltOpname As String = If(TableHasColumnLocal(conn, "tropnamedetail", "DLT", tran), " AND COALESCE(dlt,'0')='0'", "")
            Dim dtDetailOpname As New DataTable()

            ' IDs are cast to text because they are stored as source_detail_id and out_detail_id
            ' and get the "-INIT" suffix. ORDER BY ID processes lines in entry order.
            Using cmd As New MySqlCommand("SELECT CAST(ID AS CHAR) AS ID, kodebarang, COALESCE(kodelokasi,'') AS kodelokasi, COALESCE(qty,0) AS qty, COALESCE(konversi,0) AS konversi, COALESCE(harga,0) AS harga FROM tropnamedetail WHERE kodeopname=@kodeopname" & filterDltOpname & " ORDER BY ID", conn, tran)
                cmd.Parameters.AddWithValue("@kodeopname", kodeOpname)
                Using adp As New MySqlDataAdapter(cmd)
                    adp.Fill(dtDetailOpname)
                End Using
            End Using

            Dim jenisStockTambahLocal As Boolean = IsJenisStockTambahLocal(jenisOpname)

            For Each rowDetail As DataRow In dtDetailOpname.Rows
                Dim detId As String = Convert.ToString(rowDetail("ID"))
                Dim kodeBarang As String = Convert.ToString(rowDetail("kodebarang"))
                Dim kodeLokasi As String = Convert.ToString(rowDetail("kodelokasi"))
                ' Quantity in base units: qty 3 with konversi 12 gives 36. A zero konversi gives
                ' 0, and the line is skipped below.
                Dim qtyBase As Decimal = Convert.ToDecimal(rowDetail("qty")) * Convert.ToDecimal(rowDetail("konversi"))
                Dim konversiDetail As Decimal = Convert.ToDecimal(rowDetail("konversi"))
                Dim hargaDetail As Decimal = Convert.ToDecimal(rowDetail("harga"))

                If String.IsNullOrWhiteSpace(kodeBarang) OrElse Math.Abs(qtyBase) <= 0 Then Continue For

                ' Increase counts keep the sign; decrease counts negate it, so a negative effect
                ' routes the line to FIFO consumption.
                Dim qtyEffectLocal As Decimal = If(jenisStockTambahLocal, qtyBase, qtyBase * -1D)
                If Math.Abs(qtyEffectLocal) <= 0 Then Continue For

                If qtyEffectLocal > 0 Then
                    Dim hppOpname As Decimal = 0D
                    ' Unit cost per base unit: harga 24000 with konversi 12 gives 2000. It stays 0
                    ' when konversi is not positive.
                    If konversiDetail > 0 Then hppOpname = hargaDetail / konversiDetail

                    ' An increase becomes one new OPEN layer with qty_awal equal to qty_sisa,
                    ' dated at the count date so FIFO order places it by that date.
                    Using cmd As New MySqlCommand("INSERT INTO trfifo_layer(tanggal_masuk, kodebarang, kodelokasi, source_type, source_no, source_detail_id, qty_awal, qty_sisa, hpp_unit, status_layer, created_at, created_by) VALUES(@tgl, @kodebarang, @kodelokasi, 'OPNAME', @kodeopname, @detid, @qtybase, @qtybase, @hpp, 'OPEN', NOW(), @usr)", conn, tran)
                        cmd.Parameters.AddWithValue("@tgl", tanggalOpname)
                        cmd.Parameters.AddWithValue("@kodebarang", kodeBarang)
                        cmd.Parameters.AddWithValue("@kodelokasi", kodeLokasi)
                        cmd.Parameters.AddWithValue("@kodeopname", kodeOpname)
                        cmd.Parameters.AddWithValue("@detid", detId)
                        cmd.Parameters.AddWithValue("@qtybase", qtyEffectLocal)
                        cmd.Parameters.AddWithValue("@hpp", hppOpname)
                        cmd.Parameters.AddWithValue("@usr", userName)
                        cmd.ExecuteNonQuery()
                    End Using

                    Using cmd As New MySqlCommand("INSERT INTO trstock_movement(tanggal, transaksi_type, transaksi_no, ref_detail_id, kodebarang, kodelokasi, qty_in, qty_out, nilai_in, nilai_out, created_at, created_by) VALUES(@tgl, 'OPNAME', @kodeopname, @detid, @kodebarang, @kodelokasi, @qtyin, 0, @nilaiin, 0, NOW(), @usr)", conn, tran)
                        cmd.Parameters.AddWithValue("@tgl", tanggalOpname)
                        cmd.Parameters.AddWithValue("@kodeopname", kodeOpname)
                        cmd.Parameters.AddWithValue("@detid", detId)
                        cmd.Parameters.AddWithValue("@kodebarang", kodeBarang)
                        cmd.Parameters.AddWithValue("@kodelokasi", kodeLokasi)
                        cmd.Parameters.AddWithValue("@qtyin", qtyEffectLocal)
                        ' Movement value is quantity times unit cost, e.g. 36 × 2000 = 72000.
                        cmd.Parameters.AddWithValue("@nilaiin", qtyEffectLocal * hppOpname)
                        cmd.Parameters.AddWithValue("@usr", userName)
                        cmd.ExecuteNonQuery()
                    End Using

                    Continue For
                End If

                ' Consumes the shortage across layers until none remains. Each pass takes from one
                ' layer or from one newly made INIT layer.
                Dim remainLocal As Decimal = Math.Abs(qtyEffectLocal)
                While remainLocal > 0
                    Dim layerIdLocal As Long = 0
                    Dim layerQtyLocal As Decimal = 0D
                    Dim hppUnitLocal As Decimal = 0D

                    ' Picks the oldest open layer for the item and location, with layer_id
                    ' breaking date ties. A NULL location matches an empty code. FOR UPDATE holds
                    ' the row lock until commit.
                    Using cmd As New MySqlCommand("SELECT layer_id, qty_sisa, hpp_unit FROM trfifo_layer WHERE kodebarang=@kodebarang AND COALESCE(kodelokasi,'')=@kodelokasi AND qty_sisa > 0 ORDER BY tanggal_masuk, layer_id LIMIT 1 FOR UPDATE", conn, tran)
                        cmd.Parameters.AddWithValue("@kodebarang", kodeBarang)
                        cmd.Parameters.AddWithValue("@kodelokasi", kodeLokasi)
                        Using dr As MySqlDataReader = cmd.ExecuteReader()
                            If dr.Read() Then
                                layerIdLocal = Convert.ToInt64(dr("layer_id"))
                                layerQtyLocal = Convert.ToDecimal(dr("qty_sisa"))
                                hppUnitLocal = Convert.ToDecimal(dr("hpp_unit"))
                            End If
                        End Using
                    End Using

                    ' No open layer is left, so stock is created to consume from. Its cost is the
                    ' line's harga/konversi, else the item's hb from msbarang, else 0.
                    If layerIdLocal <= 0 Then
                        Dim hppFallback As Decimal = 0D
                        If konversiDetail > 0 Then
                            hppFallback = hargaDetail / konversiDetail
                        End If

                        If hppFallback <= 0 Then
                            Using cmdHb As New MySqlCommand("SELECT COALESCE(hb,0) FROM msbarang WHERE kodebarang=@k LIMIT 1", conn, tran)
                                cmdHb.Parameters.AddWithValue("@k", kodeBarang)
                                Dim hb As Object = cmdHb.ExecuteScalar()
                                If hb IsNot Nothing AndAlso Not IsDBNull(hb) Then
                                    hppFallback = Convert.ToDecimal(hb)
                                End If
                            End Using
                        End If

                        ' First tries to cover only the gap between the stock view and the layers.
                        ' When that returns False, an INIT layer for the whole remaining quantity
                        ' is inserted instead.
                        If Not TryCreateOpnameInitLayerFromStockCepatLocal(conn, kodeBarang, kodeLokasi, remainLocal, hppFallback, kodeOpname, detId, tanggalOpname, userName, tran, layerIdLocal, layerQtyLocal, hppUnitLocal) Then
                            Using cmd As New MySqlCommand("INSERT INTO trfifo_layer(tanggal_masuk, kodebarang, kodelokasi, source_type, source_no, source_detail_id, qty_awal, qty_sisa, hpp_unit, status_layer, created_at, created_by) VALUES(@tgl, @kodebarang, @kodelokasi, 'OPNAME-INIT', @kodeopname, @detid, @qty, @qty, @hpp, 'OPEN', NOW(), @usr)", conn, tran)
                                cmd.Parameters.AddWithValue("@tgl", tanggalOpname)
                                cmd.Parameters.AddWithValue("@kodebarang", kodeBarang)
                                cmd.Parameters.AddWithValue("@kodelokasi", kodeLokasi)
                                cmd.Parameters.AddWithValue("@kodeopname", kodeOpname)
                                ' The "-INIT" suffix keeps the INIT layer's detail reference apart
                                ' from layers made by the same line, and source_type OPNAME-INIT
                                ' lets the cleanup above find it.
                                cmd.Parameters.AddWithValue("@detid", detId & "-INIT")
                                cmd.Parameters.AddWithValue("@qty", remainLocal)
                                cmd.Parameters.AddWithValue("@hpp", hppFallback)
                                cmd.Parameters.AddWithValue("@usr", userName)
                                cmd.ExecuteNonQuery()
                                layerIdLocal = cmd.LastInsertedId
                                layerQtyLocal = remainLocal
                                hppUnitLocal = hppFallback
                            End Using
                        End If
                    End If

                    ' Takes whichever is smaller. Example: remaining 36, first layer 20 → take 20,
                    ' remaining 16; the next layer of 30 → take 16 and it keeps 14.
                    Dim takeQtyLocal As Decimal = Math.Min(remainLocal, layerQtyLocal)
                    ' Guard against a layer that would contribute nothing, since the loop would
                    ' otherwise never finish.
                    If takeQtyLocal <= 0 Then Throw New Exception("Stok FIFO tidak valid untuk opname kurang")

                    ' Each slice records the layer's own unit cost, so one line spread over layers
                    ' with different costs gets several consumption rows.
                    Using cmd As New MySqlCommand("INSERT INTO trfifo_consumption(tanggal_keluar, out_type, out_no, out_detail_id, kodebarang, kodelokasi, layer_id, qty_pakai, hpp_unit, nilai_hpp, created_at, created_by) VALUES(@tgl, 'OPNAME', @kodeopname, @detid, @kodebarang, @kodelokasi, @layerid, @qtypakai, @hpp, @nilaihpp, NOW(), @usr)", conn, tran)
                        cmd.Parameters.AddWithValue("@tgl", tanggalOpname)
                        cmd.Parameters.AddWithValue("@kodeopname", kodeOpname)
                        cmd.Parameters.AddWithValue("@detid", detId)
                        cmd.Parameters.AddWithValue("@kodebarang", kodeBarang)
                        cmd.Parameters.AddWithValue("@kodelokasi", kodeLokasi)
                        cmd.Parameters.AddWithValue("@layerid", layerIdLocal)
                        cmd.Parameters.AddWithValue("@qtypakai", takeQtyLocal)
                        cmd.Parameters.AddWithValue("@hpp", hppUnitLocal)
                        cmd.Parameters.AddWithValue("@nilaihpp", takeQtyLocal * hppUnitLocal)
                        cmd.Parameters.AddWithValue("@usr", userName)
                        cmd.ExecuteNonQuery()
                    End Using

                    ' MySQL applies single-table UPDATE assignments left to right, so the status
                    ' is decided from the old qty_sisa before it is reduced. Example: 20 − 20 = 0
                    ' gives CLOSED.
                    Using cmd As New MySqlCommand("UPDATE trfifo_layer SET status_layer = CASE WHEN (qty_sisa - @qtypakai) <= 0 THEN 'CLOSED' ELSE 'OPEN' END, qty_sisa = qty_sisa - @qtypakai, updated_at = NOW(), updated_by = @usr WHERE layer_id = @layerid", conn, tran)
                        cmd.Parameters.AddWithValue("@qtypakai", takeQtyLocal)
                        cmd.Parameters.AddWithValue("@usr", userName)
                        cmd.Parameters.AddWithValue("@layerid", layerIdLocal)
                        cmd.ExecuteNonQuery()
                    End Using

                    ' One outgoing movement per consumed slice, valued at that layer's cost.
                    Using cmd As New MySqlCommand("INSERT INTO trstock_movement(tanggal, transaksi_type, transaksi_no, ref_detail_id, kodebarang, kodelokasi, qty_in, qty_out, nilai_in, nilai_out, created_at, created_by) VALUES(@tgl, 'OPNAME', @kodeopname, @detid, @kodebarang, @kodelokasi, 0, @qtyout, 0, @nilaiout, NOW(), @usr)", conn, tran)
                        cmd.Parameters.AddWithValue("@tgl", tanggalOpname)
                        cmd.Parameters.AddWithValue("@kodeopname", kodeOpname)
                        cmd.Parameters.AddWithValue("@detid", detId)
                        cmd.Parameters.AddWithValue("@kodebarang", kodeBarang)
                        cmd.Parameters.AddWithValue("@kodelokasi", kodeLokasi)
                        cmd.Parameters.AddWithValue("@qtyout", takeQtyLocal)
                        cmd.Parameters.AddWithValue("@nilaiout", takeQtyLocal * hppUnitLocal)
                        cmd.Parameters.AddWithValue("@usr", userName)
                        cmd.ExecuteNonQuery()
                    End Using

                    remainLocal -= takeQtyLocal
                End While
            Next

            tran.Commit()
        Catch
            ' Rollback errors are swallowed so that Throw re-raises the original failure with its
            ' stack.
            Try
                If tran IsNot Nothing Then tran.Rollback()
            Catch
            End Try
            Throw
        Finally
            Try
                ' Dispose runs on both commit and failure paths, with its own errors ignored.
                If tran IsNot Nothing Then tran.Dispose()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' For an opname decrease that finds no open layer: when the quick stock view
    ''' (vwpersediaanbaranghargabeli, the stock the opname screen shows) holds more of the item at
    ''' the location than the open layers do, an OPNAME-INIT layer for that gap (at most qty) is
    ''' made and returned. Its cost is the given hpp, else the view's HB. False when there is no
    ''' gap or the view cannot be read; the caller then makes its own INIT layer.
    ''' </summary>
    Private Function TryCreateOpnameInitLayerFromStockCepatLocal(conn As MySqlConnection, kodeBarang As String, kodeLokasi As String, qty As Decimal, hpp As Decimal, kodeOpname As String, detId As String, tanggal As Date, userName As String, tx As MySqlTransaction, ByRef layerId As Long, ByRef layerQty As Decimal, ByRef hppUnit As Decimal) As Boolean
        ' A non-positive request creates nothing, and the caller's fallback insert handles it.
        If qty <= 0D Then Return False

        Dim qtyStock As Decimal = 0D
        Dim qtyLayer As Decimal = 0D
        Dim hbStock As Decimal = 0D
        Try
            ' Reads in one query the view's total quantity, its highest HB, and the open layer
            ' total for the same item and location. A NULL location compares as an empty code on
            ' both sides.
            Using cmd As New MySqlCommand("SELECT COALESCE(SUM(COALESCE(v.QtyK,0)),0) AS qty_stock, COALESCE(MAX(COALESCE(v.HB,0)),0) AS hb, COALESCE((SELECT SUM(l.qty_sisa) FROM trfifo_layer l WHERE l.kodebarang = @kodebarang AND COALESCE(l.kodelokasi,'') = @kodelokasi AND l.qty_sisa > 0),0) AS qty_layer FROM vwpersediaanbaranghargabeli v WHERE v.KodeBarang = @kodebarang AND COALESCE(v.KodeLokasi,'') = @kodelokasi", conn, tx)
                cmd.Parameters.AddWithValue("@kodebarang", kodeBarang)
                cmd.Parameters.AddWithValue("@kodelokasi", If(kodeLokasi, ""))
                Using rd As MySqlDataReader = cmd.ExecuteReader()
                    If rd.Read() Then
                        qtyStock = Convert.ToDecimal(rd("qty_stock"))
                        qtyLayer = Convert.ToDecimal(rd("qty_layer"))
                        hbStock = Convert.ToDecimal(rd("hb"))
                    End If
                End Using
            End Using
        Catch
            ' Any error reading the view returns False, so the caller's fallback insert is used
            ' rather than the repost failing.
            Return False
        End Try

        ' Only the uncovered part is created. Example: qty 10, view 7, open layers 0 gives 7, and
        ' the caller's loop handles the remaining 3 on its next pass. With view 4 and layers 4 the
        ' gap is 0 and False is returned.
        Dim qtyInit As Decimal = Math.Min(qty, qtyStock - qtyLayer)
        If qtyInit <= 0D Then Return False
        ' A positive hpp from the caller wins; otherwise the view's HB is the layer cost, which
        ' may be 0.
        Dim hppInit As Decimal = If(hpp > 0D, hpp, hbStock)

        Using cmd As New MySqlCommand("INSERT INTO trfifo_layer(tanggal_masuk, kodebarang, kodelokasi, source_type, source_no, source_detail_id, qty_awal, qty_sisa, hpp_unit, status_layer, created_at, created_by) VALUES(@tgl, @kodebarang, @kodelokasi, 'OPNAME-INIT', @kodeopname, @detid, @qty, @qty, @hpp, 'OPEN', NOW(), @usr)", conn, tx)
            cmd.Parameters.AddWithValue("@tgl", tanggal)
            cmd.Parameters.AddWithValue("@kodebarang", kodeBarang)
            cmd.Parameters.AddWithValue("@kodelokasi", If(kodeLokasi, ""))
            cmd.Parameters.AddWithValue("@kodeopname", kodeOpname)
            cmd.Parameters.AddWithValue("@detid", detId & "-INIT")
            cmd.Parameters.AddWithValue("@qty", qtyInit)
            cmd.Parameters.AddWithValue("@hpp", hppInit)
            cmd.Parameters.AddWithValue("@usr", userName)
            cmd.ExecuteNonQuery()
            ' The ByRef outputs let the caller consume this layer directly in the same loop pass
            ' without selecting it again.
            layerId = cmd.LastInsertedId
        End Using

        layerQty = qtyInit
        hppUnit = hppInit
        Return True
    End Function

#End Region

End Class
