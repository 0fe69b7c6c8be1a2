Imports DevExpress.XtraReports.UI

''' <summary>
''' Sales return slip. FLISTRETURPENJUALAN sets kodeprint to the return code (kodesr), then shows the
''' form.
''' </summary>
Public Class FCTKRTRPENJUALAN

    ''' <summary>
    ''' kodeprint must already hold the return code when the form is shown.
    ''' </summary>
    Private Sub FCTKRTRPENJUALAN_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        CetakDokumenHelper.Tampilkan(Me, Function() BuatLaporan(kodeprint))
    End Sub

    Function BuatLaporan(kode As String) As XtraReport
        ' No header row means Nothing is returned and no lines are read.
        Dim h = AmbilData("select kodesr, kodesi, tanggalfaktur, namapelanggan, namasales, subtotal, pajak, biaya, total from vwsrheader where kodesr = @kode", kode)
        If h.Rows.Count = 0 Then Return Nothing
        ' Lines follow urut, with ID breaking ties.
        Dim d = AmbilData("select kodebarang, namabarang, qty, satuan, hargasatuan, potongan, hargatotal from vwdatarecordsrdetail where kodesr = @kode order by urut, ID", kode)
        ' The footer shows the header's stored subtotal, PPN, biaya and total as text rather than
        ' summing the printed lines.
        Return BuatBukti("BUKTI RETUR PENJUALAN",
                         {"No. Retur", Teks(h, "kodesr"), "Tanggal", Teks(h, "tanggalfaktur"), "Pelanggan", Teks(h, "namapelanggan"), "No. Faktur", Teks(h, "kodesi"), "Sales", Teks(h, "namasales")},
                         d, {"kodebarang", "namabarang", "qty", "satuan", "hargasatuan", "potongan", "hargatotal"},
                         {"Kode", "Nama Barang", "Qty", "Satuan", "Harga", "Potongan", "Jumlah"},
                         {90, 240, 60, 60, 100, 80, 110},
                         {"Subtotal", Teks(h, "subtotal"), "PPN", Teks(h, "pajak"), "Biaya", Teks(h, "biaya"), "Total", Teks(h, "total")})
    End Function
End Class
