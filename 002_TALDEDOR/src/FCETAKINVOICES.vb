Imports DevExpress.XtraReports.UI

''' <summary>
''' Sales invoice. FLISTPENJUALAN sets KodeSiCetak (and OpenDesignerMode when Ctrl+Shift are held)
''' before ShowDialog; CopyInvoiceImageToClipboard puts a picture of an invoice on the clipboard for
''' the WhatsApp message.
''' </summary>
Public Class FCETAKINVOICES
    ''' <summary>
    ''' The invoice code BuatLaporan reads when the dialog is shown. When no header matches it,
    ''' BuatLaporan returns Nothing.
    ''' </summary>
    Public Property KodeSiCetak As String = ""
    ''' <summary>Asks for the report designer; the designer is not part of this build, so the preview opens instead.</summary>
    Public Property OpenDesignerMode As Boolean

    ''' <summary>
    ''' Building waits for Shown, so the form is already visible. The lambda reads KodeSiCetak only
    ''' when CetakDokumenHelper calls it.
    ''' </summary>
    Private Sub FCETAKINVOICES_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        CetakDokumenHelper.Tampilkan(Me, Function() BuatLaporan(KodeSiCetak))
    End Sub

    Private Shared Function AmbilHeader(kode As String) As DataTable
        Return AmbilData("select kodesi, TanggalFaktur, TanggalJatuhTempo, NamaPelanggan, alamat, NamaSales, Status, keterangan, subtotal, pajak, biaya, total from vwsiheader where kodesi = @kode", kode)
    End Function

    ''' <summary>
    ''' Lines come from vwinvoices in id order, which is the order they print and appear in the
    ''' picture.
    ''' </summary>
    Private Shared Function AmbilDetail(kode As String) As DataTable
        Return AmbilData("select kodebarang, namabarang, qty, satuan, hargasatuan, diskon1, potongan, hargatotal from vwinvoices where KODESI = @kode order by id", kode)
    End Function

    ''' <summary>
    ''' Returns Nothing when the header is missing, before the detail query runs.
    ''' </summary>
    Function BuatLaporan(kode As String) As XtraReport
        Dim h = AmbilHeader(kode)
        If h.Rows.Count = 0 Then Return Nothing
        Dim d = AmbilDetail(kode)
        ' Arguments: the title, then header label/value pairs, the detail table, then three
        ' eight-item arrays matched by position, so kodebarang gets "Kode" and width 80. The last
        ' argument is the total label/value pairs.
        Return BuatBukti("INVOICE PENJUALAN",
                         {"No. Faktur", Teks(h, "kodesi"), "Tanggal", Teks(h, "TanggalFaktur"), "Jatuh Tempo", Teks(h, "TanggalJatuhTempo"), "Pelanggan", Teks(h, "NamaPelanggan"), "Alamat", Teks(h, "alamat"), "Sales", Teks(h, "NamaSales")},
                         d, {"kodebarang", "namabarang", "qty", "satuan", "hargasatuan", "diskon1", "potongan", "hargatotal"},
                         {"Kode", "Nama Barang", "Qty", "Satuan", "Harga", "Disc %", "Potongan", "Jumlah"},
                         {80, 220, 50, 55, 90, 50, 80, 110},
                         {"Subtotal", Teks(h, "subtotal"), "PPN", Teks(h, "pajak"), "Biaya", Teks(h, "biaya"), "Total", Teks(h, "total")})
    End Function

    ''' <summary>Puts a picture of the invoice (header, every line, totals and the given status) on the clipboard.</summary>
    Public Shared Sub CopyInvoiceImageToClipboard(noNota As String, statusFaktur As String)
        ' Unlike BuatLaporan, a missing invoice throws here, naming the code.
        Dim h = AmbilHeader(noNota)
        If h.Rows.Count = 0 Then Throw New Exception("Invoice " & noNota & " tidak ditemukan.")
        Dim d = AmbilDetail(noNota)
        ' These start empty and are passed to AmbilPerusahaan; what it leaves in them heads the
        ' picture.
        Dim nama As String = "", alamat As String = ""
        AmbilPerusahaan(nama, alamat)
        ' The 78-dash rule matches an item line: 32+1+8+1+6+1+14+1+14 = 78.
        Dim baris As New List(Of String) From {
            nama, alamat, "",
            "INVOICE      : " & Teks(h, "kodesi"),
            "Tanggal      : " & Teks(h, "TanggalFaktur"),
            "Jatuh Tempo  : " & Teks(h, "TanggalJatuhTempo"),
            "Pelanggan    : " & Teks(h, "NamaPelanggan"),
            "Status       : " & statusFaktur,
            New String("-"c, 78)}
        For Each r As DataRow In d.Rows
            ' The name is cut to 32 characters. qty shows up to two decimals, while price and line
            ' total show none. Alignment widths are minimums, so a unit longer than 6 characters
            ' pushes the later columns right.
            baris.Add(String.Format("{0,-32} {1,8:#,##0.##} {2,-6} {3,14:#,##0} {4,14:#,##0}",
                                    Strings.Left(Convert.ToString(r("namabarang")), 32), r("qty"), r("satuan"), r("hargasatuan"), r("hargatotal")))
        Next
        baris.Add(New String("-"c, 78))
        ' 62+1+15 = 78, so each total ends at the rule's edge. The values are already text from
        ' Teks, so no number format applies.
        baris.Add(String.Format("{0,62} {1,15}", "Subtotal", Teks(h, "subtotal")))
        baris.Add(String.Format("{0,62} {1,15}", "PPN", Teks(h, "pajak")))
        baris.Add(String.Format("{0,62} {1,15}", "Biaya", Teks(h, "biaya")))
        baris.Add(String.Format("{0,62} {1,15}", "Total", Teks(h, "total")))
        ' GambarTeks turns the lines into an image, which replaces whatever the clipboard held.
        Clipboard.SetImage(GambarTeks(baris))
    End Sub
End Class
