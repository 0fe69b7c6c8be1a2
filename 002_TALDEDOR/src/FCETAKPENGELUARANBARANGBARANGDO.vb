Imports MySql.Data.MySqlClient

''' <summary>
''' LAPORAN PENGELUARAN BARANG DO (FFILTERLAPORANSTOCK): the goods taken out of the customers' DO stock
''' in the period (the pickups FEDITDO saves in trdodetail), per customer.
''' </summary>
Public Class FCETAKPENGELUARANBARANGBARANGDO

    Private Sub FCETAKPENGELUARANBARANGBARANGDO_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim f As FFILTERLAPORANSTOCK = FFILTERLAPORANSTOCK.ActiveInstance
        If f Is Nothing Then Return
        Dim ket As String = Periode(f.DRTANGGAL.Value, f.SAMPAITANGGAL.Value) & f.param
        Dim cmd As New MySqlCommand()
        cmd.CommandText = "SELECT d.tanggal, d.kodesi, d.kodepelanggan, p.namapelanggan, d.kodebarang, b.namabarang, d.kodelokasi, d.qty, d.satuan " &
            "FROM trdodetail d LEFT JOIN mspelanggan p ON p.kodepelanggan = d.kodepelanggan LEFT JOIN msbarang b ON b.kodebarang = d.kodebarang " &
            "WHERE IFNULL(d.DLT,'0')='0'" &
            SaringTanggal(cmd, "d.tanggal", f.DRTANGGAL.Value, f.SAMPAITANGGAL.Value) &
            " ORDER BY d.tanggal, d.ID"
        TampilkanLaporan(Me, LBLJUDUL, GridControl1, "LAPORAN PENGELUARAN BARANG DO", ket, AmbilLaporan(cmd), "qty")
    End Sub

    Private Sub BTNCETAK_Click(sender As Object, e As EventArgs) Handles BTNCETAK.Click
        GridControl1.ShowRibbonPrintPreview()
    End Sub

End Class
