Imports DevExpress.XtraReports.UI

''' <summary>
''' Supplier payment slip: the purchase invoices paid by one payment. FLISTPEMBAYARANHUTANG sets
''' kodeprint to the payment code (kodeph) before ShowDialog.
''' </summary>
Public Class FCETAKBUKTIPEMBAYARANPEMBELIAN

    Private Sub FCETAKBUKTIPEMBAYARANPEMBELIAN_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        CetakDokumenHelper.Tampilkan(Me, Function() BuatLaporan(kodeprint))
    End Sub

    ''' <summary>
    ''' Reads the payment header; an unknown payment code returns Nothing before the paid invoices
    ''' are read.
    ''' </summary>
    Function BuatLaporan(kode As String) As XtraReport
        Dim h = AmbilData("select kodeph, tanggal, keterangan, potongan from trphheader where kodeph = @kode", kode)
        If h.Rows.Count = 0 Then Return Nothing
        ' Invoice lines come from vwpembayaranhutang ordered by purchase invoice code; each
        ' carries invoice total, return, discount and the amount paid.
        Dim d = AmbilData("select kodepi, tanggalfaktur, namasupplier, totalfaktur, returan, potongan, bayardetail from vwpembayaranhutang where kodeph = @kode order by kodepi", kode)
        ' The Supplier header field is read from the detail table because the header query selects
        ' no supplier. Total Bayar sums bayardetail, so it reflects the lines rather than a stored
        ' header figure.
        Return BuatBukti("BUKTI PEMBAYARAN HUTANG",
                         {"No. Pembayaran", Teks(h, "kodeph"), "Tanggal", Teks(h, "tanggal"), "Supplier", Teks(d, "namasupplier"), "Keterangan", Teks(h, "keterangan")},
                         d, {"kodepi", "tanggalfaktur", "namasupplier", "totalfaktur", "returan", "potongan", "bayardetail"},
                         {"No. Faktur", "Tgl Faktur", "Supplier", "Total Faktur", "Retur", "Potongan", "Bayar"},
                         {110, 80, 170, 100, 80, 80, 100},
                         {"Total Bayar", Jumlah(d, "bayardetail").ToString("#,##0.##")})
    End Function
End Class
