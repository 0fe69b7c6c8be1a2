' Shows the active flags from traudit_sumber_error_beli, joined to their trpidetail rows, filtered
' by PI code and issue type, and exports the grid to an Excel workbook. The constructor builds the
' controls in code and wires the events. The form's Load, Filter and Refresh all go through
' LoadData. LoadData opens the database with bukaDB, then runs SyncResolvedAuditFlags to close
' flags whose detail row no longer shows the problem, then queries, binds and formats the grid.
' TutupDB runs in the Finally block.
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Grid
Imports MySql.Data.MySqlClient

Public Class FAUDITPISELISIH

    ''' <summary>
    ''' Lays out the form, then attaches the handlers. The Load event triggers the first LoadData,
    ''' so the grid fills as soon as the form opens.
    ''' </summary>
    Public Sub New()
        Me.Text = "Audit PI Selisih"
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Width = 1200
        Me.Height = 700

        BuildUi()

        AddHandler Me.Load, AddressOf FrmLoad
        AddHandler btnFilter.Click, AddressOf BtnFilterClick
        AddHandler btnRefresh.Click, AddressOf BtnRefreshClick
        AddHandler btnExport.Click, AddressOf BtnExportClick
        AddHandler btnTutup.Click, Sub() Me.Close()
    End Sub

    Private Sub BuildUi()
        ' A height of 84 leaves room for two rows: the filter inputs and buttons near Top 8–14,
        ' and lblInfo at Top 46.
        Dim top As New PanelControl() With {
            .Dock = DockStyle.Top,
            .Height = 84
        }

        Dim lb1 As New LabelControl() With {.Text = "Kode PI:", .AutoSize = True, .Left = 12, .Top = 14}
        txtKodePi.Left = 70
        txtKodePi.Top = 10
        txtKodePi.Width = 170

        Dim lb2 As New LabelControl() With {.Text = "Issue:", .AutoSize = True, .Left = 260, .Top = 14}
        cboIssue.Left = 310
        cboIssue.Top = 10
        cboIssue.Width = 220
        ' With text editing disabled, only the three listed values can be chosen. LoadData maps
        ' "SEMUA" to an empty issue filter. DISKON100_OR_BONUS is not offered because LoadData's
        ' query always excludes it.
        cboIssue.Properties.TextEditStyle = TextEditStyles.DisableTextEditor
        cboIssue.Properties.Items.AddRange(New Object() {"SEMUA", "KODEBARANG_1", "HARGATOTAL_NEGATIF"})
        cboIssue.SelectedIndex = 0

        btnFilter.Text = "Filter"
        btnFilter.Left = 550
        btnFilter.Top = 8
        btnFilter.Width = 90

        btnRefresh.Text = "Refresh"
        btnRefresh.Left = 646
        btnRefresh.Top = 8
        btnRefresh.Width = 90

        btnExport.Text = "Export Excel"
        btnExport.Left = 742
        btnExport.Top = 8
        btnExport.Width = 110

        btnTutup.Text = "Tutup"
        btnTutup.Left = 858
        btnTutup.Top = 8
        btnTutup.Width = 90

        lblInfo.Left = 12
        lblInfo.Top = 46
        lblInfo.Width = 1160
        lblInfo.Height = 30
        lblInfo.Text = "Data penandaan sumber selisih PI dari tabel audit."

        top.Controls.Add(lb1)
        top.Controls.Add(txtKodePi)
        top.Controls.Add(lb2)
        top.Controls.Add(cboIssue)
        top.Controls.Add(btnFilter)
        top.Controls.Add(btnRefresh)
        top.Controls.Add(btnExport)
        top.Controls.Add(btnTutup)
        top.Controls.Add(lblInfo)

        gridAudit.Dock = DockStyle.Fill
        gridAudit.MainView = viewAudit
        gridAudit.ViewCollection.Add(viewAudit)
        viewAudit.OptionsBehavior.Editable = False
        viewAudit.OptionsBehavior.ReadOnly = True
        viewAudit.OptionsView.ColumnAutoWidth = False
        ' The auto-filter row lets the user narrow the loaded rows further on the client without
        ' another query.
        viewAudit.OptionsView.ShowAutoFilterRow = True
        viewAudit.OptionsView.EnableAppearanceEvenRow = True
        viewAudit.OptionsView.EnableAppearanceOddRow = True

        ' The Fill grid is added before the Top panel so the panel docks first and the grid takes
        ' only the remaining space.
        Me.Controls.Add(gridAudit)
        Me.Controls.Add(top)
    End Sub

    Private Sub FrmLoad(sender As Object, e As EventArgs)
        LoadData()
    End Sub

    Private Sub BtnFilterClick(sender As Object, e As EventArgs)
        LoadData()
    End Sub

    ''' <summary>
    ''' Resets both filters to their "show all" state before reloading. Index 0 is "SEMUA", which
    ''' LoadData turns into an empty issue parameter.
    ''' </summary>
    Private Sub BtnRefreshClick(sender As Object, e As EventArgs)
        txtKodePi.Text = ""
        cboIssue.SelectedIndex = 0
        LoadData()
    End Sub

    ''' <summary>
    ''' Returns the trimmed caption of Form1.KODE. If the form or label is missing, the caption is
    ''' blank, or any exception occurs, it returns "SISTEM" instead, so the result is never empty.
    ''' </summary>
    Private Function GetCurrentUserCode() As String
        Try
            If Form1 IsNot Nothing AndAlso Form1.KODE IsNot Nothing Then
                Dim userCode As String = Form1.KODE.Caption.Trim()
                If userCode <> "" Then
                    Return userCode
                End If
            End If
        Catch
        End Try

        Return "SISTEM"
    End Function

    ''' <summary>
    ''' Closes active flags (NULL is_active counts as active), setting resolved_by and resolved_at,
    ''' when any of these holds: the issue is DISKON100_OR_BONUS; no matching detail row exists; the
    ''' detail's DLT is not '0'; or the detail no longer matches the flagged issue. Example: a
    ''' KODEBARANG_1 flag whose detail now has kodebarang '5' fails the '1' test, so NOT(...) is
    ''' true and the flag is closed.
    ''' </summary>
    Private Sub SyncResolvedAuditFlags()
        Try
            Dim userCode As String = GetCurrentUserCode()
            ' The join casts trpidetail.ID to CHAR because detail_id is compared as text. The same
            ' join appears in LoadData's select.
            Dim sqlResolved As String = "UPDATE traudit_sumber_error_beli a " &
                                       "LEFT JOIN trpidetail d " &
                                       "       ON d.kodepi = a.kodepi " &
                                       "      AND CAST(d.ID AS CHAR) = a.detail_id " &
                                       "SET a.is_active = 0, " &
                                       "    a.resolved_by = @resolved_by, " &
                                       "    a.resolved_at = NOW() " &
                                       "WHERE COALESCE(a.is_active,1) = 1 " &
                                       "  AND ( " &
                                       "      a.issue_code = 'DISKON100_OR_BONUS' " &
                                       "       OR  " &
                                       "      d.ID IS NULL " &
                                       "       OR COALESCE(d.DLT,'0') <> '0' " &
                                       "       OR (a.issue_code = 'KODEBARANG_1' AND NOT (COALESCE(d.kodebarang,'') = '1' AND COALESCE(d.DLT,'0') = '0')) " &
                                       "       OR (a.issue_code = 'HARGATOTAL_NEGATIF' AND NOT (COALESCE(d.hargatotal,0) < 0 AND COALESCE(d.DLT,'0') = '0')) " &
                                       "  )"

            ' This statement uses sqlConnection, while the select in LoadData uses konek. Any
            ' error is swallowed, so loading continues even if the update fails.
            Using cmdResolved As New MySqlCommand(sqlResolved, sqlConnection)
                cmdResolved.Parameters.AddWithValue("@resolved_by", userCode)
                cmdResolved.ExecuteNonQuery()
            End Using
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' RowCount is checked first so an empty grid gives a message instead of an empty workbook. The
    ''' default file name is stamped with the current time, e.g. Audit_PI_Selisih_ followed by
    ''' yyyyMMdd_HHmmss.
    ''' </summary>
    Private Sub BtnExportClick(sender As Object, e As EventArgs)
        Try
            If viewAudit Is Nothing OrElse viewAudit.RowCount = 0 Then
                MsgBox("Tidak ada data untuk diexport.", vbInformation)
                Exit Sub
            End If

            Using sfd As New SaveFileDialog()
                sfd.Filter = "Excel Workbook (*.xlsx)|*.xlsx"
                sfd.FileName = "Audit_PI_Selisih_" & Format(Now, "yyyyMMdd_HHmmss") & ".xlsx"
                If sfd.ShowDialog() <> DialogResult.OK Then Exit Sub

                ' A cancelled dialog exits above. Export failures are reported through the Catch
                ' block's message box.
                gridAudit.ExportToXlsx(sfd.FileName)
                MsgBox("Export berhasil: " & sfd.FileName, vbInformation)
            End Using
        Catch ex As Exception
            MsgBox(ex.Message, vbCritical)
        End Try
    End Sub

    ''' <summary>
    ''' The order matters: the connection is opened, flags are synced, the filtered rows are
    ''' queried, the grid is bound and its numeric columns formatted, and the info label shows the
    ''' row count.
    ''' </summary>
    Private Sub LoadData()
        Dim dt As New DataTable()

        Try
            bukaDB()
            SyncResolvedAuditFlags()

            ' An empty parameter disables that filter. For example, a blank PI code with "SEMUA"
            ' gives '' for both, so every active flag except DISKON100_OR_BONUS is returned,
            ' newest flagged_at first. The LEFT JOIN with COALESCE gives 0 for the numeric fields
            ' when no detail row matches.
            Dim sql As String =
                "SELECT a.kodepi, a.detail_id, a.kodebarang, a.issue_code, a.issue_desc, " &
                "COALESCE(d.qty,0) AS qty, COALESCE(d.hargasatuan,0) AS hargasatuan, COALESCE(d.hargatotal,0) AS hargatotal, " &
                "COALESCE(d.diskon1,0) AS diskon1, COALESCE(d.diskon2,0) AS diskon2, COALESCE(d.diskon3,0) AS diskon3, " &
                "COALESCE(a.catatan,'') AS catatan, COALESCE(a.flagged_by,'') AS flagged_by, a.flagged_at " &
                "FROM traudit_sumber_error_beli a " &
                "LEFT JOIN trpidetail d " &
                "       ON d.kodepi = a.kodepi " &
                "      AND CAST(d.ID AS CHAR) = a.detail_id " &
                "WHERE COALESCE(a.is_active,1) = 1 " &
                "  AND a.issue_code <> 'DISKON100_OR_BONUS' " &
                "  AND (@kodepi = '' OR a.kodepi = @kodepi) " &
                "  AND (@issue = '' OR a.issue_code = @issue) " &
                "ORDER BY a.flagged_at DESC, a.kodepi, a.detail_id"

            Using da As New MySqlDataAdapter(sql, konek)
                da.SelectCommand.Parameters.AddWithValue("@kodepi", txtKodePi.Text.Trim())
                Dim issueSel As String = ""
                If cboIssue.EditValue IsNot Nothing Then
                    issueSel = cboIssue.EditValue.ToString().Trim()
                End If
                ' "SEMUA" becomes '' so the query's (@issue = '' OR ...) test matches every issue
                ' code.
                If issueSel = "SEMUA" Then issueSel = ""
                da.SelectCommand.Parameters.AddWithValue("@issue", issueSel)
                da.Fill(dt)
            End Using

            gridAudit.DataSource = dt
            ApplyGridHeaderCaps(viewAudit)

            ' Each format is applied only if the column exists, because the column set comes from
            ' the query result. The six numeric columns are shown with two decimals.
            If viewAudit.Columns.ColumnByFieldName("qty") IsNot Nothing Then
                viewAudit.Columns("qty").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                viewAudit.Columns("qty").DisplayFormat.FormatString = "N2"
            End If
            If viewAudit.Columns.ColumnByFieldName("hargasatuan") IsNot Nothing Then
                viewAudit.Columns("hargasatuan").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                viewAudit.Columns("hargasatuan").DisplayFormat.FormatString = "N2"
            End If
            If viewAudit.Columns.ColumnByFieldName("hargatotal") IsNot Nothing Then
                viewAudit.Columns("hargatotal").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                viewAudit.Columns("hargatotal").DisplayFormat.FormatString = "N2"
            End If
            If viewAudit.Columns.ColumnByFieldName("diskon1") IsNot Nothing Then
                viewAudit.Columns("diskon1").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                viewAudit.Columns("diskon1").DisplayFormat.FormatString = "N2"
            End If
            If viewAudit.Columns.ColumnByFieldName("diskon2") IsNot Nothing Then
                viewAudit.Columns("diskon2").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                viewAudit.Columns("diskon2").DisplayFormat.FormatString = "N2"
            End If
            If viewAudit.Columns.ColumnByFieldName("diskon3") IsNot Nothing Then
                viewAudit.Columns("diskon3").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                viewAudit.Columns("diskon3").DisplayFormat.FormatString = "N2"
            End If

            viewAudit.BestFitColumns()
            ' Replaces the initial description with the row count, formatted with thousands
            ' separators and no decimals.
            lblInfo.Text = "Total baris audit: " & dt.Rows.Count.ToString("N0")
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            ' Closing is wrapped separately so a failure to close neither raises a new error nor
            ' hides the earlier message.
            Try
                TutupDB()
            Catch
            End Try
        End Try
    End Sub

End Class
