' Lists the items bought from the supplier chosen on FReturPembelianEdit in a read-only grid, with
' quantities summed per item, unit, price and supplier. data_record runs the query, binds the
' result and formats columns by position, then Read_only locks every column. Double-click and
' Enter on the grid both call pilihan.
Imports MySql.Data.MySqlClient

Public Class FLISTBARANGRETURBELI
    Sub Read_only()
        Dim i As Integer
        For i = 0 To GridView1.Columns.Count - 1
            GridView1.Columns(i).OptionsColumn.AllowEdit = False
        Next
    End Sub
    Sub data_record()
        Try
            bukaDB()
            ' Grouping by HB keeps one row per purchase price: purchases of one item at the same
            ' price with Qty 3 and 2 show as one row with Qty 5, while a second price gets its own
            ' row.
            Dim da As New MySqlDataAdapter("select KodeBarang, Barcode, NamaBarang, Kategori, Merk, sum(Qty) as Qty, Satuan, hargasatuan as HB, " & _
                                           "Diskon1, Diskon2, Diskon3, Potongan, NamaSupplier, PPN FROM vwbarangbeli where kodesupplier = @kodesupplier " & _
                                           "group by KodeBarang, Barcode,  NamaBarang,  Kategori, Merk, Satuan, HB, NamaSupplier", konek)
            ' The filter comes from the supplier lookup on FReturPembelianEdit, so a supplier must
            ' be chosen there before this form loads.
            da.SelectCommand.Parameters.AddWithValue("@kodesupplier", FReturPembelianEdit.lookupsupplier.GetColumnValue("kodesupplier").ToString)
            Dim dt As New DataTable
            da.Fill(dt)
            GridControl1.DataSource = dt
            ' Indexes follow the select list: 2 is NamaBarang, 5 is Qty and 7 is HB, so reordering
            ' the query moves these settings.
            GridView1.Columns(2).Width = 300
            GridView1.Columns(5).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            GridView1.Columns(5).DisplayFormat.FormatString = "N2"
            GridView1.Columns(7).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            GridView1.Columns(7).DisplayFormat.FormatString = "N2"

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        ' Runs outside the Try, so the columns are locked even when loading fails.
        Call Read_only()
    End Sub
    Private Sub FLISTBARANGBELI_Load(sender As Object, e As EventArgs) Handles Me.Load
        Call data_record()
    End Sub
    Sub pilihan()
    End Sub
    Private Sub GridControl1_DoubleClick(sender As Object, e As EventArgs) Handles GridControl1.DoubleClick
        Call pilihan()

    End Sub

    Private Sub GridControl1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles GridControl1.KeyPress
        If e.KeyChar = Chr(13) Then
            Call pilihan()
        End If
    End Sub

    Private Sub FLISTBARANGRETURBELI_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call data_record()
    End Sub
End Class
