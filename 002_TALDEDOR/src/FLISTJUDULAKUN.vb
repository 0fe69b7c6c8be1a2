' Lists the non-deleted account titles from msjudulakun in a read-only grid and starts add, edit,
' delete and print-preview actions from the toolbar. Loading fills the grid and then applies
' per-user button access under "JUDUL AKUN". Deleting removes the focused row's record, logs the
' removal to xyz through hapustrhistori, and then reloads the grid. The shared sqlReader is closed
' before and after each command, so the reader is free for the next call.
Imports MySql.Data.MySqlClient
Imports DevExpress.XtraEditors

Public Class FLISTJUDULAKUN
  Sub button()
    ' Each key is an access right name paired with the toolbar button it controls.
    AccessControlHelper.ApplyButtonAccess("JUDUL AKUN", New Dictionary(Of String, DevExpress.XtraBars.BarItem) From {
    {"TAMBAH", brtambah},
    {"EDIT", bredit},
    {"HAPUS", brhapus},
    {"REPORT", brexport}
})
  End Sub
  Sub Read_only()
    ' Every grid column is locked, so all changes go through FEDITJUDULAKUN.
    For a As Integer = 0 To GridView1.Columns.Count - 1
      GridView1.Columns(a).OptionsColumn.AllowEdit = False
    Next
  End Sub

  Sub data_record()
    Try
      bukaDB()
      Dim ds As New DataTable
      ' Rows flagged with dlt other than '0' are left out of the list.
      Dim da As New MySqlDataAdapter("select kodejudul, namajudul FROM msjudulakun where dlt = '0' order by kodejudul", konek)
      da.Fill(ds)
      GridControl1.DataSource = ds
      ApplyGridHeaderCaps(GridView1)
      GridView1.BestFitColumns()
    Catch ex As Exception
      MsgBox(ex.Message)
    End Try
    ' This runs even when loading fails, so any columns already in the grid stay read-only.
    Read_only()
  End Sub

  Private Sub FLISTJUDULAKUN_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    data_record()
    button()
  End Sub

  Private Sub BTNTAMBAH_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles brtambah.ItemClick
    FEDITJUDULAKUN.Show()
    ' The form is shown before kodeotomatis is called for a new record.
    FEDITJUDULAKUN.kodeotomatis()
  End Sub

  Private Sub BTNKELUAR_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles brkeluar.ItemClick
    Dim pesan As String = MsgBox("Yakin Ingin Keluar Dari List Judul Akun?", MsgBoxStyle.YesNo, "Exit")
    If pesan = vbYes Then
      Me.Close()
    End If
  End Sub

  Private Sub BTNEDIT_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles bredit.ItemClick
    If GridView1.GetFocusedDataRow Is Nothing Then Exit Sub
    Dim FEDIT As New FEDITJUDULAKUN
    ' Indexes 0 and 1 follow the query's column order, kodejudul then namajudul.
    FEDIT.TextEdit1.Text = GridView1.GetFocusedDataRow(0)
    FEDIT.TextEdit2.Text = GridView1.GetFocusedDataRow(1)
    FEDIT.ShowDialog()
  End Sub

  Private Sub BTNEXCEL_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles brexport.ItemClick
    GridControl1.ShowRibbonPrintPreview()
  End Sub

  Sub hapustrhistori()
    If Not sqlReader Is Nothing Then
      If Not sqlReader.IsClosed Then
        sqlReader.Close()
      End If
    End If
    Try
      sqlCommand = New MySqlCommand("insert xyz (kodepengguna, namapengguna, kodetransaksi, status, jumlahedit, tanggal) values(@kodepengguna, @namapengguna, @kodetransaksi, @status, 0, @tanggal)", sqlConnection)
      sqlCommand.Parameters.AddWithValue("@kodepengguna", Form1.KODE.Caption)
      sqlCommand.Parameters.AddWithValue("@namapengguna", Form1.NAMA.Caption)
      sqlCommand.Parameters.AddWithValue("@kodetransaksi", GridView1.GetFocusedDataRow(0).ToString)
      ' A title named KAS is logged as "HAPUS JUDUL AKUN-KAS"; jumlahedit is fixed at 0.
      sqlCommand.Parameters.AddWithValue("@status", "HAPUS JUDUL AKUN" & "-" & GridView1.GetFocusedDataRow(1).ToString)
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

  Private Sub BTNHAPUS_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles brhapus.ItemClick 'konfirmasi mana yg mau dihapus
    If GridView1.GetFocusedDataRow Is Nothing Then Exit Sub
    Dim pesan As String = MsgBox("Apakah Judul " & GridView1.GetFocusedDataRow.Item("namajudul") & " Akan dihapus?", MsgBoxStyle.YesNo)
    If pesan = vbYes Then
      bukaDB()
      If Not sqlReader Is Nothing Then
        If Not sqlReader.IsClosed Then
          sqlReader.Close()
        End If
      End If
      Try
        sqlCommand = New MySqlCommand("delete from msjudulakun where kodejudul = @kodejudul", sqlConnection)
        sqlCommand.Parameters.AddWithValue("@kodejudul", GridView1.GetFocusedDataRow.Item("kodejudul"))
        sqlReader = sqlCommand.ExecuteReader
        sqlReader.Read()
      Catch ex As Exception
        MsgBox(ex.ToString)
        ' On failure the method exits, so no history row is written and the grid is not reloaded.
        If Not sqlReader Is Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
        Exit Sub
      End Try
      If Not sqlReader Is Nothing Then
        If Not sqlReader.IsClosed Then sqlReader.Close()
      End If
      ' The history must be written before data_record, because it reads the code and name from
      ' the focused row, which the reload replaces.
      hapustrhistori()
      data_record()
    End If
  End Sub

End Class
