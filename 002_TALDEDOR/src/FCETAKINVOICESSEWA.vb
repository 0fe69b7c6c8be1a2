Imports DevExpress.XtraReports.UI

''' <summary>
''' Warehouse-rental invoice. FinvoicesSewa sets kodejurnal to the invoice code (kodeinvoices) before
''' ShowDialog.
''' </summary>
Public Class FCETAKINVOICESSEWA

    ''' <summary>
    ''' kodejurnal is read only when the lambda runs, so it must hold the invoice code before
    ''' ShowDialog.
    ''' </summary>
    Private Sub FCETAKINVOICESSEWA_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        CetakDokumenHelper.Tampilkan(Me, Function() BuatLaporan(kodejurnal))
    End Sub

    Function BuatLaporan(kode As String) As XtraReport
        ' The LEFT JOIN keeps an invoice whose customer is missing from mspelanggan, with name and
        ' address blank.
        Dim h = AmbilData("select h.kodeinvoices, h.tanggal, h.keterangan, h.subtotal, h.ppn, h.total, p.namapelanggan, p.alamat from trinheader h left join mspelanggan p on p.kodepelanggan = h.kodepelanggan where h.kodeinvoices = @kode", kode)
        ' A missing header gives Nothing without querying the lines.
        If h.Rows.Count = 0 Then Return Nothing
        Dim d = AmbilData("select kodebarang, namabarang, kodelokasi, qty, satuan, harga, totalharga from vwindetail where kodeinvoices = @kode order by id", kode)
        ' There are seven columns, matched by position with captions and widths. The totals have
        ' no Biaya entry, unlike the sales invoice.
        Return BuatBukti("INVOICE SEWA",
                         {"No. Invoice", Teks(h, "kodeinvoices"), "Tanggal", Teks(h, "tanggal"), "Pelanggan", Teks(h, "namapelanggan"), "Alamat", Teks(h, "alamat"), "Keterangan", Teks(h, "keterangan")},
                         d, {"kodebarang", "namabarang", "kodelokasi", "qty", "satuan", "harga", "totalharga"},
                         {"Kode", "Nama Barang", "Lokasi", "Qty", "Satuan", "Harga", "Jumlah"},
                         {90, 230, 70, 60, 60, 100, 110},
                         {"Subtotal", Teks(h, "subtotal"), "PPN", Teks(h, "ppn"), "Total", Teks(h, "total")})
    End Function
End Class
