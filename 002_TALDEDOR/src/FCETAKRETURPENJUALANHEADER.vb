Imports MySql.Data.MySqlClient

''' <summary>
''' LAPORAN RETUR PENJUALAN HEADER (FFILTERLAPORANPENJUALAN): the sales returns of the period, for the
''' customers and salesmen chosen.
''' </summary>
Public Class FCETAKRETURPENJUALANHEADER

    ''' <summary>
    ''' One grid row per return document.
    ''' </summary>
    Private Sub FCETAKRETURPENJUALANHEADER_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim f As FFILTERLAPORANPENJUALAN = FFILTERLAPORANPENJUALAN.ActiveInstance
        If f Is Nothing Then Return
        Dim ket As String = Periode(f.DRTANGGAL.Value, f.SAMPAITANGGAL.Value) & f.param
        Dim cmd As New MySqlCommand()
        ' Only the customer and salesman filters are mapped here, so brand and category choices on
        ' the filter form have no effect on this report.
        cmd.CommandText = "SELECT kodesr, kodesi, tanggalfaktur, kodepelanggan, namapelanggan, namasales, subtotal, pajak, biaya, total FROM vwsrheader WHERE 1=1" &
            SaringTanggal(cmd, "tanggalfaktur", f.DRTANGGAL.Value, f.SAMPAITANGGAL.Value) &
            SaringPenjualan(cmd, f, pelanggan:="kodepelanggan", sales:="kodesales") &
            " ORDER BY tanggalfaktur, kodesr"
        ' Four columns are handed over as sums: subtotal, pajak, biaya and total.
        TampilkanLaporan(Me, LBLJUDUL, GridControl1, "LAPORAN RETUR PENJUALAN HEADER", ket, AmbilLaporan(cmd), "subtotal", "pajak", "biaya", "total")
    End Sub

    Private Sub BTNCETAK_Click(sender As Object, e As EventArgs) Handles BTNCETAK.Click
        GridControl1.ShowRibbonPrintPreview()
    End Sub

End Class
