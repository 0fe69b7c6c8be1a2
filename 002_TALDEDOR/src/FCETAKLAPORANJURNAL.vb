''' <summary>
''' LAPORAN JURNAL UMUM: every posting of the filter's period (the journals and the postings of the
''' transactions, vwprabukubesar), by date and transaction, debits first.
''' </summary>
Public Class FCETAKLAPORANJURNAL

    Private Sub FCETAKLAPORANJURNAL_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim f = FFILTERLAPORANAKUNTANSI.ActiveInstance
        If f Is Nothing Then Return
        Dim dt = BacaData("SELECT g.tanggal, g.kodeph AS kodetransaksi, g.kodeakun, a.namaakun, g.keterangan, g.objek, " &
                           "IFNULL(g.D,0) AS debet, IFNULL(g.K,0) AS kredit FROM vwprabukubesar g LEFT JOIN msakun a ON a.kodeakun = g.kodeakun " &
                           "WHERE g.tanggal >= @dari AND g.tanggal < DATE_ADD(@sampai, INTERVAL 1 DAY) AND (IFNULL(g.D,0) <> 0 OR IFNULL(g.K,0) <> 0) " &
                           "ORDER BY g.tanggal, g.kodeph, IFNULL(g.D,0) = 0, g.kodeakun",
                           "@dari", f.DRTANGGAL.Value.Date, "@sampai", f.SAMPAITANGGAL.Value.Date)
        LabelKeterangan.Text = TeksPeriode(f.DRTANGGAL.Value, f.SAMPAITANGGAL.Value)
        TampilkanGrid(GridControl1, GridView1, dt, "debet", "kredit")
    End Sub

    Private Sub BtnCetak_Click(sender As Object, e As EventArgs) Handles BtnCetak.Click
        CetakGrid(GridControl1, Text, LabelKeterangan.Text)
    End Sub
End Class
