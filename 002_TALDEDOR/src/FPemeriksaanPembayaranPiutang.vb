' Shows, for one receivable payment header code, the current payment detail rows and how they
' changed across saved edit revisions. On load, the upper grid is filled from trshdetail. Then
' every history row is read into historyTable, and the combo box lists each revision that has rows
' plus a closing "Final" entry. Choosing an entry builds a comparison table that matches rows by
' trimmed kodesi and labels each with a StatusBanding text, which the cell-style handler colours.
' LoadCurrentDetails must run before LoadHistory, because selecting "Final" inside LoadHistory
' reads the upper grid's DataSource.
Imports MySql.Data.MySqlClient
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.Utils

Public Class FPemeriksaanPembayaranPiutang
    ''' <summary>
    ''' A null argument becomes an empty string and surrounding spaces are removed, so both queries
    ''' always receive a string parameter.
    ''' </summary>
    Private ReadOnly _kodeSh As String
    ''' <summary>
    ''' Filled only in LoadHistory and then read by every comparison builder for the lifetime of the
    ''' form.
    ''' </summary>
    Dim historyTable As New DataTable

    Public Sub New(kodeSh As String)
        InitializeComponent()
        _kodeSh = If(kodeSh, "").Trim()
        Me.Text = "Pemeriksaan History Pembayaran Piutang - " & _kodeSh
    End Sub

    Private Sub FPemeriksaanPembayaranPiutang_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Colours only the StatusBanding cells of the edit grid.
        AddHandler GridViewEdit.RowCellStyle, AddressOf GridViewEdit_RowCellStyle
        LoadCurrentDetails()
        LoadHistory()
    End Sub

    ''' <summary>
    ''' Hides every column, then shows the dictionary's keys in the order the dictionary enumerates
    ''' them, with the given captions. A key with no matching column is skipped without using up a
    ''' position: in the upper grid there is no StatusBanding column, so kodesi takes position 0.
    ''' </summary>
    Private Sub ShowOnlyColumns(view As GridView, visibleColumns As Dictionary(Of String, String))
        Dim displayIndex As Integer

        For i = 0 To view.Columns.Count - 1
            view.Columns(i).Visible = False
        Next

        displayIndex = 0

        For Each pair In visibleColumns
            Dim col As GridColumn = view.Columns.ColumnByFieldName(pair.Key)

            If col IsNot Nothing Then
                col.Visible = True
                col.VisibleIndex = displayIndex
                col.Caption = pair.Value
                displayIndex += 1
            End If
        Next
    End Sub

    ''' <summary>
    ''' Shared by both grids, so the two grids show the same columns, captions and money formats.
    ''' </summary>
    Private Sub FormatGrid(view As GridView)
        view.OptionsBehavior.Editable = False
        view.OptionsView.ShowGroupPanel = False
        view.OptionsView.ColumnAutoWidth = False

        ShowOnlyColumns(view, New Dictionary(Of String, String) From {
            {"StatusBanding", "Status Banding"},
            {"kodesi", "Kode Faktur"},
            {"tanggal", "Tanggal Faktur"},
            {"namapelanggan", "Pelanggan"},
            {"totalfaktur", "Total Faktur"},
            {"returan", "Returan"},
            {"totalbayar", "Total Bayar"},
            {"potongan", "Potongan"},
            {"bayar", "Bayar"},
            {"status", "Status"},
            {"akunpiutang", "Akun Piutang"},
            {"akunterima", "Akun Terima"}
        })

        ' Money columns show two decimals, right-aligned; for example, 1500000 is shown as
        ' 1,500,000.00 under an English culture.
        For Each fieldName In {"totalfaktur", "returan", "totalbayar", "potongan", "bayar"}
            Dim col As GridColumn = view.Columns.ColumnByFieldName(fieldName)
            If col IsNot Nothing Then
                col.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                col.DisplayFormat.FormatString = "N2"
                col.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
            End If
        Next

        view.BestFitColumns()
    End Sub

    Private Sub LoadCurrentDetails()
        Try
            Koneksi.bukaDB()

            ' When kodeakunbayar is absent, both receiving-account columns become empty literals
            ' and the second join is dropped. The result therefore always has kodeakunterima and
            ' akunterima, which BuildChangeStatus reads.
            Dim hasBankColumn As Boolean = TableHasColumn("trshdetail", "kodeakunbayar")
            ' Keeps rows whose DLT is null or '0', ordered by ID.
            Dim sql As String =
                "SELECT d.kodesi, d.tanggal, d.namapelanggan, d.totalfaktur, d.returan, d.totalbayar, d.potongan, d.bayar, d.status, " &
                "d.kodeakun AS kodeakunpiutang, " & If(hasBankColumn, "d.kodeakunbayar", "''") & " AS kodeakunterima, " &
                "COALESCE(api.namaakun,'') AS akunpiutang, " & If(hasBankColumn, "COALESCE(atr.namaakun,'')", "''") & " AS akunterima " &
                "FROM trshdetail d " &
                "LEFT JOIN msakun api ON api.kodeakun=d.kodeakun " &
                If(hasBankColumn, "LEFT JOIN msakun atr ON atr.kodeakun=d.kodeakunbayar ", "") &
                "WHERE d.kodesh=@kodesh AND IFNULL(d.DLT,'0')='0' ORDER BY d.ID"

            Using da As New MySqlDataAdapter(sql, Koneksi.sqlConnection)
                da.SelectCommand.Parameters.AddWithValue("@kodesh", _kodeSh)
                Dim dt As New DataTable
                da.Fill(dt)

                gridPembayaran.DataSource = dt
                FormatGrid(GridViewPembayaran)
            End Using

        Catch ex As Exception
            MessageBox.Show(ex.Message, "History Pembayaran", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            ' Runs on success and on error, so the connection opened by bukaDB is always handed
            ' back.
            Koneksi.TutupDB()
        End Try
    End Sub

    ''' <summary>
    ''' Counts matching entries in the current database's schema and needs the connection already
    ''' opened by the caller. Here it is only called inside LoadCurrentDetails after bukaDB.
    ''' </summary>
    Private Function TableHasColumn(tableName As String, columnName As String) As Boolean
        Using cmd As New MySqlCommand("SELECT COUNT(*) FROM information_schema.columns WHERE table_schema=DATABASE() AND table_name=@table AND column_name=@column", Koneksi.sqlConnection)
            cmd.Parameters.AddWithValue("@table", tableName)
            cmd.Parameters.AddWithValue("@column", columnName)
            Return Convert.ToInt32(cmd.ExecuteScalar()) > 0
        End Using
    End Function

    Private Sub LoadHistory()
        Try
            Koneksi.bukaDB()

            ' Unlike the current-detail query, this one joins kodeakunbayar without a column
            ' check. Ordering by revisi then id fixes the order in which rows with the same kodesi
            ' are paired later.
            Using da As New MySqlDataAdapter(
                "SELECT h.revisi, h.tanggalhistory, h.kodepengguna, h.namapengguna, " &
                "h.kodesi, h.tanggal, h.namapelanggan, h.totalfaktur, h.returan, " &
                "h.totalbayar, h.potongan, h.bayar, h.status, " &
                "h.kodeakun AS kodeakunpiutang, h.kodeakunbayar AS kodeakunterima, " &
                "COALESCE(api.namaakun,'') AS akunpiutang, COALESCE(atr.namaakun,'') AS akunterima " &
                "FROM trshdetail_history h " &
                "LEFT JOIN msakun api ON api.kodeakun=h.kodeakun " &
                "LEFT JOIN msakun atr ON atr.kodeakun=h.kodeakunbayar " &
                "WHERE h.kodesh=@kodesh ORDER BY h.revisi, h.id", Koneksi.sqlConnection)

                da.SelectCommand.Parameters.AddWithValue("@kodesh", _kodeSh)
                da.Fill(historyTable)
            End Using

            cboEdit.Properties.Items.Clear()

            ' Highest revision number found. With no history it stays 0, and because Select then
            ' finds nothing for revision 0, only "Final" is listed.
            Dim totalEdit As Integer = 0
            For Each r As DataRow In historyTable.Rows
                ' A DBNull revisi makes Convert.ToInt32 throw, which lands in the message box
                ' below.
                Dim revisi As Integer = Convert.ToInt32(r("revisi"))
                If revisi > totalEdit Then totalEdit = revisi
            Next

            ' Revisions without rows are skipped. For example, revisions 0 and 2 give "Editan :
            ' 0", "Editan : 2", "Final".
            For i = 0 To totalEdit
                Dim checkRows() As DataRow = historyTable.Select("revisi = " & i)
                If checkRows.Length > 0 Then
                    cboEdit.Properties.Items.Add("Editan : " & i.ToString)
                End If
            Next

            ' Always the last entry; the selection handler identifies Final purely by this
            ' position.
            cboEdit.Properties.Items.Add("Final")

            lblInfo.Text = "  " & _kodeSh &
                           " | Jumlah edit pembayaran: " & totalEdit.ToString("N0") & " kali" &
                           " | History detail: " & historyTable.Rows.Count.ToString("N0") & " baris"

            ' Setting the index raises SelectedIndexChanged, so the Final comparison is built here
            ' while loading.
            cboEdit.SelectedIndex = cboEdit.Properties.Items.Count - 1

        Catch ex As Exception
            MessageBox.Show(ex.Message, "History Edit Pembayaran", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            Koneksi.TutupDB()
        End Try
    End Sub

    Private Sub cboEdit_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboEdit.SelectedIndexChanged
        If cboEdit.SelectedIndex < 0 Then Exit Sub

        If cboEdit.SelectedIndex = cboEdit.Properties.Items.Count - 1 Then
            gridEdit.DataSource = BuildFinalComparisonTable()
        Else
            Dim selectedRevision As Integer
            ' "Editan : 2" loses its prefix and leaves "2". If parsing fails, selectedRevision
            ' keeps its default of 0.
            Integer.TryParse(cboEdit.SelectedItem.ToString.Replace("Editan :", "").Trim(), selectedRevision)
            gridEdit.DataSource = BuildRevisionComparisonTable(selectedRevision)
        End If

        FormatGrid(GridViewEdit)
    End Sub

    ''' <summary>
    ''' Compares the rows in the upper grid with the rows of the highest revision. If there is no
    ''' history, latestRevision stays -1, nothing is compared, and every current row becomes FAKTUR
    ''' BARU.
    ''' </summary>
    Private Function BuildFinalComparisonTable() As DataTable
        Dim gridTable As DataTable = TryCast(gridPembayaran.DataSource, DataTable)
        If gridTable Is Nothing Then Return New DataTable

        Dim latestRevision As Integer = -1

        For Each row As DataRow In historyTable.Rows
            latestRevision = Math.Max(latestRevision, Convert.ToInt32(row("revisi")))
        Next

        Dim lastEditRows As IEnumerable(Of DataRow) = Enumerable.Empty(Of DataRow)()
        If latestRevision >= 0 Then
            lastEditRows = historyTable.Select("revisi = " & latestRevision)
        End If

        ' The schema comes from the current details, so history-only columns such as revisi are
        ' not copied into the result, even for removed rows.
        Return BuildComparisonTable(gridTable.AsEnumerable(), lastEditRows, gridTable.Clone(), "FINAL")
    End Function

    ''' <summary>
    ''' Compares one revision with the revision before it. For revision 0, or when the previous
    ''' revision has no rows, every row is FAKTUR BARU; rows with no differences are labelled TIDAK
    ''' BERUBAH.
    ''' </summary>
    Private Function BuildRevisionComparisonTable(revision As Integer) As DataTable
        Dim revisionRows() As DataRow = historyTable.Select("revisi = " & revision)
        Dim resultTable As DataTable = historyTable.Clone()

        ' An unknown revision still returns the history schema with StatusBanding, so the grid
        ' keeps its column layout while showing no rows.
        If revisionRows.Length = 0 Then
            If Not resultTable.Columns.Contains("StatusBanding") Then
                resultTable.Columns.Add("StatusBanding", GetType(String))
            End If
            Return resultTable
        End If

        Dim previousRows As IEnumerable(Of DataRow) = Enumerable.Empty(Of DataRow)()
        If revision > 0 Then
            previousRows = historyTable.Select("revisi = " & (revision - 1).ToString)
        End If

        Return BuildComparisonTable(revisionRows, previousRows, resultTable, "TIDAK BERUBAH")
    End Function

    ''' <summary>
    ''' Previous rows are grouped into lists per key, and each current row takes the first unused
    ''' previous row with the same key. Previous rows never taken are labelled DIHILANGKAN. For
    ''' example, two previous rows for kodesi A and one current row give one compared row and one
    ''' DIHILANGKAN.
    ''' </summary>
    Private Function BuildComparisonTable(currentRows As IEnumerable(Of DataRow),
                                          previousRows As IEnumerable(Of DataRow),
                                          resultSchema As DataTable,
                                          unchangedStatus As String) As DataTable
        Dim resultTable As DataTable = resultSchema.Clone()
        If Not resultTable.Columns.Contains("StatusBanding") Then
            resultTable.Columns.Add("StatusBanding", GetType(String))
        End If

        ' Keys match regardless of case, so "si001" and "SI001" are treated as the same invoice.
        Dim previousRowsByKey As New Dictionary(Of String, List(Of DataRow))(StringComparer.OrdinalIgnoreCase)

        For Each previousRow As DataRow In previousRows
            Dim key As String = BuildComparisonKey(previousRow)

            If Not previousRowsByKey.ContainsKey(key) Then
                previousRowsByKey(key) = New List(Of DataRow)
            End If

            previousRowsByKey(key).Add(previousRow)
        Next

        For Each currentRow As DataRow In currentRows
            Dim newRow As DataRow = resultTable.NewRow()
            CopyMatchingColumns(currentRow, newRow)

            Dim key As String = BuildComparisonKey(currentRow)
            Dim statusBanding As String = unchangedStatus

            If previousRowsByKey.ContainsKey(key) AndAlso previousRowsByKey(key).Count > 0 Then
                Dim previousRow As DataRow = previousRowsByKey(key)(0)
                previousRowsByKey(key).RemoveAt(0)

                statusBanding = BuildChangeStatus(currentRow, previousRow)

                ' "FINAL" is BuildChangeStatus's marker for no differences and is replaced with
                ' the caller's own unchanged label.
                If statusBanding = "FINAL" Then
                    statusBanding = unchangedStatus
                End If
            Else
                statusBanding = "FAKTUR BARU"
            End If

            newRow("StatusBanding") = statusBanding
            resultTable.Rows.Add(newRow)
        Next

        ' Removed rows are appended after all current rows, grouped by key in the dictionary's
        ' enumeration order.
        For Each pair In previousRowsByKey
            For Each removedRow As DataRow In pair.Value
                Dim newRow As DataRow = resultTable.NewRow()
                CopyMatchingColumns(removedRow, newRow)
                newRow("StatusBanding") = "DIHILANGKAN"
                resultTable.Rows.Add(newRow)
            Next
        Next

        Return resultTable
    End Function

    ''' <summary>
    ''' Copies values by column name. Source columns missing from the destination are ignored, and
    ''' destination columns missing from the source stay empty.
    ''' </summary>
    Private Sub CopyMatchingColumns(source As DataRow, destination As DataRow)
        For Each sourceColumn As DataColumn In source.Table.Columns
            If destination.Table.Columns.Contains(sourceColumn.ColumnName) Then
                destination(sourceColumn.ColumnName) = source(sourceColumn.ColumnName)
            End If
        Next
    End Sub

    ''' <summary>
    ''' The match key is the invoice code alone, trimmed, so duplicate codes within a revision are
    ''' paired in order.
    ''' </summary>
    Private Function BuildComparisonKey(row As DataRow) As String
        Return Convert.ToString(row("kodesi")).Trim()
    End Function

    ''' <summary>
    ''' Adds each kind of change at most once and joins them with " | ". For example, a different
    ''' bayar and status gives "NOMINAL DIUBAH | STATUS BAYAR DIUBAH". Null amounts count as 0, so
    ''' null versus 0 is not a change.
    ''' </summary>
    Private Function BuildChangeStatus(currentRow As DataRow, previousRow As DataRow) As String
        Dim changes As New List(Of String)

        For Each fieldName In {"totalfaktur", "returan", "totalbayar", "potongan", "bayar"}
            Dim currentValue As Decimal = Convert.ToDecimal(If(IsDBNull(currentRow(fieldName)), 0D, currentRow(fieldName)))
            Dim previousValue As Decimal = Convert.ToDecimal(If(IsDBNull(previousRow(fieldName)), 0D, previousRow(fieldName)))

            If currentValue <> previousValue Then
                changes.Add("NOMINAL DIUBAH")
                Exit For
            End If
        Next

        For Each fieldName In {"kodeakunpiutang", "kodeakunterima"}
            ' Convert.ToString turns DBNull into an empty string, so a null account equals a blank
            ' one; the comparison ignores case.
            If Not String.Equals(Convert.ToString(currentRow(fieldName)).Trim(), Convert.ToString(previousRow(fieldName)).Trim(), StringComparison.OrdinalIgnoreCase) Then
                changes.Add("AKUN DIUBAH")
                Exit For
            End If
        Next

        If Not String.Equals(Convert.ToString(currentRow("status")).Trim(), Convert.ToString(previousRow("status")).Trim(), StringComparison.OrdinalIgnoreCase) Then
            changes.Add("STATUS BAYAR DIUBAH")
        End If

        If Not String.Equals(Convert.ToString(currentRow("namapelanggan")).Trim(), Convert.ToString(previousRow("namapelanggan")).Trim(), StringComparison.OrdinalIgnoreCase) Then
            changes.Add("PELANGGAN DIUBAH")
        End If

        ' Only the calendar day is compared; a null date becomes Date.MinValue before comparison.
        Dim currentDate As Date = Convert.ToDateTime(If(IsDBNull(currentRow("tanggal")), Date.MinValue, currentRow("tanggal"))).Date
        Dim previousDate As Date = Convert.ToDateTime(If(IsDBNull(previousRow("tanggal")), Date.MinValue, previousRow("tanggal"))).Date
        If currentDate <> previousDate Then
            changes.Add("TANGGAL DIUBAH")
        End If

        ' Marker meaning nothing differed; callers swap it for their own label.
        If changes.Count = 0 Then Return "FINAL"

        Return String.Join(" | ", changes)
    End Function

    Private Sub GridViewEdit_RowCellStyle(sender As Object, e As RowCellStyleEventArgs)
        ' Negative handles are not data rows, and only the StatusBanding column is coloured.
        If e.RowHandle < 0 OrElse e.Column Is Nothing Then Exit Sub
        If Not String.Equals(e.Column.FieldName, "StatusBanding", StringComparison.OrdinalIgnoreCase) Then Exit Sub

        Dim status As String = Convert.ToString(GridViewEdit.GetRowCellValue(e.RowHandle, "StatusBanding")).Trim().ToUpperInvariant()
        Select Case status
            Case "DIHILANGKAN"
                e.Appearance.BackColor = Color.IndianRed
            Case "FAKTUR BARU"
                e.Appearance.BackColor = Color.RoyalBlue
            Case "FINAL", "TIDAK BERUBAH"
                e.Appearance.BackColor = Color.MediumSeaGreen
            Case Else
                ' Any combined change text, such as "AKUN DIUBAH", falls here.
                e.Appearance.BackColor = Color.Goldenrod
        End Select

        ' White text is applied to every StatusBanding cell, whichever background was chosen.
        e.Appearance.ForeColor = Color.White
    End Sub

End Class
