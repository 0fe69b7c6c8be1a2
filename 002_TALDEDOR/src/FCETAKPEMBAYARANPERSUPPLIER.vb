Imports MySql.Data.MySqlClient

''' <summary>
''' LAPORAN PEMBAYARAN PER SUPPLIER (FFILTERLAPORANPIUTANG): the items of the invoices paid in the
''' period per supplier of the item (vwpembayaranpiutangpersupplier), for the salesmen and suppliers
''' chosen; CETAK prints them through LAPORANPELUNASANPERSUPPLIER.
''' </summary>
Public Class FCETAKPEMBAYARANPERSUPPLIER

    ''' <summary>
    ''' Holds the filter dates for BTNCETAK_Click; if Load returned early they keep the default Date
    ''' value.
    ''' </summary>
    Private dari, sampai As Date

    Private Sub FCETAKPEMBAYARANPERSUPPLIER_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim f As FFILTERLAPORANPIUTANG = FFILTERLAPORANPIUTANG.ActiveInstance
        If f Is Nothing Then Return
        f.cekparameter()
        Dim ket As String = Periode(f.DRTANGGAL.Value, f.SAMPAITANGGAL.Value) & f.param
        ' .Date drops any time part before the dates go to the printed report.
        dari = f.DRTANGGAL.Value.Date
        sampai = f.SAMPAITANGGAL.Value.Date
        Dim cmd As New MySqlCommand()
        ' Rows are item lines, filtered on tanggal rather than tanggalbayar. SaringDaftar receives
        ' each code list with its checkbox, which decides whether that list applies. The ORDER BY
        ' sets the sequence in which the grid and the printout list supplier, salesman, date and
        ' payment.
        cmd.CommandText = "SELECT kodesh, tanggal, tanggalbayar, kodesi, namapelanggan, kodesales, namasales, status, kodebarang, hargatotal, kodesupplier, namasupplier " &
            "FROM vwpembayaranpiutangpersupplier WHERE 1=1" &
            SaringTanggal(cmd, "tanggal", f.DRTANGGAL.Value, f.SAMPAITANGGAL.Value) &
            SaringDaftar(cmd, "kodesales", f.SelectedSalesmanCodes(), f.CHSALESMAN.Checked) &
            SaringDaftar(cmd, "kodesupplier", f.SelectedSupplierCodes(), f.CHSUPPLIER.Checked) &
            " ORDER BY namasupplier, kodesales, tanggal, kodesh"
        ' Only hargatotal is handed to TampilkanLaporan, as the sole money column.
        TampilkanLaporan(Me, LBLJUDUL, GridControl1, "LAPORAN PEMBAYARAN PIUTANG PER SUPPLIER", ket, AmbilLaporan(cmd), "hargatotal")
    End Sub

    Private Sub BTNCETAK_Click(sender As Object, e As EventArgs) Handles BTNCETAK.Click
        Dim namaPerusahaan As String = "", alamat As String = "", telp As String = "", email As String = ""
        LoadPerusahaanDataForReport(namaPerusahaan, alamat, telp, email)
        Dim rpt As New LAPORANPELUNASANPERSUPPLIER()
        ' The report reads the grid's rows, while its period comes from the fields stored in Load
        ' rather than from the filter form.
        rpt.DataSource = GridControl1.DataSource
        rpt.DataMember = ""
        rpt.namaperusahaan.Value = namaPerusahaan
        rpt.daritanggal.Value = dari
        rpt.sampaitanggal.Value = sampai
        ' Suppresses the parameter prompt so the values set above are used as they are.
        rpt.RequestParameters = False
        Dim tool As New DevExpress.XtraReports.UI.ReportPrintTool(rpt)
        tool.ShowRibbonPreview()
    End Sub

End Class
