''' <summary>
''' LAPORAN PEMBELIAN HEADER: the purchase invoices dated in the filter's period, one row each, for
''' the ticked suppliers. Opened from FFILTERLAPORANPEMBELIAN through its ActiveInstance.
''' </summary>
Public Class FCETAKHEADERPEMBELIAN

    ''' <summary>
    ''' Returns with nothing loaded when the purchase filter form is not open.
    ''' </summary>
    Private Sub FCETAKHEADERPEMBELIAN_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim f = FFILTERLAPORANPEMBELIAN.ActiveInstance
        If f Is Nothing Then Return
        ' nilai holds parameter names and values in alternating order, and FilterPembelian
        ' receives it so it can append pairs. .Date drops the pickers' time part.
        Dim nilai As New List(Of Object) From {"@dari", f.DRTANGGAL.Value.Date, "@sampai", f.SAMPAITANGGAL.Value.Date}
        ' The upper bound is "before the day after @sampai", so the whole end day counts even when
        ' TanggalFaktur carries a time. For example, @sampai on the 31st admits 31st 23:59 but not
        ' the 1st.
        Dim sql = "SELECT KodePi AS kodepi, KodeAsli AS kodeasli, TanggalFaktur AS tanggalfaktur, TanggalJatuhTempo AS tanggaljatuhtempo, " &
                  "NamaSupplier AS namasupplier, Status AS status, Subtotal AS subtotal, Pajak AS pajak, biaya, Total AS total " &
                  "FROM vwpiheader WHERE TanggalFaktur >= @dari AND TanggalFaktur < DATE_ADD(@sampai, INTERVAL 1 DAY)" &
                  FilterPembelian(f, nilai, "NamaSupplier") & " ORDER BY TanggalFaktur, KodePi"
        LabelKeterangan.Text = TeksPeriode(f.DRTANGGAL.Value, f.SAMPAITANGGAL.Value) & f.param
        TampilkanGrid(GridControl1, GridView1, BacaData(sql, nilai.ToArray()), "subtotal", "pajak", "biaya", "total")
    End Sub

    Private Sub BtnCetak_Click(sender As Object, e As EventArgs) Handles BtnCetak.Click
        ' Prints the grid with the form's title and the period caption.
        CetakGrid(GridControl1, Text, LabelKeterangan.Text)
    End Sub
End Class
