''' <summary>
''' Saves an outlet type into msjenisoutlet, keyed by the code in TextEdit1 with the name from
''' TextEdit2, and records each save as a row in xyz. The save handler looks the code up first. A
''' new code is inserted and logged by tambahtrhistori. An existing code is updated only after the
''' user confirms, and is logged by edittrhistori, which gets the last edit count through ambiledit.
''' All steps share the module-level sqlConnection, sqlCommand and sqlReader, so each one closes any
''' open reader before running its own command, because a MySQL connection carries one open reader
''' at a time.
''' </summary>
Public Class FEDITJENISOUTLET
    Sub bersihkan()
        ' Only the type name is cleared, while the code in TextEdit1 keeps its value.
        TextEdit2.Text = ""
    End Sub

    Private Sub BtnSimpanKeluarFix1_Click(sender As Object, e As EventArgs)
        ' Me.Close closes only this form, whatever the prompt text says.
        If MsgBox("Apakah Anda Ingin Keluar Dari Aplikasi?", vbYesNo, Nothing) = vbYes Then
            Me.Close()
        End If
    End Sub

    Private Sub BtnSimpanFix1_Click(sender As Object, e As EventArgs) Handles BtnSimpanFix1.Click
        bukaDB()
        ' The result of this lookup decides whether the code is inserted as new or updated in
        ' place.
        sqlCommand = New MySql.Data.MySqlClient.MySqlCommand("Select * from msjenisoutlet where kodeoutlet = @kodeoutlet", sqlConnection)
        sqlCommand.Parameters.AddWithValue("@kodeoutlet", TextEdit1.Text)
        sqlReader = sqlCommand.ExecuteReader()
        Dim ada As Boolean : ada = False
        sqlReader.Read()
        ' HasRows is true when at least one row matches the code, so ada stays False only for a
        ' code not yet in the table.
        ada = sqlReader.HasRows
        If ada = 0 Then
            If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
            Try
                ' tanggalcreated gets only today's date, built as yyyy-MM-dd text and placed in
                ' the SQL rather than passed as a parameter.
                sqlCommand = New MySql.Data.MySqlClient.MySqlCommand("insert into msjenisoutlet(kodeoutlet, jenisoutlet, tanggalcreated) values(@kodeoutlet, @jenisoutlet, '" & Format(Now, "yyyy-MM-dd") & "')", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@kodeoutlet", TextEdit1.Text)
                sqlCommand.Parameters.AddWithValue("@jenisoutlet", TextEdit2.Text)
                ' ExecuteReader runs the insert, which returns no rows to read.
                sqlReader = sqlCommand.ExecuteReader()
                sqlReader.Read()
            Catch ex As Exception
                MsgBox(ex.ToString, MsgBoxStyle.OkOnly, Nothing)
                Exit Sub
            End Try
            tambahtrhistori()
        End If
        ' This is the update path for a code that already exists.
        If sqlReader.HasRows = True Then
            Dim selection As String
            selection = MsgBox("Sudah Terdapat Data, Update Data?", MsgBoxStyle.YesNo, Nothing)
            If selection = vbYes Then
                If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
                Try
                    ' Writing dlt = '0' also brings back a row whose dlt flag had been set, so
                    ' saving a code again restores it.
                    sqlCommand = New MySql.Data.MySqlClient.MySqlCommand("update msjenisoutlet set jenisoutlet = @jenisoutlet, dlt = '0' where kodeoutlet = @kodeoutlet", sqlConnection)
                    sqlCommand.Parameters.AddWithValue("@jenisoutlet", TextEdit2.Text)
                    sqlCommand.Parameters.AddWithValue("@kodeoutlet", TextEdit1.Text)
                    sqlReader = sqlCommand.ExecuteReader()
                    sqlReader.Read()
                Catch ex As Exception
                    MsgBox(ex.ToString, MsgBoxStyle.OkOnly, Nothing)
                    Exit Sub
                End Try
                edittrhistori()
            Else
                ' Choosing No clears both inputs, writes no history row and leaves the form open
                ' for another entry.
                TextEdit1.Text = ""
                TextEdit2.Text = ""
                TextEdit1.Focus()
                If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
                Exit Sub
            End If
        End If
        If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
        ' Refreshes the open list form so it shows the saved row before this form closes.
        AccessControlHelper.RefreshOpenFormDataRecord(GetType(FLISTJENISOUTLET))
        Me.Close()
    End Sub

    Sub tambahtrhistori()
        If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
        Try
            ' A new record always logs jumlahedit as 0, and its status joins the action label with
            ' the type name.
            sqlCommand = New MySql.Data.MySqlClient.MySqlCommand("insert xyz (kodepengguna, namapengguna, kodetransaksi, status, jumlahedit, tanggal) values(@kodepengguna, @namapengguna, @kodetransaksi, @status, 0, '" & Format(Now, "yyyy-MM-dd HH:mm:ss") & "')", sqlConnection)
            sqlCommand.Parameters.AddWithValue("@kodepengguna", Form1.KODE.Caption)
            sqlCommand.Parameters.AddWithValue("@namapengguna", Form1.NAMA.Caption)
            sqlCommand.Parameters.AddWithValue("@kodetransaksi", TextEdit1.Text)
            sqlCommand.Parameters.AddWithValue("@status", "SIMPAN JENIS OUTLET-" & TextEdit2.Text)
            sqlReader = sqlCommand.ExecuteReader()
            sqlReader.Read()
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.OkOnly, Nothing)
        End Try
        If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
    End Sub

    Sub edittrhistori()
        ' editan takes the count from the newest history row and adds one, so a stored count of 2
        ' logs this edit as 3.
        ambiledit()
        editan = editan + 1
        If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
        Try
            sqlCommand = New MySql.Data.MySqlClient.MySqlCommand("insert xyz (kodepengguna, namapengguna, kodetransaksi, status, jumlahedit, tanggal) values(@kodepengguna, @namapengguna, @kodetransaksi, @status, @jumlahedit, '" & Format(Now, "yyyy-MM-dd HH:mm:ss") & "')", sqlConnection)
            sqlCommand.Parameters.AddWithValue("@kodepengguna", Form1.KODE.Caption)
            sqlCommand.Parameters.AddWithValue("@namapengguna", Form1.NAMA.Caption)
            sqlCommand.Parameters.AddWithValue("@kodetransaksi", TextEdit1.Text)
            sqlCommand.Parameters.AddWithValue("@status", "EDIT JENIS OUTLET-" & TextEdit2.Text)
            ' The count is passed as text.
            sqlCommand.Parameters.AddWithValue("@jumlahedit", CStr(editan))
            sqlReader = sqlCommand.ExecuteReader()
            sqlReader.Read()
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.OkOnly, Nothing)
        End Try
        If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
    End Sub

    Sub ambiledit()
        If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
        bukaDB()
        ' This reuses whatever sqlCommand the caller last built and repoints it at the connection.
        sqlCommand.Connection = sqlConnection
        sqlCommand.CommandType = CommandType.Text
        sqlCommand.CommandText = "select jumlahedit from xyz where kodetransaksi = @kodetransaksi order by tanggal desc limit 1"
        ' Clearing first drops parameters left from the earlier command, so this query binds only
        ' its own value.
        sqlCommand.Parameters.Clear()
        sqlCommand.Parameters.AddWithValue("@kodetransaksi", TextEdit1.Text)
        sqlReader = sqlCommand.ExecuteReader()
        ' With limit 1 and order by tanggal desc, only the newest history row is read. If there is
        ' none, editan stays 0.
        editan = 0
        If sqlReader.HasRows Then
            While sqlReader.Read
                editan = sqlReader("jumlahedit")
            End While
        End If
        If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
    End Sub

    Private Sub FEDITJENISOUTLET_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub
End Class
