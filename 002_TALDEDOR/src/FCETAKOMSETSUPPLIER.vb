Imports MySql.Data.MySqlClient

''' <summary>
''' LAPORAN OMSET PER SUPPLIER (FFILTERLAPORANPIUTANG): the sales of the period per supplier of the
''' items sold (qty in base units).
''' </summary>
Public Class FCETAKOMSETSUPPLIER

    ''' <summary>
    ''' Only the date range narrows this query; f.param still labels the caption.
    ''' </summary>
    Private Sub FCETAKOMSETSUPPLIER_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim f As FFILTERLAPORANPIUTANG = FFILTERLAPORANPIUTANG.ActiveInstance
        If f Is Nothing Then Return
        f.cekparameter()
        Dim ket As String = Periode(f.DRTANGGAL.Value, f.SAMPAITANGGAL.Value) & f.param
        Dim cmd As New MySqlCommand()
        ' Quantities become base units: 3 boxes with konversi 12 count as 36, and a null or zero
        ' konversi counts as 1. The inner join to msbarang drops lines whose item is missing
        ' there. The left join keeps items without a supplier under a null supplier.
        cmd.CommandText = "SELECT b.kodesupplier, s.namasupplier, SUM(IFNULL(v.qty,0) * IFNULL(NULLIF(v.konversi,0),1)) AS qty, SUM(v.hargatotal) AS total, " &
            "SUM(v.penjualanbersih) AS penjualanbersih FROM vwpenjualandetail v JOIN msbarang b ON b.kodebarang = v.kodebarang " &
            "LEFT JOIN mssupplier s ON s.kodesupplier = b.kodesupplier WHERE 1=1" &
            SaringTanggal(cmd, "v.tanggalfaktur", f.DRTANGGAL.Value, f.SAMPAITANGGAL.Value) &
            " GROUP BY b.kodesupplier, s.namasupplier ORDER BY s.namasupplier"
        ' qty, total and penjualanbersih are the aliases defined in the query.
        TampilkanLaporan(Me, LBLJUDUL, GridControl1, "LAPORAN OMSET PER SUPPLIER", ket, AmbilLaporan(cmd), "qty", "total", "penjualanbersih")
    End Sub

    Private Sub BTNCETAK_Click(sender As Object, e As EventArgs) Handles BTNCETAK.Click
        GridControl1.ShowRibbonPrintPreview()
    End Sub

End Class
