Imports MySql.Data.MySqlClient

''' <summary>
''' LAPORAN DISTRIBUSI BARANG (FFILTERLAPORANPENGIRIMAN): per delivery run of the period, the items of
''' its invoices and their qty.
''' </summary>
Public Class FCETAKLAPORANPENGIRIMANBARANG

    ''' <summary>
    ''' Links each delivery run to its invoices and their lines, skipping any row marked deleted at
    ''' any of the four levels. Qty and value are totalled per run, item and unit.
    ''' </summary>
    Private Sub FCETAKLAPORANPENGIRIMANBARANG_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim f As FFILTERLAPORANPENGIRIMAN = FFILTERLAPORANPENGIRIMAN.ActiveInstance
        If f Is Nothing Then Return
        ' Only the period heads this report; f.param is not appended.
        Dim ket As String = Periode(f.DRTANGGAL.Value, f.SAMPAITANGGAL.Value)
        Dim cmd As New MySqlCommand()
        ' The same item in the same unit on two invoices of one run adds up, so 5 and 3 give qty
        ' 8; a different unit gets its own row. LEFT JOIN msbarang keeps lines whose item has no
        ' master row.
        cmd.CommandText = "SELECT k.kodekirim, k.tanggal, k.sopir, k.notruk, k.salesman, sd.kodebarang, b.namabarang, sd.satuan, SUM(sd.qty) AS qty, SUM(sd.hargatotal) AS total " &
            "FROM trkirimheader k JOIN trkirimdetail kd ON kd.kodekirim = k.kodekirim AND IFNULL(kd.dlt,'0')='0' " &
            "JOIN trsiheader si ON si.kodesi = kd.kodesi AND IFNULL(si.DLT,'0')='0' JOIN trsidetail sd ON sd.kodesi = kd.kodesi AND IFNULL(sd.DLT,'0')='0' " &
            "LEFT JOIN msbarang b ON b.kodebarang = sd.kodebarang WHERE IFNULL(k.dlt,'0')='0'" &
            SaringTanggal(cmd, "k.tanggal", f.DRTANGGAL.Value, f.SAMPAITANGGAL.Value) &
            " GROUP BY k.kodekirim, k.tanggal, k.sopir, k.notruk, k.salesman, sd.kodebarang, b.namabarang, sd.satuan ORDER BY k.tanggal, k.kodekirim, b.namabarang"
        TampilkanLaporan(Me, LBLJUDUL, GridControl1, "LAPORAN DISTRIBUSI BARANG", ket, AmbilLaporan(cmd), "qty", "total")
    End Sub

    Private Sub BTNCETAK_Click(sender As Object, e As EventArgs) Handles BTNCETAK.Click
        GridControl1.ShowRibbonPrintPreview()
    End Sub

End Class
