' Holds the row-level helpers for the sales-return edit form: matching each grid line to a row of
' the lookup table behind the CLNamaBarang editor, filling in line metadata from the original sale
' or the item master, and recalculating a line's totals and tax. Lookup resolution runs
' ResolveReturLookupRow, which tries the raw editor value first and then falls back to
' FindLookupKeyForRetur scoring on the grid's item, price, unit and location cells. Several
' queries run on the shared Koneksi.sqlConnection without opening it, so the caller must have it
' open. KalkulasiDetail depends on KalkulasiPPN first storing the rate in the persenppn field.
Imports DevExpress.XtraEditors
Imports MySql.Data.MySqlClient
Imports DevExpress.XtraEditors.Repository

Partial Public Class FReturPenjualanEdit
    Inherits DevExpress.XtraEditors.XtraForm

    ' ======================== HELPERS UMUM ========================
    Private persenppn As Double
    ''' <summary>
    ''' Set elsewhere on the form; RemoveEditWatermark detaches and disposes it, then resets it to
    ''' Nothing so a second call does nothing.
    ''' </summary>
    Private watermarkLabel As Label

    ''' <summary>
    ''' Only rows whose kodebarang matches case-insensitively are candidates. A price match adds 10,
    ''' a unit match 5 and a location match 3, so price alone outweighs unit plus location (8).
    ''' Example: row A matches the unit only (5) and row B matches the price only (10), so B's key
    ''' wins. Because bestScore starts at Integer.MinValue, the first candidate is taken even with
    ''' score 0. With the strict "&gt;" the earlier row wins a tie. Returns "" when no row carries
    ''' the item code.
    ''' </summary>
    Private Function FindLookupKeyForRetur(dtLookup As DataTable,
                                           kodeBarang As String,
                                           hargaSatuan As Decimal,
                                           satuan As String,
                                           kodelokasi As String) As String
        If dtLookup Is Nothing OrElse dtLookup.Rows.Count = 0 Then Return ""
        If String.IsNullOrWhiteSpace(kodeBarang) Then Return ""

        Dim bestKey As String = ""
        Dim bestScore As Integer = Integer.MinValue

        For Each r As DataRow In dtLookup.Rows
            If String.Compare(Convert.ToString(r("kodebarang")), kodeBarang, StringComparison.OrdinalIgnoreCase) <> 0 Then
                Continue For
            End If

            Dim score As Integer = 0
            Dim rowSatuan As String = Convert.ToString(r("satuan"))
            Dim rowKodeLokasi As String = Convert.ToString(r("kodelokasi"))
            Dim rowHarga As Decimal = 0
            ' If the value cannot be parsed, TryParse leaves rowHarga at 0, so the price bonus
            ' then only applies when hargaSatuan is also 0.
            Decimal.TryParse(Convert.ToString(r("hj")), rowHarga)

            ' A blank unit or location argument never earns its bonus, so callers can pass "" to
            ' ignore that criterion.
            If Not String.IsNullOrWhiteSpace(satuan) AndAlso String.Compare(rowSatuan, satuan, StringComparison.OrdinalIgnoreCase) = 0 Then
                score += 5
            End If

            If Not String.IsNullOrWhiteSpace(kodelokasi) AndAlso String.Compare(rowKodeLokasi, kodelokasi, StringComparison.OrdinalIgnoreCase) = 0 Then
                score += 3
            End If

            If Math.Abs(rowHarga - hargaSatuan) < 0.0001D Then
                score += 10
            End If

            If score > bestScore Then
                bestScore = score
                bestKey = Convert.ToString(r("lookupkey"))
            End If
        Next

        Return bestKey
    End Function

    ''' <summary>
    ''' Tries the editor value as a lookupkey, then as a kodebarang, then as a namabarang, and
    ''' returns the first row of the first hit. If none match, or the value is blank, it scores the
    ''' lookup rows against the grid row's KodeBarang, HargaSatuan, Satuan and Lokasi cells. Returns
    ''' Nothing when no row is found.
    ''' </summary>
    Private Function ResolveReturLookupRow(dtLookup As DataTable, rawValue As String, rowHandle As Integer) As DataRow
        If dtLookup Is Nothing OrElse dtLookup.Rows.Count = 0 Then Return Nothing

        Dim selectedValue As String = (If(rawValue, "")).Trim()

        If selectedValue <> "" Then
            ' Single quotes are doubled because DataTable.Select takes a filter expression in
            ' which a quote would end the string literal.
            Dim rows = dtLookup.Select("lookupkey = '" & selectedValue.Replace("'", "''") & "'")
            If rows IsNot Nothing AndAlso rows.Length > 0 Then Return rows(0)

            rows = dtLookup.Select("kodebarang = '" & selectedValue.Replace("'", "''") & "'")
            If rows IsNot Nothing AndAlso rows.Length > 0 Then Return rows(0)

            rows = dtLookup.Select("namabarang = '" & selectedValue.Replace("'", "''") & "'")
            If rows IsNot Nothing AndAlso rows.Length > 0 Then Return rows(0)
        End If

        Dim kodeBarang As String = Convert.ToString(GridView1.GetRowCellValue(rowHandle, "KodeBarang"))
        Dim hargaSatuan As Decimal = CDec(GetCellDouble(GridView1, rowHandle, "HargaSatuan"))
        Dim satuan As String = Convert.ToString(GridView1.GetRowCellValue(rowHandle, "Satuan"))
        Dim kodeLokasi As String = Convert.ToString(GridView1.GetRowCellValue(rowHandle, "Lokasi"))

        Dim lookupKey As String = FindLookupKeyForRetur(dtLookup, kodeBarang, hargaSatuan, satuan, kodeLokasi)
        If lookupKey <> "" Then
            Dim rowsByKey = dtLookup.Select("lookupkey = '" & lookupKey.Replace("'", "''") & "'")
            If rowsByKey IsNot Nothing AndAlso rowsByKey.Length > 0 Then Return rowsByKey(0)
        End If

        Return Nothing
    End Function

    ''' <summary>
    ''' The three ByRef outputs are cleared first, so a False result always leaves them empty or
    ''' zero. On success, qtySisa comes from sisastock (0 if it cannot be parsed). lineInfo joins
    ''' the item code, the purchase date as dd/MM/yyyy (or "-" when null) and the hj price formatted
    ''' with no decimals in the current culture.
    ''' </summary>
    Private Function TryGetReturLookupRow(rowHandle As Integer, ByRef lookupKey As String, ByRef qtySisa As Decimal, ByRef lineInfo As String) As Boolean
        lookupKey = ""
        qtySisa = 0D
        lineInfo = ""

        Dim ri As RepositoryItemLookUpEdit = TryCast(CLNamaBarang.ColumnEdit, RepositoryItemLookUpEdit)
        If ri Is Nothing Then Return False

        Dim dtLookup As DataTable = TryCast(ri.DataSource, DataTable)
        If dtLookup Is Nothing OrElse dtLookup.Rows.Count = 0 Then Return False

        Dim selectedValue As String = Convert.ToString(GridView1.GetRowCellValue(rowHandle, CLNamaBarang))
        Dim matchedRow As DataRow = ResolveReturLookupRow(dtLookup, selectedValue, rowHandle)
        If matchedRow Is Nothing Then Return False

        lookupKey = Convert.ToString(matchedRow("lookupkey"))
        ' A matched row with a blank lookupkey counts as a failure, because GetKodeSiDariGridRetur
        ' reads the invoice code out of this key.
        If String.IsNullOrWhiteSpace(lookupKey) Then Return False

        Decimal.TryParse(Convert.ToString(matchedRow("sisastock")), qtySisa)

        Dim kodeBarang As String = Convert.ToString(matchedRow("kodebarang"))
        Dim tanggalText As String = "-"
        If matchedRow("tanggalbeli") IsNot Nothing AndAlso Not IsDBNull(matchedRow("tanggalbeli")) Then
            tanggalText = Convert.ToDateTime(matchedRow("tanggalbeli")).ToString("dd/MM/yyyy")
        End If

        Dim hargaText As Decimal = 0D
        Decimal.TryParse(Convert.ToString(matchedRow("hj")), hargaText)
        lineInfo = "Barang " & kodeBarang & " | Tgl Beli " & tanggalText & " | Harga " & hargaText.ToString("N0")
        Return True
    End Function

    ''' <summary>
    ''' A null or DBNull cell reads as 0. Any other value goes through CType, so a text cell must
    ''' convert to Double.
    ''' </summary>
    Private Function GetCellDouble(view As DevExpress.XtraGrid.Views.Grid.GridView, rowHandle As Integer, fieldName As String) As Double
        Dim value = view.GetRowCellValue(rowHandle, fieldName)
        If value Is Nothing OrElse IsDBNull(value) Then Return 0
        Return CType(value, Double)
    End Function

    ''' <summary>
    ''' A blank code returns an empty table with no columns, so callers must check the row count
    ''' before reading fields. Lines sort by urut when present. Otherwise they sort numerically by
    ''' the part of ID after its last "-", so "X-9" comes before "X-10", with ID as the tie-breaker.
    ''' </summary>
    Private Function GetReturPenjualanDetailFallback(kodesr As String) As DataTable
        Dim dt As New DataTable()
        If String.IsNullOrWhiteSpace(kodesr) Then Return dt

        Using commandDetail As New MySql.Data.MySqlClient.MySqlCommand(
            "SELECT kodebarang, qty, satuan, hargasatuan, diskon1, diskon2, diskon3, potongan, hargatotal, ppn, ID, urut " &
            "FROM vwdatarecordsrdetail WHERE kodesr=@kode " &
            "ORDER BY COALESCE(urut, CAST(SUBSTRING_INDEX(CAST(ID AS CHAR), '-', -1) AS UNSIGNED), ID), ID",
            Koneksi.sqlConnection)
            commandDetail.Parameters.AddWithValue("@kode", kodesr)

            Using adapterDetail As New MySql.Data.MySqlClient.MySqlDataAdapter(commandDetail)
                adapterDetail.Fill(dt)
            End Using
        End Using

        Return dt
    End Function

    ''' <summary>
    ''' Each ByRef output is reset except ppnFlag, which keeps the caller's value and is only filled
    ''' while still blank. The order is: the original invoice line in trsidetail (same unit first,
    ''' then same price, then lowest ID), then the unit conversion from msbarangkonversi, then
    ''' missing accounts or PPN from msbarang. After that the location comes from the lookup table,
    ''' and finally GetDefaultLokasiKode.
    ''' </summary>
    Private Sub ResolveReturDetailFallbackMetadata(kodeSiRef As String,
                                                   kodeBarang As String,
                                                   satuan As String,
                                                   hargaSatuan As Decimal,
                                                   ByRef konversi As Decimal,
                                                   ByRef lokasi As String,
                                                   ByRef akunJual As String,
                                                   ByRef akunHpp As String,
                                                   ByRef akunPers As String,
                                                   ByRef ppnFlag As String)
        konversi = 1D
        lokasi = ""
        akunJual = ""
        akunHpp = ""
        akunPers = ""

        If Not String.IsNullOrWhiteSpace(kodeSiRef) AndAlso Not String.IsNullOrWhiteSpace(kodeBarang) Then
            Using commandDetail As New MySql.Data.MySqlClient.MySqlCommand(
                "SELECT COALESCE(konversi,1) AS konversi, COALESCE(kodelokasi,'') AS kodelokasi, " &
                "COALESCE(kodeakunpenjualan,'') AS kodeakunpenjualan, COALESCE(kodeakunhpp,'') AS kodeakunhpp, COALESCE(kodeakunpersediaan,'') AS kodeakunpersediaan, COALESCE(ppn,'') AS ppn " &
                "FROM trsidetail WHERE kodesi=@kodesi AND kodebarang=@kodebarang " &
                "ORDER BY CASE WHEN UPPER(COALESCE(satuan,'')) = UPPER(@satuan) THEN 0 ELSE 1 END, " &
                "CASE WHEN ABS(COALESCE(hargasatuan,0) - @harga) < 0.0001 THEN 0 ELSE 1 END, ID LIMIT 1",
                Koneksi.sqlConnection)
                commandDetail.Parameters.AddWithValue("@kodesi", kodeSiRef)
                commandDetail.Parameters.AddWithValue("@kodebarang", kodeBarang)
                commandDetail.Parameters.AddWithValue("@satuan", satuan)
                commandDetail.Parameters.AddWithValue("@harga", hargaSatuan)

                Using readerDetail As MySqlDataReader = commandDetail.ExecuteReader()
                    If readerDetail.Read() Then
                        ' COALESCE already turns a null konversi into 1, so 0 here comes only from
                        ' a stored zero or negative value or a failed parse. That case is what the
                        ' msbarangkonversi query below handles.
                        konversi = ToDec(readerDetail("konversi"))
                        lokasi = Convert.ToString(readerDetail("kodelokasi"))
                        akunJual = Convert.ToString(readerDetail("kodeakunpenjualan"))
                        akunHpp = Convert.ToString(readerDetail("kodeakunhpp"))
                        akunPers = Convert.ToString(readerDetail("kodeakunpersediaan"))
                        If String.IsNullOrWhiteSpace(ppnFlag) Then
                            ppnFlag = Convert.ToString(readerDetail("ppn"))
                        End If
                    End If
                End Using
            End Using
        End If

        ' When the invoice line was missing, konversi is still the default 1, so this query runs
        ' only for a non-positive value actually read from trsidetail.
        If konversi <= 0D AndAlso Not String.IsNullOrWhiteSpace(kodeBarang) Then
            Using commandKonv As New MySql.Data.MySqlClient.MySqlCommand(
                "SELECT COALESCE(konversi,1) FROM msbarangkonversi WHERE kodebarang=@kodebarang AND UPPER(COALESCE(satuan,'')) = UPPER(@satuan) ORDER BY konversi LIMIT 1",
                Koneksi.sqlConnection)
                commandKonv.Parameters.AddWithValue("@kodebarang", kodeBarang)
                commandKonv.Parameters.AddWithValue("@satuan", satuan)

                Dim konvObj = commandKonv.ExecuteScalar()
                If konvObj IsNot Nothing AndAlso Not IsDBNull(konvObj) Then
                    konversi = ToDec(konvObj)
                End If
            End Using
        End If

        ' Ensures the conversion factor is always positive, even when msbarangkonversi has no row
        ' for this unit.
        If konversi <= 0D Then konversi = 1D

        If Not String.IsNullOrWhiteSpace(kodeBarang) Then
            If String.IsNullOrWhiteSpace(akunJual) OrElse String.IsNullOrWhiteSpace(akunHpp) OrElse String.IsNullOrWhiteSpace(akunPers) OrElse String.IsNullOrWhiteSpace(ppnFlag) Then
                Using commandBarang As New MySql.Data.MySqlClient.MySqlCommand(
                    "SELECT COALESCE(kodeakunpenjualan,'') AS kodeakunpenjualan, COALESCE(kodeakunhpp,'') AS kodeakunhpp, COALESCE(kodeakunpersediaan,'') AS kodeakunpersediaan, COALESCE(ppn,'') AS ppn FROM msbarang WHERE kodebarang=@kodebarang LIMIT 1",
                    Koneksi.sqlConnection)
                    commandBarang.Parameters.AddWithValue("@kodebarang", kodeBarang)

                    Using readerBarang As MySqlDataReader = commandBarang.ExecuteReader()
                        If readerBarang.Read() Then
                            If String.IsNullOrWhiteSpace(akunJual) Then akunJual = Convert.ToString(readerBarang("kodeakunpenjualan"))
                            If String.IsNullOrWhiteSpace(akunHpp) Then akunHpp = Convert.ToString(readerBarang("kodeakunhpp"))
                            If String.IsNullOrWhiteSpace(akunPers) Then akunPers = Convert.ToString(readerBarang("kodeakunpersediaan"))
                            If String.IsNullOrWhiteSpace(ppnFlag) Then ppnFlag = Convert.ToString(readerBarang("ppn"))
                        End If
                    End Using
                End Using
            End If
        End If

        If String.IsNullOrWhiteSpace(lokasi) Then
            Dim ri As RepositoryItemLookUpEdit = TryCast(CLNamaBarang.ColumnEdit, RepositoryItemLookUpEdit)
            Dim dtLookup As DataTable = If(ri Is Nothing, Nothing, TryCast(ri.DataSource, DataTable))
            If dtLookup IsNot Nothing Then
                ' The location argument is "" so its bonus never applies and the match rests on
                ' item code, price and unit. The same lookup row can also supply a still-missing
                ' PPN flag.
                Dim matchedKey = FindLookupKeyForRetur(dtLookup, kodeBarang, hargaSatuan, satuan, "")
                If Not String.IsNullOrWhiteSpace(matchedKey) Then
                    Dim matchedRows = dtLookup.Select("lookupkey = '" & matchedKey.Replace("'", "''") & "'")
                    If matchedRows IsNot Nothing AndAlso matchedRows.Length > 0 Then
                        lokasi = Convert.ToString(matchedRows(0)("kodelokasi"))
                        If String.IsNullOrWhiteSpace(ppnFlag) Then ppnFlag = Convert.ToString(matchedRows(0)("ppn"))
                    End If
                End If
            End If
        End If

        If String.IsNullOrWhiteSpace(lokasi) Then
            lokasi = GetDefaultLokasiKode()
        End If
    End Sub

    ''' <summary>
    ''' Null, DBNull or unparsable input gives 0, so callers cannot tell a real zero from a missing
    ''' value. Parsing goes through the current culture's text form.
    ''' </summary>
    Private Function ToDec(value As Object) As Decimal
        If value Is Nothing OrElse IsDBNull(value) Then Return 0D
        Dim result As Decimal = 0D
        Decimal.TryParse(Convert.ToString(value), result)
        Return result
    End Function

    Private Sub RemoveEditWatermark()
        Try
            If watermarkLabel Is Nothing Then Return
            If watermarkLabel.Parent IsNot Nothing Then
                watermarkLabel.Parent.Controls.Remove(watermarkLabel)
            End If
            watermarkLabel.Dispose()
        Catch
        Finally
            watermarkLabel = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Opens its own connection from Koneksi.konek instead of the shared sqlConnection, so its
    ''' opening and closing do not affect other queries. Any exception gives 0.
    ''' </summary>
    Private Function ResolveHbKonversiDariRiwayatPelanggan(kodePelanggan As String, kodeBarang As String, kodeLokasi As String, satuan As String, hargaSatuan As Decimal) As Decimal
        Try
            Using connection As New MySql.Data.MySqlClient.MySqlConnection(Koneksi.konek)
                connection.Open()
                Return Koneksi.ResolveHbKonversiPelangganFromPenjualanHistory(connection, Nothing, kodePelanggan, kodeBarang, kodeLokasi, satuan, hargaSatuan)
            End Using
        Catch
            Return 0D
        End Try
    End Function

    ' HOTFIX: ambil HB lama dari pemilihan lookup transaksi
    Private Function GetHbKonversiReturDariLookup(rowHandle As Integer) As Decimal
        ' Resolves the lookup row the same way TryGetReturLookupRow does and returns its hb when
        ' positive. Otherwise it asks the customer's sales history, using the item, location, unit
        ' and hj price from the lookup row rather than the grid cells. A 0 result means no value
        ' was found, including after any exception.
        Try
            Dim ri As RepositoryItemLookUpEdit = TryCast(CLNamaBarang.ColumnEdit, RepositoryItemLookUpEdit)
            If ri Is Nothing Then Return 0D

            Dim dtLookup As DataTable = TryCast(ri.DataSource, DataTable)
            If dtLookup Is Nothing OrElse dtLookup.Rows.Count = 0 Then Return 0D

            Dim selectedValue As String = Convert.ToString(GridView1.GetRowCellValue(rowHandle, CLNamaBarang))
            Dim matchedRow As DataRow = ResolveReturLookupRow(dtLookup, selectedValue, rowHandle)
            If matchedRow Is Nothing Then Return 0D

            Dim hb As Decimal = ToDec(matchedRow("hb"))
            If hb > 0D Then
                Return hb
            End If

            Dim kodePelanggan As String = ""
            Try
                ' The customer code stays "" when the customer editor is missing, has no value or
                ' throws, and the history lookup still runs with that blank code.
                If lookuppelanggan IsNot Nothing AndAlso lookuppelanggan.EditValue IsNot Nothing Then
                    kodePelanggan = lookuppelanggan.EditValue.ToString().Trim()
                End If
            Catch
            End Try

            Dim kodeBarang As String = Convert.ToString(matchedRow("kodebarang"))
            Dim kodeLokasi As String = Convert.ToString(matchedRow("kodelokasi"))
            Dim satuanLine As String = Convert.ToString(matchedRow("satuan"))
            Dim hargaSatuan As Decimal = ToDec(matchedRow("hj"))

            Return ResolveHbKonversiDariRiwayatPelanggan(kodePelanggan, kodeBarang, kodeLokasi, satuanLine, hargaSatuan)
        Catch
            Return 0D
        End Try
    End Function

    ''' <summary>
    ''' A non-blank original-number field wins. Otherwise rows are scanned in order, and the first
    ''' resolvable lookupkey that contains "#" yields the trimmed text before its first "#" (key
    ''' "A#B" gives "A"). Returns "" when nothing qualifies.
    ''' </summary>
    Private Function GetKodeSiDariGridRetur() As String
        Dim noAsli As String = (If(txtnoasli.Text, "")).Trim()
        If noAsli <> "" Then Return noAsli

        For i As Integer = 0 To GridView1.DataRowCount - 1
            Dim lookupKey As String = ""
            Dim qtySisa As Decimal = 0D
            Dim lineInfo As String = ""
            If TryGetReturLookupRow(i, lookupKey, qtySisa, lineInfo) AndAlso lookupKey.Contains("#") Then
                Dim parts As String() = lookupKey.Split("#"c)
                If parts.Length > 0 AndAlso parts(0).Trim() <> "" Then
                    Return parts(0).Trim()
                End If
            End If
        Next

        Return ""
    End Function

    ''' <summary>
    ''' Starts from the global PPN method and base rate, with the rate forced to 0 under "TANPA
    ''' PPN". When an invoice code is given and trsiheader has a metodeppn column, the invoice's
    ''' stored method and percent replace them. Errors are swallowed, so the defaults, or a rate
    ''' read before a failure, remain.
    ''' </summary>
    Private Sub GetMetodePpnRetur(kodeSi As String, ByRef metodeRetur As String, ByRef persenRetur As Decimal)
        metodeRetur = Koneksi.NormalizeMetodePpn(Koneksi.metodeppn, Koneksi.dasarppn)
        persenRetur = If(metodeRetur = "TANPA PPN", 0D, Koneksi.dasarppn)

        If Not String.IsNullOrWhiteSpace(kodeSi) Then
            Try
                ' The Finally block closes the shared connection, so code that uses
                ' Koneksi.sqlConnection after this call has to open it again.
                Koneksi.bukaDB()
                If TableHasColumn("trsiheader", "metodeppn") Then
                    Using commandHeader As New MySql.Data.MySqlClient.MySqlCommand(
                        "SELECT IFNULL(metodeppn,'') AS metodeppn, IFNULL(persenppn,0) AS persenppn FROM trsiheader WHERE kodesi=@kodesi LIMIT 1",
                        Koneksi.sqlConnection)
                        commandHeader.Parameters.AddWithValue("@kodesi", kodeSi)

                        Using readerHeader As MySqlDataReader = commandHeader.ExecuteReader()
                            If readerHeader.Read() Then
                                persenRetur = ToDec(readerHeader("persenppn"))
                                metodeRetur = Koneksi.NormalizeMetodePpn(Convert.ToString(readerHeader("metodeppn")), persenRetur)
                                If metodeRetur = "TANPA PPN" Then
                                    persenRetur = 0D
                                End If
                            End If
                        End Using
                    End Using
                End If
            Catch
            Finally
                Try
                    Koneksi.TutupDB()
                Catch
                End Try
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Matches on either the column's Name or its FieldName, trimmed and case-insensitive. So a
    ''' column counts if it is either the named price/qty/discount editor or is bound to one of
    ''' those fields.
    ''' </summary>
    Private Function IsKalkulasiDetailColumn(col As DevExpress.XtraGrid.Columns.GridColumn) As Boolean
        If col Is Nothing Then Return False

        Dim colName As String = (If(col.Name, "")).Trim().ToLowerInvariant()
        Dim fieldName As String = (If(col.FieldName, "")).Trim().ToLowerInvariant()

        Return colName = "clhargasatuan" OrElse colName = "clqty" OrElse colName = "cldisk1" OrElse
               colName = "cldisk2" OrElse colName = "cldisk3" OrElse colName = "clpotongan" OrElse
               fieldName = "hargasatuan" OrElse fieldName = "qty" OrElse fieldName = "disk1" OrElse
               fieldName = "disk2" OrElse fieldName = "disk3" OrElse fieldName = "potongan"
    End Function

    ''' <summary>
    ''' Sets the rate from the global PPN settings rather than the per-invoice method read by
    ''' GetMetodePpnRetur. For INCLUSIVE, a base of 11 gives 11/111 ≈ 0.0991, the tax share inside a
    ''' gross amount. Otherwise the rate is 11/100 = 0.11 applied on top. A line flagged "N", TANPA
    ''' PPN or a non-positive base gives 0.
    ''' </summary>
    Private Sub KalkulasiPPN(rowHandle As Integer)
        Dim nilai = Convert.ToString(GridView1.GetRowCellValue(rowHandle, "PPN"))
        Dim metodeAktif As String = Koneksi.NormalizeMetodePpn(Koneksi.metodeppn, Koneksi.dasarppn)

        If nilai = "N" OrElse metodeAktif = "TANPA PPN" OrElse Koneksi.dasarppn <= 0D Then
            persenppn = 0
            Return
        End If

        If metodeAktif = "INCLUSIVE" Then
            persenppn = CDbl(Koneksi.dasarppn / (Koneksi.dasarppn + 100D))
        Else
            persenppn = CDbl(Koneksi.dasarppn / 100D)
        End If
    End Sub

    ''' <summary>
    ''' Negative handles, such as the new-item row, are skipped. Discounts cascade, each applied to
    ''' what remains. Example: 10000 × 2 = 20000; 10% gives 2000; 5% of 18000 gives 900; potongan
    ''' 100 leaves 17000. Exclusive 11% tax is then 1870, and inclusive is about 1684.68. The totals
    ''' run last so they see the updated cells.
    ''' </summary>
    Private Sub KalkulasiDetail(rowHandle As Integer)
        If rowHandle < 0 Then Exit Sub

        ' Must run before the tax step because persenppn is a shared field and would otherwise
        ' still hold the previous row's rate.
        Call KalkulasiPPN(rowHandle)

        Dim hargasatuan As Double = GetCellDouble(GridView1, rowHandle, "HargaSatuan")
        Dim qty As Double = GetCellDouble(GridView1, rowHandle, "Qty")
        Dim disk1 As Double = GetCellDouble(GridView1, rowHandle, "Disk1")
        Dim disk2 As Double = GetCellDouble(GridView1, rowHandle, "Disk2")
        Dim disk3 As Double = GetCellDouble(GridView1, rowHandle, "Disk3")
        Dim potongan As Double = GetCellDouble(GridView1, rowHandle, "Potongan")

        Dim subtotal As Double = hargasatuan * qty
        Dim diskon1rp As Double = (disk1 / 100.0) * subtotal
        Dim diskon2rp As Double = (disk2 / 100.0) * (subtotal - diskon1rp)
        Dim diskon3rp As Double = (disk3 / 100.0) * (subtotal - diskon1rp - diskon2rp)
        Dim totalsebelumppn As Double = subtotal - diskon1rp - diskon2rp - diskon3rp - potongan

        GridView1.SetRowCellValue(rowHandle, CLHargaTotal, totalsebelumppn)

        Dim pajakdetail As Double = persenppn * totalsebelumppn
        GridView1.SetRowCellValue(rowHandle, CLPajakDetail, pajakdetail)

        KalkulasiTotal()
    End Sub

    ''' <summary>
    ''' Recalculates whichever row has focus. The per-row overload ignores a negative handle, so a
    ''' focus with no data row does nothing.
    ''' </summary>
    Private Sub KalkulasiDetail()
        Dim rowHandle As Integer = GridView1.FocusedRowHandle
        KalkulasiDetail(rowHandle)
    End Sub

End Class
