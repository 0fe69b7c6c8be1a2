Imports MySql.Data.MySqlClient

''' <summary>
''' LAPORAN PENGELUARAN BARANG DO (FFILTERLAPORANSTOCK): the goods issued (barang keluar) in the period,
''' per customer.
''' </summary>
Public Class FCETAKPENGELUARANBARANGBARANGDO

    Private Sub FCETAKPENGELUARANBARANGBARANGDO_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim f As FFILTERLAPORANSTOCK = FFILTERLAPORANSTOCK.ActiveInstance
        If f Is Nothing Then Return
        Dim ket As String = Periode(f.DRTANGGAL.Value, f.SAMPAITANGGAL.Value) & f.param
        Dim cmd As New MySqlCommand()
        cmd.CommandText = "SELECT h.kodekeluar, h.tanggaledit AS tanggal, h.kodepelanggan, p.namapelanggan, d.kodemasuk, d.kodebarang, d.namabarang, d.kodelokasi, " &
            "d.qty, d.satuan, d.harga, d.totalharga FROM vwbarangkeluardetail d JOIN trkeluarbarangheader h ON h.kodekeluar = d.kodekeluar " &
            "LEFT JOIN mspelanggan p ON p.kodepelanggan = h.kodepelanggan WHERE 1=1" &
            SaringTanggal(cmd, "h.tanggaledit", f.DRTANGGAL.Value, f.SAMPAITANGGAL.Value) &
            " ORDER BY h.tanggaledit, h.kodekeluar"
        TampilkanLaporan(Me, LBLJUDUL, GridControl1, "LAPORAN PENGELUARAN BARANG DO", ket, AmbilLaporan(cmd), "qty", "totalharga")
    End Sub

    Private Sub BTNCETAK_Click(sender As Object, e As EventArgs) Handles BTNCETAK.Click
        GridControl1.ShowRibbonPrintPreview()
    End Sub

End Class
