' Loads a saved sale into this edit form and shows a per-customer price history for the focused
' item. LoadPenjualanExisting reads the trsiheader row into locals, writes them to the header
' controls, refills GridView1 from the trsidetail rows and then recomputes totals. While it runs,
' the loadingData and isInternalChange flags are raised, so UpdateBarangTerjual ignores changes
' the code makes itself. Outside a load, UpdateBarangTerjual shows item info and calls
' LoadHistoriHargaBarang, which joins detail and header rows for the selected customer and item
' and binds a reshaped table to GridControl2. Both loaders open the shared sqlConnection with
' bukaDB and close it in Finally with TutupDB.
Imports DevExpress.Utils

Partial Public Class FPenjualanEdit
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Header values go into locals first. The defaults are the current date pickers, zero amounts
    ''' and route "BEBAS", so a missing header row still leaves the controls in a defined state.
    ''' </summary>
    Private Sub LoadPenjualanExisting(kodeSi As String)
        ' Both flags are cleared in the Finally block, so a failed load never leaves later edits
        ' suppressed.
        loadingData = True
        isInternalChange = True

        Try
            Call bukaDB()

            Dim kodepelanggan As String = ""
            Dim kodesales As String = ""
            Dim koderute As String = "BEBAS"
            Dim tanggalfaktur As DateTime = dttanggal.Value
            Dim tanggaljatuhtempo As DateTime = dtjatuhtempo.Value
            Dim biaya As Decimal = 0
            Dim potongan As Decimal = 0
            Dim keterangan As String = ""

            Using cmdHeader As New MySql.Data.MySqlClient.MySqlCommand(
            "SELECT kodesi, kodepelanggan, kodesales, koderute, tanggalfaktur, tanggaljatuhtempo, biaya, potongan, keterangan FROM trsiheader WHERE kodesi=@kode", sqlConnection)

                cmdHeader.Parameters.AddWithValue("@kode", kodeSi)

                ' The reader is disposed before the detail query runs, because a MySQL connection
                ' allows only one open reader at a time.
                Using r As MySql.Data.MySqlClient.MySqlDataReader = cmdHeader.ExecuteReader()
                    If r.HasRows AndAlso r.Read() Then

                        txtkodepo.Text = Convert.ToString(r("kodesi"))
                        UpdateKodeSiPreviewState(False)

                        Dim lookupValue As Object = r("kodepelanggan")
                        If lookupValue IsNot Nothing AndAlso Not IsDBNull(lookupValue) Then
                            kodepelanggan = lookupValue.ToString()
                        End If

                        Dim salesValue As Object = r("kodesales")
                        kodesales = If(salesValue IsNot Nothing AndAlso Not IsDBNull(salesValue), salesValue.ToString(), "")

                        Dim ruteValue As Object = r("koderute")
                        koderute = If(ruteValue IsNot Nothing AndAlso Not IsDBNull(ruteValue) AndAlso ruteValue.ToString() <> "",
                                   ruteValue.ToString(), "BEBAS")

                        Dim tglValue As Object = r("tanggalfaktur")
                        If tglValue IsNot Nothing AndAlso Not IsDBNull(tglValue) Then
                            tanggalfaktur = Convert.ToDateTime(tglValue)
                        End If

                        Dim jtValue As Object = r("tanggaljatuhtempo")
                        If jtValue IsNot Nothing AndAlso Not IsDBNull(jtValue) Then
                            tanggaljatuhtempo = Convert.ToDateTime(jtValue)
                        End If

                        Dim biayaValue As Object = r("biaya")
                        If biayaValue IsNot Nothing AndAlso Not IsDBNull(biayaValue) Then
                            ' TryParse sets biaya to 0 when the stored text does not parse,
                            ' instead of throwing.
                            Decimal.TryParse(Convert.ToString(biayaValue), biaya)
                        End If

                        If Not IsDBNull(r("potongan")) Then potongan = Convert.ToDecimal(r("potongan"))

                        Dim ketValue As Object = r("keterangan")
                        If ketValue IsNot Nothing AndAlso Not IsDBNull(ketValue) Then
                            keterangan = Convert.ToString(ketValue)
                        End If

                    End If
                End Using
            End Using

            ' A blank customer code leaves the lookup's previous selection untouched.
            If Not String.IsNullOrWhiteSpace(kodepelanggan) Then
                lookupsupplier.EditValue = kodepelanggan
            End If

            currentKodeSales = kodesales
            If Not String.IsNullOrWhiteSpace(currentKodeSales) Then
                LPSalesman.EditValue = currentKodeSales
            End If
            currentKodeRute = If(String.IsNullOrWhiteSpace(koderute), "BEBAS", koderute)

            dttanggal.Value = tanggalfaktur
            dtjatuhtempo.Value = tanggaljatuhtempo
            txtbiayalain.EditValue = biaya
            txtpotongan.EditValue = potongan
            txtketerangan.EditValue = keterangan

            Dim dt As New DataTable()

            ' Rows sort by urutan when it is set. Otherwise they sort by the number after the last
            ' '-' in ID, so an ID ending in "-2" comes before one ending in "-10", not after it as
            ' plain text would order them. ID then breaks ties.
            Using cmdDet As New MySql.Data.MySqlClient.MySqlCommand(
            "SELECT kodebarang, qty, satuan, hargasatuan, diskon1, diskon2, diskon3, " &
            "potongan, hargatotal, ppn, pajakdetail, kodeakunpenjualan, " &
            "kodeakunhpp, kodeakunpersediaan, konversi, kodelokasi " &
            "FROM trsidetail " &
            "WHERE kodesi=@kode " &
            "ORDER BY COALESCE(urutan, CAST(SUBSTRING_INDEX(CAST(ID AS CHAR), '-', -1) AS UNSIGNED), ID), ID", sqlConnection)

                cmdDet.Parameters.AddWithValue("@kode", kodeSi)

                Using ad As New MySql.Data.MySqlClient.MySqlDataAdapter(cmdDet)
                    ad.Fill(dt)
                End Using

            End Using

            ' EndUpdate sits in Finally so the grid is never left locked if filling it throws.
            GridView1.BeginUpdate()
            Try
                ' Rows are deleted from the last handle down, so the handles not yet visited do
                ' not shift during the loop.
                For i As Integer = GridView1.RowCount - 1 To 0 Step -1
                    GridView1.DeleteRow(i)
                Next

                For Each dr As DataRow In dt.Rows
                    ' AddNewRow focuses the new row, so FocusedRowHandle is the row to fill.
                    ' UpdateCurrentRow commits that row before the next one is added.
                    GridView1.AddNewRow()

                    Dim row = GridView1.FocusedRowHandle

                    GridView1.SetRowCellValue(row, "KodeBarang", dr("kodebarang"))
                    ' The name column is also given the item code as its value.
                    ' UpdateBarangTerjual reads the editor of this column as a lookup that may
                    ' carry a DataTable source.
                    GridView1.SetRowCellValue(row, CLNamaBarang, dr("kodebarang"))

                    GridView1.SetRowCellValue(row, CLQty, dr("qty"))
                    GridView1.SetRowCellValue(row, CLSatuan, dr("satuan"))
                    GridView1.SetRowCellValue(row, CLHargaSatuan, dr("hargasatuan"))

                    GridView1.SetRowCellValue(row, CLDisk1, dr("diskon1"))
                    GridView1.SetRowCellValue(row, CLDisk2, dr("diskon2"))
                    GridView1.SetRowCellValue(row, CLDisk3, dr("diskon3"))
                    GridView1.SetRowCellValue(row, CLPotongan, dr("potongan"))
                    GridView1.SetRowCellValue(row, CLHargaTotal, dr("hargatotal"))

                    GridView1.SetRowCellValue(row, CLPPN, dr("ppn"))
                    GridView1.SetRowCellValue(row, CLPajakDetail, dr("pajakdetail"))

                    GridView1.SetRowCellValue(row, CLKodeAkunPenjualan, dr("kodeakunpenjualan"))
                    GridView1.SetRowCellValue(row, CLKodeAkunHPP, dr("kodeakunhpp"))
                    GridView1.SetRowCellValue(row, CLKodeAkunPersediaan, dr("kodeakunpersediaan"))

                    GridView1.SetRowCellValue(row, CLKonversi, dr("konversi"))
                    GridView1.SetRowCellValue(row, CLLokasi, dr("kodelokasi"))
                    GridView1.UpdateCurrentRow()
                Next
            Finally
                GridView1.EndUpdate()
            End Try

            ' Totals are recalculated once, after every detail row is in the grid.
            KalkulasiTotal()

        Catch ex As Exception
            ' Showing the message is wrapped in its own Try, so a failing popup cannot escape the
            ' handler. The close in Finally is wrapped the same way.
            Try
                PopupHelper.Show(ex.Message)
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

    Private Sub UpdateBarangTerjual()
        ' This guard keeps programmatic row filling from firing the info and history queries.
        If isInternalChange OrElse loadingData Then Exit Sub

        Dim selectedCode As String = Convert.ToString(GridView1.GetFocusedRowCellValue("KodeBarang"))
        ' TryCast gives Nothing when the editor is not a lookup or its source is not a DataTable.
        ' In that case Nothing is passed on as the lookup source.
        Dim lookupItem = TryCast(CLNamaBarang.ColumnEdit, DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit)
        Dim lookupSource As DataTable = If(lookupItem IsNot Nothing, TryCast(lookupItem.DataSource, DataTable), Nothing)

        TampilkanInfoBarang(selectedCode, lblnamabarang, lblHargaJual, lblJumlahTerjual, lblStockSaatIni, lookupSource)
        LoadHistoriHargaBarang(selectedCode)
    End Sub

    ''' <summary>
    ''' The lookup's EditValue is tried first. If it is blank, the code falls back to the selected
    ''' row's KodePelanggan column. Any exception is swallowed and "" is returned, which makes the
    ''' history loader clear its grid.
    ''' </summary>
    Private Function GetSelectedKodePelanggan() As String
        Dim kodePelanggan As String = ""

        Try
            If lookupsupplier.EditValue IsNot Nothing Then
                kodePelanggan = Convert.ToString(lookupsupplier.EditValue).Trim()
            End If

            If String.IsNullOrWhiteSpace(kodePelanggan) Then
                Dim valueRow = lookupsupplier.GetColumnValue("KodePelanggan")
                If valueRow IsNot Nothing Then
                    kodePelanggan = Convert.ToString(valueRow).Trim()
                End If
            End If
        Catch
        End Try

        Return kodePelanggan
    End Function

    Private Sub ClearHistoriHargaBarang()
        GridControl2.DataSource = Nothing
    End Sub

    ''' <summary>
    ''' Whole values print without decimals and others to at most three places. For example 5 gives
    ''' "5", 2.5 gives "2.5" and 1.23456 gives "1.235". The decimal separator follows the current
    ''' culture.
    ''' </summary>
    Private Function FormatHistoriPotonganValue(nilai As Decimal) As String
        If nilai = Decimal.Truncate(nilai) Then
            Return nilai.ToString("0")
        End If

        Return nilai.ToString("0.###")
    End Function

    ''' <summary>
    ''' Non-zero parts are joined with "+", and zero parts are dropped, so a value's position does
    ''' not show which field it came from. For example 10, 5, 0, 2500 gives "10+5+2500", and all
    ''' zeros give "-".
    ''' </summary>
    Private Function BuildHistoriPotongan(diskon1 As Decimal,
                                          diskon2 As Decimal,
                                          diskon3 As Decimal,
                                          potongan As Decimal) As String
        Dim parts As New List(Of String)

        If diskon1 <> 0D Then parts.Add(FormatHistoriPotonganValue(diskon1))
        If diskon2 <> 0D Then parts.Add(FormatHistoriPotonganValue(diskon2))
        If diskon3 <> 0D Then parts.Add(FormatHistoriPotonganValue(diskon3))
        If potongan <> 0D Then parts.Add(FormatHistoriPotonganValue(potongan))

        If parts.Count = 0 Then Return "-"

        Return String.Join("+", parts)
    End Function

    Private Sub LoadHistoriHargaBarang(kodeBarang As String)
        ' A Nothing code becomes "" before trimming, so the blank check below also covers Nothing.
        kodeBarang = If(kodeBarang, "").Trim()

        Dim kodePelanggan As String = GetSelectedKodePelanggan()

        ' No query runs without both an item and a customer. The old history is cleared so it
        ' cannot sit next to a different selection.
        If String.IsNullOrWhiteSpace(kodeBarang) OrElse String.IsNullOrWhiteSpace(kodePelanggan) Then
            ClearHistoriHargaBarang()
            Exit Sub
        End If

        Try
            Call bukaDB()

            ' Rows flagged in dlt on either side are excluded. The IFNULL defaults keep the
            ' numeric columns from ever being DBNull, so the Convert.ToDecimal calls below do not
            ' fail on missing values. The newest invoices come first, capped at 50 rows.
            Dim sql As String =
                "SELECT h.tanggalfaktur, " &
                "IFNULL(d.qty,0) AS qty, " &
                "IFNULL(d.satuan,'') AS satuan, " &
                "IFNULL(d.hargasatuan,0) AS hargasatuan, " &
                "IFNULL(d.diskon1,0) AS diskon1, " &
                "IFNULL(d.diskon2,0) AS diskon2, " &
                "IFNULL(d.diskon3,0) AS diskon3, " &
                "IFNULL(d.potongan,0) AS potongan " &
                "FROM trsidetail d " &
                "INNER JOIN trsiheader h ON h.kodesi = d.kodesi " &
                "WHERE IFNULL(d.dlt,'0')='0' " &
                "AND IFNULL(h.dlt,'0')='0'  " &
                " AND h.kodepelanggan = @kodepelanggan " &
                "AND d.kodebarang = @kodebarang " &
                "ORDER BY h.tanggalfaktur DESC, h.kodesi DESC, d.ID DESC " &
                "LIMIT 50"

            Dim raw As New DataTable()
            Using da As New MySql.Data.MySqlClient.MySqlDataAdapter(sql, sqlConnection)
                da.SelectCommand.Parameters.AddWithValue("@kodepelanggan", kodePelanggan)
                da.SelectCommand.Parameters.AddWithValue("@kodebarang", kodeBarang)
                da.Fill(raw)
            End Using

            ' The display table holds preformatted strings, except HargaSatuan, which stays
            ' Decimal so the numeric display format set below can apply.
            Dim tampil As New DataTable()
            tampil.Columns.Add("Periode", GetType(String))
            tampil.Columns.Add("Qty", GetType(String))
            tampil.Columns.Add("HargaSatuan", GetType(Decimal))
            tampil.Columns.Add("Potongan", GetType(String))

            For Each r As DataRow In raw.Rows
                Dim baris As DataRow = tampil.NewRow()

                Dim tgl As DateTime
                ' The date is parsed back from its string form. A null or unparsable value gives
                ' an empty period, and a good one gives a two-digit month, a slash and a two-digit
                ' year.
                If DateTime.TryParse(Convert.ToString(r("tanggalfaktur")), tgl) Then
                    baris("Periode") = tgl.ToString("MM/yy")
                Else
                    baris("Periode") = ""
                End If

                ' The formatted quantity and the unit are joined by one space, and the unit is
                ' dropped when blank. For example, a quantity formatting to "12" with unit "PCS"
                ' gives "12 PCS".
                baris("Qty") = FormatQty(r("qty")).Trim() &
                   If(String.IsNullOrWhiteSpace(Convert.ToString(r("satuan"))),
                      "",
                      " " & Convert.ToString(r("satuan")).Trim())

                baris("HargaSatuan") = Convert.ToDecimal(r("hargasatuan"))

                baris("Potongan") = BuildHistoriPotongan(
                    Convert.ToDecimal(r("diskon1")),
                    Convert.ToDecimal(r("diskon2")),
                    Convert.ToDecimal(r("diskon3")),
                    Convert.ToDecimal(r("potongan"))
                )

                tampil.Rows.Add(baris)
            Next

            ' Binding the table creates the grid columns from its field names. The caption and
            ' format steps below check each column first, so a missing column is skipped rather
            ' than throwing.
            GridControl2.DataSource = tampil

            If GridView2.Columns.ColumnByFieldName("Periode") IsNot Nothing Then
                GridView2.Columns("Periode").Caption = "Periode"
            End If

            If GridView2.Columns.ColumnByFieldName("Qty") IsNot Nothing Then
                GridView2.Columns("Qty").Caption = "Qty"
            End If

            If GridView2.Columns.ColumnByFieldName("HargaSatuan") IsNot Nothing Then
                GridView2.Columns("HargaSatuan").Caption = "Harga Satuan"
                GridView2.Columns("HargaSatuan").DisplayFormat.FormatType = FormatType.Numeric
                ' "N0" shows the price rounded to a whole number with group separators, for
                ' example 12500.4 as "12,500".
                GridView2.Columns("HargaSatuan").DisplayFormat.FormatString = "N0"
            End If

            If GridView2.Columns.ColumnByFieldName("Potongan") IsNot Nothing Then
                GridView2.Columns("Potongan").Caption = "Potongan"
            End If

            ' Columns are fitted after the captions are set, so widths account for the caption
            ' text.
            GridView2.BestFitColumns()

        Catch
            ' A history failure only empties the history grid and shows no message, unlike the
            ' failure path of the sale loader.
            ClearHistoriHargaBarang()

        Finally
            Try
                Call TutupDB()
            Catch
            End Try
        End Try
    End Sub

End Class
