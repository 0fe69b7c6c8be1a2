' Loads a sales order into this sales-invoice edit form, checks the customer's credit limit,
' writes entries to the edit-history table and builds the grid's lookup editors.
' LoadOrderPenjualanForPenjualan reads the order header and its detail lines, fills the header
' controls and the grid, then calls KalkulasiTotal. The editan field carries the next edit number
' from ambiledit to edittrhistori, so ambiledit must run first, and edittrhistori calls it itself.
' Every method that queries calls bukaDB before its commands and TutupDB in its Finally, and any
' error from TutupDB is swallowed.
Imports MySql.Data.MySqlClient
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.Utils

Partial Public Class FPenjualanEdit
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Edit number that edittrhistori records. ambiledit sets it to the last stored jumlahedit for
    ''' the transaction plus one.
    ''' </summary>
    Private editan As Decimal

    ''' <summary>
    ''' Copies sales order kodeSo into the form. A blank code does nothing. If no header row
    ''' matches, the defaults set below are used: today's date, zero cost and discount, and route
    ''' BEBAS. Errors are shown in a popup, not thrown.
    ''' </summary>
    Private Sub LoadOrderPenjualanForPenjualan(ByVal kodeSo As String)
        If String.IsNullOrWhiteSpace(kodeSo) Then
            Return
        End If

        ' Both flags stay True for the whole load and are cleared in the outer Finally, so they
        ' are never left set after a failure.
        loadingData = True
        isInternalChange = True
        Try
            bukaDB()

            Dim kodePelanggan As String = ""
            Dim kodeSales As String = ""
            Dim kodeRute As String = "BEBAS"
            Dim totalBiaya As Decimal = 0D
            Dim potongan As Decimal = 0D
            Dim keterangan As String = ""
            Dim tanggal As Date = Date.Now
            Dim jatuhTempo As Date = Date.Now

            ' Checks which optional trsoheader columns exist, so the same SELECT works on schemas
            ' with or without them.
            Dim hasSalesColumn As Boolean = TableHasColumn("trsoheader", "kodesales")
            Dim hasRuteColumn As Boolean = TableHasColumn("trsoheader", "koderute")
            Dim hasTanggalFaktur As Boolean = TableHasColumn("trsoheader", "tanggalfaktur")
            Dim hasJatuhTempo As Boolean = TableHasColumn("trsoheader", "tanggaljatuhtempo")
            Dim hasKeteranganText As Boolean = TableHasColumn("trsoheader", "keterangan")
            Dim hasCatatanText As Boolean = TableHasColumn("trsoheader", "catatan")

            ' Missing columns become literals or fallbacks. Sales becomes '' and route becomes
            ' 'BEBAS'. Both dates fall back to tanggaledit. Keterangan is used first, then
            ' catatan, then ''.
            Dim selectSales As String = If(hasSalesColumn, "COALESCE(kodesales,'')", "''")
            Dim selectRute As String = If(hasRuteColumn, "COALESCE(koderute,'BEBAS')", "'BEBAS'")
            Dim selectTanggal As String = If(hasTanggalFaktur, "tanggalfaktur", "tanggaledit")
            Dim selectJatuhTempo As String = If(hasJatuhTempo, "tanggaljatuhtempo", "tanggaledit")
            Dim selectKeterangan As String = If(hasKeteranganText, "COALESCE(keterangan,'')", If(hasCatatanText, "COALESCE(catatan,'')", "''"))

            Using headerCmd As New MySqlCommand("SELECT kodeso, kodepelanggan, " & selectSales & " AS kodesales, " & selectRute & " AS koderute, " & selectTanggal & " AS tanggalfaktur, " & selectJatuhTempo & " AS tanggaljatuhtempo, biaya, potongan, " & selectKeterangan & " AS keterangan FROM trsoheader WHERE kodeso=@kode", sqlConnection)
                headerCmd.Parameters.AddWithValue("@kode", kodeSo)
                Using headerReader As MySqlDataReader = headerCmd.ExecuteReader
                    If headerReader.HasRows AndAlso headerReader.Read Then
                        Dim pelangganValue = headerReader("kodepelanggan")
                        If pelangganValue IsNot Nothing AndAlso Not IsDBNull(pelangganValue) Then
                            kodePelanggan = Convert.ToString(pelangganValue)
                        End If

                        Dim salesValue = headerReader("kodesales")
                        If salesValue IsNot Nothing AndAlso Not IsDBNull(salesValue) Then
                            kodeSales = Convert.ToString(salesValue)
                        End If

                        Dim ruteValue = headerReader("koderute")
                        ' An empty route string is treated like NULL, so kodeRute keeps BEBAS.
                        If ruteValue IsNot Nothing AndAlso Not IsDBNull(ruteValue) AndAlso Convert.ToString(ruteValue) <> "" Then
                            kodeRute = Convert.ToString(ruteValue)
                        End If

                        Dim tanggalValue = headerReader("tanggalfaktur")
                        If tanggalValue IsNot Nothing AndAlso Not IsDBNull(tanggalValue) Then
                            tanggal = Convert.ToDateTime(tanggalValue)
                        End If

                        Dim jatuhTempoValue = headerReader("tanggaljatuhtempo")
                        If jatuhTempoValue IsNot Nothing AndAlso Not IsDBNull(jatuhTempoValue) Then
                            jatuhTempo = Convert.ToDateTime(jatuhTempoValue)
                        End If

                        Dim biayaValue = headerReader("biaya")
                        If biayaValue IsNot Nothing AndAlso Not IsDBNull(biayaValue) Then
                            ' Converts biaya through its string form. If the text does not parse,
                            ' TryParse leaves totalBiaya at zero.
                            Decimal.TryParse(Convert.ToString(biayaValue), totalBiaya)
                        End If

                        If Not IsDBNull(headerReader("potongan")) Then potongan = Convert.ToDecimal(headerReader("potongan"))

                        Dim keteranganValue = headerReader("keterangan")
                        If keteranganValue IsNot Nothing AndAlso Not IsDBNull(keteranganValue) Then
                            keterangan = Convert.ToString(keteranganValue)
                        End If
                    End If
                End Using
            End Using

            Dim detailTable As New DataTable
            ' Lines are ordered by urutan when it is set. Otherwise they are ordered by the number
            ' after the last '-' in ID. For example, ID 'SO01-12' gives 12 and a plain ID 42 gives
            ' 42. ID is the final tiebreaker.
            Using detailCmd As New MySqlCommand("SELECT kodebarang, qty, satuan, hargasatuan, diskon1, diskon2, diskon3, potongan, hargatotal, ppn, pajakdetail, kodeakunpenjualan, kodeakunhpp, kodeakunpersediaan, konversi, kodelokasi FROM trsodetail WHERE kodeso=@kode ORDER BY COALESCE(urutan, CAST(SUBSTRING_INDEX(CAST(ID AS CHAR), '-', -1) AS UNSIGNED), ID), ID", sqlConnection)
                detailCmd.Parameters.AddWithValue("@kode", kodeSo)
                Using detailAdapter As New MySqlDataAdapter(detailCmd)
                    detailAdapter.Fill(detailTable)
                End Using
            End Using

            txtnoasli.Text = kodeSo
            dttanggal.Value = tanggal
            dtjatuhtempo.Value = jatuhTempo
            txtbiayalain.EditValue = totalBiaya
            txtpotongan.EditValue = potongan
            txtketerangan.EditValue = keterangan

            If Not String.IsNullOrWhiteSpace(kodePelanggan) Then
                ' Customer and salesman lookups are changed only when the order supplies a code,
                ' so a blank value keeps the current selection.
                lookupsupplier.EditValue = kodePelanggan
            End If

            currentKodeSales = kodeSales
            If Not String.IsNullOrWhiteSpace(currentKodeSales) Then
                LPSalesman.EditValue = currentKodeSales
            End If

            ' The route comes from the order header. When blank it becomes BEBAS, and
            ' LoadRuteByCustomer is not consulted here.
            currentKodeRute = If(String.IsNullOrWhiteSpace(kodeRute), "BEBAS", kodeRute)

            GridView1.BeginUpdate()
            Try
                ' Clears the grid from the last row to the first, so deleting one row does not
                ' shift the indexes still to be visited.
                For i As Integer = GridView1.RowCount - 1 To 0 Step -1
                    GridView1.DeleteRow(i)
                Next

                For Each row As DataRow In detailTable.Rows
                    ' AddNewRow focuses the new-item row, so FocusedRowHandle is that new row's
                    ' handle until UpdateCurrentRow commits it.
                    GridView1.AddNewRow()
                    Dim rowHandle As Integer = GridView1.FocusedRowHandle
                    GridView1.SetRowCellValue(rowHandle, "KodeBarang", row("kodebarang"))
                    ' The item-name column gets the item code, not the name. The lookup set up in
                    ' PilihBarang uses kodebarang as its value and shows namabarang.
                    GridView1.SetRowCellValue(rowHandle, CLNamaBarang, row("kodebarang"))
                    GridView1.SetRowCellValue(rowHandle, CLQty, row("qty"))
                    GridView1.SetRowCellValue(rowHandle, CLSatuan, row("satuan"))
                    GridView1.SetRowCellValue(rowHandle, CLHargaSatuan, row("hargasatuan"))
                    GridView1.SetRowCellValue(rowHandle, CLDisk1, row("diskon1"))
                    GridView1.SetRowCellValue(rowHandle, CLDisk2, row("diskon2"))
                    GridView1.SetRowCellValue(rowHandle, CLDisk3, row("diskon3"))
                    GridView1.SetRowCellValue(rowHandle, CLPotongan, row("potongan"))
                    GridView1.SetRowCellValue(rowHandle, CLHargaTotal, row("hargatotal"))
                    GridView1.SetRowCellValue(rowHandle, CLPPN, row("ppn"))
                    GridView1.SetRowCellValue(rowHandle, CLPajakDetail, row("pajakdetail"))
                    GridView1.SetRowCellValue(rowHandle, CLKodeAkunPenjualan, row("kodeakunpenjualan"))
                    GridView1.SetRowCellValue(rowHandle, CLKodeAkunHPP, row("kodeakunhpp"))
                    GridView1.SetRowCellValue(rowHandle, CLKodeAkunPersediaan, row("kodeakunpersediaan"))
                    GridView1.SetRowCellValue(rowHandle, CLKonversi, row("konversi"))
                    GridView1.SetRowCellValue(rowHandle, CLLokasi, row("kodelokasi"))
                    GridView1.UpdateCurrentRow()
                Next
            Finally
                GridView1.EndUpdate()
            End Try

            ' Totals are recalculated after EndUpdate, from the rows that were just added.
            KalkulasiTotal()
        Catch ex As Exception
            PopupHelper.Show(ex.Message)
        Finally
            Try
                TutupDB()
            Catch
            End Try
            isInternalChange = False
            loadingData = False
        End Try
    End Sub

    ''' <summary>
    ''' Sets currentKodeRute to the customer's route from the vwruteinv row with the latest tanggal.
    ''' It uses BEBAS when no customer is selected, no row matches, the value is NULL, or the query
    ''' fails.
    ''' </summary>
    Private Sub LoadRuteByCustomer()
        currentKodeRute = "BEBAS"
        Try
            If lookupsupplier.EditValue Is Nothing Then
                Return
            End If

            bukaDB()
            Using cmd As New MySqlCommand("select kodeperjalanan from vwruteinv where kodepelanggan = @kode order by tanggal desc limit 1", sqlConnection)
                cmd.Parameters.AddWithValue("@kode", lookupsupplier.EditValue.ToString)
                Dim result = cmd.ExecuteScalar
                If result IsNot Nothing AndAlso Not IsDBNull(result) Then
                    currentKodeRute = result.ToString
                End If
            End Using
        Catch
            currentKodeRute = "BEBAS"
        Finally
            Try
                TutupDB()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Looks up the most recent history row (by tanggal) for the code in txtkodepo and adds one to
    ''' its jumlahedit. For example, a last value of 2 gives 3, and no history gives 1. Errors are
    ''' swallowed, leaving editan at whatever it held when the error occurred.
    ''' </summary>
    Private Sub ambiledit()
        editan = 0
        Try
            bukaDB()
            Using cmdsatuan As New MySqlCommand("select jumlahedit from xyz where kodetransaksi = @kode order by tanggal desc limit 1", sqlConnection)
                cmdsatuan.Parameters.AddWithValue("@kode", txtkodepo.Text)
                Dim result = cmdsatuan.ExecuteScalar
                If result IsNot Nothing AndAlso Not IsDBNull(result) Then
                    Decimal.TryParse(result.ToString, editan)
                End If
            End Using
            editan += 1
        Catch
        Finally
            Try
                TutupDB()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Writes the 'SIMPAN PENJUALAN' history row with jumlahedit 0, so the first later edit is
    ''' numbered 1 by ambiledit. The user code and name come from the captions of Form1.KODE and
    ''' Form1.NAMA. Insert errors are swallowed.
    ''' </summary>
    Private Sub tambahtrhistori()
        Try
            bukaDB()
            Using cmd As New MySqlCommand("insert xyz (kodepengguna, namapengguna, kodetransaksi, status, jumlahedit, tanggal) values(@kodepengguna, @namapengguna, @kodetransaksi, 'SIMPAN PENJUALAN', 0, @tanggal)", sqlConnection)
                cmd.Parameters.AddWithValue("@kodepengguna", Form1.KODE.Caption)
                cmd.Parameters.AddWithValue("@namapengguna", Form1.NAMA.Caption)
                cmd.Parameters.AddWithValue("@kodetransaksi", txtkodepo.Text)
                ' The timestamp is sent as text down to the second. ambiledit orders by this
                ' column to find the latest entry.
                cmd.Parameters.AddWithValue("@tanggal", Format(Now, "yyyy-MM-dd HH:mm:ss"))
                cmd.ExecuteNonQuery()
            End Using
        Catch
        Finally
            Try
                TutupDB()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Appends an 'EDIT PENJUALAN' history row for txtkodepo with the next edit number. ambiledit
    ''' is called first because it sets editan and manages its own connection before this method
    ''' opens one.
    ''' </summary>
    Private Sub edittrhistori()
        ambiledit()
        Try
            bukaDB()
            Using cmd As New MySqlCommand("insert xyz (kodepengguna, namapengguna, kodetransaksi, status, jumlahedit, tanggal) values(@kodepengguna, @namapengguna, @kodetransaksi, 'EDIT PENJUALAN', @jumlahedit, @tanggal)", sqlConnection)
                cmd.Parameters.AddWithValue("@kodepengguna", Form1.KODE.Caption)
                cmd.Parameters.AddWithValue("@namapengguna", Form1.NAMA.Caption)
                cmd.Parameters.AddWithValue("@kodetransaksi", txtkodepo.Text)
                cmd.Parameters.AddWithValue("@jumlahedit", editan)
                cmd.Parameters.AddWithValue("@tanggal", Format(Now, "yyyy-MM-dd HH:mm:ss"))
                cmd.ExecuteNonQuery()
            End Using
        Catch
        Finally
            Try
                TutupDB()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Returns False, after showing a popup, only when the form total plus the customer's existing
    ''' receivable exceeds the customer's limit. It returns True when no customer is selected, when
    ''' the limit is zero, or when any exception occurs.
    ''' </summary>
    Private Function CekLimitPiutang() As Boolean
        Try
            If lookupsupplier.EditValue Is Nothing Then
                Return True
            End If

            Dim saldolimit As Decimal = 0D
            Dim piutang As Decimal = 0D
            Dim sisapinjaman As Decimal = 0D

            ' The new invoice total is read from txttotalakhir. Text that does not parse counts as
            ' zero.
            Decimal.TryParse(Convert.ToString(txttotalakhir.EditValue), sisapinjaman)

            bukaDB()
            Using cmd As New MySqlCommand("select limitpiutang, piutang from vwpelanggan where kodepelanggan = @kodepelanggan", sqlConnection)
                cmd.Parameters.AddWithValue("@kodepelanggan", lookupsupplier.EditValue.ToString)
                Using reader As MySqlDataReader = cmd.ExecuteReader
                    If reader.HasRows AndAlso reader.Read Then
                        If reader("limitpiutang") IsNot Nothing AndAlso Not IsDBNull(reader("limitpiutang")) Then
                            saldolimit = CDec(reader("limitpiutang"))
                        End If
                        If reader("piutang") IsNot Nothing AndAlso Not IsDBNull(reader("piutang")) Then
                            piutang = CDec(reader("piutang"))
                        End If
                    End If
                End Using
            End Using

            ' An invoice being edited is already in the customer's receivable; its new total replaces it.
            If statuspembelian <> "NEW" AndAlso Not String.IsNullOrWhiteSpace(txtkodepo.Text) Then
                ' Example: limit 10,000,000 and receivable 8,000,000, of which this invoice's
                ' remaining balance is 1,500,000. That leaves 6,500,000. A new total of 4,000,000
                ' gives 10,500,000, so the check fails.
                Using cmd As New MySqlCommand("select ifnull(sum(Sisa),0) from vwlistpiutang where KodeSi = @kodesi and kodepelanggan = @kodepelanggan", sqlConnection)
                    cmd.Parameters.AddWithValue("@kodesi", txtkodepo.Text.Trim())
                    cmd.Parameters.AddWithValue("@kodepelanggan", lookupsupplier.EditValue.ToString)
                    piutang -= CDec(cmd.ExecuteScalar())
                End Using
            End If

            ' A zero limit, including a NULL or missing customer row, means the credit limit is
            ' not checked.
            If saldolimit = 0D Then
                Return True
            End If

            If sisapinjaman + piutang > saldolimit Then
                PopupHelper.Show("Jumlah piutang melebihi limit yang diberikan!")
                Return False
            End If

            Return True
        Catch
            Return True
        Finally
            Try
                TutupDB()
            Catch
            End Try
        End Try
    End Function

    ''' <summary>
    ''' Builds the item lookup for the item-name column from GetProduct, with the columns generated
    ''' from that table. Only columns that exist are hidden or captioned, so the null checks cope
    ''' with differently named result sets. The stored value is kodebarang and the displayed text is
    ''' namabarang.
    ''' </summary>
    Private Sub PilihBarang()
        Dim repoBarang As New RepositoryItemLookUpEdit()

        repoBarang.DataSource = GetProduct()
        repoBarang.ValueMember = "kodebarang"
        repoBarang.DisplayMember = "namabarang"
        repoBarang.PopupWidth = 800
        repoBarang.PopulateColumns()

        ' Hides location, hb and the capitalised code and name columns. The visible code and name
        ' columns are the lowercase ones configured below.
        If repoBarang.Columns("kodelokasi") IsNot Nothing Then
            repoBarang.Columns("kodelokasi").Visible = False
        End If
        If repoBarang.Columns("hb") IsNot Nothing Then
            repoBarang.Columns("hb").Visible = False
        End If
        If repoBarang.Columns("KodeBarang") IsNot Nothing Then
            repoBarang.Columns("KodeBarang").Visible = False
        End If
        If repoBarang.Columns("NamaBarang") IsNot Nothing Then
            repoBarang.Columns("NamaBarang").Visible = False
        End If

        If repoBarang.Columns("kodebarang") IsNot Nothing Then
            repoBarang.Columns("kodebarang").Caption = "Kode Barang"
            repoBarang.Columns("kodebarang").Width = 130
        End If
        If repoBarang.Columns("namabarang") IsNot Nothing Then
            repoBarang.Columns("namabarang").Caption = "Nama Barang"
            repoBarang.Columns("namabarang").Width = 320
        End If
        If repoBarang.Columns("sisastock") IsNot Nothing Then
            repoBarang.Columns("sisastock").Caption = "Qty"
            repoBarang.Columns("sisastock").Width = 80
            repoBarang.Columns("sisastock").FormatType = FormatType.Numeric
            repoBarang.Columns("sisastock").FormatString = "N0"
        End If
        If repoBarang.Columns("satuan") IsNot Nothing Then
            repoBarang.Columns("satuan").Caption = "Satuan"
            repoBarang.Columns("satuan").Width = 70
        End If
        If repoBarang.Columns("hj") IsNot Nothing Then
            repoBarang.Columns("hj").Caption = "Harga"
            repoBarang.Columns("hj").Width = 100
            repoBarang.Columns("hj").FormatType = FormatType.Numeric
            repoBarang.Columns("hj").FormatString = "N0"
        End If
        If repoBarang.Columns("ppn") IsNot Nothing Then
            repoBarang.Columns("ppn").Caption = "PPN"
            repoBarang.Columns("ppn").Width = 50
        End If
        repoBarang.AppearanceDropDown.Options.UseTextOptions = True
        repoBarang.AppearanceDropDown.TextOptions.HAlignment = HorzAlignment.Far

        ' Display format N2 numeric is applied to the editor's displayed value, not to the
        ' drop-down columns.
        repoBarang.DisplayFormat.FormatType = FormatType.Numeric
        repoBarang.DisplayFormat.FormatString = "N2"

        ' AutoFilter narrows the drop-down list while the user types in the cell.
        repoBarang.SearchMode = SearchMode.AutoFilter
        repoBarang.NullText = ""

        ' The repository item is registered with the grid before it is assigned to the column.
        GridControl1.RepositoryItems.Add(repoBarang)
        CLNamaBarang.ColumnEdit = repoBarang
    End Sub

    ''' <summary>
    ''' Creates the unit lookup for the unit column. Value and display are both the Satuan field, so
    ''' the cell stores the unit text it shows. No data source is given when the lookup is created.
    ''' </summary>
    Private Sub PilihanSatuan()
        Dim repoSatuan As New RepositoryItemLookUpEdit()
        repoSatuan.ValueMember = "Satuan"
        repoSatuan.DisplayMember = "Satuan"
        repoSatuan.NullText = ""
        repoSatuan.BestFit()
        repoSatuan.SearchMode = SearchMode.AutoFilter
        GridControl1.RepositoryItems.Add(repoSatuan)
        CLSatuan.ColumnEdit = repoSatuan
    End Sub

    ''' <summary>
    ''' Creates the location lookup from GetLokasi. The cell stores KodeLokasi and shows Lokasi.
    ''' OnlyInPopup limits searching to the opened drop-down.
    ''' </summary>
    Private Sub PilihanLokasi()
        Dim repoLokasi As New RepositoryItemLookUpEdit()
        repoLokasi.DataSource = GetLokasi()
        repoLokasi.ValueMember = "KodeLokasi"
        repoLokasi.DisplayMember = "Lokasi"
        repoLokasi.NullText = ""
        repoLokasi.BestFit()
        repoLokasi.SearchMode = SearchMode.OnlyInPopup
        GridControl1.RepositoryItems.Add(repoLokasi)
        CLLokasi.ColumnEdit = repoLokasi
    End Sub

    ''' <summary>
    ''' Returns all locations ordered by code, with columns aliased to KodeLokasi and Lokasi to
    ''' match the members used in PilihanLokasi. On error it shows a popup and returns Nothing.
    ''' </summary>
    Private Function GetLokasi() As DataTable
        Try
            bukaDB()
            Dim dt As New DataTable
            Dim da As MySqlDataReader
            da = New MySqlCommand("Select kodelokasi As KodeLokasi, lokasi As Lokasi from mslokasi order by kodelokasi", sqlConnection).ExecuteReader
            dt.Load(da)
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
    ''' Returns the location code that sorts first in mslokasi. It returns an empty string when the
    ''' table is empty, the value is NULL, or the query fails.
    ''' </summary>
    Private Function GetDefaultLokasiKode() As String
        Try
            bukaDB()
            Dim cmd As New MySqlCommand("Select kodelokasi from mslokasi order by kodelokasi limit 1", sqlConnection)
            Dim result = cmd.ExecuteScalar
            If result IsNot Nothing AndAlso Not IsDBNull(result) Then
                Return result.ToString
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
End Class
