''' <summary>
''' LAPORAN PEMBELIAN DETAIL: every item line of the purchase invoices dated in the filter's
''' period, for the ticked suppliers.
''' </summary>
Public Class FCETAKDETAILPEMBELIAN

    ''' <summary>
    ''' Builds the detail grid on load from the open purchase filter form, and returns with an empty
    ''' grid if none is open.
    ''' </summary>
    Private Sub FCETAKDETAILPEMBELIAN_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim f = FFILTERLAPORANPEMBELIAN.ActiveInstance
        If f Is Nothing Then Return
        ' The filter's dates are cut to whole days and passed as name/value pairs; FilterPembelian
        ' can add pairs to this list before it is turned into an array.
        Dim nilai As New List(Of Object) From {"@dari", f.DRTANGGAL.Value.Date, "@sampai", f.SAMPAITANGGAL.Value.Date}
        ' The join with trpidetail drops deleted lines. The upper bound is the day after sampai,
        ' so the whole last day counts. Lines sort by date, invoice and line order.
        Dim sql = "SELECT v.kodepi, v.tanggalfaktur, v.namasupplier, v.kodebarang, v.namabarang, v.qty, v.satuan, v.hargasatuan, " &
                  "v.diskon1, v.diskon2, v.diskon3, v.potongan, v.hargatotal " &
                  "FROM vwpembeliandetail v JOIN trpidetail d ON d.ID = v.id AND IFNULL(d.DLT,'0')='0' " &
                  "WHERE v.tanggalfaktur >= @dari AND v.tanggalfaktur < DATE_ADD(@sampai, INTERVAL 1 DAY)" &
                  FilterPembelian(f, nilai, "v.namasupplier") & " ORDER BY v.tanggalfaktur, v.kodepi, v.urutan"
        LabelKeterangan.Text = TeksPeriode(f.DRTANGGAL.Value, f.SAMPAITANGGAL.Value) & f.param
        ' qty and hargatotal are the column names handed to TampilkanGrid with the result.
        TampilkanGrid(GridControl1, GridView1, BacaData(sql, nilai.ToArray()), "qty", "hargatotal")
    End Sub

    Private Sub BtnCetak_Click(sender As Object, e As EventArgs) Handles BtnCetak.Click
        CetakGrid(GridControl1, Text, LabelKeterangan.Text)
    End Sub
End Class
