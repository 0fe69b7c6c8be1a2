' Runs the touchscreen cashier cart, the tax and total arithmetic and an automatic sales order for
' items short on stock. ListView1 is the single source of cart data: column 1 holds the name, 4
' the quantity, 6 the unit price, 7 to 9 the percentage discounts, 10 a flat deduction, 11 the
' line total, 12 a Y/N tax flag and 13 the line tax. Button and text box handlers change those
' cells, recompute the line with HitungUlangItemKeranjang, patch the matching card in
' flowKeranjangStruk and then call HitungSubtotalKasir. Tax figures depend on dasarppn and
' metodeppn, which RefreshPpnConfigFromDb loads when the form loads.
Imports MySql.Data.MySqlClient

Partial Class FKASIR
    Inherits DevExpress.XtraEditors.XtraForm


    ''' <summary>
    ''' Rebuilds every cart card from ListView1, or shows a single placeholder label when the cart
    ''' is empty.
    ''' </summary>
    Private Sub RefreshKeranjangStruk()
        If flowKeranjangStruk Is Nothing Then
            Return
        End If

        ' Layout stays suspended while controls are swapped, and the Finally resumes it even on
        ' the early Exit Sub taken for an empty cart.
        flowKeranjangStruk.SuspendLayout()
        Try
            ' Walks backwards because disposing a child also removes it from Controls, so a
            ' forward loop would skip every other control.
            For i As Integer = flowKeranjangStruk.Controls.Count - 1 To 0 Step -1
                flowKeranjangStruk.Controls(i).Dispose()
            Next
            flowKeranjangStruk.Controls.Clear()

            If ListView1.Items.Count = 0 Then
                Dim emptyLabel As New Label() With {
                    .AutoSize = False,
                    .Width = Math.Max(240, flowKeranjangStruk.ClientSize.Width - 28),
                    .Height = 90,
                    .TextAlign = ContentAlignment.MiddleCenter,
                    .Font = New Font("Segoe UI", 11, FontStyle.Italic),
                    .ForeColor = Color.Gray,
                    .Text = "Keranjang masih kosong"
                }
                flowKeranjangStruk.Controls.Add(emptyLabel)
                Exit Sub
            End If

            ' Cards are added in ListView order, so the card at position i in flowKeranjangStruk
            ' describes item i; UpdateKeranjangPanelByIndex relies on this.
            For i As Integer = 0 To ListView1.Items.Count - 1
                flowKeranjangStruk.Controls.Add(BuatBarisStrukKeranjang(i))
            Next
        Finally
            flowKeranjangStruk.ResumeLayout()
        End Try
    End Sub

    ''' <summary>
    ''' Builds one card for the item at index, and stores that index in the Tag of the card and of
    ''' each interactive control so the handlers can find the ListView row again.
    ''' </summary>
    Private Function BuatBarisStrukKeranjang(index As Integer) As Control
        Dim item As ListViewItem = ListView1.Items(index)
        ' The card is at least 300 pixels wide, and the delete and quantity buttons are placed
        ' relative to this width from the right edge.
        Dim widthBaris As Integer = Math.Max(300, flowKeranjangStruk.ClientSize.Width - 30)

        Dim panel As New Panel() With {
            .Tag = index,
            .Width = widthBaris,
            .Height = 110,
            .Margin = New Padding(4, 4, 4, 6),
            .BackColor = Color.FromArgb(255, 249, 224),
            .BorderStyle = BorderStyle.FixedSingle
        }
        SetRoundedControl(panel, 12)

        Dim btnHapus As New Button() With {
            .Tag = index,
            .Text = "X",
            .Width = 28,
            .Height = 28,
            .Left = widthBaris - 36,
            .Top = 6,
            .FlatStyle = FlatStyle.Flat,
            .BackColor = Color.Transparent,
            .ForeColor = Color.FromArgb(200, 60, 40),
            .Font = New Font("Segoe UI", 11, FontStyle.Regular),
            .Cursor = Cursors.Hand
        }
        btnHapus.FlatAppearance.BorderSize = 0
        AddHandler btnHapus.Click, AddressOf BtnHapusItem_Click
        panel.Controls.Add(btnHapus)

        Dim lblNama As New Label() With {
            .AutoSize = False,
            .Left = 10,
            .Top = 8,
            .Width = widthBaris - 46,
            .Height = 36,
            .Font = New Font("Segoe UI Semibold", 9.5F, FontStyle.Bold),
            .ForeColor = Color.FromArgb(35, 35, 35),
            .Text = item.SubItems(1).Text
        }
        panel.Controls.Add(lblNama)

        Dim lblHargaPerUnit As New Label() With {
            .AutoSize = False,
            .Left = 10,
            .Top = 46,
            .Width = 135,
            .Height = 22,
            .Font = New Font("Segoe UI", 9, FontStyle.Regular),
            .ForeColor = Color.FromArgb(245, 124, 0),
            .Text = "Rp " & FormatNumber(GetNilaiDecimal(item.SubItems(6).Text), 0)
        }
        panel.Controls.Add(lblHargaPerUnit)

        Dim btnMinus As New Button() With {
            .Tag = index,
            .Text = "-",
            .Width = 34,
            .Height = 30,
            .Left = widthBaris - 160,
            .Top = 44,
            .FlatStyle = FlatStyle.Flat,
            .BackColor = Color.FromArgb(238, 238, 238),
            .Font = New Font("Segoe UI", 12, FontStyle.Bold)
        }
        btnMinus.FlatAppearance.BorderSize = 0
        SetRoundedControl(btnMinus, 6)
        AddHandler btnMinus.Click, AddressOf BtnQtyMinus_Click
        panel.Controls.Add(btnMinus)

        ' The Name values "lblQty" and "lblTotal" are the keys UpdateKeranjangPanelByIndex uses to
        ' find these controls when it refreshes the card in place.
        Dim lblQty As New TextBox() With {
            .Left = btnMinus.Right + 4,
            .Top = 47,
            .Width = 42,
            .Height = 24,
            .TextAlign = HorizontalAlignment.Center,
            .Font = New Font("Segoe UI Semibold", 10, FontStyle.Bold),
            .Name = "lblQty",
            .BorderStyle = BorderStyle.None,
            .BackColor = Color.FromArgb(255, 249, 224),
            .Text = FormatNumber(GetNilaiDecimal(item.SubItems(4).Text), 0),
            .Tag = index
        }
        ' Typing is filtered to digits and backspace; the value is committed only when focus
        ' leaves the box.
        AddHandler lblQty.KeyPress, AddressOf TxtQtyKeranjang_KeyPress
        AddHandler lblQty.Leave, AddressOf TxtQtyKeranjang_Leave
        panel.Controls.Add(lblQty)

        Dim btnPlus As New Button() With {
            .Tag = index,
            .Text = "+",
            .Width = 34,
            .Height = 30,
            .Left = lblQty.Right + 4,
            .Top = 44,
            .FlatStyle = FlatStyle.Flat,
            .BackColor = Color.FromArgb(0, 150, 136),
            .ForeColor = Color.White,
            .Font = New Font("Segoe UI", 12, FontStyle.Bold)
        }
        btnPlus.FlatAppearance.BorderSize = 0
        SetRoundedControl(btnPlus, 6)
        AddHandler btnPlus.Click, AddressOf BtnQtyPlus_Click
        panel.Controls.Add(btnPlus)

        Dim lblTotal As New Label() With {
            .AutoSize = False,
            .Left = 10,
            .Top = 80,
            .Width = widthBaris - 20,
            .Height = 22,
            .TextAlign = ContentAlignment.MiddleRight,
            .Font = New Font("Segoe UI Semibold", 10, FontStyle.Bold),
            .ForeColor = Color.FromArgb(35, 35, 35),
            .Name = "lblTotal",
            .Text = "Total  Rp " & FormatNumber(GetNilaiDecimal(item.SubItems(11).Text), 0)
        }
        panel.Controls.Add(lblTotal)

        Return panel
    End Function

    ''' <summary>
    ''' Removes the row whose index is held in the button's Tag, but only after the user confirms
    ''' with Yes.
    ''' </summary>
    Private Sub BtnHapusItem_Click(sender As Object, e As EventArgs)
        Dim btn As Button = TryCast(sender, Button)
        If btn Is Nothing Then
            Exit Sub
        End If

        Dim index As Integer = Convert.ToInt32(btn.Tag)
        ' Guards against a Tag that no longer points to an existing row.
        If index < 0 OrElse index >= ListView1.Items.Count Then
            Exit Sub
        End If

        Dim namaItem As String = ListView1.Items(index).SubItems(1).Text
        Dim pesan = Koneksi.MsgBox("Hapus item '" & namaItem & "' dari keranjang?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Keranjang")
        If pesan <> MsgBoxResult.Yes Then
            Exit Sub
        End If

        ListView1.Items(index).Remove()
        ' Passes True after a removal, while quantity edits pass False because they refresh the
        ' existing card themselves.
        HitungSubtotalKasir(True)
    End Sub

    ''' <summary>
    ''' The minus and plus buttons both go through UbahQtyKeranjang, which receives the parent card
    ''' so it can be updated without searching.
    ''' </summary>
    Private Sub BtnQtyMinus_Click(sender As Object, e As EventArgs)
        Dim btn As Button = TryCast(sender, Button)
        If btn Is Nothing Then
            Exit Sub
        End If

        UbahQtyKeranjang(Convert.ToInt32(btn.Tag), -1, TryCast(btn.Parent, Panel))
    End Sub

    Private Sub BtnQtyPlus_Click(sender As Object, e As EventArgs)
        Dim btn As Button = TryCast(sender, Button)
        If btn Is Nothing Then
            Exit Sub
        End If

        UbahQtyKeranjang(Convert.ToInt32(btn.Tag), 1, TryCast(btn.Parent, Panel))
    End Sub

    ''' <summary>
    ''' Backspace is let through so digits can still be deleted; any other non-digit key is
    ''' swallowed.
    ''' </summary>
    Private Sub TxtQtyKeranjang_KeyPress(sender As Object, e As KeyPressEventArgs)
        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> ControlChars.Back Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Commits a quantity typed into a card. An empty or zero entry restores the stored quantity
    ''' rather than removing the item.
    ''' </summary>
    Private Sub TxtQtyKeranjang_Leave(sender As Object, e As EventArgs)
        Dim txt As TextBox = TryCast(sender, TextBox)
        If txt Is Nothing Then
            Exit Sub
        End If

        Dim index As Integer = Convert.ToInt32(txt.Tag)
        Dim qtyBaru As Decimal = GetNilaiDecimal(txt.Text)

        If qtyBaru <= 0 Then
            If index >= 0 AndAlso index < ListView1.Items.Count Then
                txt.Text = FormatNumber(GetNilaiDecimal(ListView1.Items(index).SubItems(4).Text), 0)
            End If
            Exit Sub
        End If

        If index < 0 OrElse index >= ListView1.Items.Count Then
            Exit Sub
        End If

        Dim item As ListViewItem = ListView1.Items(index)
        Dim qtyLama As Decimal = GetNilaiDecimal(item.SubItems(4).Text)
        ' Nothing is recomputed when the parsed value or the shown text still equals the stored
        ' quantity, so simply tabbing through the box does no work.
        If qtyBaru = qtyLama OrElse txt.Text = FormatNumber(qtyLama, 0) Then
            Exit Sub
        End If

        ' The "0.##" format keeps up to two decimals without group separators, which
        ' GetNilaiDecimal can read back.
        item.SubItems(4).Text = qtyBaru.ToString("0.##")
        HitungUlangItemKeranjang(item)
        UpdateKeranjangPanelByIndex(index, TryCast(txt.Parent, Panel))
        HitungSubtotalKasir(False)
    End Sub

    ''' <summary>
    ''' Adds delta to the stored quantity. Reaching zero or less turns into a removal prompt;
    ''' answering No leaves the row unchanged.
    ''' </summary>
    Private Sub UbahQtyKeranjang(index As Integer, delta As Decimal, Optional panelItem As Panel = Nothing)
        If index < 0 OrElse index >= ListView1.Items.Count Then
            Exit Sub
        End If

        Dim item As ListViewItem = ListView1.Items(index)
        Dim qtyBaru As Decimal = GetNilaiDecimal(item.SubItems(4).Text) + delta
        If qtyBaru <= 0 Then
            Dim pesan = Koneksi.MsgBox("Hapus item " & item.SubItems(1).Text & " dari keranjang?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Keranjang")
            If pesan <> MsgBoxResult.Yes Then
                Exit Sub
            End If

            item.Remove()
            HitungSubtotalKasir(True)
            Exit Sub
        End If

        item.SubItems(4).Text = qtyBaru.ToString("0.##")
        HitungUlangItemKeranjang(item)
        UpdateKeranjangPanelByIndex(index, panelItem)
        HitungSubtotalKasir(False)
    End Sub

    ''' <summary>
    ''' Copies the row's quantity and line total onto its card. Without a card argument it takes the
    ''' control at the same position in flowKeranjangStruk, and it returns quietly when no card
    ''' matches.
    ''' </summary>
    Private Sub UpdateKeranjangPanelByIndex(index As Integer, Optional panelItem As Panel = Nothing)
        If index < 0 OrElse index >= ListView1.Items.Count Then
            Exit Sub
        End If

        If panelItem Is Nothing Then
            If flowKeranjangStruk Is Nothing OrElse index >= flowKeranjangStruk.Controls.Count Then
                Exit Sub
            End If
            panelItem = TryCast(flowKeranjangStruk.Controls(index), Panel)
        End If

        If panelItem Is Nothing Then
            Exit Sub
        End If

        Dim item As ListViewItem = ListView1.Items(index)
        Dim lblQty As TextBox = TryCast(panelItem.Controls("lblQty"), TextBox)
        Dim lblTotal As Label = TryCast(panelItem.Controls("lblTotal"), Label)

        If lblQty IsNot Nothing Then
            lblQty.Text = FormatNumber(GetNilaiDecimal(item.SubItems(4).Text), 0)
        End If

        If lblTotal IsNot Nothing Then
            lblTotal.Text = "Total  Rp " & FormatNumber(GetNilaiDecimal(item.SubItems(11).Text), 0)
        End If
    End Sub

    ''' <summary>
    ''' Recomputes the line total and line tax from the row's own cells. Discounts cascade, each
    ''' applied to what remains after the previous one. Example: qty 2 at 10000 gives 20000; 10%
    ''' gives 2000 off; 5% of the remaining 18000 gives 900; a flat deduction of 1000 leaves 16100.
    ''' </summary>
    Private Sub HitungUlangItemKeranjang(item As ListViewItem)
        Dim qty As Decimal = GetNilaiDecimal(item.SubItems(4).Text)
        Dim harga As Decimal = GetNilaiDecimal(item.SubItems(6).Text)
        Dim disk1 As Decimal = GetNilaiDecimal(item.SubItems(7).Text)
        Dim disk2 As Decimal = GetNilaiDecimal(item.SubItems(8).Text)
        Dim disk3 As Decimal = GetNilaiDecimal(item.SubItems(9).Text)
        Dim potongan As Decimal = GetNilaiDecimal(item.SubItems(10).Text)

        Dim subTotalBase As Decimal = qty * harga
        Dim nilaiDiskon1 As Decimal = subTotalBase * disk1 / 100
        Dim nilaiDiskon2 As Decimal = (subTotalBase - nilaiDiskon1) * disk2 / 100
        Dim nilaiDiskon3 As Decimal = (subTotalBase - nilaiDiskon1 - nilaiDiskon2) * disk3 / 100
        Dim totalItem As Decimal = subTotalBase - nilaiDiskon1 - nilaiDiskon2 - nilaiDiskon3 - potongan

        ' A flat deduction larger than the discounted amount is clamped so the line total never
        ' goes below zero.
        If totalItem < 0 Then
            totalItem = 0
        End If

        ' "N2" writes the number in the current culture, and GetNilaiDecimal tries the current
        ' culture first, so the text reads back as the same value.
        item.SubItems(11).Text = totalItem.ToString("N2")
        Dim pajakItem As Decimal = HitungPajakDetail(totalItem, item.SubItems(12).Text)
        item.SubItems(13).Text = pajakItem.ToString("N2")
    End Sub

    ''' <summary>
    ''' Loads company data and the tax configuration, then sets up the list, the unit and account
    ''' lists and the touchscreen layout. The KASIR access role gets CheckBox1 disabled.
    ''' </summary>
    Private Sub FKASIR_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ISIDATAPERUSAHAAN()
        RefreshPpnConfigFromDb()
        SetupListViewPenjualan()
        IsiSatuanBarang()
        IsiAkunBarang()
        IsiAkunHeader()
        TerapkanTampilanKasirTouchscreen()
        If FORM1.HAKAKSES.Caption = "KASIR" Then
            CheckBox1.Enabled = False

        End If
    End Sub
