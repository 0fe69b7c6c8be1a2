Imports MySql.Data.MySqlClient

''' <summary>
''' LAPORAN OPNAME STOCK (FFILTERLAPORANSTOCK): the stock opname lines of the period, for the items
''' chosen.
''' </summary>
Public Class FCETAKLAPORANOPNAME

    ''' <summary>
    ''' Lists the period's opname lines where neither the line nor its header is marked deleted. A
    ''' null DLT counts as live.
    ''' </summary>
    Private Sub FCETAKLAPORANOPNAME_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim f As FFILTERLAPORANSTOCK = FFILTERLAPORANSTOCK.ActiveInstance
        If f Is Nothing Then Return
        Dim ket As String = Periode(f.DRTANGGAL.Value, f.SAMPAITANGGAL.Value) & f.param
        Dim cmd As New MySqlCommand()
        ' The LEFT JOIN keeps lines whose item code has no msbarang row, leaving the name empty.
        ' SaringDaftar gets the ticked item codes and the CHBARANG state. Lines sort by d.urut
        ' within each opname.
        cmd.CommandText = "SELECT h.kodeopname, h.tanggal, h.keterangan, d.kodebarang, b.namabarang, d.kodelokasi, d.qty, d.satuan, d.harga, d.totalharga " &
            "FROM tropnamedetail d JOIN tropnameheader h ON h.kodeopname = d.kodeopname LEFT JOIN msbarang b ON b.kodebarang = d.kodebarang " &
            "WHERE IFNULL(h.DLT,'0')='0' AND IFNULL(d.DLT,'0')='0'" &
            SaringTanggal(cmd, "h.tanggal", f.DRTANGGAL.Value, f.SAMPAITANGGAL.Value) &
            SaringDaftar(cmd, "d.kodebarang", f.SelectedBarangCodes(), f.CHBARANG.Checked) &
            " ORDER BY h.tanggal, h.kodeopname, d.urut"
        ' totalharga is the only column named after the data.
        TampilkanLaporan(Me, LBLJUDUL, GridControl1, "LAPORAN OPNAME STOCK", ket, AmbilLaporan(cmd), "totalharga")
    End Sub

    Private Sub BTNCETAK_Click(sender As Object, e As EventArgs) Handles BTNCETAK.Click
        GridControl1.ShowRibbonPrintPreview()
    End Sub

End Class
