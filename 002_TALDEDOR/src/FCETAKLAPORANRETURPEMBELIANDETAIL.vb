''' <summary>
''' LAPORAN RETUR PEMBELIAN DETAIL: every item line of the purchase returns dated in the period,
''' filtered by supplier, item, category and brand.
''' </summary>
Public Class FCETAKLAPORANRETURPEMBELIANDETAIL

    ''' <summary>
    ''' Lists item lines of the period's purchase returns. The join to trprheader drops lines whose
    ''' return header is marked deleted.
    ''' </summary>
    Private Sub FCETAKLAPORANRETURPEMBELIANDETAIL_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim f = FFILTERLAPORANPEMBELIAN.ActiveInstance
        If f Is Nothing Then Return
        Dim nilai As New List(Of Object) From {"@dari", f.DRTANGGAL.Value.Date, "@sampai", f.SAMPAITANGGAL.Value.Date}
        ' The supplier, item, category and brand columns are handed to FilterPembelian. Lines sort
        ' by date and return code, then by urutan within each return.
        Dim sql = "SELECT v.kodepr, v.tanggalfaktur, v.namasupplier, v.kodebarang, v.namabarang, v.kategori, v.merk, v.qty, v.satuan, " &
                  "v.hargasatuan, v.potongan, v.hargatotal " &
                  "FROM vwdatarecordprdetail v JOIN trprheader h ON h.kodepr = v.kodepr AND IFNULL(h.DLT,'0')='0' " &
                  "WHERE v.tanggalfaktur >= @dari AND v.tanggalfaktur < DATE_ADD(@sampai, INTERVAL 1 DAY)" &
                  FilterPembelian(f, nilai, "v.namasupplier", "v.kodebarang", "v.kategori", "v.merk") &
                  " ORDER BY v.tanggalfaktur, v.kodepr, v.urutan"
        LabelKeterangan.Text = TeksPeriode(f.DRTANGGAL.Value, f.SAMPAITANGGAL.Value) & f.param
        ' Names the qty and hargatotal columns.
        TampilkanGrid(GridControl1, GridView1, BacaData(sql, nilai.ToArray()), "qty", "hargatotal")
    End Sub

    Private Sub BtnCetak_Click(sender As Object, e As EventArgs) Handles BtnCetak.Click
        CetakGrid(GridControl1, Text, LabelKeterangan.Text)
    End Sub
End Class
