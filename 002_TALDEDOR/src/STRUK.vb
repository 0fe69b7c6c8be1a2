' Lays out a DevExpress receipt report for a narrow (58/56 MM) or wide paper width.
' ConfigureUkuranStruk picks the width and margins, then ConfigureTemplateKasir derives the
' content area and three item columns (name, quantity, price) and positions the header, group
' header, detail and footer controls from them. Those widths live in fields that
' EnsureHeaderHelperControls and ApplyFooterShift read afterwards, so ConfigureTemplateKasir must
' run before ConfigurePpnRow. ConfigurePpnRow shows or hides the tax row and re-stacks the footer
' rows below it. The header logo is read as bytes from the msperusahaan table, and any failure
' just leaves the logo hidden.
Imports DevExpress.XtraReports.UI

Public Class STRUK
    Private footerBaseTop As New Dictionary(Of XRControl, Single)
    ''' <summary>
    ''' -1 means "not captured yet"; EnsureFooterBaseLayout replaces it once with a fixed 122.
    ''' </summary>
    Private reportFooterBaseHeight As Single = -1
    ''' <summary>
    ''' These three heights use the same -1 sentinel and are captured once by
    ''' EnsureBaseHorizontalLayout, so later calls keep the first value seen.
    ''' </summary>
    Private headerBaseHeight As Single = -1
    Private groupHeaderBaseHeight As Single = -1
    Private detailBaseHeight As Single = -1
    ''' <summary>
    ''' Holds each control's X position and width as first seen; later layout changes never
    ''' overwrite an entry.
    ''' </summary>
    Private ReadOnly baseControlLayout As New Dictionary(Of XRControl, Tuple(Of Single, Single))
    ''' <summary>
    ''' Defaults only; ConfigureTemplateKasir recomputes all five, and the header helper and footer
    ''' methods read whatever values are current.
    ''' </summary>
    Private contentLeft As Single = 4
    Private contentWidth As Single = 212
    Private itemNamaWidth As Single = 126
    Private itemQtyWidth As Single = 26
    Private itemHargaWidth As Single = 46
    ''' <summary>
    ''' Stays False unless ConfigureUkuranStruk sees a 58/56 MM size, so calling
    ''' ConfigureTemplateKasir directly gives the wide layout.
    ''' </summary>
    Private _is58mm As Boolean = False

    ''' <summary>
    ''' ConfigureUkuranStruk calls this before any repositioning, so on the first call it records
    ''' the band heights and control geometry as they were before configuration.
    ''' </summary>
    Private Sub EnsureBaseHorizontalLayout()
        If detailBaseHeight < 0 Then detailBaseHeight = Detail.HeightF
        If headerBaseHeight < 0 Then headerBaseHeight = PageHeaderBand1.HeightF
        If groupHeaderBaseHeight < 0 Then groupHeaderBaseHeight = GroupHeaderBand1.HeightF
        RegisterBaseControlLayout(Detail)
        RegisterBaseControlLayout(PageHeaderBand1)
        RegisterBaseControlLayout(GroupHeaderBand1)
        RegisterBaseControlLayout(ReportFooter)
    End Sub

    ''' <summary>
    ''' Controls added to a band later, such as helper labels or the logo, are recorded on the next
    ''' call with their geometry at that moment.
    ''' </summary>
    Private Sub RegisterBaseControlLayout(band As Band)
        If band Is Nothing Then Return
        For Each ctrl As XRControl In band.Controls
            If Not baseControlLayout.ContainsKey(ctrl) Then
                baseControlLayout(ctrl) = Tuple.Create(ctrl.LocationFloat.X, ctrl.SizeF.Width)
            End If
        Next
    End Sub


    Public Sub ConfigureUkuranStruk(ukuran As String)
        EnsureBaseHorizontalLayout()

        ' A null size is treated as empty and leading or trailing spaces are ignored; any text
        ' other than "58 MM" or "56 MM" (any case) selects the wide layout.
        _is58mm = String.Equals(If(ukuran, "").Trim(), "58 MM", StringComparison.OrdinalIgnoreCase) OrElse
                  String.Equals(If(ukuran, "").Trim(), "56 MM", StringComparison.OrdinalIgnoreCase)

        If _is58mm Then
            PageWidth = 196
            ' Margins.Left and Margins.Right set here are subtracted when ConfigureTemplateKasir
            ' computes the content width.
            Margins = New DevExpress.Drawing.DXMargins(3, 8, 6, 6)
        Else
            PageWidth = 278
            Margins = New DevExpress.Drawing.DXMargins(4, 8, 8, 8)
        End If

        ConfigureTemplateKasir()
    End Sub

    ''' <summary>
    ''' Rebuilds the whole layout from PageWidth, Margins and _is58mm, so it can be called again
    ''' after a size change. Rows are stacked by adding multiples of rowH.
    ''' </summary>
    Public Sub ConfigureTemplateKasir()
        ' ============================================================
        ' STRUK KASIR COMPACT — bold, rapi, ringkas
        ' ============================================================

        Dim isThermal58 = _is58mm

        ' --- Content width ---
        contentLeft = 2
        Dim rightMargin As Single = If(isThermal58, 5.0F, 4.0F)
        ' Narrow example: 196 - 3 - 8 - 2 - 5 = 178. Wide example: 278 - 4 - 8 - 2 - 4 = 260.
        contentWidth = CSng(PageWidth - Margins.Left - Margins.Right) - contentLeft - rightMargin
        ' Floors the width at 140 even if the page is narrower, so columns keep a usable minimum.
        If contentWidth < 140 Then contentWidth = 140

        ' --- Font ---
        Dim fSize As Single = If(isThermal58, 7.0F, 8.0F)
        Dim rowH As Single = If(isThermal58, 9.0F, 11.0F)

        ' --- Kolom item (3 kolom kompak) ---
        Dim colGap As Single = 1.0F
        ' Narrow example: qty = round(23.14) = 23, price = round(60.52) = 61, name = 178 - 23 - 61
        ' - 2 = 92. Wide: 34, 88, 136 out of 260.
        Dim qtyW As Single = CSng(Math.Round(contentWidth * 0.13F))
        Dim hargaW As Single = CSng(Math.Round(contentWidth * 0.34F))
        Dim namaW As Single = contentWidth - qtyW - hargaW - (colGap * 2)

        itemNamaWidth   = Math.Max(55, namaW)
        itemQtyWidth    = Math.Max(14, qtyW)
        itemHargaWidth  = Math.Max(38, hargaW)

        Dim itemRowTotal = itemNamaWidth + itemQtyWidth + itemHargaWidth + (colGap * 2)
        ' Only the minimums above can push the sum past contentWidth. Name and quantity are then
        ' scaled down and floored, and price takes the remainder so the row fills contentWidth
        ' exactly.
        If itemRowTotal > contentWidth Then
            Dim r = contentWidth / itemRowTotal
            itemNamaWidth  = CSng(Math.Floor(itemNamaWidth * r))
            itemQtyWidth   = CSng(Math.Floor(itemQtyWidth * r))
            itemHargaWidth = contentWidth - itemNamaWidth - itemQtyWidth - (colGap * 2)
        End If

        ' Narrow example: name at 2, quantity at 2 + 92 + 1 = 95, price at 95 + 23 + 1 = 119,
        ' ending at 180 = contentLeft + contentWidth.
        Dim xNamaItem  = contentLeft
        Dim xQtyItem   = xNamaItem  + itemNamaWidth  + colGap
        Dim xHrgItem   = xQtyItem   + itemQtyWidth   + colGap

        ' ================================================================
        '  PAGE HEADER
        ' ================================================================
        Dim logoHeight = ConfigureLogoHeader()

        ' Nama perusahaan BOLD, center, multiline
        XrLabel1.Font = New DevExpress.Drawing.DXFont("Courier New", fSize, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        XrLabel1.Multiline = True
        XrLabel1.CanGrow = True
        XrLabel1.WordWrap = True
        ' logoHeight is 0 without a logo, so the company name then starts at the top of the band.
        XrLabel1.LocationFloat = New DevExpress.Utils.PointFloat(contentLeft, logoHeight)
        XrLabel1.SizeF = New Drawing.SizeF(contentWidth, rowH)

        ' Alamat center, multiline
        XrLabel2.Font = New DevExpress.Drawing.DXFont("Courier New", fSize)
        XrLabel2.Multiline = True
        XrLabel2.CanGrow = True
        XrLabel2.WordWrap = True

        XrLabel2.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        XrLabel2.LocationFloat = New DevExpress.Utils.PointFloat(contentLeft, logoHeight + rowH)
        ' Berikan ruang tinggi ekstra (3x rowH) agar alamat panjang bisa multi-line
        XrLabel2.SizeF = New Drawing.SizeF(contentWidth, rowH * 3)

        Dim rHead = logoHeight + rowH * 4 ' Geser header info (Kasir/Kode) agar tidak menimpa alamat

        ' Kasir
        XrLabel3.Font = New DevExpress.Drawing.DXFont("Courier New", fSize)
        XrLabel3.TextFormatString = "Kasir: {0}"
        XrLabel3.LocationFloat = New DevExpress.Utils.PointFloat(contentLeft, rHead)
        XrLabel3.SizeF = New Drawing.SizeF(contentWidth, rowH)

        ' Line: squashed
        XrLine2.Visible = False
        XrLine2.LocationFloat = New DevExpress.Utils.PointFloat(0, 0)
        XrLine2.SizeF = New Drawing.SizeF(contentWidth, 1)

        ' Narrow example without a logo: rHead = 36, band height = 36 + 9 + 2 = 47.
        PageHeaderBand1.HeightF = rHead + rowH + 2

        ' ================================================================
        '  GROUP HEADER
        ' ================================================================
        ' Kode transaksi BOLD
        XrLabel25.Font = New DevExpress.Drawing.DXFont("Courier New", fSize, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel25.TextFormatString = "Kode Transaksi: {0}"
        XrLabel25.Multiline = True
        ' Two rows are reserved and the label cannot grow, so a transaction code longer than two
        ' lines is cut off instead of pushing the rows below it.
        XrLabel25.CanGrow = False
        XrLabel25.WordWrap = True
        XrLabel25.LocationFloat = New DevExpress.Utils.PointFloat(contentLeft, 0)
        XrLabel25.SizeF = New Drawing.SizeF(contentWidth, rowH * 2)

        Dim rPayment = rowH * 2
        XrLabel16.Font = New DevExpress.Drawing.DXFont("Courier New", fSize)
        XrLabel16.TextFormatString = "Pembayaran: Tunai"
        XrLabel16.LocationFloat = New DevExpress.Utils.PointFloat(contentLeft, rPayment)
        XrLabel16.SizeF = New Drawing.SizeF(contentWidth, rowH)

        Dim rTanggal = rPayment + rowH
        XrLabel45.Font = New DevExpress.Drawing.DXFont("Courier New", fSize)
        XrLabel45.ExpressionBindings.Clear()
        XrLabel45.TextFormatString = ""
        ' The timestamp is fixed when this method runs, not when the report prints, because the
        ' bindings were cleared.
        XrLabel45.Text = "Tanggal: " & Date.Now.ToString("dd/MM/yyyy HH:mm")
        XrLabel45.LocationFloat = New DevExpress.Utils.PointFloat(contentLeft, rTanggal)
        XrLabel45.SizeF = New Drawing.SizeF(contentWidth, rowH)

        ' ================================================================
        '  HIDDEN CONTROLS (squashed invisible)
        ' ================================================================
        Dim hiddenSize = 1.0F

        ' Each hidden label is collapsed to 1 unit high at the band top, keeping its X and width,
        ' so it cannot add height to its band.
        XrLabel39.Visible  = False
        XrLabel39.LocationFloat = New DevExpress.Utils.PointFloat(XrLabel39.LocationFloat.X, 0)
        XrLabel39.SizeF    = New Drawing.SizeF(XrLabel39.SizeF.Width, hiddenSize)

        XrLabel4.Visible   = False
        XrLabel4.LocationFloat = New DevExpress.Utils.PointFloat(XrLabel4.LocationFloat.X, 0)
        XrLabel4.SizeF     = New Drawing.SizeF(XrLabel4.SizeF.Width, hiddenSize)

        XrLabel5.Visible   = False
        XrLabel5.LocationFloat = New DevExpress.Utils.PointFloat(XrLabel5.LocationFloat.X, 0)
        XrLabel5.SizeF     = New Drawing.SizeF(XrLabel5.SizeF.Width, hiddenSize)

        XrLabel31.Visible  = False
        XrLabel31.LocationFloat = New DevExpress.Utils.PointFloat(XrLabel31.LocationFloat.X, 0)
        XrLabel31.SizeF    = New Drawing.SizeF(XrLabel31.SizeF.Width, hiddenSize)

        XrLabel43.Visible  = False
        XrLabel43.LocationFloat = New DevExpress.Utils.PointFloat(XrLabel43.LocationFloat.X, 0)
        XrLabel43.SizeF    = New Drawing.SizeF(XrLabel43.SizeF.Width, hiddenSize)

        ' ================================================================
        '  GROUP HEADER — HELPER CONTROLS
        ' ================================================================
        Dim rKolom    = rTanggal + rowH + 1
        Dim rSepKolom = rKolom + rowH

        EnsureHeaderHelperControls(rKolom, rSepKolom, fSize, rowH)

        GroupHeaderBand1.HeightF = rSepKolom + rowH
        ' With growth off, the group header keeps exactly the height computed above.
        GroupHeaderBand1.CanGrow = False

        ' ================================================================
        '  DETAIL BAND
        ' ================================================================
        Dim pad As New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100)
        Dim rowMain As Single = If(isThermal58, 8.0F, 10.0F)

        ' Nama barang multiline — bisa wrap, tidak padding kiri lagi
        XrLabel36.Font = New DevExpress.Drawing.DXFont("Courier New", fSize)
        XrLabel36.LocationFloat = New DevExpress.Utils.PointFloat(xNamaItem, 0)
        XrLabel36.SizeF = New Drawing.SizeF(itemNamaWidth, rowMain)
        XrLabel36.Padding = pad
        XrLabel36.CanGrow = True
        XrLabel36.CanShrink = False
        XrLabel36.Multiline = True
        XrLabel36.WordWrap = True

        XrLabel42.Font = New DevExpress.Drawing.DXFont("Courier New", fSize)
        XrLabel42.LocationFloat = New DevExpress.Utils.PointFloat(xQtyItem, 0)
        XrLabel42.SizeF = New Drawing.SizeF(itemQtyWidth, rowMain)
        XrLabel42.Padding = pad
        XrLabel42.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight
        XrLabel42.CanGrow = False
        XrLabel42.CanShrink = False

        XrLabel32.Font = New DevExpress.Drawing.DXFont("Courier New", fSize)
        XrLabel32.LocationFloat = New DevExpress.Utils.PointFloat(xHrgItem, 0)
        XrLabel32.SizeF = New Drawing.SizeF(itemHargaWidth, rowMain)
        XrLabel32.Padding = pad
        XrLabel32.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight
        ' With the "#,#" format a zero price prints as an empty string, not "0".
        XrLabel32.TextFormatString = "{0:#,#}"
        XrLabel32.CanGrow = False
        XrLabel32.CanShrink = False

        ' The row starts one text line high. CanGrow lets a wrapped item name enlarge it, and
        ' CanShrink lets it get smaller.
        Detail.HeightF = rowMain
        Detail.CanGrow = True : Detail.CanShrink = True

        ' ================================================================
        '  REPORT FOOTER
        ' ================================================================

        ' Total / PPN / Bayar / Kembalian
        Dim rowF = rowH

        ' Only fonts, texts and sizes are set here; ApplyFooterShift positions these labels and
        ' reads back their heights (rowF) to place the separator.
        XrLabel6.Font = New DevExpress.Drawing.DXFont("Courier New", fSize)
        XrLabel6.Padding = pad
        XrLabel6.Text = "Total"
        ' Caption labels span the name and quantity columns plus one gap (92 + 23 + 1 = 116 in the
        ' narrow case); value labels take the price width.
        XrLabel6.SizeF = New Drawing.SizeF(itemNamaWidth + itemQtyWidth + colGap, rowF)

        XrLabel48.Font = New DevExpress.Drawing.DXFont("Courier New", fSize)
        XrLabel48.Padding = pad
        XrLabel48.SizeF = New Drawing.SizeF(itemHargaWidth, rowF)

        XrLabel12.Font = New DevExpress.Drawing.DXFont("Courier New", fSize)
        XrLabel12.Padding = pad
        XrLabel12.SizeF = New Drawing.SizeF(itemNamaWidth + itemQtyWidth + colGap, rowF)
        XrLabel12.StylePriority.UseFont = False

        XrLabel15.Font = New DevExpress.Drawing.DXFont("Courier New", fSize)
        XrLabel15.Padding = pad
        XrLabel15.SizeF = New Drawing.SizeF(itemHargaWidth, rowF)
        XrLabel15.StylePriority.UseFont = False

        XrLabel13.Font = New DevExpress.Drawing.DXFont("Courier New", fSize)
        XrLabel13.Padding = pad
        XrLabel13.Text = "Nominal Bayar"
        XrLabel13.SizeF = New Drawing.SizeF(itemNamaWidth + itemQtyWidth + colGap, rowF)

        XrLabel9.Font = New DevExpress.Drawing.DXFont("Courier New", fSize)
        XrLabel9.Padding = pad
        XrLabel9.SizeF = New Drawing.SizeF(itemHargaWidth, rowF)

        XrLabel8.Font = New DevExpress.Drawing.DXFont("Courier New", fSize, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel8.Padding = pad
        XrLabel8.Text = "Kembalian"
        XrLabel8.SizeF = New Drawing.SizeF(itemNamaWidth + itemQtyWidth + colGap, rowF)

        XrLabel10.Font = New DevExpress.Drawing.DXFont("Courier New", fSize, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel10.Padding = pad
        XrLabel10.SizeF = New Drawing.SizeF(itemHargaWidth, rowF)

        ' Pesan penutup struk
        Dim kasirFooter As String = My.Settings.KasirFooterStruk

        XrLabel11.Font = New DevExpress.Drawing.DXFont("Courier New", fSize, DevExpress.Drawing.DXFontStyle.Bold)
        ' A blank or whitespace-only setting falls back to the default closing text.
        XrLabel11.Text = If(Not String.IsNullOrWhiteSpace(kasirFooter), kasirFooter, "Terima Kasih!")
        XrLabel11.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        XrLabel11.Multiline = True : XrLabel11.WordWrap = True : XrLabel11.CanGrow = True
        XrLabel11.SizeF = New Drawing.SizeF(contentWidth, rowF * 2)

        ' Status tidak dipakai
        XrLabel17.Visible = False
        XrLabel18.Visible = False

        XrLine3.LineStyle = DevExpress.Drawing.DXDashStyle.Dash
        XrLine4.LineStyle = DevExpress.Drawing.DXDashStyle.Dash
    End Sub

    ''' <summary>
    ''' Adds the column-heading row and the dashed separator to the group header, creating the
    ''' labels only on the first call.
    ''' </summary>
    Private Sub EnsureHeaderHelperControls(yKolom As Single, ySepKolom As Single, fSize As Single, rowH As Single)

        ' Label separator info disembunyikan
        GetOrCreateBandLabel(GroupHeaderBand1, "lblSepInfoTop").Visible = False
        GetOrCreateBandLabel(GroupHeaderBand1, "lblSepInfoBottom").Visible = False

        ' Label "Nama"
        Dim sNama = GetOrCreateBandLabel(GroupHeaderBand1, "lblKolomNama")
        sNama.Font = New DevExpress.Drawing.DXFont("Courier New", fSize, DevExpress.Drawing.DXFontStyle.Bold)
        sNama.Text = "Nama Barang"
        sNama.LocationFloat = New DevExpress.Utils.PointFloat(contentLeft, yKolom)
        sNama.SizeF = New Drawing.SizeF(itemNamaWidth, rowH)
        sNama.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        sNama.Visible = True

        ' Label "Qty"
        Dim sQty = GetOrCreateBandLabel(GroupHeaderBand1, "lblKolomQty")
        sQty.Font = New DevExpress.Drawing.DXFont("Courier New", fSize, DevExpress.Drawing.DXFontStyle.Bold)
        sQty.Text = "Qty"
        ' The +1 and +2 offsets equal one and two colGap steps, matching the quantity and price X
        ' positions of the detail row; they must change if colGap does.
        sQty.LocationFloat = New DevExpress.Utils.PointFloat(contentLeft + itemNamaWidth + 1, yKolom)
        sQty.SizeF = New Drawing.SizeF(itemQtyWidth, rowH)
        sQty.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight
        sQty.Visible = True

        ' Label "Harga"
        Dim sHarga = GetOrCreateBandLabel(GroupHeaderBand1, "lblKolomHarga")
        sHarga.Font = New DevExpress.Drawing.DXFont("Courier New", fSize, DevExpress.Drawing.DXFontStyle.Bold)
        sHarga.Text = "Harga"
        sHarga.LocationFloat = New DevExpress.Utils.PointFloat(contentLeft + itemNamaWidth + itemQtyWidth + 2, yKolom)
        sHarga.SizeF = New Drawing.SizeF(itemHargaWidth, rowH)
        sHarga.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight
        sHarga.Visible = True

        ' Separator dashed di bawah kolom header
        Dim sSep3 = GetOrCreateBandLabel(GroupHeaderBand1, "lblSepKolom")
        sSep3.Font = New DevExpress.Drawing.DXFont("Courier New", fSize)
        ' The separator is a fixed run of dashes; it does not adapt to contentWidth.
        sSep3.Text = "--------------------------------"
        sSep3.LocationFloat = New DevExpress.Utils.PointFloat(contentLeft, ySepKolom)
        sSep3.SizeF = New Drawing.SizeF(contentWidth, rowH)
        sSep3.Visible = True

    End Sub

    ''' <summary>
    ''' Names are matched without regard to case, so repeated layout passes reuse the same label and
    ''' do not add duplicates. DirectCast throws if a non-label control already has the name.
    ''' </summary>
    Private Function GetOrCreateBandLabel(band As Band, name As String) As XRLabel
        For Each ctrl As XRControl In band.Controls
            If String.Equals(ctrl.Name, name, StringComparison.OrdinalIgnoreCase) Then Return DirectCast(ctrl, XRLabel)
        Next
        Dim label As New XRLabel
        label.Name = name
        label.Borders = DevExpress.XtraPrinting.BorderSide.None
        label.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100)
        ' New labels get 2-unit left and right padding, unlike the zero-padded detail labels.
        band.Controls.Add(label)
        Return label
    End Function

    ''' <summary>
    ''' Also hides the footer status labels each time a footer shift is applied.
    ''' </summary>
    Private Sub EnsureFooterBaseLayout()
        ' Posisi footer diatur di ApplyFooterShift
        Dim legacyHeight = 122.0F
        If reportFooterBaseHeight < 0 Then reportFooterBaseHeight = legacyHeight
        ' Sembunyikan label status lama
        XrLabel7.Visible = False
        XrLabel14.Visible = False
        XrLabel18.Visible = False
        XrLabel17.Visible = False
    End Sub

    ''' <summary>
    ''' Only the sign of deltaY matters: negative means the PPN row is hidden and the Bayar row
    ''' moves up into its slot.
    ''' </summary>
    Private Sub ApplyFooterShift(deltaY As Single)
        EnsureFooterBaseLayout()
        Dim is58 = _is58mm
        ' This row pitch (10/14) is larger than the 9/11 used in ConfigureTemplateKasir, so footer
        ' rows get extra vertical space.
        Dim rowH As Single = If(is58, 10.0F, 14.0F)
        Dim gapSpace As Single = If(is58, 4, 6)
        Dim f As Single = 1 ' baseY
        Dim rYBase As Single = f + rowH                    ' PPN
        ' Bayar: langsung di bawah Total jika baris PPN disembunyikan, selain itu di bawah PPN + gap
        Dim rYBayar As Single = If(deltaY < 0, f + rowH, f + rowH * 2 + gapSpace)
        ' Narrow example with PPN: Total at 1, PPN at 11, Bayar at 1 + 20 + 4 = 25, Kembalian at
        ' 35, closing text at 35 + 10 + 6 = 51. Without PPN: Bayar at 11, Kembalian at 21, text at
        ' 37.
        Dim rYKembali As Single = rYBayar + rowH           ' Kembalian
        Dim rYTerima As Single = rYKembali + rowH + 6      ' 6 spasi gap dari Kembalian
        Dim colGap As Single = 1

        ' Digeser ke kiri agar tidak mepet ujung kanan kertas
        Dim geserKiriNilai As Single = If(is58, 3, 1)
        Dim marginLa As Single = 1
        ' Lines values up with the detail price column. Narrow: 2 + 92 + 1 + 23 + 1 = 119; wide:
        ' 174.
        Dim xNomBayar As Single = contentLeft + itemNamaWidth + marginLa + itemQtyWidth + marginLa

        ' Lebar kolom Nilai dikurangi geserKiriNilai untuk membuat margin kanan
        Dim hargaW As Single = itemHargaWidth - geserKiriNilai
        If hargaW < 30 Then hargaW = itemHargaWidth ' Fallback jika kecil

        Dim xNomBayarL As Single = xNomBayar
        Dim contentRight = contentLeft + contentWidth - geserKiriNilai

        ' Jika nilai melebihi batas kanan (contentRight), geser ke kiri
        If xNomBayarL + hargaW > contentRight Then xNomBayarL = contentRight - hargaW

        Dim wNomBayar = xNomBayarL - contentLeft - marginLa
        ' wNomBayar is used only in the collision test below, not as a label width.
        If wNomBayar < 40 Then wNomBayar = 40 ' Minimum text width

        ' Posisi kiri label; kembali ke contentLeft jika menabrak kolom nilai
        Dim xNomBayarLabel As Single = contentLeft + (itemNamaWidth * 0.35F)
        If xNomBayarLabel + wNomBayar > xNomBayarL - marginLa Then
            xNomBayarLabel = contentLeft
        End If

        ' Separator lines stop geserKiriNilai short of the content edge (175 narrow, 259 wide)
        ' unless that leaves less than 50.
        Dim wState = contentWidth - geserKiriNilai
        If wState < 50 Then wState = contentWidth

        XrLabel6.LocationFloat = New DevExpress.Utils.PointFloat(xNomBayarLabel, f)
        XrLabel48.LocationFloat = New DevExpress.Utils.PointFloat(xNomBayarL, f)
        XrLabel48.SizeF = New Drawing.SizeF(hargaW, XrLabel48.SizeF.Height)
        XrLabel48.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight
        XrLabel12.LocationFloat = New DevExpress.Utils.PointFloat(xNomBayarLabel, rYBase)
        XrLabel15.LocationFloat = New DevExpress.Utils.PointFloat(xNomBayarL, rYBase)
        XrLabel15.SizeF = New Drawing.SizeF(hargaW, XrLabel15.SizeF.Height)
        XrLabel15.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight
        ' Baris separator antara PPN dan Nominal Bayar
        Dim rYSepTengah As Single = If(deltaY < 0, (f + XrLabel6.SizeF.Height + rYBayar) / 2, (rYBase + XrLabel12.SizeF.Height + rYBayar) / 2)
        ' Placed halfway between the bottom of the PPN row (the Total row when PPN is hidden) and
        ' the Bayar row. Example 58 MM: (11 + 9 + 25) / 2 = 22.5.
        XrLine4.LocationFloat = New DevExpress.Utils.PointFloat(contentLeft, rYSepTengah)
        ' Only the width is recomputed; each line keeps its designed height.
        XrLine4.SizeF = New Drawing.SizeF(wState, XrLine4.SizeF.Height)

        XrLabel13.LocationFloat = New DevExpress.Utils.PointFloat(xNomBayarLabel, rYBayar)
        XrLabel9.LocationFloat = New DevExpress.Utils.PointFloat(xNomBayarL, rYBayar)
        XrLabel9.SizeF = New Drawing.SizeF(hargaW, XrLabel9.SizeF.Height)
        XrLabel9.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight
        ' Baris separator tepat di atas Kembalian
        XrLine3.LocationFloat = New DevExpress.Utils.PointFloat(contentLeft, rYKembali - 2)
        XrLine3.SizeF = New Drawing.SizeF(wState, XrLine3.SizeF.Height)
        XrLabel8.LocationFloat = New DevExpress.Utils.PointFloat(xNomBayarLabel, rYKembali)
        XrLabel10.LocationFloat = New DevExpress.Utils.PointFloat(xNomBayarL, rYKembali)
        XrLabel10.SizeF = New Drawing.SizeF(hargaW, XrLabel10.SizeF.Height)
        XrLabel10.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight

        XrLabel11.LocationFloat = New DevExpress.Utils.PointFloat(contentLeft, rYTerima)
        ' Narrow with PPN: 51 + 18 + 10 = 79; without PPN: 37 + 18 + 10 = 65. The closing label's
        ' height is the rowF * 2 set in ConfigureTemplateKasir.
        ReportFooter.HeightF = rYTerima + XrLabel11.SizeF.Height + rowH
    End Sub
    ''' <summary>
    ''' Reads the column widths and label heights set by ConfigureTemplateKasir, so call it after
    ''' that method; otherwise the field defaults are used.
    ''' </summary>
    Public Sub ConfigurePpnRow(nilaiPpn As Decimal)
        XrLabel12.Text = "PPN"
        XrLabel15.ExpressionBindings.Clear()
        ' The amount shown comes from the [pajak] data field at print time, bound on BeforePrint.
        XrLabel15.ExpressionBindings.Add(New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[pajak]"))
        XrLabel15.TextFormatString = "{0:#,#}"

        ' Visibility follows the argument, not the bound [pajak] value: zero or negative hides the
        ' row.
        Dim tampilPajak = nilaiPpn > 0
        XrLabel12.Visible = tampilPajak
        XrLabel15.Visible = tampilPajak

        ' -18 is used only for its sign in ApplyFooterShift.
        ApplyFooterShift(If(tampilPajak, 0, -18))
    End Sub

    ''' <summary>
    ''' Returns the vertical space the logo takes, including a 2-unit gap, or 0 when there is no
    ''' logo. The picture box is found by name, created if missing, and reused on later calls.
    ''' </summary>
    Private Function ConfigureLogoHeader() As Single
        Dim picLogo As DevExpress.XtraReports.UI.XRPictureBox = Nothing
        For Each ctrl As XRControl In PageHeaderBand1.Controls
            If String.Equals(ctrl.Name, "picLogoPerusahaan", StringComparison.OrdinalIgnoreCase) Then
                ' TryCast yields Nothing for a same-named control that is not a picture box, which
                ' leads to a new picture box being created.
                picLogo = TryCast(ctrl, DevExpress.XtraReports.UI.XRPictureBox)
                Exit For
            End If
        Next

        If picLogo Is Nothing Then
            picLogo = New DevExpress.XtraReports.UI.XRPictureBox()
            picLogo.Name = "picLogoPerusahaan"
            picLogo.Borders = DevExpress.XtraPrinting.BorderSide.None
            PageHeaderBand1.Controls.Add(picLogo)
        End If

        Dim logoImage = LoadLogoPerusahaan()
        If logoImage Is Nothing Then
            picLogo.Visible = False
            Return 0
        End If

        ' Example, narrow page: width limit min(178, 110) = 110. A 400x200 image (aspect 0.5)
        ' draws 110x55. A 200x400 image (aspect 2) would be 220 high, so it is capped at 80 and
        ' drawn 40 wide.
        Dim maxLogoWidth = Math.Min(contentWidth, If(_is58mm, 110.0F, 140.0F))
        ' The Max guards keep a zero width or zero aspect from causing a division by zero.
        Dim aspect = CSng(logoImage.Height) / Math.Max(logoImage.Width, 1)
        Dim drawWidth = maxLogoWidth
        Dim drawHeight = maxLogoWidth * aspect
        If drawHeight > 80 Then
            drawHeight = 80
            drawWidth = drawHeight / Math.Max(aspect, 0.0001F)
        End If

        ' Centres within the content area: a 40-wide logo sits at 2 + (178 - 40) / 2 = 71.
        Dim drawX = contentLeft + ((contentWidth - drawWidth) / 2)
        picLogo.Image = logoImage
        picLogo.Sizing = DevExpress.XtraPrinting.ImageSizeMode.StretchImage
        picLogo.LocationFloat = New DevExpress.Utils.PointFloat(drawX, 0)
        picLogo.SizeF = New Drawing.SizeF(drawWidth, drawHeight)
        picLogo.Visible = True

        Return drawHeight + 2
    End Function

    ''' <summary>
    ''' Returns Nothing when there is no row, the logo is NULL, not a byte array, empty, or cannot
    ''' be decoded. Any exception also gives Nothing, so the header just omits the logo.
    ''' </summary>
    Private Function LoadLogoPerusahaan() As Image
        Try
            bukaDB()
            Try
                ' Only the logo of the row with id 1 is read.
                Using cmd As New MySql.Data.MySqlClient.MySqlCommand("select logo from msperusahaan where id = 1 limit 1", sqlConnection)
                    Dim value = cmd.ExecuteScalar()

                    ' ExecuteScalar returns Nothing when no row matches and DBNull when the column
                    ' is NULL.
                    If value Is Nothing OrElse IsDBNull(value) Then Return Nothing

                    Dim bytes = TryCast(value, Byte())
                    If bytes Is Nothing OrElse bytes.Length = 0 Then Return Nothing

                    Using ms As New IO.MemoryStream(bytes)
                        ' Image.FromStream needs its stream for the image's lifetime. A pixel copy is
                        ' returned so the image can outlive the disposed MemoryStream.
                        Using decoded As Image = Image.FromStream(ms)
                            Return New Bitmap(decoded)
                        End Using
                    End Using
                End Using
            Finally
                ' TutupDB runs only once bukaDB has returned, and an error while closing is
                ' ignored so it cannot replace the result.
                Try
                    TutupDB()
                Catch
                End Try
            End Try
        Catch
            ' Catches failures from opening the database, the query and image decoding alike.
            Return Nothing
        End Try
    End Function

End Class
