' Lists open items from the vwlistpiutang view in a read-only grid, sorted by NamaPelanggan and
' then KodeSi, with the four money columns shown to two decimals. The form fills the grid on load.
' Double-clicking the grid or pressing Enter on it hands the focused row's fields to
' FPembayaranPiutangEdit.TambahItemDariListPiutang, focuses that form and closes this one.
Imports MySql.Data.MySqlClient
Public Class FLISTPIUTANG
    Sub data_record()
        Try
            Call Koneksi.bukaDB()
            ' The alias kodeakun is the name PilihPiutangTerfokus reads later. DataTable column
            ' lookups ignore case, so row("kodesi") still finds KodeSi.
            Dim adapter As New MySqlDataAdapter("select NamaPelanggan, KodeSi, TanggalFaktur, TanggalJatuhTempo, Total, Returan, Bayar, Sisa, kodeakuntotal as kodeakun from vwlistpiutang order by namapelanggan, KodeSi asc", konek)
            Dim ds As New DataTable
            adapter.Fill(ds)
            GridControl1.DataSource = ds
            ' N2 gives two decimals with group separators, so 1234.5 shows as 1,234.50 under the
            ' current culture.
            GridView1.Columns("Total").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            GridView1.Columns("Total").DisplayFormat.FormatString = "N2"


            GridView1.Columns("Returan").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            GridView1.Columns("Returan").DisplayFormat.FormatString = "N2"

            GridView1.Columns("Bayar").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            GridView1.Columns("Bayar").DisplayFormat.FormatString = "N2"

            GridView1.Columns("Sisa").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            GridView1.Columns("Sisa").DisplayFormat.FormatString = "N2"

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        ' This sits outside the Try, so the grid is locked even when the load fails.
        Read_only()
    End Sub


    Public Sub Read_only()
        Dim count As Integer
        ' With no columns count is -1 and the loop body never runs.
        count = GridView1.Columns.Count - 1
        Dim i As Integer

        For i = 0 To count
            GridView1.Columns.Item(i).OptionsColumn.AllowEdit = False
        Next
    End Sub
    Private Sub FLISTPIUTANG_Load(sender As Object, e As EventArgs) Handles Me.Load
        data_record()
    End Sub
    Private Sub PilihPiutangTerfokus()
        ' This is Nothing when no data row has focus, for example on an empty grid. In that case
        ' nothing is passed and the form stays open.
        Dim row As DataRow = GridView1.GetFocusedDataRow()
        If row IsNot Nothing Then
            With FPembayaranPiutangEdit
                ' Convert.ToString is applied only to the three text fields. The date and the
                ' three amounts are passed as raw column objects.
                .TambahItemDariListPiutang(Convert.ToString(row("kodesi")),
                                           row("tanggalfaktur"),
                                           Convert.ToString(row("namapelanggan")),
                                           row("Total"),
                                           row("Bayar"),
                                           row("Sisa"),
                                           Convert.ToString(row("kodeakun")))
                .Focus()
            End With
            ' Closing comes after the hand-off, so the selection is never lost by closing first.
            Me.Close()
        End If
    End Sub
    Private Sub GridControl1_DoubleClick(sender As Object, e As EventArgs) Handles GridControl1.DoubleClick
        PilihPiutangTerfokus()
    End Sub

    Private Sub GridControl1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles GridControl1.KeyPress
        ' Chr(13) is the Enter key.
        If e.KeyChar = Chr(13) Then
            PilihPiutangTerfokus()
        End If
    End Sub
End Class
