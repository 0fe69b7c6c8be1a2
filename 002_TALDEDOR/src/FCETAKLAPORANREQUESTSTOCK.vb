Imports MySql.Data.MySqlClient

''' <summary>
''' REQUEST STOCK (FFILTERLAPORANSTOCK): the stock request lines of the period.
''' </summary>
Public Class FCETAKLAPORANREQUESTSTOCK

    ''' <summary>
    ''' Lists the request lines of the period whose header is not marked deleted, one row per line
    ''' with its selisih.
    ''' </summary>
    Private Sub FCETAKLAPORANREQUESTSTOCK_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim f As FFILTERLAPORANSTOCK = FFILTERLAPORANSTOCK.ActiveInstance
        If f Is Nothing Then Return
        Dim ket As String = Periode(f.DRTANGGAL.Value, f.SAMPAITANGGAL.Value) & f.param
        Dim cmd As New MySqlCommand()
        ' Items missing from msbarang still show through the LEFT JOIN. Within a request, lines
        ' follow d.id.
        cmd.CommandText = "SELECT h.kodero, h.tanggal, d.kodebarang, b.namabarang, d.satuan, d.selisih FROM trrequestdetail d " &
            "JOIN trrequestheader h ON h.kodero = d.kodero LEFT JOIN msbarang b ON b.kodebarang = d.kodebarang WHERE IFNULL(h.dlt,'0')='0'" &
            SaringTanggal(cmd, "h.tanggal", f.DRTANGGAL.Value, f.SAMPAITANGGAL.Value) &
            " ORDER BY h.tanggal, h.kodero, d.id"
        ' No column names follow the data here.
        TampilkanLaporan(Me, LBLJUDUL, GridControl1, "REQUEST STOCK", ket, AmbilLaporan(cmd))
    End Sub

    Private Sub BTNCETAK_Click(sender As Object, e As EventArgs) Handles BTNCETAK.Click
        GridControl1.ShowRibbonPrintPreview()
    End Sub

End Class
