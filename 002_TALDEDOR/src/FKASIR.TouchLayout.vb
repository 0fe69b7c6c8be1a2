' Lays out the cashier form for touchscreen use: it restyles existing controls, hides the older
' per-item input fields, and arranges the panels, a grid of product cards, a cart area and a
' slide-out hamburger menu in proportion to the window. TerapkanTampilanKasirTouchscreen is the
' entry point; it styles the inputs, fills the category combo from MySQL, then calls
' ApplyKasirTouchLayout and LoadProdukKasirCards, and the Resize handler reruns the layout
' whenever the form size changes. The chosen category passes through kategoriMapKasir (name to
' code) into the product query, and each result row becomes a rounded button whose Tag holds the
' item code. The two IsiData lookups share the connection opened by bukaDB and closed by TutupDB,
' and write the found item into form fields and the kodebarang and PPN members.
Imports TALDEDOR.Koneksi
Imports MySql.Data.MySqlClient
Imports System.Drawing.Printing
Imports DevExpress.XtraCharts.Utils
Imports System.IO
Imports DevExpress.XtraReports.UI
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Repository
Imports System.Drawing.Drawing2D
Partial Class FKASIR
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' The order of calls matters: the combo and kategoriMapKasir are filled before
    ''' ApplyKasirTouchLayout positions the combo and before LoadProdukKasirCards reads the map to
    ''' build its filter. The hamburger menu is created after the first layout pass, and later
    ''' passes keep it on top.
    ''' </summary>
    Private Sub TerapkanTampilanKasirTouchscreen()
        Try
            Me.Text = "KASIR TOUCHSCREEN"
            Me.WindowState = FormWindowState.Maximized

            Me.BackColor = Color.FromArgb(245, 247, 250)
            Panel1.BackColor = Color.White
            Panel2.BackColor = Color.White
            Panel3.BackColor = Color.FromArgb(247, 248, 250)
            PanelKeranjangKasir.BackColor = Color.White

            pnlBayarKasirTouch.Appearance.BackColor = Color.White
            pnlBayarKasirTouch.Appearance.Options.UseBackColor = True

            Label1.Text = "Pesanan Baru"
            LBLALAMAT.Visible = False
            LBLTELP.Text = "Scan / Cari Item"

            ListView1.Font = New Font("Segoe UI", 12, FontStyle.Regular)
            ListView1.FullRowSelect = True
            ListView1.GridLines = False

            LBLSUBTOTAL.Font = New Font("Segoe UI", 32, FontStyle.Bold)
            LBLNAMBARANG.Font = New Font("Segoe UI", 10, FontStyle.Bold)

            AturKontrolInputKasir()
            SiapkanComboKategoriKasir()

            ' Every action button first gets a shared flat blue style and a height of 58; the
            ' per-button colors set just after override only the background, so the font, border
            ' and text color stay shared.
            Dim buttons() As Button = {Button1, Button2, Button3, Button4, Button5, Button6}
            For Each b In buttons
                b.FlatStyle = FlatStyle.Flat
                b.FlatAppearance.BorderSize = 0
                b.BackColor = Color.FromArgb(25, 118, 210)
                b.ForeColor = Color.White
                b.Font = New Font("Segoe UI Semibold", 11, FontStyle.Bold)
                b.Height = 58
            Next
            Button1.BackColor = Color.FromArgb(255, 111, 0)
            Button2.BackColor = Color.FromArgb(38, 166, 154)
            Button3.BackColor = Color.FromArgb(120, 144, 156)
            Button5.BackColor = Color.FromArgb(66, 165, 245)
            Button6.BackColor = Color.FromArgb(92, 107, 192)
            Button4.BackColor = Color.FromArgb(229, 57, 53)

            CheckBox1.Checked = False
            CheckBox1.Visible = False

            lblKeranjangTitle.Font = New Font("Segoe UI Semibold", 12, FontStyle.Bold)
            lblKeranjangTitle.ForeColor = Color.FromArgb(38, 50, 56)
            lblKeranjangTitle.Text = "Keranjang"
            lblKeranjangTitle.TextAlign = ContentAlignment.MiddleLeft

            ' The cart icon is created once and reused on later calls, so calling this method
            ' again does not stack duplicate PictureBoxes in the cart panel.
            If _picKeranjangIcon Is Nothing Then
                _picKeranjangIcon = New PictureBox()
                _picKeranjangIcon.SizeMode = PictureBoxSizeMode.Zoom
                _picKeranjangIcon.BackColor = Color.Transparent
                _picKeranjangIcon.Image = My.Resources.basket_icon_34490
                PanelKeranjangKasir.Controls.Add(_picKeranjangIcon)
                _picKeranjangIcon.BringToFront()
            End If

            lblProdukTitle.Font = New Font("Segoe UI Semibold", 12, FontStyle.Bold)
            lblKategoriKasir.ForeColor = Color.FromArgb(120, 120, 120)
            ApplyKasirTouchLayout()
            LoadProdukKasirCards()

            ' ── HAMBURGER MENU ───────────────────────────────
            SetupHamburgerMenu()

            ' The payment panel starts hidden whatever state the designer left it in.
            If pnlBayarKasirTouch IsNot Nothing Then pnlBayarKasirTouch.Visible = False
        Catch
        End Try
    End Sub


    ''' <summary>
    ''' Each size change, including maximize and restore, recomputes every bound and rounded region,
    ''' because a region built for the old size would clip the control wrongly.
    ''' </summary>
    Private Sub FKASIR_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ApplyKasirTouchLayout()
    End Sub

    Private Sub ApplyKasirTouchLayout()
        ' Resize can fire before the designer controls exist, and a minimized form reports a zero
        ' client size; both cases return early so no negative or zero bounds are computed.
        If Panel1 Is Nothing OrElse Panel2 Is Nothing OrElse Panel3 Is Nothing OrElse PanelKeranjangKasir Is Nothing OrElse flowKeranjangStruk Is Nothing Then Return

        If Me.ClientSize.Width <= 0 OrElse Me.ClientSize.Height <= 0 Then Return

        Dim sideMargin As Integer = 8
        Dim bottomReserve As Integer = 60
        ' The right column takes 27% of the width but never less than 344 px. At width 1366 it is
        ' max(344, 369) = 369, and the left column gets 1366 - 369 - 24 = 973.
        Dim rightWidth As Integer = Math.Max(344, CInt(Me.ClientSize.Width * 0.27))
        Dim leftWidth As Integer = Me.ClientSize.Width - rightWidth - sideMargin * 3

        ' A narrow left column is raised to at least 620 px. At width 900 the right column is 344
        ' and the raw left value is 532, so it becomes 620 and the two columns together exceed the
        ' client width.
        If leftWidth < 720 Then
            leftWidth = Math.Max(620, Me.ClientSize.Width - rightWidth - sideMargin * 3)
        End If

        Panel1.SetBounds(sideMargin, sideMargin, leftWidth, 58)
        Panel2.SetBounds(sideMargin + leftWidth + sideMargin, sideMargin, rightWidth, 112)
        ' Panel3 fills the space below Panel1 (bottom 66) and keeps 60 px plus two margins free
        ' for the button row. At height 768 that gives 768 - 66 - 60 - 16 = 626.
        Panel3.SetBounds(sideMargin, Panel1.Bottom + sideMargin, leftWidth, Me.ClientSize.Height - Panel1.Bottom - bottomReserve - sideMargin * 2)
        ' The cart panel runs from below Panel2 (bottom 120) down to the form edge, so at height
        ' 768 it is 768 - 120 - 8 = 640 px tall.
        PanelKeranjangKasir.SetBounds(Panel2.Left, Panel2.Bottom + sideMargin, rightWidth, Me.ClientSize.Height - Panel2.Bottom - sideMargin)

        SetRoundedControl(Panel1, 14)
        SetRoundedControl(Panel2, 14)
        SetRoundedControl(Panel3, 16)
        SetRoundedControl(PanelKeranjangKasir, 16)

        ' The buttons sit 64 px above the bottom edge, inside the 60 px band that Panel3 leaves
        ' free below it.
        Dim btnY As Integer = Me.ClientSize.Height - 64
        Dim btnH As Integer = 52

        ' The five 128 px buttons are placed left to right with 4 px gaps, so Button4 ends at x
        ' 664.
        Button2.SetBounds(sideMargin, btnY, 128, btnH)
        Button3.SetBounds(Button2.Right + 4, btnY, 128, btnH)
        Button5.SetBounds(Button3.Right + 4, btnY, 128, btnH)
        Button6.SetBounds(Button5.Right + 4, btnY, 128, btnH)
        Button4.SetBounds(Button6.Right + 4, btnY, 128, btnH)

        ' The pay button is right-aligned with the product panel but stays at least 50 px clear of
        ' Button4. With a left column of 973, Panel3.Right is 981, so x = max(714, 817) = 817.
        Button1.SetBounds(Math.Max(Button4.Right + 50, Panel3.Right - 164), btnY, 164, btnH)

        SetRoundedControl(Button1, 10)
        SetRoundedControl(Button2, 10)
        SetRoundedControl(Button3, 10)
        SetRoundedControl(Button4, 10)
        SetRoundedControl(Button5, 10)
        SetRoundedControl(Button6, 10)

        ' Posisikan combo kategori di sebelah kanan judul "Produk"
        If cboKategoriKasir IsNot Nothing Then
            ' The combo width is Panel1 width minus 280, clamped to 320..520: a 973 px panel gives
            ' 520, and a 632 px panel gives 352.
            Dim comboW As Integer = Math.Max(320, Math.Min(520, Panel1.Width - 280))
            cboKategoriKasir.SetBounds(190, 9, comboW, 40)
        End If

        ' Judul produk dijaga ruang agar tidak tertutup combo
        Label1.SetBounds(58, 11, 130, 34)

        ' The barcode box spans the product panel with 14 px on each side, and its caption sits
        ' above it at y 21.
        txtnmbarang.SetBounds(14, 44, Panel3.Width - 28, 31)
        Label2.SetBounds(txtnmbarang.Left, 21, 180, 20)

        ' Input produk lama disembunyikan pada mode kasir touchscreen
        txtqty.Visible = False
        ' The old inputs are hidden again on every layout pass, including each resize, so code
        ' that shows them is undone at the next resize. Their text values, seeded in
        ' AturKontrolInputKasir and filled by the IsiData lookups, stay in place.
        Label3.Visible = False
        txtharga.Visible = False
        Label15.Visible = False
        cbosatuan.Visible = False
        Label4.Visible = False
        txtdiskon1.Visible = False
        txtdiskon2.Visible = False
        txtdiskon3.Visible = False
        Label5.Visible = False
        Label8.Visible = False
        txttotal.Visible = False
        Label7.Visible = False
        txtkodesebelumnya.Visible = False

        lblProdukTitle.SetBounds(18, 82, 120, 22)
        lblKategoriKasir.SetBounds(142, 86, 260, 18)
        ' The card grid starts below the product title row and keeps at least 160 px of height; a
        ' 626 px Panel3 gives 500.
        flowProdukKasir.SetBounds(8, 116, Panel3.Width - 16, Math.Max(160, Panel3.Height - 126))
        flowProdukKasir.Padding = New Padding(8)

        If _picKeranjangIcon IsNot Nothing Then _picKeranjangIcon.SetBounds(14, 14, 18, 18)
        lblKeranjangTitle.SetBounds(38, 12, PanelKeranjangKasir.Width - 52, 26)
        lblKeranjangCountBadge.SetBounds(PanelKeranjangKasir.Width - 40, 12, 26, 26)
        ListView1.SetBounds(8, 44, PanelKeranjangKasir.Width - 16, Math.Max(120, PanelKeranjangKasir.Height - 52))
        ' The ListView keeps its bounds but stays hidden; flowKeranjangStruk occupies the same
        ' rectangle and is what the cart panel shows.
        ListView1.Visible = False
        flowKeranjangStruk.SetBounds(8, 44, PanelKeranjangKasir.Width - 16, Math.Max(120, PanelKeranjangKasir.Height - 52))
        ' RefreshKeranjangStruk is called after flowKeranjangStruk receives its new bounds, so it
        ' works with the resized area.
        RefreshKeranjangStruk()

        LBLSUBTOTAL.SetBounds(14, 12, Panel2.Width - 28, 64)
        LBLNAMBARANG.SetBounds(16, 82, Panel2.Width - 32, 24)

        ' Pastikan hamburger tetap di atas semua panel
        If _btnHamburger IsNot Nothing Then
            _btnHamburger.SetBounds(8, 10, 38, 38)
            _btnHamburger.BringToFront()
        End If
        ' An open menu is stretched to the new full client height; a closed one is left off-screen
        ' and is reset when it is next opened.
        If _hamburgerPanel IsNot Nothing AndAlso _hamburgerPanel.IsOpen Then
            _hamburgerPanel.SetBounds(0, 0, 300, Me.ClientSize.Height)
            _hamburgerPanel.BringToFront()
        End If
    End Sub

    ' ================================================================
    ' HAMBURGER PANEL INTEGRATION
    ' ================================================================
    Private Sub SetupHamburgerMenu()
        ' Tombol hamburger
        If _btnHamburger Is Nothing Then
            ' The button is created only once, so repeated setup calls do not add more buttons or
            ' more Click handlers.
            _btnHamburger = New Button()
            _btnHamburger.Text = "="
            _btnHamburger.Font = New Font("Segoe UI", 16, FontStyle.Bold)
            _btnHamburger.FlatStyle = FlatStyle.Flat
            _btnHamburger.FlatAppearance.BorderSize = 0
            _btnHamburger.BackColor = Color.Transparent
            _btnHamburger.ForeColor = Color.FromArgb(230, 119, 0)
            _btnHamburger.Cursor = Cursors.Hand
            _btnHamburger.SetBounds(10, 10, 40, 40)
            _btnHamburger.TabStop = False
            AddHandler _btnHamburger.Click, AddressOf HamburgerBtn_Click
            Me.Controls.Add(_btnHamburger)
            _btnHamburger.BringToFront()
        End If

        ' Panel hamburger
        If _hamburgerPanel Is Nothing Then
            ' The panel starts one panel width (300) to the left of the client area, fully
            ' off-screen, and its SettingsSaved event is wired once when it is created.
            _hamburgerPanel = New FKasirHamburgerPanel()
            _hamburgerPanel.SetBounds(-300, 0, 300, Me.ClientSize.Height)
            Me.Controls.Add(_hamburgerPanel)
            _hamburgerPanel.BringToFront()
            AddHandler _hamburgerPanel.SettingsSaved, AddressOf HamburgerPanel_SettingsSaved
        End If
    End Sub

    Private Sub HamburgerBtn_Click(sender As Object, e As EventArgs)
        If _hamburgerPanel Is Nothing Then Return
        ' Pastikan panel masih di luar layar sebelum animasi buka
        If Not _hamburgerPanel.IsOpen Then
            ' A closed panel is moved back to x -300 at full current height, so the toggle starts
            ' from off-screen even if the form was resized while the panel was closed.
            _hamburgerPanel.SetBounds(-300, 0, 300, Me.ClientSize.Height)
        End If
        _hamburgerPanel.BringToFront()
        ' The hamburger button is raised above the panel so it stays clickable and can close the
        ' menu.
        If _btnHamburger IsNot Nothing Then _btnHamburger.BringToFront()
        _hamburgerPanel.TogglePanel()
    End Sub

    Private Sub HamburgerPanel_SettingsSaved(printerName As String, ukuranStruk As String, diskon As Decimal, footer As String)
    End Sub

    Private Sub SetRoundedControl(ctrl As Control, radius As Integer)
        ' Controls of 2 px or less are skipped, since a rounded path with 4 px or wider corner
        ' arcs does not fit them. Each call replaces the previous Region.
        If ctrl Is Nothing OrElse ctrl.Width <= 2 OrElse ctrl.Height <= 2 Then Return
        ctrl.Region = New Region(CreateRoundedPath(New Rectangle(0, 0, ctrl.Width, ctrl.Height), radius))
    End Sub

    Private Function CreateRoundedPath(rect As Rectangle, radius As Integer) As Drawing2D.GraphicsPath
        ' The corner arc diameter is twice the radius, with a minimum radius of 2. A radius of 14
        ' gives 28 px quarter-circles at the four corners, traced clockwise from the top-left.
        Dim d As Integer = Math.Max(2, radius) * 2
        Dim path As New Drawing2D.GraphicsPath()
        path.StartFigure()
        path.AddArc(rect.X, rect.Y, d, d, 180, 90)
        path.AddArc(rect.Right - d, rect.Y, d, d, 270, 90)
        path.AddArc(rect.Right - d, rect.Bottom - d, d, d, 0, 90)
        path.AddArc(rect.X, rect.Bottom - d, d, d, 90, 90)
        path.CloseFigure()
        Return path
    End Function

    Private Sub AturKontrolInputKasir()
        ' Only the captions are restyled here; the text boxes get their fonts below.
        For Each lbl In {Label2, Label3, Label4, Label5, Label15}
            lbl.Font = New Font("Segoe UI", 9, FontStyle.Regular)
            lbl.ForeColor = Color.FromArgb(70, 70, 70)
            lbl.BackColor = Color.Transparent
        Next

        Label2.Text = "Barcode"

        txtnmbarang.Font = New Font("Segoe UI", 13, FontStyle.Regular)
        txtqty.Font = New Font("Segoe UI", 12, FontStyle.Bold)
        txtharga.Font = New Font("Segoe UI", 12, FontStyle.Bold)
        cbosatuan.Font = New Font("Segoe UI", 11, FontStyle.Regular)
        txtdiskon1.Font = New Font("Segoe UI", 11, FontStyle.Regular)
        txtdiskon2.Font = New Font("Segoe UI", 11, FontStyle.Regular)
        txtdiskon3.Font = New Font("Segoe UI", 11, FontStyle.Regular)

        ' Quantity defaults to 1 and price and discounts to 0, so hidden fields hold numeric text
        ' even before any item is looked up.
        txtqty.Text = "1"
        txtharga.Text = "0"
        txtdiskon1.Text = "0"
        txtdiskon2.Text = "0"
        txtdiskon3.Text = "0"
    End Sub

    Private Sub SiapkanComboKategoriKasir()
        If cboKategoriKasir Is Nothing Then
            cboKategoriKasir = cboKategoriKasirTouch
            If cboKategoriKasir Is Nothing Then Return
            ' Removing the handler before adding it ensures one subscription even if this branch
            ' runs more than once.
            RemoveHandler cboKategoriKasir.SelectedIndexChanged, AddressOf cboKategoriKasir_SelectedIndexChanged
            AddHandler cboKategoriKasir.SelectedIndexChanged, AddressOf cboKategoriKasir_SelectedIndexChanged
        End If
        cboKategoriKasir.Visible = True
        cboKategoriKasir.BringToFront()

        ' The flag stays set while the items are rebuilt and while SelectedIndex is reset to 0, so
        ' cboKategoriKasir_SelectedIndexChanged does not reload the cards; the caller loads them
        ' explicitly afterwards.
        isLoadingKategoriKasir = True
        kategoriMapKasir.Clear()
        cboKategoriKasir.Properties.Items.Clear()
        cboKategoriKasir.Properties.Items.Add("Semua Kategori")

        ' Names are deduplicated without regard to case, so "Minuman" and "MINUMAN" produce one
        ' entry, the first spelling seen.
        Dim uniqueNames As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)

        Try
            bukaDB()
            ' Sumber utama: master kategori agar kode & nama dari backoffice langsung terpakai.
            Using cmd As New MySqlCommand("select trim(ifnull(kodekategori,'')) as kodekategori, trim(ifnull(kategori,'')) as kategori from mskategori where trim(ifnull(kategori,''))<>'' order by kategori", sqlConnection)
                Using rd As MySqlDataReader = cmd.ExecuteReader()
                    While rd.Read()
                        Dim namaKategori As String = Convert.ToString(rd("kategori")).Trim()
                        Dim kodeKategori As String = Convert.ToString(rd("kodekategori")).Trim()
                        If namaKategori <> "" Then
                            uniqueNames.Add(namaKategori)
                            ' A name keeps the first non-empty code read for it. Names without a
                            ' code get no map entry, so the product query falls back to filtering
                            ' by the name.
                            If kodeKategori <> "" AndAlso Not kategoriMapKasir.ContainsKey(namaKategori) Then
                                kategoriMapKasir.Add(namaKategori, kodeKategori)
                            End If
                        End If
                    End While
                End Using
            End Using

            ' Tambahan aman: ambil nama kategori dari view bila ada nama yang belum ada di master.
            Try
                ' This second query has its own Try, so if it fails the names already read from
                ' mskategori are still used.
                Using cmd2 As New MySqlCommand("select distinct trim(ifnull(kategori,'')) as kategori from vwbarang where trim(ifnull(kategori,''))<>'' order by kategori", sqlConnection)
                    Using rd2 As MySqlDataReader = cmd2.ExecuteReader()
                        While rd2.Read()
                            Dim namaKategori As String = Convert.ToString(rd2("kategori")).Trim()
                            If namaKategori <> "" Then uniqueNames.Add(namaKategori)
                        End While
                    End Using
                End Using
            Catch
            End Try
        Catch
        Finally
            ' The connection is closed whether the queries succeed or fail, and an error while
            ' closing is swallowed.
            Try : TutupDB() : Catch : End Try
        End Try

        For Each namaKategori In uniqueNames.OrderBy(Function(x) x)
            cboKategoriKasir.Properties.Items.Add(namaKategori)
        Next

        ' The drop-down shows between 12 and 24 rows: 5 items give 12 rows, and 30 give 24.
        cboKategoriKasir.Properties.DropDownRows = Math.Min(24, Math.Max(12, cboKategoriKasir.Properties.Items.Count))

        ' A count of 1 means that only the "Semua Kategori" entry exists.
        If cboKategoriKasir.Properties.Items.Count <= 1 Then
            lblKategoriKasir.Text = "Kategori belum tersedia"
        Else
            lblKategoriKasir.Text = "Tap kartu produk untuk memilih"
        End If

        cboKategoriKasir.SelectedIndex = 0
        isLoadingKategoriKasir = False
    End Sub

    Private Sub cboKategoriKasir_SelectedIndexChanged(sender As Object, e As EventArgs)
        If isLoadingKategoriKasir Then Return
        LoadProdukKasirCards()
    End Sub

    Private Sub LoadProdukKasirCards()
        If flowProdukKasir Is Nothing Then Return
        ' The cards are disposed from the last index down, because disposing a child removes it
        ' from the collection and would shift the later indexes during a forward loop.
        For i As Integer = flowProdukKasir.Controls.Count - 1 To 0 Step -1
            flowProdukKasir.Controls(i).Dispose()
        Next
        flowProdukKasir.Controls.Clear()

        Dim dtP As New DataTable()

        Try
            bukaDB()
            Dim namaKategori As String = If(cboKategoriKasir Is Nothing, "", cboKategoriKasir.Text.Trim())
            Dim sql As String = "select kodebarang, namabarang, ifnull(hj,0) as hj from msbarang where ifnull(dlt,'0')='0' "
            Dim kategoriValue As String = ""
            ' A mapped category code filters on kodekategori; an unmapped name filters on the
            ' kategori text column. "Semua Kategori" or an empty combo adds no filter, and the
            ' list is always capped at 60 items ordered by name.
            If Not String.IsNullOrWhiteSpace(namaKategori) AndAlso namaKategori <> "Semua Kategori" Then
                If kategoriMapKasir.ContainsKey(namaKategori) Then kategoriValue = kategoriMapKasir(namaKategori)
                If kategoriValue <> "" Then
                    sql &= "and ifnull(kodekategori,'')=@kodekategori "
                Else
                    sql &= "and ifnull(kategori,'')=@kategori "
                End If
            End If
            sql &= "order by namabarang limit 60"

            Using cmd As New MySqlDataAdapter(sql, sqlConnection)
                ' The same condition as above decides which parameter is added, so the SQL text
                ' and its parameter always match.
                If Not String.IsNullOrWhiteSpace(namaKategori) AndAlso namaKategori <> "Semua Kategori" Then
                    If kategoriValue <> "" Then
                        cmd.SelectCommand.Parameters.AddWithValue("@kodekategori", kategoriValue)
                    Else
                        cmd.SelectCommand.Parameters.AddWithValue("@kategori", namaKategori)
                    End If
                End If
                cmd.Fill(dtP)
            End Using
        Catch
        Finally
            Try : TutupDB() : Catch : End Try
        End Try

        ' An empty result, including one caused by a swallowed query error, produces 12
        ' placeholder cards with an empty code and a price of 0.
        If dtP.Rows.Count = 0 Then
            For i = 1 To 12
                TambahProdukKasirCard("", "Produk " & i.ToString(), 0D)
            Next
            Return
        End If

        For Each r As DataRow In dtP.Rows
            ' A null or unconvertible hj is given a fallback of 0 by ToDecimalSafe.
            TambahProdukKasirCard(Convert.ToString(r("kodebarang")), Convert.ToString(r("namabarang")), ToDecimalSafe(r("hj"), 0D))
        Next
    End Sub

    Private Sub TambahProdukKasirCard(kodeBarangCard As String, namaBarang As String, harga As Decimal)
        Dim card As New Button()
        ' The item code travels on the card's Tag, so click handling can identify the product
        ' without parsing the caption.
        card.Tag = kodeBarangCard
        card.Width = 182
        card.Height = 128
        card.Margin = New Padding(8)
        card.FlatStyle = FlatStyle.Flat
        card.FlatAppearance.BorderSize = 1
        card.FlatAppearance.BorderColor = Color.FromArgb(232, 234, 237)
        card.BackColor = Color.FromArgb(255, 249, 224)
        card.ForeColor = Color.FromArgb(35, 35, 35)
        card.Font = New Font("Segoe UI Semibold", 10, FontStyle.Bold)
        card.TextAlign = ContentAlignment.TopLeft
        card.Padding = New Padding(10, 10, 10, 8)
        ' The caption is the name shortened to 42 characters, a blank line, then the price without
        ' decimals, such as "Rp 15,000" depending on the current culture's number format.
        card.Text = RingkasText(namaBarang, 42) & vbCrLf & vbCrLf & "Rp " & FormatNumber(harga, 0)
        ' The card already has its fixed 182x128 size here, so the rounding passes the
        ' minimum-size check in SetRoundedControl.
        SetRoundedControl(card, 12)
        AddHandler card.MouseEnter, AddressOf ProdukCard_MouseEnter
        AddHandler card.MouseLeave, AddressOf ProdukCard_MouseLeave
        AddHandler card.Click, AddressOf ProdukKasirCard_Click
        flowProdukKasir.Controls.Add(card)
    End Sub

    Private Function RingkasText(value As String, maxLen As Integer) As String
        Dim v As String = If(value, "").Trim()
        If v.Length <= maxLen Then Return v
        ' A value longer than maxLen keeps maxLen - 3 characters plus "...". A 50-character name
        ' with maxLen 42 becomes 39 characters plus "...", 42 in all.
        Return v.Substring(0, Math.Max(0, maxLen - 3)) & "..."
    End Function


    Private Sub ProdukCard_MouseEnter(sender As Object, e As EventArgs)
        Dim b As Button = TryCast(sender, Button)
        If b Is Nothing Then Return
        ' The hover colors are a darker yellow with an orange border.
        b.BackColor = Color.FromArgb(255, 243, 189)
        b.FlatAppearance.BorderColor = Color.FromArgb(255, 183, 77)
    End Sub

    Private Sub ProdukCard_MouseLeave(sender As Object, e As EventArgs)
        Dim b As Button = TryCast(sender, Button)
        If b Is Nothing Then Return
        ' These colors must match those set in TambahProdukKasirCard, or cards would change color
        ' after the first hover.
        b.BackColor = Color.FromArgb(255, 249, 224)
        b.FlatAppearance.BorderColor = Color.FromArgb(232, 234, 237)
    End Sub

    Private Function AmbilNamaBarangDariTextCard(textCard As String) As String
        Dim nilai As String = If(textCard, "").Trim()
        If nilai = "" Then Return ""
        ' The card caption's first non-empty line is the product name, possibly shortened with
        ' "..." by RingkasText, so it may not match the full name stored in the database.
        Dim parts() As String = nilai.Split(New String() {Environment.NewLine}, StringSplitOptions.RemoveEmptyEntries)
        If parts Is Nothing OrElse parts.Length = 0 Then Return nilai
        Return parts(0).Trim()
    End Function

    Private Function IsiDataByKodeBarang(kodeBarangCard As String) As Boolean
        If String.IsNullOrWhiteSpace(kodeBarangCard) Then Return False
        Try
            ' A still-open shared reader is closed first, because a MySQL connection allows only
            ' one open data reader at a time.
            If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
            bukaDB()
            Using cmd As New MySqlCommand("select * from msbarang where kodebarang=@kode limit 1", sqlConnection)
                cmd.Parameters.AddWithValue("@kode", kodeBarangCard)
                Using rd As MySqlDataReader = cmd.ExecuteReader()
                    If rd.Read() Then
                        kodebarang = Convert.ToString(rd("kodebarang"))
                        txtkodesebelumnya.Text = Convert.ToString(rd("kodebarang"))
                        ' The barcode column goes into txtnmbarang, which serves as the barcode
                        ' field in this layout, while the product name goes to LBLNAMBARANG.
                        txtnmbarang.Text = Convert.ToString(rd("barcode"))
                        LBLNAMBARANG.Text = Convert.ToString(rd("namabarang"))
                        cbosatuan.Text = Convert.ToString(rd("satuan"))
                        txtharga.Text = ToDecimalSafe(rd("HJ"), 0D).ToString("N0")
                        PPN = Convert.ToString(rd("ppn"))
                        ' Returning from inside the Using and Try blocks still disposes the reader
                        ' and runs the Finally block that closes the connection.
                        Return True
                    End If
                End Using
            End Using
        Catch
            Return False
        Finally
            Try : TutupDB() : Catch : End Try
        End Try
        ' False is returned for a blank code, when no row is found, and when any exception occurs.
        Return False
    End Function

    Private Function IsiDataByNamaBarang(namaBarang As String) As Boolean
        If String.IsNullOrWhiteSpace(namaBarang) Then Return False
        Try
            If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
            bukaDB()
            ' The name must match exactly as the database compares it; if several rows share a
            ' name, LIMIT 1 returns whichever row the server reads first.
            Using cmd As New MySqlCommand("select * from msbarang where namabarang=@nama limit 1", sqlConnection)
                cmd.Parameters.AddWithValue("@nama", namaBarang)
                Using rd As MySqlDataReader = cmd.ExecuteReader()
                    If rd.Read() Then
                        kodebarang = Convert.ToString(rd("kodebarang"))
                        txtkodesebelumnya.Text = Convert.ToString(rd("kodebarang"))
                        txtnmbarang.Text = Convert.ToString(rd("barcode"))
                        LBLNAMBARANG.Text = Convert.ToString(rd("namabarang"))
                        cbosatuan.Text = Convert.ToString(rd("satuan"))
                        ' The price is written with thousands separators and no decimals, using
                        ' the same format as the code-based lookup.
                        txtharga.Text = ToDecimalSafe(rd("HJ"), 0D).ToString("N0")
                        PPN = Convert.ToString(rd("ppn"))
                        Return True
                    End If
                End Using
            End Using
        Catch
            Return False
        Finally
            Try : TutupDB() : Catch : End Try
        End Try
        Return False
    End Function

End Class
