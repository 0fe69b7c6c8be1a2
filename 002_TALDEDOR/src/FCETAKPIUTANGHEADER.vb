Imports MySql.Data.MySqlClient

''' <summary>
''' LAPORAN PIUTANG HEADER (FFILTERLAPORANPIUTANG): each customer's open balance up to the date chosen
''' (invoices, unused returns and payments from PiutangReportDataHelper).
''' </summary>
Public Class FCETAKPIUTANGHEADER

    Private Sub FCETAKPIUTANGHEADER_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim f As FFILTERLAPORANPIUTANG = FFILTERLAPORANPIUTANG.ActiveInstance
        If f Is Nothing Then Return
        f.cekparameter()
        Dim ket As String = Periode(f.DRTANGGAL.Value, f.SAMPAITANGGAL.Value) & f.param
        ket = "Sampai Tanggal : " & f.SAMPAITANGGAL.Value.ToString("dd-MM-yyyy") & f.param
        Dim dt As DataTable = AmbilPiutang(f.SAMPAITANGGAL.Value, False)
        SaringPiutang(dt, f)
        Dim hasil As DataTable = Jumlahkan(dt, {"kodepelanggan", "namapelanggan", "alamat"}, {"total", "returan", "bayar", "sisa"})
        TampilkanLaporan(Me, LBLJUDUL, GridControl1, "LAPORAN PIUTANG HEADER", ket, hasil, "total", "returan", "bayar", "sisa")
    End Sub

    Private Sub BTNCETAK_Click(sender As Object, e As EventArgs) Handles BTNCETAK.Click
        GridControl1.ShowRibbonPrintPreview()
    End Sub

End Class
