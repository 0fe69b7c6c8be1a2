' Rebuilds the FIFO stock records of a purchase, and repairs the FIFO posting of a stock-count
' document (opname or hitung fisik) together with the documents dated on or after it that share an
' active item and location with it. Each repair method collects these dependents, sorted by date
' and then by a fixed type order. It rolls the dependents back newest-first, each in its own
' transaction, then rebuilds the start document, then reposts the dependents oldest-first, and
' refreshes stock balances once at the end. RebuildSinglePembelian runs entirely inside one
' transaction: it refuses when a layer has been drawn down, deletes the purchase's consumption,
' movement and layer rows, and reinserts one layer and one movement per detail line.
' GetPenjualanStatusLocal reads the closing flags that a sale rebuild is given, and
' IsJenisStockTambahLocal tests whether a stock-type text means an increase.
#Disable Warning BC42309
Imports MySql.Data.MySqlClient

Partial Public Class Form1
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    Private Sub RebuildSinglePembelian(conn As MySqlConnection, kodePi As String, userName As String)
        ' A blank code returns silently without opening a transaction, whereas the two repair
        ' methods below throw on a blank code.
        If String.IsNullOrWhiteSpace(kodePi) Then Exit Sub

        ' Declared outside the Try so that Catch and Finally can reach it; if BeginTransaction
        ' itself fails it stays Nothing, and both blocks skip it.
        Dim trans As MySqlTransaction = Nothing
        Try
            trans = conn.BeginTransaction()

            ' The DLT soft-delete columns are detected at run time; when a column is absent, its
            ' filter fragment below is an empty string, so the same queries run on schemas with or
            ' without it.
            Dim headerHasDlt As Boolean = TableHasColumnLocal(conn, "trpiheader", "DLT", trans)
            Dim detailHasDlt As Boolean = TableHasColumnLocal(conn, "trpidetail", "DLT", trans)

            Dim headerDltWhere As String = If(headerHasDlt, " AND COALESCE(DLT,'0')='0'", "")
            Dim headerDltWhereAlias As String = If(headerHasDlt, " AND COALESCE(h.DLT,'0')='0'", "")
            Dim detailDltWhereAlias As String = If(detailHasDlt, " AND COALESCE(d.DLT,'0')='0'", "")

            ' The purchase header must exist and not be soft-deleted; the thrown exception reaches
            ' the Catch, which rolls back and rethrows it to the caller.
            Using cmd As New MySqlCommand("SELECT COUNT(1) FROM trpiheader WHERE kodepi=@kodepi" & headerDltWhere, conn, trans)
                cmd.Parameters.AddWithValue("@kodepi", kodePi)
                Dim cnt As Integer = Convert.ToInt32(cmd.ExecuteScalar())
                If cnt <= 0 Then
                    Throw New Exception("Dokumen pembelian tidak ditemukan / sudah dihapus")
                End If
            End Using

            ' Any layer of this purchase with qty_sisa below qty_awal has already been drawn by a
            ' later document, for example qty_awal 10 and qty_sisa 7; the method then refuses
            ' rather than delete and recreate that layer.
            Using cmdUsed As New MySqlCommand("SELECT 1 FROM trfifo_layer WHERE source_type='PEMBELIAN' AND source_no=@kodepi AND qty_sisa < qty_awal LIMIT 1", conn, trans)
                cmdUsed.Parameters.AddWithValue("@kodepi", kodePi)
                Dim usedMark = cmdUsed.ExecuteScalar()
                If usedMark IsNot Nothing Then
                    Throw New Exception("Layer pembelian sudah terpakai, tidak bisa rebuild otomatis")
                End If
            End Using

            ' Consumption rows are deleted before the layers they join to, because this DELETE
            ' finds its rows through trfifo_layer and would match nothing once the layers are
            ' gone.
            Using cmdDelCons As New MySqlCommand("DELETE c FROM trfifo_consumption c INNER JOIN trfifo_layer l ON l.layer_id = c.layer_id WHERE l.source_type='PEMBELIAN' AND l.source_no=@kodepi", conn, trans)
                cmdDelCons.Parameters.AddWithValue("@kodepi", kodePi)
                cmdDelCons.ExecuteNonQuery()
            End Using

            ' The purchase's old movements are removed so that the inserts in the loop below do
            ' not stack a second set on top of them.
            Using cmdDelMv As New MySqlCommand("DELETE FROM trstock_movement WHERE transaksi_type='PEMBELIAN' AND transaksi_no=@kodepi", conn, trans)
                cmdDelMv.Parameters.AddWithValue("@kodepi", kodePi)
                cmdDelMv.ExecuteNonQuery()
            End Using

            Using cmdDelLayer As New MySqlCommand("DELETE FROM trfifo_layer WHERE source_type='PEMBELIAN' AND source_no=@kodepi", conn, trans)
                cmdDelLayer.Parameters.AddWithValue("@kodepi", kodePi)
                cmdDelLayer.ExecuteNonQuery()
            End Using

            Dim dtDet As New DataTable()
            ' The header is joined to supply metodeppn for every line; the COALESCE defaults turn
            ' nulls into 0, 'N', '' or 'TANPA PPN', and ID is cast to text for use as
            ' source_detail_id.
            Using cmd As New MySqlCommand("SELECT CAST(d.ID AS CHAR) AS ID, d.kodebarang, COALESCE(d.kodelokasi,'') AS kodelokasi, COALESCE(d.qty,0) AS qty, COALESCE(d.konversi,0) AS konversi, COALESCE(d.hargatotal,0) AS hargatotal, COALESCE(d.pajakdetail,0) AS pajakdetail, COALESCE(d.PPN,'N') AS PPN, COALESCE(h.metodeppn,'TANPA PPN') AS metodeppn FROM trpidetail d JOIN trpiheader h ON h.kodepi=d.kodepi WHERE d.kodepi=@kodepi" & headerDltWhereAlias & detailDltWhereAlias, conn, trans)
                cmd.Parameters.AddWithValue("@kodepi", kodePi)
                Using da As New MySqlDataAdapter(cmd)
                    da.Fill(dtDet)
                End Using
            End Using

            For Each rw As DataRow In dtDet.Rows
                Dim detId As String = Convert.ToString(rw("ID"))
                Dim kodeBarang As String = Convert.ToString(rw("kodebarang"))
                Dim kodeLokasi As String = Convert.ToString(rw("kodelokasi"))
                ' The quantity is converted to base units, e.g. qty 3 with konversi 12 gives 36. A
                ' null konversi becomes 0, so qtyBase is 0 and the line is skipped, which also
                ' keeps the division below from dividing by zero.
                Dim qtyBase As Decimal = Convert.ToDecimal(rw("qty")) * Convert.ToDecimal(rw("konversi"))
                If qtyBase <= 0 Then Continue For

                Dim hargaTotal As Decimal = Convert.ToDecimal(rw("hargatotal"))
                Dim pajakDetail As Decimal = Convert.ToDecimal(rw("pajakdetail"))
                Dim ppnDetail As String = Convert.ToString(rw("PPN"))
                ' The header's PPN method is normalized before the comparison; tax is stripped
                ' only when it is INCLUSIVE and this line's PPN flag is anything other than "N".
                Dim metodePpn As String = Koneksi.NormalizeMetodePpn(Convert.ToString(rw("metodeppn")), -1D)
                ' Under inclusive PPN the line total contains the tax, so the cost is net of it:
                ' hargatotal 111000 with pajakdetail 11000 leaves 100000.
                If metodePpn = "INCLUSIVE" AndAlso ppnDetail <> "N" Then
                    hargaTotal -= pajakDetail
                End If
                ' Cost per base unit, e.g. 100000 / 36 ≈ 2777.78; it becomes the layer's hpp_unit.
                Dim hppUnit As Decimal = hargaTotal / qtyBase

                ' Each line becomes one OPEN layer with qty_sisa equal to qty_awal; this is the
                ' state the drawn-down check above looks for on the next rebuild.
                Using cmdLayer As New MySqlCommand("INSERT INTO trfifo_layer(tanggal_masuk, kodebarang, kodelokasi, source_type, source_no, source_detail_id, qty_awal, qty_sisa, hpp_unit, status_layer, created_at, created_by) VALUES(NOW(), @kodebarang, @kodelokasi, 'PEMBELIAN', @kodepi, @detid, @qtybase, @qtybase, @hpp, 'OPEN', NOW(), @usr)", conn, trans)
                    cmdLayer.Parameters.AddWithValue("@kodebarang", kodeBarang)
                    cmdLayer.Parameters.AddWithValue("@kodelokasi", kodeLokasi)
                    cmdLayer.Parameters.AddWithValue("@kodepi", kodePi)
                    cmdLayer.Parameters.AddWithValue("@detid", detId)
                    cmdLayer.Parameters.AddWithValue("@qtybase", qtyBase)
                    cmdLayer.Parameters.AddWithValue("@hpp", hppUnit)
                    cmdLayer.Parameters.AddWithValue("@usr", userName)
                    cmdLayer.ExecuteNonQuery()
                End Using

                Using cmdMove As New MySqlCommand("INSERT INTO trstock_movement(tanggal, transaksi_type, transaksi_no, ref_detail_id, kodebarang, kodelokasi, qty_in, qty_out, nilai_in, nilai_out, created_at, created_by) VALUES(NOW(), 'PEMBELIAN', @kodepi, @detid, @kodebarang, @kodelokasi, @qtyin, 0, @nilaiin, 0, NOW(), @usr)", conn, trans)
                    cmdMove.Parameters.AddWithValue("@kodepi", kodePi)
                    cmdMove.Parameters.AddWithValue("@detid", detId)
                    cmdMove.Parameters.AddWithValue("@kodebarang", kodeBarang)
                    cmdMove.Parameters.AddWithValue("@kodelokasi", kodeLokasi)
                    cmdMove.Parameters.AddWithValue("@qtyin", qtyBase)
                    ' The movement value is recomputed from the unit cost rather than taken from
                    ' hargaTotal, so it matches the layer's quantity times hpp_unit.
                    cmdMove.Parameters.AddWithValue("@nilaiin", qtyBase * hppUnit)
                    cmdMove.Parameters.AddWithValue("@usr", userName)
                    cmdMove.ExecuteNonQuery()
                End Using
            Next

            ' Purchase discounts are applied after every layer exists and before the commit, so a
            ' failure there rolls back the deletes and inserts together.
            ApplyDiskonPembelianToFifoLayerLocal(conn, kodePi, userName, trans)
            trans.Commit()
        Catch
            ' A failure during the rollback is swallowed so that the bare Throw below rethrows the
            ' original exception rather than the rollback error.
            Try
                If trans IsNot Nothing Then trans.Rollback()
            Catch
            End Try
            Throw
        Finally
            Try
                ' Disposal errors are swallowed so that they cannot replace an exception already
                ' propagating from the Catch.
                If trans IsNot Nothing Then trans.Dispose()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Opens its own connection and returns a short summary text; it throws when the code is blank
    ''' or the opname header is missing, and any exception from a rollback or rebuild step
    ''' propagates.
    ''' </summary>
    Public Function RepairRepostOpnameWithDependents(kodeOpname As String) As String
        If String.IsNullOrWhiteSpace(kodeOpname) Then
            Throw New Exception("Kode opname tidak valid.")
        End If

        Dim sb As New System.Text.StringBuilder()
        ' KODE's caption, trimmed, is recorded as the acting user; a blank caption falls back to
        ' SYSTEM.
        Dim usr As String = If(String.IsNullOrWhiteSpace(KODE.Caption), "SYSTEM", KODE.Caption.Trim())

        Using conn As New MySqlConnection(Koneksi.konek)
            conn.Open()

            Dim tglStart As DateTime = DateTime.MinValue
            ' The opname's date is the cutoff: only documents dated on or after it are gathered as
            ' dependents.
            Using cmdGetTgl As New MySqlCommand("SELECT tanggal FROM tropnameheader WHERE kodeopname=@kodeopname LIMIT 1", conn)
                cmdGetTgl.Parameters.AddWithValue("@kodeopname", kodeOpname)
                Dim objTgl = cmdGetTgl.ExecuteScalar()
                If objTgl Is Nothing OrElse IsDBNull(objTgl) Then
                    Throw New Exception("Dokumen opname tidak ditemukan / sudah dihapus")
                End If
                tglStart = Convert.ToDateTime(objTgl)
            End Using

            Dim dt As New DataTable()
            ' Each branch lists documents of one type that share at least one active item and
            ' location pair with the opname's active details; null locations compare as ''. GROUP
            ' BY collapses several matching lines to one row per document. urutan fixes the order
            ' within a date: opname 1, hitung fisik 2, retur jual 3, penjualan 4, retur beli 5.
            ' The opname itself is excluded by kodeopname<>@kodeopname.
            Dim sql As String =
            "SELECT x.tipe, x.kode, x.tanggalfaktur, x.urutan FROM (" &
            " SELECT 'OPNAME' AS tipe, h.kodeopname AS kode, h.tanggal AS tanggalfaktur, 1 AS urutan " &
            " FROM tropnameheader h INNER JOIN tropnamedetail d ON d.kodeopname=h.kodeopname " &
            " WHERE h.kodeopname<>@kodeopname AND h.tanggal>=@tglstart AND COALESCE(d.DLT,'0')='0' " &
            " AND EXISTS (SELECT 1 FROM tropnamedetail s WHERE s.kodeopname=@kodeopname AND COALESCE(s.DLT,'0')='0' AND s.kodebarang=d.kodebarang AND COALESCE(s.kodelokasi,'')=COALESCE(d.kodelokasi,''))" &
            " GROUP BY h.kodeopname,h.tanggal " &
            " UNION ALL " &
            " SELECT 'HITUNG_FISIK' AS tipe, h.kodehf AS kode, h.tanggal AS tanggalfaktur, 2 AS urutan " &
            " FROM trhitungfisikheader h INNER JOIN trhitungfisikdetail d ON d.kodehf=h.kodehf " &
            " WHERE h.kodehf<>'' AND h.tanggal>=@tglstart AND COALESCE(h.DLT,'0')='0' AND COALESCE(d.DLT,'0')='0'" &
            " AND EXISTS (SELECT 1 FROM tropnamedetail s WHERE s.kodeopname=@kodeopname AND COALESCE(s.DLT,'0')='0' AND s.kodebarang=d.kodebarang AND COALESCE(s.kodelokasi,'')=COALESCE(d.kodelokasi,''))" &
            " GROUP BY h.kodehf,h.tanggal " &
            " UNION ALL " &
            " SELECT 'RETUR_JUAL' AS tipe, h.kodesr AS kode, h.tanggalfaktur AS tanggalfaktur, 3 AS urutan " &
            " FROM trsrheader h INNER JOIN trsrdetail d ON d.kodesr=h.kodesr " &
            " WHERE h.tanggalfaktur>=@tglstart AND COALESCE(h.DLT,'0')='0' AND COALESCE(d.DLT,'0')='0'" &
            " AND EXISTS (SELECT 1 FROM tropnamedetail s WHERE s.kodeopname=@kodeopname AND COALESCE(s.DLT,'0')='0' AND s.kodebarang=d.kodebarang AND COALESCE(s.kodelokasi,'')=COALESCE(d.kodelokasi,''))" &
            " GROUP BY h.kodesr,h.tanggalfaktur " &
            " UNION ALL " &
            " SELECT 'PENJUALAN' AS tipe, h.kodesi AS kode, h.tanggalfaktur AS tanggalfaktur, 4 AS urutan " &
            " FROM trsiheader h INNER JOIN trsidetail d ON d.kodesi=h.kodesi " &
            " WHERE h.tanggalfaktur>=@tglstart AND COALESCE(h.DLT,'0')='0' AND COALESCE(d.DLT,'0')='0'" &
            " AND EXISTS (SELECT 1 FROM tropnamedetail s WHERE s.kodeopname=@kodeopname AND COALESCE(s.DLT,'0')='0' AND s.kodebarang=d.kodebarang AND COALESCE(s.kodelokasi,'')=COALESCE(d.kodelokasi,''))" &
            " GROUP BY h.kodesi,h.tanggalfaktur " &
            " UNION ALL " &
            " SELECT 'RETUR_BELI' AS tipe, h.kodepr AS kode, h.tanggalfaktur AS tanggalfaktur, 5 AS urutan " &
            " FROM trprheader h INNER JOIN trprdetail d ON d.kodepr=h.kodepr " &
            " WHERE h.tanggalfaktur>=@tglstart AND COALESCE(d.DLT,'0')='0'" &
            " AND EXISTS (SELECT 1 FROM tropnamedetail s WHERE s.kodeopname=@kodeopname AND COALESCE(s.DLT,'0')='0' AND s.kodebarang=d.kodebarang AND COALESCE(s.kodelokasi,'')=COALESCE(d.kodelokasi,''))" &
            " GROUP BY h.kodepr,h.tanggalfaktur " &
            ") x ORDER BY x.tanggalfaktur, x.urutan, x.kode"

            Using cmd As New MySqlCommand(sql, conn)
                cmd.Parameters.AddWithValue("@kodeopname", kodeOpname)
                cmd.Parameters.AddWithValue("@tglstart", tglStart)
                Using da As New MySqlDataAdapter(cmd)
                    da.Fill(dt)
                End Using
            End Using

            ' AppendDirectConsumerDocs receives the table, the opname code and its type labels,
            ' and may add rows to dt. The table is therefore re-sorted afterwards, using the same
            ' key as the SQL ORDER BY.
            AppendDirectConsumerDocs(conn, dt, kodeOpname, "OPNAME", "OPNAME-INIT")
            If dt.Rows.Count > 0 Then
                dt.DefaultView.Sort = "tanggalfaktur, urutan, kode"
            End If
            ' ToTable materializes the sorted view so that the index loops below follow that
            ' order; when no Sort was set, the view keeps the rows as they are.
            If Not dt.DefaultView Is Nothing Then dt = dt.DefaultView.ToTable()

            ' Rollback runs newest-first so that later documents are undone before the earlier
            ' ones they drew from. For example, with sorted rows [OPNAME A on day 1, PENJUALAN B
            ' on day 2], B is rolled back before A.
            For i As Integer = dt.Rows.Count - 1 To 0 Step -1
                Dim tipe As String = Convert.ToString(dt.Rows(i)("tipe")).Trim().ToUpperInvariant()
                Dim kode As String = Convert.ToString(dt.Rows(i)("kode")).Trim()
                If kode = "" Then Continue For

                ' Each document's rollback commits on its own. If one throws, the Using disposes
                ' its uncommitted transaction, which undoes only that document, while documents
                ' already rolled back stay rolled back.
                Using trRb = conn.BeginTransaction()
                    ' A tipe outside these five cases simply commits an empty transaction.
                    Select Case tipe
                        Case "PENJUALAN"
                            RollbackFifoPenjualanLocal(conn, kode, usr, trRb)
                        Case "RETUR_BELI"
                            RollbackFifoReturBeliLocal(conn, kode, usr, trRb)
                        Case "RETUR_JUAL"
                            RollbackFifoReturJualLocal(conn, kode, usr, trRb, Nothing)
                        Case "OPNAME"
                            RollbackFifoOpnameLocal(conn, kode, usr, trRb, Nothing)
                        Case "HITUNG_FISIK"
                            RollbackFifoHitungFisikLocal(conn, kode, usr, trRb, Nothing)
                    End Select
                    trRb.Commit()
                End Using
            Next

            ' The start opname is rebuilt after all dependents are rolled back and before any of
            ' them is reposted, so the reposting runs against its rebuilt layers.
            RebuildSingleOpname(conn, kodeOpname, usr)

            ' Reposting walks the same sorted list oldest-first, the reverse of the rollback loop.
            For i As Integer = 0 To dt.Rows.Count - 1
                Dim tipe As String = Convert.ToString(dt.Rows(i)("tipe")).Trim().ToUpperInvariant()
                Dim kode As String = Convert.ToString(dt.Rows(i)("kode")).Trim()
                If kode = "" Then Continue For

                Select Case tipe
                    Case "PENJUALAN"
                        ' The sale's tutup and tutuphpp flags are read before the rebuild and
                        ' passed to it as its last two arguments.
                        Dim info = GetPenjualanStatusLocal(conn, kode)
                        RebuildSinglePenjualan(conn, kode, usr, info.Item1, info.Item2)
                    Case "RETUR_BELI"
                        RebuildSingleReturBeli(conn, kode, usr)
                    Case "RETUR_JUAL"
                        RebuildSingleReturJual(conn, kode, usr)
                    Case "OPNAME"
                        RebuildSingleOpname(conn, kode, usr)
                    Case "HITUNG_FISIK"
                        RebuildSingleHitungFisik(conn, kode, usr)
                End Select
            Next

            ' Stock balances are refreshed once, after every document has been reposted, rather
            ' than once per document.
            RefreshMsstokSaldoFifoAll(conn)

            sb.AppendLine("Repair repost FIFO opname selesai.")
            sb.AppendLine("Kode Opname : " & kodeOpname)
            ' The count is the number of rows in the sorted list, including any row skipped for an
            ' empty kode.
            sb.AppendLine("Dokumen turunan diproses : " & dt.Rows.Count.ToString("N0"))
        End Using

        Return sb.ToString().Trim()
    End Function
    ''' <summary>
    ''' Follows the same collect, roll back, rebuild, repost and refresh sequence as the opname
    ''' repair, keyed on a hitung fisik document and its active details.
    ''' </summary>
    Public Function RepairRepostHitungFisikWithDependents(kodeHf As String) As String
        If String.IsNullOrWhiteSpace(kodeHf) Then
            Throw New Exception("Kode hitung fisik tidak valid.")
        End If

        Dim sb As New System.Text.StringBuilder()
        Dim usr As String = If(String.IsNullOrWhiteSpace(KODE.Caption), "SYSTEM", KODE.Caption.Trim())

        Using conn As New MySqlConnection(Koneksi.konek)
            conn.Open()

            Dim tglStart As DateTime = DateTime.MinValue
            ' Unlike the opname lookup, this date query also requires the header itself to be
            ' active, so a soft-deleted hitung fisik is reported as not found.
            Using cmdGetTgl As New MySqlCommand("SELECT tanggal FROM trhitungfisikheader WHERE kodehf=@kodehf AND COALESCE(DLT,'0')='0' LIMIT 1", conn)
                cmdGetTgl.Parameters.AddWithValue("@kodehf", kodeHf)
                Dim objTgl = cmdGetTgl.ExecuteScalar()
                If objTgl Is Nothing OrElse IsDBNull(objTgl) Then
                    Throw New Exception("Dokumen hitung fisik tidak ditemukan / sudah dihapus")
                End If
                tglStart = Convert.ToDateTime(objTgl)
            End Using

            Dim dt As New DataTable()
            ' The branches match the opname repair, but the EXISTS tests use trhitungfisikdetail;
            ' it is the hitung fisik branch that excludes the start document, while every matching
            ' opname is kept.
            Dim sql As String =
            "SELECT x.tipe, x.kode, x.tanggalfaktur, x.urutan FROM (" &
            " SELECT 'OPNAME' AS tipe, h.kodeopname AS kode, h.tanggal AS tanggalfaktur, 1 AS urutan " &
            " FROM tropnameheader h INNER JOIN tropnamedetail d ON d.kodeopname=h.kodeopname " &
            " WHERE h.tanggal>=@tglstart AND COALESCE(d.DLT,'0')='0' " &
            " AND EXISTS (SELECT 1 FROM trhitungfisikdetail s WHERE s.kodehf=@kodehf AND COALESCE(s.DLT,'0')='0' AND s.kodebarang=d.kodebarang AND COALESCE(s.kodelokasi,'')=COALESCE(d.kodelokasi,''))" &
            " GROUP BY h.kodeopname,h.tanggal " &
            " UNION ALL " &
            " SELECT 'HITUNG_FISIK' AS tipe, h.kodehf AS kode, h.tanggal AS tanggalfaktur, 2 AS urutan " &
            " FROM trhitungfisikheader h INNER JOIN trhitungfisikdetail d ON d.kodehf=h.kodehf " &
            " WHERE h.kodehf<>@kodehf AND h.tanggal>=@tglstart AND COALESCE(h.DLT,'0')='0' AND COALESCE(d.DLT,'0')='0'" &
            " AND EXISTS (SELECT 1 FROM trhitungfisikdetail s WHERE s.kodehf=@kodehf AND COALESCE(s.DLT,'0')='0' AND s.kodebarang=d.kodebarang AND COALESCE(s.kodelokasi,'')=COALESCE(d.kodelokasi,''))" &
            " GROUP BY h.kodehf,h.tanggal " &
            " UNION ALL " &
            " SELECT 'RETUR_JUAL' AS tipe, h.kodesr AS kode, h.tanggalfaktur AS tanggalfaktur, 3 AS urutan " &
            " FROM trsrheader h INNER JOIN trsrdetail d ON d.kodesr=h.kodesr " &
            " WHERE h.tanggalfaktur>=@tglstart AND COALESCE(h.DLT,'0')='0' AND COALESCE(d.DLT,'0')='0'" &
            " AND EXISTS (SELECT 1 FROM trhitungfisikdetail s WHERE s.kodehf=@kodehf AND COALESCE(s.DLT,'0')='0' AND s.kodebarang=d.kodebarang AND COALESCE(s.kodelokasi,'')=COALESCE(d.kodelokasi,''))" &
            " GROUP BY h.kodesr,h.tanggalfaktur " &
            " UNION ALL " &
            " SELECT 'PENJUALAN' AS tipe, h.kodesi AS kode, h.tanggalfaktur AS tanggalfaktur, 4 AS urutan " &
            " FROM trsiheader h INNER JOIN trsidetail d ON d.kodesi=h.kodesi " &
            " WHERE h.tanggalfaktur>=@tglstart AND COALESCE(h.DLT,'0')='0' AND COALESCE(d.DLT,'0')='0'" &
            " AND EXISTS (SELECT 1 FROM trhitungfisikdetail s WHERE s.kodehf=@kodehf AND COALESCE(s.DLT,'0')='0' AND s.kodebarang=d.kodebarang AND COALESCE(s.kodelokasi,'')=COALESCE(d.kodelokasi,''))" &
            " GROUP BY h.kodesi,h.tanggalfaktur " &
            " UNION ALL " &
            " SELECT 'RETUR_BELI' AS tipe, h.kodepr AS kode, h.tanggalfaktur AS tanggalfaktur, 5 AS urutan " &
            " FROM trprheader h INNER JOIN trprdetail d ON d.kodepr=h.kodepr " &
            " WHERE h.tanggalfaktur>=@tglstart AND COALESCE(d.DLT,'0')='0'" &
            " AND EXISTS (SELECT 1 FROM trhitungfisikdetail s WHERE s.kodehf=@kodehf AND COALESCE(s.DLT,'0')='0' AND s.kodebarang=d.kodebarang AND COALESCE(s.kodelokasi,'')=COALESCE(d.kodelokasi,''))" &
            " GROUP BY h.kodepr,h.tanggalfaktur " &
            ") x ORDER BY x.tanggalfaktur, x.urutan, x.kode"

            Using cmd As New MySqlCommand(sql, conn)
                cmd.Parameters.AddWithValue("@kodehf", kodeHf)
                cmd.Parameters.AddWithValue("@tglstart", tglStart)
                Using da As New MySqlDataAdapter(cmd)
                    da.Fill(dt)
                End Using
            End Using

            ' Three spellings of the hitung fisik type, plus an init label, are passed where the
            ' opname repair passes one label and an init label.
            AppendDirectConsumerDocs(conn, dt, kodeHf, "HITUNG_FISIK", "HITUNGFISIK", "HITUNG FISIK", "HITUNG_FISIK-INIT")
            If dt.Rows.Count > 0 Then
                dt.DefaultView.Sort = "tanggalfaktur, urutan, kode"
            End If
            If Not dt.DefaultView Is Nothing Then dt = dt.DefaultView.ToTable()

            ' Newest-first rollback, each document in its own transaction, exactly as in the
            ' opname repair.
            For i As Integer = dt.Rows.Count - 1 To 0 Step -1
                Dim tipe As String = Convert.ToString(dt.Rows(i)("tipe")).Trim().ToUpperInvariant()
                Dim kode As String = Convert.ToString(dt.Rows(i)("kode")).Trim()
                If kode = "" Then Continue For

                Using trRb = conn.BeginTransaction()
                    Select Case tipe
                        Case "PENJUALAN"
                            RollbackFifoPenjualanLocal(conn, kode, usr, trRb)
                        Case "RETUR_BELI"
                            RollbackFifoReturBeliLocal(conn, kode, usr, trRb)
                        Case "RETUR_JUAL"
                            RollbackFifoReturJualLocal(conn, kode, usr, trRb, Nothing)
                        Case "OPNAME"
                            RollbackFifoOpnameLocal(conn, kode, usr, trRb, Nothing)
                        Case "HITUNG_FISIK"
                            RollbackFifoHitungFisikLocal(conn, kode, usr, trRb, Nothing)
                    End Select
                    trRb.Commit()
                End Using
            Next

            ' The start document is rebuilt between the rollback loop and the repost loop, for the
            ' same reason as RebuildSingleOpname above.
            RebuildSingleHitungFisik(conn, kodeHf, usr)

            ' Dependents are reposted oldest-first; a sale again gets its closing flags read just
            ' before its rebuild.
            For i As Integer = 0 To dt.Rows.Count - 1
                Dim tipe As String = Convert.ToString(dt.Rows(i)("tipe")).Trim().ToUpperInvariant()
                Dim kode As String = Convert.ToString(dt.Rows(i)("kode")).Trim()
                If kode = "" Then Continue For

                Select Case tipe
                    Case "PENJUALAN"
                        Dim info = GetPenjualanStatusLocal(conn, kode)
                        RebuildSinglePenjualan(conn, kode, usr, info.Item1, info.Item2)
                    Case "RETUR_BELI"
                        RebuildSingleReturBeli(conn, kode, usr)
                    Case "RETUR_JUAL"
                        RebuildSingleReturJual(conn, kode, usr)
                    Case "OPNAME"
                        RebuildSingleOpname(conn, kode, usr)
                    Case "HITUNG_FISIK"
                        RebuildSingleHitungFisik(conn, kode, usr)
                End Select
            Next

            ' A single balance refresh covers every item touched by the rebuilds above.
            RefreshMsstokSaldoFifoAll(conn)

            sb.AppendLine("Repair repost FIFO hitung fisik selesai.")
            sb.AppendLine("Kode HF : " & kodeHf)
            sb.AppendLine("Dokumen turunan diproses : " & dt.Rows.Count.ToString("N0"))
        End Using

        Return sb.ToString().Trim()
    End Function


    Private Function IsJenisStockTambahLocal(jenisStock As String) As Boolean
        ' Nothing is treated as an empty string, so a null jenisStock returns False instead of
        ' throwing.
        Dim s = (If(jenisStock, "")).Trim().ToUpperInvariant()
        If s = "+" Then Return True
        ' Any text containing TAMBAH counts as an increase, e.g. "PENAMBAHAN"; "-", an empty
        ' string or any other text returns False.
        If s.IndexOf("TAMBAH", StringComparison.OrdinalIgnoreCase) >= 0 Then Return True
        Return False
    End Function

    ''' <summary>
    ''' The closing flags of one sale as RebuildSinglePenjualan takes them back: Item1 the header's
    ''' tutup, Item2 "1" when any active detail has tutuphpp set ("0" when the column is absent).
    ''' </summary>
    Private Function GetPenjualanStatusLocal(conn As MySqlConnection, kodeSi As String) As Tuple(Of String, String)
        ' These defaults of "0" are returned unchanged when no header row matches kodeSi.
        Dim tutupHeader As String = "0"
        Dim tutupHpp As String = "0"
        ' The column checks pass Nothing as the transaction, since the repair loops call this
        ' between transactions rather than inside one.
        Dim hasTutupHpp As Boolean = TableHasColumnLocal(conn, "trsidetail", "tutuphpp", Nothing)
        Dim detailDlt As String = If(TableHasColumnLocal(conn, "trsidetail", "DLT", Nothing), " AND COALESCE(d.DLT,'0')='0'", "")

        Using cmd As New MySqlCommand(
            "SELECT COALESCE(h.tutup,'0') AS tutupHeader" &
            If(hasTutupHpp, ", COALESCE((SELECT CASE WHEN MAX(COALESCE(d.tutuphpp,0)) > 0 THEN '1' ELSE '0' END FROM trsidetail d WHERE d.kodesi = h.kodesi" & detailDlt & "), '0') AS tutupHpp", ", '0' AS tutupHpp") &
            " FROM trsiheader h WHERE h.kodesi = @kodesi LIMIT 1", conn)
            cmd.Parameters.AddWithValue("@kodesi", kodeSi)
            Using rd As MySqlDataReader = cmd.ExecuteReader()
                ' With LIMIT 1, at most one header row is read, and a missing row leaves both
                ' flags at their defaults.
                If rd.Read() Then
                    tutupHeader = Convert.ToString(rd("tutupHeader"))
                    tutupHpp = Convert.ToString(rd("tutupHpp"))
                End If
            End Using
        End Using

        Return Tuple.Create(tutupHeader, tutupHpp)
    End Function

End Class
#Enable Warning BC42309
