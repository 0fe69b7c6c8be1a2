Imports DevExpress.XtraReports.UI

''' <summary>
''' Stock opname slip. FLISTOPNAME and FEDITOPNAME set kodeprint to the opname code before ShowDialog.
''' </summary>
Public Class FCETAKBUKTIOPNAME

    Private Sub FCETAKBUKTIOPNAME_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        CetakDokumenHelper.Tampilkan(Me, Function() BuatLaporan(kodeprint))
    End Sub

    ''' <summary>
    ''' Reads the opname header first and stops with Nothing when the code is unknown.
    ''' </summary>
    Function BuatLaporan(kode As String) As XtraReport
        Dim h = AmbilData("select kodeopname, tanggal, keterangan from tropnameheader where kodeopname = @kode", kode)
        If h.Rows.Count = 0 Then Return Nothing
        ' Deleted lines (DLT not '0') are skipped. Lines sort by urut and then ID, so lines with
        ' the same urut keep their saved order. The left join keeps lines whose item has no
        ' msbarang row.
        Dim d = AmbilData("select d.kodebarang, b.namabarang, d.kodelokasi, d.qty, d.satuan, d.harga, d.totalharga from tropnamedetail d left join msbarang b on b.kodebarang = d.kodebarang " &
                          "where d.kodeopname = @kode and ifnull(d.DLT, '0') = '0' order by d.urut, d.ID", kode)
        ' Unlike the goods in and out slips, the Total here is the sum of the printed totalharga
        ' values, so it always matches the lines shown.
        Return BuatBukti("BUKTI STOCK OPNAME",
                         {"No. Opname", Teks(h, "kodeopname"), "Tanggal", Teks(h, "tanggal"), "Keterangan", Teks(h, "keterangan")},
                         d, {"kodebarang", "namabarang", "kodelokasi", "qty", "satuan", "harga", "totalharga"},
                         {"Kode", "Nama Barang", "Lokasi", "Qty", "Satuan", "Harga", "Jumlah"},
                         {90, 230, 70, 60, 60, 100, 110},
                         {"Total", Jumlah(d, "totalharga").ToString("#,##0.##")})
    End Function
End Class
