' Loads the warehouse stock master grid and builds a text cross-check of FIFO stock values. The
' master query nets trstock_movement per item and location, and LoadMasterData then passes that
' table through FIFO reconciliation, HPP completion, location naming, FIFO detail binding and grid
' styling, in that order. The cross-check compares remaining FIFO layer value against
' purchase-detail prices and inventory-account balances. Every loading path calls bukaDB before
' querying and TutupDB in Finally. A single waitRepairForm field is shown and relabelled between
' steps, then closed at the end. The shared fields cek2, stockDataTable and
' forceHppFromFifoDisplay steer which filters and steps apply.
Imports MySql.Data.MySqlClient
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Columns

Partial Public Class FSTOCKGUDANG
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Turns a field name into a PascalCase-like caption and returns "" for null or blank input.
    ''' With underscores, each non-empty segment gets its first letter upper-cased and the segments
    ''' are joined, so "kode_barang" becomes "KodeBarang" and "a__b" becomes "AB". Without
    ''' underscores, a known prefix marks the word break, so "namabarang" becomes "NamaBarang". Any
    ''' other name only has its first letter raised. The rest of each segment keeps its original
    ''' case.
    ''' </summary>
    Private Function BuildCaptionFromFieldName(fieldName As String) As String
        Dim clean = (If(fieldName, "")).Trim()
        If clean = "" Then Return ""

        If clean.Contains("_") Then
            Dim parts = clean.Split("_"c)
            Dim sb = ""
            For Each p In parts
                If String.IsNullOrWhiteSpace(p) Then Continue For
                sb &= Char.ToUpperInvariant(p(0)) & p.Substring(1)
            Next
            Return sb
        End If

        ' Each prefix needs at least one more character after it. Plain "qty" fails the length
        ' check and falls through to the last branch, giving "Qty".
        Dim low = clean.ToLowerInvariant()
        If low.StartsWith("kode") AndAlso clean.Length > 4 Then
            Return "Kode" & Char.ToUpperInvariant(clean(4)) & clean.Substring(5)
        ElseIf low.StartsWith("nama") AndAlso clean.Length > 4 Then
            Return "Nama" & Char.ToUpperInvariant(clean(4)) & clean.Substring(5)
        ElseIf low.StartsWith("tanggal") AndAlso clean.Length > 7 Then
            Return "Tanggal" & Char.ToUpperInvariant(clean(7)) & clean.Substring(8)
        ElseIf low.StartsWith("qty") AndAlso clean.Length > 3 Then
            Return "Qty" & Char.ToUpperInvariant(clean(3)) & clean.Substring(4)
        Else
            Return Char.ToUpperInvariant(clean(0)) & clean.Substring(1)
        End If
    End Function
    ''' <summary>
    ''' Runs four read-only queries on sqlConnection, which must already be open, and formats their
    ''' results as plain text. Source unit price per base unit comes from hargatotal / (qty *
    ''' konversi) when hargatotal is positive, otherwise from hargasatuan / konversi. A konversi of
    ''' 0 or NULL counts as 1. Example: hargatotal 120000, qty 10, konversi 12 gives 1000 per unit.
    ''' A layer with qty_sisa 5 and hpp_unit 1100 then yields FIFO 5500, source 5000 and selisih
    ''' 500. A layer with no matching detail, or with qty 0, gets source price 0, so its whole value
    ''' counts as difference.
    ''' </summary>
    Private Function BuildCrossCheckFifoVsSumberText() As String
        Dim nilaiFifoLayerSisa As Decimal = 0D
        Dim nilaiSumberSetaraSisa As Decimal = 0D
        Dim selisih As Decimal = 0D
        Dim dtTopDokumen As New DataTable()
        Dim dtTopBarang As New DataTable()
        Dim dtTopAkun As New DataTable()

        ' Covers only PEMBELIAN layers with stock remaining. The detail row is matched by document
        ' number and by its ID cast to text against source_detail_id, and rows with DLT other than
        ' '0' are excluded.
        Dim qSummary As String =
            "SELECT " &
            "  COALESCE(SUM(COALESCE(l.qty_sisa,0) * COALESCE(l.hpp_unit,0)),0) AS nilai_fifo, " &
            "  COALESCE(SUM(COALESCE(l.qty_sisa,0) * COALESCE(CASE " &
            "      WHEN COALESCE(d.hargatotal,0) > 0 THEN COALESCE(d.hargatotal,0) / NULLIF(COALESCE(d.qty,0) * COALESCE(NULLIF(d.konversi,0),1),0) " &
            "      ELSE COALESCE(d.hargasatuan,0) / COALESCE(NULLIF(d.konversi,0),1) END,0)),0) AS nilai_sumber, " &
            "  COALESCE(SUM(COALESCE(l.qty_sisa,0) * (COALESCE(l.hpp_unit,0) - COALESCE(CASE " &
            "      WHEN COALESCE(d.hargatotal,0) > 0 THEN COALESCE(d.hargatotal,0) / NULLIF(COALESCE(d.qty,0) * COALESCE(NULLIF(d.konversi,0),1),0) " &
            "      ELSE COALESCE(d.hargasatuan,0) / COALESCE(NULLIF(d.konversi,0),1) END,0))),0) AS selisih " &
            "FROM trfifo_layer l " &
            "LEFT JOIN trpidetail d ON d.kodepi = l.source_no AND CAST(d.ID AS CHAR)=l.source_detail_id AND COALESCE(d.DLT,'0')='0' " &
            "WHERE l.source_type='PEMBELIAN' AND COALESCE(l.qty_sisa,0) > 0"

        Using cmdSummary As New MySqlCommand(qSummary, sqlConnection)
            Using drSummary = cmdSummary.ExecuteReader()
                ' An aggregate without GROUP BY returns one row, and the outer COALESCE turns an
                ' empty layer set into zeros.
                If drSummary.Read() Then
                    nilaiFifoLayerSisa = ToDecimalSafe(drSummary("nilai_fifo"))
                    nilaiSumberSetaraSisa = ToDecimalSafe(drSummary("nilai_sumber"))
                    selisih = ToDecimalSafe(drSummary("selisih"))
                End If
            End Using
        End Using

        ' Per purchase document: the rounded difference, kept only when its absolute value exceeds
        ' 0.01. The five largest by magnitude are returned.
        Dim qTopDokumen As String =
            "SELECT * FROM ( " &
            " SELECT l.source_no AS kodepi, " &
            "         ROUND(SUM(COALESCE(l.qty_sisa,0) * (COALESCE(l.hpp_unit,0) - COALESCE(CASE " &
            "             WHEN COALESCE(d.hargatotal,0) > 0 THEN COALESCE(d.hargatotal,0) / NULLIF(COALESCE(d.qty,0) * COALESCE(NULLIF(d.konversi,0),1),0) " &
            "             ELSE COALESCE(d.hargasatuan,0) / COALESCE(NULLIF(d.konversi,0),1) END,0))),2) AS selisih " &
            "  FROM trfifo_layer l " &
            "  LEFT JOIN trpidetail d ON d.kodepi = l.source_no AND CAST(d.ID AS CHAR)=l.source_detail_id AND COALESCE(d.DLT,'0')='0' " &
            "  WHERE l.source_type='PEMBELIAN' AND COALESCE(l.qty_sisa,0) > 0 " &
            "  GROUP BY l.source_no " &
            ") x WHERE ABS(x.selisih) > 0.01 ORDER BY ABS(x.selisih) DESC LIMIT 5"

        Using adDokumen As New MySqlDataAdapter(qTopDokumen, sqlConnection)
            adDokumen.Fill(dtTopDokumen)
        End Using

        ' Per item across all layer sources. Non-PEMBELIAN layers add to nilai_stock and
        ' nilai_non_pi but add nothing to the source value, so their value lands wholly in
        ' selisih. Only positive differences above 0.01 are kept, giving the ten items where stock
        ' exceeds source. MAX(namabarang) supplies the name within the kodebarang grouping.
        Dim qTopBarang As String =
            "SELECT * FROM ( " &
            " SELECT l.kodebarang, " &
            "         COALESCE(MAX(b.namabarang),'') AS namabarang, " &
            "         ROUND(SUM(COALESCE(l.qty_sisa,0) * COALESCE(l.hpp_unit,0)),2) AS nilai_stock, " &
            "         ROUND(SUM(CASE WHEN l.source_type='PEMBELIAN' THEN COALESCE(l.qty_sisa,0) * COALESCE(CASE " &
            "             WHEN COALESCE(d.hargatotal,0) > 0 THEN COALESCE(d.hargatotal,0) / NULLIF(COALESCE(d.qty,0) * COALESCE(NULLIF(d.konversi,0),1),0) " &
            "             ELSE COALESCE(d.hargasatuan,0) / COALESCE(NULLIF(d.konversi,0),1) END,0) ELSE 0 END),2) AS nilai_sumber_pi, " &
            "         ROUND(SUM(CASE WHEN l.source_type <> 'PEMBELIAN' THEN COALESCE(l.qty_sisa,0) * COALESCE(l.hpp_unit,0) ELSE 0 END),2) AS nilai_non_pi, " &
            "         ROUND(SUM(COALESCE(l.qty_sisa,0) * COALESCE(l.hpp_unit,0)) - " &
            "               SUM(CASE WHEN l.source_type='PEMBELIAN' THEN COALESCE(l.qty_sisa,0) * COALESCE(CASE " &
            "                   WHEN COALESCE(d.hargatotal,0) > 0 THEN COALESCE(d.hargatotal,0) / NULLIF(COALESCE(d.qty,0) * COALESCE(NULLIF(d.konversi,0),1),0) " &
            "                   ELSE COALESCE(d.hargasatuan,0) / COALESCE(NULLIF(d.konversi,0),1) END,0) ELSE 0 END),2) AS selisih " &
            "  FROM trfifo_layer l " &
            "  LEFT JOIN trpidetail d ON d.kodepi = l.source_no AND CAST(d.ID AS CHAR)=l.source_detail_id AND COALESCE(d.DLT,'0')='0' " &
            "  LEFT JOIN msbarang b ON b.kodebarang = l.kodebarang " &
            "  WHERE COALESCE(l.qty_sisa,0) > 0 " &
            "  GROUP BY l.kodebarang " &
            ") x WHERE x.selisih > 0.01 ORDER BY x.selisih DESC LIMIT 10"

        Using adBarang As New MySqlDataAdapter(qTopBarang, sqlConnection)
            adBarang.Fill(dtTopBarang)
        End Using

        ' Per inventory account, compares FIFO remaining value, net movement value (nilai_in -
        ' nilai_out) and the summed vwneraca Saldo. Account codes come from a UNION of all three
        ' sources, which also removes duplicates. Items with a blank account are grouped under
        ' '(KOSONG)', which only the FIFO and movement sides can produce. vwneraca is limited to
        ' accounts some item uses as kodeakunpersediaan. Each LEFT JOIN side that has no rows
        ' becomes 0. Rows are ranked by |FIFO - neraca|, keeping the top ten above 0.01.
        Dim qTopAkun As String =
            "SELECT * FROM ( " &
            " SELECT k.kodeakun, " &
            "         COALESCE(f.nilai_fifo,0) AS nilai_fifo, " &
            "         COALESCE(m.nilai_movement,0) AS nilai_movement, " &
            "         COALESCE(n.nilai_neraca,0) AS nilai_neraca, " &
            "         ROUND(COALESCE(f.nilai_fifo,0) - COALESCE(n.nilai_neraca,0),2) AS selisih, " &
            "         ROUND(COALESCE(f.nilai_fifo,0) - COALESCE(m.nilai_movement,0),2) AS selisih_fifo_movement, " &
            "         ROUND(COALESCE(m.nilai_movement,0) - COALESCE(n.nilai_neraca,0),2) AS selisih_movement_neraca " &
            "  FROM ( " &
            "    SELECT kodeakun FROM ( " &
            "      SELECT COALESCE(NULLIF(TRIM(b.kodeakunpersediaan),''),'(KOSONG)') AS kodeakun " &
            "      FROM trfifo_layer l " &
            "      LEFT JOIN msbarang b ON b.kodebarang = l.kodebarang " &
            "      WHERE COALESCE(l.qty_sisa,0) > 0 " &
            "      GROUP BY COALESCE(NULLIF(TRIM(b.kodeakunpersediaan),''),'(KOSONG)') " &
            "      UNION " &
            "      SELECT COALESCE(NULLIF(TRIM(b.kodeakunpersediaan),''),'(KOSONG)') AS kodeakun " &
            "      FROM trstock_movement sm " &
            "      LEFT JOIN msbarang b ON b.kodebarang = sm.kodebarang " &
            "      GROUP BY COALESCE(NULLIF(TRIM(b.kodeakunpersediaan),''),'(KOSONG)') " &
            "      UNION " &
            "      SELECT n.kodeakun " &
            "      FROM vwneraca n " &
            "      JOIN (SELECT DISTINCT TRIM(COALESCE(kodeakunpersediaan,'')) AS kodeakun FROM msbarang WHERE TRIM(COALESCE(kodeakunpersediaan,'')) <> '') a ON a.kodeakun = n.kodeakun " &
            "      GROUP BY n.kodeakun " &
            "    ) u " &
            "  ) k " &
            "  LEFT JOIN ( " &
            "    SELECT COALESCE(NULLIF(TRIM(b.kodeakunpersediaan),''),'(KOSONG)') AS kodeakun, " &
            "           ROUND(SUM(COALESCE(l.qty_sisa,0) * COALESCE(l.hpp_unit,0)),2) AS nilai_fifo " &
            "    FROM trfifo_layer l " &
            "    LEFT JOIN msbarang b ON b.kodebarang = l.kodebarang " &
            "    WHERE COALESCE(l.qty_sisa,0) > 0 " &
            "    GROUP BY COALESCE(NULLIF(TRIM(b.kodeakunpersediaan),''),'(KOSONG)') " &
            "  ) f ON f.kodeakun = k.kodeakun " &
            "  LEFT JOIN ( " &
            "    SELECT COALESCE(NULLIF(TRIM(b.kodeakunpersediaan),''),'(KOSONG)') AS kodeakun, " &
            "           ROUND(SUM(COALESCE(sm.nilai_in,0) - COALESCE(sm.nilai_out,0)),2) AS nilai_movement " &
            "    FROM trstock_movement sm " &
            "    LEFT JOIN msbarang b ON b.kodebarang = sm.kodebarang " &
            "    GROUP BY COALESCE(NULLIF(TRIM(b.kodeakunpersediaan),''),'(KOSONG)') " &
            "  ) m ON m.kodeakun = k.kodeakun " &
            "  LEFT JOIN ( " &
            "    SELECT n.kodeakun, ROUND(SUM(COALESCE(n.Saldo,0)),2) AS nilai_neraca " &
            "    FROM vwneraca n " &
            "    JOIN (SELECT DISTINCT TRIM(COALESCE(kodeakunpersediaan,'')) AS kodeakun FROM msbarang WHERE TRIM(COALESCE(kodeakunpersediaan,'')) <> '') a ON a.kodeakun = n.kodeakun " &
            "    GROUP BY n.kodeakun " &
            "  ) n ON n.kodeakun = k.kodeakun " &
            ") x WHERE ABS(x.selisih) > 0.01 ORDER BY ABS(x.selisih) DESC LIMIT 10"

        Using adAkun As New MySqlDataAdapter(qTopAkun, sqlConnection)
            adAkun.Fill(dtTopAkun)
        End Using

        ' Always includes the three totals. Each ranked section is appended only when its query
        ' returned rows. Amounts use the N2 format of the current culture.
        Dim result As String = "Cross Check HPP FIFO vs Sumber" & vbCrLf &
            "Nilai FIFO Layer Sisa: " & nilaiFifoLayerSisa.ToString("N2") & vbCrLf &
            "Nilai Sumber Setara Sisa: " & nilaiSumberSetaraSisa.ToString("N2") & vbCrLf &
            "Selisih: " & selisih.ToString("N2")

        If dtTopDokumen.Rows.Count > 0 Then
            result &= vbCrLf & vbCrLf & "Top dokumen selisih:" & vbCrLf
            For Each row As DataRow In dtTopDokumen.Rows
                result &= $"- {Convert.ToString(row("kodepi"))} : {ToDecimalSafe(row("selisih")).ToString("N2")}" & vbCrLf
            Next
        End If

        If dtTopBarang.Rows.Count > 0 Then
            result &= vbCrLf & vbCrLf & "Top kodebarang (Stock Gudang > Sumber PI):" & vbCrLf
            For Each row As DataRow In dtTopBarang.Rows
                result &= $"- {Convert.ToString(row("kodebarang"))} | {Convert.ToString(row("namabarang"))} : Selisih {ToDecimalSafe(row("selisih")).ToString("N2")} (Non-PI {ToDecimalSafe(row("nilai_non_pi")).ToString("N2")})" & vbCrLf
            Next
        End If

        If dtTopAkun.Rows.Count > 0 Then
            result &= vbCrLf & vbCrLf & "Top akun persediaan selisih (FIFO vs Neraca):" & vbCrLf
            For Each row As DataRow In dtTopAkun.Rows
                result &= $"- {Convert.ToString(row("kodeakun"))} : FIFO {ToDecimalSafe(row("nilai_fifo")).ToString("N2")} | Movement {ToDecimalSafe(row("nilai_movement")).ToString("N2")} | Neraca {ToDecimalSafe(row("nilai_neraca")).ToString("N2")} | Selisih {ToDecimalSafe(row("selisih")).ToString("N2")} (F-M {ToDecimalSafe(row("selisih_fifo_movement")).ToString("N2")}, M-N {ToDecimalSafe(row("selisih_movement_neraca")).ToString("N2")})" & vbCrLf
            Next
        End If

        Return result
    End Function

    ''' <summary>
    ''' Shows the cross-check text in an information popup. Any failure is shown instead as a
    ''' warning containing the exception message. The connection is closed in Finally with its own
    ''' errors swallowed, and the wait form is closed only if this call opened it.
    ''' </summary>
    Private Sub RunCrossCheckFifoVsSumber(showWait As Boolean)
        Try
            If showWait Then
                ShowRepairWait("Cross Check FIFO", "Membandingkan FIFO layer vs sumber trpidetail...")
            End If

            bukaDB()
            PopupHelper.Show(BuildCrossCheckFifoVsSumberText(), "Cross Check HPP FIFO", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            PopupHelper.Show(ex.Message, "Cross Check HPP FIFO Gagal", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            Try
                TutupDB()
            Catch
            End Try
            If showWait Then
                CloseRepairWait()
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Reuses one wait form, creating a new one when the field is empty or the form was disposed,
    ''' and updates its labels. The form is shown, owned by this form, only if hidden. DoEvents lets
    ''' it repaint while the caller keeps the UI thread busy with synchronous queries. All errors
    ''' are swallowed so a wait-form problem never aborts the load.
    ''' </summary>
    Private Sub ShowRepairWait(caption As String, description As String)
        Try
            If waitRepairForm Is Nothing OrElse waitRepairForm.IsDisposed Then
                waitRepairForm = New WaitForm1()
            End If
            waitRepairForm.SetCaption(caption)
            waitRepairForm.SetDescription(description)

            If Not waitRepairForm.Visible Then
                waitRepairForm.StartPosition = FormStartPosition.CenterScreen
                waitRepairForm.Show(Me)
            End If

            waitRepairForm.BringToFront()
            waitRepairForm.Refresh()
            Application.DoEvents()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Closes and disposes the form, then always clears the field in Finally so the next
    ''' ShowRepairWait builds a fresh instance.
    ''' </summary>
    Private Sub CloseRepairWait()
        Try
            If waitRepairForm IsNot Nothing AndAlso Not waitRepairForm.IsDisposed Then
                waitRepairForm.Close()
                waitRepairForm.Dispose()
            End If
        Catch
        Finally
            waitRepairForm = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Callable from any thread. Off the UI thread it re-queues itself through BeginInvoke without
    ''' waiting. It does nothing once this form is disposed.
    ''' </summary>
    Private Sub UpdateRepairWaitSafe(caption As String, description As String)
        Try
            If IsDisposed Then Exit Sub
            If InvokeRequired Then
                BeginInvoke(New Action(Of String, String)(AddressOf UpdateRepairWaitSafe), caption, description)
                Exit Sub
            End If
            ShowRepairWait(caption, description)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Same marshalling as UpdateRepairWaitSafe, applied to closing the wait form.
    ''' </summary>
    Private Sub CloseRepairWaitSafe()
        Try
            If IsDisposed Then Exit Sub
            If InvokeRequired Then
                BeginInvoke(New Action(AddressOf CloseRepairWaitSafe))
                Exit Sub
            End If
            CloseRepairWait()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Overwrites a caption only when it is blank or equals the field name ignoring case, so
    ''' captions set by hand are kept. Example: a column "hargajual" showing its field name as
    ''' caption becomes "Hargajual", since no prefix rule matches.
    ''' </summary>
    Private Sub ApplyAutoHeaderCaptions(view As GridView)
        If view Is Nothing Then Exit Sub
        For Each col As GridColumn In view.Columns
            If col Is Nothing Then Continue For
            Dim fieldName = (If(col.FieldName, "")).Trim()
            If fieldName = "" Then Continue For
            If String.IsNullOrWhiteSpace(col.Caption) OrElse
               String.Equals(col.Caption.Trim(), fieldName, StringComparison.OrdinalIgnoreCase) Then
                col.Caption = BuildCaptionFromFieldName(col.FieldName)
            End If
        Next
    End Sub

    ''' <summary>
    ''' cek2 = "1" selects active-only records; any other value clears the clause.
    ''' </summary>
    Public Sub ApplyActiveFilterCondition()
        If cek2 = "1" Then
            activeFilterClause = "where Aktif = 'Aktif'"
        Else
            activeFilterClause = ""
        End If
    End Sub

    Public Sub SetMasterGridReadOnly()
        For i As Integer = 0 To GridView1.Columns.Count - 1
            GridView1.Columns(i).OptionsColumn.AllowEdit = False
        Next
    End Sub

    ''' <summary>
    ''' Loads stock as of the date picked in FFILTERTGL, without FIFO reconciliation or current FIFO
    ''' detail. The active filter still applies because BuildMasterStockSql reads cek2 directly.
    ''' </summary>
    Public Sub LoadDataRecordByDate(Optional showProgress As Boolean = False)
        Dim query As String = BuildMasterStockSql(True)
        LoadMasterData(query, reconcileWithCurrentFifo:=False, includeCurrentFifoDetail:=False, showProgress:=showProgress)
    End Sub

    ''' <summary>
    ''' Current-stock load: refreshes the active filter clause first, then reconciles with FIFO
    ''' layers and includes current FIFO detail.
    ''' </summary>
    Public Sub LoadDataRecord(Optional showProgress As Boolean = False)
        ApplyActiveFilterCondition()
        Dim query As String = BuildMasterStockSql(False)
        LoadMasterData(query, reconcileWithCurrentFifo:=True, includeCurrentFifoDetail:=True, showProgress:=showProgress)
    End Sub

    Public Sub filter()
        ApplyActiveFilterCondition()
    End Sub

    Public Sub Read_only()
        SetMasterGridReadOnly()
    End Sub

    ''' <summary>
    ''' Both data_ wrappers always show the progress wait form.
    ''' </summary>
    Public Sub data_recordtgl()
        LoadDataRecordByDate(showProgress:=True)
    End Sub

    Public Sub data_record()
        LoadDataRecord(showProgress:=True)
    End Sub

    ''' <summary>
    ''' Builds the master stock SQL and joins optional WHERE conditions with AND. The active filter
    ''' trims and upper-cases b.aktif, and a NULL value counts as active.
    ''' </summary>
    Private Function BuildMasterStockSql(isByDate As Boolean) As String
        Dim whereParts As New List(Of String)()
        If cek2 = "1" Then
            whereParts.Add("UPPER(TRIM(COALESCE(b.aktif,'AKTIF'))) = 'AKTIF'")
        End If

        If isByDate Then
            ' The date is formatted by code, not typed text, and extended to 23:59:59 so movements
            ' on the chosen day are included.
            Dim tanggal As String = Format(My.Forms.FFILTERTGL.DateTimePicker2.Value, "yyyy-MM-dd 23:59:59")
            whereParts.Add($"m.tanggal <= '{tanggal}'")
        End If

        Dim whereClause As String = ""
        If whereParts.Count > 0 Then
            whereClause = "WHERE " & String.Join(" AND ", whereParts)
        End If

        ' One row per item and location. QtyK is net quantity and total is net value. HPP is total
        ' divided by QtyK, falling back to master b.hpp when net quantity is 0. Example: in 10
        ' worth 10000 and out 4 worth 4000 give QtyK 6, total 6000 and HPP 1000. The INNER JOIN
        ' drops movements whose item is missing from msbarang.
        Return "SELECT " &
            "    b.kodebarang AS KodeBarang, " &
            "    b.barcode AS Barcode, " &
            "    b.namabarang AS NamaBarang, " &
            "    COALESCE(k.kategori, COALESCE(b.kodekategori,'')) AS Kategori, " &
            "    COALESCE(mk.merk, COALESCE(b.kodemerk,'')) AS Merk, " &
            "    SUM(COALESCE(m.qty_in,0) - COALESCE(m.qty_out,0)) AS QtyK, " &
            "    b.satuan AS Satuan, " &
            "    b.hj AS HJ, " &
            "    COALESCE(s.namasupplier,'') AS NamaSupplier, " &
            "    COALESCE(b.aktif,'AKTIF') AS Aktif, " &
            "    COALESCE(b.jenis,'') AS Jenis, " &
            "    COALESCE(b.ppn,'N') AS PPN, " &
            "    COALESCE(m.kodelokasi,'') AS kodelokasi, " &
            "    CASE " &
            "        WHEN SUM(COALESCE(m.qty_in,0) - COALESCE(m.qty_out,0)) = 0 THEN COALESCE(b.hpp,0) " &
            "        ELSE SUM(COALESCE(m.nilai_in,0) - COALESCE(m.nilai_out,0)) / NULLIF(SUM(COALESCE(m.qty_in,0) - COALESCE(m.qty_out,0)),0) " &
            "    END AS HPP, " &
            "    SUM(COALESCE(m.nilai_in,0) - COALESCE(m.nilai_out,0)) AS total " &
            "FROM trstock_movement m " &
            "INNER JOIN msbarang b ON b.kodebarang = m.kodebarang " &
            "LEFT JOIN mssupplier s ON s.kodesupplier = b.kodesupplier " &
            "LEFT JOIN mskategori k ON k.kodekategori = b.kodekategori " &
            "LEFT JOIN msmerk mk ON mk.kodemerk = b.kodemerk " &
            $"{whereClause} " &
            "GROUP BY b.kodebarang, b.barcode, b.namabarang, k.kategori, b.kodekategori, mk.merk, b.kodemerk, b.satuan, b.hj, s.namasupplier, b.aktif, b.jenis, b.ppn, m.kodelokasi"
    End Function

    ''' <summary>
    ''' Replaces stockDataTable with a freshly filled table, then runs the enrichment steps in a
    ''' fixed order, updating the wait text before each step when showProgress is set. Queries here
    ''' go through konek. HPP is either fully overridden from FIFO or only filled where missing,
    ''' depending on forceHppFromFifoDisplay.
    ''' </summary>
    Private Sub LoadMasterData(sql As String, reconcileWithCurrentFifo As Boolean, includeCurrentFifoDetail As Boolean, Optional showProgress As Boolean = False)
        Try
            If showProgress Then
                ShowRepairWait("Stock Gudang", "Mengambil data stock dari database...")
            End If

            bukaDB()
            Dim da As New MySqlDataAdapter(sql, konek)
            Dim dt As New DataTable()
            da.Fill(dt)
            stockDataTable = dt

            ' Reconciliation also requires the FIFO layer table to exist.
            If reconcileWithCurrentFifo AndAlso HasFifoLayerTable() Then
                If showProgress Then
                    ShowRepairWait("Stock Gudang", "Rekonsiliasi qty dengan FIFO layer...")
                End If
                ReconcileMasterWithFifoLayers(stockDataTable)
            End If

            If forceHppFromFifoDisplay Then
                If showProgress Then
                    ShowRepairWait("Stock Gudang", "Sinkronisasi HPP dari FIFO...")
                End If
                OverrideMasterHppFromFifo(stockDataTable)
            Else
                If showProgress Then
                    ShowRepairWait("Stock Gudang", "Melengkapi HPP dari FIFO...")
                End If
                PatchMissingMasterHppFromFifo(stockDataTable)
            End If

            If showProgress Then
                ShowRepairWait("Stock Gudang", "Melengkapi nama lokasi...")
            End If
            EnrichMasterWithNamaLokasi(stockDataTable)

            If showProgress Then
                ShowRepairWait("Stock Gudang", "Menyusun detail FIFO per barang...")
            End If
            BindMasterWithFifoLayers(stockDataTable, includeCurrentFifoDetail)

            If showProgress Then
                ShowRepairWait("Stock Gudang", "Merapikan tampilan grid...")
            End If
            ApplyMasterGridStyle()
        Catch ex As Exception
            ' Only a failed date-filtered query gets a fallback: the undated query reloads with
            ' reconciliation and FIFO detail, but skips the HPP override or patch step, and the
            ' user is told the date filter was dropped. If the fallback also fails, the original
            ' error message is shown. Exit Sub still runs Finally but skips the read-only call at
            ' the end, hence the explicit call before it.
            If sql.IndexOf("m.tanggal <=", StringComparison.OrdinalIgnoreCase) >= 0 Then
                Try
                    Dim fallbackSql = BuildMasterStockSql(False)
                    Dim da2 As New MySqlDataAdapter(fallbackSql, konek)
                    Dim dt2 As New DataTable()
                    da2.Fill(dt2)
                    stockDataTable = dt2
                    ReconcileMasterWithFifoLayers(stockDataTable)
                    EnrichMasterWithNamaLokasi(stockDataTable)
                    BindMasterWithFifoLayers(stockDataTable, includeCurrentFifoDetail:=True)
                    ApplyMasterGridStyle()
                    MsgBox("Filter tanggal tidak tersedia pada view database saat ini. Data ditampilkan tanpa filter tanggal.")
                    SetMasterGridReadOnly()
                    Exit Sub
                Catch
                End Try
            End If
            MsgBox(ex.Message)
        Finally
            Try
                TutupDB()
            Catch
            End Try
            If showProgress Then
                CloseRepairWait()
            End If
        End Try
        ' Runs after success and after an error shown by message, so the grid ends up non-editable
        ' either way.
        SetMasterGridReadOnly()
    End Sub
    ''' <summary>
    ''' Returns True only when the FIFO layer table exists, total movement quantity in and out are
    ''' both positive, and out/in is at least 0.01. Example: in 1000 and out 5 give 0.005, so False;
    ''' out 10 gives True. Any error returns False. The query uses sqlConnection, which must already
    ''' be open.
    ''' </summary>
    Private Function CanUseFifoMasterValuation() As Boolean
        Try
            If Not HasFifoLayerTable() Then Return False

            Dim qtyIn As Decimal = 0D
            Dim qtyOut As Decimal = 0D

            Using cmd As New MySqlCommand("SELECT COALESCE(SUM(qty_in),0), COALESCE(SUM(qty_out),0) FROM trstock_movement", sqlConnection)
                Using dr = cmd.ExecuteReader()
                    If dr.Read() Then
                        qtyIn = ToDecimalSafe(dr(0))
                        qtyOut = ToDecimalSafe(dr(1))
                    End If
                End Using
            End Using

            If qtyIn <= 0D Then Return False
            If qtyOut <= 0D Then Return False

            Dim ratioDikeluarkan As Decimal = qtyOut / qtyIn
            Return ratioDikeluarkan >= 0.01D
        Catch
            Return False
        End Try
    End Function

End Class
