Imports MySql.Data.MySqlClient
Public Class RTP
    ''' <summary>
    ''' Reusable row buffer for carinota: each result row's cells are copied in at indexes 0 to 8
    ''' (the query returns nine columns) before the array becomes a ListViewItem, so the query must
    ''' never return more than 101 columns.
    ''' </summary>
    Dim itemcool(100) As String
    ''' <summary>
    ''' plg, sls and jlr hold the customer, salesman and route filter values from the last carinota
    ''' search, or empty strings when that filter was off; Button1 saves these same values into the
    ''' header, so the header records the filter the list was built with.
    ''' </summary>
    Dim plg, sls, jlr, id As String

    ''' <summary>
    ''' Loads the active salesmen (dlt = '0' and status AKTIF) into lookupsales and selects the
    ''' first one.
    ''' </summary>
    Sub isisalesman()
        Dim dtSC = New DataTable
        Try
            Call bukaDB()

            ds = New DataSet
            ' Column 0 is kodesales and column 1 is namasales; the binding below and carinota's
            ' GetColumnValue("kodesales") depend on both names and this order.
            tabel = "select kodesales, namasales  from mssales where dlt = '0' and status = 'AKTIF' order by kodesales"
            Using sda As New MySqlDataAdapter(tabel, sqlConnection)
                sda.Fill(dtSC)
            End Using

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        With lookupsales
            .Properties.DataSource = Nothing
            .Properties.DataSource = dtSC
            ' Value and display both use column 1 (the name), but carinota reads kodesales through
            ' GetColumnValue, which takes the column from the selected row, so the code is still
            ' available. If the query failed, the table has no columns and Columns(1) throws here,
            ' outside the Try.
            .Properties.ValueMember = dtSC.Columns(1).ColumnName
            .Properties.DisplayMember = dtSC.Columns(1).ColumnName
            ' Index 1 makes typed search match against the salesman name rather than the code.
            .Properties.AutoSearchColumnIndex = 1
            .Properties.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup
            .Properties.BestFit()
            ' Closes any reader still open on the shared sqlReader, because the connection accepts
            ' only one open reader and later commands would fail against it.
            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then sqlReader.Close()
            End If
        End With
        ' Selects the first salesman so that a value exists when CheckBox2 turns on the salesman
        ' filter.
        lookupsales.ItemIndex = 0
    End Sub

    ''' <summary>
    ''' Builds the receivable list for the chosen date range and optional filters, fills ListView1,
    ''' checks every row and recalculates the total.
    ''' </summary>
    Sub carinota()
        Dim filter As String
        ' Each filter adds an AND clause only when its checkbox is ticked, and its parameter is
        ' added below under the same condition, so the clause and its parameter always appear
        ' together.
        If CheckBox1.Checked = True Then
            filter = " and kodepelanggan = @kodepelanggan"
            plg = txtfilterpelanggan.Text
        Else
            filter = ""
            plg = ""
        End If

        Dim fSales As String
        If CheckBox2.Checked = True Then
            fSales = " and kodesales = @kodesales"
            ' GetColumnValue reads kodesales from the selected lookup row, even though the
            ' lookup's ValueMember is the name column.
            sls = lookupsales.GetColumnValue("kodesales").ToString
        Else
            fSales = ""
            sls = ""
        End If
        Dim fJalur As String
        If CheckBox3.Checked = True Then
            fJalur = " and jalursales = @jalursales"
            jlr = LookUpjalursales.GetColumnValue("kodejalur").ToString
        Else
            fJalur = ""
            jlr = ""
        End If
        Try
            Call bukaDB()
            ' The range runs from dttanggal at 00:00:00 to sdtanggal at 23:59:59, both inclusive.
            ' MySQL FORMAT(x,0) rounds to whole numbers and adds comma thousand separators, so
            ' 1250000.4 arrives as "1,250,000". Column order (sisa at index 6) must match the
            ' headers in list_view, because hitungsub and Button1 read cells by index.
            sqlCommand = New MySqlCommand("select kodesi, tanggalfaktur, namapelanggan, format(total,0), format(returan,0), format(bayar,0), format((total-returan-bayar),0) as sisa, kodeakuntotal, 'TUNAI' as status from vwlistpiutang where tanggalfaktur <= '" & Format(sdtanggal.Value, "yyyy-MM-dd 23:59:59") & "' and tanggalfaktur >= '" & Format(dttanggal.Value, "yyyy-MM-dd 00:00:00") & "' " & filter & " " + fSales + " " + fJalur & "", sqlConnection)
            If CheckBox1.Checked = True Then sqlCommand.Parameters.AddWithValue("@kodepelanggan", plg)
            If CheckBox2.Checked = True Then sqlCommand.Parameters.AddWithValue("@kodesales", sls)
            If CheckBox3.Checked = True Then sqlCommand.Parameters.AddWithValue("@jalursales", jlr)
            ' The reader is opened and then closed before the adapter runs the same command,
            ' because Fill cannot run while another reader is open on the connection.
            sqlReader = sqlCommand.ExecuteReader
            sqlAdapter = New MySqlDataAdapter(sqlCommand)
            ds = New DataSet
            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then sqlReader.Close()
            End If
            sqlAdapter.Fill(ds, "vwlistpiutang")
            ListView1.Items.Clear()
            ' Each row is copied cell by cell into itemcool and then wrapped in a new
            ' ListViewItem; the first cell becomes the item text (kodesi) and the rest become
            ' subitems in query order.
            For n = 0 To ds.Tables(0).Rows.Count - 1
                For i = 0 To ds.Tables(0).Columns.Count - 1
                    itemcool(i) = ds.Tables(0).Rows(n).Item(i).ToString
                Next

                Dim lvi As New ListViewItem(itemcool)
                ListView1.Items.Add(lvi)
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        ' Checking each item raises ListView1_ItemChecked, which recalculates the total once per
        ' row. The explicit hitungsub call afterwards also covers an empty result, where no event
        ' fires.
        For i = 0 To ListView1.Items.Count - 1
            ListView1.Items(i).Checked = True
        Next
        Call hitungsub()
    End Sub
    ''' <summary>
    ''' Adds up column 6 (the sisa amount) of the checked rows and shows the result in lbltotal,
    ''' which Button1 later saves as the header total.
    ''' </summary>
    Sub hitungsub()
        Dim tot, t, d As Decimal
        tot = 0

        Try
            ' CDec parses the comma-grouped text produced by MySQL FORMAT using the current
            ' culture. If any cell fails to parse, the label is cleared and the method stops
            ' before formatting.
            For x As Integer = 0 To ListView1.CheckedItems.Count - 1
                tot = tot + CDec(ListView1.CheckedItems(x).SubItems(6).Text)
            Next
        Catch ex As Exception
            lbltotal.Text = ""
            MsgBox(ex.ToString)
            Exit Sub
        End Try
        ' With comma grouping, checked rows of "1,500" and "2,250" give 3750, shown as "3,750". A
        ' sum of 0 formats to an empty string under this pattern, which the next check replaces
        ' with 0 so CDec(lbltotal.Text) in Button1 still works.
        lbltotal.Text = Format(tot, "###,###.##")
        If lbltotal.Text = "" Then
            lbltotal.Text = 0
        End If
    End Sub
    ''' <summary>
    ''' Loads the undeleted routes into LookUpjalursales in the same way isisalesman loads salesmen.
    ''' </summary>
    Sub isijalur()
        Dim dtSC = New DataTable
        Try
            Call bukaDB()

            ds = New DataSet
            ' Column 0 is kodejalur, which carinota reads through GetColumnValue; column 1
            ' (namajalur) is used for display and search.
            tabel = "select kodejalur, namajalur from msjalur where dlt = '0' order by kodejalur"
            Using sda As New MySqlDataAdapter(tabel, sqlConnection)
                sda.Fill(dtSC)
            End Using

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        With LookUpjalursales
            .Properties.DataSource = Nothing
            .Properties.DataSource = dtSC
            .Properties.ValueMember = dtSC.Columns(1).ColumnName
            .Properties.DisplayMember = dtSC.Columns(1).ColumnName
            .Properties.AutoSearchColumnIndex = 1
            .Properties.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup
            .Properties.BestFit()
            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then sqlReader.Close()
            End If
        End With
        ' Preselects the first route so the route filter has a value as soon as CheckBox3 enables
        ' it.
        LookUpjalursales.ItemIndex = 0
    End Sub
    ''' <summary>
    ''' Generates the next RTP code for the current month and division and puts it in txtkodertp.
    ''' </summary>
    Sub kodeotomatis()

        Dim mm As String
        Dim yy As String

        ' The code is "RT" + two-digit year + two-digit month + last two characters of the
        ' division caption, 8 characters in all, followed by a 6-digit counter.
        mm = Format(Now, "MM")
        yy = Format(Now, "yy")

        bukaDB()
        sqlCommand.Connection = sqlConnection
        sqlCommand.CommandType = CommandType.Text
        sqlCommand.Parameters.Clear()
        ' The shared sqlCommand is reused, so its parameters are cleared first. Ordering by the
        ' 6-digit suffix as text is numeric order for zero-padded digits, so the last row read
        ' holds the highest counter.
        sqlCommand.CommandText = "Select * from trrtpheader where left(kodertp, 8)= @kode order by right(kodertp, 6) asc"
        sqlCommand.Parameters.AddWithValue("@kode", "RT" & yy & mm & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2))
        sqlReader = sqlCommand.ExecuteReader
        ' The loop leaves txtkodertp holding the code of the last row, which is the highest
        ' counter for this prefix.
        If sqlReader.HasRows Then
            While sqlReader.Read
                txtkodertp.Text = sqlReader.Item("kodertp")
            End While
            ' The suffix is taken as a number and increased: a last code ending "000041" gives 41
            ' + 1 = 42, two digits, so the padding branch below produces prefix + "000042".
            txtkodertp.Text = Val(Microsoft.VisualBasic.Right(txtkodertp.Text, 6)) + 1
            ' Each branch pads with zeros to six digits. A counter of seven digits matches no
            ' branch, and the box then keeps only the bare number.
            If Len(txtkodertp.Text) = 1 Then
                txtkodertp.Text = "RT" & yy & mm & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) & "00000" + txtkodertp.Text & ""
            ElseIf Len(txtkodertp.Text) = 2 Then
                txtkodertp.Text = "RT" & yy & mm & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) & "0000" + txtkodertp.Text & ""
            ElseIf Len(txtkodertp.Text) = 3 Then
                txtkodertp.Text = "RT" & yy & mm & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) & "000" + txtkodertp.Text & ""
            ElseIf Len(txtkodertp.Text) = 4 Then
                txtkodertp.Text = "RT" & yy & mm & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) & "00" + txtkodertp.Text & ""
            ElseIf Len(txtkodertp.Text) = 5 Then
                txtkodertp.Text = "RT" & yy & mm & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) & "0" + txtkodertp.Text & ""
            ElseIf Len(txtkodertp.Text) = 6 Then
                txtkodertp.Text = "RT" & yy & mm & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) + txtkodertp.Text & ""
            End If
        Else
            ' No code exists yet for this prefix, so the month and division start at counter
            ' 000001.
            txtkodertp.Text = "RT" & yy & mm & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) & "000001"
        End If
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
    End Sub

    ''' <summary>
    ''' Routes and salesmen are loaded before the list columns are built; list_view runs only here,
    ''' because each call adds another set of columns.
    ''' </summary>
    Private Sub RTP_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Call isijalur()
        Call isisalesman()
        Call list_view()
    End Sub

    ''' <summary>
    ''' Button4 opens the customer search that fills txtfilterpelanggan, so it is usable only while
    ''' the customer filter is on.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        If CheckBox1.Checked = True Then
            Button4.Enabled = True
        Else
            Button4.Enabled = False
        End If
    End Sub


    ''' <summary>
    ''' Defines the nine columns in the same order as carinota's SELECT. Index 6 ("Nominal Bayar")
    ''' holds the sisa value that is summed and saved as bayar.
    ''' </summary>
    Sub list_view()
        ListView1.View = View.Details
        ListView1.GridLines = True
        ListView1.Columns.Add("Kode SI", 120, HorizontalAlignment.Left)
        ListView1.Columns.Add("Tanggal", 120, HorizontalAlignment.Left)
        ListView1.Columns.Add("Nama Pelanggan", 200, HorizontalAlignment.Left)
        ListView1.Columns.Add("Total Faktur", 100, HorizontalAlignment.Right)
        ListView1.Columns.Add("Returan", 100, HorizontalAlignment.Left)
        ListView1.Columns.Add("Total Bayar", 100, HorizontalAlignment.Right)
        ListView1.Columns.Add("Nominal Bayar", 100, HorizontalAlignment.Right)
        ListView1.Columns.Add("Kode Akun", 100, HorizontalAlignment.Left)
        ListView1.Columns.Add("Status", 100, HorizontalAlignment.Left)
    End Sub

    ''' <summary>
    ''' The salesman lookup is usable only while its filter is on, matching the CheckBox2 test in
    ''' carinota.
    ''' </summary>
    Private Sub CheckBox2_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox2.CheckedChanged
        If CheckBox2.Checked = True Then
            lookupsales.Enabled = True
        Else
            lookupsales.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' The route lookup is usable only while its filter is on, matching the CheckBox3 test in
    ''' carinota.
    ''' </summary>
    Private Sub CheckBox3_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox3.CheckedChanged
        If CheckBox3.Checked = True Then
            LookUpjalursales.Enabled = True
        Else
            LookUpjalursales.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Starts the search through BackgroundWorker1. DoWork marshals carinota back to the UI thread
    ''' with Invoke, so the query and the list filling run on the form's thread.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        CheckForIllegalCrossThreadCalls = False
        BackgroundWorker1.WorkerReportsProgress = True

        BackgroundWorker1.RunWorkerAsync()


    End Sub

    ''' <summary>
    ''' Every check or uncheck recalculates the total, so lbltotal always reflects the currently
    ''' checked rows.
    ''' </summary>
    Private Sub ListView1_ItemChecked(sender As Object, e As ItemCheckedEventArgs) Handles ListView1.ItemChecked
        hitungsub()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        If MsgBox("Yakin Ingin Keluar Dari RTP?", vbYesNo, "Exit") = vbYes Then
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Writes a history row into xyz for a newly created RTP, with jumlahedit 0 and status "TAMBAH
    ''' RTP-" plus the code.
    ''' </summary>
    Sub tambahtrhistori()
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If


        Try
            ' The insert is run through ExecuteReader and Read, and the reader is closed
            ' afterwards so the shared connection is free for the next command.
            sqlCommand = New MySqlCommand("insert xyz (kodepengguna, namapengguna, kodetransaksi, status, jumlahedit, tanggal) values(@kodepengguna, @namapengguna, @kodetransaksi, @status, 0, @tanggal)", sqlConnection)
            sqlCommand.Parameters.AddWithValue("@kodepengguna", Form1.KODE.Caption)
            sqlCommand.Parameters.AddWithValue("@namapengguna", Form1.NAMA.Caption)
            sqlCommand.Parameters.AddWithValue("@kodetransaksi", txtkodertp.Text)
            sqlCommand.Parameters.AddWithValue("@status", "TAMBAH RTP-" & txtkodertp.Text)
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
    ''' Writes a history row for an edit, with jumlahedit one higher than the latest stored value
    ''' for this code.
    ''' </summary>
    Sub edittrhistori()
        ' ambiledit sets editan from the most recent history row; a previous value of 2 makes this
        ' row record 3.
        Call ambiledit()
        editan = editan + 1
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If


        Try
            sqlCommand = New MySqlCommand("insert xyz (kodepengguna, namapengguna, kodetransaksi, status, jumlahedit, tanggal) values(@kodepengguna, @namapengguna, @kodetransaksi, @status, @jumlahedit, @tanggal)", sqlConnection)
            sqlCommand.Parameters.AddWithValue("@kodepengguna", Form1.KODE.Caption)
            sqlCommand.Parameters.AddWithValue("@namapengguna", Form1.NAMA.Caption)
            sqlCommand.Parameters.AddWithValue("@kodetransaksi", txtkodertp.Text)
            sqlCommand.Parameters.AddWithValue("@status", "EDIT RTP-" & txtkodertp.Text)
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
    Private Sub BackgroundWorker1_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        ' Invoke blocks the worker until carinota finishes on the UI thread, where it can touch
        ' the controls.
        Me.Invoke(New MethodInvoker(AddressOf carinota))
    End Sub

    ''' <summary>
    ''' Shows the search form without waiting for it and then sets showcustomer to "RTP". The flag
    ''' is assigned right after Show returns, before the user picks anything.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        FLISTPENCARIANRTP.Show()
        showcustomer = "RTP"
    End Sub
    ''' <summary>
    ''' Reads the jumlahedit of the newest history row for the current code into the shared editan,
    ''' or 0 when the code has no history.
    ''' </summary>
    Sub ambiledit()
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
        Call bukaDB()
        sqlCommand.Connection = sqlConnection
        sqlCommand.CommandType = CommandType.Text
        sqlCommand.Parameters.Clear()
        ' Ordering by tanggal descending with limit 1 returns at most one row, the latest entry.
        sqlCommand.CommandText = "select jumlahedit from xyz where kodetransaksi = @kodetransaksi order by tanggal desc limit 1"
        sqlCommand.Parameters.AddWithValue("@kodetransaksi", txtkodertp.Text)
        sqlReader = sqlCommand.ExecuteReader
        ' Reset before reading so a code with no history yields 0 rather than a leftover value
        ' from an earlier call.
        editan = 0
        If sqlReader.HasRows = True Then
            Do While sqlReader.Read
                editan = sqlReader.Item("jumlahedit")
            Loop
        End If
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
    End Sub
    ''' <summary>
    ''' Saves the RTP. It inserts or updates the header depending on whether txtkodertp already
    ''' exists, rewrites the detail rows from the checked list items, writes a history row, opens
    ''' the print form, and closes this form.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        Call bukaDB()
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If

        ' The presence of a header row with this code decides between the create branch and the
        ' edit branch below.
        sqlCommand = New MySqlCommand("Select * from trrtpheader where kodertp= @kodertp", sqlConnection)
        sqlCommand.Parameters.AddWithValue("@kodertp", txtkodertp.Text)
        sqlReader = sqlCommand.ExecuteReader
        sqlReader.Read()
        If sqlReader.HasRows = False Then
            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then sqlReader.Close()
            End If
            Try
                ' Create branch. tanggal and tanggalcreated are today's date, and sampaitanggal is
                ' the end of the search range. plg, sls and jlr come from the last carinota run.
                sqlCommand = New MySqlCommand("insert into trrtpheader( kodertp, tanggal, tanggalcreated, tanggaledit, total, kodepelanggan, kodesales, jalursales, kodedivisi, sampaitanggal) values(@kodertp, @tanggal, @tanggalcreated, @tanggaledit, @total, @kodepelanggan, @kodesales, @jalursales, @kodedivisi, @sampaitanggal)", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@kodertp", txtkodertp.Text)
                sqlCommand.Parameters.AddWithValue("@tanggal", Format(Now(), "yyyy-MM-dd"))
                sqlCommand.Parameters.AddWithValue("@tanggalcreated", Format(Now(), "yyyy-MM-dd"))
                sqlCommand.Parameters.AddWithValue("@tanggaledit", Format(Now(), "yyyy-MM-dd HH:mm:ss"))
                ' lbltotal holds the formatted checked total from hitungsub, or 0 when nothing is
                ' checked.
                sqlCommand.Parameters.AddWithValue("@total", CDec(lbltotal.Text))
                sqlCommand.Parameters.AddWithValue("@kodepelanggan", plg)
                sqlCommand.Parameters.AddWithValue("@kodesales", sls)
                sqlCommand.Parameters.AddWithValue("@jalursales", jlr)
                sqlCommand.Parameters.AddWithValue("@kodedivisi", Form1.DIVISI.Caption)
                sqlCommand.Parameters.AddWithValue("@sampaitanggal", Format(sdtanggal.Value, "yyyy-MM-dd"))

                sqlReader = sqlCommand.ExecuteReader
                sqlReader.Read()

            Catch ex As Exception
                MsgBox(ex.ToString)
                If Not sqlReader Is Nothing Then
                    If Not sqlReader.IsClosed Then sqlReader.Close()
                End If
                ' If the header insert fails, the method stops before any detail or history row is
                ' written for this code.
                Exit Sub
            End Try
            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then sqlReader.Close()
            End If
            ' All detail rows of this code are removed first, so after saving they match the
            ' checked items exactly.
            Try
                sqlCommand = New MySqlCommand("delete from trrtpdetail where kodertp = @kodertp", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@kodertp", txtkodertp.Text)
                sqlReader = sqlCommand.ExecuteReader
                sqlReader.Read()
            Catch ex As Exception
                MsgBox(ex.ToString)
            End Try
            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then sqlReader.Close()
            End If
            ' For each checked item, the code looks for an existing detail row with this kodesi
            ' and kodertp. It inserts a new row when none is found and updates it otherwise; the
            ' update also sets dlt back to '0'.
            For n = 0 To ListView1.CheckedItems.Count - 1
                If Not sqlReader Is Nothing Then
                    If Not sqlReader.IsClosed Then sqlReader.Close()
                End If
                Call bukaDB()
                If Not sqlReader Is Nothing Then
                    If Not sqlReader.IsClosed Then sqlReader.Close()
                End If
                sqlCommand = New MySqlCommand("select * from trrtpdetail where kodesi = @kodesi and kodertp = @kodertp", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@kodesi", ListView1.CheckedItems(n).SubItems(0).Text)
                sqlCommand.Parameters.AddWithValue("@kodertp", txtkodertp.Text)
                sqlReader = sqlCommand.ExecuteReader
                sqlReader.Read()
                If sqlReader.HasRows = False Then
                    If Not sqlReader Is Nothing Then
                        If Not sqlReader.IsClosed Then sqlReader.Close()
                    End If
                    Try
                        ' The ID is kodesi + kodertp + "-" + the item's position among the checked
                        ' items, so an item with kodesi S1 in RTP code R1 at position 0 gets
                        ' "S1R1-0".
                        id = ListView1.CheckedItems(n).SubItems(0).Text & txtkodertp.Text & "-" & n
                        sqlCommand = New MySqlCommand("insert into trrtpdetail(kodertp, kodesi, tanggal, namapelanggan, totalfaktur, returan, totalbayar, bayar, kodeakun, status, ID) values(@kodertp, @kodesi, @tanggal, @namapelanggan, @totalfaktur, @returan, @totalbayar, @bayar, @kodeakun, @status, @ID)", sqlConnection)
                        sqlCommand.Parameters.AddWithValue("@kodertp", txtkodertp.Text)
                        sqlCommand.Parameters.AddWithValue("@kodesi", ListView1.CheckedItems(n).SubItems(0).Text)
                        ' Cells are read by column index in list_view order. CDate and CDec parse
                        ' the displayed text with the current culture, and a parse failure is
                        ' reported and skips only this item.
                        sqlCommand.Parameters.AddWithValue("@tanggal", CDate(ListView1.CheckedItems(n).SubItems(1).Text))
                        sqlCommand.Parameters.AddWithValue("@namapelanggan", ListView1.CheckedItems(n).SubItems(2).Text)
                        sqlCommand.Parameters.AddWithValue("@totalfaktur", CDec(ListView1.CheckedItems(n).SubItems(3).Text))
                        sqlCommand.Parameters.AddWithValue("@returan", CDec(ListView1.CheckedItems(n).SubItems(4).Text))
                        sqlCommand.Parameters.AddWithValue("@totalbayar", CDec(ListView1.CheckedItems(n).SubItems(5).Text))
                        sqlCommand.Parameters.AddWithValue("@bayar", CDec(ListView1.CheckedItems(n).SubItems(6).Text))
                        sqlCommand.Parameters.AddWithValue("@kodeakun", ListView1.CheckedItems(n).SubItems(7).Text)
                        sqlCommand.Parameters.AddWithValue("@status", ListView1.CheckedItems(n).SubItems(8).Text)
                        sqlCommand.Parameters.AddWithValue("@ID", id)
                        sqlReader = sqlCommand.ExecuteReader
                        sqlReader.Read()

                    Catch ex As Exception
                        MsgBox(ex.ToString)
                    End Try
                    If Not sqlReader Is Nothing Then
                        If Not sqlReader.IsClosed Then sqlReader.Close()
                    End If

                Else
                    If Not sqlReader Is Nothing Then
                        If Not sqlReader.IsClosed Then sqlReader.Close()
                    End If
                    Try
                        id = ListView1.CheckedItems(n).SubItems(0).Text & txtkodertp.Text & "-" & n
                        sqlCommand = New MySqlCommand("update trrtpdetail set tanggal=@tanggal, namapelanggan=@namapelanggan, totalfaktur=@totalfaktur, returan=@returan, totalbayar=@totalbayar, bayar=@bayar, kodeakun=@kodeakun, status=@status, dlt='0' where kodertp = @kodertp and kodesi = @kodesi", sqlConnection)
                        sqlCommand.Parameters.AddWithValue("@tanggal", CDate(ListView1.CheckedItems(n).SubItems(1).Text))
                        sqlCommand.Parameters.AddWithValue("@namapelanggan", ListView1.CheckedItems(n).SubItems(2).Text)
                        sqlCommand.Parameters.AddWithValue("@totalfaktur", CDec(ListView1.CheckedItems(n).SubItems(3).Text))
                        sqlCommand.Parameters.AddWithValue("@returan", CDec(ListView1.CheckedItems(n).SubItems(4).Text))
                        sqlCommand.Parameters.AddWithValue("@totalbayar", CDec(ListView1.CheckedItems(n).SubItems(5).Text))
                        sqlCommand.Parameters.AddWithValue("@bayar", CDec(ListView1.CheckedItems(n).SubItems(6).Text))
                        sqlCommand.Parameters.AddWithValue("@kodeakun", ListView1.CheckedItems(n).SubItems(7).Text)
                        sqlCommand.Parameters.AddWithValue("@status", ListView1.CheckedItems(n).SubItems(8).Text)
                        sqlCommand.Parameters.AddWithValue("@kodertp", txtkodertp.Text)
                        sqlCommand.Parameters.AddWithValue("@kodesi", ListView1.CheckedItems(n).SubItems(0).Text)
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
            ' Records the creation in the history table once all detail rows are written.
            Call tambahtrhistori()
            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then sqlReader.Close()
            End If
        Else
            ' Edit branch. editan is read before the update so that detail IDs use the edit count
            ' from before this save; edittrhistori then records that value plus one.
            Call ambiledit()
            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then sqlReader.Close()
            End If
            Try
                sqlCommand = New MySqlCommand("update trrtpheader set tanggal = @tanggal, tanggaledit=@tanggaledit, total=@total, kodepelanggan = @kodepelanggan, kodesales = @kodesales, jalursales = @jalursales, kodedivisi = @kodedivisi, sampaitanggal = @sampaitanggal where kodertp = @kodertp", sqlConnection)
                ' Unlike the create branch, the edited header takes its tanggal from dttanggal,
                ' the start of the search range, and keeps its original tanggalcreated.
                sqlCommand.Parameters.AddWithValue("@tanggal", Format(dttanggal.Value, "yyyy-MM-dd"))
                sqlCommand.Parameters.AddWithValue("@tanggaledit", Format(Now(), "yyyy-MM-dd HH:mm:ss"))
                sqlCommand.Parameters.AddWithValue("@total", CDec(lbltotal.Text))
                sqlCommand.Parameters.AddWithValue("@kodepelanggan", plg)
                sqlCommand.Parameters.AddWithValue("@kodesales", sls)
                sqlCommand.Parameters.AddWithValue("@jalursales", jlr)
                sqlCommand.Parameters.AddWithValue("@kodedivisi", Form1.DIVISI.Caption)
                sqlCommand.Parameters.AddWithValue("@sampaitanggal", Format(sdtanggal.Value, "yyyy-MM-dd"))
                sqlCommand.Parameters.AddWithValue("@kodertp", txtkodertp.Text)

                sqlReader = sqlCommand.ExecuteReader
                sqlReader.Read()

            Catch ex As Exception
                MsgBox(ex.ToString)
            End Try
            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then sqlReader.Close()
            End If
            ' As when creating, the old detail rows are cleared and rebuilt from the checked
            ' items.
            Try
                sqlCommand = New MySqlCommand("delete from trrtpdetail where kodertp = @kodertp", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@kodertp", txtkodertp.Text)
                sqlReader = sqlCommand.ExecuteReader
                sqlReader.Read()
            Catch ex As Exception
                MsgBox(ex.ToString)
            End Try
            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then sqlReader.Close()
            End If
            For n = 0 To ListView1.CheckedItems.Count - 1
                If Not sqlReader Is Nothing Then
                    If Not sqlReader.IsClosed Then sqlReader.Close()
                End If
                Call bukaDB()
                If Not sqlReader Is Nothing Then
                    If Not sqlReader.IsClosed Then sqlReader.Close()
                End If
                sqlCommand = New MySqlCommand("select * from trrtpdetail where kodesi = @kodesi and kodertp = @kodertp", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@kodesi", ListView1.CheckedItems(n).SubItems(0).Text)
                sqlCommand.Parameters.AddWithValue("@kodertp", txtkodertp.Text)
                sqlReader = sqlCommand.ExecuteReader
                sqlReader.Read()
                If sqlReader.HasRows = False Then
                    If Not sqlReader Is Nothing Then
                        If Not sqlReader.IsClosed Then sqlReader.Close()
                    End If
                    Try
                        ' Edit IDs add "-E" and the edit count before the position. With editan 2,
                        ' the first checked item S1 in RTP code R1 gets "S1R1-E20", so the IDs
                        ' differ from those written at creation.
                        id = ListView1.CheckedItems(n).SubItems(0).Text & txtkodertp.Text & "-E" & editan & n
                        sqlCommand = New MySqlCommand("insert into trrtpdetail(kodertp, kodesi, tanggal, namapelanggan, totalfaktur, returan, totalbayar, bayar, kodeakun, status, ID) values(@kodertp, @kodesi, @tanggal, @namapelanggan, @totalfaktur, @returan, @totalbayar, @bayar, @kodeakun, @status, @ID)", sqlConnection)
                        sqlCommand.Parameters.AddWithValue("@kodertp", txtkodertp.Text)
                        sqlCommand.Parameters.AddWithValue("@kodesi", ListView1.CheckedItems(n).SubItems(0).Text)
                        sqlCommand.Parameters.AddWithValue("@tanggal", CDate(ListView1.CheckedItems(n).SubItems(1).Text))
                        sqlCommand.Parameters.AddWithValue("@namapelanggan", ListView1.CheckedItems(n).SubItems(2).Text)
                        sqlCommand.Parameters.AddWithValue("@totalfaktur", CDec(ListView1.CheckedItems(n).SubItems(3).Text))
                        sqlCommand.Parameters.AddWithValue("@returan", CDec(ListView1.CheckedItems(n).SubItems(4).Text))
                        sqlCommand.Parameters.AddWithValue("@totalbayar", CDec(ListView1.CheckedItems(n).SubItems(5).Text))
                        sqlCommand.Parameters.AddWithValue("@bayar", CDec(ListView1.CheckedItems(n).SubItems(6).Text))
                        sqlCommand.Parameters.AddWithValue("@kodeakun", ListView1.CheckedItems(n).SubItems(7).Text)
                        sqlCommand.Parameters.AddWithValue("@status", ListView1.CheckedItems(n).SubItems(8).Text)
                        sqlCommand.Parameters.AddWithValue("@ID", id)

                        sqlReader = sqlCommand.ExecuteReader
                        sqlReader.Read()

                    Catch ex As Exception
                        MsgBox(ex.ToString)
                    End Try
                    If Not sqlReader Is Nothing Then
                        If Not sqlReader.IsClosed Then sqlReader.Close()
                    End If

                Else
                    If Not sqlReader Is Nothing Then
                        If Not sqlReader.IsClosed Then sqlReader.Close()
                    End If
                    Try
                        id = ListView1.CheckedItems(n).SubItems(0).Text & txtkodertp.Text & "-E" & editan & n
                        sqlCommand = New MySqlCommand("update trrtpdetail set tanggal=@tanggal, namapelanggan=@namapelanggan, totalfaktur=@totalfaktur, returan=@returan, totalbayar=@totalbayar, bayar=@bayar, kodeakun=@kodeakun, status=@status, dlt='0' where kodertp = @kodertp and kodesi = @kodesi", sqlConnection)
                        sqlCommand.Parameters.AddWithValue("@tanggal", CDate(ListView1.CheckedItems(n).SubItems(1).Text))
                        sqlCommand.Parameters.AddWithValue("@namapelanggan", ListView1.CheckedItems(n).SubItems(2).Text)
                        sqlCommand.Parameters.AddWithValue("@totalfaktur", CDec(ListView1.CheckedItems(n).SubItems(3).Text))
                        sqlCommand.Parameters.AddWithValue("@returan", CDec(ListView1.CheckedItems(n).SubItems(4).Text))
                        sqlCommand.Parameters.AddWithValue("@totalbayar", CDec(ListView1.CheckedItems(n).SubItems(5).Text))
                        sqlCommand.Parameters.AddWithValue("@bayar", CDec(ListView1.CheckedItems(n).SubItems(6).Text))
                        sqlCommand.Parameters.AddWithValue("@kodeakun", ListView1.CheckedItems(n).SubItems(7).Text)
                        sqlCommand.Parameters.AddWithValue("@status", ListView1.CheckedItems(n).SubItems(8).Text)
                        sqlCommand.Parameters.AddWithValue("@kodertp", txtkodertp.Text)
                        sqlCommand.Parameters.AddWithValue("@kodesi", ListView1.CheckedItems(n).SubItems(0).Text)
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
            ' Calls ambiledit again, increments the edit count and logs it, so the history row's
            ' jumlahedit is one higher than the value used in the IDs above.
            Call edittrhistori()

            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then sqlReader.Close()
            End If
        End If
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
        ' kodeprint passes the saved code to FCETAKRTP, which is opened as a modal dialog.
        kodeprint = txtkodertp.Text

        FCETAKRTP.ShowDialog()
        ' This runs only after the print dialog closes. The FLISTRTP type is then passed to
        ' AccessControlHelper.RefreshOpenFormDataRecord before this form closes.
        AccessControlHelper.RefreshOpenFormDataRecord(GetType(FLISTRTP))
        Me.Close()
    End Sub
End Class
