' Shows a progress bar and status label while a BackgroundWorker runs, and loads an import file
' into an untyped DataTable. EnsureProgressUi places both controls hidden in Panel5.
' SetBusyUiState then locks or unlocks the rest of the form around a job, and ReportWorkerStatus
' sends clamped progress and status text from the worker. Excel files are read from their first
' sheet through the ACE OLEDB provider. CSV files are read with TextFieldParser after guessing the
' delimiter from the header line.
Imports System.ComponentModel
Imports System.Data.OleDb
Imports System.IO
Imports Microsoft.VisualBasic.FileIO

Partial Public Class FEDITOPNAME
    Inherits DevExpress.XtraEditors.XtraForm

    Friend WithEvents GroupControlTitle As DevExpress.XtraEditors.GroupControl
    Friend WithEvents Label20 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblitem As DevExpress.XtraEditors.LabelControl
    Friend WithEvents Button2 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents Button1 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents Button3 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents Button4 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents ComboBox1 As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents Label6 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtketerangan As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents Label5 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LookUpEdit1 As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents Label10 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents dttanggal As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label21 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtkodepo As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Label9 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtnmbarang As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtqty As DevExpress.XtraEditors.TextEdit
    Friend WithEvents cbosatuan As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents txtharga As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txttotal As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lookuplokasi As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents ProgressBar1 As DevExpress.XtraEditors.ProgressBarControl
    Friend WithEvents lblstatus As DevExpress.XtraEditors.LabelControl
    Friend WithEvents Panel5 As DevExpress.XtraEditors.PanelControl
    Friend WithEvents Panel6 As DevExpress.XtraEditors.PanelControl
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents CLBarcode As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents CLNamaBarang As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents CLQty As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents CLSatuan As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents CLHargaSatuan As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents CLHargaTotal As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents CLHapus As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents CLLokasi As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents CLKodeAkunPersediaan As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents CLKonversi As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents CLID As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemButtonEdit3 As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents LabelControl5 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txttotalakhir As DevExpress.XtraEditors.TextEdit
    Friend WithEvents ButtonTemplate As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents ButtonImport As DevExpress.XtraEditors.SimpleButton

    ''' <summary>
    ''' Passed to BackgroundWorkerStatusHelper to build the default busy text when SetBusyUiState
    ''' gets no status text.
    ''' </summary>
    Private Const WorkerProcessName As String = "opname"

    ''' <summary>
    ''' The controls are added to Panel5 only when they have no parent, so repeated calls do not add
    ''' them twice. Their fixed positions and sizes are reapplied on every call, and both stay
    ''' hidden until SetBusyUiState(True).
    ''' </summary>
    Private Sub EnsureProgressUi()
        If ProgressBar1.Parent Is Nothing Then
            Panel5.Controls.Add(ProgressBar1)
        End If

        If lblstatus.Parent Is Nothing Then
            Panel5.Controls.Add(lblstatus)
        End If

        ProgressBar1.Location = New Point(746, 60)
        ProgressBar1.Size = New Size(620, 28)
        ProgressBar1.Properties.ShowTitle = True
        ProgressBar1.Properties.PercentView = True
        ProgressBar1.Visible = False

        lblstatus.Location = New Point(746, 96)
        lblstatus.Size = New Size(620, 25)
        lblstatus.Visible = False
    End Sub

    ''' <summary>
    ''' Every button, the title group and Panel6 are disabled while busy. Panel5 is forced enabled
    ''' because it holds the progress bar and label that must stay live. Hiding ControlBox removes
    ''' the title-bar close button during the job.
    ''' </summary>
    Private Sub SetBusyUiState(isBusy As Boolean, Optional statusText As String = Nothing)
        Button1.Enabled = Not isBusy
        Button2.Enabled = Not isBusy
        Button3.Enabled = Not isBusy
        Button4.Enabled = Not isBusy
        ButtonImport.Enabled = Not isBusy
        ButtonTemplate.Enabled = Not isBusy

        GroupControlTitle.Enabled = Not isBusy
        Panel6.Enabled = Not isBusy
        Panel5.Enabled = True
        ProgressBar1.Visible = isBusy
        lblstatus.Visible = isBusy
        Me.ControlBox = Not isBusy

        ' Both Position and EditValue are reset on every call, so each new job starts from 0 and
        ' an idle bar never keeps a stale value.
        ProgressBar1.Position = 0
        ProgressBar1.EditValue = 0
        ProgressBar1.Properties.ShowTitle = True

        If isBusy Then
            ' If() coalesces only Nothing: an empty string is kept as the status, while a missing
            ' argument falls back to the helper's text. While busy, PercentView is off so the
            ' bar's title shows this status text instead of a percentage.
            lblstatus.Text = If(statusText, BackgroundWorkerStatusHelper.BuildWorkerDefaultProgressText(WorkerProcessName))
            lblstatus.Appearance.ForeColor = Color.DarkBlue
            ProgressBar1.Properties.PercentView = False
            ProgressBar1.Text = lblstatus.Text
        Else
            lblstatus.Text = ""
            lblstatus.Appearance.ForeColor = Color.DimGray
            ProgressBar1.Properties.PercentView = True
            ProgressBar1.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Changes only the label's text and colour, not its visibility. After SetBusyUiState(False)
    ''' hides the label, this text is not seen until the label is shown again.
    ''' </summary>
    Private Sub ShowIdleStatus()
        lblstatus.Text = "Tambah baris opname dan gunakan import untuk data besar."
        lblstatus.Appearance.ForeColor = Color.DimGray
    End Sub

    ''' <summary>
    ''' Does nothing for a Nothing worker, and clamps progress to 0..100 before reporting. For
    ''' example, 130 is sent as 100 and -5 as 0. ReportProgress raises InvalidOperationException if
    ''' the worker's WorkerReportsProgress is False.
    ''' </summary>
    Private Sub ReportWorkerStatus(worker As BackgroundWorker, progress As Integer, statusText As String)
        If worker Is Nothing Then
            Return
        End If

        worker.ReportProgress(Math.Max(0, Math.Min(100, progress)), statusText)
    End Sub

    ''' <summary>
    ''' Only a ".xls" extension, compared case-insensitively, selects the Excel 8.0 driver. Every
    ''' other extension gets "Excel 12.0 Xml". HDR=YES treats the first row as column names, and
    ''' IMEX=1 reads mixed-type columns as text.
    ''' </summary>
    Private Function GetExcelConnectionString(filePath As String) As String
        Dim extension As String = Path.GetExtension(filePath).ToLowerInvariant()

        If extension = ".xls" Then
            Return "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & filePath & ";Extended Properties='Excel 8.0;HDR=YES;IMEX=1';"
        End If

        Return "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & filePath & ";Extended Properties='Excel 12.0 Xml;HDR=YES;IMEX=1';"
    End Function

    ''' <summary>
    ''' Opens the workbook, picks the first table the provider lists in its schema, and fills every
    ''' row of it into a new DataTable. If the provider lists no tables, an exception is thrown. The
    ''' connection is closed by Using even when Fill fails.
    ''' </summary>
    Private Function LoadExcelToTable(filePath As String) As DataTable
        Dim resultTable As New DataTable()

        Using connection As New OleDbConnection(GetExcelConnectionString(filePath))
            connection.Open()

            Dim schemaTable As DataTable = connection.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, Nothing)
            If schemaTable Is Nothing OrElse schemaTable.Rows.Count = 0 Then
                Throw New Exception("Sheet Excel tidak ditemukan.")
            End If

            ' The name comes straight from the provider's schema; the square brackets let names
            ' containing spaces or "$" work in the query.
            Dim sheetName As String = Convert.ToString(schemaTable.Rows(0)("TABLE_NAME"))

            Using adapter As New OleDbDataAdapter("SELECT * FROM [" & sheetName & "]", connection)
                adapter.Fill(resultTable)
            End Using
        End Using

        Return resultTable
    End Function

    ''' <summary>
    ''' The delimiter is guessed from the raw first line. It is ";" only when the line contains a
    ''' semicolon and no comma, so "Barcode;Qty" gives ";" while "Barcode,Qty;x" gives ",". Every
    ''' column is created without a type, so all values arrive as strings.
    ''' </summary>
    Private Function LoadCsvToTable(filePath As String) As DataTable
        Dim resultTable As New DataTable()
        Dim firstLine As String = File.ReadLines(filePath).FirstOrDefault()

        If String.IsNullOrWhiteSpace(firstLine) Then
            Throw New Exception("File CSV kosong.")
        End If

        Dim delimiter As String = If(firstLine.Contains(";") AndAlso Not firstLine.Contains(","), ";", ",")

        Using parser As New TextFieldParser(filePath, System.Text.Encoding.UTF8)
            parser.TextFieldType = FieldType.Delimited
            parser.SetDelimiters(delimiter)
            parser.HasFieldsEnclosedInQuotes = True
            parser.TrimWhiteSpace = True

            ' A second emptiness guard; the first-line check above uses File.ReadLines, while this
            ' one asks the parser itself.
            If parser.EndOfData Then
                Throw New Exception("File CSV kosong.")
            End If

            Dim headers As String() = parser.ReadFields()
            If headers Is Nothing OrElse headers.Length = 0 Then
                Throw New Exception("Header CSV tidak ditemukan.")
            End If

            ' A blank header becomes "Column" plus its 1-based position, so an empty third header
            ' gives "Column3". Repeated names get a rising suffix, so three "Qty" headers become
            ' Qty, Qty_1 and Qty_2.
            For i As Integer = 0 To headers.Length - 1
                Dim columnName As String = (headers(i) & "").Trim()
                If columnName = "" Then
                    columnName = "Column" & (i + 1).ToString()
                End If

                Dim finalColumnName As String = columnName
                Dim duplicateIndex As Integer = 1

                While resultTable.Columns.Contains(finalColumnName)
                    finalColumnName = columnName & "_" & duplicateIndex.ToString()
                    duplicateIndex += 1
                End While

                resultTable.Columns.Add(finalColumnName)
            Next

            ' Each row is fitted to the header width: a short row is padded with "", and fields
            ' beyond the last header are dropped. A Nothing field array is skipped instead of
            ' adding an empty row.
            While Not parser.EndOfData
                Dim fields As String() = parser.ReadFields()
                If fields Is Nothing Then
                    Continue While
                End If

                Dim row As DataRow = resultTable.NewRow()

                For i As Integer = 0 To resultTable.Columns.Count - 1
                    row(i) = If(i < fields.Length, fields(i), "")
                Next

                resultTable.Rows.Add(row)
            End While
        End Using

        Return resultTable
    End Function

End Class
