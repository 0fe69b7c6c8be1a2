' Creates or edits one salesman row in mssales, the list of jalur (routes) assigned to it in
' mssalesdetail, and a history row in xyz for each save. On load, the aktif column is ensured and
' the active flag is read into AKTIF and the checkbox. Routes picked in LookUpJalurSales are added
' to ListView1 with Enter and taken out with a double-click. On save, the handler checks kodesales
' to choose insert or update, replaces the detail rows with the list contents, and logs the change
' with a counter from ambiledit. The shared sqlCommand and sqlReader are reused throughout, so
' each step closes any open reader before it runs the next command.
Imports MySql.Data.MySqlClient

Public Class FEDITSALESMAN
    ''' <summary>
    ''' Active flag as text: "AKTIF" or "TIDAK" from the checkbox, or read from the database. Every
    ''' save writes it to both the status and the aktif column.
    ''' </summary>
    Dim AKTIF As String
    ''' <summary>
    ''' Holds the cell texts of one result row while data_record builds a ListViewItem. Its 101
    ''' slots cap how many columns one row can fill, and the array is reused for every row.
    ''' </summary>
    Dim itemcool(100) As String
    ''' <summary>
    ''' Holds the last mssalesdetail ID built during a save, such as kodesales followed by the row
    ''' index.
    ''' </summary>
    Public ID As String

    ''' <summary>
    ''' Adds mssales.aktif with default 'AKTIF' when the column is missing. It then fills empty or
    ''' NULL aktif from status: 'AKTIF' stays 'AKTIF', and any other status, NULL included, becomes
    ''' 'TIDAK'. When the column is new, every row is first filled the same way from status. Later
    ''' calls touch only empty rows, so repeat calls change nothing. Errors are swallowed.
    ''' </summary>
    Private Sub EnsureAktifColumn()
        Try
            bukaDB()
            Dim hasAktif As Boolean = False
            Using cmd As New MySqlCommand("SHOW COLUMNS FROM mssales LIKE 'aktif'", sqlConnection)
                Using rdr As MySqlDataReader = cmd.ExecuteReader()
                    ' SHOW COLUMNS ... LIKE returns one row for each matching column, so Read
                    ' returns True only when aktif already exists.
                    hasAktif = rdr.Read()
                End Using
            End Using

            If Not hasAktif Then
                Using cmd As New MySqlCommand("ALTER TABLE mssales ADD COLUMN aktif VARCHAR(10) NOT NULL DEFAULT 'AKTIF'", sqlConnection)
                    cmd.ExecuteNonQuery()
                End Using
                ' Without this pass, the NOT NULL default would mark every existing row 'AKTIF'
                ' whatever its status. The later sync would not fix those rows, because they are
                ' no longer empty.
                Using fill As New MySqlCommand("UPDATE mssales SET aktif = CASE WHEN status='AKTIF' THEN 'AKTIF' ELSE 'TIDAK' END", sqlConnection)
                    fill.ExecuteNonQuery()
                End Using
            End If

            Using sync As New MySqlCommand("UPDATE mssales SET aktif = CASE WHEN status='AKTIF' THEN 'AKTIF' ELSE 'TIDAK' END WHERE aktif IS NULL OR aktif=''", sqlConnection)
                sync.ExecuteNonQuery()
            End Using
        Catch
        Finally
            Try : TutupDB() : Catch : End Try
        End Try
    End Sub

    ' Ambil data dari mssales berdasarkan kode sales
    Private Sub LoadAktifByKode()
        ' An empty code leaves AKTIF as it was, so the caller's default stays.
        If String.IsNullOrWhiteSpace(txtkodesales.Text) Then Exit Sub
        Try
            bukaDB()
            Using cmd As New MySqlCommand("select aktif, status from mssales where kodesales=@k limit 1", sqlConnection)
                cmd.Parameters.AddWithValue("@k", txtkodesales.Text)
                Using rdr As MySqlDataReader = cmd.ExecuteReader()
                    If rdr.Read() Then
                        ' A NULL aktif becomes "" and then falls back to status. For example,
                        ' aktif '' with status 'NONAKTIF' gives "TIDAK". When no row matches or
                        ' the query fails, AKTIF is left unchanged.
                        AKTIF = If(IsDBNull(rdr("aktif")), "", rdr("aktif").ToString())
                        If String.IsNullOrWhiteSpace(AKTIF) Then
                            AKTIF = If(Convert.ToString(rdr("status")) = "AKTIF", "AKTIF", "TIDAK")
                        End If
                    End If
                End Using
            End Using
        Catch
        Finally
            Try : TutupDB() : Catch : End Try
        End Try
    End Sub

    Private Sub CentangAktif()
        ' Only the exact, case-sensitive text "AKTIF" ticks the box. Any other value, including an
        ' empty one, leaves it unticked.
        ceaktif.Checked = (AKTIF = "AKTIF")
    End Sub

    ''' <summary>
    ''' Reloads ListView1 from vwjalursales for the current kodesales. It selects kodejalur,
    ''' namajalur and id in the same order as the columns set up in list_view.
    ''' </summary>
    Sub data_record()
        Try
            bukaDB()
            ds = New DataSet
            sqlAdapter = New MySqlDataAdapter("select kodejalur, namajalur, id from vwjalursales where kodesales = @k", sqlConnection)
            sqlAdapter.SelectCommand.Parameters.AddWithValue("@k", txtkodesales.Text)
            sqlAdapter.Fill(ds, "vwjalursales")
            Dim lvt As ListViewItem
            ListView1.Items.Clear()
            For j As Integer = 0 To ds.Tables(0).Rows.Count - 1
                For i As Integer = 0 To ds.Tables(0).Columns.Count - 1
                    ' Only the first Columns.Count slots of itemcool are overwritten for each row.
                    ' The ListViewItem takes the first slot as its text and the following slots as
                    ' subitems.
                    itemcool(i) = ds.Tables(0).Rows(j)(i).ToString
                Next
                lvt = New ListViewItem(itemcool)
                ListView1.Items.Add(lvt)
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            Try
                TutupDB()
            Catch
            End Try
        End Try
    End Sub

    Sub CEK_CENTANG()
        If ceaktif.Checked = True Then
            AKTIF = "AKTIF"
        Else
            AKTIF = "TIDAK"
        End If
    End Sub

    ''' <summary>
    ''' Builds the next salesman code from the highest kodesales in text order. This gives the right
    ''' order only while codes keep the fixed SLS plus three-digit form.
    ''' </summary>
    Sub kodeotomatis()

        bukaDB()

        sqlCommand = New MySqlCommand("Select * from mssales order by kodesales desc", sqlConnection)
        sqlReader = sqlCommand.ExecuteReader

        sqlReader.Read()

        ' HasRows is compared to 0 as a number, so the test holds only when mssales has no rows.
        ' In that case numbering starts at SLS001.
        If sqlReader.HasRows = 0 Then
            txtkodesales.Text = "SLS" & "001"
            If sqlReader IsNot Nothing Then
                If Not sqlReader.IsClosed Then
                    sqlReader.Close()
                End If
            End If
        End If

        If Not sqlReader.HasRows Then
            txtkodesales.Text = "SLS" & "001"
            If sqlReader IsNot Nothing Then
                If Not sqlReader.IsClosed Then
                    sqlReader.Close()
                End If
            End If
            Exit Sub
        Else
            ' Takes the last three characters as a number and adds one. For example, top code
            ' "SLS041" gives Val("041") = 41, then 42, which is padded to "SLS042". If the top
            ' code is "SLS999", the result is 1000, which has four digits, so no branch below
            ' matches and the text stays "1000".
            txtkodesales.Text = Val(Microsoft.VisualBasic.Right(sqlReader.Item("kodesales").ToString, 3)) + 1
            If Len(txtkodesales.Text) = 1 Then
                txtkodesales.Text = "SLS" & "00" & txtkodesales.Text & ""
            ElseIf Len(txtkodesales.Text) = 2 Then
                txtkodesales.Text = "SLS" & "0" & txtkodesales.Text & ""
            ElseIf Len(txtkodesales.Text) = 3 Then
                txtkodesales.Text = "SLS" & txtkodesales.Text & ""
            End If

            If sqlReader IsNot Nothing Then
                If Not sqlReader.IsClosed Then
                    sqlReader.Close()
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Sets up the three list columns that data_record, isitabel and the save loop all rely on by
    ''' position: 0 is the route code, 1 the route name and 2 the ID.
    ''' </summary>
    Sub list_view()
        ListView1.View = View.Details
        ListView1.GridLines = True

        ListView1.Columns.Add("Kode Jalur", 100, HorizontalAlignment.Left)
        ListView1.Columns.Add("Nama Jalur", 300, HorizontalAlignment.Left)
        ' Width 0 hides the ID from the user, but the save handler can still read it through
        ' SubItems(2).
        ListView1.Columns.Add("ID", 0, HorizontalAlignment.Left)

    End Sub

    ''' <summary>
    ''' Fills LookUpJalurSales from msjalur, sorted by NamaJalur, so the first item is the
    ''' alphabetically first route name.
    ''' </summary>
    Sub isijalur()
        Dim dt As DataTable = New DataTable()
        Try
            bukaDB()
            ds = New DataSet
            tabel = "select KodeJalur, NamaJalur from msjalur order by NamaJalur"
            Using da As New MySqlDataAdapter(tabel, sqlConnection)
                da.Fill(dt)
            End Using
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

        With LookUpJalurSales
            .Properties.DataSource = Nothing
            .Properties.DataSource = dt
            ' Both the value and the display use KodeJalur, column 0. AutoSearchColumnIndex 1 lets
            ' typing search on NamaJalur instead.
            .Properties.ValueMember = dt.Columns(0).ColumnName
            .Properties.DisplayMember = dt.Columns(0).ColumnName
            .Properties.AutoSearchColumnIndex = 1
            .Properties.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup
            .Properties.BestFit()
        End With

        If sqlReader IsNot Nothing Then
            If Not sqlReader.IsClosed Then
                sqlReader.Close()
            End If
        End If
        ' Preselects the first route so that GetColumnValue has a row to read before the user
        ' chooses one.
        LookUpJalurSales.ItemIndex = 0
    End Sub


    ''' <summary>
    ''' Adds the route selected in the lookup as a new list row. No check is made for duplicates, so
    ''' pressing Enter twice adds the same route twice.
    ''' </summary>
    Sub isitabel()
        Dim a As New ListViewItem

        a.Text = (LookUpJalurSales.GetColumnValue("KodeJalur")).ToString
        a.SubItems.Add((LookUpJalurSales.GetColumnValue("NamaJalur")).ToString)
        ' The third column gets the sales code, not a detail ID. The save loop looks this value up
        ' as an mssalesdetail ID, and when no row has that ID it takes the insert branch.
        a.SubItems.Add(txtkodesales.Text)
        ListView1.Items.Add(a)

    End Sub

    ''' <summary>
    ''' Resets the route lookup to its first item, as isijalur does.
    ''' </summary>
    Sub bersih()
        LookUpJalurSales.ItemIndex = 0
    End Sub

    Private Sub FEditSalesman_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' EnsureAktifColumn must run before LoadAktifByKode, because that select reads the aktif
        ' column.
        EnsureAktifColumn()
        isijalur()
        list_view()
        ceaktif.Text = "AKTIF"

        ' With no code present, the record is treated as new and defaults to active. With a code
        ' already present, the stored flag is read and shown.
        If String.IsNullOrWhiteSpace(txtkodesales.Text) Then
            AKTIF = "AKTIF"
            CentangAktif()
            Exit Sub
        End If

        LoadAktifByKode()
        CentangAktif()
    End Sub

    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles ceaktif.CheckedChanged
        ' Keeps AKTIF in step with the checkbox whenever the user toggles it.
        CEK_CENTANG()
    End Sub

    Private Sub BtnSimpanKeluarFix1_Click(sender As Object, e As EventArgs)
        ' Closes only when the user answers Yes. Nothing is saved on this path.
        If MsgBox("Yakin Ingin Keluar Dari Edit Sales?", vbYesNo, "Exit") = vbYes Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Sets the shared editan counter to one more than the latest jumlahedit logged in xyz for this
    ''' code, or to 1 when there is none. It reuses the existing sqlCommand, so that object must
    ''' already exist; in the save path, the lookup at the start of the handler created it.
    ''' </summary>
    Sub ambiledit()
        If sqlReader IsNot Nothing Then
            If Not sqlReader.IsClosed Then
                sqlReader.Close()
            End If
        End If

        bukaDB()
        sqlCommand.Connection = sqlConnection
        sqlCommand.CommandType = CommandType.Text
        sqlCommand.CommandText = "select jumlahedit from xyz where kodetransaksi = @kodetransaksi order by tanggal desc limit 1"
        ' The reused command still carries parameters from earlier queries, such as @kodesales, so
        ' they are cleared before the new one is added.
        sqlCommand.Parameters.Clear()
        sqlCommand.Parameters.AddWithValue("@kodetransaksi", txtkodesales.Text)
        sqlReader = sqlCommand.ExecuteReader
        If sqlReader.HasRows Then
            Do While sqlReader.Read
                editan = sqlReader.Item("jumlahedit")
            Loop
            ' The limit 1 query returns at most one row, so the loop reads just the newest value.
            ' For example, a stored jumlahedit of 3 gives editan 4.
            editan = editan + 1
        Else
            editan = 1
        End If

        If sqlReader IsNot Nothing Then
            If Not sqlReader.IsClosed Then
                sqlReader.Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Logs an 'EDIT SALES' history row whose jumlahedit is the editan value from ambiledit.
    ''' </summary>
    Sub edittrhistori()
        ' In the save path, ambiledit has already run before the detail rows were rewritten.
        ' Nothing is written to xyz in between, so this second call yields the same editan.
        ambiledit()
        If sqlReader IsNot Nothing Then
            If Not sqlReader.IsClosed Then
                sqlReader.Close()
            End If
        End If

        Try
            sqlCommand = New MySqlCommand("insert xyz (kodepengguna, namapengguna, kodetransaksi, status, jumlahedit, tanggal) values(@kodepengguna, @namapengguna, @kodetransaksi, 'EDIT SALES', @jumlahedit, @tanggal)", sqlConnection)
            sqlCommand.Parameters.AddWithValue("@kodepengguna", Form1.KODE.Caption)
            sqlCommand.Parameters.AddWithValue("@namapengguna", Form1.NAMA.Caption)
            sqlCommand.Parameters.AddWithValue("@kodetransaksi", txtkodesales.Text)
            sqlCommand.Parameters.AddWithValue("@jumlahedit", editan)
            sqlCommand.Parameters.AddWithValue("@tanggal", Format(Now(), "yyyy-MM-dd HH:mm:ss"))
            sqlReader = sqlCommand.ExecuteReader
            sqlReader.Read()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

        If sqlReader IsNot Nothing Then
            If Not sqlReader.IsClosed Then
                sqlReader.Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Logs a 'SIMPAN SALES' history row for a newly created salesman.
    ''' </summary>
    Sub tambahtrhistori()
        If sqlReader IsNot Nothing Then
            If Not sqlReader.IsClosed Then
                sqlReader.Close()
            End If
        End If
        Try
            ' The jumlahedit is fixed at 0, so the first later edit reads 0 in ambiledit and logs
            ' 1, the next edit logs 2, and so on.
            sqlCommand = New MySqlCommand("insert xyz (kodepengguna, namapengguna, kodetransaksi, status, jumlahedit, tanggal) values(@kodepengguna, @namapengguna, @kodetransaksi, 'SIMPAN SALES', 0, @tanggal)", sqlConnection)
            sqlCommand.Parameters.AddWithValue("@kodepengguna", Form1.KODE.Caption)
            sqlCommand.Parameters.AddWithValue("@namapengguna", Form1.NAMA.Caption)
            sqlCommand.Parameters.AddWithValue("@kodetransaksi", txtkodesales.Text)
            sqlCommand.Parameters.AddWithValue("@tanggal", Format(Now(), "yyyy-MM-dd HH:mm:ss"))
            sqlReader = sqlCommand.ExecuteReader
            sqlReader.Read()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        If sqlReader IsNot Nothing Then
            If Not sqlReader.IsClosed Then
                sqlReader.Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Saves the form. It first looks up kodesales in mssales. If there is no match, it inserts the
    ''' salesman; otherwise it updates it. Either way, it deletes the code's detail rows, writes
    ''' back every ListView1 row, adds a history row, refreshes the open salesman list and closes.
    ''' </summary>
    Private Sub BtnSimpanFix1_Click(sender As Object, e As EventArgs) Handles BtnSimpanFix1.Click
        EnsureAktifColumn()
        ' Reads the checkbox into AKTIF again so the saved value matches what is shown, even if
        ' AKTIF was set elsewhere.
        CEK_CENTANG()
        bukaDB()

        sqlCommand = New MySqlCommand("Select * from mssales where kodesales = @kodesales", sqlConnection)
        sqlCommand.Parameters.AddWithValue("@kodesales", txtkodesales.Text)
        sqlReader = sqlCommand.ExecuteReader()

        sqlReader.Read()

        ' Holds only when no mssales row has this code, which selects the insert path. The Else
        ' branch updates the existing row.
        If sqlReader.HasRows = 0 Then

            If sqlReader IsNot Nothing Then
                If Not sqlReader.IsClosed Then
                    sqlReader.Close()
                End If
            End If

            Try
                sqlCommand = New MySqlCommand("insert into mssales(kodesales, namasales, alamat, telp, tanggalkerja, tanggalcreated, status, aktif) values(@kodesales, @namasales, @alamat, @telp, @tanggalkerja, @tanggalcreated, @status, @aktif)", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@kodesales", txtkodesales.Text)
                sqlCommand.Parameters.AddWithValue("@namasales", txtnamasales.Text)
                sqlCommand.Parameters.AddWithValue("@alamat", txtalamat.Text)
                sqlCommand.Parameters.AddWithValue("@telp", txttelp.Text)
                sqlCommand.Parameters.AddWithValue("@tanggalkerja", Format(DateTimePicker1.Value, "yyyy-MM-dd"))
                sqlCommand.Parameters.AddWithValue("@tanggalcreated", Format(Now(), "yyyy-MM-dd"))
                ' The same flag is written to both status and aktif, so the two columns agree for
                ' rows saved here.
                sqlCommand.Parameters.AddWithValue("@status", AKTIF)
                sqlCommand.Parameters.AddWithValue("@aktif", AKTIF)
                sqlReader = sqlCommand.ExecuteReader
                sqlReader.Read()
            Catch ex As Exception
                MsgBox(ex.ToString)
            End Try

            If sqlReader IsNot Nothing Then
                If Not sqlReader.IsClosed Then
                    sqlReader.Close()
                End If
            End If

            Try
                ' Clears the code's detail rows so that the list alone decides which routes remain
                ' after the save.
                sqlCommand = New MySqlCommand("delete from mssalesdetail where kodesales= @kodesales", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@kodesales", txtkodesales.Text)
                sqlReader = sqlCommand.ExecuteReader
                sqlReader.Read()
            Catch ex As Exception
                MsgBox(ex.ToString)
            End Try

            If sqlReader IsNot Nothing Then
                If Not sqlReader.IsClosed Then
                    sqlReader.Close()
                End If
            End If

            ' After the delete, an ID lookup can match only a detail row filed under another
            ' kodesales. Such a row is updated and moved to this code; otherwise a new row is
            ' inserted.
            For i As Integer = 0 To ListView1.Items.Count - 1
                bukaDB()

                sqlCommand = New MySqlCommand("Select * from mssalesdetail where id = @id", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@id", ListView1.Items(i).SubItems(2).Text)
                sqlReader = sqlCommand.ExecuteReader()

                sqlReader.Read()

                If sqlReader.HasRows = 0 Then

                    If sqlReader IsNot Nothing Then
                        If Not sqlReader.IsClosed Then
                            sqlReader.Close()
                        End If
                    End If
                    Try
                        ' The new ID is the code followed by the list index. For example, "SLS007"
                        ' and index 2 give "SLS0072".
                        ID = txtkodesales.Text & i
                        sqlCommand = New MySqlCommand("insert into mssalesdetail(kodesales, kodejalur, tanggalcreated, ID) values(@kodesales, @kodejalur, @tanggalcreated, @id)", sqlConnection)
                        sqlCommand.Parameters.AddWithValue("@kodesales", txtkodesales.Text)
                        sqlCommand.Parameters.AddWithValue("@kodejalur", ListView1.Items(i).SubItems(0).Text)
                        sqlCommand.Parameters.AddWithValue("@tanggalcreated", Format(Now(), "yyyy-MM-dd"))
                        sqlCommand.Parameters.AddWithValue("@id", ID)
                        sqlReader = sqlCommand.ExecuteReader
                        sqlReader.Read()
                    Catch ex As Exception
                        MsgBox(ex.ToString)
                    End Try

                    If sqlReader IsNot Nothing Then
                        If Not sqlReader.IsClosed Then
                            sqlReader.Close()
                        End If
                    End If
                Else

                    If sqlReader IsNot Nothing Then
                        If Not sqlReader.IsClosed Then
                            sqlReader.Close()
                        End If
                    End If
                    Try
                        ID = txtkodesales.Text & i
                        ' Matches on the ID shown in the list, sets dlt to '0' and reassigns the
                        ' row to this code.
                        sqlCommand = New MySqlCommand("update mssalesdetail set dlt = '0', kodesales = @kodesales, kodejalur = @kodejalur where ID = @id", sqlConnection)
                        sqlCommand.Parameters.AddWithValue("@kodesales", txtkodesales.Text)
                        sqlCommand.Parameters.AddWithValue("@kodejalur", ListView1.Items(i).SubItems(0).Text)
                        sqlCommand.Parameters.AddWithValue("@id", ListView1.Items(i).SubItems(2).Text)
                        sqlReader = sqlCommand.ExecuteReader
                        sqlReader.Read()
                    Catch ex As Exception
                        MsgBox(ex.ToString)
                    End Try

                    If sqlReader IsNot Nothing Then
                        If Not sqlReader.IsClosed Then
                            sqlReader.Close()
                        End If
                    End If

                End If
            Next

            ' A new salesman gets a history row with counter 0 rather than an edit count.
            tambahtrhistori()

        Else

            ' Sets editan before the detail rows are rebuilt, because the IDs generated below
            ' include it.
            ambiledit()
            If sqlReader IsNot Nothing Then
                If Not sqlReader.IsClosed Then
                    sqlReader.Close()
                End If
            End If
            Try
                sqlCommand = New MySqlCommand("update mssales set namasales = @namasales,alamat = @alamat, telp = @telp, tanggalkerja=@tanggalkerja,tanggaledit = @tanggaledit, status = @status, aktif = @aktif where kodesales = @kodesales", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@namasales", txtnamasales.Text)
                sqlCommand.Parameters.AddWithValue("@alamat", txtalamat.Text)
                sqlCommand.Parameters.AddWithValue("@telp", txttelp.Text)
                sqlCommand.Parameters.AddWithValue("@tanggalkerja", Format(DateTimePicker1.Value, "yyyy-MM-dd"))
                sqlCommand.Parameters.AddWithValue("@tanggaledit", Format(Now(), "yyyy-MM-dd"))
                sqlCommand.Parameters.AddWithValue("@status", AKTIF)
                sqlCommand.Parameters.AddWithValue("@aktif", AKTIF)
                sqlCommand.Parameters.AddWithValue("@kodesales", txtkodesales.Text)
                sqlReader = sqlCommand.ExecuteReader
                sqlReader.Read()
            Catch ex As Exception
                MsgBox(ex.ToString)
            End Try

            If sqlReader IsNot Nothing Then
                If Not sqlReader.IsClosed Then
                    sqlReader.Close()
                End If
            End If

            Try
                ' As in the insert path, all of the code's detail rows are removed first, so
                ' routes dropped from the list are gone after the save.
                sqlCommand = New MySqlCommand("delete from mssalesdetail where kodesales= @kodesales", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@kodesales", txtkodesales.Text)
                sqlReader = sqlCommand.ExecuteReader
                sqlReader.Read()
            Catch ex As Exception
                MsgBox(ex.ToString)
            End Try

            If sqlReader IsNot Nothing Then
                If Not sqlReader.IsClosed Then
                    sqlReader.Close()
                End If
            End If

            For i As Integer = 0 To ListView1.Items.Count - 1

                bukaDB()

                sqlCommand = New MySqlCommand("Select * from mssalesdetail where ID = @id", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@id", ListView1.Items(i).SubItems(2).Text)
                sqlReader = sqlCommand.ExecuteReader()

                sqlReader.Read()

                If sqlReader.HasRows = 0 Then

                    If sqlReader IsNot Nothing Then
                        If Not sqlReader.IsClosed Then
                            sqlReader.Close()
                        End If
                    End If
                    Try
                        ' Edit-time IDs add "E-" and the edit count so they differ from
                        ' insert-time IDs. For example, code "SLS007", editan 3 and index 2 give
                        ' "SLS007E-32".
                        ID = txtkodesales.Text & "E-" & editan & i
                        sqlCommand = New MySqlCommand("insert into mssalesdetail(kodesales, kodejalur, tanggalcreated, ID) values(@kodesales, @kodejalur, @tanggalcreated, @id)", sqlConnection)
                        sqlCommand.Parameters.AddWithValue("@kodesales", txtkodesales.Text)
                        sqlCommand.Parameters.AddWithValue("@kodejalur", ListView1.Items(i).SubItems(0).Text)
                        sqlCommand.Parameters.AddWithValue("@tanggalcreated", Format(Now(), "yyyy-MM-dd"))
                        sqlCommand.Parameters.AddWithValue("@id", ID)
                        sqlReader = sqlCommand.ExecuteReader
                        sqlReader.Read()
                    Catch ex As Exception
                        MsgBox(ex.ToString)
                    End Try

                    If sqlReader IsNot Nothing Then
                        If Not sqlReader.IsClosed Then
                            sqlReader.Close()
                        End If
                    End If
                Else

                    If sqlReader IsNot Nothing Then
                        If Not sqlReader.IsClosed Then
                            sqlReader.Close()
                        End If
                    End If
                    Try
                        sqlCommand = New MySqlCommand("update mssalesdetail set dlt = '0', kodesales = @kodesales, kodejalur = @kodejalur where id = @id", sqlConnection)
                        sqlCommand.Parameters.AddWithValue("@kodesales", txtkodesales.Text)
                        sqlCommand.Parameters.AddWithValue("@kodejalur", ListView1.Items(i).SubItems(0).Text)
                        sqlCommand.Parameters.AddWithValue("@id", ListView1.Items(i).SubItems(2).Text)
                        sqlReader = sqlCommand.ExecuteReader
                        sqlReader.Read()
                    Catch ex As Exception
                        MsgBox(ex.ToString)
                    End Try

                    If sqlReader IsNot Nothing Then
                        If Not sqlReader.IsClosed Then
                            sqlReader.Close()
                        End If
                    End If

                End If
            Next
            ' Logs the edit with the same editan that was used in the IDs above.
            edittrhistori()
        End If
        If sqlReader IsNot Nothing Then
            If Not sqlReader.IsClosed Then
                sqlReader.Close()
            End If
        End If
        ' Refresh Form Daftar Sales jika sedang terbuka
        AccessControlHelper.RefreshOpenFormDataRecord(GetType(TALDEDOR.FLISTSALESMAN))
        Me.Close()
    End Sub

    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles txtnmjalur.TextChanged

    End Sub

    Private Sub LookUpJalurSales_EditValueChanged(sender As Object, e As EventArgs) Handles LookUpJalurSales.EditValueChanged
        ' Shows the route name of the current lookup selection in txtnmjalur.
        txtnmjalur.Text = LookUpJalurSales.GetColumnValue("NamaJalur")
    End Sub

    Private Sub txtnmsales_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtnmjalur.KeyPress
        ' Enter, character 13, adds the selected route to the list.
        If e.KeyChar = Chr(13) Then
            isitabel()
        End If
    End Sub

    Private Sub ListView1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListView1.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Puts the removed route's name back into the lookup text and drops the row from the list. The
    ''' removal reaches the database only on save, when the detail rows are rebuilt from the list.
    ''' The handler requires a selected item.
    ''' </summary>
    Private Sub ListView1_DoubleClick(sender As Object, e As EventArgs) Handles ListView1.DoubleClick
        LookUpJalurSales.Text = ListView1.SelectedItems(0).SubItems(1).Text
        ListView1.SelectedItems(0).Remove()
    End Sub

    Private Sub txtkodesales_EditValueChanged(sender As Object, e As EventArgs) Handles txtkodesales.EditValueChanged

    End Sub
End Class
