Imports DevExpress.XtraReports.UI

''' <summary>
''' Receivable payment slip: the sales invoices paid by one payment. FLISTPEMBAYARANPIUTANG sets
''' kodeprint to the payment code (kodesh) before ShowDialog. FCETAKPEMBAYARANSALES and
''' FCETAKPEMBAYARANNAMAAKUN print the same lines grouped.
''' </summary>
Public Class FCETAKPEMBAYARAN

    Private Sub FCETAKPEMBAYARAN_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        CetakDokumenHelper.Tampilkan(Me, Function() BuatLaporan(kodeprint, "BUKTI PELUNASAN PIUTANG", ""))
    End Sub

    ''' <summary>The payment's invoices; grup (namasales / namaakun) groups them with a subtotal.</summary>
    Friend Shared Function BuatLaporan(kode As String, judul As String, grup As String) As XtraReport
        Dim h = AmbilData("select kodesh, tanggal, collector, keterangan, potongan, biaya from trshheader where kodesh = @kode", kode)
        If h.Rows.Count = 0 Then Return Nothing
        Dim d = AmbilData("select v.kodesi, v.tanggalfaktur, v.namapelanggan, ifnull(v.namasales, '') as namasales, ifnull(a.namaakun, '') as namaakun, v.totalfaktur, v.returan, v.potongan, v.bayardetail " &
                          "from vwpembayaranpiutang v left join msakun a on a.kodeakun = v.kodeakunbayar where v.kodesh = @kode order by v.kodesi", kode)
        Return BuatBukti(judul,
                         {"No. Pelunasan", Teks(h, "kodesh"), "Tanggal", Teks(h, "tanggal"), "Collector", Teks(h, "collector"), "Keterangan", Teks(h, "keterangan")},
                         d, {"kodesi", "tanggalfaktur", "namapelanggan", "totalfaktur", "returan", "potongan", "bayardetail"},
                         {"No. Faktur", "Tgl Faktur", "Pelanggan", "Total Faktur", "Retur", "Potongan", "Bayar"},
                         {110, 80, 170, 100, 80, 80, 100},
                         {"Total Bayar", Jumlah(d, "bayardetail").ToString("#,##0.##")}, grup)
    End Function
End Class
