' Stand-in for DevExpress (DevExpress.XtraGrid.Views.Base.ColumnView): the data side of a grid view.
' Rows come from the grid's DataSource (DataTable, DataView, BindingSource, DataSet+DataMember, lists);
' row handles are 0..RowCount-1 in view order after filter and sort.
Imports System.Text.RegularExpressions
Imports DevExpress.Data
Imports DevExpress.Utils
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraEditors.Repository

Namespace DevExpress.XtraGrid.Views.Base

    Partial Public Class ColumnView
        Inherits BaseView

        Private ReadOnly _rows As New List(Of Object)
        Private _dirty As Boolean = True
        Private _list As IList
        Private _props As PropertyDescriptorCollection
        Private _hooked As IBindingList
        Private ReadOnly _unbound As New Dictionary(Of Object, Dictionary(Of String, Object))
        Private ReadOnly _newItems As New List(Of Object)
        Private ReadOnly _selected As New HashSet(Of Object)
        Private _focused As Integer = GridControl.InvalidRowHandle
        Private _focusedColumn As GridColumn
        Private _activeFilter As String = ""
        Private _findText As String = ""
        Private _ownChange As Integer
        Protected _updateCount As Integer
        Private _dataUpdate As Integer
        Private _ownDataSource As Object
        Private _hasOwnDataSource As Boolean

        Public Sub New()
            Columns = New GridColumnCollection(Me)
            SortInfo = New GridColumnSortInfoCollection(Me)
            GroupSummary = New GridGroupSummaryItemCollection(Me)
        End Sub

        Public ReadOnly Property Columns As GridColumnCollection
        Public ReadOnly Property SortInfo As GridColumnSortInfoCollection
        Public ReadOnly Property GroupSummary As GridGroupSummaryItemCollection
        Public ReadOnly Property FormatRules As New GridFormatRuleCollection()
        Public ReadOnly Property OptionsFilter As New ColumnViewOptionsFilter()
        Public ReadOnly Property OptionsFind As New ColumnViewOptionsFind()
        Public Property ActiveFilterEnabled As Boolean = True

        Public Event CellValueChanged(sender As Object, e As CellValueChangedEventArgs)
        Public Event CellValueChanging(sender As Object, e As CellValueChangedEventArgs)
        Public Event FocusedRowChanged(sender As Object, e As FocusedRowChangedEventArgs)
        Public Event FocusedColumnChanged(sender As Object, e As FocusedColumnChangedEventArgs)
        Public Event InitNewRow(sender As Object, e As DevExpress.XtraGrid.Views.Grid.InitNewRowEventArgs)
        Public Event RowUpdated(sender As Object, e As RowObjectEventArgs)
        Public Event RowDeleted(sender As Object, e As RowDeletedEventArgs)
        Public Event RowDeleting(sender As Object, e As RowDeletedEventArgs)
        Public Event ValidateRow(sender As Object, e As ValidateRowEventArgs)
        Public Event InvalidRowException(sender As Object, e As InvalidRowExceptionEventArgs)
        Public Event CustomColumnDisplayText(sender As Object, e As CustomColumnDisplayTextEventArgs)
        Public Event CustomUnboundColumnData(sender As Object, e As CustomColumnDataEventArgs)
        Public Event SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        Public Event ColumnFilterChanged(sender As Object, e As EventArgs)
        Public Event RowCountChanged(sender As Object, e As EventArgs)
        Public Event ShownEditor(sender As Object, e As EventArgs)
        Public Event ShowingEditor(sender As Object, e As CancelEventArgs)
        Public Event HiddenEditor(sender As Object, e As EventArgs)
        Public Event StartSorting(sender As Object, e As EventArgs)
        Public Event EndSorting(sender As Object, e As EventArgs)

#Region "Data source"

        ''' <summary>The view's own data source (used when it is not the grid's main view).</summary>
        Public Overrides ReadOnly Property DataSource As Object
            Get
                If _hasOwnDataSource Then Return _ownDataSource
                Return MyBase.DataSource
            End Get
        End Property

        Friend Sub SetOwnDataSource(value As Object)
            _ownDataSource = value
            _hasOwnDataSource = True
            OnDataSourceChanged()
        End Sub

        Private Function ResolveList() As IList
            Dim ds = DataSource
            If ds Is Nothing Then Return Nothing
            Dim member = ""
            If Not _hasOwnDataSource AndAlso GridControl IsNot Nothing Then member = If(GridControl.DataMember, "")
            Try
                If TypeOf ds Is DataSet AndAlso member = "" Then
                    Dim dset = DirectCast(ds, DataSet)
                    If dset.Tables.Count = 0 Then Return Nothing
                    Return dset.Tables(0).DefaultView
                End If
                Dim l = ListBindingHelper.GetList(ds, member)
                If TypeOf l Is IList Then Return DirectCast(l, IList)
                If TypeOf l Is IEnumerable Then Return New ArrayList(DirectCast(l, IEnumerable).Cast(Of Object)().ToList())
            Catch
            End Try
            Return Nothing
        End Function

        ''' <summary>The grid's data source was set or replaced: new rows, and columns from the source if the view has none.</summary>
        Friend Overridable Sub OnDataSourceChanged()
            Unhook()
            _newItems.Clear()
            _unbound.Clear()
            _selected.Clear()
            _list = ResolveList()
            _props = Nothing
            If _list IsNot Nothing Then
                Try
                    _props = ListBindingHelper.GetListItemProperties(_list)
                Catch
                End Try
            End If
            _hooked = TryCast(_list, IBindingList)
            If _hooked IsNot Nothing Then AddHandler _hooked.ListChanged, AddressOf OnListChanged
            If Columns.Count = 0 AndAlso _props IsNot Nothing AndAlso _props.Count > 0 Then PopulateColumns()
            _dirty = True
            Dim prev = _focused
            EnsureRows()
            _focused = If(_rows.Count > 0, 0, GridControl.InvalidRowHandle)
            RaiseDataSourceChanged()
            RaiseEvent RowCountChanged(Me, EventArgs.Empty)
            If prev <> _focused OrElse _rows.Count > 0 Then RaiseEvent FocusedRowChanged(Me, New FocusedRowChangedEventArgs(prev, _focused))
            OnDataChanged(True)
        End Sub

        Private Sub Unhook()
            If _hooked IsNot Nothing Then RemoveHandler _hooked.ListChanged, AddressOf OnListChanged
            _hooked = Nothing
        End Sub

        Private Sub OnListChanged(sender As Object, e As ListChangedEventArgs)
            If _ownChange > 0 Then Return
            Select Case e.ListChangedType
                Case ListChangedType.ItemChanged
                    OnDataChanged(False)
                Case ListChangedType.PropertyDescriptorAdded, ListChangedType.PropertyDescriptorChanged, ListChangedType.PropertyDescriptorDeleted
                    _props = ListBindingHelper.GetListItemProperties(_list)
                    _dirty = True
                    OnDataChanged(True)
                Case Else
                    _dirty = True
                    OnDataChanged(True)
            End Select
        End Sub

        ''' <summary>Tells the display that rows or values changed.</summary>
        Protected Friend Overridable Sub OnDataChanged(rowsChanged As Boolean)
        End Sub

        Public Function GetFieldType(fieldName As String) As Type
            Dim pd = FindProp(fieldName)
            If pd Is Nothing Then Return Nothing
            Dim t = pd.PropertyType
            Dim u = Nullable.GetUnderlyingType(t)
            Return If(u, t)
        End Function

        Private Function FindProp(fieldName As String) As PropertyDescriptor
            If _props Is Nothing OrElse String.IsNullOrEmpty(fieldName) Then Return Nothing
            Return _props.Find(fieldName, True)
        End Function

        Friend Function IsBoundField(fieldName As String) As Boolean
            Return FindProp(fieldName) IsNot Nothing
        End Function

        ''' <summary>Makes a column for every field of the data source.</summary>
        Public Overridable Sub PopulateColumns()
            If _props Is Nothing Then
                _list = ResolveList()
                If _list IsNot Nothing Then _props = ListBindingHelper.GetListItemProperties(_list)
            End If
            If _props Is Nothing Then Return
            BeginDataUpdate()
            Columns.Clear()
            Dim i = 0
            For Each pd As PropertyDescriptor In _props
                If GetType(IList).IsAssignableFrom(pd.PropertyType) AndAlso pd.PropertyType IsNot GetType(Byte()) Then Continue For
                Dim c As New GridColumn() With {.FieldName = pd.Name, .Name = "col" & pd.Name}
                If Not String.IsNullOrEmpty(pd.DisplayName) AndAlso pd.DisplayName <> pd.Name Then c.Caption = pd.DisplayName
                Dim t = If(Nullable.GetUnderlyingType(pd.PropertyType), pd.PropertyType)
                If t Is GetType(Date) Then
                    c.DisplayFormat.FormatType = FormatType.DateTime
                    c.DisplayFormat.FormatString = "d"
                End If
                Columns.Add(c)
                c.VisibleIndex = i
                i += 1
            Next
            EndDataUpdate()
        End Sub

        ''' <summary>
        ''' The dataSource argument is ignored here, and the columns come from the view's current
        ''' source. DevExpress builds the columns from the object passed in.
        ''' </summary>
        Public Sub PopulateColumns(dataSource As Object)
            PopulateColumns()
        End Sub

