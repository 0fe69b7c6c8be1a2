Imports DevExpress.XtraReports.UI

''' <summary>
''' Physical count slip: the difference per item and its value. FLISTHITUNGFISIK sets kodeprint to the
''' count code (kodehf) before ShowDialog.
''' </summary>
Public Class FCETAKBUKTIHITUNGFISIK

    Private Sub FCETAKBUKTIHITUNGFISIK_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        CetakDokumenHelper.Tampilkan(Me, Function() BuatLaporan(kodeprint))
    End Sub

    ''' <summary>
    ''' Returns Nothing for an unknown count code; otherwise it reads the header, then its live
    ''' lines.
    ''' </summary>
    Function BuatLaporan(kode As String) As XtraReport
        Dim h = AmbilData("select kodehf, tanggal, keterangan from trhitungfisikheader where kodehf = @kode", kode)
        If h.Rows.Count = 0 Then Return Nothing
        ' Lines whose DLT is anything but '0' are left out, and the left join keeps a line whose
        ' item is missing from msbarang. IFNULL makes a line with no difference or no price count
        ' as 0. Example: selisih -2 at harga 5,000 gives total -10,000, so totals can be negative.
        Dim d = AmbilData("select d.kodebarang, b.namabarang, d.kodelokasi, d.selisih, b.satuan, d.harga, ifnull(d.selisih, 0) * ifnull(d.harga, 0) as total from trhitungfisikdetail d left join msbarang b on b.kodebarang = d.kodebarang " &
                          "where d.kodehf = @kode and ifnull(d.DLT, '0') = '0' order by d.ID", kode)
        ' The footer is the sum of the computed total column, so shortages and surpluses offset
        ' each other, formatted with #,##0.##.
        Return BuatBukti("BUKTI HITUNG FISIK",
                         {"No. Hitung Fisik", Teks(h, "kodehf"), "Tanggal", Teks(h, "tanggal"), "Keterangan", Teks(h, "keterangan")},
                         d, {"kodebarang", "namabarang", "kodelokasi", "selisih", "satuan", "harga", "total"},
                         {"Kode", "Nama Barang", "Lokasi", "Selisih", "Satuan", "Harga", "Jumlah"},
                         {90, 230, 70, 60, 60, 100, 110},
                         {"Total", Jumlah(d, "total").ToString("#,##0.##")})
    End Function
End Class
