' Loads active items from the stock and selling-price view into a grid when the form opens,
' summing quantity per item, then locks every column against editing. It uses the shared
' connection that bukaDB opens. A context menu on the grid opens the two barcode-printing forms.
Imports DevExpress.Utils
Imports MySql.Data.MySqlClient

Public Class FPREVIEWDATABARANG
    Public Sub Read_only()
        Dim i As Integer
        For i = 0 To GridView1.Columns.Count - 1
            GridView1.Columns(i).OptionsColumn.AllowEdit = False
        Next
    End Sub

    Sub data_record()
        Try
            Call bukaDB()
            Dim da As MySqlDataAdapter
            ' Grouping by every other selected column makes QtyK the total quantity for each
            ' distinct item row.
            da = New MySqlDataAdapter("select KodeBarang, Barcode, NamaBarang, Kategori, Merk, sum(Qtyk) as QtyK, Satuan, HJ, NamaSupplier, Aktif, Jenis, PPN FROM vwpersediaanbaranghargajual where aktif = 'AKTIF' group by KodeBarang, Barcode, NamaBarang, Kategori, Merk, Satuan, HJ, NamaSupplier, Aktif, Jenis, PPN", konek)
            Dim dt As New DataTable
            da.Fill(dt)
            Me.GridControl1.DataSource = dt
            GridView1.Columns.Item("namabarang").Width = 300
            GridView1.Columns.Item("HJ").DisplayFormat.FormatType = FormatType.Numeric
            ' N2 shows the selling price with two decimals, such as 12500 as 12,500.00 under an
            ' en-US culture.
            GridView1.Columns.Item("HJ").DisplayFormat.FormatString = "N2"
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        ' This runs outside the Try, so the columns are still locked after a failed load.
        Read_only()
    End Sub
    Private Sub FPREVIEWDATABARANG_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        data_record()
        GridControl1.ContextMenuStrip = ContextMenuStrip1

    End Sub

    Private Sub CETAKBARCODEToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CETAKBARCODEToolStripMenuItem.Click
        FFILTERCETAKKANBARCODE.Show()
        FFILTERCETAKKANBARCODE.Focus()
    End Sub

    Private Sub CETAKBARCODEBYPEMBELIANToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CETAKBARCODEBYPEMBELIANToolStripMenuItem.Click
        FBARCODEBYPEMBELIAN.Show()
    End Sub
End Class
