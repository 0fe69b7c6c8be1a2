''' <summary>
''' LAPORAN NERACA (SKONTRO): the balance sheet as of the filter's end date in two columns, assets
''' on the left and liabilities and equity on the right, printed through the NERACASKONTRO report
''' (its rows: LeftType/LeftKode/LeftNama/LeftSaldo and the Right* twins; saldo is debit less credit,
''' which the report turns round for codes 2 and 3). The grid shows the figures as printed, totals below.
''' </summary>
Public Class FCETAKLAPORANNERACASKONTRO

    Private sampai As Date
    Private cetak As DataTable

    Private Sub FCETAKLAPORANNERACASKONTRO_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim f = FFILTERLAPORANAKUNTANSI.ActiveInstance
        If f Is Nothing Then Return
        sampai = f.SAMPAITANGGAL.Value.Date
        Dim saldo = SaldoAkun(sampai)
        Dim kiri As New List(Of Object())
        Dim kanan As New List(Of Object())
        kiri.Add({"JUDUL", "", "AKTIVA", DBNull.Value})
        kanan.Add({"JUDUL", "", "KEWAJIBAN", DBNull.Value})
        For Each r As DataRow In saldo.Rows
            Dim kode = Convert.ToString(r("kodeakun"))
            If CDec(r("saldo")) = 0D Then Continue For
            If kode.StartsWith("1") Then kiri.Add({"AKUN", kode, r("namaakun"), r("saldo")})
            If kode.StartsWith("2") Then kanan.Add({"AKUN", kode, r("namaakun"), r("saldo")})
        Next
        kanan.Add({"JUDUL", "", "MODAL", DBNull.Value})
        For Each r As DataRow In saldo.Rows
            Dim kode = Convert.ToString(r("kodeakun"))
            If kode.StartsWith("3") AndAlso CDec(r("saldo")) <> 0D Then kanan.Add({"AKUN", kode, r("namaakun"), r("saldo")})
        Next
        ' Without a code the report prints the value as it is, so the year's result goes in credit-positive.
        kanan.Add({"AKUN", "", "LABA RUGI BERJALAN", LabaBerjalan(saldo)})

        Dim dt As New DataTable("neracaskontro")
        For Each sisi In {"Left", "Right"}
            dt.Columns.Add(sisi & "Type", GetType(String))
            dt.Columns.Add(sisi & "Kode", GetType(String))
            dt.Columns.Add(sisi & "Nama", GetType(String))
            dt.Columns.Add(sisi & "Saldo", GetType(Decimal))
        Next
        For i = 0 To Math.Max(kiri.Count, kanan.Count) - 1
            Dim l = If(i < kiri.Count, kiri(i), New Object() {"", "", "", DBNull.Value})
            Dim r = If(i < kanan.Count, kanan(i), New Object() {"", "", "", DBNull.Value})
            dt.Rows.Add(l(0), l(1), l(2), l(3), r(0), r(1), r(2), r(3))
        Next
        LabelKeterangan.Text = "Per Tanggal : " & sampai.ToString("dd-MM-yyyy")
        ' The report gets the rows as they are; the grid a copy turned round as the report prints it.
        cetak = dt
        dt = dt.Copy()
        For Each r As DataRow In dt.Rows
            If Convert.ToString(r("RightKode")).StartsWith("2") Then r("RightSaldo") = Math.Abs(CDec(r("RightSaldo")))
            If Convert.ToString(r("RightKode")).StartsWith("3") Then r("RightSaldo") = -CDec(r("RightSaldo"))
        Next
        TampilkanGrid(GridControl1, GridView1, dt, "LeftSaldo", "RightSaldo")
    End Sub

    Private Sub BtnCetak_Click(sender As Object, e As EventArgs) Handles BtnCetak.Click
        Dim report As New NERACASKONTRO()
        report.DataSource = cetak
        report.namaperusahaan.Value = NamaPerusahaanLaporan()
        report.sampaitanggal.Value = sampai
        CetakReport(report)
    End Sub
End Class
