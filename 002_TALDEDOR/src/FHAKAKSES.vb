' Manages the access-rights screen for a user picked in LPPENGGUNA. One tab per module holds a
' grid of permission rows, with check boxes for LIHAT, TAMBAH, EDIT, HAPUS and REPORT.
' SetupTabModulesUI builds and orders the tabs, and ConfigureView prepares each grid. For forms
' listed by ShouldHideActionPermissions or ShouldHideReportPermission,
' PermissionView_CustomRowCellEdit and ApplySpecialPermissionVisibility blank out the cells that
' do not apply. Module aliases and the AKUNTANSI form alias are mapped for loading, display and
' saving, and the main menu is refreshed when the edited user is the logged-in one.
Imports MySql.Data.MySqlClient
Imports System.Windows.Forms
Imports DevExpress.Utils
Imports DevExpress.XtraReports.UI
Imports DevExpress.Data.PivotGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraEditors
Imports DevExpress.Data

Partial Public Class FHAKAKSES

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Maps a module name to every name it may be stored under, after trimming and upper-casing.
    ''' For example, " keuangan" gives ["AKUNTANSI","KEUANGAN"]. An unknown name gives a one-item
    ''' list with its upper-cased form, and Nothing or an empty string gives [""].
    ''' </summary>
    Private Function GetLegacyModuleNames(moduleName As String) As List(Of String)
        Dim normalizedModule As String = If(moduleName, "").Trim().ToUpperInvariant()
        Dim aliases As New List(Of String)

        Select Case normalizedModule
            Case "DATA", "MASTER"
                aliases.Add("DATA")
                aliases.Add("MASTER")
            Case "MANAJEMEN STOCK", "MANAJEMEN"
                aliases.Add("MANAJEMEN STOCK")
                aliases.Add("MANAJEMEN")
            Case "AKUNTANSI", "KEUANGAN"
                aliases.Add("AKUNTANSI")
                aliases.Add("KEUANGAN")
            Case "PENGATURAN", "SETUP"
                aliases.Add("PENGATURAN")
                aliases.Add("SETUP")
            Case "INTERNAL", "TUTUPBUKU"
                aliases.Add("INTERNAL")
                aliases.Add("TUTUPBUKU")
            Case Else
                aliases.Add(normalizedModule)
        End Select

        Return aliases.Distinct(StringComparer.OrdinalIgnoreCase).ToList()
    End Function

    Private Function BuildModuleInClause(parameterPrefix As String, moduleNames As IEnumerable(Of String), cmd As MySqlCommand) As String
        Dim values As List(Of String) = moduleNames.ToList()
        Dim placeholders As New List(Of String)

        For i As Integer = 0 To values.Count - 1
            Dim paramName As String = "@" & parameterPrefix & i.ToString()
            placeholders.Add(paramName)
            cmd.Parameters.AddWithValue(paramName, values(i))
        Next

        Return String.Join(",", placeholders)
    End Function

    ''' <summary>
    ''' Calls Form1.MUNCULTOMBOL only when the selected user's code equals Form1.KODE.Caption,
    ''' ignoring case and surrounding spaces. An empty selection never matches, and any exception is
    ''' swallowed so this step cannot stop the caller.
    ''' </summary>
    Private Sub RefreshMainMenuIfCurrentUser()
        Try
            Dim selectedUserCode As String = ""
            If Not LPPENGGUNA Is Nothing AndAlso Not LPPENGGUNA.GetColumnValue("KodePengguna") Is Nothing Then
                selectedUserCode = LPPENGGUNA.GetColumnValue("KodePengguna").ToString().Trim()
            End If

            Dim activeUserCode As String = If(Form1.KODE.Caption, "").Trim()
            If selectedUserCode <> "" AndAlso String.Equals(selectedUserCode, activeUserCode, StringComparison.OrdinalIgnoreCase) Then
                Form1.MUNCULTOMBOL()
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Sets the tab and check-box captions, then builds the INTERNAL grid and the PENGIRIMAN tab on
    ''' first use. The Nothing checks keep repeat calls from adding duplicate controls or a second
    ''' CheckedChanged handler.
    ''' </summary>
    Private Sub SetupTabModulesUI()
        XtraTabPage1.Text = "DATA"
        CHAKSESMASTER.Properties.Caption = "AKSES DATA"

        XtraTabPage2.Text = "PEMBELIAN"
        CHAKSESPEMBELIAN.Properties.Caption = "AKSES PEMBELIAN"

        XtraTabPage3.Text = "PENJUALAN"
        CHAKSESPENJUALAN.Properties.Caption = "AKSES PENJUALAN"

        XtraTabPage4.Text = "MANAJEMEN STOCK"
        CHAKSESMANAJEMEN.Properties.Caption = "AKSES MANAJEMEN STOCK"

        XtraTabPage5.Text = "AKUNTANSI"
        CHAKSESKEUANGAN.Properties.Caption = "AKSES AKUNTANSI"

        XtraTabPage6.Text = "LAPORAN"
        CHAKSESLAPORAN.Properties.Caption = "AKSES LAPORAN"

        XtraTabPage7.Text = "PENGATURAN"
        CHAKSESSETUP.Properties.Caption = "AKSES PENGATURAN"

        XtraTabPage8.Text = "INTERNAL"
        CHAKSESTUTUPBUKU.Properties.Caption = "AKSES INTERNAL"

        If GRIDINTERNAL Is Nothing Then
            GRIDINTERNAL = New DevExpress.XtraGrid.GridControl() ' Tambahkan baru
            GRIDVIEWINTERNAL = New DevExpress.XtraGrid.Views.Grid.GridView()
            GRIDINTERNAL.Dock = System.Windows.Forms.DockStyle.Fill
            GRIDINTERNAL.Enabled = False
            GRIDINTERNAL.MainView = GRIDVIEWINTERNAL
            GRIDINTERNAL.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {GRIDVIEWINTERNAL})
            GRIDVIEWINTERNAL.OptionsView.ShowGroupPanel = False
            XtraTabPage8.Controls.Add(GRIDINTERNAL)
            GRIDINTERNAL.BringToFront()
        End If

        If XtraTabPagePengiriman Is Nothing Then
            XtraTabPagePengiriman = New DevExpress.XtraTab.XtraTabPage() ' Tambahkan baru
            XtraTabPagePengiriman.Name = "XtraTabPagePengiriman"
            XtraTabPagePengiriman.Text = "PENGIRIMAN"
            CHAKSESPENGIRIMAN = New DevExpress.XtraEditors.CheckEdit() ' Tambahkan baru
            CHAKSESPENGIRIMAN.Name = "CHAKSESPENGIRIMAN"
            CHAKSESPENGIRIMAN.Properties.Caption = "AKSES PENGIRIMAN"
            CHAKSESPENGIRIMAN.Dock = System.Windows.Forms.DockStyle.Top
            CHAKSESPENGIRIMAN.Height = 40
            GRIDPENGIRIMAN = New DevExpress.XtraGrid.GridControl() ' Tambahkan baru
            GRIDVIEWPENGIRIMAN = New DevExpress.XtraGrid.Views.Grid.GridView()
            GRIDPENGIRIMAN.Dock = System.Windows.Forms.DockStyle.Fill
            GRIDPENGIRIMAN.Enabled = False
            GRIDPENGIRIMAN.MainView = GRIDVIEWPENGIRIMAN
            GRIDPENGIRIMAN.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {GRIDVIEWPENGIRIMAN})
            GRIDVIEWPENGIRIMAN.OptionsView.ShowGroupPanel = False
            ' The grid is added before the Top-docked check box. Because WinForms docks the
            ' later-added control first, the check box gets its 40-pixel strip and the grid fills
            ' the rest.
            XtraTabPagePengiriman.Controls.Add(GRIDPENGIRIMAN)
            XtraTabPagePengiriman.Controls.Add(CHAKSESPENGIRIMAN)
            ' The lambda drops the event arguments and simply forwards to
            ' CHPENGIRIMAN_CheckedChanged.
            AddHandler CHAKSESPENGIRIMAN.CheckedChanged, Sub() CHPENGIRIMAN_CheckedChanged()
        End If

        ' Rebuilding the collection fixes the tab order: INTERNAL and PENGIRIMAN come right after
        ' MANAJEMEN STOCK, and AKUNTANSI, LAPORAN and PENGATURAN follow them.
        XtraTabControl1.TabPages.Clear()
        XtraTabControl1.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {XtraTabPage1, XtraTabPage2, XtraTabPage3, XtraTabPage4, XtraTabPage8, XtraTabPagePengiriman, XtraTabPage5, XtraTabPage6, XtraTabPage7})
    End Sub


    ''' <summary>
    ''' The two shared editors are created once and registered with every grid that is configured,
    ''' so all views use the same check-box and blank editors.
    ''' </summary>
    Private Sub ConfigureView(view As DevExpress.XtraGrid.Views.Grid.GridView)
        If view Is Nothing Then Exit Sub

        If repoPermissionCheck Is Nothing Then
            repoPermissionCheck = New RepositoryItemCheckEdit()
            repoPermissionCheck.NullStyle = DevExpress.XtraEditors.Controls.StyleIndeterminate.Unchecked
        End If

        If repoPermissionBlank Is Nothing Then
            repoPermissionBlank = New RepositoryItemTextEdit()
            repoPermissionBlank.ReadOnly = True
            repoPermissionBlank.NullText = ""
        End If

        If Not view.GridControl Is Nothing Then
            If Not view.GridControl.RepositoryItems.Contains(repoPermissionCheck) Then
                view.GridControl.RepositoryItems.Add(repoPermissionCheck)
            End If
            If Not view.GridControl.RepositoryItems.Contains(repoPermissionBlank) Then
                view.GridControl.RepositoryItems.Add(repoPermissionBlank)
            End If
        End If

        ' Removing before adding keeps exactly one subscription, even when the same view is
        ' configured more than once.
        RemoveHandler view.CustomRowCellEdit, AddressOf PermissionView_CustomRowCellEdit
        AddHandler view.CustomRowCellEdit, AddressOf PermissionView_CustomRowCellEdit

        ' BeginSort and EndSort batch the sort and group changes so the view re-sorts only once.
        view.BeginSort()
        view.SortInfo.Clear()
        view.ClearGrouping()
        If view.Columns("URUT") IsNot Nothing Then
            view.Columns("URUT").Visible = False
            view.Columns("URUT").SortOrder = ColumnSortOrder.Ascending
        End If
        If view.Columns("MODUL") IsNot Nothing Then
            view.Columns("MODUL").Visible = False
        End If
        If view.Columns("SUBMODUL") IsNot Nothing Then
            view.Columns("SUBMODUL").OptionsColumn.AllowEdit = False
        End If
        If view.Columns("FORM") IsNot Nothing Then
            view.Columns("FORM").OptionsColumn.AllowEdit = False
        End If
        For Each colName As String In {"LIHAT", "TAMBAH", "EDIT", "HAPUS", "REPORT"}
            If view.Columns(colName) IsNot Nothing Then
                view.Columns(colName).ColumnEdit = repoPermissionCheck
            End If
        Next

        ' SUBMODUL becomes group level 0 and is sorted ascending. Within each group, rows keep the
        ' order of the hidden URUT column.
        If view.Columns("URUT") IsNot Nothing Then
            view.SortInfo.Add(New GridColumnSortInfo(view.Columns("URUT"), ColumnSortOrder.Ascending))
        End If
        If view.Columns("SUBMODUL") IsNot Nothing Then
            view.Columns("SUBMODUL").GroupIndex = 0
            view.SortInfo.Add(New GridColumnSortInfo(view.Columns("SUBMODUL"), ColumnSortOrder.Ascending))
        End If

        With view
            .OptionsView.ShowGroupedColumns = True
            .GroupFormat = "SUBMODUL: {1}"
            ' Row handle 1 is the second data row; group rows have negative handles. Together with
            ' the LIHAT column, this is where the focus starts.
            .FocusedRowHandle = 1
            If .Columns("LIHAT") IsNot Nothing Then
                .FocusedColumn = .Columns("LIHAT")
            End If
        End With

        view.EndSort()

        ' Groups exist only after EndSort applies the grouping, so this call has to come last.
        view.ExpandAllGroups()
    End Sub

    ''' <summary>
    ''' Chooses the editor for each cell. LIHAT and group rows (negative handles) keep the column's
    ''' check box. TAMBAH, EDIT and HAPUS get the blank read-only editor for forms that
    ''' ShouldHideActionPermissions lists, and REPORT gets it for forms that
    ''' ShouldHideReportPermission lists. For example, FORM "Laporan Penjualan" shows an empty
    ''' REPORT cell.
    ''' </summary>
    Private Sub PermissionView_CustomRowCellEdit(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.CustomRowCellEditEventArgs)
        If e Is Nothing OrElse e.Column Is Nothing Then Exit Sub

        Dim fieldName As String = e.Column.FieldName
        If fieldName = "TAMBAH" OrElse fieldName = "EDIT" OrElse fieldName = "HAPUS" OrElse fieldName = "REPORT" Then
            Dim view As DevExpress.XtraGrid.Views.Grid.GridView = TryCast(sender, DevExpress.XtraGrid.Views.Grid.GridView)
            If view Is Nothing OrElse e.RowHandle < 0 Then Exit Sub

            Dim formName As String = If(view.GetRowCellValue(e.RowHandle, "FORM"), "").ToString()
            If (fieldName = "REPORT" AndAlso ShouldHideReportPermission(formName)) OrElse ((fieldName = "TAMBAH" OrElse fieldName = "EDIT" OrElse fieldName = "HAPUS") AndAlso ShouldHideActionPermissions(formName)) Then
                e.RepositoryItem = repoPermissionBlank
            Else
                e.RepositoryItem = repoPermissionCheck
            End If
        End If
    End Sub

    ''' <summary>
    ''' Matches the name exactly after trimming and upper-casing, so "  kas masuk" returns True but
    ''' "KAS MASUK 2" does not. "CEK JURNAL EXPERT" is on the list, so renamed AKUNTANSI rows also
    ''' lose these three cells.
    ''' </summary>
    Private Function ShouldHideActionPermissions(formName As String) As Boolean
        Dim formUpper As String = If(formName, "").Trim().ToUpperInvariant()
        If formUpper = "JURNAL UMUM" OrElse formUpper = "CEK JURNAL EXPERT" OrElse formUpper = "KAS MASUK" OrElse formUpper = "KAS KELUAR" Then
            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' Acts only when the module is AKUNTANSI and the table has a FORM column. Convert.ToString
    ''' turns a DBNull FORM into "", which matches neither alias.
    ''' </summary>
    Private Sub NormalizeAkuntansiDisplayNames(moduleName As String, dt As DataTable)
        If dt Is Nothing OrElse Not String.Equals(moduleName, "AKUNTANSI", StringComparison.OrdinalIgnoreCase) OrElse Not dt.Columns.Contains("FORM") Then
            Exit Sub
        End If

        For Each row As DataRow In dt.Rows
            Dim formName As String = Convert.ToString(row("FORM")).Trim()
            ' Sidebar AKUNTANSI tidak lagi menyebut menu legacy yang sudah digabung
            ' ke CEK JURNAL EXPERT, jadi alias lama diarahkan ke nama menu canonical-nya.
            If String.Equals(formName, "JURNAL UMUM", StringComparison.OrdinalIgnoreCase) OrElse
               String.Equals(formName, "JURNAL TRANSAKSI", StringComparison.OrdinalIgnoreCase) Then
                row("FORM") = "CEK JURNAL EXPERT"
            End If
        Next
    End Sub

    ''' <summary>
    ''' This reverses NormalizeAkuntansiDisplayNames. A row shown as CEK JURNAL EXPERT is saved as
    ''' JURNAL UMUM, even if it was loaded as JURNAL TRANSAKSI. The result is trimmed, and Nothing
    ''' becomes "".
    ''' </summary>
    Private Function NormalizeFormNameForSave(moduleName As String, formName As String) As String
        ' UI-only alias in the role-access modal should not create a duplicate
        ' permission row. Saving "CEK JURNAL EXPERT" reuses the canonical row.
        Dim normalizedForm As String = If(formName, "").Trim()
        If String.Equals(moduleName, "AKUNTANSI", StringComparison.OrdinalIgnoreCase) AndAlso _
           String.Equals(normalizedForm, "CEK JURNAL EXPERT", StringComparison.OrdinalIgnoreCase) Then
            Return "JURNAL UMUM"
        End If

        Return normalizedForm
    End Function

    ''' <summary>
    ''' Needs the trailing space: "LAPORAN STOK" matches, but a form named just "LAPORAN" does not.
    ''' The other names must match exactly after trimming and upper-casing.
    ''' </summary>
    Private Function ShouldHideReportPermission(formName As String) As Boolean
        Dim formUpper As String = If(formName, "").Trim().ToUpperInvariant()
        If formUpper.StartsWith("LAPORAN ") OrElse formUpper = "KARYAWAN" OrElse formUpper = "SUB JUDUL" OrElse formUpper = "SUB JUDUL AKUN" OrElse formUpper = "MANUFAKTUR" OrElse formUpper = "STOCK SISA DO" Then
            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' Sets the values to DBNull so the table matches the blank cells chosen in
    ''' PermissionView_CustomRowCellEdit. The check box's NullStyle shows any such value as
    ''' unchecked. A matching row needs the TAMBAH, EDIT, HAPUS and REPORT columns, or the
    ''' assignment throws. Matching uses the current FORM text, so a JURNAL TRANSAKSI row is cleared
    ''' only after NormalizeAkuntansiDisplayNames has renamed it.
    ''' </summary>
    Private Sub ApplySpecialPermissionVisibility(dt As DataTable)
        If dt Is Nothing OrElse Not dt.Columns.Contains("FORM") Then
            Exit Sub
        End If

        For Each row As DataRow In dt.Rows
            Dim formName As String = Convert.ToString(row("FORM"))

            ' Form tanpa tombol TAMBAH, EDIT, HAPUS: kosongkan value permission.
            If ShouldHideActionPermissions(formName) Then
                row("TAMBAH") = DBNull.Value
                row("EDIT") = DBNull.Value
                row("HAPUS") = DBNull.Value
            End If

            ' Laporan render di kolom REPORT mengikuti rule AKSES LAPORAN.
            If ShouldHideReportPermission(formName) Then
                row("REPORT") = DBNull.Value
            End If
        Next
    End Sub

End Class
