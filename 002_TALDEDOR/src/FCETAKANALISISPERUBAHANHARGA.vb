''' <summary>
''' LAPORAN ANALISIS PERUBAHAN HARGA: per item and supplier, the first and last purchase price of
''' the period, the lowest and highest, and the change from first to last.
''' </summary>
Public Class FCETAKANALISISPERUBAHANHARGA

    ''' <summary>
    ''' Builds the price-change grid on load from the purchase filter form that is currently open;
    ''' with no filter form open the method returns and the grid stays empty.
    ''' </summary>
    Private Sub FCETAKANALISISPERUBAHANHARGA_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim f = FFILTERLAPORANPEMBELIAN.ActiveInstance
        If f Is Nothing Then Return
        ' nilai alternates parameter name and value; FilterPembelian receives this same list
        ' before ToArray is taken below, so any pairs it appends reach BacaData.
        Dim nilai As New List(Of Object) From {"@dari", f.DRTANGGAL.Value.Date, "@sampai", f.SAMPAITANGGAL.Value.Date}
        ' The inner query groups by item, supplier and unit. GROUP_CONCAT ordered by date then id
        ' and cut at the first comma gives the first price; the descending order gives the last.
        ' Example: 10,000 then 12,000 yields selisih 2,000 and persen 20.00. A first price of 0
        ' gives persen 0 rather than a division by zero. The upper bound is the day after sampai,
        ' so purchases timed during the last day still count.
        Dim sql = "SELECT x.kodebarang, x.namabarang, x.namasupplier, x.satuan, x.jumlahpembelian, x.hargaawal, x.hargaakhir, " &
                  "x.hargaterendah, x.hargatertinggi, x.hargaakhir - x.hargaawal AS selisih, " &
                  "CASE WHEN x.hargaawal = 0 THEN 0 ELSE ROUND((x.hargaakhir - x.hargaawal) / x.hargaawal * 100, 2) END AS persen " &
                  "FROM (SELECT v.kodebarang, MAX(v.namabarang) AS namabarang, v.namasupplier, v.satuan, COUNT(*) AS jumlahpembelian, " &
                  "CAST(SUBSTRING_INDEX(GROUP_CONCAT(v.hargasatuan ORDER BY v.tanggalfaktur, v.id), ',', 1) AS DECIMAL(18,2)) AS hargaawal, " &
                  "CAST(SUBSTRING_INDEX(GROUP_CONCAT(v.hargasatuan ORDER BY v.tanggalfaktur DESC, v.id DESC), ',', 1) AS DECIMAL(18,2)) AS hargaakhir, " &
                  "MIN(v.hargasatuan) AS hargaterendah, MAX(v.hargasatuan) AS hargatertinggi " &
                  "FROM vwpembeliandetail v JOIN trpidetail d ON d.ID = v.id AND IFNULL(d.DLT,'0')='0' " &
                  "WHERE v.tanggalfaktur >= @dari AND v.tanggalfaktur < DATE_ADD(@sampai, INTERVAL 1 DAY)" &
                  FilterPembelian(f, nilai, "v.namasupplier", "v.kodebarang", "v.kategori", "v.merk") &
                  " GROUP BY v.kodebarang, v.namasupplier, v.satuan) x ORDER BY x.kodebarang, x.namasupplier"
        LabelKeterangan.Text = TeksPeriode(f.DRTANGGAL.Value, f.SAMPAITANGGAL.Value) & f.param
        TampilkanGrid(GridControl1, GridView1, BacaData(sql, nilai.ToArray()))
    End Sub

    ''' <summary>
    ''' Prints the grid with the form title and the period line as its heading.
    ''' </summary>
    Private Sub BtnCetak_Click(sender As Object, e As EventArgs) Handles BtnCetak.Click
        CetakGrid(GridControl1, Text, LabelKeterangan.Text)
    End Sub
End Class
