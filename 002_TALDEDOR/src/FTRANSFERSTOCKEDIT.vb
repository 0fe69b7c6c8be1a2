' Implements the form for creating and editing a stock transfer: item lines are moved from a
' source location on each row to the destination location chosen in LookUpEdit1. The lines live in
' a DataTable bound to a DevExpress grid, and CellValueChanged fills in unit, price, conversion
' and source location when an item is picked, then recomputes the line total and the footer
' through hitungsub. EnsureDetailGrid must run before list_view or data_record, because
' BindDetailTable binds to gridDetail; every entry point (Load, OpenForNew, OpenForEdit, BukaBaru,
' BukaEdit) calls it first. Saving in Button1_Click runs in one transaction: it writes the header,
' deletes and rebuilds every detail row as an outgoing/incoming pair, and posts FIFO. Most queries
' share sqlConnection, sqlCommand and sqlReader, opened by bukaDB and closed by TutupDB, so
' readers are closed before the next command runs.
Imports MySql.Data.MySqlClient
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraEditors.Controls

Public Class FTRANSFERSTOCKEDIT
    ''' <summary>
    ''' Either "NEW" or "EDIT". The Load handler compares it case-insensitively to choose between
    ''' generating a fresh transfer code and loading the record named in txtkodepo.
    ''' </summary>
    Public statustransfer As String = "NEW"
    Public id As String
    ''' <summary>
    ''' Set while CellValueChanged writes cells itself. Each SetRowCellValue raises CellValueChanged
    ''' again, and this flag makes those nested calls return at once instead of re-running the
    ''' lookups.
    ''' </summary>
    Private isInternalDetailChange As Boolean = False
    ''' <summary>
    ''' The table bound to the grid. list_view and data_record replace it through BindDetailTable,
    ''' and the rows it held before are dropped.
    ''' </summary>
    Private detailTable As DataTable
    Private gridDetail As GridControl
    Private viewDetail As GridView
    ''' <summary>
    ''' The four repository editors are created together in SetupRepositoryEditors. repoSatuan gets
    ''' no fixed data source; its list is swapped in whenever an item or a unit cell is edited.
    ''' </summary>
    Private repoBarang As RepositoryItemLookUpEdit
    Private repoSatuan As RepositoryItemLookUpEdit
    Private repoLokasi As RepositoryItemLookUpEdit
    Private repoHapus As RepositoryItemButtonEdit

    ''' <summary>
    ''' Appends one line with qty 1, conversion 1 and totalharga equal to harga (1 × harga), then
    ''' focuses its qty cell. The row is added to the DataTable directly, so InitNewRow and
    ''' CellValueChanged do not run; that is why the total is set here and hitungsub is called at
    ''' the end. A blank item code adds nothing.
    ''' </summary>
    Public Sub TambahBarangDariLookup(kodeBarang As String, namaBarang As String, satuan As String, harga As Decimal, kodeLokasi As String)
        If String.IsNullOrWhiteSpace(kodeBarang) Then Exit Sub
        EnsureDetailGrid()
        ' NewRow needs the column schema, so an empty table is bound first if none exists yet.
        If detailTable Is Nothing Then list_view()

        Dim newRow As DataRow = detailTable.NewRow()
        newRow("kodebarang") = kodeBarang
        newRow("namabarang") = If(namaBarang, "")
        newRow("qty") = 1D
        newRow("satuan") = If(satuan, "")
        newRow("harga") = harga
        newRow("totalharga") = harga
        newRow("konversi") = 1D
        newRow("kodelokasi") = If(kodeLokasi, "")
        ' Temporary key made of the transfer code, "-N" and the current tick count. Button1_Click
        ' writes its own ids on save, so this value does not reach trtransferstockdetail.
        newRow("id") = txtkodepo.Text & "-N" & Date.Now.Ticks.ToString()
        detailTable.Rows.Add(newRow)

        If viewDetail IsNot Nothing Then
            viewDetail.RefreshData()
            ' Moves focus to the last data row, which is the one just added, so the user can type
            ' its quantity next.
            viewDetail.FocusedRowHandle = viewDetail.RowCount - 1
            Dim col As GridColumn = viewDetail.Columns.ColumnByFieldName("qty")
            If col IsNot Nothing Then viewDetail.FocusedColumn = col
        End If
        hitungsub()
    End Sub

    ''' <summary>
    ''' Load runs only once per form instance. When the handle already exists, the grid reset and
    ''' the total recount happen here instead. Before the handle exists, the Load handler does that
    ''' work.
    ''' </summary>
    Public Sub OpenForNew()
        BukaBaru()
        If Me.IsHandleCreated Then
            EnsureDetailGrid()
            list_view()
            hitungsub()
        End If
        Me.Focus()
    End Sub

    ''' <summary>
    ''' Same pattern as OpenForNew, but the record named by kodeTransfer is loaded through BukaEdit
    ''' and data_record.
    ''' </summary>
    Public Sub OpenForEdit(kodeTransfer As String)
        BukaEdit(kodeTransfer)
        If Me.IsHandleCreated Then
            EnsureDetailGrid()
            data_record()
            hitungsub()
        End If
        Me.Focus()
    End Sub

    ''' <summary>
    ''' Clears the header fields and marks the form NEW. The transfer number itself is generated
    ''' only by kodeotomatis in the Load handler.
    ''' </summary>
    Public Sub BukaBaru()
        statustransfer = "NEW"
        txtkodepo.Text = ""
        txtketerangan.Text = ""
        dttanggal.Value = Now
        If Me.IsHandleCreated Then
            EnsureDetailGrid()
            list_view()
            hitungsub()
        End If
    End Sub

    ''' <summary>
    ''' data_record reads the header and details by the text placed in txtkodepo here, so the code
    ''' must be set before it runs.
    ''' </summary>
    Public Sub BukaEdit(kodeTransfer As String)
        statustransfer = "EDIT"
        txtkodepo.Text = kodeTransfer
        If Me.IsHandleCreated Then
            EnsureDetailGrid()
            data_record()
            hitungsub()
        End If
    End Sub

    ''' <summary>
    ''' The grid is prepared first so list_view and data_record can bind to it. isilokasi runs
    ''' before data_record so that LookUpEdit1 already has its list when data_record sets the saved
    ''' destination code. An EDIT status with a blank code falls back to the new-record path.
    ''' </summary>
    Private Sub FTRANSFERSTOCKEDIT_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        EnsureDetailGrid()
        isilokasi()
        If String.Equals(statustransfer, "NEW", StringComparison.OrdinalIgnoreCase) Then
            kodeotomatis()
            list_view()
        ElseIf String.IsNullOrWhiteSpace(txtkodepo.Text) Then
            kodeotomatis()
            list_view()
        Else
            data_record()
        End If
        hitungsub()
    End Sub

#Region "Grid Detail Setup"
    ''' <summary>
    ''' Idempotent: once gridDetail is set it returns at once, so the event handlers and repository
    ''' editors are attached only once, even though many entry points call it. It hides the older
    ''' ListView1 and Panel4, adopts GridControl1 when the designer provides it or builds a grid
    ''' otherwise, then styles the grid and wires it.
    ''' </summary>
    Private Sub EnsureDetailGrid()
        If gridDetail IsNot Nothing Then Exit Sub

        ' Sembunyikan ListView lama
        If ListView1 IsNot Nothing Then
            ListView1.Visible = False
            ListView1.Enabled = False
        End If

        ' Hapus Panel4 lama (container kosong)
        Dim p4 As Control = Nothing
        ' Passing True to Controls.Find searches nested containers too, so Panel4 is found at any
        ' depth. An empty result leaves p4 as Nothing.
        Dim controls() As Control = Me.Controls.Find("Panel4", True)
        If controls IsNot Nothing AndAlso controls.Length > 0 Then p4 = controls(0)
        If p4 IsNot Nothing Then
            p4.Visible = False
            p4.Enabled = False
            p4.Height = 0
            p4.Dock = DockStyle.None
        End If

        ' Gunakan GridControl1 dari designer jika tersedia, kalau tidak buat baru
        If GridControl1 IsNot Nothing Then
            gridDetail = GridControl1
            ' If the designer grid's main view is not a GridView, GridView1 is used, or a new
            ' GridView when that is missing too. The chosen view is made the main view.
            viewDetail = TryCast(GridControl1.MainView, GridView)
            If viewDetail Is Nothing Then
                ' Pastikan GridView1 digunakan sebagai view utama
                viewDetail = Me.GridView1
                If viewDetail Is Nothing Then
                    viewDetail = New GridView(GridControl1)
                End If
                GridControl1.MainView = viewDetail
            End If
        Else
            gridDetail = New GridControl()
            gridDetail.Name = "GridTransferDetail"
            viewDetail = New GridView(gridDetail)
            viewDetail.Name = "GridTransferDetailView"
            gridDetail.MainView = viewDetail
            gridDetail.ViewCollection.Add(viewDetail)
            gridDetail.Dock = DockStyle.Fill
            gridDetail.UseEmbeddedNavigator = True
            gridDetail.Parent = Me   ' << pastikan masuk form, bukan ke Panel5
            ' The created grid takes over ListView1's tab position.
            gridDetail.TabIndex = ListView1.TabIndex
            Me.Controls.Add(gridDetail)
        End If

        ' Applied on both paths, so a designer-supplied grid also fills its container and shows
        ' the navigator.
        gridDetail.Dock = DockStyle.Fill
        gridDetail.UseEmbeddedNavigator = True
        gridDetail.BringToFront()

        ' pastikan Panel5 tetap di atas (dibawah)
        Try
            ' The empty Catch means a missing Panel5 does not stop the grid setup.
            Panel5.BringToFront()
        Catch
        End Try

        ' Only the "{0} dari {1}" position text stays visible. Every navigator button is hidden,
        ' so rows are added through the new-item row and removed through the hapus column.
        gridDetail.EmbeddedNavigator.TextStringFormat = "{0} dari {1}"
        With gridDetail.EmbeddedNavigator.Buttons
            .First.Visible = False
            .Prev.Visible = False
            .PrevPage.Visible = False
            .Next.Visible = False
            .NextPage.Visible = False
            .Last.Visible = False
            .Append.Visible = False
            .Remove.Visible = False
            .Edit.Visible = False
            .EndEdit.Visible = False
            .CancelEdit.Visible = False
        End With

        viewDetail.OptionsView.ShowAutoFilterRow = True
        viewDetail.OptionsView.ShowGroupPanel = False
        viewDetail.OptionsView.EnableAppearanceEvenRow = True
        viewDetail.OptionsView.EnableAppearanceOddRow = True

        viewDetail.Appearance.EvenRow.BackColor = Color.FromArgb(241, 241, 236)
        viewDetail.Appearance.OddRow.BackColor = Color.FromArgb(228, 234, 224)
        viewDetail.Appearance.EvenRow.Options.UseBackColor = True
        viewDetail.Appearance.OddRow.Options.UseBackColor = True
        viewDetail.OptionsSelection.EnableAppearanceFocusedCell = False
        viewDetail.FocusRectStyle = DrawFocusRectStyle.CellFocus

        ' The new-item row sits at the bottom. Its defaults come from viewDetail_InitNewRow.
        viewDetail.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.True
        viewDetail.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Bottom

        ' Jadikan grid sebagai module input utama
        viewDetail.OptionsBehavior.ReadOnly = False
        viewDetail.OptionsBehavior.Editable = True

        ' These handlers are attached only here, and the guard at the top of the method keeps them
        ' from being added twice.
        AddHandler viewDetail.CellValueChanged, AddressOf viewDetail_CellValueChanged
        AddHandler viewDetail.InitNewRow, AddressOf viewDetail_InitNewRow
        AddHandler viewDetail.ShownEditor, AddressOf viewDetail_ShownEditor
        ' Runs last because it adds the editors to gridDetail.RepositoryItems, which needs
        ' gridDetail to be assigned.
        SetupRepositoryEditors()
    End Sub

    ''' <summary>
    ''' Builds the item lookup (code as value, name as display), the unit lookup, the
    ''' source-location lookup and the delete button. ConfigureDetailColumns attaches them to
    ''' columns. Every popup column tweak is guarded, because a failed item query returns a table
    ''' with no columns.
    ''' </summary>
    Private Sub SetupRepositoryEditors()
        repoBarang = New RepositoryItemLookUpEdit()
        repoBarang.DataSource = GetBarangDataSource()
        repoBarang.ValueMember = "kodebarang"
        repoBarang.DisplayMember = "namabarang"
        repoBarang.NullText = ""
        repoBarang.SearchMode = SearchMode.AutoSearch
        repoBarang.PopupFilterMode = DevExpress.XtraEditors.PopupFilterMode.StartsWith
        repoBarang.PopupWidth = 850
        ' PopulateColumns makes one popup column per field of the item table. The lines after it
        ' rename, resize and format those columns, and hide kodeakunpersediaan.
        repoBarang.PopulateColumns()
        If repoBarang.Columns("kodeakunpersediaan") IsNot Nothing Then repoBarang.Columns("kodeakunpersediaan").Visible = False
        If repoBarang.Columns("kodebarang") IsNot Nothing Then
            repoBarang.Columns("kodebarang").Caption = "Kode Barang"
            repoBarang.Columns("kodebarang").Width = 130
        End If
        If repoBarang.Columns("namabarang") IsNot Nothing Then
            repoBarang.Columns("namabarang").Caption = "Nama Barang"
            repoBarang.Columns("namabarang").Width = 320
        End If
        If repoBarang.Columns("sisastock") IsNot Nothing Then
            repoBarang.Columns("sisastock").Caption = "Qty"
            repoBarang.Columns("sisastock").Width = 80
            repoBarang.Columns("sisastock").FormatType = DevExpress.Utils.FormatType.Numeric
            repoBarang.Columns("sisastock").FormatString = "N0"
        End If
        If repoBarang.Columns("satuan") IsNot Nothing Then
            repoBarang.Columns("satuan").Caption = "Satuan"
            repoBarang.Columns("satuan").Width = 80
        End If
        If repoBarang.Columns("hb") IsNot Nothing Then
            repoBarang.Columns("hb").Caption = "Harga"
            repoBarang.Columns("hb").Width = 110
            repoBarang.Columns("hb").FormatType = DevExpress.Utils.FormatType.Numeric
            repoBarang.Columns("hb").FormatString = "N0"
        End If

        repoSatuan = New RepositoryItemLookUpEdit()
        ' "Satuan" matches the column alias in GetSatuanDataSource and the one-column fallback
        ' table built in CellValueChanged.
        repoSatuan.ValueMember = "Satuan"
        repoSatuan.DisplayMember = "Satuan"
        repoSatuan.NullText = ""
        repoSatuan.SearchMode = SearchMode.AutoSearch

        repoLokasi = New RepositoryItemLookUpEdit()
        repoLokasi.DataSource = GetLokasiDataSource()
        repoLokasi.ValueMember = "kodelokasi"
        repoLokasi.DisplayMember = "lokasi"
        repoLokasi.NullText = ""
        repoLokasi.SearchMode = SearchMode.AutoSearch

        ' A button-only cell with the text box hidden. A click deletes the focused row.
        repoHapus = New RepositoryItemButtonEdit()
        repoHapus.TextEditStyle = TextEditStyles.HideTextEditor
        repoHapus.Buttons.Clear()
        repoHapus.Buttons.Add(New EditorButton(ButtonPredefines.Right))
        AddHandler repoHapus.ButtonClick, Sub(sender, e)
                                              ' The check for a handle of at least 0 skips the
                                              ' new-item and auto-filter rows, whose handles are
                                              ' negative. hitungsub then refreshes the total and
                                              ' the item count.
                                              If viewDetail IsNot Nothing AndAlso viewDetail.FocusedRowHandle >= 0 Then
                                                  viewDetail.DeleteRow(viewDetail.FocusedRowHandle)
                                                  hitungsub()
                                              End If
                                          End Sub

        ' The editors are registered in the grid's RepositoryItems collection, alongside their use
        ' as column editors.
        gridDetail.RepositoryItems.AddRange(New RepositoryItem() {repoBarang, repoSatuan, repoLokasi, repoHapus})
    End Sub

    ''' <summary>
    ''' Returns one row per non-deleted item. sisastock is the sum of qtyk over active rows of
    ''' vwpersediaanbaranghargabeli, or 0 when there are none. Unit and hb come from the conversion
    ''' row with konversi 1; without such a row, the item's own satuan and an hb of 0 are shown. On
    ''' any error the exception is swallowed and the table returned is empty.
    ''' </summary>
    Private Function GetBarangDataSource() As DataTable
        Dim dt As New DataTable()
        Try
            bukaDB()
            Dim sql As String = "select b.kodebarang, b.namabarang, ifnull(st.qty,0) as sisastock, " &
                                "ifnull(kv.satuan, b.satuan) as satuan, ifnull(kv.hbkonversi,0) as hb, b.kodeakunpersediaan " &
                                "from msbarang b " &
                                "left join (select kodebarang, sum(qtyk) as qty from vwpersediaanbaranghargabeli where aktif='AKTIF' group by kodebarang) st on st.kodebarang = b.kodebarang " &
                                "left join msbarangkonversi kv on kv.kodebarang = b.kodebarang and kv.konversi = 1 and kv.dlt='0' " &
                                "where b.dlt='0' order by b.namabarang"
            Using da As New MySqlDataAdapter(sql, sqlConnection)
                da.Fill(dt)
            End Using
        Catch
        Finally
            ' The close has its own Try, so a failure while closing cannot replace the value being
            ' returned.
            Try : TutupDB() : Catch : End Try
        End Try
        Return dt
    End Function

    ''' <summary>
    ''' Non-deleted locations ordered by code, used for the source-location editor. An error yields
    ''' an empty table.
    ''' </summary>
    Private Function GetLokasiDataSource() As DataTable
        Dim dt As New DataTable()
        Try
            bukaDB()
            Using da As New MySqlDataAdapter("select kodelokasi, lokasi from mslokasi where dlt='0' order by kodelokasi", sqlConnection)
                da.Fill(dt)
            End Using
        Catch
        Finally
            Try : TutupDB() : Catch : End Try
        End Try
        Return dt
    End Function

    ''' <summary>
    ''' Units for one item, smallest conversion first. A blank code returns an empty table without
    ''' touching the database. In MySQL, DISTINCT applies to the whole selected row, so one unit
    ''' listed with two different factors appears twice.
    ''' </summary>
    Private Function GetSatuanDataSource(kodeBarang As String) As DataTable
        Dim dt As New DataTable()
        If String.IsNullOrWhiteSpace(kodeBarang) Then Return dt
        Try
            bukaDB()
            Using da As New MySqlDataAdapter("select distinct(a.satuan) as Satuan, a.konversi as Konversi from msbarangkonversi a where a.kodebarang=@kode and a.dlt='0' order by a.konversi", sqlConnection)
                da.SelectCommand.Parameters.AddWithValue("@kode", kodeBarang)
                da.Fill(dt)
            End Using
        Catch
        Finally
            Try : TutupDB() : Catch : End Try
        End Try
        Return dt
    End Function

    ''' <summary>
    ''' Every rebind goes through here, so the column captions, editors and the hapus column are set
    ''' up again for the new table.
    ''' </summary>
    Private Sub BindDetailTable(dt As DataTable)
        detailTable = dt
        gridDetail.DataSource = detailTable
        ConfigureDetailColumns()
    End Sub

    ''' <summary>
    ''' Each column is handled only if the view has it. kodebarang is read-only because it is set
    ''' only from the item lookup. totalharga is read-only because CellValueChanged computes it.
    ''' konversi and id stay in the table for saving but are hidden.
    ''' </summary>
    Private Sub ConfigureDetailColumns()
        If viewDetail Is Nothing Then Exit Sub

        If viewDetail.Columns("kodebarang") IsNot Nothing Then
            viewDetail.Columns("kodebarang").Caption = "Kode Barang"
            viewDetail.Columns("kodebarang").VisibleIndex = 0
            viewDetail.Columns("kodebarang").Width = 120
            viewDetail.Columns("kodebarang").OptionsColumn.AllowEdit = False
        End If
        If viewDetail.Columns("namabarang") IsNot Nothing Then
            viewDetail.Columns("namabarang").Caption = "Nama Barang"
            viewDetail.Columns("namabarang").VisibleIndex = 1
            viewDetail.Columns("namabarang").Width = 320
            viewDetail.Columns("namabarang").ColumnEdit = repoBarang
        End If
        If viewDetail.Columns("qty") IsNot Nothing Then
            viewDetail.Columns("qty").Caption = "Qty"
            viewDetail.Columns("qty").VisibleIndex = 2
            viewDetail.Columns("qty").Width = 80
            viewDetail.Columns("qty").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            viewDetail.Columns("qty").DisplayFormat.FormatString = "N2"
        End If
        If viewDetail.Columns("satuan") IsNot Nothing Then
            viewDetail.Columns("satuan").Caption = "Satuan"
            viewDetail.Columns("satuan").VisibleIndex = 3
            viewDetail.Columns("satuan").Width = 90
            viewDetail.Columns("satuan").ColumnEdit = repoSatuan
        End If
        If viewDetail.Columns("harga") IsNot Nothing Then
            viewDetail.Columns("harga").Caption = "Harga"
            viewDetail.Columns("harga").VisibleIndex = 4
            viewDetail.Columns("harga").Width = 110
            viewDetail.Columns("harga").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            viewDetail.Columns("harga").DisplayFormat.FormatString = "N2"
        End If
        If viewDetail.Columns("totalharga") IsNot Nothing Then
            viewDetail.Columns("totalharga").Caption = "Total Harga"
            viewDetail.Columns("totalharga").VisibleIndex = 5
            viewDetail.Columns("totalharga").Width = 130
            viewDetail.Columns("totalharga").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            viewDetail.Columns("totalharga").DisplayFormat.FormatString = "N2"
            viewDetail.Columns("totalharga").OptionsColumn.AllowEdit = False
        End If
        If viewDetail.Columns("kodelokasi") IsNot Nothing Then
            viewDetail.Columns("kodelokasi").Caption = "Lokasi Asal"
            viewDetail.Columns("kodelokasi").VisibleIndex = 6
            viewDetail.Columns("kodelokasi").Width = 120
            viewDetail.Columns("kodelokasi").ColumnEdit = repoLokasi
        End If
        If viewDetail.Columns("konversi") IsNot Nothing Then viewDetail.Columns("konversi").Visible = False
        If viewDetail.Columns("id") IsNot Nothing Then viewDetail.Columns("id").Visible = False
        Dim hapusCol = viewDetail.Columns.ColumnByFieldName("hapus")
        ' hapus is an unbound column. Looking it up by field name first keeps repeated rebinds
        ' from adding it twice.
        If hapusCol Is Nothing Then
            hapusCol = viewDetail.Columns.AddVisible("hapus", "Hapus")
        End If
        hapusCol.ColumnEdit = repoHapus
        hapusCol.VisibleIndex = 7
        hapusCol.Width = 70
    End Sub

    ''' <summary>
    ''' Fills in defaults for a row started in the new-item row: qty 1, price and total 0,
    ''' conversion 1, the first active location as source, and a temporary id. The location costs
    ''' one query for each new row. Errors are swallowed so the row still appears.
    ''' </summary>
    Private Sub viewDetail_InitNewRow(sender As Object, e As InitNewRowEventArgs)
        Try
            viewDetail.SetRowCellValue(e.RowHandle, "qty", 1D)
            viewDetail.SetRowCellValue(e.RowHandle, "harga", 0D)
            viewDetail.SetRowCellValue(e.RowHandle, "totalharga", 0D)
            viewDetail.SetRowCellValue(e.RowHandle, "konversi", 1D)
            Dim kodeLokasi As String = GetDefaultLokasiKode()
            If Not String.IsNullOrWhiteSpace(kodeLokasi) Then
                viewDetail.SetRowCellValue(e.RowHandle, "kodelokasi", kodeLokasi)
            End If
            viewDetail.SetRowCellValue(e.RowHandle, "id", txtkodepo.Text & "-N" & Date.Now.Ticks.ToString())
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Returns the lowest active location code, or an empty string when there is none or the query
    ''' fails. Callers leave the cell untouched when the result is empty.
    ''' </summary>
    Private Function GetDefaultLokasiKode() As String
        Try
            bukaDB()
            Using cmd As New MySqlCommand("select kodelokasi from mslokasi where dlt='0' order by kodelokasi limit 1", sqlConnection)
                Dim obj = cmd.ExecuteScalar()
                If obj IsNot Nothing AndAlso Not IsDBNull(obj) Then
                    Return Convert.ToString(obj)
                End If
            End Using
        Catch
        Finally
            Try : TutupDB() : Catch : End Try
        End Try
        Return String.Empty
    End Function

    ''' <summary>
    ''' Up to three branches can run for one event. An item change prefills the row. A unit change
    ''' reloads price and conversion. Then a qty, price, item or unit change recomputes totalharga
    ''' and the footer. The flag stays set during the first two branches, so their own
    ''' SetRowCellValue calls return early, and the last branch does the recount once.
    ''' </summary>
    Private Sub viewDetail_CellValueChanged(sender As Object, e As CellValueChangedEventArgs)
        If isInternalDetailChange Then Exit Sub
        ' Integer.MinValue is the grid's invalid row handle, so events for it are ignored.
        If e.RowHandle = Integer.MinValue Then Exit Sub
        Try
            ' Saat kodebarang berubah, update satuan, harga, konversi (prefill ke field master)
            If e.Column.FieldName = "namabarang" Then
                isInternalDetailChange = True
                ' The item lookup's value member is kodebarang, so the value that arrives in the
                ' namabarang cell is the item code.
                Dim kodeBarang As String = Convert.ToString(e.Value)
                ' Ambil nama dari lookup repoBarang jika tersedia (repoBarang menyimpan kodebarang = namabarang)
                Dim namaBarang As String = ""
                Dim defaultSatuan As String = ""
                Dim defaultHargaBeli As Decimal = 0D
                Dim defaultKonversi As Decimal = 1D

                ' 1) coba ambil dari sumber lookup barang supaya nama sudah tersedia langsung
                Try
                    Dim baseTable As DataTable = TryCast(repoBarang.DataSource, DataTable)
                    If baseTable IsNot Nothing Then
                        ' Quotes are doubled so that a code containing an apostrophe stays a valid
                        ' DataTable.Select filter. Step 1 fills in the name, unit and hb from the
                        ' cached item list, with no trip to the database.
                        Dim rows() As DataRow = baseTable.Select("kodebarang='" & kodeBarang.Replace("'", "''") & "'")
                        If rows.Length > 0 Then
                            namaBarang = Convert.ToString(rows(0)("namabarang"))
                            defaultSatuan = Convert.ToString(rows(0)("satuan"))
                            ' If the hb text does not parse, TryParse leaves the price at 0.
                            Decimal.TryParse(Convert.ToString(rows(0)("hb")), defaultHargaBeli)
                        End If
                    End If
                Catch
                End Try

                ' 2) ambil default harga/konversi dari DB: prioritaskan konversi terkecil
                Try
                    bukaDB()
                    ' Step 2 overrides unit, price and conversion with the item's
                    ' smallest-conversion row when one exists. With no such row, the step-1 values
                    ' stay and the conversion stays at 1. For example, rows with factors 1 and 12
                    ' give the factor-1 unit.
                    Using cmd As New MySqlCommand("select satuan, hbkonversi, konversi from msbarangkonversi where kodebarang=@kode and dlt='0' order by konversi limit 1", sqlConnection)
                        cmd.Parameters.AddWithValue("@kode", kodeBarang)
                        Using reader = cmd.ExecuteReader()
                            If reader.Read() Then
                                defaultSatuan = Convert.ToString(reader("satuan"))
                                defaultHargaBeli = CDec(If(IsDBNull(reader("hbkonversi")), 0D, reader("hbkonversi")))
                                defaultKonversi = CDec(If(IsDBNull(reader("konversi")), 1D, reader("konversi")))
                            End If
                        End Using
                    End Using
                Catch
                Finally
                    Try : TutupDB() : Catch : End Try
                End Try

                ' 3) siapkan datasource untuk repoSatuan agar popup terisi
                Dim satuanTable As DataTable = GetSatuanDataSource(kodeBarang)
                ' When the item has no conversion rows, a one-row table holding the default unit
                ' is used, so the popup can still show the current value. repoSatuan is shared by
                ' every row, so its list follows the last item picked; ShownEditor reloads it for
                ' the row being edited.
                If satuanTable Is Nothing OrElse satuanTable.Rows.Count = 0 Then
                    If Not String.IsNullOrWhiteSpace(defaultSatuan) Then
                        satuanTable = New DataTable()
                        satuanTable.Columns.Add("Satuan", GetType(String))
                        satuanTable.Rows.Add(defaultSatuan)
                    End If
                End If
                repoSatuan.DataSource = satuanTable

                ' 4) set nilai default ke baris
                viewDetail.SetRowCellValue(e.RowHandle, "kodebarang", kodeBarang)
                viewDetail.SetRowCellValue(e.RowHandle, "namabarang", namaBarang)
                ' set default qty = 1 jika belum ada
                If CDec(If(viewDetail.GetRowCellValue(e.RowHandle, "qty"), 0D)) = 0D Then
                    viewDetail.SetRowCellValue(e.RowHandle, "qty", 1D)
                End If
                viewDetail.SetRowCellValue(e.RowHandle, "satuan", defaultSatuan)
                viewDetail.SetRowCellValue(e.RowHandle, "harga", defaultHargaBeli)
                viewDetail.SetRowCellValue(e.RowHandle, "konversi", defaultKonversi)

                ' 5) isi lokasi default jika belum diisi
                If String.IsNullOrWhiteSpace(Convert.ToString(viewDetail.GetRowCellValue(e.RowHandle, "kodelokasi"))) Then
                    Dim kodeLokasi As String = GetDefaultLokasiKode()
                    If Not String.IsNullOrWhiteSpace(kodeLokasi) Then
                        viewDetail.SetRowCellValue(e.RowHandle, "kodelokasi", kodeLokasi)
                    End If
                End If
                isInternalDetailChange = False
            End If

            ' Saat satuan berubah, update harga sesuai konversi
            If e.Column.FieldName = "satuan" Then
                isInternalDetailChange = True
                Dim kodeBarang As String = Convert.ToString(viewDetail.GetRowCellValue(e.RowHandle, "kodebarang"))
                Dim satuan As String = Convert.ToString(viewDetail.GetRowCellValue(e.RowHandle, "satuan"))

                Try
                    bukaDB()
                    Using cmd As New MySqlCommand("select hbkonversi, konversi from msbarangkonversi where kodebarang=@kode and satuan=@sat and dlt='0' limit 1", sqlConnection)
                        cmd.Parameters.AddWithValue("@kode", kodeBarang)
                        cmd.Parameters.AddWithValue("@sat", satuan)
                        Using reader = cmd.ExecuteReader()
                            If reader.Read() Then
                                viewDetail.SetRowCellValue(e.RowHandle, "harga", CDec(If(IsDBNull(reader("hbkonversi")), 0D, reader("hbkonversi"))))
                                viewDetail.SetRowCellValue(e.RowHandle, "konversi", CDec(If(IsDBNull(reader("konversi")), 1D, reader("konversi"))))
                            End If
                        End Using
                    End Using
                Catch
                Finally
                    Try : TutupDB() : Catch : End Try
                End Try
                isInternalDetailChange = False
            End If

            ' Saat qty, harga, atau kode barang/satuan berubah, hitung total & sub total
            If e.Column.FieldName = "qty" OrElse e.Column.FieldName = "harga" _
            OrElse e.Column.FieldName = "namabarang" OrElse e.Column.FieldName = "satuan" Then
                Dim qty As Decimal = CDec(If(viewDetail.GetRowCellValue(e.RowHandle, "qty"), 0D))
                Dim harga As Decimal = CDec(If(viewDetail.GetRowCellValue(e.RowHandle, "harga"), 0D))
                viewDetail.SetRowCellValue(e.RowHandle, "totalharga", qty * harga)
                hitungsub()
            End If
        Catch
            ' Clearing the flag here keeps a failed lookup from leaving the handler switched off
            ' for every later edit.
            isInternalDetailChange = False
        End Try
    End Sub

    ''' <summary>
    ''' When the unit editor opens, the units of the focused row's item are loaded into the active
    ''' LookUpEdit, and PopulateColumns shows Satuan and Konversi. If the active editor is not a
    ''' LookUpEdit, only repoSatuan is updated.
    ''' </summary>
    Private Sub viewDetail_ShownEditor(sender As Object, e As EventArgs)
        If viewDetail Is Nothing OrElse viewDetail.FocusedColumn Is Nothing Then Exit Sub
        If viewDetail.FocusedColumn.FieldName <> "satuan" Then Exit Sub
        Dim kodeBarang As String = Convert.ToString(viewDetail.GetRowCellValue(viewDetail.FocusedRowHandle, "kodebarang"))
        Dim satuanTable As DataTable = GetSatuanDataSource(kodeBarang)
        Dim ed As DevExpress.XtraEditors.LookUpEdit = TryCast(viewDetail.ActiveEditor, DevExpress.XtraEditors.LookUpEdit)
        If ed Is Nothing Then
            repoSatuan.DataSource = satuanTable
            Exit Sub
        End If
        Dim repo = ed.Properties
        If repo Is Nothing Then
            repoSatuan.DataSource = satuanTable
            Exit Sub
        End If
        repo.DataSource = satuanTable
        repo.PopulateColumns()
    End Sub
#End Region

    ''' <summary>
    ''' Loads the header and detail rows for the code in txtkodepo; a blank code gives an empty grid
    ''' instead. Header fields change only when a header row is found. Errors are shown in a message
    ''' box, and hitungsub runs afterwards in every case.
    ''' </summary>
    Public Sub data_record()
        Try
            EnsureDetailGrid()
            If String.IsNullOrWhiteSpace(txtkodepo.Text) Then
                list_view()
                Exit Sub
            End If

            bukaDB()
            Dim tanggal As Object = DBNull.Value
            Using headerCmd As New MySqlCommand("select tanggal, keterangan, kodelokasi from trtransferstockheader where kodetransfer=@kode limit 1", sqlConnection)
                headerCmd.Parameters.AddWithValue("@kode", txtkodepo.Text)
                Using headerReader = headerCmd.ExecuteReader()
                    If headerReader.Read() Then
                        tanggal = headerReader("tanggal")
                        txtketerangan.Text = Convert.ToString(headerReader("keterangan"))
                        ' The saved destination code. isilokasi has to have filled LookUpEdit1 for
                        ' it to show as a location name.
                        LookUpEdit1.EditValue = Convert.ToString(headerReader("kodelokasi"))
                    End If
                End Using
            End Using
            ' The date is set once the header reader is closed: dttanggal_ValueChanged runs its own
            ' query and reopens the shared connection.
            If tanggal IsNot DBNull.Value Then
                dttanggal.Value = Convert.ToDateTime(tanggal)
            End If

            Dim dt As New DataTable()
            ' Only the outgoing half of each saved pair is read: rows with qty < 0, turned
            ' positive with abs. Each line therefore appears once with its source location.
            ' Button1_Click rebuilds the incoming rows on save. When the item no longer exists,
            ' its code is shown as the name.
            Using detailAdapter As New MySqlDataAdapter("select d.kodebarang, ifnull(b.namabarang,d.kodebarang) as namabarang, abs(d.qty) as qty, d.satuan, d.harga, d.totalharga, d.konversi, d.kodelokasi, d.id from trtransferstockdetail d left join msbarang b on b.kodebarang=d.kodebarang where d.kodetransfer=@kode and d.qty<0 and ifnull(d.dlt,'0')='0' order by d.id", sqlConnection)
                detailAdapter.SelectCommand.Parameters.AddWithValue("@kode", txtkodepo.Text)
                detailAdapter.Fill(dt)
            End Using
            BindDetailTable(dt)
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            Try : TutupDB() : Catch : End Try
        End Try
        hitungsub()
    End Sub

    ''' <summary>
    ''' Builds the next code as "TR" + two-digit year + two-digit month + last two characters of
    ''' FORM1.KODE.Caption + a six-digit counter. That prefix is 8 characters, which matches
    ''' left(kodetransfer, 8). The loop leaves the highest code for the prefix in txtkodepo.
    ''' Example: a last code ending in 000041 gives Val 41, then 42, padded to 000042. With no
    ''' matching codes the counter starts at 000001.
    ''' </summary>
    Public Sub kodeotomatis()
        Dim bln As String = Format(Now, "MM")
        Dim thn As String = Format(Now, "yy")

        Try
            bukaDB()

            sqlCommand.Connection = sqlConnection
            sqlCommand.CommandType = CommandType.Text
            sqlCommand.CommandText = "Select * from trtransferstockheader where left(kodetransfer, 8)= @prefix order by right(kodetransfer, 6) asc"
            sqlCommand.Parameters.Clear()
            sqlCommand.Parameters.AddWithValue("@prefix", "TR" & thn & bln & Microsoft.VisualBasic.Right(FORM1.KODE.Caption, 2))
            sqlReader = sqlCommand.ExecuteReader
            ' sqlCommand is shared with other methods, so its parameters are cleared right after
            ' execution.
            sqlCommand.Parameters.Clear()

            If sqlReader.HasRows Then
                While sqlReader.Read
                    txtkodepo.Text = sqlReader.Item("kodetransfer")
                End While
                ' Val turns the six trailing digits into a number, and the branches below pad its
                ' length back to six.
                txtkodepo.Text = Val(Microsoft.VisualBasic.Right(txtkodepo.Text, 6)) + 1

                If Len(txtkodepo.Text) = 1 Then
                    txtkodepo.Text = "TR" & thn & bln & Microsoft.VisualBasic.Right(FORM1.KODE.Caption, 2) & "00000" & txtkodepo.Text
                ElseIf Len(txtkodepo.Text) = 2 Then
                    txtkodepo.Text = "TR" & thn & bln & Microsoft.VisualBasic.Right(FORM1.KODE.Caption, 2) & "0000" & txtkodepo.Text
                ElseIf Len(txtkodepo.Text) = 3 Then
                    txtkodepo.Text = "TR" & thn & bln & Microsoft.VisualBasic.Right(FORM1.KODE.Caption, 2) & "000" & txtkodepo.Text
                ElseIf Len(txtkodepo.Text) = 4 Then
                    txtkodepo.Text = "TR" & thn & bln & Microsoft.VisualBasic.Right(FORM1.KODE.Caption, 2) & "00" & txtkodepo.Text
                ElseIf Len(txtkodepo.Text) = 5 Then
                    txtkodepo.Text = "TR" & thn & bln & Microsoft.VisualBasic.Right(FORM1.KODE.Caption, 2) & "0" & txtkodepo.Text
                ElseIf Len(txtkodepo.Text) = 6 Then
                    txtkodepo.Text = "TR" & thn & bln & Microsoft.VisualBasic.Right(FORM1.KODE.Caption, 2) & txtkodepo.Text
                End If
            Else
                txtkodepo.Text = "TR" & thn & bln & Microsoft.VisualBasic.Right(FORM1.KODE.Caption, 2) & "000001"
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            Try
                ' The reader is closed before TutupDB, so the shared connection is not left with
                ' an open reader.
                If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then
                    sqlReader.Close()
                End If
            Catch
            End Try
            Try
                TutupDB()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Creates the empty schema expected by the grid, InitNewRow, TambahBarangDariLookup and
    ''' Button1_Click, with the same columns data_record selects. Binding it discards any rows
    ''' already shown.
    ''' </summary>
    Public Sub list_view()
        Dim dt As New DataTable()
        dt.Columns.Add("kodebarang", GetType(String))
        dt.Columns.Add("namabarang", GetType(String))
        dt.Columns.Add("qty", GetType(Decimal))
        dt.Columns.Add("satuan", GetType(String))
        dt.Columns.Add("harga", GetType(Decimal))
        dt.Columns.Add("totalharga", GetType(Decimal))
        dt.Columns.Add("konversi", GetType(Decimal))
        dt.Columns.Add("kodelokasi", GetType(String))
        dt.Columns.Add("id", GetType(String))
        BindDetailTable(dt)
    End Sub

    ''' <summary>
    ''' Fills the destination lookup with active locations and preselects the first one when any
    ''' exist. On a query error it shows the message and returns, leaving the lookup unchanged.
    ''' </summary>
    Public Sub isilokasi()
        Dim tbllokasi As New DataTable

        Try
            bukaDB()
            Using da As New MySqlDataAdapter("Select kodelokasi, lokasi from mslokasi where dlt = '0'", sqlConnection)
                da.Fill(tbllokasi)
            End Using
        Catch ex As Exception
            MsgBox(ex.ToString)
            Exit Sub
        Finally
            Try : TutupDB() : Catch : End Try
        End Try

        With LookUpEdit1
            ' The data source is cleared first, so the lookup rebinds even when the same instance
            ' is reloaded.
            .Properties.DataSource = Nothing
            .Properties.DataSource = tbllokasi
            ' Column 0 (kodelokasi) is the value and column 1 (lokasi) is the display text.
            ' AutoSearchColumnIndex 1 makes typing search by name.
            .Properties.ValueMember = tbllokasi.Columns(0).ColumnName
            .Properties.DisplayMember = tbllokasi.Columns(1).ColumnName
            .Properties.AutoSearchColumnIndex = 1

            .Properties.BestFitMode = BestFitMode.BestFitResizePopup
            .Properties.BestFit()

            If tbllokasi.Rows.Count > 0 Then .ItemIndex = 0
        End With
    End Sub

    ''' <summary>
    ''' Sums totalharga over the grid's data rows (the new-item row is not one of them) and writes
    ''' the count to any control named lblitem. On Error Resume Next skips any failing step and
    ''' continues with the next.
    ''' </summary>
    Public Sub hitungsub()
        On Error Resume Next
        Dim SUM As Decimal = 0D

        If viewDetail IsNot Nothing Then
            For i As Integer = 0 To viewDetail.DataRowCount - 1
                SUM += CDec(If(viewDetail.GetRowCellValue(i, "totalharga"), 0D))
            Next
        End If

        ' This custom format prints nothing for zero, so "0" is substituted. For example,
        ' 1234567.5 becomes "1,234,567.5".
        Dim totalText As String = Format(SUM, "###,###.##")
        If totalText = "" Then
            totalText = "0"
        End If
        txttotalakhir.Text = totalText

        Dim itemCount As String = If(viewDetail Is Nothing, "0", viewDetail.DataRowCount.ToString())
        Dim lblItemControls() As Control = Me.Controls.Find("lblitem", True)
        If lblItemControls IsNot Nothing AndAlso lblItemControls.Length > 0 Then
            Dim lblItem As DevExpress.XtraEditors.LabelControl = TryCast(lblItemControls(0), DevExpress.XtraEditors.LabelControl)
            If lblItem IsNot Nothing Then
                lblItem.Text = itemCount
            Else
                ' If lblitem is not a LabelControl, its Text is still set through the base
                ' Control.
                lblItemControls(0).Text = itemCount
            End If
        End If
    End Sub

#Region "Action"
    ''' <summary>
    ''' Logs a creation entry in xyz with jumlahedit 0 and the status "TAMBAH TRANSFER STOCK-" plus
    ''' the code. Button1_Click calls it after the commit, while sqlConnection is still open. Errors
    ''' are only shown, so a logging failure does not touch the saved transfer.
    ''' </summary>
    Public Sub tambahtrhistori()
        If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then
            sqlReader.Close()
        End If
        Try
            sqlCommand = New MySqlCommand("insert xyz (kodepengguna, namapengguna, kodetransaksi, status, jumlahedit, tanggal) values(@kodepengguna, @namapengguna, @kodetransaksi, @status, 0, @tanggal)", sqlConnection)
            sqlCommand.Parameters.AddWithValue("@kodepengguna", FORM1.KODE.Caption)
            sqlCommand.Parameters.AddWithValue("@namapengguna", FORM1.NAMA.Caption)
            sqlCommand.Parameters.AddWithValue("@kodetransaksi", txtkodepo.Text)
            sqlCommand.Parameters.AddWithValue("@status", "TAMBAH TRANSFER STOCK-" & txtkodepo.Text)
            sqlCommand.Parameters.AddWithValue("@tanggal", Format(Now, "yyyy-MM-dd HH:mm:ss"))
            sqlReader = sqlCommand.ExecuteReader
            sqlCommand.Parameters.Clear()
            sqlReader.Read()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then
            sqlReader.Close()
        End If
    End Sub

    Public Sub edittrhistori()
        ' editan takes the latest jumlahedit recorded for this code and is raised by one, so a
        ' last value of 2 writes 3. With no earlier row, editan is 0 and 1 is written.
        ambiledit()
        editan = editan + 1
        If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then
            sqlReader.Close()
        End If
        Try
            ' Same log layout as tambahtrhistori, but with the EDIT status and the incremented
            ' edit count.
            sqlCommand = New MySqlCommand("insert xyz (kodepengguna, namapengguna, kodetransaksi, status, jumlahedit, tanggal) values(@kodepengguna, @namapengguna, @kodetransaksi, @status, @jumlahedit, @tanggal)", sqlConnection)
            sqlCommand.Parameters.AddWithValue("@kodepengguna", FORM1.KODE.Caption)
            sqlCommand.Parameters.AddWithValue("@namapengguna", FORM1.NAMA.Caption)
            sqlCommand.Parameters.AddWithValue("@kodetransaksi", txtkodepo.Text)
            sqlCommand.Parameters.AddWithValue("@status", "EDIT TRANSFER STOCK-" & txtkodepo.Text)
            sqlCommand.Parameters.AddWithValue("@jumlahedit", CStr(CDec(editan)))
            sqlCommand.Parameters.AddWithValue("@tanggal", Format(Now, "yyyy-MM-dd HH:mm:ss"))
            sqlReader = sqlCommand.ExecuteReader
            sqlCommand.Parameters.Clear()
            sqlReader.Read()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then
            sqlReader.Close()
        End If
    End Sub

    ''' <summary>
    ''' Reads jumlahedit from the newest log row for this code, ordered by tanggal. It leaves editan
    ''' at 0 when there is none. Exceptions here are not caught inside the method.
    ''' </summary>
    Public Sub ambiledit()
        If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then
            sqlReader.Close()
        End If
        bukaDB()

        sqlCommand.Connection = sqlConnection
        sqlCommand.CommandType = CommandType.Text
        sqlCommand.CommandText = "select jumlahedit from xyz where kodetransaksi = @kode order by tanggal desc limit 1"
        sqlCommand.Parameters.Clear()
        sqlCommand.Parameters.AddWithValue("@kode", txtkodepo.Text)
        sqlReader = sqlCommand.ExecuteReader
        sqlCommand.Parameters.Clear()
        editan = 0

        If sqlReader.HasRows Then
            While sqlReader.Read
                editan = sqlReader.Item("jumlahedit")
            End While
        End If

        If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then
            sqlReader.Close()
        End If
    End Sub

    ''' <summary>
    ''' EditValue holds kodelokasi, because that is the value member set in isilokasi. Only when it
    ''' is Nothing does the code fall back to the selected row's kodelokasi column. An empty string
    ''' means no destination.
    ''' </summary>
    Private Function GetLookupKodeLokasi(ctrl As DevExpress.XtraEditors.LookUpEdit) As String
        If ctrl Is Nothing Then Return ""
        If ctrl.EditValue IsNot Nothing Then
            Return Convert.ToString(ctrl.EditValue)
        End If
        Try
            Dim rawVal = ctrl.GetColumnValue("kodelokasi")
            If rawVal IsNot Nothing Then
                Return Convert.ToString(rawVal)
            End If
        Catch
        End Try
        Return ""
    End Function

    ''' <summary>
    ''' Validates before touching the database: the period must be open, a destination chosen and at
    ''' least one row present. Then, in one transaction, it upserts the header, rebuilds every
    ''' detail pair and posts FIFO. After the commit it logs history, opens the print form for the
    ''' code, refreshes the list form and closes this form.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim kodeLokasi As String
        Dim transaction As MySqlTransaction = Nothing
        Dim headerBaru As Boolean = False

        ' EnsureTransaksiPeriodeTerbuka decides, from the transfer date, whether saving may
        ' continue. A False result stops the save with nothing written.
        If Not EnsureTransaksiPeriodeTerbuka(dttanggal.Value, "Transfer Stock") Then Exit Sub

        kodeLokasi = GetLookupKodeLokasi(LookUpEdit1)
        If String.IsNullOrWhiteSpace(kodeLokasi) Then
            PopupHelper.Show("Lokasi tujuan wajib diisi.", "Informasi", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        If viewDetail Is Nothing OrElse viewDetail.DataRowCount = 0 Then
            PopupHelper.Show("Detail transfer stock masih kosong.", "Informasi", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Try
            bukaDB()
            ' Every command below receives this transaction, so a throw at any row rolls back the
            ' header and detail changes together.
            transaction = sqlConnection.BeginTransaction()

            Dim headerAda As Boolean
            Using cmdCheck As New MySqlCommand("Select 1 from trtransferstockheader where kodetransfer=@kode", sqlConnection, transaction)
                cmdCheck.Parameters.AddWithValue("@kode", txtkodepo.Text)
                headerAda = cmdCheck.ExecuteScalar() IsNot Nothing
            End Using
            ' Whether the header already existed decides both insert-or-update here and which
            ' history entry is written after the commit.
            headerBaru = Not headerAda

            If Not headerAda Then
                Using cmdInsert As New MySqlCommand("insert into trtransferstockheader(kodetransfer, tanggal, keterangan, kodelokasi, tanggaledit) values(@kode, @tgl, @ket, @lok, @tgledit)", sqlConnection, transaction)
                    cmdInsert.Parameters.AddWithValue("@kode", txtkodepo.Text)
                    cmdInsert.Parameters.AddWithValue("@tgl", dttanggal.Value)
                    cmdInsert.Parameters.AddWithValue("@ket", txtketerangan.Text)
                    cmdInsert.Parameters.AddWithValue("@lok", kodeLokasi)
                    cmdInsert.Parameters.AddWithValue("@tgledit", Format(Now, "yyyy-MM-dd"))
                    cmdInsert.ExecuteNonQuery()
                End Using
            Else
                ' The update also sets dlt to '0', so saving over a header marked as deleted makes
                ' it active again.
                Using cmdUpdate As New MySqlCommand("update trtransferstockheader set tanggal=@tgl, keterangan=@ket, kodelokasi=@lok, tanggaledit=@tgledit, dlt='0' where kodetransfer=@kode", sqlConnection, transaction)
                    cmdUpdate.Parameters.AddWithValue("@kode", txtkodepo.Text)
                    cmdUpdate.Parameters.AddWithValue("@tgl", dttanggal.Value)
                    cmdUpdate.Parameters.AddWithValue("@ket", txtketerangan.Text)
                    cmdUpdate.Parameters.AddWithValue("@lok", kodeLokasi)
                    cmdUpdate.Parameters.AddWithValue("@tgledit", Format(Now, "yyyy-MM-dd"))
                    cmdUpdate.ExecuteNonQuery()
                End Using
            End If

            ' All existing detail rows for the code are removed and rewritten from the grid. Grid
            ' rows the user deleted therefore disappear, and the ids are regenerated on every
            ' save.
            Using cmdDeleteDetail As New MySqlCommand("delete from trtransferstockdetail where kodetransfer=@kode", sqlConnection, transaction)
                cmdDeleteDetail.Parameters.AddWithValue("@kode", txtkodepo.Text)
                cmdDeleteDetail.ExecuteNonQuery()
            End Using

            For i As Integer = 0 To viewDetail.DataRowCount - 1
                Dim kodeBarang As String = Convert.ToString(viewDetail.GetRowCellValue(i, "kodebarang"))
                Dim qty As Decimal = CDec(If(viewDetail.GetRowCellValue(i, "qty"), 0D))
                Dim satuan As String = Convert.ToString(viewDetail.GetRowCellValue(i, "satuan"))
                Dim harga As Decimal = CDec(If(viewDetail.GetRowCellValue(i, "harga"), 0D))
                Dim totalharga As Decimal = CDec(If(viewDetail.GetRowCellValue(i, "totalharga"), 0D))
                Dim konversi As Decimal = CDec(If(viewDetail.GetRowCellValue(i, "konversi"), 1D))
                Dim lokasiAsal As String = Convert.ToString(viewDetail.GetRowCellValue(i, "kodelokasi"))

                ' Rows with no item or a quantity of zero or less are skipped without any message.
                If String.IsNullOrWhiteSpace(kodeBarang) OrElse qty <= 0 Then Continue For

                ' A missing source location, or one equal to the destination (compared
                ' case-insensitively), throws. The throw aborts the whole save, and the message
                ' names the 1-based row.
                If String.IsNullOrWhiteSpace(lokasiAsal) Then
                    Throw New Exception("Lokasi asal pada baris " & (i + 1).ToString() & " belum diisi")
                End If

                If String.Equals(lokasiAsal, kodeLokasi, StringComparison.OrdinalIgnoreCase) Then
                    Throw New Exception("Lokasi asal dan tujuan pada baris " & (i + 1).ToString() & " tidak boleh sama")
                End If

                ' The row number is padded to five digits. For example, the third row gets
                ' kodebarang + code + "-O00003" here and "-I00003" for its incoming twin.
                Dim idKeluar As String = kodeBarang & txtkodepo.Text & "-O" & (i + 1).ToString("D5")
                Using cmdKeluar As New MySqlCommand("insert into trtransferstockdetail(kodetransfer, kodebarang, qty, satuan, harga, totalharga, konversi, kodelokasi, id) values(@kode, @barang, @qty, @sat, @harga, @total, @konv, @lok, @id)", sqlConnection, transaction)
                    cmdKeluar.Parameters.AddWithValue("@kode", txtkodepo.Text)
                    cmdKeluar.Parameters.AddWithValue("@barang", kodeBarang)
                    ' The outgoing half is stored with a negative quantity at the source location.
                    ' data_record selects exactly these rows when reopening.
                    cmdKeluar.Parameters.AddWithValue("@qty", -qty)
                    cmdKeluar.Parameters.AddWithValue("@sat", satuan)
                    cmdKeluar.Parameters.AddWithValue("@harga", harga)
                    cmdKeluar.Parameters.AddWithValue("@total", totalharga)
                    cmdKeluar.Parameters.AddWithValue("@konv", konversi)
                    cmdKeluar.Parameters.AddWithValue("@lok", lokasiAsal)
                    cmdKeluar.Parameters.AddWithValue("@id", idKeluar)
                    cmdKeluar.ExecuteNonQuery()
                End Using

                Dim idMasuk As String = kodeBarang & txtkodepo.Text & "-I" & (i + 1).ToString("D5")
                Using cmdMasuk As New MySqlCommand("insert into trtransferstockdetail(kodetransfer, kodebarang, qty, satuan, harga, totalharga, konversi, kodelokasi, id) values(@kode, @barang, @qty, @sat, @harga, @total, @konv, @lok, @id)", sqlConnection, transaction)
                    cmdMasuk.Parameters.AddWithValue("@kode", txtkodepo.Text)
                    cmdMasuk.Parameters.AddWithValue("@barang", kodeBarang)
                    cmdMasuk.Parameters.AddWithValue("@qty", qty)
                    cmdMasuk.Parameters.AddWithValue("@sat", satuan)
                    cmdMasuk.Parameters.AddWithValue("@harga", harga)
                    cmdMasuk.Parameters.AddWithValue("@total", totalharga)
                    cmdMasuk.Parameters.AddWithValue("@konv", konversi)
                    ' The incoming half uses the positive quantity, the same price and total, and
                    ' the header's destination location.
                    cmdMasuk.Parameters.AddWithValue("@lok", kodeLokasi)
                    cmdMasuk.Parameters.AddWithValue("@id", idMasuk)
                    cmdMasuk.ExecuteNonQuery()
                End Using
            Next

            ' The FIFO layers follow the goods: each row's source layers are consumed and the
            ' destination gets layers at the same cost. A shortage throws and rolls the save back.
            Using cmdFifo As New MySqlCommand("CALL sp_fifo_post_transfer_stock(@kode, @user)", sqlConnection, transaction)
                cmdFifo.Parameters.AddWithValue("@kode", txtkodepo.Text)
                ' A blank user code is sent as "SYSTEM". Otherwise the trimmed caption is sent.
                cmdFifo.Parameters.AddWithValue("@user", If(String.IsNullOrWhiteSpace(Form1.KODE.Caption), "SYSTEM", Form1.KODE.Caption.Trim()))
                cmdFifo.ExecuteNonQuery()
            End Using

            ' The commit comes before logging and printing, so those later steps cannot roll the
            ' transfer back.
            transaction.Commit()
            If headerBaru Then
                tambahtrhistori()
            Else
                edittrhistori()
            End If

            ' The saved code is placed in kodeprint before FCETAKBUKTITRANSFERSTOCK is shown
            ' modally. The list form is refreshed only after that dialog closes.
            kodeprint = txtkodepo.Text
            FCETAKBUKTITRANSFERSTOCK.ShowDialog()

            AccessControlHelper.RefreshOpenFormDataRecord(GetType(FLISTTRANSFERSTOCK))
            Me.Close()
        Catch ex As Exception
            Try
                ' The rollback has its own Try, so a failing rollback does not hide the original
                ' error shown next.
                If transaction IsNot Nothing Then transaction.Rollback()
            Catch
            End Try
            MsgBox(ex.ToString)
        Finally
            Try
                ' Disposing the transaction and calling TutupDB each have their own Try, so the
                ' connection is closed even after a failed save.
                If transaction IsNot Nothing Then transaction.Dispose()
            Catch
            End Try
            Try
                TutupDB()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Deletes a transfer for FLISTTRANSFERSTOCK on a connection of its own: the header and rows are
    ''' marked deleted and the FIFO posting is undone. Errors reach the caller.
    ''' </summary>
    Public Sub HapusTransferStockDokumen(kodeTransfer As String, userName As String)
        ' Koneksi.bacanote runs before Koneksi.konek is read for the connection string. The Using
        ' blocks close the connection even when the call throws.
        Koneksi.bacanote()
        Using conn As New MySqlConnection(Koneksi.konek)
            conn.Open()
            Using cmd As New MySqlCommand("CALL sp_fifo_delete_transfer_stock(@kode, @user)", conn)
                cmd.Parameters.AddWithValue("@kode", kodeTransfer)
                cmd.Parameters.AddWithValue("@user", userName)
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' The form closes only on Yes. Any other answer keeps the form open with its data intact.
        If CStr(MsgBox("Yakin Ingin Keluar Dari Transfer Stock?", MsgBoxStyle.YesNo, "Exit")) = vbYes Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Looks up mstutupbuku for the month ("MM", two digits) and four-digit year of the chosen
    ''' date. If a row exists, it warns and resets the date to Now. Assigning Now raises
    ''' ValueChanged again, so the current month is checked the same way. On Error Resume Next keeps
    ''' a query failure from stopping the form.
    ''' </summary>
    Private Sub dttanggal_ValueChanged(sender As Object, e As EventArgs) Handles dttanggal.ValueChanged
        On Error Resume Next
        If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then
            sqlReader.Close()
        End If

        bukaDB()

        sqlCommand.Connection = sqlConnection
        sqlCommand.CommandType = CommandType.Text
        sqlCommand.CommandText = "select * from mstutupbuku where bulan = @bulan and tahun = @tahun"
        sqlCommand.Parameters.Clear()
        sqlCommand.Parameters.AddWithValue("@bulan", Format(dttanggal.Value, "MM"))
        sqlCommand.Parameters.AddWithValue("@tahun", Format(dttanggal.Value, "yyyy"))
        sqlReader = sqlCommand.ExecuteReader
        sqlCommand.Parameters.Clear()

        If sqlReader.HasRows Then
            While sqlReader.Read
                MsgBox("Sudah Terdapat Tutup Buku", MsgBoxStyle.Information, "Perhatian")
                dttanggal.Value = Now
            End While
        End If

        If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then
            sqlReader.Close()
        End If
    End Sub

    ''' <summary>
    ''' Leaving the picker repeats the closed-period check, even when no value change was raised.
    ''' </summary>
    Private Sub dttanggal_Leave(sender As Object, e As EventArgs) Handles dttanggal.Leave
        dttanggal_ValueChanged(sender, e)
    End Sub

#End Region
End Class
