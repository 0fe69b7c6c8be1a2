' Shows one journal's current detail lines next to its saved edit history, and labels how each
' line differs between versions. On load, the current lines are read from the header and detail
' tables into currentTable, and the history rows into historyTable. Both tables live as long as
' the form and feed every later comparison. The revision combo lists each revision number found in
' the history plus a last Final entry. Picking an entry rebuilds the lower grid by pairing rows on
' their side and per-side ordinal, then tagging each row with a status that the cell-style handler
' colours.
Imports MySql.Data.MySqlClient
Imports DevExpress.Data
Imports DevExpress.Utils
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Public Class FPemeriksaanJurnal
    ''' <summary>
    ''' Trimmed journal code used as the only query parameter and in the window title; a Nothing
    ''' argument becomes an empty string.
    ''' </summary>
    Private ReadOnly _kodeJurnal As String
    ''' <summary>
    ''' Current detail lines with computed urutan and a StatusBanding of FINAL. Replaced on each
    ''' LoadCurrentDetails and read by BuildFinalComparisonTable.
    ''' </summary>
    Private currentTable As DataTable = New DataTable()
    ''' <summary>
    ''' Every history row for the journal across all revisions. It is the source for the combo
    ''' entries, GetMaxRevision and GetRevisionTable.
    ''' </summary>
    Private historyTable As DataTable = New DataTable()

    Public Sub New(kodeJurnal As String)
        InitializeComponent()
        _kodeJurnal = If(kodeJurnal, "").Trim()
        Me.Text = "Pemeriksaan History Jurnal - " & _kodeJurnal
    End Sub

    ''' <summary>
    ''' The style handler is attached here rather than declared with Handles. Current details load
    ''' first, because LoadHistory selects the Final entry, which compares against currentTable.
    ''' </summary>
    Private Sub FPemeriksaanJurnal_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        AddHandler GridViewEdit.RowCellStyle, AddressOf GridViewEdit_RowCellStyle
        LoadCurrentDetails()
        LoadHistory()
    End Sub

    ''' <summary>
    ''' Hides every column, then shows the listed fields in the order the dictionary enumerates
    ''' them, with the given captions. A field that the bound table lacks is skipped without leaving
    ''' a gap, so visible indices stay consecutive.
    ''' </summary>
    Private Sub ShowOnlyColumns(view As GridView, visibleColumns As Dictionary(Of String, String))
        If view Is Nothing Then Return
        For i As Integer = 0 To view.Columns.Count - 1
            view.Columns(i).Visible = False
        Next
        Dim idx As Integer = 0
        For Each item In visibleColumns
            Dim col As GridColumn = view.Columns.ColumnByFieldName(item.Key)
            If col Is Nothing Then Continue For
            col.Visible = True
            col.VisibleIndex = idx
            col.Caption = item.Value
            idx += 1
        Next
    End Sub

    ''' <summary>
    ''' Applies the shared read-only layout to either grid. The edit grid passes True so that
    ''' StatusBanding is shown as the first column. Debet and kredit get N2 formatting, right
    ''' alignment and a footer sum; tanggal is shown as day/month/year. The footer is switched on so
    ''' those sums appear, and column widths are fitted last, after formatting has changed the
    ''' displayed text.
    ''' </summary>
    Private Sub FormatDetailGrid(view As GridView, includeStatusBanding As Boolean)
        If view Is Nothing Then Return
        view.OptionsBehavior.Editable = False
        view.OptionsView.ShowGroupPanel = False
        view.OptionsView.ColumnAutoWidth = False

        Dim visibleColumns As New Dictionary(Of String, String) From {
            {"posisi", "Posisi"}, {"urutan", "Urutan"}, {"namaakun", "Nama Akun"}, {"debet", "Debet"},
            {"kredit", "Kredit"}, {"kodedivisi", "Divisi"}, {"tanggal", "Tanggal"}, {"jurnal", "Jurnal"},
            {"tipe", "Tipe"}, {"subjek", "Subjek"}, {"keterangan", "Keterangan"}
        }
        If includeStatusBanding Then
            visibleColumns = New Dictionary(Of String, String) From {
                {"StatusBanding", "Status Banding"}, {"posisi", "Posisi"}, {"urutan", "Urutan"}, {"namaakun", "Nama Akun"}, {"debet", "Debet"},
                {"kredit", "Kredit"}, {"kodedivisi", "Divisi"}, {"tanggal", "Tanggal"}, {"jurnal", "Jurnal"},
                {"tipe", "Tipe"}, {"subjek", "Subjek"}, {"keterangan", "Keterangan"}
            }
        End If
        ShowOnlyColumns(view, visibleColumns)

        For Each fieldName In New String() {"debet", "kredit"}
            Dim col As GridColumn = view.Columns.ColumnByFieldName(fieldName)
            If col Is Nothing Then Continue For
            col.DisplayFormat.FormatType = FormatType.Numeric
            col.DisplayFormat.FormatString = "N2"
            col.AppearanceCell.TextOptions.HAlignment = HorzAlignment.Far
            ' Clearing first keeps repeated calls from stacking duplicate sum items each time the
            ' combo selection changes.
            col.Summary.Clear()
            col.Summary.Add(SummaryItemType.Sum, fieldName, "{0:n2}")
        Next

        Dim dateColumn As GridColumn = view.Columns.ColumnByFieldName("tanggal")
        If dateColumn IsNot Nothing Then
            dateColumn.DisplayFormat.FormatType = FormatType.DateTime
            dateColumn.DisplayFormat.FormatString = "dd/MM/yyyy"
        End If

        view.OptionsView.ShowFooter = True
        view.BestFitColumns()
    End Sub

    ''' <summary>
    ''' Loads the journal's present detail lines. posisi is derived in SQL: a line with a debit
    ''' above zero is DEBET, and any other line, including one where both amounts are zero, counts
    ''' as KREDIT. namaakun falls back to kodeakun when no msakun row matches or the name is blank.
    ''' Rows come ordered by detail ID, which sets the per-side numbering done afterwards.
    ''' </summary>
    Private Sub LoadCurrentDetails()
        currentTable = New DataTable()
        Try
            bukaDB()
            Dim sql As String =
                "SELECT h.kodejurnal, h.tanggal, h.jurnal, h.tipe, h.subjek, h.keterangan, " &
                "CASE WHEN IFNULL(d.D,0) > 0 THEN 'DEBET' ELSE 'KREDIT' END AS posisi, " &
                "d.kodeakun, IFNULL(NULLIF(TRIM(a.namaakun),''), d.kodeakun) AS namaakun, " &
                "IFNULL(d.D,0) AS debet, IFNULL(d.K,0) AS kredit, d.kodedivisi, d.ID AS iddetail " &
                "FROM trjurnalheader h " &
                "INNER JOIN trjurnaldetail d ON d.kodejurnal = h.kodejurnal " &
                "LEFT JOIN msakun a ON TRIM(a.kodeakun) = TRIM(d.kodeakun) " &
                "WHERE TRIM(h.kodejurnal)=TRIM(@kodejurnal) " &
                "ORDER BY d.ID"

            Using adapter As New MySqlDataAdapter(sql, sqlConnection)
                adapter.SelectCommand.Parameters.AddWithValue("@kodejurnal", _kodeJurnal)
                adapter.Fill(currentTable)
            End Using
            ' The date column is rebuilt as DateTime so that the grid's date format and later date
            ' comparisons work on real dates.
            currentTable = NormalizeDateColumns(currentTable, "tanggal")
            PrepareUrutanColumn(currentTable)

            gridDetail.DataSource = currentTable
            FormatDetailGrid(GridViewDetail, False)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "History Jurnal", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            ' Errors while closing are swallowed, so they cannot replace the message already shown
            ' or escape from the Load event.
            Try : TutupDB() : Catch : End Try
        End Try
    End Sub

    ''' <summary>
    ''' Loads all history rows ordered by revision, side and ordinal, then fills the combo. One
    ''' "Editan : n" entry is added for each revision number from 0 to the maximum that actually has
    ''' rows, followed by Final. For example, revisions {0, 2} give "Editan : 0", "Editan : 2",
    ''' "Final".
    ''' </summary>
    Private Sub LoadHistory()
        historyTable = New DataTable()
        Try
            bukaDB()
            Dim sql As String =
                "SELECT h.kodejurnal, h.revisi, h.tanggalhistory, h.kodepengguna, h.namapengguna, " &
                "h.tanggal, h.jurnal, h.tipe, h.subjek, h.keterangan, h.posisi, h.urutan, h.kodeakun, " &
                "IFNULL(NULLIF(TRIM(a.namaakun),''), h.kodeakun) AS namaakun, " &
                "IFNULL(h.debet,0) AS debet, IFNULL(h.kredit,0) AS kredit, h.kodedivisi, h.iddetail " &
                "FROM trjurnaldetail_history h " &
                "LEFT JOIN msakun a ON TRIM(a.kodeakun)=TRIM(h.kodeakun) " &
                "WHERE TRIM(h.kodejurnal)=TRIM(@kodejurnal) " &
                "ORDER BY h.revisi, h.posisi, h.urutan, h.id"

            Using adapter As New MySqlDataAdapter(sql, sqlConnection)
                adapter.SelectCommand.Parameters.AddWithValue("@kodejurnal", _kodeJurnal)
                adapter.Fill(historyTable)
            End Using
            historyTable = NormalizeDateColumns(historyTable, "tanggalhistory", "tanggal")

            cboEdit.Properties.Items.Clear()
            Dim maxRevision As Integer = GetMaxRevision()
            For i As Integer = 0 To maxRevision
                If historyTable.Select("revisi = " & i.ToString()).Length > 0 Then
                    cboEdit.Properties.Items.Add("Editan : " & i.ToString())
                End If
            Next
            cboEdit.Properties.Items.Add("Final")

            ' Each edit keeps the lines it replaced as one revision from 0 up, so the edits are
            ' maxRevision + 1 (0 when GetMaxRevision returns -1).
            lblInfo.Text = "  " & _kodeJurnal & " | Jumlah edit jurnal: " & (maxRevision + 1).ToString("N0") & " kali" &
                " | History detail: " & historyTable.Rows.Count.ToString("N0") & " baris"
            ' Selecting the last entry (Final) triggers the selection handler, which fills the
            ' edit grid with the current-versus-latest comparison.
            cboEdit.SelectedIndex = cboEdit.Properties.Items.Count - 1
        Catch ex As Exception
            MessageBox.Show(ex.Message, "History Edit Jurnal", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            Try : TutupDB() : Catch : End Try
        End Try
    End Sub

    ''' <summary>
    ''' Returns the highest revisi value, or -1 when there is no history. A value that cannot be
    ''' parsed counts as 0; for example, rows with revisi 0, 0 and 1 give 1.
    ''' </summary>
    Private Function GetMaxRevision() As Integer
        Dim result As Integer = -1
        For Each row As DataRow In historyTable.Rows
            Dim revision As Integer = 0
            Integer.TryParse(Convert.ToString(row("revisi")), revision)
            If revision > result Then result = revision
        Next
        Return result
    End Function

    ''' <summary>
    ''' Copies the table column by column and row by row. Any column named in columnNames, matched
    ''' without regard to case, is retyped to DateTime, and values that cannot be converted become
    ''' DBNull. Other columns keep their type and values. A Nothing source yields an empty table.
    ''' </summary>
    Private Function NormalizeDateColumns(source As DataTable, ParamArray columnNames() As String) As DataTable
        If source Is Nothing Then Return New DataTable()

        Dim dateColumns As New HashSet(Of String)(columnNames, StringComparer.OrdinalIgnoreCase)
        Dim normalized As New DataTable(source.TableName)
        For Each sourceColumn As DataColumn In source.Columns
            Dim targetType As Type = sourceColumn.DataType
            If dateColumns.Contains(sourceColumn.ColumnName) Then targetType = GetType(DateTime)
            Dim targetColumn As New DataColumn(sourceColumn.ColumnName, targetType)
            targetColumn.AllowDBNull = sourceColumn.AllowDBNull
            normalized.Columns.Add(targetColumn)
        Next

        For Each sourceRow As DataRow In source.Rows
            Dim targetRow As DataRow = normalized.NewRow()
            For Each sourceColumn As DataColumn In source.Columns
                If dateColumns.Contains(sourceColumn.ColumnName) Then
                    Dim dateValue As DateTime
                    If TryConvertToDateTime(sourceRow(sourceColumn.ColumnName), dateValue) Then
                        targetRow(sourceColumn.ColumnName) = dateValue
                    Else
                        targetRow(sourceColumn.ColumnName) = DBNull.Value
                    End If
                Else
                    targetRow(sourceColumn.ColumnName) = sourceRow(sourceColumn.ColumnName)
                End If
            Next
            normalized.Rows.Add(targetRow)
        Next

        Return normalized
    End Function

    ''' <summary>
    ''' Accepts a DateTime directly and a MySqlDateTime only when IsValidDateTime is true; anything
    ''' else is parsed from its string form. Nothing, DBNull and failures return False with the
    ''' result left at DateTime.MinValue.
    ''' </summary>
    Private Function TryConvertToDateTime(value As Object, ByRef result As DateTime) As Boolean
        result = DateTime.MinValue
        If value Is Nothing OrElse IsDBNull(value) Then Return False
        If TypeOf value Is DateTime Then
            result = CType(value, DateTime)
            Return True
        End If
        If TypeOf value Is MySql.Data.Types.MySqlDateTime Then
            Dim mysqlDate As MySql.Data.Types.MySqlDateTime = CType(value, MySql.Data.Types.MySqlDateTime)
            If mysqlDate.IsValidDateTime Then
                result = mysqlDate.GetDateTime()
                Return True
            End If
            Return False
        End If
        Return DateTime.TryParse(Convert.ToString(value), result)
    End Function

    ''' <summary>
    ''' Numbers the debit and credit lines separately in table order and marks each as FINAL. For
    ''' example, the sides D, K, K, D get urutan 1, 1, 2, 2. This per-side ordinal, together with
    ''' posisi, is the key used to pair current rows with history rows. Both columns are added first
    ''' when the table lacks them.
    ''' </summary>
    Private Sub PrepareUrutanColumn(table As DataTable)
        If table Is Nothing Then Return
        If Not table.Columns.Contains("urutan") Then table.Columns.Add("urutan", GetType(Integer))
        If Not table.Columns.Contains("StatusBanding") Then table.Columns.Add("StatusBanding", GetType(String))

        Dim debetUrutan As Integer = 0
        Dim kreditUrutan As Integer = 0
        For Each row As DataRow In table.Rows
            If Convert.ToString(row("posisi")).Trim().ToUpperInvariant() = "DEBET" Then
                debetUrutan += 1
                row("urutan") = debetUrutan
            Else
                kreditUrutan += 1
                row("urutan") = kreditUrutan
            End If
            row("StatusBanding") = "FINAL"
        Next
    End Sub

    ''' <summary>
    ''' Copies one revision's rows into a table with historyTable's schema, sorted by posisi and
    ''' then urutan, so DEBET rows come before KREDIT rows. StatusBanding is added so that
    ''' BuildComparisonTable can fill it.
    ''' </summary>
    Private Function GetRevisionTable(revision As Integer) As DataTable
        Dim result As DataTable = historyTable.Clone()
        For Each row As DataRow In historyTable.Select("revisi = " & revision.ToString(), "posisi ASC, urutan ASC")
            result.ImportRow(row)
        Next
        If Not result.Columns.Contains("StatusBanding") Then result.Columns.Add("StatusBanding", GetType(String))
        Return result
    End Function

    ''' <summary>
    ''' The last entry is always Final. Any other entry has its revision number taken from the text
    ''' after "Editan :"; for example, "Editan : 2" gives 2, and a failed parse falls back to 0. The
    ''' grid is reformatted after each rebind.
    ''' </summary>
    Private Sub cboEdit_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboEdit.SelectedIndexChanged
        If cboEdit.SelectedIndex < 0 Then Return
        If cboEdit.SelectedIndex = cboEdit.Properties.Items.Count - 1 Then
            gridEdit.DataSource = BuildFinalComparisonTable()
        Else
            Dim selectedText As String = Convert.ToString(cboEdit.SelectedItem).Replace("Editan :", "").Trim()
            Dim revision As Integer = 0
            Integer.TryParse(selectedText, revision)
            gridEdit.DataSource = BuildRevisionComparisonTable(revision)
        End If
        FormatDetailGrid(GridViewEdit, True)
    End Sub

    ''' <summary>
    ''' Compares the live lines against the highest revision. Matched unchanged rows read FINAL,
    ''' current rows with no counterpart read BARIS BARU, and leftover history rows read DIHAPUS.
    ''' With no history, every current line counts as new.
    ''' </summary>
    Private Function BuildFinalComparisonTable() As DataTable
        Dim finalRows As DataTable = New DataTable()
        Dim maxRevision As Integer = GetMaxRevision()
        If maxRevision >= 0 Then
            finalRows = GetRevisionTable(maxRevision)
        Else
            finalRows = historyTable.Clone()
        End If
        Return BuildComparisonTable(currentTable, finalRows, "FINAL", "BARIS BARU")
    End Function

    ''' <summary>
    ''' Compares a revision with the one numbered just below it. For revision 0, or a negative
    ''' value, the previous set is empty, so every row falls to the new-row case and is labelled
    ''' BARIS AWAL.
    ''' </summary>
    Private Function BuildRevisionComparisonTable(revision As Integer) As DataTable
        Dim selectedRows As DataTable = GetRevisionTable(revision)
        Dim previousRows As DataTable
        If revision <= 0 Then
            previousRows = historyTable.Clone()
            Return BuildComparisonTable(selectedRows, previousRows, "BARIS AWAL", "BARIS AWAL")
        End If

        ' This assumes the previous revision is numbered revision - 1. If that number has no rows,
        ' the previous set is empty and every row reads BARIS BARU.
        previousRows = GetRevisionTable(revision - 1)
        Return BuildComparisonTable(selectedRows, previousRows, "TIDAK BERUBAH", "BARIS BARU")
    End Function

    ''' <summary>
    ''' Builds the rows shown in the edit grid using currentRows' schema. Previous rows are grouped
    ''' by their side-and-ordinal key, and each current row takes the first unused previous row with
    ''' the same key, so duplicate keys pair up in order. Previous rows never claimed are appended
    ''' afterwards as DIHAPUS. Columns that exist only in the previous table are dropped by
    ''' CopyMatchingColumns.
    ''' </summary>
    Private Function BuildComparisonTable(currentRows As DataTable, previousRows As DataTable, unchangedStatus As String, newStatus As String) As DataTable
        Dim result As DataTable = currentRows.Clone()
        If Not result.Columns.Contains("StatusBanding") Then result.Columns.Add("StatusBanding", GetType(String))

        Dim previousByKey As New Dictionary(Of String, List(Of DataRow))(StringComparer.OrdinalIgnoreCase)
        For Each previousRow As DataRow In previousRows.Rows
            Dim key As String = BuildComparisonKey(previousRow)
            If Not previousByKey.ContainsKey(key) Then previousByKey(key) = New List(Of DataRow)()
            previousByKey(key).Add(previousRow)
        Next

        For Each currentRow As DataRow In currentRows.Rows
            Dim targetRow As DataRow = result.NewRow()
            CopyMatchingColumns(currentRow, targetRow)

            Dim key As String = BuildComparisonKey(currentRow)
            Dim status As String = unchangedStatus
            If previousByKey.ContainsKey(key) AndAlso previousByKey(key).Count > 0 Then
                Dim matchedRow As DataRow = previousByKey(key)(0)
                previousByKey(key).RemoveAt(0)
                status = BuildChangeStatus(currentRow, matchedRow)
                ' BuildChangeStatus reports no difference as FINAL, which is mapped to the
                ' caller's label, such as TIDAK BERUBAH for revision comparisons.
                If status = "FINAL" Then status = unchangedStatus
            Else
                status = newStatus
            End If
            targetRow("StatusBanding") = status
            result.Rows.Add(targetRow)
        Next

        ' Anything still listed here had no current row with the same side and ordinal.
        For Each kvp As KeyValuePair(Of String, List(Of DataRow)) In previousByKey
            For Each removedRow As DataRow In kvp.Value
                Dim targetRow As DataRow = result.NewRow()
                CopyMatchingColumns(removedRow, targetRow)
                targetRow("StatusBanding") = "DIHAPUS"
                result.Rows.Add(targetRow)
            Next
        Next

        Return result
    End Function

    ''' <summary>
    ''' Copies only the columns both rows share, so rows from tables with different schemas can be
    ''' merged into one result.
    ''' </summary>
    Private Sub CopyMatchingColumns(source As DataRow, destination As DataRow)
        For Each col As DataColumn In source.Table.Columns
            If destination.Table.Columns.Contains(col.ColumnName) Then destination(col.ColumnName) = source(col.ColumnName)
        Next
    End Sub

    ''' <summary>
    ''' The key is the side upper-cased, plus the ordinal; for example, a second debit line gives
    ''' "DEBET|2".
    ''' </summary>
    Private Function BuildComparisonKey(row As DataRow) As String
        Return Convert.ToString(row("posisi")).Trim().ToUpperInvariant() & "|" & Convert.ToString(row("urutan")).Trim()
    End Function

    ''' <summary>
    ''' Compares the account, both amounts, division, date and four text fields. Text is compared
    ''' trimmed and without regard to case, while amounts and dates use numeric and date-only
    ''' comparison. Differences are joined in a fixed order; for example, a changed account and
    ''' debit give "AKUN DIUBAH | NOMINAL DIUBAH". When nothing differs, the result is FINAL.
    ''' </summary>
    Private Function BuildChangeStatus(currentRow As DataRow, previousRow As DataRow) As String
        Dim changedParts As New List(Of String)()
        If Not String.Equals(Convert.ToString(currentRow("kodeakun")).Trim(), Convert.ToString(previousRow("kodeakun")).Trim(), StringComparison.OrdinalIgnoreCase) Then changedParts.Add("AKUN DIUBAH")
        If ToDecimalValue(currentRow("debet")) <> ToDecimalValue(previousRow("debet")) OrElse ToDecimalValue(currentRow("kredit")) <> ToDecimalValue(previousRow("kredit")) Then changedParts.Add("NOMINAL DIUBAH")
        If Not String.Equals(Convert.ToString(currentRow("kodedivisi")).Trim(), Convert.ToString(previousRow("kodedivisi")).Trim(), StringComparison.OrdinalIgnoreCase) Then changedParts.Add("DIVISI DIUBAH")
        If Not IsSameDate(currentRow("tanggal"), previousRow("tanggal")) Then changedParts.Add("TANGGAL DIUBAH")
        If Not String.Equals(Convert.ToString(currentRow("jurnal")).Trim(), Convert.ToString(previousRow("jurnal")).Trim(), StringComparison.OrdinalIgnoreCase) Then changedParts.Add("JURNAL DIUBAH")
        If Not String.Equals(Convert.ToString(currentRow("tipe")).Trim(), Convert.ToString(previousRow("tipe")).Trim(), StringComparison.OrdinalIgnoreCase) Then changedParts.Add("TIPE DIUBAH")
        If Not String.Equals(Convert.ToString(currentRow("subjek")).Trim(), Convert.ToString(previousRow("subjek")).Trim(), StringComparison.OrdinalIgnoreCase) Then changedParts.Add("SUBJEK DIUBAH")
        If Not String.Equals(Convert.ToString(currentRow("keterangan")).Trim(), Convert.ToString(previousRow("keterangan")).Trim(), StringComparison.OrdinalIgnoreCase) Then changedParts.Add("KETERANGAN DIUBAH")

        If changedParts.Count = 0 Then Return "FINAL"
        Return String.Join(" | ", changedParts)
    End Function

    ''' <summary>
    ''' Nothing, DBNull and unparsable text all count as 0, so a missing amount equals an explicit
    ''' zero.
    ''' </summary>
    Private Function ToDecimalValue(value As Object) As Decimal
        If value Is Nothing OrElse IsDBNull(value) Then Return 0D
        Dim result As Decimal = 0D
        Decimal.TryParse(Convert.ToString(value), result)
        Return result
    End Function

    ''' <summary>
    ''' Compares only the calendar date. Values that are missing or cannot be parsed become
    ''' DateTime.MinValue, so two empty dates count as the same.
    ''' </summary>
    Private Function IsSameDate(valueA As Object, valueB As Object) As Boolean
        Dim dateA As DateTime = DateTime.MinValue
        Dim dateB As DateTime = DateTime.MinValue
        If valueA IsNot Nothing AndAlso Not IsDBNull(valueA) Then DateTime.TryParse(Convert.ToString(valueA), dateA)
        If valueB IsNot Nothing AndAlso Not IsDBNull(valueB) Then DateTime.TryParse(Convert.ToString(valueB), dateB)
        Return DateTime.Compare(dateA.Date, dateB.Date) = 0
    End Function

    ''' <summary>
    ''' Colours only the StatusBanding cells of data rows. DIHAPUS is checked first. Any label
    ''' containing BARU or AWAL is blue, FINAL and TIDAK BERUBAH are green, and any joined list of
    ''' changes falls to goldenrod.
    ''' </summary>
    Private Sub GridViewEdit_RowCellStyle(sender As Object, e As RowCellStyleEventArgs)
        If e.RowHandle < 0 OrElse e.Column Is Nothing Then Return
        If Not String.Equals(e.Column.FieldName, "StatusBanding", StringComparison.OrdinalIgnoreCase) Then Return

        Dim status As String = Convert.ToString(GridViewEdit.GetRowCellValue(e.RowHandle, "StatusBanding")).Trim().ToUpperInvariant()
        If status = "DIHAPUS" Then
            e.Appearance.BackColor = Color.IndianRed
        ElseIf status.Contains("BARU") OrElse status.Contains("AWAL") Then
            e.Appearance.BackColor = Color.RoyalBlue
        ElseIf status = "FINAL" OrElse status = "TIDAK BERUBAH" Then
            e.Appearance.BackColor = Color.MediumSeaGreen
        Else
            e.Appearance.BackColor = Color.Goldenrod
        End If
        e.Appearance.ForeColor = Color.White
    End Sub
End Class
