''' <summary>
''' LAPORAN MUTASI HUTANG: per supplier the opening payables at the start of the period, the
''' purchases, returns and payments in it, and the closing balance (opening + purchases - returns -
''' payments), posted the way the journal posts them (invoice total, return total, paid amount).
''' </summary>
Public Class FCETAKLAPORANMUTASIHUTANG

    Private Sub FCETAKLAPORANMUTASIHUTANG_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim f = FFILTERLAPORANHUTANG.ActiveInstance
        If f Is Nothing Then Return
        ' Name and value pairs for the query parameters. Taking the date part makes both bounds
        ' start at midnight.
        Dim nilai As New List(Of Object) From {"@dari", f.DRTANGGAL.Value.Date, "@sampai", f.SAMPAITANGGAL.Value.Date}
        ' A payment takes its supplier from the purchase invoice it names, or else from a return
        ' carrying that code. Retur and pembayaran are negated back to positive figures. The bound
        ' before @sampai plus one day takes in the whole last day. Example: opening 5,000,000,
        ' purchases 2,000,000, a 300,000 return and a 4,000,000 payment close at 2,700,000. HAVING
        ' drops suppliers whose four figures are all zero; their closing balance is then zero as
        ' well.
        Dim sql = "SELECT s.kodesupplier, s.namasupplier, " &
                  "SUM(CASE WHEN m.tanggal < @dari THEN m.nilai ELSE 0 END) AS saldoawal, " &
                  "SUM(CASE WHEN m.tanggal >= @dari AND m.jenis = 'PEMBELIAN' THEN m.nilai ELSE 0 END) AS pembelian, " &
                  "SUM(CASE WHEN m.tanggal >= @dari AND m.jenis = 'RETUR' THEN -m.nilai ELSE 0 END) AS retur, " &
                  "SUM(CASE WHEN m.tanggal >= @dari AND m.jenis = 'PEMBAYARAN' THEN -m.nilai ELSE 0 END) AS pembayaran, " &
                  "SUM(m.nilai) AS saldoakhir " &
                  "FROM (SELECT kodesupplier, TanggalFaktur AS tanggal, 'PEMBELIAN' AS jenis, IFNULL(Total,0) AS nilai FROM vwpiheader " &
                  "UNION ALL SELECT kodesupplier, tanggalfaktur, 'RETUR', -IFNULL(total,0) FROM trprheader WHERE IFNULL(DLT,'0')='0' " &
                  "UNION ALL SELECT COALESCE(pi.kodesupplier, pr.kodesupplier), p.tanggal, 'PEMBAYARAN', -IFNULL(d.bayar,0) " &
                  "FROM trphdetail d JOIN trphheader p ON p.kodeph = d.kodeph " &
                  "LEFT JOIN trpiheader pi ON pi.kodepi = d.kodepi LEFT JOIN trprheader pr ON pr.kodepr = d.kodepi " &
                  "WHERE IFNULL(d.DLT,'0')='0' AND IFNULL(p.DLT,'0')='0') m " &
                  "JOIN mssupplier s ON s.kodesupplier = m.kodesupplier " &
                  "WHERE m.tanggal < DATE_ADD(@sampai, INTERVAL 1 DAY)" & FilterSupplierHutang(f, nilai, "s.kodesupplier") &
                  " GROUP BY s.kodesupplier, s.namasupplier " &
                  "HAVING saldoawal <> 0 OR pembelian <> 0 OR retur <> 0 OR pembayaran <> 0 ORDER BY s.namasupplier"
        LabelKeterangan.Text = TeksPeriode(f.DRTANGGAL.Value, f.SAMPAITANGGAL.Value)
        ' The same parameter list that FilterSupplierHutang was handed is the one the query runs
        ' with.
        TampilkanGrid(GridControl1, GridView1, BacaData(sql, nilai.ToArray()), "saldoawal", "pembelian", "retur", "pembayaran", "saldoakhir")
    End Sub

    Private Sub BtnCetak_Click(sender As Object, e As EventArgs) Handles BtnCetak.Click
        ' Prints the grid under the form's title and the period text.
        CetakGrid(GridControl1, Text, LabelKeterangan.Text)
    End Sub
End Class
