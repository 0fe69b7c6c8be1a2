' Handles edits on the sales-return detail grid. Scanning a barcode or choosing an item fills the
' line from the lookup data and from the msbarang and msbarangkonversi tables. Changing the unit
' fetches a new conversion factor and price. Row edits, deletions and the header cost fields
' recompute the totals. The shared isInternalChange flag marks writes made by the handlers
' themselves, so those writes do not start the lookups again. Each database step opens with bukaDB
' and closes with TutupDB inside a Finally, and errors are shown through PopupHelper.
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports System.ComponentModel
Imports MySql.Data.MySqlClient
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.Data


Partial Public Class FReturPenjualanEdit
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' The handler checks each column name in turn on one pass. Writes made while isInternalChange
    ''' is set return at once, which stops the handler's own SetRowCellValue calls from recursing.
    ''' Any exception that escapes the inner blocks reaches the outer Catch, which shows the message
    ''' and closes the connection.
    ''' </summary>
    Private Sub GridView1_CellValueChanged(sender As System.Object, e As DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs) Handles GridView1.CellValueChanged
        Try
            If isInternalChange Then Exit Sub
            Dim inputValue As String = Convert.ToString(e.Value)

            ' A barcode edit is passed to IsiBarangDariBarcode. On success, focus moves on to a
            ' new row's barcode cell. On failure, the cell is blanked under the flag, so this
            ' handler ignores that write, and the editor is reopened on the barcode column. Both
            ' paths return here, so no later branch ever sees a barcode edit.
            If e.Column.Name = "CLBarcode" Then
                Dim barcode As String = Nothing
                barcode = Convert.ToString(e.Value).Trim()
                ' A blank or whitespace-only barcode does nothing and leaves the cell as it is.
                If String.IsNullOrWhiteSpace(barcode) Then Exit Sub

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

                Exit Sub
            End If

            ' Choosing an item resolves its code in up to four steps, each tried only while the
            ' code is still blank: the lookup key, a table search on the typed text, a table
            ' search on the row's current name or code, and finally the row's existing KodeBarang.
            If e.Column.Name = "CLNamaBarang" Then
                If isInternalChange Then Exit Sub
                isInternalChange = True
                Try
                    Try
                        ' When the grid passes an empty value, the text still held by the open
                        ' LookUpEdit is used instead. This keeps a selection the editor has not
                        ' yet committed.
                        If String.IsNullOrWhiteSpace(inputValue) Then
                            Dim activeEditor As DevExpress.XtraEditors.LookUpEdit = TryCast(GridView1.ActiveEditor, DevExpress.XtraEditors.LookUpEdit)
                            If activeEditor IsNot Nothing AndAlso activeEditor.EditValue IsNot Nothing Then
                                inputValue = Convert.ToString(activeEditor.EditValue)
                            End If
                        End If

                        If String.IsNullOrWhiteSpace(inputValue) Then Exit Sub
                        bukaDB()
                        sqlCommand.Connection = sqlConnection
                        Dim selectedRow As System.Data.DataRowView = Nothing
                        Dim lookupValue As String = inputValue
                        Dim selectedKodeBarang As String = ""
                        Dim selectedHJ As Decimal = 0D
                        Dim selectedSatuan As String = ""
                        Dim selectedPPN As String = ""

                        ' GetDataSourceRowByKeyValue finds a row only when inputValue equals a key
                        ' of the lookup. Otherwise selectedRow stays Nothing and the table search
                        ' below runs.
                        Dim repo = TryCast(CLNamaBarang.ColumnEdit, RepositoryItemLookUpEdit)
                        If repo IsNot Nothing Then
                            selectedRow = TryCast(repo.GetDataSourceRowByKeyValue(inputValue), System.Data.DataRowView)
                        End If

                        If selectedRow Is Nothing AndAlso repo IsNot Nothing Then
                            Dim dt As DataTable = TryCast(repo.DataSource, DataTable)
                            If dt IsNot Nothing Then
                                ' ResolveReturLookupRow receives the table, the typed text and the
                                ' edited row handle. The row it returns supplies the key, code,
                                ' price, unit and PPN. Its location is written to the focused row
                                ' straight away.
                                Dim matchRow = ResolveReturLookupRow(dt, inputValue, e.RowHandle)

                                If matchRow IsNot Nothing Then
                                    lookupValue = Convert.ToString(matchRow("lookupkey"))
                                    selectedKodeBarang = Convert.ToString(matchRow("kodebarang"))
                                    Decimal.TryParse(Convert.ToString(matchRow("hj")), selectedHJ)
                                    selectedSatuan = Convert.ToString(matchRow("satuan"))
                                    selectedPPN = Convert.ToString(matchRow("ppn"))
                                    GridView1.SetFocusedRowCellValue(CLLokasi, Convert.ToString(matchRow("kodelokasi")))
                                End If
                            End If
                        End If

                        ' A direct key hit reads the same six fields through GetLookupValue. The
                        ' table search above only runs when there was no key hit, so the two never
                        ' both apply.
                        If selectedRow IsNot Nothing Then
                            lookupValue = GetLookupValue(selectedRow, "lookupkey")
                            selectedKodeBarang = GetLookupValue(selectedRow, "kodebarang")
                            Decimal.TryParse(GetLookupValue(selectedRow, "hj"), selectedHJ)
                            selectedSatuan = GetLookupValue(selectedRow, "satuan")
                            selectedPPN = GetLookupValue(selectedRow, "ppn")
                            GridView1.SetFocusedRowCellValue(CLLokasi, GetLookupValue(selectedRow, "kodelokasi"))
                        End If

                        ' Second fallback: the search is repeated with the row's current name
                        ' cell. If that cell is blank, the row's KodeBarang is used instead, so a
                        ' line that already holds an item can be re-resolved.
                        If String.IsNullOrWhiteSpace(selectedKodeBarang) AndAlso repo IsNot Nothing Then
                            Dim dt As DataTable = TryCast(repo.DataSource, DataTable)
                            If dt IsNot Nothing Then
                                Dim focusedNama As String = Convert.ToString(GridView1.GetFocusedRowCellValue(CLNamaBarang))
                                If String.IsNullOrWhiteSpace(focusedNama) Then
                                    focusedNama = Convert.ToString(GridView1.GetFocusedRowCellValue("KodeBarang"))
                                End If

                                Dim matchRow = ResolveReturLookupRow(dt, focusedNama, GridView1.FocusedRowHandle)
                                If matchRow IsNot Nothing Then
                                    lookupValue = Convert.ToString(matchRow("lookupkey"))
                                    selectedKodeBarang = Convert.ToString(matchRow("kodebarang"))
                                    Decimal.TryParse(Convert.ToString(matchRow("hj")), selectedHJ)
                                    selectedSatuan = Convert.ToString(matchRow("satuan"))
                                    selectedPPN = Convert.ToString(matchRow("ppn"))
                                    GridView1.SetFocusedRowCellValue(CLLokasi, Convert.ToString(matchRow("kodelokasi")))
                                End If
                            End If
                        End If

                        ' Last resort keeps the code already on the row. If that is also blank,
                        ' the handler exits without touching the line, and the Finally blocks
                        ' still close the connection and clear the flag.
                        If String.IsNullOrWhiteSpace(selectedKodeBarang) Then
                            selectedKodeBarang = Convert.ToString(GridView1.GetFocusedRowCellValue("KodeBarang"))
                        End If

                        If String.IsNullOrWhiteSpace(lookupValue) Then
                            lookupValue = inputValue
                        End If

                        If String.IsNullOrWhiteSpace(selectedKodeBarang) Then Exit Sub

                        ' The name column is written with the item code, not its name. With
                        ' quantity 1 the total starts equal to the unit price, so hj 12500 gives a
                        ' total of 12500. All three discounts and the cut are reset to 0 before
                        ' KalkulasiDetail recomputes the row.
                        GridView1.SetFocusedRowCellValue(CLNamaBarang, selectedKodeBarang)
                        GridView1.SetFocusedRowCellValue("KodeBarang", selectedKodeBarang)
                        GridView1.SetFocusedRowCellValue(CLQty, 1)
                        GridView1.SetFocusedRowCellValue(CLHargaSatuan, selectedHJ)
                        GridView1.SetFocusedRowCellValue(CLHargaTotal, selectedHJ)
                        GridView1.SetFocusedRowCellValue("Satuan", selectedSatuan)
                        GridView1.SetFocusedRowCellValue(CLPPN, selectedPPN)
                        GridView1.SetFocusedRowCellValue(CLDisk1, 0)
                        GridView1.SetFocusedRowCellValue(CLDisk2, 0)
                        GridView1.SetFocusedRowCellValue(CLDisk3, 0)
                        GridView1.SetFocusedRowCellValue(CLPotongan, 0)

                        KalkulasiDetail(e.RowHandle)


                        ' Account codes come from msbarang. The loop also writes PPN again, so the
                        ' table's value replaces the one taken from the lookup. When no row
                        ' matches, the lookup values stay. The reader is closed before the next
                        ' command runs, because a MySQL connection allows only one open reader.
                        sqlCommand.CommandText = "select kodeakunpenjualan as KodeAkunPenjualan, kodeakunpersediaan as KodeAkunPersediaan, kodeakunhpp as KodeAkunHPP, ppn as PPN from msbarang where kodebarang = @kodebarang"
                        sqlCommand.Parameters.Clear()
                        sqlCommand.Parameters.AddWithValue("@kodebarang", selectedKodeBarang)
                        sqlReader = sqlCommand.ExecuteReader
                        If sqlReader.HasRows Then
                            While sqlReader.Read
                                GridView1.SetFocusedRowCellValue(CLKodeAkunHPP, sqlReader.Item("KodeAkunHPP"))
                                GridView1.SetFocusedRowCellValue(CLKodeAkunPenjualan, sqlReader.Item("KodeAkunPenjualan"))
                                GridView1.SetFocusedRowCellValue(CLKodeAkunPersediaan, sqlReader.Item("KodeAkunPersediaan"))
                                GridView1.SetFocusedRowCellValue(CLPPN, sqlReader.Item("PPN"))
                            End While
                        End If
                        If sqlReader IsNot Nothing AndAlso sqlReader.IsClosed = False Then sqlReader.Close()

                        ' The unit with conversion factor 1 becomes the line's default unit when
                        ' one exists. Otherwise the unit from the lookup row stays.
                        Dim satuanDefault As String = ""
                        Dim cmd As New MySqlCommand("select satuan from msbarangkonversi where kodebarang = @kode and konversi = 1 limit 1", sqlConnection)
                        cmd.Parameters.AddWithValue("@kode", selectedKodeBarang)
                        Dim hasil = cmd.ExecuteScalar()

                        If hasil IsNot Nothing AndAlso Not IsDBNull(hasil) Then
                            satuanDefault = hasil.ToString()
                        End If
                        If satuanDefault <> "" Then
                            GridView1.SetFocusedRowCellValue("Satuan", satuanDefault)
                        End If
                        ' The Satuan branch below is skipped while the flag is set, so the line's
                        ' konversi is filled here for the unit it now has.
                        cmd.CommandText = "select konversi from msbarangkonversi where kodebarang = @kode and satuan = @satuan limit 1"
                        ' The reused command still carries @kode. If the item has no row for this
                        ' unit, ExecuteScalar returns Nothing, and that is what CLKonversi
                        ' receives.
                        cmd.Parameters.AddWithValue("@satuan", Convert.ToString(GridView1.GetFocusedRowCellValue("Satuan")))
                        GridView1.SetFocusedRowCellValue(CLKonversi, cmd.ExecuteScalar())

                        ' AturPosisiKolomQty runs only after every cell of the line has been
                        ' filled.
                        AturPosisiKolomQty()
                    Catch ex As Exception
                        ' Errors are shown but not rethrown. The inner Finally closes the
                        ' connection and swallows any close error, and the outer Finally always
                        ' clears the flag, even on the Exit Sub paths.
                        PopupHelper.Show(ex.Message)
                    Finally
                        Try
                            TutupDB()
                        Catch
                        End Try
                    End Try
                Finally
                    isInternalChange = False
                End Try
            End If

            ' A unit change looks up the factor and per-unit price for the row's item in the new
            ' unit. Both cells are written under the flag, so writing CLHargaSatuan does not
            ' re-enter this handler.
            If e.Column.Name = "CLSatuan" Then
                Try
                    bukaDB()
                    sqlCommand.Connection = sqlConnection
                    sqlCommand.CommandType = CommandType.Text
                    sqlCommand.CommandText = "select konversi as konversi,hjkonversi as hj from msbarangkonversi where kodebarang = @kodebarang and satuan = @satuan limit 1"
                    sqlCommand.Parameters.Clear()
                    sqlCommand.Parameters.AddWithValue("@kodebarang", Convert.ToString(GridView1.GetFocusedRowCellValue("KodeBarang")))
                    sqlCommand.Parameters.AddWithValue("@satuan", Convert.ToString(GridView1.GetFocusedRowCellValue("Satuan")))
                    sqlReader = sqlCommand.ExecuteReader

                    If sqlReader.HasRows Then
                        While sqlReader.Read
                            isInternalChange = True
                            Try
                                GridView1.SetFocusedRowCellValue(CLKonversi, sqlReader.Item("konversi"))
                                GridView1.SetFocusedRowCellValue(CLHargaSatuan, sqlReader.Item("hj")) ' <- langsung set harga baru
                            Finally
                                isInternalChange = False
                            End Try
                        End While
                    Else
                        ' With no conversion row for this item and unit, the message is shown and
                        ' the selected rows are deleted. The handler then exits before the row
                        ' recalculation below.
                        PopupHelper.Show("Konversi tidak ada!")
                        GridView1.DeleteSelectedRows()
                        Exit Sub
                    End If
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

            ' After the name or unit branch, the row is recomputed when IsKalkulasiDetailColumn
            ' accepts the edited column. The unit branch reaches this point only when a conversion
            ' was found.
            If IsKalkulasiDetailColumn(e.Column) Then
                KalkulasiDetail(e.RowHandle)
            End If

            If e.Column.Name = "CLBarcode" Then
                If sqlConnection.State = ConnectionState.Open Then
                    sqlConnection.Close()
                End If
                Try
                    bukaDB()
                    sqlCommand.Connection = sqlConnection
                    sqlCommand.CommandType = CommandType.Text
                    sqlCommand.CommandText = "select kodebarang from vwbarang where barcode = @barcode"
                    sqlCommand.Parameters.Clear()
                    sqlCommand.Parameters.AddWithValue("@barcode", Convert.ToString(GridView1.GetFocusedRowCellValue("Barcode")))
                    sqlReader = sqlCommand.ExecuteReader
                    If sqlReader.HasRows Then
                        While sqlReader.Read()
                            isInternalChange = True
                            Try
                                Dim kodeBarang As String = Convert.ToString(sqlReader.Item("kodebarang"))
                                Dim lookupValue As String = kodeBarang
                                Dim repoKode = TryCast(CLNamaBarang.ColumnEdit, RepositoryItemLookUpEdit)
                                If repoKode IsNot Nothing Then
                                    Dim dt As DataTable = TryCast(repoKode.DataSource, DataTable)
                                    If dt IsNot Nothing Then
                                        Dim matchRows As DataRow() = dt.Select("kodebarang = '" & kodeBarang.Replace("'", "''") & "'")
                                        If matchRows IsNot Nothing AndAlso matchRows.Length > 0 Then
                                            lookupValue = Convert.ToString(matchRows(0)("lookupkey"))
                                        End If
                                    End If
                                End If
                                GridView1.SetFocusedRowCellValue("KodeBarang", kodeBarang)
                                GridView1.SetFocusedRowCellValue(CLNamaBarang, kodeBarang)
                            Finally
                                isInternalChange = False
                            End Try
                        End While
                    Else
                        PopupHelper.Show("Barang tidak ada!")
                        GridView1.DeleteSelectedRows()
                        Exit Sub
                    End If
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
        Catch ex As Exception
            PopupHelper.Show(ex.Message)
            TutupDB()
        End Try
    End Sub

    ''' <summary>
    ''' The delete button asks Yes/No and shows the focused item's NamaBarang. Only Yes deletes the
    ''' selected rows, and that deletion then triggers RowDeleted.
    ''' </summary>
    Private Sub RepositoryItemButtonEdit3_Click(sender As Object, e As EventArgs) Handles RepositoryItemButtonEdit3.Click
        Dim result = PopupHelper.Show("Yakin Hapus " + Convert.ToString(GridView1.GetFocusedRowCellValue("NamaBarang")) + " ?",
                                      "Hapus", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If result = System.Windows.Forms.DialogResult.Yes Then
            GridView1.DeleteSelectedRows()
        End If
    End Sub

    ''' <summary>
    ''' Deleting a row recomputes the header totals and calls UpdateBarangTerjual, except when the
    ''' deletion happens during an internal change.
    ''' </summary>
    Private Sub GridView1_RowDeleted(sender As Object, e As RowDeletedEventArgs) Handles GridView1.RowDeleted
        If isInternalChange Then Exit Sub
        KalkulasiTotal()
        UpdateBarangTerjual()
    End Sub

    ''' <summary>
    ''' Committing a row edit refreshes the same totals and UpdateBarangTerjual as a deletion, under
    ''' the same flag check.
    ''' </summary>
    Private Sub GridView1_RowUpdated(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowObjectEventArgs) Handles GridView1.RowUpdated
        If isInternalChange Then Exit Sub
        KalkulasiTotal()
        UpdateBarangTerjual()
    End Sub

    ''' <summary>
    ''' The header cut feeds KalkulasiTotal directly. No line is recalculated.
    ''' </summary>
    Private Sub txtpotongan_EditValueChanged(sender As Object, e As EventArgs) Handles txtpotongan.EditValueChanged
        KalkulasiTotal()
    End Sub

    ''' <summary>
    ''' Other costs likewise change only the header totals.
    ''' </summary>
    Private Sub txtbiayalain_EditValueChanged(sender As Object, e As EventArgs) Handles txtbiayalain.EditValueChanged
        KalkulasiTotal()
    End Sub

    ''' <summary>
    ''' New rows start with quantity 1 and zero discounts and cut. The location is filled only when
    ''' GetDefaultLokasiKode returns a non-empty code; otherwise the cell stays as the grid created
    ''' it.
    ''' </summary>
    Private Sub GridView1_InitNewRow(sender As Object, e As DevExpress.XtraGrid.Views.Grid.InitNewRowEventArgs) Handles GridView1.InitNewRow
        GridView1.SetRowCellValue(e.RowHandle, CLQty, 1)
        GridView1.SetRowCellValue(e.RowHandle, CLDisk1, 0)
        GridView1.SetRowCellValue(e.RowHandle, CLDisk2, 0)
        GridView1.SetRowCellValue(e.RowHandle, CLDisk3, 0)
        GridView1.SetRowCellValue(e.RowHandle, CLPotongan, 0)

        Dim lokasiKode As String = GetDefaultLokasiKode()
        If Not String.IsNullOrEmpty(lokasiKode) Then
            GridView1.SetRowCellValue(e.RowHandle, CLLokasi, lokasiKode)
        End If
    End Sub

    ''' <summary>
    ''' Each time the unit editor opens, its list is rebuilt from GetSatuan for the focused row's
    ''' item code, so each row offers only the units of its own item. PopulateColumns regenerates
    ''' the dropdown columns from the new source. Other columns and non-LookUpEdit editors are left
    ''' untouched.
    ''' </summary>
    Private Sub GridView1_ShownEditor(sender As Object, e As EventArgs) Handles GridView1.ShownEditor
        Dim view = TryCast(sender, GridView)
        If view Is Nothing OrElse view.FocusedColumn IsNot CLSatuan Then Return

        Dim kodeBarang As String = Convert.ToString(view.GetFocusedRowCellValue("KodeBarang"))
        Dim editor = TryCast(view.ActiveEditor, DevExpress.XtraEditors.LookUpEdit)
        If editor Is Nothing Then Return

        Dim repo = editor.Properties
        If repo Is Nothing Then Return

        repo.DataSource = GetSatuan(kodeBarang)
        repo.PopulateColumns()
    End Sub

    ''' <summary>
    ''' Moving between rows refreshes UpdateBarangTerjual, except while loadingData is set during
    ''' loading.
    ''' </summary>
    Private Sub GridView1_FocusedRowChanged(sender As Object, e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles GridView1.FocusedRowChanged
        If loadingData Then Exit Sub
        UpdateBarangTerjual()
    End Sub

    Private Sub GridView1_MouseMove(sender As Object, e As MouseEventArgs) Handles GridView1.MouseMove
    End Sub

End Class
