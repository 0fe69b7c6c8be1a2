Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports MySql.Data.MySqlClient

Partial Public Class FOrderPenjualanEdit
    Inherits DevExpress.XtraEditors.XtraForm

    Private persenppn As Double

    Private Function GetLokasi() As DataTable
        Try
            bukaDB()
            Dim dt As New DataTable
            Dim query As String = "Select kodelokasi As KodeLokasi, lokasi As Lokasi from mslokasi order by kodelokasi"
            Dim cmd As New MySqlCommand(query, sqlConnection)
            Dim rd As MySqlDataReader = cmd.ExecuteReader
            dt.Load(rd)
            Return dt
        Catch ex As Exception
            PopupHelper.Show(ex.Message)
            Return Nothing
        Finally
            ' Errors on close are ignored, so they cannot replace the returned table or the
            ' original error.
            Try : TutupDB() : Catch : End Try
        End Try
    End Function

    Private Function GetDefaultLokasiKode() As String
        Try
            bukaDB()
            Dim result As Object = New MySqlCommand("Select kodelokasi from mslokasi order by kodelokasi limit 1", sqlConnection).ExecuteScalar()
            If result IsNot Nothing AndAlso Not IsDBNull(result) Then
                Return result.ToString()
            End If
        Catch
        Finally
            Try : TutupDB() : Catch : End Try
        End Try
        Return String.Empty
    End Function

    Private Function GetSatuan(kodeBarang As String) As DataTable
        ' An empty code returns an empty table with no columns, without touching the database.
        If String.IsNullOrEmpty(kodeBarang) Then
            Return New DataTable()
        End If

        Try
            bukaDB()
            Dim dt As New DataTable

            Dim query As String =
                "Select distinct(a.satuan) as Satuan, " &
                "a.konversi as Konversi " &
                "from msbarangkonversi a " &
                "where a.kodebarang = @kode"
            Dim cmd As New MySqlCommand(query, sqlConnection)
            cmd.Parameters.AddWithValue("@kode", kodeBarang)
            Dim rd As MySqlDataReader = cmd.ExecuteReader
            dt.Load(rd)
            Return dt
        Catch ex As Exception
            PopupHelper.Show(ex.Message)
            ' Errors show a popup and return Nothing, so callers must handle Nothing as well as an
            ' empty table.
            Return Nothing
        Finally
            Try : TutupDB() : Catch : End Try
        End Try
    End Function

    Private Function GetProduct() As DataTable
        Try
            bukaDB()
            Dim dt As New DataTable

            ' Cek apakah tabel trfifo_layer ada (database TALDEDOR) atau tidak (database POSNEW3)
            Dim hasFifoTable As Boolean = False
            Using cmdCheck As New MySqlCommand(
                "SELECT COUNT(*) FROM information_schema.tables WHERE table_schema = DATABASE() AND table_name = 'trfifo_layer'",
                sqlConnection)
                hasFifoTable = Convert.ToInt32(cmdCheck.ExecuteScalar()) > 0
            End Using

            If hasFifoTable Then
                ' TALDEDOR: Stock berdasarkan trfifo_layer (layer FIFO masuk / qty_sisa > 0)
                ' Untuk barang tanpa saldo awal: bisa tampil jika trstock_movement OK tapi trfifo_layer kosong
                ' Solusi: tampilkan barang stock-in berdasarkan trfifo_layer ATAU trstock_movement
                Dim query As String =
                    "SELECT b.kodebarang, b.namabarang, b.satuan, b.hb, b.hj, IFNULL(b.ppn,'Y') AS ppn, " &
                    "       CASE " &
                    "           WHEN IFNULL(SUM(CASE WHEN l.qty_sisa > 0 THEN l.qty_sisa ELSE 0 END), 0) > 0 " &
                    "           THEN IFNULL(SUM(CASE WHEN l.qty_sisa > 0 THEN l.qty_sisa ELSE 0 END), 0) " &
                    "           ELSE IFNULL(m.qty_saldo, 0) " &
                    "       END AS sisastock, '' AS kodelokasi " &
                    "FROM msbarang b " &
                    "LEFT JOIN trfifo_layer l ON l.kodebarang = b.kodebarang AND l.qty_sisa > 0 AND l.status_layer = 'OPEN' " &
                    "LEFT JOIN ( " &
                    "    SELECT kodebarang, SUM(COALESCE(qty_in,0)-COALESCE(qty_out,0)) AS qty_saldo " &
                    "    FROM trstock_movement " &
                    "    GROUP BY kodebarang " &
                    ") m ON m.kodebarang = b.kodebarang " &
                    "WHERE IFNULL(b.DLT,'0')='0' AND UPPER(TRIM(IFNULL(b.aktif,'AKTIF')))='AKTIF' " &
                    "GROUP BY b.kodebarang, b.namabarang, b.satuan, b.hb, b.hj, b.ppn, m.qty_saldo " &
                    "ORDER BY CASE WHEN (CASE WHEN IFNULL(SUM(CASE WHEN l.qty_sisa > 0 THEN l.qty_sisa ELSE 0 END), 0) > 0 THEN IFNULL(SUM(CASE WHEN l.qty_sisa > 0 THEN l.qty_sisa ELSE 0 END), 0) ELSE IFNULL(m.qty_saldo, 0) END) > 0 THEN 0 ELSE 1 END, b.namabarang"
                Using cmd As New MySqlCommand(query, sqlConnection)
                    Using rd As MySqlDataReader = cmd.ExecuteReader()
                        dt.Load(rd)
                    End Using
                End Using
            Else
                ' POSNEW3: Stock berdasarkan stored procedure pc_stock_by_date
                Dim defaultLokasi As String = ""
                Using cmdLokasi As New MySqlCommand("Select kodelokasi from mslokasi order by kodelokasi limit 1", sqlConnection)
                    Dim hasil As Object = cmdLokasi.ExecuteScalar()
                    If hasil IsNot Nothing AndAlso Not IsDBNull(hasil) Then
                        defaultLokasi = hasil.ToString()
                    End If
                End Using
                Using cmdSp As New MySqlCommand("pc_stock_by_date", sqlConnection)
                    cmdSp.CommandType = CommandType.StoredProcedure
                    cmdSp.Parameters.AddWithValue("@kodebarang", "")
                    cmdSp.Parameters.AddWithValue("@kodelokasi", defaultLokasi)
                    cmdSp.Parameters.AddWithValue("@dt", DateTime.Now.Date)
                    Dim rd As MySqlDataReader = cmdSp.ExecuteReader()
                    dt.Load(rd)
                End Using
            End If

            Return dt
        Catch ex As Exception
            PopupHelper.Show(ex.Message)
            Return Nothing
        Finally
            Try : TutupDB() : Catch : End Try
        End Try
    End Function

    Private Function GetCellDouble(view As GridView, rowHandle As Integer, fieldName As String) As Double
        Dim value As Object = view.GetRowCellValue(rowHandle, fieldName)
        If value Is Nothing OrElse IsDBNull(value) Then
            Return 0R
        End If
        ' Null and DBNull read as 0. Non-numeric text makes CDbl throw.
        Return CDbl(value)
    End Function

    Private Function ToDec(value As Object) As Decimal
        If value Is Nothing OrElse IsDBNull(value) Then Return 0D
        Dim result As Decimal = 0D
        ' Text that does not parse gives 0.
        Decimal.TryParse(Convert.ToString(value), result)
        Return result
    End Function

    Private Sub EnsureOrderPenjualanPpnColumns()
        If Not TableHasColumn("trsoheader", "metodeppn", Nothing) Then
            Dim posisi As String = If(TableHasColumn("trsoheader", "kodeakunpajak", Nothing), " AFTER kodeakunpajak", If(TableHasColumn("trsoheader", "pajak", Nothing), " AFTER pajak", ""))
            ' This method never opens the connection, so sqlConnection must already be open. Each
            ' column is added only when missing, so repeat calls change nothing.
            Using cmd As New MySqlCommand("ALTER TABLE trsoheader ADD COLUMN metodeppn VARCHAR(20) NULL" & posisi, sqlConnection)
                cmd.ExecuteNonQuery()
            End Using
        End If

        ' persenppn is placed AFTER metodeppn, so metodeppn must be added first.
        If Not TableHasColumn("trsoheader", "persenppn", Nothing) Then
            Using cmd As New MySqlCommand("ALTER TABLE trsoheader ADD COLUMN persenppn DECIMAL(18,2) NULL DEFAULT 0 AFTER metodeppn", sqlConnection)
                cmd.ExecuteNonQuery()
            End Using
        End If
    End Sub

    Private Sub KalkulasiPPN(rowHandle As Integer)
        ' Negative handles reset persenppn to 0, so no stale rate from another row remains.
        If rowHandle < 0 Then
            persenppn = 0R
            Exit Sub
        End If

        ' Only the literal "N" is untaxed. Any other value, including empty, is taxed.
        If Convert.ToString(GridView1.GetRowCellValue(rowHandle, "PPN")) = "N" Then
            persenppn = 0R
            Exit Sub
        End If

        Dim dasar As Decimal = GetDasarPpnPersen()
        If IsPpnInclusive() Then
            ' Inclusive rate is dasar / (dasar + 100), so it extracts the tax already inside the
            ' price. With dasar 11, the rate is 11/111 ≈ 0.0991, and a line total of 111 gives tax
            ' 11.
            persenppn = Convert.ToDouble(dasar / (dasar + 100D))
        Else
            ' Exclusive rate is dasar / 100, so tax is added on top. With dasar 11, a line total
            ' of 100 gives tax 11.
            persenppn = Convert.ToDouble(dasar / 100D)
        End If
    End Sub

    ''' <summary>
    ''' Integer.MinValue means "use the focused row". Negative handles such as the new-item row are
    ''' skipped.
    ''' </summary>
    Private Sub KalkulasiDetail(Optional rowHandle As Integer = Integer.MinValue)
        If rowHandle = Integer.MinValue Then
            rowHandle = GridView1.FocusedRowHandle
        End If
        If rowHandle < 0 Then Exit Sub

        ' KalkulasiPPN must run first because it sets the shared persenppn field that the tax line
        ' below reads.
        KalkulasiPPN(rowHandle)

        Dim hs As Double = GetCellDouble(GridView1, rowHandle, "HargaSatuan")
        Dim qty As Double = GetCellDouble(GridView1, rowHandle, "Qty")
        Dim disk1 As Double = GetCellDouble(GridView1, rowHandle, "Disk1")
        Dim disk2 As Double = GetCellDouble(GridView1, rowHandle, "Disk2")
        Dim disk3 As Double = GetCellDouble(GridView1, rowHandle, "Disk3")
        Dim potongan As Double = GetCellDouble(GridView1, rowHandle, "Potongan")

        ' Discounts cascade, each applied to the result of the previous one, and Potongan is a
        ' flat amount taken off last. For example, 10000 × 2 = 20000; 10% → 18000; 5% → 17100; 0%
        ' → 17100; minus 100 → 17000.
        Dim xsubtotal As Double = (hs * qty)
        Dim xdisk1 As Double = xsubtotal - (disk1 / 100 * xsubtotal)
        Dim xdisk2 As Double = xdisk1 - (disk2 / 100 * xdisk1)
        Dim harga As Double = xdisk2 - (disk3 / 100 * xdisk2) - potongan
        GridView1.SetRowCellValue(rowHandle, CLHargaTotal, harga)

        Dim pajakdetail As Double = persenppn * harga
        GridView1.SetRowCellValue(rowHandle, CLPajakDetail, pajakdetail)
        KalkulasiTotal()
    End Sub

    Private Sub KalkulasiTotal()
        Try
            Dim totalDasarItem As Decimal = 0D
            Dim subtotalPajak As Decimal = 0D
            Dim totaljumlahitem As Integer = 0

            For a As Integer = 0 To GridView1.DataRowCount - 1
                Dim hargaTotalDetail As Decimal = CDec(GetCellDouble(GridView1, a, "HargaTotal"))
                Dim pajakDetail As Decimal = CDec(GetCellDouble(GridView1, a, "PajakDetail"))

                If Koneksi.NormalizeMetodePpn(Koneksi.metodeppn, Koneksi.dasarppn) = "INCLUSIVE" Then
                    ' Subtracting PajakDetail recovers the base only when that row's tax was
                    ' computed with the inclusive rate. Both KalkulasiPPN and this branch must
                    ' therefore see the same PPN mode.
                    totalDasarItem += hargaTotalDetail - pajakDetail
                Else
                    totalDasarItem += hargaTotalDetail
                End If

                subtotalPajak += pajakDetail

                ' Only rows with a product code are counted as items, but every row's amounts are
                ' summed above.
                If Not String.IsNullOrEmpty(Convert.ToString(GridView1.GetRowCellValue(a, "KodeBarang"))) Then
                    totaljumlahitem += 1
                End If
            Next

            Dim biaya_lain As Decimal = 0D
            ' Text that does not parse leaves the value at 0, so a bad entry silently drops out of
            ' the total.
            Decimal.TryParse(txtbiayalain.Text, biaya_lain)

            Dim potongan_faktur As Decimal = 0D
            Decimal.TryParse(txtpotongan.Text, potongan_faktur)

            Dim dppembelian As Decimal = 0D
            txtdppembelian.EditValue = dppembelian

            Dim subtotal As Decimal = totalDasarItem
            ' For example, one inclusive line with HargaTotal 111 and PajakDetail 11 gives
            ' subtotal 100. With no invoice discount or extra cost, total_akhir is 100 + 11 = 111.
            Dim total_akhir As Decimal = subtotal - potongan_faktur + subtotalPajak + biaya_lain - dppembelian

            txtsubtotal.EditValue = subtotal
            txtpajak.EditValue = subtotalPajak
            txttotalakhir.EditValue = total_akhir
            txtsisa.EditValue = total_akhir

            lbljumlahitem.Text = "Jumlah Item : " & totaljumlahitem.ToString()
        Catch ex As Exception
            PopupHelper.Show(ex.Message)
        End Try
    End Sub

    Private Sub LoadOrderPenjualanExisting(kodeSo As String)
        ' Both flags are raised before the grid is touched, so change handlers such as
        ' UpdateBarangTerjual do nothing during the load. The Finally block always clears them.
        loadingData = True
        isInternalChange = True

        Try
            bukaDB()

            Dim kodePelanggan As String = ""

            ' ── Baca header SO ──
            Dim hasKolomSales As Boolean = TableHasColumn("trsoheader", "kodesales", Nothing)
            Dim hasKolomRute As Boolean = TableHasColumn("trsoheader", "koderute", Nothing)
            Dim hasKolomTglFaktur As Boolean = TableHasColumn("trsoheader", "tanggalfaktur", Nothing)
            Dim hasKolomTglJt As Boolean = TableHasColumn("trsoheader", "tanggaljatuhtempo", Nothing)
            Dim hasKolomKeterangan As Boolean = TableHasColumn("trsoheader", "keterangan", Nothing)
            Dim hasKolomCatatan As Boolean = TableHasColumn("trsoheader", "catatan", Nothing)

            ' Each optional column falls back to a constant or another column, so the SELECT works
            ' on either table layout.
            Dim ekspresiSales As String = If(hasKolomSales, "COALESCE(kodesales,'')", "''")
            ' The route defaults to BEBAS both when the column is absent and when its value is
            ' empty.
            Dim ekspresiRute As String = If(hasKolomRute, "COALESCE(koderute,'BEBAS')", "'BEBAS'")
            Dim ekspresiFaktur As String = If(hasKolomTglFaktur, "tanggalfaktur", "tanggaledit")
            Dim ekspresiJatuhTempo As String = If(hasKolomTglJt, "tanggaljatuhtempo", "tanggaledit")
            Dim ekspresiKeterangan As String = If(hasKolomKeterangan, "COALESCE(keterangan,'')", If(hasKolomCatatan, "COALESCE(catatan,'')", "''"))

            Using cmdH As New MySqlCommand("SELECT kodeso, kodepelanggan, " & ekspresiSales & " AS kodesales, " & ekspresiRute & " AS koderute, " & ekspresiFaktur & " AS tanggalfaktur, " & ekspresiJatuhTempo & " AS tanggaljatuhtempo, biaya, " & ekspresiKeterangan & " AS keterangan FROM trsoheader WHERE kodeso=@kode", sqlConnection)
                cmdH.Parameters.AddWithValue("@kode", kodeSo)
                Using rdH As MySqlDataReader = cmdH.ExecuteReader()
                    ' When no header row matches, the header fields keep their previous values,
                    ' and the grid is still cleared below.
                    If rdH.HasRows AndAlso rdH.Read() Then
                        txtkodepo.Text = Convert.ToString(rdH("kodeso"))
                        Dim hdrPelanggan = rdH("kodepelanggan")
                        If hdrPelanggan IsNot Nothing AndAlso Not IsDBNull(hdrPelanggan) Then kodePelanggan = hdrPelanggan.ToString()

                        Dim hdrSales = rdH("kodesales")
                        currentKodeSales = If(hdrSales IsNot Nothing AndAlso Not IsDBNull(hdrSales), hdrSales.ToString(), "")
                        ' A blank salesman leaves the lookup at its previous value.
                        If Not String.IsNullOrWhiteSpace(currentKodeSales) Then
                            LPSalesman.EditValue = currentKodeSales
                        End If

                        Dim hdrRute = rdH("koderute")
                        currentKodeRute = If(hdrRute IsNot Nothing AndAlso Not IsDBNull(hdrRute) AndAlso hdrRute.ToString() <> "", hdrRute.ToString(), "BEBAS")

                        Dim hdrTglFaktur = rdH("tanggalfaktur")
                        If hdrTglFaktur IsNot Nothing AndAlso Not IsDBNull(hdrTglFaktur) Then
                            dttanggal.Value = Convert.ToDateTime(hdrTglFaktur)
                        End If

                        Dim hdrTglJt = rdH("tanggaljatuhtempo")
                        If hdrTglJt IsNot Nothing AndAlso Not IsDBNull(hdrTglJt) Then
                            dtjatuhtempo.Value = Convert.ToDateTime(hdrTglJt)
                        End If

                        Dim hdrBiaya = rdH("biaya")
                        If hdrBiaya IsNot Nothing AndAlso Not IsDBNull(hdrBiaya) Then
                            txtbiayalain.EditValue = hdrBiaya
                        End If

                        Dim hdrKeterangan = rdH("keterangan")
                        If hdrKeterangan IsNot Nothing AndAlso Not IsDBNull(hdrKeterangan) Then
                            txtketerangan.EditValue = hdrKeterangan
                        End If
                    End If
                End Using
            End Using

            ' The customer lookup is set only after the reader is closed.
            If Not String.IsNullOrWhiteSpace(kodePelanggan) Then
                lookuppelanggan.EditValue = kodePelanggan
            End If

            ' ── Baca detail item ──
            Dim dtDetail As New DataTable()
            ' Lines are ordered by urutan when it is set, else by the number after the last '-' in
            ' ID, then by ID.
            Using cmdD As New MySqlCommand("SELECT kodebarang, qty, satuan, hargasatuan, diskon1, diskon2, diskon3, potongan, hargatotal, ppn, pajakdetail, kodeakunpenjualan, kodeakunhpp, kodeakunpersediaan, konversi, kodelokasi FROM trsodetail WHERE kodeso=@kode ORDER BY COALESCE(urutan, CAST(SUBSTRING_INDEX(CAST(ID AS CHAR), '-', -1) AS UNSIGNED), ID), ID", sqlConnection)
                cmdD.Parameters.AddWithValue("@kode", kodeSo)
                Using daD As New MySqlDataAdapter(cmdD)
                    daD.Fill(dtDetail)
                End Using
            End Using

            GridView1.BeginUpdate()
            Try
                ' Bersihkan grid
                For j As Integer = GridView1.RowCount - 1 To 0 Step -1
                    GridView1.DeleteRow(j)
                Next

                ' Isi grid dari detail yang ada
                For Each dr As DataRow In dtDetail.Rows
                    GridView1.AddNewRow()
                    Dim rh As Integer = GridView1.FocusedRowHandle
                    GridView1.SetRowCellValue(rh, "KodeBarang", dr("kodebarang"))
                    GridView1.SetRowCellValue(rh, CLNamaBarang, dr("kodebarang"))
                    GridView1.SetRowCellValue(rh, CLQty, dr("qty"))
                    GridView1.SetRowCellValue(rh, CLSatuan, dr("satuan"))
                    GridView1.SetRowCellValue(rh, CLHargaSatuan, dr("hargasatuan"))
                    GridView1.SetRowCellValue(rh, CLDisk1, dr("diskon1"))
                    GridView1.SetRowCellValue(rh, CLDisk2, dr("diskon2"))
                    GridView1.SetRowCellValue(rh, CLDisk3, dr("diskon3"))
                    GridView1.SetRowCellValue(rh, CLPotongan, dr("potongan"))
                    ' Stored HargaTotal and PajakDetail are loaded as they are. KalkulasiTotal
                    ' only sums them and does not recalculate the lines.
                    GridView1.SetRowCellValue(rh, CLHargaTotal, dr("hargatotal"))
                    GridView1.SetRowCellValue(rh, CLPPN, dr("ppn"))
                    GridView1.SetRowCellValue(rh, CLPajakDetail, dr("pajakdetail"))
                    GridView1.SetRowCellValue(rh, CLKodeAkunPenjualan, dr("kodeakunpenjualan"))
                    GridView1.SetRowCellValue(rh, CLKodeAkunHPP, dr("kodeakunhpp"))
                    GridView1.SetRowCellValue(rh, CLKodeAkunPersediaan, dr("kodeakunpersediaan"))
                    GridView1.SetRowCellValue(rh, CLKonversi, dr("konversi"))
                    GridView1.SetRowCellValue(rh, CLLokasi, dr("kodelokasi"))
                    GridView1.UpdateCurrentRow()
                Next
            Finally
                GridView1.EndUpdate()
            End Try

            ' Totals are computed once, after EndUpdate, instead of once per added row.
            KalkulasiTotal()

        Catch ex As Exception
            ' A failure while showing the message is swallowed, so cleanup in Finally still runs.
            Try
                PopupHelper.Show(ex.Message)
            Catch
            End Try
        Finally
            Try : TutupDB() : Catch : End Try
            isInternalChange = False
            loadingData = False
        End Try
    End Sub

    Private Sub UpdateBarangTerjual()
        ' No product info is refreshed while the form is filling itself.
        If isInternalChange Then Exit Sub
        If loadingData Then Exit Sub

        Dim kodeBarang As String = Convert.ToString(GridView1.GetFocusedRowCellValue("KodeBarang"))
        Dim itemEdit = TryCast(CLNamaBarang.ColumnEdit, RepositoryItemLookUpEdit)
        ' productData is Nothing when the name column has no lookup editor or its source is not a
        ' DataTable.
        Dim productData = If(itemEdit Is Nothing, Nothing, TryCast(itemEdit.DataSource, DataTable))
        TampilkanInfoBarang(kodeBarang, lblnamabarang, lblHargaJual, lblJumlahTerjual, lblStockSaatIni, productData)
    End Sub

    Private Function ToDecimalBarcodeSafe(value As Object, Optional defaultValue As Decimal = 0D) As Decimal
        ' defaultValue applies to null and DBNull input.
        If value Is Nothing OrElse IsDBNull(value) Then Return defaultValue

        Dim result As Decimal = defaultValue
        Decimal.TryParse(Convert.ToString(value), result)
        Return result
    End Function

    Private Sub FokusBarcodeBarisBaru()
        Try
            GridView1.AddNewRow()
            GridView1.FocusedColumn = CLBarcode
            GridView1.ShowEditor()

        Catch
        End Try
    End Sub

End Class
