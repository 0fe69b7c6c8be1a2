' Loads a saved sales return into the edit form, recomputes its totals and fills new grid rows
' from scanned barcodes. LoadReturPenjualanExisting reads the header from trsrheader and the lines
' from trsrdetail, or from a fallback source when trsrdetail has none, and writes the lines into
' the SIDETAIL table behind GridView1. Stored header totals win over computed ones; KalkulasiTotal
' runs only when the header has no subtotal, tax or total. The shared flags loadingData and
' isInternalChange are raised while data is written by code, so UpdateBarangTerjual does nothing
' during those writes. FokusBarcodeBarisBaru opens a new row on the barcode column, and
' IsiBarangDariBarcode fills it or adds to the quantity of a row that already has the same
' barcode.
Imports MySql.Data.MySqlClient

Partial Public Class FReturPenjualanEdit
    Inherits DevExpress.XtraEditors.XtraForm

    Private kodeakuntotal As String

    ''' <summary>
    ''' Sums every detail line into a subtotal without tax, a tax total and an item count. For
    ''' example, with INCLUSIVE tax, HargaTotal 110 and PajakDetail 10 give a subtotal of 100; with
    ''' potongan 5 and biaya lain 2 the total is 100 - 5 + 10 + 2 = 107.
    ''' </summary>
    Private Sub KalkulasiTotal()
        Try
            Dim subtotalNonPajak As Decimal = 0D
            Dim totalPajak As Decimal = 0D
            Dim jumlahItem As Integer = 0

            Dim dtDetail As DataTable = Nothing
            ' Any failure while reading the table leaves dtDetail as Nothing, which sends the loop
            ' to the grid rows instead.
            Try
                dtDetail = PenjualanDataSet.Tables("SIDETAIL")
            Catch
            End Try

            ' SIDETAIL rows are used when present; otherwise the values are read from the visible
            ' grid rows.
            If dtDetail IsNot Nothing AndAlso dtDetail.Rows.Count > 0 Then
                For Each dr As DataRow In dtDetail.Rows
                    Dim hargaTotal As Decimal = ToDec(dr("HargaTotal"))
                    Dim pajakDetail As Decimal = ToDec(dr("PajakDetail"))
                    ' Only the INCLUSIVE result treats HargaTotal as already holding the tax, so
                    ' the tax is taken out; every other method counts HargaTotal whole.
                    If NormalizeMetodePpn(metodeppn, dasarppn) = "INCLUSIVE" Then
                        subtotalNonPajak += (hargaTotal - pajakDetail)
                    Else
                        subtotalNonPajak += hargaTotal
                    End If
                    totalPajak += pajakDetail
                    ' An item counts when its code is non-empty, so a code of only spaces is
                    ' counted here but not by the count in LoadReturPenjualanExisting.
                    If Not String.IsNullOrEmpty(Convert.ToString(dr("KodeBarang"))) Then jumlahItem += 1
                Next
            Else
                For i As Integer = 0 To GridView1.DataRowCount - 1
                    Dim hargaTotal As Decimal = CDec(GetCellDouble(GridView1, i, "HargaTotal"))
                    Dim pajakDetail As Decimal = CDec(GetCellDouble(GridView1, i, "PajakDetail"))
                    If NormalizeMetodePpn(metodeppn, dasarppn) = "INCLUSIVE" Then
                        subtotalNonPajak += (hargaTotal - pajakDetail)
                    Else
                        subtotalNonPajak += hargaTotal
                    End If
                    totalPajak += pajakDetail
                    Dim kodeBrg As String = Convert.ToString(GridView1.GetRowCellValue(i, "KodeBarang"))
                    If Not String.IsNullOrEmpty(kodeBrg) Then jumlahItem += 1
                Next
            End If

            Dim biayaLain As Decimal = 0D
            ' Text that does not parse leaves the value at 0, so an empty or invalid field adds
            ' nothing.
            Decimal.TryParse(txtbiayalain.Text, biayaLain)
            Dim potongan As Decimal = 0D
            Decimal.TryParse(txtpotongan.Text, potongan)

            Dim sub_d As Decimal = subtotalNonPajak
            ' The discount comes off the subtotal before tax and other costs are added.
            Dim total_d As Decimal = (subtotalNonPajak - potongan) + totalPajak + biayaLain

            txtsubtotal.EditValue = sub_d
            ' The DPP field always shows the same value as the subtotal.
            txtdppenjualan.EditValue = sub_d
            txtpajak.EditValue = totalPajak
            txttotalakhir.EditValue = total_d
            ' The remaining balance is reset to the full total each time.
            txtsisa.EditValue = total_d
            lbljumlahitem.Text = "Jumlah Item : " & jumlahItem.ToString()

        Catch ex As Exception
            ' An error shows a popup, and fields already written keep their new values.
            PopupHelper.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the form from one stored return. The header is read first, then the item lookup is
    ''' refreshed on its own connection, then the detail lines are reloaded into SIDETAIL.
    ''' </summary>
    Private Sub LoadReturPenjualanExisting(kodesr As String)
        ' Both flags stay raised for the whole load and are cleared in the Finally block, so event
        ' handlers that check them do nothing until the load ends.
        loadingData = True
        isInternalChange = True
        Try
            bukaDB()

            ' Detect actual column names in trsrheader
            Dim sqlKolomNoSI As String = GetKolomReferensiRetur()
            ' A missing keterangan or kodesales column is replaced by an empty string literal, so
            ' the same SELECT works on tables without those columns.
            Dim hasKeterangan As Boolean = TableHasColumn("trsrheader", "keterangan")
            Dim hasKodeSales As Boolean = TableHasColumn("trsrheader", "kodesales")
            Dim ketExpr As String = If(hasKeterangan, "COALESCE(keterangan,'')", "''")
            Dim salesExpr As String = If(hasKodeSales, "COALESCE(kodesales,'')", "''")
            ' The column names come from the helpers and are concatenated into the SQL text; only
            ' the return code is passed as a parameter.
            Dim kolomPelanggan As String = GetKolomPelangganRetur()
            Dim kolomKunciDetail As String = GetKolomKunciDetailRetur()

            ' Step 1: Load data and store in local variables
            ' This ensures reader is fully consumed before next command
            Dim kodesr_d As String = ""
            ' These defaults stay in place if no header row matches, so the form then shows
            ' blanks.
            Dim kodesi_d As String = ""
            Dim kodepelanggan_d As String = ""
            Dim tanggalfaktur_d As Date? = Nothing
            Dim biaya_d As Object = Nothing
            Dim subtotal_d As Object = Nothing
            Dim pajak_d As Object = Nothing
            Dim total_d As Object = Nothing
            Dim keterangan_d As String = ""
            Dim kodesales_d As String = ""

            Using cmdHeader As New MySqlCommand(
                "SELECT kodesr, " & kolomPelanggan & " AS kodepelanggan_pick, " & sqlKolomNoSI & " as kodesi, tanggalfaktur, biaya, subtotal, pajak, total, kodeakuntotal, " & ketExpr & " AS keterangan_pick, " & salesExpr & " AS kodesales_pick FROM trsrheader WHERE kodesr=@kode",
                sqlConnection)
                cmdHeader.Parameters.AddWithValue("@kode", kodesr)

                Using dr As MySqlDataReader = cmdHeader.ExecuteReader()
                    ' Only the first matching header row is read.
                    If dr.HasRows AndAlso dr.Read() Then
                        kodesr_d = Convert.ToString(dr("kodesr"))
                        kodesi_d = Convert.ToString(dr("kodesi"))
                        kodepelanggan_d = Convert.ToString(dr("kodepelanggan_pick"))
                        Dim tgl As Object = dr("tanggalfaktur")
                        If tgl IsNot Nothing AndAlso Not IsDBNull(tgl) Then
                            tanggalfaktur_d = Convert.ToDateTime(tgl)
                        End If
                        ' DBNull becomes Nothing so the assignments below skip those fields and
                        ' leave the editors' current values.
                        biaya_d = If(IsDBNull(dr("biaya")), Nothing, dr("biaya"))
                        subtotal_d = If(IsDBNull(dr("subtotal")), Nothing, dr("subtotal"))
                        pajak_d = If(IsDBNull(dr("pajak")), Nothing, dr("pajak"))
                        total_d = If(IsDBNull(dr("total")), Nothing, dr("total"))
                        keterangan_d = Convert.ToString(dr("keterangan_pick"))
                        kodesales_d = Convert.ToString(dr("kodesales_pick"))
                    End If
                End Using
            End Using

            ' The return code goes to txtkodepo and the referenced invoice number to txtnoasli.
            txtkodepo.Text = kodesr_d
            txtnoasli.Text = kodesi_d
            If Not String.IsNullOrWhiteSpace(kodepelanggan_d) Then
                lookuppelanggan.EditValue = kodepelanggan_d
            End If
            If tanggalfaktur_d.HasValue Then dttanggal.Value = tanggalfaktur_d.Value
            If biaya_d IsNot Nothing Then txtbiayalain.EditValue = biaya_d
            If subtotal_d IsNot Nothing Then txtsubtotal.EditValue = subtotal_d
            If pajak_d IsNot Nothing Then txtpajak.EditValue = pajak_d
            If total_d IsNot Nothing Then txttotalakhir.EditValue = total_d

            ' The remaining balance starts equal to the total shown.
            txtsisa.EditValue = txttotalakhir.EditValue
            txtketerangan.EditValue = keterangan_d
            ' The salesman code is kept in currentKodeSales even when it is empty, but the lookup
            ' is set only for a non-blank code.
            currentKodeSales = kodesales_d
            If Not String.IsNullOrWhiteSpace(currentKodeSales) Then
                LPSalesman.EditValue = currentKodeSales
            End If
            UpdatePelangganDisplay()

            ' Tutup DB karena RefreshBarangLookupWithLoading akan membuka koneksi baru
            Try
                TutupDB()
            Catch
            End Try

            ' Load lookup barang agar nama barang bisa tampil
            RefreshBarangLookupWithLoading()

            ' Buka koneksi kembali untuk memuat detail
            bukaDB()

            ' Lines are ordered by urutan. When urutan is null, they are ordered by the number
            ' after the last '-' in ID, so 'R-9' comes before 'R-10'; ID itself breaks ties.
            Dim dtDetail As New DataTable()
            Using cmdDetail As New MySqlCommand(
                "SELECT kodebarang, qty, satuan, hargasatuan, diskon1, diskon2, diskon3, potongan, hargatotal, ppn, pajakdetail, kodeakunpenjualan, kodeakunhpp, kodeakunpersediaan, konversi, kodelokasi FROM trsrdetail WHERE " & kolomKunciDetail & "=@kode ORDER BY COALESCE(urutan, CAST(SUBSTRING_INDEX(CAST(ID AS CHAR), '-', -1) AS UNSIGNED), ID), ID",
                sqlConnection)
                cmdDetail.Parameters.AddWithValue("@kode", kodesr)
                Using adapterDetail As New MySqlDataAdapter(cmdDetail)
                    adapterDetail.Fill(dtDetail)
                End Using
            End Using

            Dim useFallbackMetadata As Boolean = False
            ' useFallbackMetadata is True only when trsrdetail returned nothing and the fallback
            ' returned at least one row.
            If dtDetail.Rows.Count = 0 Then
                dtDetail = GetReturPenjualanDetailFallback(kodesr)
                useFallbackMetadata = dtDetail IsNot Nothing AndAlso dtDetail.Rows.Count > 0
            End If

            GridView1.BeginUpdate()
            Try
                Dim dtSIDETAIL As DataTable = PenjualanDataSet.Tables("SIDETAIL")
                ' This exception reaches the outer Catch and is shown as a popup.
                If dtSIDETAIL Is Nothing Then Throw New Exception("Tabel SIDETAIL tidak tersedia pada dataset form retur penjualan.")
                ' BeginLoadData is paired with EndLoadData in the Finally block, so the table
                ' always leaves load mode even if a row fails.
                dtSIDETAIL.BeginLoadData()
                Try
                    ' Existing rows are removed first, so reloading never duplicates lines.
                    dtSIDETAIL.Clear()

                    For Each row As DataRow In dtDetail.Rows
                        Dim kodeBarang As String = Convert.ToString(row("kodebarang"))
                        Dim qty As Decimal = ToDec(row("qty"))
                        Dim satuan As String = Convert.ToString(row("satuan"))
                        Dim hargaSatuan As Decimal = ToDec(row("hargasatuan"))
                        ' Each optional column is checked first because the fallback table may
                        ' lack it; a missing column yields 0 or an empty string.
                        Dim disk1 As Decimal = If(dtDetail.Columns.Contains("diskon1"), ToDec(row("diskon1")), 0D)
                        Dim disk2 As Decimal = If(dtDetail.Columns.Contains("diskon2"), ToDec(row("diskon2")), 0D)
                        Dim disk3 As Decimal = If(dtDetail.Columns.Contains("diskon3"), ToDec(row("diskon3")), 0D)
                        Dim potongan As Decimal = If(dtDetail.Columns.Contains("potongan"), ToDec(row("potongan")), 0D)
                        Dim hargaTotal As Decimal = If(dtDetail.Columns.Contains("hargatotal"), ToDec(row("hargatotal")), 0D)
                        Dim ppn As String = If(dtDetail.Columns.Contains("ppn"), Convert.ToString(row("ppn")), "")
                        Dim pajakDetail As Decimal = If(dtDetail.Columns.Contains("pajakdetail"), ToDec(row("pajakdetail")), 0D)
                        Dim kodeAkunPenjualan As String = If(dtDetail.Columns.Contains("kodeakunpenjualan"), Convert.ToString(row("kodeakunpenjualan")), "")
                        Dim kodeAkunHPP As String = If(dtDetail.Columns.Contains("kodeakunhpp"), Convert.ToString(row("kodeakunhpp")), "")
                        Dim kodeAkunPersediaan As String = If(dtDetail.Columns.Contains("kodeakunpersediaan"), Convert.ToString(row("kodeakunpersediaan")), "")
                        Dim konversi As Decimal = If(dtDetail.Columns.Contains("konversi"), ToDec(row("konversi")), 0D)
                        Dim lokasi As String = If(dtDetail.Columns.Contains("kodelokasi"), Convert.ToString(row("kodelokasi")), "")

                        If useFallbackMetadata Then
                            ' Runs only for fallback rows, with the referenced invoice code and
                            ' this row's values.
                            ResolveReturDetailFallbackMetadata(kodesi_d, kodeBarang, satuan, hargaSatuan, konversi, lokasi,
                                                               kodeAkunPenjualan, kodeAkunHPP, kodeAkunPersediaan, ppn)
                        End If

                        Dim newRow As DataRow = dtSIDETAIL.NewRow()
                        newRow("KodeBarang") = kodeBarang
                        ' NamaBarang holds the item code, the same value as KodeBarang, as in the
                        ' barcode path.
                        newRow("NamaBarang") = kodeBarang
                        newRow("Qty") = qty
                        newRow("Satuan") = satuan
                        newRow("HargaSatuan") = hargaSatuan
                        newRow("Disk1") = disk1
                        newRow("Disk2") = disk2
                        newRow("Disk3") = disk3
                        newRow("Potongan") = potongan
                        newRow("HargaTotal") = hargaTotal
                        newRow("PPN") = ppn
                        newRow("PajakDetail") = pajakDetail
                        newRow("KodeAkunPenjualan") = kodeAkunPenjualan
                        newRow("KodeAkunHPP") = kodeAkunHPP
                        newRow("KodeAkunPersediaan") = kodeAkunPersediaan
                        newRow("Konversi") = konversi
                        newRow("Lokasi") = lokasi
                        dtSIDETAIL.Rows.Add(newRow)
                    Next
                Finally
                    dtSIDETAIL.EndLoadData()
                End Try
                ' ResetBindings(False) refreshes bound controls with the new values without
                ' rereading the schema.
                SIDETAILBindingSource.ResetBindings(False)

                GridView1.RefreshData()
            Finally
                ' EndUpdate runs in Finally so the grid is never left frozen after an error.
                GridView1.EndUpdate()
            End Try

            ' Tax on fallback lines is recalculated from the referenced invoice's tax method and
            ' rate. If the lookup leaves the defaults, the method is "TANPA PPN" with a rate of 0.
            If useFallbackMetadata Then
                Dim metodePajakFallback As String = "TANPA PPN"
                Dim persenPpnFallback As Decimal = 0D
                GetMetodePpnRetur(kodesi_d, metodePajakFallback, persenPpnFallback)
                RecalculatePajakDetailByMetode(metodePajakFallback, persenPpnFallback)
            End If

            ' Hitung jumlah item secara langsung dari DataTable
            Dim jumlahItem As Integer = 0
            Dim dtDetail2 As DataTable = Nothing
            Try
                dtDetail2 = PenjualanDataSet.Tables("SIDETAIL")
            Catch
            End Try
            ' Counts only rows with a non-blank item code.
            If dtDetail2 IsNot Nothing Then
                For Each dr As DataRow In dtDetail2.Rows
                    If Not String.IsNullOrWhiteSpace(Convert.ToString(dr("KodeBarang"))) Then
                        jumlahItem += 1
                    End If
                Next
            End If
            lbljumlahitem.Text = "Jumlah Item : " & jumlahItem.ToString()

            ' Total Akhir harus dari database total, bukan hitung dari jumlah HargaTotal detail.
            ' Total DB sudah final (termasuk biaya, pajak, dll).
            If subtotal_d IsNot Nothing OrElse pajak_d IsNot Nothing OrElse total_d IsNot Nothing Then
                If subtotal_d IsNot Nothing Then
                    txtsubtotal.EditValue = subtotal_d
                    txtdppenjualan.EditValue = subtotal_d
                End If
                If pajak_d IsNot Nothing Then txtpajak.EditValue = pajak_d
                If total_d IsNot Nothing Then
                    txttotalakhir.EditValue = total_d
                    txtsisa.EditValue = total_d
                End If
            Else
                ' Totals are computed from the lines only when the header stored no subtotal, tax
                ' or total.
                KalkulasiTotal()
            End If

        Catch ex As Exception
            PopupHelper.Show(ex.Message)
        Finally
            ' The connection is closed on every path, including after an error.
            Try
                TutupDB()
            Catch
                ' Ignore errors when closing connection
            End Try
            isInternalChange = False
            loadingData = False
        End Try
    End Sub

    ''' <summary>
    ''' Shows name, price, quantity sold and stock for the focused row's item.
    ''' </summary>
    Private Sub UpdateBarangTerjual()
        ' Skipped while loading or during writes made by code, so filling many cells does not
        ' trigger repeated lookups.
        If isInternalChange OrElse loadingData Then Exit Sub
        Dim kodeBarang As String = Convert.ToString(GridView1.GetFocusedRowCellValue("KodeBarang"))
        Dim repoLookup As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit = TryCast(CLNamaBarang.ColumnEdit, DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit)
        ' The source is the lookup editor's DataTable, or Nothing when CLNamaBarang has no lookup
        ' editor or its data source is not a DataTable.
        Dim sumber As DataTable = If(repoLookup Is Nothing, Nothing, TryCast(repoLookup.DataSource, DataTable))
        TampilkanInfoBarang(kodeBarang, lblnamabarang, lblHargaJual, lblJumlahTerjual, lblStockSaatIni, sumber)
    End Sub

    ''' <summary>
    ''' Nothing or DBNull returns defaultValue. Text that fails to parse returns 0 instead, because
    ''' TryParse overwrites the result on failure.
    ''' </summary>
    Private Function ToDecimalBarcodeSafe(value As Object, Optional defaultValue As Decimal = 0D) As Decimal
        If value Is Nothing OrElse IsDBNull(value) Then Return defaultValue
        Dim result As Decimal = defaultValue
        Decimal.TryParse(Convert.ToString(value), result)
        Return result
    End Function

    ''' <summary>
    ''' Any error while adding or opening the row is ignored, so the call never interrupts scanning.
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
    ''' Fills the row at rowHandle from a barcode and returns True when the grid was changed.
    ''' Negative handles and blank barcodes return False before any database call.
    ''' </summary>
    Private Function IsiBarangDariBarcode(rowHandle As Integer, barcode As String) As Boolean
        If rowHandle < 0 OrElse String.IsNullOrWhiteSpace(barcode) Then Return False
        Try
            bukaDB()
            ' Only the first returned row is used.
            Dim dt As DataTable = AmbilBarcodeKonversi(barcode, "", True)
            If dt Is Nothing OrElse dt.Rows.Count = 0 Then
                PopupHelper.Show("Barcode tidak ditemukan di msbarangkonversi: " & barcode)
                Return False
            End If

            Dim row As DataRow = dt.Rows(0)
            Dim kodeBarang As String = Convert.ToString(row("kodebarang"))
            ' Other rows are compared with the barcode trimmed and case ignored.
            For i As Integer = 0 To GridView1.DataRowCount - 1
                If i <> rowHandle AndAlso String.Equals(Convert.ToString(GridView1.GetRowCellValue(i, "Barcode")).Trim(), barcode.Trim(), StringComparison.OrdinalIgnoreCase) Then
                    ' Yes adds 1 to the existing row's quantity, recalculates that row and removes
                    ' the scanning row. No stops the search, and the current row is filled as a
                    ' new line with the same barcode.
                    If DevExpress.XtraEditors.XtraMessageBox.Show("Barcode sudah ada. Tambah Qty pada item tersebut?", "Barcode Duplikat",
                        MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                        Dim qtyLama As Decimal = ToDecimalSafe(GridView1.GetRowCellValue(i, "Qty"), 0D)
                        GridView1.SetRowCellValue(i, CLQty, qtyLama + 1D)
                        GridView1.FocusedRowHandle = i
                        KalkulasiDetail()
                        Try
                            ' The scanning row is deleted after focus has moved to the existing
                            ' row, and a failed delete is ignored.
                            GridView1.DeleteRow(rowHandle)
                        Catch
                        End Try
                        Return True
                    Else
                        Exit For
                    End If
                End If
            Next

            Dim hargaDasar As Decimal = ToDecimalBarcodeSafe(row("harga"), 0D)
            ' A missing conversion gives 1, and text that cannot be parsed gives 0, which the next
            ' line turns into 1.
            Dim konversi As Decimal = ToDecimalBarcodeSafe(row("konversi"), 1D)
            If konversi <= 0D Then konversi = 1D

            ' Raised while cells are written so handlers that check it skip these changes; it is
            ' lowered in Finally.
            isInternalChange = True
            Try
                GridView1.SetRowCellValue(rowHandle, CLBarcode, barcode.Trim())
                GridView1.SetRowCellValue(rowHandle, "KodeBarang", kodeBarang)
                GridView1.SetRowCellValue(rowHandle, CLNamaBarang, kodeBarang)
                ' A newly scanned item always starts with a quantity of 1, and its price and
                ' discounts come from the conversion row.
                GridView1.SetRowCellValue(rowHandle, CLQty, 1D)
                GridView1.SetRowCellValue(rowHandle, "Satuan", Convert.ToString(row("satuan")))
                GridView1.SetRowCellValue(rowHandle, CLKonversi, konversi)
                GridView1.SetRowCellValue(rowHandle, CLHargaSatuan, hargaDasar)
                GridView1.SetRowCellValue(rowHandle, CLDisk1, ToDecimalBarcodeSafe(row("diskon1"), 0D))
                GridView1.SetRowCellValue(rowHandle, CLDisk2, ToDecimalBarcodeSafe(row("diskon2"), 0D))
                GridView1.SetRowCellValue(rowHandle, CLDisk3, ToDecimalBarcodeSafe(row("diskon3"), 0D))
                GridView1.SetRowCellValue(rowHandle, CLPotongan, ToDecimalBarcodeSafe(row("potongan"), 0D))
                GridView1.SetRowCellValue(rowHandle, CLPPN, Convert.ToString(row("ppn")))
                GridView1.SetRowCellValue(rowHandle, CLKodeAkunHPP, Convert.ToString(row("kodeakunhpp")))
                GridView1.SetRowCellValue(rowHandle, CLKodeAkunPenjualan, Convert.ToString(row("kodeakunpenjualan")))
                GridView1.SetRowCellValue(rowHandle, CLKodeAkunPersediaan, Convert.ToString(row("kodeakunpersediaan")))
                ' The location is set only when a default location code exists.
                Dim kodeLok As String = GetDefaultLokasiKode()
                If Not String.IsNullOrEmpty(kodeLok) Then
                    GridView1.SetRowCellValue(rowHandle, CLLokasi, kodeLok)
                End If
            Finally
                isInternalChange = False
            End Try

            ' KalkulasiDetail runs after isInternalChange is lowered, with this row focused.
            GridView1.FocusedRowHandle = rowHandle
            KalkulasiDetail()
            Return True
        Catch ex As Exception
            PopupHelper.Show(ex.Message)
            Return False
        Finally
            Try
                ' Closing in Finally also covers the early returns for an unknown barcode and for
                ' a duplicate.
                TutupDB()
            Catch
            End Try
        End Try
    End Function
End Class
