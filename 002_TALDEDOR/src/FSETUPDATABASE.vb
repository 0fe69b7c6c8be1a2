''' <summary>
''' Shows and saves the connection settings of Koneksi.ini (server, user, password, database,
''' port). The password is written in the file's own form, which bacanote reads back.
''' </summary>
Public Class FSETUPDATABASE

    Private Sub FSETUPDATABASE_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Koneksi.bacanote()
        Catch
        End Try
        txtServer.Text = If(Koneksi.namaserver, "")
        txtUser.Text = If(Koneksi.userid, "")
        txtPassword.Text = If(Koneksi.password, "")
        txtDatabase.Text = If(Koneksi.database, "")
        txtPort.Text = Koneksi.dbport.ToString()
    End Sub

    Private Sub btnSimpan_Click(sender As Object, e As EventArgs) Handles btnSimpan.Click
        If String.IsNullOrWhiteSpace(txtServer.Text) OrElse String.IsNullOrWhiteSpace(txtUser.Text) OrElse String.IsNullOrWhiteSpace(txtDatabase.Text) Then
            PopupHelper.Show("Server, user dan database harus diisi.", "Setup Database", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        Dim port As UInteger
        If Not UInteger.TryParse(txtPort.Text.Trim(), port) OrElse port = 0UI Then port = 3306UI

        ' bacanote decodes line 3 with AsciiSwitchWithMod(-19, -7), so it is stored shifted by +19/+7.
        Dim passwordFile As String = Koneksi.AsciiSwitchWithMod(txtPassword.Text.Trim(), 19, 7)
        If Koneksi.saveConn(txtServer.Text.Trim(), txtUser.Text.Trim(), passwordFile, txtDatabase.Text.Trim(), port.ToString()) Then
            Koneksi.bacanote()
            PopupHelper.Show("Setting database berhasil disimpan.", "Setup Database", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.DialogResult = DialogResult.OK
            Me.Close()
        Else
            PopupHelper.Show("Setting database gagal disimpan.", "Setup Database", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Private Sub btnKeluar_Click(sender As Object, e As EventArgs) Handles btnKeluar.Click
        Me.Close()
    End Sub

End Class
