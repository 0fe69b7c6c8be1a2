''' <summary>
''' Receivable payment slip grouped by the account paid into. FLISTPEMBAYARANPIUTANG sets kodeprint
''' (kodesh), then shows the form.
''' </summary>
Public Class FCETAKPEMBAYARANNAMAAKUN

    Private Sub FCETAKPEMBAYARANNAMAAKUN_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        CetakDokumenHelper.Tampilkan(Me, Function() FCETAKPEMBAYARAN.BuatLaporan(kodeprint, "PELUNASAN PIUTANG PER NAMA AKUN", "namaakun"))
    End Sub
End Class
