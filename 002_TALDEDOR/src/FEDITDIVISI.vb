''' <summary>
''' Creates or edits one division record in the msdivisi table and logs each save to the xyz history
''' table. kodeotomatis proposes the next six-digit code from the highest existing one. The save
''' button then either inserts a new row and logs it with tambahtrhistori, or updates the existing
''' row and logs it with edittrhistori, which first reads the last edit count through ambiledit. All
''' methods share one connection, command and reader (sqlConnection, sqlCommand, sqlReader) held
''' outside the class, so each step closes any open reader before running its next command.
''' </summary>
Public Class FEDITDIVISI
    ''' <summary>
    ''' Fills TextEdit1 with the next division code. It reads rows in descending code order, takes
    ''' the first one, adds one to its numeric value and left-pads the result to six digits.
    ''' </summary>
    Sub kodeotomatis()
        Call bukaDB()
        ' Descending text order on zero-padded six-digit codes matches numeric order, so the first
        ' row read holds the highest code.
        sqlCommand = New MySql.Data.MySqlClient.MySqlCommand("Select * from msdivisi order by kodedivisi DESC", sqlConnection)
        sqlReader = sqlCommand.ExecuteReader
        sqlReader.Read()
        Dim i As Boolean = sqlReader.HasRows
        If i = 0 Then
            TextEdit1.Text = "000001"
            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then sqlReader.Close()
            End If
        End If
        If sqlReader.HasRows Then
            ' Example: a top code of "000041" gives Val 41, plus 1 is 42, which the branches below
            ' pad to "000042". A result of 1000000 has seven digits, matches no branch and stays
            ' unpadded.
            TextEdit1.Text = Val(Microsoft.VisualBasic.Left(sqlReader.Item("kodedivisi").ToString, 6)) + 1
            If Len(TextEdit1.Text) = 1 Then
                TextEdit1.Text = "00000" & TextEdit1.Text
            ElseIf Len(TextEdit1.Text) = 2 Then
                TextEdit1.Text = "0000" & TextEdit1.Text
            ElseIf Len(TextEdit1.Text) = 3 Then
                TextEdit1.Text = "000" & TextEdit1.Text
            ElseIf Len(TextEdit1.Text) = 4 Then
                TextEdit1.Text = "00" & TextEdit1.Text
            ElseIf Len(TextEdit1.Text) = 5 Then
                TextEdit1.Text = "0" & TextEdit1.Text
            ElseIf Len(TextEdit1.Text) = 6 Then
                TextEdit1.Text = TextEdit1.Text
            End If
            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then sqlReader.Close()
            End If
        Else
            TextEdit1.Text = "000001"
            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then sqlReader.Close()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Logs the save of a new division with an edit count of 0. Errors are shown in a message box
    ''' and not rethrown, so the caller carries on regardless.
    ''' </summary>
    Sub tambahtrhistori()
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
        Try
            ' The timestamp is formatted to the second straight into the SQL text, while the user
            ' code and name come from captions on FORM1.
            sqlCommand = New MySql.Data.MySqlClient.MySqlCommand("insert xyz (kodepengguna, namapengguna, kodetransaksi, status, jumlahedit, tanggal) values(@kodepengguna, @namapengguna, @kodetransaksi, @status, 0,'" & Format(Now, "yyyy-MM-dd HH:mm:ss") & "')", sqlConnection)
            sqlCommand.Parameters.AddWithValue("@kodepengguna", FORM1.KODE.Caption)
            sqlCommand.Parameters.AddWithValue("@namapengguna", FORM1.NAMA.Caption)
            sqlCommand.Parameters.AddWithValue("@kodetransaksi", TextEdit1.Text)
            sqlCommand.Parameters.AddWithValue("@status", "SIMPAN DIVISI-" & TextEdit2.Text)
            sqlReader = sqlCommand.ExecuteReader
            sqlReader.Read()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
    End Sub
    Sub edittrhistori()

        ' ambiledit must run first, because it leaves the latest stored count in editan and reuses
        ' sqlCommand, which the next lines replace. Example: after a new division is logged with
        ' 0, the first edit logs 1 and the second logs 2.
        ambiledit()
        editan = editan + 1
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
        Try
            sqlCommand = New MySql.Data.MySqlClient.MySqlCommand("insert xyz (kodepengguna, namapengguna, kodetransaksi, status, jumlahedit, tanggal) values(@kodepengguna, @namapengguna, @kodetransaksi, @status, @jumlahedit,'" & Format(Now, "yyyy-MM-dd HH:mm:ss") & "')", sqlConnection)
            sqlCommand.Parameters.AddWithValue("@kodepengguna", FORM1.KODE.Caption)
            sqlCommand.Parameters.AddWithValue("@namapengguna", FORM1.NAMA.Caption)
            sqlCommand.Parameters.AddWithValue("@kodetransaksi", TextEdit1.Text)
            sqlCommand.Parameters.AddWithValue("@status", "EDIT DIVISI-" & TextEdit2.Text)
            sqlCommand.Parameters.AddWithValue("@jumlahedit", editan)
            sqlReader = sqlCommand.ExecuteReader
            sqlReader.Read()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
    End Sub
    ''' <summary>
    ''' Reads jumlahedit from the newest history row (by tanggal) for the code in TextEdit1 into
    ''' editan.
    ''' </summary>
    Public Sub ambiledit()
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
        Call bukaDB()
        sqlCommand.Connection = sqlConnection
        sqlCommand.CommandType = CommandType.Text
        sqlCommand.CommandText = "select jumlahedit from xyz where kodetransaksi = @kodetransaksi order by tanggal desc limit 1"
        ' The shared command object can still hold parameters from an earlier call, so they are
        ' cleared before @kodetransaksi is added.
        sqlCommand.Parameters.Clear()
        sqlCommand.Parameters.AddWithValue("@kodetransaksi", TextEdit1.Text)
        sqlReader = sqlCommand.ExecuteReader
        ' With no history rows for this code, editan is 0.
        editan = 0
        If sqlReader.HasRows Then
            While sqlReader.Read
                editan = sqlReader.Item("jumlahedit")
            End While
        End If

        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
    End Sub
    ''' <summary>
    ''' Saves the division. If no row has the code in TextEdit1, it inserts one and logs a save. If
    ''' one exists, it updates the name, sets tanggaledit to today and dlt to '0', and logs an edit.
    ''' On a database error it shows the message and leaves the form open.
    ''' </summary>
    Private Sub BtnSimpanFix1_Click(sender As Object, e As EventArgs) Handles BtnSimpanFix1.Click
        Call bukaDB()
        sqlCommand = New MySql.Data.MySqlClient.MySqlCommand("Select * from msdivisi where kodedivisi = @kodedivisi", sqlConnection)
        sqlCommand.Parameters.AddWithValue("@kodedivisi", TextEdit1.Text)
        sqlReader = sqlCommand.ExecuteReader
        sqlReader.Read()
        Dim ada As Boolean = sqlReader.HasRows
        If ada = 0 Then
            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then sqlReader.Close()
            End If
            Try
                sqlCommand = New MySql.Data.MySqlClient.MySqlCommand("insert into msdivisi(kodedivisi, namadivisi, tanggalcreated) values(@kodedivisi, @namadivisi,'" & Format(Now, "yyyy-MM-dd") & "')", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@kodedivisi", TextEdit1.Text)
                sqlCommand.Parameters.AddWithValue("@namadivisi", TextEdit2.Text)
                sqlReader = sqlCommand.ExecuteReader
                sqlReader.Read()
            Catch ex As Exception
                MsgBox(ex.ToString)
                Exit Sub
            End Try
            Call tambahtrhistori()
        End If

        If sqlReader.HasRows Then
            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then sqlReader.Close()
            End If
            Try
                sqlCommand = New MySql.Data.MySqlClient.MySqlCommand("update msdivisi set namadivisi = @namadivisi, tanggaledit = '" & Format(Now, "yyyy-MM-dd") & "', dlt = '0' where kodedivisi = @kodedivisi", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@namadivisi", TextEdit2.Text)
                sqlCommand.Parameters.AddWithValue("@kodedivisi", TextEdit1.Text)
                sqlReader = sqlCommand.ExecuteReader
                sqlReader.Read()
            Catch ex As Exception
                MsgBox(ex.ToString)
                Exit Sub
            End Try
            Call edittrhistori()
        End If
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If

        ' The open list form is refreshed so it shows the change, and only then does this form
        ' close.
        AccessControlHelper.RefreshOpenFormDataRecord(GetType(FLISTDIVISI))
        Me.Close()

    End Sub

    ''' <summary>
    ''' Asks for a Yes/No confirmation and closes the form only on Yes, without saving anything.
    ''' </summary>
    Private Sub BtnSimpanKeluarFix1_Click(sender As Object, e As EventArgs)
        Dim KELUAR As String
        KELUAR = MsgBox("Yakin Ingin Keluar Dari Edit Divisi?", MsgBoxStyle.YesNo, "Exit")
        Select Case KELUAR
            Case vbYes
                Me.Close()
        End Select
    End Sub

    Private Sub FEDITDIVISI_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub
End Class
