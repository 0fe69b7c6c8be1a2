Imports MySql.Data.MySqlClient

''' <summary>
''' MUTASI PIUTANG (FFILTERLAPORANPIUTANG): per customer, the balance before the period, the invoices,
''' returns (potong faktur) and payments (incl. discounts; return lines of a payment count negative) in
''' the period, and the closing balance.
''' </summary>
Public Class FCETAKMUTASIPIUTANG

    ''' <summary>
    ''' Runs when the form loads; with no FFILTERLAPORANPIUTANG open it returns at once and the grid
    ''' stays empty.
    ''' </summary>
    Private Sub FCETAKMUTASIPIUTANG_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim f As FFILTERLAPORANPIUTANG = FFILTERLAPORANPIUTANG.ActiveInstance
        If f Is Nothing Then Return
        ' cekparameter runs before f.param is read on the next line, so the caption gets whatever
        ' that call prepares.
        f.cekparameter()
        Dim ket As String = Periode(f.DRTANGGAL.Value, f.SAMPAITANGGAL.Value) & f.param
        Dim cmd As New MySqlCommand()
        ' The query below needs @dari and @sampai on cmd, and ParameterTanggal is the only call
        ' that touches cmd before the text is set.
        ParameterTanggal(cmd, f.DRTANGGAL.Value, f.SAMPAITANGGAL.Value)
        ' Each union branch fills one column: earlier invoices and payments go to awal, and
        ' in-period ones to jual, retur or bayar. A payment line's customer comes from the invoice
        ' or, when its kodesi is a return, from the return. Worked example: invoice 1,000 and
        ' payment 400 before @dari, then invoice 500, return 100 and payment 300 inside the
        ' period. That gives awal 600, penjualan 500, retur 100, pembayaran 300 and saldoakhir
        ' 700.
        cmd.CommandText = "SELECT x.kodepelanggan, p.namapelanggan, SUM(x.awal) AS saldoawal, SUM(x.jual) AS penjualan, SUM(x.retur) AS retur, " &
            "SUM(x.bayar) AS pembayaran, SUM(x.awal + x.jual - x.retur - x.bayar) AS saldoakhir FROM (" &
            "SELECT kodepelanggan, IF(TanggalFaktur < @dari, total, 0) AS awal, IF(TanggalFaktur >= @dari, total, 0) AS jual, 0 AS retur, 0 AS bayar " &
            "FROM vwsiheader WHERE TanggalFaktur < @sampai " &
            "UNION ALL SELECT kodepelanggan, IF(tanggalfaktur < @dari, -total, 0), 0, IF(tanggalfaktur >= @dari, total, 0), 0 " &
            "FROM vwsrheader WHERE tanggalfaktur < @sampai AND UPPER(IFNULL(potongfaktur,'Y'))='Y' " &
            "UNION ALL SELECT COALESCE(si.kodepelanggan, sr.kodepelanggan), IF(h.tanggal < @dari, -(IFNULL(d.bayar,0) + IFNULL(d.potongan,0)), 0), 0, 0, " &
            "IF(h.tanggal >= @dari, IFNULL(d.bayar,0) + IFNULL(d.potongan,0), 0) FROM trshdetail d JOIN trshheader h ON h.kodesh = d.kodesh " &
            "LEFT JOIN trsiheader si ON si.kodesi = d.kodesi LEFT JOIN trsrheader sr ON sr.kodesr = d.kodesi " &
            "WHERE IFNULL(h.DLT,'0')='0' AND IFNULL(d.DLT,'0')='0' AND h.tanggal < @sampai" &
            ") x LEFT JOIN mspelanggan p ON p.kodepelanggan = x.kodepelanggan GROUP BY x.kodepelanggan, p.namapelanggan ORDER BY p.namapelanggan"
        ' These names match the SQL aliases above and must be renamed together with them.
        TampilkanLaporan(Me, LBLJUDUL, GridControl1, "MUTASI PIUTANG", ket, AmbilLaporan(cmd), "saldoawal", "penjualan", "retur", "pembayaran", "saldoakhir")
    End Sub

    Private Sub BTNCETAK_Click(sender As Object, e As EventArgs) Handles BTNCETAK.Click
        ' Prints the grid as it is currently shown.
        GridControl1.ShowRibbonPrintPreview()
    End Sub

End Class
