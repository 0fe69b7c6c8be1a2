Imports DevExpress.XtraReports.UI

''' <summary>
''' Purchase invoice slip (BUKTIPEMBELIAN). FLISTPEMBELIAN creates it with the purchase code
''' (New FCetakBuktiPembelian(kodepi)); the preview opens once the form is shown.
''' </summary>
Public Class FCetakBuktiPembelian
    Public Property KodePiCetak As String = ""

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Sub New(kodepi As String)
        Me.New()
        KodePiCetak = kodepi
    End Sub

    Private Sub FCetakBuktiPembelian_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        CetakDokumenHelper.Tampilkan(Me, Function() BuatLaporan(KodePiCetak))
    End Sub

    ''' <summary>
    ''' The view's lines plus the header fields the report reads as calculated fields (kodeasli,
    ''' tanggalmasuk, dpp; no tax serial number is stored, so noserifakturpajak stays empty).
    ''' </summary>
    Function BuatLaporan(kode As String) As XtraReport
        Dim data = AmbilData("select v.*, h.kodeasli, h.tanggalmasuk, h.dpp, '' as noserifakturpajak from vwpembeliandetail v join trpiheader h on h.kodepi = v.kodepi where v.kodepi = @kode order by v.urutan", kode)
        If data.Rows.Count = 0 Then Return Nothing
        Dim laporan As New BUKTIPEMBELIAN()
        IsiLaporan(laporan, data)
        Return laporan
    End Function
End Class
