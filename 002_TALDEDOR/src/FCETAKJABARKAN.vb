Imports DevExpress.XtraReports.UI

''' <summary>
''' The DO breakdown FJABARKANSTOCK has just written to trjabarkando (one customer and period), per
''' transaction with quantity in, out and running balance.
''' </summary>
Public Class FCETAKJABARKAN

    ''' <summary>
    ''' The report is built on Shown through CetakDokumenHelper, like the other printed documents.
    ''' </summary>
    Private Sub FCETAKJABARKAN_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        CetakDokumenHelper.Tampilkan(Me, Function() BuatLaporan())
    End Sub

    Function BuatLaporan() As XtraReport
        ' The whole table is read unfiltered, because it holds just the last breakdown. The query
        ' has no @kode, so "" is passed.
        Dim d = AmbilData("select kodetransaksi, tanggaltransaksi, kodebarang, namabarang, lokasi, qtyin, qtyout, saldo, namapelanggan, daritanggal, sampaitanggal from trjabarkando order by id", "")
        ' An empty table gives Nothing.
        If d.Rows.Count = 0 Then Return Nothing
        ' Customer and period are read from d itself. The totals are summed here by Jumlah, so
        ' 1234.5 prints as "1,234.5".
        Return BuatBukti("JABARKAN STOCK DO",
                         {"Pelanggan", Teks(d, "namapelanggan"), "Periode", Teks(d, "daritanggal") & " s/d " & Teks(d, "sampaitanggal")},
                         d, {"kodetransaksi", "tanggaltransaksi", "kodebarang", "namabarang", "lokasi", "qtyin", "qtyout", "saldo"},
                         {"No. Transaksi", "Tanggal", "Kode", "Nama Barang", "Lokasi", "Qty In", "Qty Out", "Saldo"},
                         {100, 75, 80, 200, 80, 65, 65, 70},
                         {"Total Qty In", Jumlah(d, "qtyin").ToString("#,##0.##"), "Total Qty Out", Jumlah(d, "qtyout").ToString("#,##0.##")})
    End Function
End Class
