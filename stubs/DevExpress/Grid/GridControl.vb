' Stand-in for DevExpress (DevExpress.XtraGrid.GridControl, GridLevelNode, GridFormatRule): the grid control.
' It shows its MainView (a GridView) in a Windows Forms DataGridView in virtual mode: cells are read from
' and written to the view, which raises the view events. A find box, an auto-filter row, a summary footer
' and a navigator sit around the DataGridView.
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid

Namespace DevExpress.XtraGrid

    Partial Public Class GridControl
        Inherits UserControl
        Implements ISupportInitialize

        Public Const InvalidRowHandle As Integer = Integer.MinValue
        Public Const NewItemRowHandle As Integer = Integer.MinValue + 1
        Public Const AutoFilterRowHandle As Integer = Integer.MinValue + 2

        Private _dataSource As Object
        Private _dataMember As String = ""
        Private _mainView As BaseView
        Private _view As GridView
        Private _initCount As Integer
        Private ReadOnly _dgv As New GridDataGridView()
        Private ReadOnly _findPanel As New Panel() With {.Dock = DockStyle.Top, .Height = 30, .Visible = False}
        Private ReadOnly _findBox As New TextBox()
        Private ReadOnly _filterRow As New Panel() With {.Dock = DockStyle.Top, .Height = 24, .Visible = False}
        Private ReadOnly _filterBoxes As New List(Of TextBox)
        Private ReadOnly _footer As New Label() With {.Dock = DockStyle.Bottom, .Height = 22, .Visible = False, .AutoSize = False, .TextAlign = ContentAlignment.MiddleRight, .BorderStyle = BorderStyle.FixedSingle}
        Private ReadOnly _nav As GridControlNavigator
        Private _syncing As Integer
        Private _refreshQueued As Boolean
        Private _columnsDirty As Boolean = True
        Private _rowModified As Boolean
        Private _hosted As BaseEdit
        Private _hostedRow As Integer
        Private _hostedCol As GridColumn
        Private _committing As Boolean
        Private _typedKeys As String
        Private _selectorColumn As DataGridViewCheckBoxColumn

        ' The grid's own parts (filter row, find panel, navigator) keep their sizes when a form scales by its font.
        Protected Overrides ReadOnly Property ScaleChildren As Boolean
            Get
                Return False
            End Get
        End Property

        Public Sub New()
            _nav = New GridControlNavigator(Me)
            ViewCollection = New BaseViewCollection(Me)
            LevelTree = New GridLevelNode() With {.Grid = Me}
            _dgv.Dock = DockStyle.Fill
            _dgv.VirtualMode = True
            _dgv.AllowUserToAddRows = False
            _dgv.AllowUserToDeleteRows = False
            _dgv.AllowUserToResizeRows = False
            _dgv.AllowUserToOrderColumns = False
            _dgv.RowHeadersWidth = 24
            _dgv.BackgroundColor = SystemColors.Window
            _dgv.BorderStyle = BorderStyle.None
            _dgv.EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
            _dgv.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
            _findBox.Dock = DockStyle.Fill
            Dim findLabel As New Label() With {.Text = "Cari:", .Dock = DockStyle.Left, .Width = 40, .TextAlign = ContentAlignment.MiddleLeft}
            Dim findClose As New Button() With {.Text = "X", .Dock = DockStyle.Right, .Width = 28}
            _findPanel.Padding = New Padding(4)
            _findPanel.Controls.Add(_findBox)
            _findPanel.Controls.Add(findLabel)
            _findPanel.Controls.Add(findClose)
            AddHandler _findBox.TextChanged, Sub() If _view IsNot Nothing AndAlso _syncing = 0 Then _view.ApplyFindFilter(_findBox.Text)
            AddHandler findClose.Click, Sub()
                                            _findBox.Text = ""
                                            ShowFindPanelCore(False)
                                        End Sub
            Controls.Add(_dgv)
            Controls.Add(_filterRow)
            Controls.Add(_findPanel)
            Controls.Add(_footer)
            Controls.Add(_nav)
            HookGrid()
        End Sub

