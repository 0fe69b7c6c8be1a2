' Loads one account's transactions over a chosen period into a grid, with an opening-balance row
' first, a running balance, footer totals, summary textboxes and a printable preview. The account
' list comes from isiakun into LookUpEdit1. Button3 reaches StartBukuBesarLoad, which snapshots
' the account and dates into a BukuBesarRequest and queries on a BackgroundWorker through
' LoadBukuBesarData. The completion handler binds the table, then calls RecalculateSaldo,
' untuksaldo_awal and hitungsaldo, which must run in that order. Requests made while a load is
' running are coalesced through reloadRequested, and d_awal/k_awal carry the opening row's debit
' and credit between those steps.
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.Utils
Imports MySql.Data.MySqlClient
Imports System.ComponentModel
Imports System.Globalization
Imports DevExpress.XtraPrinting
Imports System.Drawing
Imports System.Drawing.Printing

Public Class FBUKUBESAR
    ''' <summary>
    ''' Snapshot of the lookup and date pickers, taken on the UI thread so the worker thread never
    ''' reads controls.
    ''' </summary>
    Private Class BukuBesarRequest
        Public Property KodeAkun As String
        Public Property TanggalAwal As Date
        Public Property TanggalAkhir As Date
    End Class

    ''' <summary>
    ''' Created once by EnsureBukuBesarWorker and reused for every load.
    ''' </summary>
    Private bukuBesarWorker As BackgroundWorker
    Private bukuBesarWaitForm As WaitForm1
    ''' <summary>
    ''' Set when a load is asked for while the worker is busy; the completion handler then starts
    ''' exactly one more load with whatever the controls hold at that moment.
    ''' </summary>
    Private reloadRequested As Boolean = False
    ''' <summary>
    ''' D and K of the grid's first row (the opening row) from the last load; subtracted from the
    ''' column totals so the debit/credit textboxes show only the period's movement. They keep their
    ''' previous values when a load returns no rows.
    ''' </summary>
    Dim d_awal As Decimal = 0
    Dim k_awal As Decimal = 0

    ''' <summary>
    ''' Start is the 1st of the current month; the end is the 1st of the next month minus one day,
    ''' so it lands on the month's real last day (28 to 31) without a month-length table.
    ''' </summary>
    Private Sub SetDefaultPeriodeBulanIni()
        Dim h_awal As New Date(Today.Year, Today.Month, 1)
        Dim h_akhir As Date = h_awal.AddMonths(1).AddDays(-1)

        DateTimePicker1.DateTime = h_awal
        DateTimePicker2.DateTime = h_akhir
    End Sub

    ''' <summary>
    ''' Fills the account lookup from msakun with code, name and the normal side ("D" or otherwise)
    ''' that RecalculateSaldo and hitungsaldo later read from the selected row. On a query error it
    ''' shows the exception and returns before rebinding, so the lookup keeps its previous source.
    ''' </summary>
    Sub isiakun()
        Dim dt As New DataTable
        Try
            bukaDB()
            ds = New DataSet
            tabel = "select kodeakun, namaakun, normal from msakun where right(kodeakun,2)<>'  '"
            Using da As New MySqlDataAdapter(tabel, sqlConnection)
                da.Fill(dt)
            End Using
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return
        Finally
            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then
                    sqlReader.Close()
                End If
            End If
            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then
                    sqlReader.Close()
                End If
            End If
            TutupDB()
        End Try

        Dim lookupAkun As DevExpress.XtraEditors.LookUpEdit = LookUpEdit1
        ' Clearing the source first makes the lookup drop its old columns before the new table is
        ' bound.
        lookupAkun.Properties.DataSource = Nothing

        With lookupAkun
            .Properties.DataSource = dt
            ' The value is the first column (kodeakun) and the display is the second (namaakun);
            ' incremental search runs on the name column.
            .Properties.ValueMember = dt.Columns(0).ColumnName
            .Properties.DisplayMember = dt.Columns(1).ColumnName
            .Properties.AutoSearchColumnIndex = 1
            .Properties.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup
            .Properties.BestFit()
        End With
        ' Preselects the first account so GetColumnValue and GetSelectedDataRow have a row to read
        ' when a load or print starts.
        LookUpEdit1.ItemIndex = 0
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim result As String = MsgBox("Yakin Ingin Keluar Dari Buku Besar?", vbYesNo, "Konfirmasi")
        If result = vbYes Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Sets the default period and the grid's alternating row colours before loading the accounts.
    ''' </summary>
    Private Sub FBUKUBESAR_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        SetDefaultPeriodeBulanIni()

        ' Atur tampilan grid dengan zebra styling
        GridView1.OptionsView.EnableAppearanceEvenRow = True
        GridView1.OptionsView.EnableAppearanceOddRow = True

        ' Warna ganjil (baris 1, 3, 5, dst)
        GridView1.Appearance.OddRow.BackColor = Color.FromArgb(245, 248, 255) ' Putih kebiruan sangat muda
        GridView1.Appearance.OddRow.ForeColor = Color.Black

        ' Warna genap (baris 2, 4, 6, dst)
        GridView1.Appearance.EvenRow.BackColor = Color.FromArgb(255, 250, 240) ' Putih krem sangat muda
        GridView1.Appearance.EvenRow.ForeColor = Color.Black

        isiakun()
    End Sub

    ''' <summary>
    ''' Lazy creation means the handlers are attached only once, so repeated loads never raise
    ''' DoWork or RunWorkerCompleted twice.
    ''' </summary>
    Private Sub EnsureBukuBesarWorker()
        If bukuBesarWorker Is Nothing Then
            bukuBesarWorker = New BackgroundWorker()
            AddHandler bukuBesarWorker.DoWork, AddressOf BukuBesarWorker_DoWork
            AddHandler bukuBesarWorker.RunWorkerCompleted, AddressOf BukuBesarWorker_RunWorkerCompleted
        End If
    End Sub

    ''' <summary>
    ''' Reuses the wait form if it is still alive, otherwise creates a new one; DoEvents lets it
    ''' paint before the worker starts. Any exception is swallowed so a failing wait form never
    ''' stops a load.
    ''' </summary>
    Private Sub ShowBukuBesarWait(description As String)
        Try
            If bukuBesarWaitForm Is Nothing OrElse bukuBesarWaitForm.IsDisposed Then
                bukuBesarWaitForm = New WaitForm1()
            End If
            bukuBesarWaitForm.SetCaption("BUKU BESAR")
            bukuBesarWaitForm.SetDescription(description)
            If Not bukuBesarWaitForm.Visible Then
                bukuBesarWaitForm.StartPosition = FormStartPosition.CenterScreen
                bukuBesarWaitForm.Show(Me)
            End If
            bukuBesarWaitForm.BringToFront()
            bukuBesarWaitForm.Refresh()
            Application.DoEvents()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The Finally always clears the reference, so the next ShowBukuBesarWait builds a fresh form
    ''' even if Close or Dispose threw.
    ''' </summary>
    Private Sub CloseBukuBesarWait()
        Try
            If bukuBesarWaitForm IsNot Nothing AndAlso Not bukuBesarWaitForm.IsDisposed Then
                bukuBesarWaitForm.Close()
                bukuBesarWaitForm.Dispose()
            End If
        Catch ex As Exception
        Finally
            bukuBesarWaitForm = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Runs on the worker thread and opens its own connection from konek rather than the shared
    ''' sqlConnection. A missing request or blank account code returns an empty table with no
    ''' columns and no query is run.
    ''' </summary>
    Private Function LoadBukuBesarData(request As BukuBesarRequest) As DataTable
        Dim dt As New DataTable
        Dim kodeAkun As String = If(request?.KodeAkun, "")
        If String.IsNullOrWhiteSpace(kodeAkun) Then
            Return dt
        End If

        bacanote()
        Using conn As New MySqlConnection(konek)
            conn.Open()
            ' The first branch aggregates every row before the start date into one 'SALDO AWAL'
            ' row dated at the start; an aggregate without GROUP BY always yields one row, and
            ' IFNULL turns an empty history into 0, so the opening row is always present. The
            ' second branch lists rows in the period. Urut 0/1 in ORDER BY keeps the opening row
            ' first. COALESCE takes the first format that STR_TO_DATE accepts, in the listed
            ' order. Saldo is a placeholder 0 that RecalculateSaldo fills in.
            Dim sql As String = "SELECT " & vbCrLf &
                "    'SALDO AWAL' AS KodeTransaksi," & vbCrLf &
                "    CAST(DATE(@tglawal) AS DATETIME) AS Tanggal," & vbCrLf &
                "    'SALDO AWAL' AS Keterangan," & vbCrLf &
                "    '' AS Objek," & vbCrLf &
                "    IFNULL(SUM(D),0) AS D," & vbCrLf &
                "    IFNULL(SUM(K),0) AS K," & vbCrLf &
                "    '' AS Divisi," & vbCrLf &
                "    CAST(0 AS DECIMAL(18,2)) AS Saldo," & vbCrLf &
                "    0 AS Urut" & vbCrLf &
                "FROM (" & vbCrLf &
                "    SELECT *," & vbCrLf &
                "           COALESCE(" & vbCrLf &
                "               STR_TO_DATE(tanggal, '%d-%m-%Y')," & vbCrLf &
                "               STR_TO_DATE(tanggal, '%Y-%m-%d')," & vbCrLf &
                "               STR_TO_DATE(tanggal, '%Y-%m-%d %H:%i:%s')," & vbCrLf &
                "               STR_TO_DATE(tanggal, '%d/%m/%Y')," & vbCrLf &
                "               STR_TO_DATE(tanggal, '%m-%d-%Y')," & vbCrLf &
                "               STR_TO_DATE(tanggal, '%m/%d/%Y')" & vbCrLf &
                "           ) AS tanggal_fix" & vbCrLf &
                "    FROM vwprabukubesar" & vbCrLf &
                ") src1" & vbCrLf &
                "WHERE kodeakun = @kodeakun" & vbCrLf &
                "  AND tanggal_fix < @tglawal" & vbCrLf &
                "UNION ALL" & vbCrLf &
                "SELECT " & vbCrLf &
                "    kodeph AS KodeTransaksi," & vbCrLf &
                "    CAST(DATE(tanggal_fix) AS DATETIME) AS Tanggal," & vbCrLf &
                "    Keterangan," & vbCrLf &
                "    objek AS Objek," & vbCrLf &
                "    IFNULL(D,0) AS D," & vbCrLf &
                "    IFNULL(K,0) AS K," & vbCrLf &
                "    divisi AS Divisi," & vbCrLf &
                "    CAST(0 AS DECIMAL(18,2)) AS Saldo," & vbCrLf &
                "    1 AS Urut" & vbCrLf &
                "FROM (" & vbCrLf &
                "    SELECT *," & vbCrLf &
                "           COALESCE(" & vbCrLf &
                "               STR_TO_DATE(tanggal, '%d-%m-%Y')," & vbCrLf &
                "               STR_TO_DATE(tanggal, '%Y-%m-%d')," & vbCrLf &
                "               STR_TO_DATE(tanggal, '%Y-%m-%d %H:%i:%s')," & vbCrLf &
                "               STR_TO_DATE(tanggal, '%d/%m/%Y')," & vbCrLf &
                "               STR_TO_DATE(tanggal, '%m-%d-%Y')," & vbCrLf &
                "               STR_TO_DATE(tanggal, '%m/%d/%Y')" & vbCrLf &
                "           ) AS tanggal_fix" & vbCrLf &
                "    FROM vwprabukubesar" & vbCrLf &
                ") src2" & vbCrLf &
                "WHERE kodeakun = @kodeakun" & vbCrLf &
                "  AND tanggal_fix >= @tglawal" & vbCrLf &
                "  AND tanggal_fix < @tglakhir" & vbCrLf &
                "ORDER BY Urut, Tanggal, KodeTransaksi;"
            Using cmd As New MySqlCommand(sql, conn)
                cmd.Parameters.AddWithValue("@kodeakun", kodeAkun)
                ' Dates are sent as yyyy-MM-dd text. The end bound is the day after TanggalAkhir
                ' and is compared with <, so rows with a time part on the last day are still
                ' included; an end on a month's last day gives the next month's 1st as the bound.
                cmd.Parameters.AddWithValue("@tglawal", Format(request.TanggalAwal, "yyyy-MM-dd"))
                cmd.Parameters.AddWithValue("@tglakhir", Format(request.TanggalAkhir.AddDays(1), "yyyy-MM-dd"))
                Using da As New MySqlDataAdapter(cmd)
                    da.Fill(dt)
                End Using
            End Using
        End Using
        Return dt
    End Function

    ''' <summary>
    ''' Clears the existing items before adding, so repeated loads don't stack duplicate footer or
    ''' group summaries. The Sum is the only item on D and K, which is what Summary(0) in the
    ''' completion handler relies on. These totals include the opening row.
    ''' </summary>
    Private Sub SetupBukuBesarSummary()
        With GridView1
            .OptionsView.ShowFooter = True
            .GroupSummary.Clear()
            If .Columns.ColumnByFieldName("D") IsNot Nothing Then
                .Columns("D").Summary.Clear()
                .Columns("D").Summary.Add(DevExpress.Data.SummaryItemType.Sum, "D", "{0:n2}")
                .GroupSummary.Add(DevExpress.Data.SummaryItemType.Sum, "D", .Columns("D"), "{0:n2}")
            End If
            If .Columns.ColumnByFieldName("K") IsNot Nothing Then
                .Columns("K").Summary.Clear()
                .Columns("K").Summary.Add(DevExpress.Data.SummaryItemType.Sum, "K", "{0:n2}")
                .GroupSummary.Add(DevExpress.Data.SummaryItemType.Sum, "K", .Columns("K"), "{0:n2}")
            End If
            If .Columns.ColumnByFieldName("KodeTransaksi") IsNot Nothing Then
                .Columns("KodeTransaksi").Summary.Clear()
                .Columns("KodeTransaksi").Summary.Add(DevExpress.Data.SummaryItemType.Count, "KodeTransaksi", "{0:n0}")
                .GroupSummary.Add(DevExpress.Data.SummaryItemType.Count, "KodeTransaksi", .Columns("KodeTransaksi"), "{0:n0}")
            End If
        End With
    End Sub

    ''' <summary>
    ''' When the worker is busy, this only flags a rerun and returns, so at most one extra load is
    ''' queued however often the button is pressed.
    ''' </summary>
    Private Sub StartBukuBesarLoad()
        EnsureBukuBesarWorker()
        If bukuBesarWorker.IsBusy Then
            reloadRequested = True
            Return
        End If
        reloadRequested = False
        ShowBukuBesarWait("Mengambil detail buku besar dan menghitung summary...")
        bukuBesarWorker.RunWorkerAsync(New BukuBesarRequest With {
            .KodeAkun = Convert.ToString(LookUpEdit1.GetColumnValue("kodeakun")),
            .TanggalAwal = DateTimePicker1.DateTime,
            .TanggalAkhir = DateTimePicker2.DateTime
        })
    End Sub

    ''' <summary>
    ''' An exception thrown here reaches RunWorkerCompleted as e.Error instead of crashing the
    ''' worker thread.
    ''' </summary>
    Private Sub BukuBesarWorker_DoWork(sender As Object, e As DoWorkEventArgs)
        e.Result = LoadBukuBesarData(TryCast(e.Argument, BukuBesarRequest))
    End Sub

    ''' <summary>
    ''' Runs back on the UI thread. The order matters: summaries exist before their values are read,
    ''' RecalculateSaldo fills Saldo before untuksaldo_awal reads row 0, and d_awal/k_awal are set
    ''' before being subtracted. Example with normal side D: opening D 1000 and K 200, period D 500
    ''' and K 100. Row 0 Saldo is 800, the debit textbox is 1500-1000=500, the credit textbox is
    ''' 300-200=100, and hitungsaldo gives 800+500-100=1200.
    ''' </summary>
    Private Sub BukuBesarWorker_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs)
        CloseBukuBesarWait()
        If e.Error IsNot Nothing Then
            MsgBox(e.Error.Message)
        Else
            Dim dt As DataTable = TryCast(e.Result, DataTable)
            If dt IsNot Nothing Then
                GridControl1.DataSource = dt
                ApplyGridHeaderCaps(GridView1)
                GridView1.Columns("Tanggal").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
                GridView1.Columns("Tanggal").DisplayFormat.FormatString = "dd/MM/yyyy"
                GridView1.Columns("D").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                GridView1.Columns("D").DisplayFormat.FormatString = "N2"
                GridView1.Columns("K").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                GridView1.Columns("K").DisplayFormat.FormatString = "N2"
                GridView1.Columns("Saldo").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                GridView1.Columns("Saldo").DisplayFormat.FormatString = "N2"
                GridView1.Columns("KodeTransaksi").Width = 100
                GridView1.Columns("Tanggal").Width = 100
                GridView1.Columns("Keterangan").Width = 250
                GridView1.Columns("Objek").Width = 150
                GridView1.Columns("D").Width = 100
                GridView1.Columns("K").Width = 100
                GridView1.Columns("Divisi").Width = 100
                GridView1.Columns("Saldo").Width = 100
                SetupBukuBesarSummary()
                Read_only()
                RecalculateSaldo()
                untuksaldo_awal()
                txtsaldodebet.Text = CDec(GridView1.Columns("D").Summary(0).SummaryValue) - d_awal
                txtsaldokredit.Text = CDec(GridView1.Columns("K").Summary(0).SummaryValue) - k_awal
                hitungsaldo()
            End If
        End If
        ' The flag is cleared before restarting; StartBukuBesarLoad also clears it, so a single
        ' rerun happens.
        If reloadRequested Then
            reloadRequested = False
            StartBukuBesarLoad()
        End If
    End Sub

    ''' <summary>
    ''' Inserts every grid row into trbukubesar on the shared connection, in the grid's current row
    ''' order. The stored saldo is a running debit-minus-credit total whatever the account's normal
    ''' side, so it can differ from the grid's Saldo column. A failed insert shows its error and the
    ''' loop moves on to the next row. The period columns are taken from the pickers as they are at
    ''' save time.
    ''' </summary>
    Public Sub bukubesarsave()
        Dim saldo As Double
        Try
            bukaDB()
            For i As Integer = 0 To GridView1.RowCount - 1
                saldo = saldo + CDbl(GridView1.GetRowCellValue(i, "d")) - CDbl(GridView1.GetRowCellValue(i, "k"))
                If Not sqlReader Is Nothing Then
                    If Not sqlReader.IsClosed Then
                        sqlReader.Close()
                    End If
                End If
                Try
                    sqlCommand = New MySqlCommand("insert into trbukubesar(kodeakun, namaakun, kodetransaksi, tanggaltransaksi, keterangan, objek, d, k, saldo, divisi, daritanggal, sampaitanggal) values(@kodeakun, @namaakun, @kodetransaksi, @tanggaltransaksi, @keterangan, @objek, @d, @k, @saldo, @divisi, @daritanggal, @sampaitanggal)", sqlConnection)
                    sqlCommand.Parameters.AddWithValue("@kodeakun", LookUpEdit1.GetColumnValue("kodeakun").ToString)
                    sqlCommand.Parameters.AddWithValue("@namaakun", LookUpEdit1.GetColumnValue("namaakun").ToString)
                    sqlCommand.Parameters.AddWithValue("@kodetransaksi", Convert.ToString(GridView1.GetRowCellValue(i, "KodeTransaksi")))
                    sqlCommand.Parameters.AddWithValue("@tanggaltransaksi", Convert.ToDateTime(GridView1.GetRowCellValue(i, "tanggal")).ToString("yyyy-MM-dd HH:mm:ss.fff"))
                    sqlCommand.Parameters.AddWithValue("@keterangan", Convert.ToString(GridView1.GetRowCellValue(i, "keterangan")))
                    sqlCommand.Parameters.AddWithValue("@objek", Convert.ToString(GridView1.GetRowCellValue(i, "objek")))
                    sqlCommand.Parameters.AddWithValue("@d", CDec(GridView1.GetRowCellValue(i, "d")))
                    sqlCommand.Parameters.AddWithValue("@k", CDec(GridView1.GetRowCellValue(i, "k")))
                    sqlCommand.Parameters.AddWithValue("@saldo", CDec(saldo))
                    sqlCommand.Parameters.AddWithValue("@divisi", Convert.ToString(GridView1.GetRowCellValue(i, "divisi")))
                    sqlCommand.Parameters.AddWithValue("@daritanggal", Format(DateTimePicker1.DateTime, "yyyy-MM-dd"))
                    sqlCommand.Parameters.AddWithValue("@sampaitanggal", Format(DateTimePicker2.DateTime, "yyyy-MM-dd"))
                    sqlReader = sqlCommand.ExecuteReader()
                    sqlReader.Read()
                Catch ex As Exception
                    MsgBox(ex.ToString)
                End Try
                If Not sqlReader Is Nothing Then
                    If Not sqlReader.IsClosed Then
                        sqlReader.Close()
                    End If
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then
                    sqlReader.Close()
                End If
            End If
            TutupDB()
        End Try
    End Sub

    ''' <summary>
    ''' Running balance in display order: a normal side of "D" adds debit minus credit, any other
    ''' side adds credit minus debit, and null cells count as 0. Because the opening row comes
    ''' first, it seeds the total. Example with normal K and rows (D 0, K 500) then (D 200, K 0):
    ''' Saldo is 500, then 300.
    ''' </summary>
    Private Sub RecalculateSaldo()
        Dim saldo As Decimal = 0
        For i As Integer = 0 To GridView1.DataRowCount - 1
            Dim dValue = GridView1.GetRowCellValue(i, "D")
            Dim kValue = GridView1.GetRowCellValue(i, "K")
            Dim debet As Decimal = If(dValue Is Nothing OrElse IsDBNull(dValue), 0D, Convert.ToDecimal(dValue))
            Dim kredit As Decimal = If(kValue Is Nothing OrElse IsDBNull(kValue), 0D, Convert.ToDecimal(kValue))
            If LookUpEdit1.GetSelectedDataRow()("normal").ToString = "D" Then
                saldo = saldo + (debet - kredit)
            Else
                saldo = saldo + (kredit - debet)
            End If
            ' Writes into the bound DataTable through the view, so the values stay with the rows
            ' if the grid is re-sorted later.
            GridView1.SetRowCellValue(i, "Saldo", saldo)
        Next
    End Sub

    ''' <summary>
    ''' Public entry point that goes through the same worker path as Button3.
    ''' </summary>
    Public Sub datarecord()
        StartBukuBesarLoad()
    End Sub

    ''' <summary>
    ''' Forces Tanggal to display as dd/MM/yyyy. Date values are formatted directly; text values are
    ''' tried against the listed formats with invariant culture, and text that matches none keeps
    ''' the grid's default display.
    ''' </summary>
    Private Sub GridView1_CustomColumnDisplayText(sender As Object, e As CustomColumnDisplayTextEventArgs) Handles GridView1.CustomColumnDisplayText
        If e.Column IsNot Nothing AndAlso e.Column.FieldName = "Tanggal" AndAlso e.Value IsNot Nothing AndAlso Not IsDBNull(e.Value) Then
            If TypeOf e.Value Is Date Then
                e.DisplayText = CDate(e.Value).ToString("dd/MM/yyyy")
                Return
            End If
            Dim rawText As String = e.Value.ToString()
            Dim parsed As Date
            Dim formats() As String = {"MM/dd/yyyy HH:mm:ss", "MM/dd/yyyy", "yyyy-MM-dd HH:mm:ss", "yyyy-MM-dd"}
            If Date.TryParseExact(rawText, formats, CultureInfo.InvariantCulture, DateTimeStyles.None, parsed) Then
                e.DisplayText = parsed.ToString("dd/MM/yyyy")
            End If
        End If
    End Sub

    ' Method untuk mengatur kolom-kolom yang tidak bisa diedit
    Public Sub Read_only()
        ' Columns are regenerated whenever a new table is bound, so this runs after each load and
        ' covers every column.
        For c = 0 To GridView1.Columns.Count - 1
            GridView1.Columns(c).OptionsColumn.AllowEdit = False
        Next
    End Sub

    ''' <summary>
    ''' Treats row 0 as the opening row, which holds only while the grid keeps the query's order.
    ''' After RecalculateSaldo, row 0's Saldo is the opening balance on the account's normal side.
    ''' It is shown rounded to 0 decimals, and hitungsaldo later reads it back from that text.
    ''' </summary>
    Public Sub untuksaldo_awal()
        Dim saldo_awal As Decimal = 0

        If GridView1.RowCount > 0 Then
            Dim saldoValue = GridView1.GetRowCellValue(0, "Saldo")
            If saldoValue IsNot Nothing AndAlso Not IsDBNull(saldoValue) Then
                saldo_awal = Convert.ToDecimal(saldoValue)
            End If
        End If

        If GridView1.RowCount > 0 Then
            Dim dValue = GridView1.GetRowCellValue(0, "D")
            If dValue IsNot Nothing AndAlso Not IsDBNull(dValue) Then
                d_awal = Convert.ToDecimal(dValue)
            End If
        End If

        If GridView1.RowCount > 0 Then
            Dim kValue = GridView1.GetRowCellValue(0, "K")
            If kValue IsNot Nothing AndAlso Not IsDBNull(kValue) Then
                k_awal = Convert.ToDecimal(kValue)
            End If
        End If

        ' Set teks pada TextBox dengan format desimal yang benar
        txtsaldoawal.Text = FormatNumber(saldo_awal, 0)
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        datarecord()

    End Sub
    ''' <summary>
    ''' Builds a new printing system and link on every call, so the header and footer handlers never
    ''' accumulate. AutoFitToPagesWidth = 1 scales the grid to one landscape A4 page wide. The
    ''' preview is modal, so both objects are disposed only after it closes.
    ''' </summary>
    Private Sub CetakLaporan()
        ' Buat sistem cetak baru
        Dim ps As New DevExpress.XtraPrinting.PrintingSystem()

        ' Buat link untuk mengatur layout
        Dim link As New DevExpress.XtraPrinting.PrintableComponentLink(ps)

        ' Sumber data adalah GridControl
        link.Component = GridControl1

        ' Atur orientasi halaman (bisa disesuaikan)
        link.Landscape = True

        ' Atur ukuran kertas
        link.PaperKind = DevExpress.Drawing.Printing.DXPaperKind.A4

        ' Atur lebar otomatis agar semua kolom muat dalam satu halaman
        link.PrintingSystem.Document.AutoFitToPagesWidth = 1

        ' Header dan Footer untuk informasi tambahan
        AddHandler link.CreateMarginalHeaderArea, AddressOf link_CreateMarginalHeaderArea
        AddHandler link.CreateMarginalFooterArea, AddressOf link_CreateMarginalFooterArea

        ' Atur margin
        link.Margins.Left = 50
        link.Margins.Right = 50
        link.Margins.Bottom = 50

        ' Tampilkan preview
        link.ShowPreviewDialog()
        link.Dispose()
        ps.Dispose()
    End Sub
    ''' <summary>
    ''' The left half of the footer shows the print time; the right half shows "Halaman X dari Y",
    ''' right-aligned.
    ''' </summary>
    Private Sub link_CreateMarginalFooterArea(ByVal sender As Object, ByVal e As DevExpress.XtraPrinting.CreateAreaEventArgs)
        e.Graph.DrawString("Dicetak: " & Now.ToString("dd/MM/yyyy HH:mm"), Color.Black, New RectangleF(0, 0, e.Graph.ClientPageSize.Width / 2, 20), BorderSide.None)

        Dim pageInfo As PageInfoBrick = e.Graph.DrawPageInfo(DevExpress.XtraPrinting.PageInfo.NumberOfTotal, "Halaman {0} dari {1}", Color.Black, New RectangleF(e.Graph.ClientPageSize.Width / 2, 0, e.Graph.ClientPageSize.Width / 2, 20), BorderSide.None)
        pageInfo.Alignment = BrickAlignment.Far
        pageInfo.Font = New Font("Arial", 9, FontStyle.Regular)
    End Sub
    ''' <summary>
    ''' Reads the pickers and the lookup when the page is rendered, so the header reflects the
    ''' controls at print time rather than at load time.
    ''' </summary>
    Private Sub link_CreateMarginalHeaderArea(ByVal sender As Object, ByVal e As DevExpress.XtraPrinting.CreateAreaEventArgs)
        Dim headerText As PageInfoBrick = e.Graph.DrawPageInfo(DevExpress.XtraPrinting.PageInfo.None, "Laporan Buku Besar" & vbCrLf &
                                                              "Periode : " & Format(DateTimePicker1.DateTime, "dd-MM-yyyy") &
                                                              " s/d " & Format(DateTimePicker2.DateTime, "dd-MM-yyyy") & vbCrLf &
                                                              "Akun : " & LookUpEdit1.GetColumnValue("kodeakun").ToString &
                                                              " - " & LookUpEdit1.GetColumnValue("namaakun").ToString,
                                                              Color.Black, New RectangleF(0, 0, e.Graph.ClientPageSize.Width, 60), BorderSide.None)
        headerText.Alignment = BrickAlignment.Center
        headerText.Font = New Font("Arial", 12, FontStyle.Bold)
    End Sub
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        CetakLaporan()
    End Sub
    ''' <summary>
    ''' Closing balance = opening + movement on the normal side − movement on the other side. It
    ''' parses the formatted textbox text back with CDec, so it depends on those strings being
    ''' readable as numbers in the current culture.
    ''' </summary>
    Sub hitungsaldo()
        If LookUpEdit1.GetSelectedDataRow()("normal").ToString = "D" Then
            txtsaldo.Text = (CDec(txtsaldoawal.Text) + CDec(txtsaldodebet.Text)) - CDec(txtsaldokredit.Text)
        Else
            txtsaldo.Text = (CDec(txtsaldoawal.Text) + CDec(txtsaldokredit.Text)) - CDec(txtsaldodebet.Text)
        End If
    End Sub
    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles txtsaldodebet.TextChanged
        ' With On Error Resume Next, any failing statement (for example CDbl on non-numeric text)
        ' is skipped and the next one runs.
        On Error Resume Next
        ' Negative debit totals are shown as 0; the credit and balance handlers keep negative
        ' values.
        If CDbl(txtsaldodebet.Text) < 0 Then
            txtsaldodebet.Text = 0
        End If

        If txtsaldodebet.Text = "" Then
            txtsaldodebet.Text = "0"
        End If

        If Len(txtsaldodebet.Text) > 0 Then
            ' Reformats with digit grouping and no decimals. If the caret is at the start
            ' afterward, it is moved to the end; otherwise its position is kept.
            txtsaldodebet.Text = FormatNumber(txtsaldodebet.Text, 0)
            Dim awaldebit As Integer = txtsaldodebet.SelectionStart.ToString
            If awaldebit = 0 Then
                txtsaldodebet.SelectionStart = Len(txtsaldodebet.Text)
                txtsaldodebet.SelectionLength = 0
            Else
                txtsaldodebet.SelectionStart = awaldebit
                txtsaldodebet.SelectionLength = 0
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same formatting and caret handling as the debit box, without clamping negatives.
    ''' </summary>
    Private Sub txtsaldokredit_TextChanged(sender As Object, e As EventArgs) Handles txtsaldokredit.TextChanged
        On Error Resume Next
        If txtsaldokredit.Text = "" Then
            txtsaldokredit.Text = "0"
        End If

        If Len(txtsaldokredit.Text) > 0 Then
            txtsaldokredit.Text = FormatNumber(txtsaldokredit.Text, 0)
            Dim awaldebit As Integer = txtsaldokredit.SelectionStart.ToString
            If awaldebit = 0 Then
                txtsaldokredit.SelectionStart = Len(txtsaldokredit.Text)
                txtsaldokredit.SelectionLength = 0
            Else
                txtsaldokredit.SelectionStart = awaldebit
                txtsaldokredit.SelectionLength = 0
            End If
        End If

    End Sub
    ''' <summary>
    ''' Same reformatting for the closing balance; negative balances are kept.
    ''' </summary>
    Private Sub txtsalkdo_TextChanged(sender As Object, e As EventArgs) Handles txtsaldo.TextChanged
        On Error Resume Next
        If txtsaldo.Text = "" Then
            txtsaldo.Text = "0"
        End If

        If Len(txtsaldo.Text) > 0 Then
            txtsaldo.Text = FormatNumber(txtsaldo.Text, 0)
            Dim awaldebit As Integer = txtsaldo.SelectionStart.ToString
            If awaldebit = 0 Then
                txtsaldo.SelectionStart = Len(txtsaldo.Text)
                txtsaldo.SelectionLength = 0
            Else
                txtsaldo.SelectionStart = awaldebit
                txtsaldo.SelectionLength = 0
            End If
        End If

    End Sub

    ''' <summary>
    ''' Fills the debit and credit boxes with the full column totals, including the opening row,
    ''' unlike the completion handler, which subtracts d_awal and k_awal.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs)
        txtsaldodebet.Text = CDec(GridView1.Columns("D").Summary(0).SummaryValue)
        txtsaldokredit.Text = CDec(GridView1.Columns("K").Summary(0).SummaryValue)
    End Sub

End Class
