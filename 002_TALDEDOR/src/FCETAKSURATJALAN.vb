Imports DevExpress.XtraReports.UI

''' <summary>
''' Delivery note of a sales invoice: the goods and quantities, without prices. FLISTPENJUALAN sets
''' KodeSiCetak before ShowDialog.
''' </summary>
Public Class FCETAKSURATJALAN
    ''' <summary>
    ''' The caller must set this before showing the form, because Shown reads it.
    ''' </summary>
    Public Property KodeSiCetak As String = ""

    Private Sub FCETAKSURATJALAN_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' The lambda reads KodeSiCetak only when Tampilkan builds the report.
        CetakDokumenHelper.Tampilkan(Me, Function() BuatLaporan(KodeSiCetak))
    End Sub

    Function BuatLaporan(kode As String) As XtraReport
        ' Without a header row the method returns Nothing and no lines are fetched.
        Dim h = AmbilData("select kodesi, TanggalFaktur, NamaPelanggan, alamat, NamaSales, ekspedisi from vwsiheader where kodesi = @kode", kode)
        If h.Rows.Count = 0 Then Return Nothing
        ' Only code, name, quantity and unit are selected, so no price reaches the delivery note.
        Dim d = AmbilData("select kodebarang, namabarang, qty, satuan from vwinvoices where KODESI = @kode order by id", kode)
        ' Total Qty comes from Jumlah over the qty column across all lines, whatever their satuan.
        Return BuatBukti("SURAT JALAN",
                         {"No. Faktur", Teks(h, "kodesi"), "Tanggal", Teks(h, "TanggalFaktur"), "Kepada", Teks(h, "NamaPelanggan"), "Alamat", Teks(h, "alamat"), "Ekspedisi", Teks(h, "ekspedisi")},
                         d, {"kodebarang", "namabarang", "qty", "satuan"},
                         {"Kode", "Nama Barang", "Qty", "Satuan"},
                         {120, 400, 100, 100},
                         {"Total Qty", Jumlah(d, "qty").ToString("#,##0.##")})
    End Function
End Class
