Imports DevExpress.XtraBars
Imports MySql.Data.MySqlClient

''' <summary>
''' List of the promo master (mspromo): code, name and active flag. Add and edit open FEDITPROMO.
''' </summary>
Public Class FLISTPROMO

    ''' <summary>
    ''' Called from Load after data_record, so the grid is already filled when the bar items are
    ''' handed to AccessControlHelper under the PROMO module key. brkeluar is not in the map and is
    ''' never passed to it.
    ''' </summary>
    Private Sub button()
        ' The export button is looked up under the REPORT key.
        AccessControlHelper.ApplyButtonAccess("PROMO", New Dictionary(Of String, BarItem) From {
            {"TAMBAH", brtambah},
            {"EDIT", bredit},
            {"HAPUS", brhapus},
            {"REPORT", brexport}
        })
    End Sub

    ''' <summary>
    ''' Locks every column the view has at the moment of the call, one by one, so the list can only
    ''' be read and never edited in place.
    ''' </summary>
    Private Sub Read_only()
        For r As Integer = 0 To GridView1.Columns.Count - 1
            GridView1.Columns(r).OptionsColumn.AllowEdit = False
        Next
    End Sub

    ''' <summary>
    ''' Builds a new DataTable on every call and binds it in place of the previous source. If the
    ''' fill fails, the message is shown and the grid keeps its old data.
    ''' </summary>
    Sub data_record()
        Try
            Call Koneksi.bukaDB()
            Dim dt As New System.Data.DataTable
            ' bredit and brhapus read the columns kodepromo and promo back from the row by these
            ' names. Renaming them in the SELECT makes those reads fail. The order by kodepromo is
            ' the initial order of the list.
            Using da As New MySqlDataAdapter("SELECT kodepromo, promo, aktif FROM mspromo ORDER BY kodepromo", Koneksi.sqlConnection)
                da.Fill(dt)
            End Using
            GridControl1.DataSource = dt
            Koneksi.ApplyGridHeaderCaps(GridView1)
            GridView1.BestFitColumns()
        Catch ex As Exception
            Koneksi.MsgBox("Gagal memuat data: " & ex.Message, MsgBoxStyle.Critical)
        Finally
            ' TutupDB sits in Finally, so it runs whether the fill succeeded or threw.
            Call Koneksi.TutupDB()
        End Try
        ' Sits outside the Try, so it also runs after a failed load and locks whatever columns the
        ' view holds then.
        Call Read_only()
    End Sub

    ''' <summary>
    ''' A negative handle means no data row is focused, for example on an empty grid or a group row.
    ''' Callers then get Nothing and show the "Pilih baris promo dulu." message instead of reading a
    ''' row.
    ''' </summary>
    Private Function GetFocusedRow() As System.Data.DataRow
        If GridView1.FocusedRowHandle < 0 Then Return Nothing
        Return GridView1.GetFocusedDataRow()
    End Function

    ''' <summary>
    ''' The list is loaded first and the button access applied second.
    ''' </summary>
    Private Sub FLISTPROMO_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call data_record()
        Call button()
    End Sub

    Private Sub brtambah_ItemClick(sender As Object, e As ItemClickEventArgs) Handles brtambah.ItemClick
        Dim f As New FEDITPROMO()
        ' ShowDialog blocks until the editor closes. The reload below runs after every close,
        ' whether anything was saved or not.
        f.ShowDialog()
        Call data_record()
    End Sub

    Private Sub bredit_ItemClick(sender As Object, e As ItemClickEventArgs) Handles bredit.ItemClick
        Dim r = GetFocusedRow()
        If r Is Nothing Then
            Koneksi.MsgBox("Pilih baris promo dulu.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        Dim f As New FEDITPROMO()
        ' Only the code and name are handed to the editor, through its text boxes, before it is
        ' shown. The aktif flag is not passed.
        f.TextEdit1.Text = Convert.ToString(r("kodepromo"))
        f.TextEdit2.Text = Convert.ToString(r("promo"))
        f.ShowDialog()
        Call data_record()
    End Sub

    ''' <summary>
    ''' The delete and its history row share one transaction.
    ''' </summary>
    Private Sub brhapus_ItemClick(sender As Object, e As ItemClickEventArgs) Handles brhapus.ItemClick
        Dim r = GetFocusedRow()
        If r Is Nothing Then
            Koneksi.MsgBox("Pilih baris promo dulu.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        ' Code and name are read before the confirmation. The question and the history row
        ' therefore use the values shown in the grid, even if the row changes later.
        Dim kode As String = Convert.ToString(r("kodepromo"))
        Dim nama As String = Convert.ToString(r("promo"))
        ' A YesNo box returns only Yes or No, so anything other than No goes on to delete.
        If Koneksi.MsgBox($"Apakah promo '{nama}' akan dihapus?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "Konfirmasi") = MsgBoxResult.No Then Exit Sub

        Call Koneksi.bukaDB()
        Using trx = Koneksi.sqlConnection.BeginTransaction()
            Try
                Using cmdDel As New MySqlCommand("DELETE FROM mspromo WHERE kodepromo=@k", Koneksi.sqlConnection, trx)
                    cmdDel.Parameters.AddWithValue("@k", kode)
                    ' If no row matches the code, the delete affects nothing and the history row
                    ' is still written and committed.
                    cmdDel.ExecuteNonQuery()
                End Using
                ' The history row gets the user code and name from Form1's captions, and
                ' kodetransaksi holds the promo code. status is "DELETE PROMO-" plus the name, so
                ' deleting a promo named Diskon writes "DELETE PROMO-Diskon". jumlahedit is fixed
                ' at 0, and tanggal is local time formatted as text.
                Using cmdAudit As New MySqlCommand("INSERT INTO xyz (kodepengguna, namapengguna, kodetransaksi, status, jumlahedit, tanggal) VALUES (@kp,@np,@kt,@st,0,@w)", Koneksi.sqlConnection, trx)
                    cmdAudit.Parameters.AddWithValue("@kp", Form1.KODE.Caption)
                    cmdAudit.Parameters.AddWithValue("@np", Form1.NAMA.Caption)
                    cmdAudit.Parameters.AddWithValue("@kt", kode)
                    cmdAudit.Parameters.AddWithValue("@st", "DELETE PROMO-" & nama)
                    cmdAudit.Parameters.AddWithValue("@w", Date.Now.ToString("yyyy-MM-dd HH:mm:ss"))
                    cmdAudit.ExecuteNonQuery()
                End Using
                trx.Commit()
            Catch ex As Exception
                ' Undoes the delete when either command throws, so no promo disappears without its
                ' xyz row.
                trx.Rollback()
                Koneksi.MsgBox("Gagal menghapus promo: " & ex.Message, MsgBoxStyle.Critical)
            Finally
                Call Koneksi.TutupDB()
            End Try
        End Using
        ' Reloads after both a commit and a rollback, so the grid shows what the table now holds.
        Call data_record()
    End Sub

    Private Sub brexport_ItemClick(sender As Object, e As ItemClickEventArgs) Handles brexport.ItemClick
        ' Printing and export to Excel are both done from this preview.
        GridControl1.ShowRibbonPrintPreview()
    End Sub

    Private Sub brkeluar_ItemClick(sender As Object, e As ItemClickEventArgs) Handles brkeluar.ItemClick
        ' The form closes only on Yes. No leaves the list open.
        If Koneksi.MsgBox("Yakin Ingin Keluar Dari List PROMO?", MsgBoxStyle.YesNo, "Exit") = MsgBoxResult.Yes Then
            Me.Close()
        End If
    End Sub

End Class
