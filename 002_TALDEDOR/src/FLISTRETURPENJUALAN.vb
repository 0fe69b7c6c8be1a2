' Lists the sales return documents for the month in CBOBULAN and the year in TXTTAHUN. Each row
' gets a FIFO status from comparing the detail quantity with the FIFO layer and stock movement
' quantities, and the user can add, edit, delete, print and repost FIFO. A repost runs these steps
' in order: an existence check, filling missing hbkonversi, rolling back the old FIFO rows, the
' stored procedure (or a manual posting when it fails or does not balance), then a final
' hbkonversi sync and a reload. Most database helpers use the shared Koneksi.sqlConnection and
' expect the caller to have opened it with Koneksi.bukaDB and to close it with Koneksi.TutupDB.
' Probes of information_schema decide whether the DLT and keterangan parts are added to the SQL.
' bulan() must set int_bulan before data_record and CEKTUTUPBUKU build their queries.
Imports MySql.Data.MySqlClient

Public Class FLISTRETURPENJUALAN
    ''' <summary>
    ''' Any non-empty status other than KREDIT (trimmed, case-insensitive) counts as paid without a
    ''' query, so " lunas " becomes "LUNAS" and returns True. A null, empty or KREDIT status falls
    ''' through to trshdetail, where a matching row means the return has already been used in a
    ''' payment. The shared connection must already be open.
    ''' </summary>
    Private Function ReturPenjualanSudahDibayar(kodeSr As String, statusPotong As String) As Boolean
        Dim statusUpper As String = If(statusPotong, "").Trim().ToUpperInvariant()
        If statusUpper <> "" AndAlso statusUpper <> "KREDIT" Then
            Return True
        End If

        Try
            ' Only rows not soft-deleted through dlt count. A row matches when kodesi equals the
            ' return code and either its status is RETUR or its kodesi starts with SR, so for
            ' codes starting with SR the status test has no effect.
            Using cmd As New MySqlCommand("SELECT COUNT(*) FROM trshdetail WHERE kodesi = @kodesr AND IFNULL(dlt,'0')='0' AND (UPPER(IFNULL(status,''))='RETUR' OR LEFT(IFNULL(kodesi,''),2)='SR')", Koneksi.sqlConnection)
                cmd.Parameters.AddWithValue("@kodesr", kodeSr)
                Return Convert.ToInt32(cmd.ExecuteScalar()) > 0
            End Using
        Catch
            ' If the first query throws, for example because dlt or status is missing, a bare
            ' count on kodesi alone is tried. If that also throws, execution reaches the final
            ' Return False.
            Try
                Using cmd2 As New MySqlCommand("SELECT COUNT(*) FROM trshdetail WHERE kodesi = @kodesr", Koneksi.sqlConnection)
                    cmd2.Parameters.AddWithValue("@kodesr", kodeSr)
                    Return Convert.ToInt32(cmd2.ExecuteScalar()) > 0
                End Using
            Catch
            End Try
        End Try

        ' Reached only when both queries threw, so edit and delete are not blocked by a failed
        ' lookup.
        Return False
    End Function

    ''' <summary>
    ''' Checks for the column in the current database. A null result or any error reads as absent,
    ''' and data_record then selects an empty string as Keterangan.
    ''' </summary>
    Private Function HeaderHasKeteranganColumn() As Boolean
        Try
            Using cmd As New MySqlCommand("SELECT COUNT(*) FROM information_schema.columns WHERE table_schema = DATABASE() AND table_name = 'trsrheader' AND column_name = 'keterangan'", Koneksi.sqlConnection)
                Dim result = cmd.ExecuteScalar()
                If result Is Nothing OrElse IsDBNull(result) Then
                    Return False
                End If
                Return Convert.ToInt32(result) > 0
            End Using
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Used to decide whether the soft-delete filters on DLT are appended to other queries. Any
    ''' error or null count returns False, so no filter is added.
    ''' </summary>
    Private Function TableHasColumn(tableName As String, columnName As String) As Boolean
        Try
            Using cmd As New MySqlCommand("SELECT COUNT(*) FROM information_schema.columns WHERE table_schema = DATABASE() AND table_name = @tbl AND column_name = @col", Koneksi.sqlConnection)
                cmd.Parameters.AddWithValue("@tbl", tableName)
                cmd.Parameters.AddWithValue("@col", columnName)
                Dim result = cmd.ExecuteScalar()
                If result Is Nothing OrElse IsDBNull(result) Then
                    Return False
                End If
                Return Convert.ToInt32(result) > 0
            End Using
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Passes the shared connection and Nothing as the second argument to Koneksi's lookup in the
    ''' customer's sales history. Callers treat a result of zero or less as "not found".
    ''' </summary>
    Private Function ResolveHbKonversiDariRiwayatPelanggan(kodePelanggan As String, kodeBarang As String, kodeLokasi As String, satuan As String, hargaSatuan As Decimal) As Decimal
        Return Koneksi.ResolveHbKonversiPelangganFromPenjualanHistory(Koneksi.sqlConnection, Nothing, kodePelanggan, kodeBarang, kodeLokasi, satuan, hargaSatuan)
    End Function

    ''' <summary>
    ''' The IN list holds only kodesr, so the result is "kodesr" whether or not the column is found
    ''' or the query fails. Callers concatenate this value straight into their SQL as the detail key
    ''' column.
    ''' </summary>
    Private Function GetKolomKunciDetailRetur() As String
        Dim kolomKunci As String = "kodesr"

        Try
            Using cmd As New MySqlCommand("SELECT column_name FROM information_schema.columns WHERE table_schema = DATABASE() AND table_name = 'trsrdetail' AND column_name IN ('kodesr') LIMIT 1", Koneksi.sqlConnection)
                Dim kolom = cmd.ExecuteScalar()
                If kolom IsNot Nothing AndAlso Not IsDBNull(kolom) Then
                    kolomKunci = Convert.ToString(kolom)
                End If
            End Using
        Catch
        End Try

        Return kolomKunci
    End Function
    ''' <summary>
    ''' Fills hbkonversi on the return's detail lines in passes, each touching only lines still at
    ''' zero or less: FIFO layer value per qty, then stock movement value per qty, then the
    ''' customer's sales history. It returns an empty string when the code is blank or every line is
    ''' resolved. Otherwise it returns a message listing the unresolved lines, which the caller
    ''' raises as an error. The updates run outside any transaction here.
    ''' </summary>
    Private Function NormalizeHbKonversiReturPenjualan(kodesr As String) As String
        If String.IsNullOrWhiteSpace(kodesr) Then Return ""

        ' The alias d is part of the filter, so it can only be appended to queries that name
        ' trsrdetail as d.
        Dim fallbackFilterSql As String = If(TableHasColumn("trsrdetail", "DLT"), " AND COALESCE(d.DLT,'0')='0'", "")

        ' Layer pass: sums qty_awal*hpp_unit per source_detail_id for this return and joins on the
        ' text form of the detail ID. A positive hbkonversi is kept, qty ≤ 0 gives 0, and
        ' otherwise value/qty is rounded to 2 places. Example: a 12 × 1500 layer gives 18000, and
        ' qty 3 gives 6000.00. A line with no layer keeps its value.
        Using cmdLayer As New MySqlCommand("UPDATE trsrdetail d LEFT JOIN (    SELECT source_detail_id, SUM(COALESCE(qty_awal,0) * COALESCE(hpp_unit,0)) AS nilai_hpp    FROM trfifo_layer    WHERE source_type = 'RETUR_JUAL' AND source_no = @kodesr    GROUP BY source_detail_id ) f ON f.source_detail_id = CAST(d.ID AS CHAR) SET d.hbkonversi = CASE     WHEN COALESCE(d.hbkonversi,0) > 0 THEN d.hbkonversi     WHEN COALESCE(d.qty,0) <= 0 THEN 0     WHEN COALESCE(f.nilai_hpp,0) > 0 THEN ROUND(COALESCE(f.nilai_hpp,0) / d.qty, 2)     ELSE d.hbkonversi END WHERE d.kodesr = @kodesr" & fallbackFilterSql, Koneksi.sqlConnection)
            cmdLayer.Parameters.AddWithValue("@kodesr", kodesr)
            cmdLayer.ExecuteNonQuery()
        End Using

        ' Movement pass of the same shape, using nilai_in. Because it runs after the layer pass,
        ' the keep-positive branch leaves every line the layers already filled unchanged.
        Using cmdMovement As New MySqlCommand("UPDATE trsrdetail d LEFT JOIN (    SELECT ref_detail_id, SUM(COALESCE(nilai_in,0)) AS nilai_hpp    FROM trstock_movement    WHERE transaksi_type = 'RETUR_JUAL' AND transaksi_no = @kodesr    GROUP BY ref_detail_id ) m ON m.ref_detail_id = CAST(d.ID AS CHAR) SET d.hbkonversi = CASE     WHEN COALESCE(d.hbkonversi,0) > 0 THEN d.hbkonversi     WHEN COALESCE(d.qty,0) <= 0 THEN 0     WHEN COALESCE(m.nilai_hpp,0) > 0 THEN ROUND(COALESCE(m.nilai_hpp,0) / d.qty, 2)     ELSE d.hbkonversi END WHERE d.kodesr = @kodesr" & fallbackFilterSql, Koneksi.sqlConnection)
            cmdMovement.Parameters.AddWithValue("@kodesr", kodesr)
            cmdMovement.ExecuteNonQuery()
        End Using

        ' Reads the lines still unresolved, together with the header's kodepelanggan. The inner
        ' join to trsrheader leaves out lines whose header row is missing.
        Using da As New MySqlDataAdapter("SELECT CAST(d.ID AS CHAR) AS detail_id, h.kodepelanggan, d.kodebarang, COALESCE(b.namabarang,d.kodebarang) AS namabarang, COALESCE(d.qty,0) AS qty, COALESCE(d.satuan,'') AS satuan,        COALESCE(d.hargasatuan,0) AS hargasatuan, COALESCE(d.kodelokasi,'') AS kodelokasi FROM trsrdetail d INNER JOIN trsrheader h ON h.kodesr = d.kodesr LEFT JOIN msbarang b ON b.kodebarang = d.kodebarang WHERE d.kodesr = @kodesr" & fallbackFilterSql & " AND COALESCE(d.hbkonversi,0) <= 0 ORDER BY d.kodebarang, d.ID", Koneksi.sqlConnection)
            da.SelectCommand.Parameters.AddWithValue("@kodesr", kodesr)
            Dim dtMissing As New DataTable()
            da.Fill(dtMissing)

            For Each rowMissing As DataRow In dtMissing.Rows
                ' One history lookup per line, keyed by customer, item, location, unit and selling
                ' price.
                Dim hbKonversiPelanggan = ResolveHbKonversiDariRiwayatPelanggan(
                    Convert.ToString(rowMissing("kodepelanggan")),
                    Convert.ToString(rowMissing("kodebarang")),
                    Convert.ToString(rowMissing("kodelokasi")),
                    Convert.ToString(rowMissing("satuan")),
                    Convert.ToDecimal(rowMissing("hargasatuan")))

                ' Only a positive result is written. A zero leaves the line unresolved, so it
                ' shows up in the report below.
                If hbKonversiPelanggan > 0D Then
                    ' Matches the line by return code plus the text form of ID, the same form the
                    ' select produced as detail_id.
                    Using cmdUpdateHb As New MySqlCommand("UPDATE trsrdetail SET hbkonversi=@hb WHERE kodesr=@kodesr AND CAST(ID AS CHAR)=@detailid", Koneksi.sqlConnection)
                        cmdUpdateHb.Parameters.AddWithValue("@hb", hbKonversiPelanggan)
                        cmdUpdateHb.Parameters.AddWithValue("@kodesr", kodesr)
                        cmdUpdateHb.Parameters.AddWithValue("@detailid", Convert.ToString(rowMissing("detail_id")))
                        cmdUpdateHb.ExecuteNonQuery()
                    End Using
                End If
            Next
        End Using

        ' Queries again after all three passes. Any line left at zero or less could not be
        ' resolved by any source. There is no header join here, so lines without a header are
        ' listed too.
        Using daFallback As New MySqlDataAdapter("SELECT d.kodebarang, COALESCE(b.namabarang,d.kodebarang) AS namabarang, COALESCE(d.qty,0) AS qty, COALESCE(d.satuan,'') AS satuan,        COALESCE(d.hargasatuan,0) AS hargasatuan FROM trsrdetail d LEFT JOIN msbarang b ON b.kodebarang = d.kodebarang WHERE d.kodesr = @kodesr" & fallbackFilterSql & " AND COALESCE(d.hbkonversi,0) <= 0 ORDER BY d.kodebarang, d.ID", Koneksi.sqlConnection)
            daFallback.SelectCommand.Parameters.AddWithValue("@kodesr", kodesr)
            Dim dtFallback As New DataTable()
            daFallback.Fill(dtFallback)

            ' An empty result tells the caller that normalisation succeeded.
            If dtFallback.Rows.Count = 0 Then Return ""

            Dim sbPesan As New System.Text.StringBuilder()
            sbPesan.AppendLine("HPP retur penjualan belum ditemukan pada detail/FIFO dokumen retur.")
            sbPesan.AppendLine("Fallback riwayat penjualan pelanggan juga tidak menemukan HPP yang cocok.")
            sbPesan.AppendLine()

            ' The listing is capped at 10 lines. For example, 14 unresolved lines give 10 listed
            ' lines followed by "Dan 4 item lainnya.".
            Dim maxLog As Integer = Math.Min(10, dtFallback.Rows.Count)
            For i As Integer = 0 To maxLog - 1
                Dim rowFallback = dtFallback.Rows(i)
                ' Qty uses "0.##", so 2.50 prints as 2.5 and 3.00 as 3. Harga uses N2 in the
                ' current culture.
                sbPesan.AppendLine("- " & Convert.ToString(rowFallback("kodebarang")).Trim() & " | " &
                                   Convert.ToString(rowFallback("namabarang")).Trim() & " | Qty=" &
                                   Convert.ToDecimal(rowFallback("qty")).ToString("0.##") & " " &
                                   Convert.ToString(rowFallback("satuan")).Trim() & " | Harga=" &
                                   Convert.ToDecimal(rowFallback("hargasatuan")).ToString("N2"))
            Next

            If dtFallback.Rows.Count > maxLog Then
                sbPesan.AppendLine()
                sbPesan.AppendLine("Dan " & (dtFallback.Rows.Count - maxLog).ToString("N0") & " item lainnya.")
            End If

            ' Trim removes the line break left by the last AppendLine.
            Return sbPesan.ToString().Trim()
        End Using
    End Function
    ''' <summary>
    ''' True only when the header and at least one detail line exist, leaving out soft-deleted rows
    ''' wherever a DLT column exists. A blank code gives False without a query. The repost uses this
    ''' as its first guard.
    ''' </summary>
    Private Function ReturPenjualanMasihAda(kodesr As String) As Boolean
        If String.IsNullOrWhiteSpace(kodesr) Then Return False

        Dim hasHDlt As Boolean = TableHasColumn("trsrheader", "DLT")
        Dim hasDDlt As Boolean = TableHasColumn("trsrdetail", "DLT")
        Dim kolomKunciDetail = GetKolomKunciDetailRetur()
        Dim filterHDlt As String = If(hasHDlt, " AND COALESCE(DLT,'0')='0'", "")
        Dim filterDDlt As String = If(hasDDlt, " AND COALESCE(DLT,'0')='0'", "")

        Dim headerCount As Integer = 0
        Dim detailCount As Integer = 0

        Using cmd As New MySqlCommand("SELECT COUNT(1) FROM trsrheader WHERE kodesr = @kodesr" & filterHDlt, Koneksi.sqlConnection)
            cmd.Parameters.AddWithValue("@kodesr", kodesr)
            headerCount = Convert.ToInt32(cmd.ExecuteScalar())
        End Using

        ' The key column name comes from GetKolomKunciDetailRetur and is concatenated into the
        ' SQL.
        Using cmd As New MySqlCommand("SELECT COUNT(1) FROM trsrdetail WHERE " & kolomKunciDetail & " = @kodesr" & filterDDlt, Koneksi.sqlConnection)
            cmd.Parameters.AddWithValue("@kodesr", kodesr)
            detailCount = Convert.ToInt32(cmd.ExecuteScalar())
        End Using

        Return headerCount > 0 AndAlso detailCount > 0
    End Function
    ''' <summary>
    ''' Compares three totals in the smallest unit: detail qty*konversi (only lines with konversi
    ''' &gt; 0), the sum of layer qty_awal, and the sum of movement qty_in. The return is balanced
    ''' when both differences are within FIFO_TOLERANSI. Example: 2 × 12 = 24 against layers 24 and
    ''' movements 23.995 gives differences of 0 and 0.005, so it is balanced. A blank code or no
    ''' result row counts as balanced.
    ''' </summary>
    Private Function IsFifoReturPenjualanBalanced(kodesr As String) As Boolean
        If String.IsNullOrWhiteSpace(kodesr) Then Return True

        Dim fallbackFilterSql As String = If(TableHasColumn("trsrdetail", "DLT"), " AND COALESCE(d.DLT,'0')='0'", "")
        ' Each scalar subquery is wrapped in COALESCE, so a return with no layers or movements
        ' reads as 0, not null.
        Using cmd As New MySqlCommand("SELECT COALESCE((SELECT SUM(CASE WHEN COALESCE(d.konversi,0) > 0 THEN COALESCE(d.qty,0) * COALESCE(d.konversi,0) ELSE 0 END) FROM trsrdetail d WHERE d.kodesr = @kodesr" & fallbackFilterSql & "),0) AS qty_detail, COALESCE((SELECT SUM(COALESCE(l.qty_awal,0)) FROM trfifo_layer l WHERE l.source_type = 'RETUR_JUAL' AND l.source_no = @kodesr),0) AS qty_layer, COALESCE((SELECT SUM(COALESCE(m.qty_in,0)) FROM trstock_movement m WHERE m.transaksi_type = 'RETUR_JUAL' AND m.transaksi_no = @kodesr),0) AS qty_movement", Koneksi.sqlConnection)
            cmd.Parameters.AddWithValue("@kodesr", kodesr)
            Using rd As MySqlDataReader = cmd.ExecuteReader()
                If rd.Read() Then
                    Dim qtyDetail As Decimal = Convert.ToDecimal(rd("qty_detail"))
                    Dim qtyLayer As Decimal = Convert.ToDecimal(rd("qty_layer"))
                    Dim qtyMovement As Decimal = Convert.ToDecimal(rd("qty_movement"))

                    Return Math.Abs(qtyDetail - qtyLayer) <= FIFO_TOLERANSI AndAlso
                        Math.Abs(qtyDetail - qtyMovement) <= FIFO_TOLERANSI
                End If
            End Using
        End Using

        ' Reached only when the reader returns no row.
        Return True
    End Function
    ''' <summary>
    ''' Shared by the repost balance check and the grid status, so both use the same 0.01 threshold.
    ''' </summary>
    Private Const FIFO_TOLERANSI As Decimal = 0.01D
    ''' <summary>
    ''' Hands the four toolbar items, keyed by action, to AccessControlHelper for the RETUR
    ''' PENJUALAN access rules. Load calls this after the first data_record.
    ''' </summary>
    Sub button()
        AccessControlHelper.ApplyButtonAccess("RETUR PENJUALAN", New Dictionary(Of String, DevExpress.XtraBars.BarItem) From {
            {"TAMBAH", BRTAMBAH}, {"EDIT", bredit}, {"HAPUS", brhapus}, {"REPORT", BarButtonItem1}})
    End Sub
    ''' <summary>
    ''' Matches on FieldName, then on Name, both case-insensitive, and returns the first column that
    ''' matches. Returns Nothing when the view or its columns are missing, for example before any
    ''' data has been bound.
    ''' </summary>
    Private Function FindGridColumn(fieldName As String) As DevExpress.XtraGrid.Columns.GridColumn
        If GridView1 Is Nothing OrElse GridView1.Columns Is Nothing Then Return Nothing

        For i As Integer = 0 To GridView1.Columns.Count - 1
            Dim col = GridView1.Columns(i)
            If String.Equals(col.FieldName, fieldName, StringComparison.OrdinalIgnoreCase) Then
                Return col
            End If
            If String.Equals(col.Name, fieldName, StringComparison.OrdinalIgnoreCase) Then
                Return col
            End If
        Next

        Return Nothing
    End Function

    ''' <summary>
    ''' Returns 0 for a missing column, a null or an unconvertible value. A return with no layers or
    ''' movements therefore has totals of 0, and it shows BELUM FIFO when its detail total is above
    ''' the tolerance.
    ''' </summary>
    Private Function GetDecimalValue(row As DataRow, columnName As String) As Decimal
        If row Is Nothing OrElse row.Table Is Nothing OrElse Not row.Table.Columns.Contains(columnName) Then Return 0D
        If row.IsNull(columnName) Then Return 0D

        Try
            Return Convert.ToDecimal(row(columnName))
        Catch
            Return 0D
        End Try
    End Function

    ''' <summary>
    ''' Creates the check item once and adds a link to Bar3 only when none exists yet. Calling it
    ''' again adds no duplicate link or handler. It does nothing when the bar manager or Bar3 is
    ''' missing.
    ''' </summary>
    Private Sub EnsureBelumFifoButton()
        If BarManager2 Is Nothing OrElse Bar3 Is Nothing Then Return

        ' The handler is attached only when the item is created, so each toggle runs the filter
        ' once.
        If btnBelumFifo Is Nothing Then
            btnBelumFifo = New DevExpress.XtraBars.BarCheckItem(BarManager2)
            btnBelumFifo.Caption = "BELUM FIFO"
            btnBelumFifo.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
            AddHandler btnBelumFifo.CheckedChanged, AddressOf BtnBelumFifo_CheckedChanged
        End If

        Dim existingLink As Boolean = False
        For i As Integer = 0 To Bar3.ItemLinks.Count - 1
            If Bar3.ItemLinks(i).Item Is btnBelumFifo Then
                existingLink = True
                Exit For
            End If
        Next

        If Not existingLink Then
            Bar3.ItemLinks.Add(btnBelumFifo)
        End If
    End Sub

    ''' <summary>
    ''' Works like EnsureBelumFifoButton but for the repost button: it is created once and linked to
    ''' Bar3 only if not already linked.
    ''' </summary>
    Private Sub EnsureFifoReturPenjualanButton()
        If BarManager2 Is Nothing OrElse Bar3 Is Nothing Then Return

        If btnFifoReturPenjualan Is Nothing Then
            btnFifoReturPenjualan = New DevExpress.XtraBars.BarButtonItem(BarManager2, "FIFO RETUR PENJUALAN")
            btnFifoReturPenjualan.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
            AddHandler btnFifoReturPenjualan.ItemClick, AddressOf BtnFifoReturPenjualan_ItemClick
        End If

        Dim existingLink As Boolean = False
        For i As Integer = 0 To Bar3.ItemLinks.Count - 1
            If Bar3.ItemLinks(i).Item Is btnFifoReturPenjualan Then
                existingLink = True
                Exit For
            End If
        Next

        If Not existingLink Then
            Bar3.ItemLinks.Add(btnFifoReturPenjualan)
        End If
    End Sub

    Private Sub BtnFifoReturPenjualan_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
        RepostFifoReturPenjualanSelected()
    End Sub

    ''' <summary>
    ''' The order of steps matters. hbkonversi is filled before the old FIFO rows are removed, so
    ''' both the procedure and the manual posting see a cost on every line. The old rows are removed
    ''' before posting, so the layer and movement totals are not counted twice. Every failure is
    ''' raised as an exception and shown as a warning by the outer Catch.
    ''' </summary>
    Private Sub RepostFifoReturPenjualanSelected()
        Dim row As DataRow = GridView1.GetFocusedDataRow()
        If row Is Nothing Then
            PopupHelper.Show("Pilih data retur penjualan terlebih dahulu.")
            Return
        End If

        Dim kodesr = Convert.ToString(row("kodesr")).Trim()
        ' A blank code returns silently, without a message.
        If String.IsNullOrWhiteSpace(kodesr) Then Return

        Dim konfirmasi = PopupHelper.Show(
            "Posting ulang FIFO untuk retur penjualan " & kodesr & "?" & Environment.NewLine &
            "Proses ini hanya membersihkan jejak FIFO lama dan membentuk ulang FIFO retur penjualan." & Environment.NewLine &
            "Header/detail retur penjualan tidak akan dihapus.",
            "FIFO RETUR PENJUALAN",
            MessageBoxButtons.YesNo,
            MessageBoxIcon.Question)

        If konfirmasi <> DialogResult.Yes Then Return

        Try
            Cursor = Cursors.WaitCursor
            ' Opens the shared connection that every helper below uses; the Finally closes it.
            Koneksi.bukaDB()

            ' A missing or soft-deleted document stops the repost before any data is changed.
            If Not ReturPenjualanMasihAda(kodesr) Then
                Throw New Exception("Dokumen retur penjualan tidak ditemukan pada header/detail. Posting FIFO dibatalkan.")
            End If

            ' Any non-empty message means at least one line has no cost from any source, so the
            ' repost stops before the old FIFO rows are touched.
            Dim hbMissingMessage As String = NormalizeHbKonversiReturPenjualan(kodesr)
            If Not String.IsNullOrWhiteSpace(hbMissingMessage) Then
                Throw New Exception(hbMissingMessage)
            End If

            ' Throws when another transaction has already consumed this return's layers. The
            ' repost then stops with nothing removed, because that method rolls back its own
            ' transaction.
            RollbackFifoReturPenjualanTanpaProc(kodesr)

            Try
                ' The user code is taken from Form1.KODE.Caption.
                Using cmd As New MySqlCommand("CALL sp_fifo_post_retur_penjualan(@kodesr, @user)", Koneksi.sqlConnection)
                    cmd.Parameters.AddWithValue("@kodesr", kodesr)
                    cmd.Parameters.AddWithValue("@user", Form1.KODE.Caption)
                    cmd.ExecuteNonQuery()
                End Using

                ' When the procedure succeeds but the quantities do not match, its rows are rolled
                ' back and the manual posting is run instead.
                If Not IsFifoReturPenjualanBalanced(kodesr) Then
                    RollbackFifoReturPenjualanTanpaProc(kodesr)
                    ' Writes one movement and one open layer for each detail line with a positive
                    ' quantity in the smallest unit.
                    PostFifoReturPenjualanTanpaDlt(kodesr)
                End If
            Catch ex As MySqlException
                ' Only MySQL errors are caught here. Any other exception goes straight to the
                ' outer handler.
                Dim msg = If(ex.Message, "")
                ' Two message patterns switch to the manual posting: an unknown DLT column, or a
                ' message containing both "procedure" and "does not exist". The rollback at the
                ' start has already run, so the manual posting starts from an empty FIFO state.
                ' Any other MySQL error is raised again with a prefix.
                If msg.IndexOf("Unknown column 'DLT'", StringComparison.OrdinalIgnoreCase) >= 0 OrElse
                   (msg.IndexOf("procedure", StringComparison.OrdinalIgnoreCase) >= 0 AndAlso
                    msg.IndexOf("does not exist", StringComparison.OrdinalIgnoreCase) >= 0) Then
                    PostFifoReturPenjualanTanpaDlt(kodesr)
                Else
                    Throw New Exception("FIFO Retur Penjualan gagal diposting ulang: " & msg)
                End If
            End Try

            ' Runs after either posting path, so hbkonversi matches the layers that now exist.
            SyncHbKonversiReturPenjualanByFifoLocal(kodesr)

            PopupHelper.Show("FIFO Retur Penjualan berhasil diposting ulang.", "FIFO RETUR PENJUALAN", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' Reloading recomputes the layer and movement totals, so the row's FIFO status
            ' reflects the new posting.
            data_record()
        Catch ex As Exception
            PopupHelper.Show(ex.Message, "FIFO RETUR PENJUALAN", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            Cursor = Cursors.Default
            Try : Koneksi.TutupDB() : Catch : End Try
        End Try
    End Sub

    ''' <summary>
    ''' Unlike the normalisation step, this overwrites every line with layers, including positive
    ''' ones. A line with no layer keeps its value. Example: layers 24 x 2500 = 60000, qty 2 gives
    ''' 30000.00.
    ''' </summary>
    Private Sub SyncHbKonversiReturPenjualanByFifoLocal(kodesr As String)
        ' A blank code changes nothing.
        If String.IsNullOrWhiteSpace(kodesr) Then Return

        Dim fallbackFilterSql As String = If(TableHasColumn("trsrdetail", "DLT"), " AND COALESCE(d.DLT,'0')='0'", "")
        Using cmd As New MySqlCommand("UPDATE trsrdetail d LEFT JOIN (     SELECT source_detail_id,            SUM(COALESCE(qty_awal,0) * COALESCE(hpp_unit,0)) AS nilai_hpp     FROM trfifo_layer     WHERE source_type = 'RETUR_JUAL'       AND source_no = @kodesr     GROUP BY source_detail_id ) f ON f.source_detail_id = CAST(d.ID AS CHAR) SET d.hbkonversi = CASE     WHEN COALESCE(d.qty,0) <= 0 THEN 0     WHEN COALESCE(f.nilai_hpp,0) > 0 THEN ROUND(COALESCE(f.nilai_hpp,0) / d.qty, 2)     ELSE d.hbkonversi END WHERE d.kodesr = @kodesr" & fallbackFilterSql, Koneksi.sqlConnection)
            cmd.Parameters.AddWithValue("@kodesr", kodesr)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' Removes every FIFO trace of this return inside one transaction: it checks that no layer has
    ''' been consumed, restores the layers the return itself consumed, then deletes its consumption
    ''' rows, movements and layers. Any failure rolls everything back and raises the error again.
    ''' The caller must have opened the shared connection.
    ''' </summary>
    Private Sub RollbackFifoReturPenjualanTanpaProc(kodesr As String)
        Dim tx As MySqlTransaction = Nothing
        Try
            tx = Koneksi.sqlConnection.BeginTransaction()

            ' A layer of this return that a later transaction has taken from is not removed.
            Using cmd As New MySqlCommand("SELECT COUNT(1) FROM trfifo_consumption c JOIN trfifo_layer l ON l.layer_id = c.layer_id WHERE l.source_type = 'RETUR_JUAL' AND l.source_no = @kodesr", Koneksi.sqlConnection, tx)
                cmd.Parameters.AddWithValue("@kodesr", kodesr)
                If Convert.ToInt32(cmd.ExecuteScalar()) > 0 Then Throw New Exception("Layer FIFO retur penjualan sudah terpakai transaksi lain, retur tidak dapat diposting ulang")
            End Using

            ' Gives back what this return took from other layers. qty_pakai is summed per layer
            ' and added to qty_sisa, and the layer reopens when the new remainder is positive.
            ' Example: qty_sisa 0 plus 5 consumed gives 5 and OPEN. This must run before the
            ' delete below, because it reads those consumption rows.
            Using cmd As New MySqlCommand("UPDATE trfifo_layer l JOIN (SELECT layer_id, SUM(qty_pakai) AS qty_pakai FROM trfifo_consumption WHERE out_type = 'RETUR_JUAL' AND out_no = @kodesr GROUP BY layer_id) c ON c.layer_id = l.layer_id SET l.qty_sisa = l.qty_sisa + c.qty_pakai,     l.status_layer = CASE WHEN (l.qty_sisa + c.qty_pakai) > 0 THEN 'OPEN' ELSE l.status_layer END,     l.updated_at = NOW(), l.updated_by = @usr", Koneksi.sqlConnection, tx)
                cmd.Parameters.AddWithValue("@usr", Form1.KODE.Caption)
                cmd.Parameters.AddWithValue("@kodesr", kodesr)
                cmd.ExecuteNonQuery()
            End Using

            ' Deleted only after the quantities have been restored. Deleting them first would lose
            ' the amounts to give back.
            Using cmd As New MySqlCommand("DELETE FROM trfifo_consumption WHERE out_type = 'RETUR_JUAL' AND out_no = @kodesr", Koneksi.sqlConnection, tx)
                cmd.Parameters.AddWithValue("@kodesr", kodesr)
                cmd.ExecuteNonQuery()
            End Using

            ' Removing the movements brings the movement total used by the balance check and the
            ' grid back to 0 for this return.
            Using cmd As New MySqlCommand("DELETE FROM trstock_movement WHERE transaksi_type = 'RETUR_JUAL' AND transaksi_no = @kodesr", Koneksi.sqlConnection, tx)
                cmd.Parameters.AddWithValue("@kodesr", kodesr)
                cmd.ExecuteNonQuery()
            End Using

            ' Layers are deleted last. The check at the top has already made sure that no
            ' consumption row points at them.
            Using cmd As New MySqlCommand("DELETE FROM trfifo_layer WHERE source_type = 'RETUR_JUAL' AND source_no = @kodesr", Koneksi.sqlConnection, tx)
                cmd.Parameters.AddWithValue("@kodesr", kodesr)
                cmd.ExecuteNonQuery()
            End Using

            tx.Commit()
        Catch ex As Exception
            Try
                ' A failure of Rollback is swallowed so that the original exception is the one
                ' raised.
                If tx IsNot Nothing Then tx.Rollback()
            Catch
            End Try
            ' A bare Throw raises the original exception again for the repost handler to show.
            Throw
        Finally
            Try
                If tx IsNot Nothing Then tx.Dispose()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Posts FIFO by hand inside one transaction. It checks the header, reads the customer, reads
    ''' the detail lines (with DLT filters wherever the columns exist), and for each line resolves
    ''' its cost, writes it back, and inserts one movement and one open layer. One line without a
    ''' cost aborts the whole posting, and nothing is committed.
    ''' </summary>
    Private Sub PostFifoReturPenjualanTanpaDlt(kodesr As String)
        Dim tx As MySqlTransaction = Nothing
        Try
            ' The schema probes run on the same connection before the transaction starts.
            Dim hasHDlt As Boolean = TableHasColumn("trsrheader", "DLT")
            Dim hasDDlt As Boolean = TableHasColumn("trsrdetail", "DLT")
            Dim kolomKunciDetail = GetKolomKunciDetailRetur()
            Dim filterHDlt As String = If(hasHDlt, " AND COALESCE(DLT,'0') = '0'", "")
            Dim filterDDlt As String = If(hasDDlt, " AND COALESCE(DLT,'0') = '0'", "")

            tx = Koneksi.sqlConnection.BeginTransaction()

            Using cekHeader As New MySqlCommand("SELECT COUNT(1) FROM trsrheader WHERE kodesr = @kodesr" & filterHDlt, Koneksi.sqlConnection, tx)
                cekHeader.Parameters.AddWithValue("@kodesr", kodesr)
                If Convert.ToInt32(cekHeader.ExecuteScalar()) = 0 Then
                    Throw New Exception("Dokumen retur penjualan tidak ditemukan / sudah dihapus")
                End If
            End Using

            ' Stays empty when the header value is null, and the history lookup then receives an
            ' empty customer code.
            Dim kodePelanggan As String = ""
            Using cmdPelanggan As New MySqlCommand("SELECT COALESCE(kodepelanggan,'') FROM trsrheader WHERE kodesr = @kodesr" & filterHDlt, Koneksi.sqlConnection, tx)
                cmdPelanggan.Parameters.AddWithValue("@kodesr", kodesr)
                Dim pel = cmdPelanggan.ExecuteScalar()
                If pel IsNot Nothing AndAlso Not IsDBNull(pel) Then kodePelanggan = Convert.ToString(pel)
            End Using

            Dim dt As New DataTable()
            Using da As New MySqlDataAdapter("SELECT CAST(ID AS CHAR) AS ID, kodebarang, COALESCE(kodelokasi,'') AS kodelokasi, COALESCE(qty,0) AS qty, COALESCE(konversi,0) AS konversi, COALESCE(hbkonversi,0) AS hbkonversi, COALESCE(satuan,'') AS satuan, COALESCE(hargasatuan,0) AS hargasatuan FROM trsrdetail WHERE " & kolomKunciDetail & " = @kodesr" & filterDDlt & " ORDER BY ID", Koneksi.sqlConnection)
                ' Enlists the select in the same transaction as the other commands in this method.
                da.SelectCommand.Transaction = tx
                da.SelectCommand.Parameters.AddWithValue("@kodesr", kodesr)
                da.Fill(dt)
            End Using

            For Each r As DataRow In dt.Rows
                Dim detailId As String = Convert.ToString(r("ID"))
                Dim kodeBarang As String = Convert.ToString(r("kodebarang"))
                Dim kodeLokasi As String = Convert.ToString(r("kodelokasi"))
                Dim qtyDetail As Decimal = Convert.ToDecimal(r("qty"))
                Dim konv As Decimal = Convert.ToDecimal(r("konversi"))
                ' Converts to the smallest unit, for example qty 3 × konversi 6 = 18. A line with
                ' zero qty or zero konversi is skipped with no movement and no layer, which
                ' matches the detail total in the balance check.
                Dim qtySmall As Decimal = qtyDetail * konv
                If qtySmall <= 0 Then Continue For

                Dim hbJual As Decimal = Convert.ToDecimal(r("hbkonversi"))
                ' The history lookup is used only when the stored cost is zero or less.
                If hbJual <= 0D Then
                    hbJual = ResolveHbKonversiDariRiwayatPelanggan(kodePelanggan, kodeBarang, kodeLokasi, Convert.ToString(r("satuan")), Convert.ToDecimal(r("hargasatuan")))
                End If
                If hbJual <= 0D Then
                    Throw New Exception("HBKonversi retur penjualan tidak ditemukan. Kode barang: " & kodeBarang)
                End If

                ' nilaiRetur is the line value in the line's own unit, and nilaiReturSmall is the
                ' cost per smallest unit. Example: 3 × 9000 = 27000 over 18 units gives an hpp of
                ' 1500. The later sync then computes 18 × 1500 / 3 = 9000 again.
                Dim nilaiRetur As Decimal = qtyDetail * hbJual
                ' qtySmall is always positive here because lines at zero or less were skipped
                ' above, so the zero branch only guards the division.
                Dim nilaiReturSmall As Decimal = If(qtySmall > 0D, nilaiRetur / qtySmall, 0D)

                ' Stores the cost actually used, including one that came from the history lookup.
                Using cmdUpHb As New MySqlCommand("UPDATE trsrdetail SET hbkonversi=@hb WHERE " & kolomKunciDetail & "=@kodesr AND CAST(ID AS CHAR)=@detid", Koneksi.sqlConnection, tx)
                    cmdUpHb.Parameters.AddWithValue("@hb", hbJual)
                    cmdUpHb.Parameters.AddWithValue("@kodesr", kodesr)
                    cmdUpHb.Parameters.AddWithValue("@detid", detailId)
                    cmdUpHb.ExecuteNonQuery()
                End Using

                ' qty_in is in the smallest unit and nilai_in is the total value, with both out
                ' columns at 0. These are the figures the balance check and the grid compare.
                Using cmdMove As New MySqlCommand("INSERT INTO trstock_movement(tanggal, transaksi_type, transaksi_no, ref_detail_id, kodebarang, kodelokasi, qty_in, qty_out, nilai_in, nilai_out, created_at, created_by) VALUES(NOW(), 'RETUR_JUAL', @kodesr, @detid, @kodebarang, @kodelokasi, @qtyin, 0, @nilaiin, 0, NOW(), @usr)", Koneksi.sqlConnection, tx)
                    cmdMove.Parameters.AddWithValue("@kodesr", kodesr)
                    cmdMove.Parameters.AddWithValue("@detid", detailId)
                    cmdMove.Parameters.AddWithValue("@kodebarang", kodeBarang)
                    cmdMove.Parameters.AddWithValue("@kodelokasi", kodeLokasi)
                    cmdMove.Parameters.AddWithValue("@qtyin", qtySmall)
                    cmdMove.Parameters.AddWithValue("@nilaiin", nilaiRetur)
                    cmdMove.Parameters.AddWithValue("@usr", Form1.KODE.Caption)
                    cmdMove.ExecuteNonQuery()
                End Using

                ' qty_awal and qty_sisa both start at the full quantity with status OPEN.
                ' source_detail_id is the text ID that the sync and normalisation later join on.
                Using cmdLayer As New MySqlCommand("INSERT INTO trfifo_layer(tanggal_masuk, kodebarang, kodelokasi, source_type, source_no, source_detail_id, qty_awal, qty_sisa, hpp_unit, status_layer, created_at, created_by) VALUES(NOW(), @kodebarang, @kodelokasi, 'RETUR_JUAL', @kodesr, @detid, @qtyawal, @qtysisa, @hpp, 'OPEN', NOW(), @usr)", Koneksi.sqlConnection, tx)
                    cmdLayer.Parameters.AddWithValue("@kodebarang", kodeBarang)
                    cmdLayer.Parameters.AddWithValue("@kodelokasi", kodeLokasi)
                    cmdLayer.Parameters.AddWithValue("@kodesr", kodesr)
                    cmdLayer.Parameters.AddWithValue("@detid", detailId)
                    cmdLayer.Parameters.AddWithValue("@qtyawal", qtySmall)
                    cmdLayer.Parameters.AddWithValue("@qtysisa", qtySmall)
                    cmdLayer.Parameters.AddWithValue("@hpp", nilaiReturSmall)
                    cmdLayer.Parameters.AddWithValue("@usr", Form1.KODE.Caption)
                    cmdLayer.ExecuteNonQuery()
                End Using
            Next

            ' Commits only after every line has been posted, so a failure partway through leaves
            ' no partial posting.
            tx.Commit()
        Catch ex As Exception
            Try
                If tx IsNot Nothing Then tx.Rollback()
            Catch
            End Try
            Throw
        Finally
            Try
                If tx IsNot Nothing Then tx.Dispose()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Reapplies the filter each time the check item is toggled.
    ''' </summary>
    Private Sub BtnBelumFifo_CheckedChanged(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
        ApplyBelumFifoFilter()
    End Sub

    ''' <summary>
    ''' When checked, filters the grid to BELUM FIFO rows and focuses the first one. When unchecked,
    ''' it clears that column's filter. It does nothing while the StatusFIFO column does not exist
    ''' yet. data_record calls it after each load, so the filter survives a reload.
    ''' </summary>
    Private Sub ApplyBelumFifoFilter()
        If GridView1 Is Nothing Then Return

        Dim statusFifoColumn = FindGridColumn("StatusFIFO")
        If statusFifoColumn Is Nothing Then Return

        If btnBelumFifo IsNot Nothing AndAlso btnBelumFifo.Checked Then
            statusFifoColumn.FilterInfo = New DevExpress.XtraGrid.Columns.ColumnFilterInfo("[StatusFIFO] = 'BELUM FIFO'")

            If GridView1.DataRowCount > 0 Then
                GridView1.FocusedRowHandle = 0
            End If
        Else
            statusFifoColumn.ClearFilter()
        End If
    End Sub

    ''' <summary>
    ''' Adds the two string columns if they are missing. Each row is marked BELUM FIFO when either
    ''' the layer or the movement total differs from the detail total by more than FIFO_TOLERANSI.
    ''' Example: detail 24, layer 0, movement 0 gives BELUM FIFO with note "Detail=24.00;
    ''' Layer=0.00; Movement=0.00".
    ''' </summary>
    Private Sub UpdateReturPenjualanFifoStatus(dt As DataTable)
        If dt Is Nothing Then Return

        If Not dt.Columns.Contains("StatusFIFO") Then dt.Columns.Add("StatusFIFO", GetType(String))
        If Not dt.Columns.Contains("CatatanFIFO") Then dt.Columns.Add("CatatanFIFO", GetType(String))

        For Each row As DataRow In dt.Rows
            Dim qtyDetail As Decimal = GetDecimalValue(row, "QtyDetailFifo")
            Dim qtyLayer As Decimal = GetDecimalValue(row, "QtyLayerFifo")
            Dim qtyMovement As Decimal = GetDecimalValue(row, "QtyMovementFifo")
            Dim belumFifo As Boolean = Math.Abs(qtyDetail - qtyLayer) > FIFO_TOLERANSI _
                OrElse Math.Abs(qtyDetail - qtyMovement) > FIFO_TOLERANSI

            row("StatusFIFO") = If(belumFifo, "BELUM FIFO", "OK")
            row("CatatanFIFO") = "Detail=" & Format(qtyDetail, "N2") &
                "; Layer=" & Format(qtyLayer, "N2") &
                "; Movement=" & Format(qtyMovement, "N2")
        Next
    End Sub

    ''' <summary>
    ''' Colours only StatusFIFO cells of data rows (negative handles are skipped). Values other than
    ''' BELUM FIFO and OK keep the default look.
    ''' </summary>
    Private Sub GridView1_RowCellStyle(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Handles GridView1.RowCellStyle
        If e.RowHandle < 0 OrElse e.Column Is Nothing Then Return
        If Not String.Equals(e.Column.FieldName, "StatusFIFO", StringComparison.OrdinalIgnoreCase) Then Return

        ' Trimmed and upper-cased, so a value with different case or spacing still matches.
        Dim statusValue As String = Convert.ToString(GridView1.GetRowCellValue(e.RowHandle, "StatusFIFO")).Trim().ToUpperInvariant()

        If statusValue = "BELUM FIFO" Then
            e.Appearance.BackColor = System.Drawing.Color.IndianRed
            e.Appearance.ForeColor = System.Drawing.Color.White
        ElseIf statusValue = "OK" Then
            e.Appearance.BackColor = System.Drawing.Color.MediumSeaGreen
            e.Appearance.ForeColor = System.Drawing.Color.White
        End If
    End Sub

    ''' <summary>
    ''' Maps the three-letter English month abbreviation in CBOBULAN to 1–12 in int_bulan. A value
    ''' that matches no case leaves int_bulan as it was, which is 0 before the first match.
    ''' </summary>
    Public Sub bulan()
        Try
            Select Case CBOBULAN.EditValue
                Case "JAN"
                    int_bulan = 1
                Case "FEB"
                    int_bulan = 2
                Case "MAR"
                    int_bulan = 3
                Case "APR"
                    int_bulan = 4
                Case "MAY"
                    int_bulan = 5
                Case "JUN"
                    int_bulan = 6
                Case "JUL"
                    int_bulan = 7
                Case "AUG"
                    int_bulan = 8
                Case "SEP"
                    int_bulan = 9
                Case "OCT"
                    int_bulan = 10
                Case "NOV"
                    int_bulan = 11
                Case "DEC"
                    int_bulan = 12

            End Select

        Catch ex As Exception
            PopupHelper.Show("BULAN ERROR", "PERHATIAN", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' Turns off editing on every column currently in the view. data_record calls it after each
    ''' load because binding new data can create new columns.
    ''' </summary>
    Public Sub Read_only()
        For view As Integer = 0 To GridView1.Columns.Count - 1
            GridView1.Columns(view).OptionsColumn.AllowEdit = False

        Next
    End Sub
    ''' <summary>
    ''' Loads the selected month's returns with totals from vw_total_sr and the customer name. The
    ''' comma joins drop any header that lacks a total row or a customer. Three correlated
    ''' subqueries per header give the FIFO totals that UpdateReturPenjualanFifoStatus compares. The
    ''' month comes from int_bulan, so bulan() runs first, and the adapter uses Koneksi.konek.
    ''' </summary>
    Sub data_record()
        bulan()


        Try
            Koneksi.bukaDB()
            Dim keteranganSql As String = If(HeaderHasKeteranganColumn(), "COALESCE(a.keterangan,'')", "''")
            ' Mirrors the detail total in IsFifoReturPenjualanBalanced (only lines with konversi >
            ' 0, DLT filter when present), so the grid status and the repost check agree.
            Dim qtyDetailFifoSql As String = "(SELECT SUM(CASE WHEN COALESCE(d.konversi,0) > 0 THEN COALESCE(d.qty,0) * COALESCE(d.konversi,0) ELSE 0 END) FROM trsrdetail d WHERE d.kodesr = a.kodesr" & If(TableHasColumn("trsrdetail", "DLT"), " AND COALESCE(d.DLT,'0')='0'", "") & ")"
            ' SUM gives null when there is no layer, and GetDecimalValue later reads that as 0.
            Dim qtyLayerFifoSql As String = "(SELECT SUM(COALESCE(l.qty_awal,0)) FROM trfifo_layer l WHERE l.source_type = 'RETUR_JUAL' AND l.source_no = a.kodesr)"
            Dim qtyMovementFifoSql As String = "(SELECT SUM(COALESCE(m.qty_in,0)) FROM trstock_movement m WHERE m.transaksi_type = 'RETUR_JUAL' AND m.transaksi_no = a.kodesr)"
            Dim sqlDataAdapter As New MySqlDataAdapter("SELECT
	a.kodesr AS KodeSR,
	a.tanggalfaktur AS TanggalFaktur,
	c.namapelanggan AS NamaPelanggan,
 " & keteranganSql & " AS Keterangan,
	a.potongfaktur AS PotongFaktur,
    a.statuspotongfaktur AS StatusPotongFaktur, b.subtotal AS Subtotal, 
	a.biaya as Biaya,
	b.pajak AS Pajak,
    b.subtotal + b.pajak + a.biaya AS Total,
    " & qtyDetailFifoSql & " AS QtyDetailFifo,
    " & qtyLayerFifoSql & " AS QtyLayerFifo,
    " & qtyMovementFifoSql & " AS QtyMovementFifo 
FROM
	trsrheader a,
	vw_total_sr b , mspelanggan c
WHERE
	a.kodesr = b.kodesr and a.kodepelanggan = c.kodepelanggan 
and month(a.tanggalfaktur) = '" & int_bulan & "' and year(a.tanggalfaktur) = @tahun", Koneksi.konek)
            ' The year is passed as the editor's text value.
            sqlDataAdapter.SelectCommand.Parameters.AddWithValue("@tahun", Convert.ToString(TXTTAHUN.EditValue))
            Dim bs As New DataTable
            sqlDataAdapter.Fill(bs)
            ' The status columns are added to the table before binding, so the grid creates
            ' columns for them.
            UpdateReturPenjualanFifoStatus(bs)
            GridControl1.DataSource = bs
            Koneksi.ApplyGridHeaderCaps(GridView1)
            FormatTanggalColumns()

            ' The indexers assume these four aliases exist in the result. They are set after
            ' binding because the columns only exist once the data source is assigned.
            GridView1.Columns("Subtotal").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            GridView1.Columns("Subtotal").DisplayFormat.FormatString = "N2"

            GridView1.Columns("Biaya").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            GridView1.Columns("Biaya").DisplayFormat.FormatString = "N2"

            GridView1.Columns("Pajak").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            GridView1.Columns("Pajak").DisplayFormat.FormatString = "N2"

            GridView1.Columns("Total").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            GridView1.Columns("Total").DisplayFormat.FormatString = "N2"

            Dim statusFifoColumn = FindGridColumn("StatusFIFO")
            If statusFifoColumn IsNot Nothing Then
                statusFifoColumn.Caption = "FIFO"
                ' Moves the FIFO status column to the last visible position.
                statusFifoColumn.VisibleIndex = GridView1.Columns.Count - 1
            End If

            Dim catatanFifoColumn = FindGridColumn("CatatanFIFO")
            If catatanFifoColumn IsNot Nothing Then
                catatanFifoColumn.Caption = "Catatan FIFO"
            End If

            Dim qtyDetailFifoColumn = FindGridColumn("QtyDetailFifo")
            If qtyDetailFifoColumn IsNot Nothing Then
                ' The raw totals are hidden because CatatanFIFO already shows them as text.
                qtyDetailFifoColumn.Visible = False
            End If

            Dim qtyLayerFifoColumn = FindGridColumn("QtyLayerFifo")
            If qtyLayerFifoColumn IsNot Nothing Then
                qtyLayerFifoColumn.Visible = False
            End If

            Dim qtyMovementFifoColumn = FindGridColumn("QtyMovementFifo")
            If qtyMovementFifoColumn IsNot Nothing Then
                qtyMovementFifoColumn.Visible = False
            End If

            ' Reapplies the BELUM FIFO filter, if checked, to the newly bound data.
            ApplyBelumFifoFilter()

            GridView1.BestFitColumns()


        Catch ex As Exception
            ' A load error is shown, but Read_only below still runs on whatever columns exist.
            Koneksi.MsgBox(ex.Message, MsgBoxStyle.OkOnly, Nothing)
        Finally
            Try
                Koneksi.TutupDB()
            Catch
            End Try
        End Try
        Call Read_only()
    End Sub
    ''' <summary>
    ''' Replaces the PotongFaktur text with an icon for Y or T, scaled to fit the cell while keeping
    ''' its aspect ratio and centred. Any other value is drawn normally because Handled stays False.
    ''' </summary>
    Private Sub gridView1_CustomDrawCell(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Handles GridView1.CustomDrawCell
        ' Pastikan kita hanya mem-proses kolom tertentu
        If e.Column.FieldName = "PotongFaktur" AndAlso e.CellValue IsNot Nothing Then
            ' Ambil nilai (Y atau T)
            Dim nilaiKolom As String = e.CellValue.ToString()
            Dim imageGambar As Image = Nothing

            ' Tentukan gambar berdasarkan nilai
            Select Case nilaiKolom
                Case "Y"
                    imageGambar = My.Resources.iconya
                Case "T"
                    imageGambar = My.Resources.icontidak
            End Select

            ' Jika gambar ada, gambar di tengah sel
            If imageGambar IsNot Nothing Then
                ' Example: a 32×16 icon has ratio 2. In a 100×20 cell, width 100 would need height
                ' 50, which is more than 20, so the size becomes 40×20, placed (100−40)\2 = 30
                ' pixels in and 0 down.
                Dim aspectRatio As Single = CSng(imageGambar.Width / imageGambar.Height)

                ' Hitung ukuran target gambar
                ' Coba gunakan lebar sel terlebih dahulu
                Dim targetW As Integer = e.Bounds.Width
                Dim targetH As Integer = CInt(targetW / aspectRatio)

                ' Jika tinggi yang dihitung melebihi tinggi sel, skala ulang berdasarkan tinggi sel
                If targetH > e.Bounds.Height Then
                    targetH = e.Bounds.Height
                    targetW = CInt(targetH * aspectRatio)
                End If

                ' Hitung posisi X dan Y agar gambar terpusat di sel
                Dim targetX As Integer = e.Bounds.X + (e.Bounds.Width - targetW) \ 2
                Dim targetY As Integer = e.Bounds.Y + (e.Bounds.Height - targetH) \ 2

                ' Gambar gambar yang telah diskalakan dan terpusat
                e.Graphics.DrawImage(imageGambar, targetX, targetY, targetW, targetH)

                ' Tandai bahwa kita sudah menangani penggambaran sel ini
                e.Handled = True
            End If
        End If
    End Sub


    ''' <summary>
    ''' The FIFO buttons are created before data_record, so the filter can read the check item. The
    ''' saved layout is restored after the data is bound, so it applies to the generated columns.
    ''' SetupFooter runs after the restore so the footer sums are always present.
    ''' </summary>
    Private Sub FLISTRETURPENJUALAN_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        EnsureBelumFifoButton()
        EnsureFifoReturPenjualanButton()

        ' "MMM" is taken in the invariant culture, so the name is one that bulan() recognises
        ' whatever the regional settings.
        CBOBULAN.EditValue = UCase(Now.ToString("MMM", Globalization.CultureInfo.InvariantCulture))
        ' The year as four digits, the same text that the queries pass as @tahun.
        TXTTAHUN.EditValue = Format(Now, "yyyy")
        Call data_record()
        button()
        If IO.File.Exists(filename) Then
            GridControl1.MainView.RestoreLayoutFromXml(filename)
        End If

        GridView1.ShowFindPanel()
        SetupFooter()
        GridControl1.ContextMenuStrip = ContextMenuStrip1
    End Sub

    ''' <summary>
    ''' A month change reloads the list and checks again whether the book for that month is closed.
    ''' </summary>
    Private Sub CBOBULAN_EditValueChanged(sender As Object, e As EventArgs) Handles CBOBULAN.EditValueChanged
        Call data_record()
        Call CEKTUTUPBUKU()
    End Sub

    Private Sub TXTTAHUN_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles TXTTAHUN.ItemClick
    End Sub

    ''' <summary>
    ''' Works the same as the month handler, but for the year editor.
    ''' </summary>
    Private Sub TXTTAHUN_EditValueChanged(sender As Object, e As EventArgs) Handles TXTTAHUN.EditValueChanged
        Call data_record()
        Call CEKTUTUPBUKU()
    End Sub

    ''' <summary>
    ''' If the edit form is already open it is closed first. If it is still visible afterwards, the
    ''' close was refused, so the add is abandoned. The form is then set to NEW with an empty code,
    ''' shown as an MDI child, and the automatic code is generated after it is shown.
    ''' </summary>
    Private Sub BarButtonItem12_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BRTAMBAH.ItemClick
        If FReturPenjualanEdit.Visible = True Then
            FReturPenjualanEdit.Close()
            If FReturPenjualanEdit.Visible = True Then
                Exit Sub
            End If
        End If
        FReturPenjualanEdit.statusreturpenjualan = "NEW"
        FReturPenjualanEdit.txtkodepo.Text = ""
        FReturPenjualanEdit.MdiParent = Form1
        FReturPenjualanEdit.Show()
        FReturPenjualanEdit.Focus()
        FReturPenjualanEdit.KodeOtomatisReturPenjualan()
    End Sub

    ''' <summary>
    ''' Closes the list only when the user answers Yes.
    ''' </summary>
    Private Sub BarButtonItem15_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem15.ItemClick
        Dim pilih As String = ""
        pilih = Koneksi.MsgBox("Yakin Ingin Keluar Dari List Retur Penjualan?", MsgBoxStyle.YesNo, "Exit")
        If pilih = vbYes Then Me.Close()
    End Sub

    ''' <summary>
    ''' Opens the ribbon print preview of the grid as currently filtered and laid out.
    ''' </summary>
    Private Sub BarButtonItem1_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem1.ItemClick
        GridControl1.ShowRibbonPrintPreview()
    End Sub
    ''' <summary>
    ''' Writes a history row with the user's code and name. The values come from the focused row's
    ''' first two columns, which in data_record's query are KodeSR and TanggalFaktur. It is called
    ''' after a successful delete and before the reload, so the focused row is still the deleted
    ''' document.
    ''' </summary>
    Sub hapustrhistori()
        Try
            Koneksi.bukaDB()
            Koneksi.sqlCommand = New MySqlCommand("insert xyz (kodepengguna, namapengguna, kodetransaksi, status, jumlahedit, tanggal) values(@kodepengguna, @namapengguna, @kodetransaksi, CONCAT('HAPUS RETUR PENJUALAN-', @keteranganhapus), 0, @tanggal)", Koneksi.sqlConnection)
            Koneksi.sqlCommand.Parameters.AddWithValue("@kodepengguna", Form1.KODE.Caption)
            Koneksi.sqlCommand.Parameters.AddWithValue("@namapengguna", Form1.NAMA.Caption)
            Koneksi.sqlCommand.Parameters.AddWithValue("@kodetransaksi", GridView1.GetFocusedDataRow()(0).ToString)
            Koneksi.sqlCommand.Parameters.AddWithValue("@keteranganhapus", GridView1.GetFocusedDataRow()(1).ToString)
            Koneksi.sqlCommand.Parameters.AddWithValue("@tanggal", Format(Now, "yyyy-MM-dd HH:mm:ss"))
            Koneksi.sqlReader = Koneksi.sqlCommand.ExecuteReader
            Koneksi.sqlReader.Read()

        Catch ex As Exception
            Koneksi.MsgBox(ex.ToString, MsgBoxStyle.OkOnly, Nothing)
        Finally
            Try
                Koneksi.TutupDB()
            Catch
            End Try
        End Try
    End Sub
    ''' <summary>
    ''' Delete flow: require a row, block it if the return is already paid, confirm, delete through
    ''' the stored procedure, then log and reload. Exit Sub inside the Try still runs the Finally,
    ''' so the connection is closed on every path.
    ''' </summary>
    Private Sub BarButtonItem14_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles brhapus.ItemClick
        Dim row As DataRow = GridView1.GetFocusedDataRow()
        If row Is Nothing Then
            PopupHelper.Show("Pilih data retur penjualan terlebih dahulu.", "Informasi", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Dim kodeSr As String = Convert.ToString(row("kodesr"))
        Dim statusPotong As String = ""

        ' When the status column is not in the grid, the status stays empty, which forces the
        ' database check.
        If GridView1.Columns.ColumnByFieldName("StatusPotongFaktur") IsNot Nothing Then
            statusPotong = Convert.ToString(row("StatusPotongFaktur"))
        End If

        Try
            Koneksi.bukaDB()
            If ReturPenjualanSudahDibayar(kodeSr, statusPotong) Then
                PopupHelper.Show("Retur Penjualan tidak dapat dihapus karena sudah ada pembayaran (status bukan KREDIT).", "Proteksi Hapus", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
        Catch ex As Exception
            PopupHelper.Show("Gagal validasi data pembayaran retur penjualan: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Finally
            Try
                Koneksi.TutupDB()
            Catch
            End Try
        End Try

        If Koneksi.MsgBox("Apakah Retur Penjualan " & kodeSr & " Akan dihapus?", MsgBoxStyle.YesNo, Nothing) = vbYes Then
            Dim berhasil As Boolean = False
            Try
                Koneksi.bukaDB()

                ' All removal, FIFO included, is left to the stored procedure. On failure the
                ' message is shown and neither the history row nor the reload happens.
                Using cmdFifoDelete As New MySqlCommand("CALL sp_fifo_delete_retur_penjualan(@kodesr, @user)", Koneksi.sqlConnection)
                    cmdFifoDelete.Parameters.AddWithValue("@kodesr", kodeSr)
                    cmdFifoDelete.Parameters.AddWithValue("@user", Form1.KODE.Caption)
                    cmdFifoDelete.ExecuteNonQuery()
                End Using
                berhasil = True
            Catch ex As Exception
                PopupHelper.Show(ex.Message, "Gagal Hapus Retur Penjualan", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Finally
                Try
                    Koneksi.TutupDB()
                Catch
                End Try
            End Try

            ' hapustrhistori and data_record each open their own connection, since the one above
            ' is already closed.
            If berhasil Then
                Call hapustrhistori()
                Call data_record()
            End If
        End If
    End Sub


    ''' <summary>
    ''' Edit flow: the same row and payment checks as delete, then opens the edit form in EDIT mode
    ''' with the selected code in txtkodepo.
    ''' </summary>
    Private Sub BarButtonItem13_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles bredit.ItemClick
        Dim row As DataRow = GridView1.GetFocusedDataRow()
        If row Is Nothing Then
            PopupHelper.Show("Pilih data retur penjualan terlebih dahulu.", "Informasi", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Dim kodeSr As String = Convert.ToString(row("kodesr"))
        Dim statusPotong As String = ""

        If GridView1.Columns.ColumnByFieldName("StatusPotongFaktur") IsNot Nothing Then
            statusPotong = Convert.ToString(row("StatusPotongFaktur"))
        End If

        Try
            Koneksi.bukaDB()
            If ReturPenjualanSudahDibayar(kodeSr, statusPotong) Then
                PopupHelper.Show("Retur Penjualan tidak dapat diedit karena sudah dibayar / dipotong pelunasan.", "Proteksi Edit", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
        Catch ex As Exception
            PopupHelper.Show("Gagal validasi data pembayaran retur penjualan: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Finally
            Try
                Koneksi.TutupDB()
            Catch
            End Try
        End Try

        ' Edit mode and the selected code are set before the form is shown.
        FReturPenjualanEdit.statusreturpenjualan = "EDIT"
        FReturPenjualanEdit.txtkodepo.Text = ""
        FReturPenjualanEdit.txtkodepo.Text = kodeSr

        FReturPenjualanEdit.MdiParent = Form1
        FReturPenjualanEdit.Show()
        FReturPenjualanEdit.Focus()
    End Sub

    ''' <summary>
    ''' Passes the selected code to the print form through Koneksi.kodeprint, which must be set
    ''' before the form is shown.
    ''' </summary>
    Private Sub CETAKBUKTIRETURToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CETAKBUKTIRETURToolStripMenuItem.Click
        If GridView1.GetFocusedDataRow() Is Nothing Then Exit Sub
        Koneksi.kodeprint = GridView1.GetFocusedDataRow()("kodesr").ToString

        FCTKRTRPENJUALAN.Show()
        FCTKRTRPENJUALAN.Focus()

    End Sub
    ''' <summary>
    ''' Applies the dd/MM/yyyy format to every column whose field name contains "tanggal" in any
    ''' case.
    ''' </summary>
    Private Sub FormatTanggalColumns()
        For i As Integer = 0 To GridView1.Columns.Count - 1
            Dim fieldName As String = GridView1.Columns(i).FieldName
            If Not String.IsNullOrEmpty(fieldName) AndAlso fieldName.ToLower().Contains("tanggal") Then
                GridView1.Columns(i).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
                GridView1.Columns(i).DisplayFormat.FormatString = "dd/MM/yyyy"
            End If
        Next
    End Sub

    ''' <summary>
    ''' For "tanggal" columns only. DateTime values are formatted directly. Text is tried against
    ''' the fixed formats in the invariant culture, then as a general id-ID parse, and is left as is
    ''' if both fail. MM/dd/yyyy comes before dd/MM/yyyy in the list, so text whose day and month
    ''' are both 12 or less is read month-first.
    ''' </summary>
    Private Sub GridView1_CustomColumnDisplayText(sender As Object, e As DevExpress.XtraGrid.Views.Base.CustomColumnDisplayTextEventArgs) Handles GridView1.CustomColumnDisplayText
        If e.Column Is Nothing OrElse String.IsNullOrEmpty(e.Column.FieldName) OrElse Not e.Column.FieldName.ToLower().Contains("tanggal") Then
            Return
        End If

        If e.Value Is Nothing OrElse IsDBNull(e.Value) Then
            Return
        End If

        If TypeOf e.Value Is DateTime Then
            e.DisplayText = CDate(e.Value).ToString("dd/MM/yyyy")
            Return
        End If

        Dim rawText As String = e.Value.ToString()
        Dim formats As String() = {"MM/dd/yyyy HH:mm:ss", "MM/dd/yyyy", "yyyy-MM-dd HH:mm:ss", "yyyy-MM-dd", "dd/MM/yyyy HH:mm:ss", "dd/MM/yyyy"}
        Dim parsed As DateTime

        If DateTime.TryParseExact(rawText, formats, System.Globalization.CultureInfo.InvariantCulture, System.Globalization.DateTimeStyles.None, parsed) OrElse
           DateTime.TryParse(rawText, New System.Globalization.CultureInfo("id-ID"), System.Globalization.DateTimeStyles.None, parsed) Then
            e.DisplayText = parsed.ToString("dd/MM/yyyy")
        End If
    End Sub

    ''' <summary>
    ''' Turns on the footer, clears the group summaries, and for each of the four money columns that
    ''' exists, replaces its summary with one n2 Sum plus a matching group Sum. Columns that are
    ''' missing are skipped.
    ''' </summary>
    Private Sub SetupFooter()
        Dim footerColumns As String() = {"Biaya", "Subtotal", "Pajak", "Total"}

        GridView1.OptionsView.ShowFooter = True
        GridView1.GroupSummary.Clear()

        For Each columnName As String In footerColumns
            Dim column As DevExpress.XtraGrid.Columns.GridColumn = GridView1.Columns.ColumnByFieldName(columnName)

            If column IsNot Nothing Then
                column.Summary.Clear()
                column.Summary.Add(DevExpress.Data.SummaryItemType.Sum, columnName, "{0:n2}")
                GridView1.GroupSummary.Add(DevExpress.Data.SummaryItemType.Sum, columnName, column, "{0:n2}")

            End If
        Next

    End Sub
    Sub CEKTUTUPBUKU()

        bulan()

        Try
            Koneksi.bukaDB()

            Koneksi.sqlCommand.Connection = Koneksi.sqlConnection
            Koneksi.sqlCommand.CommandType = CommandType.Text

            Koneksi.sqlCommand.CommandText = "select * from mstutupbuku where bulan = '" & int_bulan & "' and tahun = @tahun and dlt = '0'"
            Koneksi.sqlCommand.Parameters.Clear()
            Koneksi.sqlCommand.Parameters.AddWithValue("@tahun", Convert.ToString(TXTTAHUN.EditValue))
            Koneksi.sqlReader = Koneksi.sqlCommand.ExecuteReader

            If Koneksi.sqlReader.HasRows Then
                ' Each row sets the same flags, so one closing row is enough.
                While Koneksi.sqlReader.Read

                    bredit.Enabled = False
                    brhapus.Enabled = False
                End While
            Else
                bredit.Enabled = True
                brhapus.Enabled = True
            End If


        Catch ex As Exception
            Koneksi.MsgBox(ex.ToString, MsgBoxStyle.OkOnly, Nothing)
        Finally
            Try
                Koneksi.TutupDB()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Saves the layout with the summaries and footer removed, so the template file does not carry
    ''' them. SetupFooter then puts them back on screen.
    ''' </summary>
    Private Sub BarButtonItem12Template_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem12.ItemClick
        Dim footerColumns As String() = {"Biaya", "Subtotal", "Pajak", "Total"}
        GridView1.GroupSummary.Clear()

        For Each columnName As String In footerColumns

            Dim column As DevExpress.XtraGrid.Columns.GridColumn = GridView1.Columns.ColumnByFieldName(columnName)
            If column IsNot Nothing Then
                column.Summary.Clear()
            End If

        Next


        GridView1.OptionsView.ShowFooter = False
        GridControl1.MainView.SaveLayoutToXml(filename)
        SetupFooter()
    End Sub

    ''' <summary>
    ''' After restoring the saved layout, SetupFooter adds the footer sums again, because the
    ''' template was saved without them.
    ''' </summary>
    Private Sub BarButtonItem13Template_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem13.ItemClick
        If IO.File.Exists(filename) Then
            GridControl1.MainView.RestoreLayoutFromXml(filename)
            SetupFooter()
        Else
            PopupHelper.Show("Template belum tersimpan.")
            Return
        End If
    End Sub

    Private Sub CBOBULAN_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles CBOBULAN.ItemClick

    End Sub
    ''' <summary>
    ''' Created on first use by EnsureBelumFifoButton. While it is Nothing, the filter is treated as
    ''' unchecked.
    ''' </summary>
    Private btnBelumFifo As DevExpress.XtraBars.BarCheckItem
    Private btnFifoReturPenjualan As DevExpress.XtraBars.BarButtonItem
    ''' <summary>
    ''' Month number set by bulan(). data_record and CEKTUTUPBUKU put it into their SQL.
    ''' </summary>
    Dim int_bulan As Integer
    Dim dttable As DataTable
    ''' <summary>
    ''' Layout file in the application's startup folder, used by Load, the save-template button and
    ''' the load-template button.
    ''' </summary>
    ReadOnly filename As String = IO.Path.Combine(Application.StartupPath, "listreturpenjualan.xml")

End Class
