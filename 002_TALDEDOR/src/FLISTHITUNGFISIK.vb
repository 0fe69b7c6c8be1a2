''' <summary>
''' Lists the physical stock count documents of one chosen month and year in a grid, checks each
''' document's FIFO postings against its own detail lines, and offers add, edit, delete, print,
''' layout templates and FIFO reposting. At load, setting the month and year fires their change
''' handlers, each of which runs data_record and then CEKTUTUPBUKU. data_record reads the headers
''' with six subquery totals, marks each row with UpdateHitungFisikFifoStatus, and then sets
''' captions, formats, hidden columns and the BELUM FIFO filter. int_bulan is set by bulan() and
''' read by both queries, and the bukaDB/TutupDB connection, sqlCommand and sqlReader are shared by
''' every database method here. Deleting tries a stored procedure first and then an in-code
''' transaction, while reposting goes through FHITUNGFISIKEDIT and may escalate to a repair that
''' runs on a worker thread.
''' </summary>
Public Class FLISTHITUNGFISIK

    ''' <summary>
    ''' The grid layout template file is named without a folder, so File.Exists, SaveLayoutToXml and
    ''' RestoreLayoutFromXml all resolve it against the process's current directory.
    ''' </summary>
    Const filename As String = "listhitungfisik.xml"
    ''' <summary>
    ''' Created at runtime by EnsureBelumFifoButton; while it is checked, ApplyBelumFifoFilter keeps
    ''' the grid limited to rows whose FIFO totals disagree.
    ''' </summary>
    Dim btnBelumFifo As DevExpress.XtraBars.BarCheckItem
    Dim btnFifoHitungFisik As DevExpress.XtraBars.BarButtonItem
    Dim dttable As DataTable
    ''' <summary>
    ''' Month number 1 to 12 taken from CBOBULAN by bulan(). It starts at 0, which matches no
    ''' MONTH() value, and it keeps its previous value when the combo text is not a known
    ''' abbreviation.
    ''' </summary>
    Dim int_bulan As Integer

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Maps the permission keys of the "HITUNG FISIK" module to this form's bar items. CEKTUTUPBUKU
    ''' also sets Enabled on the same add, edit and delete items after each month or year change.
    ''' </summary>
    Public Sub button()
        AccessControlHelper.ApplyButtonAccess("HITUNG FISIK", New Dictionary(Of String, DevExpress.XtraBars.BarItem) From {
            {"TAMBAH", brtambah},
            {"EDIT", BarButtonItem13},
            {"HAPUS", brhapus},
            {"REPORT", brexport}
        })
    End Sub
    ''' <summary>
    ''' Maps an upper-case three-letter English month abbreviation to its number, e.g. "MAR" gives
    ''' 3. Load builds these abbreviations with the invariant culture. Any other value, including an
    ''' empty one, matches no case and leaves int_bulan unchanged.
    ''' </summary>
    Public Sub bulan()
        Try
            Select Case CBOBULAN.EditValue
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
    ''' Locks every grid column against editing. It runs at the end of each reload, so columns
    ''' created by a new data source are locked as well.
    ''' </summary>
    Public Sub Read_only()
        For i As Integer = 0 To GridView1.Columns.Count - 1
            GridView1.Columns(i).OptionsColumn.AllowEdit = False
        Next
    End Sub
    ''' <summary>
    ''' Creates the BELUM FIFO toggle once and links it to Bar3 once. Repeated calls are harmless
    ''' because the item is reused and the link scan prevents a second link. It does nothing while
    ''' the bar manager or bar is absent.
    ''' </summary>
    Private Sub EnsureBelumFifoButton()
        If BarManager2 Is Nothing OrElse Bar3 Is Nothing Then Return

        If btnBelumFifo Is Nothing Then
            btnBelumFifo = New DevExpress.XtraBars.BarCheckItem(BarManager2) With {
                .Caption = "BELUM FIFO"
            }
            btnBelumFifo.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
            AddHandler btnBelumFifo.CheckedChanged, AddressOf BtnBelumFifo_CheckedChanged
        End If

        ' Scans the existing links by reference. Without this scan, every call would add another
        ' visible copy of the same item to the bar.
        Dim isLinked As Boolean = False
        For i As Integer = 0 To Bar3.ItemLinks.Count - 1
            If ReferenceEquals(Bar3.ItemLinks(i).Item, btnBelumFifo) Then
                isLinked = True
                Exit For
            End If
        Next

        If Not isLinked Then
            Bar3.ItemLinks.Add(btnBelumFifo)
        End If
    End Sub
    ''' <summary>
    ''' Same create-once, link-once pattern as EnsureBelumFifoButton, for the button that starts a
    ''' FIFO repost of the focused document.
    ''' </summary>
    Private Sub EnsureFifoHitungFisikButton()
        If BarManager2 Is Nothing OrElse Bar3 Is Nothing Then Return

        If btnFifoHitungFisik Is Nothing Then
            btnFifoHitungFisik = New DevExpress.XtraBars.BarButtonItem(BarManager2, "FIFO HITUNG FISIK")
            btnFifoHitungFisik.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
            AddHandler btnFifoHitungFisik.ItemClick, AddressOf BtnFifoHitungFisik_ItemClick
        End If

        Dim isLinked As Boolean = False
        For i As Integer = 0 To Bar3.ItemLinks.Count - 1
            If ReferenceEquals(Bar3.ItemLinks(i).Item, btnFifoHitungFisik) Then
                isLinked = True
                Exit For
            End If
        Next

        If Not isLinked Then
            Bar3.ItemLinks.Add(btnFifoHitungFisik)
        End If
    End Sub
    Private Sub BtnFifoHitungFisik_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
        RepostFifoHitungFisikSelected()
    End Sub
    Private Sub BtnBelumFifo_CheckedChanged(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
        ApplyBelumFifoFilter()
    End Sub
    ''' <summary>
    ''' Limits the grid to rows whose StatusFIFO is 'BELUM FIFO' while the toggle is checked, and
    ''' clears only that column's filter otherwise. It returns quietly when the column does not
    ''' exist yet, for example before any data has loaded. data_record calls it again after each
    ''' reload, so the filter survives a change of month or year.
    ''' </summary>
    Private Sub ApplyBelumFifoFilter()
        If GridView1 Is Nothing OrElse GridView1.Columns("StatusFIFO") Is Nothing Then Return

        If btnBelumFifo IsNot Nothing AndAlso btnBelumFifo.Checked Then
            GridView1.Columns("StatusFIFO").FilterInfo = New DevExpress.XtraGrid.Columns.ColumnFilterInfo("[StatusFIFO] = 'BELUM FIFO'")
            If GridView1.DataRowCount > 0 Then
                ' Handle 0 is the first row that is visible after filtering, so focus moves onto a
                ' row that is still shown.
                GridView1.FocusedRowHandle = 0
            End If
        Else
            GridView1.Columns("StatusFIFO").ClearFilter()
        End If
    End Sub
    ''' <summary>
    ''' Returns 0 for a null row, a missing column, DBNull, or a value Convert.ToDecimal cannot
    ''' read. A SQL SUM over no matching rows yields NULL, so a document with no FIFO rows reads as
    ''' 0 here rather than failing.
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
    ''' Adds the StatusFIFO and CatatanFIFO string columns when they are absent and fills them for
    ''' every row. A row is BELUM FIFO when its detail quantity differs from either FIFO source by
    ''' more than FIFO_TOLERANSI. On the increase side the sources are layer and movement-in; on the
    ''' decrease side they are consumption and movement-out. Example: detail 36, layer 36, movement
    ''' 35.98 gives a difference of 0.02, which exceeds 0.01, so the row is BELUM FIFO. A difference
    ''' of exactly 0.01 still counts as OK.
    ''' </summary>
    Private Sub UpdateHitungFisikFifoStatus(dt As DataTable)
        If dt Is Nothing Then Return

        If Not dt.Columns.Contains("StatusFIFO") Then
            dt.Columns.Add("StatusFIFO", GetType(String))
        End If
        If Not dt.Columns.Contains("CatatanFIFO") Then
            dt.Columns.Add("CatatanFIFO", GetType(String))
        End If

        For Each row As DataRow In dt.Rows
            Dim qtyTambahDetail As Decimal = GetDecimalValue(row, "QtyTambahDetailFifo")
            Dim qtyTambahLayer As Decimal = GetDecimalValue(row, "QtyTambahLayerFifo")
            Dim qtyTambahMovement As Decimal = GetDecimalValue(row, "QtyTambahMovementFifo")

            Dim qtyKurangDetail As Decimal = GetDecimalValue(row, "QtyKurangDetailFifo")
            Dim qtyKurangConsumption As Decimal = GetDecimalValue(row, "QtyKurangConsumptionFifo")
            Dim qtyKurangMovement As Decimal = GetDecimalValue(row, "QtyKurangMovementFifo")

            Dim fifoBermasalah As Boolean =
                Math.Abs(qtyTambahDetail - qtyTambahLayer) > FIFO_TOLERANSI OrElse
                Math.Abs(qtyTambahDetail - qtyTambahMovement) > FIFO_TOLERANSI OrElse
                Math.Abs(qtyKurangDetail - qtyKurangConsumption) > FIFO_TOLERANSI OrElse
                Math.Abs(qtyKurangDetail - qtyKurangMovement) > FIFO_TOLERANSI

            row("StatusFIFO") = If(fifoBermasalah, "BELUM FIFO", "OK")
            ' Stores all six compared totals with two decimals, so the grid shows the numbers
            ' behind the status even though the raw quantity columns are hidden.
            row("CatatanFIFO") =
                "Tambah[Detail=" & Format(qtyTambahDetail, "N2") &
                "; Layer=" & Format(qtyTambahLayer, "N2") &
                "; MovementIn=" & Format(qtyTambahMovement, "N2") & "]" &
                " ; Kurang[Detail=" & Format(qtyKurangDetail, "N2") &
                "; Consumption=" & Format(qtyKurangConsumption, "N2") &
                "; MovementOut=" & Format(qtyKurangMovement, "N2") & "]"
        Next
    End Sub
    ''' <summary>
    ''' Reloads the grid for the chosen month and year. bulan() runs first so that int_bulan matches
    ''' the combo. Each header row also gets six per-document totals, which feed
    ''' UpdateHitungFisikFifoStatus before the table is bound.
    ''' </summary>
    Public Sub data_record()
        bulan()
        Try
            Call bukaDB()

            ' Increase side: sums selisih × konversi over non-deleted detail lines with a positive
            ' difference and a positive conversion. For example, selisih 3 with konversi 12 adds
            ' 36, while a line whose konversi is 0 adds nothing.
            Dim filterQtyTambahDetail As String =
                 "(SELECT SUM(CASE WHEN COALESCE(d.selisih,0) > 0 AND COALESCE(d.konversi,0) > 0 THEN COALESCE(d.selisih,0) * COALESCE(d.konversi,0) ELSE 0 END) " &
                 "FROM trhitungfisikdetail d WHERE d.kodehf = a.kodehf AND COALESCE(d.DLT,'0')='0')"
            ' Decrease side: a negative selisih is turned into a positive quantity, so selisih -2
            ' with konversi 12 adds 24. This keeps it comparable with the positive consumption and
            ' movement-out sums.
            Dim filterQtyKurangDetail As String =
                "(SELECT SUM(CASE WHEN COALESCE(d.selisih,0) < 0 AND COALESCE(d.konversi,0) > 0 THEN ABS(COALESCE(d.selisih,0) * COALESCE(d.konversi,0)) ELSE 0 END) " &
                "FROM trhitungfisikdetail d WHERE d.kodehf = a.kodehf AND COALESCE(d.DLT,'0')='0')"
            ' Accepts three spellings of the source type. Layers typed 'HITUNG_FISIK-INIT' are not
            ' counted in this total, although the delete fallback does include them.
            Dim filterQtyTambahLayer As String =
                "(SELECT SUM(COALESCE(l.qty_awal,0)) FROM trfifo_layer l " &
                "WHERE l.source_no = a.kodehf AND l.source_type IN ('HITUNG_FISIK','HITUNGFISIK','HITUNG FISIK'))"
            Dim filterQtyKurangConsumption As String =
                "(SELECT SUM(COALESCE(c.qty_pakai,0)) FROM trfifo_consumption c " &
                "WHERE c.out_no = a.kodehf AND c.out_type IN ('HITUNG_FISIK','HITUNGFISIK','HITUNG FISIK'))"
            Dim filterQtyTambahMovement As String =
                "(SELECT SUM(COALESCE(m.qty_in,0)) FROM trstock_movement m " &
                "WHERE m.transaksi_no = a.kodehf AND m.transaksi_type IN ('HITUNG_FISIK','HITUNGFISIK','HITUNG FISIK'))"
            Dim filterQtyKurangMovement As String =
                "(SELECT SUM(COALESCE(m.qty_out,0)) FROM trstock_movement m " &
                "WHERE m.transaksi_no = a.kodehf AND m.transaksi_type IN ('HITUNG_FISIK','HITUNGFISIK','HITUNG FISIK'))"

            ' Rows are limited to the chosen month and year and to headers not marked deleted,
            ' newest first. CInt on a non-numeric year throws, which the Catch below reports in a
            ' message box.
            Dim _da As New MySql.Data.MySqlClient.MySqlDataAdapter("select a.kodehf, a.tanggal, a.keterangan, a.tanggalcreated, a.tanggaledit, a.total, a.kodeakun, " &
                             filterQtyTambahDetail & " AS QtyTambahDetailFifo, " &
                             filterQtyTambahLayer & " AS QtyTambahLayerFifo, " &
                             filterQtyTambahMovement & " AS QtyTambahMovementFifo, " &
                             filterQtyKurangDetail & " AS QtyKurangDetailFifo, " &
                             filterQtyKurangConsumption & " AS QtyKurangConsumptionFifo, " &
                             filterQtyKurangMovement & " AS QtyKurangMovementFifo " &
                             "FROM trhitungfisikheader a " &
                              "WHERE MONTH(a.tanggal) = '" & int_bulan & "' " &
                              "AND YEAR(a.tanggal) = '" & CInt(TXTTAHUN.EditValue) & "' and COALESCE(a.dlt,'0') = '0' order by a.tanggal desc", konek)
            Dim _dt As New DataTable
            _da.Fill(_dt)
            ' The status columns are added before binding, so the grid creates columns for them
            ' together with the queried fields.
            UpdateHitungFisikFifoStatus(_dt)

            GridControl1.DataSource = _dt
            ' This runs before the FIFO captions below are assigned, so those two explicit
            ' captions replace the generated ones.
            ApplyFriendlyColumnCaptions()

            ' Format kolom tanggal untuk menampilkan hanya tanggal (dd-MM-yyyy)
            FormatTanggalColumns()

            ' =============================
            ' FORMAT KOLOM NOMINAL
            ' =============================
            GridView1.Columns("total").DisplayFormat.FormatType =
            DevExpress.Utils.FormatType.Numeric
            GridView1.Columns("total").DisplayFormat.FormatString = "N2"
            If GridView1.Columns("StatusFIFO") IsNot Nothing Then
                GridView1.Columns("StatusFIFO").Caption = "FIFO"
            End If
            If GridView1.Columns("CatatanFIFO") IsNot Nothing Then
                GridView1.Columns("CatatanFIFO").Caption = "Catatan FIFO"
            End If
            ' The six raw totals stay in the DataTable and in CatatanFIFO; only their grid columns
            ' are hidden.
            If GridView1.Columns("QtyTambahDetailFifo") IsNot Nothing Then
                GridView1.Columns("QtyTambahDetailFifo").Visible = False
            End If
            If GridView1.Columns("QtyTambahLayerFifo") IsNot Nothing Then
                GridView1.Columns("QtyTambahLayerFifo").Visible = False
            End If
            If GridView1.Columns("QtyTambahMovementFifo") IsNot Nothing Then
                GridView1.Columns("QtyTambahMovementFifo").Visible = False
            End If
            If GridView1.Columns("QtyKurangDetailFifo") IsNot Nothing Then
                GridView1.Columns("QtyKurangDetailFifo").Visible = False
            End If
            If GridView1.Columns("QtyKurangConsumptionFifo") IsNot Nothing Then
                GridView1.Columns("QtyKurangConsumptionFifo").Visible = False
            End If
            If GridView1.Columns("QtyKurangMovementFifo") IsNot Nothing Then
                GridView1.Columns("QtyKurangMovementFifo").Visible = False
            End If
            ' Binding a new DataTable can drop the column filter, so the toggle's state is applied
            ' again here.
            ApplyBelumFifoFilter()

            GridView1.BestFitColumns()
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            ' TutupDB errors are swallowed so that a failure to close the connection cannot hide
            ' the result of the load.
            Try
                Call TutupDB()
            Catch
            End Try
        End Try
        ' Runs even when the load failed, so any columns left in the grid stay locked.
        Read_only()
    End Sub
    ''' <summary>
    ''' Replaces every column caption with a generated readable one. data_record overrides the
    ''' StatusFIFO and CatatanFIFO captions afterwards.
    ''' </summary>
    Private Sub ApplyFriendlyColumnCaptions()
        For i As Integer = 0 To GridView1.Columns.Count - 1
            Dim col = GridView1.Columns(i)
            If col Is Nothing Then
                Continue For
            End If

            col.Caption = GetFriendlyCaption(col.FieldName)
        Next
    End Sub

    ''' <summary>
    ''' Builds a caption from a field name. Underscores become spaces, breaks are inserted at
    ''' lower-to-upper and letter-to-digit boundaries, and the result is title-cased. For example,
    ''' "QtyTambahDetailFifo" becomes "Qty Tambah Detail Fifo". Four joined lower-case names get
    ''' fixed spellings, such as "tanggalcreated" giving "TanggalCreated".
    ''' </summary>
    Private Function GetFriendlyCaption(fieldName As String) As String
        If String.IsNullOrWhiteSpace(fieldName) Then
            Return fieldName
        End If

        Dim caption As String = fieldName.Replace("_", " ")
        caption = System.Text.RegularExpressions.Regex.Replace(caption, "([a-z])([A-Z])", "$1 $2")
        caption = System.Text.RegularExpressions.Regex.Replace(caption, "([A-Za-z])([0-9])", "$1 $2")
        caption = System.Text.RegularExpressions.Regex.Replace(caption, "([0-9])([A-Za-z])", "$1 $2")
        ' The text is lower-cased first because TextInfo.ToTitleCase leaves words that are
        ' entirely upper case unchanged.
        caption = System.Globalization.CultureInfo.InvariantCulture.TextInfo.ToTitleCase(caption.ToLowerInvariant())

        Select Case caption
            Case "Kodehf"
                Return "KodeHF"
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
    ''' Order matters here. The bar items must exist before any reload calls ApplyBelumFifoFilter.
    ''' Setting the month and year triggers two reloads and period checks through the change
    ''' handlers, and data_record then runs once more. The layout is restored only after the columns
    ''' exist, and the footer is added after the restore so the restored layout cannot leave it out.
    ''' </summary>
    Private Sub FLISTHITUNGFISIK_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        EnsureBelumFifoButton()
        EnsureFifoHitungFisikButton()
        ' The "MMM" abbreviation uses the invariant culture. The result must match an abbreviation in
        ' bulan() for the month to resolve. Assigning month and year raises their EditValueChanged
        ' handlers, which also load data and check the closed period.
        CBOBULAN.EditValue = UCase(Now.ToString("MMM", System.Globalization.CultureInfo.InvariantCulture))
        ' The year is stored as a four-digit string; data_record converts it with CInt and
        ' CEKTUTUPBUKU passes it as a string parameter.
        TXTTAHUN.EditValue = Format(Now, "yyyy")
        data_record()
        If System.IO.File.Exists(filename) = True Then
            Me.GridControl1.MainView.RestoreLayoutFromXml(filename)
        End If
        SetupFooter()
        button()
        GridControl1.ContextMenuStrip = ContextMenuStrip1
    End Sub

    ''' <summary>
    ''' Opens the shared edit form in new-document mode. If the form is already open it is closed
    ''' first, and if it is still visible after Close (the close was cancelled), the method stops so
    ''' that whatever is in that form is not replaced.
    ''' </summary>
    Private Sub BarButtonItem12_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles brtambah.ItemClick
        If FHITUNGFISIKEDIT.Visible Then
            FHITUNGFISIKEDIT.Close()
            If FHITUNGFISIKEDIT.Visible Then
                Return
            End If
        End If

        With FHITUNGFISIKEDIT
            .BukaBaru()
            .statushitungfisik = "NEW"
            .MdiParent = Form1
            .Show()
            .Focus()
        End With
    End Sub
    ''' <summary>
    ''' Writes an audit row for a deletion, taking the user code and name from Form1 captions and
    ''' the document code from the focused DataRow's first field, which is kodehf in the query's
    ''' select order. It reads the focused row, so the caller runs it before data_record rebinds the
    ''' grid.
    ''' </summary>
    Public Sub hapustrhistori()
        Try
            ' A reader left open on the shared connection would block a new command, so it is
            ' closed before the connection is reopened.
            If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then
                sqlReader.Close()
            End If
            Call bukaDB()
            sqlCommand = New MySql.Data.MySqlClient.MySqlCommand("insert xyz (kodepengguna, namapengguna, kodetransaksi, status, jumlahedit, tanggal) values(@kodepengguna, @namapengguna, @kodetransaksi, @status, 0, @tanggal)", sqlConnection)
            sqlCommand.Parameters.AddWithValue("@kodepengguna", Form1.KODE.Caption)
            sqlCommand.Parameters.AddWithValue("@namapengguna", Form1.NAMA.Caption)
            sqlCommand.Parameters.AddWithValue("@kodetransaksi", GridView1.GetFocusedDataRow()(0).ToString)
            sqlCommand.Parameters.AddWithValue("@status", "HAPUS HITUNG FISIK-" & GridView1.GetFocusedDataRow()(0).ToString)
            sqlCommand.Parameters.AddWithValue("@tanggal", Format(Now, "yyyy-MM-dd HH:mm:ss"))
            sqlReader = sqlCommand.ExecuteReader
            sqlReader.Read()
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            Try
                If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then
                    sqlReader.Close()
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
    ''' Deletes the focused document after a yes/no confirmation. The audit row and the reload
    ''' follow only when DeleteHitungFisikDenganFifo reports success, and the audit must come before
    ''' the reload because it reads the focused row.
    ''' </summary>
    Private Sub BarButtonItem14_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles brhapus.ItemClick
        If GridView1.GetFocusedDataRow Is Nothing Then
            PopupHelper.Show("Pilih data hitung fisik terlebih dahulu.", "Informasi", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Dim kodeHf As String = Convert.ToString(GridView1.GetFocusedDataRow()("kodehf"))
        If String.IsNullOrWhiteSpace(kodeHf) Then
            PopupHelper.Show("Kode hitung fisik tidak valid.", "Informasi", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        If MsgBox("Apakah Hitung Fisik " & kodeHf & " Akan dihapus?", MsgBoxStyle.YesNo) = vbYes Then
            If DeleteHitungFisikDenganFifo(kodeHf) Then
                hapustrhistori()
                data_record()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Tries the stored procedure first and returns True when it succeeds. Two error kinds fall
    ''' through to the in-code fallback: a missing procedure, or an unknown column whose message
    ''' mentions dlt. Any other error is shown and returns False. The Finally block closes the
    ''' connection on every path, so the fallback opens its own connection.
    ''' </summary>
    Private Function DeleteHitungFisikDenganFifo(kodeHf As String) As Boolean
        Try
            Call bukaDB()

            Using cmd As New MySql.Data.MySqlClient.MySqlCommand("CALL sp_fifo_delete_hitung_fisik(@kodehf, @user)", sqlConnection)
                cmd.Parameters.AddWithValue("@kodehf", kodeHf)
                cmd.Parameters.AddWithValue("@user", Form1.KODE.Caption)
                cmd.ExecuteNonQuery()
            End Using

            Return True
        Catch ex As Exception
            Dim message As String = If(ex.Message, "")

            ' Both substrings of a pair must appear anywhere in the message, matched
            ' case-insensitively. A message containing "PROCEDURE ... does not exist" therefore
            ' selects the fallback.
            If ((message.IndexOf("procedure", StringComparison.OrdinalIgnoreCase) >= 0 AndAlso
                 message.IndexOf("does not exist", StringComparison.OrdinalIgnoreCase) >= 0) OrElse
                (message.IndexOf("unknown column", StringComparison.OrdinalIgnoreCase) >= 0 AndAlso
                 message.IndexOf("dlt", StringComparison.OrdinalIgnoreCase) >= 0)) Then
                ' Fallback lama hanya untuk database yang belum di-upgrade /
                ' masih memakai kolom dlt pada tabel detail dan stok mutasi.
            Else
                PopupHelper.Show(ex.Message, "Gagal Hapus Hitung Fisik", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If
        Finally
            Try
                Call TutupDB()
            Catch
            End Try
        End Try

        ' Reached only from the fallback branch above, because both the success and the
        ' other-error paths have already returned.
        Try
            DeleteHitungFisikDenganFifoFallback(kodeHf)
            Return True
        Catch ex As Exception
            PopupHelper.Show(ex.Message, "Gagal Hapus Hitung Fisik", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Deletes a document and undoes its FIFO effects in one transaction. The steps are: confirm
    ''' the header exists; refuse if another document has consumed this document's layers; return
    ''' this document's consumption to the layers it drew from; then delete its consumption,
    ''' movements, layers, detail lines and header. Any exception rolls everything back and is
    ''' rethrown to the caller.
    ''' </summary>
    Private Sub DeleteHitungFisikDenganFifoFallback(kodeHf As String)
        Dim tx As MySql.Data.MySqlClient.MySqlTransaction = Nothing

        Try
            Call bukaDB()
            ' Every command below is given this transaction, so they all commit or roll back
            ' together on the shared connection.
            tx = sqlConnection.BeginTransaction()

            Using cmdHeader As New MySql.Data.MySqlClient.MySqlCommand(
                "SELECT 1 FROM trhitungfisikheader WHERE kodehf=@kodehf LIMIT 1",
                sqlConnection, tx)
                cmdHeader.Parameters.AddWithValue("@kodehf", kodeHf)
                ' ExecuteScalar returns Nothing when the SELECT finds no row, which means the
                ' header is missing or was already removed.
                If cmdHeader.ExecuteScalar() Is Nothing Then
                    Throw New Exception("Dokumen hitung fisik tidak ditemukan / sudah dihapus")
                End If
            End Using

            ' The check covers four source types, including 'HITUNG_FISIK-INIT'. A single
            ' consumption row of another document on any of these layers blocks the whole delete.
            Using cmdCheck As New MySql.Data.MySqlClient.MySqlCommand(
                "SELECT 1 " &
                "FROM trfifo_consumption c " &
                "INNER JOIN trfifo_layer l ON l.layer_id = c.layer_id " &
                "WHERE l.source_no=@kodehf   AND l.source_type IN ('HITUNG_FISIK','HITUNGFISIK','HITUNG FISIK','HITUNG_FISIK-INIT') " &
                "AND NOT (c.out_no = @kodehf AND c.out_type IN ('HITUNG_FISIK','HITUNGFISIK','HITUNG FISIK')) " &
                "LIMIT 1",
                sqlConnection, tx)
                cmdCheck.Parameters.AddWithValue("@kodehf", kodeHf)

                ' The wording of this exception is matched later by RepostFifoHitungFisikSelected
                ' to offer the dependent-document repair.
                If cmdCheck.ExecuteScalar() IsNot Nothing Then
                    Throw New Exception("Hitung fisik tidak bisa dihapus karena layer FIFO hasil hitung fisik sudah terpakai transaksi lain")
                End If
            End Using

            ' Runs before the consumption rows are deleted because it reads them. Consumption is
            ' summed per layer, so two rows of 2 and 3 on one layer add 5 to qty_sisa. A layer is
            ' reopened only when its new remainder is above zero; otherwise its status is left as
            ' it was.
            Using cmdRestore As New MySql.Data.MySqlClient.MySqlCommand(
                "UPDATE trfifo_layer l " &
                "JOIN (SELECT layer_id, SUM(COALESCE(qty_pakai,0)) AS qty_pakai FROM trfifo_consumption " &
                "      WHERE out_no = @kodehf AND out_type IN ('HITUNG_FISIK','HITUNGFISIK','HITUNG FISIK') " &
                "      GROUP BY layer_id) c ON c.layer_id = l.layer_id " &
                "SET l.qty_sisa = l.qty_sisa + c.qty_pakai, " &
                "    l.status_layer = CASE WHEN (l.qty_sisa + c.qty_pakai) > 0 THEN 'OPEN' ELSE l.status_layer END, " &
                "    l.updated_at = NOW(), " &
                "    l.updated_by = @usr",
                sqlConnection, tx)
                cmdRestore.Parameters.AddWithValue("@usr", Form1.KODE.Caption)
                cmdRestore.Parameters.AddWithValue("@kodehf", kodeHf)
                cmdRestore.ExecuteNonQuery()
            End Using

            ' Consumption rows refer to layers by layer_id, so they are removed before any layer
            ' is deleted.
            Using cmdDelC As New MySql.Data.MySqlClient.MySqlCommand(
                "DELETE FROM trfifo_consumption WHERE out_no=@kodehf AND out_type IN ('HITUNG_FISIK','HITUNGFISIK','HITUNG FISIK')",
                sqlConnection, tx)
                cmdDelC.Parameters.AddWithValue("@kodehf", kodeHf)
                cmdDelC.ExecuteNonQuery()
            End Using

            Using cmdDelM As New MySql.Data.MySqlClient.MySqlCommand(
                "DELETE FROM trstock_movement WHERE transaksi_no=@kodehf AND transaksi_type IN ('HITUNG_FISIK','HITUNGFISIK','HITUNG FISIK')",
                sqlConnection, tx)
                cmdDelM.Parameters.AddWithValue("@kodehf", kodeHf)
                cmdDelM.ExecuteNonQuery()
            End Using

            ' This uses the same four source types as the usage check, so a layer is deleted here
            ' only if the check has already cleared it.
            Using cmdDelL As New MySql.Data.MySqlClient.MySqlCommand(
                "DELETE FROM trfifo_layer WHERE source_no=@kodehf AND source_type IN ('HITUNG_FISIK','HITUNGFISIK','HITUNG FISIK','HITUNG_FISIK-INIT')",
                sqlConnection, tx)
                cmdDelL.Parameters.AddWithValue("@kodehf", kodeHf)
                cmdDelL.ExecuteNonQuery()
            End Using

            Using cmdDetail As New MySql.Data.MySqlClient.MySqlCommand(
                "DELETE FROM trhitungfisikdetail WHERE kodehf=@kodehf",
                sqlConnection, tx)
                cmdDetail.Parameters.AddWithValue("@kodehf", kodeHf)
                cmdDetail.ExecuteNonQuery()
            End Using

            Using cmdHeader As New MySql.Data.MySqlClient.MySqlCommand(
                "DELETE FROM trhitungfisikheader WHERE kodehf=@kodehf",
                sqlConnection, tx)
                cmdHeader.Parameters.AddWithValue("@kodehf", kodeHf)
                cmdHeader.ExecuteNonQuery()
            End Using

            ' Nothing is written permanently until this point; an exception in any earlier step
            ' leaves the data unchanged.
            tx.Commit()
        Catch
            ' A failed rollback is ignored so that the bare Throw can rethrow the original error,
            ' which the caller then shows to the user.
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
            Try
                Call TutupDB()
            Catch
            End Try
        End Try
    End Sub

    Private Sub BarButtonItem15_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles brkeluar.ItemClick
        If MsgBox("Yakin Ingin Keluar Dari List Hitung Fisik?", MsgBoxStyle.YesNo, "Exit") = vbYes Then
            Close()
        End If
    End Sub

    Public Sub CEKTUTUPBUKU()
        bulan()
        Try
            If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then
                sqlReader.Close()
            End If
            Call bukaDB()
            sqlCommand.Connection = sqlConnection
            sqlCommand.CommandType = CommandType.Text
            sqlCommand.CommandText = "select * from mstutupbuku where bulan = '" & int_bulan & "' and tahun = @tahun and dlt = '0'"
            sqlCommand.Parameters.Clear()
            sqlCommand.Parameters.AddWithValue("@tahun", Convert.ToString(TXTTAHUN.EditValue))
            sqlReader = sqlCommand.ExecuteReader
            ' Any row at all is enough; the loop only repeats the same three assignments once per
            ' row.
            If sqlReader.HasRows Then
                While sqlReader.Read
                    brtambah.Enabled = False
                    BarButtonItem13.Enabled = False
                    brhapus.Enabled = False
                End While
            Else
                brtambah.Enabled = True
                BarButtonItem13.Enabled = True
                brhapus.Enabled = True
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            Try
                If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then
                    sqlReader.Close()
                End If
            Catch
            End Try
            Try
                sqlCommand.Parameters.Clear()
            Catch
            End Try
            Try
                Call TutupDB()
            Catch
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' Opens the ribbon print preview of the grid as currently shown, including filters, hidden
    ''' columns and the footer.
    ''' </summary>
    Private Sub BarButtonItem1_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles brexport.ItemClick
        GridControl1.ShowRibbonPrintPreview()
    End Sub

    ''' <summary>
    ''' Each month change reloads the grid and then re-evaluates the closed-period lock for the new
    ''' period.
    ''' </summary>
    Private Sub CBOBULAN_EditValueChanged(sender As Object, e As EventArgs) Handles CBOBULAN.EditValueChanged
        data_record()
        CEKTUTUPBUKU()
    End Sub
    ''' <summary>
    ''' Each year change reloads the grid and then re-evaluates the closed-period lock for the new
    ''' period.
    ''' </summary>
    Private Sub TXTTAHUN_EditValueChanged(sender As Object, e As EventArgs) Handles TXTTAHUN.EditValueChanged
        data_record()
        CEKTUTUPBUKU()
    End Sub
    ''' <summary>
    ''' The document code is handed over through kodeprint, which FCETAKBUKTIHITUNGFISIK reads while
    ''' it is shown as a modal dialog.
    ''' </summary>
    Private Sub CETAKBUKTIHITUNGFISIKToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CETAKBUKTIHITUNGFISIKToolStripMenuItem.Click
        If GridView1.GetFocusedDataRow Is Nothing Then Exit Sub
        kodeprint = CStr(GridView1.GetFocusedDataRow()("kodehf"))
        Call FCETAKBUKTIHITUNGFISIK.ShowDialog()
    End Sub

    Private Sub CBOBULAN_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles CBOBULAN.ItemClick

    End Sub

    ''' <summary>
    ''' Opens the shared edit form on the focused document, using the same close-first and
    ''' stop-if-still-visible rule as the add handler. A row whose kodehf is empty does nothing.
    ''' </summary>
    Private Sub BarButtonItem13_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem13.ItemClick
        If GridView1.GetFocusedDataRow Is Nothing Then Exit Sub
        Dim kodeHf As String = Convert.ToString(GridView1.GetFocusedDataRow()("kodehf"))

        If Not String.IsNullOrWhiteSpace(kodeHf) Then
            If FHITUNGFISIKEDIT.Visible Then
                FHITUNGFISIKEDIT.Close()
                If FHITUNGFISIKEDIT.Visible Then
                    Return
                End If
            End If

            With FHITUNGFISIKEDIT
                .BukaEdit(kodeHf)
                .statushitungfisik = "EDIT"
                .MdiParent = Form1
                .Show()
                .Focus()
            End With
        End If
    End Sub
    ''' <summary>
    ''' The field-name test is the same as in GridView1_CustomColumnDisplayText, so both apply to
    ''' the same columns, such as tanggal, tanggalcreated and tanggaledit.
    ''' </summary>
    Private Sub FormatTanggalColumns()
        ' Format semua kolom yang mengandung kata 'Tanggal' untuk menampilkan hanya tanggal (dd-MM-yyyy)
        For i As Integer = 0 To GridView1.Columns.Count - 1
            Dim col As String = GridView1.Columns(i).FieldName
            If Not String.IsNullOrEmpty(col) AndAlso col.ToLower().Contains("tanggal") Then
                GridView1.Columns(i).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
                GridView1.Columns(i).DisplayFormat.FormatString = "dd-MM-yyyy"
            End If
        Next
    End Sub

    ''' <summary>
    ''' Sets the display text of every non-null date-like cell. DateTime values are formatted
    ''' directly. Strings are tried against the exact patterns in the listed order, then parsed with
    ''' the Indonesian culture. If both attempts fail, the display text is left unchanged.
    ''' </summary>
    Private Sub GridView1_CustomColumnDisplayText(sender As Object, e As DevExpress.XtraGrid.Views.Base.CustomColumnDisplayTextEventArgs) Handles GridView1.CustomColumnDisplayText
        If Not e.Column Is Nothing AndAlso Not String.IsNullOrEmpty(e.Column.FieldName) AndAlso e.Column.FieldName.ToLower().Contains("tanggal") AndAlso Not e.Value Is Nothing AndAlso Not IsDBNull(e.Value) Then
            ' Jika nilai sudah berupa DateTime, langsung diformat
            If TypeOf e.Value Is DateTime Then
                e.DisplayText = CDate(e.Value).ToString("dd-MM-yyyy")
                Return
            End If

            ' Jika berupa string, coba parse dengan beberapa format umum (ID-aware)
            Dim s As String = e.Value.ToString()
            Dim d As DateTime

            ' Format yang mungkin: MM/dd/yyyy, dd/MM/yyyy, yyyy-MM-dd HH:mm:ss, dll.
            Dim formats As String() = {"MM/dd/yyyy HH:mm:ss", "MM/dd/yyyy", "yyyy-MM-dd HH:mm:ss", "yyyy-MM-dd", "dd/MM/yyyy HH:mm:ss", "dd/MM/yyyy", "dd-MM-yyyy HH:mm:ss", "dd-MM-yyyy"}
            ' Month-first patterns come before day-first ones. A string whose first two parts are
            ' both 12 or less is therefore read month-first, while a first part above 13 fails the
            ' month-first patterns and reaches the day-first ones.
            If DateTime.TryParseExact(s, formats, System.Globalization.CultureInfo.InvariantCulture, System.Globalization.DateTimeStyles.None, d) Then
                e.DisplayText = d.ToString("dd-MM-yyyy")
            ElseIf DateTime.TryParse(s, New System.Globalization.CultureInfo("id-ID"), System.Globalization.DateTimeStyles.None, d) Then
                e.DisplayText = d.ToString("dd-MM-yyyy")
            End If
        End If
    End Sub
    ''' <summary>
    ''' Colours only the StatusFIFO data cells: red with white text for BELUM FIFO and green for OK.
    ''' Negative handles belong to group and other non-data rows and are skipped. Any other text
    ''' keeps the default look.
    ''' </summary>
    Private Sub GridView1_RowCellStyle(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Handles GridView1.RowCellStyle
        If e.RowHandle < 0 OrElse e.Column Is Nothing OrElse Not String.Equals(e.Column.FieldName, "StatusFIFO", StringComparison.OrdinalIgnoreCase) Then Return

        Dim value As String = Convert.ToString(GridView1.GetRowCellValue(e.RowHandle, "StatusFIFO")).Trim().ToUpperInvariant()
        If value = "BELUM FIFO" Then
            e.Appearance.BackColor = Color.IndianRed
            e.Appearance.ForeColor = Color.White
        ElseIf value = "OK" Then
            e.Appearance.BackColor = Color.MediumSeaGreen
            e.Appearance.ForeColor = Color.White
        End If
    End Sub
    ''' <summary>
    ''' Shows a footer sum and a group sum of total with two decimals. Both summary collections are
    ''' cleared first, so repeated calls after loading or after template operations never stack
    ''' duplicate sums. It does nothing when the grid has no total column.
    ''' </summary>
    Private Sub SetupFooter()
        Dim colName As String = "total"
        Dim col As DevExpress.XtraGrid.Columns.GridColumn = GridView1.Columns.ColumnByFieldName(colName)
        If Not col Is Nothing Then
            GridView1.OptionsView.ShowFooter = True
            GridView1.GroupSummary.Clear()      ' hilangkan group total
            col.Summary.Clear()
            col.Summary.Add(DevExpress.Data.SummaryItemType.Sum, colName, "{0:n2}")
            GridView1.GroupSummary.Add(DevExpress.Data.SummaryItemType.Sum, colName, col, "{0:n2}")
        End If
    End Sub

    ''' <summary>
    ''' Removes the summaries and hides the footer before saving, so the template file stores only
    ''' the layout. The footer is then rebuilt for the running grid.
    ''' </summary>
    Private Sub btnSaveTemplate_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnSaveTemplate.ItemClick
        Dim colName As String = "total"
        Dim col As DevExpress.XtraGrid.Columns.GridColumn = GridView1.Columns.ColumnByFieldName(colName)

        GridView1.GroupSummary.Clear()
        If Not col Is Nothing Then
            col.Summary.Clear()
        End If
        GridView1.OptionsView.ShowFooter = False

        ' Simpan layout grid ke file XML
        GridControl1.MainView.SaveLayoutToXml(filename)

        ' Pasang kembali footer total setelah simpan template
        SetupFooter()


    End Sub


    ''' <summary>
    ''' Restoring a layout can change the summaries, so SetupFooter rebuilds the total footer
    ''' afterwards.
    ''' </summary>
    Private Sub btnOpenTemplate_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnOpenTemplate.ItemClick
        If System.IO.File.Exists(filename) = True Then
            Me.GridControl1.MainView.RestoreLayoutFromXml(filename)
            ' Pasang kembali footer total setelah buka template
            SetupFooter()


        Else
            PopupHelper.Show("Template belum tersimpan.")
        End If
    End Sub

    ''' <summary>
    ''' Maximum allowed difference between detail and FIFO totals; UpdateHitungFisikFifoStatus flags
    ''' a row only when a difference is strictly greater than this value.
    ''' </summary>
    Private Const FIFO_TOLERANSI As Decimal = 0.01D

    ''' <summary>
    ''' Reposts FIFO for the focused document after a confirmation. Success shows a message and
    ''' reloads the grid. A failure whose message indicates that the document's layers are used
    ''' elsewhere offers a repair through Form1. Any other failure message is shown once the wait
    ''' cursor has been reset.
    ''' </summary>
    Private Async Sub RepostFifoHitungFisikSelected()
        If GridView1.GetFocusedDataRow Is Nothing Then
            PopupHelper.Show("Pilih data hitung fisik terlebih dahulu.")
            Exit Sub
        End If

        Dim kodeHf As String = Convert.ToString(GridView1.GetFocusedDataRow()("kodehf")).Trim()
        If String.IsNullOrWhiteSpace(kodeHf) Then Exit Sub

        Dim tanya As DialogResult = PopupHelper.Show(
            "Posting ulang FIFO untuk hitung fisik " & kodeHf & "?" & Environment.NewLine &
            "Proses ini hanya membersihkan jejak FIFO lama dan membentuk ulang FIFO hitung fisik." & Environment.NewLine &
            "Header/detail hitung fisik tidak akan dihapus.",
            "FIFO HITUNG FISIK",
            MessageBoxButtons.YesNo,
            MessageBoxIcon.Question)

        If tanya <> DialogResult.Yes Then Exit Sub

        Dim isLayerfifoTerpakai As Boolean = False
        Dim hasilPesan As String = ""

        Try
            Me.Cursor = Cursors.WaitCursor
            ' Runs on the UI thread through the shared edit form, which is why the wait cursor is
            ' set just before it.
            FHITUNGFISIKEDIT.RePostFifoHitungFisik(kodeHf)
            PopupHelper.Show("FIFO Hitung Fisik berhasil diposting ulang.", "FIFO HITUNG FISIK", MessageBoxButtons.OK, MessageBoxIcon.Information)
            data_record()
        Catch ex As Exception
            Dim message As String = If(ex.Message, "")
            ' The first phrase matches the exception text thrown by the delete fallback. The other
            ' tests catch foreign-key messages that name the consumption-to-layer key, or that
            ' name both the consumption and the layer tables.
            isLayerfifoTerpakai =
                message.IndexOf("layer fifo hasil hitung fisik sudah terpakai", StringComparison.OrdinalIgnoreCase) >= 0 OrElse
                message.IndexOf("FK_trfifo_consume_layer", StringComparison.OrdinalIgnoreCase) >= 0 OrElse
                (message.IndexOf("trfifo_consumption", StringComparison.OrdinalIgnoreCase) >= 0 AndAlso
                 message.IndexOf("trfifo_layer", StringComparison.OrdinalIgnoreCase) >= 0)
            hasilPesan = ex.Message
        Finally
            Me.Cursor = Cursors.Default
        End Try

        ' The repair is offered only after the cursor has been reset and only with a second
        ' confirmation; answering No ends the method without showing the original error.
        If isLayerfifoTerpakai Then
            Dim tanyaRepair As DialogResult = PopupHelper.Show(
                "Layer FIFO hitung fisik sudah terpakai transaksi lain." & Environment.NewLine &
                "Lanjutkan repair otomatis dengan rollback dokumen turunan lalu rebuild ulang?",
                "FIFO HITUNG FISIK",
                MessageBoxButtons.YesNo,
                MessageBoxIcon.Question)

            If tanyaRepair <> DialogResult.Yes Then Exit Sub

            Try
                Me.Cursor = Cursors.WaitCursor
                ' The repair runs on a worker thread. The Await returns to the UI thread for the
                ' popup, data_record and cursor reset.
                ' Form1 is read on the UI thread; on a worker it would be another default instance.
                Dim mainForm As Form1 = Form1
                Dim repairMessage As String = Await Task.Run(Function() mainForm.RepairRepostHitungFisikWithDependents(kodeHf))
                PopupHelper.Show(repairMessage, "FIFO HITUNG FISIK", MessageBoxButtons.OK, MessageBoxIcon.Information)
                data_record()
            Catch ex As Exception
                PopupHelper.Show(ex.Message, "FIFO HITUNG FISIK", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Finally
                Me.Cursor = Cursors.Default
            End Try
            ' Leaves here so that the original repost error, already handled by the repair prompt,
            ' is not shown again below.
            Exit Sub
        End If

        ' hasilPesan stays empty on success, so this shows only the error of a failed repost that
        ' was not a layer-usage case.
        If hasilPesan <> "" Then
            PopupHelper.Show(hasilPesan, "FIFO HITUNG FISIK", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub
End Class
