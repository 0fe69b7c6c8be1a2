Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Grid
Imports MySql.Data.MySqlClient

''' <summary>
''' Shared code of the sales, receivables, stock and delivery report forms (FCETAK..., opened from
''' FFILTERLAPORANPENJUALAN, FFILTERLAPORANPIUTANG, FFILTERLAPORANSTOCK and FFILTERLAPORANPENGIRIMAN):
''' the filter's choices as query parameters, the query run, and the result shown in the form's grid.
''' </summary>
Module LaporanPenjualanHelper

    ''' <summary>
    ''' FIFO cost of each sales line: the HPP consumed for it (trfifo_consumption, out_type PENJUALAN),
    ''' joined as c.nilaihpp on a vwpenjualandetail alias v. A line with no consumption rows falls back
    ''' to hbkonversi x qty.
    ''' </summary>
    Friend Const HppFifoJoin As String = " LEFT JOIN (SELECT out_no, out_detail_id, SUM(IFNULL(nilai_hpp,0)) AS nilaihpp FROM trfifo_consumption WHERE out_type='PENJUALAN' GROUP BY out_no, out_detail_id) c ON c.out_no = v.kodesi AND c.out_detail_id = CAST(v.id AS CHAR) "
    Friend Const HppFifo As String = "IFNULL(c.nilaihpp, IFNULL(v.hbkonversi,0))"

    Friend Function Periode(dari As Date, sampai As Date) As String
        Return "Periode : " & dari.ToString("dd-MM-yyyy") & " s/d " & sampai.ToString("dd-MM-yyyy")
    End Function

    ''' <summary>
    ''' " AND kolom >= @dari AND kolom &lt; @sampai": whole days from dari to sampai inclusive.
    ''' </summary>
    Friend Function SaringTanggal(cmd As MySqlCommand, kolom As String, dari As Date, sampai As Date) As String
        ParameterTanggal(cmd, dari, sampai)
        Return AntaraTanggal(kolom)
    End Function

    ''' <summary>
    ''' Adds @dari (the first day) and @sampai (the day after the last day) to the command.
    ''' </summary>
    Friend Sub ParameterTanggal(cmd As MySqlCommand, dari As Date, sampai As Date)
        cmd.Parameters.AddWithValue("@dari", dari.Date)
        cmd.Parameters.AddWithValue("@sampai", sampai.Date.AddDays(1))
    End Sub

    ''' <summary>
    ''' The range clause on @dari and @sampai, for a second use of parameters already added.
    ''' </summary>
    Friend Function AntaraTanggal(kolom As String) As String
        Return " AND " & kolom & " >= @dari AND " & kolom & " < @sampai"
    End Function

    ''' <summary>
    ''' " AND kolom IN (@f0,@f1...)" for the chosen values; "" when the box is off or nothing is chosen.
    ''' </summary>
    Friend Function SaringDaftar(cmd As MySqlCommand, kolom As String, nilai As List(Of String), dipakai As Boolean) As String
        If Not dipakai OrElse nilai Is Nothing OrElse nilai.Count = 0 Then Return ""
        Dim nama As New List(Of String)
        For Each v As String In nilai
            Dim p As String = "@f" & cmd.Parameters.Count
            cmd.Parameters.AddWithValue(p, v)
            nama.Add(p)
        Next
        Return " AND " & kolom & " IN (" & String.Join(",", nama) & ")"
    End Function

    ''' <summary>
    ''' The sales filter's choices on the given columns (an empty column name skips that filter).
    ''' </summary>
    Friend Function SaringPenjualan(cmd As MySqlCommand, f As FFILTERLAPORANPENJUALAN, Optional pelanggan As String = "", Optional sales As String = "",
                                    Optional merk As String = "", Optional kategori As String = "", Optional barang As String = "",
                                    Optional gudang As String = "", Optional status As String = "") As String
        Dim s As String = ""
        If pelanggan <> "" Then s &= SaringDaftar(cmd, pelanggan, f.SelectedPelangganCodes(), f.CHPELANGGAN.Checked AndAlso f.CHPELANGGAN.Enabled)
        If sales <> "" Then s &= SaringDaftar(cmd, sales, f.SelectedSalesmanCodes(), f.CHSALESMAN.Checked AndAlso f.CHSALESMAN.Enabled)
        If merk <> "" Then s &= SaringDaftar(cmd, merk, f.SelectedMerkValues(), f.CHMERK.Checked AndAlso f.CHMERK.Enabled)
        If kategori <> "" Then s &= SaringDaftar(cmd, kategori, f.SelectedKategoriValues(), f.CHKATEGORI.Checked AndAlso f.CHKATEGORI.Enabled)
        If barang <> "" Then s &= SaringDaftar(cmd, barang, f.SelectedBarangCodes(), f.CHBARANG.Checked AndAlso f.CHBARANG.Enabled)
        If gudang <> "" Then s &= SaringDaftar(cmd, gudang, f.SelectedGudangCodes(), f.chgudang.Checked AndAlso f.chgudang.Enabled)
        If status <> "" Then s &= SaringDaftar(cmd, status, New List(Of String) From {f.ComboBox1.Text.Trim()}, f.CHSTATUS.Checked AndAlso f.CHSTATUS.Enabled AndAlso f.ComboBox1.Text.Trim() <> "")
        Return s
    End Function

    ''' <summary>
    ''' The stock filter's item choices on a vwbarang alias: merk, kategori, supplier, barang, PPN items
    ''' only, and active items only unless NON AKTIF is checked.
    ''' </summary>
    Friend Function SaringBarang(cmd As MySqlCommand, f As FFILTERLAPORANSTOCK, b As String) As String
        Dim s As String = SaringDaftar(cmd, b & ".merk", f.SelectedMerkValues(), f.CHMERK.Checked AndAlso f.CHMERK.Enabled) &
            SaringDaftar(cmd, b & ".kategori", f.SelectedKategoriValues(), f.CHKATEGORI.Checked AndAlso f.CHKATEGORI.Enabled) &
            SaringDaftar(cmd, b & ".namasupplier", f.SelectedSupplierNames(), f.CHSUPPLIER.Checked AndAlso f.CHSUPPLIER.Enabled) &
            SaringDaftar(cmd, b & ".kodebarang", f.SelectedBarangCodes(), f.CHBARANG.Checked AndAlso f.CHBARANG.Enabled)
        If f.CHBARANGPPN.Checked AndAlso f.CHBARANGPPN.Enabled Then s &= " AND UPPER(IFNULL(" & b & ".ppn,'')) IN ('Y','YA','1','TRUE')"
        If Not (f.CHNONAKTIF.Checked AndAlso f.CHNONAKTIF.Enabled) Then s &= " AND UPPER(IFNULL(" & b & ".aktif,'AKTIF')) NOT IN ('NON AKTIF','NONAKTIF','TIDAK','N','0')"
        Return s
    End Function

    ''' <summary>
    ''' Keeps the rows of a receivables table that match the receivables filter's customer, salesman
    ''' and sales-route choices.
    ''' </summary>
    Friend Sub SaringPiutang(dt As DataTable, f As FFILTERLAPORANPIUTANG)
        SaringBaris(dt, "kodepelanggan", f.SelectedPelangganCodes(), f.CHPELANGGAN.Checked)
        SaringBaris(dt, "kodesales", f.SelectedSalesmanCodes(), f.CHSALESMAN.Checked)
        SaringBaris(dt, "jalursales", f.SelectedJalurSalesValues(), f.CHJALURSALES.Checked)
    End Sub

    Private Sub SaringBaris(dt As DataTable, kolom As String, nilai As List(Of String), dipakai As Boolean)
        If Not dipakai OrElse nilai.Count = 0 OrElse Not dt.Columns.Contains(kolom) Then Return
        For i As Integer = dt.Rows.Count - 1 To 0 Step -1
            If Not nilai.Contains(Convert.ToString(dt.Rows(i)(kolom)).Trim()) Then dt.Rows.RemoveAt(i)
        Next
    End Sub

    ''' <summary>
    ''' Sums the numeric columns of dt per distinct value of the key columns, in first-seen order.
    ''' </summary>
    Friend Function Jumlahkan(dt As DataTable, kunci As String(), jumlah As String()) As DataTable
        Dim hasil As New DataTable()
        For Each k As String In kunci
            hasil.Columns.Add(k, dt.Columns(k).DataType)
        Next
        For Each j As String In jumlah
            hasil.Columns.Add(j, GetType(Decimal))
        Next
        Dim baris As New Dictionary(Of String, DataRow)
        For Each r As DataRow In dt.Rows
            Dim key As String = String.Join(ChrW(1), kunci.Select(Function(k) Convert.ToString(r(k))))
            Dim h As DataRow = Nothing
            If Not baris.TryGetValue(key, h) Then
                h = hasil.NewRow()
                For Each k As String In kunci
                    h(k) = r(k)
                Next
                For Each j As String In jumlah
                    h(j) = 0D
                Next
                hasil.Rows.Add(h)
                baris(key) = h
            End If
            For Each j As String In jumlah
                If Not IsDBNull(r(j)) Then h(j) = CDec(h(j)) + Convert.ToDecimal(r(j))
            Next
        Next
        Return hasil
    End Function

    Friend Function AmbilLaporan(cmd As MySqlCommand) As DataTable
        Dim dt As New DataTable
        Try
            bukaDB()
            cmd.Connection = sqlConnection
            Using da As New MySqlDataAdapter(cmd)
                da.Fill(dt)
            End Using
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            Try
                TutupDB()
            Catch
            End Try
        End Try
        Return dt
    End Function

    ''' <summary>
    ''' The open receivables up to a date from PiutangReportDataHelper: per invoice and unused return
    ''' (umur False), or spread over the age columns (umur True).
    ''' </summary>
    Friend Function AmbilPiutang(tanggal As Date, umur As Boolean) As DataTable
        Dim dt As New DataTable
        Try
            bukaDB()
            dt = If(umur, LoadPiutangUmurTable(tanggal), LoadPiutangLaporanTable(tanggal))
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            Try
                TutupDB()
            Catch
            End Try
        End Try
        Return dt
    End Function

    ''' <summary>
    ''' Shows the result in the report form: title and filter text above, the rows in the grid, numbers
    ''' formatted, and a footer sum under each column named in jumlah.
    ''' </summary>
    Friend Sub TampilkanLaporan(frm As Form, lbl As Label, grid As GridControl, judul As String, keterangan As String, dt As DataTable, ParamArray jumlah() As String)
        frm.Text = judul
        lbl.Text = judul & vbCrLf & keterangan
        Dim view As GridView = CType(grid.MainView, GridView)
        grid.DataSource = dt
        view.PopulateColumns()
        For Each col As DevExpress.XtraGrid.Columns.GridColumn In view.Columns
            Dim t As Type = dt.Columns(col.FieldName).DataType
            If t Is GetType(Decimal) OrElse t Is GetType(Double) OrElse t Is GetType(Single) Then
                col.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                col.DisplayFormat.FormatString = "n2"
            End If
            If jumlah.Contains(col.FieldName) Then col.Summary.Add(DevExpress.Data.SummaryItemType.Sum, col.FieldName, "{0:n2}")
        Next
        view.BestFitColumns()
    End Sub

End Module