#Region "Public members"

        Public Property DataSource As Object
            Get
                Return _dataSource
            End Get
            Set(value As Object)
                If Object.ReferenceEquals(_dataSource, value) AndAlso value IsNot Nothing Then
                    RefreshDataSource()
                    Return
                End If
                _dataSource = value
                OnDataSourceChanged()
            End Set
        End Property

        Public Property DataMember As String
            Get
                Return _dataMember
            End Get
            Set(value As String)
                _dataMember = If(value, "")
                OnDataSourceChanged()
            End Set
        End Property

        Public Property MainView As BaseView
            Get
                Return _mainView
            End Get
            Set(value As BaseView)
                If _mainView Is value Then Return
                _mainView = value
                _view = TryCast(value, GridView)
                If value IsNot Nothing AndAlso value.GridControl IsNot Me Then value.GridControl = Me
                _columnsDirty = True
                Dim cv = TryCast(value, ColumnView)
                If cv IsNot Nothing AndAlso _dataSource IsNot Nothing AndAlso _initCount = 0 Then cv.OnDataSourceChanged()
                RequestRefresh(True)
            End Set
        End Property

        Public ReadOnly Property DefaultView As BaseView
            Get
                Return _mainView
            End Get
        End Property

        ''' <summary>
        ''' This stub always returns the main view. In DevExpress, this gives whichever view has
        ''' focus, which can be a detail view.
        ''' </summary>
        Public ReadOnly Property FocusedView As BaseView
            Get
                Return _mainView
            End Get
        End Property

        Public ReadOnly Property ViewCollection As BaseViewCollection

        Public ReadOnly Property Views As BaseViewCollection
            Get
                Return ViewCollection
            End Get
        End Property

        Public ReadOnly Property LevelTree As GridLevelNode
        Public ReadOnly Property RepositoryItems As New RepositoryItemCollection()
        Public Property ExternalRepository As PersistentRepository
        Public Property MenuManager As Object
        Public Property ShowOnlyPredefinedDetails As Boolean
        Public Property UseDisabledStatePainter As Boolean = True
        Public ReadOnly Property LookAndFeel As New DevExpress.LookAndFeel.UserLookAndFeel()

        Public Property UseEmbeddedNavigator As Boolean
            Get
                Return _nav.Visible
            End Get
            Set(value As Boolean)
                _nav.Visible = value
            End Set
        End Property

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property EmbeddedNavigator As GridControlNavigator
            Get
                Return _nav
            End Get
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            _initCount += 1
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            If _initCount > 0 Then _initCount -= 1
            If _initCount = 0 Then
                _columnsDirty = True
                If _dataSource IsNot Nothing Then OnDataSourceChanged() Else RequestRefresh(True)
            End If
        End Sub

        Public Sub ForceInitialize()
            FullSync()
        End Sub

        Public Sub BeginUpdate()
            If _mainView IsNot Nothing Then _mainView.BeginUpdate()
        End Sub

        Public Sub EndUpdate()
            If _mainView IsNot Nothing Then _mainView.EndUpdate()
        End Sub

        Public Sub RefreshDataSource()
            If _mainView IsNot Nothing Then _mainView.RefreshData()
        End Sub

        ''' <summary>
        ''' This stub returns True as a fixed value. DevExpress reports whether the printing library
        ''' can be loaded.
        ''' </summary>
        Public ReadOnly Property IsPrintingAvailable As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>A plain preview window of the main view's rows.</summary>
        Public Sub ShowPrintPreview()
            GridExporter.ShowPreview(Me, TryCast(_mainView, ColumnView))
        End Sub

        ''' <summary>
        ''' This shows the same plain preview window as ShowPrintPreview. DevExpress opens a
        ''' ribbon-style preview form.
        ''' </summary>
        Public Sub ShowRibbonPrintPreview()
            GridExporter.ShowPreview(Me, TryCast(_mainView, ColumnView))
        End Sub

        Public Sub Print()
            GridExporter.PrintRows(TryCast(_mainView, ColumnView))
        End Sub

        ''' <summary>
        ''' This prints the same way as Print, with no dialog shown first. DevExpress shows the
        ''' print dialog before printing.
        ''' </summary>
        Public Sub PrintDialog()
            GridExporter.PrintRows(TryCast(_mainView, ColumnView))
        End Sub

        Public Sub ExportToXlsx(filePath As String)
            GridExporter.ExportXlsx(TryCast(_mainView, ColumnView), filePath)
        End Sub

        ''' <summary>
        ''' The options argument is ignored here and in the other export overloads that take one.
        ''' Every such call writes with the same fixed behaviour as the overload without options,
        ''' whereas DevExpress applies the given export options.
        ''' </summary>
        Public Sub ExportToXlsx(filePath As String, options As Object)
            GridExporter.ExportXlsx(TryCast(_mainView, ColumnView), filePath)
        End Sub

        Public Sub ExportToXlsx(stream As IO.Stream)
            GridExporter.ExportXlsx(TryCast(_mainView, ColumnView), stream)
        End Sub

        ''' <summary>
        ''' This stub writes through the same xlsx exporter as ExportToXlsx, even for a path meant
        ''' for the older binary format that DevExpress's XLS export produces.
        ''' </summary>
        Public Sub ExportToXls(filePath As String)
            GridExporter.ExportXlsx(TryCast(_mainView, ColumnView), filePath)
        End Sub

        Public Sub ExportToXls(filePath As String, options As Object)
            GridExporter.ExportXlsx(TryCast(_mainView, ColumnView), filePath)
        End Sub

        Public Sub ExportToCsv(filePath As String)
            GridExporter.ExportCsv(TryCast(_mainView, ColumnView), filePath)
        End Sub

        Public Sub ExportToCsv(filePath As String, options As Object)
            GridExporter.ExportCsv(TryCast(_mainView, ColumnView), filePath)
        End Sub

        ''' <summary>
        ''' This stub writes exactly what ExportToCsv writes. DevExpress treats text export as its
        ''' own format, with its own separator settings.
        ''' </summary>
        Public Sub ExportToText(filePath As String)
            GridExporter.ExportCsv(TryCast(_mainView, ColumnView), filePath)
        End Sub

        ''' <summary>The DataGridView that shows the main view (for the stand-in's own use and tests).</summary>
        Public ReadOnly Property DisplayGrid As DataGridView
            Get
                Return _dgv
            End Get
        End Property

#End Region

#Region "Data source and refresh"

        Private Sub OnDataSourceChanged()
            If _initCount > 0 Then Return
            CancelEditorCore()
            _rowModified = False
            Dim cv = TryCast(_mainView, ColumnView)
            If cv IsNot Nothing Then
                _columnsDirty = True
                cv.OnDataSourceChanged()
            End If
            RequestRefresh(True)
        End Sub

        ''' <summary>Asks for the display to follow the view (now if possible, else when shown).</summary>
        Friend Sub RequestRefresh(rowsChanged As Boolean)
            If _view Is Nothing Then Return
            If Not IsHandleCreated OrElse _initCount > 0 Then
                _refreshQueued = True
                Return
            End If
            If Not rowsChanged AndAlso _syncing = 0 Then
                _dgv.Invalidate()
                UpdateFooter()
                Return
            End If
            If _refreshQueued Then Return
            _refreshQueued = True
            Try
                BeginInvoke(New MethodInvoker(AddressOf FullSync))
            Catch
                _refreshQueued = False
            End Try
        End Sub

        Friend Sub RequestLayout(columnsChanged As Boolean)
            If columnsChanged Then _columnsDirty = True
            RequestRefresh(columnsChanged)
        End Sub

        Protected Overrides Sub OnHandleCreated(e As EventArgs)
            MyBase.OnHandleCreated(e)
            FullSync()
        End Sub

        Protected Overrides Sub OnVisibleChanged(e As EventArgs)
            MyBase.OnVisibleChanged(e)
            If Visible AndAlso IsHandleCreated AndAlso _refreshQueued Then FullSync()
        End Sub

        ' A transparent label laid over the grid (a watermark) would hide the rows, which the DataGridView draws; the
        ' real grid shows its rows through such a label. The label stays hidden and its text is drawn over the rows.
        Protected Overrides Sub OnControlAdded(e As ControlEventArgs)
            MyBase.OnControlAdded(e)
            Dim lbl = TryCast(e.Control, Label)
            If lbl Is Nothing OrElse lbl.BackColor.A <> 0 Then Return
            lbl.Visible = False
            AddHandler _dgv.Paint, Sub(s, pe)
                                       If lbl.Parent IsNot Me Then Return
                                       Using b As New SolidBrush(lbl.ForeColor), sf As New StringFormat() With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center}
                                           pe.Graphics.DrawString(lbl.Text, lbl.Font, b, _dgv.ClientRectangle, sf)
                                       End Using
                                   End Sub
        End Sub

        Protected Overrides Sub OnContextMenuStripChanged(e As EventArgs)
            MyBase.OnContextMenuStripChanged(e)
            _dgv.ContextMenuStrip = ContextMenuStrip
        End Sub

        ''' <summary>Puts the view's columns, rows, focus, footer and panels on the DataGridView.</summary>
        Friend Sub FullSync()
            _refreshQueued = False
            If _view Is Nothing OrElse IsDisposed Then Return
            If _syncing > 0 Then Return
            _syncing += 1
            Try
                If _dgv.IsCurrentCellInEditMode Then
                    Try
                        _dgv.EndEdit()
                    Catch
                    End Try
                End If
                _view.FlushPending()
                ApplyViewOptions()
                If _columnsDirty OrElse ColumnsDiffer() Then RebuildColumns()
                Dim n = _view.RowCount
                Dim target = n + If(_dgv.AllowUserToAddRows, 1, 0)
                If _dgv.RowCount <> target Then
                    If target = 0 Then
                        _dgv.Rows.Clear()
                    Else
                        If _dgv.RowCount > target AndAlso Not _dgv.AllowUserToAddRows Then _dgv.CurrentCell = Nothing
                        _dgv.RowCount = target
                    End If
                End If
                _dgv.Invalidate()
                SyncFocusCore()
                UpdateFooter()
                PlaceFilterBoxes()
                _nav.UpdateState()
            Catch
            Finally
                _syncing -= 1
            End Try
        End Sub

        Private Sub ApplyViewOptions()
            Dim v = _view
            _dgv.AllowUserToAddRows = v.CanAddRows AndAlso v.DataSource IsNot Nothing
            _dgv.ReadOnly = False
            _dgv.RowHeadersVisible = v.OptionsView.ShowIndicator
            _dgv.ColumnHeadersVisible = v.OptionsView.ShowColumnHeaders
            _dgv.MultiSelect = v.OptionsSelection.MultiSelect AndAlso v.OptionsSelection.MultiSelectMode <> GridMultiSelectMode.CheckBoxRowSelect
            Dim fullRow = Not v.CanEdit OrElse v.FocusRectStyle = DrawFocusRectStyle.RowFocus OrElse v.FocusRectStyle = DrawFocusRectStyle.RowFullFocus
            Dim mode = If(fullRow, DataGridViewSelectionMode.FullRowSelect, DataGridViewSelectionMode.CellSelect)
            If _dgv.SelectionMode <> mode Then _dgv.SelectionMode = mode
            _dgv.AutoSizeColumnsMode = If(v.OptionsView.ColumnAutoWidth, DataGridViewAutoSizeColumnsMode.Fill, DataGridViewAutoSizeColumnsMode.None)
            If v.Appearance.Row.HasFont Then _dgv.DefaultCellStyle.Font = v.Appearance.Row.Font
            ' A row is never drawn lower than one line of its text (the DataGridView's own row height for its font).
            If v.RowHeight > 0 Then _dgv.RowTemplate.Height = Math.Max(v.RowHeight, If(_dgv.DefaultCellStyle.Font, _dgv.Font).Height + 9)
            If v.Appearance.HeaderPanel.HasFont Then _dgv.ColumnHeadersDefaultCellStyle.Font = v.Appearance.HeaderPanel.Font
            Dim showFilter = v.OptionsView.ShowAutoFilterRow
            If _filterRow.Visible <> showFilter Then _filterRow.Visible = showFilter
            If v.OptionsFind.AlwaysVisible AndAlso Not _findPanel.Visible Then _findPanel.Visible = True
        End Sub

        Private Function ColumnsDiffer() As Boolean
            Dim vis = _view.VisibleColumns
            Dim dataCols = _dgv.Columns.Cast(Of DataGridViewColumn)().Where(Function(c) c IsNot _selectorColumn).ToList()
            If vis.Count <> dataCols.Count Then Return True
            For i = 0 To vis.Count - 1
                If dataCols(i).Tag IsNot vis(i) Then Return True
            Next
            Return False
        End Function

        Private Function IsCheckColumn(c As GridColumn) As Boolean
            If c.ColumnEdit IsNot Nothing Then Return c.ColumnEdit.GetType().Name = "RepositoryItemCheckEdit"
            Return c.ColumnType Is GetType(Boolean)
        End Function

        Private Function CellEditable(c As GridColumn) As Boolean
            Return _view IsNot Nothing AndAlso _view.CanEdit AndAlso c.OptionsColumn.AllowEdit AndAlso Not c.OptionsColumn.ReadOnly
        End Function

        Private Sub RebuildColumns()
            _columnsDirty = False
            CancelEditorCore()
            _dgv.CurrentCell = Nothing
            _dgv.Columns.Clear()
            _selectorColumn = Nothing
            If _view.OptionsSelection.MultiSelect AndAlso _view.OptionsSelection.MultiSelectMode = GridMultiSelectMode.CheckBoxRowSelect Then
                _selectorColumn = New DataGridViewCheckBoxColumn() With {.Name = "__select", .HeaderText = "", .Width = 30, .ReadOnly = True, .SortMode = DataGridViewColumnSortMode.NotSortable, .AutoSizeMode = DataGridViewAutoSizeColumnMode.None}
                _dgv.Columns.Add(_selectorColumn)
            End If
            For Each c In _view.VisibleColumns
                Dim dc As DataGridViewColumn
                If IsCheckColumn(c) Then
                    dc = New DataGridViewCheckBoxColumn()
                Else
                    dc = New DataGridViewTextBoxColumn()
                End If
                dc.Tag = c
                dc.Name = If(String.IsNullOrEmpty(c.Name), c.FieldName, c.Name)
                dc.HeaderText = c.Caption
                dc.ReadOnly = Not CellEditable(c)
                dc.SortMode = DataGridViewColumnSortMode.Programmatic
                dc.MinimumWidth = Math.Max(2, Math.Min(c.MinWidth, 50))
                dc.Width = Math.Max(dc.MinimumWidth, c.Width)
                dc.FillWeight = Math.Max(1, c.Width)
                If c.OptionsColumn.FixedWidth Then dc.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                Dim ha = c.AppearanceCell.TextOptions.HAlignment
                Dim t = c.ColumnType
                If ha = HorzAlignment.Far OrElse (ha = HorzAlignment.Default AndAlso IsNumericType(t)) Then
                    dc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                ElseIf ha = HorzAlignment.Center Then
                    dc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                End If
                If c.AppearanceHeader.TextOptions.HAlignment = HorzAlignment.Center Then dc.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                If Not c.AppearanceCell.BackColor.IsEmpty Then dc.DefaultCellStyle.BackColor = c.AppearanceCell.BackColor
                If Not c.AppearanceCell.ForeColor.IsEmpty Then dc.DefaultCellStyle.ForeColor = c.AppearanceCell.ForeColor
                If c.AppearanceCell.HasFont Then dc.DefaultCellStyle.Font = c.AppearanceCell.Font
                If Not c.AppearanceHeader.ForeColor.IsEmpty Then dc.HeaderCell.Style.ForeColor = c.AppearanceHeader.ForeColor
                _dgv.Columns.Add(dc)
                If c.SortOrder = DevExpress.Data.ColumnSortOrder.Ascending Then dc.HeaderCell.SortGlyphDirection = SortOrder.Ascending
                If c.SortOrder = DevExpress.Data.ColumnSortOrder.Descending Then dc.HeaderCell.SortGlyphDirection = SortOrder.Descending
            Next
            BuildFilterBoxes()
        End Sub

        Private Shared Function IsNumericType(t As Type) As Boolean
            If t Is Nothing Then Return False
            Select Case Type.GetTypeCode(t)
                Case TypeCode.Decimal, TypeCode.Double, TypeCode.Single, TypeCode.Int16, TypeCode.Int32, TypeCode.Int64,
                     TypeCode.UInt16, TypeCode.UInt32, TypeCode.UInt64, TypeCode.Byte, TypeCode.SByte
                    Return True
            End Select
            Return False
        End Function

        Private Function ColOf(columnIndex As Integer) As GridColumn
            If columnIndex < 0 OrElse columnIndex >= _dgv.Columns.Count Then Return Nothing
            Return TryCast(_dgv.Columns(columnIndex).Tag, GridColumn)
        End Function

        Private Function DgvIndexOf(c As GridColumn) As Integer
            If c Is Nothing Then Return -1
            For i = 0 To _dgv.Columns.Count - 1
                If _dgv.Columns(i).Tag Is c Then Return i
            Next
            Return -1
        End Function

        Friend Sub SyncFocus()
            If Not IsHandleCreated OrElse _view Is Nothing Then Return
            If _refreshQueued Then Return
            _syncing += 1
            Try
                SyncFocusCore()
            Catch
            Finally
                _syncing -= 1
            End Try
        End Sub

        Private Sub SyncFocusCore()
            Dim h = _view.FocusedRowHandle
            If h < 0 OrElse h >= _dgv.RowCount OrElse _dgv.Columns.Count = 0 Then Return
            Dim ci = DgvIndexOf(_view.FocusedColumn)
            If ci < 0 Then ci = If(_dgv.CurrentCell IsNot Nothing, _dgv.CurrentCell.ColumnIndex, If(_selectorColumn IsNot Nothing AndAlso _dgv.Columns.Count > 1, 1, 0))
            If Not _dgv.Columns(ci).Visible Then Return
            If _dgv.CurrentCell Is Nothing OrElse _dgv.CurrentCell.RowIndex <> h OrElse _dgv.CurrentCell.ColumnIndex <> ci Then
                _dgv.CurrentCell = _dgv(ci, h)
            End If
        End Sub

        Friend Sub SyncSelection()
            If IsHandleCreated Then _dgv.Invalidate()
        End Sub

        Friend Sub SyncFindText()
            If _view Is Nothing Then Return
            If _findBox.Text <> _view.FindFilterText Then
                _syncing += 1
                _findBox.Text = _view.FindFilterText
                _syncing -= 1
            End If
            If _view.FindFilterText <> "" Then _findPanel.Visible = True
        End Sub

        Friend Sub ShowFindPanelCore(show As Boolean)
            _findPanel.Visible = show
            If show Then
                _findBox.Focus()
            ElseIf _view IsNot Nothing AndAlso _view.FindFilterText <> "" Then
                _view.ApplyFindFilter("")
            End If
        End Sub

        Friend Sub FocusNewItemRowCore()
            If _view Is Nothing Then Return
            If IsHandleCreated AndAlso _dgv.AllowUserToAddRows AndAlso _dgv.RowCount > 0 AndAlso _dgv.Columns.Count > 0 Then
                Try
                    Dim ci = Math.Max(0, DgvIndexOf(_view.FocusedColumn))
                    _dgv.CurrentCell = _dgv(ci, _dgv.RowCount - 1)
                Catch
                End Try
            End If
        End Sub

        Friend Sub MakeRowVisibleCore(h As Integer)
            If Not IsHandleCreated OrElse h < 0 OrElse h >= _dgv.RowCount Then Return
            Try
                If h < _dgv.FirstDisplayedScrollingRowIndex OrElse h >= _dgv.FirstDisplayedScrollingRowIndex + Math.Max(1, _dgv.DisplayedRowCount(False)) Then
                    _dgv.FirstDisplayedScrollingRowIndex = h
                End If
            Catch
            End Try
        End Sub

        Friend Sub BestFitCore(c As GridColumn)
            If Not IsHandleCreated OrElse _view Is Nothing Then Return
            If _refreshQueued Then FullSync()
            If _dgv.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill Then Return
            _syncing += 1
            Try
                For i = 0 To _dgv.Columns.Count - 1
                    Dim gc = ColOf(i)
                    If gc Is Nothing OrElse (c IsNot Nothing AndAlso gc IsNot c) Then Continue For
                    _dgv.AutoResizeColumn(i, DataGridViewAutoSizeColumnMode.DisplayedCells)
                    gc.Width = _dgv.Columns(i).Width
                Next
            Catch
            Finally
                _syncing -= 1
            End Try
        End Sub

        Private Sub UpdateFooter()
            If _view Is Nothing Then Return
            Dim show = _view.OptionsView.ShowFooter
            Dim parts As New List(Of String)
            If show Then
                For Each c In _view.VisibleColumns
                    For Each it In c.Summary
                        If it.SummaryType = DevExpress.Data.SummaryItemType.None Then Continue For
                        parts.Add(c.Caption & ": " & it.SummaryText)
                    Next
                Next
            End If
            _footer.Text = String.Join("     ", parts) & "  "
            If _footer.Visible <> show Then _footer.Visible = show
        End Sub

