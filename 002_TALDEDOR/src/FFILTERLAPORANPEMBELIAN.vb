' A filter form for purchase and purchase-return reports. Four multi-select lookups (supplier,
' barang, kategori, merk) are filled from MySQL tables on Load. Checkboxes enable each lookup, and
' navigation links choose the report key and which checkboxes are enabled. Button1 builds a
' readable summary of the active filters and opens the matching report form as an MDI child,
' replacing any earlier copy of that report type. A link must set laporan before Button1 is
' pressed, and the public Selected* functions read the checked grid rows live through the shared
' ActiveInstance.
Imports MySql.Data.MySqlClient
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraNavBar

Public Class FFILTERLAPORANPEMBELIAN
    ''' <summary>
    ''' Set on Load, on Activated and just before a report opens. FormClosed clears it only while it
    ''' still points at this instance, so closing an older filter form cannot clear a newer one.
    ''' </summary>
    Public Shared ActiveInstance As FFILTERLAPORANPEMBELIAN
    ''' <summary>
    ''' laporan holds the report key set by the navigation links. merk, kategori, supplier and
    ''' barang hold the " ;Label = values" fragments that cekparameter builds, and param is their
    ''' concatenation.
    ''' </summary>
    Public laporan, merk, kategori, supplier, barang, param As String

    ''' <summary>
    ''' Reads fieldName from every checked row of the popup grid and keeps the order of the selected
    ''' rows. Negative handles, null, DBNull and blank values are skipped, and values are trimmed
    ''' and de-duplicated. For example, checked rows holding "A ", "A" and "" return just ["A"].
    ''' Without a view the result is an empty list.
    ''' </summary>
    Private Function GetSelectedFieldValues(editor As SearchLookUpEdit, fieldName As String) As List(Of String)
        Dim values As New List(Of String)
        Dim view As GridView = CType(editor.Properties, RepositoryItemGridLookUpEditBase).View

        If view Is Nothing Then Return values

        For Each row In view.GetSelectedRows()
            If row < 0 Then Continue For

            Dim value = view.GetRowCellValue(row, fieldName)
            If value IsNot Nothing AndAlso Not IsDBNull(value) Then
                Dim text = value.ToString().Trim()
                If text <> "" AndAlso Not values.Contains(text) Then
                    values.Add(text)
                End If
            End If
        Next

        Return values
    End Function

    ''' <summary>
    ''' Returns an empty string when nothing is checked, and cekparameter reads that as no filter
    ''' for that lookup.
    ''' </summary>
    Private Function GetSelectedValueSummary(editor As SearchLookUpEdit, fieldName As String) As String
        Return String.Join(", ", GetSelectedFieldValues(editor, fieldName).ToArray())
    End Function

    ''' <summary>
    ''' Builds the short label shown in the closed editor. No values give "", one value gives "✓
    ''' name", and three values give "✓ 3 dipilih".
    ''' </summary>
    Private Function GetSelectedValueMarker(editor As SearchLookUpEdit, fieldName As String) As String
        Dim values = GetSelectedFieldValues(editor, fieldName)

        If values.Count = 0 Then Return ""
        If values.Count = 1 Then Return "✓ " + values(0)

        Return "✓ " + values.Count.ToString() + " dipilih"
    End Function

    ''' <summary>
    ''' Called in each isi* routine after the data source is bound and before PopulateViewColumns.
    ''' CheckBoxRowSelect makes the checked rows the selection that GetSelectedFieldValues reads,
    ''' and the cleared NullText leaves the editor blank until a marker is set.
    ''' </summary>
    Private Sub ConfigureLookupView(editor As SearchLookUpEdit)
        CType(editor.Properties, RepositoryItem).NullText = ""
        editor.Properties.PopupFilterMode = PopupFilterMode.StartsWith
        editor.Properties.TextEditStyle = TextEditStyles.Standard

        Dim view = CType(editor.Properties, RepositoryItemGridLookUpEditBase).View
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
    ''' Sizes the popup so every best-fitted visible column fits, plus a fixed 90, and keeps the
    ''' current popup height. Columns of 80 and 150 give 320: an editor 250 wide gets a 320-wide
    ''' popup, while an editor 400 wide keeps 400.
    ''' </summary>
    Private Sub ApplyLookupAutoWidth(editor As SearchLookUpEdit)
        Dim view = CType(editor.Properties, RepositoryItemGridLookUpEditBase).View
        If view Is Nothing Then Return

        view.BestFitColumns()

        Dim totalWidth As Integer = 0
        For Each column As DevExpress.XtraGrid.Columns.GridColumn In view.VisibleColumns
            totalWidth += column.Width
        Next

        totalWidth += 90
        Dim popupHeight = CType(editor.Properties, RepositoryItemPopupBase).PopupFormSize.Height

        CType(editor.Properties, RepositoryItemPopupBase).PopupFormSize = New Size(Math.Max(editor.Width, totalWidth), popupHeight)
    End Sub

    ''' <summary>
    ''' The marker becomes both the null text and the tooltip. Refresh repaints the editor so the
    ''' new text shows at once.
    ''' </summary>
    Private Sub RefreshLookupMarker(editor As SearchLookUpEdit, markerText As String)
        CType(editor.Properties, RepositoryItem).NullText = markerText
        editor.ToolTip = markerText
        editor.Refresh()
    End Sub

    ''' <summary>
    ''' Reads the grid views, so it must run only after the isi* routines have bound all four
    ''' lookups.
    ''' </summary>
    Private Sub RefreshAllLookupMarkers()
        RefreshLookupMarker(LOOKUPSUPPLIER, SelectedSupplierMarker())
        RefreshLookupMarker(LOOKUPBARANG, SelectedBarangMarker())
        RefreshLookupMarker(LOOKUPKATEGORI, SelectedKategoriMarker())
        RefreshLookupMarker(LOOKUPMERK, SelectedMerkMarker())
    End Sub

    ''' <summary>
    ''' Supplier filters use the name column, not kodesupplier, even though kodesupplier is the
    ''' lookup's ValueMember.
    ''' </summary>
    Public Function SelectedSupplierNames() As List(Of String)
        Return GetSelectedFieldValues(LOOKUPSUPPLIER, "namasupplier")
    End Function

    Public Function SelectedSupplierDisplay() As String
        Return GetSelectedValueSummary(LOOKUPSUPPLIER, "namasupplier")
    End Function

    Public Function SelectedSupplierMarker() As String
        Return GetSelectedValueMarker(LOOKUPSUPPLIER, "namasupplier")
    End Function

    ''' <summary>
    ''' Returns kodebarang values, while the Display and Marker functions below show namabarang for
    ''' the same checked rows.
    ''' </summary>
    Public Function SelectedBarangCodes() As List(Of String)
        Return GetSelectedFieldValues(LOOKUPBARANG, "kodebarang")
    End Function

    Public Function SelectedBarangDisplay() As String
        Return GetSelectedValueSummary(LOOKUPBARANG, "namabarang")
    End Function

    Public Function SelectedBarangMarker() As String
        Return GetSelectedValueMarker(LOOKUPBARANG, "namabarang")
    End Function

    ''' <summary>
    ''' Kategori and merk use one column for values, display and marker alike.
    ''' </summary>
    Public Function SelectedKategoriValues() As List(Of String)
        Return GetSelectedFieldValues(LOOKUPKATEGORI, "kategori")
    End Function

    Public Function SelectedKategoriDisplay() As String
        Return GetSelectedValueSummary(LOOKUPKATEGORI, "kategori")
    End Function

    Public Function SelectedKategoriMarker() As String
        Return GetSelectedValueMarker(LOOKUPKATEGORI, "kategori")
    End Function

    Public Function SelectedMerkValues() As List(Of String)
        Return GetSelectedFieldValues(LOOKUPMERK, "merk")
    End Function

    Public Function SelectedMerkDisplay() As String
        Return GetSelectedValueSummary(LOOKUPMERK, "merk")
    End Function

    Public Function SelectedMerkMarker() As String
        Return GetSelectedValueMarker(LOOKUPMERK, "merk")
    End Function

    ''' <summary>
    ''' Rebuilds every fragment on each call. A fragment is non-empty only when its checkbox is
    ''' checked, enabled and has at least one checked value. For example, merk checked with "X" and
    ''' "Y" plus supplier checked with nothing gives param " ;Merk = X, Y".
    ''' </summary>
    Sub cekparameter()
        'supplier/barang/kategori/merk
        If CHMERK.Checked = True AndAlso CHMERK.Enabled Then
            Dim merkText = SelectedMerkDisplay()
            If merkText <> "" Then
                merk = " ;Merk = " + merkText
            Else
                merk = ""
            End If
        Else
            merk = ""
        End If

        If CHKATEGORI.Checked = True AndAlso CHKATEGORI.Enabled Then
            Dim kategoriText = SelectedKategoriDisplay()
            If kategoriText <> "" Then
                kategori = " ;Kategori = " + kategoriText
            Else
                kategori = ""
            End If
        Else
            kategori = ""
        End If

        ' Only Checked is tested here; every navigation link shown enables CHSUPPLIER.
        If CHSUPPLIER.Checked = True Then
            Dim supplierText = SelectedSupplierDisplay()
            If supplierText <> "" Then
                supplier = " ;Supplier = " + supplierText
            Else
                supplier = ""
            End If
        Else
            supplier = ""
        End If

        If CHBARANG.Checked = True AndAlso CHBARANG.Enabled Then
            Dim barangText = SelectedBarangDisplay()
            If barangText <> "" Then
                barang = " ;Barang = " + barangText
            Else
                barang = ""
            End If
        Else
            barang = ""
        End If

        ' The fragment order is fixed as merk, kategori, supplier, barang, whatever order the user
        ' chose in.
        param = merk + kategori + supplier + barang

    End Sub


    ''' <summary>
    ''' Loads suppliers into a new table. On an error it shows the exception and returns before
    ''' binding, so the lookup keeps its previous data; the Finally still calls TutupDB and ignores
    ''' any error from it. Clearing DataSource before assigning dt forces a rebind. Column 0 (the
    ''' code) becomes ValueMember and column 1 (the name) DisplayMember, and PopulateViewColumns
    ''' then creates grid columns from the table.
    ''' </summary>
    Sub isisupplier()
        Dim dt As DataTable

        dt = New DataTable

        Try
            Call bukaDB()
            ds = New DataSet
            tabel = "Select kodesupplier, namasupplier from mssupplier order by kodesupplier"
            Using DA As New MySqlDataAdapter(tabel, sqlConnection)
                DA.Fill(dt)
            End Using
        Catch ex As Exception
            Call MsgBox(ex.ToString)
            Return
        Finally
            Try
                Call TutupDB()
            Catch
            End Try
        End Try

        With LOOKUPSUPPLIER
            .Properties.DataSource = Nothing
            .Properties.DataSource = dt
            .Properties.ValueMember = dt.Columns(0).ColumnName
            .Properties.DisplayMember = dt.Columns(1).ColumnName
            ConfigureLookupView(LOOKUPSUPPLIER)
            .Properties.PopulateViewColumns()
            .Properties.View.BestFitColumns()
        End With
    End Sub
    ''' <summary>
    ''' Same load-and-bind sequence as isisupplier, for msmerk (kodemerk, merk).
    ''' </summary>
    Sub isimerk()
        Dim dt As DataTable

        dt = New DataTable

        Try
            Call bukaDB()
            ds = New DataSet
            tabel = "Select kodemerk, merk from msmerk order by kodemerk"
            Using DA As New MySqlDataAdapter(tabel, sqlConnection)
                DA.Fill(dt)
            End Using
        Catch ex As Exception
            Call MsgBox(ex.ToString)
            Return
        Finally
            Try
                Call TutupDB()
            Catch
            End Try
        End Try

        With LOOKUPMERK
            .Properties.DataSource = Nothing
            .Properties.DataSource = dt
            .Properties.ValueMember = dt.Columns(0).ColumnName
            .Properties.DisplayMember = dt.Columns(1).ColumnName
            ConfigureLookupView(LOOKUPMERK)
            .Properties.PopulateViewColumns()
            .Properties.View.BestFitColumns()
        End With
    End Sub

    ''' <summary>
    ''' Same sequence for mskategori (kodekategori, kategori).
    ''' </summary>
    Sub isikategori()
        Dim dt As DataTable

        dt = New DataTable

        Try
            Call bukaDB()
            ds = New DataSet
            tabel = "Select kodekategori, kategori from mskategori order by kodekategori"
            Using DA As New MySqlDataAdapter(tabel, sqlConnection)
                DA.Fill(dt)
            End Using
        Catch ex As Exception
            Call MsgBox(ex.ToString)
            Return
        Finally
            Try
                Call TutupDB()
            Catch
            End Try
        End Try

        With LOOKUPKATEGORI
            .Properties.DataSource = Nothing
            .Properties.DataSource = dt
            .Properties.ValueMember = dt.Columns(0).ColumnName
            .Properties.DisplayMember = dt.Columns(1).ColumnName
            ConfigureLookupView(LOOKUPKATEGORI)
            .Properties.PopulateViewColumns()
            .Properties.View.BestFitColumns()
        End With
    End Sub

    ''' <summary>
    ''' Same sequence for msbarang (kodebarang, namabarang).
    ''' </summary>
    Sub isibarang()
        Dim dt As DataTable

        dt = New DataTable

        Try
            Call bukaDB()
            ds = New DataSet
            tabel = "Select kodebarang, namabarang from msbarang order by kodebarang"
            Using DA As New MySqlDataAdapter(tabel, sqlConnection)
                DA.Fill(dt)
            End Using
        Catch ex As Exception
            Call MsgBox(ex.ToString)
            Return
        Finally
            Try
                Call TutupDB()
            Catch
            End Try
        End Try

        With LOOKUPBARANG
            .Properties.DataSource = Nothing
            .Properties.DataSource = dt
            .Properties.ValueMember = dt.Columns(0).ColumnName
            .Properties.DisplayMember = dt.Columns(1).ColumnName
            ConfigureLookupView(LOOKUPBARANG)
            .Properties.PopulateViewColumns()
            .Properties.View.BestFitColumns()
        End With
    End Sub
    ''' <summary>
    ''' Unchecking only disables the lookup; its checked rows stay selected, so cekparameter tests
    ''' Checked on its own.
    ''' </summary>
    Private Sub CHBARANG_CheckedChanged(sender As Object, e As EventArgs) Handles CHBARANG.CheckedChanged
        If CHBARANG.Checked = True Then
            LOOKUPBARANG.Enabled = True
        Else
            LOOKUPBARANG.Enabled = False

        End If
    End Sub

    Private Sub CHKATEGORI_CheckedChanged(sender As Object, e As EventArgs) Handles CHKATEGORI.CheckedChanged
        If CHKATEGORI.Checked = True Then
            LOOKUPKATEGORI.Enabled = True
        Else
            LOOKUPKATEGORI.Enabled = False

        End If
    End Sub

    Private Sub CHMERK_CheckedChanged(sender As Object, e As EventArgs) Handles CHMERK.CheckedChanged
        If CHMERK.Checked = True Then
            LOOKUPMERK.Enabled = True
        Else
            LOOKUPMERK.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' ActiveInstance is set before any report opens so the report can reach this form's
    ''' selections. Validate commits the focused editor's value before cekparameter reads the
    ''' lookups. An unmatched laporan, including Nothing when no link was clicked, opens no report.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ActiveInstance = Me
        Validate()
        Call cekparameter()

        If laporan = "LAPORAN PEMBELIAN HEADER" Then
            ' Passes the default instance of each report form type; ShowFreshReport decides
            ' whether to reuse it or make a new one.
            ShowFreshReport(FCETAKHEADERPEMBELIAN)
        ElseIf laporan = "LAPORAN PEMBELIAN DETAIL" Then
            ShowFreshReport(FCETAKDETAILPEMBELIAN)
        ElseIf laporan = "LAPORAN PEMBELIAN PER BARANG" Then
            ShowFreshReport(FCETAKLAPORANPEMBELIANBARANG)
        ElseIf laporan = "LAPORAN PEMBELIAN PER SUPPLIER" Then
            ShowFreshReport(FCETAKLAPORANPEMBELIANPERSUPPLIER)
        ElseIf laporan = "LAPORAN RETUR PEMBELIAN" Then
            ShowFreshReport(FCETAKLAPORANRETURPEMBELIAN)
        ElseIf laporan = "LAPORAN RETUR PEMBELIAN DETAIL" Then
            ShowFreshReport(FCETAKLAPORANRETURPEMBELIANDETAIL)
        ElseIf laporan = "LAPORAN ANALISIS PERUBAHAN HARGA" Then
            ShowFreshReport(FCETAKANALISISPERUBAHANHARGA)
        End If
    End Sub

    ''' <summary>
    ''' Maps each report form type to the last form shown for it. It is shared, so it spans all
    ''' filter form instances.
    ''' </summary>
    Private Shared LastReports As New System.Collections.Generic.Dictionary(Of Type, Form)

    ''' <summary>
    ''' First call for a type: the form is not visible, so it is shown as is and recorded. Later
    ''' call: a different recorded instance is closed first. A visible target is closed, which
    ''' disposes it, and a new instance is created so the report loads again with the current
    ''' filters. The result becomes an MDI child of Form1, gets focus and replaces the recorded
    ''' entry.
    ''' </summary>
    Private Sub ShowFreshReport(ByVal frm As Form)
        If frm Is Nothing Then
            Return
        End If

        Dim frmType As Type = frm.GetType()
        Dim target As Form = frm
        Dim previous As Form = Nothing

        ' Errors while closing the older copy are ignored so the new report still opens.
        If LastReports.TryGetValue(frmType, previous) AndAlso previous IsNot frm AndAlso Not previous.IsDisposed Then
            Try
                previous.Close()
            Catch
            End Try
        End If

        Try
            If target.Visible Then
                target.Close()
            End If
        Catch
        End Try

        ' Activator.CreateInstance needs the form type to have a public parameterless constructor.
        If target.IsDisposed Then
            target = DirectCast(Activator.CreateInstance(frmType), Form)
        End If

        target.MdiParent = Form1
        target.Show()
        target.Focus()
        LastReports(frmType) = target
    End Sub

    ''' <summary>
    ''' Detail, header and return-header reports enable only the supplier checkbox. The other
    ''' checkboxes keep their Checked state, but cekparameter skips them because they are disabled.
    ''' </summary>
    Private Sub LAPORANPEMBELIANDETAIL_LinkClicked(sender As Object, e As NavBarLinkEventArgs) Handles LAPORANPEMBELIANDETAIL.LinkClicked
        laporan = "LAPORAN PEMBELIAN DETAIL"
        CHSUPPLIER.Enabled = True
        CHMERK.Enabled = False
        CHKATEGORI.Enabled = False
        CHBARANG.Enabled = False
        DRTANGGAL.Enabled = True
        SAMPAITANGGAL.Enabled = True
    End Sub

    ''' <summary>
    ''' Handles both the per-merk and per-kategori links, which open the same per-barang report with
    ''' all filters enabled.
    ''' </summary>
    Private Sub LAPORANPEMBELIANPERBARANG_LinkClicked(sender As Object, e As NavBarLinkEventArgs) Handles LAPORANPEMBELIANPERMERK.LinkClicked, LAPORANPEMBELIANPERKATEGORI.LinkClicked
        laporan = "LAPORAN PEMBELIAN PER BARANG"
        CHSUPPLIER.Enabled = True
        CHMERK.Enabled = True
        CHKATEGORI.Enabled = True
        CHBARANG.Enabled = True
        DRTANGGAL.Enabled = True
        SAMPAITANGGAL.Enabled = True
    End Sub

    ''' <summary>
    ''' Per-supplier report; all four filter checkboxes and both dates are enabled.
    ''' </summary>
    Private Sub LAPORANPEMBELIANPERSUPPLIER_LinkClicked(sender As Object, e As NavBarLinkEventArgs) Handles LAPORANPEMBELIANPERSUPPLIER.LinkClicked
        laporan = "LAPORAN PEMBELIAN PER SUPPLIER"
        CHSUPPLIER.Enabled = True
        CHMERK.Enabled = True
        CHKATEGORI.Enabled = True
        CHBARANG.Enabled = True
        DRTANGGAL.Enabled = True
        SAMPAITANGGAL.Enabled = True
    End Sub

    ''' <summary>
    ''' Closes only after the Yes answer; FormClosed then releases ActiveInstance.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        If MsgBox("Yakin Ingin Keluar Dari Filter Pembelian?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Same settings as the per-merk/per-kategori handler above, for the per-barang link itself.
    ''' </summary>
    Private Sub LAPORANPEMBELIANPERBARANG_LinkClicked_1(sender As Object, e As NavBarLinkEventArgs) Handles LAPORANPEMBELIANPERBARANG.LinkClicked
        laporan = "LAPORAN PEMBELIAN PER BARANG"
        CHSUPPLIER.Enabled = True
        CHMERK.Enabled = True
        CHKATEGORI.Enabled = True
        CHBARANG.Enabled = True
        DRTANGGAL.Enabled = True
        SAMPAITANGGAL.Enabled = True
    End Sub

    Private Sub NavBarControl1_Click(sender As Object, e As EventArgs) Handles NavBarControl1.Click

    End Sub

    ''' <summary>
    ''' The key "LAPORAN RETUR PEMBELIAN" is what Button1 matches for the return report; only the
    ''' supplier filter is enabled.
    ''' </summary>
    Private Sub LAPORANRETURPEMBELIANHEADER_LinkClicked(sender As Object, e As NavBarLinkEventArgs) Handles LAPORANRETURPEMBELIANHEADER.LinkClicked
        laporan = "LAPORAN RETUR PEMBELIAN"
        CHSUPPLIER.Enabled = True
        CHMERK.Enabled = False
        CHKATEGORI.Enabled = False
        CHBARANG.Enabled = False
        DRTANGGAL.Enabled = True
        SAMPAITANGGAL.Enabled = True
    End Sub

    ''' <summary>
    ''' Return detail report; all filters enabled.
    ''' </summary>
    Private Sub LAPORANRETURPEMBELIANDETAIL_LinkClicked(sender As Object, e As NavBarLinkEventArgs) Handles LAPORANRETURPEMBELIANDETAIL.LinkClicked
        laporan = "LAPORAN RETUR PEMBELIAN DETAIL"
        CHSUPPLIER.Enabled = True
        CHMERK.Enabled = True
        CHKATEGORI.Enabled = True
        CHBARANG.Enabled = True
        DRTANGGAL.Enabled = True
        SAMPAITANGGAL.Enabled = True
    End Sub

    ''' <summary>
    ''' Price-change analysis report; all filters enabled.
    ''' </summary>
    Private Sub NavBarItem1_LinkClicked(sender As Object, e As NavBarLinkEventArgs) Handles NavBarItem1.LinkClicked
        laporan = "LAPORAN ANALISIS PERUBAHAN HARGA"
        CHSUPPLIER.Enabled = True
        CHMERK.Enabled = True
        CHKATEGORI.Enabled = True
        CHBARANG.Enabled = True
        DRTANGGAL.Enabled = True
        SAMPAITANGGAL.Enabled = True

    End Sub

    ''' <summary>
    ''' Header report; only the supplier filter is enabled.
    ''' </summary>
    Private Sub LAPORANPEMBELIANHEADER_LinkClicked(sender As Object, e As NavBarLinkEventArgs) Handles LAPORANPEMBELIANHEADER.LinkClicked
        laporan = "LAPORAN PEMBELIAN HEADER"
        CHSUPPLIER.Enabled = True
        CHMERK.Enabled = False
        CHKATEGORI.Enabled = False
        CHBARANG.Enabled = False
        DRTANGGAL.Enabled = True
        SAMPAITANGGAL.Enabled = True
    End Sub

    ''' <summary>
    ''' The lookups are filled before RefreshAllLookupMarkers because the markers are read from
    ''' their grid views.
    ''' </summary>
    Private Sub FFILTERLAPORANPEMBELIAN_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ActiveInstance = Me
        isibarang()
        isimerk()
        isikategori()
        isisupplier()
        RefreshAllLookupMarkers()

        ' Sets the default range to the current month. firstDay is day 1; adding one month gives
        ' day 1 of the next month, and subtracting one day gives the last day, such as the 30th in
        ' a 30-day month or the 29th in a leap February.
        Dim currentDate As Date = Date.Now
        Dim firstDay As Date = New Date(currentDate.Year, currentDate.Month, 1)
        Dim lastDay As Date = firstDay.AddMonths(1).AddDays(-1)

        DRTANGGAL.Value = firstDay
        SAMPAITANGGAL.Value = lastDay
    End Sub

    ''' <summary>
    ''' Keeps ActiveInstance on whichever filter form was focused last.
    ''' </summary>
    Private Sub FFILTERLAPORANPEMBELIAN_Activated(sender As Object, e As EventArgs) Handles MyBase.Activated
        ActiveInstance = Me
    End Sub

    ''' <summary>
    ''' Releases the shared reference only if no other filter form has taken it since.
    ''' </summary>
    Private Sub FFILTERLAPORANPEMBELIAN_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        If ReferenceEquals(ActiveInstance, Me) Then
            ActiveInstance = Nothing
        End If
    End Sub

    Private Sub CHSUPPLIER_CheckedChanged(sender As Object, e As EventArgs) Handles CHSUPPLIER.CheckedChanged
        If CHSUPPLIER.Checked = True Then
            LOOKUPSUPPLIER.Enabled = True
        Else
            LOOKUPSUPPLIER.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Replaces the editor text with the marker so it shows the checked rows instead of the single
    ''' EditValue.
    ''' </summary>
    Private Sub LOOKUPSUPPLIER_CustomDisplayText(sender As Object, e As CustomDisplayTextEventArgs) Handles LOOKUPSUPPLIER.CustomDisplayText
        e.DisplayText = SelectedSupplierMarker()
    End Sub

    Private Sub LOOKUPBARANG_CustomDisplayText(sender As Object, e As CustomDisplayTextEventArgs) Handles LOOKUPBARANG.CustomDisplayText
        e.DisplayText = SelectedBarangMarker()
    End Sub

    Private Sub LOOKUPKATEGORI_CustomDisplayText(sender As Object, e As CustomDisplayTextEventArgs) Handles LOOKUPKATEGORI.CustomDisplayText
        e.DisplayText = SelectedKategoriMarker()
    End Sub

    Private Sub LOOKUPMERK_CustomDisplayText(sender As Object, e As CustomDisplayTextEventArgs) Handles LOOKUPMERK.CustomDisplayText
        e.DisplayText = SelectedMerkMarker()
    End Sub

    ''' <summary>
    ''' Updates the marker and tooltip on each check or uncheck, without waiting for the popup to
    ''' close.
    ''' </summary>
    Private Sub LOOKUPSUPPLIERVIEW_SelectionChanged(sender As Object, e As DevExpress.Data.SelectionChangedEventArgs) Handles LOOKUPSUPPLIERVIEW.SelectionChanged
        RefreshLookupMarker(LOOKUPSUPPLIER, SelectedSupplierMarker())
    End Sub

    Private Sub LOOKUPBARANGVIEW_SelectionChanged(sender As Object, e As DevExpress.Data.SelectionChangedEventArgs) Handles LOOKUPBARANGVIEW.SelectionChanged
        RefreshLookupMarker(LOOKUPBARANG, SelectedBarangMarker())
    End Sub

    Private Sub LOOKUPKATEGORIVIEW_SelectionChanged(sender As Object, e As DevExpress.Data.SelectionChangedEventArgs) Handles LOOKUPKATEGORIVIEW.SelectionChanged
        RefreshLookupMarker(LOOKUPKATEGORI, SelectedKategoriMarker())
    End Sub

    Private Sub LOOKUPMERKVIEW_SelectionChanged(sender As Object, e As DevExpress.Data.SelectionChangedEventArgs) Handles LOOKUPMERKVIEW.SelectionChanged
        RefreshLookupMarker(LOOKUPMERK, SelectedMerkMarker())
    End Sub

    ''' <summary>
    ''' The width is recomputed on each opening because the bound rows and best-fit widths may have
    ''' changed since the last one.
    ''' </summary>
    Private Sub LOOKUPSUPPLIER_Popup(sender As Object, e As EventArgs) Handles LOOKUPSUPPLIER.Popup
        ApplyLookupAutoWidth(LOOKUPSUPPLIER)
    End Sub

    Private Sub LOOKUPBARANG_Popup(sender As Object, e As EventArgs) Handles LOOKUPBARANG.Popup
        ApplyLookupAutoWidth(LOOKUPBARANG)
    End Sub

    Private Sub LOOKUPKATEGORI_Popup(sender As Object, e As EventArgs) Handles LOOKUPKATEGORI.Popup
        ApplyLookupAutoWidth(LOOKUPKATEGORI)
    End Sub

    Private Sub LOOKUPMERK_Popup(sender As Object, e As EventArgs) Handles LOOKUPMERK.Popup
        ApplyLookupAutoWidth(LOOKUPMERK)
    End Sub

End Class
