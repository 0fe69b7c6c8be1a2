' Stand-in for DevExpress (DevExpress.XtraGrid.Columns): grid columns, their collection, options,
' summaries and column filters. A column names a field of the view's rows; the view does the work.
Imports DevExpress.Data
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Views.Base

Namespace DevExpress.XtraGrid.Columns

    Public Enum FixedStyle
        None = 0
        Left = 1
        Right = 2
    End Enum

    Partial Public Class OptionsColumn
        Public Property AllowEdit As Boolean = True
        Public Property [ReadOnly] As Boolean
        Public Property AllowFocus As Boolean = True
        Public Property AllowSort As DefaultBoolean = DefaultBoolean.Default
        Public Property AllowGroup As DefaultBoolean = DefaultBoolean.Default
        Public Property AllowMove As Boolean = True
        Public Property AllowSize As Boolean = True
        Public Property FixedWidth As Boolean
        Public Property ShowCaption As Boolean = True
        Public Property ShowInCustomizationForm As Boolean = True
        Public Property AllowShowHide As Boolean = True
    End Class

    Partial Public Class OptionsColumnFilter
        Public Property AllowFilter As Boolean = True
        Public Property AllowAutoFilter As Boolean = True
        Public Property ImmediateUpdateAutoFilter As Boolean = True
    End Class

    ''' <summary>A filter on one column, as a criteria string ("[Field] = 'x'").</summary>
    Partial Public Class ColumnFilterInfo
        Public Property FilterString As String = ""
        Public Sub New()
        End Sub
        Public Sub New(filterString As String)
            Me.FilterString = If(filterString, "")
        End Sub
        Public Shared ReadOnly Property Empty As ColumnFilterInfo
            Get
                Return New ColumnFilterInfo()
            End Get
        End Property
    End Class

    ''' <summary>A column of a grid view: the field it shows and how.</summary>
    Partial Public Class GridColumn
        Inherits Component

        Private _fieldName As String = ""
        Private _visible As Boolean
        Private _visibleIndex As Integer = -1
        Private _width As Integer = 75
        Private _caption As String
        Private _filterInfo As New ColumnFilterInfo()
        Private _sortOrder As ColumnSortOrder = ColumnSortOrder.None
        Private _groupIndex As Integer = -1
        Friend _view As ColumnView
        Friend _autoFilterText As String = ""

        Public Sub New()
            Summary = New GridColumnSummaryItemCollection(Me)
        End Sub

        Public Property Name As String = ""
        Public Property Tag As Object
        Public Property MinWidth As Integer = 20
        Public Property MaxWidth As Integer
        Public Property ToolTip As String = ""
        Public Property UnboundType As UnboundColumnType = UnboundColumnType.Bound
        Public Property UnboundDataType As Type
        Public Property UnboundExpression As String = ""
        Public Property ColumnEdit As RepositoryItem
        Public Property Fixed As FixedStyle = FixedStyle.None
        Public Property ShowButtonMode As ShowButtonModeEnum = ShowButtonModeEnum.Default
        Public Property ImageOptions As Object
        Public ReadOnly Property DisplayFormat As New FormatInfo()
        Public ReadOnly Property AppearanceCell As New AppearanceObjectEx()
        Public ReadOnly Property AppearanceHeader As New AppearanceObjectEx()
        Public ReadOnly Property OptionsColumn As New OptionsColumn()
        Public ReadOnly Property OptionsFilter As New OptionsColumnFilter()
        Public ReadOnly Property Summary As GridColumnSummaryItemCollection

        Public ReadOnly Property View As ColumnView
            Get
                Return _view
            End Get
        End Property

        Public Property FieldName As String
            Get
                Return _fieldName
            End Get
            Set(value As String)
                _fieldName = If(value, "")
                Changed(True)
            End Set
        End Property

        Public Property Caption As String
            Get
                If String.IsNullOrEmpty(_caption) Then Return _fieldName
                Return _caption
            End Get
            Set(value As String)
                _caption = value
                Changed(False)
            End Set
        End Property

        Public ReadOnly Property CustomizationCaption As String
            Get
                Return Caption
            End Get
        End Property

        Public ReadOnly Property AbsoluteIndex As Integer
            Get
                If _view Is Nothing Then Return -1
                Return _view.Columns.IndexOf(Me)
            End Get
        End Property

        Public Property Width As Integer
            Get
                Return _width
            End Get
            Set(value As Integer)
                _width = value
                Changed(False)
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                If _visible = value Then Return
                _visible = value
                If _view IsNot Nothing Then
                    _view.SetColumnVisible(Me, value)
                Else
                    If value AndAlso _visibleIndex < 0 Then _visibleIndex = 0
                    If Not value Then _visibleIndex = -1
                End If
            End Set
        End Property

        Public Property VisibleIndex As Integer
            Get
                Return _visibleIndex
            End Get
            Set(value As Integer)
                If _view IsNot Nothing Then
                    _view.SetColumnVisibleIndex(Me, value)
                Else
                    _visibleIndex = value
                    _visible = value >= 0
                End If
            End Set
        End Property

        ''' <summary>Set by the view when it orders its visible columns.</summary>
        Friend Sub SetVisibleState(index As Integer)
            _visibleIndex = index
            _visible = index >= 0
        End Sub

        Public Property SortOrder As ColumnSortOrder
            Get
                Return _sortOrder
            End Get
            Set(value As ColumnSortOrder)
                _sortOrder = value
                If _view IsNot Nothing Then _view.OnSortChanged(Me)
            End Set
        End Property

        ''' <summary>
        ''' The value set here is ignored apart from its sign in this stub. A negative value clears
        ''' the sort, and any other value only turns on ascending sort when the column is unsorted.
        ''' In DevExpress, the value places the column at that position among the sorted columns.
        ''' </summary>
        Public Property SortIndex As Integer
            Get
                If _view Is Nothing OrElse _sortOrder = ColumnSortOrder.None Then Return -1
                Return _view.SortedColumnsIndex(Me)
            End Get
            Set(value As Integer)
                If value < 0 Then
                    SortOrder = ColumnSortOrder.None
                ElseIf _sortOrder = ColumnSortOrder.None Then
                    SortOrder = ColumnSortOrder.Ascending
                End If
            End Set
        End Property

        Public Property GroupIndex As Integer
            Get
                Return _groupIndex
            End Get
            Set(value As Integer)
                _groupIndex = value
                If _view IsNot Nothing Then _view.OnSortChanged(Me)
            End Set
        End Property

        Public Property FilterInfo As ColumnFilterInfo
            Get
                Return _filterInfo
            End Get
            Set(value As ColumnFilterInfo)
                _filterInfo = If(value, New ColumnFilterInfo())
                If _view IsNot Nothing Then _view.OnFilterChanged()
            End Set
        End Property

        Public Sub ClearFilter()
            FilterInfo = New ColumnFilterInfo()
            _autoFilterText = ""
        End Sub

        ''' <summary>
        ''' This stub always returns ColumnEdit as it stands, which gives null when no editor is
        ''' assigned. DevExpress instead gives the column's default repository item in that case.
        ''' </summary>
        Public ReadOnly Property RealColumnEdit As RepositoryItem
            Get
                Return ColumnEdit
            End Get
        End Property

        ''' <summary>The field's data type: the bound field's type, or UnboundDataType.</summary>
        Public ReadOnly Property ColumnType As Type
            Get
                If UnboundDataType IsNot Nothing Then Return UnboundDataType
                If _view IsNot Nothing Then
                    Dim t = _view.GetFieldType(_fieldName)
                    If t IsNot Nothing Then Return t
                End If
                Select Case UnboundType
                    Case UnboundColumnType.Integer : Return GetType(Integer)
                    Case UnboundColumnType.Decimal : Return GetType(Decimal)
                    Case UnboundColumnType.DateTime : Return GetType(Date)
                    Case UnboundColumnType.Boolean : Return GetType(Boolean)
                    Case UnboundColumnType.String : Return GetType(String)
                End Select
                Return GetType(Object)
            End Get
        End Property

        Public Sub BestFit()
            If _view IsNot Nothing Then _view.BestFitColumn(Me)
        End Sub

        Private Sub Changed(structure_ As Boolean)
            If _view IsNot Nothing Then _view.OnColumnChanged(Me, structure_)
        End Sub

        Public Overrides Function ToString() As String
            Return Caption
        End Function
    End Class

    ''' <summary>The columns of a view, reachable by position, field name or column name.</summary>
    Partial Public Class GridColumnCollection
        Inherits System.Collections.ObjectModel.Collection(Of GridColumn)

        Private ReadOnly _view As ColumnView

        Public Sub New(view As ColumnView)
            _view = view
        End Sub

        Public ReadOnly Property View As ColumnView
            Get
                Return _view
            End Get
        End Property

        Default Public Overloads ReadOnly Property Item(fieldName As String) As GridColumn
            Get
                Return ColumnByFieldName(fieldName)
            End Get
        End Property

        Public Function ColumnByFieldName(fieldName As String) As GridColumn
            If fieldName Is Nothing Then Return Nothing
            For Each c In Me
                If String.Equals(c.FieldName, fieldName, StringComparison.Ordinal) Then Return c
            Next
            For Each c In Me
                If String.Equals(c.FieldName, fieldName, StringComparison.OrdinalIgnoreCase) Then Return c
            Next
            Return Nothing
        End Function

        Public Function ColumnByName(name As String) As GridColumn
            For Each c In Me
                If String.Equals(c.Name, name, StringComparison.OrdinalIgnoreCase) Then Return c
            Next
            Return Nothing
        End Function

        Public Overloads Function Add() As GridColumn
            Dim c As New GridColumn()
            Add(c)
            Return c
        End Function

        Public Function AddField(fieldName As String) As GridColumn
            Dim c As New GridColumn() With {.FieldName = fieldName, .Name = "col" & fieldName}
            Add(c)
            Return c
        End Function

        Public Function AddVisible(fieldName As String) As GridColumn
            Return AddVisible(fieldName, fieldName)
        End Function

        Public Function AddVisible(fieldName As String, caption As String) As GridColumn
            Dim c As New GridColumn() With {.FieldName = fieldName, .Caption = caption, .Name = "col" & fieldName}
            Add(c)
            c.Visible = True
            Return c
        End Function

        Public Sub AddRange(columns As GridColumn())
            If columns Is Nothing Then Return
            If _view IsNot Nothing Then _view.BeginDataUpdate()
            For Each c In columns
                If c IsNot Nothing AndAlso Not Contains(c) Then Add(c)
            Next
            If _view IsNot Nothing Then _view.EndDataUpdate()
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As GridColumn)
            If item Is Nothing Then Return
            item._view = _view
            MyBase.InsertItem(index, item)
            If _view IsNot Nothing Then _view.OnColumnAdded(item)
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            Dim c = Me(index)
            MyBase.RemoveItem(index)
            c._view = Nothing
            If _view IsNot Nothing Then _view.OnColumnsChanged()
        End Sub

        Protected Overrides Sub ClearItems()
            For Each c In Me
                c._view = Nothing
            Next
            MyBase.ClearItems()
            If _view IsNot Nothing Then _view.OnColumnsChanged()
        End Sub
    End Class

    ''' <summary>Sort of one column (view.SortInfo).</summary>
    Partial Public Class GridColumnSortInfo
        Public Property Column As GridColumn
        Public Property SortOrder As ColumnSortOrder
        Public Sub New()
        End Sub
        Public Sub New(column As GridColumn, sortOrder As ColumnSortOrder)
            Me.Column = column : Me.SortOrder = sortOrder
        End Sub
    End Class

    Partial Public Class GridColumnSortInfoCollection
        Inherits System.Collections.ObjectModel.Collection(Of GridColumnSortInfo)
        Private ReadOnly _view As ColumnView
        Public Sub New(view As ColumnView)
            _view = view
        End Sub
        Public Overloads Sub Add(column As GridColumn, sortOrder As ColumnSortOrder)
            Add(New GridColumnSortInfo(column, sortOrder))
        End Sub
        Public Sub ClearAndAddRange(infos As GridColumnSortInfo())
            Clear()
            For Each i In infos
                Add(i)
            Next
        End Sub
        Protected Overrides Sub InsertItem(index As Integer, item As GridColumnSortInfo)
            MyBase.InsertItem(index, item)
            If item IsNot Nothing AndAlso item.Column IsNot Nothing Then item.Column.SortOrder = item.SortOrder
        End Sub
        Protected Overrides Sub ClearItems()
            For Each i In Me
                If i.Column IsNot Nothing Then i.Column.SortOrder = ColumnSortOrder.None
            Next
            MyBase.ClearItems()
        End Sub
    End Class

End Namespace

Namespace DevExpress.XtraGrid

    ''' <summary>A summary (Sum, Count, Min, Max, Average) over the rows of a view, computed when read.</summary>
    Partial Public Class GridSummaryItem
        Private _fieldName As String = ""
        Friend _owner As DevExpress.XtraGrid.Views.Base.ColumnView
        Friend _ownerColumn As DevExpress.XtraGrid.Columns.GridColumn

        Public Sub New()
        End Sub

        Public Sub New(summaryType As SummaryItemType, fieldName As String, displayFormat As String)
            Me.SummaryType = summaryType
            Me.FieldName = fieldName
            Me.DisplayFormat = displayFormat
        End Sub

        Public Property SummaryType As SummaryItemType = SummaryItemType.None
        Public Property DisplayFormat As String = ""
        Public Property Tag As Object
        Public Property Mode As Object

        Public Property FieldName As String
            Get
                If String.IsNullOrEmpty(_fieldName) AndAlso _ownerColumn IsNot Nothing Then Return _ownerColumn.FieldName
                Return _fieldName
            End Get
            Set(value As String)
                _fieldName = If(value, "")
            End Set
        End Property

        Private ReadOnly Property View As DevExpress.XtraGrid.Views.Base.ColumnView
            Get
                If _owner IsNot Nothing Then Return _owner
                If _ownerColumn IsNot Nothing Then Return _ownerColumn.View
                Return Nothing
            End Get
        End Property

        ''' <summary>The value computed from the view's current (filtered) rows.</summary>
        Public ReadOnly Property SummaryValue As Object
            Get
                Dim v = View
                If v Is Nothing Then Return Nothing
                Return v.CalcSummary(SummaryType, FieldName, Nothing)
            End Get
        End Property

        Public ReadOnly Property SummaryText As String
            Get
                Return GetDisplayText(SummaryValue, False)
            End Get
        End Property

        Public Function GetDisplayText(value As Object, useDefault As Boolean) As String
            If value Is Nothing Then Return ""
            Dim fmt = DisplayFormat
            If String.IsNullOrEmpty(fmt) Then
                If SummaryType = SummaryItemType.Count Then Return String.Format("{0:n0}", value)
                Return Convert.ToString(value)
            End If
            Try
                If Not fmt.Contains("{") Then fmt = "{0:" & fmt & "}"
                Return String.Format(fmt, value)
            Catch
                Return Convert.ToString(value)
            End Try
        End Function

        Public Overrides Function ToString() As String
            Return SummaryText
        End Function
    End Class

    Partial Public Class GridGroupSummaryItem
        Inherits GridSummaryItem
        Public Sub New()
        End Sub
        Public Sub New(summaryType As SummaryItemType, fieldName As String, showInGroupColumnFooter As DevExpress.XtraGrid.Columns.GridColumn, displayFormat As String)
            MyBase.New(summaryType, fieldName, displayFormat)
            Me.ShowInGroupColumnFooter = showInGroupColumnFooter
        End Sub
        Public Property ShowInGroupColumnFooter As DevExpress.XtraGrid.Columns.GridColumn
    End Class

    ''' <summary>The group summaries of a grid view (kept; groups are shown as sorted rows).</summary>
    Partial Public Class GridGroupSummaryItemCollection
        Inherits System.Collections.ObjectModel.Collection(Of GridGroupSummaryItem)
        Private ReadOnly _view As DevExpress.XtraGrid.Views.Base.ColumnView
        Public Sub New(view As DevExpress.XtraGrid.Views.Base.ColumnView)
            _view = view
        End Sub
        Public Overloads Function Add(summaryType As SummaryItemType, fieldName As String, showInGroupColumnFooter As DevExpress.XtraGrid.Columns.GridColumn, displayFormat As String) As GridGroupSummaryItem
            Dim it As New GridGroupSummaryItem(summaryType, fieldName, showInGroupColumnFooter, displayFormat)
            Add(it)
            Return it
        End Function
        Public Overloads Function Add(summaryType As SummaryItemType, fieldName As String, showInGroupColumnFooter As DevExpress.XtraGrid.Columns.GridColumn) As GridGroupSummaryItem
            Return Add(summaryType, fieldName, showInGroupColumnFooter, "")
        End Function
        Public Sub AddRange(items As GridSummaryItem())
            For Each it In items
                Dim g = TryCast(it, GridGroupSummaryItem)
                If g Is Nothing AndAlso it IsNot Nothing Then g = New GridGroupSummaryItem(it.SummaryType, it.FieldName, Nothing, it.DisplayFormat)
                If g IsNot Nothing Then Add(g)
            Next
        End Sub
        Protected Overrides Sub InsertItem(index As Integer, item As GridGroupSummaryItem)
            If item Is Nothing Then Return
            item._owner = _view
            MyBase.InsertItem(index, item)
        End Sub
    End Class

