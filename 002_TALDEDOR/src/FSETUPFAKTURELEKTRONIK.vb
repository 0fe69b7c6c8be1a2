Imports MySql.Data.MySqlClient

Public Class FSETUPFAKTURELEKTRONIK
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim Jawab As String
        Jawab = MsgBox("Yakin Ingin Keluar Dari Setup Faktur Elektronik?", MsgBoxStyle.YesNo, "Keluar")
        If Jawab = vbYes Then
            Me.Close()
        End If
    End Sub

    Private Sub FSETUPFAKTURELEKTRONIK_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The shared reader must be closed before another command runs on the same connection,
        ' since MySQL allows only one open reader per connection.
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
        bukaDB()
        sqlCommand.Connection = sqlConnection
        sqlCommand.CommandType = CommandType.Text
        sqlCommand.CommandText = "select * from mssetupwa limit 1"
        sqlReader = sqlCommand.ExecuteReader
        If sqlReader.HasRows Then
            Do While sqlReader.Read
                ' Both columns must be non-NULL, because DBNull does not convert to String.
                TextBox1.Text = sqlReader!headerwa
                TextBox2.Text = sqlReader!footerwa
            Loop
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        bukaDB()
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
        Try
            ' Saving replaces every row in mssetupwa with one new row. Delete and insert run as
            ' separate commands, so a failed insert leaves the table empty and the next load shows
            ' blank boxes.
            sqlCommand = New MySqlCommand("delete from mssetupwa", sqlConnection)
            sqlReader = sqlCommand.ExecuteReader
            sqlReader.Read()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
        Try
            sqlCommand = New MySqlCommand("insert into mssetupwa(headerwa, footerwa) values(@headerwa, @footerwa)", sqlConnection)
            sqlCommand.Parameters.AddWithValue("@headerwa", TextBox1.Text)
            sqlCommand.Parameters.AddWithValue("@footerwa", TextBox2.Text)
            sqlReader = sqlCommand.ExecuteReader
            sqlReader.Read()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
        ' The form closes even if either step failed.
        Me.Close()
    End Sub
End Class
