' Holds parts of the main ribbon window. It rebuilds the FIFO stock use of one purchase return
' inside a transaction. It fills header and status captions from the database, and it gates form
' opening and ribbon items by an access map. It reads tax and stock settings into shared values
' and runs a background check before the window really closes. Most readers open and close the
' shared connection with bukaDB and TutupDB around each query, while the return rebuild works on a
' connection handed in by the caller. Non-owner users can open a form only after UpdateHakForms
' has filled the access map.
Imports System.ComponentModel
Imports MySql.Data.MySqlClient
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports DevExpress.XtraBars
Imports TALDEDOR.WaitFormHelper

Partial Public Class Form1
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    ''' <summary>
    ''' Cache keyed by exact, case-sensitive strings because of the ordinal comparer.
    ''' </summary>
    Private ReadOnly _mdiCache As New System.Collections.Generic.Dictionary(Of String, Form)(StringComparer.Ordinal)
    ''' <summary>
    ''' Form name to allowed flag, looked up without regard to case. UpdateHakForms replaces the
    ''' whole dictionary, so entries from an earlier map never survive a reload.
    ''' </summary>
    Private _hakForms As New Dictionary(Of String, Boolean)(StringComparer.OrdinalIgnoreCase)
    Public WithEvents ribbonControl As DevExpress.XtraBars.Ribbon.RibbonControl

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Undoes and redoes the FIFO stock-out of one purchase return in a single transaction. It
    ''' first gives back every layer quantity the return had taken and deletes its consumption and
    ''' movement rows. Then it takes stock again, oldest layer first, for each live detail line. Any
    ''' failure rolls everything back and rethrows. conn must already be open. A blank kodePr does
    ''' nothing and raises no error.
    ''' </summary>
    Private Sub RebuildSingleReturBeli(conn As MySqlConnection, kodePr As String, userName As String)
        Dim tx As MySqlTransaction = Nothing
        If Not String.IsNullOrWhiteSpace(kodePr) Then
            Try
                tx = conn.BeginTransaction()
                ' The DLT soft-delete filter is added only when the column exists, so the same
                ' queries work on tables with or without it.
                Dim hasHeaderDlt As Boolean = TableHasColumnLocal(conn, "trprheader", "DLT", tx)
                Dim hasDetailDlt As Boolean = TableHasColumnLocal(conn, "trprdetail", "DLT", tx)
                Dim headerDeletedWhere As String = If(hasHeaderDlt, " AND COALESCE(DLT,'0')='0'", "")
                Dim detailDeletedWhere As String = If(hasDetailDlt, " AND COALESCE(DLT,'0')='0'", "")

                ' Brings every layer's status in line with its remaining quantity before any work
                ' starts. For example, a layer with qty_sisa 5 marked CLOSED becomes OPEN, and one
                ' with 0 marked OPEN becomes CLOSED. Rows already consistent are not touched.
                Using cmdSyncStatus As New MySqlCommand(
                    "UPDATE trfifo_layer SET status_layer = CASE " &
                    "WHEN COALESCE(qty_sisa,0) > 0 THEN 'OPEN' " &
                    "ELSE 'CLOSED' END, " &
                    "    updated_at = NOW(), updated_by = @usr " &
                    "WHERE (COALESCE(qty_sisa,0) > 0 AND COALESCE(status_layer,'') <> 'OPEN') " &
                    "   OR (COALESCE(qty_sisa,0) <= 0 AND COALESCE(status_layer,'') <> 'CLOSED')",
                    conn, tx)
                    cmdSyncStatus.Parameters.AddWithValue("@usr", userName)
                    cmdSyncStatus.ExecuteNonQuery()
                End Using

                Using cmdHeader As New MySqlCommand("SELECT COUNT(1) FROM trprheader WHERE kodepr=@kodepr" & headerDeletedWhere, conn, tx)
                    cmdHeader.Parameters.AddWithValue("@kodepr", kodePr)
                    ' A missing or soft-deleted header aborts before anything is changed. The
                    ' Catch below then rolls back the status sync too.
                    If Convert.ToInt32(cmdHeader.ExecuteScalar()) <= 0 Then
                        Throw New Exception("Dokumen retur pembelian tidak ditemukan / sudah dihapus")
                    End If
                End Using

                ' Adds back, per layer, the total this return consumed earlier. For example, two
                ' consumption rows of 10 and 6 on one layer raise its qty_sisa by 16 and reopen
                ' it. This must run before the consumption rows are deleted, because it reads
                ' them.
                Using cmdRevert As New MySqlCommand(
                    "UPDATE trfifo_layer l " &
                    "JOIN (SELECT layer_id, SUM(qty_pakai) AS qty_pakai FROM trfifo_consumption " &
                    "      WHERE out_type = 'RETUR_BELI' AND out_no = @kodepr GROUP BY layer_id) c ON c.layer_id = l.layer_id " &
                    "SET l.qty_sisa = l.qty_sisa + c.qty_pakai, " &
                    "l.status_layer = CASE WHEN (l.qty_sisa + c.qty_pakai) > 0 THEN 'OPEN' ELSE l.status_layer END, " &
                    "l.updated_at = NOW(), l.updated_by = @usr",
                    conn, tx)
                    cmdRevert.Parameters.AddWithValue("@usr", userName)
                    cmdRevert.Parameters.AddWithValue("@kodepr", kodePr)
                    cmdRevert.ExecuteNonQuery()
                End Using

                ' With the old consumption and movement rows gone, the loop below can insert fresh
                ' ones without doubling the return.
                Using cmdDelConsume As New MySqlCommand("DELETE FROM trfifo_consumption WHERE out_type = 'RETUR_BELI' AND out_no = @kodepr", conn, tx)
                    cmdDelConsume.Parameters.AddWithValue("@kodepr", kodePr)
                    cmdDelConsume.ExecuteNonQuery()
                End Using

                Using cmdDelMove As New MySqlCommand("DELETE FROM trstock_movement WHERE transaksi_type = 'RETUR_BELI' AND transaksi_no = @kodepr", conn, tx)
                    cmdDelMove.Parameters.AddWithValue("@kodepr", kodePr)
                    cmdDelMove.ExecuteNonQuery()
                End Using

                Dim dtDetail As New DataTable()
                Using cmdDetail As New MySqlCommand(
                    "SELECT CAST(ID AS CHAR) AS ID, kodebarang, COALESCE(kodelokasi,'') AS kodelokasi, COALESCE(qty,0) AS qty, " &
                    "COALESCE(konversi,0) AS konversi " &
                    "FROM trprdetail WHERE kodepr = @kodepr" & detailDeletedWhere & " ORDER BY ID",
                    conn, tx)
                    cmdDetail.Parameters.AddWithValue("@kodepr", kodePr)
                    Using da As New MySqlDataAdapter(cmdDetail)
                        da.Fill(dtDetail)
                    End Using
                End Using

                For Each rowDet As DataRow In dtDetail.Rows
                    Dim detailId As String = Convert.ToString(rowDet("ID"))
                    Dim kodeBarang As String = Convert.ToString(rowDet("kodebarang"))
                    Dim kodeLokasi As String = Convert.ToString(rowDet("kodelokasi"))
                    ' Quantity in the smallest unit is qty times konversi. For example, 3 boxes of
                    ' 12 give 36. A null qty or konversi becomes 0 through COALESCE, and a zero or
                    ' negative result skips the loop, so that line consumes nothing.
                    Dim qtyPcs As Decimal = Convert.ToDecimal(rowDet("qty")) * Convert.ToDecimal(rowDet("konversi"))

                    ' Takes stock from one layer per pass until the line is covered. For example,
                    ' 36 pieces against layers of 20 and 30 use 20 from the first, which closes
                    ' it, then 16 from the second, which is left with 14 and stays OPEN.
                    Do While qtyPcs > 0D
                        Dim layerId As Long = 0
                        Dim qtySisaLayer As Decimal = 0D
                        Dim hppUnit As Decimal = 0D

                        ' Picks the oldest open layer for this item and location, with layer_id
                        ' breaking ties on equal dates. FOR UPDATE locks that row until commit, so
                        ' another transaction cannot take the same remaining quantity at the same
                        ' time.
                        Using cmdSelectLayer As New MySqlCommand(
                            "SELECT layer_id, qty_sisa, hpp_unit FROM trfifo_layer " &
                            "WHERE kodebarang=@kodebarang AND COALESCE(kodelokasi,'')=@kodelokasi AND qty_sisa > 0 " &
                            "ORDER BY tanggal_masuk, layer_id LIMIT 1 FOR UPDATE",
                            conn, tx)
                            cmdSelectLayer.Parameters.AddWithValue("@kodebarang", kodeBarang)
                            cmdSelectLayer.Parameters.AddWithValue("@kodelokasi", kodeLokasi)
                            Using rd As MySqlDataReader = cmdSelectLayer.ExecuteReader()
                                If rd.Read() Then
                                    layerId = Convert.ToInt64(rd("layer_id"))
                                    qtySisaLayer = Convert.ToDecimal(rd("qty_sisa"))
                                    hppUnit = Convert.ToDecimal(rd("hpp_unit"))
                                End If
                            End Using
                        End Using

                        ' No open layer left means the stock cannot cover the return. The
                        ' exception rolls back the whole rebuild, including the give-back done
                        ' above.
                        If layerId <= 0 Then
                            Throw New Exception("Stok FIFO tidak cukup untuk retur pembelian")
                        End If

                        Dim pakai As Decimal = Math.Min(qtyPcs, qtySisaLayer)
                        ' A non-positive amount would leave qtyPcs unchanged and the loop would
                        ' never end, so it stops with an error instead.
                        If pakai <= 0D Then Throw New Exception("Stok FIFO tidak valid untuk retur pembelian")

                        ' One consumption row per layer touched, valued at that layer's unit cost.
                        ' For example, 16 pieces at 2500 give a nilai_hpp of 40000. The revert
                        ' step above reads these rows on the next rebuild.
                        Using cmdConsume As New MySqlCommand(
                            "INSERT INTO trfifo_consumption(tanggal_keluar, out_type, out_no, out_detail_id, kodebarang, kodelokasi, layer_id, qty_pakai, hpp_unit, nilai_hpp, created_at, created_by) " &
                            "VALUES(NOW(), 'RETUR_BELI', @kodepr, @detid, @kodebarang, @kodelokasi, @layerid, @qtypakai, @hpp, @nilaihpp, NOW(), @usr)",
                            conn, tx)
                            cmdConsume.Parameters.AddWithValue("@kodepr", kodePr)
                            cmdConsume.Parameters.AddWithValue("@detid", detailId)
                            cmdConsume.Parameters.AddWithValue("@kodebarang", kodeBarang)
                            cmdConsume.Parameters.AddWithValue("@kodelokasi", kodeLokasi)
                            cmdConsume.Parameters.AddWithValue("@layerid", layerId)
                            cmdConsume.Parameters.AddWithValue("@qtypakai", pakai)
                            cmdConsume.Parameters.AddWithValue("@hpp", hppUnit)
                            cmdConsume.Parameters.AddWithValue("@nilaihpp", pakai * hppUnit)
                            cmdConsume.Parameters.AddWithValue("@usr", userName)
                            cmdConsume.ExecuteNonQuery()
                        End Using

                        ' The status CASE is worked out from the old qty_sisa in the same
                        ' statement, so a layer drained to exactly 0 ends CLOSED.
                        Using cmdUpdateLayer As New MySqlCommand(
                            "UPDATE trfifo_layer SET status_layer = CASE WHEN (qty_sisa - @qtypakai) <= 0 THEN 'CLOSED' ELSE 'OPEN' END, qty_sisa = qty_sisa - @qtypakai, updated_at = NOW(), updated_by = @usr WHERE layer_id = @layerid",
                            conn, tx)
                            cmdUpdateLayer.Parameters.AddWithValue("@qtypakai", pakai)
                            cmdUpdateLayer.Parameters.AddWithValue("@usr", userName)
                            cmdUpdateLayer.Parameters.AddWithValue("@layerid", layerId)
                            cmdUpdateLayer.ExecuteNonQuery()
                        End Using

                        ' The movement row mirrors the consumption row as an outgoing quantity and
                        ' value, with nothing coming in.
                        Using cmdMove As New MySqlCommand(
                            "INSERT INTO trstock_movement(tanggal, transaksi_type, transaksi_no, ref_detail_id, kodebarang, kodelokasi, qty_in, qty_out, nilai_in, nilai_out, created_at, created_by) " &
                            "VALUES(NOW(), 'RETUR_BELI', @kodepr, @detid, @kodebarang, @kodelokasi, 0, @qtypakai, 0, @nilaiout, NOW(), @usr)",
                            conn, tx)
                            cmdMove.Parameters.AddWithValue("@kodepr", kodePr)
                            cmdMove.Parameters.AddWithValue("@detid", detailId)
                            cmdMove.Parameters.AddWithValue("@kodebarang", kodeBarang)
                            cmdMove.Parameters.AddWithValue("@kodelokasi", kodeLokasi)
                            cmdMove.Parameters.AddWithValue("@qtypakai", pakai)
                            cmdMove.Parameters.AddWithValue("@nilaiout", pakai * hppUnit)
                            cmdMove.Parameters.AddWithValue("@usr", userName)
                            cmdMove.ExecuteNonQuery()
                        End Using

                        qtyPcs -= pakai
                    Loop
                Next

                ' Nothing is visible to other connections until this commit. Every exception path
                ' goes to the Catch instead.
                tx.Commit()
            Catch
                ' A failing rollback is swallowed so that the bare Throw passes on the original
                ' error, not the rollback error.
                Try
                    If tx IsNot Nothing Then tx.Rollback()
                Catch
                End Try
                Throw
            Finally
                Try
                    If tx IsNot Nothing Then tx.Dispose()
                Catch
                End Try
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Shows the division code and name in the status bar. Null or blank input shows "-".
    ''' </summary>
    Public Sub SetStatusDivisi(kodeDivisi As String, namaDivisi As String)
        Dim kode As String = (If(kodeDivisi, "")).Trim()
        Dim nama As String = (If(namaDivisi, "")).Trim()
        If String.IsNullOrWhiteSpace(kode) Then kode = "-"
        If String.IsNullOrWhiteSpace(nama) Then nama = "-"
        DIVISI.Caption = kode
        ' Runs before the name label is used. The label is still checked for Nothing afterwards.
        EnsureStatusDivisiItems()
        If _statusNamaDivisiValue IsNot Nothing Then _statusNamaDivisiValue.Caption = nama
    End Sub

    ''' <summary>
    ''' Returns the company name for the header, or "-" when there is no row, the name is blank or
    ''' any database error occurs.
    ''' </summary>
    Private Function LoadNamaPerusahaanHeader() As String
        Dim namaPerusahaan As String = ""

        Try
            bukaDB()

            ' CREATE TABLE IF NOT EXISTS lets the SELECT below run on a fresh database instead of
            ' failing on a missing table.
            Using cmdCreate As New MySqlCommand("CREATE TABLE IF NOT EXISTS msperusahaan (namaperusahaan varchar(100) NULL, alamatperusahaan varchar(500) NULL, telpperusahaan varchar(30) NULL, emailperusahaan varchar(50) NULL, footnote varchar(500) NULL, logo longblob NULL, id int(11) NOT NULL, PRIMARY KEY (id)) ENGINE=InnoDB", sqlConnection)
                cmdCreate.CommandTimeout = LoginStepCommandTimeoutSeconds
                cmdCreate.ExecuteNonQuery()
            End Using

            ' With several rows, the one with the lowest id wins.
            Using sqlPerusahaan As New MySqlCommand("SELECT COALESCE(namaperusahaan,'') FROM msperusahaan ORDER BY id LIMIT 1", sqlConnection)
                sqlPerusahaan.CommandTimeout = LoginStepCommandTimeoutSeconds
                Dim hasil = sqlPerusahaan.ExecuteScalar()
                If hasil IsNot Nothing AndAlso Not IsDBNull(hasil) Then
                    namaPerusahaan = Convert.ToString(hasil).Trim()
                End If
            End Using
        Catch
            ' abaikan agar form tetap jalan
        Finally
            Try : TutupDB() : Catch : End Try
        End Try

        If String.IsNullOrWhiteSpace(namaPerusahaan) Then Return "-"
        Return namaPerusahaan
    End Function

    ''' <summary>
    ''' Returns the support days left, or Nothing when the table has no row or the query fails.
    ''' TO_DAYS gives whole days since tanggal. For example, support 365 with tanggal 100 days ago
    ''' gives 265. At 400 days ago it gives max(0, -35), which is 0.
    ''' </summary>
    Private Function LoadSisaHariSupportHeader() As Integer?
        Try
            bukaDB()
            Using sqlSupport As New MySqlCommand("SELECT (TO_DAYS(NOW()) - TO_DAYS(tanggal)) AS selisih, support FROM mssupport LIMIT 1", sqlConnection)
                sqlSupport.CommandTimeout = LoginStepCommandTimeoutSeconds
                Using drSupport = sqlSupport.ExecuteReader()
                    If drSupport.Read() Then
                        Dim selisih As Integer = If(IsDBNull(drSupport("selisih")), 0, CInt(drSupport("selisih")))
                        Dim dataSupport As Integer = If(IsDBNull(drSupport("support")), 0, CInt(drSupport("support")))
                        ' Returning inside the Using and Try blocks still runs the Finally, so the
                        ' connection is closed on this path too.
                        Return Math.Max(0, dataSupport - selisih)
                    End If
                End Using
            End Using
        Catch
            ' abaikan agar form tetap jalan
        Finally
            Try : TutupDB() : Catch : End Try
        End Try

        Return Nothing
    End Function

    ''' <summary>
    ''' Each loader opens and closes the database on its own, so this makes two separate round
    ''' trips. A failure in one loader does not stop the other captions.
    ''' </summary>
    Public Sub RefreshTopHeaderInfo()
        EnsureTopHeaderInfoItems()
        If _headerCompanyItem IsNot Nothing Then
            _headerCompanyItem.Caption = "Perusahaan: " & LoadNamaPerusahaanHeader()
        End If
        If _headerBuildItem IsNot Nothing Then
            _headerBuildItem.Caption = "Build: " & Application.ProductVersion
        End If
        If _headerSupportItem IsNot Nothing Then
            Dim sisaHari = LoadSisaHariSupportHeader()
            If sisaHari.HasValue Then
                _headerSupportItem.Caption = "Support: " & sisaHari.Value.ToString() & " hari"
            Else
                _headerSupportItem.Caption = "Support: -"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Errors are ignored so that switching child windows never raises. When the last child closes,
    ''' ActiveMdiChild can be Nothing.
    ''' </summary>
    Private Sub Form1_MdiChildActivate(ByVal sender As Object, ByVal e As EventArgs) Handles Me.MdiChildActivate
        Try
            NormalizeListFormGridNavigator(ActiveMdiChild)
        Catch
        End Try
    End Sub

    ' Dialog modal terpusat
    Public Function ShowDlg(Of T As {Form, New})(Optional ByVal initAction As Action(Of T) = Nothing) As DialogResult
        ' The dialog is owned by this window and is disposed when the function returns. Any setup
        ' must therefore happen in initAction, and the caller gets back only the DialogResult.
        Using f As New T()
            If initAction IsNot Nothing Then initAction(f)
            Return f.ShowDialog(Me)
        End Using
    End Function

    ' Wait helper terpusat
    Public Sub WithWait(ByVal action As Action)
        ' A Nothing action returns at once, without showing the wait form.
        If action Is Nothing Then Exit Sub
        Dim w As WaitForm1 = Nothing
        Try
            ShowCenteredWait(Me, w, Me.Text, "Mohon menunggu...")
            action()
        Finally
            CloseCenteredWait(w)
        End Try
    End Sub

    ''' <summary>
    ''' Opens form T as an MDI child when the current role may use namaForm, then hands the form to
    ''' onReady. Returns False and shows a warning otherwise.
    ''' </summary>
    Public Function OpenIfAllowed(Of T As {Form, New})(
     ByVal namaForm As String,
     Optional ByVal bringToFront As Boolean = True,
     Optional ByVal onReady As Action(Of T) = Nothing
 ) As Boolean

        ' OWNER -> bypass semua pemeriksaan
        If String.Equals((If(HAKAKSES.Caption, "")).Trim(), "OWNER", StringComparison.OrdinalIgnoreCase) Then
            Dim fOwner As T = Me.ShowMdi(Of T)(bringToFront)
            If onReady IsNot Nothing Then onReady(fOwner)
            Return True
        End If

        ' user biasa -> cek matriks
        Dim allowed As Boolean
        ' A name missing from the map counts as denied, the same as a stored False.
        If _hakForms IsNot Nothing AndAlso _hakForms.TryGetValue(namaForm, allowed) AndAlso allowed Then
            Dim f As T = Me.ShowMdi(Of T)(bringToFront)
            If onReady IsNot Nothing Then onReady(f)
            Return True
        Else
            Koneksi.MsgBox($"Akses ke '{namaForm}' tidak diizinkan.", MsgBoxStyle.Exclamation, Nothing)
            Return False
        End If
    End Function

    ''' <summary>
    ''' Flag added to the window class style in CreateParams.
    ''' </summary>
    Private Const hilangkan_close As Integer = &H200

    ''' <summary>
    ''' map must not be Nothing. Only the value 1 means allowed, so 0, 2 or -1 all deny. The map is
    ''' copied into a new case-insensitive dictionary.
    ''' </summary>
    Public Sub UpdateHakForms(ByVal map As Dictionary(Of String, Integer))
        _hakForms = New Dictionary(Of String, Boolean)(StringComparer.OrdinalIgnoreCase)
        For Each kv In map
            _hakForms(kv.Key) = (kv.Value = 1)
        Next
    End Sub

    ''' <summary>
    ''' Hides and disables one ribbon item. A Nothing item is ignored.
    ''' </summary>
    Private Sub SetBarAccess(item As BarItem, allowed As Boolean)
        If item Is Nothing Then Return

        ' Bar item tidak punya kemampuan sendiri untuk "nonaktif total" secara reliable.
        ' Pattern aman: disable (visual) + sembunyikan di semua RibbonPageGroup.
        Dim btn = TryCast(item, BarButtonItem)
        If btn IsNot Nothing Then
            btn.Enabled = allowed
            btn.Visibility = If(allowed, BarItemVisibility.Always, BarItemVisibility.Never)
        Else
            item.Enabled = allowed
            item.Visibility = If(allowed, BarItemVisibility.Always, BarItemVisibility.Never)
        End If

        ' Also hides every link to the item in every page group. Errors while walking the pages
        ' are swallowed, so a partly built ribbon does not stop the rest of the access setup.
        Try
            For Each pg As DevExpress.XtraBars.Ribbon.RibbonPage In ribbonControl.Pages
                For Each grp As DevExpress.XtraBars.Ribbon.RibbonPageGroup In pg.Groups
                    For Each link As DevExpress.XtraBars.BarItemLink In grp.ItemLinks
                        If link IsNot Nothing AndAlso link.Item Is item Then
                            link.Visible = allowed
                        End If
                    Next
                Next
            Next
        Catch
        End Try
    End Sub

    Private Sub SetRibbonPageAccess(page As DevExpress.XtraBars.Ribbon.RibbonPage, allowed As Boolean)
        If page Is Nothing Then Exit Sub
        page.Visible = allowed
    End Sub

    ''' <summary>
    ''' Returns the flag of the first listed name present in hak, whether it allows or not, and
    ''' later names are then not checked. For example, with names A and B, where A=0 and B=1, the
    ''' result is False. Blank names are skipped, names are trimmed before lookup, and no match
    ''' gives False.
    ''' </summary>
    Private Function IsAllowedForm(ByVal hak As Dictionary(Of String, Integer), ParamArray names As String()) As Boolean
        If hak Is Nothing OrElse names Is Nothing Then Return False
        For Each n In names
            If Not String.IsNullOrWhiteSpace(n) Then
                Dim v As Integer = 0
                If hak.TryGetValue(n.Trim(), v) Then Return (v = 1)
            End If
        Next
        Return False
    End Function

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' 24-hour clock, refreshed on every timer tick.
        WAKTU.Caption = Format(Now, "HH:mm:ss")
    End Sub

    Protected Overrides ReadOnly Property CreateParams() As System.Windows.Forms.CreateParams
        Get
            ' The flag is added with Or, so the styles set by the base class are kept.
            Dim cp As System.Windows.Forms.CreateParams = MyBase.CreateParams
            cp.ClassStyle = cp.ClassStyle Or hilangkan_close
            Return cp
        End Get
    End Property

    ''' <summary>
    ''' Loads the tax rate and method into dasarppn and metodeppn. It prefers the row with id=1 and
    ''' falls back to any row. When the table is empty, both values keep what they had before.
    ''' Unlike the header loaders, an error here is shown to the user.
    ''' </summary>
    Public Sub cekppn()
        Try
            Call bukaDB()

            ' CREATE TABLE IF NOT EXISTS leaves an existing table unchanged, so an older msppn may
            ' still lack the id column. The column check below covers that case.
            Using cmdCreate As New MySqlCommand("CREATE TABLE IF NOT EXISTS msppn (id int(11) NOT NULL, ppn decimal(18,2) NULL DEFAULT 0, metodeppn varchar(20) NULL DEFAULT 'INCLUSIVE', PRIMARY KEY (id)) ENGINE=InnoDB", sqlConnection)
                cmdCreate.ExecuteNonQuery()
            End Using

            Dim ppnfound As Boolean = False
            Dim hasIdColumn As Boolean = False
            Using cmdCheckId As New MySqlCommand("SELECT COUNT(*) FROM information_schema.columns WHERE table_schema = DATABASE() AND table_name='msppn' AND column_name='id'", sqlConnection)
                hasIdColumn = Convert.ToInt32(cmdCheckId.ExecuteScalar()) > 0
            End Using

            Dim sqlPpn As String
            If hasIdColumn Then
                sqlPpn = "SELECT IFNULL(ppn,0) AS PPN, IFNULL(metodeppn,'INCLUSIVE') AS metodeppn FROM msppn WHERE id=1 LIMIT 1"
            Else
                sqlPpn = "SELECT IFNULL(ppn,0) AS PPN, IFNULL(metodeppn,'INCLUSIVE') AS metodeppn FROM msppn ORDER BY tanggalcreated DESC LIMIT 1"
            End If
            Using cmdPpn As New MySqlCommand(sqlPpn, sqlConnection)
                Using drPpn As MySqlDataReader = cmdPpn.ExecuteReader()
                    If drPpn.Read() Then
                        dasarppn = If(IsDBNull(drPpn("PPN")), 0D, CDec(drPpn("PPN")))
                        metodeppn = NormalizeMetodePpn(If(IsDBNull(drPpn("metodeppn")), "TANPA PPN", CStr(drPpn("metodeppn"))), dasarppn)
                        ' The method TANPA PPN always forces a rate of 0, whatever rate is stored.
                        If metodeppn = "TANPA PPN" Then dasarppn = 0D
                        ppnfound = True
                    End If
                End Using
            End Using

            ' Runs when the id=1 row, or the newest row, was not found. Any row then supplies the
            ' values.
            If Not ppnfound Then
                sqlPpn = "SELECT IFNULL(ppn,0) AS PPN, IFNULL(metodeppn,'INCLUSIVE') AS metodeppn FROM msppn LIMIT 1"
                Using cmdPpn As New MySqlCommand(sqlPpn, sqlConnection)
                    Using drPpn As MySqlDataReader = cmdPpn.ExecuteReader()
                        If drPpn.Read() Then
                            dasarppn = If(IsDBNull(drPpn("PPN")), 0D, CDec(drPpn("PPN")))
                            metodeppn = NormalizeMetodePpn(If(IsDBNull(drPpn("metodeppn")), "TANPA PPN", CStr(drPpn("metodeppn"))), dasarppn)
                            If metodeppn = "TANPA PPN" Then dasarppn = 0D
                        End If
                    End Using
                End Using
            End If
        Catch ex As Exception
            PopupHelper.Show(ex.Message)
        Finally
            Call TutupDB()
        End Try
    End Sub

    ''' <summary>
    ''' Reads stock settings 1 to 3 into cek1, cek2 and cek3. Each starts at "0", so a missing row,
    ''' a null status or a failed query leaves "0". Errors are swallowed without a message.
    ''' </summary>
    Public Sub bacacek()
        cek1 = "0"
        cek2 = "0"
        cek3 = "0"
        Try
            Call bukaDB()
            Dim sqlStr As String = "SELECT id, status FROM mssettingstock WHERE id IN (1,2,3)"
            Using cmd As New MySqlCommand(sqlStr, sqlConnection)
                Using dr As MySqlDataReader = cmd.ExecuteReader()
                    Do While dr.Read()
                        Dim idVal As Integer = CInt(dr("id"))
                        Dim statusVal As String = If(IsDBNull(dr("status")), "0", CStr(dr("status")))
                        Select Case idVal
                            Case 1 : cek1 = statusVal
                            Case 2 : cek2 = statusVal
                            Case 3 : cek3 = statusVal
                        End Select
                    Loop
                End Using
            End Using
        Catch
        Finally
            TutupDB()
        End Try
    End Sub

    ''' <summary>
    ''' What the closing check found, handed to its RunWorkerCompleted handler.
    ''' </summary>
    Private Class AppCloseCheckResult
        ''' <summary>
        ''' Stays 0 when nothing was found or when the FIFO check threw.
        ''' </summary>
        Public Property TotalTemuanFifo As Integer
        Public Property ContohDokumenFifo As String = ""
        Public Property UpdateTersedia As Boolean
        Public Property ServerVersion As String = ""
    End Class

    ''' <summary>
    ''' Creates the worker only once, so repeated calls never attach the handlers twice.
    ''' WorkerReportsProgress must be True, or the ReportProgress calls in DoWork would throw.
    ''' </summary>
    Private Sub EnsureAppCloseBackgroundWorker()
        If _appCloseBackgroundWorker IsNot Nothing Then Exit Sub
        _appCloseBackgroundWorker = New System.ComponentModel.BackgroundWorker()
        _appCloseBackgroundWorker.WorkerReportsProgress = True
        AddHandler _appCloseBackgroundWorker.DoWork, AddressOf AppCloseBackgroundWorker_DoWork
        AddHandler _appCloseBackgroundWorker.ProgressChanged, AddressOf AppCloseBackgroundWorker_ProgressChanged
        AddHandler _appCloseBackgroundWorker.RunWorkerCompleted, AddressOf AppCloseBackgroundWorker_RunWorkerCompleted
    End Sub

    ''' <summary>
    ''' Stores the wait form in _appCloseWaitForm, which the progress and completion handlers update
    ''' and close.
    ''' </summary>
    Private Sub ShowAppCloseWait(caption As String, text As String)
        ShowCenteredWait(Me, _appCloseWaitForm, caption, text)
    End Sub

    ''' <summary>
    ''' Off the UI thread: the FIFO cost check of the sales lines, then the server version. A
    ''' check that cannot run (no database, no answer from the update address) is skipped, so
    ''' closing is never held up by it.
    ''' </summary>
    Private Sub AppCloseBackgroundWorker_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs)
        Dim bw = TryCast(sender, System.ComponentModel.BackgroundWorker)
        Dim result As New AppCloseCheckResult()

        If bw IsNot Nothing Then bw.ReportProgress(0, "Memeriksa HB konversi penjualan terhadap FIFO...")
        Try
            Dim totalTemuan As Integer = 0
            Dim contohDokumen As String = ""
            ' The findings are recorded only when the validation reports a failure. An exception
            ' leaves the result empty, so closing goes on.
            If Not ValidateFifoHbKonversiSaatTutup(totalTemuan, contohDokumen) Then
                result.TotalTemuanFifo = totalTemuan
                result.ContohDokumenFifo = contohDokumen
            End If
        Catch
        End Try

        If bw IsNot Nothing Then bw.ReportProgress(50, "Memeriksa versi aplikasi...")
        Dim serverVersion As String = ""
        ' An update is flagged only when the version fetch succeeds and the server version is
        ' newer than this build.
        If TryGetServerVersion(serverVersion) AndAlso IsServerVersionNewer(serverVersion, Application.ProductVersion) Then
            result.UpdateTersedia = True
            result.ServerVersion = serverVersion
        End If

        ' The result object is read back in RunWorkerCompleted on the UI thread.
        e.Result = result
    End Sub

    Private Sub AppCloseBackgroundWorker_ProgressChanged(sender As Object, e As System.ComponentModel.ProgressChangedEventArgs)
        ' When the worker sent no text, a default built from the process name is shown instead.
        Dim statusText = Convert.ToString(e.UserState)
        If String.IsNullOrWhiteSpace(statusText) Then
            statusText = BackgroundWorkerStatusHelper.BuildWorkerDefaultProgressText(AppCloseWorkerProcessName)
        End If
        ' Only the text changes, with no DoEvents (ShowCenteredWait has one): the check's result, which
        ' closes the window, must not run inside it, because under Mono the DoEvents then takes the quit
        ' message that ends the program once this window has gone.
        If _appCloseWaitForm IsNot Nothing Then _appCloseWaitForm.SetDescription(statusText)
    End Sub

    ''' <summary>
    ''' Reports what the check found, starts the updater when the server has a newer version, then
    ''' closes the window for real.
    ''' </summary>
    Private Sub AppCloseBackgroundWorker_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs)
        ' The running flag is cleared before any popup is shown.
        CloseCenteredWait(_appCloseWaitForm)
        _isAppCloseCheckRunning = False

        ' e.Result is read only when e.Error is Nothing, because reading Result after a failed
        ' DoWork throws. After an error, nothing is reported, but the window still closes.
        Dim result = If(e.Error Is Nothing, TryCast(e.Result, AppCloseCheckResult), Nothing)
        If result IsNot Nothing Then
            If result.TotalTemuanFifo > 0 Then
                PopupHelper.Show("Ditemukan " & result.TotalTemuanFifo.ToString("N0") & " detail penjualan dengan HB konversi tidak sesuai nilai FIFO." & Environment.NewLine &
                                 "Contoh dokumen: " & result.ContohDokumenFifo, "Pemeriksaan FIFO", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If

            If result.UpdateTersedia Then
                Try
                    ' A failure to start the updater is shown as a warning and does not stop the
                    ' close.
                    TryStartUpdaterOnClose(result.ServerVersion)
                Catch ex As Exception
                    PopupHelper.Show("Gagal menjalankan update: " & ex.Message, "Update", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End Try
            End If
        End If

        ' Set before Me.Close(), because Close raises the form's closing events synchronously, and
        ' those events see the new value.
        _allowCloseAfterBackgroundCheck = True
        Me.Close()
    End Sub

End Class
