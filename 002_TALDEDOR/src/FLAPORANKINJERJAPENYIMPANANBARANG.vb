' Builds a per-invoice review report for a date range that compares each sales invoice's detail
' edit history against its final detail lines, and shows the result in a read-only grid. Loading
' the form copies the default dates into the editors and calls TampilkanData, which checks the
' dates, runs LoadReportTable, binds the result and formats the grid. LoadReportTable runs four
' queries between bukaDB and TutupDB on the shared sqlConnection, then works in memory: it splits
' rows by kodesi, numbers the edit rounds with BuildEditGroups, matches final lines against the
' last round with BuildFinalComparisonTable and counts the statuses into one result row per
' invoice. Double-clicking a row opens the history form for that invoice.
Imports DevExpress.Data
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid

Public Class FLAPORANKINJERJAPENYIMPANANBARANG
	''' <summary>
	''' The caller sets these two before the form loads; Load copies only their date part into the
	''' editors.
	''' </summary>
	Public Property DefaultDari As Date = Date.Today
	Public Property DefaultSampai As Date = Date.Today

	Public Sub New()
		InitializeComponent()
	End Sub

	''' <summary>
	''' Fills the editors first because TampilkanData reads its range from them, so the form opens
	''' with data already loaded.
	''' </summary>
	Private Sub FLAPORANKINJERJAPENYIMPANANBARANG_Load(sender As Object, e As EventArgs) Handles MyBase.Load
		DTDari.EditValue = DefaultDari.Date
		DTSampai.EditValue = DefaultSampai.Date
		TampilkanData()
	End Sub

	''' <summary>
	''' Counts matching rows in information_schema for the current database (DATABASE()). It needs
	''' sqlConnection already open, which LoadReportTable ensures by calling it after bukaDB. Any
	''' error gives False, so the matching DLT filter is simply left out of the queries.
	''' </summary>
	Private Function TableHasColumnLocal(tableName As String, columnName As String) As Boolean
		Try
			Using Cmd As New MySql.Data.MySqlClient.MySqlCommand(
				"SELECT COUNT(*) FROM information_schema.columns " &
				"WHERE table_schema = DATABASE() AND table_name=@tbl AND column_name=@col", sqlConnection)
				Cmd.Parameters.AddWithValue("@tbl", tableName)
				Cmd.Parameters.AddWithValue("@col", columnName)
				Return Convert.ToInt32(Cmd.ExecuteScalar()) > 0
			End Using
		Catch
			Return False
		End Try
	End Function

	''' <summary>
	''' Splits rows into one table per trimmed key, matched case-insensitively, and keeps the source
	''' row order within each key. Blank keys are dropped. Example: kodesi values "A ", "a", "B"
	''' give two entries: "A" with two rows and "B" with one.
	''' </summary>
	Private Function BuildTableLookup(source As DataTable, keyColumn As String) As Dictionary(Of String, DataTable)
		Dim lookup As New Dictionary(Of String, DataTable)(StringComparer.OrdinalIgnoreCase)
		If source Is Nothing OrElse Not source.Columns.Contains(keyColumn) Then Return lookup

		For Each row As DataRow In source.Rows
			Dim key As String = Convert.ToString(row(keyColumn)).Trim()
			If key = "" Then Continue For
			' Clone copies only the schema, so each per-key table accepts ImportRow with the same
			' columns as the source.
			If Not lookup.ContainsKey(key) Then lookup(key) = source.Clone()
			lookup(key).ImportRow(row)
		Next

		Return lookup
	End Function

	''' <summary>
	''' Maps each trimmed key to an integer. A duplicate key keeps the value from the last row, and
	''' DBNull counts as 0.
	''' </summary>
	Private Function BuildIntLookup(source As DataTable, keyColumn As String, valueColumn As String) As Dictionary(Of String, Integer)
		Dim lookup As New Dictionary(Of String, Integer)(StringComparer.OrdinalIgnoreCase)
		If source Is Nothing OrElse Not source.Columns.Contains(keyColumn) OrElse Not source.Columns.Contains(valueColumn) Then Return lookup

		For Each row As DataRow In source.Rows
			Dim key As String = Convert.ToString(row(keyColumn)).Trim()
			If key = "" Then Continue For
			lookup(key) = Convert.ToInt32(If(IsDBNull(row(valueColumn)), 0, row(valueColumn)))
		Next

		Return lookup
	End Function

	''' <summary>
	''' Numbers edit rounds in EditKe, relying on rows arriving sorted by key, as the history query
	''' orders them. A new round starts whenever a key is not the previous key plus one. Example:
	''' keys 1,2,3,7,8,12 give EditKe 1,1,1,2,2,3. Without a "key" column every row is round 1.
	''' </summary>
	Private Function BuildEditGroups(historyTable As DataTable) As DataTable
		Dim groupedTable As DataTable = If(historyTable IsNot Nothing, historyTable.Clone(), New DataTable())
		' EditKe is added even for empty input, so callers can always read the column.
		If Not groupedTable.Columns.Contains("EditKe") Then groupedTable.Columns.Add("EditKe", GetType(Integer))

		If historyTable Is Nothing OrElse historyTable.Rows.Count = 0 Then Return groupedTable

		Dim currentEdit As Integer = 0
		Dim previousKey As Integer = Integer.MinValue
		Dim useSequence As Boolean = historyTable.Columns.Contains("key")

		For Each row As DataRow In historyTable.Rows
			Dim currentKey As Integer = 0
			' A key that fails to parse stays 0 and so counts as a break in the sequence.
			If useSequence Then Integer.TryParse(Convert.ToString(row("key")), currentKey)

			' The first row always opens round 1, so the Integer.MinValue start of previousKey is
			' never compared.
			If currentEdit = 0 Then
				currentEdit = 1
			ElseIf useSequence AndAlso currentKey <> previousKey + 1 Then
				currentEdit += 1
			End If

			Dim newRow As DataRow = groupedTable.NewRow()
			For Each col As DataColumn In historyTable.Columns
				' Values are copied column by column, and EditKe is set separately on the new row.
				If groupedTable.Columns.Contains(col.ColumnName) Then newRow(col.ColumnName) = row(col.ColumnName)
			Next
			newRow("EditKe") = currentEdit
			groupedTable.Rows.Add(newRow)

			previousKey = currentKey
		Next

		Return groupedTable
	End Function

	''' <summary>
	''' Identifies a line by its trimmed kodebarang and satuan joined with "|", e.g. "BRG01|PCS".
	''' The same item in another unit is a different identity. A missing column gives an empty part,
	''' and a null row gives "".
	''' </summary>
	Private Function BuildBandingIdentityKey(row As DataRow) As String
		If row Is Nothing Then Return ""

		Dim kodeBarang As String = If(row.Table.Columns.Contains("kodebarang"), Convert.ToString(row("kodebarang")).Trim(), "")
		Dim satuan As String = If(row.Table.Columns.Contains("satuan"), Convert.ToString(row("satuan")).Trim(), "")
		Return kodeBarang & "|" & satuan
	End Function

	''' <summary>
	''' Treats two lines as equal when both qty and hargasatuan differ by at most 0.000001. A
	''' missing column counts as 0, and 0 is also the fallback passed to ToDecimalSafe. A null row
	''' is never equal.
	''' </summary>
	Private Function IsQtyHargaSama(rowA As DataRow, rowB As DataRow) As Boolean
		If rowA Is Nothing OrElse rowB Is Nothing Then Return False

		Dim qtyA As Decimal = If(rowA.Table.Columns.Contains("qty"), ToDecimalSafe(rowA("qty"), 0D), 0D)
		Dim qtyB As Decimal = If(rowB.Table.Columns.Contains("qty"), ToDecimalSafe(rowB("qty"), 0D), 0D)
		Dim hargaA As Decimal = If(rowA.Table.Columns.Contains("hargasatuan"), ToDecimalSafe(rowA("hargasatuan"), 0D), 0D)
		Dim hargaB As Decimal = If(rowB.Table.Columns.Contains("hargasatuan"), ToDecimalSafe(rowB("hargasatuan"), 0D), 0D)

		Return Math.Abs(qtyA - qtyB) <= 0.000001D AndAlso Math.Abs(hargaA - hargaB) <= 0.000001D
	End Function

	''' <summary>
	''' Compares final lines only against the highest edit round; earlier rounds are ignored. Each
	''' final line gets FINAL, BERUBAH QTY/HARGA or BARANG BARU, and last-round lines that nothing
	''' consumed are appended as DIHILANGKAN. The output schema comes from editGroups when it has
	''' columns, otherwise from finalTable.
	''' </summary>
	Private Function BuildFinalComparisonTable(editGroups As DataTable, finalTable As DataTable) As DataTable
		Dim readableTable As DataTable = Nothing
		If editGroups IsNot Nothing AndAlso editGroups.Columns.Count > 0 Then
			readableTable = editGroups.Clone()
		ElseIf finalTable IsNot Nothing Then
			readableTable = finalTable.Clone()
		Else
			readableTable = New DataTable()
		End If

		If Not readableTable.Columns.Contains("StatusBanding") Then readableTable.Columns.Add("StatusBanding", GetType(String))
		If Not readableTable.Columns.Contains("EditKe") Then readableTable.Columns.Add("EditKe", GetType(Integer))

		' readableTable is used only as a schema template; the rows go into this separate empty
		' clone.
		Dim comparedTable As DataTable = readableTable.Clone()

		' lastEditKe stays 0 when there is no history, which leaves remainingHistory empty.
		Dim lastEditKe As Integer = 0
		If editGroups IsNot Nothing AndAlso editGroups.Rows.Count > 0 AndAlso editGroups.Columns.Contains("EditKe") Then
			For Each row As DataRow In editGroups.Rows
				Dim groupIndex As Integer = 0
				Integer.TryParse(Convert.ToString(row("EditKe")), groupIndex)
				If groupIndex > lastEditKe Then lastEditKe = groupIndex
			Next
		End If

		Dim remainingHistory As DataTable = readableTable.Clone()
		If editGroups IsNot Nothing AndAlso editGroups.Rows.Count > 0 AndAlso lastEditKe > 0 Then
			' The invariant culture keeps the number in the Select filter as plain digits.
			For Each row As DataRow In editGroups.Select("EditKe = " & lastEditKe.ToString(Globalization.CultureInfo.InvariantCulture))
				remainingHistory.ImportRow(row)
			Next
		End If

		' Groups the last-round lines by identity. Each matched line is removed from its list, so
		' one history line pairs with at most one final line.
		Dim remainingByBanding As New Dictionary(Of String, List(Of DataRow))(StringComparer.OrdinalIgnoreCase)
		For Each historyRow As DataRow In remainingHistory.Rows
			Dim identityKey As String = BuildBandingIdentityKey(historyRow)
			If Not remainingByBanding.ContainsKey(identityKey) Then remainingByBanding(identityKey) = New List(Of DataRow)()
			remainingByBanding(identityKey).Add(historyRow)
		Next

		If finalTable IsNot Nothing Then
			For Each finalRow As DataRow In finalTable.Rows
				Dim outputRow As DataRow = comparedTable.NewRow()
				For Each col As DataColumn In finalTable.Columns
					If comparedTable.Columns.Contains(col.ColumnName) Then outputRow(col.ColumnName) = finalRow(col.ColumnName)
				Next
				' A null EditKe marks rows that come from the final detail rather than from a
				' history round.
				outputRow("EditKe") = DBNull.Value

				Dim finalBandingKey As String = BuildBandingIdentityKey(finalRow)
				Dim statusBanding As String = "FINAL"
				' Example: the last round has BRG01|PCS qty 5 and qty 2, both at 1000. A final
				' line with qty 2 at 1000 matches the second and is FINAL, and the qty 5 line
				' later becomes DIHILANGKAN. A final line with qty 3 at 1000 matches neither, so
				' the first candidate is consumed and the line counts once as BERUBAH QTY/HARGA.
				If remainingByBanding.ContainsKey(finalBandingKey) AndAlso remainingByBanding(finalBandingKey).Count > 0 Then
					Dim matchedRow As DataRow = Nothing
					For candidateIndex As Integer = 0 To remainingByBanding(finalBandingKey).Count - 1
						If IsQtyHargaSama(finalRow, remainingByBanding(finalBandingKey)(candidateIndex)) Then
							matchedRow = remainingByBanding(finalBandingKey)(candidateIndex)
							remainingByBanding(finalBandingKey).RemoveAt(candidateIndex)
							Exit For
						End If
					Next
					If matchedRow Is Nothing Then
						remainingByBanding(finalBandingKey).RemoveAt(0)
						statusBanding = "BERUBAH QTY/HARGA"
					End If
				ElseIf remainingHistory.Rows.Count > 0 Then
					statusBanding = "BARANG BARU"
				End If

				outputRow("StatusBanding") = statusBanding
				comparedTable.Rows.Add(outputRow)
			Next
		End If

		' Every line still in the lists had no final counterpart, and it keeps its EditKe from the
		' last round.
		For Each pair As KeyValuePair(Of String, List(Of DataRow)) In remainingByBanding
			For Each historyRow As DataRow In pair.Value
				Dim missingRow As DataRow = comparedTable.NewRow()
				For Each col As DataColumn In historyRow.Table.Columns
					If comparedTable.Columns.Contains(col.ColumnName) Then missingRow(col.ColumnName) = historyRow(col.ColumnName)
				Next
				missingRow("StatusBanding") = "DIHILANGKAN"
				comparedTable.Rows.Add(missingRow)
			Next
		Next

		Return comparedTable
	End Function

	''' <summary>
	''' One row per invoice. FormatGrid, the grid events and TampilkanData read these columns by
	''' name, so a rename must be made everywhere.
	''' </summary>
	Private Function CreateResultTable() As DataTable
		Dim resultTable As New DataTable()
		resultTable.Columns.Add("TanggalFaktur", GetType(Date))
		resultTable.Columns.Add("KodeSI", GetType(String))
		resultTable.Columns.Add("Pelanggan", GetType(String))
		resultTable.Columns.Add("Sales", GetType(String))
		resultTable.Columns.Add("Status", GetType(String))
		resultTable.Columns.Add("Total", GetType(Decimal))
		resultTable.Columns.Add("JumlahEditDetail", GetType(Integer))
		resultTable.Columns.Add("BarisHistoryDetail", GetType(Integer))
		resultTable.Columns.Add("BarisFinal", GetType(Integer))
		resultTable.Columns.Add("BarangBaru", GetType(Integer))
		resultTable.Columns.Add("BerubahQtyHarga", GetType(Integer))
		resultTable.Columns.Add("Dihilangkan", GetType(Integer))
		resultTable.Columns.Add("FinalSesuai", GetType(Integer))
		resultTable.Columns.Add("TotalPerubahan", GetType(Integer))
		resultTable.Columns.Add("HistoryPembayaran", GetType(Integer))
		resultTable.Columns.Add("Catatan", GetType(String))
		Return resultTable
	End Function

	''' <summary>
	''' GridView1_RowCellStyle colours cells by matching these exact texts in uppercase, so
	''' rewording one loses its colour. editCount is checked first.
	''' </summary>
	Private Function BuildCatatan(editCount As Integer, totalPerubahan As Integer) As String
		If editCount <= 0 Then
			Return "Tidak ada history edit"
		ElseIf totalPerubahan <= 0 Then
			Return "Final sesuai edit terakhir"
		Else
			Return "Ada penyesuaian barang pada final"
		End If
	End Function

	''' <summary>
	''' All queries run while the connection is open. Grouping and counting happen only after
	''' TutupDB.
	''' </summary>
	Private Function LoadReportTable(dari As Date, sampai As Date) As DataTable
		Dim hasil As DataTable = CreateResultTable()
		Dim dtHeader As New DataTable()
		Dim dtHistoryDetail As New DataTable()
		Dim dtFinalDetail As New DataTable()
		Dim dtPayment As New DataTable()

		' Making the end bound exclusive at the next midnight includes the whole last day.
		' Example: 1 to 3 March filters tanggalfaktur >= 1 March 00:00 and < 4 March 00:00.
		Dim sampaiExclusive As Date = sampai.Date.AddDays(1)
		Try
			bukaDB()
			' Each table is checked on its own, and its DLT filter is appended only if the column
			' exists. The filter keeps rows whose DLT is NULL or '0'.
			Dim hasDltSIHeader As Boolean = TableHasColumnLocal("trsiheader", "DLT")
			Dim hasDltSIDetail As Boolean = TableHasColumnLocal("trsidetail", "DLT")
			Dim hasDltSHHeader As Boolean = TableHasColumnLocal("trshheader", "DLT")
			Dim hasDltSHDetail As Boolean = TableHasColumnLocal("trshdetail", "DLT")
			Dim filterSIHeaderDlt As String = If(hasDltSIHeader, " AND COALESCE(h.DLT,'0')='0'", "")
			Dim filterSIDetailDlt As String = If(hasDltSIDetail, " AND COALESCE(d.DLT,'0')='0'", "")
			Dim filterSHHeaderDlt As String = If(hasDltSHHeader, " AND COALESCE(sh.DLT,'0')='0'", "")
			Dim filterSHDetailDlt As String = If(hasDltSHDetail, " AND COALESCE(sd.DLT,'0')='0'", "")

			' The join to trsiheader supplies the alias h used by filterSIHeaderDlt. The ORDER BY
			' sets the order of the report rows.
			Using Cmd As New MySql.Data.MySqlClient.MySqlCommand(
				"SELECT v.kodesi, v.tanggalfaktur, v.namapelanggan, v.namasales, v.status, IFNULL(v.total,0) AS total " &
				"FROM vwsiheader v INNER JOIN trsiheader h ON h.kodesi = v.kodesi " &
				"WHERE v.tanggalfaktur >= @dari AND v.tanggalfaktur < @sampai" & filterSIHeaderDlt & " ORDER BY v.tanggalfaktur, v.kodesi", sqlConnection)
				Cmd.Parameters.AddWithValue("@dari", dari.Date)
				Cmd.Parameters.AddWithValue("@sampai", sampaiExclusive)
				Using Da As New MySql.Data.MySqlClient.MySqlDataAdapter(Cmd)
					Da.Fill(dtHeader)
				End Using
			End Using

			' The order by kodesi and `key` is what BuildEditGroups depends on. Only the header's
			' DLT is filtered here. The LEFT JOIN keeps lines whose item is missing from msbarang.
			Using Cmd As New MySql.Data.MySqlClient.MySqlCommand(
				"SELECT hh.kodesi, hh.`key`, hh.kodebarang, hh.qty, hh.satuan, hh.hargasatuan, hh.diskon1, hh.diskon2, hh.diskon3, hh.potongan, hh.hargatotal, b.namabarang " &
				"FROM trsidetail_history hh INNER JOIN trsiheader h ON h.kodesi = hh.kodesi LEFT JOIN msbarang b ON b.kodebarang = hh.kodebarang " &
				"WHERE h.tanggalfaktur >= @dari AND h.tanggalfaktur < @sampai" & filterSIHeaderDlt & " ORDER BY hh.kodesi, hh.`key`", sqlConnection)
				Cmd.Parameters.AddWithValue("@dari", dari.Date)
				Cmd.Parameters.AddWithValue("@sampai", sampaiExclusive)
				Using Da As New MySql.Data.MySqlClient.MySqlDataAdapter(Cmd)
					Da.Fill(dtHistoryDetail)
				End Using
			End Using

			' Unlike the history query, this one also drops deleted detail lines.
			Using Cmd As New MySql.Data.MySqlClient.MySqlCommand(
				"SELECT d.kodesi, d.ID, d.kodebarang, d.qty, d.satuan, d.hargasatuan, d.diskon1, d.diskon2, d.diskon3, d.potongan, d.hargatotal, b.namabarang " &
				"FROM trsidetail d INNER JOIN trsiheader h ON h.kodesi = d.kodesi LEFT JOIN msbarang b ON b.kodebarang = d.kodebarang " &
				"WHERE h.tanggalfaktur >= @dari AND h.tanggalfaktur < @sampai" & filterSIHeaderDlt & filterSIDetailDlt & " ORDER BY d.kodesi, d.ID", sqlConnection)
				Cmd.Parameters.AddWithValue("@dari", dari.Date)
				Cmd.Parameters.AddWithValue("@sampai", sampaiExclusive)
				Using Da As New MySql.Data.MySqlClient.MySqlDataAdapter(Cmd)
					Da.Fill(dtFinalDetail)
				End Using
			End Using

			' Counts payment detail lines per invoice, leaving out lines whose payment header or
			' detail is marked deleted when those columns exist.
			Using Cmd As New MySql.Data.MySqlClient.MySqlCommand(
				"SELECT sd.kodesi, COUNT(*) AS jumlahpembayaran " &
				"FROM trshdetail sd INNER JOIN trshheader sh ON sh.kodesh = sd.kodesh INNER JOIN trsiheader h ON h.kodesi = sd.kodesi " &
				"WHERE h.tanggalfaktur >= @dari AND h.tanggalfaktur < @sampai" & filterSIHeaderDlt & filterSHHeaderDlt & filterSHDetailDlt & " GROUP BY sd.kodesi", sqlConnection)
				Cmd.Parameters.AddWithValue("@dari", dari.Date)
				Cmd.Parameters.AddWithValue("@sampai", sampaiExclusive)
				Using Da As New MySql.Data.MySqlClient.MySqlDataAdapter(Cmd)
					Da.Fill(dtPayment)
				End Using
			End Using
		Finally
			' A failure while closing is swallowed, so it neither hides an exception from the
			' queries nor discards data that was already loaded.
			Try
				TutupDB()
			Catch
			End Try
		End Try

		Dim historyLookup = BuildTableLookup(dtHistoryDetail, "kodesi")
		Dim finalLookup = BuildTableLookup(dtFinalDetail, "kodesi")
		Dim paymentLookup = BuildIntLookup(dtPayment, "kodesi", "jumlahpembayaran")

		For Each row As DataRow In dtHeader.Rows
			Dim kodeSI As String = Convert.ToString(row("kodesi")).Trim()
			' Invoices without history or final lines get an empty clone, so they follow the same
			' path and yield zero counts.
			Dim historyDetailTable As DataTable = If(historyLookup.ContainsKey(kodeSI), historyLookup(kodeSI), dtHistoryDetail.Clone())
			Dim finalDetailTable As DataTable = If(finalLookup.ContainsKey(kodeSI), finalLookup(kodeSI), dtFinalDetail.Clone())
			Dim editGroupsTable As DataTable = BuildEditGroups(historyDetailTable)
			Dim finalComparisonTable As DataTable = BuildFinalComparisonTable(editGroupsTable, finalDetailTable)

			' Rounds are numbered from 1 without gaps, so the highest EditKe equals the number of
			' edit rounds.
			Dim editCount As Integer = 0
			If editGroupsTable.Rows.Count > 0 AndAlso editGroupsTable.Columns.Contains("EditKe") Then
				For Each eg As DataRow In editGroupsTable.Rows
					Dim idx As Integer = 0
					Integer.TryParse(Convert.ToString(eg("EditKe")), idx)
					If idx > editCount Then editCount = idx
				Next
			End If

			Dim barangBaru As Integer = 0
			Dim berubahQtyHarga As Integer = 0
			Dim dihilangkan As Integer = 0
			Dim finalSesuai As Integer = 0
			For Each compareRow As DataRow In finalComparisonTable.Rows
				Select Case Convert.ToString(compareRow("StatusBanding")).Trim().ToUpperInvariant()
					Case "BARANG BARU"
						barangBaru += 1
					Case "BERUBAH QTY/HARGA"
						berubahQtyHarga += 1
					Case "DIHILANGKAN"
						dihilangkan += 1
					' FINAL lands here, as would any status not listed above.
					Case Else
						finalSesuai += 1
				End Select
			Next

			' Example: 1 new, 2 changed and 1 removed give 4, which makes BuildCatatan report an
			' adjustment.
			Dim totalPerubahan As Integer = barangBaru + berubahQtyHarga + dihilangkan
			Dim historyPembayaran As Integer = If(paymentLookup.ContainsKey(kodeSI), paymentLookup(kodeSI), 0)

			Dim outputRow As DataRow = hasil.NewRow()
			' A null invoice date is shown as today.
			outputRow("TanggalFaktur") = If(IsDBNull(row("tanggalfaktur")), Date.Today, Convert.ToDateTime(row("tanggalfaktur")))
			outputRow("KodeSI") = kodeSI
			outputRow("Pelanggan") = Convert.ToString(row("namapelanggan"))
			outputRow("Sales") = Convert.ToString(row("namasales"))
			outputRow("Status") = Convert.ToString(row("status"))
			outputRow("Total") = ToDecimalSafe(row("total"), 0D)
			outputRow("JumlahEditDetail") = editCount
			outputRow("BarisHistoryDetail") = historyDetailTable.Rows.Count
			outputRow("BarisFinal") = finalDetailTable.Rows.Count
			outputRow("BarangBaru") = barangBaru
			outputRow("BerubahQtyHarga") = berubahQtyHarga
			outputRow("Dihilangkan") = dihilangkan
			outputRow("FinalSesuai") = finalSesuai
			outputRow("TotalPerubahan") = totalPerubahan
			outputRow("HistoryPembayaran") = historyPembayaran
			outputRow("Catatan") = BuildCatatan(editCount, totalPerubahan)
			hasil.Rows.Add(outputRow)
		Next

		Return hasil
	End Function

	''' <summary>
	''' Runs after each rebind. The grid builds its columns from the DataTable, so each column is
	''' looked up by field name and skipped if absent.
	''' </summary>
	Private Sub FormatGrid()
		GridView1.OptionsBehavior.Editable = False
		GridView1.OptionsView.ShowGroupPanel = False
		GridView1.OptionsView.ShowFooter = True
		GridView1.OptionsView.ColumnAutoWidth = False

		Dim colTanggal As GridColumn = GridView1.Columns.ColumnByFieldName("TanggalFaktur")
		If colTanggal IsNot Nothing Then
			colTanggal.Caption = "Tanggal"
			colTanggal.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
			colTanggal.DisplayFormat.FormatString = "dd-MMM-yyyy"
		End If

		Dim colTotal As GridColumn = GridView1.Columns.ColumnByFieldName("Total")
		If colTotal IsNot Nothing Then
			colTotal.Caption = "Total Nota"
			colTotal.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
			colTotal.DisplayFormat.FormatString = "N2"
			colTotal.Summary.Clear()
			' Adds a footer total of the invoice amounts, shown with two decimals.
			colTotal.Summary.Add(SummaryItemType.Sum, "Total", "{0:n2}")
		End If

		For Each fieldName As String In New String() {
			"JumlahEditDetail", "BarisHistoryDetail", "BarisFinal", "BarangBaru",
			"BerubahQtyHarga", "Dihilangkan", "FinalSesuai", "TotalPerubahan",
			"HistoryPembayaran"
		}
			Dim col As GridColumn = GridView1.Columns.ColumnByFieldName(fieldName)
			If col IsNot Nothing Then
				col.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
				col.DisplayFormat.FormatString = "N0"
				col.Summary.Clear()
				col.Summary.Add(SummaryItemType.Sum, fieldName, "{0:n0}")
				col.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
				col.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
			End If
		Next

		Dim captions As New Dictionary(Of String, String) From {
			{"KodeSI", "Kode SI"},
			{"Pelanggan", "Pelanggan"},
			{"Sales", "Sales"},
			{"Status", "Status"},
			{"JumlahEditDetail", "Jumlah Edit"},
			{"BarisHistoryDetail", "Baris History"},
			{"BarisFinal", "Baris Final"},
			{"BarangBaru", "Barang Baru"},
			{"BerubahQtyHarga", "Berubah Qty/Harga"},
			{"Dihilangkan", "Dihilangkan"},
			{"FinalSesuai", "Final Sesuai"},
			{"TotalPerubahan", "Total Perubahan"},
			{"HistoryPembayaran", "History Pembayaran"},
			{"Catatan", "Catatan Review"}
		}

		For Each item In captions
			Dim col As GridColumn = GridView1.Columns.ColumnByFieldName(item.Key)
			If col IsNot Nothing Then col.Caption = item.Value
		Next

		' All columns are unfixed before BestFitColumns, then only the identifying columns are
		' pinned left so they stay visible while scrolling through the counts.
		For index As Integer = 0 To GridView1.Columns.Count - 1
			GridView1.Columns(index).Fixed = DevExpress.XtraGrid.Columns.FixedStyle.None
		Next

		GridView1.BestFitColumns()
		For Each fieldName As String In New String() {"TanggalFaktur", "KodeSI", "Pelanggan", "Sales", "Status", "Total"}
			Dim col As GridColumn = GridView1.Columns.ColumnByFieldName(fieldName)
			If col IsNot Nothing Then col.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left
		Next
	End Sub

	Private Sub TampilkanData()
		Dim dari As Date
		Dim sampai As Date

		' The editor value is turned into a string and parsed back, so parsing follows the current
		' culture's date format.
		If DTDari.EditValue Is Nothing OrElse Not Date.TryParse(Convert.ToString(DTDari.EditValue), dari) Then
			PopupHelper.Show("Tanggal awal belum valid.")
			Return
		End If

		If DTSampai.EditValue Is Nothing OrElse Not Date.TryParse(Convert.ToString(DTSampai.EditValue), sampai) Then
			PopupHelper.Show("Tanggal akhir belum valid.")
			Return
		End If

		' Only dates are compared, so the same day for both ends is allowed.
		If sampai.Date < dari.Date Then
			PopupHelper.Show("Tanggal akhir tidak boleh lebih kecil dari tanggal awal.")
			Return
		End If

		' If loading throws, the grid keeps its previous DataSource and the exception message is
		' shown as a warning.
		Try
			Cursor = Cursors.WaitCursor
			Dim dt As DataTable = LoadReportTable(dari.Date, sampai.Date)
			GridControl1.DataSource = dt
			FormatGrid()

			Dim totalProses As Integer = dt.Rows.Count
			Dim totalRevisi As Integer = 0
			For Each row As DataRow In dt.Rows
				' Convert.ToInt32 turns True into 1 and False into 0, so this counts invoices with
				' any change. For example, TotalPerubahan values 0, 3 and 1 give 2.
				totalRevisi += Convert.ToInt32(If(IsDBNull(row("TotalPerubahan")), 0, row("TotalPerubahan")) > 0)
			Next

			LblInfo.Text = "Total transaksi: " & totalProses.ToString("N0") & " | Perlu review: " & totalRevisi.ToString("N0")
		Catch ex As Exception
			PopupHelper.Show(ex.Message, "Laporan Kinerja", MessageBoxButtons.OK, MessageBoxIcon.Warning)
		Finally
			Cursor = Cursors.Default
		End Try
	End Sub

	Private Sub BtnTampilkan_Click(sender As Object, e As EventArgs) Handles BtnTampilkan.Click
		TampilkanData()
	End Sub

	''' <summary>
	''' Exports the grid as displayed, with its captions and formats. RowCount counts the rows the
	''' view shows.
	''' </summary>
	Private Sub BtnExcel_Click(sender As Object, e As EventArgs) Handles BtnExcel.Click
		Try
			If GridView1.RowCount <= 0 Then
				PopupHelper.Show("Belum ada data untuk diexport.")
				Return
			End If

			Using dialog As New SaveFileDialog()
				dialog.Filter = "Excel Workbook|*.xlsx"
				' The timestamp in the suggested name keeps repeated exports from overwriting each
				' other.
				dialog.FileName = "Laporan Kinerja Penyimpanan Barang " & Date.Now.ToString("yyyyMMdd_HHmmss") & ".xlsx"
				If dialog.ShowDialog() <> DialogResult.OK Then Return
				GridControl1.ExportToXlsx(dialog.FileName)
				PopupHelper.Show("Export berhasil disimpan.", "Export", MessageBoxButtons.OK, MessageBoxIcon.Information)
			End Using
		Catch ex As Exception
			PopupHelper.Show(ex.Message, "Export", MessageBoxButtons.OK, MessageBoxIcon.Warning)
		End Try
	End Sub

	''' <summary>
	''' Colours only the Catatan cells of data rows; a negative handle belongs to a non-data row.
	''' The texts compared are BuildCatatan's outputs in uppercase.
	''' </summary>
	Private Sub GridView1_RowCellStyle(sender As Object, e As RowCellStyleEventArgs) Handles GridView1.RowCellStyle
		If e.RowHandle < 0 OrElse e.Column Is Nothing Then Return
		If e.Column.FieldName <> "Catatan" Then Return

		Dim catatan As String = Convert.ToString(GridView1.GetRowCellValue(e.RowHandle, "Catatan")).Trim().ToUpperInvariant()
		If catatan = "FINAL SESUAI EDIT TERAKHIR" Then
			e.Appearance.BackColor = Color.MediumSeaGreen
			e.Appearance.ForeColor = Color.White
		ElseIf catatan = "ADA PENYESUAIAN BARANG PADA FINAL" Then
			e.Appearance.BackColor = Color.Goldenrod
			e.Appearance.ForeColor = Color.White
		ElseIf catatan = "TIDAK ADA HISTORY EDIT" Then
			e.Appearance.BackColor = Color.RoyalBlue
			e.Appearance.ForeColor = Color.White
		End If
	End Sub

	''' <summary>
	''' Opens FCekHistoryPenjualan modally for the focused invoice code and disposes it when closed;
	''' a blank code does nothing.
	''' </summary>
	Private Sub GridView1_DoubleClick(sender As Object, e As EventArgs) Handles GridView1.DoubleClick
		If GridView1.FocusedRowHandle < 0 Then Return

		Dim kodeSI As String = Convert.ToString(GridView1.GetFocusedRowCellValue("KodeSI")).Trim()
		If kodeSI = "" Then Return

		Using frm As New FCekHistoryPenjualan(kodeSI)
			frm.ShowDialog(Me)
		End Using
	End Sub

End Class
