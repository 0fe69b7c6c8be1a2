' Edits one trkirimheader record and the trsiheader invoices attached to it through trkirimdetail.
' On load the form fills its pickers through the shared Koneksi connection, then either generates
' a new code or loads an existing header and its detail rows into itemTable, the DataTable behind
' GridView1. Fetching unshipped invoices and saving each run on their own BackgroundWorker. The UI
' thread copies the controls into a request object, the worker uses a private connection and
' reports progress through OperationProgressInfo, and the completed handler restores the UI.
' Callers pick the mode with PrepareNewData or LoadDataForEdit, and both set the shared
' Koneksi.jenisedit flag.
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Data
Imports DevExpress.Data
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports MySql.Data.MySqlClient

Public Class FPengirimanEdit2
    Inherits DevExpress.XtraEditors.XtraForm

    Public Property EmbeddedMode As Boolean = False

    ''' <summary>
    ''' The rows shown in GridView1. BindGrid replaces the whole table, so every load or fetch swaps
    ''' in a new one and drops the previous rows, including pending deletions.
    ''' </summary>
    Private itemTable As DataTable
    Private repoHapus As RepositoryItemButtonEdit
    ''' <summary>
    ''' Set at the end of Load, once the pickers and grid exist. PrepareNewData and LoadDataForEdit
    ''' check it: calls made before the form is shown only record the mode, and Load acts on it.
    ''' </summary>
    Private formReady As Boolean = False
    ''' <summary>
    ''' Code passed to LoadDataForEdit before Load ran. Load reads it while Koneksi.jenisedit is
    ''' still set, and PrepareNewData clears it.
    ''' </summary>
    Private pendingKodeEdit As String = ""

    ''' <summary>
    ''' Fetch and save use separate workers so each keeps its own completion handler. IsWorkerBusy
    ''' checks both, so only one of them runs at a time.
    ''' </summary>
    Private loadWorker As BackgroundWorker
    Private saveWorker As BackgroundWorker
    ''' <summary>
    ''' Created on demand by ShowOperationWait and disposed by CloseOperationWait, which also resets
    ''' it to Nothing.
    ''' </summary>
    Private operationWaitForm As TALDEDOR.WaitForm1

    ''' <summary>
    ''' Workers and the grid are prepared before the queries run. formReady is raised only after
    ''' every picker is filled, so a pending edit's stored driver and truck overwrite the defaults
    ''' that IsiSopir and IsiNomorTruk preselect.
    ''' </summary>
    Private Sub FPengirimanEdit2_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        EnsureLoadWorker()
        EnsureSaveWorker()

        DateEdit1.EditValue = Date.Today
        DateEdit2.EditValue = Date.Today
        DateEdit3.EditValue = Date.Today
        ConfigureGrid()
        InisialisasiGridKosong()

        IsiSopir()
        IsiNomorTruk()
        IsiPelangganLookup()
        IsiJalurSalesLookup()
        SetFilterEditorState()

        formReady = True

        ' Edit mode with a stored code loads that record. Otherwise a fresh code is generated,
        ' including when jenisedit is True but no code was given.
        If Koneksi.jenisedit AndAlso pendingKodeEdit <> "" Then
            MuatDataEdit(pendingKodeEdit)
        Else
            KodeOtomatis()
        End If
    End Sub

    ''' <summary>
    ''' Handlers are attached once and later calls do nothing, so both Load and the click handlers
    ''' can call it freely.
    ''' </summary>
    Private Sub EnsureLoadWorker()
        If loadWorker Is Nothing Then
            loadWorker = New BackgroundWorker()
            loadWorker.WorkerReportsProgress = True
            AddHandler loadWorker.DoWork, AddressOf LoadWorker_DoWork
            AddHandler loadWorker.ProgressChanged, AddressOf Worker_ProgressChanged
            AddHandler loadWorker.RunWorkerCompleted, AddressOf LoadWorker_RunWorkerCompleted
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as the load worker. Both workers share Worker_ProgressChanged, so one wait form
    ''' serves either operation.
    ''' </summary>
    Private Sub EnsureSaveWorker()
        If saveWorker Is Nothing Then
            saveWorker = New BackgroundWorker()
            saveWorker.WorkerReportsProgress = True
            AddHandler saveWorker.DoWork, AddressOf SaveWorker_DoWork
            AddHandler saveWorker.ProgressChanged, AddressOf Worker_ProgressChanged
            AddHandler saveWorker.RunWorkerCompleted, AddressOf SaveWorker_RunWorkerCompleted
        End If
    End Sub

    ''' <summary>
    ''' True while either worker runs. The entry points then return silently instead of queuing a
    ''' second run.
    ''' </summary>
    Private Function IsWorkerBusy() As Boolean
        Return (Not loadWorker Is Nothing AndAlso loadWorker.IsBusy) OrElse (Not saveWorker Is Nothing AndAlso saveWorker.IsBusy)
    End Function

    ''' <summary>
    ''' Disables all four buttons, both filter groups and the grid. While a worker holds its
    ''' snapshot of the form, the user cannot change filters, delete rows or start another run.
    ''' </summary>
    Private Sub SetBusyState(ByVal isBusy As Boolean)
        SimpleButton1.Enabled = Not isBusy
        SimpleButton2.Enabled = Not isBusy
        SimpleButton3.Enabled = Not isBusy
        SimpleButton4.Enabled = Not isBusy
        GroupControl1.Enabled = Not isBusy
        GroupControl2.Enabled = Not isBusy
        GridControl1.Enabled = Not isBusy
        Me.Cursor = If(isBusy, Cursors.WaitCursor, Cursors.Default)
    End Sub

    ''' <summary>
    ''' Reuses the existing wait form and recreates it only after CloseOperationWait has disposed
    ''' it. DoEvents lets it paint before the caller starts the worker. Any failure while showing it
    ''' is swallowed, so the operation itself still goes ahead.
    ''' </summary>
    Private Sub ShowOperationWait(ByVal caption As String, ByVal description As String)
        Try
            If operationWaitForm Is Nothing OrElse operationWaitForm.IsDisposed Then
                operationWaitForm = New WaitForm1()
            End If

            operationWaitForm.SetCaption(caption)
            operationWaitForm.SetDescription(description)

            If Not operationWaitForm.Visible Then
                operationWaitForm.StartPosition = FormStartPosition.CenterScreen
                operationWaitForm.Show(Me)
            End If

            operationWaitForm.BringToFront()
            operationWaitForm.Refresh()
            Application.DoEvents()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Finally always clears the field, so the next ShowOperationWait builds a new form even if
    ''' closing threw.
    ''' </summary>
    Private Sub CloseOperationWait()
        Try
            If Not operationWaitForm Is Nothing AndAlso Not operationWaitForm.IsDisposed Then
                operationWaitForm.Close()
                operationWaitForm.Dispose()
            End If
        Catch
        Finally
            operationWaitForm = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Clamps percent to 0..100, so 120 becomes 100 and -5 becomes 0. When bw is Nothing nothing is
    ''' reported, so the same loader can run with or without a worker.
    ''' </summary>
    Private Sub ReportOperationProgress(ByVal bw As BackgroundWorker, ByVal caption As String, ByVal percent As Integer, ByVal description As String)
        If Not bw Is Nothing AndAlso bw.WorkerReportsProgress Then
            bw.ReportProgress(Math.Max(0, Math.Min(100, percent)), New OperationProgressInfo() With {
                .Caption = caption,
                .Description = description
            })
        End If
    End Sub

    ''' <summary>
    ''' BackgroundWorker raises ProgressChanged on the UI thread, so this handler may touch the wait
    ''' form. Without an OperationProgressInfo payload it falls back to a generic caption.
    ''' </summary>
    Private Sub Worker_ProgressChanged(ByVal sender As Object, ByVal e As ProgressChangedEventArgs)
        Dim info As OperationProgressInfo = TryCast(e.UserState, OperationProgressInfo)

        If info Is Nothing Then
            ShowOperationWait("MOHON MENUNGGU", "Sedang memproses data...")
            Return
        End If

        ShowOperationWait(info.Caption, info.Description)
    End Sub

    ''' <summary>
    ''' Switches the form to new-record mode. Before Load only the flags change and Load generates
    ''' the code. After Load it resets every header field, the filters and the grid, then generates
    ''' a new code. The date filter is left on and the customer and route filters off.
    ''' </summary>
    Public Sub PrepareNewData()
        Koneksi.jenisedit = False
        pendingKodeEdit = ""

        If formReady Then
            TextEdit1.Text = ""
            ComboBoxEdit1.EditValue = Nothing
            ComboBoxEdit2.EditValue = Nothing
            MemoEdit1.Text = ""
            DateEdit1.EditValue = Date.Today
            DateEdit2.EditValue = Date.Today
            DateEdit3.EditValue = Date.Today

            CheckEdit1.Checked = True
            CheckEdit2.Checked = False
            CheckEdit3.Checked = False

            ClearLookupSelection(SearchLookUpEdit1, "Pilih Pelanggan")
            ClearLookupSelection(SearchLookUpEdit2, "Pilih Jalur Sales")

            InisialisasiGridKosong()
            SetFilterEditorState()
            KodeOtomatis()
        End If
    End Sub

    ''' <summary>
    ''' Marks edit mode and remembers the code. If the form has already loaded, the record is read
    ''' at once; otherwise Load reads it.
    ''' </summary>
    Public Sub LoadDataForEdit(kodeKirim As String)
        Koneksi.jenisedit = True
        pendingKodeEdit = kodeKirim
        If formReady Then
            MuatDataEdit(kodeKirim)
        End If
    End Sub

    ''' <summary>
    ''' A blank code is ignored. The header is read before the detail, each in its own open/close
    ''' cycle. A header failure only shows a message, so the detail still loads.
    ''' </summary>
    Private Sub MuatDataEdit(kodeKirim As String)
        If String.IsNullOrWhiteSpace(kodeKirim) Then
            Exit Sub
        End If

        LoadHeaderPengiriman(kodeKirim)
        LoadDetailPengiriman(kodeKirim)
    End Sub

    ''' <summary>
    ''' Switches the popup grid to checkbox multi-selection. The filters later read the checked rows
    ''' of the view, not the editor's EditValue, so several customers or routes can be chosen at
    ''' once.
    ''' </summary>
    Private Sub ConfigureLookupView(editor As SearchLookUpEdit)
        editor.Properties.NullText = ""
        editor.Properties.PopupFilterMode = PopupFilterMode.StartsWith
        editor.Properties.TextEditStyle = TextEditStyles.Standard

        Dim view As GridView = editor.Properties.View
        If view IsNot Nothing Then
            view.OptionsSelection.MultiSelect = True
            view.OptionsSelection.MultiSelectMode = GridMultiSelectMode.CheckBoxRowSelect
            view.OptionsSelection.EnableAppearanceFocusedCell = False
            view.FocusRectStyle = DrawFocusRectStyle.RowFocus
            view.OptionsView.ColumnAutoWidth = False
            view.OptionsView.ShowAutoFilterRow = True
            view.OptionsView.ShowGroupPanel = False
        End If
    End Sub

    ''' <summary>
    ''' Sizes the popup to fit its columns: the best-fit widths of the visible columns are summed
    ''' and a fixed 90 is added. For example, widths 120 and 200 give 410, so an editor 300 wide
    ''' gets a 410 popup and one 500 wide keeps 500. The popup height is not changed.
    ''' </summary>
    Private Sub ApplyLookupAutoWidth(editor As SearchLookUpEdit)
        Dim view As GridView = editor.Properties.View
        If view Is Nothing Then
            Exit Sub
        End If

        view.BestFitColumns()

        Dim totalWidth As Integer = 0
        For Each col As GridColumn In view.VisibleColumns
            totalWidth += col.Width
        Next

        totalWidth += 90
        editor.Properties.PopupFormSize = New Size(Math.Max(editor.Width, totalWidth), editor.Properties.PopupFormSize.Height)
    End Sub

    ''' <summary>
    ''' Collects the distinct, trimmed, non-empty values of one column from the checked rows.
    ''' Negative row handles and null values are skipped. For example, checked rows holding " A ",
    ''' "A" and "" yield just one entry, "A".
    ''' </summary>
    Private Function GetSelectedFieldValues(editor As SearchLookUpEdit, fieldName As String) As List(Of String)
        Dim result As New List(Of String)()
        Dim view As GridView = editor.Properties.View
        If view Is Nothing Then
            Return result
        End If

        Dim selectedRows As Integer() = view.GetSelectedRows()
        For Each rowHandle As Integer In selectedRows
            If rowHandle >= 0 Then
                Dim value = view.GetRowCellValue(rowHandle, fieldName)
                If value IsNot Nothing AndAlso Not IsDBNull(value) Then
                    Dim valueText = value.ToString().Trim()
                    If valueText <> "" AndAlso Not result.Contains(valueText) Then
                        result.Add(valueText)
                    End If
                End If
            End If
        Next

        Return result
    End Function

    ''' <summary>
    ''' Builds the text shown while the editor has no value. No checked rows give emptyText, one
    ''' gives "✓ " plus that value, and three give "✓ 3 dipilih".
    ''' </summary>
    Private Function GetSelectedValueMarker(editor As SearchLookUpEdit, fieldName As String, emptyText As String) As String
        Dim selected As List(Of String) = GetSelectedFieldValues(editor, fieldName)
        If selected.Count = 0 Then
            Return emptyText
        End If

        If selected.Count = 1 Then
            Return "✓ " & selected(0)
        End If

        Return "✓ " & selected.Count.ToString() & " dipilih"
    End Function

    ''' <summary>
    ''' The marker goes into NullText because checking rows does not set EditValue, so NullText is
    ''' what the closed editor shows. The tooltip repeats it.
    ''' </summary>
    Private Sub RefreshLookupMarker(editor As SearchLookUpEdit, markerText As String)
        editor.Properties.NullText = markerText
        editor.ToolTip = markerText
        editor.Refresh()
    End Sub

    ''' <summary>
    ''' Clears both the checked rows and the value, then restores the placeholder text.
    ''' </summary>
    Private Sub ClearLookupSelection(editor As SearchLookUpEdit, emptyText As String)
        Dim view As GridView = editor.Properties.View
        If Not view Is Nothing Then
            view.ClearSelection()
        End If
        editor.EditValue = Nothing
        RefreshLookupMarker(editor, emptyText)
    End Sub

    ''' <summary>
    ''' Generates the next code for the current month. The prefix is "KR", then the two-digit year,
    ''' the two-digit month and the last two characters of Form1.KODE.Caption, eight characters in
    ''' all, matched by left(kodekirim, 8).
    ''' </summary>
    Private Sub KodeOtomatis()
        ' The shared reader must be closed before the shared command runs again on the same
        ' connection.
        If Not Koneksi.sqlReader Is Nothing AndAlso Not Koneksi.sqlReader.IsClosed Then
            Koneksi.sqlReader.Close()
        End If

        Dim bln As String
        Dim thn As String

        bln = Format(Now, "MM")
        thn = Format(Now, "yy")

        Call Koneksi.bukaDB()

        Koneksi.sqlCommand.Connection = Koneksi.sqlConnection
        Koneksi.sqlCommand.CommandType = CommandType.Text
        Koneksi.sqlCommand.CommandText = "Select * from trkirimheader where left(kodekirim, 8)= @prefix order by right(kodekirim, 6) asc"
        Koneksi.sqlCommand.Parameters.Clear()
        Koneksi.sqlCommand.Parameters.AddWithValue("@prefix", "KR" & thn & bln & Microsoft.VisualBasic.Right(Form1.KODE.Caption, 2))

        Koneksi.sqlReader = Koneksi.sqlCommand.ExecuteReader

        ' Rows come sorted by their last six characters, so after the loop TextEdit1 holds the
        ' highest code. Its six-digit counter is then incremented and left-padded back to six
        ' digits.
        If Koneksi.sqlReader.HasRows = True Then
            Do While Koneksi.sqlReader.Read
                TextEdit1.Text = Koneksi.sqlReader.Item("kodekirim")
            Loop

            ' TextEdit1 briefly holds only the incremented number, and the branches below rebuild
            ' the full code from it. Example: a last code of the prefix plus 000041 gives Val 41,
            ' plus one is 42, which has length 2 and gets "0000", so the result is the prefix plus
            ' 000042.
            TextEdit1.Text = Val(Microsoft.VisualBasic.Right(TextEdit1.Text, 6)) + 1

            If Len(TextEdit1.Text) = 1 Then
                TextEdit1.Text = "KR" & thn & bln & Microsoft.VisualBasic.Right(Form1.KODE.Caption, 2) & "00000" & TextEdit1.Text & ""
            ElseIf Len(TextEdit1.Text) = 2 Then
                TextEdit1.Text = "KR" & thn & bln & Microsoft.VisualBasic.Right(Form1.KODE.Caption, 2) & "0000" & TextEdit1.Text & ""
            ElseIf Len(TextEdit1.Text) = 3 Then
                TextEdit1.Text = "KR" & thn & bln & Microsoft.VisualBasic.Right(Form1.KODE.Caption, 2) & "000" & TextEdit1.Text & ""
            ElseIf Len(TextEdit1.Text) = 4 Then
                TextEdit1.Text = "KR" & thn & bln & Microsoft.VisualBasic.Right(Form1.KODE.Caption, 2) & "00" & TextEdit1.Text & ""
            ElseIf Len(TextEdit1.Text) = 5 Then
                TextEdit1.Text = "KR" & thn & bln & Microsoft.VisualBasic.Right(Form1.KODE.Caption, 2) & "0" & TextEdit1.Text & ""
            ElseIf Len(TextEdit1.Text) = 6 Then
                TextEdit1.Text = "KR" & thn & bln & Microsoft.VisualBasic.Right(Form1.KODE.Caption, 2) & TextEdit1.Text & ""
            End If
        Else
            ' No code exists yet for this prefix, so the counter starts at 000001.
            TextEdit1.Text = "KR" + thn & bln & Microsoft.VisualBasic.Right(Form1.KODE.Caption, 2) + "000001"
        End If

        If Not Koneksi.sqlReader Is Nothing AndAlso Not Koneksi.sqlReader.IsClosed Then
            Koneksi.sqlReader.Close()
        End If
        ' Koneksi.sqlCommand is shared and reused by other methods, so its parameters are cleared
        ' here.
        Koneksi.sqlCommand.Parameters.Clear()

        Try
            Call Koneksi.TutupDB()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Fills the driver list from values already used in earlier headers and preselects the first
    ''' one. An edit load later overwrites the text with the stored driver.
    ''' </summary>
    Private Sub IsiSopir()
        If Not Koneksi.sqlReader Is Nothing AndAlso Not Koneksi.sqlReader.IsClosed Then
            Koneksi.sqlReader.Close()
        End If

        Call Koneksi.bukaDB()

        Koneksi.sqlCommand.Connection = Koneksi.sqlConnection
        Koneksi.sqlCommand.CommandType = CommandType.Text
        Koneksi.sqlCommand.CommandText = "select distinct(sopir) as sopir from trkirimheader"

        Koneksi.sqlReader = Koneksi.sqlCommand.ExecuteReader

        ComboBoxEdit1.Properties.Items.Clear()
        If Koneksi.sqlReader.HasRows Then
            Do While Koneksi.sqlReader.Read
                ComboBoxEdit1.Properties.Items.Add(Koneksi.sqlReader.Item("sopir"))
            Loop
        End If

        If Not Koneksi.sqlReader Is Nothing AndAlso Not Koneksi.sqlReader.IsClosed Then
            Koneksi.sqlReader.Close()
        End If

        If ComboBoxEdit1.Properties.Items.Count > 0 Then
            ComboBoxEdit1.SelectedIndex = 0
        End If

        Try
            Call Koneksi.TutupDB()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Does for truck numbers in ComboBoxEdit2 what IsiSopir does for drivers.
    ''' </summary>
    Private Sub IsiNomorTruk()
        If Not Koneksi.sqlReader Is Nothing AndAlso Not Koneksi.sqlReader.IsClosed Then
            Koneksi.sqlReader.Close()
        End If

        Call Koneksi.bukaDB()

        Koneksi.sqlCommand.Connection = Koneksi.sqlConnection
        Koneksi.sqlCommand.CommandType = CommandType.Text
        Koneksi.sqlCommand.CommandText = "select distinct(notruk) as notruk from trkirimheader"

        Koneksi.sqlReader = Koneksi.sqlCommand.ExecuteReader

        ComboBoxEdit2.Properties.Items.Clear()
        If Koneksi.sqlReader.HasRows Then
            Do While Koneksi.sqlReader.Read
                ComboBoxEdit2.Properties.Items.Add(Koneksi.sqlReader.Item("notruk"))
            Loop
        End If

        If Not Koneksi.sqlReader Is Nothing AndAlso Not Koneksi.sqlReader.IsClosed Then
            Koneksi.sqlReader.Close()
        End If

        If ComboBoxEdit2.Properties.Items.Count > 0 Then
            ComboBoxEdit2.SelectedIndex = 0
        End If

        Try
            Call Koneksi.TutupDB()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Loads customers that are not deleted, treating a null dlt as not deleted. Column 0
    ''' (kodepelanggan) becomes the ValueMember and column 1 the display text. On a query error the
    ''' message is shown and the editor stays unbound; Finally still calls TutupDB.
    ''' </summary>
    Private Sub IsiPelangganLookup()
        Dim dt As New DataTable()

        Try
            Call Koneksi.bukaDB()
            Using da As New MySqlDataAdapter("select kodepelanggan, namapelanggan from mspelanggan where ifnull(dlt,0)=0 order by namapelanggan", Koneksi.sqlConnection)
                da.Fill(dt)
            End Using
        Catch ex As Exception
            XtraMessageBox.Show(Me, ex.ToString(), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        Finally
            Call Koneksi.TutupDB()
        End Try

        With SearchLookUpEdit1
            .Properties.DataSource = Nothing
            .Properties.DataSource = dt
            .Properties.ValueMember = dt.Columns(0).ColumnName
            .Properties.DisplayMember = dt.Columns(1).ColumnName
        End With

        ConfigureLookupView(SearchLookUpEdit1)
        ' PopulateViewColumns builds the view's columns from the newly assigned table, so it must
        ' follow the DataSource assignment.
        SearchLookUpEdit1.Properties.PopulateViewColumns()
        SearchLookUpEdit1.Properties.View.BestFitColumns()
        RefreshLookupMarker(SearchLookUpEdit1, "Pilih Pelanggan")
    End Sub

    ''' <summary>
    ''' Same load for routes from msjalur. Here only rows whose dlt equals '0' are included, so
    ''' unlike the customer query a null dlt is left out.
    ''' </summary>
    Private Sub IsiJalurSalesLookup()
        Dim dt As New DataTable()

        Try
            Call Koneksi.bukaDB()
            Using da As New MySqlDataAdapter("select kodejalur, namajalur from msjalur where dlt = '0' order by namajalur", Koneksi.sqlConnection)
                da.Fill(dt)
            End Using
        Catch ex As Exception
            XtraMessageBox.Show(Me, ex.ToString(), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        Finally
            Call Koneksi.TutupDB()
        End Try

        With SearchLookUpEdit2
            .Properties.DataSource = Nothing
            .Properties.DataSource = dt
            .Properties.ValueMember = dt.Columns(0).ColumnName
            .Properties.DisplayMember = dt.Columns(1).ColumnName
        End With

        ConfigureLookupView(SearchLookUpEdit2)
        SearchLookUpEdit2.Properties.PopulateViewColumns()
        SearchLookUpEdit2.Properties.View.BestFitColumns()
        RefreshLookupMarker(SearchLookUpEdit2, "Pilih Jalur Sales")
    End Sub

    ''' <summary>
    ''' The grid stays editable only so the delete-button column can be clicked, and BindGrid makes
    ''' every other column read-only. The button repository item is built once, so repeated calls
    ''' never attach a second ButtonClick handler.
    ''' </summary>
    Private Sub ConfigureGrid()
        GridView1.OptionsView.ShowGroupPanel = False
        GridView1.OptionsView.ShowAutoFilterRow = True
        GridView1.OptionsBehavior.Editable = True
        GridView1.OptionsSelection.EnableAppearanceFocusedCell = False

        If repoHapus Is Nothing Then
            repoHapus = New RepositoryItemButtonEdit()
            repoHapus.AutoHeight = False
            repoHapus.TextEditStyle = TextEditStyles.DisableTextEditor
            repoHapus.Buttons.Clear()
            repoHapus.Buttons.Add(New EditorButton(ButtonPredefines.Delete))
            AddHandler repoHapus.ButtonClick, AddressOf RepoHapus_ButtonClick
            GridControl1.RepositoryItems.Add(repoHapus)
        End If
    End Sub

    ''' <summary>
    ''' Starts with an empty table of the fixed schema and binds it, which also sets the total to
    ''' zero.
    ''' </summary>
    Private Sub InisialisasiGridKosong()
        itemTable = BuildGridTable()
        BindGrid(itemTable)
    End Sub

    ''' <summary>
    ''' One schema shared by the empty grid, the edit load and the invoice fetch. The queries alias
    ''' their columns to these names so Fill maps into these typed columns. "hapus" holds no data
    ''' and only hosts the delete button.
    ''' </summary>
    Private Function BuildGridTable() As DataTable
        Dim dt As New DataTable()
        dt.Columns.Add("hapus", GetType(String))
        dt.Columns.Add("kodesi", GetType(String))
        dt.Columns.Add("tanggalfaktur", GetType(Date))
        dt.Columns.Add("namapelanggan", GetType(String))
        dt.Columns.Add("alamat", GetType(String))
        dt.Columns.Add("namasales", GetType(String))
        dt.Columns.Add("namajalur", GetType(String))
        dt.Columns.Add("total", GetType(Decimal))
        Return dt
    End Function

    ''' <summary>
    ''' A null input, such as a worker result that was not a DataTable, binds an empty table
    ''' instead. Columns are regenerated on every bind, so formatting and edit flags are reapplied
    ''' here each time.
    ''' </summary>
    Private Sub BindGrid(dt As DataTable)
        If dt Is Nothing Then
            dt = BuildGridTable()
        End If

        itemTable = dt
        GridControl1.DataSource = itemTable
        GridView1.PopulateColumns()

        Koneksi.ApplyGridHeaderCaps(GridView1)

        If GridView1.Columns.ColumnByFieldName("hapus") IsNot Nothing Then
            With GridView1.Columns("hapus")
                .Caption = "Hapus"
                .ColumnEdit = repoHapus
                .VisibleIndex = 0
                .Width = 55
                .OptionsColumn.AllowEdit = True
                .OptionsColumn.ReadOnly = False
                .OptionsColumn.AllowFocus = True
                .ShowButtonMode = ShowButtonModeEnum.ShowAlways
            End With
        End If

        If GridView1.Columns.ColumnByFieldName("tanggalfaktur") IsNot Nothing Then
            GridView1.Columns("tanggalfaktur").DisplayFormat.FormatType = FormatType.DateTime
            GridView1.Columns("tanggalfaktur").DisplayFormat.FormatString = "dd-MM-yyyy"
        End If

        If GridView1.Columns.ColumnByFieldName("kodesi") IsNot Nothing Then
            With GridView1.Columns("kodesi")
                .MinWidth = 130
                .Width = 130
            End With
        End If

        If GridView1.Columns.ColumnByFieldName("total") IsNot Nothing Then
            With GridView1.Columns("total")
                .DisplayFormat.FormatType = FormatType.Numeric
                .DisplayFormat.FormatString = "N0"
                .MinWidth = 120
                .Width = 120
            End With
        End If

        ' Only the delete column accepts edits.
        For i As Integer = 0 To GridView1.Columns.Count - 1
            If GridView1.Columns(i).FieldName <> "hapus" Then
                GridView1.Columns(i).OptionsColumn.AllowEdit = False
                GridView1.Columns(i).OptionsColumn.ReadOnly = True
            End If
        Next

        ' Best-fit can shrink kodesi and total below their minimums, so their widths are raised
        ' back to 130 and 120 afterwards.
        GridView1.BestFitColumns()

        If GridView1.Columns.ColumnByFieldName("kodesi") IsNot Nothing Then
            GridView1.Columns("kodesi").Width = Math.Max(GridView1.Columns("kodesi").Width, 130)
        End If

        If GridView1.Columns.ColumnByFieldName("total") IsNot Nothing Then
            GridView1.Columns("total").Width = Math.Max(GridView1.Columns("total").Width, 120)
        End If

        ' Recalculated on every bind because the table has just been replaced.
        HitungTotalAkhir()
    End Sub

    ''' <summary>
    ''' A negative focused handle means no data row is focused, for example when the auto-filter row
    ''' has focus, so nothing is deleted. The row leaves itemTable only; the database changes when
    ''' the form is saved.
    ''' </summary>
    Private Sub RepoHapus_ButtonClick(sender As Object, e As ButtonPressedEventArgs)
        If GridView1.FocusedRowHandle < 0 Then
            Exit Sub
        End If

        If XtraMessageBox.Show(Me, "Hapus item pengiriman ini?", Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            GridView1.DeleteRow(GridView1.FocusedRowHandle)
            HitungTotalAkhir()
        End If
    End Sub

    ''' <summary>
    ''' Sums total over rows not marked Deleted and skips null totals. After DeleteRow, rows filled
    ''' from the database stay in Rows with state Deleted, and reading their values would throw, so
    ''' the RowState check is required. Example: rows of 1,000 and 2,500 with the second deleted
    ''' give 1,000.
    ''' </summary>
    Private Sub HitungTotalAkhir()
        Dim total As Decimal = 0D
        If itemTable IsNot Nothing Then
            For Each row As DataRow In itemTable.Rows
                If row.RowState <> DataRowState.Deleted Then
                    If row("total") IsNot DBNull.Value Then
                        total += Convert.ToDecimal(row("total"))
                    End If
                End If
            Next
        End If

        txttotalakhir.EditValue = total
    End Sub

    ''' <summary>
    ''' Each checkbox enables its own filter editors. BuildLoadFakturRequest reads the checkboxes,
    ''' not whether the editors are enabled.
    ''' </summary>
    Private Sub SetFilterEditorState()
        DateEdit2.Enabled = CheckEdit1.Checked
        DateEdit3.Enabled = CheckEdit1.Checked
        SearchLookUpEdit1.Enabled = CheckEdit2.Checked
        SearchLookUpEdit2.Enabled = CheckEdit3.Checked
    End Sub

    ''' <summary>
    ''' Fills the header controls from the first matching row; with no match the controls keep their
    ''' values. A null date also leaves its editor as it was, and errors only show a message.
    ''' </summary>
    Private Sub LoadHeaderPengiriman(kodeKirim As String)
        Try
            Call Koneksi.bukaDB()

            Using cmd As New MySqlCommand("select kodekirim, tanggal, sopir, notruk, keterangan, daritanggal, sampaitanggal from trkirimheader where kodekirim = @kode limit 1", Koneksi.sqlConnection)
                cmd.Parameters.AddWithValue("@kode", kodeKirim)
                Using dr As MySqlDataReader = cmd.ExecuteReader()
                    If dr.Read() Then
                        TextEdit1.Text = Convert.ToString(dr("kodekirim"))
                        If Not IsDBNull(dr("tanggal")) Then DateEdit1.EditValue = Convert.ToDateTime(dr("tanggal"))
                        ComboBoxEdit1.Text = Convert.ToString(dr("sopir"))
                        ComboBoxEdit2.Text = Convert.ToString(dr("notruk"))
                        MemoEdit1.Text = Convert.ToString(dr("keterangan"))

                        If Not IsDBNull(dr("daritanggal")) Then DateEdit2.EditValue = Convert.ToDateTime(dr("daritanggal"))
                        If Not IsDBNull(dr("sampaitanggal")) Then DateEdit3.EditValue = Convert.ToDateTime(dr("sampaitanggal"))
                    End If
                End Using
            End Using
        Catch ex As Exception
            XtraMessageBox.Show(Me, ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            Call Koneksi.TutupDB()
        End Try
    End Sub

    ''' <summary>
    ''' Reads the saved detail rows from vwdatarecordkirim into the grid schema. If the query fails,
    ''' the message is shown and the still-empty table is bound, so the grid is cleared rather than
    ''' left stale.
    ''' </summary>
    Private Sub LoadDetailPengiriman(kodeKirim As String)
        Dim dt As DataTable = BuildGridTable()

        Try
            Call Koneksi.bukaDB()
            Using cmd As New MySqlCommand("select '' as hapus, kodesi, tanggalfaktur, namapelanggan, alamat, namasales, namajalur, IFNULL(total,0) as total from vwdatarecordkirim where kodekirim = @kode", Koneksi.sqlConnection)
                cmd.Parameters.AddWithValue("@kode", kodeKirim)
                Using da As New MySqlDataAdapter(cmd)
                    da.Fill(dt)
                End Using
            End Using
        Catch ex As Exception
            XtraMessageBox.Show(Me, ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            Call Koneksi.TutupDB()
        End Try

        BindGrid(dt)
    End Sub

    Private Function BuildInClause(fieldName As String, values As List(Of String), parameters As List(Of MySqlParameter), prefix As String) As String
        If values Is Nothing OrElse values.Count = 0 Then
            Return ""
        End If

        Dim placeholders As New List(Of String)()
        For i As Integer = 0 To values.Count - 1
            Dim paramName As String = "@" & prefix & i.ToString()
            placeholders.Add(paramName)
            parameters.Add(New MySqlParameter(paramName, values(i)))
        Next

        Return " AND " & fieldName & " IN (" & String.Join(",", placeholders.ToArray()) & ")"
    End Function

    ''' <summary>
    ''' Copies the filter controls on the UI thread so the worker never reads controls. Customers
    ''' and routes are taken by name, not code, because LoadFakturBelumKirim filters on the name
    ''' columns of its result. A checked filter with no rows selected throws, and
    ''' SimpleButton1_Click shows that message before any worker starts.
    ''' </summary>
    Private Function BuildLoadFakturRequest() As LoadFakturRequest
        Dim request As New LoadFakturRequest() With {
            .UseTanggal = CheckEdit1.Checked,
            .TanggalDari = Convert.ToDateTime(DateEdit2.EditValue),
            .TanggalSampai = Convert.ToDateTime(DateEdit3.EditValue),
            .Pelanggan = New List(Of String)(),
            .Jalur = New List(Of String)()
        }

        If CheckEdit2.Checked Then
            request.Pelanggan = GetSelectedFieldValues(SearchLookUpEdit1, "namapelanggan")
            If request.Pelanggan.Count = 0 Then
                Throw New Exception("Pilih pelanggan terlebih dahulu.")
            End If
        End If

        If CheckEdit3.Checked Then
            request.Jalur = GetSelectedFieldValues(SearchLookUpEdit2, "namajalur")
            If request.Jalur.Count = 0 Then
                Throw New Exception("Pilih jalur sales terlebih dahulu.")
            End If
        End If

        Return request
    End Function

    ''' <summary>
    ''' Returns invoices that are not deleted and have no tanggalekspedisi, the column a save
    ''' stamps. The inner query is wrapped as src so the filters can use its aliased columns
    ''' namapelanggan and namajalur. Names come from vwsiheader first, then from the master tables,
    ''' then ''.
    ''' </summary>
    Private Function LoadFakturBelumKirim(request As LoadFakturRequest, Optional bw As BackgroundWorker = Nothing) As DataTable
        Dim dt As DataTable = BuildGridTable()

        Dim sql As String = "select * from (select '' as hapus, a.kodesi, a.tanggalfaktur, IFNULL(v.namapelanggan, IFNULL(b.namapelanggan,'')) as namapelanggan, IFNULL(v.alamat, IFNULL(b.alamat,'')) as alamat, IFNULL(v.namasales, IFNULL(s.namasales,'')) as namasales, IFNULL(j.namajalur,'') as namajalur, IFNULL(v.subtotal,0) as total from trsiheader a left join vwsiheader v on v.kodesi = a.kodesi left join mspelanggan b on a.kodepelanggan = b.kodepelanggan left join mssales s on a.kodesales = s.kodesales left join msjalur j on b.jalursales = j.kodejalur where a.tanggalekspedisi is null and IFNULL(a.DLT,'0')='0') src where 1=1"
        Dim parameters As New List(Of MySqlParameter)()

        ReportOperationProgress(bw, "AMBIL DATA FAKTUR", 20, "Menyiapkan filter data faktur...")

        If request.UseTanggal Then
            sql += " and tanggalfaktur >= @tgl1 and tanggalfaktur <= @tgl2"
            ' The bounds are sent as text and run from 00:00:00 on TanggalDari to 23:59:59 on
            ' TanggalSampai.
            parameters.Add(New MySqlParameter("@tgl1", request.TanggalDari.ToString("yyyy-MM-dd 00:00:00")))
            parameters.Add(New MySqlParameter("@tgl2", request.TanggalSampai.ToString("yyyy-MM-dd 23:59:59")))
        End If

        If Not request.Pelanggan Is Nothing AndAlso request.Pelanggan.Count > 0 Then
            sql += BuildInClause("namapelanggan", request.Pelanggan, parameters, "pelanggan")
        End If

        If Not request.Jalur Is Nothing AndAlso request.Jalur.Count > 0 Then
            sql += BuildInClause("namajalur", request.Jalur, parameters, "jalur")
        End If

        ReportOperationProgress(bw, "AMBIL DATA FAKTUR", 55, "Mengambil data faktur dari database...")

        ' Opens its own connection from Koneksi.konek instead of the shared Koneksi connection,
        ' because this code runs on the worker thread.
        Using conn As New MySqlConnection(Koneksi.konek)
            conn.Open()
            Using cmd As New MySqlCommand(sql, conn)
                If parameters.Count > 0 Then
                    cmd.Parameters.AddRange(parameters.ToArray())
                End If

                Using da As New MySqlDataAdapter(cmd)
                    da.Fill(dt)
                End Using
            End Using
        End Using

        ReportOperationProgress(bw, "AMBIL DATA FAKTUR", 90, "Menyusun hasil data faktur...")

        Return dt
    End Function

    ''' <summary>
    ''' Joins the checked route names with ", ", for example "A, B". With none checked it returns
    ''' "", and the update path then keeps the stored value.
    ''' </summary>
    Private Function GetCurrentJalurValue() As String
        Dim jalurList As List(Of String) = GetSelectedFieldValues(SearchLookUpEdit2, "namajalur")
        Return String.Join(", ", jalurList.ToArray())
    End Function

    ''' <summary>
    ''' Returns live rows only, for the same RowState reason as HitungTotalAkhir.
    ''' </summary>
    Private Function GetGridRows() As List(Of DataRow)
        Dim rows As New List(Of DataRow)()
        If itemTable Is Nothing Then
            Return rows
        End If

        For Each row As DataRow In itemTable.Rows
            If row.RowState <> DataRowState.Deleted Then
                rows.Add(row)
            End If
        Next

        Return rows
    End Function

    ''' <summary>
    ''' Validates and copies the form on the UI thread: a missing code or an empty grid throws
    ''' before the worker starts. IsEdit records the shared jenisedit flag, which the save compares
    ''' with the database. Totals are never null because both loading queries wrap them in IFNULL.
    ''' </summary>
    Private Function BuildSavePengirimanRequest() As SavePengirimanRequest
        Dim rows As List(Of DataRow) = GetGridRows()

        If TextEdit1.Text.Trim() = "" Then
            Throw New Exception("Kode kirim belum ada.")
        End If

        If rows.Count = 0 Then
            Throw New Exception("Data pengiriman kosong.")
        End If

        Dim items As New List(Of SavePengirimanItem)()
        For Each row As DataRow In rows
            items.Add(New SavePengirimanItem() With {
                .KodeSi = Convert.ToString(row("kodesi")),
                .Total = Convert.ToDecimal(row("total"))
            })
        Next

        Return New SavePengirimanRequest() With {
            .KodeKirim = TextEdit1.Text.Trim(),
            .IsEdit = Koneksi.jenisedit,
            .Tanggal = Convert.ToDateTime(DateEdit1.EditValue),
            .Sopir = ComboBoxEdit1.Text,
            .NoTruk = ComboBoxEdit2.Text,
            .Keterangan = MemoEdit1.Text,
            .JalurSales = GetCurrentJalurValue(),
            .DariTanggal = Convert.ToDateTime(DateEdit2.EditValue),
            .SampaiTanggal = Convert.ToDateTime(DateEdit3.EditValue),
            .Items = items
        }
    End Function

    ''' <summary>
    ''' Reads jumlahedit from the latest xyz row for this code, inside the save transaction. No row
    ''' or a null value gives 0, so the first edit is stored as 1.
    ''' </summary>
    Private Function GetEditCount(conn As MySqlConnection, tx As MySqlTransaction, kodeTransaksi As String) As Integer
        Using cmd As New MySqlCommand("select ifnull(jumlahedit,0) from xyz where kodetransaksi = @kode order by tanggal desc limit 1", conn, tx)
            cmd.Parameters.AddWithValue("@kode", kodeTransaksi)
            Dim result As Object = cmd.ExecuteScalar()
            If result Is Nothing OrElse IsDBNull(result) Then
                Return 0
            End If

            Return Convert.ToInt32(result)
        End Using
    End Function

    ''' <summary>
    ''' Runs inside the save transaction, so a rolled-back save leaves no history row.
    ''' </summary>
    Private Sub InsertHistori(conn As MySqlConnection, tx As MySqlTransaction, kodeTransaksi As String, statusText As String, jumlahEdit As Integer)
        Using cmd As New MySqlCommand("insert xyz (kodepengguna, namapengguna, kodetransaksi, status, jumlahedit, tanggal) values(@kodepengguna,@namapengguna,@kodetransaksi,@status,@jumlahedit,@tanggal)", conn, tx)
            ' Form1 is read on the UI thread; on the save worker it would be another default instance.
            cmd.Parameters.AddWithValue("@kodepengguna", Me.Invoke(New Func(Of String)(Function() Form1.KODE.Caption)))
            cmd.Parameters.AddWithValue("@namapengguna", Me.Invoke(New Func(Of String)(Function() Form1.NAMA.Caption)))
            cmd.Parameters.AddWithValue("@kodetransaksi", kodeTransaksi)
            cmd.Parameters.AddWithValue("@status", statusText)
            cmd.Parameters.AddWithValue("@jumlahedit", jumlahEdit)
            cmd.Parameters.AddWithValue("@tanggal", Format(Now, "yyyy-MM-dd HH:mm:ss"))
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' Runs the whole save in one transaction on a private connection. The order is header insert
    ''' or update, release of invoices attached earlier, detail rewrite, invoice stamping, then
    ''' history. Any exception rolls back and is rethrown, and it surfaces as e.Error in
    ''' SaveWorker_RunWorkerCompleted.
    ''' </summary>
    Private Function SavePengirimanInBackground(request As SavePengirimanRequest, bw As BackgroundWorker) As SavePengirimanResult
        ReportOperationProgress(bw, "SIMPAN PENGIRIMAN", 10, "Membuka koneksi database...")

        Using conn As New MySqlConnection(Koneksi.konek)
            conn.Open()
            Using tx As MySqlTransaction = conn.BeginTransaction()
                Try
                    ReportOperationProgress(bw, "SIMPAN PENGIRIMAN", 25, "Memeriksa data pengiriman...")

                    Dim isEdit As Boolean
                    ' Whether this is an edit depends on whether the header row exists in the
                    ' database. Saving a new code that already exists is refused, so another
                    ' delivery's header is never overwritten.
                    Using cmdCek As New MySqlCommand("select count(*) from trkirimheader where kodekirim = @kode", conn, tx)
                        cmdCek.Parameters.AddWithValue("@kode", request.KodeKirim)
                        isEdit = Convert.ToInt32(cmdCek.ExecuteScalar()) > 0
                    End Using
                    If isEdit AndAlso Not request.IsEdit Then
                        Throw New Exception("Kode kirim " & request.KodeKirim & " sudah dipakai. Silakan buka ulang form pengiriman.")
                    End If

                    ReportOperationProgress(bw, "SIMPAN PENGIRIMAN", 40, "Menyimpan header pengiriman...")

                    ' Edit mode without a stored header still takes this insert path, so the
                    ' header is created.
                    If Not isEdit Then
                        Using cmdHeader As New MySqlCommand("insert into trkirimheader(kodekirim, tanggal, tanggalcreated, tanggaledit, sopir, notruk, keterangan, salesman, jalursales, daritanggal, sampaitanggal) values(@kodekirim, @tanggal, @tanggalcreated, @tanggaledit, @sopir, @notruk, @keterangan, '', @jalursales, @daritanggal, @sampaitanggal)", conn, tx)
                            cmdHeader.Parameters.AddWithValue("@kodekirim", request.KodeKirim)
                            cmdHeader.Parameters.AddWithValue("@tanggal", request.Tanggal.ToString("yyyy-MM-dd HH:mm:ss"))
                            cmdHeader.Parameters.AddWithValue("@tanggalcreated", Format(Now, "yyyy-MM-dd HH:mm:ss"))
                            cmdHeader.Parameters.AddWithValue("@tanggaledit", Format(Now, "yyyy-MM-dd HH:mm:ss"))
                            cmdHeader.Parameters.AddWithValue("@sopir", request.Sopir)
                            cmdHeader.Parameters.AddWithValue("@notruk", request.NoTruk)
                            cmdHeader.Parameters.AddWithValue("@keterangan", request.Keterangan)
                            cmdHeader.Parameters.AddWithValue("@jalursales", request.JalurSales)
                            cmdHeader.Parameters.AddWithValue("@daritanggal", request.DariTanggal.ToString("yyyy-MM-dd HH:mm:ss"))
                            cmdHeader.Parameters.AddWithValue("@sampaitanggal", request.SampaiTanggal.ToString("yyyy-MM-dd HH:mm:ss"))
                            cmdHeader.ExecuteNonQuery()
                        End Using
                    Else
                        ' When no route is checked the IF returns the column itself, so jalursales
                        ' keeps its stored value. salesman is always blanked, and tanggalcreated
                        ' is left untouched.
                        Using cmdUpdate As New MySqlCommand("update trkirimheader set tanggal=@tanggal, tanggaledit=@tanggaledit, sopir=@sopir, notruk=@notruk, keterangan=@keterangan, salesman='', jalursales=IF(@jalursales='', jalursales, @jalursales), daritanggal=@daritanggal, sampaitanggal=@sampaitanggal where kodekirim=@kodekirim", conn, tx)
                            cmdUpdate.Parameters.AddWithValue("@kodekirim", request.KodeKirim)
                            cmdUpdate.Parameters.AddWithValue("@tanggal", request.Tanggal.ToString("yyyy-MM-dd HH:mm:ss"))
                            cmdUpdate.Parameters.AddWithValue("@tanggaledit", Format(Now, "yyyy-MM-dd HH:mm:ss"))
                            cmdUpdate.Parameters.AddWithValue("@sopir", request.Sopir)
                            cmdUpdate.Parameters.AddWithValue("@notruk", request.NoTruk)
                            cmdUpdate.Parameters.AddWithValue("@keterangan", request.Keterangan)
                            cmdUpdate.Parameters.AddWithValue("@jalursales", request.JalurSales)
                            cmdUpdate.Parameters.AddWithValue("@daritanggal", request.DariTanggal.ToString("yyyy-MM-dd HH:mm:ss"))
                            cmdUpdate.Parameters.AddWithValue("@sampaitanggal", request.SampaiTanggal.ToString("yyyy-MM-dd HH:mm:ss"))
                            cmdUpdate.ExecuteNonQuery()
                        End Using
                    End If

                    ReportOperationProgress(bw, "SIMPAN PENGIRIMAN", 55, "Membersihkan detail pengiriman lama...")

                    ' Releases every invoice currently stamped with this code, setting ekspedisi
                    ' back to 'BY SYSTEM' and clearing the date. Invoices removed from the grid
                    ' thus become unshipped and reappear in the next fetch, while those still in
                    ' the grid are re-stamped below.
                    Using cmdReset As New MySqlCommand("update trsiheader set ekspedisi='BY SYSTEM', tanggalekspedisi=NULL where ekspedisi=@kodekirim", conn, tx)
                        cmdReset.Parameters.AddWithValue("@kodekirim", request.KodeKirim)
                        cmdReset.ExecuteNonQuery()
                    End Using

                    ' Details are replaced, not merged: the old rows are deleted and the current
                    ' grid rows inserted.
                    Using cmdDelDetail As New MySqlCommand("delete from trkirimdetail where kodekirim = @kodekirim", conn, tx)
                        cmdDelDetail.Parameters.AddWithValue("@kodekirim", request.KodeKirim)
                        cmdDelDetail.ExecuteNonQuery()
                    End Using

                    ReportOperationProgress(bw, "SIMPAN PENGIRIMAN", 75, "Menyimpan detail pengiriman...")

                    For Each item As SavePengirimanItem In request.Items
                        Using cmdDetail As New MySqlCommand("insert into trkirimdetail(kodesi, total, kodekirim) values(@kodesi, @total, @kodekirim)", conn, tx)
                            cmdDetail.Parameters.AddWithValue("@kodesi", item.KodeSi)
                            cmdDetail.Parameters.AddWithValue("@total", item.Total)
                            cmdDetail.Parameters.AddWithValue("@kodekirim", request.KodeKirim)
                            cmdDetail.ExecuteNonQuery()
                        End Using
                    Next

                    ReportOperationProgress(bw, "SIMPAN PENGIRIMAN", 85, "Mengupdate ekspedisi dan tanggal kirim faktur...")

                    ' Stamps each invoice with this code and the delivery date, date part only.
                    ' This removes it from later LoadFakturBelumKirim results.
                    For Each item As SavePengirimanItem In request.Items
                        Using cmdUpdateSI As New MySqlCommand("update trsiheader set ekspedisi=@kodekirim, tanggalekspedisi=@tanggalekspedisi where kodesi=@kodesi", conn, tx)
                            cmdUpdateSI.Parameters.AddWithValue("@kodekirim", request.KodeKirim)
                            cmdUpdateSI.Parameters.AddWithValue("@tanggalekspedisi", request.Tanggal.ToString("yyyy-MM-dd"))
                            cmdUpdateSI.Parameters.AddWithValue("@kodesi", item.KodeSi)
                            cmdUpdateSI.ExecuteNonQuery()
                        End Using
                    Next

                    ReportOperationProgress(bw, "SIMPAN PENGIRIMAN", 95, "Menyimpan histori pengiriman...")

                    ' A new record logs an edit count of 0; an edit logs the previous count plus
                    ' one.
                    If isEdit Then
                        Dim editCount As Integer = GetEditCount(conn, tx, request.KodeKirim) + 1
                        InsertHistori(conn, tx, request.KodeKirim, "EDIT PENGIRIMAN-" + request.KodeKirim, editCount)
                    Else
                        InsertHistori(conn, tx, request.KodeKirim, "TAMBAH PENGIRIMAN- " + request.KodeKirim, 0)
                    End If

                    ReportOperationProgress(bw, "SIMPAN PENGIRIMAN", 98, "Commit transaksi pengiriman...")
                    tx.Commit()
                Catch
                    ' Rollback errors are swallowed so that Throw rethrows the original exception.
                    Try
                        tx.Rollback()
                    Catch
                    End Try
                    Throw
                End Try
            End Using
        End Using

        Return New SavePengirimanResult() With {
            .KodeKirim = request.KodeKirim
        }
    End Function

    ''' <summary>
    ''' The request is built before the busy state is set, so validation errors leave the UI enabled
    ''' and reach the caller's Catch. While a worker is busy the call returns silently.
    ''' </summary>
    Private Sub SimpanPengiriman()
        EnsureSaveWorker()

        If IsWorkerBusy() Then
            Exit Sub
        End If

        Dim request As SavePengirimanRequest = BuildSavePengirimanRequest()
        SetBusyState(True)
        ShowOperationWait("SIMPAN PENGIRIMAN", "Menyiapkan proses simpan pengiriman...")
        saveWorker.RunWorkerAsync(request)
    End Sub

    ''' <summary>
    ''' BackgroundWorker catches exceptions thrown here and hands them to the completed handler as
    ''' e.Error.
    ''' </summary>
    Private Sub LoadWorker_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs)
        Dim request As LoadFakturRequest = TryCast(e.Argument, LoadFakturRequest)
        If request Is Nothing Then
            Throw New Exception("Filter ambil data faktur tidak valid.")
        End If

        e.Result = LoadFakturBelumKirim(request, TryCast(sender, BackgroundWorker))
    End Sub

    ''' <summary>
    ''' The wait form is closed and the controls re-enabled before any error message, so the message
    ''' box is not hidden behind it. On success the fetched table replaces the grid contents,
    ''' including rows loaded for an edit.
    ''' </summary>
    Private Sub LoadWorker_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs)
        CloseOperationWait()
        SetBusyState(False)

        If Not e.Error Is Nothing Then
            XtraMessageBox.Show(Me, e.Error.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        Dim dt As DataTable = TryCast(e.Result, DataTable)
        BindGrid(dt)
    End Sub

    Private Sub SaveWorker_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs)
        Dim request As SavePengirimanRequest = TryCast(e.Argument, SavePengirimanRequest)
        If request Is Nothing Then
            Throw New Exception("Data simpan pengiriman tidak valid.")
        End If

        e.Result = SavePengirimanInBackground(request, TryCast(sender, BackgroundWorker))
    End Sub

    ''' <summary>
    ''' On success this refreshes any open FLISTPENGIRIMAN list, puts the saved code in
    ''' Koneksi.kodeprint and closes the form. A missing result is reported and the form stays open.
    ''' </summary>
    Private Sub SaveWorker_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs)
        CloseOperationWait()
        SetBusyState(False)

        If Not e.Error Is Nothing Then
            XtraMessageBox.Show(Me, e.Error.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        Dim result As SavePengirimanResult = TryCast(e.Result, SavePengirimanResult)
        If result Is Nothing Then
            XtraMessageBox.Show(Me, "Proses simpan pengiriman tidak mengembalikan hasil.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        AccessControlHelper.RefreshOpenFormDataRecord(GetType(FLISTPENGIRIMAN))
        Koneksi.kodeprint = result.KodeKirim
        Me.Close()
    End Sub

    ''' <summary>
    ''' BuildLoadFakturRequest's validation errors are caught and shown here. Errors raised inside
    ''' the worker arrive in LoadWorker_RunWorkerCompleted instead.
    ''' </summary>
    Private Sub SimpleButton1_Click(sender As Object, e As EventArgs) Handles SimpleButton1.Click
        Try
            Call EnsureLoadWorker()
            If IsWorkerBusy() Then
                Exit Sub
            End If

            Dim request As LoadFakturRequest = BuildLoadFakturRequest()
            SetBusyState(True)
            ShowOperationWait("AMBIL DATA FAKTUR", "Menyiapkan proses ambil data faktur...")
            loadWorker.RunWorkerAsync(request)
        Catch ex As Exception
            XtraMessageBox.Show(Me, ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    ''' <summary>
    ''' Takes the same save path as SimpleButton2_Click.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs)
        Try
            Call SimpanPengiriman()
        Catch ex As Exception
            XtraMessageBox.Show(Me, ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs)
        If XtraMessageBox.Show(Me, "Yakin Ingin Keluar Dari Form Pengiriman?", "Exit", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Does the same as SimpleButton3_Click.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs)
        If TextEdit1.Text.Trim() = "" Then
            XtraMessageBox.Show(Me, "Data pengiriman belum ada.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        Koneksi.kodeprint = TextEdit1.Text.Trim()
        FCETAKBONPENGIRIMAN.ShowDialog()
    End Sub

    ''' <summary>
    ''' The popup width is recomputed on every open because best-fit widths depend on the loaded
    ''' rows.
    ''' </summary>
    Private Sub SearchLookUpEdit1_QueryPopUp(sender As Object, e As CancelEventArgs) Handles SearchLookUpEdit1.QueryPopUp
        ApplyLookupAutoWidth(SearchLookUpEdit1)
    End Sub

    Private Sub SearchLookUpEdit2_QueryPopUp(sender As Object, e As CancelEventArgs) Handles SearchLookUpEdit2.QueryPopUp
        ApplyLookupAutoWidth(SearchLookUpEdit2)
    End Sub

    ''' <summary>
    ''' The marker reads the code column, so a single checked customer shows its kodepelanggan,
    ''' while the fetch filter uses namapelanggan.
    ''' </summary>
    Private Sub SearchLookUpEdit1_Closed(sender As Object, e As ClosedEventArgs) Handles SearchLookUpEdit1.Closed
        RefreshLookupMarker(SearchLookUpEdit1, GetSelectedValueMarker(SearchLookUpEdit1, "kodepelanggan", "Pilih Pelanggan"))
    End Sub

    Private Sub SearchLookUpEdit2_Closed(sender As Object, e As ClosedEventArgs) Handles SearchLookUpEdit2.Closed
        RefreshLookupMarker(SearchLookUpEdit2, GetSelectedValueMarker(SearchLookUpEdit2, "kodejalur", "Pilih Jalur Sales"))
    End Sub

    Private Sub CheckEdit1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckEdit1.CheckedChanged
        SetFilterEditorState()
    End Sub

    Private Sub CheckEdit2_CheckedChanged(sender As Object, e As EventArgs) Handles CheckEdit2.CheckedChanged
        SetFilterEditorState()
    End Sub

    Private Sub CheckEdit3_CheckedChanged(sender As Object, e As EventArgs) Handles CheckEdit3.CheckedChanged
        SetFilterEditorState()
    End Sub

    ''' <summary>
    ''' Closes any wait form still open and clears the shared print code.
    ''' </summary>
    Private Sub FPengirimanEdit2_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        CloseOperationWait()
        Koneksi.kodeprint = ""
    End Sub

    Private Sub SimpleButton2_Click(sender As Object, e As EventArgs) Handles SimpleButton2.Click
        Try
            Call SimpanPengiriman()
        Catch ex As Exception
            XtraMessageBox.Show(Me, ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    ''' <summary>
    ''' Printing uses whatever code TextEdit1 holds, which is filled for new records too, whether
    ''' saved or not.
    ''' </summary>
    Private Sub SimpleButton3_Click(sender As Object, e As EventArgs) Handles SimpleButton3.Click
        If TextEdit1.Text.Trim() = "" Then
            XtraMessageBox.Show(Me, "Data pengiriman belum ada.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        Koneksi.kodeprint = TextEdit1.Text.Trim()
        FCETAKBONPENGIRIMAN.ShowDialog()
    End Sub

    Private Sub SimpleButton4_Click(sender As Object, e As EventArgs) Handles SimpleButton4.Click
        If XtraMessageBox.Show(Me, "Yakin Ingin Keluar Dari Form Pengiriman?", "Exit", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Filter snapshot passed to the load worker as its argument.
    ''' </summary>
    Private Class LoadFakturRequest
        Public Property UseTanggal As Boolean
        Public Property TanggalDari As Date
        Public Property TanggalSampai As Date
        Public Property Pelanggan As List(Of String)
        Public Property Jalur As List(Of String)
    End Class

    Private Class SavePengirimanItem
        Public Property KodeSi As String
        Public Property Total As Decimal
    End Class

    ''' <summary>
    ''' Save snapshot passed to the save worker; Items holds one entry per live grid row.
    ''' </summary>
    Private Class SavePengirimanRequest
        Public Property KodeKirim As String
        Public Property Tanggal As Date
        Public Property Sopir As String
        Public Property NoTruk As String
        Public Property Keterangan As String
        Public Property JalurSales As String
        Public Property DariTanggal As Date
        Public Property SampaiTanggal As Date
        Public Property Items As List(Of SavePengirimanItem)
        Public Property IsEdit As Boolean
    End Class

    Private Class SavePengirimanResult
        Public Property KodeKirim As String
    End Class

    ''' <summary>
    ''' Progress payload passed to ReportProgress as UserState and read by Worker_ProgressChanged.
    ''' </summary>
    Private Class OperationProgressInfo
        Public Property Caption As String
        Public Property Description As String
    End Class
End Class