#End Region

#Region "Auto-filter row"

        Private Sub BuildFilterBoxes()
            For Each tb In _filterBoxes
                _filterRow.Controls.Remove(tb)
                tb.Dispose()
            Next
            _filterBoxes.Clear()
            For i = 0 To _dgv.Columns.Count - 1
                Dim gc = ColOf(i)
                If gc Is Nothing Then Continue For
                Dim tb As New TextBox() With {.Tag = gc, .Text = gc._autoFilterText}
                AddHandler tb.TextChanged, Sub(s, e)
                                               If _syncing > 0 OrElse _view Is Nothing Then Return
                                               Dim box = DirectCast(s, TextBox)
                                               _view.SetAutoFilterText(DirectCast(box.Tag, GridColumn), box.Text)
                                           End Sub
                _filterBoxes.Add(tb)
                _filterRow.Controls.Add(tb)
            Next
            PlaceFilterBoxes()
        End Sub

        Private Sub PlaceFilterBoxes()
            If Not _filterRow.Visible Then Return
            Dim x0 = _dgv.Left + If(_dgv.RowHeadersVisible, _dgv.RowHeadersWidth, 0) - _dgv.HorizontalScrollingOffset
            Dim x = x0
            For i = 0 To _dgv.Columns.Count - 1
                Dim dc = _dgv.Columns(i)
                Dim tb = _filterBoxes.FirstOrDefault(Function(b) b.Tag Is dc.Tag AndAlso dc.Tag IsNot Nothing)
                If tb IsNot Nothing Then tb.SetBounds(x, 1, Math.Max(4, dc.Width - 1), _filterRow.Height - 2)
                x += dc.Width
            Next
        End Sub

