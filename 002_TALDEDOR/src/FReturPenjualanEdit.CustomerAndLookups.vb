' Fills the pelanggan and salesman lookups, the per-month receivables grid and the grid's barang,
' satuan and lokasi editors from MySQL. Each query runs between bukaDB and TutupDB, and TutupDB
' sits in a Finally block with its own errors swallowed. Choosing a pelanggan in lookuppelanggan
' drives the flow: the receivables grid is reloaded, then the barang lookup is rebuilt behind a
' loading overlay with the invoice lines still open for return to that pelanggan. Closing the
' barang popup writes the chosen kodebarang into the focused CLNamaBarang cell. The flags
' isInternalChange, loadingData and isApplyingNamaBarangCloseUp stop these handlers from reacting
' to programmatic changes.
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.Utils
Imports MySql.Data.MySqlClient

Partial Public Class FReturPenjualanEdit
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' When set, selecting a pelanggan refreshes only its display, and the barang CloseUp handler
    ''' writes nothing to the grid.
    ''' </summary>
    Private isInternalChange As Boolean
    Private loadingData As Boolean
    ''' <summary>
    ''' Remembered salesman code, so LoadDefaultSales can restore it after it rebinds LPSalesman.
    ''' </summary>
    Private currentKodeSales As String
    ''' <summary>
    ''' Created once by PilihBarang and reused; only its data source and columns are rebuilt on each
    ''' pelanggan change.
    ''' </summary>
    Private barangLookupEditor As RepositoryItemLookUpEdit
    ''' <summary>
    ''' Created lazily on first use and parented to GridControl1; afterwards only its visibility
    ''' changes.
    ''' </summary>
    Private loadingBarangOverlay As Label
    ''' <summary>
    ''' Reentrancy guard, true only while BarangLookupEditor_CloseUp is writing the chosen value
    ''' into the grid.
    ''' </summary>
    Private isApplyingNamaBarangCloseUp As Boolean

    ''' <summary>
    ''' Loads rows from mspelanggan that have no DLT flag and are active (a NULL aktif counts as
    ''' active), sorted by name.
    ''' </summary>
    Private Sub IsiPelanggan()
        Dim dtPelanggan As New DataTable()
        Try
            bukaDB()
            ds = New DataSet()

            tabel = "select kodepelanggan as KodePelanggan, namapelanggan as NamaPelanggan, alamat as Alamat from mspelanggan " &
                    "where IFNULL(DLT,'0')='0' and UPPER(TRIM(IFNULL(aktif,'AKTIF')))='AKTIF' order by namapelanggan asc"
            Using da As New MySqlDataAdapter(tabel, sqlConnection)
                da.Fill(dtPelanggan)
            End Using

            With lookuppelanggan
                ' Clearing the data source first makes the editor drop the old binding before the
                ' new table is attached.
                .Properties.DataSource = Nothing
                .Properties.DataSource = dtPelanggan
                ' The value and display members come from column position, so the select order
                ' (code, then name) must not change.
                .Properties.ValueMember = dtPelanggan.Columns(0).ColumnName
                .Properties.DisplayMember = dtPelanggan.Columns(1).ColumnName
                ' Column 1 is NamaPelanggan, so typing searches by name, not by code.
                .Properties.AutoSearchColumnIndex = 1
                .Properties.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup
                .Properties.SearchMode = DevExpress.XtraEditors.Controls.SearchMode.AutoSearch
                .Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.Standard
                .Properties.ImmediatePopup = True
                .Properties.PopupFilterMode = DevExpress.XtraEditors.PopupFilterMode.Contains
                .Properties.BestFit()
            End With

            If dtPelanggan.Rows.Count > 0 Then
                ' Selecting the first row raises EditValueChanged, which loads receivables and
                ' products unless loadingData or isInternalChange is set.
                lookuppelanggan.ItemIndex = 0
            End If
        Catch ex As Exception
            PopupHelper.Show(ex.Message)
        Finally
            Try
                TutupDB()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' The display is always updated; the heavier reloads are skipped while the form is loading
    ''' data or setting the value itself.
    ''' </summary>
    Private Sub lookuppelanggan_EditValueChanged(sender As Object, e As EventArgs) Handles lookuppelanggan.EditValueChanged
        UpdatePelangganDisplay()
        If lookuppelanggan.EditValue IsNot Nothing AndAlso Not loadingData AndAlso Not isInternalChange Then
            LoadInfoPelangganPiutang()
            RefreshBarangLookupWithLoading()
        End If
    End Sub

    ''' <summary>
    ''' Shows the pelanggan's unpaid balance grouped by invoice month, newest month first; any blank
    ''' key or error clears the grid.
    ''' </summary>
    Private Sub LoadInfoPelangganPiutang()
        If lookuppelanggan.EditValue Is Nothing Then
            GridInfoPelanggan.DataSource = Nothing
            Return
        End If

        Dim kodePelanggan = ""
        Try
            If lookuppelanggan.EditValue IsNot Nothing Then
                kodePelanggan = lookuppelanggan.EditValue.ToString().Trim()
            End If
            If String.IsNullOrWhiteSpace(kodePelanggan) Then
                ' Fallback: when EditValue is blank, the code is read from the KodePelanggan
                ' column of the selected lookup row.
                Dim rawKode = lookuppelanggan.GetColumnValue("KodePelanggan")
                If rawKode IsNot Nothing Then
                    kodePelanggan = rawKode.ToString().Trim()
                End If
            End If
        Catch
        End Try
        If String.IsNullOrWhiteSpace(kodePelanggan) Then
            GridInfoPelanggan.DataSource = Nothing
            Return
        End If

        Try
            bukaDB()

            ' Each invoice's balance is its total minus the sum of non-deleted payments, floored
            ' at zero. Only positive balances are summed per month. Example: a total of 1,000,000
            ' with 400,000 paid leaves 600,000. An overpaid invoice gives 0 and is dropped.
            ' Periode is the earliest invoice date of that month, shown as month-year.
            Dim sqlInfo As String =
                "SELECT DATE_FORMAT(MIN(x.tanggalfaktur), '%m-%Y') AS Periode, IFNULL(SUM(x.sisa),0) AS TotalPiutang " &
                "FROM ( " &
                "  SELECT p.kodesi, p.tanggalfaktur, " &
                "          GREATEST((IFNULL(p.total,0) - IFNULL(pb.total_bayar,0)), 0) AS sisa " &
                "   FROM vwsiheader p " &
                "   LEFT JOIN (" &
                "       SELECT d.kodesi, IFNULL(SUM(IFNULL(d.bayar,0)),0) AS total_bayar " &
                "       FROM trshdetail d " &
                "       WHERE IFNULL(d.dlt,'0')='0' " &
                "       GROUP BY d.kodesi " &
                "  ) pb ON pb.kodesi = p.kodesi " &
                "   WHERE p.kodepelanggan = @kodepelanggan " &
                ") x WHERE x.sisa > 0 " &
                "GROUP BY YEAR(x.tanggalfaktur), MONTH(x.tanggalfaktur) " &
                "ORDER BY YEAR(x.tanggalfaktur) DESC, MONTH(x.tanggalfaktur) DESC"

            Dim dtInfo As New DataTable()
            Using da As New MySqlDataAdapter(sqlInfo, sqlConnection)
                da.SelectCommand.Parameters.AddWithValue("@kodepelanggan", kodePelanggan)
                da.Fill(dtInfo)
            End Using

            GridInfoPelanggan.DataSource = dtInfo

            ' Header
            If ViewInfoPelanggan.Columns.ColumnByFieldName("Periode") IsNot Nothing Then
                ViewInfoPelanggan.Columns("Periode").Caption = "Periode"
            End If
            If ViewInfoPelanggan.Columns.ColumnByFieldName("TotalPiutang") IsNot Nothing Then
                ViewInfoPelanggan.Columns("TotalPiutang").Caption = "Total Piutang"
                ViewInfoPelanggan.Columns("TotalPiutang").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                ViewInfoPelanggan.Columns("TotalPiutang").DisplayFormat.FormatString = "N0"
            End If

            ViewInfoPelanggan.BestFitColumns()
        Catch ex As Exception
            GridInfoPelanggan.DataSource = Nothing
            PopupHelper.Show(ex.Message)
        Finally
            Try
                TutupDB()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Adds a "Rp. " prefix to TotalPiutang, grouped with N0 under the current culture, e.g. 600000
    ''' becomes "Rp. 600,000" with a comma group separator. Values that fail to parse keep the N0
    ''' display format set in LoadInfoPelangganPiutang.
    ''' </summary>
    Private Sub ViewInfoPelanggan_CustomColumnDisplayText(sender As Object, e As DevExpress.XtraGrid.Views.Base.CustomColumnDisplayTextEventArgs) Handles ViewInfoPelanggan.CustomColumnDisplayText
        ' Format kolom Piutang sebagai "Rp. " di grid
        If e.Column IsNot Nothing AndAlso String.Compare(e.Column.FieldName, "TotalPiutang", True) = 0 Then
            If e.Value IsNot Nothing AndAlso Not IsDBNull(e.Value) Then
                Dim d As Decimal
                If Decimal.TryParse(e.Value.ToString(), d) Then
                    e.DisplayText = "Rp. " & d.ToString("N0")
                End If
            End If
        End If
    End Sub

    Private Sub lookuppelanggan_Enter(sender As Object, e As EventArgs) Handles lookuppelanggan.Enter
        lookuppelanggan.SelectAll()
    End Sub

    ''' <summary>
    ''' Keeps currentKodeSales in step with the user's choice. A Nothing value leaves the last
    ''' remembered code in place.
    ''' </summary>
    Private Sub LPSalesman_EditValueChanged(sender As Object, e As EventArgs) Handles LPSalesman.EditValueChanged
        If LPSalesman.EditValue IsNot Nothing Then
            currentKodeSales = LPSalesman.EditValue.ToString()
        End If
    End Sub

    ''' <summary>
    ''' Binds active salesmen, showing the code when the name is NULL, then restores
    ''' currentKodeSales or falls back to the first row.
    ''' </summary>
    Private Sub LoadDefaultSales()
        Try
            bukaDB()
            Dim dtSales As New DataTable()
            Using da As New MySqlDataAdapter("select kodesales as KodeSales, ifnull(namasales, kodesales) as NamaSales from mssales where status = 'AKTIF' order by namasales, kodesales", sqlConnection)
                da.Fill(dtSales)
            End Using

            With LPSalesman
                .Properties.DataSource = Nothing
                .Properties.DataSource = dtSales
                .Properties.ValueMember = "KodeSales"
                .Properties.DisplayMember = "NamaSales"
                .Properties.AutoSearchColumnIndex = 1
                .Properties.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup
                .Properties.SearchMode = DevExpress.XtraEditors.Controls.SearchMode.AutoSearch
                .Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.Standard
                .Properties.ImmediatePopup = True
                .Properties.PopupFilterMode = DevExpress.XtraEditors.PopupFilterMode.Contains
                .Properties.BestFit()

                If Not String.IsNullOrWhiteSpace(currentKodeSales) Then
                    ' A remembered code wins over the first row, so rebinding does not overwrite
                    ' an existing choice.
                    .EditValue = currentKodeSales
                ElseIf dtSales.Rows.Count > 0 Then
                    LPSalesman.ItemIndex = 0
                    If LPSalesman.EditValue IsNot Nothing Then
                        currentKodeSales = LPSalesman.EditValue.ToString()
                    End If
                End If
            End With
        Catch
            ' On any failure the remembered code is cleared, so the next call picks the first row
            ' again.
            currentKodeSales = ""
        Finally
            Try
                TutupDB()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' The Finally block ensures the overlay is hidden and lookuppelanggan is enabled again, even
    ''' when PilihBarang throws.
    ''' </summary>
    Private Sub RefreshBarangLookupWithLoading()
        SetBarangLoadingState(True)
        Try
            PilihBarang()
        Finally
            SetBarangLoadingState(False)
        End Try
    End Sub

    ''' <summary>
    ''' Toggles the wait cursor, the overlay over GridControl1, and lookuppelanggan. Disabling
    ''' lookuppelanggan prevents a pelanggan change in the middle of a load. Errors are swallowed so
    ''' UI state problems never block the load.
    ''' </summary>
    Private Sub SetBarangLoadingState(isLoading As Boolean)
        Try
            If loadingBarangOverlay Is Nothing Then
                loadingBarangOverlay = New Label With {
                    .AutoSize = False,
                    .Dock = DockStyle.Fill,
                    .BackColor = Color.FromArgb(140, Color.White),
                    .ForeColor = Color.FromArgb(64, 64, 64),
                    .TextAlign = ContentAlignment.MiddleCenter,
                    .Font = New Font(Font.FontFamily, 12, FontStyle.Bold),
                    .Text = "Loading data barang...",
                    .Visible = False,
                    .Parent = GridControl1
                }
                loadingBarangOverlay.BringToFront()
            End If

            Cursor = If(isLoading, Cursors.WaitCursor, Cursors.Default)
            UseWaitCursor = isLoading
            lookuppelanggan.Enabled = Not isLoading
            loadingBarangOverlay.Visible = isLoading
            If isLoading Then
                loadingBarangOverlay.BringToFront()
                ' The product query runs on the UI thread, so pending messages are pumped here to
                ' let the overlay paint before the thread blocks.
                Application.DoEvents()
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Rebinds the barang column editor to GetProduct. Showing the popup with the grid's column
    ''' settings needs its columns rebuilt each time.
    ''' </summary>
    Private Sub PilihBarang()
        If barangLookupEditor Is Nothing Then
            barangLookupEditor = New RepositoryItemLookUpEdit()
            barangLookupEditor.ValueMember = "kodebarang"
            barangLookupEditor.DisplayMember = "namabarang"
            barangLookupEditor.PopupWidth = 900
            barangLookupEditor.AppearanceDropDown.Options.UseTextOptions = True
            barangLookupEditor.AppearanceDropDown.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
            barangLookupEditor.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            barangLookupEditor.DisplayFormat.FormatString = "N2"
            barangLookupEditor.SearchMode = DevExpress.XtraEditors.Controls.SearchMode.AutoSearch
            barangLookupEditor.NullText = ""

            GridControl1.RepositoryItems.Add(barangLookupEditor)
            CLNamaBarang.ColumnEdit = barangLookupEditor
        End If

        ' PilihBarang runs on every pelanggan change. Removing before adding keeps exactly one
        ' CloseUp subscription.
        RemoveHandler barangLookupEditor.CloseUp, AddressOf BarangLookupEditor_CloseUp
        AddHandler barangLookupEditor.CloseUp, AddressOf BarangLookupEditor_CloseUp

        barangLookupEditor.DataSource = GetProduct()
        ' PopulateColumns creates a column for every field GetProduct returns, including
        ' lookupkey, kodesi, layer_id, hb, ppn, sisastock and kodelokasi. They are all hidden
        ' first, and then six are shown.
        barangLookupEditor.PopulateColumns()

        For Each col As DevExpress.XtraEditors.Controls.LookUpColumnInfo In barangLookupEditor.Columns
            col.Visible = False
        Next

        If barangLookupEditor.Columns("kodebarang") IsNot Nothing Then
            barangLookupEditor.Columns("kodebarang").Visible = True
            barangLookupEditor.Columns("kodebarang").Caption = "Kode Barang"
            barangLookupEditor.Columns("kodebarang").Width = 130
        End If

        If barangLookupEditor.Columns("namabarang") IsNot Nothing Then
            barangLookupEditor.Columns("namabarang").Visible = True
            barangLookupEditor.Columns("namabarang").Caption = "Nama Barang"
            barangLookupEditor.Columns("namabarang").Width = 320
        End If
        If barangLookupEditor.Columns("qty") IsNot Nothing Then
            barangLookupEditor.Columns("qty").Visible = True
            barangLookupEditor.Columns("qty").Caption = "Qty"
            barangLookupEditor.Columns("qty").Width = 90
            barangLookupEditor.Columns("qty").FormatType = DevExpress.Utils.FormatType.Numeric
            barangLookupEditor.Columns("qty").FormatString = "N0"
        End If
        If barangLookupEditor.Columns("satuan") IsNot Nothing Then
            barangLookupEditor.Columns("satuan").Visible = True
            barangLookupEditor.Columns("satuan").Caption = "Satuan"
            barangLookupEditor.Columns("satuan").Width = 70
        End If
        If barangLookupEditor.Columns("hj") IsNot Nothing Then
            barangLookupEditor.Columns("hj").Visible = True
            barangLookupEditor.Columns("hj").Caption = "Harga Satuan"
            barangLookupEditor.Columns("hj").Width = 120
            barangLookupEditor.Columns("hj").FormatType = DevExpress.Utils.FormatType.Numeric
            barangLookupEditor.Columns("hj").FormatString = "N0"
        End If
        ' Tanggal Beli is the invoice date of the sales line the stock came from. It tells apart
        ' rows of the same kodebarang, which GetProduct sorts newest first.
        If barangLookupEditor.Columns("tanggalbeli") IsNot Nothing Then
            barangLookupEditor.Columns("tanggalbeli").Visible = True
            barangLookupEditor.Columns("tanggalbeli").Caption = "Tanggal Beli"
            barangLookupEditor.Columns("tanggalbeli").Width = 110
            barangLookupEditor.Columns("tanggalbeli").FormatType = DevExpress.Utils.FormatType.DateTime
            barangLookupEditor.Columns("tanggalbeli").FormatString = "dd/MM/yyyy"
        End If

    End Sub

    ''' <summary>
    ''' Acts only on a user pick made while CLNamaBarang is the focused column. Empty picks are
    ''' ignored.
    ''' </summary>
    Private Sub BarangLookupEditor_CloseUp(sender As Object, e As DevExpress.XtraEditors.Controls.CloseUpEventArgs)
        If isInternalChange OrElse isApplyingNamaBarangCloseUp OrElse GridView1 Is Nothing OrElse GridView1.FocusedColumn Is Nothing _
           OrElse GridView1.FocusedColumn IsNot CLNamaBarang Then
            Return
        End If

        Dim kodeBarang = Convert.ToString(e.Value)
        If String.IsNullOrWhiteSpace(kodeBarang) Then
            Return
        End If

        isApplyingNamaBarangCloseUp = True
        Try
            ' Writing the cell raises grid events that may reopen the editor, so the guard flag is
            ' set first to stop this handler re-entering.
            GridView1.SetFocusedRowCellValue(CLNamaBarang, kodeBarang)

            ' Posting the editor and updating the row commit the value at once, so other grid
            ' handlers see the new kodebarang in the row.
            GridView1.PostEditor()
            GridView1.UpdateCurrentRow()
        Finally
            isApplyingNamaBarangCloseUp = False
        End Try
    End Sub

    ''' <summary>
    ''' Attaches a satuan lookup to CLSatuan, using the Satuan field as both the stored value and
    ''' the displayed text.
    ''' </summary>
    Private Sub PilihanSatuan()
        Dim LookItemSatuan As New RepositoryItemLookUpEdit With {
                    .ValueMember = "Satuan",
                    .DisplayMember = "Satuan",
                    .NullText = ""
                }
        LookItemSatuan.BestFit()
        LookItemSatuan.SearchMode = DevExpress.XtraEditors.Controls.SearchMode.AutoSearch
        GridControl1.RepositoryItems.Add(LookItemSatuan)
        CLSatuan.ColumnEdit = LookItemSatuan
    End Sub

    ''' <summary>
    ''' Attaches a lokasi lookup to CLLokasi that stores KodeLokasi and displays the lokasi name.
    ''' </summary>
    Private Sub PilihanLokasi()
        Dim LookItemLokasi As New RepositoryItemLookUpEdit With {
                    .DataSource = GetLokasi(),
                    .ValueMember = "KodeLokasi",
                    .DisplayMember = "Lokasi",
                    .NullText = ""
                }
        LookItemLokasi.BestFit()
        LookItemLokasi.SearchMode = DevExpress.XtraEditors.Controls.SearchMode.AutoComplete
        GridControl1.RepositoryItems.Add(LookItemLokasi)
        CLLokasi.ColumnEdit = LookItemLokasi
    End Sub

    ''' <summary>
    ''' Returns every row of mslokasi ordered by code. It shows the error and returns Nothing on
    ''' failure.
    ''' </summary>
    Private Function GetLokasi() As DataTable
        Try
            bukaDB()
            Dim dtLokasi As New DataTable
            Dim LokasiCommand As New MySqlCommand("Select kodelokasi As KodeLokasi, lokasi As Lokasi from mslokasi order by kodelokasi", sqlConnection)
            Dim LokasiReader As MySqlDataReader = LokasiCommand.ExecuteReader
            dtLokasi.Load(LokasiReader)
            Return dtLokasi
        Catch ex As Exception
            PopupHelper.Show(ex.Message)
            Return Nothing
        Finally
            Try
                TutupDB()
            Catch
            End Try
        End Try
    End Function

    ''' <summary>
    ''' Returns the lowest kodelokasi. It returns an empty string when the table is empty, the value
    ''' is NULL, or the query fails.
    ''' </summary>
    Private Function GetDefaultLokasiKode() As String
        Try
            bukaDB()
            Dim result = New MySqlCommand("Select kodelokasi from mslokasi order by kodelokasi limit 1", sqlConnection).ExecuteScalar()
            If result IsNot Nothing AndAlso Not IsDBNull(result) Then
                Return result.ToString()
            End If
        Catch
        Finally
            Try
                TutupDB()
            Catch
            End Try
        End Try
        Return String.Empty
    End Function

    ''' <summary>
    ''' Returns the satuan/konversi pairs for one barang. An empty code returns an empty table
    ''' without touching the database.
    ''' </summary>
    Private Function GetSatuan(kodeBarang As String) As DataTable
        If String.IsNullOrEmpty(kodeBarang) Then Return New DataTable
        Try
            bukaDB()
            Dim dtSatuan As New DataTable
            Dim SatuanCommand As New MySqlCommand("Select distinct(a.satuan) as Satuan, a.konversi as Konversi from msbarangkonversi a where a.kodebarang = @kode", sqlConnection)
            SatuanCommand.Parameters.AddWithValue("@kode", kodeBarang)
            Dim SatuanReader As MySqlDataReader = SatuanCommand.ExecuteReader
            dtSatuan.Load(SatuanReader)
            Return dtSatuan
        Catch ex As Exception
            PopupHelper.Show(ex.Message)
            Return Nothing
        Finally
            Try
                TutupDB()
            Catch
            End Try
        End Try
    End Function

    ''' <summary>
    ''' Lists the pelanggan's sales invoice lines that still have quantity left to return, one row
    ''' per line (lookupkey is kodesi#line ID). Without a selected pelanggan it returns an empty
    ''' table.
    ''' </summary>
    Private Function GetProduct() As DataTable
        Dim tbl As New DataTable()
        If lookuppelanggan Is Nothing OrElse lookuppelanggan.EditValue Is Nothing Then
            Return tbl
        End If
        Try
            bukaDB()
            ' GetKolomKunciDetailRetur supplies the trsrdetail column that is joined to
            ' trsrheader.kodesr. That name is spliced into the SQL, not passed as a parameter.
            Dim kolomKunci = GetKolomKunciDetailRetur()
            ' A DLT filter is added only for tables where TableHasColumn reports a DLT column, so
            ' the same query works whether or not that column exists.
            Dim whereHeader = If(TableHasColumn("trsiheader", "DLT"), " AND COALESCE(h.DLT,'0')='0'", "")
            Dim whereDetail = If(TableHasColumn("trsidetail", "DLT"), " AND COALESCE(d.DLT,'0')='0'", "")
            Dim whereReturHeader = If(TableHasColumn("trsrheader", "DLT"), " AND COALESCE(rh.DLT,'0')='0'", "")
            Dim whereReturDetail = If(TableHasColumn("trsrdetail", "DLT"), " AND COALESCE(rd.DLT,'0')='0'", "")

            ' qty_sisa converts the line to base units and subtracts returns already booked
            ' against the same invoice, barang, lokasi and unit price (within 0.0001). The current
            ' return is excluded from that subtraction. Example: qty 10 at konversi 12 is 120
            ' units; earlier returns of 2×12=24 leave (120−24)/12 = 8.00. A konversi of zero or
            ' less gives 0, and the outer WHERE then drops the line.
            Dim sql As String =
                "SELECT CONCAT(src.kodesi,'#',src.layer_id) AS lookupkey, src.kodesi, src.layer_id, src.kodebarang, src.namabarang, src.qty_sisa AS qty, src.satuan, src.hb, src.ppn, src.tanggalbeli, src.hj, src.qty_sisa AS sisastock, src.kodelokasi " &
                "FROM ( " &
                "  SELECT COALESCE(d.ID,0) AS layer_id, h.kodesi, d.kodebarang, COALESCE(mb.namabarang, d.kodebarang) AS namabarang, " &
                "          COALESCE(d.satuan,'') AS satuan, " &
                "          CASE " &
                "              WHEN COALESCE(d.qty,0)=0 THEN 0 " &
                "              WHEN COALESCE(fc.qty_fifo,0) > 0 THEN ROUND(COALESCE(fc.nilai_hpp,0) / NULLIF(d.qty,0), 2) " &
                "              ELSE COALESCE(NULLIF(d.hbkonversi,0),0) " &
                "          END AS hb, " &
                "          CASE WHEN COALESCE(d.qty,0)=0 THEN COALESCE(d.hargasatuan,0) ELSE ROUND(COALESCE(d.hargatotal,0)/NULLIF(d.qty,0),2) END AS hj, " &
                "          COALESCE(mb.ppn,'N') AS ppn, h.tanggalfaktur AS tanggalbeli, COALESCE(d.kodelokasi,'') AS kodelokasi, " &
                "          CASE WHEN COALESCE(d.konversi,0) <= 0 THEN 0 ELSE ROUND(((COALESCE(d.qty,0) * COALESCE(d.konversi,0)) - " &
                "                 COALESCE((SELECT SUM(CASE WHEN COALESCE(rd.konversi,0) > 0 THEN COALESCE(rd.qty,0) * COALESCE(rd.konversi,0) ELSE 0 END) " &
                "                           FROM trsrdetail rd " &
                "                           INNER JOIN trsrheader rh ON rh.kodesr = rd." & kolomKunci &
                "                           WHERE rh.kodesi = h.kodesi " &
                "                             AND rh.kodesr <> @kodesr_current " &
                "                             AND rd.kodebarang = d.kodebarang " &
                "                             AND COALESCE(rd.kodelokasi,'') = COALESCE(d.kodelokasi,'') " &
                "                             AND ABS(COALESCE(rd.hargasatuan,0) - COALESCE(d.hargasatuan,0)) < 0.0001" & whereReturHeader & whereReturDetail & "),0)) / COALESCE(d.konversi,0), 2) END AS qty_sisa " &
                "   FROM trsidetail d " &
                "   INNER JOIN trsiheader h ON h.kodesi = d.kodesi " &
                "   LEFT JOIN ( " &
                "       SELECT c.out_no AS kodesi, c.out_detail_id AS detail_id, SUM(COALESCE(c.qty_pakai,0)) AS qty_fifo, SUM(COALESCE(c.nilai_hpp,0)) AS nilai_hpp " &
                "       FROM trfifo_consumption c " &
                "       WHERE c.out_type = 'PENJUALAN' " &
                "       GROUP BY c.out_no, c.out_detail_id " &
                "   ) fc ON fc.kodesi = d.kodesi AND fc.detail_id = CAST(d.ID AS CHAR) " &
                "   LEFT JOIN msbarang mb ON mb.kodebarang = d.kodebarang " &
                "   WHERE h.kodepelanggan = @kodepelanggan" & whereHeader & whereDetail & ") src " &
                "WHERE src.qty_sisa > 0 " &
                "ORDER BY src.kodebarang ASC, src.tanggalbeli DESC, src.kodesi DESC, src.layer_id DESC"

            Using CBarangCommand As New MySqlCommand(sql, sqlConnection)
                CBarangCommand.Parameters.AddWithValue("@kodepelanggan", lookuppelanggan.EditValue.ToString())
                ' The code of the return being edited, so its own saved lines do not reduce the
                ' quantity still available.
                CBarangCommand.Parameters.AddWithValue("@kodesr_current", txtkodepo.Text.Trim())
                Using reader As MySqlDataReader = CBarangCommand.ExecuteReader()
                    tbl.Load(reader)
                End Using
            End Using
            Return tbl
        Catch ex As Exception
            PopupHelper.Show(ex.Message)
            Return Nothing
        Finally
            Try
                TutupDB()
            Catch
            End Try
        End Try
    End Function

    ''' <summary>
    ''' Reads a column from a lookup row as a string. A missing row, a missing column, Nothing or
    ''' DBNull all become "".
    ''' </summary>
    Private Function GetLookupValue(row As DataRowView, columnName As String) As String
        If row Is Nothing OrElse row.Row Is Nothing Then
            Return ""
        End If
        If Not row.Row.Table.Columns.Contains(columnName) Then
            Return ""
        End If
        Dim val = row(columnName)
        If val Is Nothing OrElse IsDBNull(val) Then
            Return ""
        End If
        Return Convert.ToString(val)
    End Function
End Class
