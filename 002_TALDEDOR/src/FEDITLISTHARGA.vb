' Creates or updates a price level in mstingkatharga from three text boxes: code, name and
' percent. Each save also appends an audit row to xyz holding the user's code and name from Form1.
' The code box is filled by kodeotomatis, which bersihkan calls when resetting the form. On save,
' a lookup by code decides between insert plus tambahtrhistori and update plus edittrhistori. All
' these methods share the module-level sqlConnection, sqlCommand and sqlReader, so each one closes
' any open reader before it runs another command.
Imports DevExpress.Data.Mask
Imports MySql.Data.MySqlClient
Public Class FEDITLISTHARGA
    ''' <summary>
    ''' Prepares the form for a new entry by filling in the next free code and clearing the name
    ''' box.
    ''' </summary>
    Sub bersihkan()
        kodeotomatis()
        TextEdit2.Text = ""
    End Sub

    Sub kodeotomatis()
        TutupDB()
        bukaDB()
        ' Sorting codes in descending text order returns the highest one first, because every
        ' generated code has a fixed width.
        sqlCommand = New MySqlCommand("Select * from mstingkatharga order by kodetingkat desc", sqlConnection)
        sqlReader = sqlCommand.ExecuteReader
        sqlReader.Read()
        Dim DR As Integer = sqlReader.HasRows
        If DR = 0 Then
            TextEdit1.Text = "T00001"
            If sqlReader IsNot Nothing AndAlso (Not sqlReader.IsClosed) Then
                sqlReader.Close()
            End If
        End If
        If Not sqlReader.HasRows Then
            TextEdit1.Text = "T00001"
            If sqlReader IsNot Nothing AndAlso (Not sqlReader.IsClosed) Then
                sqlReader.Close()
            End If
        Else
            ' Takes the last five characters as a number and adds one. For example, "T00041" gives
            ' 41 + 1 = 42.
            TextEdit1.Text = Val(Microsoft.VisualBasic.Right(sqlReader.Item("kodetingkat").ToString, 5)) + 1

            ' Pads the number back to five digits behind "T", so 42 becomes "T00042". A six-digit
            ' result such as 100000 matches no branch and keeps no prefix.
            If Len(TextEdit1.Text) = 1 Then
                TextEdit1.Text = "T0000" & TextEdit1.Text & ""
            ElseIf Len(TextEdit1.Text) = 2 Then
                TextEdit1.Text = "T000" & TextEdit1.Text & ""
            ElseIf Len(TextEdit1.Text) = 3 Then
                TextEdit1.Text = "T00" & TextEdit1.Text & ""
            ElseIf Len(TextEdit1.Text) = 4 Then
                TextEdit1.Text = "T0" & TextEdit1.Text & ""
            ElseIf Len(TextEdit1.Text) = 5 Then
                TextEdit1.Text = "T" & TextEdit1.Text & ""
            End If
            If sqlReader IsNot Nothing AndAlso (Not sqlReader.IsClosed) Then
                sqlReader.Close()
            End If
        End If
    End Sub

    Private Sub FEDITLISTHARGA_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Logs a new price level with jumlahedit 0. This is the base value that edittrhistori counts
    ''' up from.
    ''' </summary>
    Sub tambahtrhistori()
        If sqlReader IsNot Nothing AndAlso (Not sqlReader.IsClosed) Then
            sqlReader.Close()
        End If
        Try
            ' The timestamp is formatted to the second and written into the SQL text. ambiledit
            ' later sorts on it to find the newest row.
            sqlCommand = New MySqlCommand("insert xyz (kodepengguna, namapengguna, kodetransaksi, status, jumlahedit, tanggal) values(@kodepengguna, @namapengguna, @kodetransaksi, @status, 0,'" & Format(Now, "yyyy-MM-dd HH:mm:ss") & "')", sqlConnection)
            sqlCommand.Parameters.AddWithValue("@kodepengguna", Form1.KODE.Caption)
            sqlCommand.Parameters.AddWithValue("@namapengguna", Form1.NAMA.Caption)
            sqlCommand.Parameters.AddWithValue("@kodetransaksi", TextEdit1.Text)
            ' The level name follows the status text with no separator.
            sqlCommand.Parameters.AddWithValue("@status", "SIMPAN HARGA" & TextEdit2.Text)
            sqlReader = sqlCommand.ExecuteReader
            sqlReader.Read()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        If sqlReader IsNot Nothing AndAlso (Not sqlReader.IsClosed) Then
            sqlReader.Close()
        End If
    End Sub

    ''' <summary>
    ''' Reads the edit count from the newest log row for the current code into the shared Editan.
    ''' The existing sqlCommand is reused, so its old parameters are cleared before the code
    ''' parameter is bound.
    ''' </summary>
    Sub ambiledit()
        If sqlReader IsNot Nothing AndAlso (Not sqlReader.IsClosed) Then
            sqlReader.Close()
        End If
        bukaDB()
        sqlCommand.Connection = sqlConnection
        sqlCommand.CommandType = CommandType.Text
        ' Only the newest log row for this code supplies the last edit count. If no row exists,
        ' Editan is 0.
        sqlCommand.CommandText = "select jumlahedit from xyz where kodetransaksi = @kodetransaksi order by tanggal desc limit 1"
        sqlCommand.Parameters.Clear()
        sqlCommand.Parameters.AddWithValue("@kodetransaksi", TextEdit1.Text)
        sqlReader = sqlCommand.ExecuteReader()
        Editan = 0
        If sqlReader.HasRows Then
            While sqlReader.Read
                ' LIMIT 1 means this loop runs at most once.
                Editan = sqlReader.Item("jumlahedit")
            End While
        End If
        If sqlReader IsNot Nothing AndAlso (Not sqlReader.IsClosed) Then
            sqlReader.Close()
        End If
    End Sub

    ''' <summary>
    ''' Writes an edit log row whose count is one more than the newest logged count. For example, if
    ''' the last row had 2, this row gets 3. If the code has never been logged, the count is 1.
    ''' </summary>
    Sub edittrhistori()
        ambiledit()
        Editan = Editan + 1
        If sqlReader IsNot Nothing AndAlso (Not sqlReader.IsClosed) Then
            sqlReader.Close()
        End If
        Try
            sqlCommand = New MySqlCommand("insert xyz (kodepengguna, namapengguna, kodetransaksi, status, jumlahedit, tanggal) values(@kodepengguna, @namapengguna, @kodetransaksi, @status, @jumlahedit,'" & Format(Now, "yyyy-MM-dd HH:mm:ss") & "')", sqlConnection)
            sqlCommand.Parameters.AddWithValue("@kodepengguna", Form1.KODE.Caption)
            sqlCommand.Parameters.AddWithValue("@namapengguna", Form1.NAMA.Caption)
            sqlCommand.Parameters.AddWithValue("@kodetransaksi", TextEdit1.Text)
            sqlCommand.Parameters.AddWithValue("@status", "EDIT HARGA" & TextEdit2.Text)
            ' The incremented count is bound as a string.
            sqlCommand.Parameters.AddWithValue("@jumlahedit", CStr(CDec(Editan)))
            sqlReader = sqlCommand.ExecuteReader
            sqlReader.Read()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        If sqlReader IsNot Nothing AndAlso (Not sqlReader.IsClosed) Then
            sqlReader.Close()
        End If
    End Sub

    ''' <summary>
    ''' Saves the form. It looks up the entered code, inserts the level if the code is not found,
    ''' and updates it if the code is found. Each path writes its own history row.
    ''' </summary>
    Private Sub BtnSimpanFix1_Click(sender As Object, e As EventArgs) Handles BtnSimpanFix1.Click
        TutupDB()
        bukaDB()
        sqlCommand = New MySqlCommand("Select * from mstingkatharga where kodetingkat = @kodetingkat", sqlConnection)
        sqlCommand.Parameters.AddWithValue("@kodetingkat", TextEdit1.Text)
        sqlReader = sqlCommand.ExecuteReader
        sqlReader.Read()
        Dim DR As Integer = sqlReader.HasRows
        If DR = 0 Then
            If sqlReader IsNot Nothing AndAlso (Not sqlReader.IsClosed) Then
                sqlReader.Close()
            End If
            Try
                ' tanggalcreated stores only the date part of Now.
                sqlCommand = New MySqlCommand("insert into mstingkatharga(kodetingkat, tingkatharga, persen, tanggalcreated) values(@kodetingkat, @tingkatharga, @persen,'" & Format(Now, "yyyy-MM-dd") & "')", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@kodetingkat", TextEdit1.Text)
                sqlCommand.Parameters.AddWithValue("@tingkatharga", TextEdit2.Text)
                sqlCommand.Parameters.AddWithValue("@persen", TextEdit3.Text)
                sqlReader = sqlCommand.ExecuteReader
                sqlReader.Read()
            Catch ex As Exception
                MsgBox(ex.ToString)
                ' If the insert fails, the method returns after the message, so no history row is
                ' written and the form stays open.
                Exit Sub
            End Try
            Call tambahtrhistori()
        End If
        If sqlReader.HasRows Then
            If sqlReader IsNot Nothing AndAlso (Not sqlReader.IsClosed) Then
                sqlReader.Close()
            End If
            Try
                ' Only the update path sets tanggaledit. tanggalcreated keeps its original value.
                sqlCommand = New MySqlCommand("update mstingkatharga set tingkatharga = @tingkatharga,  persen = @persen, tanggaledit = '" & Format(Now, "yyyy-MM-dd") & "' where kodetingkat = @kodetingkat", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@tingkatharga", TextEdit2.Text)
                sqlCommand.Parameters.AddWithValue("@persen", TextEdit3.Text)
                sqlCommand.Parameters.AddWithValue("@kodetingkat", TextEdit1.Text)
                sqlReader = sqlCommand.ExecuteReader
                sqlReader.Read()
            Catch ex As Exception
                MsgBox(ex.ToString)
                ' If the update fails, the method returns before the history row is written and
                ' before the form is closed.
                Exit Sub
            End Try
            Call edittrhistori()
        End If
        If sqlReader IsNot Nothing AndAlso (Not sqlReader.IsClosed) Then
            sqlReader.Close()
        End If
        ' Passes the FLISTHARGA form type to RefreshOpenFormDataRecord, then closes this form.
        RefreshOpenFormDataRecord(GetType(FLISTHARGA))
        Me.Close()
    End Sub

    Private Sub BtnSimpanKeluarFix1_Click(sender As Object, e As EventArgs)
        ' Closes the form only when the user confirms with Yes.
        If MsgBox("Apakah Anda Ingin Keluar Dari Edit List Harga", vbYesNo) = vbYes Then
            Me.Close()
        End If
    End Sub
End Class
