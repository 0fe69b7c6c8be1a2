''' <summary>
''' LAPORAN HUTANG DETAIL: every open purchase invoice as of the filter's end date, per supplier,
''' with its total, payments and remainder.
''' </summary>
Public Class FCETAKHUTANGDETAIL

    Private Sub FCETAKHUTANGDETAIL_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim f = FFILTERLAPORANHUTANG.ActiveInstance
        If f Is Nothing Then Return
        Dim nilai As New List(Of Object) From {"@sampai", f.SAMPAITANGGAL.Value.Date}
        Dim sql = "SELECT x.namasupplier, x.kodepi, x.kodeasli, x.tanggalfaktur, x.tanggaljatuhtempo, x.total, x.bayar, x.sisa " &
                  "FROM (" & SqlHutangPerFaktur() & ") x WHERE 1=1" & FilterSupplierHutang(f, nilai, "x.kodesupplier") &
                  " ORDER BY x.namasupplier, x.tanggalfaktur, x.kodepi"
        LabelKeterangan.Text = "Per Tanggal : " & f.SAMPAITANGGAL.Value.ToString("dd-MM-yyyy")
        TampilkanGrid(GridControl1, GridView1, BacaData(sql, nilai.ToArray()), "total", "bayar", "sisa")
    End Sub

    Private Sub BtnCetak_Click(sender As Object, e As EventArgs) Handles BtnCetak.Click
        CetakGrid(GridControl1, Text, LabelKeterangan.Text)
    End Sub
End Class
