' Builds and previews a daily general-ledger report for one or more account codes over a date
' range. Tampilkan checks the input, copies the connection string and dates into a request, shows
' a wait form and starts one shared BackgroundWorker. The worker's DoWork opens one MySQL
' connection and fills a DataTable: for each account, an opening-balance row and then grouped
' transaction rows, each carrying a running balance. It also reads the company name. The
' completion handler closes the wait form and either reports the error or shows a code-built
' XtraReport in a ribbon preview. IsBusy allows only one run at a time, and activeRequest carries
' the request from start to completion.
Imports DevExpress.Drawing
Imports DevExpress.Drawing.Printing
Imports DevExpress.XtraEditors
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraReports.UI
Imports MySql.Data.MySqlClient
Imports System.ComponentModel
Imports System.Windows.Forms

''' <summary>
''' Cannot be instantiated and holds only shared members; Tampilkan is its only public entry point.
''' </summary>
Public NotInheritable Class LaporanBukuBesarHarian

    ''' <summary>
    ''' An account's display name and normal side. The code treats "K" (any case) as credit-normal
    ''' and any other value as debit-normal.
    ''' </summary>
    Private Structure AkunInfo
        Public NamaAkun As String
        Public Normal As String
    End Structure

    ''' <summary>
    ''' One transaction code on one day, with D and K already summed by the SQL in LoadDetailRows.
    ''' </summary>
    Private Structure BukuBesarDetailRow
        Public Tanggal As Date
        Public KodeTransaksi As String
        Public Keterangan As String
        Public Objek As String
        Public Divisi As String
        Public Debet As Decimal
        Public Kredit As Decimal
    End Structure

    ''' <summary>
    ''' Inputs captured on the calling thread. The dates are stored with their time cut off.
    ''' </summary>
    Private Class BukuBesarHarianRequest
        Public Property Owner As IWin32Window
        Public Property TanggalDari As Date
        Public Property TanggalSampai As Date
        Public Property KodeAkun As List(Of String)
        Public Property ConnectionString As String
    End Class

    ''' <summary>
    ''' Carries the built table and company name from DoWork back to the completion handler through
    ''' e.Result.
    ''' </summary>
    Private Class BukuBesarHarianResult
        Public Property Data As DataTable
        Public Property NamaPerusahaan As String
    End Class

    ''' <summary>
    ''' Created on first use and reused afterwards. Its handlers are attached exactly once.
    ''' </summary>
    Private Shared bukuBesarWorker As BackgroundWorker
    Private Shared bukuBesarWaitForm As WaitForm1
    ''' <summary>
    ''' Set just before the worker starts and cleared in the completion handler, which reads Owner
    ''' and the dates from it.
    ''' </summary>
    Private Shared activeRequest As BukuBesarHarianRequest

    Private Sub New()
    End Sub

    ''' <summary>
    ''' The order matters. The account list is checked first, then a busy worker is refused, and
    ''' only then is request state set and the wait form shown. Both early returns leave
    ''' activeRequest and the wait form untouched.
    ''' </summary>
    Public Shared Sub Tampilkan(owner As IWin32Window, tanggalDari As Date, tanggalSampai As Date, selectedKodeAkun As IList(Of String))
        Dim daftarAkun As List(Of String) = NormalizeKodeAkunList(selectedKodeAkun)
        If daftarAkun.Count = 0 Then
            XtraMessageBox.Show(owner, "Pilih minimal satu akun untuk Buku Besar Harian.", "Informasi", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        EnsureBukuBesarBackgroundWorker()

        ' RunWorkerAsync throws InvalidOperationException on a busy worker, so this check turns a
        ' second click into a message instead.
        If bukuBesarWorker.IsBusy Then
            XtraMessageBox.Show(owner, "Buku Besar Harian masih sedang diproses.", "Informasi", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If

        ' Runs before konek is copied into the request, so the request carries the value konek
        ' holds right after this call.
        Call bacanote()

        ' Kept in a shared field and also passed as the worker argument. DoWork reads its own
        ' copy, while the completion handler reads the shared field.
        activeRequest = New BukuBesarHarianRequest With {
            .Owner = owner,
            .TanggalDari = tanggalDari.Date,
            .TanggalSampai = tanggalSampai.Date,
            .KodeAkun = daftarAkun,
            .ConnectionString = konek
        }

        ' Shown before the worker starts. It is closed only in BukuBesarWorker_RunWorkerCompleted,
        ' which runs after both success and failure.
        WaitFormHelper.ShowCenteredWait(owner, bukuBesarWaitForm, "BUKU BESAR HARIAN", "Mengambil transaksi dan menghitung saldo Buku Besar...")
        bukuBesarWorker.RunWorkerAsync(activeRequest)
    End Sub

    ''' <summary>
    ''' The Nothing check keeps DoWork and RunWorkerCompleted from being subscribed twice on later
    ''' calls.
    ''' </summary>
    Private Shared Sub EnsureBukuBesarBackgroundWorker()
        If bukuBesarWorker Is Nothing Then
            bukuBesarWorker = New BackgroundWorker()
            AddHandler bukuBesarWorker.DoWork, AddressOf BukuBesarWorker_DoWork
            AddHandler bukuBesarWorker.RunWorkerCompleted, AddressOf BukuBesarWorker_RunWorkerCompleted
        End If
    End Sub

    ''' <summary>
    ''' Runs off the UI thread and touches no UI. Any exception thrown here, including the one
    ''' below, reaches the completion handler as e.Error.
    ''' </summary>
    Private Shared Sub BukuBesarWorker_DoWork(sender As Object, e As DoWorkEventArgs)
        Dim request As BukuBesarHarianRequest = TryCast(e.Argument, BukuBesarHarianRequest)
        If request Is Nothing Then Throw New InvalidOperationException("Permintaan Buku Besar Harian tidak tersedia.")

        ' One connection serves every query for every account, and the Using block disposes it
        ' even when a query throws.
        Using conn As New MySqlConnection(request.ConnectionString)
            conn.Open()
            e.Result = New BukuBesarHarianResult With {
                .Data = BuildReportTable(conn, request.TanggalDari, request.TanggalSampai, request.KodeAkun),
                .NamaPerusahaan = LoadNamaPerusahaan(conn)
            }
        End Using
    End Sub

    Private Shared Sub BukuBesarWorker_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs)
        ' Copied to a local and cleared first, so the shared field is empty on every return path
        ' below.
        Dim request As BukuBesarHarianRequest = activeRequest
        activeRequest = Nothing

        ' Closed before any branch, so the wait form never stays open after an error or an empty
        ' result.
        Call WaitFormHelper.CloseCenteredWait(bukuBesarWaitForm)

        If e.Error IsNot Nothing Then
            ' request?.Owner lets the message still appear, without an owner, when the request is
            ' missing.
            XtraMessageBox.Show(request?.Owner, "Gagal menampilkan Buku Besar Harian." & Environment.NewLine & e.Error.Message, "Informasi", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        Dim result As BukuBesarHarianResult = TryCast(e.Result, BukuBesarHarianResult)
        ' A missing request or result ends silently, with no message.
        If request Is Nothing OrElse result Is Nothing OrElse result.Data Is Nothing Then Return

        Dim report As New BukuBesarHarianReport(result.Data, request.TanggalDari, request.TanggalSampai, result.NamaPerusahaan)
        Dim printTool As New ReportPrintTool(report, False)
        ' The preview dialog is modal, so the print tool and report are disposed only after the
        ' user closes it.
        printTool.ShowRibbonPreviewDialog()
        printTool.Dispose()
        report.Dispose()
    End Sub

    ''' <summary>
    ''' Trims each code, turns Nothing into empty, drops empty entries and removes case-insensitive
    ''' duplicates while keeping the first occurrence in order. For example, {" 1101 ", "1101",
    ''' Nothing, "", "11a", "11A"} becomes {"1101", "11a"}. A Nothing list gives an empty list,
    ''' which Tampilkan rejects.
    ''' </summary>
    Private Shared Function NormalizeKodeAkunList(selectedKodeAkun As IList(Of String)) As List(Of String)
        If selectedKodeAkun Is Nothing Then Return New List(Of String)

        Return selectedKodeAkun _
            .Select(Function(x) If(x, String.Empty).Trim()) _
            .Where(Function(x) x <> String.Empty) _
            .Distinct(StringComparer.OrdinalIgnoreCase) _
            .ToList()
    End Function

    ''' <summary>
    ''' Produces one flat table for the report. UrutAkun numbers the accounts 1, 2, … in input order
    ''' and drives grouping. UrutBaris is 0 for the opening row and 1 for transaction rows. Saldo is
    ''' the balance after each row.
    ''' </summary>
    Private Shared Function BuildReportTable(conn As MySqlConnection, tanggalAwal As Date, tanggalAkhir As Date, daftarAkun As IList(Of String)) As DataTable
        Dim dt As New DataTable("BukuBesarHarian")
        dt.Columns.Add("UrutAkun", GetType(Integer))
        dt.Columns.Add("UrutBaris", GetType(Integer))
        dt.Columns.Add("KodeAkun", GetType(String))
        dt.Columns.Add("NamaAkun", GetType(String))
        dt.Columns.Add("AkunCaption", GetType(String))
        dt.Columns.Add("TanggalTransaksi", GetType(Date))
        dt.Columns.Add("TanggalTampil", GetType(String))
        dt.Columns.Add("KodeTransaksi", GetType(String))
        dt.Columns.Add("Keterangan", GetType(String))
        dt.Columns.Add("Objek", GetType(String))
        dt.Columns.Add("Divisi", GetType(String))
        dt.Columns.Add("D", GetType(Decimal))
        dt.Columns.Add("K", GetType(Decimal))
        dt.Columns.Add("Saldo", GetType(Decimal))

        Dim urutAkun As Integer = 1
        For Each akun In daftarAkun
            Dim infoAkun As AkunInfo = LoadAkunInfo(conn, akun)
            Dim namaAkun As String = infoAkun.NamaAkun
            Dim captionAkun As String = akun & " - " & namaAkun
            ' Balance of every movement dated before tanggalAwal, already signed for the account's
            ' normal side. It then serves as the running balance for this account's rows.
            Dim saldoAwal As Decimal = LoadSaldoAwal(conn, akun, tanggalAwal, infoAkun.Normal)

            ' The opening row puts 0 in D and K, so the group-footer totals cover only movements
            ' inside the period. Its balance goes in Saldo, and "SALDO AWAL" fills both the code
            ' and description columns.
            dt.Rows.Add(urutAkun, 0, akun, namaAkun, captionAkun, tanggalAwal.Date, tanggalAwal.ToString("dd-MM-yyyy"), "SALDO AWAL", "SALDO AWAL", "", "", 0D, 0D, saldoAwal)

            ' Rows arrive ordered by date and then by transaction code, and the running balance
            ' follows that order.
            For Each row In LoadDetailRows(conn, akun, tanggalAwal, tanggalAkhir)
                ' Credit-normal example: opening 1,000, then D 200 and K 50, gives 1,000 + 50 −
                ' 200 = 850. A debit-normal account with the same figures gives 1,000 + 200 − 50 =
                ' 1,150.
                If String.Equals(infoAkun.Normal, "K", StringComparison.OrdinalIgnoreCase) Then
                    saldoAwal += row.Kredit - row.Debet
                Else
                    saldoAwal += row.Debet - row.Kredit
                End If

                dt.Rows.Add(urutAkun, 1, akun, namaAkun, captionAkun, row.Tanggal, row.Tanggal.ToString("dd-MM-yyyy"), row.KodeTransaksi, row.Keterangan, row.Objek, row.Divisi, row.Debet, row.Kredit, saldoAwal)
            Next

            urutAkun += 1
        Next

        Return dt
    End Function

    ''' <summary>
    ''' Takes the first company row by id. With no row, ExecuteScalar returns Nothing,
    ''' Convert.ToString gives an empty string, and the report then omits the company line.
    ''' </summary>
    Private Shared Function LoadNamaPerusahaan(conn As MySqlConnection) As String
        Const sql As String = "SELECT IFNULL(namaperusahaan,'') FROM msperusahaan ORDER BY id LIMIT 1"

        Using cmd As New MySqlCommand(sql, conn)
            Return Convert.ToString(cmd.ExecuteScalar()).Trim()
        End Using
    End Function

    ''' <summary>
    ''' Defaults hold when no account matches: the name is the code itself and the normal side is
    ''' "D".
    ''' </summary>
    Private Shared Function LoadAkunInfo(conn As MySqlConnection, kodeAkun As String) As AkunInfo
        Dim result As New AkunInfo With {
            .NamaAkun = kodeAkun,
            .Normal = "D"
        }

        ' kodeakun is trimmed in SQL to match the already trimmed code. LIMIT 1 picks a single row
        ' if the code appears more than once.
        Const sql As String =
"SELECT IFNULL(NULLIF(TRIM(namaakun),''), TRIM(kodeakun)) AS namaakun, " &
"UPPER(TRIM(IFNULL(normal,'D'))) AS normal " &
"FROM msakun WHERE TRIM(kodeakun)=@kodeakun LIMIT 1"

        Using cmd As New MySqlCommand(sql, conn)
            cmd.Parameters.AddWithValue("@kodeakun", kodeAkun)

            Using rdr As MySqlDataReader = cmd.ExecuteReader()
                If rdr.Read() Then
                    result.NamaAkun = Convert.ToString(rdr("namaakun")).Trim()
                    ' Repeats the SQL fallbacks in code, so a blank name still shows the code and
                    ' a blank normal side still means debit.
                    If result.NamaAkun = "" Then result.NamaAkun = kodeAkun

                    result.Normal = Convert.ToString(rdr("normal")).Trim().ToUpperInvariant()
                    If result.Normal = "" Then result.Normal = "D"
                End If
            End Using
        End Using

        Return result
    End Function

    ''' <summary>
    ''' Sums D and K over every row of the account dated before tanggalAwal and returns them signed
    ''' by the normal side. For a credit-normal account with totals D 300 and K 500, the result is
    ''' 500 − 300 = 200.
    ''' </summary>
    Private Shared Function LoadSaldoAwal(conn As MySqlConnection, kodeAkun As String, tanggalAwal As Date, normalAkun As String) As Decimal
        ' The tanggal column is parsed with several formats, and COALESCE keeps the first one that
        ' yields a date, so the list order decides how an ambiguous string is read. A string no
        ' format reads gives NULL and drops out of the date comparison.
        Const sql As String =
"SELECT COALESCE(SUM(COALESCE(src.D,0)),0) AS totald, " &
"COALESCE(SUM(COALESCE(src.K,0)),0) AS totalk " &
"FROM (" &
"    SELECT D, K, " &
"           COALESCE( " &
"              STR_TO_DATE(tanggal, '%Y-%m-%d'), " &
"              STR_TO_DATE(tanggal, '%Y-%m-%d %H:%i:%s'), " &
"              STR_TO_DATE(tanggal, '%d-%m-%Y'), " &
"              STR_TO_DATE(tanggal, '%d/%m/%Y'), " &
"              STR_TO_DATE(tanggal, '%m-%d-%Y'), " &
"              STR_TO_DATE(tanggal, '%m/%d/%Y') " &
"          ) AS tanggal_fix " &
"    FROM vwprabukubesar " &
"    WHERE TRIM(kodeakun)=@kodeakun" &
") src WHERE src.tanggal_fix < @tanggalawal"

        Using cmd As New MySqlCommand(sql, conn)
            cmd.Parameters.AddWithValue("@kodeakun", kodeAkun)
            cmd.Parameters.AddWithValue("@tanggalawal", tanggalAwal.Date)

            Using rdr As MySqlDataReader = cmd.ExecuteReader()
                ' The aggregate query returns one row even when nothing matches; this guard only
                ' covers a reader with no row.
                If Not rdr.Read() Then Return 0D

                Dim totalD As Decimal = If(IsDBNull(rdr("totald")), 0D, Convert.ToDecimal(rdr("totald")))
                Dim totalK As Decimal = If(IsDBNull(rdr("totalk")), 0D, Convert.ToDecimal(rdr("totalk")))

                If String.Equals(normalAkun, "K", StringComparison.OrdinalIgnoreCase) Then
                    Return totalK - totalD
                Else
                    Return totalD - totalK
                End If
            End Using
        End Using
    End Function

    ''' <summary>
    ''' Returns the period's movements for one account, one row per transaction code per day,
    ''' ordered by day and then code. The end date is inclusive through "&lt; tanggalakhir + 1 day",
    ''' so any time of day on the last date is kept. Two entries of code X on the same day, with D
    ''' 100 and D 50, come back as one row with D 150.
    ''' </summary>
    Private Shared Function LoadDetailRows(conn As MySqlConnection, kodeAkun As String, tanggalAwal As Date, tanggalAkhir As Date) As List(Of BukuBesarDetailRow)
        Dim result As New List(Of BukuBesarDetailRow)

        ' MAX on the text columns picks one value per group when entries of the same code and day
        ' differ, and the grouped rows show only that value.
        Const sql As String =
"SELECT TRIM(COALESCE(src.kodeph,'')) AS kodetransaksi, " &
"       CAST(DATE(src.tanggal_fix) AS DATETIME) AS tanggaltransaksi, " &
"       MAX(COALESCE(src.keterangan,'')) AS keterangan, " &
"       MAX(COALESCE(src.objek,'')) AS objek, " &
"       MAX(COALESCE(src.divisi,'')) AS divisi, " &
"       COALESCE(SUM(COALESCE(src.D,0)),0) AS debet, " &
"       COALESCE(SUM(COALESCE(src.K,0)),0) AS kredit " &
"FROM (" &
"    SELECT kodeph, keterangan, objek, divisi, D, K, " &
"           COALESCE( " &
"              STR_TO_DATE(tanggal, '%Y-%m-%d'), " &
"              STR_TO_DATE(tanggal, '%Y-%m-%d %H:%i:%s'), " &
"              STR_TO_DATE(tanggal, '%d-%m-%Y'), " &
"              STR_TO_DATE(tanggal, '%d/%m/%Y'), " &
"              STR_TO_DATE(tanggal, '%m-%d-%Y'), " &
"              STR_TO_DATE(tanggal, '%m/%d/%Y') " &
"          ) AS tanggal_fix " &
"    FROM vwprabukubesar " &
"    WHERE TRIM(kodeakun)=@kodeakun" &
") src WHERE src.tanggal_fix >= @tanggalawal " &
"  AND src.tanggal_fix < DATE_ADD(@tanggalakhir, INTERVAL 1 DAY) " &
"GROUP BY TRIM(COALESCE(src.kodeph,'')), CAST(DATE(src.tanggal_fix) AS DATETIME) " &
"ORDER BY CAST(DATE(src.tanggal_fix) AS DATETIME), TRIM(COALESCE(src.kodeph,''))"

        Using cmd As New MySqlCommand(sql, conn)
            cmd.Parameters.AddWithValue("@kodeakun", kodeAkun)
            cmd.Parameters.AddWithValue("@tanggalawal", tanggalAwal.Date)
            cmd.Parameters.AddWithValue("@tanggalakhir", tanggalAkhir.Date)

            Using rdr As MySqlDataReader = cmd.ExecuteReader()
                While rdr.Read()
                    ' A NULL date falls back to the start date rather than failing the conversion.
                    Dim row As New BukuBesarDetailRow With {
                        .Tanggal = If(IsDBNull(rdr("tanggaltransaksi")), tanggalAwal.Date, Convert.ToDateTime(rdr("tanggaltransaksi"))),
                        .KodeTransaksi = Convert.ToString(rdr("kodetransaksi")).Trim(),
                        .Keterangan = Convert.ToString(rdr("keterangan")).Trim(),
                        .Objek = Convert.ToString(rdr("objek")).Trim(),
                        .Divisi = Convert.ToString(rdr("divisi")).Trim(),
                        .Debet = If(IsDBNull(rdr("debet")), 0D, Convert.ToDecimal(rdr("debet"))),
                        .Kredit = If(IsDBNull(rdr("kredit")), 0D, Convert.ToDecimal(rdr("kredit")))
                    }
                    result.Add(row)
                End While
            End Using
        End Using

        Return result
    End Function

    ''' <summary>
    ''' A report laid out entirely in code over the table from BuildReportTable: a report header, a
    ''' group per account with a page break between accounts, detail rows, per-account totals and
    ''' page numbers.
    ''' </summary>
    Private NotInheritable Class BukuBesarHarianReport
        Inherits XtraReport

        Public Sub New(data As DataTable, tanggalAwal As Date, tanggalAkhir As Date, namaPerusahaan As String)
            DisplayName = "LAPORAN BUKU BESAR HARIAN"
            DataSource = data
            ' Equals "BukuBesarHarian", the name given to the table in BuildReportTable.
            DataMember = data.TableName
            Landscape = True
            PaperKind = DXPaperKind.A4
            Margins = New DXMargins(35, 25, 20, 25)
            Font = New DXFont("Tahoma", 9)
            BuildLayout(tanggalAwal, tanggalAkhir, namaPerusahaan)
        End Sub

        Private Sub BuildLayout(tanggalAwal As Date, tanggalAkhir As Date, namaPerusahaan As String)
            Dim reportHeader As New ReportHeaderBand() With {.HeightF = 72}
            Bands.Add(reportHeader)

            reportHeader.Controls.Add(New XRLabel() With {
                .BoundsF = New RectangleF(0, 0, 1040, 26),
                .Font = New DXFont("Tahoma", 11, DXFontStyle.Bold),
                .TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft,
                .Text = "Laporan Buku Besar"
            })

            reportHeader.Controls.Add(New XRLabel() With {
                .BoundsF = New RectangleF(0, 26, 1040, 22),
                .Font = New DXFont("Tahoma", 9.5F, DXFontStyle.Regular),
                .TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft,
                .Text = "Periode : " & tanggalAwal.ToString("dd-MM-yyyy") & " s/d " & tanggalAkhir.ToString("dd-MM-yyyy")
            })

            If Not String.IsNullOrWhiteSpace(namaPerusahaan) Then
                reportHeader.Controls.Add(New XRLabel() With {
                    .BoundsF = New RectangleF(0, 50, 1040, 20),
                    .Font = New DXFont("Tahoma", 9, DXFontStyle.Italic),
                    .TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft,
                    .Text = namaPerusahaan.Trim()
                })
            End If

            ' Repeats on every page, so an account that spans pages keeps its caption and column
            ' headings. Each account after the first starts on a new page.
            Dim groupHeader As New GroupHeaderBand() With {
                .HeightF = 60,
                .RepeatEveryPage = True,
                .PageBreak = PageBreak.BeforeBandExceptFirstEntry
            }
            ' Groups by UrutAkun ascending, so accounts appear in the order the caller listed
            ' them.
            groupHeader.GroupFields.Add(New GroupField("UrutAkun", XRColumnSortOrder.Ascending))
            Bands.Add(groupHeader)

            Dim labelAkun As New XRLabel() With {
                .BoundsF = New RectangleF(0, 0, 1040, 30),
                .Font = New DXFont("Tahoma", 11, DXFontStyle.Bold),
                .Padding = New PaddingInfo(0, 2, 0, 0, 96),
                .TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
            }
            ' AkunCaption is the same on every row of an account, so the header shows "Akun : code
            ' - name".
            labelAkun.DataBindings.Add(New XRBinding("Text", Nothing, "AkunCaption", "Akun : {0}"))
            groupHeader.Controls.Add(labelAkun)

            Dim headerTable As XRTable = CreateHeaderTable()
            headerTable.LocationF = New PointF(0, 30)
            groupHeader.Controls.Add(headerTable)

            Dim detailBand As New DetailBand() With {.HeightF = 24}
            Bands.Add(detailBand)

            ' The table has no top border; the header table or the row above supplies that line.
            Dim detailTable As New XRTable() With {
                .BoundsF = New RectangleF(0, 0, 1040, 24),
                .Font = New DXFont("Tahoma", 8.5F, DXFontStyle.Regular),
                .Borders = DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Right Or DevExpress.XtraPrinting.BorderSide.Bottom,
                .BorderWidth = 1,
                .TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
            }

            Dim detailRow As New XRTableRow()
            detailTable.Rows.Add(detailRow)

            ' The column widths 130+105+300+165+85+80+80+95 add up to 1040, the table width. The
            ' header and footer tables use the same widths, so the columns line up.
            detailRow.Cells.Add(CreateBoundCell("KodeTransaksi", 130, DevExpress.XtraPrinting.TextAlignment.MiddleLeft))
            detailRow.Cells.Add(CreateBoundCell("TanggalTampil", 105, DevExpress.XtraPrinting.TextAlignment.MiddleLeft))
            ' Only the three free-text columns wrap and grow; codes, dates and amounts stay on one
            ' line.
            detailRow.Cells.Add(CreateBoundCell("Keterangan", 300, DevExpress.XtraPrinting.TextAlignment.MiddleLeft, , True))
            detailRow.Cells.Add(CreateBoundCell("Objek", 165, DevExpress.XtraPrinting.TextAlignment.MiddleLeft, , True))
            detailRow.Cells.Add(CreateBoundCell("Divisi", 85, DevExpress.XtraPrinting.TextAlignment.MiddleLeft, , True))
            detailRow.Cells.Add(CreateBoundCell("D", 80, DevExpress.XtraPrinting.TextAlignment.MiddleRight, "{0:n2}"))
            detailRow.Cells.Add(CreateBoundCell("K", 80, DevExpress.XtraPrinting.TextAlignment.MiddleRight, "{0:n2}"))
            detailRow.Cells.Add(CreateBoundCell("Saldo", 95, DevExpress.XtraPrinting.TextAlignment.MiddleRight, "{0:n2}"))
            detailBand.Controls.Add(detailTable)

            Dim groupFooter As New GroupFooterBand() With {.HeightF = 26}
            Bands.Add(groupFooter)

            Dim summaryTable As New XRTable() With {
                .BoundsF = New RectangleF(0, 0, 1040, 26),
                .BackColor = System.Drawing.Color.Gainsboro,
                .Font = New DXFont("Tahoma", 8.5F, DXFontStyle.Bold),
                .Borders = DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Right Or DevExpress.XtraPrinting.BorderSide.Bottom,
                .BorderWidth = 1,
                .TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
            }

            Dim summaryRow As New XRTableRow()
            summaryTable.Rows.Add(summaryRow)

            ' Blank cells with the detail widths keep the two total cells under the D and K
            ' columns.
            summaryRow.Cells.Add(CreateHeaderCell("", 130))
            summaryRow.Cells.Add(CreateHeaderCell("", 105))
            summaryRow.Cells.Add(CreateHeaderCell("", 300))
            summaryRow.Cells.Add(CreateHeaderCell("", 165))
            summaryRow.Cells.Add(CreateHeaderCell("", 85))

            Dim totalDebet As XRTableCell = CreateBoundCell("D", 80, DevExpress.XtraPrinting.TextAlignment.MiddleRight, "{0:n2}")
            ' Uses the default summary function (sum), reset for each account group. The opening
            ' row adds 0, so the total is the period's debits only.
            totalDebet.Summary = New XRSummary With {
                .Running = SummaryRunning.Group,
                .FormatString = "{0:n2}"
            }
            summaryRow.Cells.Add(totalDebet)

            Dim totalKredit As XRTableCell = CreateBoundCell("K", 80, DevExpress.XtraPrinting.TextAlignment.MiddleRight, "{0:n2}")
            totalKredit.Summary = New XRSummary With {
                .Running = SummaryRunning.Group,
                .FormatString = "{0:n2}"
            }
            summaryRow.Cells.Add(totalKredit)

            ' The Saldo cell is left blank, since adding up running balances would not give a
            ' balance.
            summaryRow.Cells.Add(CreateHeaderCell("", 95))
            groupFooter.Controls.Add(summaryTable)

            Dim pageFooter As New PageFooterBand() With {.HeightF = 30}
            Bands.Add(pageFooter)

            ' Prints "Halaman n / total" on each page.
            pageFooter.Controls.Add(New XRPageInfo() With {
                .BoundsF = New RectangleF(0, 0, 1040, 24),
                .TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight,
                .PageInfo = DevExpress.XtraPrinting.PageInfo.NumberOfTotal,
                .TextFormatString = "Halaman {0} / {1}"
            })
        End Sub

        ''' <summary>
        ''' Column headings for each account group. The widths must stay equal to the detail and
        ''' footer cells.
        ''' </summary>
        Private Function CreateHeaderTable() As XRTable
            Dim table As New XRTable() With {
                .BoundsF = New RectangleF(0, 0, 1040, 30),
                .BackColor = System.Drawing.Color.Gainsboro,
                .Font = New DXFont("Tahoma", 8.75F, DXFontStyle.Bold),
                .Borders = DevExpress.XtraPrinting.BorderSide.All,
                .BorderWidth = 1,
                .TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
            }

            Dim row As New XRTableRow()
            table.Rows.Add(row)
            row.Cells.Add(CreateHeaderCell("Kode Transaksi", 130))
            row.Cells.Add(CreateHeaderCell("Tanggal", 105))
            row.Cells.Add(CreateHeaderCell("Keterangan", 300))
            row.Cells.Add(CreateHeaderCell("Objek", 165))
            row.Cells.Add(CreateHeaderCell("Divisi", 85))
            row.Cells.Add(CreateHeaderCell("D", 80))
            row.Cells.Add(CreateHeaderCell("K", 80))
            row.Cells.Add(CreateHeaderCell("Saldo", 95))

            Return table
        End Function

        ''' <summary>
        ''' Weight is set equal to the width, so cells keep these proportions when the table sizes
        ''' them.
        ''' </summary>
        Private Function CreateHeaderCell(caption As String, width As Single) As XRTableCell
            Return New XRTableCell() With {
                .Text = caption,
                .WidthF = width,
                .Weight = width
            }
        End Function

        ''' <summary>
        ''' Binds Text to fieldName, adding the format only when one is given. The multiline flag
        ''' turns on growing and wrapping together, so a long description makes the detail row
        ''' taller instead of being cut off.
        ''' </summary>
        Private Function CreateBoundCell(fieldName As String, width As Single, alignment As DevExpress.XtraPrinting.TextAlignment, Optional formatString As String = "", Optional multiline As Boolean = False) As XRTableCell
            Dim cell As New XRTableCell() With {
                .WidthF = width,
                .Weight = width,
                .TextAlignment = alignment,
                .Padding = New PaddingInfo(2, 2, 0, 0, 96),
                .CanGrow = multiline,
                .Multiline = multiline,
                .WordWrap = multiline
            }

            If formatString = "" Then
                cell.DataBindings.Add(New XRBinding("Text", Nothing, fieldName))
            Else
                cell.DataBindings.Add(New XRBinding("Text", Nothing, fieldName, formatString))
            End If

            Return cell
        End Function

    End Class
End Class
