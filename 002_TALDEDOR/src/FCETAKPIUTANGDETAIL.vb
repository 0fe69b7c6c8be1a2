Imports MySql.Data.MySqlClient

''' <summary>
''' LAPORAN PIUTANG DETAIL (FFILTERLAPORANPIUTANG): the open invoices and unused returns up to the date
''' chosen (PiutangReportDataHelper), for the customers, salesmen and sales routes chosen.
''' </summary>
Public Class FCETAKPIUTANGDETAIL

    Private Sub FCETAKPIUTANGDETAIL_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim f As FFILTERLAPORANPIUTANG = FFILTERLAPORANPIUTANG.ActiveInstance
        If f Is Nothing Then Return
        f.cekparameter()
        Dim ket As String = Periode(f.DRTANGGAL.Value, f.SAMPAITANGGAL.Value) & f.param
        ket = "Sampai Tanggal : " & f.SAMPAITANGGAL.Value.ToString("dd-MM-yyyy") & f.param
        Dim dt As DataTable = AmbilPiutang(f.SAMPAITANGGAL.Value, False)
        SaringPiutang(dt, f)
        TampilkanLaporan(Me, LBLJUDUL, GridControl1, "LAPORAN PIUTANG DETAIL", ket, dt, "total", "returan", "bayar", "sisa")
    End Sub

    Private Sub BTNCETAK_Click(sender As Object, e As EventArgs) Handles BTNCETAK.Click
        GridControl1.ShowRibbonPrintPreview()
    End Sub

End Class
