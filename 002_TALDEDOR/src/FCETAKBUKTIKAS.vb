Imports DevExpress.XtraReports.UI

''' <summary>
''' Cash voucher of a journal: its account lines with debit and credit. FLISTJURNAL sets kodejurnal and
''' angka2 (the journal's debit total) and OpenDesignerMode (Ctrl+Shift) before ShowDialog.
''' </summary>
Public Class FCETAKBUKTIKAS
    ''' <summary>Asks for the report designer; the designer is not part of this build, so the preview opens instead.</summary>
    Public Property OpenDesignerMode As Boolean

    Private Sub FCETAKBUKTIKAS_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        CetakDokumenHelper.Tampilkan(Me, Function() BuatLaporan(kodejurnal))
    End Sub

    Function BuatLaporan(kode As String) As XtraReport
        Dim h = AmbilData("select kodejurnal, tanggal, jurnal, subjek, keterangan from trjurnalheader where kodejurnal = @kode", kode)
        If h.Rows.Count = 0 Then Return Nothing
        Dim d = AmbilData("select d.kodeakun, a.namaakun, d.D, d.K from trjurnaldetail d left join msakun a on a.kodeakun = d.kodeakun where d.kodejurnal = @kode and ifnull(d.DLT, '0') = '0' order by d.ID", kode)
        Dim nilai As Decimal = If(angka2 <> 0D, angka2, Jumlah(d, "D"))
        Return BuatBukti("BUKTI KAS",
                         {"No. Bukti", Teks(h, "kodejurnal"), "Tanggal", Teks(h, "tanggal"), "Subjek", Teks(h, "subjek"), "Keterangan", Teks(h, "keterangan"), "Terbilang", Terbilang(CDbl(nilai)) & " Rupiah"},
                         d, {"kodeakun", "namaakun", "D", "K"},
                         {"Kode Akun", "Nama Akun", "Debet", "Kredit"},
                         {110, 330, 150, 150},
                         {"Total Debet", Jumlah(d, "D").ToString("#,##0.##"), "Total Kredit", Jumlah(d, "K").ToString("#,##0.##")})
    End Function
End Class
