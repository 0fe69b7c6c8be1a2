' Loads a saved purchase order into this edit form, shows sales and stock figures for the item in
' the focused grid row, and fills grid rows from scanned barcodes. LoadPembelianExisting checks
' which columns exist before reading, so it works with either the trpo* or the trpi* header and
' detail tables. It copies the header into the form controls and rebuilds GridView1 from the
' detail rows. The isInternalChange and loadingData flags are raised while the code writes into
' controls and cells, and UpdateBarangTerjual exits while either is set. Each database routine
' opens with bukaDB and calls TutupDB in a Finally block, and totals are recomputed after the grid
' changes.
Imports MySql.Data.MySqlClient
Imports System.Drawing.Drawing2D
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.Utils
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.Data
Imports CurrencyRate
Imports System.ComponentModel
Partial Public Class FOrderPembelianEdit
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Set to True while the code itself writes controls or cells, in both LoadPembelianExisting
    ''' and IsiBarangDariBarcode, and reset in their Finally blocks.
    ''' </summary>
    Private isInternalChange As Boolean
    ''' <summary>
    ''' Set to True only for the duration of LoadPembelianExisting, including the KalkulasiTotal and
    ''' LoadInfoSupplierHutang calls made at its end.
    ''' </summary>
    Private loadingData As Boolean

    ''' <summary>
    ''' Reads the header row and then all detail rows for kodePi, and rebuilds the grid from them.
    ''' Any exception is shown in a popup rather than raised to the caller.
    ''' </summary>
    Private Sub LoadPembelianExisting(ByVal kodePi As String)

        ' Both flags are raised before the Try, so the Finally block lowers them on every path,
        ' including the early Exit Sub and any exception.
        loadingData = True
        isInternalChange = True

        Try
            bukaDB()

            ' A Nothing code is treated as an empty string, and surrounding spaces are trimmed
            ' before it is used as the query parameter.
            Dim targetKode As String =
            If(kodePi, String.Empty).Trim()

            ' Exiting here still runs the Finally block, which closes the connection and clears
            ' both flags.
            If String.IsNullOrEmpty(targetKode) Then
                Exit Sub
            End If

            ' An empty column set is taken to mean the table is absent, so trpiheader is tried
            ' next. The method fails only if neither table reports any columns.
            Dim namaTabelHeader As String = "trpoheader"
            Dim existingColumnsHeader As HashSet(Of String) =
            GetExistingColumns(namaTabelHeader, Nothing)

            If existingColumnsHeader.Count = 0 Then
                namaTabelHeader = "trpiheader"
                existingColumnsHeader =
                GetExistingColumns(namaTabelHeader, Nothing)
            End If

            If existingColumnsHeader.Count = 0 Then
                Throw New Exception(
                "Tabel header order pembelian tidak ditemukan."
            )
            End If

            ' The key column is kodepo when the header has it, and kodepi otherwise.
            Dim kolomKodeHeader As String =
            If(existingColumnsHeader.Contains("kodepo"),
               "kodepo",
               "kodepi")

            Dim nilaiKodeSupplier As Object = Nothing
            ' The table and column names are concatenated into the SQL because they cannot be
            ' parameters; they come only from the literals chosen above. The code itself is passed
            ' as @kode.
            Using cmdheader As New MySqlCommand(
            "SELECT * FROM " & namaTabelHeader &
            " WHERE " & kolomKodeHeader & "=@kode LIMIT 1",
            sqlConnection
        )

                cmdheader.Parameters.AddWithValue(
                "@kode",
                targetKode
            )

                Using dr As MySqlDataReader =
                cmdheader.ExecuteReader()

                    ' When no header row matches, the controls keep their earlier values, but the
                    ' detail rows are still loaded below.
                    If dr.HasRows AndAlso dr.Read() Then

                        txtkodepo.Text =
                        Convert.ToString(dr(kolomKodeHeader))

                        ' Each optional column is read only when it exists in the header table, so
                        ' a schema without it leaves the matching control untouched.
                        If existingColumnsHeader.Contains("kodeasli") Then
                            txtnoasli.Text =
                            Convert.ToString(dr("kodeasli"))
                        End If

                        If existingColumnsHeader.Contains(
                        "kodesupplier") Then

                            ' Set once the reader is closed: the supplier's change reloads
                            ' other data over the same connection.
                            nilaiKodeSupplier =
                            dr("kodesupplier")

                        End If

                        If existingColumnsHeader.Contains(
                        "tanggalfaktur") Then

                            Dim nilaiTanggal =
                            dr("tanggalfaktur")

                            ' A NULL date leaves the date picker at its current value instead of
                            ' failing in Convert.ToDateTime.
                            If nilaiTanggal IsNot Nothing AndAlso
                           Not IsDBNull(nilaiTanggal) Then

                                dttanggal.Value =
                                Convert.ToDateTime(nilaiTanggal)

                            End If

                        End If

                        If existingColumnsHeader.Contains(
                        "tanggaljatuhtempo") Then

                            Dim nilaiJatuhTempo =
                            dr("tanggaljatuhtempo")

                            If nilaiJatuhTempo IsNot Nothing AndAlso
                           Not IsDBNull(nilaiJatuhTempo) Then

                                dtjatuhtempo.Value =
                                Convert.ToDateTime(nilaiJatuhTempo)

                            End If

                        End If

                        ' biaya was saved as Potongan less Biaya Lain; both boxes come back.
                        If existingColumnsHeader.Contains(
                        "potongan") Then
                            ' Potongan must be assigned first because the biaya step below reads
                            ' it back from txtpotongan.
                            txtpotongan.EditValue = Koneksi.ToDecimalSafe(dr("potongan"))
                        End If

                        If existingColumnsHeader.Contains(
                        "biaya") Then

                            Dim nilaiBiaya =
                            dr("biaya")

                            If nilaiBiaya IsNot Nothing AndAlso
                           Not IsDBNull(nilaiBiaya) Then

                                ' Biaya Lain is rebuilt as potongan minus biaya. For example,
                                ' potongan 5000 with a stored biaya of 3000 gives 2000. If the
                                ' potongan column is absent, whatever txtpotongan already held is
                                ' used.
                                txtbiayalain.EditValue =
                                Koneksi.ToDecimalSafe(txtpotongan.EditValue) - Koneksi.ToDecimalSafe(nilaiBiaya)

                            End If

                        End If

                        If existingColumnsHeader.Contains(
                        "subtotal") Then

                            Dim nilaiSubtotal =
                            dr("subtotal")

                            If nilaiSubtotal IsNot Nothing AndAlso
                           Not IsDBNull(nilaiSubtotal) Then

                                ' Subtotal, dpp and pajak are assigned as the raw database values
                                ' and are not converted to Decimal.
                                txtsubtotal.EditValue =
                                nilaiSubtotal

                            End If

                        End If

                        If existingColumnsHeader.Contains(
                        "dpp") Then

                            Dim nilaiDpp =
                            dr("dpp")

                            If nilaiDpp IsNot Nothing AndAlso
                           Not IsDBNull(nilaiDpp) Then

                                txtdppembelian.EditValue =
                                nilaiDpp

                            End If

                        End If

                        If existingColumnsHeader.Contains(
                        "pajak") Then

                            Dim nilaiPajak =
                            dr("pajak")

                            If nilaiPajak IsNot Nothing AndAlso
                           Not IsDBNull(nilaiPajak) Then

                                txtpajak.EditValue =
                                nilaiPajak

                            End If

                        End If

                        ' Netto is preferred. Total is read only when the table has no netto
                        ' column, not when netto is merely NULL.
                        If existingColumnsHeader.Contains(
                        "netto") Then

                            Dim nilaiNetto =
                            dr("netto")

                            If nilaiNetto IsNot Nothing AndAlso
                           Not IsDBNull(nilaiNetto) Then

                                txttotalakhir.EditValue =
                                nilaiNetto

                            End If

                        ElseIf existingColumnsHeader.Contains(
                        "total") Then

                            Dim nilaiTotal =
                            dr("total")

                            If nilaiTotal IsNot Nothing AndAlso
                           Not IsDBNull(nilaiTotal) Then

                                txttotalakhir.EditValue =
                                nilaiTotal

                            End If

                        End If

                        ' The remaining amount starts out equal to the final total. This runs on
                        ' every header read, even when netto and total were both NULL.
                        txtsisa.EditValue =
                        txttotalakhir.EditValue

                        If existingColumnsHeader.Contains(
                        "keterangan") Then

                            txtketerangan.Text =
                            Convert.ToString(dr("keterangan"))

                        End If

                    End If

                End Using
            End Using

            ' A missing or NULL supplier code leaves the supplier lookup at its current value.
            If nilaiKodeSupplier IsNot Nothing AndAlso
           Not IsDBNull(nilaiKodeSupplier) Then

                lookupsupplier.EditValue =
                nilaiKodeSupplier.ToString()

            End If

            ' The detail table is found the same way as the header: trpodetail first, then
            ' trpidetail, with an error if neither has columns.
            Dim namaTabelDetail As String = "trpodetail"
            Dim existingColumnsDetail As HashSet(Of String) =
            GetExistingColumns(namaTabelDetail, Nothing)

            If existingColumnsDetail.Count = 0 Then
                namaTabelDetail = "trpidetail"
                existingColumnsDetail =
                GetExistingColumns(namaTabelDetail, Nothing)
            End If

            If existingColumnsDetail.Count = 0 Then
                Throw New Exception(
                "Tabel detail order pembelian tidak ditemukan."
            )
            End If

            Dim kolomKodeDetail As String =
            If(existingColumnsDetail.Contains("kodepo"),
               "kodepo",
               "kodepi")

            Dim tabelDetail As New DataTable()

            Dim orderBy As String = ""

            ' Rows are sorted by urutan when it is set, otherwise by the number after the last '-'
            ' in id. Ties are broken by id. For example, ids X-2 and X-10 sort as 2 then 10,
            ' whereas a plain text sort would put X-10 first.
            If existingColumnsDetail.Contains(
            "urutan") AndAlso
               existingColumnsDetail.Contains(
            "id") Then

                orderBy =
                " ORDER BY COALESCE(urutan, " &
                "CAST(SUBSTRING_INDEX(id,'-',-1) AS UNSIGNED)), " &
                "id"

            ElseIf existingColumnsDetail.Contains(
            "id") Then

                orderBy =
                " ORDER BY " &
                "CAST(SUBSTRING_INDEX(id,'-',-1) AS UNSIGNED), " &
                "id"

            ElseIf existingColumnsDetail.Contains(
            "kodebarang") Then

                ' The kodebarang sort is used only when there is no id column. If there is no
                ' kodebarang column either, no ORDER BY is added.
                orderBy =
                " ORDER BY kodebarang"

            End If

            Using cmddetail As New MySqlCommand(
            "SELECT * FROM " & namaTabelDetail &
            " WHERE " & kolomKodeDetail & "=@kode" &
            orderBy,
            sqlConnection
        )

                cmddetail.Parameters.AddWithValue(
                "@kode",
                targetKode
            )

                ' Despite its name, dr here is a data adapter. Fill loads every matching detail
                ' row into tabelDetail in one pass.
                Using dr As New MySqlDataAdapter(cmddetail)
                    dr.Fill(tabelDetail)
                End Using
            End Using

            ' Repainting is suspended while the grid is rebuilt. EndUpdate runs in the Finally
            ' block so the grid is never left frozen.
            GridView1.BeginUpdate()

            Try
                Dim i As Integer

                ' Rows are deleted from the last handle to the first, so each deletion does not
                ' shift the handles still to be visited.
                For i = GridView1.RowCount - 1 To 0 Step -1
                    GridView1.DeleteRow(i)
                Next

                For Each rowData As DataRow In
                    tabelDetail.Rows

                    ' AddNewRow focuses the new row, which is why its handle is taken from
                    ' FocusedRowHandle.
                    GridView1.AddNewRow()

                    Dim rowHandle As Integer =
                    GridView1.FocusedRowHandle

                    ' The hidden KodeBarang field is set by name. The visible name column also
                    ' receives the code, since its lookup editor's data source is searched by
                    ' kodebarang.
                    GridView1.SetRowCellValue(
                    rowHandle,
                    "KodeBarang",
                    GetDataRowValue(
                        rowData,
                        "kodebarang",
                        ""
                    )
                )

                    GridView1.SetRowCellValue(
                    rowHandle,
                    CLNamaBarang,
                    GetDataRowValue(
                        rowData,
                        "kodebarang",
                        ""
                    )
                )

                    ' GetDataRowValue supplies the default given here when the detail table has no
                    ' such column. Numeric fields default to 0D and text fields to an empty
                    ' string.
                    GridView1.SetRowCellValue(
                    rowHandle,
                    CLQty,
                    GetDataRowValue(
                        rowData,
                        "qty",
                        0D
                    )
                )

                    GridView1.SetRowCellValue(
                    rowHandle,
                    CLSatuan,
                    GetDataRowValue(
                        rowData,
                        "satuan",
                        ""
                    )
                )

                    GridView1.SetRowCellValue(
                    rowHandle,
                    CLHargaSatuan,
                    GetDataRowValue(
                        rowData,
                        "hargasatuan",
                        0D
                    )
                )

                    GridView1.SetRowCellValue(
                    rowHandle,
                    CLDisk1,
                    GetDataRowValue(
                        rowData,
                        "diskon1",
                        0D
                    )
                )

                    GridView1.SetRowCellValue(
                    rowHandle,
                    CLDisk2,
                    GetDataRowValue(
                        rowData,
                        "diskon2",
                        0D
                    )
                )

                    GridView1.SetRowCellValue(
                    rowHandle,
                    CLDisk3,
                    GetDataRowValue(
                        rowData,
                        "diskon3",
                        0D
                    )
                )

                    GridView1.SetRowCellValue(
                    rowHandle,
                    CLPotongan,
                    GetDataRowValue(
                        rowData,
                        "potongan",
                        0D
                    )
                )

                    GridView1.SetRowCellValue(
                    rowHandle,
                    CLHargaTotal,
                    GetDataRowValue(
                        rowData,
                        "hargatotal",
                        0D
                    )
                )

                    GridView1.SetRowCellValue(
                    rowHandle,
                    CLPPN,
                    GetDataRowValue(
                        rowData,
                        "ppn",
                        ""
                    )
                )

                    GridView1.SetRowCellValue(
                    rowHandle,
                    CLPajakDetail,
                    GetDataRowValue(
                        rowData,
                        "pajakdetail",
                        0D
                    )
                )

                    GridView1.SetRowCellValue(
                    rowHandle,
                    CLKodeAkunPenjualan,
                    GetDataRowValue(
                        rowData,
                        "kodeakunpenjualan",
                        ""
                    )
                )

                    GridView1.SetRowCellValue(
                    rowHandle,
                    CLKodeAkunHPP,
                    GetDataRowValue(
                        rowData,
                        "kodeakunhpp",
                        ""
                    )
                )

                    GridView1.SetRowCellValue(
                    rowHandle,
                    CLKodeAkunPersediaan,
                    GetDataRowValue(
                        rowData,
                        "kodeakunpersediaan",
                        ""
                    )
                )

                    ' Konversi defaults to 1 rather than 0, so rows from tables without this
                    ' column keep a neutral unit factor.
                    GridView1.SetRowCellValue(
                    rowHandle,
                    CLKonversi,
                    GetDataRowValue(
                        rowData,
                        "konversi",
                        1D
                    )
                )

                    GridView1.SetRowCellValue(
                    rowHandle,
                    CLLokasi,
                    GetDataRowValue(
                        rowData,
                        "kodelokasi",
                        ""
                    )
                )

                    ' UpdateCurrentRow commits the new row before the next AddNewRow starts
                    ' another one.
                    GridView1.UpdateCurrentRow()

                Next
            Finally
                GridView1.EndUpdate()
            End Try

            ' Totals are recomputed only after EndUpdate, so they see every loaded row. Both flags
            ' are still raised during these two calls.
            KalkulasiTotal()
            LoadInfoSupplierHutang()

        Catch ex As Exception

            ' The popup call is wrapped in its own Try so that a failure while showing the message
            ' cannot escape the Catch block.
            Try
                PopupHelper.Show(ex.Message)
            Catch
            End Try

        Finally

            ' Errors from TutupDB are swallowed so that the two flags below are always reset.
            Try
                TutupDB()
            Catch
            End Try

            isInternalChange = False
            loadingData = False

        End Try

    End Sub

    ''' <summary>
    ''' Fills the info labels for the focused row. The sold quantity comes from the database
    ''' function fx_qtyterjual. The item name, selling price and stock come from the cached lookup
    ''' table of the name column. Nothing runs while either flag is set.
    ''' </summary>
    Private Sub UpdateBarangTerjual()
        If isInternalChange OrElse loadingData Then Exit Sub

        Dim kodeBarang As String =
            Convert.ToString(GridView1.GetFocusedRowCellValue("KodeBarang"))

        ' A row with no item code resets the labels without touching the database.
        If String.IsNullOrEmpty(kodeBarang) Then
            lblJumlahTerjual.Text = "0"
            lblnamabarang.Text = "-"
            lblHargaJual.Text = "-"
            lblStockSaatIni.Text = "-"
            Exit Sub
        End If

        Try
            bukaDB()

            ' ====== 1) Ambil qty terjual ======
            Using cmd As New MySqlCommand("select fx_qtyterjual(@kode) as qtyterjual", sqlConnection)
                cmd.Parameters.AddWithValue("@kode", kodeBarang)

                ' When the function returns no row, the sold quantity shows 0.
                Using dr As MySqlDataReader = cmd.ExecuteReader
                    If dr.HasRows AndAlso dr.Read Then
                        lblJumlahTerjual.Text = Convert.ToString(dr("qtyterjual"))
                    Else
                        lblJumlahTerjual.Text = "0"
                    End If
                End Using
            End Using


            Dim dt As DataTable = Nothing

            ' If the name column's editor is not a lookup, or its source is not a DataTable, dr2
            ' stays Nothing and name, price and stock all show "-".
            Dim edit = TryCast(CLNamaBarang.ColumnEdit, RepositoryItemLookUpEdit)
            If edit IsNot Nothing Then
                dt = TryCast(edit.DataSource, DataTable)
            End If

            Dim dr2 As DataRow = Nothing

            If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then
                ' Single quotes are doubled for the DataTable.Select filter, so a code of O'B
                ' becomes 'O''B'. Only the first matching row is used.
                Dim rows() = dt.Select("kodebarang = '" & kodeBarang.Replace("'", "''") & "'")
                If rows IsNot Nothing AndAlso rows.Length > 0 Then
                    dr2 = rows(0)
                End If
            End If


            If dr2 IsNot Nothing Then
                ' nama barang
                lblnamabarang.Text = Convert.ToString(dr2("namabarang"))

                Dim valHJ = dr2("hj")
                Dim valStock = dr2("sisastock")

                ' format hj 
                If valHJ IsNot Nothing AndAlso Not IsDBNull(valHJ) Then
                    Dim d As Decimal
                    ' Numeric prices are shown rounded to no decimal places. Text that does not
                    ' parse as a number is shown as it is.
                    If Decimal.TryParse(valHJ.ToString, d) Then
                        lblHargaJual.Text = FormatNumber(d, 0)
                    Else
                        lblHargaJual.Text = valHJ.ToString
                    End If
                Else
                    lblHargaJual.Text = "-"
                End If

                ' format sisastock 
                If valStock IsNot Nothing AndAlso Not IsDBNull(valStock) Then
                    ' Stock is formatted by the same rule as the price: numbers rounded to no
                    ' decimals, other text unchanged, NULL shown as "-".
                    Dim d As Decimal
                    If Decimal.TryParse(valStock.ToString, d) Then
                        lblStockSaatIni.Text = FormatNumber(d, 0)
                    Else
                        lblStockSaatIni.Text = valStock.ToString
                    End If
                Else
                    lblStockSaatIni.Text = "-"
                End If

            Else
                lblnamabarang.Text = "-"
                lblHargaJual.Text = "-"
                lblStockSaatIni.Text = "-"
            End If

        Catch ex As Exception
            ' Any failure, whether in the query or in reading the lookup row, resets all four
            ' labels to their empty state.
            lblJumlahTerjual.Text = "0"
            lblnamabarang.Text = "-"
            lblHargaJual.Text = "-"
            lblStockSaatIni.Text = "-"
        Finally
            Try
                TutupDB()
            Catch
            End Try
        End Try
    End Sub
    ''' <summary>
    ''' Nothing and DBNull return defaultValue. For text that does not parse, TryParse overwrites
    ''' result with 0, so the default is lost. For example, "abc" with a default of 1 returns 0.
    ''' </summary>
    Private Function ToDecimalBarcodeSafe(value As Object, Optional defaultValue As Decimal = 0D) As Decimal
        If value Is Nothing OrElse IsDBNull(value) Then Return defaultValue
        Dim result As Decimal = defaultValue
        Decimal.TryParse(Convert.ToString(value), result)
        Return result
    End Function

    ''' <summary>
    ''' Fills the row at rowHandle from the first match for the barcode, or adds one to the quantity
    ''' of a row that already holds that barcode. Returns False when the input is rejected, the
    ''' barcode is not found, or an error occurs.
    ''' </summary>
    Private Function IsiBarangDariBarcode(rowHandle As Integer, barcode As String) As Boolean

        ' Handles below zero and blank barcodes are rejected before the database is opened.
        If rowHandle < 0 OrElse String.IsNullOrWhiteSpace(barcode) Then
            Return False
        End If

        Try
            bukaDB()

            ' Only the first returned row is used. An empty result shows a popup and returns
            ' False.
            Dim dtBarcode As DataTable = AmbilBarcodeKonversi(barcode, "", False)

            If dtBarcode Is Nothing OrElse dtBarcode.Rows.Count = 0 Then
                PopupHelper.Show("Barcode tidak ditemukan di msbarangkonversi: " & barcode)
                Return False
            End If

            Dim rowMaster As DataRow = dtBarcode.Rows(0)

            Dim kodeBarang As String = Convert.ToString(rowMaster("kodebarang"))

            ' Only the first other data row whose barcode matches is considered. Matching ignores
            ' case and surrounding spaces.
            For i As Integer = 0 To GridView1.DataRowCount - 1
                If i <> rowHandle AndAlso
               String.Equals(
                   Convert.ToString(GridView1.GetRowCellValue(i, "Barcode")).Trim(),
                   barcode.Trim(),
                   StringComparison.OrdinalIgnoreCase
               ) Then

                    ' Yes adds one to that row's quantity, recalculates it, deletes the scanned
                    ' row and returns. No stops the search, and the scanned row is filled anyway,
                    ' so both rows then hold the same barcode.
                    If XtraMessageBox.Show(
                    "Barcode sudah ada. Tambah Qty pada item tersebut?",
                    "Barcode Duplikat",
                    MessageBoxButtons.YesNo,
                    MessageBoxIcon.Question,
                    MessageBoxDefaultButton.Button1
                ) = DialogResult.Yes Then
                        Dim currentQty As Decimal =
                        Koneksi.ToDecimalSafe(
                            GridView1.GetRowCellValue(i, "Qty"),
                            0D
                        )

                        GridView1.SetRowCellValue(
                            i,
                            CLQty,
                            currentQty + 1D
                        )

                        ' Focus is moved to the merged row before KalkulasiDetail is called, the
                        ' same order used after a normal fill below.
                        GridView1.FocusedRowHandle = i
                        KalkulasiDetail(Integer.MinValue)

                        Try
                            ' A failed delete is ignored, and the method still reports success.
                            GridView1.DeleteRow(rowHandle)
                        Catch
                        End Try

                        Return True
                    Else
                        Exit For
                    End If
                End If
            Next

            ' =====================================================
            ' harga dari msbarang.h
            ' =====================================================
            Dim hargaSatuan As Decimal = ToDecimalBarcodeSafe(rowMaster("harga"), 0D)

            ' konversi dari msbarangkonversi
            Dim konversi As Decimal = ToDecimalBarcodeSafe(rowMaster("konversi"), 1D)

            ' Zero or negative factors, including the 0 that unparsable text produces, are forced
            ' to 1.
            If konversi <= 0D Then
                konversi = 1D
            End If

            ' Only isInternalChange is raised here; loadingData stays False while the cells are
            ' written.
            isInternalChange = True

            Try

                ' =================================================
                ' SET CELL DULU, VALUE HARGA TETAP DARI MASTER
                ' =================================================

                ' kolom barcode
                GridView1.SetRowCellValue(rowHandle, CLBarcode, barcode.Trim())

                ' kolom ajaib kodebarang
                GridView1.SetRowCellValue(rowHandle, "KodeBarang", kodeBarang)

                ' kolom grid visible namabarang
                GridView1.SetRowCellValue(rowHandle, CLNamaBarang, kodeBarang)

                ' jumlah awal
                GridView1.SetRowCellValue(rowHandle, CLQty, 1D)

                ' satuan dari msbarangkonversi / konversi dipilih
                GridView1.SetRowCellValue(
                rowHandle,
                "Satuan",
                Convert.ToString(rowMaster("satuan"))
            )

                ' nilai konversi dari msbarangkonversi
                GridView1.SetRowCellValue(rowHandle, CLKonversi, konversi)

                ' harga dari msbarang.h
                GridView1.SetRowCellValue(rowHandle, CLHargaSatuan, hargaSatuan)

                ' diskon/potongan dari msbarangkonversi jika ada
                GridView1.SetRowCellValue(
                rowHandle,
                CLDisk1,
                ToDecimalBarcodeSafe(rowMaster("diskon1"), 0D)
            )

                ' Each discount is parsed with a default of 0, so NULL or unparsable values leave
                ' no discount.
                GridView1.SetRowCellValue(
                rowHandle,
                CLDisk2,
                ToDecimalBarcodeSafe(rowMaster("diskon2"), 0D)
            )

                GridView1.SetRowCellValue(
                rowHandle,
                CLDisk3,
                ToDecimalBarcodeSafe(rowMaster("diskon3"), 0D)
            )

                GridView1.SetRowCellValue(
                rowHandle,
                CLPotongan,
                ToDecimalBarcodeSafe(rowMaster("potongan"), 0D)
            )

                ' =================================================
                ' COPY SEMUA DATA,
                ' HANYA ISI HARGA DIBIARKAN MASTER
                ' =================================================


                GridView1.SetRowCellValue(
                rowHandle,
                CLPPN,
                Convert.ToString(rowMaster("ppn"))
            )

                ' The account codes are copied as text, so a NULL becomes an empty string.
                GridView1.SetRowCellValue(
                rowHandle,
                CLKodeAkunHPP,
                Convert.ToString(rowMaster("kodeakunhpp"))
            )

                GridView1.SetRowCellValue(
                rowHandle,
                CLKodeAkunPenjualan,
                Convert.ToString(rowMaster("kodeakunpenjualan"))
            )

                GridView1.SetRowCellValue(
                rowHandle,
                CLKodeAkunPersediaan,
                Convert.ToString(rowMaster("kodeakunpersediaan"))
            )

                ' default lokasi tetap menggunakan fungsi lama
                Dim defaultLokasi As String = GetDefaultLokasiKode()

                ' When no default location is found, the location cell keeps its current value.
                If Not String.IsNullOrEmpty(defaultLokasi) Then
                    GridView1.SetRowCellValue(rowHandle, CLLokasi, defaultLokasi)
                End If

            Finally
                isInternalChange = False
            End Try

            ' Recalculation runs after the flag is cleared, with the filled row focused.
            GridView1.FocusedRowHandle = rowHandle
            KalkulasiDetail(Integer.MinValue)

            Return True

        Catch ex As Exception
            ' Errors are shown in a popup and reported as False. The Finally block still closes
            ' the connection.
            PopupHelper.Show(ex.Message)
            Return False
        Finally
            Try
                TutupDB()
            Catch
            End Try
        End Try

    End Function

    ''' <summary>
    ''' Starts a new grid row and opens the barcode cell's editor for the next scan. Any exception
    ''' is swallowed.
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
