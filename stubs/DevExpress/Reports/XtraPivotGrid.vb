' Stand-in for DevExpress.XtraPivotGrid (PivotGridControl, PivotGridField, event args) and
' DevExpress.Data.PivotGrid.PivotSummaryType. The control computes the data-area summaries by row and
' column field values from its DataSource and shows them in a read-only DataGridView, raising the
' events the forms handle (CustomFieldSort, FieldValueDisplayText, CustomDrawCell, CustomDrawFieldValue,
' CellClick, CellDoubleClick). ExportToXlsx writes the shown table through ClosedXML.
Imports System.Drawing
Imports DevExpress.Utils

Namespace DevExpress.Data.PivotGrid
    Public Enum PivotSummaryType
        Count = 0
        Sum = 1
        Min = 2
        Max = 3
        Average = 4
    End Enum
End Namespace

Namespace DevExpress.XtraPivotGrid

    Public Enum PivotArea
        RowArea = 0
        ColumnArea = 1
        FilterArea = 2
        DataArea = 3
    End Enum

    Public Enum PivotDataProcessingEngine
        [Default] = 0
        Legacy = 1
        Optimized = 2
    End Enum

    Partial Public Class PivotGridField
        Public Property FieldName As String = ""
        Public Property Area As PivotArea = PivotArea.FilterArea
        Public Property AreaIndex As Integer
        Public Property Caption As String = ""
        Public Property Width As Integer = 100
        Public Property SummaryType As DevExpress.Data.PivotGrid.PivotSummaryType = DevExpress.Data.PivotGrid.PivotSummaryType.Sum
        Public ReadOnly Property CellFormat As New FormatInfo()
        Public ReadOnly Property ValueFormat As New FormatInfo()
        Public Sub New()
        End Sub
        Public Sub New(fieldName As String, area As PivotArea)
            Me.FieldName = fieldName : Me.Area = area
        End Sub
        Friend ReadOnly Property DisplayCaption As String
            Get
                Return If(String.IsNullOrEmpty(Caption), FieldName, Caption)
            End Get
        End Property
    End Class

    Partial Public Class PivotGridFieldCollection
        Inherits ObjectModel.Collection(Of PivotGridField)
        Public Sub AddRange(fields As IEnumerable(Of PivotGridField))
            For Each f In fields
                Add(f)
            Next
        End Sub
    End Class

    Partial Public Class PivotGridOptionsView
        Public Property ShowColumnTotals As Boolean = True
        Public Property ShowColumnGrandTotals As Boolean = True
        Public Property ShowRowTotals As Boolean = True
        Public Property ShowRowGrandTotals As Boolean = True
        Public Property ShowDataHeaders As Boolean = True
        Public Property ShowFilterHeaders As Boolean = True
        Public Property FilterSeparatorBarPadding As Integer
        Public Property RowTreeOffset As Integer
        Public Property RowTreeWidth As Integer
    End Class

    Partial Public Class PivotGridOptionsCustomization
        Public Property AllowDrag As Boolean = True
    End Class

    Partial Public Class PivotGridOptionsData
        Public Property DataProcessingEngine As PivotDataProcessingEngine = PivotDataProcessingEngine.Default
    End Class

    Partial Public Class PivotGridOptionsDataField
        Public Property RowHeaderWidth As Integer = 100
    End Class

    Partial Public Class PivotGridAppearances
        Public ReadOnly Property FocusedCell As New AppearanceObject()
    End Class

    Partial Public Class PivotGridCustomFieldSortEventArgs
        Inherits EventArgs
        Public ReadOnly Property Field As PivotGridField
        Public ReadOnly Property Value1 As Object
        Public ReadOnly Property Value2 As Object
        Public Property Result As Integer
        Public Property Handled As Boolean
        Friend Sub New(field As PivotGridField, value1 As Object, value2 As Object)
            Me.Field = field : Me.Value1 = value1 : Me.Value2 = value2
        End Sub
    End Class

    Partial Public Class PivotFieldDisplayTextEventArgs
        Inherits EventArgs
        Public ReadOnly Property Field As PivotGridField
        Public ReadOnly Property Value As Object
        Public Property DisplayText As String
        Friend Sub New(field As PivotGridField, value As Object, text As String)
            Me.Field = field : Me.Value = value : DisplayText = text
        End Sub
    End Class

    ''' <summary>A source row behind a cell; fields by name.</summary>
    Partial Public Class PivotDrillDownDataRow
        Private ReadOnly _values As Dictionary(Of String, Object)
        Friend Sub New(values As Dictionary(Of String, Object))
            _values = values
        End Sub
        Default Public ReadOnly Property Item(fieldName As String) As Object
            Get
                Dim v As Object = Nothing
                _values.TryGetValue(fieldName, v)
                Return v
            End Get
        End Property
    End Class

    Partial Public Class PivotDrillDownDataSource
        Implements IEnumerable(Of PivotDrillDownDataRow)
        Private ReadOnly _rows As List(Of PivotDrillDownDataRow)
        Friend Sub New(rows As IEnumerable(Of Dictionary(Of String, Object)))
            _rows = rows.Select(Function(r) New PivotDrillDownDataRow(r)).ToList()
        End Sub
        Default Public ReadOnly Property Item(index As Integer) As PivotDrillDownDataRow
            Get
                Return _rows(index)
            End Get
        End Property
        Public Function GetEnumerator() As IEnumerator(Of PivotDrillDownDataRow) Implements IEnumerable(Of PivotDrillDownDataRow).GetEnumerator
            Return _rows.GetEnumerator()
        End Function
        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _rows.GetEnumerator()
        End Function
    End Class

    ''' <summary>A data cell: its row/column field values, value and source rows.</summary>
    Partial Public Class PivotCellEventArgs
        Inherits EventArgs
        Friend ReadOnly Keys As Dictionary(Of PivotGridField, Object)
        Friend ReadOnly SourceRows As List(Of Dictionary(Of String, Object))
        Public ReadOnly Property Value As Object
        Public ReadOnly Property DataField As PivotGridField
        Friend Sub New(keys As Dictionary(Of PivotGridField, Object), rows As List(Of Dictionary(Of String, Object)), value As Object, dataField As PivotGridField)
            Me.Keys = keys : SourceRows = rows : Me.Value = value : Me.DataField = dataField
        End Sub
        Public Function GetFieldValue(field As PivotGridField) As Object
            Dim v As Object = Nothing
            If field IsNot Nothing AndAlso Keys.TryGetValue(field, v) Then Return v
            Return Nothing
        End Function
        Public Function CreateDrillDownDataSource() As PivotDrillDownDataSource
            Return New PivotDrillDownDataSource(SourceRows)
        End Function
    End Class

    Partial Public Class PivotCustomDrawCellEventArgs
        Inherits PivotCellEventArgs
        Public ReadOnly Property Appearance As AppearanceObject
        Friend Sub New(keys As Dictionary(Of PivotGridField, Object), rows As List(Of Dictionary(Of String, Object)), value As Object, dataField As PivotGridField, appearance As AppearanceObject)
            MyBase.New(keys, rows, value, dataField)
            Me.Appearance = appearance
        End Sub
    End Class

    Partial Public Class PivotCustomDrawFieldValueEventArgs
        Inherits EventArgs
        Public ReadOnly Property Field As PivotGridField
        Public ReadOnly Property Value As Object
        Public ReadOnly Property Appearance As AppearanceObject
        Friend Sub New(field As PivotGridField, value As Object, appearance As AppearanceObject)
            Me.Field = field : Me.Value = value : Me.Appearance = appearance
        End Sub
    End Class

    Partial Public Class PivotGridControl
        Inherits UserControl
        Implements ISupportInitialize

        ''' <summary>
        ''' The pivot is shown as a plain read-only DataGridView: one column per row field, then one
        ''' column per column key and data field. DevExpress instead draws its own pivot layout,
        ''' with field headers and row and column value trees.
        ''' </summary>
        Private ReadOnly _grid As New DataGridView()
        Private _dataSource As Object
        ' What each grid cell stands for: row key index, column key index (-1 for grand total), data field.
        Private _rowKeys As New List(Of Object())
        Private _colKeys As New List(Of Object())
        Private _rowFields As New List(Of PivotGridField)
        Private _colFields As New List(Of PivotGridField)
        Private _dataFields As New List(Of PivotGridField)
        Private _cellMap As New List(Of Tuple(Of Integer, PivotGridField))
        Private _rows As New List(Of Dictionary(Of String, Object))
        Private _hasGrandRow As Boolean
        ' Source rows by "row key|column key" (an empty key part stands for all values: totals).
        Private _index As New Dictionary(Of String, List(Of Dictionary(Of String, Object)))

        Public ReadOnly Property Fields As New PivotGridFieldCollection()
        Public ReadOnly Property OptionsView As New PivotGridOptionsView()
        Public ReadOnly Property OptionsCustomization As New PivotGridOptionsCustomization()
        Public ReadOnly Property OptionsData As New PivotGridOptionsData()
        Public ReadOnly Property OptionsDataField As New PivotGridOptionsDataField()
        Public Shadows ReadOnly Property Appearance As New PivotGridAppearances()

        Public Event CustomFieldSort As EventHandler(Of PivotGridCustomFieldSortEventArgs)
        Public Event FieldValueDisplayText As EventHandler(Of PivotFieldDisplayTextEventArgs)
        Public Event CustomDrawCell As EventHandler(Of PivotCustomDrawCellEventArgs)
        Public Event CustomDrawFieldValue As EventHandler(Of PivotCustomDrawFieldValueEventArgs)
        Public Event CellClick As EventHandler(Of PivotCellEventArgs)
        Public Event CellDoubleClick As EventHandler(Of PivotCellEventArgs)

        Public Sub New()
            _grid.Dock = DockStyle.Fill
            _grid.ReadOnly = True
            _grid.AllowUserToAddRows = False
            _grid.AllowUserToDeleteRows = False
            _grid.RowHeadersVisible = False
            _grid.SelectionMode = DataGridViewSelectionMode.CellSelect
            Controls.Add(_grid)
            AddHandler _grid.CellFormatting, AddressOf Grid_CellFormatting
            AddHandler _grid.CellClick, Sub(s, e) RaiseCellEvent(e.RowIndex, e.ColumnIndex, False)
            AddHandler _grid.CellDoubleClick, Sub(s, e) RaiseCellEvent(e.RowIndex, e.ColumnIndex, True)
        End Sub

        Public Property DataSource As Object
            Get
                Return _dataSource
            End Get
            Set(value As Object)
                _dataSource = value
                RefreshData()
            End Set
        End Property

        ''' <summary>The table shown: header captions then one text row per grid row.</summary>
        Public Function GetDisplayTable() As List(Of String())
            Dim t As New List(Of String())
            t.Add(_grid.Columns.Cast(Of DataGridViewColumn)().Select(Function(c) c.HeaderText).ToArray())
            For Each r As DataGridViewRow In _grid.Rows
                t.Add(r.Cells.Cast(Of DataGridViewCell)().Select(Function(c) Convert.ToString(c.Value)).ToArray())
            Next
            Return t
        End Function

        Private Function CompareFieldValues(f As PivotGridField, a As Object, b As Object) As Integer
            ' This stub raises CustomFieldSort for every comparison of every row and column field
            ' while keys are sorted. DevExpress raises it only for fields whose SortMode is
            ' Custom.
            Dim e As New PivotGridCustomFieldSortEventArgs(f, a, b)
            RaiseEvent CustomFieldSort(Me, e)
            If e.Handled Then Return e.Result
            Return DevExpress.XtraReports.UI.ReportExpression.CompareValues(a, b)
        End Function

        Private Function KeyCompare(fields As List(Of PivotGridField), a As Object(), b As Object()) As Integer
            For i = 0 To fields.Count - 1
                Dim c = CompareFieldValues(fields(i), a(i), b(i))
                If c <> 0 Then Return c
            Next
            Return 0
        End Function

        Private Shared Function KeyOf(row As Dictionary(Of String, Object), fields As List(Of PivotGridField)) As Object()
            Return fields.Select(Function(f)
                                     Dim found As Boolean
                                     Dim v = DevExpress.StandinRows.FieldValue(row, f.FieldName, found)
                                     Return If(v Is DBNull.Value, Nothing, v)
                                 End Function).ToArray()
        End Function

        Private Shared Function KeyText(k As Object()) As String
            Return "#" & String.Join(ChrW(31), k.Select(Function(v) DevExpress.XtraReports.UI.ReportExpression.ToText(v)))
        End Function

        Private Sub AddToIndex(key As String, row As Dictionary(Of String, Object))
            Dim list As List(Of Dictionary(Of String, Object)) = Nothing
            If Not _index.TryGetValue(key, list) Then
                list = New List(Of Dictionary(Of String, Object))
                _index(key) = list
            End If
            list.Add(row)
        End Sub

        Private Function DisplayText(f As PivotGridField, v As Object) As String
            Dim text = f.ValueFormat.GetDisplayText(v)
            Dim e As New PivotFieldDisplayTextEventArgs(f, v, text)
            RaiseEvent FieldValueDisplayText(Me, e)
            Return e.DisplayText
        End Function

        Private Shared Function Summarize(f As PivotGridField, rows As IEnumerable(Of Dictionary(Of String, Object))) As Object
            Dim vals As New List(Of Object)
            For Each r In rows
                Dim found As Boolean
                Dim v = DevExpress.StandinRows.FieldValue(r, f.FieldName, found)
                If v IsNot Nothing AndAlso v IsNot DBNull.Value Then vals.Add(v)
            Next
            Dim func As DevExpress.XtraReports.UI.SummaryFunc
            Select Case f.SummaryType
                Case DevExpress.Data.PivotGrid.PivotSummaryType.Count : Return vals.Count
                Case DevExpress.Data.PivotGrid.PivotSummaryType.Min : func = DevExpress.XtraReports.UI.SummaryFunc.Min
                Case DevExpress.Data.PivotGrid.PivotSummaryType.Max : func = DevExpress.XtraReports.UI.SummaryFunc.Max
                Case DevExpress.Data.PivotGrid.PivotSummaryType.Average : func = DevExpress.XtraReports.UI.SummaryFunc.Avg
                Case Else : func = DevExpress.XtraReports.UI.SummaryFunc.Sum
            End Select
            If vals.Count = 0 Then Return Nothing
            Dim ctx As New DevExpress.XtraReports.UI.EvalContext With {.AggregateRows = vals.Select(Function(v) New Dictionary(Of String, Object) From {{"v", v}}).ToList()}
            Return DevExpress.XtraReports.UI.ReportExpression.Aggregate(func, ctx, Function(c) c.Row("v"))
        End Function

        Private Function RowsFor(rowIndex As Integer, colIndex As Integer) As List(Of Dictionary(Of String, Object))
            Dim key = If(rowIndex < 0, "", KeyText(_rowKeys(rowIndex))) & "|" & If(colIndex < 0, "", KeyText(_colKeys(colIndex)))
            Dim list As List(Of Dictionary(Of String, Object)) = Nothing
            If _index.TryGetValue(key, list) Then Return list
            Return New List(Of Dictionary(Of String, Object))
        End Function

        ''' <summary>Recomputes the summaries from DataSource and refills the grid.</summary>
        Public Sub RefreshData()
            _rows = If(DevExpress.StandinRows.GetRows(_dataSource, ""), New List(Of Dictionary(Of String, Object)))
            Dim visible = Fields.ToList()
            _rowFields = visible.Where(Function(f) f.Area = PivotArea.RowArea).OrderBy(Function(f) f.AreaIndex).ToList()
            _colFields = visible.Where(Function(f) f.Area = PivotArea.ColumnArea).OrderBy(Function(f) f.AreaIndex).ToList()
            _dataFields = visible.Where(Function(f) f.Area = PivotArea.DataArea).OrderBy(Function(f) f.AreaIndex).ToList()

            _rowKeys = New List(Of Object())
            _colKeys = New List(Of Object())
            _index = New Dictionary(Of String, List(Of Dictionary(Of String, Object)))
            Dim seenRow As New HashSet(Of String), seenCol As New HashSet(Of String)
            For Each r In _rows
                Dim rk = KeyOf(r, _rowFields), ck = KeyOf(r, _colFields)
                Dim rt = KeyText(rk), ct = KeyText(ck)
                If seenRow.Add(rt) Then _rowKeys.Add(rk)
                If seenCol.Add(ct) Then _colKeys.Add(ck)
                AddToIndex(rt & "|" & ct, r)
                AddToIndex(rt & "|", r)
                AddToIndex("|" & ct, r)
                AddToIndex("|", r)
            Next
            _rowKeys.Sort(Function(a, b) KeyCompare(_rowFields, a, b))
            _colKeys.Sort(Function(a, b) KeyCompare(_colFields, a, b))

            _grid.SuspendLayout()
            _grid.Rows.Clear()
            _grid.Columns.Clear()
            _cellMap = New List(Of Tuple(Of Integer, PivotGridField))
            For Each f In _rowFields
                _grid.Columns.Add("r" & _grid.Columns.Count, f.DisplayCaption)
                _cellMap.Add(Nothing)
            Next
            ' Only grand totals are built. ShowRowTotals and ShowColumnTotals are never read, so
            ' two or more row or column fields get no subtotals. DevExpress shows these subtotals
            ' by default.
            Dim showGrandColumn = OptionsView.ShowColumnGrandTotals AndAlso _colFields.Count > 0
            For ci = 0 To _colKeys.Count - 1 + If(showGrandColumn, 1, 0)
                Dim colCaption As String
                If ci < _colKeys.Count Then
                    Dim key = _colKeys(ci)
                    colCaption = String.Join(" | ", _colFields.Select(Function(f, i) DisplayText(f, key(i))))
                Else
                    colCaption = "Grand Total"
                End If
                For Each df In _dataFields
                    Dim cap = If(_dataFields.Count > 1 OrElse colCaption = "", (colCaption & " " & df.DisplayCaption).Trim(), colCaption)
                    _grid.Columns.Add("c" & _grid.Columns.Count, cap)
                    _cellMap.Add(Tuple.Create(If(ci < _colKeys.Count, ci, -1), df))
                Next
            Next

            For ri = 0 To _rowKeys.Count - 1
                AddGridRow(ri)
            Next
            _hasGrandRow = OptionsView.ShowRowGrandTotals AndAlso _rowFields.Count > 0 AndAlso _rowKeys.Count > 0
            If _hasGrandRow Then AddGridRow(-1)
            For i = 0 To Math.Min(_rowFields.Count, _grid.Columns.Count) - 1
                _grid.Columns(i).Width = Math.Max(40, _rowFields(i).Width)
            Next
            If Not Appearance.FocusedCell.BackColor.IsEmpty Then _grid.DefaultCellStyle.SelectionBackColor = Appearance.FocusedCell.BackColor
            If Not Appearance.FocusedCell.ForeColor.IsEmpty Then _grid.DefaultCellStyle.SelectionForeColor = Appearance.FocusedCell.ForeColor
            _grid.ResumeLayout()
        End Sub

        Private Sub AddGridRow(ri As Integer)
            Dim values As New List(Of Object)
            For i = 0 To _rowFields.Count - 1
                values.Add(If(ri < 0, If(i = 0, "Grand Total", ""), DisplayText(_rowFields(i), _rowKeys(ri)(i))))
            Next
            For Each m In _cellMap.Skip(_rowFields.Count)
                Dim v = Summarize(m.Item2, RowsFor(ri, m.Item1))
                values.Add(m.Item2.CellFormat.GetDisplayText(v))
            Next
            _grid.Rows.Add(values.ToArray())
        End Sub

        Private Function KeysFor(rowIndex As Integer, colIndex As Integer) As Dictionary(Of PivotGridField, Object)
            Dim d As New Dictionary(Of PivotGridField, Object)
            If rowIndex >= 0 AndAlso rowIndex < _rowKeys.Count Then
                For i = 0 To _rowFields.Count - 1
                    d(_rowFields(i)) = _rowKeys(rowIndex)(i)
                Next
            End If
            If colIndex >= 0 AndAlso colIndex < _colKeys.Count Then
                For i = 0 To _colFields.Count - 1
                    d(_colFields(i)) = _colKeys(colIndex)(i)
                Next
            End If
            Return d
        End Function

        Private Function CellArgs(gridRow As Integer, gridCol As Integer, Optional appearance As AppearanceObject = Nothing) As PivotCellEventArgs
            If gridRow < 0 OrElse gridCol < 0 OrElse gridCol >= _cellMap.Count Then Return Nothing
            Dim m = _cellMap(gridCol)
            If m Is Nothing Then Return Nothing
            Dim ri = If(gridRow < _rowKeys.Count, gridRow, -1)
            Dim rows = RowsFor(ri, m.Item1)
            Dim value = Summarize(m.Item2, rows)
            If appearance IsNot Nothing Then Return New PivotCustomDrawCellEventArgs(KeysFor(ri, m.Item1), rows, value, m.Item2, appearance)
            Return New PivotCellEventArgs(KeysFor(ri, m.Item1), rows, value, m.Item2)
        End Function

        Private Sub RaiseCellEvent(gridRow As Integer, gridCol As Integer, isDouble As Boolean)
            Dim e = CellArgs(gridRow, gridCol)
            If e Is Nothing Then Return
            If isDouble Then
                RaiseEvent CellDoubleClick(Me, e)
            Else
                RaiseEvent CellClick(Me, e)
            End If
        End Sub

        ''' <summary>
        ''' CustomDrawFieldValue and CustomDrawCell are raised from DataGridView formatting. A
        ''' handler can therefore only change the back color, fore color and font through
        ''' Appearance. DevExpress passes a Graphics and a Handled flag, so a handler can paint the
        ''' cell itself. Grand-total row labels and column headers raise no CustomDrawFieldValue
        ''' here.
        ''' </summary>
        Private Sub Grid_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs)
            If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Return
            Dim ap As New AppearanceObject()
            If e.ColumnIndex < _rowFields.Count Then
                If e.RowIndex >= _rowKeys.Count Then Return
                Dim fe As New PivotCustomDrawFieldValueEventArgs(_rowFields(e.ColumnIndex), _rowKeys(e.RowIndex)(e.ColumnIndex), ap)
                RaiseEvent CustomDrawFieldValue(Me, fe)
            Else
                Dim ce = TryCast(CellArgs(e.RowIndex, e.ColumnIndex, ap), PivotCustomDrawCellEventArgs)
                If ce Is Nothing Then Return
                RaiseEvent CustomDrawCell(Me, ce)
            End If
            If Not ap.BackColor.IsEmpty Then e.CellStyle.BackColor = ap.BackColor
            If Not ap.ForeColor.IsEmpty Then e.CellStyle.ForeColor = ap.ForeColor
            If ap.HasFont Then e.CellStyle.Font = ap.Font
        End Sub

        Public Sub BestFit()
            Try
                _grid.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
            Catch
            End Try
        End Sub

        ''' <summary>Writes the shown table to an .xlsx file (numbers stay numbers).</summary>
        Public Sub ExportToXlsx(filePath As String)
            ' The sheet is built from the grid's display text. Data cells whose text parses as a
            ' decimal in the current culture become numbers, and all other cells are written as
            ' text, so colors and cell formats are not carried over. DevExpress export keeps the
            ' pivot's formatting and layout.
            Using wb As New ClosedXML.Excel.XLWorkbook()
                Dim ws = wb.Worksheets.Add("Pivot")
                Dim t = GetDisplayTable()
                For r = 0 To t.Count - 1
                    For c = 0 To t(r).Length - 1
                        Dim s = t(r)(c)
                        Dim d As Decimal
                        If r > 0 AndAlso c >= _rowFields.Count AndAlso Decimal.TryParse(s, Globalization.NumberStyles.Any, Globalization.CultureInfo.CurrentCulture, d) Then
                            ws.Cell(r + 1, c + 1).Value = d
                        Else
                            ws.Cell(r + 1, c + 1).Value = s
                        End If
                    Next
                Next
                wb.SaveAs(filePath)
            End Using
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        ''' <summary>
        ''' EndInit does not refresh the grid. The grid is rebuilt only when DataSource is set or
        ''' RefreshData is called, so field changes made after that do not show until the next
        ''' refresh. DevExpress updates its layout itself when fields change.
        ''' </summary>
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
