Imports MySql.Data.MySqlClient

''' <summary>
''' LAPORAN INSENTIF PELUNASAN (FFILTERLAPORANPENJUALAN): the invoice payments of the period with the
''' days from invoice to payment, per salesman, for the customers and salesmen chosen.
''' </summary>
Public Class FCETAKLAPORANPELUNASAN

    Private Sub FCETAKLAPORANPELUNASAN_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim f As FFILTERLAPORANPENJUALAN = FFILTERLAPORANPENJUALAN.ActiveInstance
        If f Is Nothing Then Return
        Dim ket As String = Periode(f.DRTANGGAL.Value, f.SAMPAITANGGAL.Value) & f.param
        Dim cmd As New MySqlCommand()
        cmd.CommandText = "SELECT namasales, kodesh, tanggal, kodesi, tanggalfaktur, namapelanggan, totalfaktur, bayardetail AS bayar, potongan, " &
            "DATEDIFF(tanggal, tanggalfaktur) AS harilunas FROM vwpembayaranpiutang " &
            "WHERE UPPER(IFNULL(status,'')) <> 'RETUR' AND LEFT(IFNULL(kodesi,''),2) <> 'SR'" &
            SaringTanggal(cmd, "tanggal", f.DRTANGGAL.Value, f.SAMPAITANGGAL.Value) &
            SaringPenjualan(cmd, f, pelanggan:="kodepelanggan", sales:="kodesales") &
            " ORDER BY namasales, tanggal, kodesh"
        TampilkanLaporan(Me, LBLJUDUL, GridControl1, "LAPORAN INSENTIF PELUNASAN", ket, AmbilLaporan(cmd), "bayar", "potongan")
    End Sub

    Private Sub BTNCETAK_Click(sender As Object, e As EventArgs) Handles BTNCETAK.Click
        GridControl1.ShowRibbonPrintPreview()
    End Sub

End Class
