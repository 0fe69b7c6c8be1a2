Imports MySql.Data.MySqlClient

''' <summary>
''' LAPORAN RETUR PENJUALAN DETAIL (FFILTERLAPORANPENJUALAN): the return lines of the period, for the
''' customers, salesmen, brands and categories chosen.
''' </summary>
Public Class FCETAKRETURPENJUALANDETAIL

    ''' <summary>
    ''' Uses FFILTERLAPORANPENJUALAN only when an instance is active.
    ''' </summary>
    Private Sub FCETAKRETURPENJUALANDETAIL_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim f As FFILTERLAPORANPENJUALAN = FFILTERLAPORANPENJUALAN.ActiveInstance
        If f Is Nothing Then Return
        Dim ket As String = Periode(f.DRTANGGAL.Value, f.SAMPAITANGGAL.Value) & f.param
        Dim cmd As New MySqlCommand()
        ' Deleted return lines are skipped. The left join to vwbarang keeps lines whose item is
        ' absent, with a null name, category and brand. The period applies to the header's
        ' tanggalfaktur. SaringPenjualan gets table-qualified column names because several joined
        ' sources share names. Lines sort by date, return code and urutan.
        cmd.CommandText = "SELECT h.kodesr, h.kodesi, h.tanggalfaktur, h.namapelanggan, h.namasales, d.kodebarang, b.namabarang, b.kategori, b.merk, " &
            "d.qty, d.satuan, d.hargasatuan, d.hargatotal FROM trsrdetail d JOIN vwsrheader h ON h.kodesr = d.kodesr " &
            "LEFT JOIN vwbarang b ON b.kodebarang = d.kodebarang WHERE IFNULL(d.DLT,'0')='0'" &
            SaringTanggal(cmd, "h.tanggalfaktur", f.DRTANGGAL.Value, f.SAMPAITANGGAL.Value) &
            SaringPenjualan(cmd, f, pelanggan:="h.kodepelanggan", sales:="h.kodesales", merk:="b.merk", kategori:="b.kategori") &
            " ORDER BY h.tanggalfaktur, h.kodesr, d.urutan"
        ' The total sums hargatotal of the return lines.
        TampilkanLaporan(Me, LBLJUDUL, GridControl1, "LAPORAN RETUR PENJUALAN DETAIL", ket, AmbilLaporan(cmd), "hargatotal")
    End Sub

    Private Sub BTNCETAK_Click(sender As Object, e As EventArgs) Handles BTNCETAK.Click
        ' Prints the grid as shown.
        GridControl1.ShowRibbonPrintPreview()
    End Sub

End Class
