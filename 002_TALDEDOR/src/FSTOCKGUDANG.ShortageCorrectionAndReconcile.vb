' Supports the warehouse stock form: it formats FIFO detail grids, finds historical negative stock
' for one item at one location, posts a back-dated "TAMBAH STOCK" opname that covers it, and
' aligns the master grid table with FIFO layer totals. AnalyzeHistoricalShortage supplies the
' shortage quantity and a correction date just before the lowest point.
' CreateHistoricalOpnameCorrection takes those values, gets a code from GenerateKodeOpnameHistoris
' and a unit from GetDefaultSatuanBarang, writes header and detail in one transaction, then calls
' FEDITOPNAME.RePostFifoOpname. Each database helper pairs its own bukaDB with TutupDB in a
' Finally, so they run one after another and never inside each other's open connection.
' ReconcileMasterWithFifoLayers overwrites QtyK, HPP and total from FIFO data and appends
' FIFO-only rows.
Imports DevExpress.XtraGrid.Views.Grid
Imports MySql.Data.MySqlClient

Partial Public Class FSTOCKGUDANG
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Columns are looked up by field name, so a detail view without Qty, HPP or TotalHarga simply
    ''' skips that column. Summaries are cleared before they are added, so formatting the same view
    ''' again does not stack duplicate footer sums.
    ''' </summary>
    Private Sub FormatFifoDetailView(ByVal detailView As GridView)
        If detailView Is Nothing Then
            Return
        End If

        ' The footer must be visible or the Sum summaries added below would not appear.
        detailView.OptionsView.ShowFooter = True

        Dim colQty As DevExpress.XtraGrid.Columns.GridColumn = detailView.Columns.ColumnByFieldName("Qty")
        Dim colHpp As DevExpress.XtraGrid.Columns.GridColumn = detailView.Columns.ColumnByFieldName("HPP")
        Dim colTotalHarga As DevExpress.XtraGrid.Columns.GridColumn = detailView.Columns.ColumnByFieldName("TotalHarga")

        If colQty IsNot Nothing Then
            colQty.Caption = "Qty"
            colQty.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            colQty.DisplayFormat.FormatString = "#,##0.00"
            colQty.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
            colQty.Summary.Clear()
            colQty.Summary.Add(DevExpress.Data.SummaryItemType.Sum, "Qty", "{0:n2}")
        End If

        If colHpp IsNot Nothing Then
            colHpp.Caption = "HPP"
            colHpp.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            ' Four decimals matches the 4-place rounding of hargaKoreksi in
            ' CreateHistoricalOpnameCorrection; HPP gets no footer sum, only Qty and TotalHarga
            ' do.
            colHpp.DisplayFormat.FormatString = "#,##0.0000"
            colHpp.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        End If

        If colTotalHarga IsNot Nothing Then
            colTotalHarga.Caption = "TotalHarga"
            colTotalHarga.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            colTotalHarga.DisplayFormat.FormatString = "#,##0.00"
            colTotalHarga.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
            colTotalHarga.Summary.Clear()
            colTotalHarga.Summary.Add(DevExpress.Data.SummaryItemType.Sum, "TotalHarga", "{0:n2}")
        End If
    End Sub

    ''' <summary>
    ''' Runs on each master row expansion, when the detail view exists, so formatting is applied
    ''' then. TryCast gives Nothing for a non-GridView detail, which FormatFifoDetailView ignores;
    ''' any other error is swallowed so the expansion still completes.
    ''' </summary>
    Private Sub GridView1_MasterRowExpanded(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.CustomMasterRowEventArgs)
        Try
            Dim detailView As GridView = TryCast(GridView1.GetDetailView(e.RowHandle, e.RelationIndex), GridView)
            FormatFifoDetailView(detailView)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Doubles single quotes so the value can sit inside a quoted filter literal, e.g. a'b becomes
    ''' a''b; Nothing becomes an empty string.
    ''' </summary>
    Private Function EscapeFilterValue(ByVal value As String) As String
        If value Is Nothing Then
            Return ""
        End If
        Return value.Replace("'", "''")
    End Function

    ''' <summary>
    ''' True when activeFilterClause contains "aktif" anywhere in any case; an empty or whitespace
    ''' clause means no active-only filter.
    ''' </summary>
    Private Function IsActiveOnlyFilterEnabled() As Boolean
        If String.IsNullOrWhiteSpace(activeFilterClause) Then
            Return False
        End If
        Return activeFilterClause.IndexOf("aktif", StringComparison.OrdinalIgnoreCase) >= 0
    End Function

    ''' <summary>
    ''' Null, DBNull and anything Convert.ToDecimal rejects all become 0, so callers never throw on
    ''' bad cells, though a non-numeric value is silently counted as zero.
    ''' </summary>
    Private Function ToDecimalSafe(ByVal value As Object) As Decimal
        Try
            If value Is Nothing OrElse IsDBNull(value) Then
                Return 0D
            End If
            Return Convert.ToDecimal(value)
        Catch
            Return 0D
        End Try
    End Function

    ''' <summary>
    ''' Replays every stock movement of the item at the location in date order, starting from a zero
    ''' balance, and reports the deepest negative balance reached.
    ''' </summary>
    Private Function AnalyzeHistoricalShortage(ByVal kodeBarang As String, ByVal kodeLokasi As String) As HistoricalShortageInfo
        ' These defaults mean "no shortage": QtyKurang stays 0 unless the replay goes below zero.
        Dim info As New HistoricalShortageInfo With {
            .QtyKurang = 0D,
            .TanggalKoreksi = Now,
            .TanggalShortage = Nothing,
            .SaldoTerendah = 0D,
            .Keterangan = ""
        }

        Dim dt As New DataTable()
        Try
            bukaDB()
            ' Quantities are in base units: qty times konversi, with a null or zero konversi
            ' treated as 1. urutan orders rows on the same date with inflows first (purchase 0,
            ' sales return 1, opname 2) and outflows after (sale 3, purchase return 4), so a
            ' same-day receipt is counted before a sale. An opname adds to qty_in when stock
            ' contains TAMBAH or is "+", and to qty_out when it contains KURANG or is "-".
            ' Location is compared after COALESCE to '', so an empty kodeLokasi matches NULL
            ' locations.
            Dim query As String =
                "SELECT x.tanggal, x.tipe, x.kode, x.qty_in, x.qty_out, x.urutan " &
                "FROM (" &
                "    SELECT h.tanggalfaktur AS tanggal, 'PEMBELIAN' AS tipe, h.kodepi AS kode," &
                "           SUM(COALESCE(d.qty,0) * COALESCE(NULLIF(d.konversi,0),1)) AS qty_in, 0 AS qty_out, 0 AS urutan" &
                "    FROM trpiheader h INNER JOIN trpidetail d ON d.kodepi = h.kodepi" &
                "    WHERE d.kodebarang=@kodebarang AND COALESCE(d.kodelokasi,'')=@kodelokasi AND COALESCE(h.DLT,'0')='0' AND COALESCE(d.DLT,'0')='0'" &
                "    GROUP BY h.tanggalfaktur, h.kodepi" &
                "    UNION ALL" &
                "    SELECT h.tanggalfaktur AS tanggal, 'RETUR_JUAL' AS tipe, h.kodesr AS kode," &
                "           SUM(COALESCE(d.qty,0) * COALESCE(NULLIF(d.konversi,0),1)) AS qty_in, 0 AS qty_out, 1 AS urutan" &
                "    FROM trsrheader h INNER JOIN trsrdetail d ON d.kodesr = h.kodesr" &
                "    WHERE d.kodebarang=@kodebarang AND COALESCE(d.kodelokasi,'')=@kodelokasi AND COALESCE(h.DLT,'0')='0' AND COALESCE(d.DLT,'0')='0'" &
                "    GROUP BY h.tanggalfaktur, h.kodesr" &
                "    UNION ALL" &
                "    SELECT h.tanggal AS tanggal, CONCAT('OPNAME ', UPPER(COALESCE(h.stock,''))) AS tipe, h.kodeopname AS kode," &
                "           SUM(CASE WHEN UPPER(COALESCE(h.stock,'')) LIKE '%TAMBAH%' OR COALESCE(h.stock,'')='+' THEN COALESCE(d.qty,0) * COALESCE(NULLIF(d.konversi,0),1) ELSE 0 END) AS qty_in," &
                "           SUM(CASE WHEN UPPER(COALESCE(h.stock,'')) LIKE '%KURANG%' OR COALESCE(h.stock,'')='-' THEN COALESCE(d.qty,0) * COALESCE(NULLIF(d.konversi,0),1) ELSE 0 END) AS qty_out, 2 AS urutan" &
                "    FROM tropnameheader h INNER JOIN tropnamedetail d ON d.kodeopname = h.kodeopname" &
                "    WHERE d.kodebarang=@kodebarang AND COALESCE(d.kodelokasi,'')=@kodelokasi AND COALESCE(d.DLT,'0')='0'" &
                "    GROUP BY h.tanggal, h.kodeopname, h.stock" &
                "    UNION ALL" &
                "    SELECT h.tanggalfaktur AS tanggal, 'PENJUALAN' AS tipe, h.kodesi AS kode, 0 AS qty_in," &
                "           SUM(COALESCE(d.qty,0) * COALESCE(NULLIF(d.konversi,0),1)) AS qty_out, 3 AS urutan" &
                "    FROM trsiheader h INNER JOIN trsidetail d ON d.kodesi = h.kodesi" &
                "    WHERE d.kodebarang=@kodebarang AND COALESCE(d.kodelokasi,'')=@kodelokasi AND COALESCE(h.DLT,'0')='0' AND COALESCE(d.DLT,'0')='0'" &
                "    GROUP BY h.tanggalfaktur, h.kodesi" &
                "    UNION ALL" &
                "    SELECT h.tanggalfaktur AS tanggal, 'RETUR_BELI' AS tipe, h.kodepr AS kode, 0 AS qty_in," &
                "           SUM(COALESCE(d.qty,0) * COALESCE(NULLIF(d.konversi,0),1)) AS qty_out, 4 AS urutan" &
                "    FROM trprheader h INNER JOIN trprdetail d ON d.kodepr = h.kodepr" &
                "    WHERE d.kodebarang=@kodebarang AND COALESCE(d.kodelokasi,'')=@kodelokasi AND COALESCE(d.DLT,'0')='0'" &
                "    GROUP BY h.tanggalfaktur, h.kodepr" &
                " ) x " &
                "ORDER BY x.tanggal, x.urutan, x.kode"

            Using cmd As MySqlCommand = New MySqlCommand(query, sqlConnection)
                cmd.Parameters.AddWithValue("@kodebarang", kodeBarang)
                cmd.Parameters.AddWithValue("@kodelokasi", kodeLokasi)
                Using da As MySqlDataAdapter = New MySqlDataAdapter(cmd)
                    da.Fill(dt)
                End Using
            End Using
        Finally
            ' A failure while closing is swallowed so it cannot replace an exception from the
            ' query.
            Try
                TutupDB()
            Catch
            End Try
        End Try

        ' lowestStock starts at 0, so only negative balances are recorded, and the strict < keeps
        ' the first row that reaches a new low. Example: +10 purchase, then -15 sale gives -5,
        ' then +20 and -8 end at 7; the lowest is -5 at the sale, so QtyKurang is 5.
        Dim runningStock As Decimal = 0D
        Dim lowestStock As Decimal = 0D
        Dim lowestDate As DateTime = Nothing
        Dim lowestKode As String = ""
        For Each row As DataRow In dt.Rows
            runningStock = runningStock + ToDecimalSafe(row("qty_in"))
            runningStock = runningStock - ToDecimalSafe(row("qty_out"))
            If runningStock < lowestStock Then
                lowestStock = runningStock
                ' A row with a null date still updates the lowest balance but keeps the previous
                ' lowestDate.
                If row("tanggal") IsNot DBNull.Value Then
                    lowestDate = Convert.ToDateTime(row("tanggal"))
                End If
                lowestKode = Convert.ToString(row("tipe")) & " " & Convert.ToString(row("kode"))
            End If
        Next

        If lowestStock < 0D Then
            info.QtyKurang = Math.Abs(lowestStock)
            info.TanggalShortage = lowestDate
            ' The correction is dated one minute before the shortage so it sorts ahead of the
            ' movement that caused it; when no date was captured lowestDate is still
            ' DateTime.MinValue and Now is used instead.
            info.TanggalKoreksi = If(lowestDate = DateTime.MinValue, Now, lowestDate.AddMinutes(-1))
            info.SaldoTerendah = lowestStock
            info.Keterangan = lowestKode
        End If

        Return info
    End Function

    ''' <summary>
    ''' Returns the unit with the smallest konversi (ORDER BY konversi, ID LIMIT 1) and passes
    ''' konversi and the inventory account back ByRef. The LEFT JOIN means an item without
    ''' conversion rows yields its own satuan with konversi 1; an unknown or deleted item keeps the
    ''' defaults PCS, 1 and "".
    ''' </summary>
    Private Function GetDefaultSatuanBarang(ByVal kodeBarang As String, ByRef konversi As Decimal, ByRef kodeAkun As String) As String
        konversi = 1D
        kodeAkun = ""
        Dim satuan As String = "PCS"

        Try
            bukaDB()
            Using cmd As MySqlCommand = New MySqlCommand(
                "SELECT COALESCE(k.satuan, b.satuan, 'PCS') AS satuan, COALESCE(NULLIF(k.konversi,0),1) AS konversi, COALESCE(b.kodeakunpersediaan,'') AS kodeakun " &
                "FROM msbarang b LEFT JOIN msbarangkonversi k ON k.kodebarang=b.kodebarang AND COALESCE(k.DLT,'0')='0' " &
                "WHERE b.kodebarang=@kodebarang AND COALESCE(b.DLT,'0')='0' " &
                "ORDER BY COALESCE(NULLIF(k.konversi,0),1), k.ID LIMIT 1", sqlConnection)
                cmd.Parameters.AddWithValue("@kodebarang", kodeBarang)
                Using reader As MySqlDataReader = cmd.ExecuteReader()
                    If reader.Read() Then
                        satuan = Convert.ToString(reader("satuan"))
                        konversi = ToDecimalSafe(reader("konversi"))
                        ' Keeps konversi positive because CreateHistoricalOpnameCorrection divides
                        ' by it.
                        If konversi <= 0D Then
                            konversi = 1D
                        End If
                        kodeAkun = Convert.ToString(reader("kodeakun"))
                    End If
                End Using
            End Using
        Finally
            Try
                TutupDB()
            Catch
            End Try
        End Try

        Return satuan
    End Function

    ''' <summary>
    ''' The code is "OP" + yyMM of the correction date + last two characters of Form1.DIVISI.Caption
    ''' + a six-digit sequence. The next number is the highest numeric tail among codes with the
    ''' same first 8 characters plus one, e.g. 000041 gives 000042; with no match it starts at
    ''' 000001. The sequence follows the correction month, not the current month.
    ''' </summary>
    Private Function GenerateKodeOpnameHistoris(ByVal tanggalKoreksi As DateTime) As String
        Dim prefix As String = "OP" & tanggalKoreksi.ToString("yyMM") & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2)
        Dim urutanBerikut As Integer = 1

        Try
            bukaDB()
            Using cmd As MySqlCommand = New MySqlCommand("SELECT MAX(CAST(RIGHT(kodeopname,6) AS UNSIGNED)) FROM tropnameheader WHERE LEFT(kodeopname,8)=@prefix", sqlConnection)
                cmd.Parameters.AddWithValue("@prefix", prefix)
                Dim value As Object = cmd.ExecuteScalar()
                If value IsNot Nothing AndAlso Not IsDBNull(value) Then
                    urutanBerikut = Convert.ToInt32(value) + 1
                End If
            End Using
        Finally
            Try
                TutupDB()
            Catch
            End Try
        End Try

        Return prefix & urutanBerikut.ToString("D6")
    End Function

    ''' <summary>
    ''' Both values must be positive or an exception is thrown before any database work.
    ''' </summary>
    Private Function CreateHistoricalOpnameCorrection(ByVal kodeBarang As String, ByVal kodeLokasi As String, ByVal qtyKurang As Decimal, ByVal totalKoreksi As Decimal, ByVal tanggalKoreksi As DateTime, ByVal catatan As String) As String
        If qtyKurang <= 0D Then
            Throw New Exception("Qty koreksi harus lebih besar dari 0.")
        End If

        If totalKoreksi <= 0D Then
            Throw New Exception("Total koreksi harus lebih besar dari 0.")
        End If

        ' These lookups run before the transaction is opened because each one does its own bukaDB
        ' and TutupDB.
        Dim kodeOpnameHistoris As String = GenerateKodeOpnameHistoris(tanggalKoreksi)
        Dim konversi As Decimal = 1D
        Dim kodeAkun As String = ""
        Dim satuan As String = GetDefaultSatuanBarang(kodeBarang, konversi, kodeAkun)
        If konversi <= 0D Then
            konversi = 1D
        End If

        ' qtyKurang is in base units, so it is converted back to the chosen unit. Example: 24 base
        ' units with konversi 12 gives 2; a totalKoreksi of 50000 then gives harga 25000. If
        ' rounding to 4 places yields 0, the base quantity is used instead.
        Dim qtyStockKoreksi As Decimal = Math.Round(qtyKurang / konversi, 4)
        If qtyStockKoreksi <= 0D Then
            qtyStockKoreksi = qtyKurang
        End If

        ' harga is rounded to 4 places while the total is stored as given, so qty times harga can
        ' differ slightly from total.
        Dim hargaKoreksi As Decimal = Math.Round(totalKoreksi / qtyStockKoreksi, 4)
        Dim tr As MySqlTransaction = Nothing
        Try
            bukaDB()
            tr = sqlConnection.BeginTransaction()

            ' stock 'TAMBAH STOCK' matches the LIKE '%TAMBAH%' case in AnalyzeHistoricalShortage,
            ' so the correction counts as an inflow, one minute before the shortage, when the
            ' analysis runs again.
            Using cmd As MySqlCommand = New MySqlCommand("INSERT INTO tropnameheader(kodeopname, tanggal, tanggalcreated, tanggaledit, stock, total, keterangan, kodeakun) VALUES(@kodeopname, @tanggal, NOW(), NOW(), 'TAMBAH STOCK', @total, @keterangan, @kodeakun)", sqlConnection, tr)
                cmd.Parameters.AddWithValue("@kodeopname", kodeOpnameHistoris)
                cmd.Parameters.AddWithValue("@tanggal", tanggalKoreksi)
                cmd.Parameters.AddWithValue("@total", totalKoreksi)
                cmd.Parameters.AddWithValue("@keterangan", catatan)
                cmd.Parameters.AddWithValue("@kodeakun", kodeAkun)
                cmd.ExecuteNonQuery()
            End Using

            Using cmd2 As MySqlCommand = New MySqlCommand("INSERT INTO tropnamedetail(kodeopname, kodebarang, qty, satuan, harga, totalharga, kodeakun, konversi, kodelokasi, ID) VALUES(@kodeopname, @kodebarang, @qty, @satuan, @harga, @total, @kodeakun, @konversi, @kodelokasi, @id)", sqlConnection, tr)
                cmd2.Parameters.AddWithValue("@kodeopname", kodeOpnameHistoris)
                cmd2.Parameters.AddWithValue("@kodebarang", kodeBarang)
                cmd2.Parameters.AddWithValue("@qty", qtyStockKoreksi)
                cmd2.Parameters.AddWithValue("@satuan", satuan)
                cmd2.Parameters.AddWithValue("@harga", hargaKoreksi)
                cmd2.Parameters.AddWithValue("@total", totalKoreksi)
                cmd2.Parameters.AddWithValue("@kodeakun", kodeAkun)
                cmd2.Parameters.AddWithValue("@konversi", konversi)
                cmd2.Parameters.AddWithValue("@kodelokasi", kodeLokasi)
                ' The detail ID is kodeBarang followed by the opname code and the "-HISTFIX"
                ' suffix.
                cmd2.Parameters.AddWithValue("@id", kodeBarang & kodeOpnameHistoris & "-HISTFIX")
                cmd2.ExecuteNonQuery()
            End Using

            tr.Commit()
        Catch
            ' A rollback failure is swallowed, and the bare Throw rethrows the original error with
            ' its stack intact.
            Try
                If tr IsNot Nothing Then tr.Rollback()
            Catch
            End Try
            Throw
        Finally
            Try
                If tr IsNot Nothing Then tr.Dispose()
            Catch
            End Try
            Try
                TutupDB()
            Catch
            End Try
        End Try

        ' Reposting runs only after the commit and after the connection is closed; if it throws,
        ' the committed opname rows stay in place.
        FEDITOPNAME.RePostFifoOpname(kodeOpnameHistoris)
        Return kodeOpnameHistoris
    End Function

    ''' <summary>
    ''' FIFO layer totals take over QtyK, HPP and total for each master row, matched on
    ''' KodeBarang|kodelokasi ignoring case. A master row with no FIFO entry keeps its HPP but gets
    ''' QtyK 0 and total 0.
    ''' </summary>
    Private Sub ReconcileMasterWithFifoLayers(ByVal masterTable As DataTable)
        If masterTable Is Nothing OrElse Not masterTable.Columns.Contains("KodeBarang") OrElse Not masterTable.Columns.Contains("kodelokasi") OrElse Not masterTable.Columns.Contains("QtyK") Then
            Return
        End If

        Dim fifoTable As DataTable = FetchFifoLayerSummaryTable()
        If fifoTable Is Nothing OrElse fifoTable.Rows.Count = 0 Then
            Return
        End If

        Dim fifoQtyMap As New Dictionary(Of String, Decimal)(StringComparer.OrdinalIgnoreCase)
        Dim fifoNilaiMap As New Dictionary(Of String, Decimal)(StringComparer.OrdinalIgnoreCase)
        Dim fifoHppMap As New Dictionary(Of String, Decimal)(StringComparer.OrdinalIgnoreCase)

        ' If the FIFO table repeats a key, the last row wins in all three maps.
        For Each fifoRow As DataRow In fifoTable.Rows
            Dim keyItem As String = Convert.ToString(fifoRow("KodeBarang")) & "|" & Convert.ToString(fifoRow("kodelokasi"))
            fifoQtyMap(keyItem) = ToDecimalSafe(fifoRow("QtyFifo"))
            fifoNilaiMap(keyItem) = ToDecimalSafe(fifoRow("NilaiFifo"))
            fifoHppMap(keyItem) = ToDecimalSafe(fifoRow("HppFifo"))
        Next

        ' Keys are collected before any rows are appended, so the append loop compares only
        ' against the original master rows.
        Dim existingKeys As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)

        For Each masterRow As DataRow In masterTable.Rows
            Dim keyItem As String = Convert.ToString(masterRow("KodeBarang")) & "|" & Convert.ToString(masterRow("kodelokasi"))
            existingKeys.Add(keyItem)
        Next

        For Each masterRow As DataRow In masterTable.Rows
            Dim keyItem As String = Convert.ToString(masterRow("KodeBarang")) & "|" & Convert.ToString(masterRow("kodelokasi"))

            Dim qtyStockFifo As Decimal = 0D
            Dim totalNilaiFifo As Decimal = 0D
            Dim hppFifo As Decimal = ToDecimalSafe(masterRow("HPP"))

            If fifoQtyMap.ContainsKey(keyItem) Then
                qtyStockFifo = fifoQtyMap(keyItem)
                If fifoNilaiMap.ContainsKey(keyItem) Then
                    totalNilaiFifo = fifoNilaiMap(keyItem)
                End If
                If fifoHppMap.ContainsKey(keyItem) Then
                    hppFifo = fifoHppMap(keyItem)
                End If
            End If

            masterRow("QtyK") = qtyStockFifo
            masterRow("HPP") = hppFifo
            If masterTable.Columns.Contains("total") Then
                ' The FIFO value is preferred; when it is 0 the total is rebuilt, e.g. QtyFifo 5
                ' and HppFifo 1200 give 6000.
                If totalNilaiFifo <> 0D Then
                    masterRow("total") = totalNilaiFifo
                Else
                    masterRow("total") = qtyStockFifo * hppFifo
                End If
            End If
        Next

        ' Adds items that exist only in the FIFO data, skipping inactive items while the
        ' active-only filter is on and skipping zero quantities.
        For Each fifoRow As DataRow In fifoTable.Rows
            Dim keyItem As String = Convert.ToString(fifoRow("KodeBarang")) & "|" & Convert.ToString(fifoRow("kodelokasi"))
            If existingKeys.Contains(keyItem) Then
                Continue For
            End If

            If IsActiveOnlyFilterEnabled() AndAlso Not String.Equals(Convert.ToString(fifoRow("Aktif")).Trim(), "AKTIF", StringComparison.OrdinalIgnoreCase) Then
                Continue For
            End If

            Dim qtyStockFifo As Decimal = ToDecimalSafe(fifoRow("QtyFifo"))
            If qtyStockFifo = 0D Then
                Continue For
            End If

            Dim hppFifo As Decimal = ToDecimalSafe(fifoRow("HppFifo"))
            Dim totalNilaiFifo As Decimal = ToDecimalSafe(fifoRow("NilaiFifo"))
            Dim newMasterRow As DataRow = masterTable.NewRow()

            If masterTable.Columns.Contains("KodeBarang") Then newMasterRow("KodeBarang") = Convert.ToString(fifoRow("KodeBarang"))
            If masterTable.Columns.Contains("kodelokasi") Then newMasterRow("kodelokasi") = Convert.ToString(fifoRow("kodelokasi"))
            If masterTable.Columns.Contains("QtyK") Then newMasterRow("QtyK") = qtyStockFifo
            If masterTable.Columns.Contains("HPP") Then newMasterRow("HPP") = hppFifo
            If masterTable.Columns.Contains("total") Then
                If totalNilaiFifo <> 0D Then
                    newMasterRow("total") = totalNilaiFifo
                Else
                    newMasterRow("total") = qtyStockFifo * hppFifo
                End If
            End If

            ' Descriptive columns are copied only when both tables have them; anything else stays
            ' at the new row's defaults.
            If masterTable.Columns.Contains("Barcode") AndAlso fifoTable.Columns.Contains("Barcode") Then newMasterRow("Barcode") = Convert.ToString(fifoRow("Barcode"))
            If masterTable.Columns.Contains("NamaBarang") AndAlso fifoTable.Columns.Contains("NamaBarang") Then newMasterRow("NamaBarang") = Convert.ToString(fifoRow("NamaBarang"))
            If masterTable.Columns.Contains("Satuan") AndAlso fifoTable.Columns.Contains("Satuan") Then newMasterRow("Satuan") = Convert.ToString(fifoRow("Satuan"))
            If masterTable.Columns.Contains("HJ") AndAlso fifoTable.Columns.Contains("HJ") Then newMasterRow("HJ") = ToDecimalSafe(fifoRow("HJ"))
            If masterTable.Columns.Contains("NamaSupplier") AndAlso fifoTable.Columns.Contains("NamaSupplier") Then newMasterRow("NamaSupplier") = Convert.ToString(fifoRow("NamaSupplier"))
            If masterTable.Columns.Contains("Aktif") AndAlso fifoTable.Columns.Contains("Aktif") Then newMasterRow("Aktif") = Convert.ToString(fifoRow("Aktif"))
            If masterTable.Columns.Contains("Jenis") AndAlso fifoTable.Columns.Contains("Jenis") Then newMasterRow("Jenis") = Convert.ToString(fifoRow("Jenis"))
            If masterTable.Columns.Contains("PPN") AndAlso fifoTable.Columns.Contains("PPN") Then newMasterRow("PPN") = Convert.ToString(fifoRow("PPN"))

            masterTable.Rows.Add(newMasterRow)
        Next
    End Sub

    ''' <summary>
    ''' Refreshing the view reloads the records through LoadDataRecord, passing on whether progress
    ''' is shown.
    ''' </summary>
    Private Sub RefreshStockGudangView(Optional ByVal showProgress As Boolean = True)
        LoadDataRecord(showProgress)
    End Sub

    Private Sub ApplyRefreshButtonIcon()
        ' Any failure while setting the image is ignored, leaving the button as it was.
        Try
            BarButtonItem9.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
            BarButtonItem9.ImageOptions.Image = DevExpress.Images.ImageResourceCache.Default.GetImage("images/actions/refresh_16x16.png")
        Catch
        End Try
    End Sub
End Class
