' Adds two developer-facing FIFO tools to the sales list form: a monthly report of sales lines
' whose needed quantity exceeds the remaining FIFO layer stock, and a forced FIFO repost for the
' focused sale. The report runs one aggregate query into a DataTable, closes the connection, then
' builds a grid in code and shows it in a modal dialog. The repost asks for confirmation, then
' runs a fixed chain of FIFO helpers inside one MySQL transaction. It commits only if every step
' succeeds and refreshes the list afterwards.
Imports MySql.Data.MySqlClient
Imports DevExpress.Data
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraCharts

Partial Public Class FLISTPENJUALAN
    Inherits DevExpress.XtraEditors.XtraForm

    Private Const FIFO_TOLERANSI As Decimal = 0.01D

    ' Helper: Tampilkan laporan stok FIFO tidak mencukupi per periode & cetak

    Private Sub TampilkanLaporanStokFifoKurang(bulan As Integer, tahun As Integer)
        ' Declared outside the Try so the filled table is still in scope for the grid once the
        ' connection is closed.
        Dim dt As New DataTable()
        Try
            Call Koneksi.bukaDB()
            ' Needed quantity is qty times konversi, where a null or zero konversi counts as 1
            ' (qty 3, konversi 12 gives 36). Available stock is the sum of positive qty_sisa over
            ' all layers for the same item and location, with a null location matched as ''. With
            ' 20 available, qty_kurang is 36 - 20 = 16, and HAVING keeps only rows above 0. Each
            ' invoice row is compared against the whole layer total, not a share of it. Closed
            ' (tutup) or deleted (DLT) rows are left out.
            Dim sql As String = "SELECT " &
                                "  h.kodesi, " &
                                "  DATE_FORMAT(h.tanggalfaktur,'%d-%m-%Y') AS tanggal, " &
                                "  d.kodebarang, " &
                                "  COALESCE(b.namabarang, d.kodebarang) AS namabarang, " &
                                "  COALESCE(d.kodelokasi,'') AS kodelokasi, " &
                                "  ROUND(SUM(COALESCE(d.qty,0) * COALESCE(NULLIF(d.konversi,0),1)), 2) AS qty_butuh, " &
                                "  COALESCE(( " &
                                "    SELECT ROUND(SUM(l.qty_sisa),2) FROM trfifo_layer l " &
                                "    WHERE l.kodebarang = d.kodebarang " &
                                "      AND COALESCE(l.kodelokasi,'') = COALESCE(d.kodelokasi,'') " &
                                "      AND l.qty_sisa > 0 " &
                                "  ), 0) AS qty_fifo_tersedia, " &
                                "  ROUND(SUM(COALESCE(d.qty,0) * COALESCE(NULLIF(d.konversi,0),1)), 2) - " &
                                "  COALESCE(( " &
                                "    SELECT ROUND(SUM(l.qty_sisa),2) FROM trfifo_layer l " &
                                "    WHERE l.kodebarang = d.kodebarang " &
                                "      AND COALESCE(l.kodelokasi,'') = COALESCE(d.kodelokasi,'') " &
                                "      AND l.qty_sisa > 0 " &
                                "  ), 0) AS qty_kurang, " &
                                "  COALESCE(( " &
                                "    SELECT ROUND(s.hpp_rata,2) FROM msstok_saldo_fifo s " &
                                "    WHERE s.kodebarang = d.kodebarang " &
                                "      AND COALESCE(s.kodelokasi,'') = COALESCE(d.kodelokasi,'') " &
                                "    LIMIT 1 " &
                                "  ), 0) AS hpp_rata_saldo " &
                                "FROM trsiheader h " &
                                "JOIN trsidetail d ON d.kodesi = h.kodesi " &
                                "LEFT JOIN msbarang b ON b.kodebarang = d.kodebarang " &
                                "WHERE MONTH(h.tanggalfaktur) = @bulan " &
                                "AND YEAR(h.tanggalfaktur) = @tahun " &
                                "  AND COALESCE(h.tutup,'0') = '0' " &
                                "  AND COALESCE(h.DLT,'0') = '0' " &
                                "  AND COALESCE(d.DLT,'0') = '0' " &
                                "GROUP BY h.kodesi, h.tanggalfaktur, d.kodebarang, d.kodelokasi, b.namabarang " &
                                "HAVING qty_kurang > 0 " &
                                "ORDER BY qty_kurang DESC, h.tanggalfaktur, h.kodesi, d.kodebarang"
            Using cmd As New MySqlCommand(sql, sqlConnection)
                cmd.Parameters.AddWithValue("@bulan", bulan)
                cmd.Parameters.AddWithValue("@tahun", tahun)
                Using da As New MySqlDataAdapter(cmd)
                    da.Fill(dt)
                End Using
            End Using
        Catch ex As Exception
            ' Exit Sub still runs the Finally, so the connection is closed before returning.
            Call PopupHelper.Show("Gagal memuat data: " & ex.Message)
            Exit Sub
        Finally
            ' Errors while closing are swallowed so they cannot hide the load error or block the
            ' report.
            Try : Call Koneksi.TutupDB() : Catch : End Try
        End Try

        ' Nama bulan
        Dim namaBulan As String = New DateTime(2000, If(bulan > 0 AndAlso bulan <= 12, bulan, 1), 1).ToString("MMMM")
        ' namaBulan falls back to January when bulan is outside 1..12, so building the date never
        ' throws. The month name follows the current culture.
        Dim judul As String = $"STOK FIFO TIDAK MENCUKUPI — {namaBulan.ToUpper} {tahun}"

        ' Bentuk form preview sederhana tanpa DLL XtraReports
        Dim frm As New DevExpress.XtraEditors.XtraForm() With {
            .Text = judul,
            .StartPosition = FormStartPosition.CenterParent,
            .Size = New Size(1100, 600)
        }

        ' The grid is created entirely in code, so every column option is set below after the
        ' columns exist.
        Dim gc As New DevExpress.XtraGrid.GridControl With {
            .Dock = DockStyle.Fill
        }
        Dim gv As New DevExpress.XtraGrid.Views.Grid.GridView()
        ' The view must be registered and set as MainView before PopulateColumns, or the columns
        ' would be created on the wrong view.
        gc.ViewCollection.Add(gv)
        gc.MainView = gv
        gc.DataSource = dt
        ' Creates one column per DataTable column, named after the SQL aliases.
        gv.PopulateColumns()

        ' Opsi grid
        gv.OptionsView.ShowGroupPanel = False
        gv.OptionsBehavior.Editable = False
        gv.OptionsView.ShowFooter = True

        ' Format kolom angka
        Dim numCols = New String() {"qty_butuh", "qty_fifo_tersedia", "qty_kurang", "hpp_rata_saldo"}
        ' Field names are lower-cased so the format and caption matching does not depend on how
        ' MySQL cases the aliases.
        For Each col As GridColumn In gv.Columns
            Dim key = col.FieldName.ToLowerInvariant()
            If Array.IndexOf(numCols, key) >= 0 Then
                col.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                col.DisplayFormat.FormatString = "N2"
                col.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
                col.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
                ' Total di footer untuk qty_butuh & qty_kurang
                If key = "qty_butuh" OrElse key = "qty_kurang" Then
                    ' Only need and shortfall get totals. Available stock and hpp repeat for the
                    ' same item across invoices, so summing them would count them more than once.
                    col.Summary.Add(DevExpress.Data.SummaryItemType.Sum, col.FieldName, "Total: {0:n2}")
                End If
            End If
            ' Rename caption
            Select Case key
                Case "kodesi" : col.Caption = "Kode SI"
                Case "tanggal" : col.Caption = "Tanggal"
                Case "kodebarang" : col.Caption = "Kode Barang"
                Case "namabarang" : col.Caption = "Nama Barang"
                Case "kodelokasi" : col.Caption = "Lokasi"
                Case "qty_butuh" : col.Caption = "Qty Butuh"
                Case "qty_fifo_tersedia" : col.Caption = "Qty FIFO Tersedia"
                Case "qty_kurang" : col.Caption = "Qty Kurang"
                Case "hpp_rata_saldo" : col.Caption = "HPP Rata Saldo"
            End Select
        Next

        ' Warnai qty_kurang > 0
        Dim colKurang = gv.Columns.ColumnByFieldName("qty_kurang")
        ' Guards against the column being absent, so styling cannot throw a null reference.
        If colKurang IsNot Nothing Then
            colKurang.AppearanceCell.BackColor = Color.LightCoral
            colKurang.AppearanceCell.Options.UseBackColor = True
        End If

        ' Jika tidak ada hasil, tampilkan notifikasi informatif & sembunyikan footer
        If dt.Rows.Count = 0 Then
            ' With no rows, the footer totals would only show zeros, so it is hidden and a
            ' top-docked message is shown instead.
            gv.OptionsView.ShowFooter = False
            Dim lbl As New DevExpress.XtraEditors.LabelControl() With {
                .Text = "✔ Semua stok FIFO mencukupi. Tidak ada masalah untuk periode ini."
            }
            Dim fnt As New Font("Segoe UI", 11, FontStyle.Bold)
            lbl.Appearance.Font = fnt
            ' The label does not dispose a Font assigned through Appearance, so it is released
            ' when the dialog is disposed.
            AddHandler frm.Disposed, Sub(s, e) fnt.Dispose()
            lbl.Appearance.ForeColor = Color.DarkGreen
            lbl.Dock = DockStyle.Top
            lbl.Padding = New Padding(12)
            frm.Controls.Add(lbl)
        End If

        ' Best-fit runs after captions are set so widths account for the renamed headers.
        gv.BestFitColumns()
        frm.Controls.Add(gc)
        ' Bringing the grid to the front makes it dock last, so its Fill takes only the space left
        ' below the top-docked label.
        gc.BringToFront()
        Try
            ' Modal with this form as owner. The Finally disposes the dialog even if showing it
            ' throws.
            frm.ShowDialog(Me)
        Finally
            frm.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Forces a FIFO repost for the focused sale. Every database step shares one transaction, so a
    ''' failure in any helper undoes them all.
    ''' </summary>
    Private Sub RepostFifoPenjualanDeveloperSelected()
        Dim dr = TryCast(GridView1.GetFocusedDataRow(), DataRow)
        If dr Is Nothing Then
            Call PopupHelper.Show("Pilih data penjualan terlebih dahulu.")
            Exit Sub
        End If

        ' A blank invoice code returns silently without touching the database.
        Dim nomor_faktur = Convert.ToString(dr("kodesi")).Trim()
        If String.IsNullOrWhiteSpace(nomor_faktur) Then Exit Sub

        ' Any answer other than Yes cancels before a connection or transaction is opened.
        If PopupHelper.Show("Jalankan FIFO DEVELOPER untuk penjualan " & nomor_faktur & "?" & Environment.NewLine &
                            "Mode ini akan mem-post FIFO consumption walaupun stok FIFO normal tidak cukup." & Environment.NewLine &
                            "Jika perlu sistem akan membentuk layer sintetis developer khusus dokumen ini.",
                            "FIFO DEVELOPER",
                            MessageBoxButtons.YesNo,
                            MessageBoxIcon.Warning) <> DialogResult.Yes Then
            Exit Sub
        End If

        ' Starts as Nothing so the Catch and Finally blocks can tell whether a transaction was
        ' ever begun.
        Dim trx As MySqlTransaction = Nothing
        Try
            Cursor = Cursors.WaitCursor
            Call Koneksi.bukaDB()
            trx = sqlConnection.BeginTransaction()

            ' Order matters here. The recalculate, harmonize and sync trio runs once before
            ' PostFifoPenjualanDeveloper and once after it, around the posting. All calls receive
            ' trx so they see each other's uncommitted changes.
            Call HarmonizeFifoLayerStatus(trx)
            Call RollbackFifoPenjualan(nomor_faktur, trx)
            Call RecalculateFifoLayerQtySisaByPenjualan(nomor_faktur, trx)
            Call HarmonizeFifoLayerStatusByPenjualan(nomor_faktur, trx)
            Call SyncMsstokSaldoFifoByPenjualan(nomor_faktur, trx)
            Call PostFifoPenjualanDeveloper(nomor_faktur, trx)
            Call SyncHbKonversiPenjualanByFifo(nomor_faktur, trx)
            Call RecalculateFifoLayerQtySisaByPenjualan(nomor_faktur, trx)
            Call HarmonizeFifoLayerStatusByPenjualan(nomor_faktur, trx)
            Call SyncMsstokSaldoFifoByPenjualan(nomor_faktur, trx)

            ' Commit happens only after the last helper returns, and the grid is refreshed with
            ' data_record only after a successful commit.
            trx.Commit()
            Call PopupHelper.Show("FIFO DEVELOPER berhasil diposting.", "FIFO DEVELOPER", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Call data_record()
        Catch ex As Exception
            Try
                ' A failing rollback is swallowed so the user still sees the original error
                ' message.
                If trx IsNot Nothing Then trx.Rollback()
            Catch
            End Try
            Call PopupHelper.Show(ex.Message, "FIFO DEVELOPER", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            Try
                If trx IsNot Nothing Then trx.Dispose()
            Catch
            End Try
            ' The cursor is restored and the connection closed on every path, success or failure.
            Cursor = Cursors.Default
            Try
                Call Koneksi.TutupDB()
            Catch
            End Try
        End Try
    End Sub
End Class
