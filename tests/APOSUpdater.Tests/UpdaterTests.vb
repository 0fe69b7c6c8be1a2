Imports System.IO.Compression
Imports System.Reflection
Imports System.Security.Cryptography

' The updater's job, through its own Main, on inputs the test makes: a zip and its SHA-256 served as file:// URLs.
Public Class UpdaterTests

    ''' <summary>
    ''' Runs the updater in this process by calling its assembly's entry point with args as the
    ''' single String() argument, and returns everything it wrote to the console. Console.Out is
    ''' restored in Finally, so an exception from the updater still leaves later tests writing to
    ''' the real console.
    ''' </summary>
    Private Shared Function RunUpdater(ParamArray args As String()) As String
        Dim entry As MethodInfo = Assembly.Load("APOSUpdater").EntryPoint
        Dim oldOut As TextWriter = Console.Out
        Dim sw As New StringWriter()
        Console.SetOut(sw)
        Try
            entry.Invoke(Nothing, New Object() {args})
        Finally
            Console.SetOut(oldOut)
        End Try
        Return sw.ToString()
    End Function

    ''' <summary>
    ''' Starts /bin/true and waits for it to exit, so the returned id belongs to a process that has
    ''' already ended. This lets the updater be given a --pid without a live app, and it limits
    ''' these tests to systems that have /bin/true.
    ''' </summary>
    Private Shared Function EndedPid() As String
        Using p As Process = Process.Start(New ProcessStartInfo("/bin/true") With {.UseShellExecute = False})
            p.WaitForExit()
            Return p.Id.ToString()
        End Using
    End Function

    Private Shared Function MakePackage(root As String, ByRef shaUrl As String, Optional wrongSha As Boolean = False) As String
        Dim src As String = Path.Combine(root, "pkg")
        Directory.CreateDirectory(Path.Combine(src, "sub"))
        File.WriteAllText(Path.Combine(src, "TALDEDOR.exe.config"), "new-config")
        File.WriteAllText(Path.Combine(src, "sub", "data.txt"), "new-data")
        File.WriteAllText(Path.Combine(src, "APOSUpdater.exe"), "must-not-land")
        Dim zip As String = Path.Combine(root, "package.zip")
        ZipFile.CreateFromDirectory(src, zip)
        Dim hash As String
        Using sha As SHA256 = SHA256.Create(), fs As FileStream = File.OpenRead(zip)
            hash = BitConverter.ToString(sha.ComputeHash(fs)).Replace("-", "").ToLowerInvariant()
        End Using
        ' The replacement still has the 64 hex characters of a SHA-256, so the check can only fail
        ' because the value differs.
        If wrongSha Then hash = New String("0"c, 64)
        Dim shaFile As String = Path.Combine(root, "package.sha256")
        File.WriteAllText(shaFile, hash & "  package.zip" & vbLf)
        shaUrl = New Uri(shaFile).AbsoluteUri
        Return New Uri(zip).AbsoluteUri
    End Function

    ''' <summary>
    ''' Each test gets its own temporary folder, named with a new GUID, so tests never share files.
    ''' The app folder starts with an APOSUpdater.exe whose content marks it as the copy already in
    ''' place.
    ''' </summary>
    Private Shared Function NewRoot() As String
        Dim root As String = Path.Combine(Path.GetTempPath(), "updtest_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Path.Combine(root, "app"))
        File.WriteAllText(Path.Combine(root, "app", "APOSUpdater.exe"), "running-updater")
        Return root
    End Function

    <Fact>
    Public Sub InstallsPackageButKeepsRunningUpdater()
        Dim root As String = NewRoot()
        Dim shaUrl As String = Nothing
        Dim zipUrl As String = MakePackage(root, shaUrl)
        Dim appDir As String = Path.Combine(root, "app")
        Dim output As String = RunUpdater("--pid", EndedPid(), "--app-dir", appDir, "--app-exe", "/bin/true",
                                          "--zip-url", zipUrl, "--sha256-url", shaUrl)
        ' The updater's failure messages contain this word, as FailedDownloadStartsTheAppAgain
        ' shows, so its absence means no step reported a failure.
        Assert.DoesNotContain("gagal", output)
        Assert.Equal("new-config", File.ReadAllText(Path.Combine(appDir, "TALDEDOR.exe.config")))
        Assert.Equal("new-data", File.ReadAllText(Path.Combine(appDir, "sub", "data.txt")))
        ' The package also carries an APOSUpdater.exe; the copy already in the app folder must
        ' survive the install unchanged.
        Assert.Equal("running-updater", File.ReadAllText(Path.Combine(appDir, "APOSUpdater.exe")))
    End Sub

    <Fact>
    Public Sub WrongChecksumLeavesAppDirUntouched()
        Dim root As String = NewRoot()
        Dim shaUrl As String = Nothing
        Dim zipUrl As String = MakePackage(root, shaUrl, wrongSha:=True)
        Dim appDir As String = Path.Combine(root, "app")
        Dim output As String = RunUpdater("--pid", EndedPid(), "--app-dir", appDir, "--app-exe", "/bin/true",
                                          "--zip-url", zipUrl, "--sha256-url", shaUrl)
        Assert.Contains("Checksum SHA-256 tidak cocok. Update dibatalkan.", output)
        ' After a checksum mismatch, the only file anywhere under the app folder is the one
        ' NewRoot created, so nothing from the zip was extracted.
        Assert.Equal(New String() {Path.Combine(appDir, "APOSUpdater.exe")}, Directory.GetFiles(appDir, "*", SearchOption.AllDirectories))
    End Sub

    ' The app was closed for the update; when the download fails (server unreachable) it is started again.
    <Fact>
    Public Sub FailedDownloadStartsTheAppAgain()
        Dim root As String = NewRoot()
        Dim appDir As String = Path.Combine(root, "app")
        ' The app here is a shell script that writes a marker file when it runs; it is made
        ' executable so the updater can start it.
        Dim appExe As String = Path.Combine(appDir, "TALDEDOR.sh")
        Dim started As String = Path.Combine(root, "started.txt")
        File.WriteAllText(appExe, "#!/bin/sh" & vbLf & "echo started > '" & started & "'" & vbLf)
        Process.Start("chmod", "+x " & appExe).WaitForExit()
        ' This URL points at a file that is never created, and no --sha256-url is given, so the
        ' download itself is what fails.
        Dim missing As String = New Uri(Path.Combine(root, "missing.zip")).AbsoluteUri
        Dim output As String = RunUpdater("--pid", EndedPid(), "--app-dir", appDir, "--app-exe", appExe, "--zip-url", missing)
        Assert.Contains("Update gagal", output)
        Dim sw As Stopwatch = Stopwatch.StartNew()
        ' The app runs as a separate process, so the marker file may appear only after the updater
        ' has returned; the test polls for up to ten seconds.
        While Not File.Exists(started) AndAlso sw.Elapsed < TimeSpan.FromSeconds(10)
            Threading.Thread.Sleep(100)
        End While
        Assert.True(File.Exists(started), "the app was not started again: " & output)
    End Sub

    <Fact>
    Public Sub MissingArgumentsAreRefused()
        ' Only --pid and --app-dir are given; --app-exe and --zip-url are missing, which the
        ' updater must reject with its message.
        Dim output As String = RunUpdater("--pid", "123", "--app-dir", "/tmp")
        Assert.Contains("Argumen updater tidak lengkap.", output)
    End Sub
End Class
