' Prepares the warehouse stock grid: it fills in location names, sets unit cost (HPP) from
' remaining FIFO layers, binds the data to GridControl1 and styles the grid. The master DataTable
' comes from the caller. EnrichMasterWithNamaLokasi fills its Lokasi column.
' OverrideMasterHppFromFifo or PatchMissingMasterHppFromFifo then rewrites HPP and total from
' FetchFifoLayerSummaryTable, matching rows on KodeBarang plus kodelokasi.
' BindMasterWithFifoLayers places the master and the per-layer detail in one DataSet, links them
' on those same two columns, and lets ConfigureMasterDetailFifoView build the expandable detail
' level. Every query runs on the shared sqlConnection, and database errors are swallowed, so
' callers get empty or partial results instead of exceptions.
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports MySql.Data.MySqlClient

Partial Public Class FSTOCKGUDANG
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Copies location names from mslokasi into the Lokasi column, keyed on the trimmed kodelokasi.
    ''' When a code has no name, the code itself is shown, so the column is never left blank for a
    ''' row.
    ''' </summary>
    Private Sub EnrichMasterWithNamaLokasi(ByVal masterTable As DataTable)
        ' If the table has no kodelokasi column, nothing changes and no Lokasi column is added.
        If masterTable Is Nothing OrElse Not masterTable.Columns.Contains("kodelokasi") Then Exit Sub

        If Not masterTable.Columns.Contains("Lokasi") Then
            masterTable.Columns.Add("Lokasi", GetType(String))
        End If

        ' The lookup ignores case, so a master code "gd01" finds the mslokasi entry "GD01" once
        ' both sides are trimmed.
        Dim LokasiMap As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

        ' Any query error is swallowed and leaves the map empty or partly filled; the affected
        ' rows then fall back to showing their raw code.
        Try
            Using cmd As New MySqlCommand("SELECT kodelokasi, lokasi FROM mslokasi", sqlConnection)
                Using rd As MySqlDataReader = cmd.ExecuteReader()
                    While rd.Read()
                        Dim kodeLok As String = Convert.ToString(rd("kodelokasi")).Trim()
                        Dim namaLokasi As String = Convert.ToString(rd("lokasi")).Trim()
                        ' When mslokasi has duplicate codes, the first row read keeps its name and
                        ' later duplicates are ignored.
                        If Not LokasiMap.ContainsKey(kodeLok) Then
                            LokasiMap.Add(kodeLok, namaLokasi)
                        End If
                    End While
                End Using
            End Using
        Catch
        End Try

        For Each row As DataRow In masterTable.Rows
            Dim kodeLok As String = Convert.ToString(row("kodelokasi")).Trim()
            If LokasiMap.ContainsKey(kodeLok) Then
                row("Lokasi") = LokasiMap(kodeLok)
            Else
                ' Example: code "G2" with no mslokasi entry puts "G2" in Lokasi.
                row("Lokasi") = kodeLok
            End If
        Next
    End Sub

    ''' <summary>
    ''' Replaces HPP in every master row whose KodeBarang|kodelokasi key has a positive
    ''' weighted-average FIFO cost, whatever the existing HPP or quantity. It also recomputes total
    ''' as QtyK times the new HPP. If any of the five required columns is missing, or no FIFO rows
    ''' come back, the table stays untouched.
    ''' </summary>
    Private Sub OverrideMasterHppFromFifo(ByVal masterTable As DataTable)
        If masterTable Is Nothing Then Exit Sub
        If Not masterTable.Columns.Contains("KodeBarang") Then Exit Sub
        If Not masterTable.Columns.Contains("kodelokasi") Then Exit Sub
        If Not masterTable.Columns.Contains("QtyK") Then Exit Sub
        If Not masterTable.Columns.Contains("HPP") Then Exit Sub

        Dim fifoSummary As DataTable = FetchFifoLayerSummaryTable()
        If fifoSummary Is Nothing OrElse fifoSummary.Rows.Count = 0 Then Exit Sub

        Dim fifoHppMap As New Dictionary(Of String, Decimal)(StringComparer.OrdinalIgnoreCase)
        For Each fifoRow As DataRow In fifoSummary.Rows
            ' The key joins the two values with "|" and does not trim them, so the master and
            ' summary values must match exactly apart from letter case. A DBNull location becomes
            ' an empty string, which matches the COALESCE(l.kodelokasi,'') in the summary query.
            Dim key As String = Convert.ToString(fifoRow("KodeBarang")) & "|" & Convert.ToString(fifoRow("kodelokasi"))
            ' If the summary holds the same key more than once, the last row read sets the cost.
            fifoHppMap(key) = ToDecimalSafe(fifoRow("HppFifo"))
        Next

        For Each row As DataRow In masterTable.Rows
            Dim key As String = Convert.ToString(row("KodeBarang")) & "|" & Convert.ToString(row("kodelokasi"))
            If fifoHppMap.ContainsKey(key) Then
                Dim fifoHpp As Decimal = fifoHppMap(key)
                ' A zero FIFO cost keeps the existing HPP. Example: QtyK 10 and a FIFO cost of
                ' 2500 give HPP 2500 and total 25000.
                If fifoHpp > 0D Then
                    Dim qty As Decimal = ToDecimalSafe(row("QtyK"))
                    row("HPP") = fifoHpp
                    If masterTable.Columns.Contains("total") Then
                        row("total") = qty * fifoHpp
                    End If
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Uses the same FIFO cost map as OverrideMasterHppFromFifo but only fills gaps: a row changes
    ''' only when QtyK is positive, HPP is zero or less, and its key has a positive FIFO cost.
    ''' Positive costs already in the row are kept.
    ''' </summary>
    Private Sub PatchMissingMasterHppFromFifo(ByVal masterTable As DataTable)
        If masterTable Is Nothing Then Exit Sub
        If Not masterTable.Columns.Contains("KodeBarang") Then Exit Sub
        If Not masterTable.Columns.Contains("kodelokasi") Then Exit Sub
        If Not masterTable.Columns.Contains("QtyK") Then Exit Sub
        If Not masterTable.Columns.Contains("HPP") Then Exit Sub

        Dim fifoSummary As DataTable = FetchFifoLayerSummaryTable()
        If fifoSummary Is Nothing OrElse fifoSummary.Rows.Count = 0 Then Exit Sub

        Dim fifoHppMap As New Dictionary(Of String, Decimal)(StringComparer.OrdinalIgnoreCase)
        For Each fifoRow As DataRow In fifoSummary.Rows
            Dim key As String = Convert.ToString(fifoRow("KodeBarang")) & "|" & Convert.ToString(fifoRow("kodelokasi"))
            fifoHppMap(key) = ToDecimalSafe(fifoRow("HppFifo"))
        Next

        For Each row As DataRow In masterTable.Rows
            Dim existingHpp As Decimal = ToDecimalSafe(row("HPP"))
            Dim qty As Decimal = ToDecimalSafe(row("QtyK"))
            ' Examples: QtyK 4, HPP 0 and FIFO cost 1200 give HPP 1200 and total 4800. QtyK -2 is
            ' skipped. An existing HPP of 900 is kept.
            If qty <= 0D OrElse existingHpp > 0D Then Continue For

            Dim key As String = Convert.ToString(row("KodeBarang")) & "|" & Convert.ToString(row("kodelokasi"))
            If Not fifoHppMap.ContainsKey(key) Then Continue For

            Dim fifoHpp As Decimal = fifoHppMap(key)
            If fifoHpp <= 0D Then Continue For

            row("HPP") = fifoHpp
            If masterTable.Columns.Contains("total") Then
                row("total") = qty * fifoHpp
            End If
        Next
    End Sub

    ''' <summary>
    ''' Runs ApplyAutoHeaderCaptions first so that the explicit captions and widths in
    ''' ConfigureMasterGridCompact, called last, win. For example, NamaBarang ends at width 280, not
    ''' the 260 set here.
    ''' </summary>
    Private Sub ApplyMasterGridStyle()
        ApplyAutoHeaderCaptions(GridView1)

        If GridView1.Columns("NamaBarang") IsNot Nothing Then
            GridView1.Columns("NamaBarang").Width = 260
        End If

        If GridView1.Columns("HJ") IsNot Nothing Then
            GridView1.Columns("HJ").DisplayFormat.FormatType = FormatType.Numeric
            GridView1.Columns("HJ").DisplayFormat.FormatString = "N2"
        End If

        If GridView1.Columns("HPP") IsNot Nothing Then
            GridView1.Columns("HPP").DisplayFormat.FormatType = FormatType.Numeric
            GridView1.Columns("HPP").DisplayFormat.FormatString = "N2"
        End If

        If GridView1.Columns("total") IsNot Nothing Then
            GridView1.Columns("total").DisplayFormat.FormatType = FormatType.Numeric
            GridView1.Columns("total").DisplayFormat.FormatString = "N2"
        End If

        If GridView1.Columns("QtyK") IsNot Nothing Then
            GridView1.Columns("QtyK").DisplayFormat.FormatType = FormatType.Numeric
            GridView1.Columns("QtyK").DisplayFormat.FormatString = "N2"
        End If

        ' Replaces any active filter, hiding rows whose QtyK is exactly zero; rows with negative
        ' stock stay visible.
        GridView1.ActiveFilterString = "[QtyK]<>0"

        ConfigureMasterGridCompact()
    End Sub

    ''' <summary>
    ''' Hides Lokasi, then orders the listed columns by their position in the array and makes them
    ''' visible. Columns not in the list keep whatever visibility they already had. Lokasi is not in
    ''' the list, so it stays hidden, and its Gudang caption and width only take effect if it is
    ''' shown later.
    ''' </summary>
    Private Sub ConfigureMasterGridCompact()
        For Each hiddenColumnName As String In New String() {"Lokasi"}
            If GridView1.Columns(hiddenColumnName) IsNot Nothing Then
                GridView1.Columns(hiddenColumnName).Visible = False
            End If
        Next

        ' Each column's VisibleIndex is its position in this array; a column missing from the data
        ' is skipped and its position is left unused.
        Dim columnOrder As String() = New String() {"KodeBarang", "Barcode", "NamaBarang", "Kategori", "Merk", "QtyK", "Satuan", "HJ", "NamaSupplier", "Aktif", "Jenis", "PPN", "kodelokasi", "HPP", "total"}
        For i As Integer = 0 To columnOrder.Length - 1
            If GridView1.Columns(columnOrder(i)) IsNot Nothing Then
                GridView1.Columns(columnOrder(i)).Visible = True
                GridView1.Columns(columnOrder(i)).VisibleIndex = i
            End If
        Next

        ' With ColumnAutoWidth on, the widths below act as relative sizes stretched to fit the
        ' grid, and MinWidth sets the floor for each column.
        GridView1.OptionsView.ColumnAutoWidth = True

        If GridView1.Columns("KodeBarang") IsNot Nothing Then
            GridView1.Columns("KodeBarang").Caption = "KodeBarang"
            GridView1.Columns("KodeBarang").Width = 95
            GridView1.Columns("KodeBarang").MinWidth = 80
        End If

        If GridView1.Columns("NamaBarang") IsNot Nothing Then
            GridView1.Columns("NamaBarang").Caption = "NamaBarang"
            GridView1.Columns("NamaBarang").Width = 280
            GridView1.Columns("NamaBarang").MinWidth = 200
        End If

        If GridView1.Columns("Barcode") IsNot Nothing Then
            GridView1.Columns("Barcode").Width = 90
            GridView1.Columns("Barcode").MinWidth = 80
        End If

        If GridView1.Columns("Kategori") IsNot Nothing Then
            GridView1.Columns("Kategori").Width = 90
            GridView1.Columns("Kategori").MinWidth = 80
        End If

        If GridView1.Columns("Merk") IsNot Nothing Then
            GridView1.Columns("Merk").Width = 80
            GridView1.Columns("Merk").MinWidth = 70
        End If

        If GridView1.Columns("QtyK") IsNot Nothing Then
            GridView1.Columns("QtyK").Caption = "QtyK"
            GridView1.Columns("QtyK").Width = 85
            GridView1.Columns("QtyK").MinWidth = 70
            GridView1.Columns("QtyK").AppearanceCell.TextOptions.HAlignment = HorzAlignment.Far
            GridView1.Columns("QtyK").AppearanceHeader.TextOptions.HAlignment = HorzAlignment.Center
        End If

        If GridView1.Columns("Satuan") IsNot Nothing Then
            GridView1.Columns("Satuan").Width = 70
            GridView1.Columns("Satuan").MinWidth = 60
        End If

        If GridView1.Columns("HJ") IsNot Nothing Then
            GridView1.Columns("HJ").Width = 100
            GridView1.Columns("HJ").MinWidth = 90
            GridView1.Columns("HJ").AppearanceCell.TextOptions.HAlignment = HorzAlignment.Far
            GridView1.Columns("HJ").AppearanceHeader.TextOptions.HAlignment = HorzAlignment.Center
        End If

        If GridView1.Columns("NamaSupplier") IsNot Nothing Then
            GridView1.Columns("NamaSupplier").Caption = "NamaSupplier"
            GridView1.Columns("NamaSupplier").Width = 110
            GridView1.Columns("NamaSupplier").MinWidth = 100
        End If

        If GridView1.Columns("Aktif") IsNot Nothing Then
            GridView1.Columns("Aktif").Width = 70
            GridView1.Columns("Aktif").MinWidth = 60
        End If

        If GridView1.Columns("Jenis") IsNot Nothing Then
            GridView1.Columns("Jenis").Width = 70
            GridView1.Columns("Jenis").MinWidth = 60
        End If

        If GridView1.Columns("PPN") IsNot Nothing Then
            GridView1.Columns("PPN").Width = 55
            GridView1.Columns("PPN").MinWidth = 50
        End If

        If GridView1.Columns("kodelokasi") IsNot Nothing Then
            GridView1.Columns("kodelokasi").Caption = "kodelokasi"
            GridView1.Columns("kodelokasi").Width = 80
            GridView1.Columns("kodelokasi").MinWidth = 70
        End If

        If GridView1.Columns("Lokasi") IsNot Nothing Then
            GridView1.Columns("Lokasi").Caption = "Gudang"
            GridView1.Columns("Lokasi").Width = 140
            GridView1.Columns("Lokasi").MinWidth = 90
        End If

        If GridView1.Columns("HPP") IsNot Nothing Then
            GridView1.Columns("HPP").Width = 120
            GridView1.Columns("HPP").MinWidth = 100
            GridView1.Columns("HPP").AppearanceCell.TextOptions.HAlignment = HorzAlignment.Far
            GridView1.Columns("HPP").AppearanceHeader.TextOptions.HAlignment = HorzAlignment.Center
        End If

        If GridView1.Columns("total") IsNot Nothing Then
            GridView1.Columns("total").Caption = "total"
            GridView1.Columns("total").Width = 140
            GridView1.Columns("total").MinWidth = 120
            GridView1.Columns("total").AppearanceCell.TextOptions.HAlignment = HorzAlignment.Far
            GridView1.Columns("total").AppearanceHeader.TextOptions.HAlignment = HorzAlignment.Center
        End If
    End Sub

    ''' <summary>
    ''' Binds the master table and its FIFO layer rows to GridControl1 as master and detail. A null
    ''' master clears the grid. A DataTable can belong to only one DataSet, so the master passed in
    ''' must not already sit in another DataSet.
    ''' </summary>
    Private Sub BindMasterWithFifoLayers(ByVal masterTable As DataTable, ByVal includeCurrentFifoDetail As Boolean)
        If masterTable Is Nothing Then
            GridControl1.DataSource = Nothing
            Exit Sub
        End If

        masterTable.TableName = "Master"
        Dim gridData As New DataSet()
        gridData.Tables.Add(masterTable)

        ' When includeCurrentFifoDetail is False, an empty detail table with the same columns is
        ' bound, so no row has layers to expand. The same instance is kept in fifoLayerCacheTable.
        Dim fifoDetail As DataTable = If(includeCurrentFifoDetail, FetchFifoLayerDetailTable(), CreateFifoLayerSchemaTable())
        fifoLayerCacheTable = fifoDetail
        fifoDetail.TableName = "FifoDetail"
        gridData.Tables.Add(fifoDetail)

        ' The detail table from FetchFifoLayerDetailTable or CreateFifoLayerSchemaTable always has
        ' both key columns, so whether the relation is created depends on the master table's
        ' columns.
        If gridData.Tables("Master").Columns.Contains("KodeBarang") AndAlso _
           gridData.Tables("Master").Columns.Contains("kodelokasi") AndAlso _
           gridData.Tables("FifoDetail").Columns.Contains("KodeBarang") AndAlso _
           gridData.Tables("FifoDetail").Columns.Contains("kodelokasi") Then
            ' Passing False creates no constraints, so duplicate master keys are allowed. Detail
            ' rows without a matching master row are also allowed; they are simply never shown.
            gridData.Relations.Add(
                FifoRelationName,
                New DataColumn() {gridData.Tables("Master").Columns("KodeBarang"), gridData.Tables("Master").Columns("kodelokasi")},
                New DataColumn() {gridData.Tables("FifoDetail").Columns("KodeBarang"), gridData.Tables("FifoDetail").Columns("kodelokasi")},
                False
            )
        End If

        ' DataMember selects Master as the top level; detail rows are reached through
        ' FifoRelationName.
        GridControl1.DataSource = gridData
        GridControl1.DataMember = "Master"

        ConfigureMasterDetailFifoView()
    End Sub

    ''' <summary>
    ''' Checks whether trfifo_layer exists in the current database. Any error counts as "not
    ''' present", which makes both fetch methods return empty tables.
    ''' </summary>
    Private Function HasFifoLayerTable() As Boolean
        Try
            Using cmd As New MySqlCommand("SELECT COUNT(*) FROM information_schema.tables WHERE table_schema = DATABASE() AND table_name = 'trfifo_layer'", sqlConnection)
                Return Convert.ToInt32(cmd.ExecuteScalar()) > 0
            End Using
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Builds a SQL cost expression for the given layer alias. For PEMBELIAN layers it reads the
    ''' matching purchase detail line (kodepi = source_no, ID as text = source_detail_id) and
    ''' divides hargatotal by qty times konversi, treating a zero or null konversi as 1. Example:
    ''' hargatotal 120000, qty 10, konversi 12 gives 1000 per unit. A zero divisor, a missing detail
    ''' line, or any other source type falls back to hpp_unit.
    ''' </summary>
    Private Function BuildFifoEffectiveHppSql(ByVal layerAlias As String) As String
        Return "CASE WHEN " & layerAlias & ".source_type = 'PEMBELIAN' THEN " & _
               "COALESCE((SELECT CASE WHEN (COALESCE(d.qty,0) * COALESCE(NULLIF(d.konversi,0),1)) = 0 THEN " & layerAlias & ".hpp_unit ELSE COALESCE(d.hargatotal,0) / (COALESCE(d.qty,0) * COALESCE(NULLIF(d.konversi,0),1)) END FROM trpidetail d WHERE d.kodepi = " & layerAlias & ".source_no AND CAST(d.ID AS CHAR) = " & layerAlias & ".source_detail_id LIMIT 1), " & layerAlias & ".hpp_unit) " & _
               "ELSE " & layerAlias & ".hpp_unit END"
    End Function

    ''' <summary>
    ''' Returns one row per FIFO layer with stock left (qty_sisa &gt; 0), ordered by item, location,
    ''' entry date and layer_id, so the oldest layers come first within each key. TotalHarga is
    ''' qty_sisa times hpp_unit for that layer.
    ''' </summary>
    Private Function FetchFifoLayerDetailTable() As DataTable
        ' Starting from CreateFifoLayerSchemaTable means the caller always gets the detail
        ' columns, even when the table does not exist or the query fails.
        Dim resultTable As DataTable = CreateFifoLayerSchemaTable()

        Try
            If Not HasFifoLayerTable() Then Return resultTable

            Dim sql As String = "SELECT l.kodebarang AS KodeBarang, COALESCE(l.kodelokasi,'') AS kodelokasi, " & _
                "       l.tanggal_masuk AS TanggalMasuk, l.source_type AS Sumber, l.source_no AS NoRef, " & _
                "       l.qty_sisa AS Qty, COALESCE(b.satuan,'') AS Satuan, " & _
                "       COALESCE(k.lokasi,'') AS Lokasi, " & _
                "       l.hpp_unit AS HPP, " & _
                "       (l.qty_sisa * l.hpp_unit) AS TotalHarga " & _
                "FROM trfifo_layer l " & _
                "LEFT JOIN msbarang b ON b.kodebarang = l.kodebarang " & _
                "LEFT JOIN mslokasi k ON k.kodelokasi = l.kodelokasi " & _
                "WHERE l.qty_sisa > 0 " & _
                "ORDER BY l.kodebarang, l.kodelokasi, l.tanggal_masuk, l.layer_id"

            Using cmd As New MySqlDataAdapter(sql, sqlConnection)
                ' Fill matches result columns to the existing schema by name, so the SQL aliases
                ' must equal the schema column names.
                cmd.Fill(resultTable)
            End Using
        Catch
        End Try

        Return resultTable
    End Function

    ''' <summary>
    ''' Groups layers with stock left by item and location and computes a weighted-average cost.
    ''' Example: layers of 10 at 1000 and 5 at 1300 give QtyFifo 15, NilaiFifo 16500 and HppFifo
    ''' 1100. Item attributes come from msbarang and mssupplier with defaults when null. Within this
    ''' file only the key columns and HppFifo are read.
    ''' </summary>
    Private Function FetchFifoLayerSummaryTable() As DataTable
        Dim resultTable As New DataTable()
        resultTable.Columns.Add("KodeBarang", GetType(String))
        resultTable.Columns.Add("kodelokasi", GetType(String))
        resultTable.Columns.Add("QtyFifo", GetType(Decimal))
        resultTable.Columns.Add("NilaiFifo", GetType(Decimal))
        resultTable.Columns.Add("HppFifo", GetType(Decimal))
        resultTable.Columns.Add("Barcode", GetType(String))
        resultTable.Columns.Add("NamaBarang", GetType(String))
        resultTable.Columns.Add("Satuan", GetType(String))
        resultTable.Columns.Add("HJ", GetType(Decimal))
        resultTable.Columns.Add("NamaSupplier", GetType(String))
        resultTable.Columns.Add("Aktif", GetType(String))
        resultTable.Columns.Add("Jenis", GetType(String))
        resultTable.Columns.Add("PPN", GetType(String))

        Try
            ' The columns are declared before this check, so an empty result still has the
            ' expected schema for the callers' key lookups.
            If Not HasFifoLayerTable() Then Return resultTable

            Dim sql As String = "SELECT l.kodebarang AS KodeBarang, COALESCE(l.kodelokasi,'') AS kodelokasi, " & _
                "       SUM(l.qty_sisa) AS QtyFifo, " & _
                "       SUM(l.qty_sisa * l.hpp_unit) AS NilaiFifo, " & _
                "       CASE WHEN SUM(l.qty_sisa) = 0 THEN 0 ELSE SUM(l.qty_sisa * l.hpp_unit) / SUM(l.qty_sisa) END AS HppFifo, " & _
                "       COALESCE(b.barcode,'') AS Barcode, " & _
                "       COALESCE(b.namabarang,'') AS NamaBarang, " & _
                "       COALESCE(b.satuan,'') AS Satuan, " & _
                "       COALESCE(b.hj,0) AS HJ, " & _
                "       COALESCE(s.namasupplier,'') AS NamaSupplier, " & _
                "       COALESCE(b.aktif,'AKTIF') AS Aktif, " & _
                "       COALESCE(b.jenis,'') AS Jenis, " & _
                "       COALESCE(b.ppn,'N') AS PPN " & _
                "FROM trfifo_layer l " & _
                "LEFT JOIN msbarang b ON b.kodebarang = l.kodebarang " & _
                "LEFT JOIN mssupplier s ON s.kodesupplier = b.kodesupplier " & _
                "WHERE l.qty_sisa > 0 " & _
                "GROUP BY l.kodebarang, l.kodelokasi, b.barcode, b.namabarang, b.satuan, b.hj, s.namasupplier, b.aktif, b.jenis, b.ppn"

            Using cmd As New MySqlDataAdapter(sql, sqlConnection)
                cmd.Fill(resultTable)
            End Using
        Catch
        End Try

        Return resultTable
    End Function

    ''' <summary>
    ''' Sets the column layout of the FIFO detail level. It serves both as the empty detail table
    ''' and as the fill target in FetchFifoLayerDetailTable, so its names must match that query's
    ''' aliases and the relation's key columns.
    ''' </summary>
    Private Function CreateFifoLayerSchemaTable() As DataTable
        Dim schemaTable As New DataTable()
        schemaTable.Columns.Add("KodeBarang", GetType(String))
        schemaTable.Columns.Add("kodelokasi", GetType(String))
        schemaTable.Columns.Add("TanggalMasuk", GetType(DateTime))
        schemaTable.Columns.Add("Sumber", GetType(String))
        schemaTable.Columns.Add("NoRef", GetType(String))
        schemaTable.Columns.Add("Qty", GetType(Decimal))
        schemaTable.Columns.Add("Satuan", GetType(String))
        schemaTable.Columns.Add("Lokasi", GetType(String))
        schemaTable.Columns.Add("HPP", GetType(Decimal))
        schemaTable.Columns.Add("TotalHarga", GetType(Decimal))
        Return schemaTable
    End Function

    ''' <summary>
    ''' Creates the detail view only once and keeps it in fifoMasterDetailView, then rebuilds the
    ''' level tree on every bind. Clearing the nodes first keeps repeated binds from stacking
    ''' duplicate detail levels.
    ''' </summary>
    Private Sub ConfigureMasterDetailFifoView()
        If fifoMasterDetailView Is Nothing Then
            fifoMasterDetailView = New GridView(GridControl1)
            fifoMasterDetailView.Name = "GridViewFifoLayer"
            fifoMasterDetailView.OptionsBehavior.Editable = False
            fifoMasterDetailView.OptionsView.ShowGroupPanel = False
            fifoMasterDetailView.OptionsView.ShowIndicator = False
            fifoMasterDetailView.OptionsView.ShowAutoFilterRow = False
            GridControl1.ViewCollection.Add(fifoMasterDetailView)
        End If

        GridControl1.LevelTree.Nodes.Clear()
        Dim detailNode As New GridLevelNode()
        detailNode.RelationName = FifoRelationName
        detailNode.LevelTemplate = fifoMasterDetailView
        GridControl1.LevelTree.Nodes.Add(detailNode)

        ' Turns on master-detail mode for GridView1. Empty details cannot be expanded, so rows
        ' whose key has no remaining layers offer nothing to open.
        GridView1.OptionsDetail.EnableMasterViewMode = True
        GridView1.OptionsDetail.ShowDetailTabs = False
        GridView1.OptionsDetail.AllowExpandEmptyDetails = False

        ' PopulateColumns rebuilds the detail columns, so the captions and FormatFifoDetailView
        ' formatting must be applied after it.
        fifoMasterDetailView.PopulateColumns()
        ApplyAutoHeaderCaptions(fifoMasterDetailView)
        FormatFifoDetailView(fifoMasterDetailView)
    End Sub

End Class
