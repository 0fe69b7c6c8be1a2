Imports MySql.Data.MySqlClient

''' <summary>
''' LAPORAN PENJUALAN PER BARANG (FFILTERLAPORANPENJUALAN): qty (base units) and value sold per item in
''' the period, for the customers, salesmen, brands, categories and warehouses chosen.
''' </summary>
Public Class CETAKPENJUALANBARANG

    Private Sub CETAKPENJUALANBARANG_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim f As FFILTERLAPORANPENJUALAN = FFILTERLAPORANPENJUALAN.ActiveInstance
        If f Is Nothing Then Return
        Dim ket As String = Periode(f.DRTANGGAL.Value, f.SAMPAITANGGAL.Value) & f.param
        Dim cmd As New MySqlCommand()
        cmd.CommandText = "SELECT v.kodebarang, v.namabarang, v.kategori, v.merk, SUM(IFNULL(v.qty,0) * IFNULL(NULLIF(v.konversi,0),1)) AS qty, SUM(v.hargatotal) AS total " &
            "FROM vwpenjualandetail v WHERE 1=1" &
            SaringTanggal(cmd, "v.tanggalfaktur", f.DRTANGGAL.Value, f.SAMPAITANGGAL.Value) &
            SaringPenjualan(cmd, f, pelanggan:="v.kodepelanggan", sales:="v.kodesales", merk:="v.merk", kategori:="v.kategori", gudang:="v.kodelokasi") &
            " GROUP BY v.kodebarang, v.namabarang, v.kategori, v.merk ORDER BY v.namabarang"
        TampilkanLaporan(Me, LBLJUDUL, GridControl1, "LAPORAN PENJUALAN PER BARANG", ket, AmbilLaporan(cmd), "qty", "total")
    End Sub

    Private Sub BTNCETAK_Click(sender As Object, e As EventArgs) Handles BTNCETAK.Click
        GridControl1.ShowRibbonPrintPreview()
    End Sub

End Class
