' Lets a user create or edit a location row in mslokasi and assign it to an active division, then
' writes a matching history row to xyz. On load, isidivisi fills the division picker. On save, the
' location code decides between insert and update, and then tambahtrhistori or edittrhistori runs;
' edittrhistori first calls ambiledit to read the last edit count. Every step works through the
' shared sqlConnection, sqlCommand and sqlReader, between calls to bukaDB and TutupDB. Each step
' closes any reader still open before it issues a new command.
Imports Tabler
Imports DevExpress.XtraEditors
Imports MySql.Data.MySqlClient
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.ToolBar

Public Class FEDITLOKASI
    Sub isidivisi()
        Dim dtDivisi As New DataTable
        Try
            Call bukaDB()
            ds = New DataSet
            tabel = "select kodedivisi, namadivisi from msdivisi where dlt = '0'"
            ' The table is filled whole and the adapter is disposed before TutupDB runs in
            ' Finally.
            Using da11 As New MySql.Data.MySqlClient.MySqlDataAdapter(tabel, sqlConnection)
                da11.Fill(dtDivisi)
            End Using
        Catch ex As Exception
            MsgBox(ex.ToString)
            Exit Sub
        Finally
            Call TutupDB()
        End Try
        ' If the query fails, the error is shown and the picker is left unbound.
        With LookUpEdit1
            ' Clearing DataSource first makes the editor rebind even if it was already bound to an
            ' older table.
            .Properties.DataSource = Nothing
            .Properties.DataSource = dtDivisi
            ' Column 0 (kodedivisi) is the stored value, and the save handler later reads it back
            ' with GetColumnValue("kodedivisi"). Column 1 (namadivisi) is shown, and
            ' AutoSearchColumnIndex 1 makes typing search by name.
            .Properties.ValueMember = dtDivisi.Columns(0).ColumnName
            .Properties.DisplayMember = dtDivisi.Columns(1).ColumnName
            .Properties.AutoSearchColumnIndex = 1
            .Properties.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup
            .Properties.BestFit()
        End With
        ' Preselects the first returned division so that a save always has a division chosen when
        ' any exist.
        LookUpEdit1.ItemIndex = 0
    End Sub

    Sub tambahtrhistori()
        Try
            ' sqlReader is shared, so a reader left open by an earlier step is closed before this
            ' insert.
            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then sqlReader.Close()
            End If
            bukaDB()
            ' A new location starts its history with jumlahedit 0. edittrhistori counts up from
            ' this value.
            sqlCommand = New MySqlCommand("insert xyz (kodepengguna, namapengguna, kodetransaksi, status, jumlahedit, tanggal) values(@kodepengguna, @namapengguna, @kodetransaksi, @status, 0, @tanggal)", sqlConnection)
            sqlCommand.Parameters.AddWithValue("@kodepengguna", Form1.KODE.Caption)
            sqlCommand.Parameters.AddWithValue("@namapengguna", Form1.NAMA.Caption)
            sqlCommand.Parameters.AddWithValue("@kodetransaksi", TextEdit1.Text)
            sqlCommand.Parameters.AddWithValue("@status", "SIMPAN LOKASI-" & TextEdit2.Text)
            ' The timestamp includes seconds, so ambiledit's "order by tanggal desc" can tell
            ' apart rows written on the same day.
            sqlCommand.Parameters.AddWithValue("@tanggal", Format(Now, "yyyy-MM-dd HH:mm:ss"))
            sqlReader = sqlCommand.ExecuteReader
            sqlReader.Read()
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then sqlReader.Close()
            End If
            TutupDB()
        End Try
    End Sub

    Sub edittrhistori()
        ' This must run before the increment. For example, if the newest row holds 2, editan
        ' becomes 3 and "3" is stored. With no earlier row, editan becomes 0 and then 1.
        ambiledit()
        editan = editan + 1
        Try
            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then sqlReader.Close()
            End If
            bukaDB()
            sqlCommand = New MySqlCommand("insert xyz (kodepengguna, namapengguna, kodetransaksi, status, jumlahedit, tanggal) values(@kodepengguna, @namapengguna, @kodetransaksi, @status, @jumlahedit, @tanggal)", sqlConnection)
            sqlCommand.Parameters.AddWithValue("@kodepengguna", Form1.KODE.Caption)
            sqlCommand.Parameters.AddWithValue("@namapengguna", Form1.NAMA.Caption)
            sqlCommand.Parameters.AddWithValue("@kodetransaksi", TextEdit1.Text)
            sqlCommand.Parameters.AddWithValue("@status", "EDIT LOKASI-" & TextEdit2.Text)
            sqlCommand.Parameters.AddWithValue("@jumlahedit", CStr(editan))
            sqlCommand.Parameters.AddWithValue("@tanggal", Format(Now, "yyyy-MM-dd HH:mm:ss"))
            sqlReader = sqlCommand.ExecuteReader
            sqlReader.Read()
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then sqlReader.Close()
            End If
            TutupDB()
        End Try
    End Sub
    ''' <summary>
    ''' Takes jumlahedit from the newest history row for this location code. If no row exists,
    ''' editan is 0.
    ''' </summary>
    Sub ambiledit()
        Try
            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then sqlReader.Close()
            End If
            Call bukaDB()
            ' Reuses whatever sqlCommand object the previous step left, so sqlCommand must not be
            ' Nothing here. Parameters.Clear drops that command's earlier parameters.
            sqlCommand.Connection = sqlConnection
            sqlCommand.CommandType = System.Data.CommandType.Text
            sqlCommand.CommandText = "select jumlahedit from xyz where kodetransaksi = @kodetransaksi order by tanggal desc limit 1"
            sqlCommand.Parameters.Clear()
            sqlCommand.Parameters.AddWithValue("@kodetransaksi", TextEdit1.Text)
            sqlReader = sqlCommand.ExecuteReader
            editan = 0
            If sqlReader.HasRows Then
                While sqlReader.Read
                    ' The limit 1 means the loop runs at most once. The value is converted
                    ' implicitly into editan.
                    editan = sqlReader("jumlahedit")
                End While
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then sqlReader.Close()
            End If
            Call TutupDB()
        End Try
    End Sub
    Private Sub FEDITGUDANG_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        isidivisi()
    End Sub

    Private Sub BtnSimpanKeluarFix1_Click(sender As Object, e As EventArgs)
        ' Answering No leaves the form open with its inputs unchanged.
        If MsgBox("Yakin Ingin Keluar Dari Edit Lokasi?", MsgBoxStyle.YesNo, "Keluar") = MsgBoxResult.Yes Then
            Me.Close()
        Else
            Exit Sub
        End If
    End Sub

    Private Sub BtnSimpanFix1_Click(sender As Object, e As EventArgs) Handles BtnSimpanFix1.Click
        Try
            Dim sudahAda As Boolean
            bukaDB()
            sqlCommand = New MySqlCommand("Select * from mslokasi where kodelokasi = @kodelokasi", sqlConnection)
            sqlCommand.Parameters.AddWithValue("@kodelokasi", TextEdit1.Text)
            ' Only whether any row exists matters. The reader is closed before the next command
            ' because one connection cannot run another command while a reader is open.
            sqlReader = sqlCommand.ExecuteReader
            If sqlReader.HasRows Then
                sudahAda = True
            Else
                sudahAda = False
            End If
            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then sqlReader.Close()
            End If
            If sudahAda = False Then
                Try
                    sqlCommand = New MySqlCommand("insert into mslokasi(kodelokasi, lokasi, kodedivisi, tanggalcreated) values(@kodelokasi, @lokasi, @kodedivisi, @tanggalcreated)", sqlConnection)
                    sqlCommand.Parameters.AddWithValue("@kodelokasi", TextEdit1.Text)
                    sqlCommand.Parameters.AddWithValue("@lokasi", TextEdit2.Text)
                    ' Convert.ToString turns a missing selection into an empty string instead of
                    ' Nothing.
                    sqlCommand.Parameters.AddWithValue("@kodedivisi", Convert.ToString(LookUpEdit1.GetColumnValue("kodedivisi")))
                    ' Only the date is stored here, while history rows also carry the time.
                    sqlCommand.Parameters.AddWithValue("@tanggalcreated", Format(Now, "yyyy-MM-dd"))
                    sqlCommand.ExecuteNonQuery()
                Catch ex As Exception
                    MsgBox(ex.ToString)
                    ' Exit Sub inside the Try still runs the outer Finally, so the connection is
                    ' closed and the form stays open for a retry.
                    Exit Sub
                End Try
                ' The history entry is written only if the insert succeeded.
                Call tambahtrhistori()
            Else
                Try
                    ' Setting dlt back to '0' makes a soft-deleted location with this code active
                    ' again, instead of failing on a duplicate.
                    sqlCommand = New MySqlCommand("update mslokasi set lokasi = @lokasi, kodedivisi= @kodedivisi,tanggaledit = @tanggaledit, dlt = '0' where kodelokasi = @kodelokasi", sqlConnection)
                    sqlCommand.Parameters.AddWithValue("@lokasi", TextEdit2.Text)
                    sqlCommand.Parameters.AddWithValue("@kodedivisi", Convert.ToString(LookUpEdit1.GetColumnValue("kodedivisi")))
                    sqlCommand.Parameters.AddWithValue("@tanggaledit", Format(Now, "yyyy-MM-dd"))
                    sqlCommand.Parameters.AddWithValue("@kodelokasi", TextEdit1.Text)
                    sqlCommand.ExecuteNonQuery()
                Catch ex As Exception
                    MsgBox(ex.ToString)
                    Exit Sub
                End Try
                Call edittrhistori()
            End If
            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then sqlReader.Close()
            End If

            ' Refresh data di FLISTLOKASI jika form tersebut terbuka
            Call AccessControlHelper.RefreshOpenFormDataRecord(GetType(FLISTLOKASI))

            ' The form closes only after the save and the history write have both been attempted
            ' without an early exit.
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then sqlReader.Close()
            End If
            TutupDB()
        End Try
    End Sub
End Class
