' Windows form, built on a DevExpress grid and MySQL, that prepares a correction to an invoice
' stored in trpiheader/trpidetail. It loads the invoice lines as unchanged rows, lets the user
' change new quantities and prices, drop lines or add products, and shows per-line differences
' plus summary impact values. The Load handler builds the grid table and editors, then either
' reloads a saved PREVIEW draft through LoadDebitNoteDraft or generates a fresh number; picking an
' invoice runs LoadPurchase, and each user edit flows through GridView1_CellValueChanged into
' RecalculateAll. The loadingData and internalChange flags are raised around code-driven writes so
' the change handlers skip them, while isDirty drives the unsaved-changes prompts. Saving writes
' header, detail lines and a history revision in one transaction with status PREVIEW, after which
' btnSimpanEksekusi hands the number to FPembelianEdit.ExecuteDebitNotePurchaseCorrection.
Imports System.ComponentModel
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports MySql.Data.MySqlClient

Public Class FDEBITNOTEEDIT
    ''' <summary>
    ''' Grid data source with one row per invoice line plus any added products; it stays Nothing
    ''' until the Load handler runs InitializeDetailTable, which is how OpenForEdit tells whether
    ''' Load has already happened.
    ''' </summary>
    Private detailTable As DataTable
    ''' <summary>
    ''' Active products read once in ConfigureGridEditors; it feeds the product lookup editor and is
    ''' searched by PopulateNewProduct, so a product missing from it cannot be added to the grid.
    ''' </summary>
    Private productTable As DataTable
    ''' <summary>
    ''' Single unit lookup shared by the whole Satuan column; RefreshUnitEditor swaps its DataSource
    ''' for the units of whichever row has focus.
    ''' </summary>
    Private unitEditor As RepositoryItemLookUpEdit
    ''' <summary>
    ''' Raised while code writes to grid rows so GridView1_CellValueChanged ignores those writes
    ''' instead of re-entering RecalculateAll.
    ''' </summary>
    Private internalChange As Boolean
    ''' <summary>
    ''' Raised while an invoice or draft is being loaded; it silences the invoice lookup handler,
    ''' the focused-row handler, the cell handler and the header dirty marker.
    ''' </summary>
    Private loadingData As Boolean
    ''' <summary>
    ''' Set once closing has been confirmed or the note executed, so FormClosing does not ask a
    ''' second time.
    ''' </summary>
    Private isCloseConfirmed As Boolean
    ''' <summary>
    ''' True after any user edit since the last load or save; the invoice-switch prompt and the
    ''' close prompt depend on it.
    ''' </summary>
    Private isDirty As Boolean
    Private kodeSupplier As String = ""
    ''' <summary>
    ''' Invoice currently shown in the grid; it restores the lookup when a switch is refused, and
    ''' while it is empty RecalculateAll keeps btnSimpanEksekusi disabled.
    ''' </summary>
    Private currentPurchaseCode As String = ""
    ''' <summary>
    ''' Upper-cased tax method of the loaded invoice; IsInclusivePpn only looks for INCLUSIVE or
    ''' INCLUDE inside it.
    ''' </summary>
    Private metodePpn As String = "TANPA PPN"
    ''' <summary>
    ''' Tax percentage of the loaded invoice; a value of zero or below makes CalculateTax return 0
    ''' for every row.
    ''' </summary>
    Private persenPpn As Decimal
    ''' <summary>
    ''' Number of the stored draft being edited; empty means a new note, which makes
    ''' SavePreviewDraft allocate a number and insist on a true insert.
    ''' </summary>
    Private pendingDebitNoteCode As String = ""

    Public Sub OpenForEdit(kodeDebitNote As String)
        ' The code is stored before Show so that on a first opening the Load handler finds it and
        ' loads the draft instead of generating a new number.
        pendingDebitNoteCode = NormalizeText(kodeDebitNote)
        Dim alreadyLoaded = detailTable IsNot Nothing
        If Not Visible Then
            Show()
        End If
        Focus()
        ' When the detail table existed before Show the Load handler has already run, so the draft
        ' is loaded directly, which covers a form that is already open.
        If alreadyLoaded AndAlso detailTable IsNot Nothing AndAlso pendingDebitNoteCode <> "" Then
            LoadDebitNoteDraft(pendingDebitNoteCode)
        End If
    End Sub

    ''' <summary>
    ''' Null, DBNull and any text that does not parse as a decimal all become 0, so callers never
    ''' need their own null checks.
    ''' </summary>
    Private Function ToDec(value As Object) As Decimal
        If value Is Nothing OrElse IsDBNull(value) Then Return 0D
        Dim parsed As Decimal
        Decimal.TryParse(Convert.ToString(value), parsed)
        Return parsed
    End Function

    ''' <summary>
    ''' Null and DBNull become an empty string; other values are converted to text and trimmed, so
    ''' comparisons against "" treat blanks and nulls alike.
    ''' </summary>
    Private Function NormalizeText(value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then Return ""
        Return Convert.ToString(value).Trim()
    End Function

    ''' <summary>
    ''' Looks the table up in the current schema (DATABASE()) through information_schema, letting
    ''' LoadPurchase adapt its SQL to whether the layer table exists.
    ''' </summary>
    Private Function TableExists(tableName As String) As Boolean
        Using cmd As New MySqlCommand("SELECT COUNT(*) FROM information_schema.tables WHERE table_schema=DATABASE() AND table_name=@table", sqlConnection)
            cmd.Parameters.AddWithValue("@table", tableName)
            Return Convert.ToInt32(cmd.ExecuteScalar()) > 0
        End Using
    End Function

    ''' <summary>
    ''' Same information_schema check for a single column, used to add DLT filters only on schemas
    ''' that have that column.
    ''' </summary>
    Private Function ColumnExists(tableName As String, columnName As String) As Boolean
        Using cmd As New MySqlCommand("SELECT COUNT(*) FROM information_schema.columns WHERE table_schema=DATABASE() AND table_name=@table AND column_name=@column", sqlConnection)
            cmd.Parameters.AddWithValue("@table", tableName)
            cmd.Parameters.AddWithValue("@column", columnName)
            Return Convert.ToInt32(cmd.ExecuteScalar()) > 0
        End Using
    End Function

    ''' <summary>
    ''' Order matters: the grid table must exist before editors bind to its columns, and the invoice
    ''' lookup must be filled before a draft sets its EditValue. Any failure is reported in a
    ''' message box and the form stays open.
    ''' </summary>
    Private Sub FDEBITNOTEEDIT_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            InitializeDetailTable()
            ConfigureGridEditors()
            LoadPurchaseLookup()
            If pendingDebitNoteCode <> "" Then
                LoadDebitNoteDraft(pendingDebitNoteCode)
            Else
                GenerateDebitNoteCode()
                ResetSummary()
            End If
        Catch ex As Exception
            XtraMessageBox.Show(Me, ex.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds an editable draft in two passes: LoadPurchase first fills the grid with the invoice
    ''' lines as unchanged originals, then each saved detail row is laid over the original line with
    ''' the same TrpiDetailId, or appended as an added row when no line matches. Only status PREVIEW
    ''' is accepted, and that check throws before any control is touched; a missing header also
    ''' throws.
    ''' </summary>
    Private Sub LoadDebitNoteDraft(kodeDebitNote As String)
        loadingData = True
        Try
            bukaDB()
            Dim kodePi = ""
            Dim status = ""
            Dim tanggal = Date.Today
            Dim keterangan = ""
            Using cmd As New MySqlCommand("SELECT kodepi,tanggaldebitnote,COALESCE(keterangan,'') AS keterangan,status FROM trdebitnoteheader WHERE kodedebitnote=@kode LIMIT 1", sqlConnection)
                cmd.Parameters.AddWithValue("@kode", kodeDebitNote)
                Using reader = cmd.ExecuteReader()
                    If Not reader.Read() Then Throw New InvalidOperationException("Debit note tidak ditemukan.")
                    kodePi = NormalizeText(reader("kodepi"))
                    status = NormalizeText(reader("status")).ToUpperInvariant()
                    If Not IsDBNull(reader("tanggaldebitnote")) Then tanggal = Convert.ToDateTime(reader("tanggaldebitnote"))
                    keterangan = NormalizeText(reader("keterangan"))
                End Using
            End Using
            If status <> "PREVIEW" Then Throw New InvalidOperationException("Hanya debit note berstatus PREVIEW yang dapat diedit.")
            ' Setting the lookup while loadingData is True keeps its EditValueChanged handler from
            ' loading the invoice a second time.
            lookupFakturPembelian.EditValue = kodePi
            ' LoadPurchase raises and clears the flag itself in its Finally block, so it is raised
            ' again afterwards to keep the header writes below from marking the form dirty through
            ' HeaderValueChanged.
            loadingData = False
            LoadPurchase(kodePi)
            loadingData = True
            txtKodeDebitNote.Text = kodeDebitNote
            dtTanggalDebitNote.Value = tanggal
            txtKeterangan.Text = keterangan

            ' Saved rows come back in their stored urutan order, with id breaking ties, so added
            ' products reappear in the order they were saved.
            Dim tableDetail As New DataTable
            Using cmd As New MySqlCommand("SELECT * FROM trdebitnotedetail WHERE kodedebitnote=@kode ORDER BY urutan,id", sqlConnection)
                cmd.Parameters.AddWithValue("@kode", kodeDebitNote)
                Using adapter As New MySqlDataAdapter(cmd)
                    adapter.Fill(tableDetail)
                End Using
            End Using
            internalChange = True
            For Each source As DataRow In tableDetail.Rows
                Dim target As DataRow = Nothing
                ' Added products were saved with a null trpidetailid, so they never match an
                ' invoice line and always fall through to the new-row branch.
                If Not IsDBNull(source("trpidetailid")) Then
                    target = detailTable.AsEnumerable().FirstOrDefault(Function(row) Not IsDBNull(row("TrpiDetailId")) AndAlso Convert.ToInt64(row("TrpiDetailId")) = Convert.ToInt64(source("trpidetailid")))
                End If
                If target Is Nothing Then
                    target = detailTable.NewRow()
                    target("TrpiDetailId") = DBNull.Value
                    target("KodeBarang") = NormalizeText(source("kodebarang"))
                    ' NamaBarang holds the product code because the product lookup uses kodebarang
                    ' as its value and shows namabarang as the display text.
                    target("NamaBarang") = NormalizeText(source("kodebarang"))
                    target("Barcode") = GetProductBarcode(NormalizeText(source("kodebarang")), NormalizeText(source("satuan")))
                    target("IsOriginal") = False
                    detailTable.Rows.Add(target)
                End If
                target("KodeLokasi") = NormalizeText(source("kodelokasi"))
                target("Satuan") = NormalizeText(source("satuan"))
                target("Konversi") = ToDec(source("konversi"))
                target("QtyLama") = ToDec(source("qtylama"))
                target("QtyBaru") = ToDec(source("qtybaru"))
                target("HargaLama") = ToDec(source("hargalama"))
                target("HargaBaru") = ToDec(source("hargabaru"))
                ' TotalBaru and PpnBaru written here are recomputed by RecalculateAll from
                ' quantity, price and discounts, while TotalLama and PpnLama keep the stored
                ' values.
                target("TotalLama") = ToDec(source("totallama"))
                target("TotalBaru") = ToDec(source("totalbaru"))
                target("Disk1") = ToDec(source("diskon1"))
                target("Disk2") = ToDec(source("diskon2"))
                target("Disk3") = ToDec(source("diskon3"))
                target("Potongan") = ToDec(source("potongan"))
                target("PpnFlag") = NormalizeText(source("ppnflag"))
                target("PpnLama") = ToDec(source("ppnlama"))
                target("PpnBaru") = ToDec(source("ppnbaru"))
                target("RemainingRatio") = ToDec(source("remainingratio"))
            Next
            internalChange = False
            ' RecalculateAll re-derives the differences and StatusPerubahan of every row; isDirty
            ' is then cleared because the grid now matches the stored draft, and
            ' pendingDebitNoteCode keeps later saves on this number.
            RecalculateAll()
            currentPurchaseCode = kodePi
            pendingDebitNoteCode = kodeDebitNote
            isDirty = False
        Finally
            internalChange = False
            loadingData = False
        End Try
    End Sub

    ''' <summary>
    ''' Returns the barcode of the smallest conversion registered for that product and unit, or an
    ''' empty string when no row exists, since ExecuteScalar then yields Nothing.
    ''' </summary>
    Private Function GetProductBarcode(kodeBarangValue As String, satuanValue As String) As String
        bukaDB()
        Using cmd As New MySqlCommand("SELECT barcode FROM msbarangkonversi WHERE kodebarang=@kode AND satuan=@satuan ORDER BY konversi LIMIT 1", sqlConnection)
            cmd.Parameters.AddWithValue("@kode", kodeBarangValue)
            cmd.Parameters.AddWithValue("@satuan", satuanValue)
            Return NormalizeText(cmd.ExecuteScalar())
        End Using
    End Function

    ''' <summary>
    ''' Columns ending in Lama keep the invoice values and those ending in Baru the edited ones;
    ''' SelisihQty, SelisihHarga, DampakNilai and StatusPerubahan are filled only by RecalculateRow.
    ''' IsOriginal separates invoice lines from added products and decides which columns may be
    ''' edited and how a row is removed.
    ''' </summary>
    Private Sub InitializeDetailTable()
        detailTable = New DataTable("DebitNoteDetail")
        detailTable.Columns.Add("TrpiDetailId", GetType(Long)).AllowDBNull = True
        detailTable.Columns.Add("KodeBarang", GetType(String))
        detailTable.Columns.Add("Barcode", GetType(String))
        detailTable.Columns.Add("NamaBarang", GetType(String))
        detailTable.Columns.Add("KodeLokasi", GetType(String))
        detailTable.Columns.Add("Satuan", GetType(String))
        detailTable.Columns.Add("Konversi", GetType(Decimal))
        detailTable.Columns.Add("QtyLama", GetType(Decimal))
        detailTable.Columns.Add("QtyBaru", GetType(Decimal))
        detailTable.Columns.Add("SelisihQty", GetType(Decimal))
        detailTable.Columns.Add("HargaLama", GetType(Decimal))
        detailTable.Columns.Add("HargaBaru", GetType(Decimal))
        detailTable.Columns.Add("SelisihHarga", GetType(Decimal))
        detailTable.Columns.Add("TotalLama", GetType(Decimal))
        detailTable.Columns.Add("TotalBaru", GetType(Decimal))
        detailTable.Columns.Add("DampakNilai", GetType(Decimal))
        detailTable.Columns.Add("StatusPerubahan", GetType(String))
        detailTable.Columns.Add("Disk1", GetType(Decimal))
        detailTable.Columns.Add("Disk2", GetType(Decimal))
        detailTable.Columns.Add("Disk3", GetType(Decimal))
        detailTable.Columns.Add("Potongan", GetType(Decimal))
        detailTable.Columns.Add("PpnFlag", GetType(String))
        detailTable.Columns.Add("PpnLama", GetType(Decimal))
        detailTable.Columns.Add("PpnBaru", GetType(Decimal))
        detailTable.Columns.Add("RemainingRatio", GetType(Decimal))
        detailTable.Columns.Add("IsOriginal", GetType(Boolean))
        GridControl1.DataSource = detailTable
    End Sub

    Private Sub ConfigureGridEditors()
        ' New rows are entered through the grid's new-item row at the bottom, which
        ' GridView1_InitNewRow fills with defaults.
        GridView1.OptionsView.NewItemRowPosition = NewItemRowPosition.Bottom
        GridView1.OptionsView.ColumnAutoWidth = True
        GridView1.OptionsNavigation.EnterMoveNextColumn = True
        ConfigureNumericFormats()

        ' One numeric n2 mask editor is shared by the new quantity and new price columns, the only
        ' numeric columns given an in-place editor here.
        Dim numericEdit As New RepositoryItemTextEdit()
        numericEdit.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        numericEdit.Mask.EditMask = "n2"
        numericEdit.Mask.UseMaskAsDisplayFormat = True
        GridControl1.RepositoryItems.Add(numericEdit)
        CLQtyBaru.ColumnEdit = numericEdit
        CLHargaBaru.ColumnEdit = numericEdit

        ' The product list is read once per form load, so products activated later only appear
        ' after the form is reopened.
        productTable = LoadProducts()
        Dim productEditor As New RepositoryItemLookUpEdit()
        productEditor.DataSource = productTable
        productEditor.ValueMember = "kodebarang"
        productEditor.DisplayMember = "namabarang"
        productEditor.NullText = ""
        productEditor.PopupWidth = 700
        productEditor.BestFitMode = BestFitMode.BestFitResizePopup
        productEditor.SearchMode = SearchMode.AutoSearch
        productEditor.PopulateColumns()
        If productEditor.Columns("kodebarang") IsNot Nothing Then productEditor.Columns("kodebarang").Caption = "Kode Barang"
        If productEditor.Columns("namabarang") IsNot Nothing Then productEditor.Columns("namabarang").Caption = "Nama Barang"
        If productEditor.Columns("hb") IsNot Nothing Then
            productEditor.Columns("hb").Caption = "Harga Beli"
            productEditor.Columns("hb").FormatType = FormatType.Numeric
            productEditor.Columns("hb").FormatString = "n2"
        End If
        If productEditor.Columns("barcode") IsNot Nothing Then productEditor.Columns("barcode").Caption = "Barcode"
        CLNamaBarang.ColumnEdit = productEditor
        GridControl1.RepositoryItems.Add(productEditor)

        Dim locationEditor As New RepositoryItemLookUpEdit()
        locationEditor.DataSource = LoadLocations()
        locationEditor.ValueMember = "kodelokasi"
        locationEditor.DisplayMember = "lokasi"
        locationEditor.NullText = ""
        locationEditor.SearchMode = SearchMode.AutoComplete
        locationEditor.BestFitMode = BestFitMode.BestFitResizePopup
        CLKodeLokasi.ColumnEdit = locationEditor
        GridControl1.RepositoryItems.Add(locationEditor)

        ' The unit editor starts without a data source; RefreshUnitEditor fills it per focused row
        ' because each product has its own set of units.
        unitEditor = New RepositoryItemLookUpEdit()
        unitEditor.ValueMember = "satuan"
        unitEditor.DisplayMember = "satuan"
        unitEditor.NullText = ""
        unitEditor.SearchMode = SearchMode.AutoComplete
        unitEditor.BestFitMode = BestFitMode.BestFitResizePopup
        CLSatuan.ColumnEdit = unitEditor
        GridControl1.RepositoryItems.Add(unitEditor)
    End Sub

    ''' <summary>
    ''' Difference columns use a three-part format so the sign always shows: 5 displays as +5.00, -5
    ''' as -5.00 and 0 as 0.00, while plain values use n2.
    ''' </summary>
    Private Sub ConfigureNumericFormats()
        For Each column In {CLQtyLama, CLQtyBaru}
            column.DisplayFormat.FormatType = FormatType.Numeric
            column.DisplayFormat.FormatString = "n2"
        Next
        CLSelisihQty.DisplayFormat.FormatType = FormatType.Numeric
        CLSelisihQty.DisplayFormat.FormatString = "+#,##0.00;-#,##0.00;0.00"
        For Each column In {CLHargaLama, CLHargaBaru, CLTotalLama, CLTotalBaru}
            column.DisplayFormat.FormatType = FormatType.Numeric
            column.DisplayFormat.FormatString = "n2"
        Next
        CLSelisihHarga.DisplayFormat.FormatType = FormatType.Numeric
        CLSelisihHarga.DisplayFormat.FormatString = "+#,##0.00;-#,##0.00;0.00"
        CLDampakNilai.DisplayFormat.FormatType = FormatType.Numeric
        CLDampakNilai.DisplayFormat.FormatString = "+#,##0.00;-#,##0.00;0.00"
        For Each editor In {txtTotalLama, txtTotalBaru, txtDampakPersediaan, txtDampakHpp, txtDampakPpn, txtDampakHutang}
            editor.Properties.DisplayFormat.FormatType = FormatType.Numeric
            editor.Properties.DisplayFormat.FormatString = "n2"
            editor.Properties.EditFormat.FormatType = FormatType.Numeric
            editor.Properties.EditFormat.FormatString = "n2"
            editor.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
            editor.Properties.Mask.EditMask = "n2"
            editor.Properties.Mask.UseMaskAsDisplayFormat = True
        Next
    End Sub

    ''' <summary>
    ''' Lists only rows whose DLT is 0 or null and whose aktif text, trimmed and upper-cased, is
    ''' AKTIF, with null counted as AKTIF. The barcode subquery prefers the conversion equal to 1,
    ''' then the smallest conversion, and falls back to an empty string.
    ''' </summary>
    Private Function LoadProducts() As DataTable
        Dim table As New DataTable
        bukaDB()
        Dim sql =
            "SELECT b.kodebarang, b.namabarang, b.satuan, IFNULL(b.hb,0) AS hb, IFNULL(b.ppn,'N') AS ppn, " &
            "COALESCE((SELECT k.barcode FROM msbarangkonversi k WHERE k.kodebarang=b.kodebarang " &
            "ORDER BY CASE WHEN IFNULL(k.konversi,0)=1 THEN 0 ELSE 1 END, k.konversi LIMIT 1),'') AS barcode " &
            "FROM msbarang b WHERE IFNULL(b.DLT,'0')='0' AND UPPER(TRIM(IFNULL(b.aktif,'AKTIF')))='AKTIF' ORDER BY b.namabarang"
        Using adapter As New MySqlDataAdapter(sql, sqlConnection)
            adapter.Fill(table)
        End Using
        Return table
    End Function

    Private Function LoadLocations() As DataTable
        Dim table As New DataTable
        bukaDB()
        Using adapter As New MySqlDataAdapter("SELECT kodelokasi, lokasi FROM mslokasi ORDER BY kodelokasi", sqlConnection)
            adapter.Fill(table)
        End Using
        Return table
    End Function

    ''' <summary>
    ''' The DLT filter is added only when trpiheader has that column, so the same query runs on
    ''' schemas with or without it. Newest invoices come first, and typing narrows the popup to
    ''' codes starting with the typed text.
    ''' </summary>
    Private Sub LoadPurchaseLookup()
        bukaDB()
        Dim filter As String = If(ColumnExists("trpiheader", "DLT"), " WHERE IFNULL(h.DLT,'0')='0'", "")
        Dim sql = "" &
            "SELECT h.kodepi AS KodePi, COALESCE(h.kodeasli,'') AS NomorFaktur, h.tanggalfaktur AS TanggalFaktur, " &
            "h.kodesupplier AS KodeSupplier, COALESCE(s.namasupplier,'') AS NamaSupplier, " &
            "IFNULL(h.subtotal,0) AS Subtotal, IFNULL(h.pajak,0) AS Pajak, IFNULL(h.netto,0) AS Total " &
            "FROM trpiheader h LEFT JOIN mssupplier s ON s.kodesupplier=h.kodesupplier" & filter &
            " ORDER BY h.tanggalfaktur DESC, h.kodepi DESC"
        Dim table As New DataTable
        Using adapter As New MySqlDataAdapter(sql, sqlConnection)
            adapter.Fill(table)
        End Using
        lookupFakturPembelian.Properties.DataSource = table
        lookupFakturPembelian.Properties.ValueMember = "KodePi"
        lookupFakturPembelian.Properties.DisplayMember = "KodePi"
        lookupFakturPembelian.Properties.ShowHeader = True
        lookupFakturPembelian.Properties.TextEditStyle = TextEditStyles.Standard
        lookupFakturPembelian.Properties.SearchMode = SearchMode.AutoComplete
        lookupFakturPembelian.Properties.PopupFilterMode = PopupFilterMode.StartsWith
        lookupFakturPembelian.Properties.ImmediatePopup = True
        lookupFakturPembelian.Properties.PopulateColumns()
        For Each columnName In {"Subtotal", "Pajak", "Total"}
            Dim lookupColumn = lookupFakturPembelian.Properties.Columns(columnName)
            If lookupColumn IsNot Nothing Then
                lookupColumn.FormatType = FormatType.Numeric
                lookupColumn.FormatString = "n2"
            End If
        Next
        Dim dateColumn = lookupFakturPembelian.Properties.Columns("TanggalFaktur")
        If dateColumn IsNot Nothing Then
            dateColumn.FormatType = FormatType.DateTime
            dateColumn.FormatString = "dd MMM yyyy"
        End If
        lookupFakturPembelian.Properties.BestFit()
    End Sub

    ''' <summary>
    ''' The number is DN, the current year and month as yyMM, the last two characters of the DIVISI
    ''' caption, then a six-digit sequence. The sequence is one above the highest last-six-digit
    ''' value already stored under the same prefix; with no match MAX gives NULL and it starts at 1.
    ''' For example, a highest stored suffix of 000041 yields a code ending in 000042.
    ''' SavePreviewDraft generates it again at save time for new notes.
    ''' </summary>
    Private Sub GenerateDebitNoteCode()
        bukaDB()
        Dim divisi = Strings.Right(NormalizeText(Form1.DIVISI.Caption), 2)
        Dim prefix = "DN" & Date.Now.ToString("yyMM") & divisi
        Dim urut As Integer = 1
        Using cmd As New MySqlCommand("SELECT MAX(CAST(RIGHT(kodedebitnote,6) AS UNSIGNED)) FROM trdebitnoteheader WHERE LEFT(kodedebitnote,@length)=@prefix", sqlConnection)
            cmd.Parameters.AddWithValue("@length", prefix.Length)
            cmd.Parameters.AddWithValue("@prefix", prefix)
            Dim result = cmd.ExecuteScalar()
            If result IsNot Nothing AndAlso Not IsDBNull(result) Then urut = Convert.ToInt32(result) + 1
        End Using
        txtKodeDebitNote.Text = prefix & urut.ToString("000000")
    End Sub

    ''' <summary>
    ''' Ignored while loading or when the lookup is cleared. Switching away from an edited invoice
    ''' asks first; on refusal the old value is written back under loadingData so this handler does
    ''' not react to that write.
    ''' </summary>
    Private Sub lookupFakturPembelian_EditValueChanged(sender As Object, e As EventArgs) Handles lookupFakturPembelian.EditValueChanged
        If loadingData Then Exit Sub
        Dim kodePi = NormalizeText(lookupFakturPembelian.EditValue)
        If kodePi = "" Then Exit Sub
        If isDirty AndAlso currentPurchaseCode <> "" AndAlso kodePi <> currentPurchaseCode Then
            If XtraMessageBox.Show(Me, "Perubahan debit note saat ini belum disimpan. Ganti ke faktur lain?", "Ganti Faktur", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then
                loadingData = True
                Try
                    lookupFakturPembelian.EditValue = currentPurchaseCode
                Finally
                    loadingData = False
                End Try
                Exit Sub
            End If
        End If
        Try
            LoadPurchase(kodePi)
        Catch ex As Exception
            XtraMessageBox.Show(Me, ex.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Replaces the whole grid with the lines of one invoice, each starting with its Baru values
    ''' equal to its Lama values and status TIDAK BERUBAH, and caches the supplier, tax method and
    ''' tax percentage used by later calculations. Both flags stay raised for the whole load and are
    ''' cleared in Finally even when the invoice is missing.
    ''' </summary>
    Private Sub LoadPurchase(kodePi As String)
        loadingData = True
        internalChange = True
        Try
            bukaDB()
            Dim headerSql = "" &
                "SELECT h.kodesupplier, COALESCE(s.namasupplier,'') AS namasupplier, h.tanggalfaktur, " &
                "COALESCE(h.metodeppn,'TANPA PPN') AS metodeppn, IFNULL(h.persenppn,0) AS persenppn " &
                "FROM trpiheader h LEFT JOIN mssupplier s ON s.kodesupplier=h.kodesupplier WHERE h.kodepi=@kode LIMIT 1"
            Using cmd As New MySqlCommand(headerSql, sqlConnection)
                cmd.Parameters.AddWithValue("@kode", kodePi)
                Using reader = cmd.ExecuteReader()
                    If Not reader.Read() Then Throw New InvalidOperationException("Faktur pembelian tidak ditemukan.")
                    kodeSupplier = NormalizeText(reader("kodesupplier"))
                    txtSupplier.Text = NormalizeText(reader("namasupplier"))
                    ' A null invoice date leaves the date picker at its previous value instead of
                    ' resetting it.
                    If Not IsDBNull(reader("tanggalfaktur")) Then dtTanggalFaktur.Value = Convert.ToDateTime(reader("tanggalfaktur"))
                    metodePpn = NormalizeText(reader("metodeppn")).ToUpperInvariant()
                    persenPpn = ToDec(reader("persenppn"))
                End Using
            End Using

            ' The grid is cleared only after the header was found, so a missing invoice throws
            ' before any rows are lost.
            detailTable.Clear()
            Dim deletedFilter As String = If(ColumnExists("trpidetail", "DLT"), " AND IFNULL(d.DLT,'0')='0'", "")
            Dim ratioExpression As String = "1"
            ' When the layer table exists, each line gets the share of its layers still remaining:
            ' summed qty_sisa over summed qty_awal, capped at 1, and 1 when qty_awal sums to zero
            ' or no layer matches. For example, qty_awal 10 and qty_sisa 4 give 0.4. Without the
            ' table every line counts as fully remaining with ratio 1.
            If TableExists("trfifo_layer") Then
                ratioExpression = "COALESCE((SELECT LEAST(1,CASE WHEN SUM(IFNULL(l.qty_awal,0))=0 THEN 1 ELSE SUM(IFNULL(l.qty_sisa,0))/SUM(IFNULL(l.qty_awal,0)) END) " &
                    "FROM trfifo_layer l WHERE l.source_type='PEMBELIAN' AND l.source_no=d.kodepi AND l.source_detail_id=CAST(d.ID AS CHAR)),1)"
            End If
            Dim detailSql = "" &
                "SELECT d.ID, d.kodebarang, COALESCE(b.namabarang,'') AS namabarang, d.qty, d.satuan, d.hargasatuan, " &
                "IFNULL(d.diskon1,0) AS diskon1, IFNULL(d.diskon2,0) AS diskon2, IFNULL(d.diskon3,0) AS diskon3, " &
                "IFNULL(d.potongan,0) AS potongan, IFNULL(d.hargatotal,0) AS hargatotal, IFNULL(d.ppn,'N') AS ppn, " &
                "IFNULL(d.pajakdetail,0) AS pajakdetail, IFNULL(d.konversi,1) AS konversi, COALESCE(d.kodelokasi,'') AS kodelokasi, " &
                "COALESCE((SELECT k.barcode FROM msbarangkonversi k WHERE k.kodebarang=d.kodebarang AND k.satuan=d.satuan ORDER BY k.konversi LIMIT 1),'') AS barcode, " &
                ratioExpression & " AS remainingratio " &
                "FROM trpidetail d LEFT JOIN msbarang b ON b.kodebarang=d.kodebarang " &
                "WHERE d.kodepi=@kode" & deletedFilter & " ORDER BY COALESCE(d.urutan,d.ID), d.ID"
            Using cmd As New MySqlCommand(detailSql, sqlConnection)
                cmd.Parameters.AddWithValue("@kode", kodePi)
                Using reader = cmd.ExecuteReader()
                    While reader.Read()
                        Dim row = detailTable.NewRow()
                        row("TrpiDetailId") = Convert.ToInt64(reader("ID"))
                        row("KodeBarang") = NormalizeText(reader("kodebarang"))
                        row("Barcode") = NormalizeText(reader("barcode"))
                        ' The product code goes into NamaBarang so the lookup editor can display
                        ' the product name for it.
                        row("NamaBarang") = NormalizeText(reader("kodebarang"))
                        row("KodeLokasi") = NormalizeText(reader("kodelokasi"))
                        row("Satuan") = NormalizeText(reader("satuan"))
                        ' A stored conversion of zero or below is raised to 1.
                        row("Konversi") = Math.Max(1D, ToDec(reader("konversi")))
                        row("QtyLama") = ToDec(reader("qty"))
                        row("QtyBaru") = ToDec(reader("qty"))
                        row("HargaLama") = ToDec(reader("hargasatuan"))
                        row("HargaBaru") = ToDec(reader("hargasatuan"))
                        row("Disk1") = ToDec(reader("diskon1"))
                        row("Disk2") = ToDec(reader("diskon2"))
                        row("Disk3") = ToDec(reader("diskon3"))
                        row("Potongan") = ToDec(reader("potongan"))
                        row("TotalLama") = ToDec(reader("hargatotal"))
                        row("TotalBaru") = ToDec(reader("hargatotal"))
                        row("PpnFlag") = NormalizeText(reader("ppn"))
                        row("PpnLama") = ToDec(reader("pajakdetail"))
                        row("PpnBaru") = ToDec(reader("pajakdetail"))
                        ' The ratio is clamped to the range 0..1, so a negative value from the
                        ' database becomes 0.
                        row("RemainingRatio") = Math.Max(0D, Math.Min(1D, ToDec(reader("remainingratio"))))
                        row("IsOriginal") = True
                        row("StatusPerubahan") = "TIDAK BERUBAH"
                        detailTable.Rows.Add(row)
                    End While
                End Using
            End Using
            RecalculateAll()
            currentPurchaseCode = kodePi
            isDirty = False
        Finally
            internalChange = False
            loadingData = False
        End Try
    End Sub

    ''' <summary>
    ''' Matches either spelling inside the cached method text; any other method, including the
    ''' default TANPA PPN, counts as tax added on top.
    ''' </summary>
    Private Function IsInclusivePpn() As Boolean
        Return metodePpn.Contains("INCLUSIVE") OrElse metodePpn.Contains("INCLUDE")
    End Function

    ''' <summary>
    ''' Discounts are percentages applied one after another on the running total, then potongan is
    ''' subtracted as an amount. Example: qty 10, price 1000, discounts 10, 5 and 0, potongan 50
    ''' gives 10000, then 9000, then 8550, then 8550, then 8500. A zero or negative quantity, a
    ''' negative price, or a result below zero all give 0.
    ''' </summary>
    Private Function CalculateNetTotal(qty As Decimal, price As Decimal, disk1 As Decimal, disk2 As Decimal, disk3 As Decimal, potongan As Decimal) As Decimal
        If qty <= 0D OrElse price < 0D Then Return 0D
        Dim total = qty * price
        total -= total * disk1 / 100D
        total -= total * disk2 / 100D
        total -= total * disk3 / 100D
        total -= potongan
        Return Math.Max(0D, total)
    End Function

    ''' <summary>
    ''' Flag N in any case, or a rate of zero or below, gives no tax. For an inclusive method the
    ''' tax is taken out of the total, otherwise it is added on top: with 11 percent and a total of
    ''' 8500 that is 8500*11/111, about 842.34, when inclusive, or 935 when exclusive.
    ''' </summary>
    Private Function CalculateTax(total As Decimal, ppnFlag As String) As Decimal
        If NormalizeText(ppnFlag).ToUpperInvariant() = "N" OrElse persenPpn <= 0D Then Return 0D
        If IsInclusivePpn() Then
            Return total * persenPpn / (100D + persenPpn)
        End If
        Return total * persenPpn / 100D
    End Function

    ''' <summary>
    ''' Derives one row's differences, new total and new tax; TotalBaru and PpnBaru are always
    ''' overwritten here while the Lama columns are only read. DampakNilai compares the new net
    ''' total with the stored TotalLama.
    ''' </summary>
    Private Sub RecalculateRow(row As DataRow)
        Dim oldQty = ToDec(row("QtyLama"))
        Dim newQty = ToDec(row("QtyBaru"))
        Dim oldPrice = ToDec(row("HargaLama"))
        Dim newPrice = ToDec(row("HargaBaru"))
        Dim oldGross = ToDec(row("TotalLama"))
        Dim newTotal = CalculateNetTotal(newQty, newPrice, ToDec(row("Disk1")), ToDec(row("Disk2")), ToDec(row("Disk3")), ToDec(row("Potongan")))
        row("SelisihQty") = newQty - oldQty
        row("SelisihHarga") = newPrice - oldPrice
        row("TotalBaru") = newTotal
        row("DampakNilai") = newTotal - oldGross
        row("PpnBaru") = CalculateTax(newTotal, NormalizeText(row("PpnFlag")))

        ' The checks run in this order, so an added product stays BARANG DITAMBAHKAN even at
        ' quantity 0, and an invoice line at quantity 0 is BARANG DIHAPUS even when its price
        ' changed as well.
        If Not Convert.ToBoolean(row("IsOriginal")) Then
            row("StatusPerubahan") = "BARANG DITAMBAHKAN"
        ElseIf newQty = 0D Then
            row("StatusPerubahan") = "BARANG DIHAPUS"
        ElseIf newQty <> oldQty AndAlso newPrice <> oldPrice Then
            row("StatusPerubahan") = "QTY DAN HARGA DIUBAH"
        ElseIf newQty <> oldQty Then
            row("StatusPerubahan") = "QTY DIUBAH"
        ElseIf newPrice <> oldPrice Then
            row("StatusPerubahan") = "HARGA DIUBAH"
        Else
            row("StatusPerubahan") = "TIDAK BERUBAH"
        End If
    End Sub

    Private Sub GridView1_FocusedRowChanged(sender As Object, e As FocusedRowChangedEventArgs) Handles GridView1.FocusedRowChanged
        If loadingData Then Exit Sub
        ' The unit list follows the focused row so the Satuan dropdown always offers that row's
        ' product units.
        Dim row = GridView1.GetDataRow(e.FocusedRowHandle)
        RefreshUnitEditor(row)
    End Sub

    ''' <summary>
    ''' Lists the units of the row's product ordered by conversion, with hbkonversi shown as a price
    ''' column. A row without a product empties the list, and a failed query also leaves it empty
    ''' instead of showing an error.
    ''' </summary>
    Private Sub RefreshUnitEditor(row As DataRow)
        If row Is Nothing OrElse unitEditor Is Nothing Then Exit Sub
        Dim kodeBarangValue = NormalizeText(row("KodeBarang"))
        If kodeBarangValue = "" Then
            unitEditor.DataSource = Nothing
            Exit Sub
        End If
        Try
            bukaDB()
            Dim table As New DataTable
            Using cmd As New MySqlCommand("SELECT satuan, IFNULL(konversi,1) AS konversi, IFNULL(hbkonversi,0) AS harga FROM msbarangkonversi WHERE kodebarang=@kode ORDER BY konversi", sqlConnection)
                cmd.Parameters.AddWithValue("@kode", kodeBarangValue)
                Using adapter As New MySqlDataAdapter(cmd)
                    adapter.Fill(table)
                End Using
            End Using
            unitEditor.DataSource = table
            unitEditor.PopulateColumns()
            If unitEditor.Columns("satuan") IsNot Nothing Then unitEditor.Columns("satuan").Caption = "Satuan"
            If unitEditor.Columns("konversi") IsNot Nothing Then unitEditor.Columns("konversi").Caption = "Konversi"
            If unitEditor.Columns("harga") IsNot Nothing Then
                unitEditor.Columns("harga").Caption = "Harga Beli"
                unitEditor.Columns("harga").FormatType = FormatType.Numeric
                unitEditor.Columns("harga").FormatString = "n2"
            End If
            unitEditor.BestFit()
        Catch ex As Exception
            unitEditor.DataSource = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Recomputes every non-deleted row that has a product, then fills the summary boxes and the
    ''' change counter. Rows with a blank KodeBarang, such as a new row still waiting for a product,
    ''' are skipped. internalChange is raised for the whole pass so the row writes do not trigger
    ''' the cell handler.
    ''' </summary>
    Private Sub RecalculateAll()
        If detailTable Is Nothing Then Exit Sub
        internalChange = True
        Try
            Dim totalLama As Decimal = 0D
            Dim totalBaru As Decimal = 0D
            Dim taxLama As Decimal = 0D
            Dim taxBaru As Decimal = 0D
            Dim inventoryDelta As Decimal = 0D
            Dim hppCoveredByNewLayer As Decimal = 0D
            Dim itemCount As Integer = 0

            For Each row As DataRow In detailTable.Rows
                If row.RowState = DataRowState.Deleted Then Continue For
                If NormalizeText(row("KodeBarang")) = "" Then Continue For
                RecalculateRow(row)

                Dim currentTotalLama = ToDec(row("TotalLama"))
                Dim currentTotalBaru = ToDec(row("TotalBaru"))
                Dim currentPpnLama = ToDec(row("PpnLama"))
                Dim currentPpnBaru = ToDec(row("PpnBaru"))
                ' For an inclusive method the row tax is removed from the total to get the amount
                ' before tax, so the summary can add tax back exactly once.
                Dim currentGrossLama = If(IsInclusivePpn(), currentTotalLama - currentPpnLama, currentTotalLama)
                Dim currentGrossBaru = If(IsInclusivePpn(), currentTotalBaru - currentPpnBaru, currentTotalBaru)

                totalLama += currentGrossLama
                totalBaru += currentGrossBaru
                taxLama += currentPpnLama
                taxBaru += currentPpnBaru

                If NormalizeText(row("StatusPerubahan")) <> "TIDAK BERUBAH" Then itemCount += 1

                ' Each line's value change is split between stock still on hand and stock already
                ' used. commonDelta is the unit price change on the quantity present both before
                ' and after; quantityDelta values added units at the new unit price and removed
                ' units at the old one. Only the remaining share of commonDelta goes to inventory,
                ' the rest to txtDampakHpp. Example: qty 10 to 8, amount 10000 to 8800, ratio 0.5:
                ' unit 1000 to 1100, commonDelta 800, quantityDelta -2000, inventory -1600,
                ' txtDampakHpp 400.
                Dim qtyLama = ToDec(row("QtyLama"))
                Dim qtyBaru = ToDec(row("QtyBaru"))
                ' A zero quantity gives a unit price of 0 instead of dividing by zero.
                Dim unitGrossOld = If(qtyLama > 0D, currentGrossLama / qtyLama, 0D)
                Dim unitGrossNew = If(qtyBaru > 0D, currentGrossBaru / qtyBaru, 0D)
                Dim commonDelta = Math.Min(qtyLama, qtyBaru) * (unitGrossNew - unitGrossOld)
                Dim quantityDelta = If(qtyBaru > qtyLama, (qtyBaru - qtyLama) * unitGrossNew, (qtyBaru - qtyLama) * unitGrossOld)
                Dim remainingRatio = ToDec(row("RemainingRatio"))
                inventoryDelta += quantityDelta + (commonDelta * remainingRatio)
                hppCoveredByNewLayer += commonDelta * (1D - remainingRatio)
            Next

            ' The old and new boxes include tax, so txtDampakHutang equals the before-tax
            ' difference plus the tax difference.
            txtTotalLama.EditValue = totalLama + taxLama
            txtTotalBaru.EditValue = totalBaru + taxBaru
            txtDampakPersediaan.EditValue = inventoryDelta
            txtDampakHpp.EditValue = hppCoveredByNewLayer
            txtDampakPpn.EditValue = taxBaru - taxLama
            txtDampakHutang.EditValue = (totalBaru + taxBaru) - (totalLama + taxLama)
            lblJumlahBarang.Text = itemCount.ToString()
            ' Execution is offered only when an invoice is loaded and at least one row has a
            ' status other than TIDAK BERUBAH.
            btnSimpanEksekusi.Enabled = currentPurchaseCode <> "" AndAlso itemCount > 0
            ' RefreshData makes the grid show the derived columns written directly into the rows.
            GridView1.RefreshData()
        Finally
            internalChange = False
        End Try
    End Sub

    ''' <summary>
    ''' Defaults mark the new row as an added product with quantity 1 against an old quantity of 0
    ''' and a remaining ratio of 1, so once a product and price are set its whole value counts as an
    ''' inventory increase. PpnFlag is left for PopulateNewProduct to fill.
    ''' </summary>
    Private Sub GridView1_InitNewRow(sender As Object, e As InitNewRowEventArgs) Handles GridView1.InitNewRow
        Dim row = GridView1.GetDataRow(e.RowHandle)
        If row Is Nothing Then Exit Sub
        internalChange = True
        Try
            row("TrpiDetailId") = DBNull.Value
            row("Konversi") = 1D
            row("QtyLama") = 0D
            row("QtyBaru") = 1D
            row("HargaLama") = 0D
            row("HargaBaru") = 0D
            row("Disk1") = 0D
            row("Disk2") = 0D
            row("Disk3") = 0D
            row("Potongan") = 0D
            row("TotalLama") = 0D
            row("PpnLama") = 0D
            row("RemainingRatio") = 1D
            row("IsOriginal") = False
            row("StatusPerubahan") = "BARANG DITAMBAHKAN"
        Finally
            internalChange = False
        End Try
    End Sub

    Private Sub GridView1_CellValueChanged(sender As Object, e As CellValueChangedEventArgs) Handles GridView1.CellValueChanged
        ' Skips writes made by the code itself, bulk loads, and invalid row handles. The new-item
        ' row is handled like any other row.
        If internalChange OrElse loadingData OrElse e.RowHandle = DevExpress.XtraGrid.GridControl.InvalidRowHandle Then Exit Sub
        Dim row = GridView1.GetDataRow(e.RowHandle)
        If row Is Nothing Then Exit Sub

        Try
            ' Product, barcode and unit changes pull master data into the row; quantity and price
            ' edits are only checked for negatives before the recalculation.
            If e.Column Is CLNamaBarang Then
                PopulateNewProduct(row, NormalizeText(e.Value))
            ElseIf e.Column Is CLBarcode Then
                PopulateProductFromBarcode(row, NormalizeText(e.Value))
            ElseIf e.Column Is CLSatuan Then
                UpdateConversionForUnit(row)
            ElseIf e.Column Is CLQtyBaru OrElse e.Column Is CLHargaBaru Then
                ' A negative quantity or price is replaced by 0, so typing -3 leaves 0 in the
                ' cell.
                If ToDec(e.Value) < 0D Then
                    internalChange = True
                    row(e.Column.FieldName) = 0D
                    internalChange = False
                End If
            End If
            ' Every accepted edit marks the form dirty and recalculates the whole grid, not only
            ' the edited row.
            isDirty = True
            RecalculateAll()
        Catch ex As Exception
            XtraMessageBox.Show(Me, ex.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Resolves a barcode to its product code and then fills the row as if that product had been
    ''' picked; an unknown barcode throws, which the cell handler reports in a message box.
    ''' </summary>
    Private Sub PopulateProductFromBarcode(row As DataRow, barcode As String)
        If barcode = "" Then Exit Sub
        bukaDB()
        Using cmd As New MySqlCommand("SELECT kodebarang FROM msbarangkonversi WHERE barcode=@barcode LIMIT 1", sqlConnection)
            cmd.Parameters.AddWithValue("@barcode", barcode)
            Dim result = cmd.ExecuteScalar()
            If result Is Nothing OrElse IsDBNull(result) Then Throw New InvalidOperationException("Barcode tidak ditemukan.")
            PopulateNewProduct(row, NormalizeText(result))
        End Using
    End Sub

    ''' <summary>
    ''' Only added products take a new conversion; invoice lines keep theirs. When the chosen unit
    ''' has a positive hbkonversi it replaces HargaBaru, otherwise the current price stays.
    ''' </summary>
    Private Sub UpdateConversionForUnit(row As DataRow)
        If Convert.ToBoolean(row("IsOriginal")) Then Exit Sub
        Dim kodeBarangValue = NormalizeText(row("KodeBarang"))
        Dim satuanValue = NormalizeText(row("Satuan"))
        If kodeBarangValue = "" OrElse satuanValue = "" Then Exit Sub
        bukaDB()
        Using cmd As New MySqlCommand("SELECT IFNULL(konversi,1) AS konversi, IFNULL(hbkonversi,0) AS harga FROM msbarangkonversi WHERE kodebarang=@kode AND satuan=@satuan LIMIT 1", sqlConnection)
            cmd.Parameters.AddWithValue("@kode", kodeBarangValue)
            cmd.Parameters.AddWithValue("@satuan", satuanValue)
            Using reader = cmd.ExecuteReader()
                If Not reader.Read() Then Throw New InvalidOperationException("Konversi satuan barang tidak ditemukan.")
                internalChange = True
                Try
                    row("Konversi") = Math.Max(1D, ToDec(reader("konversi")))
                    If ToDec(reader("harga")) > 0D Then row("HargaBaru") = ToDec(reader("harga"))
                Finally
                    internalChange = False
                End Try
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Invoice lines cannot change product. Doubling apostrophes keeps a code that contains one
    ''' valid inside the DataTable.Select filter. Price and tax flag come from the product list;
    ''' LoadDefaultConversion may then replace the unit and price with the base conversion, and the
    ''' unit list is refreshed for this row.
    ''' </summary>
    Private Sub PopulateNewProduct(row As DataRow, kodeBarangBaru As String)
        If kodeBarangBaru = "" OrElse Convert.ToBoolean(row("IsOriginal")) Then Exit Sub
        Dim found = productTable.Select("kodebarang='" & kodeBarangBaru.Replace("'", "''") & "'")
        If found.Length = 0 Then Throw New InvalidOperationException("Barang tidak ditemukan atau sudah tidak aktif.")
        Dim product = found(0)
        internalChange = True
        Try
            row("KodeBarang") = kodeBarangBaru
            row("NamaBarang") = kodeBarangBaru
            row("Barcode") = NormalizeText(product("barcode"))
            row("Satuan") = NormalizeText(product("satuan"))
            row("HargaBaru") = ToDec(product("hb"))
            row("PpnFlag") = NormalizeText(product("ppn"))
            ' A location already chosen on the row is kept; only an empty one takes the default.
            If NormalizeText(row("KodeLokasi")) = "" Then row("KodeLokasi") = GetDefaultLocation()
            LoadDefaultConversion(row)
            RefreshUnitEditor(row)
        Finally
            internalChange = False
        End Try
    End Sub

    ''' <summary>
    ''' Returns the first location by code, or an empty string when mslokasi has no rows.
    ''' </summary>
    Private Function GetDefaultLocation() As String
        bukaDB()
        Using cmd As New MySqlCommand("SELECT kodelokasi FROM mslokasi ORDER BY kodelokasi LIMIT 1", sqlConnection)
            Return NormalizeText(cmd.ExecuteScalar())
        End Using
    End Function

    ''' <summary>
    ''' Prefers a conversion of exactly 1, then the smallest one; when the product has no conversion
    ''' rows the unit and price already taken from the product list stay.
    ''' </summary>
    Private Sub LoadDefaultConversion(row As DataRow)
        bukaDB()
        Using cmd As New MySqlCommand("SELECT satuan, IFNULL(konversi,1) AS konversi, IFNULL(hbkonversi,0) AS harga FROM msbarangkonversi WHERE kodebarang=@kode ORDER BY CASE WHEN IFNULL(konversi,0)=1 THEN 0 ELSE 1 END, konversi LIMIT 1", sqlConnection)
            cmd.Parameters.AddWithValue("@kode", NormalizeText(row("KodeBarang")))
            Using reader = cmd.ExecuteReader()
                If reader.Read() Then
                    row("Satuan") = NormalizeText(reader("satuan"))
                    row("Konversi") = Math.Max(1D, ToDec(reader("konversi")))
                    If ToDec(reader("harga")) > 0D Then row("HargaBaru") = ToDec(reader("harga"))
                End If
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Invoice lines keep product, barcode, location and unit fixed, so editors for those columns
    ''' are cancelled on them; added products are not restricted here.
    ''' </summary>
    Private Sub GridView1_ShowingEditor(sender As Object, e As CancelEventArgs) Handles GridView1.ShowingEditor
        Dim row = GridView1.GetDataRow(GridView1.FocusedRowHandle)
        If row Is Nothing OrElse Not Convert.ToBoolean(row("IsOriginal")) Then Exit Sub
        If GridView1.FocusedColumn Is CLBarcode OrElse GridView1.FocusedColumn Is CLNamaBarang OrElse
            GridView1.FocusedColumn Is CLKodeLokasi OrElse GridView1.FocusedColumn Is CLSatuan Then e.Cancel = True
    End Sub

    ''' <summary>
    ''' An invoice line is never removed from the grid, since the comparison needs it; setting its
    ''' new quantity to 0 makes RecalculateRow mark it BARANG DIHAPUS. Added products are deleted
    ''' outright.
    ''' </summary>
    Private Sub RepositoryHapus_ButtonClick(sender As Object, e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles RepositoryHapus.ButtonClick
        Dim rowHandle = GridView1.FocusedRowHandle
        Dim row = GridView1.GetDataRow(rowHandle)
        If row Is Nothing OrElse XtraMessageBox.Show(Me, "Hapus barang ini dari nilai baru debit note?", "Konfirmasi Hapus", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then Exit Sub
        If Convert.ToBoolean(row("IsOriginal")) Then
            row("QtyBaru") = 0D
        Else
            GridView1.DeleteRow(rowHandle)
        End If
        isDirty = True
        RecalculateAll()
    End Sub

    ''' <summary>
    ''' Keys.Next starts a new row and opens the barcode cell directly, marking the key as handled
    ''' so the grid does not also page.
    ''' </summary>
    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        If e.KeyCode = Keys.Next Then
            GridView1.AddNewRow()
            GridView1.FocusedColumn = CLBarcode
            GridView1.ShowEditor()
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' PostEditor and UpdateCurrentRow push a value still sitting in an open cell editor into the
    ''' row before totals are recomputed, so the checks see what is on screen. Checks stop at the
    ''' first failure: no invoice, no product rows, negative values, no change at all, then the
    ''' account settings; the tax account is required only when the tax difference is not zero.
    ''' </summary>
    Private Function ValidatePreview() As Boolean
        GridView1.PostEditor()
        GridView1.UpdateCurrentRow()
        RecalculateAll()

        If NormalizeText(lookupFakturPembelian.EditValue) = "" Then
            XtraMessageBox.Show(Me, "Pilih faktur pembelian terlebih dahulu.", Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        Dim validRows = detailTable.AsEnumerable().Where(Function(r) r.RowState <> DataRowState.Deleted AndAlso NormalizeText(r("KodeBarang")) <> "").ToList()
        If validRows.Count = 0 Then
            XtraMessageBox.Show(Me, "Detail debit note masih kosong.", Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If
        If validRows.Any(Function(r) ToDec(r("QtyBaru")) < 0D OrElse ToDec(r("HargaBaru")) < 0D) Then
            XtraMessageBox.Show(Me, "Qty dan harga baru tidak boleh negatif.", Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If
        If Not validRows.Any(Function(r) NormalizeText(r("StatusPerubahan")) <> "TIDAK BERUBAH") Then
            XtraMessageBox.Show(Me, "Belum ada perubahan qty, harga, penambahan, atau penghapusan barang.", Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If

        ' The account settings are reloaded before being checked, so values changed elsewhere
        ' since the form opened are used.
        LoadSetupAkunGlobal()
        If NormalizeText(gKodeAkunDebitNotePenyesuaianPersediaan) = "" Then
            PopupHelper.Show(
                "Kode Akun Beban Penyesuaian Persediaan Barang belum diatur." & Environment.NewLine &
                "Silakan isi pada Setup Akun Transaksi > Debit Note Pembelian.",
                "Setup Akun Belum Lengkap",
                MessageBoxButtons.OK,
                MessageBoxIcon.Warning
            )
            Return False
        End If

        If ToDec(txtDampakPpn.EditValue) <> 0D AndAlso NormalizeText(gKodeAkunPembelianPpn) = "" Then
            PopupHelper.Show(
                "Debit note ini memiliki selisih PPN, tetapi Kode Akun PPN Pembelian belum diatur." & Environment.NewLine &
                "Silakan isi pada Setup Akun Transaksi > Pembelian.",
                "Setup Akun PPN Belum Lengkap",
                MessageBoxButtons.OK,
                MessageBoxIcon.Warning
            )
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Shows the four impact values from the summary boxes followed by any FIFO warnings; nothing
    ''' is saved here.
    ''' </summary>
    Private Sub btnPreviewDampak_Click(sender As Object, e As EventArgs) Handles btnPreviewDampak.Click
        If Not ValidatePreview() Then Exit Sub
        btnSimpanEksekusi.Enabled = True
        Dim previewWarnings = BuildImpactWarnings()
        PopupHelper.Show(
            "Preview dampak debit note:" & Environment.NewLine &
            "Dampak Persediaan: " & ToDec(txtDampakPersediaan.EditValue).ToString("N2") & Environment.NewLine &
            "Dampak HPP: " & ToDec(txtDampakHpp.EditValue).ToString("N2") & Environment.NewLine &
            "Dampak PPN: " & ToDec(txtDampakPpn.EditValue).ToString("N2") & Environment.NewLine &
            "Dampak Hutang: " & ToDec(txtDampakHutang.EditValue).ToString("N2") & previewWarnings,
            "Preview Dampak",
            MessageBoxButtons.OK,
            MessageBoxIcon.Information
        )
    End Sub

    ''' <summary>
    ''' Flags invoice lines whose new quantity falls below the quantity already used from the
    ''' invoice's layers. With QtyLama 10 and RemainingRatio 0.3, 7 units are used; a new quantity
    ''' of 5 is below 7 and is listed. Added products are never checked. Returns an empty string
    ''' when nothing is flagged, otherwise a block starting with two line breaks for appending to
    ''' the preview text.
    ''' </summary>
    Private Function BuildImpactWarnings() As String
        Dim warnings As New List(Of String)
        For Each row As DataRow In detailTable.Rows
            If row.RowState = DataRowState.Deleted OrElse Not Convert.ToBoolean(row("IsOriginal")) Then Continue For
            Dim qtyLama = ToDec(row("QtyLama"))
            Dim qtyBaru = ToDec(row("QtyBaru"))
            Dim remainingRatio = ToDec(row("RemainingRatio"))
            Dim reduction = qtyLama * (1D - remainingRatio)
            If qtyBaru < reduction Then
                warnings.Add(NormalizeText(row("KodeBarang")) & ": pengurangan melebihi sisa layer faktur; eksekusi akan memakai stock FIFO terbuka paling akhir")
            End If
        Next
        If warnings.Count = 0 Then Return ""
        Return Environment.NewLine & Environment.NewLine & "Peringatan FIFO:" & Environment.NewLine & String.Join(Environment.NewLine, warnings.Select(Function(value) "- " & value))
    End Function

    ''' <summary>
    ''' Writes the whole draft in one transaction: status check, header upsert, full replacement of
    ''' detail rows, then a history revision with one row per line. Any failure rolls everything
    ''' back and rethrows. pendingDebitNoteCode is set only after commit, so later saves from this
    ''' form update the same number.
    ''' </summary>
    Private Sub SavePreviewDraft()
        bukaDB()
        ' A debit note not yet stored takes the next free number at save time.
        If pendingDebitNoteCode = "" Then GenerateDebitNoteCode()
        Using tx = sqlConnection.BeginTransaction()
            Try
                Dim existingStatus As Object
                Dim existing As Boolean
                Using cmd As New MySqlCommand("SELECT status FROM trdebitnoteheader WHERE kodedebitnote=@kode LIMIT 1", sqlConnection, tx)
                    cmd.Parameters.AddWithValue("@kode", txtKodeDebitNote.Text)
                    existingStatus = cmd.ExecuteScalar()
                    existing = existingStatus IsNot Nothing
                    ' Any stored status other than PREVIEW makes the note read-only here.
                    If existing AndAlso NormalizeText(existingStatus).ToUpperInvariant() <> "PREVIEW" Then
                        Throw New InvalidOperationException("Debit note yang sudah diposting atau dibatalkan tidak dapat diubah.")
                    End If
                End Using

                ' Subtotals are the summary totals minus the summed row taxes, giving the amounts
                ' before tax.
                Dim oldSubtotal As Decimal = ToDec(txtTotalLama.EditValue) - GetTotalOldTax()
                Dim newSubtotal As Decimal = ToDec(txtTotalBaru.EditValue) - GetTotalNewTax()
                Dim insertHeader As String =
                    "INSERT INTO trdebitnoteheader (kodedebitnote,kodepi,kodesupplier,tanggaldebitnote,keterangan," &
                    "subtotallama,subtotalbaru,selisihsubtotal,ppnlama,ppnbaru,selisihppn,totaldampakhutang,status," &
                    "kodepengguna,tanggalcreated,tanggaledit) VALUES (@kode,@kodepi,@supplier,@tanggal,@keterangan," &
                    "@subold,@subnew,@subdelta,@ppnold,@ppnnew,@ppndelta,@hutang,'PREVIEW',@user,NOW(),NOW()) " &
                    "ON DUPLICATE KEY UPDATE kodepi=VALUES(kodepi),kodesupplier=VALUES(kodesupplier)," &
                    "tanggaldebitnote=VALUES(tanggaldebitnote),keterangan=VALUES(keterangan),subtotallama=VALUES(subtotallama)," &
                    "subtotalbaru=VALUES(subtotalbaru),selisihsubtotal=VALUES(selisihsubtotal),ppnlama=VALUES(ppnlama)," &
                    "ppnbaru=VALUES(ppnbaru),selisihppn=VALUES(selisihppn),totaldampakhutang=VALUES(totaldampakhutang)," &
                    "kodepengguna=VALUES(kodepengguna),tanggaledit=NOW()"
                Using cmd As New MySqlCommand(insertHeader, sqlConnection, tx)
                    cmd.Parameters.AddWithValue("@kode", txtKodeDebitNote.Text)
                    cmd.Parameters.AddWithValue("@kodepi", NormalizeText(lookupFakturPembelian.EditValue))
                    cmd.Parameters.AddWithValue("@supplier", kodeSupplier)
                    cmd.Parameters.Add("@tanggal", MySqlDbType.Date).Value = dtTanggalDebitNote.Value.Date
                    cmd.Parameters.AddWithValue("@keterangan", txtKeterangan.Text.Trim())
                    cmd.Parameters.AddWithValue("@subold", oldSubtotal)
                    cmd.Parameters.AddWithValue("@subnew", newSubtotal)
                    cmd.Parameters.AddWithValue("@subdelta", newSubtotal - oldSubtotal)
                    cmd.Parameters.AddWithValue("@ppnold", GetTotalOldTax())
                    cmd.Parameters.AddWithValue("@ppnnew", GetTotalNewTax())
                    cmd.Parameters.AddWithValue("@ppndelta", ToDec(txtDampakPpn.EditValue))
                    cmd.Parameters.AddWithValue("@hutang", ToDec(txtDampakHutang.EditValue))
                    cmd.Parameters.AddWithValue("@user", NormalizeText(Form1.KODE.Caption))
                    ' MySQL reports 1 affected row for an insert and 2, or 0 when nothing differs,
                    ' for a duplicate-key update, which the check below relies on.
                    Dim affected = cmd.ExecuteNonQuery()
                    ' A new debit note must insert its own header row, so a number already stored
                    ' by another save is rejected and that draft stays as it is.
                    If pendingDebitNoteCode = "" AndAlso (existing OrElse affected <> 1) Then
                        Throw New InvalidOperationException("Nomor debit note sudah dipakai. Silakan simpan ulang.")
                    End If
                End Using

                ' Details are replaced rather than merged, so rows removed from the grid also
                ' disappear from the stored draft.
                Using cmd As New MySqlCommand("DELETE FROM trdebitnotedetail WHERE kodedebitnote=@kode", sqlConnection, tx)
                    cmd.Parameters.AddWithValue("@kode", txtKodeDebitNote.Text)
                    cmd.ExecuteNonQuery()
                End Using

                ' Uses the same row filter as ValidatePreview; urutan numbers the lines from 1 in
                ' grid order.
                Dim rows = detailTable.AsEnumerable().Where(Function(r) r.RowState <> DataRowState.Deleted AndAlso NormalizeText(r("KodeBarang")) <> "").ToList()
                Dim urutan As Integer = 0
                For Each row In rows
                    urutan += 1
                    InsertPreviewDetail(row, urutan, tx)
                Next

                Dim revisi As Integer
                ' Each save appends a new revision, one above the highest stored for this note,
                ' starting at 1.
                Using cmd As New MySqlCommand("SELECT IFNULL(MAX(revisi),0)+1 FROM trdebitnote_history WHERE kodedebitnote=@kode", sqlConnection, tx)
                    cmd.Parameters.AddWithValue("@kode", txtKodeDebitNote.Text)
                    revisi = Convert.ToInt32(cmd.ExecuteScalar())
                End Using
                ' The action records whether the header already existed before this save.
                Dim actionName = If(existing, "DRAFT_PREVIEW_DIREVISI", "DRAFT_PREVIEW_BARU")
                For Each row In rows
                    InsertHistorySnapshot(row, rows.IndexOf(row) + 1, revisi, actionName, tx)
                Next

                tx.Commit()
                pendingDebitNoteCode = txtKodeDebitNote.Text
            Catch
                tx.Rollback()
                Throw
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Inserts one detail line inside the caller's transaction; its values come from
    ''' AddDetailParameters.
    ''' </summary>
    Private Sub InsertPreviewDetail(row As DataRow, urutan As Integer, tx As MySqlTransaction)
        Dim sql =
            "INSERT INTO trdebitnotedetail (kodedebitnote,trpidetailid,urutan,kodebarang,kodelokasi,satuan,konversi," &
            "qtylama,qtybaru,selisihqty,hargalama,hargabaru,selisihharga,totallama,totalbaru,selisihnilai,diskon1," &
            "diskon2,diskon3,potongan,ppnflag,ppnlama,ppnbaru,remainingratio,jenisperubahan,tanggalcreated) VALUES " &
            "(@kode,@sourceid,@urutan,@barang,@lokasi,@satuan,@konversi,@qtylama,@qtybaru,@selisihqty,@hargalama," &
            "@hargabaru,@selisihharga,@totallama,@totalbaru,@selisihnilai,@diskon1,@diskon2,@diskon3,@potongan," &
            "@ppnflag,@ppnlama,@ppnbaru,@remainingratio,@jenis,NOW())"
        Using cmd As New MySqlCommand(sql, sqlConnection, tx)
            AddDetailParameters(cmd, row, urutan)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' Shared by the detail insert and the history insert, which use the same parameter names for
    ''' line values. Added products send DBNull as sourceid, which keeps them unmatched when the
    ''' draft is loaded again.
    ''' </summary>
    Private Sub AddDetailParameters(cmd As MySqlCommand, row As DataRow, urutan As Integer)
        cmd.Parameters.AddWithValue("@kode", txtKodeDebitNote.Text)
        cmd.Parameters.AddWithValue("@sourceid", If(IsDBNull(row("TrpiDetailId")), DBNull.Value, row("TrpiDetailId")))
        cmd.Parameters.AddWithValue("@urutan", urutan)
        cmd.Parameters.AddWithValue("@barang", NormalizeText(row("KodeBarang")))
        cmd.Parameters.AddWithValue("@lokasi", NormalizeText(row("KodeLokasi")))
        cmd.Parameters.AddWithValue("@satuan", NormalizeText(row("Satuan")))
        cmd.Parameters.AddWithValue("@konversi", ToDec(row("Konversi")))
        cmd.Parameters.AddWithValue("@qtylama", ToDec(row("QtyLama")))
        cmd.Parameters.AddWithValue("@qtybaru", ToDec(row("QtyBaru")))
        cmd.Parameters.AddWithValue("@selisihqty", ToDec(row("SelisihQty")))
        cmd.Parameters.AddWithValue("@hargalama", ToDec(row("HargaLama")))
        cmd.Parameters.AddWithValue("@hargabaru", ToDec(row("HargaBaru")))
        cmd.Parameters.AddWithValue("@selisihharga", ToDec(row("SelisihHarga")))
        cmd.Parameters.AddWithValue("@totallama", ToDec(row("TotalLama")))
        cmd.Parameters.AddWithValue("@totalbaru", ToDec(row("TotalBaru")))
        cmd.Parameters.AddWithValue("@selisihnilai", ToDec(row("DampakNilai")))
        cmd.Parameters.AddWithValue("@diskon1", ToDec(row("Disk1")))
        cmd.Parameters.AddWithValue("@diskon2", ToDec(row("Disk2")))
        cmd.Parameters.AddWithValue("@diskon3", ToDec(row("Disk3")))
        cmd.Parameters.AddWithValue("@potongan", ToDec(row("Potongan")))
        cmd.Parameters.AddWithValue("@ppnflag", NormalizeText(row("PpnFlag")))
        cmd.Parameters.AddWithValue("@ppnlama", ToDec(row("PpnLama")))
        cmd.Parameters.AddWithValue("@ppnbaru", ToDec(row("PpnBaru")))
        cmd.Parameters.AddWithValue("@remainingratio", ToDec(row("RemainingRatio")))
        cmd.Parameters.AddWithValue("@jenis", NormalizeText(row("StatusPerubahan")))
    End Sub

    ''' <summary>
    ''' Each history row repeats the header amounts and one line's values. changed is the distinct
    ''' list of change statuses in the grid, so every row of one revision carries the same text, and
    ''' the header amounts come from the same summary boxes for every row.
    ''' </summary>
    Private Sub InsertHistorySnapshot(row As DataRow, urutan As Integer, revisi As Integer, actionName As String, tx As MySqlTransaction)
        Dim changed = String.Join(", ", detailTable.AsEnumerable() _
            .Where(Function(r) NormalizeText(r("StatusPerubahan")) <> "TIDAK BERUBAH") _
            .Select(Function(r) NormalizeText(r("StatusPerubahan"))).Distinct())
        Dim sql =
            "INSERT INTO trdebitnote_history (kodedebitnote,revisi,aksi,changedcolumns,kodepi,kodesupplier," &
            "tanggaldebitnote,keterangan,subtotallama,subtotalbaru,selisihsubtotal,ppnlama,ppnbaru,selisihppn," &
            "totaldampakhutang,status,detailid,trpidetailid,urutan,kodebarang,kodelokasi,satuan,konversi,qtylama," &
            "qtybaru,selisihqty,hargalama,hargabaru,selisihharga,totallama,totalbaru,selisihnilai,jenisperubahan," &
            "diskon1,diskon2,diskon3,potongan,ppnflag,detailppnlama,detailppnbaru,remainingratio,kodepengguna," &
            "namapengguna,tanggalhistory) VALUES (@kode,@revisi,@aksi,@changed,@kodepi,@supplier,@tanggal," &
            "@keterangan,@subold,@subnew,@subdelta,@headerppnold,@headerppnnew,@ppndelta,@hutang,'PREVIEW',NULL,@sourceid," &
            "@urutan,@barang,@lokasi,@satuan,@konversi,@qtylama,@qtybaru,@selisihqty,@hargalama,@hargabaru," &
            "@selisihharga,@totallama,@totalbaru,@selisihnilai,@jenis,@diskon1,@diskon2,@diskon3,@potongan," &
            "@ppnflag,@ppnlama,@ppnbaru,@remainingratio,@user,@nama,NOW())"
        Using cmd As New MySqlCommand(sql, sqlConnection, tx)
            AddDetailParameters(cmd, row, urutan)
            cmd.Parameters.AddWithValue("@revisi", revisi)
            cmd.Parameters.AddWithValue("@aksi", actionName)
            cmd.Parameters.AddWithValue("@changed", changed)
            cmd.Parameters.AddWithValue("@kodepi", NormalizeText(lookupFakturPembelian.EditValue))
            cmd.Parameters.AddWithValue("@supplier", kodeSupplier)
            cmd.Parameters.Add("@tanggal", MySqlDbType.Date).Value = dtTanggalDebitNote.Value.Date
            cmd.Parameters.AddWithValue("@keterangan", txtKeterangan.Text.Trim())
            Dim oldSubtotal = ToDec(txtTotalLama.EditValue) - GetTotalOldTax()
            Dim newSubtotal = ToDec(txtTotalBaru.EditValue) - GetTotalNewTax()
            cmd.Parameters.AddWithValue("@subold", oldSubtotal)
            cmd.Parameters.AddWithValue("@subnew", newSubtotal)
            cmd.Parameters.AddWithValue("@subdelta", newSubtotal - oldSubtotal)
            cmd.Parameters.AddWithValue("@headerppnold", GetTotalOldTax())
            cmd.Parameters.AddWithValue("@headerppnnew", GetTotalNewTax())
            cmd.Parameters.AddWithValue("@ppndelta", ToDec(txtDampakPpn.EditValue))
            cmd.Parameters.AddWithValue("@hutang", ToDec(txtDampakHutang.EditValue))
            cmd.Parameters.AddWithValue("@user", NormalizeText(Form1.KODE.Caption))
            cmd.Parameters.AddWithValue("@nama", NormalizeText(Form1.NAMA.Caption))
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' Sums the stored old tax over all non-deleted rows; SavePreviewDraft subtracts it from the
    ''' old total to get the before-tax subtotal.
    ''' </summary>
    Private Function GetTotalOldTax() As Decimal
        Return detailTable.AsEnumerable().Where(Function(r) r.RowState <> DataRowState.Deleted).Sum(Function(r) ToDec(r("PpnLama")))
    End Function

    ''' <summary>
    ''' Sums the recomputed new tax over all non-deleted rows, so it reflects the last
    ''' RecalculateAll.
    ''' </summary>
    Private Function GetTotalNewTax() As Decimal
        Return detailTable.AsEnumerable().Where(Function(r) r.RowState <> DataRowState.Deleted).Sum(Function(r) ToDec(r("PpnBaru")))
    End Function

    ''' <summary>
    ''' Zeroes the summary for a new note and keeps execution disabled until an invoice with changes
    ''' is loaded.
    ''' </summary>
    Private Sub ResetSummary()
        txtTotalLama.EditValue = 0D
        txtTotalBaru.EditValue = 0D
        txtDampakPersediaan.EditValue = 0D
        txtDampakHpp.EditValue = 0D
        txtDampakPpn.EditValue = 0D
        txtDampakHutang.EditValue = 0D
        lblJumlahBarang.Text = "0"
        btnSimpanEksekusi.Enabled = False
    End Sub

    ''' <summary>
    ''' Validation and confirmation come first; the draft is then committed by SavePreviewDraft
    ''' before FPembelianEdit.ExecuteDebitNotePurchaseCorrection runs, so a failure in that call
    ''' happens after the draft is stored. The helper form is disposed whether or not the call
    ''' succeeds, and on success isCloseConfirmed skips the close prompt.
    ''' </summary>
    Private Sub btnSimpanEksekusi_Click(sender As Object, e As EventArgs) Handles btnSimpanEksekusi.Click
        If Not ValidatePreview() Then Exit Sub
        If PopupHelper.Show(
            "Simpan dan eksekusi Debit Note ini?" & Environment.NewLine & Environment.NewLine &
            "Proses akan membuat penyesuaian sesuai Nomor dan Tanggal Debit Note, mengubah HPP layer FIFO yang masih tersisa, serta membuat jurnal DN." & Environment.NewLine &
            "Faktur pembelian dan transaksi turunan tidak akan diubah.",
            "Konfirmasi Execute Debit Note",
            MessageBoxButtons.YesNo,
            MessageBoxIcon.Question
        ) <> DialogResult.Yes Then Exit Sub

        Try
            SavePreviewDraft()
            Dim purchaseForm As New FPembelianEdit()
            Dim summary As String
            Try
                summary = purchaseForm.ExecuteDebitNotePurchaseCorrection(txtKodeDebitNote.Text.Trim())
            Finally
                purchaseForm.Dispose()
            End Try
            isDirty = False
            PopupHelper.Show(
                "Debit Note berhasil diposting." & Environment.NewLine & Environment.NewLine & summary,
                "Execute dan Validasi Berhasil",
                MessageBoxButtons.OK,
                MessageBoxIcon.Information
            )
            isCloseConfirmed = True
            Close()
        Catch ex As Exception
            PopupHelper.Show(
                "Debit Note tetap berstatus PREVIEW karena execute/validate gagal." & Environment.NewLine & Environment.NewLine & ex.Message,
                "Execute Debit Note Gagal",
                MessageBoxButtons.OK,
                MessageBoxIcon.Error
            )
        End Try
    End Sub

    ''' <summary>
    ''' Asks once and marks the close as confirmed, so FormClosing does not ask again even with
    ''' unsaved edits.
    ''' </summary>
    Private Sub btnKeluar_Click(sender As Object, e As EventArgs) Handles btnKeluar.Click
        If PopupHelper.Show("Yakin Ingin Keluar Dari Debit Note?", "Exit", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            isCloseConfirmed = True
            Close()
        End If
    End Sub

    ''' <summary>
    ''' Header edits made by the user mark the form dirty; writes done during a load are ignored
    ''' through loadingData.
    ''' </summary>
    Private Sub HeaderValueChanged(sender As Object, e As EventArgs) Handles dtTanggalDebitNote.ValueChanged, txtKeterangan.EditValueChanged
        If Not loadingData Then isDirty = True
    End Sub

    ''' <summary>
    ''' Closes without asking when already confirmed or nothing changed; otherwise a refusal cancels
    ''' the close and acceptance marks it confirmed.
    ''' </summary>
    Private Sub FDEBITNOTEEDIT_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        If isCloseConfirmed OrElse Not isDirty Then
            Return
        End If

        If PopupHelper.Show(
            "Data debit note belum disimpan. Yakin ingin menutup form?",
            "Konfirmasi",
            MessageBoxButtons.YesNo,
            MessageBoxIcon.Question
        ) <> DialogResult.Yes Then
            e.Cancel = True
            Return
        End If

        isCloseConfirmed = True
    End Sub
End Class
