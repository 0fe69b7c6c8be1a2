Imports MySql.Data.MySqlClient

''' <summary>
''' LAPORAN HITUNG FISIK (FFILTERLAPORANSTOCK): the physical count differences of the period and their
''' value, for the brands, categories and items chosen.
''' </summary>
Public Class FCETAKLAPORANHITUNGFISIK

    ''' <summary>
    ''' Returns with nothing loaded when FFILTERLAPORANSTOCK is not open.
    ''' </summary>
    Private Sub FCETAKLAPORANHITUNGFISIK_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim f As FFILTERLAPORANSTOCK = FFILTERLAPORANSTOCK.ActiveInstance
        If f Is Nothing Then Return
        Dim ket As String = Periode(f.DRTANGGAL.Value, f.SAMPAITANGGAL.Value) & f.param
        Dim cmd As New MySqlCommand()
        ' nilai is difference times price, with null as 0; -3 at 12,000 gives -36,000. The three
        ' SaringDaftar calls each take the chosen values and their checkbox, and share cmd with
        ' SaringTanggal. Brand and category are tested on the vwbarang columns, and the item on
        ' the detail's code.
        cmd.CommandText = "SELECT h.kodehf, h.tanggal, h.keterangan, d.kodebarang, b.namabarang, b.kategori, b.merk, d.kodelokasi, d.selisih, d.harga, " &
            "IFNULL(d.selisih,0) * IFNULL(d.harga,0) AS nilai FROM trhitungfisikdetail d JOIN trhitungfisikheader h ON h.kodehf = d.kodehf " &
            "LEFT JOIN vwbarang b ON b.kodebarang = d.kodebarang WHERE IFNULL(h.DLT,'0')='0' AND IFNULL(d.DLT,'0')='0'" &
            SaringTanggal(cmd, "h.tanggal", f.DRTANGGAL.Value, f.SAMPAITANGGAL.Value) &
            SaringDaftar(cmd, "b.merk", f.SelectedMerkValues(), f.CHMERK.Checked) &
            SaringDaftar(cmd, "b.kategori", f.SelectedKategoriValues(), f.CHKATEGORI.Checked) &
            SaringDaftar(cmd, "d.kodebarang", f.SelectedBarangCodes(), f.CHBARANG.Checked) &
            " ORDER BY h.tanggal, h.kodehf"
        ' nilai is the one amount column named to TampilkanLaporan.
        TampilkanLaporan(Me, LBLJUDUL, GridControl1, "LAPORAN HITUNG FISIK", ket, AmbilLaporan(cmd), "nilai")
    End Sub

    Private Sub BTNCETAK_Click(sender As Object, e As EventArgs) Handles BTNCETAK.Click
        GridControl1.ShowRibbonPrintPreview()
    End Sub

End Class
