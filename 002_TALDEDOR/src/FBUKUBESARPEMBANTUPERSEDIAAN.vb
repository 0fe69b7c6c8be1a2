' Reconciles one inventory account's general-ledger balance against stock-movement values up to
' and including an end date, with views by item, document, journal line and FIFO layer. All loads
' run one at a time on a BackgroundWorker. StartLoad captures the account, date and load mode into
' a request, LoadReconciliation runs the matching MySQL queries off the UI thread, and the
' completion handler binds the returned table to its grid. The item summary loads when the form
' opens and on every refresh; the other three tabs load when first selected, tracked by flags that
' RefreshReconciliation clears. A load requested while the worker is busy is parked in
' pendingLoadMode and started from the completion handler, and discardRunningLoad drops a result
' computed for an account or date that has since changed.
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid

Public Class FBUKUBESARPEMBANTUPERSEDIAAN
    ''' <summary>
    ''' Account shown when no caller supplies one through OpenFromAccount or OpenForClosing.
    ''' </summary>
    Private Const DefaultKodeAkun As String = "110501"

    Private ReadOnly loadWorker As New System.ComponentModel.BackgroundWorker()
    Private waitForm As WaitForm1
    ''' <summary>
    ''' Holds the account passed in before the form has loaded; Load copies it into the lookup, and
    ''' later calls overwrite it.
    ''' </summary>
    Private pendingKodeAkun As String = DefaultKodeAkun
    ''' <summary>
    ''' Null means Load falls back to today's date.
    ''' </summary>
    Private pendingTanggalAkhir As Date?
    ''' <summary>
    ''' An empty string means no load is queued. Only one mode is held, so a later request made
    ''' during the same busy period replaces an earlier one.
    ''' </summary>
    Private pendingLoadMode As String = ""
    ''' <summary>
    ''' Set at the end of Load. Until then the Open methods only store values, and tab changes start
    ''' nothing.
    ''' </summary>
    Private isLoaded As Boolean
    ''' <summary>
    ''' Per-tab loaded flags. Only a successful load of that mode sets them, and
    ''' RefreshReconciliation clears all three.
    ''' </summary>
    Private dokumenLoaded As Boolean
    Private jurnalLoaded As Boolean
    Private layerLoaded As Boolean
    ''' <summary>
    ''' Set by RefreshReconciliation when it is called while a load is running, so that load's
    ''' result is thrown away rather than shown.
    ''' </summary>
    Private discardRunningLoad As Boolean

    Public Sub New()
        InitializeComponent()
        ' The handlers are wired in the constructor, so the worker is ready before Load starts the
        ' first refresh.
        AddHandler loadWorker.DoWork, AddressOf LoadWorker_DoWork
        AddHandler loadWorker.RunWorkerCompleted, AddressOf LoadWorker_RunWorkerCompleted
    End Sub

    ''' <summary>
    ''' A blank or null code keeps the previously stored account. Before Load, the value is only
    ''' stored; after Load, it is applied to the lookup and a full refresh starts immediately.
    ''' </summary>
    Public Sub OpenFromAccount(kodeAkun As String)
        If Not String.IsNullOrWhiteSpace(kodeAkun) Then
            pendingKodeAkun = kodeAkun.Trim()
        End If
        If isLoaded Then
            lkpAkun.EditValue = pendingKodeAkun
            RefreshReconciliation()
        End If
    End Sub

    ''' <summary>
    ''' The date always replaces any stored date with its time part removed. The account follows the
    ''' same blank-keeps-previous rule as OpenFromAccount.
    ''' </summary>
    Public Sub OpenForClosing(kodeAkun As String, tanggalAkhir As Date)
        If Not String.IsNullOrWhiteSpace(kodeAkun) Then
            pendingKodeAkun = kodeAkun.Trim()
        End If
        pendingTanggalAkhir = tanggalAkhir.Date
        If isLoaded Then
            lkpAkun.EditValue = pendingKodeAkun
            dtTanggalAkhir.EditValue = pendingTanggalAkhir.Value
            RefreshReconciliation()
        End If
    End Sub

    Private Sub FBUKUBESARPEMBANTUPERSEDIAAN_Load(sender As Object, e As EventArgs) _
        Handles MyBase.Load
        ' A date from OpenForClosing takes precedence over today.
        dtTanggalAkhir.EditValue = If(pendingTanggalAkhir.HasValue, pendingTanggalAkhir.Value, Date.Today)
        ' The account list is filled before the stored account is assigned, so the value is
        ' matched against a populated data source.
        LoadInventoryAccounts()
        lkpAkun.EditValue = pendingKodeAkun

        ' These row-style handlers colour mismatched rows. The journal and layer views get no such
        ' handler.
        AddHandler viewBarang.RowCellStyle, AddressOf ViewBarang_RowCellStyle
        AddHandler viewDokumen.RowCellStyle, AddressOf ViewDokumen_RowCellStyle

        ' Set before the first refresh because the completion handler calls
        ' tabControl_SelectedPageChanged, which does nothing until this flag is true.
        isLoaded = True
        RefreshReconciliation()
    End Sub

    ''' <summary>
    ''' Fills the account lookup synchronously on the UI thread. It lists only non-deleted accounts
    ''' (dlt null or '0') that at least one item uses as its inventory account. DISTINCT collapses
    ''' the many items that share an account to one entry.
    ''' </summary>
    Private Sub LoadInventoryAccounts()
        Dim dt As New DataTable()
        bacanote()
        Using conn As New MySql.Data.MySqlClient.MySqlConnection(konek)
            conn.Open()
            Dim sql As String =
                "SELECT DISTINCT TRIM(a.kodeakun) AS KodeAkun, " &
                "CONCAT(TRIM(a.kodeakun), ' - ', COALESCE(a.namaakun,'')) AS NamaAkun " &
                "FROM msakun a " &
                "INNER JOIN msbarang b ON TRIM(b.kodeakunpersediaan)=TRIM(a.kodeakun) " &
                "WHERE COALESCE(a.dlt,'0')='0' " &
                "ORDER BY KodeAkun"
            Using da As New MySql.Data.MySqlClient.MySqlDataAdapter(sql, conn)
                da.Fill(dt)
            End Using
        End Using

        lkpAkun.Properties.DataSource = dt
        lkpAkun.Properties.ValueMember = "KodeAkun"
        lkpAkun.Properties.DisplayMember = "NamaAkun"
        lkpAkun.Properties.PopulateColumns()
        ' Captions are set only when PopulateColumns actually created the column from the data
        ' source.
        If lkpAkun.Properties.Columns("KodeAkun") IsNot Nothing Then lkpAkun.Properties.Columns("KodeAkun").Caption = "Kode Akun"
        If lkpAkun.Properties.Columns("NamaAkun") IsNot Nothing Then lkpAkun.Properties.Columns("NamaAkun").Caption = "Nama Akun"
        lkpAkun.Properties.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup
    End Sub

    ''' <summary>
    ''' If the worker is busy, the mode is queued and the method returns before validation. The
    ''' queued request is checked against the account and date current at the moment the completion
    ''' handler restarts it.
    ''' </summary>
    Private Sub StartLoad(Optional loadMode As String = "BARANG")
        If loadWorker.IsBusy Then
            pendingLoadMode = loadMode
            Return
        End If

        ' An empty lookup converts to an empty string, so the user gets a prompt and no load
        ' starts.
        Dim kodeAkun = Convert.ToString(lkpAkun.EditValue).Trim()
        If kodeAkun = "" Then
            DevExpress.XtraEditors.XtraMessageBox.Show("Pilih akun persediaan terlebih dahulu.",
                                                       "Buku Besar Pembantu Persediaan",
                                                       MessageBoxButtons.OK,
                                                       MessageBoxIcon.Information)
            Return
        End If

        ' Falls back to today when the date editor is empty.
        Dim tanggalAkhir As Date = Date.Today
        If dtTanggalAkhir.EditValue IsNot Nothing Then
            tanggalAkhir = Convert.ToDateTime(dtTanggalAkhir.EditValue).Date
        End If

        ' Cleared before starting because this run now covers whatever was queued.
        pendingLoadMode = ""
        ' The account, date and refresh controls are locked during the load. OpenFromAccount or
        ' OpenForClosing can still trigger a refresh meanwhile, and discardRunningLoad handles
        ' that case.
        SetLoadingState(True)
        WaitFormHelper.ShowCenteredWait(Me,
                                       waitForm,
                                       "PERSEDIAAN",
                                       "Menghitung FIFO dan mencocokkan buku besar...")
        ' The worker receives these values captured on the UI thread and never reads the controls
        ' itself.
        loadWorker.RunWorkerAsync(New ReconciliationRequest() With {
            .KodeAkun = kodeAkun,
            .TanggalAkhir = tanggalAkhir,
            .LoadMode = loadMode
        })
    End Sub

    Private Sub SetLoadingState(isLoading As Boolean)
        btnRefresh.Enabled = Not isLoading
        lkpAkun.Enabled = Not isLoading
        dtTanggalAkhir.Enabled = Not isLoading
    End Sub

    ''' <summary>
    ''' Runs on a worker thread. Any exception from LoadReconciliation reaches the completion
    ''' handler as e.Error.
    ''' </summary>
    Private Sub LoadWorker_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs)
        Dim request = DirectCast(e.Argument, ReconciliationRequest)
        e.Result = LoadReconciliation(request)
    End Sub

    ''' <summary>
    ''' Opens one connection per request and fills only the part the mode asks for; every other
    ''' table stays an empty DataTable. The mode is echoed in the result so the completion handler
    ''' knows which grid to bind. Any mode other than the three named ones runs the item summary
    ''' together with both totals.
    ''' </summary>
    Private Function LoadReconciliation(request As ReconciliationRequest) As ReconciliationResult
        Dim result As New ReconciliationResult() With {
            .Barang = New DataTable(),
            .Dokumen = New DataTable(),
            .Jurnal = New DataTable(),
            .Layer = New DataTable(),
            .LoadMode = request.LoadMode
        }

        bacanote()
        Using conn As New MySql.Data.MySqlClient.MySqlConnection(konek)
            conn.Open()
            Select Case request.LoadMode
                Case "DOKUMEN"
                    result.Dokumen = FillTable(conn, BuildDokumenSql(), request, "Dokumen")
                Case "JURNAL"
                    result.Jurnal = FillTable(conn, BuildJurnalSql(), request, "Jurnal")
                Case "LAYER"
                    result.Layer = FillTable(conn, BuildLayerSql(), request, "Layer")
                Case Else
                    result.Barang = BuildBarangSummary(conn, request)
                    ' Net debit minus credit over every ledger row of the account. Using "less
                    ' than end date plus one day" includes a row at 23:59 on the end date and
                    ' excludes one at midnight the next day. Rows whose text date cannot be parsed
                    ' compare as NULL and are left out.
                    result.SaldoBukuBesar = ExecuteDecimal(conn, "SELECT COALESCE(SUM(COALESCE(D,0)-COALESCE(K,0)),0) FROM vwprabukubesar WHERE TRIM(kodeakun)=@kodeakun AND " & BuildLedgerDateExpression("tanggal") & " < DATE_ADD(@tanggalakhir, INTERVAL 1 DAY)", request, "SaldoBukuBesar")
                    ' Net stock value, in minus out, of all movements for items whose inventory
                    ' account is this account, using the same end-of-day cutoff.
                    result.NilaiStockGudang = ExecuteDecimal(conn, "SELECT COALESCE(SUM(COALESCE(sm.nilai_in,0)-COALESCE(sm.nilai_out,0)),0) FROM trstock_movement sm INNER JOIN msbarang b ON b.kodebarang=sm.kodebarang WHERE TRIM(COALESCE(b.kodeakunpersediaan,''))=@kodeakun AND sm.tanggal<DATE_ADD(@tanggalakhir,INTERVAL 1 DAY)", request, "NilaiStockGudang")
            End Select
        End Using

        Return result
    End Function

    ''' <summary>
    ''' Adds the shared account and date parameters to the adapter's select command before filling.
    ''' </summary>
    Private Function FillTable(conn As MySql.Data.MySqlClient.MySqlConnection,
                               sql As String,
                               request As ReconciliationRequest,
                               queryName As String) As DataTable
        Dim dt As New DataTable()
        Dim watch = Stopwatch.StartNew()
        Using da As New MySql.Data.MySqlClient.MySqlDataAdapter(sql, conn)
            AddRequestParameters(da.SelectCommand, request)
            da.Fill(dt)
        End Using
        Return dt
    End Function

    ''' <summary>
    ''' Returns 0 when the scalar is null or DBNull; otherwise converts the value to Decimal.
    ''' </summary>
    Private Function ExecuteDecimal(conn As MySql.Data.MySqlClient.MySqlConnection,
                                    sql As String,
                                    request As ReconciliationRequest,
                                    queryName As String) As Decimal
        Dim watch = Stopwatch.StartNew()
        Using cmd As New MySql.Data.MySqlClient.MySqlCommand(sql, conn)
            AddRequestParameters(cmd, request)
            Dim value = cmd.ExecuteScalar()
            If value Is Nothing OrElse IsDBNull(value) Then Return 0D
            Return Convert.ToDecimal(value)
        End Using
    End Function

    ''' <summary>
    ''' Every query here reads the same two parameters. The date is typed as Date, so no time part
    ''' reaches the server.
    ''' </summary>
    Private Sub AddRequestParameters(cmd As MySql.Data.MySqlClient.MySqlCommand,
                                     request As ReconciliationRequest)
        cmd.Parameters.AddWithValue("@kodeakun", request.KodeAkun)
        cmd.Parameters.Add("@tanggalakhir", MySql.Data.MySqlClient.MySqlDbType.Date).Value = request.TanggalAkhir.Date
    End Sub

    ''' <summary>
    ''' Builds a SQL expression that parses a text date column by trying each format in order and
    ''' keeping the first non-null result. Because day-first dashed and slashed forms are tried
    ''' before month-first ones, an ambiguous value such as 03-04-year is read as 3 April. A value
    ''' matching no format becomes NULL.
    ''' </summary>
    Private Function BuildLedgerDateExpression(fieldName As String) As String
        Return "COALESCE(STR_TO_DATE(" & fieldName & ", '%Y-%m-%d'), " &
               "STR_TO_DATE(" & fieldName & ", '%Y-%m-%d %H:%i:%s'), " &
               "STR_TO_DATE(" & fieldName & ", '%d-%m-%Y'), " &
               "STR_TO_DATE(" & fieldName & ", '%d/%m/%Y'), " &
               "STR_TO_DATE(" & fieldName & ", '%m-%d-%Y'), " &
               "STR_TO_DATE(" & fieldName & ", '%m/%d/%Y'))"
    End Function

    ''' <summary>
    ''' Spreads each document's GL amount over its items in proportion to their share of that
    ''' document's stock value. For example, a document with item A at 300 and item B at 100 (stock
    ''' total 400) and GL 200 gives A 200*300/400=150 and B 50. GL from documents with no stock
    ''' rows, or with a stock total within 0.01 of zero, goes into one unallocated row.
    ''' </summary>
    Private Function BuildBarangSummary(conn As MySql.Data.MySqlClient.MySqlConnection,
                                        request As ReconciliationRequest) As DataTable
        Dim dtStock = FillTable(conn, BuildBarangMovementSql(), request, "BarangStock")
        Dim dtGL = FillTable(conn, BuildBarangGlSql(), request, "BarangGL")
        Dim stockByDoc As New Dictionary(Of String, Decimal)(StringComparer.OrdinalIgnoreCase)
        Dim glByDoc As New Dictionary(Of String, Decimal)(StringComparer.OrdinalIgnoreCase)
        Dim stockByItem As New Dictionary(Of String, Decimal)(StringComparer.OrdinalIgnoreCase)
        Dim glByItem As New Dictionary(Of String, Decimal)(StringComparer.OrdinalIgnoreCase)
        Dim item As New Dictionary(Of String, String())(StringComparer.OrdinalIgnoreCase)

        ' The first pass totals stock per document across items, because the movement query
        ' returns one row per document and item pair.
        For Each row As DataRow In dtStock.Rows
            Dim doc As String = Convert.ToString(row("KodeTransaksi")).Trim()
            Dim value As Decimal = Convert.ToDecimal(row("NilaiStock"))
            If Not stockByDoc.ContainsKey(doc) Then stockByDoc(doc) = 0D
            stockByDoc(doc) += value
        Next

        ' The GL query already groups by document, so plain assignment is enough here.
        For Each row As DataRow In dtGL.Rows
            Dim doc As String = Convert.ToString(row("KodeTransaksi")).Trim()
            glByDoc(doc) = Convert.ToDecimal(row("NilaiGL"))
        Next

        For Each row As DataRow In dtStock.Rows
            Dim doc As String = Convert.ToString(row("KodeTransaksi")).Trim()
            Dim kodeBarang As String = Convert.ToString(row("KodeBarang")).Trim()
            Dim value As Decimal = Convert.ToDecimal(row("NilaiStock"))
            ' The first row seen for an item records its barcode and name, and gives it a zero GL
            ' entry so it appears even when nothing is allocated to it.
            If Not stockByItem.ContainsKey(kodeBarang) Then
                stockByItem(kodeBarang) = 0D
                glByItem(kodeBarang) = 0D
                item(kodeBarang) = {Convert.ToString(row("Barcode")), Convert.ToString(row("NamaBarang"))}
            End If
            stockByItem(kodeBarang) += value
            Dim stockDoc As Decimal = stockByDoc(doc)
            ' The 0.01 threshold keeps the division away from zero and near-zero document totals.
            If Math.Abs(stockDoc) > 0.01D AndAlso glByDoc.ContainsKey(doc) Then
                glByItem(kodeBarang) += (glByDoc(doc) * value) / stockDoc
            End If
        Next

        Dim result = CreateBarangSummaryTable()
        For Each kodeBarang In stockByItem.Keys
            AddBarangSummaryRow(result,
                                kodeBarang,
                                item(kodeBarang)(0),
                                item(kodeBarang)(1),
                                stockByItem(kodeBarang),
                                glByItem(kodeBarang))
        Next

        Dim unallocatedGl As Decimal = 0D
        For Each gl In glByDoc
            ' Both queries trim and null-coalesce their document numbers, so the keys line up.
            ' Null document numbers on both sides meet under the empty key.
            If Not stockByDoc.ContainsKey(gl.Key) OrElse Math.Abs(stockByDoc(gl.Key)) <= 0.01D Then
                unallocatedGl += gl.Value
            End If
        Next
        ' The unallocated row has a blank code and barcode and zero stock, so its difference is
        ' minus the unallocated GL.
        If Math.Abs(unallocatedGl) > 0.01D Then
            AddBarangSummaryRow(result, "", "", "TANPA BARANG / TIDAK TERALOKASI", 0D, unallocatedGl)
        End If

        ' SortOrder 0 marks mismatches, so those rows sort first, largest absolute difference
        ' next, then by name. The helper columns are removed after ToTable so the grid never shows
        ' them.
        Dim sortedView As New DataView(result) With {
            .Sort = "SortOrder ASC, SelisihAbs DESC, NamaBarang ASC"
        }
        Dim sorted = sortedView.ToTable()
        sorted.Columns.Remove("SortOrder")
        sorted.Columns.Remove("SelisihAbs")
        Return sorted
    End Function

    Private Function CreateBarangSummaryTable() As DataTable
        Dim dt As New DataTable()
        dt.Columns.Add("KodeBarang", GetType(String))
        dt.Columns.Add("Barcode", GetType(String))
        dt.Columns.Add("NamaBarang", GetType(String))
        dt.Columns.Add("NilaiStockGudang", GetType(Decimal))
        dt.Columns.Add("NilaiGL", GetType(Decimal))
        dt.Columns.Add("Selisih", GetType(Decimal))
        dt.Columns.Add("StatusPemeriksaan", GetType(String))
        dt.Columns.Add("SortOrder", GetType(Integer))
        dt.Columns.Add("SelisihAbs", GetType(Decimal))
        Return dt
    End Function

    ''' <summary>
    ''' Both values are rounded to two decimals before the difference, with 0.01 as the tolerance.
    ''' For example, stock 1250.00 and GL 1249.99 give a difference of 0.01, which is "Sesuai" with
    ''' SortOrder 1. Math.Round uses banker's rounding by default.
    ''' </summary>
    Private Sub AddBarangSummaryRow(table As DataTable,
                                    kodeBarang As String,
                                    barcode As String,
                                    namaBarang As String,
                                    stockValue As Decimal,
                                    glValue As Decimal)
        stockValue = Math.Round(stockValue, 2)
        glValue = Math.Round(glValue, 2)
        Dim selisih As Decimal = Math.Round(stockValue - glValue, 2)
        table.Rows.Add(kodeBarang,
                       barcode,
                       namaBarang,
                       stockValue,
                       glValue,
                       selisih,
                       If(Math.Abs(selisih) <= 0.01D, "Sesuai", "Perlu Diperiksa"),
                       If(Math.Abs(selisih) <= 0.01D, 1, 0),
                       Math.Abs(selisih))
    End Sub

    ''' <summary>
    ''' Returns one row per trimmed document number and item: the net movement value, in minus out,
    ''' for items of the account up to the end of the end date.
    ''' </summary>
    Private Function BuildBarangMovementSql() As String
        Return "SELECT TRIM(COALESCE(sm.transaksi_no,'')) AS KodeTransaksi," &
               "sm.kodebarang AS KodeBarang,COALESCE(b.barcode,'') AS Barcode," &
               "COALESCE(b.namabarang,'') AS NamaBarang," &
               "SUM(COALESCE(sm.nilai_in,0)-COALESCE(sm.nilai_out,0)) AS NilaiStock " &
               "FROM trstock_movement sm " &
               "INNER JOIN msbarang b ON b.kodebarang=sm.kodebarang " &
               "WHERE TRIM(COALESCE(b.kodeakunpersediaan,''))=@kodeakun " &
               "AND sm.tanggal<DATE_ADD(@tanggalakhir,INTERVAL 1 DAY) " &
               "GROUP BY TRIM(COALESCE(sm.transaksi_no,'')),sm.kodebarang,b.barcode,b.namabarang"
    End Function

    ''' <summary>
    ''' Returns one row per trimmed ledger document number (kodeph) with its net debit minus credit
    ''' for the account.
    ''' </summary>
    Private Function BuildBarangGlSql() As String
        Dim dateField = BuildLedgerDateExpression("tanggal")
        Return "SELECT TRIM(COALESCE(kodeph,'')) AS KodeTransaksi," &
               "SUM(COALESCE(D,0)-COALESCE(K,0)) AS NilaiGL " &
               "FROM vwprabukubesar " &
               "WHERE TRIM(kodeakun)=@kodeakun " &
               "AND " & dateField & "<DATE_ADD(@tanggalakhir,INTERVAL 1 DAY) " &
               "GROUP BY TRIM(COALESCE(kodeph,''))"
    End Function

    ''' <summary>
    ''' MySQL has no FULL OUTER JOIN, so the distinct union of document numbers from both sources is
    ''' left-joined to a stock aggregate and a ledger aggregate. Either side can be missing. The
    ''' status reads, for example, 500 stock with no ledger as "Hanya di Stock", and 500 against
    ''' 499.98 (difference 0.02) as "Nilai Berbeda". Mismatches sort first by size, then by date,
    ''' preferring the stock date.
    ''' </summary>
    Private Function BuildDokumenSql() As String
        Dim dateField = BuildLedgerDateExpression("tanggal")
        Return "SELECT k.KodeTransaksi, COALESCE(s.Tanggal,g.Tanggal) AS Tanggal, " &
               "COALESCE(s.TipeTransaksi,'') AS TipeTransaksi, ROUND(COALESCE(s.NilaiStock,0),2) AS NilaiStock, " &
               "ROUND(COALESCE(g.Debet,0),2) AS Debet, ROUND(COALESCE(g.Kredit,0),2) AS Kredit, " &
               "ROUND(COALESCE(g.NilaiBukuBesar,0),2) AS NilaiBukuBesar, ROUND(COALESCE(s.NilaiStock,0)-COALESCE(g.NilaiBukuBesar,0),2) AS Selisih, " &
               "COALESCE(g.Keterangan,'') AS Keterangan, " &
               "CASE WHEN COALESCE(s.NilaiStock,0)=0 AND COALESCE(g.NilaiBukuBesar,0)<>0 THEN 'Hanya di Buku Besar' " &
               "WHEN COALESCE(s.NilaiStock,0)<>0 AND COALESCE(g.NilaiBukuBesar,0)=0 THEN 'Hanya di Stock' " &
               "WHEN ABS(COALESCE(s.NilaiStock,0)-COALESCE(g.NilaiBukuBesar,0))>0.01 THEN 'Nilai Berbeda' ELSE 'Sesuai' END AS StatusPemeriksaan " &
               "FROM (SELECT sm.transaksi_no AS KodeTransaksi FROM trstock_movement sm " &
               "INNER JOIN msbarang b ON b.kodebarang=sm.kodebarang WHERE TRIM(COALESCE(b.kodeakunpersediaan,''))=@kodeakun " &
               "AND sm.tanggal<DATE_ADD(@tanggalakhir,INTERVAL 1 DAY) GROUP BY sm.transaksi_no " &
               "UNION SELECT kodeph FROM vwprabukubesar WHERE TRIM(kodeakun)=@kodeakun " &
               "AND " & dateField & "<DATE_ADD(@tanggalakhir,INTERVAL 1 DAY) GROUP BY kodeph) k " &
               "LEFT JOIN (SELECT sm.transaksi_no,MAX(sm.tanggal) AS Tanggal," &
               "GROUP_CONCAT(DISTINCT sm.transaksi_type ORDER BY sm.transaksi_type SEPARATOR ', ') AS TipeTransaksi, " &
               "SUM(COALESCE(sm.nilai_in,0)-COALESCE(sm.nilai_out,0)) AS NilaiStock FROM trstock_movement sm " &
               "INNER JOIN msbarang b ON b.kodebarang=sm.kodebarang WHERE TRIM(COALESCE(b.kodeakunpersediaan,''))=@kodeakun " &
               "AND sm.tanggal<DATE_ADD(@tanggalakhir,INTERVAL 1 DAY) GROUP BY sm.transaksi_no) s ON s.transaksi_no=k.KodeTransaksi " &
               "LEFT JOIN (SELECT kodeph,MAX(" & dateField & ") AS Tanggal,SUM(COALESCE(D,0)) AS Debet,SUM(COALESCE(K,0)) AS Kredit, " &
               "SUM(COALESCE(D,0)-COALESCE(K,0)) AS NilaiBukuBesar,MAX(COALESCE(keterangan,'')) AS Keterangan FROM vwprabukubesar " &
               "WHERE TRIM(kodeakun)=@kodeakun AND " & dateField & "<DATE_ADD(@tanggalakhir,INTERVAL 1 DAY) GROUP BY kodeph) g " &
               "ON g.kodeph=k.KodeTransaksi " &
               "ORDER BY CASE WHEN ABS(COALESCE(s.NilaiStock,0)-COALESCE(g.NilaiBukuBesar,0))>0.01 THEN 0 ELSE 1 END, " &
               "ABS(COALESCE(s.NilaiStock,0)-COALESCE(g.NilaiBukuBesar,0)) DESC, COALESCE(s.Tanggal,g.Tanggal), k.KodeTransaksi"
    End Function

    ''' <summary>
    ''' Returns one row per ledger line for the account, with its parsed date and debit minus credit
    ''' as Mutasi, ordered by the parsed date and then document.
    ''' </summary>
    Private Function BuildJurnalSql() As String
        Dim dateField = BuildLedgerDateExpression("tanggal")
        Return "SELECT kodeph AS KodeTransaksi, " & dateField & " AS Tanggal, COALESCE(keterangan,'') AS Keterangan, " &
               "COALESCE(objek,'') AS Objek, ROUND(COALESCE(D,0),2) AS Debet, ROUND(COALESCE(K,0),2) AS Kredit, " &
               "ROUND(COALESCE(D,0)-COALESCE(K,0),2) AS Mutasi, COALESCE(divisi,'') AS Divisi FROM vwprabukubesar " &
               "WHERE TRIM(kodeakun)=@kodeakun AND " & dateField & "<DATE_ADD(@tanggalakhir,INTERVAL 1 DAY) " &
               "ORDER BY " & dateField & ", kodeph"
    End Function

    ''' <summary>
    ''' Lists the FIFO layers still holding quantity at the end date. Only consumption dated up to
    ''' that day is subtracted, the remainder is clamped at zero, and empty layers are dropped. For
    ''' example, 10 received with 4 used by the end date at unit cost 2500 gives QtySisa 6 and
    ''' NilaiSisa 15000. Use after the end date is ignored.
    ''' </summary>
    Private Function BuildLayerSql() As String
        Return "SELECT l.layer_id AS LayerID,l.tanggal_masuk AS TanggalMasuk,l.kodebarang AS KodeBarang,COALESCE(b.barcode,'') AS Barcode, " &
               "COALESCE(b.namabarang,'') AS NamaBarang,l.kodelokasi AS KodeLokasi,l.source_type AS Sumber,l.source_no AS NomorSumber, " &
               "ROUND(COALESCE(l.qty_awal,0),2) AS QtyAwal,ROUND(COALESCE(c.qty_pakai,0),2) AS QtyTerpakai, " &
               "ROUND(GREATEST(COALESCE(l.qty_awal,0)-COALESCE(c.qty_pakai,0),0),2) AS QtySisa,ROUND(COALESCE(l.hpp_unit,0),4) AS HPPUnit, " &
               "ROUND(GREATEST(COALESCE(l.qty_awal,0)-COALESCE(c.qty_pakai,0),0)*COALESCE(l.hpp_unit,0),2) AS NilaiSisa FROM trfifo_layer l " &
               "INNER JOIN msbarang b ON b.kodebarang=l.kodebarang LEFT JOIN (SELECT layer_id,SUM(qty_pakai) AS qty_pakai FROM trfifo_consumption " &
               "WHERE tanggal_keluar<DATE_ADD(@tanggalakhir,INTERVAL 1 DAY) GROUP BY layer_id) c ON c.layer_id=l.layer_id " &
               "WHERE TRIM(COALESCE(b.kodeakunpersediaan,''))=@kodeakun AND l.tanggal_masuk<DATE_ADD(@tanggalakhir,INTERVAL 1 DAY) " &
               "AND GREATEST(COALESCE(l.qty_awal,0)-COALESCE(c.qty_pakai,0),0)>0 " &
               "ORDER BY b.namabarang,l.kodelokasi,l.tanggal_masuk,l.layer_id"
    End Function

    ''' <summary>
    ''' Closes the wait form and re-enables the controls before any branch, so every path leaves the
    ''' form usable.
    ''' </summary>
    Private Sub LoadWorker_RunWorkerCompleted(sender As Object,
                                           e As System.ComponentModel.RunWorkerCompletedEventArgs)
        WaitFormHelper.CloseCenteredWait(waitForm)
        SetLoadingState(False)
        ' A load that was running when the account or date changed is not shown; the load queued
        ' by the refresh runs instead.
        If discardRunningLoad Then
            discardRunningLoad = False
            If pendingLoadMode <> "" Then StartLoad(pendingLoadMode)
            Return
        End If
        ' On error no grid changes and the tab's loaded flag stays false, so switching to that tab
        ' again retries the load.
        If e.Error IsNot Nothing Then
            DevExpress.XtraEditors.XtraMessageBox.Show(e.Error.Message,
                                                       "Buku Besar Pembantu Persediaan",
                                                       MessageBoxButtons.OK,
                                                       MessageBoxIcon.Warning)
            Return
        End If

        Dim result = DirectCast(e.Result, ReconciliationResult)
        Select Case result.LoadMode
            Case "DOKUMEN"
                gridDokumen.DataSource = result.Dokumen
                ' Formatting runs after binding because the grid columns are created from the
                ' bound table; FormatGrid skips any field it cannot find.
                FormatGrid(viewDokumen, {"NilaiStock", "Debet", "Kredit", "NilaiBukuBesar", "Selisih"})
                dokumenLoaded = True
            Case "JURNAL"
                gridJurnal.DataSource = result.Jurnal
                FormatGrid(viewJurnal, {"Debet", "Kredit", "Mutasi"})
                jurnalLoaded = True
            Case "LAYER"
                gridLayer.DataSource = result.Layer
                FormatGrid(viewLayer, {"QtyAwal", "QtyTerpakai", "QtySisa", "HPPUnit", "NilaiSisa"})
                layerLoaded = True
            Case Else
                gridBarang.DataSource = result.Barang
                FormatGrid(viewBarang, {"NilaiStockGudang", "NilaiGL", "Selisih"})
                ' The item summary sets no flag because every refresh reloads it.
                DisplaySummary(result)
        End Select

        ' Runs the load that was requested while the worker was busy, after the controls are
        ' enabled again. Otherwise loads the visible tab if a refresh cleared it.
        If pendingLoadMode <> "" Then
            StartLoad(pendingLoadMode)
        Else
            tabControl_SelectedPageChanged(tabControl, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Here the difference is ledger minus stock, whereas item and document rows use stock minus
    ''' GL. For example, ledger 10,000.00 and stock 9,950.00 show 50.00 and PERLU DIPERIKSA in red.
    ''' </summary>
    Private Sub DisplaySummary(result As ReconciliationResult)
        Dim selisih As Decimal = Math.Round(result.SaldoBukuBesar - result.NilaiStockGudang, 2)
        lblBukuBesarValue.Text = result.SaldoBukuBesar.ToString("N2")
        lblFifoValue.Text = result.NilaiStockGudang.ToString("N2")
        lblSelisihValue.Text = selisih.ToString("N2")
        lblStatusValue.Text = If(Math.Abs(selisih) <= 0.01D, "SESUAI", "PERLU DIPERIKSA")
        lblStatusValue.Appearance.ForeColor = If(Math.Abs(selisih) <= 0.01D, Color.ForestGreen, Color.Firebrick)
        lblSelisihValue.Appearance.ForeColor = lblStatusValue.Appearance.ForeColor
    End Sub

    ''' <summary>
    ''' The summaries are cleared first, so reloading a grid does not stack duplicate footer totals.
    ''' Only value, debit, credit, movement and difference columns get a Sum footer; the quantity
    ''' and unit-cost columns get N2 formatting without a total.
    ''' </summary>
    Private Sub FormatGrid(view As GridView,
                           numericFields As IEnumerable(Of String))
        view.OptionsBehavior.Editable = False
        view.OptionsView.ShowAutoFilterRow = True
        view.OptionsView.ShowFooter = True
        ApplyGridHeaderCaps(view)

        For Each fieldName In numericFields
            Dim column As GridColumn = view.Columns.ColumnByFieldName(fieldName)
            If column IsNot Nothing Then
                column.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                column.DisplayFormat.FormatString = "N2"
                column.Summary.Clear()
                If fieldName.StartsWith("Nilai", StringComparison.OrdinalIgnoreCase) OrElse
                   fieldName = "Debet" OrElse
                   fieldName = "Kredit" OrElse
                   fieldName = "Mutasi" OrElse
                   fieldName.StartsWith("Selisih", StringComparison.OrdinalIgnoreCase) Then
                    column.Summary.Add(DevExpress.Data.SummaryItemType.Sum, fieldName, "{0:n2}")
                End If
            End If
        Next

        ' Date columns present in the view show day-first.
        For Each fieldName In {"Tanggal", "TanggalMasuk"}
            Dim column As GridColumn = view.Columns.ColumnByFieldName(fieldName)
            If column IsNot Nothing Then
                column.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                column.DisplayFormat.FormatString = "dd/MM/yyyy"
            End If
        Next
        ' Limits column best-fit measuring to the first 200 rows.
        view.BestFitMaxRowCount = 200
        view.BestFitColumns()
    End Sub

    Private Sub ViewBarang_RowCellStyle(sender As Object,
                                        e As RowCellStyleEventArgs)
        ApplyStatusStyle(viewBarang, e)
    End Sub

    Private Sub ViewDokumen_RowCellStyle(sender As Object,
                                         e As RowCellStyleEventArgs)
        ApplyStatusStyle(viewDokumen, e)
    End Sub

    ''' <summary>
    ''' Negative handles are group and filter rows and are left alone. Any data row whose status is
    ''' not "Sesuai" is highlighted, including the unallocated summary row.
    ''' </summary>
    Private Sub ApplyStatusStyle(view As GridView,
                                 e As RowCellStyleEventArgs)
        If e.RowHandle < 0 Then Return
        If Convert.ToString(view.GetRowCellValue(e.RowHandle, "StatusPemeriksaan")) = "Sesuai" Then Return
        e.Appearance.BackColor = Color.MistyRose
        e.Appearance.ForeColor = Color.Firebrick
    End Sub

    Private Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click
        RefreshReconciliation()
    End Sub

    ''' <summary>
    ''' Clears the other tabs so they reload for the current account and date the next time they are
    ''' selected, or after the item summary when one of them is visible.
    ''' </summary>
    Private Sub RefreshReconciliation()
        dokumenLoaded = False
        jurnalLoaded = False
        layerLoaded = False
        gridDokumen.DataSource = Nothing
        gridJurnal.DataSource = Nothing
        gridLayer.DataSource = Nothing
        ' Captured before StartLoad, which only queues BARANG while busy. The completion handler
        ' then drops the stale result and starts the queued load. When the worker is idle, the
        ' flag stays false.
        discardRunningLoad = loadWorker.IsBusy
        StartLoad("BARANG")
    End Sub

    ''' <summary>
    ''' The document, journal and layer tabs load on first selection, or after a refresh while visible. Each flag is reset by
    ''' RefreshReconciliation.
    ''' </summary>
    Private Sub tabControl_SelectedPageChanged(sender As Object,
                                               e As DevExpress.XtraTab.TabPageChangedEventArgs) Handles tabControl.SelectedPageChanged
        ' Before Load finishes, nothing starts. The completion handler also calls this method with
        ' no event args after each summary load, which reloads a visible tab that a refresh
        ' cleared.
        If Not isLoaded Then Return
        If tabControl.SelectedTabPage Is tabDokumen AndAlso Not dokumenLoaded Then
            StartLoad("DOKUMEN")
        ElseIf tabControl.SelectedTabPage Is tabJurnal AndAlso Not jurnalLoaded Then
            StartLoad("JURNAL")
        ElseIf tabControl.SelectedTabPage Is tabLayer AndAlso Not layerLoaded Then
            StartLoad("LAYER")
        End If
    End Sub

    ''' <summary>
    ''' Opens the print preview for the visible grid. Any page other than the first three falls
    ''' through to the layer grid.
    ''' </summary>
    Private Sub btnExcel_Click(sender As Object,
                               e As EventArgs) Handles btnExcel.Click
        If tabControl.SelectedTabPage Is tabBarang Then
            gridBarang.ShowRibbonPrintPreview()
        ElseIf tabControl.SelectedTabPage Is tabDokumen Then
            gridDokumen.ShowRibbonPrintPreview()
        ElseIf tabControl.SelectedTabPage Is tabJurnal Then
            gridJurnal.ShowRibbonPrintPreview()
        Else
            gridLayer.ShowRibbonPrintPreview()
        End If
    End Sub

    Private Sub btnKeluar_Click(sender As Object, e As EventArgs) Handles btnKeluar.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Values captured on the UI thread for one background load.
    ''' </summary>
    Private Class ReconciliationRequest
        Public Property KodeAkun As String
        Public Property TanggalAkhir As Date
        Public Property LoadMode As String
    End Class

    ''' <summary>
    ''' Only the table for LoadMode is filled, and both totals are set only in the summary mode.
    ''' </summary>
    Private Class ReconciliationResult
        Public Property Barang As DataTable
        Public Property Dokumen As DataTable
        Public Property Jurnal As DataTable
        Public Property Layer As DataTable
        Public Property SaldoBukuBesar As Decimal
        Public Property NilaiStockGudang As Decimal
        Public Property LoadMode As String
    End Class
End Class
