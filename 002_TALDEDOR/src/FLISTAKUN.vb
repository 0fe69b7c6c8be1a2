' Shows the chart of accounts in a grouped DevExpress grid, with each account's net debit or
' credit balance summed from vwmsakun. Loading runs on a BackgroundWorker. StartAkunLoad shows a
' wait form and starts the worker, LoadAkunData queries on the worker thread, and the completion
' handler closes the wait form and hands the table to BindAkunData, which formats, adds summaries,
' locks and groups the grid. The toolbar adds, edits, deletes (with a usage check and a history
' insert), opens print preview and exits. The grid context menu opens the ledger for the focused
' account and three audit views that explain footer differences.
Imports MySql.Data.MySqlClient
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Grid

Public Class FLISTAKUN
    ''' <summary>
    ''' These three items are created lazily by SetupAuditContextMenu. A non-Nothing value means the
    ''' item is already in ContextMenuStrip1, which is what stops repeat calls from adding
    ''' duplicates.
    ''' </summary>
    Private menuAuditPiSelisih As ToolStripMenuItem
    Private menuAuditJurnalTidakBalance As ToolStripMenuItem
    Private menuAuditSaldoAkun As ToolStripMenuItem
    ''' <summary>
    ''' This worker is created once by EnsureAkunBackgroundWorker and reused for every reload, so
    ''' its handlers are attached only a single time.
    ''' </summary>
    Private akunLoadWorker As System.ComponentModel.BackgroundWorker
    ''' <summary>
    ''' This wait form is set to Nothing by CloseAkunWait after every load, so ShowAkunWait builds a
    ''' fresh one for the next load.
    ''' </summary>
    Private akunWaitForm As WaitForm1
    ''' <summary>
    ''' Set when a load is asked for while the worker is busy. Any number of such requests collapse
    ''' into one extra reload, which the completion handler starts.
    ''' </summary>
    Private reloadRequested As Boolean = False

    ''' <summary>
    ''' In a grouped grid the focused handle can be a Judul, SubJudul or Grup header row, which has
    ''' no DataRow. Returning Nothing there lets edit and delete reject header rows before they read
    ''' any account fields.
    ''' </summary>
    Private Function GetFocusedAkunRow() As DataRow
        If GridView1 Is Nothing Then Return Nothing
        If GridView1.IsGroupRow(GridView1.FocusedRowHandle) Then Return Nothing

        Return GridView1.GetFocusedDataRow()
    End Function


    ''' <summary>
    ''' Maps permission keys to the bar buttons they control and lets AccessControlHelper enable or
    ''' hide them under the "NAMA AKUNTANSI" entry.
    ''' </summary>
    Sub button()
        Dim buttons As New Dictionary(Of String, DevExpress.XtraBars.BarItem) From {
        {"TAMBAH", brtambah},
        {"EDIT", bredit},
        {"HAPUS", brhapus},
        {"REPORT", brexport}
    }

        AccessControlHelper.ApplyButtonAccess("NAMA AKUNTANSI", buttons)
    End Sub

    ''' <summary>
    ''' Runs after every bind because setting a new DataSource can rebuild the columns, which would
    ''' make them editable again.
    ''' </summary>
    Sub Read_only()
        Dim i As Integer
        For i = 0 To GridView1.Columns.Count - 1
            GridView1.Columns(i).OptionsColumn.AllowEdit = False
        Next
    End Sub

    ''' <summary>
    ''' This is the public entry point for refreshing the list. It returns as soon as the background
    ''' load is queued, before any data reaches the grid.
    ''' </summary>
    Public Sub data_record()
        StartAkunLoad()
    End Sub

    ''' <summary>
    ''' Handlers are attached only when the worker is first created; attaching them again would make
    ''' each completion bind the grid twice.
    ''' </summary>
    Private Sub EnsureAkunBackgroundWorker()
        If akunLoadWorker Is Nothing Then
            akunLoadWorker = New System.ComponentModel.BackgroundWorker()
            AddHandler akunLoadWorker.DoWork, AddressOf AkunLoadWorker_DoWork
            AddHandler akunLoadWorker.RunWorkerCompleted, AddressOf AkunLoadWorker_RunWorkerCompleted
        End If
    End Sub

    ''' <summary>
    ''' Reuses the existing wait form unless it was closed or disposed. Errors are swallowed so that
    ''' a display problem never blocks the load that follows.
    ''' </summary>
    Private Sub ShowAkunWait(description As String)
        Try
            If akunWaitForm Is Nothing OrElse akunWaitForm.IsDisposed Then
                akunWaitForm = New WaitForm1()
            End If

            akunWaitForm.SetCaption("AKUN")
            akunWaitForm.SetDescription(description)
            If Not akunWaitForm.Visible Then
                akunWaitForm.StartPosition = FormStartPosition.CenterScreen
                akunWaitForm.Show(Me)
            End If

            akunWaitForm.BringToFront()
            akunWaitForm.Refresh()
            ' Pumps pending messages so the wait form paints before RunWorkerAsync begins and the
            ' UI thread goes back to waiting.
            Application.DoEvents()
        Catch
            ' Ignore UI timing issues; keep background load running.
        End Try
    End Sub

    ''' <summary>
    ''' Runs on the UI thread from the completion handler. Close and Dispose are both wrapped
    ''' because the form may already be gone.
    ''' </summary>
    Private Sub CloseAkunWait()
        Try
            If akunWaitForm IsNot Nothing AndAlso Not akunWaitForm.IsDisposed Then
                akunWaitForm.Close()
                akunWaitForm.Dispose()
            End If
        Catch
            ' Ignore UI timing issues.
        Finally
            ' Clearing the field in Finally means the next ShowAkunWait never reuses a form that
            ' failed to close.
            akunWaitForm = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Only one load runs at a time. A call during a running load only marks a reload, and the wait
    ''' form is shown before the worker starts.
    ''' </summary>
    Private Sub StartAkunLoad()
        EnsureAkunBackgroundWorker()

        ' Calling RunWorkerAsync on a busy BackgroundWorker throws, so the request is deferred
        ' through reloadRequested instead.
        If akunLoadWorker.IsBusy Then
            reloadRequested = True
            Return
        End If

        reloadRequested = False
        ShowAkunWait("Mengambil data akun dan menghitung summary...")
        akunLoadWorker.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' Runs on the worker thread through DoWork, so it touches no controls. It returns one row per
    ''' account with D and K already split from the net balance.
    ''' </summary>
    Private Function LoadAkunData() As DataTable
        Dim dt As New DataTable()

        bacanote()
        ' Uses its own connection built from konek instead of the shared sqlConnection, which the
        ' UI-thread handlers in this class open and close with bukaDB and TutupDB.
        Using conn As New MySqlConnection(konek)
            conn.Open()
            ' D & K dihitung per akun: jika selisih positif -> D, negatif -> K
            Dim sql As String = "SELECT x.KodeAkun, x.NamaAkun, x.Normal, " &
                                "ROUND(CASE WHEN x.selisih >= 0 THEN x.selisih ELSE 0 END, 2) AS D, " &
                                "ROUND(CASE WHEN x.selisih < 0 THEN ABS(x.selisih) ELSE 0 END, 2) AS K, " &
                                "CONCAT(x.kodejudul, ' - ', x.judul) AS Judul, " &
                                "CONCAT(x.kodesubjudul, ' - ', x.subjudul) AS SubJudul, " &
                                "CONCAT(x.kodegrup, '-', x.grup) AS Grup " &
                                "FROM (" &
                                "    SELECT KodeAkun, NamaAkun, Normal, kodejudul, judul, kodesubjudul, subjudul, kodegrup, grup, " &
                                "           SUM(IFNULL(D,0)) - SUM(IFNULL(K,0)) AS selisih" &
                                "    FROM vwmsakun" &
                                "    GROUP BY KodeAkun, NamaAkun, Normal, kodejudul, judul, kodesubjudul, subjudul, kodegrup, grup " &
                                ") x ORDER BY x.KodeAkun"

            ' Example: an account whose rows total D 1500 and K 400 gets selisih 1100, giving
            ' D=1100.00 and K=0. One totalling D 200 and K 950 gets selisih -750, giving D=0 and
            ' K=750.00. Only one of the two is ever non-zero per account.
            Using da As New MySqlDataAdapter(sql, conn)
                da.Fill(dt)
            End Using
        End Using

        Return dt
    End Function

    ''' <summary>
    ''' Runs on the UI thread from RunWorkerCompleted. Formatting errors are shown in a message box
    ''' and do not stop locking and grouping.
    ''' </summary>
    Private Sub BindAkunData(dt As DataTable)
        Try
            ' Columns are generated from the DataTable, so the field names set by the SELECT
            ' aliases in LoadAkunData are the names every later step depends on.
            GridControl1.DataSource = dt

            ApplyGridHeaderCaps(GridView1)
            ' D and K are indexed directly here, unlike the guarded caption lookups below, so a
            ' missing column raises an error that the Catch reports.
            GridView1.Columns("D").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            GridView1.Columns("D").DisplayFormat.FormatString = "N2"
            GridView1.Columns("K").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            GridView1.Columns("K").DisplayFormat.FormatString = "N2"

            ' Each caption is set only if the column exists, so a changed query does not throw at
            ' this point.
            If GridView1.Columns.ColumnByFieldName("KodeAkun") IsNot Nothing Then
                GridView1.Columns("KodeAkun").Caption = "KodeAkun"
            End If
            If GridView1.Columns.ColumnByFieldName("NamaAkun") IsNot Nothing Then
                GridView1.Columns("NamaAkun").Caption = "NamaAkun"
            End If
            If GridView1.Columns.ColumnByFieldName("Normal") IsNot Nothing Then
                GridView1.Columns("Normal").Caption = "Normal"
            End If
            If GridView1.Columns.ColumnByFieldName("D") IsNot Nothing Then
                GridView1.Columns("D").Caption = "D"
            End If
            If GridView1.Columns.ColumnByFieldName("K") IsNot Nothing Then
                GridView1.Columns("K").Caption = "K"
            End If
            If GridView1.Columns.ColumnByFieldName("Judul") IsNot Nothing Then
                GridView1.Columns("Judul").Caption = "Judul"
            End If
            If GridView1.Columns.ColumnByFieldName("SubJudul") IsNot Nothing Then
                GridView1.Columns("SubJudul").Caption = "SubJudul"
            End If
            If GridView1.Columns.ColumnByFieldName("Grup") IsNot Nothing Then
                GridView1.Columns("Grup").Caption = "Grup"
            End If

            ' Summaries are set after the captions and before BestFitColumns so the footer and
            ' group-row totals are included in the fitted widths.
            SetupAkunSummary()

            GridView1.BestFitColumns()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        ' Read_only and grouping sit outside the Try, so they run even when formatting failed.
        ' grouping needs the Judul, SubJudul and Grup columns.
        Read_only()
        grouping()
    End Sub

    ''' <summary>
    ''' Both the column and group summaries are cleared first, so repeated reloads do not stack
    ''' duplicate totals.
    ''' </summary>
    Private Sub SetupAkunSummary()
        If GridView1 Is Nothing Then Return

        GridView1.OptionsView.ShowFooter = True
        GridView1.GroupSummary.Clear()

        If GridView1.Columns.ColumnByFieldName("D") IsNot Nothing Then
            GridView1.Columns("D").Summary.Clear()
            GridView1.Columns("D").Summary.Add(DevExpress.Data.SummaryItemType.Sum, "D", "{0:n2}")
            ' Adds a per-group sum of D, so each Judul, SubJudul and Grup header shows its own
            ' subtotal next to the grand total in the footer.
            GridView1.GroupSummary.Add(DevExpress.Data.SummaryItemType.Sum, "D", GridView1.Columns("D"), "{0:n2}")
        End If

        If GridView1.Columns.ColumnByFieldName("K") IsNot Nothing Then
            GridView1.Columns("K").Summary.Clear()
            GridView1.Columns("K").Summary.Add(DevExpress.Data.SummaryItemType.Sum, "K", "{0:n2}")
            GridView1.GroupSummary.Add(DevExpress.Data.SummaryItemType.Sum, "K", GridView1.Columns("K"), "{0:n2}")
        End If
    End Sub

    ''' <summary>
    ''' The table is passed back through e.Result, and any exception thrown here shows up as e.Error
    ''' in the completion handler.
    ''' </summary>
    Private Sub AkunLoadWorker_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs)
        e.Result = LoadAkunData()
    End Sub

    ''' <summary>
    ''' The wait form is closed before error handling so it never stays open after a failed query.
    ''' </summary>
    Private Sub AkunLoadWorker_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs)
        CloseAkunWait()

        If e.Error IsNot Nothing Then
            MsgBox(e.Error.Message)
        Else
            Dim dt = TryCast(e.Result, DataTable)
            If dt IsNot Nothing Then
                BindAkunData(dt)
            End If
        End If

        ' The flag is cleared before StartAkunLoad so the restarted load does not immediately
        ' schedule yet another one.
        If reloadRequested Then
            reloadRequested = False
            StartAkunLoad()
        End If
    End Sub

    ''' <summary>
    ''' Nests rows as Judul, then SubJudul, then Grup. ClearGrouping first removes any grouping the
    ''' user made by dragging columns.
    ''' </summary>
    Public Sub grouping()
        GridView1.ClearGrouping()
        GridView1.Columns("Judul").GroupIndex = 0
        GridView1.Columns("SubJudul").GroupIndex = 1
        GridView1.Columns("Grup").GroupIndex = 2

        ' Expanding all groups keeps account rows visible after each reload, since new grouping
        ' starts collapsed.
        GridView1.ExpandAllGroups()
    End Sub

    ''' <summary>
    ''' Safe to call more than once, because each item is added only while its field is still
    ''' Nothing. It does nothing if the form has no context menu.
    ''' </summary>
    Private Sub SetupAuditContextMenu()
        If ContextMenuStrip1 Is Nothing Then Exit Sub

        If menuAuditPiSelisih Is Nothing OrElse menuAuditJurnalTidakBalance Is Nothing OrElse menuAuditSaldoAkun Is Nothing Then
            If menuAuditPiSelisih Is Nothing Then
                menuAuditPiSelisih = New ToolStripMenuItem("AUDIT PI SELISIH (FORM)")
                AddHandler menuAuditPiSelisih.Click, AddressOf MenuAuditPiSelisih_Click
                ' The separator is added only together with the first audit item, so it appears
                ' once between the designer items and the audit entries.
                ContextMenuStrip1.Items.Add(New ToolStripSeparator())
                ContextMenuStrip1.Items.Add(menuAuditPiSelisih)
            End If
            If menuAuditJurnalTidakBalance Is Nothing Then
                menuAuditJurnalTidakBalance = New ToolStripMenuItem("AUDIT JURNAL TIDAK BALANCE")
                AddHandler menuAuditJurnalTidakBalance.Click, AddressOf MenuAuditJurnalTidakBalance_Click
                ContextMenuStrip1.Items.Add(menuAuditJurnalTidakBalance)
            End If
            If menuAuditSaldoAkun Is Nothing Then
                menuAuditSaldoAkun = New ToolStripMenuItem("AUDIT SELISIH SALDO AKUN")
                AddHandler menuAuditSaldoAkun.Click, AddressOf MenuAuditSaldoAkun_Click
                ContextMenuStrip1.Items.Add(menuAuditSaldoAkun)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the form modally with this list as owner, so the list cannot be used until it closes.
    ''' </summary>
    Private Sub MenuAuditPiSelisih_Click(sender As Object, e As EventArgs)
        Dim form As New FAUDITPISELISIH()
        form.ShowDialog(Me)
    End Sub


    Private Sub MenuAuditJurnalTidakBalance_Click(sender As Object, e As EventArgs)
        Try
            ' Caps the dialog at 200 documents, taking the largest absolute differences first.
            Dim dt As DataTable = LoadUnbalancedJurnalDataForAudit(200)
            ' The message points the user to the saldo audit, since a footer difference can also
            ' come from vwmsakun rows that are not part of any unbalanced document.
            If dt Is Nothing OrElse dt.Rows.Count = 0 Then
                PopupHelper.Show(
                        "Tidak ditemukan dokumen jurnal yang tidak balance." & Environment.NewLine &
                        "Jika footer List Akun masih selisih, cek menu 'AUDIT SELISIH SALDO AKUN' karena sumbernya kemungkinan saldo awal/penyesuaian di vwmsakun.",
                        "Audit Jurnal",
                        MessageBoxButtons.OK,
                        MessageBoxIcon.Information
                    )

                Exit Sub
            End If

            ShowUnbalancedJurnalDialog(dt)
        Catch ex As Exception
            PopupHelper.Show(
                "Audit jurnal gagal: " & ex.Message,
                "Audit Jurnal",
                MessageBoxButtons.OK,
                MessageBoxIcon.Warning
            )
        End Try
    End Sub

    Private Sub MenuAuditSaldoAkun_Click(sender As Object, e As EventArgs)
        Try
            ' Any exception from the query or the dialog is reported as a warning instead of
            ' leaving the handler.
            Dim dt As DataTable = LoadSaldoAkunAuditData()
            If dt Is Nothing OrElse dt.Rows.Count = 0 Then
                PopupHelper.Show(
                    "Tidak ada data saldo akun untuk diaudit.",
                    "Audit Saldo Akun",
                    MessageBoxButtons.OK,
                    MessageBoxIcon.Information
                )

                Exit Sub
            End If

            ShowSaldoAkunAuditDialog(dt)
        Catch ex As Exception
            PopupHelper.Show(
                "Audit saldo akun gagal: " & ex.Message,
                "Audit Saldo Akun",
                MessageBoxButtons.OK,
                MessageBoxIcon.Warning
            )
        End Try
    End Sub

    ''' <summary>
    ''' Returns only accounts whose net D minus K is more than 0.01 away from zero, largest first.
    ''' It shows raw totals next to the D/K split that the main grid uses.
    ''' </summary>
    Private Function LoadSaldoAkunAuditData() As DataTable
        Dim dt As New DataTable()

        ' This runs on the UI thread through the shared sqlConnection, unlike the background load.
        ' TutupDB in Finally runs even if the fill throws.
        bukaDB()
        Try
            ' D_tampil and K_tampil use the same split as D and K in LoadAkunData. Example: raw
            ' totals 300 and 300.005 give saldo_bersih -0.01, which the WHERE filter drops, since
            ' ABS must be strictly greater than 0.01.
            Dim sql As String = "SELECT x.KodeAkun, x.NamaAkun, x.Normal, " &
                                "       ROUND(x.total_d_raw, 2) AS total_d_raw, " &
                                "       ROUND(x.total_k_raw, 2) AS total_k_raw, " &
                                "       ROUND(x.selisih, 2) AS saldo_bersih, " &
                                "       CASE WHEN x.selisih >= 0 THEN ROUND(x.selisih, 2) ELSE 0 END AS D_tampil, " &
                                "       CASE WHEN x.selisih < 0 THEN ROUND(ABS(x.selisih), 2) ELSE 0 END AS K_tampil, " &
                                "       CONCAT(x.kodejudul, ' - ', x.judul) AS Judul, " &
                                "       CONCAT(x.kodesubjudul, ' - ', x.subjudul) AS SubJudul, " &
                                "       CONCAT(x.kodegrup, '-', x.grup) AS Grup " &
                                "FROM (" &
                                "    SELECT KodeAkun, NamaAkun, Normal, kodejudul, judul, kodesubjudul, subjudul, kodegrup, grup, " &
                                "           SUM(IFNULL(D,0)) AS total_d_raw, " &
                                "           SUM(IFNULL(K,0)) AS total_k_raw, " &
                                "           SUM(IFNULL(D,0)) - SUM(IFNULL(K,0)) AS selisih " &
                                "   FROM vwmsakun " &
                                "   GROUP BY KodeAkun, NamaAkun, Normal, kodejudul, judul, kodesubjudul, subjudul, kodegrup, grup " &
                                ") x " &
                                "WHERE ABS(x.selisih) > 0.01 " &
                                "ORDER BY ABS(x.selisih) DESC, x.KodeAkun"

            Using cmd As New MySqlCommand(sql, sqlConnection)
                Using da As New MySqlDataAdapter(cmd)
                    da.Fill(dt)
                End Using
            End Using
        Finally
            ' Errors while closing are swallowed so they cannot hide an exception from the query
            ' itself.
            Try
                TutupDB()
            Catch
            End Try
        End Try

        Return dt
    End Function

    ''' <summary>
    ''' Shows the saldo audit modally. A label at the top holds the overall D, K and difference, and
    ''' an unbound grid below has sum footers.
    ''' </summary>
    Private Sub ShowSaldoAkunAuditDialog(dt As DataTable)
        Dim totalTampilD As Decimal = 0D
        Dim totalTampilK As Decimal = 0D

        For Each dr As DataRow In dt.Rows
            Dim dVal As Decimal = 0D
            Dim kVal As Decimal = 0D
            ' Values are converted through strings, so DBNull or text that cannot be parsed counts
            ' as 0 and does not throw.
            Decimal.TryParse(Convert.ToString(dr("D_tampil")), dVal)
            Decimal.TryParse(Convert.ToString(dr("K_tampil")), kVal)
            totalTampilD += dVal
            totalTampilK += kVal
        Next

        Dim form As New XtraForm With {
        .Text = "Audit Selisih Saldo Akun",
        .StartPosition = FormStartPosition.CenterParent,
        .Size = New Size(1100, 620)
    }

        Dim ringkasan As New LabelControl With {
        .Dock = DockStyle.Top,
        .Padding = New Padding(8),
        .AutoSizeMode = LabelAutoSizeMode.Vertical,
        .Height = 48
    }
        ' Selisih is total D minus total K over the listed accounts only, since rows within the
        ' 0.01 tolerance were already filtered out.
        ringkasan.Text = "Total D=" & Format$(totalTampilD, "N2") &
                     " | Total K=" & Format$(totalTampilK, "N2") &
                     " | Selisih=" & Format$(totalTampilD - totalTampilK, "N2") &
                     "  (sumber: vwmsakun, bukan dokumen jurnal per kodeph)"

        Dim audit As New GridControl()
        Dim view As New GridView()
        audit.Dock = DockStyle.Fill
        audit.MainView = view
        audit.ViewCollection.Add(view)
        audit.DataSource = dt
        view.OptionsBehavior.Editable = False
        view.OptionsView.ShowGroupPanel = False
        view.OptionsView.ShowFooter = True

        ' Each numeric column gets N2 display and a footer sum. Columns missing from the table are
        ' skipped.
        For Each col As String In {"total_d_raw", "total_k_raw", "saldo_bersih", "D_tampil", "K_tampil"}
            If view.Columns(col) IsNot Nothing Then
                view.Columns(col).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                view.Columns(col).DisplayFormat.FormatString = "N2"
                view.Columns(col).Summary.Add(DevExpress.Data.SummaryItemType.Sum, col, "{0:n2}")
            End If
        Next

        If view.Columns("KodeAkun") IsNot Nothing Then view.Columns("KodeAkun").Caption = "Kode Akun"
        If view.Columns("NamaAkun") IsNot Nothing Then view.Columns("NamaAkun").Caption = "Nama Akun"
        If view.Columns("total_d_raw") IsNot Nothing Then view.Columns("total_d_raw").Caption = "D Raw"
        If view.Columns("total_k_raw") IsNot Nothing Then view.Columns("total_k_raw").Caption = "K Raw"
        If view.Columns("saldo_bersih") IsNot Nothing Then view.Columns("saldo_bersih").Caption = "Saldo Bersih"
        If view.Columns("D_tampil") IsNot Nothing Then view.Columns("D_tampil").Caption = "D Tampil"
        If view.Columns("K_tampil") IsNot Nothing Then view.Columns("K_tampil").Caption = "K Tampil"

        view.BestFitColumns()

        ' Adding the Fill grid before the Top label lets WinForms dock the label first, so the
        ' grid fills only the space below it.
        form.Controls.Add(audit)
        form.Controls.Add(ringkasan)
        form.ShowDialog(Me)
        ' A form shown with ShowDialog is hidden on close, not disposed, so it is released
        ' explicitly.
        form.Dispose()
    End Sub

    ''' <summary>
    ''' Works in two passes. A grouped SQL query finds candidate kodeph values whose SALDOD and
    ''' SALDOK differ. Each candidate is then re-totalled from LoadAkunJurnalByKodePh and kept only
    ''' if that total also differs by more than 0.01. The result is sorted by absolute difference
    ''' and cut to maxRows.
    ''' </summary>
    Private Function LoadUnbalancedJurnalDataForAudit(Optional maxRows As Integer = 200) As DataTable
        Dim dtRaw As New DataTable()
        Dim dtHasil As New DataTable()
        dtHasil.Columns.Add("kodeph", GetType(String))
        dtHasil.Columns.Add("total_debet", GetType(Decimal))
        dtHasil.Columns.Add("total_kredit", GetType(Decimal))
        dtHasil.Columns.Add("selisih", GetType(Decimal))
        dtHasil.Columns.Add("abs_selisih", GetType(Decimal))

        Try
            bukaDB()
            ' This first pass only picks candidates. The sums it uses for HAVING and ORDER BY are
            ' not returned, only the kodeph values.
            Dim sql As String = "SELECT kodeph " &
                                "FROM vwakunjurnalbfexport " &
                                "GROUP BY kodeph " &
                                "HAVING ABS(SUM(IFNULL(SALDOD,0)) - SUM(IFNULL(SALDOK,0))) > @tol " &
                                "ORDER BY ABS(SUM(IFNULL(SALDOD,0)) - SUM(IFNULL(SALDOK,0))) DESC"

            Using cmd As New MySqlCommand(sql, sqlConnection)
                ' The tolerance is sent as a parameter, so exactly 0.01 counts as balanced in both
                ' passes.
                cmd.Parameters.AddWithValue("@tol", 0.01D)
                Using da As New MySqlDataAdapter(cmd)
                    da.Fill(dtRaw)
                End Using
            End Using
        Finally
            Try
                TutupDB()
            Catch
            End Try
        End Try

        ' Pastikan hasil audit sama dengan logika posting dokumen.
        For Each drOriginal As DataRow In dtRaw.Rows
            ' Blank or whitespace kodeph values are skipped, since they cannot be looked up
            ' individually.
            Dim kodePh As String = Convert.ToString(drOriginal("kodeph")).Trim()
            If String.IsNullOrWhiteSpace(kodePh) Then Continue For

            ' A candidate with no rows from this lookup is dropped silently, so it never appears
            ' in the dialog.
            Dim dtByPosting = LoadAkunJurnalByKodePh(kodePh)

            If dtByPosting Is Nothing OrElse dtByPosting.Rows.Count = 0 Then Continue For

            Dim totalDebet As Decimal = 0D
            Dim totalKredit As Decimal = 0D

            For Each drPosting As DataRow In dtByPosting.Rows
                Dim d As Decimal = 0D
                Dim k As Decimal = 0D
                Decimal.TryParse(Convert.ToString(drPosting("SALDOD")), d)
                Decimal.TryParse(Convert.ToString(drPosting("SALDOK")), k)
                totalDebet += d
                totalKredit += k
            Next

            ' Rounded to 2 places before the tolerance test. Example: debet 2500.00 and kredit
            ' 2450.50 give 49.50, which is kept.
            Dim selisih As Decimal = Math.Round(totalDebet - totalKredit, 2)
            If Math.Abs(selisih) > 0.01D Then
                Dim drHasil As DataRow = dtHasil.NewRow()
                drHasil("kodeph") = kodePh
                drHasil("total_debet") = Math.Round(totalDebet, 2)
                drHasil("total_kredit") = Math.Round(totalKredit, 2)
                drHasil("selisih") = selisih
                drHasil("abs_selisih") = Math.Abs(selisih)
                dtHasil.Rows.Add(drHasil)
            End If
        Next

        ' abs_selisih exists only so this DataView can sort by magnitude, so a -300 difference
        ' comes before a +120 one.
        Dim dv As New DataView(dtHasil)
        dv.Sort = "abs_selisih DESC"
        Dim dtFinal As DataTable = dtHasil.Clone()
        ' Clone copies the schema without rows. With maxRows 200 and 350 matches, rows 0 to 199
        ' are imported. A maxRows of zero or less becomes Integer.MaxValue, so every match is
        ' kept.
        For i As Integer = 0 To Math.Min(If(maxRows <= 0, Integer.MaxValue, maxRows), dv.Count) - 1
            dtFinal.ImportRow(dv(i).Row)
        Next

        ' The helper column is dropped after sorting so the dialog shows only kodeph, the totals
        ' and the signed selisih.
        If dtFinal.Columns.Contains("abs_selisih") Then
            dtFinal.Columns.Remove("abs_selisih")
        End If

        Return dtFinal
    End Function

    ''' <summary>
    ''' Follows the same layout and dispose pattern as ShowSaldoAkunAuditDialog, with debet, kredit
    ''' and selisih columns summed in the footer.
    ''' </summary>
    Private Sub ShowUnbalancedJurnalDialog(dt As DataTable)
        Dim form As New XtraForm With {
            .Text = "Audit Jurnal Tidak Balance",
            .StartPosition = FormStartPosition.CenterParent,
            .Size = New Size(900, 560)
        }

        Dim ringkasan As New LabelControl With {
            .Dock = DockStyle.Top,
            .Padding = New Padding(8),
            .AutoSizeMode = LabelAutoSizeMode.Vertical,
            .Height = 42
        }
        ' The count shown is after the maxRows cap, so it can be lower than the real number of
        ' unbalanced documents.
        ringkasan.Text = "Ditemukan " & dt.Rows.Count.ToString() & " dokumen tidak balance. Fokus perbaikan pada kolom Selisih terbesar."

        Dim audit As New GridControl()
        Dim view As New GridView()
        audit.Dock = DockStyle.Fill
        audit.MainView = view
        audit.ViewCollection.Add(view)
        audit.DataSource = dt
        view.OptionsBehavior.Editable = False
        view.OptionsView.ShowGroupPanel = False
        view.OptionsView.ShowFooter = True

        If view.Columns("kodeph") IsNot Nothing Then view.Columns("kodeph").Caption = "Kode Dokumen"
        If view.Columns("total_debet") IsNot Nothing Then
            view.Columns("total_debet").Caption = "Total Debet"
            view.Columns("total_debet").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            view.Columns("total_debet").DisplayFormat.FormatString = "N2"
            view.Columns("total_debet").Summary.Add(DevExpress.Data.SummaryItemType.Sum, "total_debet", "{0:n2}")
        End If
        If view.Columns("total_kredit") IsNot Nothing Then
            view.Columns("total_kredit").Caption = "Total Kredit"
            view.Columns("total_kredit").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            view.Columns("total_kredit").DisplayFormat.FormatString = "N2"
            view.Columns("total_kredit").Summary.Add(DevExpress.Data.SummaryItemType.Sum, "total_kredit", "{0:n2}")
        End If
        If view.Columns("selisih") IsNot Nothing Then
            view.Columns("selisih").Caption = "Selisih (D-K)"
            view.Columns("selisih").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            view.Columns("selisih").DisplayFormat.FormatString = "N2"
            view.Columns("selisih").Summary.Add(DevExpress.Data.SummaryItemType.Sum, "selisih", "{0:n2}")
        End If

        view.BestFitColumns()

        form.Controls.Add(audit)
        form.Controls.Add(ringkasan)
        form.ShowDialog(Me)
        form.Dispose()
    End Sub


    ''' <summary>
    ''' data_record only starts the background load, so button access and the context menu are set
    ''' up while the data is still loading.
    ''' </summary>
    Private Sub FLISTAKUN_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        data_record()
        button()

        ' The menu is attached to the grid control, so it opens on right-click anywhere in the
        ' grid, including group rows.
        GridControl1.ContextMenuStrip = ContextMenuStrip1

        SetupAuditContextMenu()
    End Sub

    Private Sub BTNTAMBAH_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles brtambah.ItemClick
        ' Uses the default instance of FEDITAKUN, so repeated clicks bring the same form forward
        ' instead of opening new ones.
        FEDITAKUN.Show() : FEDITAKUN.Focus()
    End Sub

    Private Sub BTNEDIT_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles bredit.ItemClick
        ' Header rows are rejected here because they carry no account code to edit.
        Dim rowData = GetFocusedAkunRow()
        If rowData Is Nothing Then
            MsgBox("Pilih baris akun detail (bukan Judul/SubJudul/Grup).", vbInformation)
            Exit Sub
        End If

        Dim form As New FEDITAKUN()
        ' Indices 0, 1 and 2 follow the column order of the SELECT in LoadAkunData: KodeAkun,
        ' NamaAkun, Normal. Reordering that query would change what these fields receive.
        form.txtkdakun.Text = rowData(0).ToString()
        form.txtnamaakun.Text = rowData(1).ToString()
        form.cbonormal.Text = rowData(2).ToString()
        form.Show()
        ' datarecord is called after Show, once the text boxes above already hold the account's
        ' values.
        form.datarecord()
    End Sub

    Private Sub BTNKELUAR_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles brkeluar.ItemClick
        ' The form closes only if the user confirms.
        If MsgBox("Yakin Ingin Keluar Dari List Akun?", vbYesNo, "Exit") = vbYes Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Inserts a history row naming the current user and the deleted account. It reads the code and
    ''' name from the row still focused in GridView1, so it must run before the grid is rebound.
    ''' </summary>
    Sub hapustrhistori()
        Try
            ' A reader left open would block new commands on the shared connection, so any open
            ' reader is closed first.
            If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()

            bukaDB()
            sqlCommand = New MySqlCommand("insert xyz (kodepengguna, namapengguna, kodetransaksi, status, jumlahedit, tanggal) values(@kodepengguna, @namapengguna, @kodetransaksi, @status, 0, @tanggal)", sqlConnection)
            sqlCommand.Parameters.AddWithValue("@kodepengguna", Form1.KODE.Caption)
            sqlCommand.Parameters.AddWithValue("@namapengguna", Form1.NAMA.Caption)
            ' Column 0 is KodeAkun and column 1 is NamaAkun, following the query order in
            ' LoadAkunData.
            sqlCommand.Parameters.AddWithValue("@kodetransaksi", GridView1.GetFocusedDataRow()(0).ToString)
            sqlCommand.Parameters.AddWithValue("@status", "HAPUS AKUN-" & GridView1.GetFocusedDataRow()(1).ToString)
            ' The timestamp is formatted on the client as yyyy-MM-dd HH:mm:ss from the local
            ' clock.
            sqlCommand.Parameters.AddWithValue("@tanggal", Format(Now, "yyyy-MM-dd HH:mm:ss"))
            sqlReader = sqlCommand.ExecuteReader()
            sqlReader.Read()

        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
            Call TutupDB()
        End Try

    End Sub
    ''' <summary>
    ''' Deletes an account only if vwdsrakuntansigabungan has no rows for its code. After a delete
    ''' it writes a history row and reloads the list.
    ''' </summary>
    Private Sub BTNHAPUS_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles brhapus.ItemClick
        Dim rowData = GetFocusedAkunRow()
        If rowData Is Nothing Then
            MsgBox("Judul, SubJudul, dan Grup tidak boleh dihapus. Pilih akun detail.", vbInformation)
            Exit Sub
        End If

        ' DataRow lookup by name ignores case, so "namaakun" matches the NamaAkun column.
        If MsgBox("Apakah Nama Akun " & rowData("namaakun").ToString() & " Akan dihapus?", vbYesNo) = vbYes Then
            Try
                Call bukaDB()
                ' Any matching row means the account is still in use, so the delete is refused.
                sqlCommand = New MySqlCommand("Select * from vwdsrakuntansigabungan where kodeakun = @kodeakun", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@kodeakun", rowData(0).ToString)
                sqlReader = sqlCommand.ExecuteReader()
                sqlReader.Read()
                If sqlReader.HasRows = True Then
                    ' The reader is closed before running another command on the same connection,
                    ' since MySqlConnection allows only one open reader at a time.
                    If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
                    MsgBox("Sudah Terdapat Data Pada Akun. Hapus terlebih dahulu Akun!", vbInformation)
                ElseIf sqlReader.HasRows = False Then
                    If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()

                    Try
                        ' If the delete fails, the error is shown and the handler exits, so no
                        ' history row is written and the list is not reloaded.
                        sqlCommand = New MySqlCommand("delete from msakun where kodeakun = @kodeakun", sqlConnection)
                        sqlCommand.Parameters.AddWithValue("@kodeakun", rowData("kodeakun").ToString)
                        sqlReader = sqlCommand.ExecuteReader()
                        sqlReader.Read()
                    Catch ex As Exception
                        MsgBox(ex.ToString)
                        Exit Sub
                    End Try

                    If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
                    ' The history row is written before data_record, while the grid still shows
                    ' the deleted account as focused.
                    Call hapustrhistori()
                    Call data_record()
                End If

            Catch ex As Exception
                MsgBox(ex.Message)
            Finally
                If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
                Call TutupDB()
            End Try
        End If
    End Sub

    Private Sub BTNEXCEL_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles brexport.ItemClick
        ' Opens the grid's ribbon print preview, from which the grid can be printed or exported.
        GridControl1.ShowRibbonPrintPreview()
    End Sub

    Private Sub BUKUBESARToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BUKUBESARToolStripMenuItem.Click
        ' This uses GetFocusedDataRow directly, so on a group header row it returns Nothing and
        ' the check below catches it.
        Dim row As DataRow = GridView1.GetFocusedDataRow()

        ' Contains ignores case, so "kodeakun" matches the KodeAkun column from LoadAkunData.
        If row Is Nothing OrElse Not row.Table.Columns.Contains("kodeakun") Then
            MsgBox("Pilih baris akun terlebih dahulu.", vbInformation)
            Exit Sub
        End If

        ' Uses the default FBUKUBESAR instance as an MDI child of Form1, so the same ledger window
        ' is reused.
        FBUKUBESAR.MdiParent = Form1
        FBUKUBESAR.Show()
        FBUKUBESAR.Focus()

        ' The account code is set after Show, on the already-loaded LookUpEdit1.
        FBUKUBESAR.LookUpEdit1.EditValue = row("kodeakun")
    End Sub
End Class
