' Reconciles a receivable ledger account against customer-level receivables as of an end date. It
' shows a per-customer comparison, a per-document comparison and the raw ledger lines in three
' grids, plus summary labels. The Load event fills the account lookup and starts the first load;
' after that, Refresh or OpenFromAccount call StartLoad, which copies the account and date into a
' request and hands it to a BackgroundWorker. On the worker thread LoadReconciliation opens its
' own connection, builds nested SQL from the Build helpers and runs five queries, and the
' completed handler then binds, formats and summarises the result on the UI thread. A refresh
' asked for while a load is running is remembered in a flag and replayed once that load finishes.
Imports DevExpress.Data
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Views.Grid
Imports MySql.Data.MySqlClient
Imports System.ComponentModel

Public Class FBUKUBESARPEMBANTUPIUTANGUSAHA
    ''' <summary>
    ''' Runs LoadReconciliation off the UI thread; its IsBusy state decides whether StartLoad starts
    ''' work or only queues a reload.
    ''' </summary>
    Private ReadOnly loadWorker As New BackgroundWorker()
    Private waitForm As WaitForm1
    ''' <summary>
    ''' Account code requested through OpenFromAccount, stored trimmed; the Load event applies it to
    ''' the lookup in preference to selecting the first account.
    ''' </summary>
    Private pendingKodeAkun As String = ""
    ''' <summary>
    ''' Set when StartLoad is called during a running load; the completed handler checks it and
    ''' starts one more load, so several requests made while busy collapse into a single reload.
    ''' </summary>
    Private reloadRequested As Boolean
    ''' <summary>
    ''' Becomes true at the end of the Load event; before that, OpenFromAccount only records the
    ''' code because the lookup is not yet bound.
    ''' </summary>
    Private isLoaded As Boolean

    Public Sub New()
        InitializeComponent()
        AddHandler loadWorker.DoWork, AddressOf LoadWorker_DoWork
        AddHandler loadWorker.RunWorkerCompleted, AddressOf LoadWorker_RunWorkerCompleted
    End Sub

    ''' <summary>
    ''' A blank or whitespace code leaves the previous pending code unchanged, so a loaded form
    ''' reloads with that earlier value, or with an empty one, which StartLoad rejects with a
    ''' message.
    ''' </summary>
    Public Sub OpenFromAccount(ByVal kodeAkun As String)
        If Not String.IsNullOrWhiteSpace(kodeAkun) Then pendingKodeAkun = kodeAkun.Trim()
        If isLoaded Then
            lkpAkun.EditValue = pendingKodeAkun
            StartLoad()
        End If
    End Sub

    ''' <summary>
    ''' Order matters: the account table is bound before the lookup value is set, and isLoaded is
    ''' raised only after the style handlers are attached, so OpenFromAccount calls from then on
    ''' reload directly.
    ''' </summary>
    Private Sub FBUKUBESARPEMBANTUPIUTANGUSAHA_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        dtTanggalAkhir.EditValue = Date.Today
        LoadReceivableAccounts()
        If pendingKodeAkun <> "" Then
            lkpAkun.EditValue = pendingKodeAkun
        ElseIf lkpAkun.Properties.DataSource IsNot Nothing Then
            ' With no pending code the first row of the account lookup is selected.
            lkpAkun.ItemIndex = 0
        End If
        AddHandler viewPelanggan.RowCellStyle, AddressOf Comparison_RowCellStyle
        AddHandler viewDokumen.RowCellStyle, AddressOf Comparison_RowCellStyle
        isLoaded = True
        StartLoad()
    End Sub

    Private Sub LoadReceivableAccounts()
        Dim tbl As New DataTable()
        Koneksi.bacanote()
        Using conn As New MySqlConnection(Koneksi.konek)
            conn.Open()
            Dim sql As String = "SELECT DISTINCT TRIM(a.kodeakun) AS KodeAkun, CONCAT(TRIM(a.kodeakun),' - ',COALESCE(a.namaakun,'')) AS NamaAkun " &
                                "FROM msakun a WHERE COALESCE(a.dlt,'0')='0' AND (UPPER(TRIM(COALESCE(a.namaakun,''))) LIKE '%PIUTANG USAHA%' " &
                                "OR EXISTS(SELECT 1 FROM trsiheader s WHERE COALESCE(s.dlt,'0')='0' AND TRIM(COALESCE(s.kodeakuntotal,''))=TRIM(a.kodeakun))) " &
                                "ORDER BY a.kodeakun"
            Using da As New MySqlDataAdapter(sql, conn)
                da.Fill(tbl)
            End Using
        End Using
        lkpAkun.Properties.DataSource = tbl
        lkpAkun.Properties.ValueMember = "KodeAkun"
        lkpAkun.Properties.DisplayMember = "NamaAkun"
        lkpAkun.Properties.PopulateColumns()
        ' PopulateColumns builds the columns from the table, and each caption rename is guarded in
        ' case that column is absent.
        If lkpAkun.Properties.Columns("KodeAkun") IsNot Nothing Then lkpAkun.Properties.Columns("KodeAkun").Caption = "Kode Akun"
        If lkpAkun.Properties.Columns("NamaAkun") IsNot Nothing Then lkpAkun.Properties.Columns("NamaAkun").Caption = "Nama Akun"
        lkpAkun.Properties.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup
    End Sub

    ''' <summary>
    ''' Entry point for every load. When the worker is busy it only sets reloadRequested, so the
    ''' request is served after the current run with whatever account is selected at that time.
    ''' </summary>
    Private Sub StartLoad()
        If loadWorker.IsBusy Then
            reloadRequested = True
            Exit Sub
        End If

        ' Convert.ToString turns a null EditValue into an empty string, which the next check
        ' rejects.
        Dim kodeAkun As String = Convert.ToString(lkpAkun.EditValue).Trim()
        If kodeAkun = "" Then
            XtraMessageBox.Show("Pilih akun Piutang Usaha terlebih dahulu.", "Buku Besar Pembantu Piutang Usaha", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ' Clearing the flag here consumes any queued request, since this call is the load that
        ' serves it.
        reloadRequested = False
        SetLoadingState(True)
        WaitFormHelper.ShowCenteredWait(Me, waitForm, "PIUTANG USAHA", "Mencocokkan GL dengan piutang per pelanggan...")

        ' Control values are copied into a plain object so the worker thread never reads the
        ' form's controls.
        Dim request As New ReconciliationRequest() With {
            .KodeAkun = kodeAkun,
            .TanggalAkhir = Convert.ToDateTime(dtTanggalAkhir.EditValue).Date
        }
        loadWorker.RunWorkerAsync(request)
    End Sub

    Private Sub SetLoadingState(ByVal value As Boolean)
        btnRefresh.Enabled = Not value
        lkpAkun.Enabled = Not value
        dtTanggalAkhir.Enabled = Not value
    End Sub

    ''' <summary>
    ''' Exceptions thrown here are not caught; BackgroundWorker passes them to the completed handler
    ''' as e.Error.
    ''' </summary>
    Private Sub LoadWorker_DoWork(sender As Object, e As DoWorkEventArgs)
        Dim request = DirectCast(e.Argument, ReconciliationRequest)
        e.Result = LoadReconciliation(request)
    End Sub

    ''' <summary>
    ''' Runs on the worker thread with its own connection, so the connection never crosses threads.
    ''' The five queries run one after another on it; the document SQL is embedded again inside the
    ''' customer query, so its subqueries execute once for each query that contains them.
    ''' </summary>
    Private Function LoadReconciliation(ByVal request As ReconciliationRequest) As ReconciliationResult
        Koneksi.bacanote()
        Using conn As New MySqlConnection(Koneksi.konek)
            conn.Open()
            Dim result As New ReconciliationResult()
            ' The soft-delete filter on trpiutangpihakketiga is added only when that table has a
            ' dlt column in the current schema.
            Dim hasPiutangPihakKetigaDlt As Boolean = DatabaseColumnExists(conn, "trpiutangpihakketiga", "dlt")
            Dim documentSql As String = BuildDocumentSql(hasPiutangPihakKetigaDlt)
            Dim listPelangganOutstandingSql As String = BuildListPelangganOutstandingSql(hasPiutangPihakKetigaDlt)
            result.Pelanggan = FillTable(conn, BuildPelangganSql(documentSql, listPelangganOutstandingSql), request)
            ' Mismatched rows sort first (Sesuai maps to 1), then by largest absolute difference,
            ' then by date and code.
            result.Dokumen = FillTable(conn, documentSql & " ORDER BY CASE WHEN StatusPemeriksaan='Sesuai' THEN 1 ELSE 0 END, ABS(Selisih) DESC, Tanggal, KodeTransaksi", request)
            result.Jurnal = FillTable(conn, BuildJurnalSql(), request)
            ' Ledger balance up to and including the end date: adding one day and comparing with <
            ' also keeps entries timestamped later on that day.
            result.SaldoGl = ExecuteDecimal(conn, "SELECT COALESCE(SUM(COALESCE(D,0)-COALESCE(K,0)),0) FROM vwprabukubesar WHERE TRIM(kodeakun)=@kodeakun AND tanggal<DATE_ADD(@tanggalakhir,INTERVAL 1 DAY)", request)
            ' The receivable total comes from the outstanding list, the same source the
            ' per-customer grid compares against.
            result.SaldoPelanggan = ExecuteDecimal(conn, "SELECT COALESCE(SUM(NilaiPiutangPelanggan),0) FROM (" & listPelangganOutstandingSql & ") x", request)
            Return result
        End Using
    End Function

    ''' <summary>
    ''' Looks the column up in information_schema for the connection's current database; COUNT(*)
    ''' yields 0 rather than null when nothing matches.
    ''' </summary>
    Private Function DatabaseColumnExists(ByVal conn As MySqlConnection,
                                          ByVal tableName As String,
                                          ByVal columnName As String) As Boolean
        Using cmd As New MySqlCommand("SELECT COUNT(*) FROM information_schema.COLUMNS " &
                                      "WHERE TABLE_SCHEMA=DATABASE() AND TABLE_NAME=@tableName AND COLUMN_NAME=@columnName",
                                      conn)
            cmd.Parameters.AddWithValue("@tableName", tableName)
            cmd.Parameters.AddWithValue("@columnName", columnName)
            Return Convert.ToInt32(cmd.ExecuteScalar()) > 0
        End Using
    End Function

    ''' <summary>
    ''' Builds one row per movement on the selected account from four sources: sales invoices as
    ''' debits, third-party receivables as debits, sales returns that reduce invoices (status
    ''' KREDIT, LUNAS or TUNAI, treated as KREDIT when null) as credits, and payment details. No
    ''' date filter is applied here; callers filter on Tanggal.
    ''' </summary>
    Private Function BuildRawTransactionsSql(ByVal hasPiutangPihakKetigaDlt As Boolean) As String
        Dim pkPurchases As String = If(hasPiutangPihakKetigaDlt, " AND COALESCE(pt.dlt,'0')='0'", "")
        Dim pkPayments As String = If(hasPiutangPihakKetigaDlt, " AND COALESCE(pt2.dlt,'0')='0'", "")
        ' A payment detail counts as using a return when its status is RETUR or the referenced
        ' document code starts with SR.
        Dim returPayment As String = "(UPPER(COALESCE(d.status,''))='RETUR' OR LEFT(COALESCE(d.kodesi,''),2)='SR')"
        ' Return nominal is the absolute value of the first non-zero of returan, totalbayar and
        ' totalfaktur, or 0.
        Dim returNominal As String = "ABS(COALESCE(NULLIF(d.returan,0),NULLIF(d.totalbayar,0),NULLIF(d.totalfaktur,0),0))"
        ' Signed payment amount: for return usage, bayar if non-zero, otherwise the negated return
        ' nominal; for ordinary payments, bayar plus discount. A non-negative amount becomes a
        ' credit and a negative one a debit. For example, bayar 900 with potongan 100 gives
        ' K=1000, while a return usage with bayar 0 and returan 250 gives -250 and so D=250.
        Dim paymentAmount As String = "CASE WHEN " & returPayment & " THEN COALESCE(NULLIF(d.bayar,0),(0-" & returNominal & ")) " &
                                      "ELSE (COALESCE(d.bayar,0)+COALESCE(d.potongan,0)) END"

        ' The first SELECT fixes the column names for the whole UNION ALL. For payment rows, the
        ' customer is taken from the referenced invoice, then the return, then the third-party
        ' receivable matched on d.kodesi, with empty codes skipped through NULLIF; the name falls
        ' back to the one stored on the detail.
        Return "SELECT s.kodepelanggan,p.namapelanggan,s.kodesi AS KodeTransaksi,s.tanggalfaktur AS Tanggal," & _
               "CONCAT('PENJUALAN - ',p.namapelanggan) AS Keterangan,COALESCE(v.total,0) AS D,0 AS K,s.kodeakuntotal AS KodeAkun " & _
               "FROM trsiheader s JOIN vwsiheader v ON v.kodesi=s.kodesi JOIN mspelanggan p ON p.kodepelanggan=s.kodepelanggan " & _
               "WHERE COALESCE(s.dlt,'0')='0' AND TRIM(COALESCE(s.kodeakuntotal,''))=@kodeakun " & _
               "UNION ALL SELECT pt.kodepelanggan,p.namapelanggan,pt.kodepiutang,pt.tanggal,CONCAT('PIUTANG PIHAK KETIGA - ',p.namapelanggan)," & _
               "COALESCE(pt.total,0),0,pt.kodeakunpiutang FROM trpiutangpihakketiga pt " & _
               "JOIN mspelanggan p ON p.kodepelanggan=pt.kodepelanggan " & _
               "WHERE TRIM(COALESCE(pt.kodeakunpiutang,''))=@kodeakun" & pkPurchases & " " & _
               "UNION ALL SELECT r.kodepelanggan,p.namapelanggan,r.kodesr,r.tanggalfaktur,CONCAT('RETUR PENJUALAN - ',p.namapelanggan),0,ABS(COALESCE(vr.total,0)),r.kodeakuntotal " & _
               "FROM trsrheader r JOIN vwsrheader vr ON vr.kodesr=r.kodesr JOIN mspelanggan p ON p.kodepelanggan=r.kodepelanggan " & _
               "WHERE COALESCE(r.dlt,'0')='0' AND UPPER(COALESCE(r.potongfaktur,'Y'))='Y' " & _
               "AND UPPER(COALESCE(r.statuspotongfaktur,'KREDIT')) IN ('KREDIT','LUNAS','TUNAI') " & _
               "AND TRIM(COALESCE(r.kodeakuntotal,''))=@kodeakun " & _
               "UNION ALL SELECT COALESCE(NULLIF(s.kodepelanggan,''),NULLIF(r2.kodepelanggan,''),NULLIF(pt2.kodepelanggan,''),'')," & _
               "COALESCE(NULLIF(p.namapelanggan,''),d.namapelanggan,''),h.kodesh,h.tanggal," & _
               "CONCAT(CASE WHEN " & returPayment & " THEN 'PEMAKAIAN RETUR PENJUALAN - ' ELSE 'PEMBAYARAN PIUTANG - ' END," & _
               "COALESCE(NULLIF(p.namapelanggan,''),d.namapelanggan,'')),CASE WHEN (" & paymentAmount & ")<0 THEN ABS(" & paymentAmount & ") ELSE 0 END," & _
               "CASE WHEN (" & paymentAmount & ")>=0 THEN ABS(" & paymentAmount & ") ELSE 0 END,d.kodeakun " & _
               "FROM trshheader h JOIN trshdetail d ON d.kodesh=h.kodesh " & _
               "LEFT JOIN trsiheader s ON s.kodesi=d.kodesi AND COALESCE(s.dlt,'0')='0' " & _
               "LEFT JOIN trsrheader r2 ON r2.kodesr=d.kodesi AND COALESCE(r2.dlt,'0')='0' " & _
               "LEFT JOIN trpiutangpihakketiga pt2 ON pt2.kodepiutang=d.kodesi" & pkPayments & " " & _
               "LEFT JOIN mspelanggan p ON p.kodepelanggan=COALESCE(NULLIF(s.kodepelanggan,''),NULLIF(r2.kodepelanggan,''),NULLIF(pt2.kodepelanggan,'')) " & _
               "WHERE COALESCE(h.dlt,'0')='0' AND COALESCE(d.dlt,'0')='0' " & _
               "AND (COALESCE(d.bayar,0)<>0 OR COALESCE(d.potongan,0)<>0 OR (" & returPayment & " AND " & returNominal & "<>0)) " & _
               "AND TRIM(COALESCE(d.kodeakun,''))=@kodeakun"
    End Function

    ''' <summary>
    ''' Nets each customer's movements per transaction code and account into NilaiPiutangPelanggan
    ''' as debit minus credit. Name, date and description use MAX because the grouped rows may
    ''' differ; for example, two details of one payment with K=300 and K=200 give -500.
    ''' </summary>
    Private Function BuildRawGroupedSql(ByVal hasPiutangPihakKetigaDlt As Boolean) As String
        Return "SELECT kodepelanggan,MAX(namapelanggan) AS namapelanggan,KodeTransaksi,MAX(Tanggal) AS Tanggal," & _
               "MAX(Keterangan) AS Keterangan,KodeAkun,SUM(COALESCE(D,0)-COALESCE(K,0)) AS NilaiPiutangPelanggan " & _
               "FROM (" & BuildRawTransactionsSql(hasPiutangPihakKetigaDlt) & ") raw GROUP BY kodepelanggan,KodeTransaksi,KodeAkun"
    End Function

    Private Function BuildListPelangganOutstandingSql(ByVal hasPiutangPihakKetigaDlt As Boolean) As String
        ' Third-party receivable soft-delete filter, included only when the dlt column exists.
        Dim pkSales As String = If(hasPiutangPihakKetigaDlt, " AND COALESCE(p3.dlt,'0')='0'", "")

        Return "SELECT v.KodePelanggan,v.NamaPelanggan,COALESCE(pit.Piutang,0) AS NilaiPiutangPelanggan " & _
               "FROM vwpelanggan v LEFT JOIN (" & _
               "SELECT p.kodepelanggan," & _
               "GREATEST(COALESCE(p.pi_jt,0)-COALESCE(r.retur_kredit,0),0)+" & _
               "GREATEST(COALESCE(p.pi_belum_jt,0)-GREATEST(COALESCE(r.retur_kredit,0)-COALESCE(p.pi_jt,0),0),0) AS Piutang " & _
               "FROM (SELECT x.kodepelanggan," & _
               "COALESCE(SUM(CASE WHEN DATE(x.tanggaljatuhtempo)<=@tanggalakhir THEN GREATEST(COALESCE(x.total,0)-COALESCE(b.total_bayar,0),0) ELSE 0 END),0) AS pi_jt," & _
               "COALESCE(SUM(CASE WHEN DATE(x.tanggaljatuhtempo)>@tanggalakhir THEN GREATEST(COALESCE(x.total,0)-COALESCE(b.total_bayar,0),0) ELSE 0 END),0) AS pi_belum_jt " & _
               "FROM (SELECT vpi.kodepelanggan,vpi.kodesi,vpi.tanggaljatuhtempo,COALESCE(vpi.total,0) AS total " & _
               "FROM vwlistpiutang vpi WHERE DATE(vpi.tanggalfaktur)<=@tanggalakhir " & _
               "UNION ALL SELECT p3.kodepelanggan,p3.kodepiutang,COALESCE(p3.tanggalJT,p3.tanggal),COALESCE(p3.total,0) " & _
               "FROM trpiutangpihakketiga p3 WHERE COALESCE(UPPER(p3.carapembayaran),'KREDIT')<>'LUNAS' " & _
               "AND DATE(p3.tanggal)<=@tanggalakhir" & pkSales & ") x " & _
               "LEFT JOIN (SELECT d.kodesi,SUM(COALESCE(d.bayar,0)+COALESCE(d.potongan,0)) AS total_bayar " & _
               "FROM trshdetail d JOIN trshheader h ON h.kodesh=d.kodesh " & _
               "WHERE COALESCE(h.dlt,'0')='0' AND COALESCE(d.dlt,'0')='0' AND DATE(h.tanggal)<=@tanggalakhir " & _
               "AND NOT (UPPER(COALESCE(d.status,''))='RETUR' OR LEFT(COALESCE(d.kodesi,''),2)='SR') " & _
               "GROUP BY d.kodesi) b ON b.kodesi=x.kodesi " & _
               "WHERE GREATEST(COALESCE(x.total,0)-COALESCE(b.total_bayar,0),0)>0 GROUP BY x.kodepelanggan) p " & _
               "LEFT JOIN (SELECT y.kodepelanggan,COALESCE(SUM(y.sisa_retur),0) AS retur_kredit " & _
               "FROM (SELECT r.kodepelanggan,GREATEST(ABS(COALESCE(r.total,0))-COALESCE(u.total_pakai,0),0) AS sisa_retur " & _
               "FROM trsrheader r LEFT JOIN (SELECT d.kodesi,SUM(ABS(COALESCE(d.bayar,0))) AS total_pakai " & _
               "FROM trshdetail d JOIN trshheader h ON h.kodesh=d.kodesh " & _
               "WHERE COALESCE(h.dlt,'0')='0' AND COALESCE(d.dlt,'0')='0' AND DATE(h.tanggal)<=@tanggalakhir " & _
               "AND (UPPER(COALESCE(d.status,''))='RETUR' OR LEFT(COALESCE(d.kodesi,''),2)='SR') " & _
               "GROUP BY d.kodesi) u ON u.kodesi=r.kodesr " & _
               "WHERE COALESCE(r.dlt,'0')='0' AND DATE(r.tanggalfaktur)<=@tanggalakhir " & _
               "AND UPPER(COALESCE(r.potongfaktur,'Y'))='Y') y WHERE y.sisa_retur>0.01 GROUP BY y.kodepelanggan) r ON r.kodepelanggan=p.kodepelanggan) pit " & _
               "ON pit.kodepelanggan=v.KodePelanggan " & _
               "WHERE CASE WHEN UPPER(CONVERT(COALESCE(v.aktif,'') USING utf8mb4)) IN ('AKTIF','Y','1') THEN 'AKTIF' ELSE 'TIDAK' END='AKTIF'"
    End Function

    ''' <summary>
    ''' Ledger totals per posting code and trimmed account up to the end date, netted as debit minus
    ''' credit; kodeph is the key matched against subledger transaction codes.
    ''' </summary>
    Private Function BuildGlGroupedSql() As String
        Return "SELECT kodeph AS KodeTransaksi,TRIM(kodeakun) AS KodeAkun,MAX(tanggal) AS Tanggal," & _
               "MAX(COALESCE(keterangan,'')) AS Keterangan,SUM(COALESCE(D,0)-COALESCE(K,0)) AS NilaiGL " & _
               "FROM vwprabukubesar WHERE TRIM(kodeakun)=@kodeakun AND tanggal<DATE_ADD(@tanggalakhir,INTERVAL 1 DAY) " & _
               "GROUP BY kodeph,TRIM(kodeakun)"
    End Function

    ''' <summary>
    ''' Compares each customer-document row with the ledger group of the same code and account. When
    ''' a document is split among customers, the ledger amount is shared by each customer's part of
    ''' the document total: ledger 1000 with customers at 600 and 400 gives 600 and 400. A document
    ''' total within 0.01 of zero gives a share of 0. The second branch adds ledger groups with no
    ''' subledger row up to the end date as 'Hanya di GL' under an empty customer code.
    ''' </summary>
    Private Function BuildDocumentSql(ByVal hasPiutangPihakKetigaDlt As Boolean) As String
        Dim rawGrouped As String = BuildRawGroupedSql(hasPiutangPihakKetigaDlt)
        ' Document totals across all customers, used as the denominator of the share; this
        ' subquery has no date filter.
        Dim totalPelanggan As String = "SELECT KodeTransaksi,KodeAkun,SUM(NilaiPiutangPelanggan) AS TotalDokumen FROM (" & rawGrouped & ") rt GROUP BY KodeTransaksi,KodeAkun"
        Dim glGrouped As String = BuildGlGroupedSql()

        Return "SELECT x.kodepelanggan AS KodePelanggan,x.namapelanggan AS NamaPelanggan,x.KodeTransaksi,x.Tanggal,x.Keterangan,x.KodeAkun," &
               "ROUND(x.NilaiPiutangPelanggan,2) AS NilaiPiutangPelanggan," &
               "ROUND(COALESCE(g.NilaiGL,0)*CASE WHEN ABS(COALESCE(t.TotalDokumen,0))<=0.01 THEN 0 ELSE x.NilaiPiutangPelanggan/t.TotalDokumen END,2) AS NilaiGL," &
               "ROUND((COALESCE(g.NilaiGL,0)*CASE WHEN ABS(COALESCE(t.TotalDokumen,0))<=0.01 THEN 0 ELSE x.NilaiPiutangPelanggan/t.TotalDokumen END)-x.NilaiPiutangPelanggan,2) AS Selisih," &
               "CASE WHEN g.KodeTransaksi IS NULL THEN 'Hanya di Piutang Pelanggan' " &
               "WHEN ABS((COALESCE(g.NilaiGL,0)*CASE WHEN ABS(COALESCE(t.TotalDokumen,0))<=0.01 THEN 0 ELSE x.NilaiPiutangPelanggan/t.TotalDokumen END)-x.NilaiPiutangPelanggan)<=0.01 THEN 'Sesuai' ELSE 'Nilai Berbeda' END AS StatusPemeriksaan " &
               "FROM (" & rawGrouped & ") x " &
               "LEFT JOIN (" & totalPelanggan & ") t ON t.KodeTransaksi=x.KodeTransaksi AND t.KodeAkun=x.KodeAkun " &
               "LEFT JOIN (" & glGrouped & ") g ON g.KodeTransaksi=x.KodeTransaksi AND g.KodeAkun=x.KodeAkun " &
               "WHERE x.Tanggal<DATE_ADD(@tanggalakhir,INTERVAL 1 DAY) " &
               "UNION ALL " &
               "SELECT '' AS KodePelanggan,'TANPA PELANGGAN' AS NamaPelanggan,g.KodeTransaksi,g.Tanggal,g.Keterangan,g.KodeAkun," &
               "0 AS NilaiPiutangPelanggan,ROUND(g.NilaiGL,2) AS NilaiGL,ROUND(g.NilaiGL,2) AS Selisih,'Hanya di GL' AS StatusPemeriksaan " &
               "FROM (" & glGrouped & ") g " &
               "LEFT JOIN (SELECT DISTINCT KodeTransaksi,KodeAkun FROM (" & rawGrouped & ") rx WHERE rx.Tanggal<DATE_ADD(@tanggalakhir,INTERVAL 1 DAY)) x ON x.KodeTransaksi=g.KodeTransaksi AND x.KodeAkun=g.KodeAkun " &
               "WHERE x.KodeTransaksi IS NULL"
    End Function

    ''' <summary>
    ''' Ledger amounts are the shared document values summed by customer code, with ledger-only rows
    ''' landing under an empty code; the receivable side comes from the outstanding list, not the
    ''' document rows. The UNION ALL with an anti-join keeps customers from either side, as MySQL
    ''' has no FULL OUTER JOIN, and customers found only in the list get NilaiGL 0.
    ''' </summary>
    Private Function BuildPelangganSql(ByVal documentSql As String, ByVal listPelangganSql As String) As String
        Dim glPelanggan As String = "SELECT KodePelanggan,MAX(NamaPelanggan) AS NamaPelanggan,ROUND(SUM(NilaiGL),2) AS NilaiGL FROM (" & documentSql & ") d GROUP BY KodePelanggan"
        Dim gabungan As String = "SELECT g.KodePelanggan,COALESCE(NULLIF(g.NamaPelanggan,''),NULLIF(l.NamaPelanggan,''),'TANPA PELANGGAN') AS NamaPelanggan,g.NilaiGL,COALESCE(l.NilaiPiutangPelanggan,0) AS NilaiPiutangPelanggan " &
                                 "FROM (" & glPelanggan & ") g LEFT JOIN (" & listPelangganSql & ") l ON l.KodePelanggan=g.KodePelanggan " &
                                 "UNION ALL SELECT l.KodePelanggan,l.NamaPelanggan,0 AS NilaiGL,l.NilaiPiutangPelanggan " &
                                 "FROM (" & listPelangganSql & ") l LEFT JOIN (" & glPelanggan & ") g ON g.KodePelanggan=l.KodePelanggan " &
                                 "WHERE g.KodePelanggan IS NULL"
        ' Differences within 0.01 are 'Sesuai' and others 'Perlu Diperiksa'; mismatches sort first
        ' by largest absolute difference, then by name.
        Return "SELECT x.KodePelanggan,x.NamaPelanggan,ROUND(x.NilaiGL,2) AS NilaiGL,ROUND(x.NilaiPiutangPelanggan,2) AS NilaiPiutangPelanggan," &
               "ROUND(x.NilaiGL-x.NilaiPiutangPelanggan,2) AS Selisih,CASE WHEN ABS(x.NilaiGL-x.NilaiPiutangPelanggan)<=0.01 THEN 'Sesuai' ELSE 'Perlu Diperiksa' END AS StatusPemeriksaan " &
               "FROM (" & gabungan & ") x ORDER BY CASE WHEN ABS(x.NilaiGL-x.NilaiPiutangPelanggan)<=0.01 THEN 1 ELSE 0 END,ABS(x.NilaiGL-x.NilaiPiutangPelanggan) DESC,x.NamaPelanggan"
    End Function

    ''' <summary>
    ''' Individual ledger lines for the journal tab, with the same account and date bounds as the
    ''' ledger totals, oldest first.
    ''' </summary>
    Private Function BuildJurnalSql() As String
        Return "SELECT kodeph AS KodeTransaksi,tanggal AS Tanggal,COALESCE(keterangan,'') AS Keterangan,TRIM(kodeakun) AS KodeAkun,ROUND(COALESCE(D,0),2) AS Debet,ROUND(COALESCE(K,0),2) AS Kredit,ROUND(COALESCE(D,0)-COALESCE(K,0),2) AS NilaiGL,COALESCE(objek,'') AS Objek,COALESCE(divisi,'') AS Divisi FROM vwprabukubesar WHERE TRIM(kodeakun)=@kodeakun AND tanggal<DATE_ADD(@tanggalakhir,INTERVAL 1 DAY) ORDER BY tanggal,kodeph"
    End Function

    ''' <summary>
    ''' Adds both parameters and a 300-second command timeout; the adapter uses the already open
    ''' connection and leaves it open for the next query.
    ''' </summary>
    Private Function FillTable(ByVal conn As MySqlConnection, ByVal sql As String, ByVal request As ReconciliationRequest) As DataTable
        Dim tbl As New DataTable()
        Using da As New MySqlDataAdapter(sql, conn)
            AddParameters(da.SelectCommand, request)
            da.SelectCommand.CommandTimeout = 300
            da.Fill(tbl)
        End Using
        Return tbl
    End Function

    Private Function ExecuteDecimal(ByVal conn As MySqlConnection, ByVal sql As String, ByVal request As ReconciliationRequest) As Decimal
        Using cmd As New MySqlCommand(sql, conn)
            AddParameters(cmd, request)
            cmd.CommandTimeout = 300
            Dim res As Object = cmd.ExecuteScalar()
            ' A null or DBNull scalar becomes 0 so the summary always has a number.
            If res Is Nothing OrElse IsDBNull(res) Then Return 0D
            Return Convert.ToDecimal(res)
        End Using
    End Function

    Private Sub AddParameters(ByVal cmd As MySqlCommand, ByVal request As ReconciliationRequest)
        cmd.Parameters.AddWithValue("@kodeakun", request.KodeAkun)
        cmd.Parameters.Add("@tanggalakhir", MySqlDbType.Date).Value = request.TanggalAkhir
    End Sub

    ''' <summary>
    ''' Runs on the UI thread. The wait form is closed and the controls re-enabled before any
    ''' message, so an error never leaves the form locked; on error the grids keep their previous
    ''' data.
    ''' </summary>
    Private Sub LoadWorker_RunWorkerCompleted(ByVal sender As Object,
                                              ByVal e As RunWorkerCompletedEventArgs)
        WaitFormHelper.CloseCenteredWait(waitForm)
        SetLoadingState(False)
        If e.Error IsNot Nothing Then
            XtraMessageBox.Show(e.Error.Message, "Buku Besar Pembantu Piutang Usaha",
                                MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            Dim result = DirectCast(e.Result, ReconciliationResult)
            gridPelanggan.DataSource = result.Pelanggan
            gridDokumen.DataSource = result.Dokumen
            gridJurnal.DataSource = result.Jurnal
            ' Formatting is reapplied after each binding; FormatGrid skips any field name the view
            ' has no column for.
            FormatGrid(viewPelanggan, {"NilaiGL", "NilaiPiutangPelanggan", "Selisih"})
            FormatGrid(viewDokumen, {"NilaiGL", "NilaiPiutangPelanggan", "Selisih"})
            FormatGrid(viewJurnal, {"Debet", "Kredit", "NilaiGL"})
            DisplaySummary(result)
        End If
        ' Serves a refresh queued during this run; StartLoad reads the lookup again, so the newest
        ' selection is used.
        If reloadRequested Then StartLoad()
    End Sub

    ''' <summary>
    ''' Makes the view read-only, gives each listed numeric column two-decimal display and one sum
    ''' footer, and formats Tanggal as day/month/year.
    ''' </summary>
    Private Sub FormatGrid(ByVal view As GridView,
                           ByVal numericFields As IEnumerable(Of String))
        view.OptionsBehavior.Editable = False
        Koneksi.ApplyGridHeaderCaps(view)
        For Each fieldName In numericFields
            Dim column = view.Columns.ColumnByFieldName(fieldName)
            If column IsNot Nothing Then
                column.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                column.DisplayFormat.FormatString = "N2"
                ' Clearing first keeps repeated loads from stacking extra sum items on the same
                ' column.
                column.Summary.Clear()
                column.Summary.Add(SummaryItemType.Sum, fieldName, "{0:n2}")
            End If
        Next

        Dim tanggalColumn = view.Columns.ColumnByFieldName("Tanggal")
        If tanggalColumn IsNot Nothing Then
            tanggalColumn.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
            tanggalColumn.DisplayFormat.FormatString = "dd/MM/yyyy"
        End If

        ' Best fit measures at most 200 rows, which bounds its cost on large results.
        view.BestFitMaxRowCount = 200
        view.BestFitColumns()
    End Sub

    ''' <summary>
    ''' The difference is ledger minus customer balance rounded to two decimals, and it uses the
    ''' same 0.01 tolerance as the SQL. For example, 1,500.00 against 1,499.50 gives 0.50 and a red
    ''' PERLU DIPERIKSA.
    ''' </summary>
    Private Sub DisplaySummary(ByVal result As ReconciliationResult)
        Dim selisih As Decimal = Math.Round(result.SaldoGl - result.SaldoPelanggan, 2)
        lblGlValue.Text = result.SaldoGl.ToString("N2")
        lblPelangganValue.Text = result.SaldoPelanggan.ToString("N2")
        lblSelisihValue.Text = selisih.ToString("N2")
        lblStatusValue.Text = If(Math.Abs(selisih) <= 0.01D, "SESUAI", "PERLU DIPERIKSA")
        Dim statusColor As Color = If(Math.Abs(selisih) <= 0.01D,
                                      Color.ForestGreen, Color.Firebrick)
        lblStatusValue.Appearance.ForeColor = statusColor
        lblSelisihValue.Appearance.ForeColor = statusColor
    End Sub

    ''' <summary>
    ''' Shared by the customer and document views; the journal view has no status column and is not
    ''' attached. Negative row handles are not data rows and are skipped, and any status other than
    ''' exactly 'Sesuai' is tinted.
    ''' </summary>
    Private Sub Comparison_RowCellStyle(ByVal sender As Object,
                                        ByVal e As RowCellStyleEventArgs)
        Dim view = DirectCast(sender, GridView)
        If e.RowHandle < 0 Then Exit Sub

        Dim status As String = Convert.ToString(view.GetRowCellValue(e.RowHandle, "StatusPemeriksaan"))
        If status <> "Sesuai" Then
            e.Appearance.BackColor = Color.MistyRose
            e.Appearance.ForeColor = Color.Firebrick
        End If
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As Object,
                                 ByVal e As EventArgs) Handles btnRefresh.Click
        StartLoad()
    End Sub

    Private Sub btnExcel_Click(ByVal sender As Object,
                               ByVal e As EventArgs) Handles btnExcel.Click
        ' Previews the grid of the active tab; any tab other than the customer and document tabs
        ' falls through to the journal grid.
        If tabControl.SelectedTabPage Is tabPelanggan Then
            gridPelanggan.ShowRibbonPrintPreview()
        ElseIf tabControl.SelectedTabPage Is tabDokumen Then
            gridDokumen.ShowRibbonPrintPreview()
        Else
            gridJurnal.ShowRibbonPrintPreview()
        End If
    End Sub

    Private Sub btnKeluar_Click(ByVal sender As Object,
                                ByVal e As EventArgs) Handles btnKeluar.Click
        If XtraMessageBox.Show("Yakin ingin keluar dari Buku Besar Pembantu Piutang Usaha?",
                               "Exit", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            Close()
        End If
    End Sub

    ''' <summary>
    ''' Inputs copied from the UI before the worker starts.
    ''' </summary>
    Private Class ReconciliationRequest
        Public Property KodeAkun As String
        Public Property TanggalAkhir As Date
    End Class

    ''' <summary>
    ''' Output of one load: the three grid tables plus the two totals used by the summary labels.
    ''' </summary>
    Private Class ReconciliationResult
        Public Property Pelanggan As DataTable
        Public Property Dokumen As DataTable
        Public Property Jurnal As DataTable
        Public Property SaldoGl As Decimal
        Public Property SaldoPelanggan As Decimal
    End Class
End Class
