' Reconciles the balance of one payable account in the general ledger against per-supplier payable
' documents up to a chosen end date, and shows the result in three grids and a summary. Load fills
' the account lookup. StartLoad then copies the account and date into a request object and hands
' it to a BackgroundWorker, which runs every query on one MySQL connection and returns a result
' object that the completion handler binds to the grids and labels. The SQL is built by nested
' functions: raw supplier transactions are grouped per document, compared with GL rows grouped per
' kodeph, then rolled up per supplier. A refresh asked for during a running load is remembered in
' a flag and run after that load completes.
Imports System.ComponentModel
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Views.Grid
Imports MySql.Data.MySqlClient

Public Class FBUKUBESARPEMBANTUHUTANGUSAHA

    ''' <summary>
    ''' Account selected when no caller supplies one through OpenFromAccount.
    ''' </summary>
    Private Const DefaultKodeAkun As String = "210101"

    ''' <summary>
    ''' Only this one worker exists, and StartLoad checks IsBusy, so at most one load runs at a
    ''' time.
    ''' </summary>
    Private ReadOnly loadWorker As New BackgroundWorker
    ''' <summary>
    ''' Passed to WaitFormHelper both when the wait dialog is shown and when it is closed.
    ''' </summary>
    Private waitForm As WaitForm1
    ''' <summary>
    ''' Holds the account to select. OpenFromAccount may set it before Load has run; Load then
    ''' copies it into the lookup.
    ''' </summary>
    Private pendingKodeAkun As String = DefaultKodeAkun
    ''' <summary>
    ''' Several calls to StartLoad during one running load collapse into a single extra load, which
    ''' uses the lookup and date values current at completion time.
    ''' </summary>
    Private reloadRequested As Boolean
    ''' <summary>
    ''' Stays False until the end of Load. Before then, OpenFromAccount only stores the code,
    ''' because the lookup has no data source yet.
    ''' </summary>
    Private isLoaded As Boolean

    Public Sub New()
        InitializeComponent()
        AddHandler loadWorker.DoWork, AddressOf LoadWorker_DoWork
        AddHandler loadWorker.RunWorkerCompleted, AddressOf LoadWorker_RunWorkerCompleted
    End Sub

    ''' <summary>
    ''' A blank or Nothing argument keeps the previous pending code, which is initially
    ''' DefaultKodeAkun. A code such as " X " is stored as "X". After Load, the account is selected
    ''' and a reload starts at once.
    ''' </summary>
    Public Sub OpenFromAccount(ByVal kodeAkun As String)
        If Not String.IsNullOrWhiteSpace(kodeAkun) Then
            pendingKodeAkun = kodeAkun.Trim()
        End If

        If isLoaded Then
            lkpAkun.EditValue = pendingKodeAkun
            StartLoad()
        End If
    End Sub

    ''' <summary>
    ''' Order matters here. The date must be set and the accounts loaded before EditValue is
    ''' assigned, so the lookup can resolve the code. isLoaded must be True before the first
    ''' StartLoad.
    ''' </summary>
    Private Sub FBUKUBESARPEMBANTUHUTANGUSAHA_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        dtTanggalAkhir.EditValue = Date.Today
        LoadPayableAccounts()
        lkpAkun.EditValue = pendingKodeAkun

        ' Both comparison grids share one style handler that keys on StatusPemeriksaan. The
        ' journal grid has no such column, so the handler is not attached to it.
        AddHandler viewSupplier.RowCellStyle, AddressOf Comparison_RowCellStyle
        AddHandler viewDokumen.RowCellStyle, AddressOf Comparison_RowCellStyle

        isLoaded = True
        StartLoad()
    End Sub

    ''' <summary>
    ''' Runs synchronously on the UI thread. It offers only accounts that appear as kodeakuntotal on
    ''' at least one purchase header and whose dlt is not set; DISTINCT removes the duplicates the
    ''' join produces.
    ''' </summary>
    Private Sub LoadPayableAccounts()
        Dim dt As New DataTable
        ' Called before the connection string konek is used, the same order LoadReconciliation
        ' follows.
        bacanote()

        Using conn As New MySqlConnection(konek)
            conn.Open()
            Dim sql As String =
                "SELECT DISTINCT TRIM(a.kodeakun) AS KodeAkun, " &
                "CONCAT(TRIM(a.kodeakun),' - ',COALESCE(a.namaakun,'')) AS NamaAkun " &
                "FROM msakun a " &
                "INNER JOIN trpiheader p ON TRIM(COALESCE(p.kodeakuntotal,''))=TRIM(a.kodeakun) " &
                "WHERE COALESCE(a.dlt,'0')='0' " &
                "ORDER BY a.kodeakun"
            Using da As New MySqlDataAdapter(sql, conn)
                da.Fill(dt)
            End Using
        End Using

        lkpAkun.Properties.DataSource = dt
        lkpAkun.Properties.ValueMember = "KodeAkun"
        lkpAkun.Properties.DisplayMember = "NamaAkun"
        ' PopulateColumns builds the popup columns from the table, so each caption is set only
        ' when that column exists.
        lkpAkun.Properties.PopulateColumns()
        If lkpAkun.Properties.Columns("KodeAkun") IsNot Nothing Then lkpAkun.Properties.Columns("KodeAkun").Caption = "Kode Akun"
        If lkpAkun.Properties.Columns("NamaAkun") IsNot Nothing Then lkpAkun.Properties.Columns("NamaAkun").Caption = "Nama Akun"
        lkpAkun.Properties.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup
    End Sub

    Private Sub StartLoad()
        ' While busy, the call only records the request. Validation is deferred to the rerun.
        If loadWorker.IsBusy Then
            reloadRequested = True
            Return
        End If

        ' Convert.ToString turns a Nothing EditValue into "", so an unselected lookup reaches the
        ' message below.
        Dim kodeAkun As String = Convert.ToString(lkpAkun.EditValue).Trim()
        If kodeAkun = "" Then
            XtraMessageBox.Show("Pilih akun Hutang Usaha terlebih dahulu.", "Buku Besar Pembantu Hutang Usaha", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If

        ' The flag is cleared before starting, so only requests made during this run cause a
        ' repeat.
        reloadRequested = False
        SetLoadingState(True)
        WaitFormHelper.ShowCenteredWait(Me, waitForm, "HUTANG USAHA", "Mencocokkan GL dengan hutang per supplier...")

        ' Control values are read here on the UI thread because the worker must not touch
        ' controls. The date is reduced to Date, and every query then compares tanggal with end
        ' date plus one day, so the whole end day is included.
        loadWorker.RunWorkerAsync(New ReconciliationRequest With {
            .KodeAkun = kodeAkun,
            .TanggalAkhir = Convert.ToDateTime(dtTanggalAkhir.EditValue).Date
        })
    End Sub

    ''' <summary>
    ''' Only these three inputs are locked, so the request values cannot change mid-load. The Excel
    ''' and exit buttons stay enabled.
    ''' </summary>
    Private Sub SetLoadingState(ByVal value As Boolean)
        btnRefresh.Enabled = Not value
        lkpAkun.Enabled = Not value
        dtTanggalAkhir.Enabled = Not value
    End Sub

    ''' <summary>
    ''' Runs on the worker thread. An exception thrown by LoadReconciliation reaches the completion
    ''' handler as e.Error.
    ''' </summary>
    Private Sub LoadWorker_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs)
        Dim request As ReconciliationRequest = CType(e.Argument, ReconciliationRequest)
        e.Result = LoadReconciliation(request)
    End Sub

    ''' <summary>
    ''' All five queries share one connection and the same two parameters. Amounts are credit minus
    ''' debit, so an outstanding payable is positive. SaldoSupplier sums the grouped supplier
    ''' amounts dated up to the end date.
    ''' </summary>
    Private Function LoadReconciliation(ByVal request As ReconciliationRequest) As ReconciliationResult
        bacanote()

        Using conn As New MySqlConnection(konek)
            conn.Open()

            ' The column check must come first, because the text of the dlt filters in the
            ' generated SQL depends on it.
            Dim hasHutangPihakKetigaDlt As Boolean = DatabaseColumnExists(conn, "trhutangpihakketiga", "dlt")
            Dim documentSql As String = BuildDocumentSql(hasHutangPihakKetigaDlt)

            Dim result As New ReconciliationResult With {
                .Supplier = FillTable(conn, BuildSupplierSql(documentSql), request),
                .Dokumen = FillTable(conn, documentSql & " ORDER BY CASE WHEN StatusPemeriksaan='Sesuai' THEN 1 ELSE 0 END, ABS(Selisih) DESC, Tanggal, KodeTransaksi", request),
                .Jurnal = FillTable(conn, BuildJurnalSql(), request),
                .SaldoGl = ExecuteDecimal(conn,
                    "SELECT COALESCE(SUM(COALESCE(K,0)-COALESCE(D,0)),0) " &
                    "FROM vwprabukubesar " &
                    "WHERE TRIM(kodeakun)=@kodeakun AND tanggal<DATE_ADD(@tanggalakhir,INTERVAL 1 DAY)", request),
                .SaldoSupplier = ExecuteDecimal(conn,
                    "SELECT COALESCE(SUM(NilaiHutangSupplier),0) " &
                    "FROM (" & BuildRawGroupedSql(hasHutangPihakKetigaDlt) & ") x " &
                    "WHERE x.Tanggal<DATE_ADD(@tanggalakhir,INTERVAL 1 DAY)", request)
            }

            Return result
        End Using
    End Function

    ''' <summary>
    ''' Looks only in the current database (DATABASE()) and returns True when the count is above
    ''' zero.
    ''' </summary>
    Private Function DatabaseColumnExists(ByVal conn As MySqlConnection, ByVal tableName As String, ByVal columnName As String) As Boolean
        Using cmd As New MySqlCommand(
                "SELECT COUNT(*) FROM information_schema.COLUMNS " &
                "WHERE TABLE_SCHEMA=DATABASE() AND TABLE_NAME=@tableName AND COLUMN_NAME=@columnName", conn)
            cmd.Parameters.AddWithValue("@tableName", tableName)
            cmd.Parameters.AddWithValue("@columnName", columnName)
            Return Convert.ToInt32(cmd.ExecuteScalar()) > 0
        End Using
    End Function

    ''' <summary>
    ''' Combines five sources with UNION ALL; the column names come from the first SELECT. Purchases
    ''' credit subtotal plus tax minus biaya, preferring vwpiheader values, so subtotal 1,000, pajak
    ''' 110 and biaya 10 give K 1,100. Third-party payables credit their total. Returns not marked
    ''' LUNAS debit their absolute total. Debit note allocations put a positive nominal in D and a
    ''' negative one in K. Payments debit bayar plus returan.
    ''' </summary>
    Private Function BuildRawTransactionsSql(ByVal hasHutangPihakKetigaDlt As Boolean) As String
        ' When trhutangpihakketiga has no dlt column, both fragments are empty, so the SQL never
        ' names the missing column. The flag also gates the hk.dlt condition on the payable joined
        ' into payments.
        Dim hutangHeaderDlt As String = If(hasHutangPihakKetigaDlt, "COALESCE(h.dlt,'0')='0' AND ", "")
        Dim purchaseDetailDlt As String = If(hasHutangPihakKetigaDlt, " AND COALESCE(hk.dlt,'0')='0'", "")

        Return "SELECT " &
            "p.kodesupplier,s.namasupplier,p.kodepi AS KodeTransaksi,p.tanggalfaktur AS Tanggal,CONCAT('PEMBELIAN - ',s.namasupplier) AS Keterangan,0 AS D,(COALESCE(v.subtotal,p.subtotal,0)+COALESCE(v.pajak,p.pajak,0)-COALESCE(p.biaya,0)) AS K,p.kodeakuntotal AS KodeAkun " &
            "FROM trpiheader p JOIN mssupplier s ON s.kodesupplier=p.kodesupplier LEFT JOIN vwpiheader v ON v.kodepi=p.kodepi WHERE COALESCE(p.dlt,'0')='0' AND TRIM(COALESCE(p.kodeakuntotal,''))=@kodeakun " &
            "UNION ALL " &
            "SELECT h.kodesupplier,s.namasupplier,h.kodehutang,h.tanggal,CONCAT('HUTANG PIHAK KETIGA - ',s.namasupplier),0,COALESCE(h.total,0),COALESCE(NULLIF(h.kodeakunhutang,''),h.kodeakun,'') " &
            "FROM trhutangpihakketiga h JOIN mssupplier s ON s.kodesupplier=h.kodesupplier WHERE " & hutangHeaderDlt & "TRIM(COALESCE(NULLIF(h.kodeakunhutang,''),h.kodeakun,''))=@kodeakun " &
            "UNION ALL " &
            "SELECT r.kodesupplier,s.namasupplier,r.kodepr,r.tanggalfaktur,CONCAT('RETUR PEMBELIAN - ',s.namasupplier),ABS(COALESCE(r.total,0)),0,COALESCE(NULLIF(r.kodeakunretur,''),r.kodeakuntotal,'') " &
            "FROM trprheader r JOIN mssupplier s ON s.kodesupplier=r.kodesupplier WHERE COALESCE(UPPER(r.status),'KREDIT')<>'LUNAS' AND TRIM(COALESCE(NULLIF(r.kodeakunretur,''),r.kodeakuntotal,''))=@kodeakun " &
            "UNION ALL " &
            "SELECT a.kodesupplier,s.namasupplier,a.kodedebitnote,a.tanggal,CONCAT('DEBIT NOTE - ',s.namasupplier),CASE WHEN COALESCE(a.nominal,0)>0 THEN a.nominal ELSE 0 END,CASE WHEN COALESCE(a.nominal,0)<0 THEN ABS(a.nominal) ELSE 0 END,a.kodeakunhutang " &
            "FROM trdebitnote_apallocation a JOIN mssupplier s ON s.kodesupplier=a.kodesupplier WHERE TRIM(COALESCE(a.kodeakunhutang,''))=@kodeakun " &
            "UNION ALL " &
            "SELECT COALESCE(p.kodesupplier,hk.kodesupplier,''),COALESCE(sp.namasupplier,sh.namasupplier,d.namasupplier,''),h.kodeph,h.tanggal,CONCAT('PEMBAYARAN HUTANG - ',COALESCE(d.namasupplier,'')),COALESCE(d.bayar,0)+COALESCE(d.returan,0),0,d.kodeakun " &
            "FROM trphheader h JOIN trphdetail d ON d.kodeph=h.kodeph LEFT JOIN trpiheader p ON p.kodepi=d.kodepi LEFT JOIN mssupplier sp ON sp.kodesupplier=p.kodesupplier LEFT JOIN trhutangpihakketiga hk ON hk.kodehutang=d.kodepi" & purchaseDetailDlt & " LEFT JOIN mssupplier sh ON sh.kodesupplier=hk.kodesupplier " &
            "WHERE COALESCE(d.dlt,'0')='0' AND COALESCE(h.sumber,'')<>'DEBIT_NOTE' AND (COALESCE(d.bayar,0)<>0 OR COALESCE(d.returan,0)<>0) AND TRIM(COALESCE(d.kodeakun,''))=@kodeakun"
    End Function

    ''' <summary>
    ''' Collapses raw rows to one per supplier, transaction code and trimmed account, with
    ''' NilaiHutangSupplier as net K minus D. There is no date filter here; each caller filters on
    ''' MAX(Tanggal).
    ''' </summary>
    Private Function BuildRawGroupedSql(ByVal hasHutangPihakKetigaDlt As Boolean) As String
        Return "SELECT kodesupplier,MAX(namasupplier) AS namasupplier,KodeTransaksi,MAX(Tanggal) AS Tanggal,MAX(Keterangan) AS Keterangan,TRIM(KodeAkun) AS KodeAkun,SUM(COALESCE(K,0)-COALESCE(D,0)) AS NilaiHutangSupplier FROM (" & BuildRawTransactionsSql(hasHutangPihakKetigaDlt) & ") raw GROUP BY kodesupplier,KodeTransaksi,TRIM(KodeAkun)"
    End Function

    ''' <summary>
    ''' kodeph from the GL view is matched against the supplier side's KodeTransaksi. GL lines after
    ''' the end date are already excluded here.
    ''' </summary>
    Private Function BuildGlGroupedSql() As String
        Return "SELECT kodeph AS KodeTransaksi,TRIM(kodeakun) AS KodeAkun,MAX(tanggal) AS Tanggal,MAX(COALESCE(keterangan,'')) AS Keterangan,SUM(COALESCE(K,0)-COALESCE(D,0)) AS NilaiGL " &
            "FROM vwprabukubesar WHERE TRIM(kodeakun)=@kodeakun AND tanggal<DATE_ADD(@tanggalakhir,INTERVAL 1 DAY) GROUP BY kodeph,TRIM(kodeakun)"
    End Function

    ''' <summary>
    ''' The subquery t totals each document across its supplier rows, and the document's GL amount
    ''' is split in proportion. With GL 900 and suppliers A 600 and B 400, A gets NilaiGL 540 and
    ''' Selisih -60. A document total within 0.01 of zero gets GL 0. A row with no GL match is
    ''' labelled supplier-only; otherwise a difference within 0.01 means Sesuai.
    ''' </summary>
    Private Function BuildDocumentSql(ByVal hasHutangPihakKetigaDlt As Boolean) As String
        Dim rawSql As String = BuildRawGroupedSql(hasHutangPihakKetigaDlt)
        Dim totalSql As String =
            "SELECT KodeTransaksi,KodeAkun,SUM(NilaiHutangSupplier) AS TotalDokumen FROM (" & rawSql & ") rt GROUP BY KodeTransaksi,KodeAkun"
        Dim glSql As String = BuildGlGroupedSql()

        ' The proportional expression is repeated in full in the NilaiGL, Selisih and status
        ' columns, so editing it means changing all three copies.
        Return "SELECT x.kodesupplier AS KodeSupplier,x.namasupplier AS NamaSupplier,x.KodeTransaksi,x.Tanggal,x.Keterangan,x.KodeAkun,ROUND(x.NilaiHutangSupplier,2) AS NilaiHutangSupplier," &
            "ROUND(COALESCE(g.NilaiGL,0)*CASE WHEN ABS(COALESCE(t.TotalDokumen,0))<=0.01 THEN 0 ELSE x.NilaiHutangSupplier/t.TotalDokumen END,2) AS NilaiGL," &
            "ROUND((COALESCE(g.NilaiGL,0)*CASE WHEN ABS(COALESCE(t.TotalDokumen,0))<=0.01 THEN 0 ELSE x.NilaiHutangSupplier/t.TotalDokumen END)-x.NilaiHutangSupplier,2) AS Selisih," &
            "CASE WHEN g.KodeTransaksi IS NULL THEN 'Hanya di Hutang Supplier' WHEN ABS((COALESCE(g.NilaiGL,0)*CASE WHEN ABS(COALESCE(t.TotalDokumen,0))<=0.01 THEN 0 ELSE x.NilaiHutangSupplier/t.TotalDokumen END)-x.NilaiHutangSupplier)<=0.01 THEN 'Sesuai' ELSE 'Nilai Berbeda' END AS StatusPemeriksaan " &
            "FROM (" & rawSql & ") x " &
            "LEFT JOIN (" & totalSql & ") t ON t.KodeTransaksi=x.KodeTransaksi AND t.KodeAkun=x.KodeAkun " &
            "LEFT JOIN (" & glSql & ") g ON g.KodeTransaksi=x.KodeTransaksi AND g.KodeAkun=x.KodeAkun " &
            "WHERE x.Tanggal<DATE_ADD(@tanggalakhir,INTERVAL 1 DAY) " &
            "UNION ALL " &
            "SELECT '' AS KodeSupplier,'TANPA SUPPLIER' AS NamaSupplier,g.KodeTransaksi,g.Tanggal,g.Keterangan,g.KodeAkun,0 AS NilaiHutangSupplier,ROUND(g.NilaiGL,2) AS NilaiGL,ROUND(g.NilaiGL,2) AS Selisih,'Hanya di GL' AS StatusPemeriksaan " &
            "FROM (" & glSql & ") g LEFT JOIN (SELECT DISTINCT KodeTransaksi,KodeAkun FROM (" & rawSql & ") rx WHERE rx.Tanggal<DATE_ADD(@tanggalakhir,INTERVAL 1 DAY)) x ON x.KodeTransaksi=g.KodeTransaksi AND x.KodeAkun=g.KodeAkun WHERE x.KodeTransaksi IS NULL"
    End Function

    ''' <summary>
    ''' Groups document rows by supplier code, so all GL-only rows share '' and form one row. A
    ''' supplier counts as Sesuai when the sum of its rounded differences is within 0.01. Mismatched
    ''' suppliers are listed first.
    ''' </summary>
    Private Function BuildSupplierSql(ByVal documentSql As String) As String
        Return "SELECT KodeSupplier,MAX(NamaSupplier) AS NamaSupplier,ROUND(SUM(NilaiGL),2) AS NilaiGL,ROUND(SUM(NilaiHutangSupplier),2) AS NilaiHutangSupplier,ROUND(SUM(Selisih),2) AS Selisih," &
            "CASE WHEN ABS(SUM(Selisih))<=0.01 THEN 'Sesuai' ELSE 'Perlu Diperiksa' END AS StatusPemeriksaan FROM (" & documentSql & ") d GROUP BY KodeSupplier ORDER BY CASE WHEN ABS(SUM(Selisih))<=0.01 THEN 1 ELSE 0 END,ABS(SUM(Selisih)) DESC,NamaSupplier"
    End Function

    ''' <summary>
    ''' Lists the GL lines for the account individually, so a document difference can be traced to
    ''' its journal entries.
    ''' </summary>
    Private Function BuildJurnalSql() As String
        Return "SELECT kodeph AS KodeTransaksi,tanggal AS Tanggal,COALESCE(keterangan,'') AS Keterangan,TRIM(kodeakun) AS KodeAkun,ROUND(COALESCE(D,0),2) AS Debet,ROUND(COALESCE(K,0),2) AS Kredit,ROUND(COALESCE(K,0)-COALESCE(D,0),2) AS NilaiGL,COALESCE(objek,'') AS Objek,COALESCE(divisi,'') AS Divisi FROM vwprabukubesar WHERE TRIM(kodeakun)=@kodeakun AND tanggal<DATE_ADD(@tanggalakhir,INTERVAL 1 DAY) ORDER BY tanggal,kodeph"
    End Function

    Private Function FillTable(ByVal conn As MySqlConnection, ByVal sql As String, ByVal request As ReconciliationRequest) As DataTable
        Dim dt As New DataTable
        Using da As New MySqlDataAdapter(sql, conn)
            AddParameters(da.SelectCommand, request)
            ' A 300-second timeout is set because the nested document and supplier queries rebuild
            ' the raw union several times.
            da.SelectCommand.CommandTimeout = 300
            da.Fill(dt)
        End Using
        Return dt
    End Function

    Private Function ExecuteDecimal(ByVal conn As MySqlConnection, ByVal sql As String, ByVal request As ReconciliationRequest) As Decimal
        Using cmd As New MySqlCommand(sql, conn)
            AddParameters(cmd, request)
            cmd.CommandTimeout = 300
            Dim result As Object = cmd.ExecuteScalar()
            ' An empty or NULL scalar is treated as zero.
            If result Is Nothing OrElse IsDBNull(result) Then Return 0D
            Return Convert.ToDecimal(result)
        End Using
    End Function

    Private Sub AddParameters(ByVal cmd As MySqlCommand, ByVal request As ReconciliationRequest)
        cmd.Parameters.AddWithValue("@kodeakun", request.KodeAkun)
        ' The date is typed explicitly so the cutoff compares as a date. Every nested occurrence
        ' of a parameter name binds to this single value.
        cmd.Parameters.Add("@tanggalakhir", MySqlDbType.Date).Value = request.TanggalAkhir
    End Sub

    ''' <summary>
    ''' Runs on the UI thread. The wait form is closed and the inputs re-enabled before the error
    ''' check, so a failure does not leave the form locked. After an error, the grids keep their
    ''' previous data.
    ''' </summary>
    Private Sub LoadWorker_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs)
        WaitFormHelper.CloseCenteredWait(waitForm)
        SetLoadingState(False)

        If e.Error IsNot Nothing Then
            XtraMessageBox.Show(e.Error.Message, "Buku Besar Pembantu Hutang Usaha", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            Dim result As ReconciliationResult = CType(e.Result, ReconciliationResult)
            gridSupplier.DataSource = result.Supplier
            gridDokumen.DataSource = result.Dokumen
            gridJurnal.DataSource = result.Jurnal

            ' Formatting runs after binding, so columns for the new tables exist when they are
            ' looked up by field name.
            FormatGrid(viewSupplier, New String() {"NilaiGL", "NilaiHutangSupplier", "Selisih"})
            FormatGrid(viewDokumen, New String() {"NilaiGL", "NilaiHutangSupplier", "Selisih"})
            FormatGrid(viewJurnal, New String() {"Debet", "Kredit", "NilaiGL"})
            DisplaySummary(result)
        End If

        ' Checked in both the success and error branches, so a queued refresh always runs.
        If reloadRequested Then StartLoad()
    End Sub

    ''' <summary>
    ''' Makes the grid read-only, formats numeric columns as N2 with a sum footer, and formats dates
    ''' as dd/MM/yyyy. Field names a view lacks are skipped.
    ''' </summary>
    Private Sub FormatGrid(ByVal view As GridView, ByVal numericFields As IEnumerable(Of String))
        view.OptionsBehavior.Editable = False
        ApplyGridHeaderCaps(view)

        For Each fieldName As String In numericFields
            Dim column = view.Columns.ColumnByFieldName(fieldName)
            If column IsNot Nothing Then
                column.DisplayFormat.FormatType = FormatType.Numeric
                column.DisplayFormat.FormatString = "N2"
                ' Clearing first stops repeated loads from stacking duplicate footer sums.
                column.Summary.Clear()
                column.Summary.Add(DevExpress.Data.SummaryItemType.Sum, fieldName, "{0:n2}")
            End If
        Next

        For Each fieldName As String In New String() {"Tanggal"}
            Dim column = view.Columns.ColumnByFieldName(fieldName)
            If column IsNot Nothing Then
                column.DisplayFormat.FormatType = FormatType.DateTime
                column.DisplayFormat.FormatString = "dd/MM/yyyy"
            End If
        Next

        ' Best-fit measures at most the first 200 rows, which limits the cost on large tables.
        view.BestFitMaxRowCount = 200
        view.BestFitColumns()
    End Sub

    Private Sub DisplaySummary(ByVal result As ReconciliationResult)
        ' The difference is GL minus supplier, rounded to two places, and uses the same 0.01
        ' tolerance as the grids. For example, 5,000.00 against 4,950.00 gives 50.00 and PERLU
        ' DIPERIKSA.
        Dim selisih As Decimal = Math.Round(result.SaldoGl - result.SaldoSupplier, 2)
        lblGlValue.Text = result.SaldoGl.ToString("N2")
        lblSupplierValue.Text = result.SaldoSupplier.ToString("N2")
        lblSelisihValue.Text = selisih.ToString("N2")
        lblStatusValue.Text = If(Math.Abs(selisih) <= 0.01D, "SESUAI", "PERLU DIPERIKSA")

        Dim statusColor As Color = If(Math.Abs(selisih) <= 0.01D, Color.ForestGreen, Color.Firebrick)
        lblStatusValue.Appearance.ForeColor = statusColor
        lblSelisihValue.Appearance.ForeColor = statusColor
    End Sub

    ''' <summary>
    ''' Highlights every row whose status is not exactly "Sesuai", including GL-only and
    ''' supplier-only rows. Negative row handles, which DevExpress uses for non-data rows, are
    ''' skipped.
    ''' </summary>
    Private Sub Comparison_RowCellStyle(ByVal sender As Object, ByVal e As RowCellStyleEventArgs)
        Dim view As GridView = CType(sender, GridView)
        If e.RowHandle >= 0 AndAlso Convert.ToString(view.GetRowCellValue(e.RowHandle, "StatusPemeriksaan")) <> "Sesuai" Then
            e.Appearance.BackColor = Color.MistyRose
            e.Appearance.ForeColor = Color.Firebrick
        End If
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRefresh.Click
        StartLoad()
    End Sub

    ''' <summary>
    ''' Opens a print preview of the grid on the visible tab; any tab other than the supplier or
    ''' document tab falls through to the journal grid.
    ''' </summary>
    Private Sub btnExcel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnExcel.Click
        If tabControl.SelectedTabPage Is tabSupplier Then
            gridSupplier.ShowRibbonPrintPreview()
        ElseIf tabControl.SelectedTabPage Is tabDokumen Then
            gridDokumen.ShowRibbonPrintPreview()
        Else
            gridJurnal.ShowRibbonPrintPreview()
        End If
    End Sub

    Private Sub btnKeluar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnKeluar.Click
        If XtraMessageBox.Show("Yakin ingin keluar dari Buku Besar Pembantu Hutang Usaha?", "Exit",
                               MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Snapshot of the UI inputs, so the worker never reads controls.
    ''' </summary>
    Private Class ReconciliationRequest
        Public Property KodeAkun As String
        Public Property TanggalAkhir As Date
    End Class

    ''' <summary>
    ''' Carries the three tables and two balances from the worker back to the UI thread.
    ''' </summary>
    Private Class ReconciliationResult
        Public Property Supplier As DataTable
        Public Property Dokumen As DataTable
        Public Property Jurnal As DataTable
        Public Property SaldoGl As Decimal
        Public Property SaldoSupplier As Decimal
    End Class
End Class
