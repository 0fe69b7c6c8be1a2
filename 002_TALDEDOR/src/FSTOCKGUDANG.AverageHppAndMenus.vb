' Works out a running-average HPP for an item and handles the stock warehouse form's ribbon
' buttons and context-menu repairs. ResolveAutoHpp loads the item's open rows from vw_hitung_hpp,
' adds the balance columns, replays the rows through CalculateAvgOnDataTable, and returns the last
' row's RHPP. Only the historical shortage correction uses that result, as the price of its
' opname. The repair handlers write FIFO layers, consumption and stock movements. The orphan
' repair runs on a worker thread with a connection of its own, while the others use the shared
' sqlConnection between bukaDB and TutupDB. Most handlers end with LoadDataRecord(False), and the
' two repairs set forceHppFromFifoDisplay first.
Imports DevExpress.XtraEditors
Imports System.Threading
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraBars
Imports MySql.Data.MySqlClient
Imports DevExpress.XtraGrid.Views.Base
Imports System.Data
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Window
Imports TALDEDOR.TALDEDOR

Partial Public Class FSTOCKGUDANG
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Result of AnalyzeHistoricalShortage as read by the historical correction handler. A
    ''' QtyKurang at or below zero means no correction is offered. TanggalKoreksi becomes the opname
    ''' date. Keterangan goes into both the prompt and the opname note.
    ''' </summary>
    Private Structure HistoricalShortageInfo
        Public QtyKurang As Decimal
        Public TanggalKoreksi As DateTime
        Public TanggalShortage As DateTime
        Public SaldoTerendah As Decimal
        Public Keterangan As String
    End Structure

#Region "FIFO Average Calculation"

    ''' <summary>
    ''' Menghitung HPP menggunakan sistem average dari tabel hitunghpp dataabse
    ''' </summary>
    Private Function CalculateAvgOnDataTable(dt As DataTable) As DataTable
        ' Buat copy agar data asli tidak berubah secara tak terduga
        Dim tempDt = dt.Copy()
        ' The selected rows are the copy's own row objects, so the writes below land in tempDt.
        ' The table must have Tanggal, Qty, HPP, Total, QtyBalance, TotalBalance and RHPP columns,
        ' or Select and the row writes throw.
        Dim rows = tempDt.Select("", "Tanggal ASC") ' Pastikan urut berdasarkan tanggal
        Dim runningBalance As Decimal = 0 ' Saldo stok
        Dim runningTotal As Decimal = 0 ' Total nilai stok
        Dim currentRHPP As Decimal = 0 ' Average HPP berjalan

        ' Worked example: +10 at 100 gives total 1000, balance 10 and RHPP 100. Then +10 at 120
        ' gives 2200/20 = 110. Then -5 is priced at 110, total -550, which leaves 1650/15 = 110.
        For Each row As DataRow In rows
            ' Ambil qty
            Dim qty As Decimal = 0
            ' A null Qty counts as zero, so the row only carries the current balances forward.
            If Not IsDBNull(row("Qty")) Then qty = Convert.ToDecimal(row("Qty"))

            ' Ambil hpp/hargasatuan dari database
            Dim hppDb As Decimal = 0
            If Not IsDBNull(row("HPP")) Then hppDb = Convert.ToDecimal(row("HPP"))

            ' Incoming row: its value is added to the running total, and the average is recomputed
            ' from the new total and balance.
            If qty > 0 Then
                ' Tentukan apakah sumber baris adalah transaksi pembukaan (OP****) atau repair FIFO (HF****)
                Dim sourceCode As String = ""
                ' Without a KodeTransaksi column, every incoming row keeps its database HPP.
                If tempDt.Columns.Contains("KodeTransaksi") AndAlso Not IsDBNull(row("KodeTransaksi")) Then
                    sourceCode = Convert.ToString(row("KodeTransaksi"))
                End If

                ' Default: gunakan nilai dari tabel hitung_hpp (bisa jadi opening/transaksi normal)
                Dim effectiveHppForRow As Decimal = hppDb

                ' Untuk transaksi pembukaan / repair awal, gunakan RHPP berjalan (balance)
                If sourceCode.StartsWith("OP") OrElse sourceCode.StartsWith("HF") Then
                    ' Jika RHPP berjalan masih nol, pakai nilai dari tabel hitung_hpp
                    effectiveHppForRow = currentRHPP
                    ' The database HPP is used only when no average exists yet, as for an OP or HF
                    ' row that comes first or follows a balance of exactly zero. For example, an
                    ' opening row with hargasatuan 50 and no earlier stock is priced at 50.
                    If effectiveHppForRow = 0 AndAlso hppDb <> 0 Then
                        effectiveHppForRow = hppDb
                    End If
                End If

                ' HPP and Total are overwritten only in the copy, and the running total is then
                ' read back from Total.
                row("HPP") = effectiveHppForRow
                row("Total") = effectiveHppForRow * qty

                ' Update running total untuk perhitungan average berikutnya
                runningTotal += Convert.ToDecimal(row("Total"))
                ' When the balance lands exactly on zero, the average resets to 0. The next
                ' outgoing row is then priced at zero, and the next OP/HF row falls back to its
                ' database HPP.
                runningBalance += qty

                ' Hitung average HPP untuk balance berjalan
                currentRHPP = If(runningBalance <> 0, runningTotal / runningBalance, 0)

                ' Simpan transaksi
                row("QtyBalance") = runningBalance
                row("TotalBalance") = runningTotal
                row("RHPP") = currentRHPP

            ElseIf qty < 0 Then
                ' Barang keluar
                ' Untuk transaksi keluar, gunakan rata-rata (average) dari saldo yang ada
                Dim effectiveHppForRow As Decimal = currentRHPP

                ' Outgoing stock is priced at the current average, so total and balance fall in
                ' proportion and RHPP stays unchanged while the balance is not zero. For example,
                ' 5 units at 550 minus 8 gives -330 / -3, which is still 110.
                row("HPP") = effectiveHppForRow
                row("Total") = effectiveHppForRow * qty

                ' Update running total untuk perhitungan average berikutnya
                runningTotal += Convert.ToDecimal(row("Total"))
                runningBalance += qty ' qty negatif, jadi mengurangi balance

                ' Hitung average HPP untuk balance berjalan
                currentRHPP = If(runningBalance <> 0, runningTotal / runningBalance, 0)

                ' Simpan transaksi
                row("QtyBalance") = runningBalance
                row("TotalBalance") = runningTotal
                row("RHPP") = currentRHPP
            Else
                ' Transaksi nol, tidak mempengaruhi stok atau HPP
                row("QtyBalance") = runningBalance
                row("TotalBalance") = runningTotal
                row("RHPP") = currentRHPP
            End If
        Next

        ' The caller's table is left untouched; the priced rows are in the returned copy.
        Return tempDt
    End Function

    ''' <summary>
    ''' Column aliases give the names CalculateAvgOnDataTable reads. RHPP starts as hargasatuan, and
    ''' the ORDER BY makes the table's row order match date order, which ResolveAutoHpp relies on
    ''' when it takes the last row.
    ''' </summary>
    Private Function LoadOpenHppTransactions(kodeBarang As String) As DataTable
        Dim dtOpenHpp As New DataTable()

        ' Any exception is discarded. The table comes back empty or partly filled, and
        ' ResolveAutoHpp then usually returns its fallback.
        Try
            bukaDB()
            Dim query As String = "SELECT KodeTransaksi as KodeTransaksi, Keterangan as Keterangan, tanggalfaktur as Tanggal, Qty as Qty, hargasatuan as HPP, hargasatuan as RHPP, total as Total, id as ID from vw_hitung_hpp WHERE kodebarang = @kodebarang and tutuphpp = '0' ORDER BY tanggalfaktur;"

            Using cmd As New MySqlCommand(query, sqlConnection)
                cmd.Parameters.AddWithValue("@kodebarang", kodeBarang)

                Using da As New MySqlDataAdapter(cmd)
                    da.Fill(dtOpenHpp)
                End Using
            End Using
        Catch ex As Exception
        Finally
            ' Errors from TutupDB are ignored, so the table is always returned.
            Try
                TutupDB()
            Catch
            End Try
        End Try

        Return dtOpenHpp
    End Function

    ''' <summary>
    ''' Only the two balance columns are added, because RHPP already comes from the query alias. A
    ''' Nothing table is ignored.
    ''' </summary>
    Private Sub EnsureAvgColumns(dt As DataTable)
        If dt Is Nothing Then Exit Sub

        If Not dt.Columns.Contains("QtyBalance") Then
            dt.Columns.Add("QtyBalance", GetType(Decimal))
        End If

        If Not dt.Columns.Contains("TotalBalance") Then
            dt.Columns.Add("TotalBalance", GetType(Decimal))
        End If
    End Sub

    ''' <summary>
    ''' The fallback is returned when nothing was loaded or the last RHPP is null. A last RHPP of
    ''' zero, after a balance that ended at exactly zero, is returned as zero and not as the
    ''' fallback.
    ''' </summary>
    Private Function ResolveAutoHpp(kodeBarang As String, fallbackHpp As Decimal) As Decimal
        Dim dtOpenHpp As DataTable = LoadOpenHppTransactions(kodeBarang)

        If dtOpenHpp.Rows.Count = 0 Then
            Return fallbackHpp
        End If

        EnsureAvgColumns(dtOpenHpp)

        Dim dtResult As DataTable = CalculateAvgOnDataTable(dtOpenHpp)
        If dtResult.Rows.Count = 0 Then
            Return fallbackHpp
        End If

        ' The last row in table order is the latest tanggalfaktur, because the load query sorts by
        ' it.
        Dim lastRow As DataRow = dtResult.Rows(dtResult.Rows.Count - 1)
        If IsDBNull(lastRow("RHPP")) Then
            Return fallbackHpp
        End If

        Return Convert.ToDecimal(lastRow("RHPP"))
    End Function

    ''' <summary>
    ''' Total is recomputed from the row's QtyK, so the two cells stay consistent for that grid row.
    ''' </summary>
    Private Sub ApplyHppToGridRow(rowHandle As Integer, hpp As Decimal)
        Dim qty As Decimal = ToDecimalSafe(GridView1.GetRowCellValue(rowHandle, "QtyK"))
        GridView1.SetRowCellValue(rowHandle, "HPP", hpp)
        GridView1.SetRowCellValue(rowHandle, "Total", qty * hpp)
    End Sub

#End Region

    ''' <summary>
    ''' The mutation form's default instance is shown first, and then its fields are filled from the
    ''' focused row's code, name and unit.
    ''' </summary>
    Private Sub PINDAHKANTRANSAKSIBARANGKEBARANGToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PINDAHKANTRANSAKSIBARANGKEBARANGToolStripMenuItem.Click
        Dim focusedRow As DataRow = GridView1.GetFocusedDataRow()
        If focusedRow Is Nothing Then Exit Sub
        With FMUTASITRANSAKSIBARANG
            .Show()
            .Focus()
            .TextEdit1.Text = focusedRow.Item("KodeBarang").ToString
            .TextEdit2.Text = focusedRow.Item("NamaBarang").ToString
            .ComboBoxEdit1.EditValue = focusedRow.Item("Satuan").ToString
        End With
    End Sub

    ''' <summary>
    ''' Same confirmation and close as brkeluar.
    ''' </summary>
    Private Sub BarButtonItem8_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarButtonItem8.ItemClick
        If MsgBox("Yakin Ingin Keluar Dari List Barang Gudang?", vbYesNo, "Exit") = vbYes Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Same print preview as brexport.
    ''' </summary>
    Private Sub BarButtonItem7_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarButtonItem7.ItemClick
        GridControl1.ShowRibbonPrintPreview()
    End Sub

    Private Sub BarButtonItem9_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarButtonItem9.ItemClick
        ' The wait cursor is cleared in Finally, even when the refresh throws.
        Me.UseWaitCursor = True
        Try
            RefreshStockGudangView(True)
        Finally
            Me.UseWaitCursor = False
        End Try
    End Sub

    Private Sub BarButtonItem6_ItemClick_1(sender As Object, e As ItemClickEventArgs) Handles BarButtonItem6.ItemClick
        ' Writes each visible grid row's HPP into msbarang. Row handles 0 to DataRowCount-1 cover
        ' only the rows left after filtering.
        If PopupHelper.Show("Apakah Anda yakin ingin mengupdate HPP?", "Konfirmasi", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            For i = 0 To GridView1.DataRowCount - 1
                Thread.Sleep(2)
                Try
                    ' Each row opens and closes the connection on its own. A failing row shows its
                    ' message and the loop goes on to the next row, so earlier updates stay in
                    ' place.
                    bukaDB()
                    Dim sqlUpdateHpp As String = "update msbarang set hpp = @hpp where kodebarang = @kodebarang"
                    Dim cmd As MySqlCommand = New MySqlCommand(sqlUpdateHpp, sqlConnection)
                    cmd.Parameters.AddWithValue("@hpp", CDbl(GridView1.GetRowCellValue(i, "HPP")))
                    cmd.Parameters.AddWithValue("@kodebarang", GridView1.GetRowCellValue(i, "KodeBarang"))
                    cmd.ExecuteNonQuery()
                    TutupDB()
                Catch ex As Exception
                    PopupHelper.Show(ex.Message)
                    TutupDB()
                End Try
                ' Thread.Sleep and DoEvents let the form repaint during a long loop on the UI
                ' thread.
                System.Windows.Forms.Application.DoEvents()
            Next
            ' Refresh data setelah update HPP
            LoadDataRecord(False)
        End If
    End Sub

    Private Async Sub FSTOCKGUDANG_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Yielding on the UI thread posts the rest of Load to the message loop, so the loading
        ' below starts after Load has returned.
        Await Task.Yield()
        ApplyRefreshButtonIcon()
        Me.RefreshStockGudangView(True)  ' Initial load from database

        ' Handle the expand/collapse of the detail rows
        AddHandler GridView1.MasterRowExpanded, AddressOf GridView1_MasterRowExpanded

        ' Add find panel and footer for multiple column sums
        With GridView1
            ' Footer sums and group subtotals are added only for columns that exist in the view.
            .ShowFindPanel()
            .OptionsView.ShowFooter = True
            ' Add sum summary for each column if they exist
            If .Columns("QtyK") IsNot Nothing Then
                .Columns("QtyK").Summary.Clear()
                .Columns("QtyK").Summary.Add(DevExpress.Data.SummaryItemType.Sum, "QtyK", "{0:n2}")
                ' Add group summaries for subtotals
                .GroupSummary.Add(DevExpress.Data.SummaryItemType.Sum, "QtyK", .Columns("QtyK"), "{0:n2}")
            End If
            If .Columns("total") IsNot Nothing Then
                .Columns("total").Summary.Clear()
                .Columns("total").Summary.Add(DevExpress.Data.SummaryItemType.Sum, "total", "{0:n2}")
                ' Add group summaries for subtotals
                .GroupSummary.Add(DevExpress.Data.SummaryItemType.Sum, "total", .Columns("total"), "{0:n2}")
            End If

        End With
        ' Aktifkan context menu copy data terpilih (kanan)
        GridControl1.ContextMenuStrip = ContextMenuStrip1
    End Sub
    Private Async Sub REPAIRORPHANFIFOToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles REPAIRORPHANFIFOToolStripMenuItem.Click
        If PopupHelper.Show(
            "Jalankan identifikasi + perbaikan orphan FIFO sekarang?" & vbCrLf &
            "- Aman: bersihkan orphan yang belum consumed" & vbCrLf &
            "- Khusus consumed: rollback jika out dokumen juga hilang",
            "Konfirmasi Repair Orphan FIFO",
            MessageBoxButtons.YesNo,
            MessageBoxIcon.Question) <> DialogResult.Yes Then
            ' Anything but Yes leaves the data untouched.
            Exit Sub
        End If

        Me.UseWaitCursor = True
        Try
            UpdateRepairWaitSafe("Repair Orphan FIFO", "Identifikasi orphan FIFO... mohon tunggu")
            ' The core uses its own connection and transaction, so the worker thread never touches
            ' the shared sqlConnection.
            Dim repairResult As String = Await Task.Run(Function() ExecuteRepairOrphanFifoCore())
            PopupHelper.Show(
                repairResult,
                "Repair Orphan FIFO",
                MessageBoxButtons.OK,
                MessageBoxIcon.Information)

            UpdateRepairWaitSafe("Repair Orphan FIFO", "Menjalankan cross check HPP FIFO...")
            ' The cross check runs on the UI thread after the await and needs bukaDB first, and
            ' the Finally block calls TutupDB.
            bukaDB()
            Dim crossCheckText As String = BuildCrossCheckFifoVsSumberText()
            PopupHelper.Show(
                crossCheckText,
                "Cross Check Setelah Repair Orphan",
                MessageBoxButtons.OK,
                MessageBoxIcon.Information)
        Catch ex As Exception
            PopupHelper.Show(
                ex.Message,
                "Repair Orphan FIFO Gagal",
                MessageBoxButtons.OK,
                MessageBoxIcon.Warning)
        Finally
            ' Runs on success or failure, so the wait dialog closes and the grid reloads even
            ' after an error.
            CloseRepairWaitSafe()
            Try
                TutupDB()
            Catch
            End Try
            Me.UseWaitCursor = False

            ' Paksa refresh HPP setelah repair (mencegah data jadi 0)
            forceHppFromFifoDisplay = True  ' Set flag to use HPP from FIFO display
            LoadDataRecord(False)
        End Try
    End Sub
    Private Sub brexport_ItemClick(sender As Object, e As ItemClickEventArgs) Handles brexport.ItemClick
        GridControl1.ShowRibbonPrintPreview()
    End Sub

    Private Sub brkeluar_ItemClick(sender As Object, e As ItemClickEventArgs) Handles brkeluar.ItemClick
        If MsgBox("Yakin Ingin Keluar Dari List Barang Gudang?", MsgBoxStyle.YesNo, "Exit") = MsgBoxResult.Yes Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Opens the stock card for the focused item, at its location when the row has one.
    ''' </summary>
    Private Sub KARTUSTOCKToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles KARTUSTOCKToolStripMenuItem.Click
        Dim row As DataRow = GridView1.GetFocusedDataRow()
        If row Is Nothing Then
            PopupHelper.Show("Pilih barang terlebih dahulu.")
            Exit Sub
        End If
        Dim kodeLokasi As String = If(row.Table.Columns.Contains("kodelokasi"), Convert.ToString(row("kodelokasi")), "")
        With FKARTUSTOCK
            .Show()
            .Focus()
            .LookUpEdit1.EditValue = Convert.ToString(row("KodeBarang"))
            If kodeLokasi <> "" Then
                .LookUpEdit2.EditValue = kodeLokasi
                .datarecord_lokasi()
            Else
                .datarecord_tanpalokasi()
            End If
        End With
    End Sub

    ''' <summary>
    ''' Shows the stock as it stood at the end of the date picked in FFILTERTGL.
    ''' </summary>
    Private Sub TANGGALToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TANGGALToolStripMenuItem.Click
        If My.Forms.FFILTERTGL.ShowDialog(Me) = DialogResult.OK Then
            data_recordtgl()
        End If
    End Sub

    ''' <summary>
    ''' After purchase invoices were edited: the unit cost of every purchase FIFO layer is taken
    ''' again from its invoice line (tax taken out on inclusive taxed lines), the purchase stock
    ''' movements follow, then the FIFO-vs-source cross check is shown and the grid reloads with
    ''' HPP from FIFO.
    ''' </summary>
    Private Sub REPAIRHPPFIFOToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles REPAIRHPPFIFOToolStripMenuItem.Click
        If PopupHelper.Show("Hitung ulang HPP layer FIFO pembelian dari detail nota pembelian?", "Repair HPP FIFO", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then Exit Sub

        ' Unit cost per base unit is hargatotal / (qty × konversi). Inclusive taxed lines subtract
        ' pajakdetail first. A zero or negative divisor keeps the layer's current hpp_unit.
        ' Example: hargatotal 1100, pajakdetail 100, qty 2, konversi 5 gives (1100-100)/10 = 100
        ' inclusive, or 1100/10 = 110 otherwise.
        Dim hppExpr As String =
            "CASE " &
            "WHEN COALESCE(d.konversi,0) <= 0 OR (COALESCE(d.qty,0) * COALESCE(d.konversi,0)) = 0 THEN l.hpp_unit " &
            "WHEN UPPER(COALESCE(h.metodeppn,'TANPA PPN')) = 'INCLUSIVE' AND UPPER(COALESCE(d.PPN,'N')) <> 'N' THEN (COALESCE(d.hargatotal,0) - COALESCE(d.pajakdetail,0)) / (COALESCE(d.qty,0) * COALESCE(d.konversi,0)) " &
            "ELSE COALESCE(d.hargatotal,0) / (COALESCE(d.qty,0) * COALESCE(d.konversi,0)) " &
            "END"
        Dim jumlahLayer As Integer = 0
        Me.UseWaitCursor = True
        Try
            ShowRepairWait("Repair HPP FIFO", "Menghitung ulang HPP layer pembelian...")
            bukaDB()
            ' Both updates share one transaction. The movement update runs second because it reads
            ' the new hpp_unit, and if either statement throws, Commit is never reached.
            Using tx As MySqlTransaction = sqlConnection.BeginTransaction()
                Using cmd As New MySqlCommand(
                    "UPDATE trfifo_layer l " &
                    "JOIN trpidetail d ON d.kodepi = l.source_no AND CAST(d.ID AS CHAR) = l.source_detail_id " &
                    "JOIN trpiheader h ON h.kodepi = d.kodepi " &
                    "SET l.hpp_unit = " & hppExpr & ", l.updated_at = NOW(), l.updated_by = @user " &
                    "WHERE l.source_type = 'PEMBELIAN'", sqlConnection, tx)
                    cmd.Parameters.AddWithValue("@user", Form1.KODE.Caption)
                    ' This count is what the message reports as the number of layers.
                    jumlahLayer = cmd.ExecuteNonQuery()
                End Using
                Using cmd As New MySqlCommand(
                    "UPDATE trstock_movement m " &
                    "JOIN trfifo_layer l ON l.source_type = 'PEMBELIAN' AND l.source_no = m.transaksi_no AND l.source_detail_id = m.ref_detail_id " &
                    "SET m.nilai_in = COALESCE(m.qty_in,0) * COALESCE(l.hpp_unit,0) " &
                    "WHERE m.transaksi_type = 'PEMBELIAN'", sqlConnection, tx)
                    cmd.ExecuteNonQuery()
                End Using
                tx.Commit()
            End Using
            ' TutupDB and CloseRepairWait run here and again in Finally; the Finally calls cover
            ' the error path.
            TutupDB()
            CloseRepairWait()
            PopupHelper.Show("HPP layer FIFO pembelian dihitung ulang: " & jumlahLayer.ToString("N0") & " layer.", "Repair HPP FIFO", MessageBoxButtons.OK, MessageBoxIcon.Information)
            RunCrossCheckFifoVsSumber(True)
        Catch ex As Exception
            PopupHelper.Show(ex.Message, "Repair HPP FIFO Gagal", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            CloseRepairWait()
            Try
                TutupDB()
            Catch
            End Try
            Me.UseWaitCursor = False
            ' The flag is set whether or not the repair succeeded.
            forceHppFromFifoDisplay = True
            LoadDataRecord(False)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds sale and sales-return FIFO for the focused item and location (Form1's routine),
    ''' off the UI thread, then reloads the grid.
    ''' </summary>
    Private Async Sub REBUILDFIFOJUALRETURPERBARANGToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles REBUILDFIFOJUALRETURPERBARANGToolStripMenuItem.Click
        Dim row As DataRow = GridView1.GetFocusedDataRow()
        If row Is Nothing Then
            PopupHelper.Show("Pilih barang terlebih dahulu.")
            Exit Sub
        End If
        Dim kodeBarang As String = Convert.ToString(row("KodeBarang"))
        Dim kodeLokasi As String = If(row.Table.Columns.Contains("kodelokasi"), Convert.ToString(row("kodelokasi")), "")
        If PopupHelper.Show("Rebuild FIFO penjualan dan retur penjualan untuk " & kodeBarang & If(kodeLokasi <> "", " di lokasi " & kodeLokasi, "") & "?", "Rebuild FIFO Per Barang", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then Exit Sub

        ' The main form is taken here, on the UI thread, because its default instance belongs to
        ' this thread.
        Dim mainForm As Form1 = Form1
        Me.UseWaitCursor = True
        Try
            UpdateRepairWaitSafe("Rebuild FIFO Per Barang", "Memproses " & kodeBarang & "...")
            ' The callback forwards each progress message from the rebuild into the wait dialog.
            Dim hasil As String = Await Task.Run(Function() mainForm.RunRebuildFifoJualReturByBarang(kodeBarang, kodeLokasi, Sub(pesan) UpdateRepairWaitSafe("Rebuild FIFO Per Barang", pesan)))
            CloseRepairWaitSafe()
            PopupHelper.Show(hasil, "Rebuild FIFO Per Barang", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            ' The wait dialog is closed before the error popup, so the popup is not hidden behind
            ' it.
            CloseRepairWaitSafe()
            PopupHelper.Show(ex.Message, "Rebuild FIFO Per Barang Gagal", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            Me.UseWaitCursor = False
            ' The grid reloads after success or failure.
            LoadDataRecord(False)
        End Try
    End Sub

    ''' <summary>
    ''' Replays the focused item's history at its location; when the running stock ever went below
    ''' zero, a dated 'TAMBAH STOCK' opname for the shortage is posted just before that point, at
    ''' the item's HPP.
    ''' </summary>
    Private Sub KOREKSIFIFOHISTORISPERBARANGToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles KOREKSIFIFOHISTORISPERBARANGToolStripMenuItem.Click
        Dim row As DataRow = GridView1.GetFocusedDataRow()
        If row Is Nothing Then
            PopupHelper.Show("Pilih barang terlebih dahulu.")
            Exit Sub
        End If
        Dim kodeBarang As String = Convert.ToString(row("KodeBarang"))
        Dim kodeLokasi As String = If(row.Table.Columns.Contains("kodelokasi"), Convert.ToString(row("kodelokasi")), "")
        ' The analysis, the prompt and the opname creation all run on the UI thread.
        Try
            Dim info As HistoricalShortageInfo = AnalyzeHistoricalShortage(kodeBarang, kodeLokasi)
            If info.QtyKurang <= 0D Then
                PopupHelper.Show("Histori stock " & kodeBarang & " tidak pernah minus. Tidak perlu koreksi.", "Koreksi FIFO Historis", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' The running-average HPP from open vw_hitung_hpp rows is preferred. The fallback is
            ' the grid's HPP when the row has that column, otherwise 0.
            Dim hpp As Decimal = ResolveAutoHpp(kodeBarang, ToDecimalSafe(If(row.Table.Columns.Contains("HPP"), row("HPP"), 0D)))
            ' Rounded to 2 decimals with Math.Round's default midpoint-to-even rule. Example: 3 ×
            ' 12.3456 = 37.0368 becomes 37.04.
            Dim totalKoreksi As Decimal = Math.Round(info.QtyKurang * hpp, 2)
            If PopupHelper.Show("Stock " & kodeBarang & " pernah minus " & info.QtyKurang.ToString("N2") & " (" & info.Keterangan & ")." & vbCrLf &
                                "Buat opname TAMBAH STOCK tanggal " & info.TanggalKoreksi.ToString("dd-MM-yyyy HH:mm") & " senilai " & totalKoreksi.ToString("N2") & "?",
                                "Koreksi FIFO Historis", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then Exit Sub

            ' The opname is dated at TanggalKoreksi, and its note names the item and the shortage
            ' description.
            Dim kodeOpname As String = CreateHistoricalOpnameCorrection(kodeBarang, kodeLokasi, info.QtyKurang, totalKoreksi, info.TanggalKoreksi,
                                                                        "KOREKSI FIFO HISTORIS " & kodeBarang & " - " & info.Keterangan)
            PopupHelper.Show("Opname koreksi " & kodeOpname & " dibuat dan diposting.", "Koreksi FIFO Historis", MessageBoxButtons.OK, MessageBoxIcon.Information)
            LoadDataRecord(False)
        Catch ex As Exception
            PopupHelper.Show(ex.Message, "Koreksi FIFO Historis Gagal", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    ''' <summary>
    ''' Finds FIFO rows whose document is gone and cleans what is safe, on a connection of its own
    ''' (it runs off the UI thread): consumption by a missing out document is rolled back into its
    ''' layer, consumption of a missing layer is dropped, and layers of a missing source document
    ''' that nothing consumes any more are deleted with their movements. Layers of a missing
    ''' document still consumed by an existing one are only reported.
    ''' </summary>
    Private Function ExecuteRepairOrphanFifoCore() As String
        ' Document type, its header table and key column; fixed names only.
        Dim dokumen As String()() = {
            New String() {"PEMBELIAN", "trpiheader", "kodepi"},
            New String() {"PENJUALAN", "trsiheader", "kodesi"},
            New String() {"RETUR_BELI", "trprheader", "kodepr"},
            New String() {"RETUR_JUAL", "trsrheader", "kodesr"},
            New String() {"OPNAME", "tropnameheader", "kodeopname"},
            New String() {"OPNAME-INIT", "tropnameheader", "kodeopname"},
            New String() {"TRANSFER_STOCK", "trtransferstockheader", "kodetransfer"}
        }
        ' Form1 is read on the UI thread; on this worker it would be another default instance.
        Dim kodeUser As String = Convert.ToString(Me.Invoke(New Func(Of String)(Function() Form1.KODE.Caption)))
        ' Blank user codes are recorded as SYSTEM in updated_by.
        Dim usr As String = If(String.IsNullOrWhiteSpace(kodeUser), "SYSTEM", kodeUser.Trim())
        Dim consumptionRollback As Integer = 0, consumptionTanpaLayer As Integer = 0
        Dim layerDihapus As Integer = 0, movementDihapus As Integer = 0, layerMasihDipakai As Integer = 0

        Koneksi.bacanote()
        ' A connection of its own, opened on the worker thread after Koneksi.bacanote, is kept
        ' apart from the form's shared sqlConnection.
        Using conn As New MySqlConnection(Koneksi.konek)
            conn.Open()
            Using tx As MySqlTransaction = conn.BeginTransaction()
                Try
                    ' Phase 1 handles consumption by out documents that no longer exist, for each
                    ' document type. The rollback and the movement delete find their rows through
                    ' the orphaned consumption, so the consumption delete must come last.
                    For Each d As String() In dokumen
                        Dim hilang As String = "NOT EXISTS (SELECT 1 FROM " & d(1) & " x WHERE x." & d(2) & " = c.out_no)"
                        ' Orphaned uses are summed per layer and added back to qty_sisa. For
                        ' example, a layer with qty_sisa 0 and orphaned uses of 3 and 2 ends with
                        ' qty_sisa 5, and a positive remainder sets the layer to OPEN.
                        Using cmd As New MySqlCommand("UPDATE trfifo_layer l JOIN (SELECT c.layer_id, SUM(c.qty_pakai) AS qty FROM trfifo_consumption c WHERE c.out_type = @tipe AND " & hilang & " GROUP BY c.layer_id) r ON r.layer_id = l.layer_id " &
                                                      "SET l.qty_sisa = l.qty_sisa + r.qty, l.status_layer = CASE WHEN l.qty_sisa + r.qty > 0 THEN 'OPEN' ELSE l.status_layer END, l.updated_at = NOW(), l.updated_by = @usr", conn, tx)
                            cmd.Parameters.AddWithValue("@tipe", d(0))
                            cmd.Parameters.AddWithValue("@usr", usr)
                            cmd.ExecuteNonQuery()
                        End Using
                        ' Only outgoing movements (qty_out non-zero) of the same type whose
                        ' document number appears in orphaned consumption are removed.
                        Using cmd As New MySqlCommand("DELETE FROM trstock_movement WHERE transaksi_type = @tipe AND qty_out <> 0 AND transaksi_no IN (SELECT c.out_no FROM trfifo_consumption c WHERE c.out_type = @tipe AND " & hilang & ")", conn, tx)
                            cmd.Parameters.AddWithValue("@tipe", d(0))
                            movementDihapus += cmd.ExecuteNonQuery()
                        End Using
                        Using cmd As New MySqlCommand("DELETE c FROM trfifo_consumption c WHERE c.out_type = @tipe AND " & hilang, conn, tx)
                            cmd.Parameters.AddWithValue("@tipe", d(0))
                            consumptionRollback += cmd.ExecuteNonQuery()
                        End Using
                    Next

                    ' Runs after phase 1 and drops any consumption whose layer_id matches no
                    ' layer, whatever its out type.
                    Using cmd As New MySqlCommand("DELETE c FROM trfifo_consumption c LEFT JOIN trfifo_layer l ON l.layer_id = c.layer_id WHERE l.layer_id IS NULL", conn, tx)
                        consumptionTanpaLayer = cmd.ExecuteNonQuery()
                    End Using

                    ' Phase 2 handles layers whose source document no longer exists. OPNAME and
                    ' OPNAME-INIT are both checked against tropnameheader.
                    For Each d As String() In dokumen
                        Dim hilang As String = "NOT EXISTS (SELECT 1 FROM " & d(1) & " x WHERE x." & d(2) & " = l.source_no)"
                        Dim dipakai As String = "EXISTS (SELECT 1 FROM trfifo_consumption c WHERE c.layer_id = l.layer_id)"
                        ' Counted before the deletes. These layers are still consumed, so they are
                        ' kept and only reported.
                        Using cmd As New MySqlCommand("SELECT COUNT(*) FROM trfifo_layer l WHERE l.source_type = @tipe AND " & hilang & " AND " & dipakai, conn, tx)
                            cmd.Parameters.AddWithValue("@tipe", d(0))
                            layerMasihDipakai += Convert.ToInt32(cmd.ExecuteScalar())
                        End Using
                        ' Incoming movements are matched to the layer on type, number and detail
                        ' id, with null detail ids compared as equal. They must go before the
                        ' layer, because the join needs it.
                        Using cmd As New MySqlCommand("DELETE m FROM trstock_movement m JOIN trfifo_layer l ON l.source_type = m.transaksi_type AND l.source_no = m.transaksi_no AND COALESCE(l.source_detail_id,'') = COALESCE(m.ref_detail_id,'') " &
                                                      "WHERE l.source_type = @tipe AND m.qty_in <> 0 AND " & hilang & " AND NOT " & dipakai, conn, tx)
                            cmd.Parameters.AddWithValue("@tipe", d(0))
                            movementDihapus += cmd.ExecuteNonQuery()
                        End Using
                        Using cmd As New MySqlCommand("DELETE l FROM trfifo_layer l WHERE l.source_type = @tipe AND " & hilang & " AND NOT " & dipakai, conn, tx)
                            cmd.Parameters.AddWithValue("@tipe", d(0))
                            layerDihapus += cmd.ExecuteNonQuery()
                        End Using
                    Next

                    ' Everything commits together, or nothing does.
                    tx.Commit()
                Catch
                    Try
                        ' A failing rollback is ignored, so the original exception is rethrown to
                        ' the menu handler, which shows its message.
                        tx.Rollback()
                    Catch
                    End Try
                    Throw
                End Try
            End Using
        End Using

        ' The movement count adds the outgoing deletions from phase 1 and the incoming deletions
        ' from phase 2.
        Return "Repair orphan FIFO selesai." & vbCrLf &
               "Consumption dokumen keluar hilang (di-rollback) : " & consumptionRollback.ToString("N0") & vbCrLf &
               "Consumption tanpa layer (dihapus) : " & consumptionTanpaLayer.ToString("N0") & vbCrLf &
               "Layer orphan dibersihkan : " & layerDihapus.ToString("N0") & vbCrLf &
               "Movement orphan dihapus : " & movementDihapus.ToString("N0") & vbCrLf &
               "Layer orphan masih dipakai dokumen lain (dibiarkan) : " & layerMasihDipakai.ToString("N0")
    End Function

End Class
