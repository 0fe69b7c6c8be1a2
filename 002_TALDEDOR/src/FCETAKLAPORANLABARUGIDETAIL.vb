Imports MySql.Data.MySqlClient

''' <summary>
''' LAPORAN LABA RUGI DETAIL (FFILTERLAPORANPENJUALAN): per invoice line, the sale without PPN, its
''' FIFO cost and the profit, for the items chosen.
''' </summary>
Public Class FCETAKLAPORANLABARUGIDETAIL

    ''' <summary>
    ''' Builds the per-line profit query from the open sales filter and shows it in the grid. laba
    ''' is the line's penjualanbersih less the FIFO cost expression, so a line sold for 150,000 at a
    ''' cost of 110,000 shows 40,000.
    ''' </summary>
    Private Sub FCETAKLAPORANLABARUGIDETAIL_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim f As FFILTERLAPORANPENJUALAN = FFILTERLAPORANPENJUALAN.ActiveInstance
        ' With no sales filter form open, the report stays empty.
        If f Is Nothing Then Return
        Dim ket As String = Periode(f.DRTANGGAL.Value, f.SAMPAITANGGAL.Value) & f.param
        Dim cmd As New MySqlCommand()
        ' WHERE 1=1 gives the date and item fragments a clause to follow. Ordering by v.id keeps
        ' an invoice's lines in stored order within each invoice.
        cmd.CommandText = "SELECT v.kodesi, v.tanggalfaktur, v.namapelanggan, v.kodebarang, v.namabarang, v.qty, v.satuan, v.penjualanbersih AS penjualan, " &
            "" & HppFifo & " AS hpp, v.penjualanbersih - " & HppFifo & " AS laba FROM vwpenjualandetail v" & HppFifoJoin & "WHERE 1=1" &
            SaringTanggal(cmd, "v.tanggalfaktur", f.DRTANGGAL.Value, f.SAMPAITANGGAL.Value) &
            SaringPenjualan(cmd, f, barang:="v.kodebarang") &
            " ORDER BY v.tanggalfaktur, v.kodesi, v.id"
        TampilkanLaporan(Me, LBLJUDUL, GridControl1, "LAPORAN LABA RUGI DETAIL", ket, AmbilLaporan(cmd), "penjualan", "hpp", "laba")
    End Sub

    Private Sub BTNCETAK_Click(sender As Object, e As EventArgs) Handles BTNCETAK.Click
        ' Previews the grid as shown on screen, with no separate report layout.
        GridControl1.ShowRibbonPrintPreview()
    End Sub

End Class
