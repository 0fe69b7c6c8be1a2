' Lets the user enter, import and save opening receivable balances as sales invoice headers marked
' PIUTANG AWAL, each saved with one detail line that carries the amount. The customer and salesman
' lists and the two account lookups load first, and then the existing opening balances fill
' dtPiutangAwal, the in-memory table behind the grid. Grid edits, CSV or Excel import and row
' deletion change that table and then refresh the item count, the total and the duplicate-code
' hint. Saving fills in defaults and validates on the UI thread, copies the rows into a request
' and hands it to a background worker that writes them in chunks, each in its own transaction.
' When the worker ends, the form closes after a full save, or otherwise reloads the table from the
' database so the grid shows what was committed.
Imports System.ComponentModel
Imports System.IO
Imports System.Text
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports MySql.Data.MySqlClient

Public Class FINPUTPIUTANGAWAL

    ''' <summary>
    ''' Data source of the grid. Loaded rows are accepted as Unchanged, so at save time a Deleted or
    ''' Modified row still exposes its original kodesi, which is how removed or renamed invoices are
    ''' found.
    ''' </summary>
    Private dtPiutangAwal As DataTable
    ''' <summary>
    ''' Customer master rows, including jalursales. They feed the grid lookup and every existence,
    ''' name and default-salesman check. If loading fails, the table stays empty and every customer
    ''' check fails.
    ''' </summary>
    Private dtPelanggan As DataTable
    ''' <summary>
    ''' Salesman master rows, limited by the load query to status AKTIF. A salesman code outside
    ''' that set fails SalesmanExists and is never offered as a default.
    ''' </summary>
    Private dtSalesman As DataTable
    ''' <summary>
    ''' Set while hitungsub runs, so that a nested call made by events it triggers returns at once.
    ''' </summary>
    Private isUpdatingSummary As Boolean
    ''' <summary>
    ''' Set while RefreshDuplicateKodeSiState runs, so that grid events raised by its refresh cannot
    ''' call it again.
    ''' </summary>
    Private isRefreshingDuplicateState As Boolean
    ''' <summary>
    ''' Marker written to trsiheader.keterangan. Loading filters on it, removing a dropped code
    ''' requires it, and a code already held by an invoice without it makes the save fail instead of
    ''' overwriting that invoice.
    ''' </summary>
    Private Const KETERANGAN_PIUTANG_AWAL As String = "PIUTANG AWAL"
    ''' <summary>
    ''' Rows per transaction. For example, 450 rows are written as chunks of 200, 200 and 50, and
    ''' each chunk commits or rolls back on its own.
    ''' </summary>
    Private Const SAVE_CHUNK_SIZE As Integer = 200

    ''' <summary>
    ''' Runs the save off the UI thread, reports progress after each committed chunk and accepts a
    ''' cancel request that is checked between chunks.
    ''' </summary>
    Private WithEvents _bgSimpan As New ComponentModel.BackgroundWorker() With {
        .WorkerReportsProgress = True,
        .WorkerSupportsCancellation = True
    }

    ''' <summary>
    ''' Locks every input while a save runs, so the table the request was built from cannot change
    ''' until the worker ends. It also hides the form's close box and shows the cancel button and
    ''' the progress bar only during the save.
    ''' </summary>
    Private Sub SetSavingUiState(isSaving As Boolean, Optional statusText As String = Nothing)
        Button1.Enabled = Not isSaving
        Button2.Enabled = Not isSaving
        ButtonImport.Enabled = Not isSaving
        ButtonTemplate.Enabled = Not isSaving
        GridControl1.Enabled = Not isSaving
        DateTimePicker1.Enabled = Not isSaving
        LookUpAkunPiutang.Enabled = Not isSaving
        LookUpAkunModal.Enabled = Not isSaving
        Me.ControlBox = Not isSaving

        ButtonCancel.Visible = isSaving
        ButtonCancel.Enabled = isSaving
        ProgressBarControl1.Visible = isSaving
        ' Progress restarts at zero on each call, so a new save never begins from the last run's
        ' position.
        ProgressBarControl1.Position = 0
        ProgressBarControl1.EditValue = 0
        ProgressBarControl1.Properties.PercentView = True
        ProgressBarControl1.Properties.ShowTitle = True

        If isSaving Then
            LabelControl1.Text = If(statusText, "Menyimpan data piutang awal...")
            LabelControl1.Appearance.ForeColor = Color.DarkBlue
            ' With percent view off, the bar shows the status text instead of 0% until the first
            ' progress report switches it back.
            ProgressBarControl1.Properties.PercentView = False
            ProgressBarControl1.Text = LabelControl1.Text
        Else
            ' After a save, the label goes back to the duplicate hint or the usage hint instead of
            ' keeping the last progress text.
            ShowDuplicateHint()
        End If
    End Sub

    ''' <summary>
    ''' Snapshot of one grid row, copied on the UI thread so the worker reads only these values and
    ''' never touches the DataTable.
    ''' </summary>
    Private Structure PiutangAwalSaveRow
        Public KodeSi As String
        Public KodePelanggan As String
        Public KodeSales As String
        Public Nominal As Decimal
        Public TanggalFaktur As Date
        Public TanggalJatuhTempo As Date
    End Structure

    ''' <summary>
    ''' Everything the worker needs. KodeAkunBiaya takes the modal account and KodeAkunTotal takes
    ''' the piutang account. KodeSiDihapus lists loaded codes that must be removed from the
    ''' database.
    ''' </summary>
    Private Class PiutangAwalSaveRequest
        Public Property Rows() As List(Of PiutangAwalSaveRow)
        Public Property TanggalCreated() As Date
        Public Property KodeAkunBiaya As String
        Public Property KodeAkunTotal As String
        Public Property KodeSiDihapus As List(Of String)
    End Class

    ''' <summary>
    ''' Outcome handed back through e.Result. A blank ErrorMessage with IsCancelled false counts as
    ''' a full save, and SavedCount holds the rows in committed chunks.
    ''' </summary>
    Private Class PiutangAwalSaveResult
        Public Property ErrorMessage As String
        Public Property SavedCount As Integer
        Public Property IsCancelled As Boolean
    End Class

    ''' <summary>
    ''' Returns each normalized code that appears more than once among all live rows, including rows
    ''' that are still incomplete. For example, "si1 " and "SI1" both become "SI1" and are reported
    ''' once. Blank codes are ignored.
    ''' </summary>
    Private Function GetDuplicateKodeSiList() As List(Of String)
        If dtPiutangAwal Is Nothing Then
            Return New List(Of String)
        End If

        Dim kodeList As New List(Of String)()
        For Each row As DataRow In dtPiutangAwal.Rows
            ' Deleted rows are skipped because reading their current value would throw, and a
            ' deleted row should not count as a duplicate.
            If row Is Nothing OrElse row.RowState = DataRowState.Deleted OrElse row.RowState = DataRowState.Detached Then
                Continue For
            End If

            ' A row that throws RowNotInTableException when read is left out of the list instead
            ' of stopping the scan.
            Try
                Dim normalizedKode As String = Convert.ToString(row("kodesi")).Trim().ToUpperInvariant()
                If normalizedKode <> "" Then
                    kodeList.Add(normalizedKode)
                End If
            Catch ex As RowNotInTableException
            End Try
        Next

        ' Grouping by the normalized code keeps only the keys that have at least two members, in
        ' order of first appearance.
        Return kodeList _
            .GroupBy(Function(value) value) _
            .Where(Function(g) g.Count() > 1) _
            .Select(Function(g) g.Key) _
            .ToList()
    End Function

    ''' <summary>
    ''' Finds the first row in visible order whose code is in the duplicate set, so the save can
    ''' focus it. Returns InvalidRowHandle when there is no duplicate or no such row is visible.
    ''' </summary>
    Private Function GetFirstDuplicateRowHandle() As Integer
        Dim duplicateKodeSet As New HashSet(Of String)(GetDuplicateKodeSiList())
        If duplicateKodeSet.Count = 0 Then
            Return DevExpress.XtraGrid.GridControl.InvalidRowHandle
        End If

        For i As Integer = 0 To GridView1.DataRowCount - 1
            ' Negative handles such as group rows carry no data and are skipped.
            Dim rowHandle As Integer = GridView1.GetVisibleRowHandle(i)
            If rowHandle < 0 Then
                Continue For
            End If

            Dim kodePiutang As String = Convert.ToString(GridView1.GetRowCellValue(rowHandle, colKodePiutang)).Trim().ToUpperInvariant()
            If duplicateKodeSet.Contains(kodePiutang) Then
                Return rowHandle
            End If
        Next

        Return DevExpress.XtraGrid.GridControl.InvalidRowHandle
    End Function

    ''' <summary>
    ''' Writes the duplicate list to the status label in red, or the normal usage hint in gray when
    ''' there is none. Callers run it after any change that can add or remove a duplicate.
    ''' </summary>
    Private Sub ShowDuplicateHint()
        Dim duplicateList As List(Of String) = GetDuplicateKodeSiList()
        If duplicateList.Count = 0 Then
            LabelControl1.Text = "Tanggal di atas digunakan sebagai tanggal created. Tambah baris baru dengan tombol PgDown."
            LabelControl1.Appearance.ForeColor = Color.DimGray
            Return
        End If

        LabelControl1.Text = "Ada kode piutang duplikat: " & String.Join(", ", duplicateList)
        LabelControl1.Appearance.ForeColor = Color.DarkRed
    End Sub

    ''' <summary>
    ''' Negative handles, such as the new-item row or a group row, return False, so they are never
    ''' reported as missing a customer. The same rule holds in the three checks below.
    ''' </summary>
    Private Function IsPelangganKosong(rowHandle As Integer) As Boolean
        If rowHandle < 0 Then
            Return False
        End If

        Return String.IsNullOrWhiteSpace(Convert.ToString(GridView1.GetRowCellValue(rowHandle, colPelanggan)))
    End Function

    Private Function IsSalesmanKosong(rowHandle As Integer) As Boolean
        If rowHandle < 0 Then
            Return False
        End If

        Return String.IsNullOrWhiteSpace(Convert.ToString(GridView1.GetRowCellValue(rowHandle, colSalesman)))
    End Function

    ''' <summary>
    ''' A nominal of zero or below is flagged, which matches the greater-than-zero rule enforced at
    ''' save time.
    ''' </summary>
    Private Function IsNominalTidakValid(rowHandle As Integer) As Boolean
        If rowHandle < 0 Then
            Return False
        End If

        Return ToDecimalSafe(GridView1.GetRowCellValue(rowHandle, colNominal), 0D) <= 0D
    End Function

    ''' <summary>
    ''' Compares dates only. A faktur of 31/01 at 10:00 and a JT of 31/01 at 00:00 are equal and
    ''' pass, while a JT of 30/01 fails. A row with either date missing is not flagged here.
    ''' </summary>
    Private Function IsTanggalJtTidakValid(rowHandle As Integer) As Boolean
        If rowHandle < 0 Then
            Return False
        End If

        Dim tanggalFaktur As Object = GridView1.GetRowCellValue(rowHandle, colTanggalFaktur)
        Dim tanggalJT As Object = GridView1.GetRowCellValue(rowHandle, colTanggalJT)

        If tanggalFaktur Is Nothing OrElse tanggalFaktur Is DBNull.Value Then
            Return False
        End If

        If tanggalJT Is Nothing OrElse tanggalJT Is DBNull.Value Then
            Return False
        End If

        Return Convert.ToDateTime(tanggalJT).Date < Convert.ToDateTime(tanggalFaktur).Date
    End Function

    ''' <summary>
    ''' Walks the rows in visible order and returns the first handle that fails the check. The three
    ''' functions below follow the same pattern, and the save button uses these handles to focus the
    ''' offending cell.
    ''' </summary>
    Private Function GetFirstPelangganKosongRowHandle() As Integer
        For i As Integer = 0 To GridView1.DataRowCount - 1
            Dim rowHandle As Integer = GridView1.GetVisibleRowHandle(i)
            If rowHandle >= 0 AndAlso IsPelangganKosong(rowHandle) Then
                Return rowHandle
            End If
        Next

        Return DevExpress.XtraGrid.GridControl.InvalidRowHandle
    End Function

    Private Function GetFirstSalesmanKosongRowHandle() As Integer
        For i As Integer = 0 To GridView1.DataRowCount - 1
            Dim rowHandle As Integer = GridView1.GetVisibleRowHandle(i)
            If rowHandle >= 0 AndAlso IsSalesmanKosong(rowHandle) Then
                Return rowHandle
            End If
        Next

        Return DevExpress.XtraGrid.GridControl.InvalidRowHandle
    End Function

    Private Function GetFirstNominalInvalidRowHandle() As Integer
        For i As Integer = 0 To GridView1.DataRowCount - 1
            Dim rowHandle As Integer = GridView1.GetVisibleRowHandle(i)
            If rowHandle >= 0 AndAlso IsNominalTidakValid(rowHandle) Then
                Return rowHandle
            End If
        Next

        Return DevExpress.XtraGrid.GridControl.InvalidRowHandle
    End Function

    Private Function GetFirstTanggalJtInvalidRowHandle() As Integer
        For i As Integer = 0 To GridView1.DataRowCount - 1
            Dim rowHandle As Integer = GridView1.GetVisibleRowHandle(i)
            If rowHandle >= 0 AndAlso IsTanggalJtTidakValid(rowHandle) Then
                Return rowHandle
            End If
        Next

        Return DevExpress.XtraGrid.GridControl.InvalidRowHandle
    End Function

    ''' <summary>
    ''' Both variants use the ACE OLE DB provider. HDR=YES takes the first sheet row as column
    ''' names, and IMEX=1 reads mixed-type columns as text. Any extension other than .xls is opened
    ''' as an Excel 12 XML workbook.
    ''' </summary>
    Private Function GetExcelConnectionString(filePath As String) As String
        If Path.GetExtension(filePath).ToLowerInvariant() = ".xls" Then
            Return "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & filePath & ";Extended Properties='Excel 8.0;HDR=YES;IMEX=1';"
        End If

        Return "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & filePath & ";Extended Properties='Excel 12.0 Xml;HDR=YES;IMEX=1';"
    End Function

    Private Function LoadExcelToTable(filePath As String) As DataTable
        Dim table As New DataTable()

        Using conn As New OleDb.OleDbConnection(GetExcelConnectionString(filePath))
            conn.Open()

            ' The provider's table schema lists the sheets, and only the first entry it returns is
            ' read. A workbook whose data sits on a later sheet imports the wrong sheet.
            Dim schema As DataTable = conn.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Tables, Nothing)
            If schema Is Nothing OrElse schema.Rows.Count = 0 Then
                Throw New Exception("Sheet Excel tidak ditemukan.")
            End If

            Dim sheetName As String = Convert.ToString(schema.Rows(0)("TABLE_NAME"))

            ' The sheet name is wrapped in brackets because the provider's names can contain
            ' characters such as $ that need quoting in the query.
            Using da As New OleDb.OleDbDataAdapter("SELECT * FROM [" & sheetName & "]", conn)
                da.Fill(table)
            End Using
        End Using

        Return table
    End Function

    ''' <summary>
    ''' Reads a CSV with its first line as headers into an all-string DataTable, so ImportExcelRows
    ''' can treat CSV and Excel the same way.
    ''' </summary>
    Private Function LoadCsvToTable(filePath As String) As DataTable
        Dim table As New DataTable()
        Dim firstLine As String = File.ReadLines(filePath).FirstOrDefault()

        If String.IsNullOrWhiteSpace(firstLine) Then
            Throw New Exception("File CSV kosong.")
        End If

        ' Semicolon is chosen only when the first line has a semicolon and no comma. "a;b;c" uses
        ' ";", while "a;b,c" and "a,b,c" both use ",".
        Dim delimiter As String = If(firstLine.Contains(";") AndAlso Not firstLine.Contains(","), ";", ",")

        ' Quoted fields may contain the delimiter, and surrounding whitespace is trimmed from each
        ' field.
        Using parser As New Microsoft.VisualBasic.FileIO.TextFieldParser(filePath, Encoding.UTF8)
            parser.TextFieldType = Microsoft.VisualBasic.FileIO.FieldType.Delimited
            parser.SetDelimiters(delimiter)
            parser.HasFieldsEnclosedInQuotes = True
            parser.TrimWhiteSpace = True

            If parser.EndOfData Then
                Throw New Exception("File CSV kosong.")
            End If

            Dim headers() As String = parser.ReadFields()
            If headers Is Nothing OrElse headers.Length = 0 Then
                Throw New Exception("Header CSV tidak ditemukan.")
            End If

            ' Blank headers become ColumnN, and repeated names get a numeric suffix, because
            ' DataTable column names must be unique. Headers "kode", "kode" and "" become "kode",
            ' "kode_1" and "Column3".
            For i As Integer = 0 To headers.Length - 1
                Dim columnName As String = If(headers(i), "").Trim()
                If columnName = "" Then
                    columnName = "Column" & (i + 1).ToString()
                End If

                Dim uniqueName As String = columnName
                Dim suffix As Integer = 1
                Do While table.Columns.Contains(uniqueName)
                    uniqueName = columnName & "_" & suffix.ToString()
                    suffix += 1
                Loop

                table.Columns.Add(uniqueName)
            Next

            ' A short line is padded with empty strings, and fields beyond the header count are
            ' dropped, so every row matches the column set.
            Do While Not parser.EndOfData
                Dim fields() As String = parser.ReadFields()
                If fields Is Nothing Then
                    Continue Do
                End If

                Dim csvRow As DataRow = table.NewRow()
                For i As Integer = 0 To table.Columns.Count - 1
                    csvRow(i) = If(i < fields.Length, fields(i), "")
                Next
                table.Rows.Add(csvRow)
            Loop
        End Using

        Return table
    End Function

    ''' <summary>
    ''' Only .csv goes to the text parser. Every other extension is handed to the Excel reader.
    ''' </summary>
    Private Function LoadImportFileToTable(filePath As String) As DataTable
        If Path.GetExtension(filePath).ToLowerInvariant() = ".csv" Then
            Return LoadCsvToTable(filePath)
        End If

        Return LoadExcelToTable(filePath)
    End Function

    Private Function PelangganExists(kodePelanggan As String) As Boolean
        If dtPelanggan Is Nothing OrElse String.IsNullOrWhiteSpace(kodePelanggan) Then
            Return False
        End If
        ' Single quotes are doubled so the code can sit inside the quoted literal of the
        ' DataTable.Select filter. Leading and trailing spaces are removed before matching.
        Return dtPelanggan.Select("kodepelanggan='" & kodePelanggan.Trim().Replace("'", "''") & "'").Length > 0
    End Function

    Private Function SalesmanExists(kodeSales As String) As Boolean
        If dtSalesman Is Nothing OrElse String.IsNullOrWhiteSpace(kodeSales) Then
            Return False
        End If
        Return dtSalesman.Select("kodesales='" & kodeSales.Trim().Replace("'", "''") & "'").Length > 0
    End Function

    ''' <summary>
    ''' Looks the code up as given, without trimming, and returns an empty string when the code is
    ''' unknown or the table was not loaded.
    ''' </summary>
    Private Function GetNamaPelanggan(kodePelanggan As String) As String
        If dtPelanggan Is Nothing OrElse String.IsNullOrWhiteSpace(kodePelanggan) Then
            Return ""
        End If

        Dim rows() As DataRow = dtPelanggan.Select("kodepelanggan='" & kodePelanggan.Replace("'", "''") & "'")
        If rows.Length = 0 Then
            Return ""
        End If
        Return Convert.ToString(rows(0)("namapelanggan"))
    End Function

    Private Function GetNamaSalesman(kodeSales As String) As String
        If dtSalesman Is Nothing OrElse String.IsNullOrWhiteSpace(kodeSales) Then
            Return ""
        End If

        Dim rows() As DataRow = dtSalesman.Select("kodesales='" & kodeSales.Replace("'", "''") & "'")
        If rows.Length = 0 Then
            Return ""
        End If
        Return Convert.ToString(rows(0)("namasales"))
    End Function

    ''' <summary>
    ''' Takes the customer's jalursales as the default salesman, but only when that code is among
    ''' the active salesmen loaded. Otherwise it returns an empty string, and callers treat that as
    ''' having no default.
    ''' </summary>
    Private Function GetDefaultSalesmanByPelanggan(kodePelanggan As String) As String
        If dtPelanggan Is Nothing OrElse String.IsNullOrWhiteSpace(kodePelanggan) Then
            Return ""
        End If

        Dim rows() As DataRow = dtPelanggan.Select("kodepelanggan='" & kodePelanggan.Replace("'", "''") & "'")
        If rows.Length = 0 Then
            Return ""
        End If

        ' The code is upper-cased to match the upper-case codes used elsewhere in the grid.
        Dim defaultSales As String = Convert.ToString(rows(0)("jalursales")).Trim().ToUpperInvariant()
        If Not SalesmanExists(defaultSales) Then
            Return ""
        End If

        Return defaultSales
    End Function

    ''' <summary>
    ''' Removes spaces, underscores and hyphens and upper-cases the rest, so "Kode_Pelanggan", "kode
    ''' pelanggan" and "KODE-PELANGGAN" all become "KODEPELANGGAN".
    ''' </summary>
    Private Function NormalizeHeaderName(header As String) As String
        Return If(header, "").Trim().Replace(" ", "").Replace("_", "").Replace("-", "").ToUpperInvariant()
    End Function

    ''' <summary>
    ''' Returns the index of the first source column whose normalized name equals any candidate, or
    ''' -1. Column order decides ties: a sheet with "total" before "nominal" reads the nominal from
    ''' "total".
    ''' </summary>
    Private Function ResolveColumnIndex(table As DataTable, ParamArray candidateHeaders() As String) As Integer
        If table Is Nothing Then
            Return -1
        End If

        For columnIndex As Integer = 0 To table.Columns.Count - 1
            Dim normalizedColumnName As String = NormalizeHeaderName(table.Columns(columnIndex).ColumnName)
            For Each candidateHeader As String In candidateHeaders
                If normalizedColumnName = NormalizeHeaderName(candidateHeader) Then
                    Return columnIndex
                End If
            Next
        Next

        Return -1
    End Function

    ''' <summary>
    ''' Writes a header that ImportExcelRows recognizes and one sample row with dates in
    ''' day/month/year form.
    ''' </summary>
    Private Sub SaveTemplateFile(filePath As String)
        Dim content As New StringBuilder()
        content.AppendLine("kodesi,tanggalfaktur,tanggaljt,kodepelanggan,kodesales,nominal")
        content.AppendLine("SI240101000001,01/01/2024,31/01/2024,PLG001,SLS001,1000000")
        File.WriteAllText(filePath, content.ToString(), Encoding.UTF8)
    End Sub

    ''' <summary>
    ''' Adds each source row that passes all checks to dtPiutangAwal and skips the rest. It then
    ''' reports one count per failure reason, listing unknown customers and salesmen with their
    ''' sheet row numbers. Nothing is saved to the database here.
    ''' </summary>
    Private Sub ImportExcelRows(filePath As String)
        Dim sourceTable As DataTable = LoadImportFileToTable(filePath)
        If sourceTable.Rows.Count = 0 Then
            XtraMessageBox.Show("File import tidak memiliki data.")
            Return
        End If

        ' Only the customer and nominal columns are required. A missing code column leads to
        ' generated codes, missing date columns fall back to the picker date, and a missing
        ' salesman column falls back to the customer's default.
        Dim idxKode As Integer = ResolveColumnIndex(sourceTable, "kodesi", "kode_si", "kode piutang", "kodepiutang")
        Dim idxTanggalFaktur As Integer = ResolveColumnIndex(sourceTable, "tanggalfaktur", "tanggal_faktur", "tanggal faktur")
        Dim idxTanggalJT As Integer = ResolveColumnIndex(sourceTable, "tanggaljt", "tanggal_jt", "tanggal jt", "tanggaljatuhtempo", "tanggal_jatuh_tempo", "jatuh tempo")
        Dim idxPelanggan As Integer = ResolveColumnIndex(sourceTable, "kodepelanggan", "kode_pelanggan", "kode pelanggan")
        Dim idxSalesman As Integer = ResolveColumnIndex(sourceTable, "kodesales", "kode_sales", "kode sales", "salesman")
        Dim idxNominal As Integer = ResolveColumnIndex(sourceTable, "nominal", "nominalawal", "nominal_awal", "nominal awal", "total")

        Dim missingHeaders As New List(Of String)
        If idxPelanggan < 0 Then missingHeaders.Add("kodepelanggan")
        If idxNominal < 0 Then missingHeaders.Add("nominal")
        If missingHeaders.Count > 0 Then
            Throw New Exception("Header wajib tidak ditemukan: " & String.Join(", ", missingHeaders))
        End If

        Dim successCount As Integer = 0
        Dim failedPelangganCount As Integer = 0
        Dim failedSalesmanCount As Integer = 0
        Dim failedNominalCount As Integer = 0
        Dim failedJtCount As Integer = 0
        Dim pelangganTidakDitemukan As New List(Of String)
        Dim salesmanTidakDitemukan As New List(Of String)

        ' Each skipped row counts only under the first check it fails, in this order: customer,
        ' salesman, nominal, due date.
        For rowIndex As Integer = 0 To sourceTable.Rows.Count - 1
            Dim sourceRow As DataRow = sourceTable.Rows(rowIndex)

            Dim kodeSi As String = If(idxKode >= 0, Convert.ToString(sourceRow(idxKode)).Trim().ToUpperInvariant(), "")
            ' The picker date is the fallback when the row has no faktur date column or the cell
            ' is blank.
            Dim tanggalFaktur As Date = DateTimePicker1.Value.Date
            Dim tanggalJatuhTempo As Date = tanggalFaktur
            Dim kodePelanggan As String = Convert.ToString(sourceRow(idxPelanggan)).Trim().ToUpperInvariant()
            Dim kodeSales As String = If(idxSalesman >= 0, Convert.ToString(sourceRow(idxSalesman)).Trim().ToUpperInvariant(), "")
            Dim nominal As Decimal = 0D

            ' When the text does not parse, TryParse leaves Date.MinValue in the variable instead
            ' of the picker date. Parsing follows the current culture, so "31/01/2024" parses only
            ' where day/month/year is the culture's order.
            If idxTanggalFaktur >= 0 AndAlso Not String.IsNullOrWhiteSpace(Convert.ToString(sourceRow(idxTanggalFaktur))) Then
                Date.TryParse(Convert.ToString(sourceRow(idxTanggalFaktur)), tanggalFaktur)
            End If
            ' The due date starts equal to the faktur date, so a missing JT gives a zero-day term
            ' that passes the date check.
            tanggalJatuhTempo = tanggalFaktur

            If idxTanggalJT >= 0 AndAlso Not String.IsNullOrWhiteSpace(Convert.ToString(sourceRow(idxTanggalJT))) Then
                Date.TryParse(Convert.ToString(sourceRow(idxTanggalJT)), tanggalJatuhTempo)
            End If

            ' Text that does not parse as a decimal leaves 0, so the row is then counted as an
            ' invalid nominal.
            Decimal.TryParse(Convert.ToString(sourceRow(idxNominal)), nominal)

            If Not PelangganExists(kodePelanggan) Then
                failedPelangganCount += 1
                ' The sheet row is the data index plus two, because the header takes row 1. Index
                ' 0 is reported as "Baris 2".
                pelangganTidakDitemukan.Add("Baris " & (rowIndex + 2).ToString() & ": " & If(kodePelanggan = "", "<kosong>", kodePelanggan))
                Continue For
            End If

            ' A blank salesman is replaced by the customer's default, and a customer without a
            ' valid default then fails the salesman check below.
            If kodeSales = "" Then
                kodeSales = GetDefaultSalesmanByPelanggan(kodePelanggan)
            End If

            If Not SalesmanExists(kodeSales) Then
                failedSalesmanCount += 1
                salesmanTidakDitemukan.Add("Baris " & (rowIndex + 2).ToString() & ": " & If(kodeSales = "", "<kosong>", kodeSales))
                Continue For
            End If

            If nominal <= 0D Then
                failedNominalCount += 1
                Continue For
            End If

            If tanggalJatuhTempo.Date < tanggalFaktur.Date Then
                failedJtCount += 1
                Continue For
            End If

            Dim targetRow As DataRow = dtPiutangAwal.NewRow()
            ' A generated code comes from GenerateKodeSiOtomatis, which also scans dtPiutangAwal.
            ' Rows added earlier in this loop are counted, so blank-code rows get consecutive
            ' numbers. Codes given in the file are not checked against the grid here, and any
            ' duplicates appear in the hint refreshed below.
            targetRow("kodesi") = If(kodeSi = "", GenerateKodeSiOtomatis(DateTimePicker1.Value), kodeSi)
            targetRow("tanggalfaktur") = tanggalFaktur
            targetRow("tanggaljatuhtempo") = tanggalJatuhTempo
            targetRow("kodepelanggan") = kodePelanggan
            targetRow("namapelanggan") = GetNamaPelanggan(kodePelanggan)
            targetRow("kodesales") = kodeSales
            targetRow("namasales") = GetNamaSalesman(kodeSales)
            targetRow("total") = nominal
            dtPiutangAwal.Rows.Add(targetRow)
            successCount += 1
        Next

        ' Updates the totals and the duplicate hint once, after all rows are added, instead of
        ' once per row.
        hitungsub()
        RefreshDuplicateKodeSiState()

        Dim resultMessage As String = "Import selesai." & Environment.NewLine &
            "Berhasil: " & successCount & Environment.NewLine &
            "Pelanggan tidak ditemukan: " & failedPelangganCount & Environment.NewLine &
            "Salesman tidak ditemukan: " & failedSalesmanCount & Environment.NewLine &
            "Nominal invalid: " & failedNominalCount & Environment.NewLine &
            "Tanggal JT invalid: " & failedJtCount

        If pelangganTidakDitemukan.Count > 0 Then
            resultMessage &= Environment.NewLine & Environment.NewLine &
                "Daftar pelanggan tidak ditemukan:" & Environment.NewLine &
                String.Join(Environment.NewLine, pelangganTidakDitemukan)
        End If

        If salesmanTidakDitemukan.Count > 0 Then
            resultMessage &= Environment.NewLine & Environment.NewLine &
                "Daftar salesman tidak ditemukan:" & Environment.NewLine &
                String.Join(Environment.NewLine, salesmanTidakDitemukan)
        End If

        XtraMessageBox.Show(resultMessage)
    End Sub

    ''' <summary>
    ''' Builds "SI" plus the two-digit year and month plus the last two characters of
    ''' Form1.DIVISI.Caption. A January 2024 date with a caption ending in "01" gives "SI240101",
    ''' eight characters, which matches left(kodesi, 8) in the numbering query.
    ''' </summary>
    Private Function GetPrefixKodeSi(Optional tanggal As Nullable(Of Date) = Nothing) As String
        Dim tanggalAcuan As Date = If(tanggal.HasValue, tanggal.Value, Now)
        Return "SI" & Format(tanggalAcuan, "yyMM") & Strings.Right(Form1.DIVISI.Caption, 2)
    End Function

    ''' <summary>
    ''' Returns the prefix followed by a six-digit sequence, one above the highest number found
    ''' either in trsiheader or in the live grid rows for that prefix. Passing tx lets the lookup
    ''' run inside an open transaction.
    ''' </summary>
    Private Function GenerateKodeSiOtomatis(Optional tanggal As Nullable(Of Date) = Nothing, Optional tx As MySqlTransaction = Nothing) As String
        Dim prefix As String = GetPrefixKodeSi(tanggal)
        Dim urutanDatabase As Integer = 0
        Dim ownConnection As Boolean = False

        ' Opens the shared connection only when it is not already open, and closes it in Finally
        ' only in that case, so a caller's open connection stays open. A failure in the query is
        ' passed on to the caller, so numbering never continues from the grid alone.
        Try
            If Koneksi.sqlConnection Is Nothing OrElse Koneksi.sqlConnection.State <> ConnectionState.Open Then
                Koneksi.bukaDB()
                ownConnection = True
            End If

            ' Reads the last six characters of each matching code as an unsigned number and takes
            ' the maximum, with 0 when no code has this prefix yet.
            Using cmd As New MySqlCommand("select ifnull(max(cast(right(kodesi, 6) as unsigned)), 0) from trsiheader where left(kodesi, 8)=@prefix", Koneksi.sqlConnection)
                If tx IsNot Nothing Then
                    cmd.Transaction = tx
                End If
                cmd.Parameters.AddWithValue("@prefix", prefix)
                Dim result As Object = cmd.ExecuteScalar()
                If result IsNot Nothing AndAlso Not IsDBNull(result) Then
                    urutanDatabase = Convert.ToInt32(result)
                End If
            End Using
        Catch
            Throw
        Finally
            If ownConnection Then
                Koneksi.TutupDB()
            End If
        End Try

        Dim urutanGrid As Integer = 0
        If dtPiutangAwal IsNot Nothing Then
            For Each row As DataRow In dtPiutangAwal.Rows
                If row.RowState = DataRowState.Deleted OrElse row.RowState = DataRowState.Detached Then
                    Continue For
                End If

                Dim kodeGrid As String = Convert.ToString(row("kodesi")).Trim()
                Dim urutanGridItem As Integer

                ' A grid code counts only when it starts with the prefix regardless of case, has
                ' at least 14 characters and ends in six digits, so hand-typed codes in other
                ' formats do not move the sequence.
                If kodeGrid.StartsWith(prefix, StringComparison.OrdinalIgnoreCase) AndAlso kodeGrid.Length >= 14 AndAlso Integer.TryParse(kodeGrid.Substring(kodeGrid.Length - 6), urutanGridItem) Then
                    If urutanGridItem > urutanGrid Then
                        urutanGrid = urutanGridItem
                    End If
                End If
            Next
        End If

        ' With 41 in the database and 43 in the grid, the next number is 44, giving a code such as
        ' "SI240101000044". Taking the larger of the two keeps unsaved grid codes from being
        ' handed out again.
        Dim nextUrutan As Integer = Math.Max(urutanDatabase, urutanGrid) + 1
        Return prefix & nextUrutan.ToString("000000")
    End Function

    ''' <summary>
    ''' Like the duplicate hint, but it checks only rows that GetValidRows would save. It returns
    ''' the first duplicated code, or an empty string when there is none.
    ''' </summary>
    Private Function ValidateDuplicateKodeSiInGrid() As String
        Dim duplicateKode As String = GetValidRows() _
            .GroupBy(Function(r) Convert.ToString(r("kodesi")).Trim().ToUpperInvariant()) _
            .Where(Function(g) g.Key <> "" AndAlso g.Count() > 1) _
            .Select(Function(g) g.Key) _
            .FirstOrDefault()

        Return If(duplicateKode, "")
    End Function

    ''' <summary>
    ''' Counts visible rows whose normalized code equals the given one, and returns True as soon as
    ''' a second match is found. A blank code is never a duplicate.
    ''' </summary>
    Private Function IsDuplicateKodeSi(kodeSi As String, Optional rowHandle As Integer = DevExpress.XtraGrid.GridControl.InvalidRowHandle) As Boolean
        Dim normalizedKodeSi As String = If(kodeSi, "").Trim().ToUpperInvariant()
        If normalizedKodeSi = "" OrElse dtPiutangAwal Is Nothing Then
            Return False
        End If

        Dim duplicateCount As Integer = 0
        For i As Integer = 0 To GridView1.DataRowCount - 1
            Dim visibleRowHandle As Integer = GridView1.GetVisibleRowHandle(i)
            If visibleRowHandle < 0 Then
                Continue For
            End If

            Dim currentKode As String = Convert.ToString(GridView1.GetRowCellValue(visibleRowHandle, colKodePiutang)).Trim().ToUpperInvariant()
            If currentKode = normalizedKodeSi Then
                duplicateCount += 1
                If duplicateCount > 1 Then
                    Return True
                End If
            End If
        Next

        If rowHandle >= 0 Then
            Dim currentRowKode As String = Convert.ToString(GridView1.GetRowCellValue(rowHandle, colKodePiutang)).Trim().ToUpperInvariant()
            If currentRowKode = normalizedKodeSi AndAlso duplicateCount > 1 Then
                Return True
            End If
        End If

        Return False
    End Function

    ''' <summary>
    ''' Updates the duplicate hint and repaints the grid so the row colors match the current codes.
    ''' The guard flag stops a nested call started by the refresh itself.
    ''' </summary>
    Private Sub RefreshDuplicateKodeSiState()
        If GridView1 Is Nothing OrElse isRefreshingDuplicateState Then
            Return
        End If

        isRefreshingDuplicateState = True
        Try
            Dim duplicateKodeSet As New HashSet(Of String)(GetDuplicateKodeSiList())
            For i As Integer = 0 To GridView1.RowCount - 1
                Dim rowHandle As Integer = GridView1.GetVisibleRowHandle(i)
                If rowHandle < 0 Then
                    Continue For
                End If

                Dim kodePiutang As String = Convert.ToString(GridView1.GetRowCellValue(rowHandle, colKodePiutang)).Trim().ToUpperInvariant()
            Next

            ' RefreshData makes the grid re-read the table and redraw it, which runs
            ' GridView1_RowStyle again for every visible row.
            ShowDuplicateHint()
            GridView1.RefreshData()
        Finally
            isRefreshingDuplicateState = False
        End Try
    End Sub

    ''' <summary>
    ''' Fills dtPelanggan from mspelanggan, sorted by name, and binds it to the grid's customer
    ''' lookup and to LookUppelanggan. The shared connection is closed in Finally even when the
    ''' query fails.
    ''' </summary>
    Private Sub isilookuppelanggan()
        dtPelanggan = New DataTable

        Try
            Call BukaDB()
            Using DA As New MySqlDataAdapter("select kodepelanggan, namapelanggan, alamat, telp, jalursales from mspelanggan order by namapelanggan", sqlConnection)
                DA.Fill(dtPelanggan)
            End Using
        Catch ex As Exception
            ' On failure the full exception is shown, and the lookups are still bound to the
            ' table, which stays empty.
            XtraMessageBox.Show(ex.ToString)
        Finally
            Call TutupDB()
        End Try

        With RepositoryItemSearchLookUpEditPelanggan
            .DataSource = dtPelanggan
            .ValueMember = "kodepelanggan"
            .DisplayMember = "namapelanggan"
            ' The popup columns are cleared and rebuilt, so each call shows code, name and address
            ' only. The auto-filter row lets the user search within the popup.
            .PopupView = RepositoryItemSearchLookUpEditPelangganView
            .PopupView.Columns.Clear()
            RepositoryItemSearchLookUpEditPelangganView.OptionsView.ShowAutoFilterRow = True
            .PopupView.Columns.AddVisible("kodepelanggan", "Kode Pelanggan")
            .PopupView.Columns.AddVisible("namapelanggan", "Nama Pelanggan")
            .PopupView.Columns.AddVisible("alamat", "Alamat")
        End With

        With LookUppelanggan
            .Properties.DataSource = dtPelanggan
            .Properties.ValueMember = "kodepelanggan"
            .Properties.DisplayMember = "namapelanggan"
            .Properties.AutoSearchColumnIndex = 1
            .Properties.BestFitMode = BestFitMode.BestFitResizePopup
            .Properties.BestFit()
            ' The first customer is preselected only when at least one exists, since ItemIndex 0
            ' needs a row.
            If dtPelanggan.Rows.Count > 0 Then
                LookUppelanggan.ItemIndex = 0
            End If
        End With
    End Sub

    ''' <summary>
    ''' Fills dtSalesman with active salesmen and binds them to the grid's salesman lookup. The same
    ''' table also drives SalesmanExists, GetNamaSalesman and the default-salesman choice.
    ''' </summary>
    Private Sub isilookupsalesman()
        dtSalesman = New DataTable

        Try
            Call BukaDB()
            Using DA As New MySqlDataAdapter("select kodesales, namasales, alamat from mssales where status = 'AKTIF' order by namasales", sqlConnection)
                DA.Fill(dtSalesman)
            End Using
        Catch ex As Exception
            XtraMessageBox.Show(ex.ToString)
        Finally
            Call TutupDB()
        End Try

        With RepositoryItemSearchLookUpEditSalesman
            .DataSource = dtSalesman
            .ValueMember = "kodesales"
            .DisplayMember = "namasales"
            .PopupView = RepositoryItemSearchLookUpEditSalesmanView
            .PopupView.Columns.Clear()
            RepositoryItemSearchLookUpEditSalesmanView.OptionsView.ShowAutoFilterRow = True
            .PopupView.Columns.AddVisible("kodesales", "Kode Sales")
            .PopupView.Columns.AddVisible("namasales", "Nama Sales")
            .PopupView.Columns.AddVisible("alamat", "Alamat")
        End With
    End Sub

    ''' <summary>
    ''' Lists accounts whose name contains "Piutang" for the account that is saved as kodeakuntotal.
    ''' The first entry is preselected so the save's required-account check normally passes.
    ''' </summary>
    Private Sub isi_lookuppiutang()
        Dim sqlToExe As String = "Select kodeakun, namaakun from msakun where right(kodeakun, 2) <> '  ' and namaakun like '%Piutang%' order by kodeakun"

        Dim dt As New DataTable

        Try
            Call BukaDB()

            Using dataItem As New MySqlDataAdapter(sqlToExe, sqlConnection)
                dataItem.Fill(dt)
            End Using

        Catch ex As Exception
            XtraMessageBox.Show(ex.ToString)
        Finally
            Call TutupDB()
        End Try

        With LookUpAkunPiutang
            .Properties.DataSource = dt
            .Properties.ValueMember = "kodeakun"
            .Properties.DisplayMember = "namaakun"

            .Properties.AutoSearchColumnIndex = 1
            .Properties.BestFitMode = BestFitMode.BestFitResizePopup
            .Properties.BestFit()
        End With

        If dt.Rows.Count > 0 Then
            LookUpAkunPiutang.ItemIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Lists accounts whose name contains "Modal" for the account that is saved as kodeakunbiaya.
    ''' The pattern is the same as the piutang lookup.
    ''' </summary>
    Private Sub isi_lookupmodal()
        Dim sqlToExe As String = "Select kodeakun, namaakun from msakun where right(kodeakun, 2) <> '  ' and namaakun like '%Modal%' order by kodeakun"

        Dim dt As New DataTable

        Try
            Call BukaDB()

            Using dataItem As New MySqlDataAdapter(sqlToExe, sqlConnection)
                dataItem.Fill(dt)
            End Using

        Catch ex As Exception
            XtraMessageBox.Show(ex.ToString)
        Finally
            Call TutupDB()
        End Try

        With LookUpAkunModal
            .Properties.DataSource = dt
            .Properties.ValueMember = "kodeakun"
            .Properties.DisplayMember = "namaakun"

            .Properties.AutoSearchColumnIndex = 1
            .Properties.BestFitMode = BestFitMode.BestFitResizePopup
            .Properties.BestFit()
        End With

        If dt.Rows.Count > 0 Then
            LookUpAkunModal.ItemIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Defines the column names that every other method reads and writes by name, and binds the
    ''' table to the grid. It must run before datarecord, which fills this table.
    ''' </summary>
    Private Sub InitGridTable()
        dtPiutangAwal = New DataTable

        dtPiutangAwal.Columns.Add("kodesi", GetType(String))
        dtPiutangAwal.Columns.Add("tanggalfaktur", GetType(Date))
        dtPiutangAwal.Columns.Add("tanggaljatuhtempo", GetType(Date))
        dtPiutangAwal.Columns.Add("kodepelanggan", GetType(String))
        dtPiutangAwal.Columns.Add("namapelanggan", GetType(String))
        dtPiutangAwal.Columns.Add("kodesales", GetType(String))
        dtPiutangAwal.Columns.Add("namasales", GetType(String))
        dtPiutangAwal.Columns.Add("total", GetType(Decimal))

        GridControl1.DataSource = dtPiutangAwal
        GridView1.OptionsBehavior.EditorShowMode = EditorShowMode.Click
        ' Sorting is off, so the visible order, which the first-invalid-row searches walk, cannot
        ' be re-sorted by the user.
        GridView1.OptionsCustomization.AllowSort = False
        GridView1.OptionsView.ShowIndicator = True
        GridView1.OptionsNavigation.EnterMoveNextColumn = True
    End Sub

    ''' <summary>
    ''' Binds the lookup columns to the code fields, so the grid stores codes while the repository
    ''' lookups display names. Typed codes are forced to upper case.
    ''' </summary>
    Private Sub ConfigureGridColumns()
        colPelanggan.FieldName = "kodepelanggan"
        colSalesman.FieldName = "kodesales"
        colNominal.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        colNominal.DisplayFormat.FormatString = "n0"
        colTanggalFaktur.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        colTanggalFaktur.DisplayFormat.FormatString = "dd/MM/yyyy"
        colTanggalJT.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        colTanggalJT.DisplayFormat.FormatString = "dd/MM/yyyy"
        RepositoryItemTextEditKode.CharacterCasing = CharacterCasing.Upper
        RepositoryItemButtonEditDelete.Buttons(0).Caption = ""
        RepositoryItemButtonEditDelete.Buttons(0).Kind = ButtonPredefines.Delete
    End Sub

    ''' <summary>
    ''' Returns the live rows that have a code, a customer, a salesman and a total above zero. Only
    ''' these rows are counted in the totals and sent to the save. Rows that fail any test are left
    ''' out without an error.
    ''' </summary>
    Private Function GetValidRows() As IEnumerable(Of DataRow)
        If dtPiutangAwal Is Nothing Then
            Return Enumerable.Empty(Of DataRow)()
        End If

        Dim rows As New List(Of DataRow)

        For Each row As DataRow In dtPiutangAwal.Rows
            If row Is Nothing OrElse row.RowState = DataRowState.Deleted OrElse row.RowState = DataRowState.Detached Then
                Continue For
            End If

            Try
                If String.IsNullOrWhiteSpace(Convert.ToString(row("kodesi"))) Then
                    Continue For
                End If

                If String.IsNullOrWhiteSpace(Convert.ToString(row("kodepelanggan"))) Then
                    Continue For
                End If

                If String.IsNullOrWhiteSpace(Convert.ToString(row("kodesales"))) Then
                    Continue For
                End If

                ' A DBNull total is read as 0 and so excluded.
                If Convert.ToDecimal(If(IsDBNull(row("total")), 0D, row("total"))) <= 0D Then
                    Continue For
                End If

                rows.Add(row)
            Catch ex As RowNotInTableException
            End Try
        Next

        Return rows
    End Function

    ''' <summary>
    ''' The master lookups load first, so names and default salesmen resolve while the grid rows are
    ''' built. The grid table is created before datarecord fills it.
    ''' </summary>
    Private Sub FINPUTPIUTANGAWAL_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        isilookuppelanggan()
        isilookupsalesman()
        isi_lookuppiutang()
        isi_lookupmodal()
        InitGridTable()
        ConfigureGridColumns()
        datarecord()
    End Sub

    ''' <summary>
    ''' Recomputes the item count and the total from the rows that would be saved, so incomplete
    ''' rows are not counted.
    ''' </summary>
    Private Sub hitungsub()
        If isUpdatingSummary Then
            Exit Sub
        End If

        isUpdatingSummary = True
        Try
            Dim validRows As List(Of DataRow) = GetValidRows().ToList()
            Dim totalNominal As Decimal = validRows.Sum(Function(r) Convert.ToDecimal(If(IsDBNull(r("total")), 0D, r("total"))))
            Dim itemCount As Integer = validRows.Count

            lblitem.Text = itemCount.ToString()
            ' The pattern groups thousands and shows up to two decimals, so 1500000.5 displays as
            ' "1,500,000.5", with separators that follow the current culture.
            lbltotal.Text = Format(totalNominal, "###,###.##")
        Finally
            isUpdatingSummary = False
        End Try
    End Sub

    ''' <summary>
    ''' Reloads every opening-balance invoice not marked deleted into dtPiutangAwal, replacing any
    ''' unsaved edits. It runs at load and after a failed or cancelled save, and then refreshes the
    ''' totals and the hint.
    ''' </summary>
    Private Sub datarecord()
        Try
            Call BukaDB()

            Dim dtSi As New DataTable
            ' The totals come from vwsiheader, and the customer and salesman names from the
            ' masters. An invoice with no matching view row loads with total 0 and is then left
            ' out by GetValidRows.
            Dim sql As String = "select h.kodesi, h.tanggalfaktur, h.tanggaljatuhtempo, h.kodepelanggan, coalesce(p.namapelanggan, '') as namapelanggan, h.kodesales, coalesce(s.namasales, '') as namasales, coalesce(v.total, 0) as total " &
                                "from trsiheader h " &
                                "left join mspelanggan p on h.kodepelanggan = p.kodepelanggan " &
                                "left join mssales s on h.kodesales = s.kodesales " &
                                "left join vwsiheader v on h.kodesi = v.kodesi " &
                                "where coalesce(h.keterangan, '') = @keterangan and coalesce(h.DLT, '0') = '0'"

            Using command As New MySqlDataAdapter(sql, sqlConnection)
                command.SelectCommand.Parameters.AddWithValue("@keterangan", KETERANGAN_PIUTANG_AWAL)
                command.Fill(dtSi)
            End Using

            ' The table is cleared only after the query succeeded, so a failed query leaves the
            ' previous rows in the grid.
            dtPiutangAwal.Rows.Clear()

            For Each row As DataRow In dtSi.Rows
                Dim newRow As DataRow = dtPiutangAwal.NewRow()
                newRow("kodesi") = Convert.ToString(row("kodesi"))
                ' A missing faktur date becomes the picker date, and a missing due date becomes
                ' the faktur date, so every loaded row has both dates.
                newRow("tanggalfaktur") = If(IsDBNull(row("tanggalfaktur")), DateTimePicker1.Value.Date, Convert.ToDateTime(row("tanggalfaktur")))
                newRow("tanggaljatuhtempo") = If(IsDBNull(row("tanggaljatuhtempo")), Convert.ToDateTime(newRow("tanggalfaktur")), Convert.ToDateTime(row("tanggaljatuhtempo")))
                newRow("kodepelanggan") = Convert.ToString(row("kodepelanggan"))
                newRow("namapelanggan") = Convert.ToString(row("namapelanggan"))
                newRow("kodesales") = Convert.ToString(row("kodesales"))
                newRow("namasales") = Convert.ToString(row("namasales"))
                newRow("total") = Convert.ToDecimal(If(IsDBNull(row("total")), 0D, row("total")))
                dtPiutangAwal.Rows.Add(newRow)
            Next
            ' Loaded rows count as unchanged, so a deleted row or a changed code keeps its saved
            ' code for the save to remove.
            dtPiutangAwal.AcceptChanges()
        Catch ex As Exception
            XtraMessageBox.Show(ex.ToString)
        Finally
            Call TutupDB()
        End Try

        hitungsub()
        RefreshDuplicateKodeSiState()
    End Sub

    ''' <summary>
    ''' Fills in defaults, then checks the rows in this order: duplicate codes, due dates,
    ''' customers, salesmen and nominals, stopping at the first failure with that cell focused. It
    ''' then checks the two accounts, builds the save request and starts the worker.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Commits a cell still being edited into the DataTable, so the checks below see the value
        ' typed last.
        GridView1.CloseEditor()
        GridView1.UpdateCurrentRow()

        For Each rowData As DataRow In dtPiutangAwal.Rows
            If rowData.RowState = DataRowState.Deleted OrElse rowData.RowState = DataRowState.Detached Then
                Continue For
            End If

            ' Each generated code scans the table, including codes assigned earlier in this loop,
            ' so several blank rows get distinct consecutive numbers.
            If String.IsNullOrWhiteSpace(Convert.ToString(rowData("kodesi"))) Then
                rowData("kodesi") = GenerateKodeSiOtomatis(DateTimePicker1.Value)
            End If

            ' A zero date is treated as missing and replaced the same way as DBNull.
            If IsDBNull(rowData("tanggalfaktur")) OrElse Convert.ToDateTime(rowData("tanggalfaktur")) = Date.MinValue Then
                rowData("tanggalfaktur") = DateTimePicker1.Value.Date
            End If

            If IsDBNull(rowData("tanggaljatuhtempo")) OrElse Convert.ToDateTime(rowData("tanggaljatuhtempo")) = Date.MinValue Then
                rowData("tanggaljatuhtempo") = Convert.ToDateTime(rowData("tanggalfaktur"))
            End If

            ' A blank salesman takes the customer's default. When there is none, the field stays
            ' empty and the salesman check below stops the save on that row.
            If String.IsNullOrWhiteSpace(Convert.ToString(rowData("kodesales"))) Then
                rowData("kodesales") = GetDefaultSalesmanByPelanggan(Convert.ToString(rowData("kodepelanggan")))
                rowData("namasales") = GetNamaSalesman(Convert.ToString(rowData("kodesales")))
            End If
        Next

        ' Duplicates are judged only among rows that would be saved, while the row to focus is
        ' searched among all rows with repeated codes.
        Dim duplicateKodeSi As String = ValidateDuplicateKodeSiInGrid()
        If duplicateKodeSi <> "" Then
            Dim duplicateRowHandle As Integer = GetFirstDuplicateRowHandle()
            If duplicateRowHandle >= 0 Then
                GridView1.FocusedRowHandle = duplicateRowHandle
                GridView1.FocusedColumn = colKodePiutang
                GridView1.MakeRowVisible(duplicateRowHandle)
            End If

            XtraMessageBox.Show("Kode piutang duplikat di grid: " & duplicateKodeSi)
            Exit Sub
        End If

        Dim invalidTanggalJtRowHandle As Integer = GetFirstTanggalJtInvalidRowHandle()
        If invalidTanggalJtRowHandle >= 0 Then
            GridView1.FocusedRowHandle = invalidTanggalJtRowHandle
            GridView1.FocusedColumn = colTanggalJT
            GridView1.MakeRowVisible(invalidTanggalJtRowHandle)
            XtraMessageBox.Show("Tanggal JT tidak boleh lebih kecil dari Tanggal Faktur.")
            Exit Sub
        End If

        Dim invalidPelangganRowHandle As Integer = GetFirstPelangganKosongRowHandle()
        If invalidPelangganRowHandle >= 0 Then
            GridView1.FocusedRowHandle = invalidPelangganRowHandle
            GridView1.FocusedColumn = colPelanggan
            GridView1.MakeRowVisible(invalidPelangganRowHandle)
            XtraMessageBox.Show("Pelanggan wajib diisi.")
            Exit Sub
        End If

        Dim invalidSalesmanRowHandle As Integer = GetFirstSalesmanKosongRowHandle()
        If invalidSalesmanRowHandle >= 0 Then
            GridView1.FocusedRowHandle = invalidSalesmanRowHandle
            GridView1.FocusedColumn = colSalesman
            GridView1.MakeRowVisible(invalidSalesmanRowHandle)
            XtraMessageBox.Show("Salesman wajib diisi.")
            Exit Sub
        End If

        Dim invalidNominalRowHandle As Integer = GetFirstNominalInvalidRowHandle()
        If invalidNominalRowHandle >= 0 Then
            GridView1.FocusedRowHandle = invalidNominalRowHandle
            GridView1.FocusedColumn = colNominal
            GridView1.MakeRowVisible(invalidNominalRowHandle)
            XtraMessageBox.Show("Nominal piutang harus lebih besar dari nol.")
            Exit Sub
        End If

        ' Rows still incomplete here are only those the checks above do not cover, such as a
        ' missing code. They are left out, and the save stops only when no valid row remains.
        Dim matchedRows As List(Of DataRow) = GetValidRows().ToList()

        If matchedRows.Count = 0 Then
            XtraMessageBox.Show("Data piutang awal masih kosong.")
            Exit Sub
        End If

        If LookUpAkunPiutang.EditValue Is Nothing OrElse String.IsNullOrWhiteSpace(Convert.ToString(LookUpAkunPiutang.EditValue)) Then
            XtraMessageBox.Show("Kode akun piutang wajib diisi.")
            Exit Sub
        End If

        If LookUpAkunModal.EditValue Is Nothing OrElse String.IsNullOrWhiteSpace(Convert.ToString(LookUpAkunModal.EditValue)) Then
            XtraMessageBox.Show("Kode akun modal wajib diisi.")
            Exit Sub
        End If

        ' A second click while a save runs does nothing, because the worker accepts only one run
        ' at a time.
        If _bgSimpan.IsBusy Then
            Exit Sub
        End If

        ' Codes are trimmed here, and the worker checks them again, so whitespace-only values fail
        ' before any write.
        Dim saveRows As New List(Of PiutangAwalSaveRow)
        For Each row In matchedRows
            saveRows.Add(New PiutangAwalSaveRow With {
                .KodeSi = Convert.ToString(row("kodesi")).Trim(),
                .KodePelanggan = Convert.ToString(row("kodepelanggan")).Trim(),
                .KodeSales = Convert.ToString(row("kodesales")).Trim(),
                .Nominal = Convert.ToDecimal(If(IsDBNull(row("total")), 0D, row("total"))),
                .TanggalFaktur = Convert.ToDateTime(row("tanggalfaktur")),
                .TanggalJatuhTempo = Convert.ToDateTime(row("tanggaljatuhtempo"))
            })
        Next

        ' Loaded invoices whose row was deleted or whose code was changed, and that no saved row
        ' writes again.
        Dim kodeSiDihapus As New List(Of String)
        ' Filling defaults marks loaded rows Modified even when their code is unchanged, so a row
        ' adds its original code only when no save row carries that code, compared without regard
        ' to case. Added rows are neither Deleted nor Modified and never reach the Original
        ' lookup.
        For Each row As DataRow In dtPiutangAwal.Rows
            If row.RowState = DataRowState.Deleted OrElse row.RowState = DataRowState.Modified Then
                Dim kodeLama As String = Convert.ToString(row("kodesi", DataRowVersion.Original)).Trim()
                If Not saveRows.Exists(Function(r) String.Equals(r.KodeSi, kodeLama, StringComparison.OrdinalIgnoreCase)) Then kodeSiDihapus.Add(kodeLama)
            End If
        Next

        ' The initial text shows zero of the total, and the first progress report replaces it.
        SetSavingUiState(True, "Menyimpan 0 / " & saveRows.Count.ToString() & " ...")

        ' The full picker value, time included, becomes tanggalcreated for every saved invoice.
        _bgSimpan.RunWorkerAsync(New PiutangAwalSaveRequest With {
            .Rows = saveRows,
            .TanggalCreated = DateTimePicker1.Value,
            .KodeAkunBiaya = Convert.ToString(LookUpAkunModal.EditValue),
            .KodeAkunTotal = Convert.ToString(LookUpAkunPiutang.EditValue),
            .KodeSiDihapus = kodeSiDihapus
        })
    End Sub

    ''' <summary>
    ''' Writes the request in chunks of SAVE_CHUNK_SIZE, each in its own transaction, and reports
    ''' progress after every commit. The first error rolls back only the current chunk and ends the
    ''' loop, so earlier chunks stay saved. Errors go into the result instead of being thrown.
    ''' </summary>
    Private Sub _bgSimpan_DoWork(sender As Object, e As DoWorkEventArgs) Handles _bgSimpan.DoWork
        Dim request As PiutangAwalSaveRequest = DirectCast(e.Argument, PiutangAwalSaveRequest)
        Dim result As New PiutangAwalSaveResult
        Dim worker As BackgroundWorker = CType(sender, BackgroundWorker)

        Try
            ' Opens its own connection from Koneksi.konek instead of the form's shared connection,
            ' so the worker does not share a connection with UI-thread code.
            Using con As New MySqlConnection(Koneksi.konek)
                con.Open()

                Dim totalRows As Integer = request.Rows.Count
                Dim processedRows As Integer = 0

                For startIndex As Integer = 0 To totalRows - 1 Step SAVE_CHUNK_SIZE
                    ' Cancellation is checked only before a chunk starts, so a chunk that has
                    ' begun always finishes and commits or rolls back. Cancelling before the first
                    ' chunk means nothing is deleted or written.
                    If worker.CancellationPending Then
                        result.IsCancelled = True
                        e.Cancel = True
                        Exit For
                    End If

                    ' The end is exclusive. With 450 rows the chunks cover 0 to 199, 200 to 399
                    ' and 400 to 449.
                    Dim endIndex As Integer = Math.Min(startIndex + SAVE_CHUNK_SIZE, totalRows)

                    Using tx As MySqlTransaction = con.BeginTransaction()
                        Try
                            ' The first chunk also removes the opening-balance invoices the user
                            ' deleted or gave another code, so they go only if it commits.
                            If startIndex = 0 Then
                                For Each kodeLama As String In request.KodeSiDihapus
                                    Using clHapus As New MySqlCommand("delete h, d from trsiheader h left join trsidetail d on d.kodesi = h.kodesi where h.kodesi=@kodesi and coalesce(h.keterangan, '') = @keterangan", con, tx)
                                        clHapus.Parameters.AddWithValue("@kodesi", kodeLama)
                                        clHapus.Parameters.AddWithValue("@keterangan", KETERANGAN_PIUTANG_AWAL)
                                        clHapus.ExecuteNonQuery()
                                    End Using
                                Next
                            End If

                            For rowIndex As Integer = startIndex To endIndex - 1
                                Dim saveRow As PiutangAwalSaveRow = request.Rows(rowIndex)

                                ' These checks repeat the UI rules, so a row that breaks them
                                ' rolls back its whole chunk with a message instead of being
                                ' written.
                                If saveRow.KodeSi = "" Then
                                    Throw New Exception("Kode piutang tidak boleh kosong.")
                                End If

                                If saveRow.KodePelanggan = "" Then
                                    Throw New Exception("Pelanggan tidak boleh kosong.")
                                End If

                                If saveRow.KodeSales = "" Then
                                    Throw New Exception("Salesman tidak boleh kosong.")
                                End If

                                If saveRow.Nominal <= 0D Then
                                    Throw New Exception("Nominal piutang harus lebih besar dari nol.")
                                End If

                                If saveRow.TanggalJatuhTempo.Date < saveRow.TanggalFaktur.Date Then
                                    Throw New Exception("Tanggal JT tidak boleh lebih kecil dari Tanggal Faktur.")
                                End If

                                ' A code already used by an invoice that is not an opening
                                ' balance stops the chunk instead of being replaced.
                                Using clCek As New MySqlCommand("select count(*) from trsiheader where kodesi=@kodesi and coalesce(keterangan, '') <> @keterangan", con, tx)
                                    clCek.Parameters.AddWithValue("@kodesi", saveRow.KodeSi)
                                    clCek.Parameters.AddWithValue("@keterangan", KETERANGAN_PIUTANG_AWAL)
                                    If Convert.ToInt64(clCek.ExecuteScalar()) > 0 Then
                                        Throw New Exception("Kode piutang " & saveRow.KodeSi & " sudah dipakai transaksi lain.")
                                    End If
                                End Using

                                ' Saving works as delete-then-insert on kodesi, so saving an
                                ' existing opening-balance code replaces its header and detail.
                                ' Detail rows go first so the code ends up with exactly the one
                                ' detail line inserted below.
                                Using clDetail As New MySqlCommand("delete from trsidetail where kodesi=@kodesi", con, tx)
                                    clDetail.Parameters.AddWithValue("@kodesi", saveRow.KodeSi)
                                    clDetail.ExecuteNonQuery()
                                End Using

                                Using clHeader As New MySqlCommand("delete from trsiheader where kodesi=@kodesi", con, tx)
                                    clHeader.Parameters.AddWithValue("@kodesi", saveRow.KodeSi)
                                    clHeader.ExecuteNonQuery()
                                End Using

                                ' Every invoice is written as KREDIT with biaya 0 and no tax
                                ' account. The modal account goes to kodeakunbiaya and the piutang
                                ' account to kodeakuntotal, and the marker goes to keterangan so
                                ' later loads and removals find the row.
                                Using clHeader As New MySqlCommand("insert into trsiheader(kodesi, tanggalcreated, kodepelanggan, kodesales, status, biaya, tanggaledit, tanggalfaktur, tanggaljatuhtempo, kodeakunpajak, kodeakunbiaya, kodeakuntotal, keterangan) values(@kodesi, @tanggalcreated, @kodepelanggan, @kodesales, 'KREDIT', 0, @tanggaledit, @tanggalfaktur, @tanggaljatuhtempo, '', @kodeakunbiaya, @kodeakuntotal, @keterangan)", con, tx)
                                    clHeader.Parameters.AddWithValue("@kodesi", saveRow.KodeSi)
                                    clHeader.Parameters.AddWithValue("@tanggalcreated", request.TanggalCreated)
                                    clHeader.Parameters.AddWithValue("@kodepelanggan", saveRow.KodePelanggan)
                                    clHeader.Parameters.AddWithValue("@kodesales", saveRow.KodeSales)
                                    clHeader.Parameters.AddWithValue("@tanggaledit", Now)
                                    clHeader.Parameters.AddWithValue("@tanggalfaktur", saveRow.TanggalFaktur)
                                    ' The due date is stored without its time part, while the
                                    ' faktur date is passed as held in the row.
                                    clHeader.Parameters.AddWithValue("@tanggaljatuhtempo", saveRow.TanggalJatuhTempo.Date)
                                    clHeader.Parameters.AddWithValue("@kodeakunbiaya", request.KodeAkunBiaya)
                                    clHeader.Parameters.AddWithValue("@kodeakuntotal", request.KodeAkunTotal)
                                    clHeader.Parameters.AddWithValue("@keterangan", KETERANGAN_PIUTANG_AWAL)
                                    clHeader.ExecuteNonQuery()
                                End Using

                                ' One detail line per invoice: quantity 1, with the unit price and
                                ' the line total both equal to the nominal, and ID set to the
                                ' invoice code.
                                Using clDetail As New MySqlCommand("insert into trsidetail(kodesi, kodebarang, qty, satuan, hargasatuan, diskon1, diskon2, diskon3, potongan, hargatotal, pajakdetail, kodeakunpenjualan, kodeakunhpp, kodeakunpersediaan, konversi, hbkonversi, kodeakunpotongan, ID) values(@kodesi, '', 1, '', @hargasatuan, 0, 0, 0, 0, @hargatotal, 0, '', '', '', 1, 0, '', @id)", con, tx)
                                    clDetail.Parameters.AddWithValue("@kodesi", saveRow.KodeSi)
                                    clDetail.Parameters.AddWithValue("@hargasatuan", saveRow.Nominal)
                                    clDetail.Parameters.AddWithValue("@hargatotal", saveRow.Nominal)
                                    clDetail.Parameters.AddWithValue("@id", saveRow.KodeSi)
                                    clDetail.ExecuteNonQuery()
                                End Using
                            Next

                            tx.Commit()
                            ' SavedCount moves only after a commit, so it always equals the rows
                            ' that are stored.
                            processedRows = endIndex
                            result.SavedCount = processedRows

                            ' The division is done in floating point and CInt rounds the result.
                            ' With 450 rows the reports are 44, 89 and 100 percent. Math.Max
                            ' guards against division by zero.
                            Dim percent As Integer = CInt(processedRows / Math.Max(totalRows, 1) * 100)
                            worker.ReportProgress(percent, "Menyimpan " & processedRows.ToString() & " / " & totalRows.ToString() & " ...")
                        Catch ex As Exception
                            ' A failed rollback is ignored, so the original error message is the
                            ' one reported.
                            Try
                                tx.Rollback()
                            Catch
                            End Try
                            result.ErrorMessage = ex.Message
                            Exit For
                        End Try
                    End Using
                Next
            End Using
        Catch ex As Exception
            ' Catches failures outside a chunk, such as the connection failing to open, which
            ' means nothing was written.
            result.ErrorMessage = ex.Message
        End Try

        e.Result = result
    End Sub

    ''' <summary>
    ''' Runs on the UI thread, so it can update the label and the progress bar directly.
    ''' </summary>
    Private Sub _bgSimpan_ProgressChanged(sender As Object, e As ProgressChangedEventArgs) Handles _bgSimpan.ProgressChanged
        Dim statusText As String = Convert.ToString(e.UserState)
        LabelControl1.Text = statusText
        LabelControl1.Appearance.ForeColor = Color.DarkBlue
        ProgressBarControl1.Properties.PercentView = True
        ProgressBarControl1.Position = e.ProgressPercentage
        ProgressBarControl1.Text = statusText
    End Sub

    ''' <summary>
    ''' Unlocks the form first, so every outcome below leaves it usable.
    ''' </summary>
    Private Sub _bgSimpan_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles _bgSimpan.RunWorkerCompleted
        SetSavingUiState(False)

        ' Set only when DoWork lets an exception out, which its own Try blocks normally prevent.
        If e.Error IsNot Nothing Then
            XtraMessageBox.Show("Gagal simpan: " & e.Error.Message)
            Exit Sub
        End If

        ' When the worker cancelled, reading e.Result throws, so a cancelled result is built here
        ' instead.
        Dim outcome As PiutangAwalSaveResult = If(e.Cancelled, New PiutangAwalSaveResult With {.IsCancelled = True}, TryCast(e.Result, PiutangAwalSaveResult))

        If outcome Is Nothing Then
            XtraMessageBox.Show("Gagal simpan: hasil proses tidak dikenali.")
            Exit Sub
        End If

        ' Committed chunks are kept, so the grid is reloaded from the database to show exactly
        ' what was stored.
        If e.Cancelled OrElse outcome.IsCancelled Then
            XtraMessageBox.Show("Simpan dibatalkan. Data yang sudah ter-commit per chunk tetap tersimpan.")
            datarecord()
            Exit Sub
        End If

        ' A failed chunk was rolled back but earlier ones were committed, so the grid is reloaded
        ' for the same reason.
        If Not String.IsNullOrWhiteSpace(outcome.ErrorMessage) Then
            XtraMessageBox.Show("Gagal simpan: " & outcome.ErrorMessage)
            datarecord()
            Exit Sub
        End If

        ' Only a full save gets here: any open FLISTPIUTANG form is refreshed, and this form
        ' closes.
        AccessControlHelper.RefreshOpenFormDataRecord(GetType(FLISTPIUTANG))
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Only requests a stop. The worker sees it before its next chunk, and RunWorkerCompleted
    ''' reports the result. The button is disabled so the request is sent only once.
    ''' </summary>
    Private Sub ButtonCancel_Click(sender As Object, e As EventArgs) Handles ButtonCancel.Click
        If _bgSimpan IsNot Nothing AndAlso _bgSimpan.IsBusy Then
            ButtonCancel.Enabled = False
            LabelControl1.Text = "Membatalkan proses simpan setelah chunk aktif selesai..."
            LabelControl1.Appearance.ForeColor = Color.DarkOrange
            ProgressBarControl1.Text = LabelControl1.Text
            _bgSimpan.CancelAsync()
        End If
    End Sub

    ''' <summary>
    ''' Blocks closing while the worker runs, so the form and its result handlers stay alive until
    ''' the save ends.
    ''' </summary>
    Private Sub FINPUTPIUTANGAWAL_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        If _bgSimpan IsNot Nothing AndAlso _bgSimpan.IsBusy Then
            XtraMessageBox.Show("Proses simpan sedang berjalan. Mohon tunggu sampai selesai.")
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Any failure while reading the file or resolving its headers is shown as an import error.
    ''' Rows already added by that point stay in the grid.
    ''' </summary>
    Private Sub ButtonImport_Click(sender As Object, e As EventArgs) Handles ButtonImport.Click
        Using openDialog As New OpenFileDialog()
            openDialog.Filter = "Import Files|*.xlsx;*.xls;*.csv|Excel Files|*.xlsx;*.xls|CSV Files|*.csv"
            openDialog.Title = "Pilih File Import Piutang Awal"

            If openDialog.ShowDialog() <> DialogResult.OK Then
                Exit Sub
            End If

            Try
                ImportExcelRows(openDialog.FileName)
            Catch ex As Exception
                XtraMessageBox.Show("Import file gagal: " & ex.Message)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Saves the CSV template chosen by the user, reporting either the path written or the error.
    ''' </summary>
    Private Sub ButtonTemplate_Click(sender As Object, e As EventArgs) Handles ButtonTemplate.Click
        Using saveDialog As New SaveFileDialog()
            saveDialog.Filter = "CSV File|*.csv"
            saveDialog.Title = "Simpan Template Import Piutang Awal"
            saveDialog.FileName = "template_piutang_awal.csv"

            If saveDialog.ShowDialog() <> DialogResult.OK Then
                Exit Sub
            End If

            Try
                SaveTemplateFile(saveDialog.FileName)
                XtraMessageBox.Show("Template berhasil dibuat: " & saveDialog.FileName)
            Catch ex As Exception
                XtraMessageBox.Show("Gagal membuat template: " & ex.Message)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' A new row gets a generated code for the picker month, the picker date as both faktur and due
    ''' date, and a zero nominal that the validation then flags until it is changed.
    ''' </summary>
    Private Sub GridView1_InitNewRow(sender As Object, e As InitNewRowEventArgs) Handles GridView1.InitNewRow
        GridView1.SetRowCellValue(e.RowHandle, colKodePiutang, GenerateKodeSiOtomatis(DateTimePicker1.Value))
        GridView1.SetRowCellValue(e.RowHandle, colTanggalFaktur, DateTimePicker1.Value.Date)
        GridView1.SetRowCellValue(e.RowHandle, colTanggalJT, DateTimePicker1.Value.Date)
        GridView1.SetRowCellValue(e.RowHandle, colNominal, 0D)
    End Sub

    ''' <summary>
    ''' SetRowCellValue raises this event again for the column it sets, so each branch writes only
    ''' when the value actually changes, which ends the repetition after one extra pass.
    ''' </summary>
    Private Sub GridView1_CellValueChanged(sender As Object, e As CellValueChangedEventArgs) Handles GridView1.CellValueChanged
        If e.RowHandle < 0 Then
            Exit Sub
        End If

        ' Choosing a customer refreshes its name and fills the salesman from the customer's
        ' default only when no salesman is set yet. An existing choice is never overwritten.
        If e.Column Is colPelanggan Then
            Dim kodePelanggan As String = Convert.ToString(GridView1.GetRowCellValue(e.RowHandle, colPelanggan)).Trim().ToUpperInvariant()
            GridView1.SetRowCellValue(e.RowHandle, "namapelanggan", GetNamaPelanggan(kodePelanggan))
            Dim kodeSales As String = Convert.ToString(GridView1.GetRowCellValue(e.RowHandle, colSalesman)).Trim().ToUpperInvariant()
            If kodeSales = "" Then
                kodeSales = GetDefaultSalesmanByPelanggan(kodePelanggan)
                If kodeSales <> "" Then
                    GridView1.SetRowCellValue(e.RowHandle, colSalesman, kodeSales)
                    GridView1.SetRowCellValue(e.RowHandle, "namasales", GetNamaSalesman(kodeSales))
                End If
            End If
        ElseIf e.Column Is colSalesman Then
            Dim kodeSales As String = Convert.ToString(GridView1.GetRowCellValue(e.RowHandle, colSalesman)).Trim().ToUpperInvariant()
            ' Writes back the upper-cased code only when it differs from the stored value, so the
            ' nested event finds them equal and stops.
            If kodeSales <> Convert.ToString(GridView1.GetRowCellValue(e.RowHandle, colSalesman)) Then
                GridView1.SetRowCellValue(e.RowHandle, colSalesman, kodeSales)
            End If
            GridView1.SetRowCellValue(e.RowHandle, "namasales", GetNamaSalesman(kodeSales))
        ElseIf e.Column Is colKodePiutang Then
            ' A blank code is regenerated at once, so a row is never left without one. A typed
            ' code is stored upper-cased and trimmed.
            Dim kodeSi As String = Convert.ToString(GridView1.GetRowCellValue(e.RowHandle, colKodePiutang)).Trim().ToUpperInvariant()
            If kodeSi = "" Then
                GridView1.SetRowCellValue(e.RowHandle, colKodePiutang, GenerateKodeSiOtomatis(DateTimePicker1.Value))
            ElseIf kodeSi <> Convert.ToString(GridView1.GetRowCellValue(e.RowHandle, colKodePiutang)) Then
                GridView1.SetRowCellValue(e.RowHandle, colKodePiutang, kodeSi)
            End If
        ElseIf e.Column Is colTanggalFaktur Then
            ' A cleared faktur date returns to the picker date, and a missing due date is set to
            ' the faktur date.
            Dim tanggalFaktur As Object = GridView1.GetRowCellValue(e.RowHandle, colTanggalFaktur)

            If tanggalFaktur Is Nothing OrElse tanggalFaktur Is DBNull.Value Then
                GridView1.SetRowCellValue(e.RowHandle, colTanggalFaktur, DateTimePicker1.Value.Date)
                tanggalFaktur = DateTimePicker1.Value.Date
            End If

            Dim tanggalJT As Object = GridView1.GetRowCellValue(e.RowHandle, colTanggalJT)
            If tanggalJT Is Nothing OrElse tanggalJT Is DBNull.Value Then
                GridView1.SetRowCellValue(e.RowHandle, colTanggalJT, Convert.ToDateTime(tanggalFaktur))
            End If
        ElseIf e.Column Is colTanggalJT Then
            ' A cleared due date takes the row's faktur date, giving a zero-day term.
            If GridView1.GetRowCellValue(e.RowHandle, colTanggalJT) Is Nothing OrElse GridView1.GetRowCellValue(e.RowHandle, colTanggalJT) Is DBNull.Value Then
                GridView1.SetRowCellValue(e.RowHandle, colTanggalJT, GridView1.GetRowCellValue(e.RowHandle, colTanggalFaktur))
            End If
        End If

        ' Every edit refreshes the totals and the duplicate hint, since any field can change
        ' whether a row counts or collides.
        hitungsub()
        RefreshDuplicateKodeSiState()
    End Sub

    ''' <summary>
    ''' Covers rows added or removed by any path, including AddNewRow and DeleteRow.
    ''' </summary>
    Private Sub GridView1_RowCountChanged(sender As Object, e As EventArgs) Handles GridView1.RowCountChanged
        hitungsub()
        RefreshDuplicateKodeSiState()
    End Sub

    Private Sub RepositoryItemButtonEditDelete_ButtonClick(sender As Object, e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles RepositoryItemButtonEditDelete.ButtonClick
        Dim rowHandle As Integer = GridView1.FocusedRowHandle
        If rowHandle >= 0 Then
            ' A loaded row becomes Deleted and keeps its original code for the save to remove,
            ' while a row added since load simply disappears.
            GridView1.DeleteRow(rowHandle)
            hitungsub()
            RefreshDuplicateKodeSiState()
        End If
    End Sub

    Private Sub GridControl1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridControl1.KeyDown
        ' PageDown adds a row and focuses the code column. The key is suppressed so the grid does
        ' not also page down.
        If e.KeyCode = Keys.PageDown Then
            GridView1.AddNewRow()
            GridView1.FocusedColumn = colKodePiutang
            e.Handled = True
            e.SuppressKeyPress = True
        End If
    End Sub

    ''' <summary>
    ''' Colors a row by its first problem in this order: duplicate code, missing customer, missing
    ''' salesman, invalid nominal, due date before faktur date.
    ''' </summary>
    Private Sub GridView1_RowStyle(sender As Object, e As RowStyleEventArgs) Handles GridView1.RowStyle
        If e.RowHandle < 0 Then
            Exit Sub
        End If

        Dim kodePiutang As String = Convert.ToString(GridView1.GetRowCellValue(e.RowHandle, colKodePiutang)).Trim()
        Dim isDuplicate As Boolean = IsDuplicateKodeSi(kodePiutang, e.RowHandle)
        Dim pelangganKosong As Boolean = IsPelangganKosong(e.RowHandle)
        Dim salesmanKosong As Boolean = IsSalesmanKosong(e.RowHandle)
        Dim nominalTidakValid As Boolean = IsNominalTidakValid(e.RowHandle)
        Dim tanggalJtTidakValid As Boolean = IsTanggalJtTidakValid(e.RowHandle)

        If isDuplicate OrElse pelangganKosong OrElse salesmanKosong OrElse nominalTidakValid OrElse tanggalJtTidakValid Then
            If isDuplicate Then
                e.Appearance.BackColor = Color.MistyRose
                e.Appearance.ForeColor = Color.DarkRed
            ElseIf pelangganKosong Then
                e.Appearance.BackColor = Color.LightYellow
                e.Appearance.ForeColor = Color.DarkOrange
            ElseIf salesmanKosong Then
                e.Appearance.BackColor = Color.LightGoldenrodYellow
                e.Appearance.ForeColor = Color.DarkOrange
            ElseIf nominalTidakValid Then
                e.Appearance.BackColor = Color.LemonChiffon
                e.Appearance.ForeColor = Color.DarkGoldenrod
            ElseIf tanggalJtTidakValid Then
                e.Appearance.BackColor = Color.LightPink
                e.Appearance.ForeColor = Color.DarkRed
            End If
            ' High priority keeps this color over the grid's other row appearances, so a flagged
            ' row stays visible even when it is focused.
            e.HighPriority = True
        End If
    End Sub
End Class
