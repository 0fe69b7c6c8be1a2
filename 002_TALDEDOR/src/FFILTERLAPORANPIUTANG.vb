' Lets the user pick one of several piutang reports and the filters for it, then opens that
' report's form inside Form1. On load it fills five multi-select lookups (jalur, sales, pelanggan,
' akun and supplier) from database tables and sets the date range to the current month. Each
' navigation link stores a report name in laporan and enables only the checkboxes and date pickers
' that report uses, and each checkbox in turn enables its lookup. GetSelectedFieldValues reads
' selections back from the checked grid rows, and its results feed the public Selected* lists, the
' ✓ markers shown in each editor and the caption that cekparameter builds. Two shared fields hold
' state across instances: ActiveInstance points to the filter form in use, and LastReports
' remembers the last opened form of each report type.
Imports MySql.Data.MySqlClient
Imports DevExpress.XtraReports.UI
Public Class FFILTERLAPORANPIUTANG
    ''' <summary>
    ''' Set on load, on activation and just before a report opens. The close handler clears it only
    ''' while it still points at this instance, so closing an older copy of the form does not wipe
    ''' the reference held for a newer one.
    ''' </summary>
    Public Shared ActiveInstance As FFILTERLAPORANPIUTANG

    ''' <summary>
    ''' Holds the report name chosen by a navigation link. Button1_Click compares it to exact
    ''' literal strings, so a new report must use identical text in both places. While it is still
    ''' Nothing, no report opens.
    ''' </summary>
    Public laporan As String
    Public pelanggan As String
    Public jalursales As String
    Public salesman As String
    ''' <summary>
    ''' param is the concatenation of the pelanggan, salesman and jalursales fragments that
    ''' cekparameter writes. Each fragment carries its own leading " ;" separator.
    ''' </summary>
    Public param As String

    ''' <summary>
    ''' Reads one column from every checkbox-selected row of the lookup's popup grid, in the order
    ''' GetSelectedRows returns them. Each value is trimmed, and nulls, blanks and repeats are
    ''' dropped. For example, selected values " X1 ", "X1" and "" give the single item "X1". The
    ''' repeat check is case-sensitive, so "x1" and "X1" are both kept.
    ''' </summary>
    Private Function GetSelectedFieldValues(ByVal editor As DevExpress.XtraEditors.SearchLookUpEdit, ByVal fieldName As String) As List(Of String)
        Dim values As New List(Of String)

        Dim view As DevExpress.XtraGrid.Views.Grid.GridView = CType(editor.Properties.View, DevExpress.XtraGrid.Views.Grid.GridView)
        If view Is Nothing Then
            Return values
        End If

        For Each rowHandle As Integer In view.GetSelectedRows()
            ' Negative handles do not point at data rows, so there is no cell value to read from
            ' them.
            If rowHandle >= 0 Then
                Dim value As Object = view.GetRowCellValue(rowHandle, fieldName)
                If value IsNot Nothing AndAlso Not IsDBNull(value) Then
                    Dim text As String = value.ToString().Trim()
                    If text <> "" AndAlso Not values.Contains(text) Then
                        values.Add(text)
                    End If
                End If
            End If
        Next

        Return values
    End Function

    Private Function GetSelectedValueSummary(ByVal editor As DevExpress.XtraEditors.SearchLookUpEdit, ByVal fieldName As String) As String
        Return String.Join(", ", GetSelectedFieldValues(editor, fieldName).ToArray())
    End Function

    ''' <summary>
    ''' Turns the selection into the short text shown in the editor. Nothing selected gives an empty
    ''' string, one value gives "✓ " plus that value, and three values give "✓ 3 dipilih".
    ''' </summary>
    Private Function GetSelectedValueMarker(ByVal editor As DevExpress.XtraEditors.SearchLookUpEdit, ByVal fieldName As String) As String
        Dim values As List(Of String) = GetSelectedFieldValues(editor, fieldName)

        If values.Count = 0 Then
            Return ""
        ElseIf values.Count = 1 Then
            Return "✓ " & values(0)
        End If

        Return "✓ " & values.Count.ToString() & " dipilih"
    End Function

    ''' <summary>
    ''' Switches the popup grid to checkbox multi-selection, which is what GetSelectedFieldValues
    ''' reads, and adds an auto-filter row. Each fill routine calls it after binding the data source
    ''' and before PopulateViewColumns.
    ''' </summary>
    Private Sub ConfigureLookupView(ByVal editor As DevExpress.XtraEditors.SearchLookUpEdit)
        editor.Properties.NullText = ""
        editor.Properties.PopupFilterMode = DevExpress.XtraEditors.PopupFilterMode.StartsWith
        editor.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.Standard

        Dim view As DevExpress.XtraGrid.Views.Grid.GridView = CType(editor.Properties.View, DevExpress.XtraGrid.Views.Grid.GridView)
        If view Is Nothing Then
            Return
        End If

        view.OptionsSelection.MultiSelect = True
        view.OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CheckBoxRowSelect
        view.OptionsSelection.EnableAppearanceFocusedCell = False
        view.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        view.OptionsView.ColumnAutoWidth = False
        view.OptionsView.ShowAutoFilterRow = True
        view.OptionsView.ShowGroupPanel = False
    End Sub

    ''' <summary>
    ''' Sizes the popup to fit its columns. After best-fitting, the visible column widths are summed
    ''' and 90 pixels are added. For example, columns of 120 and 250 give 460, so an editor 300 wide
    ''' gets a 460-wide popup, while an editor 500 wide keeps 500. The popup height is left
    ''' unchanged.
    ''' </summary>
    Private Sub ApplyLookupAutoWidth(ByVal editor As DevExpress.XtraEditors.SearchLookUpEdit)
        Dim view As DevExpress.XtraGrid.Views.Grid.GridView = CType(editor.Properties.View, DevExpress.XtraGrid.Views.Grid.GridView)
        If view Is Nothing Then
            Return
        End If

        view.BestFitColumns()
        Dim totalWidth As Integer = 0
        For Each col As DevExpress.XtraGrid.Columns.GridColumn In view.VisibleColumns
            totalWidth += col.Width
        Next
        totalWidth += 90

        editor.Properties.PopupFormSize = New Size(Math.Max(editor.Width, totalWidth), editor.Properties.PopupFormSize.Height)
    End Sub

    Private Sub RefreshLookupMarker(ByVal editor As DevExpress.XtraEditors.SearchLookUpEdit, ByVal markerText As String)
        ' NullText and the tooltip both carry the marker, so the editor shows the selection
        ' summary even when it holds no edit value. Refresh repaints it straight away.
        editor.Properties.NullText = markerText
        editor.ToolTip = markerText
        editor.Refresh()
    End Sub

    ''' <summary>
    ''' Runs after all five lookups are filled, so each editor starts with its marker, which is
    ''' empty while nothing is selected.
    ''' </summary>
    Private Sub RefreshAllLookupMarkers()
        RefreshLookupMarker(LOOKUPPELANGGAN, SelectedPelangganMarker())
        RefreshLookupMarker(LOOKUPSALESMAN, SelectedSalesmanMarker())
        RefreshLookupMarker(LOOKUPJALURSALES, SelectedJalurSalesMarker())
        RefreshLookupMarker(LOOKUPAKUNPIUTANG, SelectedPiutangAkunMarker())
        RefreshLookupMarker(LookupSupplier, SelectedSupplierMarker())
    End Sub

    ''' <summary>
    ''' The ...NEW properties give outside code read-only access to the five lookup editors.
    ''' </summary>
    Public ReadOnly Property LOOKUPPELANGGANNEW() As DevExpress.XtraEditors.SearchLookUpEdit
        Get
            Return LOOKUPPELANGGAN
        End Get
    End Property

    Public ReadOnly Property LOOKUPSALESMANNEW() As DevExpress.XtraEditors.SearchLookUpEdit
        Get
            Return LOOKUPSALESMAN
        End Get
    End Property

    Public ReadOnly Property LOOKUPJALURSALESNEW() As DevExpress.XtraEditors.SearchLookUpEdit
        Get
            Return LOOKUPJALURSALES
        End Get
    End Property

    Public ReadOnly Property LOOKUPAKUNPIUTANGNEW() As DevExpress.XtraEditors.SearchLookUpEdit
        Get
            Return LOOKUPAKUNPIUTANG
        End Get
    End Property

    Public ReadOnly Property LOOKUPSUPPLIERNEW() As DevExpress.XtraEditors.SearchLookUpEdit
        Get
            Return LookupSupplier
        End Get
    End Property

    ''' <summary>
    ''' Codes and names come from separate calls, each de-duplicated on its own. Their lists
    ''' therefore line up only when no value was dropped; for example, two rows with different codes
    ''' but the same name give two codes and one name.
    ''' </summary>
    Public Function SelectedPelangganCodes() As List(Of String)
        Return GetSelectedFieldValues(LOOKUPPELANGGAN, "kodepelanggan")
    End Function

    Public Function SelectedPelangganNames() As List(Of String)
        Return GetSelectedFieldValues(LOOKUPPELANGGAN, "namapelanggan")
    End Function

    Public Function SelectedSalesmanCodes() As List(Of String)
        Return GetSelectedFieldValues(LOOKUPSALESMAN, "kodesales")
    End Function

    Public Function SelectedJalurSalesValues() As List(Of String)
        Return GetSelectedFieldValues(LOOKUPJALURSALES, "namajalur")
    End Function

    Public Function SelectedSupplierNames() As List(Of String)
        Return GetSelectedFieldValues(LookupSupplier, "namasupplier")
    End Function

    Public Function SelectedSupplierCodes() As List(Of String)
        Return GetSelectedFieldValues(LookupSupplier, "kodesupplier")
    End Function

    ''' <summary>
    ''' Markers use the name column rather than the code, so the editor shows names.
    ''' </summary>
    Public Function SelectedPelangganMarker() As String
        Return GetSelectedValueMarker(LOOKUPPELANGGAN, "namapelanggan")
    End Function

    Public Function SelectedSalesmanMarker() As String
        Return GetSelectedValueMarker(LOOKUPSALESMAN, "namasales")
    End Function

    Public Function SelectedJalurSalesMarker() As String
        Return GetSelectedValueMarker(LOOKUPJALURSALES, "namajalur")
    End Function

    Public Function SelectedPiutangAkunMarker() As String
        Return GetSelectedValueMarker(LOOKUPAKUNPIUTANG, "namaakun")
    End Function

    Public Function SelectedSupplierMarker() As String
        Return GetSelectedValueMarker(LookupSupplier, "namasupplier")
    End Function


    ''' <summary>
    ''' Builds the caption fragments from the ticked filter boxes. It reads only Checked, not
    ''' Enabled, so a box that a navigation link disabled while ticked still contributes. A ticked
    ''' box with nothing selected gives an empty fragment. For example, pelanggan ticked with A and
    ''' B selected, salesman unticked, and jalur ticked but empty leave param as " ;Pelanggan = A,
    ''' B".
    ''' </summary>
    Sub cekparameter()
        If CHPELANGGAN.Checked = True Then
            Dim pelangganValue As String = GetSelectedValueSummary(LOOKUPPELANGGAN, "namapelanggan")
            pelanggan = If(pelangganValue <> "", " ;Pelanggan = " + pelangganValue, "")
        Else
            pelanggan = ""
        End If

        If CHSALESMAN.Checked = True Then
            Dim salesmanValue As String = GetSelectedValueSummary(LOOKUPSALESMAN, "namasales")
            salesman = If(salesmanValue <> "", " ;Salesman = " + salesmanValue, "")
        Else
            salesman = ""
        End If

        If CHJALURSALES.Checked = True Then
            Dim jalurValue As String = GetSelectedValueSummary(LOOKUPJALURSALES, "namajalur")
            jalursales = If(jalurValue <> "", " ;Jalur Sales = " + jalurValue, "")
        Else
            jalursales = ""
        End If
        param = pelanggan + salesman + jalursales
    End Sub


    ''' <summary>
    ''' Loads kodejalur and namajalur into a fresh table and binds it to the jalur lookup, with the
    ''' code as value and the name as display text. If the query fails, the error is shown and the
    ''' method returns before binding, leaving the editor's previous data source in place. The
    ''' Finally block still calls TutupDB, and any error from it is ignored.
    ''' </summary>
    Sub isijalursales()
        Dim table As New DataTable()
        Try
            bukaDB()
            ds = New DataSet

            tabel = "Select kodejalur, namajalur from msjalur order by namajalur"
            Using da As New MySqlDataAdapter(tabel, sqlConnection)
                da.Fill(table)
            End Using
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return
        Finally
            Try
                TutupDB()
            Catch
            End Try
        End Try

        With LOOKUPJALURSALES
            .Properties.DataSource = Nothing
            .Properties.DataSource = table
            ' Column positions follow the select list: 0 is the code and 1 is the name.
            .Properties.ValueMember = table.Columns(0).ColumnName
            .Properties.DisplayMember = table.Columns(1).ColumnName
            ConfigureLookupView(LOOKUPJALURSALES)
            ' PopulateViewColumns creates grid columns from the bound table, so it must follow the
            ' data source assignment. BestFitColumns then sizes those columns to their content.
            .Properties.PopulateViewColumns()
            .Properties.View.BestFitColumns()
        End With
    End Sub

    ''' <summary>
    ''' Same fill pattern as isijalursales, here for the supplier lookup sorted by name.
    ''' </summary>
    Sub isisupplier()
        Dim table As New DataTable()
        Try
            bukaDB()
            ds = New DataSet

            tabel = "Select kodesupplier, namasupplier from mssupplier order by namasupplier"
            Using da As New MySqlDataAdapter(tabel, sqlConnection)
                da.Fill(table)
            End Using
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return
        Finally
            Try
                TutupDB()
            Catch
            End Try
        End Try


        With LookupSupplier
            .Properties.DataSource = Nothing
            .Properties.DataSource = table
            .Properties.ValueMember = table.Columns(0).ColumnName
            .Properties.DisplayMember = table.Columns(1).ColumnName
            ConfigureLookupView(LookupSupplier)
            .Properties.PopulateViewColumns()
            .Properties.View.BestFitColumns()
        End With
    End Sub

    ''' <summary>
    ''' Same fill pattern as isijalursales, here for the sales lookup sorted by name.
    ''' </summary>
    Sub isisalesman()
        Dim table As New DataTable()
        Try
            bukaDB()
            ds = New DataSet

            tabel = "Select kodesales, namasales from mssales order by namasales"
            Using da As New MySqlDataAdapter(tabel, sqlConnection)
                da.Fill(table)
            End Using
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return
        Finally
            Try
                TutupDB()
            Catch
            End Try
        End Try


        With LOOKUPSALESMAN
            .Properties.DataSource = Nothing
            .Properties.DataSource = table
            .Properties.ValueMember = table.Columns(0).ColumnName
            .Properties.DisplayMember = table.Columns(1).ColumnName
            ConfigureLookupView(LOOKUPSALESMAN)
            .Properties.PopulateViewColumns()
            .Properties.View.BestFitColumns()
        End With
    End Sub

    ''' <summary>
    ''' The lookup is usable only while its checkbox is ticked. Unticking disables it, but no code
    ''' here clears rows already selected, so the Selected* functions still return them.
    ''' </summary>
    Private Sub CHPELANGGAN_CheckedChanged(sender As Object, e As EventArgs) Handles CHPELANGGAN.CheckedChanged
        If CHPELANGGAN.Checked = True Then
            LOOKUPPELANGGAN.Enabled = True
        Else
            LOOKUPPELANGGAN.Enabled = False
        End If
    End Sub

    Private Sub CHSALESMAN_CheckedChanged(sender As Object, e As EventArgs) Handles CHSALESMAN.CheckedChanged
        If CHSALESMAN.Checked = True Then
            LOOKUPSALESMAN.Enabled = True
        Else
            LOOKUPSALESMAN.Enabled = False
        End If
    End Sub
    Private Sub CHJALURSALES_CheckedChanged(sender As Object, e As EventArgs) Handles CHJALURSALES.CheckedChanged
        LOOKUPJALURSALES.Enabled = CHJALURSALES.Checked
    End Sub

    Private Sub CHPIUTANG_CheckedChanged(sender As Object, e As EventArgs) Handles CHPIUTANG.CheckedChanged
        LOOKUPAKUNPIUTANG.Enabled = CHPIUTANG.Checked
    End Sub

    ''' <summary>
    ''' Each navigation link stores its report name and enables only the filter controls that report
    ''' uses. Enabling or disabling a checkbox leaves its ticked state as it was. This link leaves
    ''' CHPIUTANG and CHSUPPLIER in whatever state the previous link gave them.
    ''' </summary>
    Private Sub NavBarItem1_LinkClicked(sender As Object, e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles NavBarItem1.LinkClicked
        laporan = "LAPORAN PIUTANG HEADER"
        CHPELANGGAN.Enabled = False
        CHSALESMAN.Enabled = False
        CHJALURSALES.Enabled = False
        DRTANGGAL.Enabled = False
        SAMPAITANGGAL.Enabled = True
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ActiveInstance = Me
        ' Validate commits an edit still in progress in the focused control, such as a date being
        ' typed, before the report form is opened.
        Validate()
        ' laporan must equal a value set by one of the navigation links; an unmatched or unset
        ' value opens nothing.
        If laporan = "LAPORAN PIUTANG HEADER" Then
            ShowFreshReport(FCETAKPIUTANGHEADER)
        ElseIf laporan = "LAPORAN PIUTANG DETAIL" Then
            ShowFreshReport(FCETAKPIUTANGDETAIL)
        ElseIf laporan = "MUTASI PIUTANG" Then
            ShowFreshReport(FCETAKMUTASIPIUTANG)
        ElseIf laporan = "ANALISIS UMUR PIUTANG" Then
            ShowFreshReport(FCETAKANALISISUMURPIUTANG)
        ElseIf laporan = "LAPORAN PEMBAYARAN PIUTANG" Then
            ShowFreshReport(FLAPORANPEMBAYARANPIUTANG)
        ElseIf laporan = "LAPORAN PEMBAYARAN PER SUPPLIER" Then
            ShowFreshReport(FCETAKPEMBAYARANPERSUPPLIER)
        ElseIf laporan = "LAPORAN OMSET PER SUPPLIER" Then
            ShowFreshReport(FCETAKOMSETSUPPLIER)
        ElseIf laporan = "LAPORAN OMSET SALESMAN BY PELANGGAN BY BULAN" Then
            ShowFreshReport(FCETAKLAPORANPIUTANGBYSALESBYPELANGGANBYBULAN)
        End If
    End Sub

    ''' <summary>
    ''' Shared across all instances of this form and keyed by form type, so at most one report form
    ''' per type is tracked.
    ''' </summary>
    Private Shared LastReports As New System.Collections.Generic.Dictionary(Of Type, Form)

    ''' <summary>
    ''' Shows a report form anew rather than reusing its current state. An earlier recorded form of
    ''' the same type that is still open is closed first, and then the given form is closed if it is
    ''' visible. Closing a form shown non-modally disposes it, so a new instance of the same type is
    ''' then built with its parameterless constructor and shown instead. In that case the caller's
    ''' reference is no longer the displayed form.
    ''' </summary>
    Private Sub ShowFreshReport(ByVal frm As Form)
        If frm Is Nothing Then
            Return
        End If

        Dim formType As Type = frm.GetType()
        Dim formInstance As Form = frm
        Dim previous As Form = Nothing

        ' The IsNot check avoids closing the form about to be shown, and the IsDisposed check
        ' avoids closing a form already gone. Errors from Close are ignored.
        If LastReports.TryGetValue(formType, previous) AndAlso previous IsNot frm AndAlso Not previous.IsDisposed Then
            Try
                previous.Close()
            Catch
            End Try
        End If

        Try
            If formInstance.Visible Then
                formInstance.Close()
            End If
        Catch
        End Try

        ' If frm was already open, the steps above closed and disposed it, so a fresh instance
        ' replaces it here. A form that was never shown is used as it is.
        If formInstance.IsDisposed Then
            formInstance = CType(Activator.CreateInstance(formType), Form)
        End If

        formInstance.MdiParent = Form1
        formInstance.Show()
        formInstance.Focus()
        ' Recording the displayed instance lets the next call for this type close it before
        ' opening another.
        LastReports(formType) = formInstance
    End Sub


    Private Sub NavBarItem2_LinkClicked(sender As Object, e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles NavBarItem2.LinkClicked
        laporan = "LAPORAN PIUTANG DETAIL"
        CHPELANGGAN.Enabled = True
        CHSALESMAN.Enabled = True
        CHJALURSALES.Enabled = True
        DRTANGGAL.Enabled = False
        SAMPAITANGGAL.Enabled = True

    End Sub
    Sub isipelanggan()
        Dim table As New DataTable()
        Try
            bukaDB()
            ds = New DataSet

            tabel = "Select kodepelanggan, namapelanggan from mspelanggan order by namapelanggan"
            Using da As New MySqlDataAdapter(tabel, sqlConnection)
                da.Fill(table)
            End Using
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return
        Finally
            Try
                TutupDB()
            Catch
            End Try
        End Try


        With LOOKUPPELANGGAN
            .Properties.DataSource = Nothing
            .Properties.DataSource = table
            .Properties.ValueMember = table.Columns(0).ColumnName
            .Properties.DisplayMember = table.Columns(1).ColumnName
            ConfigureLookupView(LOOKUPPELANGGAN)
            .Properties.PopulateViewColumns()
            .Properties.View.BestFitColumns()
        End With
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        If MsgBox("Yakin Ingin Keluar Dari Filter Piutang?", vbYesNo) = vbYes Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Runs for NavBarItem8's link despite its name. This report offers only the two date pickers.
    ''' </summary>
    Private Sub NavBarItem4_LinkClicked(sender As Object, e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles NavBarItem8.LinkClicked
        laporan = "MUTASI PIUTANG"
        CHPELANGGAN.Enabled = False
        CHSALESMAN.Enabled = False
        CHJALURSALES.Enabled = False
        CHPIUTANG.Enabled = False
        CHSUPPLIER.Enabled = False
        DRTANGGAL.Enabled = True
        SAMPAITANGGAL.Enabled = True

    End Sub

    ''' <summary>
    ''' Both date pickers are disabled for this report, so only the pelanggan, salesman and jalur
    ''' filters are offered.
    ''' </summary>
    Private Sub NavBarItem5_LinkClicked(sender As Object, e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles NavBarItem5.LinkClicked
        laporan = "ANALISIS UMUR PIUTANG"
        CHPELANGGAN.Enabled = True
        CHSALESMAN.Enabled = True
        CHJALURSALES.Enabled = True
        CHPIUTANG.Enabled = False
        CHSUPPLIER.Enabled = False
        DRTANGGAL.Enabled = False
        SAMPAITANGGAL.Enabled = False
    End Sub

    Private Sub NavBarItem3_LinkClicked(sender As Object, e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles NavBarItem3.LinkClicked
        laporan = "LAPORAN PEMBAYARAN PIUTANG"
        CHPELANGGAN.Enabled = True
        CHSALESMAN.Enabled = True
        CHJALURSALES.Enabled = False
        CHPIUTANG.Enabled = False
        CHSUPPLIER.Enabled = False
        DRTANGGAL.Enabled = True
        SAMPAITANGGAL.Enabled = True

    End Sub

    Private Sub CHSUPPLIER_CheckedChanged(sender As Object, e As EventArgs) Handles CHSUPPLIER.CheckedChanged
        If CHSUPPLIER.Checked = True Then
            LookupSupplier.Enabled = True
        Else
            LookupSupplier.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' This is the only link in the form that enables the supplier checkbox.
    ''' </summary>
    Private Sub NavBarItem6_LinkClicked(sender As Object, e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles NavBarItem6.LinkClicked
        laporan = "LAPORAN PEMBAYARAN PER SUPPLIER"
        CHPELANGGAN.Enabled = False
        CHSALESMAN.Enabled = True
        CHJALURSALES.Enabled = False
        CHPIUTANG.Enabled = False
        CHSUPPLIER.Enabled = True
        DRTANGGAL.Enabled = True
        SAMPAITANGGAL.Enabled = True

    End Sub

    Private Sub NavBarItem7_LinkClicked(sender As Object, e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles NavBarItem7.LinkClicked
        laporan = "LAPORAN OMSET PER SUPPLIER"
        CHPELANGGAN.Enabled = False
        CHSALESMAN.Enabled = False
        CHJALURSALES.Enabled = False
        CHPIUTANG.Enabled = False
        CHSUPPLIER.Enabled = False
        DRTANGGAL.Enabled = True
        SAMPAITANGGAL.Enabled = True

    End Sub

    Private Sub NavBarItem4_LinkClicked_1(sender As Object, e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles NavBarItem4.LinkClicked
        laporan = "LAPORAN OMSET SALESMAN BY PELANGGAN BY BULAN"
        CHPELANGGAN.Enabled = True
        CHSALESMAN.Enabled = True
        CHJALURSALES.Enabled = False
        CHPIUTANG.Enabled = False
        CHSUPPLIER.Enabled = False
        DRTANGGAL.Enabled = True
        SAMPAITANGGAL.Enabled = True
    End Sub

    ''' <summary>
    ''' Same fill pattern as isijalursales, for the akun lookup. It is Public, so code outside the
    ''' form can reload that lookup.
    ''' </summary>
    Public Sub isipiutang()
        Dim table As New DataTable()
        Try
            bukaDB()
            ds = New DataSet

            ' Keeps only accounts whose name contains the word PIUTANG, at the start, in the middle
            ' or at the end, such as "PIUTANG USAHA", and whose code does not end in a space.
            tabel = "Select kodeakun, namaakun from msakun where concat(' ', namaakun, ' ') like '% PIUTANG %' and right(kodeakun,1) <> ' '"

            Using da As New MySqlDataAdapter(tabel, sqlConnection)
                da.Fill(table)
            End Using
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return
        Finally
            Try
                TutupDB()
            Catch : End Try
        End Try

        With LOOKUPAKUNPIUTANG
            .Properties.DataSource = Nothing
            .Properties.DataSource = table

            .Properties.ValueMember = table.Columns(0).ColumnName
            .Properties.DisplayMember = table.Columns(1).ColumnName

            Call ConfigureLookupView(LOOKUPAKUNPIUTANG)

            .Properties.PopulateViewColumns()
            .Properties.View.BestFitColumns()

        End With
    End Sub

    Private Sub FFILTERLAPORANPIUTANG_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ActiveInstance = Me
        ' The lookups are filled before the markers are refreshed, because a marker read before
        ' binding would find no rows.
        Call isijalursales()
        Call isisalesman()
        Call isipelanggan()
        Call isipiutang()
        Call isisupplier()
        RefreshAllLookupMarkers()

        Dim TANGGALSEKARANG As Date = Date.Now
        ' Sets the range to the whole current month. The end date is the first of the next month
        ' minus one day, so a leap-year February ends on day 29 and AddMonths handles December
        ' rolling into the next year.
        Dim TGLPERTAMA As Date = New Date(TANGGALSEKARANG.Year, TANGGALSEKARANG.Month, 1)
        Dim TGLTERAKHIR As Date = TGLPERTAMA.AddMonths(1).AddDays(-1)

        DRTANGGAL.Value = TGLPERTAMA
        SAMPAITANGGAL.Value = TGLTERAKHIR

    End Sub

    Private Sub FFILTERLAPORANPIUTANG_Activated(sender As Object, e As EventArgs) Handles MyBase.Activated
        ActiveInstance = Me
    End Sub

    Private Sub FFILTERLAPORANPIUTANG_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        ' A newer instance may have registered itself since, and it must keep its reference.
        If ReferenceEquals(ActiveInstance, Me) Then
            ActiveInstance = Nothing
        End If
    End Sub


    ''' <summary>
    ''' The CustomDisplayText handlers replace whatever the editor would display with the ✓ marker,
    ''' so the text reflects the checked rows rather than a single edit value.
    ''' </summary>
    Private Sub LOOKUPPELANGGAN_CustomDisplayText(sender As Object, e As DevExpress.XtraEditors.Controls.CustomDisplayTextEventArgs) Handles LOOKUPPELANGGAN.CustomDisplayText
        e.DisplayText = SelectedPelangganMarker()
    End Sub

    Private Sub LOOKUPSALESMAN_CustomDisplayText(sender As Object, e As DevExpress.XtraEditors.Controls.CustomDisplayTextEventArgs) Handles LOOKUPSALESMAN.CustomDisplayText
        e.DisplayText = SelectedSalesmanMarker()
    End Sub

    Private Sub LOOKUPJALURSALES_CustomDisplayText(sender As Object, e As DevExpress.XtraEditors.Controls.CustomDisplayTextEventArgs) Handles LOOKUPJALURSALES.CustomDisplayText
        e.DisplayText = SelectedJalurSalesMarker()
    End Sub

    Private Sub LOOKUPAKUNPIUTANG_CustomDisplayText(sender As Object, e As DevExpress.XtraEditors.Controls.CustomDisplayTextEventArgs) Handles LOOKUPAKUNPIUTANG.CustomDisplayText
        e.DisplayText = SelectedPiutangAkunMarker()
    End Sub

    Private Sub LookupSupplier_CustomDisplayText(sender As Object, e As DevExpress.XtraEditors.Controls.CustomDisplayTextEventArgs) Handles LookupSupplier.CustomDisplayText
        e.DisplayText = SelectedSupplierMarker()
    End Sub

    ''' <summary>
    ''' The SelectionChanged handlers update each editor's marker as boxes are ticked, without
    ''' waiting for the popup to close.
    ''' </summary>
    Private Sub LOOKUPPELANGGANVIEW_SelectionChanged(sender As Object, e As DevExpress.Data.SelectionChangedEventArgs) Handles LOOKUPPELANGGANVIEW.SelectionChanged
        RefreshLookupMarker(LOOKUPPELANGGAN, SelectedPelangganMarker())
    End Sub

    Private Sub LOOKUPSALESMANVIEW_SelectionChanged(sender As Object, e As DevExpress.Data.SelectionChangedEventArgs) Handles LOOKUPSALESMANVIEW.SelectionChanged
        RefreshLookupMarker(LOOKUPSALESMAN, SelectedSalesmanMarker())
    End Sub

    Private Sub LOOKUPJALURSALESVIEW_SelectionChanged(sender As Object, e As DevExpress.Data.SelectionChangedEventArgs) Handles LOOKUPJALURSALESVIEW.SelectionChanged
        RefreshLookupMarker(LOOKUPJALURSALES, SelectedJalurSalesMarker())
    End Sub

    Private Sub LOOKUPAKUNPIUTANGVIEW_SelectionChanged(sender As Object, e As DevExpress.Data.SelectionChangedEventArgs) Handles LOOKUPAKUNPIUTANGVIEW.SelectionChanged
        RefreshLookupMarker(LOOKUPAKUNPIUTANG, SelectedPiutangAkunMarker())
    End Sub

    Private Sub LookupSupplierView_SelectionChanged(sender As Object, e As DevExpress.Data.SelectionChangedEventArgs) Handles LookupSupplierView.SelectionChanged
        RefreshLookupMarker(LookupSupplier, SelectedSupplierMarker())
    End Sub

    ''' <summary>
    ''' The QueryPopUp handlers resize each popup just before it opens, so its width follows the
    ''' current column contents.
    ''' </summary>
    Private Sub LOOKUPPELANGGAN_QueryPopUp(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles LOOKUPPELANGGAN.QueryPopUp
        ApplyLookupAutoWidth(LOOKUPPELANGGAN)
    End Sub

    Private Sub LOOKUPSALESMAN_QueryPopUp(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles LOOKUPSALESMAN.QueryPopUp
        ApplyLookupAutoWidth(LOOKUPSALESMAN)
    End Sub

    Private Sub LOOKUPJALURSALES_QueryPopUp(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles LOOKUPJALURSALES.QueryPopUp
        ApplyLookupAutoWidth(LOOKUPJALURSALES)
    End Sub

    Private Sub LOOKUPAKUNPIUTANG_QueryPopUp(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles LOOKUPAKUNPIUTANG.QueryPopUp
        ApplyLookupAutoWidth(LOOKUPAKUNPIUTANG)
    End Sub

    Private Sub LookupSupplier_QueryPopUp(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles LookupSupplier.QueryPopUp
        ApplyLookupAutoWidth(LookupSupplier)
    End Sub
End Class