#End Region

#Region "Rows"

        Private Shared Function KeyOf(item As Object) As Object
            Dim drv = TryCast(item, DataRowView)
            If drv IsNot Nothing Then Return drv.Row
            Return item
        End Function

        Private Shared Function IsLive(item As Object) As Boolean
            Dim drv = TryCast(item, DataRowView)
            If drv Is Nothing Then Return item IsNot Nothing
            If drv.IsNew Then Return True
            Dim st = drv.Row.RowState
            Return st <> DataRowState.Deleted AndAlso st <> DataRowState.Detached
        End Function

        ''' <summary>Builds the rows in view order when the data, filter or sort changed.</summary>
        Protected Friend Sub EnsureRows()
            If Not _dirty Then Return
            _dirty = False
            _rows.Clear()
            If _list Is Nothing Then Return
            Dim items As New List(Of Object)
            Dim keys As New HashSet(Of Object)
            Try
                For Each it In _list
                    If IsLive(it) Then
                        items.Add(it)
                        keys.Add(KeyOf(it))
                    End If
                Next
            Catch
            End Try
            ' rows being added stay at the end until the view is refreshed
            Dim pending As New List(Of Object)
            For Each n In _newItems.ToList()
                Dim idx = items.FindIndex(Function(x) KeyOf(x) Is KeyOf(n))
                If idx >= 0 Then
                    pending.Add(items(idx))
                    items.RemoveAt(idx)
                ElseIf IsLive(n) AndAlso TypeOf n Is DataRowView AndAlso DirectCast(n, DataRowView).IsNew Then
                    pending.Add(n)
                Else
                    _newItems.Remove(n)
                End If
            Next
            items = ApplyFilter(items)
            items = ApplySort(items)
            _rows.AddRange(items)
            _rows.AddRange(pending)
            Dim gone = _selected.Where(Function(k) Not keys.Contains(k) AndAlso Not pending.Any(Function(p) KeyOf(p) Is k)).ToList()
            For Each k In gone
                _selected.Remove(k)
            Next
            If _focused >= _rows.Count Then _focused = If(_rows.Count > 0, _rows.Count - 1, GridControl.InvalidRowHandle)
            If _focused < 0 AndAlso _rows.Count > 0 Then _focused = 0
            If _rows.Count = 0 Then _focused = GridControl.InvalidRowHandle
        End Sub

        Private _reportedCount As Integer = -1

        ''' <summary>Rebuilds the rows if needed and raises RowCountChanged when the count moved.</summary>
        Friend Sub FlushPending()
            EnsureRows()
            If _reportedCount <> _rows.Count Then
                _reportedCount = _rows.Count
                RaiseEvent RowCountChanged(Me, EventArgs.Empty)
            End If
        End Sub

        Private Function ApplyFilter(items As List(Of Object)) As List(Of Object)
            ' Setting ActiveFilterEnabled to False turns off only the filter string and the column
            ' filters here; auto-filter row texts still narrow the rows. The filter string is
            ' applied only when the rows are DataRowView objects and is ignored for other lists,
            ' whereas DevExpress filters any source.
            If ActiveFilterEnabled Then
                Dim expr = CombinedFilterExpression()
                If expr <> "" AndAlso items.Count > 0 Then
                    Dim table As DataTable = Nothing
                    Dim firstDrv = TryCast(items(0), DataRowView)
                    If firstDrv IsNot Nothing Then table = firstDrv.Row.Table
                    If table IsNot Nothing Then
                        Try
                            Dim matches As New HashSet(Of DataRow)(table.Select(ToDataViewFilter(expr)))
                            items = items.Where(Function(i) matches.Contains(DirectCast(i, DataRowView).Row)).ToList()
                        Catch
                        End Try
                    End If
                End If
            End If
            ' auto-filter row texts: a cell's display text contains the typed text
            For Each c In Columns.ToList()
                Dim t = c._autoFilterText
                If Not String.IsNullOrEmpty(t) Then
                    Dim col = c
                    items = items.Where(Function(i) DisplayTextOf(i, col).IndexOf(t, StringComparison.OrdinalIgnoreCase) >= 0).ToList()
                End If
            Next
            ' find panel: any visible column contains the text
            If Not String.IsNullOrEmpty(_findText) Then
                Dim vis = VisibleColumns.ToList()
                Dim words = _findText.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
                items = items.Where(Function(i) words.All(Function(w) vis.Any(Function(c) DisplayTextOf(i, c).IndexOf(w, StringComparison.OrdinalIgnoreCase) >= 0))).ToList()
            End If
            Return items
        End Function

        Private Function ApplySort(items As List(Of Object)) As List(Of Object)
            Dim sortCols As New List(Of GridColumn)
            ' Grouped columns only act as leading sort keys here. No group rows are made, so
            ' IsGroupRow is always False, DataRowCount equals RowCount, and a row handle equals
            ' its visible index. DevExpress inserts group rows with negative handles.
            sortCols.AddRange(Columns.Where(Function(c) c.GroupIndex >= 0).OrderBy(Function(c) c.GroupIndex))
            For Each c In _sortOrderList
                If Not sortCols.Contains(c) AndAlso Columns.Contains(c) AndAlso c.SortOrder <> ColumnSortOrder.None Then sortCols.Add(c)
            Next
            If sortCols.Count = 0 Then Return items
            Dim indexed = items.Select(Function(it, ix) New KeyValuePair(Of Object, Integer)(it, ix)).ToList()
            indexed.Sort(Function(a, b)
                             For Each c In sortCols
                                 Dim r = CompareValues(GetItemValue(a.Key, c), GetItemValue(b.Key, c))
                                 If c.SortOrder = ColumnSortOrder.Descending Then r = -r
                                 If r <> 0 Then Return r
                             Next
                             Return a.Value.CompareTo(b.Value)
                         End Function)
            Return indexed.Select(Function(p) p.Key).ToList()
        End Function

        Private Shared Function CompareValues(a As Object, b As Object) As Integer
            Dim an = a Is Nothing OrElse a Is DBNull.Value
            Dim bn = b Is Nothing OrElse b Is DBNull.Value
            If an AndAlso bn Then Return 0
            If an Then Return -1
            If bn Then Return 1
            Try
                If TypeOf a Is String OrElse TypeOf b Is String Then Return String.Compare(CStr(a), CStr(b), StringComparison.CurrentCultureIgnoreCase)
                If TypeOf a Is IComparable AndAlso a.GetType() Is b.GetType() Then Return DirectCast(a, IComparable).CompareTo(b)
                If IsNumeric(a) AndAlso IsNumeric(b) Then Return Convert.ToDecimal(a).CompareTo(Convert.ToDecimal(b))
                Return String.Compare(Convert.ToString(a), Convert.ToString(b), StringComparison.CurrentCultureIgnoreCase)
            Catch
                Return 0
            End Try
        End Function

        Public ReadOnly Property RowCount As Integer
            Get
                EnsureRows()
                Return _rows.Count
            End Get
        End Property

        Public ReadOnly Property DataRowCount As Integer
            Get
                EnsureRows()
                Return _rows.Count
            End Get
        End Property

        ''' <summary>The view's data controller: here only the count of the data source's rows, filter and find text aside.</summary>
        Public ReadOnly Property DataController As New ViewDataController(Me)

        Public Class ViewDataController
            Private ReadOnly _view As ColumnView

            Friend Sub New(view As ColumnView)
                _view = view
            End Sub

            Public ReadOnly Property ListSourceRowCount As Integer
                Get
                    _view.EnsureRows()
                    Return If(_view._list Is Nothing, 0, _view._list.Count)
                End Get
            End Property
        End Class

        Public Function IsValidRowHandle(rowHandle As Integer) As Boolean
            EnsureRows()
            Return rowHandle >= 0 AndAlso rowHandle < _rows.Count
        End Function

        Public Function IsDataRow(rowHandle As Integer) As Boolean
            Return IsValidRowHandle(rowHandle)
        End Function

        Public Function IsGroupRow(rowHandle As Integer) As Boolean
            Return False
        End Function

        Public Function IsNewItemRow(rowHandle As Integer) As Boolean
            Return rowHandle = GridControl.NewItemRowHandle
        End Function

        Public Function IsFilterRow(rowHandle As Integer) As Boolean
            Return rowHandle = GridControl.AutoFilterRowHandle
        End Function

        Public Function GetVisibleRowHandle(rowVisibleIndex As Integer) As Integer
            If IsValidRowHandle(rowVisibleIndex) Then Return rowVisibleIndex
            Return GridControl.InvalidRowHandle
        End Function

        Public Function GetVisibleIndex(rowHandle As Integer) As Integer
            If IsValidRowHandle(rowHandle) Then Return rowHandle
            Return -1
        End Function

        Public Function GetRowHandle(listSourceRowIndex As Integer) As Integer
            EnsureRows()
            If _list Is Nothing OrElse listSourceRowIndex < 0 OrElse listSourceRowIndex >= _list.Count Then Return GridControl.InvalidRowHandle
            Dim k = KeyOf(_list(listSourceRowIndex))
            Dim ix = _rows.FindIndex(Function(x) KeyOf(x) Is k)
            Return If(ix >= 0, ix, GridControl.InvalidRowHandle)
        End Function

        Public Function GetDataSourceRowIndex(rowHandle As Integer) As Integer
            Dim it = GetRow(rowHandle)
            If it Is Nothing OrElse _list Is Nothing Then Return -1
            Dim k = KeyOf(it)
            For i = 0 To _list.Count - 1
                If KeyOf(_list(i)) Is k Then Return i
            Next
            Return -1
        End Function

        ''' <summary>The row object of a handle: a DataRowView for table sources, else the list item.</summary>
        Public Function GetRow(rowHandle As Integer) As Object
            If Not IsValidRowHandle(rowHandle) Then Return Nothing
            Return _rows(rowHandle)
        End Function

        Public Function GetDataRow(rowHandle As Integer) As DataRow
            Dim drv = TryCast(GetRow(rowHandle), DataRowView)
            If drv Is Nothing Then Return Nothing
            Return drv.Row
        End Function

        Public Function GetFocusedRow() As Object
            Return GetRow(FocusedRowHandle)
        End Function

        Public Function GetFocusedDataRow() As DataRow
            Return GetDataRow(FocusedRowHandle)
        End Function

        Public Function GetRowHandleOf(row As Object) As Integer
            EnsureRows()
            Dim k = KeyOf(row)
            Dim ix = _rows.FindIndex(Function(x) KeyOf(x) Is k OrElse x Is row)
            Return If(ix >= 0, ix, GridControl.InvalidRowHandle)
        End Function

        Public Function FindRow(row As Object) As Integer
            Return GetRowHandleOf(row)
        End Function

