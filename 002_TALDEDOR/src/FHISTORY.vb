Imports MySql.Data.MySqlClient

''' <summary>
''' Activity history: the add/edit/delete log every screen writes to xyz (user, document code,
''' action text, edit count, time), for a date range.
''' </summary>
Public Class FHISTORY

    ''' <summary>
    ''' Reloads the grid with log rows from the start of dtawal's day through the end of dtakhir's
    ''' day, newest first. Any failure shows its message and leaves the grid as it was, and the
    ''' connection is closed either way.
    ''' </summary>
    Sub data_record()
        Try
            Call bukaDB()
            Dim dt As New DataTable
            Using da As New MySqlDataAdapter("select tanggal, kodepengguna, namapengguna, kodetransaksi, status, jumlahedit from xyz where tanggal >= @awal and tanggal < @akhir order by tanggal desc", sqlConnection)
                da.SelectCommand.Parameters.AddWithValue("@awal", dtawal.Value.Date)
                ' The end date is inclusive: everything before the next midnight.
                da.SelectCommand.Parameters.AddWithValue("@akhir", dtakhir.Value.Date.AddDays(1))
                da.Fill(dt)
            End Using
            GridControl1.DataSource = dt
            Koneksi.ApplyGridHeaderCaps(GridView1)
            ' The column check guards against a result without the tanggal column. The format
            ' shows the time to the second because several entries can share a day.
            If GridView1.Columns("tanggal") IsNot Nothing Then
                GridView1.Columns("tanggal").DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                GridView1.Columns("tanggal").DisplayFormat.FormatString = "dd/MM/yyyy HH:mm:ss"
            End If
            GridView1.BestFitColumns()
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            Call TutupDB()
        End Try
        ' This runs after the Finally, so the grid is read-only even when the query failed and the
        ' old data stays shown.
        For i As Integer = 0 To GridView1.Columns.Count - 1
            GridView1.Columns(i).OptionsColumn.AllowEdit = False
        Next
    End Sub

    ''' <summary>
    ''' Both pickers start on today, so the first load shows only today's entries.
    ''' </summary>
    Private Sub FHISTORY_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        dtawal.Value = Date.Today
        dtakhir.Value = Date.Today
        data_record()
    End Sub

    Private Sub btntampil_Click(sender As Object, e As EventArgs) Handles btntampil.Click
        data_record()
    End Sub

    Private Sub btnexport_Click(sender As Object, e As EventArgs) Handles btnexport.Click
        GridControl1.ShowRibbonPrintPreview()
    End Sub

    Private Sub btnkeluar_Click(sender As Object, e As EventArgs) Handles btnkeluar.Click
        Me.Close()
    End Sub

End Class
