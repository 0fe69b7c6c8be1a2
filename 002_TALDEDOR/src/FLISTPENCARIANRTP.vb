Imports DevExpress.XtraBars
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports MySql.Data.MySqlClient

''' <summary>
''' Customer search for RTP's customer filter (RTP Button4, showcustomer = "RTP"). RTP.carinota
''' passes txtfilterpelanggan as the value of vwlistpiutang.kodepelanggan, so the chosen code is
''' written there.
''' </summary>
Public Class FLISTPENCARIANRTP

    Sub Read_only()
        ' Locks every column. It runs after each load, including a failed one.
        For i As Integer = 0 To GridView1.Columns.Count - 1
            GridView1.Columns(i).OptionsColumn.AllowEdit = False
        Next
    End Sub

    Sub data_record()
        Try
            bukaDB()
            Dim dt As New DataTable
            ' Only active customers are listed, and a null aktif counts as active. They are sorted
            ' by name for lookup.
            Using da As New MySqlDataAdapter("select KodePelanggan, NamaPelanggan, Alamat, NamaJalur, NamaSales from vwpelanggan where ifnull(aktif,'AKTIF') = 'AKTIF' order by NamaPelanggan", sqlConnection)
                da.Fill(dt)
            End Using
            GridControl1.DataSource = dt
            ApplyGridHeaderCaps(GridView1)
            GridView1.BestFitColumns()
        Catch ex As Exception
            ' On failure only the message is shown, and the grid keeps its earlier source.
            MsgBox(ex.Message)
        Finally
            TutupDB()
        End Try
        Read_only()
    End Sub

    Private Sub FLISTPENCARIANRTP_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        data_record()
    End Sub

    Sub pilihan()
        Dim row As DataRow = GridView1.GetFocusedDataRow()
        ' With no focused data row nothing happens, and the form stays open.
        If row Is Nothing Then Exit Sub
        Dim kode As String = Convert.ToString(row("KodePelanggan"))
        ' The code is written only when showcustomer is "RTP". In any other case the form still
        ' closes without writing anything.
        If showcustomer = "RTP" Then
            RTP.txtfilterpelanggan.Text = kode
        End If
        Close()
    End Sub

    Private Sub GridControl1_DoubleClick(sender As Object, e As EventArgs) Handles GridControl1.DoubleClick
        ' Converts the screen mouse position to grid coordinates. A double-click on a data row
        ' focuses that row first; elsewhere the row already focused is chosen.
        Dim xy As GridHitInfo = GridView1.CalcHitInfo(GridControl1.PointToClient(Control.MousePosition))
        If xy.InDataRow AndAlso xy.RowHandle >= 0 Then GridView1.FocusedRowHandle = xy.RowHandle
        pilihan()
    End Sub

    Private Sub GridControl1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles GridControl1.KeyPress
        ' Chr(13) is the Enter key.
        If e.KeyChar = Chr(13) Then pilihan()
    End Sub

    Private Sub brpilih_ItemClick(sender As Object, e As ItemClickEventArgs) Handles brpilih.ItemClick
        pilihan()
    End Sub

    Private Sub brkeluar_ItemClick(sender As Object, e As ItemClickEventArgs) Handles brkeluar.ItemClick
        Close()
    End Sub

End Class
