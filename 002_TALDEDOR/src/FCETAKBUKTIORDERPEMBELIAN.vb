Imports DevExpress.XtraReports.UI

''' <summary>
''' Purchase order slip (BUKTIORDERPEMBELIAN). FLISTORDERPEMBELIAN sets KodePoCetak, then shows the
''' form; the preview opens once the form is shown.
''' </summary>
Public Class FCETAKBUKTIORDERPEMBELIAN
    Public Property KodePoCetak As String = ""

    Private Sub FCETAKBUKTIORDERPEMBELIAN_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        CetakDokumenHelper.Tampilkan(Me, Function() BuatLaporan(KodePoCetak))
    End Sub

    Function BuatLaporan(kode As String) As XtraReport
        Dim data = AmbilData("select v.*, s.alamat from vwbuktiorderpembelian v left join mssupplier s on s.kodesupplier = v.kodesupplier where v.kodepo = @kode order by v.ID", kode)
        If data.Rows.Count = 0 Then Return Nothing
        Dim laporan As New BUKTIORDERPEMBELIAN()
        IsiLaporan(laporan, data)
        Return laporan
    End Function
End Class
