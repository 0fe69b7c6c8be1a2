' Provides a slide-in settings drawer for the cashier screen. It builds five numbered card
' sections inside a scrolling area: default printer, receipt width, per-item discount, receipt
' footer and default warehouse, followed by a save button. The controls are filled from
' My.Settings, and clicking save writes them back. Printer choices come from the installed
' printers, and warehouse choices come from a MySQL query run between bukaDB and TutupDB on
' sqlConnection. OpenPanel reloads the stored settings and starts a timer that eases the panel in
' from the left edge, while ClosePanel eases it back out and hides it. After a successful save,
' SettingsSaved is raised and the read-only properties report the controls' current values.
Imports DevExpress.XtraEditors
Imports MySql.Data.MySqlClient
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing

Public Class FKasirHamburgerPanel
    Inherits Panel

    ''' <summary>
    ''' Raised only after My.Settings.Save succeeds; an empty printerName means the system default
    ''' printer, and the warehouse code is stored but not passed here.
    ''' </summary>
    Public Event SettingsSaved(printerName As String, ukuranStruk As String, diskon As Decimal, footer As String)

    ''' <summary>
    ''' Panel width; also the off-screen offset (-W) for the slide, and the basis of every section's
    ''' width, W - 2 * 12 = 276.
    ''' </summary>
    Private Const W As Integer = 300
    Private Const HDR_H As Integer = 54
    Private Const SEC_MARGIN As Integer = 12
    Private Const SEC_GAP As Integer = 8
    ''' <summary>
    ''' Flipped at the start of OpenPanel/ClosePanel, before the animation finishes, so it reports
    ''' the state being moved toward.
    ''' </summary>
    Private _isOpen As Boolean = False
    Private _animTimer As Timer
    ''' <summary>
    ''' Animation endpoints and tick counter, reset by OpenPanel and ClosePanel and read by
    ''' AnimTick.
    ''' </summary>
    Private _startX As Integer
    Private _targetX As Integer
    Private _step As Integer
    ''' <summary>
    ''' Ticks per slide; at the 12 ms timer interval the slide nominally takes about 120 ms.
    ''' </summary>
    Private Const ANIM_STEPS As Integer = 10

    Private cboPrinter As DevExpress.XtraEditors.ComboBoxEdit
    Private cboUkuranStruk As DevExpress.XtraEditors.ComboBoxEdit
    Private txtDiskon As DevExpress.XtraEditors.SpinEdit
    Private txtFooter As DevExpress.XtraEditors.MemoEdit
    Private cboGudang As DevExpress.XtraEditors.ComboBoxEdit
    Private btnSimpan As Button
    Private pnlScroll As Panel

    ''' <summary>
    ''' Starts hidden until OpenPanel; BuildUI must run first because it ends by loading settings
    ''' into the controls it creates.
    ''' </summary>
    Public Sub New()
        Me.Width = W
        Me.Height = 600
        Me.BackColor = Color.White
        Me.Visible = False
        Me.BorderStyle = BorderStyle.None
        BuildUI()
        SetupAnimation()
    End Sub

    Private Sub BuildUI()

        Dim hdr As New Panel With {.Dock = DockStyle.Top, .Height = HDR_H, .BackColor = Color.FromArgb(230, 119, 0)}
        Dim lblTitle As New Label With {.Text = "  Pengaturan Kasir", .Font = New Font("Segoe UI Semibold", 11, FontStyle.Bold),
                                         .ForeColor = Color.White, .Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleLeft}
        hdr.Controls.Add(lblTitle)
        Dim btnClose As New Button With {.Text = "x", .Font = New Font("Segoe UI", 12, FontStyle.Bold),
                                          .FlatStyle = FlatStyle.Flat, .BackColor = Color.Transparent,
                                          .ForeColor = Color.White, .Size = New Size(40, HDR_H), .Dock = DockStyle.Right,
                                          .Cursor = Cursors.Hand}
        btnClose.FlatAppearance.BorderSize = 0
        AddHandler btnClose.Click, Sub(s, e) ClosePanel()
        hdr.Controls.Add(btnClose)
        btnClose.BringToFront()

        ' Added before the header so the header docks to the top first and this Fill panel takes
        ' only the space below it.
        pnlScroll = New Panel With {.Dock = DockStyle.Fill, .AutoScroll = True,
                                    .BackColor = Color.FromArgb(245, 246, 248), .Padding = New Padding(0)}
        Me.Controls.Add(pnlScroll)
        Me.Controls.Add(hdr)

        ' Running top coordinate for the cards: sections land at 12, 116, 220, 324 and 460, and
        ' the save button at 564; its bottom at 604 exceeds the area under the header, so
        ' AutoScroll provides scrolling.
        Dim yPos As Integer = SEC_MARGIN

        Dim sec1 = MakeSection(pnlScroll, yPos, 96)
        yPos += sec1.Height + SEC_GAP
        MakeSectionBadge(sec1, "1", Color.FromArgb(21, 101, 192))
        MakeSectionLabel(sec1, "Printer Default Kasir", "Printer khusus untuk cetak struk")
        cboPrinter = New DevExpress.XtraEditors.ComboBoxEdit()
        ' Editors sit at y = 60, below the title (y 9) and subtitle (y 29 to 45) labels that
        ' MakeSectionLabel places.
        cboPrinter.SetBounds(SEC_MARGIN, 60, sec1.Width - 2 * SEC_MARGIN, 28)
        cboPrinter.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        cboPrinter.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        ' Must fill the list before LoadCurrentSettings, which selects the stored printer by its
        ' position in these items.
        LoadPrinters()
        sec1.Controls.Add(cboPrinter)

        Dim sec2 = MakeSection(pnlScroll, yPos, 96)
        yPos += sec2.Height + SEC_GAP
        MakeSectionBadge(sec2, "2", Color.FromArgb(2, 119, 189))
        MakeSectionLabel(sec2, "Ukuran Struk", "Lebar kertas struk printer (58 MM / 80 MM)")
        cboUkuranStruk = New DevExpress.XtraEditors.ComboBoxEdit()
        cboUkuranStruk.SetBounds(SEC_MARGIN, 60, sec2.Width - 2 * SEC_MARGIN, 28)
        cboUkuranStruk.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        cboUkuranStruk.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        cboUkuranStruk.Properties.Items.AddRange(New Object() {"58 MM", "80 MM"})
        sec2.Controls.Add(cboUkuranStruk)

        Dim sec3 = MakeSection(pnlScroll, yPos, 96)
        yPos += sec3.Height + SEC_GAP
        MakeSectionBadge(sec3, "3", Color.FromArgb(230, 81, 0))
        MakeSectionLabel(sec3, "Diskon Khusus Kasir", "Diskon 1 tingkat, otomatis per item (%)")
        txtDiskon = New DevExpress.XtraEditors.SpinEdit()
        txtDiskon.SetBounds(SEC_MARGIN, 60, 110, 28)
        txtDiskon.Properties.MinValue = 0D : txtDiskon.Properties.MaxValue = 100D : txtDiskon.Properties.Increment = 0.5D
        txtDiskon.Properties.DisplayFormat.FormatString = "n1"
        txtDiskon.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        sec3.Controls.Add(txtDiskon)
        Dim lblPct As New Label With {.Text = "%", .Font = New Font("Segoe UI", 10.5F),
                                       .ForeColor = Color.Gray}
        ' Placed relative to the spinner: 12 + 110 = 122, so the percent sign starts at x = 128.
        lblPct.SetBounds(txtDiskon.Right + 6, 63, 22, 22)
        sec3.Controls.Add(lblPct)

        Dim sec4 = MakeSection(pnlScroll, yPos, 128)
        yPos += sec4.Height + SEC_GAP
        MakeSectionBadge(sec4, "4", Color.FromArgb(46, 125, 50))
        MakeSectionLabel(sec4, "Footer Struk", "Teks penutup di bagian bawah struk")
        txtFooter = New DevExpress.XtraEditors.MemoEdit()
        txtFooter.SetBounds(SEC_MARGIN, 60, sec4.Width - 2 * SEC_MARGIN, 58)
        txtFooter.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        txtFooter.Properties.WordWrap = True
        txtFooter.Properties.ScrollBars = ScrollBars.None
        sec4.Controls.Add(txtFooter)

        Dim sec5 = MakeSection(pnlScroll, yPos, 96)
        yPos += sec5.Height + SEC_GAP
        MakeSectionBadge(sec5, "5", Color.FromArgb(106, 27, 154))
        MakeSectionLabel(sec5, "Gudang Default", "Lokasi gudang saat memotong stok kasir")
        cboGudang = New DevExpress.XtraEditors.ComboBoxEdit()
        cboGudang.SetBounds(SEC_MARGIN, 60, sec5.Width - 2 * SEC_MARGIN, 28)
        cboGudang.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        cboGudang.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        LoadGudang()
        sec5.Controls.Add(cboGudang)

        btnSimpan = New Button With {.Text = "  Simpan Pengaturan", .Font = New Font("Segoe UI Semibold", 10, FontStyle.Bold),
                                      .FlatStyle = FlatStyle.Flat,
                                      .BackColor = Color.FromArgb(46, 125, 50), .ForeColor = Color.White}
        btnSimpan.FlatAppearance.BorderSize = 0
        ' Width comes from W rather than from pnlScroll, matching the section cards.
        btnSimpan.SetBounds(SEC_MARGIN, yPos, W - 2 * SEC_MARGIN, 40)
        btnSimpan.Cursor = Cursors.Hand
        btnSimpan.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        ' The rounded clip is computed from the button's current size, so it has to follow
        ' SetBounds; it is not recomputed later.
        RoundButton(btnSimpan, 8)
        pnlScroll.Controls.Add(btnSimpan)
        AddHandler btnSimpan.Click, AddressOf OnSimpanClick

        ' Runs last so every control it writes to already exists.
        LoadCurrentSettings()

    End Sub

    ''' <summary>
    ''' Creates a white card at the left margin and the given top, adds it to parent and returns it
    ''' for the caller to fill. The Paint handler draws a rounded rectangle inset by half a pixel,
    ''' so the 1.2 px border stays inside the client area.
    ''' </summary>
    Private Function MakeSection(parent As Panel, top As Integer, height As Integer) As Panel
        Dim sec As New Panel With {.BackColor = Color.White}
        sec.SetBounds(SEC_MARGIN, top, W - 2 * SEC_MARGIN, height)
        sec.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        AddHandler sec.Paint, Sub(s, ev)
                                  Dim g = ev.Graphics
                                  g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
                                  Dim rc = New RectangleF(0.5F, 0.5F, sec.Width - 1.5F, sec.Height - 1.5F)
                                  Using br = New SolidBrush(Color.White)
                                      Using path = RoundRect(rc, 10)
                                          g.FillPath(br, path)
                                          Using p = New Pen(Color.FromArgb(220, 220, 225), 1.2F)
                                              g.DrawPath(p, path)
                                          End Using
                                      End Using
                                  End Using
                              End Sub
        parent.Controls.Add(sec)
        Return sec
    End Function

    Private Sub MakeSectionBadge(parent As Panel, num As String, col As Color)
        Dim lbl As New Label With {.Text = num, .Font = New Font("Segoe UI Semibold", 9.5F, FontStyle.Bold),
                                    .ForeColor = Color.White, .BackColor = col, .Size = New Size(24, 24),
                                    .Location = New Point(SEC_MARGIN, SEC_MARGIN), .TextAlign = ContentAlignment.MiddleCenter}
        ' Clipping the label's region to a 24x24 ellipse turns the square label into a round
        ' number badge.
        Using gp As New GraphicsPath()
            gp.AddEllipse(0, 0, 24, 24)
            lbl.Region = New Region(gp)
        End Using
        parent.Controls.Add(lbl)
    End Sub

    Private Sub MakeSectionLabel(parent As Panel, title As String, sub_ As String)
        Dim lblT As New Label With {.Text = title, .Font = New Font("Segoe UI Semibold", 10, FontStyle.Bold),
                                     .ForeColor = Color.FromArgb(30, 30, 30)}
        ' x = 42 clears the badge (12 + 24 + 6); width 276 - 12 - 34 = 230 ends the text 4 px
        ' before the card edge.
        lblT.SetBounds(42, 9, parent.Width - SEC_MARGIN - 34, 20)
        lblT.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        parent.Controls.Add(lblT)
        Dim lblS As New Label With {.Text = sub_, .Font = New Font("Segoe UI", 8),
                                     .ForeColor = Color.Gray}
        lblS.SetBounds(42, 29, parent.Width - SEC_MARGIN - 34, 16)
        lblS.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        parent.Controls.Add(lblS)
    End Sub

    ''' <summary>
    ''' Builds a rounded rectangle from four quarter arcs, each in a 2r square at one corner, going
    ''' clockwise from the top-left at 180°. CloseFigure joins them with straight edges; for r = 10
    ''' each corner box is 20x20.
    ''' </summary>
    Private Function RoundRect(rc As RectangleF, r As Single) As Drawing2D.GraphicsPath
        Dim gp As New Drawing2D.GraphicsPath()
        gp.AddArc(rc.X, rc.Y, r * 2, r * 2, 180, 90)
        gp.AddArc(rc.Right - r * 2, rc.Y, r * 2, r * 2, 270, 90)
        gp.AddArc(rc.Right - r * 2, rc.Bottom - r * 2, r * 2, r * 2, 0, 90)
        gp.AddArc(rc.X, rc.Bottom - r * 2, r * 2, r * 2, 90, 90)
        gp.CloseFigure()
        Return gp
    End Function

    ''' <summary>
    ''' Same corner construction in integer button coordinates, applied as the button's clipping
    ''' region, so corners outside the path are not drawn.
    ''' </summary>
    Private Sub RoundButton(btn As Button, r As Integer)
        Dim gp As New Drawing2D.GraphicsPath()
        gp.AddArc(0, 0, r * 2, r * 2, 180, 90)
        gp.AddArc(btn.Width - r * 2, 0, r * 2, r * 2, 270, 90)
        gp.AddArc(btn.Width - r * 2, btn.Height - r * 2, r * 2, r * 2, 0, 90)
        gp.AddArc(0, btn.Height - r * 2, r * 2, r * 2, 90, 90)
        gp.CloseFigure()
        btn.Region = New Region(gp)
    End Sub

    Private Sub LoadPrinters()
        cboPrinter.Properties.Items.Clear()
        ' Sentinel entry at index 0; saving and SelectedPrinterName map it to an empty string, and
        ' LoadCurrentSettings falls back to it when the stored name is not found.
        cboPrinter.Properties.Items.Add("(Default Sistem)")
        For Each p As String In PrinterSettings.InstalledPrinters
            cboPrinter.Properties.Items.Add(p)
        Next
    End Sub

    Private Sub LoadGudang()
        cboGudang.Properties.Items.Clear()
        ' Any failure while opening, querying or reading is swallowed, leaving whatever items were
        ' added before it.
        Try
            bukaDB()
            ' Only rows whose dlt is null or '0' are listed, ordered by code, each shown as "code
            ' - name" for GetKodeLokasiDariItem to split back.
            Using cmd As New MySqlCommand("SELECT kodelokasi, lokasi AS namalokasi FROM mslokasi WHERE IFNULL(dlt,'0')='0' ORDER BY kodelokasi", sqlConnection)
                Using rdr = cmd.ExecuteReader()
                    While rdr.Read()
                        Dim kode = Convert.ToString(rdr("kodelokasi"))
                        Dim nama = Convert.ToString(rdr("namalokasi"))
                        cboGudang.Properties.Items.Add(kode & " - " & nama)
                    End While
                End Using
            End Using
        Catch
        Finally
            ' Wrapped separately so an error while closing cannot escape the Finally.
            Try : TutupDB() : Catch : End Try
        End Try
    End Sub

    ''' <summary>
    ''' Returns the text before the first " - " only (the split limit is 2), so "G01 - Gudang -
    ''' Utama" gives "G01"; blank input gives "".
    ''' </summary>
    Private Function GetKodeLokasiDariItem(item As String) As String
        If String.IsNullOrWhiteSpace(item) Then Return ""
        Dim parts = item.Split(New String() {" - "}, 2, StringSplitOptions.None)
        Return If(parts.Length > 0, parts(0).Trim(), item.Trim())
    End Function

    ''' <summary>
    ''' Resets every control to the stored values, so edits left unsaved are lost when the panel is
    ''' reopened. An exception partway through leaves the later controls untouched.
    ''' </summary>
    Public Sub LoadCurrentSettings()
        Try
            Dim printerIdx = cboPrinter.Properties.Items.IndexOf(My.Settings.KasirPrinterName)
            cboPrinter.SelectedIndex = If(printerIdx >= 0, printerIdx, 0)

            Dim ukuranIdx = cboUkuranStruk.Properties.Items.IndexOf(My.Settings.UkuranStruk)
            cboUkuranStruk.SelectedIndex = If(ukuranIdx >= 0, ukuranIdx, 0)

            Dim d As Decimal = 0
            ' The discount is stored as an invariant-culture string, so "12.5" reads as 12.5 in
            ' any locale; if parsing fails, d stays 0.
            Decimal.TryParse(My.Settings.KasirDiskonKhusus, Globalization.NumberStyles.Number, Globalization.CultureInfo.InvariantCulture, d)
            txtDiskon.EditValue = d
            ' A blank stored footer shows the built-in thank-you text instead.
            txtFooter.Text = If(String.IsNullOrWhiteSpace(My.Settings.KasirFooterStruk),
                                "Terima kasih telah berbelanja!",
                                My.Settings.KasirFooterStruk)

            Dim kodeGudang = My.Settings.KasirGudangDefault
            Dim gudangIdx As Integer = -1
            ' Matches the stored code against the code part of each "code - name" item; the first
            ' match wins.
            For i As Integer = 0 To cboGudang.Properties.Items.Count - 1
                Dim itemStr = Convert.ToString(cboGudang.Properties.Items(i))
                If GetKodeLokasiDariItem(itemStr) = kodeGudang Then gudangIdx = i : Exit For
            Next
            ' If the stored code is not found, the first warehouse is selected, or nothing when
            ' the query returned no rows.
            cboGudang.SelectedIndex = If(gudangIdx >= 0, gudangIdx, If(cboGudang.Properties.Items.Count > 0, 0, -1))

        Catch
        End Try
    End Sub

    Private Sub OnSimpanClick(sender As Object, e As EventArgs)
        Try

            ' Reverses the sentinel mapping: choosing "(Default Sistem)" stores an empty printer
            ' name.
            Dim printerName As String = If(cboPrinter.Text = "(Default Sistem)", "", cboPrinter.Text)
            My.Settings.KasirPrinterName = printerName

            ' With nothing selected, "80 MM" is stored, the same default the UkuranStruk property
            ' uses.
            Dim ukuranStruk As String = If(cboUkuranStruk.SelectedIndex >= 0, cboUkuranStruk.Text, "80 MM")
            My.Settings.UkuranStruk = ukuranStruk

            Dim diskon As Decimal = 0
            ' EditValue is turned into an invariant string and parsed back; failure leaves 0. The
            ' spinner limits the value to 0 to 100 in 0.5 steps.
            If txtDiskon.EditValue IsNot Nothing Then
                Decimal.TryParse(Convert.ToString(txtDiskon.EditValue, Globalization.CultureInfo.InvariantCulture), Globalization.NumberStyles.Number, Globalization.CultureInfo.InvariantCulture, diskon)
            End If
            My.Settings.KasirDiskonKhusus = diskon.ToString(Globalization.CultureInfo.InvariantCulture)

            My.Settings.KasirFooterStruk = txtFooter.Text.Trim()

            ' Stores only the code part of the selected item, for example "G01", or "" when
            ' nothing is selected.
            Dim kodeGudang = GetKodeLokasiDariItem(If(cboGudang.SelectedIndex >= 0, Convert.ToString(cboGudang.SelectedItem), ""))
            My.Settings.KasirGudangDefault = kodeGudang

            ' Persists before the event is raised, so handlers of SettingsSaved see the new values
            ' in My.Settings.
            My.Settings.Save()

            btnSimpan.Text = "  Tersimpan!"
            btnSimpan.BackColor = Color.FromArgb(21, 101, 192)
            ' A new timer is created on each click and stops itself on its first tick, restoring
            ' the button's text and colour after 1.6 s.
            Dim t As New Timer With {.Interval = 1600}
            AddHandler t.Tick, Sub(s2, e2)
                                   btnSimpan.Text = "  Simpan Pengaturan"
                                   btnSimpan.BackColor = Color.FromArgb(46, 125, 50)
                                   t.Stop()
                               End Sub
            t.Start()

            ' The footer is trimmed the same way as the stored value.
            RaiseEvent SettingsSaved(printerName, ukuranStruk, diskon, txtFooter.Text.Trim())

        Catch ex As Exception
            ' On any exception, a warning with the message is shown and SettingsSaved is not
            ' raised.
            XtraMessageBox.Show("Gagal simpan: " & ex.Message, "Kasir", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    Private Sub SetupAnimation()
        ' The interval reuses SEC_MARGIN's value, giving a 12 ms tick.
        _animTimer = New Timer With {.Interval = SEC_MARGIN}
        AddHandler _animTimer.Tick, AddressOf AnimTick
    End Sub

    ''' <summary>
    ''' Does nothing if already open. Otherwise it reloads the settings, stretches the panel to the
    ''' parent's client height, puts it fully off-screen at -W and starts the slide to 0.
    ''' </summary>
    Public Sub OpenPanel()
        If _isOpen Then Exit Sub
        LoadCurrentSettings()
        _isOpen = True
        Me.Visible = True
        Me.BringToFront()
        If Me.Parent IsNot Nothing Then
            Me.Height = Me.Parent.ClientSize.Height
            Me.Top = 0
        End If
        _startX = -W
        _targetX = 0
        Me.Left = _startX
        _step = 0
        _animTimer.Start()
    End Sub

    ''' <summary>
    ''' Starts from the current Left, so closing during an opening slide reverses from wherever the
    ''' panel is.
    ''' </summary>
    Public Sub ClosePanel()
        If Not _isOpen Then Exit Sub
        _isOpen = False
        _startX = Me.Left
        _targetX = -W
        _step = 0
        _animTimer.Start()
    End Sub

    Public Sub TogglePanel()
        If _isOpen Then ClosePanel() Else OpenPanel()
    End Sub

    ''' <summary>
    ''' Moves the panel with a cubic ease-out, t' = 1 - (1 - t)^3. Opening from -300, step 1 gives
    ''' t' = 0.271 and Left = CInt(-300 + 300 × 0.271) = -219, so early ticks move farthest. The
    ''' height is resynced to the parent on every tick.
    ''' </summary>
    Private Sub AnimTick(sender As Object, e As EventArgs)
        _step += 1
        Dim t As Single = _step / CSng(ANIM_STEPS)
        t = 1.0F - CSng(Math.Pow(1.0 - t, 3))
        ' At step 10, (1 - 1)^3 = 0 makes t exactly 1, which pins the end position and stops the
        ' timer.
        If t >= 1.0F Then t = 1.0F : _animTimer.Stop()
        Me.Left = CInt(_startX + (_targetX - _startX) * t)
        If Me.Parent IsNot Nothing Then Me.Height = Me.Parent.ClientSize.Height
        ' The panel is hidden only at the end of a closing slide, so it stays visible while
        ' sliding out.
        If Not _isOpen AndAlso t >= 1.0F Then Me.Visible = False
    End Sub

    Public ReadOnly Property IsOpen As Boolean
        Get
            Return _isOpen
        End Get
    End Property

    ''' <summary>
    ''' Reads the combo box text rather than the stored setting, so it reflects unsaved selections;
    ''' the sentinel maps to "".
    ''' </summary>
    Public ReadOnly Property SelectedPrinterName As String
        Get
            Dim nm As String = If(cboPrinter IsNot Nothing, cboPrinter.Text, "")
            Return If(nm = "(Default Sistem)", "", nm)
        End Get
    End Property

    Public ReadOnly Property UkuranStruk As String
        Get
            ' Falls back to "80 MM" when nothing is selected, as saving does.
            If cboUkuranStruk Is Nothing OrElse cboUkuranStruk.SelectedIndex < 0 Then Return "80 MM"
            Return cboUkuranStruk.Text
        End Get
    End Property

    Public ReadOnly Property DiskonKhusus As Decimal
        Get
            ' Uses the same invariant-culture parse as saving; a missing value or a failed parse
            ' gives 0.
            If txtDiskon Is Nothing OrElse txtDiskon.EditValue Is Nothing Then Return 0
            Dim d As Decimal = 0
            Decimal.TryParse(Convert.ToString(txtDiskon.EditValue, Globalization.CultureInfo.InvariantCulture), Globalization.NumberStyles.Number, Globalization.CultureInfo.InvariantCulture, d)
            Return d
        End Get
    End Property

    Public ReadOnly Property FooterText As String
        Get
            Return If(txtFooter Is Nothing, "", txtFooter.Text.Trim())
        End Get
    End Property

End Class
