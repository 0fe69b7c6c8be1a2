' Sets up the detail grid of this form and supplies its lookup data. BindDetailTable stores a
' DataTable in detailTable, binds it to gridDetail, and calls ConfigureDetailColumns to lay out,
' format and attach editors to the columns. New grid rows get default values from
' viewDetail_InitNewRow, which reads a default location through GetDefaultLokasiKode.
' FokusInputBarcodeAwal puts the cursor into the barcode cell of the new-item row. Both database
' helpers open the shared connection with bukaDB and close it with TutupDB in a Finally block,
' ignoring any error from closing.
Imports MySql.Data.MySqlClient
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.Utils

Partial Public Class FEDITOPNAME
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' The grid's current data source. ConfigureDetailColumns may add a barcode column to it.
    ''' </summary>
    Private detailTable As DataTable

    ''' <summary>
    ''' Returns the units and their conversion factors for one item code, sorted by ascending
    ''' konversi. A blank or whitespace code returns an empty table without touching the database.
    ''' </summary>
    Private Function GetSatuanDataSource(kodeBarang As String) As DataTable
        Dim dt As New DataTable
        If String.IsNullOrWhiteSpace(kodeBarang) Then
            Return dt
        End If

        ' Query errors are shown to the user, and callers get an empty or partly filled table
        ' rather than an exception.
        Try
            bukaDB()
            ' Distinct applies to the satuan and konversi pair, so one unit listed with two
            ' different factors gives two rows. The item code is passed as a parameter.
            Using da As New MySqlDataAdapter("select distinct(a.satuan) as Satuan, a.konversi as Konversi from msbarangkonversi a where a.kodebarang=@kode order by a.konversi", sqlConnection)
                da.SelectCommand.Parameters.AddWithValue("@kode", kodeBarang)
                da.Fill(dt)
            End Using
        Catch ex As Exception
            DevExpress.XtraEditors.XtraMessageBox.Show(ex.Message, "Satuan", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        Finally
            ' An error while closing is ignored so it cannot replace the query result or the
            ' message already shown.
            Try
                TutupDB()
            Catch
            End Try
        End Try

        Return dt
    End Function

    Private Sub BindDetailTable(dt As DataTable)
        ' The field is set before binding because ConfigureDetailColumns reads detailTable and may
        ' add a column to it.
        detailTable = dt
        gridDetail.DataSource = detailTable

        ConfigureDetailColumns()
    End Sub

    Private Sub ConfigureDetailColumns()
        If viewDetail Is Nothing Then Return

        ' The barcode column is added to the table itself so that barcode values entered in the
        ' grid are stored in the rows. The Contains check keeps repeated calls from adding it
        ' twice.
        If detailTable IsNot Nothing AndAlso Not detailTable.Columns.Contains("barcode") Then
            detailTable.Columns.Add("barcode", GetType(String))
        End If

        ' The grid column is created only if the grid did not already generate one from the table.
        If viewDetail.Columns("barcode") Is Nothing Then
            viewDetail.Columns.AddVisible("barcode", "Barcode")
        End If

        If viewDetail.Columns("barcode") IsNot Nothing Then
            viewDetail.Columns("barcode").Caption = "Barcode"
            viewDetail.Columns("barcode").Width = 109
            ' The VisibleIndex values 0 to 7 give the left-to-right order: barcode, namabarang,
            ' qty, satuan, harga, totalharga, kodelokasi, hapus.
            viewDetail.Columns("barcode").VisibleIndex = 0
            viewDetail.Columns("barcode").OptionsColumn.AllowEdit = True
            viewDetail.Columns("barcode").OptionsColumn.ReadOnly = False
            viewDetail.Columns("barcode").ColumnEdit = repoBarcode
        End If

        If viewDetail.Columns("kodebarang") IsNot Nothing Then
            ' The item code is hidden and locked, so the item is chosen through the namabarang
            ' column's repoBarang editor.
            viewDetail.Columns("kodebarang").Visible = False
            viewDetail.Columns("kodebarang").OptionsColumn.AllowEdit = False
        End If

        If viewDetail.Columns("namabarang") IsNot Nothing Then
            viewDetail.Columns("namabarang").Caption = "NamaBarang"
            viewDetail.Columns("namabarang").Width = 441
            viewDetail.Columns("namabarang").VisibleIndex = 1
            viewDetail.Columns("namabarang").Visible = True
            viewDetail.Columns("namabarang").ColumnEdit = repoBarang
            viewDetail.Columns("namabarang").OptionsColumn.AllowEdit = True
            viewDetail.Columns("namabarang").OptionsColumn.ReadOnly = False
        End If

        If viewDetail.Columns("qty") IsNot Nothing Then
            viewDetail.Columns("qty").Caption = "Qty"
            viewDetail.Columns("qty").VisibleIndex = 2
            viewDetail.Columns("qty").Width = 100
            viewDetail.Columns("qty").DisplayFormat.FormatType = FormatType.Numeric
            ' N2 shows two decimals. For example, 1234.5 displays as 1,234.50, with separators
            ' that depend on the current culture.
            viewDetail.Columns("qty").DisplayFormat.FormatString = "N2"
            viewDetail.Columns("qty").AppearanceHeader.Options.UseTextOptions = True
            viewDetail.Columns("qty").AppearanceHeader.TextOptions.HAlignment = HorzAlignment.Center
            viewDetail.Columns("qty").AppearanceCell.TextOptions.HAlignment = HorzAlignment.Far
        End If

        If viewDetail.Columns("satuan") IsNot Nothing Then
            viewDetail.Columns("satuan").Caption = "Satuan"
            viewDetail.Columns("satuan").VisibleIndex = 3
            viewDetail.Columns("satuan").Width = 120
            viewDetail.Columns("satuan").AppearanceHeader.Options.UseTextOptions = True
            viewDetail.Columns("satuan").AppearanceHeader.TextOptions.HAlignment = HorzAlignment.Center
            viewDetail.Columns("satuan").ColumnEdit = repoSatuan
        End If

        If viewDetail.Columns("harga") IsNot Nothing Then
            viewDetail.Columns("harga").Caption = "HargaSatuan"
            viewDetail.Columns("harga").VisibleIndex = 4
            viewDetail.Columns("harga").Width = 173
            viewDetail.Columns("harga").DisplayFormat.FormatType = FormatType.Numeric
            viewDetail.Columns("harga").DisplayFormat.FormatString = "N2"
            viewDetail.Columns("harga").AppearanceHeader.Options.UseTextOptions = True
            viewDetail.Columns("harga").AppearanceHeader.TextOptions.HAlignment = HorzAlignment.Far
            viewDetail.Columns("harga").AppearanceCell.TextOptions.HAlignment = HorzAlignment.Far
        End If

        If viewDetail.Columns("totalharga") IsNot Nothing Then
            viewDetail.Columns("totalharga").Caption = "HargaTotal"
            viewDetail.Columns("totalharga").VisibleIndex = 5
            viewDetail.Columns("totalharga").Width = 168
            viewDetail.Columns("totalharga").DisplayFormat.FormatType = FormatType.Numeric
            viewDetail.Columns("totalharga").DisplayFormat.FormatString = "N2"
            viewDetail.Columns("totalharga").AppearanceHeader.Options.UseTextOptions = True
            viewDetail.Columns("totalharga").AppearanceHeader.TextOptions.HAlignment = HorzAlignment.Far
            viewDetail.Columns("totalharga").AppearanceCell.TextOptions.HAlignment = HorzAlignment.Far
            ' The total is shown but cannot be edited in the grid.
            viewDetail.Columns("totalharga").OptionsColumn.AllowEdit = False
        End If

        If viewDetail.Columns("kodelokasi") IsNot Nothing Then
            viewDetail.Columns("kodelokasi").Caption = "Lokasi"
            viewDetail.Columns("kodelokasi").VisibleIndex = 6
            viewDetail.Columns("kodelokasi").Width = 170
            viewDetail.Columns("kodelokasi").ColumnEdit = repoLokasi
        End If

        ' kodeakun, konversi and id are only hidden, not removed, so their values stay in each
        ' row.
        If viewDetail.Columns("kodeakun") IsNot Nothing Then
            viewDetail.Columns("kodeakun").Visible = False
        End If

        If viewDetail.Columns("konversi") IsNot Nothing Then
            viewDetail.Columns("konversi").Visible = False
        End If

        If viewDetail.Columns("id") IsNot Nothing Then
            viewDetail.Columns("id").Visible = False
        End If

        ' Unlike the other columns, hapus is created whenever it is missing, so the grid always
        ' shows it with the repoHapus editor. FixedWidth keeps it at 84 pixels.
        Dim colHapus As DevExpress.XtraGrid.Columns.GridColumn = viewDetail.Columns.ColumnByFieldName("hapus")
        If colHapus Is Nothing Then
            colHapus = viewDetail.Columns.AddVisible("hapus", "Hapus")
        End If
        colHapus.ColumnEdit = repoHapus
        colHapus.VisibleIndex = 7
        colHapus.Width = 84
        colHapus.OptionsColumn.FixedWidth = True
        colHapus.AppearanceHeader.Options.UseTextOptions = True
        colHapus.AppearanceHeader.TextOptions.HAlignment = HorzAlignment.Center
    End Sub

    Private Sub viewDetail_InitNewRow(sender As Object, e As InitNewRowEventArgs)
        Try
            ' Each new row starts with zero quantity, price and total, and a conversion factor of
            ' 1.
            viewDetail.SetRowCellValue(e.RowHandle, "qty", 0D)
            viewDetail.SetRowCellValue(e.RowHandle, "harga", 0D)
            viewDetail.SetRowCellValue(e.RowHandle, "totalharga", 0D)
            viewDetail.SetRowCellValue(e.RowHandle, "konversi", 1D)

            ' This runs a database query for every new row. When no location is found, kodelokasi
            ' is left unset.
            Dim kodeLokasi As String = GetDefaultLokasiKode()
            If Not String.IsNullOrWhiteSpace(kodeLokasi) Then
                viewDetail.SetRowCellValue(e.RowHandle, "kodelokasi", kodeLokasi)
            End If

            ' The id is the txtkodepo text, then "-N", then the current tick count. For example,
            ' "PO1" gives "PO1-N" followed by the tick digits.
            viewDetail.SetRowCellValue(e.RowHandle, "id", txtkodepo.Text & "-N" & Date.Now.Ticks.ToString())
        Catch
        End Try
    End Sub

    Private Sub FokusInputBarcodeAwal()
        Try
            EnsureDetailGrid()
            ' The auto filter row is turned off before focusing.
            viewDetail.OptionsView.ShowAutoFilterRow = False

            ' For an empty grid, AddNewRow starts a row, which raises InitNewRow and fills in the
            ' defaults above.
            If viewDetail.DataRowCount = 0 Then
                viewDetail.AddNewRow()
            End If

            ' NewItemRowHandle targets the grid's new-item row, so the barcode is entered there.
            viewDetail.FocusedRowHandle = DevExpress.XtraGrid.GridControl.NewItemRowHandle
            If viewDetail.Columns("barcode") IsNot Nothing Then
                viewDetail.FocusedColumn = viewDetail.Columns("barcode")
            End If
            ' ShowEditor opens the cell editor so that typing goes straight into the barcode cell.
            viewDetail.ShowEditor()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Returns the lowest kodelokasi with dlt='0'. It returns an empty string when no row matches,
    ''' when the value is NULL, or when any error occurs, and errors are silently ignored.
    ''' </summary>
    Private Function GetDefaultLokasiKode() As String
        Try
            bukaDB()
            Using cmd As New MySqlCommand("select kodelokasi from mslokasi where dlt='0' order by kodelokasi limit 1", sqlConnection)
                Dim result As Object = cmd.ExecuteScalar()
                If result IsNot Nothing AndAlso Not IsDBNull(result) Then
                    ' Returning inside Try still runs the Finally block, so the connection is
                    ' closed on this path too.
                    Return Convert.ToString(result)
                End If
            End Using
        Catch
        Finally
            Try
                TutupDB()
            Catch
            End Try
        End Try

        Return String.Empty
    End Function

End Class
