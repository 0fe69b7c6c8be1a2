Imports DevExpress.XtraBars
Imports MySql.Data.MySqlClient

''' <summary>
''' List of journal types (trtipejurnalheader): each type names the debit and credit accounts a
''' journal of that kind may use. FEDITTIPEJURNAL adds and edits them and refreshes this list.
''' </summary>
Public Class FlistTipeJurnal

    ''' <summary>
    ''' Shows or hides the ribbon items from the rights stored under "TIPE JURNAL". The REPORT right
    ''' governs brexport, the print preview.
    ''' </summary>
    Private Sub button()
        AccessControlHelper.ApplyButtonAccess(
        "TIPE JURNAL",
        New Dictionary(Of String, DevExpress.XtraBars.BarItem) From {
            {"TAMBAH", brtambah},
            {"EDIT", bredit},
            {"HAPUS", brhapus},
            {"REPORT", brexport}
        }
    )
    End Sub

    ''' <summary>
    ''' This is called at the end of each data_record, including a failed one, because every reload
    ''' assigns a new DataSource to the grid.
    ''' </summary>
    Private Sub Read_only()
        For r As Integer = 0 To GridView1.Columns.Count - 1
            GridView1.Columns(r).OptionsColumn.AllowEdit = False
        Next
    End Sub

    ''' <summary>
    ''' The whole table is reloaded and sorted by jurnal, then kodetipe. On an error only a message
    ''' is shown, and the grid keeps its previous data. The connection is closed in every case. This
    ''' Sub has no access modifier, so other forms can call it to refresh the list.
    ''' </summary>
    Sub data_record()
        Try
            Call Koneksi.bukaDB()
            Dim q = "SELECT kodetipe, jurnal, tipe, keterangan, tanggalcreated, tanggaledit FROM trtipejurnalheader ORDER BY jurnal, kodetipe"
            Dim dt As New System.Data.DataTable
            Using da As New MySqlDataAdapter(q, Koneksi.sqlConnection)
                da.Fill(dt)
            End Using
            GridControl1.DataSource = dt
            Koneksi.ApplyGridHeaderCaps(GridView1)
            GridView1.BestFitColumns()
        Catch ex As Exception
            Koneksi.MsgBox("Gagal memuat data: " & ex.Message, MsgBoxStyle.Critical)
        Finally
            Call Koneksi.TutupDB()
        End Try
        Call Read_only()
    End Sub

    ''' <summary>
    ''' A negative handle means no data row is focused, as in an empty grid. In that case Nothing is
    ''' returned, and the edit and delete handlers check for it before reading any column.
    ''' </summary>
    Private Function GetFocusedRow() As System.Data.DataRow
        If GridView1 Is Nothing OrElse GridView1.FocusedRowHandle < 0 Then Return Nothing
        Return GridView1.GetFocusedDataRow()
    End Function

    Private Sub FlistTipeJurnal_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call data_record()
        Call button()
    End Sub

    Private Sub brtambah_ItemClick(sender As Object, e As ItemClickEventArgs) Handles brtambah.ItemClick
        ' FEDITTIPEJURNAL refreshes this list itself when it saves.
        Dim f As New FEDITTIPEJURNAL()
        f.ModeForm = "NEW"
        f.Show()
        f.Focus()
    End Sub

    Private Sub bredit_ItemClick(sender As Object, e As ItemClickEventArgs) Handles bredit.ItemClick
        Dim r = GetFocusedRow()
        If r Is Nothing Then
            Koneksi.MsgBox("Pilih baris tipe jurnal dulu.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        Dim f As New FEDITTIPEJURNAL()
        f.ModeForm = "EDIT"
        ' Convert.ToString turns a DBNull kodetipe into an empty string rather than throwing.
        f.KodeTipeEdit = Convert.ToString(r("kodetipe"))
        f.Show()
        f.Focus()
    End Sub

    Private Sub brhapus_ItemClick(sender As Object, e As ItemClickEventArgs) Handles brhapus.ItemClick
        Dim r = GetFocusedRow()
        If r Is Nothing Then
            Koneksi.MsgBox("Pilih baris tipe jurnal dulu.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        Dim kode As String = Convert.ToString(r("kodetipe"))
        Dim nama As String = Convert.ToString(r("tipe"))
        ' The name is shown only in the prompt. The kode is the value the deletes use.
        If Koneksi.MsgBox($"Apakah tipe jurnal '{nama}' akan dihapus?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "Konfirmasi") = MsgBoxResult.No Then Exit Sub

        Call Koneksi.bukaDB()
        ' The detail rows, the header and the audit row are written in one transaction, so either
        ' all three are stored or none is. The details are removed before their header.
        Using trx = Koneksi.sqlConnection.BeginTransaction()
            Try
                Using cmdDet As New MySqlCommand("DELETE FROM trtipejurnaldetail WHERE kodetipe=@k", Koneksi.sqlConnection, trx)
                    cmdDet.Parameters.AddWithValue("@k", kode)
                    cmdDet.ExecuteNonQuery()
                End Using
                Using cmdHead As New MySqlCommand("DELETE FROM trtipejurnalheader WHERE kodetipe=@k", Koneksi.sqlConnection, trx)
                    cmdHead.Parameters.AddWithValue("@k", kode)
                    cmdHead.ExecuteNonQuery()
                End Using
                ' The audit row takes the user's code and name from Form1's captions. For kode
                ' TJ01 its status is "HAPUS TIPE JURNAL-TJ01", with jumlahedit 0 and the time
                ' stored as yyyy-MM-dd HH:mm:ss text.
                Using cmdAudit As New MySqlCommand("INSERT INTO xyz (kodepengguna, namapengguna, kodetransaksi, status, jumlahedit, tanggal) VALUES (@kp,@np,@kt,@st,0,@w)", Koneksi.sqlConnection, trx)
                    cmdAudit.Parameters.AddWithValue("@kp", Form1.KODE.Caption)
                    cmdAudit.Parameters.AddWithValue("@np", Form1.NAMA.Caption)
                    cmdAudit.Parameters.AddWithValue("@kt", kode)
                    cmdAudit.Parameters.AddWithValue("@st", "HAPUS TIPE JURNAL-" & kode)
                    cmdAudit.Parameters.AddWithValue("@w", Date.Now.ToString("yyyy-MM-dd HH:mm:ss"))
                    cmdAudit.ExecuteNonQuery()
                End Using
                trx.Commit()
            Catch ex As Exception
                ' The rollback undoes both deletes, so the type stays whole if the audit insert
                ' fails.
                trx.Rollback()
                Koneksi.MsgBox("Gagal menghapus tipe jurnal: " & ex.Message, MsgBoxStyle.Critical)
            Finally
                Call Koneksi.TutupDB()
            End Try
        End Using
        ' The reload runs after both a commit and a rollback, so the grid always shows what the
        ' database holds.
        Call data_record()
    End Sub

    Private Sub brexport_ItemClick(sender As Object, e As ItemClickEventArgs) Handles brexport.ItemClick
        GridControl1.ShowRibbonPrintPreview()
    End Sub

    Private Sub brkeluar_ItemClick(sender As Object, e As ItemClickEventArgs) Handles brkeluar.ItemClick
        ' The form closes only on Yes. Any other answer leaves the list open.
        If Koneksi.MsgBox("Yakin Ingin Keluar Dari List Tipe Jurnal?", MsgBoxStyle.YesNo, "Exit") = MsgBoxResult.Yes Then
            Me.Close()
        End If
    End Sub

End Class
