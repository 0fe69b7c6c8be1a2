' Drives a stock-report filter window: the user picks a report from the navigation links, ticks
' filter boxes, checks rows in four multi-select lookups and presses the print button to open the
' matching report form. Each link stores a report key in laporan and enables only the filters that
' report uses. The lookups are filled from the database on load, and their chosen rows are read
' back from the grid selection, not from the editor value. On print, cekparameter builds the
' caption fields from the enabled, ticked filters. ShowFreshReport then replaces any open copy of
' the report with a newly shown one inside the MDI parent.
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraGrid.Views.Grid
Imports MySql.Data.MySqlClient

Public Class FFILTERLAPORANSTOCK

    ''' <summary>
    ''' Points at the filter form that is currently in use. Load, Activated and the print button set
    ''' it, and FormClosed clears it only while it still points at the closing form, so closing one
    ''' form never wipes another form's entry.
    ''' </summary>
    Public Shared ActiveInstance As FFILTERLAPORANSTOCK

    ''' <summary>
    ''' laporan holds the report key that the print button matches exactly. The other fields hold
    ''' the caption parts, and param holds the joined caption, all rebuilt by cekparameter.
    ''' </summary>
    Public laporan, merk, kategori, supplier, barang, qty, barangppn, aktif, param As String

    ''' <summary>
    ''' Returns the trimmed text of one column for each checked row, in selection order. Negative
    ''' row handles, null or DBNull cells, blank text and repeats are skipped, so checked rows "A",
    ''' " A " and "" give just ["A"]. A view that is not a GridView gives an empty list.
    ''' </summary>
    Private Function GetSelectedFieldValues(editor As SearchLookUpEdit, fieldName As String) As List(Of String)
        Dim result As New List(Of String)()
        Dim view As GridView = TryCast(editor.Properties.View, GridView)
        If view Is Nothing Then
            Return result
        End If

        For Each rowHandle As Integer In view.GetSelectedRows()
            ' Row handles below zero are not data rows, such as group rows, so they have no cell
            ' value to read.
            If rowHandle < 0 Then
                Continue For
            End If

            Dim value As Object = view.GetRowCellValue(rowHandle, fieldName)
            If value Is Nothing OrElse IsDBNull(value) Then
                Continue For
            End If

            Dim text As String = value.ToString().Trim()
            ' The duplicate test compares the trimmed text, so values that differ only in padding
            ' count once.
            If text = "" OrElse result.Contains(text) Then
                Continue For
            End If
            result.Add(text)
        Next

        Return result
    End Function

    ''' <summary>
    ''' Joins the distinct selected values with ", " for the caption. It gives "" when nothing is
    ''' checked, and cekparameter relies on that to drop the part.
    ''' </summary>
    Private Function GetSelectedValueSummary(editor As SearchLookUpEdit, fieldName As String) As String
        Dim selectedValues As List(Of String) = GetSelectedFieldValues(editor, fieldName)
        Return String.Join(", ", selectedValues.ToArray())
    End Function

    ''' <summary>
    ''' Builds the short label shown in a lookup: "" for no rows, "✓ A" for one row, and "✓ 3
    ''' dipilih" for three rows.
    ''' </summary>
    Private Function GetSelectedValueMarker(editor As SearchLookUpEdit, fieldName As String) As String
        Dim selectedValues As List(Of String) = GetSelectedFieldValues(editor, fieldName)
        If selectedValues.Count = 0 Then
            Return ""
        End If
        If selectedValues.Count = 1 Then
            Return "✓ " & selectedValues(0)
        End If
        Return "✓ " & selectedValues.Count.ToString() & " dipilih"
    End Function

    ''' <summary>
    ''' Must run before PopulateViewColumns in the fill methods. NullText starts empty and is
    ''' replaced later by the marker text.
    ''' </summary>
    Private Sub ConfigureLookupView(editor As SearchLookUpEdit)
        editor.Properties.NullText = ""
        editor.Properties.PopupFilterMode = PopupFilterMode.StartsWith
        editor.Properties.TextEditStyle = TextEditStyles.Standard

        Dim view As GridView = TryCast(editor.Properties.View, GridView)
        If view Is Nothing Then
            Return
        End If

        view.OptionsSelection.MultiSelect = True
        ' Checkbox row selection lets several rows be chosen at once, so every reader of the
        ' choice goes through GetSelectedRows and not through EditValue.
        view.OptionsSelection.MultiSelectMode = GridMultiSelectMode.CheckBoxRowSelect
        view.OptionsSelection.EnableAppearanceFocusedCell = False
        view.FocusRectStyle = DrawFocusRectStyle.RowFocus
        view.OptionsView.ColumnAutoWidth = False
        view.OptionsView.ShowAutoFilterRow = True
        view.OptionsView.ShowGroupPanel = False
    End Sub

    ''' <summary>
    ''' Widens the popup to fit its columns. For example, best-fit widths of 120 and 200 give 320,
    ''' plus 90 makes 410, so a 300-wide editor gets a 410-wide popup. The popup is never narrower
    ''' than the editor, and its height is kept.
    ''' </summary>
    Private Sub ApplyLookupAutoWidth(editor As SearchLookUpEdit)
        Dim view As GridView = TryCast(editor.Properties.View, GridView)
        If view Is Nothing Then
            Return
        End If

        view.BestFitColumns()
        Dim totalWidth As Integer = 0
        For Each column As DevExpress.XtraGrid.Columns.GridColumn In view.VisibleColumns
            totalWidth += column.Width
        Next
        ' The extra 90 pixels are added to the summed column widths before the comparison with the
        ' editor width.
        totalWidth += 90

        editor.Properties.PopupFormSize = New Size(Math.Max(editor.Width, totalWidth), editor.Properties.PopupFormSize.Height)
    End Sub

    ''' <summary>
    ''' NullText is what the editor shows while it has no value. The CustomDisplayText handlers show
    ''' the same marker when it has one, so the label follows the checked rows either way.
    ''' </summary>
    Private Sub RefreshLookupMarker(editor As SearchLookUpEdit, markerText As String)
        editor.Properties.NullText = markerText
        editor.ToolTip = markerText
        editor.Refresh()
    End Sub

    ''' <summary>
    ''' Reads the current grid selections, so it only gives useful labels after the four fill
    ''' methods have bound their data.
    ''' </summary>
    Private Sub RefreshAllLookupMarkers()
        RefreshLookupMarker(LOOKUPSUPPLIER, SelectedSupplierMarker())
        RefreshLookupMarker(LOOKUPBARANG, SelectedBarangMarker())
        RefreshLookupMarker(LookUpKategori, SelectedKategoriMarker())
        RefreshLookupMarker(LOOKUPMERK, SelectedMerkMarker())
    End Sub

    ''' <summary>
    ''' These read-only properties give other forms access to the four lookup editors without
    ''' changing them.
    ''' </summary>
    Public ReadOnly Property LOOKUPSUPPLIERNEW As SearchLookUpEdit
        Get
            Return LOOKUPSUPPLIER
        End Get
    End Property

    Public ReadOnly Property LOOKUPBARANGNEW As SearchLookUpEdit
        Get
            Return LOOKUPBARANG
        End Get
    End Property

    Public ReadOnly Property LOOKUPKATEGORINEW As SearchLookUpEdit
        Get
            Return LookUpKategori
        End Get
    End Property

    Public ReadOnly Property LOOKUPMERKNEW As SearchLookUpEdit
        Get
            Return LOOKUPMERK
        End Get
    End Property

    ''' <summary>
    ''' The public selection readers return display names for supplier, kategori and merk, but item
    ''' codes (kodebarang) for barang.
    ''' </summary>
    Public Function SelectedSupplierNames() As List(Of String)
        Return GetSelectedFieldValues(LOOKUPSUPPLIER, "namasupplier")
    End Function

    Public Function SelectedBarangCodes() As List(Of String)
        Return GetSelectedFieldValues(LOOKUPBARANG, "kodebarang")
    End Function

    Public Function SelectedKategoriValues() As List(Of String)
        Return GetSelectedFieldValues(LookUpKategori, "kategori")
    End Function

    Public Function SelectedMerkValues() As List(Of String)
        Return GetSelectedFieldValues(LOOKUPMERK, "merk")
    End Function

    Public Function SelectedSupplierMarker() As String
        Return GetSelectedValueMarker(LOOKUPSUPPLIER, "namasupplier")
    End Function

    ''' <summary>
    ''' The barang marker uses namabarang, while SelectedBarangCodes reads kodebarang from the same
    ''' checked rows.
    ''' </summary>
    Public Function SelectedBarangMarker() As String
        Return GetSelectedValueMarker(LOOKUPBARANG, "namabarang")
    End Function

    Public Function SelectedKategoriMarker() As String
        Return GetSelectedValueMarker(LookUpKategori, "kategori")
    End Function

    Public Function SelectedMerkMarker() As String
        Return GetSelectedValueMarker(LOOKUPMERK, "merk")
    End Function

    ''' <summary>
    ''' Builds the param caption from the checked filters in a fixed order: merk, kategori,
    ''' supplier, barang, PPN flag, QTY, aktif. A part is empty when its box is unchecked, disabled
    ''' by the report link, or nothing is selected. For example, merk A with suppliers B and C
    ''' gives " ;Merk = A ;Supplier = B, C".
    ''' </summary>
    Public Sub cekparameter()
        ' A part counts only when its box is both ticked and enabled. The report links disable
        ' boxes that don't apply, so a stale tick on a disabled box adds nothing.
        If CHBARANG.Checked = True AndAlso CHBARANG.Enabled Then
            Dim barangSummary As String = GetSelectedValueSummary(LOOKUPBARANG, "namabarang")
            If barangSummary <> "" Then
                barang = " ;Barang = " & barangSummary
            Else
                barang = ""
            End If
        Else
            barang = ""
        End If
        If CHQTY.Checked = True AndAlso CHQTY.Enabled Then
            ' QTY, PPN and aktif are plain flags with fixed text, with no lookup behind them.
            qty = " ;QTY = 0"
        Else
            qty = ""
        End If
        If CHBARANGPPN.Checked = True AndAlso CHBARANGPPN.Enabled Then
            barangppn = " ;PPN = YA"
        Else
            barangppn = ""
        End If
        If CHNONAKTIF.Checked = True AndAlso CHNONAKTIF.Enabled Then
            aktif = " ;Aktif= Ya"
        Else
            aktif = ""
        End If
        If CHSUPPLIER.Checked = True AndAlso CHSUPPLIER.Enabled Then
            Dim supplierSummary As String = GetSelectedValueSummary(LOOKUPSUPPLIER, "namasupplier")
            If supplierSummary <> "" Then
                supplier = " ;Supplier = " & supplierSummary
            Else
                supplier = ""
            End If
        Else
            supplier = ""
        End If
        If CHKATEGORI.Checked = True AndAlso CHKATEGORI.Enabled Then
            Dim kategoriSummary As String = GetSelectedValueSummary(LookUpKategori, "kategori")
            If kategoriSummary <> "" Then
                kategori = " ;Kategori = " & kategoriSummary
            Else
                kategori = ""
            End If
        Else
            kategori = ""
        End If
        ' The parts are assigned in this order, but the caption order is set only by the
        ' concatenation below.
        If CHMERK.Checked = True AndAlso CHMERK.Enabled Then
            Dim merkSummary As String = GetSelectedValueSummary(LOOKUPMERK, "merk")
            If merkSummary <> "" Then
                merk = " ;Merk = " & merkSummary
            Else
                merk = ""
            End If
        Else
            merk = ""
        End If
        ' The final joined string is what the report forms receive as param.
        param = merk & kategori & supplier & barang & barangppn & qty & aktif & PPN
    End Sub

    ''' <summary>
    ''' Unticking a filter box disables its lookup but leaves its checked rows in place.
    ''' cekparameter ignores them while the box is unticked.
    ''' </summary>
    Private Sub CheckBox4_CheckedChanged(sender As Object, e As EventArgs) Handles CHBARANG.CheckedChanged
        If CHBARANG.Checked = True Then
            LOOKUPBARANG.Enabled = True
        Else
            LOOKUPBARANG.Enabled = False
            merk = ""
        End If
    End Sub

    Private Sub CHSUPPLIER_CheckedChanged(sender As Object, e As EventArgs) Handles CHSUPPLIER.CheckedChanged
        If CHSUPPLIER.Checked = True Then
            LOOKUPSUPPLIER.Enabled = True
        Else
            LOOKUPSUPPLIER.Enabled = False
        End If
    End Sub

    Private Sub CHKATEGORI_CheckedChanged(sender As Object, e As EventArgs) Handles CHKATEGORI.CheckedChanged
        If CHKATEGORI.Checked = True Then
            LookUpKategori.Enabled = True
        Else
            LookUpKategori.Enabled = False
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
    ''' The four fill methods share one pattern: query two columns, then bind the first as the value
    ''' column and the second as the display column.
    ''' </summary>
    Sub isimerk()
        Dim dt As New DataTable
        Try
            ' If the query fails, the error is shown and the method returns before binding, so the
            ' lookup keeps its old data source. The Finally block still closes the connection, and
            ' any error it raises is ignored.
            bukaDB()
            ds = New DataSet
            tabel = "Select kodemerk, merk from msmerk order by kodemerk"
            Using da As New MySqlDataAdapter(tabel, sqlConnection)
                da.Fill(dt)
            End Using
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return
        Finally
            Try
                TutupDB()
            Catch : End Try
        End Try
        With LOOKUPMERK
            ' Setting the source to Nothing first forces a full rebind even when the same lookup
            ' is refilled.
            .Properties.DataSource = Nothing
            .Properties.DataSource = dt
            ' The column order in the SELECT decides which column is the value and which is the
            ' display text.
            .Properties.ValueMember = dt.Columns.Item(0).ColumnName
            .Properties.DisplayMember = dt.Columns.Item(1).ColumnName
            ConfigureLookupView(LOOKUPMERK)
            .Properties.PopulateViewColumns()
            .Properties.View.BestFitColumns()
        End With
    End Sub

    ''' <summary>
    ''' Each report link sets laporan to a key that must match one branch of Button1_Click exactly,
    ''' then enables only the filters and dates that report uses. This one leaves barang, PPN, aktif
    ''' and both dates off.
    ''' </summary>
    Private Sub LAPORANPENUALANDETAIL_LinkClicked(sender As Object, e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles LAPORANPENUALANDETAIL.LinkClicked
        laporan = "PERSEDIAAN BARANG HARGA JUAL"
        CHMERK.Enabled = True
        CHKATEGORI.Enabled = True
        CHSUPPLIER.Enabled = True
        CHBARANG.Enabled = False
        CHQTY.Enabled = True
        CHBARANGPPN.Enabled = False
        CHNONAKTIF.Enabled = False
        DRTANGGAL.Enabled = False
        SAMPAITANGGAL.Enabled = False
    End Sub

    ''' <summary>
    ''' Every item filter and the date range are enabled for this report.
    ''' </summary>
    Private Sub LAPORANRETURPENJUALANHEADER_LinkClicked(sender As Object, e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles LAPORANRETURPENJUALANHEADER.LinkClicked
        laporan = "KARTU STOCK"
        CHMERK.Enabled = True
        CHKATEGORI.Enabled = True
        CHSUPPLIER.Enabled = True
        CHBARANG.Enabled = True
        CHQTY.Enabled = True
        CHBARANGPPN.Enabled = True
        CHNONAKTIF.Enabled = True
        DRTANGGAL.Enabled = False
        DRTANGGAL.Enabled = True
        SAMPAITANGGAL.Enabled = True
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim jawaban As String = MsgBox("Yakin Ingin Keluar Dari Filter Stock?", MsgBoxStyle.YesNo)
        If jawaban = vbYes Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Mutation report: the same filter set as the stock card link.
    ''' </summary>
    Private Sub MUTASISTOCK_LinkClicked(sender As Object, e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles MUTASISTOCK.LinkClicked
        laporan = "MUTASI STOCK"
        CHMERK.Enabled = True
        CHKATEGORI.Enabled = True
        CHSUPPLIER.Enabled = True
        CHBARANG.Enabled = True
        CHQTY.Enabled = True
        CHBARANGPPN.Enabled = True
        CHNONAKTIF.Enabled = True
        DRTANGGAL.Enabled = False
        DRTANGGAL.Enabled = True
        SAMPAITANGGAL.Enabled = True
    End Sub

    ''' <summary>
    ''' The no-price stock report gets the same filter set as the other stock-value links.
    ''' </summary>
    Private Sub LAPORANPENJUALANPERSUPPLIER_LinkClicked(sender As Object, e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles LAPORANPENJUALANPERSUPPLIER.LinkClicked
        laporan = "PERSEDIAAN BARANG TANPA HARGA"
        CHMERK.Enabled = True
        CHKATEGORI.Enabled = True
        CHSUPPLIER.Enabled = True
        CHBARANG.Enabled = False
        CHQTY.Enabled = True
        CHBARANGPPN.Enabled = False
        CHNONAKTIF.Enabled = False
        DRTANGGAL.Enabled = False
        SAMPAITANGGAL.Enabled = False
    End Sub

    ''' <summary>
    ''' Only the barang filter and the date range apply to the opname report.
    ''' </summary>
    Private Sub LAPORANPERUBAHANHARGABARANG_LinkClicked(sender As Object, e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles LAPORANPERUBAHANHARGABARANG.LinkClicked
        laporan = "LAPORAN OPNAME STOCK"
        CHMERK.Enabled = False
        CHKATEGORI.Enabled = False
        CHSUPPLIER.Enabled = False
        CHBARANG.Enabled = True
        CHQTY.Enabled = False
        CHBARANGPPN.Enabled = False
        CHNONAKTIF.Enabled = False
        DRTANGGAL.Enabled = True
        SAMPAITANGGAL.Enabled = True
    End Sub

    ''' <summary>
    ''' Merk, kategori, barang and dates apply here; supplier and the flags stay off.
    ''' </summary>
    Private Sub NavBarItem1_LinkClicked(sender As Object, e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles NavBarItem1.LinkClicked
        laporan = "LAPORAN HITUNG FISIK"
        CHMERK.Enabled = True
        CHKATEGORI.Enabled = True
        CHSUPPLIER.Enabled = False
        CHBARANG.Enabled = True
        CHQTY.Enabled = False
        CHBARANGPPN.Enabled = False
        CHNONAKTIF.Enabled = False
        DRTANGGAL.Enabled = True
        SAMPAITANGGAL.Enabled = True
    End Sub

    ''' <summary>
    ''' This report and the next ones turn off every item filter, so only the dates reach them, and
    ''' their caption comes from the unconditional PPN term.
    ''' </summary>
    Private Sub NavBarItem2_LinkClicked(sender As Object, e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles NavBarItem2.LinkClicked
        laporan = "LAPORAN PENGELUARAN BARANG DO"
        CHMERK.Enabled = False
        CHKATEGORI.Enabled = False
        CHSUPPLIER.Enabled = False
        CHBARANG.Enabled = False
        CHQTY.Enabled = False
        CHBARANGPPN.Enabled = False
        CHNONAKTIF.Enabled = False
        DRTANGGAL.Enabled = True
        SAMPAITANGGAL.Enabled = True
    End Sub

    Private Sub NavBarItem3_LinkClicked(sender As Object, e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles NavBarItem3.LinkClicked
        laporan = "LAPORAN DO"
        CHMERK.Enabled = False
        CHKATEGORI.Enabled = False
        CHSUPPLIER.Enabled = False
        CHBARANG.Enabled = False
        CHQTY.Enabled = False
        CHBARANGPPN.Enabled = False
        CHNONAKTIF.Enabled = False
        DRTANGGAL.Enabled = True
        SAMPAITANGGAL.Enabled = True
    End Sub

    Private Sub NavBarItem4_LinkClicked(sender As Object, e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles NavBarItem4.LinkClicked
        laporan = "LAPORAN RAKITAN"
        CHMERK.Enabled = False
        CHKATEGORI.Enabled = False
        CHSUPPLIER.Enabled = False
        CHBARANG.Enabled = False
        CHQTY.Enabled = False
        CHBARANGPPN.Enabled = False
        CHNONAKTIF.Enabled = False
        DRTANGGAL.Enabled = True
        SAMPAITANGGAL.Enabled = True
    End Sub

    ''' <summary>
    ''' The price catalogue uses the same filters as the stock-value reports, with no date range.
    ''' </summary>
    Private Sub NVKATALOGHARGA_LinkClicked(sender As Object, e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles NVKATALOGHARGA.LinkClicked
        laporan = "KATALOG HARGA"
        CHMERK.Enabled = True
        CHKATEGORI.Enabled = True
        CHSUPPLIER.Enabled = True
        CHBARANG.Enabled = False
        CHQTY.Enabled = True
        CHBARANGPPN.Enabled = False
        CHNONAKTIF.Enabled = False
        DRTANGGAL.Enabled = False
        SAMPAITANGGAL.Enabled = False
    End Sub

    Private Sub NavBarItem5_LinkClicked(sender As Object, e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles NavBarItem5.LinkClicked
        laporan = "REQUEST STOCK"
        CHMERK.Enabled = False
        CHKATEGORI.Enabled = False
        CHSUPPLIER.Enabled = False
        CHBARANG.Enabled = False
        CHQTY.Enabled = False
        CHBARANGPPN.Enabled = False
        CHNONAKTIF.Enabled = False
        DRTANGGAL.Enabled = True
        SAMPAITANGGAL.Enabled = True
    End Sub


    ''' <summary>
    ''' Same fill pattern as isimerk, bound to the kategori lookup.
    ''' </summary>
    Sub isikategori()
        Dim dt As New DataTable
        Try
            bukaDB()
            ds = New DataSet
            tabel = "Select kodekategori, kategori from mskategori order by kodekategori"
            Using da As New MySqlDataAdapter(tabel, sqlConnection)
                da.Fill(dt)
            End Using
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return
        Finally
            Try
                TutupDB()
            Catch : End Try
        End Try
        With LookUpKategori
            .Properties.DataSource = Nothing
            .Properties.DataSource = dt
            .Properties.ValueMember = dt.Columns.Item(0).ColumnName
            .Properties.DisplayMember = dt.Columns.Item(1).ColumnName
            ConfigureLookupView(LookUpKategori)
            .Properties.PopulateViewColumns()
            .Properties.View.BestFitColumns()
        End With
    End Sub

    ''' <summary>
    ''' Same fill pattern, bound to the supplier lookup. The display column namasupplier is the
    ''' field the supplier readers use.
    ''' </summary>
    Sub isisupplier()
        Dim dt As New DataTable
        Try
            bukaDB()
            ds = New DataSet
            tabel = "Select kodesupplier, namasupplier from mssupplier order by kodesupplier"
            Using da As New MySqlDataAdapter(tabel, sqlConnection)
                da.Fill(dt)
            End Using
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return
        Finally
            Try
                TutupDB()
            Catch : End Try
        End Try
        With LOOKUPSUPPLIER
            .Properties.DataSource = Nothing
            .Properties.DataSource = dt
            .Properties.ValueMember = dt.Columns.Item(0).ColumnName
            .Properties.DisplayMember = dt.Columns.Item(1).ColumnName
            ConfigureLookupView(LOOKUPSUPPLIER)
            .Properties.PopulateViewColumns()
            .Properties.View.BestFitColumns()
        End With
    End Sub

    ''' <summary>
    ''' Same fill pattern for items. Both kodebarang and namabarang end up as grid columns, so
    ''' either can be read from the checked rows.
    ''' </summary>
    Sub isibarang()
        Dim dt As New DataTable
        Try
            bukaDB()
            ds = New DataSet
            tabel = "Select kodebarang, namabarang from msbarang order by kodebarang"
            Using da As New MySqlDataAdapter(tabel, sqlConnection)
                da.Fill(dt)
            End Using
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return
        Finally
            Try
                TutupDB()
            Catch : End Try
        End Try
        With LOOKUPBARANG
            .Properties.DataSource = Nothing
            .Properties.DataSource = dt
            .Properties.ValueMember = dt.Columns.Item(0).ColumnName
            .Properties.DisplayMember = dt.Columns.Item(1).ColumnName
            ConfigureLookupView(LOOKUPBARANG)
            .Properties.PopulateViewColumns()
            .Properties.View.BestFitColumns()
        End With
    End Sub

    ''' <summary>
    ''' Purchase-price stock report, with the same filter set as the other stock-value links.
    ''' </summary>
    Private Sub LAPORANPENJUALANHEADER_LinkClicked(sender As Object, e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles LAPORANPENJUALANHEADER.LinkClicked
        laporan = "PERSEDIAAN BARANG HARGA BELI"
        CHMERK.Enabled = True
        CHKATEGORI.Enabled = True
        CHSUPPLIER.Enabled = True
        CHBARANG.Enabled = False
        CHQTY.Enabled = True
        CHBARANGPPN.Enabled = False
        CHNONAKTIF.Enabled = False
        DRTANGGAL.Enabled = False
        SAMPAITANGGAL.Enabled = False
    End Sub

    ''' <summary>
    ''' Print button: it registers this form, commits pending edits, builds the caption, then opens
    ''' the report named by laporan.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ActiveInstance = Me
        ' Validate pushes any value still being edited into its control before the filters are
        ' read.
        Me.Validate()

        ' Must run before the report opens, because it rebuilds param and the caption parts from
        ' the current state.
        cekparameter()

        ' If no link has been clicked, laporan is still Nothing, matches no branch, and the button
        ' does nothing.
        If laporan = "PERSEDIAAN BARANG HARGA BELI" Then
            ShowFreshReport(FCETAKPERSEDIAANBARANGHARGABELI)

        ElseIf laporan = "PERSEDIAAN BARANG HARGA JUAL" Then
            ShowFreshReport(FCETAKPERSEDIAANBARANGHARGAJUAL)

        ElseIf laporan = "PERSEDIAAN BARANG TANPA HARGA" Then
            ShowFreshReport(FCETAKPERSEDIAANBARANGTANPAHARGA)

        ElseIf laporan = "KARTU STOCK" Then
            ShowFreshReport(FCETAKKARTUSTOCK)

        ElseIf laporan = "MUTASI STOCK" Then
            ShowFreshReport(FCETAKLAPORANMUTASISTOCK)

        ElseIf laporan = "LAPORAN OPNAME STOCK" Then
            ShowFreshReport(FCETAKLAPORANOPNAME)

        ElseIf laporan = "LAPORAN HITUNG FISIK" Then
            ShowFreshReport(FCETAKLAPORANHITUNGFISIK)

        ElseIf laporan = "LAPORAN PENGELUARAN BARANG DO" Then
            ShowFreshReport(FCETAKPENGELUARANBARANGBARANGDO)

        ElseIf laporan = "LAPORAN DO" Then
            ShowFreshReport(FCETAKLAPORANDO)

        ElseIf laporan = "LAPORAN RAKITAN" Then
            ShowFreshReport(FCETAKLAPORANRAKITAN)

        ElseIf laporan = "KATALOG HARGA" Then
            ShowFreshReport(FCETAKKATALOGHARGA)

        ElseIf laporan = "REQUEST STOCK" Then
            ShowFreshReport(FCETAKLAPORANREQUESTSTOCK)
        End If


    End Sub

    ''' <summary>
    ''' Shared across all filter form instances and keyed by form type. It remembers the last report
    ''' window shown for each type, so the next run can close it.
    ''' </summary>
    Private Shared LastReports As New System.Collections.Generic.Dictionary(Of Type, Form)

    ''' <summary>
    ''' Always shows a newly built report window. It first closes the remembered copy of this type,
    ''' if that copy is a different, live object. It then closes the passed form if it is visible.
    ''' Closing a shown, modeless form disposes it, so a new instance is created, made an MDI child,
    ''' shown and remembered.
    ''' </summary>
    Private Sub ShowFreshReport(frm As Form)
        If frm Is Nothing Then
            Return
        End If

        Dim formType As Type = frm.GetType()
        Dim targetForm As Form = frm
        Dim previous As Form = Nothing

        ' The reference check stops the form about to be reused from being closed here. Errors
        ' while closing are ignored so that opening the report can go on.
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

        ' A form that was never shown is reused as it is. Any disposed form is replaced through
        ' its parameterless constructor.
        If targetForm.IsDisposed Then
            targetForm = CType(Activator.CreateInstance(formType), Form)
        End If

        ' The new window becomes a child of Form1 and is recorded so that the next print can close
        ' it.
        targetForm.MdiParent = Form1
        targetForm.Show()
        targetForm.Focus()
        LastReports(formType) = targetForm
    End Sub

    ''' <summary>
    ''' Fills all four lookups before the markers are refreshed, because the markers read the grid
    ''' selections.
    ''' </summary>
    Private Sub FFILTERLAPORANSTOCK_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ActiveInstance = Me
        isibarang()
        isimerk()
        isikategori()
        isisupplier()
        RefreshAllLookupMarkers()

        ' The date range defaults to the current month: day 1 through the day before the first of
        ' next month, so a 30-day month ends on the 30th.
        Dim today As Date = Date.Now
        Dim firstDate As New Date(today.Year, today.Month, 1)
        Dim lastDate As Date = firstDate.AddMonths(1).AddDays(-1)

        DRTANGGAL.Value = firstDate
        SAMPAITANGGAL.Value = lastDate
    End Sub

    ''' <summary>
    ''' Reactivating the form makes it the registered instance again when several filter forms
    ''' exist.
    ''' </summary>
    Private Sub FFILTERLAPORANSTOCK_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        ActiveInstance = Me
    End Sub

    Private Sub FFILTERLAPORANSTOCK_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        If Object.ReferenceEquals(ActiveInstance, Me) Then
            ActiveInstance = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Each editor's display text is replaced by its selection marker, so the box shows the count
    ''' or the single choice, not one bound value.
    ''' </summary>
    Private Sub LOOKUPSUPPLIER_CustomDisplayText(sender As Object, e As CustomDisplayTextEventArgs) Handles LOOKUPSUPPLIER.CustomDisplayText
        e.DisplayText = SelectedSupplierMarker()
    End Sub

    Private Sub LOOKUPBARANG_CustomDisplayText(sender As Object, e As CustomDisplayTextEventArgs) Handles LOOKUPBARANG.CustomDisplayText
        e.DisplayText = SelectedBarangMarker()
    End Sub

    Private Sub LookUpKategori_CustomDisplayText(sender As Object, e As CustomDisplayTextEventArgs) Handles LookUpKategori.CustomDisplayText
        e.DisplayText = SelectedKategoriMarker()
    End Sub

    Private Sub LOOKUPMERK_CustomDisplayText(sender As Object, e As CustomDisplayTextEventArgs) Handles LOOKUPMERK.CustomDisplayText
        e.DisplayText = SelectedMerkMarker()
    End Sub

    ''' <summary>
    ''' Refreshes the marker as soon as a row is checked or unchecked, not only when the popup
    ''' closes.
    ''' </summary>
    Private Sub LOOKUPSUPPLIERVIEW_SelectionChanged(sender As Object, e As DevExpress.Data.SelectionChangedEventArgs) Handles LOOKUPSUPPLIERVIEW.SelectionChanged
        RefreshLookupMarker(LOOKUPSUPPLIER, SelectedSupplierMarker())
    End Sub

    Private Sub LOOKUPBARANGVIEW_SelectionChanged(sender As Object, e As DevExpress.Data.SelectionChangedEventArgs) Handles LOOKUPBARANGVIEW.SelectionChanged
        RefreshLookupMarker(LOOKUPBARANG, SelectedBarangMarker())
    End Sub

    Private Sub LOOKUPKATEGORIVIEW_SelectionChanged(sender As Object, e As DevExpress.Data.SelectionChangedEventArgs) Handles LOOKUPKATEGORIVIEW.SelectionChanged
        RefreshLookupMarker(LookUpKategori, SelectedKategoriMarker())
    End Sub

    Private Sub LOOKUPMERKVIEW_SelectionChanged(sender As Object, e As DevExpress.Data.SelectionChangedEventArgs) Handles LOOKUPMERKVIEW.SelectionChanged
        RefreshLookupMarker(LOOKUPMERK, SelectedMerkMarker())
    End Sub

    ''' <summary>
    ''' The width is recomputed on every popup open, so it follows the data currently loaded.
    ''' </summary>
    Private Sub LOOKUPSUPPLIER_QueryPopUp(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles LOOKUPSUPPLIER.QueryPopUp
        ApplyLookupAutoWidth(LOOKUPSUPPLIER)
    End Sub

    Private Sub LOOKUPBARANG_QueryPopUp(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles LOOKUPBARANG.QueryPopUp
        ApplyLookupAutoWidth(LOOKUPBARANG)
    End Sub

    Private Sub LookUpKategori_QueryPopUp(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles LookUpKategori.QueryPopUp
        ApplyLookupAutoWidth(LookUpKategori)
    End Sub

    Private Sub LOOKUPMERK_QueryPopUp(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles LOOKUPMERK.QueryPopUp
        ApplyLookupAutoWidth(LOOKUPMERK)
    End Sub

End Class
