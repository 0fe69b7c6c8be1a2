' Backs a sales order edit form that keeps its lines in a DevExpress grid and saves them to
' trsoheader and trsodetail in MySQL. Cell edits move in one direction: a barcode resolves to an
' item code, the item code fills the line's defaults, and a change to unit, qty, price, discount
' or PPN recomputes the line through KalkulasiDetail and then the header totals through
' KalkulasiTotal. The shared flags isInternalChange and loadingData stop programmatic writes and
' bulk loads from re-entering these handlers. Each database step opens the shared connection with
' bukaDB and closes it with TutupDB in a Finally block.
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports MySql.Data.MySqlClient

Partial Public Class FOrderPenjualanEdit
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Rate applied to a line's net amount to get its tax; KalkulasiPPN overwrites it for each line
    ''' just before KalkulasiDetail uses it, so it holds no lasting per-order value. With a PPN base
    ''' of 11, it is 0.11 for exclusive pricing and 11/111 ≈ 0.0991 for inclusive pricing.
    ''' </summary>
    Private persenppn As Double

    ''' <summary>
    ''' Lists locations with the aliases KodeLokasi and Lokasi, ordered by code. On any error it
    ''' shows the message and returns Nothing instead of a table, so a caller binding the result
    ''' gets no data source.
    ''' </summary>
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
            Try : TutupDB() : Catch : End Try
        End Try
    End Function

    ''' <summary>
    ''' Returns the lowest location code, which new grid lines use as their location. Any error, an
    ''' empty table or a NULL code all yield an empty string without a message, and InitNewRow then
    ''' leaves the location cell unset.
    ''' </summary>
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

    ''' <summary>
    ''' Returns the units of one item with their conversion factors, for the Satuan cell editor. A
    ''' blank item code returns an empty table without touching the database; a query error shows
    ''' the message and returns Nothing.
    ''' </summary>
    Private Function GetSatuan(kodeBarang As String) As DataTable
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
            Return Nothing
        Finally
            Try : TutupDB() : Catch : End Try
        End Try
    End Function

    ''' <summary>
    ''' Builds the item list for the item lookup. Its columns kodebarang, namabarang, satuan, hj and
    ''' ppn are the ones the cell handlers read back through GetDataSourceRowByKeyValue. The query
    ''' it uses depends on whether the current schema contains the trfifo_layer table.
    ''' </summary>
    Private Function GetProduct() As DataTable
        Try
            bukaDB()
            Dim dt As New DataTable

            ' Cek apakah tabel trfifo_layer ada (database TALDEDOR) atau tidak (database POSNEW3)
            Dim hasFifoTable As Boolean = False
            ' Checks information_schema against DATABASE(), so the answer is for the schema the
            ' connection is currently using.
            Using cmdCheck As New MySqlCommand(
                "SELECT COUNT(*) FROM information_schema.tables WHERE table_schema = DATABASE() AND table_name = 'trfifo_layer'",
                sqlConnection)
                hasFifoTable = Convert.ToInt32(cmdCheck.ExecuteScalar()) > 0
            End Using

            ' Stock is the total of qty_sisa over OPEN layers when that total is positive, and
            ' otherwise the net qty_in minus qty_out from the movement table. Open layers of 5 and
            ' 3 give 8; no open layers plus movements of 10 in and 4 out give 6. The ORDER BY
            ' repeats that same expression so items with positive stock come first, then sorts by
            ' name. The empty kodelokasi column keeps the shape of the result close to the stored
            ' procedure's.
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
                ' The stored procedure gets an empty item code, the first location, and today's
                ' date, so stock is taken for that single location as of today.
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

            ' The caller gets whatever columns the chosen source returned; both branches load into
            ' the same DataTable.
            Return dt
        Catch ex As Exception
            PopupHelper.Show(ex.Message)
            Return Nothing
        Finally
            Try : TutupDB() : Catch : End Try
        End Try
    End Function

    ''' <summary>
    ''' Reads a grid cell as Double and treats Nothing or DBNull as 0. CDbl throws on text that is
    ''' not numeric, and KalkulasiTotal catches that and shows it as a message.
    ''' </summary>
    Private Function GetCellDouble(view As GridView, rowHandle As Integer, fieldName As String) As Double
        Dim value As Object = view.GetRowCellValue(rowHandle, fieldName)
        If value Is Nothing OrElse IsDBNull(value) Then
            Return 0R
        End If
        Return CDbl(value)
    End Function

    ''' <summary>
    ''' Turns any cell or editor value into Decimal by parsing its string form with the current
    ''' culture. Nothing, DBNull and text that does not parse all give 0, because TryParse sets its
    ''' output to zero when it fails.
    ''' </summary>
    Private Function ToDec(value As Object) As Decimal
        If value Is Nothing OrElse IsDBNull(value) Then Return 0D
        Dim result As Decimal = 0D
        Decimal.TryParse(Convert.ToString(value), result)
        Return result
    End Function

    ''' <summary>
    ''' Adds the PPN method and percentage columns to trsoheader when they are absent, using the
    ''' connection that is already open. It does not call bukaDB itself, so the caller must open the
    ''' connection first.
    ''' </summary>
    Private Sub EnsureOrderPenjualanPpnColumns()
        If Not TableHasColumn("trsoheader", "metodeppn", Nothing) Then
            ' Places metodeppn after kodeakunpajak when that column exists, otherwise after pajak,
            ' otherwise at the end of the table.
            Dim posisi As String = If(TableHasColumn("trsoheader", "kodeakunpajak", Nothing), " AFTER kodeakunpajak", If(TableHasColumn("trsoheader", "pajak", Nothing), " AFTER pajak", ""))
            Using cmd As New MySqlCommand("ALTER TABLE trsoheader ADD COLUMN metodeppn VARCHAR(20) NULL" & posisi, sqlConnection)
                cmd.ExecuteNonQuery()
            End Using
        End If

        ' This ALTER places the new column after metodeppn, so it relies on the block above having
        ' run first.
        If Not TableHasColumn("trsoheader", "persenppn", Nothing) Then
            Using cmd As New MySqlCommand("ALTER TABLE trsoheader ADD COLUMN persenppn DECIMAL(18,2) NULL DEFAULT 0 AFTER metodeppn", sqlConnection)
                cmd.ExecuteNonQuery()
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Sets persenppn for one line. A negative handle or a line flagged "N" gives a rate of 0; any
    ''' other flag, blank included, takes the configured PPN base.
    ''' </summary>
    Private Sub KalkulasiPPN(rowHandle As Integer)
        If rowHandle < 0 Then
            persenppn = 0R
            Exit Sub
        End If

        If Convert.ToString(GridView1.GetRowCellValue(rowHandle, "PPN")) = "N" Then
            persenppn = 0R
            Exit Sub
        End If

        Dim dasar As Decimal = GetDasarPpnPersen()
        ' Inclusive prices already contain the tax, so the rate extracts it: base/(base+100). With
        ' a base of 11 that is 11/111, and a 11100 line yields 1100 of tax. Exclusive pricing adds
        ' base/100 on top of the line amount.
        If IsPpnInclusive() Then
            persenppn = Convert.ToDouble(dasar / (dasar + 100D))
        Else
            persenppn = Convert.ToDouble(dasar / 100D)
        End If
    End Sub

    ''' <summary>
    ''' Recomputes one line's HargaTotal and PajakDetail and then refreshes the header totals. When
    ''' no handle is passed it uses the focused row, and it does nothing for negative handles such
    ''' as the new-item row.
    ''' </summary>
    Private Sub KalkulasiDetail(Optional rowHandle As Integer = Integer.MinValue)
        If rowHandle = Integer.MinValue Then
            rowHandle = GridView1.FocusedRowHandle
        End If
        If rowHandle < 0 Then Exit Sub

        KalkulasiPPN(rowHandle)

        Dim hs As Double = GetCellDouble(GridView1, rowHandle, "HargaSatuan")
        Dim qty As Double = GetCellDouble(GridView1, rowHandle, "Qty")
        Dim disk1 As Double = GetCellDouble(GridView1, rowHandle, "Disk1")
        Dim disk2 As Double = GetCellDouble(GridView1, rowHandle, "Disk2")
        Dim disk3 As Double = GetCellDouble(GridView1, rowHandle, "Disk3")
        Dim potongan As Double = GetCellDouble(GridView1, rowHandle, "Potongan")

        ' The three discount percentages cascade, each applied to the amount left by the one
        ' before, and the flat potongan comes off last. For example, price 10000 × qty 2 = 20000;
        ' 10% leaves 18000; 5% leaves 17100; 0% leaves 17100; potongan 100 leaves 17000.
        Dim xsubtotal As Double = (hs * qty)
        Dim xdisk1 As Double = xsubtotal - (disk1 / 100 * xsubtotal)
        Dim xdisk2 As Double = xdisk1 - (disk2 / 100 * xdisk1)
        Dim harga As Double = xdisk2 - (disk3 / 100 * xdisk2) - potongan
        GridView1.SetRowCellValue(rowHandle, CLHargaTotal, harga)

        ' Tax is the rate times the discounted line amount. For 17000 that is 1870 when exclusive
        ' at 11%, or about 1684.68 when inclusive.
        Dim pajakdetail As Double = persenppn * harga
        GridView1.SetRowCellValue(rowHandle, CLPajakDetail, pajakdetail)
        KalkulasiTotal()
    End Sub

    ''' <summary>
    ''' Sums every data row into the subtotal, tax, grand total and remaining fields, and counts the
    ''' lines that have an item code. Any exception, such as a non-numeric cell, is shown as a
    ''' message and the header fields keep their previous values.
    ''' </summary>
    Private Sub KalkulasiTotal()
        Try
            Dim totalDasarItem As Decimal = 0D
            Dim subtotalPajak As Decimal = 0D
            Dim totaljumlahitem As Integer = 0

            ' DataRowCount covers only committed data rows, so the new-item row the user is still
            ' typing in does not count.
            For a As Integer = 0 To GridView1.DataRowCount - 1
                Dim hargaTotalDetail As Decimal = CDec(GetCellDouble(GridView1, a, "HargaTotal"))
                Dim pajakDetail As Decimal = CDec(GetCellDouble(GridView1, a, "PajakDetail"))

                ' Under INCLUSIVE, a line's stored total still contains its tax, so the tax is
                ' subtracted to get the base. From the example above, 17000 − 1684.68 gives a base
                ' of 15315.32.
                If Koneksi.NormalizeMetodePpn(Koneksi.metodeppn, Koneksi.dasarppn) = "INCLUSIVE" Then
                    totalDasarItem += hargaTotalDetail - pajakDetail
                Else
                    totalDasarItem += hargaTotalDetail
                End If

                subtotalPajak += pajakDetail

                If Not String.IsNullOrEmpty(Convert.ToString(GridView1.GetRowCellValue(a, "KodeBarang"))) Then
                    totaljumlahitem += 1
                End If
            Next

            Dim biaya_lain As Decimal = 0D
            Decimal.TryParse(txtbiayalain.Text, biaya_lain)

            Dim potongan_faktur As Decimal = 0D
            Decimal.TryParse(txtpotongan.Text, potongan_faktur)

            ' The down payment is fixed at zero here and written to its field, so it has no effect
            ' on the total.
            Dim dppembelian As Decimal = 0D
            txtdppembelian.EditValue = dppembelian

            Dim subtotal As Decimal = totalDasarItem
            ' The grand total is the base minus the invoice discount, plus tax, plus other costs.
            ' Continuing the inclusive example with no discount and no costs, 15315.32 + 1684.68
            ' gives back 17000. The remaining balance starts equal to that total.
            Dim total_akhir As Decimal = subtotal - potongan_faktur + subtotalPajak + biaya_lain - dppembelian

            txtsubtotal.EditValue = subtotal
            txtpajak.EditValue = subtotalPajak
            txttotalakhir.EditValue = total_akhir
            txtsisa.EditValue = total_akhir

            ' Only lines with an item code are counted, so blank rows do not change the item
            ' count.
            lbljumlahitem.Text = "Jumlah Item : " & totaljumlahitem.ToString()
        Catch ex As Exception
            PopupHelper.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the form from a saved order: header fields first, then the grid lines exactly as
    ''' stored, then the totals. Both flags stay set for the whole load so the cell and row handlers
    ''' neither overwrite saved prices nor recalculate part way through.
    ''' </summary>
    Private Sub LoadOrderPenjualanExisting(kodeSo As String)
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

            ' Columns that are missing from trsoheader are replaced with fallbacks. Missing sales
            ' becomes empty text, a missing route becomes 'BEBAS', missing dates fall back to
            ' tanggaledit, and a missing keterangan falls back to catatan or to empty text.
            Dim ekspresiSales As String = If(hasKolomSales, "COALESCE(kodesales,'')", "''")
            Dim ekspresiRute As String = If(hasKolomRute, "COALESCE(koderute,'BEBAS')", "'BEBAS'")
            Dim ekspresiFaktur As String = If(hasKolomTglFaktur, "tanggalfaktur", "tanggaledit")
            Dim ekspresiJatuhTempo As String = If(hasKolomTglJt, "tanggaljatuhtempo", "tanggaledit")
            Dim ekspresiKeterangan As String = If(hasKolomKeterangan, "COALESCE(keterangan,'')", If(hasKolomCatatan, "COALESCE(catatan,'')", "''"))

            Using cmdH As New MySqlCommand("SELECT kodeso, kodepelanggan, " & ekspresiSales & " AS kodesales, " & ekspresiRute & " AS koderute, " & ekspresiFaktur & " AS tanggalfaktur, " & ekspresiJatuhTempo & " AS tanggaljatuhtempo, biaya, potongan, " & ekspresiKeterangan & " AS keterangan FROM trsoheader WHERE kodeso=@kode", sqlConnection)
                cmdH.Parameters.AddWithValue("@kode", kodeSo)
                Using rdH As MySqlDataReader = cmdH.ExecuteReader()
                    If rdH.HasRows AndAlso rdH.Read() Then
                        txtkodepo.Text = Convert.ToString(rdH("kodeso"))
                        Dim hdrPelanggan = rdH("kodepelanggan")
                        If hdrPelanggan IsNot Nothing AndAlso Not IsDBNull(hdrPelanggan) Then kodePelanggan = hdrPelanggan.ToString()

                        Dim hdrSales = rdH("kodesales")
                        ' currentKodeSales is kept even when blank, so saving can fall back to it
                        ' when the salesman editor has no value.
                        currentKodeSales = If(hdrSales IsNot Nothing AndAlso Not IsDBNull(hdrSales), hdrSales.ToString(), "")
                        If Not String.IsNullOrWhiteSpace(currentKodeSales) Then
                            LPSalesman.EditValue = currentKodeSales
                        End If

                        Dim hdrRute = rdH("koderute")
                        ' A NULL or empty route is loaded as BEBAS, the same default that saving
                        ' writes.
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
                        ' Setting biaya and potongan triggers their EditValueChanged handlers,
                        ' which total the grid while it still holds the old lines; the
                        ' KalkulasiTotal call at the end of the load replaces those figures.
                        If Not IsDBNull(rdH("potongan")) Then txtpotongan.EditValue = rdH("potongan")

                        Dim hdrKeterangan = rdH("keterangan")
                        If hdrKeterangan IsNot Nothing AndAlso Not IsDBNull(hdrKeterangan) Then
                            txtketerangan.EditValue = hdrKeterangan
                        End If
                    End If
                End Using
            End Using

            ' The customer is set after the reader is closed, outside the header reader block.
            If Not String.IsNullOrWhiteSpace(kodePelanggan) Then
                lookuppelanggan.EditValue = kodePelanggan
            End If

            ' ── Baca detail item ──
            Dim dtDetail As New DataTable()
            ' Lines are read in urutan order. When urutan is NULL, the number after the last "-"
            ' in ID is used, which is the row number that saving appends; an ID ending in "-3"
            ' sorts third. ID then breaks ties.
            Using cmdD As New MySqlCommand("SELECT kodebarang, qty, satuan, hargasatuan, diskon1, diskon2, diskon3, potongan, hargatotal, ppn, pajakdetail, kodeakunpenjualan, kodeakunhpp, kodeakunpersediaan, konversi, kodelokasi FROM trsodetail WHERE kodeso=@kode ORDER BY COALESCE(urutan, CAST(SUBSTRING_INDEX(CAST(ID AS CHAR), '-', -1) AS UNSIGNED), ID), ID", sqlConnection)
                cmdD.Parameters.AddWithValue("@kode", kodeSo)
                Using daD As New MySqlDataAdapter(cmdD)
                    daD.Fill(dtDetail)
                End Using
            End Using

            ' The detail rows are already in a DataTable at this point, so no reader is open while
            ' the grid is being rebuilt.
            GridView1.BeginUpdate()
            Try
                ' Bersihkan grid
                For j As Integer = GridView1.RowCount - 1 To 0 Step -1
                    ' Rows are deleted from the last index down, so the deletions do not shift the
                    ' indexes that are still to be deleted.
                    GridView1.DeleteRow(j)
                Next

                ' Isi grid dari detail yang ada
                For Each dr As DataRow In dtDetail.Rows
                    ' AddNewRow focuses the new row, so its handle comes from FocusedRowHandle.
                    ' InitNewRow sets its defaults first, and the stored values below then
                    ' overwrite them.
                    GridView1.AddNewRow()
                    Dim rh As Integer = GridView1.FocusedRowHandle
                    GridView1.SetRowCellValue(rh, "KodeBarang", dr("kodebarang"))
                    ' The item code also goes into the name column, whose lookup is keyed by item
                    ' code. Because loadingData is set, this write does not run the item branch of
                    ' CellValueChanged.
                    GridView1.SetRowCellValue(rh, CLNamaBarang, dr("kodebarang"))
                    GridView1.SetRowCellValue(rh, CLQty, dr("qty"))
                    GridView1.SetRowCellValue(rh, CLSatuan, dr("satuan"))
                    GridView1.SetRowCellValue(rh, CLHargaSatuan, dr("hargasatuan"))
                    GridView1.SetRowCellValue(rh, CLDisk1, dr("diskon1"))
                    GridView1.SetRowCellValue(rh, CLDisk2, dr("diskon2"))
                    GridView1.SetRowCellValue(rh, CLDisk3, dr("diskon3"))
                    GridView1.SetRowCellValue(rh, CLPotongan, dr("potongan"))
                    GridView1.SetRowCellValue(rh, CLHargaTotal, dr("hargatotal"))
                    GridView1.SetRowCellValue(rh, CLPPN, dr("ppn"))
                    GridView1.SetRowCellValue(rh, CLPajakDetail, dr("pajakdetail"))
                    GridView1.SetRowCellValue(rh, CLKodeAkunPenjualan, dr("kodeakunpenjualan"))
                    GridView1.SetRowCellValue(rh, CLKodeAkunHPP, dr("kodeakunhpp"))
                    GridView1.SetRowCellValue(rh, CLKodeAkunPersediaan, dr("kodeakunpersediaan"))
                    GridView1.SetRowCellValue(rh, CLKonversi, dr("konversi"))
                    GridView1.SetRowCellValue(rh, CLLokasi, dr("kodelokasi"))
                    ' Commits each row so the next AddNewRow starts a fresh one. The RowUpdated
                    ' this raises is ignored while loadingData is set.
                    GridView1.UpdateCurrentRow()
                Next
            Finally
                GridView1.EndUpdate()
            End Try

            ' Header totals are computed once, from the fully loaded lines.
            KalkulasiTotal()

        Catch ex As Exception
            ' Error display is wrapped so that a failure while showing the message cannot skip the
            ' cleanup in Finally.
            Try
                PopupHelper.Show(ex.Message)
            Catch
            End Try
        Finally
            Try : TutupDB() : Catch : End Try
            ' Flags are cleared only after the connection is closed, so every event raised during
            ' the load has already been ignored.
            isInternalChange = False
            loadingData = False
        End Try
    End Sub

    ''' <summary>
    ''' Refreshes the info labels for the focused line's item, passing the item lookup's data table
    ''' so that the labels can use its columns. It does nothing while the flags are set.
    ''' </summary>
    Private Sub UpdateBarangTerjual()
        If isInternalChange Then Exit Sub
        If loadingData Then Exit Sub

        Dim kodeBarang As String = Convert.ToString(GridView1.GetFocusedRowCellValue("KodeBarang"))
        Dim itemEdit = TryCast(CLNamaBarang.ColumnEdit, RepositoryItemLookUpEdit)
        ' A lookup with no editor or with a data source that is not a DataTable passes Nothing as
        ' the product data.
        Dim productData = If(itemEdit Is Nothing, Nothing, TryCast(itemEdit.DataSource, DataTable))
        TampilkanInfoBarang(kodeBarang, lblnamabarang, lblHargaJual, lblJumlahTerjual, lblStockSaatIni, productData)
    End Sub

    ''' <summary>
    ''' Parses a value to Decimal in the same way as ToDec, except that Nothing or DBNull returns
    ''' the given default.
    ''' </summary>
    Private Function ToDecimalBarcodeSafe(value As Object, Optional defaultValue As Decimal = 0D) As Decimal
        If value Is Nothing OrElse IsDBNull(value) Then Return defaultValue

        Dim result As Decimal = defaultValue
        Decimal.TryParse(Convert.ToString(value), result)
        Return result
    End Function

    ''' <summary>
    ''' Starts a new line and opens the barcode editor on it so the next scan goes straight in. Any
    ''' grid exception is swallowed, and the cursor then simply stays where it was.
    ''' </summary>
    Private Sub FokusBarcodeBarisBaru()
        Try
            GridView1.AddNewRow()
            GridView1.FocusedColumn = CLBarcode
            GridView1.ShowEditor()

        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Public entry point that assigns the next order number to the form.
    ''' </summary>
    Public Sub kodeotomatis()
        KodeOtomatisOrderPenjualan()
    End Sub

    ''' <summary>
    ''' Loads the saved order whose code is in the code box; a blank code loads nothing and leaves
    ''' the form as it is.
    ''' </summary>
    Public Sub data_record()
        If Not String.IsNullOrWhiteSpace(txtkodepo.Text) Then
            LoadOrderPenjualanExisting(txtkodepo.Text)
        End If
    End Sub

    ''' <summary>
    ''' SetRowCellValue raises CellValueChanged again. While isInternalChange is set, the writes
    ''' made by this handler are ignored, so it cannot recurse into itself.
    ''' </summary>
    Private Sub GridView1_CellValueChanged(sender As Object, e As CellValueChangedEventArgs) Handles GridView1.CellValueChanged
        ' The flag test drops the writes this handler makes for itself, and also the writes made
        ' during a load. A change with no column is ignored.
        If isInternalChange OrElse loadingData OrElse e.Column Is Nothing Then Exit Sub

        ' A scanned barcode is turned into the item code; writing it to the item column fills the
        ' rest of the line through the branch below, then the cursor moves to a new line.
        If e.Column Is CLBarcode Then
            ' The barcode is trimmed before lookup, and a blank cell ends the handler without a
            ' message.
            Dim barcode As String = Convert.ToString(e.Value).Trim()
            If String.IsNullOrWhiteSpace(barcode) Then Exit Sub
            Dim kodeBarang As String = ""
            Try
                bukaDB()
                Using cmd As New MySqlCommand("select kodebarang from vwbarang where barcode = @barcode limit 1", sqlConnection)
                    cmd.Parameters.AddWithValue("@barcode", barcode)
                    Dim hasil = cmd.ExecuteScalar()
                    If hasil IsNot Nothing AndAlso Not IsDBNull(hasil) Then kodeBarang = hasil.ToString()
                End Using
            Catch ex As Exception
                PopupHelper.Show(ex.Message)
            Finally
                Try : TutupDB() : Catch : End Try
            End Try

            ' An unknown barcode, or a lookup that failed, gives a warning and clears the cell
            ' under the flag, so clearing it does not start a new lookup.
            If String.IsNullOrWhiteSpace(kodeBarang) Then
                PopupHelper.Show("Barang tidak ada!")
                isInternalChange = True
                Try
                    GridView1.SetRowCellValue(e.RowHandle, CLBarcode, "")
                Finally
                    isInternalChange = False
                End Try
                Exit Sub
            End If
            ' This write happens with isInternalChange false, so it re-enters this handler through
            ' the item branch, which fills the line before the cursor moves to a new row.
            GridView1.SetRowCellValue(e.RowHandle, CLNamaBarang, kodeBarang)
            FokusBarcodeBarisBaru()
            Exit Sub
        End If

        ' Choosing an item starts the line at qty 1 in the unit with konversi 1, at the lookup's
        ' selling price, with the item's PPN flag and accounts from msbarang.
        If e.Column Is CLNamaBarang Then
            ' A trimmed, blank item code ends the handler, leaving whatever values the line
            ' already had.
            Dim kodeBarang As String = Convert.ToString(e.Value).Trim()
            If String.IsNullOrWhiteSpace(kodeBarang) Then Exit Sub

            Dim hj As Decimal = 0D
            Dim satuan As String = ""
            Dim ppn As String = "Y"
            ' Price, unit and PPN flag start from the lookup row. If the lookup has no row for the
            ' code, they stay at 0, empty text and "Y".
            Dim repo = TryCast(CLNamaBarang.ColumnEdit, RepositoryItemLookUpEdit)
            If repo IsNot Nothing Then
                Dim barisLookup = TryCast(repo.GetDataSourceRowByKeyValue(kodeBarang), DataRowView)
                If barisLookup IsNot Nothing Then
                    hj = ToDec(barisLookup("hj"))
                    satuan = Convert.ToString(barisLookup("satuan"))
                    ppn = Convert.ToString(barisLookup("ppn"))
                End If
            End If

            ' The flag stays set across all the writes below so none of them triggers a
            ' recalculation of its own; KalkulasiDetail runs once after the flag is cleared.
            isInternalChange = True
            Try
                bukaDB()
                GridView1.SetRowCellValue(e.RowHandle, CLQty, 1)
                GridView1.SetRowCellValue(e.RowHandle, CLHargaSatuan, hj)
                ' HargaTotal is seeded with the unit price and is recomputed by KalkulasiDetail
                ' once the writes are done.
                GridView1.SetRowCellValue(e.RowHandle, CLHargaTotal, hj)
                GridView1.SetRowCellValue(e.RowHandle, CLKonversi, 1)
                GridView1.SetRowCellValue(e.RowHandle, CLDisk1, 0)
                GridView1.SetRowCellValue(e.RowHandle, CLDisk2, 0)
                GridView1.SetRowCellValue(e.RowHandle, CLDisk3, 0)
                GridView1.SetRowCellValue(e.RowHandle, CLPotongan, 0)
                GridView1.SetRowCellValue(e.RowHandle, CLPPN, ppn)
                GridView1.SetRowCellValue(e.RowHandle, CLSatuan, satuan)

                Using cmd As New MySqlCommand("select kodeakunpenjualan, kodeakunpersediaan, kodeakunhpp, ppn from msbarang where kodebarang = @kodebarang limit 1", sqlConnection)
                    cmd.Parameters.AddWithValue("@kodebarang", kodeBarang)
                    Using rd As MySqlDataReader = cmd.ExecuteReader()
                        If rd.Read() Then
                            GridView1.SetRowCellValue(e.RowHandle, CLKodeAkunPenjualan, rd("kodeakunpenjualan"))
                            GridView1.SetRowCellValue(e.RowHandle, CLKodeAkunPersediaan, rd("kodeakunpersediaan"))
                            GridView1.SetRowCellValue(e.RowHandle, CLKodeAkunHPP, rd("kodeakunhpp"))
                            ' A non-NULL ppn in msbarang replaces the flag taken from the lookup
                            ' row.
                            If Not IsDBNull(rd("ppn")) Then GridView1.SetRowCellValue(e.RowHandle, CLPPN, rd("ppn"))
                        End If
                    End Using
                End Using

                ' The unit with konversi 1 replaces the lookup's unit when the item has one.
                Using cmd As New MySqlCommand("select satuan from msbarangkonversi where kodebarang = @kode and konversi = 1 limit 1", sqlConnection)
                    cmd.Parameters.AddWithValue("@kode", kodeBarang)
                    Dim hasil = cmd.ExecuteScalar()
                    If hasil IsNot Nothing AndAlso Not IsDBNull(hasil) AndAlso hasil.ToString() <> "" Then
                        GridView1.SetRowCellValue(e.RowHandle, CLSatuan, hasil.ToString())
                    End If
                End Using
            Catch ex As Exception
                PopupHelper.Show(ex.Message)
            Finally
                Try : TutupDB() : Catch : End Try
                isInternalChange = False
            End Try

            ' This runs after the Finally has cleared the flag, so it also runs when the queries
            ' above failed, using whatever values were set before the failure.
            KalkulasiDetail(e.RowHandle)
            AturPosisiKolomQty()
            UpdateBarangTerjual()
            Exit Sub
        End If

        ' Changing the unit takes that unit's conversion factor and selling price.
        If e.Column Is CLSatuan Then
            Try
                bukaDB()
                ' Looks up the conversion and unit price for the line's item and the chosen unit.
                ' The qty is not multiplied by the factor; the line total uses the unit's own
                ' price.
                Using cmd As New MySqlCommand("select konversi, hjkonversi from msbarangkonversi where kodebarang = @kodebarang and satuan = @satuan limit 1", sqlConnection)
                    cmd.Parameters.AddWithValue("@kodebarang", Convert.ToString(GridView1.GetRowCellValue(e.RowHandle, "KodeBarang")))
                    cmd.Parameters.AddWithValue("@satuan", Convert.ToString(e.Value))
                    Using rd As MySqlDataReader = cmd.ExecuteReader()
                        If rd.Read() Then
                            ' Writing konversi and the price under the flag avoids a nested
                            ' recalculation; the satuan change itself then reaches the
                            ' recalculation block below.
                            isInternalChange = True
                            Try
                                GridView1.SetRowCellValue(e.RowHandle, CLKonversi, rd("konversi"))
                                GridView1.SetRowCellValue(e.RowHandle, CLHargaSatuan, rd("hjkonversi"))
                            Finally
                                isInternalChange = False
                            End Try
                        Else
                            ' When the unit has no conversion row, the line keeps its previous
                            ' factor and price, and the warning is shown.
                            PopupHelper.Show("Konversi tidak ada!")
                        End If
                    End Using
                End Using
            Catch ex As Exception
                PopupHelper.Show(ex.Message)
            Finally
                Try : TutupDB() : Catch : End Try
            End Try
        End If

        ' Every input to the line formula, including the PPN flag, recomputes that line and then
        ' the header totals.
        If e.Column Is CLQty OrElse e.Column Is CLSatuan OrElse e.Column Is CLHargaSatuan OrElse
           e.Column Is CLDisk1 OrElse e.Column Is CLDisk2 OrElse e.Column Is CLDisk3 OrElse
           e.Column Is CLPotongan OrElse e.Column Is CLPPN Then
            KalkulasiDetail(e.RowHandle)
        End If
    End Sub

    ''' <summary>
    ''' Asks for confirmation, naming the focused line's item, and deletes the selected rows only on
    ''' Yes. RowDeleted then refreshes the totals.
    ''' </summary>
    Private Sub RepositoryItemButtonEdit3_Click(sender As Object, e As EventArgs) Handles RepositoryItemButtonEdit3.Click
        Dim result = PopupHelper.Show("Yakin Hapus " + GridView1.GetRowCellDisplayText(GridView1.FocusedRowHandle, CLNamaBarang) + " ?",
                                      "Hapus", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If result = System.Windows.Forms.DialogResult.Yes Then
            GridView1.DeleteSelectedRows()
        End If
    End Sub

    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        ' Delete removes the focused line, with the same question as the delete button.
        If e.KeyCode = Keys.Delete AndAlso GridView1.FocusedRowHandle >= 0 AndAlso GridView1.ActiveEditor Is Nothing Then
            ' The ActiveEditor test ensures Delete inside an open cell editor still edits text
            ' instead of removing the line.
            RepositoryItemButtonEdit3_Click(sender, EventArgs.Empty)
            e.Handled = True
        End If
    End Sub

    Private Sub GridControl1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridControl1.KeyDown
        ' PgDown starts a new line with the cursor in the barcode cell.
        If e.KeyCode = Keys.PageDown Then
            ' The key is marked handled and its key press suppressed, so the grid does not also
            ' page down.
            FokusBarcodeBarisBaru()
            e.Handled = True
            e.SuppressKeyPress = True
        End If
    End Sub

    Private Sub GridView1_MouseMove(sender As Object, e As MouseEventArgs) Handles GridView1.MouseMove
    End Sub

    ''' <summary>
    ''' Totals and item info follow a deletion, except during a load or an internal change.
    ''' </summary>
    Private Sub GridView1_RowDeleted(sender As Object, e As DevExpress.Data.RowDeletedEventArgs) Handles GridView1.RowDeleted
        If isInternalChange OrElse loadingData Then Exit Sub
        KalkulasiTotal()
        UpdateBarangTerjual()
    End Sub

    ''' <summary>
    ''' A committed row edit refreshes the totals unless it came from a load or an internal change.
    ''' </summary>
    Private Sub GridView1_RowUpdated(sender As Object, e As RowObjectEventArgs) Handles GridView1.RowUpdated
        If isInternalChange OrElse loadingData Then Exit Sub
        KalkulasiTotal()
        UpdateBarangTerjual()
    End Sub

    ''' <summary>
    ''' Any change to the invoice discount recomputes the totals, including changes set while
    ''' loading.
    ''' </summary>
    Private Sub txtpotongan_EditValueChanged(sender As Object, e As EventArgs) Handles txtpotongan.EditValueChanged
        KalkulasiTotal()
    End Sub

    ''' <summary>
    ''' Any change to the other costs recomputes the totals in the same way.
    ''' </summary>
    Private Sub txtbiayalain_EditValueChanged(sender As Object, e As EventArgs) Handles txtbiayalain.EditValueChanged
        KalkulasiTotal()
    End Sub

    ''' <summary>
    ''' A new line starts with qty 1, konversi 1 and no discounts, at the first location.
    ''' </summary>
    Private Sub GridView1_InitNewRow(sender As Object, e As InitNewRowEventArgs) Handles GridView1.InitNewRow
        GridView1.SetRowCellValue(e.RowHandle, CLQty, 1)
        GridView1.SetRowCellValue(e.RowHandle, CLKonversi, 1)
        GridView1.SetRowCellValue(e.RowHandle, CLDisk1, 0)
        GridView1.SetRowCellValue(e.RowHandle, CLDisk2, 0)
        GridView1.SetRowCellValue(e.RowHandle, CLDisk3, 0)
        GridView1.SetRowCellValue(e.RowHandle, CLPotongan, 0)

        ' Each new line queries the database for the first location; if that query fails, the
        ' location stays empty.
        Dim lokasiKode As String = GetDefaultLokasiKode()
        If Not String.IsNullOrEmpty(lokasiKode) Then
            GridView1.SetRowCellValue(e.RowHandle, CLLokasi, lokasiKode)
        End If
    End Sub

    Private Sub GridView1_ShownEditor(sender As Object, e As EventArgs) Handles GridView1.ShownEditor
        Dim view = TryCast(sender, GridView)
        ' The unit list is reloaded each time the Satuan editor opens, so it lists only the units
        ' of the line's item.
        If view Is Nothing OrElse view.FocusedColumn IsNot CLSatuan Then Return

        ' Only a LookUpEdit editor gets a new list; any other editor type is left as it is.
        Dim editor = TryCast(view.ActiveEditor, DevExpress.XtraEditors.LookUpEdit)
        If editor Is Nothing OrElse editor.Properties Is Nothing Then Return

        ' A failed query returns Nothing, and the editor is then left with no data source.
        editor.Properties.DataSource = GetSatuan(Convert.ToString(view.GetFocusedRowCellValue("KodeBarang")))
        ' The columns are rebuilt from the new table, so the popup shows Satuan and Konversi.
        editor.Properties.PopulateColumns()
    End Sub

    ''' <summary>
    ''' Only loadingData is checked here, so focus changes caused by internal writes still refresh
    ''' the item info.
    ''' </summary>
    Private Sub GridView1_FocusedRowChanged(sender As Object, e As FocusedRowChangedEventArgs) Handles GridView1.FocusedRowChanged
        If loadingData Then Exit Sub
        UpdateBarangTerjual()
    End Sub

    ''' <summary>
    ''' Saves header and lines of the order in one transaction: a new order is inserted, an existing
    ''' one updated, and its lines are replaced. Nothing is written when any step fails.
    ''' </summary>
    Private Sub SimpleButton1_Click(sender As Object, e As EventArgs) Handles SimpleButton1.Click
        ' Closing the editor and committing the current row first makes sure that an edit still in
        ' progress is included in the checks and in the totals.
        GridView1.CloseEditor()
        GridView1.UpdateCurrentRow()

        ' The checks run in order: customer, at least one line with an item, open accounting
        ' period, fresh totals, then the customer's credit limit. Any failure stops the save
        ' before the database is touched.
        If lookuppelanggan.EditValue Is Nothing OrElse String.IsNullOrWhiteSpace(Convert.ToString(lookuppelanggan.EditValue)) Then
            PopupHelper.Show("Pilih pelanggan terlebih dahulu.")
            Exit Sub
        End If

        ' Only lines with an item code count, the same rule the save loop uses to skip lines.
        Dim jumlahBaris As Integer = 0
        For i As Integer = 0 To GridView1.DataRowCount - 1
            If Not String.IsNullOrWhiteSpace(Convert.ToString(GridView1.GetRowCellValue(i, "KodeBarang"))) Then jumlahBaris += 1
        Next
        If jumlahBaris = 0 Then
            PopupHelper.Show("Detail order penjualan masih kosong.")
            Exit Sub
        End If

        If Not Koneksi.EnsureTransaksiPeriodeTerbuka(dttanggal.Value, "Order Penjualan") Then Exit Sub
        KalkulasiTotal()
        ' Totals are recalculated right before the limit check and the save, so both use the
        ' current grid.
        If Not CekLimitPiutang() Then Exit Sub

        ' The order status decides between insert and edit; when it is blank, the purchase status
        ' field is used in its place.
        Dim statusOrder As String = If(String.IsNullOrWhiteSpace(statusorderpenjualan), statuspembelian, statusorderpenjualan)
        Dim isBaru As Boolean = (statusOrder = "NEW")
        ' A new order takes the next free number at save time, so two users never share one.
        If isBaru Then KodeOtomatisOrderPenjualan()
        ' The code is read after any renumbering, so a new order is saved under the number it was
        ' just given.
        Dim kodeSo As String = txtkodepo.Text.Trim()
        If String.IsNullOrWhiteSpace(kodeSo) Then
            PopupHelper.Show("Kode order penjualan kosong.")
            Exit Sub
        End If

        ' The PPN method and base are saved with the header, so the order records how its tax was
        ' computed.
        Dim metode As String = Koneksi.NormalizeMetodePpn(Koneksi.metodeppn, Koneksi.dasarppn)
        Dim persen As Decimal = GetDasarPpnPersen()
        Dim keteranganSimpan As String = Convert.ToString(txtketerangan.EditValue)
        ' A non-null salesman editor value wins, even when it is empty text; only a null value
        ' falls back to the loaded code.
        Dim salesSimpan As String = If(LPSalesman.EditValue IsNot Nothing, Convert.ToString(LPSalesman.EditValue), If(currentKodeSales, ""))

        Dim tx As MySqlTransaction = Nothing
        Try
            bukaDB()
            ' Adds metodeppn/persenppn to older tables; it alters the table, so it runs before the
            ' transaction starts.
            EnsureOrderPenjualanPpnColumns()
            ' Every statement below runs on this transaction, so the header and all lines are
            ' committed or rolled back together.
            tx = sqlConnection.BeginTransaction()

            Dim headerAda As Boolean
            ' An edit whose header no longer exists is inserted as a new header. A new order whose
            ' code is already taken throws, which goes to the rollback.
            Using cmd As New MySqlCommand("select count(*) from trsoheader where kodeso = @kodeso", sqlConnection, tx)
                cmd.Parameters.AddWithValue("@kodeso", kodeSo)
                headerAda = Convert.ToInt32(cmd.ExecuteScalar()) > 0
            End Using
            If isBaru AndAlso headerAda Then Throw New Exception("Kode order " & kodeSo & " sudah dipakai.")

            Dim sqlHeader As String
            If headerAda Then
                sqlHeader = "update trsoheader set kodepelanggan=@kodepelanggan, kodesales=@kodesales, koderute=@koderute, biaya=@biaya, potongan=@potongan, tanggaledit=now(), tanggalfaktur=@tanggalfaktur, tanggaljatuhtempo=@tanggaljatuhtempo, metodeppn=@metodeppn, persenppn=@persenppn, keterangan=@keterangan, catatan=@keterangan, subtotal=@subtotal, pajak=@pajak, total=@total where kodeso=@kodeso"
            Else
                sqlHeader = "insert into trsoheader(kodeso, tanggalcreated, kodepelanggan, kodesales, koderute, status, biaya, potongan, tanggaledit, tanggalfaktur, tanggaljatuhtempo, metodeppn, persenppn, kodedivisi, keterangan, catatan, subtotal, pajak, total) values(@kodeso, now(), @kodepelanggan, @kodesales, @koderute, 'ORDER', @biaya, @potongan, now(), @tanggalfaktur, @tanggaljatuhtempo, @metodeppn, @persenppn, @kodedivisi, @keterangan, @keterangan, @subtotal, @pajak, @total)"
            End If
            Using cmd As New MySqlCommand(sqlHeader, sqlConnection, tx)
                cmd.Parameters.AddWithValue("@kodeso", kodeSo)
                cmd.Parameters.AddWithValue("@kodepelanggan", Convert.ToString(lookuppelanggan.EditValue))
                ' A blank salesman is saved as NULL, and a blank route is saved as BEBAS.
                cmd.Parameters.AddWithValue("@kodesales", If(String.IsNullOrWhiteSpace(salesSimpan), DBNull.Value, CType(salesSimpan, Object)))
                cmd.Parameters.AddWithValue("@koderute", If(String.IsNullOrWhiteSpace(currentKodeRute), "BEBAS", currentKodeRute))
                cmd.Parameters.AddWithValue("@biaya", ToDec(txtbiayalain.EditValue))
                cmd.Parameters.AddWithValue("@potongan", ToDec(txtpotongan.EditValue))
                cmd.Parameters.AddWithValue("@tanggalfaktur", dttanggal.Value)
                ' The due date is saved without its time part, while the invoice date keeps the
                ' time from the picker.
                cmd.Parameters.AddWithValue("@tanggaljatuhtempo", dtjatuhtempo.Value.Date)
                cmd.Parameters.AddWithValue("@metodeppn", metode)
                cmd.Parameters.AddWithValue("@persenppn", persen)
                cmd.Parameters.AddWithValue("@kodedivisi", Form1.DIVISI.Caption)
                ' The same note text goes into both keterangan and catatan, matching the fallback
                ' used when loading.
                cmd.Parameters.AddWithValue("@keterangan", If(keteranganSimpan, ""))
                ' The stored totals are the header fields that KalkulasiTotal filled just before
                ' the save.
                cmd.Parameters.AddWithValue("@subtotal", ToDec(txtsubtotal.EditValue))
                cmd.Parameters.AddWithValue("@pajak", ToDec(txtpajak.EditValue))
                cmd.Parameters.AddWithValue("@total", ToDec(txttotalakhir.EditValue))
                cmd.ExecuteNonQuery()
            End Using

            ' Lines are replaced wholesale; a failure rolls the old lines back.
            Using cmd As New MySqlCommand("delete from trsodetail where kodeso = @kodeso", sqlConnection, tx)
                cmd.Parameters.AddWithValue("@kodeso", kodeSo)
                cmd.ExecuteNonQuery()
            End Using

            ' One command is reused for all lines, with its parameters cleared on each pass.
            Using cmd As New MySqlCommand("insert into trsodetail(kodeso, kodebarang, qty, satuan, hargasatuan, diskon1, diskon2, diskon3, potongan, hargatotal, PPN, pajakdetail, kodeakunpenjualan, kodeakunhpp, kodeakunpersediaan, konversi, kodelokasi, ID, urutan) values(@kodeso, @kodebarang, @qty, @satuan, @hargasatuan, @diskon1, @diskon2, @diskon3, @potongan, @hargatotal, @ppn, @pajakdetail, @akunjual, @akunhpp, @akunpers, @konversi, @kodelokasi, @id, @urutan)", sqlConnection, tx)
                For i As Integer = 0 To GridView1.DataRowCount - 1
                    Dim kodeBarang As String = Convert.ToString(GridView1.GetRowCellValue(i, "KodeBarang"))
                    If String.IsNullOrWhiteSpace(kodeBarang) Then Continue For
                    Dim konversi As Decimal = ToDec(GridView1.GetRowCellValue(i, "Konversi"))
                    ' A missing, zero or negative conversion factor is saved as 1.
                    If konversi <= 0D Then konversi = 1D
                    cmd.Parameters.Clear()
                    cmd.Parameters.AddWithValue("@kodeso", kodeSo)
                    cmd.Parameters.AddWithValue("@kodebarang", kodeBarang)
                    cmd.Parameters.AddWithValue("@qty", ToDec(GridView1.GetRowCellValue(i, "Qty")))
                    cmd.Parameters.AddWithValue("@satuan", Convert.ToString(GridView1.GetRowCellValue(i, "Satuan")))
                    cmd.Parameters.AddWithValue("@hargasatuan", ToDec(GridView1.GetRowCellValue(i, "HargaSatuan")))
                    cmd.Parameters.AddWithValue("@diskon1", ToDec(GridView1.GetRowCellValue(i, "Disk1")))
                    cmd.Parameters.AddWithValue("@diskon2", ToDec(GridView1.GetRowCellValue(i, "Disk2")))
                    cmd.Parameters.AddWithValue("@diskon3", ToDec(GridView1.GetRowCellValue(i, "Disk3")))
                    cmd.Parameters.AddWithValue("@potongan", ToDec(GridView1.GetRowCellValue(i, "Potongan")))
                    cmd.Parameters.AddWithValue("@hargatotal", ToDec(GridView1.GetRowCellValue(i, "HargaTotal")))
                    cmd.Parameters.AddWithValue("@ppn", Convert.ToString(GridView1.GetRowCellValue(i, "PPN")))
                    cmd.Parameters.AddWithValue("@pajakdetail", ToDec(GridView1.GetRowCellValue(i, "PajakDetail")))
                    cmd.Parameters.AddWithValue("@akunjual", Convert.ToString(GridView1.GetRowCellValue(i, "KodeAkunPenjualan")))
                    cmd.Parameters.AddWithValue("@akunhpp", Convert.ToString(GridView1.GetRowCellValue(i, "KodeAkunHPP")))
                    cmd.Parameters.AddWithValue("@akunpers", Convert.ToString(GridView1.GetRowCellValue(i, "KodeAkunPersediaan")))
                    cmd.Parameters.AddWithValue("@konversi", konversi)
                    cmd.Parameters.AddWithValue("@kodelokasi", Convert.ToString(GridView1.GetRowCellValue(i, "Lokasi")))
                    ' Same ID layout as the other sales lines: item code, order code, "-", row.
                    cmd.Parameters.AddWithValue("@id", kodeBarang & kodeSo & "-" & (i + 1).ToString())
                    cmd.Parameters.AddWithValue("@urutan", i + 1)
                    cmd.ExecuteNonQuery()
                Next
            End Using

            ' Nothing is visible to other connections until this commit.
            tx.Commit()
        Catch ex As Exception
            Try
                ' A failing rollback is ignored so that the original error is the one shown.
                If tx IsNot Nothing Then tx.Rollback()
            Catch
            End Try
            PopupHelper.Show("Gagal simpan order penjualan: " & ex.Message)
            ' The form stays open after a failed save so the user can correct the order and save
            ' again.
            Exit Sub
        Finally
            Try
                If tx IsNot Nothing Then tx.Dispose()
            Catch
            End Try
            Try : TutupDB() : Catch : End Try
        End Try

        ' History is written only after a successful commit, as an add for a new order or an edit
        ' otherwise.
        If isBaru Then tambahtrhistori() Else edittrhistori()
        PopupHelper.Show("Data order penjualan tersimpan: " & kodeSo, "Informasi", MessageBoxButtons.OK, MessageBoxIcon.Information)
        ' Any open order list is refreshed so that it shows the saved order.
        AccessControlHelper.RefreshOpenFormDataRecord(GetType(FLISTORDERPENJUALAN))
        ' The saved order is on file, so the form closes without asking again.
        isCloseConfirmed = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' Opens the journal view for this order's code in trsoheader.
    ''' </summary>
    Private Sub SimpleButton2_Click(sender As Object, e As EventArgs) Handles SimpleButton2.Click
        ShowJurnalTransaksiForm(Me, txtkodepo.Text, "trsoheader", "kodeso")
    End Sub

    ''' <summary>
    ''' The order list has no print form of its own; it prints its grid, and so does this form.
    ''' </summary>
    Private Sub SimpleButton3_Click(sender As Object, e As EventArgs) Handles SimpleButton3.Click
        GridControl1.ShowRibbonPrintPreview()
    End Sub

    Private Sub SimpleButton4_Click(sender As Object, e As EventArgs) Handles SimpleButton4.Click
        ' Sets isCloseConfirmed only after a Yes answer, then closes the form.
        If MsgBox("Yakin Ingin Keluar Dari Order Penjualan?", vbYesNo, "Exit") = vbYes Then
            isCloseConfirmed = True
            Me.Close()
        End If
    End Sub

End Class
