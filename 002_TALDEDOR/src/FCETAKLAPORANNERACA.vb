''' <summary>
''' LAPORAN NERACA: the balance of every balance-sheet account as of the filter's end date: assets
''' (codes 1) debit less credit, liabilities (2) and equity (3) credit less debit, with the result
''' of the income-statement accounts as LABA RUGI BERJALAN under equity, and both totals.
''' </summary>
Public Class FCETAKLAPORANNERACA

    Private Sub FCETAKLAPORANNERACA_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim f = FFILTERLAPORANAKUNTANSI.ActiveInstance
        If f Is Nothing Then Return
        Dim saldo = SaldoAkun(f.SAMPAITANGGAL.Value.Date)
        Dim dt As New DataTable("neraca")
        dt.Columns.Add("kelompok", GetType(String))
        dt.Columns.Add("kodeakun", GetType(String))
        dt.Columns.Add("namaakun", GetType(String))
        dt.Columns.Add("saldo", GetType(Decimal))
        Dim aktiva As Decimal = 0D, pasiva As Decimal = 0D
        For Each kelompok In {"1|AKTIVA", "2|KEWAJIBAN", "3|MODAL"}
            Dim kode = kelompok.Split("|"c)(0), nama = kelompok.Split("|"c)(1)
            For Each r As DataRow In saldo.Rows
                If Not Convert.ToString(r("kodeakun")).StartsWith(kode) OrElse CDec(r("saldo")) = 0D Then Continue For
                Dim nilai As Decimal = If(kode = "1", CDec(r("saldo")), -CDec(r("saldo")))
                dt.Rows.Add(nama, r("kodeakun"), r("namaakun"), nilai)
                If kode = "1" Then aktiva += nilai Else pasiva += nilai
            Next
            If kode = "1" Then dt.Rows.Add("", "", "TOTAL AKTIVA", aktiva)
        Next
        Dim laba = LabaBerjalan(saldo)
        dt.Rows.Add("MODAL", "", "LABA RUGI BERJALAN", laba)
        pasiva += laba
        dt.Rows.Add("", "", "TOTAL KEWAJIBAN DAN MODAL", pasiva)
        LabelKeterangan.Text = "Per Tanggal : " & f.SAMPAITANGGAL.Value.ToString("dd-MM-yyyy")
        TampilkanGrid(GridControl1, GridView1, dt)
    End Sub

    Private Sub BtnCetak_Click(sender As Object, e As EventArgs) Handles BtnCetak.Click
        CetakGrid(GridControl1, Text, LabelKeterangan.Text)
    End Sub
End Class
