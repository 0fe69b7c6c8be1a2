' Adds or edits a depositor row in mspenitip and writes each save to the history table xyz.
' kodeotomatis builds the next code, T plus five digits, and stores it in kodeBaru. The save
' button compares the shown code with kodeBaru to choose between insert and update. After an
' insert it calls tambahtrhistori; after an update it calls edittrhistori, which reads the last
' edit count through ambiledit. Every method shares sqlConnection, sqlCommand, sqlReader and
' editan, so each one closes any open reader before it runs a new command.
Imports MySql.Data.MySqlClient
Public Class FEDITPENITIP
    ' The code kodeotomatis last gave; while TextEdit1 shows it, the depositor being saved is new.
    Dim kodeBaru As String

    ''' <summary>
    ''' Prepares the form for a new depositor. It puts the next code in TextEdit1, which also marks
    ''' the entry as new through kodeBaru, and empties the name box.
    ''' </summary>
    Sub bersihkan()
        kodeotomatis()
        TextEdit2.Text = ""
    End Sub

    ''' <summary>
    ''' Builds the next code from the highest existing one. Rows are sorted by kodepenitip
    ''' descending, so the first row read holds the greatest code, and for codes all shaped T plus
    ''' five digits, text order matches numeric order. For example, T00042 gives Right 5 = "00042",
    ''' Val 42, plus 1 = 43, which is padded to T00043. An empty table gives T00001.
    ''' </summary>
    Sub kodeotomatis()
        bukaDB()
        sqlCommand = New MySqlCommand("Select * from mspenitip order by kodepenitip desc", sqlConnection)
        sqlReader = sqlCommand.ExecuteReader
        sqlReader.Read()
        If Not sqlReader.HasRows Then
            TextEdit1.Text = "T" + "00001"
            If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
        End If

        If sqlReader.HasRows = False Then
            TextEdit1.Text = "T" + "00001"
            If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
        Else
            ' Val drops the leading zeros, so the length of the sum picks how many zeros the
            ' branches below put back to reach five digits.
            TextEdit1.Text = Val(Microsoft.VisualBasic.Right(sqlReader.Item("kodepenitip").ToString, 5)) + 1
            If Len(TextEdit1.Text) = 1 Then
                TextEdit1.Text = "T" + "0000" + TextEdit1.Text + ""
            ElseIf Len(TextEdit1.Text) = 2 Then
                TextEdit1.Text = "T" + "000" + TextEdit1.Text + ""
            ElseIf Len(TextEdit1.Text) = 3 Then
                TextEdit1.Text = "T" + "00" + TextEdit1.Text + ""
            ElseIf Len(TextEdit1.Text) = 4 Then
                TextEdit1.Text = "T" + "0" + TextEdit1.Text + ""
            ElseIf Len(TextEdit1.Text) = 5 Then
                TextEdit1.Text = "T" + TextEdit1.Text + ""
            End If
            If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
        End If
        kodeBaru = TextEdit1.Text
    End Sub

    Private Sub FEDITPENITIP_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Writes the history row for a first save. jumlahedit starts at 0, so the first later edit
    ''' records 1. The user's code and name come from Form1's captions. An error is only shown in a
    ''' message box, so the caller carries on.
    ''' </summary>
    Sub tambahtrhistori()
        ' A MySQL connection allows only one open reader at a time, so the shared reader must be
        ' closed before any new command runs.
        If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
        Try
            ' The current time is formatted into the SQL text as yyyy-MM-dd HH:mm:ss, the form
            ' MySQL reads as a DATETIME.
            sqlCommand = New MySqlCommand("insert xyz (kodepengguna, namapengguna, kodetransaksi, status, jumlahedit, tanggal) values(@kodepengguna, @namapengguna, @kodetransaksi, @status,0,'" + Format(Now, "yyyy-MM-dd HH:mm:ss") + "')", sqlConnection)
            sqlCommand.Parameters.AddWithValue("@kodepengguna", Form1.KODE.Caption)
            sqlCommand.Parameters.AddWithValue("@namapengguna", Form1.NAMA.Caption)
            sqlCommand.Parameters.AddWithValue("@kodetransaksi", TextEdit1.Text)
            sqlCommand.Parameters.AddWithValue("@status", "SIMPAN PENITIP" + "-" + TextEdit2.Text)
            sqlReader = sqlCommand.ExecuteReader
            sqlReader.Read()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
    End Sub

    ''' <summary>
    ''' Loads the edit count from the newest history row for the shown code into the shared editan.
    ''' </summary>
    Sub ambiledit()
        If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
        bukaDB()
        sqlCommand.Connection = sqlConnection
        sqlCommand.CommandType = CommandType.Text
        sqlCommand.CommandText = "select jumlahedit from xyz where kodetransaksi = @kodetransaksi order by tanggal desc limit 1"
        ' The shared command still holds the parameters of the statement that last used it, so
        ' they are cleared before @kodetransaksi is added.
        sqlCommand.Parameters.Clear()
        sqlCommand.Parameters.AddWithValue("@kodetransaksi", TextEdit1.Text)
        sqlReader = sqlCommand.ExecuteReader

        ' With no history row for this code, editan is 0.
        editan = 0
        If sqlReader.HasRows Then
            ' Because of limit 1, this loop reads at most one row.
            While sqlReader.Read
                editan = sqlReader("jumlahedit")
            End While
        End If
        If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
    End Sub

    ''' <summary>
    ''' Adds one to the last recorded count and logs it with an EDIT PENITIP status. For example, if
    ''' the newest row for T00043 has jumlahedit 2, the new row stores 3; right after a first save
    ''' (0), the first edit stores 1.
    ''' </summary>
    Sub edittrhistori()
        ambiledit()
        editan = editan + 1
        If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
        Try
            sqlCommand = New MySqlCommand("insert xyz (kodepengguna, namapengguna, kodetransaksi, status, jumlahedit, tanggal) values(@kodepengguna, @namapengguna, @kodetransaksi, @status, @jumlahedit,'" + Format(Now, "yyyy-MM-dd HH:mm:ss") + "')", sqlConnection)
            sqlCommand.Parameters.AddWithValue("@kodepengguna", Form1.KODE.Caption)
            sqlCommand.Parameters.AddWithValue("@namapengguna", Form1.NAMA.Caption)
            sqlCommand.Parameters.AddWithValue("@kodetransaksi", TextEdit1.Text)
            sqlCommand.Parameters.AddWithValue("@status", "EDIT PENITIP" + "-" + TextEdit2.Text)
            sqlCommand.Parameters.AddWithValue("@jumlahedit", CStr(editan))
            sqlReader = sqlCommand.ExecuteReader
            sqlReader.Read()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
    End Sub


    ''' <summary>
    ''' A new depositor takes the next code again and is always inserted, so one another user saved
    ''' meanwhile under the shown code is kept; an existing code is updated. Each path then writes
    ''' its own history row.
    ''' </summary>
    Private Sub BtnSimpanFix1_Click(sender As Object, e As EventArgs) Handles BtnSimpanFix1.Click
        ' A code equal to kodeBaru means the form still shows the code kodeotomatis produced. Any
        ' other code, such as one loaded for editing, goes to the lookup below.
        Dim baru As Boolean = TextEdit1.Text = kodeBaru
        If baru Then kodeotomatis()
        bukaDB()
        ' For a code that is not new, this lookup decides the path: no row leads to an insert, and
        ' a found row leads to an update.
        sqlCommand = New MySqlCommand("Select * from mspenitip where kodepenitip = @kodepenitip", sqlConnection)
        sqlCommand.Parameters.AddWithValue("@kodepenitip", TextEdit1.Text)
        sqlReader = sqlCommand.ExecuteReader
        sqlReader.Read()
        If sqlReader.HasRows = False OrElse baru Then
            If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
            Try
                ' On insert, tanggalcreated and tanggaledit both get the current time.
                sqlCommand = New MySqlCommand("insert into mspenitip(kodepenitip, namapenitip, alamat, tanggalcreated, tanggaledit) values(@kodepenitip, @namapenitip, @alamat,'" & Format(Now, "yyyy-MM-dd HH:mm:ss") & "', '" & Format(Now, "yyyy-MM-dd HH:mm:ss") & "')", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@kodepenitip", TextEdit1.Text)
                sqlCommand.Parameters.AddWithValue("@namapenitip", TextEdit2.Text)
                sqlCommand.Parameters.AddWithValue("@alamat", TextBox1.Text)
                sqlReader = sqlCommand.ExecuteReader
                sqlReader.Read()
            Catch ex As Exception
                ' A failed statement is shown in a message, and the form stays open without a
                ' history row.
                MsgBox(ex.ToString)
                If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
                Exit Sub
            End Try
            tambahtrhistori()
        End If
        If sqlReader.HasRows Then
            If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
            Try
                ' The update also sets dlt to 0 and refreshes tanggaledit, while tanggalcreated
                ' keeps its first value.
                sqlCommand = New MySqlCommand("update mspenitip set namapenitip = @namapenitip, alamat = @alamat,tanggaledit = '" & Format(Now, "yyyy-MM-dd HH:mm:ss") & "', dlt = '" & "0" & "' where kodepenitip = @kodepenitip", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@namapenitip", TextEdit2.Text)
                sqlCommand.Parameters.AddWithValue("@alamat", TextBox1.Text)
                sqlCommand.Parameters.AddWithValue("@kodepenitip", TextEdit1.Text)
                sqlReader = sqlCommand.ExecuteReader
                sqlReader.Read()
            Catch ex As Exception
                MsgBox(ex.ToString)
                If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
                Exit Sub
            End Try
            edittrhistori()
        End If
        If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
        ' Only a save that reaches this point refreshes an open FLISTPENITIP and closes the form;
        ' the failure paths above leave through Exit Sub.
        AccessControlHelper.RefreshOpenFormDataRecord(GetType(FLISTPENITIP))
        Close()
    End Sub

    ''' <summary>
    ''' Asks for confirmation. Close runs only on Yes, and any other answer leaves the form open.
    ''' </summary>
    Private Sub BtnSimpanKeluarFix1_Click(sender As Object, e As EventArgs)
        Dim tanya As String
        tanya = MsgBox("Yakin Ingin Keluar Dari Penitip?", vbYesNo, "Exit")
        Select Case tanya
            Case vbYes
                Me.Close()
        End Select

    End Sub

End Class
