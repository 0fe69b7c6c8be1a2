' Saves a purchase order header and its lines to trpoheader and trpodetail, and runs the editing
' grid that builds those lines. The save button totals the grid and checks that the period is
' open. It then uses one transaction to add any missing PPN and cost columns, read each table's
' real columns, insert or update the header, and rewrite every line using only the columns the
' table has. Grid events fill a line from a barcode, item pick or unit pick, then recalculate the
' line and the order totals. The isInternalChange and loadingData flags stop cell writes made by
' the code from re-entering these handlers. QueueDraftFromTracking drives the same handlers to
' build an order from another screen's request.
Imports DevExpress.XtraEditors
Imports MySql.Data.MySqlClient

Partial Public Class FOrderPembelianEdit
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Account codes for cost, tax, payable total and cut. isiakunheader fills them at the start of
    ''' each save. BuildValueMap writes the biaya, ppn and total codes to the header, and the line
    ''' loop writes the cut code to every line.
    ''' </summary>
    Dim kodeakunbiaya As String
    Dim kodeakunppn As String
    Dim kodeakuntotal As String
    Dim kodeakunpotongan As String

    ''' <summary>
    ''' Account codes load first so the header map and the lines see the current setup. A closed
    ''' period for the order date stops the save before any database work starts.
    ''' </summary>
    Private Sub SimpleButton1_Click(sender As Object, e As EventArgs) Handles SimpleButton1.Click
        isiakunheader()
        If Not Koneksi.EnsureTransaksiPeriodeTerbuka(dttanggal.Value, "Order Pembelian") Then
            Return
        End If

        ' The stored subtotal and tax are summed from the grid's data rows, not from the header
        ' text boxes.
        Dim ttlbarang As Decimal = 0
        Dim ttlPPN As Decimal = 0
        For i As Integer = 0 To GridView1.DataRowCount - 1
            ttlbarang += CDec(GetCellDouble(GridView1, i, "HargaTotal"))
            ttlPPN += CDec(GetCellDouble(GridView1, i, "PajakDetail"))
        Next

        Dim biayaLainSimpan As Decimal = 0
        ' TryParse leaves zero when Biaya Lain is not a number, so an empty box counts as no other
        ' cost.
        Decimal.TryParse(txtbiayalain.Text, biayaLainSimpan)
        ' The stored biaya is the header cut net of other costs (Potongan less Biaya Lain), as the
        ' screen's Total Akhir takes them.
        biayaLainSimpan = Koneksi.ToDecimalSafe(txtpotongan.Text) - biayaLainSimpan

        ' biaya is subtracted from the goods total before tax is added. For example, goods of
        ' 1,000,000 minus biaya 50,000 give 950,000, and adding tax of 95,000 gives 1,045,000.
        Dim TotDiskon As Decimal = ttlbarang - biayaLainSimpan
        Dim grandtotal As Decimal = TotDiskon + ttlPPN

        ' Declared outside Try so the Catch can roll back and the Finally can dispose whatever
        ' transaction was started. It stays Nothing if opening the connection fails.
        Dim dbTrans As MySqlTransaction = Nothing
        Try
            Koneksi.bukaDB()
            dbTrans = Koneksi.sqlConnection.BeginTransaction()
            ' Missing metodeppn, persenppn, hbterakhir and hpp columns are added before the column
            ' sets are read, so the sets read next already include them.
            EnsureOrderPembelianPpnHppColumns(dbTrans)

            ' The header is written only through columns the live table reports, so one code path
            ' serves databases whose trpoheader differs. An absent table gives an empty set and
            ' aborts the save.
            Dim headerColumns = GetExistingColumns("trpoheader", dbTrans)
            If headerColumns.Count = 0 Then
                Throw New Exception("Tabel trpoheader tidak ditemukan di database aktif.")
            End If

            ' Orders are keyed by kodepo where that column exists and by kodepi otherwise. The
            ' same choice is made separately for the detail table.
            Dim headerKeyColumn As String = If(headerColumns.Contains("kodepo"), "kodepo", "kodepi")
            ' The supplier code comes from the lookup's value and falls back to its KodeSupplier
            ' column. With neither, an empty string is stored.
            Dim supplierValue As String = ""
            If lookupsupplier.EditValue IsNot Nothing Then
                supplierValue = lookupsupplier.EditValue.ToString
            ElseIf lookupsupplier.GetColumnValue("KodeSupplier") IsNot Nothing Then
                supplierValue = lookupsupplier.GetColumnValue("KodeSupplier").ToString
            End If

            Dim headerExists As Boolean
            ' The order code decides between insert and update: any existing row with this code
            ' means the order was saved before. The key column name is spliced into the SQL, while
            ' the code value stays a parameter.
            Using cekCmd As New MySqlCommand("Select 1 from trpoheader where " & headerKeyColumn & " = @kode", Koneksi.sqlConnection, dbTrans)
                cekCmd.Parameters.AddWithValue("@kode", txtkodepo.Text)
                headerExists = (cekCmd.ExecuteScalar() IsNot Nothing)
            End Using

            ' TotDiskon is passed as dpp, and grandtotal fills both netto and total.
            Dim valueMap = BuildValueMap(
                headerKeyColumn,
                txtkodepo.Text,
                supplierValue,
                biayaLainSimpan,
                ttlbarang,
                TotDiskon,
                ttlPPN,
                grandtotal
            )

            ' Only map keys the table has are kept, in the map's insertion order. The same list
            ' then drives the column names, the parameter names and the values, so the three stay
            ' aligned.
            Dim insertHeaderColumns As New List(Of String)
            For Each keyValue In valueMap
                If headerColumns.Contains(keyValue.Key) Then
                    insertHeaderColumns.Add(keyValue.Key)
                End If
            Next
            If insertHeaderColumns.Count = 0 Then
                Throw New Exception("Tidak ada kolom yang cocok untuk penyimpanan trpoheader.")
            End If

            ' A new order inserts every matching column, the key included.
            If Not headerExists Then
                Dim headerParamNames As New List(Of String)
                For Each columnName In insertHeaderColumns
                    headerParamNames.Add("@" & columnName)
                Next
                Dim insertHeaderSql As String =
                "insert into trpoheader(" & String.Join(",", insertHeaderColumns.ToArray) & ") values(" & String.Join(",", headerParamNames.ToArray) & ")"
                Using cmdHeader As New MySqlCommand(insertHeaderSql, Koneksi.sqlConnection, dbTrans)
                    For Each columnName In insertHeaderColumns
                        ' If() turns a Nothing value into DBNull so the parameter is sent as SQL
                        ' NULL.
                        cmdHeader.Parameters.AddWithValue("@" & columnName, If(valueMap(columnName), DBNull.Value))
                    Next
                    cmdHeader.ExecuteNonQuery()
                End Using
            Else
                ' The key column is left out of SET but is still bound as a parameter below,
                ' because the WHERE clause uses the parameter of the same name.
                Dim updateAssignments As New List(Of String)
                For Each columnName In insertHeaderColumns
                    If Not columnName.Equals(headerKeyColumn, StringComparison.OrdinalIgnoreCase) Then
                        updateAssignments.Add(columnName & "=@" & columnName)
                    End If
                Next
                ' A table whose only matching column is the key leaves nothing to set, and that
                ' aborts the save.
                If updateAssignments.Count = 0 Then
                    Throw New Exception("Tidak ada kolom update yang cocok untuk trpoheader.")
                End If

                Dim updateHeaderSql As String =
                "update trpoheader set " & String.Join(",", updateAssignments.ToArray) & " where " & headerKeyColumn & "=@" & headerKeyColumn
                Using cmdHeader As New MySqlCommand(updateHeaderSql, Koneksi.sqlConnection, dbTrans)
                    For Each columnName In insertHeaderColumns
                        cmdHeader.Parameters.AddWithValue("@" & columnName, If(valueMap(columnName), DBNull.Value))
                    Next
                    cmdHeader.ExecuteNonQuery()
                End Using
            End If

            Dim detailColumns = GetExistingColumns("trpodetail", dbTrans)
            If detailColumns.Count = 0 Then
                Throw New Exception("Tabel trpodetail tidak ditemukan di database aktif.")
            End If
            Dim detailKeyColumn As String = If(detailColumns.Contains("kodepo"), "kodepo", "kodepi")

            ' This order's existing lines are deleted and all grid lines are inserted again, so
            ' edits, removals and reordering are stored without matching old rows to new ones. The
            ' delete and the inserts share the transaction, so a failure keeps the old lines.
            Using delCmd As New MySqlCommand("delete from trpodetail where " & detailKeyColumn & "=@kode", Koneksi.sqlConnection, dbTrans)
                delCmd.Parameters.AddWithValue("@kode", txtkodepo.Text)
                delCmd.ExecuteNonQuery()
            End Using

            For j As Integer = 0 To GridView1.DataRowCount - 1
                Dim kodebarang As String = Convert.ToString(GridView1.GetRowCellValue(j, "KodeBarang"))
                ' Rows without an item code are not stored.
                If String.IsNullOrEmpty(kodebarang) Then
                    Continue For
                End If

                Dim qty As Decimal = CDec(GetCellDouble(GridView1, j, "Qty"))
                Dim satuan As String = Convert.ToString(GridView1.GetRowCellValue(j, "Satuan"))
                Dim hargasatuan As Decimal = CDec(GetCellDouble(GridView1, j, "HargaSatuan"))
                Dim disk1 As Decimal = CDec(GetCellDouble(GridView1, j, "Disk1"))
                Dim disk2 As Decimal = CDec(GetCellDouble(GridView1, j, "Disk2"))
                Dim disk3 As Decimal = CDec(GetCellDouble(GridView1, j, "Disk3"))
                Dim potongan As Decimal = CDec(GetCellDouble(GridView1, j, "Potongan"))
                Dim hargatotal As Decimal = CDec(GetCellDouble(GridView1, j, "HargaTotal"))
                Dim ppn As String = Convert.ToString(GridView1.GetRowCellValue(j, "PPN"))
                Dim pajakdetail As Decimal = CDec(GetCellDouble(GridView1, j, "PajakDetail"))
                Dim kodeakunpenjualan As String = Convert.ToString(GridView1.GetRowCellValue(j, "KodeAkunPenjualan"))
                Dim kodeakunhpp As String = Convert.ToString(GridView1.GetRowCellValue(j, "KodeAkunHPP"))
                Dim kodeakunpersediaan As String = Convert.ToString(GridView1.GetRowCellValue(j, "KodeAkunPersediaan"))
                ' A zero or negative conversion is treated as 1, so qtyPcs then equals the typed
                ' quantity.
                Dim konversi As Decimal = CDec(GetCellDouble(GridView1, j, "Konversi"))
                If konversi <= 0 Then konversi = 1
                Dim kodelokasi As String = Convert.ToString(GridView1.GetRowCellValue(j, "Lokasi"))

                ' hpp is the cost per smallest unit: the line total, less tax when PPN is
                ' inclusive and the item is taxed, divided by quantity times conversion. For
                ' example, 2 boxes of 12 with a total of 240,000 and tax of 24,000 under the
                ' inclusive method give (240,000 - 24,000) / 24 = 9,000. A quantity of zero leaves
                ' hpp at 0 and avoids dividing by zero.
                Dim qtyPcs As Decimal = qty * konversi
                Dim hpp As Decimal = 0
                If qtyPcs > 0 Then
                    Dim hargaNettoTotal As Decimal = hargatotal
                    ' Any PPN flag other than N counts as taxed here, an empty flag included.
                    If Koneksi.NormalizeMetodePpn(Koneksi.metodeppn, Koneksi.dasarppn) = "INCLUSIVE" AndAlso ppn <> "N" Then
                        hargaNettoTotal -= pajakdetail
                    End If
                    hpp = hargaNettoTotal / qtyPcs
                End If

                ' Keys compare without case so they match the table's column names however the
                ' database reports them.
                Dim detailValueMap As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
                detailValueMap(detailKeyColumn) = txtkodepo.Text
                detailValueMap("kodebarang") = kodebarang
                detailValueMap("qty") = qty
                ' A new line starts with nothing received or sold, and its full quantity still
                ' open in sisa.
                detailValueMap("qtymasuk") = 0D
                detailValueMap("qtyterjual") = 0D
                detailValueMap("sisa") = qty
                detailValueMap("satuan") = satuan
                detailValueMap("hargasatuan") = hargasatuan
                detailValueMap("diskon1") = disk1
                detailValueMap("diskon2") = disk2
                detailValueMap("diskon3") = disk3
                detailValueMap("potongan") = potongan
                detailValueMap("hargatotal") = hargatotal
                detailValueMap("ppn") = ppn
                detailValueMap("pajakdetail") = pajakdetail
                ' Blank or missing account codes are stored as empty strings rather than NULL.
                detailValueMap("kodeakunpenjualan") = If(String.IsNullOrWhiteSpace(kodeakunpenjualan), "", kodeakunpenjualan)
                detailValueMap("kodeakunhpp") = If(String.IsNullOrWhiteSpace(kodeakunhpp), "", kodeakunhpp)
                detailValueMap("kodeakunpersediaan") = If(String.IsNullOrWhiteSpace(kodeakunpersediaan), "", kodeakunpersediaan)
                ' Every line carries the header's cut account from isiakunheader, not a code from
                ' its item.
                detailValueMap("kodeakunpotongan") = If(String.IsNullOrWhiteSpace(kodeakunpotongan), "", kodeakunpotongan)
                detailValueMap("konversi") = konversi
                detailValueMap("kodelokasi") = kodelokasi
                detailValueMap("sisastock") = 0D
                ' hbterakhir and hpp both take the per-unit cost computed above.
                detailValueMap("hbterakhir") = hpp
                detailValueMap("hpp") = hpp
                detailValueMap("id") = txtkodepo.Text & "-" & (j + 1).ToString("D6")
                detailValueMap("urutan") = j + 1
                detailValueMap("dlt") = "0"

                Dim detailInsertColumns As New List(Of String)
                For Each keyValue In detailValueMap
                    If detailColumns.Contains(keyValue.Key) Then
                        detailInsertColumns.Add(keyValue.Key)
                    End If
                Next
                ' A table that shares no column with the map skips the line instead of failing.
                If detailInsertColumns.Count = 0 Then
                    Continue For
                End If

                Dim detailParamNames As New List(Of String)
                For Each columnName In detailInsertColumns
                    detailParamNames.Add("@" & columnName)
                Next

                Dim sSql As String =
                "insert into trpodetail(" & String.Join(",", detailInsertColumns.ToArray) & ") values(" & String.Join(",", detailParamNames.ToArray) & ")"
                Using cmd As New MySqlCommand(sSql, Koneksi.sqlConnection, dbTrans)
                    For Each columnName In detailInsertColumns
                        cmd.Parameters.AddWithValue("@" & columnName, If(detailValueMap(columnName), DBNull.Value))
                    Next
                    cmd.ExecuteNonQuery()
                End Using
            Next

            ' Commit comes before the message, the list refresh and the reset, so the form clears
            ' only after the data is stored.
            dbTrans.Commit()
            PopupHelper.Show("Data order pembelian tersimpan.")
            RefreshOrderPembelianListIfOpen()
            ResetFormAfterSave()

        Catch ex As Exception
            ' Rollback errors are swallowed so the original error message still reaches the user.
            Try
                If dbTrans IsNot Nothing Then
                    dbTrans.Rollback()
                End If
            Catch
            End Try

            ' The inner exception's message, when present and not empty, is shown on a second
            ' line.
            Dim msgError As String = ex.Message
            If ex.InnerException IsNot Nothing AndAlso Not String.IsNullOrEmpty(ex.InnerException.Message) Then
                msgError &= Environment.NewLine & ex.InnerException.Message
            End If
            PopupHelper.Show(msgError)
        Finally
            ' Disposal and closing run after both success and failure. Each sits in its own Try,
            ' so one failing does not stop the other.
            Try
                If dbTrans IsNot Nothing Then
                    dbTrans.Dispose()
                End If
            Catch
            End Try
            Try
                Koneksi.TutupDB()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Readies the form for the next order: status NEW, a fresh code, zeroed totals and labels, the
    ''' first supplier selected and an empty grid.
    ''' </summary>
    Private Sub ResetFormAfterSave()
        statusorderpembelian = "NEW"
        KodeOtomatisPembelian()
        txtketerangan.EditValue = ""
        txtbiayalain.EditValue = 0D
        txtpotongan.EditValue = 0D
        txtdppembelian.EditValue = 0D
        txtsubtotal.EditValue = 0D
        txtpajak.EditValue = 0D
        txttotalakhir.EditValue = 0D
        txtsisa.EditValue = 0D
        lbljumlahitem.Text = "Jumlah Item : 0"

        If lookupsupplier.Properties.DataSource IsNot Nothing Then
            ' The first supplier is selected only when the data source's first value can be found
            ' again under KodeSupplier.
            If lookupsupplier.Properties.GetDataSourceRowIndex("KodeSupplier",
                                                               lookupsupplier.Properties.GetDataSourceValue(lookupsupplier.Properties.ValueMember, 0)) >= 0 Then
                lookupsupplier.ItemIndex = 0
            End If
        End If

        GridView1.BeginUpdate()
        Try
            ' Rows are deleted from last to first so each deletion does not shift the handles
            ' still to be visited. BeginUpdate holds repainting until all rows are gone.
            For i As Integer = GridView1.RowCount - 1 To 0 Step -1
                GridView1.DeleteRow(i)
            Next
        Finally
            GridView1.EndUpdate()
        End Try
    End Sub

    ''' <summary>
    ''' Fills the four account fields from the global purchase settings, loading the setup cache
    ''' first if it is empty or missing. Any code still blank is looked up by its PEMBELIAN setup
    ''' name, with an empty string as the default. The total account is looked up under KODE AKUN
    ''' BAYAR.
    ''' </summary>
    Public Sub isiakunheader()
        If Koneksi.setupAkunCache Is Nothing OrElse Koneksi.setupAkunCache.Count = 0 Then
            Koneksi.LoadSetupAkunGlobal()
        End If

        kodeakunbiaya = Koneksi.gKodeAkunPembelianBiaya
        kodeakunppn = Koneksi.gKodeAkunPembelianPpn
        kodeakuntotal = Koneksi.gKodeAkunPembelianTotal
        kodeakunpotongan = Koneksi.gKodeAkunPembelianPotongan

        If String.IsNullOrWhiteSpace(kodeakunbiaya) Then
            kodeakunbiaya = Koneksi.GetSetupAkun("PEMBELIAN", "KODE AKUN BIAYA", "")
        End If
        If String.IsNullOrWhiteSpace(kodeakunppn) Then
            kodeakunppn = Koneksi.GetSetupAkun("PEMBELIAN", "KODE AKUN PPN", "")
        End If
        If String.IsNullOrWhiteSpace(kodeakuntotal) Then
            kodeakuntotal = Koneksi.GetSetupAkun("PEMBELIAN", "KODE AKUN BAYAR", "")
        End If
        If String.IsNullOrWhiteSpace(kodeakunpotongan) Then
            kodeakunpotongan = Koneksi.GetSetupAkun("PEMBELIAN", "KODE AKUN POTONGAN", "")
        End If
    End Sub

    Private Sub SimpleButton2_Click(sender As Object, e As EventArgs) Handles SimpleButton2.Click
        ' Opens the journal view for this order, found by its code in the kodepo column of
        ' trpoheader.
        ShowJurnalTransaksiForm(Me, txtkodepo.Text, "trpoheader", "kodepo")
    End Sub

    Private Sub SimpleButton4_Click(sender As Object, e As EventArgs) Handles SimpleButton4.Click
        ' isCloseConfirmed is set before Close to mark that the user already confirmed the exit.
        If Koneksi.MsgBox("Yakin Ingin Keluar Dari Pembelian?", MsgBoxStyle.YesNo, "Exit") = vbYes Then
            isCloseConfirmed = True
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Public entry points for other forms. One assigns a new code; the other reloads the order
    ''' named in txtkodepo and does nothing when no code is entered.
    ''' </summary>
    Public Sub kodeotomatis()
        KodeOtomatisPembelian()
    End Sub

    Public Sub data_record()
        If String.IsNullOrWhiteSpace(txtkodepo.Text) Then Return
        LoadPembelianExisting(txtkodepo.Text)
    End Sub

    ''' <summary>
    ''' Handles edits by column name, as in the return forms: a barcode fills the row, an item
    ''' pick fills price, unit, tax flag and accounts, a unit pick loads its conversion and
    ''' price, and any edit of a priced column recalculates the line.
    ''' </summary>
    Private Sub GridView1_CellValueChanged(sender As Object, e As DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs) Handles GridView1.CellValueChanged
        ' Values written by the code itself or during loading are ignored. Only user edits, and
        ' drafts, which set cells without the flag, run the handlers below.
        If isInternalChange OrElse loadingData Then Return
        Try
            Dim value1 As String = Convert.ToString(e.Value)
            ' A barcode that fills the row moves on to a fresh line. A failed barcode is cleared
            ' while the guard flag is on, so the clearing does not re-enter, and the editor
            ' reopens on the barcode cell for another try.
            If e.Column Is CLBarcode Then
                Dim barcode As String = value1.Trim()
                If String.IsNullOrWhiteSpace(barcode) Then Return
                If IsiBarangDariBarcode(e.RowHandle, barcode) Then
                    FokusBarcodeBarisBaru()
                Else
                    isInternalChange = True
                    Try
                        GridView1.SetRowCellValue(e.RowHandle, CLBarcode, "")
                    Finally
                        isInternalChange = False
                    End Try
                    GridView1.FocusedColumn = CLBarcode
                    GridView1.ShowEditor()
                End If
                Return
            End If

            If e.Column Is CLNamaBarang Then
                ' The guard stays on while the item's defaults are written, so the many
                ' SetRowCellValue calls do not each trigger this handler. The line is recalculated
                ' once, after the Finally.
                isInternalChange = True
                Try
                    Dim lookupRow As DataRowView = Nothing
                    ' The picked key is looked up in the name column's own lookup source. ambil
                    ' returns an empty string for a missing row or column, so hb then parses to 0
                    ' and the unit and tax flag start blank.
                    Dim namaLookupEdit As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit = TryCast(CLNamaBarang.ColumnEdit, DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit)
                    If namaLookupEdit IsNot Nothing Then
                        lookupRow = TryCast(namaLookupEdit.GetDataSourceRowByKeyValue(value1), DataRowView)
                    End If
                    Dim ambil = Function(kolom As String) As String
                                    If lookupRow Is Nothing OrElse Not lookupRow.DataView.Table.Columns.Contains(kolom) Then Return ""
                                    Return Convert.ToString(lookupRow(kolom))
                                End Function

                    Dim hargaBase As Decimal = 0D
                    Decimal.TryParse(ambil("hb"), hargaBase)
                    ' A new item resets quantity and conversion to 1 and all discounts to zero,
                    ' discarding values left on the line by a previous item.
                    GridView1.SetRowCellValue(e.RowHandle, CLQty, 1D)
                    GridView1.SetRowCellValue(e.RowHandle, CLHargaSatuan, hargaBase)
                    GridView1.SetRowCellValue(e.RowHandle, CLSatuan, ambil("satuan"))
                    GridView1.SetRowCellValue(e.RowHandle, CLPPN, ambil("ppn"))
                    GridView1.SetRowCellValue(e.RowHandle, CLKonversi, 1D)
                    GridView1.SetRowCellValue(e.RowHandle, CLDisk1, 0D)
                    GridView1.SetRowCellValue(e.RowHandle, CLDisk2, 0D)
                    GridView1.SetRowCellValue(e.RowHandle, CLDisk3, 0D)
                    GridView1.SetRowCellValue(e.RowHandle, CLPotongan, 0D)

                    ' The item master supplies the tax flag and the three account codes, and the
                    ' unit with conversion 1 replaces the lookup's default unit.
                    Try
                        bukaDB()
                        ' Values from msbarang overwrite the lookup's tax flag. When the item is
                        ' not found, the lookup's values remain.
                        Using cmd As New MySqlCommand("select kodeakunpenjualan, kodeakunpersediaan, kodeakunhpp, ppn from msbarang where kodebarang = @kodebarang", sqlConnection)
                            cmd.Parameters.AddWithValue("@kodebarang", value1)
                            Using dr As MySqlDataReader = cmd.ExecuteReader()
                                If dr.Read() Then
                                    GridView1.SetRowCellValue(e.RowHandle, CLKodeAkunHPP, dr("kodeakunhpp"))
                                    GridView1.SetRowCellValue(e.RowHandle, CLKodeAkunPenjualan, dr("kodeakunpenjualan"))
                                    GridView1.SetRowCellValue(e.RowHandle, CLKodeAkunPersediaan, dr("kodeakunpersediaan"))
                                    GridView1.SetRowCellValue(e.RowHandle, CLPPN, dr("ppn"))
                                End If
                            End Using
                        End Using
                        ' The unit whose conversion is 1 matches the conversion of 1 set above.
                        ' Without such a row, the lookup's unit stays.
                        Using cmdSatuan As New MySqlCommand("select satuan from msbarangkonversi where kodebarang = @kode and konversi = 1 limit 1", sqlConnection)
                            cmdSatuan.Parameters.AddWithValue("@kode", value1)
                            Dim objSatuan = cmdSatuan.ExecuteScalar()
                            If objSatuan IsNot Nothing AndAlso Not IsDBNull(objSatuan) AndAlso objSatuan.ToString() <> "" Then
                                GridView1.SetRowCellValue(e.RowHandle, CLSatuan, objSatuan.ToString())
                            End If
                        End Using

                        Dim defaultLokasi As String = Convert.ToString(GridView1.GetRowCellValue(e.RowHandle, CLLokasi))
                        ' A line without a location gets the default location.
                        If String.IsNullOrEmpty(defaultLokasi) Then
                            TutupDB()
                            defaultLokasi = GetDefaultLokasiKode()
                            If Not String.IsNullOrEmpty(defaultLokasi) Then GridView1.SetRowCellValue(e.RowHandle, CLLokasi, defaultLokasi)
                        End If
                    Catch ex As Exception
                        ' A failure here is reported, but the handler carries on, so the line is
                        ' still recalculated with whatever values were set.
                        PopupHelper.Show(ex.Message)
                    Finally
                        Try
                            TutupDB()
                        Catch
                        End Try
                    End Try
                    AturPosisiKolomQty()
                Finally
                    isInternalChange = False
                End Try
                ' With the guard off again, the line and then the sold-goods view are refreshed
                ' once. The handler then returns so the shared recalculation below does not run a
                ' second time.
                KalkulasiDetail(e.RowHandle)
                UpdateBarangTerjual()
                Return
            End If

            ' A unit pick loads its conversion factor and purchase price; a unit without a
            ' conversion row removes the line.
            If e.Column Is CLSatuan Then
                Try
                    bukaDB()
                    ' The conversion row for the line's item and this unit supplies both the
                    ' factor and the price for that unit. The guard keeps these two writes from
                    ' re-entering the handler.
                    Using cmd As New MySqlCommand("select konversi, hbkonversi from msbarangkonversi where kodebarang = @kodebarang and satuan = @satuan limit 1", sqlConnection)
                        cmd.Parameters.AddWithValue("@kodebarang", Convert.ToString(GridView1.GetRowCellValue(e.RowHandle, "KodeBarang")))
                        cmd.Parameters.AddWithValue("@satuan", value1)
                        Using dr As MySqlDataReader = cmd.ExecuteReader()
                            If dr.Read() Then
                                isInternalChange = True
                                Try
                                    GridView1.SetRowCellValue(e.RowHandle, CLKonversi, dr("konversi"))
                                    GridView1.SetRowCellValue(e.RowHandle, CLHargaSatuan, dr("hbkonversi"))
                                Finally
                                    isInternalChange = False
                                End Try
                            Else
                                ' The reader is closed before the row is deleted. Exit Sub skips
                                ' the recalculation because the line no longer exists, and the
                                ' Finally still closes the connection.
                                dr.Close()
                                PopupHelper.Show("Konversi tidak ada!")
                                GridView1.DeleteRow(e.RowHandle)
                                Exit Sub
                            End If
                        End Using
                    End Using
                Catch ex As Exception
                    PopupHelper.Show(ex.Message)
                    Exit Sub
                Finally
                    Try
                        TutupDB()
                    Catch
                    End Try
                End Try
            End If

            ' A successful unit change falls through to here carrying the new conversion and
            ' price. Each listed column triggers KalkulasiDetail on the edited row, and RowUpdated
            ' refreshes the order totals once the row is committed.
            If e.Column Is CLSatuan OrElse e.Column Is CLQty OrElse e.Column Is CLHargaSatuan OrElse
               e.Column Is CLDisk1 OrElse e.Column Is CLDisk2 OrElse e.Column Is CLDisk3 OrElse
               e.Column Is CLPotongan OrElse e.Column Is CLPPN Then
                KalkulasiDetail(e.RowHandle)
            End If
        Catch ex As Exception
            ' The guard is cleared on any error so one failure does not silence later edits.
            isInternalChange = False
            PopupHelper.Show(ex.Message)
        End Try
    End Sub

    Private Sub RepositoryItemButtonEdit3_Click(sender As Object, e As EventArgs) Handles RepositoryItemButtonEdit3.Click
        ' A negative handle means no data row is focused, so there is nothing to delete. The
        ' question names the item before anything is removed.
        If GridView1.FocusedRowHandle < 0 Then Exit Sub
        If PopupHelper.Show("Yakin Hapus " & GridView1.GetRowCellDisplayText(GridView1.FocusedRowHandle, CLNamaBarang) & " ?", "Hapus", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            GridView1.DeleteSelectedRows()
        End If
    End Sub

    Private Sub GridView1_RowDeleted(sender As Object, e As DevExpress.Data.RowDeletedEventArgs) Handles GridView1.RowDeleted
        ' Deleting or committing a row refreshes the order totals and the sold-goods view, except
        ' during loading or the form's own changes.
        If isInternalChange OrElse loadingData Then Return
        KalkulasiTotal()
        UpdateBarangTerjual()
    End Sub

    Private Sub GridView1_RowUpdated(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowObjectEventArgs) Handles GridView1.RowUpdated
        If isInternalChange OrElse loadingData Then Return
        KalkulasiTotal()
        UpdateBarangTerjual()
    End Sub

    ''' <summary>
    ''' Changing the header cut or the other cost recalculates totals immediately.
    ''' </summary>
    Private Sub txtpotongan_EditValueChanged(sender As Object, e As EventArgs) Handles txtpotongan.EditValueChanged
        KalkulasiTotal()
    End Sub

    Private Sub txtbiayalain_EditValueChanged(sender As Object, e As EventArgs) Handles txtbiayalain.EditValueChanged
        KalkulasiTotal()
    End Sub

    ''' <summary>
    ''' New lines start at quantity 1 and conversion 1 with no discounts, at the default location.
    ''' </summary>
    Private Sub GridView1_InitNewRow(sender As Object, e As DevExpress.XtraGrid.Views.Grid.InitNewRowEventArgs) Handles GridView1.InitNewRow
        ' The previous guard value is restored rather than set to false, so a row created during
        ' another guarded change leaves that guard in place.
        Dim sebelumnya As Boolean = isInternalChange
        isInternalChange = True
        Try
            GridView1.SetRowCellValue(e.RowHandle, CLQty, 1D)
            GridView1.SetRowCellValue(e.RowHandle, CLKonversi, 1D)
            GridView1.SetRowCellValue(e.RowHandle, CLDisk1, 0D)
            GridView1.SetRowCellValue(e.RowHandle, CLDisk2, 0D)
            GridView1.SetRowCellValue(e.RowHandle, CLDisk3, 0D)
            GridView1.SetRowCellValue(e.RowHandle, CLPotongan, 0D)
            ' No default location is looked up while loading.
            If Not loadingData Then
                Dim defaultLokasi As String = GetDefaultLokasiKode()
                If Not String.IsNullOrEmpty(defaultLokasi) Then GridView1.SetRowCellValue(e.RowHandle, CLLokasi, defaultLokasi)
            End If
        Finally
            isInternalChange = sebelumnya
        End Try
    End Sub

    ''' <summary>
    ''' Every row shares one unit editor, so its list is rebound to the focused item each time it
    ''' opens.
    ''' </summary>
    Private Sub GridView1_ShownEditor(sender As Object, e As EventArgs) Handles GridView1.ShownEditor
        ' Only the unit column needs this. GetSatuan receives the focused line's item code, and
        ' the columns are regenerated for the new source.
        If GridView1.FocusedColumn IsNot CLSatuan Then Return
        Dim editor As LookUpEdit = TryCast(GridView1.ActiveEditor, LookUpEdit)
        If editor Is Nothing OrElse editor.Properties Is Nothing Then Return
        editor.Properties.DataSource = GetSatuan(Convert.ToString(GridView1.GetFocusedRowCellValue("KodeBarang")))
        editor.Properties.PopulateColumns()
    End Sub

    Private Sub GridView1_FocusedRowChanged(sender As Object, e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles GridView1.FocusedRowChanged
        ' Focus changes during loading are ignored.
        If loadingData Then Return
        UpdateBarangTerjual()
    End Sub

    ''' <summary>
    ''' Page Down starts a new line with the cursor in the barcode cell.
    ''' </summary>
    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        ' Keys.Next is the Page Down key. Marking it handled stops the grid from also paging.
        If e.KeyCode = Keys.Next Then
            FokusBarcodeBarisBaru()
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Delete outside a cell editor removes the focused line after the same question as the
    ''' delete button.
    ''' </summary>
    Private Sub GridControl1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridControl1.KeyDown
        ' Inside an open editor, Delete edits text, so only a grid with no open editor treats it
        ' as removing the line.
        If e.KeyCode = Keys.Delete AndAlso Not GridView1.IsEditing Then
            RepositoryItemButtonEdit3_Click(sender, EventArgs.Empty)
            e.Handled = True
        End If
    End Sub

    Private Sub SimpleButton3_Click(sender As Object, e As EventArgs) Handles SimpleButton3.Click
        ' Printing needs an order code. The print form receives the code, then is shown and
        ' focused.
        If String.IsNullOrWhiteSpace(txtkodepo.Text) Then Exit Sub
        FCETAKBUKTIORDERPEMBELIAN.KodePoCetak = txtkodepo.Text
        FCETAKBUKTIORDERPEMBELIAN.Show()
        FCETAKBUKTIORDERPEMBELIAN.Focus()
    End Sub

    ''' <summary>
    ''' Column names of a table in the active database, compared without case. An absent table
    ''' gives an empty set.
    ''' </summary>
    Private Function GetExistingColumns(tableName As String, tx As MySqlTransaction) As HashSet(Of String)
        Dim kolom As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
        ' DATABASE() limits the lookup to the connection's current schema. The query runs on the
        ' given transaction, which may be Nothing.
        Using cmd As New MySqlCommand("SELECT column_name FROM information_schema.columns WHERE table_schema = DATABASE() AND table_name = @tbl", sqlConnection, tx)
            cmd.Parameters.AddWithValue("@tbl", tableName)
            Using dr As MySqlDataReader = cmd.ExecuteReader()
                While dr.Read()
                    kolom.Add(Convert.ToString(dr(0)))
                End While
            End Using
        End Using
        Return kolom
    End Function

    ''' <summary>
    ''' The row's value of a column, or the default when the column is missing or NULL.
    ''' </summary>
    Private Function GetDataRowValue(row As DataRow, columnName As String, defaultValue As Object) As Object
        ' Returns defaultValue for a null row, a missing column or a DBNull value.
        If row Is Nothing OrElse Not row.Table.Columns.Contains(columnName) Then Return defaultValue
        If IsDBNull(row(columnName)) Then Return defaultValue
        Return row(columnName)
    End Function

    ''' <summary>
    ''' Header values by column name; the save writes only those the table has.
    ''' </summary>
    Private Function BuildValueMap(keyColumn As String, kode As String, kodeSupplier As String, biayaLain As Decimal,
                                   subtotal As Decimal, dpp As Decimal, pajak As Decimal, grandTotal As Decimal) As Dictionary(Of String, Object)
        ' Case-insensitive keys let the caller match table columns regardless of case.
        Dim map As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        map(keyColumn) = kode
        map("kodesupplier") = kodeSupplier
        map("kodeasli") = txtnoasli.Text
        map("tanggalfaktur") = dttanggal.Value
        ' The due date is stored without its time of day, while the edit time below is set on
        ' every save.
        map("tanggaljatuhtempo") = dtjatuhtempo.Value.Date
        map("biaya") = biayaLain
        ' potongan is stored as typed, while biaya holds the net value the caller computed.
        map("potongan") = Koneksi.ToDecimalSafe(txtpotongan.Text)
        map("subtotal") = subtotal
        map("dpp") = dpp
        map("pajak") = pajak
        map("netto") = grandTotal
        ' netto and total both get the grand total, so whichever column the table has receives it.
        map("total") = grandTotal
        map("metodeppn") = NormalizeMetodePpn(Koneksi.metodeppn, Koneksi.dasarppn)
        map("persenppn") = GetDasarPpnPersen()
        map("kodeakunbiaya") = kodeakunbiaya
        map("kodeakunpajak") = kodeakunppn
        map("kodeakuntotal") = kodeakuntotal
        map("keterangan") = txtketerangan.Text
        map("tanggaledit") = Date.Now
        ' An order opened for editing keeps its creation date.
        If statusorderpembelian <> "EDIT" Then map("tanggalcreated") = Date.Now
        Return map
    End Function

    ''' <summary>
    ''' Adds the PPN method and rate to the order header and the cost columns to its lines where
    ''' the active database lacks them, as EnsurePembelianPpnColumns does for trpiheader.
    ''' </summary>
    Private Sub EnsureOrderPembelianPpnHppColumns(Optional ByVal tx As MySqlTransaction = Nothing)
        ' Each column is added only when its table exists, shown by a non-empty column set, and
        ' still lacks it. Repeated saves therefore leave the schema unchanged.
        Dim headerColumns = GetExistingColumns("trpoheader", tx)
        If headerColumns.Count > 0 AndAlso Not headerColumns.Contains("metodeppn") Then
            Using cmd As New MySqlCommand("ALTER TABLE trpoheader ADD COLUMN metodeppn VARCHAR(20) NULL", sqlConnection, tx)
                cmd.ExecuteNonQuery()
            End Using
        End If
        If headerColumns.Count > 0 AndAlso Not headerColumns.Contains("persenppn") Then
            Using cmd As New MySqlCommand("ALTER TABLE trpoheader ADD COLUMN persenppn DECIMAL(18,2) NULL DEFAULT 0", sqlConnection, tx)
                cmd.ExecuteNonQuery()
            End Using
        End If
        Dim detailColumns = GetExistingColumns("trpodetail", tx)
        If detailColumns.Count > 0 AndAlso Not detailColumns.Contains("hbterakhir") Then
            Using cmd As New MySqlCommand("ALTER TABLE trpodetail ADD COLUMN hbterakhir DECIMAL(18,2) NULL DEFAULT 0", sqlConnection, tx)
                cmd.ExecuteNonQuery()
            End Using
        End If
        If detailColumns.Count > 0 AndAlso Not detailColumns.Contains("hpp") Then
            Using cmd As New MySqlCommand("ALTER TABLE trpodetail ADD COLUMN hpp DECIMAL(18,2) NULL DEFAULT 0", sqlConnection, tx)
                cmd.ExecuteNonQuery()
            End Using
        End If
    End Sub

    Private Sub RefreshOrderPembelianListIfOpen()
        ' Asks AccessControlHelper to refresh an open FLISTORDERPEMBELIAN form.
        AccessControlHelper.RefreshOpenFormDataRecord(GetType(FLISTORDERPEMBELIAN))
    End Sub

    ''' <summary>
    ''' One requested line handed over by the stock tracking screen's "BUAT PO".
    ''' </summary>
    Public Class TrackingPoItem
        Public Property KodeBarang As String
        Public Property Qty As Decimal
        Public Property Satuan As String
    End Class

    ''' <summary>
    ''' Fills a new order with the supplier and the requested lines once the form is shown (Load
    ''' has then prepared the lookups and the code). Each line goes through the same cell handlers
    ''' as typing: item, unit, then quantity.
    ''' </summary>
    Public Sub QueueDraftFromTracking(kodeSupplier As String, items As List(Of TrackingPoItem))
        ' Each line sets CLNamaBarang, then CLSatuan, then CLQty. The item pick resets quantity to
        ' 1 and the unit pick loads the price, so the requested quantity must be written last to
        ' survive.
        Dim isiDraft As Action =
            Sub()
                ' The supplier is set before any line, as when typing an order by hand.
                If Not String.IsNullOrWhiteSpace(kodeSupplier) Then lookupsupplier.EditValue = kodeSupplier
                If items Is Nothing Then Exit Sub
                For Each item As TrackingPoItem In items
                    ' Items without a code are skipped. A zero or negative quantity keeps the 1
                    ' set by the item pick, and a blank unit keeps the unit the item pick chose.
                    If item Is Nothing OrElse String.IsNullOrWhiteSpace(item.KodeBarang) Then Continue For
                    GridView1.AddNewRow()
                    ' AddNewRow focuses the new row, so its handle is read from FocusedRowHandle.
                    Dim rowHandle As Integer = GridView1.FocusedRowHandle
                    GridView1.SetRowCellValue(rowHandle, CLNamaBarang, item.KodeBarang)
                    If Not String.IsNullOrWhiteSpace(item.Satuan) Then GridView1.SetRowCellValue(rowHandle, CLSatuan, item.Satuan)
                    ' The handle is checked again because an unknown unit makes the unit handler
                    ' delete the row.
                    If GridView1.IsValidRowHandle(rowHandle) AndAlso item.Qty > 0D Then GridView1.SetRowCellValue(rowHandle, CLQty, item.Qty)
                    ' Commits the current row before the next item is added.
                    GridView1.UpdateCurrentRow()
                Next
                KalkulasiTotal()
            End Sub

        ' A visible form is filled at once. Otherwise a one-time Shown handler removes itself and
        ' then runs the fill, so showing the form again does not add the lines twice.
        If Me.Visible Then
            isiDraft()
        Else
            Dim onShown As EventHandler = Nothing
            onShown = Sub(s, e)
                          RemoveHandler Me.Shown, onShown
                          isiDraft()
                      End Sub
            AddHandler Me.Shown, onShown
        End If
    End Sub

End Class
