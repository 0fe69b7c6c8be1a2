Imports DevExpress.XtraReports.UI

''' <summary>
''' Delivery note of a shipment: the invoices it carries. FPengirimanEdit2 sets kodeprint before
''' ShowDialog; FLISTPENGIRIMAN opens it for its focused row (see KodePengirimanCetak).
''' </summary>
Public Class FCETAKBONPENGIRIMAN

    ''' <summary>
    ''' The report is built only once the form is shown, and the shipment code comes from
    ''' KodePengirimanCetak.
    ''' </summary>
    Private Sub FCETAKBONPENGIRIMAN_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        CetakDokumenHelper.Tampilkan(Me, Function() BuatLaporan(KodePengirimanCetak()))
    End Sub

    ''' <summary>
    ''' Returns Nothing when no trkirimheader row has the code, before the invoice query runs. The
    ''' field, caption and width arrays line up by index, six entries each, so adding a column means
    ''' extending all three.
    ''' </summary>
    Function BuatLaporan(kode As String) As XtraReport
        Dim h = AmbilData("select kodekirim, tanggal, sopir, notruk, keterangan from trkirimheader where kodekirim = @kode", kode)
        If h.Rows.Count = 0 Then Return Nothing
        Dim d = AmbilData("select kodesi, tanggalfaktur, namapelanggan, alamat, namajalur, total from vwdatarecordkirim where kodekirim = @kode order by kodesi", kode)
        ' The footer pairs labels with values. Jumlah Faktur is the row count of d, and the total
        ' uses #,##0.##, so 1500 prints as 1,500 and 1500.25 as 1,500.25.
        Return BuatBukti("BON PENGIRIMAN",
                         {"No. Kirim", Teks(h, "kodekirim"), "Tanggal", Teks(h, "tanggal"), "Sopir", Teks(h, "sopir"), "No. Truk", Teks(h, "notruk"), "Keterangan", Teks(h, "keterangan")},
                         d, {"kodesi", "tanggalfaktur", "namapelanggan", "alamat", "namajalur", "total"},
                         {"No. Faktur", "Tgl Faktur", "Pelanggan", "Alamat", "Jalur", "Total"},
                         {110, 80, 160, 200, 90, 110},
                         {"Jumlah Faktur", d.Rows.Count.ToString(), "Total", Jumlah(d, "total").ToString("#,##0.##")})
    End Function
End Class
