' Handles edits in the stock-opname detail grid `viewDetail` and loads its rows from MySQL. A
' barcode, `namabarang` or `satuan` edit looks up `msbarang` or `msbarangkonversi` and fills the
' row's item, unit, price and `totalharga`. It then calls `hitungsub` and usually opens a fresh
' row for the next entry. `isInternalDetailChange` stops the handler's own `SetRowCellValue`
' writes from running the lookups again. `data_record` reads `tropnamedetail` for the code in
' `txtkodepo` and hands the table to `BindDetailTable`. `FilterDetailToLatestBatch` and
' `NormalizeLoadedDetail` trim or repair a loaded detail table using the `id` edit numbers and the
' item master.
Imports MySql.Data.MySqlClient
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraEditors.Repository

Partial Public Class FEDITOPNAME
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' True while the handler writes cells itself, so the `CellValueChanged` events those writes
    ''' raise return at once instead of repeating lookups. The outer `Catch` resets it, so a failure
    ''' mid-edit does not block later edits.
    ''' </summary>
    Private isInternalDetailChange As Boolean

    ''' <summary>
    ''' `Integer.MinValue` is the DevExpress grid's invalid row handle, so events without a real row
    ''' are ignored. Each branch below fills the row, then the shared block at the end recomputes
    ''' `totalharga`.
    ''' </summary>
    Private Sub viewDetail_CellValueChanged(sender As Object, e As CellValueChangedEventArgs)
        If isInternalDetailChange OrElse e.RowHandle = Integer.MinValue Then Return

        Try
            ' The barcode branch matches on either the column name or the field name, so it works
            ' however the column was created.
            If e.Column.Name = "CLBarcode" OrElse e.Column.FieldName = "barcode" Then
                Dim barcodeInput As String = Convert.ToString(e.Value).Trim()
                If String.IsNullOrWhiteSpace(barcodeInput) Then Return

                Try
                    bukaDB()
                    ' Only the first returned row is used. An empty result shows a message and
                    ' leaves the typed barcode in the row as it is.
                    Dim dt As DataTable = AmbilBarcodeKonversi(barcodeInput, "", False)
                    If dt Is Nothing OrElse dt.Rows.Count = 0 Then
                        PopupHelper.Show("Barcode tidak ditemukan di msbarangkonversi: " & barcodeInput)
                        Return
                    End If

                    Dim r = dt.Rows(0)

                    ' Scans every other data row for the same barcode, trimmed and compared
                    ' case-insensitively, so "ab12 " matches "AB12".
                    Dim lastRow = viewDetail.DataRowCount - 1
                    For i As Integer = 0 To lastRow
                        If i = e.RowHandle Then Continue For
                        Dim existing = Convert.ToString(viewDetail.GetRowCellValue(i, "barcode")).Trim()
                        If String.Equals(existing, barcodeInput, StringComparison.OrdinalIgnoreCase) Then

                            Dim dr = XtraMessageBox.Show(
                            "Barcode sudah ada. Tambah Qty pada item tersebut?",
                            "Barcode Duplikat",
                            MessageBoxButtons.YesNo,
                            MessageBoxIcon.Question,
                            MessageBoxDefaultButton.Button1
                        )
                            ' Answering No leaves the loop, and the scanned row is then filled as
                            ' a separate line with the same barcode.
                            If dr <> DialogResult.Yes Then
                                Exit For
                            End If

                            ' Merging adds one unit to the existing line: qty 2 at harga 5000
                            ' becomes qty 3 with `totalharga` 15000.
                            Dim curr As Decimal = ToDecimalSafe(viewDetail.GetRowCellValue(i, "qty"), 0D)
                            Dim pr As Decimal = ToDecimalSafe(viewDetail.GetRowCellValue(i, "harga"), 0D)

                            viewDetail.SetRowCellValue(i, "qty", curr + 1D)
                            viewDetail.SetRowCellValue(i, "totalharga", (curr + 1D) * pr)
                            viewDetail.FocusedRowHandle = i
                            Try
                                ' The row just scanned is removed because its unit now lives on
                                ' the existing line; failures here are ignored.
                                viewDetail.DeleteRow(e.RowHandle)
                            Catch
                            End Try

                            lblitem.Text = viewDetail.DataRowCount
                            hitungsub()

                            ' Opens a blank row with the barcode editor active, so the next scan
                            ' goes straight into it.
                            viewDetail.AddNewRow()
                            If viewDetail.Columns("barcode") IsNot Nothing Then
                                viewDetail.FocusedColumn = viewDetail.Columns("barcode")
                            End If
                            viewDetail.ShowEditor()
                            Return
                        End If
                    Next

                    ' The guard must be set before writing, because writing the `barcode` cell
                    ' would otherwise re-enter this branch.
                    isInternalDetailChange = True
                    Try
                        viewDetail.SetRowCellValue(e.RowHandle, "barcode", barcodeInput)
                        viewDetail.SetRowCellValue(e.RowHandle, "kodebarang", Convert.ToString(r("kodebarang")))
                        viewDetail.SetRowCellValue(e.RowHandle, "namabarang", Convert.ToString(r("namabarang")))
                        viewDetail.SetRowCellValue(e.RowHandle, "qty", 1D)
                        viewDetail.SetRowCellValue(e.RowHandle, "satuan", Convert.ToString(r("satuan")))
                        viewDetail.SetRowCellValue(e.RowHandle, "konversi", CDec(r("konversi")))
                        viewDetail.SetRowCellValue(e.RowHandle, "harga", CDec(r("harga")))
                        viewDetail.SetRowCellValue(e.RowHandle, "kodeakun", Convert.ToString(r("kodeakunpersediaan")))
                        ' `kodelokasi` is only defaulted when empty, so a location already chosen
                        ' on the row is kept.
                        Dim currentLokasi = Convert.ToString(viewDetail.GetRowCellValue(e.RowHandle, "kodelokasi"))
                        If String.IsNullOrWhiteSpace(currentLokasi) Then
                            Dim lokasiKode = GetDefaultLokasiKode()
                            If Not String.IsNullOrWhiteSpace(lokasiKode) Then
                                viewDetail.SetRowCellValue(e.RowHandle, "kodelokasi", lokasiKode)
                            End If
                        End If
                        ' With qty fixed at 1, `totalharga` equals `harga`.
                        viewDetail.SetRowCellValue(e.RowHandle, "totalharga", CDec(r("harga")))
                    Finally
                        isInternalDetailChange = False
                    End Try

                    lblitem.Text = viewDetail.DataRowCount
                    hitungsub()

                    viewDetail.AddNewRow()
                    If viewDetail.Columns("barcode") IsNot Nothing Then
                        viewDetail.FocusedColumn = viewDetail.Columns("barcode")
                    End If
                    viewDetail.ShowEditor()

                Finally
                    ' Runs on every exit from the barcode branch, including the early returns for
                    ' not-found and merged barcodes.
                    Try : TutupDB() : Catch : End Try
                End Try

            ElseIf e.Column.FieldName = "namabarang" Then
                isInternalDetailChange = True

                Dim namaInput As String = Convert.ToString(e.Value)
                ' Starts from the typed text, so unresolved input is still stored as `kodebarang`.
                ' Defaults are an empty unit, price 0 and conversion 1.
                Dim resolvedKode As String = namaInput
                Dim resolvedNama As String = ""
                Dim resolvedAkun As String = ""
                Dim resolvedSatuan As String = ""
                Dim resolvedHarga As Decimal = 0D
                Dim resolvedKonversi As Decimal = 1D

                Try
                    Dim selectedRow As DataRowView = Nothing
                    If repoBarang IsNot Nothing Then
                        ' The editor's value is treated as a key of `repoBarang`'s data source.
                        ' Failures in this block are ignored and the defaults stay.
                        selectedRow = TryCast(repoBarang.GetDataSourceRowByKeyValue(namaInput), DataRowView)
                    End If

                    If selectedRow IsNot Nothing Then
                        resolvedKode = Convert.ToString(selectedRow("kodebarang"))
                        resolvedNama = Convert.ToString(selectedRow("namabarang"))

                        If selectedRow.Row.Table.Columns.Contains("satuan") AndAlso Not IsDBNull(selectedRow("satuan")) Then
                            resolvedSatuan = Convert.ToString(selectedRow("satuan"))
                        End If

                        If selectedRow.Row.Table.Columns.Contains("hb") AndAlso Not IsDBNull(selectedRow("hb")) Then
                            ' A failed parse sets `resolvedHarga` to 0.
                            Decimal.TryParse(Convert.ToString(selectedRow("hb")), resolvedHarga)
                        End If
                    End If
                Catch
                End Try

                Try
                    bukaDB()

                    ' The database row, when found, overrides the lookup-editor values. It matches
                    ' the input against either the code or the name.
                    Using cmdDet As New MySqlCommand("select kodebarang, namabarang, kodeakunpersediaan from msbarang where dlt='0' and (kodebarang=@nilai or namabarang=@nilai) limit 1", sqlConnection)
                        cmdDet.Parameters.AddWithValue("@nilai", namaInput)
                        Using rdr As MySqlDataReader = cmdDet.ExecuteReader()
                            If rdr.Read() Then
                                resolvedKode = Convert.ToString(rdr!kodebarang)
                                resolvedNama = Convert.ToString(rdr!namabarang)
                                resolvedAkun = Convert.ToString(rdr!kodeakunpersediaan)
                            End If
                        End Using
                    End Using

                    ' Picks the unit with the smallest `konversi` as the default. Its `hbkonversi`
                    ' replaces any `hb` price read from the lookup editor.
                    Using cmdSat As New MySqlCommand("select satuan, hbkonversi, konversi from msbarangkonversi where kodebarang=@kode order by konversi limit 1", sqlConnection)
                        cmdSat.Parameters.AddWithValue("@kode", resolvedKode)
                        Using rdrSat As MySqlDataReader = cmdSat.ExecuteReader()
                            If rdrSat.Read() Then
                                resolvedSatuan = Convert.ToString(rdrSat!satuan)
                                resolvedHarga = CDec(If(IsDBNull(rdrSat!hbkonversi), 0D, rdrSat!hbkonversi))
                                resolvedKonversi = CDec(If(IsDBNull(rdrSat!konversi), 1D, rdrSat!konversi))
                            End If
                        End Using
                    End Using
                Catch
                Finally
                    Try : TutupDB() : Catch : End Try
                End Try

                viewDetail.SetRowCellValue(e.RowHandle, "kodebarang", resolvedKode)
                ' Keeps the typed text as the name when no master record supplied one.
                viewDetail.SetRowCellValue(e.RowHandle, "namabarang", If(String.IsNullOrWhiteSpace(resolvedNama), namaInput, resolvedNama))
                ' A qty already entered is preserved; only an empty or zero qty becomes 1.
                If ToDecimalSafe(viewDetail.GetRowCellValue(e.RowHandle, "qty"), 0D) = 0D Then
                    viewDetail.SetRowCellValue(e.RowHandle, "qty", 1D)
                End If
                viewDetail.SetRowCellValue(e.RowHandle, "kodeakun", resolvedAkun)
                viewDetail.SetRowCellValue(e.RowHandle, "satuan", resolvedSatuan)
                viewDetail.SetRowCellValue(e.RowHandle, "harga", resolvedHarga)
                viewDetail.SetRowCellValue(e.RowHandle, "konversi", resolvedKonversi)
                Dim currentLokasi = Convert.ToString(viewDetail.GetRowCellValue(e.RowHandle, "kodelokasi"))
                If String.IsNullOrWhiteSpace(currentLokasi) Then
                    Dim lokasiKode = GetDefaultLokasiKode()
                    If Not String.IsNullOrWhiteSpace(lokasiKode) Then
                        viewDetail.SetRowCellValue(e.RowHandle, "kodelokasi", lokasiKode)
                    End If
                End If

                isInternalDetailChange = False
                ' Queued to run after this handler returns, so the grid finishes the current edit
                ' before `UpdateCurrentRow` commits it and a new row is added.
                BeginInvoke(New Action(Sub()
                                           Try
                                               viewDetail.PostEditor()
                                               viewDetail.UpdateCurrentRow()
                                               hitungsub()
                                               ' `colSatuan` holds the `namabarang` column, so the
                                               ' new row opens its editor on the item name.
                                               Dim colSatuan As GridColumn = viewDetail.Columns.ColumnByFieldName("namabarang")
                                               If colSatuan IsNot Nothing Then viewDetail.FocusedColumn = colSatuan
                                               viewDetail.AddNewRow()
                                               If colSatuan IsNot Nothing Then viewDetail.FocusedColumn = colSatuan
                                               viewDetail.ShowEditor()
                                           Catch
                                           End Try
                                       End Sub))

            ElseIf e.Column.FieldName = "satuan" Then
                isInternalDetailChange = True
                ' The price lookup uses the item code resolved for this row together with the unit
                ' just chosen.
                Dim kodeBarang As String = ResolveKodeBarangByRow(e.RowHandle)
                Dim satuanDipilih As String = Convert.ToString(viewDetail.GetRowCellValue(e.RowHandle, "satuan"))

                Try
                    bukaDB()

                    ' If no conversion row matches, the row keeps its previous `harga` and
                    ' `konversi`.
                    Using cmd As New MySqlCommand("select hbkonversi, konversi from msbarangkonversi where kodebarang=@kode and satuan=@sat limit 1", sqlConnection)
                        cmd.Parameters.AddWithValue("@kode", kodeBarang)
                        cmd.Parameters.AddWithValue("@sat", satuanDipilih)
                        Using rdr As MySqlDataReader = cmd.ExecuteReader()
                            If rdr.Read Then
                                viewDetail.SetRowCellValue(e.RowHandle, "harga", CDec(If(IsDBNull(rdr!hbkonversi), 0D, rdr!hbkonversi)))
                                viewDetail.SetRowCellValue(e.RowHandle, "konversi", CDec(If(IsDBNull(rdr!konversi), 1D, rdr!konversi)))
                            End If
                        End Using
                    End Using
                Catch
                Finally
                    Try : TutupDB() : Catch : End Try
                End Try

                isInternalDetailChange = False
            End If

            ' Shared by every branch above and by direct qty or harga edits: qty 4 at harga 2500
            ' gives `totalharga` 10000, then the item count and `hitungsub` are refreshed.
            If e.Column.FieldName = "qty" OrElse e.Column.FieldName = "harga" OrElse e.Column.FieldName = "namabarang" OrElse e.Column.FieldName = "satuan" OrElse e.Column.FieldName = "barcode" Then
                Dim qty As Decimal = ToDecimalSafe(viewDetail.GetRowCellValue(e.RowHandle, "qty"), 0D)
                Dim harga As Decimal = ToDecimalSafe(viewDetail.GetRowCellValue(e.RowHandle, "harga"), 0D)
                viewDetail.SetRowCellValue(e.RowHandle, "totalharga", qty * harga)

                lblitem.Text = viewDetail.DataRowCount
                hitungsub()
            End If

        Catch
            isInternalDetailChange = False
        End Try
    End Sub

    ''' <summary>
    ''' When the `satuan` cell opens, its lookup is limited to the units of the item on the focused
    ''' row.
    ''' </summary>
    Private Sub viewDetail_ShownEditor(sender As Object, e As EventArgs)
        If viewDetail IsNot Nothing AndAlso viewDetail.FocusedColumn IsNot Nothing AndAlso viewDetail.FocusedColumn.FieldName = "satuan" Then
            Dim kodeBarang As String = ResolveKodeBarangByRow(viewDetail.FocusedRowHandle)
            Dim dtSat As DataTable = GetSatuanDataSource(kodeBarang)
            Dim lookEdit As LookUpEdit = TryCast(viewDetail.ActiveEditor, LookUpEdit)
            ' Without an active `LookUpEdit`, the list is set on the shared `repoSatuan` item
            ' instead, so later editors pick it up.
            If lookEdit Is Nothing Then
                repoSatuan.DataSource = dtSat
                Exit Sub
            End If

            Dim props As RepositoryItemLookUpEdit = lookEdit.Properties
            If props Is Nothing Then
                repoSatuan.DataSource = dtSat
                Exit Sub
            End If

            props.DataSource = dtSat
            ' `PopulateColumns` rebuilds the columns from the new table. Captions and widths apply
            ' only if columns named "Satuan" and "Konversi" exist.
            props.PopulateColumns()
            If props.Columns("Satuan") IsNot Nothing Then
                props.Columns("Satuan").Caption = "Satuan"
                props.Columns("Satuan").Width = 110
            End If
            If props.Columns("Konversi") IsNot Nothing Then
                props.Columns("Konversi").Caption = "Konversi"
                props.Columns("Konversi").Width = 80
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reloads the detail grid for the opname code in `txtkodepo`. `hitungsub` runs after the
    ''' `Finally`, even when loading failed.
    ''' </summary>
    Sub data_record()
        Try
            EnsureDetailGrid()

            bukaDB()
            Dim detailDt As New DataTable
            ' The barcode subquery prefers a non-empty barcode, then the smallest `konversi`. When
            ' `d.kodebarang` is empty, `km` infers the item from `satuan`+`hbkonversi`+`konversi`,
            ' but only if exactly one item has that combination (`cnt=1`). The name falls back to
            ' the code. Rows come in `urut` order, excluding `dlt` rows.
            Using detailAdapt As New MySqlDataAdapter(
                "select " &
                "ifnull((select k.barcode from msbarangkonversi k where k.kodebarang=d.kodebarang and k.satuan=d.satuan and ifnull(k.dlt,'0')='0' order by case when ifnull(k.barcode,'')='' then 1 else 0 end, k.konversi limit 1),'') as barcode, " &
                "case when ifnull(d.kodebarang,'')<>'' then d.kodebarang else ifnull(km.kodebarang,'') end as kodebarang, " &
                "ifnull(b.namabarang, ifnull(case when ifnull(d.kodebarang,'')<>'' then d.kodebarang else km.kodebarang end,'')) as namabarang, " &
                "d.qty, d.satuan, d.harga, d.totalharga, d.kodeakun, d.konversi, d.kodelokasi, d.id " &
                "from tropnamedetail d " &
                "left join (" &
                "    select satuan, hbkonversi, konversi, min(kodebarang) as kodebarang, count(distinct kodebarang) as cnt" &
                "    from msbarangkonversi" &
                "    group by satuan, hbkonversi, konversi " &
                ") km on km.satuan=d.satuan and km.hbkonversi=d.harga and km.konversi=d.konversi and km.cnt=1 " &
                "left join msbarang b on b.kodebarang = (case when ifnull(d.kodebarang,'')<>'' then d.kodebarang else km.kodebarang end) " &
                "where d.kodeopname = @kodeopname and ifnull(d.dlt,'0')='0' order by d.urut",
                sqlConnection)
                detailAdapt.SelectCommand.Parameters.AddWithValue("@kodeopname", txtkodepo.Text)
                detailAdapt.Fill(detailDt)
            End Using

            BindDetailTable(detailDt)
        Catch ex As Exception
            ' Shows the full exception text; the `Finally` block still runs.
            MsgBox(ex.ToString, MsgBoxStyle.OkOnly, Nothing)
        Finally
            Try : TutupDB() : Catch : End Try
        End Try

        hitungsub()
    End Sub

    ''' <summary>
    ''' Keeps only the rows whose `id` yields the highest edit number via `ExtractEditNoFromId`;
    ''' edit numbers 0, 1, 1 keep the two rows with 1. The input is returned unchanged when it is
    ''' null, empty, lacks an `id` column, or no `id` yields a number of 0 or more.
    ''' </summary>
    Private Function FilterDetailToLatestBatch(source As DataTable, kodeOpname As String) As DataTable
        If source Is Nothing Then Return source
        If source.Rows.Count = 0 Then Return source
        If Not source.Columns.Contains("id") Then Return source

        Dim latestEditNo As Integer = -1
        For Each row As DataRow In source.Rows
            Dim idText As String = Convert.ToString(row("id"))
            Dim editNo As Integer = ExtractEditNoFromId(idText, kodeOpname)
            If editNo > latestEditNo Then
                latestEditNo = editNo
            End If
        Next

        If latestEditNo < 0 Then Return source

        ' `Clone` copies only the schema; `ImportRow` then copies each matching row with its
        ' values.
        Dim filtered As DataTable = source.Clone()
        For Each row As DataRow In source.Rows
            Dim idText As String = Convert.ToString(row("id"))
            If ExtractEditNoFromId(idText, kodeOpname) = latestEditNo Then
                filtered.ImportRow(row)
            End If
        Next

        ' Falls back to the full table if nothing was imported.
        If filtered.Rows.Count = 0 Then
            Return source
        End If

        Return filtered
    End Function

    ''' <summary>
    ''' Fills missing `kodebarang` and `namabarang` in place, working from one snapshot of the item
    ''' master.
    ''' </summary>
    Private Sub NormalizeLoadedDetail(dt As DataTable)
        If dt Is Nothing OrElse dt.Rows.Count = 0 Then Return

        Dim masterBarang As New DataTable
        Try
            bukaDB()
            ' The left join gives one row per conversion unit. Items without units appear with
            ' `satuan` '', `hbkonversi` 0 and `konversi` 1.
            Using adapt As New MySqlDataAdapter("select b.kodebarang, b.namabarang, ifnull(k.satuan,'') as satuan, ifnull(k.hbkonversi,0) as hbkonversi, ifnull(k.konversi,1) as konversi from msbarang b left join msbarangkonversi k on k.kodebarang=b.kodebarang where b.dlt='0'", sqlConnection)
                adapt.Fill(masterBarang)
            End Using
        Catch
        Finally
            Try : TutupDB() : Catch : End Try
        End Try
        ' If the master query failed, no columns exist and the rows are left untouched.
        If masterBarang.Columns.Count = 0 Then Return

        For Each row As DataRow In dt.Rows
            Dim kodeBarang As String = Convert.ToString(row("kodebarang"))
            Dim namaBarang As String = Convert.ToString(row("namabarang"))
            Dim satuan As String = Convert.ToString(row("satuan"))
            Dim harga As Decimal = CDec(If(IsDBNull(row("harga")), 0D, row("harga")))
            ' A null `konversi` becomes 0 here, which skips the conversion-based fallback below.
            Dim konversi As Decimal = CDec(If(IsDBNull(row("konversi")), 0D, row("konversi")))

            ' Step one: a row with a name but no code takes the code of the first master item with
            ' that exact name.
            If String.IsNullOrWhiteSpace(kodeBarang) AndAlso Not String.IsNullOrWhiteSpace(namaBarang) Then
                ' Single quotes are doubled to keep the `DataTable.Select` filter literal intact.
                Dim byNama() As DataRow = masterBarang.Select("namabarang='" & namaBarang.Replace("'", "''") & "'")
                If byNama.Length > 0 Then
                    kodeBarang = Convert.ToString(byNama(0)("kodebarang"))
                End If
            End If

            If String.IsNullOrWhiteSpace(kodeBarang) Then
                ' Step two matches `satuan` plus price, then `satuan` plus `konversi`, and the
                ' first match wins even if several items share it. Unit PCS at price 1500 gives
                ' "satuan='PCS' and hbkonversi=1500"; invariant culture keeps the decimal point a
                ' dot.
                Dim bySatuan() As DataRow = masterBarang.Select("satuan='" & satuan.Replace("'", "''") & "' and hbkonversi=" & harga.ToString(System.Globalization.CultureInfo.InvariantCulture))
                If bySatuan.Length = 0 AndAlso konversi > 0D Then
                    bySatuan = masterBarang.Select("satuan='" & satuan.Replace("'", "''") & "' and konversi=" & konversi.ToString(System.Globalization.CultureInfo.InvariantCulture))
                End If
                If bySatuan.Length > 0 Then
                    kodeBarang = Convert.ToString(bySatuan(0)("kodebarang"))
                    namaBarang = Convert.ToString(bySatuan(0)("namabarang"))
                End If
            End If

            ' Step three replaces the name with the master name for any resolved code.
            If Not String.IsNullOrWhiteSpace(kodeBarang) Then
                Dim byKode() As DataRow = masterBarang.Select("kodebarang='" & kodeBarang.Replace("'", "''") & "'")
                If byKode.Length > 0 Then
                    namaBarang = Convert.ToString(byKode(0)("namabarang"))
                End If
            End If

            ' Both fields are written back on every row, unchanged or not.
            row("kodebarang") = kodeBarang
            row("namabarang") = namaBarang
        Next
    End Sub

End Class
