' Stand-in for DevExpress (DevExpress.XtraGrid.Views.Grid): GridView, its options, appearances and
' event args. The grid control shows a GridView in a Windows Forms DataGridView (see GridControl.vb).
Imports DevExpress.Utils
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraEditors.Repository

Namespace DevExpress.XtraGrid.Views.Grid

    Public Enum NewItemRowPosition
        None = 0
        Top = 1
        Bottom = 2
    End Enum

    Public Enum GridMultiSelectMode
        RowSelect = 0
        CellSelect = 1
        CheckBoxRowSelect = 2
    End Enum

    Public Enum DrawFocusRectStyle
        None = 0
        CellFocus = 1
        RowFocus = 2
        RowFullFocus = 3
    End Enum

    Public Enum GridMenuType
        User = 0
        Summary = 1
        Column = 2
        Group = 3
        Row = 4
        AutoFilter = 5
    End Enum

    Partial Public Class InitNewRowEventArgs
        Inherits EventArgs
        Public ReadOnly Property RowHandle As Integer
        Public Sub New(rowHandle As Integer)
            Me.RowHandle = rowHandle
        End Sub
    End Class

    Partial Public Class RowCellStyleEventArgs
        Inherits EventArgs
        Public ReadOnly Property RowHandle As Integer
        Public ReadOnly Property Column As GridColumn
        Public ReadOnly Property CellValue As Object
        Public ReadOnly Property Appearance As AppearanceObject
        Public ReadOnly Property State As Object
        Public Sub New(rowHandle As Integer, column As GridColumn, cellValue As Object, appearance As AppearanceObject)
            Me.RowHandle = rowHandle : Me.Column = column : Me.CellValue = cellValue : Me.Appearance = appearance
        End Sub
    End Class

    Partial Public Class RowStyleEventArgs
        Inherits EventArgs
        Public ReadOnly Property RowHandle As Integer
        Public ReadOnly Property Appearance As AppearanceObject
        Public Property HighPriority As Boolean
        Public ReadOnly Property State As Object
        Public Sub New(rowHandle As Integer, appearance As AppearanceObject)
            Me.RowHandle = rowHandle : Me.Appearance = appearance
        End Sub
    End Class

    Partial Public Class RowClickEventArgs
        Inherits MouseEventArgs
        Public ReadOnly Property RowHandle As Integer
        Public Property Handled As Boolean
        Public Sub New(e As MouseEventArgs, rowHandle As Integer)
            MyBase.New(e.Button, e.Clicks, e.X, e.Y, e.Delta)
            Me.RowHandle = rowHandle
        End Sub
    End Class

    Partial Public Class RowCellClickEventArgs
        Inherits RowClickEventArgs
        Public ReadOnly Property Column As GridColumn
        Public ReadOnly Property CellValue As Object
        Public Sub New(e As MouseEventArgs, rowHandle As Integer, column As GridColumn, cellValue As Object)
            MyBase.New(e, rowHandle)
            Me.Column = column : Me.CellValue = cellValue
        End Sub
    End Class

    Partial Public Class PopupMenuShowingEventArgs
        Inherits EventArgs
        Public ReadOnly Property MenuType As GridMenuType
        Public Property Menu As Object
        Public ReadOnly Property HitInfo As DevExpress.XtraGrid.Views.Grid.ViewInfo.GridHitInfo
        Public ReadOnly Property Point As Point
        Public Property Allow As Boolean = True
        Public Sub New(menuType As GridMenuType, menu As Object, hitInfo As DevExpress.XtraGrid.Views.Grid.ViewInfo.GridHitInfo, point As Point)
            Me.MenuType = menuType : Me.Menu = menu : Me.HitInfo = hitInfo : Me.Point = point
        End Sub
    End Class

    Partial Public Class CustomRowCellEditEventArgs
        Inherits EventArgs
        Public ReadOnly Property RowHandle As Integer
        Public ReadOnly Property Column As GridColumn
        Public Property RepositoryItem As RepositoryItem
        Public Sub New(rowHandle As Integer, column As GridColumn, repositoryItem As RepositoryItem)
            Me.RowHandle = rowHandle : Me.Column = column : Me.RepositoryItem = repositoryItem
        End Sub
    End Class

    Partial Public Class CustomMasterRowEventArgs
        Inherits EventArgs
        Public ReadOnly Property RowHandle As Integer
        Public ReadOnly Property RelationIndex As Integer
        Public Sub New(rowHandle As Integer, relationIndex As Integer)
            Me.RowHandle = rowHandle : Me.RelationIndex = relationIndex
        End Sub
    End Class

    Partial Public Class GridViewAppearances
        Public ReadOnly Property Row As New AppearanceObject()
        Public ReadOnly Property OddRow As New AppearanceObject()
        Public ReadOnly Property EvenRow As New AppearanceObject()
        Public ReadOnly Property FocusedRow As New AppearanceObject()
        Public ReadOnly Property FocusedCell As New AppearanceObject()
        Public ReadOnly Property SelectedRow As New AppearanceObject()
        Public ReadOnly Property HideSelectionRow As New AppearanceObject()
        Public ReadOnly Property HeaderPanel As New AppearanceObject()
        Public ReadOnly Property FooterPanel As New AppearanceObject()
        Public ReadOnly Property GroupPanel As New AppearanceObject()
        Public ReadOnly Property GroupRow As New AppearanceObject()
        Public ReadOnly Property GroupFooter As New AppearanceObject()
        Public ReadOnly Property GroupButton As New AppearanceObject()
        Public ReadOnly Property Preview As New AppearanceObject()
        Public ReadOnly Property Empty As New AppearanceObject()
        Public ReadOnly Property HorzLine As New AppearanceObject()
        Public ReadOnly Property VertLine As New AppearanceObject()
        Public ReadOnly Property RowSeparator As New AppearanceObject()
        Public ReadOnly Property TopNewRow As New AppearanceObject()
        Public ReadOnly Property FilterPanel As New AppearanceObject()
        Public ReadOnly Property FilterCloseButton As New AppearanceObject()
        Public ReadOnly Property ColumnFilterButton As New AppearanceObject()
        Public ReadOnly Property ColumnFilterButtonActive As New AppearanceObject()
        Public ReadOnly Property ViewCaption As New AppearanceObject()
        Public ReadOnly Property DetailTip As New AppearanceObject()
        Public ReadOnly Property FixedLine As New AppearanceObject()
        Public ReadOnly Property CustomizationFormHint As New AppearanceObject()
        Public ReadOnly Property SelectedRowUnfocused As New AppearanceObject()
    End Class

    Partial Public Class GridOptionsView
        Public Property ShowGroupPanel As Boolean = True
        Public Property ShowAutoFilterRow As Boolean
        Public Property ShowFooter As Boolean
        Public Property ShowGroupedColumns As Boolean
        Public Property ColumnAutoWidth As Boolean = True
        Public Property NewItemRowPosition As NewItemRowPosition = NewItemRowPosition.None
        Public Property EnableAppearanceOddRow As Boolean
        Public Property EnableAppearanceEvenRow As Boolean
        Public Property RowAutoHeight As Boolean
        Public Property ShowViewCaption As Boolean
        Public Property ShowIndicator As Boolean = True
        Public Property ShowFilterPanelMode As ShowFilterPanelMode = ShowFilterPanelMode.Default
        Public Property ColumnHeaderAutoHeight As DefaultBoolean = DefaultBoolean.Default
        Public Property ShowColumnHeaders As Boolean = True
        Public Property ShowHorizontalLines As DefaultBoolean = DefaultBoolean.Default
        Public Property ShowVerticalLines As DefaultBoolean = DefaultBoolean.Default
        Public Property ShowDetailButtons As Boolean = True
        Public Property ShowPreview As Boolean
        Public Property ShowChildrenInGroupPanel As Boolean
        Public Property AllowCellMerge As Boolean
        Public Property ShowErrorPanel As DefaultBoolean = DefaultBoolean.Default
        Public Property BestFitMaxRowCount As Integer = -1
        Public Property GroupFooterShowMode As Object
        Public Property HeaderFilterButtonShowMode As Object
        Public Property WaitAnimationOptions As Object
        Public Property ShowButtonMode As ShowButtonModeEnum = ShowButtonModeEnum.Default
    End Class

    Partial Public Class GridOptionsBehavior
        Public Property Editable As Boolean = True
        Public Property [ReadOnly] As Boolean
        Public Property AllowAddRows As DefaultBoolean = DefaultBoolean.Default
        Public Property AllowDeleteRows As DefaultBoolean = DefaultBoolean.Default
        Public Property EditorShowMode As EditorShowMode = EditorShowMode.Default
        Public Property AutoSelectAllInEditor As Boolean = True
        Public Property AutoPopulateColumns As Boolean = True
        Public Property AllowIncrementalSearch As Boolean
        Public Property ImmediateUpdateRowPosition As Boolean = True
        Public Property CopyToClipboardWithColumnHeaders As Boolean = True
        Public Property AutoExpandAllGroups As Boolean
        Public Property AllowFixedGroups As DefaultBoolean = DefaultBoolean.Default
        Public Property FocusLeaveOnTab As Boolean
        Public Property KeepFocusedRowOnUpdate As Boolean = True
        Public Property AllowPartialRedrawOnScrolling As Boolean = True
        Public Property SmartVertScrollBar As Boolean = True
        Public Property AllowValidationErrors As Boolean = True
    End Class

    Partial Public Class GridOptionsSelection
        Public Property MultiSelect As Boolean
        Public Property MultiSelectMode As GridMultiSelectMode = GridMultiSelectMode.RowSelect
        Public Property EnableAppearanceFocusedCell As Boolean = True
        Public Property EnableAppearanceFocusedRow As Boolean = True
        Public Property EnableAppearanceHideSelection As Boolean = True
        Public Property InvertSelection As Boolean
        Public Property UseIndicatorForSelection As Boolean = True
        Public Property ShowCheckBoxSelectorInColumnHeader As DefaultBoolean = DefaultBoolean.Default
        Public Property CheckBoxSelectorColumnWidth As Integer = 30
        Public Property ResetSelectionClickOutsideCheckboxSelector As Boolean
    End Class

    Partial Public Class GridOptionsCustomization
        Public Property AllowSort As Boolean = True
        Public Property AllowGroup As Boolean = True
        Public Property AllowFilter As Boolean = True
        Public Property AllowColumnMoving As Boolean = True
        Public Property AllowColumnResizing As Boolean = True
        Public Property AllowQuickHideColumns As Boolean = True
        Public Property AllowRowSizing As Boolean
        Public Property AllowChangeColumnParent As Boolean
        Public Property AllowBandMoving As Boolean = True
        Public Property AllowBandResizing As Boolean = True
        Public Property ShowBandsInCustomizationForm As Boolean = True
    End Class

    Partial Public Class GridOptionsNavigation
        Public Property EnterMoveNextColumn As Boolean
        Public Property AutoFocusNewRow As Boolean
        Public Property AutoMoveRowFocus As Boolean = True
        Public Property UseTabKey As Boolean = True
    End Class

    Partial Public Class GridOptionsDetail
        Public Property EnableMasterViewMode As Boolean = True
        Public Property ShowDetailTabs As Boolean = True
        Public Property SmartDetailHeight As Boolean
        Public Property AllowExpandEmptyDetails As Boolean
        Public Property AllowZoomDetail As Boolean = True
        Public Property AllowOnlyOneMasterRowExpanded As Boolean
    End Class

    Partial Public Class GridOptionsEditForm
        Public Property PopupEditFormWidth As Integer = 800
        Public Property EditFormColumnCount As Integer = 3
        Public Property ShowOnDoubleClick As DefaultBoolean = DefaultBoolean.Default
        Public Property ShowOnEnterKey As DefaultBoolean = DefaultBoolean.Default
        Public Property ShowOnF2Key As DefaultBoolean = DefaultBoolean.Default
        Public Property ActionOnModifiedRowChange As Object
    End Class

    Partial Public Class GridOptionsPrint
        Public Property AutoWidth As Boolean = True
        Public Property PrintHeader As Boolean = True
        Public Property PrintFooter As Boolean = True
        Public Property PrintGroupFooter As Boolean = True
        Public Property PrintHorzLines As Boolean = True
        Public Property PrintVertLines As Boolean = True
        Public Property PrintFilterInfo As Boolean
        Public Property PrintDetails As Boolean
        Public Property ExpandAllDetails As Boolean
        Public Property UsePrintStyles As Boolean = True
        Public Property EnableAppearanceEvenRow As Boolean
        Public Property EnableAppearanceOddRow As Boolean
        Public Property PrintPreview As Boolean
        Public Property AllowMultilineHeaders As Boolean
        Public Property ShowPrintExportProgress As Boolean = True
    End Class

    Partial Public Class GridOptionsMenu
        Public Property EnableColumnMenu As Boolean = True
        Public Property EnableFooterMenu As Boolean = True
        Public Property EnableGroupPanelMenu As Boolean = True
        Public Property ShowAutoFilterRowItem As Boolean = True
        Public Property ShowGroupSortSummaryItems As Boolean = True
        Public Property ShowAddNewSummaryItem As DefaultBoolean = DefaultBoolean.Default
        Public Property ShowConditionalFormattingItem As Boolean
        Public Property ShowSplitItem As Boolean = True
        Public Property ShowDateTimeGroupIntervalItems As Boolean = True
    End Class

    Partial Public Class OptionsLayoutGrid
        Public Property StoreAllOptions As Boolean
        Public Property StoreAppearance As Boolean
        Public Property StoreDataSettings As Boolean = True
        Public Property StoreVisualOptions As Boolean = True
        Public Property StoreFormatRules As Boolean
        Public ReadOnly Property Columns As New OptionsColumnLayout()
    End Class

    Partial Public Class OptionsColumnLayout
        Public Property AddNewColumns As Boolean = True
        Public Property RemoveOldColumns As Boolean = True
        Public Property StoreAllOptions As Boolean
        Public Property StoreAppearance As Boolean
        Public Property StoreLayout As Boolean = True
    End Class

    Partial Public Class GridOptionsClipboard
        Public Property AllowCopy As DefaultBoolean = DefaultBoolean.Default
        Public Property CopyColumnHeaders As DefaultBoolean = DefaultBoolean.Default
        Public Property AllowExcelFormat As DefaultBoolean = DefaultBoolean.Default
        Public Property ClipboardMode As Object
    End Class

    Partial Public Class GridOptionsHint
        Public Property ShowCellHints As Boolean = True
        Public Property ShowColumnHeaderHints As Boolean = True
        Public Property ShowFooterHints As Boolean = True
    End Class

    ''' <summary>The table view of rows and columns.</summary>
    Partial Public Class GridView
        Inherits ColumnView

        Public Sub New()
        End Sub

        Public Sub New(grid As GridControl)
            Me.GridControl = grid
        End Sub

        Public ReadOnly Property OptionsView As New GridOptionsView()
        Public ReadOnly Property OptionsBehavior As New GridOptionsBehavior()
        Public ReadOnly Property OptionsSelection As New GridOptionsSelection()
        Public ReadOnly Property OptionsCustomization As New GridOptionsCustomization()
        Public ReadOnly Property OptionsNavigation As New GridOptionsNavigation()
        Public ReadOnly Property OptionsDetail As New GridOptionsDetail()
        Public ReadOnly Property OptionsEditForm As New GridOptionsEditForm()
        Public ReadOnly Property OptionsPrint As New GridOptionsPrint()
        Public ReadOnly Property OptionsMenu As New GridOptionsMenu()
        Public ReadOnly Property OptionsLayout As New OptionsLayoutGrid()
        Public ReadOnly Property OptionsClipboard As New GridOptionsClipboard()
        Public ReadOnly Property OptionsHint As New GridOptionsHint()
        Public Property FocusRectStyle As DrawFocusRectStyle = DrawFocusRectStyle.CellFocus
        Public Property RowHeight As Integer = -1
        Public Property ColumnPanelRowHeight As Integer = -1
        Public Property FooterPanelHeight As Integer = -1
        Public Property GroupRowHeight As Integer = -1
        Public Property FixedLineWidth As Integer = 2
        Public Property PreviewIndent As Integer = -1
        Public Property LevelIndent As Integer = -1
        Public Property BestFitMaxRowCount As Integer = -1
        Public Property IndicatorWidth As Integer = -1
        Public Property HorzScrollVisibility As Object
        Public Property VertScrollVisibility As Object
        Public Property ScrollStyle As Object
        Public Property PreviewFieldName As String = ""
        Public Property GroupFormat As String = "{0}: [#image]{1} {2}"
        Public Property NewItemRowText As String = ""
        Public Property TopRowIndex As Integer

        Public Event RowCellStyle(sender As Object, e As RowCellStyleEventArgs)
        Public Event RowStyle(sender As Object, e As RowStyleEventArgs)
        Public Event RowCellClick(sender As Object, e As RowCellClickEventArgs)
        Public Event RowClick(sender As Object, e As RowClickEventArgs)
        Public Event PopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs)
        Public Event CustomRowCellEdit(sender As Object, e As CustomRowCellEditEventArgs)
        Public Event CustomRowCellEditForEditing(sender As Object, e As CustomRowCellEditEventArgs)
        Public Event CustomDrawCell(sender As Object, e As RowCellCustomDrawEventArgs)
        Public Event MasterRowExpanded(sender As Object, e As CustomMasterRowEventArgs)
        Public Event MasterRowCollapsed(sender As Object, e As CustomMasterRowEventArgs)

        Protected Overrides ReadOnly Property MultiSelectEnabled As Boolean
            Get
                Return OptionsSelection.MultiSelect
            End Get
        End Property

        ''' <summary>Editable cells: the view is editable and not read-only.</summary>
        Friend ReadOnly Property CanEdit As Boolean
            Get
                Return OptionsBehavior.Editable AndAlso Not OptionsBehavior.ReadOnly
            End Get
        End Property

        Friend ReadOnly Property CanAddRows As Boolean
            Get
                Return CanEdit AndAlso OptionsView.NewItemRowPosition <> NewItemRowPosition.None AndAlso
                       OptionsBehavior.AllowAddRows <> DefaultBoolean.False
            End Get
        End Property

        ''' <summary>
        ''' The editor, find-panel, best-fit, row-visibility and hit-test calls below go through
        ''' this property. Unless this view is the grid control's MainView, they do nothing or
        ''' return a default. In DevExpress these also work on views that are not the main view.
        ''' </summary>
        Private ReadOnly Property Presenter As GridControl
            Get
                Dim g = GridControl
                If g IsNot Nothing AndAlso g.MainView Is Me Then Return g
                Return Nothing
            End Get
        End Property

        ''' <summary>The editor open in the focused cell (a repository item's editor), or Nothing.</summary>
        Public ReadOnly Property ActiveEditor As DevExpress.XtraEditors.BaseEdit
            Get
                Dim p = Presenter
                If p Is Nothing Then Return Nothing
                Return p.HostedEditor
            End Get
        End Property

        Public ReadOnly Property IsEditing As Boolean
            Get
                Dim p = Presenter
                Return p IsNot Nothing AndAlso p.IsEditingCell
            End Get
        End Property

        Public Property EditingValue As Object
            Get
                Dim p = Presenter
                If p Is Nothing Then Return Nothing
                Return p.EditingValue
            End Get
            Set(value As Object)
                Dim p = Presenter
                If p IsNot Nothing Then p.EditingValue = value
            End Set
        End Property

        ''' <summary>
        ''' True whenever an editor is open, even if its value is unchanged. In DevExpress it turns
        ''' true only once the edit value is modified.
        ''' </summary>
        Public ReadOnly Property EditingValueModified As Boolean
            Get
                Return IsEditing
            End Get
        End Property

        Public Overrides Function PostEditor() As Boolean
            Dim p = Presenter
            If p IsNot Nothing Then Return p.PostEditorCore(False)
            Return True
        End Function

        Public Overrides Sub CloseEditor()
            Dim p = Presenter
            If p IsNot Nothing Then p.PostEditorCore(True)
        End Sub

        Public Overrides Sub HideEditor()
            Dim p = Presenter
            If p IsNot Nothing Then p.CancelEditorCore()
        End Sub

        Public Overrides Sub ShowEditor()
            Dim p = Presenter
            If p IsNot Nothing Then p.ShowEditorCore()
        End Sub

        Public Sub ShowFindPanel()
            OptionsFind.AlwaysVisible = OptionsFind.AlwaysVisible
            Dim p = Presenter
            If p IsNot Nothing Then p.ShowFindPanelCore(True)
        End Sub

        Public Sub HideFindPanel()
            Dim p = Presenter
            If p IsNot Nothing Then p.ShowFindPanelCore(False)
        End Sub

        ''' <summary>
        ''' ShowCustomization and ShowFilterEditor have empty bodies in this stub. DevExpress opens
        ''' the column customization form and the filter editor dialog.
        ''' </summary>
        Public Sub ShowCustomization()
        End Sub

        Public Sub ShowFilterEditor(column As GridColumn)
        End Sub

        Public Sub BestFitColumns()
            Dim p = Presenter
            If p IsNot Nothing Then p.BestFitCore(Nothing)
        End Sub

        Public Sub BestFitColumns(fitAll As Boolean)
            BestFitColumns()
        End Sub

        Friend Overrides Sub BestFitColumn(c As GridColumn)
            Dim p = Presenter
            If p IsNot Nothing Then p.BestFitCore(c)
        End Sub

        ''' <summary>
        ''' These group and master-detail methods have empty bodies in this stub, so no row ever
        ''' expands or collapses. DevExpress does expand and collapse them.
        ''' </summary>
        Public Sub ExpandAllGroups()
        End Sub

        Public Sub CollapseAllGroups()
        End Sub

        Public Sub ExpandGroupRow(rowHandle As Integer)
        End Sub

        Public Sub CollapseGroupRow(rowHandle As Integer)
        End Sub

        Public Sub ExpandMasterRow(rowHandle As Integer)
        End Sub

        Public Sub CollapseAllDetails()
        End Sub

        ''' <summary>
        ''' Always Nothing here, as is GetMasterRowExpanded's False below, so no detail view is ever
        ''' reached in this stub. DevExpress returns the detail view of an expanded master row.
        ''' </summary>
        Public Function GetDetailView(rowHandle As Integer, relationIndex As Integer) As BaseView
            Return Nothing
        End Function

        Public Function GetMasterRowExpanded(rowHandle As Integer) As Boolean
            Return False
        End Function

        Public Sub MakeRowVisible(rowHandle As Integer)
            Dim p = Presenter
            If p IsNot Nothing Then p.MakeRowVisibleCore(rowHandle)
        End Sub

        Public Sub MakeRowVisible(rowHandle As Integer, invalidate As Boolean)
            MakeRowVisible(rowHandle)
        End Sub

        ''' <summary>
        ''' Empty in this stub, so the grid never scrolls to bring the column into view, unlike
        ''' DevExpress.
        ''' </summary>
        Public Sub MakeColumnVisible(column As GridColumn)
        End Sub

        ''' <summary>
        ''' Selects the whole row even in CellSelect mode, and UnselectCell below clears the whole
        ''' row. DevExpress selects and clears single cells in that mode.
        ''' </summary>
        Public Sub SelectCell(rowHandle As Integer, column As GridColumn)
            SelectRow(rowHandle)
        End Sub

        Public Sub UnselectCell(rowHandle As Integer, column As GridColumn)
            UnselectRow(rowHandle)
        End Sub

        ''' <summary>
        ''' Copies the display texts of the selected rows, tab-separated with one row per line, and
        ''' never adds column headers; with no selected row nothing is copied. DevExpress by default
        ''' also copies a header line.
        ''' </summary>
        Public Sub CopyToClipboard()
            Dim sb As New Text.StringBuilder()
            Dim cols = VisibleColumns
            For Each h In GetSelectedRows()
                sb.AppendLine(String.Join(vbTab, cols.Select(Function(c) GetRowCellDisplayText(h, c))))
            Next
            If sb.Length > 0 Then Clipboard.SetText(sb.ToString())
        End Sub

        ''' <summary>Where a point of the grid control lies: row, column, header...</summary>
        Public Function CalcHitInfo(pt As Point) As DevExpress.XtraGrid.Views.Grid.ViewInfo.GridHitInfo
            Dim p = Presenter
            If p Is Nothing Then Return New DevExpress.XtraGrid.Views.Grid.ViewInfo.GridHitInfo()
            Return p.CalcHitInfoCore(pt)
        End Function

        Public Function CalcHitInfo(x As Integer, y As Integer) As DevExpress.XtraGrid.Views.Grid.ViewInfo.GridHitInfo
            Return CalcHitInfo(New Point(x, y))
        End Function

        ''' <summary>
        ''' These group queries return fixed values in this stub: always expanded, no children,
        ''' level 0, no parent, and no group value or summary. That matches DevExpress only for rows
        ''' of an ungrouped view.
        ''' </summary>
        Public Function GetRowExpanded(rowHandle As Integer) As Boolean
            Return True
        End Function

        Public Function GetChildRowCount(rowHandle As Integer) As Integer
            Return 0
        End Function

        Public Function GetGroupRowValue(rowHandle As Integer) As Object
            Return Nothing
        End Function

        Public Function GetRowLevel(rowHandle As Integer) As Integer
            Return 0
        End Function

        Public Function GetParentRowHandle(rowHandle As Integer) As Integer
            Return GridControl.InvalidRowHandle
        End Function

        Public Function GetGroupSummaryValue(rowHandle As Integer, item As GridGroupSummaryItem) As Object
            Return Nothing
        End Function

#Region "Events from the display"

        Friend Sub RaiseRowCellStyle(e As RowCellStyleEventArgs)
            RaiseEvent RowCellStyle(Me, e)
        End Sub

        Friend Sub RaiseRowStyle(e As RowStyleEventArgs)
            RaiseEvent RowStyle(Me, e)
        End Sub

        Friend Sub RaiseRowCellClick(e As RowCellClickEventArgs)
            RaiseEvent RowCellClick(Me, e)
        End Sub

        Friend Sub RaiseRowClick(e As RowClickEventArgs)
            RaiseEvent RowClick(Me, e)
        End Sub

        Friend Sub RaisePopupMenuShowing(e As PopupMenuShowingEventArgs)
            RaiseEvent PopupMenuShowing(Me, e)
        End Sub

        ''' <summary>
        ''' Raises CustomRowCellEdit and then CustomRowCellEditForEditing on the same args for every
        ''' lookup, so a handler of the second overrides the first even for plain display. In
        ''' DevExpress, CustomRowCellEditForEditing is raised only when an in-place editor is about
        ''' to open.
        ''' </summary>
        Friend Function GetRowCellEdit(rowHandle As Integer, column As GridColumn) As RepositoryItem
            Dim e As New CustomRowCellEditEventArgs(rowHandle, column, column.ColumnEdit)
            RaiseEvent CustomRowCellEdit(Me, e)
            RaiseEvent CustomRowCellEditForEditing(Me, e)
            Return e.RepositoryItem
        End Function

        Friend Sub RaiseCustomDrawCell(e As RowCellCustomDrawEventArgs)
            RaiseEvent CustomDrawCell(Me, e)
        End Sub

        Friend Sub RaiseShowingEditor(e As CancelEventArgs)
            RaiseShowingEditorBase(e)
        End Sub

#End Region

#Region "Display hooks"

        Protected Friend Overrides Sub OnDataChanged(rowsChanged As Boolean)
            If _updateCount > 0 Then Return
            Dim p = Presenter
            If p IsNot Nothing Then p.RequestRefresh(rowsChanged)
        End Sub

        Protected Friend Overrides Sub OnLayoutChangedDisplay(columnsChanged As Boolean)
            If _updateCount > 0 Then Return
            Dim p = Presenter
            If p IsNot Nothing Then p.RequestLayout(columnsChanged)
        End Sub

        Protected Friend Overrides Sub OnFocusedRowMoved()
            Dim p = Presenter
            If p IsNot Nothing Then p.SyncFocus()
        End Sub

        Protected Friend Overrides Sub OnFocusNewItemRow()
            Dim p = Presenter
            If p IsNot Nothing Then p.FocusNewItemRowCore()
        End Sub

        Protected Friend Overrides Sub OnSelectionChangedDisplay()
            Dim p = Presenter
            If p IsNot Nothing Then p.SyncSelection()
        End Sub

        Protected Friend Overrides Sub OnFindTextChangedDisplay()
            Dim p = Presenter
            If p IsNot Nothing Then p.SyncFindText()
        End Sub

        Public Overrides Sub LayoutChanged()
            OnLayoutChangedDisplay(True)
        End Sub

        Protected Overrides Sub OnEndInit()
            OnLayoutChangedDisplay(True)
        End Sub

#End Region

    End Class

End Namespace
