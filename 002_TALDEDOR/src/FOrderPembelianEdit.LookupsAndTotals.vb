' Supplies the purchase-order edit form with its grid lookups and its money calculations.
' PilihBarang, PilihanSatuan and PilihanLokasi build lookup editors, register them with
' GridControl1 and bind them to the item, unit and location columns. The item and location lists
' are loaded from MySQL by GetProduct and GetLokasi. Each loader opens the shared connection with
' bukaDB, reads into a DataTable and calls TutupDB in Finally, ignoring any error from closing.
' When a row is calculated, KalkulasiDetail sets persenppn through KalkulasiPPN and writes the row
' total and tax, then KalkulasiTotal re-sums every data row into the footer fields.
Imports System.Threading
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.Utils
Imports DevExpress.XtraGrid.Columns
Imports System.Text.RegularExpressions
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Mask
Imports DevExpress.Utils.Drawing
Imports DevExpress.XtraEditors.Drawing
Imports MySql.Data.MySqlClient

Partial Public Class FOrderPembelianEdit
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Tax fraction for the row being calculated, as a share of the row total. KalkulasiPPN
    ''' overwrites it for each row and KalkulasiDetail reads it straight after, so it only holds the
    ''' last calculated row's value.
    ''' </summary>
    Dim persenppn As Double

    Private Sub PilihBarang()
        ' Builds the item picker: the cell stores kodebarang while the item name is shown, and the
        ' popup lists stock, unit, purchase price and the PPN flag.
        Dim RepositoryItemLookUpEdit1 As New RepositoryItemLookUpEdit()
        RepositoryItemLookUpEdit1.DataSource = GetProduct()
        RepositoryItemLookUpEdit1.ValueMember = "kodebarang"
        RepositoryItemLookUpEdit1.DisplayMember = "namabarang"
        RepositoryItemLookUpEdit1.PopupWidth = 800
        ' PopulateColumns makes one column per field of the data source. The trfifo_layer query
        ' and the stored procedure return different field sets, so every adjustment below checks
        ' first that the column exists.
        RepositoryItemLookUpEdit1.PopulateColumns()

        ' Helper fields such as location, sale price and the raw qty or stock are hidden, so the
        ' normalized sisastock is the quantity shown.
        If RepositoryItemLookUpEdit1.Columns("kodelokasi") IsNot Nothing Then
            RepositoryItemLookUpEdit1.Columns("kodelokasi").Visible = False
        End If
        If RepositoryItemLookUpEdit1.Columns("hj") IsNot Nothing Then
            RepositoryItemLookUpEdit1.Columns("hj").Visible = False
        End If
        If RepositoryItemLookUpEdit1.Columns("qty") IsNot Nothing Then
            RepositoryItemLookUpEdit1.Columns("qty").Visible = False
        End If
        If RepositoryItemLookUpEdit1.Columns("stock") IsNot Nothing Then
            RepositoryItemLookUpEdit1.Columns("stock").Visible = False
        End If
        If RepositoryItemLookUpEdit1.Columns("KodeBarang") IsNot Nothing Then
            RepositoryItemLookUpEdit1.Columns("KodeBarang").Visible = False
        End If
        If RepositoryItemLookUpEdit1.Columns("NamaBarang") IsNot Nothing Then
            RepositoryItemLookUpEdit1.Columns("NamaBarang").Visible = False
        End If

        If RepositoryItemLookUpEdit1.Columns("kodebarang") IsNot Nothing Then
            RepositoryItemLookUpEdit1.Columns("kodebarang").Caption = "Kode Barang"
            RepositoryItemLookUpEdit1.Columns("kodebarang").Width = 130
        End If
        If RepositoryItemLookUpEdit1.Columns("namabarang") IsNot Nothing Then
            RepositoryItemLookUpEdit1.Columns("namabarang").Caption = "Nama Barang"
            RepositoryItemLookUpEdit1.Columns("namabarang").Width = 320
        End If
        If RepositoryItemLookUpEdit1.Columns("sisastock") IsNot Nothing Then
            RepositoryItemLookUpEdit1.Columns("sisastock").Caption = "Qty"
            RepositoryItemLookUpEdit1.Columns("sisastock").Width = 80
            RepositoryItemLookUpEdit1.Columns("sisastock").FormatType = FormatType.Numeric
            RepositoryItemLookUpEdit1.Columns("sisastock").FormatString = "N0"
        End If
        If RepositoryItemLookUpEdit1.Columns("satuan") IsNot Nothing Then
            RepositoryItemLookUpEdit1.Columns("satuan").Caption = "Satuan"
            RepositoryItemLookUpEdit1.Columns("satuan").Width = 70
        End If
        If RepositoryItemLookUpEdit1.Columns("hb") IsNot Nothing Then
            RepositoryItemLookUpEdit1.Columns("hb").Caption = "Harga"
            RepositoryItemLookUpEdit1.Columns("hb").Width = 100
            RepositoryItemLookUpEdit1.Columns("hb").FormatType = FormatType.Numeric
            RepositoryItemLookUpEdit1.Columns("hb").FormatString = "N0"
        End If
        If RepositoryItemLookUpEdit1.Columns("ppn") IsNot Nothing Then
            RepositoryItemLookUpEdit1.Columns("ppn").Caption = "PPN"
            RepositoryItemLookUpEdit1.Columns("ppn").Width = 50
        End If

        RepositoryItemLookUpEdit1.AppearanceDropDown.Options.UseTextOptions = True
        RepositoryItemLookUpEdit1.AppearanceDropDown.TextOptions.HAlignment = HorzAlignment.Far
        RepositoryItemLookUpEdit1.DisplayFormat.FormatType = FormatType.Numeric
        RepositoryItemLookUpEdit1.DisplayFormat.FormatString = "N2"
        RepositoryItemLookUpEdit1.SearchMode = DevExpress.XtraEditors.Controls.SearchMode.AutoSearch
        RepositoryItemLookUpEdit1.NullText = ""
        GridControl1.RepositoryItems.Add(RepositoryItemLookUpEdit1)
        CLNamaBarang.ColumnEdit = RepositoryItemLookUpEdit1
    End Sub

    Private Sub PilihanSatuan()
        ' The unit picker stores the same Satuan text it displays, which matches the Satuan alias
        ' returned by GetSatuan.
        Dim RepositoryItemLookUpEdit1 As New RepositoryItemLookUpEdit()

        RepositoryItemLookUpEdit1.ValueMember = "Satuan"
        RepositoryItemLookUpEdit1.DisplayMember = "Satuan"
        RepositoryItemLookUpEdit1.NullText = ""
        RepositoryItemLookUpEdit1.BestFit()
        RepositoryItemLookUpEdit1.SearchMode = DevExpress.XtraEditors.Controls.SearchMode.AutoSearch

        GridControl1.RepositoryItems.Add(RepositoryItemLookUpEdit1)
        CLSatuan.ColumnEdit = RepositoryItemLookUpEdit1
    End Sub

    Private Sub PilihanLokasi()
        Dim repoLokasi As New RepositoryItemLookUpEdit()
        repoLokasi.DataSource = GetLokasi()
        ' The member names KodeLokasi and Lokasi match the column aliases in GetLokasi's query.
        ' AutoComplete fills in the rest of the text as the user types.
        repoLokasi.ValueMember = "KodeLokasi"
        repoLokasi.DisplayMember = "Lokasi"
        repoLokasi.NullText = ""
        repoLokasi.BestFit()
        repoLokasi.SearchMode = DevExpress.XtraEditors.Controls.SearchMode.AutoComplete
        GridControl1.RepositoryItems.Add(repoLokasi)
        CLLokasi.ColumnEdit = repoLokasi
    End Sub

    Private Function GetLokasi() As DataTable
        ' Returns all locations ordered by code. On a query error it shows the message and returns
        ' Nothing.
        Try
            bukaDB()
            Dim dt As New DataTable
            Dim cmd As New MySqlCommand("Select kodelokasi As KodeLokasi, lokasi As Lokasi from mslokasi order by kodelokasi", sqlConnection)
            Dim dr As MySqlDataReader = cmd.ExecuteReader()
            dt.Load(dr)
            Return dt
        Catch ex As Exception
            PopupHelper.Show(ex.Message)
            Return Nothing
        Finally
            Try
                TutupDB()
            Catch
            End Try
        End Try
    End Function

    Private Function GetDefaultLokasiKode() As String
        ' Returns the lowest location code. It returns an empty string when the table is empty,
        ' when the value is NULL, or on any error, and unlike the other loaders it shows no
        ' message.
        Try
            bukaDB()
            Dim cmd As New MySqlCommand("Select kodelokasi from mslokasi order by kodelokasi limit 1", sqlConnection)
            Dim value = cmd.ExecuteScalar()
            If value IsNot Nothing AndAlso Not IsDBNull(value) Then
                Return value.ToString()
            End If
        Catch
        Finally
            Try
                TutupDB()
            Catch
            End Try
        End Try
        Return String.Empty
    End Function

    Private Function GetSatuan(kodeBarang As String) As DataTable
        ' An empty item code returns an empty table without touching the database.
        If String.IsNullOrEmpty(kodeBarang) Then
            Return New DataTable()
        End If
        Try
            bukaDB()
            Dim dt As New DataTable
            ' Returns each distinct unit of one item with its conversion factor, and the code is
            ' passed as a parameter.
            Dim cmd As New MySqlCommand("Select distinct(a.satuan) as Satuan, a.konversi as Konversi from msbarangkonversi a where a.kodebarang = @kode", sqlConnection)
            cmd.Parameters.AddWithValue("@kode", kodeBarang)
            Dim dr As MySqlDataReader = cmd.ExecuteReader()
            dt.Load(dr)
            Return dt
        Catch ex As Exception
            PopupHelper.Show(ex.Message)
            Return Nothing
        Finally
            Try
                TutupDB()
            Catch
            End Try
        End Try
    End Function

    Private Function GetProduct() As DataTable
        Try
            bukaDB()
            Dim dt As New DataTable()
            ' Loads the item list with a stock figure in sisastock, choosing the source by whether
            ' a trfifo_layer table exists in the current schema.
            Dim hasTrfifoLayer As Boolean = False
            Using cekLayer As New MySqlCommand("SELECT COUNT(*) FROM information_schema.tables WHERE table_schema = DATABASE() AND table_name = 'trfifo_layer'", sqlConnection)
                hasTrfifoLayer = Convert.ToInt32(cekLayer.ExecuteScalar()) > 0
            End Using

            ' Stock is the sum of positive remaining quantity in OPEN FIFO layers. When that sum
            ' is zero, stock falls back to the movement balance qty_in minus qty_out. For example,
            ' layers of 5 and 3 give 8, and no open layers with movements of 10 in and 4 out give
            ' 6. Only items not deleted (a NULL DLT counts as '0') and active (a NULL aktif counts
            ' as AKTIF) are listed, with items in stock first and then by name.
            If hasTrfifoLayer Then
                Dim CmdString = "SELECT b.kodebarang, b.namabarang, b.satuan, b.hb, b.hj, IFNULL(b.ppn,'N') AS ppn, " & _
                                "       CASE " & _
                                "           WHEN IFNULL(SUM(CASE WHEN l.qty_sisa > 0 THEN l.qty_sisa ELSE 0 END), 0) > 0 " & _
                                "           THEN IFNULL(SUM(CASE WHEN l.qty_sisa > 0 THEN l.qty_sisa ELSE 0 END), 0) " & _
                                "           ELSE IFNULL(m.qty_saldo, 0) " & _
                                "       END AS sisastock, '' AS kodelokasi " & _
                                "FROM msbarang b " & _
                                "LEFT JOIN trfifo_layer l ON l.kodebarang = b.kodebarang AND l.qty_sisa > 0 AND l.status_layer = 'OPEN' " & _
                                "LEFT JOIN ( " & _
                                "    SELECT kodebarang, SUM(COALESCE(qty_in,0)-COALESCE(qty_out,0)) AS qty_saldo " & _
                                "    FROM trstock_movement " & _
                                "    GROUP BY kodebarang " & _
                                ") m ON m.kodebarang = b.kodebarang " & _
                                "WHERE IFNULL(b.DLT,'0')='0' AND UPPER(TRIM(IFNULL(b.aktif,'AKTIF')))='AKTIF' " & _
                                "GROUP BY b.kodebarang, b.namabarang, b.satuan, b.hb, b.hj, b.ppn, m.qty_saldo " & _
                                "ORDER BY CASE WHEN (CASE WHEN IFNULL(SUM(CASE WHEN l.qty_sisa > 0 THEN l.qty_sisa ELSE 0 END), 0) > 0 THEN IFNULL(SUM(CASE WHEN l.qty_sisa > 0 THEN l.qty_sisa ELSE 0 END), 0) ELSE IFNULL(m.qty_saldo, 0) END) > 0 THEN 0 ELSE 1 END, b.namabarang"

                Using cmd As New MySqlCommand(CmdString, sqlConnection)
                    Using dr As MySqlDataReader = cmd.ExecuteReader()
                        dt.Load(dr)
                    End Using
                End Using
            Else
                ' The first location code is read inline on the open connection.
                ' GetDefaultLokasiKode would run TutupDB in its Finally before the stored
                ' procedure is called.
                Dim defaultLokasiKode = ""
                Using cmdDefaultLokasi As New MySqlCommand("Select kodelokasi from mslokasi order by kodelokasi limit 1", sqlConnection)
                    Dim lokasiValue = cmdDefaultLokasi.ExecuteScalar()
                    If lokasiValue IsNot Nothing AndAlso Not IsDBNull(lokasiValue) Then
                        defaultLokasiKode = lokasiValue.ToString()
                    End If
                End Using

                ' Without FIFO layers, stock comes from pc_stock_by_date for all items (empty
                ' kodebarang) at the first location, as of today.
                Using cmdFallback As New MySqlCommand("pc_stock_by_date", sqlConnection)
                    cmdFallback.CommandType = CommandType.StoredProcedure
                    cmdFallback.Parameters.AddWithValue("@kodebarang", "")
                    cmdFallback.Parameters.AddWithValue("@kodelokasi", defaultLokasiKode)
                    cmdFallback.Parameters.AddWithValue("@dt", Date.Now.Date)
                    Using dr As MySqlDataReader = cmdFallback.ExecuteReader()
                        dt.Load(dr)
                    End Using
                End Using
            End If

            ' Gives the picker a sisastock column when the source lacks one, copying it from qty,
            ' or else from stock, with NULL becoming 0. If neither column exists, no sisastock is
            ' added.
            If Not dt.Columns.Contains("sisastock") Then
                If dt.Columns.Contains("qty") Then
                    dt.Columns.Add("sisastock", GetType(Decimal))
                    For Each row As DataRow In dt.Rows
                        If row("qty") IsNot DBNull.Value Then
                            row("sisastock") = Convert.ToDecimal(row("qty"))
                        Else
                            row("sisastock") = 0D
                        End If
                    Next
                ElseIf dt.Columns.Contains("stock") Then
                    dt.Columns.Add("sisastock", GetType(Decimal))
                    For Each row As DataRow In dt.Rows
                        If row("stock") IsNot DBNull.Value Then
                            row("sisastock") = Convert.ToDecimal(row("stock"))
                        Else
                            row("sisastock") = 0D
                        End If
                    Next
                End If
            End If

            Return dt
        Catch ex As Exception
            PopupHelper.Show(ex.Message)
            Return Nothing
        Finally
            Try
                TutupDB()
            Catch
            End Try
        End Try
    End Function

    Private Function GetCellDouble(view As GridView, rowHandle As Integer, fieldName As String) As Double
        ' Reads a cell as Double and treats Nothing and DBNull as 0. CDbl throws on a value that
        ' isn't numeric.
        Dim value As Object = view.GetRowCellValue(rowHandle, fieldName)
        If value Is Nothing OrElse IsDBNull(value) Then
            Return 0.0
        End If
        Return CDbl(value)
    End Function

    Private Function IsPpnInclusive() As Boolean
        ' Inclusive only when the configured rate is positive and the normalized method is
        ' INCLUSIVE, so a zero rate falls to the exclusive branch.
        Dim metode As String = NormalizeMetodePpn(Koneksi.metodeppn, Koneksi.dasarppn)
        Return Koneksi.dasarppn > 0D AndAlso metode = "INCLUSIVE"
    End Function

    Private Function GetDasarPpnPersen() As Decimal
        ' Negative rates and the TANPA PPN method both give 0. Otherwise the configured rate is
        ' returned as a percentage, such as 11.
        If Koneksi.dasarppn < 0D Then
            Return 0D
        End If
        If NormalizeMetodePpn(Koneksi.metodeppn, Koneksi.dasarppn) = "TANPA PPN" Then
            Return 0D
        End If
        Return Koneksi.dasarppn
    End Function

    Private Sub KalkulasiPPN(rowHandle As Integer)
        ' No row, or an item flagged PPN = N, means no tax.
        If rowHandle < 0 Then
            persenppn = 0.0
            Return
        End If
        If Convert.ToString(GridView1.GetRowCellValue(rowHandle, "PPN")) = "N" Then
            persenppn = 0.0
            Return
        End If

        Dim basePercent As Decimal = GetDasarPpnPersen()
        ' Inclusive prices already contain the tax, so the fraction is taken of the gross. At 11%,
        ' 11/111 ≈ 0.0991, and a total of 11,100 carries 1,100 tax. Exclusive adds tax on top:
        ' 0.11 of 10,000 is 1,100.
        If IsPpnInclusive() Then
            ' RUMUS FRACTION LOCK (INCLUSIVE)
            ' persenppn = rate / (1 + rate)
            persenppn = CDbl(basePercent / (basePercent + 100D))
        Else
            ' RUMUS FRACTION LOCK (EXCLUSIVE / DEFAULT)
            ' persenppn = rate / 100
            persenppn = CDbl(basePercent / 100D)
        End If
    End Sub

    Private Sub KalkulasiDetail(Optional rowHandle As Integer = Integer.MinValue)
        ' Integer.MinValue marks that no row was given, so the focused row is used. Negative
        ' handles, such as no focus or the new-item row, stop here.
        If rowHandle = Integer.MinValue Then
            rowHandle = GridView1.FocusedRowHandle
        End If

        If rowHandle < 0 Then
            Return
        End If

        ' persenppn must be set before the tax line below reads it.
        KalkulasiPPN(rowHandle)

        Dim harga = GetCellDouble(GridView1, rowHandle, "HargaSatuan")
        Dim qty = GetCellDouble(GridView1, rowHandle, "Qty")
        Dim disk1 = GetCellDouble(GridView1, rowHandle, "Disk1")
        Dim disk2 = GetCellDouble(GridView1, rowHandle, "Disk2")
        Dim disk3 = GetCellDouble(GridView1, rowHandle, "Disk3")
        Dim potongan = GetCellDouble(GridView1, rowHandle, "Potongan")

        ' Discounts cascade, each taken from what the previous one left, and then potongan is
        ' subtracted as a fixed amount. For example, 10,000 × 2 = 20,000, 10% gives 18,000, 5%
        ' gives 17,100, 0% leaves 17,100, and potongan 100 gives 17,000.
        Dim total = harga * qty
        Dim afterDisk1 = total - (disk1 / 100 * total)
        Dim afterDisk2 = afterDisk1 - (disk2 / 100 * afterDisk1)
        Dim finalTotal = afterDisk2 - (disk3 / 100 * afterDisk2) - potongan

        GridView1.SetRowCellValue(rowHandle, CLHargaTotal, finalTotal)

        ' Tax is taken from the total after all discounts. At 11% exclusive, 0.11 × 17,000 =
        ' 1,870.
        Dim pajak = persenppn * finalTotal
        GridView1.SetRowCellValue(rowHandle, CLPajakDetail, pajak)

        ' Footer totals are recomputed from all rows after each single-row calculation.
        KalkulasiTotal()
    End Sub

    Private Sub KalkulasiTotal()
        Try
            Dim subtotal As Decimal = 0D
            Dim totalPajak As Decimal = 0D
            Dim validRowCount As Integer = 0

            ' DataRowCount covers data rows only, so the new-item row is not summed. Cell values
            ' are read as Double and converted to Decimal for the running sums.
            For RowIndex As Integer = 0 To GridView1.DataRowCount - 1
                Dim itemTotal As Decimal = CDec(GetCellDouble(GridView1, RowIndex, "HargaTotal"))
                Dim rowPajak As Decimal = CDec(GetCellDouble(GridView1, RowIndex, "PajakDetail"))

                ' Jika metode INCLUSIVE, pisahkan pajak dari total untuk perhitungan subtotal kotor/dasar
                If IsPpnInclusive() Then
                    ' For example, an inclusive total of 11,100 with 1,100 tax adds 10,000 to the
                    ' subtotal. The tax is then not counted twice when it is added back in the
                    ' grand total.
                    subtotal += (itemTotal - rowPajak)
                Else
                    subtotal += itemTotal
                End If

                totalPajak += rowPajak

                ' Only rows with an item code count toward the item label, though every data row's
                ' amounts are summed.
                If Not String.IsNullOrEmpty(Convert.ToString(GridView1.GetRowCellValue(RowIndex, "KodeBarang"))) Then
                    validRowCount += 1
                End If
            Next

            Dim biayaLain As Decimal = 0D
            ' An unparseable header amount stays 0, because TryParse sets its result to 0 on
            ' failure.
            Decimal.TryParse(txtbiayalain.Text, biayaLain)
            Dim potongan As Decimal = 0D
            Decimal.TryParse(txtpotongan.Text, potongan)
            Dim dppembelian As Decimal = 0D

            txtdppembelian.EditValue = dppembelian

            Dim totalSubtotalAkhir As Decimal = subtotal
            ' For example, subtotal 17,000, potongan 500, tax 1,870 and other costs 1,000 give
            ' 17,000 − 500 + 1,870 + 1,000 = 19,370.
            Dim totalAkhir As Decimal = (totalSubtotalAkhir - potongan) + totalPajak + biayaLain - dppembelian

            txtsubtotal.EditValue = totalSubtotalAkhir
            txtpajak.EditValue = totalPajak
            txttotalakhir.EditValue = totalAkhir
            ' The remaining balance starts equal to the grand total.
            txtsisa.EditValue = totalAkhir

            lbljumlahitem.Text = "Jumlah Item : " & validRowCount.ToString()
        Catch ex As Exception
            ' On any failure the message is shown in a popup, and the footer keeps whatever was
            ' written before the error.
            PopupHelper.Show(ex.Message)
        End Try
    End Sub

End Class
