' Handles Form1's ribbon menu clicks, a journal check, the update check and the close sequence.
' Most menu handlers pass a form type and a key string to OpenIfAllowed. A few use ShowDlg, or
' test the HAKAKSES caption and the _hakForms map themselves. NotifyUnbalancedJurnalOnStartup runs
' LoadUnbalancedJurnalData and shows a popup only for certain HAKAKSES captions. The update path
' chains GetAppSettingOrDefault, TryGetServerVersion and IsServerVersionNewer, and
' TryStartUpdaterOnClose launches an updater executable with command-line arguments.
' Form1_FormClosing cancels the first close request, starts a background worker and lets a later
' close through once through a one-shot flag.
Imports DevExpress.XtraEditors
Imports MySql.Data.MySqlClient
Imports System.ComponentModel
Imports System.Configuration
Imports System.IO
Imports System.Net
Imports System.Security.Cryptography
Imports System.Text
Imports System.Text.RegularExpressions

Partial Public Class Form1
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    ''' <summary>
    ''' Fallback endpoints used only when the matching appSettings key (UpdateVersionUrl,
    ''' UpdateZipUrl or UpdateZipSha256Url) is missing or blank. GetAppSettingOrDefault chooses
    ''' between the configured value and these.
    ''' </summary>
    Private Const DefaultUpdateVersionUrl As String = "https://updates.example/aposneo/version.txt"
    Private Const DefaultUpdateZipUrl As String = "https://updates.example/aposneo/NEOERP.zip"
    Private Const DefaultUpdateZipSha256Url As String = "https://updates.example/aposneo/sha256.txt"

    ''' <summary>
    ''' Returns at most maxRows kodeph codes whose summed SALDOD and SALDOK differ by more than
    ''' 0.01, largest absolute gap first. There is no Catch, so a database error reaches the caller
    ''' after Finally has closed the connection.
    ''' </summary>
    Private Function LoadUnbalancedJurnalData(Optional maxRows As Integer = 10) As DataTable
        ' The four typed columns are declared before Fill, so the returned table has the same
        ' shape even when no code qualifies and callers can simply test Rows.Count.
        Dim table As New DataTable()
        table.Columns.Add("kodeph", GetType(String))
        table.Columns.Add("total_debet", GetType(Decimal))
        table.Columns.Add("total_kredit", GetType(Decimal))
        table.Columns.Add("selisih", GetType(Decimal))

        ' Zero or negative limits fall back to 10. For example, maxRows = -3 gives "LIMIT 10" and
        ' maxRows = 25 gives "LIMIT 25", so the value placed in the SQL text is always a positive
        ' integer.
        Dim rowLimit As Integer = If(maxRows <= 0, 10, maxRows)

        Try
            ' bukaDB opens the shared sqlConnection that the command below uses. TutupDB in the
            ' Finally block closes it whether the query succeeds or throws.
            bukaDB()
            ' IFNULL counts a null SALDOD or SALDOK as 0, so one missing side still yields a sum.
            ' HAVING and ORDER BY use the unrounded difference; only the output columns are
            ' rounded to 2 decimals. Example: debits 1000.00 and credits 999.995 give a gap of
            ' 0.005, which is not above 0.01, so the code is left out.
            Dim sql As String =
                "SELECT kodeph, " &
                "       ROUND(SUM(IFNULL(SALDOD,0)),2) AS total_debet, " &
                "       ROUND(SUM(IFNULL(SALDOK,0)),2) AS total_kredit, " &
                "       ROUND(SUM(IFNULL(SALDOD,0)) - SUM(IFNULL(SALDOK,0)),2) AS selisih " &
                "FROM vwakunjurnalbfexport " &
                "GROUP BY kodeph " &
                "HAVING ABS(SUM(IFNULL(SALDOD,0)) - SUM(IFNULL(SALDOK,0))) > @tol " &
                "ORDER BY ABS(SUM(IFNULL(SALDOD,0)) - SUM(IFNULL(SALDOK,0))) DESC " &
                "LIMIT " & rowLimit.ToString()

            Using cmd As New MySqlCommand(sql, sqlConnection)
                ' The timeout comes from LoginStepCommandTimeoutSeconds instead of the provider
                ' default, because a GROUP BY over the whole view can take a while.
                cmd.CommandTimeout = LoginStepCommandTimeoutSeconds
                ' The tolerance is a Decimal 0.01 and the test is strictly greater. A gap of
                ' exactly 0.01 is not reported, but 0.011 is.
                cmd.Parameters.AddWithValue("@tol", 0.01D)

                Using da As New MySqlDataAdapter(cmd)
                    ' Fill appends rows into the columns declared above, matching them by column
                    ' alias.
                    da.Fill(table)
                End Using
            End Using
        Finally
            ' Errors from closing are swallowed so they cannot replace an exception thrown by the
            ' query itself.
            Try
                TutupDB()
            Catch
            End Try
        End Try

        ' Reached only when the query succeeded; on failure the exception has already left through
        ' Finally.
        Return table
    End Function

    ''' <summary>
    ''' Shows a warning listing unbalanced codes, but only when the HAKAKSES caption, trimmed and
    ''' upper-cased, is OWNER, ACCOUNTING or AKUNTANSI. Every exception, including a database error
    ''' from LoadUnbalancedJurnalData, is swallowed by the empty Catch, so this check never
    ''' interrupts its caller.
    ''' </summary>
    Private Sub NotifyUnbalancedJurnalOnStartup()
        Try
            ' A Nothing caption becomes an empty string, which matches none of the allowed values.
            ' " owner " passes because of Trim and ToUpperInvariant.
            Dim role As String = Convert.ToString(If(HAKAKSES.Caption, "")).Trim().ToUpperInvariant()
            Dim isAllowed As Boolean =
                role = "OWNER" OrElse
                role = "ACCOUNTING" OrElse
                role = "AKUNTANSI"

            If Not isAllowed Then Exit Sub

            ' Asks for 10 rows, the same number the footer text below refers to.
            Dim dt As DataTable = LoadUnbalancedJurnalData(10)
            ' No popup at all when every code balances.
            If dt Is Nothing OrElse dt.Rows.Count = 0 Then Exit Sub

            Dim sb As New StringBuilder()
            sb.AppendLine("Ditemukan transaksi jurnal tidak balance (Debet ≠ Kredit):")
            sb.AppendLine()

            For Each r As DataRow In dt.Rows
                Dim kode As String = Convert.ToString(r("kodeph"))
                Dim dDebet As Decimal = Convert.ToDecimal(r("total_debet"))
                Dim dKredit As Decimal = Convert.ToDecimal(r("total_kredit"))
                Dim dSelisih As Decimal = Convert.ToDecimal(r("selisih"))
                ' Each line shows the code, both sums and their difference in N2 format. For
                ' example, D=1,500.00 and K=1,450.00 give Selisih=50.00, because the difference is
                ' debit minus credit and is negative when credit is larger. Separators follow the
                ' current culture.
                sb.AppendLine("- " & kode & " | D=" & Format(dDebet, "N2") & " | K=" & Format(dKredit, "N2") & " | Selisih=" & Format(dSelisih, "N2"))
            Next

            ' The row count cannot exceed 10 here, so the footer appears exactly when the limit
            ' was reached. It also appears when there are exactly 10 unbalanced codes.
            If dt.Rows.Count >= 10 Then
                sb.AppendLine()
                sb.AppendLine("(Ditampilkan maksimal 10 kode. Cek menu Jurnal Transaksi untuk detail.)")
            End If

            PopupHelper.Show(sb.ToString(), "Peringatan Jurnal Tidak Balance", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Public wrapper around the same check. HAKAKSES.Caption is read on every call, so the outcome
    ''' follows whatever caption is shown at that moment.
    ''' </summary>
    Public Sub CheckUnbalancedJurnalNotificationForCurrentUser()
        NotifyUnbalancedJurnalOnStartup()
    End Sub

    ''' <summary>
    ''' Returns True and sets serverVersion only when the downloaded text yields a string that
    ''' Version.TryParse accepts. Every other outcome, including network errors, returns False and
    ''' leaves serverVersion empty.
    ''' </summary>
    Private Function TryGetServerVersion(ByRef serverVersion As String) As Boolean
        Dim versionUrl As String = GetAppSettingOrDefault("UpdateVersionUrl", DefaultUpdateVersionUrl)
        ' Cleared before any work so a False result never leaves the caller's previous value in
        ' place.
        serverVersion = ""

        Try
            Using client As New WebClient()
                ' The whole response body is read as text. A Nothing result is treated like an
                ' empty one.
                Dim raw As String = (client.DownloadString(versionUrl))
                If raw Is Nothing Then
                    Return False
                End If

                ' Surrounding whitespace, such as a trailing newline, is removed before the
                ' emptiness and HTML checks.
                Dim rawTrim As String = raw.Trim()
                If String.IsNullOrWhiteSpace(rawTrim) Then
                    Return False
                End If

                ' Some hosts can return HTML page content eventhough extension is .txt.
                If rawTrim.IndexOf("<html", StringComparison.OrdinalIgnoreCase) >= 0 OrElse
                   rawTrim.IndexOf("<!doctype", StringComparison.OrdinalIgnoreCase) >= 0 OrElse
                   rawTrim.IndexOf("recaptcha", StringComparison.OrdinalIgnoreCase) >= 0 Then
                    Return False
                End If

                Dim oneLine As String = rawTrim.Replace(vbCr, "").Replace(vbLf, "").Trim()
                Dim simpleVersion As Version = Nothing
                If Version.TryParse(oneLine, simpleVersion) Then
                    serverVersion = oneLine
                    Return True
                End If

                ' Fallback: take the first dotted number of two to four parts anywhere in the
                ' body. For example, "Version: 2.5.1 released" yields "2.5.1". Version.TryParse is
                ' still applied, so a part too large for Int32 is rejected even though the regex
                ' matched it.
                Dim versionMatch As Match = Regex.Match(rawTrim, "\b\d+(?:\.\d+){1,3}\b")
                If versionMatch.Success Then
                    Dim extracted As String = versionMatch.Value.Trim()
                    Dim extractedVersion As Version = Nothing
                    If Version.TryParse(extracted, extractedVersion) Then
                        serverVersion = extracted
                        Return True
                    End If
                End If

                ' Version endpoint returned non-version content.
                Return False
            End Using
        Catch
            ' Any exception from the download or the parsing becomes False. CheckUpdateFromMenu
            ' then shows its generic failure warning.
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Compares as System.Version, so parts compare numerically: 1.10.0 is newer than 1.9.5, which
    ''' a string comparison would get wrong. A missing part ranks lower, so 1.2 is older than 1.2.0.
    ''' If either text fails to parse, the result is False, so unreadable input never reports an
    ''' update.
    ''' </summary>
    Private Function IsServerVersionNewer(serverVersionText As String, currentVersionText As String) As Boolean
        Dim serverVersion As Version = Nothing
        Dim currentVersion As Version = Nothing

        If Version.TryParse(serverVersionText, serverVersion) AndAlso
           Version.TryParse(currentVersionText, currentVersion) Then
            Return serverVersion > currentVersion
        End If

        Return False
    End Function

    ''' <summary>
    ''' Returns the trimmed appSettings value for the key. It returns defaultValue, unchanged, when
    ''' the key is absent, blank or whitespace, or when reading the configuration throws.
    ''' </summary>
    Private Function GetAppSettingOrDefault(key As String, defaultValue As String) As String
        Try
            Dim valueFromSetting As String = ConfigurationManager.AppSettings(key)
            If Not String.IsNullOrWhiteSpace(valueFromSetting) Then
                Return valueFromSetting.Trim()
            End If
        Catch
        End Try

        Return defaultValue
    End Function

    ''' <summary>
    ''' Only reports whether the server version is newer than Application.ProductVersion. It
    ''' downloads nothing and does not start the updater itself. A failed version fetch shows a
    ''' warning and stops before any comparison.
    ''' </summary>
    Private Sub CheckUpdateFromMenu()
        Try
            Dim serverVersion As String = ""
            ' serverVersion is filled only on success. On False it stays empty and the warning
            ' below is shown.
            Dim hasServerVersion As Boolean = TryGetServerVersion(serverVersion)

            If Not hasServerVersion Then
                PopupHelper.Show("Gagal cek versi dari server.", "Update", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End If

            ' If ProductVersion does not parse as a Version, for example "1.0.0-beta",
            ' IsServerVersionNewer returns False and the Else branch runs.
            Dim currentVersion As String = Application.ProductVersion

            If IsServerVersionNewer(serverVersion, currentVersion) Then
                PopupHelper.Show(
                    "Update tersedia." & Environment.NewLine &
                    "Versi saat ini: " & currentVersion & Environment.NewLine &
                    "Versi terbaru: " & serverVersion & Environment.NewLine & Environment.NewLine &
                    "Silakan tutup aplikasi untuk menjalankan update otomatis.",
                    "Update Aplikasi",
                    MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                PopupHelper.Show(
                    "Aplikasi sudah versi terbaru (" & currentVersion & ").",
                    "Update Aplikasi",
                    MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            ' Catches exceptions raised outside TryGetServerVersion's own handler, such as those
            ' from the comparison or the popups, and shows their message.
            PopupHelper.Show("Gagal cek update: " & ex.Message, "Update", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    ''' <summary>
    ''' Starts the updater executable found in the application folder. Its command line carries this
    ''' process id, the install folder, the executable path, the ZIP and checksum URLs and the
    ''' target version. It returns right after starting the process, without waiting. A blank ZIP
    ''' URL or a missing updater file shows a warning and starts nothing.
    ''' </summary>
    Private Sub TryStartUpdaterOnClose(serverVersion As String)
        Dim updateZipUrl As String = GetAppSettingOrDefault("UpdateZipUrl", DefaultUpdateZipUrl)
        Dim updateSha256Url As String = GetAppSettingOrDefault("UpdateZipSha256Url", DefaultUpdateZipSha256Url)

        ' GetAppSettingOrDefault falls back to a non-empty constant, so this branch is taken only
        ' if DefaultUpdateZipUrl itself is blank.
        If String.IsNullOrWhiteSpace(updateZipUrl) Then
            PopupHelper.Show("Konfigurasi UpdateZipUrl belum diisi.", "Update", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        ' UpdaterExeName is resolved against Application.StartupPath, not the current working
        ' directory.
        Dim updaterPath As String = Path.Combine(Application.StartupPath, UpdaterExeName)
        If Not File.Exists(updaterPath) Then
            PopupHelper.Show("Updater tidak ditemukan: " & updaterPath, "Update", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        Dim appExePath As String = Application.ExecutablePath
        Dim appPid As Integer = Process.GetCurrentProcess().Id
        ' Each path and URL is wrapped in double quotes so a value with spaces stays one argument.
        ' For example, a pid of 4321 gives a line starting with --pid 4321 --app-dir "C:\Program
        ' Files\App".
        Dim args As String =
            "--pid " & appPid.ToString() & " " &
            "--app-dir """ & Application.StartupPath & """ " &
            "--app-exe """ & appExePath & """ " &
            "--zip-url """ & updateZipUrl & """ " &
            "--sha256-url """ & updateSha256Url & """ " &
            "--target-version """ & serverVersion & """"

        ' UseShellExecute = False runs the file directly with WorkingDirectory set to the
        ' application folder. An exception from Process.Start is not caught here and goes to the
        ' caller.
        Process.Start(New ProcessStartInfo(updaterPath, args) With {
            .WorkingDirectory = Application.StartupPath,
            .UseShellExecute = False,
            .CreateNoWindow = False
        })
    End Sub

    ''' <summary>
    ''' Turns a user close into a two-pass sequence. The first pass cancels the close, shows a wait
    ''' screen and starts _appCloseBackgroundWorker. A later close passes only while
    ''' _allowCloseAfterBackgroundCheck is True, and that flag is cleared on use, so each new close
    ''' request runs the check again.
    ''' </summary>
    Private Sub Form1_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Windows shutdown and Task Manager closes are never delayed or cancelled by the
        ' background check.
        If e.CloseReason = CloseReason.WindowsShutDown OrElse e.CloseReason = CloseReason.TaskManagerClosing Then
            Exit Sub
        End If

        ' The flag is consumed here: it is reset to False before returning, so only one close
        ' request is let through.
        If _allowCloseAfterBackgroundCheck Then
            _allowCloseAfterBackgroundCheck = False
            Exit Sub
        End If

        ' If no worker can be created, the close goes ahead without any check.
        EnsureAppCloseBackgroundWorker()
        If _appCloseBackgroundWorker Is Nothing Then
            Exit Sub
        End If

        ' A repeated close while the check runs is cancelled again and only changes the wait text.
        ' It does not start a second run, because RunWorkerAsync on a busy BackgroundWorker throws
        ' InvalidOperationException.
        If _isAppCloseCheckRunning OrElse _appCloseBackgroundWorker.IsBusy Then
            e.Cancel = True
            ' The blocked-close text and, in the branch below, the start text both come from
            ' BackgroundWorkerStatusHelper, using AppCloseWorkerProcessName.
            ShowAppCloseWait("MENUTUP APLIKASI", BackgroundWorkerStatusHelper.BuildWorkerCloseBlockedText(AppCloseWorkerProcessName))
            Exit Sub
        End If

        ' The running flag is set before RunWorkerAsync so a close arriving while the worker
        ' starts is treated as already running.
        _isAppCloseCheckRunning = True
        ' The form stays open at this point; it closes only on a later close request that finds
        ' the pass flag set.
        e.Cancel = True
        ShowAppCloseWait("MENUTUP APLIKASI", BackgroundWorkerStatusHelper.BuildWorkerStartText(AppCloseWorkerProcessName))
        _appCloseBackgroundWorker.RunWorkerAsync()
    End Sub

    Private Sub BRMERK_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BRMERK.ItemClick
        ' Each handler like this passes a form type and a key string to OpenIfAllowed, with True
        ' and Nothing as the other arguments. The form type and the key string are the parts that
        ' differ between buttons.
        Me.OpenIfAllowed(Of FLISTMERK)("MERK", True, Nothing)
    End Sub

    Private Sub BRKATEGORI_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BRKATEGORI.ItemClick
        Me.OpenIfAllowed(Of FLISTKATEGORI)("KATEGORI", True, Nothing)
    End Sub

    Private Sub BRBARANG_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BRBARANG.ItemClick
        ' Only this handler and BRPENJUALAN wrap the open call in WithWait. The rest call
        ' OpenIfAllowed directly.
        WithWait(Sub()
                     Me.OpenIfAllowed(Of FLISTBARANG)("BARANG", True, Nothing)
                 End Sub)
    End Sub

    Private Sub BRSUPPLIER_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BRSUPPLIER.ItemClick
        Me.OpenIfAllowed(Of FLISTSUPPLIER)("SUPPLIER", True, Nothing)
    End Sub

    Private Sub BRPELANGGAN_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BRPELANGGAN.ItemClick
        Me.OpenIfAllowed(Of FLISTPELANGGAN)("PELANGGAN", True, Nothing)
    End Sub

    Private Sub BRJALURSALES_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BRJALURSALES.ItemClick
        Me.OpenIfAllowed(Of FLISTJALURSALES)("JALUR SALES", True, Nothing)
    End Sub

    Private Sub BRSALES_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BRSALES.ItemClick
        Me.OpenIfAllowed(Of FLISTSALESMAN)("SALES", True, Nothing)
    End Sub

    Private Sub BRBARCODE_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BRBARCODE.ItemClick
        Me.OpenIfAllowed(Of FPREVIEWDATABARANG)("BARCODE", True, Nothing)
    End Sub

    Private Sub BRDIVISI_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BRDIVISI.ItemClick
        Me.OpenIfAllowed(Of FLISTDIVISI)("DIVISI", True, Nothing)
    End Sub

    Private Sub BRJURNAL_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BRJURNAL.ItemClick
        Me.OpenIfAllowed(Of FLISTJURNAL)("LIST JURNAL", True, Nothing)
    End Sub

    Private Sub BRKASMASUK_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BRKASMASUK.ItemClick
        ' Opens exactly what BRJURNAL opens: the same form and the same "LIST JURNAL" key.
        ' BRKASKELUAR and BRLISTJURNAL do the same.
        Me.OpenIfAllowed(Of FLISTJURNAL)("LIST JURNAL", True, Nothing)
    End Sub

    Private Sub BRKASKELUAR_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BRKASKELUAR.ItemClick
        Me.OpenIfAllowed(Of FLISTJURNAL)("LIST JURNAL", True, Nothing)
    End Sub

    Private Sub BRLISTJURNAL_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BRLISTJURNAL.ItemClick
        Me.OpenIfAllowed(Of FLISTJURNAL)("LIST JURNAL", True, Nothing)
    End Sub

    Private Sub BRTIPEJURNAL_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BRTIPEJURNAL.ItemClick
        Me.OpenIfAllowed(Of FlistTipeJurnal)("TIPE JURNAL", True, Nothing)
    End Sub

    Private Sub BRTUTUPJURNAL_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BRTUTUPJURNAL.ItemClick
        Me.OpenIfAllowed(Of FLISTTUTUPJURNAL)("TUTUP JURNAL", True, Nothing)
    End Sub

    Private Sub BRSETUPAKUN_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BRSETUPAKUN.ItemClick
        Me.OpenIfAllowed(Of FSETUPAKUNTRANSAKSI)("SETUP AKUN", True, Nothing)
    End Sub

    Private Sub BRSETUPAKUNSIMPANPINJAM_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BRSETUPAKUNSIMPANPINJAM.ItemClick
        Me.OpenIfAllowed(Of FSETUPAKUNSIMPANPINJAM)("SETUP AKUN SIMPAN PINJAM", True, Nothing)
    End Sub

    Private Sub BRORDERPEMBELIAN_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BRORDERPEMBELIAN.ItemClick
        Me.OpenIfAllowed(Of FLISTORDERPEMBELIAN)("ORDER PEMBELIAN", True, Nothing)
    End Sub

    Private Sub BRPEMBELIAN_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BRPEMBELIAN.ItemClick
        Me.OpenIfAllowed(Of FLISTPEMBELIAN)("PEMBELIAN", True, Nothing)
    End Sub

    Private Sub BRRETURPEMBELIAN_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BRRETURPEMBELIAN.ItemClick
        Me.OpenIfAllowed(Of FLISTRETURPEMBELIAN)("RETUR PEMBELIAN", True, Nothing)
    End Sub

    Private Sub BRPEMBAYARANHUTANG_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BRPEMBAYARANHUTANG.ItemClick
        Me.OpenIfAllowed(Of FLISTPEMBAYARANHUTANG)("PEMBAYARAN HUTANG", True, Nothing)
    End Sub

    Private Sub BRLISTBGKELUAR_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BRLISTBGKELUAR.ItemClick
        Me.OpenIfAllowed(Of FLISTBGKELUAR)("LIST BG KELUAR", True, Nothing)
    End Sub

    Private Sub BRLISTPENCAIRANBGKELUAR_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BRLISTPENCAIRANBGKELUAR.ItemClick
        Me.OpenIfAllowed(Of FLISTPENCAIRANBGKELUAR)("LIST PENCAIRAN BG KELUAR", True, Nothing)
    End Sub

    Private Sub BRORDERPENJUALAN_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BRORDERPENJUALAN.ItemClick
        Me.OpenIfAllowed(Of FLISTORDERPENJUALAN)("ORDER PENJUALAN", True, Nothing)
    End Sub

    Private Sub BRPENJUALAN_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BRPENJUALAN.ItemClick
        WithWait(Sub()
                     Me.OpenIfAllowed(Of FLISTPENJUALAN)("PENJUALAN", True, Nothing)
                 End Sub)
    End Sub

    Private Sub BarButtonItem40_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem40.ItemClick
        ' Passes the "ORDER PENJUALAN" key, the same key BRORDERPENJUALAN passes, but opens
        ' FLISTPENDING instead of FLISTORDERPENJUALAN.
        Me.OpenIfAllowed(Of FLISTPENDING)("ORDER PENJUALAN", True, Nothing)
    End Sub

    Private Sub BRRETURPENJUALAN_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BRRETURPENJUALAN.ItemClick
        Me.OpenIfAllowed(Of FLISTRETURPENJUALAN)("RETUR PENJUALAN", True, Nothing)
    End Sub

    Private Sub BRPEMBAYARANPENJUALAN_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BRPEMBAYARANPENJUALAN.ItemClick
        Me.OpenIfAllowed(Of FLISTPEMBAYARANPIUTANG)("PEMBAYARAN PENJUALAN", True, Nothing)
    End Sub

    Private Sub BRKASIR_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BRKASIR.ItemClick
        ' ShowDlg receives no key string, so FKASIR opens without going through OpenIfAllowed.
        ' FSETTINGSTOCK, FSETUPPERUSAHAAN and FSETUPDATABASE open the same way.
        Me.ShowDlg(Of FKASIR)(Nothing)
    End Sub

    Private Sub BRKONSINYASI_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BRKONSINYASI.ItemClick
        Me.OpenIfAllowed(Of FLISTKONSINYASIMASUK)("KONSINYASI", True, Nothing)
    End Sub

    Private Sub BRPEMBAYARANKONSINYASI_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BRPEMBAYARANKONSINYASI.ItemClick
        Me.OpenIfAllowed(Of FLISTPEMBAYARANKONSINYASI)("PEMBAYARAN KONSINYASI", True, Nothing)
    End Sub

    Private Sub BRLPRPEMBELIAN_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BRLPRPEMBELIAN.ItemClick
        Me.OpenIfAllowed(Of FFILTERLAPORANPEMBELIAN)("LAPORAN PEMBELIAN", True, Nothing)
    End Sub

    Private Sub BRLPRPENJUALAN_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BRLPRPENJUALAN.ItemClick
        Me.OpenIfAllowed(Of FFILTERLAPORANPENJUALAN)("LAPORAN PENJUALAN", True, Nothing)
    End Sub

    Private Sub BarButtonItem1_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem1.ItemClick
        Me.OpenIfAllowed(Of ALLPENJUALAN)("ALL PENJUALAN", True, Nothing)
    End Sub

    Private Sub BRLPRSTOCK_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BRLPRSTOCK.ItemClick
        Me.OpenIfAllowed(Of FFILTERLAPORANSTOCK)("LAPORAN STOCK", True, Nothing)
    End Sub

    Private Sub BRLPRAKUNTANSI_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BRLPRAKUNTANSI.ItemClick
        Me.OpenIfAllowed(Of FFILTERLAPORANAKUNTANSI)("LAPORAN AKUNTANSI", True, Nothing)
    End Sub

    Private Sub BRLPRHUTANG_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BRLPRHUTANG.ItemClick
        Me.OpenIfAllowed(Of FFILTERLAPORANHUTANG)("LAPORAN HUTANG", True, Nothing)
    End Sub

    Private Sub BRLPRPIUTANG_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BRLPRPIUTANG.ItemClick
        Me.OpenIfAllowed(Of FFILTERLAPORANPIUTANG)("LAPORAN PIUTANG", True, Nothing)
    End Sub

    Private Sub BRLPRPENGIRIMAN_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BRLPRPENGIRIMAN.ItemClick
        Me.OpenIfAllowed(Of FFILTERLAPORANPENGIRIMAN)("LAPORAN PENGIRIMAN", True, Nothing)
    End Sub

    Private Sub BROPNAME_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BROPNAME.ItemClick
        Me.OpenIfAllowed(Of FLISTOPNAME)("OPNAME", True, Nothing)
    End Sub

    Private Sub BRHITUNGFISIK_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BRHITUNGFISIK.ItemClick
        Me.OpenIfAllowed(Of FLISTHITUNGFISIK)("HITUNG FISIK", True, Nothing)
    End Sub

    Private Sub BRRAKITAN_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BRRAKITAN.ItemClick
        Me.OpenIfAllowed(Of FLISTRAKITAN)("RAKITAN", True, Nothing)
    End Sub

    Private Sub BRSETTINGSTOCK_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BRSETTINGSTOCK.ItemClick
        Me.ShowDlg(Of FSETTINGSTOCK)(Nothing)
    End Sub

    Private Sub BarButtonItem27_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem27.ItemClick
        Me.OpenIfAllowed(Of LISTHUTANG)("HUTANG INTERNAL", True, Nothing)
    End Sub

    Private Sub BarButtonItem28_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem28.ItemClick
        Me.OpenIfAllowed(Of LISTPIUTANG)("PIUTANG INTERNAL", True, Nothing)
    End Sub

    Private Sub BarButtonItem29_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem29.ItemClick
        Me.OpenIfAllowed(Of FListPembayaranGaji)("PENGGAJIAN", True, Nothing)
    End Sub

    Private Sub BarButtonItem36_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem36.ItemClick
        Me.OpenIfAllowed(Of FMONITORPROGRAM)("DATA PENGAMBILAN DAN PIUTANG", True, Nothing)
    End Sub

    Private Sub BarButtonItem39_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem39.ItemClick
        Me.OpenIfAllowed(Of FMONITORDETAIL)("MONITOR DETAIL", True, Nothing)
    End Sub

    Private Sub BarButtonItem38_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem38.ItemClick
        Me.OpenIfAllowed(Of FPERJALANANSALES)("DATA RUTE", True, Nothing)
    End Sub

    Private Sub BarButtonItem41_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem41.ItemClick
        Me.OpenIfAllowed(Of FLISTKUNJUNGAN)("KUNJUNGAN", True, Nothing)
    End Sub

    Private Sub BRPENGGUNA_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BRPENGGUNA.ItemClick
        Me.OpenIfAllowed(Of FLISTPENGGUNA)("PENGGUNA", True, Nothing)
    End Sub

    Private Sub BRHAKAKSES_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BRHAKAKSES.ItemClick
        Me.OpenIfAllowed(Of FHAKAKSES)("HAK AKSES", True, Nothing)
    End Sub

    Private Sub BRSETUPPERUSAHAAN_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BRSETUPPERUSAHAAN.ItemClick
        Me.ShowDlg(Of FSETUPPERUSAHAAN)(Nothing)
    End Sub

    Private Sub BRSETUPDATABASE_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BRSETUPDATABASE.ItemClick
        Me.ShowDlg(Of FSETUPDATABASE)(Nothing)
    End Sub

    ''' <summary>
    ''' A caption of OWNER (trimmed, any case) opens FINPUTHUTANGAWAL at once. Any other caption
    ''' needs a True "HUTANG AWAL" entry in _hakForms. A Nothing map, a missing key or a False value
    ''' all lead to the refusal message.
    ''' </summary>
    Private Sub BRHUTANGAWAL_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BRHUTANGAWAL.ItemClick
        If String.Equals(If(HAKAKSES.Caption, "").Trim(), "OWNER", StringComparison.OrdinalIgnoreCase) Then
            Me.ShowDlg(Of FINPUTHUTANGAWAL)(Nothing)
            Exit Sub
        End If

        Dim canOpenSaldoAwal As Boolean = False
        If _hakForms IsNot Nothing Then
            Dim allowed As Boolean = False
            If _hakForms.TryGetValue("HUTANG AWAL", allowed) Then
                If allowed Then
                    canOpenSaldoAwal = True
                End If
            End If
        End If

        If canOpenSaldoAwal Then
            Me.ShowDlg(Of FINPUTHUTANGAWAL)(Nothing)
        Else
            MsgBox("Akses ke 'HUTANG AWAL' tidak diizinkan.", MsgBoxStyle.Exclamation, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Same rule as BRHUTANGAWAL_ItemClick, checked against the "PIUTANG AWAL" key and opening
    ''' FINPUTPIUTANGAWAL.
    ''' </summary>
    Private Sub BRPIUTANGAWAL_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BRPIUTANGAWAL.ItemClick
        If String.Equals(If(HAKAKSES.Caption, "").Trim(), "OWNER", StringComparison.OrdinalIgnoreCase) Then
            Me.ShowDlg(Of FINPUTPIUTANGAWAL)(Nothing)
            Exit Sub
        End If

        Dim canOpenSaldoAwal As Boolean = False
        If _hakForms IsNot Nothing Then
            Dim allowed As Boolean = False
            If _hakForms.TryGetValue("PIUTANG AWAL", allowed) Then
                If allowed Then
                    canOpenSaldoAwal = True
                End If
            End If
        End If

        If canOpenSaldoAwal Then
            Me.ShowDlg(Of FINPUTPIUTANGAWAL)(Nothing)
        Else
            MsgBox("Akses ke 'PIUTANG AWAL' tidak diizinkan.", MsgBoxStyle.Exclamation, Nothing)
        End If
    End Sub

    Private Sub BarButtonItem44_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem44.ItemClick
        ' saveskin receives the current default DevExpress skin name. The confirmation appears
        ' only when it returns True.
        If saveskin(DevExpress.LookAndFeel.UserLookAndFeel.Default.SkinName) = True Then
            PopupHelper.Show("Thema telah disimpan!", "Sukses", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub BREXIT_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BREXIT.ItemClick
        ' Me.Close goes through Form1_FormClosing, so confirming here starts the background close
        ' check rather than closing at once.
        If MsgBox("Yakin Keluar Dari Aplikasi?", MsgBoxStyle.YesNo, "Exit") = MsgBoxResult.Yes Then
            Me.Close()
        End If
    End Sub

    Private Sub iExit_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles iExit.ItemClick
        ' Same path as BREXIT: after confirmation, Me.Close triggers Form1_FormClosing and its
        ' background check.
        If MsgBox("Apakah Anda Yakin Ingin Keluar Dari Aplikasi APOS???", MsgBoxStyle.YesNo, "Perhatian") = MsgBoxResult.Yes Then
            Me.Close()
        End If
    End Sub

    Private Sub BarButtonItem48_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem48.ItemClick
        ' Unlike the other OWNER checks in this file, this comparison is exact: case-sensitive and
        ' untrimmed. With OWNER, TUTUPBUKUHARIAN is shown modally before any close. Either way,
        ' Close is requested through Form1_FormClosing.
        If HAKAKSES.Caption = "OWNER" Then
            TUTUPBUKUHARIAN.ShowDialog()
        Else
            Me.Close()
        End If
        Me.Close()
    End Sub

    Private Sub BarButtonItem2_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem2.ItemClick
        ' The caption check runs before OpenIfAllowed, so a caption other than OWNER never reaches
        ' it with the "DASHBOARD" key.
        If String.Equals(If(HAKAKSES.Caption, "").Trim(), "OWNER", StringComparison.OrdinalIgnoreCase) Then
            Me.OpenIfAllowed(Of FDASHBOARD)("DASHBOARD", True, Nothing)
        Else
            MsgBox("Fitur Dashboard Hanya Diperuntukkan Untuk OWNER!", MsgBoxStyle.Information, Nothing)
        End If
    End Sub

    Private Sub BarButtonItem3_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem3.ItemClick
        Me.OpenIfAllowed(Of FHISTORY)("HISTORY", True, Nothing)
    End Sub

    Private Sub BarButtonItem71_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem71.ItemClick
        ' Runs the report-only check in CheckUpdateFromMenu; nothing is downloaded or started from
        ' here.
        CheckUpdateFromMenu()
    End Sub

    Private Sub BRSETTINGHARGA_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BRSETTINGHARGA.ItemClick
        Me.OpenIfAllowed(Of FSETTINGHARGA)("SETTING HARGA", True, Nothing)
    End Sub

    Private Sub BRTINGKATHARGA_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BRTINGKATHARGA.ItemClick
        Me.OpenIfAllowed(Of FLISTHARGA)("TINGKAT HARGA", True, Nothing)
    End Sub
    Private Sub BRGUDANG_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BRGUDANG.ItemClick
        Me.OpenIfAllowed(Of FLISTLOKASI)("LOKASI", True, Nothing)
    End Sub

    Private Sub BRSTOCKGUDANG_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BRSTOCKGUDANG.ItemClick
        Me.OpenIfAllowed(Of FSTOCKGUDANG)("STOCK GUDANG", True, Nothing)
    End Sub

    Private Sub BRTRANSFERSTOCK_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BRTRANSFERSTOCK.ItemClick
        Me.OpenIfAllowed(Of FLISTTRANSFERSTOCK)("TRANSFER STOCK", True, Nothing)
    End Sub

    Private Sub BRPENGIRIMAN_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BRPENGIRIMAN.ItemClick
        Me.OpenIfAllowed(Of FLISTPENGIRIMAN)("PENGIRIMAN", True, Nothing)
    End Sub

    Private Sub BRPENCAIRANBGMASUK_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BRPENCAIRANBGMASUK.ItemClick
        Me.OpenIfAllowed(Of FLISTPENCAIRANBGMASUKKAN)("LIST PENCAIRAN BG MASUK", True, Nothing)
    End Sub

    Private Sub BRLISTBGMASUK_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BRLISTBGMASUK.ItemClick
        Me.OpenIfAllowed(Of FLISTBGMASUKKAN)("LIST BG MASUK", True, Nothing)
    End Sub

    Private Sub BRJUDULAKUN_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BRJUDULAKUN.ItemClick
        Me.OpenIfAllowed(Of FLISTJUDULAKUN)("JUDUL AKUN", True, Nothing)
    End Sub

    Private Sub BRSUBJUDULAKUN_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BRSUBJUDULAKUN.ItemClick
        Me.OpenIfAllowed(Of FLISTSUBJUDULAKUN)("SUB JUDUL AKUN", True, Nothing)
    End Sub

    Private Sub BRNAMAAKUN_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BRNAMAAKUN.ItemClick
        Me.OpenIfAllowed(Of FLISTAKUN)("NAMA AKUNTANSI", True, Nothing)
    End Sub

    Private Sub BRRTP_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BRRTP.ItemClick
        Me.OpenIfAllowed(Of FLISTRTP)("RTP", True, Nothing)
    End Sub

    ''' <summary>
    ''' Returns the open MDI child of type T, or opens the form's default instance (My.Forms), so
    ''' code that names the form reads the one on screen. A closed child is disposed, so the next
    ''' call gets a fresh default instance.
    ''' </summary>
    Public Function ShowMdi(Of T As {Form, New})(Optional ByVal bringToFront As Boolean = True) As T
        ' Keyed by the full type name, so forms sharing a short name in different namespaces get
        ' separate cache entries.
        Dim key As String = GetType(T).FullName
        Dim f As Form = Nothing
        ' A form is fetched when the key has no entry, the entry is Nothing or the cached form
        ' reports IsDisposed. A live cached form is reused without calling Show again.
        If Not _mdiCache.TryGetValue(key, f) OrElse f Is Nothing OrElse f.IsDisposed Then
            ' CallByName reads the My.Forms property named after T's short name and returns its
            ' default instance. The New constraint is not used to construct the form. This throws
            ' if My.Forms has no property of that name.
            f = CType(CallByName(My.Forms, GetType(T).Name, CallType.Get), Form)
            f.MdiParent = Me
            _mdiCache(key) = f
            f.Show()
        End If
        If bringToFront Then
            ' A minimized child is restored first so it is visible once it is brought to front and
            ' activated.
            If f.WindowState = FormWindowState.Minimized Then f.WindowState = FormWindowState.Normal
            f.BringToFront()
            f.Activate()
        End If
        Return DirectCast(f, T)
    End Function

    Private Sub BRGRUPAKUN_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BRGRUPAKUN.ItemClick
        Me.OpenIfAllowed(Of FLISTGRUPAKUN)("GRUP AKUN", True, Nothing)
    End Sub

    Private Sub BRJENISOUTLET_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BRJENISOUTLET.ItemClick
        Me.OpenIfAllowed(Of FLISTJENISOUTLET)("JENIS OUTLET", True, Nothing)
    End Sub

    Private Sub BRKARYAWAN_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BRKARYAWAN.ItemClick
        Me.OpenIfAllowed(Of FLISTKARYAWAN)("KARYAWAN", True, Nothing)
    End Sub

    Private Sub BRPENITIP_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BRPENITIP.ItemClick
        Me.OpenIfAllowed(Of FLISTPENITIP)("PENITIP", True, Nothing)
    End Sub

    Private Sub BRPEMINJAM_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BRPEMINJAM.ItemClick
        Me.OpenIfAllowed(Of FLISTPEMINJAM)("PEMINJAM", True, Nothing)
    End Sub

    Private Sub BRASSET_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BRASSET.ItemClick
        Me.OpenIfAllowed(Of FLISTASSET)("ASSET", True, Nothing)
    End Sub

    Private Sub BRMATAUANG_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BRMATAUANG.ItemClick
        Me.OpenIfAllowed(Of FLISTMATAUANG)("MATA UANG", True, Nothing)
    End Sub

    Private Sub BRPROMOSI_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BRPROMOSI.ItemClick
        Me.OpenIfAllowed(Of FLISTPROMO)("PROMO", True, Nothing)
    End Sub

    ''' <summary>
    ''' STOCK SISA DO shows what is left of a customer's DO stock per item and location.
    ''' </summary>
    Private Sub BarButtonItem25_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem25.ItemClick
        Me.OpenIfAllowed(Of FJABARKANSTOCK)("STOCK SISA DO", True, Nothing)
    End Sub

    ''' <summary>
    ''' LIST DO opens the DO form. Its DO stock list (FLISTPERSEDIAANDO) reads the customer from
    ''' FEDITDO's default instance, so that instance is the one shown.
    ''' </summary>
    Private Sub BarButtonItem26_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem26.ItemClick
        Dim allowed As Boolean = False
        ' OWNER (trimmed, any case) passes. Otherwise _hakForms must exist and map "LIST DO" to
        ' True. AndAlso skips TryGetValue when the map is Nothing.
        If Not String.Equals(If(HAKAKSES.Caption, "").Trim(), "OWNER", StringComparison.OrdinalIgnoreCase) AndAlso
           Not (_hakForms IsNot Nothing AndAlso _hakForms.TryGetValue("LIST DO", allowed) AndAlso allowed) Then
            MsgBox("Akses ke 'LIST DO' tidak diizinkan.", MsgBoxStyle.Exclamation, Nothing)
            Exit Sub
        End If
        ' FEDITDO is the default instance, so repeated clicks re-show the same form instead of
        ' creating another. MdiParent is assigned on every click, before Show.
        FEDITDO.MdiParent = Me
        FEDITDO.Show()
        FEDITDO.BringToFront()
    End Sub

    Private Sub BarButtonItem32_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem32.ItemClick
        ' Opens the same FLISTRAKITAN as BRRAKITAN, but with the "MANUFAKTUR" key instead of
        ' "RAKITAN".
        Me.OpenIfAllowed(Of FLISTRAKITAN)("MANUFAKTUR", True, Nothing)
    End Sub

    Private Sub BarButtonItem31_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem31.ItemClick
        Me.OpenIfAllowed(Of FSETUPFAKTURELEKTRONIK)("SETUP FAKTUR ELEKTRONIK", True, Nothing)
    End Sub

    ''' <summary>
    ''' The journal check needs a journal code, so it asks for one. ApplyHakAksesToUi puts the four
    ''' journal keys on one value, so CEK JURNAL EXPERT decides.
    ''' </summary>
    Private Sub BarButtonItem5_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem5.ItemClick
        Dim allowed As Boolean = False
        ' Same gate as LIST DO, using the "CEK JURNAL EXPERT" key: OWNER passes, otherwise
        ' _hakForms must hold True for that key.
        If Not String.Equals(If(HAKAKSES.Caption, "").Trim(), "OWNER", StringComparison.OrdinalIgnoreCase) AndAlso
           Not (_hakForms IsNot Nothing AndAlso _hakForms.TryGetValue("CEK JURNAL EXPERT", allowed) AndAlso allowed) Then
            MsgBox("Akses ke 'CEK JURNAL EXPERT' tidak diizinkan.", MsgBoxStyle.Exclamation, Nothing)
            Exit Sub
        End If

        ' InputBox returns an empty string on Cancel, so Cancel and blank input both stop here.
        ' Surrounding spaces are trimmed before the code is passed on.
        Dim kodeJurnal As String = InputBox("Kode jurnal:", "CEK JURNAL EXPERT").Trim()
        If kodeJurnal = "" Then Exit Sub
        ' A new FPemeriksaanJurnal is created on every run and is not cached, so checks for
        ' different journal codes can be open side by side as MDI children.
        Dim f As New FPemeriksaanJurnal(kodeJurnal)
        f.MdiParent = Me
        f.Show()
    End Sub
End Class
