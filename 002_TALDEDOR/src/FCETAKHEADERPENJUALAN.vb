Imports MySql.Data.MySqlClient

''' <summary>
''' LAPORAN PENJUALAN HEADER (FFILTERLAPORANPENJUALAN): the invoices of the period, for the customers
''' and payment status chosen.
''' </summary>
Public Class FCETAKHEADERPENJUALAN

    ''' <summary>
    ''' Returns with nothing loaded when FFILTERLAPORANPENJUALAN is not open.
    ''' </summary>
    Private Sub FCETAKHEADERPENJUALAN_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim f As FFILTERLAPORANPENJUALAN = FFILTERLAPORANPENJUALAN.ActiveInstance
        If f Is Nothing Then Return
        Dim ket As String = Periode(f.DRTANGGAL.Value, f.SAMPAITANGGAL.Value) & f.param
        Dim cmd As New MySqlCommand()
        ' The header view is filtered by customer and by payment Status rather than by warehouse.
        ' Both filter helpers share the command that runs, and each fragment follows "WHERE 1=1".
        cmd.CommandText = "SELECT kodesi, TanggalFaktur AS tanggalfaktur, TanggalJatuhTempo AS tanggaljatuhtempo, kodepelanggan, NamaPelanggan AS namapelanggan, " &
            "NamaSales AS namasales, Status AS status, subtotal, pajak, biaya, total FROM vwsiheader WHERE 1=1" &
            SaringTanggal(cmd, "TanggalFaktur", f.DRTANGGAL.Value, f.SAMPAITANGGAL.Value) &
            SaringPenjualan(cmd, f, pelanggan:="kodepelanggan", status:="Status") &
            " ORDER BY TanggalFaktur, kodesi"
        ' The four amount columns, subtotal to total, are named to TampilkanLaporan, with the
        ' period and the filter's param text as the caption.
        TampilkanLaporan(Me, LBLJUDUL, GridControl1, "LAPORAN PENJUALAN HEADER", ket, AmbilLaporan(cmd), "subtotal", "pajak", "biaya", "total")
    End Sub

    Private Sub BTNCETAK_Click(sender As Object, e As EventArgs) Handles BTNCETAK.Click
        GridControl1.ShowRibbonPrintPreview()
    End Sub

End Class
