''' <summary>
''' A form that maps each setup entry, identified by a form and deskripsi pair in mssetupakun, to an
''' account code chosen from msakun. On load, isiakun fills every lookup editor from one shared
''' account list, and five loader methods then read their group of mssetupakun rows and preselect
''' the saved codes. Each save button replaces one group: inside one transaction it deletes all rows
''' for its form value and inserts one row per editor, committing only if no step failed. All
''' database work goes through the shared sqlConnection, sqlCommand and sqlReader plus bukaDB, so
''' every method closes any open reader before it runs its next command.
''' </summary>
Public Class FSETUPAKUNSIMPANPINJAM
    ''' <summary>
    ''' Builds one DataTable of kodeakun and namaakun and binds that same instance to all eleven
    ''' lookup editors, so they all offer the same list in the same order. If the query throws, the
    ''' exception text is shown and the method returns before binding anything. The editors then
    ''' keep whatever list they had, which is none on the first load, and the loaders that run next
    ''' set EditValue on unbound editors.
    ''' </summary>
    Public Sub isiakun()
        ' The shared reader is closed first because the adapter below runs on the same
        ' sqlConnection, and a MySQL connection cannot run a new command while a reader on it is
        ' still open.
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If

        Dim dt As DataTable = New DataTable
        Try
            bukaDB()
            ds = New DataSet
            ' The filter compares the last two characters of kodeakun with the literal, so only
            ' codes whose ending differs from it are offered. Rows come back sorted by kodeakun,
            ' and that is the row order the popups show.
            tabel = "select kodeakun, namaakun from msakun where right(kodeakun,2) <> '  'order by kodeakun"
            ' Using disposes the adapter when Fill is done. Fill works on an already open
            ' connection and leaves it open; if the connection is closed, Fill opens it and closes
            ' it again itself.
            Using da As New MySql.Data.MySqlClient.MySqlDataAdapter(tabel, sqlConnection)
                da.Fill(dt)
            End Using
        Catch ex As Exception
            MsgBox(ex.ToString)
            Exit Sub
        End Try


        ' Each With block binds the same dt. Column 0 (kodeakun) is the value stored in EditValue
        ' and read back by GetColumnValue when saving, and column 1 (namaakun) is the text shown.
        ' AutoSearchColumnIndex 1 makes typed text search by name. Setting DataSource to Nothing
        ' first forces a full rebind when isiakun runs again.
        With LookUphutangbunga
            .Properties.DataSource = Nothing
            .Properties.DataSource = dt
            .Properties.ValueMember = dt.Columns(0).ColumnName
            .Properties.DisplayMember = dt.Columns(1).ColumnName
            .Properties.AutoSearchColumnIndex = 1
            .Properties.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup
            .Properties.BestFit()
        End With

        With lookupakunbebanbunga
            .Properties.DataSource = Nothing
            .Properties.DataSource = dt
            .Properties.ValueMember = dt.Columns(0).ColumnName
            .Properties.DisplayMember = dt.Columns(1).ColumnName
            .Properties.AutoSearchColumnIndex = 1
            .Properties.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup
            .Properties.BestFit()
        End With

        With lookupakunplatform
            .Properties.DataSource = Nothing
            .Properties.DataSource = dt
            .Properties.ValueMember = dt.Columns(0).ColumnName
            .Properties.DisplayMember = dt.Columns(1).ColumnName
            .Properties.AutoSearchColumnIndex = 1
            .Properties.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup
            .Properties.BestFit()
        End With

        With lookupakunasuransi
            .Properties.DataSource = Nothing
            .Properties.DataSource = dt
            .Properties.ValueMember = dt.Columns(0).ColumnName
            .Properties.DisplayMember = dt.Columns(1).ColumnName
            .Properties.AutoSearchColumnIndex = 1
            .Properties.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup
            .Properties.BestFit()
        End With

        With lookupakunbiayaadm
            .Properties.DataSource = Nothing
            .Properties.DataSource = dt
            .Properties.ValueMember = dt.Columns(0).ColumnName
            .Properties.DisplayMember = dt.Columns(1).ColumnName
            .Properties.AutoSearchColumnIndex = 1
            .Properties.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup
            .Properties.BestFit()
        End With

        With lookupakunvoucher
            .Properties.DataSource = Nothing
            .Properties.DataSource = dt
            .Properties.ValueMember = dt.Columns(0).ColumnName
            .Properties.DisplayMember = dt.Columns(1).ColumnName
            .Properties.AutoSearchColumnIndex = 1
            .Properties.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup
            .Properties.BestFit()
        End With

        ' LookUpEditpembayaran holds the KODE AKUN PLATFORM code of the PEMBAYARAN ANGSURAN group,
        ' loaded by isiakunangsuran and saved by Button6_Click.
        With LookUpEditpembayaran
            .Properties.DataSource = Nothing
            .Properties.DataSource = dt
            .Properties.ValueMember = dt.Columns(0).ColumnName
            .Properties.DisplayMember = dt.Columns(1).ColumnName
            .Properties.AutoSearchColumnIndex = 1
            .Properties.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup
            .Properties.BestFit()
        End With

        ' LookUpEdit4 holds the KODE AKUN PIUTANG code of the PEMBAYARAN DENDA group. It is loaded
        ' by isiakunPEMBAYARANDENDA and saved by Button10_Click.
        With LookUpEdit4
            .Properties.DataSource = Nothing
            .Properties.DataSource = dt
            .Properties.ValueMember = dt.Columns(0).ColumnName
            .Properties.DisplayMember = dt.Columns(1).ColumnName
            .Properties.AutoSearchColumnIndex = 1
            .Properties.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup
            .Properties.BestFit()
        End With

        ' LookUpEditPiutang and LookUpEditDenda hold the PIUTANG and PENGHASILAN codes of the
        ' PERHITUNGAN DENDA group, loaded by ISIPERHITUNGANDENDA and saved by Button8_Click.
        With LookUpEditPiutang
            .Properties.DataSource = Nothing
            .Properties.DataSource = dt
            .Properties.ValueMember = dt.Columns(0).ColumnName
            .Properties.DisplayMember = dt.Columns(1).ColumnName
            .Properties.AutoSearchColumnIndex = 1
            .Properties.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup
            .Properties.BestFit()
        End With

        With LookUpEditDenda
            .Properties.DataSource = Nothing
            .Properties.DataSource = dt
            .Properties.ValueMember = dt.Columns(0).ColumnName
            .Properties.DisplayMember = dt.Columns(1).ColumnName
            .Properties.AutoSearchColumnIndex = 1
            .Properties.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup
            .Properties.BestFit()
        End With

        With LookUpAkunPendapatanBunga
            .Properties.DataSource = Nothing
            .Properties.DataSource = dt
            .Properties.ValueMember = dt.Columns(0).ColumnName
            .Properties.DisplayMember = dt.Columns(1).ColumnName
            .Properties.AutoSearchColumnIndex = 1
            .Properties.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup
            .Properties.BestFit()
        End With

        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If

    End Sub
    ''' <summary>
    ''' Asks for confirmation. Yes closes this form and No leaves it open. Nothing is written here,
    ''' so any unsaved selection is lost on Yes.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        If MsgBox("Apakah Anda Ingin Keluar Dari Aplikasi?", MsgBoxStyle.YesNo, "Keluar") = vbYes Then
            Me.Close()
        End If
    End Sub


    ''' <summary>
    ''' isiakun must run first so the lists exist before the loaders set EditValue, which lets each
    ''' loaded code be matched against the ValueMember column. The five loaders set disjoint sets of
    ''' editors, so their order among themselves does not change the result.
    ''' </summary>
    Private Sub FSETUPAKUNSIMPANPINJAM_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        isiakun()
        ISIAKUNPINJAMAN()
        isiakunangsuran()
        ISIPERHITUNGANDENDA()
        isiakunPEMBAYARANDENDA()
        isiakunhitungbunga()
    End Sub
    ''' <summary>
    ''' Reads the four PINJAMAN rows with one query per deskripsi, each following the same steps:
    ''' close reader, bukaDB, execute, read, close. The deskripsi texts must match the ones
    ''' Button4_Click inserts character for character, or the lookup finds no row.
    ''' </summary>
    Public Sub ISIAKUNPINJAMAN()
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If

        bukaDB()

        sqlCommand.Connection = sqlConnection
        sqlCommand.CommandType = CommandType.Text
        ' Only the kodeakun column of the result is used. The form and deskripsi values are fixed
        ' literals, so nothing from user input reaches this SQL text.
        sqlCommand.CommandText = "select * from mssetupakun where form = 'PINJAMAN' and deskripsi = 'KODE AKUN PLATFORM'"
        sqlReader = sqlCommand.ExecuteReader

        If sqlReader.HasRows = True Then

            ' Every matching row overwrites EditValue, so if duplicates exist the last row
            ' returned wins. For example, rows with codes A and then B leave the editor on B. With
            ' no row, the editor keeps its current value, because nothing resets it.
            Do While sqlReader.Read
                lookupakunplatform.EditValue = sqlReader.Item("kodeakun")
            Loop

        End If

        ' Closing here is required before the next ExecuteReader, because the connection refuses a
        ' second command while this reader is open.
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If

        bukaDB()
        sqlCommand.Connection = sqlConnection
        sqlCommand.CommandType = CommandType.Text
        sqlCommand.CommandText = "select * from mssetupakun where form = 'PINJAMAN' and deskripsi = 'KODE AKUN BIAYA ADMIN'"
        sqlReader = sqlCommand.ExecuteReader

        If sqlReader.HasRows = True Then

            Do While sqlReader.Read
                lookupakunbiayaadm.EditValue = sqlReader.Item("kodeakun")
            Loop

        End If

        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If

        bukaDB()
        sqlCommand.Connection = sqlConnection
        sqlCommand.CommandType = CommandType.Text
        sqlCommand.CommandText = "select * from mssetupakun where form = 'PINJAMAN' and deskripsi = 'KODE AKUN ASURANSI'"
        sqlReader = sqlCommand.ExecuteReader

        If sqlReader.HasRows = True Then

            Do While sqlReader.Read
                lookupakunasuransi.EditValue = sqlReader.Item("kodeakun")
            Loop

        End If

        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If

        bukaDB()
        sqlCommand.Connection = sqlConnection
        sqlCommand.CommandType = CommandType.Text
        sqlCommand.CommandText = "select * from mssetupakun where form = 'PINJAMAN' and deskripsi = 'KODE AKUN VOUCHER'"
        sqlReader = sqlCommand.ExecuteReader

        If sqlReader.HasRows = True Then

            Do While sqlReader.Read
                lookupakunvoucher.EditValue = sqlReader.Item("kodeakun")
            Loop

        End If

        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
    End Sub
    ''' <summary>
    ''' Loads the PEMBAYARAN ANGSURAN group: the PLATFORM code into LookUpEditpembayaran and the
    ''' PENDAPATAN BUNGA code into LookUpAkunPendapatanBunga. It follows the same steps and the same
    ''' last-row-wins rule as ISIAKUNPINJAMAN, and pairs with Button6_Click.
    ''' </summary>
    Public Sub isiakunangsuran()
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If

        bukaDB()

        sqlCommand.Connection = sqlConnection
        sqlCommand.CommandType = CommandType.Text
        sqlCommand.CommandText = "select * from mssetupakun where form = 'PEMBAYARAN ANGSURAN' and deskripsi = 'KODE AKUN PLATFORM'"
        sqlReader = sqlCommand.ExecuteReader

        If sqlReader.HasRows = True Then

            Do While sqlReader.Read
                LookUpEditpembayaran.EditValue = sqlReader.Item("kodeakun")
            Loop

        End If

        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If

        bukaDB()
        sqlCommand.Connection = sqlConnection
        sqlCommand.CommandType = CommandType.Text
        sqlCommand.CommandText = "select * from mssetupakun where form = 'PEMBAYARAN ANGSURAN' and deskripsi = 'KODE AKUN PENDAPATAN BUNGA'"
        sqlReader = sqlCommand.ExecuteReader

        If sqlReader.HasRows = True Then

            Do While sqlReader.Read
                LookUpAkunPendapatanBunga.EditValue = sqlReader.Item("kodeakun")
            Loop

        End If

        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
    End Sub
    ''' <summary>
    ''' Loads the single PEMBAYARAN DENDA row into LookUpEdit4. The deskripsi KODE AKUN PIUTANG also
    ''' exists under PERHITUNGAN DENDA, and only the form value keeps the two rows apart.
    ''' </summary>
    Public Sub isiakunPEMBAYARANDENDA()
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If

        bukaDB()

        sqlCommand.Connection = sqlConnection
        sqlCommand.CommandType = CommandType.Text
        sqlCommand.CommandText = "select * from mssetupakun where form = 'PEMBAYARAN DENDA' and deskripsi = 'KODE AKUN PIUTANG'"
        sqlReader = sqlCommand.ExecuteReader

        If sqlReader.HasRows = True Then

            Do While sqlReader.Read
                LookUpEdit4.EditValue = sqlReader.Item("kodeakun")
            Loop

        End If

        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
    End Sub
    ''' <summary>
    ''' Loads the PERHITUNGAN DENDA group: the PIUTANG code into LookUpEditPiutang and the
    ''' PENGHASILAN code into LookUpEditDenda. It pairs with Button8_Click, which writes exactly
    ''' these two deskripsi values.
    ''' </summary>
    Public Sub ISIPERHITUNGANDENDA()
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If

        bukaDB()

        sqlCommand.Connection = sqlConnection
        sqlCommand.CommandType = CommandType.Text
        sqlCommand.CommandText = "select * from mssetupakun where form = 'PERHITUNGAN DENDA' and deskripsi = 'KODE AKUN PIUTANG'"
        sqlReader = sqlCommand.ExecuteReader

        If sqlReader.HasRows = True Then

            Do While sqlReader.Read
                LookUpEditPiutang.EditValue = sqlReader.Item("kodeakun")
            Loop

        End If

        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If

        bukaDB()

        sqlCommand.Connection = sqlConnection
        sqlCommand.CommandType = CommandType.Text
        sqlCommand.CommandText = "select * from mssetupakun where form = 'PERHITUNGAN DENDA' and deskripsi = 'KODE AKUN PENGHASILAN'"
        sqlReader = sqlCommand.ExecuteReader

        If sqlReader.HasRows = True Then

            Do While sqlReader.Read
                LookUpEditDenda.EditValue = sqlReader.Item("kodeakun")
            Loop

        End If

        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
    End Sub
    ''' <summary>
    ''' Saves the PINJAMAN group. The delete and each insert sit in their own Try, so a failing step
    ''' does not stop the later ones. The failure is recorded instead, and the single commit or
    ''' rollback decision is made at the end.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click

        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If

        bukaDB()

        Dim trans As MySql.Data.MySqlClient.MySqlTransaction = Nothing
        ' gagal turns True if any step throws and never turns back, so one failure among the five
        ' steps is enough to roll back everything.
        Dim gagal As Boolean = False
        Try
            ' Saving replaces the whole tab: every row with form PINJAMAN is deleted, then one row
            ' per editor is inserted below. The delete and the inserts share one transaction, so if
            ' any of them fails the previously saved rows are kept as they were.
            trans = sqlConnection.BeginTransaction()
            sqlCommand = New MySql.Data.MySqlClient.MySqlCommand("delete FROM  mssetupakun WHERE FORM = 'PINJAMAN'", sqlConnection, trans)
            ' A delete returns no result rows, so Read just returns False. The reader still has to
            ' be closed before the next command on the connection.
            sqlReader = sqlCommand.ExecuteReader
            sqlReader.Read()
        Catch ex As Exception
            gagal = True
            MsgBox(ex.ToString)
        End Try

        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If

        Try
            ' form and deskripsi are fixed literals inside the SQL text, and only kodeakun and the
            ' timestamp are parameters. These literals are the keys ISIAKUNPINJAMAN searches for,
            ' so changing one here without changing it there breaks loading.
            sqlCommand = New MySql.Data.MySqlClient.MySqlCommand("INSERT INTO mssetupakun(form, deskripsi, kodeakun, tanggaledit) VALUES ('" & "PINJAMAN" & "', '" & "KODE AKUN PLATFORM" & "', @kodeakun, @tanggaledit)", sqlConnection, trans)
            ' If no account is picked, GetColumnValue returns Nothing and ToString throws. The
            ' Catch shows the error and the whole save is rolled back at the end.
            sqlCommand.Parameters.AddWithValue("@kodeakun", lookupakunplatform.GetColumnValue("kodeakun").ToString())
            ' tanggaledit is sent as text in the current local time, with a four-digit year and a
            ' 24-hour clock. Each insert calls Now separately, so rows from one save can differ by
            ' a second.
            sqlCommand.Parameters.AddWithValue("@tanggaledit", Format(Now, "yyyy-MM-dd HH:mm:ss"))
            sqlReader = sqlCommand.ExecuteReader
            sqlReader.Read()
        Catch ex As Exception
            gagal = True
            MsgBox(ex.ToString)
        End Try

        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If

        Try
            ' Same pattern as the PLATFORM insert. An unselected biaya admin editor makes this
            ' step throw, which marks the whole save as failed.
            sqlCommand = New MySql.Data.MySqlClient.MySqlCommand("INSERT INTO mssetupakun(form, deskripsi, kodeakun, tanggaledit) VALUES ('" & "PINJAMAN" & "', '" & "KODE AKUN BIAYA ADMIN" & "', @kodeakun, @tanggaledit)", sqlConnection, trans)
            sqlCommand.Parameters.AddWithValue("@kodeakun", lookupakunbiayaadm.GetColumnValue("kodeakun").ToString())
            sqlCommand.Parameters.AddWithValue("@tanggaledit", Format(Now, "yyyy-MM-dd HH:mm:ss"))
            sqlReader = sqlCommand.ExecuteReader
            sqlReader.Read()
        Catch ex As Exception
            gagal = True
            MsgBox(ex.ToString)
        End Try

        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If

        Try
            sqlCommand = New MySql.Data.MySqlClient.MySqlCommand("INSERT INTO mssetupakun(form, deskripsi, kodeakun, tanggaledit) VALUES ('" & "PINJAMAN" & "', '" & "KODE AKUN ASURANSI" & "', @kodeakun, @tanggaledit)", sqlConnection, trans)
            sqlCommand.Parameters.AddWithValue("@kodeakun", lookupakunasuransi.GetColumnValue("kodeakun").ToString())
            sqlCommand.Parameters.AddWithValue("@tanggaledit", Format(Now, "yyyy-MM-dd HH:mm:ss"))
            sqlReader = sqlCommand.ExecuteReader
            sqlReader.Read()
        Catch ex As Exception
            gagal = True
            MsgBox(ex.ToString)
        End Try

        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If

        Try
            sqlCommand = New MySql.Data.MySqlClient.MySqlCommand("INSERT INTO mssetupakun(form, deskripsi, kodeakun, tanggaledit) VALUES ('" & "PINJAMAN" & "', '" & "KODE AKUN VOUCHER" & "', @kodeakun, @tanggaledit)", sqlConnection, trans)
            sqlCommand.Parameters.AddWithValue("@kodeakun", lookupakunvoucher.GetColumnValue("kodeakun").ToString())
            sqlCommand.Parameters.AddWithValue("@tanggaledit", Format(Now, "yyyy-MM-dd HH:mm:ss"))
            sqlReader = sqlCommand.ExecuteReader
            sqlReader.Read()
        Catch ex As Exception
            gagal = True
            MsgBox(ex.ToString)
        End Try

        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
        ' trans stays Nothing only when BeginTransaction itself threw. In that case there is no
        ' transaction to commit or roll back.
        If trans IsNot Nothing Then
            If gagal Then trans.Rollback() Else trans.Commit()
        End If
        ' The form closes after commit and after rollback alike, so a failed save still closes
        ' once the error boxes are dismissed. The other save handlers leave the form open.
        Me.Close()
    End Sub



    ''' <summary>
    ''' Same confirm-and-close behaviour as Button3_Click: Yes closes this form and anything else
    ''' keeps it open.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Dim konfirmasi As String
        konfirmasi = MsgBox("Apakah Anda Ingin Keluar dari aplikasi?", MsgBoxStyle.YesNo, "Exit")
        If konfirmasi = vbYes Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Saves the PEMBAYARAN ANGSURAN group with the same delete-then-insert transaction as
    ''' Button4_Click, writing the PLATFORM and PENDAPATAN BUNGA rows that isiakunangsuran reads.
    ''' The form stays open afterwards.
    ''' </summary>
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If

        bukaDB()

        Dim trans As MySql.Data.MySqlClient.MySqlTransaction = Nothing
        Dim gagal As Boolean = False
        Try
            trans = sqlConnection.BeginTransaction()
            sqlCommand = New MySql.Data.MySqlClient.MySqlCommand("delete FROM  mssetupakun WHERE FORM = 'PEMBAYARAN ANGSURAN'", sqlConnection, trans)
            sqlReader = sqlCommand.ExecuteReader
            sqlReader.Read()
        Catch ex As Exception
            gagal = True
            MsgBox(ex.ToString)
        End Try

        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If

        Try
            sqlCommand = New MySql.Data.MySqlClient.MySqlCommand("INSERT INTO mssetupakun(form, deskripsi, kodeakun, tanggaledit) VALUES ('" & "PEMBAYARAN ANGSURAN" & "', '" & "KODE AKUN PLATFORM" & "', @kodeakun, @tanggaledit)", sqlConnection, trans)
            ' An editor with no selected row makes GetColumnValue return Nothing, and ToString
            ' then throws. That sets gagal, so the old rows of this group are restored by the
            ' rollback.
            sqlCommand.Parameters.AddWithValue("@kodeakun", LookUpEditpembayaran.GetColumnValue("kodeakun").ToString())
            sqlCommand.Parameters.AddWithValue("@tanggaledit", Format(Now, "yyyy-MM-dd HH:mm:ss"))
            sqlReader = sqlCommand.ExecuteReader
            sqlReader.Read()
        Catch ex As Exception
            gagal = True
            MsgBox(ex.ToString)
        End Try

        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If

        Try
            sqlCommand = New MySql.Data.MySqlClient.MySqlCommand("INSERT INTO mssetupakun(form, deskripsi, kodeakun, tanggaledit) VALUES ('" & "PEMBAYARAN ANGSURAN" & "', '" & "KODE AKUN PENDAPATAN BUNGA" & "', @kodeakun, @tanggaledit)", sqlConnection, trans)
            sqlCommand.Parameters.AddWithValue("@kodeakun", LookUpAkunPendapatanBunga.GetColumnValue("kodeakun").ToString())
            sqlCommand.Parameters.AddWithValue("@tanggaledit", Format(Now, "yyyy-MM-dd HH:mm:ss"))
            sqlReader = sqlCommand.ExecuteReader
            sqlReader.Read()
        Catch ex As Exception
            gagal = True
            MsgBox(ex.ToString)
        End Try

        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
        ' The commit happens only when all three steps succeeded. For example, if the delete and
        ' the first insert work but the second insert throws, the rollback restores both
        ' previously saved rows and discards the new one.
        If trans IsNot Nothing Then
            If gagal Then trans.Rollback() Else trans.Commit()
        End If
    End Sub

    ''' <summary>
    ''' Confirmation before closing: Yes closes this form and anything else keeps it open.
    ''' </summary>
    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        Dim konfirmasi As String
        konfirmasi = MsgBox("Apakah Anda Yakin Ingin Keluar Dari Aplikasi?", MsgBoxStyle.YesNo, "Exit")
        If konfirmasi = vbYes Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Saves the PERHITUNGAN DENDA group in one transaction: it deletes the group's rows, then
    ''' inserts the PIUTANG row from LookUpEditPiutang and the PENGHASILAN row from LookUpEditDenda.
    ''' ISIPERHITUNGANDENDA reads exactly these rows back.
    ''' </summary>
    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If

        bukaDB()

        Dim trans As MySql.Data.MySqlClient.MySqlTransaction = Nothing
        Dim gagal As Boolean = False
        Try
            trans = sqlConnection.BeginTransaction()
            sqlCommand = New MySql.Data.MySqlClient.MySqlCommand("delete FROM  mssetupakun WHERE FORM = 'PERHITUNGAN DENDA'", sqlConnection, trans)
            sqlReader = sqlCommand.ExecuteReader
            sqlReader.Read()
        Catch ex As Exception
            gagal = True
            MsgBox(ex.ToString)
        End Try

        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If

        Try
            sqlCommand = New MySql.Data.MySqlClient.MySqlCommand("INSERT INTO mssetupakun(form, deskripsi, kodeakun, tanggaledit) VALUES ('" & "PERHITUNGAN DENDA" & "', '" & "KODE AKUN PIUTANG" & "', @kodeakun, @tanggaledit)", sqlConnection, trans)
            sqlCommand.Parameters.AddWithValue("@kodeakun", LookUpEditPiutang.GetColumnValue("kodeakun").ToString())
            sqlCommand.Parameters.AddWithValue("@tanggaledit", Format(Now, "yyyy-MM-dd HH:mm:ss"))
            sqlReader = sqlCommand.ExecuteReader
            sqlReader.Read()
        Catch ex As Exception
            gagal = True
            MsgBox(ex.ToString)
        End Try

        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If

        Try
            sqlCommand = New MySql.Data.MySqlClient.MySqlCommand("INSERT INTO mssetupakun(form, deskripsi, kodeakun, tanggaledit) VALUES ('" & "PERHITUNGAN DENDA" & "', '" & "KODE AKUN PENGHASILAN" & "', @kodeakun, @tanggaledit)", sqlConnection, trans)
            sqlCommand.Parameters.AddWithValue("@kodeakun", LookUpEditDenda.GetColumnValue("kodeakun").ToString())
            sqlCommand.Parameters.AddWithValue("@tanggaledit", Format(Now, "yyyy-MM-dd HH:mm:ss"))
            sqlReader = sqlCommand.ExecuteReader
            sqlReader.Read()
        Catch ex As Exception
            gagal = True
            MsgBox(ex.ToString)
        End Try

        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
        If trans IsNot Nothing Then
            If gagal Then trans.Rollback() Else trans.Commit()
        End If
    End Sub

    ''' <summary>
    ''' Confirmation before closing: only Yes closes this form.
    ''' </summary>
    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click
        If MsgBox("Apakah Anda Yakin Ingin Keluar?", MsgBoxStyle.YesNo, "Exit") = vbYes Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Saves the PEMBAYARAN DENDA group, which has a single row taken from LookUpEdit4. A delete
    ''' followed by one insert keeps at most one row for this form value, the one
    ''' isiakunPEMBAYARANDENDA reads.
    ''' </summary>
    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If

        bukaDB()

        Dim trans As MySql.Data.MySqlClient.MySqlTransaction = Nothing
        Dim gagal As Boolean = False
        Try
            trans = sqlConnection.BeginTransaction()
            sqlCommand = New MySql.Data.MySqlClient.MySqlCommand("delete FROM  mssetupakun WHERE FORM = 'PEMBAYARAN DENDA'", sqlConnection, trans)
            sqlReader = sqlCommand.ExecuteReader
            sqlReader.Read()
        Catch ex As Exception
            gagal = True
            MsgBox(ex.ToString)
        End Try

        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If

        Try
            sqlCommand = New MySql.Data.MySqlClient.MySqlCommand("INSERT INTO mssetupakun(form, deskripsi, kodeakun, tanggaledit) VALUES ('" & "PEMBAYARAN DENDA" & "', '" & "KODE AKUN PIUTANG" & "', @kodeakun, @tanggaledit)", sqlConnection, trans)
            sqlCommand.Parameters.AddWithValue("@kodeakun", LookUpEdit4.GetColumnValue("kodeakun").ToString())
            sqlCommand.Parameters.AddWithValue("@tanggaledit", Format(Now, "yyyy-MM-dd HH:mm:ss"))
            sqlReader = sqlCommand.ExecuteReader
            sqlReader.Read()
        Catch ex As Exception
            gagal = True
            MsgBox(ex.ToString)
        End Try

        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
        ' With only two steps, the commit requires both the delete and the single insert to
        ' succeed; otherwise the earlier row remains.
        If trans IsNot Nothing Then
            If gagal Then trans.Rollback() Else trans.Commit()
        End If

    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs)
        If MsgBox("Apakah Anda Ingin Keluar Dari Setup Akun?", MsgBoxStyle.YesNo, "Exit") = vbYes Then
            Me.Close()
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs)
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If

        bukaDB()

        Try
            sqlCommand = New MySql.Data.MySqlClient.MySqlCommand("delete FROM  mssetupakun WHERE FORM = 'SIMPANAN'", sqlConnection)
            sqlReader = sqlCommand.ExecuteReader
            sqlReader.Read()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If

    End Sub

    Private Sub XtraTabControl1_Click(sender As Object, e As EventArgs) Handles XtraTabControl1.Click

    End Sub

    ''' <summary>
    ''' Confirmation before leaving the setup: Yes closes this form and No keeps it open.
    ''' </summary>
    Private Sub Button1_Click_1(sender As Object, e As EventArgs) Handles Button1.Click
        If MsgBox("Apakah Anda Ingin Keluar Dari Setup Akun?", MsgBoxStyle.YesNo, "Exit") = vbYes Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Saves the HITUNG BUNGA group in one transaction, inserting the BEBAN BUNGA row and then the
    ''' HUTANG BUNGA row. isiakunhitungbunga finds each row by its deskripsi, so the insert order
    ''' does not affect loading.
    ''' </summary>
    Private Sub Button2_Click_1(sender As Object, e As EventArgs) Handles Button2.Click
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If

        bukaDB()

        Dim trans As MySql.Data.MySqlClient.MySqlTransaction = Nothing
        Dim gagal As Boolean = False
        Try
            trans = sqlConnection.BeginTransaction()
            sqlCommand = New MySql.Data.MySqlClient.MySqlCommand("delete FROM  mssetupakun WHERE FORM = 'HITUNG BUNGA'", sqlConnection, trans)
            sqlReader = sqlCommand.ExecuteReader
            sqlReader.Read()
        Catch ex As Exception
            gagal = True
            MsgBox(ex.ToString)
        End Try

        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If

        Try
            sqlCommand = New MySql.Data.MySqlClient.MySqlCommand("INSERT INTO mssetupakun(form, deskripsi, kodeakun, tanggaledit) VALUES ('" & "HITUNG BUNGA" & "', '" & "KODE AKUN BEBAN BUNGA" & "', @kodeakun, @tanggaledit)", sqlConnection, trans)
            sqlCommand.Parameters.AddWithValue("@kodeakun", lookupakunbebanbunga.GetColumnValue("kodeakun").ToString())
            sqlCommand.Parameters.AddWithValue("@tanggaledit", Format(Now, "yyyy-MM-dd HH:mm:ss"))
            sqlReader = sqlCommand.ExecuteReader
            sqlReader.Read()
        Catch ex As Exception
            gagal = True
            MsgBox(ex.ToString)
        End Try

        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If

        Try
            sqlCommand = New MySql.Data.MySqlClient.MySqlCommand("INSERT INTO mssetupakun(form, deskripsi, kodeakun, tanggaledit) VALUES ('" & "HITUNG BUNGA" & "', '" & "KODE AKUN HUTANG BUNGA" & "', @kodeakun, @tanggaledit)", sqlConnection, trans)
            sqlCommand.Parameters.AddWithValue("@kodeakun", LookUphutangbunga.GetColumnValue("kodeakun").ToString())
            sqlCommand.Parameters.AddWithValue("@tanggaledit", Format(Now, "yyyy-MM-dd HH:mm:ss"))
            sqlReader = sqlCommand.ExecuteReader
            sqlReader.Read()
        Catch ex As Exception
            gagal = True
            MsgBox(ex.ToString)
        End Try

        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
        If trans IsNot Nothing Then
            If gagal Then trans.Rollback() Else trans.Commit()
        End If
    End Sub
    ''' <summary>
    ''' Loads the HITUNG BUNGA group: the HUTANG BUNGA code into LookUphutangbunga and then the
    ''' BEBAN BUNGA code into lookupakunbebanbunga. It follows the same close, bukaDB, execute,
    ''' read, close steps as the other loaders.
    ''' </summary>
    Public Sub isiakunhitungbunga()
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If

        bukaDB()

        sqlCommand.Connection = sqlConnection
        sqlCommand.CommandType = CommandType.Text
        sqlCommand.CommandText = "select * from mssetupakun where form = 'HITUNG BUNGA' and deskripsi = 'KODE AKUN HUTANG BUNGA'"
        sqlReader = sqlCommand.ExecuteReader

        If sqlReader.HasRows = True Then

            Do While sqlReader.Read
                ' As in the other loaders, the last matching row decides the value, and an editor
                ' with no matching row keeps whatever it showed before.
                LookUphutangbunga.EditValue = sqlReader.Item("kodeakun")
            Loop

        End If

        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If

        bukaDB()

        sqlCommand.Connection = sqlConnection
        sqlCommand.CommandType = CommandType.Text
        sqlCommand.CommandText = "select * from mssetupakun where form = 'HITUNG BUNGA' and deskripsi = 'KODE AKUN BEBAN BUNGA'"
        sqlReader = sqlCommand.ExecuteReader

        If sqlReader.HasRows = True Then

            Do While sqlReader.Read
                lookupakunbebanbunga.EditValue = sqlReader.Item("kodeakun")
            Loop

        End If

        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
    End Sub

End Class
