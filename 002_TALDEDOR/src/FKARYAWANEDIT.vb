''' <summary>
''' Form for adding or editing a worker and that worker's list of cost lines. On load it builds the
''' three list columns and fills the account lookup from msakun. Each cost line is typed as a name,
''' an amount and an account, added to ListView1 with Enter, and pulled back into the inputs by
''' double-click for editing. Saving inserts or updates the mspekerja row, then replaces all of the
''' worker's msupahpekerja rows with the list contents before committing. data_record fills the list
''' for the id already in txtidpekerja, and KODEOTOMATIS proposes the next id; all methods share
''' sqlConnection, sqlCommand and sqlReader, closing the reader before each reuse.
''' </summary>
Public Class FKARYAWANEDIT
    ''' <summary>
    ''' Row buffer reused by data_record: for each result row, entries 0 up to the column count
    ''' minus one are overwritten before the buffer becomes a ListViewItem.
    ''' </summary>
    Private itemcool(100) As String

    ''' <summary>
    ''' Chooses insert or update by whether the id already exists, then does delete-and-reinsert of
    ''' the cost lines. Any failure shows the exception, rolls back and returns without closing the
    ''' form.
    ''' </summary>
    Sub SIMPAN()
        bukaDB()
        ' The worker row and its cost lines are written in one transaction. The first failing
        ' step rolls it all back and leaves the form open.
        Dim tx As MySql.Data.MySqlClient.MySqlTransaction = sqlConnection.BeginTransaction()
        sqlCommand = New MySql.Data.MySqlClient.MySqlCommand("Select * from mspekerja where idpekerja = @idpekerja", sqlConnection)
        sqlCommand.Parameters.AddWithValue("@idpekerja", txtidpekerja.Text)
        sqlReader = sqlCommand.ExecuteReader()
        sqlReader.Read()
        ' HasRows is Boolean, so comparing it with 0 is true only when the id has no row; that
        ' branch creates a new worker.
        If sqlReader.HasRows = 0 Then
            If sqlReader IsNot Nothing AndAlso Not (sqlReader.IsClosed) Then sqlReader.Close()
            Try
                sqlCommand = New MySql.Data.MySqlClient.MySqlCommand("insert into mspekerja(idpekerja, namapekerja, alamatpekerja, telppekerja, tanggalbekerja) values (@idpekerja, @namapekerja, @alamatpekerja, @telppekerja, @tanggalbekerja)", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@idpekerja", txtidpekerja.Text)
                sqlCommand.Parameters.AddWithValue("@namapekerja", txtnamapekerja.Text)
                sqlCommand.Parameters.AddWithValue("@alamatpekerja", txtalamat.Text)
                sqlCommand.Parameters.AddWithValue("@telppekerja", txttelp.Text)
                ' The date goes in as year-month-day text, not as a DateTime value.
                sqlCommand.Parameters.AddWithValue("@tanggalbekerja", Format(dttanggal.Value, "yyyy-MM-dd"))
                sqlReader = sqlCommand.ExecuteReader()
                sqlReader.Read()
            Catch ex As Exception
                MsgBox(ex.ToString())
                tx.Rollback()
                Exit Sub
            End Try
            If sqlReader IsNot Nothing AndAlso Not (sqlReader.IsClosed) Then sqlReader.Close()

            Try
                ' Clears any lines already stored under this id so the list below becomes the
                ' complete set.
                sqlCommand = New MySql.Data.MySqlClient.MySqlCommand("delete from msupahpekerja where idpekerja = @idpekerja", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@idpekerja", txtidpekerja.Text)
                sqlReader = sqlCommand.ExecuteReader()
                sqlReader.Read()
            Catch ex As Exception
                MsgBox(ex.ToString())
                tx.Rollback()
                Exit Sub
            End Try
            If sqlReader IsNot Nothing AndAlso Not (sqlReader.IsClosed) Then sqlReader.Close()

            ' Each line runs in its own Try, so a failed insert is reported and rolls back the
            ' whole save, the deleted lines included.
            For baris = 0 To ListView1.Items.Count - 1
                If sqlReader IsNot Nothing AndAlso Not (sqlReader.IsClosed) Then sqlReader.Close()
                Try
                    sqlCommand = New MySql.Data.MySqlClient.MySqlCommand("insert into msupahpekerja(idpekerja, jenisupah, biaya, kodeakun) values (@idpekerja, @jenisupah, @biaya, @kodeakun)", sqlConnection)
                    sqlCommand.Parameters.AddWithValue("@idpekerja", txtidpekerja.Text)
                    ' Column 0 of the list is the cost name, column 1 the amount and column 2 the
                    ' account code, in the order list_view builds them.
                    sqlCommand.Parameters.AddWithValue("@jenisupah", ListView1.Items(baris).SubItems(0).Text)
                    ' The amount column holds grouped text such as 1,500,000. CDec parses it under
                    ' the current culture, and a row it rejects is reported and ends the save.
                    sqlCommand.Parameters.AddWithValue("@biaya", CDec(ListView1.Items(baris).SubItems(1).Text))
                    sqlCommand.Parameters.AddWithValue("@kodeakun", ListView1.Items(baris).SubItems(2).Text)
                    sqlReader = sqlCommand.ExecuteReader()
                    sqlReader.Read()
                Catch ex As Exception
                    MsgBox(ex.ToString())
                    tx.Rollback()
                    Exit Sub
                End Try
                If sqlReader IsNot Nothing AndAlso Not (sqlReader.IsClosed) Then sqlReader.Close()
            Next

            If sqlReader IsNot Nothing AndAlso Not (sqlReader.IsClosed) Then sqlReader.Close()
        End If

        ' Existing-worker branch: update the header fields, keyed by idpekerja, then rebuild the
        ' cost lines the same way as for a new worker.
        If sqlReader.HasRows Then

            If sqlReader IsNot Nothing AndAlso Not (sqlReader.IsClosed) Then sqlReader.Close()
            Try
                sqlCommand = New MySql.Data.MySqlClient.MySqlCommand("update mspekerja set namapekerja = @namapekerja, alamatpekerja = @alamatpekerja, telppekerja = @telppekerja, tanggalbekerja = @tanggalbekerja where idpekerja = @idpekerja", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@namapekerja", txtnamapekerja.Text)
                sqlCommand.Parameters.AddWithValue("@alamatpekerja", txtalamat.Text)
                sqlCommand.Parameters.AddWithValue("@telppekerja", txttelp.Text)
                sqlCommand.Parameters.AddWithValue("@tanggalbekerja", Format(dttanggal.Value, "yyyy-MM-dd"))
                sqlCommand.Parameters.AddWithValue("@idpekerja", txtidpekerja.Text)
                sqlReader = sqlCommand.ExecuteReader()
                sqlReader.Read()
            Catch ex As Exception
                MsgBox(ex.ToString())
                tx.Rollback()
                Exit Sub
            End Try
            If sqlReader IsNot Nothing AndAlso Not (sqlReader.IsClosed) Then sqlReader.Close()

            Try
                ' Deleting first means a line removed from the list, including one taken out by
                ' double-click and not re-added, disappears from the database as well.
                sqlCommand = New MySql.Data.MySqlClient.MySqlCommand("delete from msupahpekerja where idpekerja = @idpekerja", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@idpekerja", txtidpekerja.Text)
                sqlReader = sqlCommand.ExecuteReader()
                sqlReader.Read()
            Catch ex As Exception
                MsgBox(ex.ToString())
                tx.Rollback()
                Exit Sub
            End Try
            If sqlReader IsNot Nothing AndAlso Not (sqlReader.IsClosed) Then sqlReader.Close()

            For baris = 0 To ListView1.Items.Count - 1
                If sqlReader IsNot Nothing AndAlso Not (sqlReader.IsClosed) Then sqlReader.Close()
                Try
                    sqlCommand = New MySql.Data.MySqlClient.MySqlCommand("insert into msupahpekerja(idpekerja, jenisupah, biaya, kodeakun) values (@idpekerja, @jenisupah, @biaya, @kodeakun)", sqlConnection)
                    sqlCommand.Parameters.AddWithValue("@idpekerja", txtidpekerja.Text)
                    sqlCommand.Parameters.AddWithValue("@jenisupah", ListView1.Items(baris).SubItems(0).Text)
                    sqlCommand.Parameters.AddWithValue("@biaya", CDec(ListView1.Items(baris).SubItems(1).Text))
                    sqlCommand.Parameters.AddWithValue("@kodeakun", ListView1.Items(baris).SubItems(2).Text)
                    sqlReader = sqlCommand.ExecuteReader()
                    sqlReader.Read()
                Catch ex As Exception
                    MsgBox(ex.ToString())
                    tx.Rollback()
                    Exit Sub
                End Try
                If sqlReader IsNot Nothing AndAlso Not (sqlReader.IsClosed) Then sqlReader.Close()
            Next

            If sqlReader IsNot Nothing AndAlso Not (sqlReader.IsClosed) Then sqlReader.Close()
        End If

        If sqlReader IsNot Nothing AndAlso Not (sqlReader.IsClosed) Then sqlReader.Close()
        ' Reached only when every step succeeded, since each Catch returns after its rollback.
        tx.Commit()
        Me.Close()
        ' Runs after the form closes so the open worker list shows the saved data.
        AccessControlHelper.RefreshOpenFormDataRecord(GetType(TALDEDOR.FLISTKARYAWAN))
    End Sub

    ''' <summary>
    ''' Loads the stored cost lines for the id in txtidpekerja, so that id must be set before this
    ''' is called.
    ''' </summary>
    Sub data_record()
        Try
            ' MySQL format(biaya, 2) returns grouped text with two decimals, e.g. 1500000 becomes
            ' 1,500,000.00, matching the text SIMPAN later parses with CDec.
            sqlCommand = New MySql.Data.MySqlClient.MySqlCommand("Select jenisupah, " +
                                                                     "format(biaya, 2) as biaya, " +
                                                                     "kodeakun " +
                                                                   "from msupahpekerja " +
                                                                   "where idpekerja = @idpekerja", sqlConnection)
            sqlCommand.Parameters.AddWithValue("@idpekerja", txtidpekerja.Text)
            sqlReader = sqlCommand.ExecuteReader()
            sqlAdapter = New MySql.Data.MySqlClient.MySqlDataAdapter(sqlCommand)
            ds = New DataSet
            ' The reader opened above is closed before Fill, which runs the same command again
            ' through the adapter to build the DataSet.
            If sqlReader IsNot Nothing AndAlso Not (sqlReader.IsClosed) Then sqlReader.Close()
            sqlAdapter.Fill(ds, "msupahpekerja")
            ' Clearing first keeps repeated loads from duplicating rows.
            ListView1.Items.Clear()
            Dim baris As ListViewItem
            For idxBaris = 0 To ds.Tables(0).Rows.Count - 1
                For idxKolom As Integer = 0 To ds.Tables(0).Columns.Count - 1
                    itemcool(idxKolom) = ds.Tables(0).Rows(idxBaris)(idxKolom).ToString()
                Next
                baris = New ListViewItem(itemcool)
                ListView1.Items.Add(baris)
            Next
        Catch ex As Exception
            MsgBox(ex.ToString())
        End Try
    End Sub

    ''' <summary>
    ''' Closes the form only when the user answers Yes to the exit question.
    ''' </summary>
    Sub TUTUP()
        Dim pesan As String
        pesan = MsgBox("Apakah Anda Ingin Keluar Dari Form Pekerja", MsgBoxStyle.YesNo)
        Select Case pesan
            Case vbYes
                Me.Close()
        End Select
    End Sub
    Private Sub BtnSimpanKeluarFix1_Click(sender As Object, e As EventArgs)
        TUTUP()
    End Sub

    ''' <summary>
    ''' Proposes the next worker id from the highest stored one; with no rows it starts at K00001.
    ''' </summary>
    Sub KODEOTOMATIS()
        bukaDB()
        ' Descending order on idpekerja puts the highest id, compared as text, in the first row
        ' read.
        sqlCommand = New MySql.Data.MySqlClient.MySqlCommand("Select * from mspekerja order by idpekerja desc", sqlConnection)
        sqlReader = sqlCommand.ExecuteReader()
        sqlReader.Read()
        If sqlReader.HasRows = 0 Then
            txtidpekerja.Text = "K00001"
            If sqlReader IsNot Nothing AndAlso Not (sqlReader.IsClosed) Then sqlReader.Close()
        End If

        If Not (sqlReader.HasRows) Then
            txtidpekerja.Text = "K00001"
            If sqlReader IsNot Nothing AndAlso Not (sqlReader.IsClosed) Then sqlReader.Close()
        Else
            ' Takes the last five characters as a number and adds one. Example: K00041 gives 41,
            ' then 42, which has two digits and becomes K00042.
            txtidpekerja.Text = Val(Microsoft.VisualBasic.Right(sqlReader("idpekerja").ToString, 5)) + 1
            If Len(txtidpekerja.Text) = 1 Then
                txtidpekerja.Text = "K0000" & txtidpekerja.Text & ""
            ElseIf Len(txtidpekerja.Text) = 2 Then
                txtidpekerja.Text = "K000" & txtidpekerja.Text & ""
            ElseIf Len(txtidpekerja.Text) = 3 Then
                txtidpekerja.Text = "K00" & txtidpekerja.Text & ""
            ElseIf Len(txtidpekerja.Text) = 4 Then
                txtidpekerja.Text = "K0" & txtidpekerja.Text & ""
            ElseIf Len(txtidpekerja.Text) = 5 Then
                txtidpekerja.Text = "K" & txtidpekerja.Text & ""
            End If
            If sqlReader IsNot Nothing AndAlso Not (sqlReader.IsClosed) Then sqlReader.Close()
        End If
    End Sub

    Private Sub BtnSimpanFix1_Click(sender As Object, e As EventArgs) Handles BtnSimpanFix1.Click
        SIMPAN()
    End Sub

    ''' <summary>
    ''' Column order fixes the SubItems indices used by SIMPAN, isitabel and the double-click
    ''' handler.
    ''' </summary>
    Sub list_view()
        ListView1.View = View.Details
        ListView1.GridLines = True
        ListView1.Columns.Add("Jenis Biaya", 152, HorizontalAlignment.Left)
        ListView1.Columns.Add("Biaya", 98, HorizontalAlignment.Right)
        ListView1.Columns.Add("Kode Akun", 90, HorizontalAlignment.Left)
    End Sub

    ''' <summary>
    ''' Fills the account lookup; on a query failure it reports and returns without rebinding.
    ''' </summary>
    Sub isi_lookupedit()
        If sqlReader IsNot Nothing AndAlso Not (sqlReader.IsClosed) Then sqlReader.Close()
        Dim dt As New DataTable
        Try
            bukaDB()
            ds = New DataSet
            tabel = "Select kodeakun,namaakun From msakun order by kodeakun ASC"
            Using sqlAdapter As New MySql.Data.MySqlClient.MySqlDataAdapter(tabel, sqlConnection)
                sqlAdapter.Fill(dt)
            End Using
        Catch ex As Exception
            MsgBox(ex.ToString())
            Exit Sub
        End Try
        With Me.lookupakun
            .Properties.DataSource = Nothing
            .Properties.DataSource = dt
            ' The value is the account code (column 0) and the shown text is the account name
            ' (column 1), so typing searches by name.
            .Properties.ValueMember = dt.Columns(0).ColumnName
            .Properties.DisplayMember = dt.Columns(1).ColumnName
            .Properties.AutoSearchColumnIndex = 1
            .Properties.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup
            .Properties.BestFit()
        End With
        If sqlReader IsNot Nothing AndAlso Not (sqlReader.IsClosed) Then sqlReader.Close()
        ' Preselects the first account by code order.
        lookupakun.ItemIndex = 0
    End Sub

    Private Sub FPEKERJA_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        list_view()
        isi_lookupedit()
    End Sub

    Private Sub LookUpEdit1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles lookupakun.KeyPress
        ' Enter (character 13) adds the typed line only when the name, amount and account are all
        ' filled, then clears the inputs for the next line.
        If e.KeyChar = Chr(13) Then
            If txtbiaya.Text = "" Or
                txtnominalbiaya.Text = "" Or
                lookupakun.Text = "" Then


                MsgBox("Tidak Bisa Masuk Ke list!", vbInformation)
                Exit Sub
            Else
                Call isitabel()
                txtbiaya.Text = ""
                txtnominalbiaya.Text = ""
                lookupakun.Text = ""
            End If
        End If
    End Sub

    ''' <summary>
    ''' The account code comes from the selected lookup row, not from its displayed name; the amount
    ''' is stored as the grouped text shown in the box.
    ''' </summary>
    Sub isitabel()
        Dim baris As New ListViewItem
        baris.Text = txtbiaya.Text
        baris.SubItems.Add(txtnominalbiaya.Text)
        baris.SubItems.Add(lookupakun.GetColumnValue("kodeakun").ToString())
        ListView1.Items.Add(baris)
    End Sub

    ''' <summary>
    ''' Regroups the amount as it is typed, e.g. 15000 becomes 15,000. Setting Text raises this
    ''' handler again, and that second pass produces the same text.
    ''' </summary>
    Private Sub TextBox5_TextChanged(sender As Object, e As EventArgs) Handles txtnominalbiaya.TextChanged
        ' Text that CDbl cannot parse raises an error that is skipped, so the remaining lines are
        ' passed over and the text stays as typed.
        On Error Resume Next
        If txtnominalbiaya.Text = "" Or txtnominalbiaya.Text = "0" Then
            Exit Sub
        End If
        If Len(txtnominalbiaya.Text) > 0 Then
            txtnominalbiaya.Text = FormatNumber(CDbl(txtnominalbiaya.Text), 0)
            Dim posisi As Integer
            posisi = txtnominalbiaya.SelectionStart.ToString
            ' When the caret sits at the start, as it can after Text is replaced, it is moved to
            ' the end so typing continues after the last digit.
            If posisi = 0 Then
                txtnominalbiaya.SelectionStart = Len(txtnominalbiaya.Text)
                txtnominalbiaya.SelectionLength = 0
            Else
                txtnominalbiaya.SelectionStart = posisi
                txtnominalbiaya.SelectionLength = 0
            End If
        End If
    End Sub

    Private Sub LookUpEdit1_EditValueChanged(sender As Object, e As EventArgs) Handles lookupakun.EditValueChanged

    End Sub

    ''' <summary>
    ''' Moves the selected line back into the inputs for editing and removes it from the list;
    ''' pressing Enter in the lookup adds the edited line again. With no row selected, Item(0)
    ''' throws.
    ''' </summary>
    Private Sub ListView1_DoubleClick(sender As Object, e As EventArgs) Handles ListView1.DoubleClick
        txtbiaya.Text = ListView1.SelectedItems.Item(0).SubItems(0).Text()
        txtnominalbiaya.Text = ListView1.SelectedItems.Item(0).SubItems(1).Text()
        ' The third column holds the account code, the lookup's value (its text is the name).
        lookupakun.EditValue = ListView1.SelectedItems.Item(0).SubItems(2).Text()
        ListView1.SelectedItems(0).Remove()
    End Sub


    Private Sub ListView1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListView1.SelectedIndexChanged

    End Sub

    Private Sub txtidpekerja_TextChanged(sender As Object, e As EventArgs) Handles txtidpekerja.TextChanged

    End Sub
End Class
