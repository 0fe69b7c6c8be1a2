' Imports stock-opname rows from a CSV or Excel file and prepares the editable detail grid for the
' opname form. ImportExcelRows loads the file, maps columns by normalized header names, and
' resolves each row against the item master through GetBarangImportInfo and the location master
' through LokasiExists; each lookup opens and closes its own connection through bukaDB and
' TutupDB. Every file row either becomes an OpnameImportProcessedRow or is counted under one
' rejection reason. EnsureDetailGrid runs its setup once, binds the grid events and then calls
' SetupRepositoryEditors, which needs gridDetail already assigned and fills its lookups from
' GetBarangDataSource and GetLokasiDataSource.
Partial Public Class FEDITOPNAME
    Inherits DevExpress.XtraEditors.XtraForm

    Private kodeakunpersediaan As String
    Private konversi As Decimal

    ''' <summary>
    ''' Stays Nothing until EnsureDetailGrid runs; that method uses the null check on this field so
    ''' its setup and event wiring happen only once.
    ''' </summary>
    Private gridDetail As DevExpress.XtraGrid.GridControl
    Private viewDetail As DevExpress.XtraGrid.Views.Grid.GridView
    ''' <summary>
    ''' The editors below are built by SetupRepositoryEditors and registered in
    ''' gridDetail.RepositoryItems.
    ''' </summary>
    Private repoBarang As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Private repoBarcode As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    Private repoSatuan As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Private repoLokasi As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Private repoHapus As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit

    Private Function LoadImportFileToTable(filePath As String) As DataTable
        ' The extension is lowercased, so ".CSV" also takes the CSV path; every other extension,
        ' or none, goes to the Excel loader.
        Dim extension As String = System.IO.Path.GetExtension(filePath).ToLowerInvariant()
        If extension = ".csv" Then
            Return LoadCsvToTable(filePath)
        End If

        Return LoadExcelToTable(filePath)
    End Function

    Private Function NormalizeHeaderName(header As String) As String
        ' A null header becomes empty, and spaces, underscores and hyphens are removed before
        ' uppercasing, so "Kode_Barang", "kode barang" and "KODE-BARANG" all become "KODEBARANG".
        Return If(header, "").Trim().Replace(" ", "").Replace("_", "").Replace("-", "").ToUpperInvariant()
    End Function

    ''' <summary>
    ''' Returns -1 for a null table or when no column matches.
    ''' </summary>
    Private Function ResolveColumnIndex(table As DataTable, ParamArray candidateHeaders As String()) As Integer
        If table Is Nothing Then Return -1

        ' Columns form the outer loop, so the leftmost matching column wins no matter the order of
        ' the candidate names.
        For i As Integer = 0 To table.Columns.Count - 1
            Dim normalizedHeader As String = NormalizeHeaderName(table.Columns(i).ColumnName)
            For Each candidate In candidateHeaders
                If normalizedHeader = NormalizeHeaderName(candidate) Then
                    Return i
                End If
            Next
        Next

        Return -1
    End Function

    Private Sub SaveTemplateFile(filePath As String)
        Dim sb As New System.Text.StringBuilder()
        ' The header uses the same names that ImportExcelRows resolves; the import reads no satuan
        ' column and takes the unit from the database instead.
        sb.AppendLine("barcode,kodebarang,namabarang,qty,satuan,harga,kodelokasi")
        ' The sample row leaves barcode blank and fills kodebarang, qty, harga and kodelokasi,
        ' since a row needs a barcode, code or name plus a positive qty.
        sb.AppendLine(",2601-00001,,20,,30000,000001")
        IO.File.WriteAllText(filePath, sb.ToString(), System.Text.Encoding.UTF8)
    End Sub

    ''' <summary>
    ''' Resolves one import line to item data using barcode, code or exact name, and returns Nothing
    ''' when no active item matches. The satuan argument is trimmed and passed as a parameter, but
    ''' the query never filters on it.
    ''' </summary>
    Private Function GetBarangImportInfo(barcode As String, kodeBarang As String, namaBarang As String, satuan As String) As ResolvedBarangImportInfo
        Dim dt As New DataTable()
        barcode = If(barcode, "").Trim()
        kodeBarang = If(kodeBarang, "").Trim()
        namaBarang = If(namaBarang, "").Trim()
        satuan = If(satuan, "").Trim()

        Try
            bukaDB()
            ' When only a barcode is given, the item code is first read from the active conversion
            ' row with that barcode. The lowest konversi is taken so the smallest unit wins.
            If barcode <> "" AndAlso kodeBarang = "" Then
                Using cmdBarcode As New MySql.Data.MySqlClient.MySqlCommand(
                    "SELECT kodebarang FROM msbarangkonversi WHERE IFNULL(DLT,'0')='0' AND TRIM(IFNULL(barcode,''))=@barcode ORDER BY IFNULL(konversi,1) LIMIT 1",
                    sqlConnection)
                    cmdBarcode.Parameters.AddWithValue("@barcode", barcode)
                    Dim resultKode As Object = cmdBarcode.ExecuteScalar()
                    If resultKode IsNot Nothing AndAlso Not IsDBNull(resultKode) Then
                        kodeBarang = Convert.ToString(resultKode).Trim()
                    End If
                End Using
            End If

            If barcode <> "" Then
                ' Rows returned by AmbilBarcodeKonversi stay in dt, and the later Fill appends to
                ' the same table, so these rows come before the master-query rows and supply
                ' Rows(0).
                dt = AmbilBarcodeKonversi(barcode, "", False)
                If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then
                    ' The barcode column is added if missing so that reading row("barcode") at the
                    ' end does not fail.
                    If Not dt.Columns.Contains("barcode") Then dt.Columns.Add("barcode", GetType(String))
                    If kodeBarang = "" Then kodeBarang = Convert.ToString(dt.Rows(0)("kodebarang")).Trim()
                End If
            End If

            ' The LEFT JOIN yields one row per active conversion, or one row with base-unit values
            ' when the item has none. Sorting by konversi puts the smallest unit first. Price
            ' falls back from the conversion price to b.hb and then to 0.
            Dim sqlStr As String = "SELECT IFNULL(k.barcode,'') AS barcode, b.kodebarang, b.namabarang, " &
                                   "IFNULL(k.satuan, b.satuan) AS satuan, IFNULL(k.konversi,1) AS konversi, " &
                                   "IFNULL(k.hbkonversi, IFNULL(b.hb,0)) AS harga, IFNULL(b.kodeakunpersediaan,'') AS kodeakunpersediaan " &
                                   "FROM msbarang b " &
                                   "LEFT JOIN msbarangkonversi k ON k.kodebarang=b.kodebarang AND IFNULL(k.dlt,'0')='0' " &
                                   "WHERE IFNULL(b.dlt,'0')='0' AND ((@kodebarang<>'' AND b.kodebarang=@kodebarang) OR (@namabarang<>'' AND b.namabarang=@namabarang)) " &
                                   "ORDER BY IFNULL(k.konversi,1), IFNULL(k.barcode,'')"

            Using sqlCmd As New MySql.Data.MySqlClient.MySqlCommand(sqlStr, sqlConnection)
                sqlCmd.Parameters.AddWithValue("@kodebarang", kodeBarang)
                sqlCmd.Parameters.AddWithValue("@namabarang", namaBarang)
                sqlCmd.Parameters.AddWithValue("@satuan", satuan)
                Using adapter As New MySql.Data.MySqlClient.MySqlDataAdapter(sqlCmd)
                    adapter.Fill(dt)
                End Using
            End Using

            ' Returning from inside Try still runs the Finally block, so the connection is closed
            ' on this path too.
            If dt.Rows.Count = 0 Then Return Nothing

            Dim row As DataRow = dt.Rows(0)
            Return New ResolvedBarangImportInfo With {
                .Barcode = Convert.ToString(row("barcode")),
                .KodeBarang = Convert.ToString(row("kodebarang")),
                .NamaBarang = Convert.ToString(row("namabarang")),
                .Satuan = Convert.ToString(row("satuan")),
                .Konversi = ToDecimalSafe(row("konversi"), 1D),
                .Harga = ToDecimalSafe(row("harga"), 0D),
                .KodeAkunPersediaan = Convert.ToString(row("kodeakunpersediaan"))
            }
        Finally
            ' Errors while closing are swallowed so they cannot hide the result or the original
            ' exception.
            Try : TutupDB() : Catch : End Try
        End Try
    End Function

    ''' <summary>
    ''' Returns the accepted rows plus per-reason counters. Header problems throw, and bad data rows
    ''' are counted and skipped. The worker is optional, and with Nothing the loop runs without
    ''' progress or cancellation.
    ''' </summary>
    Private Function ImportExcelRows(filePath As String, worker As System.ComponentModel.BackgroundWorker) As OpnameImportResult
        Dim dt As DataTable = LoadImportFileToTable(filePath)

        If dt.Rows.Count = 0 Then
            Throw New Exception("File import tidak memiliki data.")
        End If

        Dim idxBarcode As Integer = ResolveColumnIndex(dt, "barcode")
        Dim idxKodeBarang As Integer = ResolveColumnIndex(dt, "kodebarang", "kode_barang")
        Dim idxNamaBarang As Integer = ResolveColumnIndex(dt, "namabarang", "nama_barang", "nama barang")
        Dim idxQty As Integer = ResolveColumnIndex(dt, "qty", "jumlah")
        Dim idxHarga As Integer = ResolveColumnIndex(dt, "harga", "hargasatuan", "harga_satuan")
        Dim idxKodeLokasi As Integer = ResolveColumnIndex(dt, "kodelokasi", "kode_lokasi", "lokasi")

        ' The file needs a barcode or kodebarang header; a namabarang column alone is not enough,
        ' even though single rows that carry only a name are accepted later.
        If idxBarcode < 0 AndAlso idxKodeBarang < 0 Then
            Throw New Exception("Header wajib tidak ditemukan: barcode / kodebarang")
        End If
        If idxQty < 0 Then
            Throw New Exception("Header wajib tidak ditemukan: qty")
        End If

        Dim successCount As Integer = 0
        Dim missingItemCount As Integer = 0
        Dim invalidQtyCount As Integer = 0
        Dim invalidLokasiCount As Integer = 0
        Dim failedList As New List(Of String)
        Dim processedRows As New List(Of OpnameImportProcessedRow)
        ' Read once before the loop and used both when the file has no location column and when a
        ' row's location cell is blank.
        Dim defaultKodeLokasi As String = GetDefaultLokasiKode()

        For i As Integer = 0 To dt.Rows.Count - 1
            ' Cancellation returns the rows and counters gathered so far, with IsCancelled set,
            ' instead of throwing.
            If worker IsNot Nothing AndAlso worker.CancellationPending Then
                Return New OpnameImportResult With {
                    .Rows = processedRows,
                    .SuccessCount = successCount,
                    .MissingItemCount = missingItemCount,
                    .InvalidQtyCount = invalidQtyCount,
                    .InvalidLokasiCount = invalidLokasiCount,
                    .FailedList = failedList,
                    .IsCancelled = True
                }
            End If

            Dim dr As DataRow = dt.Rows(i)
            Dim barcode As String = If(idxBarcode >= 0, Convert.ToString(dr(idxBarcode)).Trim(), "")
            Dim kodeBarang As String = If(idxKodeBarang >= 0, Convert.ToString(dr(idxKodeBarang)).Trim(), "")
            Dim namaBarang As String = If(idxNamaBarang >= 0, Convert.ToString(dr(idxNamaBarang)).Trim(), "")
            Dim kodeLokasi As String = If(idxKodeLokasi >= 0, Convert.ToString(dr(idxKodeLokasi)).Trim(), defaultKodeLokasi)

            Dim qtyValue As Decimal = 0D
            Dim hargaExcel As Decimal = 0D

            If barcode = "" AndAlso kodeBarang = "" AndAlso namaBarang = "" Then
                missingItemCount += 1
                ' Row numbers are reported as i + 2 to match the spreadsheet view, with the header
                ' on row 1; the first data row (i = 0) shows as "Baris 2".
                failedList.Add($"Baris {i + 2}: barcode / kodebarang kosong")
                Continue For
            End If

            ' If parsing fails the value stays 0. A qty such as "abc" or "-5" is therefore counted
            ' as invalid, and it is not added to failedList. Parsing uses the current culture.
            Decimal.TryParse(If(idxQty >= 0, Convert.ToString(dr(idxQty)), "0"), qtyValue)
            Decimal.TryParse(If(idxHarga >= 0, Convert.ToString(dr(idxHarga)), "0"), hargaExcel)
            If qtyValue <= 0D Then
                invalidQtyCount += 1
                Continue For
            End If

            ' Each row calls the database separately, opening and closing the connection each
            ' time.
            Dim info As ResolvedBarangImportInfo = GetBarangImportInfo(barcode, kodeBarang, namaBarang, "")

            If info Is Nothing Then
                missingItemCount += 1
                failedList.Add($"Baris {i + 2}: {If(barcode <> "", barcode, If(kodeBarang <> "", kodeBarang, namaBarang))}")
                Continue For
            End If

            ' Validasi harga: Excel > database
            Dim hargaUsed As Decimal = info.Harga
            ' A positive price from the file overrides the database price. For example, a file
            ' price of 30000 against a database price of 25000 gives 30000, while a file price of
            ' 0 or blank keeps 25000.
            If idxHarga >= 0 AndAlso hargaExcel > 0 Then
                hargaUsed = hargaExcel
            End If

            Dim satuanUsed As String = info.Satuan

            ' Validasi kodelokasi: baris tidak diimport jika tidak valid
            Dim kodeLokasiUsed As String = If(kodeLokasi <> "", kodeLokasi, defaultKodeLokasi)
            ' LokasiExists also returns False when the query fails, so a database error here shows
            ' up as an invalid location.
            If Not LokasiExists(kodeLokasiUsed) Then
                invalidLokasiCount += 1
                failedList.Add($"Baris {i + 2}: kodelokasi tidak ditemukan - {If(kodeLokasiUsed = "", "<kosong>", kodeLokasiUsed)}")
                Continue For
            End If

            processedRows.Add(New OpnameImportProcessedRow With {
                .Barcode = If(barcode <> "", barcode, info.Barcode),
                .KodeBarang = info.KodeBarang,
                .NamaBarang = info.NamaBarang,
                .Qty = qtyValue,
                .Satuan = satuanUsed,
                .Harga = hargaUsed,
                .TotalHarga = qtyValue * hargaUsed,
                .KodeAkun = info.KodeAkunPersediaan,
                .Konversi = info.Konversi,
                .KodeLokasi = kodeLokasiUsed
            })
            successCount += 1

            If worker IsNot Nothing Then
                ' Progress is based on rows passed, including skipped rows reported by earlier
                ' iterations. With 10 rows, i = 4 gives CInt(0.5 × 100) = 50. Math.Max keeps the
                ' divisor at least 1.
                Dim percent As Integer = CInt(((i + 1) / Math.Max(dt.Rows.Count, 1)) * 100)
                ReportWorkerStatus(worker, percent, $"Import baris {i + 1} / {dt.Rows.Count} - validasi barang dan lokasi...")
            End If
        Next

        Return New OpnameImportResult With {
            .Rows = processedRows,
            .SuccessCount = successCount,
            .MissingItemCount = missingItemCount,
            .InvalidQtyCount = invalidQtyCount,
            .InvalidLokasiCount = invalidLokasiCount,
            .FailedList = failedList,
            .IsCancelled = False
        }
    End Function

    ''' <summary>
    ''' Setup happens only on the first call; later calls do nothing, so the event handlers are
    ''' never attached twice.
    ''' </summary>
    Private Sub EnsureDetailGrid()
        If gridDetail Is Nothing Then
            ' Pakai Grid Designer jika sudah ada
            gridDetail = Me.GridControl1
            viewDetail = Me.GridView1

            If gridDetail Is Nothing OrElse viewDetail Is Nothing Then
                gridDetail = New DevExpress.XtraGrid.GridControl()
                gridDetail.Name = "GridControl1"
                viewDetail = New DevExpress.XtraGrid.Views.Grid.GridView(gridDetail)
                viewDetail.Name = "GridView1"
                gridDetail.MainView = viewDetail
                gridDetail.ViewCollection.Add(viewDetail)
                gridDetail.Dock = DockStyle.Fill
                gridDetail.UseEmbeddedNavigator = True
                Panel6.Controls.Add(gridDetail)
            End If

            ' The navigator keeps only its record counter text, shown as "{0} dari {1}"; every
            ' navigation and edit button is hidden.
            gridDetail.EmbeddedNavigator.TextStringFormat = "{0} dari {1}"
            With gridDetail.EmbeddedNavigator.Buttons
                .First.Visible = False
                .Prev.Visible = False
                .PrevPage.Visible = False
                .Next.Visible = False
                .NextPage.Visible = False
                .Last.Visible = False
                .Append.Visible = False
                .Remove.Visible = False
                .Edit.Visible = False
                .EndEdit.Visible = False
                .CancelEdit.Visible = False
            End With

            viewDetail.OptionsView.ShowAutoFilterRow = True
            viewDetail.OptionsView.ShowAutoFilterRow = False
            viewDetail.OptionsView.ShowGroupPanel = False
            viewDetail.OptionsView.EnableAppearanceEvenRow = True
            viewDetail.OptionsView.EnableAppearanceOddRow = True
            ' Alternating row colours are applied through the even and odd row appearances, which
            ' only take effect because UseBackColor is set on each.
            viewDetail.Appearance.EvenRow.BackColor = System.Drawing.Color.FromArgb(241, 241, 236)
            viewDetail.Appearance.OddRow.BackColor = System.Drawing.Color.FromArgb(228, 234, 224)
            viewDetail.Appearance.EvenRow.Options.UseBackColor = True
            viewDetail.Appearance.OddRow.Options.UseBackColor = True
            viewDetail.OptionsBehavior.Editable = False
            viewDetail.OptionsBehavior.ReadOnly = True
            viewDetail.OptionsSelection.EnableAppearanceFocusedCell = False
            viewDetail.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
            ' A new-item row at the bottom lets the user type new detail lines; the view ends up
            ' editable after the settings that follow.
            viewDetail.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.True
            viewDetail.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Bottom
            viewDetail.OptionsBehavior.ReadOnly = False
            viewDetail.OptionsBehavior.Editable = True
            viewDetail.OptionsBehavior.AutoSelectAllInEditor = False

            AddHandler viewDetail.DoubleClick, AddressOf GridDetail_DoubleClick
            AddHandler viewDetail.CellValueChanged, AddressOf viewDetail_CellValueChanged
            AddHandler viewDetail.InitNewRow, AddressOf viewDetail_InitNewRow
            AddHandler viewDetail.ShownEditor, AddressOf viewDetail_ShownEditor

            ' This must come after gridDetail is assigned, because SetupRepositoryEditors adds its
            ' editors to gridDetail.RepositoryItems.
            SetupRepositoryEditors()
        End If
    End Sub

    Private Sub SetupRepositoryEditors()
        ' Barang LookUpEdit
        repoBarang = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        ' Both ValueMember and DisplayMember are namabarang, so a cell edited with this lookup
        ' stores the item name and not its code.
        repoBarang.DataSource = GetBarangDataSource()
        repoBarang.ValueMember = "namabarang"
        repoBarang.DisplayMember = "namabarang"
        repoBarang.NullText = ""
        repoBarang.SearchMode = DevExpress.XtraEditors.Controls.SearchMode.AutoSearch
        repoBarang.PopupFilterMode = DevExpress.XtraEditors.PopupFilterMode.Contains
        repoBarang.PopupWidth = 850
        ' PopulateColumns builds popup columns from the data source. Each column is then adjusted
        ' only if it exists, so an empty table from a failed load does not throw here.
        repoBarang.PopulateColumns()
        ' The account column is hidden from the popup but stays in the data source.
        If repoBarang.Columns("kodeakunpersediaan") IsNot Nothing Then repoBarang.Columns("kodeakunpersediaan").Visible = False
        If repoBarang.Columns("kodebarang") IsNot Nothing Then
            repoBarang.Columns("kodebarang").Caption = "Kode Barang"
            repoBarang.Columns("kodebarang").Width = 130
        End If
        If repoBarang.Columns("namabarang") IsNot Nothing Then
            repoBarang.Columns("namabarang").Caption = "Nama Barang"
            repoBarang.Columns("namabarang").Width = 320
        End If
        If repoBarang.Columns("sisastock") IsNot Nothing Then
            repoBarang.Columns("sisastock").Caption = "Qty"
            repoBarang.Columns("sisastock").Width = 80
            repoBarang.Columns("sisastock").FormatType = DevExpress.Utils.FormatType.Numeric
            repoBarang.Columns("sisastock").FormatString = "N0"
        End If
        If repoBarang.Columns("satuan") IsNot Nothing Then
            repoBarang.Columns("satuan").Caption = "Satuan"
            repoBarang.Columns("satuan").Width = 80
        End If
        If repoBarang.Columns("hb") IsNot Nothing Then
            repoBarang.Columns("hb").Caption = "Harga"
            repoBarang.Columns("hb").Width = 110
            repoBarang.Columns("hb").FormatType = DevExpress.Utils.FormatType.Numeric
            repoBarang.Columns("hb").FormatString = "N0"
        End If
        repoBarang.ImmediatePopup = True

        ' Barcode TextEdit biasa
        repoBarcode = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        repoBarcode.Name = "repoBarcode"

        ' Satuan LookUpEdit
        repoSatuan = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        repoSatuan.ValueMember = "Satuan"
        repoSatuan.DisplayMember = "Satuan"
        repoSatuan.NullText = ""
        repoSatuan.SearchMode = DevExpress.XtraEditors.Controls.SearchMode.AutoSearch

        ' Lokasi LookUpEdit
        repoLokasi = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        repoLokasi.DataSource = GetLokasiDataSource()
        ' The cell stores kodelokasi while the user sees the lokasi name.
        repoLokasi.ValueMember = "kodelokasi"
        repoLokasi.DisplayMember = "lokasi"
        repoLokasi.NullText = ""
        repoLokasi.SearchMode = DevExpress.XtraEditors.Controls.SearchMode.AutoSearch

        ' Hapus Button
        repoHapus = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        ' The button editor hides its text box, so the cell shows only the delete button.
        repoHapus.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        repoHapus.Buttons.Clear()
        repoHapus.Buttons.Add(New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Delete))
        AddHandler repoHapus.ButtonClick, Sub(sender, e)
                                              ' The check skips negative row handles, such as the
                                              ' new-item row, so only real data rows are deleted.
                                              ' After deleting, the item count label and hitungsub
                                              ' are refreshed.
                                              If viewDetail IsNot Nothing AndAlso viewDetail.FocusedRowHandle >= 0 Then
                                                  viewDetail.DeleteRow(viewDetail.FocusedRowHandle)
                                                  lblitem.Text = CStr(viewDetail.DataRowCount)
                                                  hitungsub()
                                              End If
                                          End Sub

        ' Registering the editors makes them available to the grid's columns; this method does not
        ' attach them to any column.
        gridDetail.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {
            repoBarcode, repoBarang, repoSatuan, repoLokasi, repoHapus
        })
    End Sub

    Private Function GetBarangDataSource() As DataTable
        Dim dt As New DataTable()
        Try
            bukaDB()
            ' Stock is the sum of qtyk for AKTIF rows per item, and items with no such rows show
            ' 0. Only items with dlt='0' are listed, sorted by name.
            Dim sql As String = "select b.kodebarang, b.namabarang, ifnull(st.qty,0) as sisastock, b.satuan as satuan, ifnull(b.hb,0) as hb, b.kodeakunpersediaan from msbarang b left join (select kodebarang, sum(qtyk) as qty from vwpersediaanbaranghargabeli where aktif='AKTIF' group by kodebarang) st on st.kodebarang = b.kodebarang where b.dlt='0' order by b.namabarang"
            Using adapter As New MySql.Data.MySqlClient.MySqlDataAdapter(sql, sqlConnection)
                adapter.Fill(dt)
            End Using
        Catch ex As Exception
            ' A load failure is shown to the user, and the empty table is still returned so the
            ' lookup can be built.
            MessageBox.Show("Gagal memuat data barang: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Try : TutupDB() : Catch : End Try
        End Try
        Return dt
    End Function

    ''' <summary>
    ''' Returns False for blank input, for a code that is not active, and for any query error.
    ''' </summary>
    Private Function LokasiExists(kodeLokasi As String) As Boolean
        kodeLokasi = If(kodeLokasi, "").Trim()
        If String.IsNullOrWhiteSpace(kodeLokasi) Then Return False

        Try
            bukaDB()
            Using cmd As New MySql.Data.MySqlClient.MySqlCommand(
                "select 1 from mslokasi where kodelokasi=@kodelokasi and ifnull(dlt,'0')='0' limit 1",
                sqlConnection)
                cmd.Parameters.AddWithValue("@kodelokasi", kodeLokasi)
                ' The query selects a constant, so any match gives a non-Nothing result and no
                ' match gives Nothing.
                Return cmd.ExecuteScalar() IsNot Nothing
            End Using
        Catch
            Return False
        Finally
            Try : TutupDB() : Catch : End Try
        End Try
    End Function

    ''' <summary>
    ''' Finds the item code for a grid row and returns an empty string when nothing matches.
    ''' </summary>
    Private Function ResolveKodeBarangByRow(rowHandle As Integer) As String
        Dim kodeInput As String = Convert.ToString(viewDetail.GetRowCellValue(rowHandle, "kodebarang"))
        If Not String.IsNullOrWhiteSpace(kodeInput) Then
            Try
                bukaDB()
                ' The kodebarang cell is matched against both the item code and the master
                ' barcode, so a scanned barcode typed into the code cell still resolves.
                Using cmd As New MySql.Data.MySqlClient.MySqlCommand("select kodebarang from msbarang where (kodebarang=@kode or barcode=@kode) and dlt='0' limit 1", sqlConnection)
                    cmd.Parameters.AddWithValue("@kode", kodeInput)
                    Dim result As Object = cmd.ExecuteScalar()
                    If result IsNot Nothing AndAlso Not IsDBNull(result) Then
                        ' Returning here still runs the Finally block below, which closes the
                        ' connection.
                        Return Convert.ToString(result)
                    End If
                End Using
            Catch
            Finally
                Try : TutupDB() : Catch : End Try
            End Try
        End If

        Dim namaInput As String = Convert.ToString(viewDetail.GetRowCellValue(rowHandle, "namabarang"))
        If Not String.IsNullOrWhiteSpace(namaInput) Then
            Try
                bukaDB()
                ' An exact name match is used, which fits the barang lookup storing namabarang as
                ' its value.
                Using cmd As New MySql.Data.MySqlClient.MySqlCommand("select kodebarang from msbarang where namabarang=@nama and dlt='0' limit 1", sqlConnection)
                    cmd.Parameters.AddWithValue("@nama", namaInput)
                    Dim result As Object = cmd.ExecuteScalar()
                    If result IsNot Nothing AndAlso Not IsDBNull(result) Then
                        Return Convert.ToString(result)
                    End If
                End Using
            Catch
            Finally
                Try : TutupDB() : Catch : End Try
            End Try
        End If

        Return String.Empty
    End Function

    Private Function GetLokasiDataSource() As DataTable
        Dim dt As New DataTable()
        Try
            bukaDB()
            ' Errors leave the table empty and no message is shown, unlike GetBarangDataSource.
            Using adapter As New MySql.Data.MySqlClient.MySqlDataAdapter("select kodelokasi, lokasi from mslokasi where dlt='0' order by kodelokasi", sqlConnection)
                adapter.Fill(dt)
            End Using
        Catch
        Finally
            Try : TutupDB() : Catch : End Try
        End Try
        Return dt
    End Function

End Class
