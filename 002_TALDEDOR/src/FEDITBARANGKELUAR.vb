' Edits one transaction whose code sits in txtkodepo: a header with account, customer, note, date
' and total, plus item lines held in ListView1 until saved. Load builds the list columns and the
' three lookups; the code comes from kodeotomatis or from the caller, and data_record loads the
' stored lines for it. An item picked through the picker form sets kodebarang, a unit choice fills
' the price, quantity times price gives the total, Enter appends a line, and a double-click pulls
' a line back for editing. Button1_Click writes the header and all lines in one transaction, logs
' a row in xyz, opens the print form and closes. Every query reuses sqlConnection, sqlCommand and
' sqlReader, so each method closes any open reader before it issues its own command.
Imports MySql.Data.MySqlClient
Public Class FEDITBARANGKELUAR
    ''' <summary>
    ''' Row buffer for data_record. Each database row overwrites slots 0 to 9 before a ListViewItem
    ''' is built from the whole array.
    ''' </summary>
    Dim itemcool(100) As String
    Dim pajak_detail As Decimal
    Dim totalbayar As Decimal
    Dim kodeakunpenjualan As String
    Dim kodeakunhpp As String
    ''' <summary>
    ''' Account written into hidden column 6 of each new line. isiakun fills it from the item's
    ''' kodeakunpenghasilan, and a double-click restores it from the chosen line.
    ''' </summary>
    Dim kodeakunpersediaan As String
    ''' <summary>
    ''' Factor written into hidden column 7. Every unit change sets it to 1; only a double-click on
    ''' a line loads another value back.
    ''' </summary>
    Dim konversi As Decimal
    Dim blnReported As Boolean = True
    ''' <summary>
    ''' Key built for each line inserted by Button1_Click.
    ''' </summary>
    Dim ID As String

    ''' <summary>
    ''' Reloads ListView1 from vwbarangkeluardetail for the code in txtkodepo, so the code must be
    ''' set before the call. The ten selected columns come in the order list_view created. Price and
    ''' total arrive already grouped by MySQL FORMAT, for example 1500 as 1,500.
    ''' </summary>
    Sub data_record()
        Try
            sqlCommand = New MySqlCommand("select kodebarang, namabarang, qty, satuan, format(harga,0), format(totalharga,0), kodeakun, konversi, kodelokasi, id from vwbarangkeluardetail where kodekeluar = @kodekeluar order by namabarang", sqlConnection)
            sqlCommand.Parameters.AddWithValue("@kodekeluar", txtkodepo.Text)
            sqlReader = sqlCommand.ExecuteReader
            sqlAdapter = New MySqlDataAdapter(sqlCommand)
            ds = New DataSet

            ' The reader opened above is closed before Fill, because the adapter runs the same
            ' command again on the connection, and an open reader on that connection would make
            ' the Fill fail.
            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then sqlReader.Close()
            End If

            sqlAdapter.Fill(ds, "vwbarangkeluardetail")
            ListView1.Items.Clear()
            ' Lines keep the view's name order. An empty result leaves the list empty, since it
            ' was cleared just above.
            For a As Integer = 0 To ds.Tables(0).Rows.Count - 1
                For i As Integer = 0 To ds.Tables(0).Columns.Count - 1
                    itemcool(i) = ds.Tables(0).Rows(a).Item(i).ToString()
                Next
                Dim lvi As New ListViewItem(itemcool)
                ListView1.Items.Add(lvi)
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        ' Runs even when loading failed, so lblsubtotal always matches whatever lines the list now
        ' holds.
        hitungsub()
    End Sub
    ''' <summary>
    ''' Puts the next code into txtkodepo. The code is an eight-character prefix (KL, two-digit
    ''' year, two-digit month, then the last two characters of Form1.DIVISI.Caption) followed by a
    ''' six-digit counter.
    ''' </summary>
    Sub kodeotomatis()
        Dim month As String = Format(Now, "MM")
        Dim year As String = Format(Now, "yy")

        bukaDB()
        sqlCommand.Connection = sqlConnection
        sqlCommand.CommandType = CommandType.Text
        sqlCommand.CommandText = "Select * from trkeluarbarangheader where left(kodekeluar, 8)= @awalan order by right(kodekeluar, 6) asc"
        sqlCommand.Parameters.Clear()
        ' The prefix has eight characters, which is why the query compares it with
        ' left(kodekeluar, 8).
        sqlCommand.Parameters.AddWithValue("@awalan", "KL" & year & month & "" & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2))
        sqlReader = sqlCommand.ExecuteReader
        ' Rows come in ascending order of their last six characters, so after the loop txtkodepo
        ' holds the highest code with this prefix.
        If sqlReader.HasRows Then
            Do While sqlReader.Read
                txtkodepo.Text = sqlReader.Item("kodekeluar")
            Loop
            ' Worked example: the highest code ends in 000041. Val gives 41, plus one is 42, and
            ' length 2 picks the branch that pads with four zeros, giving the prefix followed by
            ' 000042.
            txtkodepo.Text = Val(Microsoft.VisualBasic.Right(txtkodepo.Text, 6)) + 1
            If Len(txtkodepo.Text) = 1 Then
                txtkodepo.Text = "KL" & year & month & "" & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) & "00000" & txtkodepo.Text & ""
            ElseIf Len(txtkodepo.Text) = 2 Then
                txtkodepo.Text = "KL" & year & month & "" & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) & "0000" & txtkodepo.Text & ""
            ElseIf Len(txtkodepo.Text) = 3 Then
                txtkodepo.Text = "KL" & year & month & "" & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) & "000" & txtkodepo.Text & ""
            ElseIf Len(txtkodepo.Text) = 4 Then
                txtkodepo.Text = "KL" & year & month & "" & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) & "00" & txtkodepo.Text & ""
            ElseIf Len(txtkodepo.Text) = 5 Then
                txtkodepo.Text = "KL" & year & month & "" & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) & "0" & txtkodepo.Text & ""
            ElseIf Len(txtkodepo.Text) = 6 Then
                txtkodepo.Text = "KL" & year & month & "" & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) & "" & txtkodepo.Text & ""
            End If
        Else
            ' No code yet carries this prefix, so the counter starts at 000001.
            txtkodepo.Text = "KL" & year & month & "" & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) & "000001"
        End If
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
    End Sub
    ''' <summary>
    ''' Creates the columns whose positions are the SubItems indexes used by isitabel, hitungsub,
    ''' the double-click handler and the save: 0 item code, 2 qty, 3 unit, 4 price, 5 total, 6
    ''' account, 7 factor, 8 location, 9 line id. Columns are appended, so a second call would
    ''' duplicate them; Load calls it once.
    ''' </summary>
    Sub list_view()
        ListView1.View = View.Details
        ListView1.GridLines = True
        ListView1.Columns.Add("Kode Barang", 100, HorizontalAlignment.Left)
        ListView1.Columns.Add("Nama Barang", 300, HorizontalAlignment.Left)
        ListView1.Columns.Add("Qty", 100, HorizontalAlignment.Right)
        ListView1.Columns.Add("Satuan", 100, HorizontalAlignment.Left)
        ListView1.Columns.Add("Harga Satuan", 120, HorizontalAlignment.Right)
        ListView1.Columns.Add("Total Harga", 120, HorizontalAlignment.Right)
        ' A width of 0 hides columns 6, 7 and 9 while each item still carries their values for the
        ' save.
        ListView1.Columns.Add("KA Persediaan", 0, HorizontalAlignment.Left)
        ListView1.Columns.Add("Konversi", 0, HorizontalAlignment.Right)
        ListView1.Columns.Add("Lokasi", 100, HorizontalAlignment.Left)

        ListView1.Columns.Add("ID", 0, HorizontalAlignment.Left)
    End Sub
    ''' <summary>
    ''' Fetches the account for the item in kodebarang, not for the text in the name box. With
    ''' several matching rows the last one read wins; with none, kodeakunpersediaan keeps its
    ''' previous value. On Error Resume Next passes over a failed query without a message.
    ''' </summary>
    Sub isiakun()
        On Error Resume Next
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
        bukaDB()
        sqlCommand.Connection = sqlConnection
        sqlCommand.CommandType = CommandType.Text
        sqlCommand.CommandText = "select * from msbarangtitip where kodebarang = @kodebarang"
        sqlCommand.Parameters.Clear()
        sqlCommand.Parameters.AddWithValue("@kodebarang", kodebarang)
        sqlReader = sqlCommand.ExecuteReader
        If sqlReader.HasRows Then
            Do While sqlReader.Read
                kodeakunpersediaan = sqlReader.Item("kodeakunpenghasilan")
            Loop
        End If
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
    End Sub
    ''' <summary>
    ''' Refills cbosatuan with the units of kodebarang from msbarangkonversi where dlt is '0'. The
    ''' list is cleared first, so an item with no units leaves it empty.
    ''' </summary>
    Sub isisatuan()
        On Error Resume Next
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
        bukaDB()
        sqlCommand.Connection = sqlConnection
        sqlCommand.CommandType = CommandType.Text
        sqlCommand.CommandText = "select satuan from msbarangkonversi where kodebarang = @kodebarang and dlt = '0'"
        sqlCommand.Parameters.Clear()
        sqlCommand.Parameters.AddWithValue("@kodebarang", kodebarang)
        sqlReader = sqlCommand.ExecuteReader
        cbosatuan.Items.Clear()
        If sqlReader.HasRows Then
            Do While sqlReader.Read
                cbosatuan.Items.Add(sqlReader.Item("satuan"))
            Loop
        End If
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
    End Sub
    ''' <summary>
    ''' Both lookups run on every change of the name text, using whatever kodebarang holds at that
    ''' moment. ListView1_DoubleClick therefore sets kodebarang before the name, and bersihdetail
    ''' empties it before the name.
    ''' </summary>
    Private Sub txtnmbarang_TextChanged(sender As Object, e As EventArgs) Handles txtnmbarang.TextChanged
        isiakun()
        isisatuan()
    End Sub
    ''' <summary>
    ''' Binds LookUpEdit1 to msakun accounts whose last two characters are not two spaces, with
    ''' kodeakun as the value and namaakun as the shown text. If the query fails, the message is
    ''' shown and the lookup keeps its previous binding, because Exit Sub comes before the With
    ''' block.
    ''' </summary>
    Sub isilookupakun()
        Dim da As New DataTable
        Try
            bukaDB()
            ds = New DataSet

            tabel = "Select kodeakun, namaakun from msakun where right(kodeakun, 2) <> '  ' order by kodeakun"
            Using sqlAdapter As New MySqlDataAdapter(tabel, sqlConnection)
                sqlAdapter.Fill(da)
            End Using
        Catch ex As Exception
            MsgBox(ex.ToString)
            Exit Sub
        End Try
        With LookUpEdit1
            .Properties.DataSource = Nothing
            .Properties.DataSource = da
            .Properties.ValueMember = da.Columns(0).ColumnName
            .Properties.DisplayMember = da.Columns(1).ColumnName
            .Properties.AutoSearchColumnIndex = 1
            .Properties.BestFitMode = 2
            .Properties.BestFit()
        End With
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
        ' Selecting the first row gives the save a kodeakun even when the user never opens the
        ' lookup.
        LookUpEdit1.ItemIndex = 0
    End Sub
    ''' <summary>
    ''' Multiplies quantity by price as they stand in the text boxes. CDec reads the grouped text,
    ''' so qty 3 and price 1,500 give 4500, which txttotal_TextChanged then shows as 4,500. If
    ''' either box does not parse, the error is skipped and txttotal keeps its old value.
    ''' </summary>
    Sub hitungtotal()
        On Error Resume Next
        Dim total As Decimal = CDec(txtqty.Text) * CDec(txtharga.Text)
        txttotal.Text = total
    End Sub

    ''' <summary>
    ''' Binds lookuplokasi to msgudangpenampung, with kodegudang as the value and namagudang as the
    ''' text, and selects the first row. isitabel reads kodegudang from whichever row is selected.
    ''' </summary>
    Sub isilokasi()
        Dim da As New DataTable
        Try
            bukaDB()
            ds = New DataSet

            tabel = "Select kodegudang, namagudang from msgudangpenampung"
            Using sqlAdapter As New MySqlDataAdapter(tabel, sqlConnection)
                sqlAdapter.Fill(da)
            End Using
        Catch ex As Exception
            MsgBox(ex.ToString)
            Exit Sub
        End Try
        With lookuplokasi
            .Properties.DataSource = Nothing
            .Properties.DataSource = da
            .Properties.ValueMember = da.Columns(0).ColumnName
            .Properties.DisplayMember = da.Columns(1).ColumnName
            .Properties.AutoSearchColumnIndex = 1
            .Properties.BestFitMode = 2
            .Properties.BestFit()
        End With
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
        lookuplokasi.ItemIndex = 0
    End Sub
    ''' <summary>
    ''' Binds LookUpEdit2 to the customers ordered by code, selecting the first one. The save stores
    ''' the kodepelanggan of the chosen row.
    ''' </summary>
    Sub isipelanggan()
        Dim da As New DataTable
        Try
            bukaDB()
            ds = New DataSet

            tabel = "select kodepelanggan, namapelanggan, alamat, telp, jalursales, kodetingkat from mspelanggan order by kodepelanggan"
            Using sqlAdapter As New MySqlDataAdapter(tabel, sqlConnection)
                sqlAdapter.Fill(da)
            End Using
        Catch ex As Exception
            MsgBox(ex.ToString)
            Exit Sub
        End Try
        With LookUpEdit2
            .Properties.DataSource = Nothing
            .Properties.DataSource = da
            .Properties.ValueMember = da.Columns(0).ColumnName
            .Properties.DisplayMember = da.Columns(1).ColumnName
            .Properties.AutoSearchColumnIndex = 1
            .Properties.BestFitMode = 2
            .Properties.BestFit()
        End With
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
        LookUpEdit2.ItemIndex = 0
    End Sub
    ''' <summary>
    ''' Keeps the price shown with grouping and no decimals: an empty box becomes 0, and 1500
    ''' becomes 1,500 where the culture groups with commas. Assigning Text raises this handler
    ''' again, this time with the already formatted value.
    ''' </summary>
    Private Sub txtharga_TextChanged(sender As Object, e As EventArgs) Handles txtharga.TextChanged
        On Error Resume Next
        If txtharga.Text = "" Then
            txtharga.Text = 0
        End If
        If Len(txtharga.Text) > 0 Then
            txtharga.Text = FormatNumber(CDbl(txtharga.Text), 0)
            ' pos is read after the text was replaced; when it is 0, the caret moves to the end so
            ' typing continues after the last digit.
            Dim pos As Integer = txtharga.SelectionStart.ToString
            If pos = 0 Then
                txtharga.SelectionStart = Len(txtharga.Text)
                txtharga.SelectionLength = 0
            Else
                txtharga.SelectionStart = pos
                txtharga.SelectionLength = 0
            End If
        End If
        ' Each price change recomputes the line total.
        hitungtotal()
    End Sub
    ''' <summary>
    ''' transaksi is set to KLR and the grid filter is applied before Show, so the picker opens
    ''' already narrowed to the typed name.
    ''' </summary>
    Private Sub txtnmbarang_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtnmbarang.KeyPress
        If e.KeyChar = Chr(13) Then
            transaksi = "KLR"
            cari_barang()
            FBarangMasukSewa.Show()
            FBarangMasukSewa.Focus()
        End If
    End Sub

    Sub cari_barang()
        Dim cari As String
        ' Quotes are doubled for the filter's string literal, and spaces become wildcards. Typing
        ' ab cd gives [NamaBarang] like '%ab%cd%', which matches names containing ab followed
        ' later by cd.
        cari = txtnmbarang.Text.Replace("'", "''").Replace(" ", "%")
        FBarangMasukSewa.GridView1.ActiveFilterString = "[NamaBarang] like '%" & cari & "%'"
    End Sub
    ''' <summary>
    ''' Enter with no item name only returns focus to the name box. Otherwise isitabel reads the
    ''' editors before bersihdetail clears them, and the count and subtotal are refreshed after the
    ''' line is in the list.
    ''' </summary>
    Private Sub txtharga_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtharga.KeyPress
        If e.KeyChar = Chr(13) Then
            If txtnmbarang.Text = "" Then
                txtnmbarang.Focus()
            Else
                isitabel()
                bersihdetail()
                lblitem.Text = ListView1.Items.Count
                hitungsub()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Sums column 5 of every line. A line whose text does not parse is skipped through On Error
    ''' Resume Next, and the sum continues with the next line.
    ''' </summary>
    Sub hitungsub()
        On Error Resume Next
        Dim subtotal As Decimal
        For a = 0 To ListView1.Items.Count - 1
            subtotal = subtotal + CDec(ListView1.Items(a).SubItems(5).Text)
        Next
        ' A zero sum is written as 0 because the format ###,###.## turns 0 into an empty string,
        ' and Button1_Click reads lblsubtotal with CDec. Other sums show grouped: 4500 as 4,500
        ' and 1234.5 as 1,234.5.
        If subtotal = 0 Then
            lblsubtotal.Text = 0
        Else
            lblsubtotal.Text = Format(subtotal, "###,###.##")
        End If
    End Sub
    Private Sub ListView1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListView1.SelectedIndexChanged
    End Sub
    ''' <summary>
    ''' Appends one line built from the editors, in list_view column order. Column 9 receives
    ''' txtkodepo.Text, and the save looks up trkeluarbarang by that value to choose between insert
    ''' and update.
    ''' </summary>
    Sub isitabel()
        Dim lvi As New ListViewItem()
        lvi.Text = kodebarang
        lvi.SubItems.Add(txtnmbarang.Text)
        lvi.SubItems.Add(txtqty.Text)
        lvi.SubItems.Add(cbosatuan.Text)
        lvi.SubItems.Add(txtharga.Text)
        lvi.SubItems.Add(txttotal.Text)
        lvi.SubItems.Add(kodeakunpersediaan)
        lvi.SubItems.Add(konversi)
        ' Reads kodegudang from the row selected in lookuplokasi, which isilokasi selects when the
        ' form loads.
        lvi.SubItems.Add(lookuplokasi.GetColumnValue("kodegudang").ToString)
        lvi.SubItems.Add(txtkodepo.Text)

        ListView1.Items.Add(lvi)
    End Sub
    ''' <summary>
    ''' Formats the total the same way as the price but computes nothing, so a typed total stays
    ''' until the quantity or price changes again.
    ''' </summary>
    Private Sub txttotal_TextChanged(sender As Object, e As EventArgs) Handles txttotal.TextChanged
        On Error Resume Next
        If txttotal.Text = "" Then
            txttotal.Text = 0
        End If
        If Len(txttotal.Text) > 0 Then
            txttotal.Text = FormatNumber(CDbl(txttotal.Text), 0)
            Dim pos As Integer = txttotal.SelectionStart.ToString
            If pos = 0 Then
                txttotal.SelectionStart = Len(txttotal.Text)
                txttotal.SelectionLength = 0
            Else
                txttotal.SelectionStart = pos
                txttotal.SelectionLength = 0
            End If
        End If
    End Sub
    ''' <summary>
    ''' While no item name is entered, the quantity is forced to 1. After bersihdetail clears the
    ''' name and writes 0, the box therefore ends at 1.
    ''' </summary>
    Private Sub txtqty_TextChanged(sender As Object, e As EventArgs) Handles txtqty.TextChanged
        On Error Resume Next
        If txtnmbarang.Text = "" Then
            txtqty.Text = 1
        End If
        hitungtotal()
    End Sub
    ''' <summary>
    ''' Writes the history row for a new transaction with jumlahedit 0. The user code and name come
    ''' from Form1 captions, and the time is sent as a yyyy-MM-dd HH:mm:ss string. It runs after
    ''' Commit, so a failure here shows a message but leaves the saved transaction in place.
    ''' </summary>
    Sub tambahtrhistori()
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
        Try
            sqlCommand = New MySqlCommand("insert xyz (kodepengguna, namapengguna, kodetransaksi, status, jumlahedit, tanggal) values(@kodepengguna, @namapengguna, @kodetransaksi, @status, 0, @tanggal)", sqlConnection)
            sqlCommand.Parameters.AddWithValue("@kodepengguna", Form1.KODE.Caption)
            sqlCommand.Parameters.AddWithValue("@namapengguna", Form1.NAMA.Caption)
            sqlCommand.Parameters.AddWithValue("@kodetransaksi", txtkodepo.Text)
            sqlCommand.Parameters.AddWithValue("@status", "TAMBAH BARANG KELUAR-" & txtkodepo.Text)
            sqlCommand.Parameters.AddWithValue("@tanggal", Format(Now(), "yyyy-MM-dd HH:mm:ss"))
            ' The insert runs through ExecuteReader; the reader is closed below so the connection
            ' is free for the next command.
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
    ''' Example: the latest entry has jumlahedit 2, so this edit logs 3. With no history row, editan
    ''' is 0 and 1 is logged.
    ''' </summary>
    Sub edittrhistori()
        ' ambiledit runs first because it is what sets editan from the newest history row.
        ambiledit()
        editan = editan + 1
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
        Try
            sqlCommand = New MySqlCommand("insert xyz (kodepengguna, namapengguna, kodetransaksi, status, jumlahedit, tanggal) values(@kodepengguna, @namapengguna, @kodetransaksi, @status, @jumlahedit, @tanggal)", sqlConnection)
            sqlCommand.Parameters.AddWithValue("@kodepengguna", Form1.KODE.Caption)
            sqlCommand.Parameters.AddWithValue("@namapengguna", Form1.NAMA.Caption)
            sqlCommand.Parameters.AddWithValue("@kodetransaksi", txtkodepo.Text)
            sqlCommand.Parameters.AddWithValue("@status", "EDIT BARANG KELUAR-" & txtkodepo.Text)
            sqlCommand.Parameters.AddWithValue("@jumlahedit", editan)
            sqlCommand.Parameters.AddWithValue("@tanggal", Format(Now(), "yyyy-MM-dd HH:mm:ss"))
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
    ''' Loads into editan the jumlahedit of the newest xyz row for this code, ordered by tanggal.
    ''' With no row, editan is 0. Button1_Click calls it before an edit, so the line ids built there
    ''' carry the last logged edit number.
    ''' </summary>
    Sub ambiledit()
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
        bukaDB()
        sqlCommand.Connection = sqlConnection
        sqlCommand.CommandType = CommandType.Text
        sqlCommand.CommandText = "select jumlahedit from xyz where kodetransaksi = @kodetransaksi order by tanggal desc limit 1"
        sqlCommand.Parameters.Clear()
        sqlCommand.Parameters.AddWithValue("@kodetransaksi", txtkodepo.Text)
        sqlReader = sqlCommand.ExecuteReader
        editan = 0
        If sqlReader.HasRows Then
            Do While sqlReader.Read
                editan = sqlReader.Item("jumlahedit")
            Loop
        End If
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
    End Sub
    ''' <summary>
    ''' Saves the header and the lines in one transaction, committed before the history row. A failed
    ''' step shows the exception text, and the remaining steps still run, except that a failed header
    ''' write, line delete or line insert rolls the transaction back, stops the save and leaves the
    ''' form open.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        ' The header lookup chooses the path. No row with this code means a new transaction,
        ' inserted with the picked date; an existing row is updated with the current time as
        ' tanggaledit.
        bukaDB()
        sqlCommand = New MySqlCommand("Select * from trkeluarbarangheader where kodekeluar = @kodekeluar", sqlConnection)
        sqlCommand.Parameters.AddWithValue("@kodekeluar", txtkodepo.Text)
        sqlReader = sqlCommand.ExecuteReader

        ' HasRows reports whether the query returned any row, whatever this Read returned.
        sqlReader.Read()
        If Not sqlReader.HasRows Then

            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then sqlReader.Close()
            End If
            Dim tx As MySqlTransaction = sqlConnection.BeginTransaction()

            Try
                sqlCommand = New MySqlCommand("insert into trkeluarbarangheader(kodekeluar, tanggaledit, total, keterangan, kodeakun, kodepelanggan) values(@kodekeluar, @tanggaledit, @total, @keterangan, @kodeakun, @kodepelanggan)", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@kodekeluar", txtkodepo.Text)
                sqlCommand.Parameters.AddWithValue("@tanggaledit", Format(CDate(dttanggal.Value), "yyyy-MM-dd HH:mm:ss"))
                ' lblsubtotal holds the grouped text from hitungsub, for example 4,500, which CDec
                ' turns back into 4500.
                sqlCommand.Parameters.AddWithValue("@total", CDec(lblsubtotal.Text))
                sqlCommand.Parameters.AddWithValue("@keterangan", txtketerangan.Text)
                sqlCommand.Parameters.AddWithValue("@kodeakun", LookUpEdit1.GetColumnValue("kodeakun").ToString)
                sqlCommand.Parameters.AddWithValue("@kodepelanggan", LookUpEdit2.GetColumnValue("kodepelanggan").ToString)
                sqlReader = sqlCommand.ExecuteReader
                sqlReader.Read()
            Catch ex As Exception
                MsgBox(ex.ToString)
                tx.Rollback()
                Exit Sub
            End Try

            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then sqlReader.Close()
            End If
            Try
                ' All stored lines of this code are deleted before the list is written back, so
                ' lines removed from ListView1 leave the table too. Within the same transaction,
                ' the id lookup in the loop then finds a row only when the id belongs to a line of
                ' another kodekeluar; otherwise the line is inserted.
                sqlCommand = New MySqlCommand("delete from trkeluarbarang where kodekeluar = @kodekeluar", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@kodekeluar", txtkodepo.Text)
                sqlReader = sqlCommand.ExecuteReader
                sqlReader.Read()
            Catch ex As Exception
                MsgBox(ex.ToString)
                tx.Rollback()
                Exit Sub
            End Try

            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then sqlReader.Close()
            End If
            ' Each pass closes any open reader before its lookup, because the previous statement's
            ' reader may still be open. It stays on the open connection, as bukaDB would end the
            ' transaction.
            For i As Integer = 0 To ListView1.Items.Count - 1
                If Not sqlReader Is Nothing Then
                    If Not sqlReader.IsClosed Then sqlReader.Close()
                End If
                If Not sqlReader Is Nothing Then
                    If Not sqlReader.IsClosed Then sqlReader.Close()
                End If
                sqlCommand = New MySqlCommand("select * from trkeluarbarang where id = @id", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@id", ListView1.Items(i).SubItems(9).Text)
                sqlReader = sqlCommand.ExecuteReader
                sqlReader.Read()

                If Not sqlReader.HasRows Then

                    If Not sqlReader Is Nothing Then
                        If Not sqlReader.IsClosed Then sqlReader.Close()
                    End If
                    Try
                        ' Example: item B01 on row 2 of code K1 gets the id B01K1-2. The row index
                        ' keeps two lines of the same item apart.
                        ID = ListView1.Items(i).SubItems(0).Text & txtkodepo.Text & "-" & i
                        sqlCommand = New MySqlCommand("insert into trkeluarbarang(kodekeluar, kodebarang, qty, satuan, harga, totalharga, kodeakun, konversi, kodelokasi, ID) values(@kodekeluar, @kodebarang, @qty, @satuan, @harga, @totalharga, @kodeakun, @konversi, @kodelokasi, @id)", sqlConnection)
                        sqlCommand.Parameters.AddWithValue("@kodekeluar", txtkodepo.Text)
                        sqlCommand.Parameters.AddWithValue("@kodebarang", ListView1.Items(i).SubItems(0).Text)
                        sqlCommand.Parameters.AddWithValue("@qty", CDec(ListView1.Items(i).SubItems(2).Text))
                        sqlCommand.Parameters.AddWithValue("@satuan", ListView1.Items(i).SubItems(3).Text)
                        sqlCommand.Parameters.AddWithValue("@harga", CDec(ListView1.Items(i).SubItems(4).Text))
                        sqlCommand.Parameters.AddWithValue("@totalharga", CDec(ListView1.Items(i).SubItems(5).Text))
                        sqlCommand.Parameters.AddWithValue("@kodeakun", ListView1.Items(i).SubItems(6).Text)
                        sqlCommand.Parameters.AddWithValue("@konversi", CDec(ListView1.Items(i).SubItems(7).Text))
                        sqlCommand.Parameters.AddWithValue("@kodelokasi", ListView1.Items(i).SubItems(8).Text)
                        sqlCommand.Parameters.AddWithValue("@id", ID)
                        sqlReader = sqlCommand.ExecuteReader
                        sqlReader.Read()
                    Catch ex As Exception
                        MsgBox(ex.ToString)
                        tx.Rollback()
                        Exit Sub
                    End Try
                    If Not sqlReader Is Nothing Then
                        If Not sqlReader.IsClosed Then sqlReader.Close()
                    End If

                Else
                    If Not sqlReader Is Nothing Then
                        If Not sqlReader.IsClosed Then sqlReader.Close()
                    End If
                    Try
                        ' Reached when column 9 matches an existing row. That row is rewritten
                        ' from this line and keeps its id.
                        sqlCommand = New MySqlCommand("update trkeluarbarang set qty=@qty, satuan=@satuan, harga=@harga, totalharga=@totalharga, kodeakun=@kodeakun, konversi=@konversi, kodelokasi=@kodelokasi, kodemasuk = @kodemasuk, kodebarang = @kodebarang where id = @id", sqlConnection)
                        sqlCommand.Parameters.AddWithValue("@qty", CDec(ListView1.Items(i).SubItems(2).Text))
                        sqlCommand.Parameters.AddWithValue("@satuan", ListView1.Items(i).SubItems(3).Text)
                        sqlCommand.Parameters.AddWithValue("@harga", CDec(ListView1.Items(i).SubItems(4).Text))
                        sqlCommand.Parameters.AddWithValue("@totalharga", CDec(ListView1.Items(i).SubItems(5).Text))
                        sqlCommand.Parameters.AddWithValue("@kodeakun", ListView1.Items(i).SubItems(6).Text)
                        sqlCommand.Parameters.AddWithValue("@konversi", CDec(ListView1.Items(i).SubItems(7).Text))
                        sqlCommand.Parameters.AddWithValue("@kodelokasi", ListView1.Items(i).SubItems(8).Text)
                        sqlCommand.Parameters.AddWithValue("@kodemasuk", txtkodepo.Text)
                        sqlCommand.Parameters.AddWithValue("@kodebarang", ListView1.Items(i).SubItems(0).Text)
                        sqlCommand.Parameters.AddWithValue("@id", ListView1.Items(i).SubItems(9).Text)
                        sqlReader = sqlCommand.ExecuteReader
                        sqlReader.Read()
                    Catch ex As Exception
                        MsgBox(ex.ToString)
                    End Try

                    If Not sqlReader Is Nothing Then
                        If Not sqlReader.IsClosed Then sqlReader.Close()
                    End If
                End If
            Next
            tx.Commit()
            tambahtrhistori()
            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then sqlReader.Close()
            End If

        Else
            ' editan is read here, before edittrhistori raises it, so the ids built below carry
            ' the edit number already logged.
            ambiledit()
            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then sqlReader.Close()
            End If
            Dim tx As MySqlTransaction = sqlConnection.BeginTransaction()

            Try
                sqlCommand = New MySqlCommand("update trkeluarbarangheader set keterangan=@keterangan, tanggaledit=@tanggaledit, total = @total, kodeakun=@kodeakun, kodepelanggan = @kodepelanggan where kodekeluar = @kodekeluar", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@keterangan", txtketerangan.Text)
                ' An edit stamps tanggaledit with the current time; the date picker is used only
                ' on first insert.
                sqlCommand.Parameters.AddWithValue("@tanggaledit", Format(Now, "yyyy-MM-dd HH:mm:ss"))
                sqlCommand.Parameters.AddWithValue("@total", CDec(lblsubtotal.Text))
                sqlCommand.Parameters.AddWithValue("@kodeakun", LookUpEdit1.GetColumnValue("kodeakun").ToString)
                sqlCommand.Parameters.AddWithValue("@kodepelanggan", LookUpEdit2.GetColumnValue("kodepelanggan").ToString)
                sqlCommand.Parameters.AddWithValue("@kodekeluar", txtkodepo.Text)
                sqlReader = sqlCommand.ExecuteReader
                sqlReader.Read()
            Catch ex As Exception
                MsgBox(ex.ToString)
                tx.Rollback()
                Exit Sub
            End Try

            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then sqlReader.Close()
            End If

            Try
                sqlCommand = New MySqlCommand("delete from trkeluarbarang where kodekeluar = @kodekeluar", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@kodekeluar", txtkodepo.Text)
                sqlReader = sqlCommand.ExecuteReader
                sqlReader.Read()
            Catch ex As Exception
                MsgBox(ex.ToString)
                tx.Rollback()
                Exit Sub
            End Try

            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then sqlReader.Close()
            End If
            For i As Integer = 0 To ListView1.Items.Count - 1
                If Not sqlReader Is Nothing Then
                    If Not sqlReader.IsClosed Then sqlReader.Close()
                End If
                If Not sqlReader Is Nothing Then
                    If Not sqlReader.IsClosed Then sqlReader.Close()
                End If
                sqlCommand = New MySqlCommand("select * from trkeluarbarang where ID = @id", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@id", ListView1.Items(i).SubItems(9).Text)
                sqlReader = sqlCommand.ExecuteReader
                sqlReader.Read()

                If Not sqlReader.HasRows Then

                    If Not sqlReader Is Nothing Then
                        If Not sqlReader.IsClosed Then sqlReader.Close()
                    End If
                    Try
                        ' Example: item B01, code K1, editan 3 and row 2 give B01K1-E32. The E
                        ' marks ids made during an edit, unlike the plain row ids made on first
                        ' save.
                        ID = ListView1.Items(i).SubItems(0).Text & txtkodepo.Text & "-E" & editan & i
                        sqlCommand = New MySqlCommand("insert into trkeluarbarang(kodekeluar, kodebarang, qty, satuan, harga, totalharga, kodeakun, konversi, kodelokasi, ID) values(@kodekeluar, @kodebarang, @qty, @satuan, @harga, @totalharga, @kodeakun, @konversi, @kodelokasi, @id)", sqlConnection)
                        sqlCommand.Parameters.AddWithValue("@kodekeluar", txtkodepo.Text)
                        sqlCommand.Parameters.AddWithValue("@kodebarang", ListView1.Items(i).SubItems(0).Text)
                        sqlCommand.Parameters.AddWithValue("@qty", CDec(ListView1.Items(i).SubItems(2).Text))
                        sqlCommand.Parameters.AddWithValue("@satuan", ListView1.Items(i).SubItems(3).Text)
                        sqlCommand.Parameters.AddWithValue("@harga", CDec(ListView1.Items(i).SubItems(4).Text))
                        sqlCommand.Parameters.AddWithValue("@totalharga", CDec(ListView1.Items(i).SubItems(5).Text))
                        sqlCommand.Parameters.AddWithValue("@kodeakun", ListView1.Items(i).SubItems(6).Text)
                        sqlCommand.Parameters.AddWithValue("@konversi", CDec(ListView1.Items(i).SubItems(7).Text))
                        sqlCommand.Parameters.AddWithValue("@kodelokasi", ListView1.Items(i).SubItems(8).Text)
                        sqlCommand.Parameters.AddWithValue("@id", ID)
                        sqlReader = sqlCommand.ExecuteReader
                        sqlReader.Read()
                    Catch ex As Exception
                        MsgBox(ex.ToString)
                        tx.Rollback()
                        Exit Sub
                    End Try
                    If Not sqlReader Is Nothing Then
                        If Not sqlReader.IsClosed Then sqlReader.Close()
                    End If

                Else
                    If Not sqlReader Is Nothing Then
                        If Not sqlReader.IsClosed Then sqlReader.Close()
                    End If
                    Try
                        ID = ListView1.Items(i).SubItems(0).Text & txtkodepo.Text & "-" & editan & i
                        sqlCommand = New MySqlCommand("update trkeluarbarang set qty=@qty, satuan=@satuan, harga=@harga, totalharga=@totalharga, kodeakun=@kodeakun, konversi=@konversi, kodelokasi=@kodelokasi,  kodekeluar = @kodekeluar, kodebarang = @kodebarang where id = @id", sqlConnection)
                        sqlCommand.Parameters.AddWithValue("@qty", CDec(ListView1.Items(i).SubItems(2).Text))
                        sqlCommand.Parameters.AddWithValue("@satuan", ListView1.Items(i).SubItems(3).Text)
                        sqlCommand.Parameters.AddWithValue("@harga", CDec(ListView1.Items(i).SubItems(4).Text))
                        sqlCommand.Parameters.AddWithValue("@totalharga", CDec(ListView1.Items(i).SubItems(5).Text))
                        sqlCommand.Parameters.AddWithValue("@kodeakun", ListView1.Items(i).SubItems(6).Text)
                        sqlCommand.Parameters.AddWithValue("@konversi", CDec(ListView1.Items(i).SubItems(7).Text))
                        sqlCommand.Parameters.AddWithValue("@kodelokasi", ListView1.Items(i).SubItems(8).Text)
                        sqlCommand.Parameters.AddWithValue("@kodekeluar", txtkodepo.Text)
                        sqlCommand.Parameters.AddWithValue("@kodebarang", ListView1.Items(i).SubItems(0).Text)
                        sqlCommand.Parameters.AddWithValue("@id", ListView1.Items(i).SubItems(9).Text)
                        sqlReader = sqlCommand.ExecuteReader
                        sqlReader.Read()
                    Catch ex As Exception
                        MsgBox(ex.ToString)
                    End Try

                    If Not sqlReader Is Nothing Then
                        If Not sqlReader.IsClosed Then sqlReader.Close()
                    End If
                End If
            Next
            tx.Commit()

            edittrhistori()
        End If

        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If

        ' kodejurnal carries the code to the print form. That form is shown modally, so the list
        ' form is refreshed and this form closes only after the dialog is dismissed.
        kodejurnal = txtkodepo.Text
        FCETAKBUKTIBARANGKELUAR.ShowDialog()
        AccessControlHelper.RefreshOpenFormDataRecord(GetType(FLISTBARANGKELUAR))
        Me.Close()
    End Sub
    ''' <summary>
    ''' Choosing a unit loads the hargasatuan of kodebarang in that unit from msbarangtitip into
    ''' txtharga, whose handler reformats it and recomputes the total, and sets konversi to 1. With
    ''' no matching row, the price keeps its value.
    ''' </summary>
    Private Sub cbosatuan_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbosatuan.SelectedIndexChanged
        On Error Resume Next
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
        bukaDB()
        sqlCommand.Connection = sqlConnection
        sqlCommand.CommandType = CommandType.Text
        sqlCommand.CommandText = "select hargasatuan from msbarangtitip where kodebarang = @kodebarang and satuan = @satuan"
        sqlCommand.Parameters.Clear()
        sqlCommand.Parameters.AddWithValue("@kodebarang", kodebarang)
        sqlCommand.Parameters.AddWithValue("@satuan", cbosatuan.Text)
        sqlReader = sqlCommand.ExecuteReader
        If sqlReader.HasRows Then
            Do While sqlReader.Read
                txtharga.Text = sqlReader.Item("hargasatuan")
                konversi = 1
            Loop
        End If
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
    End Sub
    ''' <summary>
    ''' Resets the line editors for the next item. kodebarang is emptied before the name, so the
    ''' lookups fired by the name change run for an empty item. Because of txtqty_TextChanged, the
    ''' quantity ends at 1, not 0.
    ''' </summary>
    Sub bersihdetail()
        kodebarang = ""
        txtnmbarang.Text = ""
        txtqty.Text = 0
        cbosatuan.Items.Clear()
        txtharga.Text = 0
        txttotal.Text = 0
    End Sub
    ''' <summary>
    ''' Moves the selected line back into the editors and removes it; pressing Enter re-adds it at
    ''' the end of the list. kodebarang is set before the name so the name's lookups use this item,
    ''' and konversi is restored after cbosatuan.Text, whose handler sets it to 1. txttotal is
    ''' filled last from the line itself, replacing the totals recomputed as qty and price were
    ''' filled. Column 9 is not restored; isitabel writes the code there when the line is re-added.
    ''' </summary>
    Private Sub ListView1_DoubleClick(sender As Object, e As EventArgs) Handles ListView1.DoubleClick
        kodebarang = ListView1.SelectedItems(0).SubItems(0).Text
        txtnmbarang.Text = ListView1.SelectedItems(0).SubItems(1).Text
        txtqty.Text = CDec(ListView1.SelectedItems(0).SubItems(2).Text)
        cbosatuan.Text = ListView1.SelectedItems(0).SubItems(3).Text
        txtharga.Text = CDec(ListView1.SelectedItems(0).SubItems(4).Text)
        txttotal.Text = CDec(ListView1.SelectedItems(0).SubItems(5).Text)
        kodeakunpersediaan = ListView1.SelectedItems(0).SubItems(6).Text
        konversi = CDec(ListView1.SelectedItems(0).SubItems(7).Text)
        lookuplokasi.EditValue = ListView1.SelectedItems(0).SubItems(8).Text
        ListView1.SelectedItems(0).Remove()
        lblitem.Text = ListView1.Items.Count
        hitungsub()
    End Sub
    ''' <summary>
    ''' Any change to the unit text, typed or chosen, sets konversi to 1.
    ''' </summary>
    Private Sub cbosatuan_TextChanged(sender As Object, e As EventArgs) Handles cbosatuan.TextChanged
        konversi = 1
    End Sub
    ''' <summary>
    ''' Same as Enter in the price box, but focus returns to the name box ready for the next item.
    ''' </summary>
    Private Sub txtqty_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtqty.KeyPress
        If e.KeyChar = Chr(13) Then
            If txtnmbarang.Text = "" Then
                txtnmbarang.Focus()
            Else
                isitabel()
                bersihdetail()
                lblitem.Text = ListView1.Items.Count
                hitungsub()
                txtnmbarang.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rejects a date whose month and year have a row in mstutupbuku with dlt '0': it shows the
    ''' notice and moves the date to now. Setting Value raises this handler again, which checks the
    ''' new date.
    ''' </summary>
    Private Sub dttanggal_ValueChanged(sender As Object, e As EventArgs) Handles dttanggal.ValueChanged
        On Error Resume Next
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
        bukaDB()
        sqlCommand.Connection = sqlConnection
        sqlCommand.CommandType = CommandType.Text
        sqlCommand.CommandText = "select * from mstutupbuku where bulan = '" & Format(dttanggal.Value, "MM") & "' and tahun = '" & Format(dttanggal.Value, "yyyy") & "' and dlt = '0'"
        sqlReader = sqlCommand.ExecuteReader
        If sqlReader.HasRows Then
            Do While sqlReader.Read
                MsgBox("Sudah Terdapat Tutup Buku", MsgBoxStyle.Information, "Perhatian")
                dttanggal.Value = Now()
            Loop
        End If
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
    End Sub

    ''' <summary>
    ''' Columns are built before any lines can be loaded. Each lookup selects its first row, so the
    ''' save has an account, location and customer from the start.
    ''' </summary>
    Private Sub FEDITBARANGKELUAR_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        list_view()
        isilookupakun()
        isilokasi()
        isipelanggan()
    End Sub

    ''' <summary>
    ''' Runs the month check again when the picker loses focus. This query matches mstutupbuku rows
    ''' of that month and year whatever their dlt.
    ''' </summary>
    Private Sub dttanggal_Leave(sender As Object, e As EventArgs) Handles dttanggal.Leave
        On Error Resume Next
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
        bukaDB()
        sqlCommand.Connection = sqlConnection
        sqlCommand.CommandType = CommandType.Text
        sqlCommand.CommandText = "select * from mstutupbuku where bulan = '" & Format(dttanggal.Value, "MM") & "' and tahun = '" & Format(dttanggal.Value, "yyyy") & "'"
        sqlReader = sqlCommand.ExecuteReader
        If sqlReader.HasRows Then
            Do While sqlReader.Read
                MsgBox("Sudah Terdapat Tutup Buku", MsgBoxStyle.Information, "Perhatian")
                dttanggal.Value = Now()
            Loop
        End If
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
    End Sub

    ''' <summary>
    ''' Closes the form only when Yes is chosen. Nothing is saved on this path.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        If CStr(MsgBox("Yakin Keluar Dari Aplikasi?", vbYesNo, "Exit")) = vbYes Then
            Me.Close()
        End If
    End Sub
End Class
