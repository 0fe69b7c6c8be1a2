Imports MySql.Data.MySqlClient

''' <summary>
''' LAPORAN DO (FFILTERLAPORANSTOCK): the lines of the invoices of the period that carry a DO (kb).
''' </summary>
Public Class FCETAKLAPORANDO

    ''' <summary>
    ''' Returns with nothing loaded when FFILTERLAPORANSTOCK is not open.
    ''' </summary>
    Private Sub FCETAKLAPORANDO_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim f As FFILTERLAPORANSTOCK = FFILTERLAPORANSTOCK.ActiveInstance
        If f Is Nothing Then Return
        Dim ket As String = Periode(f.DRTANGGAL.Value, f.SAMPAITANGGAL.Value) & f.param
        Dim cmd As New MySqlCommand()
        ' Only lines of invoices with a non-empty kb are read, skipping deleted headers and lines.
        ' The LEFT JOINs keep a line whose customer or item is missing from the masters, with the
        ' name blank. Within an invoice, lines follow d.urutan.
        cmd.CommandText = "SELECT h.kodesi, h.tanggalfaktur, h.kb, h.kodepelanggan, p.namapelanggan, d.kodebarang, b.namabarang, d.kodelokasi, d.qty, d.satuan, d.hargatotal " &
            "FROM trsidetail d JOIN trsiheader h ON h.kodesi = d.kodesi LEFT JOIN mspelanggan p ON p.kodepelanggan = h.kodepelanggan " &
            "LEFT JOIN msbarang b ON b.kodebarang = d.kodebarang WHERE IFNULL(h.DLT,'0')='0' AND IFNULL(d.DLT,'0')='0' AND IFNULL(h.kb,'') <> ''" &
            SaringTanggal(cmd, "h.tanggalfaktur", f.DRTANGGAL.Value, f.SAMPAITANGGAL.Value) &
            " ORDER BY h.tanggalfaktur, h.kodesi, d.urutan"
        ' Both qty and hargatotal are named to TampilkanLaporan.
        TampilkanLaporan(Me, LBLJUDUL, GridControl1, "LAPORAN DO", ket, AmbilLaporan(cmd), "qty", "hargatotal")
    End Sub

    Private Sub BTNCETAK_Click(sender As Object, e As EventArgs) Handles BTNCETAK.Click
        GridControl1.ShowRibbonPrintPreview()
    End Sub

End Class
