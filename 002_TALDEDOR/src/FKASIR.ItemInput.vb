' Enters one sale line at the cashier. A barcode typed into txtnmbarang is looked up by IsiData,
' first among unit barcodes in msbarangkonversi and then in msbarang. The lookup fills the
' form-level fields kodebarang, konversi, hbkonversi and PPN, along with the price and unit boxes.
' IsiBonus then checks trpromodetail for that kodebarang, so it must run after IsiData. Changing
' the unit reloads the price through MuatHargaBySatuan. ListView1 holds the entered lines in a
' fixed column order, and double-clicking a row copies its values back into the inputs and takes
' the row out of the list.
Imports MySql.Data.MySqlClient
Imports MySql.Data
Imports DevExpress.Spreadsheet
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraPrinting.BarCode
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports System.IO

Partial Class FKASIR
    Inherits DevExpress.XtraEditors.XtraForm

    ' ===== GLOBAL VARIABLES (TAMBAHAN) =====

    Private Sub UpdateKeranjangBadge(qtyTotal As Decimal)
        ' Exits quietly when the label was never created, so callers can update the badge before
        ' the form's controls are laid out.
        If lblKeranjangCountBadge Is Nothing Then Exit Sub

        ' A zero or negative total hides the badge instead of showing "0".
        If qtyTotal <= 0D Then
            lblKeranjangCountBadge.Visible = False
            Exit Sub
        End If

        ' The total is floored and then capped for display: 2.7 becomes "2", and 150 becomes
        ' "99+".
        Dim qtyAsInteger As Integer = Convert.ToInt32(Math.Floor(qtyTotal))
        lblKeranjangCountBadge.Text = If(qtyAsInteger > 99, "99+", qtyAsInteger.ToString("0"))
        lblKeranjangCountBadge.Visible = True

        ' The label is clipped to an ellipse fitted to its current size, and the shape is rebuilt
        ' on every call so it follows any resize.
        Using path As New Drawing2D.GraphicsPath()
            path.AddEllipse(0, 0, lblKeranjangCountBadge.Width, lblKeranjangCountBadge.Height)
            lblKeranjangCountBadge.Region = New Region(path)
        End Using
    End Sub

    ''' <summary>
    ''' Empty, zero or negative quantities become 1, and the rest are rewritten with no decimals and
    ''' digit grouping from the regional settings, so "1500" shows as "1,500". Assigning Text raises
    ''' this event again, but that pass only reformats a value that is already formatted.
    ''' </summary>
    Private Sub txtqty_TextChanged(sender As Object, e As EventArgs) Handles txtqty.TextChanged
        Dim isiqty As Decimal = GetNilaiDecimal(txtqty.Text)
        If isiqty <= 0D Then
            isiqty = 1D
        End If
        txtqty.Text = FormatNumber(isiqty, 0)
        ' Replacing Text moves the caret, so it is put back at the end and typing continues after
        ' the last digit.
        txtqty.SelectionStart = txtqty.Text.Length
        txtqty.SelectionLength = 0
        HitungTotalInput()
    End Sub

    ''' <summary>
    ''' Same reformatting as the quantity box, but with no minimum value and no recalculation of the
    ''' line total.
    ''' </summary>
    Private Sub txttotal_TextChanged(sender As Object, e As EventArgs) Handles txttotal.TextChanged
        Dim total As Decimal = GetNilaiDecimal(txttotal.Text)
        txttotal.Text = FormatNumber(total, 0)
        txttotal.SelectionStart = txttotal.Text.Length
        txttotal.SelectionLength = 0
    End Sub


    Private Sub cbosatuan_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbosatuan.SelectedIndexChanged
        MuatHargaBySatuan()
    End Sub

    ''' <summary>
    ''' Finds the price for the chosen unit of the current kodebarang, using the conversion row if
    ''' there is one and otherwise the base row in msbarang. Nothing happens until both the code and
    ''' the unit are filled.
    ''' </summary>
    Private Sub MuatHargaBySatuan()
        If String.IsNullOrWhiteSpace(kodebarang) OrElse String.IsNullOrWhiteSpace(cbosatuan.Text) Then Exit Sub

        ' Errors are swallowed, so any fields assigned before a failure keep the values they
        ' received, and the rest keep their old values.
        Try
            bukaDB()

            ' DETEKSI KOLOM HJKONVERSI
            Dim hjkonversiExist As Boolean = False
            ' Checks on every call whether msbarangkonversi has an hjkonversi column, so the same
            ' query works on schemas with or without it.
            Using cmd As New MySqlCommand("SELECT COUNT(*) FROM information_schema.columns WHERE table_schema=DATABASE() AND table_name='msbarangkonversi' AND column_name='hjkonversi'", sqlConnection)
                hjkonversiExist = Convert.ToInt32(cmd.ExecuteScalar()) > 0
            End Using

            ' When hjkonversi exists but is NULL, the purchase-side hbkonversi is used as the
            ' price, so hjkonversi NULL with hbkonversi 5000 gives a price of 5000.
            Dim hjField As String = If(hjkonversiExist, "IFNULL(hjkonversi, hbkonversi)", "hbkonversi")

            ' 1) msbarangkonversi + detect HJ column
            Dim ditemukan As Boolean = False
            ' Rows whose DLT is set to anything other than '0' are skipped. If one unit has
            ' several conversion rows, ORDER BY konversi picks the one with the smallest factor.
            Using sqlCmd As New MySqlCommand("SELECT " & hjField & " AS hj, IFNULL(hbkonversi,0) AS hbkonversi, IFNULL(konversi,1) AS konversi FROM msbarangkonversi WHERE IFNULL(DLT,'0')='0' AND kodebarang=@kodebarang AND satuan=@satuan ORDER BY konversi LIMIT 1", sqlConnection)
                sqlCmd.Parameters.AddWithValue("@kodebarang", kodebarang)
                sqlCmd.Parameters.AddWithValue("@satuan", cbosatuan.Text)
                Using sqlReader As MySqlDataReader = sqlCmd.ExecuteReader()
                    If sqlReader IsNot Nothing AndAlso sqlReader.Read() Then
                        ' The same value goes to the box, formatted "N0", and to hjkonversi. The
                        ' box shows no decimals, while the field keeps them.
                        txtharga.Text = ToDecimalSafe(sqlReader("hj"), 0D).ToString("N0")
                        hjkonversi = ToDecimalSafe(sqlReader("hj"), 0D)
                        hbkonversi = ToDecimalSafe(sqlReader("hbkonversi"), 0D)
                        ' A NULL factor counts as 1, that is, the base unit.
                        konversi = ToDecimalSafe(sqlReader("konversi"), 1D)
                        ditemukan = True
                    End If
                End Using
            End Using

            ' Fallback for a unit with no conversion row: prices come from msbarang, and konversi
            ' is reset to 1 so a factor from an earlier unit is not carried over.
            If Not ditemukan Then
                Using sqlCmd As New MySqlCommand("select IFNULL(HJ,0) as HJ, IFNULL(HB,0) as HB from msbarang where kodebarang=@kodebarang and satuan=@satuan limit 1", sqlConnection)
                    sqlCmd.Parameters.AddWithValue("@kodebarang", kodebarang)
                    sqlCmd.Parameters.AddWithValue("@satuan", cbosatuan.Text)
                    Using sqlReader As MySqlDataReader = sqlCmd.ExecuteReader()
                        If sqlReader IsNot Nothing AndAlso sqlReader.Read() Then
                            txtharga.Text = ToDecimalSafe(sqlReader("HJ"), 0D).ToString("N0")
                            hjkonversi = ToDecimalSafe(sqlReader("HJ"), 0D)
                            hbkonversi = ToDecimalSafe(sqlReader("HB"), 0D)
                            konversi = 1D
                        End If
                    End Using
                End Using
            End If

        Catch ex As Exception
        Finally
            ' Closing has its own Try so that a failure while closing cannot escape the Finally
            ' block.
            Try
                TutupDB()
            Catch
            End Try
        End Try
    End Sub


    ''' <summary>
    ''' An emptied discount box is set back to "0". That assignment raises this handler again, so
    ''' HitungTotalInput runs once for the nested call and once more here.
    ''' </summary>
    Private Sub txtdiskon1_TextChanged(sender As Object, e As EventArgs) Handles txtdiskon1.TextChanged
        If txtdiskon1.Text = "" Then
            txtdiskon1.Text = 0
        End If

        HitungTotalInput()
    End Sub

    Private Sub txtdiskon2_TextChanged(sender As Object, e As EventArgs) Handles txtdiskon2.TextChanged
        If txtdiskon2.Text = "" Then
            txtdiskon2.Text = 0
        End If

        HitungTotalInput()
    End Sub

    Private Sub txtdiskon3_TextChanged(sender As Object, e As EventArgs) Handles txtdiskon3.TextChanged
        If txtdiskon3.Text = "" Then
            txtdiskon3.Text = 0
        End If

        HitungTotalInput()
    End Sub

    ''' <summary>
    ''' Enter on an empty box only moves focus to the quantity. Otherwise the item lookup, the promo
    ''' check and IsiTabel run in that order, each depending on the kodebarang the one before it
    ''' set.
    ''' </summary>
    Private Sub txtnmbarang_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtnmbarang.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            If txtnmbarang.Text = "" Then
                txtqty.Focus()
            Else
                IsiData()
                IsiBonus()
                IsiTabel()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Resolves the trimmed barcode to an item. The barcodes in msbarangkonversi are searched
    ''' first, so scanning a pack barcode selects that unit, its price and its factor directly.
    ''' </summary>
    Sub IsiData()
        If String.IsNullOrWhiteSpace(txtnmbarang.Text) Then Exit Sub

        Try
            bukaDB()

            Dim barcode As String = txtnmbarang.Text.Trim()

            ' DETEKSI KOLOM HJKONVERSI
            Dim hjkonversiExist As Boolean = False
            Using cmd As New MySqlCommand("SELECT COUNT(*) FROM information_schema.columns WHERE table_schema=DATABASE() AND table_name='msbarangkonversi' AND column_name='hjkonversi'", sqlConnection)
                hjkonversiExist = Convert.ToInt32(cmd.ExecuteScalar()) > 0
            End Using

            ' The k alias matches the msbarangkonversi alias in the query built below.
            Dim hjField As String = If(hjkonversiExist, "IFNULL(k.hjkonversi, k.hbkonversi)", "k.hbkonversi")

            ' SEKARANG QUERY SUDAH BISA PAKAI hjField
            Dim sqlkonversi As String = "SELECT k.kodebarang, b.namabarang, k.satuan, " &
    "IFNULL(k.konversi,1) AS konversi, " &
    hjField & " AS hj, " &
    "IFNULL(k.hbkonversi,0) AS hbkonversi, " &
    "IFNULL(b.ppn,'N') AS ppn " &
    "FROM msbarangkonversi k " &
    "JOIN msbarang b ON b.kodebarang=k.kodebarang " &
    "WHERE IFNULL(k.DLT,'0')='0' AND TRIM(IFNULL(k.barcode,''))=@barcode " &
    "LIMIT 1"

            ' Stays False when no conversion barcode matches, which sends the lookup on to
            ' msbarang.
            Dim found As Boolean = False
            Using sqlCmd As New MySqlCommand(sqlkonversi, sqlConnection)
                sqlCmd.Parameters.AddWithValue("@barcode", barcode)
                Using sqlReader As MySqlDataReader = sqlCmd.ExecuteReader()
                    If sqlReader IsNot Nothing AndAlso sqlReader.Read() Then
                        kodebarang = Convert.ToString(sqlReader("kodebarang"))
                        txtkodesebelumnya.Text = kodebarang
                        LBLNAMBARANG.Text = Convert.ToString(sqlReader("namabarang"))
                        cbosatuan.Text = Convert.ToString(sqlReader("satuan"))
                        txtharga.Text = ToDecimalSafe(sqlReader("hj"), 0D).ToString("N0")
                        hbkonversi = ToDecimalSafe(sqlReader("hbkonversi"), 0D)
                        konversi = ToDecimalSafe(sqlReader("konversi"), 1D)
                        PPN = Convert.ToString(sqlReader("ppn"))
                        found = True
                    End If
                End Using
            End Using

            ' Fallback to the item's own barcode. Because "select *" is used, msbarang must have
            ' the columns kodebarang, namabarang, satuan, HJ, HB and ppn. Here barcode is compared
            ' without TRIM, unlike the query above.
            If Not found Then
                Using sqlCmd As New MySqlCommand("select * from msbarang where barcode=@barcode limit 1", sqlConnection)
                    sqlCmd.Parameters.AddWithValue("@barcode", barcode)
                    Using sqlReader As MySqlDataReader = sqlCmd.ExecuteReader()
                        If sqlReader IsNot Nothing AndAlso sqlReader.Read() Then
                            kodebarang = Convert.ToString(sqlReader("kodebarang"))
                            txtkodesebelumnya.Text = Convert.ToString(sqlReader("kodebarang"))
                            LBLNAMBARANG.Text = Convert.ToString(sqlReader("namabarang"))
                            cbosatuan.Text = Convert.ToString(sqlReader("satuan"))
                            txtharga.Text = ToDecimalSafe(sqlReader("HJ"), 0D).ToString("N0")
                            hbkonversi = ToDecimalSafe(sqlReader("HB"), 0D)
                            ' A match on the base barcode always means the base unit, so the
                            ' factor is 1.
                            konversi = 1D
                            PPN = Convert.ToString(sqlReader("ppn"))
                        End If
                    End Using
                End Using
            End If

        Catch ex As Exception
            ' A failed lookup leaves no item to add, so IsiBonus and IsiTabel stop as for an empty
            ' entry instead of taking a half-read item or the one before it.
            kodebarang = ""
            LBLNAMBARANG.Text = ""
            ' The message shows the reason for the failure, and the cleared fields stop the steps
            ' that follow.
            MsgBox("Gagal baca barang: " & ex.Message, MsgBoxStyle.Exclamation, "Kasir")
        Finally
            Try
                TutupDB()
            Catch
            End Try
        End Try
    End Sub


    ''' <summary>
    ''' The column order defines the subitem indexes that ListView1_DoubleClick reads back: 0 is the
    ''' code, 4 the quantity, 5 the unit, 6 the price, 7 to 9 the discounts, 11 the total and 12 to
    ''' 19 the hidden fields. Each call appends columns, so it belongs in one-time setup.
    ''' </summary>
    Sub SetupListViewPenjualan()
        ListView1.View = View.Details
        ListView1.GridLines = True
        ListView1.Columns.Add("Kode Barang", 100, HorizontalAlignment.Left)
        ListView1.Columns.Add("Nama Barang", 400, HorizontalAlignment.Left)
        ListView1.Columns.Add("Wadah", 80, HorizontalAlignment.Right)
        ListView1.Columns.Add("Berat", 80, HorizontalAlignment.Right)
        ListView1.Columns.Add("Qty", 80, HorizontalAlignment.Right)
        ListView1.Columns.Add("Satuan", 100, HorizontalAlignment.Left)
        ListView1.Columns.Add("Harga Satuan", 100, HorizontalAlignment.Right)
        ListView1.Columns.Add("Disc 1", 80, HorizontalAlignment.Right)
        ListView1.Columns.Add("Disc 2", 80, HorizontalAlignment.Right)
        ListView1.Columns.Add("Disc 3", 80, HorizontalAlignment.Right)
        ' Columns with width 0 stay hidden but still carry the values a row needs when it is
        ' reloaded.
        ListView1.Columns.Add("Potongan", 0, HorizontalAlignment.Right)
        ListView1.Columns.Add("Total Harga", 100, HorizontalAlignment.Right)
        ListView1.Columns.Add("PPN", 0, HorizontalAlignment.Left)
        ListView1.Columns.Add("Pajak Detail", 0, HorizontalAlignment.Right)
        ListView1.Columns.Add("KA Penjualan", 0, HorizontalAlignment.Left)
        ListView1.Columns.Add("KA HPP", 0, HorizontalAlignment.Left)
        ListView1.Columns.Add("KA Persediaan", 0, HorizontalAlignment.Left)
        ListView1.Columns.Add("konversi", 0, HorizontalAlignment.Right)
        ListView1.Columns.Add("hbkonversi", 0, HorizontalAlignment.Right)
        ListView1.Columns.Add("KA Potongan", 0, HorizontalAlignment.Left)
    End Sub

    ''' <summary>
    ''' Loads the account codes and the PPN flag for kodebarang. NULLs become '' or 'N'. When no row
    ''' is found, the previous values stay, and errors are swallowed.
    ''' </summary>
    Public Sub IsiAkunBarang()
        If String.IsNullOrWhiteSpace(kodebarang) Then Exit Sub

        Try
            bukaDB()

            Using sqlCmd As New MySqlCommand("select IFNULL(kodeakunpenjualan,'') as kodeakunpenjualan, IFNULL(kodeakunhpp,'') as kodeakunhpp, IFNULL(kodeakunpersediaan,'') as kodeakunpersediaan, IFNULL(ppn,'N') as ppn from msbarang where kodebarang=@kodebarang limit 1", sqlConnection)
                sqlCmd.Parameters.AddWithValue("@kodebarang", kodebarang)
                Using sqlReader As MySqlDataReader = sqlCmd.ExecuteReader()
                    If sqlReader IsNot Nothing AndAlso sqlReader.Read() Then
                        kodeakunpenjualan = Convert.ToString(sqlReader("kodeakunpenjualan"))
                        kodeakunhpp = Convert.ToString(sqlReader("kodeakunhpp"))
                        kodeakunpersediaan = Convert.ToString(sqlReader("kodeakunpersediaan"))
                        PPN = Convert.ToString(sqlReader("ppn"))
                    End If
                End Using
            End Using

        Catch ex As Exception
        Finally
            Try
                TutupDB()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Copies every stored column of the first selected row back into the inputs and fields. Column
    ''' 10 (Potongan) is not read back. Setting the text boxes triggers their TextChanged handlers,
    ''' which reformat the values and recompute the line total.
    ''' </summary>
    Private Sub ListView1_DoubleClick(sender As Object, e As EventArgs) Handles ListView1.DoubleClick
        ' AMBIL SEMUA DATA DARI ITEM YANG DI-DOUBLE-CLICK
        txtkodesebelumnya.Text = ListView1.SelectedItems.Item(0).SubItems(0).Text
        kodebarang = ListView1.SelectedItems.Item(0).SubItems(0).Text
        txtnmbarang.Text = ListView1.SelectedItems.Item(0).SubItems(1).Text
        LBLNAMBARANG.Text = ListView1.SelectedItems.Item(0).SubItems(1).Text
        txtqty.Text = CDec(ListView1.SelectedItems.Item(0).SubItems(4).Text)
        cbosatuan.Text = ListView1.SelectedItems.Item(0).SubItems(5).Text
        txtharga.Text = CDec(ListView1.SelectedItems.Item(0).SubItems(6).Text)
        txtdiskon1.Text = CDec(ListView1.SelectedItems.Item(0).SubItems(7).Text)
        txtdiskon2.Text = CDec(ListView1.SelectedItems.Item(0).SubItems(8).Text)
        txtdiskon3.Text = CDec(ListView1.SelectedItems.Item(0).SubItems(9).Text)
        txttotal.Text = CDec(ListView1.SelectedItems.Item(0).SubItems(11).Text)
        PPN = ListView1.SelectedItems.Item(0).SubItems(12).Text
        pajak_detail = CDec(ListView1.SelectedItems.Item(0).SubItems(13).Text)
        kodeakunpenjualan = ListView1.SelectedItems.Item(0).SubItems(14).Text
        kodeakunhpp = ListView1.SelectedItems.Item(0).SubItems(15).Text
        kodeakunpersediaan = ListView1.SelectedItems.Item(0).SubItems(16).Text
        konversi = CDec(ListView1.SelectedItems.Item(0).SubItems(17).Text)
        hbkonversi = CDec(ListView1.SelectedItems.Item(0).SubItems(18).Text)
        kodeakunpotongan = ListView1.SelectedItems.Item(0).SubItems(19).Text

        ' The row leaves the list while it is being edited, so the recalculation below no longer
        ' counts it.
        ListView1.SelectedItems.Item(0).Remove()

        ' HITUNG ULANG TOTALBAYAR dan SUBTOTAL
        HitungSubtotalKasir(True)

        ' SET SUBTOTAL LABEL ke totalbayar
        LBLSUBTOTAL.Text = Format(totalbayar, "###,###.##")
        ' This format turns 0 into an empty string, so an empty label is set to "0".
        If LBLSUBTOTAL.Text = "" Then LBLSUBTOTAL.Text = 0

    End Sub

    ''' <summary>
    ''' The list is cleared before the kodebarang check, so an empty code leaves no units from a
    ''' previous item. Only units from msbarang rows are listed, one entry per row.
    ''' </summary>
    Sub IsiSatuanBarang()
        cbosatuan.Items.Clear()
        If String.IsNullOrWhiteSpace(kodebarang) Then Exit Sub

        Try
            bukaDB()

            Using sqlCmd As New MySqlCommand("select satuan from msbarang where kodebarang=@kodebarang", sqlConnection)
                sqlCmd.Parameters.AddWithValue("@kodebarang", kodebarang)
                Using sqlReader As MySqlDataReader = sqlCmd.ExecuteReader()
                    If sqlReader IsNot Nothing AndAlso sqlReader.HasRows Then
                        While sqlReader.Read()
                            cbosatuan.Items.Add(Convert.ToString(sqlReader("satuan")))
                        End While
                    End If
                End Using
            End Using

        Catch ex As Exception
        Finally
            Try
                TutupDB()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Saves the current sale directly.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        SimpanKasirLangsung()
    End Sub

    ''' <summary>
    ''' Resets all promo fields first, so a bonus from the previous item cannot carry over. It then
    ''' makes two checks: a free-item promo (qtybonus not zero) and a price cut whose qtylebih
    ''' equals the quantity entered.
    ''' </summary>
    Sub IsiBonus()
        If String.IsNullOrWhiteSpace(kodebarang) Then Exit Sub
        kodebarangbonus = ""
        barangbonus = ""
        qtybonus = 0
        qty = 0
        potonganbonus = 0

        Try
            ' This is the form-level sqlReader. The local reader declared in the Using below
            ' shadows it, so this close only affects a reader left open elsewhere.
            If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then
                sqlReader.Close()
            End If
        Catch
        End Try

        Try
            bukaDB()

            Using sqlCmd As New MySqlCommand("select p.kodebarangbonus, b.namabarang as barangbonus, IFNULL(p.qtybonus,0) as qtybonus, IFNULL(p.qtylebih,0) as qtylebih from trpromodetail p left join msbarang b on b.kodebarang=p.kodebarangbonus where p.kodebarang=@kodebarang and IFNULL(p.qtybonus,0)<>0 limit 1", sqlConnection)
                sqlCmd.Parameters.AddWithValue("@kodebarang", kodebarang)
                Using sqlReader As MySqlDataReader = sqlCmd.ExecuteReader()
                    If sqlReader IsNot Nothing AndAlso sqlReader.HasRows Then
                        ' Because of LIMIT 1, the loop reads at most one promo row.
                        While sqlReader.Read()
                            kodebarangbonus = Convert.ToString(sqlReader("kodebarangbonus"))
                            barangbonus = Convert.ToString(sqlReader("barangbonus"))
                            ' CInt rounds halves to even, so a stored 2.5 gives 2.
                            qtybonus = CInt(ToDecimalSafe(sqlReader("qtybonus"), 0D))
                            qty = CInt(ToDecimalSafe(sqlReader("qtylebih"), 0D))
                        End While
                    End If
                End Using
            End Using

            ' The notice appears only when a bonus item code was found. A LEFT JOIN without a
            ' matching msbarang row still shows the code's promo, with an empty item name.
            If Not String.IsNullOrWhiteSpace(kodebarangbonus) Then
                MsgBox("Terdapat Bonus " & barangbonus & " sebanyak " & qtybonus & " untuk pembelian " & LBLNAMBARANG.Text & " sebanyak " & qty, MsgBoxStyle.Information)
            End If

            ' The match on qtylebih is exact: a promo for 10 applies to a quantity of 10 but not
            ' to 11. When no row matches, ExecuteScalar returns Nothing, which is passed to
            ' ToDecimalSafe with 0 as its fallback.
            Dim qtyLebih As Decimal = GetNilaiDecimal(txtqty.Text)
            Using sqlCmd As New MySqlCommand("select IFNULL(potongan,0) as potongan from trpromodetail where kodebarang=@kodebarang and qtylebih=@qtylebih and qtybonus=0", sqlConnection)
                sqlCmd.Parameters.AddWithValue("@kodebarang", kodebarang)
                sqlCmd.Parameters.AddWithValue("@qtylebih", qtyLebih)
                Dim hasil = sqlCmd.ExecuteScalar()
                potonganbonus = CInt(ToDecimalSafe(hasil, 0D))
            End Using

            ' potonganbonus stays set whichever button is pressed. Answering Yes only shows a
            ' confirmation.
            If potonganbonus <> 0 Then
                If MsgBox("Terdapat Bonus Potongan Harga " & potonganbonus & " dilanjutkan?", vbYesNo, "Konfirmasi Bonus") = vbYes Then
                    MsgBox("Bonus potongan tercatat untuk item ini.", MsgBoxStyle.Information, "Kasir")
                End If
            End If

        Catch ex As Exception
            MsgBox("Gagal baca bonus: " & ex.Message, MsgBoxStyle.Exclamation, "Kasir")
        Finally
            Try
                ' Repeats the close of the form-level reader in case anything reopened it during
                ' the queries.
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
    ''' Reads the file in groups of four lines: name, address, phone and email. The email is read
    ''' only to keep the groups aligned. If the file holds more than one group, the labels end with
    ''' the last one.
    ''' </summary>
    Sub ISIDATAPERUSAHAAN()
        ' The file is written by FSETUPPERUSAHAAN; until then the labels keep their text.
        Dim fileIni As String = Path.Combine(myPath, "Perusahaan.ini")
        If Not File.Exists(fileIni) Then Exit Sub
        ' sr is a form-level reader, and it is closed once the loop ends.
        sr = File.OpenText(fileIni)
        Do While sr.Peek <> -1
            Label1.Text = sr.ReadLine.Trim
            LBLALAMAT.Text = sr.ReadLine.Trim
            LBLTELP.Text = sr.ReadLine.Trim
            Dim emailPerusahaan As String = sr.ReadLine.Trim
        Loop
        sr.Close()
    End Sub

End Class
