''' <summary>
''' LAPORAN UMUR HUTANG: today's open payables per supplier spread over their age past the due
''' date: not yet due, up to 30, 60, 90, 120 days, and older (the buckets of the receivables
''' ageing in PiutangReportDataHelper; an invoice without a due date counts as just due).
''' </summary>
Public Class FCETAKANALISISUMURHUTANG

    Private Sub FCETAKANALISISUMURHUTANG_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim f = FFILTERLAPORANHUTANG.ActiveInstance
        If f Is Nothing Then Return
        Dim acuan As Date = Date.Today
        Dim nilai As New List(Of Object) From {"@sampai", acuan}
        Const umur As String = "IFNULL(DATEDIFF(@sampai, x.tanggaljatuhtempo), 0)"
        Const jatuhTempo As String = "(x.tanggaljatuhtempo IS NULL OR DATE(x.tanggaljatuhtempo) <= @sampai)"
        Dim sql = "SELECT x.kodesupplier, x.namasupplier, " &
                  "SUM(CASE WHEN NOT " & jatuhTempo & " THEN x.sisa ELSE 0 END) AS belumjatuhtempo, " &
                  "SUM(CASE WHEN " & jatuhTempo & " AND " & umur & " <= 30 THEN x.sisa ELSE 0 END) AS satubulan, " &
                  "SUM(CASE WHEN " & jatuhTempo & " AND " & umur & " BETWEEN 31 AND 60 THEN x.sisa ELSE 0 END) AS duabulan, " &
                  "SUM(CASE WHEN " & jatuhTempo & " AND " & umur & " BETWEEN 61 AND 90 THEN x.sisa ELSE 0 END) AS tigabulan, " &
                  "SUM(CASE WHEN " & jatuhTempo & " AND " & umur & " BETWEEN 91 AND 120 THEN x.sisa ELSE 0 END) AS empatbulan, " &
                  "SUM(CASE WHEN " & jatuhTempo & " AND " & umur & " > 120 THEN x.sisa ELSE 0 END) AS lebihdariempatbulan, " &
                  "SUM(x.sisa) AS total " &
                  "FROM (" & SqlHutangPerFaktur() & ") x WHERE 1=1" & FilterSupplierHutang(f, nilai, "x.kodesupplier") &
                  " GROUP BY x.kodesupplier, x.namasupplier ORDER BY x.namasupplier"
        LabelKeterangan.Text = "Per Tanggal : " & acuan.ToString("dd-MM-yyyy")
        TampilkanGrid(GridControl1, GridView1, BacaData(sql, nilai.ToArray()), "belumjatuhtempo", "satubulan", "duabulan", "tigabulan", "empatbulan", "lebihdariempatbulan", "total")
    End Sub

    Private Sub BtnCetak_Click(sender As Object, e As EventArgs) Handles BtnCetak.Click
        CetakGrid(GridControl1, Text, LabelKeterangan.Text)
    End Sub
End Class
