' Turns a sales invoice (SI) edit form into data ready to save, then posts FIFO stock for that
' invoice inside the caller's open MySQL transaction. BuildSaveRequest reads the header controls
' and grid rows into a request object, and GenerateNextKodeSi issues the final invoice number
' using the prefix from BuildKodeSiPrefix. ApplyFifoPenjualanOnSave resynchronises the FIFO
' layers, posts the sale, falls back to a flexible posting when needed, and resynchronises again.
' On a stock shortfall, BuildFifoKurangDetailMessage supplies the user-facing explanation. All
' database helpers take the same connection and transaction, so a caller-side rollback undoes
' every step.
Imports MySql.Data.MySqlClient
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports System.Text
Partial Public Class FPenjualanEdit
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Sales code used for the request; BuildSaveRequest turns Nothing into an empty string.
    ''' </summary>
    Private currentKodeSales As String

    ''' <summary>
    ''' Builds a readable report of which item and location pairs on the invoice lack enough FIFO
    ''' layer stock. It never throws: a failed query returns a short message that carries the error
    ''' text.
    ''' </summary>
    Private Function BuildFifoKurangDetailMessage(ByVal conn As MySqlConnection,
                                                  ByVal tx As MySqlTransaction,
                                                  ByVal kodeSi As String) As String
        Try
            ' The DLT filter is added only when the column exists, so the same query also runs on
            ' tables without soft-delete.
            Dim hasDlt As Boolean = TableHasColumn(conn, tx, "trsidetail", "DLT")
            Dim whereDlt As String = If(hasDlt, " AND COALESCE(d.DLT,'0')='0'", "")

            ' Needed qty is in base units, with a konversi of 0 or NULL treated as 1; for example,
            ' qty 2 with konversi 12 needs 24. Only groups whose open layer total (qty_sisa > 0)
            ' is below that need are returned, largest shortfall first. Net movement is shown next
            ' to it for comparison.
            Using cmd As New MySqlCommand("SELECT q.kodebarang, q.kodelokasi, q.qty_butuh, q.qty_fifo, q.qty_movement FROM (" &
                                          "     SELECT d.kodebarang, COALESCE(d.kodelokasi,'') AS kodelokasi," &
                                          "            SUM(COALESCE(d.qty,0) * COALESCE(NULLIF(d.konversi,0),1)) AS qty_butuh," &
                                          "            COALESCE((SELECT SUM(l.qty_sisa) FROM trfifo_layer l WHERE l.kodebarang = d.kodebarang AND COALESCE(l.kodelokasi,'') = COALESCE(d.kodelokasi,'') AND l.qty_sisa > 0),0) AS qty_fifo," &
                                          "            COALESCE((SELECT SUM(COALESCE(m.qty_in,0)-COALESCE(m.qty_out,0)) FROM trstock_movement m WHERE m.kodebarang = d.kodebarang AND COALESCE(m.kodelokasi,'') = COALESCE(d.kodelokasi,'')),0) AS qty_movement" &
                                          "     FROM trsidetail d WHERE d.kodesi = @kodesi" & whereDlt & " GROUP BY d.kodebarang, COALESCE(d.kodelokasi,'') " &
                                          ") q WHERE q.qty_fifo < q.qty_butuh ORDER BY (q.qty_butuh - q.qty_fifo) DESC, q.kodebarang", conn, tx)
                cmd.Parameters.AddWithValue("@kodesi", kodeSi)

                Using dr As MySqlDataReader = cmd.ExecuteReader()
                    Dim sb As New StringBuilder()
                    Dim index As Integer = 0

                    ' Every row is counted, but only the first ten are written out; the rest are
                    ' only counted so the summary line can report them.
                    While dr.Read()
                        index += 1
                        If index > 10 Then
                            Continue While
                        End If

                        Dim kodeBarang As String = Convert.ToString(dr("kodebarang"))
                        Dim kodeLokasi As String = Convert.ToString(dr("kodelokasi"))
                        Dim qtyButuh As Decimal = Convert.ToDecimal(dr("qty_butuh"))
                        Dim qtyFifo As Decimal = Convert.ToDecimal(dr("qty_fifo"))
                        Dim qtyMovement As Decimal = Convert.ToDecimal(dr("qty_movement"))

                        ' The heading is written just before the first item, so with no shortfall
                        ' rows the builder stays empty.
                        If sb.Length = 0 Then
                            sb.AppendLine("STOCK FIFO TIDAK CUKUP.")
                            sb.AppendLine("Nota: " & kodeSi)
                            sb.AppendLine()
                        End If

                        sb.AppendLine(index.ToString() & ". " & "Barang: " & kodeBarang)
                        sb.AppendLine("   Lokasi: " & If(String.IsNullOrWhiteSpace(kodeLokasi), "(KOSONG)", kodeLokasi))
                        sb.AppendLine("   Qty Butuh: " & qtyButuh.ToString("N2"))
                        sb.AppendLine("   Qty Layer FIFO: " & qtyFifo.ToString("N2"))
                        sb.AppendLine("   Saldo Mutasi: " & qtyMovement.ToString("N2"))
                        sb.AppendLine()
                    End While

                    ' With 13 shortfall rows, items 1–10 are listed, followed by "Dan 3 item
                    ' lain…".
                    If index > 0 Then
                        If index > 10 Then
                            sb.AppendLine("Dan " & (index - 10).ToString() & " item lain juga tidak cukup.")
                            sb.AppendLine()
                        End If
                        sb.Append("Kemungkinan stok belum terbentuk di layer FIFO. Jalankan backfill FIFO untuk sinkronisasi layer.")
                        Return sb.ToString().Trim()
                    End If
                End Using
            End Using
        Catch ex As Exception
            Return "STOCK FIFO TIDAK CUKUP." & Environment.NewLine &
                   "Detail diagnosa gagal: " & ex.Message
        End Try

        ' Reached when the query finds no shortfall, even though the caller saw a shortage error;
        ' it returns the generic hint only.
        Return "STOCK FIFO TIDAK CUKUP. Kemungkinan stok belum terbentuk di layer FIFO. Jalankan backfill FIFO untuk sinkronisasi layer."
    End Function

    ''' <summary>
    ''' Re-posts FIFO for one invoice in a fixed order: prepare the layers, post through the stored
    ''' procedure, check the balance, fall back if needed, then re-run the layer sync after the HPP
    ''' steps. Every call shares conn and tx, so an exception that escapes here leaves the rollback
    ''' decision to the caller.
    ''' </summary>
    Private Sub ApplyFifoPenjualanOnSave(ByVal conn As MySqlConnection,
                                         ByVal tx As MySqlTransaction,
                                         ByVal kodeSi As String)
        If String.IsNullOrWhiteSpace(kodeSi) Then Exit Sub

        ' Sinkronisasi status layer sebelum post FIFO agar transaksi edit/simpan tidak gagal karena qty_sisa=0.
        HarmonizeFifoLayerStatus(conn, tx)
        ' Rollback FIFO lama lebih dulu agar sisa layer benar sebelum posting ulang
        RollbackFifoPenjualan(conn, tx, kodeSi)
        ' Layer quantities and status are recomputed for this invoice after the old posting is
        ' removed, so the procedure sees the freed quantities.
        RecalculateFifoLayerQtySisaByPenjualan(conn, tx, kodeSi)
        HarmonizeFifoLayerStatusByPenjualan(conn, tx, kodeSi)
        SyncMsstokSaldoFifoByPenjualan(conn, tx, kodeSi)

        Try
            Using cmd As New MySqlCommand("CALL sp_fifo_post_penjualan(@kodesi, @user)", conn, tx)
                cmd.Parameters.AddWithValue("@kodesi", kodeSi)
                cmd.Parameters.AddWithValue("@user", Form1.KODE.Caption)
                cmd.ExecuteNonQuery()
            End Using
            ' A posting that succeeds but does not balance is removed again and redone with the
            ' flexible routine.
            If Not IsFifoPenjualanBalanced(conn, tx, kodeSi) Then
                RollbackFifoPenjualan(conn, tx, kodeSi)
                PostFifoPenjualanFlexible(conn, tx, kodeSi)
            End If
        Catch ex As Exception
            ' Fallbacks are chosen by matching error text. A missing procedure, or an unknown
            ' column mentioning DLT, goes straight to the flexible routine.
            Dim msg As String = If(ex.Message, "")
            If (msg.IndexOf("procedure", StringComparison.OrdinalIgnoreCase) >= 0 AndAlso msg.IndexOf("does not exist", StringComparison.OrdinalIgnoreCase) >= 0) _
               OrElse (msg.IndexOf("unknown column", StringComparison.OrdinalIgnoreCase) >= 0 AndAlso msg.IndexOf("dlt", StringComparison.OrdinalIgnoreCase) >= 0) Then
                PostFifoPenjualanFlexible(conn, tx, kodeSi)
            Else
                ' A FIFO shortage first tries normalising the detail locations; an error there is
                ' swallowed and counts as "not normalised".
                If msg.IndexOf("stok fifo tidak cukup", StringComparison.OrdinalIgnoreCase) >= 0 Then
                    Dim didNormalizeLokasi As Boolean = False
                    ' Cadangan agar edit tetap bisa lanjut saat item berlokasi
                    ' belum punya layer FIFO di nota ini, namun total stok umum masih cukup.
                    Try
                        didNormalizeLokasi = NormalizeLokasiPenjualanDetail(conn, tx, kodeSi)
                    Catch
                    End Try

                    ' After normalising, the procedure is retried, and any failure on that retry
                    ' is absorbed by the flexible routine. An error thrown by the flexible routine
                    ' itself still propagates.
                    If didNormalizeLokasi Then
                        Try
                            Using cmd As New MySqlCommand("CALL sp_fifo_post_penjualan(@kodesi, @user)", conn, tx)
                                cmd.Parameters.AddWithValue("@kodesi", kodeSi)
                                cmd.Parameters.AddWithValue("@user", Form1.KODE.Caption)
                                cmd.ExecuteNonQuery()
                            End Using
                            If Not IsFifoPenjualanBalanced(conn, tx, kodeSi) Then
                                RollbackFifoPenjualan(conn, tx, kodeSi)
                                PostFifoPenjualanFlexible(conn, tx, kodeSi)
                            End If
                        Catch
                            PostFifoPenjualanFlexible(conn, tx, kodeSi)
                        End Try
                    Else
                        ' Without normalisation, only the flexible routine is tried. If that also
                        ' fails, the diagnostic report is raised with the original shortage
                        ' exception as its inner exception.
                        Try
                            PostFifoPenjualanFlexible(conn, tx, kodeSi)
                        Catch
                            Throw New Exception(BuildFifoKurangDetailMessage(conn, tx, kodeSi), ex)
                        End Try
                    End If
                Else
                    ' Any other error is rethrown unchanged, keeping its stack trace.
                    Throw
                End If
            End If
        End Try

        ' These run only after a successful posting path, because every failed path above throws
        ' first.
        SyncHbKonversiPenjualanByFifo(conn, tx, kodeSi)
        SetTutupHppPenjualan(conn, tx, kodeSi, "0") ' edit: tetap terbuka sampai nota dikunci

        ' Patch final: pastikan qty_sisa layer SI tidak namun ada stok fisik setelah semua proses HPP selesai
        RecalculateFifoLayerQtySisaByPenjualan(conn, tx, kodeSi)
        ' The layer sync is repeated after the HPP steps so the final layer state matches the
        ' posted result.
        HarmonizeFifoLayerStatusByPenjualan(conn, tx, kodeSi)
        SyncMsstokSaldoFifoByPenjualan(conn, tx, kodeSi)
    End Sub
    ''' <summary>
    ''' Switches the invoice-number box between a temporary "preview" look and the final look. The
    ''' box stays disabled and read-only in both modes, so the number can never be typed.
    ''' </summary>
    Private Sub UpdateKodeSiPreviewState(ByVal isPreview As Boolean)
        If txtkodepo Is Nothing Then Exit Sub

        ' Preview mode uses orange text on a pale background, with Tag = "PREVIEW" set on the
        ' control. The label tells the user the final number is assigned on save. The repeated
        ' Trim and Refresh calls change nothing after the first one.
        If isPreview Then
            txtkodepo.ForeColor = System.Drawing.Color.DarkOrange
            txtkodepo.BackColor = System.Drawing.Color.LemonChiffon
            txtkodepo.Text = txtkodepo.Text.Trim()
            txtkodepo.Tag = "PREVIEW"
            ' Mode preview tidak boleh bisa diedit dan tidak bisa diformat user.
            txtkodepo.Enabled = False
            txtkodepo.ReadOnly = True
            txtkodepo.Cursor = Cursors.Default
            txtkodepo.ShortcutsEnabled = False
            ' Paksa tampilan agar awalan nomor SI tidak tersembunyi akibat alignment.
            txtkodepo.TextAlign = HorizontalAlignment.Left
            txtkodepo.Text = txtkodepo.Text.Trim()
            txtkodepo.Refresh()
            txtkodepo.AccessibleDescription = "Nomor SI sementara. Nomor final dibuat saat simpan."
            txtkodepo.AccessibleName = "Preview Nomor SI"
            txtkodepo.AccessibleRole = System.Windows.Forms.AccessibleRole.Text
            txtkodepo.Cursor = Cursors.Default
            txtkodepo.TabStop = False
            txtkodepo.BorderStyle = BorderStyle.FixedSingle
            txtkodepo.Text = txtkodepo.Text.Trim()
            txtkodepo.Refresh()
            If Not lblInfoKodeSi Is Nothing Then
                lblInfoKodeSi.Visible = True
                lblInfoKodeSi.Text = "Nomor final akan ditetapkan saat simpan"
            End If
            txtkodepo.Text = txtkodepo.Text.Trim()
        Else
            ' Final mode clears the Tag and restores system colours, and hides the info label.
            txtkodepo.ForeColor = SystemColors.WindowText
            txtkodepo.BackColor = SystemColors.Control
            txtkodepo.Tag = Nothing
            ' Mode edit: nomor SI tetap kunci.
            txtkodepo.Enabled = False
            txtkodepo.ReadOnly = True
            txtkodepo.ShortcutsEnabled = False
            txtkodepo.TabStop = False
            txtkodepo.BorderStyle = BorderStyle.FixedSingle
            ' Mode final: info sementara tidak perlu ditampilkan.
            If Not lblInfoKodeSi Is Nothing Then lblInfoKodeSi.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Builds the 8-character prefix "SI" + yyMM + a two-digit division code. GenerateNextKodeSi
    ''' depends on that exact length.
    ''' </summary>
    Private Function BuildKodeSiPrefix(ByVal tanggal As Date) As String
        Dim divisi As String = If(Koneksi.kode_divisi, "").Trim()
        ' Falls back to the main form's division caption when the connection division is blank or
        ' "-". An error reading it yields an empty string.
        If String.IsNullOrWhiteSpace(divisi) OrElse divisi = "-" Then
            Try
                divisi = If(Form1.DIVISI.Caption, "").Trim()
            Catch
                divisi = ""
            End Try
        End If
        ' Division "105" becomes "05", "7" becomes "07", and a non-numeric value such as "AB" (or
        ' an empty one) becomes "01".
        If divisi.Length > 2 Then
            divisi = Microsoft.VisualBasic.Right(divisi, 2)
        End If
        If Not IsNumeric(divisi) Then
            divisi = "01"
        End If
        divisi = divisi.PadLeft(2, "0"c)
        Return "SI" & tanggal.ToString("yyMM") & divisi
    End Function

    ''' <summary>
    ''' Returns prefix + a six-digit sequence one higher than the largest existing sequence under
    ''' the same prefix.
    ''' </summary>
    Private Function GenerateNextKodeSi(ByVal conn As MySqlConnection,
                                        ByVal tx As MySqlTransaction,
                                        ByVal tanggal As Date) As String
        Dim prefix As String = BuildKodeSiPrefix(tanggal)
        Dim seq As Integer = 1
        ' The highest sequence is read from the last six characters of existing numbers. FOR
        ' UPDATE takes locks inside the transaction, so a concurrent save reading the same rows
        ' waits until this one ends.
        Using c As New MySqlCommand(
            "select ifnull(max(cast(right(kodesi, 6) as unsigned)), 0) from trsiheader where left(kodesi, 8)=@prefix FOR UPDATE",
            conn, tx)
            c.Parameters.AddWithValue("@prefix", prefix)
            Dim raw = c.ExecuteScalar()
            ' With no matching rows, IFNULL gives 0, so the first number ends in "000001". An
            ' existing max of 41 gives "000042".
            If raw IsNot Nothing AndAlso Not IsDBNull(raw) Then
                seq = Convert.ToInt32(raw) + 1
            End If
        End Using
        Return prefix & seq.ToString("000000")
    End Function

    ''' <summary>
    ''' Copies the form state into a save request without touching the database. Numbers typed in
    ''' the text boxes that fail to parse become 0.
    ''' </summary>
    Private Function BuildSaveRequest(ByVal preparationElapsedMs As Long) As SavePenjualanRequest
        Dim request As New SavePenjualanRequest()
        request.KodeSi = txtkodepo.Text.Trim()
        request.KodePelanggan = If(lookupsupplier.EditValue, DBNull.Value)
        request.KodeSales = If(currentKodeSales, "").Trim()
        request.KodeSo = If(kodeso, "").Trim()
        request.TanggalFaktur = dttanggal.Value
        request.TanggalJatuhTempo = dtjatuhtempo.Value.Date
        request.Keterangan = txtketerangan.Text
        request.KodeAkunPajak = kodeakunppn
        ' When the normalised method is "TANPA PPN", the tax percent is forced to 0 whatever
        ' dasarppn holds.
        request.MetodePpn = NormalizeMetodePpn(metodeppn, dasarppn)
        request.PersenPpn = If(request.MetodePpn = "TANPA PPN", 0D, dasarppn)
        request.KodeAkunBiaya = kodeakunbiaya
        request.KodeAkunTotal = kodeakuntotal
        ' Uses the same division fallback as BuildKodeSiPrefix but keeps the full trimmed value
        ' rather than two digits.
        request.KodeDivisi = If(String.IsNullOrWhiteSpace(Koneksi.kode_divisi) OrElse Koneksi.kode_divisi.Trim() = "-", If(Form1.DIVISI.Caption, "").Trim(), Koneksi.kode_divisi.Trim())
        ' A blank route is saved as "BEBAS".
        request.KodeRute = If(String.IsNullOrWhiteSpace(currentKodeRute), "BEBAS", currentKodeRute)
        request.KodeAkunPotongan = kodeakunpotongan
        request.PreparationElapsedMs = preparationElapsedMs
        request.DetailItems = New List(Of SavePenjualanDetailItem)()

        Dim biayaLain As Decimal = 0D
        Decimal.TryParse(txtbiayalain.Text, biayaLain)
        request.BiayaLain = biayaLain
        ' Potongan is passed ByRef through the property, so a failed parse writes 0 back into it.
        Decimal.TryParse(txtpotongan.Text, request.Potongan)
        request.Total = CDec(txttotalakhir.EditValue)

        ' Grid rows with no item code are skipped. Urutan and ItemId use the grid row index, so
        ' skipped rows leave gaps: row index 2 becomes Urutan 3 and ItemId "<barang><kodesi>-2".
        For i As Integer = 0 To GridView1.DataRowCount - 1
            Dim kodeBarang As String = Convert.ToString(GridView1.GetRowCellValue(i, "KodeBarang"))
            If String.IsNullOrWhiteSpace(kodeBarang) Then Continue For

            request.DetailItems.Add(New SavePenjualanDetailItem With {
                .KodeBarang = kodeBarang,
                .Qty = CDec(GetCellDouble(GridView1, i, "Qty")),
                .Satuan = Convert.ToString(GridView1.GetRowCellValue(i, "Satuan")),
                .HargaSatuan = CDec(GetCellDouble(GridView1, i, "HargaSatuan")),
                .Disk1 = CDec(GetCellDouble(GridView1, i, "Disk1")),
                .Disk2 = CDec(GetCellDouble(GridView1, i, "Disk2")),
                .Disk3 = CDec(GetCellDouble(GridView1, i, "Disk3")),
                .Potongan = CDec(GetCellDouble(GridView1, i, "Potongan")),
                .HargaTotal = CDec(GetCellDouble(GridView1, i, "HargaTotal")),
                .PpnFlag = Convert.ToString(GridView1.GetRowCellValue(i, "PPN")),
                .PajakDetail = CDec(GetCellDouble(GridView1, i, "PajakDetail")),
                .AkunJual = Convert.ToString(GridView1.GetRowCellValue(i, "KodeAkunPenjualan")),
                .AkunHpp = Convert.ToString(GridView1.GetRowCellValue(i, "KodeAkunHPP")),
                .AkunPersediaan = Convert.ToString(GridView1.GetRowCellValue(i, "KodeAkunPersediaan")),
                .Konversi = CDec(GetCellDouble(GridView1, i, "Konversi")),
                .Lokasi = Convert.ToString(GridView1.GetRowCellValue(i, "Lokasi")),
                .ItemId = kodeBarang & request.KodeSi & "-" & i.ToString(),
                .Urutan = i + 1
            })
        Next

        ' DetailCount counts only the rows that were kept, and the latency summary reports it.
        request.DetailCount = request.DetailItems.Count
        Return request
    End Function

    ''' <summary>
    ''' Formats the per-stage timings of one save into a multi-line text. Each argument is shown as
    ''' given in milliseconds, and the total line is appended without a trailing newline.
    ''' </summary>
    Private Function BuildLatencySummary(ByVal request As SavePenjualanRequest,
                                         ByVal openConnMs As Long,
                                         ByVal cekHeaderMs As Long,
                                         ByVal saveHeaderMs As Long,
                                         ByVal deleteDetailMs As Long,
                                         ByVal insertDetailMs As Long,
                                         ByVal updateSoMs As Long,
                                         ByVal fifoMs As Long,
                                         ByVal commitMs As Long,
                                         ByVal totalMs As Long) As String
        Dim sb As New StringBuilder()
        sb.AppendLine("Analisis simpan:")
        sb.AppendLine("- Persiapan UI: " & request.PreparationElapsedMs.ToString() & " ms")
        sb.AppendLine("- Buka koneksi DB: " & openConnMs.ToString() & " ms")
        sb.AppendLine("- Cek header/kunci: " & cekHeaderMs.ToString() & " ms")
        sb.AppendLine("- Simpan header: " & saveHeaderMs.ToString() & " ms")
        sb.AppendLine("- Hapus detail lama: " & deleteDetailMs.ToString() & " ms")
        sb.AppendLine("- Simpan detail (" & request.DetailCount.ToString() & " item): " & insertDetailMs.ToString() & " ms")
        sb.AppendLine("- Update relasi SO: " & updateSoMs.ToString() & " ms")
        sb.AppendLine("- Posting FIFO penjualan: " & fifoMs.ToString() & " ms")
        sb.AppendLine("- Commit transaksi: " & commitMs.ToString() & " ms")
        sb.Append("- Total worker: " & totalMs.ToString() & " ms")
        Return sb.ToString()
    End Function
End Class
