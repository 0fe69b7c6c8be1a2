' Creates or edits one account row in msakun, using cascading pick lists for title, subtitle and
' group and a lock checkbox. On load the title list is filled and its first entry chosen, which
' refills the subtitle list through its change handler, and choosing a subtitle in turn refills
' the group list. datarecord can load an existing account by the code in txtkdakun and push its
' values into those lists. Saving inserts the account when its code is absent from msakun and
' updates it otherwise, then writes a matching row to the xyz history table. Every database step
' shares the module-level sqlConnection, sqlCommand and sqlReader, so each method first closes any
' reader left open and brackets its work with bukaDB and TutupDB.
Imports System.Data.SqlClient
Imports MySql.Data.MySqlClient
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraPrinting
Public Class FEDITAKUN

    ''' <summary>
    ''' Lock flag held as text, "1" for locked and "0" otherwise; datarecord fills it from the
    ''' database, centang rewrites it from the checkbox, and the save handler writes it to msakun.
    ''' </summary>
    Public kunci As String

    ''' <summary>
    ''' Reads the live (dlt '0') account whose code is in txtkdakun and copies its title code,
    ''' subtitle code and lock flag into the form. If several rows match, the last one read wins; if
    ''' none match, both codes stay empty strings and kunci keeps whatever it held before. Errors
    ''' are shown in a message box, and the lookups are still set afterwards.
    ''' </summary>
    Sub datarecord()
        Dim kodejudul, kodesubjudul As String
        kodejudul = String.Empty : kodesubjudul = String.Empty
        Try
            ' The reader is shared across methods, and a connection with an open reader cannot run
            ' another command, so any leftover reader is closed first.
            If sqlReader IsNot Nothing Then
                If Not sqlReader.IsClosed Then
                    sqlReader.Close()
                End If
            End If
            bukaDB()
            sqlCommand.Connection = sqlConnection
            sqlCommand.CommandType = CommandType.Text
            sqlCommand.CommandText = "select * from msakun where kodeakun = @kodeakun and dlt = '0'"
            ' sqlCommand is reused here rather than recreated, so its parameters from a previous
            ' use are cleared before @kodeakun is added.
            sqlCommand.Parameters.Clear()
            sqlCommand.Parameters.AddWithValue("@kodeakun", Me.txtkdakun.Text)
            sqlReader = sqlCommand.ExecuteReader
            If sqlReader.HasRows Then
                While sqlReader.Read
                    kodejudul = sqlReader.Item("kodejudul")
                    kodesubjudul = sqlReader.Item("kodesubjudul")
                    kunci = sqlReader.Item("kunci")
                End While
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            If sqlReader IsNot Nothing Then
                If Not sqlReader.IsClosed Then
                    sqlReader.Close()
                End If
            End If
            TutupDB()
        End Try
        ' The title is set before the subtitle because a changed title fires
        ' lookupeditjudul_EditValueChanged, which reloads the subtitle list and resets it to its
        ' first row; setting the subtitle first would be overwritten.
        lookupeditjudul.EditValue = kodejudul
        lookupsubjudul.EditValue = kodesubjudul
        ' bacakunci changes cbkunci, and if the box changes state its CheckedChanged handler runs
        ' centang, which writes the same value back into kunci.
        bacakunci()
    End Sub

    ''' <summary>
    ''' Any value other than "1", including Nothing, leaves the box unchecked.
    ''' </summary>
    Sub bacakunci()
        If kunci = "1" Then
            cbkunci.Checked = True
        Else
            cbkunci.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Loads every live title into lookupeditjudul, keyed by kodejudul and displayed and searched
    ''' by namajudul. On a load error it returns before touching the control, so the previous list
    ''' stays in place.
    ''' </summary>
    Sub isilookupjudul()
        Dim dt As New DataTable
        Try
            If sqlReader IsNot Nothing Then
                If Not sqlReader.IsClosed Then
                    sqlReader.Close()
                End If
            End If
            bukaDB()
            ds = New DataSet
            tabel = "select kodejudul, namajudul from msjudulakun where dlt = '0' order by kodejudul"
            Using adapter As New MySqlDataAdapter(tabel, sqlConnection)
                adapter.Fill(dt)
            End Using
        Catch ex As Exception
            MsgBox(ex.ToString)
            Exit Sub
        Finally
            TutupDB()
        End Try
        With Me.lookupeditjudul
            .Properties.DataSource = Nothing
            .Properties.DataSource = dt
            .Properties.ValueMember = dt.Columns(0).ColumnName
            .Properties.DisplayMember = dt.Columns(1).ColumnName
            .Properties.AutoSearchColumnIndex = 1
            .Properties.BestFitMode = BestFitMode.BestFitResizePopup
            .Properties.BestFit()
        End With
        ' Selecting the first title fires the change handler that refills subtitles when the value
        ' changes; the explicit call afterwards also refills them, so the list is filled even when
        ' the selection did not change.
        lookupeditjudul.ItemIndex = 0
        isilookupsubjudul()
    End Sub

    ''' <summary>
    ''' Subtitles are filtered by the selected title's name (namajudul), not its code. A failure
    ''' anywhere, such as reading the title column when nothing is selected, is caught, reported,
    ''' and leaves the subtitle list empty.
    ''' </summary>
    Sub isilookupsubjudul()
        Dim dt As New DataTable
        Try
            If sqlReader IsNot Nothing Then
                If Not sqlReader.IsClosed Then
                    sqlReader.Close()
                End If
            End If
            bukaDB()
            ds = New DataSet
            tabel = "select kodesubjudul, subjudul from mssubjudul where namajudul = @namajudul and dlt = '0' order by kodesubjudul"
            Using adapter As New MySqlDataAdapter(tabel, sqlConnection)
                adapter.SelectCommand.Parameters.AddWithValue("@namajudul", lookupeditjudul.GetColumnValue("namajudul").ToString)
                adapter.Fill(dt)
            End Using
        Catch ex As Exception
            MsgBox(ex.ToString)
            lookupsubjudul.Properties.DataSource = Nothing
            Exit Sub
        Finally
            TutupDB()
        End Try
        With Me.lookupsubjudul
            .Properties.DataSource = Nothing
            .Properties.DataSource = dt
            .Properties.ValueMember = dt.Columns(0).ColumnName
            .Properties.DisplayMember = dt.Columns(1).ColumnName
            .Properties.AutoSearchColumnIndex = 1
            .Properties.BestFitMode = BestFitMode.BestFitResizePopup
            .Properties.BestFit()
        End With
        ' Picking the first subtitle fires lookupsubjudul_EditValueChanged when the value changes,
        ' and that handler fills the group list.
        lookupsubjudul.ItemIndex = 0
    End Sub

    ''' <summary>
    ''' Builds the group list for the chosen title and subtitle codes, with a fixed entry of code
    ''' 999 labelled NON GRUP supplied by the first half of the UNION. Because that half selects
    ''' from msgrupakun, the NON GRUP row appears only when msgrupakun holds at least one row, and
    ''' UNION collapses its repeats to one. Example: groups 101 and 102 for the pair give rows 101,
    ''' 102, 999 after sorting, and 101 becomes the default.
    ''' </summary>
    Sub isigroup()
        Dim dt As New DataTable
        Try
            If sqlReader IsNot Nothing Then
                If Not sqlReader.IsClosed Then
                    sqlReader.Close()
                End If
            End If
            bukaDB()
            ds = New DataSet
            tabel = "select 999 as kodegrup, 'NON GRUP' as grup from msgrupakun union select kodegrup, grup from msgrupakun where kodejudul = @kodejudul and kodesubjudul = @kodesubjudul order by kodegrup"
            Using adapter As New MySqlDataAdapter(tabel, sqlConnection)
                adapter.SelectCommand.Parameters.AddWithValue("@kodejudul", lookupeditjudul.GetColumnValue("kodejudul").ToString)
                adapter.SelectCommand.Parameters.AddWithValue("@kodesubjudul", lookupsubjudul.GetColumnValue("kodesubjudul").ToString)
                adapter.Fill(dt)
            End Using
        Catch ex As Exception
            MsgBox(ex.ToString)
            LookGroup.Properties.DataSource = Nothing
            Exit Sub
        Finally
            TutupDB()
        End Try
        With Me.LookGroup
            .Properties.DataSource = Nothing
            .Properties.DataSource = dt
            .Properties.ValueMember = dt.Columns(0).ColumnName
            .Properties.DisplayMember = dt.Columns(1).ColumnName
            .Properties.AutoSearchColumnIndex = 1
            .Properties.BestFitMode = BestFitMode.BestFitResizePopup
            .Properties.BestFit()
        End With
        LookGroup.ItemIndex = 0
    End Sub

    ''' <summary>
    ''' Load only fills titles; subtitles and groups follow through the change-handler cascade, and
    ''' cbonormal starts at its first item.
    ''' </summary>
    Private Sub FEDITAKUN_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        isilookupjudul()
        cbonormal.SelectedIndex = 0
    End Sub

    Private Sub BtnSimpanKeluarFix1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim tanya As String
        tanya = MsgBox("Yakin Ingin Keluar Dari Edit Akun?", MsgBoxStyle.YesNo, "Exit")
        If tanya = vbYes Then
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Mirror of bacakunci: turns the checkbox state into the "1"/"0" text stored in msakun.
    ''' </summary>
    Sub centang()
        If cbkunci.Checked = True Then
            kunci = "1"
        Else
            kunci = "0"
        End If
    End Sub

    Private Sub cbaktif_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbkunci.CheckedChanged
        centang()
    End Sub

    ''' <summary>
    ''' Logs creation of the account in xyz with jumlahedit 0, the current user's code and name
    ''' taken from Form1's KODE and NAMA captions, and the account name inside the status text.
    ''' </summary>
    Sub tambahtrhistori()
        Try
            If sqlReader IsNot Nothing Then
                If Not sqlReader.IsClosed Then
                    sqlReader.Close()
                End If
            End If
            bukaDB()
            sqlCommand = New MySqlCommand("insert xyz (kodepengguna, namapengguna, kodetransaksi, status, jumlahedit, tanggal) " & _
                                          "values(@kodepengguna, @namapengguna, @kodetransaksi, @status, 0, @tanggal)", sqlConnection)
            sqlCommand.Parameters.AddWithValue("@kodepengguna", Form1.KODE.Caption)
            sqlCommand.Parameters.AddWithValue("@namapengguna", Form1.NAMA.Caption)
            sqlCommand.Parameters.AddWithValue("@kodetransaksi", txtkdakun.Text)
            sqlCommand.Parameters.AddWithValue("@status", "SIMPAN AKUN-" & txtnamaakun.Text)
            ' The yyyy-MM-dd HH:mm:ss text sorts in time order, which ambiledit relies on when it
            ' orders by tanggal descending.
            sqlCommand.Parameters.AddWithValue("@tanggal", Format(Now, "yyyy-MM-dd HH:mm:ss"))
            sqlReader = sqlCommand.ExecuteReader
            sqlReader.Read()
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            If sqlReader IsNot Nothing Then
                If Not sqlReader.IsClosed Then
                    sqlReader.Close()
                End If
            End If
            TutupDB()
        End Try
    End Sub

    ''' <summary>
    ''' Logs an edit in xyz with a running count of edits for this account code.
    ''' </summary>
    Sub edittrhistori()
        ambiledit()
        ' ambiledit has just loaded the newest count, so a last row with jumlahedit 2 produces a
        ' new row with 3. If the account has no history row, editan is 0 and the row gets 1.
        editan = editan + 1
        Try
            If sqlReader IsNot Nothing Then
                If Not sqlReader.IsClosed Then
                    sqlReader.Close()
                End If
            End If
            bukaDB()
            sqlCommand = New MySqlCommand("insert xyz (kodepengguna, namapengguna, kodetransaksi, status, jumlahedit, tanggal) " & _
                                                  "values(@kodepengguna, @namapengguna, @kodetransaksi, @status, @jumlahedit, @tanggal)", sqlConnection)
            sqlCommand.Parameters.AddWithValue("@kodepengguna", Form1.KODE.Caption)
            sqlCommand.Parameters.AddWithValue("@namapengguna", Form1.NAMA.Caption)
            sqlCommand.Parameters.AddWithValue("@kodetransaksi", txtkdakun.Text)
            sqlCommand.Parameters.AddWithValue("@status", "EDIT AKUN-" & txtnamaakun.Text)
            sqlCommand.Parameters.AddWithValue("@jumlahedit", CStr(editan))
            sqlCommand.Parameters.AddWithValue("@tanggal", Format(Now, "yyyy-MM-dd HH:mm:ss"))
            sqlReader = sqlCommand.ExecuteReader
            sqlReader.Read()
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            If sqlReader IsNot Nothing Then
                If Not sqlReader.IsClosed Then
                    sqlReader.Close()
                End If
            End If
            TutupDB()
        End Try
    End Sub

    ''' <summary>
    ''' Puts into editan the jumlahedit of the newest xyz row for this account code, or 0 when there
    ''' is none. editan is reset only after the query runs, so an error before that point leaves its
    ''' previous value.
    ''' </summary>
    Sub ambiledit()
        Try
            If sqlReader IsNot Nothing Then
                If Not sqlReader.IsClosed Then
                    sqlReader.Close()
                End If
            End If
            bukaDB()
            sqlCommand.Connection = sqlConnection
            sqlCommand.CommandType = CommandType.Text
            ' Descending tanggal with limit 1 returns only the latest entry, so the loop below
            ' reads at most once.
            sqlCommand.CommandText = "select jumlahedit from xyz where kodetransaksi = @kodetransaksi order by tanggal desc limit 1"
            sqlCommand.Parameters.Clear()
            sqlCommand.Parameters.AddWithValue("@kodetransaksi", txtkdakun.Text)
            sqlReader = sqlCommand.ExecuteReader
            editan = 0
            If sqlReader.HasRows Then
                While sqlReader.Read
                    editan = sqlReader.Item("jumlahedit")
                End While
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            If sqlReader IsNot Nothing Then
                If Not sqlReader.IsClosed Then
                    sqlReader.Close()
                End If
            End If
            TutupDB()
        End Try
    End Sub

    ''' <summary>
    ''' Saves the form: centang first syncs kunci with the checkbox, then the account code's
    ''' presence in msakun, regardless of dlt, decides between insert and update.
    ''' </summary>
    Private Sub BtnSimpanFix1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSimpanFix1.Click
        Try
            centang()
            bukaDB()
            sqlCommand = New MySqlCommand("Select * from msakun where kodeakun = @kodeakun", sqlConnection)
            sqlCommand.Parameters.AddWithValue("@kodeakun", txtkdakun.Text)
            sqlReader = sqlCommand.ExecuteReader()
            ' ada is True when any row, including one marked deleted, has this code; the reader is
            ' closed at once so the same connection can run the insert or update.
            Dim ada As Boolean = sqlReader.Read
            If sqlReader IsNot Nothing Then
                If Not sqlReader.IsClosed Then
                    sqlReader.Close()
                End If
            End If
            If Not ada Then
                Try
                    ' New accounts start with D and K at 0 and get tanggalcreated as a date-only
                    ' string; both the names and the codes of title, subtitle and group are
                    ' stored.
                    sqlCommand = New MySqlCommand("insert into msakun (kodeakun, namaakun, normal, D, K, kunci, judul, subjudul, tanggalcreated, kodejudul, kodesubjudul, kodegrup, grup) " & _
                                                    "values(@kodeakun, @namaakun, @normal, 0, 0, @kunci, @judul, @subjudul, @tanggal, @kodejudul, @kodesubjudul, @kodegrup, @grup)", sqlConnection)
                    sqlCommand.Parameters.AddWithValue("@kodeakun", txtkdakun.Text)
                    sqlCommand.Parameters.AddWithValue("@namaakun", txtnamaakun.Text)
                    sqlCommand.Parameters.AddWithValue("@normal", cbonormal.Text)
                    sqlCommand.Parameters.AddWithValue("@kunci", kunci)
                    sqlCommand.Parameters.AddWithValue("@judul", lookupeditjudul.GetColumnValue("namajudul").ToString)
                    sqlCommand.Parameters.AddWithValue("@subjudul", lookupsubjudul.GetColumnValue("subjudul").ToString)
                    sqlCommand.Parameters.AddWithValue("@tanggal", Format(Now, "yyyy-MM-dd"))
                    sqlCommand.Parameters.AddWithValue("@kodejudul", lookupeditjudul.GetColumnValue("kodejudul").ToString)
                    sqlCommand.Parameters.AddWithValue("@kodesubjudul", lookupsubjudul.GetColumnValue("kodesubjudul").ToString)
                    sqlCommand.Parameters.AddWithValue("@kodegrup", LookGroup.GetColumnValue("kodegrup").ToString)
                    sqlCommand.Parameters.AddWithValue("@grup", LookGroup.GetColumnValue("grup").ToString)
                    sqlReader = sqlCommand.ExecuteReader()
                    sqlReader.Read()
                Catch ex As Exception
                    MsgBox(ex.ToString)
                    ' Exit Sub skips the history row and the form stays open, but the outer
                    ' Finally still closes the reader and runs TutupDB.
                    Exit Sub
                End Try
                If sqlReader IsNot Nothing Then
                    If Not sqlReader.IsClosed Then
                        sqlReader.Close()
                    End If
                End If
                tambahtrhistori()
            Else
                Try
                    ' The update also sets D and K to 0 and dlt to '0', so saving a code that was
                    ' marked deleted brings it back as a live account; tanggaledit records the
                    ' date.
                    sqlCommand = New MySqlCommand("update msakun set namaakun = @namaakun, " & _
                                                    "normal = @normal, " & _
                                                    "D= 0, " & _
                                                    "K= 0, " & _
                                                    "kunci = @kunci, " & _
                                                    "judul = @judul, " & _
                                                    "subjudul = @subjudul, " & _
                                                    " tanggaledit = @tanggal, " & _
                                                    "kodejudul=@kodejudul, " & _
                                                    "kodesubjudul=@kodesubjudul, " & _
                                                    "dlt = '0', " & _
                                                    "kodegrup = @kodegrup, " & _
                                                    "grup = @grup " & _
                                                    "where kodeakun = @kodeakun", sqlConnection)
                    sqlCommand.Parameters.AddWithValue("@namaakun", txtnamaakun.Text)
                    sqlCommand.Parameters.AddWithValue("@normal", cbonormal.Text)
                    sqlCommand.Parameters.AddWithValue("@kunci", kunci)
                    sqlCommand.Parameters.AddWithValue("@judul", lookupeditjudul.GetColumnValue("namajudul").ToString)
                    sqlCommand.Parameters.AddWithValue("@subjudul", lookupsubjudul.GetColumnValue("subjudul").ToString)
                    sqlCommand.Parameters.AddWithValue("@tanggal", Format(Now, "yyyy-MM-dd"))
                    sqlCommand.Parameters.AddWithValue("@kodejudul", lookupeditjudul.GetColumnValue("kodejudul").ToString)
                    sqlCommand.Parameters.AddWithValue("@kodesubjudul", lookupsubjudul.GetColumnValue("kodesubjudul").ToString)
                    sqlCommand.Parameters.AddWithValue("@kodegrup", LookGroup.GetColumnValue("kodegrup").ToString)
                    sqlCommand.Parameters.AddWithValue("@grup", LookGroup.GetColumnValue("grup").ToString)
                    sqlCommand.Parameters.AddWithValue("@kodeakun", txtkdakun.Text)
                    sqlReader = sqlCommand.ExecuteReader()
                    sqlReader.Read()
                Catch ex As Exception
                    MsgBox(ex.ToString)
                    Exit Sub
                End Try
                If sqlReader IsNot Nothing Then
                    If Not sqlReader.IsClosed Then
                        sqlReader.Close()
                    End If
                End If
                ' edittrhistori runs ambiledit first, which reads the count from the latest
                ' history row for this code.
                edittrhistori()
            End If
            If sqlReader IsNot Nothing Then
                If Not sqlReader.IsClosed Then
                    sqlReader.Close()
                End If
            End If
            ' Refresh an open FLISTAKUN so the changed account is visible immediately
            AccessControlHelper.RefreshOpenFormDataRecord(GetType(FLISTAKUN))
            ' The form closes only when the save path reaches here; errors from the outer block
            ' show ex.Message and leave it open.
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            If sqlReader IsNot Nothing Then
                If Not sqlReader.IsClosed Then
                    sqlReader.Close()
                End If
            End If
            TutupDB()
        End Try
    End Sub

    ''' <summary>
    ''' Each title change refills subtitles, which in turn refills groups, so the three lists follow
    ''' one another.
    ''' </summary>
    Private Sub lookupeditjudul_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lookupeditjudul.EditValueChanged
        isilookupsubjudul()
    End Sub

    ''' <summary>
    ''' Each subtitle change refills the group list for the current title and subtitle codes.
    ''' </summary>
    Private Sub lookupsubjudul_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lookupsubjudul.EditValueChanged
        isigroup()
    End Sub
End Class
