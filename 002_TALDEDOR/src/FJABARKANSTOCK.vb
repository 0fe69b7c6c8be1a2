' Fills three lookup editors from MySQL on load, then lists stock movements for the chosen
' LookUpBarang, LookUpLokasi and LookupPelanggan values over a date range: first an opening row,
' then each movement, with footer sums of qtyin and qtyout. Button3 loads the grid and copies
' those sums into the debit and credit boxes, whose difference becomes txtsaldo. Button1 clears
' trjabarkando and writes one row per grid row with a running saldo, then shows FCETAKJABARKAN as
' a modal dialog. The methods share module-level state (sqlReader, sqlCommand, sqlConnection,
' konek, ds, tabel), so each one closes any open sqlReader before it runs a command. Button1
' depends on the grid and lookups already filled by Load and Button3.
Imports MySql.Data.MySqlClient

Public Class FJABARKANSTOCK
    ''' <summary>
    ''' Loads vwbarang into a local table and binds it to LookUpBarang. On a query error it shows
    ''' the full exception and returns, leaving the lookup's previous binding in place.
    ''' </summary>
    Sub isibarang()
        ' A MySQL connection allows only one open data reader at a time, so a reader left open by
        ' another method is closed before the connection is used again.
        If Not IsNothing(sqlReader) Then
            If Not sqlReader.IsClosed Then
                sqlReader.Close()
            End If
        End If

        Dim dtbarang As New DataTable

        Try

            Call bukaDB()

            ds = New DataSet
            tabel = "select kodebarang, namabarang, merk, kategori from vwbarang"

            Using dabarang As New MySqlDataAdapter(tabel, sqlConnection)
                dabarang.Fill(dtbarang)
            End Using
        Catch ex As Exception
            MsgBox(ex.ToString)
            Exit Sub
        End Try

        With LookUpBarang
            .Properties.DataSource = Nothing
            .Properties.DataSource = dtbarang
            ' Value and display members are chosen by column position, so the select's column
            ' order matters: column 0 (kodebarang) is stored and column 1 (namabarang) is shown.
            .Properties.ValueMember = dtbarang.Columns(0).ColumnName
            .Properties.DisplayMember = dtbarang.Columns(1).ColumnName

            ' Typing in the editor searches column 1, the displayed name.
            .Properties.AutoSearchColumnIndex = 1
            .Properties.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup

            .Properties.BestFit()

        End With

        If Not IsNothing(sqlReader) Then
            If Not sqlReader.IsClosed Then
                sqlReader.Close()
            End If
        End If

        ' Selecting row 0 gives the editor a current row, which the GetColumnValue calls in
        ' datarecord_lokasi and Button1_Click read.
        LookUpBarang.ItemIndex = 0
    End Sub

    ''' <summary>
    ''' Follows the same pattern as isibarang for mslokasi: kodelokasi is the value and lokasi is
    ''' the display and search column.
    ''' </summary>
    Sub isilokasi()
        If Not IsNothing(sqlReader) Then
            If Not sqlReader.IsClosed Then
                sqlReader.Close()
            End If
        End If

        Dim dtlokasi As New DataTable

        Try

            Call bukaDB()

            ds = New DataSet
            tabel = "select kodelokasi, lokasi from mslokasi"

            Using dlokasi As New MySqlDataAdapter(tabel, sqlConnection)
                dlokasi.Fill(dtlokasi)
            End Using
        Catch ex As Exception
            MsgBox(ex.ToString)
            Exit Sub
        End Try

        With LookUpLokasi
            .Properties.DataSource = Nothing
            .Properties.DataSource = dtlokasi
            .Properties.ValueMember = dtlokasi.Columns(0).ColumnName
            .Properties.DisplayMember = dtlokasi.Columns(1).ColumnName

            .Properties.AutoSearchColumnIndex = 1
            .Properties.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup

            .Properties.BestFit()

        End With

        If Not IsNothing(sqlReader) Then
            If Not sqlReader.IsClosed Then
                sqlReader.Close()
            End If
        End If

        LookUpLokasi.ItemIndex = 0
    End Sub


    ''' <summary>
    ''' Follows the same pattern for mspelanggan. Because the query sorts by namapelanggan, the row
    ''' selected by ItemIndex 0 is the first name alphabetically.
    ''' </summary>
    Sub isipelanggan()
        If Not IsNothing(sqlReader) Then
            If Not sqlReader.IsClosed Then
                sqlReader.Close()
            End If
        End If

        Dim dtps As New DataTable

        Try
            Call bukaDB()

            ds = New DataSet
            tabel = "select kodepelanggan, namapelanggan, alamat from mspelanggan order by namapelanggan"

            Using dap As New MySqlDataAdapter(tabel, sqlConnection)
                dap.Fill(dtps)
            End Using
        Catch ex As Exception
            MsgBox(ex.ToString)
            Exit Sub
        End Try

        With LookupPelanggan
            .Properties.DataSource = Nothing
            .Properties.DataSource = dtps
            .Properties.ValueMember = dtps.Columns(0).ColumnName
            .Properties.DisplayMember = dtps.Columns(1).ColumnName

            .Properties.AutoSearchColumnIndex = 1
            .Properties.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup

            .Properties.BestFit()
        End With

        If Not IsNothing(sqlReader) Then
            If Not sqlReader.IsClosed Then
                sqlReader.Close()
            End If
        End If

        LookupPelanggan.ItemIndex = 0
    End Sub

    ''' <summary>
    ''' The lookups are filled before the grid is set up. The grid columns indexed here must already
    ''' exist at load, before any data is bound.
    ''' </summary>
    Private Sub FJABARKANSTOCK_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call isilokasi()
        Call isibarang()
        Call isipelanggan()

        With GridView1
            .OptionsView.ShowFooter = True
            ' This footer sum is the first summary on column 2, so Button3_Click reads it back as
            ' Summary(0). The column 3 summary below works the same way.
            .Columns(2).Summary.Add(DevExpress.Data.SummaryItemType.Sum, "qtyin", "{0:n2}")
            ' Shows the same sum for each group when the grid is grouped by a column.
            .GroupSummary.Add(DevExpress.Data.SummaryItemType.Sum, "qtyin", .Columns(2), "{0:n2}")
            .Columns(3).Summary.Add(DevExpress.Data.SummaryItemType.Sum, "qtyout", "{0:n2}")
            .GroupSummary.Add(DevExpress.Data.SummaryItemType.Sum, "qtyout", .Columns(3), "{0:n2}")
        End With

    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        If CStr(MsgBox("Yakin Ingin Keluar Dari Jabarkan Stock?", MsgBoxStyle.YesNo, "Konfirmasi")) = vbYes Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Queries through konek rather than sqlConnection and replaces the grid's data with the
    ''' result. On any error it shows only the message, and Read_only still runs afterward.
    ''' </summary>
    Sub datarecord_lokasi()
        Try
            Call bukaDB()

            ' The first branch yields a single opening-balance row dated at midnight of the start
            ' date: everything before @dari. Movement rows are those from @dari on, so the ORDER BY
            ' keeps the opening row first.
            Dim da As New MySqlDataAdapter("select 'SALDO AWAL' as kodesi, @awal as tanggalfaktur, ifnull(sum(qtyin),0) as qtyin, ifnull(sum(qtyout),0) as qtyout, ifnull(sum(saldo),0) as saldo FROM vwjabarkando where tanggalfaktur < @dari and kodebarang = @kodebarang and kodelokasi = @kodelokasi and kodepelanggan = @kodepelanggan union all select kodesi, tanggalfaktur, qtyin, qtyout, saldo FROM vwjabarkando where tanggalfaktur < @sampai and tanggalfaktur >= @dari and kodebarang = @kodebarang and kodelokasi = @kodelokasi and kodepelanggan = @kodepelanggan order by tanggalfaktur", konek)
            Dim dt As New DataTable
            ' The timeout is in seconds, so a slow view query has up to 1000 s to finish.
            da.SelectCommand.CommandTimeout = 1000
            ' @awal only supplies the date shown on the opening row and filters nothing. For start
            ' day D it gives D at 00:00:00.
            da.SelectCommand.Parameters.AddWithValue("@awal", Format(dttanggal.Value, "yyyy-MM-dd 00:00:00"))
            ' @dari is the start date, as a date only. The opening row sums everything before
            ' this bound, and movements are taken from it on, so the start day counts as a movement.
            da.SelectCommand.Parameters.AddWithValue("@dari", Format(dttanggal.Value, "yyyy-MM-dd"))
            ' GetColumnValue reads the editor's current row. If no row is selected, ToString on
            ' Nothing throws, and the Catch below reports it.
            da.SelectCommand.Parameters.AddWithValue("@kodebarang", LookUpBarang.GetColumnValue("kodebarang").ToString)
            da.SelectCommand.Parameters.AddWithValue("@kodelokasi", LookUpLokasi.GetColumnValue("kodelokasi").ToString)
            da.SelectCommand.Parameters.AddWithValue("@kodepelanggan", LookupPelanggan.GetColumnValue("kodepelanggan").ToString)
            ' The end date plus one day, compared with <, takes in every time of day on the end
            ' date. An end date of day D gives a bound of D+1 at 00:00.
            da.SelectCommand.Parameters.AddWithValue("@sampai", Format(sampaitanggal.Value.AddDays(1), "yyyy-MM-dd"))
            da.Fill(dt)
            GridControl1.DataSource = dt
            GridView1.Columns("qtyin").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            GridView1.Columns("qtyin").DisplayFormat.FormatString = "N2"
            GridView1.Columns("qtyout").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            GridView1.Columns("qtyout").DisplayFormat.FormatString = "N2"
            ' saldo is hidden, but it stays in the bound table. Button1_Click reads it through
            ' GetRowCellValue to build the running balance.
            GridView1.Columns("saldo").Visible = False
            GridView1.BestFitColumns()
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            ' Any error from TutupDB is swallowed, so the message from the query, if there was
            ' one, is the only one shown.
            Try
                Call TutupDB()
            Catch ex As Exception
            End Try
        End Try
        Read_only()
    End Sub


    ''' <summary>
    ''' Makes every current grid column non-editable. It runs after each reload so that the freshly
    ''' bound columns are locked too.
    ''' </summary>
    Sub Read_only()
        For i As Integer = 0 To GridView1.Columns.Count - 1
            GridView1.Columns(i).OptionsColumn.AllowEdit = False
        Next
    End Sub

    ''' <summary>
    ''' The balance is debit minus credit. For example, debit 150 and credit 40 give "110", which
    ''' txtsaldo_TextChanged then reformats.
    ''' </summary>
    Sub hitungsaldo()
        txtsaldo.Text = CStr(CDec(txtsaldodebet.Text) - CDec(txtsaldokredit.Text))
    End Sub

    ''' <summary>
    ''' The footer sums include the SALDO AWAL row. The debit box therefore holds the qtyin total
    ''' before the start date plus the qtyin movements within the range, and the credit box does the
    ''' same for qtyout.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        datarecord_lokasi()
        ' Setting Text fires txtsaldodebet_TextChanged, which reformats the value and recomputes
        ' the balance before the explicit hitungsaldo call at the end.
        txtsaldodebet.Text = CStr(CDec(GridView1.Columns(2).Summary(0).SummaryValue))
        txtsaldokredit.Text = CStr(CDec(GridView1.Columns(3).Summary(0).SummaryValue))
        Call hitungsaldo()
    End Sub

    Private Sub txtsaldodebet_TextChanged(sender As Object, e As EventArgs) Handles txtsaldodebet.TextChanged
        ' A failed conversion, such as non-numeric text, skips to the next statement instead of
        ' raising an error, so the handler always reaches hitungsaldo.
        On Error Resume Next

        ' The text is converted and compared with 0, and a negative entry is replaced with 0. Only
        ' the debit box has this check.
        If txtsaldodebet.Text < 0 Then
            txtsaldodebet.Text = 0
        End If

        If txtsaldodebet.Text = "" Then
            txtsaldodebet.Text = "0"
        End If

        If Len(txtsaldodebet.Text) > 0 Then

            ' FormatNumber with 0 decimals rounds and adds group separators, so 1234.6 becomes
            ' "1,235" under comma grouping. Assigning Text raises TextChanged again, and the
            ' nested pass reformats text that is already formatted.
            txtsaldodebet.Text = FormatNumber(CDbl(txtsaldodebet.Text), 0)

            ' When the caret was at position 0 it is moved to the end. Otherwise its old index is
            ' reused on the new text, so added separators can shift it one place.
            Dim selection = CInt(txtsaldodebet.SelectionStart.ToString)

            If selection = 0 Then
                txtsaldodebet.SelectionStart = Len(txtsaldodebet.Text)
                txtsaldodebet.SelectionLength = 0
            Else
                txtsaldodebet.SelectionStart = selection
                txtsaldodebet.SelectionLength = 0
            End If

        End If
        Call hitungsaldo()
    End Sub

    ''' <summary>
    ''' Behaves like the debit handler, but without the negative check.
    ''' </summary>
    Private Sub txtsaldokredit_TextChanged(sender As Object, e As EventArgs) Handles txtsaldokredit.TextChanged
        On Error Resume Next


        If txtsaldokredit.Text = "" Then
            txtsaldokredit.Text = "0"
        End If

        If Len(txtsaldokredit.Text) > 0 Then

            txtsaldokredit.Text = FormatNumber(CDbl(txtsaldokredit.Text), 0)

            Dim selection = CInt(txtsaldokredit.SelectionStart.ToString)

            If selection = 0 Then
                txtsaldokredit.SelectionStart = Len(txtsaldokredit.Text)
                txtsaldokredit.SelectionLength = 0
            Else
                txtsaldokredit.SelectionStart = selection
                txtsaldokredit.SelectionLength = 0
            End If

        End If
        Call hitungsaldo()
    End Sub

    ''' <summary>
    ''' Formats the result box only. It does not call hitungsaldo, because hitungsaldo writes this
    ''' box.
    ''' </summary>
    Private Sub txtsaldo_TextChanged(sender As Object, e As EventArgs) Handles txtsaldo.TextChanged
        On Error Resume Next


        If txtsaldo.Text = "" Then
            txtsaldo.Text = "0"
        End If

        If Len(txtsaldo.Text) > 0 Then

            txtsaldo.Text = FormatNumber(CDbl(txtsaldo.Text), 0)

            Dim selection = CInt(txtsaldo.SelectionStart.ToString)

            If selection = 0 Then
                txtsaldo.SelectionStart = Len(txtsaldo.Text)
                txtsaldo.SelectionLength = 0
            Else
                txtsaldo.SelectionStart = selection
                txtsaldo.SelectionLength = 0
            End If

        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' n holds the running total of saldo. It starts at 0 and grows across the loop.
        Dim n As Double
        Try
            If Not IsNothing(sqlReader) Then
                If Not sqlReader.IsClosed Then
                    sqlReader.Close()
                End If
            End If
            Call bukaDB()
            ' The DELETE has no WHERE clause, so trjabarkando afterward holds only the rows
            ' written by this click.
            sqlCommand = New MySqlCommand("delete from trjabarkando", sqlConnection)
            sqlReader = sqlCommand.ExecuteReader
            sqlReader.Read()
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            Try
                If Not IsNothing(sqlReader) Then
                    If Not sqlReader.IsClosed Then
                        sqlReader.Close()
                    End If
                End If
            Catch ex As Exception
            End Try
        End Try


        ' Rows are read in the grid's current order, so sorting the grid changes both the row
        ' order and the running saldo that is stored.
        For z As Integer = 0 To GridView1.RowCount - 1
            ' For example, row saldo values 10 (the opening row), 5 and -3 give stored saldo
            ' values of 10, 15 and 12.
            n = n + CDbl(GridView1.GetRowCellValue(z, "saldo"))
            If Not IsNothing(sqlReader) Then
                If Not sqlReader.IsClosed Then
                    sqlReader.Close()
                End If
            End If

            Try
                sqlCommand = New MySqlCommand("insert into trjabarkando(kodebarang, namabarang, kodelokasi, lokasi, kodetransaksi, tanggaltransaksi, qtyin, qtyout, saldo, daritanggal, sampaitanggal, kodepelanggan, namapelanggan) " & _
                                              "values(@kodebarang, @namabarang, @kodelokasi, @lokasi, @kodetransaksi, @tanggaltransaksi, @qtyin, @qtyout, @saldo, @daritanggal, @sampaitanggal, @kodepelanggan, @namapelanggan)", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@kodebarang", LookUpBarang.GetColumnValue("kodebarang").ToString)
                sqlCommand.Parameters.AddWithValue("@namabarang", LookUpBarang.GetColumnValue("namabarang").ToString)
                sqlCommand.Parameters.AddWithValue("@kodelokasi", LookUpLokasi.GetColumnValue("kodelokasi").ToString)
                sqlCommand.Parameters.AddWithValue("@lokasi", LookUpLokasi.GetColumnValue("lokasi").ToString)
                ' On the opening row, kodesi is the literal 'SALDO AWAL', so that text is stored
                ' as kodetransaksi.
                sqlCommand.Parameters.AddWithValue("@kodetransaksi", GridView1.GetRowCellValue(z, "kodesi"))
                ' The timestamp is sent as text with millisecond precision.
                sqlCommand.Parameters.AddWithValue("@tanggaltransaksi", Convert.ToDateTime(GridView1.GetRowCellValue(z, "tanggalfaktur")).ToString("yyyy-MM-dd HH:mm:ss.fff"))
                sqlCommand.Parameters.AddWithValue("@qtyin", CDec(GridView1.GetRowCellValue(z, "qtyin")))
                sqlCommand.Parameters.AddWithValue("@qtyout", CDec(GridView1.GetRowCellValue(z, "qtyout")))
                sqlCommand.Parameters.AddWithValue("@saldo", CDec(n))
                ' The actual end date is stored here, not the next-day bound used by the query.
                sqlCommand.Parameters.AddWithValue("@daritanggal", Format(dttanggal.Value, "yyyy-MM-dd"))
                sqlCommand.Parameters.AddWithValue("@sampaitanggal", Format(sampaitanggal.Value, "yyyy-MM-dd"))
                sqlCommand.Parameters.AddWithValue("@kodepelanggan", LookupPelanggan.GetColumnValue("kodepelanggan").ToString)
                sqlCommand.Parameters.AddWithValue("@namapelanggan", LookupPelanggan.GetColumnValue("namapelanggan").ToString)
                sqlReader = sqlCommand.ExecuteReader
                sqlReader.Read()
            Catch ex As Exception
                MsgBox(ex.ToString)
            End Try

            If Not IsNothing(sqlReader) Then
                If Not sqlReader.IsClosed Then
                    sqlReader.Close()
                End If
            End If
        Next

        Try
            ' Errors from TutupDB are ignored. FCETAKJABARKAN opens modally after every row has
            ' been tried, and this form waits until it closes.
            Call TutupDB()
        Catch ex As Exception
        End Try
        FCETAKJABARKAN.ShowDialog()
    End Sub

    Private Sub GridControl1_Click(sender As Object, e As EventArgs) Handles GridControl1.Click

    End Sub
End Class