#Region "Cari Barang"
    ''' <summary>
    ''' Filters the item list by the typed text, links it back to this form and shows it without
    ''' blocking.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        transaksi = "KASIR"
        CariBarang()
        FLISTBARANGJUAL.SetReferensiKasir(Me)
        TampilkanCariBarangKasir(False)
    End Sub

    Private Sub TampilkanCariBarangKasir(modal As Boolean)
        FLISTBARANGJUAL.WindowState = FormWindowState.Normal
        FLISTBARANGJUAL.StartPosition = FormStartPosition.CenterScreen
        ' The window is sized to the primary screen's working area before being maximized.
        FLISTBARANGJUAL.Size = Screen.PrimaryScreen.WorkingArea.Size
        FLISTBARANGJUAL.WindowState = FormWindowState.Maximized

        If modal Then
            FLISTBARANGJUAL.ShowDialog()
        Else
            FLISTBARANGJUAL.Show()
            FLISTBARANGJUAL.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Builds a grid filter on name or barcode. Single quotes are doubled to escape the literal,
    ''' and spaces become wildcards, so "kopi susu" matches "%kopi%susu%", that is, both words in
    ''' that order.
    ''' </summary>
    Sub CariBarang()
        Dim cari As String = txtnmbarang.Text.Replace("'", "''").Replace(" ", "%")
        Dim strfilter As String = "[NamaBarang] like '%" & cari & "%' or [Barcode] like '%" & cari & "%' "
        FLISTBARANGJUAL.GridView1.ActiveFilterString = strfilter

    End Sub

