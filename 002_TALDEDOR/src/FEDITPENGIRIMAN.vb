''' <summary>
''' Builds or updates a shipment record in trkirimheader from a set of invoices picked in ListView1.
''' On load the form lays out the list columns, generates the next shipment code into txtkodepo, and
''' fills the driver, truck and route pickers. Button3 fills the list with invoices from
''' vwdatafakturbelumkirim, and hitung keeps the total and item count labels current. Button1 writes
''' the header, rebuilds the trkirimdetail rows, stamps each checked invoice in trsiheader with the
''' code, logs a history row and closes the form. Every method runs through the shared sqlCommand
''' and sqlReader on one connection, so each closes any open reader before running a command.
''' </summary>
Public Class FEDITPENGIRIMAN
    ''' <summary>
    ''' filterarea holds the optional route clause that applydata appends to its query, or an empty
    ''' string when the route filter is off.
    ''' </summary>
    Dim filternamasales, filterarea As String
    ''' <summary>
    ''' Loads the active routes (dlt = '0') into LookUpEdit2, bound by kodejalur and shown by
    ''' namajalur.
    ''' </summary>
    Sub isijalursales()
        Dim th As New DataTable
        Try
            Call bukaDB()
            ds = New DataSet
            ' The DataSet assigned just above is not used here; the rows go into the local table
            ' th.
            tabel = "select kodejalur, namajalur from msjalur where dlt = '0'"
            Using da As New MySql.Data.MySqlClient.MySqlDataAdapter(tabel, sqlConnection)
                da.Fill(th)
            End Using
        Catch ex As Exception
            MsgBox(ex.ToString)
            Exit Sub
        End Try
        ' Binding is reached only when the query succeeded, because the Catch exits first.
        With LookUpEdit2
            .Properties.DataSource = Nothing
            .Properties.DataSource = th
            .Properties.ValueMember = th.Columns(0).ColumnName
            .Properties.DisplayMember = th.Columns(1).ColumnName
            ' Column index 1 is namajalur, so typing in the lookup searches route names rather
            ' than codes.
            .Properties.AutoSearchColumnIndex = 1
            .Properties.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup
            .Properties.BestFit()
        End With
        ' The adapter does not use sqlReader; this only clears any reader left open by an earlier
        ' call.
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
        ' Selects the first route so that GetColumnValue("namajalur") has a value when applydata
        ' or Button1 reads it.
        LookUpEdit2.ItemIndex = 0
    End Sub
    ''' <summary>
    ''' Sums column 6 (the formatted total) of every list row into lbltotal and shows the row count
    ''' in lblitem.
    ''' </summary>
    Sub hitung()
        ' With Resume Next, a row whose total text fails to convert to Decimal is skipped and the
        ' sum keeps going.
        On Error Resume Next
        Dim total As Decimal
        For I = 0 To Me.ListView1.Items.Count - 1
            total = total + ListView1.Items(I).SubItems(6).Text
        Next
        ' The custom format adds group separators and up to two decimals, so 1234567.5 shows as
        ' 1,234,567.5.
        lbltotal.Text = Format(total, "####,###.##")
        lblitem.Text = ListView1.Items.Count
    End Sub
    ''' <summary>
    ''' Sets txtkodepo to the next free shipment code: "KR", two-digit year, two-digit month, the
    ''' last two characters of Form1.KODE.Caption, then a six-digit sequence.
    ''' </summary>
    Sub kodeotomatis()
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
        ' Month and year come from the clock, so the sequence restarts at 000001 whenever the
        ' eight-character prefix changes.
        Dim bulan As String = Format(Now, "MM")
        Dim tahun As String = Format(Now, "yy")
        Call bukaDB()
        sqlCommand.Connection = sqlConnection
        sqlCommand.CommandType = CommandType.Text
        ' The prefix is 2 + 2 + 2 + 2 = 8 characters, matching left(kodekirim, 8), and rows sort
        ' by the six-digit tail in ascending order.
        sqlCommand.CommandText = "Select * from trkirimheader where left(kodekirim, 8)= @prefix " & "order by right(kodekirim, 6) asc"
        sqlCommand.Parameters.Clear()
        ' Parameters are cleared first because sqlCommand is shared and may still hold values from
        ' an earlier query.
        sqlCommand.Parameters.AddWithValue("@prefix", "KR" & tahun & bulan & Microsoft.VisualBasic.Right(Form1.KODE.Caption, 2))
        sqlReader = sqlCommand.ExecuteReader
        If sqlReader.HasRows Then
            ' Because rows come back in ascending order, the loop leaves the highest existing code
            ' in txtkodepo.
            While sqlReader.Read
                txtkodepo.Text = sqlReader!kodekirim
            End While
            ' Val of the last six characters plus one; for example, a tail of "000041" gives 41 +
            ' 1 = 42.
            txtkodepo.Text = Microsoft.VisualBasic.Val(Microsoft.VisualBasic.Right(txtkodepo.Text, 6)) + 1
            ' The branches pad the number back to six digits by its length; 42 has length 2, gets
            ' "0000", and becomes "000042" after the prefix.
            If Len(txtkodepo.Text) = 1 Then
                txtkodepo.Text = "KR" & tahun & bulan & Microsoft.VisualBasic.Right(Form1.KODE.Caption, 2) & "00000" & txtkodepo.Text & ""
            ElseIf Len(txtkodepo.Text) = 2 Then
                txtkodepo.Text = "KR" & tahun & bulan & Microsoft.VisualBasic.Right(Form1.KODE.Caption, 2) & "0000" & txtkodepo.Text & ""
            ElseIf Len(txtkodepo.Text) = 3 Then
                txtkodepo.Text = "KR" & tahun & bulan & Microsoft.VisualBasic.Right(Form1.KODE.Caption, 2) & "000" & txtkodepo.Text & ""
            ElseIf Len(txtkodepo.Text) = 4 Then
                txtkodepo.Text = "KR" & tahun & bulan & Microsoft.VisualBasic.Right(Form1.KODE.Caption, 2) & "00" & txtkodepo.Text & ""
            ElseIf Len(txtkodepo.Text) = 5 Then
                txtkodepo.Text = "KR" & tahun & bulan & Microsoft.VisualBasic.Right(Form1.KODE.Caption, 2) & "0" & txtkodepo.Text & ""
            ElseIf Len(txtkodepo.Text) = 6 Then
                txtkodepo.Text = "KR" & tahun & bulan & Microsoft.VisualBasic.Right(Form1.KODE.Caption, 2) & txtkodepo.Text & ""
            End If
        Else
            ' No code yet carries this prefix, so the sequence starts at 000001.
            txtkodepo.Text = "KR" & tahun & bulan & Microsoft.VisualBasic.Right(Form1.KODE.Caption, 2) & "000001"
        End If
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
    End Sub
    ''' <summary>
    ''' Defines the eight list columns; indices 0 (invoice code) and 6 (total) are the ones read
    ''' back by hitung and Button1.
    ''' </summary>
    Sub list_view()
        ListView1.View = View.Details
        ListView1.GridLines = True
        ListView1.Columns.Add("Kode Penjualan", 120, HorizontalAlignment.Left)
        ListView1.Columns.Add("Tanggal", 130, HorizontalAlignment.Left)
        ListView1.Columns.Add("Nama Pelanggan", 200, HorizontalAlignment.Left)
        ListView1.Columns.Add("Alamat", 400, HorizontalAlignment.Left)
        ListView1.Columns.Add("Salesman", 150, HorizontalAlignment.Left)
        ListView1.Columns.Add("Jalur Sales", 150, HorizontalAlignment.Left)
        ListView1.Columns.Add("Total", 100, HorizontalAlignment.Right)
        ' Width 0 keeps this eighth column hidden.
        ListView1.Columns.Add("ID", 0, HorizontalAlignment.Left)
    End Sub
    ''' <summary>
    ''' Row buffer reused for every list item; each row overwrites only as many slots as the query
    ''' has columns, which is seven here.
    ''' </summary>
    Dim itemcool(100) As String
    Dim plg As String
    ''' <summary>
    ''' Fills the list with invoices from vwdatafakturbelumkirim dated between the two pickers,
    ''' optionally narrowed by customer name and route, then checks every row and refreshes the
    ''' totals.
    ''' </summary>
    Sub applydata()
        Dim filterplg As String
        Dim namajalur As String = ""
        ' The customer clause compares for an exact match with txtfilterpelanggan.Text, not a
        ' partial one.
        If CHPELANGGAN.Checked Then
            filterplg = " and namapelanggan = @namapelanggan"
            plg = ""
        Else
            filterplg = ""
            plg = ""
        End If
        ' The route filter uses the display name of the selected route, matched against the view's
        ' namajalur column.
        If Chjalursales.Checked = True Then
            namajalur = LookUpEdit2.GetColumnValue("namajalur").ToString
            filterarea = " and namajalur = @namajalur"
        Else
            filterarea = ""
        End If

        ' This method calls no bukaDB and runs on sqlConnection as it was left by earlier calls
        ' such as the load sequence.
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
        Try
            ' Column order here must match list_view: code, date, customer, address, salesman,
            ' route, formatted subtotal.
            sqlCommand = New MySql.Data.MySqlClient.MySqlCommand("select kodesi, tanggalfaktur, namapelanggan, alamat, namasales, namajalur, format(subtotal,0) from vwdatafakturbelumkirim where tanggalfaktur >= @dari and tanggalfaktur <= @sampai" + filterplg + filterarea + "", sqlConnection)
            ' The time parts stretch the range over whole days, from the start of the first date
            ' to 23:59:59 of the last.
            sqlCommand.Parameters.AddWithValue("@dari", Format(DateTimePicker1.Value, "yyyy-MM-dd 00:00:00"))
            sqlCommand.Parameters.AddWithValue("@sampai", Format(DateTimePicker2.Value, "yyyy-MM-dd 23:59:59"))
            ' Both filter parameters are bound every time; each takes effect only when its clause
            ' was appended above.
            sqlCommand.Parameters.AddWithValue("@namajalur", namajalur)
            sqlCommand.Parameters.AddWithValue("@namapelanggan", txtfilterpelanggan.Text)
            sqlReader = sqlCommand.ExecuteReader
            ' The adapter reruns the same command during Fill, and the reader opened just above
            ' has to be closed first because the connection allows one open reader.
            sqlAdapter = New MySql.Data.MySqlClient.MySqlDataAdapter(sqlCommand)
            ds = New DataSet
            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then sqlReader.Close()
            End If
            ' The rows land in ds.Tables(0), which the loop below reads.
            sqlAdapter.Fill(ds, "vwdatafakturbelumkirim")
            ListView1.Items.Clear()
            Dim LItems As ListViewItem
            ' The row index i equals the new item's index because the list was cleared first, so
            ' Items(i) is the item just added.
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                For j As Integer = 0 To ds.Tables(0).Columns.Count - 1
                    itemcool(j) = ds.Tables(0).Rows(i)(j).ToString
                Next
                LItems = New ListViewItem(itemcool)
                ListView1.Items.Add(LItems)
                ' New rows start checked; Button1 saves only the checked items, so unchecking a
                ' row leaves it out of the shipment.
                ListView1.Items(i).Checked = True

            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        ' Runs even after a failed query, so the labels then show the empty list's zero total.
        hitung()
    End Sub
    ''' <summary>
    ''' Fills ComboBoxEdit1 with every distinct driver name found in earlier shipment headers;
    ''' errors are skipped silently.
    ''' </summary>
    Sub isisopir()
        On Error Resume Next
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
        Call bukaDB()
        sqlCommand.Connection = sqlConnection
        sqlCommand.CommandType = CommandType.Text
        ' Parameters are not cleared; this query has no placeholders, so leftover values are not
        ' referenced.
        sqlCommand.CommandText = "select distinct(sopir) as sopir from trkirimheader"
        sqlReader = sqlCommand.ExecuteReader
        ComboBoxEdit1.Properties.Items.Clear()
        If sqlReader.HasRows Then
            While sqlReader.Read
                ComboBoxEdit1.Properties.Items.Add(sqlReader!sopir)
            End While
        End If

        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
        ' Preselects the first driver; with an empty list the error is swallowed by Resume Next.
        ComboBoxEdit1.SelectedIndex = 0
    End Sub
    ''' <summary>
    ''' Fills ComboBoxEdit2 with every distinct truck number from earlier shipment headers, in the
    ''' same way as isisopir.
    ''' </summary>
    Sub isinomortruk()
        On Error Resume Next
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
        Call bukaDB()
        sqlCommand.Connection = sqlConnection
        sqlCommand.CommandType = CommandType.Text
        sqlCommand.CommandText = "select distinct(notruk) as notruk from trkirimheader"
        sqlReader = sqlCommand.ExecuteReader
        ComboBoxEdit2.Properties.Items.Clear()
        If sqlReader.HasRows Then
            While sqlReader.Read
                ComboBoxEdit2.Properties.Items.Add(sqlReader!notruk)
            End While
        End If

        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
        ComboBoxEdit2.SelectedItem = 0
    End Sub
    ''' <summary>
    ''' Loads the invoices already saved under the code in txtkodepo from vwdatarecordkirim into the
    ''' list, checked, with the same column layout as applydata.
    ''' </summary>
    Sub data_record()
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
        Try
            ' This view supplies total rather than subtotal as the seventh column, which hitung
            ' and Button1 read as index 6.
            sqlCommand = New MySql.Data.MySqlClient.MySqlCommand("select kodesi, tanggalfaktur, namapelanggan, alamat, namasales, namajalur, format(total,0) from vwdatarecordkirim where kodekirim = @kodekirim", sqlConnection)
            sqlCommand.Parameters.AddWithValue("@kodekirim", txtkodepo.Text)
            sqlReader = sqlCommand.ExecuteReader
            sqlAdapter = New MySql.Data.MySqlClient.MySqlDataAdapter(sqlCommand)
            ds = New DataSet
            ' Closed before Fill for the same reason as in applydata: the adapter reruns the
            ' command on the same connection.
            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then sqlReader.Close()
            End If
            sqlAdapter.Fill(ds, "vwdatarecordkirim")
            ListView1.Items.Clear()
            Dim LItems As ListViewItem
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                For j As Integer = 0 To ds.Tables(0).Columns.Count - 1
                    itemcool(j) = ds.Tables(0).Rows(i)(j).ToString
                Next
                LItems = New ListViewItem(itemcool)
                ListView1.Items.Add(LItems)
                ListView1.Items(i).Checked = True

            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
        hitung()
    End Sub

    ''' <summary>
    ''' The order matters: list_view creates the columns before any rows exist, and kodeotomatis
    ''' calls bukaDB, which opens the connection used by the calls after it.
    ''' </summary>
    Private Sub FEDITPENGIRIMAN_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call list_view()
        ' The code generated here decides the save path in Button1: insert when no header has it
        ' yet, update otherwise.
        Call kodeotomatis()
        Call isisopir()
        Call isinomortruk()
        Call isijalursales()
        ' Attaches the context menu so it opens from the invoice list.
        ListView1.ContextMenuStrip = ContextMenuStrip1
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        applydata()
    End Sub

    ''' <summary>
    ''' Closes the form only after the user confirms; No leaves everything as it is.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim pesan As String
        pesan = MsgBox("Yakin Ingin Keluar Dari Form Pengiriman?", vbYesNo, "Exit")
        If pesan = vbYes Then
            Me.Close()
        Else
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Writes a history row for a newly created shipment, with jumlahedit 0 and status "TAMBAH
    ''' PENGIRIMAN-" followed by the code.
    ''' </summary>
    Sub tambahtrhistori()
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
        Try
            ' The user code and name come from captions on Form1, the same KODE caption whose last
            ' two characters go into the shipment code.
            sqlCommand = New MySql.Data.MySqlClient.MySqlCommand("insert xyz (kodepengguna, namapengguna, kodetransaksi, status, jumlahedit, tanggal) values(@kodepengguna, @namapengguna, @kodetransaksi, @status, 0, @tanggal)", sqlConnection)
            sqlCommand.Parameters.AddWithValue("@kodepengguna", Form1.KODE.Caption)
            sqlCommand.Parameters.AddWithValue("@namapengguna", Form1.NAMA.Caption)
            sqlCommand.Parameters.AddWithValue("@kodetransaksi", txtkodepo.Text)
            sqlCommand.Parameters.AddWithValue("@status", "TAMBAH PENGIRIMAN-" & txtkodepo.Text)
            sqlCommand.Parameters.AddWithValue("@tanggal", Format(Now(), "yyyy-MM-dd HH:mm:ss"))
            ' ExecuteReader runs the insert, and Read returns no row; the reader is only kept so
            ' it can be closed below.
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
    ''' Writes a history row for an edited shipment, with the edit counter one higher than in the
    ''' latest row for this code.
    ''' </summary>
    Sub edittrhistori()
        ' ambiledit sets editan to the latest stored count, or 0 when none exists, so the first
        ' edit after creation is logged as 1 and a count of 2 becomes 3.
        Call ambiledit()
        ' editan is not declared in this class and keeps its value between calls, so it is always
        ' refreshed by ambiledit first.
        editan = editan + 1
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
        Try
            sqlCommand = New MySql.Data.MySqlClient.MySqlCommand("insert xyz (kodepengguna, namapengguna, kodetransaksi, status, jumlahedit, tanggal) values(@kodepengguna, @namapengguna, @kodetransaksi, @status, @jumlahedit, @tanggal)", sqlConnection)
            sqlCommand.Parameters.AddWithValue("@kodepengguna", Form1.KODE.Caption)
            sqlCommand.Parameters.AddWithValue("@namapengguna", Form1.NAMA.Caption)
            sqlCommand.Parameters.AddWithValue("@kodetransaksi", txtkodepo.Text)
            sqlCommand.Parameters.AddWithValue("@status", "EDIT PENGIRIMAN-" & txtkodepo.Text)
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
    ''' Reads the jumlahedit of the most recent history row for txtkodepo into editan.
    ''' </summary>
    Sub ambiledit()
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
        Call bukaDB()
        sqlCommand.Connection = sqlConnection
        sqlCommand.CommandType = CommandType.Text
        ' Ordering by tanggal descending with limit 1 keeps only the newest entry.
        sqlCommand.CommandText = "select jumlahedit from xyz where kodetransaksi = @kodetransaksi order by tanggal desc limit 1"
        sqlCommand.Parameters.Clear()
        sqlCommand.Parameters.AddWithValue("@kodetransaksi", txtkodepo.Text)
        sqlReader = sqlCommand.ExecuteReader
        ' Reset before reading so that a code with no history yields 0 instead of a value from an
        ' earlier call.
        editan = 0
        If sqlReader.HasRows Then
            While sqlReader.Read
                editan = sqlReader!jumlahedit
            End While
        End If

        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
    End Sub

    ''' <summary>
    ''' Saves the shipment: insert or update the header, rebuild the detail rows from the checked
    ''' items, stamp each checked invoice with the code, log history, refresh the list form and
    ''' close.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
        sqlCommand = New MySql.Data.MySqlClient.MySqlCommand("Select * from trkirimheader where kodekirim = @kodekirim", sqlConnection)
        sqlCommand.Parameters.AddWithValue("@kodekirim", txtkodepo.Text)
        ' Read is called before HasRows; HasRows reports whether the header query returned any
        ' row.
        sqlReader = sqlCommand.ExecuteReader
        sqlReader.Read()
        ' No header with this code yet, so this is a new shipment.
        If Not sqlReader.HasRows Then
            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then sqlReader.Close()
            End If
            Try
                ' salesman is stored as an empty string and jalursales as the selected route's
                ' display name, not its code.
                sqlCommand = New MySql.Data.MySqlClient.MySqlCommand("insert into trkirimheader(kodekirim, tanggal, tanggalcreated, tanggaledit, sopir, notruk, keterangan, salesman, jalursales, daritanggal, sampaitanggal) values(@kodekirim, @tanggal, @tanggalcreated, @tanggaledit, @sopir, @notruk, @keterangan, '', @jalursales, @daritanggal, @sampaitanggal)", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@kodekirim", txtkodepo.Text)
                sqlCommand.Parameters.AddWithValue("@tanggal", Format(dttanggal.Value, "yyyy-MM-dd HH:mm:ss"))
                sqlCommand.Parameters.AddWithValue("@tanggalcreated", Format(Now(), "yyyy-MM-dd HH:mm:ss"))
                sqlCommand.Parameters.AddWithValue("@tanggaledit", Format(Now(), "yyyy-MM-dd HH:mm:ss"))
                sqlCommand.Parameters.AddWithValue("@sopir", ComboBoxEdit1.Text)
                sqlCommand.Parameters.AddWithValue("@notruk", ComboBoxEdit2.Text)
                sqlCommand.Parameters.AddWithValue("@keterangan", TextBox1.Text)
                sqlCommand.Parameters.AddWithValue("@jalursales", LookUpEdit2.GetColumnValue("namajalur").ToString)
                sqlCommand.Parameters.AddWithValue("@daritanggal", Format(DateTimePicker1.Value, "yyyy-MM-dd HH:mm:ss"))
                sqlCommand.Parameters.AddWithValue("@sampaitanggal", Format(DateTimePicker2.Value, "yyyy-MM-dd HH:mm:ss"))
                sqlReader = sqlCommand.ExecuteReader
                sqlReader.Read()
            Catch ex As Exception
                MsgBox(ex.ToString)
                ' If the header cannot be written, the method stops before touching details or
                ' invoices.
                Exit Sub
            End Try
            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then sqlReader.Close()
            End If
            Try
                ' Every detail row for this code is removed first, so the list as saved becomes
                ' the full set of details.
                sqlCommand = New MySql.Data.MySqlClient.MySqlCommand("delete from trkirimdetail where kodekirim = @kodekirim", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@kodekirim", txtkodepo.Text)
                sqlReader = sqlCommand.ExecuteReader
                sqlReader.Read()
            Catch ex As Exception
                MsgBox(ex.ToString)
            End Try
            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then sqlReader.Close()
            End If
            ' CheckedItems(B) is read for both the code (SubItems 0) and the amount (SubItems 6),
            ' which CDec must be able to convert.
            For B = 0 To ListView1.CheckedItems.Count - 1
                Call bukaDB()
                If Not sqlReader Is Nothing Then
                    If Not sqlReader.IsClosed Then sqlReader.Close()
                End If
                sqlCommand = New MySql.Data.MySqlClient.MySqlCommand("select * from trkirimdetail where kodekirim = @kodekirim and kodesi = @kodesi", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@kodekirim", txtkodepo.Text)
                sqlCommand.Parameters.AddWithValue("@kodesi", ListView1.CheckedItems(B).SubItems(0).Text)
                sqlReader = sqlCommand.ExecuteReader
                sqlReader.Read()
                ' After the delete above the lookup normally finds no row, so the insert branch
                ' runs; the update branch, which also sets dlt to '0', covers a row that is still
                ' present.
                If Not sqlReader.HasRows Then
                    If Not sqlReader Is Nothing Then
                        If Not sqlReader.IsClosed Then
                            sqlReader.Close()
                        End If
                    End If
                    Try
                        sqlCommand = New MySql.Data.MySqlClient.MySqlCommand("insert into trkirimdetail(kodesi, total, kodekirim) values(@kodesi, @total, @kodekirim)", sqlConnection)
                        sqlCommand.Parameters.AddWithValue("@kodesi", ListView1.CheckedItems(B).SubItems(0).Text)
                        sqlCommand.Parameters.AddWithValue("@total", CDec(ListView1.CheckedItems(B).SubItems(6).Text))
                        sqlCommand.Parameters.AddWithValue("@kodekirim", txtkodepo.Text)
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
                Else
                    If Not sqlReader Is Nothing Then
                        If Not sqlReader.IsClosed Then
                            sqlReader.Close()
                        End If
                    End If
                    Try
                        ' The update path sets the same total from the list and clears the dlt
                        ' flag on the matching detail row.
                        sqlCommand = New MySql.Data.MySqlClient.MySqlCommand("update trkirimdetail set total = @total, dlt = '0' where kodekirim = @kodekirim and kodesi = @kodesi", sqlConnection)
                        sqlCommand.Parameters.AddWithValue("@total", CDec(ListView1.CheckedItems(B).SubItems(6).Text))
                        sqlCommand.Parameters.AddWithValue("@kodekirim", txtkodepo.Text)
                        sqlCommand.Parameters.AddWithValue("@kodesi", ListView1.CheckedItems(B).SubItems(0).Text)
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

                End If
            Next
            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then sqlReader.Close()
            End If
            ' Each checked invoice gets the shipment code and today's date in trsiheader; a
            ' failure shows a message and the loop moves to the next one.
            For A = 0 To ListView1.CheckedItems.Count - 1
                If Not sqlReader Is Nothing Then
                    If Not sqlReader.IsClosed Then sqlReader.Close()
                End If
                Call bukaDB()
                Try
                    ' tanggalekspedisi takes only the date part of the current time.
                    sqlCommand = New MySql.Data.MySqlClient.MySqlCommand("update trsiheader set ekspedisi = @ekspedisi, tanggalekspedisi = @tanggalekspedisi where kodesi = @kodesi", sqlConnection)
                    sqlCommand.Parameters.AddWithValue("@ekspedisi", txtkodepo.Text)
                    sqlCommand.Parameters.AddWithValue("@tanggalekspedisi", Format(Now, "yyyy-MM-dd"))
                    sqlCommand.Parameters.AddWithValue("@kodesi", ListView1.CheckedItems(A).SubItems(0).Text)
                    sqlReader = sqlCommand.ExecuteReader
                    sqlReader.Read()
                Catch ex As Exception
                    MsgBox(ex.ToString)
                End Try
                If Not sqlReader Is Nothing Then
                    If Not sqlReader.IsClosed Then sqlReader.Close()
                End If
            Next
            ' Logged only on the create path; the edit path logs through edittrhistori instead.
            Call tambahtrhistori()
        Else
            ' Loads the current edit count; edittrhistori calls it again before writing, so the
            ' later value is the one that gets stored.
            Call ambiledit()
            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then sqlReader.Close()
            End If
            Try
                ' Rewrites every header field except kodekirim and tanggalcreated, so the creation
                ' time stays as it was first saved.
                sqlCommand = New MySql.Data.MySqlClient.MySqlCommand("update trkirimheader set tanggal = @tanggal, tanggaledit=@tanggaledit, sopir = @sopir, notruk = @notruk, keterangan = @keterangan, salesman = '',jalursales = @jalursales, daritanggal = @daritanggal, sampaitanggal = @sampaitanggal where kodekirim = @kodekirim", sqlConnection)
                ' This path stores only the date part of dttanggal, while the insert path stores
                ' date and time.
                sqlCommand.Parameters.AddWithValue("@tanggal", Format(dttanggal.Value, "yyyy-MM-dd"))
                sqlCommand.Parameters.AddWithValue("@tanggaledit", Format(Now(), "yyyy-MM-dd HH:mm:ss"))
                sqlCommand.Parameters.AddWithValue("@sopir", ComboBoxEdit1.Text)
                sqlCommand.Parameters.AddWithValue("@notruk", ComboBoxEdit2.Text)
                sqlCommand.Parameters.AddWithValue("@keterangan", TextBox1.Text)
                sqlCommand.Parameters.AddWithValue("@jalursales", LookUpEdit2.GetColumnValue("namajalur").ToString)
                sqlCommand.Parameters.AddWithValue("@daritanggal", Format(DateTimePicker1.Value, "yyyy-MM-dd HH:mm:ss"))
                sqlCommand.Parameters.AddWithValue("@sampaitanggal", Format(DateTimePicker2.Value, "yyyy-MM-dd HH:mm:ss"))
                sqlCommand.Parameters.AddWithValue("@kodekirim", txtkodepo.Text)
                sqlReader = sqlCommand.ExecuteReader
                sqlReader.Read()
            Catch ex As Exception
                MsgBox(ex.ToString)
                Exit Sub
            End Try

            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then sqlReader.Close()
            End If
            Try
                ' As on the create path, old detail rows are removed before the checked items are
                ' written back.
                sqlCommand = New MySql.Data.MySqlClient.MySqlCommand("delete from trkirimdetail where kodekirim = @kodekirim", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@kodekirim", txtkodepo.Text)
                sqlReader = sqlCommand.ExecuteReader
                sqlReader.Read()
            Catch ex As Exception
                MsgBox(ex.ToString)
            End Try
            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then sqlReader.Close()
            End If

            ' Same detail rebuild as on the create path, keyed by this shipment code and each
            ' checked invoice code.
            For B = 0 To ListView1.CheckedItems.Count - 1
                Call bukaDB()
                If Not sqlReader Is Nothing Then
                    If Not sqlReader.IsClosed Then sqlReader.Close()
                End If
                sqlCommand = New MySql.Data.MySqlClient.MySqlCommand("select * from trkirimdetail where kodekirim = @kodekirim and kodesi = @kodesi", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@kodekirim", txtkodepo.Text)
                sqlCommand.Parameters.AddWithValue("@kodesi", ListView1.CheckedItems(B).SubItems(0).Text)
                sqlReader = sqlCommand.ExecuteReader
                sqlReader.Read()
                If Not sqlReader.HasRows Then
                    If Not sqlReader Is Nothing Then
                        If Not sqlReader.IsClosed Then
                            sqlReader.Close()
                        End If
                    End If
                    Try
                        sqlCommand = New MySql.Data.MySqlClient.MySqlCommand("insert into trkirimdetail(kodesi, total, kodekirim) values(@kodesi, @total, @kodekirim)", sqlConnection)
                        sqlCommand.Parameters.AddWithValue("@kodesi", ListView1.CheckedItems(B).SubItems(0).Text)
                        sqlCommand.Parameters.AddWithValue("@total", CDec(ListView1.CheckedItems(B).SubItems(6).Text))
                        sqlCommand.Parameters.AddWithValue("@kodekirim", txtkodepo.Text)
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
                Else
                    If Not sqlReader Is Nothing Then
                        If Not sqlReader.IsClosed Then
                            sqlReader.Close()
                        End If
                    End If
                    Try
                        sqlCommand = New MySql.Data.MySqlClient.MySqlCommand("update trkirimdetail set total = @total, dlt = '0' where kodekirim = @kodekirim and kodesi = @kodesi", sqlConnection)
                        sqlCommand.Parameters.AddWithValue("@total", CDec(ListView1.CheckedItems(B).SubItems(6).Text))
                        sqlCommand.Parameters.AddWithValue("@kodekirim", txtkodepo.Text)
                        sqlCommand.Parameters.AddWithValue("@kodesi", ListView1.CheckedItems(B).SubItems(0).Text)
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

                End If
            Next
            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then sqlReader.Close()
            End If

            ' Re-stamps each checked invoice with the shipment code and today's date.
            For A = 0 To ListView1.CheckedItems.Count - 1
                If Not sqlReader Is Nothing Then
                    If Not sqlReader.IsClosed Then sqlReader.Close()
                End If
                Call bukaDB()
                Try
                    sqlCommand = New MySql.Data.MySqlClient.MySqlCommand("update trsiheader set ekspedisi = @ekspedisi, tanggalekspedisi = @tanggalekspedisi where kodesi = @kodesi", sqlConnection)
                    sqlCommand.Parameters.AddWithValue("@ekspedisi", txtkodepo.Text)
                    sqlCommand.Parameters.AddWithValue("@tanggalekspedisi", Format(Now, "yyyy-MM-dd"))
                    sqlCommand.Parameters.AddWithValue("@kodesi", ListView1.CheckedItems(A).SubItems(0).Text)
                    sqlReader = sqlCommand.ExecuteReader
                    sqlReader.Read()
                Catch ex As Exception
                    MsgBox(ex.ToString)
                End Try
                If Not sqlReader Is Nothing Then
                    If Not sqlReader.IsClosed Then sqlReader.Close()
                End If
            Next
            ' Adds the edit history row with the incremented counter.
            Call edittrhistori()
        End If
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
        ' Refreshes any open FLISTPENGIRIMAN so it shows the saved shipment before this form
        ' closes.
        AccessControlHelper.RefreshOpenFormDataRecord(GetType(FLISTPENGIRIMAN))
        Me.Close()

    End Sub

    ''' <summary>
    ''' Removes the selected invoice from the list and recalculates the item count and total.
    ''' </summary>
    Private Sub ListView1_DoubleClick(sender As Object, e As EventArgs) Handles ListView1.DoubleClick
        ' Only the first selected item is removed, and a selection must exist, since
        ' SelectedItems(0) fails on an empty selection.
        ListView1.SelectedItems(0).Remove()
        lblitem.Text = ListView1.Items.Count
        Call hitung()
    End Sub
End Class
