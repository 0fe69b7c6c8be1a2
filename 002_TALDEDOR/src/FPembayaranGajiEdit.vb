' Edits one salary payment: a header holding worker, date, note, total, division and payment
' account, plus detail rows of wage type, cost and account kept in ListView1. The lookups are
' filled from master tables, and detail rows are either typed in or loaded from the chosen
' worker's wage template, with txttotal recomputed from the rows. Saving checks the period first,
' generates an id when nambahdata is set, then inserts or updates the header and replaces every
' detail row. The methods share the module-level sqlConnection, sqlCommand, sqlReader, ds and
' tabel, so most steps close any still-open sqlReader before running a new command.
Imports DevExpress.XtraEditors.Controls
Imports MySql.Data.MySqlClient
Public Class FPembayaranGajiEdit
    ''' <summary>
    ''' Row buffer reused for every row in data_record and tampilbeban; each row overwrites only as
    ''' many leading slots as the query has columns (three here) before it is turned into a
    ''' ListViewItem.
    ''' </summary>
    Dim itemcool(100) As String

    ''' <summary>
    ''' Reloads the detail rows stored for the id in TextBox1 into ListView1. It does not call
    ''' bukaDB, so the shared connection must already be open.
    ''' </summary>
    Sub data_record()
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If

        ' list_view appends its three headers on every call, so each call to this method adds
        ' another set of columns.
        Call list_view()
        Try
            sqlCommand = New MySqlCommand("Select jenisupah, biaya, kodeakun from trgajidetail where id = @id", sqlConnection)
            sqlCommand.Parameters.AddWithValue("@id", TextBox1.Text)
            sqlReader = sqlCommand.ExecuteReader
            sqlAdapter = New MySqlDataAdapter(sqlCommand)
            ds = New DataSet
            ' The reader opened above is closed before Fill because a MySQL connection allows only
            ' one open reader at a time.
            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then sqlReader.Close()
            End If
            sqlAdapter.Fill(ds, "trgajidetail")
            ListView1.Items.Clear()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                For n As Integer = 0 To ds.Tables(0).Columns.Count - 1
                    ' Column order from the query (jenisupah, biaya, kodeakun) becomes subitems 0,
                    ' 1 and 2, which isitabel, the double-click handler and simpan all rely on.
                    itemcool(n) = ds.Tables(0).Rows(i).Item(n).ToString
                Next 'column
                Dim lvt As New ListViewItem(itemcool)
                ListView1.Items.Add(lvt)
            Next 'row
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Binds every account to LookUpEdit1, the account picker for a new detail row. If loading
    ''' fails, a message is shown and the lookup is left as it was.
    ''' </summary>
    Sub isiakun()
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
        Dim data As New DataTable()
        Try
            bukaDB()
            ds = New DataSet
            tabel = "Select kodeakun,namaakun From msakun order by kodeakun ASC"
            Using lookupda As New MySqlDataAdapter(tabel, sqlConnection)
                lookupda.Fill(data)
            End Using
        Catch ex As Exception
            MsgBox(ex.ToString)
            Exit Sub
        Finally
            Try
                TutupDB()
            Catch
            End Try
        End Try
        With LookUpEdit1
            ' Clearing the source first forces the lookup to rebind even when a table with the
            ' same shape is assigned again.
            .Properties.DataSource = Nothing
            .Properties.DataSource = data
            ' Value is the code column and display is the name column, so
            ' GetColumnValue("kodeakun") later returns the code while the user sees the name.
            .Properties.ValueMember = data.Columns(0).ColumnName
            .Properties.DisplayMember = data.Columns(1).ColumnName
            .Properties.AutoSearchColumnIndex = 1
            .Properties.BestFitMode = BestFitMode.BestFitResizePopup
            .Properties.BestFit()
        End With

        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
        ' Selects the first account so that a detail row can be added without picking one.
        LookUpEdit1.ItemIndex = 0
    End Sub
    ''' <summary>
    ''' Same binding as isiakun, but only accounts whose code starts with '1' are offered as the
    ''' paying account.
    ''' </summary>
    Sub akunbayar()
        Dim data As New DataTable()
        Try
            bukaDB()
            ds = New DataSet
            tabel = "Select kodeakun,namaakun From msakun where left(kodeakun,1) = '1' order by kodeakun ASC"
            Using lookupda As New MySqlDataAdapter(tabel, sqlConnection)
                lookupda.Fill(data)
            End Using
        Catch ex As Exception
            MsgBox(ex.ToString)
            Exit Sub
        Finally
            Try
                TutupDB()
            Catch
            End Try
        End Try
        With lookpakunbayar
            .Properties.DataSource = Nothing
            .Properties.DataSource = data
            .Properties.ValueMember = data.Columns(0).ColumnName
            .Properties.DisplayMember = data.Columns(1).ColumnName
            .Properties.AutoSearchColumnIndex = 1
            .Properties.BestFitMode = BestFitMode.BestFitResizePopup
            .Properties.BestFit()
        End With

        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
        lookpakunbayar.ItemIndex = 0
    End Sub
    ''' <summary>
    ''' Fills the worker lookup. tampilbeban, simpan and the header fields read idpekerja from it.
    ''' </summary>
    Sub isipekerja()
        Dim data As New DataTable()
        Try
            bukaDB()
            ds = New DataSet
            tabel = "Select idpekerja, namapekerja From mspekerja order by idpekerja ASC"
            Using lookupda As New MySqlDataAdapter(tabel, sqlConnection)
                lookupda.Fill(data)
            End Using
        Catch ex As Exception
            MsgBox(ex.ToString)
            Exit Sub
        Finally
            Try
                TutupDB()
            Catch
            End Try
        End Try
        With lookuppekerja
            .Properties.DataSource = Nothing
            .Properties.DataSource = data
            .Properties.ValueMember = data.Columns(0).ColumnName
            .Properties.DisplayMember = data.Columns(1).ColumnName
            .Properties.AutoSearchColumnIndex = 1
            .Properties.BestFitMode = BestFitMode.BestFitResizePopup
            .Properties.BestFit()
        End With

        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
        lookuppekerja.ItemIndex = 0
    End Sub
    ''' <summary>
    ''' Fills the division lookup. No ORDER BY is used, so row order is whatever the server returns.
    ''' </summary>
    Sub isidivisi()
        Dim data As New DataTable()
        Try
            bukaDB()
            ds = New DataSet
            tabel = "Select kodedivisi, namadivisi from msdivisi"
            Using lookupda As New MySqlDataAdapter(tabel, sqlConnection)
                lookupda.Fill(data)
            End Using
        Catch ex As Exception
            MsgBox(ex.ToString)
            Exit Sub
        Finally
            Try
                TutupDB()
            Catch
            End Try
        End Try
        With lookupdivisi
            .Properties.DataSource = Nothing
            .Properties.DataSource = data
            .Properties.ValueMember = data.Columns(0).ColumnName
            .Properties.DisplayMember = data.Columns(1).ColumnName
            .Properties.AutoSearchColumnIndex = 1
            .Properties.BestFitMode = BestFitMode.BestFitResizePopup
            .Properties.BestFit()
        End With

        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
        lookupdivisi.ItemIndex = 0
    End Sub
    ''' <summary>
    ''' Builds the next id as "GJ" + two-digit year + two-digit month + last two characters of
    ''' Form1.DIVISI.Caption + a six-digit counter. The first 8 characters form the prefix matched
    ''' by the query.
    ''' </summary>
    Sub kodeotomatis()
        Dim bln1 As String
        Dim thn1 As String
        bln1 = Format(Now, "MM")
        thn1 = Format(Now, "yy")
        Try
            bukaDB()
            sqlCommand.Connection = sqlConnection
            sqlCommand.CommandType = CommandType.Text
            sqlCommand.Parameters.Clear()
            sqlCommand.CommandText = "Select * from trgajiheader where left(id, 8)= @prefix order by right(id, 6) asc"
            sqlCommand.Parameters.AddWithValue("@prefix", "GJ" & thn1 & bln1 & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2))
            sqlReader = sqlCommand.ExecuteReader
            If sqlReader.HasRows Then
                ' Rows come back ordered by their last six characters, so after the loop TextBox1
                ' holds the highest id for this prefix.
                While sqlReader.Read
                    TextBox1.Text = sqlReader("id")
                End While
                ' Example: a last id ending in 000041 gives Val 41, plus one is 42. That is two
                ' characters long, so the branch below pads it with four zeros and the id ends in
                ' 000042. A counter of seven digits matches no branch, and only the bare number is
                ' kept.
                TextBox1.Text = Val(Microsoft.VisualBasic.Right(TextBox1.Text, 6)) + 1
                If Len(TextBox1.Text) = 1 Then
                    TextBox1.Text = "GJ" & thn1 & bln1 & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) & "00000" & TextBox1.Text & ""
                ElseIf Len(TextBox1.Text) = 2 Then
                    TextBox1.Text = "GJ" & thn1 & bln1 & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) & "0000" & TextBox1.Text & ""
                ElseIf Len(TextBox1.Text) = 3 Then
                    TextBox1.Text = "GJ" & thn1 & bln1 & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) & "000" & TextBox1.Text & ""
                ElseIf Len(TextBox1.Text) = 4 Then
                    TextBox1.Text = "GJ" & thn1 & bln1 & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) & "00" & TextBox1.Text & ""
                ElseIf Len(TextBox1.Text) = 5 Then
                    TextBox1.Text = "GJ" & thn1 & bln1 & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) & "0" & TextBox1.Text & ""
                ElseIf Len(TextBox1.Text) = 6 Then
                    TextBox1.Text = "GJ" & thn1 & bln1 & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) & TextBox1.Text & ""
                End If
            Else
                ' No id yet for this prefix, so numbering starts at 000001.
                TextBox1.Text = "GJ" & thn1 & bln1 & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) & "000001"
            End If
            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then sqlReader.Close()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            Try
                TutupDB()
            Catch
            End Try
        End Try
    End Sub
    ''' <summary>
    ''' Closes the form only after the user confirms; the prompt includes the form caption.
    ''' </summary>
    Sub tutup()
        If MsgBox("Apakah Anda Ingin Keluar Dari " & Text & " ?", vbYesNo) = vbYes Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Column order fixes the subitem indexes: 0 wage type, 1 cost, 2 account code.
    ''' </summary>
    Sub list_view()
        ListView1.View = View.Details
        ListView1.GridLines = True
        ListView1.Columns.Add("Jenis Upah", 280, HorizontalAlignment.Left)
        ListView1.Columns.Add("Biaya", 120, HorizontalAlignment.Right)
        ListView1.Columns.Add("Kode Akun", 150, HorizontalAlignment.Left)
    End Sub
    ''' <summary>
    ''' Copies the stored header for the id in TextBox1 into the edit controls. It neither opens the
    ''' connection nor reports errors: under On Error Resume Next a failing statement is skipped and
    ''' the rest still run.
    ''' </summary>
    Sub data()
        On Error Resume Next
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
        sqlCommand.Connection = sqlConnection
        sqlCommand.CommandType = CommandType.Text
        sqlCommand.Parameters.Clear()
        sqlCommand.CommandText = "Select * from trgajiheader where id = @id"
        sqlCommand.Parameters.AddWithValue("@id", TextBox1.Text)
        sqlReader = sqlCommand.ExecuteReader
        If sqlReader.HasRows Then
            While sqlReader.Read
                lookuppekerja.EditValue = sqlReader("idpekerja")
                DateTimePicker1.Value = CDate(sqlReader("tanggal"))
                txtket.Text = sqlReader("keterangan")
                txttotal.Text = sqlReader("nominal")
                lookupdivisi.EditValue = sqlReader("kodedivisi")
                lookpakunbayar.EditValue = sqlReader("kodeakun")
            End While
        End If

    End Sub
    ''' <summary>
    ''' Replaces the detail rows with the wage template of the selected worker from msupahpekerja.
    ''' It is called from SimpleButton1 just before total().
    ''' </summary>
    Sub tampilbeban()
        Try
            bukaDB()
            sqlCommand = New MySqlCommand("Select jenisupah, biaya, kodeakun from msupahpekerja where idpekerja = @idpekerja", sqlConnection)
            ' GetColumnValue reads the idpekerja column of the row currently selected in the
            ' worker lookup.
            sqlCommand.Parameters.AddWithValue("@idpekerja", lookuppekerja.GetColumnValue("idpekerja").ToString)
            sqlReader = sqlCommand.ExecuteReader
            sqlAdapter = New MySqlDataAdapter(sqlCommand)
            ds = New DataSet
            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then sqlReader.Close()
            End If
            sqlAdapter.Fill(ds, "msupahkerja")
            ListView1.Items.Clear()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                For n As Integer = 0 To ds.Tables(0).Columns.Count - 1
                    itemcool(n) = ds.Tables(0).Rows(i).Item(n).ToString
                Next 'column
                Dim lvt As New ListViewItem(itemcool)
                ListView1.Items.Add(lvt)
            Next 'row
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            Try
                TutupDB()
            Catch
            End Try
        End Try
    End Sub
    ''' <summary>
    ''' Writes the form to the database under the id in TextBox1. A missing header is inserted and
    ''' an existing one updated. In both cases every detail row for the id is deleted and the
    ''' ListView rows are inserted again, so the stored details always match the list.
    ''' </summary>
    Sub simpan()
        Try
            bukaDB()
            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then sqlReader.Close()
            End If
            sqlCommand = New MySqlCommand("select * from trgajiheader where id = @id", sqlConnection)
            sqlCommand.Parameters.AddWithValue("@id", TextBox1.Text)
            sqlReader = sqlCommand.ExecuteReader
            ' Only used to learn whether a header with this id already exists. The reader is
            ' closed before any write.
            sqlReader.Read()
            If Not sqlReader.HasRows Then
                If Not sqlReader Is Nothing Then
                    If Not sqlReader.IsClosed Then sqlReader.Close()
                End If
                Try
                    ' Each statement has its own Try. A failure is shown in a message box. A failed
                    ' header insert ends the save; after other failures the following statements
                    ' and rows are still written.
                    sqlCommand = New MySqlCommand("insert into trgajiheader(id, tanggal, keterangan, kodedivisi, nominal, kodeakun, idpekerja) values (@id, @tanggal, @keterangan, @kodedivisi, @nominal, @kodeakun, @idpekerja)", sqlConnection)
                    sqlCommand.Parameters.AddWithValue("@id", TextBox1.Text)
                    sqlCommand.Parameters.AddWithValue("@tanggal", Format(DateTimePicker1.Value, "yyyy-MM-dd HH:mm:ss"))
                    sqlCommand.Parameters.AddWithValue("@keterangan", txtket.Text)
                    sqlCommand.Parameters.AddWithValue("@kodedivisi", lookupdivisi.GetColumnValue("kodedivisi").ToString)
                    ' txttotal is kept as a plain number without digit grouping by its TextChanged
                    ' handler, so CDec can convert it.
                    sqlCommand.Parameters.AddWithValue("@nominal", CDec(txttotal.Text))
                    sqlCommand.Parameters.AddWithValue("@kodeakun", lookpakunbayar.GetColumnValue("kodeakun").ToString)
                    sqlCommand.Parameters.AddWithValue("@idpekerja", lookuppekerja.GetColumnValue("idpekerja").ToString)
                    sqlReader = sqlCommand.ExecuteReader
                    sqlReader.Read()
                Catch ex As Exception
                    MsgBox(ex.ToString)
                    Exit Sub
                End Try
                If Not sqlReader Is Nothing Then
                    If Not sqlReader.IsClosed Then sqlReader.Close()
                End If

                'delete detail
                Try
                    sqlCommand = New MySqlCommand("delete from trgajidetail where id = @id", sqlConnection)
                    sqlCommand.Parameters.AddWithValue("@id", TextBox1.Text)
                    sqlReader = sqlCommand.ExecuteReader
                    sqlReader.Read()
                Catch ex As Exception
                    MsgBox(ex.ToString)
                End Try
                If Not sqlReader Is Nothing Then
                    If Not sqlReader.IsClosed Then sqlReader.Close()
                End If
                ' Each ListView row becomes one trgajidetail row. The worker id comes from the
                ' header lookup, not from the row.
                For baris As Integer = 0 To ListView1.Items.Count - 1
                    If Not sqlReader Is Nothing Then
                        If Not sqlReader.IsClosed Then sqlReader.Close()
                    End If
                    Try
                        sqlCommand = New MySqlCommand("insert into trgajidetail(id, idpekerja, jenisupah, biaya, kodeakun) values (@id, @idpekerja, @jenisupah, @biaya, @kodeakun)", sqlConnection)
                        sqlCommand.Parameters.AddWithValue("@id", TextBox1.Text)
                        sqlCommand.Parameters.AddWithValue("@idpekerja", lookuppekerja.GetColumnValue("idpekerja").ToString)
                        sqlCommand.Parameters.AddWithValue("@jenisupah", ListView1.Items.Item(baris).SubItems(0).Text)
                        sqlCommand.Parameters.AddWithValue("@biaya", CDec(ListView1.Items.Item(baris).SubItems(1).Text))
                        sqlCommand.Parameters.AddWithValue("@kodeakun", ListView1.Items.Item(baris).SubItems(2).Text)
                        sqlReader = sqlCommand.ExecuteReader
                        sqlReader.Read()
                    Catch ex As Exception
                        MsgBox(ex.ToString)
                    End Try
                    If Not sqlReader Is Nothing Then
                        If Not sqlReader.IsClosed Then sqlReader.Close()
                    End If
                Next
                If Not sqlReader Is Nothing Then
                    If Not sqlReader.IsClosed Then sqlReader.Close()
                End If

            Else
                If Not sqlReader Is Nothing Then
                    If Not sqlReader.IsClosed Then sqlReader.Close()
                End If
                Try
                    ' The update does not set kodedivisi, so an existing record keeps its stored
                    ' division.
                    sqlCommand = New MySqlCommand("update trgajiheader set Tanggal = @tanggal, Keterangan = @keterangan, nominal = @nominal, kodeakun = @kodeakun, idpekerja = @idpekerja where id = @id", sqlConnection)
                    sqlCommand.Parameters.AddWithValue("@tanggal", Format(DateTimePicker1.Value, "yyyy-MM-dd HH:mm:ss"))
                    sqlCommand.Parameters.AddWithValue("@keterangan", txtket.Text)
                    sqlCommand.Parameters.AddWithValue("@nominal", CDec(txttotal.Text))
                    sqlCommand.Parameters.AddWithValue("@kodeakun", lookpakunbayar.GetColumnValue("kodeakun").ToString)
                    sqlCommand.Parameters.AddWithValue("@idpekerja", lookuppekerja.GetColumnValue("idpekerja").ToString)
                    sqlCommand.Parameters.AddWithValue("@id", TextBox1.Text)
                    sqlReader = sqlCommand.ExecuteReader
                    sqlReader.Read()
                Catch ex As Exception
                    MsgBox(ex.ToString)
                End Try
                If Not sqlReader Is Nothing Then
                    If Not sqlReader.IsClosed Then sqlReader.Close()
                End If

                Try
                    sqlCommand = New MySqlCommand("delete from trgajidetail where id = @id", sqlConnection)
                    sqlCommand.Parameters.AddWithValue("@id", TextBox1.Text)
                    sqlReader = sqlCommand.ExecuteReader
                    sqlReader.Read()
                Catch ex As Exception
                    MsgBox(ex.ToString)
                End Try
                If Not sqlReader Is Nothing Then
                    If Not sqlReader.IsClosed Then sqlReader.Close()
                End If
                For baris As Integer = 0 To ListView1.Items.Count - 1
                    If Not sqlReader Is Nothing Then
                        If Not sqlReader.IsClosed Then sqlReader.Close()
                    End If
                    Try
                        sqlCommand = New MySqlCommand("insert into trgajidetail(id, idpekerja, jenisupah, biaya, kodeakun) values (@id, @idpekerja, @jenisupah, @biaya, @kodeakun)", sqlConnection)
                        sqlCommand.Parameters.AddWithValue("@id", TextBox1.Text)
                        sqlCommand.Parameters.AddWithValue("@idpekerja", lookuppekerja.GetColumnValue("idpekerja").ToString)
                        sqlCommand.Parameters.AddWithValue("@jenisupah", ListView1.Items.Item(baris).SubItems(0).Text)
                        sqlCommand.Parameters.AddWithValue("@biaya", CDec(ListView1.Items.Item(baris).SubItems(1).Text))
                        sqlCommand.Parameters.AddWithValue("@kodeakun", ListView1.Items.Item(baris).SubItems(2).Text)
                        sqlReader = sqlCommand.ExecuteReader
                        sqlReader.Read()
                    Catch ex As Exception
                        MsgBox(ex.ToString)
                    End Try
                    If Not sqlReader Is Nothing Then
                        If Not sqlReader.IsClosed Then sqlReader.Close()
                    End If
                Next
                If Not sqlReader Is Nothing Then
                    If Not sqlReader.IsClosed Then sqlReader.Close()
                End If

            End If
            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then sqlReader.Close()
            End If
            ' Asks any open list form of payments to reload, so it shows the saved record.
            AccessControlHelper.RefreshOpenFormDataRecord(GetType(FListPembayaranGaji))
            ' Stores the total in words in the shared angka before the form closes.
            angka = Terbilang(txttotal.Text)
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            Try
                TutupDB()
            Catch
            End Try
        End Try
    End Sub
    ''' <summary>
    ''' Only the detail-account lookup is filled when the form loads.
    ''' </summary>
    Private Sub FPembayaranGajiEdit_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        isiakun()
    End Sub
    Private Sub SimpleButton3_Click(sender As Object, e As EventArgs) Handles SimpleButton3.Click
        tutup()
    End Sub
    Private Sub SimpleButton1_Click(sender As Object, e As EventArgs) Handles SimpleButton1.Click
        tampilbeban()
        total()
    End Sub
    ''' <summary>
    ''' Rewrites the total as a whole number with no grouping, no parentheses and no forced leading
    ''' digit, for example 1500.6 becomes 1501. Empty and "0" are skipped. Text that is not a number
    ''' fails in FormatNumber, and On Error Resume Next leaves it unchanged.
    ''' </summary>
    Private Sub txttotal_TextChanged(sender As Object, e As EventArgs) Handles txttotal.TextChanged
        On Error Resume Next
        If txttotal.Text = "" Or txttotal.Text = "0" Then Exit Sub
        If Len(txttotal.Text) > 0 Then
            txttotal.Text = FormatNumber(txttotal.Text, 0, vbFalse, vbFalse, vbFalse)
            ' Rewriting Text resets the caret. It is put back where it was, or at the end if it
            ' ended at 0.
            Dim curpos As Integer = txttotal.SelectionStart.ToString
            If curpos = 0 Then
                txttotal.SelectionStart = Len(txttotal.Text)
                txttotal.SelectionLength = 0
            Else
                txttotal.SelectionStart = curpos
                txttotal.SelectionLength = 0
            End If
        End If
    End Sub

    ''' <summary>
    ''' Moves the selected row back into the wage-type and cost fields for editing and removes it
    ''' from the list. Its cost is subtracted from the total, for example 3500 minus 1500 leaves
    ''' 2000. The row's account is not put back into LookUpEdit1.
    ''' </summary>
    Private Sub ListView1_DoubleClick(sender As Object, e As EventArgs) Handles ListView1.DoubleClick
        TextBox4.Text = ListView1.SelectedItems(0).SubItems(0).Text
        TextBox5.Text = ListView1.SelectedItems(0).SubItems(1).Text
        txttotal.Text = Val(txttotal.Text - CDbl(TextBox5.Text))
        ListView1.SelectedItems(0).Remove()
    End Sub

    Private Sub ListView1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListView1.SelectedIndexChanged

    End Sub
    ''' <summary>
    ''' Called after rows are added by Enter in LookUpEdit1 and after tampilbeban. Removing a row by
    ''' double-click adjusts txttotal directly instead.
    ''' </summary>
    Sub total()
        ' Each biaya string is converted to Integer as it is added. A row that cannot be converted
        ' empties the total and shows the error. For example, 1500 plus 2000 gives 3500.
        Dim tot As Integer
        Try
            For baris As Integer = 0 To ListView1.Items.Count - 1
                tot = tot + ListView1.Items.Item(baris).SubItems(1).Text
            Next
        Catch ex As Exception
            txttotal.Text = ""
            MsgBox(ex.ToString)
            Exit Sub
        End Try
        txttotal.Text = tot
    End Sub

    ''' <summary>
    ''' Same reformatting and caret handling as txttotal_TextChanged, applied to the cost field of
    ''' the detail row being entered.
    ''' </summary>
    Private Sub TextBox5_TextChanged(sender As Object, e As EventArgs) Handles TextBox5.TextChanged
        On Error Resume Next
        If TextBox5.Text = "" Or TextBox5.Text = "0" Then Exit Sub
        If Len(TextBox5.Text) > 0 Then
            TextBox5.Text = FormatNumber(TextBox5.Text, 0, vbFalse, vbFalse, vbFalse)
            Dim curpos As Integer = TextBox5.SelectionStart.ToString
            If curpos = 0 Then
                TextBox5.SelectionStart = Len(TextBox5.Text)
                TextBox5.SelectionLength = 0
            Else
                TextBox5.SelectionStart = curpos
                TextBox5.SelectionLength = 0
            End If
        End If
    End Sub
    ''' <summary>
    ''' Adds one detail row in the column order of list_view. The account is the code column of the
    ''' current LookUpEdit1 row, not its displayed name.
    ''' </summary>
    Sub isitabel()
        Dim tabel As New ListViewItem
        tabel.Text = TextBox4.Text
        tabel.SubItems.Add(TextBox5.Text)
        tabel.SubItems.Add(LookUpEdit1.GetColumnValue("kodeakun").ToString)
        ListView1.Items.Add(tabel)
    End Sub
    ''' <summary>
    ''' Empties the three detail-entry fields after a row is added, ready for the next one.
    ''' </summary>
    Sub bersihdetail()
        TextBox4.Text = ""
        TextBox5.Text = ""
        LookUpEdit1.Text = ""
    End Sub
    Private Sub LookUpEdit1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles LookUpEdit1.KeyPress
        ' Enter (character 13) in the account lookup commits the detail row, but only when wage
        ' type, cost and account are all filled in.
        If e.KeyChar = Chr(13) Then
            If TextBox4.Text = "" Or TextBox5.Text = "" Or LookUpEdit1.Text = "" Then
                MsgBox("Isi Terlebih dahulu jenis upah dan biaya!", vbInformation)
                TextBox4.Focus()
                Exit Sub
            Else
                isitabel()
                bersihdetail()
                total()
                TextBox4.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' The shared nambahdata flag marks a new record. Only then is a fresh id generated; when
    ''' editing, TextBox1 keeps the loaded id.
    ''' </summary>
    Sub kodenambahdata()
        If nambahdata = True Then
            kodeotomatis()
        Else
            Exit Sub
        End If
    End Sub
    Private Sub SimpleButton2_Click(sender As Object, e As EventArgs) Handles SimpleButton2.Click
        ' The payment date must lie in an open transaction period; otherwise nothing is generated
        ' or saved.
        If EnsureTransaksiPeriodeTerbuka(DateTimePicker1.Value, "Pembayaran Gaji") = False Then
            Exit Sub
        End If
        ' The id must exist before simpan, which uses TextBox1 as the key for both header and
        ' details.
        kodenambahdata()
        simpan()
    End Sub
    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged

    End Sub
End Class
