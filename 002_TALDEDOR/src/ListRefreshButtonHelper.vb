' Attaches a reload action to the refresh button of the listed data-list forms and, when clicked,
' reloads the form's data through reflection. EnsureDataListRefreshButton checks the form's type
' name, finds a BarManager among the form's fields or properties, picks a bar, locates the button,
' then adds one click handler per form instance. On click, RefreshDataList tries known reload
' methods by name in a fixed order and fills their arguments from the form's filter property. The
' module-level key set is shared by all forms, and each form's entry leaves it when that form is
' disposed.
Imports System.Reflection
Imports System.Runtime.CompilerServices
Imports DevExpress.XtraBars

Public Module ListRefreshButtonHelper

    ''' <summary>
    ''' Matched case-insensitively against item names in the whole BarManager, before the caption
    ''' fallback is tried.
    ''' </summary>
    Private Const RefreshButtonName As String = "brrefresh"
    ''' <summary>
    ''' Records which buttons already have a handler, so that calling EnsureDataListRefreshButton
    ''' again for the same form does not add a second ItemClick handler.
    ''' </summary>
    Private ReadOnly WiredRefreshButtons As New HashSet(Of String)(StringComparer.Ordinal)
    ''' <summary>
    ''' Compared with the short type name (GetType().Name), ignoring case, so the form's namespace
    ''' plays no part in the match.
    ''' </summary>
    Private ReadOnly DataListForms As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
        "FLISTAKUN",
        "FLISTASSET",
        "FLISTBARANG",
        "FLISTDIVISI",
        "FLISTGRUPAKUN",
        "FLISTHARGA",
        "FLISTJALURSALES",
        "FLISTJENISOUTLET",
        "FLISTJUDULAKUN",
        "FLISTKARYAWAN",
        "FLISTKATEGORI",
        "FLISTLOKASI",
        "FLISTMATAUANG",
        "FLISTMERK",
        "FLISTPELANGGAN",
        "FLISTPEMINJAM",
        "FLISTPENGGUNA",
        "FLISTPENITIP",
        "FLISTPROMO",
        "FLISTRUTESALES",
        "FLISTSALESMAN",
        "FLISTSUBJUDULAKUN",
        "FLISTSUPPLIER"
    }

    ''' <summary>
    ''' Every lookup step returns quietly on failure, so a form that is unlisted or has no usable
    ''' bar or button is left unchanged.
    ''' </summary>
    Public Sub EnsureDataListRefreshButton(targetForm As Form)
        If targetForm Is Nothing OrElse targetForm.IsDisposed Then
            Return
        End If

        If Not DataListForms.Contains(targetForm.GetType().Name) Then
            Return
        End If

        Dim manager = FindBarManager(targetForm)
        If manager Is Nothing Then
            Return
        End If

        Dim actionBar = FindActionBar(manager)
        If actionBar Is Nothing Then
            Return
        End If

        Dim refreshButton = FindRefreshButton(manager, actionBar)
        If refreshButton Is Nothing Then
            Return
        End If

        ' The key combines the form type, the form instance and the button name, so each open
        ' instance gets one handler; the key is dropped when that instance is disposed.
        Dim key = targetForm.GetType().FullName & "|" & RuntimeHelpers.GetHashCode(targetForm).ToString() & "|" & refreshButton.Name
        If WiredRefreshButtons.Contains(key) Then
            Return
        End If

        ' The lambda captures targetForm, so each handler reloads the form it was attached to.
        AddHandler refreshButton.ItemClick, Sub(sender As Object, e As ItemClickEventArgs) RefreshDataList(targetForm)
        WiredRefreshButtons.Add(key)
        AddHandler targetForm.Disposed, Sub(sender As Object, e As EventArgs) WiredRefreshButtons.Remove(key)
    End Sub

    ''' <summary>
    ''' The button is searched for by name across all of the manager's items, whatever bar holds
    ''' them. Only if that fails are buttons linked on targetBar checked for a trimmed caption of
    ''' REFRESH, with a null caption treated as empty.
    ''' </summary>
    Private Function FindRefreshButton(manager As BarManager, targetBar As Bar) As BarButtonItem
        If manager Is Nothing Then
            Return Nothing
        End If

        Dim fromManager = manager.Items.
            Cast(Of BarItem)().
            OfType(Of BarButtonItem)().
            FirstOrDefault(Function(item) String.Equals(item.Name, RefreshButtonName, StringComparison.OrdinalIgnoreCase))

        If fromManager IsNot Nothing Then
            Return fromManager
        End If

        If targetBar Is Nothing Then
            Return Nothing
        End If

        For Each link As BarItemLink In targetBar.ItemLinks
            Dim button = TryCast(link.Item, BarButtonItem)
            If button Is Nothing Then
                Continue For
            End If

            Dim caption = If(button.Caption, String.Empty).Trim()
            If String.Equals(caption, "REFRESH", StringComparison.OrdinalIgnoreCase) Then
                Return button
            End If
        Next

        Return Nothing
    End Function

    ''' <summary>
    ''' Fields are checked before properties, and the first non-null BarManager is returned. If a
    ''' form holds several, the choice depends on the member order that reflection returns.
    ''' </summary>
    Private Function FindBarManager(targetForm As Form) As BarManager
        Dim flags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic
        Dim type = targetForm.GetType()

        For Each field As FieldInfo In type.GetFields(flags)
            Dim manager = TryCast(field.GetValue(targetForm), BarManager)
            If manager IsNot Nothing Then
                Return manager
            End If
        Next

        For Each prop As PropertyInfo In type.GetProperties(flags)
            ' Indexed properties are skipped because reading them with no index arguments would
            ' fail.
            If Not GetType(BarManager).IsAssignableFrom(prop.PropertyType) OrElse prop.GetIndexParameters().Length > 0 Then
                Continue For
            End If

            Dim manager = TryCast(prop.GetValue(targetForm, Nothing), BarManager)
            If manager IsNot Nothing Then
                Return manager
            End If
        Next

        Return Nothing
    End Function

    ''' <summary>
    ''' The status bar is preferred. Otherwise the first top- or bottom-docked bar with at least one
    ''' link is used. The bar only matters for the caption fallback in FindRefreshButton.
    ''' </summary>
    Private Function FindActionBar(manager As BarManager) As Bar
        If manager Is Nothing Then
            Return Nothing
        End If

        If manager.StatusBar IsNot Nothing Then
            Return manager.StatusBar
        End If

        For Each barItem As Object In manager.Bars
            Dim bar = TryCast(barItem, Bar)
            If bar Is Nothing Then
                Continue For
            End If

            If (bar.DockStyle = BarDockStyle.Bottom OrElse bar.DockStyle = BarDockStyle.Top) AndAlso bar.ItemLinks.Count <> 0 Then
                Return bar
            End If
        Next

        Return Nothing
    End Function

    Private Sub RefreshDataList(targetForm As Form)
        Try
            targetForm.Cursor = Cursors.WaitCursor
            If Not InvokeRefresh(targetForm) Then
                ' Reached when no reload method name matches, or when no overload could be given
                ' arguments.
                PopupHelper.Show("Refresh tidak tersedia untuk form ini.")
            End If
        Catch ex As Exception
            PopupHelper.Show(ex.Message)
        Finally
            ' Runs even when the reload throws, so the wait cursor never stays on the form.
            targetForm.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' OrElse stops at the first name that gets invoked, so a form that has both data_record and
    ''' BindBarang only runs data_record.
    ''' </summary>
    Private Function InvokeRefresh(targetForm As Form) As Boolean
        Return TryInvokeReloadMethod(targetForm, "data_record") _
               OrElse TryInvokeReloadMethod(targetForm, "BindBarang") _
               OrElse TryInvokeReloadMethod(targetForm, "LoadMerkAsync")
    End Function

    Private Function TryInvokeReloadMethod(targetForm As Form, methodName As String) As Boolean
        Dim flags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic
        ' Overloads are sorted by parameter count. For example, if both data_record() and
        ' data_record(filter As String) exist, the parameterless one runs and the filter is never
        ' passed.
        Dim candidates = targetForm.GetType().
            GetMethods(flags).
            Where(Function(m) String.Equals(m.Name, methodName, StringComparison.OrdinalIgnoreCase)).
            OrderBy(Function(m) m.GetParameters().Length).
            ToList()

        ' The first candidate whose arguments can be built is invoked, and True is returned at
        ' once whatever it returns. Candidates with arguments that cannot be filled are skipped.
        For Each method In candidates
            Dim args = BuildArguments(targetForm, method)
            If args Is Nothing Then
                Continue For
            End If

            Dim pendingTask = TryCast(method.Invoke(targetForm, args), Task)
            If pendingTask IsNot Nothing Then
                ' An async reload is not waited on, since blocking the UI thread would hang it; if it
                ' fails, its original message is shown on the UI thread once it completes.
                pendingTask.ContinueWith(Sub(t) PopupHelper.Show(t.Exception.GetBaseException().Message), System.Threading.CancellationToken.None, TaskContinuationOptions.OnlyOnFaulted, TaskScheduler.FromCurrentSynchronizationContext())
            End If
            Return True
        Next

        Return False
    End Function

    ''' <summary>
    ''' Returns Nothing to tell TryInvokeReloadMethod to skip this overload. A parameterless method
    ''' gets an empty array.
    ''' </summary>
    Private Function BuildArguments(targetForm As Form, method As MethodInfo) As Object()
        Dim parameters = method.GetParameters()
        If parameters.Length = 0 Then
            Return Array.Empty(Of Object)()
        End If

        Dim args(parameters.Length - 1) As Object
        Dim currentFilter As String = Nothing

        Dim filterProperty = targetForm.GetType().
            GetProperty("CurrentAktifFilter", BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)

        ' The filter is only read when the property exists and is typed as String.
        If filterProperty IsNot Nothing AndAlso filterProperty.PropertyType Is GetType(String) Then
            currentFilter = Convert.ToString(filterProperty.GetValue(targetForm, Nothing))
        End If

        For index As Integer = 0 To parameters.Length - 1
            Dim parameter = parameters(index)
            ' Only the first parameter can take the filter. For example, with filter "X" and a
            ' method (f As String, Optional n As Integer), args become {"X", Type.Missing}. With a
            ' blank filter, a required String first parameter makes the result Nothing.
            If index = 0 AndAlso parameter.ParameterType Is GetType(String) AndAlso Not String.IsNullOrWhiteSpace(currentFilter) Then
                args(index) = currentFilter
            ElseIf parameter.IsOptional Then
                ' Type.Missing makes MethodInfo.Invoke use the parameter's declared default value.
                args(index) = Type.Missing
            Else
                Return Nothing
            End If
        Next

        Return args
    End Function

End Module
