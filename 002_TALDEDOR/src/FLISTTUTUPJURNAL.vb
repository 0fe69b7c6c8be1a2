' Lists the closed-book months in mstutupbuku for the year in TXTTAHUN and lets the user add,
' reopen and print them, and keep a grid layout. Reopening a month runs in a fixed order on the
' shared sqlConnection: staged drafts and their posted adjustment journals are undone in one
' transaction, the mstutupbuku row is deleted, a history row is written, and then the grid
' reloads. The grid layout is saved to and restored from an XML file, and each restore is followed
' by switching the footer off.
Imports MySql.Data.MySqlClient
Imports DevExpress.XtraGrid
Imports DevExpress.XtraBars
Imports System.IO

Public Class FLISTTUTUPJURNAL

    ''' <summary>
    ''' A relative path, so the layout file is read and written in the process's current working
    ''' directory.
    ''' </summary>
    Private Const filename As String = "listtutupjurnal.xml"

    Public Sub button()

        ' Pairs the permission keys TAMBAH, HAPUS and REPORT under "TUTUP JURNAL" with the add,
        ' reopen and print-preview bar items.
        AccessControlHelper.ApplyButtonAccess(
            "TUTUP JURNAL",
            New Dictionary(Of String, BarItem) From {
            {"TAMBAH", BRTAMBAH},
            {"HAPUS", BRHAPUS},
            {"REPORT", BarButtonItem1}
        }
        )
    End Sub
    ' Cek eksistensi tabel saat runtime (aman untuk environment dev/prod)
    Private Function TableExists(ByVal tableName As String) As Boolean
        Try
            Using cmd As New MySqlCommand(
                "SELECT COUNT(*) FROM information_schema.tables " &
                "WHERE table_schema = DATABASE() AND table_name = @table",
                sqlConnection
            )
                cmd.Parameters.AddWithValue("@table", tableName)
                ' COUNT(*) is 0 or 1 for one name in the current schema, so any positive count
                ' means the table is present.
                Return Convert.ToInt32(cmd.ExecuteScalar()) > 0
            End Using
        Catch
            ' Any error here, such as a closed connection, reads as "table missing", so the caller
            ' then skips the rollback silently.
            Return False
        End Try
    End Function

    Private Sub RollbackDraftDanJurnalPenyesuaian(ByVal bulan As Integer, ByVal tahun As Integer)
        ' Jika tabel draft tidak ada (environment lama / belum upgrade), lewati saja
        If Not TableExists("trjurnal_staging_header") Then Exit Sub

        Dim approver As String = ""
        Try
            ' If Form1.KODE cannot be read, the staging rows are stamped with an empty approver
            ' instead of failing.
            approver = Form1.KODE.Caption
        Catch
        End Try

        Using trx = sqlConnection.BeginTransaction()
            ' The three journal and staging updates must run in this order. The first two find
            ' journals through staging headers that are still POSTED, so marking the headers
            ' ROLLEDBACK first would leave the posted journals untouched.
            Try
                ' Batalkan jurnal penyesuaian yang sudah diposting agar nominal kembali seperti sebelum scheduler jalan
                Using cmd As New MySqlCommand("UPDATE trjurnalheader h " & _
                                              "JOIN trjurnal_staging_header s ON s.posted_jurnal = h.kodejurnal " & _
                                              "SET h.DLT='1', h.tutup=0, h.tanggaledit=NOW() " & _
                                              "WHERE s.periode_bulan=@bulan AND s.periode_tahun=@tahun  " & _
                                              " AND COALESCE(s.status_approval,'')='POSTED'", sqlConnection, trx)
                    cmd.Parameters.AddWithValue("@bulan", bulan)
                    cmd.Parameters.AddWithValue("@tahun", tahun)
                    cmd.ExecuteNonQuery()
                End Using

                Using cmd As New MySqlCommand("UPDATE trjurnaldetail d " & _
                                              "JOIN trjurnal_staging_header s ON s.posted_jurnal = d.kodejurnal " & _
                                              "SET d.DLT='1' " & _
                                              "WHERE s.periode_bulan=@bulan AND s.periode_tahun=@tahun  " & _
                                              " AND COALESCE(s.status_approval,'')='POSTED'", sqlConnection, trx)
                    cmd.Parameters.AddWithValue("@bulan", bulan)
                    cmd.Parameters.AddWithValue("@tahun", tahun)
                    cmd.ExecuteNonQuery()
                End Using

                ' Tandai draft terkait sebagai rollback/cancel agar bisa di-reuse di run-berikutnya
                Using cmd As New MySqlCommand("UPDATE trjurnal_staging_header " & _
                                              "SET status_approval = CASE WHEN COALESCE(posted_jurnal,'') <> '' " & _
                                              "THEN 'ROLLEDBACK' ELSE 'CANCELLED' END, " & _
                                              "    approved_by = @approved_by, approved_at = NOW() " & _
                                              "WHERE periode_bulan=@bulan AND periode_tahun=@tahun  " & _
                                              " AND COALESCE(status_approval,'') NOT IN ('ROLLEDBACK','CANCELLED')", _
                                              sqlConnection, trx)
                    cmd.Parameters.AddWithValue("@bulan", bulan)
                    cmd.Parameters.AddWithValue("@tahun", tahun)
                    cmd.Parameters.AddWithValue("@approved_by", approver)
                    ' Headers already ROLLEDBACK or CANCELLED are excluded, so a repeated reopen
                    ' keeps their first approved_by and approved_at. For example, a header with
                    ' posted_jurnal set becomes ROLLEDBACK, while one with a null or empty
                    ' posted_jurnal becomes CANCELLED.
                    cmd.ExecuteNonQuery()
                End Using

                ' Tandai detail staging sebagai terhapus agar tidak muncul di UI
                If TableExists("trjurnal_staging_detail") Then
                    ' Unlike the header update, this marks every staging detail of the period,
                    ' whatever its header's status.
                    Using cmd As New MySqlCommand("UPDATE trjurnal_staging_detail d " & _
                                                  "JOIN trjurnal_staging_header h ON h.draft_no = d.draft_no " & _
                                                  "SET d.DLT='1' " & _
                                                  "WHERE h.periode_bulan=@bulan AND h.periode_tahun=@tahun", _
                                                  sqlConnection, trx)
                        cmd.Parameters.AddWithValue("@bulan", bulan)
                        cmd.Parameters.AddWithValue("@tahun", tahun)
                        cmd.ExecuteNonQuery()
                    End Using
                End If

                trx.Commit()
            Catch
                Try : trx.Rollback() : Catch : End Try
                ' The exception is rethrown so the caller's Catch handles it and the mstutupbuku
                ' delete and history insert after the call never run.
                Throw
            End Try
        End Using
    End Sub

    Public Sub Read_only()
        For i As Integer = 0 To GridView1.Columns.Count - 1
            ' data_record calls this after every reload, so the columns present after each refresh
            ' are locked against editing.
            GridView1.Columns(i).OptionsColumn.AllowEdit = False
        Next
    End Sub

    Private Sub SetupFooter()
        GridView1.GroupSummary.Clear()
        GridView1.OptionsView.ShowFooter = False
    End Sub


    Public Sub data_record()
        Try
            Call bukaDB()
            ' CInt throws on a non-numeric year. The Catch then shows the message and leaves the
            ' previous grid data in place, while Read_only below still runs.
            Dim da As New MySqlDataAdapter("select Bulan, Tahun, TanggalCreated, TanggalEdit FROM mstutupbuku WHERE Tahun = '" & CInt(TXTTAHUN.EditValue) & "' order by Bulan", konek)
            Dim Dt As New DataTable
            da.Fill(Dt)
            GridControl1.DataSource = Dt
            GridView1.BestFitColumns()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        Read_only()
    End Sub

    Private Sub FLISTTUTUPJURNAL_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The year box starts at the current year as a four-digit string, so the first load shows
        ' this year's months.
        TXTTAHUN.EditValue = Format(Now, "yyyy")
        data_record()
        If File.Exists(filename) Then
            ' The saved layout is applied after the data is bound, so it can reach the columns
            ' created by the load.
            GridControl1.MainView.RestoreLayoutFromXml(filename)
        End If
        button()
        ' Runs last so a footer stored in the restored XML is switched off again.
        SetupFooter()
    End Sub

    Private Sub BarButtonItem12_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BRTAMBAH.ItemClick
        FEDITTUTUPJURNAL.Show()
    End Sub

    Sub hapustrhistori()
        ' Pastikan reader lama tertutup, karena connection bersifat global
        If Not (sqlReader Is Nothing) Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
        Try
            sqlCommand = New MySqlCommand("insert xyz (kodepengguna, namapengguna, kodetransaksi, status, jumlahedit, tanggal) values(@kodepengguna, @namapengguna, @kodetransaksi, @status, 0, @tanggal)", sqlConnection)
            sqlCommand.Parameters.AddWithValue("@kodepengguna", Form1.KODE.Caption)
            sqlCommand.Parameters.AddWithValue("@namapengguna", Form1.NAMA.Caption())
            ' Item(0) and Item(1) are Bulan and Tahun by their position in data_record's SELECT.
            ' For month 3 of 2023 this stores kodetransaksi "3" and status "HAPUS TUTUP
            ' JURNAL-2023".
            sqlCommand.Parameters.AddWithValue("@kodetransaksi", GridView1.GetFocusedDataRow().Item(0).ToString())
            sqlCommand.Parameters.AddWithValue("@status", "HAPUS TUTUP JURNAL-" & GridView1.GetFocusedDataRow().Item(1).ToString())
            sqlCommand.Parameters.AddWithValue("@tanggal", Format(Now, "yyyy-MM-dd HH:mm:ss"))
            ' The reader is closed right after reading so the shared connection is free for the
            ' next command.
            sqlReader = sqlCommand.ExecuteReader
            sqlReader.Read()
        Catch ex As Exception
            ' Errors are only shown, not rethrown, so a failed history insert does not undo the
            ' reopen already done.
            MsgBox(ex.ToString)
        End Try

        If Not (sqlReader Is Nothing) Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
    End Sub

    Private Sub BarButtonItem14_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BRHAPUS.ItemClick
        If GridView1.GetFocusedDataRow() Is Nothing Then Exit Sub
        ' The result 6 is MsgBoxResult.Yes, so only a Yes answer goes on to reopen the month.
        If MsgBox("Apakah Bulan " & GridView1.GetFocusedDataRow().Item("bulan") & " dan tahun " & GridView1.GetFocusedDataRow().Item("tahun") & " Akan dihapus?", vbYesNo) = 6 Then
            Dim bulan As Integer = 0
            Dim tahun As Integer = 0
            Try
                ' The month and year are read before any database work, so a non-numeric cell
                ' stops the flow before anything is changed.
                bulan = Convert.ToInt32(GridView1.GetFocusedDataRow().Item("bulan"))
                tahun = Convert.ToInt32(GridView1.GetFocusedDataRow().Item("tahun"))

                Call bukaDB()

                ' Rollback draft staging + jurnal penyesuaian bila tutup buku dibatalkan
                RollbackDraftDanJurnalPenyesuaian(bulan, tahun)

                Using sqlCommand = New MySqlCommand("delete from mstutupbuku where bulan = @bulan and tahun = @tahun", sqlConnection)
                    sqlCommand.Parameters.AddWithValue("@bulan", bulan)
                    sqlCommand.Parameters.AddWithValue("@tahun", tahun)
                    sqlCommand.ExecuteNonQuery()
                End Using
                ' The history row is written on the still open shared connection, once the month is reopened.
                Call hapustrhistori()
            Catch ex As Exception
                MsgBox(ex.ToString)
            Finally
                If Not (sqlReader Is Nothing) Then
                    If Not sqlReader.IsClosed Then sqlReader.Close()
                End If
                Try
                    ' Errors while closing are swallowed so they cannot hide the outcome already
                    ' reported above.
                    Call TutupDB()
                Catch
                End Try
            End Try
            ' Reloads whether the reopen succeeded or failed, so the grid always shows the current
            ' table.
            Call data_record()
        End If
    End Sub

    Private Sub BarButtonItem1_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarButtonItem1.ItemClick
        GridControl1.ShowRibbonPrintPreview()
    End Sub

    Private Sub BarButtonItem15_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarButtonItem15.ItemClick
        ' Compares the dialog result as a number against vbYes, so only Yes closes the form.
        If CDbl(MsgBox("Yakin Ingin Keluar Dari List Tutup Buku?", vbYesNo, "Exit")) = vbYes Then
            Me.Close()
        End If
    End Sub

    Private Sub btnSaveTemplate_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnSaveTemplate.ItemClick
        ' Pastikan footer TIDAK muncul sebelum simpan template
        GridView1.GroupSummary.Clear()
        GridView1.OptionsView.ShowFooter = False

        ' The footer is cleared just before saving, so the XML never stores a footer that would
        ' come back on restore.
        GridControl1.MainView.SaveLayoutToXml(filename)

        ' Layout kembali ke "tanpa footer" sesuai setting di atas.
        SetupFooter()
    End Sub

    Private Sub btnOpenTemplate_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnOpenTemplate.ItemClick
        If File.Exists(filename) Then
            ' The restored XML can turn the footer back on, so SetupFooter right after clears it
            ' again.
            GridControl1.MainView.RestoreLayoutFromXml(filename)
            ' Saat template dibuka, pastikan footer tetap non-aktif
            SetupFooter()
        Else
            ' Feedback agar tidak terkesan tidak melakukan apa-apa
            PopupHelper.Show("Template belum tersimpan.")
        End If
    End Sub


End Class
