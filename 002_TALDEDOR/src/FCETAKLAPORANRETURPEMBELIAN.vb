''' <summary>
''' LAPORAN RETUR PEMBELIAN: the purchase returns dated in the filter's period, one row each, for the
''' ticked suppliers.
''' </summary>
Public Class FCETAKLAPORANRETURPEMBELIAN

    Private Sub FCETAKLAPORANRETURPEMBELIAN_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim f = FFILTERLAPORANPEMBELIAN.ActiveInstance
        If f Is Nothing Then Return
        Dim nilai As New List(Of Object) From {"@dari", f.DRTANGGAL.Value.Date, "@sampai", f.SAMPAITANGGAL.Value.Date}
        ' Only the supplier column is handed to FilterPembelian. Rows sort by date, then return
        ' code.
        Dim sql = "SELECT kodepr, kodepi, nomorfaktur, tanggalfaktur, namasupplier, subtotal, pajak, biaya, total " &
                  "FROM vwprheader WHERE tanggalfaktur >= @dari AND tanggalfaktur < DATE_ADD(@sampai, INTERVAL 1 DAY)" &
                  FilterPembelian(f, nilai, "namasupplier") & " ORDER BY tanggalfaktur, kodepr"
        LabelKeterangan.Text = TeksPeriode(f.DRTANGGAL.Value, f.SAMPAITANGGAL.Value) & f.param
        TampilkanGrid(GridControl1, GridView1, BacaData(sql, nilai.ToArray()), "subtotal", "pajak", "biaya", "total")
    End Sub

    Private Sub BtnCetak_Click(sender As Object, e As EventArgs) Handles BtnCetak.Click
        CetakGrid(GridControl1, Text, LabelKeterangan.Text)
    End Sub
End Class
