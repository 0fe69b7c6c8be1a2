' Runs a receivable-payment entry form: it fills the customer, account and RTP lookups, lists the
' chosen customer's open sales invoices (SI) and sales returns (SR) as choices for the grid's Kode
' column, and fills each grid row's date, totals, amount paid so far and account codes when a code
' is picked. A whole set of rows can also be loaded from the detail rows of an RTP. The fields
' kode_akun_kas and kode_akun_piutang_default are shared defaults for query parameters and for
' rows with empty account columns, and a per-document account cache avoids repeated header
' lookups. TextEdit1 holds the receipt code, which uniqueness checks exclude so that the receipt
' being edited does not block itself. Run pilihNotaPiutang after a customer is chosen so row
' filling can read cached lookup rows, and run NormalisasiKodeAkunSebelumSimpan before saving so
' every row has both account codes.
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports MySql.Data.MySqlClient
Partial Public Class FPembayaranPiutangEdit
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Payment-side account code; it fills the KodeAkunBayar column of RTP-loaded rows and replaces
    ''' empty KodeAkunBayar cells in grid rows.
    ''' </summary>
    Private kode_akun_kas As String
    Private kode_akun_piutang_default As String
    ''' <summary>
    ''' True only while PopulatePiutangRowByKode is writing row cells; its Finally resets the flag
    ''' even if a cell write throws.
    ''' </summary>
    Private _updatingGrid As Boolean
    ' Cache akun dokumen SI/SR agar tidak query berulang saat row status/edit berubah.
    Private ReadOnly _cacheKodeAkunDokumen As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

    ''' <summary>
    ''' RTP picker; isiLookupRTP fills it with RTP codes, and loadDataDariRTP reads the chosen one.
    ''' </summary>
    Friend WithEvents SearchLookUpEdit2 As DevExpress.XtraEditors.SearchLookUpEdit

    ''' <summary>
    ''' Pass tampilkanPesan = False to skip the "choose an RTP" and "already used" popups when the
    ''' call is not a direct user action.
    ''' </summary>
    Private Sub loadDataDariRTP(Optional tampilkanPesan As Boolean = True)
        If SearchLookUpEdit2 Is Nothing OrElse SearchLookUpEdit2.EditValue Is Nothing Then
            If tampilkanPesan Then PopupHelper.Show("Pilih RTP terlebih dahulu.")
            Exit Sub
        End If

        Try
            Dim kodeRTP As String = GetSelectedKodeRtp()
            ' The RTP is checked again at load time and, if it is already taken, the lookup is
            ' rebuilt so the used code drops out of the list.
            If Not ValidasiRtpMasihBisaDipakai(kodeRTP) Then
                If tampilkanPesan Then PopupHelper.Show("RTP tersebut sudah dipakai di pelunasan lain.")
                isiLookupRTP()
                Exit Sub
            End If

            Call Koneksi.bukaDB()
            Dim tabel As New DataTable()
            ' Return rows (status RETUR or a code starting with SR) get a negative TotalBayar no
            ' matter how returan is signed: returan 150000 or -150000 both give -150000. Rows
            ' without an account take the default receivable account, every row gets the cash
            ' account as KodeAkunBayar, and deleted detail rows (dlt other than '0') are left out.
            Dim query As String = "select d.kodesi as Kode, d.tanggal as TanggalFaktur, d.namapelanggan as Pelanggan, (case when upper(ifnull(d.status,''))='RETUR' or left(ifnull(d.kodesi,''),2)='SR' then (0-abs(ifnull(d.returan,0))) else d.totalfaktur end) as TotalBayar, d.totalbayar as Bayar, d.bayar as NominalBayar, IFNULL(NULLIF(d.kodeakun,''), @kodeakunpiutang) as KodeAkun, @kodeakunbayar as KodeAkunBayar, d.status as Status from trrtpdetail d where d.kodertp=@kodertp and ifnull(d.dlt,'0')='0'"

            Using da As New MySqlDataAdapter(query, Koneksi.sqlConnection)
                da.SelectCommand.Parameters.AddWithValue("@kodertp", kodeRTP)
                da.SelectCommand.Parameters.AddWithValue("@kodeakunpiutang", If(kode_akun_piutang_default, "").Trim())
                da.SelectCommand.Parameters.AddWithValue("@kodeakunbayar", kode_akun_kas)
                da.Fill(tabel)
            End Using

            ' This replaces the grid's whole data source, so rows entered earlier are dropped; the
            ' column aliases match CreatePembayaranPiutangTable, so the same grid columns still
            ' bind.
            GridControl1.DataSource = tabel
            Koneksi.ApplyGridHeaderCaps(GridView1)

            ' Format
            If GridView1.Columns("TanggalFaktur") IsNot Nothing Then
                GridView1.Columns("TanggalFaktur").DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                GridView1.Columns("TanggalFaktur").DisplayFormat.FormatString = "dd-MM-yyyy"
            End If
            If GridView1.Columns("TotalBayar") IsNot Nothing Then
                GridView1.Columns("TotalBayar").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                GridView1.Columns("TotalBayar").DisplayFormat.FormatString = "N0"
            End If
            If GridView1.Columns("Bayar") IsNot Nothing Then
                GridView1.Columns("Bayar").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                GridView1.Columns("Bayar").DisplayFormat.FormatString = "N0"
            End If
            If GridView1.Columns("NominalBayar") IsNot Nothing Then
                GridView1.Columns("NominalBayar").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                GridView1.Columns("NominalBayar").DisplayFormat.FormatString = "N0"
            End If
            GridView1.BestFitColumns()
            kalkulasitotal()
        Catch ex As Exception
            PopupHelper.Show(ex.Message)
        Finally
            Call Koneksi.TutupDB()
        End Try
    End Sub

    ''' <summary>
    ''' Sets EditValue to the data-source row's own stored value when a match is found after
    ''' trimming and ignoring case (for example " 1101 " matches 1101), so the lookup recognises the
    ''' row and shows its name. A DataView source is searched through its table, and the first
    ''' column is used when no ValueMember is set. With no match the raw code is assigned. An empty
    ''' code leaves the value unchanged.
    ''' </summary>
    Private Sub SetLookupAkunValue(lookup As LookUpEdit, kodeAkun As String)
        If lookup Is Nothing OrElse String.IsNullOrWhiteSpace(kodeAkun) Then Exit Sub

        Dim target As String = kodeAkun.Trim()
        Dim dsObj As Object = lookup.Properties.DataSource
        Dim dt As DataTable = TryCast(dsObj, DataTable)
        If dt Is Nothing Then
            Dim dv As DataView = TryCast(dsObj, DataView)
            If dv IsNot Nothing Then dt = dv.Table
        End If

        Dim valueMember As String = lookup.Properties.ValueMember
        If String.IsNullOrWhiteSpace(valueMember) AndAlso dt IsNot Nothing AndAlso dt.Columns.Count > 0 Then
            valueMember = dt.Columns(0).ColumnName
        End If

        If dt IsNot Nothing AndAlso Not String.IsNullOrWhiteSpace(valueMember) AndAlso dt.Columns.Contains(valueMember) Then
            For Each row As DataRow In dt.Rows
                If Convert.ToString(row(valueMember)).Trim.Equals(target, StringComparison.OrdinalIgnoreCase) Then
                    lookup.EditValue = row(valueMember)
                    Exit Sub
                End If
            Next
        End If

        lookup.EditValue = kodeAkun
    End Sub

    ''' <summary>
    ''' A null EditValue converts to an empty string and then takes defaultValue; the result is
    ''' always trimmed, and a Nothing default returns "".
    ''' </summary>
    Private Function GetLookupKodeAkun(lookup As LookUpEdit, Optional defaultValue As String = "") As String
        If lookup Is Nothing Then Return defaultValue

        Dim kode As String = Convert.ToString(lookup.EditValue).Trim()
        If String.IsNullOrWhiteSpace(kode) Then kode = defaultValue
        Return If(kode, "").Trim()
    End Function

    ' Ambil akun dokumen dari header SI/SR jika row lama tidak punya KodeAkun.
    Private Function ResolveKodeAkunDokumen(kodeDokumen As String, Optional kodeAkunSaatIni As String = "") As String
        ' Resolution order: the code the row already has, then the cache, then the SI or SR
        ' header, then the default receivable account.
        Dim resolved As String = If(kodeAkunSaatIni, "").Trim()
        If Not String.IsNullOrWhiteSpace(resolved) Then Return resolved

        Dim key As String = If(kodeDokumen, "").Trim()
        ' Without a document code the default is returned directly and nothing is cached.
        If String.IsNullOrWhiteSpace(key) Then Return If(kode_akun_piutang_default, "").Trim()

        If _cacheKodeAkunDokumen.ContainsKey(key) Then
            resolved = If(_cacheKodeAkunDokumen(key), "").Trim()
            ' The default is applied again in case the cached entry was stored while the default
            ' was still empty.
            If String.IsNullOrWhiteSpace(resolved) Then resolved = If(kode_akun_piutang_default, "").Trim()
            Return resolved
        End If

        Try
            Call Koneksi.bukaDB()
            Dim query As String
            ' A code starting with SR (any case) is looked up in the sales-return header; any
            ' other code is looked up in the sales-invoice header.
            If key.StartsWith("SR", StringComparison.OrdinalIgnoreCase) Then
                query = "select ifnull(kodeakuntotal,'') from trsrheader where kodesr=@kode limit 1"
            Else
                query = "select ifnull(kodeakuntotal,'') from trsiheader where kodesi=@kode limit 1"
            End If

            Using cmd As New MySqlCommand(query, Koneksi.sqlConnection)
                cmd.Parameters.AddWithValue("@kode", key)
                resolved = Convert.ToString(cmd.ExecuteScalar()).Trim()
            End Using
        Catch ex As Exception
            PopupHelper.Show(ex.Message)
            Return ""
        Finally
            Call Koneksi.TutupDB()
        End Try

        If String.IsNullOrWhiteSpace(resolved) Then
            resolved = If(kode_akun_piutang_default, "").Trim()
        End If

        ' The value is cached after the default is applied, so for the rest of the form's life a
        ' document without a header account keeps the default that was current at this point.
        _cacheKodeAkunDokumen(key) = resolved
        Return resolved
    End Function

    ''' <summary>
    ''' Loops over the data rows only (the new-item row is not counted) and skips rows without a
    ''' document code. Each row's KodeAkun is rewritten with the resolved account, and an empty
    ''' KodeAkunBayar is filled with the cash account. It returns False at the first row that has no
    ''' account, so rows before that one are already changed.
    ''' </summary>
    Private Function NormalisasiKodeAkunSebelumSimpan() As Boolean
        Dim kodeAkunKas As String = If(kode_akun_kas, "").Trim()

        For i As Integer = 0 To GridView1.DataRowCount - 1
            Dim kodeDokumen As String = Convert.ToString(GridView1.GetRowCellValue(i, colKode)).Trim()
            If String.IsNullOrWhiteSpace(kodeDokumen) Then Continue For

            Dim kodeAkunDokumen As String = Convert.ToString(GridView1.GetRowCellValue(i, colKodeAkun)).Trim()
            kodeAkunDokumen = ResolveKodeAkunDokumen(kodeDokumen, kodeAkunDokumen)

            If String.IsNullOrWhiteSpace(kodeAkunDokumen) Then
                PopupHelper.Show("Kode akun piutang untuk dokumen " & kodeDokumen & " belum terisi. Cek setup akun Penjualan (KODE AKUN BAYAR) atau data transaksi sumber.")
                Return False
            End If

            GridView1.SetRowCellValue(i, colKodeAkun, kodeAkunDokumen)

            Dim kodeAkunBayar As String = Convert.ToString(GridView1.GetRowCellValue(i, colKodeAkunBayar)).Trim()
            If String.IsNullOrWhiteSpace(kodeAkunBayar) Then
                GridView1.SetRowCellValue(i, colKodeAkunBayar, kodeAkunKas)
            End If
        Next

        Return True
    End Function

    ''' <summary>
    ''' Lists only non-deleted, active customers (a null aktif counts as AKTIF), sorted by name, and
    ''' preselects the first one, which sets the customer used by getPiutang.
    ''' </summary>
    Sub isipelanggan()
        Dim dtPelanggan As New DataTable
        Try
            Call Koneksi.bukaDB()
            Koneksi.ds = New DataSet
            Koneksi.tabel = "select kodepelanggan as KodePelanggan, namapelanggan as NamaPelanggan, alamat as Alamat from mspelanggan where IFNULL(DLT,'0')='0' and UPPER(TRIM(IFNULL(aktif,'AKTIF')))='AKTIF' order by namapelanggan Asc"
            Using adapter As New MySqlDataAdapter(Koneksi.tabel, Koneksi.sqlConnection)
                adapter.Fill(dtPelanggan)
            End Using
            With SearchLookUpEdit1
                .Properties.DataSource = Nothing
                .Properties.DataSource = dtPelanggan
                ' Column 0 is KodePelanggan (the stored value) and column 1 is NamaPelanggan (the
                ' shown text).
                .Properties.ValueMember = dtPelanggan.Columns(0).ColumnName
                .Properties.DisplayMember = dtPelanggan.Columns(1).ColumnName
                .Properties.TextEditStyle = TextEditStyles.Standard
                .Properties.ImmediatePopup = True
            End With
            If dtPelanggan.Rows.Count > 0 Then SearchLookUpEdit1.EditValue = dtPelanggan.Rows(0).Item(0)
            Call Koneksi.TutupDB()
        Catch ex As Exception
            PopupHelper.Show(ex.Message)
            Call Koneksi.TutupDB()
        End Try
    End Sub

    Private Sub SearchLookUpEdit1_Enter(sender As Object, e As EventArgs) Handles SearchLookUpEdit1.Enter
        ' Selecting the whole text on entry makes typing replace the current customer text instead
        ' of adding to it.
        SearchLookUpEdit1.SelectAll()
    End Sub

    ''' <summary>
    ''' Binds one account table to both LookUpEdit1 and LookUpEdit2; AutoSearchColumnIndex 1 makes
    ''' typing search the account name, not the code.
    ''' </summary>
    Sub isiakun()
        Dim dtAkun As New DataTable
        Try
            Call Koneksi.bukaDB()
            Koneksi.ds = New DataSet
            Koneksi.tabel = "select kodeakun as KodeAkun, namaakun as NamaAkun from msakun order by kodeakun asc"
            Using adapter As New MySqlDataAdapter(Koneksi.tabel, Koneksi.sqlConnection)
                adapter.Fill(dtAkun)
            End Using
            With LookUpEdit1
                .Properties.DataSource = Nothing
                .Properties.DataSource = dtAkun
                .Properties.ValueMember = dtAkun.Columns(0).ColumnName
                .Properties.DisplayMember = dtAkun.Columns(1).ColumnName
                .Properties.AutoSearchColumnIndex = 1
                .Properties.BestFitMode = BestFitMode.BestFitResizePopup
                .Properties.BestFit()
            End With
            With LookUpEdit2
                .Properties.DataSource = Nothing
                .Properties.DataSource = dtAkun
                .Properties.ValueMember = dtAkun.Columns(0).ColumnName
                .Properties.DisplayMember = dtAkun.Columns(1).ColumnName
                .Properties.AutoSearchColumnIndex = 1
                .Properties.BestFitMode = BestFitMode.BestFitResizePopup
                .Properties.BestFit()
            End With
            Call Koneksi.TutupDB()
        Catch ex As Exception
            PopupHelper.Show(ex.Message)
            Call Koneksi.TutupDB()
        End Try
    End Sub

    ''' <summary>
    ''' Builds the Kode column editor from getPiutang, which filters on SearchLookUpEdit1's current
    ''' customer, so it must run again after the customer changes. Each call adds one more item to
    ''' GridControl1.RepositoryItems. PopulatePiutangRowByKode reads this editor's rows first.
    ''' </summary>
    Sub pilihNotaPiutang()
        Dim riLookUp As New RepositoryItemLookUpEdit
        riLookUp.DataSource = getPiutang()
        riLookUp.ValueMember = "Kode"
        riLookUp.DisplayMember = "Kode"
        riLookUp.Columns.Clear()
        riLookUp.Columns.Add(New LookUpColumnInfo("Kode", "Kode"))
        riLookUp.Columns.Add(New LookUpColumnInfo("TanggalFaktur", "TanggalFaktur"))
        riLookUp.Columns.Add(New LookUpColumnInfo("Total", "Total", 120, DevExpress.Utils.FormatType.Numeric, "n0", True, DevExpress.Utils.HorzAlignment.Far))
        riLookUp.BestFitMode = BestFitMode.BestFitResizePopup
        riLookUp.BestFit()
        riLookUp.SearchMode = DevExpress.XtraEditors.Controls.SearchMode.AutoSearch
        riLookUp.NullText = ""
        GridControl1.RepositoryItems.Add(riLookUp)
        colKode.ColumnEdit = riLookUp
    End Sub

    ''' <summary>
    ''' Empty schema whose column names and order match the RTP query aliases, so both sources bind
    ''' to the same grid columns.
    ''' </summary>
    Private Function CreatePembayaranPiutangTable() As DataTable
        Dim table As New DataTable()
        table.Columns.Add("Kode", GetType(String))
        table.Columns.Add("TanggalFaktur", GetType(DateTime))
        table.Columns.Add("Pelanggan", GetType(String))
        table.Columns.Add("TotalBayar", GetType(Decimal))
        table.Columns.Add("Bayar", GetType(Decimal))
        table.Columns.Add("NominalBayar", GetType(Decimal))
        table.Columns.Add("KodeAkun", GetType(String))
        table.Columns.Add("KodeAkunBayar", GetType(String))
        table.Columns.Add("Status", GetType(String))
        Return table
    End Function

    ''' <summary>
    ''' An existing DataTable, and the rows in it, is kept; a new empty table is created only when
    ''' the grid has no DataTable source.
    ''' </summary>
    Private Sub EnsureGridDataSourceTable()
        If TypeOf GridControl1.DataSource Is DataTable Then Return
        GridControl1.DataSource = CreatePembayaranPiutangTable()
        Koneksi.ApplyGridHeaderCaps(GridView1)
    End Sub

    ''' <summary>
    ''' The grid cell stores KodeAkun and shows NamaAkun for the payment-account column.
    ''' </summary>
    Sub pilihakunBayar()
        Dim riLookUp As New RepositoryItemLookUpEdit
        riLookUp.DataSource = getAkunBayar()
        riLookUp.ValueMember = "KodeAkun"
        riLookUp.DisplayMember = "NamaAkun"
        riLookUp.BestFitMode = BestFitMode.BestFitResizePopup
        riLookUp.BestFit()
        riLookUp.SearchMode = DevExpress.XtraEditors.Controls.SearchMode.AutoSearch
        riLookUp.NullText = ""
        GridControl1.RepositoryItems.Add(riLookUp)
        colKodeAkunBayar.ColumnEdit = riLookUp
    End Sub

    ''' <summary>
    ''' The first half lists open invoices from vwlistpiutang; for these, Bayar is the sum of
    ''' non-deleted payment details. The second half lists sales returns with an unused balance as a
    ''' negative Total: a return of 500000 with 200000 already used gives -300000. A return is
    ''' listed only when over 0.01 is left and potongfaktur is Y (null counts as Y).
    ''' </summary>
    Function getPiutang()
        Try
            Call Koneksi.bukaDB()
            Dim dtPiutang As New DataTable
            Dim query As String = "select p.kodesi as Kode, p.tanggalfaktur as TanggalFaktur, IFNULL(p.total,0) as Total, IFNULL((select sum(d.bayar) from trshdetail d where d.kodesi = p.kodesi and IFNULL(d.dlt,'0')='0'),0) as Bayar, IFNULL(NULLIF(h.kodeakuntotal,''), @kodeakunpiutang) as KodeAkun from vwlistpiutang p left join trsiheader h on h.kodesi = p.kodesi and IFNULL(h.dlt,'0')='0' where p.kodepelanggan = @kodepelanggan union all select r.kodesr as Kode, r.tanggalfaktur as TanggalFaktur, (0 - (abs(ifnull(r.total,0)) - ifnull(u.total_pakai,0))) as Total, 0 as Bayar, IFNULL(NULLIF(r.kodeakuntotal,''), @kodeakunpiutang) as KodeAkun from trsrheader r left join (select kodesi, sum(abs(ifnull(bayar,0))) as total_pakai from trshdetail where ifnull(dlt,'0')='0' and (upper(ifnull(status,''))='RETUR' or left(ifnull(kodesi,''),2)='SR') group by kodesi) u on u.kodesi=r.kodesr where ifnull(r.dlt,'0')='0' and r.kodepelanggan=@kodepelanggan and upper(ifnull(r.potongfaktur,'Y'))='Y' and (abs(ifnull(r.total,0)) - ifnull(u.total_pakai,0)) > 0.01 order by Kode asc"
            Dim cmd As New MySqlCommand(query, Koneksi.sqlConnection)
            cmd.Parameters.AddWithValue("@kodepelanggan", SearchLookUpEdit1.EditValue)
            cmd.Parameters.AddWithValue("@kodeakunpiutang", If(kode_akun_piutang_default, "").Trim())
            Dim reader As MySqlDataReader
            reader = cmd.ExecuteReader
            dtPiutang.Load(reader)
            Call Koneksi.TutupDB()
            Return dtPiutang
        Catch ex As Exception
            PopupHelper.Show(ex.Message)
            Call Koneksi.TutupDB()
        End Try
    End Function

    ''' <summary>
    ''' Fetches one document in the same shape as getPiutang, matched trimmed and
    ''' case-insensitively. It has no customer filter, and for SR codes no potongfaktur or
    ''' remaining-balance filter. Errors are ignored and return Nothing.
    ''' </summary>
    Private Function GetPiutangByKode(kodeSi As String) As DataRow
        If String.IsNullOrWhiteSpace(kodeSi) Then Return Nothing
        Try
            Call Koneksi.bukaDB()
            Dim dt As New DataTable()
            Dim query As String
            If kodeSi.Trim.StartsWith("SR", StringComparison.OrdinalIgnoreCase) Then
                query = "select r.kodesr as Kode, r.tanggalfaktur as TanggalFaktur, (0 - (abs(ifnull(r.total,0)) - ifnull(u.total_pakai,0))) as Total, 0 as Bayar, IFNULL(NULLIF(r.kodeakuntotal,''), @kodeakunpiutang) as KodeAkun from trsrheader r left join (select kodesi, sum(abs(ifnull(bayar,0))) as total_pakai from trshdetail where ifnull(dlt,'0')='0' and (upper(ifnull(status,''))='RETUR' or left(ifnull(kodesi,''),2)='SR') group by kodesi) u on u.kodesi=r.kodesr where upper(trim(r.kodesr)) = @kodesi and ifnull(r.dlt,'0')='0' limit 1"
            Else
                query = "select p.kodesi as Kode, p.tanggalfaktur as TanggalFaktur, IFNULL(p.total,0) as Total, IFNULL((select sum(d.bayar) from trshdetail d where d.kodesi = p.kodesi and IFNULL(d.dlt,'0')='0'),0) as Bayar, IFNULL(NULLIF(h.kodeakuntotal,''), @kodeakunpiutang) as KodeAkun from vwlistpiutang p left join trsiheader h on h.kodesi = p.kodesi and IFNULL(h.dlt,'0')='0' where upper(trim(p.kodesi)) = @kodesi limit 1"
            End If
            Using da As New MySqlDataAdapter(query, Koneksi.sqlConnection)
                da.SelectCommand.Parameters.AddWithValue("@kodesi", kodeSi.Trim.ToUpperInvariant)
                da.SelectCommand.Parameters.AddWithValue("@kodeakunpiutang", If(kode_akun_piutang_default, "").Trim())
                da.Fill(dt)
            End Using
            If dt.Rows.Count > 0 Then Return dt.Rows(0)
        Catch
        Finally
            Call Koneksi.TutupDB()
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' The unused return balance, leaving out detail rows of the receipt in TextEdit1 and never
    ''' below 0. Example: return 500000, 200000 used by other receipts and 100000 by this one gives
    ''' 300000. Any error gives 0.
    ''' </summary>
    Private Function GetReturNominalSaatEdit(kodeSr As String) As Decimal
        If String.IsNullOrWhiteSpace(kodeSr) Then Return 0D
        Try
            Call Koneksi.bukaDB()
            Dim query As String = "select GREATEST((ABS(IFNULL(h.total,0)) - IFNULL(u.total_pakai,0)),0) as nominalretur from trsrheader h left join (select kodesi, sum(abs(ifnull(bayar,0))) as total_pakai from trshdetail where ifnull(dlt,'0')='0' and kodesh<>@kodesh and (upper(ifnull(status,''))='RETUR' or left(ifnull(kodesi,''),2)='SR') group by kodesi) u on u.kodesi=h.kodesr where upper(trim(h.kodesr))=@kodesr and ifnull(h.dlt,'0')='0' limit 1"
            Using cmd As New MySqlCommand(query, Koneksi.sqlConnection)
                cmd.Parameters.AddWithValue("@kodesh", TextEdit1.Text)
                cmd.Parameters.AddWithValue("@kodesr", kodeSr.Trim.ToUpperInvariant)
                Dim val = cmd.ExecuteScalar()
                If val Is Nothing OrElse IsDBNull(val) Then Return 0D
                Return Convert.ToDecimal(val)
            End Using
        Catch
            Return 0D
        Finally
            Call Koneksi.TutupDB()
        End Try
    End Function

    ''' <summary>
    ''' Looks up the code in the Kode editor's rows (as typed, then upper-case) and queries the
    ''' database only if neither is found. NominalBayar = Total - Bayar: an invoice of 1000000 with
    ''' 400000 paid proposes 600000. An overpaid invoice is set to 0, while a return keeps its
    ''' negative value, for example -300000.
    ''' </summary>
    Private Sub PopulatePiutangRowByKode(rowHandle As Integer, kodeRaw As String)
        If rowHandle < 0 Then Return

        Dim kode As String = If(kodeRaw, "").Trim()
        If String.IsNullOrWhiteSpace(kode) Then Return

        Dim itemPiutang As RepositoryItemLookUpEdit = TryCast(colKode.ColumnEdit, RepositoryItemLookUpEdit)
        Dim sourceRow As DataRowView = Nothing
        If itemPiutang IsNot Nothing Then
            sourceRow = TryCast(itemPiutang.GetDataSourceRowByKeyValue(kode), DataRowView)
            If sourceRow Is Nothing Then
                sourceRow = TryCast(itemPiutang.GetDataSourceRowByKeyValue(kode.ToUpperInvariant()), DataRowView)
            End If
        End If

        Dim total As Decimal = 0D
        Dim terbayar As Decimal = 0D
        Dim tgl As Object = Nothing
        Dim kodeAkun As String = ""

        If sourceRow IsNot Nothing Then
            total = toDecimal(sourceRow("Total"))
            terbayar = toDecimal(sourceRow("Bayar"))
            tgl = sourceRow("TanggalFaktur")
            If sourceRow.Row.Table.Columns.Contains("KodeAkun") Then
                kodeAkun = Convert.ToString(sourceRow("KodeAkun"))
            End If
        Else
            Dim row As DataRow = GetPiutangByKode(kode)
            ' A code found in neither the lookup nor the database leaves the row unchanged.
            If row Is Nothing Then Return
            total = toDecimal(row("Total"))
            terbayar = toDecimal(row("Bayar"))
            tgl = row("TanggalFaktur")
            If row.Table.Columns.Contains("KodeAkun") Then
                kodeAkun = Convert.ToString(row("KodeAkun"))
            End If
        End If

        Dim nominalBayar As Decimal = total - terbayar
        If Not kode.Trim.StartsWith("SR", StringComparison.OrdinalIgnoreCase) AndAlso nominalBayar < 0 Then
            nominalBayar = 0D
        End If

        Try
            _updatingGrid = True
            kodeAkun = ResolveKodeAkunDokumen(kode, kodeAkun)
            GridView1.SetRowCellValue(rowHandle, colTanggalFaktur, tgl)
            ' Pelanggan is the customer lookup's display text, not the customer code.
            GridView1.SetRowCellValue(rowHandle, colPelanggan, SearchLookUpEdit1.Text)
            GridView1.SetRowCellValue(rowHandle, colTotalBayar, total)
            GridView1.SetRowCellValue(rowHandle, colBayar, terbayar)
            GridView1.SetRowCellValue(rowHandle, colNominalBayar, nominalBayar)
            GridView1.SetRowCellValue(rowHandle, colKodeAkun, kodeAkun)
            ' An existing payment account on the row is kept; only an empty cell gets the cash
            ' account.
            If GridView1.GetRowCellValue(rowHandle, colKodeAkunBayar) Is Nothing OrElse String.IsNullOrWhiteSpace(Convert.ToString(GridView1.GetRowCellValue(rowHandle, colKodeAkunBayar))) Then
                GridView1.SetRowCellValue(rowHandle, colKodeAkunBayar, kode_akun_kas)
            End If
        Finally
            _updatingGrid = False
        End Try
    End Sub

    Private Sub ConfigureNominalBayarEditor()
        ' Both helpers below delegate to the shared implementations on FPembayaranHutangEdit2.
        FPembayaranHutangEdit2.ConfigureNominalBayarEditor(GridControl1, colNominalBayar)
    End Sub

    Private Function HasKolomTable(tableName As String, namaKolom As String) As Boolean
        Return FPembayaranHutangEdit2.HasKolomTable(tableName, namaKolom)
    End Function

    ''' <summary>
    ''' "SH" + yy + MM + the last 2 characters of the division caption + a 6-digit counter, the
    ''' scheme FKASIR also uses for its receipts, so both draw from one sequence.
    ''' </summary>
    Sub kodeotomatis()
        ' The prefix is 2+2+2+2 = 8 characters, which matches left(kodesh, 8). Because counters
        ' are zero-padded to 6 digits, the text max is also the numeric max: "000041" becomes 42
        ' and gives "000042". With no match the counter is 1, and after a query error the popup
        ' shows and the code is still written with counter 1.
        Dim prefix As String = "SH" & Format(Now, "yy") & Format(Now, "MM") & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2)
        Dim nomor As Integer = 1
        Try
            bukaDB()
            Using cmd As New MySqlCommand("select max(right(kodesh, 6)) from trshheader where left(kodesh, 8) = @prefix", sqlConnection)
                cmd.Parameters.AddWithValue("@prefix", prefix)
                Dim hasil As Object = cmd.ExecuteScalar()
                If hasil IsNot Nothing AndAlso Not IsDBNull(hasil) Then nomor = CInt(Val(hasil)) + 1
            End Using
        Catch ex As Exception
            PopupHelper.Show(ex.Message)
        Finally
            TutupDB()
        End Try
        TextEdit1.Text = prefix & nomor.ToString("000000")
    End Sub

    ''' <summary>
    ''' A receipt made from an RTP (collection route) keeps the RTP code in trshheader.koderute;
    ''' the lookup lists the RTPs no other receipt has used yet.
    ''' </summary>
    Sub isiLookupRTP()
        Dim dt As New DataTable
        Try
            bukaDB()
            ' The current receipt's own RTP stays in the list because rows with its kodesh are
            ' excluded; the newest RTP codes come first.
            Using da As New MySqlDataAdapter("select h.kodertp as KodeRTP, h.tanggal as Tanggal, h.kodesales as KodeSales, h.total as Total from trrtpheader h where not exists (select 1 from trshheader s where s.koderute = h.kodertp and ifnull(s.dlt,'0')='0' and s.kodesh <> @kodesh) order by h.kodertp desc", sqlConnection)
                da.SelectCommand.Parameters.AddWithValue("@kodesh", TextEdit1.Text)
                da.Fill(dt)
            End Using
            With SearchLookUpEdit2
                .Properties.DataSource = dt
                .Properties.ValueMember = "KodeRTP"
                .Properties.DisplayMember = "KodeRTP"
            End With
        Catch ex As Exception
            PopupHelper.Show(ex.Message)
        Finally
            TutupDB()
        End Try
    End Sub

    Private Function GetSelectedKodeRtp() As String
        ' A null EditValue gives an empty string, which ValidasiRtpMasihBisaDipakai rejects.
        Return Convert.ToString(SearchLookUpEdit2.EditValue).Trim()
    End Function

    ''' <summary>
    ''' False when another receipt that is not deleted already carries this RTP, or on any error.
    ''' </summary>
    Private Function ValidasiRtpMasihBisaDipakai(kodeRtp As String) As Boolean
        If String.IsNullOrWhiteSpace(kodeRtp) Then Return False
        Try
            bukaDB()
            ' The receipt being edited is excluded so that re-saving it with its own RTP passes.
            Using cmd As New MySqlCommand("select count(*) from trshheader where koderute = @kodertp and ifnull(dlt,'0')='0' and kodesh <> @kodesh", sqlConnection)
                cmd.Parameters.AddWithValue("@kodertp", kodeRtp)
                cmd.Parameters.AddWithValue("@kodesh", TextEdit1.Text)
                Return Convert.ToInt32(cmd.ExecuteScalar()) = 0
            End Using
        Catch
            Return False
        Finally
            TutupDB()
        End Try
    End Function

    ''' <summary>
    ''' Twin of FPembayaranHutangEdit2.IsReturRow: status RETUR or a sales-return code (SR).
    ''' </summary>
    Private Function IsReturPiutangRow(rowHandle As Integer) As Boolean
        ' Negative handles, such as the new-item row, never count as returns; both tests trim and
        ' ignore case.
        If rowHandle < 0 Then Return False
        If Convert.ToString(GridView1.GetRowCellValue(rowHandle, colStatus)).Trim().ToUpperInvariant() = "RETUR" Then Return True
        Return Convert.ToString(GridView1.GetRowCellValue(rowHandle, colKode)).Trim().ToUpperInvariant().StartsWith("SR")
    End Function

    ''' <summary>
    ''' Older databases lack trshheader.biaya, which the load and the save read and write.
    ''' </summary>
    Private Sub EnsureKolomBiayaHeaderPembayaranPiutang()
        ' Adds the column only when it is missing; errors from the ALTER are ignored, so the form
        ' continues without it.
        If HasKolomTable("trshheader", "biaya") Then Exit Sub
        Try
            bukaDB()
            Using cmd As New MySqlCommand("ALTER TABLE trshheader ADD COLUMN biaya DECIMAL(18,2) NULL DEFAULT 0", sqlConnection)
                cmd.ExecuteNonQuery()
            End Using
        Catch
        Finally
            TutupDB()
        End Try
    End Sub

    ''' <summary>
    ''' True only when a non-deleted header with this code exists; an empty code or any error counts
    ''' as not saved.
    ''' </summary>
    Private Function IsPembayaranPiutangTersimpan(kodeSh As String) As Boolean
        If String.IsNullOrWhiteSpace(kodeSh) Then Return False
        Try
            bukaDB()
            Using cmd As New MySqlCommand("select count(*) from trshheader where kodesh=@kodesh and IFNULL(dlt,'0')='0'", sqlConnection)
                cmd.Parameters.AddWithValue("@kodesh", kodeSh)
                Return Convert.ToInt32(cmd.ExecuteScalar()) > 0
            End Using
        Catch
            Return False
        Finally
            TutupDB()
        End Try
    End Function

End Class
