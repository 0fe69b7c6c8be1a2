' Shows and saves three on/off flags kept in the status column of mssettingstock rows with id 1, 2
' and 3, bound to CheckBox1, CheckBox2 and CheckBox3. On load, isichecklist queries each row in
' turn through the shared sqlCommand, sqlReader and sqlConnection and ticks a box only when its
' status reads "1". Button1 writes each box back as 1 or 0 and then closes. Button2 closes after a
' Yes answer without writing anything. Before each new command, any reader still open is closed,
' because a connection allows only one open reader at a time.
Imports MySql.Data.MySqlClient
Public Class FSETTINGSTOCK
    ''' <summary>
    ''' Holds the status text last read by isichecklist. Button1_Click uses its own local variable
    ''' of the same name instead.
    ''' </summary>
    Private aktif As String
    Sub isichecklist()

        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
        Call bukaDB()
        sqlCommand.Connection = sqlConnection
        sqlCommand.CommandType = CommandType.Text
        sqlCommand.CommandText = "select status from mssettingstock where id = 1"
        sqlReader = sqlCommand.ExecuteReader
        If sqlReader.HasRows Then
            ' If several rows matched, the last row's status would win.
            Do While sqlReader.Read
                aktif = sqlReader!status
            Loop
        End If
        ' Only the exact text "1" ticks the box. "0", any other value or no row leaves it
        ' unticked.
        If aktif = "1" Then
            CheckBox1.Checked = True
        Else
            CheckBox1.Checked = False
        End If
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
        Call bukaDB()
        sqlCommand.Connection = sqlConnection
        sqlCommand.CommandType = CommandType.Text
        sqlCommand.CommandText = "select status from mssettingstock where id = 2"
        ' This reset makes a missing id 2 row leave aktif empty, so the previous row's status is
        ' not reused.
        aktif = ""
        sqlReader = sqlCommand.ExecuteReader
        If sqlReader.HasRows Then
            Do While sqlReader.Read
                aktif = sqlReader!status
            Loop
        End If
        If aktif = "1" Then
            CheckBox2.Checked = True
        Else
            CheckBox2.Checked = False
        End If

        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
        Call bukaDB()
        sqlCommand.Connection = sqlConnection
        sqlCommand.CommandType = CommandType.Text
        sqlCommand.CommandText = "select status from mssettingstock where id = 3"
        ' The same reset applies to the id 3 row.
        aktif = ""
        sqlReader = sqlCommand.ExecuteReader
        If sqlReader.HasRows Then
            Do While sqlReader.Read
                aktif = sqlReader!status
            Loop
        End If
        If aktif = "1" Then
            CheckBox3.Checked = True
        Else
            CheckBox3.Checked = False
        End If
    End Sub
    Private Sub FSETTINGSTOCK_Load(sender As Object, e As EventArgs) Handles Me.Load
        Call isichecklist()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim tanya As String
        tanya = MsgBox("Apakah Anda Yakin Ingin Keluar Dari Setup Akun?", vbYesNo, "Exit")
        ' Any answer other than Yes keeps the form open.
        If tanya = vbYes Then
            Me.Close()
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Each box is written as 1 or 0, and the query quotes it, so it is stored as the text the
        ' load step compares with "1".
        Dim aktif As Integer
        If CheckBox1.Checked Then
            aktif = 1
        Else
            aktif = 0
        End If
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
        Try
            sqlCommand = New MySqlCommand("update mssettingstock set status = '" & aktif & "' where id = '1'", sqlConnection)
            sqlReader = sqlCommand.ExecuteReader
            ' ExecuteReader runs the UPDATE, which returns no rows, so Read only steps over an
            ' empty result.
            sqlReader.Read()
        Catch ex As Exception
            ' A failed update only shows a message. The remaining ids are still written.
            MsgBox(ex.ToString)
        End Try

        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If


        If CheckBox2.Checked Then
            aktif = 1
        Else
            aktif = 0
        End If
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
        Try
            sqlCommand = New MySqlCommand("update mssettingstock set status = '" & aktif & "' where id = '2'", sqlConnection)
            sqlReader = sqlCommand.ExecuteReader
            sqlReader.Read()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If

        If CheckBox3.Checked Then
            aktif = 1
        Else
            aktif = 0
        End If
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
        Try
            sqlCommand = New MySqlCommand("update mssettingstock set status = '" & aktif & "' where id = '3'", sqlConnection)
            sqlReader = sqlCommand.ExecuteReader
            sqlReader.Read()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If

        ' The form closes whether or not any of the three updates failed.
        Me.Close()
    End Sub
End Class
