' Runs month-end journal closing for a chosen month and year, and keeps a staging workflow for
' adjustment journals that reconcile FIFO inventory value with balance-sheet balances per
' inventory account. The main close button works on a background task with its own connection. It
' records a period lock in mstutupbuku, measures the FIFO-versus-balance difference, counts and
' optionally repairs payable and receivable invoice statuses, and logs a draft adjustment to the
' action panel. The draft buttons write the same computed lines into trjurnal_staging_header and
' trjurnal_staging_detail, post an approved draft into trjurnalheader and trjurnaldetail in one
' transaction, or soft-delete it again. Helpers that have an overload taking a MySqlConnection let
' the worker avoid the shared sqlConnection, while the handlers share currentDraftNo, int_bulan
' and the log memo.
Imports DevExpress.XtraBars
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports MySql.Data.MySqlClient

Public Class FEDITTUTUPJURNAL
    ''' <summary>
    ''' Month number (1–12) set by bulan() from ComboBox1. Every handler reads it after calling
    ''' bulan(), and the background close task reads it from the worker thread.
    ''' </summary>
    Public int_bulan As Integer
    Private aksiStatusLabel As DevExpress.XtraEditors.LabelControl
    Private aksiProgress As DevExpress.XtraEditors.ProgressBarControl
    Private aksiMemo As DevExpress.XtraEditors.MemoEdit
    ''' <summary>
    ''' Grid of staging draft headers, built in code inside GroupControlAksi. Its focused row sets
    ''' currentDraftNo.
    ''' </summary>
    Private draftGrid As GridControl
    Private draftView As GridView
    ''' <summary>
    ''' Draft number that the preview, post and rollback actions target. It is set by focusing a
    ''' grid row and after a save or a post, and it is empty when nothing is selected.
    ''' </summary>
    Private currentDraftNo As String = ""

    ''' <summary>
    ''' Maps the three-letter month codes JAN–DEC to 1–12. Any other text leaves int_bulan
    ''' unchanged, so the value from the last match (0 before any match) stays in place. Callers
    ''' therefore check the 1–12 range right after calling this.
    ''' </summary>
    Public Sub bulan()
        Try
            Select Case ComboBox1.Text
                Case "JAN"
                    int_bulan = 1
                Case "FEB"
                    int_bulan = 2
                Case "MAR"
                    int_bulan = 3
                Case "APR"
                    int_bulan = 4
                Case "MAY"
                    int_bulan = 5
                Case "JUN"
                    int_bulan = 6
                Case "JUL"
                    int_bulan = 7
                Case "AUG"
                    int_bulan = 8
                Case "SEP"
                    int_bulan = 9
                Case "OCT"
                    int_bulan = 10
                Case "NOV"
                    int_bulan = 11
                Case "DEC"
                    int_bulan = 12
            End Select

            Exit Sub

        Catch ex As Exception
            PopupHelper.Show("BULAN ERROR", "PERHATIAN", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Validates the period, then shows either the selected staging draft or, when no draft is
    ''' selected, a live FIFO-versus-balance computation in the action log. The year is only checked
    ''' for being numeric here; the preview does not use it.
    ''' </summary>
    Private Sub SimpleButtonPreviewDraft_Click(sender As Object, e As EventArgs) Handles SimpleButtonPreviewDraft.Click
        Try
            bulan()
            If int_bulan <= 0 OrElse int_bulan > 12 Then
                PopupHelper.Show("Bulan belum valid.")
                Exit Sub
            End If

            Dim tahun As Integer
            If Not Integer.TryParse(TXTTAHUN.Text, tahun) Then
                PopupHelper.Show("Tahun belum valid.")
                Exit Sub
            End If

            ' Opens the shared connection before any query. The Finally block below closes it
            ' whether the preview succeeds or throws.
            bukaDB()
            Dim selectedDraftNo As String = GetSelectedDraftNo()
            If String.IsNullOrWhiteSpace(selectedDraftNo) Then
                ' fallback lama: preview live FIFO vs Neraca
                AppendAksiLog("=== PREVIEW DRAFT JURNAL (LIVE) ===")
                BuildDraftJurnalPenyesuaianFifoVsNeraca()
            Else
                ' preview draft dari staging
                AppendPreviewDraftFromStaging(selectedDraftNo)
            End If

            PopupHelper.Show("Preview draft jurnal selesai. Detail lihat panel Aksi Penyesuaian.")
        Catch ex As Exception
            PopupHelper.Show(ex.Message, "Preview Draft Gagal", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            Try
                TutupDB()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Computes the live adjustment lines and stores them as a new DRAFT row in staging. It then
    ''' remembers the new number as the current selection and reloads the grid so the draft appears
    ''' at the top.
    ''' </summary>
    Private Sub SimpleButtonSaveDraft_Click(sender As Object, e As EventArgs) Handles SimpleButtonSaveDraft.Click
        Try
            bulan()
            If int_bulan <= 0 OrElse int_bulan > 12 Then
                PopupHelper.Show("Bulan belum valid.")
                Exit Sub
            End If
            Dim tahun As Integer
            If Not Integer.TryParse(TXTTAHUN.Text, tahun) Then
                PopupHelper.Show("Tahun belum valid.")
                Exit Sub
            End If

            bukaDB()
            Dim draftNo As String = ""
            ' Throws when there is no difference to stage. The Catch below shows that message and
            ' the grid is not reloaded.
            SaveDraftToStaging(False, draftNo)
            AppendAksiLog("Draft disimpan ke staging: " & draftNo)
            ' Makes the new draft the target of later post or rollback clicks even before the user
            ' focuses its row.
            currentDraftNo = draftNo
            LoadDraftStagingGrid()
            PopupHelper.Show("Draft berhasil disimpan ke staging." & vbCrLf & "No Draft: " & draftNo, "Simpan Draft", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            PopupHelper.Show(ex.Message, "Simpan Draft Gagal", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            Try
                TutupDB()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Posts a staging draft into the final journal after two confirmations and a permission check.
    ''' If no draft is selected, it first saves a fresh draft already marked APPROVED and posts that
    ''' one.
    ''' </summary>
    Private Sub SimpleButtonPostDraft_Click(sender As Object, e As EventArgs) Handles SimpleButtonPostDraft.Click
        Try
            bulan()
            If int_bulan <= 0 OrElse int_bulan > 12 Then
                PopupHelper.Show("Bulan belum valid.")
                Exit Sub
            End If
            Dim tahun As Integer
            If Not Integer.TryParse(TXTTAHUN.Text, tahun) Then
                PopupHelper.Show("Tahun belum valid.")
                Exit Sub
            End If

            Dim ask1 = PopupHelper.Show("Approval posting jurnal penyesuaian untuk periode " & ComboBox1.Text & "-" & TXTTAHUN.Text & "?", "Approval Posting", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If ask1 <> DialogResult.Yes Then Exit Sub

            Dim ask2 = PopupHelper.Show("Lanjutkan posting ke jurnal final?", "Konfirmasi Akhir", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
            If ask2 <> DialogResult.Yes Then Exit Sub

            ' Runs before this handler's bukaDB call. UserCanApprovePosting has its own
            ' bukaDB/TutupDB pair, so that pair finishes before the handler opens its connection.
            If Not UserCanApprovePosting() Then
                PopupHelper.Show("User tidak memiliki hak approval posting jurnal.", "Akses Ditolak", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            bukaDB()
            Dim selectedDraftNo As String = GetSelectedDraftNo()
            If String.IsNullOrWhiteSpace(selectedDraftNo) Then
                Dim newDraftNo As String = ""
                ' This save commits in its own transaction. If the posting below then fails, the
                ' new APPROVED draft stays in staging and can be picked from the grid later.
                SaveDraftToStaging(True, newDraftNo)
                selectedDraftNo = newDraftNo
            End If

            ' Returns the new kodejurnal. On any failure the posting transaction is rolled back
            ' and the exception reaches the Catch below.
            Dim postedTrx As String = PostApprovedDraftToJurnal(selectedDraftNo)
            AppendAksiLog("Posting jurnal berhasil. Draft: " & selectedDraftNo & " -> Kode Jurnal: " & postedTrx)
            currentDraftNo = selectedDraftNo
            LoadDraftStagingGrid()
            PopupHelper.Show("Posting jurnal berhasil." & vbCrLf & "No Draft: " & selectedDraftNo & vbCrLf & "Kode Jurnal: " & postedTrx, "Posting Jurnal", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            PopupHelper.Show(ex.Message, "Posting Jurnal Gagal", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            Try
                TutupDB()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Cancels a staging draft, or for a posted draft soft-deletes the final journal it produced.
    ''' It needs a selected draft and approval rights before asking for confirmation, and it does
    ''' not look at the month or year fields.
    ''' </summary>
    Private Sub SimpleButtonRollbackDraft_Click(sender As Object, e As EventArgs) Handles SimpleButtonRollbackDraft.Click
        Try
            Dim selectedDraftNo As String = GetSelectedDraftNo()
            If String.IsNullOrWhiteSpace(selectedDraftNo) Then
                PopupHelper.Show("Pilih draft staging yang akan di-cancel/rollback terlebih dahulu.")
                Exit Sub
            End If

            If Not UserCanApprovePosting() Then
                PopupHelper.Show("User tidak memiliki hak rollback/cancel draft.", "Akses Ditolak", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            Dim confirm = PopupHelper.Show("Yakin rollback/cancel draft " & selectedDraftNo & "?", "Konfirmasi Rollback", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
            If confirm <> DialogResult.Yes Then Exit Sub

            bukaDB()
            RollbackOrCancelDraft(selectedDraftNo)
            AppendAksiLog("Rollback/Cancel draft selesai: " & selectedDraftNo)
            LoadDraftStagingGrid()
            PopupHelper.Show("Rollback/Cancel draft berhasil.", "Rollback Draft", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            PopupHelper.Show(ex.Message, "Rollback Draft Gagal", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            Try
                TutupDB()
            Catch
            End Try
        End Try

    End Sub


    ''' <summary>
    ''' Presets the period to the current month and year and builds the action panel. It then hides
    ''' the preview and post buttons, which leaves the close button and the optional draft save as
    ''' the visible flow.
    ''' </summary>
    Private Sub FEDITTUTUPJURNAL_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The invariant culture gives the English abbreviated month names, so this matches the
        ' JAN–DEC items whatever the current culture is.
        ComboBox1.Text = UCase(Now.ToString("MMM", System.Globalization.CultureInfo.InvariantCulture))
        ' Four-digit year text, which SimpleButton1_Click later requires to lie between 2000 and
        ' 9999.
        TXTTAHUN.Text = Format(Now, "yyyy")
        InitializeAksiPenyesuaianUi()

        ' Tahap 3: untuk first release, fokus flow utama tutup jurnal.
        If SimpleButtonPreviewDraft IsNot Nothing Then
            SimpleButtonPreviewDraft.Visible = False
            SimpleButtonPreviewDraft.Enabled = False
        End If
        If SimpleButtonPostDraft IsNot Nothing Then
            SimpleButtonPostDraft.Visible = False
            SimpleButtonPostDraft.Enabled = False
        End If
        If SimpleButtonSaveDraft IsNot Nothing Then
            SimpleButtonSaveDraft.Text = "SIMPAN DRAFT STAGING (OPSIONAL)"
        End If
    End Sub

    ''' <summary>
    ''' Replaces whatever is inside GroupControlAksi with a status label, a progress bar, the draft
    ''' grid and a read-only log memo. It then loads the grid.
    ''' </summary>
    Private Sub InitializeAksiPenyesuaianUi()
        If GroupControlAksi Is Nothing Then Exit Sub

        GroupControlAksi.Controls.Clear()

        draftGrid = New GridControl()
        draftView = New GridView(draftGrid)
        draftGrid.MainView = draftView
        draftGrid.ViewCollection.Add(draftView)
        draftGrid.Dock = DockStyle.Top
        draftGrid.Height = 165
        draftView.OptionsBehavior.Editable = False
        draftView.OptionsView.ShowGroupPanel = False
        draftView.OptionsView.ColumnAutoWidth = True
        ' Keeps currentDraftNo in step with the focused grid row, so that GetSelectedDraftNo
        ' reflects the user's choice.
        AddHandler draftView.FocusedRowChanged, AddressOf DraftView_FocusedRowChanged

        aksiStatusLabel = New DevExpress.XtraEditors.LabelControl()
        aksiStatusLabel.Dock = DockStyle.Top
        aksiStatusLabel.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        aksiStatusLabel.Height = 26
        aksiStatusLabel.Padding = New Padding(4)
        aksiStatusLabel.Text = "Siap memproses tutup jurnal."

        aksiProgress = New DevExpress.XtraEditors.ProgressBarControl()
        aksiProgress.Dock = DockStyle.Top
        aksiProgress.Height = 28
        aksiProgress.Properties.Minimum = 0
        aksiProgress.Properties.Maximum = 100
        aksiProgress.Properties.ShowTitle = True
        aksiProgress.EditValue = 0

        aksiMemo = New DevExpress.XtraEditors.MemoEdit()
        aksiMemo.Dock = DockStyle.Fill
        aksiMemo.Properties.ReadOnly = True

        ' WinForms docks the last-added control first, so the label ends up on top, then the
        ' progress bar, then the grid. The memo, added first with Dock Fill, takes the remaining
        ' space.
        GroupControlAksi.Controls.Add(aksiMemo)
        GroupControlAksi.Controls.Add(draftGrid)
        GroupControlAksi.Controls.Add(aksiProgress)
        GroupControlAksi.Controls.Add(aksiStatusLabel)

        LoadDraftStagingGrid()
    End Sub

    ''' <summary>
    ''' Rebinds the grid to all staging headers, newest first. Errors are swallowed, so a failed
    ''' load leaves the previous data in place.
    ''' </summary>
    Private Sub LoadDraftStagingGrid()
        If draftGrid Is Nothing Then Exit Sub

        Dim dt As New DataTable()
        Try
            bukaDB()
            ' Creates the staging tables if they are missing, so the SELECT does not fail the
            ' first time the form is used.
            EnsureJurnalStagingTables()

            Dim sql As String = "SELECT h.draft_no, h.periode_bulan, h.periode_tahun, h.total_d, h.total_k, h.status_approval, h.posted_jurnal, h.created_by, h.created_at " &
                "FROM trjurnal_staging_header h " &
                "ORDER BY h.created_at DESC, h.draft_no DESC"
            Using da As New MySqlDataAdapter(sql, sqlConnection)
                da.Fill(dt)
            End Using

            draftGrid.DataSource = dt
            ' Regenerates the columns from the new DataTable before captions and formats are
            ' applied. Each column is looked up with ColumnByFieldName first so that a missing
            ' field is simply skipped.
            draftView.PopulateColumns()
            If draftView.Columns.ColumnByFieldName("draft_no") IsNot Nothing Then draftView.Columns("draft_no").Caption = "Draft No"
            If draftView.Columns.ColumnByFieldName("periode_bulan") IsNot Nothing Then draftView.Columns("periode_bulan").Caption = "Bulan"
            If draftView.Columns.ColumnByFieldName("periode_tahun") IsNot Nothing Then draftView.Columns("periode_tahun").Caption = "Tahun"
            If draftView.Columns.ColumnByFieldName("total_d") IsNot Nothing Then draftView.Columns("total_d").DisplayFormat.FormatString = "N2"
            If draftView.Columns.ColumnByFieldName("total_k") IsNot Nothing Then draftView.Columns("total_k").DisplayFormat.FormatString = "N2"
        Catch
            ' silent on first release
        Finally
            Try
                TutupDB()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' A handle with no data row (for example, no focused row after a rebind) clears the selection
    ''' instead of keeping a stale draft number.
    ''' </summary>
    Private Sub DraftView_FocusedRowChanged(sender As Object, e As FocusedRowChangedEventArgs)
        Try
            Dim row As DataRow = draftView.GetDataRow(e.FocusedRowHandle)
            If row Is Nothing Then
                currentDraftNo = ""
                Exit Sub
            End If
            currentDraftNo = Convert.ToString(row("draft_no")).Trim()
        Catch
            currentDraftNo = ""
        End Try
    End Sub

    ''' <summary>
    ''' Prefers currentDraftNo and falls back to the grid's focused row. It returns an empty string
    ''' when neither yields a number, which callers treat as "no draft selected".
    ''' </summary>
    Private Function GetSelectedDraftNo() As String
        If Not String.IsNullOrWhiteSpace(currentDraftNo) Then
            Return currentDraftNo
        End If

        Try
            If draftView IsNot Nothing Then
                Dim row As DataRow = draftView.GetFocusedDataRow()
                If row IsNot Nothing Then
                    Return Convert.ToString(row("draft_no")).Trim()
                End If
            End If
        Catch
        End Try

        Return ""
    End Function

    ''' <summary>
    ''' Grants approval when the user's hakakses is ADMIN or OWNER, compared in upper case, or when
    ''' tr_form_akses has an EDIT=1 row for the TUTUP JURNAL form. Any error, including a missing
    ''' user row, returns False.
    ''' </summary>
    Private Function UserCanApprovePosting() As Boolean
        Try
            bukaDB()
            Dim hak As String = ""
            Using cmd As New MySqlCommand("SELECT UPPER(COALESCE(hakakses,'')) FROM mspengguna WHERE kodepengguna=@kp LIMIT 1", sqlConnection)
                cmd.Parameters.AddWithValue("@kp", GetUserCode())
                Dim obj As Object = cmd.ExecuteScalar()
                ' A user code with no mspengguna row leaves hak empty, so only the tr_form_akses
                ' check can grant rights.
                If obj IsNot Nothing AndAlso Not IsDBNull(obj) Then
                    hak = Convert.ToString(obj)
                End If
            End Using

            If hak = "ADMIN" OrElse hak = "OWNER" Then Return True

            Using cmd2 As New MySqlCommand("SELECT COUNT(*) FROM tr_form_akses WHERE kodepengguna=@kp AND UPPER(TRIM(FORM))='TUTUP JURNAL' AND EDIT=1", sqlConnection)
                cmd2.Parameters.AddWithValue("@kp", GetUserCode())
                Return Convert.ToInt32(cmd2.ExecuteScalar()) > 0
            End Using
        Catch
            Return False
        Finally
            Try
                TutupDB()
            Catch
            End Try
        End Try
    End Function

    ''' <summary>
    ''' Writes a stored draft's header status, creator and totals, then each non-deleted detail line
    ''' in line order, to the action log. Debit and credit are printed separately, and zero sides
    ''' are skipped.
    ''' </summary>
    Private Sub AppendPreviewDraftFromStaging(draftNo As String)
        EnsureJurnalStagingTables()
        AppendAksiLog("=== PREVIEW DRAFT STAGING " & draftNo & " ===")

        Dim sqlHeader As String = "SELECT total_d, total_k, status_approval, posted_jurnal, created_by, created_at FROM trjurnal_staging_header WHERE draft_no=@draft_no LIMIT 1"
        Using cmd As New MySqlCommand(sqlHeader, sqlConnection)
            cmd.Parameters.AddWithValue("@draft_no", draftNo)
            Using r = cmd.ExecuteReader()
                If r.Read() Then
                    AppendAksiLog("Status: " & Convert.ToString(r("status_approval")) & " | Posted: " & Convert.ToString(r("posted_jurnal")))
                    AppendAksiLog("CreatedBy: " & Convert.ToString(r("created_by")) & " | CreatedAt: " & Convert.ToString(r("created_at")))
                    AppendAksiLog("Total D: " & Convert.ToDecimal(r("total_d")).ToString("N2") & " | K: " & Convert.ToDecimal(r("total_k")).ToString("N2"))
                End If
            End Using
        End Using

        ' Cancelled drafts have every detail marked DLT='1', so this filter prints no lines for
        ' them and only their header appears.
        Dim sqlDetail As String = "SELECT line_no, kodeakun, D, K FROM trjurnal_staging_detail WHERE draft_no=@draft_no AND COALESCE(dlt,'0')='0' ORDER BY line_no"
        Using cmd As New MySqlCommand(sqlDetail, sqlConnection)
            cmd.Parameters.AddWithValue("@draft_no", draftNo)
            Using r = cmd.ExecuteReader()
                While r.Read()
                    Dim kodeAkun As String = Convert.ToString(r("kodeakun"))
                    Dim namaAkun As String = ""
                    Dim dAmt As Decimal = Convert.ToDecimal(r("D"))
                    Dim kAmt As Decimal = Convert.ToDecimal(r("K"))
                    If dAmt > 0D Then
                        AppendAksiLog("  D " & kodeAkun & If(namaAkun = "", "", " - " & namaAkun) & " : " & dAmt.ToString("N2"))
                    End If
                    If kAmt > 0D Then
                        AppendAksiLog("  K " & kodeAkun & If(namaAkun = "", "", " - " & namaAkun) & " : " & kAmt.ToString("N2"))
                    End If
                End While
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Safe to call from the worker: off the UI thread it re-invokes itself on the UI thread. The
    ''' first message goes in without a leading newline.
    ''' </summary>
    Private Sub AppendAksiLog(message As String)
        If InvokeRequired Then
            Invoke(Sub()
                       AppendAksiLog(message)
                   End Sub)
            Exit Sub
        End If

        If aksiMemo IsNot Nothing Then
            If aksiMemo.Text = "" Then
                aksiMemo.Text = message
            Else
                aksiMemo.Text &= Environment.NewLine & message
            End If
        End If
    End Sub

    ''' <summary>
    ''' Clamps the percent into 0–100 (for example 120 shows as 100 and −5 as 0), updates the bar
    ''' and label, and adds a timestamped log line. It touches controls directly, so the worker
    ''' wraps every call in Me.Invoke.
    ''' </summary>
    Private Sub UpdateAksiProgress(percent As Integer, statusText As String)
        Dim safePercent As Integer = Math.Max(0, Math.Min(100, percent))
        If aksiProgress IsNot Nothing Then
            aksiProgress.EditValue = safePercent
        End If
        If aksiStatusLabel IsNot Nothing Then
            aksiStatusLabel.Text = statusText
        End If
        AppendAksiLog(Format(Now, "HH:mm:ss") & " - " & statusText)
        ' Lets the form repaint between long synchronous steps on the UI thread.
        Application.DoEvents()
    End Sub

    Private Function CountByScalar(sql As String, bulan As Integer, tahun As Integer) As Integer
        Return CountByScalar(sqlConnection, sql, bulan, tahun)
    End Function

    Private Function CountByScalar(conn As MySqlConnection, sql As String, bulan As Integer, tahun As Integer) As Integer
        Using cmd As New MySqlCommand(sql, conn)
            cmd.Parameters.AddWithValue("@bulan", bulan)
            cmd.Parameters.AddWithValue("@tahun", tahun)
            cmd.CommandTimeout = 180
            Dim obj As Object = cmd.ExecuteScalar()
            If obj Is Nothing OrElse IsDBNull(obj) Then Return 0
            Return Convert.ToInt32(obj)
        End Using
    End Function

    ''' <summary>
    ''' Runs in one transaction. A posted draft that has a journal code gets its final header and
    ''' details soft-deleted and is marked ROLLEDBACK. Any other status, including DRAFT, APPROVED
    ''' or an already ROLLEDBACK row, takes the cancel branch. An unknown draft number throws before
    ''' anything is changed.
    ''' </summary>
    Private Sub RollbackOrCancelDraft(draftNo As String)
        EnsureJurnalStagingTables()

        Using tx = sqlConnection.BeginTransaction()
            Try
                Dim statusApproval As String = ""
                Dim postedJurnal As String = ""

                Using cmdCek As New MySqlCommand("SELECT status_approval, COALESCE(posted_jurnal,'') AS posted_jurnal FROM trjurnal_staging_header WHERE draft_no=@draft_no LIMIT 1", sqlConnection, tx)
                    cmdCek.Parameters.AddWithValue("@draft_no", draftNo)
                    Using r = cmdCek.ExecuteReader()
                        If r.Read() Then
                            ' Status is trimmed and upper-cased so the POSTED comparison does not
                            ' depend on stored case or spacing.
                            statusApproval = Convert.ToString(r("status_approval")).Trim().ToUpperInvariant()
                            postedJurnal = Convert.ToString(r("posted_jurnal")).Trim()
                        Else
                            Throw New Exception("Draft tidak ditemukan.")
                        End If
                    End Using
                End Using

                If statusApproval = "POSTED" AndAlso Not String.IsNullOrWhiteSpace(postedJurnal) Then
                    ' Rollback jurnal final
                    Using cmdRb1 As New MySqlCommand("UPDATE trjurnalheader SET DLT='1', tutup=0, tanggaledit=NOW() WHERE kodejurnal=@kodejurnal", sqlConnection, tx)
                        cmdRb1.Parameters.AddWithValue("@kodejurnal", postedJurnal)
                        cmdRb1.ExecuteNonQuery()
                    End Using

                    Using cmdRb2 As New MySqlCommand("UPDATE trjurnaldetail SET DLT='1' WHERE kodejurnal=@kodejurnal", sqlConnection, tx)
                        cmdRb2.Parameters.AddWithValue("@kodejurnal", postedJurnal)
                        cmdRb2.ExecuteNonQuery()
                    End Using

                    Using cmdRb3 As New MySqlCommand("UPDATE trjurnal_staging_header SET status_approval='ROLLEDBACK', approved_by=@approved_by, approved_at=NOW() WHERE draft_no=@draft_no", sqlConnection, tx)
                        cmdRb3.Parameters.AddWithValue("@approved_by", GetUserCode())
                        cmdRb3.Parameters.AddWithValue("@draft_no", draftNo)
                        cmdRb3.ExecuteNonQuery()
                    End Using
                Else
                    ' Draft-only cancel
                    Using cmdCan As New MySqlCommand("UPDATE trjurnal_staging_header SET status_approval='CANCELLED', approved_by=@approved_by, approved_at=NOW() WHERE draft_no=@draft_no", sqlConnection, tx)
                        cmdCan.Parameters.AddWithValue("@approved_by", GetUserCode())
                        cmdCan.Parameters.AddWithValue("@draft_no", draftNo)
                        cmdCan.ExecuteNonQuery()
                    End Using
                    ' Soft-deletes the staging lines. Both the preview and the posting filter on
                    ' DLT='0', so a cancelled draft can no longer be posted: posting would find no
                    ' detail lines and throw.
                    Using cmdDetDel As New MySqlCommand("UPDATE trjurnal_staging_detail SET DLT='1' WHERE draft_no=@draft_no", sqlConnection, tx)
                        cmdDetDel.Parameters.AddWithValue("@draft_no", draftNo)
                        cmdDetDel.ExecuteNonQuery()
                    End Using
                End If

                ' Commits the status change and the soft deletes together. Any failure rolls them
                ' all back and rethrows so the handler can report it.
                tx.Commit()
            Catch
                Try
                    tx.Rollback()
                Catch
                End Try
                Throw
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Looks up the account code configured in mssetupakun for a form name and description. It
    ''' returns an empty string when no row or a NULL exists, and callers supply their own default.
    ''' </summary>
    Private Function GetSetupAkunValue(formName As String, deskripsi As String) As String
        Return GetSetupAkunValue(sqlConnection, formName, deskripsi)
    End Function

    Private Function GetSetupAkunValue(conn As MySqlConnection, formName As String, deskripsi As String) As String
        Using cmd As New MySqlCommand("SELECT kodeakun FROM mssetupakun WHERE form=@form AND deskripsi=@deskripsi LIMIT 1", conn)
            cmd.Parameters.AddWithValue("@form", formName)
            cmd.Parameters.AddWithValue("@deskripsi", deskripsi)
            cmd.CommandTimeout = 120
            Dim obj As Object = cmd.ExecuteScalar()
            If obj Is Nothing OrElse IsDBNull(obj) Then Return ""
            Return Convert.ToString(obj).Trim()
        End Using
    End Function

    ''' <summary>
    ''' Returns the trimmed account name from msakun, or an empty string when the code is blank or
    ''' not found. Blank codes return early without a query.
    ''' </summary>
    Private Function GetNamaAkun(kodeAkun As String) As String
        Return GetNamaAkun(sqlConnection, kodeAkun)
    End Function

    Private Function GetNamaAkun(conn As MySqlConnection, kodeAkun As String) As String
        If String.IsNullOrWhiteSpace(kodeAkun) Then Return ""
        Using cmd As New MySqlCommand("SELECT namaakun FROM msakun WHERE kodeakun=@kode LIMIT 1", conn)
            cmd.Parameters.AddWithValue("@kode", kodeAkun)
            cmd.CommandTimeout = 120
            Dim obj As Object = cmd.ExecuteScalar()
            If obj Is Nothing OrElse IsDBNull(obj) Then Return ""
            Return Convert.ToString(obj).Trim()
        End Using
    End Function

    ''' <summary>
    ''' Returns one row per inventory account whose FIFO value differs from its balance-sheet
    ''' balance by more than 0.01, largest difference first.
    ''' </summary>
    Private Function FetchSelisihPerAkunPersediaan() As DataTable
        Return FetchSelisihPerAkunPersediaan(sqlConnection)
    End Function

    ''' <summary>
    ''' FIFO value is the sum of qty_sisa × hpp_unit over layers that still hold stock, grouped by
    ''' the item's inventory account. Items without an msbarang row fall into an empty-code group.
    ''' Balances come from vwneraca summed per account. Only accounts that appear in the FIFO side
    ''' are compared, and an account with no balance row is treated as having a balance of 0.
    ''' selisih is FIFO minus balance, rounded to 2 decimals.
    ''' </summary>
    Private Function FetchSelisihPerAkunPersediaan(conn As MySqlConnection) As DataTable
        Dim dt As New DataTable()
        Dim sql As String =
"SELECT f.kodeakun, ROUND(COALESCE(f.nilai_fifo,0),2) AS nilai_fifo, ROUND(COALESCE(n.nilai_neraca,0),2) AS nilai_neraca, " &
"       ROUND(COALESCE(f.nilai_fifo,0) - COALESCE(n.nilai_neraca,0),2) AS selisih " &
"FROM (" &
"  SELECT TRIM(COALESCE(b.kodeakunpersediaan,'')) AS kodeakun, SUM(COALESCE(l.qty_sisa,0) * COALESCE(l.hpp_unit,0)) AS nilai_fifo " &
"  FROM trfifo_layer l " &
"  LEFT JOIN msbarang b ON b.kodebarang = l.kodebarang " &
"  WHERE COALESCE(l.qty_sisa,0) > 0 " &
"  GROUP BY TRIM(COALESCE(b.kodeakunpersediaan,''))" &
") f " &
"LEFT JOIN (" &
"  SELECT kodeakun, SUM(COALESCE(Saldo,0)) AS nilai_neraca " &
"  FROM vwneraca " &
"  GROUP BY kodeakun" &
") n ON n.kodeakun = f.kodeakun " &
"WHERE ABS(COALESCE(f.nilai_fifo,0) - COALESCE(n.nilai_neraca,0)) > 0.01 " &
"ORDER BY ABS(COALESCE(f.nilai_fifo,0) - COALESCE(n.nilai_neraca,0)) DESC"

        Using da As New MySqlDataAdapter(sql, conn)
            da.SelectCommand.CommandTimeout = 180
            da.Fill(dt)
        End Using

        Return dt
    End Function

    ''' <summary>
    ''' Builds the balanced adjustment lines and returns the offset account through akunLawan.
    ''' </summary>
    Private Function BuildDraftLines(ByRef akunLawan As String) As DataTable
        Return BuildDraftLines(sqlConnection, akunLawan)
    End Function

    ''' <summary>
    ''' For each account difference, the amount goes to the inventory account on one side and to the
    ''' offset account on the other. Example: account A with +150 and account B with −40 give D A
    ''' 150 and K B 40, and the offset account collects K 150 and D 40 on one line. Totals are D 190
    ''' and K 190, so the result balances by construction. It returns an empty table when there is
    ''' no difference.
    ''' </summary>
    Private Function BuildDraftLines(conn As MySqlConnection, ByRef akunLawan As String) As DataTable
        Dim tblJurnal As New DataTable()
        tblJurnal.Columns.Add("KodeAkun", GetType(String))
        tblJurnal.Columns.Add("D", GetType(Decimal))
        tblJurnal.Columns.Add("K", GetType(Decimal))

        Dim tblSelisih As DataTable = FetchSelisihPerAkunPersediaan(conn)
        akunLawan = GetSetupAkunValue(conn, "HITUNG FISIK", "K")
        ' Falls back to a fixed offset account when no HITUNG FISIK / K setup row exists.
        If String.IsNullOrWhiteSpace(akunLawan) Then akunLawan = "310001"

        If tblSelisih Is Nothing OrElse tblSelisih.Rows.Count = 0 Then
            Return tblJurnal
        End If

        Dim dStaging As New Dictionary(Of String, Decimal)(StringComparer.OrdinalIgnoreCase)
        Dim kStaging As New Dictionary(Of String, Decimal)(StringComparer.OrdinalIgnoreCase)
        For Each dr As DataRow In tblSelisih.Rows
            Dim kodeAkun As String = Convert.ToString(dr("kodeakun")).Trim()
            Dim selisih As Decimal = Convert.ToDecimal(dr("selisih"))
            ' Skips the empty-code group produced by items without an inventory account, and any
            ' difference within the 0.01 tolerance.
            If String.IsNullOrWhiteSpace(kodeAkun) Then Continue For
            If Math.Abs(selisih) <= 0.01D Then Continue For

            Dim nominal As Decimal = Math.Abs(selisih)
            ' A positive difference means FIFO is above the balance, so the inventory account is
            ' debited. A negative difference credits it. The offset account always takes the
            ' opposite side.
            If selisih > 0D Then
                ' FIFO > Neraca -> tambah persediaan (Debet)
                If Not dStaging.ContainsKey(kodeAkun) Then dStaging(kodeAkun) = 0D
                dStaging(kodeAkun) += nominal
                If Not kStaging.ContainsKey(akunLawan) Then kStaging(akunLawan) = 0D
                kStaging(akunLawan) += nominal
            Else
                ' FIFO < Neraca -> kurangi persediaan (Kredit)
                If Not dStaging.ContainsKey(akunLawan) Then dStaging(akunLawan) = 0D
                dStaging(akunLawan) += nominal
                If Not kStaging.ContainsKey(kodeAkun) Then kStaging(kodeAkun) = 0D
                kStaging(kodeAkun) += nominal
            End If
        Next

        ' Build draft lines: group per akun
        Dim allAccounts As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
        For Each kv In dStaging.Keys
            allAccounts.Add(kv)
        Next
        For Each kv In kStaging.Keys
            allAccounts.Add(kv)
        Next

        For Each akun In allAccounts
            Dim drLine As DataRow = tblJurnal.NewRow()
            drLine("KodeAkun") = akun
            drLine("D") = If(dStaging.ContainsKey(akun), dStaging(akun), 0D)
            drLine("K") = If(kStaging.ContainsKey(akun), kStaging(akun), 0D)
            tblJurnal.Rows.Add(drLine)
        Next

        Return tblJurnal
    End Function

    ''' <summary>
    ''' Logs the live draft lines with account names and totals to the action panel. It writes
    ''' nothing to the database.
    ''' </summary>
    Private Sub BuildDraftJurnalPenyesuaianFifoVsNeraca()
        BuildDraftJurnalPenyesuaianFifoVsNeraca(sqlConnection)
    End Sub

    ''' <summary>
    ''' Runs on the worker during closing with the worker's own connection. Names are looked up once
    ''' per line on that same connection, and the log calls marshal themselves to the UI thread.
    ''' </summary>
    Private Sub BuildDraftJurnalPenyesuaianFifoVsNeraca(conn As MySqlConnection)
        Dim akunLawan As String = ""
        Dim tblJurnal As DataTable = BuildDraftLines(conn, akunLawan)

        If tblJurnal Is Nothing OrElse tblJurnal.Rows.Count = 0 Then
            AppendAksiLog("Draft jurnal: tidak ada selisih FIFO vs Neraca per akun persediaan.")
            Exit Sub
        End If

        Dim namaAkunLawan As String = GetNamaAkun(conn, akunLawan)
        AppendAksiLog("Draft Jurnal Penyesuaian FIFO vs Neraca:")
        AppendAksiLog("Akun lawan default: " & akunLawan & If(String.IsNullOrWhiteSpace(namaAkunLawan), "", " - " & namaAkunLawan))

        Dim totalDebet As Decimal = 0D
        Dim totalKredit As Decimal = 0D
        For Each dr As DataRow In tblJurnal.Rows
            Dim kodeAkun As String = Convert.ToString(dr("KodeAkun")).Trim()
            Dim dAmt As Decimal = Convert.ToDecimal(dr("D"))
            Dim kAmt As Decimal = Convert.ToDecimal(dr("K"))
            Dim namaAkun As String = GetNamaAkun(conn, kodeAkun)

            If dAmt > 0D Then
                AppendAksiLog("  D " & kodeAkun & If(String.IsNullOrWhiteSpace(namaAkun), "", " - " & namaAkun) & " : " & dAmt.ToString("N2"))
            End If
            If kAmt > 0D Then
                AppendAksiLog("  K " & kodeAkun & If(String.IsNullOrWhiteSpace(namaAkun), "", " - " & namaAkun) & " : " & kAmt.ToString("N2"))
            End If

            totalDebet += dAmt
            totalKredit += kAmt
        Next

        AppendAksiLog("Total Draft -> D: " & totalDebet.ToString("N2") & " | K: " & totalKredit.ToString("N2"))
        AppendAksiLog("Catatan: tahap ini baru draft (belum posting jurnal otomatis).")
    End Sub

    ''' <summary>
    ''' Creates the two staging tables if they do not exist, so it is safe to repeat before every
    ''' staging read or write. posted_jurnal is 14 characters, which is exactly the length of the
    ''' codes built by GenerateKodeJurnalPenyesuaian.
    ''' </summary>
    Private Sub EnsureJurnalStagingTables()
        Using cmdH As New MySqlCommand("CREATE TABLE IF NOT EXISTS trjurnal_staging_header (" &
            "draft_no VARCHAR(20) NOT NULL PRIMARY KEY," &
            "periode_bulan INT NOT NULL," &
            "periode_tahun INT NOT NULL," &
            "tanggal DATETIME NOT NULL," &
            "keterangan VARCHAR(500) NULL," &
            "total_d DECIMAL(18,2) NOT NULL DEFAULT 0," &
            "total_k DECIMAL(18,2) NOT NULL DEFAULT 0," &
            "status_approval VARCHAR(20) NOT NULL DEFAULT 'DRAFT'," &
            "approved_by VARCHAR(20) NULL," &
            "approved_at DATETIME NULL," &
            "posted_jurnal VARCHAR(14) NULL," &
            "created_by VARCHAR(20) NULL," &
            "created_at DATETIME NULL)", sqlConnection)
            cmdH.ExecuteNonQuery()
        End Using

        Using cmdD As New MySqlCommand("CREATE TABLE IF NOT EXISTS trjurnal_staging_detail (" &
            "id BIGINT NOT NULL AUTO_INCREMENT PRIMARY KEY," &
            "draft_no VARCHAR(20) NOT NULL," &
            "line_no INT NOT NULL," &
            "kodeakun VARCHAR(6) NOT NULL," &
            "D DECIMAL(18,2) NOT NULL DEFAULT 0," &
            "K DECIMAL(18,2) NOT NULL DEFAULT 0," &
            "keterangan VARCHAR(500) NULL," &
            "kodedivisi VARCHAR(6) NULL," &
            "DLT VARCHAR(1) NOT NULL DEFAULT '0')", sqlConnection)
            cmdD.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' Division code from the main form's DIVISI caption. It defaults to 00 when that is empty or
    ''' unreadable, and it is cut to the last 6 characters to fit the kodedivisi columns. Example:
    ''' an 8-character caption keeps its final 6.
    ''' </summary>
    Private Function GetDivisiCode() As String
        Dim divisi As String = ""
        Try
            divisi = Form1.DIVISI.Caption
        Catch
        End Try
        If String.IsNullOrWhiteSpace(divisi) Then divisi = "00"
        divisi = divisi.Trim()
        If divisi.Length > 6 Then divisi = divisi.Substring(divisi.Length - 6)
        Return divisi
    End Function

    ''' <summary>
    ''' Current user's code from the main form, or an empty string if the caption cannot be read.
    ''' </summary>
    Private Function GetUserCode() As String
        Try
            Return Form1.KODE.Caption.Trim()
        Catch
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Builds DR + two-digit year + two-digit month + the last two characters of the division code:
    ''' an 8-character prefix followed by a 6-digit counter, 14 characters in all. Example: if the
    ''' highest existing number for the prefix ends in 000041, the result ends in 000042. With no
    ''' match the counter starts at 000001.
    ''' </summary>
    Private Function GenerateDraftNo() As String
        Dim prefix As String = "DR" & Format(Now, "yy") & Format(Now, "MM") & Strings.Right(GetDivisiCode(), 2)
        Dim lastNo As String = ""

        ' The counter is zero-padded, so the descending string order on the last 6 characters
        ' matches numeric order.
        Using cmdLast As New MySqlCommand("SELECT draft_no FROM trjurnal_staging_header WHERE LEFT(draft_no,8)=@pref ORDER BY RIGHT(draft_no,6) DESC LIMIT 1", sqlConnection)
            cmdLast.Parameters.AddWithValue("@pref", prefix)
            Dim obj As Object = cmdLast.ExecuteScalar()
            If obj IsNot Nothing AndAlso Not IsDBNull(obj) Then
                lastNo = Convert.ToString(obj)
            End If
        End Using

        Dim nourut As Integer = 1
        If Not String.IsNullOrWhiteSpace(lastNo) Then
            ' If the suffix is not numeric, TryParse sets nourut to 0 and the increment makes it
            ' 1.
            Integer.TryParse(Strings.Right(lastNo, 6), nourut)
            nourut += 1
        End If

        Return prefix & nourut.ToString("000000")
    End Function

    ''' <summary>
    ''' Same scheme as GenerateDraftNo, using prefix JU against trjurnalheader. Soft-deleted
    ''' journals are not filtered out here, so the code of a rolled-back journal is not handed out
    ''' again.
    ''' </summary>
    Private Function GenerateKodeJurnalPenyesuaian() As String
        Dim prefix As String = "JU" & Format(Now, "yy") & Format(Now, "MM") & Strings.Right(GetDivisiCode(), 2)
        Dim lastNo As String = ""

        Using cmdLast As New MySqlCommand("SELECT kodejurnal FROM trjurnalheader WHERE LEFT(kodejurnal,8)=@pref ORDER BY RIGHT(kodejurnal,6) DESC LIMIT 1", sqlConnection)
            cmdLast.Parameters.AddWithValue("@pref", prefix)
            Dim obj As Object = cmdLast.ExecuteScalar()
            If obj IsNot Nothing AndAlso Not IsDBNull(obj) Then
                lastNo = Convert.ToString(obj)
            End If
        End Using

        Dim nourut As Integer = 1
        If Not String.IsNullOrWhiteSpace(lastNo) Then
            Integer.TryParse(Strings.Right(lastNo, 6), nourut)
            nourut += 1
        End If

        Return prefix & nourut.ToString("000000")
    End Function

    ''' <summary>
    ''' Last second of the period's last day, for example day 29 for February in a leap year. A
    ''' month outside 1–12 makes DaysInMonth throw.
    ''' </summary>
    Private Function BuildTanggalAkhirPeriode(bulan As Integer, tahun As Integer) As DateTime
        Dim lastDay As Integer = Date.DaysInMonth(tahun, bulan)
        Return New DateTime(tahun, bulan, lastDay, 23, 59, 59)
    End Function

    ''' <summary>
    ''' Recomputes the live lines and inserts a header plus numbered details in one transaction. The
    ''' new number is returned through draftNoOut only after a successful commit. With markApproved
    ''' the header starts as APPROVED with approver and time; otherwise it is a DRAFT.
    ''' </summary>
    Private Sub SaveDraftToStaging(markApproved As Boolean, ByRef draftNoOut As String)
        Dim akunLawan As String = ""
        Dim tblDraft As DataTable = BuildDraftLines(akunLawan)
        If tblDraft Is Nothing OrElse tblDraft.Rows.Count = 0 Then
            ' An empty result stops the save before any number is generated or any row is written.
            Throw New Exception("Tidak ada selisih untuk dibuat draft jurnal.")
        End If

        EnsureJurnalStagingTables()
        Dim draftNo As String = GenerateDraftNo()
        Dim bulan As Integer
        Integer.TryParse(int_bulan.ToString(), bulan)
        ' Throws on non-numeric text; every caller validates TXTTAHUN before reaching this point.
        Dim tahun As Integer = Convert.ToInt32(TXTTAHUN.Text)
        Dim tanggal As DateTime = BuildTanggalAkhirPeriode(bulan, tahun)
        Dim totalD As Decimal = 0D
        Dim totalK As Decimal = 0D

        For Each dr As DataRow In tblDraft.Rows
            totalD += Convert.ToDecimal(dr("D"))
            totalK += Convert.ToDecimal(dr("K"))
        Next

        Using tx = sqlConnection.BeginTransaction()
            Try
                Using cmdH As New MySqlCommand("INSERT INTO trjurnal_staging_header(draft_no, periode_bulan, periode_tahun, tanggal, keterangan, total_d, total_k, status_approval, approved_by, approved_at, created_by, created_at) " &
                    "VALUES(@draft_no, @bulan, @tahun, @tanggal, @keterangan, @total_d, @total_k, @status_approval, @approved_by, @approved_at, @created_by, NOW())", sqlConnection, tx)
                    cmdH.Parameters.AddWithValue("@draft_no", draftNo)
                    cmdH.Parameters.AddWithValue("@bulan", bulan)
                    cmdH.Parameters.AddWithValue("@tahun", tahun)
                    cmdH.Parameters.AddWithValue("@tanggal", tanggal)
                    cmdH.Parameters.AddWithValue("@keterangan", "DRAFT PENYESUAIAN FIFO VS NERACA")
                    cmdH.Parameters.AddWithValue("@total_d", totalD)
                    cmdH.Parameters.AddWithValue("@total_k", totalK)
                    cmdH.Parameters.AddWithValue("@status_approval", If(markApproved, "APPROVED", "DRAFT"))
                    cmdH.Parameters.AddWithValue("@approved_by", If(markApproved, GetUserCode(), Nothing))
                    ' Casting Now to Object gives the If expression an Object type. Without it,
                    ' the Nothing branch would become DateTime's default value instead of a null
                    ' parameter.
                    cmdH.Parameters.AddWithValue("@approved_at", If(markApproved, CType(Now, Object), Nothing))
                    cmdH.Parameters.AddWithValue("@created_by", GetUserCode())
                    cmdH.ExecuteNonQuery()
                End Using

                ' Staging line numbers start at 1 in the order the lines come out of
                ' BuildDraftLines. Preview and posting read them back in this order.
                Dim lineNo As Integer = 1
                For Each dr As DataRow In tblDraft.Rows
                    Using cmdD As New MySqlCommand("INSERT INTO trjurnal_staging_detail(draft_no, line_no, kodeakun, D, K, keterangan, kodedivisi) " &
                        "VALUES(@draft_no, @line_no, @kodeakun, @D, @K, @keterangan, @kodedivisi)", sqlConnection, tx)
                        cmdD.Parameters.AddWithValue("@draft_no", draftNo)
                        cmdD.Parameters.AddWithValue("@line_no", lineNo)
                        cmdD.Parameters.AddWithValue("@kodeakun", Convert.ToString(dr("KodeAkun")))
                        cmdD.Parameters.AddWithValue("@D", Convert.ToDecimal(dr("D")))
                        cmdD.Parameters.AddWithValue("@K", Convert.ToDecimal(dr("K")))
                        cmdD.Parameters.AddWithValue("@keterangan", "Draft penyesuaian FIFO vs Neraca")
                        cmdD.Parameters.AddWithValue("@kodedivisi", GetDivisiCode())
                        cmdD.ExecuteNonQuery()
                    End Using
                    lineNo += 1
                Next

                tx.Commit()
            Catch
                Try
                    tx.Rollback()
                Catch
                End Try
                Throw
            End Try
        End Using

        draftNoOut = draftNo
    End Sub

    ''' <summary>
    ''' Posts a staging draft as one final journal inside a single transaction. Already posted or
    ''' rolled-back drafts are refused, an empty or unbalanced draft throws, and on success the
    ''' draft is marked POSTED with the new journal code.
    ''' </summary>
    Private Function PostApprovedDraftToJurnal(draftNo As String) As String
        If String.IsNullOrWhiteSpace(draftNo) Then Throw New Exception("Draft belum tersedia.")

        Dim kodeJurnalFinal As String = ""

        Using tx = sqlConnection.BeginTransaction()
            Try
                Using cmdCekStatus As New MySqlCommand("SELECT UPPER(TRIM(COALESCE(status_approval,''))) FROM trjurnal_staging_header WHERE draft_no=@draft_no LIMIT 1", sqlConnection, tx)
                    cmdCekStatus.Parameters.AddWithValue("@draft_no", draftNo)
                    ' A draft number with no header row yields an empty status, passes this check,
                    ' and is then stopped by the empty-detail check below.
                    Dim statusDraft As String = Convert.ToString(cmdCekStatus.ExecuteScalar())
                    If statusDraft = "POSTED" OrElse statusDraft = "ROLLEDBACK" Then
                        Throw New Exception("Draft sudah diposting atau di-rollback.")
                    End If
                End Using

                Dim dtDetail As New DataTable()
                Using daDetail As New MySqlDataAdapter("SELECT line_no, kodeakun, D, K FROM trjurnal_staging_detail WHERE draft_no=@draft_no AND COALESCE(dlt,'0')='0' ORDER BY line_no", sqlConnection)
                    daDetail.SelectCommand.Transaction = tx
                    daDetail.SelectCommand.Parameters.AddWithValue("@draft_no", draftNo)
                    daDetail.Fill(dtDetail)
                End Using

                If dtDetail.Rows.Count = 0 Then
                    Throw New Exception("Detail draft kosong.")
                End If

                Dim totalD As Decimal = 0D
                Dim totalK As Decimal = 0D
                For Each dr As DataRow In dtDetail.Rows
                    totalD += Convert.ToDecimal(dr("D"))
                    totalK += Convert.ToDecimal(dr("K"))
                Next

                ' Totals may differ by at most 0.01. Example: D 190.00 against K 189.99 passes,
                ' while 189.98 throws.
                If Math.Abs(totalD - totalK) > 0.01D Then
                    Throw New Exception("Draft belum balance (D <> K).")
                End If

                kodeJurnalFinal = GenerateKodeJurnalPenyesuaian()
                ' The journal is dated at the end of the period currently on the form, not the
                ' period stored on the draft header.
                Dim tanggalPosting As DateTime = BuildTanggalAkhirPeriode(int_bulan, Convert.ToInt32(TXTTAHUN.Text))

                Using cmdH As New MySqlCommand("INSERT INTO trjurnalheader(kodejurnal, tanggal, tanggalcreated, keterangan, D, K, kodepengguna, subjek, tanggaledit, jurnal, tipe, kodedivisi, tutup) " &
                    "VALUES(@kodejurnal, @tanggal, NOW(), @keterangan, @D, @K, @kodepengguna, @subjek, NOW(), 'SISTEM', 'SISTEM', @kodedivisi, 1)", sqlConnection, tx)
                    cmdH.Parameters.AddWithValue("@kodejurnal", kodeJurnalFinal)
                    cmdH.Parameters.AddWithValue("@tanggal", tanggalPosting)
                    cmdH.Parameters.AddWithValue("@keterangan", "PENYESUAIAN FIFO VS NERACA")
                    cmdH.Parameters.AddWithValue("@D", totalD)
                    cmdH.Parameters.AddWithValue("@K", totalK)
                    cmdH.Parameters.AddWithValue("@kodepengguna", GetUserCode())
                    cmdH.Parameters.AddWithValue("@subjek", "TUTUP JURNAL " & ComboBox1.Text & "-" & TXTTAHUN.Text)
                    cmdH.Parameters.AddWithValue("@kodedivisi", GetDivisiCode())
                    cmdH.ExecuteNonQuery()
                End Using

                Dim lineNo As Integer = 1
                For Each dr As DataRow In dtDetail.Rows
                    Using cmdD As New MySqlCommand("INSERT INTO trjurnaldetail(id, kodejurnal, kodeakun, D, K, kodedivisi) VALUES(@id, @kodejurnal, @kodeakun, @D, @K, @kodedivisi)", sqlConnection, tx)
                        ' Detail ids are the journal code plus a 4-digit line number, for example
                        ' the code followed by -0001 for the first line.
                        cmdD.Parameters.AddWithValue("@id", kodeJurnalFinal & "-" & lineNo.ToString("0000"))
                        cmdD.Parameters.AddWithValue("@kodejurnal", kodeJurnalFinal)
                        cmdD.Parameters.AddWithValue("@kodeakun", Convert.ToString(dr("kodeakun")))
                        cmdD.Parameters.AddWithValue("@D", Convert.ToDecimal(dr("D")))
                        cmdD.Parameters.AddWithValue("@K", Convert.ToDecimal(dr("K")))
                        cmdD.Parameters.AddWithValue("@kodedivisi", GetDivisiCode())
                        cmdD.ExecuteNonQuery()
                    End Using
                    lineNo += 1
                Next

                ' Setting POSTED and the journal code in the same transaction lets
                ' RollbackOrCancelDraft later find and soft-delete exactly this journal.
                Using cmdSt As New MySqlCommand("UPDATE trjurnal_staging_header SET status_approval='POSTED', posted_jurnal=@kodejurnal, approved_by=@approved_by, approved_at=NOW() WHERE draft_no=@draft_no", sqlConnection, tx)
                    cmdSt.Parameters.AddWithValue("@kodejurnal", kodeJurnalFinal)
                    cmdSt.Parameters.AddWithValue("@approved_by", GetUserCode())
                    cmdSt.Parameters.AddWithValue("@draft_no", draftNo)
                    cmdSt.ExecuteNonQuery()
                End Using

                tx.Commit()
            Catch
                Try
                    tx.Rollback()
                Catch
                End Try
                Throw
            End Try
        End Using

        Return kodeJurnalFinal
    End Function

    ''' <summary>
    ''' Returns the net difference over all FIFO groups, so positive and negative account
    ''' differences offset each other. Example: +150 on one account and −40 on another give 110.
    ''' </summary>
    Private Function GetFifoVsNeracaSelisihPersediaan() As Decimal
        Return GetFifoVsNeracaSelisihPersediaan(sqlConnection)
    End Function

    ''' <summary>
    ''' Uses the same FIFO and balance subqueries as FetchSelisihPerAkunPersediaan but without the
    ''' per-account tolerance filter, and it includes the empty-code group.
    ''' </summary>
    Private Function GetFifoVsNeracaSelisihPersediaan(conn As MySqlConnection) As Decimal
        Dim sql As String =
"SELECT ROUND(COALESCE(SUM(f.nilai_fifo),0) - COALESCE(SUM(n.nilai_neraca),0),2) AS selisih " &
"FROM (" &
"  SELECT TRIM(COALESCE(b.kodeakunpersediaan,'')) AS kodeakun, SUM(COALESCE(l.qty_sisa,0) * COALESCE(l.hpp_unit,0)) AS nilai_fifo " &
"  FROM trfifo_layer l " &
"  LEFT JOIN msbarang b ON b.kodebarang = l.kodebarang " &
"  WHERE COALESCE(l.qty_sisa,0) > 0 " &
"  GROUP BY TRIM(COALESCE(b.kodeakunpersediaan,''))" &
") f " &
"LEFT JOIN (" &
"  SELECT kodeakun, SUM(COALESCE(Saldo,0)) AS nilai_neraca " &
"  FROM vwneraca " &
"  GROUP BY kodeakun" &
") n ON n.kodeakun = f.kodeakun "

        Using cmd As New MySqlCommand(sql, conn)
            cmd.CommandTimeout = 180
            Dim obj As Object = cmd.ExecuteScalar()
            If obj Is Nothing OrElse IsDBNull(obj) Then Return 0D
            Return Convert.ToDecimal(obj)
        End Using
    End Function

    Private Function CountMismatchStatusHutang(bulan As Integer, tahun As Integer) As Integer
        Return CountMismatchStatusHutang(sqlConnection, bulan, tahun)
    End Function

    ''' <summary>
    ''' Counts non-deleted purchase invoices dated in the period whose stored status differs from
    ''' the expected one. The expected status is LUNAS when total minus paid, rounded to 2 decimals,
    ''' is 0 or less, and KREDIT otherwise. Invoices without payments count as paid 0.
    ''' </summary>
    Private Function CountMismatchStatusHutang(conn As MySqlConnection, bulan As Integer, tahun As Integer) As Integer
        Dim sql As String =
"SELECT COUNT(*) FROM trpiheader h " &
"JOIN vwpiheader v ON v.kodepi = h.kodepi " &
"LEFT JOIN vwhutang2 p ON p.kodepi = h.kodepi " &
"WHERE IFNULL(h.dlt,'0')='0' " &
"  AND MONTH(h.tanggalfaktur)=@bulan AND YEAR(h.tanggalfaktur)=@tahun " &
"  AND UPPER(IFNULL(h.status,'')) <> CASE WHEN ROUND(IFNULL(v.total,0) - IFNULL(p.bayar,0),2) <= 0 THEN 'LUNAS' ELSE 'KREDIT' END"
        Return CountByScalar(conn, sql, bulan, tahun)
    End Function

    Private Function CountMismatchStatusPiutang(bulan As Integer, tahun As Integer) As Integer
        Return CountMismatchStatusPiutang(sqlConnection, bulan, tahun)
    End Function

    ''' <summary>
    ''' Same rule as the payable count, applied to sales invoices and their receivable payments.
    ''' </summary>
    Private Function CountMismatchStatusPiutang(conn As MySqlConnection, bulan As Integer, tahun As Integer) As Integer
        Dim sql As String =
"SELECT COUNT(*) FROM trsiheader h " &
"JOIN vwsiheader v ON v.kodesi = h.kodesi " &
"LEFT JOIN vwpiutang2 p ON p.kodesi = h.kodesi " &
"WHERE IFNULL(h.dlt,'0')='0' " &
"  AND MONTH(h.tanggalfaktur)=@bulan AND YEAR(h.tanggalfaktur)=@tahun " &
"  AND UPPER(IFNULL(h.status,'')) <> CASE WHEN ROUND(IFNULL(v.total,0) - IFNULL(p.bayar,0),2) <= 0 THEN 'LUNAS' ELSE 'KREDIT' END"
        Return CountByScalar(conn, sql, bulan, tahun)
    End Function

    Private Function AutoFixStatusHutang(bulan As Integer, tahun As Integer) As Integer
        Return AutoFixStatusHutang(sqlConnection, bulan, tahun)
    End Function

    ''' <summary>
    ''' Selects every mismatched purchase invoice in the period together with its expected status,
    ''' then updates each one on its own. Nothing wraps these updates in a transaction, so updates
    ''' done before an error stay. Returns the total rows affected.
    ''' </summary>
    Private Function AutoFixStatusHutang(conn As MySqlConnection, bulan As Integer, tahun As Integer) As Integer
        Dim dtMismatch As New DataTable()
        Dim sqlGet As String =
"SELECT h.kodepi AS Kode, CASE WHEN ROUND(IFNULL(v.total,0) - IFNULL(p.bayar,0),2) <= 0 THEN 'LUNAS' ELSE 'KREDIT' END AS StatusSeharusnya " &
"FROM trpiheader h " &
"JOIN vwpiheader v ON v.kodepi = h.kodepi " &
"LEFT JOIN vwhutang2 p ON p.kodepi = h.kodepi " &
"WHERE IFNULL(h.dlt,'0')='0' " &
"  AND MONTH(h.tanggalfaktur)=@bulan AND YEAR(h.tanggalfaktur)=@tahun " &
"  AND UPPER(IFNULL(h.status,'')) <> CASE WHEN ROUND(IFNULL(v.total,0) - IFNULL(p.bayar,0),2) <= 0 THEN 'LUNAS' ELSE 'KREDIT' END"

        Using da As New MySqlDataAdapter(sqlGet, conn)
            da.SelectCommand.Parameters.AddWithValue("@bulan", bulan)
            da.SelectCommand.Parameters.AddWithValue("@tahun", tahun)
            da.SelectCommand.CommandTimeout = 180
            da.Fill(dtMismatch)
        End Using

        Dim affected As Integer = 0
        For Each rw As DataRow In dtMismatch.Rows
            Using cmd As New MySqlCommand("UPDATE trpiheader SET status=@status, tanggaledit=NOW() WHERE kodepi=@kodepi", conn)
                cmd.Parameters.AddWithValue("@status", Convert.ToString(rw("StatusSeharusnya")))
                cmd.Parameters.AddWithValue("@kodepi", Convert.ToString(rw("Kode")))
                cmd.CommandTimeout = 120
                affected += cmd.ExecuteNonQuery()
            End Using
        Next

        Return affected
    End Function

    Private Function AutoFixStatusPiutang(bulan As Integer, tahun As Integer) As Integer
        Return AutoFixStatusPiutang(sqlConnection, bulan, tahun)
    End Function

    ''' <summary>
    ''' Receivable counterpart of AutoFixStatusHutang, updating trsiheader.status row by row with
    ''' the same LUNAS/KREDIT rule.
    ''' </summary>
    Private Function AutoFixStatusPiutang(conn As MySqlConnection, bulan As Integer, tahun As Integer) As Integer
        Dim dtMismatch As New DataTable()
        Dim sqlGet As String =
"SELECT h.kodesi AS Kode, CASE WHEN ROUND(IFNULL(v.total,0) - IFNULL(p.bayar,0),2) <= 0 THEN 'LUNAS' ELSE 'KREDIT' END AS StatusSeharusnya " &
"FROM trsiheader h " &
"JOIN vwsiheader v ON v.kodesi = h.kodesi " &
"LEFT JOIN vwpiutang2 p ON p.kodesi = h.kodesi " &
"WHERE IFNULL(h.dlt,'0')='0' " &
"  AND MONTH(h.tanggalfaktur)=@bulan AND YEAR(h.tanggalfaktur)=@tahun " &
"  AND UPPER(IFNULL(h.status,'')) <> CASE WHEN ROUND(IFNULL(v.total,0) - IFNULL(p.bayar,0),2) <= 0 THEN 'LUNAS' ELSE 'KREDIT' END"

        Using da As New MySqlDataAdapter(sqlGet, conn)
            da.SelectCommand.Parameters.AddWithValue("@bulan", bulan)
            da.SelectCommand.Parameters.AddWithValue("@tahun", tahun)
            da.SelectCommand.CommandTimeout = 180
            da.Fill(dtMismatch)
        End Using

        Dim affected As Integer = 0
        For Each rw As DataRow In dtMismatch.Rows
            Using cmd As New MySqlCommand("UPDATE trsiheader SET status=@status, tanggaledit=NOW() WHERE kodesi=@kodesi", conn)
                cmd.Parameters.AddWithValue("@status", Convert.ToString(rw("StatusSeharusnya")))
                cmd.Parameters.AddWithValue("@kodesi", Convert.ToString(rw("Kode")))
                cmd.CommandTimeout = 120
                affected += cmd.ExecuteNonQuery()
            End Using
        Next

        Return affected
    End Function

    Private Function EnsureTutupBukuPeriode(bulan As Integer, tahun As Integer) As Boolean
        Return EnsureTutupBukuPeriode(sqlConnection, bulan, tahun)
    End Function

    ''' <summary>
    ''' Returns False when a non-deleted lock row already exists for the period. Otherwise it
    ''' inserts one and returns True. The caller uses the result only to choose which history status
    ''' to record.
    ''' </summary>
    Private Function EnsureTutupBukuPeriode(conn As MySqlConnection, bulan As Integer, tahun As Integer) As Boolean
        Using cmdCek As New MySqlCommand("SELECT 1 FROM mstutupbuku WHERE bulan=@bulan AND tahun=@tahun AND COALESCE(dlt,'0')='0' LIMIT 1", conn)
            cmdCek.Parameters.AddWithValue("@bulan", bulan)
            cmdCek.Parameters.AddWithValue("@tahun", tahun)
            cmdCek.CommandTimeout = 120
            Dim sudahTutup As Object = cmdCek.ExecuteScalar()
            If sudahTutup IsNot Nothing Then
                Return False
            End If
        End Using

        Using cmdIns As New MySqlCommand("INSERT INTO mstutupbuku(bulan, tahun, tanggalcreated, tanggaledit) VALUES(@bulan, @tahun, NOW(), NOW())", conn)
            cmdIns.Parameters.AddWithValue("@bulan", bulan)
            cmdIns.Parameters.AddWithValue("@tahun", tahun)
            cmdIns.CommandTimeout = 120
            cmdIns.ExecuteNonQuery()
        End Using

        Return True
    End Function

    Private Sub SimpanRiwayatTutupJurnal(bulanText As String, tahunText As String, status As String)
        SimpanRiwayatTutupJurnal(sqlConnection, bulanText, tahunText, status)
    End Sub

    ''' <summary>
    ''' Writes one history row keyed month-year with the given status. Any error, including failing
    ''' to read the user captions, is swallowed so that closing continues.
    ''' </summary>
    Private Sub SimpanRiwayatTutupJurnal(conn As MySqlConnection, bulanText As String, tahunText As String, status As String)
        Try
            Dim kodeTutup As String = bulanText & "-" & tahunText
            Dim kodePengguna As String = ""
            Dim namaPengguna As String = ""
            ' Form1 is read on the UI thread; on a worker it would be another default instance.
            Try
                Me.Invoke(Sub()
                              kodePengguna = Form1.KODE.Caption
                              namaPengguna = Form1.NAMA.Caption
                          End Sub)
            Catch
            End Try

            Using cmd As New MySqlCommand("INSERT INTO xyz(kodepengguna, namapengguna, kodetransaksi, status, jumlahedit, tanggal) VALUES(@kodepengguna, @namapengguna, @kodetransaksi, @status, 0, NOW())", conn)
                cmd.Parameters.AddWithValue("@kodepengguna", kodePengguna)
                cmd.Parameters.AddWithValue("@namapengguna", namaPengguna)
                cmd.Parameters.AddWithValue("@kodetransaksi", kodeTutup)
                cmd.Parameters.AddWithValue("@status", status)
                cmd.CommandTimeout = 120
                cmd.ExecuteNonQuery()
            End Using
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Validates the period, asks for confirmation, then runs the closing steps on a background
    ''' task while the buttons are disabled. Progress moves through 10, 40, 70, 80, 90 and 95 on the
    ''' worker and reaches 100 back on the UI thread. Any exception from the task surfaces at the
    ''' Await and is reported in the Catch.
    ''' </summary>
    Private Async Sub SimpleButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SimpleButton1.Click
        bulan()
        If int_bulan <= 0 OrElse int_bulan > 12 Then
            PopupHelper.Show("Bulan belum valid.")
            Exit Sub
        End If
        Dim tahun As Integer
        If Not Integer.TryParse(TXTTAHUN.Text, tahun) OrElse tahun < 2000 OrElse tahun > 9999 Then
            PopupHelper.Show("Tahun belum valid.")
            Exit Sub
        End If
        ' Checkbox states are read here on the UI thread because the worker must not touch
        ' controls.
        Dim autoFixHutang As Boolean = (CheckAutoFixHutang IsNot Nothing AndAlso CheckAutoFixHutang.Checked)
        Dim autoFixPiutang As Boolean = (CheckAutoFixPiutang IsNot Nothing AndAlso CheckAutoFixPiutang.Checked)

        Dim ask = PopupHelper.Show("Proses tutup jurnal periode " & ComboBox1.Text & "-" & tahun.ToString() & " sekarang?", "Konfirmasi Tutup Jurnal", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If ask <> DialogResult.Yes Then Exit Sub

        SimpleButton1.Enabled = False
        SimpleButton2.Enabled = False
        UseWaitCursor = True
        aksiMemo.Text = ""

        bacanote()
        ' The connection string and month text are copied into locals so the worker uses its own
        ' connection and no form controls.
        Dim connStr As String = konek
        Dim bulanText As String = ComboBox1.Text

        Try
            Await Task.Run(Sub()
                               Using conn As New MySqlConnection(connStr)
                                   conn.Open()

                                   Me.Invoke(Sub()
                                                 UpdateAksiProgress(10, "Membuat lock periode tutup buku...")
                                             End Sub)
                                   ' Takes int_bulan, set by bulan() above, and the year validated
                                   ' above as the period for every worker query.
                                   If EnsureTutupBukuPeriode(conn, int_bulan, tahun) Then
                                       SimpanRiwayatTutupJurnal(conn, bulanText, tahun.ToString(), "TAMBAH TUTUP JURNAL")
                                       Me.Invoke(Sub()
                                                     AppendAksiLog("Lock periode dibuat di mstutupbuku.")
                                                 End Sub)
                                   Else
                                       SimpanRiwayatTutupJurnal(conn, bulanText, tahun.ToString(), "PROSES ULANG TUTUP JURNAL")
                                       Me.Invoke(Sub()
                                                     AppendAksiLog("Periode sudah tertutup sebelumnya, proses pengecekan tetap dilanjutkan.")
                                                 End Sub)
                                   End If

                                   Me.Invoke(Sub()
                                                 UpdateAksiProgress(40, "Memeriksa FIFO vs Neraca akun persediaan...")
                                             End Sub)
                                   Dim selisihPersediaan As Decimal = GetFifoVsNeracaSelisihPersediaan(conn)
                                   Me.Invoke(Sub()
                                                 AppendAksiLog("Selisih FIFO vs Neraca persediaan: " & selisihPersediaan.ToString("N2"))
                                             End Sub)

                                   Me.Invoke(Sub()
                                                 UpdateAksiProgress(70, "Memeriksa mismatch status hutang/piutang...")
                                             End Sub)
                                   Dim mismatchHutang As Integer = CountMismatchStatusHutang(conn, int_bulan, tahun)
                                   Dim mismatchPiutang As Integer = CountMismatchStatusPiutang(conn, int_bulan, tahun)
                                   Me.Invoke(Sub()
                                                 AppendAksiLog("Mismatch status hutang: " & mismatchHutang.ToString("N0") & " nota")
                                                 AppendAksiLog("Mismatch status piutang: " & mismatchPiutang.ToString("N0") & " nota")
                                             End Sub)

                                   ' Tahap 2: auto-fix status nota
                                   Me.Invoke(Sub()
                                                 UpdateAksiProgress(80, "Sinkronisasi status nota (Tahap 2)...")
                                             End Sub)

                                   Dim fixedHutang As Integer = 0
                                   Dim fixedPiutang As Integer = 0
                                   If autoFixHutang Then fixedHutang = AutoFixStatusHutang(conn, int_bulan, tahun)
                                   If autoFixPiutang Then fixedPiutang = AutoFixStatusPiutang(conn, int_bulan, tahun)

                                   ' Counts again after the optional fixes so the log can show
                                   ' what is left. The recommendations below still use the counts
                                   ' taken before fixing.
                                   Dim sisaMismatchHutang As Integer = CountMismatchStatusHutang(conn, int_bulan, tahun)
                                   Dim sisaMismatchPiutang As Integer = CountMismatchStatusPiutang(conn, int_bulan, tahun)

                                   Me.Invoke(Sub()
                                                 If autoFixHutang Then
                                                     AppendAksiLog("Auto-fix status hutang: " & fixedHutang.ToString("N0") & " nota diupdate")
                                                 Else
                                                     AppendAksiLog("Auto-fix status hutang: dilewati")
                                                 End If

                                                 If autoFixPiutang Then
                                                     AppendAksiLog("Auto-fix status piutang: " & fixedPiutang.ToString("N0") & " nota diupdate")
                                                 Else
                                                     AppendAksiLog("Auto-fix status piutang: dilewati")
                                                 End If

                                                 AppendAksiLog("Sisa mismatch hutang setelah auto-fix: " & sisaMismatchHutang.ToString("N0"))
                                                 AppendAksiLog("Sisa mismatch piutang setelah auto-fix: " & sisaMismatchPiutang.ToString("N0"))
                                             End Sub)

                                   Me.Invoke(Sub()
                                                 UpdateAksiProgress(90, "Menyiapkan rekomendasi tindak lanjut...")
                                             End Sub)

                                   Me.Invoke(Sub()
                                                 If Math.Abs(selisihPersediaan) > 0.01D Then
                                                     AppendAksiLog("Rekomendasi: jalankan perbaikan FIFO di Stock Gudang lalu buat jurnal penyesuaian akun persediaan.")
                                                 Else
                                                     AppendAksiLog("FIFO vs Neraca persediaan sudah sinkron.")
                                                 End If
                                                 If mismatchHutang > 0 OrElse mismatchPiutang > 0 Then
                                                     AppendAksiLog("Rekomendasi: jalankan sinkron status nota dari modul pembayaran hutang/piutang.")
                                                 End If
                                             End Sub)

                                   Me.Invoke(Sub()
                                                 UpdateAksiProgress(95, "Membuat draft jurnal penyesuaian FIFO vs Neraca...")
                                             End Sub)
                                   ' Only logs the draft; saving or posting it needs the separate
                                   ' draft buttons.
                                   BuildDraftJurnalPenyesuaianFifoVsNeraca(conn)
                               End Using
                           End Sub)

            ' Runs back on the UI thread after the Await, so the controls can be updated directly
            ' here.
            UpdateAksiProgress(100, "Tutup jurnal selesai.")
            ' Asks any open FLISTTUTUPJURNAL list to reload so that it shows the period lock.
            AccessControlHelper.RefreshOpenFormDataRecord(GetType(FLISTTUTUPJURNAL))
            PopupHelper.Show("Tutup jurnal selesai. Lihat panel Aksi Penyesuaian untuk ringkasan hasil.")

        Catch ex As Exception
            UpdateAksiProgress(0, "Tutup jurnal gagal.")
            AppendAksiLog("ERROR: " & ex.Message)
            PopupHelper.Show(ex.Message, "Tutup Jurnal Gagal", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            SimpleButton1.Enabled = True
            SimpleButton2.Enabled = True
            UseWaitCursor = False
        End Try
    End Sub
    Private Sub SimpleButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SimpleButton2.Click
        If DevExpress.XtraEditors.XtraMessageBox.Show("Yakin ingin keluar dari Tutup Jurnal?", "Exit", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Inserts a history row through the shared sqlCommand and sqlReader. Any open reader is closed
    ''' first, because the connection allows only one open reader, and the reader is closed again
    ''' afterwards. The status is TAMBAH TUTUP JURNAL- followed by the month text.
    ''' </summary>
    Sub tambahtrhistori()
        If sqlReader IsNot Nothing Then
            If Not sqlReader.IsClosed Then
                sqlReader.Close()
            End If
        End If

        Try
            sqlCommand = New MySqlCommand("insert xyz (kodepengguna, namapengguna, kodetransaksi, status, jumlahedit, tanggal) values" &
                                          "(@kodepengguna, @namapengguna, @kodetransaksi, @status, 0, @tanggal)", sqlConnection)
            sqlCommand.Parameters.AddWithValue("@kodepengguna", Form1.KODE.Caption)
            sqlCommand.Parameters.AddWithValue("@namapengguna", Form1.NAMA.Caption)
            sqlCommand.Parameters.AddWithValue("@kodetransaksi", ComboBox1.Text & "-" & TXTTAHUN.Text)
            sqlCommand.Parameters.AddWithValue("@status", "TAMBAH TUTUP JURNAL-" & ComboBox1.Text)
            sqlCommand.Parameters.AddWithValue("@tanggal", Format(Now, "yyyy-MM-dd HH:mm:ss"))

            sqlReader = sqlCommand.ExecuteReader()
            sqlReader.Read()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

        If sqlReader IsNot Nothing Then
            If Not sqlReader.IsClosed Then
                sqlReader.Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reads the latest edit count for this period code through ambiledit, adds 1, and inserts a
    ''' history row with that count and an EDIT status.
    ''' </summary>
    Sub edittrhistori()
        ambiledit()
        editan = editan + 1

        If sqlReader IsNot Nothing Then
            If Not sqlReader.IsClosed Then
                sqlReader.Close()
            End If
        End If

        Try
            sqlCommand = New MySqlCommand("insert xyz (kodepengguna, namapengguna, kodetransaksi, status, jumlahedit, tanggal) values" &
                                          "(@kodepengguna, @namapengguna, @kodetransaksi, @status, @jumlahedit, @tanggal)", sqlConnection)
            sqlCommand.Parameters.AddWithValue("@kodepengguna", Form1.KODE.Caption)
            sqlCommand.Parameters.AddWithValue("@namapengguna", Form1.NAMA.Caption)
            sqlCommand.Parameters.AddWithValue("@kodetransaksi", ComboBox1.Text & "-" & TXTTAHUN.Text)
            sqlCommand.Parameters.AddWithValue("@status", "EDIT TUTUP JURNAL-" & ComboBox1.Text)
            sqlCommand.Parameters.AddWithValue("@jumlahedit", editan)
            sqlCommand.Parameters.AddWithValue("@tanggal", Format(Now, "yyyy-MM-dd HH:mm:ss"))

            sqlReader = sqlCommand.ExecuteReader()
            sqlReader.Read()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

        If sqlReader IsNot Nothing Then
            If Not sqlReader.IsClosed Then
                sqlReader.Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reuses the shared sqlCommand, so that command must already exist. Its parameters are cleared
    ''' before binding. Only the newest history row for the month-year code is read, and its
    ''' jumlahedit ends up in editan.
    ''' </summary>
    Sub ambiledit()
        If sqlReader IsNot Nothing Then
            If Not sqlReader.IsClosed Then
                sqlReader.Close()
            End If
        End If

        bukaDB()
        sqlCommand.Connection = sqlConnection
        sqlCommand.CommandType = CommandType.Text
        sqlCommand.CommandText = "select jumlahedit from xyz where kodetransaksi = @kodetransaksi order by tanggal desc limit 1"
        sqlCommand.Parameters.Clear()
        sqlCommand.Parameters.AddWithValue("@kodetransaksi", ComboBox1.Text & "-" & TXTTAHUN.Text)

        sqlReader = sqlCommand.ExecuteReader()

        ' When no history row exists for this period code, editan is 0.
        editan = 0
        If sqlReader.HasRows Then
            While sqlReader.Read
                editan = sqlReader.Item("jumlahedit")
            End While
        End If

        If sqlReader IsNot Nothing Then
            If Not sqlReader.IsClosed Then
                sqlReader.Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows the FHUTANGPERIODE default form instance and brings it to the front.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs)
        FHUTANGPERIODE.Show()
        FHUTANGPERIODE.Focus()


    End Sub

    ''' <summary>
    ''' Shows the FPIUTANGPERIODE default form instance and brings it to the front.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs)
        FPIUTANGPERIODE.Show()
        FPIUTANGPERIODE.Focus()

    End Sub

    ''' <summary>
    ''' Shows the FTUTUPPERSEDIAAN default form instance and brings it to the front.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs)
        FTUTUPPERSEDIAAN.Show()
        FTUTUPPERSEDIAAN.Focus()

    End Sub

    ''' <summary>
    ''' Shows the FLISTISIANHPP default form instance through a Control variable and focuses it.
    ''' </summary>
    Private Sub Button1_Click_1(sender As Object, e As EventArgs)
        Dim frm As Control = FLISTISIANHPP
        frm.Show()
        frm.Focus()

    End Sub

    ''' <summary>
    ''' Shows the FEDITHARGAOPNAMEBARANG default form instance and brings it to the front.
    ''' </summary>
    Private Sub Button2_Click_1(sender As Object, e As EventArgs)
        FEDITHARGAOPNAMEBARANG.Show()
        FEDITHARGAOPNAMEBARANG.Focus()

    End Sub
End Class
