Imports MySql.Data.MySqlClient

''' <summary>
''' KATALOG HARGA (FFILTERLAPORANSTOCK): the items with their selling price and stock, for the items
''' chosen; items with stock 0 only when QTY = 0 is checked.
''' </summary>
Public Class FCETAKKATALOGHARGA

    Private Sub FCETAKKATALOGHARGA_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim f As FFILTERLAPORANSTOCK = FFILTERLAPORANSTOCK.ActiveInstance
        If f Is Nothing Then Return
        Dim ket As String = Periode(f.DRTANGGAL.Value, f.SAMPAITANGGAL.Value) & f.param
        ket = "Per Tanggal : " & Date.Today.ToString("dd-MM-yyyy") & f.param
        Dim cmd As New MySqlCommand()
        cmd.CommandText = "SELECT b.kodebarang, b.namabarang, b.barcode, b.kategori, b.merk, b.namasupplier, b.satuan, b.hj, b.sisastock AS qty FROM vwbarang b WHERE 1=1" &
            SaringBarang(cmd, f, "b") & If(f.CHQTY.Checked, "", " AND b.sisastock <> 0") &
            " ORDER BY b.kategori, b.namabarang"
        TampilkanLaporan(Me, LBLJUDUL, GridControl1, "KATALOG HARGA", ket, AmbilLaporan(cmd))
    End Sub

    Private Sub BTNCETAK_Click(sender As Object, e As EventArgs) Handles BTNCETAK.Click
        GridControl1.ShowRibbonPrintPreview()
    End Sub

End Class
