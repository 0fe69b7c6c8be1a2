' Lets the user pick an item from the delivery-order stock of the customer chosen on FEDITDO and
' copies it back into that form. data_record sums qty per item, location and customer, binds and
' formats the grid, hides zero rows and locks the columns. Double-click and Enter run the same
' copy steps, so a change to one must be repeated in the other.
Imports MySql.Data.MySqlClient

Public Class FLISTPERSEDIAANDO
    Sub Read_only()
        Dim i As Integer
        For i = 0 To GridView1.Columns.Count - 1
            GridView1.Columns(i).OptionsColumn.AllowEdit = False
        Next
    End Sub
    Sub data_record()
        Try
            bukaDB()
            Dim da As New MySqlDataAdapter("select kodebarang, namabarang, sum(qty) as qty, satuan, kodelokasi, kodepelanggan, namapelanggan from vwtransaksido where kodepelanggan = @kodepelanggan group by kodebarang, kodelokasi, kodepelanggan", konek)
            ' Reads the customer from FEDITDO's lookup, so a customer must be selected there
            ' before this list opens.
            da.SelectCommand.Parameters.AddWithValue("@kodepelanggan", FEDITDO.LookupEditPelanggan.GetColumnValue("kodepelanggan").ToString)
            Dim dt As New DataTable
            da.Fill(dt)
            GridControl1.DataSource = dt
            ' Index 1 is namabarang and 2 is qty, following the select order.
            GridView1.Columns(1).Width = 300
            GridView1.Columns(2).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            GridView1.Columns(2).DisplayFormat.FormatString = "N2"
            GridView1.BestFitColumns()
            ' Hides groups whose summed qty is 0, such as rows of 5 and -5 for one item and
            ' location; those rows stay in the DataTable.
            GridView1.ActiveFilterString = "[qty]<>0"
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        Call Read_only()
    End Sub
    Private Sub FLISTPERSEDIAANDO_Load(sender As Object, e As EventArgs) Handles Me.Load
        Call data_record()
    End Sub

    Private Sub GridControl1_DoubleClick(sender As Object, e As EventArgs) Handles GridControl1.DoubleClick

        If GridView1.GetFocusedDataRow() Is Nothing Then Exit Sub
        ' Item code and quantity go to the shared variables kodebarang and qtydo rather than to
        ' controls, and qtydo receives the quantity as text.
        kodebarang = GridView1.GetFocusedDataRow("kodebarang").ToString
        FEDITDO.txtnmbarang.Text = GridView1.GetFocusedDataRow("namabarang").ToString
        FEDITDO.cbosatuan.Text = GridView1.GetFocusedDataRow("satuan").ToString
        FEDITDO.lookuplokasi.EditValue = GridView1.GetFocusedDataRow("kodelokasi").ToString
        qtydo = GridView1.GetFocusedDataRow("qty").ToString
        ' kodesi on FEDITDO is cleared, then focus moves to its quantity box before this list
        ' closes.
        FEDITDO.kodesi = ""
        FEDITDO.txtqty.Focus()
        Me.Close()
    End Sub

    Private Sub GridControl1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles GridControl1.KeyPress
        If e.KeyChar = Chr(13) Then
            If GridView1.GetFocusedDataRow() Is Nothing Then Exit Sub
            kodebarang = GridView1.GetFocusedDataRow("kodebarang").ToString
            FEDITDO.txtnmbarang.Text = GridView1.GetFocusedDataRow("namabarang").ToString
            FEDITDO.cbosatuan.Text = GridView1.GetFocusedDataRow("satuan").ToString
            FEDITDO.lookuplokasi.EditValue = GridView1.GetFocusedDataRow("kodelokasi").ToString
            qtydo = GridView1.GetFocusedDataRow("qty").ToString
            FEDITDO.kodesi = ""
            FEDITDO.txtqty.Focus()
            Me.Close()
        End If
    End Sub
End Class