#End Region

#Region "Cell values"

        Private Function ResolveColumn(column As Object) As GridColumn
            Dim c = TryCast(column, GridColumn)
            If c IsNot Nothing Then Return c
            Dim name = TryCast(column, String)
            If name Is Nothing Then Return Nothing
            Return Columns.ColumnByFieldName(name)
        End Function

        Private Shared Function FieldOf(column As Object) As String
            Dim c = TryCast(column, GridColumn)
            If c IsNot Nothing Then Return c.FieldName
            Return Convert.ToString(column)
        End Function

        Friend Function GetItemValue(item As Object, column As Object) As Object
            If item Is Nothing Then Return Nothing
            Dim field = FieldOf(column)
            Dim col = ResolveColumn(column)
            Dim drv = TryCast(item, DataRowView)
            ' A column marked unbound whose field the data source holds still shows that field.
            If col IsNot Nothing AndAlso col.UnboundType <> UnboundColumnType.Bound AndAlso (drv Is Nothing OrElse drv.Row.Table.Columns.IndexOf(field) < 0) Then Return GetUnbound(item, col, field)
            If drv IsNot Nothing Then
                Dim t = drv.Row.Table
                Dim ix = t.Columns.IndexOf(field)
                If ix >= 0 Then
                    Try
                        Return drv(ix)
                    Catch
                        Return Nothing
                    End Try
                End If
                Return GetUnbound(item, col, field)
            End If
            Dim pd = FindProp(field)
            If pd IsNot Nothing Then
                Try
                    Return pd.GetValue(item)
                Catch
                    Return Nothing
                End Try
            End If
            Return GetUnbound(item, col, field)
        End Function

        Private Function GetUnbound(item As Object, col As GridColumn, field As String) As Object
            Dim d As Dictionary(Of String, Object) = Nothing
            Dim v As Object = Nothing
            If _unbound.TryGetValue(KeyOf(item), d) Then d.TryGetValue(field, v)
            If col IsNot Nothing Then
                Dim e As New CustomColumnDataEventArgs(col, GetListIndexOf(item), item, v, True)
                RaiseEvent CustomUnboundColumnData(Me, e)
                v = e.Value
            End If
            Return v
        End Function

        Private Function GetListIndexOf(item As Object) As Integer
            If _list Is Nothing Then Return -1
            Try
                Return _list.IndexOf(item)
            Catch
                Return -1
            End Try
        End Function

        Private Sub SetItemValue(item As Object, column As Object, value As Object)
            Dim field = FieldOf(column)
            Dim col = ResolveColumn(column)
            Dim drv = TryCast(item, DataRowView)
            ' As in reading: a column marked unbound whose field the data source holds writes that field.
            Dim unboundCol = col IsNot Nothing AndAlso col.UnboundType <> UnboundColumnType.Bound AndAlso (drv Is Nothing OrElse drv.Row.Table.Columns.IndexOf(field) < 0)
            If drv IsNot Nothing AndAlso Not unboundCol Then
                Dim dc = drv.Row.Table.Columns(field)
                If dc IsNot Nothing Then
                    Dim v = ConvertForColumn(value, dc.DataType)
                    _ownChange += 1
                    Try
                        If drv.IsNew Then drv(dc.Ordinal) = v Else drv.Row(dc) = v
                    Finally
                        _ownChange -= 1
                    End Try
                    Return
                End If
            ElseIf Not unboundCol Then
                Dim pd = FindProp(field)
                If pd IsNot Nothing AndAlso Not pd.IsReadOnly Then
                    Dim t = If(Nullable.GetUnderlyingType(pd.PropertyType), pd.PropertyType)
                    Dim v = ConvertForColumn(value, t)
                    If v Is DBNull.Value Then v = Nothing
                    _ownChange += 1
                    Try
                        pd.SetValue(item, v)
                    Finally
                        _ownChange -= 1
                    End Try
                    Return
                End If
            End If
            Dim k = KeyOf(item)
            Dim d As Dictionary(Of String, Object) = Nothing
            If Not _unbound.TryGetValue(k, d) Then
                d = New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
                _unbound(k) = d
            End If
            d(field) = value
            If col IsNot Nothing Then RaiseEvent CustomUnboundColumnData(Me, New CustomColumnDataEventArgs(col, GetListIndexOf(item), item, value, False))
        End Sub

        Friend Shared Function ConvertForColumn(value As Object, t As Type) As Object
            If value Is Nothing OrElse value Is DBNull.Value Then Return DBNull.Value
            If t Is Nothing OrElse t Is GetType(Object) OrElse t.IsInstanceOfType(value) Then Return value
            Dim s = TryCast(value, String)
            If s IsNot Nothing AndAlso s.Trim() = "" AndAlso t IsNot GetType(String) Then Return DBNull.Value
            Try
                If t Is GetType(String) Then Return Convert.ToString(value)
                If t Is GetType(Guid) Then Return New Guid(CStr(value))
                If t.IsEnum Then Return [Enum].ToObject(t, value)
                Return Convert.ChangeType(value, t)
            Catch
                If s IsNot Nothing Then
                    Dim d As Decimal
                    If Decimal.TryParse(s, Globalization.NumberStyles.Any, Globalization.CultureInfo.CurrentCulture, d) OrElse
                       Decimal.TryParse(s, Globalization.NumberStyles.Any, Globalization.CultureInfo.InvariantCulture, d) Then
                        Return Convert.ChangeType(d, t)
                    End If
                End If
                Return value
            End Try
        End Function

        Public Function GetRowCellValue(rowHandle As Integer, column As GridColumn) As Object
            Return GetItemValue(GetRow(rowHandle), column)
        End Function

        Public Function GetRowCellValue(rowHandle As Integer, fieldName As String) As Object
            Return GetItemValue(GetRow(rowHandle), fieldName)
        End Function

        Public Function GetListSourceRowCellValue(listSourceRowIndex As Integer, fieldName As String) As Object
            If _list Is Nothing OrElse listSourceRowIndex < 0 OrElse listSourceRowIndex >= _list.Count Then Return Nothing
            Return GetItemValue(_list(listSourceRowIndex), fieldName)
        End Function

        Public Function GetFocusedRowCellValue(column As GridColumn) As Object
            Return GetRowCellValue(FocusedRowHandle, column)
        End Function

        Public Function GetFocusedRowCellValue(fieldName As String) As Object
            Return GetRowCellValue(FocusedRowHandle, fieldName)
        End Function

        Public Sub SetRowCellValue(rowHandle As Integer, column As GridColumn, value As Object)
            SetRowCellValueCore(rowHandle, column, value)
        End Sub

        Public Sub SetRowCellValue(rowHandle As Integer, fieldName As String, value As Object)
            Dim col = Columns.ColumnByFieldName(fieldName)
            If col IsNot Nothing Then SetRowCellValueCore(rowHandle, col, value) Else SetRowCellValueCore(rowHandle, fieldName, value)
        End Sub

        Public Sub SetFocusedRowCellValue(column As GridColumn, value As Object)
            SetRowCellValue(FocusedRowHandle, column, value)
        End Sub

        Public Sub SetFocusedRowCellValue(fieldName As String, value As Object)
            SetRowCellValue(FocusedRowHandle, fieldName, value)
        End Sub

        Public Sub SetFocusedValue(value As Object)
            If _focusedColumn IsNot Nothing Then SetRowCellValue(FocusedRowHandle, _focusedColumn, value)
        End Sub

        ''' <summary>Writes a cell and raises CellValueChanged (user edits come here too).</summary>
        Friend Sub SetRowCellValueCore(rowHandle As Integer, column As Object, value As Object)
            Dim item = GetRow(rowHandle)
            If item Is Nothing Then Return
            SetItemValue(item, column, value)
            Dim col = ResolveColumn(column)
            If col Is Nothing Then Return
            RaiseEvent CellValueChanged(Me, New CellValueChangedEventArgs(rowHandle, col, GetItemValue(item, col)))
            OnDataChanged(False)
        End Sub

        Friend Sub RaiseCellValueChanging(rowHandle As Integer, column As GridColumn, value As Object)
            RaiseEvent CellValueChanging(Me, New CellValueChangedEventArgs(rowHandle, column, value))
        End Sub

        ''' <summary>Display text of a cell: ColumnEdit or DisplayFormat, then CustomColumnDisplayText.</summary>
        Public Function GetRowCellDisplayText(rowHandle As Integer, column As GridColumn) As String
            If column Is Nothing Then Return ""
            Return DisplayTextOf(GetRow(rowHandle), column, rowHandle)
        End Function

        Public Function GetRowCellDisplayText(rowHandle As Integer, fieldName As String) As String
            Return GetRowCellDisplayText(rowHandle, Columns.ColumnByFieldName(fieldName))
        End Function

        Public Function GetFocusedDisplayText() As String
            Return GetRowCellDisplayText(FocusedRowHandle, _focusedColumn)
        End Function

        Private Function DisplayTextOf(item As Object, column As GridColumn) As String
            Return DisplayTextOf(item, column, -1)
        End Function

        Friend Function DisplayTextOf(item As Object, column As GridColumn, rowHandle As Integer) As String
            If item Is Nothing OrElse column Is Nothing Then Return ""
            Dim v = GetItemValue(item, column)
            Dim text As String
            Try
                text = FormatValue(column, v)
            Catch
                text = Convert.ToString(v)
            End Try
            Dim e As New CustomColumnDisplayTextEventArgs(rowHandle, column, v, text)
            Try
                RaiseEvent CustomColumnDisplayText(Me, e)
            Catch
            End Try
            Return If(e.DisplayText, "")
        End Function

        Friend Shared Function FormatValue(column As GridColumn, v As Object) As String
            If v Is Nothing OrElse v Is DBNull.Value Then Return ""
            If column.ColumnEdit IsNot Nothing Then
                Dim ed = column.ColumnEdit
                Dim hasOwnFormat = ed.DisplayFormat.FormatType <> FormatType.None AndAlso Not String.IsNullOrEmpty(ed.DisplayFormat.FormatString)
                If hasOwnFormat OrElse ed.GetType() IsNot GetType(RepositoryItem) Then
                    Dim t = ed.GetDisplayText(v)
                    If Not hasOwnFormat AndAlso column.DisplayFormat.FormatType <> FormatType.None AndAlso t = Convert.ToString(v) Then
                        Return column.DisplayFormat.GetDisplayText(v)
                    End If
                    Return t
                End If
            End If
            If column.DisplayFormat.FormatType <> FormatType.None AndAlso Not String.IsNullOrEmpty(column.DisplayFormat.FormatString) Then
                Return column.DisplayFormat.GetDisplayText(v)
            End If
            If TypeOf v Is Date Then
                Dim d = DirectCast(v, Date)
                If d.TimeOfDay = TimeSpan.Zero Then Return d.ToShortDateString()
            End If
            Return Convert.ToString(v)
        End Function

        Public Function LocateByValue(fieldName As String, value As Object) As Integer
            Return LocateByValue(0, fieldName, value)
        End Function

        Public Function LocateByValue(startRowHandle As Integer, fieldName As String, value As Object) As Integer
            EnsureRows()
            For h = Math.Max(0, startRowHandle) To _rows.Count - 1
                Dim v = GetItemValue(_rows(h), fieldName)
                If Object.Equals(v, value) Then Return h
                If v IsNot Nothing AndAlso value IsNot Nothing AndAlso v IsNot DBNull.Value AndAlso CompareValues(v, value) = 0 AndAlso
                   String.Equals(Convert.ToString(v), Convert.ToString(value), StringComparison.OrdinalIgnoreCase) Then Return h
            Next
            Return GridControl.InvalidRowHandle
        End Function

        Public Function LocateByDisplayText(startRowHandle As Integer, column As GridColumn, text As String) As Integer
            EnsureRows()
            For h = Math.Max(0, startRowHandle) To _rows.Count - 1
                If String.Equals(DisplayTextOf(_rows(h), column, h), text, StringComparison.OrdinalIgnoreCase) Then Return h
            Next
            Return GridControl.InvalidRowHandle
        End Function

