''' <summary>
''' LAPORAN HUTANG HEADER: the payables of each supplier as of the filter's end date (open purchase
''' invoices: total, paid, remaining). Opened from FFILTERLAPORANHUTANG through its ActiveInstance.
''' </summary>
Public Class FCETAKHUTANGHEADER

    Private Sub FCETAKHUTANGHEADER_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim f = FFILTERLAPORANHUTANG.ActiveInstance
        If f Is Nothing Then Return
        Dim nilai As New List(Of Object) From {"@sampai", f.SAMPAITANGGAL.Value.Date}
        Dim sql = "SELECT x.kodesupplier, x.namasupplier, COUNT(*) AS jumlahfaktur, SUM(x.total) AS total, SUM(x.bayar) AS bayar, " &
                  "SUM(x.sisa) AS sisa FROM (" & SqlHutangPerFaktur() & ") x WHERE 1=1" & FilterSupplierHutang(f, nilai, "x.kodesupplier") &
                  " GROUP BY x.kodesupplier, x.namasupplier ORDER BY x.namasupplier"
        LabelKeterangan.Text = "Per Tanggal : " & f.SAMPAITANGGAL.Value.ToString("dd-MM-yyyy")
        TampilkanGrid(GridControl1, GridView1, BacaData(sql, nilai.ToArray()), "jumlahfaktur", "total", "bayar", "sisa")
    End Sub

    Private Sub BtnCetak_Click(sender As Object, e As EventArgs) Handles BtnCetak.Click
        CetakGrid(GridControl1, Text, LabelKeterangan.Text)
    End Sub
End Class
