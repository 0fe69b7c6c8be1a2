''' <summary>
''' LAPORAN PEMBELIAN PER SUPPLIER: purchases of the period totalled per supplier (invoices,
''' quantity and value), over the lines that pass the supplier/item/category/brand filters.
''' </summary>
Public Class FCETAKLAPORANPEMBELIANPERSUPPLIER

    ''' <summary>
    ''' Sums purchase lines per supplier. The join to trpidetail drops lines marked deleted.
    ''' </summary>
    Private Sub FCETAKLAPORANPEMBELIANPERSUPPLIER_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim f = FFILTERLAPORANPEMBELIAN.ActiveInstance
        If f Is Nothing Then Return
        Dim nilai As New List(Of Object) From {"@dari", f.DRTANGGAL.Value.Date, "@sampai", f.SAMPAITANGGAL.Value.Date}
        ' COUNT DISTINCT counts an invoice once however many of its lines pass the filters, so one
        ' invoice with three lines adds 1 to jumlahfaktur and all three qty values to qty. The
        ' supplier column handed to FilterPembelian is v.namasupplier.
        Dim sql = "SELECT v.kodesupplier, v.namasupplier, COUNT(DISTINCT v.kodepi) AS jumlahfaktur, SUM(v.qty) AS qty, " &
                  "SUM(v.hargatotal) AS totalpembelian " &
                  "FROM vwpembeliandetail v JOIN trpidetail d ON d.ID = v.id AND IFNULL(d.DLT,'0')='0' " &
                  "WHERE v.tanggalfaktur >= @dari AND v.tanggalfaktur < DATE_ADD(@sampai, INTERVAL 1 DAY)" &
                  FilterPembelian(f, nilai, "v.namasupplier", "v.kodebarang", "v.kategori", "v.merk") &
                  " GROUP BY v.kodesupplier, v.namasupplier ORDER BY v.namasupplier"
        LabelKeterangan.Text = TeksPeriode(f.DRTANGGAL.Value, f.SAMPAITANGGAL.Value) & f.param
        ' Names the invoice count, qty and value columns.
        TampilkanGrid(GridControl1, GridView1, BacaData(sql, nilai.ToArray()), "jumlahfaktur", "qty", "totalpembelian")
    End Sub

    Private Sub BtnCetak_Click(sender As Object, e As EventArgs) Handles BtnCetak.Click
        CetakGrid(GridControl1, Text, LabelKeterangan.Text)
    End Sub
End Class
