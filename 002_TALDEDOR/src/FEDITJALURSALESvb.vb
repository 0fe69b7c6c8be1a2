' Loads route choices into a lookup, then saves an msjalur row keyed by TextEdit1 and writes a
' matching row to the xyz history table. All database work goes through the shared sqlConnection,
' sqlCommand and sqlReader, plus the shared editan counter. Each step closes any open reader
' before issuing a new command. On Load the lookup is filled first. The save button checks whether
' the kodejalur exists. It inserts and logs with tambahtrhistori, or, after the user confirms,
' updates and logs with edittrhistori. It then refreshes any open FLISTJALURSALES form and closes
' this one.
Imports MySql.Data.MySqlClient
Public Class FEDITJALURSALESvb
    ''' <summary>
    ''' Only the name box is cleared; TextEdit1 and the lookup keep their values.
    ''' </summary>
    Public Sub bersihkan()
        TextEdit2.Text = ""
    End Sub
    ''' <summary>
    ''' Logs a new save: the user code and name come from Form1's captions, and the status is
    ''' "SIMPAN JALUR SALES-" followed by the name. jumlahedit is fixed at 0. It does not call
    ''' bukaDB, so the connection must already be open from the caller.
    ''' </summary>
    Public Sub tambahtrhistori()
        ' An earlier reader on the shared connection must be closed before another command can run
        ' on it.
        If sqlReader IsNot Nothing Then If Not sqlReader.IsClosed Then sqlReader.Close()
        Try
            sqlCommand = New MySqlCommand("insert xyz (kodepengguna, namapengguna, kodetransaksi, status, jumlahedit, tanggal) values(@kodepengguna, @namapengguna, @kodetransaksi, @status, 0, @tanggal)", sqlConnection)
            sqlCommand.Parameters.AddWithValue("@kodepengguna", Form1.KODE.Caption)
            sqlCommand.Parameters.AddWithValue("@namapengguna", Form1.NAMA.Caption)
            sqlCommand.Parameters.AddWithValue("@kodetransaksi", TextEdit1.Text)
            sqlCommand.Parameters.AddWithValue("@status", "SIMPAN JALUR SALES-" & TextEdit2.Text)
            sqlCommand.Parameters.AddWithValue("@tanggal", Format(Now, "yyyy-MM-dd HH:mm:ss"))
            ' The INSERT is run through ExecuteReader, which returns no rows; the reader is only
            ' closed afterwards.
            sqlReader = sqlCommand.ExecuteReader
            sqlReader.Read()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        If sqlReader IsNot Nothing Then If Not sqlReader.IsClosed Then sqlReader.Close()
    End Sub
    ''' <summary>
    ''' ambiledit must run first so that editan holds the latest jumlahedit for this kodetransaksi
    ''' before the new row is written.
    ''' </summary>
    Public Sub edittrhistori()
        ambiledit()
        ' The logged count is one past the latest history row for this code; for example, a last
        ' jumlahedit of 2 logs 3. If no row exists, editan is 0 and 1 is logged.
        editan += 1
        If sqlReader IsNot Nothing Then If Not sqlReader.IsClosed Then sqlReader.Close()
        Try
            sqlCommand = New MySqlCommand("insert xyz (kodepengguna, namapengguna, kodetransaksi, status, jumlahedit, tanggal) values(@kodepengguna, @namapengguna, @kodetransaksi, @status, @jumlahedit, @tanggal)", sqlConnection)
            sqlCommand.Parameters.AddWithValue("@kodepengguna", Form1.KODE.Caption)
            sqlCommand.Parameters.AddWithValue("@namapengguna", Form1.NAMA.Caption)
            sqlCommand.Parameters.AddWithValue("@kodetransaksi", TextEdit1.Text)
            sqlCommand.Parameters.AddWithValue("@status", "EDIT JALUR SALES-" & TextEdit2.Text)
            ' The count is sent as text, for example "3", and converted by the database.
            sqlCommand.Parameters.AddWithValue("@jumlahedit", CStr(editan))
            sqlCommand.Parameters.AddWithValue("@tanggal", Format(Now, "yyyy-MM-dd HH:mm:ss"))
            sqlReader = sqlCommand.ExecuteReader
            sqlReader.Read()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        If sqlReader IsNot Nothing Then If Not sqlReader.IsClosed Then sqlReader.Close()
    End Sub
    ''' <summary>
    ''' Reuses the shared sqlCommand object instead of creating one. That is why its parameters are
    ''' cleared: otherwise values left from an earlier command would stay attached.
    ''' </summary>
    Public Sub ambiledit()
        If sqlReader IsNot Nothing Then If Not sqlReader.IsClosed Then sqlReader.Close()
        bukaDB()
        sqlCommand.Connection = sqlConnection
        sqlCommand.CommandType = CommandType.Text
        sqlCommand.CommandText = "select jumlahedit from xyz where kodetransaksi = @kodetransaksi order by tanggal desc limit 1"
        sqlCommand.Parameters.Clear()
        sqlCommand.Parameters.AddWithValue("@kodetransaksi", TextEdit1.Text)
        sqlReader = sqlCommand.ExecuteReader()
        ' The reset before reading means a code with no history yields 0 instead of a value left
        ' from an earlier call.
        editan = 0
        If sqlReader.HasRows Then
            While sqlReader.Read()
                ' Because of limit 1 this loop runs at most once, taking the jumlahedit of the
                ' newest row by tanggal.
                editan = sqlReader("jumlahedit")
            End While
        End If
        If sqlReader IsNot Nothing Then If Not sqlReader.IsClosed Then sqlReader.Close()
    End Sub
    ''' <summary>
    ''' If no msjalur row has this kodejalur, one is inserted and a save history is logged. If a row
    ''' exists, the user chooses between updating it, which logs an edit history, and clearing the
    ''' inputs while keeping the form open.
    ''' </summary>
    Private Sub BtnSimpanFix1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSimpanFix1.Click
        bukaDB()
        sqlCommand = New MySqlCommand("Select * from msjalur where kodejalur = @kodejalur", sqlConnection)
        sqlCommand.Parameters.AddWithValue("@kodejalur", TextEdit1.Text)
        sqlReader = sqlCommand.ExecuteReader
        sqlReader.Read()
        ' This branch is taken when the lookup select returned no row for the typed code.
        If sqlReader.HasRows = 0 Then
            If sqlReader IsNot Nothing Then If Not sqlReader.IsClosed Then sqlReader.Close()
            Try
                sqlCommand = New MySqlCommand("insert into msjalur(kodejalur, namajalur, tanggalcreated, koderute) values(@kodejalur, @namajalur, @tanggalcreated, @koderute)", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@kodejalur", TextEdit1.Text)
                sqlCommand.Parameters.AddWithValue("@namajalur", TextEdit2.Text)
                sqlCommand.Parameters.AddWithValue("@tanggalcreated", Format(Now, "yyyy-MM-dd"))
                ' The selected koderute is stored as text; a lookup with nothing selected gives an
                ' empty string.
                sqlCommand.Parameters.AddWithValue("@koderute", Convert.ToString(LookUpEdit1.EditValue))
                sqlReader = sqlCommand.ExecuteReader
                sqlReader.Read()
            Catch ex As Exception
                MsgBox(ex.ToString)
                If sqlReader IsNot Nothing Then If Not sqlReader.IsClosed Then sqlReader.Close()
                ' On a failed insert the method stops, so no history is logged and the form stays
                ' open.
                Exit Sub
            End Try
            tambahtrhistori()
        End If
        If sqlReader.HasRows Then
            ' Confirming rewrites the name and koderute, stamps tanggaledit with today's date and
            ' sets dlt to '0' on the existing row.
            If MsgBox("Sudah Terdapat Data, Update Data?", vbYesNo) = vbYes Then
                If sqlReader IsNot Nothing Then If Not sqlReader.IsClosed Then sqlReader.Close()
                Try
                    sqlCommand = New MySqlCommand("update msjalur set namajalur = @namajalur, tanggaledit = @tanggaledit, dlt = '0', koderute = @koderute where kodejalur = @kodejalur", sqlConnection)
                    sqlCommand.Parameters.AddWithValue("@namajalur", TextEdit2.Text)
                    sqlCommand.Parameters.AddWithValue("@tanggaledit", Format(Now, "yyyy-MM-dd"))
                    sqlCommand.Parameters.AddWithValue("@koderute", Convert.ToString(LookUpEdit1.EditValue))
                    sqlCommand.Parameters.AddWithValue("@kodejalur", TextEdit1.Text)
                    sqlReader = sqlCommand.ExecuteReader
                    sqlReader.Read()
                Catch ex As Exception
                    MsgBox(ex.ToString)
                    If sqlReader IsNot Nothing Then If Not sqlReader.IsClosed Then sqlReader.Close()
                    Exit Sub
                End Try
                edittrhistori()
            Else
                TextEdit1.Text = ""
                TextEdit2.Text = ""
                TextEdit1.Focus()
                If sqlReader IsNot Nothing Then If Not sqlReader.IsClosed Then sqlReader.Close()
                Exit Sub
            End If
        End If
        If sqlReader IsNot Nothing Then If Not sqlReader.IsClosed Then sqlReader.Close()
        ' Refreshes an already open FLISTJALURSALES form so it shows the saved row, then closes
        ' this editor.
        AccessControlHelper.RefreshOpenFormDataRecord(GetType(FLISTJALURSALES))
        Me.Close()
    End Sub

    Private Sub BtnSimpanKeluarFix1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Closes the form only after the user answers Yes to the exit prompt.
        If MsgBox("Yakin Ingin Keluar Dari Jalur Sales?", vbYesNo, "Exit") = vbYes Then
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Fills LookUpEdit1 from msrutesales ordered by koderute. The first column, koderute, is the
    ''' stored value, and the second, rute, is shown and searched. If the query fails, the lookup is
    ''' left unbound.
    ''' </summary>
    Public Sub isilookuprute()
        Dim dt As New DataTable
        Try
            bukaDB()
            ds = New DataSet
            tabel = "select koderute, rute from msrutesales order by koderute"
            Using da As New MySqlDataAdapter(tabel, sqlConnection)
                da.Fill(dt)
            End Using
        Catch ex As Exception
            MsgBox(ex.ToString)
            Exit Sub
        End Try
        With LookUpEdit1
            .Properties.DataSource = Nothing
            .Properties.DataSource = dt
            .Properties.ValueMember = dt.Columns(0).ColumnName
            .Properties.DisplayMember = dt.Columns(1).ColumnName
            .Properties.AutoSearchColumnIndex = 1
            .Properties.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup
            ' Resizes the popup columns to fit the loaded text.
            .Properties.BestFit()
        End With
        If sqlReader IsNot Nothing Then If Not sqlReader.IsClosed Then sqlReader.Close()
        LookUpEdit1.ItemIndex = 0
    End Sub
    ''' <summary>
    ''' The lookup is filled on Load, so route choices are present before the save button can read
    ''' LookUpEdit1.EditValue.
    ''' </summary>
    Private Sub FEDITJALURSALESvb_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        isilookuprute()
    End Sub
End Class
