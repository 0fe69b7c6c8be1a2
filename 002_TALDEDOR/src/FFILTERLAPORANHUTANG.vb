' Lets the user pick a supplier-payable report type, a date range and a set of suppliers, then
' opens the matching report form as an MDI child. Suppliers load from mssupplier into a
' SearchLookUpEdit whose popup grid uses checkbox multi-selection. The selected codes, names and a
' short marker are read back from the checked grid rows. The nav bar link handlers store a report
' key in laporan and enable only the inputs that report uses, and Button1 dispatches on that key.
' ShowFreshReport keeps at most one tracked report form per type in a shared dictionary.
Imports System.ComponentModel
Imports DevExpress.Data
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraNavBar
Imports MySql.Data.MySqlClient

Public Class FFILTERLAPORANHUTANG

    ''' <summary>
    ''' Set on load, on each activation and before opening a report. It is cleared on close only if
    ''' it still points to this instance, so closing an older filter form does not wipe a newer one.
    ''' </summary>
    Public Shared ActiveInstance As FFILTERLAPORANHUTANG
    ''' <summary>
    ''' Filled only by the nav link handlers and matched as exact strings in Button1_Click. While it
    ''' is Nothing, Button1 opens nothing.
    ''' </summary>
    Public laporan As String

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Skips negative row handles, null, DBNull and blank values, trims, and de-duplicates while
    ''' keeping selection order. For example, checked rows holding " A01", "A01" and "" give
    ''' ["A01"]. Returns an empty list if the popup view is not a GridView.
    ''' </summary>
    Private Function GetSelectedFieldValues(ByVal editor As SearchLookUpEdit, ByVal fieldName As String) As List(Of String)
        Dim values As New List(Of String)()
        Dim view = TryCast(editor.Properties.View, GridView)
        If view Is Nothing Then Return values

        For Each rowIndex In view.GetSelectedRows()
            If rowIndex < 0 Then Continue For
            Dim value = view.GetRowCellValue(rowIndex, fieldName)
            If value Is Nothing OrElse IsDBNull(value) Then Continue For
            Dim text = value.ToString().Trim()
            If text = "" Then Continue For
            If Not values.Contains(text) Then
                values.Add(text)
            End If
        Next

        Return values
    End Function

    ''' <summary>
    ''' No selection gives "", one name X gives "✓ X", and three distinct names give "✓ 3 dipilih".
    ''' </summary>
    Private Function GetSelectedValueMarker(ByVal editor As SearchLookUpEdit, ByVal fieldName As String) As String
        Dim values = GetSelectedFieldValues(editor, fieldName)
        If values.Count = 0 Then Return ""
        If values.Count = 1 Then Return "✓ " & values(0)
        Return "✓ " & values.Count.ToString() & " dipilih"
    End Function

    ''' <summary>
    ''' Checkbox row selection is what makes several suppliers selectable. Focused-cell highlighting
    ''' is turned off so that focus does not look like a checked row.
    ''' </summary>
    Private Sub ConfigureLookupView(ByVal editor As SearchLookUpEdit)
        editor.Properties.NullText = ""
        editor.Properties.PopupFilterMode = PopupFilterMode.StartsWith
        editor.Properties.TextEditStyle = TextEditStyles.Standard

        Dim view = TryCast(editor.Properties.View, GridView)
        If view Is Nothing Then Return

        view.OptionsSelection.MultiSelect = True
        view.OptionsSelection.MultiSelectMode = GridMultiSelectMode.CheckBoxRowSelect
        view.OptionsSelection.EnableAppearanceFocusedCell = False
        view.FocusRectStyle = DrawFocusRectStyle.RowFocus
        view.OptionsView.ColumnAutoWidth = False
        view.OptionsView.ShowAutoFilterRow = True
        view.OptionsView.ShowGroupPanel = False
    End Sub

    ''' <summary>
    ''' Adds a fixed 90 to the best-fit widths of the visible columns, and never shrinks the popup
    ''' below the editor's own width. For example, columns of 120, 200 and 250 total 570, plus 90
    ''' gives 660. An editor 400 wide then gets a popup 660 wide, with the height kept.
    ''' </summary>
    Private Sub ApplyLookupAutoWidth(ByVal editor As SearchLookUpEdit)
        Dim view = TryCast(editor.Properties.View, GridView)
        If view Is Nothing Then Return

        view.BestFitColumns()
        Dim totalWidth As Integer = 0
        For Each col As GridColumn In view.VisibleColumns
            totalWidth += col.Width
        Next
        totalWidth += 90
        editor.Properties.PopupFormSize = New Size(
            Math.Max(editor.Width, totalWidth),
            editor.Properties.PopupFormSize.Height)
    End Sub

    ''' <summary>
    ''' The marker is used both as NullText and as the tooltip. Refresh repaints the editor so the
    ''' new text shows at once.
    ''' </summary>
    Private Sub RefreshLookupMarker(ByVal editor As SearchLookUpEdit, ByVal markerText As String)
        editor.Properties.NullText = markerText
        editor.ToolTip = markerText
        editor.Refresh()
    End Sub

    Public ReadOnly Property LOOKUPSUPPLIERNEW() As SearchLookUpEdit
        Get
            Return LOOKUPSUPPLIER
        End Get
    End Property

    Public Function SelectedSupplierCodes() As List(Of String)
        Return GetSelectedFieldValues(LOOKUPSUPPLIER, "kodesupplier")
    End Function

    Public Function SelectedSupplierNames() As List(Of String)
        Return GetSelectedFieldValues(LOOKUPSUPPLIER, "namasupplier")
    End Function

    Public Function SelectedSupplierMarker() As String
        Return GetSelectedValueMarker(LOOKUPSUPPLIER, "namasupplier")
    End Function

    ''' <summary>
    ''' Fills a local DataTable. On a query error the message is shown and whatever was filled is
    ''' still bound. TutupDB runs in Finally, and its own errors are swallowed. DataSource is set to
    ''' Nothing first so that PopulateViewColumns rebuilds the columns from the new table.
    ''' </summary>
    Public Sub isisupplier()
        Dim dt As New DataTable

        Try
            Call bukaDB()
            ds = New DataSet
            tabel = "Select kodesupplier, namasupplier, alamat from mssupplier order by namasupplier asc"
            Using da As New MySqlDataAdapter(tabel, sqlConnection)
                da.Fill(dt)
            End Using
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            Try
                Call TutupDB()
            Catch
            End Try
        End Try

        With LOOKUPSUPPLIER
            .Properties.DataSource = Nothing
            .Properties.DataSource = dt
            ' Value and display members are taken by column name, so the query must keep
            ' the kodesupplier and namasupplier columns.
            .Properties.ValueMember = "kodesupplier"
            .Properties.DisplayMember = "namasupplier"
            ConfigureLookupView(LOOKUPSUPPLIER)
            .Properties.PopulateViewColumns()
            .Properties.View.BestFitColumns()
        End With
    End Sub

    ''' <summary>
    ''' Suppliers are loaded before the marker is computed. The dates default to the whole current
    ''' month: on 15 February 2024 the range is 1 to 29 February, because AddMonths(1).AddDays(-1)
    ''' follows each month's length.
    ''' </summary>
    Private Sub FFILTERLAPORANHUTANG_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ActiveInstance = Me
        Call isisupplier()
        RefreshLookupMarker(LOOKUPSUPPLIER, SelectedSupplierMarker())
        Dim now As DateTime = DateTime.Now
        Dim firstDay As New DateTime(now.Year, now.Month, 1)
        Dim lastDay As DateTime = firstDay.AddMonths(1).AddDays(-1)
        DRTANGGAL.Value = firstDay
        SAMPAITANGGAL.Value = lastDay
    End Sub

    ''' <summary>
    ''' The supplier lookup can be used only while its checkbox is ticked.
    ''' </summary>
    Private Sub CHSUPPLIER_CheckedChanged(sender As Object, e As EventArgs) Handles CHSUPPLIER.CheckedChanged
        If CHSUPPLIER.Checked = True Then
            LOOKUPSUPPLIER.Enabled = True
        Else
            LOOKUPSUPPLIER.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' For the header report the supplier checkbox and the start date are disabled, leaving only
    ''' the end date editable.
    ''' </summary>
    Private Sub NavBarItem1_LinkClicked(sender As Object, e As NavBarLinkEventArgs) Handles NavBarItem1.LinkClicked
        laporan = "LAPORAN HUTANG HEADER"
        CHSUPPLIER.Enabled = False
        DRTANGGAL.Enabled = False
        SAMPAITANGGAL.Enabled = True
    End Sub

    Private Sub NavBarItem2_LinkClicked(sender As Object, e As NavBarLinkEventArgs) Handles NavBarItem2.LinkClicked
        laporan = "LAPORAN HUTANG DETAIL"
        CHSUPPLIER.Enabled = True
        DRTANGGAL.Enabled = False
        SAMPAITANGGAL.Enabled = True
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        If MsgBox("Yakin Ingin Keluar Dari Filter Hutang?", vbYesNo) = DialogResult.Yes Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Validate commits any pending edit in the focused control before the report form is opened.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ActiveInstance = Me
        Me.Validate()
        If laporan = "LAPORAN HUTANG HEADER" Then
            ShowFreshReport(FCETAKHUTANGHEADER)
        ElseIf laporan = "LAPORAN HUTANG DETAIL" Then
            ShowFreshReport(FCETAKHUTANGDETAIL)
        ElseIf laporan = "LAPORAN MUTASI HUTANG" Then
            ShowFreshReport(FCETAKLAPORANMUTASIHUTANG)
        ElseIf laporan = "LAPORAN UMUR HUTANG" Then
            ShowFreshReport(FCETAKANALISISUMURHUTANG)
        ElseIf laporan = "LAPORAN PEMBAYARAN HUTANG" Then
            ShowFreshReport(FCETAKLAPORANPEMBAYARANHUTANG)
        End If
    End Sub

    ''' <summary>
    ''' Shared by all filter instances. It maps each report form type to the last instance shown, so
    ''' an older instance of that type can be closed first.
    ''' </summary>
    Private Shared LastReports As New System.Collections.Generic.Dictionary(Of Type, Form)

    ''' <summary>
    ''' Closes a still-open earlier instance of the same type, then closes the target if it is
    ''' visible. Closing a modeless form disposes it. A disposed target is replaced by a new
    ''' instance of the same type, built with its parameterless constructor. For example, pressing
    ''' Button1 twice for the detail report closes the first window and shows a new one. Errors
    ''' raised while closing are ignored.
    ''' </summary>
    Private Sub ShowFreshReport(ByVal frm As Form)
        If frm Is Nothing Then Exit Sub

        Dim formType As Type = frm.GetType()
        Dim targetForm As Form = frm
        Dim previous As Form = Nothing

        If LastReports.TryGetValue(formType, previous) AndAlso previous IsNot frm AndAlso Not previous.IsDisposed Then
            Try
                previous.Close()
            Catch
            End Try
        End If

        Try
            If targetForm.Visible Then
                targetForm.Close()
            End If
        Catch
        End Try

        If targetForm.IsDisposed Then
            targetForm = CType(Activator.CreateInstance(formType), Form)
        End If

        targetForm.MdiParent = Form1
        targetForm.Show()
        targetForm.Focus()
        LastReports(formType) = targetForm
    End Sub

    ''' <summary>
    ''' The mutation report uses the supplier filter and both dates.
    ''' </summary>
    Private Sub NavBarItem4_LinkClicked(sender As Object, e As NavBarLinkEventArgs)
        laporan = "LAPORAN MUTASI HUTANG"
        CHSUPPLIER.Enabled = True
        DRTANGGAL.Enabled = True
        SAMPAITANGGAL.Enabled = True
    End Sub

    ''' <summary>
    ''' The age report uses only the supplier filter, with both date pickers disabled.
    ''' </summary>
    Private Sub NavBarItem5_LinkClicked(sender As Object, e As NavBarLinkEventArgs) Handles NavBarItem5.LinkClicked
        laporan = "LAPORAN UMUR HUTANG"
        CHSUPPLIER.Enabled = True
        DRTANGGAL.Enabled = False
        SAMPAITANGGAL.Enabled = False
    End Sub

    ''' <summary>
    ''' The payment report enables the supplier filter and both dates.
    ''' </summary>
    Private Sub NavBarItem3_LinkClicked(sender As Object, e As NavBarLinkEventArgs) Handles NavBarItem3.LinkClicked
        laporan = "LAPORAN PEMBAYARAN HUTANG"
        CHSUPPLIER.Enabled = True
        DRTANGGAL.Enabled = True
        SAMPAITANGGAL.Enabled = True
    End Sub

    Private Sub FFILTERLAPORANHUTANG_Activated(sender As Object, e As EventArgs) Handles MyBase.Activated
        ActiveInstance = Me
    End Sub

    Private Sub FFILTERLAPORANHUTANG_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        If ReferenceEquals(ActiveInstance, Me) Then
            ActiveInstance = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Always shows the selection marker instead of the display member of the current value.
    ''' </summary>
    Private Sub LOOKUPSUPPLIER_CustomDisplayText(sender As Object, e As CustomDisplayTextEventArgs) Handles LOOKUPSUPPLIER.CustomDisplayText
        e.DisplayText = SelectedSupplierMarker()
    End Sub

    ''' <summary>
    ''' Updates the marker after each checkbox change in the popup grid.
    ''' </summary>
    Private Sub LOOKUPSUPPLIERVIEW_SelectionChanged(sender As Object, e As SelectionChangedEventArgs) Handles LOOKUPSUPPLIERVIEW.SelectionChanged
        RefreshLookupMarker(LOOKUPSUPPLIER, SelectedSupplierMarker())
    End Sub

    ''' <summary>
    ''' Recomputes the popup width just before each opening, from best-fit columns of the data
    ''' loaded at that moment.
    ''' </summary>
    Private Sub LOOKUPSUPPLIER_QueryPopUp(sender As Object, e As CancelEventArgs) Handles LOOKUPSUPPLIER.QueryPopUp
        ApplyLookupAutoWidth(LOOKUPSUPPLIER)
    End Sub
End Class
