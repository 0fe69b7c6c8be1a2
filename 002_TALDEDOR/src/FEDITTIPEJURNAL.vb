' Lets the user create or edit a journal type: a header row in trtipejurnalheader, plus detail
' rows in trtipejurnaldetail that mark which accounts sit on the debit (D) side and which on the
' credit (K) side. On load the two grids are set up and both are filled from msakun with an
' unchecked Post flag. Then either an existing type is read back into the text boxes and grids, or
' a new sequential code is generated. Saving reads the checked accounts from both grids, inserts
' or updates the header, replaces every detail row for the code, logs a history row in xyz and
' closes the form. All database work goes through the shared sqlCommand, sqlReader, sqlAdapter and
' sqlConnection, so each step closes any open reader before it issues the next command.
Imports MySql.Data.MySqlClient
Imports DevExpress.Data
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid

Public Class FEDITTIPEJURNAL

    Dim itemcool(100) As String
    ''' <summary>
    ''' Data source for the debit grid, rebuilt on each isilistviewD call: the msakun rows plus a
    ''' Boolean Post column.
    ''' </summary>
    Dim dtDebet As DataTable
    ''' <summary>
    ''' Data source for the credit grid, rebuilt on each isilistviewK call, separate from dtDebet so
    ''' the two sides are checked independently.
    ''' </summary>
    Dim dtKredit As DataTable
    ''' <summary>
    ''' "EDIT" together with a non-blank KodeTipeEdit makes Load read an existing type; any other
    ''' value makes Load generate a new code. The save handler does not read this field.
    ''' </summary>
    Public ModeForm As String = "NEW"
    Public KodeTipeEdit As String = ""
    ''' <summary>
    ''' Holds the ID of the detail row most recently built during a save.
    ''' </summary>
    Public ID As String

    ''' <summary>
    ''' Columns are added only when a view has none, so calling this again from Load or list_view
    ''' does not duplicate them. Field names match the columns of the msakun query plus the Post
    ''' column added to each table, and Post is the only editable column, so account data cannot be
    ''' changed from the grid.
    ''' </summary>
    Private Sub InisialisasiGrid()

        If GridView1.Columns.Count = 0 Then
            GridView1.OptionsView.ShowGroupPanel = False
            GridView1.OptionsBehavior.Editable = True
            GridView1.OptionsSelection.MultiSelect = False
            GridView1.OptionsView.ColumnAutoWidth = False
            GridView1.OptionsFind.AlwaysVisible = True
            GridView1.OptionsFind.FindNullPrompt = "Cari akun debet..."

            GridView1.Columns.AddVisible("kodeakun", "Kode Akun")
            GridView1.Columns.AddVisible("namaakun", "Nama Akun")
            GridView1.Columns.AddVisible("normal", "Normal")
            Dim colDebet As GridColumn = GridView1.Columns.AddVisible("Post", "Post")
            colDebet.UnboundType = UnboundColumnType.Boolean
            GridView1.Columns("kodeakun").OptionsColumn.AllowEdit = False
            GridView1.Columns("namaakun").OptionsColumn.AllowEdit = False
            GridView1.Columns("normal").OptionsColumn.AllowEdit = False
            colDebet.OptionsColumn.AllowEdit = True
        End If
        ' The context menus are attached on every call; menu 1 serves the debit grid and menu 2
        ' the credit grid through the check-all handlers below.
        GridControl1.ContextMenuStrip = ContextMenuStrip1

        If GridView2.Columns.Count = 0 Then
            GridView2.OptionsView.ShowGroupPanel = False
            GridView2.OptionsBehavior.Editable = True
            GridView2.OptionsSelection.MultiSelect = False
            GridView2.OptionsView.ColumnAutoWidth = False
            GridView2.OptionsFind.AlwaysVisible = True
            GridView2.OptionsFind.FindNullPrompt = "Cari akun kredit..."

            GridView2.Columns.AddVisible("kodeakun", "Kode Akun")
            GridView2.Columns.AddVisible("namaakun", "Nama Akun")
            GridView2.Columns.AddVisible("normal", "Normal")
            Dim colKredit As GridColumn = GridView2.Columns.AddVisible("Post", "Post")
            colKredit.UnboundType = UnboundColumnType.Boolean
            GridView2.Columns("kodeakun").OptionsColumn.AllowEdit = False
            GridView2.Columns("namaakun").OptionsColumn.AllowEdit = False
            GridView2.Columns("normal").OptionsColumn.AllowEdit = False
            colKredit.OptionsColumn.AllowEdit = True
        End If
        GridControl2.ContextMenuStrip = ContextMenuStrip2
    End Sub

    ''' <summary>
    ''' Walks row handles 0 to RowCount - 1, which are the visible rows, so while a find filter is
    ''' active only matching rows change, whereas GetCheckedKodeAkun reads every data source row.
    ''' </summary>
    Private Sub SetCentangSemua(view As GridView, value As Boolean)
        For i As Integer = 0 To view.RowCount - 1
            view.SetRowCellValue(i, "Post", value)
        Next
    End Sub

    ''' <summary>
    ''' Returns the account codes whose Post cell is true, in data source order. Null or DBNull cells
    ''' count as unchecked, and blank codes are skipped. All data source rows are read, so a find
    ''' filter does not limit what gets saved.
    ''' </summary>
    Private Function GetCheckedKodeAkun(view As GridView) As List(Of String)
        Dim hasil As New List(Of String)()

        For i As Integer = 0 To view.DataController.ListSourceRowCount - 1
            Dim isiPost As Boolean = False
            Dim nilaiPost = view.GetListSourceRowCellValue(i, "Post")
            If nilaiPost IsNot Nothing AndAlso nilaiPost IsNot DBNull.Value Then
                ' TryParse accepts "True" or "False" in any case; any other text leaves isiPost
                ' False.
                Boolean.TryParse(nilaiPost.ToString(), isiPost)
            End If

            If isiPost Then
                Dim kodeAkun As String = Convert.ToString(view.GetListSourceRowCellValue(i, "kodeakun"))
                If Not String.IsNullOrWhiteSpace(kodeAkun) Then
                    hasil.Add(kodeAkun)
                End If
            End If
        Next

        Return hasil
    End Function

    ''' <summary>
    ''' Sets Post on the first visible row whose kodeakun equals kodeAkun, ignoring case, and stops
    ''' there; a code that is absent or hidden by a filter changes nothing.
    ''' </summary>
    Private Sub SetPostByKodeAkun(view As GridView, kodeAkun As String, value As Boolean)
        For i As Integer = 0 To view.RowCount - 1
            Dim kodeRow As String = Convert.ToString(view.GetRowCellValue(i, "kodeakun"))
            If String.Equals(kodeRow, kodeAkun, StringComparison.OrdinalIgnoreCase) Then
                view.SetRowCellValue(i, "Post", value)
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Fills the text boxes from the header and re-checks the stored accounts in the grids. The
    ''' grids must already hold their account lists, as Load ensures by calling isilistviewD and
    ''' isilistviewK first, or no row can be found to check.
    ''' </summary>
    Public Sub LoadDataEdit(kodeTipe As String)
        Try
            ' Mode and code are recorded before the blank check, so a blank code still leaves the
            ' form in EDIT mode with nothing loaded.
            KodeTipeEdit = kodeTipe
            ModeForm = "EDIT"

            If String.IsNullOrWhiteSpace(kodeTipe) Then Exit Sub

            bukaDB()

            sqlCommand = New MySqlCommand("select kodetipe, jurnal, tipe, keterangan from trtipejurnalheader where kodetipe = @kodetipe limit 1", sqlConnection)
            sqlCommand.Parameters.AddWithValue("@kodetipe", kodeTipe)
            sqlReader = sqlCommand.ExecuteReader()

            ' When no header matches, the text boxes keep their current values, and the detail
            ' query still runs.
            If sqlReader.HasRows Then
                sqlReader.Read()
                txtkodejurnal.Text = Convert.ToString(sqlReader.Item("kodetipe"))
                ComboBox1.Text = Convert.ToString(sqlReader.Item("jurnal"))
                TextBox1.Text = Convert.ToString(sqlReader.Item("tipe"))
                txtketerangan.Text = Convert.ToString(sqlReader.Item("keterangan"))
            End If

            ' The reader has to be closed before the adapter runs its command on the same
            ' connection, because a MySQL connection allows only one open reader at a time.
            If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then
                sqlReader.Close()
            End If

            Dim dtDetail As New DataTable

            sqlCommand = New MySqlCommand("select kodeakun, posisi from trtipejurnaldetail where kodetipe = @kodetipe", sqlConnection)
            sqlCommand.Parameters.AddWithValue("@kodetipe", kodeTipe)
            sqlAdapter = New MySqlDataAdapter(sqlCommand)
            sqlAdapter.Fill(dtDetail)

            TutupDB()

            ' Clearing first makes the grids show exactly the stored detail rows and nothing left
            ' over from earlier.
            SetCentangSemua(GridView1, False)
            SetCentangSemua(GridView2, False)

            For Each row As DataRow In dtDetail.Rows
                Dim kodeAkun As String = Convert.ToString(row("kodeakun"))
                ' Upper-cased so "d" and "k" also match; rows with any other posisi are ignored.
                ' Example: a row with kodeakun "1101" and posisi "d" checks 1101 in the debit
                ' grid.
                Dim posisi As String = Convert.ToString(row("posisi")).ToUpperInvariant()

                If posisi = "D" Then
                    SetPostByKodeAkun(GridView1, kodeAkun, True)
                ElseIf posisi = "K" Then
                    SetPostByKodeAkun(GridView2, kodeAkun, True)
                End If
            Next

            ' The code is the key the save handler uses for its existence check, so locking it
            ' keeps an edit from turning into a different record.
            txtkodejurnal.Enabled = False
        Catch ex As Exception
            If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then
                sqlReader.Close()
            End If
            TutupDB()
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the selectable accounts (kunci = 0 and dlt null or '0', ordered by code) into dtDebet
    ''' and binds them to the debit grid.
    ''' </summary>
    Sub isilistviewD()

        If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then
            sqlReader.Close()
        End If

        Try
            bukaDB()

            sqlCommand = New MySqlCommand("select kodeakun, namaakun, normal from msakun where kunci = 0 and ifnull(dlt,'0') = '0' order by kodeakun", sqlConnection)
            ' The reader opened here is closed again without being read. Fill runs the command a
            ' second time through the adapter, so the reader has to be closed before that happens.
            sqlReader = sqlCommand.ExecuteReader
            sqlAdapter = New MySqlDataAdapter(sqlCommand)

            dtDebet = New DataTable
            If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then
                sqlReader.Close()
            End If
            sqlAdapter.Fill(dtDebet)

            If Not dtDebet.Columns.Contains("Post") Then
                dtDebet.Columns.Add("Post", GetType(Boolean))
            End If

            ' Every row starts as False, so Post never holds DBNull.
            For Each row As DataRow In dtDebet.Rows
                row("Post") = False
            Next

            GridControl1.DataSource = dtDebet
            GridView1.BestFitColumns()

            TutupDB()
        Catch ex As Exception
            MsgBox(ex.ToString)
            TutupDB()
        End Try

        If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then
            sqlReader.Close()
        End If
    End Sub

    ''' <summary>
    ''' Runs the same query as isilistviewD but into its own table, so the credit checks do not
    ''' follow the debit checks and one account may be checked on both sides.
    ''' </summary>
    Sub isilistviewK()

        If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then
            sqlReader.Close()
        End If

        Try
            bukaDB()

            sqlCommand = New MySqlCommand("select kodeakun, namaakun, normal from msakun where kunci = 0 and ifnull(dlt,'0') = '0' order by kodeakun", sqlConnection)
            sqlReader = sqlCommand.ExecuteReader
            sqlAdapter = New MySqlDataAdapter(sqlCommand)

            dtKredit = New DataTable
            If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then
                sqlReader.Close()
            End If
            sqlAdapter.Fill(dtKredit)

            If Not dtKredit.Columns.Contains("Post") Then
                dtKredit.Columns.Add("Post", GetType(Boolean))
            End If

            For Each row As DataRow In dtKredit.Rows
                row("Post") = False
            Next

            GridControl2.DataSource = dtKredit
            GridView2.BestFitColumns()

            TutupDB()
        Catch ex As Exception
            MsgBox(ex.ToString)
            TutupDB()
        End Try

        If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then
            sqlReader.Close()
        End If
    End Sub

    ''' <summary>
    ''' Builds the next code. The 8-character prefix is "TP", then the two-digit year, the two-digit
    ''' month and the last two characters of Form1.KODE.Caption; a 6-digit running number follows.
    ''' </summary>
    Sub kodeotomatisJU()
        Dim Bulan = Format(Now, "MM")
        Dim Tahun = Format(Now, "yy")
        bukaDB()
        sqlCommand.Connection = sqlConnection
        sqlCommand.CommandType = CommandType.Text
        ' Sorted ascending by the last six characters, so the loop below leaves the highest suffix
        ' in the text box, because it keeps the last row it reads.
        sqlCommand.CommandText = "Select * from trtipejurnalheader where left(kodetipe, 8)= @prefix order by right(kodetipe, 6) asc"
        sqlCommand.Parameters.Clear()
        sqlCommand.Parameters.AddWithValue("@prefix", "TP" & Tahun & Bulan & Microsoft.VisualBasic.Right(Form1.KODE.Caption, 2))
        sqlReader = sqlCommand.ExecuteReader
        If sqlReader.HasRows Then
            While sqlReader.Read
                txtkodejurnal.Text = sqlReader!kodetipe
            End While
            ' Example: a last code ending "000012" gives Val 12, plus 1 makes 13; that is two
            ' digits, so the matching branch pads it with "0000" and the result is prefix +
            ' "000013".
            txtkodejurnal.Text = Val(Microsoft.VisualBasic.Right(txtkodejurnal.Text, 6)) + 1
            If Len(txtkodejurnal.Text) = 1 Then
                txtkodejurnal.Text = "TP" & Tahun & Bulan & Microsoft.VisualBasic.Right(Form1.KODE.Caption, 2) + "00000" & txtkodejurnal.Text & ""
            ElseIf Len(txtkodejurnal.Text) = 2 Then
                txtkodejurnal.Text = "TP" & Tahun & Bulan & Microsoft.VisualBasic.Right(Form1.KODE.Caption, 2) + "0000" & txtkodejurnal.Text & ""
            ElseIf Len(txtkodejurnal.Text) = 3 Then
                txtkodejurnal.Text = "TP" & Tahun & Bulan & Microsoft.VisualBasic.Right(Form1.KODE.Caption, 2) + "000" & txtkodejurnal.Text & ""
            ElseIf Len(txtkodejurnal.Text) = 4 Then
                txtkodejurnal.Text = "TP" & Tahun & Bulan & Microsoft.VisualBasic.Right(Form1.KODE.Caption, 2) + "00" & txtkodejurnal.Text & ""
            ElseIf Len(txtkodejurnal.Text) = 5 Then
                txtkodejurnal.Text = "TP" & Tahun & Bulan & Microsoft.VisualBasic.Right(Form1.KODE.Caption, 2) + "0" & txtkodejurnal.Text & ""
            ElseIf Len(txtkodejurnal.Text) = 6 Then
                txtkodejurnal.Text = "TP" & Tahun & Bulan & Microsoft.VisualBasic.Right(Form1.KODE.Caption, 2) + "" & txtkodejurnal.Text & ""
            End If
        Else
            ' No code has this prefix yet, so numbering starts at 000001 for each year, month and
            ' caption suffix.
            txtkodejurnal.Text = "TP" & Tahun & Bulan & Microsoft.VisualBasic.Right(Form1.KODE.Caption, 2) + "000001"
        End If

        If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then
            sqlReader.Close()
        End If
        TutupDB()
    End Sub

    ''' <summary>
    ''' Only re-runs the grid setup; it does not reload the account lists.
    ''' </summary>
    Sub list_view()
        InisialisasiGrid()
    End Sub

    ''' <summary>
    ''' The order matters: grid columns first, then the account lists, then the edit data, which
    ''' checks rows inside those lists.
    ''' </summary>
    Private Sub FEDITTIPEJURNAL_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        InisialisasiGrid()
        isilistviewD()
        isilistviewK()

        If ModeForm = "EDIT" AndAlso Not String.IsNullOrWhiteSpace(KodeTipeEdit) Then
            LoadDataEdit(KodeTipeEdit)
        Else
            kodeotomatisJU()
            ' A new record keeps its generated code editable.
            txtkodejurnal.Enabled = True
        End If
    End Sub

    Private Sub BackgroundWorker1_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        isilistviewD()
    End Sub

    Private Sub BackgroundWorker2_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker2.DoWork
        isilistviewK()
    End Sub

    ''' <summary>
    ''' Chains the workers so the credit list loads only after the debit list has finished.
    ''' </summary>
    Private Sub BackgroundWorker1_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        BackgroundWorker2.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' Menu items without a trailing 1 act on the debit grid and those ending in 1 act on the
    ''' credit grid; each changes only the visible rows.
    ''' </summary>
    Private Sub CENTANGSEMUAToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CENTANGSEMUAToolStripMenuItem.Click
        SetCentangSemua(GridView1, True)
    End Sub

    Private Sub HILANGKANCENTANGSEMUAToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HILANGKANCENTANGSEMUAToolStripMenuItem.Click
        SetCentangSemua(GridView1, False)
    End Sub

    Private Sub CENTANGSEMUAToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles CENTANGSEMUAToolStripMenuItem1.Click
        SetCentangSemua(GridView2, True)
    End Sub

    Private Sub HILANGKANCENTANGSEMUAToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles HILANGKANCENTANGSEMUAToolStripMenuItem1.Click
        SetCentangSemua(GridView2, False)
    End Sub

    ''' <summary>
    ''' Closes the form only on Yes; No leaves it open.
    ''' </summary>
    Private Sub BtnSimpanKeluarFix1_Click(sender As Object, e As EventArgs)
        If MsgBox("Apakah Anda Ingin Keluar Dari Edit Tipe Jurnal?", MsgBoxStyle.YesNo, "Exit") = vbYes Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Logs the creation of a type to xyz with jumlahedit 0 and status "TAMBAH TIPE JURNAL-" plus
    ''' the code. It uses the connection as the caller left it and does not call bukaDB or TutupDB
    ''' itself.
    ''' </summary>
    Sub tambahtrhistori()
        If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then
            sqlReader.Close()
        End If
        Try
            sqlCommand = New MySqlCommand("insert xyz (kodepengguna, namapengguna, kodetransaksi, status, jumlahedit, tanggal) values(@kodepengguna, @namapengguna, @kodetransaksi, @status, 0, @tanggal)", sqlConnection)
            sqlCommand.Parameters.AddWithValue("@kodepengguna", Form1.KODE.Caption)
            sqlCommand.Parameters.AddWithValue("@namapengguna", Form1.NAMA.Caption)
            sqlCommand.Parameters.AddWithValue("@kodetransaksi", txtkodejurnal.Text)
            sqlCommand.Parameters.AddWithValue("@status", "TAMBAH TIPE JURNAL-" + txtkodejurnal.Text)
            sqlCommand.Parameters.AddWithValue("@tanggal", Format(Now, "yyyy-MM-dd HH:mm:ss"))
            ' The insert returns no rows, so ExecuteReader only runs it and Read finds nothing.
            sqlReader = sqlCommand.ExecuteReader
            sqlReader.Read()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then
            sqlReader.Close()
        End If
    End Sub

    ''' <summary>
    ''' ambiledit sets editan to the newest jumlahedit for this code, and this method logs that
    ''' value plus one. If no history row exists, editan is 0 and 1 is logged.
    ''' </summary>
    Sub edittrhistori()
        ambiledit()
        editan = editan + 1
        If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then
            sqlReader.Close()
        End If
        Try
            ' Example: if the newest history row for this code has jumlahedit 2, this row logs 3
            ' with status "EDIT TIPE JURNAL-" plus the code.
            sqlCommand = New MySqlCommand("insert xyz (kodepengguna, namapengguna, kodetransaksi, status, jumlahedit, tanggal) values(@kodepengguna, @namapengguna, @kodetransaksi, @status, @jumlahedit, @tanggal)", sqlConnection)
            sqlCommand.Parameters.AddWithValue("@kodepengguna", Form1.KODE.Caption)
            sqlCommand.Parameters.AddWithValue("@namapengguna", Form1.NAMA.Caption)
            sqlCommand.Parameters.AddWithValue("@kodetransaksi", txtkodejurnal.Text)
            sqlCommand.Parameters.AddWithValue("@status", "EDIT TIPE JURNAL-" + txtkodejurnal.Text)
            sqlCommand.Parameters.AddWithValue("@jumlahedit", CStr(editan))
            sqlCommand.Parameters.AddWithValue("@tanggal", Format(Now, "yyyy-MM-dd HH:mm:ss"))
            sqlReader = sqlCommand.ExecuteReader
            sqlReader.Read()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then
            sqlReader.Close()
        End If
    End Sub

    ''' <summary>
    ''' Reads jumlahedit from the newest history row for the code (by tanggal) into the shared
    ''' editan, which is 0 when there is none. It calls bukaDB but leaves closing the connection to
    ''' the caller.
    ''' </summary>
    Sub ambiledit()
        If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then
            sqlReader.Close()
        End If
        bukaDB()
        sqlCommand.Connection = sqlConnection
        sqlCommand.CommandType = CommandType.Text
        sqlCommand.CommandText = "select jumlahedit from xyz where kodetransaksi = @kodetransaksi order by tanggal desc limit 1"
        sqlCommand.Parameters.Clear()
        sqlCommand.Parameters.AddWithValue("@kodetransaksi", txtkodejurnal.Text)
        sqlReader = sqlCommand.ExecuteReader
        editan = 0
        If sqlReader.HasRows Then
            While sqlReader.Read
                ' limit 1 means this loop runs at most once.
                editan = sqlReader.Item("jumlahedit")
            End While
        End If

        If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then
            sqlReader.Close()
        End If
    End Sub

    ''' <summary>
    ''' Whether the record is inserted or updated depends on whether the code already exists in
    ''' trtipejurnalheader, not on ModeForm. Each statement has its own Try, and nothing runs inside
    ''' a transaction. A failure shows a message, and the following steps still run, except that a
    ''' failed header insert or update stops the save and keeps the form open.
    ''' </summary>
    Private Sub BtnSimpanFix1_Click(sender As Object, e As EventArgs) Handles BtnSimpanFix1.Click
        ' Checked codes are collected before any database work, from all data source rows of each
        ' grid.
        Dim daftarDebet As List(Of String) = GetCheckedKodeAkun(GridView1)
        Dim daftarKredit As List(Of String) = GetCheckedKodeAkun(GridView2)

        bukaDB()

        sqlCommand = New MySqlCommand("Select * from trtipejurnalheader where kodetipe = @kodetipe", sqlConnection)
        sqlCommand.Parameters.AddWithValue("@kodetipe", txtkodejurnal.Text)
        sqlReader = sqlCommand.ExecuteReader
        ' Read is called before HasRows, but HasRows alone decides exist_account.
        sqlReader.Read()
        Dim exist_account As Integer = 0

        If sqlReader.HasRows Then
            exist_account = 1
        End If

        If exist_account = 0 Then
            If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then
                sqlReader.Close()
            End If
            Try
                ' On creation, tanggalcreated and tanggaledit get the same current timestamp.
                sqlCommand = New MySqlCommand("insert into trtipejurnalheader(kodetipe, tanggalcreated, keterangan, tanggaledit, jurnal, tipe) values(@kodetipe, @tanggalcreated, @keterangan, @tanggaledit, @jurnal, @tipe)", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@kodetipe", txtkodejurnal.Text)
                sqlCommand.Parameters.AddWithValue("@tanggalcreated", Format(Now, "yyyy-MM-dd HH:mm:ss"))
                sqlCommand.Parameters.AddWithValue("@keterangan", txtketerangan.Text)
                sqlCommand.Parameters.AddWithValue("@tanggaledit", Format(Now, "yyyy-MM-dd HH:mm:ss"))
                sqlCommand.Parameters.AddWithValue("@jurnal", ComboBox1.Text)
                sqlCommand.Parameters.AddWithValue("@tipe", TextBox1.Text)
                sqlReader = sqlCommand.ExecuteReader
                sqlReader.Read()
            Catch ex As Exception
                MsgBox(ex.ToString)
                If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then
                    sqlReader.Close()
                End If
                TutupDB()
                ' A failed header insert leaves the form open, with no detail or history rows
                ' written.
                Exit Sub
            End Try

            If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then
                sqlReader.Close()
            End If
            Try
                ' Existing detail rows for the code are removed first, so the code ends up with
                ' only the current selection.
                sqlCommand = New MySqlCommand("delete from trtipejurnaldetail where kodetipe = @kodetipe", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@kodetipe", txtkodejurnal.Text)
                sqlReader = sqlCommand.ExecuteReader
                sqlReader.Read()
            Catch ex As Exception
                MsgBox(ex.ToString)
            End Try

            If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then
                sqlReader.Close()
            End If
            For x As Integer = 0 To daftarDebet.Count - 1
                Try
                    ' Example: the third debit account (x = 2) gets the code followed by "-12";
                    ' credit rows use "-2" instead.
                    ID = txtkodejurnal.Text + "-1" + CStr(x)
                    sqlCommand = New MySqlCommand("insert into trtipejurnaldetail(kodetipe, kodeakun, posisi, ID) values(@kodetipe, @kodeakun, 'D', @ID)", sqlConnection)
                    sqlCommand.Parameters.AddWithValue("@kodetipe", txtkodejurnal.Text)
                    sqlCommand.Parameters.AddWithValue("@kodeakun", daftarDebet(x))
                    sqlCommand.Parameters.AddWithValue("@ID", ID)
                    sqlReader = sqlCommand.ExecuteReader
                    sqlReader.Read()
                Catch ex As Exception
                    MsgBox(ex.ToString)
                End Try
                If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then
                    sqlReader.Close()
                End If
            Next
            If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then
                sqlReader.Close()
            End If
            For y As Integer = 0 To daftarKredit.Count - 1
                Try
                    ID = txtkodejurnal.Text + "-2" + CStr(y)
                    sqlCommand = New MySqlCommand("insert into trtipejurnaldetail(kodetipe, kodeakun, posisi, ID) values(@kodetipe, @kodeakun, 'K', @ID)", sqlConnection)
                    sqlCommand.Parameters.AddWithValue("@kodetipe", txtkodejurnal.Text)
                    sqlCommand.Parameters.AddWithValue("@kodeakun", daftarKredit(y))
                    sqlCommand.Parameters.AddWithValue("@ID", ID)
                    sqlReader = sqlCommand.ExecuteReader
                    sqlReader.Read()
                Catch ex As Exception
                    MsgBox(ex.ToString)
                End Try
                If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then
                    sqlReader.Close()
                End If
            Next
            If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then
                sqlReader.Close()
            End If
            tambahtrhistori()
        Else
            If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then
                sqlReader.Close()
            End If
            Try
                ' The update leaves tanggalcreated alone and changes only tanggaledit and the text
                ' fields.
                sqlCommand = New MySqlCommand("update trtipejurnalheader set " _
                                              & "tanggaledit = @tanggaledit, " _
                                              & "keterangan = @keterangan, " _
                                              & "jurnal = @jurnal, " _
                                              & "tipe = @tipe " _
                                              & "where kodetipe = @kodetipe", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@tanggaledit", Format(Now, "yyyy-MM-dd HH:mm:ss"))
                sqlCommand.Parameters.AddWithValue("@keterangan", txtketerangan.Text)
                sqlCommand.Parameters.AddWithValue("@jurnal", ComboBox1.Text)
                sqlCommand.Parameters.AddWithValue("@tipe", TextBox1.Text)
                sqlCommand.Parameters.AddWithValue("@kodetipe", txtkodejurnal.Text)
                sqlReader = sqlCommand.ExecuteReader
                sqlReader.Read()
            Catch ex As Exception
                MsgBox(ex.ToString)
                ' A failed header update leaves the form open, and the detail rows stay as they
                ' were.
                TutupDB()
                Exit Sub
            End Try

            If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then
                sqlReader.Close()
            End If
            Try
                ' As in the insert branch, all detail rows for the code are replaced by the
                ' current selection.
                sqlCommand = New MySqlCommand("delete from trtipejurnaldetail where kodetipe = @kodetipe", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@kodetipe", txtkodejurnal.Text)
                sqlReader = sqlCommand.ExecuteReader
                sqlReader.Read()
            Catch ex As Exception
                MsgBox(ex.ToString)
            End Try

            If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then
                sqlReader.Close()
            End If
            For x As Integer = 0 To daftarDebet.Count - 1
                Try
                    ' Edit IDs place editan between the side digit and the index, and
                    ' edittrhistori runs only after these inserts, so editan here holds whatever
                    ' the latest ambiledit call left. Example: editan 2 and x 3 give the code
                    ' followed by "-123".
                    ID = txtkodejurnal.Text + "-1" + CStr(editan) + CStr(x)
                    sqlCommand = New MySqlCommand("insert into trtipejurnaldetail(kodetipe, kodeakun, posisi, ID) values(@kodetipe, @kodeakun, 'D', @ID)", sqlConnection)
                    sqlCommand.Parameters.AddWithValue("@kodetipe", txtkodejurnal.Text)
                    sqlCommand.Parameters.AddWithValue("@kodeakun", daftarDebet(x))
                    sqlCommand.Parameters.AddWithValue("@ID", ID)
                    sqlReader = sqlCommand.ExecuteReader
                    sqlReader.Read()
                Catch ex As Exception
                    MsgBox(ex.ToString)
                End Try
                If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then
                    sqlReader.Close()
                End If
            Next

            If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then
                sqlReader.Close()
            End If
            For y As Integer = 0 To daftarKredit.Count - 1
                Try
                    ID = txtkodejurnal.Text + "-2" + CStr(editan) + CStr(y)
                    sqlCommand = New MySqlCommand("insert into trtipejurnaldetail(kodetipe, kodeakun, posisi, ID) values(@kodetipe, @kodeakun, 'K', @ID)", sqlConnection)
                    sqlCommand.Parameters.AddWithValue("@kodetipe", txtkodejurnal.Text)
                    sqlCommand.Parameters.AddWithValue("@kodeakun", daftarKredit(y))
                    sqlCommand.Parameters.AddWithValue("@ID", ID)
                    sqlReader = sqlCommand.ExecuteReader
                    sqlReader.Read()
                Catch ex As Exception
                    MsgBox(ex.ToString)
                End Try

                If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then
                    sqlReader.Close()
                End If
            Next

            If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then
                sqlReader.Close()
            End If
            ' Reads the newest jumlahedit for this code and logs it plus one.
            edittrhistori()
        End If

        If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then
            sqlReader.Close()
        End If
        ' Both branches reach this point unless the header step failed; a failed delete or detail
        ' insert only shows a message, and the form still closes.
        AccessControlHelper.RefreshOpenFormDataRecord(GetType(FlistTipeJurnal))
        Me.Close()

    End Sub


End Class
