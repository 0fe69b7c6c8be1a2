Imports DevExpress.XtraReports.UI

''' <summary>
''' Stock transfer slip. FLISTTRANSFERSTOCK and FTRANSFERSTOCKEDIT set kodeprint to the transfer code
''' before ShowDialog.
''' </summary>
Public Class FCETAKBUKTITRANSFERSTOCK

    Private Sub FCETAKBUKTITRANSFERSTOCK_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        CetakDokumenHelper.Tampilkan(Me, Function() BuatLaporan(kodeprint))
    End Sub

    Function BuatLaporan(kode As String) As XtraReport
        Dim h = AmbilData("select h.kodetransfer, h.tanggal, h.keterangan, h.kodelokasi, l.lokasi from trtransferstockheader h left join mslokasi l on l.kodelokasi = h.kodelokasi where h.kodetransfer = @kode", kode)
        If h.Rows.Count = 0 Then Return Nothing
        ' Each line is saved twice (out of its source with a negative qty, into the header's location); the
        ' slip lists the outgoing halves, as the editor shows them.
        Dim d = AmbilData("select d.kodebarang, b.namabarang, d.kodelokasi, abs(d.qty) as qty, d.satuan, d.harga, d.totalharga from trtransferstockdetail d left join msbarang b on b.kodebarang = d.kodebarang " &
                          "where d.kodetransfer = @kode and d.qty < 0 and ifnull(d.dlt, '0') = '0' order by d.id", kode)
        Return BuatBukti("BUKTI TRANSFER STOCK",
                         {"No. Transfer", Teks(h, "kodetransfer"), "Tanggal", Teks(h, "tanggal"), "Lokasi", Teks(h, "kodelokasi") & " " & Teks(h, "lokasi"), "Keterangan", Teks(h, "keterangan")},
                         d, {"kodebarang", "namabarang", "kodelokasi", "qty", "satuan", "harga", "totalharga"},
                         {"Kode", "Nama Barang", "Lokasi", "Qty", "Satuan", "Harga", "Jumlah"},
                         {90, 230, 70, 60, 60, 100, 110},
                         {"Total", Jumlah(d, "totalharga").ToString("#,##0.##")})
    End Function
End Class
