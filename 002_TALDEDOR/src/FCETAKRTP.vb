Imports DevExpress.XtraReports.UI

''' <summary>
''' RTP slip (BUKTIRTP). RTP sets kodeprint to the RTP code before ShowDialog.
''' </summary>
Public Class FCETAKRTP

    Private Sub FCETAKRTP_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        CetakDokumenHelper.Tampilkan(Me, Function() BuatLaporan(kodeprint))
    End Sub

    Function BuatLaporan(kode As String) As XtraReport
        Dim data = AmbilData("select * from vwrtp where kodertp = @kode order by namapelanggan, kodesi", kode)
        If data.Rows.Count = 0 Then Return Nothing
        Dim laporan As New BUKTIRTP()
        IsiLaporan(laporan, data)
        Return laporan
    End Function
End Class
