' Supplies the purchase-invoice edit form with its product list, per-line discount and PPN
' amounts, invoice totals, and the loading of a saved invoice. LoadPembelianExisting reads the
' trpiheader row into the header boxes, hands the trpidetail rows to IsiBarisDetail, then calls
' KalkulasiTotal. When one line is edited, KalkulasiDetail calls KalkulasiPPN, which sets the
' shared persenppn field; it then writes HargaTotal and PajakDetail and re-sums through
' KalkulasiTotal. The loadingData and isInternalChange flags are set for the whole load, so
' UpdateBarangTerjual does nothing while rows are filled. Each database method opens the
' connection with bukaDB and closes it in its Finally block.
Imports DevExpress.XtraLayout.Helpers
Imports DevExpress.XtraEditors
Imports MySql.Data.MySqlClient

Partial Public Class FPembelianEdit
    Inherits DevExpress.XtraEditors.XtraForm


    ''' <summary>
    ''' Builds the item picker table of active items with a sisastock column, and picks the stock
    ''' source by whether the FIFO layer table exists. On error it shows the message and returns
    ''' Nothing, so callers must handle a missing table.
    ''' </summary>
    Private Function GetProduct() As DataTable
        Try
            bukaDB()
            Dim dt As New DataTable()
            Dim adaLayer As Boolean = False

            ' Counts tables named trfifo_layer in the current schema; any count above zero selects
            ' the layer-based query.
            Using cekLayer As New MySqlCommand("SELECT COUNT(*) FROM information_schema.tables WHERE table_schema = DATABASE() AND table_name = 'trfifo_layer'", sqlConnection)
                adaLayer = Convert.ToInt32(cekLayer.ExecuteScalar()) > 0
            End Using

            If adaLayer Then
                ' sisastock is the sum of open layers' qty_sisa when that is positive, otherwise
                ' the net qty_in minus qty_out from trstock_movement. For example, open layers of
                ' 3 and 2 give 5; with no open layer, movements in 10 and out 4 give 6. Items with
                ' stock above zero sort first, then by name. A null aktif counts as AKTIF.
                ' kodelokasi is returned blank.
                Dim query As String =
                "SELECT b.kodebarang, b.namabarang, b.satuan, b.hb, b.hj, IFNULL(b.ppn,'N') AS ppn, " &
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
                "ORDER BY CASE WHEN (CASE WHEN IFNULL(SUM(CASE WHEN l.qty_sisa > 0 THEN l.qty_sisa ELSE 0 END), 0) > 0 " &
                "THEN IFNULL(SUM(CASE WHEN l.qty_sisa > 0 THEN l.qty_sisa ELSE 0 END), 0) " &
                "ELSE IFNULL(m.qty_saldo, 0) END) > 0 THEN 0 ELSE 1 END, b.namabarang"

                Using cmd As New MySqlCommand(query, sqlConnection)
                    Using reader As MySqlDataReader = cmd.ExecuteReader()
                        dt.Load(reader)
                    End Using
                End Using
            Else
                ' Without layers, stock comes from the stored procedure for the alphabetically
                ' first location, or for an empty location code if mslokasi has no rows.
                Dim kodelok As String = ""
                Using cmdLok As New MySqlCommand("Select kodelokasi from mslokasi order by kodelokasi limit 1", sqlConnection)
                    Dim res As Object = cmdLok.ExecuteScalar()
                    If res IsNot Nothing AndAlso Not IsDBNull(res) Then kodelok = res.ToString()
                End Using

                ' Empty kodebarang and today's date are passed, and the procedure's own result
                ' columns decide what dt holds.
                Using cmd As New MySqlCommand("pc_stock_by_date", sqlConnection)
                    cmd.CommandType = CommandType.StoredProcedure
                    cmd.Parameters.AddWithValue("@kodebarang", "")
                    cmd.Parameters.AddWithValue("@kodelokasi", kodelok)
                    cmd.Parameters.AddWithValue("@dt", Date.Now.Date)
                    Using reader As MySqlDataReader = cmd.ExecuteReader()
                        dt.Load(reader)
                    End Using
                End Using
            End If

            ' Gives every source the same sisastock column by copying qty or else stock, with
            ' DBNull as 0. If neither column exists, no sisastock column is added.
            If Not dt.Columns.Contains("sisastock") Then
                If dt.Columns.Contains("qty") Then
                    dt.Columns.Add("sisastock", GetType(Decimal))
                    For Each row As Data.DataRow In dt.Rows
                        If row("qty") IsNot DBNull.Value Then
                            row("sisastock") = Convert.ToDecimal(row("qty"))
                        Else
                            row("sisastock") = 0D
                        End If
                    Next
                ElseIf dt.Columns.Contains("stock") Then
                    dt.Columns.Add("sisastock", GetType(Decimal))
                    For Each row As Data.DataRow In dt.Rows
                        If row("stock") IsNot DBNull.Value Then
                            row("sisastock") = Convert.ToDecimal(row("stock"))
                        Else
                            row("sisastock") = 0D
                        End If
                    Next
                End If
            End If

            Return dt
        Catch ex As Exception
            Call PopupHelper.Show(ex.Message)
            GetProduct = Nothing
        Finally
            ' Close errors are swallowed so they cannot replace the returned table or the shown
            ' message.
            Try
                Call TutupDB()
            Catch
            End Try
        End Try
    End Function

    ''' <summary>
    ''' Null and DBNull read as 0; any other value goes through CDbl, which throws on non-numeric
    ''' text.
    ''' </summary>
    Private Function GetCellDouble(ByVal view As DevExpress.XtraGrid.Views.Grid.GridView, ByVal rowHandle As Integer, ByVal fieldName As String) As Double
        Dim val = view.GetRowCellValue(rowHandle, fieldName)
        If val Is Nothing OrElse TypeOf val Is DBNull Then Return 0.0R
        Return CDbl(val)
    End Function

    ''' <summary>
    ''' Sets the persenppn field that KalkulasiDetail multiplies by the line total. A negative
    ''' handle or a PPN cell of "N" gives 0; any other PPN value is taxed. Inclusive mode takes the
    ''' tax share of a gross amount, so a rate of 11 gives 11/111 ≈ 0.0991; exclusive mode gives
    ''' 0.11.
    ''' </summary>
    Private Sub KalkulasiPPN(ByVal rowHandle As Integer)
        If rowHandle < 0 Then
            persenppn = 0.0R
            Exit Sub
        End If

        If Convert.ToString(GridView1.GetRowCellValue(rowHandle, "PPN")) = "N" Then
            persenppn = 0.0R
            Exit Sub
        End If

        Dim tarifDasar As Decimal = GetDasarPpnPersen()
        If IsPpnInclusive() Then
            persenppn = CDbl(tarifDasar / (tarifDasar + 100D))
        Else
            persenppn = CDbl(tarifDasar / 100D)
        End If
    End Sub

    ''' <summary>
    ''' Integer.MinValue marks "use the focused row", because negative handles are real grid
    ''' handles, such as the new-item row.
    ''' </summary>
    Private Sub KalkulasiDetail(Optional ByVal rowHandle As Integer = Integer.MinValue)
        If rowHandle = Integer.MinValue Then rowHandle = GridView1.FocusedRowHandle

        ' Runs before the negative-handle exit, so persenppn is reset to 0 even when no line is
        ' computed.
        KalkulasiPPN(rowHandle)

        If rowHandle < 0 Then Exit Sub

        Dim hargasatuanValue As Double = GetCellDouble(GridView1, rowHandle, "HargaSatuan")
        Dim qtyValue As Double = GetCellDouble(GridView1, rowHandle, "Qty")
        Dim disk1 As Double = GetCellDouble(GridView1, rowHandle, "Disk1")
        Dim disk2 As Double = GetCellDouble(GridView1, rowHandle, "Disk2")
        Dim disk3 As Double = GetCellDouble(GridView1, rowHandle, "Disk3")
        Dim potonganValue As Double = GetCellDouble(GridView1, rowHandle, "Potongan")

        ' The discounts cascade, each applied to the previous result, and Potongan is subtracted
        ' last. For example, price 100 × qty 2 = 200; Disk1 10% → 180; Disk2 5% → 171; Disk3 0 →
        ' 171; Potongan 21 → 150.
        Dim hargaTotal As Double = hargasatuanValue * qtyValue
        Dim diskon1 As Double = hargaTotal - ((disk1 / 100) * hargaTotal)
        Dim diskon2 As Double = diskon1 - ((disk2 / 100) * diskon1)
        Dim diskon3 As Double = (diskon2 - ((disk3 / 100) * diskon2)) - potonganValue

        GridView1.SetRowCellValue(rowHandle, CLHargaTotal, diskon3)
        ' With exclusive 11% the line tax is 16.5; inclusive mode gives 150 × 11/111 ≈ 14.86,
        ' which is already inside the 150.
        Dim pajakdetail = persenppn * diskon3
        GridView1.SetRowCellValue(rowHandle, CLPajakDetail, pajakdetail)

        ' Re-sums all rows, so one edited line updates the header totals.
        KalkulasiTotal()
    End Sub

    Private Sub KalkulasiTotal()
        Try
            Dim subtotal As Decimal = 0
            Dim totalPajak As Decimal = 0
            Dim jumlahitem As Integer = 0
            ' The loop index is used directly as the row handle for data rows 0 to DataRowCount-1.
            For i As Integer = 0 To GridView1.DataRowCount - 1
                Dim hargaTotalCell As Decimal = CDec(GetCellDouble(GridView1, i, "HargaTotal"))
                Dim pajakCell As Decimal = CDec(GetCellDouble(GridView1, i, "PajakDetail"))

                ' In inclusive mode HargaTotal already holds the tax, so the tax is taken out here
                ' and added back through totalPajak. For example, 150 − 14.86 gives a subtotal of
                ' 135.14, and the total returns to 150.
                If IsPpnInclusive() Then
                    subtotal += (hargaTotalCell - pajakCell)
                Else
                    subtotal += hargaTotalCell
                End If
                totalPajak += pajakCell

                ' Only rows with a non-empty KodeBarang are counted as items.
                If Not String.IsNullOrEmpty(Convert.ToString(GridView1.GetRowCellValue(i, "KodeBarang"))) Then jumlahitem += 1
            Next
            Dim bylain As Decimal = 0D
            ' If parsing fails, TryParse leaves 0, so an empty or invalid box adds nothing.
            Decimal.TryParse(txtbiayalain.Text, bylain)
            Dim discount As Decimal = 0D
            Decimal.TryParse(txtpotongan.Text, discount)
            ' dpp is fixed at 0 and written back to its box, so the total is subtotal − potongan +
            ' pajak + biaya lain. For example, 150 − 10 + 16.5 + 5 = 161.5. The remaining balance
            ' box starts equal to that total.
            Dim dpp As Decimal = 0D
            txtdppembelian.EditValue = dpp
            Dim sub2 As Decimal = subtotal
            Dim total As Decimal = sub2 - discount + totalPajak + bylain - dpp

            txtsubtotal.EditValue = sub2
            txtpajak.EditValue = totalPajak
            txttotalakhir.EditValue = total
            txtsisa.EditValue = total
            lbljumlahitem.Text = "Jumlah Item : " & jumlahitem.ToString
        Catch ex As Exception
            ' A reader-state error resets the shared reader without a popup; any other error is
            ' shown.
            If IsNoCurrentQueryInReaderError(ex) Then
                ResetGlobalReader()
            Else
                Call PopupHelper.Show(ex.Message)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Sets both flags first so change handlers skip while boxes and rows are filled. The Finally
    ''' block clears them again, even after the early Exit Sub.
    ''' </summary>
    Private Sub LoadPembelianExisting(ByVal kodePi As String)
        loadingData = True
        isInternalChange = True
        Try
            bukaDB()
            ' Runs before the header query, which reads the metodeppn and persenppn columns.
            EnsurePembelianPpnColumns(Nothing)
            Dim adaHeader As Boolean = False
            Dim kodeSupplier As String = ""

            Using cmdHead As New MySqlCommand("SELECT kodepi, kodesupplier, kodeasli, tanggalfaktur, tanggaljatuhtempo, tanggalmasuk, biaya, potongan, subtotal, dpp, pajak, netto, COALESCE(metodeppn,'') AS metodeppn, IFNULL(persenppn,0) AS persenppn, COALESCE(keterangan,'') AS keterangan FROM trpiheader WHERE kodepi=@kode", sqlConnection)
                cmdHead.Parameters.AddWithValue("@kode", kodePi)
                Using readHead As MySqlDataReader = cmdHead.ExecuteReader()
                    ' Only the first matching header row is read.
                    If readHead.HasRows AndAlso readHead.Read() Then
                        adaHeader = True
                        Me.txtkodepo.Text = Convert.ToString(readHead("kodepi"))
                        Me.txtnoasli.Text = Convert.ToString(readHead("kodeasli"))

                        Dim sup = readHead("kodesupplier")
                        If sup IsNot Nothing AndAlso Not IsDBNull(sup) Then
                            kodeSupplier = sup.ToString()
                        End If

                        Dim dtfaktur = readHead("tanggalfaktur")
                        If dtfaktur IsNot Nothing AndAlso Not IsDBNull(dtfaktur) Then
                            Me.dttanggal.Value = Convert.ToDateTime(dtfaktur)
                        End If
                        Dim dtjatuh = readHead("tanggaljatuhtempo")
                        If dtjatuh IsNot Nothing AndAlso Not IsDBNull(dtjatuh) Then
                            Me.dtjatuhtempo.Value = Convert.ToDateTime(dtjatuh)
                        End If
                        Dim dtmasuk = readHead("tanggalmasuk")
                        If dtmasuk IsNot Nothing AndAlso Not IsDBNull(dtmasuk) Then
                            Me.tanggalmasuk.Value = Convert.ToDateTime(dtmasuk)
                        End If

                        ' biaya was saved as Potongan less Biaya Lain; both boxes come back.
                        Dim biaya = readHead("biaya")
                        Me.txtpotongan.EditValue = ToDec(readHead("potongan"))
                        If biaya IsNot Nothing AndAlso Not IsDBNull(biaya) Then
                            ' For example, potongan 10 and biaya 5 give biaya lain 5. A null biaya
                            ' leaves the biaya lain box unchanged.
                            Me.txtbiayalain.EditValue = ToDec(readHead("potongan")) - ToDec(biaya)
                        End If
                        Dim subt = readHead("subtotal")
                        If subt IsNot Nothing AndAlso Not IsDBNull(subt) Then
                            Me.txtsubtotal.EditValue = subt
                        End If
                        Dim dpp = readHead("dpp")
                        If dpp IsNot Nothing AndAlso Not IsDBNull(dpp) Then
                            Me.txtdppembelian.EditValue = dpp
                        End If
                        Dim pajk = readHead("pajak")
                        If pajk IsNot Nothing AndAlso Not IsDBNull(pajk) Then
                            Me.txtpajak.EditValue = pajk
                        End If
                        Dim netto = readHead("netto")
                        If netto IsNot Nothing AndAlso Not IsDBNull(netto) Then
                            Me.txttotalakhir.EditValue = netto
                        End If

                        Dim metodeSimpan = readHead("metodeppn")
                        ' A blank saved method keeps the form's current metodeppn. A non-blank one
                        ' is normalized against tarifPpnAktif as it stands before the saved rate
                        ' below is applied.
                        If metodeSimpan IsNot Nothing AndAlso Not IsDBNull(metodeSimpan) AndAlso Convert.ToString(metodeSimpan).Trim <> "" Then
                            metodeppn = NormalizeMetodePpn(Convert.ToString(metodeSimpan), tarifPpnAktif)
                            SetMetodePpnComboValue(metodeppn)
                        End If

                        Dim persenSimpan = readHead("persenppn")
                        ' A null or zero saved rate keeps the current rate; otherwise
                        ' tarifPpnAktif and dasarppn both take the saved rate.
                        If persenSimpan IsNot Nothing AndAlso Not IsDBNull(persenSimpan) AndAlso ToDec(persenSimpan) > 0 Then
                            tarifPpnAktif = ToDec(persenSimpan)
                            dasarppn = tarifPpnAktif
                        End If

                        Me.txtsisa.EditValue = Me.txttotalakhir.EditValue
                        Me.txtketerangan.Text = Convert.ToString(readHead("keterangan"))
                    End If
                End Using
            End Using

            ' The supplier is set after the reader is closed. A failure while reading the Alamat
            ' column is ignored, so the address label may keep its old text.
            If Not String.IsNullOrWhiteSpace(kodeSupplier) Then
                Me.lookupsupplier.EditValue = kodeSupplier
                Try
                    Dim alamatObj = Me.lookupsupplier.GetColumnValue("Alamat")
                    If alamatObj IsNot Nothing Then Me.lblalamat.Text = alamatObj.ToString()
                Catch
                End Try
            End If

            ' The not-found message comes after the reader is closed. The Finally block still
            ' closes the connection and clears the flags.
            If Not adaHeader Then
                Call PopupHelper.Show("Data pembelian dengan kode " & kodePi & " tidak ditemukan.")
                Exit Sub
            End If

            Dim dt As New DataTable()
            ' Lines come back in saved urutan order, falling back to ID when urutan is null.
            Using cmdDet As New MySqlCommand("SELECT kodebarang, qty, satuan, hargasatuan, diskon1, diskon2, diskon3, potongan, hargatotal, ppn, pajakdetail, kodeakunpenjualan, kodeakunhpp, kodeakunpersediaan, konversi, kodelokasi, COALESCE(urutan, ID) AS urutan FROM trpidetail WHERE kodepi=@kode ORDER BY COALESCE(urutan, ID), ID", sqlConnection)
                cmdDet.Parameters.AddWithValue("@kode", kodePi)
                Using adp As New MySqlDataAdapter(cmdDet)
                    adp.Fill(dt)
                End Using
            End Using

            ' KalkulasiTotal recomputes from the loaded line values and overwrites the subtotal,
            ' pajak, netto, dpp and sisa boxes read from the header above.
            IsiBarisDetail(dt)
            KalkulasiTotal()
            LoadInfoSupplierHutang()
        Catch ex As Exception
            Try
                ' The popup itself is guarded so a display failure cannot escape the load.
                Call PopupHelper.Show(ex.Message)
            Catch
            End Try
        Finally
            Try
                Call TutupDB()
            Catch
            End Try
            isInternalChange = False
            loadingData = False
        End Try
    End Sub

    ''' <summary>
    ''' Replaces the grid lines with the given detail rows (trpidetail or trpodetail columns).
    ''' </summary>
    Private Sub IsiBarisDetail(ByVal dt As DataTable)
        ' BeginUpdate batches the changes, and EndUpdate in Finally runs even if a row fails. Rows
        ' are deleted from the last index down so the remaining indices stay valid.
        GridView1.BeginUpdate()
        Try
            For i As Integer = GridView1.RowCount - 1 To 0 Step -1
                GridView1.DeleteRow(i)
            Next
            For Each dr As DataRow In dt.Rows
                ' AddNewRow focuses the new row, so FocusedRowHandle addresses it.
                ' UpdateCurrentRow commits it before the next AddNewRow. Stored hargatotal and
                ' pajakdetail are copied as is, without KalkulasiDetail.
                GridView1.AddNewRow()
                Dim hnd As Integer = GridView1.FocusedRowHandle
                GridView1.SetRowCellValue(hnd, "KodeBarang", dr("kodebarang"))
                ' The item-name column takes the item code as its value; UpdateBarangTerjual reads
                ' that column's lookup editor for its data source.
                GridView1.SetRowCellValue(hnd, CLNamaBarang, dr("kodebarang"))
                GridView1.SetRowCellValue(hnd, CLQty, dr("qty"))
                GridView1.SetRowCellValue(hnd, CLSatuan, dr("satuan"))
                GridView1.SetRowCellValue(hnd, CLHargaSatuan, dr("hargasatuan"))
                GridView1.SetRowCellValue(hnd, CLDisk1, dr("diskon1"))
                GridView1.SetRowCellValue(hnd, CLDisk2, dr("diskon2"))
                GridView1.SetRowCellValue(hnd, CLDisk3, dr("diskon3"))
                GridView1.SetRowCellValue(hnd, CLPotongan, dr("potongan"))
                GridView1.SetRowCellValue(hnd, CLHargaTotal, dr("hargatotal"))
                GridView1.SetRowCellValue(hnd, CLPPN, dr("ppn"))
                GridView1.SetRowCellValue(hnd, CLPajakDetail, dr("pajakdetail"))
                GridView1.SetRowCellValue(hnd, CLKodeAkunPenjualan, dr("kodeakunpenjualan"))
                GridView1.SetRowCellValue(hnd, CLKodeAkunHPP, dr("kodeakunhpp"))
                GridView1.SetRowCellValue(hnd, CLKodeAkunPersediaan, dr("kodeakunpersediaan"))
                GridView1.SetRowCellValue(hnd, CLKonversi, dr("konversi"))
                GridView1.SetRowCellValue(hnd, CLLokasi, dr("kodelokasi"))
                GridView1.UpdateCurrentRow()
            Next
        Finally
            GridView1.EndUpdate()
        End Try
    End Sub

    Private Sub UpdateBarangTerjual()
        ' Skipped during loads, while the flags are set.
        If isInternalChange OrElse loadingData Then Exit Sub
        Dim kode As String = Convert.ToString(GridView1.GetFocusedRowCellValue("KodeBarang"))
        Dim dtSumber As DataTable = Nothing
        ' The lookup's DataTable, or Nothing when the column has no lookup editor, is passed on as
        ' the source for the item info labels.
        Dim lookupSumber = TryCast(CLNamaBarang.ColumnEdit, DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit)
        If lookupSumber IsNot Nothing Then
            dtSumber = TryCast(lookupSumber.DataSource, DataTable)
        End If
        TampilkanInfoBarang(kode, lblnamabarang, lblHargaJual, lblJumlahTerjual, lblStockSaatIni, dtSumber)
    End Sub

    ''' <summary>
    ''' Null and DBNull return defaultValue. Text that fails to parse returns 0, because TryParse
    ''' overwrites hasil on failure.
    ''' </summary>
    Private Function ToDecimalBarcodeSafe(ByVal value As Object, Optional ByVal defaultValue As Decimal = 0D) As Decimal
        If value Is Nothing OrElse IsDBNull(value) Then Return defaultValue

        Dim hasil As Decimal = defaultValue
        Decimal.TryParse(Convert.ToString(value), hasil)
        Return hasil
    End Function

    ''' <summary>
    ''' Adds a row, moves focus to the barcode column and opens its editor for input. Any exception
    ''' is ignored.
    ''' </summary>
    Private Sub FokusBarcodeBarisBaru()
        Try
            GridView1.AddNewRow()
            GridView1.FocusedColumn = CLBarcode
            GridView1.ShowEditor()
        Catch
        End Try
    End Sub

End Class
