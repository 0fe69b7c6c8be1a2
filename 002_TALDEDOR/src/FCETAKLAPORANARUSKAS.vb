''' <summary>
''' LAPORAN ARUS KAS: the cash account picked in the filter over the filter's period: its opening
''' balance, the money in (debit) and out (credit) per kind of transaction, and the closing balance.
''' </summary>
Public Class FCETAKLAPORANARUSKAS

    Private Sub FCETAKLAPORANARUSKAS_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim f = FFILTERLAPORANAKUNTANSI.ActiveInstance
        If f Is Nothing Then Return
        Dim dari = f.DRTANGGAL.Value.Date, sampai = f.SAMPAITANGGAL.Value.Date
        ' Convert.ToString turns an empty lookup into "". Then no account row matches, the opening
        ' balance is 0, and there are no movements.
        Dim kodeAkun = Convert.ToString(f.LOOKUPAKUN.EditValue).Trim()
        ' The opening balance is the account's own D less K, plus every earlier posting as debit
        ' less credit. For example, 1,000 plus earlier debits of 500 and credits of 200 gives
        ' 1,300.
        Dim awal = BacaData("SELECT IFNULL(a.D,0) - IFNULL(a.K,0) + IFNULL((SELECT SUM(IFNULL(g.D,0) - IFNULL(g.K,0)) FROM vwprabukubesar g " &
                             "WHERE g.kodeakun = a.kodeakun AND g.tanggal < @dari),0) AS awal FROM msakun a WHERE a.kodeakun = @kodeakun",
                             "@dari", dari, "@kodeakun", kodeAkun)
        ' A null or blank keterangan is grouped as LAIN-LAIN, so each description becomes one row
        ' of in and out totals.
        Dim arus = BacaData("SELECT IFNULL(NULLIF(keterangan,''),'LAIN-LAIN') AS uraian, SUM(IFNULL(D,0)) AS masuk, SUM(IFNULL(K,0)) AS keluar " &
                             "FROM vwprabukubesar WHERE kodeakun = @kodeakun AND tanggal >= @dari AND tanggal < DATE_ADD(@sampai, INTERVAL 1 DAY) " &
                             "GROUP BY IFNULL(NULLIF(keterangan,''),'LAIN-LAIN') ORDER BY uraian",
                             "@dari", dari, "@sampai", sampai, "@kodeakun", kodeAkun)
        Dim dt As New DataTable("aruskas")
        dt.Columns.Add("uraian", GetType(String))
        dt.Columns.Add("masuk", GetType(Decimal))
        dt.Columns.Add("keluar", GetType(Decimal))
        dt.Columns.Add("saldo", GetType(Decimal))
        ' With no account row the balance starts at 0.
        Dim saldo As Decimal = If(awal.Rows.Count > 0, CDec(awal.Rows(0)("awal")), 0D)
        dt.Rows.Add("SALDO AWAL", 0D, 0D, saldo)
        For Each r As DataRow In arus.Rows
            ' The balance is carried through, but movement rows leave saldo empty, and only SALDO
            ' AKHIR shows it. For example, 1,300 + 400 - 150 = 1,550.
            saldo += CDec(r("masuk")) - CDec(r("keluar"))
            dt.Rows.Add(r("uraian"), r("masuk"), r("keluar"), DBNull.Value)
        Next
        ' The SALDO rows carry 0 in and out, so the masuk and keluar totals count only movements.
        dt.Rows.Add("SALDO AKHIR", 0D, 0D, saldo)
        LabelKeterangan.Text = TeksPeriode(dari, sampai) & " ;Akun = " & kodeAkun & " - " & f.LOOKUPAKUN.Text
        TampilkanGrid(GridControl1, GridView1, dt, "masuk", "keluar")
    End Sub

    Private Sub BtnCetak_Click(sender As Object, e As EventArgs) Handles BtnCetak.Click
        CetakGrid(GridControl1, Text, LabelKeterangan.Text)
    End Sub
End Class