#End Region
    ''' <summary>
    ''' Computes the tax for the single entry line from txttotal and the PPN flag; CDec throws when
    ''' txttotal is not numeric.
    ''' </summary>
    Sub HitungPajakDetailInput()
        pajak_detail = HitungPajakDetail(CDec(txttotal.Text), PPN)
    End Sub

    ''' <summary>
    ''' Reads the tax rate and method from the first msppn row, falling back to 0 and "TANPA PPN"
    ''' for NULL columns. On any failure the previous values stay in place and are only normalized.
    ''' The connection is always closed afterwards.
    ''' </summary>
    Private Sub RefreshPpnConfigFromDb()
        Try
            bukaDB()
            Using cmdPpn As New MySqlCommand("select ifnull(ppn,0) as ppn, ifnull(metodeppn,'TANPA PPN') as metodeppn from msppn limit 1", sqlConnection)
                Using rd As MySqlDataReader = cmdPpn.ExecuteReader()
                    If rd.Read() Then
                        dasarppn = ToDecimalSafe(rd("ppn"), 0D)
                        metodeppn = NormalizeMetodePpn(Convert.ToString(rd("metodeppn")), dasarppn)
                    End If
                End Using
            End Using
        Catch
            metodeppn = NormalizeMetodePpn(metodeppn, dasarppn)
        Finally
            Try
                TutupDB()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Returns 0 unless the flag, trimmed and compared case-insensitively, is "Y" and tax is
    ''' enabled; a Nothing flag counts as "N". Inclusive tax is extracted from the price, and
    ''' exclusive tax is added on top. At a rate of 11, the 16100 line gives 16100 × 11 / 111 =
    ''' 1595.50 when inclusive and 1771.00 when exclusive.
    ''' </summary>
    Private Function HitungPajakDetail(hargaTotal As Decimal, flagPpn As String) As Decimal
        If Not String.Equals((If(flagPpn, "N")).Trim(), "Y", StringComparison.OrdinalIgnoreCase) Then
            Return 0D
        End If

        If IsPpnDisabled() Then
            Return 0D
        End If

        If IsPpnInclusive() Then
            Return Math.Round((hargaTotal * dasarppn) / (100D + dasarppn), 2)
        ElseIf IsPpnEksclusive() Then
            Return Math.Round((hargaTotal * dasarppn) / 100D, 2)
        End If

        ' Any method that is neither inclusive nor exclusive yields no tax.
        Return 0D
    End Function

    ''' <summary>
    ''' Turns cell text or editor values into Decimal. Nothing, blank and unparseable input all give
    ''' 0.
    ''' </summary>
    Private Function GetNilaiDecimal(value As Object) As Decimal
        If value Is Nothing Then Return 0D

        Dim textValue As String = Convert.ToString(value).Trim()
        If textValue = "" Then Return 0D

        Dim result As Decimal = 0D
        Decimal.TryParse(textValue, Globalization.NumberStyles.Any, Globalization.CultureInfo.CurrentCulture, result)

        ' A zero result triggers a second try with commas stripped and the invariant culture, for
        ' text the current culture could not read. A genuine "0" simply parses to 0 again.
        If result = 0D Then
            Decimal.TryParse(textValue.Replace(",", ""), Globalization.NumberStyles.Any, Globalization.CultureInfo.InvariantCulture, result)
        End If

        Return result
    End Function

    ''' <summary>
    ''' Sums the cart and rewrites every row's tax cell as a side effect.
    ''' </summary>
    Private Function HitungTotalKasir() As Decimal
        Dim subtotal As Decimal = 0D
        Dim pajak As Decimal = 0D

        For i As Integer = 0 To ListView1.Items.Count - 1
            Dim totalItem As Decimal = GetNilaiDecimal(ListView1.Items(i).SubItems(11).Text)
            Dim pajakItem As Decimal = HitungPajakDetail(totalItem, ListView1.Items(i).SubItems(12).Text)
            ListView1.Items(i).SubItems(13).Text = pajakItem.ToString("N2")
            pajak += pajakItem

            ' For taxed rows under the inclusive method, the tax is taken out of the subtotal and
            ' then added back, so the total equals the line total (14504.50 + 1595.50 = 16100).
            ' Under the exclusive method the tax is added on top (16100 + 1771 = 17871).
            If IsPpnInclusive() AndAlso String.Equals(ListView1.Items(i).SubItems(12).Text, "Y", StringComparison.OrdinalIgnoreCase) Then
                subtotal += (totalItem - pajakItem)
            Else
                subtotal += totalItem
            End If
        Next

        Return subtotal + pajak
    End Function

    ''' <summary>
    ''' Tries the live sum first. If that is zero, it reruns HitungSubtotalKasir and sums again, and
    ''' only then falls back to the number shown in LBLSUBTOTAL.
    ''' </summary>
    Public Function AmbilTotalBayarKasir() As Decimal
        Dim total As Decimal = HitungTotalKasir()

        If total > 0D Then
            Return total
        End If

        HitungSubtotalKasir(False)
        total = HitungTotalKasir()

        If total > 0D Then
            Return total
        End If

        Return GetNilaiDecimal(LBLSUBTOTAL.Text)
    End Function

    Private Sub PembayaranKasir_EditValueChanged(sender As Object, e As EventArgs)
        HitungKembalianKasir()
    End Sub

    ''' <summary>
    ''' Enter in the payment box is suppressed so it does not reach the form, and the sale is saved
    ''' directly.
    ''' </summary>
    Private Sub PembayaranKasir_KeyDown(sender As Object, e As KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            SimpanKasirLangsung()
        End If
    End Sub

    ''' <summary>
    ''' Change is payment minus the current total, so the value is negative when the customer
    ''' underpays. A missing payment editor counts as zero payment.
    ''' </summary>
    Private Function HitungKembalianKasir() As Decimal
        Dim pembayaran As Decimal = If(txtBayarKasir Is Nothing, 0D, GetNilaiDecimal(txtBayarKasir.EditValue))
        Dim total As Decimal = HitungTotalKasir()
        Dim kembalian As Decimal = pembayaran - total

        If lblKembalianKasir IsNot Nothing Then
            lblKembalianKasir.Text = FormatNumber(kembalian, 0)
        End If

        Return kembalian
    End Function

    ''' <summary>
    ''' Builds the next order code as "SO" plus the two-digit year, the month and the last two
    ''' characters of the division caption, followed by a six-digit counter. With a prefix
    ''' "SOyyMM01" and a highest stored suffix of "000041", the result is "SOyyMM01000042".
    ''' </summary>
    Private Function GenerateKodeSoBaru() As String
        Dim bulan As String = Format(Now, "MM")
        Dim tahun As String = Format(Now, "yy")
        Dim divisi As String = Microsoft.VisualBasic.Right(FORM1.DIVISI.Caption, 2)
        Dim prefix As String = "SO" & tahun & bulan & divisi
        Dim nomor As Integer = 1

        ' The query compares the first eight characters, which equal the prefix when the division
        ' part has two characters. It needs sqlConnection to be open already.
        Using cmd As New MySqlCommand("select max(right(kodeso,6)) from trsoheader where left(kodeso,8)=@prefix", sqlConnection)
            cmd.Parameters.AddWithValue("@prefix", prefix)
            Dim result As Object = cmd.ExecuteScalar
            ' When the prefix has no rows, MAX returns NULL and numbering starts at 1. When the
            ' suffix is not an integer, TryParse sets 0 and numbering also restarts at 1.
            If result IsNot Nothing AndAlso Not IsDBNull(result) Then
                Integer.TryParse(Convert.ToString(result), nomor)
                nomor += 1
            End If
        End Using

        Return prefix & nomor.ToString("000000")
    End Function

    ''' <summary>
    ''' Saves the current entry line as a one-line sales order with status ORDER when stock is
    ''' short, writing the header and the detail in one transaction.
    ''' </summary>
    Private Sub SimpanItemKurangStokKeOrder()
        Dim qty As Decimal = 0D
        ' A quantity that is not numeric parses as 0 and is rejected by the check below.
        Decimal.TryParse(txtqty.Text, qty)

        If qty <= 0D Then
            MsgBox("Qty order harus lebih dari 0.", MsgBoxStyle.Information, Nothing)
            Exit Sub
        End If

        If String.IsNullOrWhiteSpace(kodebarang) Then
            MsgBox("Barang belum dipilih.", MsgBoxStyle.Information, Nothing)
            Exit Sub
        End If

        Dim hargaTotal As Decimal = 0D
        ' The same line total fills subtotal, total and the detail's hargatotal, and the biaya
        ' column is fixed at 0.
        Decimal.TryParse(txttotal.Text, hargaTotal)

        Dim pajakDetail As Decimal = 0D
        Decimal.TryParse(CStr(Me.pajak_detail), pajakDetail)

        Dim kodeso As String = ""
        Dim trans As MySqlTransaction = Nothing

        Try
            bukaDB()
            trans = sqlConnection.BeginTransaction

            ' The code is generated after the transaction starts, on the same connection the
            ' inserts use.
            kodeso = GenerateKodeSoBaru()

            Using cmd As New MySqlCommand("insert into trsoheader(kodeso, tanggalcreated, kodepelanggan, status, biaya, subtotal, pajak, total, tanggaledit, catatan) values(@kodeso, @tanggalcreated, @kodepelanggan, 'ORDER', 0, @subtotal, @pajak, @total, @tanggaledit, @catatan)", sqlConnection, trans)
                cmd.Parameters.AddWithValue("@kodeso", kodeso)
                cmd.Parameters.AddWithValue("@tanggalcreated", Now)
                ' Every automatic order is booked to the fixed customer code "P00001".
                cmd.Parameters.AddWithValue("@kodepelanggan", "P00001")
                cmd.Parameters.AddWithValue("@subtotal", hargaTotal)
                cmd.Parameters.AddWithValue("@pajak", pajakDetail)
                cmd.Parameters.AddWithValue("@total", hargaTotal)
                cmd.Parameters.AddWithValue("@tanggaledit", Now)
                cmd.Parameters.AddWithValue("@catatan", "AUTO ORDER DARI KASIR - STOK TIDAK CUKUP")
                cmd.ExecuteNonQuery()
            End Using

            Using cmd As New MySqlCommand("insert into trsodetail(kodeso, kodebarang, qty, satuan, hargasatuan, diskon1, diskon2, diskon3, potongan, hargatotal, PPN, pajakdetail, kodeakunpenjualan, kodeakunhpp, kodeakunpersediaan, konversi, hbkonversi, kodelokasi, ID) values(@kodeso, @kodebarang, @qty, @satuan, @hargasatuan, @diskon1, @diskon2, @diskon3, @potongan, @hargatotal, @ppn, @pajakdetail, @akunpenjualan, @akunhpp, @akunpersediaan, @konversi, @hbkonversi, @kodelokasi, @id)", sqlConnection, trans)
                cmd.Parameters.AddWithValue("@kodeso", kodeso)
                cmd.Parameters.AddWithValue("@kodebarang", kodebarang)
                cmd.Parameters.AddWithValue("@qty", qty)
                cmd.Parameters.AddWithValue("@satuan", cbosatuan.Text)
                ' CDec on the price or discount text throws for non-numeric input; the Catch then
                ' rolls back the header insert as well.
                cmd.Parameters.AddWithValue("@hargasatuan", CDec(txtharga.Text))
                cmd.Parameters.AddWithValue("@diskon1", CDec(txtdiskon1.Text))
                cmd.Parameters.AddWithValue("@diskon2", CDec(txtdiskon2.Text))
                cmd.Parameters.AddWithValue("@diskon3", CDec(txtdiskon3.Text))
                cmd.Parameters.AddWithValue("@potongan", 0D)
                cmd.Parameters.AddWithValue("@hargatotal", hargaTotal)
                cmd.Parameters.AddWithValue("@ppn", PPN)
                cmd.Parameters.AddWithValue("@pajakdetail", pajakDetail)
                cmd.Parameters.AddWithValue("@akunpenjualan", kodeakunpenjualan)
                cmd.Parameters.AddWithValue("@akunhpp", kodeakunhpp)
                cmd.Parameters.AddWithValue("@akunpersediaan", kodeakunpersediaan)
                cmd.Parameters.AddWithValue("@konversi", konversi)
                cmd.Parameters.AddWithValue("@hbkonversi", hbkonversi)
                ' A blank default warehouse setting is stored as an empty location.
                cmd.Parameters.AddWithValue("@kodelokasi", If(String.IsNullOrWhiteSpace(My.Settings.KasirGudangDefault), "", My.Settings.KasirGudangDefault))
                ' The detail ID joins the item code, the order code and the line number 1.
                cmd.Parameters.AddWithValue("@id", kodebarang & "-" & kodeso & "-1")
                cmd.ExecuteNonQuery()
            End Using

            trans.Commit()
            MsgBox("Stok tidak cukup. Item disimpan ke order: " & kodeso, MsgBoxStyle.Information, Nothing)
            ' After the commit, any open order list form is asked to reload so the new order
            ' appears.
            AccessControlHelper.RefreshOpenFormDataRecord(GetType(FLISTORDERPENJUALAN))
        Catch ex As Exception
            ' The rollback is wrapped separately so that a failing rollback cannot hide the
            ' original error message.
            Try
                If trans IsNot Nothing Then trans.Rollback()
            Catch
            End Try
            MsgBox("Gagal simpan order: " & ex.Message, MsgBoxStyle.OkOnly, Nothing)
        Finally
            ' The transaction is disposed and the connection closed on both the success path and
            ' the failure path.
            Try
                If trans IsNot Nothing Then trans.Dispose()
            Catch
            End Try
            Try
                TutupDB()
            Catch
            End Try
        End Try
    End Sub
End Class
