Imports DevExpress.XtraReports.UI

''' <summary>
''' Assembly slip: materials used (negative qty, BAHAN) and goods made (HASIL). FLISTRAKITAN and
''' FEDITRAKITAN set kodeprint to the assembly code before ShowDialog.
''' </summary>
Public Class FCETAKBUKTIRAKITAN

    Private Sub FCETAKBUKTIRAKITAN_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        CetakDokumenHelper.Tampilkan(Me, Function() BuatLaporan(kodeprint))
    End Sub

    ''' <summary>
    ''' Returns Nothing when the assembly code has no header row.
    ''' </summary>
    Function BuatLaporan(kode As String) As XtraReport
        Dim h = AmbilData("select koderakitan, tanggal, subjek, keterangan, total from trrakitanheader where koderakitan = @kode", kode)
        If h.Rows.Count = 0 Then Return Nothing
        ' The sign of qty decides the kind: -3 becomes BAHAN with qty 3, and +1 becomes HASIL with
        ' qty 1. abs on qty and total prints both kinds as positive. Ordering by qty < 0
        ' descending lists the materials before the results, each by name.
        Dim d = AmbilData("select case when qty < 0 then 'BAHAN' else 'HASIL' end as jenis, kodebarang, namabarang, kodelokasi, abs(qty) as qty, satuan, harga, abs(total) as total " &
                          "from vwrakitandetail where koderakitan = @kode order by qty < 0 desc, namabarang", kode)
        ' The footer takes the total stored on trrakitanheader, not a sum of the mixed material
        ' and result lines.
        Return BuatBukti("BUKTI RAKITAN",
                         {"No. Rakitan", Teks(h, "koderakitan"), "Tanggal", Teks(h, "tanggal"), "Subjek", Teks(h, "subjek"), "Keterangan", Teks(h, "keterangan")},
                         d, {"jenis", "kodebarang", "namabarang", "kodelokasi", "qty", "satuan", "harga", "total"},
                         {"Jenis", "Kode", "Nama Barang", "Lokasi", "Qty", "Satuan", "Harga", "Jumlah"},
                         {60, 80, 210, 70, 60, 60, 90, 100},
                         {"Total", Teks(h, "total")})
    End Function
End Class
