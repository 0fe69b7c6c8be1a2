''' <summary>
''' LAPORAN PEMBELIAN PER BARANG: the purchase lines of the period grouped by item, filtered by
''' supplier, item, category and brand; printed through the LAPORANPEMBELIANPERBARANG report.
''' </summary>
Public Class FCETAKLAPORANPEMBELIANBARANG

    Private dari, sampai As Date
    Private kondisi As String = ""

    Private Sub FCETAKLAPORANPEMBELIANBARANG_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim f = FFILTERLAPORANPEMBELIAN.ActiveInstance
        If f Is Nothing Then Return
        dari = f.DRTANGGAL.Value.Date
        sampai = f.SAMPAITANGGAL.Value.Date
        kondisi = f.param
        Dim nilai As New List(Of Object) From {"@dari", dari, "@sampai", sampai}
        ' The columns keep the names of vwpembeliandetail, which the report binds.
        Dim sql = "SELECT v.* FROM vwpembeliandetail v JOIN trpidetail d ON d.ID = v.id AND IFNULL(d.DLT,'0')='0' " &
                  "WHERE v.tanggalfaktur >= @dari AND v.tanggalfaktur < DATE_ADD(@sampai, INTERVAL 1 DAY)" &
                  FilterPembelian(f, nilai, "v.namasupplier", "v.kodebarang", "v.kategori", "v.merk") &
                  " ORDER BY v.kodebarang, v.tanggalfaktur, v.kodepi"
        LabelKeterangan.Text = TeksPeriode(dari, sampai) & kondisi
        TampilkanGrid(GridControl1, GridView1, BacaData(sql, nilai.ToArray()), "qty", "hargatotal")
    End Sub

    Private Sub BtnCetak_Click(sender As Object, e As EventArgs) Handles BtnCetak.Click
        Dim report As New LAPORANPEMBELIANPERBARANG()
        report.DataSource = GridControl1.DataSource
        report.NAMAPERUSAHAAN.Value = NamaPerusahaanLaporan()
        report.DARITANGGAL.Value = dari
        report.SAMPAITANGGAL.Value = sampai
        report.kondisi.Value = kondisi
        CetakReport(report)
    End Sub
End Class
