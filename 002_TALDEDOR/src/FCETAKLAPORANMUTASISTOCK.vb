Imports MySql.Data.MySqlClient

''' <summary>
''' MUTASI STOCK (FFILTERLAPORANSTOCK): per item and warehouse, the balance before the period, the qty in
''' and out in the period and the closing qty and value (vw_hitung_hpp), for the items chosen.
''' </summary>
Public Class FCETAKLAPORANMUTASISTOCK

    Private Sub FCETAKLAPORANMUTASISTOCK_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim f As FFILTERLAPORANSTOCK = FFILTERLAPORANSTOCK.ActiveInstance
        If f Is Nothing Then Return
        Dim ket As String = Periode(f.DRTANGGAL.Value, f.SAMPAITANGGAL.Value) & f.param
        Dim cmd As New MySqlCommand()
        ParameterTanggal(cmd, f.DRTANGGAL.Value, f.SAMPAITANGGAL.Value)
        cmd.CommandText = "SELECT h.kodebarang, b.namabarang, b.satuan, h.kodelokasi, SUM(IF(h.tanggalfaktur < @dari, h.Qty, 0)) AS saldoawal, " &
            "SUM(IF(h.tanggalfaktur >= @dari AND h.Qty > 0, h.Qty, 0)) AS masuk, SUM(IF(h.tanggalfaktur >= @dari AND h.Qty < 0, -h.Qty, 0)) AS keluar, " &
            "SUM(h.Qty) AS saldoakhir, SUM(h.total) AS nilaiakhir FROM vw_hitung_hpp h JOIN vwbarang b ON b.kodebarang = h.kodebarang " &
            "WHERE h.tanggalfaktur < @sampai" & SaringBarang(cmd, f, "b") &
            " GROUP BY h.kodebarang, b.namabarang, b.satuan, h.kodelokasi" & If(f.CHQTY.Checked, "", " HAVING saldoawal <> 0 OR masuk <> 0 OR keluar <> 0") &
            " ORDER BY b.namabarang, h.kodelokasi"
        TampilkanLaporan(Me, LBLJUDUL, GridControl1, "MUTASI STOCK", ket, AmbilLaporan(cmd), "masuk", "keluar", "nilaiakhir")
    End Sub

    Private Sub BTNCETAK_Click(sender As Object, e As EventArgs) Handles BTNCETAK.Click
        GridControl1.ShowRibbonPrintPreview()
    End Sub

End Class