#End Region

#Region "Focus and selection"

        Public Property FocusedRowHandle As Integer
            Get
                EnsureRows()
                Return _focused
            End Get
            Set(value As Integer)
                EnsureRows()
                If value <> GridControl.InvalidRowHandle AndAlso value <> GridControl.NewItemRowHandle AndAlso value <> GridControl.AutoFilterRowHandle Then
                    If _rows.Count = 0 Then
                        value = GridControl.InvalidRowHandle
                    ElseIf value < 0 Then
                        value = 0
                    ElseIf value >= _rows.Count Then
                        value = _rows.Count - 1
                    End If
                End If
                If value = GridControl.NewItemRowHandle Then
                    OnFocusNewItemRow()
                    Return
                End If
                If value = _focused Then Return
                SetFocusedCore(value, True)
            End Set
        End Property

        ''' <summary>Moves the focus; the display follows when asked to.</summary>
        Friend Sub SetFocusedCore(value As Integer, moveDisplay As Boolean)
            If value = _focused Then Return
            Dim prev = _focused
            _focused = value
            If moveDisplay Then OnFocusedRowMoved()
            RaiseEvent FocusedRowChanged(Me, New FocusedRowChangedEventArgs(prev, value))
            If Not MultiSelectEnabled Then RaiseEvent SelectionChanged(Me, New SelectionChangedEventArgs(CollectionChangeAction.Refresh, value))
        End Sub

        Protected Friend Overridable Sub OnFocusedRowMoved()
        End Sub

        Protected Friend Overridable Sub OnFocusNewItemRow()
        End Sub

        Public Property FocusedColumn As GridColumn
            Get
                If _focusedColumn Is Nothing OrElse Not Columns.Contains(_focusedColumn) Then
                    _focusedColumn = VisibleColumns.FirstOrDefault()
                End If
                Return _focusedColumn
            End Get
            Set(value As GridColumn)
                If value Is _focusedColumn Then Return
                SetFocusedColumnCore(value, True)
            End Set
        End Property

        Friend Sub SetFocusedColumnCore(value As GridColumn, moveDisplay As Boolean)
            Dim prev = _focusedColumn
            If prev Is value Then Return
            _focusedColumn = value
            If moveDisplay Then OnFocusedRowMoved()
            RaiseEvent FocusedColumnChanged(Me, New FocusedColumnChangedEventArgs(prev, value))
        End Sub

        Public Property FocusedValue As Object
            Get
                Return GetRowCellValue(FocusedRowHandle, FocusedColumn)
            End Get
            Set(value As Object)
                SetFocusedValue(value)
            End Set
        End Property

        Public Sub MoveFirst()
            FocusedRowHandle = 0
        End Sub
        Public Sub MoveLast()
            FocusedRowHandle = RowCount - 1
        End Sub
        Public Sub MoveNext()
            FocusedRowHandle = Math.Min(RowCount - 1, FocusedRowHandle + 1)
        End Sub
        Public Sub MovePrev()
            If FocusedRowHandle > 0 Then FocusedRowHandle = FocusedRowHandle - 1
        End Sub
        Public Sub MoveBy(delta As Integer)
            FocusedRowHandle = FocusedRowHandle + delta
        End Sub
        ''' <summary>
        ''' MoveNextPage and MovePrevPage jump to the last and first rows here. DevExpress moves the
        ''' focus by one page of visible rows.
        ''' </summary>
        Public Sub MoveNextPage()
            MoveLast()
        End Sub
        Public Sub MovePrevPage()
            MoveFirst()
        End Sub
        Public Sub MoveLastVisible()
            MoveLast()
        End Sub

        Protected Overridable ReadOnly Property MultiSelectEnabled As Boolean
            Get
                Return False
            End Get
        End Property

        Public Sub SelectRow(rowHandle As Integer)
            Dim it = GetRow(rowHandle)
            If it Is Nothing Then Return
            If _selected.Add(KeyOf(it)) Then SelectionDone(CollectionChangeAction.Add, rowHandle)
        End Sub

        Public Sub UnselectRow(rowHandle As Integer)
            Dim it = GetRow(rowHandle)
            If it Is Nothing Then Return
            If _selected.Remove(KeyOf(it)) Then SelectionDone(CollectionChangeAction.Remove, rowHandle)
        End Sub

        Public Sub SelectRange(startRowHandle As Integer, endRowHandle As Integer)
            For h = Math.Min(startRowHandle, endRowHandle) To Math.Max(startRowHandle, endRowHandle)
                Dim it = GetRow(h)
                If it IsNot Nothing Then _selected.Add(KeyOf(it))
            Next
            SelectionDone(CollectionChangeAction.Refresh, GridControl.InvalidRowHandle)
        End Sub

        Public Sub SelectAll()
            EnsureRows()
            For Each it In _rows
                _selected.Add(KeyOf(it))
            Next
            SelectionDone(CollectionChangeAction.Refresh, GridControl.InvalidRowHandle)
        End Sub

        Public Sub ClearSelection()
            If _selected.Count = 0 Then Return
            _selected.Clear()
            SelectionDone(CollectionChangeAction.Refresh, GridControl.InvalidRowHandle)
        End Sub

        Public Function IsRowSelected(rowHandle As Integer) As Boolean
            Dim it = GetRow(rowHandle)
            If it Is Nothing Then Return False
            If Not MultiSelectEnabled Then Return rowHandle = FocusedRowHandle
            Return _selected.Contains(KeyOf(it))
        End Function

        ''' <summary>Handles of the selected rows in view order (the focused row when nothing is selected and multi-select is off).</summary>
        Public Function GetSelectedRows() As Integer()
            EnsureRows()
            Dim res As New List(Of Integer)
            If Not MultiSelectEnabled Then
                If IsValidRowHandle(_focused) Then res.Add(_focused)
            ElseIf _selected.Count > 0 Then
                For h = 0 To _rows.Count - 1
                    If _selected.Contains(KeyOf(_rows(h))) Then res.Add(h)
                Next
            End If
            Return res.ToArray()
        End Function

        Public ReadOnly Property SelectedRowsCount As Integer
            Get
                Return GetSelectedRows().Length
            End Get
        End Property

        ''' <summary>Replaces the selection without raising an event per row (used by the display).</summary>
        Friend Sub SetSelectionFromDisplay(rowHandles As IEnumerable(Of Integer))
            Dim newSet As New HashSet(Of Object)
            For Each h In rowHandles
                Dim it = GetRow(h)
                If it IsNot Nothing Then newSet.Add(KeyOf(it))
            Next
            If newSet.SetEquals(_selected) Then Return
            _selected.Clear()
            _selected.UnionWith(newSet)
            RaiseEvent SelectionChanged(Me, New SelectionChangedEventArgs(CollectionChangeAction.Refresh, GridControl.InvalidRowHandle))
        End Sub

        Private Sub SelectionDone(action As CollectionChangeAction, rowHandle As Integer)
            OnSelectionChangedDisplay()
            RaiseEvent SelectionChanged(Me, New SelectionChangedEventArgs(action, rowHandle))
        End Sub

        Protected Friend Overridable Sub OnSelectionChangedDisplay()
        End Sub

#End Region

#Region "Adding, deleting, posting"

        ''' <summary>Adds an empty row at the end, focuses it and raises InitNewRow.</summary>
        Public Overridable Sub AddNewRow()
            AddNewRowCore(True)
        End Sub

        Friend Function AddNewRowCore(moveDisplay As Boolean) As Integer
            If _list Is Nothing Then
                _list = ResolveList()
                If _list Is Nothing Then Return GridControl.InvalidRowHandle
                OnDataSourceChanged()
            End If
            Dim item As Object = Nothing
            _ownChange += 1
            Try
                Dim dv = TryCast(_list, DataView)
                Dim bl = TryCast(_list, IBindingList)
                If dv IsNot Nothing Then
                    Dim row = dv.Table.NewRow()
                    Try
                        dv.Table.Rows.Add(row)
                        item = FindDrv(dv, row)
                    Catch
                        Dim drv = dv.AddNew()
                        item = drv
                    End Try
                ElseIf bl IsNot Nothing AndAlso bl.AllowNew Then
                    item = bl.AddNew()
                    Dim ce = TryCast(_list, ICancelAddNew)
                    If ce IsNot Nothing Then
                        Try
                            ce.EndNew(_list.IndexOf(item))
                        Catch
                        End Try
                    End If
                    If TypeOf item Is DataRowView Then
                        Try
                            DirectCast(item, DataRowView).EndEdit()
                        Catch
                        End Try
                    End If
                Else
                    Dim t As Type = Nothing
                    If _list.Count > 0 AndAlso _list(0) IsNot Nothing Then t = _list(0).GetType()
                    If t Is Nothing Then t = ListBindingHelper.GetListItemType(_list)
                    item = Activator.CreateInstance(t)
                    _list.Add(item)
                End If
            Finally
                _ownChange -= 1
            End Try
            If item Is Nothing Then Return GridControl.InvalidRowHandle
            _newItems.Add(item)
            _dirty = True
            EnsureRows()
            ' The new row gets an ordinary handle after all other rows, and that handle is
            ' focused. DevExpress keeps the focus on GridControl.NewItemRowHandle until the new
            ' row is posted.
            Dim h = _rows.Count - 1
            RaiseEvent RowCountChanged(Me, EventArgs.Empty)
            OnDataChanged(True)
            SetFocusedCore(h, moveDisplay)
            RaiseEvent InitNewRow(Me, New DevExpress.XtraGrid.Views.Grid.InitNewRowEventArgs(h))
            OnDataChanged(False)
            Return h
        End Function

        Private Shared Function FindDrv(dv As DataView, row As DataRow) As DataRowView
            For i = dv.Count - 1 To 0 Step -1
                If dv(i).Row Is row Then Return dv(i)
            Next
            ' the view's own filter hides the new row: use a view of the whole table
            Dim all As New DataView(row.Table, "", "", DataViewRowState.CurrentRows)
            For i = all.Count - 1 To 0 Step -1
                If all(i).Row Is row Then Return all(i)
            Next
            Return Nothing
        End Function

        Public Overridable Sub DeleteRow(rowHandle As Integer)
            Dim it = GetRow(rowHandle)
            If it Is Nothing Then Return
            Dim prevF = _focused
            Dim e As New RowDeletedEventArgs(rowHandle, it)
            RaiseEvent RowDeleting(Me, e)
            _ownChange += 1
            Try
                Dim drv = TryCast(it, DataRowView)
                If drv IsNot Nothing Then
                    If drv.IsNew Then drv.CancelEdit() Else drv.Row.Delete()
                Else
                    _list.Remove(it)
                End If
            Finally
                _ownChange -= 1
            End Try
            _newItems.Remove(it)
            _selected.Remove(KeyOf(it))
            _dirty = True
            EnsureRows()
            RaiseEvent RowDeleted(Me, e)
            RaiseEvent RowCountChanged(Me, EventArgs.Empty)
            OnDataChanged(True)
            Dim nf = If(_rows.Count = 0, GridControl.InvalidRowHandle, Math.Min(Math.Max(rowHandle, 0), _rows.Count - 1))
            _focused = nf
            OnFocusedRowMoved()
            RaiseEvent FocusedRowChanged(Me, New FocusedRowChangedEventArgs(prevF, nf))
        End Sub

        Public Overridable Sub DeleteSelectedRows()
            Dim hs = GetSelectedRows()
            If hs.Length = 0 Then Return
            Dim items = hs.Select(Function(h) GetRow(h)).ToList()
            For Each it In items
                Dim h = GetRowHandleOf(it)
                If h >= 0 Then DeleteRow(h)
            Next
        End Sub

        ''' <summary>Ends the focused row's edit: ValidateRow, then RowUpdated.</summary>
        Public Overrides Function UpdateCurrentRow() As Boolean
            PostEditor()
            Dim h = FocusedRowHandle
            Dim it = GetRow(h)
            If it Is Nothing Then Return True
            Return EndRowEdit(h, it)
        End Function

        Friend Function EndRowEdit(h As Integer, it As Object) As Boolean
            Dim ve As New ValidateRowEventArgs(h, it)
            RaiseEvent ValidateRow(Me, ve)
            If Not ve.Valid Then
                Dim ie As New InvalidRowExceptionEventArgs(h, it, ve.ErrorText, Nothing)
                RaiseEvent InvalidRowException(Me, ie)
                If ie.ExceptionMode = ExceptionMode.DisplayError AndAlso Not String.IsNullOrEmpty(ve.ErrorText) Then
                    MessageBox.Show(ve.ErrorText, If(ie.WindowCaption, ""), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
                Return False
            End If
            Dim drv = TryCast(it, DataRowView)
            If drv IsNot Nothing AndAlso drv.IsNew Then
                _ownChange += 1
                Try
                    drv.EndEdit()
                Catch ex As Exception
                    Return False
                Finally
                    _ownChange -= 1
                End Try
            End If
            RaiseEvent RowUpdated(Me, New RowObjectEventArgs(h, it))
            Return True
        End Function

        ''' <summary>
        ''' Only a new, unposted DataRowView row is dropped here; edits to existing rows or to list
        ''' objects are not undone. DevExpress cancels the focused row's pending changes.
        ''' </summary>
        Public Sub CancelUpdateCurrentRow()
            Dim it = GetRow(FocusedRowHandle)
            Dim drv = TryCast(it, DataRowView)
            If drv IsNot Nothing AndAlso drv.IsNew Then
                drv.CancelEdit()
                _newItems.Remove(it)
                _dirty = True
                OnDataChanged(True)
            End If
        End Sub

        Public Overrides Sub RefreshData()
            _newItems.Clear()
            If _list Is Nothing OrElse Not Object.ReferenceEquals(ResolveList(), _list) Then
                OnDataSourceChanged()
                Return
            End If
            Dim before = _rows.Count
            _dirty = True
            EnsureRows()
            If before <> _rows.Count Then RaiseEvent RowCountChanged(Me, EventArgs.Empty)
            OnDataChanged(True)
        End Sub

        ''' <summary>
        ''' The row handle, and in RefreshRowCell the column too, is ignored here: only a general
        ''' repaint is requested, rather than a refresh of that one row as in DevExpress.
        ''' </summary>
        Public Sub RefreshRow(rowHandle As Integer)
            OnDataChanged(False)
        End Sub

        Public Sub RefreshRowCell(rowHandle As Integer, column As GridColumn)
            OnDataChanged(False)
        End Sub

        Public Overrides Sub BeginUpdate()
            _updateCount += 1
        End Sub

        Public Overrides Sub EndUpdate()
            If _updateCount > 0 Then _updateCount -= 1
            If _updateCount = 0 Then
                _dirty = True
                OnDataChanged(True)
            End If
        End Sub

        Public Sub BeginDataUpdate()
            _dataUpdate += 1
            BeginUpdate()
        End Sub

        Public Sub EndDataUpdate()
            If _dataUpdate > 0 Then _dataUpdate -= 1
            EndUpdate()
        End Sub

        ''' <summary>
        ''' StartSorting and EndSorting are never raised in this stub, because BeginSort and EndSort
        ''' only nest an update. DevExpress raises those events around a sort.
        ''' </summary>
        Public Sub BeginSort()
            BeginUpdate()
        End Sub

        Public Sub EndSort()
            EndUpdate()
        End Sub

        Public ReadOnly Property IsUpdating As Boolean
            Get
                Return _updateCount > 0
            End Get
        End Property

        Friend Sub RaiseShowingEditorBase(e As CancelEventArgs)
            RaiseEvent ShowingEditor(Me, e)
        End Sub

        Friend Sub RaiseShownEditor()
            RaiseEvent ShownEditor(Me, EventArgs.Empty)
        End Sub

        Friend Sub RaiseHiddenEditor()
            RaiseEvent HiddenEditor(Me, EventArgs.Empty)
        End Sub

#End Region

#Region "Filter, sort, find"

        Private ReadOnly _sortOrderList As New List(Of GridColumn)

        Friend Function SortedColumnsIndex(c As GridColumn) As Integer
            Return _sortOrderList.IndexOf(c)
        End Function

        Friend Sub OnSortChanged(c As GridColumn)
            If c.SortOrder = ColumnSortOrder.None Then
                _sortOrderList.Remove(c)
            ElseIf Not _sortOrderList.Contains(c) Then
                _sortOrderList.Add(c)
            End If
            _dirty = True
            OnDataChanged(True)
        End Sub

        Public Sub ClearSorting()
            For Each c In _sortOrderList.ToList()
                c.SortOrder = ColumnSortOrder.None
            Next
            _sortOrderList.Clear()
            _dirty = True
            OnDataChanged(True)
        End Sub

        Public ReadOnly Property SortedColumns As IList(Of GridColumn)
            Get
                Return _sortOrderList.AsReadOnly()
            End Get
        End Property

        Public Overridable Sub ClearGrouping()
            For Each c In Columns
                If c.GroupIndex >= 0 Then c.GroupIndex = -1
            Next
        End Sub

        Public ReadOnly Property GroupCount As Integer
            Get
                Return Columns.Where(Function(c) c.GroupIndex >= 0).Count()
            End Get
        End Property

        ''' <summary>The filter in criteria syntax ("[Field] = 'x' AND ...").</summary>
        Public Property ActiveFilterString As String
            Get
                Return _activeFilter
            End Get
            Set(value As String)
                _activeFilter = If(value, "")
                OnFilterChanged()
            End Set
        End Property

        ''' <summary>
        ''' The getter always returns Nothing here, unlike DevExpress, which returns the criteria of
        ''' the active filter. The setter only stores the criteria's string form.
        ''' </summary>
        Public Property ActiveFilterCriteria As DevExpress.Data.Filtering.CriteriaOperator
            Get
                Return Nothing
            End Get
            Set(value As DevExpress.Data.Filtering.CriteriaOperator)
                ActiveFilterString = If(value Is Nothing, "", value.ToString())
            End Set
        End Property

        Public ReadOnly Property ActiveFilter As ColumnViewActiveFilter
            Get
                Return New ColumnViewActiveFilter(Me)
            End Get
        End Property

        Public ReadOnly Property FilterPanelText As String
            Get
                Return CombinedFilterExpression()
            End Get
        End Property

        Public Sub ClearColumnsFilter()
            For Each c In Columns
                c.FilterInfo = New ColumnFilterInfo()
                c._autoFilterText = ""
            Next
            _activeFilter = ""
            OnFilterChanged()
        End Sub

        Friend Sub OnFilterChanged()
            _newItems.Clear()
            Dim before = _rows.Count
            _dirty = True
            EnsureRows()
            If _focused = GridControl.InvalidRowHandle AndAlso _rows.Count > 0 Then SetFocusedCore(0, False)
            RaiseEvent ColumnFilterChanged(Me, EventArgs.Empty)
            If before <> _rows.Count Then RaiseEvent RowCountChanged(Me, EventArgs.Empty)
            OnDataChanged(True)
        End Sub

        Friend Sub SetAutoFilterText(column As GridColumn, text As String)
            column._autoFilterText = If(text, "")
            OnFilterChanged()
        End Sub

        ''' <summary>
        ''' The condition argument is ignored here: the value's text becomes a case-insensitive
        ''' contains-filter on display text. DevExpress applies the given auto-filter condition.
        ''' </summary>
        Public Sub SetAutoFilterValue(column As GridColumn, value As Object, condition As Object)
            SetAutoFilterText(column, Convert.ToString(value))
        End Sub

        Public Property FindFilterText As String
            Get
                Return _findText
            End Get
            Set(value As String)
                ApplyFindFilter(value)
            End Set
        End Property

        Public Sub ApplyFindFilter(text As String)
            _findText = If(text, "").Trim()
            OnFilterChanged()
            OnFindTextChangedDisplay()
        End Sub

        Protected Friend Overridable Sub OnFindTextChangedDisplay()
        End Sub

        Private Function CombinedFilterExpression() As String
            Dim parts As New List(Of String)
            If Not String.IsNullOrWhiteSpace(_activeFilter) Then parts.Add("(" & _activeFilter & ")")
            For Each c In Columns
                If c.FilterInfo IsNot Nothing AndAlso Not String.IsNullOrWhiteSpace(c.FilterInfo.FilterString) Then parts.Add("(" & c.FilterInfo.FilterString & ")")
            Next
            Return String.Join(" AND ", parts)
        End Function

        ''' <summary>Criteria syntax to DataView.RowFilter syntax (Contains/StartsWith/EndsWith/IsNull become LIKE / IS NULL).</summary>
        Friend Shared Function ToDataViewFilter(expr As String) As String
            Dim s = expr
            s = Regex.Replace(s, "Contains\(\s*(\[[^\]]+\])\s*,\s*'((?:[^']|'')*)'\s*\)", "$1 LIKE '%$2%'", RegexOptions.IgnoreCase)
            s = Regex.Replace(s, "StartsWith\(\s*(\[[^\]]+\])\s*,\s*'((?:[^']|'')*)'\s*\)", "$1 LIKE '$2%'", RegexOptions.IgnoreCase)
            s = Regex.Replace(s, "EndsWith\(\s*(\[[^\]]+\])\s*,\s*'((?:[^']|'')*)'\s*\)", "$1 LIKE '%$2'", RegexOptions.IgnoreCase)
            s = Regex.Replace(s, "IsNullOrEmpty\(\s*(\[[^\]]+\])\s*\)", "($1 IS NULL OR $1 = '')", RegexOptions.IgnoreCase)
            s = Regex.Replace(s, "IsNull\(\s*(\[[^\]]+\])\s*\)", "$1 IS NULL", RegexOptions.IgnoreCase)
            s = Regex.Replace(s, "\bTrue\b", "true", RegexOptions.IgnoreCase)
            ' RowFilter's LIKE takes a wildcard only at the ends: 'a%b' (a search typed with spaces) becomes LIKE 'a%' AND LIKE '%b'.
            s = Regex.Replace(s, "(\[[^\]]+\])\s+LIKE\s+'((?:[^']|'')*)'", AddressOf SplitInnerWildcards, RegexOptions.IgnoreCase)
            Return s
        End Function

        Private Shared Function SplitInnerWildcards(m As Match) As String
            Dim pat As String = m.Groups(2).Value
            Dim words = pat.Split("%"c).Where(Function(w) w <> "").ToList()
            If words.Count < 2 Then Return m.Value
            Dim conds As New List(Of String)
            For i As Integer = 0 To words.Count - 1
                Dim lead As String = If(i = 0 AndAlso Not pat.StartsWith("%"), "", "%")
                Dim trail As String = If(i = words.Count - 1 AndAlso Not pat.EndsWith("%"), "", "%")
                conds.Add(m.Groups(1).Value & " LIKE '" & lead & words(i) & trail & "'")
            Next
            Return "(" & String.Join(" AND ", conds) & ")"
        End Function

#End Region

#Region "Columns"

        Public ReadOnly Property VisibleColumns As IList(Of GridColumn)
            Get
                Return Columns.Where(Function(c) c.Visible).OrderBy(Function(c) c.VisibleIndex).ToList().AsReadOnly()
            End Get
        End Property

        Public Function GetVisibleColumn(visibleIndex As Integer) As GridColumn
            Dim v = VisibleColumns
            If visibleIndex < 0 OrElse visibleIndex >= v.Count Then Return Nothing
            Return v(visibleIndex)
        End Function

        Friend Sub OnColumnAdded(c As GridColumn)
            If c.Visible Then
                Dim idx = c.VisibleIndex
                c.SetVisibleState(-1)
                SetColumnVisibleIndex(c, idx)
            Else
                OnColumnsChanged()
            End If
        End Sub

        Friend Sub SetColumnVisible(c As GridColumn, visible As Boolean)
            If visible Then
                SetColumnVisibleIndex(c, VisibleColumns.Where(Function(x) x IsNot c).Count())
            Else
                SetColumnVisibleIndex(c, -1)
            End If
        End Sub

        ''' <summary>Puts a column at a visible position (or hides it with -1) and renumbers the others.</summary>
        Friend Sub SetColumnVisibleIndex(c As GridColumn, index As Integer)
            Dim vis = Columns.Where(Function(x) x.Visible AndAlso x IsNot c).OrderBy(Function(x) x.VisibleIndex).ToList()
            If index >= 0 Then
                If index > vis.Count Then index = vis.Count
                vis.Insert(index, c)
            Else
                c.SetVisibleState(-1)
            End If
            For i = 0 To vis.Count - 1
                vis(i).SetVisibleState(i)
            Next
            OnColumnsChanged()
        End Sub

        Friend Overridable Sub OnColumnsChanged()
            OnLayoutChangedDisplay(True)
        End Sub

        Friend Sub OnColumnChanged(c As GridColumn, structural As Boolean)
            OnLayoutChangedDisplay(structural)
        End Sub

        Friend Sub OnSummaryChanged()
            OnLayoutChangedDisplay(False)
        End Sub

        Protected Friend Overridable Sub OnLayoutChangedDisplay(columnsChanged As Boolean)
        End Sub

        Friend Overridable Sub BestFitColumn(c As GridColumn)
        End Sub

