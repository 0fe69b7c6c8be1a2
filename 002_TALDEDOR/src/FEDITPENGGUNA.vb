' Edits or creates one row of mspengguna from a form. isidivisi fills the division picker on load,
' KODEOTOMATIS can propose the next code, and DATA_RECORD loads the stored password for an
' existing code. Saving first checks whether the code exists, then either inserts or updates the
' row, and writes a history row to xyz through tambahtrhistori or edittrhistori. Every database
' method shares the sqlCommand, sqlReader and sqlConnection objects, closes any reader still open
' before it starts, and closes reader and connection in its Finally block, so the methods can run
' one after another.
Imports MySql.Data.MySqlClient
Imports DevExpress.XtraBars

Public Class FEDITPENGGUNA
    ''' <summary>
    ''' Holds the password column read by DATA_RECORD. The update path writes it back unchanged when
    ''' the password box is left blank. It keeps its initial value until DATA_RECORD finds a row.
    ''' </summary>
    Private currentStoredPassword As String = ""

    ''' <summary>
    ''' Looks up the row for the code in TXTKODEPENGGUNA and keeps its password in
    ''' currentStoredPassword, turning a database NULL into an empty string. The password box is
    ''' cleared rather than filled, so the stored value is never shown, and a blank box on save
    ''' means keep it. If no row matches, neither is changed.
    ''' </summary>
    Sub DATA_RECORD()
        Try
            If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then
                sqlReader.Close()
            End If
            bukaDB()
            sqlCommand.Connection = sqlConnection
            sqlCommand.CommandType = CommandType.Text
            sqlCommand.CommandText = "select * from mspengguna where kodepengguna = @kodepengguna"
            ' The command object is reused, so parameters left by an earlier call must be cleared
            ' before this one is added.
            sqlCommand.Parameters.Clear()
            sqlCommand.Parameters.AddWithValue("@kodepengguna", TXTKODEPENGGUNA.Text)
            sqlReader = sqlCommand.ExecuteReader

            If sqlReader.HasRows Then
                Do While sqlReader.Read
                    currentStoredPassword = If(IsDBNull(sqlReader!password), "", CStr(sqlReader!password))
                    TXTPASSWORD.Text = ""
                Loop
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
            TutupDB()
        End Try
    End Sub


    ''' <summary>
    ''' Proposes the next code. The table is read in descending code order, the first row's last
    ''' five characters become a number, one is added, and the result is padded back to U plus five
    ''' digits. For a highest code of U00041, Right gives 00041, Val gives 41, and 42 has two
    ''' characters, so it becomes U00042. An empty table gives U00001.
    ''' </summary>
    Sub KODEOTOMATIS()
        Try
            bukaDB()
            sqlCommand = New MySqlCommand("Select * from mspengguna order by kodepengguna desc", sqlConnection)
            sqlReader = sqlCommand.ExecuteReader()
            sqlReader.Read()

            If Not sqlReader.HasRows Then
                TXTKODEPENGGUNA.Text = "U00001"
            Else
                TXTKODEPENGGUNA.Text = Val(Microsoft.VisualBasic.Right(sqlReader!kodepengguna.ToString, 5)) + 1
                ' Ordering is by text, so this relies on every code having the same
                ' U-plus-five-digits width. A six-digit sum matches none of these branches and is
                ' left without the U prefix.
                If Len(TXTKODEPENGGUNA.Text) = 1 Then
                    TXTKODEPENGGUNA.Text = "U0000" & TXTKODEPENGGUNA.Text & ""
                ElseIf Len(TXTKODEPENGGUNA.Text) = 2 Then
                    TXTKODEPENGGUNA.Text = "U000" & TXTKODEPENGGUNA.Text & ""
                ElseIf Len(TXTKODEPENGGUNA.Text) = 3 Then
                    TXTKODEPENGGUNA.Text = "U00" & TXTKODEPENGGUNA.Text & ""
                ElseIf Len(TXTKODEPENGGUNA.Text) = 4 Then
                    TXTKODEPENGGUNA.Text = "U0" & TXTKODEPENGGUNA.Text & ""
                ElseIf Len(TXTKODEPENGGUNA.Text) = 5 Then
                    TXTKODEPENGGUNA.Text = "U" & TXTKODEPENGGUNA.Text & ""
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then
                sqlReader.Close()
            End If
            TutupDB()
        End Try
    End Sub

    ''' <summary>
    ''' Loads divisions whose dlt is '0' into LookUpEdit1, with kodedivisi as the value and
    ''' namadivisi as the display text. On a query error the message is shown and the sub exits
    ''' before the picker is touched, so the picker keeps any earlier data.
    ''' </summary>
    Public Sub isidivisi()
        Dim dtb As New DataTable

        Try
            If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then
                sqlReader.Close()
            End If

            bukaDB()
            ds = New DataSet
            Tabel = "Select kodedivisi, namadivisi from msdivisi where dlt = '0'"

            Using AdapterVendor As New MySqlDataAdapter(Tabel, sqlConnection)
                AdapterVendor.Fill(dtb)
            End Using
        Catch ex As Exception
            MsgBox(ex.ToString)
            Exit Sub
        Finally
            TutupDB()
        End Try

        With LookUpEdit1
            ' Setting Nothing first drops the previous binding before the new table is attached.
            .Properties.DataSource = Nothing
            .Properties.DataSource = dtb
            .Properties.ValueMember = dtb.Columns(0).ColumnName
            .Properties.DisplayMember = dtb.Columns(1).ColumnName
            ' Typing in the picker searches column 1, the division name.
            .Properties.AutoSearchColumnIndex = 1
            .Properties.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup
            .Properties.BestFit()
        End With
        ' Preselects the first division, so a save has a kodedivisi to read when at least one
        ' division exists.
        LookUpEdit1.ItemIndex = 0
    End Sub

    ''' <summary>
    ''' Only the pickers are prepared here. The code and stored password are not loaded by this
    ''' handler.
    ''' </summary>
    Private Sub FEDITPENGGUNA_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        isidivisi()
        If ComboBox1.Items.Count > 0 Then ComboBox1.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Closes the form only on Yes, without saving anything.
    ''' </summary>
    Private Sub BtnSimpanKeluarFix1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim jawab As String
        jawab = MsgBox("Yakin Ingin Keluar Dari Edit Pengguna?", vbYesNo, "Exit")
        If jawab = vbYes Then Me.Close()
    End Sub

    ''' <summary>
    ''' Appends a history row for a newly created user. The acting user's code and name come from
    ''' Form1's KODE and NAMA captions, and kodetransaksi is the saved user's code. jumlahedit
    ''' starts at 0, which ambiledit later reads as the base count.
    ''' </summary>
    Sub tambahtrhistori()
        Try
            If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then
                sqlReader.Close()
            End If
            bukaDB()
            sqlCommand = New MySqlCommand("insert xyz (kodepengguna, namapengguna, kodetransaksi, status, jumlahedit, tanggal) values(@kodepengguna, @namapengguna, @kodetransaksi, @status, 0, @tanggal)", sqlConnection)
            sqlCommand.Parameters.AddWithValue("@kodepengguna", Form1.KODE.Caption)
            sqlCommand.Parameters.AddWithValue("@namapengguna", Form1.NAMA.Caption)
            sqlCommand.Parameters.AddWithValue("@kodetransaksi", TXTKODEPENGGUNA.Text)
            sqlCommand.Parameters.AddWithValue("@status", "SIMPAN USER-" & TXTNAMAPENGGUNA.Text)
            ' The time is sent as formatted text. ambiledit orders by this column to find the
            ' latest row.
            sqlCommand.Parameters.AddWithValue("@tanggal", Format(Now, "yyyy-MM-dd HH:mm:ss"))
            ' ExecuteReader runs the insert. The reader returns no rows and is closed in Finally.
            sqlReader = sqlCommand.ExecuteReader
            sqlReader.Read()
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then
                sqlReader.Close()
            End If
            TutupDB()
        End Try
    End Sub

    ''' <summary>
    ''' Appends an edit history row whose jumlahedit is one more than the newest row for this code.
    ''' ambiledit must run first, and before bukaDB here, because it opens and closes the connection
    ''' itself. With rows 0 and 1 already logged, editan becomes 2; a code with no history gets 1.
    ''' </summary>
    Sub edittrhistori()
        ambiledit()
        editan += 1
        Try
            If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then
                sqlReader.Close()
            End If
            bukaDB()
            sqlCommand = New MySqlCommand("insert xyz (kodepengguna, namapengguna, kodetransaksi, status, jumlahedit, tanggal) values(@kodepengguna, @namapengguna, @kodetransaksi, @status, @jumlahedit, @tanggal)", sqlConnection)
            sqlCommand.Parameters.AddWithValue("@kodepengguna", Form1.KODE.Caption)
            sqlCommand.Parameters.AddWithValue("@namapengguna", Form1.NAMA.Caption)
            sqlCommand.Parameters.AddWithValue("@kodetransaksi", TXTKODEPENGGUNA.Text)
            sqlCommand.Parameters.AddWithValue("@status", "EDIT USER-" & TXTNAMAPENGGUNA.Text)
            sqlCommand.Parameters.AddWithValue("@jumlahedit", CStr(CDec(editan)))
            sqlCommand.Parameters.AddWithValue("@tanggal", Format(Now, "yyyy-MM-dd HH:mm:ss"))
            sqlReader = sqlCommand.ExecuteReader
            sqlReader.Read()
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then
                sqlReader.Close()
            End If
            TutupDB()
        End Try
    End Sub

    ''' <summary>
    ''' Reads jumlahedit from the newest xyz row for the code in TXTKODEPENGGUNA into editan.
    ''' </summary>
    Sub ambiledit()
        Try
            If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then
                sqlReader.Close()
            End If
            bukaDB()
            sqlCommand.Connection = sqlConnection
            sqlCommand.CommandType = Data.CommandType.Text
            sqlCommand.CommandText = "select jumlahedit from xyz where kodetransaksi = @kodetransaksi order by tanggal desc limit 1"
            sqlCommand.Parameters.Clear()
            sqlCommand.Parameters.AddWithValue("@kodetransaksi", TXTKODEPENGGUNA.Text)
            sqlReader = sqlCommand.ExecuteReader
            ' editan is reset before reading, so a code with no history rows leaves 0.
            editan = 0
            If sqlReader.HasRows Then
                Do While sqlReader.Read
                    editan = sqlReader!jumlahedit
                Loop
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
            TutupDB()
        End Try
    End Sub

    ''' <summary>
    ''' Saves the form. A missing code leads to an insert plus a SIMPAN history row; an existing
    ''' code leads to an update plus an EDIT history row. On success the list form is refreshed and
    ''' this form closes. A validation failure or database error exits early and leaves the form
    ''' open.
    ''' </summary>
    Private Sub BtnSimpanFix1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSimpanFix1.Click
        Try
            bukaDB()
            sqlCommand = New MySqlCommand("Select * from mspengguna where kodepengguna = @kodepengguna", sqlConnection)
            sqlCommand.Parameters.AddWithValue("@kodepengguna", TXTKODEPENGGUNA.Text)
            sqlReader = sqlCommand.ExecuteReader()
            sqlReader.Read()
            ' Read is called before HasRows; HasRows alone decides whether the code is new.
            If Not sqlReader.HasRows Then
                ' A new user must have a password. Exit Sub here still runs the outer Finally,
                ' which closes the lookup reader and the connection.
                If String.IsNullOrWhiteSpace(TXTPASSWORD.Text) Then
                    MsgBox("Password wajib diisi untuk pengguna baru.", MsgBoxStyle.Exclamation)
                    TXTPASSWORD.Focus()
                    Exit Sub
                End If

                Dim passwordError As String = ""
                ' The text is trimmed before validation and hashing, so surrounding spaces never
                ' become part of the password.
                If Not ValidatePasswordForHashing(TXTPASSWORD.Text.Trim(), passwordError) Then
                    MsgBox(passwordError, MsgBoxStyle.Exclamation)
                    TXTPASSWORD.Focus()
                    Exit Sub
                End If

                ' The lookup reader must be closed before another command runs on the same MySQL
                ' connection, which allows only one open reader at a time.
                If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then
                    sqlReader.Close()
                End If

                Try
                    ' Only the value returned by HashPasswordBcrypt is written to the password
                    ' column, not the typed text.
                    Dim hashedPassword As String = HashPasswordBcrypt(TXTPASSWORD.Text.Trim(), 12)
                    sqlCommand = New MySqlCommand("insert into mspengguna (kodepengguna, namapengguna, password, hakakses, kodedivisi) values(@kodepengguna, @namapengguna, @password, @hakakses, @kodedivisi)", sqlConnection)
                    sqlCommand.Parameters.AddWithValue("@kodepengguna", TXTKODEPENGGUNA.Text)
                    sqlCommand.Parameters.AddWithValue("@namapengguna", TXTNAMAPENGGUNA.Text)
                    sqlCommand.Parameters.AddWithValue("@password", hashedPassword)
                    sqlCommand.Parameters.AddWithValue("@hakakses", ComboBox1.Text)
                    sqlCommand.Parameters.AddWithValue("@kodedivisi", LookUpEdit1.GetColumnValue("kodedivisi").ToString)
                    sqlReader = sqlCommand.ExecuteReader
                    sqlReader.Read()
                Catch ex As Exception
                    MsgBox(ex.ToString)
                    Exit Sub
                End Try
                ' Reached only after the insert succeeded, since the catch above exits first.
                tambahtrhistori()
            End If

            ' For an existing code, sqlReader is still the open lookup reader here, so this test
            ' selects the update path.
            If sqlReader IsNot Nothing AndAlso sqlReader.HasRows Then
                If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then
                    sqlReader.Close()
                End If

                Try
                    ' A blank password box keeps currentStoredPassword. DATA_RECORD must have run
                    ' for this code, or the field's initial value is written to the column.
                    Dim updatedPassword As String = currentStoredPassword
                    If Not String.IsNullOrWhiteSpace(TXTPASSWORD.Text) Then
                        Dim passwordError As String = ""
                        If Not ValidatePasswordForHashing(TXTPASSWORD.Text.Trim(), passwordError) Then
                            MsgBox(passwordError, MsgBoxStyle.Exclamation)
                            TXTPASSWORD.Focus()
                            Exit Sub
                        End If

                        updatedPassword = HashPasswordBcrypt(TXTPASSWORD.Text.Trim(), 12)
                    End If

                    ' The update also resets dlt to '0' for this code, whatever it held before.
                    sqlCommand = New MySqlCommand("update mspengguna set namapengguna = @namapengguna, password = @password, hakakses = @hakakses, kodedivisi = @kodedivisi, dlt = '0' where kodepengguna = @kodepengguna", sqlConnection)
                    sqlCommand.Parameters.AddWithValue("@namapengguna", TXTNAMAPENGGUNA.Text)
                    sqlCommand.Parameters.AddWithValue("@password", updatedPassword)
                    sqlCommand.Parameters.AddWithValue("@hakakses", ComboBox1.Text)
                    sqlCommand.Parameters.AddWithValue("@kodedivisi", LookUpEdit1.GetColumnValue("kodedivisi").ToString)
                    sqlCommand.Parameters.AddWithValue("@kodepengguna", TXTKODEPENGGUNA.Text)
                    sqlReader = sqlCommand.ExecuteReader
                    sqlReader.Read()
                Catch ex As Exception
                    MsgBox(ex.ToString)
                    Exit Sub
                End Try
                ' Reached only after the update succeeded; the catch above exits first.
                edittrhistori()
            End If

            If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then
                sqlReader.Close()
            End If

            ' Passes the FLISTPENGGUNA type to AccessControlHelper so an open list form can reload
            ' its data, then closes this form.
            AccessControlHelper.RefreshOpenFormDataRecord(GetType(FLISTPENGGUNA))
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
            TutupDB()
        End Try
    End Sub

End Class
