Imports DevExpress.XtraReports.UI

''' <summary>
''' Goods to prepare for a shipment: the items of all its invoices, added up. FLISTPENGIRIMAN opens it
''' for its focused row (see KodePengirimanCetak).
''' </summary>
Public Class FCETAKBUKTIPENGIRIMAN

    Private Sub FCETAKBUKTIPENGIRIMAN_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        CetakDokumenHelper.Tampilkan(Me, Function() BuatLaporan(KodePengirimanCetak()))
    End Sub

    ''' <summary>
    ''' Returns Nothing when the shipment code has no trkirimheader row.
    ''' </summary>
    Function BuatLaporan(kode As String) As XtraReport
        Dim h = AmbilData("select kodekirim, tanggal, sopir, notruk, keterangan from trkirimheader where kodekirim = @kode", kode)
        If h.Rows.Count = 0 Then Return Nothing
        ' Joins the shipment's undeleted invoice links to their sale lines and adds quantities per
        ' item and unit. Example: two invoices with 5 and 3 pcs of one item give a single row of 8
        ' pcs. The same item sold in another unit stays a separate row.
        Dim d = AmbilData("select p.kodebarang, p.namabarang, sum(p.qty) as qty, p.satuan from trkirimdetail k join vwpenjualandetail p on p.kodesi = k.kodesi " &
                          "where k.kodekirim = @kode and ifnull(k.dlt, '0') = '0' group by p.kodebarang, p.namabarang, p.satuan order by p.namabarang", kode)
        ' Total Qty adds every row's qty regardless of unit and is formatted #,##0.##.
        Return BuatBukti("PERSIAPAN BARANG PENGIRIMAN",
                         {"No. Kirim", Teks(h, "kodekirim"), "Tanggal", Teks(h, "tanggal"), "Sopir", Teks(h, "sopir"), "No. Truk", Teks(h, "notruk")},
                         d, {"kodebarang", "namabarang", "qty", "satuan"},
                         {"Kode", "Nama Barang", "Qty", "Satuan"},
                         {120, 400, 100, 100},
                         {"Total Qty", Jumlah(d, "qty").ToString("#,##0.##")})
    End Function
End Class
