''' <summary>
''' LAPORAN LABA RUGI: the income-statement accounts (codes 4 and up) with what was posted to them
''' in the filter's period, credit less debit: income positive, cost of goods and expenses negative,
''' so the total is the net profit. Opened from FFILTERLAPORANAKUNTANSI through its ActiveInstance.
''' </summary>
Public Class FCETAKLAPORANLABARUGI

    Private Sub FCETAKLAPORANLABARUGI_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim f = FFILTERLAPORANAKUNTANSI.ActiveInstance
        If f Is Nothing Then Return
        Dim dt = BacaData("SELECT IFNULL(a.judul,'') AS kelompok, a.kodeakun, a.namaakun, SUM(IFNULL(g.K,0) - IFNULL(g.D,0)) AS nilai " &
                           "FROM vwprabukubesar g JOIN msakun a ON a.kodeakun = g.kodeakun " &
                           "WHERE IFNULL(a.dlt,'0')='0' AND LEFT(a.kodeakun,1) >= '4' " &
                           "AND g.tanggal >= @dari AND g.tanggal < DATE_ADD(@sampai, INTERVAL 1 DAY) " &
                           "GROUP BY a.judul, a.kodeakun, a.namaakun HAVING nilai <> 0 ORDER BY a.kodeakun",
                           "@dari", f.DRTANGGAL.Value.Date, "@sampai", f.SAMPAITANGGAL.Value.Date)
        Dim laba As Decimal = 0D
        For Each r As DataRow In dt.Rows
            laba += CDec(r("nilai"))
        Next
        LabelKeterangan.Text = TeksPeriode(f.DRTANGGAL.Value, f.SAMPAITANGGAL.Value) & "   LABA (RUGI) BERSIH : " & laba.ToString("#,##0.##;(#,##0.##);0")
        TampilkanGrid(GridControl1, GridView1, dt, "nilai")
    End Sub

    Private Sub BtnCetak_Click(sender As Object, e As EventArgs) Handles BtnCetak.Click
        CetakGrid(GridControl1, Text, LabelKeterangan.Text)
    End Sub
End Class
