Imports MySql.Data.MySqlClient

''' <summary>
''' LAPORAN LABA RUGI HARIAN (FFILTERLAPORANPENJUALAN): per day, sales without PPN less the invoices'
''' header cut (trsiheader.potongan) and their FIFO cost, less sales returns (without PPN) plus their cost.
''' </summary>
Public Class FCETAKLAPORANLABARUGIHARIAN

    ''' <summary>
    ''' Each day's row adds up three sources: sales lines with their FIFO cost, each live invoice's
    ''' header cut as negative sales, and live return lines with their cost. A null DLT counts as
    ''' live.
    ''' </summary>
    Private Sub FCETAKLAPORANLABARUGIHARIAN_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim f As FFILTERLAPORANPENJUALAN = FFILTERLAPORANPENJUALAN.ActiveInstance
        If f Is Nothing Then Return
        Dim ket As String = Periode(f.DRTANGGAL.Value, f.SAMPAITANGGAL.Value) & f.param
        Dim cmd As New MySqlCommand()
        ' The union takes its column names from the first SELECT, so every later branch must keep
        ' the order tanggal, penjualan, hpp, retur, hppretur. A return counts without its tax only
        ' when the header method is INCLUSIVE and the line's PPN flag is not N. A null method
        ' counts as TANPA PPN and a null flag as Y. Example: sales of 1,000,000 with a 50,000 cut
        ' and 700,000 cost, plus an inclusive 111,000 return with 11,000 tax and 80,000 cost, give
        ' 950,000 - 700,000 - 100,000 + 80,000 = 230,000.
        cmd.CommandText = "SELECT x.tanggal, SUM(x.penjualan) AS penjualan, SUM(x.hpp) AS hpp, SUM(x.retur) AS retur, SUM(x.hppretur) AS hppretur, " &
            "SUM(x.penjualan - x.hpp - x.retur + x.hppretur) AS laba FROM (" &
            "SELECT DATE(v.tanggalfaktur) AS tanggal, v.penjualanbersih AS penjualan, " & HppFifo & " AS hpp, 0 AS retur, 0 AS hppretur " &
            "FROM vwpenjualandetail v" & HppFifoJoin & "WHERE 1=1" &
            SaringTanggal(cmd, "v.tanggalfaktur", f.DRTANGGAL.Value, f.SAMPAITANGGAL.Value) &
            " UNION ALL SELECT DATE(h.tanggalfaktur), -IFNULL(h.potongan,0), 0, 0, 0 FROM trsiheader h WHERE IFNULL(h.DLT,'0')='0'" & AntaraTanggal("h.tanggalfaktur") &
            " UNION ALL SELECT DATE(h.tanggalfaktur), 0, 0, CASE WHEN UPPER(IFNULL(h.metodeppn,'TANPA PPN'))='INCLUSIVE' AND UPPER(IFNULL(d.PPN,'Y'))<>'N' " &
            "THEN IFNULL(d.hargatotal,0)-IFNULL(d.pajakdetail,0) ELSE IFNULL(d.hargatotal,0) END, IFNULL(d.hbkonversi,0) * IFNULL(d.qty,0) " &
            "FROM trsrdetail d JOIN trsrheader h ON h.kodesr = d.kodesr WHERE IFNULL(h.DLT,'0')='0' AND IFNULL(d.DLT,'0')='0'" & AntaraTanggal("h.tanggalfaktur") &
            ") x GROUP BY x.tanggal ORDER BY x.tanggal"
        ' Names the four money columns and laba after the data.
        TampilkanLaporan(Me, LBLJUDUL, GridControl1, "LAPORAN LABA RUGI HARIAN", ket, AmbilLaporan(cmd), "penjualan", "hpp", "retur", "hppretur", "laba")
    End Sub

    Private Sub BTNCETAK_Click(sender As Object, e As EventArgs) Handles BTNCETAK.Click
        GridControl1.ShowRibbonPrintPreview()
    End Sub

End Class
