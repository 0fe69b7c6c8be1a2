Imports MySql.Data.MySqlClient

''' <summary>
''' Edit history of one sales invoice: the lines saved before each edit (trsidetail_history, in
''' `key` order, one group per edit) above the lines it holds now (trsidetail).
''' </summary>
Public Class FCekHistoryPenjualan
    Private ReadOnly _kodeSi As String

    Public Sub New(kodeSi As String)
        InitializeComponent()
        ' If(kodeSi, "") turns Nothing into an empty string, so Trim never runs on null.
        _kodeSi = If(kodeSi, "").Trim()
        Me.Text = "History Penjualan - " & _kodeSi
    End Sub

    Private Function Ambil(sql As String) As DataTable
        Dim dt As New DataTable
        Using da As New MySqlDataAdapter(sql, sqlConnection)
            da.SelectCommand.Parameters.AddWithValue("@kodesi", _kodeSi)
            da.Fill(dt)
        End Using
        Return dt
    End Function

    Private Sub FCekHistoryPenjualan_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            bukaDB()
            ' The left join keeps history lines whose item no longer exists in msbarang, leaving
            ' NamaBarang empty; sorting by key then id keeps each edit's lines together in save
            ' order.
            GridControl1.DataSource = Ambil("select hh.`key` as Edit, hh.kodebarang as KodeBarang, b.namabarang as NamaBarang, hh.qty as Qty, hh.satuan as Satuan, hh.hargasatuan as Harga, hh.diskon1 as Diskon1, hh.diskon2 as Diskon2, hh.diskon3 as Diskon3, hh.potongan as Potongan, hh.hargatotal as Total from trsidetail_history hh left join msbarang b on b.kodebarang = hh.kodebarang where hh.kodesi = @kodesi order by hh.`key`, hh.id")
            ' Soft-deleted lines are skipped, and ifnull counts a missing DLT as '0', so such rows
            ' still show as current.
            GridControl2.DataSource = Ambil("select d.kodebarang as KodeBarang, b.namabarang as NamaBarang, d.qty as Qty, d.satuan as Satuan, d.hargasatuan as Harga, d.diskon1 as Diskon1, d.diskon2 as Diskon2, d.diskon3 as Diskon3, d.potongan as Potongan, d.hargatotal as Total from trsidetail d left join msbarang b on b.kodebarang = d.kodebarang where d.kodesi = @kodesi and ifnull(d.DLT,'0') = '0' order by d.urutan, d.ID")
            GridView1.BestFitColumns()
            GridView2.BestFitColumns()
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            ' Runs after both a successful load and a shown error, so the connection is closed
            ' either way.
            TutupDB()
        End Try
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Close()
    End Sub

End Class
