Imports DevExpress.XtraReports.UI

''' <summary>
''' Warehouse-rental slip of goods received for a customer. FEDITBARANGMASUK sets kodejurnal to the code
''' (kodemasuk) before ShowDialog.
''' </summary>
Public Class FCETAKBUKTIBARANGMASUK

    Private Sub FCETAKBUKTIBARANGMASUK_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        CetakDokumenHelper.Tampilkan(Me, Function() BuatLaporan(kodejurnal))
    End Sub

    ''' <summary>
    ''' The left join keeps the slip when the customer code is not found in mspelanggan, with null
    ''' name and address. A code with no trmasukbarangheader row returns Nothing and no report is
    ''' built.
    ''' </summary>
    Function BuatLaporan(kode As String) As XtraReport
        Dim h = AmbilData("select h.kodemasuk, h.tanggaledit, h.keterangan, h.total, p.namapelanggan, p.alamat from trmasukbarangheader h left join mspelanggan p on p.kodepelanggan = h.kodepelanggan where h.kodemasuk = @kode", kode)
        If h.Rows.Count = 0 Then Return Nothing
        ' Lines are taken from vwbarangmasukdetail in id order; field, caption and width arrays
        ' below must keep the same seven positions.
        Dim d = AmbilData("select kodebarang, namabarang, kodelokasi, qty, satuan, harga, totalharga from vwbarangmasukdetail where kodemasuk = @kode order by id", kode)
        ' The Total footer repeats the header's stored total, not Jumlah over the lines, so header
        ' and lines must be kept in step when either is edited.
        Return BuatBukti("BUKTI BARANG MASUK",
                         {"No. Bukti", Teks(h, "kodemasuk"), "Tanggal", Teks(h, "tanggaledit"), "Pelanggan", Teks(h, "namapelanggan"), "Alamat", Teks(h, "alamat"), "Keterangan", Teks(h, "keterangan")},
                         d, {"kodebarang", "namabarang", "kodelokasi", "qty", "satuan", "harga", "totalharga"},
                         {"Kode", "Nama Barang", "Lokasi", "Qty", "Satuan", "Harga", "Jumlah"},
                         {90, 230, 70, 60, 60, 100, 110},
                         {"Total", Teks(h, "total")})
    End Function
End Class
