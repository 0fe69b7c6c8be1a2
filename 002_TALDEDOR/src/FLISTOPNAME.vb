' Lists stock-opname headers for one month and year, and flags each one whose FIFO records do not
' match its detail quantities. data_record runs a MySQL query that also returns six per-document
' FIFO sums. UpdateOpnameFifoStatus turns those sums into the StatusFIFO and CatatanFIFO columns,
' which drive the cell colours and the BELUM FIFO filter toggle. Changing CBOBULAN or TXTTAHUN
' reloads the list and then CEKTUTUPBUKU enables or disables edit and delete. Delete tries
' sp_fifo_delete_opname and falls back to a manual transaction, and repost delegates to
' FEDITOPNAME with an optional repair on a pool thread. Most database work shares the module-level
' sqlConnection, sqlCommand and sqlReader, and needs int_bulan to be set by bulan() first.
Imports System.Data.SqlClient
Imports DevExpress.XtraGrid.Columns
Public Class FLISTOPNAME

    ''' <summary>
    ''' Relative path, so the layout file is looked up in the process's current directory; load
    ''' restores it, btnOpenTemplate reapplies it and BarButtonItem1 writes it.
    ''' </summary>
    Const filename As String = "listopname.xml"
    ''' <summary>
    ''' Created in code rather than the designer, and kept in a field so EnsureBelumFifoButton can
    ''' tell whether this exact instance is already linked into Bar3.
    ''' </summary>
    Private btnBelumFifo As DevExpress.XtraBars.BarCheckItem
    Private btnFifoOpname As DevExpress.XtraBars.BarButtonItem
    Private dttable As DataTable
    ''' <summary>
    ''' Month number 1 to 12 written by bulan(); it keeps its previous value when the combo text
    ''' matches no case, and is 0 before the first call, which makes MONTH(a.Tanggal) = '0' match no
    ''' rows.
    ''' </summary>
    Dim int_bulan As Integer
    ''' <summary>
    ''' Hands the permission keys of the OPNAME module to AccessControlHelper, paired with the bar
    ''' items they govern. On load it runs after CEKTUTUPBUKU, but later month or year changes run
    ''' only CEKTUTUPBUKU, so whichever ran last decides bredit and brhapus.
    ''' </summary>
    Public Sub button()
        AccessControlHelper.ApplyButtonAccess("OPNAME", New Dictionary(Of String, DevExpress.XtraBars.BarItem) From {
            {"TAMBAH", brtambah},
            {"EDIT", bredit},
            {"HAPUS", brhapus},
            {"REPORT", brexport}
        })
    End Sub

    ''' <summary>
    ''' Maps the upper-case three-letter English month in CBOBULAN to its number, for example "MAR"
    ''' gives 3. Lower-case text or an empty value matches no case and leaves int_bulan unchanged.
    ''' </summary>
    Sub bulan()
        Try


            Select Case (CBOBULAN.EditValue)
                Case "JAN"
                    int_bulan = 1
                Case "FEB"
                    int_bulan = 2
                Case "MAR"
                    int_bulan = 3
                Case "APR"
                    int_bulan = 4
                Case "MAY"
                    int_bulan = 5
                Case "JUN"
                    int_bulan = 6
                Case "JUL"
                    int_bulan = 7
                Case "AUG"
                    int_bulan = 8
                Case "SEP"
                    int_bulan = 9
                Case "OCT"
                    int_bulan = 10
                Case "NOV"
                    int_bulan = 11
                Case "DEC"
                    int_bulan = 12
            End Select
        Catch ex As Exception
            PopupHelper.Show("BULAN ERROR", "PERHATIAN", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Runs at the end of every data_record, after the grid has regenerated columns from the new
    ''' DataSource, so newly created columns are locked too; it runs even when the query failed.
    ''' </summary>
    Sub Read_only()
        For i As Integer = 0 To GridView1.Columns.Count - 1
            With GridView1.Columns
                .Item(i).OptionsColumn.AllowEdit = False
            End With
        Next
    End Sub

    ''' <summary>
    ''' Creates the check item once, then adds a link only when no existing Bar3 link points at the
    ''' same instance, so repeated calls never add a second button. It does nothing if BarManager2
    ''' or Bar3 is missing.
    ''' </summary>
    Private Sub EnsureBelumFifoButton()
        If BarManager2 Is Nothing OrElse Bar3 Is Nothing Then Exit Sub

        If btnBelumFifo Is Nothing Then
            btnBelumFifo = New DevExpress.XtraBars.BarCheckItem(BarManager2) With {.Caption = "BELUM FIFO"}
            btnBelumFifo.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
            AddHandler btnBelumFifo.CheckedChanged, AddressOf BtnBelumFifo_CheckedChanged
        End If

        ' Links are compared by reference, so a different item with the same caption does not
        ' count as present.
        Dim exists As Boolean = False
        For i As Integer = 0 To Bar3.ItemLinks.Count - 1
            If ReferenceEquals(Bar3.ItemLinks(i).Item, btnBelumFifo) Then
                exists = True
                Exit For
            End If
        Next

        If Not exists Then
            Bar3.ItemLinks.Add(btnBelumFifo)
        End If
    End Sub

    ''' <summary>
    ''' Same create-once, link-once pattern as EnsureBelumFifoButton, for the button that starts
    ''' RepostFifoOpnameSelected.
    ''' </summary>
    Private Sub EnsureFifoOpnameButton()
        If BarManager2 Is Nothing OrElse Bar3 Is Nothing Then Exit Sub

        If btnFifoOpname Is Nothing Then
            btnFifoOpname = New DevExpress.XtraBars.BarButtonItem(BarManager2, "FIFO OPNAME")
            btnFifoOpname.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
            AddHandler btnFifoOpname.ItemClick, AddressOf BtnFifoOpname_ItemClick
        End If

        Dim exists As Boolean = False
        For i As Integer = 0 To Bar3.ItemLinks.Count - 1
            If ReferenceEquals(Bar3.ItemLinks(i).Item, btnFifoOpname) Then
                exists = True
                Exit For
            End If
        Next

        If Not exists Then
            Bar3.ItemLinks.Add(btnFifoOpname)
        End If
    End Sub

    Private Sub BtnFifoOpname_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
        RepostFifoOpnameSelected()
    End Sub

    Private Sub BtnBelumFifo_CheckedChanged(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
        ApplyBelumFifoFilter()
    End Sub

    ''' <summary>
    ''' Filters StatusFIFO to "BELUM FIFO" while the toggle is checked and clears that filter
    ''' otherwise. data_record also calls it after each reload, so the filter survives a rebind.
    ''' </summary>
    Private Sub ApplyBelumFifoFilter()
        ' StatusFIFO exists only after a successful load, so before that the toggle has no effect.
        If GridView1 Is Nothing OrElse GridView1.Columns("StatusFIFO") Is Nothing Then Exit Sub

        If btnBelumFifo IsNot Nothing AndAlso btnBelumFifo.Checked Then
            GridView1.Columns("StatusFIFO").FilterInfo = New DevExpress.XtraGrid.Columns.ColumnFilterInfo("[StatusFIFO] = 'BELUM FIFO'")
            ' Moves focus to the first visible row, so edit, delete and repost act on a flagged
            ' document; when the filter leaves no rows the focus is left as it was.
            If GridView1.DataRowCount > 0 Then
                GridView1.FocusedRowHandle = 0
            End If
        Else
            GridView1.Columns("StatusFIFO").ClearFilter()
        End If
    End Sub

    ''' <summary>
    ''' Returns 0 for a null row, a missing column, DBNull or any value Convert.ToDecimal rejects. A
    ''' SUM subquery over no rows yields NULL, so an opname with no layer rows gets QtyLayerFifo = 0
    ''' here.
    ''' </summary>
    Private Function GetDecimalValue(row As DataRow, columnName As String) As Decimal
        Try
            If row Is Nothing OrElse Not row.Table.Columns.Contains(columnName) Then Return 0D
            If row(columnName) Is Nothing OrElse IsDBNull(row(columnName)) Then Return 0D
            Return Convert.ToDecimal(row(columnName))
        Catch
            Return 0D
        End Try
    End Function

    ''' <summary>
    ''' Adds the two string columns if absent and fills them for each row. A row is "BELUM FIFO"
    ''' when any compared pair differs by more than FIFO_TOLERANSI. For example, TambahDetail 10,
    ''' Layer 10, MovementIn 9.995 and all out quantities 0 give "OK", but Layer 9.98 differs by
    ''' 0.02 and gives "BELUM FIFO".
    ''' </summary>
    Private Sub UpdateOpnameFifoStatus(dt As DataTable)
        If dt Is Nothing Then Exit Sub

        If Not dt.Columns.Contains("StatusFIFO") Then
            dt.Columns.Add("StatusFIFO", GetType(String))
        End If

        If Not dt.Columns.Contains("CatatanFIFO") Then
            dt.Columns.Add("CatatanFIFO", GetType(String))
        End If

        For Each row As DataRow In dt.Rows
            Dim qtyTambahDetail As Decimal = GetDecimalValue(row, "QtyTambahDetailFifo")
            Dim qtyKurangDetail As Decimal = GetDecimalValue(row, "QtyKurangDetailFifo")
            Dim qtyLayer As Decimal = GetDecimalValue(row, "QtyLayerFifo")
            Dim qtyConsumption As Decimal = GetDecimalValue(row, "QtyConsumptionFifo")
            Dim qtyMovementIn As Decimal = GetDecimalValue(row, "QtyMovementInFifo")
            Dim qtyMovementOut As Decimal = GetDecimalValue(row, "QtyMovementOutFifo")

            ' Increases are checked against both layers created and movement-in, and decreases
            ' against both consumption and movement-out. A difference of exactly 0.01 still counts
            ' as matched.
            Dim isNotMatched As Boolean =
                    Math.Abs(qtyTambahDetail - qtyLayer) > FIFO_TOLERANSI OrElse
                    Math.Abs(qtyTambahDetail - qtyMovementIn) > FIFO_TOLERANSI OrElse
                    Math.Abs(qtyKurangDetail - qtyConsumption) > FIFO_TOLERANSI OrElse
                    Math.Abs(qtyKurangDetail - qtyMovementOut) > FIFO_TOLERANSI

            row("StatusFIFO") = If(isNotMatched, "BELUM FIFO", "OK")
            ' Keeps the six compared quantities, formatted N2 in the current culture, so the cause
            ' of a mismatch can be read in the grid.
            row("CatatanFIFO") = "TambahDetail=" & Format(qtyTambahDetail, "N2") & "; Layer=" & Format(qtyLayer, "N2") & "; MovementIn=" & Format(qtyMovementIn, "N2") & "; KurangDetail=" & Format(qtyKurangDetail, "N2") & "; Consumption=" & Format(qtyConsumption, "N2") & "; MovementOut=" & Format(qtyMovementOut, "N2")
        Next
    End Sub

    ''' <summary>
    ''' Calls bulan() first so the month filter follows the combo, then replaces the grid's
    ''' DataSource with a fresh DataTable. Errors are shown in a message box, TutupDB always runs,
    ''' and Read_only runs afterwards in every case.
    ''' </summary>
    Sub data_record()

        bulan()
        Try

            Call bukaDB()

            ' Per non-deleted detail (a NULL DLT counts as '0'), the sign is +1 when the header's
            ' stock contains TAMBAH after trim and upper-casing, or equals '+', and -1 otherwise.
            ' That sign times qty times konversi is summed only where positive, and lines with
            ' konversi <= 0 add nothing. Example: a TAMBAH header with qty 5 and konversi 12 adds
            ' 60.
            Dim qtyTambah = "(SELECT SUM(CASE WHEN COALESCE(d.konversi,0) <= 0 THEN 0 WHEN ((CASE WHEN UPPER(TRIM(COALESCE(a.stock,''))) LIKE '%TAMBAH%' OR COALESCE(a.stock,'')='+' THEN 1 ELSE -1 END) * COALESCE(d.qty,0) * COALESCE(d.konversi,0)) > 0 THEN ((CASE WHEN UPPER(TRIM(COALESCE(a.stock,''))) LIKE '%TAMBAH%' OR COALESCE(a.stock,'')='+' THEN 1 ELSE -1 END) * COALESCE(d.qty,0) * COALESCE(d.konversi,0)) ELSE 0 END) FROM tropnamedetail d WHERE d.kodeopname = a.kodeopname AND COALESCE(d.DLT,'0')='0')"
            ' Mirror of qtyTambah that sums the absolute value of the negative products. Example:
            ' any other stock value with qty 5 and konversi 12 gives -60, so 60 lands here and 0
            ' in qtyTambah.
            Dim qtyKurang = "(SELECT SUM(CASE WHEN COALESCE(d.konversi,0) <= 0 THEN 0 WHEN ((CASE WHEN UPPER(TRIM(COALESCE(a.stock,''))) LIKE '%TAMBAH%' OR COALESCE(a.stock,'')='+' THEN 1 ELSE -1 END) * COALESCE(d.qty,0) * COALESCE(d.konversi,0)) < 0 THEN ABS((CASE WHEN UPPER(TRIM(COALESCE(a.stock,''))) LIKE '%TAMBAH%' OR COALESCE(a.stock,'')='+' THEN 1 ELSE -1 END) * COALESCE(d.qty,0) * COALESCE(d.konversi,0)) ELSE 0 END) FROM tropnamedetail d WHERE d.kodeopname = a.kodeopname AND COALESCE(d.DLT,'0')='0')"
            ' Counts only layers with source_type 'OPNAME'; the fallback delete also removes
            ' 'OPNAME-INIT' layers, which this sum ignores.
            Dim qtyLayer = "(SELECT SUM(COALESCE(l.qty_awal,0)) FROM trfifo_layer l WHERE l.source_type = 'OPNAME' AND l.source_no = a.kodeopname)"
            Dim qtyConsumption = "(SELECT SUM(COALESCE(c.qty_pakai,0)) FROM trfifo_consumption c WHERE c.out_type = 'OPNAME' AND c.out_no = a.kodeopname)"
            Dim qtyMovementIn = "(SELECT SUM(COALESCE(m.qty_in,0)) FROM trstock_movement m WHERE m.transaksi_type = 'OPNAME' AND m.transaksi_no = a.kodeopname)"
            Dim qtyMovementOut = "(SELECT SUM(COALESCE(m.qty_out,0)) FROM trstock_movement m WHERE m.transaksi_type = 'OPNAME' AND m.transaksi_no = a.kodeopname)"

            ' Month and year go into the SQL as text, and CInt on a non-numeric year throws, which
            ' the Catch reports. Rows come newest first.
            Dim adp As New MySql.Data.MySqlClient.MySqlDataAdapter(
                "select a.KodeOpname, a.Tanggal, a.Keterangan, a.TanggalCreated, a.TanggalEdit, a.Stock, a.Total, a.Kodeakun, " & qtyTambah & " AS QtyTambahDetailFifo, " & qtyKurang & " AS QtyKurangDetailFifo, " & qtyLayer & " AS QtyLayerFifo, " & qtyConsumption & " AS QtyConsumptionFifo, " & qtyMovementIn & " AS QtyMovementInFifo, " & qtyMovementOut & " AS QtyMovementOutFifo " &
                "FROM tropnameheader a WHERE MONTH(a.Tanggal) = '" & int_bulan & "' AND YEAR(a.Tanggal) = '" & CInt(TXTTAHUN.EditValue) & "' order by a.Tanggal desc", konek)
            Dim DS As New DataTable

            adp.Fill(DS)
            ' The status columns are added before binding so the grid generates columns for them
            ' along with the query's own.
            UpdateOpnameFifoStatus(DS)
            GridControl1.DataSource = DS
            ' Generic captions run first, and the StatusFIFO and CatatanFIFO captions below
            ' overwrite them; otherwise StatusFIFO would show as "Status Fifo".
            ApplyFriendlyColumnCaptions()

            FormatTanggalColumns()
            ' Relies on the Total column that the query always selects; the grid column exists
            ' only after binding.
            GridView1.Columns("Total").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            GridView1.Columns("Total").DisplayFormat.FormatString = "N2"
            If GridView1.Columns("StatusFIFO") IsNot Nothing Then
                GridView1.Columns("StatusFIFO").Caption = "FIFO"
            End If
            If GridView1.Columns("CatatanFIFO") IsNot Nothing Then
                GridView1.Columns("CatatanFIFO").Caption = "Catatan FIFO"
            End If
            ' The raw FIFO sums stay in the DataTable, where CatatanFIFO was built from them, but
            ' are hidden from view.
            If GridView1.Columns("QtyTambahDetailFifo") IsNot Nothing Then
                GridView1.Columns("QtyTambahDetailFifo").Visible = False
            End If
            If GridView1.Columns("QtyKurangDetailFifo") IsNot Nothing Then
                GridView1.Columns("QtyKurangDetailFifo").Visible = False
            End If
            If GridView1.Columns("QtyLayerFifo") IsNot Nothing Then
                GridView1.Columns("QtyLayerFifo").Visible = False
            End If
            If GridView1.Columns("QtyConsumptionFifo") IsNot Nothing Then
                GridView1.Columns("QtyConsumptionFifo").Visible = False
            End If
            If GridView1.Columns("QtyMovementInFifo") IsNot Nothing Then
                GridView1.Columns("QtyMovementInFifo").Visible = False
            End If
            If GridView1.Columns("QtyMovementOutFifo") IsNot Nothing Then
                GridView1.Columns("QtyMovementOutFifo").Visible = False
            End If
            ' Reapplied because the rebind produced a new StatusFIFO column without the filter.
            ApplyBelumFifoFilter()
            GridView1.BestFitColumns()
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            Try
                TutupDB()
            Catch
            End Try
        End Try

        Read_only()
    End Sub

    ''' <summary>
    ''' Runs on every reload and overwrites every column caption with the one derived from its field
    ''' name.
    ''' </summary>
    Private Sub ApplyFriendlyColumnCaptions()
        For i As Integer = 0 To GridView1.Columns.Count - 1
            Dim col As GridColumn = GridView1.Columns(i)

            If col Is Nothing Then
                Continue For
            End If
            col.Caption = GetFriendlyCaption(col.FieldName)
        Next
    End Sub

    ''' <summary>
    ''' Splits word boundaries, then title-cases, then patches the few names with no inner boundary.
    ''' Example: "Kodeakun" has no lower-to-upper change, stays "Kodeakun" and is mapped to
    ''' "KodeAkun", whereas "KodeOpname" becomes "Kode Opname" and is returned as is. Null or blank
    ''' names come back unchanged.
    ''' </summary>
    Private Function GetFriendlyCaption(fieldName As String) As String
        If String.IsNullOrWhiteSpace(fieldName) Then
            Return fieldName
        End If

        Dim caption As String = fieldName.Replace("_", " ")
        ' A space goes between a lower-case and an upper-case letter and between letters and
        ' digits, so "StatusFIFO" becomes "Status FIFO" and "Total2" becomes "Total 2".
        caption = System.Text.RegularExpressions.Regex.Replace(caption, "([a-z])([A-Z])", "$1 $2")
        caption = System.Text.RegularExpressions.Regex.Replace(caption, "([A-Za-z])([0-9])", "$1 $2")
        caption = System.Text.RegularExpressions.Regex.Replace(caption, "([0-9])([A-Za-z])", "$1 $2")
        ' Lower-casing comes first because TextInfo.ToTitleCase leaves all-capital words
        ' unchanged; "status fifo" then becomes "Status Fifo".
        caption = System.Globalization.CultureInfo.InvariantCulture.TextInfo.ToTitleCase(caption.ToLowerInvariant())

        Select Case caption
            Case "Kodeopname"
                Return "KodeOpname"
            Case "Kodeakun"
                Return "KodeAkun"
            Case "Tanggalcreated"
                Return "TanggalCreated"
            Case "Tanggaledit"
                Return "TanggalEdit"
            Case Else
                Return caption
        End Select
    End Function

    ''' <summary>
    ''' Any non-deleted mstutupbuku row for the selected month and year disables edit and delete;
    ''' otherwise both are enabled. A reader left open on the shared sqlReader is closed first,
    ''' because the shared command and connection are reused here.
    ''' </summary>
    Sub CEKTUTUPBUKU()
        Call bulan()
        Try
            If Not (sqlReader Is Nothing) Then
                If Not sqlReader.IsClosed Then sqlReader.Close()
            End If

            Call bukaDB()
            sqlCommand.Connection = sqlConnection
            sqlCommand.CommandType = CommandType.Text
            ' The month goes in as the integer from bulan(); the year is bound as the combo's text
            ' through @tahun.
            sqlCommand.CommandText = "select * from mstutupbuku where bulan = '" & int_bulan & "' and tahun = @tahun and dlt = '0'"
            sqlCommand.Parameters.Clear()
            sqlCommand.Parameters.AddWithValue("@tahun", Convert.ToString(TXTTAHUN.EditValue))
            sqlReader = sqlCommand.ExecuteReader

            If sqlReader.HasRows Then
                ' Setting the same two properties on each row has the same effect as setting them
                ' once.
                Do While sqlReader.Read
                    bredit.Enabled = False
                    brhapus.Enabled = False
                Loop
            Else
                bredit.Enabled = True
                brhapus.Enabled = True
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            Try
                ' The reader is closed before TutupDB, and each cleanup step swallows its own
                ' error so the second one still runs.
                If Not (sqlReader Is Nothing) Then
                    If Not sqlReader.IsClosed Then sqlReader.Close()
                End If
            Catch
            End Try
            Try
                Call TutupDB()
            Catch
            End Try
        End Try
    End Sub


    ''' <summary>
    ''' Setting CBOBULAN and TXTTAHUN raises their EditValueChanged handlers, so the list may reload
    ''' before the explicit data_record. The layout is restored after the data so the saved columns
    ''' can be matched, and SetupFooter comes after the restore so the footer summaries are added
    ''' back.
    ''' </summary>
    Private Sub FLISTOPNAME_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.ContextMenuStrip = ContextMenuStrip1
        EnsureBelumFifoButton()
        EnsureFifoOpnameButton()
        ' The MMM format uses the invariant culture, so the result matches the English combo
        ' items whatever the current culture is.
        CBOBULAN.EditValue = UCase(Now.ToString("MMM", Globalization.CultureInfo.InvariantCulture))
        ' Four-digit year string; data_record reads it with CInt.
        TXTTAHUN.EditValue = Format(Now, "yyyy")
        data_record()


        If IO.File.Exists(filename) Then
            GridControl1.MainView.RestoreLayoutFromXml(filename)
        End If
        SetupFooter()

        Call button()
    End Sub

    ''' <summary>
    ''' If the edit form is open, it is asked to close. The handler stops when the form stays
    ''' visible because its close was cancelled. Otherwise the VB default instance behind
    ''' FEDITOPNAME is set up in NEW mode with empty fields and the first ComboBox1 item.
    ''' </summary>
    Private Sub BarButtonItem12_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles brtambah.ItemClick

        If FEDITOPNAME.Visible Then
            FEDITOPNAME.Close()
            If FEDITOPNAME.Visible = True Then Exit Sub
        End If

        With FEDITOPNAME
            .statusopname = "NEW"
            .txtkodepo.Text = ""
            .txtketerangan.Text = ""
            .ComboBox1.SelectedIndex = 0
            .dttanggal.Value = Now
            .MdiParent = Form1
            .Show()
            .Focus()
        End With

    End Sub

    ''' <summary>
    ''' Writes one row to xyz for the deleted document, with the user code and name from Form1's
    ''' captions. It reads the focused row by position: index 0 and 1 are KodeOpname and Tanggal in
    ''' data_record's select order, so reordering that select changes what is logged.
    ''' </summary>
    Sub hapustrhistori()
        Try

            If Not (sqlReader Is Nothing) Then
                If Not sqlReader.IsClosed Then sqlReader.Close()
            End If
            Call bukaDB()

            sqlCommand = New MySql.Data.MySqlClient.MySqlCommand("insert xyz (kodepengguna, namapengguna, kodetransaksi, status, jumlahedit, tanggal) values(@kodepengguna, @namapengguna, @kodetransaksi, @status, 0, @tanggal)", sqlConnection)
            sqlCommand.Parameters.AddWithValue("@kodepengguna", If(Form1.KODE.Caption, ""))
            sqlCommand.Parameters.AddWithValue("@namapengguna", If(Form1.NAMA.Caption, ""))
            sqlCommand.Parameters.AddWithValue("@kodetransaksi", GridView1.GetFocusedDataRow()(0).ToString)
            ' The status text ends with the date cell converted by ToString, so its format follows
            ' the current culture.
            sqlCommand.Parameters.AddWithValue("@status", "HAPUS OPNAME-" & GridView1.GetFocusedDataRow()(1).ToString)
            sqlCommand.Parameters.AddWithValue("@tanggal", Format(Now, "yyyy-MM-dd HH:mm:ss"))

            sqlReader = sqlCommand.ExecuteReader
            sqlReader.Read()

        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            Try
                If Not (sqlReader Is Nothing) Then
                    If Not sqlReader.IsClosed Then sqlReader.Close()
                End If
            Catch
            End Try
            Try
                Call TutupDB()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' After confirmation, the log and reload run only when the delete succeeded. The log runs
    ''' before data_record because it reads the still-focused row of the old DataTable.
    ''' </summary>
    Private Sub BarButtonItem14_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles brhapus.ItemClick
        If GridView1.GetFocusedDataRow() Is Nothing Then Exit Sub
        If MsgBox("Apakah Opname " & GridView1.GetFocusedDataRow()("kodeopname") & " Akan dihapus?", vbYesNo) = vbYes Then
            Dim kodeOpname As String = Convert.ToString(GridView1.GetFocusedDataRow()("kodeopname"))
            If DeleteOpnameDenganFifo(kodeOpname) Then
                hapustrhistori()
                data_record()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns True when the stored procedure succeeds. On an exception it falls back to the manual
    ''' delete only for a message containing "procedure" with "does not exist", or "unknown column"
    ''' with "dlt". Any other error, such as a lock timeout, shows a warning and returns False.
    ''' </summary>
    Private Function DeleteOpnameDenganFifo(kodeOpname As String) As Boolean
        If String.IsNullOrWhiteSpace(kodeOpname) Then
            PopupHelper.Show("Kode opname tidak valid.", "Informasi", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If

        Try
            bukaDB()
            Using cmd As New MySql.Data.MySqlClient.MySqlCommand("CALL sp_fifo_delete_opname(@kodeopname, @user)", sqlConnection)
                cmd.Parameters.AddWithValue("@kodeopname", kodeOpname)
                cmd.Parameters.AddWithValue("@user", Form1.KODE.Caption)
                cmd.ExecuteNonQuery()
            End Using
            Return True
        Catch ex As Exception
            Dim msg As String = If(ex.Message, "")
            Dim missingProcedure As Boolean = (msg.IndexOf("procedure", StringComparison.OrdinalIgnoreCase) >= 0 AndAlso msg.IndexOf("does not exist", StringComparison.OrdinalIgnoreCase) >= 0)

            ' Return False inside Catch still runs the Finally block, so TutupDB happens on every
            ' path.
            If Not (missingProcedure OrElse (msg.IndexOf("unknown column", StringComparison.OrdinalIgnoreCase) >= 0 AndAlso msg.IndexOf("dlt", StringComparison.OrdinalIgnoreCase) >= 0)) Then
                PopupHelper.Show(ex.Message, "Gagal Hapus Opname", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If
        Finally
            Try
                TutupDB()
            Catch
            End Try
        End Try

        ' Reached only after a matched procedure error; the fallback calls bukaDB again itself
        ' because the connection was handed to TutupDB above.
        Try
            DeleteOpnameDenganFifoFallback(kodeOpname)
            Return True
        Catch fallbackEx As Exception
            PopupHelper.Show(fallbackEx.Message, "Gagal Hapus Opname", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Does everything in one transaction on sqlConnection. The header must exist, and no layer
    ''' this opname created (OPNAME or OPNAME-INIT) may be consumed by another document. Then it
    ''' returns the quantities this opname consumed to their layers and deletes its consumption,
    ''' movements, layers, details and header. Any exception rolls back and is rethrown to
    ''' DeleteOpnameDenganFifo.
    ''' </summary>
    Private Sub DeleteOpnameDenganFifoFallback(kodeOpname As String)
        Dim trx As MySql.Data.MySqlClient.MySqlTransaction = Nothing

        Try
            bukaDB()
            trx = sqlConnection.BeginTransaction()

            Using cekHdr As New MySql.Data.MySqlClient.MySqlCommand("SELECT 1 FROM tropnameheader WHERE kodeopname=@kodeopname LIMIT 1", sqlConnection, trx)
                cekHdr.Parameters.AddWithValue("@kodeopname", kodeOpname)
                ' ExecuteScalar gives Nothing when no row matches, so a missing header aborts
                ' before anything is changed.
                If cekHdr.ExecuteScalar() Is Nothing Then
                    Throw New Exception("Dokumen opname tidak ditemukan / sudah dihapus")
                End If
            End Using

            ' Consumption by this same opname is excluded, since those rows are removed below
            ' anyway; only use by other documents blocks the delete.
            Using cekConsume As New MySql.Data.MySqlClient.MySqlCommand(
                "SELECT 1 FROM trfifo_consumption c INNER JOIN trfifo_layer l ON l.layer_id = c.layer_id WHERE l.source_no=@kodeopname AND l.source_type IN ('OPNAME','OPNAME-INIT') AND NOT (c.out_type='OPNAME' AND c.out_no=@kodeopname) LIMIT 1",
                sqlConnection, trx)
                cekConsume.Parameters.AddWithValue("@kodeopname", kodeOpname)
                If cekConsume.ExecuteScalar() IsNot Nothing Then
                    Throw New Exception("Opname tidak bisa dihapus karena layer FIFO hasil opname sudah terpakai transaksi lain")
                End If
            End Using

            ' Quantities are grouped per layer, so several consumption rows add to qty_sisa once.
            ' Example: a layer with qty_sisa 0 from which this opname took 4 gets qty_sisa 4 and
            ' status 'OPEN'; when the new total is still <= 0 its status is kept.
            Using cmdRestore As New MySql.Data.MySqlClient.MySqlCommand("UPDATE trfifo_layer l JOIN (SELECT layer_id, SUM(qty_pakai) AS qty_pakai FROM trfifo_consumption WHERE out_type='OPNAME' AND out_no=@kodeopname GROUP BY layer_id) c ON c.layer_id = l.layer_id SET l.qty_sisa = l.qty_sisa + c.qty_pakai,     l.status_layer = CASE WHEN (l.qty_sisa + c.qty_pakai) > 0 THEN 'OPEN' ELSE l.status_layer END,     l.updated_at = NOW(),     l.updated_by = @usr", sqlConnection, trx)
                cmdRestore.Parameters.AddWithValue("@usr", Form1.KODE.Caption)
                cmdRestore.Parameters.AddWithValue("@kodeopname", kodeOpname)
                cmdRestore.ExecuteNonQuery()
            End Using

            ' Must follow the restore, which sums these very rows, and precede the layer delete,
            ' since consumption references layers through layer_id.
            Using cmdDelCons As New MySql.Data.MySqlClient.MySqlCommand("DELETE FROM trfifo_consumption WHERE out_type='OPNAME' AND out_no=@kodeopname", sqlConnection, trx)
                cmdDelCons.Parameters.AddWithValue("@kodeopname", kodeOpname)
                cmdDelCons.ExecuteNonQuery()
            End Using

            Using cmdDelMove As New MySql.Data.MySqlClient.MySqlCommand("DELETE FROM trstock_movement WHERE transaksi_type='OPNAME' AND transaksi_no=@kodeopname", sqlConnection, trx)
                cmdDelMove.Parameters.AddWithValue("@kodeopname", kodeOpname)
                cmdDelMove.ExecuteNonQuery()
            End Using

            Using cmdDelLayer As New MySql.Data.MySqlClient.MySqlCommand("DELETE FROM trfifo_layer WHERE source_type IN ('OPNAME','OPNAME-INIT') AND source_no=@kodeopname", sqlConnection, trx)
                cmdDelLayer.Parameters.AddWithValue("@kodeopname", kodeOpname)
                cmdDelLayer.ExecuteNonQuery()
            End Using

            ' Removes every detail line of the document, whatever its DLT flag.
            Using cmdDetail As New MySql.Data.MySqlClient.MySqlCommand("DELETE FROM tropnamedetail WHERE kodeopname=@kodeopname", sqlConnection, trx)
                cmdDetail.Parameters.AddWithValue("@kodeopname", kodeOpname)
                cmdDetail.ExecuteNonQuery()
            End Using

            Using cmdHeader As New MySql.Data.MySqlClient.MySqlCommand("DELETE FROM tropnameheader WHERE kodeopname=@kodeopname", sqlConnection, trx)
                cmdHeader.Parameters.AddWithValue("@kodeopname", kodeOpname)
                cmdHeader.ExecuteNonQuery()
            End Using

            trx.Commit()
        Catch
            ' A failing rollback is swallowed so that Throw rethrows the original error with its
            ' stack.
            Try
                If trx IsNot Nothing Then trx.Rollback()
            Catch
            End Try

            Throw
        Finally
            ' The transaction is disposed and TutupDB runs whether the commit succeeded or not.
            Try
                If trx IsNot Nothing Then trx.Dispose()
            Catch
            End Try

            Try
                TutupDB()
            Catch
            End Try
        End Try
    End Sub

    Private Sub BarButtonItem15_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles brkeluar.ItemClick
        If MsgBox("Yakin Ingin Keluar Dari List Opname?", vbYesNo, "Exit") = vbYes Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Previews the grid as currently filtered, sorted and laid out.
    ''' </summary>
    Private Sub BarButtonItem1_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles brexport.ItemClick
        GridControl1.ShowRibbonPrintPreview()
    End Sub

    ''' <summary>
    ''' Uses the same close-and-check guard as the add button, then loads the focused row into the
    ''' form in EDIT mode. The field names are looked up as written, such as "kodeopname" and
    ''' "Stock"; a DataRow name lookup falls back to a case-insensitive match.
    ''' </summary>
    Private Sub BarButtonItem13_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles bredit.ItemClick
        If GridView1.GetFocusedDataRow() Is Nothing Then Exit Sub
        If FEDITOPNAME.Visible Then
            FEDITOPNAME.Close()
            If FEDITOPNAME.Visible = True Then Exit Sub
        End If

        With FEDITOPNAME
            .statusopname = "EDIT"
            .txtkodepo.Text = GridView1.GetFocusedDataRow()("kodeopname").ToString
            .ComboBox1.Text = GridView1.GetFocusedDataRow()("Stock").ToString

            ' A Date value is used directly, and a string is parsed first with the invariant
            ' culture and then with the current one. Unparsable, null or DBNull values fall back
            ' to Now.
            Dim tglRaw As Object = GridView1.GetFocusedDataRow()("tanggal")
            If tglRaw IsNot Nothing AndAlso Not IsDBNull(tglRaw) Then
                Dim tgl As Date
                If TypeOf tglRaw Is Date Then
                    tgl = CDate(tglRaw)
                ElseIf Not Date.TryParse(tglRaw.ToString(), Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, tgl) AndAlso Not Date.TryParse(tglRaw.ToString(), tgl) Then
                    tgl = Now
                End If
                .dttanggal.Value = tgl
            Else
                .dttanggal.Value = Now
            End If
            .txtketerangan.Text = GridView1.GetFocusedDataRow()("keterangan").ToString
            .LookUpEdit1.EditValue = GridView1.GetFocusedDataRow()("kodeakun").ToString
            .MdiParent = Form1
            .Show()
            .Focus()
        End With
    End Sub

    ''' <summary>
    ''' Each change runs the full query and then the lock check, so the lock state always matches
    ''' the month now shown.
    ''' </summary>
    Private Sub CBOBULAN_EditValueChanged(sender As Object, e As EventArgs) Handles CBOBULAN.EditValueChanged
        data_record()
        CEKTUTUPBUKU()
    End Sub

    Private Sub TXTTAHUN_EditValueChanged(sender As Object, e As EventArgs) Handles TXTTAHUN.EditValueChanged
        data_record()
        CEKTUTUPBUKU()
    End Sub

    Private Sub CETAKOPNAMEToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CETAKOPNAMEToolStripMenuItem.Click
        If GridView1.GetFocusedDataRow() Is Nothing Then Exit Sub
        kodeprint = GridView1.GetFocusedDataRow()("kodeopname").ToString

        FCETAKBUKTIOPNAME.ShowDialog()
    End Sub


    ''' <summary>
    ''' Any field whose name contains "tanggal" in any case, such as Tanggal, TanggalCreated and
    ''' TanggalEdit, shows only the day, month and year and hides the time.
    ''' </summary>
    Private Sub FormatTanggalColumns()
        For i As Integer = 0 To GridView1.Columns.Count - 1
            Dim fieldName = GridView1.Columns(i).FieldName
            If Not String.IsNullOrEmpty(fieldName) AndAlso fieldName.ToLower().Contains("tanggal") Then
                GridView1.Columns(i).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
                GridView1.Columns(i).DisplayFormat.FormatString = "dd-MM-yyyy"
            End If
        Next
    End Sub


    ''' <summary>
    ''' Covers "tanggal" cells whose value is a string rather than a DateTime. The exact formats are
    ''' tried with the invariant culture, and then a general parse with id-ID. A value valid both
    ''' ways, such as 03/05 followed by a year, is read month first, since the MM/dd formats come
    ''' earlier in the array. Unparsable text keeps its default display.
    ''' </summary>
    Private Sub GridView1_CustomColumnDisplayText(sender As Object, e As DevExpress.XtraGrid.Views.Base.CustomColumnDisplayTextEventArgs) Handles GridView1.CustomColumnDisplayText
        If e.Column IsNot Nothing AndAlso Not String.IsNullOrEmpty(e.Column.FieldName) AndAlso e.Column.FieldName.ToLower().Contains("tanggal") Then
            If e.Value IsNot Nothing AndAlso Not IsDBNull(e.Value) Then
                If TypeOf e.Value Is DateTime Then
                    e.DisplayText = CDate(e.Value).ToString("dd-MM-yyyy")
                Else
                    Dim dateValue As DateTime
                    Dim stringValue As String = e.Value.ToString()
                    Dim formats As String() = {"MM/dd/yyyy HH:mm:ss", "MM/dd/yyyy", "yyyy-MM-dd HH:mm:ss", "yyyy-MM-dd", "dd/MM/yyyy HH:mm:ss", "dd/MM/yyyy", "dd-MM-yyyy HH:mm:ss", "dd-MM-yyyy"}

                    If DateTime.TryParseExact(stringValue, formats, System.Globalization.CultureInfo.InvariantCulture, System.Globalization.DateTimeStyles.None, dateValue) OrElse DateTime.TryParse(stringValue, New System.Globalization.CultureInfo("id-ID"), System.Globalization.DateTimeStyles.None, dateValue) Then
                        e.DisplayText = dateValue.ToString("dd-MM-yyyy")
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub GridView1_RowCellStyle(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Handles GridView1.RowCellStyle
        ' Negative handles are group and other non-data rows, which carry no StatusFIFO value.
        If e.RowHandle < 0 OrElse e.Column Is Nothing Then Exit Sub
        If Not String.Equals(e.Column.FieldName, "StatusFIFO", StringComparison.OrdinalIgnoreCase) Then Exit Sub

        ' Trimmed and upper-cased, so "ok " still gets the green style; any other status keeps the
        ' default appearance.
        Dim statusFifo As String = Convert.ToString(GridView1.GetRowCellValue(e.RowHandle, "StatusFIFO")).Trim().ToUpperInvariant()

        If statusFifo = "BELUM FIFO" Then
            e.Appearance.BackColor = Color.IndianRed
            e.Appearance.ForeColor = Color.White
        ElseIf statusFifo = "OK" Then
            e.Appearance.BackColor = Color.MediumSeaGreen
            e.Appearance.ForeColor = Color.White
        End If
    End Sub

    ''' <summary>
    ''' Clears existing items before adding the Total sum to the column footer and the group
    ''' summaries, so repeated calls after each layout restore do not stack duplicates. Nothing
    ''' changes when there is no Total column.
    ''' </summary>
    Private Sub SetupFooter()
        Dim fieldName As String = "Total"
        Dim col As GridColumn = GridView1.Columns.ColumnByFieldName(fieldName)

        If col IsNot Nothing Then
            GridView1.OptionsView.ShowFooter = True
            GridView1.GroupSummary.Clear()
            col.Summary.Clear()
            col.Summary.Add(DevExpress.Data.SummaryItemType.Sum, fieldName, "{0:n2}")
            GridView1.GroupSummary.Add(DevExpress.Data.SummaryItemType.Sum, fieldName, col, "{0:n2}")
        End If
    End Sub

    ''' <summary>
    ''' SetupFooter follows the restore so the footer summaries are added back after the saved
    ''' layout is applied.
    ''' </summary>
    Private Sub btnOpenTemplate_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnOpenTemplate.ItemClick
        If IO.File.Exists(filename) Then
            GridControl1.MainView.RestoreLayoutFromXml(filename)
            SetupFooter()
        Else
            PopupHelper.Show("Template belum tersimpan.")
        End If
    End Sub


    ''' <summary>
    ''' Strips the summaries and hides the footer before saving, so the XML carries none;
    ''' SetupFooter adds them back straight after the save and after every later restore.
    ''' </summary>
    Private Sub BarButtonItem1_ItemClick_1(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem1.ItemClick
        Dim fieldName As String = "Total"
        Dim col As GridColumn = GridView1.Columns.ColumnByFieldName(fieldName)

        GridView1.GroupSummary.Clear()
        If col IsNot Nothing Then
            col.Summary.Clear()
        End If

        GridView1.OptionsView.ShowFooter = False
        GridControl1.MainView.SaveLayoutToXml(filename)
        SetupFooter()
    End Sub

    ''' <summary>
    ''' Maximum absolute difference, in converted quantity units, that UpdateOpnameFifoStatus still
    ''' treats as matched.
    ''' </summary>
    Private Const FIFO_TOLERANSI As Decimal = 0.01D

    ''' <summary>
    ''' Reposts the focused opname through FEDITOPNAME.RePostFifoOpname on the UI thread and reloads
    ''' on success. On failure, the exception text is read as a dependency when it contains the
    ''' consumed-layer phrase, the FK_trfifo_consume_layer name, or both FIFO table names. Only
    ''' then, after a second confirmation, is Form1's RepairRepostOpnameWithDependents run, and its
    ''' returned text is shown.
    ''' </summary>
    Private Async Sub RepostFifoOpnameSelected()
        If GridView1.GetFocusedDataRow() Is Nothing Then
            PopupHelper.Show("Pilih data opname terlebih dahulu.")
            Exit Sub
        End If

        Dim kodeOpname As String = Convert.ToString(GridView1.GetFocusedDataRow()("kodeopname")).Trim()
        ' The code is trimmed, and a blank one ends the handler without a message.
        If String.IsNullOrWhiteSpace(kodeOpname) Then Exit Sub

        If PopupHelper.Show("Posting ulang FIFO untuk opname " & kodeOpname & "?" & Environment.NewLine &
                            "Proses ini hanya membersihkan jejak FIFO lama dan membentuk ulang FIFO opname." & Environment.NewLine &
                            "Header/detail opname tidak akan dihapus.", "FIFO OPNAME", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then Exit Sub

        Dim consumptionHasDependency As Boolean = False
        Dim dependencyMessage As String = ""
        Try
            Me.Cursor = Cursors.WaitCursor
            FEDITOPNAME.RePostFifoOpname(kodeOpname)
            PopupHelper.Show("FIFO Opname berhasil diposting ulang.", "FIFO OPNAME", MessageBoxButtons.OK, MessageBoxIcon.Information)
            data_record()
        Catch ex As Exception
            Dim msg As String = If(ex.Message, "")
            consumptionHasDependency = msg.IndexOf("layer fifo hasil opname sudah terpakai", StringComparison.OrdinalIgnoreCase) >= 0 OrElse
                                       msg.IndexOf("FK_trfifo_consume_layer", StringComparison.OrdinalIgnoreCase) >= 0 OrElse
                                       (msg.IndexOf("trfifo_consumption", StringComparison.OrdinalIgnoreCase) >= 0 AndAlso
                                        msg.IndexOf("trfifo_layer", StringComparison.OrdinalIgnoreCase) >= 0)
            dependencyMessage = ex.Message
        Finally
            Me.Cursor = Cursors.Default
        End Try

        ' An empty dependencyMessage means the first attempt succeeded and was already reported.
        ' Other errors are shown as a warning with no repair offer; an exception with an empty
        ' message shows nothing.
        If Not consumptionHasDependency Then
            If dependencyMessage <> "" Then
                PopupHelper.Show(dependencyMessage, "FIFO OPNAME", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
            Exit Sub
        End If

        If PopupHelper.Show("Layer FIFO opname sudah terpakai transaksi lain." & Environment.NewLine &
                            "Lanjutkan repair otomatis dengan rollback dokumen turunan lalu rebuild ulang?",
                            "FIFO OPNAME", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then Exit Sub

        Try
            Me.Cursor = Cursors.WaitCursor
            ' The repair runs on a pool thread. Await resumes on the UI thread, so the popup, the
            ' cursor reset and the reload below stay on that thread.
            ' Form1 is read on the UI thread; on a worker it would be another default instance.
            Dim mainForm As Form1 = Form1
            Dim result As String = Await Task.Run(Function() mainForm.RepairRepostOpnameWithDependents(kodeOpname))
            PopupHelper.Show(result, "FIFO OPNAME", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' Reloads so the StatusFIFO of the repaired document is computed again from the
            ' rebuilt FIFO rows.
            data_record()
        Catch ex As Exception
            PopupHelper.Show(ex.Message, "FIFO OPNAME", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

End Class
