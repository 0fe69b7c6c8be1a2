Imports MySql.Data.MySqlClient

''' <summary>
''' LAPORAN RAKITAN (FFILTERLAPORANSTOCK): the assembly lines of the period.
''' </summary>
Public Class FCETAKLAPORANRAKITAN

    ''' <summary>
    ''' Lists the period's assembly lines whose header is not marked deleted; a null DLT counts as
    ''' live.
    ''' </summary>
    Private Sub FCETAKLAPORANRAKITAN_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim f As FFILTERLAPORANSTOCK = FFILTERLAPORANSTOCK.ActiveInstance
        If f Is Nothing Then Return
        Dim ket As String = Periode(f.DRTANGGAL.Value, f.SAMPAITANGGAL.Value) & f.param
        Dim cmd As New MySqlCommand()
        ' The LEFT JOIN to msbarang keeps lines whose item code has no master row, leaving
        ' namabarang empty. Lines are ordered only by header date and code, so their order within
        ' one assembly is left to the database.
        cmd.CommandText = "SELECT h.koderakitan, h.tanggal, h.subjek, h.keterangan, d.kodebarang, b.namabarang, d.kodelokasi, d.qty, d.satuan, d.harga, d.total " &
            "FROM trrakitandetail d JOIN trrakitanheader h ON h.koderakitan = d.koderakitan LEFT JOIN msbarang b ON b.kodebarang = d.kodebarang " &
            "WHERE IFNULL(h.DLT,'0')='0'" &
            SaringTanggal(cmd, "h.tanggal", f.DRTANGGAL.Value, f.SAMPAITANGGAL.Value) &
            " ORDER BY h.tanggal, h.koderakitan"
        TampilkanLaporan(Me, LBLJUDUL, GridControl1, "LAPORAN RAKITAN", ket, AmbilLaporan(cmd), "total")
    End Sub

    Private Sub BTNCETAK_Click(sender As Object, e As EventArgs) Handles BTNCETAK.Click
        GridControl1.ShowRibbonPrintPreview()
    End Sub

End Class
