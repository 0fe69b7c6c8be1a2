' Creates or edits one rental tariff item in msbarangtitip and logs each save to the xyz history
' table. On load, the income-account lookup is filled from msakun. The save button checks whether
' the code in TextBox1 already exists and inserts or updates the item to match. It then writes a
' history row, whose edit count continues from the newest earlier row for that code. All queries
' share the module-level sqlConnection, sqlCommand and sqlReader, so each step closes any reader
' still open before running its own command; after a successful save, open FLISTTARIF forms are
' refreshed and this form closes.
Imports DevExpress.XtraGrid.Columns
Imports System.Data.SqlClient
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Base
Imports MySql.Data.MySqlClient
Imports DevExpress.XtraReports.UI
Imports System.Drawing.Printing
Public Class FEDITTARIFSEWA
    ''' <summary>
    ''' Asks for confirmation and closes only this form on Yes.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        'YAKIN MAU KELUAR APLIKASI?
        Dim yakinkeluar As String
        yakinkeluar = MsgBox("Yakin Keluar Dari Aplikasi?", MsgBoxStyle.YesNo, "Exit")
        If yakinkeluar = vbYes Then
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Proposes the next item code from the highest existing one. Codes sort as text in descending
    ''' order, so the first row read holds the largest. An empty table gives B00001.
    ''' </summary>
    Sub kodeotomatis()
        bukaDB()
        sqlCommand = New MySqlCommand("Select kodebarang from msbarangtitip order by kodebarang DESC", sqlConnection)
        sqlReader = sqlCommand.ExecuteReader
        sqlReader.Read()
        If Not sqlReader.HasRows Then
            TextBox1.Text = "B" + "00001"
            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then sqlReader.Close()
            End If
        End If

        If Not sqlReader.HasRows Then
            TextBox1.Text = "B" + "00001"
            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then sqlReader.Close()
            End If
        Else
            ' The last five characters are read as a number, incremented, then left-padded to five
            ' digits behind "B". For example, a last code of B00042 gives 42 + 1 = 43, which has
            ' two digits, so the result is "B" + "000" + "43" = B00043.
            TextBox1.Text = Val(Microsoft.VisualBasic.Right(sqlReader.Item("kodebarang").ToString, 5)) + 1
            If Len(TextBox1.Text) = 1 Then
                TextBox1.Text = "B" + "0000" + TextBox1.Text
            ElseIf Len(TextBox1.Text) = 2 Then
                TextBox1.Text = "B" + "000" + TextBox1.Text
            ElseIf Len(TextBox1.Text) = 3 Then
                TextBox1.Text = "B" + "00" + TextBox1.Text
            ElseIf Len(TextBox1.Text) = 4 Then
                TextBox1.Text = "B" + "0" + TextBox1.Text
            ElseIf Len(TextBox1.Text) = 5 Then
                TextBox1.Text = "B" + TextBox1.Text
            End If

            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then sqlReader.Close()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Logs the creation of a new item. The status is "SIMPAN BARANG-" plus the item name, and the
    ''' edit count is fixed at 0, so later edits count up from there. Errors are shown but not
    ''' rethrown, so the item row saved just before stays saved.
    ''' </summary>
    Sub tambahtrhistori()
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
        Try
            sqlCommand = New MySqlCommand("insert xyz (kodepengguna, namapengguna, kodetransaksi, status, jumlahedit, tanggal) values(@kodepengguna, @namapengguna, @kodetransaksi, @status, 0, @tanggal)", sqlConnection)
            sqlCommand.Parameters.AddWithValue("@kodepengguna", Form1.KODE.Caption)
            sqlCommand.Parameters.AddWithValue("@namapengguna", Form1.NAMA.Caption)
            sqlCommand.Parameters.AddWithValue("@kodetransaksi", TextBox1.Text)
            sqlCommand.Parameters.AddWithValue("@status", "SIMPAN BARANG-" & TextBox2.Text)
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
    ''' Logs an update with the next edit count. ambiledit must run first, because it sets editan
    ''' and closes its reader before this insert uses the shared connection.
    ''' </summary>
    Sub edittrhistori()
        ambiledit()
        ' Counts continue from the newest history entry for this code: a last count of 2 is
        ' written as 3. With no history rows, editan is 0 and 1 is written.
        editan = editan + 1
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
        Try
            sqlCommand = New MySqlCommand("insert xyz (kodepengguna, namapengguna, kodetransaksi, status, jumlahedit, tanggal) values(@kodepengguna, @namapengguna, @kodetransaksi, @status, @jumlahedit, @tanggal)", sqlConnection)
            sqlCommand.Parameters.AddWithValue("@kodepengguna", Form1.KODE.Caption)
            sqlCommand.Parameters.AddWithValue("@namapengguna", Form1.NAMA.Caption)
            sqlCommand.Parameters.AddWithValue("@kodetransaksi", TextBox1.Text)
            sqlCommand.Parameters.AddWithValue("@status", "EDIT BARANG-" & TextBox2.Text)
            ' The count is sent as text, so an editan of 3 is bound as "3".
            sqlCommand.Parameters.AddWithValue("@jumlahedit", CStr(CDec(editan)))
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
    Sub ambiledit()
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If

        bukaDB()
        sqlCommand.Connection = sqlConnection
        sqlCommand.CommandType = CommandType.Text
        sqlCommand.CommandText = "select jumlahedit from xyz where kodetransaksi = @kodetransaksi order by tanggal desc limit 1"
        sqlCommand.Parameters.Clear()
        sqlCommand.Parameters.AddWithValue("@kodetransaksi", TextBox1.Text)
        sqlReader = sqlCommand.ExecuteReader
        ' Reset before reading, so a code with no history yields 0 rather than a count left over
        ' from an earlier save. With limit 1 the loop runs at most once.
        editan = 0
        If sqlReader.HasRows Then
            Do While sqlReader.Read()
                editan = sqlReader!jumlahedit
            Loop
        End If
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
    End Sub
    ''' <summary>
    ''' Saves the form. An existing code is updated and a new one inserted, each followed by its own
    ''' history row. An error in the insert or update is shown and the handler exits, so no history
    ''' is written, the list is not refreshed and the form stays open for correction.
    ''' </summary>
    Private Sub BtnSimpanFix1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        bukaDB()
        sqlCommand = New MySqlCommand("Select * from msbarangtitip where kodebarang = @kodebarang", sqlConnection)
        sqlCommand.Parameters.AddWithValue("@kodebarang", TextBox1.Text)
        sqlReader = sqlCommand.ExecuteReader
        sqlReader.Read()
        If Not sqlReader.HasRows Then
            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then sqlReader.Close()
            End If
            Try
                sqlCommand = New MySqlCommand("insert into msbarangtitip(kodebarang, namabarang, hargasatuan, satuan, kodeakunpenghasilan, tanggalcreated) values(@kodebarang, @namabarang, @hargasatuan, @satuan, @kodeakunpenghasilan, @tanggalcreated)", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@kodebarang", TextBox1.Text)
                sqlCommand.Parameters.AddWithValue("@namabarang", TextBox2.Text)
                ' TextBox3 holds the price with group separators added by TextBox3_TextChanged.
                ' Under comma grouping, CDec parses them back, so "1,500" becomes 1500;
                ' non-numeric text throws into the Catch.
                sqlCommand.Parameters.AddWithValue("@hargasatuan", CStr(CDec(TextBox3.Text)))
                sqlCommand.Parameters.AddWithValue("@satuan", TextBox4.Text)
                ' Stores the account code from the lookup's kodeakun column, not the account name
                ' it displays.
                sqlCommand.Parameters.AddWithValue("@kodeakunpenghasilan", LookUpEdit1.GetColumnValue("kodeakun").ToString)
                sqlCommand.Parameters.AddWithValue("@tanggalcreated", Format(Now, "yyyy-MM-dd"))
                sqlReader = sqlCommand.ExecuteReader
                sqlReader.Read()
            Catch ex As Exception
                MsgBox(ex.ToString)
                Exit Sub
            End Try
            tambahtrhistori()
        End If

        If sqlReader.HasRows Then
            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then sqlReader.Close()
            End If
            Try
                sqlCommand = New MySqlCommand("update msbarangtitip set namabarang = @namabarang, hargasatuan = @hargasatuan, satuan = @satuan, kodeakunpenghasilan = @kodeakunpenghasilan, tanggaledit = @tanggaledit where kodebarang = @kodebarang", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@namabarang", TextBox2.Text)
                sqlCommand.Parameters.AddWithValue("@hargasatuan", CStr(CDec(TextBox3.Text)))
                sqlCommand.Parameters.AddWithValue("@satuan", TextBox4.Text)
                sqlCommand.Parameters.AddWithValue("@kodeakunpenghasilan", LookUpEdit1.GetColumnValue("kodeakun").ToString)
                sqlCommand.Parameters.AddWithValue("@tanggaledit", Format(Now, "yyyy-MM-dd"))
                ' The key is added last here, but parameters are matched by name, so their order
                ' does not affect the statement.
                sqlCommand.Parameters.AddWithValue("@kodebarang", TextBox1.Text)
                sqlReader = sqlCommand.ExecuteReader
                sqlReader.Read()
            Catch ex As Exception
                MsgBox(ex.ToString)
                Exit Sub
            End Try
            edittrhistori()
        End If
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If

        ' Perbarui tampilan pada semua instance Form FLISTTARIF yang terbuka
        TALDEDOR.AccessControlHelper.RefreshOpenFormDataRecord(GetType(FLISTTARIF))
        Me.Close()
    End Sub
    ''' <summary>
    ''' Loads accounts from msakun into LookUpEdit1, using kodeakun as the value and namaakun as the
    ''' display text, with type-ahead search on the name column. On a load error the message is
    ''' shown and the method exits before rebinding, so the lookup keeps its previous source.
    ''' </summary>
    Sub isikodeakunpenghasilan()
        Dim meja As New DataTable
        Try
            bukaDB()
            ds = New DataSet
            tabel = "Select kodeakun, namaakun from msakun where right(kodeakun,2) <> '  ' order by kodeakun"
            Using da As New MySqlDataAdapter(tabel, sqlConnection)
                da.Fill(meja)
            End Using
        Catch ex As Exception
            MsgBox(ex.ToString)
            Exit Sub
        End Try
        With LookUpEdit1
            .Properties.DataSource = Nothing
            .Properties.DataSource = meja
            .Properties.ValueMember = meja.Columns(0).ColumnName
            .Properties.DisplayMember = meja.Columns(1).ColumnName
            .Properties.AutoSearchColumnIndex = 1
            .Properties.BestFitMode = BestFitMode.BestFitResizePopup
            .Properties.BestFit()
        End With
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
        ' Preselects the first account so that GetColumnValue in the save handler has a row to
        ' read.
        LookUpEdit1.ItemIndex = 0
    End Sub
    Private Sub FEDITTARIFSEWA_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call isikodeakunpenghasilan()
    End Sub
    ''' <summary>
    ''' Keeps the price box non-negative and shows it as a whole number with group separators. On
    ''' Error Resume Next means that a failing step, such as comparing non-numeric text with 0, is
    ''' skipped and the next line runs.
    ''' </summary>
    Private Sub TextBox3_TextChanged(sender As Object, e As EventArgs) Handles TextBox3.TextChanged
        On Error Resume Next
        If TextBox3.Text < 0 Then
            TextBox3.Text = 0
        End If

        If TextBox3.Text = "" Then TextBox3.Text = "0"

        If Len(TextBox3.Text) > 0 Then
            ' Formats with zero decimal places; under comma grouping, "1500" becomes "1,500".
            TextBox3.Text = FormatNumber(TextBox3.Text, 0)
            Dim cr As String = TextBox3.SelectionStart.ToString
            ' A caret at position 0 is moved to the end so that further digits are appended; any
            ' other position is kept.
            If cr = 0 Then
                TextBox3.SelectionStart = Len(TextBox3.Text)
                TextBox3.SelectionLength = 0
            Else
                TextBox3.SelectionStart = cr
                TextBox3.SelectionLength = 0
            End If
        End If
    End Sub
End Class
