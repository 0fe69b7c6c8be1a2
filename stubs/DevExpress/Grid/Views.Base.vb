' Stand-in for DevExpress (DevExpress.XtraGrid.Views.Base): BaseView, ColumnView and their event args.
' ColumnView holds the data side of a grid view: the bound rows in view order (row handles 0..RowCount-1),
' cell values, filtering, sorting, selection, summaries and the row events. GridView shows it.
Imports DevExpress.Data
Imports DevExpress.Utils
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraEditors.Repository

Namespace DevExpress.XtraGrid.Views.Base

    Public Enum ShowFilterPanelMode
        [Default] = 0
        ShowAlways = 1
        Never = 2
    End Enum

    Public Enum ShowButtonModeEnum
        [Default] = 0
        ShowAlways = 1
        ShowForFocusedRow = 2
        ShowForFocusedCell = 3
        ShowOnlyInEditor = 4
    End Enum

    Partial Public Class CellValueChangedEventArgs
        Inherits EventArgs
        Public ReadOnly Property RowHandle As Integer
        Public ReadOnly Property Column As GridColumn
        Public ReadOnly Property Value As Object
        Public Sub New(rowHandle As Integer, column As GridColumn, value As Object)
            Me.RowHandle = rowHandle : Me.Column = column : Me.Value = value
        End Sub
    End Class

    Partial Public Class FocusedRowChangedEventArgs
        Inherits EventArgs
        Public ReadOnly Property PrevFocusedRowHandle As Integer
        Public ReadOnly Property FocusedRowHandle As Integer
        Public Sub New(prevFocusedRowHandle As Integer, focusedRowHandle As Integer)
            Me.PrevFocusedRowHandle = prevFocusedRowHandle : Me.FocusedRowHandle = focusedRowHandle
        End Sub
    End Class

    Partial Public Class FocusedColumnChangedEventArgs
        Inherits EventArgs
        Public ReadOnly Property PrevFocusedColumn As GridColumn
        Public ReadOnly Property FocusedColumn As GridColumn
        Public Sub New(prev As GridColumn, focused As GridColumn)
            PrevFocusedColumn = prev : FocusedColumn = focused
        End Sub
    End Class

    Partial Public Class RowObjectEventArgs
        Inherits EventArgs
        Public ReadOnly Property RowHandle As Integer
        Public ReadOnly Property Row As Object
        Public Sub New(rowHandle As Integer, row As Object)
            Me.RowHandle = rowHandle : Me.Row = row
        End Sub
    End Class

    Partial Public Class ValidateRowEventArgs
        Inherits RowObjectEventArgs
        Public Property Valid As Boolean = True
        Public Property ErrorText As String = ""
        Public Sub New(rowHandle As Integer, row As Object)
            MyBase.New(rowHandle, row)
        End Sub
    End Class

    Public Enum ExceptionMode
        DisplayError = 0
        ThrowException = 1
        NoAction = 2
        Ignore = 3
    End Enum

    Partial Public Class InvalidRowExceptionEventArgs
        Inherits RowObjectEventArgs
        Public Property ErrorText As String = ""
        Public Property ExceptionMode As ExceptionMode = ExceptionMode.DisplayError
        Public Property WindowCaption As String = ""
        Public ReadOnly Property Exception As Exception
        Public Sub New(rowHandle As Integer, row As Object, errorText As String, ex As Exception)
            MyBase.New(rowHandle, row)
            Me.ErrorText = errorText : Me.Exception = ex
        End Sub
    End Class

    Partial Public Class CustomColumnDisplayTextEventArgs
        Inherits EventArgs
        Public ReadOnly Property Column As GridColumn
        Public ReadOnly Property Value As Object
        Public ReadOnly Property ListSourceRowIndex As Integer
        Public ReadOnly Property GroupRowHandle As Integer
        Public ReadOnly Property IsForGroupRow As Boolean
        Public Property DisplayText As String
        Friend ReadOnly RowHandleCore As Integer
        Public Sub New(rowHandle As Integer, column As GridColumn, value As Object, displayText As String)
            RowHandleCore = rowHandle
            ' ListSourceRowIndex and GroupRowHandle both take the view row handle in this stub. In
            ' DevExpress, ListSourceRowIndex is the row's index in the data source, which differs
            ' from the handle once rows are sorted or filtered.
            ListSourceRowIndex = rowHandle
            GroupRowHandle = rowHandle
            Me.Column = column : Me.Value = value : Me.DisplayText = displayText
        End Sub
    End Class

    Partial Public Class CustomColumnDataEventArgs
        Inherits EventArgs
        Public ReadOnly Property Column As GridColumn
        Public ReadOnly Property ListSourceRowIndex As Integer
        Public ReadOnly Property Row As Object
        Public ReadOnly Property IsGetData As Boolean
        Public ReadOnly Property IsSetData As Boolean
        Public Property Value As Object
        Public Sub New(column As GridColumn, listSourceRowIndex As Integer, row As Object, value As Object, isGet As Boolean)
            Me.Column = column : Me.ListSourceRowIndex = listSourceRowIndex : Me.Row = row
            Me.Value = value : IsGetData = isGet : IsSetData = Not isGet
        End Sub
    End Class

    Partial Public Class RowCellCustomDrawEventArgs
        Inherits EventArgs
        Public ReadOnly Property RowHandle As Integer
        Public ReadOnly Property Column As GridColumn
        Public ReadOnly Property CellValue As Object
        Public Property DisplayText As String
        Public ReadOnly Property Appearance As AppearanceObject
        Public ReadOnly Property Bounds As Rectangle
        Public ReadOnly Property Graphics As Graphics
        Public Property Handled As Boolean
        Public ReadOnly Property Cache As Object
        Public Sub New(graphics As Graphics, bounds As Rectangle, appearance As AppearanceObject, rowHandle As Integer, column As GridColumn, cellValue As Object, displayText As String)
            Me.Graphics = graphics : Me.Bounds = bounds : Me.Appearance = appearance
            Me.RowHandle = rowHandle : Me.Column = column : Me.CellValue = cellValue : Me.DisplayText = displayText
        End Sub
        ''' <summary>
        ''' Empty in this stub, so a handler that calls it for the standard cell painting gets
        ''' nothing drawn. DevExpress paints the cell's default look here.
        ''' </summary>
        Public Sub DefaultDraw()
        End Sub
    End Class

    ''' <summary>Base of every grid view: its grid control, name, appearance and layout file.</summary>
    Partial Public Class BaseView
        Inherits Component
        Implements ISupportInitialize

        Private _grid As GridControl
        Protected _initCount As Integer

        Public Property Name As String = ""
        Public Property Tag As Object
        Public Property ViewCaption As String = ""
        Public Property DetailHeight As Integer = 350
        Public Property LevelName As String = ""
        Public ReadOnly Property Appearance As New DevExpress.XtraGrid.Views.Grid.GridViewAppearances()
        Public ReadOnly Property AppearancePrint As New DevExpress.XtraGrid.Views.Grid.GridViewAppearances()
        Public ReadOnly Property PaintStyleName As String = "Default"

        Public Event KeyDown As KeyEventHandler
        Public Event KeyUp As KeyEventHandler
        Public Event KeyPress As KeyPressEventHandler
        Public Event Click As EventHandler
        Public Event DoubleClick As EventHandler
        Public Event MouseDown As MouseEventHandler
        Public Event MouseUp As MouseEventHandler
        Public Event MouseMove As MouseEventHandler
        Public Event MouseWheel As MouseEventHandler
        Public Event GotFocus As EventHandler
        Public Event LostFocus As EventHandler
        Public Event DataSourceChanged As EventHandler
        Public Event Layout As EventHandler

        Public Property GridControl As GridControl
            Get
                Return _grid
            End Get
            Set(value As GridControl)
                If _grid Is value Then Return
                _grid = value
                If value IsNot Nothing AndAlso Not value.ViewCollection.Contains(Me) Then value.ViewCollection.Add(Me)
                OnGridControlChanged()
            End Set
        End Property

        Protected Overridable Sub OnGridControlChanged()
        End Sub

        Public ReadOnly Property IsLoading As Boolean
            Get
                Return _initCount > 0
            End Get
        End Property

        Public Overridable ReadOnly Property IsDetailView As Boolean
            Get
                Return False
            End Get
        End Property

        Public Overridable ReadOnly Property IsFocusedView As Boolean
            Get
                Return _grid IsNot Nothing AndAlso _grid.MainView Is Me
            End Get
        End Property

        Public Overridable ReadOnly Property DataSource As Object
            Get
                If _grid Is Nothing Then Return Nothing
                Return _grid.DataSource
            End Get
        End Property

        Public Overridable Sub BeginInit() Implements ISupportInitialize.BeginInit
            _initCount += 1
        End Sub

        Public Overridable Sub EndInit() Implements ISupportInitialize.EndInit
            If _initCount > 0 Then _initCount -= 1
            If _initCount = 0 Then OnEndInit()
        End Sub

        Protected Overridable Sub OnEndInit()
        End Sub

        Public Overridable Sub BeginUpdate()
        End Sub

        Public Overridable Sub EndUpdate()
        End Sub

        Public Overridable Sub RefreshData()
        End Sub

        Public Overridable Sub LayoutChanged()
        End Sub

        Public Sub Invalidate()
            ' Calls LayoutChanged, so a repaint request also recalculates the layout. In
            ' DevExpress, Invalidate only redraws the view.
            LayoutChanged()
        End Sub

        Public Overridable Function PostEditor() As Boolean
            Return True
        End Function

        Public Overridable Sub CloseEditor()
        End Sub

        Public Overridable Sub ShowEditor()
        End Sub

        Public Overridable Sub HideEditor()
        End Sub

        Public Overridable Function UpdateCurrentRow() As Boolean
            Return True
        End Function

        Public Sub Focus()
            If _grid IsNot Nothing Then _grid.Focus()
        End Sub

        Public Sub ShowPrintPreview()
            If _grid IsNot Nothing Then _grid.ShowPrintPreview()
        End Sub

        Public Sub ShowRibbonPrintPreview()
            If _grid IsNot Nothing Then _grid.ShowRibbonPrintPreview()
        End Sub

        Public Sub Print()
            If _grid IsNot Nothing Then _grid.Print()
        End Sub

        Public Sub ExportToXlsx(filePath As String)
            GridExporter.ExportXlsx(TryCast(Me, ColumnView), filePath)
        End Sub

        ''' <summary>
        ''' In this overload and the other overloads taking options, the options argument is ignored
        ''' in this stub. DevExpress applies the given export options.
        ''' </summary>
        Public Sub ExportToXlsx(filePath As String, options As Object)
            GridExporter.ExportXlsx(TryCast(Me, ColumnView), filePath)
        End Sub

        ''' <summary>
        ''' Both ExportToXls overloads write the same XLSX output as ExportToXlsx in this stub.
        ''' DevExpress writes the older XLS format.
        ''' </summary>
        Public Sub ExportToXls(filePath As String)
            GridExporter.ExportXlsx(TryCast(Me, ColumnView), filePath)
        End Sub

        Public Sub ExportToXls(filePath As String, options As Object)
            GridExporter.ExportXlsx(TryCast(Me, ColumnView), filePath)
        End Sub

        Public Sub ExportToCsv(filePath As String)
            GridExporter.ExportCsv(TryCast(Me, ColumnView), filePath)
        End Sub

        Public Sub ExportToCsv(filePath As String, options As Object)
            GridExporter.ExportCsv(TryCast(Me, ColumnView), filePath)
        End Sub

        ''' <summary>Writes the column order, visibility and width to an XML file or stream.</summary>
        Public Overridable Sub SaveLayoutToXml(xmlFile As String)
        End Sub

        ''' <summary>
        ''' BaseView's layout save and restore bodies are empty in this stub, so no file or stream
        ''' is written or read unless a subclass overrides them. DevExpress saves and restores the
        ''' view layout.
        ''' </summary>
        Public Overridable Sub SaveLayoutToXml(stream As IO.Stream)
        End Sub

        Public Overridable Sub RestoreLayoutFromXml(xmlFile As String)
        End Sub

        Public Overridable Sub RestoreLayoutFromXml(stream As IO.Stream)
        End Sub

        Public Sub SaveLayoutToStream(stream As IO.Stream)
            SaveLayoutToXml(stream)
        End Sub

        Public Sub RestoreLayoutFromStream(stream As IO.Stream)
            RestoreLayoutFromXml(stream)
        End Sub

        Protected Friend Sub RaiseKeyDown(e As KeyEventArgs)
            RaiseEvent KeyDown(Me, e)
        End Sub
        Protected Friend Sub RaiseKeyUp(e As KeyEventArgs)
            RaiseEvent KeyUp(Me, e)
        End Sub
        Protected Friend Sub RaiseKeyPress(e As KeyPressEventArgs)
            RaiseEvent KeyPress(Me, e)
        End Sub
        Protected Friend Sub RaiseClick(e As EventArgs)
            RaiseEvent Click(Me, e)
        End Sub
        Protected Friend Sub RaiseDoubleClick(e As EventArgs)
            RaiseEvent DoubleClick(Me, e)
        End Sub
        Protected Friend Sub RaiseMouseDown(e As MouseEventArgs)
            RaiseEvent MouseDown(Me, e)
        End Sub
        Protected Friend Sub RaiseMouseUp(e As MouseEventArgs)
            RaiseEvent MouseUp(Me, e)
        End Sub
        Protected Friend Sub RaiseMouseMove(e As MouseEventArgs)
            RaiseEvent MouseMove(Me, e)
        End Sub
        Protected Friend Sub RaiseGotFocus(e As EventArgs)
            RaiseEvent GotFocus(Me, e)
        End Sub
        Protected Friend Sub RaiseLostFocus(e As EventArgs)
            RaiseEvent LostFocus(Me, e)
        End Sub
        Protected Friend Sub RaiseDataSourceChanged()
            RaiseEvent DataSourceChanged(Me, EventArgs.Empty)
        End Sub
    End Class

End Namespace
