Imports MySql.Data.MySqlClient

''' <summary>
''' LAPORAN OMSET PELANGGAN PER BULAN (FFILTERLAPORANPENJUALAN): per customer and month, the invoices of the period (for the
''' status chosen), their total, the sales returns and the omset net of returns.
''' </summary>
Public Class FOMSETPELANGGANPERBULAN

    Private Sub FOMSETPELANGGANPERBULAN_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' With no active filter form, the report is not built.
        Dim f As FFILTERLAPORANPENJUALAN = FFILTERLAPORANPENJUALAN.ActiveInstance
        If f Is Nothing Then Return
        Dim ket As String = Periode(f.DRTANGGAL.Value, f.SAMPAITANGGAL.Value) & f.param
        Dim cmd As New MySqlCommand()
        ' Rows are grouped by customer, year and month of tanggalfaktur, so a month with no
        ' invoice and no return gives no row. A month with only a return of 200 gives penjualan 0
        ' and omset -200. Year and month are numbers, so the sort runs in calendar order: month 2
        ' comes before month 10. As in the yearly version, the status filter reaches only the
        ' invoice part.
        cmd.CommandText = "SELECT x.kodepelanggan, p.namapelanggan, x.tahun, x.bulan, SUM(x.faktur) AS jumlahfaktur, SUM(x.penjualan) AS penjualan, " &
            "SUM(x.retur) AS retur, SUM(x.penjualan - x.retur) AS omset FROM (" &
            "SELECT kodepelanggan, YEAR(tanggalfaktur) AS tahun, MONTH(tanggalfaktur) AS bulan, 1 AS faktur, total AS penjualan, 0 AS retur FROM vwomsetheader WHERE 1=1" &
            SaringTanggal(cmd, "tanggalfaktur", f.DRTANGGAL.Value, f.SAMPAITANGGAL.Value) &
            SaringPenjualan(cmd, f, status:="status") &
            " UNION ALL SELECT kodepelanggan, YEAR(tanggalfaktur) AS tahun, MONTH(tanggalfaktur) AS bulan, 0, 0, total FROM vwsrheader WHERE 1=1" & AntaraTanggal("tanggalfaktur") &
            ") x LEFT JOIN mspelanggan p ON p.kodepelanggan = x.kodepelanggan GROUP BY x.kodepelanggan, p.namapelanggan, x.tahun, x.bulan ORDER BY p.namapelanggan, x.tahun, x.bulan"
        TampilkanLaporan(Me, LBLJUDUL, GridControl1, "LAPORAN OMSET PELANGGAN PER BULAN", ket, AmbilLaporan(cmd), "jumlahfaktur", "penjualan", "retur", "omset")
    End Sub

    Private Sub BTNCETAK_Click(sender As Object, e As EventArgs) Handles BTNCETAK.Click
        ' Opens the print preview of the grid as it is currently shown.
        GridControl1.ShowRibbonPrintPreview()
    End Sub

End Class
