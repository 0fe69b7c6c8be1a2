Imports DevExpress.XtraReports.UI

''' <summary>
''' Customer card (KARTUKONSUMEN) for the customer focused in the open FLISTPELANGGAN, which opens
''' this form without passing a code.
''' </summary>
Public Class CETAKKARTUKONSUMEN

    Private Sub CETAKKARTUKONSUMEN_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' The helper shows the preview and then closes this form; an empty code matches no
        ' customer, so BuatLaporan returns Nothing and the helper shows its not-found message.
        CetakDokumenHelper.Tampilkan(Me, Function() BuatLaporan(KodePelangganDipilih()))
    End Sub

    Private Function KodePelangganDipilih() As String
        ' Takes the first open customer list; no list, no focused row or no kodepelanggan column
        ' each give an empty code.
        Dim list = Application.OpenForms.OfType(Of FLISTPELANGGAN)().FirstOrDefault()
        If list Is Nothing Then Return ""
        Dim row = list.GridView1.GetFocusedDataRow()
        If row Is Nothing OrElse Not row.Table.Columns.Contains("kodepelanggan") Then Return ""
        Return Convert.ToString(row("kodepelanggan"))
    End Function

    Function BuatLaporan(kode As String) As XtraReport
        Dim data = AmbilData("select kodepelanggan, namapelanggan from mspelanggan where kodepelanggan = @kode", kode)
        If data.Rows.Count = 0 Then Return Nothing
        Dim laporan As New KARTUKONSUMEN()
        SetParameter(laporan, "kodekonsumen", Teks(data, "kodepelanggan"))
        SetParameter(laporan, "namakonsumen", Teks(data, "namapelanggan"))
        ' Both parameters are already set, so the preview does not prompt for them.
        laporan.RequestParameters = False
        Return laporan
    End Function
End Class
