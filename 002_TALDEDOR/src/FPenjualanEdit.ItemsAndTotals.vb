' Fills and prices the sales-item grid of the sale edit form and keeps the footer totals in step
' with it. A scanned barcode is resolved through msbarangkonversi, with any row matching the
' customer's tier code preferred. The matched unit, price, discounts, tax flag and account codes
' are written into a grid row. After that, KalkulasiDetail prices the row and calls KalkulasiTotal
' to re-sum every row into the subtotal, tax and final total fields. persenppn is written by
' KalkulasiPPN and read right after it by KalkulasiDetail, so it only holds the rate for the row
' being priced.
Imports System.Data
Imports System.Windows.Forms
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports MySql.Data.MySqlClient

Partial Public Class FPenjualanEdit
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Tax fraction for the row currently being priced. It is overwritten by each KalkulasiPPN call
    ''' and is not a stored setting.
    ''' </summary>
    Private persenppn As Double
    ''' <summary>
    ''' Customer tier code used to narrow or order unit lookups. When blank, no tier filter or tier
    ''' ordering is applied.
    ''' </summary>
    Private kodeTingkatPelanggan As String

    ''' <summary>
    ''' Returns the units and conversions for one item, ordered by ascending conversion. It returns
    ''' an empty table for a blank code and Nothing if the query fails; the connection is closed in
    ''' every case.
    ''' </summary>
    Private Function GetSatuan(kodeBarang As String) As DataTable
        If String.IsNullOrEmpty(kodeBarang) Then Return New DataTable()
        Try
            bukaDB()
            Dim dt As New DataTable
            ' Prioritaskan satuan sesuai tingkat pelanggan (kodetingkat) jika ada, lalu urut berdasarkan konversi
            Dim sql As String = "Select distinct(a.satuan) as Satuan, a.konversi as Konversi from msbarangkonversi a where a.kodebarang = @kode"
            ' The tier filter and its parameter are both added only for a non-blank tier, so the
            ' SQL text and the parameter list stay in step.
            If Not String.IsNullOrWhiteSpace(kodeTingkatPelanggan) Then
                sql &= " and a.kodetingkat = @kodetingkat"
            End If
            sql &= " order by a.konversi"
            Using cmd As New MySqlCommand(sql, sqlConnection)
                cmd.Parameters.AddWithValue("@kode", kodeBarang)
                If Not String.IsNullOrWhiteSpace(kodeTingkatPelanggan) Then cmd.Parameters.AddWithValue("@kodetingkat", kodeTingkatPelanggan)
                Using r As MySqlDataReader = cmd.ExecuteReader()
                    dt.Load(r)
                End Using
            End Using
            ' Fallback: jika tidak ada baris untuk tingkat tsb, tampilkan semua konversi
            If dt.Rows.Count = 0 Then
                Using cmd2 As New MySqlCommand("Select distinct(a.satuan) as Satuan, a.konversi as Konversi from msbarangkonversi a where a.kodebarang = @kode order by a.konversi", sqlConnection)
                    cmd2.Parameters.AddWithValue("@kode", kodeBarang)
                    Using r2 As MySqlDataReader = cmd2.ExecuteReader()
                        dt.Load(r2)
                    End Using
                End Using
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

    ''' <summary>
    ''' Builds the product list with a stock figure, choosing the query by whether the trfifo_layer
    ''' table exists in the current schema. It returns Nothing on failure.
    ''' </summary>
    Private Function GetProduct() As DataTable
        Try
            bukaDB()
            Dim dt As New DataTable()
            Dim hasTrLayer As Boolean = False
            Using cekCmd As New MySqlCommand("SELECT COUNT(*) FROM information_schema.tables WHERE table_schema = DATABASE() AND table_name = 'trfifo_layer'", sqlConnection)
                hasTrLayer = Convert.ToInt32(cekCmd.ExecuteScalar()) > 0
            End Using

            If hasTrLayer Then
                ' Stock is the sum of positive qty_sisa over OPEN layers when that sum is above
                ' zero; otherwise it is the net qty_in minus qty_out from trstock_movement. For
                ' example, layers of 3 and 2 give 5, and with no open layers a movement balance of
                ' 7 gives 7. Rows with stock above zero sort first, then by name. Only undeleted,
                ' active items are included.
                Dim ssql As String = "SELECT b.kodebarang, b.namabarang, b.satuan, b.hb, b.hj, IFNULL(b.ppn,'Y') AS ppn, " &
                                     "       CASE " &
                                     "           WHEN IFNULL(SUM(CASE WHEN l.qty_sisa > 0 THEN l.qty_sisa ELSE 0 END), 0) > 0 " &
                                     "           THEN IFNULL(SUM(CASE WHEN l.qty_sisa > 0 THEN l.qty_sisa ELSE 0 END), 0) " &
                                     "           ELSE IFNULL(m.qty_saldo, 0) " &
                                     "       END AS sisastock, '' AS kodelokasi " &
                                     "FROM msbarang b " &
                                     "LEFT JOIN trfifo_layer l ON l.kodebarang = b.kodebarang AND l.qty_sisa > 0 AND l.status_layer = 'OPEN' " &
                                     "LEFT JOIN ( " &
                                     "    SELECT kodebarang, SUM(COALESCE(qty_in,0)-COALESCE(qty_out,0)) AS qty_saldo " &
                                     "    FROM trstock_movement " &
                                     "    GROUP BY kodebarang " &
                                     ") m ON m.kodebarang = b.kodebarang " &
                                     "WHERE IFNULL(b.DLT,'0')='0' AND UPPER(TRIM(IFNULL(b.aktif,'AKTIF')))='AKTIF' " &
                                     "GROUP BY b.kodebarang, b.namabarang, b.satuan, b.hb, b.hj, b.ppn, m.qty_saldo " &
                                     "ORDER BY CASE WHEN (CASE WHEN IFNULL(SUM(CASE WHEN l.qty_sisa > 0 THEN l.qty_sisa ELSE 0 END), 0) > 0 THEN IFNULL(SUM(CASE WHEN l.qty_sisa > 0 THEN l.qty_sisa ELSE 0 END), 0) ELSE IFNULL(m.qty_saldo, 0) END) > 0 THEN 0 ELSE 1 END, b.namabarang"
                Using cmd As New MySqlCommand(ssql, sqlConnection)
                    Using reader As MySqlDataReader = cmd.ExecuteReader
                        dt.Load(reader)
                    End Using
                End Using
            Else
                ' Without FIFO layers, stock comes from pc_stock_by_date for today, using the
                ' alphabetically first location. If mslokasi is empty, an empty location code is
                ' passed.
                Dim sqlLokasi As String = ""
                Using cmdLok As New MySqlCommand("Select kodelokasi from mslokasi order by kodelokasi limit 1", sqlConnection)
                    Dim res = cmdLok.ExecuteScalar()
                    If res IsNot Nothing AndAlso Not Convert.IsDBNull(res) Then
                        sqlLokasi = res.ToString()
                    End If
                End Using

                Using scmd = New MySqlCommand("pc_stock_by_date", sqlConnection)
                    scmd.CommandType = CommandType.StoredProcedure
                    scmd.Parameters.AddWithValue("@kodebarang", "")
                    scmd.Parameters.AddWithValue("@kodelokasi", sqlLokasi)
                    scmd.Parameters.AddWithValue("@dt", Date.Now.Date)
                    Dim sreader As MySqlDataReader = scmd.ExecuteReader
                    dt.Load(sreader)
                End Using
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

    ''' <summary>
    ''' Reads a grid cell as Double, treating Nothing or DBNull as 0. Any other value must already
    ''' convert to Double, or CType throws.
    ''' </summary>
    Private Function GetCellDouble(view As GridView, rowHandle As Integer, fieldName As String) As Double
        Dim value = view.GetRowCellValue(rowHandle, fieldName)
        If value Is Nothing OrElse IsDBNull(value) Then Return 0
        Return CType(value, Double)
    End Function

    ''' <summary>
    ''' Looks up one barcode row joined to its active item. It does not open the connection itself,
    ''' so the caller must call bukaDB first, as IsiBarangDariBarcode does.
    ''' </summary>
    Private Function GetBarcodeInfo(barcode As String) As DataRow
        Dim dt As New DataTable
        If String.IsNullOrWhiteSpace(barcode) Then Return Nothing
        ' Falls back to hbkonversi as the price column when msbarangkonversi has no hjkonversi
        ' column.
        Dim hjColumn As String = If(TableHasColumn("msbarangkonversi", "hjkonversi"), "k.hjkonversi", "k.hbkonversi")
        Dim sql As String =
            "SELECT k.kodebarang, b.namabarang, k.satuan, IFNULL(k.konversi,1) AS konversi, " & hjColumn & " AS hj, IFNULL(k.diskon1,0) AS diskon1, IFNULL(k.diskon2,0) AS diskon2, IFNULL(k.diskon3,0) AS diskon3, IFNULL(k.potongan,0) AS potongan, IFNULL(b.ppn,'Y') AS ppn, IFNULL(b.kodeakunpenjualan,'') AS kodeakunpenjualan, IFNULL(b.kodeakunpersediaan,'') AS kodeakunpersediaan, IFNULL(b.kodeakunhpp,'') AS kodeakunhpp FROM msbarangkonversi k JOIN msbarang b ON b.kodebarang=k.kodebarang WHERE IFNULL(k.DLT,'0')='0' AND IFNULL(b.DLT,'0')='0' AND UPPER(TRIM(IFNULL(b.aktif,'AKTIF')))='AKTIF' AND TRIM(IFNULL(k.barcode,''))=@barcode "
        ' With a tier set, a row for that tier wins, and the smallest conversion breaks ties.
        ' Otherwise the smallest conversion wins. LIMIT 1 keeps only that row.
        If Not String.IsNullOrWhiteSpace(kodeTingkatPelanggan) Then
            sql &= "ORDER BY CASE WHEN k.kodetingkat=@kodetingkat THEN 0 ELSE 1 END, k.konversi LIMIT 1"
        Else
            sql &= "ORDER BY k.konversi LIMIT 1"
        End If
        Using cmd As New MySqlCommand(sql, sqlConnection)
            cmd.Parameters.AddWithValue("@barcode", barcode.Trim())
            If Not String.IsNullOrWhiteSpace(kodeTingkatPelanggan) Then cmd.Parameters.AddWithValue("@kodetingkat", kodeTingkatPelanggan)
            Using da As New MySqlDataAdapter(cmd)
                da.Fill(dt)
            End Using
        End Using
        If dt.Rows.Count = 0 Then Return Nothing
        Return dt.Rows(0)
    End Function

    ''' <summary>
    ''' Converts via text. Nothing and DBNull give defaultValue, but unparseable text gives 0,
    ''' because TryParse sets tmp to zero when it fails.
    ''' </summary>
    Private Function ToDecimalSafe(value As Object, Optional defaultValue As Decimal = 0D) As Decimal
        If value Is Nothing OrElse IsDBNull(value) Then Return defaultValue
        Dim tmp = defaultValue
        Decimal.TryParse(Convert.ToString(value), tmp)
        Return tmp
    End Function

    ''' <summary>
    ''' Appends a grid row and opens the Barcode editor on it for the next scan. Any grid exception
    ''' is swallowed, so a failed focus does not interrupt entry.
    ''' </summary>
    Private Sub FokusBarcodeBarisBaru()
        Try
            GridView1.AddNewRow()
            ' Pindahkan fokus/editor ke kolom Barcode untuk baris baru
            GridView1.FocusedColumn = CLBarcode
            GridView1.ShowEditor()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Fills the row at rowHandle from a scanned barcode and returns True when the grid changed.
    ''' Negative handles, such as the new-item row's, and blank barcodes return False without
    ''' querying.
    ''' </summary>
    Private Function IsiBarangDariBarcode(rowHandle As Integer, barcode As String) As Boolean
        If rowHandle < 0 OrElse String.IsNullOrWhiteSpace(barcode) Then Return False
        Try
            bukaDB()
            Dim row = GetBarcodeInfo(barcode)
            If row Is Nothing Then
                PopupHelper.Show("Barcode tidak ditemukan di msbarangkonversi: " & barcode)
                Return False
            End If

            Dim kodeBarang As String = Convert.ToString(row("kodebarang"))

            ' Looks for the same barcode on another row, comparing trimmed text
            ' case-insensitively. Only the first match is offered.
            For i = 0 To GridView1.DataRowCount - 1
                If i <> rowHandle AndAlso String.Equals(Convert.ToString(GridView1.GetRowCellValue(i, "Barcode")).Trim(), barcode.Trim(), StringComparison.OrdinalIgnoreCase) Then
                    Dim result = XtraMessageBox.Show("Barcode sudah ada. Tambah Qty pada item tersebut?", "Barcode Duplikat", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                    If result = DialogResult.Yes Then
                        Dim currentQty As Decimal = ToDecimalSafe(GridView1.GetRowCellValue(i, "Qty"))
                        ' Accepting adds 1 to the existing row's quantity. That row is focused
                        ' before KalkulasiDetail, because the call without an argument prices the
                        ' focused row. The scanned row is deleted afterwards.
                        GridView1.SetRowCellValue(i, CLQty, currentQty + 1D)
                        GridView1.FocusedRowHandle = i
                        KalkulasiDetail()
                        Try
                            GridView1.DeleteRow(rowHandle)
                        Catch
                        End Try
                        Return True
                    Else
                        ' Declining leaves the loop, and the scan is still filled in as a separate
                        ' row with the same barcode.
                        Exit For
                    End If
                End If
            Next

            Dim hjKonversi As Decimal = ToDecimalSafe(row("hj"))
            Dim konversi As Decimal = ToDecimalSafe(row("konversi"), 1D)
            ' A conversion that is missing, unparseable or not positive is treated as 1.
            If konversi <= 0D Then konversi = 1D

            ' The flag is raised for the whole batch of cell writes and cleared in Finally, so a
            ' failing write cannot leave it set.
            isInternalChange = True
            Try
                GridView1.SetRowCellValue(rowHandle, CLBarcode, barcode.Trim())
                GridView1.SetRowCellValue(rowHandle, "KodeBarang", kodeBarang)
                GridView1.SetRowCellValue(rowHandle, CLNamaBarang, kodeBarang)
                ' Every barcode fill starts at quantity 1 at the unit price of the matched
                ' conversion row.
                GridView1.SetRowCellValue(rowHandle, CLQty, 1D)
                GridView1.SetRowCellValue(rowHandle, "Satuan", Convert.ToString(row("satuan")))
                GridView1.SetRowCellValue(rowHandle, CLKonversi, konversi)
                GridView1.SetRowCellValue(rowHandle, CLHargaSatuan, hjKonversi)
                GridView1.SetRowCellValue(rowHandle, CLDisk1, ToDecimalSafe(row("diskon1")))
                GridView1.SetRowCellValue(rowHandle, CLDisk2, ToDecimalSafe(row("diskon2")))
                GridView1.SetRowCellValue(rowHandle, CLDisk3, ToDecimalSafe(row("diskon3")))
                GridView1.SetRowCellValue(rowHandle, CLPotongan, ToDecimalSafe(row("potongan")))
                GridView1.SetRowCellValue(rowHandle, CLPPN, Convert.ToString(row("ppn")))
                GridView1.SetRowCellValue(rowHandle, CLKodeAkunHPP, Convert.ToString(row("kodeakunhpp")))
                GridView1.SetRowCellValue(rowHandle, CLKodeAkunPenjualan, Convert.ToString(row("kodeakunpenjualan")))
                GridView1.SetRowCellValue(rowHandle, CLKodeAkunPersediaan, Convert.ToString(row("kodeakunpersediaan")))
                Dim defaultLokasi = GetDefaultLokasiKode()
                If Not String.IsNullOrEmpty(defaultLokasi) Then
                    GridView1.SetRowCellValue(rowHandle, CLLokasi, defaultLokasi)
                End If
            Finally
                isInternalChange = False
            End Try

            ' The row is priced by its explicit handle, so the result does not depend on which row
            ' has focus.
            KalkulasiDetail(rowHandle)
            UpdateBarangTerjual()
            Return True
        Catch ex As Exception
            PopupHelper.Show(ex.Message)
            Return False
        Finally
            Try
                TutupDB()
            Catch
            End Try
        End Try
    End Function

    ''' <summary>
    ''' Sets persenppn for one row. It is 0 for a negative handle or a PPN flag of N. Otherwise,
    ''' with a base rate of 11, inclusive pricing gives 11/111 ≈ 0.0991 (the tax share inside a
    ''' gross price) and exclusive pricing gives 0.11.
    ''' </summary>
    Private Sub KalkulasiPPN(rowHandle As Integer)
        If rowHandle < 0 Then
            persenppn = 0
            Return
        End If

        Dim ppnStatus = Convert.ToString(GridView1.GetRowCellValue(rowHandle, "PPN"))
        ' Only the exact text N disables tax, so an empty or lowercase flag is still taxed.
        If ppnStatus = "N" Then
            persenppn = 0
            Return
        End If

        Dim dasarPpn As Decimal = GetDasarPpnPersen()
        If IsPpnInclusive() Then
            persenppn = CDbl(dasarPpn / (dasarPpn + 100D))
        Else
            persenppn = CDbl(dasarPpn / 100D)
        End If
    End Sub

    ''' <summary>
    ''' Integer.MinValue marks that no handle was passed and the focused row should be used. Any
    ''' negative handle then stops before pricing.
    ''' </summary>
    Private Sub KalkulasiDetail(Optional rowHandle As Integer = Integer.MinValue)

        If rowHandle = Integer.MinValue Then rowHandle = GridView1.FocusedRowHandle
        If rowHandle < 0 Then Exit Sub

        KalkulasiPPN(rowHandle)

        Dim hs As Double = GetCellDouble(GridView1, rowHandle, "HargaSatuan")
        Dim qty As Double = GetCellDouble(GridView1, rowHandle, "Qty")
        Dim d1 As Double = GetCellDouble(GridView1, rowHandle, "Disk1")
        Dim d2 As Double = GetCellDouble(GridView1, rowHandle, "Disk2")
        Dim d3 As Double = GetCellDouble(GridView1, rowHandle, "Disk3")
        Dim pot As Double = GetCellDouble(GridView1, rowHandle, "Potongan")

        ' Discounts compound, and the fixed deduction comes last. For example, price 10000 × qty 2
        ' = 20000; 10% gives 18000; 5% gives 17100; 0% leaves 17100; potongan 100 gives 17000.
        Dim h1 As Double = hs * qty
        Dim h2 As Double = h1 - ((d1 / 100) * h1)
        Dim h3 As Double = h2 - ((d2 / 100) * h2)
        Dim h4 As Double = h3 - ((d3 / 100) * h3)
        Dim disc As Double = h4 - pot

        GridView1.SetRowCellValue(rowHandle, CLHargaTotal, disc)

        ' Tax is taken from the discounted line total. Exclusive at 11% on 17000 gives 1870;
        ' inclusive it gives 17000 × 11/111 ≈ 1684.68, already contained in the 17000.
        Dim hppajak As Double = persenppn * disc
        GridView1.SetRowCellValue(rowHandle, CLPajakDetail, hppajak)

        ' Totals are recomputed after every row change, so the footer always reflects all rows.
        KalkulasiTotal()
    End Sub

    ''' <summary>
    ''' Re-sums every data row into the footer fields. Any error is shown in a popup instead of
    ''' being thrown to the caller.
    ''' </summary>
    Private Sub KalkulasiTotal()
        Try
            Dim disctotal As Decimal = 0
            Dim pajaktotal As Decimal = 0
            Dim jumlahItem As Integer = 0

            For i As Integer = 0 To GridView1.DataRowCount - 1
                Dim hargaTotal As Decimal = CDec(GetCellDouble(GridView1, i, "HargaTotal"))
                Dim pajakDetail As Decimal = CDec(GetCellDouble(GridView1, i, "PajakDetail"))
                ' Inclusive line totals already contain their tax, so the tax is removed before
                ' summing. This keeps the tax from being counted twice when pajaktotal is added
                ' back. For example, a line of 11100 with tax 1100 adds 10000 to the subtotal.
                If IsPpnInclusive() Then
                    disctotal += hargaTotal - pajakDetail
                Else
                    disctotal += hargaTotal
                End If
                pajaktotal += pajakDetail

                ' Only rows with an item code count toward the item total, so a blank row just
                ' added is skipped.
                If Not String.IsNullOrEmpty(Convert.ToString(GridView1.GetRowCellValue(i, "KodeBarang"))) Then
                    jumlahItem += 1
                End If
            Next

            Dim biayaLain As Decimal = 0
            ' Unparseable extra-cost or discount text counts as 0.
            Decimal.TryParse(txtbiayalain.Text, biayaLain)
            Dim potongan As Decimal = 0
            Decimal.TryParse(txtpotongan.Text, potongan)
            ' The down payment is always zero here, and the field is reset to it on every
            ' recalculation.
            Dim dppembelian As Decimal = 0
            txtdppembelian.EditValue = dppembelian
            Dim subtotal As Decimal = disctotal
            ' Example: subtotal 10000, header discount 500, tax 1100 and extra cost 200 give
            ' 10800. The remaining balance is set to the same figure.
            Dim totalakhir As Decimal = (subtotal - potongan) + pajaktotal + biayaLain - dppembelian

            txtsubtotal.EditValue = subtotal
            txtpajak.EditValue = pajaktotal
            txttotalakhir.EditValue = totalakhir
            txtsisa.EditValue = totalakhir
            lbljumlahitem.Text = "Jumlah Item : " + jumlahItem.ToString()

        Catch ex As Exception
            PopupHelper.Show(ex.Message)
        End Try
    End Sub

End Class
