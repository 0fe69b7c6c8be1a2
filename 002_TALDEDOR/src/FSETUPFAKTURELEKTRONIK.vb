' A settings form for header and footer text: on load it fills two text boxes from the single row
' of mssetupwa, and on save it replaces that table's contents with the current box values. Both
' handlers use the shared sqlConnection, sqlCommand and sqlReader objects. Any reader still open
' is closed before a new command runs on the connection.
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
        ' The connection cannot run a new command while an earlier reader is still open, so any
        ' leftover reader is closed first.
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
        bukaDB()
        sqlCommand.Connection = sqlConnection
        sqlCommand.CommandType = CommandType.Text
        ' With limit 1, the loop sets the boxes at most once. An empty table leaves them
        ' unchanged.
        sqlCommand.CommandText = "select * from mssetupwa limit 1"
        sqlReader = sqlCommand.ExecuteReader
        If sqlReader.HasRows Then
            Do While sqlReader.Read
                TextBox1.Text = sqlReader!headerwa
                TextBox2.Text = sqlReader!footerwa
            Loop
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        bukaDB()
        ' The reader opened on load is still open at this point and is closed here before the
        ' transaction starts.
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
        Dim trans As MySqlTransaction = Nothing
        Try
            ' Saving replaces every row in mssetupwa with one new row. Delete and insert run in
            ' one transaction, so a failed step leaves the previous row in place.
            trans = sqlConnection.BeginTransaction()
            sqlCommand = New MySqlCommand("delete from mssetupwa", sqlConnection, trans)
            sqlReader = sqlCommand.ExecuteReader
            sqlReader.Read()
        Catch ex As Exception
            ' If the delete fails, trans becomes Nothing, so the insert block below is skipped.
            MsgBox(ex.ToString)
            If Not sqlReader Is Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
            Try
                If Not trans Is Nothing Then trans.Rollback()
            Catch
            End Try
            trans = Nothing
        End Try
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
        ' The insert runs only when the delete succeeded inside the still-open transaction.
        If Not trans Is Nothing Then
            Try
                sqlCommand = New MySqlCommand("insert into mssetupwa(headerwa, footerwa) values(@headerwa, @footerwa)", sqlConnection, trans)
                sqlCommand.Parameters.AddWithValue("@headerwa", TextBox1.Text)
                sqlCommand.Parameters.AddWithValue("@footerwa", TextBox2.Text)
                sqlReader = sqlCommand.ExecuteReader
                sqlReader.Read()
                ' The reader is closed before Commit because the connection stays busy while it is
                ' open.
                sqlReader.Close()
                trans.Commit()
            Catch ex As Exception
                MsgBox(ex.ToString)
                If Not sqlReader Is Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
                Try
                    trans.Rollback()
                Catch
                End Try
            End Try
        End If
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
        ' The form closes whether or not the save succeeded. Errors are reported only through the
        ' message boxes above.
        Me.Close()
    End Sub
End Class
