Imports MySql.Data.MySqlClient

''' <summary>
''' LAPORAN OMSET PELANGGAN (FFILTERLAPORANPENJUALAN): per customer, the invoices of the period (for the
''' status chosen), their total, the sales returns and the omset net of returns.
''' </summary>
Public Class FOMSETPELANGGAN

    Private Sub FOMSETPELANGGAN_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' With no active filter form, the report is not built.
        Dim f As FFILTERLAPORANPENJUALAN = FFILTERLAPORANPENJUALAN.ActiveInstance
        If f Is Nothing Then Return
        Dim ket As String = Periode(f.DRTANGGAL.Value, f.SAMPAITANGGAL.Value) & f.param
        Dim cmd As New MySqlCommand()
        ' Invoice rows and return rows are stacked with UNION ALL. Each invoice counts 1 in faktur
        ' and each return counts 0, and the rows are then summed per customer. Example: invoices
        ' of 500 and 300 with a return of 100 give jumlahfaktur 2, penjualan 800, retur 100 and
        ' omset 700. The status filter applies only to the invoice part, and returns are filtered
        ' by date alone. The LEFT JOIN keeps customers without a master row, with an empty name.
        cmd.CommandText = "SELECT x.kodepelanggan, p.namapelanggan, SUM(x.faktur) AS jumlahfaktur, SUM(x.penjualan) AS penjualan, " &
            "SUM(x.retur) AS retur, SUM(x.penjualan - x.retur) AS omset FROM (" &
            "SELECT kodepelanggan, 1 AS faktur, total AS penjualan, 0 AS retur FROM vwomsetheader WHERE 1=1" &
            SaringTanggal(cmd, "tanggalfaktur", f.DRTANGGAL.Value, f.SAMPAITANGGAL.Value) &
            SaringPenjualan(cmd, f, status:="status") &
            " UNION ALL SELECT kodepelanggan, 0, 0, total FROM vwsrheader WHERE 1=1" & AntaraTanggal("tanggalfaktur") &
            ") x LEFT JOIN mspelanggan p ON p.kodepelanggan = x.kodepelanggan GROUP BY x.kodepelanggan, p.namapelanggan ORDER BY p.namapelanggan"
        TampilkanLaporan(Me, LBLJUDUL, GridControl1, "LAPORAN OMSET PELANGGAN", ket, AmbilLaporan(cmd), "jumlahfaktur", "penjualan", "retur", "omset")
    End Sub

    Private Sub BTNCETAK_Click(sender As Object, e As EventArgs) Handles BTNCETAK.Click
        GridControl1.ShowRibbonPrintPreview()
    End Sub

End Class