End Namespace

Namespace DevExpress.XtraGrid.Columns

    Partial Public Class GridColumnSummaryItem
        Inherits GridSummaryItem
        Public Sub New()
        End Sub
        Public Sub New(summaryType As SummaryItemType)
            Me.SummaryType = summaryType
        End Sub
        Public Sub New(summaryType As SummaryItemType, fieldName As String, displayFormat As String)
            MyBase.New(summaryType, fieldName, displayFormat)
        End Sub
        Public Sub New(summaryType As SummaryItemType, fieldName As String, displayFormat As String, tag As Object)
            MyBase.New(summaryType, fieldName, displayFormat)
            Me.Tag = tag
        End Sub
    End Class

    ''' <summary>The footer summaries of one column.</summary>
    Partial Public Class GridColumnSummaryItemCollection
        Inherits System.Collections.ObjectModel.Collection(Of GridColumnSummaryItem)
        Private ReadOnly _column As GridColumn
        Public Sub New(column As GridColumn)
            _column = column
        End Sub
        Public Overloads Function Add(summaryType As SummaryItemType, fieldName As String, displayFormat As String) As GridColumnSummaryItem
            Dim it As New GridColumnSummaryItem(summaryType, fieldName, displayFormat)
            Add(it)
            Return it
        End Function
        Public Overloads Function Add(summaryType As SummaryItemType, fieldName As String) As GridColumnSummaryItem
            Return Add(summaryType, fieldName, "")
        End Function
        Public Overloads Function Add(summaryType As SummaryItemType) As GridColumnSummaryItem
            Return Add(summaryType, _column.FieldName, "")
        End Function
        Public Sub AddRange(items As GridSummaryItem())
            For Each it In items
                Dim c = TryCast(it, GridColumnSummaryItem)
                If c Is Nothing AndAlso it IsNot Nothing Then c = New GridColumnSummaryItem(it.SummaryType, it.FieldName, it.DisplayFormat)
                If c IsNot Nothing Then Add(c)
            Next
        End Sub
        ''' <summary>
        ''' This stub returns the plain item count, so items whose SummaryType is None are counted
        ''' too. DevExpress counts only the active summaries.
        ''' </summary>
        Public ReadOnly Property ActiveCount As Integer
            Get
                Return Count
            End Get
        End Property
        Protected Overrides Sub InsertItem(index As Integer, item As GridColumnSummaryItem)
            If item Is Nothing Then Return
            item._ownerColumn = _column
            MyBase.InsertItem(index, item)
            If _column.View IsNot Nothing Then _column.View.OnSummaryChanged()
        End Sub
        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            If _column.View IsNot Nothing Then _column.View.OnSummaryChanged()
        End Sub
    End Class

End Namespace
