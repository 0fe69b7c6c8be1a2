Imports MySql.Data.MySqlClient

''' <summary>
''' LAPORAN PEMBAYARAN PIUTANG (FFILTERLAPORANPIUTANG): the receivable payment lines of the period, for
''' the customers and salesmen chosen.
''' </summary>
Public Class FLAPORANPEMBAYARANPIUTANG

    Private Sub FLAPORANPEMBAYARANPIUTANG_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim f As FFILTERLAPORANPIUTANG = FFILTERLAPORANPIUTANG.ActiveInstance
        ' With no filter form open nothing is loaded, since every date, checkbox and selection
        ' comes from that form.
        If f Is Nothing Then Return
        ' cekparameter is called before f.param is read, because the heading text ket ends with
        ' that value after the period.
        f.cekparameter()
        Dim ket As String = Periode(f.DRTANGGAL.Value, f.SAMPAITANGGAL.Value) & f.param
        ' The command exists before its text because SaringTanggal and SaringDaftar are each
        ' handed cmd while the WHERE clause is put together, in the order date, customer and then
        ' salesman.
        Dim cmd As New MySqlCommand()
        cmd.CommandText = "SELECT kodesh, tanggal, kodesi, tanggalfaktur, namapelanggan, namasales, totalfaktur, returan, bayardetail AS bayar, potongan, status " &
            "FROM vwpembayaranpiutang WHERE 1=1" &
            SaringTanggal(cmd, "tanggal", f.DRTANGGAL.Value, f.SAMPAITANGGAL.Value) &
            SaringDaftar(cmd, "kodepelanggan", f.SelectedPelangganCodes(), f.CHPELANGGAN.Checked) &
            SaringDaftar(cmd, "kodesales", f.SelectedSalesmanCodes(), f.CHSALESMAN.Checked) &
            " ORDER BY tanggal, kodesh, kodesi"
        TampilkanLaporan(Me, LBLJUDUL, GridControl1, "LAPORAN PEMBAYARAN PIUTANG", ket, AmbilLaporan(cmd), "bayar", "potongan")
    End Sub

    Private Sub BTNCETAK_Click(sender As Object, e As EventArgs) Handles BTNCETAK.Click
        ' The preview is built from the grid as it is shown, so it keeps any sorting or filtering
        ' the user applied.
        GridControl1.ShowRibbonPrintPreview()
    End Sub

End Class
