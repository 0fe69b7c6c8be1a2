Imports MySql.Data.MySqlClient

''' <summary>
''' LAPORAN DISTRIBUSI BARANG PELANGGAN (FFILTERLAPORANPENGIRIMAN): per delivery run of the period, the
''' invoices it carries with their customer, address, route and total.
''' </summary>
Public Class FCETAKDISTRIBUSIBARANGPELANGGAN

    ''' <summary>
    ''' Returns with nothing loaded when no FFILTERLAPORANPENGIRIMAN is open. The caption is only
    ''' the period, because no other filter is applied.
    ''' </summary>
    Private Sub FCETAKDISTRIBUSIBARANGPELANGGAN_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim f As FFILTERLAPORANPENGIRIMAN = FFILTERLAPORANPENGIRIMAN.ActiveInstance
        If f Is Nothing Then Return
        Dim ket As String = Periode(f.DRTANGGAL.Value, f.SAMPAITANGGAL.Value)
        Dim cmd As New MySqlCommand()
        ' Deleted lines are dropped in the join condition, and deleted runs in WHERE. The LEFT
        ' JOINs keep a line whose invoice is absent from vwsiheader, or whose route is absent from
        ' msjalur, with those columns blank. The period is tested on the run date k.tanggal, not
        ' on the invoice date.
        cmd.CommandText = "SELECT k.kodekirim, k.tanggal, k.sopir, k.notruk, kd.kodesi, v.NamaPelanggan AS namapelanggan, v.alamat, j.namajalur, kd.total " &
            "FROM trkirimheader k JOIN trkirimdetail kd ON kd.kodekirim = k.kodekirim AND IFNULL(kd.dlt,'0')='0' " &
            "LEFT JOIN vwsiheader v ON v.kodesi = kd.kodesi LEFT JOIN msjalur j ON j.kodejalur = v.jalursales WHERE IFNULL(k.dlt,'0')='0'" &
            SaringTanggal(cmd, "k.tanggal", f.DRTANGGAL.Value, f.SAMPAITANGGAL.Value) &
            " ORDER BY k.tanggal, k.kodekirim, kd.id"
        ' total is the amount column named to TampilkanLaporan.
        TampilkanLaporan(Me, LBLJUDUL, GridControl1, "LAPORAN DISTRIBUSI BARANG PELANGGAN", ket, AmbilLaporan(cmd), "total")
    End Sub

    Private Sub BTNCETAK_Click(sender As Object, e As EventArgs) Handles BTNCETAK.Click
        GridControl1.ShowRibbonPrintPreview()
    End Sub

End Class
