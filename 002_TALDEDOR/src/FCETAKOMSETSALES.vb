Imports MySql.Data.MySqlClient

''' <summary>
''' LAPORAN OMSET SALES / LAPORAN OMSET SALESMAN PER BULAN (FFILTERLAPORANPENJUALAN): the invoice
''' totals per salesman and month (vwomsetheader); CETAK prints them through LPOMSETSALESPERBULAN.
''' </summary>
Public Class FCETAKOMSETSALES

    ''' <summary>
    ''' The filter form's choices drive the query, and the form returns silently when no
    ''' FFILTERLAPORANPENJUALAN instance is active.
    ''' </summary>
    Private Sub FCETAKOMSETSALES_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim f As FFILTERLAPORANPENJUALAN = FFILTERLAPORANPENJUALAN.ActiveInstance
        If f Is Nothing Then Return
        Dim ket As String = Periode(f.DRTANGGAL.Value, f.SAMPAITANGGAL.Value) & f.param
        Dim cmd As New MySqlCommand()
        ' WHERE 1=1 gives the appended filter fragments a fixed clause to follow, and both helpers
        ' receive cmd. IFNULL folds a null and an empty salesman into one group. For example,
        ' three March invoices without a salesman become one row with jumlahfaktur 3.
        cmd.CommandText = "SELECT IFNULL(kodesales,'') AS kodesales, IFNULL(namasales,'') AS namasales, YEAR(tanggalfaktur) AS tahun, MONTH(tanggalfaktur) AS bulan, " &
            "COUNT(*) AS jumlahfaktur, SUM(subtotal) AS subtotal, SUM(pajak) AS pajak, SUM(total) AS total FROM vwomsetheader WHERE 1=1" &
            SaringTanggal(cmd, "tanggalfaktur", f.DRTANGGAL.Value, f.SAMPAITANGGAL.Value) &
            SaringPenjualan(cmd, f, status:="status") &
            " GROUP BY IFNULL(kodesales,''), IFNULL(namasales,''), YEAR(tanggalfaktur), MONTH(tanggalfaktur) ORDER BY kodesales, tahun, bulan"
        ' The title comes from f.laporan, so one form serves both report names.
        TampilkanLaporan(Me, LBLJUDUL, GridControl1, f.laporan, ket, AmbilLaporan(cmd), "jumlahfaktur", "subtotal", "pajak", "total")
    End Sub

    Private Sub BTNCETAK_Click(sender As Object, e As EventArgs) Handles BTNCETAK.Click
        ' Only namaPerusahaan is passed on; alamat, telp and email are filled by reference and
        ' ignored.
        Dim namaPerusahaan As String = "", alamat As String = "", telp As String = "", email As String = ""
        LoadPerusahaanDataForReport(namaPerusahaan, alamat, telp, email)
        Dim rpt As New LPOMSETSALESPERBULAN()
        ' The report binds to the grid's own data, so it prints exactly the rows Load fetched.
        rpt.DataSource = GridControl1.DataSource
        rpt.DataMember = ""
        rpt.namaperusahaan.Value = namaPerusahaan
        rpt.filter.Value = LBLJUDUL.Text
        ' Turning this off stops the preview from prompting for the parameter values set above.
        rpt.RequestParameters = False
        Dim tool As New DevExpress.XtraReports.UI.ReportPrintTool(rpt)
        tool.ShowRibbonPreview()
    End Sub

End Class
