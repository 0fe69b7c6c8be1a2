' Lets a user pick a consignor, one of that consignor's open consignments and a paying account,
' shows the consignment's item lines with sold quantities and totals, and saves them as a
' consignment payment in MySQL. Picking a consignor reloads the consignment list, picking a
' consignment reloads the grid, and every grid reload recomputes the subtotal in lblsubtotal.
' Saving inserts or updates the payment header depending on whether its code already exists,
' replaces the detail lines with the grid rows, marks the consignment LUNAS and appends a history
' row to table xyz. All methods share sqlConnection, sqlCommand and sqlReader, so each closes any
' open reader before running a statement and closes the connection when done.
Imports MySql.Data.MySqlClient

Public Class FEDITPEMBAYARANKONSINYASI
    Dim kodeakunbiaya As String
    Dim kodeakunppn As String
    Dim kodeakuntotal As String
    Dim pajak_detail As Decimal
    Dim totalbayar As Decimal
    ''' <summary>
    ''' Holds the sum of the Total Harga column as set by hitungsub; lblsubtotal shows the same
    ''' value formatted.
    ''' </summary>
    Dim DPP As Decimal
    Dim kodeakunpenjualan As String
    Dim kodeakunhpp As String
    Dim kodeakunpersediaan As String
    Dim kodeakunpotongan As String
    ''' <summary>
    ''' Closes the form only after the user confirms; nothing is saved here.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If Koneksi.MsgBox("Yakin Ingin Keluar Dari Pembayaran Konsinyasi Masuk?", vbYesNo, "Exit") = vbYes Then
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Appends the history row for a first save, with jumlahedit fixed at 0 so that the first later
    ''' edit is numbered 1 by edittrhistori. It opens and closes the connection itself, and
    ''' Button1_Click calls it after all its other statements.
    ''' </summary>
    Sub tambahtrhistori()
        Try
            ' An insert run through ExecuteReader still leaves a reader open, and the connection
            ' accepts no new command while a reader is open, so statements in this form are
            ' preceded and followed by this close check.
            If Not sqlReader Is Nothing Then
                If sqlReader.IsClosed = False Then
                    sqlReader.Close()
                End If
            End If
            Call Koneksi.bukaDB()
            sqlCommand = New MySqlCommand("insert xyz (kodepengguna, namapengguna, kodetransaksi, status, jumlahedit, tanggal) values(@kodepengguna, @namapengguna, @kodetransaksi, @status, 0, @tanggal)", sqlConnection)
            sqlCommand.Parameters.AddWithValue("@kodepengguna", Form1.KODE.Caption)
            sqlCommand.Parameters.AddWithValue("@namapengguna", Form1.NAMA.Caption)
            sqlCommand.Parameters.AddWithValue("@kodetransaksi", txtkodepo.Text)
            sqlCommand.Parameters.AddWithValue("@status", "SIMPAN PEMBAYARAN KONSINYASI-" & lookuppenitipan.Text)
            sqlCommand.Parameters.AddWithValue("@tanggal", Format(Now, "yyyy-MM-dd HH:mm:ss"))
            sqlReader = sqlCommand.ExecuteReader
            Call sqlReader.Read()
        Catch ex As Exception
            Koneksi.MsgBox(ex.ToString)
        Finally
            Try
                If Not sqlReader Is Nothing Then
                    If sqlReader.IsClosed = False Then
                        sqlReader.Close()
                    End If
                End If
            Catch ex As Exception
            End Try
            Try
                Call Koneksi.TutupDB()
            Catch ex As Exception
            End Try
        End Try
    End Sub
    Sub edittrhistori()
        ' editan takes the jumlahedit of the newest history row for this code before it is
        ' incremented. If no row exists, editan is 0.
        Call ambiledit()
        ' Example: if the newest history row for this code has jumlahedit 2, the new EDIT row gets
        ' 3; after a first save, which logged 0, the first edit writes 1.
        editan = editan + 1
        Try
            If Not sqlReader Is Nothing Then
                If sqlReader.IsClosed = False Then
                    sqlReader.Close()
                End If
            End If
            Call Koneksi.bukaDB()
            sqlCommand = New MySqlCommand("insert xyz (kodepengguna, namapengguna, kodetransaksi, status, jumlahedit, tanggal) values(@kodepengguna, @namapengguna, @kodetransaksi, @status, @jumlahedit, @tanggal)", sqlConnection)
            sqlCommand.Parameters.AddWithValue("@kodepengguna", Form1.KODE.Caption)
            sqlCommand.Parameters.AddWithValue("@namapengguna", Form1.NAMA.Caption)
            sqlCommand.Parameters.AddWithValue("@kodetransaksi", txtkodepo.Text)
            sqlCommand.Parameters.AddWithValue("@status", "EDIT PEMBAYARAN KONSINYASI-" & lookuppenitipan.Text)
            sqlCommand.Parameters.AddWithValue("@jumlahedit", editan)
            sqlCommand.Parameters.AddWithValue("@tanggal", Format(Now, "yyyy-MM-dd HH:mm:ss"))
            sqlReader = sqlCommand.ExecuteReader
            Call sqlReader.Read()
        Catch ex As Exception
            Koneksi.MsgBox(ex.ToString)
        Finally
            Try
                If Not sqlReader Is Nothing Then
                    If sqlReader.IsClosed = False Then
                        sqlReader.Close()
                    End If
                End If
            Catch ex As Exception
            End Try
            Try
                Call Koneksi.TutupDB()
            Catch ex As Exception
            End Try
        End Try
    End Sub
    ''' <summary>
    ''' Reads jumlahedit from the history row with the latest tanggal for the current txtkodepo into
    ''' editan. It reuses the existing sqlCommand object, so it resets the connection and
    ''' CommandType and clears the parameters left by whatever statement used it last.
    ''' </summary>
    Sub ambiledit()
        Try
            If Not sqlReader Is Nothing Then
                If sqlReader.IsClosed = False Then
                    sqlReader.Close()
                End If
            End If
            Call Koneksi.bukaDB()
            sqlCommand.Connection = sqlConnection
            sqlCommand.CommandType = CommandType.Text
            sqlCommand.CommandText = "select jumlahedit from xyz where kodetransaksi = @kodetransaksi order by tanggal desc limit 1"
            sqlCommand.Parameters.Clear()
            sqlCommand.Parameters.AddWithValue("@kodetransaksi", txtkodepo.Text)
            sqlReader = sqlCommand.ExecuteReader
            ' editan is reset only after the query has run; if bukaDB or ExecuteReader throws,
            ' editan keeps the value it had before the call.
            editan = 0
            If sqlReader.HasRows Then
                ' With limit 1 the loop runs at most once.
                Do While sqlReader.Read
                    editan = sqlReader!jumlahedit
                Loop
            End If
        Catch ex As Exception
            Koneksi.MsgBox(ex.Message)
        Finally
            Try
                If Not sqlReader Is Nothing Then
                    If sqlReader.IsClosed = False Then
                        sqlReader.Close()
                    End If
                End If
            Catch ex As Exception
            End Try
            Try
                Call Koneksi.TutupDB()
            Catch ex As Exception
            End Try
        End Try
    End Sub
    ''' <summary>
    ''' Reused buffer for one grid row in data_record: slots 0 to 9 take the ten selected columns in
    ''' query order, and the array is handed to each new ListViewItem.
    ''' </summary>
    Dim itemcool(100) As String
    ''' <summary>
    ''' Saves the form: the code in txtkodepo decides between creating a new payment and editing an
    ''' existing one, and both branches then rebuild the detail lines from ListView1, mark the
    ''' chosen consignment LUNAS and write a history row.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            Call Koneksi.bukaDB()
            'add header pemb konsi
            sqlCommand = New MySqlCommand("Select * from trpembayarankonsinyasi where kodepembayarankonsi = @kodepembayarankonsi", sqlConnection)
            sqlCommand.Parameters.AddWithValue("@kodepembayarankonsi", txtkodepo.Text)
            sqlReader = sqlCommand.ExecuteReader
            Call sqlReader.Read()
            ' No header with this code yet means a new payment; otherwise the Else branch updates
            ' the stored header.
            If Not sqlReader.HasRows Then
                If Not sqlReader Is Nothing Then
                    If sqlReader.IsClosed = False Then
                        sqlReader.Close()
                    End If
                End If
                ' Each step has its own Try. If the header step fails the save stops there; a
                ' failing later step shows its error and the following steps still run, so the
                ' lines and the LUNAS status can end up partly written.
                Try
                    ' A new header takes its creation time from the clock, the consignor and
                    ' consignment codes from the lookups' code columns, and total from the
                    ' displayed subtotal, which CDec turns back into a number.
                    sqlCommand = New MySqlCommand("insert into trpembayarankonsinyasi (kodepembayarankonsi, tanggalcreated, kodepenitip, kodekonsinyasi, total, kodeakunbayar) values(@kodepembayarankonsi, @tanggalcreated, @kodepenitip, @kodekonsinyasi, @total, @kodeakunbayar)", sqlConnection)
                    sqlCommand.Parameters.AddWithValue("@kodepembayarankonsi", txtkodepo.Text)
                    sqlCommand.Parameters.AddWithValue("@tanggalcreated", Format(Now, "yyyy-MM-dd HH:mm:ss"))
                    sqlCommand.Parameters.AddWithValue("@kodepenitip", lookupsupplier.GetColumnValue("kodepenitip").ToString)
                    sqlCommand.Parameters.AddWithValue("@kodekonsinyasi", lookuppenitipan.GetColumnValue("kodekonsinyasi").ToString)
                    sqlCommand.Parameters.AddWithValue("@total", CDec(lblsubtotal.Text))
                    sqlCommand.Parameters.AddWithValue("@kodeakunbayar", LookUpEdit1.GetColumnValue("kodeakun").ToString)
                    sqlReader = sqlCommand.ExecuteReader
                    Call sqlReader.Read()
                Catch ex As Exception
                    Koneksi.MsgBox(ex.ToString)
                    ' Exit Sub still runs the outer Finally, which closes the reader and the
                    ' connection.
                    Exit Sub
                End Try
                If Not sqlReader Is Nothing Then
                    If sqlReader.IsClosed = False Then
                        sqlReader.Close()
                    End If
                End If
                'delete detail
                Try
                    ' Clears any lines already stored under this code, so older stored lines are
                    ' not kept next to the ones written from the grid.
                    sqlCommand = New MySqlCommand("delete from trpembayarankonsinyasidetail where kodepembayarankonsi = @kodepembayarankonsi", sqlConnection)
                    sqlCommand.Parameters.AddWithValue("@kodepembayarankonsi", txtkodepo.Text)
                    sqlReader = sqlCommand.ExecuteReader
                    Call sqlReader.Read()
                Catch ex As Exception
                    Koneksi.MsgBox(ex.ToString)
                End Try
                If Not sqlReader Is Nothing Then
                    If sqlReader.IsClosed = False Then
                        sqlReader.Close()
                    End If
                End If
                'add detail
                For v As Integer = 0 To ListView1.Items.Count - 1
                    Try
                        ' Subitems follow the column order of the data_record query: 0 kodebarang,
                        ' 2 qty, 3 jual, 4 sisa, 5 satuan, 6 and 7 the unit and line prices, 8
                        ' konversi, 9 kodeakunpersediaan; subitem 1, the item name, is not stored.
                        sqlCommand = New MySqlCommand("insert into trpembayarankonsinyasidetail(kodepembayarankonsi, kodebarang, qtymasuk, qtyterjual, sisa, satuan, hargasatuan, hargatotal, konversi, kodeakunpersediaan) values(@kodepembayarankonsi, @kodebarang, @qtymasuk, @qtyterjual, @sisa, @satuan, @hargasatuan, @hargatotal, @konversi, @kodeakunpersediaan)", sqlConnection)
                        sqlCommand.Parameters.AddWithValue("@kodepembayarankonsi", txtkodepo.Text)
                        sqlCommand.Parameters.AddWithValue("@kodebarang", ListView1.Items(v).SubItems(0).Text)
                        sqlCommand.Parameters.AddWithValue("@qtymasuk", CDec(ListView1.Items(v).SubItems(2).Text))
                        sqlCommand.Parameters.AddWithValue("@qtyterjual", CDec(ListView1.Items(v).SubItems(3).Text))
                        sqlCommand.Parameters.AddWithValue("@sisa", CDec(ListView1.Items(v).SubItems(4).Text))
                        sqlCommand.Parameters.AddWithValue("@satuan", ListView1.Items(v).SubItems(5).Text)
                        ' Subitems 6 and 7 hold MySQL FORMAT(...,0) text such as 1,250,000, and
                        ' CDec parses it with the current culture's separators.
                        sqlCommand.Parameters.AddWithValue("@hargasatuan", CDec(ListView1.Items(v).SubItems(6).Text))
                        sqlCommand.Parameters.AddWithValue("@hargatotal", CDec(ListView1.Items(v).SubItems(7).Text))
                        sqlCommand.Parameters.AddWithValue("@konversi", CDec(ListView1.Items(v).SubItems(8).Text))
                        sqlCommand.Parameters.AddWithValue("@kodeakunpersediaan", ListView1.Items(v).SubItems(9).Text)
                        sqlReader = sqlCommand.ExecuteReader
                        Call sqlReader.Read()
                    Catch ex As Exception
                        Koneksi.MsgBox(ex.ToString)
                    End Try
                    If Not sqlReader Is Nothing Then
                        If sqlReader.IsClosed = False Then
                            sqlReader.Close()
                        End If
                    End If
                Next
                If Not sqlReader Is Nothing Then
                    If sqlReader.IsClosed = False Then
                        sqlReader.Close()
                    End If
                End If
                Try
                    ' Marking the consignment LUNAS takes it out of the status TITIP list that
                    ' isinomortitipan loads for the consignor.
                    sqlCommand = New MySqlCommand("update trkonsinyasiheader set status = 'LUNAS' where kodekonsinyasi = @kodekonsinyasi", sqlConnection)
                    sqlCommand.Parameters.AddWithValue("@kodekonsinyasi", lookuppenitipan.GetColumnValue("kodekonsinyasi").ToString)
                    sqlReader = sqlCommand.ExecuteReader
                    Call sqlReader.Read()
                Catch ex As Exception
                    Koneksi.MsgBox(ex.ToString)
                End Try
                If Not sqlReader Is Nothing Then
                    If sqlReader.IsClosed = False Then
                        sqlReader.Close()
                    End If
                End If
                ' The new-record branch logs a SIMPAN row with jumlahedit 0.
                Call tambahtrhistori()
            Else
                If Not sqlReader Is Nothing Then
                    If sqlReader.IsClosed = False Then
                        sqlReader.Close()
                    End If
                End If
                Try
                    ' An edit changes only the consignor, total and paying account; tanggalcreated
                    ' and kodekonsinyasi keep their stored values.
                    sqlCommand = New MySqlCommand("update trpembayarankonsinyasi set kodepenitip = @kodepenitip, total = @total, kodeakunbayar = @kodeakunbayar where kodepembayarankonsi = @kodepembayarankonsi", sqlConnection)
                    sqlCommand.Parameters.AddWithValue("@kodepenitip", lookupsupplier.GetColumnValue("kodepenitip").ToString)
                    sqlCommand.Parameters.AddWithValue("@total", CDec(lblsubtotal.Text))
                    sqlCommand.Parameters.AddWithValue("@kodeakunbayar", LookUpEdit1.GetColumnValue("kodeakun").ToString)
                    sqlCommand.Parameters.AddWithValue("@kodepembayarankonsi", txtkodepo.Text)
                    sqlReader = sqlCommand.ExecuteReader
                    Call sqlReader.Read()
                Catch ex As Exception
                    Koneksi.MsgBox(ex.ToString)
                    Exit Sub
                End Try
                If Not sqlReader Is Nothing Then
                    If sqlReader.IsClosed = False Then
                        sqlReader.Close()
                    End If
                End If
                Try
                    ' Lines are replaced rather than matched: everything stored for this code is
                    ' deleted and the grid rows are written again below.
                    sqlCommand = New MySqlCommand("delete from trpembayarankonsinyasidetail where kodepembayarankonsi = @kodepembayarankonsi", sqlConnection)
                    sqlCommand.Parameters.AddWithValue("@kodepembayarankonsi", txtkodepo.Text)
                    sqlReader = sqlCommand.ExecuteReader
                    Call sqlReader.Read()
                Catch ex As Exception
                    Koneksi.MsgBox(ex.ToString)
                End Try
                If Not sqlReader Is Nothing Then
                    If sqlReader.IsClosed = False Then
                        sqlReader.Close()
                    End If
                End If
                'add detail
                For v As Integer = 0 To ListView1.Items.Count - 1
                    Try
                        ' Same column mapping and conversions as the insert loop of the new-record
                        ' branch.
                        sqlCommand = New MySqlCommand("insert into trpembayarankonsinyasidetail(kodepembayarankonsi, kodebarang, qtymasuk, qtyterjual, sisa, satuan, hargasatuan, hargatotal, konversi, kodeakunpersediaan) values(@kodepembayarankonsi, @kodebarang, @qtymasuk, @qtyterjual, @sisa, @satuan, @hargasatuan, @hargatotal, @konversi, @kodeakunpersediaan)", sqlConnection)
                        sqlCommand.Parameters.AddWithValue("@kodepembayarankonsi", txtkodepo.Text)
                        sqlCommand.Parameters.AddWithValue("@kodebarang", ListView1.Items(v).SubItems(0).Text)
                        sqlCommand.Parameters.AddWithValue("@qtymasuk", CDec(ListView1.Items(v).SubItems(2).Text))
                        sqlCommand.Parameters.AddWithValue("@qtyterjual", CDec(ListView1.Items(v).SubItems(3).Text))
                        sqlCommand.Parameters.AddWithValue("@sisa", CDec(ListView1.Items(v).SubItems(4).Text))
                        sqlCommand.Parameters.AddWithValue("@satuan", ListView1.Items(v).SubItems(5).Text)
                        sqlCommand.Parameters.AddWithValue("@hargasatuan", CDec(ListView1.Items(v).SubItems(6).Text))
                        sqlCommand.Parameters.AddWithValue("@hargatotal", CDec(ListView1.Items(v).SubItems(7).Text))
                        sqlCommand.Parameters.AddWithValue("@konversi", CDec(ListView1.Items(v).SubItems(8).Text))
                        sqlCommand.Parameters.AddWithValue("@kodeakunpersediaan", ListView1.Items(v).SubItems(9).Text)
                        sqlReader = sqlCommand.ExecuteReader
                        Call sqlReader.Read()
                    Catch ex As Exception
                        Koneksi.MsgBox(ex.ToString)
                    End Try
                    If Not sqlReader Is Nothing Then
                        If sqlReader.IsClosed = False Then
                            sqlReader.Close()
                        End If
                    End If
                Next
                If Not sqlReader Is Nothing Then
                    If sqlReader.IsClosed = False Then
                        sqlReader.Close()
                    End If
                End If
                Try
                    ' Same LUNAS update as the new-record branch, using the consignment currently
                    ' selected in lookuppenitipan.
                    sqlCommand = New MySqlCommand("update trkonsinyasiheader set status = 'LUNAS' where kodekonsinyasi = @kodekonsinyasi", sqlConnection)
                    sqlCommand.Parameters.AddWithValue("@kodekonsinyasi", lookuppenitipan.GetColumnValue("kodekonsinyasi").ToString)
                    sqlReader = sqlCommand.ExecuteReader
                    Call sqlReader.Read()
                Catch ex As Exception
                    Koneksi.MsgBox(ex.ToString)
                End Try
                If Not sqlReader Is Nothing Then
                    If sqlReader.IsClosed = False Then
                        sqlReader.Close()
                    End If
                End If
                ' edittrhistori looks up the last edit count and logs an EDIT row with that count
                ' plus one.
                Call edittrhistori()
            End If
            If Not sqlReader Is Nothing Then
                If sqlReader.IsClosed = False Then
                    sqlReader.Close()
                End If
            End If
            ' Reached only when neither branch left through Exit Sub; the list form's type is
            ' passed to AccessControlHelper.RefreshOpenFormDataRecord, and then this form closes.
            AccessControlHelper.RefreshOpenFormDataRecord(GetType(FLISTPEMBAYARANKONSINYASI))
            Me.Close()
        Catch ex As Exception
            Koneksi.MsgBox(ex.Message)
        Finally
            Try
                If Not sqlReader Is Nothing Then
                    If sqlReader.IsClosed = False Then
                        sqlReader.Close()
                    End If
                End If
            Catch ex As Exception
            End Try
            Try
                Call Koneksi.TutupDB()
            Catch ex As Exception
            End Try
        End Try
    End Sub
    ''' <summary>
    ''' Loads the lines of the consignment selected in lookuppenitipan from
    ''' vwloaddatapembayarankonsinyasi into ListView1, one item per row in namabarang order, and
    ''' then recomputes the subtotal.
    ''' </summary>
    Sub data_record() 'LOAD VIEW KEDALAM LISTVIEW
        Try
            Call Koneksi.bukaDB()
            sqlCommand = New MySqlCommand("select kodebarang, namabarang, qty, jual, sisa, satuan, format(hargasatuan,0), format(penjualan,0), konversi, kodeakunpersediaan from vwloaddatapembayarankonsinyasi where kodekonsinyasi = @kodekonsinyasi order by namabarang", sqlConnection)
            sqlCommand.Parameters.AddWithValue("@kodekonsinyasi", lookuppenitipan.GetColumnValue("kodekonsinyasi").ToString)
            sqlReader = sqlCommand.ExecuteReader()
            ' The adapter reuses the same command, so the reader opened above must be closed
            ' before Fill can run it on the same connection.
            sqlAdapter = New MySqlDataAdapter(sqlCommand)
            ds = New DataSet
            If Not sqlReader Is Nothing Then
                If sqlReader.IsClosed = False Then
                    sqlReader.Close()
                End If
            End If
            sqlAdapter.Fill(ds, "vwloaddatapembayarankonsinyasi")
            ' The grid is cleared only after Fill succeeds; if the query fails, the previous rows
            ' stay in place.
            ListView1.Items.Clear()
            For x As Integer = 0 To ds.Tables(0).Rows.Count - 1
                For i As Integer = 0 To ds.Tables(0).Columns.Count - 1
                    itemcool(i) = ds.Tables(0).Rows(x)(i).ToString
                Next
                Dim lvItem As New ListViewItem(itemcool)
                ListView1.Items.Add(lvItem)
            Next
        Catch ex As Exception
            Koneksi.MsgBox(ex.ToString)
        Finally
            Try
                If Not sqlReader Is Nothing Then
                    If sqlReader.IsClosed = False Then
                        sqlReader.Close()
                    End If
                End If
            Catch ex As Exception
            End Try
            Try
                Call Koneksi.TutupDB()
            Catch ex As Exception
            End Try
        End Try
        ' hitungsub runs outside the Try, so the subtotal is recomputed from whatever rows the
        ' grid holds even when loading failed.
        Call hitungsub()
    End Sub
    Private Sub ListView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged
    End Sub
    ''' <summary>
    ''' Builds the next payment code into txtkodepo: PK, two-digit year, two-digit month, the last
    ''' two characters of Form1.KODE.Caption, then a six-digit sequence.
    ''' </summary>
    Sub kodeotomatis()
        Dim bln As String
        Dim thn As String
        bln = Format(Now, "MM")
        thn = Format(Now, "yy")
        Try
            Call Koneksi.bukaDB()
            sqlCommand.Connection = sqlConnection
            sqlCommand.CommandType = CommandType.Text
            ' The prefix is 8 characters, so left(...,8) matches codes of the same month and user;
            ' ordering by the last 6 characters puts the highest sequence last.
            sqlCommand.CommandText = "Select * from trpembayarankonsinyasi where left(kodepembayarankonsi, 8)= @prefix order by right(kodepembayarankonsi, 6) asc"
            sqlCommand.Parameters.Clear()
            sqlCommand.Parameters.AddWithValue("@prefix", "PK" & thn & bln & Microsoft.VisualBasic.Right(Form1.KODE.Caption, 2))
            sqlReader = sqlCommand.ExecuteReader
            If sqlReader.HasRows Then
                ' The loop keeps overwriting txtkodepo, leaving the code with the highest
                ' sequence.
                Do While sqlReader.Read
                    txtkodepo.Text = sqlReader.Item("kodepembayarankonsi")
                Loop
                ' Example: if the highest code ends in 000041, Val gives 41, plus 1 is 42, which
                ' has two digits, so the length-2 branch pads it to 000042 after the prefix.
                txtkodepo.Text = Val(Microsoft.VisualBasic.Right(txtkodepo.Text, 6)) + 1
                If Len(txtkodepo.Text) = 1 Then
                    txtkodepo.Text = "PK" & thn & bln & Microsoft.VisualBasic.Right(Form1.KODE.Caption, 2) & "00000" & (txtkodepo.Text) & ""
                ElseIf Len(txtkodepo.Text) = 2 Then
                    txtkodepo.Text = "PK" & thn & bln & Microsoft.VisualBasic.Right(Form1.KODE.Caption, 2) & "0000" & (txtkodepo.Text) & ""
                ElseIf Len(txtkodepo.Text) = 3 Then
                    txtkodepo.Text = "PK" & thn & bln & Microsoft.VisualBasic.Right(Form1.KODE.Caption, 2) & "000" & (txtkodepo.Text) & ""
                ElseIf Len(txtkodepo.Text) = 4 Then
                    txtkodepo.Text = "PK" & thn & bln & Microsoft.VisualBasic.Right(Form1.KODE.Caption, 2) & "00" & (txtkodepo.Text) & ""
                ElseIf Len(txtkodepo.Text) = 5 Then
                    txtkodepo.Text = "PK" & thn & bln & Microsoft.VisualBasic.Right(Form1.KODE.Caption, 2) & "0" & (txtkodepo.Text) & ""
                ElseIf Len(txtkodepo.Text) = 6 Then
                    txtkodepo.Text = "PK" & thn & bln & Microsoft.VisualBasic.Right(Form1.KODE.Caption, 2) & (txtkodepo.Text)
                End If
            Else
                ' No code yet for this prefix starts the sequence at 000001.
                txtkodepo.Text = "PK" & thn & bln & Microsoft.VisualBasic.Right(Form1.KODE.Caption, 2) & "000001"
            End If
        Catch ex As Exception
            Koneksi.MsgBox(ex.Message)
        Finally
            Try
                If Not sqlReader Is Nothing Then
                    If sqlReader.IsClosed = False Then
                        sqlReader.Close()
                    End If
                End If
            Catch ex As Exception
            End Try
            Try
                Call Koneksi.TutupDB()
            Catch ex As Exception
            End Try
        End Try
    End Sub
    ''' <summary>
    ''' Fills lookuppenitipan with the selected consignor's consignments whose status is TITIP;
    ''' kodekonsinyasi is both value and display, with tanggalcreated and total as extra columns.
    ''' </summary>
    Sub isinomortitipan()
        Dim dataTable As New DataTable
        Try
            Call bukaDB()
            ds = New DataSet
            tabel = "select kodekonsinyasi, tanggalcreated, total from trkonsinyasiheader where kodepenitip = @kodepenitip and status ='TITIP' order by kodekonsinyasi asc"
            Using sda As New MySqlDataAdapter(tabel, sqlConnection)
                sda.SelectCommand.Parameters.AddWithValue("@kodepenitip", lookupsupplier.GetColumnValue("kodepenitip").ToString)
                sda.Fill(dataTable)
            End Using
        Catch ex As Exception
            Koneksi.MsgBox(ex.ToString)
            ' On failure the lookup is emptied and no row is selected.
            lookuppenitipan.Properties.DataSource = Nothing
            Exit Sub
        Finally
            Try
                Call Koneksi.TutupDB()
            Catch ex As Exception
            End Try
        End Try
        With lookuppenitipan
            .Properties.DataSource = Nothing
            .Properties.DataSource = dataTable
            .Properties.ValueMember = dataTable.Columns(0).ColumnName
            .Properties.DisplayMember = dataTable.Columns(0).ColumnName
            .Properties.AutoSearchColumnIndex = 1
            .Properties.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup
            .Properties.BestFit()
        End With
        ' Selecting the first row sets a value, and when that changes the value,
        ' lookuppenitipan_EditValueChanged reloads the grid.
        lookuppenitipan.ItemIndex = 0
    End Sub
    Private Sub lookupsupplier_EditValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lookupsupplier.EditValueChanged
        Call isinomortitipan()
    End Sub
    Private Sub lookuppenitipan_EditValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lookuppenitipan.EditValueChanged
        Call data_record()
    End Sub
    ''' <summary>
    ''' Fills lookupsupplier from mspenitip; namapenitip is both value and display, so other methods
    ''' read the code with GetColumnValue("kodepenitip") instead of the edit value.
    ''' </summary>
    Sub isilookupsupplier()
        Dim dataTable As New DataTable
        Try
            Call bukaDB()
            ds = New DataSet
            tabel = "select kodepenitip, namapenitip, alamat from mspenitip order by kodepenitip"
            Using sda As New MySqlDataAdapter(tabel, sqlConnection)
                sda.Fill(dataTable)
            End Using
        Catch ex As Exception
            Koneksi.MsgBox(ex.ToString)
            Exit Sub
        Finally
            Try
                Call Koneksi.TutupDB()
            Catch ex As Exception
            End Try
        End Try
        With Me.lookupsupplier
            .Properties.DataSource = Nothing
            .Properties.DataSource = dataTable
            .Properties.ValueMember = dataTable.Columns(1).ColumnName
            .Properties.DisplayMember = dataTable.Columns(1).ColumnName
            .Properties.AutoSearchColumnIndex = 1
            .Properties.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup
            .Properties.BestFit()
        End With
        ' Selecting the first consignor can start the chain isinomortitipan, then data_record,
        ' through the two EditValueChanged handlers.
        lookupsupplier.ItemIndex = 0
    End Sub
    ''' <summary>
    ''' Creates the ten columns in the order data_record writes subitems; Kode Barang, konversi and
    ''' Kode Akun Persediaan get width 0, so they stay hidden but remain available to the save.
    ''' </summary>
    Sub list_view() 'PEMBUATAN KOLOM PADA LISTVIEW
        ListView1.View = View.Details
        ListView1.GridLines = True
        ListView1.Columns.Add("Kode Barang", 0, HorizontalAlignment.Left)
        ListView1.Columns.Add("Nama Barang", 300, HorizontalAlignment.Left)
        ListView1.Columns.Add("Awal", 80, HorizontalAlignment.Right)
        ListView1.Columns.Add("Jual", 80, HorizontalAlignment.Right)
        ListView1.Columns.Add("Sisa", 80, HorizontalAlignment.Right)
        ListView1.Columns.Add("Satuan", 100, HorizontalAlignment.Left)
        ListView1.Columns.Add("Harga Satuan", 100, HorizontalAlignment.Right)
        ListView1.Columns.Add("Total Harga", 100, HorizontalAlignment.Right)
        ListView1.Columns.Add("konversi", 0, HorizontalAlignment.Right)
        ListView1.Columns.Add("Kode Akun Persediaan", 0, HorizontalAlignment.Left)
    End Sub
    ''' <summary>
    ''' Fills LookUpEdit1 with accounts whose code starts with 11 and does not end in a space;
    ''' namaakun is value and display, and the save reads kodeakun through GetColumnValue.
    ''' </summary>
    Sub isikodeakun()
        Dim dataTable As New DataTable
        Try
            Call bukaDB()
            ds = New DataSet
            tabel = "select kodeakun, namaakun from msakun where right(kodeakun,1) <> ' ' and left(kodeakun,2) = '11'"
            Using sda As New MySqlDataAdapter(tabel, sqlConnection)
                sda.Fill(dataTable)
            End Using
        Catch ex As Exception
            Koneksi.MsgBox(ex.ToString)
            Exit Sub
        Finally
            Try
                Call Koneksi.TutupDB()
            Catch ex As Exception
            End Try
        End Try
        With LookUpEdit1
            .Properties.DataSource = Nothing
            .Properties.DataSource = dataTable
            .Properties.ValueMember = dataTable.Columns(1).ColumnName
            .Properties.DisplayMember = dataTable.Columns(1).ColumnName
            .Properties.AutoSearchColumnIndex = 1
            .Properties.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup
            .Properties.BestFit()
        End With
        LookUpEdit1.ItemIndex = 0
    End Sub
    ''' <summary>
    ''' Sums the Total Harga subitem of every row into DPP and shows it in lblsubtotal.
    ''' </summary>
    Sub hitungsub()
        ' With On Error Resume Next, a row whose text cannot be converted to Decimal is skipped
        ' and the sum goes on with the next row.
        On Error Resume Next
        Dim total As Decimal
        For v As Integer = 0 To ListView1.Items.Count - 1
            ' Example: rows showing 1,250,000 and 300,000 give 1550000, displayed as 1,550,000
            ' under a culture that groups with commas.
            total = total + ListView1.Items(v).SubItems(7).Text
        Next
        DPP = total
        lblsubtotal.Text = Format(DPP, "#,##0.##")
    End Sub

    ''' <summary>
    ''' Columns are created before the consignor lookup is filled, because selecting its first row
    ''' can already load grid rows; the account lookup is filled last.
    ''' </summary>
    Private Sub FEDITPEMBAYARANKONSINYASI_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call list_view()
        Call isilookupsupplier()
        Call isikodeakun()
    End Sub
    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick

    End Sub
End Class