#End Region

#Region "DataGridView events"

        Private Sub HookGrid()
            AddHandler _dgv.CellValueNeeded, AddressOf Dgv_CellValueNeeded
            AddHandler _dgv.CellValuePushed, AddressOf Dgv_CellValuePushed
            AddHandler _dgv.CellFormatting, AddressOf Dgv_CellFormatting
            AddHandler _dgv.CellParsing, AddressOf Dgv_CellParsing
            AddHandler _dgv.CellBeginEdit, AddressOf Dgv_CellBeginEdit
            AddHandler _dgv.CellEndEdit, AddressOf Dgv_CellEndEdit
            AddHandler _dgv.EditingControlShowing, AddressOf Dgv_EditingControlShowing
            AddHandler _dgv.UserAddedRow, AddressOf Dgv_UserAddedRow
            AddHandler _dgv.CancelRowEdit, Sub() RequestRefresh(True)
            AddHandler _dgv.RowValidating, AddressOf Dgv_RowValidating
            AddHandler _dgv.CurrentCellChanged, AddressOf Dgv_CurrentCellChanged
            AddHandler _dgv.CurrentCellDirtyStateChanged, AddressOf Dgv_CurrentCellDirtyStateChanged
            AddHandler _dgv.SelectionChanged, AddressOf Dgv_SelectionChanged
            AddHandler _dgv.CellMouseClick, AddressOf Dgv_CellMouseClick
            AddHandler _dgv.CellMouseDown, AddressOf Dgv_CellMouseDown
            AddHandler _dgv.ColumnHeaderMouseClick, AddressOf Dgv_ColumnHeaderMouseClick
            AddHandler _dgv.ColumnWidthChanged, AddressOf Dgv_ColumnWidthChanged
            AddHandler _dgv.Scroll, Sub() PlaceFilterBoxes()
            AddHandler _dgv.Resize, Sub() PlaceFilterBoxes()
            AddHandler _dgv.CellPainting, AddressOf Dgv_CellPainting
            AddHandler _dgv.DataError, Sub(s, e) e.ThrowException = False
            AddHandler _dgv.KeyDown, AddressOf Dgv_KeyDown
            AddHandler _dgv.KeyUp, Sub(s, e)
                                       If _view IsNot Nothing Then _view.RaiseKeyUp(e)
                                       If Not e.Handled Then OnKeyUp(e)
                                   End Sub
            AddHandler _dgv.KeyPress, Sub(s, e)
                                          If _view IsNot Nothing Then _view.RaiseKeyPress(e)
                                          If Not e.Handled Then OnKeyPress(e)
                                          If Not e.Handled AndAlso _typedKeys IsNot Nothing AndAlso Not Char.IsControl(e.KeyChar) Then _typedKeys &= e.KeyChar
                                      End Sub
            ' Raised once the DataGridView has finished its own double-click handling: a handler may close the form.
            AddHandler _dgv.DoubleClick, Sub(s, e)
                                             Dim me2 = ToGridMouse(TryCast(e, MouseEventArgs))
                                             BeginInvoke(New MethodInvoker(Sub()
                                                                               If _view IsNot Nothing Then _view.RaiseDoubleClick(me2)
                                                                               OnDoubleClick(me2)
                                                                           End Sub))
                                         End Sub
            AddHandler _dgv.Click, Sub(s, e)
                                       Dim me2 = ToGridMouse(TryCast(e, MouseEventArgs))
                                       If _view IsNot Nothing Then _view.RaiseClick(me2)
                                       OnClick(me2)
                                   End Sub
            AddHandler _dgv.MouseMove, Sub(s, e)
                                           Dim me2 = ToGridMouse(e)
                                           If _view IsNot Nothing Then _view.RaiseMouseMove(me2)
                                           OnMouseMove(me2)
                                       End Sub
            AddHandler _dgv.MouseDown, Sub(s, e)
                                           Dim me2 = ToGridMouse(e)
                                           If _view IsNot Nothing Then _view.RaiseMouseDown(me2)
                                           OnMouseDown(me2)
                                       End Sub
            AddHandler _dgv.MouseUp, Sub(s, e)
                                         Dim me2 = ToGridMouse(e)
                                         If _view IsNot Nothing Then _view.RaiseMouseUp(me2)
                                         OnMouseUp(me2)
                                     End Sub
            AddHandler _dgv.HandleCreated, Sub() RequestRefresh(True)
            AddHandler _dgv.VisibleChanged, Sub() If _dgv.Visible AndAlso IsHandleCreated Then RequestRefresh(True)
            AddHandler _dgv.GotFocus, Sub(s, e) If _view IsNot Nothing Then _view.RaiseGotFocus(e)
            AddHandler _dgv.LostFocus, Sub(s, e) If _view IsNot Nothing Then _view.RaiseLostFocus(e)
        End Sub

        Private Function ToGridMouse(e As MouseEventArgs) As MouseEventArgs
            If e Is Nothing Then
                Dim p = PointToClient(Control.MousePosition)
                Return New MouseEventArgs(Control.MouseButtons, 2, p.X, p.Y, 0)
            End If
            Return New MouseEventArgs(e.Button, e.Clicks, e.X + _dgv.Left, e.Y + _dgv.Top, e.Delta)
        End Function

        Private Sub Dgv_CellValueNeeded(sender As Object, e As DataGridViewCellValueEventArgs)
            If _view Is Nothing Then Return
            Dim h = e.RowIndex
            If h < 0 OrElse h >= _view.RowCount Then
                e.Value = Nothing
                Return
            End If
            If _selectorColumn IsNot Nothing AndAlso e.ColumnIndex = _selectorColumn.Index Then
                e.Value = _view.IsRowSelected(h)
                Return
            End If
            Dim c = ColOf(e.ColumnIndex)
            If c Is Nothing Then Return
            Dim v = _view.GetRowCellValue(h, c)
            If TypeOf _dgv.Columns(e.ColumnIndex) Is DataGridViewCheckBoxColumn Then
                Dim b = False
                Try
                    If v IsNot Nothing AndAlso v IsNot DBNull.Value Then b = Convert.ToBoolean(v)
                Catch
                End Try
                e.Value = b
            Else
                e.Value = v
            End If
        End Sub

        Private Sub Dgv_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs)
            If _view Is Nothing OrElse e.RowIndex < 0 Then Return
            Dim h = e.RowIndex
            If h >= _view.RowCount Then Return
            Dim c = ColOf(e.ColumnIndex)
            If c IsNot Nothing AndAlso Not TypeOf _dgv.Columns(e.ColumnIndex) Is DataGridViewCheckBoxColumn Then
                Dim editingHere = _dgv.IsCurrentCellInEditMode AndAlso _dgv.CurrentCell IsNot Nothing AndAlso
                                  _dgv.CurrentCell.RowIndex = h AndAlso _dgv.CurrentCell.ColumnIndex = e.ColumnIndex
                If editingHere Then
                    Dim raw = _view.GetRowCellValue(h, c)
                    e.Value = If(raw Is Nothing OrElse raw Is DBNull.Value, "", Convert.ToString(raw))
                Else
                    e.Value = _view.GetRowCellDisplayText(h, c)
                End If
                e.FormattingApplied = True
            End If
            ' row and cell styles from the view's appearances and events
            Dim ap As New AppearanceObject()
            If _view.OptionsView.EnableAppearanceOddRow AndAlso h Mod 2 = 1 Then ap.Assign(_view.Appearance.OddRow)
            If _view.OptionsView.EnableAppearanceEvenRow AndAlso h Mod 2 = 0 Then ap.Assign(_view.Appearance.EvenRow)
            If _selectorColumn IsNot Nothing AndAlso _view.IsRowSelected(h) AndAlso _view.OptionsSelection.MultiSelect Then
                ap.BackColor = If(_view.Appearance.SelectedRow.BackColor.IsEmpty, Color.LightSteelBlue, _view.Appearance.SelectedRow.BackColor)
            End If
            Try
                _view.RaiseRowStyle(New RowStyleEventArgs(h, ap))
                If c IsNot Nothing Then _view.RaiseRowCellStyle(New RowCellStyleEventArgs(h, c, _view.GetRowCellValue(h, c), ap))
            Catch
            End Try
            If Not ap.BackColor.IsEmpty Then
                e.CellStyle.BackColor = ap.BackColor
                e.CellStyle.SelectionBackColor = ControlPaint.Dark(ap.BackColor, 0.1F)
            End If
            If Not ap.ForeColor.IsEmpty Then
                e.CellStyle.ForeColor = ap.ForeColor
                e.CellStyle.SelectionForeColor = ap.ForeColor
            End If
            If ap.HasFont Then e.CellStyle.Font = ap.Font
        End Sub

        Private Sub Dgv_CellParsing(sender As Object, e As DataGridViewCellParsingEventArgs)
            Dim c = ColOf(e.ColumnIndex)
            If c Is Nothing Then Return
            If TypeOf _dgv.Columns(e.ColumnIndex) Is DataGridViewCheckBoxColumn Then Return
            e.Value = ColumnView.ConvertForColumn(e.Value, c.ColumnType)
            e.ParsingApplied = True
        End Sub

        Private Sub Dgv_CellValuePushed(sender As Object, e As DataGridViewCellValueEventArgs)
            If _view Is Nothing OrElse _syncing > 0 Then Return
            Dim c = ColOf(e.ColumnIndex)
            If c Is Nothing Then Return
            Dim h = e.RowIndex
            If h >= _view.RowCount Then h = _view.AddNewRowCore(False)
            If h < 0 Then Return
            Dim v = e.Value
            Dim old = _view.GetRowCellValue(h, c)
            If Object.Equals(old, v) OrElse ((old Is Nothing OrElse old Is DBNull.Value) AndAlso (v Is Nothing OrElse v Is DBNull.Value)) Then Return
            _rowModified = True
            _view.SetRowCellValueCore(h, c, v)
            If c.ColumnEdit IsNot Nothing Then c.ColumnEdit.RaiseEditValueChanged(c.ColumnEdit, EventArgs.Empty)
        End Sub

        Private Sub Dgv_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs)
            If _dgv.IsCurrentCellDirty AndAlso TypeOf _dgv.CurrentCell Is DataGridViewCheckBoxCell Then
                _dgv.CommitEdit(DataGridViewDataErrorContexts.Commit)
            End If
        End Sub

        Private Sub Dgv_UserAddedRow(sender As Object, e As DataGridViewRowEventArgs)
            If _view Is Nothing Then Return
            If _view.RowCount < e.Row.Index Then
                _syncing += 1
                Try
                    _view.AddNewRowCore(False)
                Finally
                    _syncing -= 1
                End Try
                _rowModified = True
            End If
        End Sub

        Private Sub Dgv_RowValidating(sender As Object, e As DataGridViewCellCancelEventArgs)
            If _view Is Nothing OrElse _syncing > 0 OrElse Not _rowModified Then Return
            Dim h = e.RowIndex
            If h < 0 OrElse h >= _view.RowCount Then Return
            PostEditorCore(True)
            If Not _view.EndRowEdit(h, _view.GetRow(h)) Then
                e.Cancel = True
            Else
                _rowModified = False
            End If
        End Sub

        Private Sub Dgv_CurrentCellChanged(sender As Object, e As EventArgs)
            If _view Is Nothing OrElse _syncing > 0 OrElse Not _dgv.IsHandleCreated OrElse Not _dgv.Visible OrElse _refreshQueued Then Return
            Dim cc = _dgv.CurrentCell
            If cc Is Nothing Then Return
            Dim c = ColOf(cc.ColumnIndex)
            If c IsNot Nothing Then _view.SetFocusedColumnCore(c, False)
            If cc.RowIndex < _view.RowCount Then _view.SetFocusedCore(cc.RowIndex, False)
            _nav.UpdateState()
        End Sub

        Private Sub Dgv_SelectionChanged(sender As Object, e As EventArgs)
            If _view Is Nothing OrElse _syncing > 0 Then Return
            If _selectorColumn IsNot Nothing OrElse Not _view.OptionsSelection.MultiSelect Then Return
            Dim n = _view.RowCount
            Dim rowHandles As New SortedSet(Of Integer)
            If _dgv.SelectionMode = DataGridViewSelectionMode.FullRowSelect Then
                For Each r As DataGridViewRow In _dgv.SelectedRows
                    If r.Index >= 0 AndAlso r.Index < n Then rowHandles.Add(r.Index)
                Next
            Else
                For Each cell As DataGridViewCell In _dgv.SelectedCells
                    If cell.RowIndex >= 0 AndAlso cell.RowIndex < n Then rowHandles.Add(cell.RowIndex)
                Next
            End If
            _view.SetSelectionFromDisplay(rowHandles)
        End Sub

        Private Sub Dgv_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs)
            If _view Is Nothing OrElse e.RowIndex < 0 Then Return
            Dim h = e.RowIndex
            Dim isData = h < _view.RowCount
            If _selectorColumn IsNot Nothing AndAlso e.ColumnIndex = _selectorColumn.Index AndAlso isData Then
                If _view.IsRowSelected(h) Then _view.UnselectRow(h) Else _view.SelectRow(h)
                _dgv.InvalidateRow(h)
                Return
            End If
            Dim c = ColOf(e.ColumnIndex)
            Dim p = PointToClient(Control.MousePosition)
            Dim me2 As New MouseEventArgs(e.Button, 1, p.X, p.Y, 0)
            If isData Then
                Dim rc As New RowCellClickEventArgs(me2, h, c, If(c Is Nothing, Nothing, _view.GetRowCellValue(h, c)))
                _view.RaiseRowCellClick(rc)
                _view.RaiseRowClick(New RowClickEventArgs(me2, h))
            End If
            If e.Button = MouseButtons.Left AndAlso c IsNot Nothing AndAlso CellEditable(c) AndAlso Not _dgv.IsCurrentCellInEditMode AndAlso
               _dgv.CurrentCell IsNot Nothing AndAlso _dgv.CurrentCell.RowIndex = h AndAlso _dgv.CurrentCell.ColumnIndex = e.ColumnIndex AndAlso
               Not TypeOf _dgv.Columns(e.ColumnIndex) Is DataGridViewCheckBoxColumn Then
                _dgv.BeginEdit(True)
            End If
        End Sub

        Private Sub Dgv_CellMouseDown(sender As Object, e As DataGridViewCellMouseEventArgs)
            If _view Is Nothing OrElse e.Button <> MouseButtons.Right Then Return
            If e.RowIndex >= 0 AndAlso e.RowIndex < _view.RowCount AndAlso e.ColumnIndex >= 0 Then
                Try
                    _dgv.CurrentCell = _dgv(e.ColumnIndex, e.RowIndex)
                Catch
                End Try
            End If
            Dim p = PointToClient(Control.MousePosition)
            Dim hi = CalcHitInfoCore(p)
            Dim kind = If(e.RowIndex < 0, GridMenuType.Column, GridMenuType.Row)
            Dim pe As New PopupMenuShowingEventArgs(kind, Nothing, hi, p)
            _view.RaisePopupMenuShowing(pe)
        End Sub

        Private Sub Dgv_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs)
            If _view Is Nothing OrElse e.Button <> MouseButtons.Left Then Return
            Dim c = ColOf(e.ColumnIndex)
            If c Is Nothing OrElse Not _view.OptionsCustomization.AllowSort OrElse c.OptionsColumn.AllowSort = DefaultBoolean.False Then Return
            Dim nextOrder = If(c.SortOrder = DevExpress.Data.ColumnSortOrder.Ascending, DevExpress.Data.ColumnSortOrder.Descending, DevExpress.Data.ColumnSortOrder.Ascending)
            _view.BeginUpdate()
            If (Control.ModifierKeys And Keys.Shift) = 0 Then
                For Each o In _view.Columns
                    If o IsNot c AndAlso o.SortOrder <> DevExpress.Data.ColumnSortOrder.None Then o.SortOrder = DevExpress.Data.ColumnSortOrder.None
                Next
            End If
            c.SortOrder = nextOrder
            _columnsDirty = True
            _view.EndUpdate()
        End Sub

        Private Sub Dgv_ColumnWidthChanged(sender As Object, e As DataGridViewColumnEventArgs)
            PlaceFilterBoxes()
            If _syncing > 0 OrElse _dgv.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill Then Return
            Dim c = TryCast(e.Column.Tag, GridColumn)
            If c IsNot Nothing AndAlso c.Width <> e.Column.Width Then
                _syncing += 1
                c.Width = e.Column.Width
                _syncing -= 1
            End If
        End Sub

        Private Sub Dgv_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs)
            If _view Is Nothing OrElse e.RowIndex < 0 OrElse e.RowIndex >= _view.RowCount Then Return
            Dim c = ColOf(e.ColumnIndex)
            If c Is Nothing Then Return
            Dim ap As New AppearanceObject()
            ap.BackColor = e.CellStyle.BackColor
            ap.ForeColor = e.CellStyle.ForeColor
            Dim ce As New RowCellCustomDrawEventArgs(e.Graphics, e.CellBounds, ap, e.RowIndex, c, _view.GetRowCellValue(e.RowIndex, c), Convert.ToString(e.FormattedValue))
            Try
                _view.RaiseCustomDrawCell(ce)
            Catch
            End Try
            If ce.Handled Then e.Handled = True
        End Sub

        Private Sub Dgv_KeyDown(sender As Object, e As KeyEventArgs)
            If _view IsNot Nothing Then _view.RaiseKeyDown(e)
            If Not e.Handled Then OnKeyDown(e)
            If e.Handled Then e.SuppressKeyPress = True
        End Sub

