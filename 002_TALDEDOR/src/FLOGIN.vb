' Runs the login window: it shows the host name and the support days left from the mssupport
' table, checks that both text boxes are filled, and passes the upper-cased user code, the trimmed
' password and the host name to Form1.StartLoginBackground. SetBusyState, SetClosingState and
' ResetAfterInvalidLogin are public so that other code can lock, release or clear the controls.
' The _isClosingApplication flag is set only through SetClosingState, and it blocks further login
' and exit clicks. Each database step calls bukaDB before using sqlConnection and calls TutupDB in
' a Finally block.
Imports DevExpress.XtraEditors
Imports MySql.Data.MySqlClient

Public Class FLOGIN

    ''' <summary>
    ''' Once True, DoLogin and the exit button return at once, and the login button stays disabled.
    ''' </summary>
    Private _isClosingApplication As Boolean = False
    Private _defaultSupportText As String = "Massa Support :: -"

    Private Sub FLOGIN_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        _defaultSupportText = lblsisa.Text

        Try
            ' If the host lookup fails, a placeholder is used, so the host text passed on at login
            ' is never empty.
            lblhostname.Text = System.Net.Dns.GetHostName()
        Catch
            lblhostname.Text = "(unknown-host)"
        End Try

        Try
            TextBox2.UseSystemPasswordChar = True
        Catch
        End Try

        Try
            MASSA()
        Catch ex As Exception
            lblsisa.Text = "Massa Support :: -"
        End Try
    End Sub

    Private Sub simpanmslogin()

        Try
            Dim sql As String

            bukaDB()

            sql = "INSERT INTO mslogin(kodepengguna, logintime, namahost) VALUES(@kode, @logintime, @host)"

            Using cmd As New MySqlCommand(sql, sqlConnection)
                ' The user code is stored in the same trimmed upper-case form that DoLogin sends
                ' and TextBox1_Leave displays.
                cmd.Parameters.AddWithValue("@kode", TextBox1.Text.Trim().ToUpperInvariant())
                ' The time comes from the client clock and is sent as text in MySQL DATETIME
                ' layout, not taken from the server's NOW().
                cmd.Parameters.AddWithValue("@logintime", Format(Now, "yyyy-MM-dd HH:mm:ss"))
                cmd.Parameters.AddWithValue("@host", lblhostname.Text)
                cmd.ExecuteNonQuery()
            End Using

        Catch ex As Exception

        Finally
            TutupDB()
        End Try
    End Sub

    Private Sub MASSA()

        ' The label is reset first, so a missing row or a failed query shows "-" instead of an
        ' older count.
        lblsisa.Text = "Massa Support :: -"

        Try

            bukaDB()

            ' selisih is the count of calendar days since tanggal, and only the first row returned
            ' is read.
            Dim sql As String = "SELECT (TO_DAYS(NOW()) - TO_DAYS(tanggal)) AS selisih, support FROM mssupport LIMIT 1"

            Using cmd As New MySqlCommand(sql, sqlConnection)

                Using r As MySqlDataReader = cmd.ExecuteReader()

                    If r.Read() Then

                        Dim selisih As Integer = 0
                        ' NULL columns count as zero.
                        If Not IsDBNull(r!selisih) Then selisih = CInt(r!selisih)

                        Dim durasi As Integer = 0
                        If Not IsDBNull(r!support) Then durasi = CInt(r!support)

                        ' Remaining days never go below zero. With tanggal 10 days ago and support
                        ' 30, the label shows 20. With tanggal 40 days ago, it shows 0, not -10.
                        Dim sisa As Integer = Math.Max(0, durasi - selisih)

                        lblsisa.Text = String.Format("Massa Support :: {0} Hari", sisa)

                    End If

                End Using

            End Using

        Catch ex As Exception

            lblsisa.Text = "Massa Support :: -"

        Finally

            TutupDB()

        End Try

    End Sub

    Private Sub TextBox1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox1.KeyPress
        ' Enter moves to the password box only when a user name is present.
        If e.KeyChar = ChrW(13) Then

            If String.IsNullOrWhiteSpace(TextBox1.Text) Then
                MsgBox("ISI NAMA PENGGUNA TERLEBIH DAHULU!", MsgBoxStyle.Exclamation)
                TextBox1.Focus()
                Exit Sub
            End If

            TextBox2.Focus()
        End If
    End Sub

    Private Sub TextBox2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox2.KeyPress
        If e.KeyChar = ChrW(13) Then

            If String.IsNullOrWhiteSpace(TextBox2.Text) Then
                MsgBox("ISI PASSWORD TERLEBIH DAHULU!", MsgBoxStyle.Exclamation)
                TextBox2.Focus()
                Exit Sub
            End If

            ' Focus moves to the button before DoLogin runs, and DoLogin repeats both empty
            ' checks.
            SimpleButton1.Focus()
            DoLogin()

        End If
    End Sub

    Private Sub TextBox1_Leave(sender As Object, e As EventArgs) Handles TextBox1.Leave
        TextBox1.Text = TextBox1.Text.Trim().ToUpperInvariant()
    End Sub

    Private Sub SimpleButton1_Click(sender As Object, e As EventArgs) Handles SimpleButton1.Click
        DoLogin()
    End Sub

    Private Sub DoLogin()

        ' Login requests are ignored while the application is closing.
        If _isClosingApplication Then Exit Sub

        If String.IsNullOrWhiteSpace(TextBox1.Text) Then
            MsgBox("ISI NAMA PENGGUNA TERLEBIH DAHULU!", MsgBoxStyle.Exclamation)
            TextBox1.Focus()
            Exit Sub
        End If

        If String.IsNullOrWhiteSpace(TextBox2.Text) Then
            MsgBox("ISI PASSWORD TERLEBIH DAHULU!", MsgBoxStyle.Exclamation)
            TextBox2.Focus()
            Exit Sub
        End If

        Dim kode As String = TextBox1.Text.Trim().ToUpperInvariant()
        Dim katakunci As String = TextBox2.Text.Trim()

        ' A False result means the login request was not started, and the user is told that a
        ' login is still running.
        If Not Form1.StartLoginBackground(Me, kode, katakunci, lblhostname.Text) Then
            MsgBox("Proses login masih berjalan. Silakan tunggu.", MsgBoxStyle.Information)
        End If

    End Sub

    Public Sub SetBusyState(ByVal isBusy As Boolean)
        Try
            TextBox1.Enabled = Not isBusy
            TextBox2.Enabled = Not isBusy
            ' The login button stays off while closing, even after the busy state ends.
            SimpleButton1.Enabled = Not isBusy AndAlso Not _isClosingApplication
            SimpleButton2.Enabled = Not isBusy
            SimpleButton3.Enabled = Not isBusy
            Me.Cursor = If(isBusy, Cursors.WaitCursor, Cursors.Default)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Closing locks the inputs but leaves the exit button enabled. Leaving the closing state
    ''' restores the exit button's caption and reloads the support count.
    ''' </summary>
    Public Sub SetClosingState(ByVal isClosing As Boolean, Optional ByVal statusText As String = Nothing)
        _isClosingApplication = isClosing

        Try
            TextBox1.Enabled = Not isClosing
            TextBox2.Enabled = Not isClosing
            SimpleButton1.Enabled = Not isClosing
            SimpleButton2.Enabled = True
            SimpleButton3.Enabled = Not isClosing

            Me.Cursor = If(isClosing, Cursors.WaitCursor, Cursors.Default)

            If isClosing Then
                SimpleButton2.Text = "SEDANG MENUTUP..."
                lblsisa.Text = If(String.IsNullOrWhiteSpace(statusText), "Sedang menutup aplikasi...", statusText)
            Else
                SimpleButton2.Text = "&KELUAR"
                MASSA()
            End If

        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Both fields are cleared, so the next attempt starts again from the user name.
    ''' </summary>
    Public Sub ResetAfterInvalidLogin()
        MsgBox("Nama Pengguna atau Password salah.", MsgBoxStyle.Critical)
        TextBox1.Text = ""
        TextBox2.Text = ""
        TextBox1.Focus()
    End Sub

    Private Sub SimpleButton2_Click(sender As Object, e As EventArgs) Handles SimpleButton2.Click
        If _isClosingApplication Then Exit Sub

        If MsgBox("Yakin Ingin Keluar Dari Login?", vbYesNo, "Exit") = vbYes Then
            ' The closing state is set before Form1.Close, so repeated exit clicks are ignored
            ' while the close runs.
            SetClosingState(True, "Sedang menutup aplikasi...")
            Form1.Close()
        End If
    End Sub

    Private Sub SimpleButton3_Click(sender As Object, e As EventArgs) Handles SimpleButton3.Click
        ' The setup dialog is modal, so this window waits until it is closed.
        FSETUPDATABASE.ShowDialog()
    End Sub

    Private Sub PanelCard_Paint(sender As Object, e As PaintEventArgs) Handles PanelCard.Paint

    End Sub
End Class
