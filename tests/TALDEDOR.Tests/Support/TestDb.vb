' A fresh database made from 002_TALDEDOR/db on the project's own MariaDB (started by tests/run-tests.sh,
' or here if it is not running), and Koneksi.ini beside the test assembly pointing the program at it.
Public NotInheritable Class TestDb
    ''' <summary>
    ''' Each test run gets its own database: "t", the clock time as HHmmss and six hex digits of a
    ''' new GUID, e.g. t143005a1b2c3, so it always starts with a letter.
    ''' </summary>
    Public Shared ReadOnly Name As String = "t" & DateTime.Now.ToString("HHmmss") & Guid.NewGuid().ToString("N").Substring(0, 6)
    ''' <summary>
    ''' The environment variables override these defaults when they are set.
    ''' </summary>
    Public Shared ReadOnly Port As String = If(Environment.GetEnvironmentVariable("TALDEDOR_TEST_DBPORT"), "3407")
    Private Shared ReadOnly DataDir As String = If(Environment.GetEnvironmentVariable("TALDEDOR_TEST_DBDIR"), "/tmp/taldedor-test-db")
    Private Shared _ready As Boolean

    Public Shared ReadOnly Property ConnectionString As String
        Get
            Return $"Server=127.0.0.1;Port={Port};User Id=taldedor;Password=TALDEDOR;Database={Name};SslMode=None;AllowZeroDateTime=True;ConvertZeroDateTime=True"
        End Get
    End Property

    Public Shared Sub EnsureReady()
        ' EnsureReady does its work once per test domain; later calls return at once.
        If _ready Then Return
        Dim root As String = AppDomain.CurrentDomain.BaseDirectory
        ' Walks up from the test assembly's folder until a folder holding
        ' 002_TALDEDOR/db/localdb.sh is found; the trailing slash is trimmed so GetDirectoryName
        ' drops a whole folder name.
        While Not File.Exists(Path.Combine(root, "002_TALDEDOR", "db", "localdb.sh"))
            root = Path.GetDirectoryName(root.TrimEnd("/"c))
        End While
        Dim script As String = Path.Combine(root, "002_TALDEDOR", "db", "localdb.sh")
        ' The server is started before the schema is loaded into the new database.
        RunScript(script, $"start {DataDir} {Port}")
        RunScript(script, $"load {DataDir} {Port} {Name}")
        ' Line 3 is the password TALDEDOR as Koneksi.bacanote reads it back.
        File.WriteAllLines(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Koneksi.ini"),
                           {"127.0.0.1", "taldedor", "nT_WX^be", Name, Port})
        ' The program's connection settings are read back from the Koneksi.ini just written, so
        ' this must follow the write.
        TALDEDOR.Koneksi.bacanote()
        _ready = True
    End Sub

    Private Shared Sub RunScript(script As String, args As String)
        Dim psi As New ProcessStartInfo("bash", $"""{script}"" {args}") With {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True}
        Using p As Process = Process.Start(psi)
            ' The script's output is kept only for the error message.
            Dim output As String = p.StandardOutput.ReadToEnd() & p.StandardError.ReadToEnd()
            p.WaitForExit()
            If p.ExitCode <> 0 Then Throw New InvalidOperationException("localdb.sh " & args & " failed: " & output)
        End Using
    End Sub

    Public Shared Function Scalar(sql As String, ParamArray args As Object()) As Object
        Using conn As New MySqlConnection(ConnectionString), cmd As New MySqlCommand(sql, conn)
            For i As Integer = 0 To args.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, args(i))
            Next
            conn.Open()
            Return cmd.ExecuteScalar()
        End Using
    End Function

    ''' <summary>
    ''' Returns the number of affected rows; it takes parameters as Scalar does.
    ''' </summary>
    Public Shared Function Exec(sql As String, ParamArray args As Object()) As Integer
        Using conn As New MySqlConnection(ConnectionString), cmd As New MySqlCommand(sql, conn)
            For i As Integer = 0 To args.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, args(i))
            Next
            conn.Open()
            Return cmd.ExecuteNonQuery()
        End Using
    End Function
End Class