#End Region

#Region "Editors"

        Friend ReadOnly Property HostedEditor As BaseEdit
            Get
                Return _hosted
            End Get
        End Property

        Friend ReadOnly Property IsEditingCell As Boolean
            Get
                Return _hosted IsNot Nothing OrElse _dgv.IsCurrentCellInEditMode
            End Get
        End Property

        Friend Property EditingValue As Object
            Get
                If _hosted IsNot Nothing Then Return _hosted.EditValue
                If _dgv.IsCurrentCellInEditMode AndAlso _dgv.EditingControl IsNot Nothing Then Return _dgv.EditingControl.Text
                If _view IsNot Nothing Then Return _view.FocusedValue
                Return Nothing
            End Get
            Set(value As Object)
                If _hosted IsNot Nothing Then
                    _hosted.EditValue = value
                ElseIf _dgv.IsCurrentCellInEditMode AndAlso _dgv.EditingControl IsNot Nothing Then
                    _dgv.EditingControl.Text = Convert.ToString(value)
                End If
            End Set
        End Property

        Private Sub Dgv_CellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs)
            If _view Is Nothing Then Return
            If _syncing > 0 Then
                e.Cancel = True
                Return
            End If
            Dim c = ColOf(e.ColumnIndex)
            If c Is Nothing OrElse Not CellEditable(c) Then
                e.Cancel = True
                Return
            End If
            Dim ce As New CancelEventArgs()
            _view.RaiseShowingEditor(ce)
            If ce.Cancel Then
                e.Cancel = True
                Return
            End If
            If TypeOf _dgv.Columns(e.ColumnIndex) Is DataGridViewCheckBoxColumn Then Return
            Dim item = _view.GetRowCellEdit(If(e.RowIndex < _view.RowCount, e.RowIndex, NewItemRowHandle), c)
            If item IsNot Nothing Then
                e.Cancel = True
                ' The key that began the edit (its WM_CHAR begins it again) is kept for the editor opened below.
                If _typedKeys IsNot Nothing Then Return
                _typedKeys = ""
                Dim r = e.RowIndex
                Dim ci = e.ColumnIndex
                BeginInvoke(New MethodInvoker(Sub() ShowHostedEditor(r, ci, item)))
            End If
        End Sub

        Private Sub Dgv_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs)
            If _view Is Nothing Then Return
            Dim tb = TryCast(e.Control, TextBox)
            If tb IsNot Nothing Then
                RemoveHandler tb.TextChanged, AddressOf EditingText_Changed
                AddHandler tb.TextChanged, AddressOf EditingText_Changed
                RemoveHandler tb.KeyDown, AddressOf EditingText_KeyDown
                AddHandler tb.KeyDown, AddressOf EditingText_KeyDown
            End If
            _view.RaiseShownEditor()
        End Sub

        Private Sub EditingText_Changed(sender As Object, e As EventArgs)
            If _view Is Nothing OrElse Not _dgv.IsCurrentCellInEditMode OrElse _dgv.CurrentCell Is Nothing Then Return
            Dim c = ColOf(_dgv.CurrentCell.ColumnIndex)
            If c IsNot Nothing AndAlso _dgv.CurrentCell.RowIndex < _view.RowCount Then _view.RaiseCellValueChanging(_dgv.CurrentCell.RowIndex, c, DirectCast(sender, Control).Text)
        End Sub

        Private Sub EditingText_KeyDown(sender As Object, e As KeyEventArgs)
            If _view Is Nothing Then Return
            _view.RaiseKeyDown(e)
            If Not e.Handled Then OnKeyDown(e)
        End Sub

        Private Sub Dgv_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs)
            If _view IsNot Nothing Then _view.RaiseHiddenEditor()
        End Sub

        ''' <summary>Opens the column's repository-item editor over the cell.</summary>
        Private Sub ShowHostedEditor(rowIndex As Integer, columnIndex As Integer, item As RepositoryItem)
            Dim typed = _typedKeys
            _typedKeys = Nothing
            If _view Is Nothing OrElse IsDisposed Then Return
            CloseHostedEditor(True)
            Dim c = ColOf(columnIndex)
            If c Is Nothing Then Return
            Dim h = rowIndex
            If h >= _view.RowCount Then
                h = _view.AddNewRowCore(False)
                If h < 0 Then Return
                _rowModified = True
                FullSync()
            End If
            Dim ci = DgvIndexOf(c)
            If ci < 0 OrElse h >= _dgv.RowCount Then Return
            Dim ed As BaseEdit
            Try
                ed = item.CreateEditor()
            Catch
                Return
            End Try
            If ed Is Nothing Then Return
            Try
                _dgv.CurrentCell = _dgv(ci, h)
            Catch
            End Try
            _hosted = ed
            _hostedRow = h
            _hostedCol = c
            Dim rect = _dgv.GetCellDisplayRectangle(ci, h, False)
            _dgv.Controls.Add(ed)
            ed.Bounds = rect
            Try
                ed.EditValue = _view.GetRowCellValue(h, c)
            Catch
            End Try
            AddHandler ed.KeyDown, AddressOf Hosted_KeyDown
            AddHandler ed.Leave, AddressOf Hosted_Leave
            AddHandler ed.EditValueChanged, AddressOf Hosted_EditValueChanged
            ed.Focus()
            Dim box = TryCast(ed, TextEdit)?.MaskBox
            If typed <> "" AndAlso box IsNot Nothing AndAlso Not box.ReadOnly Then box.Text = typed : box.SelectionStart = typed.Length
            _view.RaiseShownEditor()
        End Sub

        Private Sub Hosted_EditValueChanged(sender As Object, e As EventArgs)
            If sender IsNot _hosted OrElse _view Is Nothing Then Return
            _view.RaiseCellValueChanging(_hostedRow, _hostedCol, _hosted.EditValue)
        End Sub

        Private Sub Hosted_KeyDown(sender As Object, e As KeyEventArgs)
            If sender IsNot _hosted Then Return
            Select Case e.KeyCode
                Case Keys.Enter, Keys.Tab
                    e.Handled = True
                    PostEditorCore(True)
                    _dgv.Focus()
                Case Keys.Escape
                    e.Handled = True
                    CancelEditorCore()
                    _dgv.Focus()
                Case Else
                    If _view IsNot Nothing Then _view.RaiseKeyDown(e)
            End Select
        End Sub

        Private Sub Hosted_Leave(sender As Object, e As EventArgs)
            If sender IsNot _hosted Then Return
            BeginInvoke(New MethodInvoker(Sub()
                                              If _hosted Is Nothing OrElse sender IsNot _hosted Then Return
                                              If _hosted.ContainsFocus Then Return
                                              Dim f = FindForm()
                                              If f IsNot Nothing AndAlso Form.ActiveForm IsNot Nothing AndAlso Form.ActiveForm IsNot f AndAlso Not f.IsMdiContainer Then Return
                                              PostEditorCore(True)
                                          End Sub))
        End Sub

        ''' <summary>Writes the open editor's value to the cell; closes the editor when asked.</summary>
        Friend Function PostEditorCore(close As Boolean) As Boolean
            If _committing Then Return True
            _committing = True
            Try
                If _hosted IsNot Nothing Then
                    ' Text typed into a date or lookup editor becomes its value first, as on leaving it.
                    If _hosted.IsModified AndAlso TypeOf _hosted Is TextEdit Then DirectCast(_hosted, TextEdit).CommitText()
                    Dim v = _hosted.EditValue
                    Dim h = _hostedRow
                    Dim c = _hostedCol
                    If close Then CloseHostedEditor(False)
                    If _view IsNot Nothing AndAlso h >= 0 AndAlso h < _view.RowCount Then
                        Dim old = _view.GetRowCellValue(h, c)
                        Dim same = Object.Equals(old, v) OrElse ((old Is Nothing OrElse old Is DBNull.Value) AndAlso (v Is Nothing OrElse v Is DBNull.Value))
                        If Not same Then
                            _rowModified = True
                            _view.SetRowCellValueCore(h, c, v)
                        End If
                    End If
                    If close AndAlso _view IsNot Nothing Then _view.RaiseHiddenEditor()
                    Return True
                End If
                If _dgv.IsCurrentCellInEditMode Then
                    Try
                        _dgv.CommitEdit(DataGridViewDataErrorContexts.Commit)
                        If close Then _dgv.EndEdit()
                    Catch
                        Return False
                    End Try
                End If
                Return True
            Finally
                _committing = False
            End Try
        End Function

        Friend Sub CancelEditorCore()
            If _hosted IsNot Nothing Then
                CloseHostedEditor(False)
                If _view IsNot Nothing Then _view.RaiseHiddenEditor()
            ElseIf _dgv.IsCurrentCellInEditMode Then
                Try
                    _dgv.CancelEdit()
                    _dgv.EndEdit()
                Catch
                End Try
            End If
        End Sub

        Private Sub CloseHostedEditor(raise As Boolean)
            Dim ed = _hosted
            If ed Is Nothing Then Return
            _hosted = Nothing
            RemoveHandler ed.KeyDown, AddressOf Hosted_KeyDown
            RemoveHandler ed.Leave, AddressOf Hosted_Leave
            RemoveHandler ed.EditValueChanged, AddressOf Hosted_EditValueChanged
            Try
                _dgv.Controls.Remove(ed)
                If IsHandleCreated Then BeginInvoke(New MethodInvoker(Sub() ed.Dispose())) Else ed.Dispose()
            Catch
            End Try
            _dgv.InvalidateRow(Math.Max(0, Math.Min(_hostedRow, _dgv.RowCount - 1)))
            If raise AndAlso _view IsNot Nothing Then _view.RaiseHiddenEditor()
        End Sub

        Friend Sub ShowEditorCore()
            If _dgv.CurrentCell Is Nothing OrElse _dgv.IsCurrentCellInEditMode OrElse _hosted IsNot Nothing Then Return
            Try
                _dgv.Focus()
                _dgv.BeginEdit(True)
            Catch
            End Try
        End Sub

