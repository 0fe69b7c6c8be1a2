Imports System.IO
Imports System.Net
Imports System.Security.Cryptography
Imports System.IO.Compression
Imports System.Threading

Module Program

    <STAThread>
    Sub Main(args As String())
        ' These locals live outside the Try so the Catch can decide what to undo: appStopped marks
        ' that the main process has exited and may be relaunched, and installing marks the window
        ' in which the application folder is being overwritten.
        Dim appDir As String = ""
        Dim appExe As String = ""
        Dim backupDir As String = ""
        Dim appStopped As Boolean = False
        Dim installing As Boolean = False
        Try
            Dim argMap As Dictionary(Of String, String) = ParseArgs(args)
            Dim pid As Integer = GetIntArg(argMap, "--pid")
            appDir = GetArg(argMap, "--app-dir")
            appExe = GetArg(argMap, "--app-exe")
            Dim zipUrl As String = GetArg(argMap, "--zip-url")
            Dim sha256Url As String = GetArg(argMap, "--sha256-url")

            ' A missing or non-numeric pid reaches here as 0, so it fails this check the same way
            ' as an empty path or URL; sha256Url may be absent, which only skips verification.
            If pid <= 0 OrElse String.IsNullOrWhiteSpace(appDir) OrElse String.IsNullOrWhiteSpace(appExe) OrElse String.IsNullOrWhiteSpace(zipUrl) Then
                Console.WriteLine("Argumen updater tidak lengkap.")
                Return
            End If

            ' The update proceeds only once the process has gone; on timeout nothing has been
            ' touched yet, so the updater returns without a relaunch.
            If Not WaitForProcessExit(pid, TimeSpan.FromMinutes(3)) Then
                Console.WriteLine("Aplikasi utama masih berjalan. Update dibatalkan.")
                Return
            End If
            appStopped = True

            Dim tempRoot As String = Path.Combine(Path.GetTempPath(), "TALDEDOR_UPDATER")
            Dim downloadZip As String = Path.Combine(tempRoot, "package.zip")
            Dim extractDir As String = Path.Combine(tempRoot, "extract")

            ' The work folder is cleared first so a leftover package or extract from an earlier
            ' run cannot mix with this one or make extraction fail on existing files.
            SafeDeleteDirectory(tempRoot)
            Directory.CreateDirectory(tempRoot)
            Directory.CreateDirectory(extractDir)

            Console.WriteLine("Download update...")
            DownloadFile(zipUrl, downloadZip)

            If Not String.IsNullOrWhiteSpace(sha256Url) Then
                Console.WriteLine("Verifikasi SHA-256...")
                Dim expectedHash As String = DownloadSha256Value(sha256Url)
                If String.IsNullOrWhiteSpace(expectedHash) Then
                    Throw New InvalidOperationException("Nilai SHA-256 dari server kosong/tidak valid.")
                End If
                Dim actualHash As String = ComputeFileSha256(downloadZip)
                ' ComputeFileSha256 yields lowercase hex while the downloaded value may be
                ' uppercase, hence the case-insensitive comparison.
                If Not String.Equals(expectedHash, actualHash, StringComparison.OrdinalIgnoreCase) Then
                    Throw New InvalidOperationException("Checksum SHA-256 tidak cocok. Update dibatalkan.")
                End If
            End If

            Console.WriteLine("Ekstrak update...")
            ZipFile.ExtractToDirectory(downloadZip, extractDir)

            Console.WriteLine("Pasang update...")
            backupDir = Path.Combine(tempRoot, "backup")
            ' The backup is taken before installing is set, so a failure while backing up leads to
            ' a relaunch with no restore, because the application folder is still unchanged.
            CopyDirectory(appDir, backupDir)
            installing = True
            ' Files are copied over the existing install; files present only in the old version
            ' stay in place.
            CopyDirectory(extractDir, appDir)
            installing = False

            Console.WriteLine("Menjalankan aplikasi...")
            Process.Start(New ProcessStartInfo(appExe) With {.WorkingDirectory = appDir})
        Catch ex As Exception
            Console.WriteLine("Update gagal: " & ex.Message)
            Environment.ExitCode = 1
            Try
                ' Restore runs only if the failure happened during the overwrite, copying the
                ' backup back over the partly updated folder.
                If installing Then
                    CopyDirectory(backupDir, appDir)
                End If
            Catch restoreEx As Exception
                Console.WriteLine("Pemulihan gagal: " & restoreEx.Message)
            End Try
            Try
                ' Relaunch is attempted even after a failed restore, but only once the original
                ' process is known to have stopped.
                If appStopped AndAlso Not String.IsNullOrWhiteSpace(appExe) Then
                    Process.Start(New ProcessStartInfo(appExe) With {.WorkingDirectory = appDir})
                End If
            Catch startEx As Exception
                Console.WriteLine("Menjalankan aplikasi gagal: " & startEx.Message)
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Keys are case-insensitive. A key takes the next token as its value unless that token is also
    ''' a key, e.g. "--pid 42 --x --app-dir C:\a" gives pid=42, x="" and app-dir=C:\a; a repeated
    ''' key keeps its last value and stray tokens are ignored.
    ''' </summary>
    Private Function ParseArgs(args As String()) As Dictionary(Of String, String)
        Dim map As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Dim i As Integer
        For i = 0 To args.Length - 1
            Dim key As String = args(i)
            If key.StartsWith("--", StringComparison.Ordinal) Then
                Dim value As String = ""
                If i + 1 < args.Length AndAlso Not args(i + 1).StartsWith("--", StringComparison.Ordinal) Then
                    value = args(i + 1)
                    i += 1
                End If
                map(key) = value
            End If
        Next
        Return map
    End Function

    Private Function GetArg(argMap As Dictionary(Of String, String), key As String) As String
        Dim value As String = ""
        If argMap.TryGetValue(key, value) Then
            Return value
        End If
        Return ""
    End Function

    ''' <summary>
    ''' A missing or unparsable value comes back as 0, which callers must treat as "not given".
    ''' </summary>
    Private Function GetIntArg(argMap As Dictionary(Of String, String), key As String) As Integer
        Dim raw As String = GetArg(argMap, key)
        Dim n As Integer = 0
        If Integer.TryParse(raw, n) Then
            Return n
        End If
        Return 0
    End Function

    ''' <summary>
    ''' The process is polled every 500 ms until the timeout. Success means either HasExited or that
    ''' GetProcessById throws because no process with that id exists; any other failure ends in
    ''' False.
    ''' </summary>
    Private Function WaitForProcessExit(pid As Integer, timeout As TimeSpan) As Boolean
        Try
            Dim sw As Stopwatch = Stopwatch.StartNew()
            While sw.Elapsed < timeout
                Try
                    Using proc As Process = Process.GetProcessById(pid)
                        If proc.HasExited Then
                            Return True
                        End If
                    End Using
                Catch
                    Return True
                End Try
                Thread.Sleep(500)
            End While
        Catch
        End Try
        Return False
    End Function

    Private Sub DownloadFile(url As String, destinationFile As String)
        Using wc As New WebClient()
            wc.DownloadFile(url, destinationFile)
        End Using
    End Sub

    ''' <summary>
    ''' The content is trimmed and its line breaks removed, then cut to its first 64 characters, so
    ''' text such as a hash followed by a file name is accepted. The result must be exactly 64 hex
    ''' digits, otherwise "" is returned and Main aborts.
    ''' </summary>
    Private Function DownloadSha256Value(url As String) As String
        Using wc As New WebClient()
            Dim raw As String = wc.DownloadString(url)
            If String.IsNullOrWhiteSpace(raw) Then
                Return ""
            End If

            Dim cleaned As String = raw.Trim().Replace(vbCr, "").Replace(vbLf, "")
            If cleaned.Length >= 64 Then
                cleaned = cleaned.Substring(0, 64)
            End If

            For i As Integer = 0 To cleaned.Length - 1
                Dim c As Char = cleaned(i)
                Dim isHex As Boolean = (c >= "0"c AndAlso c <= "9"c) OrElse (c >= "a"c AndAlso c <= "f"c) OrElse (c >= "A"c AndAlso c <= "F"c)
                If Not isHex Then
                    Return ""
                End If
            Next

            ' Text shorter than 64 characters passes the hex loop, so the length has to be checked
            ' separately.
            If cleaned.Length <> 64 Then
                Return ""
            End If
            Return cleaned
        End Using
    End Function

    Private Function ComputeFileSha256(filePath As String) As String
        Using sha As SHA256 = SHA256.Create()
            Using stream As FileStream = File.OpenRead(filePath)
                ' BitConverter gives "AB-CD-..." for the 32 hash bytes; removing the dashes and
                ' lowering the case leaves 64 lowercase hex characters.
                Return BitConverter.ToString(sha.ComputeHash(stream)).Replace("-", "").ToLowerInvariant()
            End Using
        End Using
    End Function

    ''' <summary>
    ''' A failed delete is retried once after 250 ms; if the retry also fails, the exception goes to
    ''' the caller.
    ''' </summary>
    Private Sub SafeDeleteDirectory(directoryPath As String)
        If Directory.Exists(directoryPath) Then
            Try
                Directory.Delete(directoryPath, True)
            Catch
                Thread.Sleep(250)
                If Directory.Exists(directoryPath) Then
                    Directory.Delete(directoryPath, True)
                End If
            End Try
        End If
    End Sub

    ''' <summary>
    ''' The folder tree is recreated first, then every file is copied with overwrite. Each relative
    ''' path comes from cutting the source prefix, e.g. source "C:\a" and file "C:\a\b\c.dll" give
    ''' "b\c.dll" under the target.
    ''' </summary>
    Private Sub CopyDirectory(sourceDir As String, targetDir As String)
        For Each d As String In Directory.GetDirectories(sourceDir, "*", SearchOption.AllDirectories)
            Directory.CreateDirectory(d.Replace(sourceDir, targetDir))
        Next

        For Each sourceFile As String In Directory.GetFiles(sourceDir, "*", SearchOption.AllDirectories)
            ' TrimStart removes the separator left after the prefix; without it Path.Combine would
            ' treat "\b\c.dll" as rooted and ignore targetDir.
            Dim relativePath As String = sourceFile.Substring(sourceDir.Length).TrimStart(Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar)
            Dim targetFile As String = Path.Combine(targetDir, relativePath)
            Dim fileName As String = Path.GetFileName(targetFile)

            ' Hindari mengganti file updater yang sedang berjalan.
            If fileName.Equals("APOSUpdater.exe", StringComparison.OrdinalIgnoreCase) OrElse
               fileName.Equals("APOSUpdater.pdb", StringComparison.OrdinalIgnoreCase) OrElse
               fileName.Equals("APOSUpdater.exe.config", StringComparison.OrdinalIgnoreCase) Then
                ' The names are compared against the file name alone, so these files are skipped
                ' in every subfolder, both when backing up and when installing.
                Continue For
            End If

            Dim targetDirectory As String = Path.GetDirectoryName(targetFile)
            If Not String.IsNullOrWhiteSpace(targetDirectory) Then
                ' Each file's parent folder is created again, in case the earlier folder pass did
                ' not produce it.
                Directory.CreateDirectory(targetDirectory)
            End If
            File.Copy(sourceFile, targetFile, True)
        Next
    End Sub

End Module
