Imports MySql.Data.MySqlClient

''' <summary>
''' ANALISIS UMUR PIUTANG (FFILTERLAPORANPIUTANG): each customer's open balance today spread over the
''' age columns of PiutangReportDataHelper, for the customers, salesmen and sales routes chosen.
''' </summary>
Public Class FCETAKANALISISUMURPIUTANG

    ''' <summary>
    ''' Builds the ageing grid from the open receivables filter. AmbilPiutang is given today's date,
    ''' so the age columns are measured from today and not from the filter's date range.
    ''' </summary>
    Private Sub FCETAKANALISISUMURPIUTANG_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim f As FFILTERLAPORANPIUTANG = FFILTERLAPORANPIUTANG.ActiveInstance
        If f Is Nothing Then Return
        f.cekparameter()
        Dim ket As String = Periode(f.DRTANGGAL.Value, f.SAMPAITANGGAL.Value) & f.param
        ket = "Per Tanggal : " & Date.Today.ToString("dd-MM-yyyy") & f.param
        Dim dt As DataTable = AmbilPiutang(Date.Today, True)
        ' Runs on dt before Jumlahkan, so the per-customer sums only see the rows left after the
        ' filter's choices.
        SaringPiutang(dt, f)
        Dim umur As String() = {"belumjatuhtempo", "satubulan", "duabulan", "tigabulan", "empatbulan", "lebihdariempatbulan"}
        Dim hasil As DataTable = Jumlahkan(dt, {"kodepelanggan", "namapelanggan", "namasales"}, umur)
        ' total is an expression column worked out by the DataTable from
        ' "belumjatuhtempo+satubulan+...+lebihdariempatbulan". A customer with 100 not yet due and
        ' 50 in satubulan shows 150.
        hasil.Columns.Add("total", GetType(Decimal), String.Join("+", umur))
        TampilkanLaporan(Me, LBLJUDUL, GridControl1, "ANALISIS UMUR PIUTANG", ket, hasil, "belumjatuhtempo", "satubulan", "duabulan", "tigabulan", "empatbulan", "lebihdariempatbulan", "total")
    End Sub

    ''' <summary>
    ''' Opens the grid's own ribbon print preview instead of going through CetakGrid.
    ''' </summary>
    Private Sub BTNCETAK_Click(sender As Object, e As EventArgs) Handles BTNCETAK.Click
        GridControl1.ShowRibbonPrintPreview()
    End Sub

End Class
