' Loads a user's per-form and per-module view rights from two MySQL tables, fills in implied
' rights, and shows or hides ribbon buttons and pages to match; MUNCULTOMBOL runs the load and
' then the apply step for the user code in KODE. The form's load handler starts the menu with the
' ribbon disabled, sets up header and status-bar items, shows FLOGIN as an MDI child and loads
' shared settings. The item-creating helpers check a field first, so repeat calls add nothing. The
' journal, cash and project menu policy runs on load and again after every rights pass, so those
' items stay hidden. A close-time check counts sales lines whose hbkonversi differs from their
' FIFO cost per unit.
Imports System.Drawing.Drawing2D
Imports System.IO
Imports DevExpress.XtraBars.Navigation
Imports BarItem = DevExpress.XtraBars.BarItem
Imports DevExpress.XtraCharts
Imports DevExpress.XtraBars.Ribbon
Imports MySql.Data.MySqlClient
Imports TALDEDOR.PublicClass

Partial Public Class Form1
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    ''' <summary>
    ''' Folds module aliases into one key so the ribbon page lookup finds them. For example "
    ''' keuangan " is trimmed and uppercased to "KEUANGAN" and returns "AKUNTANSI". Unknown names
    ''' come back trimmed and uppercased, and Nothing becomes an empty string.
    ''' </summary>
    Private Function NormalizeModuleAccessName(moduleName As String) As String
        Dim key As String = (If(moduleName, "")).Trim().ToUpperInvariant()
        Select Case key
            Case "MASTER", "DATA"
                Return "DATA"
            Case "MANAJEMEN", "MANAJEMEN STOCK"
                Return "MANAJEMEN STOCK"
            Case "KEUANGAN", "AKUNTANSI"
                Return "AKUNTANSI"
            Case "SETUP", "PENGATURAN"
                Return "PENGATURAN"
            Case "TUTUPBUKU", "INTERNAL"
                Return "INTERNAL"
            Case Else
                Return key
        End Select
    End Function

    ''' <summary>
    ''' Returns (form rights, module rights), both keyed case-insensitively. A blank user code
    ''' returns two empty dictionaries without opening the database. On an error the message is
    ''' shown and whatever rows were read so far are returned, so the rights can be partial. The
    ''' connection is closed in Finally either way.
    ''' </summary>
    Private Function LoadHakAccessDataForUser(kodePengguna As String) As Tuple(Of Dictionary(Of String, Integer), Dictionary(Of String, Integer))
        Dim hak As New Dictionary(Of String, Integer)(StringComparer.OrdinalIgnoreCase)
        Dim hakModul As New Dictionary(Of String, Integer)(StringComparer.OrdinalIgnoreCase)
        Dim userKey As String = (If(kodePengguna, "")).Trim()

        If String.IsNullOrWhiteSpace(userKey) Then Return Tuple.Create(hak, hakModul)

        Try
            bukaDB()

            ' Grouping by the trimmed name with MIN means duplicate rows for one form deny it if
            ' any row denies it: LIHAT values 1 and 0 give 0. A NULL LIHAT counts as 0.
            Dim sqlForm As String = "SELECT TRIM(FORM) AS FORM, MIN(IFNULL(LIHAT,0)) AS LIHAT FROM tr_form_akses WHERE kodepengguna = @u GROUP BY TRIM(FORM)"
            Using cmdForm As New MySqlCommand(sqlForm, sqlConnection)
                cmdForm.CommandTimeout = LoginStepCommandTimeoutSeconds
                cmdForm.Parameters.AddWithValue("@u", userKey)
                Using rd As MySqlDataReader = cmdForm.ExecuteReader()
                    Do While rd.Read()
                        ' The dictionary ignores case, so two returned names that differ only in
                        ' case share one key, and the row read later wins.
                        Dim formName As String = Convert.ToString(rd("FORM")).Trim()
                        Dim allow As Integer = If(IsDBNull(rd("LIHAT")), 0, CInt(rd("LIHAT")))
                        hak(formName) = allow
                    Loop
                End Using
            End Using

            ' After normalization, aliases are merged with Math.Max, the opposite of the per-name
            ' MIN. For example MASTER=0 and DATA=1 both become DATA and give 1.
            Dim sqlModul As String = "SELECT TRIM(MODUL) AS MODUL, MIN(IFNULL(LIHAT,0)) AS LIHAT FROM modul_akses WHERE kodepengguna = @u GROUP BY TRIM(MODUL)"
            Using cmdModul As New MySqlCommand(sqlModul, sqlConnection)
                cmdModul.CommandTimeout = LoginStepCommandTimeoutSeconds
                cmdModul.Parameters.AddWithValue("@u", userKey)
                Using rd As MySqlDataReader = cmdModul.ExecuteReader()
                    Do While rd.Read()
                        Dim moduleName As String = NormalizeModuleAccessName(Convert.ToString(rd("MODUL")))
                        Dim allow As Integer = If(IsDBNull(rd("LIHAT")), 0, CInt(rd("LIHAT")))
                        If hakModul.ContainsKey(moduleName) Then
                            hakModul(moduleName) = Math.Max(hakModul(moduleName), allow)
                        Else
                            hakModul(moduleName) = allow
                        End If
                    Loop
                End Using
            End Using
        Catch ex As Exception
            ' The error is only reported. The caller still applies the dictionaries, which may be
            ' empty or partial, so items with no right are hidden.
            MsgBox("Gagal memuat hak akses pengguna: " & ex.Message, MsgBoxStyle.Exclamation)
        Finally
            TutupDB()
        End Try

        Return Tuple.Create(hak, hakModul)
    End Function

    ''' <summary>
    ''' Expands implied rights in the given dictionaries, which are changed in place, then sets
    ''' every mapped item. A Nothing argument becomes an empty dictionary, so everything is hidden
    ''' unless the user is OWNER.
    ''' </summary>
    Private Sub ApplyHakAksesToUi(hak As Dictionary(Of String, Integer), hakModul As Dictionary(Of String, Integer))
        If hak Is Nothing Then hak = New Dictionary(Of String, Integer)(StringComparer.OrdinalIgnoreCase)
        If hakModul Is Nothing Then hakModul = New Dictionary(Of String, Integer)(StringComparer.OrdinalIgnoreCase)

        ' A missing ALL PENJUALAN copies LAPORAN PENJUALAN. An explicit row always takes
        ' precedence.
        If Not hak.ContainsKey("ALL PENJUALAN") AndAlso hak.ContainsKey("LAPORAN PENJUALAN") Then
            hak("ALL PENJUALAN") = hak("LAPORAN PENJUALAN")
        End If

        ' The first key found, in the order JURNAL TRANSAKSI, CEK JURNAL EXPERT, HAK AKSES
        ' AKUNTANSI, gives one value that overwrites all four journal keys. For example JURNAL
        ' TRANSAKSI=0 with CEK JURNAL EXPERT=1 sets all four to 0.
        Dim akuntansiAccess As Integer? = Nothing
        Dim akseskhusus As Integer
        If hak.TryGetValue("JURNAL TRANSAKSI", akseskhusus) Then
            akuntansiAccess = akseskhusus
        ElseIf hak.TryGetValue("CEK JURNAL EXPERT", akseskhusus) Then
            akuntansiAccess = akseskhusus
        ElseIf hak.TryGetValue("HAK AKSES AKUNTANSI", akseskhusus) Then
            akuntansiAccess = akseskhusus
        End If

        If akuntansiAccess.HasValue Then
            hak("JURNAL TRANSAKSI") = akuntansiAccess.Value
            hak("CEK JURNAL EXPERT") = akuntansiAccess.Value
            hak("HAK AKSES AKUNTANSI") = akuntansiAccess.Value
            hak("JURNAL UMUM") = akuntansiAccess.Value
        End If

        If Not hak.ContainsKey("PERSIAPAN BARANG ORDER PENJUALAN") AndAlso hak.ContainsKey("ORDER PENJUALAN") Then
            hak("PERSIAPAN BARANG ORDER PENJUALAN") = hak("ORDER PENJUALAN")
        End If

        ' MONITOR PROGRAM supplies the four monitoring rights, but only those that have no row of
        ' their own.
        If hak.ContainsKey("MONITOR PROGRAM") Then
            If Not hak.ContainsKey("DATA PENGAMBILAN DAN PIUTANG") Then
                hak("DATA PENGAMBILAN DAN PIUTANG") = hak("MONITOR PROGRAM")
            End If
            If Not hak.ContainsKey("MONITOR DETAIL") Then
                hak("MONITOR DETAIL") = hak("MONITOR PROGRAM")
            End If
            If Not hak.ContainsKey("DATA RUTE") Then
                hak("DATA RUTE") = hak("MONITOR PROGRAM")
            End If
            If Not hak.ContainsKey("KUNJUNGAN") Then
                hak("KUNJUNGAN") = hak("MONITOR PROGRAM")
            End If
        End If

        ' Keeps KEUANGAN and AKUNTANSI equal when only one is present. Once the first branch adds
        ' AKUNTANSI, the second branch's check fails, so at most one copy happens.
        If Not hakModul.ContainsKey("AKUNTANSI") AndAlso hakModul.ContainsKey("KEUANGAN") Then
            hakModul("AKUNTANSI") = hakModul("KEUANGAN")
        End If
        If Not hakModul.ContainsKey("KEUANGAN") AndAlso hakModul.ContainsKey("AKUNTANSI") Then
            hakModul("KEUANGAN") = hakModul("AKUNTANSI")
        End If

        ' UpdateHakForms gets the expanded rights before any ribbon item is changed.
        UpdateHakForms(hak)

        ' Several rights point to one item: PROMOSI/PROMO, PROYEK/PROJECT, and JURNAL TRANSAKSI,
        ' JURNAL UMUM and CEK JURNAL EXPERT all use BarButtonItem5. Because the loop sets the item
        ' once per key, the last of those keys enumerated decides that item.
        Dim barAccessMap As New Dictionary(Of String, BarItem)(StringComparer.OrdinalIgnoreCase) From {
            {"MERK", BRMERK}, {"KATEGORI", BRKATEGORI}, {"BARANG", BRBARANG}, {"BARCODE", BRBARCODE},
            {"PROMOSI", BRPROMOSI}, {"PROMO", BRPROMOSI}, {"VOUCHER", BRVOUCHER}, {"SUPPLIER", BRSUPPLIER},
            {"PELANGGAN", BRPELANGGAN}, {"PENITIP", BRPENITIP}, {"ANGGOTA", BRANGGOTA},
            {"JALUR SALES", BRJALURSALES}, {"RUTE SALES", BRRUTESALES}, {"SALES", BRSALES},
            {"KARYAWAN", BRKARYAWAN}, {"PENGGUNA", BRPENGGUNA}, {"PEMINJAM", BRPEMINJAM}, {"PROYEK", BRPROJECT}, {"PROJECT", BRPROJECT}, {"JUDUL AKUN", BRJUDULAKUN},
            {"SUB JUDUL AKUN", BRSUBJUDULAKUN}, {"NAMA AKUNTANSI", BRNAMAAKUN},
            {"GRUP AKUN", BRGRUPAKUN}, {"MATA UANG", BRMATAUANG}, {"ASSET", BRASSET}, {"TIPE JURNAL", BRTIPEJURNAL},
            {"JURNAL TRANSAKSI", BarButtonItem5}, {"JURNAL UMUM", BarButtonItem5},
            {"DIVISI", BRDIVISI},
            {"ORDER PEMBELIAN", BRORDERPEMBELIAN}, {"PEMBELIAN", BRPEMBELIAN}, {"RETUR PEMBELIAN", BRRETURPEMBELIAN},
            {"KONSINYASI", BRKONSINYASI}, {"PEMBAYARAN HUTANG", BRPEMBAYARANHUTANG},
            {"PEMBAYARAN KONSINYASI", BRPEMBAYARANKONSINYASI},
            {"LIST BG KELUAR", BRLISTBGKELUAR}, {"LIST PENCAIRAN BG KELUAR", BRLISTPENCAIRANBGKELUAR},
            {"ORDER PENJUALAN", BRORDERPENJUALAN}, {"PERSIAPAN BARANG ORDER PENJUALAN", BarButtonItem40}, {"PENJUALAN", BRPENJUALAN},
            {"KASIR", BRKASIR},
            {"RETUR PENJUALAN", BRRETURPENJUALAN}, {"RTP", BRRTP}, {"PEMBAYARAN PENJUALAN", BRPEMBAYARANPENJUALAN},
            {"LIST BG MASUK", BRLISTBGMASUK}, {"LIST PENCAIRAN BG MASUK", BRPENCAIRANBGMASUK},
            {"OPNAME", BROPNAME}, {"REQUEST STOCK", BarButtonItem35}, {"HITUNG FISIK", BRHITUNGFISIK}, {"RAKITAN", BRRAKITAN},
            {"MANUFAKTUR", BarButtonItem32},
            {"STOCK SISA DO", BarButtonItem25},
            {"LIST DO", BarButtonItem26},
            {"JENIS SIMPANAN", BRJENISSIMPANAN}, {"LIST SIMPANAN", BRSIMPANAN}, {"LIST TARIKAN", BRTARIKKAN},
            {"CETAK BUKU TABUNGAN", BRCETAKBUKUTABUNGAN}, {"SIMPANAN ANGGOTA", BRSIMPANANANGGOTA},
            {"HITUNG BUNGA", BRHITUNGBUNGA}, {"LIST PINJAMAN", BRPINJAMAN}, {"CETAK PINJAMAN", BRCETAKPINJAMAN},
            {"ANGSURAN JATUH TEMPO", BRANGSURANJATUHTEMPO}, {"HITUNG DENDA", BRHITUNGDENDA},
            {"PEMBAYARAN ANGSURAN", BRPEMBAYARANANGSURAN}, {"PEMBAYARAN DENDA", BRPEMBAYARANDENDA},
            {"HUTANG INTERNAL", BarButtonItem27}, {"PIUTANG INTERNAL", BarButtonItem28},
            {"PENGGAJIAN", BarButtonItem29},
            {"DATA PENGAMBILAN DAN PIUTANG", BarButtonItem36},
            {"MONITOR DETAIL", BarButtonItem39},
            {"DATA RUTE", BarButtonItem38},
            {"KUNJUNGAN", BarButtonItem41},
            {"LIST JURNAL", BRLISTJURNAL}, {"TUTUP JURNAL", BRTUTUPJURNAL}, {"LAPORAN PEMBELIAN", BRLPRPEMBELIAN},
            {"LAPORAN PENJUALAN", BRLPRPENJUALAN}, {"ALL PENJUALAN", BarButtonItem1},
            {"LAPORAN AKUNTANSI", BRLPRAKUNTANSI}, {"LAPORAN STOCK", BRLPRSTOCK},
            {"LAPORAN SIMPAN PINJAM", BRLPRSIMPANPINJAM}, {"LAPORAN HUTANG", BRLPRHUTANG},
            {"LAPORAN PIUTANG", BRLPRPIUTANG}, {"HUTANG AWAL", BRHUTANGAWAL}, {"PIUTANG AWAL", BRPIUTANGAWAL},
            {"SETUP AKUN", BRSETUPAKUN}, {"SETTING STOCK", BRSETTINGSTOCK}, {"SETUP AKUN SIMPAN PINJAM", BRSETUPAKUNSIMPANPINJAM},
            {"SETUP PERUSAHAAN", BRSETUPPERUSAHAAN}, {"SETUP DATABASE", BRSETUPDATABASE}, {"SETUP OPNAME", BRSETUPOPNAME},
            {"HAK AKSES", BRHAKAKSES}, {"SETTING HARGA", BRSETTINGHARGA}, {"TINGKAT HARGA", BRTINGKATHARGA},
            {"STOCK GUDANG", BRSTOCKGUDANG}, {"TRANSFER STOCK", BRTRANSFERSTOCK}, {"JENIS OUTLET", BRJENISOUTLET}, {"LOKASI", BRGUDANG},
            {"PENGIRIMAN", BRPENGIRIMAN},
            {"LAPORAN PENGIRIMAN", BRLPRPENGIRIMAN},
            {"SETUP POIN", BarButtonItem33},
            {"SETUP FAKTUR ELEKTRONIK", BarButtonItem31},
            {"DASHBOARD", BarButtonItem2}, {"HISTORY", BarButtonItem3},
            {"CEK JURNAL EXPERT", BarButtonItem5},
            {"TUTUP BUKU HARIAN", BarButtonItem48}
        }

        ' Keys must be the normalized module names from NormalizeModuleAccessName, because the
        ' loader stores them in that form.
        Dim ribbonPageAccessMap As New Dictionary(Of String, RibbonPage)(StringComparer.OrdinalIgnoreCase) From {
            {"DATA", RibbonPage1},
            {"PEMBELIAN", RibbonPage2},
            {"PENJUALAN", RibbonPage3},
            {"MANAJEMEN STOCK", RibbonPage8},
            {"INTERNAL", RibbonPage5},
            {"PENGIRIMAN", RibbonPage4},
            {"AKUNTANSI", RibbonPage6},
            {"LAPORAN", RibbonPage7},
            {"PENGATURAN", helpRibbonPage}
        }

        For Each pair In barAccessMap
            Dim allow As Integer = 0
            ' An item is visible only when the value is exactly 1. A missing key, 0 or any other
            ' number hides it.
            Dim visible As Boolean = hak.TryGetValue(pair.Key, allow) AndAlso allow = 1
            SetBarAccess(pair.Value, visible)
        Next
        ' BarButtonItem5 is set again from all four journal keys together, so its final state does
        ' not depend on which map entry came last.
        SetBarAccess(BarButtonItem5, IsAllowedForm(hak, New String() {"CEK JURNAL EXPERT", "JURNAL TRANSAKSI", "JURNAL UMUM", "HAK AKSES AKUNTANSI"}))

        For Each pair In ribbonPageAccessMap
            Dim allow As Integer = 0
            Dim visible As Boolean = hakModul.TryGetValue(pair.Key, allow) AndAlso allow = 1
            SetRibbonPageAccess(pair.Value, visible)
        Next

        ' A HAKAKSES caption of OWNER, compared without surrounding spaces or case, shows every
        ' mapped item and page whatever the rights say.
        If String.Equals((If(HAKAKSES.Caption, "")).Trim(), "OWNER", StringComparison.OrdinalIgnoreCase) Then
            For Each pair In barAccessMap
                SetBarAccess(pair.Value, True)
            Next

            SetBarAccess(BarButtonItem1, True)
            SetBarAccess(BarButtonItem5, True)
            SetBarAccess(BarButtonItem40, True)

            For Each pair In ribbonPageAccessMap
                SetRibbonPageAccess(pair.Value, True)
            Next
        End If

        ' Runs last so the journal, cash and project policy overrides both the rights and the
        ' OWNER pass. BRPROJECT is in the map under PROYEK, so its link is removed again here
        ' after being set.
        TerapkanKebijakanMenuJurnalDanProyek()
    End Sub

    ''' <summary>
    ''' Uses the KODE caption as the user code, so that caption must be filled before this is
    ''' called.
    ''' </summary>
    Public Sub MUNCULTOMBOL()
        Dim hakData = LoadHakAccessDataForUser(KODE.Caption)
        ApplyHakAksesToUi(hakData.Item1, hakData.Item2)
    End Sub

    ''' <summary>
    ''' BRJURNAL, BRKASMASUK and BRKASKELUAR are forced to Never on top of SetBarAccess, and their
    ''' links are taken out of RibbonPageGroup9. Any exception is ignored, so a failed removal
    ''' leaves the rest of the menu untouched.
    ''' </summary>
    Private Sub TerapkanKebijakanMenuJurnalDanProyek()
        Try
            SetBarAccess(BRJURNAL, False)
            SetBarAccess(BRKASMASUK, False)
            SetBarAccess(BRKASKELUAR, False)

            BRJURNAL.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
            BRKASMASUK.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
            BRKASKELUAR.Visibility = DevExpress.XtraBars.BarItemVisibility.Never

            Try
                RibbonPageGroup9.ItemLinks.Remove(BRJURNAL)
                RibbonPageGroup9.ItemLinks.Remove(BRKASMASUK)
                RibbonPageGroup9.ItemLinks.Remove(BRKASKELUAR)
                RibbonPageGroup3.ItemLinks.Remove(BRPROJECT)
            Catch
            End Try
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' The ribbon is disabled here and stays that way in this handler. FLOGIN is opened as an MDI
    ''' child of this form and given focus. The policy runs again last so the journal and project
    ''' items start hidden.
    ''' </summary>
    Private Sub Form1_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        TANGGAL.Caption = Format(Now, "dd-MMM-yyyy")
        ribbonControl.Enabled = False
        RefreshTopHeaderInfo()
        SetStatusDivisi("-", "-")
        EnsureRebuildFifoButton()
        RunStartupSchemaMigrations()
        FLOGIN.MdiParent = Me
        FLOGIN.Show()
        FLOGIN.Focus()
        LoadGlobalVariablesOnMenuLoad()
        TerapkanKebijakanMenuJurnalDanProyek()
    End Sub

    ''' <summary>
    ''' The company, build and support items sit in the ribbon's page header, each behind a small
    ''' blue dot. They are created once; RefreshTopHeaderInfo fills their captions.
    ''' </summary>
    Private Sub EnsureTopHeaderInfoItems()
        ' Checking the first field makes the method run once; a second call returns before adding
        ' duplicate header links.
        If _headerCompanyItem IsNot Nothing Then Exit Sub
        ' An 8x8 circle drawn at offset 1 in a 10x10 bitmap leaves a 1-pixel margin, and
        ' anti-aliasing smooths its edge.
        Dim dot As New Bitmap(10, 10)
        Using g As Graphics = Graphics.FromImage(dot)
            g.SmoothingMode = SmoothingMode.AntiAlias
            Using b As New SolidBrush(Color.DodgerBlue)
                g.FillEllipse(b, 1, 1, 8, 8)
            End Using
        End Using
        _headerBlueDotImage = dot
        _headerCompanyItem = New DevExpress.XtraBars.BarStaticItem()
        _headerBuildItem = New DevExpress.XtraBars.BarStaticItem()
        _headerSupportItem = New DevExpress.XtraBars.BarStaticItem()
        ' All three items share one image and are registered in Items before they get a
        ' page-header link.
        For Each item As DevExpress.XtraBars.BarStaticItem In New DevExpress.XtraBars.BarStaticItem() {_headerCompanyItem, _headerBuildItem, _headerSupportItem}
            item.ImageOptions.Image = _headerBlueDotImage
            ribbonControl.Items.Add(item)
            ribbonControl.PageHeaderItemLinks.Add(item)
        Next
    End Sub

    ''' <summary>
    ''' The division name goes in the status bar right after the DIVISI code, which the designer
    ''' puts last. SetStatusDivisi fills the value.
    ''' </summary>
    Private Sub EnsureStatusDivisiItems()
        ' Guarded by the value field, so the label and value are added once. Being added after the
        ' designer's items places them at the end of the status bar.
        If _statusNamaDivisiValue IsNot Nothing Then Exit Sub
        _statusNamaDivisiLabel = New DevExpress.XtraBars.BarStaticItem()
        _statusNamaDivisiLabel.Caption = "NAMA DIVISI :"
        _statusNamaDivisiValue = New DevExpress.XtraBars.BarStaticItem()
        _statusNamaDivisiValue.Caption = "-"
        ribbonControl.Items.AddRange(New BarItem() {_statusNamaDivisiLabel, _statusNamaDivisiValue})
        ribbonStatusBar.ItemLinks.Add(_statusNamaDivisiLabel)
        ribbonStatusBar.ItemLinks.Add(_statusNamaDivisiValue)
    End Sub

    ''' <summary>
    ''' Loads the settings every screen reads from Koneksi: PPN (shown in the status bar), the
    ''' stock settings, the quantity decimals and the account setup.
    ''' </summary>
    Private Sub LoadGlobalVariablesOnMenuLoad()
        cekppn()
        ' "N" format gives two decimals with group separators under the current culture, for
        ' example 11 becomes "11.00 %".
        BRPPN.Caption = Format(dasarppn, "N") & " %"
        BRMETODEPPN.Caption = "( " & metodeppn & " )"
        bacacek()
        LoadQtyDecimalPlaces()
        LoadSetupAkunGlobal()
    End Sub

    ''' <summary>
    ''' Gives every list form's grid navigator the same look as FLISTBARANG: only the "n dari m"
    ''' record count, no buttons. Data lists also get their refresh button wired.
    ''' </summary>
    Private Sub NormalizeListFormGridNavigator(f As Form)
        ' Only forms whose runtime type name starts with FLIST are handled. The refresh button is
        ' added before the grids are scanned.
        If f Is Nothing OrElse Not f.GetType().Name.StartsWith("FLIST", StringComparison.OrdinalIgnoreCase) Then Exit Sub
        EnsureDataListRefreshButton(f)
        ' An explicit stack walks nested containers depth-first without recursion. Children of a
        ' non-grid control, or of a grid without a navigator, are still scanned.
        Dim pending As New Stack(Of Control)(f.Controls.Cast(Of Control)())
        Do While pending.Count > 0
            Dim c As Control = pending.Pop()
            Dim grid = TryCast(c, DevExpress.XtraGrid.GridControl)
            If grid IsNot Nothing AndAlso grid.UseEmbeddedNavigator Then
                ' Shows current position and total, for example "3 dari 120", once every
                ' navigation and edit button is hidden.
                grid.EmbeddedNavigator.TextStringFormat = "{0} dari {1}"
                With grid.EmbeddedNavigator.Buttons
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
            End If
            For Each child As Control In c.Controls
                pending.Push(child)
            Next
        Loop
    End Sub

    ''' <summary>
    ''' Needs sqlConnection already open; the caller opens it. Checks the current database's schema
    ''' and returns True when a matching column exists.
    ''' </summary>
    Private Function TableHasColumnOnClose(tableName As String, columnName As String) As Boolean
        Using c As New MySqlCommand(
            "SELECT COUNT(*) FROM information_schema.columns " &
            "WHERE table_schema = DATABASE() AND table_name = @tbl AND column_name = @col",
            sqlConnection)
            c.Parameters.AddWithValue("@tbl", tableName)
            c.Parameters.AddWithValue("@col", columnName)
            Return Convert.ToInt32(c.ExecuteScalar()) > 0
        End Using
    End Function

    ''' <summary>
    ''' Returns True when no mismatched lines are found. The ByRef count and sample code are reset
    ''' first. There is no Catch, so query errors reach the caller with the results unset, and only
    ''' a failure in TutupDB is ignored.
    ''' </summary>
    Private Function ValidateFifoHbKonversiSaatTutup(ByRef totalTemuan As Integer, ByRef contohDokumen As String) As Boolean
        totalTemuan = 0
        contohDokumen = ""
        Dim hasil As Boolean
        Try
            bukaDB()
            Dim headerHasDlt As Boolean = TableHasColumnOnClose("trsiheader", "DLT")
            Dim detailHasDlt As Boolean = TableHasColumnOnClose("trsidetail", "DLT")
            Dim detailHasTutupHpp As Boolean = TableHasColumnOnClose("trsidetail", "tutuphpp")
            ' Each filter is added only if its column exists, so the query runs on schemas without
            ' DLT or tutuphpp. Without tutuphpp, every line is checked.
            Dim filterHeader As String = If(headerHasDlt, " AND COALESCE(h.DLT,'0')='0'", "")
            Dim filterDetail As String = If(detailHasDlt, " AND COALESCE(d.DLT,'0')='0'", "")
            Dim filterTutupHpp As String = If(detailHasTutupHpp, " AND COALESCE(d.tutuphpp,0)=1", "")
            ' Expected unit cost is the line's summed FIFO nilai_hpp divided by its qty. For
            ' example qty 4 and nilai_hpp 10000 give 2500: hbkonversi 2500.005 is within the 0.01
            ' tolerance, while 2499 is counted. With qty ≤ 0 or no FIFO quantity the expected cost
            ' is 0, so any hbkonversi above 0.01 is counted. FIFO rows join on the line ID cast to
            ' text. MIN(kodesi) picks one sample document.
            Dim sql As String =
                "SELECT COUNT(*) AS total_temuan, MIN(h.kodesi) AS contoh_dokumen " &
                "FROM trsidetail d " &
                "JOIN trsiheader h ON h.kodesi = d.kodesi " &
                "LEFT JOIN ( " &
                "   SELECT out_no, out_detail_id, SUM(COALESCE(qty_pakai,0)) AS qty_fifo, SUM(COALESCE(nilai_hpp,0)) AS nilai_hpp " &
                "   FROM trfifo_consumption " &
                "   WHERE out_type = 'PENJUALAN' " &
                "   GROUP BY out_no, out_detail_id " &
                ") f ON f.out_no = d.kodesi AND f.out_detail_id = CAST(d.ID AS CHAR) " &
                "WHERE 1=1" & filterHeader & filterDetail & filterTutupHpp &
                " AND ABS(COALESCE(d.hbkonversi,0) - " &
                "    CASE WHEN COALESCE(d.qty,0) <= 0 OR COALESCE(f.qty_fifo,0) <= 0 THEN 0 " &
                "         ELSE COALESCE(f.nilai_hpp,0) / NULLIF(d.qty,0) END " &
                ") > @tol"
            Using cmd As New MySqlCommand(sql, sqlConnection)
                cmd.Parameters.AddWithValue("@tol", 0.01D)
                Using rd As MySqlDataReader = cmd.ExecuteReader()
                    ' An aggregate without GROUP BY returns one row even with no matches. Then the
                    ' count is 0 and the NULL sample becomes "".
                    If rd.Read() Then
                        totalTemuan = If(IsDBNull(rd("total_temuan")), 0, Convert.ToInt32(rd("total_temuan")))
                        contohDokumen = If(IsDBNull(rd("contoh_dokumen")), "", Convert.ToString(rd("contoh_dokumen")))
                    End If
                End Using
            End Using
            hasil = totalTemuan <= 0
        Finally
            Try
                TutupDB()
            Catch
            End Try
        End Try
        Return hasil
    End Function

End Class
