Imports DevExpress.XtraReports.UI

''' <summary>
''' Goods of a shipment per customer: the invoice lines grouped by customer. FLISTPENGIRIMAN opens it
''' for its focused row (see KodePengirimanCetak).
''' </summary>
Public Class FCETAKPENGIRIMANDISTRIBUSIBARANGPELANGGAN

    ''' <summary>
    ''' The lambda hands construction to CetakDokumenHelper.Tampilkan, so KodePengirimanCetak() is
    ''' read only when the helper invokes it.
    ''' </summary>
    Private Sub FCETAKPENGIRIMANDISTRIBUSIBARANGPELANGGAN_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        CetakDokumenHelper.Tampilkan(Me, Function() BuatLaporan(KodePengirimanCetak()))
    End Sub

    ''' <summary>
    ''' Returns Nothing when the shipment header is missing; otherwise one slip for all invoices on
    ''' the shipment.
    ''' </summary>
    Function BuatLaporan(kode As String) As XtraReport
        Dim h = AmbilData("select kodekirim, tanggal, sopir, notruk, keterangan from trkirimheader where kodekirim = @kode", kode)
        If h.Rows.Count = 0 Then Return Nothing
        ' Joining on kodesi pulls every line of each invoice on the shipment, and deleted shipment
        ' lines are skipped. A missing customer name becomes '', so the grouping key is never
        ' null.
        Dim d = AmbilData("select ifnull(p.namapelanggan, '') as namapelanggan, p.kodesi, p.kodebarang, p.namabarang, p.qty, p.satuan, p.hargasatuan, p.hargatotal from trkirimdetail k join vwpenjualandetail p on p.kodesi = k.kodesi " &
                          "where k.kodekirim = @kode and ifnull(k.dlt, '0') = '0' order by p.namapelanggan, p.kodesi, p.id", kode)
        ' namapelanggan is the grouping column, not a printed one. The footer formats the summed
        ' hargatotal with "#,##0.##", so 1234567.5 prints as 1,234,567.5.
        Return BuatBukti("DISTRIBUSI BARANG PER PELANGGAN",
                         {"No. Kirim", Teks(h, "kodekirim"), "Tanggal", Teks(h, "tanggal"), "Sopir", Teks(h, "sopir"), "No. Truk", Teks(h, "notruk")},
                         d, {"kodesi", "kodebarang", "namabarang", "qty", "satuan", "hargasatuan", "hargatotal"},
                         {"No. Faktur", "Kode", "Nama Barang", "Qty", "Satuan", "Harga", "Jumlah"},
                         {100, 80, 220, 60, 60, 100, 110},
                         {"Total", Jumlah(d, "hargatotal").ToString("#,##0.##")}, "namapelanggan")
    End Function
End Class
