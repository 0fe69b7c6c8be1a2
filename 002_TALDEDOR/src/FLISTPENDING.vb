Imports DevExpress.XtraBars
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports MySql.Data.MySqlClient

''' <summary>
''' Parked cashier sales and open sales orders (trsoheader, status PENDING or ORDER) with their
''' lines. From FKASIR (LIST PENDING) PILIH hands the chosen code back in _kodeSoTerpilih; from the
''' menu (PERSIAPAN BARANG ORDER PENJUALAN) it only lists the orders to prepare.
''' </summary>
Public Class FLISTPENDING
    Public _kodeSoTerpilih As String = ""
    Private _referensiKasir As FKASIR = Nothing

    ' Method to set the form reference
    Friend Sub SetReferensiKasir(formKasir As FKASIR)
        _referensiKasir = formKasir
    End Sub

    Sub button()
        AccessControlHelper.ApplyButtonAccess("PENDING ORDER PENJUALAN", New Dictionary(Of String, BarItem) From {
            {"HAPUS", brhapus}
        })
        ' PILIH only makes sense when a cashier is waiting for the choice.
        brpilih.Visibility = If(_referensiKasir Is Nothing, BarItemVisibility.Never, BarItemVisibility.Always)
    End Sub

    Sub Read_only()
        For i As Integer = 0 To GridView1.Columns.Count - 1
            GridView1.Columns(i).OptionsColumn.AllowEdit = False
        Next
        For i As Integer = 0 To GridView2.Columns.Count - 1
            GridView2.Columns(i).OptionsColumn.AllowEdit = False
        Next
    End Sub

    Sub data_record()
        Try
            bukaDB()
            Dim dt As New DataTable
            Using da As New MySqlDataAdapter("select h.kodeso as KodeSO, h.tanggalcreated as Tanggal, h.kodepelanggan as KodePelanggan, p.namapelanggan as NamaPelanggan, h.status as Status, h.catatan as Catatan, h.total as Total from trsoheader h left join mspelanggan p on p.kodepelanggan = h.kodepelanggan where upper(ifnull(h.status,'')) in ('PENDING','ORDER') and ifnull(h.kodesi,'') = '' order by h.tanggalcreated desc", sqlConnection)
                da.Fill(dt)
            End Using
            GridControl1.DataSource = dt
            ApplyGridHeaderCaps(GridView1)
            GridView1.Columns("Tanggal").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
            GridView1.Columns("Tanggal").DisplayFormat.FormatString = "dd-MM-yyyy HH:mm"
            GridView1.Columns("Total").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            GridView1.Columns("Total").DisplayFormat.FormatString = "N0"
            GridView1.BestFitColumns()
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            TutupDB()
        End Try
        TampilkanDetail()
    End Sub

    ''' <summary>
    ''' Shows the lines of the focused order in the lower grid.
    ''' </summary>
    Sub TampilkanDetail()
        Dim row As DataRow = GridView1.GetFocusedDataRow()
        Dim dt As New DataTable
        If row IsNot Nothing Then
            Try
                bukaDB()
                Using da As New MySqlDataAdapter("select kodebarang as KodeBarang, namabarang as NamaBarang, qty as Qty, satuan as Satuan, hargasatuan as Harga, hargatotal as Total from vwdatarecordsodetail where kodeso = @kodeso order by namabarang", sqlConnection)
                    da.SelectCommand.Parameters.AddWithValue("@kodeso", Convert.ToString(row("KodeSO")))
                    da.Fill(dt)
                End Using
            Catch ex As Exception
                MsgBox(ex.Message)
            Finally
                TutupDB()
            End Try
        End If
        GridControl2.DataSource = dt
        GridView2.BestFitColumns()
        Read_only()
    End Sub

    ''' <summary>
    ''' FKASIR shows the same instance again and again with ShowDialog, so the list is reloaded
    ''' each time it becomes visible rather than once on Load.
    ''' </summary>
    Private Sub FLISTPENDING_VisibleChanged(sender As Object, e As EventArgs) Handles MyBase.VisibleChanged
        If Not Visible Then Exit Sub
        data_record()
        button()
    End Sub

    Private Sub GridView1_FocusedRowChanged(sender As Object, e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles GridView1.FocusedRowChanged
        TampilkanDetail()
    End Sub

    ''' <summary>
    ''' Hands the code to the cashier and closes; without a cashier nothing is chosen.
    ''' </summary>
    Sub pilihan()
        If _referensiKasir Is Nothing Then Exit Sub
        Dim row As DataRow = GridView1.GetFocusedDataRow()
        If row Is Nothing Then Exit Sub
        _kodeSoTerpilih = Convert.ToString(row("KodeSO"))
        Close()
    End Sub

    Private Sub GridControl1_DoubleClick(sender As Object, e As EventArgs) Handles GridControl1.DoubleClick
        Dim xy As GridHitInfo = GridView1.CalcHitInfo(GridControl1.PointToClient(Control.MousePosition))
        If xy.InDataRow AndAlso xy.RowHandle >= 0 Then GridView1.FocusedRowHandle = xy.RowHandle
        pilihan()
    End Sub

    Private Sub GridControl1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles GridControl1.KeyPress
        If e.KeyChar = Chr(13) Then pilihan()
    End Sub

    Private Sub brpilih_ItemClick(sender As Object, e As ItemClickEventArgs) Handles brpilih.ItemClick
        pilihan()
    End Sub

    ''' <summary>
    ''' Only a parked sale (PENDING) is removed, with its lines; orders stay for FLISTORDERPENJUALAN.
    ''' </summary>
    Private Sub brhapus_ItemClick(sender As Object, e As ItemClickEventArgs) Handles brhapus.ItemClick
        Dim row As DataRow = GridView1.GetFocusedDataRow()
        If row Is Nothing Then Exit Sub
        Dim kode As String = Convert.ToString(row("KodeSO"))
        If Not String.Equals(Convert.ToString(row("Status")), "PENDING", StringComparison.OrdinalIgnoreCase) Then
            PopupHelper.Show("Hanya transaksi PENDING yang bisa dihapus di sini.")
            Exit Sub
        End If
        If MsgBox("Apakah Pending " & kode & " akan dihapus?", MsgBoxStyle.YesNo, "Konfirmasi") <> MsgBoxResult.Yes Then Exit Sub
        Dim trans As MySqlTransaction = Nothing
        Try
            bukaDB()
            trans = sqlConnection.BeginTransaction()
            Using cmd As New MySqlCommand("delete from trsodetail where kodeso = @kodeso", sqlConnection, trans)
                cmd.Parameters.AddWithValue("@kodeso", kode)
                cmd.ExecuteNonQuery()
            End Using
            Using cmd As New MySqlCommand("delete from trsoheader where kodeso = @kodeso and status = 'PENDING'", sqlConnection, trans)
                cmd.Parameters.AddWithValue("@kodeso", kode)
                cmd.ExecuteNonQuery()
            End Using
            trans.Commit()
        Catch ex As Exception
            Try
                If trans IsNot Nothing Then trans.Rollback()
            Catch
            End Try
            MsgBox(ex.Message)
        Finally
            TutupDB()
        End Try
        data_record()
    End Sub

    Private Sub brkeluar_ItemClick(sender As Object, e As ItemClickEventArgs) Handles brkeluar.ItemClick
        Close()
    End Sub

End Class
