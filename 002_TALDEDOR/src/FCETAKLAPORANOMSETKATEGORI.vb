Imports MySql.Data.MySqlClient

''' <summary>
''' LAPORAN OMSET KATEGORI (FFILTERLAPORANPENJUALAN): sales per item category in the period, for the
''' customers, salesmen and payment status chosen.
''' </summary>
Public Class FCETAKLAPORANOMSETKATEGORI

    ''' <summary>
    ''' Totals the period's sales lines per category. qty is multiplied by the line's konversi, with
    ''' a null or zero konversi counting as 1, so 3 at konversi 12 adds 36 and 3 at konversi 0 adds
    ''' 3.
    ''' </summary>
    Private Sub FCETAKLAPORANOMSETKATEGORI_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim f As FFILTERLAPORANPENJUALAN = FFILTERLAPORANPENJUALAN.ActiveInstance
        If f Is Nothing Then Return
        Dim ket As String = Periode(f.DRTANGGAL.Value, f.SAMPAITANGGAL.Value) & f.param
        Dim cmd As New MySqlCommand()
        ' hargatotal and penjualanbersih are each summed as they stand. Only the customer,
        ' salesman and status filters are handed to SaringPenjualan.
        cmd.CommandText = "SELECT v.kategori, SUM(IFNULL(v.qty,0) * IFNULL(NULLIF(v.konversi,0),1)) AS qty, SUM(v.hargatotal) AS total, SUM(v.penjualanbersih) AS penjualanbersih " &
            "FROM vwpenjualandetail v WHERE 1=1" &
            SaringTanggal(cmd, "v.tanggalfaktur", f.DRTANGGAL.Value, f.SAMPAITANGGAL.Value) &
            SaringPenjualan(cmd, f, pelanggan:="v.kodepelanggan", sales:="v.kodesales", status:="v.status") &
            " GROUP BY v.kategori ORDER BY v.kategori"
        TampilkanLaporan(Me, LBLJUDUL, GridControl1, "LAPORAN OMSET KATEGORI", ket, AmbilLaporan(cmd), "qty", "total", "penjualanbersih")
    End Sub

    Private Sub BTNCETAK_Click(sender As Object, e As EventArgs) Handles BTNCETAK.Click
        GridControl1.ShowRibbonPrintPreview()
    End Sub

End Class
