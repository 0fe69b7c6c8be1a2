' Data-entry form for warehouse rental invoices: the user picks a customer and a location, builds
' line items in a ListView by hand or from the customer's remaining stock, and saves a header, its
' lines and an audit row to MySQL before a print form opens. Lines travel as ten text columns
' whose positions, set in list_view, are read by hitungsub, ListView1_DoubleClick and
' Button1_Click. Editing a line hinges on the shared kodebarang: a name change reloads the account
' and units, a unit choice loads the price, qty or price changes recompute the line total, and
' Enter appends the row. Every query shares sqlCommand, sqlReader and sqlConnection, so each
' routine closes any reader left open before it runs its own. Saving inserts or updates trinheader
' depending on whether the code exists, deletes and rewrites the lines in trindetail, and logs to
' xyz with an edit counter.
Imports MySql.Data.MySqlClient
Imports Microsoft.VisualBasic.FileIO
Imports DevExpress.XtraGrid.Columns
Public Class FinvoicesSewa
    ''' <summary>
    ''' Row buffer for data_record and data_record2: cell n of each result row is written at index
    ''' n, so the ten selected columns land at 0 to 9 in the same order as the headers built by
    ''' list_view.
    ''' </summary>
    Dim itemcool(100) As String
    Dim pajak_detail As Decimal
    Dim totalbayar As Decimal
    Dim kodeakunpenjualan As String
    Dim kodeakunhpp As String
    Dim kodeakunpersediaan As String
    ''' <summary>
    ''' Unit conversion factor that isitabel stores in ListView column 7; the unit handlers set it
    ''' to 1, and ListView1_DoubleClick restores it from the row being edited.
    ''' </summary>
    Dim konversi As Decimal
    Dim blnReported As Boolean = True
    ''' <summary>
    ''' Detail-row key that Button1_Click builds for grid rows whose column 9 value is not found in
    ''' trindetail.
    ''' </summary>
    Dim ID As String
    ''' <summary>
    ''' Receivable and VAT account codes filled by isiakunpiutang and written to the trinheader row
    ''' on save.
    ''' </summary>
    Dim akunpiutang, akunppn As String
    ''' <summary>
    ''' Reloads the lines of the invoice whose code is in txtkodepo from vwindetail. MySQL
    ''' FORMAT(x,0) rounds to whole numbers and adds thousands separators, so a price of 1500000
    ''' arrives as the text 1,500,000, the same shape txtharga shows. hitungsub runs after the Try
    ''' block, so the subtotal is refreshed even when the query fails.
    ''' </summary>
    Public Sub data_record()
        Try
            sqlCommand = New MySqlCommand("select kodebarang, " &
                                      "namabarang, " &
                                      "qty, " &
                                      "satuan, " &
                                      "format(harga,0), " &
                                      "format(totalharga,0), " &
                                      "kodeakun," &
                                      " konversi," &
                                      " kodelokasi, id from vwindetail " &
                                      "where kodeinvoices = @kodeinvoices order by namabarang", sqlConnection)
            sqlCommand.Parameters.AddWithValue("@kodeinvoices", txtkodepo.Text)
            sqlReader = sqlCommand.ExecuteReader
            sqlAdapter = New MySqlDataAdapter(sqlCommand)
            ds = New DataSet
            ' The reader is closed before Fill because a MySQL connection allows only one open
            ' reader at a time; the adapter runs the command again on its own.
            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then sqlReader.Close()
            End If
            sqlAdapter.Fill(ds, "vwindetail")
            ListView1.Items.Clear()
            For j As Integer = 0 To (ds.Tables(0).Rows.Count) - 1
                For n As Integer = 0 To (ds.Tables(0).Columns.Count) - 1
                    itemcool(n) = (ds.Tables(0).Rows(j).Item(n).ToString)
                Next
                Dim item As New ListViewItem(itemcool)
                ListView1.Items.Add(item)
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        hitungsub()
    End Sub
    ''' <summary>
    ''' Fills the grid with the selected customer's non-zero stock from vwbarangsisagudang1, using
    ''' qty times hargasatuan as the line total. Konversi is fixed at 1 and the id column is empty,
    ''' so on save each such row is looked up in trindetail with an empty id. The list is replaced,
    ''' not appended to.
    ''' </summary>
    Public Sub data_record2()
        Try
            sqlCommand = New MySqlCommand("select kodebarang, " &
                                      "namabarang, " &
                                      "qty, " &
                                      "satuan, " &
                                      "format(hargasatuan,0), " &
                                      "format((qty * hargasatuan), 0), " &
                                      "kodeakunpenghasilan," &
                                      " '1' as konversi," &
                                      " kodegudang, '' as id from vwbarangsisagudang1 " &
                                      "where kodepelanggan = @kodepelanggan and qty <> 0 order by namabarang", sqlConnection)
            ' GetColumnValue reads kodepelanggan from the current row of LookUpEdit2, which
            ' isipelanggan sets to the first customer on load.
            sqlCommand.Parameters.AddWithValue("@kodepelanggan", LookUpEdit2.GetColumnValue("kodepelanggan").ToString)
            sqlReader = sqlCommand.ExecuteReader
            sqlAdapter = New MySqlDataAdapter(sqlCommand)
            ds = New DataSet
            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then sqlReader.Close()
            End If
            sqlAdapter.Fill(ds, "vwbarangsisagudang1")
            ListView1.Items.Clear()
            For j As Integer = 0 To (ds.Tables(0).Rows.Count) - 1
                For n As Integer = 0 To (ds.Tables(0).Columns.Count) - 1
                    itemcool(n) = (ds.Tables(0).Rows(j).Item(n).ToString)
                Next
                Dim item As New ListViewItem(itemcool)
                ListView1.Items.Add(item)
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        hitungsub()
    End Sub
    ''' <summary>
    ''' Builds the next invoice code: IN, a two-digit year, a two-digit month and the last two
    ''' characters of Form1.DIVISI.Caption form an eight-character prefix, followed by a six-digit
    ''' counter that starts at 000001 for each new prefix.
    ''' </summary>
    Public Sub kodeotomatis()
        Dim tgl2 As String = Format(Now, "MM")
        Dim thn2 As String = Format(Now, "yy")
        bukaDB()
        sqlCommand.Connection = sqlConnection
        sqlCommand.CommandType = CommandType.Text
        sqlCommand.Parameters.Clear()
        ' Ordering by the last six characters ascending leaves the highest counter in txtkodepo
        ' when the loop ends, since each read overwrites the box.
        sqlCommand.CommandText = "Select * from trinheader" _
         & " where left(kodeinvoices, 8)= @awalan" & " order by right(kodeinvoices, 6) asc"
        sqlCommand.Parameters.AddWithValue("@awalan", "IN" & thn2 & tgl2 & "" & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2))
        sqlReader = sqlCommand.ExecuteReader
        If sqlReader.HasRows Then
            While sqlReader.Read
                txtkodepo.Text = sqlReader.Item("kodeinvoices")
            End While
            ' Val of the last six characters plus one gives the next counter; for example 000041
            ' becomes 42, which has two digits, so the branch below pads it with four zeros to
            ' 000042.
            txtkodepo.Text = Microsoft.VisualBasic.Val(Microsoft.VisualBasic.Right(txtkodepo.Text, 6)) + 1
            If Len(txtkodepo.Text) = 1 Then
                txtkodepo.Text = "IN" & thn2 & tgl2 & "" & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) & "00000" & txtkodepo.Text & ""
            ElseIf Len(txtkodepo.Text) = 2 Then
                txtkodepo.Text = "IN" & thn2 & tgl2 & "" & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) & "0000" & txtkodepo.Text & ""
            ElseIf Len(txtkodepo.Text) = 3 Then
                txtkodepo.Text = "IN" & thn2 & tgl2 & "" & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) & "000" & txtkodepo.Text & ""
            ElseIf Len(txtkodepo.Text) = 4 Then
                txtkodepo.Text = "IN" & thn2 & tgl2 & "" & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) & "00" & txtkodepo.Text & ""
            ElseIf Len(txtkodepo.Text) = 5 Then
                txtkodepo.Text = "IN" & thn2 & tgl2 & "" & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) & "0" & txtkodepo.Text & ""
            ElseIf Len(txtkodepo.Text) = 6 Then
                txtkodepo.Text = "IN" & thn2 & tgl2 & "" & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) & "" & txtkodepo.Text & ""
            End If
        Else
            ' No invoice has this prefix yet, so numbering starts at 000001.
            txtkodepo.Text = "IN" & thn2 & tgl2 & "" & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) & "" & "000001"
        End If
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
    End Sub

    ''' <summary>
    ''' Defines the ten columns whose positions every other routine relies on: 0 code, 1 name, 2
    ''' qty, 3 unit, 4 price, 5 line total, 6 account, 7 konversi, 8 location, 9 id. Konversi and ID
    ''' have width 0, so they stay hidden but still carry data.
    ''' </summary>
    Public Sub list_view()
        ListView1.View = View.Details
        ListView1.GridLines = True
        ListView1.Columns.Add("Kode Barang", 100, HorizontalAlignment.Left)
        ListView1.Columns.Add("Nama Barang", 300, HorizontalAlignment.Left)
        ListView1.Columns.Add("Qty", 100, HorizontalAlignment.Right)
        ListView1.Columns.Add("Satuan", 100, HorizontalAlignment.Left)
        ListView1.Columns.Add("Harga Satuan", 120, HorizontalAlignment.Right)
        ListView1.Columns.Add("Total Harga", 120, HorizontalAlignment.Right)
        ListView1.Columns.Add("KA Penghasilan", 100, HorizontalAlignment.Left)
        ListView1.Columns.Add("Konversi", 0, HorizontalAlignment.Right)
        ListView1.Columns.Add("Lokasi", 100, HorizontalAlignment.Left)
        ListView1.Columns.Add("ID", 0, HorizontalAlignment.Left)
    End Sub

    ''' <summary>
    ''' Reads kodeakunpenghasilan for the item in the shared kodebarang from msbarangtitip into
    ''' kodeakunpersediaan. With several rows the last one read wins, and with none the old value
    ''' stays. Under On Error Resume Next a failing step is skipped and the method carries on.
    ''' </summary>
    Public Sub isiakun()
        On Error Resume Next
        If Not sqlReader Is Nothing Then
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
                kodeakunpersediaan = sqlReader!kodeakunpenghasilan
            End While
        End If
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
    End Sub

    ''' <summary>
    ''' Refills cbosatuan with the units of kodebarang in msbarangkonversi whose dlt flag is '0'.
    ''' The list is cleared first, so an item with no units leaves the box empty.
    ''' </summary>
    Public Sub isisatuan()
        On Error Resume Next
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
        bukaDB()
        sqlCommand.Connection = sqlConnection
        sqlCommand.CommandType = CommandType.Text
        sqlCommand.Parameters.Clear()
        sqlCommand.CommandText = "select satuan from msbarangkonversi where kodebarang = @kodebarang and dlt = '0'"
        sqlCommand.Parameters.AddWithValue("@kodebarang", kodebarang)
        sqlReader = sqlCommand.ExecuteReader
        cbosatuan.Items.Clear()
        If sqlReader.HasRows Then
            While sqlReader.Read
                cbosatuan.Items.Add(sqlReader!satuan)
            End While
        End If
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
    End Sub
    ''' <summary>
    ''' Both lookups key on the shared kodebarang, not on the typed name, so any code that sets
    ''' kodebarang must do so before changing this text, as ListView1_DoubleClick does.
    ''' </summary>
    Private Sub txtnmbarang_TextChanged(sender As Object, e As EventArgs) Handles txtnmbarang.TextChanged
        isiakun()
        isisatuan()
    End Sub

    ''' <summary>
    ''' The line total is qty times price; with qty 3 and price 1,500 the box gets 4500, which
    ''' txttotal_TextChanged then shows as 4,500. Text that cannot convert, such as an empty box,
    ''' skips the assignment under On Error Resume Next and leaves the old total.
    ''' </summary>
    Public Sub hitungtotal()
        On Error Resume Next
        Dim ketemu = CDec(txtqty.Text) * CDec(txtharga.Text)
        txttotal.Text = ketemu
    End Sub
    ''' <summary>
    ''' Binds locations with column 0 as value and column 1 as display. If the query fails, the
    ''' error is shown and the picker is left unbound.
    ''' </summary>
    Public Sub isilokasi()
        Dim data As New DataTable
        Try
            bukaDB()
            ds = New DataSet
            tabel = "Select kodegudang, namagudang from msgudangpenampung"
            Using da As New MySqlDataAdapter(tabel, sqlConnection)
                da.Fill(data)
            End Using
        Catch ex As Exception
            MsgBox(ex.ToString)
            Exit Sub
        End Try
        With lookuplokasi
            .Properties.DataSource = Nothing
            .Properties.DataSource = data
            .Properties.ValueMember = data.Columns(0).ColumnName
            .Properties.DisplayMember = data.Columns(1).ColumnName
            .Properties.AutoSearchColumnIndex = 1
            .Properties.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup
            .Properties.BestFit()
        End With
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
        ' Preselects the first location; isitabel reads its kodegudang for each new row.
        lookuplokasi.ItemIndex = 0
    End Sub

    ''' <summary>
    ''' Binds customers with kodepelanggan as the value and namapelanggan as the display, searching
    ''' on the name column. If the query fails, the error is shown and the picker keeps its previous
    ''' binding. The first customer is then selected, and data_record2 and Button1_Click use it
    ''' unless the user picks another.
    ''' </summary>
    Public Sub isipelanggan()
        Dim data As New DataTable
        Try
            bukaDB()
            ds = New DataSet
            tabel = "select kodepelanggan, namapelanggan, alamat, telp, jalursales, kodetingkat from mspelanggan order by kodepelanggan"
            Using da As New MySqlDataAdapter(tabel, sqlConnection)
                da.Fill(data)
            End Using
        Catch ex As Exception
            MsgBox(ex.ToString)
            Exit Sub
        End Try
        With LookUpEdit2
            .Properties.DataSource = Nothing
            .Properties.DataSource = data
            .Properties.ValueMember = data.Columns(0).ColumnName
            .Properties.DisplayMember = data.Columns(1).ColumnName
            .Properties.AutoSearchColumnIndex = 1
            .Properties.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup
            .Properties.BestFit()
        End With
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
        LookUpEdit2.ItemIndex = 0
    End Sub
    ''' <summary>
    ''' The columns must exist before any row is added, so list_view runs first; the two pickers are
    ''' then bound and each preselects its first row.
    ''' </summary>
    Private Sub FEDITOPNAME_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        list_view()
        isilokasi()
        isipelanggan()
        ' This is a shared setting, so it turns off the cross-thread check for every control in
        ' the process, not just for this form.
        Control.CheckForIllegalCrossThreadCalls = False
    End Sub

    ''' <summary>
    ''' Reformats the price with thousands separators and no decimals whenever it changes, so typing
    ''' 1500 turns it into 1,500. Assigning Text here raises this event again, but the second pass
    ''' produces the same text, so it settles. An emptied box becomes 0, and text that CDbl cannot
    ''' read skips the reformat under On Error Resume Next.
    ''' </summary>
    Private Sub txtharga_TextChanged(sender As Object, e As EventArgs) Handles txtharga.TextChanged
        On Error Resume Next
        If txtharga.Text = "" Then txtharga.Text = "0"

        If Len(txtharga.Text) > 0 Then
            txtharga.Text = FormatNumber(CDbl(txtharga.Text), 0)
            Dim posisi As Integer = txtharga.SelectionStart.ToString

            ' A caret at the start moves to the end so typing continues after the digits;
            ' otherwise its position is kept.
            If posisi = 0 Then
                txtharga.SelectionStart = Len(txtharga.Text)
                txtharga.SelectionLength = 0
            Else
                txtharga.SelectionStart = posisi
                txtharga.SelectionLength = 0
            End If
        End If
        hitungtotal()
    End Sub

    ''' <summary>
    ''' Enter on the price adds the editor values as a row, clears the editors and refreshes the
    ''' count and subtotal. With no item name it only sends focus to the name box.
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
    ''' Sums column 5 of every row, letting Visual Basic convert each text such as 4,500 to a
    ''' number; a row that fails to convert is skipped and the loop goes on. The explicit 0 is
    ''' needed because the format ###,###.## renders zero as an empty string, and Button1_Click
    ''' converts this label with CDec. A total of 1500000 shows as 1,500,000.
    ''' </summary>
    Public Sub hitungsub()
        On Error Resume Next
        Dim total As Decimal

        For i As Integer = 0 To ListView1.Items.Count - 1
            total += ListView1.Items.Item(i).SubItems(5).Text
        Next
        If total = 0 Then
            lblsubtotal.Text = 0
        Else
            lblsubtotal.Text = Format(total, "###,###.##")
        End If
    End Sub

    Private Sub ListView1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListView1.SelectedIndexChanged

    End Sub
    ''' <summary>
    ''' Appends the editor values as a row in the column order of list_view. Column 9 receives the
    ''' invoice code from txtkodepo, not a detail id, so on save Button1_Click looks that code up as
    ''' a trindetail id. The location comes from the kodegudang of the row selected in lookuplokasi.
    ''' </summary>
    Public Sub isitabel()
        Dim daftar As New ListViewItem With {
        .Text = kodebarang
    }
        daftar.SubItems.Add(txtnmbarang.Text)
        daftar.SubItems.Add(txtqty.Text)
        daftar.SubItems.Add(cbosatuan.Text)
        daftar.SubItems.Add(txtharga.Text)
        daftar.SubItems.Add(txttotal.Text)
        daftar.SubItems.Add(txtkodeakun.Text)
        daftar.SubItems.Add(konversi)
        daftar.SubItems.Add(lookuplokasi.GetColumnValue("kodegudang").ToString)
        daftar.SubItems.Add(txtkodepo.Text)
        ListView1.Items.Add(daftar)
    End Sub

    ''' <summary>
    ''' Applies the same thousands formatting as the price box to the computed line total that
    ''' isitabel copies into column 5.
    ''' </summary>
    Private Sub txttotal_TextChanged(sender As Object, e As EventArgs) Handles txttotal.TextChanged
        On Error Resume Next
        If txttotal.Text = "" Then txttotal.Text = "0"

        If Len(txttotal.Text) > 0 Then
            txttotal.Text = FormatNumber(CDbl(txttotal.Text), 0)
            Dim posisi As Integer = txttotal.SelectionStart.ToString

            If posisi = 0 Then
                txttotal.SelectionStart = Len(txttotal.Text)
                txttotal.SelectionLength = 0
            Else
                txttotal.SelectionStart = posisi
                txttotal.SelectionLength = 0
            End If
        End If
    End Sub

    ''' <summary>
    ''' With no item name the quantity is forced to 1. bersihdetail clears the name before writing
    ''' 0, so a cleared form ends with quantity 1.
    ''' </summary>
    Private Sub txtqty_TextChanged(sender As Object, e As EventArgs) Handles txtqty.TextChanged
        On Error Resume Next
        If txtnmbarang.Text = "" Then txtqty.Text = 1

        hitungtotal()
    End Sub
    ''' <summary>
    ''' Writes one xyz row that marks the invoice as created, with jumlahedit 0 written into the SQL
    ''' text and the current time as tanggal. ExecuteReader runs the insert; Read and Close only
    ''' finish the reader so the shared connection is free for the next command. A failure is shown
    ''' and not rethrown.
    ''' </summary>
    Public Sub tambahtrhistori()
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
        Try
            sqlCommand = New MySqlCommand("insert xyz " &
                                      "(kodepengguna, " &
                                      "namapengguna, " &
                                      "kodetransaksi, " &
                                      "status, " &
                                      "jumlahedit, " &
                                      "tanggal) " &
                             " values(" &
                                      "@kodepengguna, " &
                                      "@namapengguna, " &
                                      "@kodetransaksi, " &
                                      "@status, " &
                                      "" & 0 & ", " &
                                      "@tanggal)", sqlConnection)
            sqlCommand.Parameters.AddWithValue("@kodepengguna", Form1.KODE.Caption)
            sqlCommand.Parameters.AddWithValue("@namapengguna", Form1.NAMA.Caption)
            sqlCommand.Parameters.AddWithValue("@kodetransaksi", txtkodepo.Text)
            sqlCommand.Parameters.AddWithValue("@status", "TAMBAH INVOICES SEWA GUDANG" & "-" & txtkodepo.Text)
            sqlCommand.Parameters.AddWithValue("@tanggal", Format(Now, "yyyy-MM-dd HH:mm:ss"))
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
    ''' Audit row for an edit. ambiledit fetches the last logged count, and this entry stores that
    ''' count plus one.
    ''' </summary>
    Public Sub edittrhistori()
        ' The count is read fresh here; Button1_Click already used the earlier value of editan in
        ' the ids of lines inserted during this edit.
        ambiledit()
        editan += 1
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
        Try
            sqlCommand = New MySqlCommand("insert xyz " &
                                      "(kodepengguna, " &
                                      "namapengguna, " &
                                      "kodetransaksi, " &
                                      "status, " &
                                      "jumlahedit, " &
                                      "tanggal) " &
                             " values(" &
                                      "@kodepengguna, " &
                                      "@namapengguna, " &
                                      "@kodetransaksi, " &
                                      "@status, " &
                                      "@jumlahedit, " &
                                      "@tanggal)", sqlConnection)
            sqlCommand.Parameters.AddWithValue("@kodepengguna", Form1.KODE.Caption)
            sqlCommand.Parameters.AddWithValue("@namapengguna", Form1.NAMA.Caption)
            sqlCommand.Parameters.AddWithValue("@kodetransaksi", txtkodepo.Text)
            sqlCommand.Parameters.AddWithValue("@status", "EDIT INVOICES SEWA GUDANG" & "-" & txtkodepo.Text)
            sqlCommand.Parameters.AddWithValue("@jumlahedit", editan)
            sqlCommand.Parameters.AddWithValue("@tanggal", Format(Now, "yyyy-MM-dd HH:mm:ss"))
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
    ''' Takes jumlahedit from the newest history row of this invoice. With no row, editan is 0.
    ''' </summary>
    Public Sub ambiledit()
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
        bukaDB()
        sqlCommand.Connection = sqlConnection
        sqlCommand.CommandType = CommandType.Text
        sqlCommand.Parameters.Clear()
        sqlCommand.CommandText = "select jumlahedit from xyz where kodetransaksi = @kodetransaksi order by tanggal desc limit 1"
        sqlCommand.Parameters.AddWithValue("@kodetransaksi", txtkodepo.Text)
        sqlReader = sqlCommand.ExecuteReader
        ' Reset first so an invoice with no history row gives 0 rather than a count left from
        ' another invoice.
        editan = 0
        If sqlReader.HasRows Then
            While sqlReader.Read
                editan = sqlReader.Item("jumlahedit")
            End While
        End If
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
    End Sub
    ''' <summary>
    ''' Fetches the receivable account and then the VAT account from mssetupakun for the SEWA GUDANG
    ''' setup, each with its own query through the same command. A missing setup row leaves the
    ''' field at its previous value, which starts as Nothing.
    ''' </summary>
    Public Sub isiakunpiutang()
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
        bukaDB()
        sqlCommand.Connection = sqlConnection
        sqlCommand.CommandType = CommandType.Text
        sqlCommand.CommandText = "select kodeakun from mssetupakun where form = 'SEWA GUDANG' and deskripsi = 'KODE AKUN PIUTANG'"
        sqlReader = sqlCommand.ExecuteReader
        If sqlReader.HasRows Then
            While sqlReader.Read
                akunpiutang = sqlReader!kodeakun
            End While
        End If
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
        bukaDB()
        sqlCommand.Connection = sqlConnection
        sqlCommand.CommandType = CommandType.Text
        sqlCommand.CommandText = "select kodeakun from mssetupakun where form = 'SEWA GUDANG' and deskripsi = 'KODE AKUN PPN'"
        sqlReader = sqlCommand.ExecuteReader
        If sqlReader.HasRows Then
            While sqlReader.Read
                akunppn = sqlReader!kodeakun
            End While
        End If
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
    End Sub
    ''' <summary>
    ''' Saves the invoice. When trinheader has no row with this code it inserts the header and logs
    ''' a creation; otherwise it updates the header and logs an edit. Either way the stored lines
    ''' for the code are deleted and the grid rows are written back, then the print form opens
    ''' modally, FLISTINVOICES is refreshed and this form closes.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        isiakunpiutang()
        ' CDec of the subtotal label turns 1,500,000 into 1500000; the label holds 0 rather than
        ' an empty string when the grid has no rows.
        angka = CDec(lblsubtotal.Text)

        bukaDB()
        sqlCommand = New MySqlCommand("Select * from trinheader where kodeinvoices = @kodeinvoices", sqlConnection)
        sqlCommand.Parameters.AddWithValue("@kodeinvoices", txtkodepo.Text)
        sqlReader = sqlCommand.ExecuteReader
        sqlReader.Read()
        ' HasRows is set by the select itself, so the Read before it does not change which branch
        ' is taken.
        If Not sqlReader.HasRows Then
            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then sqlReader.Close()
            End If
            Try
                sqlCommand = New MySqlCommand("insert into trinheader(kodeinvoices, " &
                                                     "tanggal, " &
                                                     "subtotal, " &
                                                     "ppn, " &
                                                     "total, " &
                                                     "keterangan, " &
                                                     "kodeakun, " &
                                                     "kodepelanggan, " &
                                                     "kodeakunppn) " &
                                              "values(@kodeinvoices, " &
                                                     "@tanggal, " &
                                                     "@subtotal, " &
                                                     "@ppn," &
                                                     "@total, " &
                                                     "@keterangan, " &
                                                     "@kodeakun, " &
                                                     "@kodepelanggan, " &
                                                     "@kodeakunppn)", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@kodeinvoices", txtkodepo.Text)
                sqlCommand.Parameters.AddWithValue("@tanggal", Format(dttanggal.Value, "yyyy-MM-dd HH:mm:ss"))
                sqlCommand.Parameters.AddWithValue("@subtotal", CDec(lblsubtotal.Text))
                ' VAT is 10 percent of the subtotal and the total is the subtotal plus VAT:
                ' 1,000,000 gives ppn 100,000 and total 1,100,000.
                sqlCommand.Parameters.AddWithValue("@ppn", 0.1 * CDec(lblsubtotal.Text))
                sqlCommand.Parameters.AddWithValue("@total", 1.1 * CDec(lblsubtotal.Text))
                sqlCommand.Parameters.AddWithValue("@keterangan", txtketerangan.Text)
                sqlCommand.Parameters.AddWithValue("@kodeakun", akunpiutang)
                sqlCommand.Parameters.AddWithValue("@kodepelanggan", LookUpEdit2.GetColumnValue("kodepelanggan").ToString)
                sqlCommand.Parameters.AddWithValue("@kodeakunppn", akunppn)
                sqlReader = sqlCommand.ExecuteReader
                sqlReader.Read()
            Catch ex As Exception
                MsgBox(ex.ToString)
                ' A failed header insert ends the save here, so no lines, history, printing or
                ' closing follow.
                Exit Sub
            End Try
            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then sqlReader.Close()
            End If

            Try
                ' Deleting every stored line for this code first makes the grid the complete set
                ' of lines for the invoice.
                sqlCommand = New MySqlCommand("delete from trindetail where kodeinvoices = @kodeinvoices", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@kodeinvoices", txtkodepo.Text)
                sqlReader = sqlCommand.ExecuteReader
                sqlReader.Read()
            Catch ex As Exception
                MsgBox(ex.ToString)
            End Try
            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then sqlReader.Close()
            End If

            For x As Integer = 0 To ListView1.Items.Count - 1
                If Not sqlReader Is Nothing Then
                    If Not sqlReader.IsClosed Then sqlReader.Close()
                End If
                bukaDB()
                If Not sqlReader Is Nothing Then
                    If Not sqlReader.IsClosed Then sqlReader.Close()
                End If

                sqlCommand = New MySqlCommand("select * from trindetail where id = @id", sqlConnection)
                ' The column 9 value is looked up as a trindetail id: a row found by it is updated
                ' in place, otherwise a new row is inserted under a new id.
                sqlCommand.Parameters.AddWithValue("@id", ListView1.Items(x).SubItems(9).Text)
                sqlReader = sqlCommand.ExecuteReader
                sqlReader.Read()
                If Not sqlReader.HasRows Then

                    If Not sqlReader Is Nothing Then
                        If Not sqlReader.IsClosed Then sqlReader.Close()
                    End If
                    Try
                        ' The new id joins the item code, the invoice code, a dash and the row
                        ' index; item B01 at row 2 on invoice K gives B01K-2.
                        ID = ListView1.Items(x).SubItems(0).Text & txtkodepo.Text & "-" & x
                        sqlCommand = New MySqlCommand("insert into trindetail(kodeinvoices, " &
                                          "kodebarang, " &
                                          "qty, " &
                                          "satuan, " &
                                          "harga, " &
                                          "totalharga, " &
                                          "kodeakun, " &
                                          "konversi, " &
                                          "kodelokasi, " &
                                          "ID) " &
                                          "values(@kodeinvoices, " &
                                          "@kodebarang, " &
                                          "@qty, " &
                                          "@satuan, " &
                                          "@harga, " &
                                          "@totalharga, " &
                                          "@kodeakun, " &
                                          "@konversi, " &
                                          "@kodelokasi, " &
                                          "@id)", sqlConnection)
                        sqlCommand.Parameters.AddWithValue("@kodeinvoices", txtkodepo.Text)
                        sqlCommand.Parameters.AddWithValue("@kodebarang", ListView1.Items(x).SubItems(0).Text)
                        sqlCommand.Parameters.AddWithValue("@qty", CDec(ListView1.Items(x).SubItems(2).Text))
                        sqlCommand.Parameters.AddWithValue("@satuan", ListView1.Items(x).SubItems(3).Text)
                        sqlCommand.Parameters.AddWithValue("@harga", CDec(ListView1.Items(x).SubItems(4).Text))
                        sqlCommand.Parameters.AddWithValue("@totalharga", CDec(ListView1.Items(x).SubItems(5).Text))
                        sqlCommand.Parameters.AddWithValue("@kodeakun", ListView1.Items(x).SubItems(6).Text)
                        sqlCommand.Parameters.AddWithValue("@konversi", CDec(ListView1.Items(x).SubItems(7).Text))
                        sqlCommand.Parameters.AddWithValue("@kodelokasi", ListView1.Items(x).SubItems(8).Text)
                        sqlCommand.Parameters.AddWithValue("@id", ID)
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
                        ' Overwrites every stored field of the found row, including its invoice
                        ' and item codes, keyed by the column 9 id.
                        sqlCommand = New MySqlCommand("update trindetail set qty=@qty, " &
                                                          "satuan=@satuan, " &
                                                          "harga=@harga, " &
                                                          "totalharga=@totalharga, " &
                                                          "kodeakun=@kodeakun, " &
                                                          "konversi=@konversi, " &
                                                          "kodelokasi=@kodelokasi, " &
                                                          "kodeinvoices = @kodeinvoices, " &
                                                          "kodebarang = @kodebarang where id = @id", sqlConnection)
                        sqlCommand.Parameters.AddWithValue("@qty", CDec(ListView1.Items(x).SubItems(2).Text))
                        sqlCommand.Parameters.AddWithValue("@satuan", ListView1.Items(x).SubItems(3).Text)
                        sqlCommand.Parameters.AddWithValue("@harga", CDec(ListView1.Items(x).SubItems(4).Text))
                        sqlCommand.Parameters.AddWithValue("@totalharga", CDec(ListView1.Items(x).SubItems(5).Text))
                        sqlCommand.Parameters.AddWithValue("@kodeakun", ListView1.Items(x).SubItems(6).Text)
                        sqlCommand.Parameters.AddWithValue("@konversi", CDec(ListView1.Items(x).SubItems(7).Text))
                        sqlCommand.Parameters.AddWithValue("@kodelokasi", ListView1.Items(x).SubItems(8).Text)
                        sqlCommand.Parameters.AddWithValue("@kodeinvoices", txtkodepo.Text)
                        sqlCommand.Parameters.AddWithValue("@kodebarang", ListView1.Items(x).SubItems(0).Text)
                        sqlCommand.Parameters.AddWithValue("@id", ListView1.Items(x).SubItems(9).Text)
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
            ' Creation is logged after the loop; a failed line insert or update in this branch is
            ' shown but does not stop the loop.
            tambahtrhistori()
            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then sqlReader.Close()
            End If
        Else
            ' Loads the current edit count into editan before the lines are written, because the
            ' ids of new lines in this branch embed it.
            ambiledit()
            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then sqlReader.Close()
            End If
            Try
                ' tanggaledit gets the current time while the stored tanggal stays untouched, so
                ' the date in dttanggal is written only when the header is first inserted.
                sqlCommand = New MySqlCommand("update trinheader set keterangan=@keterangan, " &
                                              "tanggaledit=@tanggaledit, " &
                                          "subtotal = @subtotal, " &
                                          "ppn = @ppn, " &
                                          "total = @total, " &
                                          "kodeakun=@kodeakun, " &
                                          "kodepelanggan = @kodepelanggan, " &
                                          "kodeakunppn = @kodeakunppn where kodeinvoices = @kodeinvoices", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@keterangan", txtketerangan.Text)
                sqlCommand.Parameters.AddWithValue("@tanggaledit", Format(Now, "yyyy-MM-dd HH:mm:ss"))
                sqlCommand.Parameters.AddWithValue("@subtotal", CDec(lblsubtotal.Text))
                sqlCommand.Parameters.AddWithValue("@ppn", 0.1 * CDec(lblsubtotal.Text))
                sqlCommand.Parameters.AddWithValue("@total", 1.1 * CDec(lblsubtotal.Text))
                sqlCommand.Parameters.AddWithValue("@kodeakun", akunpiutang)
                sqlCommand.Parameters.AddWithValue("@kodepelanggan", LookUpEdit2.GetColumnValue("kodepelanggan").ToString)
                sqlCommand.Parameters.AddWithValue("@kodeakunppn", akunppn)
                sqlCommand.Parameters.AddWithValue("@kodeinvoices", txtkodepo.Text)

                sqlReader = sqlCommand.ExecuteReader
                sqlReader.Read()
            Catch ex As Exception
                MsgBox(ex.ToString)
            End Try

            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then sqlReader.Close()
            End If

            Try
                sqlCommand = New MySqlCommand("delete from trindetail where kodeinvoices = @kodeinvoices", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@kodeinvoices", txtkodepo.Text)
                sqlReader = sqlCommand.ExecuteReader
                sqlReader.Read()
            Catch ex As Exception
                MsgBox(ex.ToString)
            End Try

            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then sqlReader.Close()
            End If
            For x As Integer = 0 To ListView1.Items.Count - 1
                If Not sqlReader Is Nothing Then
                    If Not sqlReader.IsClosed Then sqlReader.Close()
                End If
                bukaDB()
                If Not sqlReader Is Nothing Then
                    If Not sqlReader.IsClosed Then sqlReader.Close()
                End If

                sqlCommand = New MySqlCommand("select * from trindetail where " &
                                              "ID = @id", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@id", ListView1.Items(x).SubItems(9).Text)
                sqlReader = sqlCommand.ExecuteReader
                sqlReader.Read()
                If Not sqlReader.HasRows Then
                    If Not sqlReader Is Nothing Then
                        If Not sqlReader.IsClosed Then sqlReader.Close()
                    End If
                    Try
                        ' Id for a line added during an edit: item code, invoice code, -E, the
                        ' edit count and the row index, so item B01 at row 0 with edit count 3 on
                        ' invoice K gives B01K-E30.
                        ID = ListView1.Items(x).SubItems(0).Text & txtkodepo.Text & "-E" & editan & "" & x

                        sqlCommand = New MySqlCommand("insert into trindetail(kodeinvoices, " &
                                                          "kodebarang, " &
                                                          "qty, " &
                                                          "satuan, " &
                                                          "harga, " &
                                                          "totalharga, " &
                                                          "kodeakun, " &
                                                          "konversi, " &
                                                          "kodelokasi, " &
                                                          "ID) " &
                                                          "values(@kodeinvoices, " &
                                                          "@kodebarang, " &
                                                          "@qty, " &
                                                          "@satuan, " &
                                                          "@harga, " &
                                                          "@totalharga, " &
                                                          "@kodeakun, " &
                                                          "@konversi, " &
                                                          "@kodelokasi, " &
                                                          "@id)", sqlConnection)
                        sqlCommand.Parameters.AddWithValue("@kodeinvoices", txtkodepo.Text)
                        sqlCommand.Parameters.AddWithValue("@kodebarang", ListView1.Items(x).SubItems(0).Text)
                        sqlCommand.Parameters.AddWithValue("@qty", CDec(ListView1.Items(x).SubItems(2).Text))
                        sqlCommand.Parameters.AddWithValue("@satuan", ListView1.Items(x).SubItems(3).Text)
                        sqlCommand.Parameters.AddWithValue("@harga", CDec(ListView1.Items(x).SubItems(4).Text))
                        sqlCommand.Parameters.AddWithValue("@totalharga", CDec(ListView1.Items(x).SubItems(5).Text))
                        sqlCommand.Parameters.AddWithValue("@kodeakun", ListView1.Items(x).SubItems(6).Text)
                        sqlCommand.Parameters.AddWithValue("@konversi", CDec(ListView1.Items(x).SubItems(7).Text))
                        sqlCommand.Parameters.AddWithValue("@kodelokasi", ListView1.Items(x).SubItems(8).Text)
                        sqlCommand.Parameters.AddWithValue("@id", ID)
                        sqlReader = sqlCommand.ExecuteReader
                        sqlReader.Read()
                    Catch ex As Exception
                        MsgBox(ex.ToString)
                        ' Unlike the new-invoice branch, a failed line insert here ends the save
                        ' at once, skipping the remaining lines, the history entry, printing and
                        ' closing.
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
                        ID = ListView1.Items(x).SubItems(0).Text & txtkodepo.Text & "-" & editan & "" & x

                        sqlCommand = New MySqlCommand("update trindetail set qty=@qty, " &
                                                         "satuan=@satuan, " &
                                                         "harga=@harga, " &
                                                         "totalharga=@totalharga, " &
                                                         "kodeakun=@kodeakun, " &
                                                         "konversi=@konversi, " &
                                                         "kodelokasi=@kodelokasi, " &
                                                          " kodeinvoices = @kodeinvoices, " &
                                             "kodebarang = @kodebarang where id = @id", sqlConnection)
                        sqlCommand.Parameters.AddWithValue("@qty", CDec(ListView1.Items(x).SubItems(2).Text))
                        sqlCommand.Parameters.AddWithValue("@satuan", ListView1.Items(x).SubItems(3).Text)
                        sqlCommand.Parameters.AddWithValue("@harga", CDec(ListView1.Items(x).SubItems(4).Text))
                        sqlCommand.Parameters.AddWithValue("@totalharga", CDec(ListView1.Items(x).SubItems(5).Text))
                        sqlCommand.Parameters.AddWithValue("@kodeakun", ListView1.Items(x).SubItems(6).Text)
                        sqlCommand.Parameters.AddWithValue("@konversi", CDec(ListView1.Items(x).SubItems(7).Text))
                        sqlCommand.Parameters.AddWithValue("@kodelokasi", ListView1.Items(x).SubItems(8).Text)
                        sqlCommand.Parameters.AddWithValue("@kodeinvoices", txtkodepo.Text)
                        sqlCommand.Parameters.AddWithValue("@kodebarang", ListView1.Items(x).SubItems(0).Text)
                        sqlCommand.Parameters.AddWithValue("@id", ListView1.Items(x).SubItems(9).Text)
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
            ' Logs the edit with the stored count plus one.
            edittrhistori()
        End If
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
        ' kodejurnal carries the invoice code to FCETAKINVOICESSEWA; the list form is refreshed
        ' only after the print dialog closes.
        kodejurnal = txtkodepo.Text
        FCETAKINVOICESSEWA.ShowDialog()

        AccessControlHelper.RefreshOpenFormDataRecord(GetType(FLISTINVOICES))

        Me.Close()
    End Sub

    ''' <summary>
    ''' Loads the price of kodebarang in the chosen unit from msbarangtitip into txtharga, which
    ''' reformats it and recomputes the total; konversi is set to 1 whenever a row is found. With no
    ''' matching row the price stays as it was.
    ''' </summary>
    Private Sub cbosatuan_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbosatuan.SelectedIndexChanged
        On Error Resume Next
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
        bukaDB()
        sqlCommand.Connection = sqlConnection
        sqlCommand.CommandType = CommandType.Text
        sqlCommand.Parameters.Clear()
        sqlCommand.CommandText = "select hargasatuan from msbarangtitip where kodebarang = @kodebarang and satuan = @satuan"
        sqlCommand.Parameters.AddWithValue("@kodebarang", kodebarang)
        sqlCommand.Parameters.AddWithValue("@satuan", cbosatuan.Text)
        sqlReader = sqlCommand.ExecuteReader
        If sqlReader.HasRows Then
            While sqlReader.Read
                txtharga.Text = sqlReader!hargasatuan
                konversi = 1
            End While
        End If
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
    End Sub
    ''' <summary>
    ''' Clears the item editors after a row is added. The name is cleared before qty, so
    ''' txtqty_TextChanged sees an empty name and turns the 0 into 1. The account box and the
    ''' location picker keep their values for the next row.
    ''' </summary>
    Public Sub bersihdetail()
        kodebarang = ""
        txtnmbarang.Text = ""
        txtqty.Text = 0
        cbosatuan.Items.Clear()
        txtharga.Text = 0
        txttotal.Text = 0
    End Sub

    ''' <summary>
    ''' Moves the selected row back into the editors for changing and removes it from the grid, so
    ''' pressing Enter re-adds it at the end. kodebarang is set before the name so the lookups fired
    ''' by the name change use this item, and konversi is restored after cbosatuan.Text, whose
    ''' change handler resets it to 1. A row must be selected.
    ''' </summary>
    Private Sub ListView1_DoubleClick(sender As Object, e As EventArgs) Handles ListView1.DoubleClick
        kodebarang = ListView1.SelectedItems(0).SubItems(0).Text
        txtnmbarang.Text = ListView1.SelectedItems(0).SubItems(1).Text
        txtqty.Text = CDec(ListView1.SelectedItems(0).SubItems(2).Text)
        cbosatuan.Text = ListView1.SelectedItems(0).SubItems(3).Text
        txtharga.Text = CDec(ListView1.SelectedItems(0).SubItems(4).Text)
        ' The stored line total is written after qty and price, so it replaces the value
        ' hitungtotal computed when those were set.
        txttotal.Text = CDec(ListView1.SelectedItems(0).SubItems(5).Text)
        txtkodeakun.Text = ListView1.SelectedItems(0).SubItems(6).Text
        konversi = CDec(ListView1.SelectedItems(0).SubItems(7).Text)
        lookuplokasi.EditValue = ListView1.SelectedItems(0).SubItems(8).Text
        ListView1.SelectedItems(0).Remove()
        lblitem.Text = ListView1.Items.Count
        hitungsub()
    End Sub

    ''' <summary>
    ''' Any change to the unit text, typed or chosen, resets konversi to 1.
    ''' </summary>
    Private Sub cbosatuan_TextChanged(sender As Object, e As EventArgs) Handles cbosatuan.TextChanged
        konversi = 1
    End Sub

    ''' <summary>
    ''' Works like Enter on the price box, but focus then returns to the name box for the next item.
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
    ''' Rejects a date whose month and year already have an active mstutupbuku row (dlt '0'): the
    ''' user is told and the date falls back to now. Setting Value raises this event again, which
    ''' checks the current month the same way.
    ''' </summary>
    Private Sub dttanggal_ValueChanged(sender As Object, e As EventArgs) Handles dttanggal.ValueChanged
        On Error Resume Next
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
        bukaDB()
        sqlCommand.Connection = sqlConnection
        sqlCommand.CommandType = CommandType.Text
        sqlCommand.Parameters.Clear()
        sqlCommand.CommandText = "select * from mstutupbuku where bulan = @bulan and tahun = @tahun and dlt = '0'"
        sqlCommand.Parameters.AddWithValue("@bulan", Format(dttanggal.Value, "MM"))
        sqlCommand.Parameters.AddWithValue("@tahun", Format(dttanggal.Value, "yyyy"))
        sqlReader = sqlCommand.ExecuteReader
        If sqlReader.HasRows Then
            While sqlReader.Read
                MsgBox("Sudah Terdapat Tutup Buku", MsgBoxStyle.Information, "Perhatian")
                dttanggal.Value = Now
            End While
        End If
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
    End Sub

    ''' <summary>
    ''' Runs the same check when the picker loses focus, but without the dlt filter, so any
    ''' mstutupbuku row for that month and year counts.
    ''' </summary>
    Private Sub dttanggal_Leave(sender As Object, e As EventArgs) Handles dttanggal.Leave
        On Error Resume Next
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
        bukaDB()
        sqlCommand.Connection = sqlConnection
        sqlCommand.CommandType = CommandType.Text
        sqlCommand.Parameters.Clear()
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
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
    End Sub

    ''' <summary>
    ''' Replaces the grid with the selected customer's remaining stock via data_record2.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        data_record2()
    End Sub

    ''' <summary>
    ''' Closes the form only after the user confirms; nothing is saved.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        If MsgBox("Yakin Keluar Dari Aplikasi?", MsgBoxStyle.YesNo, "Exit") = vbYes Then
            Me.Close()
        End If
    End Sub

End Class
