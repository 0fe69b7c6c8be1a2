' Runs three owner-only FIFO rebuild jobs and the background login for the main ribbon form, and
' holds helpers that undo or resync the FIFO data of single documents inside a caller's MySQL
' transaction. A rebuild button checks the HAKAKSES caption, creates its BackgroundWorker on first
' use, asks for confirmation and starts the worker. The worker wraps the rebuild routine's
' summary, or its exception text, in a RebuildFifoResult, and the completed handler closes the
' shared wait form and shows that text. Login follows the same pattern: FLOGIN calls
' StartLoginBackground, the worker reads the user, verifies the password and records the login,
' and the completed handler fills the status captions before running the role-dependent setup that
' reads them. The rollback helpers add quantities back to layers from consumption rows before
' deleting those rows, so that order must be kept.
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports MySql.Data.MySqlClient
Imports System.Data.SqlClient
Imports System.Data.Common
Imports System.Text
Imports System.Text.RegularExpressions
Partial Public Class Form1
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    ''' <summary>
    ''' The owner check reads the HAKAKSES status caption set at login, trimmed and compared
    ''' case-insensitively, so " owner " passes. It is repeated here and does not rely on the button
    ''' being hidden.
    ''' </summary>
    Private Sub RebuildFifoJualButton_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
        Dim hakAksesSaatIni As String = (If(HAKAKSES.Caption, "")).Trim()
        If Not String.Equals(hakAksesSaatIni, "OWNER", StringComparison.OrdinalIgnoreCase) Then
            PopupHelper.Show("Fitur ini hanya untuk OWNER.", "Rebuild FIFO Jual", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' The worker is created on the first click only. The IsBusy guard stops a second run while
        ' one is in progress, because calling RunWorkerAsync on a busy BackgroundWorker throws.
        EnsureRebuildJualWorker()
        If _rebuildJualWorker Is Nothing Then Exit Sub
        If _rebuildJualWorker.IsBusy Then
            PopupHelper.Show("Rebuild FIFO jual masih berjalan. Silakan tunggu sampai selesai.", "Rebuild FIFO Jual", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' The confirmation asks for this job to run after the purchase and adjustment rebuilds,
        ' because sales draw on the stock layers those jobs leave. Nothing in the code enforces
        ' that order.
        Dim confirm = MessageBox.Show("Proses ini akan REBUILD FIFO PENJUALAN dan REBUILD FIFO RETUR PENJUALAN untuk SEMUA DATA." & Environment.NewLine & Environment.NewLine &
                                      "Gunakan setelah rebuild pembelian/penyesuaian selesai, agar stok layer sudah tersedia." & Environment.NewLine & Environment.NewLine &
                                      "Lanjutkan?", "REBUILD FIFO JUAL", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
        If confirm <> DialogResult.Yes Then Exit Sub

        ' The wait form is shown before the worker starts, so the progress handler's later calls
        ' only change its text.
        ShowRebuildFifoWait("REBUILD FIFO JUAL", BackgroundWorkerStatusHelper.BuildWorkerStartText(RebuildFifoJualProcessName))
        _rebuildJualWorker.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' Same flow as RebuildFifoJualButton_ItemClick for purchases and purchase returns.
    ''' </summary>
    Private Sub RebuildFifoBeliButton_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
        Dim hakAksesSaatIni As String = (If(HAKAKSES.Caption, "")).Trim()
        If Not String.Equals(hakAksesSaatIni, "OWNER", StringComparison.OrdinalIgnoreCase) Then
            PopupHelper.Show("Fitur ini hanya untuk OWNER.", "Rebuild FIFO Beli", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        EnsureRebuildFifoWorker()
        If _rebuildFifoWorker Is Nothing Then Exit Sub
        If _rebuildFifoWorker.IsBusy Then
            PopupHelper.Show("Rebuild FIFO beli masih berjalan. Silakan tunggu sampai selesai.", "Rebuild FIFO Beli", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' This confirmation names no prerequisite. The other two confirmations name the purchase
        ' rebuild as the job to run first.
        Dim confirm = MessageBox.Show("Proses ini akan REBUILD FIFO PEMBELIAN dan REBUILD FIFO RETUR PEMBELIAN untuk SEMUA DATA." & Environment.NewLine & Environment.NewLine &
                                      "Lanjutkan?", "REBUILD FIFO BELI", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
        If confirm <> DialogResult.Yes Then Exit Sub

        ShowRebuildFifoWait("REBUILD FIFO BELI", BackgroundWorkerStatusHelper.BuildWorkerStartText(RebuildFifoBeliProcessName))
        _rebuildFifoWorker.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' Same flow as RebuildFifoJualButton_ItemClick for stock counts (opname) and physical counts.
    ''' </summary>
    Private Sub RebuildFifoPenyesuaianButton_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
        Dim hakAksesSaatIni As String = (If(HAKAKSES.Caption, "")).Trim()
        If Not String.Equals(hakAksesSaatIni, "OWNER", StringComparison.OrdinalIgnoreCase) Then
            PopupHelper.Show("Fitur ini hanya untuk OWNER.", "Rebuild FIFO Penyesuaian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        EnsureRebuildPenyesuaianWorker()
        If _rebuildPenyesuaianWorker Is Nothing Then Exit Sub
        If _rebuildPenyesuaianWorker.IsBusy Then
            PopupHelper.Show("Rebuild FIFO penyesuaian masih berjalan. Silakan tunggu sampai selesai.", "Rebuild FIFO Penyesuaian", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' Taken together, the three confirmations give the intended order: BELI, then PENYESUAIAN,
        ' then JUAL.
        Dim confirm = MessageBox.Show("Proses ini akan REBUILD FIFO OPNAME dan REBUILD FIFO HITUNG FISIK untuk SEMUA DATA." & Environment.NewLine & Environment.NewLine &
                                      "Gunakan setelah rebuild pembelian selesai, agar stok layer sudah tersedia." & Environment.NewLine & Environment.NewLine &
                                      "Lanjutkan?", "REBUILD FIFO PENYESUAIAN", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
        If confirm <> DialogResult.Yes Then Exit Sub

        ShowRebuildFifoWait("REBUILD FIFO PENYESUAIAN", BackgroundWorkerStatusHelper.BuildWorkerStartText(RebuildFifoPenyesuaianProcessName))
        _rebuildPenyesuaianWorker.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' Creates the three rebuild buttons once, in the PENGATURAN group, and shows them only to
    ''' OWNER. Called at load (no user yet, so they stay hidden) and again after each login.
    ''' </summary>
    Private Sub EnsureRebuildFifoButton()
        ' Each button is created and wired only while its field is Nothing. Calling this at load
        ' and again after every login therefore never adds a second ItemClick handler or a second
        ' ribbon link.
        If _rebuildFifoBeliButton Is Nothing Then
            _rebuildFifoBeliButton = New BarButtonItem() With {.Caption = "REBUILD FIFO BELI"}
            AddHandler _rebuildFifoBeliButton.ItemClick, AddressOf RebuildFifoBeliButton_ItemClick
            LinkRebuildFifoButton(_rebuildFifoBeliButton)
        End If
        If _rebuildFifoPenyesuaianButton Is Nothing Then
            _rebuildFifoPenyesuaianButton = New BarButtonItem() With {.Caption = "REBUILD FIFO PENYESUAIAN"}
            AddHandler _rebuildFifoPenyesuaianButton.ItemClick, AddressOf RebuildFifoPenyesuaianButton_ItemClick
            LinkRebuildFifoButton(_rebuildFifoPenyesuaianButton)
        End If
        If _rebuildFifoJualButton Is Nothing Then
            _rebuildFifoJualButton = New BarButtonItem() With {.Caption = "REBUILD FIFO JUAL"}
            AddHandler _rebuildFifoJualButton.ItemClick, AddressOf RebuildFifoJualButton_ItemClick
            LinkRebuildFifoButton(_rebuildFifoJualButton)
        End If

        ' Unlike creation, visibility is recomputed on every call from the current HAKAKSES
        ' caption. A later login by a non-owner hides buttons that an earlier owner saw.
        Dim isOwner As Boolean = String.Equals((If(HAKAKSES.Caption, "")).Trim(), "OWNER", StringComparison.OrdinalIgnoreCase)
        For Each btn As BarButtonItem In New BarButtonItem() {_rebuildFifoBeliButton, _rebuildFifoPenyesuaianButton, _rebuildFifoJualButton}
            btn.Visibility = If(isOwner, BarItemVisibility.Always, BarItemVisibility.Never)
        Next
    End Sub

    Private Sub LinkRebuildFifoButton(btn As BarButtonItem)
        ' The item is added to the ribbon's Items collection before a link to it is added to the
        ' group. Either step is skipped when its control is Nothing.
        If ribbonControl IsNot Nothing Then ribbonControl.Items.Add(btn)
        If helpRibbonPageGroup IsNot Nothing Then helpRibbonPageGroup.ItemLinks.Add(btn)
    End Sub

    ''' <summary>
    ''' Each rebuild job gets its worker once, with its existing DoWork/ProgressChanged/
    ''' RunWorkerCompleted handlers attached a single time.
    ''' </summary>
    Private Sub EnsureRebuildFifoWorker()
        ' The early return keeps the handlers attached once. WorkerReportsProgress must be True,
        ' or any ReportProgress call made with this worker throws InvalidOperationException.
        If _rebuildFifoWorker IsNot Nothing Then Exit Sub
        _rebuildFifoWorker = New ComponentModel.BackgroundWorker()
        _rebuildFifoWorker.WorkerReportsProgress = True
        AddHandler _rebuildFifoWorker.DoWork, AddressOf RebuildFifoWorker_DoWork
        AddHandler _rebuildFifoWorker.ProgressChanged, AddressOf RebuildFifoWorker_ProgressChanged
        AddHandler _rebuildFifoWorker.RunWorkerCompleted, AddressOf RebuildFifoWorker_RunWorkerCompleted
    End Sub

    Private Sub EnsureRebuildPenyesuaianWorker()
        If _rebuildPenyesuaianWorker IsNot Nothing Then Exit Sub
        _rebuildPenyesuaianWorker = New ComponentModel.BackgroundWorker()
        _rebuildPenyesuaianWorker.WorkerReportsProgress = True
        AddHandler _rebuildPenyesuaianWorker.DoWork, AddressOf RebuildPenyesuaianWorker_DoWork
        AddHandler _rebuildPenyesuaianWorker.ProgressChanged, AddressOf RebuildPenyesuaianWorker_ProgressChanged
        AddHandler _rebuildPenyesuaianWorker.RunWorkerCompleted, AddressOf RebuildPenyesuaianWorker_RunWorkerCompleted
    End Sub

    Private Sub EnsureRebuildJualWorker()
        If _rebuildJualWorker IsNot Nothing Then Exit Sub
        _rebuildJualWorker = New ComponentModel.BackgroundWorker()
        _rebuildJualWorker.WorkerReportsProgress = True
        AddHandler _rebuildJualWorker.DoWork, AddressOf RebuildJualWorker_DoWork
        AddHandler _rebuildJualWorker.ProgressChanged, AddressOf RebuildJualWorker_ProgressChanged
        AddHandler _rebuildJualWorker.RunWorkerCompleted, AddressOf RebuildJualWorker_RunWorkerCompleted
    End Sub

    Private Sub ShowRebuildFifoWait(caption As String, text As String)
        ' All three jobs share _rebuildFifoWaitForm. The progress handlers call this again with
        ' each new status text.
        ShowCenteredWait(Me, _rebuildFifoWaitForm, caption, text)
    End Sub

    Private Sub CloseRebuildFifoWait()
        CloseCenteredWait(_rebuildFifoWaitForm)
    End Sub

    ''' <summary>
    ''' What a rebuild worker hands to its RunWorkerCompleted handler.
    ''' </summary>
    Private Class RebuildFifoResult
        ''' <summary>
        ''' Text returned by the rebuild routine and shown on success. When it is Nothing, the
        ''' completed handler shows the generic completed text instead.
        ''' </summary>
        Public Property Summary As String
        ''' <summary>
        ''' Non-blank only when the rebuild routine threw. It holds just the exception's message.
        ''' </summary>
        Public Property ErrorMessage As String
    End Class

    Private Sub RebuildFifoWorker_DoWork(sender As Object, e As ComponentModel.DoWorkEventArgs)
        Dim result As New RebuildFifoResult()
        ' Exceptions are caught and stored, not rethrown, so e.Error stays Nothing for failures
        ' inside the routine. The completed handler finds those failures through ErrorMessage.
        Try
            ' bw is passed on so the routine can report progress. TryCast gives Nothing if sender
            ' is not a BackgroundWorker.
            Dim bw = TryCast(sender, ComponentModel.BackgroundWorker)
            result.Summary = RebuildFifoPembelianReturAll(bw)
        Catch ex As Exception
            result.ErrorMessage = ex.Message
        End Try
        e.Result = result
    End Sub

    Private Sub RebuildFifoWorker_ProgressChanged(sender As Object, e As ComponentModel.ProgressChangedEventArgs)
        ' UserState carries the status text, and the percentage is not used. A missing or blank
        ' text falls back to the default progress text for the purchase process.
        Dim statusText = Convert.ToString(e.UserState)
        If String.IsNullOrWhiteSpace(statusText) Then
            statusText = BackgroundWorkerStatusHelper.BuildWorkerDefaultProgressText(RebuildFifoBeliProcessName)
        End If
        ShowRebuildFifoWait("REBUILD FIFO BELI", statusText)
    End Sub

    Private Sub RebuildFifoWorker_RunWorkerCompleted(sender As Object, e As ComponentModel.RunWorkerCompletedEventArgs)
        ' The wait form is closed first on every path. The checks run in order: worker exception,
        ' missing result, captured error message, then success. Only the first that applies shows
        ' a popup.
        CloseRebuildFifoWait()
        If e.Error IsNot Nothing Then
            PopupHelper.Show(BackgroundWorkerStatusHelper.BuildWorkerFailedText(RebuildFifoBeliProcessName, e.Error.Message), "Rebuild FIFO", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        Dim result = TryCast(e.Result, RebuildFifoResult)
        If result Is Nothing Then
            PopupHelper.Show(BackgroundWorkerStatusHelper.BuildWorkerFailedText(RebuildFifoBeliProcessName, "Proses rebuild FIFO gagal dijalankan."), "Rebuild FIFO", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        If Not String.IsNullOrWhiteSpace(result.ErrorMessage) Then
            PopupHelper.Show(BackgroundWorkerStatusHelper.BuildWorkerFailedText(RebuildFifoBeliProcessName, result.ErrorMessage), "Rebuild FIFO", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' If() falls back only when Summary is Nothing, so an empty summary string is shown as an
        ' empty message.
        PopupHelper.Show(If(result.Summary, BackgroundWorkerStatusHelper.BuildWorkerCompletedText(RebuildFifoBeliProcessName)), "Rebuild FIFO", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub RebuildPenyesuaianWorker_DoWork(sender As Object, e As ComponentModel.DoWorkEventArgs)
        Dim result As New RebuildFifoResult()
        Try
            Dim bw = TryCast(sender, ComponentModel.BackgroundWorker)
            ' Same shape as RebuildFifoWorker_DoWork, but it calls RebuildFifoPenyesuaianAll.
            result.Summary = RebuildFifoPenyesuaianAll(bw)
        Catch ex As Exception
            result.ErrorMessage = ex.Message
        End Try
        e.Result = result
    End Sub

    Private Sub RebuildPenyesuaianWorker_ProgressChanged(sender As Object, e As ComponentModel.ProgressChangedEventArgs)
        Dim statusText = Convert.ToString(e.UserState)
        If String.IsNullOrWhiteSpace(statusText) Then
            statusText = BackgroundWorkerStatusHelper.BuildWorkerDefaultProgressText(RebuildFifoPenyesuaianProcessName)
        End If
        ' The caption stays "REBUILD FIFO PENYESUAIAN" on every progress update, and only the text
        ' changes.
        ShowRebuildFifoWait("REBUILD FIFO PENYESUAIAN", statusText)
    End Sub

    Private Sub RebuildPenyesuaianWorker_RunWorkerCompleted(sender As Object, e As ComponentModel.RunWorkerCompletedEventArgs)
        ' The same four-step check as the purchase handler, with adjustment titles and process
        ' name.
        CloseRebuildFifoWait()
        If e.Error IsNot Nothing Then
            PopupHelper.Show(BackgroundWorkerStatusHelper.BuildWorkerFailedText(RebuildFifoPenyesuaianProcessName, e.Error.Message), "Rebuild FIFO Penyesuaian", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        Dim result = TryCast(e.Result, RebuildFifoResult)
        If result Is Nothing Then
            PopupHelper.Show(BackgroundWorkerStatusHelper.BuildWorkerFailedText(RebuildFifoPenyesuaianProcessName, "Proses rebuild FIFO penyesuaian gagal dijalankan."), "Rebuild FIFO Penyesuaian", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        If Not String.IsNullOrWhiteSpace(result.ErrorMessage) Then
            PopupHelper.Show(BackgroundWorkerStatusHelper.BuildWorkerFailedText(RebuildFifoPenyesuaianProcessName, result.ErrorMessage), "Rebuild FIFO Penyesuaian", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        PopupHelper.Show(If(result.Summary, BackgroundWorkerStatusHelper.BuildWorkerCompletedText(RebuildFifoPenyesuaianProcessName)), "Rebuild FIFO Penyesuaian", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub RebuildJualWorker_DoWork(sender As Object, e As ComponentModel.DoWorkEventArgs)
        Dim result As New RebuildFifoResult()
        Try
            Dim bw = TryCast(sender, ComponentModel.BackgroundWorker)
            ' Same shape as RebuildFifoWorker_DoWork, but it calls RebuildFifoPenjualanReturAll.
            result.Summary = RebuildFifoPenjualanReturAll(bw)
        Catch ex As Exception
            result.ErrorMessage = ex.Message
        End Try
        e.Result = result
    End Sub

    Private Sub RebuildJualWorker_ProgressChanged(sender As Object, e As ComponentModel.ProgressChangedEventArgs)
        Dim statusText = Convert.ToString(e.UserState)
        If String.IsNullOrWhiteSpace(statusText) Then
            statusText = BackgroundWorkerStatusHelper.BuildWorkerDefaultProgressText(RebuildFifoJualProcessName)
        End If
        ShowRebuildFifoWait("REBUILD FIFO JUAL", statusText)
    End Sub

    Private Sub RebuildJualWorker_RunWorkerCompleted(sender As Object, e As ComponentModel.RunWorkerCompletedEventArgs)
        ' The same four-step check as the purchase handler, with sales titles and process name.
        CloseRebuildFifoWait()
        If e.Error IsNot Nothing Then
            PopupHelper.Show(BackgroundWorkerStatusHelper.BuildWorkerFailedText(RebuildFifoJualProcessName, e.Error.Message), "Rebuild FIFO Jual", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        Dim result = TryCast(e.Result, RebuildFifoResult)
        If result Is Nothing Then
            PopupHelper.Show(BackgroundWorkerStatusHelper.BuildWorkerFailedText(RebuildFifoJualProcessName, "Proses rebuild FIFO jual gagal dijalankan."), "Rebuild FIFO Jual", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        If Not String.IsNullOrWhiteSpace(result.ErrorMessage) Then
            PopupHelper.Show(BackgroundWorkerStatusHelper.BuildWorkerFailedText(RebuildFifoJualProcessName, result.ErrorMessage), "Rebuild FIFO Jual", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        PopupHelper.Show(If(result.Summary, BackgroundWorkerStatusHelper.BuildWorkerCompletedText(RebuildFifoJualProcessName)), "Rebuild FIFO Jual", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Function BuildUnbalancedJurnalNotificationMessageForRole(hakAkses As String) As String
        ' The role is trimmed and upper-cased before comparing. Roles other than OWNER, ACCOUNTING
        ' and AKUNTANSI get "", as does the case of no unbalanced journal, so callers can treat ""
        ' as nothing to show.
        Dim normalizedRole = Convert.ToString(If(hakAkses, "")).Trim().ToUpperInvariant()
        If normalizedRole <> "OWNER" AndAlso normalizedRole <> "ACCOUNTING" AndAlso normalizedRole <> "AKUNTANSI" Then
            Return ""
        End If

        ' 10 is passed to LoadUnbalancedJurnalData. It is the same count the footer note below
        ' names.
        Dim dtTidakBalance = LoadUnbalancedJurnalData(10)
        If dtTidakBalance Is Nothing OrElse dtTidakBalance.Rows.Count = 0 Then
            Return ""
        End If

        Dim message As New StringBuilder()
        message.AppendLine("Ditemukan transaksi jurnal tidak balance (Debet ≠ Kredit):")
        message.AppendLine()

        ' Each row needs kodeph, total_debet, total_kredit and selisih columns, and
        ' Convert.ToDecimal throws on DBNull. For example, D 1500000, K 1450000 and selisih 50000
        ' becomes "- JR-01 | D=1,500,000.00 | K=1,450,000.00 | Selisih=50,000.00", with separators
        ' from the current culture.
        For Each row As DataRow In dtTidakBalance.Rows
            Dim kodePh As String = Convert.ToString(row("kodeph"))
            Dim totalDebet As Decimal = Convert.ToDecimal(row("total_debet"))
            Dim totalKredit As Decimal = Convert.ToDecimal(row("total_kredit"))
            Dim selisih As Decimal = Convert.ToDecimal(row("selisih"))
            message.AppendLine("- " & kodePh & " | D=" & Format(totalDebet, "N2") & " | K=" & Format(totalKredit, "N2") & " | Selisih=" & Format(selisih, "N2"))
        Next

        ' The note appears when 10 or more rows come back, so it also appears when there were
        ' exactly ten.
        If dtTidakBalance.Rows.Count >= 10 Then
            message.AppendLine()
            message.AppendLine("(Ditampilkan maksimal 10 kode. Cek menu Jurnal Transaksi untuk detail.)")
        End If

        Return message.ToString()
    End Function

    Private Sub SimpanLoginRecord(ByVal kodePengguna As String, ByVal namaHost As String)
        ' This writes through the shared Koneksi.sqlConnection opened by bukaDB, not the login
        ' worker's own connection. Finally closes it even when the insert fails, and the swallowed
        ' close error leaves the insert's exception as the one that propagates.
        Koneksi.bukaDB()
        Try
            Using cmdInsertLogin As New MySqlCommand("INSERT INTO mslogin(kodepengguna, logintime, namahost) VALUES(@kode, @logintime, @host)", Koneksi.sqlConnection)
                cmdInsertLogin.CommandTimeout = LoginStepCommandTimeoutSeconds
                ' The code is stored trimmed and upper-cased, matching how the login worker
                ' normalises it. logintime is the local clock formatted as text.
                cmdInsertLogin.Parameters.AddWithValue("@kode", (If(kodePengguna, "")).Trim.ToUpperInvariant)
                cmdInsertLogin.Parameters.AddWithValue("@logintime", Format(Now, "yyyy-MM-dd HH:mm:ss"))
                cmdInsertLogin.Parameters.AddWithValue("@host", If(namaHost, ""))
                cmdInsertLogin.ExecuteNonQuery()
            End Using
        Finally
            Try
                Koneksi.TutupDB()
            Catch
                ' biarkan state koneksi tetap konsisten meski penutupan sempat error
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' What the login worker found, handed to its RunWorkerCompleted handler on the UI thread.
    ''' </summary>
    Private Class LoginWorkerResult
        ''' <summary>
        ''' False with an empty ErrorMessage means an unknown user or a wrong password. False with a
        ''' message means the check itself failed.
        ''' </summary>
        Public Property Berhasil As Boolean
        ''' <summary>
        ''' The strings default to "" so the completion handler can copy them to captions without
        ''' null checks.
        ''' </summary>
        Public Property KodePengguna As String = ""
        Public Property NamaPengguna As String = ""
        Public Property HakAkses As String = ""
        Public Property KodeDivisi As String = ""
        Public Property NamaDivisi As String = ""
        ''' <summary>
        ''' Set only on the success path, from LoadHakAccessDataForUser. Its two dictionaries go to
        ''' ApplyHakAksesToUi as Item1 and Item2.
        ''' </summary>
        Public Property HakData As Tuple(Of Dictionary(Of String, Integer), Dictionary(Of String, Integer))
        Public Property ErrorMessage As String
    End Class

    ''' <summary>
    ''' Called by FLOGIN. Returns False while a login is still running; otherwise locks the login
    ''' form, shows the wait dialog and checks the user on the login worker.
    ''' </summary>
    Public Function StartLoginBackground(login As FLOGIN, kode As String, password As String, host As String) As Boolean
        EnsureLoginBackgroundWorker()
        ' Returning False lets FLOGIN tell a rejected second attempt apart from one that started.
        If _loginBackgroundWorker.IsBusy Then Return False

        ' The form is kept in _pendingLoginForm because RunWorkerCompleted has no other way to
        ' reach it. The completed handler clears the field again.
        _pendingLoginForm = login
        If login IsNot Nothing Then login.SetBusyState(True)
        ShowCenteredWait(Me, _loginWaitForm, "LOGIN", BackgroundWorkerStatusHelper.BuildWorkerStartText(LoginWorkerProcessName))
        ' The arguments travel as an array in a fixed order (code, password, host), and DoWork
        ' reads them by index 0, 1 and 2. The code is trimmed and upper-cased here, while the
        ' password passes unchanged.
        _loginBackgroundWorker.RunWorkerAsync(New String() {(If(kode, "")).Trim().ToUpperInvariant(), If(password, ""), If(host, "")})
        Return True
    End Function

    Private Sub EnsureLoginBackgroundWorker()
        If _loginBackgroundWorker IsNot Nothing Then Exit Sub
        _loginBackgroundWorker = New ComponentModel.BackgroundWorker()
        AddHandler _loginBackgroundWorker.DoWork, AddressOf LoginBackgroundWorker_DoWork
        AddHandler _loginBackgroundWorker.RunWorkerCompleted, AddressOf LoginBackgroundWorker_RunWorkerCompleted
    End Sub

    ''' <summary>
    ''' Runs off the UI thread: reads the user (code upper-cased, not deleted) with its division
    ''' name on a connection of its own, checks the password, and for a good login records it in
    ''' mslogin and loads the user's rights. A database error ends up in ErrorMessage.
    ''' </summary>
    Private Sub LoginBackgroundWorker_DoWork(sender As Object, e As ComponentModel.DoWorkEventArgs)
        ' DirectCast throws unless the argument is a String(), which is what StartLoginBackground
        ' passes.
        Dim args = DirectCast(e.Argument, String())
        Dim result As New LoginWorkerResult()
        Try
            Dim storedPassword As String = ""
            Dim found As Boolean = False

            ' bacanote is called before Koneksi.konek is read to build this worker's own
            ' connection. That connection is disposed before the login record is written.
            Koneksi.bacanote()
            Using conn As New MySqlConnection(Koneksi.konek)
                conn.Open()
                ' UPPER(TRIM()) on the stored code matches the already upper-cased input, so
                ' stored case and padding don't matter. A NULL DLT counts as not deleted. COALESCE
                ' turns NULL columns into '', so Convert.ToString never sees DBNull. LIMIT 1
                ' returns just one row when codes repeat.
                Using cmd As New MySqlCommand("SELECT p.kodepengguna, COALESCE(p.namapengguna,'') AS namapengguna, COALESCE(p.password,'') AS password, COALESCE(p.hakakses,'') AS hakakses, COALESCE(p.kodedivisi,'') AS kodedivisi, COALESCE((SELECT d.namadivisi FROM msdivisi d WHERE d.kodedivisi = p.kodedivisi LIMIT 1),'') AS namadivisi FROM mspengguna p WHERE UPPER(TRIM(p.kodepengguna)) = @kode AND COALESCE(p.DLT,'0') = '0' LIMIT 1", conn)
                    cmd.CommandTimeout = LoginStepCommandTimeoutSeconds
                    cmd.Parameters.AddWithValue("@kode", args(0))
                    Using rd As MySqlDataReader = cmd.ExecuteReader()
                        If rd.Read() Then
                            found = True
                            result.KodePengguna = Convert.ToString(rd("kodepengguna")).Trim().ToUpperInvariant()
                            result.NamaPengguna = Convert.ToString(rd("namapengguna")).Trim()
                            result.HakAkses = Convert.ToString(rd("hakakses")).Trim()
                            result.KodeDivisi = Convert.ToString(rd("kodedivisi")).Trim()
                            result.NamaDivisi = Convert.ToString(rd("namadivisi")).Trim()
                            ' The stored password stays in a local and is never put into the
                            ' result passed to the UI thread.
                            storedPassword = Convert.ToString(rd("password"))
                        End If
                    End Using
                End Using
            End Using

            ' An unknown user and a wrong password leave the same result (Berhasil False, no
            ' message), so the UI cannot say which one failed.
            If Not found OrElse Not Koneksi.VerifyPassword(args(1), storedPassword) Then
                e.Result = result
                Exit Sub
            End If

            ' The login record is written before the rights are loaded. If loading the rights
            ' throws, the record stays and the result reports an error.
            SimpanLoginRecord(result.KodePengguna, args(2))
            result.HakData = LoadHakAccessDataForUser(result.KodePengguna)
            result.Berhasil = True
        Catch ex As Exception
            ' Any exception becomes an error message, which the completed handler treats as a
            ' failure rather than as an invalid login.
            result.Berhasil = False
            result.ErrorMessage = ex.Message
        End Try
        e.Result = result
    End Sub

    ''' <summary>
    ''' Back on the UI thread: a good login fills the status bar, applies the rights and the
    ''' settings, enables the ribbon and closes FLOGIN; a wrong user or password hands back to
    ''' FLOGIN; an error is shown and the login form is usable again.
    ''' </summary>
    Private Sub LoginBackgroundWorker_RunWorkerCompleted(sender As Object, e As ComponentModel.RunWorkerCompletedEventArgs)
        CloseCenteredWait(_loginWaitForm)
        ' The pending form is taken and cleared before any branch, so the next login starts with
        ' no leftover reference.
        Dim loginForm As FLOGIN = _pendingLoginForm
        _pendingLoginForm = Nothing

        ' e.Result is read only when the worker did not fault, because reading Result while Error
        ' is set throws.
        Dim result As LoginWorkerResult = If(e.Error Is Nothing, TryCast(e.Result, LoginWorkerResult), Nothing)
        Dim errorText As String = ""
        If e.Error IsNot Nothing Then
            errorText = e.Error.Message
        ElseIf result Is Nothing Then
            errorText = "Proses login gagal dijalankan."
        Else
            errorText = If(result.ErrorMessage, "")
        End If

        ' The error path makes the login form usable again but keeps its inputs. The invalid-login
        ' path below also calls ResetAfterInvalidLogin.
        If Not String.IsNullOrWhiteSpace(errorText) Then
            If loginForm IsNot Nothing Then loginForm.SetBusyState(False)
            PopupHelper.Show(BackgroundWorkerStatusHelper.BuildWorkerFailedText(LoginWorkerProcessName, errorText), "Login", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' result cannot be Nothing here, because a Nothing result already produced an error text
        ' above.
        If Not result.Berhasil Then
            If loginForm IsNot Nothing Then
                loginForm.SetBusyState(False)
                loginForm.ResetAfterInvalidLogin()
            End If
            Exit Sub
        End If

        ' The captions are set before EnsureRebuildFifoButton and the later setup, because those
        ' read HAKAKSES.Caption to decide what this user sees.
        KODE.Caption = result.KodePengguna
        NAMA.Caption = result.NamaPengguna
        HAKAKSES.Caption = result.HakAkses
        Koneksi.kode_divisi = result.KodeDivisi
        Koneksi.nama_divisi = result.NamaDivisi
        SetStatusDivisi(result.KodeDivisi, result.NamaDivisi)

        ' HakData is set here, because Berhasil becomes True only after it is assigned.
        ApplyHakAksesToUi(result.HakData.Item1, result.HakData.Item2)
        EnsureRebuildFifoButton()
        ' PPN (cekppn), stock settings (bacacek) and account setup (LoadSetupAkunGlobal), read
        ' again for this user's session.
        LoadGlobalVariablesOnMenuLoad()
        CheckUnbalancedJurnalNotificationForCurrentUser()

        ' The ribbon is enabled only after rights and settings are applied, so no menu is
        ' clickable before the restrictions are in place.
        ribbonControl.Enabled = True
        If loginForm IsNot Nothing AndAlso Not loginForm.IsDisposed Then
            loginForm.SetBusyState(False)
            loginForm.Close()
        End If
    End Sub
    ''' <summary>
    ''' Adds one ADJUSTMENT layer, in the caller's transaction, covering the gap between on-hand
    ''' stock and open layer quantity of one item at one location. It returns False when no location
    ''' has a gap or no location code can be found.
    ''' </summary>
    Private Function TryCreateFifoLayerFromSaldoLocal(ByVal conn As MySqlConnection,
                                                           ByVal kodeBarang As String,
                                                           ByVal preferLokasi As String,
                                                           ByVal userName As String,
                                                           ByVal tx As MySqlTransaction) As Boolean
        Dim dtSaldo As New DataTable()

        ' Per location, on-hand stock is the sum of QtyK from the view and layer stock is the sum
        ' of qty_sisa, and only positive gaps are kept. The preferred location sorts first, the
        ' rest by largest gap. Example: A has 15 on hand and 10 in layers (gap 5), B has 20 and 12
        ' (gap 8); preferring A picks A with 5, no preference picks B with 8. qty_current is
        ' aliased qty_movement so both queries share column names.
        Using cmdSaldo As New MySqlCommand("SELECT x.kodelokasi, x.qty_current AS qty_movement, x.qty_layer, x.hpp_rata, (x.qty_current - x.qty_layer) AS qty_tambahan FROM (    SELECT COALESCE(v.KodeLokasi,'') AS kodelokasi,            COALESCE(SUM(COALESCE(v.QtyK,0)),0) AS qty_current,            COALESCE((SELECT SUM(l.qty_sisa) FROM trfifo_layer l WHERE l.kodebarang = @kodebarang AND COALESCE(l.kodelokasi,'') = COALESCE(v.KodeLokasi,'')),0) AS qty_layer,            COALESCE(MAX(COALESCE(v.HB,0)),                     (SELECT hpp_rata FROM msstok_saldo_fifo s WHERE s.kodebarang = @kodebarang AND COALESCE(s.kodelokasi,'') = COALESCE(v.KodeLokasi,'') LIMIT 1),                     (SELECT MAX(COALESCE(l2.hpp_unit,0)) FROM trfifo_layer l2 WHERE l2.kodebarang = @kodebarang AND COALESCE(l2.kodelokasi,'') = COALESCE(v.KodeLokasi,'')),                     (SELECT COALESCE(b.hb,0) FROM msbarang b WHERE b.kodebarang = @kodebarang LIMIT 1), 0) AS hpp_rata     FROM vwpersediaanbaranghargabeli v     WHERE v.KodeBarang = @kodebarang     GROUP BY COALESCE(v.KodeLokasi,'')) x WHERE (x.qty_current - x.qty_layer) > 0 ORDER BY CASE WHEN @preferlokasi <> '' AND x.kodelokasi = @preferlokasi THEN 0 ELSE 1 END, (x.qty_current - x.qty_layer) DESC LIMIT 1", conn, tx)
            cmdSaldo.Parameters.AddWithValue("@kodebarang", kodeBarang)
            cmdSaldo.Parameters.AddWithValue("@preferlokasi", If(preferLokasi, ""))
            Using da As New MySqlDataAdapter(cmdSaldo)
                da.Fill(dtSaldo)
            End Using
        End Using

        If dtSaldo.Rows.Count = 0 Then
            ' Runs only when the view query found no location with a gap. It rebuilds on-hand
            ' stock from movement in minus out instead; movements and layers without a location
            ' count at the lowest location code, where their gap's layer is put.
            Using cmdFallback As New MySqlCommand("SELECT x.kodelokasi, x.qty_movement, x.qty_layer, x.hpp_rata, (x.qty_movement - x.qty_layer) AS qty_tambahan FROM (    SELECT COALESCE(m.kodelokasi,'') AS kodelokasi,            COALESCE(SUM(COALESCE(m.qty_in,0)-COALESCE(m.qty_out,0)),0) AS qty_movement,            COALESCE((SELECT SUM(l.qty_sisa) FROM trfifo_layer l WHERE l.kodebarang = @kodebarang AND COALESCE(NULLIF(l.kodelokasi,''),(SELECT MIN(kodelokasi) FROM mslokasi),'') = COALESCE(m.kodelokasi,'')),0) AS qty_layer,            COALESCE((SELECT hpp_rata FROM msstok_saldo_fifo s WHERE s.kodebarang = @kodebarang AND COALESCE(s.kodelokasi,'') = COALESCE(m.kodelokasi,'') LIMIT 1),                     (SELECT MAX(COALESCE(l2.hpp_unit,0)) FROM trfifo_layer l2 WHERE l2.kodebarang = @kodebarang AND COALESCE(l2.kodelokasi,'') = COALESCE(m.kodelokasi,'')),                     (SELECT COALESCE(b.hb,0) FROM msbarang b WHERE b.kodebarang = @kodebarang LIMIT 1), 0) AS hpp_rata     FROM (SELECT kodebarang, qty_in, qty_out, COALESCE(NULLIF(kodelokasi,''),(SELECT MIN(kodelokasi) FROM mslokasi)) AS kodelokasi FROM trstock_movement) m     WHERE m.kodebarang = @kodebarang     GROUP BY COALESCE(m.kodelokasi,'')) x WHERE (x.qty_movement - x.qty_layer) > 0 ORDER BY CASE WHEN @preferlokasi <> '' AND x.kodelokasi = @preferlokasi THEN 0 ELSE 1 END, (x.qty_movement - x.qty_layer) DESC LIMIT 1", conn, tx)
                cmdFallback.Parameters.AddWithValue("@kodebarang", kodeBarang)
                cmdFallback.Parameters.AddWithValue("@preferlokasi", If(preferLokasi, ""))
                Using da As New MySqlDataAdapter(cmdFallback)
                    da.Fill(dtSaldo)
                End Using
            End Using
        End If

        ' Neither source showed a gap, so no layer is inserted.
        If dtSaldo.Rows.Count = 0 Then Return False

        Dim kodeLokasi As String = Convert.ToString(dtSaldo.Rows(0)("kodelokasi"))
        ' The gap is recomputed from the two columns rather than read from qty_tambahan. The value
        ' is the same, and the check below turns any non-positive result into False.
        Dim qtyTambahan As Decimal = Convert.ToDecimal(dtSaldo.Rows(0)("qty_movement")) - Convert.ToDecimal(dtSaldo.Rows(0)("qty_layer"))
        Dim hpp As Decimal = Convert.ToDecimal(dtSaldo.Rows(0)("hpp_rata"))

        If qtyTambahan <= 0 Then Return False

        ' A blank location, from view or movement rows without one, becomes the lowest code in
        ' mslokasi. If mslokasi is empty the code stays blank and the method returns False.
        If String.IsNullOrWhiteSpace(kodeLokasi) Then
            Using cmdLok As New MySqlCommand("SELECT kodelokasi FROM mslokasi ORDER BY kodelokasi LIMIT 1", conn, tx)
                Dim lok = cmdLok.ExecuteScalar()
                If lok IsNot Nothing AndAlso Not IsDBNull(lok) Then kodeLokasi = Convert.ToString(lok)
            End Using
        End If
        If String.IsNullOrWhiteSpace(kodeLokasi) Then Return False

        ' The layer is dated NOW(), with source_no "AUTO-" plus today's yyyyMMdd and detail
        ' "AUTO-" plus the item code. Auto layers for one item on one day therefore share both
        ' values. qty_awal and qty_sisa both equal the gap, at the chosen cost.
        Using cmd As New MySqlCommand("INSERT INTO trfifo_layer(tanggal_masuk, kodebarang, kodelokasi, source_type, source_no, source_detail_id, qty_awal, qty_sisa, hpp_unit, status_layer, created_at, created_by) VALUES(NOW(), @kodebarang, @kodelokasi, 'ADJUSTMENT', @sourceno, @sourcedetail, @qtyawal, @qtysisa, @hpp, 'OPEN', NOW(), @user)", conn, tx)
            cmd.Parameters.AddWithValue("@kodebarang", kodeBarang)
            cmd.Parameters.AddWithValue("@kodelokasi", kodeLokasi)
            cmd.Parameters.AddWithValue("@sourceno", "AUTO-" & DateTime.Now.ToString("yyyyMMdd"))
            cmd.Parameters.AddWithValue("@sourcedetail", "AUTO-" & kodeBarang)
            cmd.Parameters.AddWithValue("@qtyawal", qtyTambahan)
            cmd.Parameters.AddWithValue("@qtysisa", qtyTambahan)
            cmd.Parameters.AddWithValue("@hpp", hpp)
            cmd.Parameters.AddWithValue("@user", userName)
            cmd.ExecuteNonQuery()
        End Using

        Return True
    End Function

    ''' <summary>
    ''' Undoes one sale's FIFO effect in the caller's transaction. The restore must run before the
    ''' consumption delete, because it reads those rows for per-layer quantities. Example: a sale
    ''' that took 3 from layer 7 and 2 from layer 9 gives back +3 and +2. A layer whose total stays
    ''' at 0 is marked CLOSED.
    ''' </summary>
    Private Sub RollbackFifoPenjualanLocal(ByVal conn As MySqlConnection, ByVal kodeSi As String, ByVal userName As String, ByVal tx As MySqlTransaction)
        Using cmdRestoreLayer As New MySqlCommand("UPDATE trfifo_layer l JOIN (SELECT layer_id, SUM(qty_pakai) AS qty_pakai FROM trfifo_consumption WHERE out_type = 'PENJUALAN' AND out_no = @kodesi GROUP BY layer_id) c ON c.layer_id = l.layer_id SET l.qty_sisa = l.qty_sisa + c.qty_pakai, l.status_layer = CASE WHEN (l.qty_sisa + c.qty_pakai) > 0 THEN 'OPEN' ELSE 'CLOSED' END, l.updated_at = NOW(), l.updated_by = @user", conn, tx)
            cmdRestoreLayer.Parameters.AddWithValue("@kodesi", kodeSi)
            cmdRestoreLayer.Parameters.AddWithValue("@user", userName)
            cmdRestoreLayer.ExecuteNonQuery()
        End Using

        Using cmdDelCons As New MySqlCommand("DELETE FROM trfifo_consumption WHERE out_type = 'PENJUALAN' AND out_no = @kodesi", conn, tx)
            cmdDelCons.Parameters.AddWithValue("@kodesi", kodeSi)
            cmdDelCons.ExecuteNonQuery()
        End Using

        ' The sale's movement rows are removed so stock built from trstock_movement no longer
        ' counts it.
        Using cmdDelMovement As New MySqlCommand("DELETE FROM trstock_movement WHERE transaksi_type = 'PENJUALAN' AND transaksi_no = @kodesi", conn, tx)
            cmdDelMovement.Parameters.AddWithValue("@kodesi", kodeSi)
            cmdDelMovement.ExecuteNonQuery()
        End Using

        ' The DLT filter is added only when trsidetail has that column, so deleted detail rows
        ' keep their hbkonversi. The others are set to 0 until a later sync such as
        ' SyncHbKonversiPenjualanByFifoLocal recalculates them.
        Dim whereDlt As String = If(TableHasColumnLocal(conn, "trsidetail", "DLT", tx), " AND COALESCE(DLT,'0')='0'", "")

        Using cmdResetHpp As New MySqlCommand("UPDATE trsidetail SET hbkonversi = 0 WHERE kodesi = @kodesi" & whereDlt, conn, tx)
            cmdResetHpp.Parameters.AddWithValue("@kodesi", kodeSi)
            cmdResetHpp.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' Undoes one purchase return's FIFO trail inside the caller's transaction, like
    ''' RollbackFifoPenjualanLocal: quantities back to the layers it drew from, then its
    ''' consumption and movement rows removed.
    ''' </summary>
    Private Sub RollbackFifoReturBeliLocal(ByVal conn As MySqlConnection, ByVal kodePr As String, ByVal userName As String, ByVal tx As MySqlTransaction)
        ' Unlike the sales rollback, a layer whose restored quantity is not positive keeps its
        ' current status instead of being set to CLOSED. The restore again runs before its
        ' consumption rows are deleted.
        Using cmdRestoreLayer As New MySqlCommand("UPDATE trfifo_layer l JOIN (SELECT layer_id, SUM(qty_pakai) AS qty_pakai FROM trfifo_consumption WHERE out_type = 'RETUR_BELI' AND out_no = @kodepr GROUP BY layer_id) c ON c.layer_id = l.layer_id SET l.qty_sisa = l.qty_sisa + c.qty_pakai, l.status_layer = CASE WHEN (l.qty_sisa + c.qty_pakai) > 0 THEN 'OPEN' ELSE l.status_layer END, l.updated_at = NOW(), l.updated_by = @user", conn, tx)
            cmdRestoreLayer.Parameters.AddWithValue("@kodepr", kodePr)
            cmdRestoreLayer.Parameters.AddWithValue("@user", userName)
            cmdRestoreLayer.ExecuteNonQuery()
        End Using

        Using cmdDelCons As New MySqlCommand("DELETE FROM trfifo_consumption WHERE out_type = 'RETUR_BELI' AND out_no = @kodepr", conn, tx)
            cmdDelCons.Parameters.AddWithValue("@kodepr", kodePr)
            cmdDelCons.ExecuteNonQuery()
        End Using

        Using cmdDelMovement As New MySqlCommand("DELETE FROM trstock_movement WHERE transaksi_type = 'RETUR_BELI' AND transaksi_no = @kodepr", conn, tx)
            cmdDelMovement.Parameters.AddWithValue("@kodepr", kodePr)
            cmdDelMovement.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' Sales return: the layers it drew from get their quantity back, and its consumption,
    ''' movements and the layers it created are removed (the same steps as FLISTRETURPENJUALAN's
    ''' RollbackFifoReturPenjualanTanpaProc, in the caller's transaction).
    ''' </summary>
    Private Sub RollbackFifoReturJualLocal(ByVal conn As MySqlConnection, ByVal kodeSr As String, ByVal userName As String, ByVal tx As MySqlTransaction, Optional ByVal reportProgress As Action(Of String) = Nothing)
        ' The progress message reaches the optional callback before any SQL runs.
        If reportProgress IsNot Nothing Then reportProgress("Rollback FIFO RETUR_JUAL : " & kodeSr)
        RollbackFifoDocumentLocal(conn, kodeSr, userName, tx, New String() {"RETUR_JUAL"}, New String() {"RETUR_JUAL"})
    End Sub

    Private Sub RollbackFifoOpnameLocal(ByVal conn As MySqlConnection, ByVal kodeOpname As String, ByVal userName As String, ByVal tx As MySqlTransaction, Optional ByVal reportProgress As Action(Of String) = Nothing)
        If reportProgress IsNot Nothing Then reportProgress("Rollback FIFO OPNAME : " & kodeOpname)
        ' Consumption is matched only under OPNAME, while layers the opname created are matched
        ' under OPNAME or OPNAME-INIT.
        RollbackFifoDocumentLocal(conn, kodeOpname, userName, tx, New String() {"OPNAME"}, New String() {"OPNAME", "OPNAME-INIT"})
    End Sub

    Private Sub RollbackFifoHitungFisikLocal(ByVal conn As MySqlConnection, ByVal kodeHf As String, ByVal userName As String, ByVal tx As MySqlTransaction, Optional ByVal reportProgress As Action(Of String) = Nothing)
        If reportProgress IsNot Nothing Then reportProgress("Rollback FIFO HITUNG_FISIK : " & kodeHf)
        ' Three spellings of the type are matched for consumption and movements, and the layer
        ' list adds the HITUNG_FISIK-INIT variant.
        RollbackFifoDocumentLocal(conn, kodeHf, userName, tx, New String() {"HITUNG_FISIK", "HITUNGFISIK", "HITUNG FISIK"}, New String() {"HITUNG_FISIK", "HITUNGFISIK", "HITUNG FISIK", "HITUNG_FISIK-INIT"})
    End Sub

    ''' <summary>
    ''' Shared body of the three rollbacks above. The type lists are bound as parameters
    ''' (@t0, @t1 ...), like AppendDirectConsumerDocs does.
    ''' </summary>
    Private Sub RollbackFifoDocumentLocal(ByVal conn As MySqlConnection, ByVal kode As String, ByVal userName As String, ByVal tx As MySqlTransaction, ByVal outTypes As String(), ByVal layerTypes As String())
        ' Placeholder names are generated from positions. For HITUNG_FISIK, outList is
        ' "@o0,@o1,@o2" and layerList is "@l0,@l1,@l2,@l3". The shown callers pass at least one
        ' type in each list.
        Dim outList As String = String.Join(",", outTypes.Select(Function(t, i) "@o" & i.ToString()))
        Dim layerList As String = String.Join(",", layerTypes.Select(Function(t, i) "@l" & i.ToString()))

        ' The order matters. The restore reads consumption, so it precedes the consumption delete,
        ' and layers created by the document are deleted last.
        Dim statements As String() = {
            "UPDATE trfifo_layer l JOIN (SELECT layer_id, SUM(qty_pakai) AS qty_pakai FROM trfifo_consumption WHERE out_type IN (" & outList & ") AND out_no = @kode GROUP BY layer_id) c ON c.layer_id = l.layer_id SET l.qty_sisa = l.qty_sisa + c.qty_pakai, l.status_layer = CASE WHEN (l.qty_sisa + c.qty_pakai) > 0 THEN 'OPEN' ELSE l.status_layer END, l.updated_at = NOW(), l.updated_by = @user",
            "DELETE FROM trfifo_consumption WHERE out_type IN (" & outList & ") AND out_no = @kode",
            "DELETE FROM trstock_movement WHERE transaksi_type IN (" & outList & ") AND transaksi_no = @kode",
            "DELETE FROM trfifo_layer WHERE source_type IN (" & layerList & ") AND source_no = @kode"
        }

        For Each sql As String In statements
            ' Every statement gets every parameter, including ones its SQL does not use, such as
            ' @user and the @l values on the first three.
            Using cmd As New MySqlCommand(sql, conn, tx)
                cmd.Parameters.AddWithValue("@kode", kode)
                cmd.Parameters.AddWithValue("@user", userName)
                For i As Integer = 0 To outTypes.Length - 1
                    cmd.Parameters.AddWithValue("@o" & i.ToString(), outTypes(i))
                Next
                For i As Integer = 0 To layerTypes.Length - 1
                    cmd.Parameters.AddWithValue("@l" & i.ToString(), layerTypes(i))
                Next
                cmd.ExecuteNonQuery()
            End Using
        Next
    End Sub

    ''' <summary>
    ''' True when the table of the connection's current database has the column. Runs inside the
    ''' caller's transaction when one is given.
    ''' </summary>
    Private Function TableHasColumnLocal(ByVal conn As MySqlConnection, ByVal tableName As String, ByVal columnName As String, ByVal tx As MySqlTransaction) As Boolean
        Using cmd As New MySqlCommand("SELECT COUNT(*) FROM information_schema.columns WHERE table_schema = DATABASE() AND table_name = @tbl AND column_name = @col", conn)
            If tx IsNot Nothing Then cmd.Transaction = tx
            cmd.Parameters.AddWithValue("@tbl", tableName)
            cmd.Parameters.AddWithValue("@col", columnName)
            Return Convert.ToInt32(cmd.ExecuteScalar()) > 0
        End Using
    End Function

    Private Sub SyncHbKonversiPenjualanByFifoLocal(ByVal conn As MySqlConnection, ByVal kodeSi As String, ByVal tx As MySqlTransaction)
        ' As in the sales rollback, rows flagged deleted are left out only when trsidetail has a
        ' DLT column.
        Dim whereDlt As String = If(TableHasColumnLocal(conn, "trsidetail", "DLT", tx), " AND COALESCE(d.DLT,'0')='0'", "")

        ' Per detail row, this sale's consumption is summed by out_detail_id, matched to the
        ' detail ID cast to text, and hbkonversi becomes total nilai_hpp / qty rounded to 2.
        ' Example: qty 4 with consumption values 3000 and 1200 gives 4200 / 4 = 1050.00. Rows with
        ' no consumption, or with qty <= 0, get 0.
        Using cmd As New MySqlCommand(
            "UPDATE trsidetail d " &
            "LEFT JOIN (" &
            " SELECT out_detail_id, SUM(COALESCE(qty_pakai,0)) AS qty_pakai, SUM(COALESCE(nilai_hpp,0)) AS nilai_hpp" &
            " FROM trfifo_consumption" &
            " WHERE out_type = 'PENJUALAN' AND out_no = @kodesi" &
            " GROUP BY out_detail_id" &
            " ) c ON c.out_detail_id = CAST(d.ID AS CHAR) " &
            "SET d.hbkonversi = CASE WHEN COALESCE(d.qty,0) <= 0 THEN 0 ELSE ROUND(COALESCE(c.nilai_hpp,0) / d.qty, 2) END " &
            "WHERE d.kodesi = @kodesi" & whereDlt, conn, tx)
            cmd.Parameters.AddWithValue("@kodesi", kodeSi)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    Private Sub SetTutupHppPenjualanLocal(ByVal conn As MySqlConnection, ByVal kodeSi As String, ByVal nilai As String, ByVal tx As MySqlTransaction)
        ' Nothing happens when trsidetail lacks tutuphpp. Otherwise every detail row of the sale,
        ' deleted or not, gets 1 for "1" and 0 for any other value, including Nothing.
        If TableHasColumnLocal(conn, "trsidetail", "tutuphpp", tx) Then
            Using cmd As New MySqlCommand("UPDATE trsidetail SET tutuphpp = @nilai WHERE kodesi = @kodesi", conn, tx)
                cmd.Parameters.AddWithValue("@nilai", If(nilai = "1", 1, 0))
                cmd.Parameters.AddWithValue("@kodesi", kodeSi)
                cmd.ExecuteNonQuery()
            End Using
        End If
    End Sub

    Private Sub SetTutupHeaderPenjualanLocal(ByVal conn As MySqlConnection, ByVal kodeSi As String, ByVal nilai As String, Optional ByVal tx As MySqlTransaction = Nothing)
        ' A blank code updates nothing. The transaction is attached only when given, and the
        ' header flag is written as the text "1" or "0".
        If String.IsNullOrWhiteSpace(kodeSi) Then Exit Sub

        Using cmd As New MySqlCommand("UPDATE trsiheader SET tutup = @nilai WHERE kodesi = @kodesi", conn)
            If tx IsNot Nothing Then cmd.Transaction = tx
            cmd.Parameters.AddWithValue("@nilai", If(nilai = "1", "1", "0"))
            cmd.Parameters.AddWithValue("@kodesi", kodeSi)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    Private Sub SyncHbKonversiReturPenjualanByFifoLocal(ByVal conn As MySqlConnection, ByVal kodeSr As String, ByVal tx As MySqlTransaction)
        ' The return's cost comes from the layers it created, summing qty_awal × hpp_unit per
        ' source_detail_id. Only a positive total overwrites hbkonversi, qty <= 0 gives 0, and
        ' otherwise the old value stays. Example: qty 2 with layers 1 @ 1500 and 1 @ 1600 gives
        ' 3100 / 2 = 1550.00.
        Dim whereDlt As String = If(TableHasColumnLocal(conn, "trsrdetail", "DLT", tx), " AND COALESCE(d.DLT,'0')='0'", "")

        Using cmd As New MySqlCommand(
            "UPDATE trsrdetail d " &
            "LEFT JOIN (" &
            " SELECT source_detail_id, SUM(COALESCE(qty_awal,0) * COALESCE(hpp_unit,0)) AS nilai_hpp" &
            " FROM trfifo_layer" &
            " WHERE source_type = 'RETUR_JUAL' AND source_no = @kodesr" &
            " GROUP BY source_detail_id" &
            " ) f ON f.source_detail_id = CAST(d.ID AS CHAR) " &
            "SET d.hbkonversi = CASE WHEN COALESCE(d.qty,0) <= 0 THEN 0 WHEN COALESCE(f.nilai_hpp,0) > 0 THEN ROUND(COALESCE(f.nilai_hpp,0) / d.qty, 2) ELSE d.hbkonversi END " &
            "WHERE d.kodesr = @kodesr" & whereDlt, conn, tx)
            cmd.Parameters.AddWithValue("@kodesr", kodeSr)
            cmd.ExecuteNonQuery()
        End Using

    End Sub

End Class
