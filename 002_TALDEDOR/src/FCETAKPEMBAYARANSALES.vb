''' <summary>
''' Receivable payment slip grouped by salesman. FLISTPEMBAYARANPIUTANG sets kodeprint (kodesh), then
''' shows the form.
''' </summary>
Public Class FCETAKPEMBAYARANSALES

    Private Sub FCETAKPEMBAYARANSALES_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        CetakDokumenHelper.Tampilkan(Me, Function() FCETAKPEMBAYARAN.BuatLaporan(kodeprint, "PELUNASAN PIUTANG PER SALESMAN", "namasales"))
    End Sub
End Class
