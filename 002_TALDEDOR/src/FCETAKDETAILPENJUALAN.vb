Imports MySql.Data.MySqlClient

''' <summary>
''' LAPORAN PENJUALAN DETAIL (FFILTERLAPORANPENJUALAN): the invoice lines of the period, for the
''' customers and warehouses chosen.
''' </summary>
Public Class FCETAKDETAILPENJUALAN

    ''' <summary>
    ''' Runs on Load, so the filter form must still be open; with no FFILTERLAPORANPENJUALAN
    ''' instance the report loads nothing.
    ''' </summary>
    Private Sub FCETAKDETAILPENJUALAN_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim f As FFILTERLAPORANPENJUALAN = FFILTERLAPORANPENJUALAN.ActiveInstance
        If f Is Nothing Then Return
        Dim ket As String = Periode(f.DRTANGGAL.Value, f.SAMPAITANGGAL.Value) & f.param
        Dim cmd As New MySqlCommand()
        ' The same cmd is handed to SaringTanggal and SaringPenjualan and is then the one that
        ' runs. Each returned fragment is appended after "WHERE 1=1", so a fragment never has to
        ' be the first condition.
        cmd.CommandText = "SELECT v.kodesi, v.tanggalfaktur, v.namapelanggan, v.namasales, v.kodebarang, v.namabarang, v.qty, v.satuan, v.hargasatuan, " &
            "v.diskon1, v.diskon2, v.diskon3, v.potongan, v.hargatotal, v.kodelokasi FROM vwpenjualandetail v WHERE 1=1" &
            SaringTanggal(cmd, "v.tanggalfaktur", f.DRTANGGAL.Value, f.SAMPAITANGGAL.Value) &
            SaringPenjualan(cmd, f, pelanggan:="v.kodepelanggan", gudang:="v.kodelokasi") &
            " ORDER BY v.tanggalfaktur, v.kodesi, v.id"
        ' Sorting by v.id last keeps the lines of one invoice in stored order. hargatotal is the
        ' only amount column named to TampilkanLaporan.
        TampilkanLaporan(Me, LBLJUDUL, GridControl1, "LAPORAN PENJUALAN DETAIL", ket, AmbilLaporan(cmd), "hargatotal")
    End Sub

    Private Sub BTNCETAK_Click(sender As Object, e As EventArgs) Handles BTNCETAK.Click
        GridControl1.ShowRibbonPrintPreview()
    End Sub

End Class
