''' <summary>
''' A form that saves a sub-heading record in mssubjudul, linked to a heading picked from a lookup
''' of non-deleted rows in msjudulakun. On save it inserts the row when the code in TextEdit1 is new
''' and otherwise updates it. Each save also adds a history row to xyz, using the counter in editan.
''' All methods share one connection, one command and one reader. That is why each method closes any
''' open reader before it runs its own command: a MySQL connection allows only one open reader at a
''' time.
''' </summary>
Public Class FEDITSUBJUDUL
    Sub isilookupjudul()
        Dim dt As New DataTable
        Try
            Call bukaDB()
            ds = New DataSet
            ' Only rows with dlt = '0' are listed, in code order, so the first item is the lowest
            ' code.
            tabel = "select kodejudul, namajudul from msjudulakun where dlt = '0' order by kodejudul"
            Using da As New MySql.Data.MySqlClient.MySqlDataAdapter(tabel, sqlConnection)
                da.Fill(dt)
            End Using
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        With LookUpEdit1
            ' The source is cleared before it is reassigned, which makes the editor rebind when
            ' this runs again.
            .Properties.DataSource = Nothing
            .Properties.DataSource = dt
            ' Value and display both use column 1, namajudul, so EditValue holds the heading name
            ' rather than its code.
            .Properties.ValueMember = dt.Columns(1).ColumnName
            .Properties.DisplayMember = dt.Columns(1).ColumnName
            .Properties.AutoSearchColumnIndex = 1
            .Properties.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup
            .Properties.BestFit()
        End With
        If Not (sqlReader Is Nothing) Then
            If Not (sqlReader.IsClosed) Then sqlReader.Close()
        End If
        ' Picks the first heading so a save always has a row for GetColumnValue to read.
        LookUpEdit1.ItemIndex = 0
    End Sub
    Private Sub FEditSubJudulAkun_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        isilookupjudul()
    End Sub

    Sub pilihlookup()
        ' Any error from here on is skipped silently, so a failed query just leaves the lookup
        ' unchanged.
        On Error Resume Next
        If Not (sqlReader Is Nothing) Then
            If Not (sqlReader.IsClosed) Then sqlReader.Close()
        End If
        Call bukaDB()
        sqlCommand.Connection = sqlConnection
        sqlCommand.CommandType = CommandType.Text
        sqlCommand.CommandText = "select * from msjudulakun"
        sqlReader = sqlCommand.ExecuteReader
        If sqlReader.HasRows Then
            ' Every row overwrites EditValue, so the value left is the kodejudul of the last row
            ' the query returns.
            While sqlReader.Read
                LookUpEdit1.EditValue = sqlReader.Item("kodejudul")
            End While
        End If
        If Not (sqlReader Is Nothing) Then
            If Not (sqlReader.IsClosed) Then sqlReader.Close()
        End If
    End Sub
    Sub tambahtrhistori()
        If Not (sqlReader Is Nothing) Then
            If Not (sqlReader.IsClosed) Then sqlReader.Close()
        End If
        Try
            ' Logs a creation with jumlahedit 0, so the first edit of this code is recorded later
            ' as 1.
            sqlCommand = New MySql.Data.MySqlClient.MySqlCommand("insert xyz (kodepengguna, namapengguna, kodetransaksi, status, jumlahedit, tanggal) values(@kodepengguna, @namapengguna, @kodetransaksi, @status, 0, @tanggal)", sqlConnection)
            sqlCommand.Parameters.AddWithValue("@kodepengguna", Form1.KODE.Caption)
            sqlCommand.Parameters.AddWithValue("@namapengguna", Form1.NAMA.Caption)
            sqlCommand.Parameters.AddWithValue("@kodetransaksi", TextEdit1.Text)
            sqlCommand.Parameters.AddWithValue("@status", "SIMPAN SUB JUDUL AKUN-" & TextEdit2.Text)
            sqlCommand.Parameters.AddWithValue("@tanggal", Format(Now, "yyyy-MM-dd HH:mm:ss"))
            ' The insert runs through ExecuteReader; the reader returns no rows and is closed
            ' below so the next command can run.
            sqlReader = sqlCommand.ExecuteReader
            sqlReader.Read()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        If Not (sqlReader Is Nothing) Then
            If Not (sqlReader.IsClosed) Then sqlReader.Close()
        End If
    End Sub
    Sub edittrhistori()
        ambiledit()
        ' Increments the last count found. If the latest history row has 2, this row gets 3; with
        ' no history editan stays 0 and the row gets 1.
        editan = editan + 1
        If Not (sqlReader Is Nothing) Then
            If Not (sqlReader.IsClosed) Then sqlReader.Close()
        End If
        Try
            sqlCommand = New MySql.Data.MySqlClient.MySqlCommand("insert xyz (kodepengguna, namapengguna, kodetransaksi, status, jumlahedit, tanggal) values(@kodepengguna, @namapengguna, @kodetransaksi, @status, @jumlahedit, @tanggal)", sqlConnection)
            sqlCommand.Parameters.AddWithValue("@kodepengguna", Form1.KODE.Caption)
            sqlCommand.Parameters.AddWithValue("@namapengguna", Form1.NAMA.Caption)
            sqlCommand.Parameters.AddWithValue("@kodetransaksi", TextEdit1.Text)
            sqlCommand.Parameters.AddWithValue("@status", "EDIT SUB JUDUL AKUN-" & TextEdit2.Text)
            sqlCommand.Parameters.AddWithValue("@jumlahedit", editan)
            sqlCommand.Parameters.AddWithValue("@tanggal", Format(Now, "yyyy-MM-dd HH:mm:ss"))
            sqlReader = sqlCommand.ExecuteReader
            sqlReader.Read()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        If Not (sqlReader Is Nothing) Then
            If Not (sqlReader.IsClosed) Then sqlReader.Close()
        End If
    End Sub
    Sub ambiledit()
        If Not (sqlReader Is Nothing) Then
            If Not (sqlReader.IsClosed) Then sqlReader.Close()
        End If
        Call bukaDB()
        sqlCommand.Connection = sqlConnection
        sqlCommand.CommandType = CommandType.Text
        sqlCommand.CommandText = "select jumlahedit from xyz where kodetransaksi = @kodetransaksi order by tanggal desc limit 1"
        ' This reuses the shared command object, so old parameters are cleared to avoid adding
        ' @kodetransaksi twice.
        sqlCommand.Parameters.Clear()
        sqlCommand.Parameters.AddWithValue("@kodetransaksi", TextEdit1.Text)
        sqlReader = sqlCommand.ExecuteReader
        ' Reset first so a code with no history yields 0, not a count left from an earlier call.
        editan = 0
        If sqlReader.HasRows Then
            ' The query has limit 1, so at most one row is read: the newest row by tanggal.
            While sqlReader.Read
                editan = sqlReader.Item("jumlahedit")
            End While
        End If
        If Not (sqlReader Is Nothing) Then
            If Not (sqlReader.IsClosed) Then sqlReader.Close()
        End If
    End Sub
    Private Sub BtnSimpanFix1_Click(sender As Object, e As EventArgs) Handles BtnSimpanFix1.Click
        Call bukaDB()
        sqlCommand = New MySql.Data.MySqlClient.MySqlCommand("Select * from mssubjudul where kodesubjudul = @kodesubjudul", sqlConnection)
        sqlCommand.Parameters.AddWithValue("@kodesubjudul", TextEdit1.Text)
        sqlReader = sqlCommand.ExecuteReader
        sqlReader.Read()
        ' HasRows is a Boolean, and False equals 0 here, so this branch runs only when no row has
        ' this code.
        If sqlReader.HasRows = 0 Then
            If Not (sqlReader Is Nothing) Then
                If Not (sqlReader.IsClosed) Then sqlReader.Close()
            End If
            Try
                sqlCommand = New MySql.Data.MySqlClient.MySqlCommand("insert into mssubjudul(kodesubjudul, subjudul, kodejudul, namajudul, tanggalcreated) values(@kodesubjudul, @subjudul, @kodejudul, @namajudul, @tanggalcreated)", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@kodesubjudul", TextEdit1.Text)
                sqlCommand.Parameters.AddWithValue("@subjudul", TextEdit2.Text)
                ' Both the heading code and the heading name come from the selected lookup row, so
                ' they always refer to the same heading.
                sqlCommand.Parameters.AddWithValue("@kodejudul", LookUpEdit1.GetColumnValue("kodejudul").ToString)
                sqlCommand.Parameters.AddWithValue("@namajudul", LookUpEdit1.GetColumnValue("namajudul").ToString)
                ' Only the date is stored here, while the history rows store date and time.
                sqlCommand.Parameters.AddWithValue("@tanggalcreated", Format(Now, "yyyy-MM-dd"))
                sqlReader = sqlCommand.ExecuteReader
                sqlReader.Read()
                tambahtrhistori()
            Catch ex As Exception
                MsgBox(ex.ToString)
                ' When the insert fails, the method leaves without logging, without refreshing the
                ' list and without closing the form.
                Exit Sub
            End Try
        End If
        ' This is the branch for an existing code; it overwrites the row's fields and stamps
        ' tanggaledit.
        If sqlReader.HasRows Then
            If Not (sqlReader Is Nothing) Then
                If Not (sqlReader.IsClosed) Then sqlReader.Close()
            End If
            Try
                ' Setting dlt = '0' also restores a sub-heading that had been flagged as deleted.
                sqlCommand = New MySql.Data.MySqlClient.MySqlCommand("update mssubjudul set subjudul = @subjudul, kodejudul = @kodejudul, namajudul = @namajudul, tanggaledit = @tanggaledit, dlt = '0' where kodesubjudul = @kodesubjudul", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@subjudul", TextEdit2.Text)
                sqlCommand.Parameters.AddWithValue("@kodejudul", LookUpEdit1.GetColumnValue("kodejudul").ToString)
                sqlCommand.Parameters.AddWithValue("@namajudul", LookUpEdit1.GetColumnValue("namajudul").ToString)
                sqlCommand.Parameters.AddWithValue("@tanggaledit", Format(Now, "yyyy-MM-dd"))
                sqlCommand.Parameters.AddWithValue("@kodesubjudul", TextEdit1.Text)
                sqlReader = sqlCommand.ExecuteReader
                sqlReader.Read()
            Catch ex As Exception
                MsgBox(ex.ToString)
                Exit Sub
            End Try
            ' The history row is written only after the update succeeds, because a failure exits
            ' above.
            edittrhistori()
        End If
        If Not (sqlReader Is Nothing) Then
            If Not (sqlReader.IsClosed) Then sqlReader.Close()
        End If

        ' Reloads any open list form so it shows the saved row, and only then closes this form.
        Call AccessControlHelper.RefreshOpenFormDataRecord(GetType(FLISTSUBJUDULAKUN))
        Me.Close()
    End Sub
End Class
