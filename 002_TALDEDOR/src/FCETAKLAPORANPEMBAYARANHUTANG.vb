''' <summary>
''' LAPORAN PEMBAYARAN HUTANG: the payable payments dated in the filter's period, one row per paid
''' invoice, for the ticked suppliers.
''' </summary>
Public Class FCETAKLAPORANPEMBAYARANHUTANG

    Private Sub FCETAKLAPORANPEMBAYARANHUTANG_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim f = FFILTERLAPORANHUTANG.ActiveInstance
        If f Is Nothing Then Return
        Dim nilai As New List(Of Object) From {"@dari", f.DRTANGGAL.Value.Date, "@sampai", f.SAMPAITANGGAL.Value.Date}
        ' Null bayardetail and potongan come back as 0 so they add up in the grid. Rows sort by
        ' date, then payment code, then invoice.
        Dim sql = "SELECT kodeph, tanggal, namasupplier, kodepi, tanggalfaktur, totalfaktur, IFNULL(bayardetail,0) AS bayar, " &
                  "IFNULL(potongan,0) AS potongan, status FROM vwpembayaranhutang " &
                  "WHERE tanggal >= @dari AND tanggal < DATE_ADD(@sampai, INTERVAL 1 DAY)" & FilterSupplierHutang(f, nilai, "kodesupplier") &
                  " ORDER BY tanggal, kodeph, kodepi"
        LabelKeterangan.Text = TeksPeriode(f.DRTANGGAL.Value, f.SAMPAITANGGAL.Value)
        TampilkanGrid(GridControl1, GridView1, BacaData(sql, nilai.ToArray()), "bayar", "potongan")
    End Sub

    Private Sub BtnCetak_Click(sender As Object, e As EventArgs) Handles BtnCetak.Click
        CetakGrid(GridControl1, Text, LabelKeterangan.Text)
    End Sub
End Class
