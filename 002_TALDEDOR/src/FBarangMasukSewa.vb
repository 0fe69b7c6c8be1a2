Imports MySql.Data.MySqlClient
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo

''' <summary>
''' Picker of the warehouse-rental goods (msbarangtitip). FEDITBARANGMASUK sets transaksi = "MSK"
''' and FEDITBARANGKELUAR "KLR" before Show; the chosen item is written back into that form.
''' </summary>
Public Class FBarangMasukSewa

    Sub Read_only()
        For i As Integer = 0 To GridView1.Columns.Count - 1
            GridView1.Columns(i).OptionsColumn.AllowEdit = False
        Next
    End Sub

    Sub data_record()
        Try
            Call bukaDB()
            Dim da As New MySqlDataAdapter("select kodebarang as KodeBarang, namabarang as NamaBarang, satuan as Satuan, hargasatuan as HargaSatuan from msbarangtitip order by namabarang", sqlConnection)
            Dim dt As New DataTable
            da.Fill(dt)
            GridControl1.DataSource = dt
            NamaBarang.Width = 300
            HargaSatuan.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            HargaSatuan.DisplayFormat.FormatString = "N0"
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            Try
                Call TutupDB()
            Catch
            End Try
        End Try
        Read_only()
    End Sub

    ''' <summary>
    ''' Writes the item into the entry boxes of the calling form: the name's TextChanged loads the
    ''' account and units, the unit's SelectedIndexChanged the price. The price of the row is set
    ''' directly as well, for an item whose unit is not in msbarangkonversi.
    ''' </summary>
    Private Sub IsiForm(txtnmbarang As TextBox, cbosatuan As ComboBox, txtharga As TextBox, txtqty As TextBox, row As DataRow)
        txtnmbarang.Text = Convert.ToString(row("NamaBarang"))
        Dim satuan As String = Convert.ToString(row("Satuan"))
        If cbosatuan.Items.IndexOf(satuan) < 0 Then cbosatuan.Items.Add(satuan)
        cbosatuan.SelectedIndex = cbosatuan.Items.IndexOf(satuan)
        txtharga.Text = ToDecimalSafe(row("HargaSatuan"))
        txtqty.Focus()
    End Sub

    Sub pilihan()
        Dim row As DataRow = GridView1.GetDataRow(GridView1.FocusedRowHandle)
        If row Is Nothing Then Exit Sub

        kodebarang = Convert.ToString(row("KodeBarang"))
        If transaksi = "MSK" Then
            IsiForm(FEDITBARANGMASUK.txtnmbarang, FEDITBARANGMASUK.cbosatuan, FEDITBARANGMASUK.txtharga, FEDITBARANGMASUK.txtqty, row)
        ElseIf transaksi = "KLR" Then
            IsiForm(FEDITBARANGKELUAR.txtnmbarang, FEDITBARANGKELUAR.cbosatuan, FEDITBARANGKELUAR.txtharga, FEDITBARANGKELUAR.txtqty, row)
        End If

        Close()
    End Sub

    Private Sub GridControl1_DoubleClick(sender As Object, e As EventArgs) Handles GridControl1.DoubleClick
        Dim xy As GridHitInfo = GridView1.CalcHitInfo(GridControl1.PointToClient(Control.MousePosition))
        If xy.InDataRow AndAlso xy.RowHandle >= 0 Then
            GridView1.FocusedRowHandle = xy.RowHandle
        End If
        pilihan()
    End Sub

    Private Sub GridControl1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles GridControl1.KeyPress
        If e.KeyChar = Chr(13) Then
            pilihan()
        End If
    End Sub

    Private Sub FBarangMasukSewa_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        data_record()
    End Sub
End Class
