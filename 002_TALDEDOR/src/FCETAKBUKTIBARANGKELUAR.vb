Imports DevExpress.XtraReports.UI

''' <summary>
''' Warehouse-rental slip of goods issued for a customer. FEDITBARANGKELUAR sets kodejurnal to the code
''' (kodekeluar) before ShowDialog.
''' </summary>
Public Class FCETAKBUKTIBARANGKELUAR

    Private Sub FCETAKBUKTIBARANGKELUAR_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        CetakDokumenHelper.Tampilkan(Me, Function() BuatLaporan(kodejurnal))
    End Sub

    ''' <summary>
    ''' The left join keeps a slip whose customer code has no match in mspelanggan, and the name and
    ''' address then come back null. A missing header returns Nothing before any lines are read.
    ''' </summary>
    Function BuatLaporan(kode As String) As XtraReport
        Dim h = AmbilData("select h.kodekeluar, h.tanggaledit, h.keterangan, h.total, p.namapelanggan, p.alamat from trkeluarbarangheader h left join mspelanggan p on p.kodepelanggan = h.kodepelanggan where h.kodekeluar = @kode", kode)
        If h.Rows.Count = 0 Then Return Nothing
        ' Lines are read from vwbarangkeluardetail for this code in id order, with seven fields
        ' matching the seven captions and widths below.
        Dim d = AmbilData("select kodebarang, namabarang, kodelokasi, qty, satuan, harga, totalharga from vwbarangkeluardetail where kodekeluar = @kode order by id", kode)
        ' The footer shows the total stored on the header row rather than a sum of the printed
        ' lines, so the two can differ if the lines were changed without updating the header.
        Return BuatBukti("BUKTI BARANG KELUAR",
                         {"No. Bukti", Teks(h, "kodekeluar"), "Tanggal", Teks(h, "tanggaledit"), "Pelanggan", Teks(h, "namapelanggan"), "Alamat", Teks(h, "alamat"), "Keterangan", Teks(h, "keterangan")},
                         d, {"kodebarang", "namabarang", "kodelokasi", "qty", "satuan", "harga", "totalharga"},
                         {"Kode", "Nama Barang", "Lokasi", "Qty", "Satuan", "Harga", "Jumlah"},
                         {90, 230, 70, 60, 60, 100, 110},
                         {"Total", Teks(h, "total")})
    End Function
End Class
