' Builds a sales-report filter screen and opens the chosen report form. Clicking a navigation link
' stores a report key in laporan and enables or disables the filter checkboxes that report uses.
' On load, six lookup editors are filled from master tables and set up for checkbox multi-select.
' Each selection change rewrites the marker text shown in its editor. The print button rebuilds
' the caption fields through cekparameter and passes the form matching laporan to ShowFreshReport.
' ShowFreshReport keeps at most one open instance per report type. Other code can read the current
' filter form through ActiveInstance, the selection accessors and the *NEW lookup properties.
Imports System.ComponentModel
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraGrid.Views.Grid

Public Class FFILTERLAPORANPENJUALAN
    ''' <summary>
    ''' Set on Load, on Activated and on each print click. FormClosed clears it only while it still
    ''' points to the closing instance, so closing an older filter form does not erase a newer one.
    ''' </summary>
    Public Shared ActiveInstance As FFILTERLAPORANPENJUALAN
    ''' <summary>
    ''' Report key matched by exact string in Button1_Click. It is Nothing until a link is clicked,
    ''' and in that case no branch matches and the print button opens nothing.
    ''' </summary>
    Public laporan As String
    ''' <summary>
    ''' This field and the next five hold caption fragments that cekparameter rebuilds on each
    ''' print. Each is either empty or " ;Label = values".
    ''' </summary>
    Public merk As String
    Public kategori As String
    Public pelanggan As String
    Public barang As String
    Public salesman As String
    Public kodelokasi As String
    ''' <summary>
    ''' Caption built by joining the fragments in a fixed order: merk, kategori, pelanggan, barang,
    ''' salesman, then kodelokasi. Example: two brands A and B plus customer X give " ;Merk = A, B
    ''' ;Pelanggan = X".
    ''' </summary>
    Public param As String

    ''' <summary>
    ''' Enables customer, status and both dates. chgudang is not touched here, so it keeps whatever
    ''' enabled state the previously clicked link left.
    ''' </summary>
    Private Sub LAPORANPENJUALANHEADER_LinkClicked(sender As Object, e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles LAPORANPENJUALANHEADER.LinkClicked
        laporan = "LAPORAN PENJUALAN HEADER"
        CHPELANGGAN.Enabled = True
        CHSALESMAN.Enabled = False
        CHMERK.Enabled = False
        CHKATEGORI.Enabled = False
        CHSTATUS.Enabled = True
        CHBARANG.Enabled = False
        DRTANGGAL.Enabled = True
        SAMPAITANGGAL.Enabled = True

    End Sub

    ''' <summary>
    ''' Collects one column's values from the rows ticked in the editor's popup grid, in
    ''' GetSelectedRows order. Negative row handles are skipped, and so are null, DBNull and values
    ''' that are blank after trimming. Duplicates are dropped using ordinal string equality.
    ''' Example: ticked rows holding " A", "A" and "" yield a single "A".
    ''' </summary>
    Private Function GetSelectedFieldValues(editor As DevExpress.XtraEditors.SearchLookUpEdit, fieldName As String) As List(Of String)
        Dim result As New List(Of String)()
        Dim gridView As GridView = CType(editor.Properties.View, GridView)

        ' CType yields Nothing when the editor has no view, and an empty list is returned then.
        ' Callers treat this the same as having nothing selected.
        If gridView Is Nothing Then
            Return result
        End If

        For Each rowHandle As Integer In gridView.GetSelectedRows()
            If rowHandle >= 0 Then
                Dim value = gridView.GetRowCellValue(rowHandle, fieldName)
                If value IsNot Nothing AndAlso Not IsDBNull(value) Then
                    Dim item As String = value.ToString().Trim()
                    If item <> "" AndAlso Not result.Contains(item) Then
                        result.Add(item)
                    End If
                End If
            End If
        Next

        Return result
    End Function

    ''' <summary>
    ''' Returns an empty string when nothing is selected. cekparameter relies on that to leave the
    ''' fragment out entirely.
    ''' </summary>
    Private Function GetSelectedValueSummary(editor As DevExpress.XtraEditors.SearchLookUpEdit, fieldName As String) As String
        Dim selectedValues = GetSelectedFieldValues(editor, fieldName)
        Return String.Join(", ", selectedValues.ToArray())
    End Function

    ''' <summary>
    ''' Turns the selection into short editor text: none gives "", one gives "✓ name", and more give
    ''' a count. Example: three distinct picks give "✓ 3 dipilih". The count is of distinct
    ''' non-blank values, so two ticked rows with the same name count as one.
    ''' </summary>
    Private Function GetSelectedValueMarker(editor As DevExpress.XtraEditors.SearchLookUpEdit, fieldName As String) As String
        Dim selectedValues = GetSelectedFieldValues(editor, fieldName)

        If selectedValues.Count = 0 Then
            Return ""
        ElseIf selectedValues.Count = 1 Then
            Return "✓ " & selectedValues(0)
        End If

        Return "✓ " & selectedValues.Count.ToString() & " dipilih"
    End Function

    ''' <summary>
    ''' Editor-level settings are applied even when no grid view exists. NullText is reset here but
    ''' later replaced by RefreshLookupMarker. Checkbox row selection is what makes GetSelectedRows
    ''' return the user's ticks. The isi* loaders call this before PopulateViewColumns.
    ''' </summary>
    Private Sub ConfigureLookupView(editor As DevExpress.XtraEditors.SearchLookUpEdit)
        editor.Properties.NullText = ""
        editor.Properties.PopupFilterMode = PopupFilterMode.StartsWith
        editor.Properties.TextEditStyle = TextEditStyles.Standard

        Dim gridView As GridView = CType(editor.Properties.View, GridView)
        If gridView Is Nothing Then
            Return
        End If

        gridView.OptionsSelection.MultiSelect = True
        gridView.OptionsSelection.MultiSelectMode = GridMultiSelectMode.CheckBoxRowSelect
        gridView.OptionsSelection.EnableAppearanceFocusedCell = False
        gridView.FocusRectStyle = DrawFocusRectStyle.RowFocus
        gridView.OptionsView.ColumnAutoWidth = False
        gridView.OptionsView.ShowAutoFilterRow = True
        gridView.OptionsView.ShowGroupPanel = False
    End Sub

    ''' <summary>
    ''' Runs on every popup opening, so the width follows the current data. Columns are best-fitted,
    ''' their visible widths are summed, and 90 pixels are added. The result is never narrower than
    ''' the editor. Example: columns of 120 and 200 give 410, so a 300-wide editor gets a 410 popup
    ''' and a 500-wide editor stays at 500. The popup height is kept.
    ''' </summary>
    Private Sub ApplyLookupAutoWidth(editor As DevExpress.XtraEditors.SearchLookUpEdit)
        Dim gridView As GridView = CType(editor.Properties.View, GridView)
        If gridView Is Nothing Then Return

        gridView.BestFitColumns()
        Dim totalVisibleWidth As Integer = 0
        For Each col As DevExpress.XtraGrid.Columns.GridColumn In gridView.VisibleColumns
            totalVisibleWidth += col.Width
        Next

        totalVisibleWidth += 90
        editor.Properties.PopupFormSize = New System.Drawing.Size(
            Math.Max(editor.Width, totalVisibleWidth),
            editor.Properties.PopupFormSize.Height)
    End Sub

    ''' <summary>
    ''' The marker is shown as NullText, which appears while the editor holds no edit value, and is
    ''' also used as the tooltip. Refresh repaints the editor so the change shows at once.
    ''' </summary>
    Private Sub RefreshLookupMarker(editor As DevExpress.XtraEditors.SearchLookUpEdit, markerText As String)
        editor.Properties.NullText = markerText
        editor.ToolTip = markerText
        editor.Refresh()
    End Sub

    ''' <summary>
    ''' Called once after all six lookups are loaded, so each editor starts with a marker matching
    ''' its current selection.
    ''' </summary>
    Private Sub RefreshAllLookupMarkers()
        RefreshLookupMarker(LOOKUPPELANGGAN, SelectedPelangganMarker())
        RefreshLookupMarker(LOOKUPBARANG, SelectedBarangMarker())
        RefreshLookupMarker(LOOKUPKATEGORI, SelectedKategoriMarker())
        RefreshLookupMarker(LOOKUPMERK, SelectedMerkMarker())
        RefreshLookupMarker(LOOKUPSALESMAN, SelectedSalesmanMarker())
        RefreshLookupMarker(lookupgudang, SelectedGudangMarker())
    End Sub


    ''' <summary>
    ''' This property and the five below return the designer's editor instances themselves, so
    ''' outside code can read or change their selection directly.
    ''' </summary>
    Public ReadOnly Property LOOKUPPELANGGANNEW As DevExpress.XtraEditors.SearchLookUpEdit
        Get
            Return LOOKUPPELANGGAN
        End Get
    End Property


    Public ReadOnly Property LOOKUPBARANGNEW As DevExpress.XtraEditors.SearchLookUpEdit
        Get
            Return LOOKUPBARANG
        End Get
    End Property


    Public ReadOnly Property LOOKUPKATEGORINEW As DevExpress.XtraEditors.SearchLookUpEdit
        Get
            Return LOOKUPKATEGORI
        End Get
    End Property


    Public ReadOnly Property LOOKUPMERKNEW As DevExpress.XtraEditors.SearchLookUpEdit
        Get
            Return LOOKUPMERK
        End Get
    End Property

    Public ReadOnly Property LOOKUPSALESMANNEW As DevExpress.XtraEditors.SearchLookUpEdit
        Get
            Return LOOKUPSALESMAN
        End Get
    End Property


    Public ReadOnly Property LOOKUPGUDANGNEW As DevExpress.XtraEditors.SearchLookUpEdit
        Get
            Return lookupgudang
        End Get
    End Property


    ''' <summary>
    ''' The Selected* lists read the grid selection without looking at the matching checkbox or its
    ''' enabled state, so callers must check those themselves. Disabling a lookup does not clear its
    ''' ticks.
    ''' </summary>
    Public Function SelectedMerkValues() As List(Of String)
        Return GetSelectedFieldValues(LOOKUPMERK, "merk")
    End Function

    Public Function SelectedKategoriValues() As List(Of String)
        Return GetSelectedFieldValues(LOOKUPKATEGORI, "kategori")
    End Function

    Public Function SelectedBarangCodes() As List(Of String)
        Return GetSelectedFieldValues(LOOKUPBARANG, "kodebarang")
    End Function

    Public Function SelectedPelangganCodes() As List(Of String)
        Return GetSelectedFieldValues(LOOKUPPELANGGAN, "kodepelanggan")
    End Function

    ''' <summary>
    ''' The customer lookup exposes both codes and names. The name list matches the text that
    ''' cekparameter puts into the caption.
    ''' </summary>
    Public Function SelectedPelangganNames() As List(Of String)
        Return GetSelectedFieldValues(LOOKUPPELANGGAN, "namapelanggan")
    End Function

    Public Function SelectedSalesmanCodes() As List(Of String)
        Return GetSelectedFieldValues(LOOKUPSALESMAN, "kodesales")
    End Function

    Public Function SelectedGudangCodes() As List(Of String)
        Return GetSelectedFieldValues(lookupgudang, "kodelokasi")
    End Function


    ''' <summary>
    ''' Markers use the name columns: namabarang, namapelanggan, namasales and lokasi. The code
    ''' accessors above use the kode* columns.
    ''' </summary>
    Public Function SelectedMerkMarker() As String
        Return GetSelectedValueMarker(LOOKUPMERK, "merk")
    End Function

    Public Function SelectedKategoriMarker() As String
        Return GetSelectedValueMarker(LOOKUPKATEGORI, "kategori")
    End Function

    Public Function SelectedBarangMarker() As String
        Return GetSelectedValueMarker(LOOKUPBARANG, "namabarang")
    End Function

    Public Function SelectedPelangganMarker() As String
        Return GetSelectedValueMarker(LOOKUPPELANGGAN, "namapelanggan")
    End Function

    Public Function SelectedSalesmanMarker() As String
        Return GetSelectedValueMarker(LOOKUPSALESMAN, "namasales")
    End Function

    Public Function SelectedGudangMarker() As String
        Return GetSelectedValueMarker(lookupgudang, "lokasi")
    End Function

    ''' <summary>
    ''' Rebuilds the filter caption from display names, not codes. A box that a report link has
    ''' disabled contributes nothing, even when it stays checked.
    ''' </summary>
    Sub cekparameter()
        If CHMERK.Checked = True AndAlso CHMERK.Enabled Then
            Dim selectedMerk As String = GetSelectedValueSummary(LOOKUPMERK, "merk")
            merk = If(selectedMerk <> "", " ;Merk = " & selectedMerk, "")
        Else
            merk = ""
        End If

        If CHKATEGORI.Checked = True AndAlso CHKATEGORI.Enabled Then
            Dim selectedKategori As String = GetSelectedValueSummary(LOOKUPKATEGORI, "kategori")
            kategori = If(selectedKategori <> "", " ;Kategori = " & selectedKategori, "")
        Else
            kategori = ""
        End If


        If CHBARANG.Checked = True AndAlso CHBARANG.Enabled Then
            Dim selectedBarang As String = GetSelectedValueSummary(LOOKUPBARANG, "namabarang")
            barang = If(selectedBarang <> "", " ;Barang = " & selectedBarang, "")
        Else
            barang = ""
        End If


        If CHPELANGGAN.Checked = True AndAlso CHPELANGGAN.Enabled Then
            Dim selectedPelanggan As String = GetSelectedValueSummary(LOOKUPPELANGGAN, "namapelanggan")
            pelanggan = If(selectedPelanggan <> "", " ;Pelanggan = " & selectedPelanggan, "")
        Else
            pelanggan = ""
        End If

        If CHSALESMAN.Checked = True AndAlso CHSALESMAN.Enabled Then
            Dim selectedSalesman As String = GetSelectedValueSummary(LOOKUPSALESMAN, "namasales")
            salesman = If(selectedSalesman <> "", " ;Salesman = " & selectedSalesman, "")
        Else
            salesman = ""
        End If

        ' The warehouse fragment is built from lokasi names but stored in the field called
        ' kodelokasi.
        If chgudang.Checked = True AndAlso chgudang.Enabled Then
            Dim selectedGudang As String = GetSelectedValueSummary(lookupgudang, "lokasi")
            kodelokasi = If(selectedGudang <> "", " ;Gudang = " & selectedGudang, "")
        Else
            kodelokasi = ""
        End If

        ' The joining order differs from the order evaluated above: pelanggan comes before barang
        ' here. Reordering these terms changes the caption text.
        param = merk & kategori & pelanggan & barang & salesman & kodelokasi

    End Sub

    ''' <summary>
    ''' Each isi* loader follows the same pattern. It opens the shared connection with bukaDB, fills
    ''' a local table from the SQL in tabel, and closes in Finally. The close sits inside its own
    ''' empty Try, so a close failure neither hides the original error nor reaches the caller. The
    ''' editor is bound only when the fill succeeded.
    ''' </summary>
    Sub isimerk()
        Dim dt3 As New DataTable
        ' dt3 is created before the Try so the binding step below can use it.
        Try
            bukaDB()
            ds = New DataSet
            ' Rows are ordered by code, which is the order they appear in the popup.
            tabel = "Select kodemerk, merk from msmerk order by kodemerk"
            Using da As New MySql.Data.MySqlClient.MySqlDataAdapter(tabel, sqlConnection)
                da.Fill(dt3)
            End Using
        Catch ex As Exception
            ' The full exception text is shown to the user and loading stops before the binding
            ' step.
            MsgBox(ex.ToString)
            Exit Sub
        Finally
            Try
                TutupDB()
            Catch
            End Try
        End Try

        ' Assigning Nothing first detaches the previous table, so calling the loader again rebinds
        ' to the new one.
        With LOOKUPMERK
            .Properties.DataSource = Nothing
            .Properties.DataSource = dt3
            ' Binding depends on the SELECT column order: column 0 becomes the value member and
            ' column 1 the display member. Swapping the columns in the query swaps the two roles.
            .Properties.ValueMember = dt3.Columns(0).ColumnName
            .Properties.DisplayMember = dt3.Columns(1).ColumnName
            ConfigureLookupView(LOOKUPMERK)
            .Properties.PopulateViewColumns()
            .Properties.View.BestFitColumns()
        End With
    End Sub

    ''' <summary>
    ''' Same load-and-bind pattern as isimerk, for categories ordered by code.
    ''' </summary>
    Sub isikategori()
        Dim dt5 As New DataTable
        Try
            bukaDB()
            ds = New DataSet
            tabel = "Select kodekategori, kategori from mskategori order by kodekategori"
            Using da As New MySql.Data.MySqlClient.MySqlDataAdapter(tabel, sqlConnection)
                da.Fill(dt5)
            End Using
        Catch ex As Exception
            MsgBox(ex.ToString)
            Exit Sub
        Finally
            Try
                TutupDB()
            Catch
            End Try
        End Try

        With LOOKUPKATEGORI
            .Properties.DataSource = Nothing
            .Properties.DataSource = dt5
            .Properties.ValueMember = dt5.Columns(0).ColumnName
            .Properties.DisplayMember = dt5.Columns(1).ColumnName
            ConfigureLookupView(LOOKUPKATEGORI)
            .Properties.PopulateViewColumns()
            .Properties.View.BestFitColumns()
        End With
    End Sub

    ''' <summary>
    ''' Each checkbox handler only enables or disables its lookup. Any ticks stay in place while the
    ''' lookup is disabled.
    ''' </summary>
    Private Sub CHPELANGGAN_CheckedChanged(sender As Object, e As EventArgs) Handles CHPELANGGAN.CheckedChanged
        If CHPELANGGAN.Checked = True Then
            LOOKUPPELANGGAN.Enabled = True

        Else
            LOOKUPPELANGGAN.Enabled = False

        End If
    End Sub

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

    Private Sub CHSALESMAN_CheckedChanged(sender As Object, e As EventArgs) Handles CHSALESMAN.CheckedChanged
        If CHSALESMAN.Checked = True Then
            LOOKUPSALESMAN.Enabled = True

        Else
            LOOKUPSALESMAN.Enabled = False

        End If
    End Sub

    ''' <summary>
    ''' Shared by every filter instance and keyed by the report form's type. It holds the last shown
    ''' instance of each report, so an earlier one can be closed before a new one is shown.
    ''' </summary>
    Private Shared LastReports As New System.Collections.Generic.Dictionary(Of Type, Form)

    ''' <summary>
    ''' Closes an earlier copy of the same report type and closes the given form if it is visible.
    ''' The form is then recreated if closing disposed it. The result is shown as an MDI child of
    ''' Form1 unless setMdiParent is False. Example: if the report is already open, it is closed and
    ''' disposed, a new instance is built, and that instance is shown.
    ''' </summary>
    Private Sub ShowFreshReport(frm As Form, Optional setMdiParent As Boolean = True)
        If frm Is Nothing Then Exit Sub

        Dim t As Type = frm.GetType()
        Dim target As Form = frm
        Dim previous As Form = Nothing

        ' The IsNot check keeps the form about to be shown from being closed through this path.
        ' The Close errors are ignored.
        If LastReports.TryGetValue(t, previous) AndAlso previous IsNot frm AndAlso Not previous.IsDisposed Then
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

        ' A form shown modelessly is disposed when closed, so a fresh object is built from its
        ' type. This needs a public parameterless constructor.
        If target.IsDisposed Then
            target = CType(Activator.CreateInstance(t), Form)
        End If

        If setMdiParent Then
            target.MdiParent = My.Forms.Form1
        End If

        target.Show()
        target.Focus()
        ' Records the instance actually shown, which may be the newly created one rather than frm.
        LastReports(t) = target
    End Sub

    ''' <summary>
    ''' The order matters. ActiveInstance is set, Validate commits any pending editor input, and
    ''' cekparameter rebuilds the caption fields. All of this happens before a report form is shown.
    ''' The first matching key opens its form and exits.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ActiveInstance = Me
        Me.Validate()
        cekparameter()
        If laporan = "LAPORAN PENJUALAN HEADER" Then
            ShowFreshReport(My.Forms.FCETAKHEADERPENJUALAN)
            Exit Sub
        End If
        If laporan = "LAPORAN PENJUALAN DETAIL" Then
            ShowFreshReport(My.Forms.FCETAKDETAILPENJUALAN)
            Exit Sub
        End If
        If laporan = "LAPORAN OMSET SALES" Then
            ShowFreshReport(My.Forms.FCETAKOMSETSALES)
            Exit Sub
        End If

        If laporan = "LAPORAN LABA RUGI PER ITEM" Then
            ShowFreshReport(My.Forms.FCETALLABARUGIPERITEMvb)
            Exit Sub
        End If

        If laporan = "LAPORAN PENJUALAN PER BARANG" Then
            ShowFreshReport(My.Forms.CETAKPENJUALANBARANG)
            Exit Sub
        End If

        If laporan = "LAPORAN RETUR PENJUALAN HEADER" Then
            ShowFreshReport(My.Forms.FCETAKRETURPENJUALANHEADER)
            Exit Sub
        End If

        If laporan = "LAPORAN RETUR PENJUALAN DETAIL" Then
            ShowFreshReport(My.Forms.FCETAKRETURPENJUALANDETAIL)
            Exit Sub
        End If

        If laporan = "LAPORAN OMSET PELANGGAN" Then
            ShowFreshReport(My.Forms.FOMSETPELANGGAN)
            Exit Sub
        End If

        If laporan = "LAPORAN OMSET PELANGGAN PER BULAN" Then
            ShowFreshReport(My.Forms.FOMSETPELANGGANPERBULAN)
            Exit Sub
        End If

        If laporan = "LAPORAN LABA RUGI HARIAN" Then
            ShowFreshReport(My.Forms.FCETAKLAPORANLABARUGIHARIAN)
            Exit Sub
        End If

        ' This key opens the same report form as "LAPORAN OMSET SALES".
        If laporan = "LAPORAN OMSET SALESMAN PER BULAN" Then
            ShowFreshReport(My.Forms.FCETAKOMSETSALES)
            Exit Sub
        End If

        If laporan = "LAPORAN INSENTIF PELUNASAN" Then
            ShowFreshReport(My.Forms.FCETAKLAPORANPELUNASAN)
            Exit Sub

        End If

        If laporan = "LAPORAN OMSET PER PELANGGAN PER KATEGORI" Then
            ShowFreshReport(My.Forms.FCETAKLAPORANPENJUALANPROGRAMKATEGORI)
            Exit Sub
        End If

        If laporan = "LAPORAN OMSET KATEGORI" Then
            ShowFreshReport(My.Forms.FCETAKLAPORANOMSETKATEGORI)
            Exit Sub
        End If

        ' The last branch has no Exit Sub because nothing follows it.
        If laporan = "LAPORAN LABA RUGI DETAIL" Then
            ShowFreshReport(My.Forms.FCETAKLAPORANLABARUGIDETAIL)
        End If
    End Sub

    ''' <summary>
    ''' The detail report enables the warehouse filter but disables status, unlike the header
    ''' report.
    ''' </summary>
    Private Sub LAPORANPENUALANDETAIL_LinkClicked(sender As Object, e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles LAPORANPENUALANDETAIL.LinkClicked
        laporan = "LAPORAN PENJUALAN DETAIL"
        CHPELANGGAN.Enabled = True
        CHSALESMAN.Enabled = False
        CHMERK.Enabled = False
        CHKATEGORI.Enabled = False
        CHBARANG.Enabled = False
        chgudang.Enabled = True
        CHSTATUS.Enabled = False
        DRTANGGAL.Enabled = True
        SAMPAITANGGAL.Enabled = True
    End Sub

    ''' <summary>
    ''' Only the date range applies to this report. Every checkbox, including chgudang, is disabled.
    ''' </summary>
    Private Sub LAPORANPENJUALANPERSALES_LinkClicked(sender As Object, e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles LAPORANPENJUALANPERSALES.LinkClicked
        laporan = "LAPORAN OMSET SALES"
        CHPELANGGAN.Enabled = False
        CHSALESMAN.Enabled = False
        CHMERK.Enabled = False
        CHKATEGORI.Enabled = False
        chgudang.Enabled = False
        CHBARANG.Enabled = False
        CHSTATUS.Enabled = False
        DRTANGGAL.Enabled = True
        SAMPAITANGGAL.Enabled = True
    End Sub

    ''' <summary>
    ''' Only brand and category apply, together with the dates.
    ''' </summary>
    Private Sub LAPORANLABARUGIPERITEM_LinkClicked(sender As Object, e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles LAPORANLABARUGIPERITEM.LinkClicked
        laporan = "LAPORAN LABA RUGI PER ITEM"
        CHPELANGGAN.Enabled = False
        CHSALESMAN.Enabled = False
        CHMERK.Enabled = True
        CHKATEGORI.Enabled = True
        chgudang.Enabled = False
        CHBARANG.Enabled = False

        CHSTATUS.Enabled = False
        DRTANGGAL.Enabled = True
        SAMPAITANGGAL.Enabled = True
    End Sub

    ''' <summary>
    ''' The status checkbox gates ComboBox1 the same way the other checkboxes gate their lookups.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CHSTATUS.CheckedChanged
        If CHSTATUS.Checked = True Then
            ComboBox1.Enabled = True

        Else
            ComboBox1.Enabled = False

        End If
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' The form closes only on a Yes answer. FormClosed then clears ActiveInstance if it points
        ' here.
        If MsgBox("Yakin Ingin Keluar Dari Filter Penjualan?", MsgBoxStyle.YesNo) = vbYes Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Every filter except item and status is enabled for this report.
    ''' </summary>
    Private Sub LAPORANPENJUALANPERBARANG_LinkClicked(sender As Object, e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles LAPORANPENJUALANPERBARANG.LinkClicked
        laporan = "LAPORAN PENJUALAN PER BARANG"
        CHPELANGGAN.Enabled = True
        CHSALESMAN.Enabled = True
        CHMERK.Enabled = True
        CHKATEGORI.Enabled = True
        CHBARANG.Enabled = False
        CHSTATUS.Enabled = False
        chgudang.Enabled = True
        DRTANGGAL.Enabled = True
        SAMPAITANGGAL.Enabled = True
    End Sub


    ''' <summary>
    ''' Customer and salesman filters apply. Warehouse is explicitly disabled.
    ''' </summary>
    Private Sub LAPORANRETURPENJUALANHEADER_LinkClicked(sender As Object, e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles LAPORANRETURPENJUALANHEADER.LinkClicked
        laporan = "LAPORAN RETUR PENJUALAN HEADER"
        CHPELANGGAN.Enabled = True
        CHSALESMAN.Enabled = True
        CHMERK.Enabled = False
        CHKATEGORI.Enabled = False
        CHBARANG.Enabled = False
        chgudang.Enabled = False
        CHSTATUS.Enabled = False
        DRTANGGAL.Enabled = True
        SAMPAITANGGAL.Enabled = True
    End Sub

    ''' <summary>
    ''' Brand and category are enabled here, unlike the return header report.
    ''' </summary>
    Private Sub LAPORANRETURPENJUALANDETAIL_LinkClicked(sender As Object, e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles LAPORANRETURPENJUALANDETAIL.LinkClicked
        laporan = "LAPORAN RETUR PENJUALAN DETAIL"
        CHPELANGGAN.Enabled = True
        CHSALESMAN.Enabled = True
        CHMERK.Enabled = True
        CHKATEGORI.Enabled = True
        CHBARANG.Enabled = False
        chgudang.Enabled = False
        CHSTATUS.Enabled = False
        DRTANGGAL.Enabled = True
        SAMPAITANGGAL.Enabled = True
    End Sub

    ''' <summary>
    ''' Same load-and-bind pattern for items ordered by code. The value member is kodebarang and the
    ''' display member namabarang.
    ''' </summary>
    Sub isibarang()
        Dim dt As New DataTable
        Try
            bukaDB()
            ds = New DataSet
            tabel = "Select kodebarang, namabarang from msbarang order by kodebarang"
            Using da As New MySql.Data.MySqlClient.MySqlDataAdapter(tabel, sqlConnection)
                da.Fill(dt)
            End Using
        Catch ex As Exception
            MsgBox(ex.ToString)
            Exit Sub
        Finally
            Try
                TutupDB()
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
    ''' This link and the next three, like the header link, leave chgudang in its previous state.
    ''' </summary>
    Private Sub NavBarItem1_LinkClicked(sender As Object, e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles NavBarItem1.LinkClicked
        laporan = "LAPORAN OMSET PELANGGAN"
        CHPELANGGAN.Enabled = False
        CHSALESMAN.Enabled = False
        CHMERK.Enabled = False
        CHKATEGORI.Enabled = False
        CHBARANG.Enabled = False
        CHSTATUS.Enabled = True
        DRTANGGAL.Enabled = True
        SAMPAITANGGAL.Enabled = True
    End Sub

    Private Sub NavBarItem2_LinkClicked(sender As Object, e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles NavBarItem2.LinkClicked
        laporan = "LAPORAN OMSET PELANGGAN PER BULAN"
        CHPELANGGAN.Enabled = False
        CHSALESMAN.Enabled = False
        CHMERK.Enabled = False
        CHKATEGORI.Enabled = False
        CHBARANG.Enabled = False
        CHSTATUS.Enabled = True
        DRTANGGAL.Enabled = True
        SAMPAITANGGAL.Enabled = True
    End Sub

    ''' <summary>
    ''' Only the dates apply. chgudang is explicitly disabled.
    ''' </summary>
    Private Sub NVLABARUGIHARIAN_LinkClicked(sender As Object, e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles NVLABARUGIHARIAN.LinkClicked
        laporan = "LAPORAN LABA RUGI HARIAN"
        CHPELANGGAN.Enabled = False
        CHSALESMAN.Enabled = False
        CHMERK.Enabled = False
        CHKATEGORI.Enabled = False
        chgudang.Enabled = False
        CHBARANG.Enabled = False
        CHSTATUS.Enabled = False
        DRTANGGAL.Enabled = True
        SAMPAITANGGAL.Enabled = True
    End Sub

    Private Sub NavBarItem3_LinkClicked(sender As Object, e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles NavBarItem3.LinkClicked
        laporan = "LAPORAN OMSET SALESMAN PER BULAN"
        CHPELANGGAN.Enabled = False
        CHSALESMAN.Enabled = False
        CHMERK.Enabled = False
        CHKATEGORI.Enabled = False
        CHBARANG.Enabled = False
        CHSTATUS.Enabled = True
        DRTANGGAL.Enabled = True
        SAMPAITANGGAL.Enabled = True
    End Sub

    Private Sub NavBarItem4_LinkClicked(sender As Object, e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles NavBarItem4.LinkClicked
        laporan = "LAPORAN INSENTIF PELUNASAN"
        CHPELANGGAN.Enabled = True
        CHSALESMAN.Enabled = True
        CHMERK.Enabled = False
        CHKATEGORI.Enabled = False
        CHBARANG.Enabled = False
        CHSTATUS.Enabled = False
        DRTANGGAL.Enabled = True
        SAMPAITANGGAL.Enabled = True
    End Sub

    Private Sub NavBarItem5_LinkClicked(sender As Object, e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles NavBarItem5.LinkClicked
        laporan = "LAPORAN OMSET PER PELANGGAN PER KATEGORI"
        CHPELANGGAN.Enabled = True
        CHSALESMAN.Enabled = False
        CHMERK.Enabled = False
        CHKATEGORI.Enabled = True
        CHBARANG.Enabled = False
        CHSTATUS.Enabled = False
        DRTANGGAL.Enabled = True
        SAMPAITANGGAL.Enabled = True
    End Sub

    Private Sub LAPORANOMSETKATEGORI_LinkClicked(sender As Object, e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles LAPORANOMSETKATEGORI.LinkClicked
        laporan = "LAPORAN OMSET KATEGORI"
        CHPELANGGAN.Enabled = True
        CHSALESMAN.Enabled = True
        CHMERK.Enabled = False
        CHKATEGORI.Enabled = False
        CHBARANG.Enabled = False
        CHSTATUS.Enabled = True
        DRTANGGAL.Enabled = True
        SAMPAITANGGAL.Enabled = True
    End Sub

    ''' <summary>
    ''' This is the only link that enables the item filter. Its caption shows namabarang, while
    ''' SelectedBarangCodes returns kodebarang.
    ''' </summary>
    Private Sub NavBarItem6_LinkClicked(sender As Object, e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles NavBarItem6.LinkClicked
        laporan = "LAPORAN LABA RUGI DETAIL"
        CHPELANGGAN.Enabled = False
        CHSALESMAN.Enabled = False
        CHMERK.Enabled = False
        CHKATEGORI.Enabled = False
        chgudang.Enabled = False
        CHBARANG.Enabled = True
        CHSTATUS.Enabled = False
        DRTANGGAL.Enabled = True
        SAMPAITANGGAL.Enabled = True

    End Sub

    ''' <summary>
    ''' The warehouse checkbox gates lookupgudang in the same way as the other checkboxes.
    ''' </summary>
    Private Sub chgudang_CheckedChanged(sender As Object, e As EventArgs) Handles chgudang.CheckedChanged
        If chgudang.Checked = True Then
            lookupgudang.Enabled = True

        Else
            lookupgudang.Enabled = False

        End If
    End Sub

    ''' <summary>
    ''' Salesmen are ordered by name, not by code.
    ''' </summary>
    Sub isisalesman()
        Dim dt2 As New DataTable
        Try
            bukaDB()
            ds = New DataSet
            tabel = "Select kodesales, namasales from mssales order by namasales"
            Using da As New MySql.Data.MySqlClient.MySqlDataAdapter(tabel, sqlConnection)
                da.Fill(dt2)
            End Using
        Catch ex As Exception
            MsgBox(ex.ToString)
            Exit Sub
        Finally
            Try
                TutupDB()
            Catch
            End Try
        End Try

        With LOOKUPSALESMAN
            .Properties.DataSource = Nothing
            .Properties.DataSource = dt2
            .Properties.ValueMember = dt2.Columns(0).ColumnName
            .Properties.DisplayMember = dt2.Columns(1).ColumnName
            ConfigureLookupView(LOOKUPSALESMAN)
            .Properties.PopulateViewColumns()
            .Properties.View.BestFitColumns()
        End With
    End Sub

    Sub isigudang()
        Dim dt2 As New DataTable
        Try
            bukaDB()
            ds = New DataSet
            ' This query has no ORDER BY, so warehouses appear in whatever order the database
            ' returns them.
            tabel = "Select kodelokasi, lokasi from mslokasi"
            Using da As New MySql.Data.MySqlClient.MySqlDataAdapter(tabel, sqlConnection)
                da.Fill(dt2)
            End Using
        Catch ex As Exception
            MsgBox(ex.ToString)
            Exit Sub
        Finally
            Try
                TutupDB()
            Catch
            End Try
        End Try

        With lookupgudang
            .Properties.DataSource = Nothing
            .Properties.DataSource = dt2
            .Properties.ValueMember = dt2.Columns(0).ColumnName
            .Properties.DisplayMember = dt2.Columns(1).ColumnName
            ConfigureLookupView(lookupgudang)
            .Properties.PopulateViewColumns()
            .Properties.View.BestFitColumns()
        End With
    End Sub

    ''' <summary>
    ''' Customers are ordered by name.
    ''' </summary>
    Sub isipelanggan()
        Dim dt1 As New DataTable
        Try
            bukaDB()
            ds = New DataSet
            tabel = "Select kodepelanggan, namapelanggan from mspelanggan order by namapelanggan"
            Using da As New MySql.Data.MySqlClient.MySqlDataAdapter(tabel, sqlConnection)
                da.Fill(dt1)
            End Using
        Catch ex As Exception
            MsgBox(ex.ToString)
            Exit Sub
        Finally
            Try
                TutupDB()
            Catch
            End Try
        End Try

        With LOOKUPPELANGGAN
            .Properties.DataSource = Nothing
            .Properties.DataSource = dt1
            .Properties.ValueMember = dt1.Columns(0).ColumnName
            .Properties.DisplayMember = dt1.Columns(1).ColumnName
            ConfigureLookupView(LOOKUPPELANGGAN)
            .Properties.PopulateViewColumns()
            .Properties.View.BestFitColumns()
        End With
    End Sub

    ''' <summary>
    ''' All six lookups are filled before the markers are refreshed, so each marker reads a bound
    ''' grid. A failed load shows an error and leaves that lookup unbound, and the remaining loads
    ''' still run.
    ''' </summary>
    Private Sub FFILTERLAPORANPENJUALAN_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ActiveInstance = Me
        isibarang()
        isimerk()
        isikategori()
        isipelanggan()
        isisalesman()
        isigudang()
        RefreshAllLookupMarkers()

        Dim sekarang As DateTime = DateTime.Now
        Dim tanggalAwal As DateTime = New DateTime(sekarang.Year, sekarang.Month, 1)
        ' The range runs from the first to the last day of the current month. Adding one month and
        ' subtracting a day gives day 31 in a 31-day month and day 28 in February of a non-leap
        ' year.
        Dim tanggalAkhir As DateTime = tanggalAwal.AddMonths(1).AddDays(-1)

        DRTANGGAL.Value = tanggalAwal
        SAMPAITANGGAL.Value = tanggalAkhir
    End Sub

    ''' <summary>
    ''' The most recently focused filter form becomes the one ActiveInstance points to.
    ''' </summary>
    Private Sub FFILTERLAPORANPENJUALAN_Activated(sender As Object, e As EventArgs) Handles MyBase.Activated
        ActiveInstance = Me
    End Sub

    Private Sub FFILTERLAPORANPENJUALAN_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        If Object.ReferenceEquals(ActiveInstance, Me) Then
            ActiveInstance = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Each QueryPopUp handler resizes its popup just before it opens.
    ''' </summary>
    Private Sub LOOKUPPELANGGAN_QueryPopUp(sender As Object, e As CancelEventArgs) Handles LOOKUPPELANGGAN.QueryPopUp
        ApplyLookupAutoWidth(LOOKUPPELANGGAN)
    End Sub

    Private Sub LOOKUPBARANG_QueryPopUp(sender As Object, e As CancelEventArgs) Handles LOOKUPBARANG.QueryPopUp
        ApplyLookupAutoWidth(LOOKUPBARANG)
    End Sub

    Private Sub LOOKUPKATEGORI_QueryPopUp(sender As Object, e As CancelEventArgs) Handles LOOKUPKATEGORI.QueryPopUp
        ApplyLookupAutoWidth(LOOKUPKATEGORI)
    End Sub


    Private Sub LOOKUPMERK_QueryPopUp(sender As Object, e As CancelEventArgs) Handles LOOKUPMERK.QueryPopUp
        ApplyLookupAutoWidth(LOOKUPMERK)
    End Sub

    Private Sub LOOKUPSALESMAN_QueryPopUp(sender As Object, e As CancelEventArgs) Handles LOOKUPSALESMAN.QueryPopUp
        ApplyLookupAutoWidth(LOOKUPSALESMAN)
    End Sub

    Private Sub lookupgudang_QueryPopUp(sender As Object, e As CancelEventArgs) Handles lookupgudang.QueryPopUp
        ApplyLookupAutoWidth(lookupgudang)
    End Sub

    ''' <summary>
    ''' The CustomDisplayText handlers replace the editor's bound display text with the selection
    ''' marker. With several ticks the box shows a count rather than one name.
    ''' </summary>
    Private Sub LOOKUPPELANGGAN_CustomDisplayText(sender As Object, e As CustomDisplayTextEventArgs) Handles LOOKUPPELANGGAN.CustomDisplayText
        e.DisplayText = SelectedPelangganMarker()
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

    Private Sub LOOKUPSALESMAN_CustomDisplayText(sender As Object, e As CustomDisplayTextEventArgs) Handles LOOKUPSALESMAN.CustomDisplayText
        e.DisplayText = SelectedSalesmanMarker()
    End Sub

    Private Sub lookupgudang_CustomDisplayText(sender As Object, e As CustomDisplayTextEventArgs) Handles lookupgudang.CustomDisplayText
        e.DisplayText = SelectedGudangMarker()
    End Sub


    ''' <summary>
    ''' The SelectionChanged handlers update the marker and tooltip on each tick or untick while the
    ''' popup is open.
    ''' </summary>
    Private Sub LOOKUPPELANGGANVIEW_SelectionChanged(sender As Object, e As DevExpress.Data.SelectionChangedEventArgs) Handles LOOKUPPELANGGANVIEW.SelectionChanged
        RefreshLookupMarker(LOOKUPPELANGGAN, SelectedPelangganMarker())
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

    Private Sub LOOKUPSALESMANVIEW_SelectionChanged(sender As Object, e As DevExpress.Data.SelectionChangedEventArgs) Handles LOOKUPSALESMANVIEW.SelectionChanged
        RefreshLookupMarker(LOOKUPSALESMAN, SelectedSalesmanMarker())
    End Sub

    Private Sub lookupgudangview_SelectionChanged(sender As Object, e As DevExpress.Data.SelectionChangedEventArgs) Handles lookupgudangview.SelectionChanged
        RefreshLookupMarker(lookupgudang, SelectedGudangMarker())
    End Sub

End Class
