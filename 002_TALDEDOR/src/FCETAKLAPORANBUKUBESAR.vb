''' <summary>
''' BUKU BESAR: the account picked in the filter (every account with postings when none is picked)
''' over the filter's period: the opening balance, each posting and the running balance on the
''' account's normal side (credit less debit for a K account, else debit less credit).
''' </summary>
Public Class FCETAKLAPORANBUKUBESAR

    Private Sub FCETAKLAPORANBUKUBESAR_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim f = FFILTERLAPORANAKUNTANSI.ActiveInstance
        If f Is Nothing Then Return
        Dim dari = f.DRTANGGAL.Value.Date, sampai = f.SAMPAITANGGAL.Value.Date
        ' An empty pick means every non-deleted account with a posting in the period.
        Dim kodeAkun = Convert.ToString(f.LOOKUPAKUN.EditValue).Trim()
        ' A picked account is listed even with no postings in the period. The opening balance is
        ' stored D less K plus earlier postings, always debit less credit. A missing normal side
        ' counts as D.
        Dim akun = BacaData("SELECT a.kodeakun, a.namaakun, IFNULL(a.normal,'D') AS normal, IFNULL(a.D,0) - IFNULL(a.K,0) + " &
                             "IFNULL((SELECT SUM(IFNULL(g.D,0) - IFNULL(g.K,0)) FROM vwprabukubesar g WHERE g.kodeakun = a.kodeakun AND g.tanggal < @dari),0) AS awal " &
                             "FROM msakun a WHERE IFNULL(a.dlt,'0')='0' AND (a.kodeakun = @kodeakun OR (@kodeakun = '' AND " &
                             "a.kodeakun IN (SELECT kodeakun FROM vwprabukubesar WHERE tanggal >= @dari AND tanggal < DATE_ADD(@sampai, INTERVAL 1 DAY)))) " &
                             "ORDER BY a.kodeakun", "@dari", dari, "@sampai", sampai, "@kodeakun", kodeAkun)
        ' The postings of the period are sorted by account, date and transaction, so each
        ' account's rows come in order for the running balance.
        Dim mutasi = BacaData("SELECT kodeakun, tanggal, kodeph AS kodetransaksi, keterangan, objek, IFNULL(D,0) AS debet, IFNULL(K,0) AS kredit " &
                               "FROM vwprabukubesar WHERE tanggal >= @dari AND tanggal < DATE_ADD(@sampai, INTERVAL 1 DAY) " &
                               "AND (kodeakun = @kodeakun OR @kodeakun = '') ORDER BY kodeakun, tanggal, kodeph",
                               "@dari", dari, "@sampai", sampai, "@kodeakun", kodeAkun)
        Dim dt As New DataTable("bukubesar")
        dt.Columns.Add("kodeakun", GetType(String))
        dt.Columns.Add("namaakun", GetType(String))
        dt.Columns.Add("tanggal", GetType(Date))
        dt.Columns.Add("kodetransaksi", GetType(String))
        dt.Columns.Add("keterangan", GetType(String))
        dt.Columns.Add("objek", GetType(String))
        dt.Columns.Add("debet", GetType(Decimal))
        dt.Columns.Add("kredit", GetType(Decimal))
        dt.Columns.Add("saldo", GetType(Decimal))
        For Each a As DataRow In akun.Rows
            ' tanda is -1 for a K account, whatever its case or padding, which flips the opening
            ' balance and every posting. For example, an opening of -2,000 on a K account shows
            ' 2,000, and a 500 credit then makes 2,500.
            Dim tanda As Decimal = If(String.Equals(Convert.ToString(a("normal")).Trim(), "K", StringComparison.OrdinalIgnoreCase), -1D, 1D)
            Dim saldo As Decimal = tanda * CDec(a("awal"))
            ' "SALDO AWAL" fills both the transaction and description columns, dated at the period
            ' start, with zero debit and credit so the totals stay unchanged.
            dt.Rows.Add(a("kodeakun"), a("namaakun"), dari, "SALDO AWAL", "SALDO AWAL", "", 0D, 0D, saldo)
            ' Quotes are doubled so an account code containing an apostrophe still forms a valid
            ' Select filter.
            For Each m As DataRow In mutasi.Select("kodeakun = '" & Convert.ToString(a("kodeakun")).Replace("'", "''") & "'")
                saldo += tanda * (CDec(m("debet")) - CDec(m("kredit")))
                dt.Rows.Add(a("kodeakun"), a("namaakun"), m("tanggal"), m("kodetransaksi"), m("keterangan"), m("objek"), m("debet"), m("kredit"), saldo)
            Next
        Next
        ' The account is added to the caption only when one was picked.
        LabelKeterangan.Text = TeksPeriode(dari, sampai) & If(kodeAkun = "", "", " ;Akun = " & kodeAkun & " - " & f.LOOKUPAKUN.Text)
        TampilkanGrid(GridControl1, GridView1, dt, "debet", "kredit")
    End Sub

    Private Sub BtnCetak_Click(sender As Object, e As EventArgs) Handles BtnCetak.Click
        CetakGrid(GridControl1, Text, LabelKeterangan.Text)
    End Sub
End Class