#End Region

#Region "Hit test"

        Friend Function CalcHitInfoCore(pt As Point) As DevExpress.XtraGrid.Views.Grid.ViewInfo.GridHitInfo
            Dim hi As New DevExpress.XtraGrid.Views.Grid.ViewInfo.GridHitInfo()
            hi.HitPoint = pt
            hi.View = _mainView
            If _view Is Nothing Then Return hi
            Dim ht = _dgv.HitTest(pt.X - _dgv.Left, pt.Y - _dgv.Top)
            Dim col = ColOf(ht.ColumnIndex)
            hi.Column = col
            Select Case ht.Type
                Case DataGridViewHitTestType.Cell
                    If ht.RowIndex < _view.RowCount Then
                        hi.RowHandle = ht.RowIndex
                        hi.HitTest = DevExpress.XtraGrid.Views.Grid.ViewInfo.GridHitTest.RowCell
                    Else
                        hi.RowHandle = NewItemRowHandle
                        hi.HitTest = DevExpress.XtraGrid.Views.Grid.ViewInfo.GridHitTest.RowCell
                    End If
                Case DataGridViewHitTestType.RowHeader
                    hi.RowHandle = If(ht.RowIndex < _view.RowCount, ht.RowIndex, NewItemRowHandle)
                    hi.HitTest = DevExpress.XtraGrid.Views.Grid.ViewInfo.GridHitTest.RowIndicator
                Case DataGridViewHitTestType.ColumnHeader
                    hi.HitTest = DevExpress.XtraGrid.Views.Grid.ViewInfo.GridHitTest.Column
                Case DataGridViewHitTestType.TopLeftHeader
                    hi.HitTest = DevExpress.XtraGrid.Views.Grid.ViewInfo.GridHitTest.ColumnPanel
                Case DataGridViewHitTestType.None
                    hi.HitTest = If(_dgv.ClientRectangle.Contains(pt.X - _dgv.Left, pt.Y - _dgv.Top),
                                    DevExpress.XtraGrid.Views.Grid.ViewInfo.GridHitTest.EmptyRow,
                                    DevExpress.XtraGrid.Views.Grid.ViewInfo.GridHitTest.None)
                Case Else
                    hi.HitTest = DevExpress.XtraGrid.Views.Grid.ViewInfo.GridHitTest.None
            End Select
            Return hi
        End Function

