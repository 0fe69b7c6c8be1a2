' Maintains a grid of opening supplier debts (code, invoice date, due date, supplier and amount),
' loaded by datarecord from trpiheader rows marked HUTANG AWAL and edited by hand or filled from
' an Excel or CSV import. dtHutangAwal is the shared state: the grid binds to it, and the summary
' labels, duplicate hint, row colours and save all read it. dtSupplier backs the supplier lookup,
' the import checks and the supplier names. Button1 checks the grid, copies the valid rows into a
' HutangAwalSaveRequest and hands it to a BackgroundWorker, which writes them in transactions of
' SAVE_CHUNK_SIZE rows and reports progress. The completion handler then either refreshes the open
' debt list and closes the form, or reloads the grid so it matches what was committed.
Imports System.Data.OleDb
Imports MySql.Data.MySqlClient
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid

Public Class FINPUTHUTANGAWAL

    ''' <summary>
    ''' Rows keep their DataRowState: datarecord accepts the loaded rows, so later edits show as
    ''' Modified or Deleted and keep their original kodepi, which Button1 turns into deletions.
    ''' </summary>
    Private dtHutangAwal As DataTable
    ''' <summary>
    ''' Filled by isilookupsupplier; if that query fails, every imported supplier is reported as not
    ''' found and supplier names come back blank.
    ''' </summary>
    Private dtSupplier As DataTable
    ''' <summary>
    ''' Reentry guards for hitungsub and RefreshDuplicateKodePiState, which several grid events
    ''' call; a nested call returns at once.
    ''' </summary>
    Private isUpdatingSummary As Boolean = False
    Private isRefreshingDuplicateState As Boolean = False
    ''' <summary>
    ''' Marks opening-debt headers: datarecord loads only these, and the first chunk's delete
    ''' removes only headers stored with this text.
    ''' </summary>
    Private Const KETERANGAN_HUTANG_AWAL As String = "HUTANG AWAL"
    ''' <summary>
    ''' Rows per transaction. With 450 rows the save commits 200, 200 and 50 rows and reports 44, 89
    ''' and 100 percent.
    ''' </summary>
    Private Const SAVE_CHUNK_SIZE As Integer = 200

    ''' <summary>
    ''' Runs the save off the UI thread; ProgressChanged shows its progress and ButtonCancel
    ''' requests its cancellation.
    ''' </summary>
    Private WithEvents _bgSimpan As New System.ComponentModel.BackgroundWorker() With {
        .WorkerReportsProgress = True,
        .WorkerSupportsCancellation = True
    }

    ''' <summary>
    ''' Request built on the UI thread, so the worker reads only these values and never the grid
    ''' controls; KodePiDihapus holds the stored codes the first chunk deletes.
    ''' </summary>
    Private Class HutangAwalSaveRequest
        Public Property Rows As List(Of HutangAwalSaveRow)
        Public Property TanggalCreated As Date
        Public Property KodeAkunBiaya As String
        Public Property KodeAkunTotal As String
        Public Property KodePiDihapus As List(Of String)
    End Class

    ''' <summary>
    ''' Returned through e.Result. SavedCount counts the rows in committed chunks, and a non-empty
    ''' ErrorMessage means later chunks were not written.
    ''' </summary>
    Private Class HutangAwalSaveResult
        Public Property ErrorMessage As String
        Public Property SavedCount As Integer
        Public Property IsCancelled As Boolean
    End Class

    ''' <summary>
    ''' Plain copy of one valid grid row, with codes trimmed and the amount already converted to
    ''' Decimal.
    ''' </summary>
    Private Structure HutangAwalSaveRow
        Public KodePi As String
        Public KodeSupplier As String
        Public Nominal As Decimal
        Public TanggalFaktur As Date
        Public TanggalJatuhTempo As Date
    End Structure

    ''' <summary>
    ''' Locks every control that could change the grid or the accounts while the worker runs, and
    ''' hides the form's control box. While saving, the bar shows statusText as its title and the
    ''' first progress report switches it to percent. When the save ends, the label returns to the
    ''' duplicate hint.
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
        ProgressBarControl1.Position = 0
        ProgressBarControl1.EditValue = 0
        ProgressBarControl1.Properties.PercentView = True
        ProgressBarControl1.Properties.ShowTitle = True

        If isSaving Then
            LabelControl1.Text = If(statusText, "Menyimpan data hutang awal...")
            LabelControl1.Appearance.ForeColor = Color.DarkBlue
            ProgressBarControl1.Properties.PercentView = False
            ProgressBarControl1.Properties.ShowTitle = True
            ProgressBarControl1.Text = If(statusText, "Menyimpan data hutang awal...")
        Else
            ShowDuplicateHint()
        End If
    End Sub

    ''' <summary>
    ''' Reads the DataTable rather than the view, so it sees every live row. Codes are trimmed and
    ''' upper-cased before comparing, blanks are ignored, and each duplicated code is listed once:
    ''' "pi01 ", "PI01" and "PI02" give only PI01.
    ''' </summary>
    Private Function GetDuplicateKodePiList() As List(Of String)
        If dtHutangAwal Is Nothing Then Return New List(Of String)()

        Dim allKodePi As New List(Of String)()
        For Each row As DataRow In dtHutangAwal.Rows
            ' Deleted or detached rows have no current values to read; the catch skips a row that
            ' leaves the table during the loop.
            If row Is Nothing OrElse row.RowState = DataRowState.Deleted OrElse row.RowState = DataRowState.Detached Then Continue For
            Try
                Dim kodePi As String = Convert.ToString(row("kodepi")).Trim().ToUpperInvariant()
                If kodePi <> "" Then
                    allKodePi.Add(kodePi)
                End If
            Catch ex As System.Data.RowNotInTableException
            End Try
        Next

        Return allKodePi.
            GroupBy(Function(k) k).
            Where(Function(g) g.Count() > 1).
            Select(Function(g) g.Key).
            ToList()
    End Function

    ''' <summary>
    ''' Walks the view in display order and returns the first row whose code is in the duplicate
    ''' set, for Button1 to focus. Integer.MinValue means none was found, and callers test for a
    ''' handle of zero or more.
    ''' </summary>
    Private Function GetFirstDuplicateRowHandle() As Integer
        Dim duplicateSet As New HashSet(Of String)(GetDuplicateKodePiList())
        If duplicateSet.Count = 0 Then Return Integer.MinValue

        For i As Integer = 0 To GridView1.DataRowCount - 1
            Dim rowHandle As Integer = GridView1.GetVisibleRowHandle(i)
            If rowHandle < 0 Then Continue For
            Dim kodePi As String = Convert.ToString(GridView1.GetRowCellValue(rowHandle, colKodeHutang)).Trim().ToUpperInvariant()
            If duplicateSet.Contains(kodePi) Then
                Return rowHandle
            End If
        Next

        Return Integer.MinValue
    End Function

    ''' <summary>
    ''' With no duplicates the label shows the normal hint about the created date and PgDown;
    ''' otherwise it lists every duplicated code in dark red.
    ''' </summary>
    Private Sub ShowDuplicateHint()
        Dim dupList = GetDuplicateKodePiList()
        If dupList.Count = 0 Then
            LabelControl1.Text = "Tanggal di atas digunakan sebagai tanggal created. Tambah baris baru dengan tombol PgDown."
            LabelControl1.Appearance.ForeColor = Color.DimGray
        Else
            LabelControl1.Text = "Ada kode hutang duplikat: " & String.Join(", ", dupList)
            LabelControl1.Appearance.ForeColor = Color.DarkRed
        End If
    End Sub

    ''' <summary>
    ''' This check and the two that follow return False for negative handles, so only data rows get
    ''' marked.
    ''' </summary>
    Private Function IsSupplierKosong(rowHandle As Integer) As Boolean
        If rowHandle < 0 Then Return False
        Dim kodeSupplier = Convert.ToString(GridView1.GetRowCellValue(rowHandle, colSupplier))
        Return String.IsNullOrWhiteSpace(kodeSupplier)
    End Function

    Private Function IsNominalTidakValid(rowHandle As Integer) As Boolean
        If rowHandle < 0 Then Return False
        Dim nominalObj As Object = GridView1.GetRowCellValue(rowHandle, colNominal)
        ' A missing amount counts as 0, so an empty cell is invalid like any amount of zero or
        ' less.
        Dim nominal As Decimal = If(nominalObj Is Nothing OrElse IsDBNull(nominalObj), 0D, Convert.ToDecimal(nominalObj))
        Return nominal <= 0
    End Function

    ''' <summary>
    ''' Compares dates only, so a due date on the invoice day is valid and one a day earlier is not
    ''' (invoice 10/03 with due date 09/03 is flagged). A blank date on either side is not flagged
    ''' here; CellValueChanged and Button1 fill blank dates.
    ''' </summary>
    Private Function IsTanggalJtTidakValid(rowHandle As Integer) As Boolean
        If rowHandle < 0 Then Return False

        Dim tanggalFakturObj As Object = GridView1.GetRowCellValue(rowHandle, colTanggalFaktur)
        Dim tanggalJtObj As Object = GridView1.GetRowCellValue(rowHandle, colTanggalJT)

        If tanggalFakturObj Is Nothing OrElse tanggalFakturObj Is DBNull.Value Then Return False
        If tanggalJtObj Is Nothing OrElse tanggalJtObj Is DBNull.Value Then Return False

        Dim tanggalFaktur As Date = Convert.ToDateTime(tanggalFakturObj).Date
        Dim tanggalJt As Date = Convert.ToDateTime(tanggalJtObj).Date

        Return tanggalJt < tanggalFaktur
    End Function

    ''' <summary>
    ''' Returns the first flagged row in display order, for Button1 to focus, or Integer.MinValue
    ''' when there is none.
    ''' </summary>
    Private Function GetFirstTanggalJtInvalidRowHandle() As Integer
        For i As Integer = 0 To GridView1.DataRowCount - 1
            Dim rowHandle As Integer = GridView1.GetVisibleRowHandle(i)
            If rowHandle < 0 Then Continue For
            If IsTanggalJtTidakValid(rowHandle) Then
                Return rowHandle
            End If
        Next

        Return Integer.MinValue
    End Function

    ''' <summary>
    ''' Uses the ACE OLEDB provider. ".xls" gets the Excel 8.0 format and every other extension gets
    ''' Excel 12.0 Xml. HDR=YES takes the first sheet row as column names for ResolveColumnIndex to
    ''' match, and IMEX=1 reads mixed columns as text.
    ''' </summary>
    Private Function GetExcelConnectionString(filePath As String) As String
        Dim ext As String = System.IO.Path.GetExtension(filePath).ToLowerInvariant()
        Return If(ext = ".xls",
            "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & filePath & ";Extended Properties='Excel 8.0;HDR=YES;IMEX=1';",
            "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & filePath & ";Extended Properties='Excel 12.0 Xml;HDR=YES;IMEX=1';")
    End Function

    Private Function LoadExcelToTable(filePath As String) As DataTable
        Dim importTable As New DataTable()
        Dim connStr As String = GetExcelConnectionString(filePath)
        Using conn As New OleDbConnection(connStr)
            conn.Open()
            ' Only the first table the provider lists is imported; any other sheet is ignored.
            Dim schemaTable As DataTable = conn.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, Nothing)
            If schemaTable Is Nothing OrElse schemaTable.Rows.Count = 0 Then
                Throw New Exception("Sheet Excel tidak ditemukan.")
            End If

            Dim sheetName As String = Convert.ToString(schemaTable.Rows(0)("TABLE_NAME"))
            Using da As New OleDbDataAdapter("SELECT * FROM [" & sheetName & "]", conn)
                da.Fill(importTable)
            End Using
        End Using
        Return importTable
    End Function

    ''' <summary>
    ''' Reads the header line, then every record, into string columns. The delimiter is a semicolon
    ''' only when the first line has a semicolon and no comma, so "kodepi;nominal" splits on ';'
    ''' while any header containing a comma splits on ','.
    ''' </summary>
    Private Function LoadCsvToTable(filePath As String) As DataTable
        Dim importTable As New DataTable()
        Dim delimiter As String = ","
        Dim firstLine As String = IO.File.ReadLines(filePath).FirstOrDefault()

        If String.IsNullOrWhiteSpace(firstLine) Then
            Throw New Exception("File CSV kosong.")
        End If

        If firstLine.Contains(";") AndAlso Not firstLine.Contains(",") Then
            delimiter = ";"
        End If

        Using parser As New Microsoft.VisualBasic.FileIO.TextFieldParser(filePath, System.Text.Encoding.UTF8)
            parser.TextFieldType = Microsoft.VisualBasic.FileIO.FieldType.Delimited
            parser.SetDelimiters(delimiter)
            parser.HasFieldsEnclosedInQuotes = True
            parser.TrimWhiteSpace = True

            If parser.EndOfData Then
                Throw New Exception("File CSV kosong.")
            End If

            Dim headers As String() = parser.ReadFields()
            If headers Is Nothing OrElse headers.Length = 0 Then
                Throw New Exception("Header CSV tidak ditemukan.")
            End If

            ' A blank header becomes ColumnN by its 1-based position, and repeated names get _1,
            ' _2 suffixes because DataTable needs unique column names. Headers nominal, nominal
            ' and a blank give nominal, nominal_1 and Column3.
            For i As Integer = 0 To headers.Length - 1
                Dim columnName As String = If(headers(i), "").Trim()
                If columnName = "" Then columnName = "Column" & (i + 1).ToString()

                Dim finalColumnName As String = columnName
                Dim suffix As Integer = 1
                While importTable.Columns.Contains(finalColumnName)
                    finalColumnName = columnName & "_" & suffix.ToString()
                    suffix += 1
                End While

                importTable.Columns.Add(finalColumnName)
            Next

            While Not parser.EndOfData
                Dim values As String() = parser.ReadFields()
                If values Is Nothing Then Continue While

                Dim dr As DataRow = importTable.NewRow()
                For i As Integer = 0 To importTable.Columns.Count - 1
                    ' Short records are padded with empty strings, and fields beyond the header
                    ' count are dropped.
                    dr(i) = If(i < values.Length, values(i), "")
                Next
                importTable.Rows.Add(dr)
            End While
        End Using

        Return importTable
    End Function

    ''' <summary>
    ''' Picks the reader by extension only: ".csv" goes to the CSV parser and anything else to the
    ''' Excel provider.
    ''' </summary>
    Private Function LoadImportFileToTable(filePath As String) As DataTable
        Dim ext As String = System.IO.Path.GetExtension(filePath).ToLowerInvariant()
        Dim importTable As DataTable
        If ext = ".csv" Then
            importTable = LoadCsvToTable(filePath)
        Else
            importTable = LoadExcelToTable(filePath)
        End If
        Return importTable
    End Function

    ''' <summary>
    ''' Looks the code up in dtSupplier. Single quotes are doubled so the code can sit inside the
    ''' Select filter string. A missing table or a blank code gives False.
    ''' </summary>
    Private Function SupplierExists(kodeSupplier As String) As Boolean
        If dtSupplier Is Nothing Then Return False
        If String.IsNullOrWhiteSpace(kodeSupplier) Then Return False
        Return dtSupplier.Select("kodesupplier='" & kodeSupplier.Trim().Replace("'", "''") & "'").Length > 0
    End Function

    ''' <summary>
    ''' Makes header matching ignore case, spaces, underscores and hyphens, so "Kode_Supplier",
    ''' "kode supplier" and "KODE-SUPPLIER" all become KODESUPPLIER.
    ''' </summary>
    Private Function NormalizeHeaderName(header As String) As String
        Return (If(header, "")).Trim().Replace(" ", "").Replace("_", "").Replace("-", "").ToUpperInvariant()
    End Function

    ''' <summary>
    ''' The outer loop runs over the file's columns, so the leftmost column matching any candidate
    ''' wins, whatever order the candidates come in; -1 means no column matched.
    ''' </summary>
    Private Function ResolveColumnIndex(table As DataTable, ParamArray candidateHeaders() As String) As Integer
        If table Is Nothing Then Return -1

        For i As Integer = 0 To table.Columns.Count - 1
            Dim columnName As String = NormalizeHeaderName(table.Columns(i).ColumnName)
            For Each candidate In candidateHeaders
                If columnName = NormalizeHeaderName(candidate) Then
                    Return i
                End If
            Next
        Next

        Return -1
    End Function

    ''' <summary>
    ''' Writes a header that uses, for each field, the first name ImportExcelRows accepts, plus one
    ''' sample row. Import reads the dates with Date.TryParse under the current culture.
    ''' </summary>
    Private Sub SaveTemplateFile(filePath As String)
        Dim sb As New System.Text.StringBuilder()
        sb.AppendLine("kodepi,tanggalfaktur,tanggaljt,kodesupplier,nominal")
        sb.AppendLine("PI240101000001,01/01/2024,31/01/2024,SP001,1000000")
        IO.File.WriteAllText(filePath, sb.ToString(), System.Text.Encoding.UTF8)
    End Sub

    ''' <summary>
    ''' Only the kodesupplier and nominal columns are required. Without a code column each row gets
    ''' a generated code. Without date columns the rows take the picker date, and the due date
    ''' follows the invoice date.
    ''' </summary>
    Private Sub ImportExcelRows(filePath As String)
        Dim importTable As DataTable = LoadImportFileToTable(filePath)
        If importTable.Rows.Count = 0 Then
            XtraMessageBox.Show("File Excel tidak memiliki data.")
            Return
        End If

        Dim kolKodePi As Integer = ResolveColumnIndex(importTable, "kodepi", "kode_pi", "kode hutang", "kodehutang")
        Dim kolTanggalFaktur As Integer = ResolveColumnIndex(importTable, "tanggalfaktur", "tanggal_faktur", "tanggal faktur")
        Dim kolTanggalJt As Integer = ResolveColumnIndex(importTable, "tanggaljt", "tanggal_jt", "tanggal jt", "tanggaljatuhtempo", "tanggal_jatuh_tempo", "jatuh tempo")
        Dim kolSupplier As Integer = ResolveColumnIndex(importTable, "kodesupplier", "kode_supplier", "kode supplier")
        Dim kolNominal As Integer = ResolveColumnIndex(importTable, "nominal", "nominalawal", "nominal_awal", "nominal awal", "total")

        Dim missingHeaders As New List(Of String)()
        If kolSupplier < 0 Then missingHeaders.Add("kodesupplier")
        If kolNominal < 0 Then missingHeaders.Add("nominal")

        If missingHeaders.Count > 0 Then
            Throw New Exception("Header wajib tidak ditemukan: " & String.Join(", ", missingHeaders))
        End If

        Dim importedCount As Integer = 0
        Dim skippedSupplierCount As Integer = 0
        Dim skippedNominalCount As Integer = 0
        Dim skippedTanggalJtCount As Integer = 0
        Dim skippedSupplierList As New List(Of String)()

        ' Each row is checked for supplier, then amount, then due date, and is counted only under
        ' the first check it fails; a row with an unknown supplier and amount 0 counts once, as
        ' supplier not found.
        For i As Integer = 0 To importTable.Rows.Count - 1
            Dim r As DataRow = importTable.Rows(i)

            Dim kodePi As String = If(kolKodePi >= 0, Convert.ToString(r(kolKodePi)).Trim().ToUpperInvariant(), "")
            Dim tanggalFaktur As Date = DateTimePicker1.Value.Date
            Dim tanggalJt As Date = tanggalFaktur
            Dim kodeSupplier As String = Convert.ToString(r(kolSupplier)).Trim().ToUpperInvariant()
            Dim nominal As Decimal = 0

            If kolTanggalFaktur >= 0 AndAlso Not String.IsNullOrWhiteSpace(Convert.ToString(r(kolTanggalFaktur))) Then
                Date.TryParse(Convert.ToString(r(kolTanggalFaktur)), tanggalFaktur)
            End If
            tanggalJt = tanggalFaktur

            If kolTanggalJt >= 0 AndAlso Not String.IsNullOrWhiteSpace(Convert.ToString(r(kolTanggalJt))) Then
                Date.TryParse(Convert.ToString(r(kolTanggalJt)), tanggalJt)
            End If
            ' An amount that does not parse stays 0 and is counted as invalid below.
            Decimal.TryParse(Convert.ToString(r(kolNominal)), nominal)

            If Not SupplierExists(kodeSupplier) Then
                skippedSupplierCount += 1
                ' i + 2 gives the row number as it appears in the file: one for the header row and
                ' one because i starts at zero.
                skippedSupplierList.Add("Baris " & (i + 2).ToString() & ": " & If(kodeSupplier = "", "<kosong>", kodeSupplier))
                Continue For
            End If

            If nominal <= 0 Then
                skippedNominalCount += 1
                Continue For
            End If

            If tanggalJt.Date < tanggalFaktur.Date Then
                skippedTanggalJtCount += 1
                Continue For
            End If

            Dim newRow As DataRow = dtHutangAwal.NewRow()
            ' Codes are not checked for duplicates here; RefreshDuplicateKodePiState below marks
            ' any clash with rows already in the grid. A generated code also counts the rows
            ' already added, so each new one gets the next number.
            newRow("kodepi") = If(kodePi = "", GenerateKodePiOtomatis(DateTimePicker1.Value), kodePi)
            newRow("tanggalfaktur") = tanggalFaktur
            newRow("tanggaljatuhtempo") = tanggalJt
            newRow("kodesupplier") = kodeSupplier
            newRow("namasupplier") = GetNamaSupplier(kodeSupplier)
            newRow("total") = nominal
            dtHutangAwal.Rows.Add(newRow)
            importedCount += 1
        Next

        ' Count, total and duplicate marks are recomputed once, after all rows are added.
        hitungsub()
        RefreshDuplicateKodePiState()

        Dim message As String = "Import selesai." & Environment.NewLine &
            "Berhasil: " & importedCount & Environment.NewLine &
            "Supplier tidak ditemukan: " & skippedSupplierCount & Environment.NewLine &
            "Nominal invalid: " & skippedNominalCount & Environment.NewLine &
            "Tanggal JT invalid: " & skippedTanggalJtCount

        If skippedSupplierList.Count > 0 Then
            message &= Environment.NewLine & Environment.NewLine & "Daftar supplier tidak ditemukan:" & Environment.NewLine & String.Join(Environment.NewLine, skippedSupplierList)
        End If

        XtraMessageBox.Show(message)
    End Sub

    ''' <summary>
    ''' The prefix is PI, the two-digit year and month, and the last two characters of the DIVISI
    ''' caption on Form1. That makes 8 characters, which GenerateKodePiOtomatis relies on when it
    ''' compares left(kodepi, 8).
    ''' </summary>
    Private Function GetPrefixKodePi(Optional tanggal As Nullable(Of Date) = Nothing) As String
        Dim waktu As Date = If(tanggal.HasValue, tanggal.Value, Now)
        Return "PI" & Format(waktu, "yyMM") & Strings.Right(My.Forms.Form1.DIVISI.Caption, 2)
    End Function

    ''' <summary>
    ''' The next number is one more than the largest six-digit suffix found for this prefix, looking
    ''' both in trpiheader and in rows already in the grid. Several rows generated before saving
    ''' therefore get 000042, 000043 and so on. If the query fails, the error is raised to the
    ''' caller.
    ''' </summary>
    Private Function GenerateKodePiOtomatis(Optional tanggal As Nullable(Of Date) = Nothing, Optional tx As MySqlTransaction = Nothing) As String
        Dim prefix As String = GetPrefixKodePi(tanggal)
        Dim maxUrutDb As Integer = 0
        Dim openedConn As Boolean = False
        Dim maxUrutGrid As Integer = 0
        Dim urut As Integer = 0

        Try
            ' Opens the shared connection only if it is not already open, and closes only what it
            ' opened, so a caller holding an open connection keeps it.
            If sqlConnection Is Nothing OrElse sqlConnection.State <> ConnectionState.Open Then
                bukaDB()
                openedConn = True
            End If

            Using cmd As New MySqlCommand("select ifnull(max(cast(right(kodepi, 6) as unsigned)), 0) from trpiheader where left(kodepi, 8)=@prefix", sqlConnection)
                ' Attaching tx runs the query inside the caller's transaction on the same
                ' connection.
                If tx IsNot Nothing Then cmd.Transaction = tx
                cmd.Parameters.AddWithValue("@prefix", prefix)
                Dim scalarValue As Object = cmd.ExecuteScalar()
                If scalarValue IsNot Nothing AndAlso Not IsDBNull(scalarValue) Then
                    maxUrutDb = Convert.ToInt32(scalarValue)
                End If
            End Using
        Catch ex As Exception
            Throw New Exception("Gagal membaca nomor urut kode hutang: " & ex.Message, ex)
        Finally
            If openedConn Then TutupDB()
        End Try

        ' Grid codes count only when they start with the prefix and are at least 14 characters
        ' long (the 8-character prefix plus six digits), and their last six characters must parse
        ' as a number.
        If dtHutangAwal IsNot Nothing Then
            For Each row As DataRow In dtHutangAwal.Rows
                If row.RowState = DataRowState.Deleted Then Continue For
                Dim kodePi As String = Convert.ToString(row("kodepi")).Trim()
                Dim urutText As String
                Dim parsedUrut As Integer
                If kodePi.StartsWith(prefix, StringComparison.OrdinalIgnoreCase) AndAlso kodePi.Length >= 14 Then
                    urutText = kodePi.Substring(kodePi.Length - 6)
                    If Integer.TryParse(urutText, parsedUrut) AndAlso parsedUrut > maxUrutGrid Then
                        maxUrutGrid = parsedUrut
                    End If
                End If
            Next
        End If

        ' A stored maximum of 41 with a grid row ending 000043 gives 000044, so a number held by
        ' an unsaved grid row is not issued again.
        urut = Math.Max(maxUrutDb, maxUrutGrid) + 1
        Return prefix & urut.ToString("000000")
    End Function

    ''' <summary>
    ''' Considers only the rows GetValidRows keeps, so the save is blocked only by duplicates among
    ''' rows that would be saved, while the hint and row colours use every row. Returns the first
    ''' duplicated code, or an empty string.
    ''' </summary>
    Private Function ValidateDuplicateKodePiInGrid() As String
        Dim dup = GetValidRows() _
            .GroupBy(Function(r) Convert.ToString(r("kodepi")).Trim().ToUpperInvariant()) _
            .Where(Function(g) g.Key <> "" AndAlso g.Count() > 1) _
            .Select(Function(g) g.Key) _
            .FirstOrDefault()

        Return If(dup, "")
    End Function

    ''' <summary>
    ''' Counts the visible data rows whose code matches after trimming and upper-casing, and returns
    ''' True at the second match; a blank code is never a duplicate.
    ''' </summary>
    Private Function IsDuplicateKodePi(kodePi As String, Optional rowHandle As Integer = Integer.MinValue) As Boolean
        Dim normalized As String = (If(kodePi, "")).Trim().ToUpperInvariant()
        If normalized = "" OrElse dtHutangAwal Is Nothing Then Return False

        Dim jumlah As Integer = 0
        For i As Integer = 0 To GridView1.DataRowCount - 1
            Dim currentRowHandle As Integer = GridView1.GetVisibleRowHandle(i)
            If currentRowHandle < 0 Then Continue For
            Dim currentValue As String = Convert.ToString(GridView1.GetRowCellValue(currentRowHandle, colKodeHutang)).Trim().ToUpperInvariant()
            If currentValue = normalized Then
                jumlah += 1
                If jumlah > 1 Then Return True
            End If
        Next

        If rowHandle >= 0 Then
            Dim currentRowValue As String = Convert.ToString(GridView1.GetRowCellValue(rowHandle, colKodeHutang)).Trim().ToUpperInvariant()
            If currentRowValue = normalized AndAlso jumlah > 1 Then
                Return True
            End If
        End If

        Return False
    End Function

    ''' <summary>
    ''' Rebuilds the hint label and calls RefreshData so the view repaints and RowStyle reapplies
    ''' the duplicate colours. The flag stops a call made during the refresh from starting another
    ''' pass.
    ''' </summary>
    Private Sub RefreshDuplicateKodePiState()
        If GridView1 Is Nothing OrElse isRefreshingDuplicateState Then Return
        isRefreshingDuplicateState = True
        Try
            Dim duplicateKodePi As New HashSet(Of String)(GetDuplicateKodePiList())

            For i As Integer = 0 To GridView1.RowCount - 1
                Dim currentRowHandle = GridView1.GetVisibleRowHandle(i)
                If currentRowHandle < 0 Then Continue For
                Dim currentKode As String = Convert.ToString(GridView1.GetRowCellValue(currentRowHandle, colKodeHutang)).Trim().ToUpperInvariant()
            Next

            ShowDuplicateHint()
            GridView1.RefreshData()
        Finally
            isRefreshingDuplicateState = False
        End Try
    End Sub

    ''' <summary>
    ''' Loads all suppliers into dtSupplier and binds it to the grid's supplier lookup, which stores
    ''' kodesupplier and shows namasupplier. On a query error the message is shown and the lookup is
    ''' still bound.
    ''' </summary>
    Public Sub isilookupsupplier()
        dtSupplier = New DataTable
        Try
            bukaDB()
            ds = New DataSet
            tabel = "select kodesupplier, namasupplier, alamat, telp from mssupplier order by namasupplier"

            Using da As New MySqlDataAdapter(tabel, sqlConnection)
                da.Fill(dtSupplier)
            End Using
        Catch ex As Exception
            XtraMessageBox.Show(ex.ToString())
        Finally
            TutupDB()
        End Try

        With RepositoryItemSearchLookUpEditSupplier
            .DataSource = dtSupplier
            .ValueMember = "kodesupplier"
            .DisplayMember = "namasupplier"
            .PopupView = RepositoryItemSearchLookUpEditSupplierView

            RepositoryItemSearchLookUpEditSupplierView.Columns.Clear()
            RepositoryItemSearchLookUpEditSupplierView.OptionsView.ShowAutoFilterRow = True
            RepositoryItemSearchLookUpEditSupplierView.Columns.AddVisible("kodesupplier", "Kode Supplier")
            RepositoryItemSearchLookUpEditSupplierView.Columns.AddVisible("namasupplier", "Nama Supplier")
            RepositoryItemSearchLookUpEditSupplierView.Columns.AddVisible("alamat", "Alamat")
        End With
    End Sub

    ''' <summary>
    ''' Lists the accounts whose name contains Hutang; the chosen one is saved as kodeakuntotal. The
    ''' first account is preselected, and if nothing is selected Button1 stops with a message.
    ''' </summary>
    Public Sub isi_lookuppiutang()
        Dim dt As New DataTable
        Try
            bukaDB()
            ds = New DataSet
            tabel = "Select kodeakun, namaakun from msakun where right(kodeakun, 2) <> '  ' and namaakun like '%Hutang%' order by kodeakun"

            Using da As New MySqlDataAdapter(tabel, sqlConnection)
                da.Fill(dt)
            End Using
        Catch ex As Exception
            XtraMessageBox.Show(ex.ToString())
        Finally
            TutupDB()
        End Try

        With LookUpAkunPiutang
            .Properties.DataSource = Nothing
            .Properties.DataSource = dt
            .Properties.ValueMember = "kodeakun"
            .Properties.DisplayMember = "namaakun"
            ' Typing in the editor searches namaakun, the second column.
            .Properties.AutoSearchColumnIndex = 1
            .Properties.BestFitMode = BestFitMode.BestFitResizePopup
            .Properties.BestFit()
        End With

        LookUpAkunPiutang.ItemIndex = 0
    End Sub

    ''' <summary>
    ''' Works like isi_lookuppiutang, for accounts whose name contains Modal; the chosen one is
    ''' saved as kodeakunbiaya.
    ''' </summary>
    Public Sub isi_lookupmodal()
        Dim dt As New DataTable
        Try
            bukaDB()
            ds = New DataSet
            tabel = "Select kodeakun, namaakun from msakun where right(kodeakun, 2) <> '  ' and namaakun like '%Modal%' order by kodeakun"

            Using da As New MySqlDataAdapter(tabel, sqlConnection)
                da.Fill(dt)
            End Using
        Catch ex As Exception
            XtraMessageBox.Show(ex.ToString())
        Finally
            TutupDB()
        End Try

        With LookUpAkunModal
            .Properties.DataSource = Nothing
            .Properties.DataSource = dt
            .Properties.ValueMember = "kodeakun"
            .Properties.DisplayMember = "namaakun"
            .Properties.AutoSearchColumnIndex = 1
            .Properties.BestFitMode = BestFitMode.BestFitResizePopup
            .Properties.BestFit()
        End With

        LookUpAkunModal.ItemIndex = 0
    End Sub

    ''' <summary>
    ''' Every other method reads these column names and datarecord fills them. The grid binds
    ''' directly to this table, so grid edits change its rows.
    ''' </summary>
    Private Sub InitGridTable()
        dtHutangAwal = New DataTable()
        dtHutangAwal.Columns.Add("kodepi", GetType(String))
        dtHutangAwal.Columns.Add("tanggalfaktur", GetType(Date))
        dtHutangAwal.Columns.Add("tanggaljatuhtempo", GetType(Date))
        dtHutangAwal.Columns.Add("kodesupplier", GetType(String))
        dtHutangAwal.Columns.Add("namasupplier", GetType(String))
        dtHutangAwal.Columns.Add("total", GetType(Decimal))

        GridControl1.DataSource = dtHutangAwal

        GridView1.OptionsBehavior.EditorShowMode = DevExpress.Utils.EditorShowMode.Click
        GridView1.OptionsCustomization.AllowSort = False
        GridView1.OptionsView.ShowIndicator = True
        GridView1.OptionsNavigation.EnterMoveNextColumn = True
    End Sub

    ''' <summary>
    ''' The supplier column stores the code while its lookup editor shows the name. Dates display as
    ''' day/month/year and amounts without decimals.
    ''' </summary>
    Private Sub ConfigureGridColumns()
        colSupplier.FieldName = "kodesupplier"

        colNominal.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        colNominal.DisplayFormat.FormatString = "n0"

        colTanggalFaktur.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        colTanggalFaktur.DisplayFormat.FormatString = "dd/MM/yyyy"

        colTanggalJT.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        colTanggalJT.DisplayFormat.FormatString = "dd/MM/yyyy"

        ' Codes are upper-cased as they are typed, matching the upper-case comparisons used
        ' elsewhere.
        RepositoryItemTextEditKode.CharacterCasing = CharacterCasing.Upper
        RepositoryItemButtonEditDelete.Buttons(0).Caption = ""
        RepositoryItemButtonEditDelete.Buttons(0).Kind = CType(2, ButtonPredefines)
    End Sub

    ''' <summary>
    ''' Returns an empty name for a blank or unknown code.
    ''' </summary>
    Private Function GetNamaSupplier(kodeSupplier As String) As String
        If dtSupplier Is Nothing OrElse String.IsNullOrWhiteSpace(kodeSupplier) Then Return ""
        Dim dr() As DataRow = dtSupplier.Select("kodesupplier='" & kodeSupplier.Replace("'", "''") & "'")
        If dr.Length = 0 Then Return ""
        Return Convert.ToString(dr(0)("namasupplier"))
    End Function

    ''' <summary>
    ''' A row counts as valid when it is live, has a code and a supplier, and has an amount above
    ''' zero. Rows that fail are not reported: they are left out of the item count, the total and
    ''' the save. A loaded row that falls out is then missing from saveRows, so Button1 lists its
    ''' stored code for deletion.
    ''' </summary>
    Private Function GetValidRows() As IEnumerable(Of DataRow)
        If dtHutangAwal Is Nothing Then Return Enumerable.Empty(Of DataRow)()

        Dim result As New List(Of DataRow)()
        For Each row As DataRow In dtHutangAwal.Rows
            If row Is Nothing OrElse row.RowState = DataRowState.Deleted OrElse row.RowState = DataRowState.Detached Then Continue For
            Try
                If String.IsNullOrWhiteSpace(Convert.ToString(row("kodepi"))) Then Continue For
                If String.IsNullOrWhiteSpace(Convert.ToString(row("kodesupplier"))) Then Continue For

                Dim nominal As Decimal = Convert.ToDecimal(If(IsDBNull(row("total")), 0D, row("total")))
                If nominal <= 0 Then Continue For

                result.Add(row)
            Catch ex As System.Data.RowNotInTableException
            End Try
        Next

        Return result
    End Function

    ''' <summary>
    ''' Suppliers and accounts load first; InitGridTable must run before datarecord, because
    ''' datarecord fills dtHutangAwal.
    ''' </summary>
    Private Sub FINPUTHUTANGAWAL_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        isilookupsupplier()
        isi_lookuppiutang()
        isi_lookupmodal()
        InitGridTable()
        ConfigureGridColumns()
        datarecord()
    End Sub

    ''' <summary>
    ''' Shows the number and sum of valid rows only. Amounts of 1,000,000, 0 and 250,000 give 2
    ''' items and a total of 1,250,000.
    ''' </summary>
    Public Sub hitungsub()
        If isUpdatingSummary Then Return
        isUpdatingSummary = True
        Try
            Dim validRows = GetValidRows().ToList()
            Dim totalNominal As Decimal = validRows.Sum(Function(r) Convert.ToDecimal(If(IsDBNull(r("total")), 0D, r("total"))))
            lblitem.Text = validRows.Count.ToString()
            lbltotal.Text = Format(totalNominal, "###,###.##")
        Finally
            isUpdatingSummary = False
        End Try
    End Sub

    ''' <summary>
    ''' Replaces the grid contents with the stored opening debts: only headers marked HUTANG AWAL
    ''' whose DLT is 0 or null. The amount comes from vwpiheader and is 0 when the view has no row.
    ''' A missing invoice date takes the picker date, and a missing due date takes the invoice date.
    ''' </summary>
    Public Sub datarecord()
        Try
            bukaDB()
            Dim dt As New DataTable
            Dim sql As String = "select h.kodepi, h.tanggalfaktur, h.tanggaljatuhtempo, h.kodesupplier, coalesce(s.namasupplier, '') as namasupplier, coalesce(v.total, 0) as total from trpiheader h left join mssupplier s on h.kodesupplier = s.kodesupplier left join vwpiheader v on h.kodepi = v.kodepi where coalesce(h.keterangan, '') = @keterangan and coalesce(h.DLT, '0') = '0'"

            Using da As New MySqlDataAdapter(sql, sqlConnection)
                da.SelectCommand.Parameters.AddWithValue("@keterangan", KETERANGAN_HUTANG_AWAL)
                da.Fill(dt)
            End Using

            ' Also clears pending edits and deletions, so reloading discards unsaved changes.
            dtHutangAwal.Rows.Clear()
            For Each r As DataRow In dt.Rows
                Dim newRow As DataRow = dtHutangAwal.NewRow()
                newRow("kodepi") = Convert.ToString(r("kodepi"))
                If Not IsDBNull(r("tanggalfaktur")) Then
                    newRow("tanggalfaktur") = Convert.ToDateTime(r("tanggalfaktur"))
                Else
                    newRow("tanggalfaktur") = DateTimePicker1.Value.Date
                End If
                If Not IsDBNull(r("tanggaljatuhtempo")) Then
                    newRow("tanggaljatuhtempo") = Convert.ToDateTime(r("tanggaljatuhtempo"))
                Else
                    newRow("tanggaljatuhtempo") = Convert.ToDateTime(newRow("tanggalfaktur"))
                End If
                newRow("kodesupplier") = Convert.ToString(r("kodesupplier"))
                newRow("namasupplier") = Convert.ToString(r("namasupplier"))
                newRow("total") = Convert.ToDecimal(If(IsDBNull(r("total")), 0D, r("total")))
                dtHutangAwal.Rows.Add(newRow)
            Next
            ' Loaded rows count as unchanged, so a deleted row or a changed code keeps its saved
            ' code for the save to remove.
            dtHutangAwal.AcceptChanges()
        Catch ex As Exception
            XtraMessageBox.Show(ex.ToString())
        Finally
            TutupDB()
        End Try

        ' Runs even after a load error, so the labels match whatever the table holds.
        hitungsub()
        RefreshDuplicateKodePiState()
    End Sub

    ''' <summary>
    ''' Checks the grid and starts the save. Blank codes and dates are filled before the duplicate
    ''' and due-date checks, so those checks see final values.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Commits the cell being edited to the DataTable; without this the loops below would miss
        ' its value.
        GridView1.CloseEditor()
        GridView1.UpdateCurrentRow()

        ' Blank codes are generated one row at a time, and each code is written before the next
        ' call, so GenerateKodePiOtomatis sees it and several blank rows get consecutive numbers.
        ' Blank invoice dates take the picker date, and blank due dates the invoice date.
        For Each r As DataRow In dtHutangAwal.Rows
            If r.RowState = DataRowState.Deleted Then Continue For
            If String.IsNullOrWhiteSpace(Convert.ToString(r("kodepi"))) Then
                r("kodepi") = GenerateKodePiOtomatis(DateTimePicker1.Value)
            End If
            If IsDBNull(r("tanggalfaktur")) OrElse Convert.ToDateTime(r("tanggalfaktur")) = Date.MinValue Then
                r("tanggalfaktur") = DateTimePicker1.Value.Date
            End If
            If IsDBNull(r("tanggaljatuhtempo")) OrElse Convert.ToDateTime(r("tanggaljatuhtempo")) = Date.MinValue Then
                r("tanggaljatuhtempo") = Convert.ToDateTime(r("tanggalfaktur"))
            End If
        Next

        ' A duplicate stops the save and focuses the first duplicated row in the code column.
        Dim dupKodePi As String = ValidateDuplicateKodePiInGrid()
        If dupKodePi <> "" Then
            Dim duplicateRowHandle As Integer = GetFirstDuplicateRowHandle()
            If duplicateRowHandle >= 0 Then
                GridView1.FocusedRowHandle = duplicateRowHandle
                GridView1.FocusedColumn = colKodeHutang
                GridView1.MakeRowVisible(duplicateRowHandle)
            End If
            XtraMessageBox.Show("Kode hutang duplikat di grid: " & dupKodePi)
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

        ' Only valid rows are saved; if none remain, there is nothing to write.
        Dim validRows As List(Of DataRow) = GetValidRows().ToList()
        If validRows.Count = 0 Then
            XtraMessageBox.Show("Data hutang awal masih kosong.")
            Exit Sub
        End If

        If LookUpAkunPiutang.EditValue Is Nothing OrElse String.IsNullOrWhiteSpace(Convert.ToString(LookUpAkunPiutang.EditValue)) Then
            XtraMessageBox.Show("Kode akun hutang wajib diisi.")
            Exit Sub
        End If

        If LookUpAkunModal.EditValue Is Nothing OrElse String.IsNullOrWhiteSpace(Convert.ToString(LookUpAkunModal.EditValue)) Then
            XtraMessageBox.Show("Kode akun modal wajib diisi.")
            Exit Sub
        End If

        ' A repeated click while the worker runs does nothing.
        If _bgSimpan.IsBusy Then Exit Sub

        ' Copies the values out of the DataRows, so the worker thread reads only this list.
        Dim saveRows As New List(Of HutangAwalSaveRow)()
        For Each r As DataRow In validRows
            saveRows.Add(New HutangAwalSaveRow With {
                .KodePi = Convert.ToString(r("kodepi")).Trim(),
                .KodeSupplier = Convert.ToString(r("kodesupplier")).Trim(),
                .Nominal = Convert.ToDecimal(If(IsDBNull(r("total")), 0D, r("total"))),
                .TanggalFaktur = Convert.ToDateTime(r("tanggalfaktur")),
                .TanggalJatuhTempo = Convert.ToDateTime(r("tanggaljatuhtempo"))
            })
        Next

        ' Loaded debts whose row was deleted or whose code was changed, and that no saved row
        ' writes again.
        Dim kodePiDihapus As New List(Of String)()
        ' Only Modified and Deleted rows carry an original version holding the loaded code; Added
        ' rows are skipped. A loaded row that was only edited to amount 0 is also missing from
        ' saveRows, so its stored code is deleted as well.
        For Each r As DataRow In dtHutangAwal.Rows
            If r.RowState = DataRowState.Deleted OrElse r.RowState = DataRowState.Modified Then
                Dim kodeLama As String = Convert.ToString(r("kodepi", DataRowVersion.Original)).Trim()
                If Not saveRows.Exists(Function(x) String.Equals(x.KodePi, kodeLama, StringComparison.OrdinalIgnoreCase)) Then kodePiDihapus.Add(kodeLama)
            End If
        Next

        SetSavingUiState(True, "Menyimpan 0 / " & saveRows.Count.ToString() & " ...")
        ' The modal account becomes KodeAkunBiaya and the hutang account KodeAkunTotal.
        ' TanggalCreated keeps the picker's time of day, while invoice dates were stored as dates
        ' only.
        _bgSimpan.RunWorkerAsync(New HutangAwalSaveRequest With {
            .Rows = saveRows,
            .TanggalCreated = DateTimePicker1.Value,
            .KodeAkunBiaya = Convert.ToString(LookUpAkunModal.EditValue),
            .KodeAkunTotal = Convert.ToString(LookUpAkunPiutang.EditValue),
            .KodePiDihapus = kodePiDihapus
        })
    End Sub

    ''' <summary>
    ''' Runs on a worker thread and touches no controls. It opens its own MySqlConnection from
    ''' Koneksi.konek instead of the shared sqlConnection, and every outcome, errors included, goes
    ''' back in e.Result.
    ''' </summary>
    Private Sub _bgSimpan_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles _bgSimpan.DoWork
        Dim request As HutangAwalSaveRequest = DirectCast(e.Argument, HutangAwalSaveRequest)
        Dim result As New HutangAwalSaveResult()
        Dim worker As System.ComponentModel.BackgroundWorker = DirectCast(sender, System.ComponentModel.BackgroundWorker)

        Try
            Using conn As New MySqlConnection(Koneksi.konek)
                conn.Open()

                Dim totalRows As Integer = request.Rows.Count
                Dim processed As Integer = 0

                For chunkStart As Integer = 0 To totalRows - 1 Step SAVE_CHUNK_SIZE
                    ' Cancellation is checked only before each chunk, so the chunk in progress
                    ' either commits or rolls back before the worker stops.
                    If worker.CancellationPending Then
                        result.IsCancelled = True
                        ' Setting e.Cancel makes RunWorkerCompleted see Cancelled.
                        e.Cancel = True
                        Exit For
                    End If

                    Dim chunkEndExclusive As Integer = Math.Min(chunkStart + SAVE_CHUNK_SIZE, totalRows)
                    ' Each chunk is its own transaction, and a failure rolls back only that chunk.
                    ' With 450 rows and a failure at row 250, rows 0 to 199 stay committed, rows
                    ' 200 to 249 are undone and SavedCount is 200.
                    Using tx As MySqlTransaction = conn.BeginTransaction()
                        Try
                            ' The first chunk also removes the opening debts the user deleted or
                            ' gave another code, so they go only if it commits.
                            If chunkStart = 0 Then
                                For Each kodeLama As String In request.KodePiDihapus
                                    ' The join removes the header and its detail lines together;
                                    ' the keterangan filter limits the delete to opening debts.
                                    Using cmdHapus As New MySqlCommand("delete h, d from trpiheader h left join trpidetail d on d.kodepi = h.kodepi where h.kodepi=@kodepi and coalesce(h.keterangan, '') = @keterangan", conn, tx)
                                        cmdHapus.Parameters.AddWithValue("@kodepi", kodeLama)
                                        cmdHapus.Parameters.AddWithValue("@keterangan", KETERANGAN_HUTANG_AWAL)
                                        cmdHapus.ExecuteNonQuery()
                                    End Using
                                Next
                            End If

                            For i As Integer = chunkStart To chunkEndExclusive - 1
                                Dim row As HutangAwalSaveRow = request.Rows(i)

                                ' These checks repeat the checks made in the UI; a bad row fails
                                ' its whole chunk with this message.
                                If row.KodePi = "" Then
                                    Throw New Exception("Kode hutang tidak boleh kosong.")
                                End If
                                If row.KodeSupplier = "" Then
                                    Throw New Exception("Supplier tidak boleh kosong.")
                                End If
                                If row.Nominal <= 0 Then
                                    Throw New Exception("Nominal hutang harus lebih besar dari nol.")
                                End If
                                If row.TanggalJatuhTempo.Date < row.TanggalFaktur.Date Then
                                    Throw New Exception("Tanggal JT tidak boleh lebih kecil dari Tanggal Faktur.")
                                End If

                                ' Each code is saved by delete-then-insert, detail before header.
                                ' Saving a code that datarecord loaded therefore replaces its
                                ' stored rows instead of adding a second copy. Only codes in the
                                ' request are touched; rows removed from the grid or recoded are
                                ' deleted above, in the first chunk.
                                Using cmdCekKode As New MySqlCommand("select count(*) from trpiheader where kodepi=@kodepi and coalesce(keterangan, '')<>@keterangan", conn, tx)
                                    cmdCekKode.Parameters.AddWithValue("@kodepi", row.KodePi)
                                    cmdCekKode.Parameters.AddWithValue("@keterangan", KETERANGAN_HUTANG_AWAL)
                                    ' The deletes below do not filter by keterangan, so this check
                                    ' stops a code that belongs to another purchase from being
                                    ' wiped and replaced.
                                    If Convert.ToInt64(cmdCekKode.ExecuteScalar()) > 0 Then
                                        Throw New Exception("Kode hutang " & row.KodePi & " sudah dipakai transaksi pembelian lain.")
                                    End If
                                End Using

                                Using cmdDeleteDetail As New MySqlCommand("delete from trpidetail where kodepi=@kodepi", conn, tx)
                                    cmdDeleteDetail.Parameters.AddWithValue("@kodepi", row.KodePi)
                                    cmdDeleteDetail.ExecuteNonQuery()
                                End Using

                                Using cmdDeleteHeader As New MySqlCommand("delete from trpiheader where kodepi=@kodepi", conn, tx)
                                    cmdDeleteHeader.Parameters.AddWithValue("@kodepi", row.KodePi)
                                    cmdDeleteHeader.ExecuteNonQuery()
                                End Using

                                ' Writes the header as a KREDIT purchase with zero biaya and an
                                ' empty tax account; tanggaledit is the time of this write, and
                                ' the due date is stored without a time.
                                Using cmdInsertHeader As New MySqlCommand("insert into trpiheader(kodepi, tanggalcreated, kodesupplier, status, biaya, tanggaledit, tanggalfaktur, tanggaljatuhtempo, kodeakunpajak, kodeakunbiaya, kodeakuntotal, keterangan) values(@kodepi, @tanggalcreated, @kodesupplier, 'KREDIT', 0, @tanggaledit, @tanggalfaktur, @tanggaljatuhtempo, '', @kodeakunbiaya, @kodeakuntotal, @keterangan)", conn, tx)
                                    cmdInsertHeader.Parameters.AddWithValue("@kodepi", row.KodePi)
                                    cmdInsertHeader.Parameters.AddWithValue("@tanggalcreated", request.TanggalCreated)
                                    cmdInsertHeader.Parameters.AddWithValue("@kodesupplier", row.KodeSupplier)
                                    cmdInsertHeader.Parameters.AddWithValue("@tanggaledit", Now)
                                    cmdInsertHeader.Parameters.AddWithValue("@tanggalfaktur", row.TanggalFaktur)
                                    cmdInsertHeader.Parameters.AddWithValue("@tanggaljatuhtempo", row.TanggalJatuhTempo.Date)
                                    cmdInsertHeader.Parameters.AddWithValue("@kodeakunbiaya", request.KodeAkunBiaya)
                                    cmdInsertHeader.Parameters.AddWithValue("@kodeakuntotal", request.KodeAkunTotal)
                                    cmdInsertHeader.Parameters.AddWithValue("@keterangan", KETERANGAN_HUTANG_AWAL)
                                    cmdInsertHeader.ExecuteNonQuery()
                                End Using

                                ' One detail line carries the amount: quantity 1 at the nominal
                                ' price, with the code also used as the ID.
                                Using cmdDetail As New MySqlCommand("insert into trpidetail(kodepi, kodebarang, qty, satuan, hargasatuan, diskon1, diskon2, diskon3, potongan, hargatotal, pajakdetail, konversi, ID, kodelokasi, sisastock, hbterakhir, hpp) values(@kodepi, '', 1, '', @hargasatuan, 0, 0, 0, 0, @hargatotal, 0, 1, @id, '', 0, @hbterakhir, @hpp)", conn, tx)
                                    cmdDetail.Parameters.AddWithValue("@kodepi", row.KodePi)
                                    cmdDetail.Parameters.AddWithValue("@hargasatuan", row.Nominal)
                                    cmdDetail.Parameters.AddWithValue("@hargatotal", row.Nominal)
                                    cmdDetail.Parameters.AddWithValue("@id", row.KodePi)
                                    cmdDetail.Parameters.AddWithValue("@hbterakhir", row.Nominal)
                                    cmdDetail.Parameters.AddWithValue("@hpp", row.Nominal)
                                    cmdDetail.ExecuteNonQuery()
                                End Using
                            Next

                            ' Progress is reported only after a commit, so the percent counts rows
                            ' actually saved; Math.Max keeps the division from being by zero.
                            tx.Commit()
                            processed = chunkEndExclusive
                            result.SavedCount = processed
                            Dim percent As Integer = CInt(processed / Math.Max(totalRows, 1) * 100)
                            worker.ReportProgress(percent, "Menyimpan " & processed.ToString() & " / " & totalRows.ToString() & " ...")
                        Catch innerEx As Exception
                            ' A failed rollback is ignored, so the original error is the one
                            ' reported.
                            Try
                                tx.Rollback()
                            Catch
                            End Try
                            result.ErrorMessage = innerEx.Message
                            Exit For
                        End Try
                    End Using
                Next
            End Using
        Catch ex As Exception
            ' Errors outside a chunk, such as failing to open the connection, also end up in
            ' ErrorMessage.
            result.ErrorMessage = ex.Message
        End Try

        e.Result = result
    End Sub

    ''' <summary>
    ''' Runs on the UI thread; shows the chunk status and switches the bar to percent.
    ''' </summary>
    Private Sub _bgSimpan_ProgressChanged(sender As Object, e As System.ComponentModel.ProgressChangedEventArgs) Handles _bgSimpan.ProgressChanged
        LabelControl1.Text = Convert.ToString(e.UserState)
        LabelControl1.Appearance.ForeColor = Color.DarkBlue
        ProgressBarControl1.Properties.PercentView = True
        ProgressBarControl1.Position = e.ProgressPercentage
        ProgressBarControl1.Text = Convert.ToString(e.UserState)
    End Sub

    ''' <summary>
    ''' SetSavingUiState runs first, so the form is usable again whatever the outcome.
    ''' </summary>
    Private Sub _bgSimpan_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles _bgSimpan.RunWorkerCompleted
        SetSavingUiState(False)

        ' e.Error is set only when an exception escapes DoWork; this path shows the message
        ' without reloading.
        If e.Error IsNot Nothing Then
            XtraMessageBox.Show("Gagal simpan: " & e.Error.Message)
            Return
        End If

        ' Checked before e.Result is read, because reading Result after a cancelled run throws.
        ' The reload shows which chunks were committed.
        If e.Cancelled Then
            XtraMessageBox.Show("Simpan dibatalkan. Data yang sudah ter-commit per chunk tetap tersimpan.")
            datarecord()
            Return
        End If

        Dim result As HutangAwalSaveResult = TryCast(e.Result, HutangAwalSaveResult)
        If result Is Nothing Then
            XtraMessageBox.Show("Gagal simpan: hasil proses tidak dikenali.")
            Return
        End If

        If e.Cancelled OrElse result.IsCancelled Then
            XtraMessageBox.Show("Simpan dibatalkan. Data yang sudah ter-commit per chunk tetap tersimpan.")
            datarecord()
            Return
        End If

        ' After an error the grid is reloaded from the database: rows from committed chunks appear
        ' as saved, and unsaved edits are discarded.
        If Not String.IsNullOrWhiteSpace(result.ErrorMessage) Then
            XtraMessageBox.Show("Gagal simpan: " & result.ErrorMessage)
            datarecord()
            Return
        End If

        ' On success the open debt list form is refreshed and this form closes.
        AccessControlHelper.RefreshOpenFormDataRecord(GetType(FLISTHUTANG))
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' CancelAsync only sets the pending flag and DoWork stops before the next chunk, which is why
    ''' the label says the active chunk will finish first.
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
    ''' Blocks closing while the worker runs; the hidden control box covers only the title bar, and
    ''' this handler covers every other way of closing.
    ''' </summary>
    Private Sub FINPUTHUTANGAWAL_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        If _bgSimpan IsNot Nothing AndAlso _bgSimpan.IsBusy Then
            XtraMessageBox.Show("Proses simpan sedang berjalan. Mohon tunggu sampai selesai.")
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Any exception from reading the file or from missing headers is shown here; rows added before
    ''' the error stay in the grid.
    ''' </summary>
    Private Sub ButtonImport_Click(sender As Object, e As EventArgs) Handles ButtonImport.Click
        Using ofd As New OpenFileDialog()
            ofd.Filter = "Import Files|*.xlsx;*.xls;*.csv|Excel Files|*.xlsx;*.xls|CSV Files|*.csv"
            ofd.Title = "Pilih File Import Hutang Awal"

            If ofd.ShowDialog() <> DialogResult.OK Then
                Return
            End If

            Try
                ImportExcelRows(ofd.FileName)
            Catch ex As Exception
                XtraMessageBox.Show("Import Excel gagal: " & ex.Message)
            End Try
        End Using
    End Sub

    Private Sub ButtonTemplate_Click(sender As Object, e As EventArgs) Handles ButtonTemplate.Click
        Using sfd As New SaveFileDialog()
            sfd.Filter = "CSV File|*.csv"
            sfd.Title = "Simpan Template Import Hutang Awal"
            sfd.FileName = "template_hutang_awal.csv"

            If sfd.ShowDialog() <> DialogResult.OK Then
                Return
            End If

            Try
                SaveTemplateFile(sfd.FileName)
                XtraMessageBox.Show("Template berhasil dibuat: " & sfd.FileName)
            Catch ex As Exception
                XtraMessageBox.Show("Gagal membuat template: " & ex.Message)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' New rows get a generated code and the picker date for both dates. With amount 0 and no
    ''' supplier the row stays coloured, first for the blank supplier, until it is filled in.
    ''' </summary>
    Private Sub GridView1_InitNewRow(sender As Object, e As InitNewRowEventArgs) Handles GridView1.InitNewRow
        GridView1.SetRowCellValue(e.RowHandle, colKodeHutang, GenerateKodePiOtomatis(DateTimePicker1.Value))
        GridView1.SetRowCellValue(e.RowHandle, colTanggalFaktur, DateTimePicker1.Value.Date)
        GridView1.SetRowCellValue(e.RowHandle, colTanggalJT, DateTimePicker1.Value.Date)
        GridView1.SetRowCellValue(e.RowHandle, colNominal, 0D)
    End Sub

    Private Sub GridView1_CellValueChanged(sender As Object, e As CellValueChangedEventArgs) Handles GridView1.CellValueChanged
        If e.RowHandle < 0 Then Exit Sub

        ' Keeps namasupplier in step with the chosen code; an unknown code gives an empty name.
        If e.Column Is colSupplier Then
            Dim kodeSupplier As String = Convert.ToString(GridView1.GetRowCellValue(e.RowHandle, colSupplier))
            GridView1.SetRowCellValue(e.RowHandle, "namasupplier", GetNamaSupplier(kodeSupplier))
        ElseIf e.Column Is colKodeHutang Then
            ' A cleared code is replaced with a generated one. Otherwise the value is written back
            ' only when trimming or upper-casing changed it, so a second pass finds nothing to
            ' change.
            Dim kodePi As String = Convert.ToString(GridView1.GetRowCellValue(e.RowHandle, colKodeHutang)).Trim().ToUpperInvariant()
            If kodePi = "" Then
                GridView1.SetRowCellValue(e.RowHandle, colKodeHutang, GenerateKodePiOtomatis(DateTimePicker1.Value))
            Else
                Dim existingValue As String = Convert.ToString(GridView1.GetRowCellValue(e.RowHandle, colKodeHutang))
                If kodePi <> existingValue Then
                    GridView1.SetRowCellValue(e.RowHandle, colKodeHutang, kodePi)
                End If
            End If
        ElseIf e.Column Is colTanggalFaktur Then
            ' A cleared invoice date falls back to the picker date, and a blank due date then
            ' takes the invoice date.
            Dim faktur As Object = GridView1.GetRowCellValue(e.RowHandle, colTanggalFaktur)
            If faktur Is Nothing OrElse faktur Is DBNull.Value Then
                GridView1.SetRowCellValue(e.RowHandle, colTanggalFaktur, DateTimePicker1.Value.Date)
                faktur = DateTimePicker1.Value.Date
            End If
            Dim tanggalJt As Object = GridView1.GetRowCellValue(e.RowHandle, colTanggalJT)
            If tanggalJt Is Nothing OrElse tanggalJt Is DBNull.Value Then
                GridView1.SetRowCellValue(e.RowHandle, colTanggalJT, Convert.ToDateTime(faktur))
            End If
        ElseIf e.Column Is colTanggalJT Then
            ' A cleared due date takes the invoice date.
            If GridView1.GetRowCellValue(e.RowHandle, colTanggalJT) Is Nothing OrElse GridView1.GetRowCellValue(e.RowHandle, colTanggalJT) Is DBNull.Value Then
                GridView1.SetRowCellValue(e.RowHandle, colTanggalJT, GridView1.GetRowCellValue(e.RowHandle, colTanggalFaktur))
            End If
        End If

        ' Every edit refreshes the totals and the duplicate marks.
        hitungsub()
        RefreshDuplicateKodePiState()
    End Sub

    ''' <summary>
    ''' Covers rows added or removed by any route, including AddNewRow and DeleteRow.
    ''' </summary>
    Private Sub GridView1_RowCountChanged(sender As Object, e As EventArgs) Handles GridView1.RowCountChanged
        hitungsub()
        RefreshDuplicateKodePiState()
    End Sub

    ''' <summary>
    ''' Deletes the focused row. A row loaded by datarecord becomes Deleted in the table, and its
    ''' code is removed from the database on save.
    ''' </summary>
    Private Sub RepositoryItemButtonEditDelete_ButtonClick(sender As Object, e As ButtonPressedEventArgs) Handles RepositoryItemButtonEditDelete.ButtonClick
        Dim rowHandle As Integer = GridView1.FocusedRowHandle
        If rowHandle >= 0 Then
            GridView1.DeleteRow(rowHandle)
            hitungsub()
            RefreshDuplicateKodePiState()
        End If
    End Sub

    ''' <summary>
    ''' PgDown appends a row through AddNewRow, which raises InitNewRow, and puts the cursor in the
    ''' code column; the key is swallowed so the grid does not page.
    ''' </summary>
    Private Sub GridControl1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridControl1.KeyDown
        If e.KeyCode = Keys.PageDown Then
            GridView1.AddNewRow()
            GridView1.FocusedColumn = colKodeHutang
            e.Handled = True
            e.SuppressKeyPress = True
        End If
    End Sub

    ''' <summary>
    ''' Only one colour applies per row, by priority: duplicate code, then blank supplier, then an
    ''' amount of zero or less, then a due date before the invoice date. HighPriority makes these
    ''' colours win over the view's other row appearances.
    ''' </summary>
    Private Sub GridView1_RowStyle(sender As Object, e As RowStyleEventArgs) Handles GridView1.RowStyle
        If e.RowHandle >= 0 Then
            Dim currentKodePi As String = Convert.ToString(GridView1.GetRowCellValue(e.RowHandle, colKodeHutang)).Trim()
            Dim isDup As Boolean = IsDuplicateKodePi(currentKodePi, e.RowHandle)
            Dim isSupplierKosongRow As Boolean = IsSupplierKosong(e.RowHandle)
            Dim isNominalInvalid As Boolean = IsNominalTidakValid(e.RowHandle)
            Dim isTanggalJtInvalid As Boolean = IsTanggalJtTidakValid(e.RowHandle)

            If isDup OrElse isSupplierKosongRow OrElse isNominalInvalid OrElse isTanggalJtInvalid Then
                If isDup Then
                    e.Appearance.BackColor = Color.MistyRose
                    e.Appearance.ForeColor = Color.DarkRed
                ElseIf isSupplierKosongRow Then
                    e.Appearance.BackColor = Color.LightYellow
                    e.Appearance.ForeColor = Color.DarkOrange
                ElseIf isNominalInvalid Then
                    e.Appearance.BackColor = Color.LemonChiffon
                    e.Appearance.ForeColor = Color.DarkGoldenrod
                ElseIf isTanggalJtInvalid Then
                    e.Appearance.BackColor = Color.LightPink
                    e.Appearance.ForeColor = Color.DarkRed
                End If
                e.HighPriority = True
            End If
        End If
    End Sub
End Class
