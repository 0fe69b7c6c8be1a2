' Turns the designer's dashboard form into a row of six summary cards above a 2 x 2 table of three
' grids and a trend chart, then fills them from MySQL. On load, the saved auto-refresh flag is
' read first, then the layout is rebuilt and styled, then RefreshAll runs. RefreshAll writes each
' total into a label, copies those labels into the cards, binds the grids and redraws a seven-day
' chart. Each query opens the connection with bukaDB and closes it with TutupDB. The timer re-runs
' RefreshAll only while CheckBox1 is ticked, and that flag is saved whenever the user changes it.
Imports MySql.Data.MySqlClient
Imports System.IO
Imports DevExpress.Utils
Imports DevExpress.XtraCharts
Imports DevExpress.XtraEditors


Public Class FDASHBOARD
    ''' <summary>
    ''' Culture used only by Rp, so amounts get the id-ID digit grouping whatever the machine's
    ''' culture is.
    ''' </summary>
    Private ReadOnly fmtId As New Globalization.CultureInfo("id-ID")
    ''' <summary>
    ''' Recomputed on every read, so a timer refresh after midnight queries the new day rather than
    ''' the day the form opened.
    ''' </summary>
    Private ReadOnly Property today As String
        Get
            Return Date.Now.ToString("yyyy-MM-dd")
        End Get
    End Property
    ''' <summary>
    ''' Built once on the first layout pass and reused, so later rebuilds re-parent the same four
    ''' group controls instead of stacking new tables.
    ''' </summary>
    Private _dashboardBody As TableLayoutPanel
    ''' <summary>
    ''' True only while bacanote sets CheckBox1, so CheckBox1_CheckedChanged can tell a programmatic
    ''' load from a user click.
    ''' </summary>
    Private _loadingSetting As Boolean

    ''' <summary>
    ''' Layout is rearranged before the styling calls, so sizes and captions apply to the controls
    ''' in their final parents.
    ''' </summary>
    Private Sub ApplyModernDashboardStyle()
        BackColor = Color.FromArgb(236, 240, 245)

        ConfigureSummaryCardsLayout()
        RebuildDashboardLayout()

        Panel1.BackColor = Color.FromArgb(61, 102, 148)
        Label1.ForeColor = Color.White
        Label1.Font = New Font("Segoe UI Semibold", 18, FontStyle.Bold)

        If PanelSummaryHost IsNot Nothing Then
            PanelSummaryHost.Height = 118
        End If

        Panel2.BackColor = Color.FromArgb(236, 240, 245)
        Panel2.Height = 28

        StyleGrid(GridControl1, GridView1)
        StyleGrid(GridControl2, GridView2)
        StyleGrid(GridControl3, GridView3)

        StyleGroupControl(GroupControlGrid2, "Pelanggan Jatuh Tempo")
        StyleGroupControl(GroupControlGrid1, "Supplier Jatuh Tempo")
        StyleGroupControl(GroupControlTrend, "Tren Pembelian vs Penjualan dan Pelunasan")
        StyleGroupControl(GroupControlGrid3, "Barang Akan Habis")
        EnsureTrendChart()
        CheckBox1.Text = "AUTO REFRESH 10 MENIT"
    End Sub

    ''' <summary>
    ''' Cards are matched by the title text found inside each card, not by designer position, so the
    ''' row order comes from orderedTitles alone.
    ''' </summary>
    Private Sub ConfigureSummaryCardsLayout()
        'Arrange the six summary cards in a single row
        If PanelSummaryHost Is Nothing OrElse PanelSummaryHost.Controls.Count = 0 Then
            Return
        End If

        Dim summary = TryCast(PanelSummaryHost.Controls(0), TableLayoutPanel)
        If summary Is Nothing Then
            Return
        End If

        ' Keys ignore case, and when two cards share a title only the first is kept; the later one
        ' is dropped by the Clear below.
        Dim cardByTitle As New Dictionary(Of String, Control)(StringComparer.OrdinalIgnoreCase)
        For Each item As Control In summary.Controls
            Dim title = GetCardTitle(item)
            If Not String.IsNullOrWhiteSpace(title) AndAlso Not cardByTitle.ContainsKey(title) Then
                cardByTitle.Add(title, item)
            End If
        Next

        Dim orderedTitles = {
            "PEMBELIAN",
            "PENJUALAN",
            "PELUNASAN FAKTUR BELI",
            "PELUNASAN FAKTUR JUAL",
            "PEMBELIAN JATUH TEMPO",
            "PENJUALAN JATUH TEMPO"
        }

        summary.SuspendLayout()
        Try
            ' Clear removes every card from the table. Only cards whose title appears in
            ' orderedTitles are added back, and a missing title leaves its column empty.
            summary.Controls.Clear()
            summary.ColumnStyles.Clear()
            summary.RowStyles.Clear()

            summary.ColumnCount = 6
            summary.RowCount = 1
            summary.Padding = New Padding(6, 6, 6, 0)
            summary.RowStyles.Add(New RowStyle(SizeType.Percent, 100))

            ' Six equal percent columns, about 16.67% each, so all cards share the width evenly as
            ' the form resizes.
            For i = 0 To 5
                summary.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 16.666666!))
            Next

            For i = 0 To orderedTitles.Length - 1
                If cardByTitle.ContainsKey(orderedTitles(i)) Then
                    summary.Controls.Add(cardByTitle(orderedTitles(i)), i, 0)
                End If
            Next

            ApplySummaryCardResponsiveLayout(summary)
        Finally
            summary.ResumeLayout()
        End Try
    End Sub

    ''' <summary>
    ''' Each card re-lays itself out on its own Resize event from here on, plus once now for its
    ''' current size.
    ''' </summary>
    Private Sub ApplySummaryCardResponsiveLayout(summary As TableLayoutPanel)
        If summary Is Nothing Then
            Return
        End If

        For Each card As Control In summary.Controls
            Dim panel = TryCast(card, Panel)
            If panel Is Nothing Then
                Continue For
            End If

            ' Removing before adding keeps exactly one subscription per card, even though this
            ' runs again on every call to ConfigureSummaryCardsLayout.
            RemoveHandler panel.Resize, AddressOf SummaryCard_Resize
            AddHandler panel.Resize, AddressOf SummaryCard_Resize
            LayoutSummaryCard(panel)
        Next
    End Sub

    Private Sub SummaryCard_Resize(sender As Object, e As EventArgs)
        LayoutSummaryCard(TryCast(sender, Panel))
    End Sub

    ''' <summary>
    ''' Labels are found by name prefix, except the subtitle, which is found by its text. Before the
    ''' first real layout the clamps give a minimum 120 x 96 card. Example for a 200 x 112 card
    ''' titled "PELUNASAN FAKTUR BELI" (21 chars): title height 34 at y 12, so topY = 50. subtitleY
    ''' = 84 and availableGap = max(24, 84 - 50 - 6) = 28. The title width is max(60, 200 - 24 - 24
    ''' - 14) = 138 and the icon x is 200 - 12 - 24 = 164.
    ''' </summary>
    Private Sub LayoutSummaryCard(card As Panel)
        'Recalculate the card's inner layout to fit its current size
        If card Is Nothing Then
            Return
        End If

        Dim titleLabel = card.Controls.OfType(Of Label)().FirstOrDefault(Function(l) l.Name.StartsWith("SummaryTitle", StringComparison.OrdinalIgnoreCase))
        Dim valueLabel = card.Controls.OfType(Of Label)().FirstOrDefault(Function(l) l.Name.StartsWith("SummaryValue", StringComparison.OrdinalIgnoreCase))
        Dim iconLabel = card.Controls.OfType(Of Label)().FirstOrDefault(Function(l) l.Name.StartsWith("SummaryIcon", StringComparison.OrdinalIgnoreCase))
        Dim subtitleLabel = card.Controls.OfType(Of Label)().FirstOrDefault(Function(l) IsSummarySubtitle(l.Text))
        ' Without a SummaryTitle label the title falls back to GetCardTitle, so the icon choice
        ' still works.
        Dim title = If(titleLabel IsNot Nothing, titleLabel.Text.Trim(), GetCardTitle(card))

        Dim pad As Integer = 12
        Dim iconSize As Integer = 24
        Dim cardWidth = Math.Max(card.ClientSize.Width, 120)
        Dim cardHeight = Math.Max(card.ClientSize.Height, 96)
        ' Titles over 18 characters get a taller label so they can wrap onto two lines.
        Dim titleHeight = If(title.Length > 18, 34, 22)
        Dim topY = 0
        Dim subtitleY = cardHeight - 28
        Dim availableGap As Integer = 0

        If titleLabel IsNot Nothing Then
            titleLabel.AutoSize = False
            titleLabel.Location = New Point(pad, 12)
            titleLabel.Size = New Size(Math.Max(60, cardWidth - (pad * 2) - iconSize - 14), titleHeight)
            SetCardFont(titleLabel, New Font("Segoe UI Semibold", 8.75, FontStyle.Bold))
            titleLabel.TextAlign = ContentAlignment.MiddleLeft
            titleLabel.Visible = True
            titleLabel.BringToFront()
            topY = titleLabel.Bottom + 4
        Else
            ' With no title label, the value starts at a fixed 40 px from the top.
            topY = 40
        End If

        If iconLabel IsNot Nothing Then
            iconLabel.Text = GetSummaryIconText(title)
            SetCardFont(iconLabel, New Font("Segoe UI Emoji", 13, FontStyle.Regular))
            iconLabel.AutoSize = False
            iconLabel.Location = New Point(cardWidth - pad - iconSize, 12)
            iconLabel.Size = New Size(iconSize, iconSize)
            iconLabel.TextAlign = ContentAlignment.MiddleCenter
            iconLabel.BringToFront()
        End If

        ' The value gets the space between the title and the subtitle line, but never less than 24
        ' px.
        availableGap = Math.Max(24, subtitleY - topY - 6)

        If valueLabel IsNot Nothing Then
            ' The font shrinks as the text grows. "Rp 1.234.567,-" is 14 characters and gets 13
            ' pt; 18 or more characters get 12 pt; shorter text gets 14 pt.
            Dim valueFontSize As Single = If(valueLabel.Text.Length >= 18, 12, If(valueLabel.Text.Length >= 14, 13, 14))
            SetCardFont(valueLabel, New Font("Segoe UI", valueFontSize, FontStyle.Bold))
            valueLabel.Location = New Point(pad, topY)
            valueLabel.Size = New Size(cardWidth - (pad * 2), availableGap)
            valueLabel.TextAlign = ContentAlignment.MiddleRight
            valueLabel.AutoEllipsis = True
            valueLabel.BringToFront()
        End If

        If subtitleLabel IsNot Nothing Then
            subtitleLabel.AutoSize = False
            SetCardFont(subtitleLabel, New Font("Segoe UI", 8.5, FontStyle.Regular))
            subtitleLabel.Location = New Point(pad, subtitleY)
            subtitleLabel.Size = New Size(cardWidth - (pad * 2), 22)
            subtitleLabel.TextAlign = ContentAlignment.MiddleLeft
            subtitleLabel.BringToFront()
        End If
    End Sub

    ''' <summary>
    ''' The layout runs on every resize and refresh, so the font it replaces is disposed (each card
    ''' label has its own; a font inherited from the card is left alone).
    ''' </summary>
    Private Shared Sub SetCardFont(lbl As Label, font As Font)
        Dim old As Font = lbl.Font
        lbl.Font = font
        If old IsNot lbl.Parent.Font Then old.Dispose()
    End Sub

    ''' <summary>
    ''' Exact match after trimming and upper-casing. GetCardTitle instead skips any label whose text
    ''' merely contains one of these phrases, and that check is case-sensitive.
    ''' </summary>
    Private Function IsSummarySubtitle(text As String) As Boolean
        Dim normalized = (If(text, String.Empty)).Trim().ToUpperInvariant()
        Return normalized = "HARI INI" OrElse normalized = "BULAN INI" OrElse normalized = "SEMUA" OrElse normalized = "JUMLAH TRANSAKSI"
    End Function

    ''' <summary>
    ''' Unknown or empty titles fall through to a generic bullet glyph.
    ''' </summary>
    Private Function GetSummaryIconText(title As String) As String
        Dim normalized = (If(title, String.Empty)).Trim().ToUpperInvariant()
        Dim iconText As String

        Select Case normalized
            Case "PEMBELIAN"
                iconText = "🛒"
            Case "PENJUALAN"
                iconText = "📈"
            Case "PELUNASAN FAKTUR BELI"
                iconText = "💳"
            Case "PELUNASAN FAKTUR JUAL"
                iconText = "💵"
            Case "PEMBELIAN JATUH TEMPO"
                iconText = "⏰"
            Case "PENJUALAN JATUH TEMPO"
                iconText = "⚠"
            Case Else
                iconText = "•"
        End Select

        Return iconText
    End Function

    ''' <summary>
    ''' Returns the text of the first label in the card's control order that is neither a
    ''' SummaryValue label nor a subtitle-like label. Returns an empty string when the card is
    ''' Nothing or no label qualifies.
    ''' </summary>
    Private Function GetCardTitle(card As Control) As String
        If card Is Nothing Then
            Return String.Empty
        End If

        For Each item As Control In card.Controls
            Dim label = TryCast(item, Label)
            If label Is Nothing Then
                Continue For
            End If

            If label.Name.StartsWith("SummaryValue", StringComparison.OrdinalIgnoreCase) Then
                Continue For
            End If

            If label.Text.Contains("HARI INI") OrElse label.Text.Contains("BULAN INI") _
                OrElse label.Text.Contains("SEMUA") OrElse label.Text.Contains("JUMLAH TRANSAKSI") Then
                Continue For
            End If

            Return label.Text.Trim()
        Next

        Return String.Empty
    End Function

    ''' <summary>
    ''' Detaches the three grid groups and the chart group from wherever the designer put them, then
    ''' re-adds them to _dashboardBody. It is safe to call more than once, because each control is
    ''' removed from its current parent first.
    ''' </summary>
    Private Sub RebuildDashboardLayout()
        'Move the grids and the trend chart into a 2 x 2 table below the summary cards
        If Panel3 Is Nothing Then
            Return
        End If

        If _dashboardBody Is Nothing Then
            _dashboardBody = New TableLayoutPanel() With {
                .Dock = DockStyle.Fill,
                .ColumnCount = 2,
                .RowCount = 2,
                .BackColor = Color.Transparent,
                .Margin = New Padding(0),
                .Padding = New Padding(0)
            }
            _dashboardBody.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50.0F))
            _dashboardBody.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50.0F))
            _dashboardBody.RowStyles.Add(New RowStyle(SizeType.Percent, 50.0F))
            _dashboardBody.RowStyles.Add(New RowStyle(SizeType.Percent, 50.0F))
        End If

        Panel3.SuspendLayout()
        Try
            If GroupControlTrend IsNot Nothing AndAlso GroupControlTrend.Parent IsNot Nothing Then
                GroupControlTrend.Parent.Controls.Remove(GroupControlTrend)
            End If
            If GroupControlGrid1 IsNot Nothing AndAlso GroupControlGrid1.Parent IsNot Nothing Then
                GroupControlGrid1.Parent.Controls.Remove(GroupControlGrid1)
            End If
            If GroupControlGrid2 IsNot Nothing AndAlso GroupControlGrid2.Parent IsNot Nothing Then
                GroupControlGrid2.Parent.Controls.Remove(GroupControlGrid2)
            End If
            If GroupControlGrid3 IsNot Nothing AndAlso GroupControlGrid3.Parent IsNot Nothing Then
                GroupControlGrid3.Parent.Controls.Remove(GroupControlGrid3)
            End If

            If Panel2 IsNot Nothing Then
                ' Everything in Panel2 except CheckBox1 is removed from it.
                Panel2.Controls.Clear()
                Panel2.Controls.Add(CheckBox1)
            End If

            ' Clears whatever Panel3 held. Controls.Clear removes without disposing, which is why
            ' the group controls detached above can be re-added.
            Panel3.Controls.Clear()
            _dashboardBody.SuspendLayout()
            _dashboardBody.Controls.Clear()

            ' The inner 6 px margins on facing sides add up to a 12 px gutter between columns and
            ' between rows, while outer edges stay flush.
            GroupControlGrid2.Margin = New Padding(0, 0, 6, 6)
            GroupControlGrid1.Margin = New Padding(6, 0, 0, 6)
            GroupControlTrend.Margin = New Padding(0, 6, 6, 0)
            GroupControlGrid3.Margin = New Padding(6, 6, 0, 0)

            _dashboardBody.Controls.Add(GroupControlGrid2, 0, 0)
            _dashboardBody.Controls.Add(GroupControlGrid1, 1, 0)
            _dashboardBody.Controls.Add(GroupControlTrend, 0, 1)
            _dashboardBody.Controls.Add(GroupControlGrid3, 1, 1)
            _dashboardBody.ResumeLayout()

            ' The fill table is added before the top-docked summary host. WinForms docks the
            ' later-added control first, so the host takes its 118 px strip and the table fills
            ' the rest.
            Panel3.Controls.Add(_dashboardBody)
            If PanelSummaryHost IsNot Nothing Then
                PanelSummaryHost.Dock = DockStyle.Top
                PanelSummaryHost.Height = 118
                Panel3.Controls.Add(PanelSummaryHost)
            End If
        Finally
            Panel3.ResumeLayout()
        End Try
    End Sub

    ''' <summary>
    ''' DevExpress appearance values take effect only with their matching Use* option set, hence
    ''' each color or font is paired with its flag below.
    ''' </summary>
    Private Sub StyleGroupControl(group As GroupControl, caption As String)
        If group Is Nothing Then
            Return
        End If

        group.Text = caption
        group.AppearanceCaption.BackColor = Color.White
        group.AppearanceCaption.BackColor2 = Color.White
        group.AppearanceCaption.BorderColor = Color.FromArgb(220, 226, 235)
        group.AppearanceCaption.Font = New Font("Segoe UI Semibold", 10, FontStyle.Bold)
        group.AppearanceCaption.ForeColor = Color.FromArgb(58, 74, 98)
        group.AppearanceCaption.Options.UseBackColor = True
        group.AppearanceCaption.Options.UseBorderColor = True
        group.AppearanceCaption.Options.UseFont = True
        group.AppearanceCaption.Options.UseForeColor = True
    End Sub

    ''' <summary>
    ''' The search descends into nested containers, so the label is found inside its card inside the
    ''' summary table. The first match wins, and an unknown name does nothing.
    ''' </summary>
    Private Sub SetSummaryValue(labelName As String, valueText As String)
        If PanelSummaryHost Is Nothing Then
            Return
        End If

        Dim controls = PanelSummaryHost.Controls.Find(labelName, True)
        If controls Is Nothing OrElse controls.Length = 0 Then
            Return
        End If

        Dim targetLabel = TryCast(controls(0), Label)
        If targetLabel IsNot Nothing Then
            targetLabel.Text = valueText
            ' The card is re-laid out because the value's font size depends on the new text
            ' length.
            LayoutSummaryCard(TryCast(targetLabel.Parent, Panel))
        End If
    End Sub

    ''' <summary>
    ''' Each card shows whatever its SummaryValue label is placed in, not the column order chosen in
    ''' ConfigureSummaryCardsLayout. This must run after the data methods have filled the lbl*
    ''' labels.
    ''' </summary>
    Private Sub SyncSixCardValues()
        SetSummaryValue("SummaryValue1", lblsimpanan.Text)
        SetSummaryValue("SummaryValue2", lblpinjaman.Text)
        SetSummaryValue("SummaryValue3", lbltarikkan.Text)
        SetSummaryValue("SummaryValue4", lblsimpananjthtempo.Text)
        SetSummaryValue("SummaryValue5", lblpinjamanjatuhtempo.Text)
        SetSummaryValue("SummaryValue6", lblpelunasansi.Text)
    End Sub

    Private Sub EnsureTrendChart()
        If DashboardTrendChart Is Nothing Then
            Return
        End If

        DashboardTrendChart.BackColor = Color.White
        DashboardTrendChart.BorderOptions.Visibility = DevExpress.Utils.DefaultBoolean.False
        DashboardTrendChart.Legend.Visibility = DevExpress.Utils.DefaultBoolean.True
    End Sub

    ''' <summary>
    ''' Returns one total per calendar day from the window start onward; days with no rows are
    ''' absent rather than zero. Example: days = 7 gives a start of today minus 6, so the window is
    ''' today and the six days before. The table, columns and extra condition are inserted into the
    ''' SQL text as given; only the start date is bound as a parameter.
    ''' </summary>
    Private Function GetDailyMap(tableName As String, dateColumn As String, valueColumn As String, days As Integer, Optional additionalWhere As String = "") As Dictionary(Of Date, Decimal)
        Dim result As New Dictionary(Of Date, Decimal)

        Try
            bukaDB()
            Dim sql = $"SELECT DATE({dateColumn}) tgl, IFNULL(SUM({valueColumn}),0) total " &
                      $"FROM {tableName} " &
                      $"WHERE {dateColumn} >= @mulai"

            If Not String.IsNullOrWhiteSpace(additionalWhere) Then
                sql &= " AND " & additionalWhere
            End If

            sql &= " GROUP BY DATE(" & dateColumn & ")"

            Using cmd As New MySqlCommand(sql, sqlConnection)
                cmd.Parameters.AddWithValue("@mulai", Date.Today.AddDays(-(days - 1)).ToString("yyyy-MM-dd"))
                Using r = cmd.ExecuteReader()
                    While r.Read()
                        ' .Date strips any time part, so keys compare equal to
                        ' Date.Today.AddDays(...) in UpdateTrendChart.
                        Dim tgl = Convert.ToDateTime(r("tgl")).Date
                        Dim total As Decimal = 0
                        Decimal.TryParse(r("total").ToString(), total)
                        result(tgl) = total
                    End While
                End Using
            End Using
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            TutupDB()
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Three separate queries, each opening and closing the connection, feed three series that are
    ''' rebuilt from scratch on every refresh. Pelunasan rows whose dlt is neither null nor '0' are
    ''' excluded.
    ''' </summary>
    Private Sub UpdateTrendChart()
        If DashboardTrendChart Is Nothing Then
            Return
        End If

        Dim pembelian = GetDailyMap("vwpiheader", "tanggalfaktur", "total", 7)
        Dim penjualan = GetDailyMap("vwsiheader", "tanggalfaktur", "total", 7)
        Dim pelunasan = GetDailyMap("trshheader", "tanggal", "bayar", 7, "IFNULL(dlt,'0')='0'")

        DashboardTrendChart.Series.Clear()

        Dim sBuy As New Series("Pembelian", ViewType.Area)
        Dim sSell As New Series("Penjualan", ViewType.Line)
        Dim sRepay As New Series("Pelunasan", ViewType.Line)
        sBuy.CrosshairLabelPattern = "{S} : {V:#,##0.##}"
        sSell.CrosshairLabelPattern = "{S} : {V:#,##0.##}"
        sRepay.CrosshairLabelPattern = "{S} : {V:#,##0.##}"

        Dim buyView = TryCast(sBuy.View, AreaSeriesView)
        If buyView IsNot Nothing Then
            buyView.Color = Color.FromArgb(110, 169, 109)
            buyView.Transparency = CType(45, Byte)
        End If

        Dim sellView = TryCast(sSell.View, LineSeriesView)
        If sellView IsNot Nothing Then
            sellView.Color = Color.FromArgb(66, 133, 244)
            sellView.LineStyle.Thickness = 3
            sellView.MarkerVisibility = DevExpress.Utils.DefaultBoolean.False
        End If

        Dim repayView = TryCast(sRepay.View, LineSeriesView)
        If repayView IsNot Nothing Then
            repayView.Color = Color.FromArgb(142, 68, 173)
            repayView.LineStyle.Thickness = 2
            repayView.LineStyle.DashStyle = DevExpress.XtraCharts.DashStyle.Dash
            repayView.MarkerVisibility = DevExpress.Utils.DefaultBoolean.False
        End If

        ' Counts down from 6 to 0 so points run oldest to newest, left to right. A day missing
        ' from a map plots as 0, so each series always has seven points labelled dd/MM.
        For i = 6 To 0 Step -1
            Dim dt = Date.Today.AddDays(-i)
            Dim lbl = dt.ToString("dd/MM")
            Dim bVal = If(pembelian.ContainsKey(dt), pembelian(dt), 0D)
            Dim sVal = If(penjualan.ContainsKey(dt), penjualan(dt), 0D)
            Dim rVal = If(pelunasan.ContainsKey(dt), pelunasan(dt), 0D)
            sBuy.Points.Add(New SeriesPoint(lbl, New Double() {CDbl(bVal)}))
            sSell.Points.Add(New SeriesPoint(lbl, New Double() {CDbl(sVal)}))
            sRepay.Points.Add(New SeriesPoint(lbl, New Double() {CDbl(rVal)}))
        Next

        DashboardTrendChart.Series.AddRange(New Series() {sBuy, sSell, sRepay})

        ' Read after the series are added, so the diagram matches the area and line views. If it
        ' is not an XYDiagram, the axis formatting is skipped.
        Dim xy = TryCast(DashboardTrendChart.Diagram, XYDiagram)
        If xy IsNot Nothing Then
            xy.AxisX.Label.TextPattern = "{A}"
            xy.AxisX.GridLines.Visible = False
            xy.AxisY.Label.TextPattern = "{V:#,#}"
            xy.AxisY.GridLines.Visible = True
            xy.AxisY.GridLines.MinorVisible = False
        End If
    End Sub

    ''' <summary>
    ''' Per-view appearance settings need their Use* flags set to override the skin, as with the
    ''' group captions.
    ''' </summary>
    Private Sub StyleGrid(gc As DevExpress.XtraGrid.GridControl, gv As DevExpress.XtraGrid.Views.Grid.GridView)
        If gc Is Nothing OrElse gv Is Nothing Then
            Return
        End If

        gc.UseEmbeddedNavigator = True
        ' The navigator fills {0} and {1} with the current record position and the record count.
        gc.EmbeddedNavigator.TextStringFormat = "{0} dari {1}"
        gv.OptionsView.EnableAppearanceEvenRow = True
        gv.OptionsView.EnableAppearanceOddRow = True
        gv.OptionsView.ShowColumnHeaders = True
        gv.OptionsView.ColumnHeaderAutoHeight = DevExpress.Utils.DefaultBoolean.True
        gv.ColumnPanelRowHeight = 32
        gv.Appearance.EvenRow.BackColor = Color.FromArgb(248, 250, 252)
        gv.Appearance.EvenRow.Options.UseBackColor = True
        gv.Appearance.OddRow.BackColor = Color.White
        gv.Appearance.OddRow.Options.UseBackColor = True

        gv.Appearance.HeaderPanel.BackColor = Color.FromArgb(238, 243, 250)
        gv.Appearance.HeaderPanel.ForeColor = Color.FromArgb(32, 48, 70)
        gv.Appearance.HeaderPanel.Font = New Font("Segoe UI Semibold", 9.5, FontStyle.Bold)
        gv.Appearance.HeaderPanel.Options.UseBackColor = True
        gv.Appearance.HeaderPanel.Options.UseForeColor = True
        gv.Appearance.HeaderPanel.Options.UseFont = True

        gv.Appearance.Row.Font = New Font("Segoe UI", 9.5)
        gv.Appearance.Row.Options.UseFont = True
    End Sub

    ''' <summary>
    ''' Rounds to whole units with id-ID grouping; 1234567.6 becomes "Rp 1.234.568,-".
    ''' </summary>
    Private Function Rp(ByVal value As Decimal) As String
        Return "Rp " & value.ToString("N0", fmtId) & ",-"
    End Function

    ''' <summary>
    ''' Returns 0 when the result is null or unparsable and on any error, which is shown in a message box. The
    ''' connection is opened and closed on every call.
    ''' </summary>
    Private Function GetSumDecimal(sql As String, ParamArray prms As MySqlParameter()) As Decimal
        Dim val As Decimal = 0

        Try
            bukaDB()

            Using cmd As New MySqlCommand(sql, sqlConnection)
                If prms IsNot Nothing Then
                    cmd.Parameters.AddRange(prms)
                End If
                Dim obj = cmd.ExecuteScalar()
                If obj IsNot Nothing AndAlso obj IsNot DBNull.Value Then
                    Decimal.TryParse(obj.ToString(), val)
                End If
            End Using
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            TutupDB()
        End Try

        Return val
    End Function
    ''' <summary>
    ''' Each card query compares DATE(column) against today's "yyyy-MM-dd" text, so any time of day
    ''' on that date counts.
    ''' </summary>
    Private Sub datapembelian()
        Dim sql = "SELECT IFNULL(SUM(total),0) FROM vwpiheader WHERE DATE(tanggalfaktur) = @tgl"

        lblsimpanan.Text = Rp(GetSumDecimal(sql, New MySqlParameter("@tgl", today)))
    End Sub
    Private Sub datapelunasanpi()
        Dim sql As String = "SELECT IFNULL(SUM(bayar),0) FROM trphheader WHERE DATE(tanggal) = @tgl AND IFNULL(dlt,'0')='0'"

        lbltarikkan.Text = Rp(GetSumDecimal(sql, New MySqlParameter("@tgl", today)))
    End Sub
    Private Sub datapelunasansi()
        Dim sql = "SELECT IFNULL(SUM(bayar),0) FROM trshheader " &
              "WHERE DATE(tanggal) = @tgl AND IFNULL(dlt,'0')='0'"

        lblpelunasansi.Text = Rp(GetSumDecimal(sql, New MySqlParameter("@tgl", today)))
    End Sub

    Private Sub datapinjaman()

        Dim sql As String = "SELECT IFNULL(SUM(total),0) FROM vwsiheader WHERE DATE(tanggalfaktur) = @tgl"

        lblpinjaman.Text = Rp(GetSumDecimal(sql, New MySqlParameter("@tgl", today)))
    End Sub

    ''' <summary>
    ''' A null status counts as not LUNAS, and the comparison ignores case via UPPER. The supplier
    ''' grid uses the same filter, so its rows add up to this card's total.
    ''' </summary>
    Private Sub datasimpananatuhtempo()
        Dim sql As String = "SELECT IFNULL(SUM(total),0) " &
                    "FROM vwpiheader " &
                    "WHERE tanggaljatuhtempo <= @tgl " &
                    "AND IFNULL(UPPER(status),'KREDIT') <> 'LUNAS'"
        lblsimpananjthtempo.Text = Rp(GetSumDecimal(sql, New MySqlParameter("@tgl", today)))
    End Sub

    ''' <summary>
    ''' Unlike the purchase version, this needs status to be exactly 'KREDIT', so null and other
    ''' values are excluded. The customer grid uses the same filter.
    ''' </summary>
    Private Sub datapinjamanjatuhtempo()
        Dim sql As String = "SELECT IFNULL(SUM(total),0) " &
                   "FROM vwsiheader " &
                   "WHERE tanggaljatuhtempo <= @tgl " &
                   "AND status = 'KREDIT'"
        lblpinjamanjatuhtempo.Text = Rp(GetSumDecimal(sql, New MySqlParameter("@tgl", today)))
    End Sub

    ''' <summary>
    ''' Columns exist only after a data source is bound, so this runs after the grid is filled. Each
    ''' grid has its own copy for its own view.
    ''' </summary>
    Private Sub read_only1()
        Dim no As Integer
        For no = 0 To GridView1.Columns.Count - 1
            GridView1.Columns(no).OptionsColumn.AllowEdit = False
        Next
    End Sub

    Private Sub read_only2()
        Dim no As Integer
        For no = 0 To GridView2.Columns.Count - 1
            GridView2.Columns(no).OptionsColumn.AllowEdit = False
        Next
    End Sub

    Private Sub read_only3()
        Dim no As Integer
        For no = 0 To GridView3.Columns.Count - 1
            GridView3.Columns(no).OptionsColumn.AllowEdit = False
        Next
    End Sub

    ''' <summary>
    ''' Lists items whose rasio is at most 1. The column names formatted below must come back from
    ''' the query; a missing one throws inside Try and is shown as a message.
    ''' </summary>
    Private Sub gridbarangakanhabis()
        Try
            bukaDB()

            Dim sql As String
            sql = "SELECT kodebarang, namabarang, qtyk AS qty, stockminimum AS qtymin, rasio FROM vwpersediaanbaranghargajual WHERE rasio <= 1"

            ' Uses konek rather than sqlConnection, unlike the other queries in this form.
            Using adapter As New MySqlDataAdapter(sql, konek)
                Dim tbl As New DataTable()
                adapter.Fill(tbl)
                GridControl3.DataSource = tbl
            End Using
            ApplyGridHeaderCaps(GridView3)

            With GridView3
                .Columns("qty").DisplayFormat.FormatType = FormatType.Numeric
                .Columns("qty").DisplayFormat.FormatString = "N2"
                .Columns("qtymin").DisplayFormat.FormatType = FormatType.Numeric
                .Columns("qtymin").DisplayFormat.FormatString = "N2"
                .Columns("rasio").DisplayFormat.FormatType = FormatType.Numeric
                .Columns("rasio").DisplayFormat.FormatString = "N2"

                .Columns("kodebarang").Width = 100
                .Columns("namabarang").Width = 200
                .Columns("qty").Width = 60
                .Columns("rasio").Width = 60
            End With

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            TutupDB()
        End Try
        ' Outside the Try, so it also runs after a failed load, against whatever columns the view
        ' already has.
        read_only3()
    End Sub

    ''' <summary>
    ''' Groups the same rows as datasimpananatuhtempo per namasupplier. The date goes in as a bound
    ''' parameter through the command the adapter wraps.
    ''' </summary>
    Private Sub gridsimpananjatuhtempo()
        Try
            bukaDB()
            Dim sql As String = "SELECT namasupplier, IFNULL(SUM(total),0) AS total " &
                                "FROM vwpiheader " &
                                "WHERE tanggaljatuhtempo <= @tgl " &
                                "AND IFNULL(UPPER(status),'KREDIT') <> 'LUNAS' " &
                                "GROUP BY namasupplier"

            Using cmd As New MySqlCommand(sql, sqlConnection)
                cmd.Parameters.AddWithValue("@tgl", today)

                Using adapter As New MySqlDataAdapter(cmd)
                    Dim dt As New DataTable()
                    adapter.Fill(dt)
                    GridControl1.DataSource = dt
                End Using
            End Using
            ' Header captions are applied before the format and BestFitColumns calls, so widths
            ' are fitted to the final header text.
            ApplyGridHeaderCaps(GridView1)

            With GridView1
                .Columns("total").DisplayFormat.FormatType = FormatType.Numeric
                .Columns("total").DisplayFormat.FormatString = "N2"
                .BestFitColumns()
            End With

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            TutupDB()
        End Try
        read_only1()
    End Sub

    ''' <summary>
    ''' Groups the same rows as datapinjamanjatuhtempo per namapelanggan, bound to GridControl2
    ''' under the customer caption.
    ''' </summary>
    Private Sub gridpinjamanjatuhtempo()
        Try
            bukaDB()
            Dim sql As String = "SELECT namapelanggan, IFNULL(SUM(total),0) AS total " &
                    "FROM vwsiheader " &
                    "WHERE tanggaljatuhtempo <= @tgl " &
                    "AND status = 'KREDIT' " &
                    "GROUP BY namapelanggan"

            Using cmd As New MySqlCommand(sql, sqlConnection)
                cmd.Parameters.AddWithValue("@tgl", today)
                Using adapter As New MySqlDataAdapter(cmd)
                    Dim dt As New DataTable()
                    adapter.Fill(dt)
                    GridControl2.DataSource = dt
                End Using
            End Using
            ApplyGridHeaderCaps(GridView2)
            With GridView2
                .Columns("total").DisplayFormat.FormatType = FormatType.Numeric
                .Columns("total").DisplayFormat.FormatString = "N2"
                .BestFitColumns()
            End With
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            TutupDB()
        End Try
        read_only2()
    End Sub

    ''' <summary>
    ''' The order matters: the setting is read while the loading guard is up, the layout must exist
    ''' before RefreshAll writes card values, and RefreshAll then fills everything.
    ''' </summary>
    Private Sub FDASHBOARD_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        bacanote()
        ApplyModernDashboardStyle()
        RefreshAll()
    End Sub

    ''' <summary>
    ''' The scalar card methods and the grids run first, and SyncSixCardValues comes after them so
    ''' it copies the fresh label text. The chart is redrawn last. Errors in one step are shown and
    ''' do not stop the rest.
    ''' </summary>
    Private Sub RefreshAll()
        datapembelian()
        datapelunasanpi()
        datapelunasansi()
        datapinjaman()
        datasimpananatuhtempo()
        gridsimpananjatuhtempo()
        gridpinjamanjatuhtempo()
        datapinjamanjatuhtempo()
        gridbarangakanhabis()
        SyncSixCardValues()
        UpdateTrendChart()
    End Sub

    ''' <summary>
    ''' Only a first line equal to TRUE, trimmed and in any case, turns auto refresh on; a missing
    ''' or unreadable file leaves it off. Setting Checked here raises CheckedChanged, which neither
    ''' saves the setting nor shows a popup while loading.
    ''' </summary>
    Private Sub bacanote()
        _loadingSetting = True
        Try
            sr = File.OpenText(myPath & "Dashboard.ini")
            Dim val As String = "FALSE"
            If sr.Peek() <> -1 Then
                val = (sr.ReadLine() & "").Trim().ToUpperInvariant()
            End If
            sr.Close()
            CheckBox1.Checked = (val = "TRUE")
        Catch
            CheckBox1.Checked = False
        Finally
            _loadingSetting = False
        End Try
    End Sub

    ''' <summary>
    ''' False when the form is not hosted in a Form1 MDI parent. Appending "" turns a Nothing
    ''' caption into an empty string before the comparison.
    ''' </summary>
    Private Function IsOwnerUser() As Boolean
        Dim mdi = TryCast(Me.MdiParent, Form1)
        If mdi Is Nothing Then Return False
        Return String.Equals((mdi.HAKAKSES.Caption & "").Trim(), "OWNER", StringComparison.OrdinalIgnoreCase)
    End Function

    ''' <summary>
    ''' Saves the new state on user changes. The confirmation popup appears only when savedashboard
    ''' reports success and the current user is not OWNER.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        If _loadingSetting Then Return
        If savedashboard(If(CheckBox1.Checked, "TRUE", "FALSE")) Then
            If Not IsOwnerUser() Then
                PopupHelper.Show("Auto Refresh telah disimpan..!!", "Sukses", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The timer keeps ticking whether or not auto refresh is on; the checkbox only decides whether
    ''' a tick reloads the data.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        If CheckBox1.Checked Then
            RefreshAll()
        End If
    End Sub

    Private Sub Panel1_Paint(sender As Object, e As PaintEventArgs) Handles Panel1.Paint

    End Sub
End Class
