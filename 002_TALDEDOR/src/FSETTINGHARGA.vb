Imports System.ComponentModel
Imports System.Windows.Forms
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports MySql.Data.MySqlClient

''' <summary>
''' Shows one row per item unit for a price tier. Saving replaces each shown row's record in
''' msbarangkonversi for the selected tier, inside one transaction on a background thread.
''' </summary>
Public Class FSETTINGHARGA

    ' ================================================================
    '  FSETTINGHARGA
    '  PENJELASAN: Form untuk setting/ubah harga jual per paket harga.
    '  Menampilkan semua data barang (satu baris per satuan/konversi)
    '  dengan opsi ubah harga berdasarkan persen atau nominal rupiah.
    ' ================================================================

    ' ── STRUKTUR DATA SIMPAN ── '
    ' Data disiapkan di thread UI sebelum thread background dimulai
    ' agar tidak ada akses DataGridView dari thread background
    Private Structure SimpanRow
        ''' <summary>
        ''' Plain values copied from the grid on the UI thread, so DoWork never reads controls.
        ''' </summary>
        Public KodeBarang As String
        Public Satuan As String
        Public Konversi As Double
        Public Hb As Double
        Public HjBaru As Decimal
        Public KodeTingkat As String
        Public Id As String
        Public D1 As Decimal
        Public D2 As Decimal
        Public D3 As Decimal
        Public Pot As Decimal
    End Structure

    ' ── TOOLTIP UNTUK USER ('BEGINNER') ── '
    Private ReadOnly helperTip As New ToolTip()

    ' ── DATA ASLI DARI QUERY (untuk menghindari re-query saat filter) ── '
    Dim _dtAll As DataTable

    ' ── CONTROL FILTER UNTUK GRID FILTER (KATEGORI, MERK, SUPPLIER) ── '
    Private WithEvents cboKategori As New CheckedComboBoxEdit()
    Private WithEvents cboMerk As New CheckedComboBoxEdit()
    Private WithEvents cboSupplier As New CheckedComboBoxEdit()

    ''' <summary>
    ''' There is no cancellation; once started, the save always ends in a commit or a rollback.
    ''' </summary>
    Private WithEvents _bgSimpan As New BackgroundWorker() With {.WorkerReportsProgress = True, .WorkerSupportsCancellation = False}
    Private _lblProgress As Label 'panel proses


    ' ================================================================
    '  PANEL FILTER ATAS GRID
    '  PENJELASAN: Membuat panel horizontal di atas GridControl yang
    '  berisi tiga ComboBox filter: Kategori, Merk, dan Supplier.
    '  Panel ditempatkan penuh-lebar di bagian atas form (sementara).
    '  Nilai filter dimuat dinamis dari data yang sudah di-query.
    ' ================================================================
    Private Sub BuildFilterPanel()
        ' Buat panel dock di atas form
        Dim pnlFilter As New Panel() With {
            .Name = "pnlFilter",
            .Dock = DockStyle.Top,  ' Diganti ke top 'form'
            .Height = 52,  ' memberikan jarak dari panel nav ke filter
            .BackColor = Color.WhiteSmoke,
            .Padding = New Padding(6, 6, 6, 4)
        }

        ' Label + ComboBox Kategori
        Dim lblKat As New Label() With {.Text = "Kategori :", .AutoSize = True, .Location = New Point(8, 17)}
        cboKategori.Location = New Point(80, 13)
        cboKategori.Size = New Size(200, 22)

        ' Label + ComboBox Merk
        Dim lblMerk As New Label() With {.Text = "Merk :", .AutoSize = True, .Location = New Point(292, 17)}
        cboMerk.Location = New Point(338, 13)
        cboMerk.Size = New Size(200, 22)

        ' Label + ComboBox Supplier
        Dim lblSupp As New Label() With {.Text = "Supplier :", .AutoSize = True, .Location = New Point(552, 17)}
        cboSupplier.Location = New Point(615, 13)
        cboSupplier.Size = New Size(260, 22)

        ' Tombol Filter
        Dim btnFlt As New DevExpress.XtraEditors.SimpleButton() With {.Text = "FILTER"}
        btnFlt.Location = New Point(890, 11)
        btnFlt.Size = New Size(90, 28)
        AddHandler btnFlt.Click, AddressOf ApplyGridFilter

        ' Tambahkan semua kontrol ke panel
        pnlFilter.Controls.AddRange(New Control() {lblKat, cboKategori, lblMerk, cboMerk, lblSupp, cboSupplier, btnFlt})

        ' Tambahkan panel ke form dan geser posisi grid ke bawahnya
        Me.Controls.Add(pnlFilter)
        pnlFilter.BringToFront()

        ' Panel aslinya dok kiri (Panel1); karena itu disini panel ini didok atas dan digeser ke samping agar tidak "menimpa" Panel1
        pnlFilter.Dock = DockStyle.None
        pnlFilter.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        ' Panel1 stays docked left, so the filter panel starts at its right edge and spans the
        ' rest of the client width.
        Dim leftStart As Integer = Panel1.Right
        pnlFilter.Location = New Point(leftStart, 0)
        pnlFilter.Width = Me.ClientSize.Width - leftStart

        ' Lepas dock GridControl1 dan pakai Anchor,
        ' agar posisinya bisa dikendalikan secara manual
        GridControl1.Dock = DockStyle.None
        GridControl1.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        AdjustGridBounds()

        Me.PerformLayout()
    End Sub

    ' HELPER: geser GridControl1 ke bawah panel filter, ke kanan Panel1
    ' Agar letaknya tidak dobel
    Private Sub AdjustGridBounds()
        Dim pnlFilter As Panel = TryCast(Me.Controls("pnlFilter"), Panel)
        ' 52 matches the panel height set in BuildFilterPanel and is used before the panel exists.
        Dim filterBottom As Integer = If(pnlFilter IsNot Nothing, pnlFilter.Bottom, 52)
        Dim leftOffset As Integer = If(Panel1.Visible, Panel1.Right, 0)
        GridControl1.Location = New Point(leftOffset, filterBottom)
        GridControl1.Size = New Size(
            Me.ClientSize.Width - leftOffset,
            Me.ClientSize.Height - filterBottom)
    End Sub

    Private Sub FSETTINGHARGA_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' The panel does not exist until BuildFilterPanel runs, hence the null check.
        Dim pnlFilter As Panel = TryCast(Me.Controls("pnlFilter"), Panel)
        If pnlFilter IsNot Nothing Then
            Dim leftStart As Integer = Panel1.Right
            pnlFilter.Location = New Point(leftStart, 0)
            pnlFilter.Width = Me.ClientSize.Width - leftStart
        End If
        AdjustGridBounds()
    End Sub

    ' ================================================================
    '  LOAD DATA FILTER DARI DATA GRID
    '  PENJELASAN: Mengisi pilihan ComboBox filter berdasarkan hasil
    '  query terakhir yang tersimpan di _dtAll. Nilai yang tersedia
    '  menyesuaikan data yang sedang ditampilkan.
    ' ================================================================
    Private Sub LoadFilterItems()
        If _dtAll Is Nothing Then Exit Sub
        PopulateCheckedCombo(cboKategori, _dtAll, "kategori")
        PopulateCheckedCombo(cboMerk, _dtAll, "merk")
        PopulateCheckedCombo(cboSupplier, _dtAll, "namasupplier")
    End Sub

    ' HELPER: Isi CheckedComboBoxEdit dengan nilai distinct dari kolom datatable
    ' SEMUA item dicentang agar tampil sebagai "Semua" secara default
    Private Sub PopulateCheckedCombo(cbo As CheckedComboBoxEdit, dt As DataTable, field As String)
        cbo.Properties.Items.Clear()
        Dim distinctVals As List(Of String) = dt.AsEnumerable() _
            .Select(Function(r) Convert.ToString(r(field))) _
            .Distinct() _
            .OrderBy(Function(s) s) _
            .ToList()
        For Each v As String In distinctVals
            cbo.Properties.Items.Add(New CheckedListBoxItem(v, v, CheckState.Checked))
        Next
    End Sub

    ' HANDLER: kontrol filter
    ' PENJELASAN: Menerapkan filter berdasarkan nilai yang dicentang
    ' pada CheckedComboBoxEdit. Jika semua item dicentang, tidak ada filter.
    Private Sub ApplyGridFilter(sender As Object, e As EventArgs)
        If _dtAll Is Nothing Then Exit Sub
        Dim selKat As List(Of String) = GetCheckedValues(cboKategori)
        Dim selMerk As List(Of String) = GetCheckedValues(cboMerk)
        Dim selSupp As List(Of String) = GetCheckedValues(cboSupplier)


        Dim conditions As New List(Of String)
        ' A condition is added only when some but not all items are checked. With none checked the
        ' field is not filtered at all, the same as with all checked.
        If selKat.Count > 0 AndAlso selKat.Count < cboKategori.Properties.Items.Count _
            Then conditions.Add(BuildInFilter("kategori", selKat))
        If selMerk.Count > 0 AndAlso selMerk.Count < cboMerk.Properties.Items.Count _
            Then conditions.Add(BuildInFilter("merk", selMerk))
        If selSupp.Count > 0 AndAlso selSupp.Count < cboSupplier.Properties.Items.Count _
            Then conditions.Add(BuildInFilter("namasupplier", selSupp))

        ' With no conditions the joined string is empty, which clears the RowFilter.
        _dtAll.DefaultView.RowFilter = String.Join(" AND ", conditions)
        ' From here on the grid shows the filtered view, so DataRowCount in Button1 counts only
        ' the matching rows.
        GridControl1.DataSource = _dtAll.DefaultView
    End Sub

    ' HELPER: Ambil nilai yang dicentang dari CheckedComboBoxEdit
    Private Function GetCheckedValues(cbo As CheckedComboBoxEdit) As List(Of String)

        Dim result As New List(Of String)
        For Each itm As CheckedListBoxItem In cbo.Properties.Items
            If itm.CheckState = CheckState.Checked Then _
                result.Add(Convert.ToString(itm.Value))
        Next
        Return result
    End Function

    ' HELPER: Bangun ekspresi filter DataView
    ' Contoh: ([kategori] = 'A' OR [kategori] = 'B')
    Private Function BuildInFilter(field As String, values As List(Of String)) As String
        ' Single quotes are doubled for the DataView expression, e.g. O'Brien becomes 'O''Brien'.
        Dim parts = values.Select(Function(v) $"[{field}] = '{v.Replace("'", "''")}'")
        Return $"({String.Join(" OR ", parts)})"
    End Function

    ' ================================================================
    '  TAMPILAN USER-FRIENDLY
    '  PENJELASAN: Mengganti teks kontrol agar lebih mudah dipahami,
    '  memasang tooltip, dan menghubungkan input diskon massal.
    ' ================================================================
    Private Sub ApplyFriendlyUi()
        Me.Text = "SETTING HARGA PELANGGAN"
        Label1.Text = "PAKET HARGA"
        CheckBox1.Text = "Load paket harga tersimpan"
        Chpersen.Text = "Ubah berdasarkan persen (%)"
        chrupiah.Text = "Ubah berdasarkan nominal (Rp)"
        Button1.Text = "SIMPAN HARGA"
        Button2.Text = "TUTUP"
        Panel1.BackColor = Color.WhiteSmoke

        helperTip.SetToolTip(LookUpEdit1, "Pilih paket harga untuk pelanggan")
        helperTip.SetToolTip(Chpersen, "Naikkan / turunkan harga jual berdasarkan persen")
        helperTip.SetToolTip(chrupiah, "Tambah / kurangi harga jual dengan nilai Rupiah")
        helperTip.SetToolTip(Button1, "Simpan perubahan harga ke paket harga yang dipilih")

        ' Input diskon massal hanya aktif jika checkbox dicentang
        AddHandler chMassalDiskon.CheckedChanged, Sub(s, ev)
                                                      Dim aktif As Boolean = chMassalDiskon.Checked
                                                      txtD1.Enabled = aktif
                                                      txtD2.Enabled = aktif
                                                      txtD3.Enabled = aktif
                                                      txtPot.Enabled = aktif
                                                      ApplyMassalDiskonToGrid()
                                                  End Sub
        AddHandler txtD1.ValueChanged, Sub(s, ev) ApplyMassalDiskonToGrid()
        AddHandler txtD2.ValueChanged, Sub(s, ev) ApplyMassalDiskonToGrid()
        AddHandler txtD3.ValueChanged, Sub(s, ev) ApplyMassalDiskonToGrid()
        AddHandler txtPot.ValueChanged, Sub(s, ev) ApplyMassalDiskonToGrid()
    End Sub

    ' HELPER: aktifkan input persen/rupiah sesuai checkbox, reset ke 0 jika tidak dipakai
    Private Sub UpdateInputState()
        txtpersen.Enabled = Chpersen.Checked
        txtrupiah.Enabled = chrupiah.Checked
        ' Inputs whose checkbox is off are reset to 0. Button1 also treats them as 0 through the
        ' same checkboxes.
        If Not Chpersen.Checked Then
            txtpersen.Text = "0"
        End If
        If Not chrupiah.Checked Then
            txtrupiah.Text = "0"
        End If
    End Sub

    ' HELPER: muat grid dari paket harga terpilih atau dari harga standar
    Private Sub RefreshHargaSource()
        If CheckBox1.Checked Then
            data_record_paketharga()
            Exit Sub
        End If
        data_record()
    End Sub

    ' HELPER: tambah kolom diskon1..3 dan potongan di msbarangkonversi jika belum ada
    Private Sub EnsureDiskonColumns()
        Dim kolomDiskon() As String = {"diskon1", "diskon2", "diskon3", "potongan"}
        Try
            Using conn As New MySqlConnection(konek)
                conn.Open()
                For Each namaKolom As String In kolomDiskon
                    Dim jumlah As Object = Nothing
                    Using cekCmd As New MySqlCommand(
                    "SELECT COUNT(*) FROM information_schema.columns WHERE table_schema=DATABASE() AND table_name='msbarangkonversi' AND column_name=@col", conn)
                        cekCmd.Parameters.AddWithValue("@col", namaKolom)
                        jumlah = cekCmd.ExecuteScalar()
                    End Using
                    If Convert.ToInt32(jumlah) = 0 Then
                        Dim tipeKolom As String = If(namaKolom = "potongan", "DECIMAL(18,2)", "DECIMAL(5,2)")
                        ' Column names cannot be parameters, so they are formatted into the
                        ' statement. They come only from the fixed array above. DECIMAL(5,2) caps
                        ' each discount at 999.99; potongan gets DECIMAL(18,2).
                        Using alterCmd As New MySqlCommand(String.Format("ALTER TABLE msbarangkonversi ADD COLUMN {0} {1} NOT NULL DEFAULT 0", namaKolom, tipeKolom), conn)
                            alterCmd.ExecuteNonQuery()
                        End Using
                    End If
                Next
            End Using
        Catch ex As Exception
            ' Gagal menambah kolom tidak menghentikan pembukaan form
        End Try
    End Sub

    ' ================================================================
    '  KONFIGURASI TAMPILAN GRID
    '  PENJELASAN: Menset judul kolom, sembunyikan kolom teknis,
    '  terapkan format angka/rupiah, aktifkan warna baris genap/ganjil,
    '  dan beri warna highlight pada kolom yang bisa diedit.
    ' ================================================================
    Private Sub ConfigureGridView()
        With GridView1

            ' Sembunyikan Group Row / Panel Grup jika tidak diperlukan
            .OptionsView.ShowGroupPanel = False

            ' Warna baris bergantian
            .OptionsView.EnableAppearanceEvenRow = True
            .OptionsView.EnableAppearanceOddRow = True

            ' Matikan warna cell saat fokus (hilangkan warna Blue saat di-klik)
            .OptionsSelection.EnableAppearanceFocusedCell = False
        End With

        ' Kolom yang TIDAK bisa diedit (hanya referensi)
        Dim tidakDiedit() As String = {
            "kodebarang", "namabarang", "barcode",
            "kategori", "merk", "namasupplier",
            "jenis", "satuan", "konversi", "hb", "hj"
        }
        For Each colName As String In tidakDiedit
            Dim col = GridView1.Columns(colName)
            If col IsNot Nothing Then col.OptionsColumn.AllowEdit = False
        Next

        ' Kolom yang BOLEH diedit: harga, diskon, potongan
        Dim bisaDiedit() As String = {
            "harga", "diskon1", "diskon2", "diskon3", "potongan"
        }
        For Each colName As String In bisaDiedit
            Dim col = GridView1.Columns(colName)
            If col IsNot Nothing Then col.OptionsColumn.AllowEdit = True
        Next

        ' Kolom yang disembunyikan dari tampilan (data teknis)
        Dim disembunyikan() As String = {
            "kategori", "merk", "namasupplier", "barcode", "jenis", "hj"
        }
        For Each colName As String In disembunyikan
            Dim col = GridView1.Columns(colName)
            If col IsNot Nothing Then col.Visible = False
        Next

        ' Judul yang lebih menarik
        SetCaption("kodebarang", "Kode Barang")
        SetCaption("namabarang", "Nama Barang")
        SetCaption("kategori", "Kategori")
        SetCaption("merk", "Merek")
        SetCaption("namasupplier", "Supplier")
        SetCaption("jenis", "Jenis")
        SetCaption("satuan", "Satuan")
        SetCaption("konversi", "Konversi")
        SetCaption("hb", "Harga Beli")
        SetCaption("hj", "Harga Paket Lama")
        SetCaption("harga", "Harga Jual Baru")
        SetCaption("diskon1", "Diskon 1 (%)")
        SetCaption("diskon2", "Diskon 2 (%)")
        SetCaption("diskon3", "Diskon 3 (%)")
        SetCaption("potongan", "Potongan (Rp)")
        SetCaption("selisih", "Selisih Harga")

        Dim numCols() As String = {"hb", "hj", "harga", "diskon1", "diskon2", "diskon3", "potongan", "selisih"}
        For Each colName As String In numCols
            Dim col = GridView1.Columns(colName)
            If col IsNot Nothing Then
                col.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                col.DisplayFormat.FormatString = If(colName = "diskon1" OrElse colName = "diskon2" OrElse colName = "diskon3", "N2", "N2")
            End If
        Next

        ' Highlight kolom harga (harga jual baru) agar user tahu ini bisa diedit
        Dim colHj = GridView1.Columns("harga")
        If colHj IsNot Nothing Then
            colHj.AppearanceCell.BackColor = Color.FromArgb(255, 255, 204) ' kuning muda
        End If

        ' Warna kolom selisih sebagai referensi visual (kuning lembut)
        Dim colSelisih = GridView1.Columns("selisih")
        If colSelisih IsNot Nothing Then
            colSelisih.AppearanceCell.BackColor = Color.LemonChiffon
        End If

        ' Highlight kolom diskon agar mudah diisi
        Dim colD1 = GridView1.Columns("diskon1")
        If colD1 IsNot Nothing Then colD1.AppearanceCell.BackColor = Color.FromArgb(204, 255, 204)
        Dim colD2 = GridView1.Columns("diskon2")
        If colD2 IsNot Nothing Then colD2.AppearanceCell.BackColor = Color.FromArgb(204, 255, 204)
        Dim colD3 = GridView1.Columns("diskon3")
        If colD3 IsNot Nothing Then colD3.AppearanceCell.BackColor = Color.FromArgb(204, 255, 204)
        Dim colPot = GridView1.Columns("potongan")
        If colPot IsNot Nothing Then colPot.AppearanceCell.BackColor = Color.FromArgb(204, 255, 204)

        GridView1.BestFitColumns()
    End Sub

    Private Sub SetCaption(fieldName As String, caption As String)
        Dim col = GridView1.Columns(fieldName)
        If col IsNot Nothing Then col.Caption = caption
    End Sub

    ' HELPER: buat kolom unbound selisih jika belum ada
    Private Sub EnsureSelisihColumn()
        Dim col = GridView1.Columns.ColumnByFieldName("selisih")
        If col Is Nothing Then
            col = New DevExpress.XtraGrid.Columns.GridColumn()
            col.FieldName = "selisih"
            col.Caption = "Selisih Harga"
            col.UnboundType = DevExpress.Data.UnboundColumnType.Decimal
            ' Ekspresi: harga jual baru dikurangi harga jual lama
            col.UnboundExpression = "[harga] - [hj]"
            GridView1.Columns.Add(col)
        End If
        ' The value is computed from other columns, so it is read-only.
        col.OptionsColumn.AllowEdit = False
        col.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        col.DisplayFormat.FormatString = "N2"
        col.AppearanceCell.BackColor = Color.LemonChiffon
        ' A large index places the column last.
        col.VisibleIndex = 999
    End Sub


    Sub isilookupmerk()
        Dim dttingkat As New DataTable
        Try
            bukaDB()
            tabel = "SELECT kodetingkat, tingkatharga, persen FROM mstingkatharga WHERE dlt='0' ORDER BY kodetingkat"
            Using myAdapter As New MySqlDataAdapter(tabel, sqlConnection)
                myAdapter.Fill(dttingkat)
            End Using
        Catch ex As Exception
            MsgBox(ex.ToString)
            Exit Sub
        End Try

        With LookUpEdit1
            .Properties.DataSource = Nothing
            .Properties.DataSource = dttingkat
            .Properties.ValueMember = dttingkat.Columns(0).ColumnName
            .Properties.DisplayMember = dttingkat.Columns(1).ColumnName
            .Properties.AutoSearchColumnIndex = 1
            .Properties.BestFitMode = BestFitMode.BestFitResizePopup
            .Properties.BestFit()
        End With

        If sqlReader IsNot Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If

        ' Selecting the first tier fires EditValueChanged, which reloads the grid for that tier.
        LookUpEdit1.ItemIndex = 0
    End Sub


    ' shortcut untuk load data yang lebih praktis
    Sub data_record_paketharga()
        LoadGrid(LookUpEdit1.EditValue)
    End Sub

    Sub data_record()
        ' This load ignores the lookup, but Button1 saves into the tier selected in LookUpEdit1.
        ' With CheckBox1 unchecked, the rows shown for T00001 are written, with their adjustments,
        ' into the selected tier.
        LoadGrid("T00001")
    End Sub


    ' HELPER FUNC: Jalanin query buat load/refresh grid
    ' Lebih efisien daripada copy-paste query di tiap tingkat load data context
    Private Sub LoadGrid(kodetingkat As String)
        Try
            Using conn As New MySqlConnection(konek)
                conn.Open()
                ' The inner join keeps only items that already have a unit row in tier @kt. Items
                ' without one do not appear and cannot be priced here. hj and harga start from the
                ' same value, so selisih is 0 until harga is edited. Units with konversi below 1
                ' are excluded, and each item's units are listed with the smallest konversi first.
                Dim q As String =
            "SELECT " &
            "  b.kodebarang AS kodebarang, " &
            "  b.namabarang AS namabarang, " &
            "  b.barcode, " &
            "  k2.kategori AS kategori, " &
            "  mk.merk AS merk, " &
            "  sp.namasupplier AS namasupplier, " &
            "  b.jenis, " &
            "  mk2.satuan AS satuan, " &
            "  mk2.konversi AS konversi, " &
            "  mk2.hbkonversi AS hb, " &
            "  IFNULL(m.hjkonversi, mk2.hjkonversi) AS hj, " &
            "  IFNULL(m.hjkonversi, mk2.hjkonversi) AS harga, " &
            "  IFNULL(m.diskon1, 0) AS diskon1, " &
            "  IFNULL(m.diskon2, 0) AS diskon2, " &
            "  IFNULL(m.diskon3, 0) AS diskon3, " &
            "  IFNULL(m.potongan, 0) AS potongan " &
            "FROM msbarang b " &
            "INNER JOIN msbarangkonversi mk2 " &
            "  ON mk2.kodebarang = b.kodebarang " &
            "AND mk2.kodetingkat = @kt " &
            "AND (mk2.dlt IS NULL OR mk2.dlt = '0') " &
            "LEFT JOIN mskategori k2 ON k2.kodekategori = b.kodekategori " &
            "LEFT JOIN msmerk mk ON mk.kodemerk = b.kodemerk " &
            "LEFT JOIN mssupplier sp ON sp.kodesupplier = b.kodesupplier " &
            "LEFT JOIN msbarangkonversi m " &
            "  ON m.kodebarang = b.kodebarang AND m.satuan = mk2.satuan AND m.kodetingkat = @kt " &
            "  AND (m.dlt IS NULL OR m.dlt = '0') " &
            "WHERE b.aktif = 'AKTIF' " &
            "AND (b.dlt IS NULL OR b.dlt = '0') " &
            "AND mk2.konversi >= 1 " &
            "ORDER BY b.kodebarang, mk2.konversi ASC"
                Using da As New MySqlDataAdapter(q, conn)
                    da.SelectCommand.Parameters.AddWithValue("@kt", kodetingkat)
                    _dtAll = New DataTable()
                    da.Fill(_dtAll)
                    ' Bound to the table itself until a filter is applied; ApplyGridFilter then
                    ' binds its DefaultView.
                    GridControl1.DataSource = _dtAll
                End Using
            End Using
            ' ConfigureGridView looks columns up by field name, so they must already exist from
            ' the binding above. The selisih column is added first so its caption and format are
            ' applied too.
            EnsureSelisihColumn()
            ConfigureGridView()
            ' The filter lists are rebuilt from the new table with everything checked, so any
            ' earlier filter selection is dropped on each reload.
            LoadFilterItems()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ' HANDLER: Fungsi standar main
    ' Toolbar keluar: konfirmasi dulu sebelum menutup form
    Private Sub brkeluar_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles brkeluar.ItemClick
        If MsgBox("Apakah Anda Ingin Keluar?", MsgBoxStyle.YesNo, "Perhatian") = MsgBoxResult.Yes Then
            Me.Close()
        End If
    End Sub

    ' ================================================================
    '  HANDLER LOAD FORM
    '  PENJELASAN: Menginisialisasi UI: tampilan friendly, load lookup
    '  paket harga, filter grid & data grid. Alurnya:
    '  1. ApplyFriendlyUi   — tata letak & makna UI
    '  2. EnsureDiskonColumns - pastikan kolom diskon ada di DB
    '  3. BuildFilterPanel  — panel filter di atas grid
    '  4. data_record       — load data barang ke grid
    '  5. isilookupmerk     — load paket harga ke lookup
    '  6. UpdateInputState  — sesuaikan enable/disable input
    ' ================================================================
    Private Sub FSETTINGHARGA_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ApplyFriendlyUi()  ' method buat tampilan user-friendly
        ' This must run before the first LoadGrid, because that query selects m.diskon1..3 and
        ' m.potongan. Without those columns the load fails with a message box.
        EnsureDiskonColumns()  ' Tambah kolom diskon di tabel yang sudah ada, sama seperti tingkat harga
        BuildFilterPanel()
        ' The grid loads twice at startup. It loads here with T00001, then again when
        ' isilookupmerk selects the first tier and EditValueChanged calls RefreshHargaSource. That
        ' event also copies the tier's persen into txtpersen, and UpdateInputState then resets it
        ' to 0 unless Chpersen is checked.
        data_record()
        isilookupmerk()
        UpdateInputState()
    End Sub

    ' ================================================================
    '  LOOKUP PAKET HARGA BERUBAH
    '  PENJELASAN: Saat pilihan paket harga berubah, persen dari
    '  paket tersebut diambil lalu grid di-refresh dengan harga
    '  dari paket yang baru dipilih.
    ' ================================================================
    Private Sub LookUpEdit1_EditValueChanged(sender As Object, e As EventArgs) Handles LookUpEdit1.EditValueChanged
        Try
            ' persen is the third column of the tier query. A failure reading it is ignored, and
            ' the grid still refreshes.
            Dim persenValue = LookUpEdit1.GetColumnValue("persen")
            If persenValue IsNot Nothing Then
                txtpersen.Text = persenValue.ToString()
            End If
        Catch
        End Try
        RefreshHargaSource()
    End Sub

    ' TOOGLE pilihan simpan menjadi paket harga atau update berdasarkan paket harga tertentu atau yang ditampilkan
    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        RefreshHargaSource()
    End Sub
    Private Sub Chpersen_CheckedChanged(sender As Object, e As EventArgs) Handles Chpersen.CheckedChanged
        UpdateInputState()
    End Sub
    Private Sub chrupiah_CheckedChanged(sender As Object, e As EventArgs) Handles chrupiah.CheckedChanged
        UpdateInputState()
    End Sub

    ' HANDLER: tombol Keluar
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        If MsgBox("Apakah Anda Ingin Keluar?", MsgBoxStyle.YesNo, "Exit") = MsgBoxResult.Yes Then
            Me.Close()
        End If
    End Sub

    ' HANDLER: BINDING TOOLBAR BUAT EXPORT EXCEL
    Private Sub brexport_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles brexport.ItemClick
        GridControl1.ShowRibbonPrintPreview()
    End Sub

    ' ================================================================
    '  FORMAT INPUT RUPIAH (TextChanged)
    '  PENJELASAN: Menambahkan tampilan ribuan secara otomatis saat
    '  user mengetik di textbox nilai nominal. Posisi kursor
    '  dipertahankan agar tidak loncat ke akhir.
    ' ================================================================
    Private Sub txtrupiah_TextChanged(sender As Object, e As EventArgs) Handles txtrupiah.TextChanged
        On Error Resume Next
        ' An emptied box becomes "0" so CDbl and the later CDec always have a number to parse.
        If txtrupiah.Text = "" Then txtrupiah.Text = "0"
        If Len(txtrupiah.Text) > 0 Then
            ' Reassigning Text here raises TextChanged again, so the handler runs on its own
            ' output. Text that CDbl cannot parse is skipped by On Error Resume Next and stays as
            ' typed.
            txtrupiah.Text = FormatNumber(CDbl(txtrupiah.Text), 0)
            Dim posisi = txtrupiah.SelectionStart
            ' SelectionStart is read after Text has been reassigned; a value of 0 moves the caret
            ' to the end.
            txtrupiah.SelectionStart = If(posisi = 0, Len(txtrupiah.Text), posisi)
            txtrupiah.SelectionLength = 0
        End If
    End Sub

    ' ================================================================
    '  FORMAT INPUT PERSEN (TextChanged)
    '  PENJELASAN: Sama seperti format rupiah, tapi untuk input persen.
    ' ================================================================
    Private Sub txtpersen_TextChanged(sender As Object, e As EventArgs) Handles txtpersen.TextChanged
        On Error Resume Next
        If txtpersen.Text = "" Then txtpersen.Text = "0"
        If Len(txtpersen.Text) > 0 Then
            ' Reassigning Text raises TextChanged again, and unparseable text is left as typed,
            ' the same as in the amount box.
            If Not txtpersen.Text.Contains(Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator) Then txtpersen.Text = FormatNumber(CDbl(txtpersen.Text), 0)
            Dim posisi = txtpersen.SelectionStart
            txtpersen.SelectionStart = If(posisi = 0, Len(txtpersen.Text), posisi)
            txtpersen.SelectionLength = 0
        End If
    End Sub

    ' ================================================================
    '  PANEL1 PAINT
    '  PENJELASAN: Handler kosong, tidak menggambar apa pun.
    ' ================================================================
    Private Sub Panel1_Paint(sender As Object, e As PaintEventArgs) Handles Panel1.Paint
    End Sub

    ' HANDLER TOOLBAR: SIMPAN
    ' PENJELASAN: Tidak melakukan apa pun; penyimpanan lewat tombol SIMPAN di panel.
    Private Sub brsimpan_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles brsimpan.ItemClick

    End Sub


    ' ================================================================
    '  TAMBAH LOG HISTORI PENGGUNA
    '  PENJELASAN: Mencatat aktivitas ubah harga ke tabel log xyz.
    ' ================================================================
    Sub trhistori()
        ' A MySQL connection allows only one open reader. Any reader left on the shared
        ' sqlConnection is closed before this command uses it.
        If sqlReader IsNot Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
        Try
            sqlCommand = New MySqlCommand(
                "INSERT xyz (kodepengguna, namapengguna, kodetransaksi, " &
                "status, jumlahedit, tanggal) " &
                "VALUES(@kode,@nama,'UBAH HARGA','SIMPAN',0,@tgl)",
                sqlConnection)
            sqlCommand.Parameters.AddWithValue("@kode", Form1.KODE.Caption)
            sqlCommand.Parameters.AddWithValue("@nama", Form1.NAMA.Caption)
            ' Local time, sent as text in MySQL datetime layout.
            sqlCommand.Parameters.AddWithValue("@tgl", Format(Now, "yyyy-MM-dd HH:mm:ss"))
            sqlReader = sqlCommand.ExecuteReader()
            sqlReader.Read()
        Catch ex As Exception
            ' Histori gagal dicatat tidak menghentikan alur utama
        End Try
        If sqlReader IsNot Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
    End Sub


    '########################
    'UBAH SEMUA DATA ASLI

    Dim id As String
    Dim hargaVal As Decimal
    ''' <summary>
    ''' This is a form-level field, overwritten on each Button1 click before use.
    ''' </summary>
    Dim persenVal As Decimal
    Dim rupiahVal As Decimal

    ' HANDLER TOMBOL: SIMPAN
    ' PENJELASAN: Menyiapkan data grid dulu di thread UI (tanpa query),
    ' lalu menjalankan seluruh proses INSERT/DELETE di BackgroundWorker
    ' agar UI tidak freeze. Progress ditampilkan di label Panel1.
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim kodeTingkat As String = LookUpEdit1.EditValue

        ' Saving is refused when no tier is selected.
        If String.IsNullOrWhiteSpace(kodeTingkat) Then
            MsgBox("Pilih paket harga terlebih dahulu.", MsgBoxStyle.Information, "Informasi")
            Exit Sub
        End If

        If MsgBox("Simpan harga ke paket [" & LookUpEdit1.Text & "]?", MsgBoxStyle.YesNo, "Konfirmasi") <> MsgBoxResult.Yes Then
            Exit Sub
        End If

        If (Chpersen.Checked AndAlso Not IsNumeric(txtpersen.Text)) OrElse (chrupiah.Checked AndAlso Not IsNumeric(txtrupiah.Text)) Then
            MsgBox("Nilai persen / nominal tidak valid.", MsgBoxStyle.Information, "Informasi")
            Exit Sub
        End If

        ' Ambil input rate perubahan dari UI (thread aman — kita di UI thread)
        persenVal = If(Chpersen.Checked, CDec(txtpersen.Text), 0D)
        rupiahVal = If(chrupiah.Checked, CDec(txtrupiah.Text), 0D)

        ' Siapkan seluruh data dari grid di thread UI — tidak ada query di sini
        Dim kiriman As New List(Of SimpanRow)()
        ' Only rows currently in the view are collected. Rows hidden by the filter panel's
        ' RowFilter are not saved and keep their stored prices.
        For i = 0 To GridView1.DataRowCount - 1
            Dim kb As String = ""
            Dim colKb = GridView1.Columns("kodebarang")
            If colKb IsNot Nothing Then kb = Convert.ToString(GridView1.GetRowCellValue(i, colKb)).Trim()
            If String.IsNullOrWhiteSpace(kb) Then kb = Microsoft.VisualBasic.Left(Convert.ToString(GridView1.GetRowCellValue(i, "kodebarang")), 10).Trim()

            ' get value per baris dri grid
            Dim satuan As String = Convert.ToString(GridView1.GetRowCellValue(i, "satuan"))
            Dim konversi As Double = CDbl(GridView1.GetRowCellValue(i, "konversi"))
            Dim hb As Double = CDbl(GridView1.GetRowCellValue(i, "hb"))
            ' The base is the editable harga column, not hj, so manual edits in the grid carry
            ' into the formula before the percent and amount are applied.
            Dim hjLama As Decimal = CDec(GridView1.GetRowCellValue(i, "harga"))

            ' Jika chMassalDiskon dicentang gunakan nilai massal, kalau tidak gunakan nilai dari grid
            Dim d1 As Decimal = If(chMassalDiskon.Checked, txtD1.Value, CDec(GridView1.GetRowCellValue(i, "diskon1")))
            Dim d2 As Decimal = If(chMassalDiskon.Checked, txtD2.Value, CDec(GridView1.GetRowCellValue(i, "diskon2")))
            Dim d3 As Decimal = If(chMassalDiskon.Checked, txtD3.Value, CDec(GridView1.GetRowCellValue(i, "diskon3")))
            Dim pot As Decimal = If(chMassalDiskon.Checked, txtPot.Value, CDec(GridView1.GetRowCellValue(i, "potongan")))

            ' Kalkulasi harga baru (persen dulu, lalu rupiah)
            Dim hjBaru As Decimal = ((100 + persenVal) / 100) * hjLama + rupiahVal

            kiriman.Add(New SimpanRow With {
            .KodeBarang = kb, .Satuan = satuan, .Konversi = konversi,
            .Hb = hb, .HjBaru = hjBaru, .KodeTingkat = kodeTingkat,
            .Id = kb & "-" & satuan.Trim() & "-" & kodeTingkat.Trim(),
            .D1 = d1, .D2 = d2, .D3 = d3, .Pot = pot
        })
        Next

        ' Nonaktifkan kontrol & tampilkan panel proses sebelum background thread jalan
        Button1.Enabled = False
        Button2.Enabled = False
        ' The label is created once and reused on later saves, docked to the bottom of Panel1.
        If _lblProgress Is Nothing Then
            _lblProgress = New Label() With {
            .AutoSize = False,
            .TextAlign = Drawing.ContentAlignment.MiddleCenter,
            .Font = New Drawing.Font("Segoe UI", 9, Drawing.FontStyle.Bold),
            .ForeColor = Drawing.Color.DarkBlue,
            .BackColor = Drawing.Color.WhiteSmoke,
            .Dock = DockStyle.Bottom,
            .Height = 26
        }
            Panel1.Controls.Add(_lblProgress)
        End If
        _lblProgress.Text = "Menyimpan 0 / " & kiriman.Count & " ..."
        _lblProgress.Visible = True

        ' Eksekusi di background thread — semua query ada di sini
        _bgSimpan.RunWorkerAsync(kiriman)
    End Sub

    ' BACKGROUND WORKER: DoWork
    ' Thread background: semua koneksi DB + query DELETE/INSERT ada di sini
    Private Sub _bgSimpan_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles _bgSimpan.DoWork
        Dim kiriman As List(Of SimpanRow) = CType(e.Argument, List(Of SimpanRow))
        Dim total As Integer = kiriman.Count
        Dim pesan As String = ""

        Try
            Using conn As New MySqlConnection(konek)
                conn.Open()

                ' Cek sekali apakah kolom diskon ada, pakai lagi di semua iterasi
                Dim kolumDiskonAda As Boolean = False
                Using cekCmd As New MySqlCommand(
                "SELECT COUNT(*) FROM information_schema.columns WHERE table_schema=DATABASE() AND table_name='msbarangkonversi' AND column_name='diskon1'", conn)
                    kolumDiskonAda = Convert.ToInt32(cekCmd.ExecuteScalar()) > 0
                End Using

                ' Only diskon1 is checked, and its presence is taken to mean all four discount
                ' columns exist. The column list must match the parameters added below.
                Dim sqlIns As String = If(kolumDiskonAda,
                "INSERT INTO msbarangkonversi(kodebarang,satuan,konversi,hbkonversi,hjkonversi,kodetingkat,ID,diskon1,diskon2,diskon3,potongan) VALUES(@kb,@st,@kv,@hb,@hj,@kt,@id,@d1,@d2,@d3,@pot)",
                "INSERT INTO msbarangkonversi(kodebarang,satuan,konversi,hbkonversi,hjkonversi,kodetingkat,ID) VALUES(@kb,@st,@kv,@hb,@hj,@kt,@id)")

                ' One transaction covers the whole batch, so either every row is replaced or, on
                ' the first error, none are.
                Using trx As MySqlTransaction = conn.BeginTransaction()
                    Try
                        For j = 0 To kiriman.Count - 1
                            Dim row = kiriman(j)

                            ' Hapus ID lama dulu agar tidak ada duplikat
                            Using hapusCmd As New MySqlCommand(
                            "DELETE FROM msbarangkonversi WHERE kodebarang=@kb AND satuan=@st AND kodetingkat=@kt", conn, trx)
                                hapusCmd.Parameters.AddWithValue("@kb", row.KodeBarang)
                                hapusCmd.Parameters.AddWithValue("@st", row.Satuan)
                                hapusCmd.Parameters.AddWithValue("@kt", row.KodeTingkat)
                                hapusCmd.ExecuteNonQuery()
                            End Using

                            ' Insert data baru sesuai perubahan harga
                            Using insCmd As New MySqlCommand(sqlIns, conn, trx)
                                insCmd.Parameters.AddWithValue("@kb", row.KodeBarang)
                                insCmd.Parameters.AddWithValue("@st", row.Satuan)
                                insCmd.Parameters.AddWithValue("@kv", row.Konversi)
                                insCmd.Parameters.AddWithValue("@hb", row.Hb)
                                insCmd.Parameters.AddWithValue("@hj", row.HjBaru)
                                insCmd.Parameters.AddWithValue("@kt", row.KodeTingkat)
                                insCmd.Parameters.AddWithValue("@id", row.Id)
                                If kolumDiskonAda Then
                                    insCmd.Parameters.AddWithValue("@d1", row.D1)
                                    insCmd.Parameters.AddWithValue("@d2", row.D2)
                                    insCmd.Parameters.AddWithValue("@d3", row.D3)
                                    insCmd.Parameters.AddWithValue("@pot", row.Pot)
                                End If
                                insCmd.ExecuteNonQuery()
                            End Using

                            ' Laporkan progress tiap 50 baris agar tidak terlalu sering update UI
                            If (j + 1) Mod 50 = 0 OrElse j = kiriman.Count - 1 Then
                                ' Example: 120 rows report at 50 (42%), 100 (83%) and 120 (100%).
                                ' With an empty list the loop never runs, so there is no division
                                ' by zero, and the empty transaction is committed.
                                Dim pct As Integer = CInt((j + 1) / total * 100)
                                _bgSimpan.ReportProgress(pct, $"Menyimpan {j + 1} / {total} ...")
                            End If
                        Next
                        trx.Commit()
                    Catch exTrx As Exception
                        trx.Rollback()
                        pesan = exTrx.Message
                    End Try
                End Using
            End Using
        Catch ex As Exception
            ' This also catches failures outside the transaction block, such as opening the
            ' connection or the column check.
            pesan = "Koneksi gagal: " & ex.Message
        End Try

        e.Result = pesan
    End Sub

    ' BACKGROUND WORKER: ProgressChanged
    ' Callback di thread UI: update label progress
    Private Sub _bgSimpan_ProgressChanged(sender As Object, e As System.ComponentModel.ProgressChangedEventArgs) Handles _bgSimpan.ProgressChanged
        If _lblProgress IsNot Nothing Then
            _lblProgress.Text = Convert.ToString(e.UserState)
        End If
    End Sub

    ' BACKGROUND WORKER: RunWorkerCompleted
    ' Callback thread UI: reset tampilan tombol, tampilkan pesan hasil
    Private Sub _bgSimpan_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles _bgSimpan.RunWorkerCompleted
        ' Aktifkan kembali tombol-tombol yang dinonaktifkan saat proses berjalan
        Button1.Enabled = True
        Button2.Enabled = True
        If _lblProgress IsNot Nothing Then _lblProgress.Visible = False

        Dim pesanErr As String = Convert.ToString(e.Result)
        ' DoWork returns an empty string on success. Convert.ToString also turns Nothing into an
        ' empty string, so that counts as success too.
        If String.IsNullOrEmpty(pesanErr) Then
            ' Berhasil: catat log histori dan refresh grid dari database
            trhistori()
            MsgBox("Harga berhasil disimpan.", MsgBoxStyle.Information, "Selesai")
            ' Reloading from the database sets hj to the saved price, so selisih returns to 0.
            LoadGrid(LookUpEdit1.EditValue)
        Else
            MsgBox("Gagal simpan: " & pesanErr, MsgBoxStyle.Critical, "Error")
        End If
    End Sub





    ' ================================================================
    '  DISKON MASSAL: TERAPKAN KE SEMUA BARIS
    '  Saat checkbox dicentang, semua nilai diskon di datasource (_dtAll)
    '  diset ke nilai massal sehingga GridControl dan proses simpan
    '  menggunakan nilai massal secara konsisten.
    ' ================================================================
    Private Sub ApplyMassalDiskonToGrid()
        ' This writes into every row of _dtAll, including rows hidden by the filter. Unchecking
        ' does not restore the earlier values; only a reload does.
        If _dtAll Is Nothing OrElse Not chMassalDiskon.Checked Then Exit Sub
        Dim d1 As Decimal = txtD1.Value
        Dim d2 As Decimal = txtD2.Value
        Dim d3 As Decimal = txtD3.Value
        Dim pot As Decimal = txtPot.Value
        For Each row As DataRow In _dtAll.Rows
            row("diskon1") = d1
            row("diskon2") = d2
            row("diskon3") = d3
            row("potongan") = pot
        Next
        GridView1.RefreshData()
    End Sub
End Class
