Imports MySql.Data.MySqlClient

''' <summary>
''' PERSEDIAAN BARANG TANPA HARGA (FFILTERLAPORANSTOCK): today's stock per item and warehouse (open FIFO
''' layers), for the items chosen; items with qty 0 only when QTY = 0 is checked.
''' </summary>
Public Class FCETAKPERSEDIAANBARANGTANPAHARGA

    Private Sub FCETAKPERSEDIAANBARANGTANPAHARGA_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim f As FFILTERLAPORANSTOCK = FFILTERLAPORANSTOCK.ActiveInstance
        If f Is Nothing Then Return
        ' The filter period is not used; the caption below replaces it with today's date.
        Dim ket As String = Periode(f.DRTANGGAL.Value, f.SAMPAITANGGAL.Value) & f.param
        ket = "Per Tanggal : " & Date.Today.ToString("dd-MM-yyyy") & f.param
        Dim cmd As New MySqlCommand()
        ' CROSS JOIN pairs every item with every undeleted warehouse, and the LEFT JOIN adds only
        ' layers with qty_sisa > 0. So 2 items and 3 warehouses give 6 rows, with 0 wherever no
        ' open layer exists. Without CHQTY checked, HAVING removes those zero rows.
        cmd.CommandText = "SELECT b.kodebarang, b.namabarang, b.kategori, b.merk, b.satuan, lk.kodelokasi, lk.lokasi, IFNULL(SUM(l.qty_sisa),0) AS qty FROM vwbarang b CROSS JOIN mslokasi lk " &
            "LEFT JOIN trfifo_layer l ON l.kodebarang = b.kodebarang AND l.kodelokasi = lk.kodelokasi AND l.qty_sisa > 0 " &
            "WHERE IFNULL(lk.dlt,'0')='0'" & SaringBarang(cmd, f, "b") &
            " GROUP BY b.kodebarang, b.namabarang, b.kategori, b.merk, b.satuan, lk.kodelokasi, lk.lokasi" & If(f.CHQTY.Checked, "", " HAVING qty <> 0") &
            " ORDER BY b.namabarang, lk.kodelokasi"
        ' qty is the sum of remaining layer quantities per item and warehouse.
        TampilkanLaporan(Me, LBLJUDUL, GridControl1, "PERSEDIAAN BARANG TANPA HARGA", ket, AmbilLaporan(cmd), "qty")
    End Sub

    Private Sub BTNCETAK_Click(sender As Object, e As EventArgs) Handles BTNCETAK.Click
        ' Prints the grid as shown.
        GridControl1.ShowRibbonPrintPreview()
    End Sub

End Class