#End Region

#Region "Summaries"

        ''' <summary>Sum, Count, Min, Max or Average of a field over the view's rows (or the given rowHandles).</summary>
        Friend Function CalcSummary(kind As SummaryItemType, fieldName As String, rowHandles As IEnumerable(Of Integer)) As Object
            EnsureRows()
            Dim items As IEnumerable(Of Object) = If(rowHandles Is Nothing, _rows, rowHandles.Select(Function(h) GetRow(h)).Where(Function(x) x IsNot Nothing))
            If kind = SummaryItemType.Count Then Return items.Count()
            If kind = SummaryItemType.None OrElse kind = SummaryItemType.Custom Then Return Nothing
            Dim vals = items.Select(Function(i) GetItemValue(i, fieldName)).Where(Function(v) v IsNot Nothing AndAlso v IsNot DBNull.Value).ToList()
            Select Case kind
                Case SummaryItemType.Sum, SummaryItemType.Average
                    Dim sum As Decimal = 0
                    Dim n = 0
                    For Each v In vals
                        Try
                            sum += Convert.ToDecimal(v)
                            n += 1
                        Catch
                        End Try
                    Next
                    If kind = SummaryItemType.Sum Then Return sum
                    If n = 0 Then Return Nothing
                    Return sum / n
                Case SummaryItemType.Min
                    If vals.Count = 0 Then Return Nothing
                    Dim m = vals(0)
                    For Each v In vals
                        If CompareValues(v, m) < 0 Then m = v
                    Next
                    Return m
                Case SummaryItemType.Max
                    If vals.Count = 0 Then Return Nothing
                    Dim m = vals(0)
                    For Each v In vals
                        If CompareValues(v, m) > 0 Then m = v
                    Next
                    Return m
            End Select
            Return Nothing
        End Function

        Public Function GetSummaryValue(item As GridSummaryItem) As Object
            If item Is Nothing Then Return Nothing
            Return CalcSummary(item.SummaryType, item.FieldName, Nothing)
        End Function

#End Region

#Region "Layout file"

        Public Overrides Sub SaveLayoutToXml(xmlFile As String)
            Using fs As New IO.FileStream(xmlFile, IO.FileMode.Create, IO.FileAccess.Write)
                SaveLayoutToXml(fs)
            End Using
        End Sub

        ''' <summary>
        ''' Layouts are written in this stub's own small XML format rather than the DevExpress
        ''' layout format, so a layout file saved by DevExpress does not restore columns here.
        ''' </summary>
        Public Overrides Sub SaveLayoutToXml(stream As IO.Stream)
            Dim doc As New Xml.XmlDocument()
            Dim root = doc.CreateElement("GridLayout")
            doc.AppendChild(root)
            For Each c In Columns
                Dim el = doc.CreateElement("Column")
                el.SetAttribute("Name", If(c.Name, ""))
                el.SetAttribute("FieldName", c.FieldName)
                el.SetAttribute("Visible", If(c.Visible, "true", "false"))
                el.SetAttribute("VisibleIndex", c.VisibleIndex.ToString(Globalization.CultureInfo.InvariantCulture))
                el.SetAttribute("Width", c.Width.ToString(Globalization.CultureInfo.InvariantCulture))
                el.SetAttribute("SortOrder", CInt(c.SortOrder).ToString(Globalization.CultureInfo.InvariantCulture))
                el.SetAttribute("GroupIndex", c.GroupIndex.ToString(Globalization.CultureInfo.InvariantCulture))
                root.AppendChild(el)
            Next
            doc.Save(stream)
        End Sub

        Public Overrides Sub RestoreLayoutFromXml(xmlFile As String)
            If Not IO.File.Exists(xmlFile) Then Return
            Using fs As New IO.FileStream(xmlFile, IO.FileMode.Open, IO.FileAccess.Read)
                RestoreLayoutFromXml(fs)
            End Using
        End Sub

        Public Overrides Sub RestoreLayoutFromXml(stream As IO.Stream)
            Dim doc As New Xml.XmlDocument()
            Try
                doc.Load(stream)
            Catch
                Return
            End Try
            Dim inv = Globalization.CultureInfo.InvariantCulture
            Dim entries As New List(Of Tuple(Of GridColumn, Boolean, Integer))
            For Each el As Xml.XmlElement In doc.SelectNodes("/GridLayout/Column")
                Dim c As GridColumn = Nothing
                Dim nm = el.GetAttribute("Name")
                If nm <> "" Then c = Columns.ColumnByName(nm)
                If c Is Nothing Then c = Columns.ColumnByFieldName(el.GetAttribute("FieldName"))
                If c Is Nothing Then Continue For
                Dim w As Integer
                If Integer.TryParse(el.GetAttribute("Width"), Globalization.NumberStyles.Integer, inv, w) AndAlso w > 0 Then c.Width = w
                Dim vi As Integer = -1
                Integer.TryParse(el.GetAttribute("VisibleIndex"), Globalization.NumberStyles.Integer, inv, vi)
                entries.Add(Tuple.Create(c, el.GetAttribute("Visible") = "true", vi))
                Dim so As Integer
                If Integer.TryParse(el.GetAttribute("SortOrder"), Globalization.NumberStyles.Integer, inv, so) AndAlso so <> CInt(c.SortOrder) Then c.SortOrder = CType(so, ColumnSortOrder)
            Next
            ' GroupIndex is written by SaveLayoutToXml but never read back here, so grouping is
            ' not restored. DevExpress restores grouping along with the rest of the layout.
            BeginUpdate()
            For Each t In entries.Where(Function(x) Not x.Item2)
                t.Item1.SetVisibleState(-1)
            Next
            Dim order = entries.Where(Function(x) x.Item2).OrderBy(Function(x) x.Item3).Select(Function(x) x.Item1).ToList()
            ' columns the file does not know keep their place after the listed ones
            For Each c In Columns.Where(Function(x) x.Visible AndAlso Not entries.Any(Function(t) t.Item1 Is x)).OrderBy(Function(x) x.VisibleIndex).ToList()
                order.Add(c)
            Next
            For i = 0 To order.Count - 1
                order(i).SetVisibleState(i)
            Next
            EndUpdate()
            OnColumnsChanged()
        End Sub

#End Region

    End Class

    ''' <summary>view.ActiveFilter: the view's filter string.</summary>
    Partial Public Class ColumnViewActiveFilter
        Private ReadOnly _view As ColumnView
        Public Sub New(view As ColumnView)
            _view = view
        End Sub
        Public Sub Clear()
            _view.ClearColumnsFilter()
        End Sub
        Public ReadOnly Property IsEmpty As Boolean
            Get
                Return String.IsNullOrEmpty(_view.FilterPanelText)
            End Get
        End Property
        Public Sub NonColumnFilter(filter As String)
            _view.ActiveFilterString = filter
        End Sub
        Public Overrides Function ToString() As String
            Return _view.FilterPanelText
        End Function
    End Class

    Partial Public Class ColumnViewOptionsFilter
        Public Property AllowFilterEditor As Boolean = True
        Public Property AllowColumnMRUFilterList As Boolean = True
        Public Property AllowMRUFilterList As Boolean = True
        Public Property ShowAllTableValuesInFilterPopup As Boolean
        Public Property ShowAllTableValuesInCheckedFilterPopup As Boolean = True
        Public Property UseNewCustomFilterDialog As Boolean
        Public Property DefaultFilterEditorView As Object
        Public Property ColumnFilterPopupMode As Object
        Public Property FilterEditorUseMenuForOperandsAndOperators As Boolean = True
        Public Property AllowFilterIncrementalSearch As Boolean = True
        Public Property InHeaderSearchMode As Object
    End Class

    Partial Public Class ColumnViewOptionsFind
        Public Property AlwaysVisible As Boolean
        Public Property FindNullPrompt As String = ""
        Public Property FindDelay As Integer = 1000
        Public Property ShowCloseButton As Boolean = True
        Public Property ShowFindButton As Boolean = True
        Public Property ShowClearButton As Boolean = True
        Public Property HighlightFindResults As Boolean = True
        Public Property FindMode As Object
        Public Property FindFilterColumns As String = "*"
        Public Property SearchInPreview As Boolean
        Public Property AllowFindPanel As Boolean = True
        Public Property Condition As Object
    End Class

End Namespace
