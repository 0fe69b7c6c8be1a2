' Builds one trrakitanheader record and its trrakitandetail lines from two lists: side 1 in
' ListView1, saved with negative qty, total and qtyk, and side 2 in ListView2, saved as entered.
' On each side, Enter in the name box opens FLISTBARANGINTERNAL to pick an item, the unit box
' looks up konversi in msbarangkonversi, and Enter in the qty box appends a line and refreshes the
' subtotal. Button1_Click inserts or updates the header, replaces every detail line inside one
' transaction, logs to xyz and opens the print form. All queries share sqlCommand, sqlReader and
' the connection, so each step closes any open reader first.
Imports MySql.Data.MySqlClient
Public Class FEDITRAKITAN
    ''' <summary>
    ''' Row buffer shared by data_record1 and data_record2. Each row's ten query columns are copied
    ''' into slots 0 to 9 before a ListViewItem is built from the whole array.
    ''' </summary>
    Dim itemcool(100) As String
    Dim pajak_detail As Decimal
    Dim totalbayar As Decimal
    Dim kodeakunpenjualan As String
    Dim kodeakunhpp As String
    Dim kodeakunpersediaan As String
    ''' <summary>
    ''' Units-per-line factor of the current side's unit, set by the unit lookups and multiplied by
    ''' qty to give qtyk.
    ''' </summary>
    Dim konversi As Decimal
    ''' <summary>
    ''' Line total (qty times price) for side 1 and side 2. Set by hitungtotal1 and hitungtotal2,
    ''' and stored as column 5 of a new list line.
    ''' </summary>
    Dim hasil1, hasil2 As Decimal
    ''' <summary>
    ''' Row ID built for each detail insert in Button1_Click.
    ''' </summary>
    Dim id As String
    ' The side ("1" or "2") that kodebarang and konversi now belong to, and the other side's pair.
    Dim sisi, kodelain As String
    Dim konversilain As Decimal

    ''' <summary>
    ''' kodebarang (which the item list writes) and konversi serve both sides. Before a side uses
    ''' them they become that side's, and the other side's pair is kept aside until it is its turn.
    ''' </summary>
    Sub gantisisi(s As String)
        ' A repeated call for the side already active does nothing, so several events on one side
        ' keep the same kodebarang and konversi.
        If sisi = s Then Exit Sub
        ' Worked swap: with sisi "1", kodebarang "A" and kodelain "B", gantisisi("2") leaves
        ' kodebarang "B" and kodelain "A". On the first call sisi is Nothing, so the swap still
        ' runs and parks whatever the pair held before.
        Dim k As String = kodebarang, kv As Decimal = konversi
        kodebarang = kodelain : konversi = konversilain
        kodelain = k : konversilain = kv
        sisi = s
    End Sub

    ''' <summary>
    ''' Fills txtkodejurnal with the next code for the current month and division. The prefix is
    ''' "RK" + two-digit year + two-digit month + the last two characters of Form1.DIVISI.Caption.
    ''' The highest stored sequence is raised by 1 and padded to six digits.
    ''' </summary>
    Sub kodeotomatis()
        Dim bulan As String
        Dim tahun As String

        bulan = Format(Now, "MM")
        tahun = Format(Now, "yy")

        Try
            bukaDB()
            sqlCommand.Connection = sqlConnection
            sqlCommand.CommandType = CommandType.Text
            sqlCommand.Parameters.Clear()
            ' Sorting on the last six characters puts the highest sequence last, and the read loop
            ' below keeps only the last row.
            sqlCommand.CommandText = "Select * from trrakitanheader where left(koderakitan, 8)= @awalan order by right(koderakitan, 6) asc"
            sqlCommand.Parameters.AddWithValue("@awalan", "RK" + tahun + bulan + Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2))
            sqlReader = sqlCommand.ExecuteReader
            If sqlReader.HasRows Then
                While sqlReader.Read
                    txtkodejurnal.Text = sqlReader![koderakitan]
                End While
                ' Worked example: a last code ending "000041" gives Val 41, plus 1 is 42. It has
                ' two digits, so the "0000" branch makes the suffix "000042". A sequence of
                ' 1000000 has seven digits, matches no branch and leaves only the bare number in
                ' the box.
                txtkodejurnal.Text = Val(Microsoft.VisualBasic.Right(txtkodejurnal.Text, 6)) + 1
                If Len(txtkodejurnal.Text) = 1 Then
                    txtkodejurnal.Text = "RK" + tahun + bulan + Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) + "00000" & txtkodejurnal.Text & ""
                ElseIf Len(txtkodejurnal.Text) = 2 Then
                    txtkodejurnal.Text = "RK" + tahun + bulan + Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) + "0000" & txtkodejurnal.Text & ""
                ElseIf Len(txtkodejurnal.Text) = 3 Then
                    txtkodejurnal.Text = "RK" + tahun + bulan + Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) + "000" & txtkodejurnal.Text & ""
                ElseIf Len(txtkodejurnal.Text) = 4 Then
                    txtkodejurnal.Text = "RK" + tahun + bulan + Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) + "00" & txtkodejurnal.Text & ""
                ElseIf Len(txtkodejurnal.Text) = 5 Then
                    txtkodejurnal.Text = "RK" + tahun + bulan + Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) + "0" & txtkodejurnal.Text & ""
                ElseIf Len(txtkodejurnal.Text) = 6 Then
                    txtkodejurnal.Text = "RK" + tahun + bulan + Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) & txtkodejurnal.Text & ""
                End If

            Else
                ' No code with this prefix yet, so the month starts at sequence 000001.
                txtkodejurnal.Text = "RK" + tahun + bulan + Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) & "000001"
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            ' The reader and the connection are closed whether or not the query failed. Errors
            ' while closing are ignored so they cannot hide the message already shown.
            Try
                If Not sqlReader Is Nothing Then
                    If Not sqlReader.IsClosed Then sqlReader.Close()
                End If
            Catch
            End Try

            Try
                TutupDB()
            Catch
            End Try
        End Try
    End Sub
    Private Sub TextBox1_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtnmbarang1.KeyPress
        If e.KeyChar = Chr(13) Then
            ' gantisisi runs before the list opens, so an item picked there lands in side 1's
            ' kodebarang.
            transaksi = "RK1"
            gantisisi("1")
            cari_barang1()
            FLISTBARANGINTERNAL.Show()
            FLISTBARANGINTERNAL.Focus()
        End If
    End Sub
    Sub cari_barang2()
        Dim sText As String
        ' Single quotes are doubled so they stay literal inside the filter string. Spaces become
        ' wildcards, so "baut 10" becomes "%baut%10%" and matches names or barcodes that hold both
        ' words in that order.
        sText = txtnmbarang2.Text.Replace("'", "''").Replace(" ", "%")
        FLISTBARANGINTERNAL.GridView1.ActiveFilterString = "[NamaBarang] like '%" & sText & "%' or [Barcode] like '%" & sText & "%' "
    End Sub
    Sub data_record1()
        Try
            ' Stock-out lines are stored with a negative qty, total and qtyk. Selecting -qty, -total
            ' and -qtyk with the qty < 0 filter shows them as positive numbers here, and Button1_Click
            ' negates all three again on save. Column order must match list_view1 and the SubItems
            ' indexes read in Button1_Click: 0 kodebarang, 2 qty, 3 satuan, 4 harga, 5 total, 6
            ' konversi, 7 qtyk, 8 kodelokasi, 9 id.
            sqlCommand = New MySqlCommand("select kodebarang, namabarang, -qty, satuan, format(harga,0), format(-total,0), konversi, -qtyk, kodelokasi, id from vwrakitandetail where koderakitan = @koderakitan and qty < 0 order by namabarang", sqlConnection)
            sqlCommand.Parameters.AddWithValue("@koderakitan", txtkodejurnal.Text)
            ' The reader runs the query only to be closed again. A MySql connection allows one
            ' open reader at a time, and Fill executes the same command a second time to get the
            ' rows.
            sqlReader = sqlCommand.ExecuteReader
            sqlAdapter = New MySqlDataAdapter(sqlCommand)
            ds = New DataSet

            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then sqlReader.Close()
            End If
            sqlAdapter.Fill(ds, "vwrakitandetail")
            ListView1.Items.Clear()
            Dim i, n As Integer
            Dim lvi As ListViewItem
            ' One ListViewItem per row. Column 0 becomes the item text and the rest become
            ' SubItems in the query's column order.
            For i = 0 To ds.Tables(0).Rows.Count - 1
                For n = 0 To ds.Tables(0).Columns.Count - 1
                    itemcool(n) = ds.Tables(0).Rows(i).Item(n).ToString
                Next
                lvi = New ListViewItem(itemcool)
                ListView1.Items.Add(lvi)
            Next
        Catch ex As Exception
            ' A load error is shown, but hitungsub1 still runs, so txtjumlah1 matches whatever
            ' rows did load.
            MsgBox(ex.ToString)
        End Try
        hitungsub1()
    End Sub
    ''' <summary>
    ''' Side 2 counterpart of data_record1. It loads lines with qty &gt; 0 into ListView2 with their
    ''' stored signs, in the same column order that Button1_Click reads.
    ''' </summary>
    Sub data_record2()
        Try
            sqlCommand = New MySqlCommand("select kodebarang, namabarang, qty, satuan, format(harga,0), format(total,0), konversi, qtyk, kodelokasi, id from vwrakitandetail where koderakitan = @koderakitan and qty > 0 order by namabarang", sqlConnection)
            sqlCommand.Parameters.AddWithValue("@koderakitan", txtkodejurnal.Text)
            sqlReader = sqlCommand.ExecuteReader
            sqlAdapter = New MySqlDataAdapter(sqlCommand)
            ds = New DataSet

            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then sqlReader.Close()
            End If
            sqlAdapter.Fill(ds, "trrakitandetail")
            ListView2.Items.Clear()
            Dim i, n As Integer
            Dim lvi As ListViewItem
            For i = 0 To ds.Tables(0).Rows.Count - 1
                For n = 0 To ds.Tables(0).Columns.Count - 1
                    itemcool(n) = ds.Tables(0).Rows(i).Item(n).ToString
                Next
                lvi = New ListViewItem(itemcool)
                ListView2.Items.Add(lvi)
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        hitungsub2()
    End Sub
    Private Sub txtdebet_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtqty1.TextChanged
        ' Any conversion error is skipped, so a bad keystroke leaves the previous hasil1 in place.
        On Error Resume Next
        ' An emptied box is set to "0". That raises TextChanged again, and this time the box is
        ' not empty, so hitungtotal1 runs once more on the 0.
        If txtqty1.Text = "" Then
            txtqty1.Text = "0"
        End If
        hitungtotal1()
    End Sub
    Sub cari_barang1()
        Dim sText As String
        ' Same filter as cari_barang2, built from side 1's name box.
        sText = txtnmbarang1.Text.Replace("'", "''").Replace(" ", "%")
        FLISTBARANGINTERNAL.GridView1.ActiveFilterString = "[NamaBarang] like '%" & sText & "%' or [Barcode] like '%" & sText & "%' "
    End Sub
    ''' <summary>
    ''' Defines the ListView2 columns whose indexes data_record2, isitabel2 and Button1_Click rely
    ''' on.
    ''' </summary>
    Sub list_view2()
        ListView2.View = View.Details
        ListView2.GridLines = True
        ListView2.Columns.Add("Kode Barang", 100, HorizontalAlignment.Left)
        ListView2.Columns.Add("Nama Barang", 200, HorizontalAlignment.Left)
        ListView2.Columns.Add("Qty", 80, HorizontalAlignment.Right)
        ListView2.Columns.Add("Satuan", 100, HorizontalAlignment.Left)
        ListView2.Columns.Add("Harga Satuan", 100, HorizontalAlignment.Right)
        ListView2.Columns.Add("Total", 100, HorizontalAlignment.Right)
        ' Width 0 hides Konversi, QtyK and ID. They stay SubItems 6, 7 and 9, so they are still
        ' saved and reloaded.
        ListView2.Columns.Add("Konversi", 0, HorizontalAlignment.Right)
        ListView2.Columns.Add("QtyK", 0, HorizontalAlignment.Right)
        ListView2.Columns.Add("Lokasi", 100, HorizontalAlignment.Left)
        ListView2.Columns.Add("ID", 0, HorizontalAlignment.Left)
    End Sub
    Sub list_view1()
        ListView1.View = View.Details
        ListView1.GridLines = True
        ListView1.Columns.Add("Kode Barang", 100, HorizontalAlignment.Left)
        ListView1.Columns.Add("Nama Barang", 200, HorizontalAlignment.Left)
        ListView1.Columns.Add("Qty", 80, HorizontalAlignment.Right)
        ListView1.Columns.Add("Satuan", 100, HorizontalAlignment.Left)
        ListView1.Columns.Add("Harga Satuan", 100, HorizontalAlignment.Right)
        ListView1.Columns.Add("Total", 100, HorizontalAlignment.Right)
        ListView1.Columns.Add("Konversi", 0, HorizontalAlignment.Right)
        ListView1.Columns.Add("QtyK", 0, HorizontalAlignment.Right)
        ListView1.Columns.Add("Lokasi", 100, HorizontalAlignment.Left)
        ListView1.Columns.Add("ID", 0, HorizontalAlignment.Left)
    End Sub
    ''' <summary>
    ''' CDec reads the grouped text the price box shows. With comma grouping, qty "3" and price
    ''' "1,500" give 4500. If either box does not parse, the error is skipped and hasil1 keeps its
    ''' last value.
    ''' </summary>
    Sub hitungtotal1()
        On Error Resume Next
        hasil1 = CDec(txtqty1.Text) * CDec(TXTHARGA1.Text)
    End Sub
    Sub hitungtotal2()
        On Error Resume Next
        hasil2 = CDec(txtqty2.Text) * CDec(TXTHARGA2.Text)
    End Sub
    ''' <summary>
    ''' Loads the active locations (dlt = '0') from mslokasi once and binds the same table to both
    ''' side lookups. Each lookup stores kodelokasi as its value and shows lokasi.
    ''' </summary>
    Sub isilokasi()
        Dim dt As New DataTable
        Try
            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then sqlReader.Close()
            End If

            bukaDB()
            ds = New DataSet
            tabel = "Select kodelokasi, lokasi from mslokasi where dlt = '0'"
            Using da As New MySqlDataAdapter(tabel, sqlConnection)
                da.Fill(dt)
            End Using

        Catch ex As Exception
            MsgBox(ex.ToString)
            ' On a load error the lookups are left unbound. The Finally block still runs TutupDB
            ' before the sub exits.
            Exit Sub

        Finally
            Try
                TutupDB()
            Catch
            End Try
        End Try

        With Me.LookUpEdit1
            .Properties.DataSource = Nothing
            .Properties.DataSource = dt
            .Properties.ValueMember = dt.Columns(0).ColumnName
            .Properties.DisplayMember = dt.Columns(1).ColumnName
            ' Typing in the lookup searches the second column, the location name, not the code.
            .Properties.AutoSearchColumnIndex = 1
            .Properties.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup
            .Properties.BestFit()
        End With

        With Me.LookUpEdit2
            .Properties.DataSource = Nothing
            .Properties.DataSource = dt
            .Properties.ValueMember = dt.Columns(0).ColumnName
            .Properties.DisplayMember = dt.Columns(1).ColumnName
            .Properties.AutoSearchColumnIndex = 1
            .Properties.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup
            .Properties.BestFit()
        End With

        ' Both sides start on the first location, so a new line always carries a kodelokasi.
        Me.LookUpEdit1.ItemIndex = 0
        Me.LookUpEdit2.ItemIndex = 0
    End Sub
    Private Sub FEDITRAKITAN_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        ' Columns are added only here. Each list_view call appends a full set, so a second call
        ' would duplicate every column.
        list_view1()
        list_view2()
        isilokasi()

    End Sub

    Private Sub txtqty2_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtqty2.TextChanged
        ' Side 2 counterpart of the qty handler: an empty box becomes "0", and hasil2 is
        ' recomputed.
        On Error Resume Next
        If txtqty2.Text = "" Then
            txtqty2.Text = "0"
        End If
        hitungtotal2()
    End Sub


    Private Sub TXTHARGA1_TextChanged(sender As System.Object, e As System.EventArgs) Handles TXTHARGA1.TextChanged
        On Error Resume Next
        If TXTHARGA1.Text = "" Then
            TXTHARGA1.Text = "0"
        End If
        If Len(TXTHARGA1.Text) > 0 Then
            ' The typed text is reformatted as a grouped whole number, so typing 5 after "1,234"
            ' gives "12,345". Setting Text raises this handler again, but a formatted value
            ' formats to itself, so the chain stops. Text that CDbl cannot read is left unchanged
            ' by the error skip.
            TXTHARGA1.Text = FormatNumber(CDbl(TXTHARGA1.Text), 0)
            Dim cursorPosition As Integer = CInt(TXTHARGA1.SelectionStart.ToString())
            ' Replacing Text can put the caret at the start. A position of 0 is treated as that
            ' case and the caret moves to the end, so typing continues after the last digit.
            If cursorPosition = 0 Then
                TXTHARGA1.SelectionStart = Len(TXTHARGA1.Text)
                TXTHARGA1.SelectionLength = 0
            Else
                TXTHARGA1.SelectionStart = cursorPosition
                TXTHARGA1.SelectionLength = 0
            End If
        End If
    End Sub

    Private Sub TXTHARGA2_TextChanged(sender As System.Object, e As System.EventArgs) Handles TXTHARGA2.TextChanged
        ' Same grouping and caret handling as TXTHARGA1_TextChanged, applied to side 2's price
        ' box.
        On Error Resume Next
        If TXTHARGA2.Text = "" Then
            TXTHARGA2.Text = "0"
        End If
        If Len(TXTHARGA2.Text) > 0 Then
            TXTHARGA2.Text = FormatNumber(CDbl(TXTHARGA2.Text), 0)
            Dim cursorPosition As Integer = CInt(TXTHARGA2.SelectionStart.ToString())
            If cursorPosition = 0 Then
                TXTHARGA2.SelectionStart = Len(TXTHARGA2.Text)
                TXTHARGA2.SelectionLength = 0
            Else
                TXTHARGA2.SelectionStart = cursorPosition
                TXTHARGA2.SelectionLength = 0
            End If
        End If
    End Sub

    Private Sub CBOSATUAN1_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles CBOSATUAN1.SelectedIndexChanged
        Try
            ' Switches to side 1 first, because the lookup keys on kodebarang and must write
            ' konversi for this side.
            gantisisi("1")
            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then sqlReader.Close()
            End If
            bukaDB()
            sqlCommand.Connection = sqlConnection
            sqlCommand.CommandType = CommandType.Text
            sqlCommand.Parameters.Clear()
            sqlCommand.CommandText = "select konversi, hjkonversi, hbkonversi from msbarangkonversi where kodebarang = @kodebarang and satuan = @satuan and dlt = '0'"
            sqlCommand.Parameters.AddWithValue("@kodebarang", kodebarang)
            sqlCommand.Parameters.AddWithValue("@satuan", CBOSATUAN1.Text)
            sqlReader = sqlCommand.ExecuteReader
            ' With several matching rows the last one read wins. With none, konversi keeps its
            ' value; only the TextChanged handler resets it to 1.
            If sqlReader.HasRows Then
                Do While sqlReader.Read
                    konversi = sqlReader![konversi]
                Loop
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            Try
                If Not sqlReader Is Nothing Then
                    If Not sqlReader.IsClosed Then sqlReader.Close()
                End If
            Catch
            End Try
            Try
                TutupDB()
            Catch
            End Try
        End Try
    End Sub
    Private Sub txtnmbarang2_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtnmbarang2.KeyPress
        If e.KeyChar = Chr(13) Then
            ' Side 2 version of the Enter handler: it tags the pick as "RK2" and switches to side
            ' 2 before the list opens.
            transaksi = "RK2"
            gantisisi("2")
            cari_barang2()
            FLISTBARANGINTERNAL.Show()
            FLISTBARANGINTERNAL.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Sums the Total column (SubItems 5) of every side 1 line into txtjumlah1. A row whose text
    ''' does not convert is skipped by the error resume and adds nothing.
    ''' </summary>
    Sub hitungsub1()
        On Error Resume Next
        Dim Sub1 As Decimal
        For a = 0 To ListView1.Items.Count - 1
            Sub1 = Sub1 + CDec(ListView1.Items(a).SubItems(5).Text)
        Next
        ' Zero is set directly because the "###,###.##" pattern prints 0 as an empty string. Other
        ' sums print like 4500 to "4,500" and 1234.5 to "1,234.5".
        If Sub1 = 0 Then
            txtjumlah1.Text = 0
        Else
            txtjumlah1.Text = Format(Sub1, "###,###.##")
        End If
    End Sub
    ''' <summary>
    ''' Side 2 counterpart of hitungsub1, writing ListView2's total to txtjumlah2.
    ''' </summary>
    Sub hitungsub2()
        On Error Resume Next
        Dim Sub1 As Decimal
        For a = 0 To ListView2.Items.Count - 1
            Sub1 = Sub1 + CDec(ListView2.Items(a).SubItems(5).Text)
        Next
        If Sub1 = 0 Then
            txtjumlah2.Text = 0
        Else
            txtjumlah2.Text = Format(Sub1, "###,###.##")
        End If
    End Sub
    ''' <summary>
    ''' Appends the side 1 input boxes to ListView1 in the column order of list_view1, which
    ''' Button1_Click reads on save.
    ''' </summary>
    Sub isitabel1()
        gantisisi("1")
        ' The total is recomputed from the boxes as they stand, so it matches the qty and price
        ' being stored, not an earlier keystroke.
        hitungtotal1()
        Dim lvi As New ListViewItem
        ' kodebarang now holds the code of the item chosen on this side. bersihdetail1 clears it
        ' after each add.
        lvi.Text = kodebarang
        lvi.SubItems.Add(txtnmbarang1.Text)
        lvi.SubItems.Add(txtqty1.Text)
        lvi.SubItems.Add(CBOSATUAN1.Text)
        lvi.SubItems.Add(TXTHARGA1.Text)
        ' hasil1 goes in unformatted, for example 4500, while data_record1 loads totals as
        ' "4,500". CDec reads both forms in hitungsub1 and on save.
        lvi.SubItems.Add(hasil1)
        lvi.SubItems.Add(konversi)
        ' qtyk is qty in the base unit, for example konversi 12 times qty 3 gives 36. konversi is
        ' whatever the last unit lookup on this side stored. It is not reset by bersihdetail1,
        ' and a unit with no row in msbarangkonversi counts as 1.
        lvi.SubItems.Add(konversi * CDec(txtqty1.Text))
        ' EditValue is the lookup's value member, the kodelokasi, which is what column 8 saves.
        lvi.SubItems.Add(LookUpEdit1.EditValue)
        ' Column 9 receives the transaction code here. Button1_Click never reads column 9 and
        ' builds each row's ID itself.
        lvi.SubItems.Add(txtkodejurnal.Text)
        ListView1.Items.Add(lvi)
    End Sub
    ''' <summary>
    ''' Side 2 counterpart of isitabel1: it reads side 2's boxes, hasil2 and LookUpEdit2 into
    ''' ListView2, with qtyk as konversi times txtqty2.
    ''' </summary>
    Sub isitabel2()
        gantisisi("2")
        hitungtotal2()
        Dim lvi As New ListViewItem
        lvi.Text = kodebarang
        lvi.SubItems.Add(txtnmbarang2.Text)
        lvi.SubItems.Add(txtqty2.Text)
        lvi.SubItems.Add(CBOSATUAN2.Text)
        lvi.SubItems.Add(TXTHARGA2.Text)
        lvi.SubItems.Add(hasil2)
        lvi.SubItems.Add(konversi)
        lvi.SubItems.Add(konversi * CDec(txtqty2.Text))
        lvi.SubItems.Add(LookUpEdit2.EditValue)
        lvi.SubItems.Add(txtkodejurnal.Text)
        ListView2.Items.Add(lvi)
    End Sub

    Private Sub CBOSATUAN2_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles CBOSATUAN2.SelectedIndexChanged
        ' Errors here are skipped silently instead of shown, so a failed lookup leaves konversi at
        ' its previous value.
        On Error Resume Next
        gantisisi("2")
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
        bukaDB()
        sqlCommand.Connection = sqlConnection
        sqlCommand.CommandType = CommandType.Text
        sqlCommand.Parameters.Clear()
        sqlCommand.CommandText = "select konversi, hjkonversi, hbkonversi from msbarangkonversi where kodebarang = @kodebarang and satuan = @satuan and dlt = '0'"
        sqlCommand.Parameters.AddWithValue("@kodebarang", kodebarang)
        sqlCommand.Parameters.AddWithValue("@satuan", CBOSATUAN2.Text)
        sqlReader = sqlCommand.ExecuteReader
        If sqlReader.HasRows Then
            Do While sqlReader.Read
                konversi = sqlReader![konversi]

            Loop
        End If
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
    End Sub
    ''' <summary>
    ''' Clears side 1's boxes after a line is added. It blanks kodebarang without calling gantisisi,
    ''' so it depends on side 1 being active. Its callers run isitabel1 just before, which makes
    ''' sure of that.
    ''' </summary>
    Sub bersihdetail1()
        kodebarang = ""
        txtnmbarang1.Text = ""
        CBOSATUAN1.Text = ""
        ' Setting the qty and price boxes raises their TextChanged handlers, which recompute
        ' hasil1 from 0 and 0.
        txtqty1.Text = 0
        TXTHARGA1.Text = 0
        hasil1 = 0
    End Sub
    Sub bersihdetail2()
        kodebarang = ""
        txtnmbarang2.Text = ""
        CBOSATUAN2.Text = ""
        txtqty2.Text = 0
        TXTHARGA2.Text = 0
        hasil2 = 0
    End Sub
    ''' <summary>
    ''' Logs the first save of a transaction to xyz with the user from Form1, status "TAMBAH
    ''' RAKITAN-" plus the code, jumlahedit 0 and the current time. It uses the connection
    ''' Button1_Click left open after the commit.
    ''' </summary>
    Sub tambahtrhistori()
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
        Try
            sqlCommand = New MySqlCommand("insert xyz (kodepengguna, namapengguna, kodetransaksi, status, jumlahedit, tanggal) values(@kodepengguna, @namapengguna, @kodetransaksi, @status, 0, @tanggal)", sqlConnection)
            sqlCommand.Parameters.AddWithValue("@kodepengguna", Form1.KODE.Caption)
            sqlCommand.Parameters.AddWithValue("@namapengguna", Form1.NAMA.Caption)
            sqlCommand.Parameters.AddWithValue("@kodetransaksi", txtkodejurnal.Text)
            sqlCommand.Parameters.AddWithValue("@status", "TAMBAH RAKITAN-" & txtkodejurnal.Text)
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
    ''' Logs an edit with a count one above the latest logged jumlahedit. Worked example: if the
    ''' latest log row holds 2, this row is written with 3, and the next edit reads 3 and logs 4.
    ''' </summary>
    Sub edittrhistori()
        ambiledit()
        editan = editan + 1
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
        Try
            sqlCommand = New MySqlCommand("insert xyz (kodepengguna, namapengguna, kodetransaksi, status, jumlahedit, tanggal) values(@kodepengguna, @namapengguna, @kodetransaksi, @status, @jumlahedit, @tanggal)", sqlConnection)
            sqlCommand.Parameters.AddWithValue("@kodepengguna", Form1.KODE.Caption)
            sqlCommand.Parameters.AddWithValue("@namapengguna", Form1.NAMA.Caption)
            sqlCommand.Parameters.AddWithValue("@kodetransaksi", txtkodejurnal.Text)
            sqlCommand.Parameters.AddWithValue("@status", "EDIT RAKITAN-" & txtkodejurnal.Text)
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
    ''' Reads jumlahedit from the newest xyz row for this code into editan. Because editan is set to
    ''' 0 before the read, a code with no log rows gives 0. The connection is left open for the
    ''' caller.
    ''' </summary>
    Sub ambiledit()
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
        bukaDB()
        sqlCommand.Connection = sqlConnection
        sqlCommand.CommandType = CommandType.Text
        sqlCommand.Parameters.Clear()
        sqlCommand.CommandText = "select jumlahedit from xyz where kodetransaksi = @kodetransaksi order by tanggal desc limit 1"
        sqlCommand.Parameters.AddWithValue("@kodetransaksi", txtkodejurnal.Text)
        sqlReader = sqlCommand.ExecuteReader
        editan = 0
        If sqlReader.HasRows Then
            Do While sqlReader.Read
                editan = sqlReader![jumlahedit]
            Loop
        End If
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
    End Sub
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        ' Nothing is saved unless EnsureTransaksiPeriodeTerbuka accepts the picked date. When it
        ' does not, the click does nothing here.
        If EnsureTransaksiPeriodeTerbuka(DateTimePicker1.Value, "Rakitan") Then
            Dim ada As Integer
            Dim tx As MySqlTransaction
            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then sqlReader.Close()
            End If
            bukaDB()

            sqlCommand = New MySqlCommand("Select * from trrakitanheader where koderakitan = @koderakitan", sqlConnection)
            sqlCommand.Parameters.AddWithValue("@koderakitan", txtkodejurnal.Text)
            sqlReader = sqlCommand.ExecuteReader
            sqlReader.Read()
            ' Whether the code already has a header decides between the insert path and the update
            ' path. The Read result itself is not used.
            If sqlReader.HasRows Then
                ada = 1
            Else
                ada = 0
            End If
            If ada = 0 Then
                If Not sqlReader Is Nothing Then
                    If Not sqlReader.IsClosed Then sqlReader.Close()
                End If
                ' The header and the lines are written in one transaction. A failing statement shows
                ' its message, rolls it all back and stops the save, leaving the form open.
                tx = sqlConnection.BeginTransaction()
                Try
                    sqlCommand = New MySqlCommand("insert into trrakitanheader(koderakitan, tanggal, keterangan, subjek, total, kodedivisi) values(@koderakitan, @tanggal, @keterangan, @subjek, @total, @kodedivisi)", sqlConnection)
                    sqlCommand.Parameters.AddWithValue("@koderakitan", txtkodejurnal.Text)
                    sqlCommand.Parameters.AddWithValue("@tanggal", Format(DateTimePicker1.Value, "yyyy-MM-dd HH:mm:ss"))
                    sqlCommand.Parameters.AddWithValue("@keterangan", txtketerangan.Text)
                    sqlCommand.Parameters.AddWithValue("@subjek", ComboBox1.Text)
                    ' The header total is side 1's subtotal, parsed from the grouped text in
                    ' txtjumlah1.
                    sqlCommand.Parameters.AddWithValue("@total", CDec(txtjumlah1.Text))
                    sqlCommand.Parameters.AddWithValue("@kodedivisi", Form1.DIVISI.Caption)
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
                    ' Any detail rows already stored under this code are cleared before the lists
                    ' are written, so the stored lines end up exactly matching the two lists.
                    sqlCommand = New MySqlCommand("delete from trrakitandetail where koderakitan = @koderakitan", sqlConnection)
                    sqlCommand.Parameters.AddWithValue("@koderakitan", txtkodejurnal.Text)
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

                For a = 0 To ListView1.Items.Count - 1
                    Try
                        If Not sqlReader Is Nothing Then
                            If Not sqlReader.IsClosed Then sqlReader.Close()
                        End If

                        ' The ID is item code + transaction code + "-1" + list index. Worked
                        ' example: item "B01", code K, index 3 gives "B01K-13". The index keeps
                        ' two lines of the same item apart.
                        id = ListView1.Items(a).SubItems(0).Text & txtkodejurnal.Text & "-1" & a

                        sqlCommand = New MySqlCommand("insert into trrakitandetail(koderakitan, kodebarang, qty, satuan, harga, total, konversi, qtyk, kodelokasi, ID) values(@koderakitan, @kodebarang, @qty, @satuan, @harga, @total, @konversi, @qtyk, @kodelokasi, @id)", sqlConnection)
                        sqlCommand.Parameters.AddWithValue("@koderakitan", txtkodejurnal.Text)
                        sqlCommand.Parameters.AddWithValue("@kodebarang", ListView1.Items(a).SubItems(0).Text)
                        ' Side 1 lines are stored as negative values: a displayed qty of 3 is
                        ' saved as -3, and total and qtyk are negated the same way. The price
                        ' stays positive.
                        sqlCommand.Parameters.AddWithValue("@qty", -CDec(ListView1.Items(a).SubItems(2).Text))
                        sqlCommand.Parameters.AddWithValue("@satuan", ListView1.Items(a).SubItems(3).Text)
                        sqlCommand.Parameters.AddWithValue("@harga", CDec(ListView1.Items(a).SubItems(4).Text))
                        sqlCommand.Parameters.AddWithValue("@total", -CDec(ListView1.Items(a).SubItems(5).Text))
                        sqlCommand.Parameters.AddWithValue("@konversi", CDec(ListView1.Items(a).SubItems(6).Text))
                        sqlCommand.Parameters.AddWithValue("@qtyk", -CDec(ListView1.Items(a).SubItems(7).Text))
                        sqlCommand.Parameters.AddWithValue("@kodelokasi", ListView1.Items(a).SubItems(8).Text)
                        sqlCommand.Parameters.AddWithValue("@id", id)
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
                Next

                If Not sqlReader Is Nothing Then
                    If Not sqlReader.IsClosed Then sqlReader.Close()
                End If

                For a = 0 To ListView2.Items.Count - 1
                    Try
                        ' Side 2 lines keep their signs, and their IDs use "-2" so they cannot
                        ' match a side 1 ID for the same item and index.
                        id = ListView2.Items(a).SubItems(0).Text & txtkodejurnal.Text & "-2" & a
                        sqlCommand = New MySqlCommand("insert into trrakitandetail(koderakitan, kodebarang, qty, satuan, harga, total, konversi, qtyk, kodelokasi, ID) values(@koderakitan, @kodebarang, @qty, @satuan, @harga, @total, @konversi, @qtyk, @kodelokasi, @id)", sqlConnection)
                        sqlCommand.Parameters.AddWithValue("@koderakitan", txtkodejurnal.Text)
                        sqlCommand.Parameters.AddWithValue("@kodebarang", ListView2.Items(a).SubItems(0).Text)
                        sqlCommand.Parameters.AddWithValue("@qty", CDec(ListView2.Items(a).SubItems(2).Text))
                        sqlCommand.Parameters.AddWithValue("@satuan", ListView2.Items(a).SubItems(3).Text)
                        sqlCommand.Parameters.AddWithValue("@harga", CDec(ListView2.Items(a).SubItems(4).Text))
                        sqlCommand.Parameters.AddWithValue("@total", CDec(ListView2.Items(a).SubItems(5).Text))
                        sqlCommand.Parameters.AddWithValue("@konversi", CDec(ListView2.Items(a).SubItems(6).Text))
                        sqlCommand.Parameters.AddWithValue("@qtyk", CDec(ListView2.Items(a).SubItems(7).Text))
                        sqlCommand.Parameters.AddWithValue("@kodelokasi", ListView2.Items(a).SubItems(8).Text)
                        sqlCommand.Parameters.AddWithValue("@id", id)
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
                Next

                If Not sqlReader Is Nothing Then
                    If Not sqlReader.IsClosed Then sqlReader.Close()
                End If

                ' Logged only after the commit, so a rolled-back save leaves no log row.
                tx.Commit()
                tambahtrhistori()
            Else

                ' editan is read here, before the edit is logged. The line IDs below use this
                ' value, and edittrhistori later logs it plus 1.
                ambiledit()

                If Not sqlReader Is Nothing Then
                    If Not sqlReader.IsClosed Then sqlReader.Close()
                End If
                ' Begun after ambiledit, whose bukaDB would end it: the header update, the delete
                ' and the lines stand or fall together, so a failed save keeps the stored lines.
                tx = sqlConnection.BeginTransaction()
                Try
                    ' Setting dlt back to '0' makes a header marked deleted active again once it
                    ' is saved.
                    sqlCommand = New MySqlCommand("update trrakitanheader set keterangan=@keterangan, tanggal=@tanggal, total = @total, subjek =@subjek, kodedivisi = @kodedivisi, dlt = '0' where koderakitan = @koderakitan", sqlConnection)
                    sqlCommand.Parameters.AddWithValue("@keterangan", txtketerangan.Text)
                    sqlCommand.Parameters.AddWithValue("@tanggal", Format(DateTimePicker1.Value, "yyyy-MM-dd HH:mm:ss"))
                    sqlCommand.Parameters.AddWithValue("@total", CDec(txtjumlah1.Text))
                    sqlCommand.Parameters.AddWithValue("@subjek", ComboBox1.Text)
                    sqlCommand.Parameters.AddWithValue("@kodedivisi", Form1.DIVISI.Caption)
                    sqlCommand.Parameters.AddWithValue("@koderakitan", txtkodejurnal.Text)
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
                    ' All stored lines for the code are removed and both lists are re-inserted in
                    ' full, so lines removed from the lists disappear from the table.
                    sqlCommand = New MySqlCommand("delete from trrakitandetail where koderakitan = @koderakitan", sqlConnection)
                    sqlCommand.Parameters.AddWithValue("@koderakitan", txtkodejurnal.Text)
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

                For a = 0 To ListView1.Items.Count - 1
                    Try
                        ' Edit IDs include editan. With editan 2, index 0 and item "B01" under
                        ' code K, the ID is "B01K-E120". The next edit reads 3 and writes
                        ' "B01K-E130", so each save's IDs differ from the last save's.
                        id = ListView1.Items(a).SubItems(0).Text & txtkodejurnal.Text & "-E1" & editan & a
                        sqlCommand = New MySqlCommand("insert into trrakitandetail(koderakitan, kodebarang, qty, satuan, harga, total, konversi, qtyk, kodelokasi, ID) values(@koderakitan, @kodebarang, @qty, @satuan, @harga, @total, @konversi, @qtyk, @kodelokasi, @id)", sqlConnection)
                        sqlCommand.Parameters.AddWithValue("@koderakitan", txtkodejurnal.Text)
                        sqlCommand.Parameters.AddWithValue("@kodebarang", ListView1.Items(a).SubItems(0).Text)
                        sqlCommand.Parameters.AddWithValue("@qty", -CDec(ListView1.Items(a).SubItems(2).Text))
                        sqlCommand.Parameters.AddWithValue("@satuan", ListView1.Items(a).SubItems(3).Text)
                        sqlCommand.Parameters.AddWithValue("@harga", CDec(ListView1.Items(a).SubItems(4).Text))
                        sqlCommand.Parameters.AddWithValue("@total", -CDec(ListView1.Items(a).SubItems(5).Text))
                        sqlCommand.Parameters.AddWithValue("@konversi", CDec(ListView1.Items(a).SubItems(6).Text))
                        sqlCommand.Parameters.AddWithValue("@qtyk", -CDec(ListView1.Items(a).SubItems(7).Text))
                        sqlCommand.Parameters.AddWithValue("@kodelokasi", ListView1.Items(a).SubItems(8).Text)
                        sqlCommand.Parameters.AddWithValue("@id", id)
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
                Next

                If Not sqlReader Is Nothing Then
                    If Not sqlReader.IsClosed Then sqlReader.Close()
                End If

                For a = 0 To ListView2.Items.Count - 1
                    Try
                        id = ListView2.Items(a).SubItems(0).Text & txtkodejurnal.Text & "-E2" & editan & a
                        sqlCommand = New MySqlCommand("insert into trrakitandetail(koderakitan, kodebarang, qty, satuan, harga, total, konversi, qtyk, kodelokasi, ID) values(@koderakitan, @kodebarang, @qty, @satuan, @harga, @total, @konversi, @qtyk, @kodelokasi, @id)", sqlConnection)
                        sqlCommand.Parameters.AddWithValue("@koderakitan", txtkodejurnal.Text)
                        sqlCommand.Parameters.AddWithValue("@kodebarang", ListView2.Items(a).SubItems(0).Text)
                        sqlCommand.Parameters.AddWithValue("@qty", CDec(ListView2.Items(a).SubItems(2).Text))
                        sqlCommand.Parameters.AddWithValue("@satuan", ListView2.Items(a).SubItems(3).Text)
                        sqlCommand.Parameters.AddWithValue("@harga", CDec(ListView2.Items(a).SubItems(4).Text))
                        sqlCommand.Parameters.AddWithValue("@total", CDec(ListView2.Items(a).SubItems(5).Text))
                        sqlCommand.Parameters.AddWithValue("@konversi", CDec(ListView2.Items(a).SubItems(6).Text))
                        sqlCommand.Parameters.AddWithValue("@qtyk", CDec(ListView2.Items(a).SubItems(7).Text))
                        sqlCommand.Parameters.AddWithValue("@kodelokasi", ListView2.Items(a).SubItems(8).Text)
                        sqlCommand.Parameters.AddWithValue("@id", id)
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
                Next

                If Not sqlReader Is Nothing Then
                    If Not sqlReader.IsClosed Then sqlReader.Close()
                End If
                ' Committed before edittrhistori, which reopens the connection.
                tx.Commit()
                edittrhistori()
            End If

            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then sqlReader.Close()
            End If

            ' kodeprint must be set before the print form opens, which is modal. The form closes
            ' only after printing is dismissed, and then the open FLISTRAKITAN list is refreshed.
            kodeprint = txtkodejurnal.Text

            FCETAKBUKTIRAKITAN.ShowDialog()
            Me.Close()
            AccessControlHelper.RefreshOpenFormDataRecord(GetType(FLISTRAKITAN))
        End If
    End Sub

    Private Sub CBOSATUAN2_TextChanged(sender As System.Object, e As System.EventArgs) Handles CBOSATUAN2.TextChanged
        On Error Resume Next
        gantisisi("2")
        ' konversi starts at 1, so a unit without a matching msbarangkonversi row gives qtyk equal
        ' to qty. Each character typed in the unit box repeats this lookup.
        konversi = 1
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
        bukaDB()
        sqlCommand.Connection = sqlConnection
        sqlCommand.CommandType = CommandType.Text
        sqlCommand.Parameters.Clear()
        sqlCommand.CommandText = "select konversi, hjkonversi, hbkonversi from msbarangkonversi where kodebarang = @kodebarang and satuan = @satuan"
        sqlCommand.Parameters.AddWithValue("@kodebarang", kodebarang)
        sqlCommand.Parameters.AddWithValue("@satuan", CBOSATUAN2.Text)
        sqlReader = sqlCommand.ExecuteReader
        If sqlReader.HasRows Then
            Do While sqlReader.Read
                konversi = sqlReader![konversi]

            Loop
        End If
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If

    End Sub

    Private Sub ListView1_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ListView1.SelectedIndexChanged

    End Sub

    Private Sub CBOSATUAN1_TextChanged(sender As System.Object, e As System.EventArgs) Handles CBOSATUAN1.TextChanged
        On Error Resume Next
        gantisisi("1")
        ' Side 1 counterpart of CBOSATUAN2_TextChanged: it resets konversi to 1 and then looks up
        ' the active row for kodebarang and the typed unit.
        konversi = 1
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
        bukaDB()
        sqlCommand.Connection = sqlConnection
        sqlCommand.CommandType = CommandType.Text
        sqlCommand.Parameters.Clear()
        sqlCommand.CommandText = "select konversi, hjkonversi, hbkonversi from msbarangkonversi where kodebarang = @kodebarang and satuan = @satuan and dlt = '0'"
        sqlCommand.Parameters.AddWithValue("@kodebarang", kodebarang)
        sqlCommand.Parameters.AddWithValue("@satuan", CBOSATUAN1.Text)
        sqlReader = sqlCommand.ExecuteReader
        If sqlReader.HasRows Then
            Do While sqlReader.Read
                konversi = sqlReader![konversi]

            Loop
        End If
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
    End Sub

    Private Sub ListView2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListView2.SelectedIndexChanged

    End Sub

    Private Sub TXTHARGA2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TXTHARGA2.KeyPress
        If e.KeyChar = Chr(13) Then
            ' Enter in side 2's price box adds a line like Enter in its qty box. With no item name
            ' it only returns focus to the name box and adds nothing.
            If txtnmbarang2.Text = "" Then
                txtnmbarang2.Focus()
            Else
                isitabel2()
                bersihdetail2()
                hitungsub2()
                txtnmbarang2.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' When the picked date leaves the control, mstutupbuku is checked for an active row for that
    ''' month ("MM") and four-digit year. A match shows a message for each row found and resets the
    ''' picker to Now.
    ''' </summary>
    Private Sub DateTimePicker1_Leave(sender As System.Object, e As System.EventArgs) Handles DateTimePicker1.Leave
        On Error Resume Next
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
        bukaDB()
        sqlCommand.Connection = sqlConnection
        sqlCommand.CommandType = CommandType.Text
        sqlCommand.Parameters.Clear()
        sqlCommand.CommandText = "select * from mstutupbuku where bulan = @bulan and tahun = @tahun and dlt = '0'"
        sqlCommand.Parameters.AddWithValue("@bulan", Format(DateTimePicker1.Value, "MM"))
        sqlCommand.Parameters.AddWithValue("@tahun", Format(DateTimePicker1.Value, "yyyy"))
        sqlReader = sqlCommand.ExecuteReader
        If sqlReader.HasRows Then
            Do While sqlReader.Read
                MsgBox("Sudah Terdapat Tutup Buku", MsgBoxStyle.Information, "Perhatian")
                DateTimePicker1.Value = Now
            Loop
        End If
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
    End Sub

    ''' <summary>
    ''' Moves the selected side 1 line back into the input boxes for editing and removes it from the
    ''' list. Enter in the qty box adds it again, so it is never listed twice.
    ''' </summary>
    Private Sub ListView1_DoubleClick(sender As Object, e As EventArgs) Handles ListView1.DoubleClick
        gantisisi("1")
        ' kodebarang is set before the unit box. Setting CBOSATUAN1.Text raises its TextChanged
        ' lookup, which needs the restored item code to find konversi.
        kodebarang = ListView1.SelectedItems(0).SubItems(0).Text
        txtnmbarang1.Text = ListView1.SelectedItems(0).SubItems(1).Text
        ' CDec strips the grouping from the stored text, so "4,500" becomes 4500. The price box's
        ' own handler then formats it back to "4,500".
        txtqty1.Text = CDec(ListView1.SelectedItems(0).SubItems(2).Text)
        CBOSATUAN1.Text = ListView1.SelectedItems(0).SubItems(3).Text
        TXTHARGA1.Text = CDec(ListView1.SelectedItems(0).SubItems(4).Text)
        ' The line's kodelokasi is put back as the lookup value, so re-adding the line keeps its
        ' location.
        LookUpEdit1.EditValue = ListView1.SelectedItems(0).SubItems(8).Text
        ListView1.SelectedItems(0).Remove()
        hitungsub1()
    End Sub

    Private Sub ListView2_DoubleClick(sender As Object, e As EventArgs) Handles ListView2.DoubleClick
        ' Side 2 counterpart of ListView1_DoubleClick, in the same order so that the unit lookup
        ' sees the restored item code.
        gantisisi("2")
        kodebarang = ListView2.SelectedItems(0).SubItems(0).Text
        txtnmbarang2.Text = ListView2.SelectedItems(0).SubItems(1).Text
        txtqty2.Text = CDec(ListView2.SelectedItems(0).SubItems(2).Text)
        CBOSATUAN2.Text = ListView2.SelectedItems(0).SubItems(3).Text
        TXTHARGA2.Text = CDec(ListView2.SelectedItems(0).SubItems(4).Text)
        LookUpEdit2.EditValue = ListView2.SelectedItems(0).SubItems(8).Text
        ListView2.SelectedItems(0).Remove()
        hitungsub2()
    End Sub

    Private Sub txtqty1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtqty1.KeyPress
        ' Enter in the qty box adds the line, clears the boxes, refreshes the subtotal and returns
        ' to the name box for the next item. With no item name it only moves focus.
        If e.KeyChar = Chr(13) Then
            If txtnmbarang1.Text = "" Then
                txtnmbarang1.Focus()
            Else
                isitabel1()
                bersihdetail1()
                hitungsub1()
                txtnmbarang1.Focus()
            End If
        End If
    End Sub


    Private Sub txtqty2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtqty2.KeyPress
        ' Side 2 counterpart of txtqty1_KeyPress, using isitabel2, bersihdetail2 and hitungsub2.
        If e.KeyChar = Chr(13) Then
            If txtnmbarang2.Text = "" Then
                txtnmbarang2.Focus()
            Else
                isitabel2()
                bersihdetail2()
                hitungsub2()
                txtnmbarang2.Focus()
            End If
        End If
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' Closing after the confirmation discards unsaved list changes, since nothing is written
        ' outside Button1_Click.
        If MsgBox("Yakin Ingin Keluar?", MsgBoxStyle.YesNo, "Exit") = vbYes Then
            Me.Close()
        End If
    End Sub
End Class
