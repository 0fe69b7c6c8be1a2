Imports MySql.Data.MySqlClient

''' <summary>
''' LAPORAN LABA RUGI PER ITEM (FFILTERLAPORANPENJUALAN): per item, the sales of the period (without
''' PPN), their FIFO cost and the profit, for the brands and categories chosen. qty is in base units.
''' </summary>
Public Class FCETALLABARUGIPERITEMvb

    Private Sub FCETALLABARUGIPERITEMvb_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim f As FFILTERLAPORANPENJUALAN = FFILTERLAPORANPENJUALAN.ActiveInstance
        If f Is Nothing Then Return
        Dim ket As String = Periode(f.DRTANGGAL.Value, f.SAMPAITANGGAL.Value) & f.param
        Dim cmd As New MySqlCommand()
        cmd.CommandText = "SELECT v.kodebarang, v.namabarang, v.kategori, v.merk, SUM(IFNULL(v.qty,0) * IFNULL(NULLIF(v.konversi,0),1)) AS qty, SUM(v.penjualanbersih) AS penjualan, " &
            "SUM(" & HppFifo & ") AS hpp, SUM(v.penjualanbersih) - SUM(" & HppFifo & ") AS laba FROM vwpenjualandetail v" & HppFifoJoin & "WHERE 1=1" &
            SaringTanggal(cmd, "v.tanggalfaktur", f.DRTANGGAL.Value, f.SAMPAITANGGAL.Value) &
            SaringPenjualan(cmd, f, merk:="v.merk", kategori:="v.kategori") &
            " GROUP BY v.kodebarang, v.namabarang, v.kategori, v.merk ORDER BY v.namabarang"
        TampilkanLaporan(Me, LBLJUDUL, GridControl1, "LAPORAN LABA RUGI PER ITEM", ket, AmbilLaporan(cmd), "penjualan", "hpp", "laba")
    End Sub

    Private Sub BTNCETAK_Click(sender As Object, e As EventArgs) Handles BTNCETAK.Click
        GridControl1.ShowRibbonPrintPreview()
    End Sub

End Class
