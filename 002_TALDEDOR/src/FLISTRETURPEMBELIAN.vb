' Lists purchase returns (trprheader) for the month and year picked in CBOBULAN and TXTTAHUN. It
' tags each row OK or BELUM FIFO by comparing the detail base quantity with the RETUR_BELI totals
' in trfifo_consumption and trstock_movement. It also drives add, edit, delete, print and a FIFO
' repost for the focused return. data_record loads the grid; the hidden FIFO totals feed
' UpdateReturPembelianFifoStatus, the cell colouring and the BELUM FIFO filter. A repost runs
' RepostFifoReturPembelianSelected: clear the old RETUR_BELI rows, call the stored procedure, then
' fall back to PostFifoReturPembelianTanpaDlt, which consumes layers oldest-first in one
' transaction. The database helpers use the shared sqlConnection, which the entry points open with
' bukaDB and close with TutupDB.
Imports MySql.Data.MySqlClient

Public Class FLISTRETURPEMBELIAN
    ''' <summary>
    ''' Created at runtime by EnsureBelumFifoButton rather than the designer; toggling it switches
    ''' the StatusFIFO grid filter on or off through ApplyBelumFifoFilter.
    ''' </summary>
    Private btnBelumFifo As DevExpress.XtraBars.BarCheckItem
    ''' <summary>
    ''' Created at runtime by EnsureFifoReturPembelianButton; a click reposts FIFO for the focused
    ''' return.
    ''' </summary>
    Private btnFifoReturPembelian As DevExpress.XtraBars.BarButtonItem
    ''' <summary>
    ''' Grid layout file beside the executable; the load handler restores the layout from it when
    ''' the file exists.
    ''' </summary>
    Private ReadOnly filename As String = IO.Path.Combine(Application.StartupPath, "listreturpembelian.xml")
    Dim dttable As DataTable
    Dim int_bulan As Integer
    ''' <summary>
    ''' Used by both balance checks and the shortage diagnosis.
    ''' </summary>
    Private Const FIFO_TOLERANSI As Decimal = 0.01D


    ''' <summary>
    ''' Hands AccessControlHelper the module name and the permission keys paired with the bar items
    ''' they govern: add, edit, delete and the report button.
    ''' </summary>
    Sub button()
        AccessControlHelper.ApplyButtonAccess("RETUR PEMBELIAN",
            New Dictionary(Of String, DevExpress.XtraBars.BarItem) From {
                {"TAMBAH", BRTAMBAH},
                {"EDIT", bredit},
                {"HAPUS", brhapus},
                {"REPORT", BarButtonItem1}
            })
    End Sub

    ''' <summary>
    ''' Adds footer and group-row sums, formatted to two decimals, to the four money columns. The
    ''' group summary list is cleared once at the top and each column's own summaries are cleared
    ''' before adding, so repeated calls don't stack duplicates. A column that can't be found is
    ''' skipped.
    ''' </summary>
    Private Sub SetupFooter()
        GridView1.OptionsView.ShowFooter = True
        GridView1.GroupSummary.Clear()

        ' FindGridColumn matches case-insensitively, so "biaya" finds the "Biaya" alias produced
        ' by data_record's query.
        Dim colBiaya As DevExpress.XtraGrid.Columns.GridColumn = FindGridColumn("biaya")
        If colBiaya IsNot Nothing Then
            colBiaya.Summary.Clear()
            colBiaya.Summary.Add(DevExpress.Data.SummaryItemType.Sum, colBiaya.FieldName, "{0:n2}")
            GridView1.GroupSummary.Add(DevExpress.Data.SummaryItemType.Sum, colBiaya.FieldName, colBiaya, "{0:n2}")
        End If

        Dim colsubtotal As DevExpress.XtraGrid.Columns.GridColumn = FindGridColumn("subtotal")
        If colsubtotal IsNot Nothing Then
            colsubtotal.Summary.Clear()
            colsubtotal.Summary.Add(DevExpress.Data.SummaryItemType.Sum, colsubtotal.FieldName, "{0:n2}")
            GridView1.GroupSummary.Add(DevExpress.Data.SummaryItemType.Sum, colsubtotal.FieldName, colsubtotal, "{0:n2}")
        End If

        Dim colpajak As DevExpress.XtraGrid.Columns.GridColumn = FindGridColumn("pajak")
        If colpajak IsNot Nothing Then
            colpajak.Summary.Clear()
            colpajak.Summary.Add(DevExpress.Data.SummaryItemType.Sum, colpajak.FieldName, "{0:n2}")
            GridView1.GroupSummary.Add(DevExpress.Data.SummaryItemType.Sum, colpajak.FieldName, colpajak, "{0:n2}")
        End If

        Dim colTotal As DevExpress.XtraGrid.Columns.GridColumn = FindGridColumn("total")
        If colTotal IsNot Nothing Then
            colTotal.Summary.Clear()
            colTotal.Summary.Add(DevExpress.Data.SummaryItemType.Sum, colTotal.FieldName, "{0:n2}")
            GridView1.GroupSummary.Add(DevExpress.Data.SummaryItemType.Sum, colTotal.FieldName, colTotal, "{0:n2}")
        End If

    End Sub

    ''' <summary>
    ''' Reads a row value as Decimal, returning 0 for a null row, a missing column, DBNull or a
    ''' value that won't convert. This lets a FIFO subquery that found no rows count as zero in the
    ''' status check.
    ''' </summary>
    Private Function GetDecimalValue(ByVal row As DataRow, ByVal columnName As String) As Decimal
        If row Is Nothing OrElse row.Table Is Nothing OrElse Not row.Table.Columns.Contains(columnName) Then
            Return 0D
        End If

        If row.IsNull(columnName) Then
            Return 0D
        End If

        Try
            Return Convert.ToDecimal(row(columnName))
        Catch
            Return 0D
        End Try
    End Function

    ''' <summary>
    ''' Looks up information_schema for the current schema; any error returns False, so callers then
    ''' build their SQL without the DLT filter.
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
                Dim result = cmd.ExecuteScalar()
                If result Is Nothing OrElse IsDBNull(result) Then Return False
                Return Convert.ToInt32(result) > 0
            End Using
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' True only when the header and at least one detail line exist for the code, each ignoring
    ''' DLT-marked rows where that column exists. A blank code returns False without querying.
    ''' </summary>
    Private Function ReturPembelianMasihAda(ByVal kodePr As String) As Boolean
        If String.IsNullOrWhiteSpace(kodePr) Then Return False

        Dim hasHeaderDlt As Boolean = TableHasColumn("trprheader", "DLT")
        Dim hasDetailDlt As Boolean = TableHasColumn("trprdetail", "DLT")
        ' The filter is appended only when the column exists; COALESCE makes a NULL DLT count as
        ' not deleted.
        Dim fHead As String = If(hasHeaderDlt, " AND COALESCE(DLT,'0')='0'", "")
        Dim fDet As String = If(hasDetailDlt, " AND COALESCE(DLT,'0')='0'", "")

        Dim headerCount As Integer = 0
        Dim detailCount As Integer = 0

        Using cmd As New MySqlCommand("SELECT COUNT(1) FROM trprheader WHERE kodepr = @kodepr" & fHead, sqlConnection)
            cmd.Parameters.AddWithValue("@kodepr", kodePr)
            headerCount = Convert.ToInt32(cmd.ExecuteScalar())
        End Using

        Using cmd As New MySqlCommand("SELECT COUNT(1) FROM trprdetail WHERE kodepr = @kodepr" & fDet, sqlConnection)
            cmd.Parameters.AddWithValue("@kodepr", kodePr)
            detailCount = Convert.ToInt32(cmd.ExecuteScalar())
        End Using

        Return headerCount > 0 AndAlso detailCount > 0
    End Function

    ''' <summary>
    ''' Builds a trimmed, upper-case "item|location" key with Nothing read as empty; for example "
    ''' ab " and Nothing give "AB|". It is used so the balance lookup and the per-line lookup agree.
    ''' </summary>
    Private Function BuildFifoSaldoKey(ByVal kodeBarang As String, ByVal kodeLokasi As String) As String
        Return (If(kodeBarang, "")).Trim.ToUpperInvariant & "|" & (If(kodeLokasi, "")).Trim.ToUpperInvariant
    End Function

    ''' <summary>
    ''' Brings status_layer in line with qty_sisa across all of trfifo_layer, OPEN when the balance
    ''' is positive and CLOSED otherwise. The WHERE clause touches only rows that disagree. It runs
    ''' outside any transaction and commits on its own.
    ''' </summary>
    Private Sub HarmonizeFifoLayerStatus()
        Using cmd As New MySqlCommand("UPDATE trfifo_layer " &
                                      "SET status_layer = CASE WHEN COALESCE(qty_sisa,0) > 0 THEN 'OPEN' ELSE 'CLOSED' END, " &
                                      "    updated_at = NOW(), " &
                                      "    updated_by = @user " &
                                      "WHERE (COALESCE(qty_sisa,0) > 0 AND COALESCE(status_layer,'') <> 'OPEN') " &
                                      "   OR (COALESCE(qty_sisa,0) <= 0 AND COALESCE(status_layer,'') <> 'CLOSED')", sqlConnection)
            cmd.Parameters.AddWithValue("@user", Form1.KODE.Caption)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' Explains a FIFO shortage by replaying the return's detail lines against the item/location
    ''' balances as they stand when called. It reports which lines would run short. Any error during
    ''' the diagnosis is turned into a short message instead of being thrown.
    ''' </summary>
    Private Function BuildFifoKurangDetailMessage(ByVal kodePr As String) As String
        Try
            Dim fDet As String = If(TableHasColumn("trprdetail", "DLT"), " AND COALESCE(d.DLT,'0')='0'", "")
            Dim dtDet As New DataTable
            ' Lines come back in ID order, the same order PostFifoReturPembelianTanpaDlt consumes
            ' them, so the simulation runs out on the same line the posting would.
            Using cmd As New MySqlCommand("SELECT CAST(d.ID AS CHAR) AS detail_id, d.kodebarang, COALESCE(d.kodelokasi,'') AS kodelokasi, " &
                                          "       COALESCE(d.qty,0) AS qty, COALESCE(d.konversi,0) AS konversi " &
                                          "FROM trprdetail d " &
                                          "WHERE d.kodepr = @kodepr" & fDet & " " &
                                          "ORDER BY d.ID", sqlConnection)
                cmd.Parameters.AddWithValue("@kodepr", kodePr)
                Using da As New MySqlDataAdapter(cmd)
                    da.Fill(dtDet)
                End Using
            End Using
            Dim dtSaldo As New DataTable
            ' One row per distinct item/location among lines with a positive konversi. Each row
            ' carries the sum of positive layer balances (qty_fifo) and the net in minus out of
            ' all stock movements (qty_movement) for that pair.
            Using cmd As New MySqlCommand("SELECT x.kodebarang, x.kodelokasi, " &
                                          "       COALESCE((SELECT SUM(l.qty_sisa) " &
                                          "                 FROM trfifo_layer l " &
                                          "                 WHERE l.kodebarang = x.kodebarang " &
                                          "                   AND COALESCE(l.kodelokasi,'') = x.kodelokasi " &
                                          "                   AND l.qty_sisa > 0),0) AS qty_fifo, " &
                                          "       COALESCE((SELECT SUM(COALESCE(m.qty_in,0)-COALESCE(m.qty_out,0)) " &
                                          "                 FROM trstock_movement m " &
                                          "                 WHERE m.kodebarang = x.kodebarang " &
                                          "                   AND COALESCE(m.kodelokasi,'') = x.kodelokasi),0) AS qty_movement " &
                                          "FROM ( " &
                                          "    SELECT DISTINCT d.kodebarang, COALESCE(d.kodelokasi,'') AS kodelokasi " &
                                          "    FROM trprdetail d " &
                                          "    WHERE d.kodepr = @kodepr" & fDet & " AND COALESCE(d.konversi,0) > 0 " &
                                          ") x", sqlConnection)
                cmd.Parameters.AddWithValue("@kodepr", kodePr)
                Using da As New MySqlDataAdapter(cmd)
                    da.Fill(dtSaldo)
                End Using
            End Using

            ' Starting balances per key; they are reduced as lines are replayed, so they hold the
            ' running remainder rather than the original figure.
            Dim saldoFifoAwal As New Dictionary(Of String, Decimal)(StringComparer.OrdinalIgnoreCase)
            Dim saldoMovementAwal As New Dictionary(Of String, Decimal)(StringComparer.OrdinalIgnoreCase)

            For Each r As DataRow In dtSaldo.Rows
                Dim key As String = BuildFifoSaldoKey(Convert.ToString(r("kodebarang")), Convert.ToString(r("kodelokasi")))
                saldoFifoAwal(key) = Convert.ToDecimal(r("qty_fifo"))
                saldoMovementAwal(key) = Convert.ToDecimal(r("qty_movement"))
            Next

            Dim sbDetail As New System.Text.StringBuilder
            Dim kurangCount As Integer = 0

            For Each row As DataRow In dtDet.Rows
                Dim detailId As String = Convert.ToString(row("detail_id"))
                Dim kodeBarang As String = Convert.ToString(row("kodebarang"))
                Dim kodeLokasi As String = Convert.ToString(row("kodelokasi"))
                Dim qty As Decimal = Convert.ToDecimal(row("qty"))
                Dim faktorqty As Decimal = Convert.ToDecimal(row("konversi"))
                ' Base quantity is quantity times the conversion factor; for example 2 × 12 gives
                ' 24 base units.
                Dim qtyDasar As Decimal = qty * faktorqty

                ' Lines at or below 0.01 base units (zero or negative konversi, or zero quantity)
                ' need no stock and are skipped, as the preview and the balance checks also do.
                If qtyDasar <= 0.01D Then Continue For

                Dim saldoKey As String = BuildFifoSaldoKey(kodeBarang, kodeLokasi)
                Dim sisaFifo As Decimal = If(saldoFifoAwal.ContainsKey(saldoKey), saldoFifoAwal(saldoKey), 0D)
                Dim sisaMovement As Decimal = If(saldoMovementAwal.ContainsKey(saldoKey), saldoMovementAwal(saldoKey), 0D)

                ' A line is short when either balance, plus the tolerance, is below what it needs.
                ' For example, a need of 5 with FIFO 4.995 passes because 5.005 is not below 5,
                ' while FIFO 4.98 is reported.
                If sisaFifo + FIFO_TOLERANSI < qtyDasar OrElse sisaMovement + FIFO_TOLERANSI < qtyDasar Then
                    kurangCount += 1

                    ' The heading is written only once, just before the first short line.
                    If sbDetail.Length = 0 Then
                        sbDetail.AppendLine("STOCK FIFO TIDAK CUKUP.")
                        sbDetail.AppendLine("Nota: " & kodePr)
                        sbDetail.AppendLine()
                    End If

                    ' Only the first ten short lines are listed in full; later ones are only
                    ' counted and summarised after the loop.
                    If kurangCount <= 10 Then
                        sbDetail.AppendLine(kurangCount.ToString() & ". Barang: " & kodeBarang)
                        sbDetail.AppendLine("   ID Detail: " & detailId)
                        sbDetail.AppendLine("   Lokasi: " & If(String.IsNullOrWhiteSpace(kodeLokasi), "(KOSONG)", kodeLokasi))
                        sbDetail.AppendLine("   " & qty.ToString("N2") & " x " & faktorqty.ToString("N2") & " = " & qtyDasar.ToString("N2"))
                        sbDetail.AppendLine("   Sisa FIFO: " & Math.Max(0D, sisaFifo).ToString("N2"))
                        sbDetail.AppendLine("   Sisa Mutasi: " & Math.Max(0D, sisaMovement).ToString("N2"))
                        sbDetail.AppendLine()
                    End If
                End If

                ' Every line, short or not, takes its quantity off the running balance, floored at
                ' zero. With a balance of 10 and two lines of 6, the first passes and the second
                ' sees 4 and is reported.
                saldoFifoAwal(saldoKey) = Math.Max(0D, sisaFifo - qtyDasar)
                saldoMovementAwal(saldoKey) = Math.Max(0D, sisaMovement - qtyDasar)
            Next

            If kurangCount > 0 Then
                If kurangCount > 10 Then
                    sbDetail.AppendLine("Dan " & (kurangCount - 10).ToString() & " item lain juga tidak cukup.")
                    sbDetail.AppendLine()
                End If
                sbDetail.Append("Kemungkinan stok belum terbentuk di layer FIFO. Jalankan backfill FIFO untuk sinkronisasi layer.")
                Return sbDetail.ToString().Trim()
            End If

            ' No line ran short on current balances, so the message shows a preview of the stock
            ' lines and says the shortage could not be reproduced.
            Return "STOCK FIFO TIDAK CUKUP." & Environment.NewLine &
                   "Nota: " & kodePr & Environment.NewLine & Environment.NewLine &
                   BuildReturPembelianAuditPreview(dtDet) & Environment.NewLine & Environment.NewLine &
                   "Diagnosa simulasi per detail tidak menemukan layer yang kurang pada saldo FIFO / mutasi saat ini." & Environment.NewLine &
                   "Kemungkinan error berasal dari procedure lama, urutan posting historis, atau data yang belum sinkron." & Environment.NewLine &
                   "Jalankan backfill FIFO untuk sinkronisasi layer."
        Catch ex As Exception
            Return "STOCK FIFO TIDAK CUKUP." & Environment.NewLine & "Detail diagnosa gagal: " & ex.Message
        End Try
    End Function

    ''' <summary>
    ''' Lists up to five stock lines of a detail table shaped like the one loaded in
    ''' BuildFifoKurangDetailMessage (qty, konversi, kodebarang, detail_id, kodelokasi). Lines at or
    ''' below 0.01 base units are skipped with the same threshold.
    ''' </summary>
    Private Function BuildReturPembelianAuditPreview(ByVal dtDet As DataTable) As String
        If dtDet Is Nothing OrElse dtDet.Rows.Count = 0 Then
            Return "Preview detail stock: tidak ada detail."
        End If

        Dim sb As New System.Text.StringBuilder
        sb.AppendLine("Preview detail stock:")

        Dim count As Integer = 0

        For Each row As DataRow In dtDet.Rows
            Dim qty As Decimal = Convert.ToDecimal(row("qty"))
            Dim faktorqty As Decimal = Convert.ToDecimal(row("konversi"))
            Dim qtyDasar As Decimal = qty * faktorqty

            If qtyDasar <= 0.01D Then Continue For

            ' count is raised before the limit test, so the sixth stock line makes it 6 and ends
            ' the loop without being printed.
            count += 1
            If count > 5 Then Exit For

            sb.AppendLine(count.ToString() & ". Barang: " & Convert.ToString(row("kodebarang")))
            sb.AppendLine("   ID Detail: " & Convert.ToString(row("detail_id")))
            sb.AppendLine("   Lokasi: " & If(String.IsNullOrWhiteSpace(Convert.ToString(row("kodelokasi"))), "(KOSONG)", Convert.ToString(row("kodelokasi"))))
            sb.AppendLine("   " & qty.ToString("N2") & " x " & faktorqty.ToString("N2") & " = " & qtyDasar.ToString("N2"))
            sb.AppendLine()
        Next

        ' A zero count here means every line was skipped by the threshold, so there is nothing to
        ' list.
        If count = 0 Then
            sb.Append("Semua detail bernilai jasa / non-stock.")
        Else
            ' Cuts the newline left by the last blank AppendLine before the final Trim.
            sb.Length -= Environment.NewLine.Length
        End If

        Return sb.ToString().Trim()
    End Function

    ''' <summary>
    ''' True when the detail base quantity matches both the RETUR_BELI consumption total and the
    ''' movement total within FIFO_TOLERANSI. It uses the same sums as data_record's FIFO
    ''' subqueries. For example, detail 24, consumption 24 and movement 23.5 give False. A blank
    ''' code, or no result row, returns True, so the caller doesn't repost.
    ''' </summary>
    Private Function IsFifoReturPembelianBalanced(ByVal kodePr As String) As Boolean
        If String.IsNullOrWhiteSpace(kodePr) Then Return True

        Dim fDet As String = If(TableHasColumn("trprdetail", "DLT"), " AND COALESCE(d.DLT,'0')='0'", "")
        Using cmd As New MySqlCommand("SELECT " &
                                      "COALESCE((SELECT SUM(CASE WHEN COALESCE(d.konversi,0) > 0 THEN COALESCE(d.qty,0) * COALESCE(d.konversi,0) ELSE 0 END) FROM trprdetail d WHERE d.kodepr = @kodepr" & fDet & "),0) AS qty_detail, " &
                                      "COALESCE((SELECT SUM(COALESCE(c.qty_pakai,0)) FROM trfifo_consumption c WHERE c.out_type = 'RETUR_BELI' AND c.out_no = @kodepr),0) AS qty_consumption, " &
                                      "COALESCE((SELECT SUM(COALESCE(m.qty_out,0)) FROM trstock_movement m WHERE m.transaksi_type = 'RETUR_BELI' AND m.transaksi_no = @kodepr),0) AS qty_movement", sqlConnection)
            cmd.Parameters.AddWithValue("@kodepr", kodePr)
            Using rd As MySqlDataReader = cmd.ExecuteReader()
                If rd.Read Then
                    Dim qtyDetail As Decimal = Convert.ToDecimal(rd("qty_detail"))
                    Dim qtyConsumption As Decimal = Convert.ToDecimal(rd("qty_consumption"))
                    Dim qtyMovement As Decimal = Convert.ToDecimal(rd("qty_movement"))

                    Return Math.Abs(qtyDetail - qtyConsumption) <= FIFO_TOLERANSI AndAlso
                           Math.Abs(qtyDetail - qtyMovement) <= FIFO_TOLERANSI
                End If
            End Using
        End Using

        Return True
    End Function

    ''' <summary>
    ''' Creates the BELUM FIFO check item once and links it into Bar3 only if no link to it exists
    ''' yet, so repeated calls don't add duplicate buttons. It does nothing when the bar manager or
    ''' the bar is missing.
    ''' </summary>
    Private Sub EnsureBelumFifoButton()
        If BarManager2 Is Nothing OrElse Bar3 Is Nothing Then Exit Sub

        If btnBelumFifo Is Nothing Then
            btnBelumFifo = New DevExpress.XtraBars.BarCheckItem(BarManager2)
            btnBelumFifo.Caption = "BELUM FIFO"
            btnBelumFifo.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
            AddHandler btnBelumFifo.CheckedChanged, AddressOf BtnBelumFifo_CheckedChanged
        End If

        Dim sudahAda As Boolean = False
        ' Links are compared by item reference, not caption.
        For i As Integer = 0 To Bar3.ItemLinks.Count - 1
            If Bar3.ItemLinks(i).Item Is btnBelumFifo Then
                sudahAda = True
                Exit For
            End If
        Next

        If Not sudahAda Then
            Bar3.ItemLinks.Add(btnBelumFifo)
        End If
    End Sub

    ''' <summary>
    ''' Same create-once, link-once pattern as EnsureBelumFifoButton, for the repost button.
    ''' </summary>
    Private Sub EnsureFifoReturPembelianButton()
        If BarManager2 Is Nothing OrElse Bar3 Is Nothing Then Exit Sub

        If btnFifoReturPembelian Is Nothing Then
            btnFifoReturPembelian = New DevExpress.XtraBars.BarButtonItem(BarManager2, "FIFO RETUR PEMBELIAN")
            btnFifoReturPembelian.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
            AddHandler btnFifoReturPembelian.ItemClick, AddressOf BtnFifoReturPembelian_ItemClick
        End If

        Dim sudahAda As Boolean = False
        For i As Integer = 0 To Bar3.ItemLinks.Count - 1
            If Bar3.ItemLinks(i).Item Is btnFifoReturPembelian Then
                sudahAda = True
                Exit For
            End If
        Next

        If Not sudahAda Then
            Bar3.ItemLinks.Add(btnFifoReturPembelian)
        End If
    End Sub

    Private Sub BtnFifoReturPembelian_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        RepostFifoReturPembelianSelected()
    End Sub

    ''' <summary>
    ''' Reposts FIFO for the focused return after a confirmation. The steps are: harmonise layer
    ''' statuses, check the document exists, clear the old RETUR_BELI rows, call the stored
    ''' procedure, then use the application's own posting when the totals don't balance or the
    ''' procedure fails in a recognised way.
    ''' </summary>
    Private Sub RepostFifoReturPembelianSelected()
        If GridView1.GetFocusedDataRow Is Nothing Then
            PopupHelper.Show("Pilih data retur pembelian terlebih dahulu.")
            Exit Sub
        End If

        ' data_record aliases the column as KodePr; the DataRow lookup by "kodepr" still finds it
        ' because column-name lookup falls back to a case-insensitive match.
        Dim kodePr As String = Convert.ToString(GridView1.GetFocusedDataRow("kodepr")).Trim
        If String.IsNullOrWhiteSpace(kodePr) Then Exit Sub

        Dim confirm = PopupHelper.Show(
            "Posting ulang FIFO untuk retur pembelian " & kodePr & "?" & Environment.NewLine &
            "Proses ini hanya membersihkan jejak FIFO lama dan membentuk ulang FIFO retur pembelian." & Environment.NewLine &
            "Header/detail retur pembelian tidak akan dihapus.",
            "FIFO RETUR PEMBELIAN",
            MessageBoxButtons.YesNo,
            MessageBoxIcon.Question)
        If confirm <> DialogResult.Yes Then Exit Sub

        Try
            Cursor = Cursors.WaitCursor
            ' Opens the shared connection that every helper in this flow uses; the Finally block
            ' closes it.
            bukaDB()
            HarmonizeFifoLayerStatus()

            ' Stops before any FIFO row is changed when the header or all detail lines are missing
            ' or DLT-marked.
            If Not ReturPembelianMasihAda(kodePr) Then
                Throw New Exception("Dokumen retur pembelian tidak ditemukan pada header/detail. Posting FIFO dibatalkan.")
            End If

            ' Puts back consumed layer quantity and deletes this return's consumption and movement
            ' rows in its own committed transaction, so the procedure starts from a state with no
            ' RETUR_BELI rows for the code.
            RollbackFifoReturPembelianTanpaProc(kodePr)

            Try
                Using cmd As New MySqlCommand("CALL sp_fifo_post_retur_pembelian(@kodepr, @user)", sqlConnection)
                    cmd.Parameters.AddWithValue("@kodepr", kodePr)
                    cmd.Parameters.AddWithValue("@user", Form1.KODE.Caption)
                    cmd.ExecuteNonQuery()
                End Using

                ' The procedure finished but the totals still disagree, so the application's
                ' posting redoes the work. That posting clears the RETUR_BELI rows first, so
                ' nothing is counted twice.
                If Not IsFifoReturPembelianBalanced(kodePr) Then
                    PostFifoReturPembelianTanpaDlt(kodePr)
                End If
            Catch ex As MySql.Data.MySqlClient.MySqlException
                Dim msg As String = If(ex.Message, "")
                ' The error text is sorted into three cases. An unknown DLT column or a missing
                ' procedure leads to the application's posting. A shortage message leads to a
                ' rollback followed by the application's posting. Anything else is rethrown with
                ' the server message.
                Dim isDltSchemaError As Boolean = msg.IndexOf("Unknown column 'DLT'", StringComparison.OrdinalIgnoreCase) >= 0 _
                                                  OrElse (msg.IndexOf("procedure", StringComparison.OrdinalIgnoreCase) >= 0 _
                                                          AndAlso msg.IndexOf("does not exist", StringComparison.OrdinalIgnoreCase) >= 0)
                Dim isStokFifoKurang As Boolean = msg.IndexOf("stok fifo tidak cukup", StringComparison.OrdinalIgnoreCase) >= 0

                If isDltSchemaError Then
                    PostFifoReturPembelianTanpaDlt(kodePr)
                ElseIf isStokFifoKurang Then
                    ' Upaya terakhir oleh aplikasi: rollback lalu hitung manual posting dari DB
                    ' (tanpa asumsi kolom) agar layer qty negatif bisa terkoreksi jika hitungan DB valid.
                    Try
                        RollbackFifoReturPembelianTanpaProc(kodePr)
                    Catch
                    End Try

                    Try
                        PostFifoReturPembelianTanpaDlt(kodePr)
                    Catch ex2 As Exception
                        ' The wrapped message keeps the shortage phrase, which the outer Catch
                        ' matches case-insensitively to show the per-line diagnosis.
                        Throw New Exception("STOK FIFO TIDAK CUKUP. " & ex2.Message, ex2)
                    End Try
                Else
                    Throw New Exception("FIFO Retur Pembelian gagal diposting ulang: " & msg)
                End If
            End Try

            ' Reached only when no step above threw; the grid is then reloaded so the row's FIFO
            ' status reflects the new posting.
            PopupHelper.Show("FIFO Retur Pembelian berhasil diposting ulang.", "FIFO RETUR PEMBELIAN", MessageBoxButtons.OK, MessageBoxIcon.Information)
            data_record()
        Catch ex As Exception
            Dim msgUi As String = ex.Message
            ' Only shortage errors are replaced by the diagnosis. It runs here, before Finally
            ' closes the connection, because it queries the database.
            If msgUi.IndexOf("stok fifo tidak cukup", StringComparison.OrdinalIgnoreCase) >= 0 Then
                Try
                    msgUi = BuildFifoKurangDetailMessage(kodePr)
                Catch
                    ' Fallback biarkan pesan asli error sebelumnya.
                End Try
            End If
            PopupHelper.Show(msgUi, "FIFO RETUR PEMBELIAN", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            Cursor = Cursors.Default
            ' Errors from closing are swallowed so they don't replace the popup the user has
            ' already seen.
            Try
                TutupDB()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Undoes a return's FIFO posting in one transaction: it adds consumed quantity back to each
    ''' layer, then deletes the consumption rows, then the movement rows. The layer update must run
    ''' first because it reads the consumption rows being deleted. Any failure rolls back and
    ''' rethrows. A second call finds no consumption rows and changes nothing.
    ''' </summary>
    Private Sub RollbackFifoReturPembelianTanpaProc(ByVal kodePr As String)
        Dim trx As MySqlTransaction = Nothing
        Try
            trx = sqlConnection.BeginTransaction()

            ' Consumption is summed per layer_id first, so several slices taken from one layer go
            ' back as a single addition.
            Using cmd As New MySqlCommand("UPDATE trfifo_layer l " &
                                          "JOIN (SELECT layer_id, SUM(qty_pakai) AS qty_pakai FROM trfifo_consumption " &
                                          "      WHERE out_type = 'RETUR_BELI' AND out_no = @kodepr GROUP BY layer_id) c ON c.layer_id = l.layer_id " &
                                          "SET l.qty_sisa = l.qty_sisa + c.qty_pakai, " &
                                          "    l.status_layer = CASE WHEN (l.qty_sisa + c.qty_pakai) > 0 THEN 'OPEN' ELSE l.status_layer END, " &
                                          "    l.updated_at = NOW(), l.updated_by = @usr", sqlConnection, trx)
                cmd.Parameters.AddWithValue("@usr", Form1.KODE.Caption)
                cmd.Parameters.AddWithValue("@kodepr", kodePr)
                cmd.ExecuteNonQuery()
            End Using

            Using cmd As New MySqlCommand("DELETE FROM trfifo_consumption WHERE out_type = 'RETUR_BELI' AND out_no = @kodepr", sqlConnection, trx)
                cmd.Parameters.AddWithValue("@kodepr", kodePr)
                cmd.ExecuteNonQuery()
            End Using

            Using cmd As New MySqlCommand("DELETE FROM trstock_movement WHERE transaksi_type = 'RETUR_BELI' AND transaksi_no = @kodepr", sqlConnection, trx)
                cmd.Parameters.AddWithValue("@kodepr", kodePr)
                cmd.ExecuteNonQuery()
            End Using

            trx.Commit()
        Catch
            Try
                If trx IsNot Nothing Then trx.Rollback()
            Catch
            End Try
            Throw
        Finally
            Try
                If trx IsNot Nothing Then trx.Dispose()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Posts a return's FIFO in a single transaction, independent of the stored procedure. It
    ''' harmonises statuses, checks the header, clears the old RETUR_BELI rows, then consumes layers
    ''' oldest-first for each detail line. Any exception rolls all of it back, including the status
    ''' harmonising, and is rethrown. Its shortage message contains the phrase the caller matches
    ''' on.
    ''' </summary>
    Private Sub PostFifoReturPembelianTanpaDlt(ByVal kodePr As String)
        Dim trx As MySqlTransaction = Nothing
        Try
            Dim hasHeaderDlt As Boolean = TableHasColumn("trprheader", "DLT")
            Dim hasDetailDlt As Boolean = TableHasColumn("trprdetail", "DLT")
            Dim fHead As String = If(hasHeaderDlt, " AND COALESCE(DLT,'0') = '0'", "")
            Dim fDet As String = If(hasDetailDlt, " AND COALESCE(DLT,'0') = '0'", "")

            trx = sqlConnection.BeginTransaction()

            ' Same status harmonising as HarmonizeFifoLayerStatus, but inside this transaction so
            ' it is undone along with a failed posting.
            Using cmd As New MySqlCommand("UPDATE trfifo_layer " &
                                          "SET status_layer = CASE WHEN COALESCE(qty_sisa,0) > 0 THEN 'OPEN' ELSE 'CLOSED' END, " &
                                          "    updated_at = NOW(), updated_by = @usr " &
                                          "WHERE (COALESCE(qty_sisa,0) > 0 AND COALESCE(status_layer,'') <> 'OPEN') " &
                                          "   OR (COALESCE(qty_sisa,0) <= 0 AND COALESCE(status_layer,'') <> 'CLOSED')", sqlConnection, trx)
                cmd.Parameters.AddWithValue("@usr", Form1.KODE.Caption)
                cmd.ExecuteNonQuery()
            End Using

            ' The header must exist and not be DLT-marked; otherwise the exception rolls back the
            ' status update above.
            Using cmd As New MySqlCommand("SELECT COUNT(1) FROM trprheader WHERE kodepr = @kodepr" & fHead, sqlConnection, trx)
                cmd.Parameters.AddWithValue("@kodepr", kodePr)
                If Convert.ToInt32(cmd.ExecuteScalar()) = 0 Then
                    Throw New Exception("Dokumen retur pembelian tidak ditemukan / sudah dihapus")
                End If
            End Using

            ' Same clearing as RollbackFifoReturPembelianTanpaProc, inside this transaction.
            ' Calling it after the procedure has posted all or part of the return therefore does
            ' not count anything twice.
            Using cmd As New MySqlCommand("UPDATE trfifo_layer l " &
                                          "JOIN (SELECT layer_id, SUM(qty_pakai) AS qty_pakai FROM trfifo_consumption " &
                                          "      WHERE out_type = 'RETUR_BELI' AND out_no = @kodepr GROUP BY layer_id) c ON c.layer_id = l.layer_id " &
                                          "SET l.qty_sisa = l.qty_sisa + c.qty_pakai, " &
                                          "    l.status_layer = CASE WHEN (l.qty_sisa + c.qty_pakai) > 0 THEN 'OPEN' ELSE l.status_layer END, " &
                                          "    l.updated_at = NOW(), l.updated_by = @usr", sqlConnection, trx)
                cmd.Parameters.AddWithValue("@usr", Form1.KODE.Caption)
                cmd.Parameters.AddWithValue("@kodepr", kodePr)
                cmd.ExecuteNonQuery()
            End Using

            Using cmd As New MySqlCommand("DELETE FROM trfifo_consumption WHERE out_type = 'RETUR_BELI' AND out_no = @kodepr", sqlConnection, trx)
                cmd.Parameters.AddWithValue("@kodepr", kodePr)
                cmd.ExecuteNonQuery()
            End Using

            Using cmd As New MySqlCommand("DELETE FROM trstock_movement WHERE transaksi_type = 'RETUR_BELI' AND transaksi_no = @kodepr", sqlConnection, trx)
                cmd.Parameters.AddWithValue("@kodepr", kodePr)
                cmd.ExecuteNonQuery()
            End Using

            Dim dtDet As New DataTable
            ' All lines are loaded in ID order without a konversi filter; lines whose base
            ' quantity is zero or negative simply never enter the consumption loop.
            Using cmd As New MySqlCommand("SELECT CAST(ID AS CHAR) AS ID, kodebarang, COALESCE(kodelokasi,'') AS kodelokasi, " &
                                          "COALESCE(qty,0) AS qty, COALESCE(konversi,0) AS konversi " &
                                          "FROM trprdetail " &
                                          "WHERE kodepr = @kodepr" & fDet & " " &
                                          "ORDER BY ID", sqlConnection, trx)
                cmd.Parameters.AddWithValue("@kodepr", kodePr)
                Using da As New MySqlDataAdapter(cmd)
                    da.Fill(dtDet)
                End Using
            End Using

            For Each row As DataRow In dtDet.Rows
                Dim detailId As String = Convert.ToString(row("ID"))
                Dim kodeBarang As String = Convert.ToString(row("kodebarang"))
                Dim kodeLokasi As String = Convert.ToString(row("kodelokasi"))
                Dim qty As Decimal = Convert.ToDecimal(row("qty"))
                Dim faktorqty As Decimal = Convert.ToDecimal(row("konversi"))
                Dim qtyDasar As Decimal = qty * faktorqty

                ' Takes slices from the oldest open layers until the line's base quantity is
                ' covered. For example, a need of 24 against layers of 10 and 30 takes 10 (closing
                ' the first), then 14, leaving the second layer at 16.
                While qtyDasar > 0D
                    Dim layerId As Long = 0
                    Dim sisaLayer As Decimal = 0D
                    Dim hppUnit As Decimal = 0D

                    ' Picks the oldest layer with stock, with layer_id breaking ties on the same
                    ' date. FOR UPDATE locks it until commit, and the query runs again on each
                    ' pass because the previous slice may have emptied the layer.
                    Using cmdLayer As New MySqlCommand("SELECT layer_id, qty_sisa, hpp_unit " &
                                                       "FROM trfifo_layer " &
                                                       "WHERE kodebarang = @kodebarang " &
                                                       "  AND COALESCE(kodelokasi,'') = @kodelokasi " &
                                                       "  AND qty_sisa > 0 " &
                                                       "ORDER BY tanggal_masuk, layer_id " &
                                                       "LIMIT 1 FOR UPDATE", sqlConnection, trx)
                        cmdLayer.Parameters.AddWithValue("@kodebarang", kodeBarang)
                        cmdLayer.Parameters.AddWithValue("@kodelokasi", kodeLokasi)
                        Using rdLayer As MySqlDataReader = cmdLayer.ExecuteReader()
                            If rdLayer.Read Then
                                layerId = Convert.ToInt64(rdLayer("layer_id"))
                                sisaLayer = Convert.ToDecimal(rdLayer("qty_sisa"))
                                hppUnit = Convert.ToDecimal(rdLayer("hpp_unit"))
                            End If
                        End Using
                    End Using

                    ' No open layer remains for this item and location, so the whole posting is
                    ' abandoned and rolled back.
                    If layerId <= 0 Then
                        Throw New Exception("Stok FIFO tidak cukup untuk retur pembelian")
                    End If

                    ' The slice is the smaller of what the line still needs and what the layer
                    ' holds.
                    Dim qtyPakai As Decimal = Math.Min(qtyDasar, sisaLayer)
                    ' Stops the loop rather than letting it repeat without reducing qtyDasar.
                    If qtyPakai <= 0D Then
                        Throw New Exception("Stok FIFO tidak valid untuk retur pembelian")
                    End If

                    ' One consumption row per slice, valued at the layer's unit cost; for example
                    ' 14 × 2,500 gives nilai_hpp 35,000.
                    Using cmdConsume As New MySqlCommand("INSERT INTO trfifo_consumption(tanggal_keluar, out_type, out_no, out_detail_id, kodebarang, kodelokasi, layer_id, qty_pakai, hpp_unit, nilai_hpp, created_at, created_by) " &
                                                         "VALUES(NOW(), 'RETUR_BELI', @kodepr, @detid, @kodebarang, @kodelokasi, @layerid, @qtypakai, @hpp, @nilaihpp, NOW(), @usr)", sqlConnection, trx)
                        cmdConsume.Parameters.AddWithValue("@kodepr", kodePr)
                        cmdConsume.Parameters.AddWithValue("@detid", detailId)
                        cmdConsume.Parameters.AddWithValue("@kodebarang", kodeBarang)
                        cmdConsume.Parameters.AddWithValue("@kodelokasi", kodeLokasi)
                        cmdConsume.Parameters.AddWithValue("@layerid", layerId)
                        cmdConsume.Parameters.AddWithValue("@qtypakai", qtyPakai)
                        cmdConsume.Parameters.AddWithValue("@hpp", hppUnit)
                        cmdConsume.Parameters.AddWithValue("@nilaihpp", qtyPakai * hppUnit)
                        cmdConsume.Parameters.AddWithValue("@usr", Form1.KODE.Caption)
                        cmdConsume.ExecuteNonQuery()
                    End Using

                    ' status_layer is assigned before qty_sisa, and MySQL evaluates single-table
                    ' assignments left to right, so the CASE tests the old balance minus the
                    ' slice. Swapping the two would subtract the slice twice in the test.
                    Using cmdUpdateLayer As New MySqlCommand("UPDATE trfifo_layer " &
                                                             "SET status_layer = CASE WHEN (qty_sisa - @qtypakai) <= 0 THEN 'CLOSED' ELSE 'OPEN' END, " &
                                                             "qty_sisa = qty_sisa - @qtypakai, " &
                                                             "updated_at = NOW(), updated_by = @usr " &
                                                             "WHERE layer_id = @layerid", sqlConnection, trx)
                        cmdUpdateLayer.Parameters.AddWithValue("@qtypakai", qtyPakai)
                        cmdUpdateLayer.Parameters.AddWithValue("@usr", Form1.KODE.Caption)
                        cmdUpdateLayer.Parameters.AddWithValue("@layerid", layerId)
                        cmdUpdateLayer.ExecuteNonQuery()
                    End Using

                    ' A matching outgoing movement per slice, with the same quantity and value as
                    ' the consumption row. Both totals therefore add up to the line's base
                    ' quantity, which is what IsFifoReturPembelianBalanced checks.
                    Using cmdMovement As New MySqlCommand("INSERT INTO trstock_movement(tanggal, transaksi_type, transaksi_no, ref_detail_id, kodebarang, kodelokasi, qty_in, qty_out, nilai_in, nilai_out, created_at, created_by) " &
                                                          "VALUES(NOW(), 'RETUR_BELI', @kodepr, @detid, @kodebarang, @kodelokasi, 0, @qtypakai, 0, @nilaiout, NOW(), @usr)", sqlConnection, trx)
                        cmdMovement.Parameters.AddWithValue("@kodepr", kodePr)
                        cmdMovement.Parameters.AddWithValue("@detid", detailId)
                        cmdMovement.Parameters.AddWithValue("@kodebarang", kodeBarang)
                        cmdMovement.Parameters.AddWithValue("@kodelokasi", kodeLokasi)
                        cmdMovement.Parameters.AddWithValue("@qtypakai", qtyPakai)
                        cmdMovement.Parameters.AddWithValue("@nilaiout", qtyPakai * hppUnit)
                        cmdMovement.Parameters.AddWithValue("@usr", Form1.KODE.Caption)
                        cmdMovement.ExecuteNonQuery()
                    End Using

                    ' Moves the loop forward; it ends when the line is fully covered.
                    qtyDasar -= qtyPakai
                End While
            Next

            ' Commits only after every line has been covered, so a shortage on any line leaves the
            ' database as it was.
            trx.Commit()
        Catch
            Try
                If trx IsNot Nothing Then trx.Rollback()
            Catch
            End Try
            Throw
        Finally
            Try
                If trx IsNot Nothing Then trx.Dispose()
            Catch
            End Try
        End Try
    End Sub

    Private Sub BtnBelumFifo_CheckedChanged(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        ApplyBelumFifoFilter()
    End Sub

    ''' <summary>
    ''' Shows only BELUM FIFO rows while the check item is checked and clears the column filter
    ''' otherwise. It is also called at the end of data_record so a reload keeps the filter. When
    ''' filtered rows exist, focus moves to the first one.
    ''' </summary>
    Private Sub ApplyBelumFifoFilter()
        If GridView1 Is Nothing Then Exit Sub

        Dim col As DevExpress.XtraGrid.Columns.GridColumn = FindGridColumn("StatusFIFO")
        If col Is Nothing Then Exit Sub

        If btnBelumFifo Is Nothing OrElse Not btnBelumFifo.Checked Then
            col.ClearFilter()
        Else
            col.FilterInfo = New DevExpress.XtraGrid.Columns.ColumnFilterInfo("[StatusFIFO] = 'BELUM FIFO'")
            If GridView1.DataRowCount > 0 Then
                GridView1.FocusedRowHandle = 0
            End If
        End If
    End Sub

    ''' <summary>
    ''' Adds StatusFIFO and CatatanFIFO to the loaded table (only if missing) and fills them for
    ''' each row from the three hidden FIFO totals. For example, Detail 24, Consumption 24 and
    ''' Movement 0 give BELUM FIFO with the note "Detail=24.00; Consumption=24.00; Movement=0.00".
    ''' </summary>
    Private Sub UpdateReturPembelianFifoStatus(ByVal dt As DataTable)
        If dt Is Nothing Then Exit Sub

        If Not dt.Columns.Contains("StatusFIFO") Then dt.Columns.Add("StatusFIFO", GetType(String))
        If Not dt.Columns.Contains("CatatanFIFO") Then dt.Columns.Add("CatatanFIFO", GetType(String))

        For Each row As DataRow In dt.Rows
            Dim qtyDetail As Decimal = GetDecimalValue(row, "QtyDetailFifo")
            Dim qtyConsumption As Decimal = GetDecimalValue(row, "QtyConsumptionFifo")
            Dim qtyMovement As Decimal = GetDecimalValue(row, "QtyMovementFifo")

            ' A return with no stock lines and no posting has all three totals NULL; they read as
            ' 0 and the row is marked OK.
            Dim belumFifo As Boolean = Math.Abs(qtyDetail - qtyConsumption) > FIFO_TOLERANSI OrElse _
                                       Math.Abs(qtyDetail - qtyMovement) > FIFO_TOLERANSI

            row("StatusFIFO") = If(belumFifo, "BELUM FIFO", "OK")
            row("CatatanFIFO") = "Detail=" & Format(qtyDetail, "N2") & _
                                 "; Consumption=" & Format(qtyConsumption, "N2") & _
                                 "; Movement=" & Format(qtyMovement, "N2")
        Next
    End Sub

    ''' <summary>
    ''' Colours only the StatusFIFO cells, red for BELUM FIFO and green for OK. Negative row handles
    ''' (group and special rows) are left alone, as is any other value.
    ''' </summary>
    Private Sub GridView1_RowCellStyle(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Handles GridView1.RowCellStyle
        If e.RowHandle < 0 OrElse e.Column Is Nothing Then Exit Sub
        If Not String.Equals(e.Column.FieldName, "StatusFIFO", StringComparison.OrdinalIgnoreCase) Then Exit Sub

        Dim status As String = Convert.ToString(GridView1.GetRowCellValue(e.RowHandle, "StatusFIFO")).Trim().ToUpperInvariant()

        If status = "BELUM FIFO" Then
            e.Appearance.BackColor = Color.IndianRed
            e.Appearance.ForeColor = Color.White
        ElseIf status = "OK" Then
            e.Appearance.BackColor = Color.MediumSeaGreen
            e.Appearance.ForeColor = Color.White
        End If
    End Sub

    ''' <summary>
    ''' Returns the first column whose FieldName or Name equals the text, ignoring case, or Nothing
    ''' when there is no grid or no match.
    ''' </summary>
    Private Function FindGridColumn(ByVal fieldName As String) As DevExpress.XtraGrid.Columns.GridColumn
        If GridView1 Is Nothing OrElse GridView1.Columns Is Nothing Then Return Nothing

        For i As Integer = 0 To GridView1.Columns.Count - 1
            Dim column As DevExpress.XtraGrid.Columns.GridColumn = GridView1.Columns(i)
            If String.Equals(column.FieldName, fieldName, StringComparison.OrdinalIgnoreCase) Then
                Return column
            End If
            If String.Equals(column.Name, fieldName, StringComparison.OrdinalIgnoreCase) Then
                Return column
            End If
        Next

        Return Nothing
    End Function

    ''' <summary>
    ''' Picks the header column data_record shows as KodePH, preferring kodeph over kodepi when both
    ''' exist. It falls back to "kodepi" when neither is found or the lookup fails. The result is
    ''' always one of those two literals, which is what lets it be concatenated into the SELECT.
    ''' </summary>
    Private Function GetKolomReferensiRetur() As String
        Dim result As String = "kodepi"
        Try
            Using cmd As New MySqlCommand("SELECT column_name FROM information_schema.columns " &
                                          "WHERE table_schema = DATABASE() " &
                                          "AND table_name = 'trprheader' " &
                                          "AND column_name IN ('kodeph','kodepi') " &
                                          "ORDER BY CASE column_name WHEN 'kodeph' THEN 0 ELSE 1 END LIMIT 1", sqlConnection)
                Dim resultDb As Object = cmd.ExecuteScalar()
                If resultDb IsNot Nothing AndAlso Not IsDBNull(resultDb) Then
                    result = Convert.ToString(resultDb)
                End If
            End Using
        Catch
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Tells data_record whether trprheader has a status column; a failed lookup counts as no
    ''' column.
    ''' </summary>
    Private Function HasKolomStatusRetur() As Boolean
        Try
            Using cmd As New MySqlCommand("SELECT COUNT(*) FROM information_schema.columns " &
                                          "WHERE table_schema = DATABASE() " &
                                          "AND table_name = 'trprheader' " &
                                          "AND column_name = 'status'", sqlConnection)
                Return Convert.ToInt32(cmd.ExecuteScalar()) > 0
            End Using
        Catch
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Any status that is non-empty and not KREDIT counts as paid at once. Otherwise trphdetail
    ''' rows referencing the code decide. The query with the dlt filter is tried first and, if it
    ''' fails, repeated without the filter. If both fail the answer is False.
    ''' </summary>
    Private Function ReturPembelianSudahDibayar(ByVal kodePr As String, ByVal statusRetur As String) As Boolean
        Dim status As String = (If(statusRetur, "")).Trim().ToUpperInvariant()
        If status <> "" AndAlso status <> "KREDIT" Then
            Return True
        End If

        Try
            Using cmd As New MySqlCommand("SELECT COUNT(*) FROM trphdetail WHERE kodepi = @kodepr AND IFNULL(dlt,'0')='0'", sqlConnection)
                cmd.Parameters.AddWithValue("@kodepr", kodePr)
                Return Convert.ToInt32(cmd.ExecuteScalar()) > 0
            End Using
        Catch
            Try
                Using cmd As New MySqlCommand("SELECT COUNT(*) FROM trphdetail WHERE kodepi = @kodepr", sqlConnection)
                    cmd.Parameters.AddWithValue("@kodepr", kodePr)
                    Return Convert.ToInt32(cmd.ExecuteScalar()) > 0
                End Using
            Catch
            End Try
        End Try

        Return False
    End Function

    ''' <summary>
    ''' Maps the English three-letter month in CBOBULAN to 1–12 in int_bulan; text that matches no
    ''' case leaves int_bulan unchanged.
    ''' </summary>
    Sub bulan()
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
    ''' Makes every grid column read-only. data_record calls it after binding, because columns for a
    ''' newly bound table start editable.
    ''' </summary>
    Sub Read_only()
        For Col As Integer = 0 To GridView1.Columns.Count - 1
            GridView1.Columns(Col).OptionsColumn.AllowEdit = False
        Next
    End Sub

    ''' <summary>
    ''' Reloads the grid for the selected month and year. It adapts the SELECT to the schema
    ''' (reference column, status column, DLT filter), computes the FIFO status, then formats, hides
    ''' and orders columns and reapplies the BELUM FIFO filter.
    ''' </summary>
    Public Sub data_record()
        bulan()
        Try
            bukaDB()
            Dim kolomReferensiRetur As String = GetKolomReferensiRetur()
            Dim adaStatusRetur As Boolean = HasKolomStatusRetur()
            ' Without a status column every row gets an empty Status, which
            ' ReturPembelianSudahDibayar treats the same as KREDIT.
            Dim selectStatus As String = If(adaStatusRetur, "ifnull(h.status,'')", "''")
            ' KodePH is blanked for KREDIT returns and shown for any other status; without a
            ' status column the reference is shown as stored.
            Dim selectReferensiReturSudahDibayar As String = If(adaStatusRetur, "(case when upper(ifnull(h.status,'')) = 'KREDIT' then '' else ifnull(h." & kolomReferensiRetur & ", '') end)", "ifnull(h." & kolomReferensiRetur & ", '')")
            ' Like IsFifoReturPembelianBalanced, the detail subquery skips deleted lines where a
            ' DLT column exists. Each returns NULL when there are no rows.
            Dim fDetFifo As String = If(TableHasColumn("trprdetail", "DLT"), " AND COALESCE(d.DLT,'0')='0'", "")
            ' Correlated subqueries run for each header; each yields NULL when no rows match,
            ' which GetDecimalValue later reads as 0.
            Dim subQtyDetailFifo As String = "(SELECT SUM(CASE WHEN COALESCE(d.konversi,0) > 0 THEN COALESCE(d.qty,0) * COALESCE(d.konversi,0) ELSE 0 END) FROM trprdetail d WHERE d.kodepr = h.kodepr" & fDetFifo & ")"
            Dim subQtyConsumptionFifo As String = "(SELECT SUM(COALESCE(c.qty_pakai,0)) FROM trfifo_consumption c WHERE c.out_type = 'RETUR_BELI' AND c.out_no = h.kodepr)"
            Dim subQtyMovementFifo As String = "(SELECT SUM(COALESCE(m.qty_out,0)) FROM trstock_movement m WHERE m.transaksi_type = 'RETUR_BELI' AND m.transaksi_no = h.kodepr)"

            ' The left join keeps returns whose supplier is missing, with an empty NamaSupplier.
            ' Rows are sorted newest invoice first.
            Dim strsqlGridControl1 As String = "select h.kodepr as KodePr, " &
                                                        "DATE_FORMAT(h.tanggalfaktur, '%d-%m-%Y') as TanggalFaktur, " &
                                                        "ifnull(s.namasupplier,'') as NamaSupplier, " &
                                                        "" & selectReferensiReturSudahDibayar & " as KodePH, " &
                                                        "" & selectStatus & " as Status, " &
                                                        "h.biaya as Biaya, " &
                                                        "h.subtotal as Subtotal, " &
                                                        "h.pajak as Pajak, " &
                                                        "h.total as Total, " &
                                                        "h.kodeakuntotal as kodeakuntotal, " &
                                                        "DATE_FORMAT(h.tanggaledit, '%d-%m-%Y') as TanggalEdit, " &
                                                        "" & subQtyDetailFifo & " as QtyDetailFifo, " &
                                                        "" & subQtyConsumptionFifo & " as QtyConsumptionFifo, " &
                                                        "" & subQtyMovementFifo & " as QtyMovementFifo " &
                                                        "from trprheader h " &
                                                        "left join mssupplier s on s.kodesupplier = h.kodesupplier " &
                                                        "where MONTH(h.tanggalfaktur) = @bulan AND YEAR(h.tanggalfaktur) = @tahun " &
                                                        "order by h.tanggalfaktur desc"
            Dim da As New MySqlDataAdapter(strsqlGridControl1, sqlConnection)
            da.SelectCommand.Parameters.AddWithValue("@bulan", int_bulan)
            ' A TXTTAHUN value that can't convert to Integer throws here and ends in the MsgBox of
            ' the Catch below.
            da.SelectCommand.Parameters.AddWithValue("@tahun", CType(TXTTAHUN.EditValue, Integer))
            Dim dt As New DataTable
            da.Fill(dt)

            ' The status columns are added before binding, so the grid creates columns for them
            ' when DataSource is set.
            UpdateReturPembelianFifoStatus(dt)
            GridControl1.DataSource = dt
            ApplyGridHeaderCaps(GridView1)
            Dim columnTanggalFaktur As DevExpress.XtraGrid.Columns.GridColumn = FindGridColumn("TanggalFaktur")
            If columnTanggalFaktur IsNot Nothing Then
                columnTanggalFaktur.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
                columnTanggalFaktur.DisplayFormat.FormatString = "dd-MM-yyyy"
            End If
            Dim columnTanggalEdit As DevExpress.XtraGrid.Columns.GridColumn = FindGridColumn("TanggalEdit")
            If columnTanggalEdit IsNot Nothing Then
                columnTanggalEdit.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
                columnTanggalEdit.DisplayFormat.FormatString = "dd-MM-yyyy"
            End If
            ' Format numeric columns with 2 decimal places and comma separator
            Dim columnBiaya As DevExpress.XtraGrid.Columns.GridColumn = FindGridColumn("Biaya")
            If columnBiaya IsNot Nothing Then
                columnBiaya.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                columnBiaya.DisplayFormat.FormatString = "N2"
            End If
            Dim columnSubtotal As DevExpress.XtraGrid.Columns.GridColumn = FindGridColumn("Subtotal")
            If columnSubtotal IsNot Nothing Then
                columnSubtotal.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                columnSubtotal.DisplayFormat.FormatString = "N2"
            End If
            Dim columnPajak As DevExpress.XtraGrid.Columns.GridColumn = FindGridColumn("Pajak")
            If columnPajak IsNot Nothing Then
                columnPajak.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                columnPajak.DisplayFormat.FormatString = "N2"
            End If
            Dim columnTotal As DevExpress.XtraGrid.Columns.GridColumn = FindGridColumn("Total")
            If columnTotal IsNot Nothing Then
                columnTotal.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                columnTotal.DisplayFormat.FormatString = "N2"
            End If
            Dim columnStatusFifo As DevExpress.XtraGrid.Columns.GridColumn = FindGridColumn("StatusFIFO")
            If columnStatusFifo IsNot Nothing Then
                columnStatusFifo.Caption = "FIFO"
                ' Moves the FIFO status column to the last visible position.
                columnStatusFifo.VisibleIndex = GridView1.Columns.Count - 1
            End If
            Dim columnCatatanFifo As DevExpress.XtraGrid.Columns.GridColumn = FindGridColumn("CatatanFIFO")
            If columnCatatanFifo IsNot Nothing Then
                columnCatatanFifo.Caption = "Catatan FIFO"
            End If
            ' The raw totals stay in the table for the status and the note but are hidden from
            ' view.
            Dim columnQtyDetailFifo As DevExpress.XtraGrid.Columns.GridColumn = FindGridColumn("QtyDetailFifo")
            If columnQtyDetailFifo IsNot Nothing Then columnQtyDetailFifo.Visible = False
            Dim columnQtyConsumptionFifo As DevExpress.XtraGrid.Columns.GridColumn = FindGridColumn("QtyConsumptionFifo")
            If columnQtyConsumptionFifo IsNot Nothing Then columnQtyConsumptionFifo.Visible = False
            Dim columnQtyMovementFifo As DevExpress.XtraGrid.Columns.GridColumn = FindGridColumn("QtyMovementFifo")
            If columnQtyMovementFifo IsNot Nothing Then columnQtyMovementFifo.Visible = False
            ' Reapplied because binding a new table replaces the column that held the filter.
            ApplyBelumFifoFilter()

            GridView1.BestFitColumns()
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            ' sqlReader is shared with other methods, so any open reader is closed before the
            ' connection.
            If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
            TutupDB()
        End Try
        ' Runs after Finally, so columns are made read-only even when loading failed.
        Read_only()
    End Sub

    ''' <summary>
    ''' Disables edit and delete when mstutupbuku holds a non-deleted row for the selected month and
    ''' year, and enables them otherwise. Month and year are sent as strings. On an error the
    ''' buttons keep their current state. Exit Sub inside Try still runs Finally, so the reader and
    ''' connection are closed.
    ''' </summary>
    Sub CEKTUTUPBUKU()
        bulan()
        Try
            If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
            bukaDB()
            sqlCommand.Connection = sqlConnection
            sqlCommand.CommandType = CommandType.Text
            sqlCommand.CommandText = "select * from mstutupbuku where bulan = @bulan and tahun = @tahun and dlt = '0'"
            sqlCommand.Parameters.Clear()
            sqlCommand.Parameters.AddWithValue("@bulan", CStr(int_bulan))
            sqlCommand.Parameters.AddWithValue("@tahun", Convert.ToString(TXTTAHUN.EditValue))
            sqlReader = sqlCommand.ExecuteReader
            If sqlReader.HasRows Then
                While sqlReader.Read
                    bredit.Enabled = False
                    brhapus.Enabled = False
                End While
                Exit Sub
            Else
                bredit.Enabled = True
                brhapus.Enabled = True
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
            TutupDB()
        End Try
    End Sub

    ''' <summary>
    ''' Load adds the runtime bar buttons, defaults the period to the current month and year, and
    ''' loads the data. The saved layout is restored after the first bind so it applies to the bound
    ''' columns. The footer sums are then set up over the restored layout.
    ''' </summary>
    Private Sub FLISTRETURPEMBELIAN_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        EnsureBelumFifoButton()
        EnsureFifoReturPembelianButton()
        ' "MMM" is read in the invariant culture. The result must equal one of the combo's
        ' abbreviations for bulan() to map it.
        CBOBULAN.EditValue = UCase(Now.ToString("MMM", Globalization.CultureInfo.InvariantCulture))
        ' Four-digit year as text; its EditValueChanged handler reloads the grid and rechecks the
        ' period closing.
        TXTTAHUN.EditValue = Format(Now, "yyyy")
        data_record()
        button()
        If IO.File.Exists(filename) Then
            GridControl1.MainView.RestoreLayoutFromXml(filename)
        End If
        GridView1.ShowFindPanel()
        SetupFooter()

        ' ✅ REGISTER KLIK KANAN KE GRIDCONTROL
        GridControl1.ContextMenuStrip = ContextMenuStrip1
    End Sub

    ''' <summary>
    ''' Opens the edit form modally in NEW mode with an empty code, then reloads and rechecks the
    ''' period closing after it closes.
    ''' </summary>
    Private Sub BarButtonItem12_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BRTAMBAH.ItemClick
        FReturPembelianEdit.statusreturpembelian = "NEW"
        FReturPembelianEdit.txtkodepo.Text = ""
        FReturPembelianEdit.ShowDialog()
        data_record()
        CEKTUTUPBUKU()
    End Sub

    ''' <summary>
    ''' Closes the list only after a Yes confirmation.
    ''' </summary>
    Private Sub BarButtonItem15_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem15.ItemClick
        If MsgBox("Yakin Ingin Keluar Dari List Retur Pembelian?", MsgBoxStyle.YesNo, "Exit") = vbYes Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Shows the grid's print preview, so it prints the rows as currently filtered and laid out.
    ''' </summary>
    Private Sub BarButtonItem1_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem1.ItemClick
        GridControl1.ShowRibbonPrintPreview()
    End Sub

    ''' <summary>
    ''' Writes a history row for a deletion: the user values from Form1, the focused row's first two
    ''' columns (KodePr and TanggalFaktur in the SELECT order) and a timestamp. It is called before
    ''' the grid reloads, so the focused row still holds the deleted return.
    ''' </summary>
    Sub hapustrhistori()
        Try
            If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
            bukaDB()
            sqlCommand = New MySqlCommand("insert xyz (kodepengguna, namapengguna, kodetransaksi, status, jumlahedit, tanggal) " &
                                          "values(@kodepengguna, @namapengguna, @kodetransaksi, @status, 0, @tanggal)", sqlConnection)
            sqlCommand.Parameters.AddWithValue("@kodepengguna", Form1.KODE.Caption)
            sqlCommand.Parameters.AddWithValue("@namapengguna", Form1.NAMA.Caption)
            sqlCommand.Parameters.AddWithValue("@kodetransaksi", GridView1.GetFocusedDataRow()(0).ToString())
            sqlCommand.Parameters.AddWithValue("@status", "HAPUS RETUR PEMBELIAN-" & GridView1.GetFocusedDataRow()(1).ToString())
            sqlCommand.Parameters.AddWithValue("@tanggal", Format(Now(), "yyyy-MM-dd HH:mm:ss"))
            sqlReader = sqlCommand.ExecuteReader
            sqlReader.Read()
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
            TutupDB()
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the focused return through the stored procedure. The payment check opens and closes
    ''' its own connection first, then the user must confirm. The history row and the reload happen
    ''' only when the procedure call succeeded.
    ''' </summary>
    Private Sub BarButtonItem14_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles brhapus.ItemClick
        If GridView1.GetFocusedDataRow Is Nothing Then
            PopupHelper.Show("Pilih data retur pembelian terlebih dahulu.", "Informasi", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Dim kodePr As String = Convert.ToString(GridView1.GetFocusedDataRow()("kodepr"))
        Dim statusRetur As String = ""
        If GridView1.Columns.ColumnByFieldName("Status") IsNot Nothing Then
            statusRetur = Convert.ToString(GridView1.GetFocusedDataRow()("Status"))
        End If

        Try
            bukaDB()
            ' A paid or settled return is blocked; Exit Sub inside Try still runs Finally, which
            ' closes the connection.
            If ReturPembelianSudahDibayar(kodePr, statusRetur) Then
                PopupHelper.Show("Retur Pembelian tidak dapat dihapus karena sudah ada pembayaran (status bukan KREDIT).", "Proteksi Hapus", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
        Catch ex As Exception
            PopupHelper.Show("Gagal validasi data pembayaran retur pembelian: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Finally
            Try
                TutupDB()
            Catch
            End Try
        End Try

        If MsgBox("Apakah Retur Pembelian " & kodePr & " Akan dihapus?", MsgBoxStyle.YesNo) <> vbYes Then Exit Sub

        Dim berhasil As Boolean = False

        Try
            If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
            bukaDB()

            ' The procedure performs the whole deletion, including any FIFO reversal, on the
            ' server side.
            Using cmdFifoDelete As New MySqlCommand("CALL sp_fifo_delete_retur_pembelian(@kodepr, @user)", sqlConnection)
                cmdFifoDelete.Parameters.AddWithValue("@kodepr", kodePr)
                cmdFifoDelete.Parameters.AddWithValue("@user", Form1.KODE.Caption)
                cmdFifoDelete.ExecuteNonQuery()
            End Using

            berhasil = True
        Catch ex As Exception
            PopupHelper.Show(ex.Message, "Gagal Hapus Retur Pembelian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
            TutupDB()
        End Try

        If berhasil Then
            hapustrhistori()
            data_record()
        End If
    End Sub

    ''' <summary>
    ''' Opens the focused return in the edit form in EDIT mode, unless ReturPembelianSudahDibayar
    ''' reports it as paid. It then reloads and rechecks the period closing.
    ''' </summary>
    Private Sub BarButtonItem13_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles bredit.ItemClick
        If GridView1.GetFocusedDataRow Is Nothing Then
            PopupHelper.Show("Pilih data retur pembelian terlebih dahulu.", "Informasi", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Dim kodePr As String = Convert.ToString(GridView1.GetFocusedDataRow()("kodepr"))
        Dim statusRetur As String = ""
        If GridView1.Columns.ColumnByFieldName("Status") IsNot Nothing Then
            statusRetur = Convert.ToString(GridView1.GetFocusedDataRow()("Status"))
        End If

        Try
            bukaDB()
            If ReturPembelianSudahDibayar(kodePr, statusRetur) Then
                PopupHelper.Show("Retur Pembelian tidak dapat diedit karena sudah dibayar / dipotong pelunasan.", "Proteksi Edit", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
        Catch ex As Exception
            PopupHelper.Show("Gagal validasi data pembayaran retur pembelian: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Finally
            Try
                TutupDB()
            Catch
            End Try
        End Try

        FReturPembelianEdit.statusreturpembelian = "EDIT"
        FReturPembelianEdit.txtkodepo.Text = kodePr
        FReturPembelianEdit.ShowDialog()
        data_record()
        CEKTUTUPBUKU()
    End Sub

    Private Sub CBOBULAN_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles CBOBULAN.ItemClick

    End Sub

    ''' <summary>
    ''' A new month reloads the list and rechecks whether the period is closed, which switches edit
    ''' and delete on or off.
    ''' </summary>
    Private Sub CBOBULAN_EditValueChanged(sender As Object, e As EventArgs) Handles CBOBULAN.EditValueChanged
        data_record()
        CEKTUTUPBUKU()
    End Sub

    ''' <summary>
    ''' Passes the focused return's code to the print form and shows it non-modally.
    ''' </summary>
    Private Sub CETAKRETURPEMBELIANToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CETAKRETURPEMBELIANToolStripMenuItem.Click
        If GridView1.GetFocusedDataRow Is Nothing Then
            PopupHelper.Show("Pilih data retur pembelian terlebih dahulu.", "Informasi", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Dim kodepr As String = Convert.ToString(GridView1.GetFocusedDataRow()("kodepr"))

        FCetakBuktiReturPembelian.KodePrCetak = kodepr
        FCetakBuktiReturPembelian.Show()
        FCetakBuktiReturPembelian.Focus()
    End Sub

    Private Sub TXTTAHUN_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles TXTTAHUN.ItemClick

    End Sub

    ''' <summary>
    ''' A new year reloads the list and rechecks whether the period is closed.
    ''' </summary>
    Private Sub TXTTAHUN_EditValueChanged(sender As Object, e As EventArgs) Handles TXTTAHUN.EditValueChanged
        data_record()
        CEKTUTUPBUKU()
    End Sub
End Class