#End Region

        Protected Overrides Sub OnGotFocus(e As EventArgs)
            MyBase.OnGotFocus(e)
            If Not _dgv.Focused Then _dgv.Focus()
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then
                CloseHostedEditor(False)
                _view = Nothing
            End If
            MyBase.Dispose(disposing)
        End Sub

    End Class

    ''' <summary>DataGridView with double buffering, used inside GridControl.</summary>
    Public Class GridDataGridView
        Inherits DataGridView
        Public Sub New()
            DoubleBuffered = True
        End Sub
        ' Enter posts the cell's editor (its own or the column's hosted one) and keeps the focused row, as the real
        ' grid does (no move to the next row); with OptionsNavigation.EnterMoveNextColumn it goes on to the next column.
        Protected Overrides Function ProcessDataGridViewKey(e As KeyEventArgs) As Boolean
            If e.KeyData <> Keys.Enter Then Return MyBase.ProcessDataGridViewKey(e)
            Dim grid = TryCast(Parent, GridControl)
            If grid IsNot Nothing Then grid.PostEditorCore(True) Else EndEdit()
            Focus()
            Dim v = TryCast(grid?.MainView, GridView)
            If v IsNot Nothing AndAlso v.OptionsNavigation.EnterMoveNextColumn Then
                Dim i = v.VisibleColumns.IndexOf(v.FocusedColumn)
                If i >= 0 AndAlso i < v.VisibleColumns.Count - 1 Then v.FocusedColumn = v.VisibleColumns(i + 1)
            End If
            Return True
        End Function
    End Class

    ''' <summary>The views of a grid control (designer: ViewCollection.AddRange).</summary>
    Partial Public Class BaseViewCollection
        Inherits System.Collections.ObjectModel.Collection(Of BaseView)
        Private ReadOnly _grid As GridControl
        Public Sub New(grid As GridControl)
            _grid = grid
        End Sub
        Public Sub AddRange(views As BaseView())
            If views Is Nothing Then Return
            For Each v In views
                If v IsNot Nothing AndAlso Not Contains(v) Then Add(v)
            Next
        End Sub
        Protected Overrides Sub InsertItem(index As Integer, item As BaseView)
            If item Is Nothing OrElse Contains(item) Then Return
            MyBase.InsertItem(index, item)
            If item.GridControl IsNot _grid Then item.GridControl = _grid
        End Sub
    End Class

    ''' <summary>A level of the grid's level tree (master-detail relation and its template view).</summary>
    Partial Public Class GridLevelNode
        Public Sub New()
            Nodes = New GridLevelNodeCollection(Me)
        End Sub
        Public Property RelationName As String = ""
        Public Property LevelTemplate As BaseView
        Public ReadOnly Property Nodes As GridLevelNodeCollection
        Public Property Grid As GridControl
        Public Property Parent As GridLevelNode
        Public ReadOnly Property HasChildren As Boolean
            Get
                Return Nodes.Count > 0
            End Get
        End Property
    End Class

    Partial Public Class GridLevelNodeCollection
        Inherits System.Collections.ObjectModel.Collection(Of GridLevelNode)
        Private ReadOnly _owner As GridLevelNode
        Public Sub New(owner As GridLevelNode)
            _owner = owner
        End Sub
        Public Overloads Function Add(relationName As String, template As BaseView) As GridLevelNode
            Dim n As New GridLevelNode() With {.RelationName = relationName, .LevelTemplate = template}
            Add(n)
            Return n
        End Function
        Public Sub AddRange(nodes As GridLevelNode())
            If nodes Is Nothing Then Return
            For Each n In nodes
                Add(n)
            Next
        End Sub
        Protected Overrides Sub InsertItem(index As Integer, item As GridLevelNode)
            If item Is Nothing Then Return
            item.Parent = _owner
            item.Grid = _owner.Grid
            MyBase.InsertItem(index, item)
        End Sub
    End Class

    ''' <summary>A conditional-format rule of a view (held; icons are not drawn).</summary>
    Partial Public Class GridFormatRule
        Public Property Name As String = ""
        Public Property Column As GridColumn
        Public Property ColumnApplyTo As GridColumn
        Public Property ApplyToRow As Boolean
        Public Property Enabled As Boolean = True
        Public Property StopIfTrue As Boolean
        Public Property Tag As Object
        Public Property Rule As DevExpress.XtraEditors.FormatConditionRuleBase
    End Class

    Partial Public Class GridFormatRuleCollection
        Inherits System.Collections.ObjectModel.Collection(Of GridFormatRule)
        Public Sub AddRange(rules As GridFormatRule())
            For Each r In rules
                Add(r)
            Next
        End Sub
    End Class

    ''' <summary>The record navigator under the grid: first/prev/next/last, append and remove, "{0} of {1}".</summary>
    Partial Public Class GridControlNavigator
        Inherits Panel

        Private ReadOnly _grid As GridControl
        Private ReadOnly _label As New Label() With {.AutoSize = False, .Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleLeft}
        Private ReadOnly _strip As New FlowLayoutPanel() With {.Dock = DockStyle.Left, .AutoSize = True, .WrapContents = False, .Margin = Padding.Empty}

        Public Event ButtonClick As NavigatorButtonClickEventHandler

        Public Sub New(grid As GridControl)
            _grid = grid
            Buttons = New GridNavigatorButtons()
            Dock = DockStyle.Bottom
            Height = 26
            Visible = False
            Controls.Add(_label)
            Controls.Add(_strip)
            For Each b In Buttons.All
                Dim btn As New Button() With {.Text = b.Caption, .Width = 28, .Height = 22, .Margin = New Padding(1), .Tag = b}
                AddHandler btn.Click, AddressOf Button_Click
                _strip.Controls.Add(btn)
            Next
        End Sub

        Public ReadOnly Property Buttons As GridNavigatorButtons
        Public Property TextStringFormat As String = "Record {0} of {1}"
        Public Property TextLocation As Object
        Public Property ShowToolTips As Boolean = True
        Public ReadOnly Property Appearance As New AppearanceObject()

        Friend Sub UpdateState()
            For Each btn As Control In _strip.Controls
                Dim b = DirectCast(btn.Tag, NavigatorButtonBase)
                btn.Visible = b.Visible
                btn.Enabled = b.Enabled
            Next
            Dim v = TryCast(_grid.MainView, ColumnView)
            If v Is Nothing Then
                _label.Text = ""
                Return
            End If
            Dim n = v.RowCount
            Dim f = If(n > 0 AndAlso v.FocusedRowHandle >= 0, v.FocusedRowHandle + 1, 0)
            Try
                _label.Text = String.Format(TextStringFormat, f, n)
            Catch
                _label.Text = f & " / " & n
            End Try
        End Sub

        Private Sub Button_Click(sender As Object, e As EventArgs)
            Dim b = DirectCast(DirectCast(sender, Control).Tag, NavigatorButtonBase)
            Dim ea As New NavigatorButtonClickEventArgs(b)
            RaiseEvent ButtonClick(Me, ea)
            If ea.Handled Then Return
            Dim v = TryCast(_grid.MainView, ColumnView)
            If v Is Nothing Then Return
            Select Case b.ButtonType
                Case NavigatorButtonType.First : v.MoveFirst()
                Case NavigatorButtonType.Prev : v.MovePrev()
                Case NavigatorButtonType.Next : v.MoveNext()
                Case NavigatorButtonType.Last : v.MoveLast()
                ' In this stub the page buttons move by a fixed 10 rows. DevExpress moves by one
                ' page of visible rows, so the step depends on the grid's height there.
                Case NavigatorButtonType.PrevPage : v.MoveBy(-10)
                Case NavigatorButtonType.NextPage : v.MoveBy(10)
                Case NavigatorButtonType.Append : v.AddNewRow()
                Case NavigatorButtonType.Remove
                    If v.FocusedRowHandle >= 0 Then v.DeleteRow(v.FocusedRowHandle)
                Case NavigatorButtonType.EndEdit : v.UpdateCurrentRow()
                Case NavigatorButtonType.CancelEdit : v.CancelUpdateCurrentRow()
                Case NavigatorButtonType.Edit : v.ShowEditor()
            End Select
            UpdateState()
        End Sub
    End Class

    Partial Public Class GridNavigatorButton
        Inherits NavigatorButtonBase
        Public Sub New(type As NavigatorButtonType, caption As String)
            MyBase.New(type)
            Me.Caption = caption
        End Sub
        Public Property Caption As String
        Public Property ImageIndex As Integer = -1
    End Class

    ''' <summary>The navigator's buttons by kind.</summary>
    Partial Public Class GridNavigatorButtons
        Public ReadOnly Property First As New GridNavigatorButton(NavigatorButtonType.First, "|<")
        Public ReadOnly Property PrevPage As New GridNavigatorButton(NavigatorButtonType.PrevPage, "<<")
        Public ReadOnly Property Prev As New GridNavigatorButton(NavigatorButtonType.Prev, "<")
        Public ReadOnly Property [Next] As New GridNavigatorButton(NavigatorButtonType.Next, ">")
        Public ReadOnly Property NextPage As New GridNavigatorButton(NavigatorButtonType.NextPage, ">>")
        Public ReadOnly Property Last As New GridNavigatorButton(NavigatorButtonType.Last, ">|")
        Public ReadOnly Property Append As New GridNavigatorButton(NavigatorButtonType.Append, "+")
        Public ReadOnly Property Remove As New GridNavigatorButton(NavigatorButtonType.Remove, "-")
        Public ReadOnly Property Edit As New GridNavigatorButton(NavigatorButtonType.Edit, "E")
        Public ReadOnly Property EndEdit As New GridNavigatorButton(NavigatorButtonType.EndEdit, "OK")
        Public ReadOnly Property CancelEdit As New GridNavigatorButton(NavigatorButtonType.CancelEdit, "X")
        Public ReadOnly Property CustomButtons As New List(Of NavigatorButtonBase)
        Public ReadOnly Property All As GridNavigatorButton()
            Get
                Return {First, PrevPage, Prev, [Next], NextPage, Last, Append, Remove, Edit, EndEdit, CancelEdit}
            End Get
        End Property
    End Class

End Namespace
