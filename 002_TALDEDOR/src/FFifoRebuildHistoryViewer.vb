' Shows the FIFO rebuild batches recorded for one source document, with the document chain,
' before/after change rows and a text summary for the batch in focus. On load the grids are set
' up, the filter controls get their defaults, the history tables are created or extended if
' needed, and the batch rows (source_doc_type 'PEMBELIAN', newest first) are read into
' _batchHistoryTable. ApplyBatchGridSource filters that cached table in memory and binds it, so
' filter and preset changes never query the database again; only Refresh does. Focusing a batch
' loads its document grid, then its change grid, then the summary, which reads the document grid's
' row count. _applyingPreset keeps the preset from tripping the filter handlers, and both
' row-style handlers share one bold font that is released when the form is disposed.
Imports DevExpress.Utils
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports MySql.Data.MySqlClient
Imports System.Data
Imports System.Data.Common
Imports System.Drawing
Imports System.Text
Public Class FFifoRebuildHistoryViewer
    Private _sourceDocNo As String = ""
    ''' <summary>
    ''' Full unfiltered batch list from the last successful LoadBatchHistory. Each filter pass
    ''' clones and refills a new table from it, so this table is never reduced by filtering. It
    ''' stays Nothing until the first load succeeds.
    ''' </summary>
    Private _batchHistoryTable As DataTable = Nothing
    ''' <summary>
    ''' True only while ApplyBatchAwalPreset is resetting the filter editors, so
    ''' BatchFilter_EditValueChanged ignores those programmatic changes instead of unchecking the
    ''' preset and refiltering once per editor.
    ''' </summary>
    Private _applyingPreset As Boolean = False
    ''' <summary>
    ''' Bold font shared by the row style events, created once and released when the form is
    ''' disposed.
    ''' </summary>
    Private _boldRowFont As Font = Nothing
    Private Function TableHasColumn(tableName As String, columnName As String) As Boolean
        ' Any failure, including a closed connection, reports False, so callers treat the column
        ' as missing.
        Try
            Using cmd As New MySqlCommand(
                "SELECT COUNT(*) " &
                "FROM information_schema.columns " &
                "WHERE table_schema = DATABASE() " &
                "AND table_name = @tbl " &
                "AND column_name = @col", sqlConnection)
                cmd.Parameters.AddWithValue("@tbl", tableName)
                cmd.Parameters.AddWithValue("@col", columnName)

                Dim result = cmd.ExecuteScalar()
                ' COUNT(*) always yields a row, so the Nothing/DBNull guard only covers an
                ' unexpected provider result; a count of 0 means the column is absent from the
                ' current database.
                If result Is Nothing OrElse IsDBNull(result) Then Return False
                Return Convert.ToInt32(result) > 0
            End Using
        Catch
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Null input becomes an empty string. The label is updated only if it already exists, and the
    ''' Load handler writes it again, so this can be called before or after the form is shown.
    ''' LoadBatchHistory reads the stored value, so setting it after load takes effect on the next
    ''' Refresh.
    ''' </summary>
    Public Sub SetSourceDocument(kodePi As String)
        _sourceDocNo = If(kodePi, "").Trim()
        If lblInfo IsNot Nothing Then
            lblInfo.Text = "Dokumen Pembelian: " & If(_sourceDocNo = "", "-", _sourceDocNo)
        End If
    End Sub

    Private Sub FFifoRebuildHistoryViewer_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        lblInfo.Text = "Dokumen Pembelian: " & If(_sourceDocNo = "", "-", _sourceDocNo)
        SetupGrid(ViewBatch)
        SetupGrid(ViewDoc)
        SetupGrid(ViewChange)
        SetupBatchFilterDefaults()
        LoadBatchHistory()
    End Sub

    Private Sub SetupBatchFilterDefaults()
        ' Each combo moves to its first item only when it has items and no value yet, so a value
        ' already set in the designer is kept. All three checkboxes are always cleared, which also
        ' switches the preset off.
        If cboExecuteStatus IsNot Nothing AndAlso cboExecuteStatus.Properties.Items.Count > 0 AndAlso String.IsNullOrWhiteSpace(Convert.ToString(cboExecuteStatus.EditValue)) Then
            cboExecuteStatus.SelectedIndex = 0
        End If
        If cboReviewStatus IsNot Nothing AndAlso cboReviewStatus.Properties.Items.Count > 0 AndAlso String.IsNullOrWhiteSpace(Convert.ToString(cboReviewStatus.EditValue)) Then
            cboReviewStatus.SelectedIndex = 0
        End If
        If cboFinalStatus IsNot Nothing AndAlso cboFinalStatus.Properties.Items.Count > 0 AndAlso String.IsNullOrWhiteSpace(Convert.ToString(cboFinalStatus.EditValue)) Then
            cboFinalStatus.SelectedIndex = 0
        End If
        If chkPresetBatchAwal IsNot Nothing Then
            chkPresetBatchAwal.Checked = False
        End If
        If chkHasWarning IsNot Nothing Then
            chkHasWarning.Checked = False
        End If
        If chkHasBlocker IsNot Nothing Then
            chkHasBlocker.Checked = False
        End If
    End Sub

    Private Function NormalizeFilterValue(value As Object) As String
        ' Convert.ToString turns Nothing and DBNull into an empty string, so a NULL review_status
        ' or final_status normalizes to "" and compares like an empty filter value.
        Return Convert.ToString(value).Trim().ToUpperInvariant()
    End Function

    Private Function IsAllFilterValue(value As String) As Boolean
        ' An empty selection or the "SEMUA" item both mean the filter is not applied.
        Return value = "" OrElse value = "SEMUA"
    End Function

    Private Function ApplyBatchRowFilter(sourceTable As DataTable) As DataTable
        ' Clone copies only the schema. Matching rows are imported into it, so _batchHistoryTable
        ' is left whole for the next pass.
        Dim filteredTable As DataTable = sourceTable.Clone()

        Dim filterExecute As String = NormalizeFilterValue(If(cboExecuteStatus Is Nothing, Nothing, cboExecuteStatus.EditValue))
        Dim filterReview As String = NormalizeFilterValue(If(cboReviewStatus Is Nothing, Nothing, cboReviewStatus.EditValue))
        Dim filterFinal As String = NormalizeFilterValue(If(cboFinalStatus Is Nothing, Nothing, cboFinalStatus.EditValue))
        ' The preset is read here but does not reset the other filters; ApplyBatchAwalPreset has
        ' already cleared them before the preset pass runs.
        Dim presetBatchAwal As Boolean = chkPresetBatchAwal IsNot Nothing AndAlso chkPresetBatchAwal.Checked
        Dim filterHasWarning As Boolean = chkHasWarning IsNot Nothing AndAlso chkHasWarning.Checked
        Dim filterHasBlocker As Boolean = chkHasBlocker IsNot Nothing AndAlso chkHasBlocker.Checked
        Dim addedCount As Integer = 0

        ' The source is ordered created_at DESC, so with the preset on the rows are walked oldest
        ' first and imported in that order. The bound grid then lists oldest first under the
        ' preset and newest first otherwise.
        For Each row As DataRow In If(presetBatchAwal, sourceTable.Rows.Cast(Of DataRow)().Reverse(), sourceTable.Rows.Cast(Of DataRow)())
            Dim executeStatus As String = NormalizeFilterValue(row("execute_status"))
            Dim reviewStatus As String = NormalizeFilterValue(row("review_status"))
            Dim finalStatus As String = NormalizeFilterValue(row("final_status"))
            Dim warningCount As Integer = 0
            Dim blockerCount As Integer = 0
            ' TryParse leaves the count at 0 when the cell is NULL or not a whole number, so such
            ' a row fails the warning and blocker checkbox filters.
            Integer.TryParse(Convert.ToString(row("warning_count")), warningCount)
            Integer.TryParse(Convert.ToString(row("blocker_count")), blockerCount)

            ' Under the preset a row is dropped if its execute status is PREVIEW_ONLY or
            ' NON_FIFO_ONLY, its final status is FINAL_NON_FIFO_IMPACT, or its review status is
            ' anything but the four listed values. For example a row with review_status NULL
            ' normalizes to "" and is skipped, as is a REVIEW_OK row whose execute status is
            ' PREVIEW_ONLY.
            If presetBatchAwal AndAlso (executeStatus = "PREVIEW_ONLY" OrElse executeStatus = "NON_FIFO_ONLY" OrElse finalStatus = "FINAL_NON_FIFO_IMPACT" OrElse (reviewStatus <> "REVIEW_OK" AndAlso reviewStatus <> "REVIEW_WARNING" AndAlso reviewStatus <> "REVIEW_BLOCKED" AndAlso reviewStatus <> "REVIEW_EXECUTED")) Then
                Continue For
            End If

            ' A row must match every active combo exactly after trimming and upper-casing; combos
            ' set to all values do not filter.
            If Not IsAllFilterValue(filterExecute) AndAlso executeStatus <> filterExecute Then Continue For
            If Not IsAllFilterValue(filterReview) AndAlso reviewStatus <> filterReview Then Continue For
            If Not IsAllFilterValue(filterFinal) AndAlso finalStatus <> filterFinal Then Continue For
            ' The checkboxes keep only rows with at least one warning or blocker. With both
            ' checked, a row needs a positive count in each.
            If filterHasWarning AndAlso warningCount <= 0 Then Continue For
            If filterHasBlocker AndAlso blockerCount <= 0 Then Continue For

            filteredTable.ImportRow(row)
            If presetBatchAwal Then
                addedCount += 1
                ' The five-row cap counts only rows that pass every filter, and applies only while
                ' the preset is on. The source table is ordered by created_at DESC and is walked in
                ' reverse while the preset is on, so these are the five earliest runs.
                If addedCount >= 5 Then Exit For
            End If
        Next

        Return filteredTable
    End Function

    Private Sub ApplyBatchAwalPreset()
        ' The flag is set before any editor is touched and cleared in Finally, so an exception
        ' cannot leave the filter handlers permanently muted.
        _applyingPreset = True
        Try
            ' Every combo goes to "SEMUA" and both count checkboxes are cleared, leaving only the
            ' preset rules in ApplyBatchRowFilter in force. chkPresetBatchAwal_CheckedChanged
            ' refilters once after this returns.
            If cboExecuteStatus IsNot Nothing Then cboExecuteStatus.EditValue = "SEMUA"
            If cboReviewStatus IsNot Nothing Then cboReviewStatus.EditValue = "SEMUA"
            If cboFinalStatus IsNot Nothing Then cboFinalStatus.EditValue = "SEMUA"
            If chkHasWarning IsNot Nothing Then chkHasWarning.Checked = False
            If chkHasBlocker IsNot Nothing Then chkHasBlocker.Checked = False
        Finally
            _applyingPreset = False
        End Try
    End Sub

    Private Sub ApplyBatchGridSource()
        If _batchHistoryTable Is Nothing Then
            ' Used when nothing has been loaded yet, for example when a filter event fires before
            ' the first load or after the first load failed. The document and change grids are
            ' left as they are in this case.
            GridBatch.DataSource = New DataTable()
            Return
        End If

        Dim filteredTable As DataTable = ApplyBatchRowFilter(_batchHistoryTable)
        GridBatch.DataSource = filteredTable

        ' Captions are set only for columns the bound table actually has, so a change to the batch
        ' SELECT cannot cause a null reference here.
        If ViewBatch.Columns("batch_id") IsNot Nothing Then ViewBatch.Columns("batch_id").Caption = "Batch ID"
        If ViewBatch.Columns("source_doc_no") IsNot Nothing Then ViewBatch.Columns("source_doc_no").Caption = "No Pembelian"
        If ViewBatch.Columns("execute_status") IsNot Nothing Then ViewBatch.Columns("execute_status").Caption = "Status Execute"
        If ViewBatch.Columns("review_status") IsNot Nothing Then ViewBatch.Columns("review_status").Caption = "Status Review"
        If ViewBatch.Columns("final_status") IsNot Nothing Then ViewBatch.Columns("final_status").Caption = "Status Final"
        If ViewBatch.Columns("warning_count") IsNot Nothing Then ViewBatch.Columns("warning_count").Caption = "Jumlah Warning"
        If ViewBatch.Columns("blocker_count") IsNot Nothing Then ViewBatch.Columns("blocker_count").Caption = "Jumlah Blocker"
        If ViewBatch.Columns("created_by") IsNot Nothing Then ViewBatch.Columns("created_by").Caption = "User"
        If ViewBatch.Columns("created_at") IsNot Nothing Then ViewBatch.Columns("created_at").Caption = "Waktu Execute"
        ViewBatch.BestFitColumns()

        ' LoadBatchDocumentHistory must run before UpdateSummaryPanel, because the summary reports
        ' ViewDoc.RowCount as the chain count. Focusing row 0 first gives all three loaders a
        ' batch_id to read.
        If ViewBatch.RowCount > 0 Then
            ViewBatch.FocusedRowHandle = 0
            LoadBatchDocumentHistory()
            LoadBatchChangeHistory()
            UpdateSummaryPanel()
        Else
            ' With no matching batch, both detail grids are emptied so they do not keep showing
            ' rows from a batch that is no longer listed.
            GridDoc.DataSource = New DataTable()
            GridChange.DataSource = New DataTable()
            ' The message depends on which kind of filtering left the list empty. LoadBatchHistory
            ' overwrites it when the document has no batches at all.
            If chkPresetBatchAwal IsNot Nothing AndAlso chkPresetBatchAwal.Checked Then
                lblSummary.Text = "Tidak ada batch awal yang sesuai preset review manual. Preset ini hanya menampilkan maksimal 5 batch execute pertama yang bukan preview/non-FIFO murni."
            Else
                lblSummary.Text = "Tidak ada batch yang sesuai filter execute/review/final/warning/blocker."
            End If
        End If
    End Sub

    Private Sub SetupGrid(view As GridView)
        ' A Nothing view is ignored, so this can be called for grids that are not created.
        If view Is Nothing Then Exit Sub

        view.OptionsBehavior.Editable = False
        view.OptionsBehavior.ReadOnly = True
        view.OptionsView.ShowGroupPanel = False
        ' Column auto-width is off, so BestFitColumns after each binding sets widths from content
        ' and wide before/after tables scroll horizontally rather than squeezing columns.
        view.OptionsView.ColumnAutoWidth = False
        view.OptionsView.RowAutoHeight = True
        view.OptionsSelection.EnableAppearanceFocusedCell = False
    End Sub

    Private Function IsBlankValue(value As Object) As Boolean
        ' Blank means Nothing, DBNull, whitespace-only text, or a number within 0.0001 of zero.
        ' For example "0.00005" and "0" are blank, "0.001" is not, and non-numeric text such as a
        ' code is never blank.
        If value Is Nothing OrElse IsDBNull(value) Then Return True

        Dim text As String = Convert.ToString(value).Trim()
        If text = "" Then Return True

        Dim dec As Decimal
        ' Decimal.TryParse uses the current culture, so the decimal separator it accepts follows
        ' the machine's regional settings.
        If Decimal.TryParse(text, dec) Then
            Return Math.Abs(dec) <= 0.0001D
        End If

        Return False
    End Function


    Private Function HasAnyNonBlankValue(dt As DataTable, columnName As String) As Boolean
        ' A missing table, empty column name or unknown column reports False, which hides the
        ' column in ConfigureChangeGrid.
        If dt Is Nothing OrElse String.IsNullOrWhiteSpace(columnName) OrElse Not dt.Columns.Contains(columnName) Then Return False

        For Each row As DataRow In dt.Rows
            If Not IsBlankValue(row(columnName)) Then Return True
        Next

        Return False
    End Function

    Private Sub ConfigureChangeGrid(dt As DataTable)
        If dt Is Nothing Then Exit Sub

        ' These columns are always shown, in this order. Every other column is shown only if at
        ' least one row has a non-blank value.
        Dim preferredOrder As String() = {
            "item_type", "related_doc_type", "related_doc_no", "related_detail_id",
            "change_status", "changed_columns", "kodebarang", "kodelokasi",
            "before_qty", "after_qty",
            "before_qty_secondary", "after_qty_secondary",
            "before_hpp", "after_hpp",
            "before_nilai_primary", "after_nilai_primary",
            "before_nilai_secondary", "after_nilai_secondary",
            "before_status_text", "after_status_text",
            "created_at"
        }

        Dim visibleIndex As Integer = 0
        ' Visible indexes are given consecutively only to columns that exist, so a column missing
        ' from the bound table leaves no gap in the order.
        For Each fieldName In preferredOrder
            If ViewChange.Columns(fieldName) IsNot Nothing Then
                ViewChange.Columns(fieldName).Visible = True
                ViewChange.Columns(fieldName).VisibleIndex = visibleIndex
                visibleIndex += 1
            End If
        Next

        For Each col As DevExpress.XtraGrid.Columns.GridColumn In ViewChange.Columns
            Dim fieldName As String = col.FieldName
            If fieldName = "" Then Continue For
            ' Preferred columns are skipped with a case-insensitive match. The rest are hidden
            ' when every row is blank; for example urutan is hidden when all rows have urutan 0,
            ' and before_biaya/after_biaya are hidden for batches with no cost values.
            If preferredOrder.Contains(fieldName, StringComparer.OrdinalIgnoreCase) Then Continue For
            col.Visible = HasAnyNonBlankValue(dt, fieldName)
        Next

        ' The grid is grouped by item type, then by related document number, and all groups are
        ' expanded so the change rows stay visible.
        If ViewChange.Columns("item_type") IsNot Nothing Then ViewChange.Columns("item_type").GroupIndex = 0
        If ViewChange.Columns("related_doc_no") IsNot Nothing Then ViewChange.Columns("related_doc_no").GroupIndex = 1
        ViewChange.ExpandAllGroups()
        ViewChange.BestFitColumns()
    End Sub

    Private Sub EnsureHistoryTablesAvailable()
        ' bukaDB is called only when the shared connection is missing or not open; the statements
        ' below all use sqlConnection.
        If sqlConnection Is Nothing OrElse sqlConnection.State <> ConnectionState.Open Then
            bukaDB()
        End If

        ' CREATE TABLE IF NOT EXISTS does nothing when the table exists, so the separate column
        ' checks below cover a batch table that was created without the review and count columns.
        Using cmd As New MySqlCommand("CREATE TABLE IF NOT EXISTS trfifo_rebuild_batch (batch_id VARCHAR(60) NOT NULL,source_doc_type VARCHAR(30) NOT NULL,source_doc_no VARCHAR(30) NOT NULL,execute_status VARCHAR(30) NOT NULL DEFAULT 'EXECUTE_SUCCESS',review_status VARCHAR(30) NULL,final_status VARCHAR(50) NULL,warning_count INT NOT NULL DEFAULT 0,blocker_count INT NOT NULL DEFAULT 0,created_at DATETIME NOT NULL DEFAULT CURRENT_TIMESTAMP,created_by VARCHAR(50) NULL,PRIMARY KEY (batch_id),KEY IX_trfifo_rebuild_batch_1 (source_doc_type, source_doc_no),KEY IX_trfifo_rebuild_batch_2 (created_at)) ENGINE=InnoDB", sqlConnection)
            cmd.ExecuteNonQuery()
        End Using


        ' The ALTERs must run in this order because each one places its column AFTER the previous
        ' one; for example final_status needs review_status to exist first. Each runs only when
        ' TableHasColumn reports the column missing.
        If Not TableHasColumn("trfifo_rebuild_batch", "review_status") Then
            Using cmd As New MySqlCommand("ALTER TABLE trfifo_rebuild_batch ADD COLUMN review_status VARCHAR(30) NULL AFTER execute_status", sqlConnection)
                cmd.ExecuteNonQuery()
            End Using
        End If

        If Not TableHasColumn("trfifo_rebuild_batch", "final_status") Then
            Using cmd As New MySqlCommand("ALTER TABLE trfifo_rebuild_batch ADD COLUMN final_status VARCHAR(50) NULL AFTER review_status", sqlConnection)
                cmd.ExecuteNonQuery()
            End Using
        End If

        If Not TableHasColumn("trfifo_rebuild_batch", "warning_count") Then
            Using cmd As New MySqlCommand("ALTER TABLE trfifo_rebuild_batch ADD COLUMN warning_count INT NOT NULL DEFAULT 0 AFTER final_status", sqlConnection)
                cmd.ExecuteNonQuery()
            End Using
        End If

        If Not TableHasColumn("trfifo_rebuild_batch", "blocker_count") Then
            Using cmd As New MySqlCommand("ALTER TABLE trfifo_rebuild_batch ADD COLUMN blocker_count INT NOT NULL DEFAULT 0 AFTER warning_count", sqlConnection)
                cmd.ExecuteNonQuery()
            End Using
        End If

        ' The document table has a foreign key to trfifo_rebuild_batch with ON DELETE CASCADE, so
        ' it must be created after the batch table, and deleting a batch removes its document
        ' rows.
        Using cmd As New MySqlCommand("CREATE TABLE IF NOT EXISTS trfifo_rebuild_batch_doc (id BIGINT NOT NULL AUTO_INCREMENT,batch_id VARCHAR(60) NOT NULL,urutan INT NOT NULL DEFAULT 0,doc_type VARCHAR(30) NOT NULL,doc_no VARCHAR(30) NOT NULL,tanggal DATETIME NULL,scope_key VARCHAR(120) NULL,created_at DATETIME NOT NULL DEFAULT CURRENT_TIMESTAMP,PRIMARY KEY (id),KEY IX_trfifo_rebuild_batch_doc_1 (batch_id, urutan),KEY IX_trfifo_rebuild_batch_doc_2 (doc_type, doc_no),CONSTRAINT FK_trfifo_rebuild_batch_doc_batch FOREIGN KEY (batch_id) REFERENCES trfifo_rebuild_batch(batch_id) ON DELETE CASCADE) ENGINE=InnoDB", sqlConnection)
            cmd.ExecuteNonQuery()
        End Using
        ' The change table read by UpdateSummaryPanel and LoadBatchChangeHistory is ensured last,
        ' on the same connection.
        EnsureFifoRebuildBatchChangeTable(sqlConnection, Nothing)
    End Sub

    Private Sub LoadBatchHistory()
        Dim dt As New DataTable()

        Try
            EnsureHistoryTablesAvailable()

            ' The created_at DESC order is relied on by ApplyBatchRowFilter, which walks it in
            ' reverse to find the earliest batches for the preset.
            Using cmd As New MySqlCommand("SELECT batch_id, source_doc_no, execute_status, review_status, final_status, warning_count, blocker_count, created_by, created_at FROM trfifo_rebuild_batch WHERE source_doc_type='PEMBELIAN' AND source_doc_no=@kodepi ORDER BY created_at DESC", sqlConnection)
                cmd.Parameters.AddWithValue("@kodepi", _sourceDocNo)

                Using da As New MySqlDataAdapter(cmd)
                    da.Fill(dt)
                End Using
            End Using

            ' The cache is replaced only after Fill succeeds, so a failed refresh keeps the
            ' previously loaded list and grid.
            _batchHistoryTable = dt
            ApplyBatchGridSource()

            ' This runs after ApplyBatchGridSource, so for a document with no batches at all it
            ' replaces the filter message with one saying there is no history.
            If _batchHistoryTable.Rows.Count = 0 Then
                lblSummary.Text = "Belum ada history rebuild FIFO untuk dokumen ini."
            End If
        Catch ex As Exception
            ' Errors from table setup or the query are reported in a popup and do not leave the
            ' form.
            PopupHelper.Show("Gagal memuat history rebuild FIFO: " & ex.Message)
        End Try
    End Sub

    Private Sub UpdateSummaryPanel()
        ' When no row has focus, GetFocusedRowCellValue gives Nothing, which converts to "", so
        ' the summary shows the prompt to pick a batch.
        Dim batchId As String = Convert.ToString(ViewBatch.GetFocusedRowCellValue("batch_id"))
        If String.IsNullOrWhiteSpace(batchId) Then
            lblSummary.Text = "Pilih batch rebuild untuk melihat ringkasan pemeriksaan."
            Exit Sub
        End If

        Try
            Dim sb As New StringBuilder()
            Dim executeStatus As String = Convert.ToString(ViewBatch.GetFocusedRowCellValue("execute_status"))
            Dim reviewStatus As String = Convert.ToString(ViewBatch.GetFocusedRowCellValue("review_status"))
            Dim finalStatus As String = Convert.ToString(ViewBatch.GetFocusedRowCellValue("final_status"))
            Dim warningCount As Integer = 0
            Dim blockerCount As Integer = 0
            Integer.TryParse(Convert.ToString(ViewBatch.GetFocusedRowCellValue("warning_count")), warningCount)
            Integer.TryParse(Convert.ToString(ViewBatch.GetFocusedRowCellValue("blocker_count")), blockerCount)

            Dim totalRows As Integer = 0
            Dim changedRows As Integer = 0
            Dim addedRows As Integer = 0
            Dim deletedRows As Integer = 0
            Dim headerRows As Integer = 0
            Dim detailRows As Integer = 0
            Dim layerRows As Integer = 0
            Dim consumptionRows As Integer = 0
            Dim movementRows As Integer = 0
            Dim qtyChangedRows As Integer = 0
            Dim hppChangedRows As Integer = 0
            Dim nilaiChangedRows As Integer = 0
            Dim statusChangedRows As Integer = 0
            Dim affectedDocNames As New List(Of String)()
            Dim sampleFindings As New List(Of String)()

            ' A single aggregate query counts all change rows by status and by item type. Status
            ' and type values outside the listed ones count only toward total_rows.
            Using cmdStat As New MySqlCommand("SELECT " &
                                              "COUNT(*) AS total_rows, " &
                                              "SUM(CASE WHEN change_status='DIUBAH' THEN 1 ELSE 0 END) AS changed_rows, " &
                                              "SUM(CASE WHEN change_status='BARU' THEN 1 ELSE 0 END) AS added_rows, " &
                                              "SUM(CASE WHEN change_status='DIHAPUS' THEN 1 ELSE 0 END) AS deleted_rows, " &
                                              "SUM(CASE WHEN item_type='HEADER' THEN 1 ELSE 0 END) AS header_rows, " &
                                              "SUM(CASE WHEN item_type='DETAIL' THEN 1 ELSE 0 END) AS detail_rows, " &
                                              "SUM(CASE WHEN item_type='FIFO_LAYER' THEN 1 ELSE 0 END) AS layer_rows, " &
                                              "SUM(CASE WHEN item_type='FIFO_CONSUMPTION' THEN 1 ELSE 0 END) AS consumption_rows, " &
                                              "SUM(CASE WHEN item_type='STOCK_MOVEMENT' THEN 1 ELSE 0 END) AS movement_rows " &
                                              "FROM trfifo_rebuild_batch_change WHERE batch_id=@batch_id", sqlConnection)
                cmdStat.Parameters.AddWithValue("@batch_id", batchId)
                Using rdr As MySqlDataReader = cmdStat.ExecuteReader()
                    If rdr.Read() Then
                        ' COUNT(*) is 0 for a batch with no change rows, but each SUM is then
                        ' NULL, so every field is checked for DBNull. For example an empty batch
                        ' reports total 0 and every other count 0.
                        totalRows = If(IsDBNull(rdr("total_rows")), 0, Convert.ToInt32(rdr("total_rows")))
                        changedRows = If(IsDBNull(rdr("changed_rows")), 0, Convert.ToInt32(rdr("changed_rows")))
                        addedRows = If(IsDBNull(rdr("added_rows")), 0, Convert.ToInt32(rdr("added_rows")))
                        deletedRows = If(IsDBNull(rdr("deleted_rows")), 0, Convert.ToInt32(rdr("deleted_rows")))
                        headerRows = If(IsDBNull(rdr("header_rows")), 0, Convert.ToInt32(rdr("header_rows")))
                        detailRows = If(IsDBNull(rdr("detail_rows")), 0, Convert.ToInt32(rdr("detail_rows")))
                        layerRows = If(IsDBNull(rdr("layer_rows")), 0, Convert.ToInt32(rdr("layer_rows")))
                        consumptionRows = If(IsDBNull(rdr("consumption_rows")), 0, Convert.ToInt32(rdr("consumption_rows")))
                        movementRows = If(IsDBNull(rdr("movement_rows")), 0, Convert.ToInt32(rdr("movement_rows")))
                    End If
                End Using
            End Using

            ' The second pass reads the change rows in urutan, id order, so the sample findings
            ' are the first rows in recorded order. COALESCE turns NULL text into "" for the
            ' string checks below.
            Using cmdRows As New MySqlCommand("SELECT item_type, COALESCE(related_doc_type,'') AS related_doc_type, COALESCE(related_doc_no,'') AS related_doc_no, COALESCE(kodebarang,'') AS kodebarang, COALESCE(kodelokasi,'') AS kodelokasi, COALESCE(changed_columns,'') AS changed_columns, COALESCE(change_status,'') AS change_status FROM trfifo_rebuild_batch_change WHERE batch_id=@batch_id ORDER BY urutan, id", sqlConnection)
                cmdRows.Parameters.AddWithValue("@batch_id", batchId)
                Using rdr As MySqlDataReader = cmdRows.ExecuteReader()
                    While rdr.Read()
                        Dim changedColumns As String = Convert.ToString(rdr("changed_columns"))
                        Dim changedColumnsUpper As String = changedColumns.ToUpperInvariant()

                        ' Matching is by substring, so one row can count in several categories.
                        ' For example changed_columns "qty_secondary,hpp" adds one to qty and one
                        ' to hpp, and a name containing HARGA counts as nilai/harga.
                        If changedColumnsUpper.Contains("QTY") Then qtyChangedRows += 1
                        If changedColumnsUpper.Contains("HPP") Then hppChangedRows += 1
                        If changedColumnsUpper.Contains("NILAI") OrElse changedColumnsUpper.Contains("HARGA") Then nilaiChangedRows += 1
                        If changedColumnsUpper.Contains("STATUS") Then statusChangedRows += 1

                        Dim relatedDocType As String = Convert.ToString(rdr("related_doc_type")).Trim()
                        Dim relatedDocNo As String = Convert.ToString(rdr("related_doc_no")).Trim()
                        ' Document names are collected once each, ignoring case, as "type number".
                        ' Rows with neither value are skipped, and only the first five names are
                        ' printed later.
                        If relatedDocType <> "" OrElse relatedDocNo <> "" Then
                            Dim docName As String = (relatedDocType & " " & relatedDocNo).Trim()
                            If docName <> "" AndAlso Not affectedDocNames.Contains(docName, StringComparer.OrdinalIgnoreCase) Then
                                affectedDocNames.Add(docName)
                            End If
                        End If

                        ' At most five rows become sample findings, formatted as status | item
                        ' type | item code / location | changed columns, with the empty parts left
                        ' out.
                        If sampleFindings.Count < 5 Then
                            Dim findingText As String = Convert.ToString(rdr("change_status")).Trim() & " | " & Convert.ToString(rdr("item_type")).Trim()
                            Dim kodeBarang As String = Convert.ToString(rdr("kodebarang")).Trim()
                            Dim kodeLokasi As String = Convert.ToString(rdr("kodelokasi")).Trim()
                            If kodeBarang <> "" Then findingText &= " | " & kodeBarang
                            If kodeLokasi <> "" Then findingText &= " / " & kodeLokasi
                            If changedColumns <> "" Then findingText &= " | " & changedColumns
                            sampleFindings.Add(findingText)
                        End If
                    End While
                End Using
            End Using

            ' This reads the document grid's current row count, so LoadBatchDocumentHistory must
            ' have run for this batch first.
            Dim visibleAffectedDocRows As Integer = ViewDoc.RowCount
            ' Blank statuses print as "-". The padded labels line up the values in the label.
            sb.AppendLine("Status Execute : " & If(String.IsNullOrWhiteSpace(executeStatus), "-", executeStatus))
            sb.AppendLine("Status Review  : " & If(String.IsNullOrWhiteSpace(reviewStatus), "-", reviewStatus) &
                          " | Status Final : " & If(String.IsNullOrWhiteSpace(finalStatus), "-", finalStatus))
            sb.AppendLine("Dokumen Chain  : " & visibleAffectedDocRows.ToString() &
                          " | Warning : " & warningCount.ToString() &
                          " | Blocker : " & blockerCount.ToString())
            sb.AppendLine("Perubahan      : total " & totalRows.ToString() &
                          " | diubah " & changedRows.ToString() &
                          " | baru " & addedRows.ToString() &
                          " | dihapus " & deletedRows.ToString())
            sb.AppendLine("Rincian        : header " & headerRows.ToString() &
                          " | detail " & detailRows.ToString() &
                          " | layer " & layerRows.ToString() &
                          " | consumption " & consumptionRows.ToString() &
                          " | movement " & movementRows.ToString())
            sb.AppendLine("Prioritas Cek  : qty " & qtyChangedRows.ToString() &
                          " | hpp " & hppChangedRows.ToString() &
                          " | nilai/harga " & nilaiChangedRows.ToString() &
                          " | status " & statusChangedRows.ToString())

            If affectedDocNames.Count > 0 Then
                sb.AppendLine("Dokumen Fokus  : " & String.Join("; ", affectedDocNames.Take(5).ToArray()))
            End If

            If sampleFindings.Count > 0 Then
                sb.AppendLine("Contoh Temuan  :")
                For Each finding As String In sampleFindings
                    sb.AppendLine("- " & finding)
                Next
            End If

            ' The closing line depends on whether the batch has any stored change rows at all.
            If totalRows > 0 Then
                sb.AppendLine("Fokus Cek      : review grup dokumen yang berubah, mulai dari status DIHAPUS/DIUBAH lalu cocokkan qty, HPP, nilai, status, dan dokumen chain pada grid bawah.")
            Else
                sb.AppendLine("Fokus Cek      : belum ada row perubahan yang tersimpan pada batch ini.")
            End If

            lblSummary.Text = sb.ToString().Trim()
        Catch ex As Exception
            ' A query failure is shown in the summary label, with no popup, and the grids keep
            ' their contents.
            lblSummary.Text = "Ringkasan pemeriksaan belum bisa dimuat: " & ex.Message
        End Try
    End Sub

    Private Sub LoadBatchDocumentHistory()
        ' All three detail loaders read batch_id from the focused batch row themselves, so they
        ' work the same when called from focus changes or from ApplyBatchGridSource.
        Dim batchId As String = Convert.ToString(ViewBatch.GetFocusedRowCellValue("batch_id"))
        Dim dt As New DataTable()

        If String.IsNullOrWhiteSpace(batchId) Then
            ' With no focused batch, an empty table is bound so the previous batch's documents are
            ' cleared.
            GridDoc.DataSource = dt
            Exit Sub
        End If

        Try
            ' Rows with the same urutan fall back to id, which keeps insertion order inside one
            ' position of the chain.
            Using cmd As New MySqlCommand("SELECT urutan, doc_type, doc_no, tanggal, scope_key, created_at FROM trfifo_rebuild_batch_doc WHERE batch_id=@batch_id ORDER BY urutan, id", sqlConnection)
                cmd.Parameters.AddWithValue("@batch_id", batchId)

                Using da As New MySqlDataAdapter(cmd)
                    da.Fill(dt)
                End Using
            End Using

            GridDoc.DataSource = dt
            If ViewDoc.Columns("urutan") IsNot Nothing Then ViewDoc.Columns("urutan").Caption = "Urutan"
            If ViewDoc.Columns("doc_type") IsNot Nothing Then ViewDoc.Columns("doc_type").Caption = "Tipe Dokumen"
            If ViewDoc.Columns("doc_no") IsNot Nothing Then ViewDoc.Columns("doc_no").Caption = "No Dokumen"
            If ViewDoc.Columns("tanggal") IsNot Nothing Then ViewDoc.Columns("tanggal").Caption = "Tanggal"
            If ViewDoc.Columns("scope_key") IsNot Nothing Then ViewDoc.Columns("scope_key").Caption = "Scope Key"
            If ViewDoc.Columns("created_at") IsNot Nothing Then ViewDoc.Columns("created_at").Caption = "Waktu Catat"
            ViewDoc.BestFitColumns()
        Catch ex As Exception
            PopupHelper.Show("Gagal memuat detail history rebuild FIFO: " & ex.Message)
        End Try
    End Sub


    Private Sub LoadBatchChangeHistory()
        Dim batchId As String = Convert.ToString(ViewBatch.GetFocusedRowCellValue("batch_id"))
        Dim dt As New DataTable()

        If String.IsNullOrWhiteSpace(batchId) Then
            GridChange.DataSource = dt
            Exit Sub
        End If

        Try
            ' The item code and location prefer the after value and fall back to the before value,
            ' so deleted rows still show them. HEADER rows are sorted ahead of all other item
            ' types.
            Using cmd As New MySqlCommand("SELECT item_type, urutan, change_status, changed_columns, related_doc_type, related_doc_no, related_detail_id, COALESCE(after_kodebarang, before_kodebarang, '') AS kodebarang, COALESCE(after_kodelokasi, before_kodelokasi, '') AS kodelokasi, " &
                "before_supplier_code, after_supplier_code, before_tanggal_faktur, after_tanggal_faktur, before_tanggal_jatuh_tempo, after_tanggal_jatuh_tempo, before_keterangan, after_keterangan, before_kode_asli, after_kode_asli, " &
                "before_metode_ppn, after_metode_ppn, before_persen_ppn, after_persen_ppn, before_biaya, after_biaya, before_tanggal_masuk, after_tanggal_masuk, " &
                "before_qty, after_qty, before_satuan, after_satuan, before_konversi, after_konversi, before_harga_satuan, after_harga_satuan, before_harga_total, after_harga_total, before_hpp, after_hpp, before_ppn, after_ppn, before_pajak_detail, after_pajak_detail, created_at " &
                " , before_tanggal_row, after_tanggal_row, before_status_text, after_status_text, before_ref_type, after_ref_type, before_qty_secondary, after_qty_secondary, before_nilai_primary, after_nilai_primary, before_nilai_secondary, after_nilai_secondary FROM trfifo_rebuild_batch_change WHERE batch_id=@batch_id ORDER BY CASE WHEN item_type='HEADER' THEN 0 ELSE 1 END, urutan, id", sqlConnection)
                cmd.Parameters.AddWithValue("@batch_id", batchId)

                Using da As New MySqlDataAdapter(cmd)
                    da.Fill(dt)
                End Using
            End Using

            ' Captions are set for every column the query returns before ConfigureChangeGrid
            ' decides which of them are shown and in what order.
            GridChange.DataSource = dt
            If ViewChange.Columns("item_type") IsNot Nothing Then ViewChange.Columns("item_type").Caption = "Tipe Item"
            If ViewChange.Columns("urutan") IsNot Nothing Then ViewChange.Columns("urutan").Caption = "Urutan"
            If ViewChange.Columns("change_status") IsNot Nothing Then ViewChange.Columns("change_status").Caption = "Status History"
            If ViewChange.Columns("changed_columns") IsNot Nothing Then ViewChange.Columns("changed_columns").Caption = "Kolom Berubah"
            If ViewChange.Columns("related_doc_type") IsNot Nothing Then ViewChange.Columns("related_doc_type").Caption = "Tipe Dokumen"
            If ViewChange.Columns("related_doc_no") IsNot Nothing Then ViewChange.Columns("related_doc_no").Caption = "No Dokumen"
            If ViewChange.Columns("related_detail_id") IsNot Nothing Then ViewChange.Columns("related_detail_id").Caption = "Detail Id"
            If ViewChange.Columns("kodebarang") IsNot Nothing Then ViewChange.Columns("kodebarang").Caption = "Kode Barang"
            If ViewChange.Columns("kodelokasi") IsNot Nothing Then ViewChange.Columns("kodelokasi").Caption = "Kode Lokasi"
            If ViewChange.Columns("before_supplier_code") IsNot Nothing Then ViewChange.Columns("before_supplier_code").Caption = "Before Supplier"
            If ViewChange.Columns("after_supplier_code") IsNot Nothing Then ViewChange.Columns("after_supplier_code").Caption = "After Supplier"
            If ViewChange.Columns("before_tanggal_faktur") IsNot Nothing Then ViewChange.Columns("before_tanggal_faktur").Caption = "Before Tanggal Faktur"
            If ViewChange.Columns("after_tanggal_faktur") IsNot Nothing Then ViewChange.Columns("after_tanggal_faktur").Caption = "After Tanggal Faktur"
            If ViewChange.Columns("before_tanggal_jatuh_tempo") IsNot Nothing Then ViewChange.Columns("before_tanggal_jatuh_tempo").Caption = "Before Tanggal Jatuh Tempo"
            If ViewChange.Columns("after_tanggal_jatuh_tempo") IsNot Nothing Then ViewChange.Columns("after_tanggal_jatuh_tempo").Caption = "After Tanggal Jatuh Tempo"
            If ViewChange.Columns("before_keterangan") IsNot Nothing Then ViewChange.Columns("before_keterangan").Caption = "Before Keterangan"
            If ViewChange.Columns("after_keterangan") IsNot Nothing Then ViewChange.Columns("after_keterangan").Caption = "After Keterangan"
            If ViewChange.Columns("before_kode_asli") IsNot Nothing Then ViewChange.Columns("before_kode_asli").Caption = "Before Kode Asli"
            If ViewChange.Columns("after_kode_asli") IsNot Nothing Then ViewChange.Columns("after_kode_asli").Caption = "After Kode Asli"
            If ViewChange.Columns("before_metode_ppn") IsNot Nothing Then ViewChange.Columns("before_metode_ppn").Caption = "Before Metode Ppn"
            If ViewChange.Columns("after_metode_ppn") IsNot Nothing Then ViewChange.Columns("after_metode_ppn").Caption = "After Metode Ppn"
            If ViewChange.Columns("before_persen_ppn") IsNot Nothing Then ViewChange.Columns("before_persen_ppn").Caption = "Before Persen Ppn"
            If ViewChange.Columns("after_persen_ppn") IsNot Nothing Then ViewChange.Columns("after_persen_ppn").Caption = "After Persen Ppn"
            If ViewChange.Columns("before_biaya") IsNot Nothing Then ViewChange.Columns("before_biaya").Caption = "Before Biaya"
            If ViewChange.Columns("after_biaya") IsNot Nothing Then ViewChange.Columns("after_biaya").Caption = "After Biaya"
            If ViewChange.Columns("before_tanggal_masuk") IsNot Nothing Then ViewChange.Columns("before_tanggal_masuk").Caption = "Before Tanggal Masuk"
            If ViewChange.Columns("after_tanggal_masuk") IsNot Nothing Then ViewChange.Columns("after_tanggal_masuk").Caption = "After Tanggal Masuk"
            If ViewChange.Columns("before_qty") IsNot Nothing Then ViewChange.Columns("before_qty").Caption = "Before Qty"
            If ViewChange.Columns("after_qty") IsNot Nothing Then ViewChange.Columns("after_qty").Caption = "After Qty"
            If ViewChange.Columns("before_satuan") IsNot Nothing Then ViewChange.Columns("before_satuan").Caption = "Before Satuan"
            If ViewChange.Columns("after_satuan") IsNot Nothing Then ViewChange.Columns("after_satuan").Caption = "After Satuan"
            If ViewChange.Columns("before_konversi") IsNot Nothing Then ViewChange.Columns("before_konversi").Caption = "Before Konversi"
            If ViewChange.Columns("after_konversi") IsNot Nothing Then ViewChange.Columns("after_konversi").Caption = "After Konversi"
            If ViewChange.Columns("before_harga_satuan") IsNot Nothing Then ViewChange.Columns("before_harga_satuan").Caption = "Before Harga Satuan"
            If ViewChange.Columns("after_harga_satuan") IsNot Nothing Then ViewChange.Columns("after_harga_satuan").Caption = "After Harga Satuan"
            If ViewChange.Columns("before_harga_total") IsNot Nothing Then ViewChange.Columns("before_harga_total").Caption = "Before Harga Total"
            If ViewChange.Columns("after_harga_total") IsNot Nothing Then ViewChange.Columns("after_harga_total").Caption = "After Harga Total"
            If ViewChange.Columns("before_hpp") IsNot Nothing Then ViewChange.Columns("before_hpp").Caption = "Before Hpp"
            If ViewChange.Columns("after_hpp") IsNot Nothing Then ViewChange.Columns("after_hpp").Caption = "After Hpp"
            If ViewChange.Columns("before_ppn") IsNot Nothing Then ViewChange.Columns("before_ppn").Caption = "Before Ppn"
            If ViewChange.Columns("after_ppn") IsNot Nothing Then ViewChange.Columns("after_ppn").Caption = "After Ppn"
            If ViewChange.Columns("before_pajak_detail") IsNot Nothing Then ViewChange.Columns("before_pajak_detail").Caption = "Before Pajak Detail"
            If ViewChange.Columns("after_pajak_detail") IsNot Nothing Then ViewChange.Columns("after_pajak_detail").Caption = "After Pajak Detail"
            If ViewChange.Columns("before_tanggal_row") IsNot Nothing Then ViewChange.Columns("before_tanggal_row").Caption = "Before Tanggal Row"
            If ViewChange.Columns("after_tanggal_row") IsNot Nothing Then ViewChange.Columns("after_tanggal_row").Caption = "After Tanggal Row"
            If ViewChange.Columns("before_status_text") IsNot Nothing Then ViewChange.Columns("before_status_text").Caption = "Before Status"
            If ViewChange.Columns("after_status_text") IsNot Nothing Then ViewChange.Columns("after_status_text").Caption = "After Status"
            If ViewChange.Columns("before_ref_type") IsNot Nothing Then ViewChange.Columns("before_ref_type").Caption = "Before Ref"
            If ViewChange.Columns("after_ref_type") IsNot Nothing Then ViewChange.Columns("after_ref_type").Caption = "After Ref"
            If ViewChange.Columns("before_qty_secondary") IsNot Nothing Then ViewChange.Columns("before_qty_secondary").Caption = "Before Qty 2"
            If ViewChange.Columns("after_qty_secondary") IsNot Nothing Then ViewChange.Columns("after_qty_secondary").Caption = "After Qty 2"
            If ViewChange.Columns("before_nilai_primary") IsNot Nothing Then ViewChange.Columns("before_nilai_primary").Caption = "Before Nilai 1"
            If ViewChange.Columns("after_nilai_primary") IsNot Nothing Then ViewChange.Columns("after_nilai_primary").Caption = "After Nilai 1"
            If ViewChange.Columns("before_nilai_secondary") IsNot Nothing Then ViewChange.Columns("before_nilai_secondary").Caption = "Before Nilai 2"
            If ViewChange.Columns("after_nilai_secondary") IsNot Nothing Then ViewChange.Columns("after_nilai_secondary").Caption = "After Nilai 2"
            If ViewChange.Columns("created_at") IsNot Nothing Then ViewChange.Columns("created_at").Caption = "Waktu Catat"
            ' Visibility, order and grouping are worked out from this batch's rows, so the shown
            ' columns can differ from one batch to the next.
            ConfigureChangeGrid(dt)
        Catch ex As Exception
            PopupHelper.Show("Gagal memuat history before/after rebuild FIFO: " & ex.Message)
        End Try
    End Sub

    Private Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click
        ' Refresh queries the database again and then reapplies whatever filters are currently
        ' set.
        LoadBatchHistory()
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub ViewBatch_FocusedRowChanged(sender As Object, e As FocusedRowChangedEventArgs) Handles ViewBatch.FocusedRowChanged
        ' The order matters: UpdateSummaryPanel reads ViewDoc.RowCount, which
        ' LoadBatchDocumentHistory has just updated.
        LoadBatchDocumentHistory()
        LoadBatchChangeHistory()
        UpdateSummaryPanel()
    End Sub

    Private Sub BatchFilter_EditValueChanged(sender As Object, e As EventArgs) Handles cboExecuteStatus.EditValueChanged, cboReviewStatus.EditValueChanged, cboFinalStatus.EditValueChanged, chkHasWarning.CheckedChanged, chkHasBlocker.CheckedChanged
        ' Events raised before the form's handle exists, such as while the designer sets initial
        ' values, are ignored.
        If Not Me.IsHandleCreated Then Exit Sub
        If _applyingPreset Then Exit Sub
        ' Any manual filter change turns the preset off. Unchecking it raises
        ' chkPresetBatchAwal_CheckedChanged, which refilters with the preset off before the call
        ' below.
        If chkPresetBatchAwal IsNot Nothing AndAlso chkPresetBatchAwal.Checked Then
            chkPresetBatchAwal.Checked = False
        End If
        ApplyBatchGridSource()
    End Sub


    Private Sub chkPresetBatchAwal_CheckedChanged(sender As Object, e As EventArgs) Handles chkPresetBatchAwal.CheckedChanged
        If Not Me.IsHandleCreated Then Exit Sub
        ' Checking the preset first resets the other filters; unchecking it only refilters,
        ' leaving the filters as they were.
        If chkPresetBatchAwal.Checked Then
            ApplyBatchAwalPreset()
        End If
        ApplyBatchGridSource()
    End Sub

    Private Function GetBoldRowFont(baseFont As Font) As Font
        ' The font is built once from the first base font passed in. Later calls return the same
        ' instance whatever font they pass, so both grids share it until the form is disposed.
        If _boldRowFont Is Nothing Then _boldRowFont = New Font(baseFont, FontStyle.Bold)
        Return _boldRowFont
    End Function

    Private Sub FFifoRebuildHistoryViewer_Disposed(sender As Object, e As EventArgs) Handles MyBase.Disposed
        ' The shared font is disposed here and the field cleared, so a later style event would
        ' build a fresh one.
        If _boldRowFont IsNot Nothing Then
            _boldRowFont.Dispose()
            _boldRowFont = Nothing
        End If
    End Sub

    Private Sub ViewBatch_RowStyle(sender As Object, e As RowStyleEventArgs) Handles ViewBatch.RowStyle
        Dim view = TryCast(sender, GridView)
        ' Negative row handles, such as group rows, are not styled.
        If view Is Nothing OrElse e.RowHandle < 0 Then Exit Sub

        Dim executeStatus As String = NormalizeFilterValue(view.GetRowCellValue(e.RowHandle, "execute_status"))
        Dim reviewStatus As String = NormalizeFilterValue(view.GetRowCellValue(e.RowHandle, "review_status"))
        Dim finalStatus As String = NormalizeFilterValue(view.GetRowCellValue(e.RowHandle, "final_status"))
        Dim warningCount As Integer = 0
        Dim blockerCount As Integer = 0
        Integer.TryParse(Convert.ToString(view.GetRowCellValue(e.RowHandle, "warning_count")), warningCount)
        Integer.TryParse(Convert.ToString(view.GetRowCellValue(e.RowHandle, "blocker_count")), blockerCount)

        ' Rules are checked by priority, so one row gets one colour. For example review_status
        ' REVIEW_WARNING with blocker_count 1 is shown red, not yellow. Blocker and warning rows
        ' are also bold.
        If blockerCount > 0 OrElse reviewStatus.Contains("BLOCK") OrElse finalStatus.Contains("BLOCK") OrElse executeStatus.Contains("FAILED") Then
            e.Appearance.BackColor = Color.MistyRose
            e.Appearance.ForeColor = Color.DarkRed
            e.Appearance.Font = GetBoldRowFont(e.Appearance.Font)
        ElseIf warningCount > 0 OrElse reviewStatus.Contains("WARNING") OrElse finalStatus.Contains("WARNING") Then
            e.Appearance.BackColor = Color.LemonChiffon
            e.Appearance.ForeColor = Color.SaddleBrown
            e.Appearance.Font = GetBoldRowFont(e.Appearance.Font)
        ElseIf finalStatus.Contains("READY") OrElse reviewStatus.Contains("OK") OrElse executeStatus.Contains("SUCCESS") Then
            e.Appearance.BackColor = Color.Honeydew
            e.Appearance.ForeColor = Color.DarkGreen
        End If
    End Sub

    Private Sub ViewChange_RowStyle(sender As Object, e As RowStyleEventArgs) Handles ViewChange.RowStyle
        Dim view = TryCast(sender, GridView)
        If view Is Nothing OrElse e.RowHandle < 0 Then Exit Sub

        ' Status and changed columns are trimmed and upper-cased, so case and spacing differences
        ' in the stored text do not change the styling.
        Dim changeStatus As String = Convert.ToString(view.GetRowCellValue(e.RowHandle, "change_status")).Trim().ToUpperInvariant()
        Dim changedColumns As String = Convert.ToString(view.GetRowCellValue(e.RowHandle, "changed_columns")).Trim().ToUpperInvariant()

        ' Only the three listed statuses are coloured; any other value keeps the default colours.
        Select Case changeStatus
            Case "DIHAPUS"
                e.Appearance.BackColor = Color.MistyRose
                e.Appearance.ForeColor = Color.DarkRed
            Case "BARU"
                e.Appearance.BackColor = Color.Honeydew
                e.Appearance.ForeColor = Color.DarkGreen
            Case "DIUBAH"
                e.Appearance.BackColor = Color.LemonChiffon
                e.Appearance.ForeColor = Color.SaddleBrown
        End Select

        ' Bold is applied on its own, apart from the colour, when the changed columns mention
        ' quantity, HPP, value, price or status, matching the priority counts shown in the
        ' summary.
        If changedColumns.Contains("QTY") OrElse changedColumns.Contains("HPP") OrElse changedColumns.Contains("NILAI") OrElse changedColumns.Contains("HARGA") OrElse changedColumns.Contains("STATUS") Then
            e.Appearance.Font = GetBoldRowFont(e.Appearance.Font)
        End If
    End Sub
End Class
