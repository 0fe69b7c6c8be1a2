Imports MySql.Data.MySqlClient
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Grid

''' <summary>
''' Shared by the purchasing, payables and accounting report forms (the FCETAK* forms opened from
''' FFILTERLAPORANPEMBELIAN, FFILTERLAPORANHUTANG and FFILTERLAPORANAKUNTANSI): runs a report query
''' with its values as parameters, shows the rows in the form's grid and prints them.
''' </summary>
Module LaporanPembelianHelper

    ''' <summary>
    ''' Runs sql with the values given as pairs ("@name", value) and returns the rows. A failing
    ''' query shows its message and gives an empty table.
    ''' </summary>
    Friend Function BacaData(sql As String, ParamArray nilai() As Object) As DataTable
        Using cmd As New MySqlCommand(sql)
            For i = 0 To nilai.Length - 2 Step 2
                cmd.Parameters.AddWithValue(CStr(nilai(i)), nilai(i + 1))
            Next
            Dim dt As DataTable = AmbilLaporan(cmd)
            dt.TableName = "laporan"
            Return dt
        End Using
    End Function

    ''' <summary>
    ''' " AND kolom IN (@nama0, @nama1 ...)" for the ticked values, adding them to nilai; "" when
    ''' nothing is ticked.
    ''' </summary>
    Friend Function FilterDaftar(kolom As String, daftar As List(Of String), nama As String, nilai As List(Of Object)) As String
        If daftar Is Nothing OrElse daftar.Count = 0 Then Return ""
        Dim names As New List(Of String)
        For i = 0 To daftar.Count - 1
            names.Add("@" & nama & i)
            nilai.Add("@" & nama & i)
            nilai.Add(daftar(i))
        Next
        Return " AND " & kolom & " IN (" & String.Join(",", names) & ")"
    End Function

    ''' <summary>
    ''' The supplier/item/category/brand filters of the purchase filter form, each only when its box
    ''' is ticked and enabled for the chosen report; a column passed as Nothing is not filtered.
    ''' </summary>
    Friend Function FilterPembelian(f As FFILTERLAPORANPEMBELIAN, nilai As List(Of Object), kolomSupplier As String, Optional kolomBarang As String = Nothing, Optional kolomKategori As String = Nothing, Optional kolomMerk As String = Nothing) As String
        Dim hasil As String = ""
        If kolomSupplier IsNot Nothing AndAlso f.CHSUPPLIER.Enabled AndAlso f.CHSUPPLIER.Checked Then hasil &= FilterDaftar(kolomSupplier, f.SelectedSupplierNames(), "supplier", nilai)
        If kolomBarang IsNot Nothing AndAlso f.CHBARANG.Enabled AndAlso f.CHBARANG.Checked Then hasil &= FilterDaftar(kolomBarang, f.SelectedBarangCodes(), "barang", nilai)
        If kolomKategori IsNot Nothing AndAlso f.CHKATEGORI.Enabled AndAlso f.CHKATEGORI.Checked Then hasil &= FilterDaftar(kolomKategori, f.SelectedKategoriValues(), "kategori", nilai)
        If kolomMerk IsNot Nothing AndAlso f.CHMERK.Enabled AndAlso f.CHMERK.Checked Then hasil &= FilterDaftar(kolomMerk, f.SelectedMerkValues(), "merk", nilai)
        Return hasil
    End Function

    ''' <summary>The supplier filter of the payables filter form, by supplier code.</summary>
    Friend Function FilterSupplierHutang(f As FFILTERLAPORANHUTANG, nilai As List(Of Object), kolom As String) As String
        If f.CHSUPPLIER.Enabled AndAlso f.CHSUPPLIER.Checked Then Return FilterDaftar(kolom, f.SelectedSupplierCodes(), "supplier", nilai)
        Return ""
    End Function

    Friend Function TeksPeriode(dari As Date, sampai As Date) As String
        Return "Periode : " & dari.ToString("dd-MM-yyyy") & " s/d " & sampai.ToString("dd-MM-yyyy")
    End Function

    Friend Function NamaPerusahaanLaporan() As String
        Dim dt = AmbilDataDiam("SELECT IFNULL(namaperusahaan,'') FROM msperusahaan ORDER BY id LIMIT 1")
        If dt.Rows.Count = 0 Then Return ""
        Return Convert.ToString(dt.Rows(0)(0)).Trim()
    End Function

    ''' <summary>As AmbilData, without a message (for the optional company name).</summary>
    Private Function AmbilDataDiam(sql As String) As DataTable
        Dim dt As New DataTable()
        Try
            Call bukaDB()
            Using da As New MySqlDataAdapter(sql, sqlConnection)
                da.Fill(dt)
            End Using
        Catch
        Finally
            Try
                Call TutupDB()
            Catch
            End Try
        End Try
        Return dt
    End Function

    ''' <summary>
    ''' Binds the rows to the grid: captions in capitals, numbers with thousands separators, dates as
    ''' dd-MM-yyyy, and a footer sum under each column named in kolomJumlah.
    ''' </summary>
    Friend Sub TampilkanGrid(grid As GridControl, view As GridView, dt As DataTable, ParamArray kolomJumlah() As String)
        grid.DataSource = dt
        view.Columns.Clear()
        view.PopulateColumns()
        Call ApplyGridHeaderCaps(view)
        For Each col As DevExpress.XtraGrid.Columns.GridColumn In view.Columns
            If Not dt.Columns.Contains(col.FieldName) Then Continue For
            Dim t = dt.Columns(col.FieldName).DataType
            If t Is GetType(Decimal) OrElse t Is GetType(Double) Then
                col.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                col.DisplayFormat.FormatString = "#,##0.##;(#,##0.##);0"
            ElseIf t Is GetType(Date) Then
                col.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                col.DisplayFormat.FormatString = "dd-MM-yyyy"
            End If
            If kolomJumlah.Contains(col.FieldName, StringComparer.OrdinalIgnoreCase) Then
                col.Summary.Add(DevExpress.Data.SummaryItemType.Sum, col.FieldName, "{0:#,##0.##;(#,##0.##);0}")
            End If
        Next
        view.OptionsView.ShowFooter = kolomJumlah.Length > 0
        view.BestFitColumns()
    End Sub

    ''' <summary>Print preview of the grid as shown, landscape A4, with company, title and filter above.</summary>
    Friend Sub CetakGrid(grid As GridControl, judul As String, keterangan As String)
        Dim link As New DevExpress.XtraPrinting.PrintableComponentLink(New DevExpress.XtraPrinting.PrintingSystem())
        link.Component = grid
        link.Landscape = True
        link.PaperKind = DevExpress.Drawing.Printing.DXPaperKind.A4
        link.PrintingSystem.Document.AutoFitToPagesWidth = 1
        Dim kepala As String = NamaPerusahaanLaporan() & vbCrLf & judul & vbCrLf & keterangan
        AddHandler link.CreateMarginalHeaderArea,
            Sub(sender As Object, e As DevExpress.XtraPrinting.CreateAreaEventArgs)
                e.Graph.DrawString(kepala, Color.Black, New RectangleF(0, 0, e.Graph.ClientPageSize.Width, 60), DevExpress.XtraPrinting.BorderSide.None)
            End Sub
        link.ShowPreviewDialog()
        Dim ps As DevExpress.XtraPrinting.PrintingSystem = link.PrintingSystem
        link.Dispose()
        ps.Dispose()
    End Sub

    ''' <summary>Shows one of the program's report classes in its print preview.</summary>
    Friend Sub CetakReport(report As DevExpress.XtraReports.UI.XtraReport)
        Dim printTool As New DevExpress.XtraReports.UI.ReportPrintTool(report)
        printTool.ShowRibbonPreviewDialog()
        printTool.Dispose()
        report.Dispose()
    End Sub

    ''' <summary>
    ''' Payables per purchase invoice as of @sampai: invoice total less the payments dated up to then,
    ''' open invoices only (the same rule as vwlisthutang).
    ''' </summary>
    Friend Function SqlHutangPerFaktur() As String
        Return "SELECT v.KodePi AS kodepi, IFNULL(NULLIF(v.KodeAsli,''), v.KodePi) AS kodeasli, v.kodesupplier, v.NamaSupplier AS namasupplier, " &
               "v.TanggalFaktur AS tanggalfaktur, v.TanggalJatuhTempo AS tanggaljatuhtempo, v.Total AS total, IFNULL(b.bayar,0) AS bayar, " &
               "v.Total - IFNULL(b.bayar,0) AS sisa " &
               "FROM vwpiheader v LEFT JOIN (SELECT d.kodepi, SUM(IFNULL(d.bayar,0)) AS bayar FROM trphdetail d " &
               "JOIN trphheader p ON p.kodeph = d.kodeph WHERE IFNULL(d.DLT,'0')='0' AND IFNULL(p.DLT,'0')='0' " &
               "AND p.tanggal < DATE_ADD(@sampai, INTERVAL 1 DAY) GROUP BY d.kodepi) b ON b.kodepi = v.KodePi " &
               "WHERE v.TanggalFaktur < DATE_ADD(@sampai, INTERVAL 1 DAY) AND ROUND(v.Total - IFNULL(b.bayar,0), 2) > 0"
    End Function

    ''' <summary>
    ''' Balance (debit less credit) of every account as of sampai: its opening D/K in msakun plus
    ''' every posting (vwprabukubesar) dated up to then.
    ''' </summary>
    Friend Function SaldoAkun(sampai As Date) As DataTable
        Return BacaData("SELECT a.kodeakun, a.namaakun, IFNULL(a.D,0) - IFNULL(a.K,0) + IFNULL(g.mutasi,0) AS saldo " &
                         "FROM msakun a LEFT JOIN (SELECT kodeakun, SUM(IFNULL(D,0) - IFNULL(K,0)) AS mutasi FROM vwprabukubesar " &
                         "WHERE tanggal < DATE_ADD(@sampai, INTERVAL 1 DAY) GROUP BY kodeakun) g ON g.kodeakun = a.kodeakun " &
                         "WHERE IFNULL(a.dlt,'0')='0' ORDER BY a.kodeakun", "@sampai", sampai.Date)
    End Function

    ''' <summary>Current-year result for the balance sheet: credit less debit of the income-statement accounts (4 and up).</summary>
    Friend Function LabaBerjalan(saldo As DataTable) As Decimal
        Dim total As Decimal = 0D
        For Each r As DataRow In saldo.Rows
            If String.CompareOrdinal(Convert.ToString(r("kodeakun")).Trim().PadRight(1).Substring(0, 1), "4") >= 0 Then total -= CDec(r("saldo"))
        Next
        Return total
    End Function

End Module
