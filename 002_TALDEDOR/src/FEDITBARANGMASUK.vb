' Runs a Windows form for entering one incoming-goods transaction: each item line holds quantity,
' unit, unit price, total and storage location, and is kept as a row of ListView1 whose ten
' columns are created by list_view. Load fills three DevExpress pickers: account, location and
' customer. data_record can reload the saved lines of the code in txtkodepo. Editing happens
' through event handlers that share the form fields and one open reader, and the Enter key moves
' the entry into the list. Button1 then writes the header to trmasukbarangheader and each list row
' to trmasukbarang, logs the action in xyz, shows a receipt and closes. Every query uses the
' shared sqlCommand, sqlReader and sqlConnection, so each step closes any open reader before it
' runs a new command.
Imports MySql.Data.MySqlClient

Public Class FEDITBARANGMASUK
    ''' <summary>
    ''' itemcool is a reusable row buffer for data_record. Only the first ten slots are overwritten
    ''' for each row, to match the ten selected columns.
    ''' </summary>
    Dim itemcool(100) As String, pajak_detail, totalbayar As Decimal
    ''' <summary>
    ''' Only kodeakunpersediaan is read here. isiakun sets it and ListView1_DoubleClick restores it,
    ''' and isitabel writes it into column 6 of each new row.
    ''' </summary>
    Dim kodeakunpenjualan, kodeakunhpp, kodeakunpersediaan As String
    ''' <summary>
    ''' Conversion factor written into column 7 of each line. Every unit change sets it to 1, and
    ''' only ListView1_DoubleClick restores a stored value.
    ''' </summary>
    Dim konversi As Decimal
    Dim blnReported As Boolean = True
    ''' <summary>
    ''' Row key built inside Button1_Click for each inserted line. It is held at class level only as
    ''' a working variable.
    ''' </summary>
    Dim ID As String
    ''' <summary>
    ''' Reloads the saved lines for the code in txtkodepo into ListView1, then refreshes the
    ''' subtotal, which also runs after a failed query.
    ''' </summary>
    Public Sub data_record()
        Try
            ' The ten selected columns follow list_view's column order, with id last at index 9,
            ' which the save uses as the lookup key. MySQL FORMAT(...,0) returns grouped text such
            ' as 1,500, the same shape that the price and total boxes show.
            sqlCommand = New MySqlCommand("select kodebarang, namabarang, qty, satuan, format(harga,0), format(totalharga,0), kodeakun, konversi, kodelokasi, id from vwbarangmasukdetail where kodemasuk = @kodemasuk order by namabarang", sqlConnection)
            sqlCommand.Parameters.AddWithValue("@kodemasuk", txtkodepo.Text)
            ' The reader is opened and then closed before Fill, because the connection can hold
            ' only one open reader and the adapter runs the same command again.
            sqlReader = sqlCommand.ExecuteReader
            sqlAdapter = New MySqlDataAdapter(sqlCommand)
            ds = New DataSet
            If sqlReader IsNot Nothing Then
                If Not sqlReader.IsClosed Then sqlReader.Close()
            End If
            sqlAdapter.Fill(ds, "vwbarangmasukdetail")
            ListView1.Items.Clear()
            ' Each row is copied cell by cell into itemcool, so a view column must exist for each
            ' selected column, in the same order.
            For X As Integer = 0 To ds.Tables(0).Rows.Count - 1
                For i As Integer = 0 To ds.Tables(0).Columns.Count - 1 Step 1
                    itemcool(i) = ds.Tables(0).Rows(X).Item(i).ToString()
                Next
                ' The constructor receives the whole 101-slot buffer, not just the ten filled
                ' slots.
                Dim lvitem As New ListViewItem(itemcool)
                ListView1.Items.Add(lvitem)
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

        hitungsub()
    End Sub
    ''' <summary>
    ''' Proposes the next transaction code in the form MS + yy + MM + the last two characters of
    ''' Form1.DIVISI.Caption + a six-digit counter. The prefix is eight characters when the caption
    ''' has at least two.
    ''' </summary>
    Public Sub kodeotomatis()
        Dim tahun, bulan As String

        bulan = Format(Now, "MM")
        tahun = Format(Now, "yy")
        bukaDB()
        sqlCommand.Connection = sqlConnection
        sqlCommand.CommandType = CommandType.Text
        sqlCommand.Parameters.Clear()
        ' Sorting by the last six characters ascending means the read loop below leaves the
        ' highest existing code in txtkodepo.
        sqlCommand.CommandText = "Select * from trmasukbarangheader where left(kodemasuk, 8)= @kode order by right(kodemasuk, 6) asc"
        sqlCommand.Parameters.AddWithValue("@kode", "MS" & tahun & bulan & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2))
        sqlReader = sqlCommand.ExecuteReader
        ' Every row is read, but only the last one assigned survives, which is the highest
        ' counter.
        If sqlReader.HasRows Then
            While sqlReader.Read
                txtkodepo.Text = sqlReader!kodemasuk
            End While
            ' The counter is the numeric value of the last six characters plus one. A highest code
            ' ending in 000041 gives 42.
            txtkodepo.Text = Val(Microsoft.VisualBasic.Right(txtkodepo.Text, 6)) + 1
            ' The padding restores six digits: 42 has length 2, so 0000 is added and the code ends
            ' in 000042. A result of 1000000 has seven digits, matches no branch, and is left as
            ' the bare number.
            If Len(txtkodepo.Text) = 1 Then
                txtkodepo.Text = "MS" & tahun & bulan & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) & "00000" & txtkodepo.Text & ""
            ElseIf Len(txtkodepo.Text) = 2 Then
                txtkodepo.Text = "MS" & tahun & bulan & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) & "0000" & txtkodepo.Text & ""
            ElseIf Len(txtkodepo.Text) = 3 Then
                txtkodepo.Text = "MS" & tahun & bulan & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) & "000" & txtkodepo.Text & ""
            ElseIf Len(txtkodepo.Text) = 4 Then
                txtkodepo.Text = "MS" & tahun & bulan & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) & "00" & txtkodepo.Text & ""
            ElseIf Len(txtkodepo.Text) = 5 Then
                txtkodepo.Text = "MS" & tahun & bulan & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) & "0" & txtkodepo.Text & ""
            ElseIf Len(txtkodepo.Text) = 6 Then
                txtkodepo.Text = "MS" & tahun & bulan & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) & txtkodepo.Text & ""
            End If
        Else
            ' The first code of the month for this prefix ends in 000001.
            txtkodepo.Text = "MS" & tahun & bulan & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) & "000001"
        End If

        If sqlReader IsNot Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
    End Sub
    ''' <summary>
    ''' Builds the ten columns that every other method indexes by position. The indexes are 0 code,
    ''' 1 name, 2 qty, 3 unit, 4 unit price, 5 total, 6 account, 7 conversion, 8 location and 9 id.
    ''' </summary>
    Public Sub list_view()
        Me.ListView1.View = View.Details
        ListView1.GridLines = True
        ListView1.Columns.Add("Kode Barang", 100, HorizontalAlignment.Left)
        ListView1.Columns.Add("Nama Barang", 300, HorizontalAlignment.Left)
        ListView1.Columns.Add("Qty", 100, HorizontalAlignment.Right)
        ListView1.Columns.Add("Satuan", 100, HorizontalAlignment.Left)
        ListView1.Columns.Add("Harga Satuan", 120, HorizontalAlignment.Right)
        ListView1.Columns.Add("Total Harga", 120, HorizontalAlignment.Right)
        ' Account, conversion and id have width 0. They stay hidden but still carry the values the
        ' save needs.
        ListView1.Columns.Add("KA Persediaan", 0, HorizontalAlignment.Left)
        ListView1.Columns.Add("Konversi", 0, HorizontalAlignment.Right)
        ListView1.Columns.Add("Lokasi", 100, HorizontalAlignment.Left)
        ListView1.Columns.Add("ID", 0, HorizontalAlignment.Left)
    End Sub
    ''' <summary>
    ''' Looks up the current kodebarang in msbarangtitip and copies its kodeakunpenghasilan into
    ''' kodeakunpersediaan. If no row matches, the previous value stays.
    ''' </summary>
    Public Sub isiakun()
        On Error Resume Next
        If sqlReader IsNot Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
        bukaDB()
        sqlCommand.Connection = sqlConnection
        sqlCommand.CommandType = CommandType.Text
        sqlCommand.Parameters.Clear()
        sqlCommand.CommandText = "select * from msbarangtitip where kodebarang = @kodebarang"
        sqlCommand.Parameters.AddWithValue("@kodebarang", kodebarang)
        sqlReader = sqlCommand.ExecuteReader
        If sqlReader.HasRows Then
            While sqlReader.Read

                ' With several matching rows the last one read wins.
                kodeakunpersediaan = sqlReader!kodeakunpenghasilan
            End While
        End If

        If sqlReader IsNot Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
    End Sub
    ''' <summary>
    ''' Refills cbosatuan with every active unit (dlt = '0') defined for the current kodebarang. If
    ''' no row matches, the list is left empty.
    ''' </summary>
    Public Sub isisatuan()
        On Error Resume Next
        If sqlReader IsNot Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
        bukaDB()
        sqlCommand.Connection = sqlConnection
        sqlCommand.CommandType = CommandType.Text
        sqlCommand.Parameters.Clear()
        sqlCommand.CommandText = "select satuan from msbarangkonversi where kodebarang = @kodebarang and dlt = '0'"
        sqlCommand.Parameters.AddWithValue("@kodebarang", kodebarang)
        sqlReader = sqlCommand.ExecuteReader
        ' Clearing happens before HasRows is checked, so units from a previous item never stay in
        ' the list.
        cbosatuan.Items.Clear()
        If sqlReader.HasRows Then
            While sqlReader.Read
                cbosatuan.Items.Add(sqlReader!satuan)
            End While
        End If

        If sqlReader IsNot Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
    End Sub
    ''' <summary>
    ''' Fires on every change of the name text, including assignments made in code. The lookups use
    ''' the shared kodebarang and not the typed text, so callers set kodebarang before they set the
    ''' name.
    ''' </summary>
    Private Sub txtnmbarang_TextChanged(sender As Object, e As EventArgs) Handles txtnmbarang.TextChanged
        isiakun()
        isisatuan()

    End Sub
    ''' <summary>
    ''' Binds LookUpEdit1 to the account list. The code is the stored value, the name is displayed,
    ''' and the search runs on the name column.
    ''' </summary>
    Public Sub isilookupakun()
        Dim datatabel As DataTable = New DataTable
        Try
            bukaDB()
            ds = New DataSet
            ' Only accounts not marked deleted are listed, in account-code order.
            tabel = "Select kodeakun, namaakun from msakun where right(kodeakun, 2) <> '  ' and dlt = '0' order by kodeakun"
            Using adapter As New MySqlDataAdapter(tabel, sqlConnection)
                adapter.Fill(datatabel)
            End Using
        Catch ex As Exception
            MsgBox(ex.ToString)
            Exit Sub
        End Try
        ' Columns.Item(0) needs the query above to have succeeded. After a failed Fill the error
        ' is shown and the picker is left unbound.
        With LookUpEdit1
            .Properties.DataSource = Nothing
            .Properties.DataSource = datatabel
            ' Column 0 becomes the value and column 1 the display text. The save reads the
            ' kodeakun column of the chosen row back through GetColumnValue.
            .Properties.ValueMember = datatabel.Columns.Item(0).ColumnName
            .Properties.DisplayMember = datatabel.Columns.Item(1).ColumnName
            .Properties.AutoSearchColumnIndex = 1
            .Properties.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup
            .Properties.BestFit()
        End With
        If sqlReader IsNot Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If

        ' Selecting the first row gives the save a chosen account even when the user never opens
        ' the picker.
        LookUpEdit1.ItemIndex = 0
    End Sub
    ''' <summary>
    ''' Recomputes the line total as quantity times unit price. With On Error Resume Next, a box
    ''' that cannot be converted leaves txttotal unchanged.
    ''' </summary>
    Public Sub hitungtotal()
        On Error Resume Next
        Dim total As Decimal
        ' CDec reads the grouped text the boxes show under the current culture. Quantity 3 and
        ' price 1,500 give 4500.
        total = CDec(txtqty.Text) * CDec(txtharga.Text)
        txttotal.Text = total
    End Sub
    ''' <summary>
    ''' Binds lookuplokasi to the storage locations, with kodegudang as the value and namagudang as
    ''' the display text.
    ''' </summary>
    Public Sub isilokasi()
        Dim datatabel As DataTable = New DataTable
        Try
            bukaDB()
            ds = New DataSet
            tabel = "Select kodegudang, namagudang from msgudangpenampung"
            Using adapter As New MySqlDataAdapter(tabel, sqlConnection)
                adapter.Fill(datatabel)
            End Using
        Catch ex As Exception
            MsgBox(ex.ToString)
            Exit Sub
        End Try
        With lookuplokasi
            .Properties.DataSource = Nothing
            .Properties.DataSource = datatabel
            ' isitabel reads the kodegudang column of the chosen row into column 8 of each new
            ' line.
            .Properties.ValueMember = datatabel.Columns.Item(0).ColumnName
            .Properties.DisplayMember = datatabel.Columns.Item(1).ColumnName
            .Properties.AutoSearchColumnIndex = 1
            .Properties.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup
            .Properties.BestFit()
        End With
        If sqlReader IsNot Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If

        ' The first location is preselected, so an entered line always has a location code.
        lookuplokasi.ItemIndex = 0
    End Sub
    ''' <summary>
    ''' Binds LookUpEdit2 to the customers in code order. It shows the name and keeps kodepelanggan,
    ''' which the save writes to the header.
    ''' </summary>
    Public Sub isipelanggan()
        Dim datatabel As DataTable = New DataTable
        Try
            bukaDB()
            ds = New DataSet
            ' The popup shows all six selected columns, while value and display use only the first
            ' two.
            tabel = "select kodepelanggan, namapelanggan, alamat, telp, jalursales, kodetingkat from mspelanggan order by kodepelanggan"
            Using adapter As New MySqlDataAdapter(tabel, sqlConnection)
                adapter.Fill(datatabel)
            End Using
        Catch ex As Exception
            MsgBox(ex.ToString)
            Exit Sub
        End Try
        With LookUpEdit2
            .Properties.DataSource = Nothing
            .Properties.DataSource = datatabel
            .Properties.ValueMember = datatabel.Columns.Item(0).ColumnName
            .Properties.DisplayMember = datatabel.Columns.Item(1).ColumnName
            .Properties.AutoSearchColumnIndex = 1
            .Properties.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup
            .Properties.BestFit()
        End With
        If sqlReader IsNot Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If

        LookUpEdit2.ItemIndex = 0
    End Sub
    ''' <summary>
    ''' The list columns are created before any row can be added, and then the three pickers are
    ''' filled and preselected.
    ''' </summary>
    Private Sub FEDITOPNAME_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        list_view()
        isilookupakun()
        isilokasi()
        isipelanggan()
        Control.CheckForIllegalCrossThreadCalls = False
    End Sub
    ''' <summary>
    ''' Keeps the price box in grouped whole-number form and refreshes the line total after each
    ''' change.
    ''' </summary>
    Private Sub txtharga_TextChanged(sender As Object, e As EventArgs) Handles txtharga.TextChanged
        On Error Resume Next
        ' An emptied box becomes 0, so the multiplication in hitungtotal still has a number.
        If txtharga.Text = "" Then
            txtharga.Text = "0"
        End If

        If Len(txtharga.Text) > 0 Then
            ' FormatNumber with 0 decimals rounds and groups the number, so 1500 becomes 1,500
            ' under a culture that groups with commas. Text that cannot be converted is left as
            ' typed, because the error is skipped.
            txtharga.Text = FormatNumber(CDbl(txtharga.Text), 0)
            ' A caret at 0 is moved to the end so typing continues after the digits. Any other
            ' position is kept.
            Dim vPos As Integer = txtharga.SelectionStart.ToString
            If vPos = 0 Then
                txtharga.SelectionStart = Len(txtharga.Text)
                txtharga.SelectionLength = 0
            Else
                txtharga.SelectionStart = vPos
                txtharga.SelectionLength = 0
            End If
        End If
        hitungtotal()
    End Sub
    ''' <summary>
    ''' Pressing Enter in the name box opens the item search form, filtered on the typed name. That
    ''' form is expected to supply kodebarang and the name.
    ''' </summary>
    Private Sub txtnmbarang_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtnmbarang.KeyPress
        If e.KeyChar = Chr(13) Then
            ' transaction is set to MSK before the search form is shown, since the form is shared
            ' with other callers.
            transaksi = "MSK"

            cari_barang()
            FBarangMasukSewa.Show()
            FBarangMasukSewa.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Sets the search grid's filter to names that contain the typed words.
    ''' </summary>
    Public Sub cari_barang()
        Dim myString = txtnmbarang.Text
        ' Doubled single quotes keep the filter literal valid, and spaces become wildcards: gula
        ' pasir becomes %gula%pasir% and matches names that contain both words in that order.
        Dim myNewString = myString.Replace("'", "''").Replace(" ", "%")
        FBarangMasukSewa.GridView1.ActiveFilterString = "[NamaBarang] like '%" & myNewString & "%'"
    End Sub
    ''' <summary>
    ''' Enter in the price box adds the entered line to the list, clears the entry fields and
    ''' refreshes the item count and subtotal. With no name it only moves focus to the name box.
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
    ''' Sums column 5 of all rows into lblsubtotal. The save later reads that label back with CDec
    ''' as the header total.
    ''' </summary>
    Public Sub hitungsub()
        On Error Resume Next
        Dim subtotal As Decimal

        For i As Integer = 0 To ListView1.Items.Count - 1
            ' A row whose total cannot be converted adds nothing, because the error is skipped and
            ' the loop continues.
            subtotal = subtotal + CDec(ListView1.Items(i).SubItems(5).Text)
        Next

        ' Zero needs its own branch: the pattern ###,###.## formats 0 as empty text, which the
        ' save's CDec could not read.
        If subtotal = 0 Then
            lblsubtotal.Text = 0
        Else
            ' Lines of 4500 and 1250.5 give 5750.5, shown as 5,750.5. The decimals appear only
            ' when there are any.
            lblsubtotal.Text = Format(subtotal, "###,###.##")
        End If
    End Sub
    Private Sub ListView1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListView1.SelectedIndexChanged

    End Sub
    ''' <summary>
    ''' Appends one row made from the current entry fields, in list_view's column order. Callers
    ''' clear the fields afterward with bersihdetail.
    ''' </summary>
    Public Sub isitabel()
        Dim ListViewItm As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem()

        ListViewItm.Text = kodebarang
        ListViewItm.SubItems.Add(txtnmbarang.Text)
        ListViewItm.SubItems.Add(txtqty.Text)
        ListViewItm.SubItems.Add(cbosatuan.Text)
        ListViewItm.SubItems.Add(txtharga.Text)
        ListViewItm.SubItems.Add(txttotal.Text)
        ListViewItm.SubItems.Add(kodeakunpersediaan)
        ' konversi is added as its text form and read back with CDec during the save.
        ListViewItm.SubItems.Add(konversi)
        ' The location code is the kodegudang column of the row chosen in lookuplokasi, not the
        ' displayed name.
        ListViewItm.SubItems.Add(CType(Me.lookuplokasi, DevExpress.XtraEditors.LookUpEdit).GetColumnValue("kodegudang").ToString)
        ' A new row carries the transaction code in the id column. The save looks up that value,
        ' and when no trmasukbarang row has it, the save inserts the line under a generated ID.
        ListViewItm.SubItems.Add(txtkodepo.Text)
        ListView1.Items.Add(ListViewItm)

    End Sub
    ''' <summary>
    ''' Keeps the total box in grouped whole-number form, in the same way as the price box.
    ''' </summary>
    Private Sub txttotal_TextChanged(sender As Object, e As EventArgs) Handles txttotal.TextChanged
        On Error Resume Next
        If txttotal.Text = "" Then
            txttotal.Text = "0"
        End If

        If Len(txttotal.Text) > 0 Then
            txttotal.Text = FormatNumber(CDbl(txttotal.Text), 0)
            Dim vPos As Integer = txttotal.SelectionStart.ToString
            If vPos = 0 Then
                txttotal.SelectionStart = Len(txttotal.Text)
                txttotal.SelectionLength = 0
            Else
                txttotal.SelectionStart = vPos
                txttotal.SelectionLength = 0
            End If
        End If
    End Sub
    ''' <summary>
    ''' Recomputes the line total whenever the quantity changes.
    ''' </summary>
    Private Sub txtqty_TextChanged(sender As Object, e As EventArgs) Handles txtqty.TextChanged
        On Error Resume Next
        ' While no item is entered, the quantity is forced to 1. This applies even when code sets
        ' it, as bersihdetail does.
        If txtnmbarang.Text = "" Then
            txtqty.Text = 1
        End If
        hitungtotal()
    End Sub
    ''' <summary>
    ''' Writes a history row to xyz with edit count 0 for a newly saved transaction, stamped with
    ''' the current user from Form1 and the local time.
    ''' </summary>
    Public Sub tambahtrhistori()
        If sqlReader IsNot Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
        Try
            ' Only the counter is fixed at 0 here. Each later edit stores a higher count through
            ' edittrhistori.
            sqlCommand = New MySqlCommand("insert xyz (kodepengguna, namapengguna, kodetransaksi, status, jumlahedit, tanggal) values(@kodepengguna, @namapengguna, @kodetransaksi, @status, 0, @tanggal)", sqlConnection)
            sqlCommand.Parameters.AddWithValue("@kodepengguna", Form1.KODE.Caption)
            sqlCommand.Parameters.AddWithValue("@namapengguna", Form1.NAMA.Caption)
            sqlCommand.Parameters.AddWithValue("@kodetransaksi", txtkodepo.Text)
            sqlCommand.Parameters.AddWithValue("@status", "TAMBAH OPNAME-" & txtkodepo.Text)
            sqlCommand.Parameters.AddWithValue("@tanggal", Format(Now, "yyyy-MM-dd HH:mm:ss"))
            ' The insert runs through ExecuteReader, so the shared reader must be closed afterward
            ' before the next command.
            sqlReader = sqlCommand.ExecuteReader
            sqlReader.Read()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        If sqlReader IsNot Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
    End Sub
    ''' <summary>
    ''' Takes the latest logged edit count and writes it plus one; a last count of 2 logs 3. With no
    ''' earlier log row, editan is 0 and 1 is logged.
    ''' </summary>
    Public Sub edittrhistori()
        ambiledit()
        editan = editan + 1
        If sqlReader IsNot Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
        Try
            sqlCommand = New MySqlCommand("insert xyz (kodepengguna, namapengguna, kodetransaksi, status, jumlahedit, tanggal) values(@kodepengguna, @namapengguna, @kodetransaksi, @status, @jumlahedit, @tanggal)", sqlConnection)
            sqlCommand.Parameters.AddWithValue("@kodepengguna", Form1.KODE.Caption)
            sqlCommand.Parameters.AddWithValue("@namapengguna", Form1.NAMA.Caption)
            sqlCommand.Parameters.AddWithValue("@kodetransaksi", txtkodepo.Text)
            sqlCommand.Parameters.AddWithValue("@status", "EDIT OPNAME-" & txtkodepo.Text)
            sqlCommand.Parameters.AddWithValue("@jumlahedit", CDec(editan))
            sqlCommand.Parameters.AddWithValue("@tanggal", Format(Now, "yyyy-MM-dd HH:mm:ss"))
            sqlReader = sqlCommand.ExecuteReader
            sqlReader.Read()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        If sqlReader IsNot Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
    End Sub
    ''' <summary>
    ''' Loads into the shared editan the edit count of the most recent xyz row for the current code.
    ''' </summary>
    Public Sub ambiledit()
        If sqlReader IsNot Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
        bukaDB()
        sqlCommand.Connection = sqlConnection
        sqlCommand.CommandType = CommandType.Text
        sqlCommand.Parameters.Clear()
        ' Only the newest row by tanggal is read, so the count comes from the latest log entry.
        sqlCommand.CommandText = "select jumlahedit from xyz where kodetransaksi = @kodetransaksi order by tanggal desc limit 1"
        sqlCommand.Parameters.AddWithValue("@kodetransaksi", txtkodepo.Text)
        sqlReader = sqlCommand.ExecuteReader
        ' Resetting first means a code with no log rows yields 0.
        editan = 0
        If sqlReader.HasRows Then
            While sqlReader.Read
                editan = sqlReader!jumlahedit
            End While
        End If

        If sqlReader IsNot Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
    End Sub

    ''' <summary>
    ''' Saves the header, then rewrites the lines. If no header exists for the code, it is inserted
    ''' with the picked date and logged as new. Otherwise it is updated with the current time as
    ''' tanggaledit and logged as an edit. No transaction wraps these steps: an error in one
    ''' statement is shown and the remaining statements still run, except that a failed header write
    ''' or line insert stops the save and leaves the form open.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        ' Checks whether a header already exists for the code. That decides between the
        ' new-transaction path and the edit path.
        bukaDB()
        sqlCommand = New MySqlCommand("Select * from trmasukbarangheader where kodemasuk = @kodemasuk", sqlConnection)
        sqlCommand.Parameters.AddWithValue("@kodemasuk", txtkodepo.Text)
        sqlReader = sqlCommand.ExecuteReader
        ' Read is called before HasRows, but only HasRows decides the branch.
        sqlReader.Read()
        ' New path: insert the header, clear any lines under this code, write each list row, then
        ' log the creation.
        If sqlReader.HasRows = False Then
            If sqlReader IsNot Nothing Then
                If Not sqlReader.IsClosed Then sqlReader.Close()
            End If
            Try
                ' On this path tanggaledit holds the date picked in dttanggal. The edit path
                ' stores the current time instead.
                sqlCommand = New MySqlCommand("insert into trmasukbarangheader(kodemasuk, tanggaledit, total, keterangan, kodeakun, kodepelanggan) values(@kodemasuk, @tanggaledit, @total, @keterangan, @kodeakun, @kodepelanggan)", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@kodemasuk", txtkodepo.Text)
                sqlCommand.Parameters.AddWithValue("@tanggaledit", Format(dttanggal.Value, "yyyy-MM-dd HH:mm:ss"))
                sqlCommand.Parameters.AddWithValue("@total", CDec(lblsubtotal.Text))
                sqlCommand.Parameters.AddWithValue("@keterangan", txtketerangan.Text)
                sqlCommand.Parameters.AddWithValue("@kodeakun", CType(Me.LookUpEdit1, DevExpress.XtraEditors.LookUpEdit).GetColumnValue("kodeakun").ToString)
                sqlCommand.Parameters.AddWithValue("@kodepelanggan", CType(Me.LookUpEdit2, DevExpress.XtraEditors.LookUpEdit).GetColumnValue("kodepelanggan").ToString)
                sqlReader = sqlCommand.ExecuteReader
                sqlReader.Read()

            Catch ex As Exception
                MsgBox(ex.ToString)
                Exit Sub
            End Try
            If sqlReader IsNot Nothing Then
                If Not sqlReader.IsClosed Then sqlReader.Close()
            End If
            Try
                ' Any existing lines for this code are removed first, so the list rows below
                ' become the full set of lines.
                sqlCommand = New MySqlCommand("delete from trmasukbarang where kodemasuk = @kodemasuk", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@kodemasuk", txtkodepo.Text)
                sqlReader = sqlCommand.ExecuteReader
                sqlReader.Read()

            Catch ex As Exception
                MsgBox(ex.ToString)
            End Try
            If sqlReader IsNot Nothing Then
                If Not sqlReader.IsClosed Then sqlReader.Close()
            End If
            ' Each list row is looked up by its id column (index 9). It is inserted if no row has
            ' that id, and updated in place otherwise.
            For i = 0 To ListView1.Items.Count - 1
                If sqlReader IsNot Nothing Then
                    If Not sqlReader.IsClosed Then sqlReader.Close()
                End If
                ' bukaDB runs for every row, and the reader is closed before and after, so the
                ' lookup and the write never share an open reader.
                bukaDB()
                If sqlReader IsNot Nothing Then
                    If Not sqlReader.IsClosed Then sqlReader.Close()
                End If
                sqlCommand = New MySqlCommand("select * from trmasukbarang where id = @id", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@id", ListView1.Items(i).SubItems(9).Text)
                sqlReader = sqlCommand.ExecuteReader
                sqlReader.Read()
                If sqlReader.HasRows = False Then
                    If sqlReader IsNot Nothing Then
                        If Not sqlReader.IsClosed Then sqlReader.Close()
                    End If
                    Try
                        ' The generated key is item code + transaction code + "-" + row index.
                        ' Item B01 at index 2 gets B01 + code + -2.
                        ID = ListView1.Items(i).SubItems(0).Text & txtkodepo.Text & "-" & i
                        sqlCommand = New MySqlCommand("insert into trmasukbarang(kodemasuk, kodebarang, qty, satuan, harga, totalharga, kodeakun, konversi, kodelokasi, ID) values(@kodemasuk, @kodebarang, @qty, @satuan, @harga, @totalharga, @kodeakun, @konversi, @kodelokasi, @ID)", sqlConnection)
                        sqlCommand.Parameters.AddWithValue("@kodemasuk", txtkodepo.Text)
                        sqlCommand.Parameters.AddWithValue("@kodebarang", ListView1.Items(i).SubItems(0).Text)
                        sqlCommand.Parameters.AddWithValue("@qty", CDec(ListView1.Items(i).SubItems(2).Text))
                        sqlCommand.Parameters.AddWithValue("@satuan", ListView1.Items(i).SubItems(3).Text)
                        sqlCommand.Parameters.AddWithValue("@harga", CDec(ListView1.Items(i).SubItems(4).Text))
                        sqlCommand.Parameters.AddWithValue("@totalharga", CDec(ListView1.Items(i).SubItems(5).Text))
                        sqlCommand.Parameters.AddWithValue("@kodeakun", ListView1.Items(i).SubItems(6).Text)
                        sqlCommand.Parameters.AddWithValue("@konversi", CDec(ListView1.Items(i).SubItems(7).Text))
                        sqlCommand.Parameters.AddWithValue("@kodelokasi", ListView1.Items(i).SubItems(8).Text)
                        sqlCommand.Parameters.AddWithValue("@ID", ID)
                        sqlReader = sqlCommand.ExecuteReader
                        sqlReader.Read()
                    Catch ex As Exception
                        MsgBox(ex.ToString)
                        Exit Sub
                    End Try
                    If sqlReader IsNot Nothing Then
                        If Not sqlReader.IsClosed Then sqlReader.Close()
                    End If
                Else
                    If sqlReader IsNot Nothing Then
                        If Not sqlReader.IsClosed Then sqlReader.Close()
                    End If
                    Try
                        ' The update matches on the id held in column 9 and rewrites every other
                        ' field, including kodemasuk and kodebarang.
                        sqlCommand = New MySqlCommand("update trmasukbarang set qty=@qty, satuan=@satuan, harga=@harga, totalharga=@totalharga, kodeakun=@kodeakun, konversi=@konversi, kodelokasi=@kodelokasi, kodemasuk = @kodemasuk, kodebarang = @kodebarang where id = @id", sqlConnection)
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
                    If sqlReader IsNot Nothing Then
                        If Not sqlReader.IsClosed Then sqlReader.Close()
                    End If
                End If
            Next

            ' History is written only once all rows have been processed. A row insert that fails
            ' exits earlier, and then nothing is logged.
            tambahtrhistori()
            If sqlReader IsNot Nothing Then
                If Not sqlReader.IsClosed Then sqlReader.Close()
            End If

        Else
            ' Edit path: editan is loaded first so that the generated IDs below include the
            ' current edit count.
            ambiledit()
            If sqlReader IsNot Nothing Then
                If Not sqlReader.IsClosed Then sqlReader.Close()
            End If
            Try
                ' The account and customer come from the rows currently chosen in the two pickers.
                sqlCommand = New MySqlCommand("update trmasukbarangheader set keterangan=@keterangan, tanggaledit=@tanggaledit, total = @total, kodeakun=@kodeakun, kodepelanggan = @kodepelanggan where kodemasuk = @kodemasuk", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@keterangan", txtketerangan.Text)
                ' The header's tanggaledit becomes the time of this edit, not the date in
                ' dttanggal.
                sqlCommand.Parameters.AddWithValue("@tanggaledit", Format(Now, "yyyy-MM-dd HH:mm:ss"))
                sqlCommand.Parameters.AddWithValue("@total", CDec(lblsubtotal.Text))
                sqlCommand.Parameters.AddWithValue("@kodeakun", CType(Me.LookUpEdit1, DevExpress.XtraEditors.LookUpEdit).GetColumnValue("kodeakun").ToString)
                sqlCommand.Parameters.AddWithValue("@kodepelanggan", CType(Me.LookUpEdit2, DevExpress.XtraEditors.LookUpEdit).GetColumnValue("kodepelanggan").ToString)
                sqlCommand.Parameters.AddWithValue("@kodemasuk", txtkodepo.Text)
                sqlReader = sqlCommand.ExecuteReader
                sqlReader.Read()

            Catch ex As Exception
                MsgBox(ex.ToString)
                Exit Sub
            End Try
            If sqlReader IsNot Nothing Then
                If Not sqlReader.IsClosed Then sqlReader.Close()
            End If
            Try
                sqlCommand = New MySqlCommand("delete from trmasukbarang where kodemasuk = @kodemasuk", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@kodemasuk", txtkodepo.Text)
                sqlReader = sqlCommand.ExecuteReader
                sqlReader.Read()

            Catch ex As Exception
                MsgBox(ex.ToString)
            End Try
            If sqlReader IsNot Nothing Then
                If Not sqlReader.IsClosed Then sqlReader.Close()
            End If
            ' Writes the rows the same way as the new path, except for how inserted keys are
            ' generated.
            For i = 0 To ListView1.Items.Count - 1
                If sqlReader IsNot Nothing Then
                    If Not sqlReader.IsClosed Then sqlReader.Close()
                End If
                bukaDB()
                If sqlReader IsNot Nothing Then
                    If Not sqlReader.IsClosed Then sqlReader.Close()
                End If
                sqlCommand = New MySqlCommand("select * from trmasukbarang where ID = @id", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@id", ListView1.Items(i).SubItems(9).Text)
                sqlReader = sqlCommand.ExecuteReader
                sqlReader.Read()
                If sqlReader.HasRows = False Then
                    If sqlReader IsNot Nothing Then
                        If Not sqlReader.IsClosed Then sqlReader.Close()
                    End If
                    Try
                        ' Inserted keys here embed the edit count read earlier: with editan 2, the
                        ' row at index 0 gets item + code + -E20.
                        ID = ListView1.Items(i).SubItems(0).Text & txtkodepo.Text & "-E" & editan & i
                        sqlCommand = New MySqlCommand("insert into trmasukbarang(kodemasuk, kodebarang, qty, satuan, harga, totalharga, kodeakun, konversi, kodelokasi, ID) values(@kodemasuk, @kodebarang, @qty, @satuan, @harga, @totalharga, @kodeakun, @konversi, @kodelokasi, @ID)", sqlConnection)
                        sqlCommand.Parameters.AddWithValue("@kodemasuk", txtkodepo.Text)
                        sqlCommand.Parameters.AddWithValue("@kodebarang", ListView1.Items(i).SubItems(0).Text)
                        sqlCommand.Parameters.AddWithValue("@qty", CDec(ListView1.Items(i).SubItems(2).Text))
                        sqlCommand.Parameters.AddWithValue("@satuan", ListView1.Items(i).SubItems(3).Text)
                        sqlCommand.Parameters.AddWithValue("@harga", CDec(ListView1.Items(i).SubItems(4).Text))
                        sqlCommand.Parameters.AddWithValue("@totalharga", CDec(ListView1.Items(i).SubItems(5).Text))
                        sqlCommand.Parameters.AddWithValue("@kodeakun", ListView1.Items(i).SubItems(6).Text)
                        sqlCommand.Parameters.AddWithValue("@konversi", CDec(ListView1.Items(i).SubItems(7).Text))
                        sqlCommand.Parameters.AddWithValue("@kodelokasi", ListView1.Items(i).SubItems(8).Text)
                        sqlCommand.Parameters.AddWithValue("@ID", ID)
                        sqlReader = sqlCommand.ExecuteReader
                        sqlReader.Read()
                    Catch ex As Exception
                        MsgBox(ex.ToString)
                        Exit Sub
                    End Try
                    If sqlReader IsNot Nothing Then
                        If Not sqlReader.IsClosed Then sqlReader.Close()
                    End If
                Else
                    If sqlReader IsNot Nothing Then
                        If Not sqlReader.IsClosed Then sqlReader.Close()
                    End If
                    Try
                        ID = ListView1.Items(i).SubItems(0).Text & txtkodepo.Text & "-" & editan & i
                        sqlCommand = New MySqlCommand("update trmasukbarang set qty=@qty, satuan=@satuan, harga=@harga, totalharga=@totalharga, kodeakun=@kodeakun, konversi=@konversi, kodelokasi=@kodelokasi,  kodemasuk = @kodemasuk, kodebarang = @kodebarang where id = @id", sqlConnection)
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
                    If sqlReader IsNot Nothing Then
                        If Not sqlReader.IsClosed Then sqlReader.Close()
                    End If
                End If
            Next
            ' edittrhistori runs ambiledit again and logs that count plus one.
            edittrhistori()
        End If


        If sqlReader IsNot Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
        ' kodejurnal carries the code to the receipt form, which is shown modally before the list
        ' form is refreshed and this form closes.
        kodejurnal = txtkodepo.Text
        FCETAKBUKTIBARANGMASUK.ShowDialog()

        ' Any open list form of type FLISTBARANGMASUK reloads its records so that it shows the
        ' saved transaction.
        Call AccessControlHelper.RefreshOpenFormDataRecord(GetType(FLISTBARANGMASUK))

        Me.Close()
    End Sub
    ''' <summary>
    ''' Choosing a unit looks up the price for the current item and unit in msbarangtitip and resets
    ''' the conversion to 1.
    ''' </summary>
    Private Sub cbosatuan_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbosatuan.SelectedIndexChanged
        On Error Resume Next
        If sqlReader IsNot Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
        bukaDB()
        sqlCommand.Connection = sqlConnection
        sqlCommand.CommandType = CommandType.Text
        sqlCommand.Parameters.Clear()
        ' When no row matches the pair, the price box keeps its old value.
        sqlCommand.CommandText = "select hargasatuan from msbarangtitip where kodebarang = @kodebarang and satuan = @satuan"
        sqlCommand.Parameters.AddWithValue("@kodebarang", kodebarang)
        sqlCommand.Parameters.AddWithValue("@satuan", cbosatuan.Text)
        sqlReader = sqlCommand.ExecuteReader
        If sqlReader.HasRows Then
            While sqlReader.Read
                ' Setting the price raises txtharga_TextChanged, which reformats the price and
                ' recomputes the line total.
                txtharga.Text = sqlReader!hargasatuan
                konversi = 1
            End While
        End If

        If sqlReader IsNot Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
    End Sub
    ''' <summary>
    ''' Resets the entry fields after a line has been added.
    ''' </summary>
    Public Sub bersihdetail()
        kodebarang = ""
        txtnmbarang.Text = ""
        ' The name is already empty at this point, so txtqty_TextChanged replaces this 0 with 1,
        ' and the cleared form shows a quantity of 1 with a total of 0.
        txtqty.Text = 0
        cbosatuan.Items.Clear()
        txtharga.Text = 0
        txttotal.Text = 0
    End Sub


    ''' <summary>
    ''' Moves the selected row back into the entry fields and removes it from the list. Pressing
    ''' Enter afterward adds it again as a new row.
    ''' </summary>
    Private Sub ListView1_DoubleClick(sender As Object, e As EventArgs) Handles ListView1.DoubleClick
        ' kodebarang is set before the name, because setting the name runs isiakun and isisatuan
        ' for the item that is current at that moment.
        kodebarang = ListView1.SelectedItems(0).SubItems(0).Text
        txtnmbarang.Text = ListView1.SelectedItems(0).SubItems(1).Text
        txtqty.Text = CDec(ListView1.SelectedItems(0).SubItems(2).Text)
        ' Setting the unit text fires cbosatuan_TextChanged, which sets konversi to 1. The stored
        ' conversion is restored afterward.
        cbosatuan.Text = ListView1.SelectedItems(0).SubItems(3).Text
        txtharga.Text = CDec(ListView1.SelectedItems(0).SubItems(4).Text)
        txttotal.Text = CDec(ListView1.SelectedItems(0).SubItems(5).Text)
        kodeakunpersediaan = ListView1.SelectedItems(0).SubItems(6).Text
        ' This must stay after the unit assignment, or the stored conversion would be replaced by
        ' 1.
        konversi = ListView1.SelectedItems(0).SubItems(7).Text
        lookuplokasi.EditValue = ListView1.SelectedItems(0).SubItems(8).Text
        ' The removed row's id column is lost. When the row is added again, isitabel fills that
        ' column with the transaction code.
        ListView1.SelectedItems(0).Remove()

        lblitem.Text = ListView1.Items.Count
        hitungsub()
    End Sub

    ''' <summary>
    ''' Any typed or selected unit sets the conversion factor back to 1.
    ''' </summary>
    Private Sub cbosatuan_TextChanged(sender As Object, e As EventArgs) Handles cbosatuan.TextChanged
        konversi = 1
    End Sub

    ''' <summary>
    ''' Enter in the quantity box adds the line just as Enter in the price box does, then returns
    ''' focus to the name box for the next item.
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
    ''' Rejects a date whose month and year have an active closing record (dlt = '0') in
    ''' mstutupbuku. It warns and resets the picker to the current time.
    ''' </summary>
    Private Sub dttanggal_ValueChanged(sender As Object, e As EventArgs) Handles dttanggal.ValueChanged
        On Error Resume Next
        If sqlReader IsNot Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
        bukaDB()
        sqlCommand.Connection = sqlConnection
        sqlCommand.CommandType = CommandType.Text
        sqlCommand.Parameters.Clear()
        ' Month is compared as two digits and year as four, both taken from the picked date.
        sqlCommand.CommandText = "select * from mstutupbuku where bulan = @bulan and tahun = @tahun and dlt = '0'"
        sqlCommand.Parameters.AddWithValue("@bulan", Format(dttanggal.Value, "MM"))
        sqlCommand.Parameters.AddWithValue("@tahun", Format(dttanggal.Value, "yyyy"))
        sqlReader = sqlCommand.ExecuteReader
        If sqlReader.HasRows Then
            While sqlReader.Read
                MsgBox("Sudah Terdapat Tutup Buku", MsgBoxStyle.Information, "Perhatian")
                ' Setting Value raises this handler again for the new date.
                dttanggal.Value = Now
            End While
        End If

        If sqlReader IsNot Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
    End Sub

    ''' <summary>
    ''' Performs the same closing check when focus leaves the picker, but this query also matches
    ''' closing rows whatever their dlt value.
    ''' </summary>
    Private Sub dttanggal_Leave(sender As Object, e As EventArgs) Handles dttanggal.Leave
        On Error Resume Next
        If sqlReader IsNot Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
        bukaDB()
        sqlCommand.Connection = sqlConnection
        sqlCommand.CommandType = CommandType.Text
        sqlCommand.Parameters.Clear()
        ' Without the dlt filter, a row marked deleted in mstutupbuku still blocks the date here.
        sqlCommand.CommandText = "select * from mstutupbuku where bulan = @bulan and tahun = @tahun"
        sqlCommand.Parameters.AddWithValue("@bulan", Format(dttanggal.Value, "MM"))
        sqlCommand.Parameters.AddWithValue("@tahun", Format(dttanggal.Value, "yyyy"))
        sqlReader = sqlCommand.ExecuteReader
        If sqlReader.HasRows Then
            While sqlReader.Read
                MsgBox("Sudah Terdapat Tutup Buku", MsgBoxStyle.Information, "Perhatian")
                dttanggal.Value = Now
            End While
        End If

        If sqlReader IsNot Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
    End Sub

    ''' <summary>
    ''' Asks for confirmation and then closes only this form, without saving.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        If MsgBox("Yakin Keluar Dari Aplikasi?", vbYesNo, "Exit") = vbYes Then
            Me.Close()
        End If
    End Sub
End Class
