' Edits and saves one record keyed by txtkodepo: a header row in trkonsinyasiheader and item rows
' in trkonsinyasidetail. Items are staged in ListView1 first. Typing a name and pressing Enter
' opens the FLISTBARANGKONSINYASI grid filtered by that text. The unit combo and price come from
' msbarangkonversi for the current kodebarang, and Enter on the price appends a row, which
' hitungsub adds into lblsubtotal. Every query method shares sqlConnection, sqlCommand and
' sqlReader, closing any reader left open before it runs and calling TutupDB in Finally.
' ListView1's column order is a contract among list_view, data_record, isitabel,
' ListView1_DoubleClick and the save.
Imports MySql.Data.MySqlClient

Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid


Public Class FEDITKONSINYASIMASUK
    Dim kodeakunbiaya As String
    Dim kodeakunppn As String
    Dim kodeakuntotal As String
    Dim pajak_detail As Decimal
    Dim totalbayar As Decimal
    ''' <summary>
    ''' Sum of the Total Harga column of every row in ListView1, recomputed by hitungsub and shown
    ''' in lblsubtotal.
    ''' </summary>
    Dim DPP As Decimal
    Dim kodeakunpenjualan, kodeakunhpp, kodeakunpersediaan As String
    Dim kodeakunpotongan As String
    ''' <summary>
    ''' Row buffer for data_record. Each query row writes slots 0 to 7, and the whole array becomes
    ''' one ListViewItem.
    ''' </summary>
    Dim itemcool(100) As String
    Dim hbkonversi As Decimal
    ''' <summary>
    ''' Unit factor from msbarangkonversi for the chosen unit. It is stored in the hidden konversi
    ''' column of each new row, and bersihdetail resets it to 1.
    ''' </summary>
    Dim konversi As Decimal


    ''' <summary>
    ''' Reloads ListView1 from vwkonsinyasidetail for the code in txtkodepo, so txtkodepo must be
    ''' set first. The subtotal is then refreshed.
    ''' </summary>
    Sub data_record()
        Try
            bukaDB()
            ' The selected columns follow ListView1's column order. MySQL FORMAT returns grouped
            ' text such as 12,500, and the save later turns it back into numbers with CDec.
            sqlCommand = New MySqlCommand("select kodebarang, namabarang, qty, satuan, format(hargasatuan,0), format(hargatotal,0), konversi, kodelokasi from vwkonsinyasidetail where kodekonsinyasi = @kodekonsinyasi order by namabarang", sqlConnection)
            sqlCommand.Parameters.AddWithValue("@kodekonsinyasi", txtkodepo.Text)
            sqlReader = sqlCommand.ExecuteReader
            sqlAdapter = New MySqlDataAdapter(sqlCommand)
            ds = New DataSet

            ' The reader is closed before Fill because a MySQL connection serves only one open
            ' reader at a time.
            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then
                    sqlReader.Close()
                End If
            End If

            sqlAdapter.Fill(ds, "vwkonsinyasidetail")
            ListView1.Items.Clear()
            Dim n As ListViewItem
            For a As Integer = 0 To ds.Tables(0).Rows.Count - 1
                For j As Integer = 0 To ds.Tables(0).Columns.Count - 1
                    ' Only slots 0 to 7 are written. Slots beyond the query's eight columns keep
                    ' their earlier contents.
                    itemcool(j) = ds.Tables(0).Rows(a).Item(j).ToString
                Next
                ' The array's first element becomes the item text (the hidden kodebarang column),
                ' and each later element becomes a subitem in column order.
                n = New ListViewItem(itemcool)
                ListView1.Items.Add(n)
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            Try
                If Not sqlReader Is Nothing Then
                    If Not sqlReader.IsClosed Then
                        sqlReader.Close()
                    End If
                End If
            Catch
            End Try
            Try
                TutupDB()
            Catch
            End Try
        End Try
        ' Runs after the Finally block, so the subtotal is recomputed even when loading failed.
        hitungsub()
    End Sub

    ''' <summary>
    ''' Sets txtkodepo to the next free code. The code is an eight-character prefix ("KN", two-digit
    ''' year, two-digit month, last two characters of Form1.KODE.Caption) followed by a six-digit
    ''' counter.
    ''' </summary>
    Sub kodeotomatis()
        Dim bln As String
        Dim thn As String
        bln = Format(Now, "MM")
        thn = Format(Now, "yy")
        Try
            bukaDB()
            sqlCommand.Connection = sqlConnection
            sqlCommand.CommandType = CommandType.Text
            ' sqlCommand is a reused object, so parameters left from an earlier query must be
            ' cleared before @awalan is added.
            sqlCommand.Parameters.Clear()
            sqlCommand.CommandText = "Select * from trkonsinyasiheader where left(kodekonsinyasi, 8)= @awalan order by right(kodekonsinyasi, 6) asc"
            sqlCommand.Parameters.AddWithValue("@awalan", "KN" & thn & bln & Strings.Right(Form1.KODE.Caption, 2))
            sqlReader = sqlCommand.ExecuteReader
            If sqlReader.HasRows Then
                ' Rows come in ascending order of their last six characters, so the loop ends
                ' holding the highest existing code for this prefix.
                While sqlReader.Read
                    txtkodepo.Text = sqlReader!kodekonsinyasi
                End While
                ' The counter is taken from the last six characters and incremented. For example,
                ' a stored code ending in 000041 gives 41 + 1 = 42, which has two digits, so the
                ' matching branch pads it with four zeros to 000042.
                txtkodepo.Text = Val(Strings.Right(txtkodepo.Text, 6)) + 1
                If Len(txtkodepo.Text) = 1 Then
                    txtkodepo.Text = "KN" & thn & bln & Strings.Right(Form1.KODE.Caption, 2) & "00000" & txtkodepo.Text & ""
                ElseIf Len(txtkodepo.Text) = 2 Then
                    txtkodepo.Text = "KN" & thn & bln & Strings.Right(Form1.KODE.Caption, 2) & "0000" & txtkodepo.Text & ""
                ElseIf Len(txtkodepo.Text) = 3 Then
                    txtkodepo.Text = "KN" & thn & bln & Strings.Right(Form1.KODE.Caption, 2) & "000" & txtkodepo.Text & ""
                ElseIf Len(txtkodepo.Text) = 4 Then
                    txtkodepo.Text = "KN" & thn & bln & Strings.Right(Form1.KODE.Caption, 2) & "00" & txtkodepo.Text & ""
                ElseIf Len(txtkodepo.Text) = 5 Then
                    txtkodepo.Text = "KN" & thn & bln & Strings.Right(Form1.KODE.Caption, 2) & "0" & txtkodepo.Text & ""
                ElseIf Len(txtkodepo.Text) = 6 Then
                    txtkodepo.Text = "KN" & thn & bln & Strings.Right(Form1.KODE.Caption, 2) & txtkodepo.Text & ""
                End If
            Else
                ' With no code under this prefix yet, numbering starts at 000001.
                txtkodepo.Text = "KN" & thn & bln & Strings.Right(Form1.KODE.Caption, 2) & "000001"
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            Try
                If Not sqlReader Is Nothing Then
                    If Not sqlReader.IsClosed Then
                        sqlReader.Close()
                    End If
                End If
            Catch
            End Try
            Try
                TutupDB()
            Catch
            End Try
        End Try
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        If MsgBox("Yakin Ingin Keluar Dari Konsinyasi Masuk?", vbYesNo, "Exit") = vbYes Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Each change of the item name refills the unit list from msbarangkonversi for the current
    ''' kodebarang.
    ''' </summary>
    Private Sub txtnmbarang_TextChanged(sender As Object, e As EventArgs) Handles txtnmbarang.TextChanged
        isisatuan()
    End Sub

    ''' <summary>
    ''' Both ValueMember and DisplayMember are namapenitip. The save reads kodepenitip with
    ''' GetColumnValue, and the history status reads namapenitip (the name).
    ''' </summary>
    Public Sub isilookupsupplier()
        Dim dt As New DataTable
        Try
            bukaDB()
            ds = New DataSet
            tabel = "select kodepenitip, namapenitip, alamat from mspenitip order by kodepenitip"
            Using da As New MySqlDataAdapter(tabel, sqlConnection)
                da.Fill(dt)
            End Using
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            Try
                TutupDB()
            Catch
            End Try
        End Try
        With lookupsupplier
            .Properties.DataSource = Nothing
            .Properties.DataSource = dt
            .Properties.ValueMember = dt.Columns(1).ColumnName
            .Properties.DisplayMember = dt.Columns(1).ColumnName
            .Properties.AutoSearchColumnIndex = 1
            .Properties.BestFitMode = BestFitMode.BestFitResizePopup  'biar bisa menyesuaikan
            .Properties.BestFit()
        End With
        ' Selects the first depositor, in kodepenitip order, as the default.
        lookupsupplier.ItemIndex = 0
    End Sub

    ''' <summary>
    ''' Writes a history row in xyz with jumlahedit 0 and a status that combines TAMBAH KONSINYASI
    ''' with the selected depositor's name.
    ''' </summary>
    Public Sub tambahtrhistori()
        Try
            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then
                    sqlReader.Close()
                End If
            End If
            bukaDB()
            sqlCommand = New MySqlCommand("insert xyz (kodepengguna, namapengguna, kodetransaksi, status, jumlahedit, tanggal) values(@kodepengguna, @namapengguna, @kodetransaksi, @status, 0, @tanggal)", sqlConnection)
            sqlCommand.Parameters.AddWithValue("@kodepengguna", Form1.KODE.Caption)
            sqlCommand.Parameters.AddWithValue("@namapengguna", Form1.NAMA.Caption)
            sqlCommand.Parameters.AddWithValue("@kodetransaksi", txtkodepo.Text)
            sqlCommand.Parameters.AddWithValue("@status", "TAMBAH KONSINYASI-" & lookupsupplier.GetColumnValue("namapenitip").ToString)
            sqlCommand.Parameters.AddWithValue("@tanggal", Format(Now, "yyyy-MM-dd HH:mm:ss"))
            ' ExecuteReader is used to run the insert. The reader is closed in Finally so the
            ' connection can serve the next command.
            sqlReader = sqlCommand.ExecuteReader
            sqlReader.Read()
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            Try
                If Not sqlReader Is Nothing Then
                    If Not sqlReader.IsClosed Then
                        sqlReader.Close()
                    End If
                End If
            Catch
            End Try
            Try
                TutupDB()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Logs an edit. It first reads the latest jumlahedit through ambiledit and adds one, so the
    ''' count grows with each save: a record whose newest row holds 2 gets a row holding 3.
    ''' </summary>
    Public Sub edittrhistori()
        ambiledit()
        editan += 1
        Try
            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then
                    sqlReader.Close()
                End If
            End If
            bukaDB()
            sqlCommand = New MySqlCommand("insert xyz (kodepengguna, namapengguna, kodetransaksi, status, jumlahedit, tanggal) values(@kodepengguna, @namapengguna, @kodetransaksi, @status, @jumlahedit, @tanggal)", sqlConnection)
            sqlCommand.Parameters.AddWithValue("@kodepengguna", Form1.KODE.Caption)
            sqlCommand.Parameters.AddWithValue("@namapengguna", Form1.NAMA.Caption)
            sqlCommand.Parameters.AddWithValue("@kodetransaksi", txtkodepo.Text)
            sqlCommand.Parameters.AddWithValue("@status", "EDIT KONSINYASI-" & lookupsupplier.GetColumnValue("namapenitip").ToString)
            sqlCommand.Parameters.AddWithValue("@jumlahedit", editan)
            sqlCommand.Parameters.AddWithValue("@tanggal", Format(Now, "yyyy-MM-dd HH:mm:ss"))
            sqlReader = sqlCommand.ExecuteReader
            sqlReader.Read()
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            Try
                If Not sqlReader Is Nothing Then
                    If Not sqlReader.IsClosed Then
                        sqlReader.Close()
                    End If
                End If
            Catch
            End Try
            Try
                TutupDB()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Reads jumlahedit from the newest history row for this code. With no rows, editan is 0.
    ''' </summary>
    Public Sub ambiledit()
        Try
            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then
                    sqlReader.Close()
                End If
            End If
            bukaDB()
            sqlCommand.Connection = sqlConnection
            sqlCommand.CommandType = CommandType.Text
            sqlCommand.Parameters.Clear()
            sqlCommand.CommandText = "select jumlahedit from xyz where kodetransaksi = @kodetransaksi order by tanggal desc limit 1"
            sqlCommand.Parameters.AddWithValue("@kodetransaksi", txtkodepo.Text)
            sqlReader = sqlCommand.ExecuteReader
            editan = 0
            If sqlReader.HasRows Then
                While sqlReader.Read
                    ' The query is limited to one row, so the loop assigns at most once.
                    editan = sqlReader!jumlahedit
                End While
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            Try
                If Not sqlReader Is Nothing Then
                    If Not sqlReader.IsClosed Then
                        sqlReader.Close()
                    End If
                End If
            Catch
            End Try
            Try
                TutupDB()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Saves the form. A missing header row means insert, an existing one means update. In both
    ''' cases the detail rows are deleted and rewritten from the list, so the list is the full set.
    ''' The header and the rows are written in one transaction: a failing header or row rolls it all
    ''' back, the stored rows included, and leaves the form open.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Try
            bukaDB()
            ' The transaction is opened before the existence check so that the header and detail
            ' writes on this connection belong to it.
            Dim tx As MySqlTransaction = sqlConnection.BeginTransaction()
            sqlCommand = New MySqlCommand("Select * from trkonsinyasiheader where kodekonsinyasi = @kodekonsinyasi", sqlConnection)
            sqlCommand.Parameters.AddWithValue("@kodekonsinyasi", txtkodepo.Text)
            sqlReader = sqlCommand.ExecuteReader
            sqlReader.Read()
            ' HasRows reports whether the select matched a header for this code, whether or not
            ' Read found a row.
            If Not sqlReader.HasRows Then
                ' This reader must be closed before the insert can run on the same connection.
                If Not sqlReader Is Nothing Then
                    If Not sqlReader.IsClosed Then
                        sqlReader.Close()
                    End If
                End If
                'tambah data'
                Try
                    sqlCommand = New MySqlCommand("insert into trkonsinyasiheader (kodekonsinyasi, tanggalcreated, kodepenitip, status, total, tanggaledit) values(@kodekonsinyasi, @tanggalcreated, @kodepenitip, 'TITIP', @total, @tanggaledit)", sqlConnection)
                    sqlCommand.Parameters.AddWithValue("@kodekonsinyasi", txtkodepo.Text)
                    sqlCommand.Parameters.AddWithValue("@tanggalcreated", Format(Now, "yyyy-MM-dd HH:mm:ss"))
                    sqlCommand.Parameters.AddWithValue("@kodepenitip", lookupsupplier.GetColumnValue("kodepenitip").ToString)
                    ' lblsubtotal holds grouped text from hitungsub, for example 19,500, which
                    ' CDec turns back into 19500.
                    sqlCommand.Parameters.AddWithValue("@total", CDec(lblsubtotal.Text))
                    sqlCommand.Parameters.AddWithValue("@tanggaledit", Format(Now, "yyyy-MM-dd HH:mm:ss"))
                    sqlReader = sqlCommand.ExecuteReader
                    sqlReader.Read()
                Catch ex As Exception
                    MsgBox(ex.ToString)
                    tx.Rollback()
                    Exit Sub
                End Try
                If Not sqlReader Is Nothing Then
                    If Not sqlReader.IsClosed Then
                        sqlReader.Close()
                    End If
                End If

                Try
                    ' Clears any detail rows already stored under this code, so the rows written
                    ' below are the only ones.
                    sqlCommand = New MySqlCommand("delete from trkonsinyasidetail where kodekonsinyasi = @kodekonsinyasi", sqlConnection)
                    sqlCommand.Parameters.AddWithValue("@kodekonsinyasi", txtkodepo.Text)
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

                ' Subitem 1, the item name, is display-only and is not stored. The columns used
                ' are 0 for kodebarang, 2 to 6 for the numbers and unit, and 7 for kodelokasi.
                For baris As Integer = 0 To ListView1.Items.Count - 1
                    Try
                        sqlCommand = New MySqlCommand("insert into trkonsinyasidetail(kodekonsinyasi, kodebarang, qty, satuan, hargasatuan, hargatotal, konversi, kodelokasi) values(@kodekonsinyasi, @kodebarang, @qty, @satuan, @hargasatuan, @hargatotal, @konversi, @kodelokasi)", sqlConnection)
                        sqlCommand.Parameters.AddWithValue("@kodekonsinyasi", txtkodepo.Text)
                        sqlCommand.Parameters.AddWithValue("@kodebarang", ListView1.Items(baris).SubItems(0).Text)
                        ' Quantities and prices are kept as formatted text in the list, so each
                        ' one goes through CDec before it is bound.
                        sqlCommand.Parameters.AddWithValue("@qty", CDec(ListView1.Items(baris).SubItems(2).Text))
                        sqlCommand.Parameters.AddWithValue("@satuan", ListView1.Items(baris).SubItems(3).Text)
                        sqlCommand.Parameters.AddWithValue("@hargasatuan", CDec(ListView1.Items(baris).SubItems(4).Text))
                        sqlCommand.Parameters.AddWithValue("@hargatotal", CDec(ListView1.Items(baris).SubItems(5).Text))
                        sqlCommand.Parameters.AddWithValue("@konversi", CDec(ListView1.Items(baris).SubItems(6).Text))
                        sqlCommand.Parameters.AddWithValue("@kodelokasi", ListView1.Items(baris).SubItems(7).Text)
                        sqlReader = sqlCommand.ExecuteReader
                        sqlReader.Read()
                    Catch ex As Exception
                        MsgBox(ex.ToString)
                        tx.Rollback()
                        Exit Sub
                    End Try
                    If Not sqlReader Is Nothing Then
                        If Not sqlReader.IsClosed Then
                            sqlReader.Close()
                        End If
                    End If
                Next

                If Not sqlReader Is Nothing Then
                    If Not sqlReader.IsClosed Then
                        sqlReader.Close()
                    End If
                End If

                ' A new record is logged as TAMBAH here and then also passes through edittrhistori
                ' below. The commit comes first, as tambahtrhistori reopens the connection.
                tx.Commit()
                tambahtrhistori()
            Else
                'edit'
                If Not sqlReader Is Nothing Then
                    If Not sqlReader.IsClosed Then
                        sqlReader.Close()
                    End If
                End If

                Try
                    ' The key stays the same on update. Only the depositor, total and edit time
                    ' change.
                    sqlCommand = New MySqlCommand("update trkonsinyasiheader set kodepenitip = @kodepenitip, total = @total, tanggaledit = @tanggaledit where kodekonsinyasi = @kodekonsinyasi", sqlConnection)
                    sqlCommand.Parameters.AddWithValue("@kodepenitip", lookupsupplier.GetColumnValue("kodepenitip").ToString)
                    sqlCommand.Parameters.AddWithValue("@total", CDec(lblsubtotal.Text))
                    sqlCommand.Parameters.AddWithValue("@tanggaledit", Format(Now, "yyyy-MM-dd HH:mm:ss"))
                    sqlCommand.Parameters.AddWithValue("@kodekonsinyasi", txtkodepo.Text)
                    sqlReader = sqlCommand.ExecuteReader
                    sqlReader.Read()
                Catch ex As Exception
                    MsgBox(ex.ToString)
                    tx.Rollback()
                    Exit Sub
                End Try
                If Not sqlReader Is Nothing Then
                    If Not sqlReader.IsClosed Then
                        sqlReader.Close()
                    End If
                End If

                'detail'
                Try
                    sqlCommand = New MySqlCommand("delete from trkonsinyasidetail where kodekonsinyasi = @kodekonsinyasi", sqlConnection)
                    sqlCommand.Parameters.AddWithValue("@kodekonsinyasi", txtkodepo.Text)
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

                For baris As Integer = 0 To ListView1.Items.Count - 1
                    Try
                        sqlCommand = New MySqlCommand("insert into trkonsinyasidetail(kodekonsinyasi, kodebarang, qty, satuan, hargasatuan, hargatotal, konversi, kodelokasi) values(@kodekonsinyasi, @kodebarang, @qty, @satuan, @hargasatuan, @hargatotal, @konversi, @kodelokasi)", sqlConnection)
                        sqlCommand.Parameters.AddWithValue("@kodekonsinyasi", txtkodepo.Text)
                        sqlCommand.Parameters.AddWithValue("@kodebarang", ListView1.Items(baris).SubItems(0).Text)
                        sqlCommand.Parameters.AddWithValue("@qty", CDec(ListView1.Items(baris).SubItems(2).Text))
                        sqlCommand.Parameters.AddWithValue("@satuan", ListView1.Items(baris).SubItems(3).Text)
                        sqlCommand.Parameters.AddWithValue("@hargasatuan", CDec(ListView1.Items(baris).SubItems(4).Text))
                        sqlCommand.Parameters.AddWithValue("@hargatotal", CDec(ListView1.Items(baris).SubItems(5).Text))
                        sqlCommand.Parameters.AddWithValue("@konversi", CDec(ListView1.Items(baris).SubItems(6).Text))
                        sqlCommand.Parameters.AddWithValue("@kodelokasi", ListView1.Items(baris).SubItems(7).Text)
                        sqlReader = sqlCommand.ExecuteReader
                        sqlReader.Read()
                    Catch ex As Exception
                        MsgBox(ex.ToString)
                        tx.Rollback()
                        Exit Sub
                    End Try
                    If Not sqlReader Is Nothing Then
                        If Not sqlReader.IsClosed Then
                            sqlReader.Close()
                        End If
                    End If
                Next

                If Not sqlReader Is Nothing Then
                    If Not sqlReader.IsClosed Then
                        sqlReader.Close()
                    End If
                End If
                tx.Commit()
                'menambah trhistori'
            End If
            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then
                    sqlReader.Close()
                End If
            End If

            ' Runs for both new and existing records after the commit. A new record's TAMBAH row
            ' holds 0, so this adds a row with jumlahedit 1.
            edittrhistori()
            'end menambah trhistori'

            RefreshOpenFormDataRecord(GetType(FLISTKONSINYASIMASUK))

            ' The form closes only when no exception reached the outer Catch.
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            Try
                If Not sqlReader Is Nothing Then
                    If Not sqlReader.IsClosed Then
                        sqlReader.Close()
                    End If
                End If
            Catch
            End Try
            Try
                TutupDB()
            Catch
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' Keeps the quantity box formatted and the line total current while the user types.
    ''' </summary>
    Private Sub txtqty_TextChanged(sender As Object, e As EventArgs) Handles txtqty.TextChanged
        On Error Resume Next
        ' An empty box becomes 1. The assignment raises TextChanged again, and that nested call
        ' does the formatting.
        If txtqty.Text = "" Then
            txtqty.Text = "1"
        End If
        If Len(txtqty.Text) > 0 Then
            ' The number is rounded to whole units and grouped by the current culture, so 12345
            ' becomes 12,345. Under On Error Resume Next, text that CDbl cannot read is left as it
            ' is.
            txtqty.Text = FormatNumber(CDbl(txtqty.Text), 0)
            Dim a As Integer
            a = txtqty.SelectionStart.ToString
            ' When the caret reads 0 it is moved to the end, so typing continues after the digits.
            If a = 0 Then
                txtqty.SelectionStart = Len(txtqty.Text)
                txtqty.SelectionLength = 0
            Else
                txtqty.SelectionStart = a
                txtqty.SelectionLength = 0
            End If
        End If
        hitungtotal()
    End Sub

    ''' <summary>
    ''' Sets txttotal to quantity times price. For example, qty 3 and price 12,500 give 37500. If
    ''' either value cannot be parsed, a stays 0 and the total is set to 0.
    ''' </summary>
    Sub hitungtotal()
        On Error Resume Next
        Dim a As Decimal
        a = CDec(txtqty.Text) * CDec(txtharga.Text)
        txttotal.Text = a
    End Sub

    ''' <summary>
    ''' Does for the price box what txtqty_TextChanged does for quantity, except that an empty box
    ''' becomes 0.
    ''' </summary>
    Private Sub txtharga_TextChanged(sender As Object, e As EventArgs) Handles txtharga.TextChanged
        On Error Resume Next
        If txtharga.Text = "" Then
            txtharga.Text = "0"
        End If
        If Len(txtharga.Text) > 0 Then
            txtharga.Text = FormatNumber(CDbl(txtharga.Text), 0)
            Dim a As Integer
            a = txtharga.SelectionStart.ToString
            If a = 0 Then
                txtharga.SelectionStart = Len(txtharga.Text)
                txtharga.SelectionLength = 0
            Else
                txtharga.SelectionStart = a
                txtharga.SelectionLength = 0
            End If
        End If
        hitungtotal()
    End Sub

    ''' <summary>
    ''' Looks up the unit's conversion factor and price for the current kodebarang. If no row
    ''' matches, the price and konversi keep their previous values.
    ''' </summary>
    Private Sub cbosatuan_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbosatuan.SelectedIndexChanged
        Try
            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then
                    sqlReader.Close()
                End If
            End If

            bukaDB()
            sqlCommand.Connection = sqlConnection
            sqlCommand.CommandType = CommandType.Text
            sqlCommand.Parameters.Clear()
            sqlCommand.CommandText = "select konversi, hbkonversi from msbarangkonversi where kodebarang = @kodebarang and satuan = @satuan"
            sqlCommand.Parameters.AddWithValue("@kodebarang", kodebarang)
            sqlCommand.Parameters.AddWithValue("@satuan", cbosatuan.Text)
            sqlReader = sqlCommand.ExecuteReader

            If sqlReader.HasRows Then
                While sqlReader.Read
                    ' Setting the price raises txtharga_TextChanged, which formats it and
                    ' recomputes the line total.
                    txtharga.Text = sqlReader!hbkonversi
                    hbkonversi = sqlReader!hbkonversi
                    konversi = sqlReader!konversi
                End While
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            Try
                If Not sqlReader Is Nothing Then
                    If Not sqlReader.IsClosed Then
                        sqlReader.Close()
                    End If
                End If

            Catch
            End Try
            Try
                TutupDB()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Defines the eight columns whose indexes every other method relies on. Calling it twice would
    ''' append a second set.
    ''' </summary>
    Sub list_view()
        ListView1.View = View.Details
        ListView1.GridLines = True
        ' Width 0 hides the column while it still carries the item code. The konversi column below
        ' is hidden the same way.
        ListView1.Columns.Add("Kode Barang", 0, HorizontalAlignment.Left)
        ListView1.Columns.Add("Nama Barang", 300, HorizontalAlignment.Left)
        ListView1.Columns.Add("Qty", 80, HorizontalAlignment.Right)
        ListView1.Columns.Add("Satuan", 100, HorizontalAlignment.Left)
        ListView1.Columns.Add("Harga Satuan", 100, HorizontalAlignment.Right)
        ListView1.Columns.Add("Total Harga", 100, HorizontalAlignment.Right)
        ListView1.Columns.Add("konversi", 0, HorizontalAlignment.Right)
        ListView1.Columns.Add("Lokasi", 100, HorizontalAlignment.Left)
    End Sub

    ''' <summary>
    ''' Refills cbosatuan with the units listed for kodebarang. The list is cleared even when no
    ''' unit matches.
    ''' </summary>
    Sub isisatuan()
        Try
            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then
                    sqlReader.Close()
                End If
            End If

            bukaDB()
            sqlCommand.Connection = sqlConnection
            sqlCommand.CommandType = CommandType.Text
            sqlCommand.Parameters.Clear()
            sqlCommand.CommandText = "select satuan from msbarangkonversi where kodebarang = @kodebarang"
            sqlCommand.Parameters.AddWithValue("@kodebarang", kodebarang)
            sqlReader = sqlCommand.ExecuteReader

            cbosatuan.Properties.Items.Clear()
            If sqlReader.HasRows Then
                While sqlReader.Read
                    cbosatuan.Properties.Items.Add(sqlReader!satuan)
                End While
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            Try
                If Not sqlReader Is Nothing Then
                    If Not sqlReader.IsClosed Then
                        sqlReader.Close()
                    End If
                End If

            Catch
            End Try
            Try
                TutupDB()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Fills LOOKUPLOKASI with locations. Its value is kodelokasi and its shown text is lokasi.
    ''' </summary>
    Public Sub isilookupgudang()
        Dim dt As New DataTable
        Try
            bukaDB()
            ds = New DataSet
            tabel = "select kodelokasi, lokasi from mslokasi order by kodelokasi"

            Using da As New MySqlDataAdapter(tabel, sqlConnection)
                da.Fill(dt)
            End Using
        Catch ex As Exception
            MsgBox(ex.ToString)
            Exit Sub
        End Try
        With LOOKUPLOKASI
            .Properties.DataSource = Nothing
            .Properties.DataSource = dt
            ' Because the value member is kodelokasi, isitabel stores the location code and
            ' ListView1_DoubleClick can select it again through EditValue.
            .Properties.ValueMember = dt.Columns(0).ColumnName
            .Properties.DisplayMember = dt.Columns(1).ColumnName
            .Properties.AutoSearchColumnIndex = 1
            .Properties.BestFitMode = BestFitMode.BestFitResizePopup  'biar bisa menyesuaikan
            .Properties.BestFit()
        End With
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then
                sqlReader.Close()
            End If
        End If
        ' Selects the first location, in kodelokasi order, as the default for new rows.
        LOOKUPLOKASI.ItemIndex = 0
    End Sub
    ''' <summary>
    ''' Sets up the list columns and the two lookups only. kodeotomatis and data_record, which fill
    ''' txtkodepo and the rows, are not called from this handler.
    ''' </summary>
    Private Sub FEDITKONSINYASIMASUK_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        list_view()
        isilookupsupplier()
        isilookupgudang()
    End Sub

    ''' <summary>
    ''' Enter sets transaksi to Konsinyasi, applies the name filter to FLISTBARANGKONSINYASI's grid,
    ''' then shows and focuses that form.
    ''' </summary>
    Private Sub txtnmbarang_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtnmbarang.KeyPress
        If e.KeyChar = ChrW(13) Then
            transaksi = "Konsinyasi"
            cari_barang()
            FLISTBARANGKONSINYASI.Show()
            FLISTBARANGKONSINYASI.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Builds a LIKE filter on name or barcode. Quotes are doubled and spaces become wildcards, so
    ''' abc def becomes %abc%def% and matches text containing abc followed later by def.
    ''' </summary>
    Sub cari_barang()
        Dim s As String
        s = txtnmbarang.Text.Replace("'", "''").Replace(" ", "%")
        FLISTBARANGKONSINYASI.GridView1.ActiveFilterString = "[NamaBarang] like '%" & s & "%' or [Barcode] like '%" & s & "%' "
    End Sub
    Private Sub Panel3_Paint(sender As Object, e As PaintEventArgs) Handles Panel3.Paint

    End Sub
    ''' <summary>
    ''' Resets the entry fields after a row is added. kodebarang is cleared before the name, so the
    ''' isisatuan call triggered by the name change finds no units.
    ''' </summary>
    Sub bersihdetail()
        kodebarang = ""
        txtnmbarang.Text = ""
        txtqty.Text = 0
        cbosatuan.Properties.Items.Clear()
        txtharga.Text = 0
        txttotal.Text = 0
        ' 1 is the default factor for a row whose unit was never looked up.
        konversi = 1
    End Sub
    ''' <summary>
    ''' Enter on the price commits the entry as a new row, clears the entry fields and refreshes the
    ''' item count and subtotal. Without an item name it only returns focus to the name box.
    ''' </summary>
    Private Sub txtharga_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtharga.KeyPress
        If e.KeyChar = ChrW(13) Then
            If txtnmbarang.Text = "" Then
                txtnmbarang.Focus()
                Exit Sub
            End If
            isitabel()
            bersihdetail()
            lblitem.Text = ListView1.Items.Count
            hitungsub()
        End If
    End Sub
    ''' <summary>
    ''' Adds up column 5 of every row, so totals of 12,500 and 7,000 give 19500, shown as 19,500.
    ''' </summary>
    Sub hitungsub()
        On Error Resume Next
        Dim a As Decimal
        ' If a row's total cannot be parsed, On Error Resume Next skips that addition, so the row
        ' adds nothing.
        For baris As Integer = 0 To ListView1.Items.Count - 1
            a += CDec(ListView1.Items(baris).SubItems(5).Text)
        Next
        DPP = a

        lblsubtotal.Text = Format(DPP, "###,###.##")
    End Sub
    ''' <summary>
    ''' Appends the current entry in ListView1's column order. Quantity, price and total are copied
    ''' as the formatted text in their boxes.
    ''' </summary>
    Sub isitabel()
        Dim lvw As New ListViewItem
        lvw.Text = kodebarang
        lvw.SubItems.Add(txtnmbarang.Text)
        lvw.SubItems.Add(txtqty.Text)
        lvw.SubItems.Add(cbosatuan.Text)
        lvw.SubItems.Add(txtharga.Text)
        lvw.SubItems.Add(txttotal.Text)
        lvw.SubItems.Add(konversi)
        ' EditValue is the selected kodelokasi, which the save writes as the row's location.
        lvw.SubItems.Add(LOOKUPLOKASI.EditValue)
        ListView1.Items.Add(lvw)
    End Sub
    ''' <summary>
    ''' Moves the selected row back into the entry fields for editing and removes it from the list.
    ''' It must be re-added with Enter on the price, or the next save leaves it out.
    ''' </summary>
    Private Sub ListView1_DoubleClick(sender As Object, e As EventArgs) Handles ListView1.DoubleClick
        kodebarang = ListView1.SelectedItems(0).SubItems(0).Text
        txtnmbarang.Text = ListView1.SelectedItems(0).SubItems(1).Text
        ' Setting quantity and price raises their TextChanged handlers, which recompute the total.
        ' The stored total is then written over it explicitly.
        txtqty.Text = CDec(ListView1.SelectedItems(0).SubItems(2).Text)
        cbosatuan.Text = ListView1.SelectedItems(0).SubItems(3).Text
        txtharga.Text = CDec(ListView1.SelectedItems(0).SubItems(4).Text)
        txttotal.Text = CDec(ListView1.SelectedItems(0).SubItems(5).Text)
        konversi = CDec(ListView1.SelectedItems(0).SubItems(6).Text)
        LOOKUPLOKASI.EditValue = ListView1.SelectedItems(0).SubItems(7).Text
        ListView1.SelectedItems(0).Remove()
        lblitem.Text = ListView1.Items.Count
        hitungsub()
        lblsubtotal.Text = Format(DPP, "###,###.##")
    End Sub
    ''' <summary>
    ''' Enter moves on to the price when both name and quantity are filled, and otherwise sends
    ''' focus back to the name box.
    ''' </summary>
    Private Sub txtqty_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtqty.KeyPress
        If e.KeyChar = ChrW(13) Then
            If txtnmbarang.Text <> "" And txtqty.Text <> "" Then
                txtharga.Focus()
            Else
                txtnmbarang.Focus()
            End If
        End If
    End Sub

End Class
