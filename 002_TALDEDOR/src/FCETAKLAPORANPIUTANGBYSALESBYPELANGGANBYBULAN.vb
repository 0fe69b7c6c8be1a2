Imports MySql.Data.MySqlClient

''' <summary>
''' LAPORAN OMSET SALESMAN BY PELANGGAN BY BULAN (FFILTERLAPORANPIUTANG): the invoices of the period per
''' salesman, customer and month, with what is paid on them (payments and discounts, return lines left
''' out as in PiutangReportDataHelper) and what is still open.
''' </summary>
Public Class FCETAKLAPORANPIUTANGBYSALESBYPELANGGANBYBULAN

    Private Sub FCETAKLAPORANPIUTANGBYSALESBYPELANGGANBYBULAN_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim f As FFILTERLAPORANPIUTANG = FFILTERLAPORANPIUTANG.ActiveInstance
        If f Is Nothing Then Return
        ' cekparameter runs before f.param is read for the heading.
        f.cekparameter()
        Dim ket As String = Periode(f.DRTANGGAL.Value, f.SAMPAITANGGAL.Value) & f.param
        Dim cmd As New MySqlCommand()
        ' Subquery b adds payment plus discount per invoice over every live payment, with no date
        ' bound, and leaves out return lines (status RETUR or an invoice code starting SR). sisa
        ' is floored at zero per invoice before summing, so an overpaid invoice adds 0 rather than
        ' a negative amount. Example: a 1,000,000 invoice with 900,000 paid and a 50,000 discount
        ' gives bayar 950,000 and sisa 50,000. If 1,050,000 is paid, sisa is 0. A null salesman
        ' code groups as ''.
        cmd.CommandText = "SELECT IFNULL(h.kodesales,'') AS kodesales, h.NamaSales AS namasales, h.kodepelanggan, h.NamaPelanggan AS namapelanggan, " &
            "YEAR(h.TanggalFaktur) AS tahun, MONTH(h.TanggalFaktur) AS bulan, SUM(h.total) AS omset, SUM(IFNULL(b.bayar,0)) AS bayar, " &
            "SUM(GREATEST(h.total - IFNULL(b.bayar,0),0)) AS sisa FROM vwsiheader h LEFT JOIN (" &
            "SELECT d.kodesi, SUM(IFNULL(d.bayar,0) + IFNULL(d.potongan,0)) AS bayar FROM trshdetail d JOIN trshheader sh ON sh.kodesh = d.kodesh " &
            "WHERE IFNULL(d.DLT,'0')='0' AND IFNULL(sh.DLT,'0')='0' AND NOT (UPPER(IFNULL(d.status,''))='RETUR' OR LEFT(IFNULL(d.kodesi,''),2)='SR') " &
            "GROUP BY d.kodesi) b ON b.kodesi = h.kodesi WHERE 1=1" &
            SaringTanggal(cmd, "h.TanggalFaktur", f.DRTANGGAL.Value, f.SAMPAITANGGAL.Value) &
            SaringDaftar(cmd, "h.kodepelanggan", f.SelectedPelangganCodes(), f.CHPELANGGAN.Checked) &
            SaringDaftar(cmd, "h.kodesales", f.SelectedSalesmanCodes(), f.CHSALESMAN.Checked) &
            " GROUP BY IFNULL(h.kodesales,''), h.NamaSales, h.kodepelanggan, h.NamaPelanggan, YEAR(h.TanggalFaktur), MONTH(h.TanggalFaktur) " &
            "ORDER BY namasales, namapelanggan, tahun, bulan"
        ' Names the omset, bayar and sisa columns.
        TampilkanLaporan(Me, LBLJUDUL, GridControl1, "LAPORAN PIUTANG GROUP BY SALES BY PELANGGAN BY BULAN", ket, AmbilLaporan(cmd), "omset", "bayar", "sisa")
    End Sub

    Private Sub BTNCETAK_Click(sender As Object, e As EventArgs) Handles BTNCETAK.Click
        GridControl1.ShowRibbonPrintPreview()
    End Sub

End Class
