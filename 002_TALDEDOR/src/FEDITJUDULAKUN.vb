''' <summary>
''' Adds or edits one account-title record in msjudulakun and logs each save as a row in the xyz
''' history table. bersihkan prepares a new entry by filling TextEdit1 with the next numeric code
''' from kodeotomatis. The save button inserts or updates the row keyed by that code, then writes
''' history through tambahtrhistori for a new record or edittrhistori for an existing one. Every
''' method uses the shared sqlConnection, sqlCommand and sqlReader variables, so each closes any
''' open reader before running another command. After a save the title list form is refreshed and
''' this form closes.
''' </summary>
Public Class FEDITJUDULAKUN
    Public Sub bersihkan()
        ' The code field is refilled with a fresh code rather than blanked, so the form is ready
        ' for a new title.
        Call kodeotomatis()
        TextEdit2.Text = ""
    End Sub

    Public Sub kodeotomatis()
        Call bukaDB()
        ' Only the first row of this descending sort is read, and it supplies the highest existing
        ' code; if kodejudul is stored as text the order is by characters, so "9" sorts above
        ' "10".
        sqlCommand = New MySql.Data.MySqlClient.MySqlCommand("Select * from msjudulakun order by kodejudul DESC", sqlConnection)
        sqlReader = sqlCommand.ExecuteReader
        sqlReader.Read()
        ' HasRows converted to Byte is 0 only when the table has no rows.
        Dim ada As Byte = sqlReader.HasRows
        If ada = 0 Then
            TextEdit1.Text = "1"
            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then
                    sqlReader.Close()
                End If
            End If
        End If
        If Not sqlReader.HasRows Then
            TextEdit1.Text = "1"
            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then
                    sqlReader.Close()
                End If
            End If
        Else
            ' Up to six leading characters of the top code are parsed with Val and incremented:
            ' "000041" gives 41 + 1, shown as "42" without leading zeros, while text Val cannot
            ' parse gives 0 and so "1".
            TextEdit1.Text = Val(Strings.Left((sqlReader.Item("kodejudul").ToString), 6)) + 1
            If Len(TextEdit1.Text) = 1 Then
                TextEdit1.Text = TextEdit1.Text
            ElseIf Len(TextEdit1.Text) = 2 Then
                TextEdit1.Text = TextEdit1.Text
            ElseIf Len(TextEdit1.Text) = 3 Then
                TextEdit1.Text = TextEdit1.Text
            ElseIf Len(TextEdit1.Text) = 4 Then
                TextEdit1.Text = TextEdit1.Text
            ElseIf Len(TextEdit1.Text) = 5 Then
                TextEdit1.Text = TextEdit1.Text
            ElseIf Len(TextEdit1.Text) = 6 Then
                TextEdit1.Text = TextEdit1.Text
            End If
            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then
                    sqlReader.Close()
                End If
            End If
        End If
    End Sub

    Public Sub tambahtrhistori()
        ' A connection allows only one open data reader, so a reader left open by an earlier
        ' command is closed before the insert runs.
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then
                sqlReader.Close()
            End If
        End If
        Try
            ' A new record's history starts with jumlahedit 0, which ambiledit later reads as the
            ' base for the first edit count.
            sqlCommand = New MySql.Data.MySqlClient.MySqlCommand("insert xyz (kodepengguna, namapengguna, kodetransaksi, status, jumlahedit, tanggal) values(@kodepengguna, @namapengguna, @kodetransaksi, @status, 0, @tanggal)", sqlConnection)
            sqlCommand.Parameters.AddWithValue("@kodepengguna", Form1.KODE.Caption)
            sqlCommand.Parameters.AddWithValue("@namapengguna", Form1.NAMA.Caption)
            sqlCommand.Parameters.AddWithValue("@kodetransaksi", TextEdit1.Text)
            sqlCommand.Parameters.AddWithValue("@status", "SIMPAN JUDUL AKUN-" & TextEdit2.Text)
            ' Timestamps have one-second resolution; ambiledit orders history rows by this value.
            sqlCommand.Parameters.AddWithValue("@tanggal", Format(Now(), "yyyy-MM-dd HH:mm:ss"))
            sqlReader = sqlCommand.ExecuteReader
            sqlReader.Read()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then
                sqlReader.Close()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Logs an edit with a count one higher than the latest logged count for this code. For
    ''' example, a last count of 2 gives 3. When no history row exists, ambiledit sets editan to
    ''' 0.
    ''' </summary>
    Public Sub edittrhistori()
        Call ambiledit()
        editan = editan + 1
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then
                sqlReader.Close()
            End If
        End If
        Try
            sqlCommand = New MySql.Data.MySqlClient.MySqlCommand("insert xyz (kodepengguna, namapengguna, kodetransaksi, status, jumlahedit, tanggal) values(@kodepengguna, @namapengguna, @kodetransaksi, @status, @jumlahedit, @tanggal)", sqlConnection)
            sqlCommand.Parameters.AddWithValue("@kodepengguna", Form1.KODE.Caption)
            sqlCommand.Parameters.AddWithValue("@namapengguna", Form1.NAMA.Caption)
            sqlCommand.Parameters.AddWithValue("@kodetransaksi", TextEdit1.Text)
            sqlCommand.Parameters.AddWithValue("@status", "EDIT JUDUL AKUN-" & TextEdit2.Text)
            sqlCommand.Parameters.AddWithValue("@jumlahedit", editan.ToString())
            sqlCommand.Parameters.AddWithValue("@tanggal", Format(Now(), "yyyy-MM-dd HH:mm:ss"))
            sqlReader = sqlCommand.ExecuteReader
            sqlReader.Read()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then
                sqlReader.Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Loads into editan the jumlahedit of the newest history row for the code in TextEdit1, or 0
    ''' when there is none.
    ''' </summary>
    Public Sub ambiledit()
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then
                sqlReader.Close()
            End If
        End If
        Call bukaDB()
        ' The command object left by the previous call is reused, so its connection, type and
        ' parameters are reset; without Parameters.Clear a leftover @kodetransaksi from an earlier
        ' insert would be added a second time.
        sqlCommand.Connection = sqlConnection
        sqlCommand.CommandType = CommandType.Text
        sqlCommand.Parameters.Clear()
        ' Two history rows written in the same second have no defined order between them here.
        sqlCommand.CommandText = "select jumlahedit from xyz where kodetransaksi = @kodetransaksi order by tanggal desc limit 1"
        sqlCommand.Parameters.AddWithValue("@kodetransaksi", TextEdit1.Text)
        sqlReader = sqlCommand.ExecuteReader
        ' Set before reading so a code with no history yields 0 rather than a count from another
        ' code.
        editan = 0
        If sqlReader.HasRows Then
            While sqlReader.Read()
                editan = sqlReader.Item("jumlahedit")
            End While
        End If
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then
                sqlReader.Close()
            End If
        End If
    End Sub

    Private Sub BtnSimpanFix1_Click(sender As Object, e As EventArgs) Handles BtnSimpanFix1.Click
        Call bukaDB()
        ' Whether a row with this code already exists decides between insert and update.
        sqlCommand = New MySql.Data.MySqlClient.MySqlCommand("Select * from msjudulakun where kodejudul = @kodejudul", sqlConnection)
        sqlCommand.Parameters.AddWithValue("@kodejudul", TextEdit1.Text)
        sqlReader = sqlCommand.ExecuteReader
        sqlReader.Read()
        Dim ada As Byte = sqlReader.HasRows
        If ada = 0 Then
            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then
                    sqlReader.Close()
                End If
            End If
            Try
                sqlCommand = New MySql.Data.MySqlClient.MySqlCommand("insert into msjudulakun(kodejudul, namajudul, tanggalcreated) values(@kodejudul, @namajudul, @tanggalcreated)", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@kodejudul", TextEdit1.Text)
                sqlCommand.Parameters.AddWithValue("@namajudul", TextEdit2.Text)
                ' The creation date is stored without a time part.
                sqlCommand.Parameters.AddWithValue("@tanggalcreated", Format(Now(), "yyyy-MM-dd"))
                sqlReader = sqlCommand.ExecuteReader
                sqlReader.Read()
            Catch ex As Exception
                MsgBox(ex.ToString)
                ' When the insert fails, the handler exits before logging, so no history row is
                ' written and the form stays open.
                Exit Sub
            End Try

            Call tambahtrhistori()
        End If
        If sqlReader.HasRows Then
            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then
                    sqlReader.Close()
                End If
            End If
            Try
                ' The update also sets dlt back to '0' and stamps tanggaledit, leaving
                ' tanggalcreated unchanged.
                sqlCommand = New MySql.Data.MySqlClient.MySqlCommand("update msjudulakun set namajudul = @namajudul, tanggaledit = @tanggaledit, dlt = '0' where kodejudul = @kodejudul", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@namajudul", TextEdit2.Text)
                sqlCommand.Parameters.AddWithValue("@tanggaledit", Format(Now(), "yyyy-MM-dd"))
                sqlCommand.Parameters.AddWithValue("@kodejudul", TextEdit1.Text)
                sqlReader = sqlCommand.ExecuteReader
                sqlReader.Read()
            Catch ex As Exception
                MsgBox(ex.ToString)
                Exit Sub
            End Try

            ' Logs the edit with a count one higher than the latest one recorded for this code.
            Call edittrhistori()
        End If
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then
                sqlReader.Close()
            End If
        End If

        ' Reloads the open list form so it shows the saved title before this form closes.
        AccessControlHelper.RefreshOpenFormDataRecord(GetType(FLISTJUDULAKUN))
        Me.Close()
    End Sub

    Private Sub BtnSimpanKeluarFix1_Click(sender As Object, e As EventArgs)
        ' The form closes only when the user answers Yes; No leaves it open with its entries
        ' intact.
        Dim k As String = MsgBox("Yakin Ingin Keluar Dari Judul Akun?", vbYesNo, "Exit")
        If k = vbYes Then
            Me.Close()
        End If
    End Sub

    Private Sub FEDITJUDULAKUN_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub
End Class
