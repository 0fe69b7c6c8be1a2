' Lists sales invoices for a chosen month and year and handles the toolbar and context-menu
' actions for them: add, edit, delete, print, layout templates and the WhatsApp resend. It also
' posts FIFO cost for one invoice inside a caller's MySQL transaction. Every grid action reads the
' focused row, and edit and delete refuse rows whose tutup value is "1". After a delete or a
' period change, data_record reloads the grid. Deletion calls the stored procedure first and
' writes the log row only after that succeeds, so a failed delete leaves no log entry.
Imports MySql.Data.MySqlClient
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns

Imports System.IO
Imports DevExpress.Export
Imports DevExpress.XtraPrinting

Partial Public Class FLISTPENJUALAN
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Consumes FIFO stock layers for every live detail line of invoice kodeSi. All reads and
    ''' writes run on tx, so the caller commits or rolls back the whole posting. Quantities are
    ''' turned into base units, then taken from the oldest open layers of the item. When stock runs
    ''' out, a synthetic 'PENJUALAN-DEV' layer is created to cover the shortfall. Each slice taken
    ''' writes one consumption row and one stock-movement row, and reduces the layer it came from.
    ''' </summary>
    Private Sub PostFifoPenjualanDeveloper(ByVal kodeSi As String, ByVal tx As MySqlTransaction)
        If String.IsNullOrWhiteSpace(kodeSi) Then Exit Sub

        ' The DLT filter is added only when the column exists, so the same code works on tables
        ' with or without soft-delete.
        Dim headerHasDlt As Boolean = TableHasColumn("trsiheader", "DLT", tx)
        Dim detailHasDlt As Boolean = TableHasColumn("trsidetail", "DLT", tx)
        Dim headerDltFilter As String = If(headerHasDlt, " AND COALESCE(DLT,'0')='0'", "")
        Dim detailDltFilter As String = If(detailHasDlt, " AND COALESCE(DLT,'0')='0'", "")

        ' Fails the whole posting, through the caller's transaction, when the header is missing or
        ' soft-deleted.
        Using cekHeader As New MySqlCommand("SELECT COUNT(1) FROM trsiheader WHERE kodesi = @kodesi" & headerDltFilter, Koneksi.sqlConnection, tx)
            cekHeader.Parameters.AddWithValue("@kodesi", kodeSi)
            If Convert.ToInt32(cekHeader.ExecuteScalar()) = 0 Then
                Throw New Exception("Dokumen penjualan tidak ditemukan / sudah dihapus")
            End If
        End Using

        ' A synthetic layer is dated with the invoice date, falling back to the current time when
        ' tanggalfaktur is NULL. Consumption and movement rows use NOW() instead.
        Dim tanggalPosting As DateTime = Now
        Using cmd As New MySqlCommand("SELECT tanggalfaktur FROM trsiheader WHERE kodesi=@kodesi LIMIT 1", Koneksi.sqlConnection, tx)
            cmd.Parameters.AddWithValue("@kodesi", kodeSi)
            Dim hasil = cmd.ExecuteScalar()
            If hasil IsNot Nothing AndAlso Not IsDBNull(hasil) Then
                tanggalPosting = Convert.ToDateTime(hasil)
            End If
        End Using

        Dim dtDetail As New DataTable()
        ' A NULL or 0 konversi becomes 1, so a line is never scaled to zero. Lines are ordered by
        ' ID so consumption is written in line order.
        Using cmd As New MySqlCommand("SELECT CAST(ID AS CHAR) AS ID, kodebarang, COALESCE(kodelokasi,'') AS kodelokasi, COALESCE(qty,0) AS qty, COALESCE(NULLIF(konversi,0),1) AS konversi FROM trsidetail WHERE kodesi = @kodesi" & detailDltFilter & " ORDER BY ID", Koneksi.sqlConnection, tx)
            cmd.Parameters.AddWithValue("@kodesi", kodeSi)
            Using adapter As New MySqlDataAdapter(cmd)
                adapter.Fill(dtDetail)
            End Using
        End Using

        For Each rowDetail As DataRow In dtDetail.Rows
            Dim detailId As String = Convert.ToString(rowDetail("ID"))
            Dim kodeBarang As String = Convert.ToString(rowDetail("kodebarang"))
            Dim kodeLokasi As String = Convert.ToString(rowDetail("kodelokasi"))
            Dim qtyJual As Decimal = Convert.ToDecimal(rowDetail("qty"))
            Dim konversi As Decimal = Convert.ToDecimal(rowDetail("konversi"))
            ' For example, qty 3 with konversi 12 needs 36 base units. A zero or negative result
            ' skips the loop below, so that line writes nothing.
            Dim qtyDasar As Decimal = qtyJual * konversi

            Do While qtyDasar > 0
                Dim layerId As Long = 0
                Dim lokasiLayer As String = ""
                Dim qtySisa As Decimal = 0D
                Dim hppLayer As Decimal = 0D

                ' Picks one layer per pass. Layers at the line's own location come first, but only
                ' when that location is not empty. Within that, the earliest tanggal_masuk wins,
                ' then the lowest layer_id. FOR UPDATE locks the row until tx ends, so concurrent
                ' postings cannot draw on the same remainder. Example: the line needs 36, layer A
                ' has 20 and layer B has 30. The first pass takes 20 from A and closes it, and the
                ' second takes 16 from B, leaving 14 open.
                Using cmd As New MySqlCommand("SELECT layer_id, COALESCE(kodelokasi,'') AS kodelokasi, qty_sisa, hpp_unit FROM trfifo_layer WHERE kodebarang = @kodebarang AND qty_sisa > 0 ORDER BY CASE WHEN @kodelokasi <> '' AND COALESCE(kodelokasi,'') = @kodelokasi THEN 0 ELSE 1 END, tanggal_masuk, layer_id LIMIT 1 FOR UPDATE", Koneksi.sqlConnection, tx)
                    cmd.Parameters.AddWithValue("@kodebarang", kodeBarang)
                    cmd.Parameters.AddWithValue("@kodelokasi", kodeLokasi)
                    Using rd As MySqlDataReader = cmd.ExecuteReader()
                        If rd.Read Then
                            layerId = CLng(rd("layer_id"))
                            lokasiLayer = Convert.ToString(rd("kodelokasi"))
                            qtySisa = Convert.ToDecimal(rd("qty_sisa"))
                            hppLayer = Convert.ToDecimal(rd("hpp_unit"))
                        End If
                    End Using
                End Using

                ' No open layer is left for the item. A layer is created holding exactly the
                ' remaining need, so the next step consumes all of it and the loop ends.
                If layerId <= 0 Then
                    If String.IsNullOrWhiteSpace(lokasiLayer) Then
                        ' Location comes from the detail line, or else from
                        ' GetDefaultLokasiPenjualan when the line has none.
                        lokasiLayer = If(String.IsNullOrWhiteSpace(kodeLokasi), GetDefaultLokasiPenjualan(tx), kodeLokasi)
                    End If
                    If String.IsNullOrWhiteSpace(lokasiLayer) Then
                        Throw New Exception("Lokasi FIFO developer tidak ditemukan untuk penjualan")
                    End If
                    hppLayer = GetLastKnownHppPenjualan(kodeBarang, tx)
                    ' When no earlier cost is found, a unit cost of 1 is used so the layer never
                    ' carries a zero or negative HPP.
                    If hppLayer <= 0 Then hppLayer = 1D
                    qtySisa = qtyDasar
                    Using cmd As New MySqlCommand("INSERT INTO trfifo_layer(tanggal_masuk, kodebarang, kodelokasi, source_type, source_no, source_detail_id, qty_awal, qty_sisa, hpp_unit, status_layer, created_at, created_by) VALUES(@tgl, @kodebarang, @kodelokasi, 'PENJUALAN-DEV', @kodesi, @detailid, @qtyawal, @qtysisa, @hpp, 'OPEN', NOW(), @user)", Koneksi.sqlConnection, tx)
                        cmd.Parameters.AddWithValue("@tgl", tanggalPosting)
                        cmd.Parameters.AddWithValue("@kodebarang", kodeBarang)
                        cmd.Parameters.AddWithValue("@kodelokasi", lokasiLayer)
                        cmd.Parameters.AddWithValue("@kodesi", kodeSi)
                        ' The "-DEV" suffix on the detail id sets the synthetic layer's source
                        ' apart from the real detail id used in the consumption rows.
                        cmd.Parameters.AddWithValue("@detailid", detailId & "-DEV")
                        cmd.Parameters.AddWithValue("@qtyawal", qtySisa)
                        cmd.Parameters.AddWithValue("@qtysisa", qtySisa)
                        cmd.Parameters.AddWithValue("@hpp", hppLayer)
                        cmd.Parameters.AddWithValue("@user", Form1.KODE.Caption)
                        cmd.ExecuteNonQuery()
                        layerId = cmd.LastInsertedId
                    End Using
                End If

                ' Takes the smaller of the need and the layer's remainder. The guard below stops
                ' the loop if neither can supply anything.
                Dim qtyPakai As Decimal = Math.Min(qtyDasar, qtySisa)
                If qtyPakai <= 0 Then Exit Do

                Using cmd As New MySqlCommand("INSERT INTO trfifo_consumption(tanggal_keluar, out_type, out_no, out_detail_id, kodebarang, kodelokasi, layer_id, qty_pakai, hpp_unit, nilai_hpp, created_at, created_by) VALUES(NOW(), 'PENJUALAN', @kodesi, @detailid, @kodebarang, @kodelokasi, @layerid, @qtypakai, @hpp, @nilaihpp, NOW(), @user)", Koneksi.sqlConnection, tx)
                    cmd.Parameters.AddWithValue("@kodesi", kodeSi)
                    cmd.Parameters.AddWithValue("@detailid", detailId)
                    cmd.Parameters.AddWithValue("@kodebarang", kodeBarang)
                    cmd.Parameters.AddWithValue("@kodelokasi", lokasiLayer)
                    cmd.Parameters.AddWithValue("@layerid", layerId)
                    cmd.Parameters.AddWithValue("@qtypakai", qtyPakai)
                    cmd.Parameters.AddWithValue("@hpp", hppLayer)
                    cmd.Parameters.AddWithValue("@nilaihpp", qtyPakai * hppLayer)
                    cmd.Parameters.AddWithValue("@user", Form1.KODE.Caption)
                    cmd.ExecuteNonQuery()
                End Using

                ' The status is computed from the old qty_sisa before the subtraction. A layer
                ' drawn exactly to zero becomes CLOSED, otherwise it stays OPEN.
                Using cmd As New MySqlCommand("UPDATE trfifo_layer SET status_layer = CASE WHEN (qty_sisa - @qtypakai) <= 0 THEN 'CLOSED' ELSE 'OPEN' END, qty_sisa = qty_sisa - @qtypakai, updated_at = NOW(), updated_by = @user WHERE layer_id = @layerid", Koneksi.sqlConnection, tx)
                    cmd.Parameters.AddWithValue("@qtypakai", qtyPakai)
                    cmd.Parameters.AddWithValue("@user", Form1.KODE.Caption)
                    cmd.Parameters.AddWithValue("@layerid", layerId)
                    cmd.ExecuteNonQuery()
                End Using

                ' The movement row repeats the consumption slice as an outflow valued at qtyPakai
                ' times the layer's HPP, so movement totals match consumption totals.
                Using cmd As New MySqlCommand("INSERT INTO trstock_movement(tanggal, transaksi_type, transaksi_no, ref_detail_id, kodebarang, kodelokasi, qty_in, qty_out, nilai_in, nilai_out, created_at, created_by) VALUES(NOW(), 'PENJUALAN', @kodesi, @detailid, @kodebarang, @kodelokasi, 0, @qtyout, 0, @nilaiout, NOW(), @user)", Koneksi.sqlConnection, tx)
                    cmd.Parameters.AddWithValue("@kodesi", kodeSi)
                    cmd.Parameters.AddWithValue("@detailid", detailId)
                    cmd.Parameters.AddWithValue("@kodebarang", kodeBarang)
                    cmd.Parameters.AddWithValue("@kodelokasi", lokasiLayer)
                    cmd.Parameters.AddWithValue("@qtyout", qtyPakai)
                    cmd.Parameters.AddWithValue("@nilaiout", qtyPakai * hppLayer)
                    cmd.Parameters.AddWithValue("@user", Form1.KODE.Caption)
                    cmd.ExecuteNonQuery()
                End Using

                qtyDasar -= qtyPakai
            Loop
        Next
    End Sub

    ''' <summary>
    ''' Reloads the grid from vwsiheader for the month in CBOBULAN and the year in TXTTAHUN. bulan()
    ''' runs first because the query uses int_bulan. tutup is joined from trsiheader and defaults to
    ''' '0', so the edit and delete checks always find a value.
    ''' </summary>
    Public Sub data_record()
        bulan()
        Try
            Koneksi.bukaDB()

            Dim kondisiHistori As String = ""
            ' The button may not exist yet; the Load handler creates it before the first explicit
            ' reload.
            If btnBelumTutupBuku IsNot Nothing AndAlso btnBelumTutupBuku.Checked Then
                kondisiHistori = " AND IFNULL(h.tutup,'0') <> '1'"
            End If

            Dim ad As MySqlDataAdapter = New MySqlDataAdapter("select v.kodesi, v.TanggalFaktur, v.TanggalJatuhTempo, v.NamaPelanggan, v.NamaSales, v.Status, v.biaya, v.subtotal, v.pajak, v.total, v.TanggalEdit, v.kodedivisi, v.ekspedisi, v.keterangan, v.kodepelanggan, v.jumlahcoli as Coli, v.kodeperjalanan, datediff(v.tanggalekspedisi, v.tanggalfaktur) as LamaKirim, ifnull(h.tutup,'0') as tutup FROM vwsiheader v left join trsiheader h on h.kodesi = v.kodesi WHERE MONTH(v.TanggalFaktur) = '" & int_bulan & "' AND YEAR(v.TanggalFaktur) = '" & CInt(TXTTAHUN.EditValue) & "'" & kondisiHistori & " order by v.TanggalFaktur desc, v.kodesi desc", Koneksi.konek)
            Dim dt As New DataTable()
            ad.Fill(dt)
            UpdateStatusTutupBukuColumn(dt)
            GridControl1.DataSource = dt
            Koneksi.ApplyGridHeaderCaps(GridView1)

            FormatTanggalColumns()

            ' Indexes 6 to 9 line up with biaya, subtotal, pajak and total in the select list.
            ' Reordering the select changes which columns get N2 formatting.
            GridView1.Columns(6).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            GridView1.Columns(6).DisplayFormat.FormatString = "N2"
            GridView1.Columns(7).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            GridView1.Columns(7).DisplayFormat.FormatString = "N2"
            GridView1.Columns(8).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            GridView1.Columns(8).DisplayFormat.FormatString = "N2"
            GridView1.Columns(9).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            GridView1.Columns(9).DisplayFormat.FormatString = "N2"

            ' tutup and StatusTutupBuku are kept in the data for the lock checks but hidden from
            ' view.
            If GridView1.Columns("tutup") IsNot Nothing Then GridView1.Columns("tutup").Visible = False
            If GridView1.Columns("StatusTutupBuku") IsNot Nothing Then GridView1.Columns("StatusTutupBuku").Visible = False

            GridView1.ClearSorting()
            GridView1.BestFitColumns()
        Catch ex As Exception
            Koneksi.MsgBox(ex.Message, MsgBoxStyle.OkOnly, Nothing)
        Finally
            Koneksi.TutupDB()
        End Try
        ' Runs even after a load error, because it sits outside the Try block.
        Read_only()
    End Sub
    ''' <summary>
    ''' The extra buttons are created before any reload, so data_record can read btnBelumTutupBuku.
    ''' The saved layout is restored after the data is bound, so it applies to real columns. The
    ''' context menu and extra menu item are attached last.
    ''' </summary>
    Private Sub FLISTPENJUALAN_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        EnsureNomorTerloncatButton()
        EnsureBelumTutupBukuButton()
        EnsureFifoDeveloperButton()

        ' Uses the invariant abbreviated month in upper case, for example "MAR". Assigning the
        ' month and year can raise their EditValueChanged handlers, which reload as well.
        CBOBULAN.EditValue = UCase(Now.ToString("MMM", System.Globalization.CultureInfo.InvariantCulture))
        TXTTAHUN.EditValue = Format(Now, "yyyy")
        data_record()
        InitKunciColumn()
        button()
        If System.IO.File.Exists(filename) = True Then
            GridControl1.MainView.RestoreLayoutFromXml(filename)
        End If
        GridView1.ShowFindPanel()
        SetupFooter()
        GridControl1.ContextMenuStrip = ContextMenuStrip1
        EnsurePeriksaStatusFakturMenu()
    End Sub


    ''' <summary>
    ''' Writes one log row to xyz for the focused invoice, with status "HAPUS PENJUALAN-" followed
    ''' by the second grid column. It reads the focused row, so it must run before data_record
    ''' replaces the grid data.
    ''' </summary>
    Public Sub hapustrhistori()
        Try
            bukaDB()
            sqlCommand = New MySqlCommand("insert xyz (kodepengguna, namapengguna, kodetransaksi, status, jumlahedit, tanggal) " & _
                    "values(@kodepengguna, @namapengguna, @kodetransaksi, @status, 0, @tanggal)", sqlConnection)
            sqlCommand.Parameters.AddWithValue("@kodepengguna", Form1.KODE.Caption)
            sqlCommand.Parameters.AddWithValue("@namapengguna", Form1.NAMA.Caption)
            sqlCommand.Parameters.AddWithValue("@kodetransaksi", GridView1.GetFocusedDataRow.Item(0).ToString)
            sqlCommand.Parameters.AddWithValue("@status", "HAPUS PENJUALAN-" & GridView1.GetFocusedDataRow.Item(1).ToString)
            sqlCommand.Parameters.AddWithValue("@tanggal", Format(Now(), "yyyy-MM-dd HH:mm:ss"))
            sqlReader = sqlCommand.ExecuteReader()
            sqlReader.Read()
        Catch ex As Exception
            Koneksi.MsgBox(ex.ToString, MsgBoxStyle.OkOnly, Nothing)
        Finally
            TutupDB()
        End Try
    End Sub

    Private Sub BarButtonItem14_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles brhapus.ItemClick
        ' Locked documents are refused before confirmation; they must be unlocked first.
        If GridView1.GetFocusedDataRow IsNot Nothing AndAlso Convert.ToString(GridView1.GetFocusedDataRow()("tutup")) = "1" Then
            PopupHelper.Show("Dokumen sudah dikunci. Buka kunci terlebih dahulu.")
            Exit Sub
        End If

        Dim selectedKodeSi As String = ""
        If GridView1.GetFocusedDataRow IsNot Nothing Then
            selectedKodeSi = Convert.ToString(GridView1.GetFocusedDataRow()("kodesi"))
        End If

        If Not String.IsNullOrWhiteSpace(selectedKodeSi) Then
            If Koneksi.MsgBox("Apakah Penjualan " & selectedKodeSi & " Akan dihapus?", MsgBoxStyle.YesNo, Nothing) = MsgBoxResult.Yes Then
                Dim deleted As Boolean = False
                Try
                    bukaDB()
                    ' The whole delete, including reversing FIFO, is left to
                    ' sp_fifo_delete_penjualan. Any error it raises is shown and blocks the log
                    ' and the reload.
                    Using cmdDelete As New MySqlCommand("CALL sp_fifo_delete_penjualan(@kodesi, @user)", sqlConnection)
                        cmdDelete.Parameters.AddWithValue("@kodesi", selectedKodeSi)
                        cmdDelete.Parameters.AddWithValue("@user", Form1.KODE.Caption)
                        cmdDelete.ExecuteNonQuery()
                    End Using
                    deleted = True
                Catch ex As Exception
                    PopupHelper.Show(ex.Message, "Gagal Hapus Penjualan", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Finally
                    ' An error while closing the connection is swallowed so it cannot hide the
                    ' delete result.
                    Try : TutupDB() : Catch : End Try
                End Try

                If deleted Then
                    hapustrhistori()
                    data_record()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Changing the month reloads the list and then re-runs CEKTUTUPBUKU for the new period.
    ''' </summary>
    Private Sub CBOBULAN_EditValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CBOBULAN.EditValueChanged
        data_record()
        CEKTUTUPBUKU()
    End Sub

    Private Sub TXTTAHUN_EditValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TXTTAHUN.EditValueChanged
        data_record()
        CEKTUTUPBUKU()
    End Sub

    Private Sub btnLaporanKinerja_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnLaporanKinerja.ItemClick
        Dim dariTgl As Date
        Dim sampaiTgl As Date
        ' Passes the first and last dates of the selected month and year to the report as its
        ' default range.
        GetSelectedMonthYearDateRange(dariTgl, sampaiTgl)
        Using form As New FLAPORANKINJERJAPENYIMPANANBARANG()
            form.DefaultDari = dariTgl
            form.DefaultSampai = sampaiTgl
            form.ShowDialog(Me)
        End Using
    End Sub

    Private Sub BarButtonItem12_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BRTAMBAH.ItemClick
        ' Closing may be cancelled by the edit form. If it stays visible, the jump to y leaves it
        ' untouched instead of resetting it to NEW.
        If FPenjualanEdit.Visible Then
            FPenjualanEdit.Close()
            If FPenjualanEdit.Visible Then GoTo y
        End If
        With FPenjualanEdit
            .statuspembelian = "NEW"
            .txtkodepo.Text = ""
            .MdiParent = Form1
            .Show()
            .Focus()
            ' kodeotomatis runs after Show, once statuspembelian is already "NEW".
            .kodeotomatis()
        End With
y:
    End Sub

    Private Sub BarButtonItem15_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem15.ItemClick
        If Koneksi.MsgBox("Yakin Ingin Keluar Dari List Penjualan?", MsgBoxStyle.YesNo, "Exit") = MsgBoxResult.Yes Then
            Me.Close()
        End If
    End Sub


    Private Sub BarButtonItem1_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem1.ItemClick
        GridControl1.ShowRibbonPrintPreview()
    End Sub


    Private Sub BarButtonItem13_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bredit.ItemClick
        If GridView1.GetFocusedDataRow IsNot Nothing Then
            If Convert.ToString(GridView1.GetFocusedDataRow()("tutup")) = "1" Then
                PopupHelper.Show("Dokumen sudah dikunci dan tidak dapat diedit.")
                Exit Sub
            End If

            ' The edit form is only opened when the row has a kodesi; otherwise nothing happens.
            Dim selectedKodeSi As String = Convert.ToString(GridView1.GetFocusedDataRow()("kodesi"))
            If Not String.IsNullOrWhiteSpace(selectedKodeSi) Then
                If FPenjualanEdit.Visible Then
                    FPenjualanEdit.Close()
                    If FPenjualanEdit.Visible Then GoTo y
                End If
                With FPenjualanEdit
                    .statuspembelian = "EDIT"
                    .txtkodepo.Text = selectedKodeSi
                    .MdiParent = Form1
                    .Show()
                    .Focus()
                    ' Queued with BeginInvoke, so the text is reassigned after Show and the form's
                    ' own load handling have finished.
                    .BeginInvoke(New MethodInvoker(Sub() .txtkodepo.Text = .txtkodepo.Text))
                End With
            End If
        End If
y:
    End Sub

    Private Sub CETAKULANGSALESINVOICESToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CETAKULANGSALESINVOICESToolStripMenuItem.Click
        If GridView1.GetFocusedDataRow Is Nothing Then
            PopupHelper.Show("Pilih data penjualan terlebih dahulu.")
            Exit Sub
        End If

        FCETAKINVOICES.KodeSiCetak = Convert.ToString(GridView1.GetFocusedDataRow()("kodesi"))
        ' Holding Ctrl and Shift together while choosing the item opens the invoice printout in
        ' designer mode.
        FCETAKINVOICES.OpenDesignerMode = (ModifierKeys And Keys.Control) = Keys.Control AndAlso (ModifierKeys And Keys.Shift) = Keys.Shift
        FCETAKINVOICES.ShowDialog()
    End Sub

    Private Sub CETAKULANGSURATJALANToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CETAKULANGSURATJALANToolStripMenuItem.Click
        If GridView1.GetFocusedDataRow Is Nothing Then
            PopupHelper.Show("Pilih data penjualan terlebih dahulu.")
            Exit Sub
        End If

        FCETAKSURATJALAN.KodeSiCetak = Convert.ToString(GridView1.GetFocusedDataRow()("kodesi"))
        FCETAKSURATJALAN.ShowDialog()
    End Sub

    ''' <summary>
    ''' Reads Perusahaan.ini four lines at a time into name, address, phone and email. With more
    ''' than four lines, the last group wins. A missing line at end of file becomes an empty string.
    ''' </summary>
    Sub isiperusahaan()
        sr = File.OpenText(Koneksi.myPath + "Perusahaan.ini")
        Try
            Do While sr.Peek <> -1
                Me._nama = If(sr.ReadLine(), "").Trim()
                Me._alamat = If(sr.ReadLine(), "").Trim()
                Me._notelp = If(sr.ReadLine(), "").Trim()
                Me._email = If(sr.ReadLine(), "").Trim()
            Loop
        Finally
            sr.Close()
        End Try
    End Sub

    Private Sub JUMLAHCOLIToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles JUMLAHCOLIToolStripMenuItem.Click
        ' Preloads the dialog with the Coli value, which is jumlahcoli under its alias from
        ' data_record.
        FCOLIEDIT.SpinEdit1.Value = CDec(GridView1.GetFocusedDataRow.Item("Coli").ToString)
        FCOLIEDIT.ShowDialog()
    End Sub

    Private Sub CETAKDUSToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CETAKDUSToolStripMenuItem.Click
        FCETAKCOLI.Show()
        FCETAKCOLI.Focus()
    End Sub

    Private Sub BarButtonItem12_ItemClick_1(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem12.ItemClick
        ' Footer and group summaries are removed before saving, so the template file holds none.
        ' SetupFooter then rebuilds them for the open view.
        Dim colToClear As String() = New String() {"biaya", "subtotal", "pajak", "total"}
        GridView1.GroupSummary.Clear()
        For Each colName As String In colToClear
            Dim col As GridColumn = GridView1.Columns.ColumnByFieldName(colName)
            If col IsNot Nothing Then col.Summary.Clear()
        Next
        GridView1.OptionsView.ShowFooter = False
        GridControl1.MainView.SaveLayoutToXml(filename)
        SetupFooter()

    End Sub

    Private Sub BarButtonItem13_ItemClick_1(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem13.ItemClick
        If File.Exists(filename) Then
            ' After a restore, SetupFooter puts summaries back, since saved templates carry none.
            GridControl1.MainView.RestoreLayoutFromXml(filename)
            SetupFooter()
        Else
            PopupHelper.Show("Template belum tersimpan.")
        End If
    End Sub

    Private Sub CBOBULAN_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles CBOBULAN.ItemClick
    End Sub

    ''' <summary>
    ''' Loads the wa number of the focused row's customer into phone; if several rows match, the
    ''' last one read is kept.
    ''' </summary>
    Sub isiphone()
        Try
            bukaDB()
            sqlCommand.Connection = sqlConnection
            sqlCommand.CommandType = CommandType.Text
            sqlCommand.CommandText = "select wa from mspelanggan where kodepelanggan = @kodepelanggan"
            sqlCommand.Parameters.Clear()
            sqlCommand.Parameters.AddWithValue("@kodepelanggan", GridView1.GetFocusedDataRow.Item("kodepelanggan").ToString)
            sqlReader = sqlCommand.ExecuteReader()
            If sqlReader.HasRows Then
                While sqlReader.Read()
                    phone = CStr(sqlReader("wa"))
                End While
            End If
        Catch ex As Exception
            Koneksi.MsgBox(ex.ToString, MsgBoxStyle.OkOnly, Nothing)
        Finally
            TutupDB()
        End Try
    End Sub



    Private Sub KIRIMULANGFAKTURDIGITALToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KIRIMULANGFAKTURDIGITALToolStripMenuItem.Click
        KirimWaPelanggan(False)
    End Sub



End Class
