Imports DevExpress.XtraReports.UI

''' <summary>
''' Purchase return slip (BUKTIRETURANPEMBELIAN). FLISTRETURPEMBELIAN sets KodePrCetak, then shows the
''' form; the preview opens once the form is shown.
''' </summary>
Public Class FCetakBuktiReturPembelian
    Public Property KodePrCetak As String = ""

    Private Sub FCetakBuktiReturPembelian_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        CetakDokumenHelper.Tampilkan(Me, Function() BuatLaporan(KodePrCetak))
    End Sub

    ''' <summary>The view's lines plus kodeasli, nomorfaktur, nopembelian (the returned purchase) and the saved total.</summary>
    Function BuatLaporan(kode As String) As XtraReport
        Dim data = AmbilData("select v.*, h.nomorfaktur, h.kodepi as nopembelian, p.kodeasli, h.total from vwdatarecordprdetail v join trprheader h on h.kodepr = v.kodepr left join trpiheader p on p.kodepi = h.kodepi where v.kodepr = @kode order by v.urutan, v.ID", kode)
        If data.Rows.Count = 0 Then Return Nothing
        Dim laporan As New BUKTIRETURANPEMBELIAN()
        IsiLaporan(laporan, data)
        Return laporan
    End Function
End Class
