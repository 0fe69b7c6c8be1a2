Imports MySql.Data.MySqlClient

''' <summary>
''' LAPORAN OMSET PER PELANGGAN PER KATEGORI (FFILTERLAPORANPENJUALAN): sales per customer, month and
''' item category, for the customers and categories chosen.
''' </summary>
Public Class FCETAKLAPORANPENJUALANPROGRAMKATEGORI

    ''' <summary>
    ''' Gives one row per customer, calendar month and category in the period. qty is multiplied by
    ''' konversi, with a null or zero value counting as 1.
    ''' </summary>
    Private Sub FCETAKLAPORANPENJUALANPROGRAMKATEGORI_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim f As FFILTERLAPORANPENJUALAN = FFILTERLAPORANPENJUALAN.ActiveInstance
        If f Is Nothing Then Return
        Dim ket As String = Periode(f.DRTANGGAL.Value, f.SAMPAITANGGAL.Value) & f.param
        Dim cmd As New MySqlCommand()
        ' YEAR and MONTH are grouped separately, so month 1 of two different years stays on two
        ' rows. ORDER BY uses the aliases tahun and bulan. Only the customer and category filters
        ' go to SaringPenjualan.
        cmd.CommandText = "SELECT v.kodepelanggan, v.namapelanggan, YEAR(v.tanggalfaktur) AS tahun, MONTH(v.tanggalfaktur) AS bulan, v.kategori, " &
            "SUM(IFNULL(v.qty,0) * IFNULL(NULLIF(v.konversi,0),1)) AS qty, SUM(v.hargatotal) AS total FROM vwpenjualandetail v WHERE 1=1" &
            SaringTanggal(cmd, "v.tanggalfaktur", f.DRTANGGAL.Value, f.SAMPAITANGGAL.Value) &
            SaringPenjualan(cmd, f, pelanggan:="v.kodepelanggan", kategori:="v.kategori") &
            " GROUP BY v.kodepelanggan, v.namapelanggan, YEAR(v.tanggalfaktur), MONTH(v.tanggalfaktur), v.kategori ORDER BY v.namapelanggan, tahun, bulan, v.kategori"
        ' Names the qty and total columns.
        TampilkanLaporan(Me, LBLJUDUL, GridControl1, "LAPORAN OMSET PER PELANGGAN PER KATEGORI", ket, AmbilLaporan(cmd), "qty", "total")
    End Sub

    Private Sub BTNCETAK_Click(sender As Object, e As EventArgs) Handles BTNCETAK.Click
        GridControl1.ShowRibbonPrintPreview()
    End Sub

End Class
