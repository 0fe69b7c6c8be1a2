' Shows outstanding payables from vwlisthutang in a read-only grid, sorted by supplier and then
' invoice code, and hands the chosen invoice to FPembayaranHutangEdit2. data_record loads and
' formats the grid, then Read_only locks it. Double-click and Enter both call PilihHutangTerfokus,
' which passes the focused row to that form and closes this one.
Imports MySql.Data.MySqlClient

Public Class FLISTHUTANG
    Sub data_record()
        Try
            bukaDB()
            ' kodeakuntotal is aliased to kodeakun because PilihHutangTerfokus reads the row by
            ' that name.
            Dim da As New MySqlDataAdapter("select namasupplier, Kodepi, kodeasli, TanggalFaktur, tanggaljatuhtempo, total, returan, bayar, sisa, kodeakuntotal as kodeakun from vwlisthutang order by namasupplier, Kodepi asc", konek)
            Dim dt As New DataTable
            da.Fill(dt)
            GridControl1.DataSource = dt
            ' Money columns are looked up by field name, so reordering the select list keeps them
            ' formatted, but renaming one in the query makes these lookups fail.
            GridView1.Columns("total").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            GridView1.Columns("total").DisplayFormat.FormatString = "N2"
            GridView1.Columns("returan").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            GridView1.Columns("returan").DisplayFormat.FormatString = "N2"
            GridView1.Columns("bayar").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            GridView1.Columns("bayar").DisplayFormat.FormatString = "N2"
            GridView1.Columns("sisa").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            GridView1.Columns("sisa").DisplayFormat.FormatString = "N2"

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        Call Read_only()
    End Sub
    Sub Read_only()
        Dim i As Integer
        For i = 0 To GridView1.Columns.Count - 1
            GridView1.Columns(i).OptionsColumn.AllowEdit = False
        Next
    End Sub

    Private Sub FListtHutang_Load(sender As Object, e As EventArgs) Handles Me.Load
        Call data_record()

    End Sub

    Private Sub GridControl1_DoubleClick(sender As Object, e As EventArgs) Handles GridControl1.DoubleClick
        PilihHutangTerfokus()
    End Sub

    Private Sub GridControl1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles GridControl1.KeyPress
        If e.KeyChar = Chr(13) Then
            PilihHutangTerfokus()
        End If
    End Sub

    Private Sub PilihHutangTerfokus()
        ' Returns Nothing when no data row is focused, for example on an empty grid; then nothing
        ' happens and the list stays open.
        Dim row As DataRow = GridView1.GetFocusedDataRow()
        If row IsNot Nothing Then
            With FPembayaranHutangEdit2
                ' DataTable column lookup ignores case when names are unique, so "kodepi" finds
                ' Kodepi. The codes and supplier name are converted to strings, while the date and
                ' amounts are passed as raw objects and may be DBNull.
                .TambahItemDariListHutang(Convert.ToString(row("kodepi")),
                                          row("tanggalfaktur"),
                                          Convert.ToString(row("namasupplier")),
                                          row("total"),
                                          row("bayar"),
                                          row("sisa"),
                                          Convert.ToString(row("kodeakun")))
                .Focus()
                Me.Close()
            End With
        End If
    End Sub
End Class
