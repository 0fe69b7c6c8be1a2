' Loads a saved purchase return into the edit form and fills grid rows from scanned barcodes. The
' header comes from trprheader and the detail rows from trprdetail. The flags isInternalChange and
' loadingData are raised while code writes into the editors or grid, and UpdateBarangTerjual exits
' while either is set. Each writer lowers its flag in a Finally block. Both database paths open
' the connection with bukaDB and close it in Finally with TutupDB, ignoring errors from the close.
Imports DevExpress.XtraEditors.Repository
Partial Public Class FReturPembelianEdit
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Set while code itself fills grid cells, both during a full load and during a barcode fill.
    ''' </summary>
    Private isInternalChange As Boolean
    ''' <summary>
    ''' Set only for the duration of LoadReturPembelianExisting.
    ''' </summary>
    Private loadingData As Boolean
    Private kodeakuntotal As String

    ''' <summary>
    ''' Fills the header first and sets the supplier once the reader is closed. It then replaces
    ''' every grid row with the saved details and recalculates. If no header row matches, the header
    ''' editors keep their previous values, but the grid is still cleared and reloaded. Any
    ''' exception is shown in a popup, and both flags are always reset.
    ''' </summary>
    Private Sub LoadReturPembelianExisting(kodePr As String)
        loadingData = True
        isInternalChange = True

        Try
            bukaDB()

            ' --- 1. Load Header Retur Pembelian ---
            Dim kolomReferensiRetur As String = GetKolomReferensiRetur()
            Dim supplierVal As Object = Nothing
            Using cmdHead As New MySql.Data.MySqlClient.MySqlCommand(
        "SELECT kodepr, kodesupplier, " & kolomReferensiRetur & " as kodepi, tanggalfaktur, biaya, IFNULL(potongan,0) AS potongan, subtotal, pajak, total, kodeakuntotal, COALESCE(keterangan,'') AS keterangan " &
        "FROM trprheader WHERE kodepr=@kode", sqlConnection)
                cmdHead.Parameters.AddWithValue("@kode", kodePr)
                Using r = cmdHead.ExecuteReader()
                    ' Only the first matching header row is read.
                    If r.HasRows AndAlso r.Read Then
                        txtkodepo.Text = Convert.ToString(r("kodepr"))
                        txtnoasli.Text = Convert.ToString(r("kodepi"))
                        ' Supplier (set once the reader is closed: its change reloads other data)
                        supplierVal = r("kodesupplier")
                        ' Tanggal
                        Dim tglVal = r("tanggalfaktur")
                        If tglVal IsNot Nothing AndAlso Not IsDBNull(tglVal) Then dttanggal.Value = Convert.ToDateTime(tglVal)
                        ' Potongan and Biaya Lain (biaya was saved as Potongan less Biaya Lain)
                        Dim biayaVal = r("biaya")
                        txtpotongan.EditValue = r("potongan")
                        ' Biaya Lain is rebuilt as potongan minus biaya; for example, potongan
                        ' 50000 and biaya 30000 give 20000. potongan cannot be DBNull here because
                        ' the query wraps it in IFNULL. When biaya is null, txtbiayalain keeps its
                        ' earlier value.
                        If biayaVal IsNot Nothing AndAlso Not IsDBNull(biayaVal) Then txtbiayalain.EditValue = CDec(r("potongan")) - CDec(biayaVal)
                        ' Samakan logika Subtotal, Pajak, Total, Sisa
                        Dim subtotalVal = r("subtotal")
                        If subtotalVal IsNot Nothing AndAlso Not IsDBNull(subtotalVal) Then txtsubtotal.EditValue = subtotalVal
                        Dim pajakVal = r("pajak")
                        If pajakVal IsNot Nothing AndAlso Not IsDBNull(pajakVal) Then txtpajak.EditValue = pajakVal
                        Dim totalVal = r("total")
                        If totalVal IsNot Nothing AndAlso Not IsDBNull(totalVal) Then txttotalakhir.EditValue = totalVal
                        ' Sisa starts equal to the total. If total was null, sisa copies whatever
                        ' txttotalakhir already held.
                        txtsisa.EditValue = txttotalakhir.EditValue
                        ' Keterangan
                        txtketerangan.Text = Convert.ToString(r("keterangan"))
                    End If
                End Using
            End Using
            If supplierVal IsNot Nothing AndAlso Not IsDBNull(supplierVal) Then lookupsupplier.EditValue = supplierVal.ToString()

            ' --- 2. Load Detail Retur Pembelian ---
            Dim dtDetail As New DataTable
            ' Rows sort by urutan. When urutan is null, they sort by the number after the last '-'
            ' in ID, cast to unsigned, and ID breaks ties. For example, IDs ending -2 and -10 sort
            ' as 2 then 10, not as text.
            Using cmdDetail As New MySql.Data.MySqlClient.MySqlCommand(
        "SELECT kodebarang, qty, satuan, hargasatuan, diskon1, diskon2, diskon3, potongan, hargatotal, ppn, pajakdetail, " &
        "kodeakunpenjualan, kodeakunhpp, kodeakunpersediaan, konversi, kodelokasi " &
        "FROM trprdetail WHERE kodepr=@kode " &
        "ORDER BY COALESCE(urutan, CAST(SUBSTRING_INDEX(CAST(ID AS CHAR), '-', -1) AS UNSIGNED), ID), ID", sqlConnection)
                cmdDetail.Parameters.AddWithValue("@kode", kodePr)
                Using adapter As New MySql.Data.MySqlClient.MySqlDataAdapter(cmdDetail)
                    adapter.Fill(dtDetail)
                End Using
            End Using
            ' Repainting is deferred during the bulk fill, and EndUpdate sits in Finally so the
            ' grid is not left locked if a row fails.
            GridView1.BeginUpdate()
            Try
                ' Deleting from the last handle down keeps the remaining handles valid while rows
                ' are removed.
                For i = GridView1.RowCount - 1 To 0 Step -1
                    GridView1.DeleteRow(i)
                Next
                For Each row As DataRow In dtDetail.Rows
                    ' AddNewRow focuses the new row, so FocusedRowHandle gives its handle.
                    ' UpdateCurrentRow then commits it before the next row is added.
                    GridView1.AddNewRow()
                    Dim rowHandle = GridView1.FocusedRowHandle
                    GridView1.SetRowCellValue(rowHandle, "KodeBarang", row("kodebarang"))
                    ' The name column is given the item code, as IsiBarangDariBarcode also does.
                    GridView1.SetRowCellValue(rowHandle, CLNamaBarang, row("kodebarang"))
                    GridView1.SetRowCellValue(rowHandle, CLQty, row("qty"))
                    GridView1.SetRowCellValue(rowHandle, CLSatuan, row("satuan"))
                    GridView1.SetRowCellValue(rowHandle, CLHargaSatuan, row("hargasatuan"))
                    GridView1.SetRowCellValue(rowHandle, CLDisk1, row("diskon1"))
                    GridView1.SetRowCellValue(rowHandle, CLDisk2, row("diskon2"))
                    GridView1.SetRowCellValue(rowHandle, CLDisk3, row("diskon3"))
                    GridView1.SetRowCellValue(rowHandle, CLPotongan, row("potongan"))
                    GridView1.SetRowCellValue(rowHandle, CLHargaTotal, row("hargatotal"))
                    GridView1.SetRowCellValue(rowHandle, CLPPN, row("ppn"))
                    GridView1.SetRowCellValue(rowHandle, CLPajakDetail, row("pajakdetail"))
                    ' data akun
                    GridView1.SetRowCellValue(rowHandle, CLKodeAkunPenjualan, row("kodeakunpenjualan"))
                    GridView1.SetRowCellValue(rowHandle, CLKodeAkunHPP, row("kodeakunhpp"))
                    GridView1.SetRowCellValue(rowHandle, CLKodeAkunPersediaan, row("kodeakunpersediaan"))
                    GridView1.SetRowCellValue(rowHandle, CLKonversi, row("konversi"))
                    GridView1.SetRowCellValue(rowHandle, CLLokasi, row("kodelokasi"))
                    GridView1.UpdateCurrentRow()
                Next
            Finally
                GridView1.EndUpdate()
            End Try

            ' Totals are recomputed after all detail rows are in place, while both flags are still
            ' raised.
            KalkulasiTotal()
            LoadInfoSupplierHutang()

        Catch ex As Exception
            PopupHelper.Show(ex.Message)
        Finally
            ' A failure while closing is swallowed so the flags below are still reset.
            Try
                TutupDB()
            Catch
            End Try
            isInternalChange = False
            loadingData = False
        End Try
    End Sub



    ''' <summary>
    ''' Shows item info in the labels for the focused row's item code. It is skipped during
    ''' programmatic fills so that each SetRowCellValue does not trigger a lookup. The item table
    ''' passed along is Nothing when the name column's editor is not a RepositoryItemLookUpEdit or
    ''' its source is not a DataTable.
    ''' </summary>
    Private Sub UpdateBarangTerjual()
        ' Event untuk perubahan kodebarang: SELALU isi nama & info barang
        If isInternalChange OrElse loadingData Then Exit Sub ' kalau sedang isi grid, cegah looping

        Dim kodeBarang As String = Convert.ToString(GridView1.GetFocusedRowCellValue("KodeBarang"))
        Dim repoLook = TryCast(CLNamaBarang.ColumnEdit, RepositoryItemLookUpEdit)
        Dim dtBarang As DataTable = If(repoLook Is Nothing, Nothing, TryCast(repoLook.DataSource, DataTable))
        TampilkanInfoBarang(kodeBarang, lblnamabarang, lblHargaJual, lblJumlahTerjual, lblStockSaatIni, dtBarang)
    End Sub

    ''' <summary>
    ''' Nothing and DBNull return defaultValue. Any other value is converted through its string form
    ''' with Decimal.TryParse in the current culture.
    ''' </summary>
    Private Function ToDecimalBarcodeSafe(value As Object, Optional defaultValue As Decimal = 0D) As Decimal
        If value Is Nothing OrElse IsDBNull(value) Then Return defaultValue
        Dim parsedValue As Decimal = defaultValue
        Decimal.TryParse(Convert.ToString(value), parsedValue)
        Return parsedValue
    End Function

    ''' <summary>
    ''' Adds a new row and opens the barcode cell for typing. Grid errors are ignored so the caller
    ''' carries on.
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
    ''' Returns True when the row was filled or the scan was merged into an existing row. It returns
    ''' False for a negative handle, a blank barcode, no match or an exception. The connection
    ''' opened here is closed by the outer Finally on every return path.
    ''' </summary>
    Private Function IsiBarangDariBarcode(rowHandle As Integer, barcode As String) As Boolean
        If rowHandle < 0 OrElse String.IsNullOrWhiteSpace(barcode) Then Return False

        Try
            bukaDB()

            Dim dtBarcode = AmbilBarcodeKonversi(barcode, "", False)
            If dtBarcode Is Nothing OrElse dtBarcode.Rows.Count = 0 Then
                PopupHelper.Show("Barcode tidak ditemukan di msbarangkonversi: " & barcode)
                Return False
            End If

            ' If several conversion rows match, only the first is used.
            Dim barcodeRow As DataRow = dtBarcode.Rows(0)
            Dim kodeBarangBaru As String = Convert.ToString(barcodeRow("kodebarang"))

            ' If another row already has this barcode, offer to increment qty instead
            For i As Integer = 0 To GridView1.DataRowCount - 1
                If i = rowHandle Then Continue For
                Dim existingBarcode As String = Convert.ToString(GridView1.GetRowCellValue(i, "Barcode")).Trim()
                If String.Equals(existingBarcode, barcode.Trim(), StringComparison.OrdinalIgnoreCase) Then
                    Dim answer = DevExpress.XtraEditors.XtraMessageBox.Show(
                    "Barcode sudah ada. Tambah Qty pada item tersebut?", "Barcode Duplikat",
                    MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                    ' On Yes, the existing row's qty rises by one (for example 2 becomes 3) and is
                    ' recalculated. The scanned row is then removed, and a failure to delete it is
                    ' ignored.
                    If answer = DialogResult.Yes Then
                        Dim existingQty As Decimal = ToDecimalSafe(GridView1.GetRowCellValue(i, "Qty"), 0D)
                        GridView1.SetRowCellValue(i, CLQty, existingQty + 1D)
                        GridView1.FocusedRowHandle = i
                        KalkulasiDetail()
                        Try
                            GridView1.DeleteRow(rowHandle)
                        Catch
                        End Try
                        Return True
                    Else
                        ' On No, the loop ends and the scanned row is filled as a separate line
                        ' with the same barcode.
                        Exit For
                    End If
                End If
            Next

            ' Fill the row with barcode data directly
            Dim hargaSatuan As Decimal = ToDecimalBarcodeSafe(barcodeRow("harga"), 0D)
            Dim konversi As Decimal = ToDecimalBarcodeSafe(barcodeRow("konversi"), 1D)
            ' Catches zero or negative conversion factors, including text TryParse could not read,
            ' which comes back as 0.
            If konversi <= 0 Then konversi = 1D

            ' isInternalChange prevents KalkulasiDetail from firing
            isInternalChange = True
            Try
                ' The trimmed barcode is stored so the duplicate check above matches it on later
                ' scans.
                GridView1.SetRowCellValue(rowHandle, CLBarcode, barcode.Trim())
                GridView1.SetRowCellValue(rowHandle, "KodeBarang", kodeBarangBaru)
                GridView1.SetRowCellValue(rowHandle, CLNamaBarang, kodeBarangBaru)
                GridView1.SetRowCellValue(rowHandle, CLQty, 1D)
                GridView1.SetRowCellValue(rowHandle, "Satuan", Convert.ToString(barcodeRow("satuan")))
                GridView1.SetRowCellValue(rowHandle, CLKonversi, konversi)
                GridView1.SetRowCellValue(rowHandle, CLHargaSatuan, hargaSatuan)
                GridView1.SetRowCellValue(rowHandle, CLDisk1, ToDecimalBarcodeSafe(barcodeRow("diskon1"), 0D))
                GridView1.SetRowCellValue(rowHandle, CLDisk2, ToDecimalBarcodeSafe(barcodeRow("diskon2"), 0D))
                GridView1.SetRowCellValue(rowHandle, CLDisk3, ToDecimalBarcodeSafe(barcodeRow("diskon3"), 0D))
                GridView1.SetRowCellValue(rowHandle, CLPotongan, ToDecimalBarcodeSafe(barcodeRow("potongan"), 0D))
                GridView1.SetRowCellValue(rowHandle, CLPPN, Convert.ToString(barcodeRow("ppn")))
                GridView1.SetRowCellValue(rowHandle, CLKodeAkunHPP, Convert.ToString(barcodeRow("kodeakunhpp")))
                GridView1.SetRowCellValue(rowHandle, CLKodeAkunPenjualan, Convert.ToString(barcodeRow("kodeakunpenjualan")))
                GridView1.SetRowCellValue(rowHandle, CLKodeAkunPersediaan, Convert.ToString(barcodeRow("kodeakunpersediaan")))

                ' The default location is written only when one exists; otherwise the row's
                ' location is left as it was.
                Dim lokasiDefault As String = GetDefaultLokasiKode()
                If Not String.IsNullOrEmpty(lokasiDefault) Then
                    GridView1.SetRowCellValue(rowHandle, CLLokasi, lokasiDefault)
                End If
            Finally
                ' Lowered in Finally so a failed cell write does not leave the change handlers
                ' disabled.
                isInternalChange = False
            End Try

            ' Set focus back to same row and calculate
            GridView1.FocusedRowHandle = rowHandle
            ' Runs after the flag is lowered. Both this path and the duplicate branch focus the
            ' affected row just before calling KalkulasiDetail.
            KalkulasiDetail()
            Return True
        Catch ex As Exception
            PopupHelper.Show(ex.Message)
            Return False
        Finally
            Try
                TutupDB()
            Catch
            End Try
        End Try
    End Function
End Class
