' Stand-in for DevExpress (DevExpress.XtraEditors LookUpEdit, GridLookUpEdit, SearchLookUpEdit and their repository
' items): the drop-down lists the rows of Properties.DataSource; EditValue is the ValueMember of the picked row.
Imports System.Reflection
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository

Namespace DevExpress.XtraEditors

    ''' <summary>Reads rows and fields of a data source (DataTable, DataView, BindingSource, lists).</summary>
    Friend Module LookUpData
        Public Function GetList(dataSource As Object, Optional dataMember As String = "") As IList
            If dataSource Is Nothing Then Return Nothing
            If TypeOf dataSource Is DataSet Then
                Dim ds = DirectCast(dataSource, DataSet)
                If Not String.IsNullOrEmpty(dataMember) AndAlso ds.Tables.Contains(dataMember) Then Return ds.Tables(dataMember).DefaultView
                If ds.Tables.Count > 0 Then Return ds.Tables(0).DefaultView
                Return Nothing
            End If
            If TypeOf dataSource Is DataTable Then Return DirectCast(dataSource, DataTable).DefaultView
            If TypeOf dataSource Is IList Then Return DirectCast(dataSource, IList)
            If TypeOf dataSource Is IListSource Then Return DirectCast(dataSource, IListSource).GetList()
            If TypeOf dataSource Is IEnumerable Then
                Dim l As New ArrayList()
                For Each o In DirectCast(dataSource, IEnumerable)
                    l.Add(o)
                Next
                Return l
            End If
            Return Nothing
        End Function

        Public Function GetValue(row As Object, field As String) As Object
            If row Is Nothing Then Return Nothing
            If String.IsNullOrEmpty(field) Then Return row
            If TypeOf row Is DataRowView Then
                Dim drv = DirectCast(row, DataRowView)
                Dim col = drv.Row.Table.Columns(field)
                If col Is Nothing Then Return Nothing
                Return drv.Row(col)
            End If
            If TypeOf row Is DataRow Then
                Dim dr = DirectCast(row, DataRow)
                Dim col = dr.Table.Columns(field)
                If col Is Nothing Then Return Nothing
                Return dr(col)
            End If
            Dim pd = TypeDescriptor.GetProperties(row).Find(field, True)
            If pd Is Nothing Then Return Nothing
            Return pd.GetValue(row)
        End Function

        Public Function GetFieldNames(list As IList) As List(Of String)
            Dim names As New List(Of String)
            If list Is Nothing Then Return names
            If TypeOf list Is DataView Then
                For Each c As DataColumn In DirectCast(list, DataView).Table.Columns
                    names.Add(c.ColumnName)
                Next
                Return names
            End If
            Dim props As PropertyDescriptorCollection = Nothing
            If TypeOf list Is ITypedList Then
                props = DirectCast(list, ITypedList).GetItemProperties(Nothing)
            ElseIf list.Count > 0 AndAlso list(0) IsNot Nothing Then
                props = TypeDescriptor.GetProperties(list(0))
            End If
            If props IsNot Nothing Then
                For Each pd As PropertyDescriptor In props
                    names.Add(pd.Name)
                Next
            End If
            Return names
        End Function

        ''' <summary>Key comparison that tolerates 5 vs "5" and case of strings.</summary>
        Public Function KeysEqual(a As Object, b As Object) As Boolean
            If a Is Nothing OrElse a Is DBNull.Value Then Return b Is Nothing OrElse b Is DBNull.Value
            If b Is Nothing OrElse b Is DBNull.Value Then Return False
            If a.Equals(b) Then Return True
            Return String.Equals(Convert.ToString(a), Convert.ToString(b), StringComparison.OrdinalIgnoreCase)
        End Function

        ''' <summary>Rows whose text in any field contains (or starts with) the text.</summary>
        Public Function Filter(list As IList, fields As IList(Of String), text As String, startsWith As Boolean) As IList
            If list Is Nothing OrElse String.IsNullOrEmpty(text) Then Return list
            Dim result As New ArrayList()
            For Each row In list
                For Each f In fields
                    Dim s = Convert.ToString(GetValue(row, f))
                    Dim hit = If(startsWith, s.StartsWith(text, StringComparison.OrdinalIgnoreCase), s.IndexOf(text, StringComparison.OrdinalIgnoreCase) >= 0)
                    If hit Then result.Add(row) : Exit For
                Next
            Next
            Return result
        End Function

        ''' <summary>A filtered data source of the same kind the grid can show (a DataView for tables).</summary>
        Public Function FilteredSource(dataSource As Object, list As IList, fields As IList(Of String), text As String) As Object
            If String.IsNullOrEmpty(text) Then Return dataSource
            Dim dv = TryCast(list, DataView)
            If dv IsNot Nothing Then
                Dim esc = text.Replace("'", "''").Replace("[", "[[]").Replace("*", "[*]").Replace("%", "[%]")
                Dim parts As New List(Of String)
                For Each f In fields
                    If dv.Table.Columns.Contains(f) Then parts.Add("CONVERT([" & f.Replace("]", "\]") & "], 'System.String') LIKE '%" & esc & "%'")
                Next
                Dim filtered As New DataView(dv.Table)
                Try
                    filtered.RowFilter = String.Join(" OR ", parts)
                Catch
                End Try
                Return filtered
            End If
            Return Filter(list, fields, text, False)
        End Function

        ''' <summary>Joins a handler to an event of an object known only at run time (the grid part's view).</summary>
        Public Sub HookEvent(target As Object, eventName As String, handlerOwner As Object, methodName As String)
            If target Is Nothing Then Return
            Dim ev = target.GetType().GetEvent(eventName)
            If ev Is Nothing Then Return
            Dim mi = handlerOwner.GetType().GetMethod(methodName, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public)
            Try
                ev.AddEventHandler(target, [Delegate].CreateDelegate(ev.EventHandlerType, handlerOwner, mi))
            Catch
            End Try
        End Sub

        Public Sub UnhookEvent(target As Object, eventName As String, handlerOwner As Object, methodName As String)
            If target Is Nothing Then Return
            Dim ev = target.GetType().GetEvent(eventName)
            If ev Is Nothing Then Return
            Dim mi = handlerOwner.GetType().GetMethod(methodName, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public)
            Try
                ev.RemoveEventHandler(target, [Delegate].CreateDelegate(ev.EventHandlerType, handlerOwner, mi))
            Catch
            End Try
        End Sub
    End Module

    ''' <summary>Base of the lookup editors: EditValue is a key of the data source, the text its DisplayMember.</summary>
    Partial Public Class LookUpEditBase
        Inherits PopupBaseEdit

        Protected PopupList As ListView
        Protected PopupRows As IList
        Private _typedFilter As String

        Protected Overrides Function CreateRepositoryItem() As RepositoryItem
            Return New RepositoryItemLookUpEditBase()
        End Function

        Public Shadows ReadOnly Property Properties As RepositoryItemLookUpEditBase
            Get
                Return DirectCast(MyBase.Properties, RepositoryItemLookUpEditBase)
            End Get
        End Property

        ''' <summary>The data row of the current EditValue (a DataRowView for tables), or Nothing.</summary>
        Public Function GetSelectedDataRow() As Object
            Return Properties.GetDataSourceRowByKeyValue(EditValue)
        End Function

        ''' <summary>A field of the row of the current EditValue.</summary>
        Public Function GetColumnValue(fieldName As String) As Object
            Return LookUpData.GetValue(GetSelectedDataRow(), fieldName)
        End Function

        Public Property ItemIndex As Integer
            Get
                Dim list = Properties.GetList()
                If list Is Nothing Then Return -1
                Dim row = GetSelectedDataRow()
                If row Is Nothing Then Return -1
                Return list.IndexOf(row)
            End Get
            Set(value As Integer)
                Dim list = Properties.GetList()
                If list Is Nothing OrElse value < 0 OrElse value >= list.Count Then
                    EditValue = Nothing
                Else
                    EditValue = Properties.GetKeyOfRow(list(value))
                End If
            End Set
        End Property

        Public Overrides Sub Refresh()
            UpdateDisplay()
            MyBase.Refresh()
        End Sub

        Protected Overrides Function CommitsWhileTyping() As Boolean
            Return False
        End Function

        Protected Overrides Function GetEditText(value As Object) As String
            Return DisplayText
        End Function

        ''' <summary>Typed text becomes the key of the row whose display text it is.</summary>
        Protected Overrides Function ParseEditText(text As String) As Object
            Dim t = If(text, "").Trim()
            If t = "" Then Return Nothing
            If t = DisplayText Then Return EditValue
            Dim key = Properties.GetKeyValueByDisplayText(t)
            If key IsNot Nothing Then Return key
            Return EditValue
        End Function

        Protected Overrides ReadOnly Property PopupTakesFocus As Boolean
            Get
                Return False
            End Get
        End Property

        Protected Overrides Sub OnUserTyped()
            MyBase.OnUserTyped()
            If Properties.ReadOnly OrElse Properties.TextEditStyle <> TextEditStyles.Standard Then Return
            _typedFilter = Box.Text
            If Not IsPopupOpen Then ShowPopup() Else FillPopupList()
        End Sub

        ''' <summary>The drop-down: a list of the rows (the visible columns, or every field).</summary>
        Protected Overrides Function CreatePopupControl() As Control
            PopupList = New ListView() With {.View = View.Details, .FullRowSelect = True, .HideSelection = False, .MultiSelect = False,
                .HeaderStyle = If(Properties.ShowHeader, ColumnHeaderStyle.Nonclickable, ColumnHeaderStyle.None), .BorderStyle = System.Windows.Forms.BorderStyle.None}
            AddHandler PopupList.Click, Sub(s, e) If PopupList.SelectedIndices.Count > 0 Then ClosePopup()
            AddHandler PopupList.KeyDown, Sub(s, e)
                                              If e.KeyCode = Keys.Enter Then ClosePopup() : e.Handled = True
                                          End Sub
            FillPopupList()
            Return PopupList
        End Function

        Protected Overrides Sub OnPopupShown()
            MyBase.OnPopupShown()
        End Sub

        Protected Overrides Sub OnClosedPopup()
            MyBase.OnClosedPopup()
            _typedFilter = Nothing
        End Sub

        Protected Sub FillPopupList()
            If PopupList Is Nothing Then Return
            Dim fields = Properties.GetShownFields()
            PopupList.BeginUpdate()
            PopupList.Columns.Clear()
            PopupList.Items.Clear()
            For Each f In fields
                Dim w = Properties.GetFieldWidth(f)
                PopupList.Columns.Add(Properties.GetFieldCaption(f), If(w > 0, w, 100))
            Next
            Dim list = Properties.GetList()
            PopupRows = list
            If Not String.IsNullOrEmpty(_typedFilter) AndAlso list IsNot Nothing Then
                Dim searchFields = If(String.IsNullOrEmpty(Properties.DisplayMember), fields, New List(Of String) From {Properties.DisplayMember})
                PopupRows = LookUpData.Filter(list, searchFields, _typedFilter, Properties.PopupFilterMode <> PopupFilterMode.Contains)
            End If
            Dim current = GetSelectedDataRow()
            If PopupRows IsNot Nothing Then
                For Each row In PopupRows
                    Dim cells = fields.Select(Function(f) Properties.FormatField(f, LookUpData.GetValue(row, f))).ToArray()
                    Dim lvi As New ListViewItem(If(cells.Length > 0, cells(0), Convert.ToString(row)))
                    For i = 1 To cells.Length - 1
                        lvi.SubItems.Add(cells(i))
                    Next
                    lvi.Tag = row
                    PopupList.Items.Add(lvi)
                    If row Is current OrElse (current IsNot Nothing AndAlso row.Equals(current)) Then lvi.Selected = True
                Next
            End If
            If PopupList.SelectedIndices.Count = 0 AndAlso PopupList.Items.Count > 0 AndAlso Not String.IsNullOrEmpty(_typedFilter) Then PopupList.Items(0).Selected = True
            If PopupList.SelectedItems.Count > 0 Then PopupList.SelectedItems(0).EnsureVisible()
            PopupList.EndUpdate()
        End Sub

        Protected Overrides Function PreferredPopupHeight() As Integer
            Dim n = If(Properties.GetList()?.Count, 0)
            Return Math.Max(3, Math.Min(n, Properties.DropDownRows)) * (Font.Height + 4) + If(Properties.ShowHeader, 24, 4)
        End Function

        ''' <summary>Picks a row of the drop-down list (as a click would) and closes it.</summary>
        Public Sub PickPopupRow(index As Integer)
            If PopupList Is Nothing OrElse index < 0 OrElse index >= PopupList.Items.Count Then Return
            PopupList.SelectedIndices.Clear()
            PopupList.Items(index).Selected = True
            ClosePopup()
        End Sub

        Protected Overrides Function GetPopupValue() As Object
            If PopupList Is Nothing OrElse PopupList.SelectedItems.Count = 0 Then Return EditValue
            Return Properties.GetKeyOfRow(PopupList.SelectedItems(0).Tag)
        End Function

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            If IsPopupOpen AndAlso PopupList IsNot Nothing AndAlso Not e.Alt Then
                Dim n = PopupList.Items.Count
                Dim i = If(PopupList.SelectedIndices.Count > 0, PopupList.SelectedIndices(0), -1)
                If e.KeyCode = Keys.Down AndAlso n > 0 Then
                    PopupList.SelectedIndices.Clear() : PopupList.Items(Math.Min(i + 1, n - 1)).Selected = True
                    PopupList.SelectedItems(0).EnsureVisible() : e.Handled = True : Return
                ElseIf e.KeyCode = Keys.Up AndAlso n > 0 Then
                    PopupList.SelectedIndices.Clear() : PopupList.Items(Math.Max(i - 1, 0)).Selected = True
                    PopupList.SelectedItems(0).EnsureVisible() : e.Handled = True : Return
                ElseIf e.KeyCode = Keys.Enter Then
                    ClosePopup() : e.Handled = True
                End If
            End If
            MyBase.OnKeyDown(e)
        End Sub
    End Class

    ''' <summary>A lookup whose drop-down lists the columns of Properties.Columns.</summary>
    Partial Public Class LookUpEdit
        Inherits LookUpEditBase

        Protected Overrides Function CreateRepositoryItem() As RepositoryItem
            Return New RepositoryItemLookUpEdit()
        End Function

        Public Shadows ReadOnly Property Properties As RepositoryItemLookUpEdit
            Get
                Return DirectCast(MyBase.Properties, RepositoryItemLookUpEdit)
            End Get
        End Property
    End Class

    ''' <summary>A lookup whose drop-down is a grid (Properties.View, a GridView of the grid part).</summary>
    Partial Public Class GridLookUpEditBase
        Inherits LookUpEditBase

        Private _hostedGrid As Control
        Private _search As TextBox
        Private _hookedView As Object

        Protected Overrides Function CreateRepositoryItem() As RepositoryItem
            Return New RepositoryItemGridLookUpEditBase()
        End Function

        Public Shadows ReadOnly Property Properties As RepositoryItemGridLookUpEditBase
            Get
                Return DirectCast(MyBase.Properties, RepositoryItemGridLookUpEditBase)
            End Get
        End Property

        Protected Overridable ReadOnly Property HasSearchBox As Boolean
            Get
                Return False
            End Get
        End Property

        Protected Overrides ReadOnly Property PopupTakesFocus As Boolean
            Get
                Return HasSearchBox OrElse _hostedGrid IsNot Nothing
            End Get
        End Property

        ''' <summary>Hosts the item's GridControl (MainView = View, DataSource = the data source); a plain list if the grid is no control.</summary>
        Protected Overrides Function CreatePopupControl() As Control
            _hostedGrid = Properties.GetPopupGridControl()
            If _hostedGrid Is Nothing Then Return MyBase.CreatePopupControl()
            Dim panel As New Panel()
            _hostedGrid.Dock = DockStyle.Fill
            panel.Controls.Add(_hostedGrid)
            If HasSearchBox Then
                _search = New TextBox() With {.Dock = DockStyle.Top}
                AddHandler _search.TextChanged, Sub(s, e) Properties.SetPopupFilter(_search.Text)
                AddHandler _search.KeyDown, AddressOf Search_KeyDown
                panel.Controls.Add(_search)
            End If
            Properties.SetPopupFilter("")
            _hookedView = Properties.View
            LookUpData.HookEvent(_hookedView, "DoubleClick", Me, NameOf(View_Pick))
            LookUpData.HookEvent(_hookedView, "RowClick", Me, NameOf(View_Pick))
            LookUpData.HookEvent(_hookedView, "KeyDown", Me, NameOf(View_KeyDown))
            FocusCurrentRow()
            Return panel
        End Function

        Protected Overrides Sub OnPopupShown()
            MyBase.OnPopupShown()
            If _search IsNot Nothing Then _search.Focus() Else If _hostedGrid IsNot Nothing Then _hostedGrid.Focus()
        End Sub

        Private Sub FocusCurrentRow()
            Try
                Dim row = GetSelectedDataRow()
                If row Is Nothing Then Return
                Dim v As Object = Properties.View
                Dim h As Integer = CInt(v.GetRowHandle(Properties.GetList().IndexOf(row)))
                v.FocusedRowHandle = h
            Catch
            End Try
        End Sub

        Private Sub Search_KeyDown(sender As Object, e As KeyEventArgs)
            If e.KeyCode = Keys.Enter Then
                e.Handled = True
                ClosePopup()
            ElseIf e.KeyCode = Keys.Down AndAlso _hostedGrid IsNot Nothing Then
                e.Handled = True
                _hostedGrid.Focus()
            End If
        End Sub

        Protected Sub View_Pick(sender As Object, e As EventArgs)
            If IsPopupOpen Then BeginInvoke(New MethodInvoker(Sub() ClosePopup()))
        End Sub

        Protected Sub View_KeyDown(sender As Object, e As KeyEventArgs)
            If e.KeyCode = Keys.Enter AndAlso IsPopupOpen Then
                e.Handled = True
                BeginInvoke(New MethodInvoker(Sub() ClosePopup()))
            End If
        End Sub

        Protected Overrides Function GetPopupValue() As Object
            If _hostedGrid Is Nothing Then Return MyBase.GetPopupValue()
            Dim row As Object = Nothing
            Try
                row = CObj(Properties.View).GetFocusedRow()
            Catch
            End Try
            If row Is Nothing Then Return EditValue
            Return Properties.GetKeyOfRow(row)
        End Function

        Protected Overrides Sub OnClosedPopup()
            MyBase.OnClosedPopup()
            If _hookedView IsNot Nothing Then
                LookUpData.UnhookEvent(_hookedView, "DoubleClick", Me, NameOf(View_Pick))
                LookUpData.UnhookEvent(_hookedView, "RowClick", Me, NameOf(View_Pick))
                LookUpData.UnhookEvent(_hookedView, "KeyDown", Me, NameOf(View_KeyDown))
                _hookedView = Nothing
            End If
            If _hostedGrid IsNot Nothing Then
                _hostedGrid.Parent?.Controls.Remove(_hostedGrid)
                Properties.SetPopupFilter("")
            End If
            _hostedGrid = Nothing
            _search = Nothing
        End Sub

        ''' <summary>
        ''' A fixed 260 pixels in this stub for every grid or search lookup, whatever the data or
        ''' settings; DevExpress sizes this drop-down from the item's popup size settings.
        ''' </summary>
        Protected Overrides Function PreferredPopupHeight() As Integer
            Return 260
        End Function
    End Class

    Partial Public Class GridLookUpEdit
        Inherits GridLookUpEditBase

        Protected Overrides Function CreateRepositoryItem() As RepositoryItem
            Return New RepositoryItemGridLookUpEdit()
        End Function

        Public Shadows ReadOnly Property Properties As RepositoryItemGridLookUpEdit
            Get
                Return DirectCast(MyBase.Properties, RepositoryItemGridLookUpEdit)
            End Get
        End Property
    End Class

    ''' <summary>A grid lookup with a search box above the grid.</summary>
    Partial Public Class SearchLookUpEdit
        Inherits GridLookUpEditBase

        Protected Overrides Function CreateRepositoryItem() As RepositoryItem
            Return New RepositoryItemSearchLookUpEdit()
        End Function

        Public Shadows ReadOnly Property Properties As RepositoryItemSearchLookUpEdit
            Get
                Return DirectCast(MyBase.Properties, RepositoryItemSearchLookUpEdit)
            End Get
        End Property

        Protected Overrides ReadOnly Property HasSearchBox As Boolean
            Get
                Return True
            End Get
        End Property

        Protected Overrides Sub OnUserTyped()
            ' The search happens in the drop-down's search box.
        End Sub

        Protected Overrides Function IsTextEditorDisabled() As Boolean
            Return True
        End Function
    End Class

End Namespace

Namespace DevExpress.XtraEditors.Repository

    ''' <summary>Data source, ValueMember and DisplayMember of a lookup; finds rows by key and display text.</summary>
    Partial Public Class RepositoryItemLookUpEditBase
        Inherits RepositoryItemPopupBase

        Private _dataSource As Object
        Private _valueMember As String = ""
        Private _displayMember As String = ""
        Public Property KeyMember As String = ""
        Public Property PopupFilterMode As PopupFilterMode = PopupFilterMode.Default
        Public Property SearchMode As SearchMode = SearchMode.AutoComplete
        Public Property AutoSearchColumnIndex As Integer
        Public Property ImmediatePopup As Boolean
        Public Property BestFitMode As BestFitMode = BestFitMode.None
        Public Property DropDownRows As Integer = 7
        Public Property PopupWidth As Integer
        Public Property ShowHeader As Boolean = True
        Public Property ShowFooter As Boolean = True
        Public Property ShowLines As Boolean = True
        ''' <summary>
        ''' Stored only in this stub: the typed-text filter in LookUpData.Filter matches with
        ''' OrdinalIgnoreCase whatever this is set to, whereas DevExpress honours it in its
        ''' incremental search.
        ''' </summary>
        Public Property CaseSensitiveSearch As Boolean
        Public Property HighlightedItemStyle As Object
        ''' <summary>
        ''' Stored only in this stub: a key of the wrong type never throws here, while DevExpress
        ''' throws when this is True and EditValue's type differs from the ValueMember field's.
        ''' </summary>
        Public Property ThrowExceptionOnInvalidLookUpEditValueType As Boolean
        Public Property AllowNullInputLookUp As DefaultBoolean = DefaultBoolean.Default

        Public Event DataSourceChanged As EventHandler

        Public Property DataSource As Object
            Get
                Return _dataSource
            End Get
            Set(value As Object)
                _dataSource = value
                OnDataSourceChanged()
                RaiseEvent DataSourceChanged(Me, EventArgs.Empty)
                OnChanged()
            End Set
        End Property

        Protected Overridable Sub OnDataSourceChanged()
        End Sub

        Public Property ValueMember As String
            Get
                Return _valueMember
            End Get
            Set(value As String)
                _valueMember = If(value, "")
                OnChanged()
            End Set
        End Property

        Public Property DisplayMember As String
            Get
                Return _displayMember
            End Get
            Set(value As String)
                _displayMember = If(value, "")
                OnChanged()
            End Set
        End Property

        ''' <summary>The rows of the data source (DataRowView for tables).</summary>
        Public Function GetList() As IList
            Return LookUpData.GetList(_dataSource)
        End Function

        Public Function GetKeyOfRow(row As Object) As Object
            If row Is Nothing Then Return Nothing
            Return LookUpData.GetValue(row, ValueMember)
        End Function

        ''' <summary>
        ''' Keys match loosely in this stub through KeysEqual: a key of 5 finds a row whose
        ''' ValueMember holds "5", and text keys ignore case. DevExpress compares the key as it is,
        ''' so a key of another type finds no row there.
        ''' </summary>
        Public Function GetDataSourceRowByKeyValue(keyValue As Object) As Object
            If keyValue Is Nothing OrElse keyValue Is DBNull.Value Then Return Nothing
            Dim list = GetList()
            If list Is Nothing Then Return Nothing
            For Each row In list
                If LookUpData.KeysEqual(LookUpData.GetValue(row, ValueMember), keyValue) Then Return row
            Next
            Return Nothing
        End Function

        Public Function GetDataSourceRowByDisplayValue(displayValue As Object) As Object
            Dim list = GetList()
            If list Is Nothing Then Return Nothing
            For Each row In list
                If LookUpData.KeysEqual(LookUpData.GetValue(row, DisplayMember), displayValue) Then Return row
            Next
            Return Nothing
        End Function

        Public Function GetDataSourceValue(fieldName As String, rowIndex As Integer) As Object
            Dim list = GetList()
            If list Is Nothing OrElse rowIndex < 0 OrElse rowIndex >= list.Count Then Return Nothing
            Return LookUpData.GetValue(list(rowIndex), fieldName)
        End Function

        Public Function GetDataSourceRowIndex(fieldName As String, value As Object) As Integer
            Dim list = GetList()
            If list Is Nothing Then Return -1
            For i = 0 To list.Count - 1
                If LookUpData.KeysEqual(LookUpData.GetValue(list(i), fieldName), value) Then Return i
            Next
            Return -1
        End Function

        Public Function GetDisplayValueByKeyValue(keyValue As Object) As Object
            Dim row = GetDataSourceRowByKeyValue(keyValue)
            If row Is Nothing Then Return Nothing
            Return LookUpData.GetValue(row, If(DisplayMember = "", ValueMember, DisplayMember))
        End Function

        Public Function GetKeyValueByDisplayValue(displayValue As Object) As Object
            Return GetKeyOfRow(GetDataSourceRowByDisplayValue(displayValue))
        End Function

        Public Function GetKeyValueByDisplayText(displayText As String) As Object
            Return GetKeyOfRow(GetDataSourceRowByDisplayValue(displayText))
        End Function

        Public Overrides Function GetDisplayText(format As FormatInfo, editValue As Object) As String
            If editValue Is Nothing OrElse editValue Is DBNull.Value Then Return NullText
            Dim row = GetDataSourceRowByKeyValue(editValue)
            If row Is Nothing Then Return If(GetList() Is Nothing, Convert.ToString(editValue), "")
            Dim v = LookUpData.GetValue(row, If(DisplayMember = "", ValueMember, DisplayMember))
            If format IsNot Nothing AndAlso format.FormatType <> FormatType.None AndAlso Not String.IsNullOrEmpty(format.FormatString) Then Return format.GetDisplayText(v)
            Return Convert.ToString(v)
        End Function

        ''' <summary>Fields shown in the drop-down list.</summary>
        Public Overridable Function GetShownFields() As List(Of String)
            Return LookUpData.GetFieldNames(GetList())
        End Function

        Public Overridable Function GetFieldCaption(field As String) As String
            Return field
        End Function

        Public Overridable Function GetFieldWidth(field As String) As Integer
            Return 0
        End Function

        Public Overridable Function FormatField(field As String, value As Object) As String
            Return Convert.ToString(value)
        End Function

        Public Overrides Function CreateEditor() As BaseEdit
            Dim ed As New LookUpEditBase()
            ed.AttachRepositoryItem(Me)
            Return ed
        End Function
    End Class

    Partial Public Class RepositoryItemLookUpEdit
        Inherits RepositoryItemLookUpEditBase

        Public ReadOnly Property Columns As New LookUpColumnInfoCollection()
        Public Property SortColumnIndex As Integer

        ''' <summary>Makes one column per field of the data source.</summary>
        Public Sub PopulateColumns()
            Columns.Clear()
            For Each f In LookUpData.GetFieldNames(GetList())
                Columns.Add(New LookUpColumnInfo(f, f))
            Next
        End Sub

        ''' <summary>
        ''' Does nothing in this stub, so column widths stay as set or at the 100-pixel default of
        ''' FillPopupList; DevExpress widens the drop-down's columns to fit their content.
        ''' </summary>
        Public Sub BestFit()
        End Sub

        Public Overrides Function GetShownFields() As List(Of String)
            If Columns.Count = 0 Then
                If DisplayMember <> "" Then Return New List(Of String) From {DisplayMember}
                Return MyBase.GetShownFields()
            End If
            Return Columns.Where(Function(c) c.Visible).Select(Function(c) c.FieldName).ToList()
        End Function

        Public Overrides Function GetFieldCaption(field As String) As String
            Dim c = Columns(field)
            If c Is Nothing OrElse String.IsNullOrEmpty(c.Caption) Then Return field
            Return c.Caption
        End Function

        Public Overrides Function GetFieldWidth(field As String) As Integer
            Dim c = Columns(field)
            If c Is Nothing Then Return 0
            Return c.Width
        End Function

        Public Overrides Function FormatField(field As String, value As Object) As String
            Dim c = Columns(field)
            If c Is Nothing OrElse c.FormatType = FormatType.None OrElse String.IsNullOrEmpty(c.FormatString) Then Return MyBase.FormatField(field, value)
            Return New FormatInfo() With {.FormatType = c.FormatType, .FormatString = c.FormatString}.GetDisplayText(value)
        End Function

        Public Overrides Function CreateEditor() As BaseEdit
            Dim ed As New LookUpEdit()
            ed.AttachRepositoryItem(Me)
            Return ed
        End Function

        Public Overrides ReadOnly Property EditorTypeName As String
            Get
                Return "LookUpEdit"
            End Get
        End Property
    End Class

    ''' <summary>A lookup item whose drop-down is a GridControl showing View.</summary>
    Partial Public Class RepositoryItemGridLookUpEditBase
        Inherits RepositoryItemLookUpEditBase

        Private _view As DevExpress.XtraGrid.Views.Grid.GridView
        Private _grid As Object

        Public Property View As DevExpress.XtraGrid.Views.Grid.GridView
            Get
                If _view Is Nothing Then _view = New DevExpress.XtraGrid.Views.Grid.GridView()
                Return _view
            End Get
            Set(value As DevExpress.XtraGrid.Views.Grid.GridView)
                _view = value
                If _grid IsNot Nothing Then
                    Try
                        CObj(_grid).MainView = _view
                    Catch
                    End Try
                End If
            End Set
        End Property

        Public Property PopupView As DevExpress.XtraGrid.Views.Grid.GridView
            Get
                Return View
            End Get
            Set(value As DevExpress.XtraGrid.Views.Grid.GridView)
                View = value
            End Set
        End Property

        ''' <summary>The GridControl of the drop-down, made once; Nothing if the grid part's GridControl is no control.</summary>
        Public Function GetPopupGridControl() As Control
            EnsureGrid()
            Return TryCast(_grid, Control)
        End Function

        Private Sub EnsureGrid()
            If _grid IsNot Nothing Then Return
            Try
                Dim g As Object = New DevExpress.XtraGrid.GridControl()
                g.MainView = View
                g.DataSource = DataSource
                _grid = g
            Catch
                _grid = Nothing
            End Try
        End Sub

        Protected Overrides Sub OnDataSourceChanged()
            MyBase.OnDataSourceChanged()
            If _grid Is Nothing Then Return
            Try
                CObj(_grid).DataSource = DataSource
            Catch
            End Try
        End Sub

        ''' <summary>Shows only the rows containing the text (the search box of the drop-down).</summary>
        Public Sub SetPopupFilter(text As String)
            If _grid Is Nothing Then Return
            Dim list = GetList()
            Try
                CObj(_grid).DataSource = LookUpData.FilteredSource(DataSource, list, LookUpData.GetFieldNames(list), text)
            Catch
            End Try
        End Sub

        ''' <summary>Makes the view's columns from the data source's fields.</summary>
        Public Sub PopulateViewColumns()
            EnsureGrid()
            Try
                CObj(View).PopulateColumns()
            Catch
            End Try
        End Sub

        Public Overrides Function CreateEditor() As BaseEdit
            Dim ed As New GridLookUpEditBase()
            ed.AttachRepositoryItem(Me)
            Return ed
        End Function
    End Class

    Partial Public Class RepositoryItemGridLookUpEdit
        Inherits RepositoryItemGridLookUpEditBase

        Public Overrides Function CreateEditor() As BaseEdit
            Dim ed As New GridLookUpEdit()
            ed.AttachRepositoryItem(Me)
            Return ed
        End Function

        Public Overrides ReadOnly Property EditorTypeName As String
            Get
                Return "GridLookUpEdit"
            End Get
        End Property
    End Class

    Partial Public Class RepositoryItemSearchLookUpEdit
        Inherits RepositoryItemGridLookUpEditBase

        ''' <summary>
        ''' Neither button is ever put in the drop-down in this stub, which holds only the grid and
        ''' the search box; DevExpress shows Clear and Add New buttons in the popup when these are
        ''' set.
        ''' </summary>
        Public Property ShowClearButton As Boolean = True
        Public Property ShowAddNewButton As Boolean

        Public Overrides Function CreateEditor() As BaseEdit
            Dim ed As New SearchLookUpEdit()
            ed.AttachRepositoryItem(Me)
            Return ed
        End Function

        Public Overrides ReadOnly Property EditorTypeName As String
            Get
                Return "SearchLookUpEdit"
            End Get
        End Property
    End Class

End Namespace
