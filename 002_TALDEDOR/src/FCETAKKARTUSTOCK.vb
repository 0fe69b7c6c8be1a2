Imports MySql.Data.MySqlClient

''' <summary>
''' KARTU STOCK (FFILTERLAPORANSTOCK): per item and warehouse, the balance before the period, then each
''' stock movement of the period (vw_hitung_hpp) with the running balance, for the items chosen.
''' </summary>
Public Class FCETAKKARTUSTOCK

    ''' <summary>
    ''' Returns with nothing loaded when FFILTERLAPORANSTOCK is not open.
    ''' </summary>
    Private Sub FCETAKKARTUSTOCK_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim f As FFILTERLAPORANSTOCK = FFILTERLAPORANSTOCK.ActiveInstance
        If f Is Nothing Then Return
        Dim ket As String = Periode(f.DRTANGGAL.Value, f.SAMPAITANGGAL.Value) & f.param
        Dim cmd As New MySqlCommand()
        ' The date parameters go on cmd before the text that uses @sampai. The query has no lower
        ' bound, so every earlier movement arrives and the opening balance can be summed below.
        ParameterTanggal(cmd, f.DRTANGGAL.Value, f.SAMPAITANGGAL.Value)
        ' The sort by item, warehouse, date and id is required: the loop starts a group on each
        ' key change, so unsorted rows would split one item into several groups.
        cmd.CommandText = "SELECT h.kodebarang, b.namabarang, h.kodelokasi, h.tanggalfaktur, h.KodeTransaksi AS kodetransaksi, h.Keterangan AS keterangan, h.Qty AS qty " &
            "FROM vw_hitung_hpp h JOIN vwbarang b ON b.kodebarang = h.kodebarang WHERE h.tanggalfaktur < @sampai" & SaringBarang(cmd, f, "b") &
            " ORDER BY h.kodebarang, h.kodelokasi, h.tanggalfaktur, h.id"
        Dim data As DataTable = AmbilLaporan(cmd)
        Dim hasil As New DataTable()
        For Each k As String In {"kodebarang", "namabarang", "kodelokasi", "tanggal", "kodetransaksi", "keterangan", "qtyin", "qtyout", "saldo"}
            hasil.Columns.Add(k, If(k = "tanggal", GetType(Date), If(k.StartsWith("qty") OrElse k = "saldo", GetType(Decimal), GetType(String))))
        Next
        ' kunci starts as Nothing, so the first row always opens a group. ChrW(1) separates item
        ' from warehouse, so "AB"+"C" and "A"+"BC" differ.
        Dim kunci As String = Nothing
        Dim saldo As Decimal = 0D
        Dim awal As DataRow = Nothing
        For Each r As DataRow In data.Rows
            If Convert.ToString(r("kodebarang")) & ChrW(1) & Convert.ToString(r("kodelokasi")) <> kunci Then
                kunci = Convert.ToString(r("kodebarang")) & ChrW(1) & Convert.ToString(r("kodelokasi"))
                saldo = 0D
                ' Each group opens with a SALDO AWAL row dated at the period start with zero
                ' quantities. It is kept in awal so its balance can be filled in later.
                awal = hasil.Rows.Add(r("kodebarang"), r("namabarang"), r("kodelokasi"), f.DRTANGGAL.Value.Date, "", "SALDO AWAL", 0D, 0D, 0D)
            End If
            ' Qty is signed: positive in, negative out, and a null counts as 0.
            Dim qty As Decimal = If(IsDBNull(r("qty")), 0D, Convert.ToDecimal(r("qty")))
            saldo += qty
            ' Rows before the period only raise the opening balance, and later rows continue from
            ' it. For example, +10 and -3 before the period give SALDO AWAL 7, then a -2 in the
            ' period shows out 2, balance 5. A group with only in-period rows keeps SALDO AWAL 0.
            If Convert.ToDateTime(r("tanggalfaktur")) < f.DRTANGGAL.Value.Date Then
                awal("saldo") = saldo
            Else
                hasil.Rows.Add(r("kodebarang"), r("namabarang"), r("kodelokasi"), r("tanggalfaktur"), r("kodetransaksi"), r("keterangan"), Math.Max(qty, 0D), Math.Max(-qty, 0D), saldo)
            End If
        Next
        ' Only the in and out columns are named; saldo is a running value.
        TampilkanLaporan(Me, LBLJUDUL, GridControl1, "KARTU STOCK", ket, hasil, "qtyin", "qtyout")
    End Sub

    Private Sub BTNCETAK_Click(sender As Object, e As EventArgs) Handles BTNCETAK.Click
        GridControl1.ShowRibbonPrintPreview()
    End Sub

End Class
