' Adds WhatsApp invoice text, period-lock checks and batch locking of sales documents to the sales
' list form. SENDWA assembles a message from the confirmation form's item grid and the focused
' sales row, using header and footer text loaded by isiheader. KunciPeriodeBatch expands a month
' into its days and passes them to KunciPeriodeBatchByDates. That function finds unlocked
' documents for the dates and, for each one in its own transaction, repairs and posts FIFO data,
' syncs costs and sets tutup='1'. Its outcome, including caught errors, is returned as summary
' text. Grid columns whose field name contains "tanggal" are shown as dd/MM/yyyy.
Imports System.Globalization
Imports DevExpress.XtraLayout.Filtering.Templates

Partial Public Class FLISTPENJUALAN
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Writes the finished message into FKONFIRMASIWAINVOICES.TextBox1. It reads several fields
    ''' from GridView1's focused row, so a sales row must be focused before it is called.
    ''' </summary>
    Public Sub SENDWA()
        Dim daftarBarang As String
        isiphone()
        ' The array holds one line per item row. With zero rows it is empty, and the item list
        ' becomes an empty string.
        Dim GABUNG = New String(FKONFIRMASIWAINVOICES.GridView1.RowCount - 1) {}
        For I = 0 To FKONFIRMASIWAINVOICES.GridView1.RowCount - 1
            ' Each line follows the caption line used in the message. For example, row 1, "Gula",
            ' 2, "kg", 30000 gives "1 - Gula - 2 kg - 30000".
            GABUNG(I) = (FKONFIRMASIWAINVOICES.GridView1.GetRowCellValue(I, "no")).ToString + " - " & FKONFIRMASIWAINVOICES.GridView1.GetRowCellValue(I, "namabarang") & " - " & FKONFIRMASIWAINVOICES.GridView1.GetRowCellValue(I, "qty") & " " & FKONFIRMASIWAINVOICES.GridView1.GetRowCellValue(I, "satuan") & " - " & FKONFIRMASIWAINVOICES.GridView1.GetRowCellValue(I, "totalharga")

        Next

        daftarBarang = String.Join(vbCrLf, GABUNG)
        System.Threading.Thread.Sleep(100)
        isiperusahaan()
        ' header and footer, which isiheader sets from mssetupwa, are read in the message below,
        ' so the loaders must run before it is built.
        isiheader()
        ' The name is wrapped in asterisks, which WhatsApp shows as bold text.
        Dim pesanWa As String = "*" + _nama + "*" + vbNewLine & header & vbNewLine & _
                            "NOTA PENITIPAN BARANG" & vbNewLine & _
                            "NO. : " & GridView1.GetFocusedDataRow().Item("kodesi").ToString & vbNewLine & _
                            "TANGGAL : " & GridView1.GetFocusedDataRow().Item("tanggalfaktur").ToString & vbNewLine & _
                            "TANGGAL JATUH TEMPO: " & GridView1.GetFocusedDataRow().Item("tanggaljatuhtempo").ToString & vbNewLine & _
                            "-----------------------------------------" & vbNewLine & _
                            "No - Nama Barang - Qty - Satuan - Harga Total" & vbNewLine & _
                            "-----------------------------------------" & vbNewLine & _
                            daftarBarang & vbNewLine & _
                            "TOTAL : " & GridView1.GetFocusedDataRow().Item("total") & vbNewLine & _
                            footer
        FKONFIRMASIWAINVOICES.TextBox1.Text = pesanWa
        ' DoEvents lets the text box repaint before control returns to the caller.
        My.Application.DoEvents()
    End Sub
    ''' <summary>
    ''' Loads header and footer from the first mssetupwa row (limit 1). If the table is empty, both
    ''' fields keep their previous values. On error the full exception text is shown, and Finally
    ''' always closes the connection.
    ''' </summary>
    Sub isiheader()
        Try
            bukaDB()
            sqlCommand.Connection = sqlConnection
            sqlCommand.CommandType = CommandType.Text
            sqlCommand.CommandText = "select * from mssetupwa limit 1"
            sqlReader = sqlCommand.ExecuteReader
            If sqlReader.HasRows Then
                Do While sqlReader.Read
                    header = sqlReader.Item("headerwa")
                    footer = sqlReader.Item("footerwa")
                Loop
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            TutupDB()
        End Try
    End Sub
    ''' <summary>
    ''' Without a focused row the method stops after a popup. Otherwise it sets the trimmed kodesi
    ''' and kodepelanggan on FEDITEKSPEDISI before Show, so both values are in place when that form
    ''' opens.
    ''' </summary>
    Private Sub EDITEKSPEDISIToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EDITEKSPEDISIToolStripMenuItem.Click
        If GridView1.GetFocusedDataRow Is Nothing Then
            PopupHelper.Show("Pilih data penjualan terlebih dahulu.")
            Exit Sub
        End If
        FEDITEKSPEDISI.KodeSiDipilih = Convert.ToString(GridView1.GetFocusedDataRow()("kodesi")).Trim
        FEDITEKSPEDISI.KodePelangganDipilih = Convert.ToString(GridView1.GetFocusedDataRow()("kodepelanggan")).Trim

        FEDITEKSPEDISI.Show()
        FEDITEKSPEDISI.Focus()
    End Sub
    ''' <summary>
    ''' Enables or disables editing and deleting based on mstutupbuku. Any non-deleted row for
    ''' int_bulan (set by bulan()) and the year in TXTTAHUN disables both buttons; no row enables
    ''' them. If the query fails, the buttons keep their current state.
    ''' </summary>
    Sub CEKTUTUPBUKU()
        bulan()
        Try
            bukaDB()
            sqlCommand.Connection = sqlConnection
            sqlCommand.CommandType = CommandType.Text
            sqlCommand.CommandText = "select * from mstutupbuku where bulan = '" & int_bulan & "' and tahun = @tahun" & " and dlt = '0'"
            ' sqlCommand is shared. Its parameters are cleared before and after use so that none
            ' carry over into the next query that reuses it.
            sqlCommand.Parameters.Clear()
            sqlCommand.Parameters.AddWithValue("@tahun", Convert.ToString(TXTTAHUN.EditValue))
            sqlReader = sqlCommand.ExecuteReader
            sqlCommand.Parameters.Clear()
            If sqlReader.HasRows Then
                Do While sqlReader.Read
                    bredit.Enabled = False
                    brhapus.Enabled = False
                Loop
            Else
                bredit.Enabled = True
                brhapus.Enabled = True
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            TutupDB()
        End Try
    End Sub

    ''' <summary>
    ''' The match is case-insensitive, so "TanggalFaktur" or "tanggaljatuhtempo" each get the
    ''' dd/MM/yyyy custom format.
    ''' </summary>
    Private Sub FormatTanggalColumns()
        For i As Integer = 0 To GridView1.Columns.Count - 1
            Dim fn As String = GridView1.Columns(i).FieldName
            If Not String.IsNullOrEmpty(fn) AndAlso fn.ToLower().Contains("tanggal") Then
                GridView1.Columns(i).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
                GridView1.Columns(i).DisplayFormat.FormatString = "dd/MM/yyyy"
            End If
        Next
    End Sub

    Private Sub BarButtonItem14_ItemClick_1(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem14.ItemClick
        ' Opens the per-date book-closing dialog modally, so this form waits until it closes.
        FTUTUPBUKUPERTANGGAL.ShowDialog()
    End Sub

    ' Kunci otomatis TRSIHEADER yang BELUM terkunci pada tanggal-tanggal yang dipilih.
    ' Per dokumen: posting FIFO, sinkron HB/konversi, lalu UPDATE tutup='1'.
    Friend Function KunciPeriodeBatchByDates(selectedDates As IEnumerable(Of Date)) As String
        ' hasil collects one indented line for each failed document plus the summary lines. It is
        ' returned trimmed, including when errors are caught.
        Dim hasil As New Text.StringBuilder()
        Dim sukses As Integer = 0
        Dim gagal As Integer = 0

        Try
            bukaDB()

            ' A Nothing argument counts as no dates. Times are dropped and duplicates removed, so
            ' 5 March 10:00 and 5 March 15:00 become one date, and the result is sorted.
            Dim tanggalUnik = (If(selectedDates, Enumerable.Empty(Of Date)()) _
                    .Select(Function(x) x.Date).Distinct().OrderBy(Function(x) x)).ToList()

            ' Returns before any document is read. Finally still closes the connection that bukaDB
            ' opened.
            If tanggalUnik.Count = 0 Then
                hasil.AppendLine("  Tidak ada tanggal yang dipilih.")
                Return hasil.ToString().Trim()
            End If

            Dim daftarKode As New List(Of String)

            Dim adaKolomDLTHeader As Boolean = False
            ' If the column check itself throws, DLT is treated as absent and the deleted-row
            ' filter is left out of both queries.
            Try
                adaKolomDLTHeader = TableHasColumn("trsiheader", "DLT", Nothing)
            Catch
                adaKolomDLTHeader = False
            End Try

            ' COALESCE makes a NULL DLT count as '0', so rows with no value are not excluded.
            Dim filterHeaderDLT As String = If(adaKolomDLTHeader, " AND COALESCE(DLT,'0') = '0' ", " ")

                ' One named parameter per date. Three dates produce
                ' "@tanggal0,@tanggal1,@tanggal2" inside the IN list.
                Dim listParamNormal As New List(Of String)
                For i = 0 To tanggalUnik.Count - 1
                    listParamNormal.Add("@tanggal" & i.ToString())
                Next

                Dim sqlCariBelumTutup As String =
                    "SELECT kodesi FROM trsiheader " &
                    "WHERE DATE(tanggalfaktur) IN (" & String.Join(",", listParamNormal) & ") " &
                    "  AND COALESCE(tutup,'0') = '0'" & filterHeaderDLT &
                    "ORDER BY tanggalfaktur, kodesi"

                Using cmd As New MySql.Data.MySqlClient.MySqlCommand(sqlCariBelumTutup, sqlConnection)
                    For i = 0 To tanggalUnik.Count - 1
                        ' Dates are sent as yyyy-MM-dd text to match DATE(tanggalfaktur) for the
                        ' same index in the list.
                        cmd.Parameters.AddWithValue("@tanggal" & i.ToString(), tanggalUnik(i).ToString("yyyy-MM-dd"))
                    Next
                    ' All codes are read, and the reader is closed, before any transaction starts.
                    ' A MySQL connection allows only one open reader, and the same connection runs
                    ' every per-document command below.
                    Using rd As MySql.Data.MySqlClient.MySqlDataReader = cmd.ExecuteReader()
                        While rd.Read()
                            daftarKode.Add(Convert.ToString(rd("kodesi")))
                        End While
                    End Using
                End Using

                Dim jumlahSudahTutup As Integer = 0

                ' The count of already-locked documents is only used in the report messages.
                Dim sqlHitungTutup As String =
                    "SELECT COUNT(*) FROM trsiheader " &
                    "WHERE DATE(tanggalfaktur) IN (" & String.Join(",", listParamNormal) & ") " &
                    "  AND COALESCE(tutup,'0') = '1'" & filterHeaderDLT
                Using cmdT As New MySql.Data.MySqlClient.MySqlCommand(sqlHitungTutup, sqlConnection)
                    For i = 0 To tanggalUnik.Count - 1
                        cmdT.Parameters.AddWithValue("@tanggal" & i.ToString(), tanggalUnik(i).ToString("yyyy-MM-dd"))
                    Next
                    jumlahSudahTutup = Convert.ToInt32(cmdT.ExecuteScalar())
                End Using

                If daftarKode.Count = 0 Then
                    hasil.AppendLine("  Tidak ada dokumen yang perlu dikunci.")
                    hasil.AppendLine(String.Format("  Sudah terkunci sebelumnya: {0} dokumen.", jumlahSudahTutup))
                    Return hasil.ToString().Trim()
                End If

                hasil.AppendLine(String.Format("  Memproses {0} dokumen (sudah terkunci: {1})...", daftarKode.Count, jumlahSudahTutup))

                ' Each document gets its own transaction. A failure rolls back only that document
                ' and the loop moves on, so documents committed earlier stay locked.
                For Each kodesi As String In daftarKode
                    Dim tx As MySql.Data.MySqlClient.MySqlTransaction = Nothing
                    Try
                        tx = sqlConnection.BeginTransaction()

                        ' Before posting, any existing FIFO posting for the document is undone.
                        ' Layer remaining quantities, layer statuses and stock balances are then
                        ' recalculated, so posting starts from a consistent state.
                        HarmonizeFifoLayerStatus(tx)
                        RollbackFifoPenjualan(kodesi, tx)
                        RecalculateFifoLayerQtySisaByPenjualan(kodesi, tx)
                        HarmonizeFifoLayerStatusByPenjualan(kodesi, tx)
                        SyncMsstokSaldoFifoByPenjualan(kodesi, tx)

                        Dim fifoOk As Boolean = False
                        Dim fifoErr As String = Nothing
                        Try
                            ' Posts through the stored procedure with the user code from
                            ' Form1.KODE.Caption. If IsFifoPenjualanBalanced then reports a
                            ' mismatch, the posting is undone and redone with
                            ' PostFifoPenjualanFlexible.
                            Using cmdFifo As New MySql.Data.MySqlClient.MySqlCommand("CALL sp_fifo_post_penjualan(@kodesi, @user)", sqlConnection, tx)
                                cmdFifo.Parameters.AddWithValue("@kodesi", kodesi)
                                cmdFifo.Parameters.AddWithValue("@user", Form1.KODE.Caption)
                                cmdFifo.ExecuteNonQuery()
                            End Using
                            If Not IsFifoPenjualanBalanced(kodesi, tx) Then
                                RollbackFifoPenjualan(kodesi, tx)
                                PostFifoPenjualanFlexible(kodesi, tx)
                            End If
                            fifoOk = True
                        Catch exFifo As Exception
                            Dim msg As String = If(exFifo.Message, "")
                            ' Errors are routed by message text. A missing procedure, or an
                            ' unknown column mentioning dlt, falls back to flexible posting. "stok
                            ' fifo tidak cukup" tries a location fix first. Any other message
                            ' becomes the failure reason.
                            If (msg.IndexOf("procedure", StringComparison.OrdinalIgnoreCase) >= 0 AndAlso msg.IndexOf("does not exist", StringComparison.OrdinalIgnoreCase) >= 0) OrElse
                               (msg.IndexOf("unknown column", StringComparison.OrdinalIgnoreCase) >= 0 AndAlso msg.IndexOf("dlt", StringComparison.OrdinalIgnoreCase) >= 0) Then
                                Try
                                    PostFifoPenjualanFlexible(kodesi, tx)
                                    fifoOk = True
                                Catch exInner As Exception
                                    fifoErr = exInner.Message
                                End Try
                            ElseIf msg.IndexOf("stok fifo tidak cukup", StringComparison.OrdinalIgnoreCase) >= 0 Then
                                Dim locFixed As Boolean = False
                                Try
                                    ' Exceptions from the location fix are swallowed and treated
                                    ' as "not fixed".
                                    locFixed = NormalizeLokasiPenjualanDetail(kodesi, tx)
                                Catch
                                End Try
                                If locFixed Then
                                    Try
                                        ' The retry repeats the original procedure call and
                                        ' balance check after the locations were changed. Any
                                        ' error here is ignored so the flexible fallback below can
                                        ' still run.
                                        Using cmdFifoRetry As New MySql.Data.MySqlClient.MySqlCommand("CALL sp_fifo_post_penjualan(@kodesi, @user)", sqlConnection, tx)
                                            cmdFifoRetry.Parameters.AddWithValue("@kodesi", kodesi)
                                            cmdFifoRetry.Parameters.AddWithValue("@user", Form1.KODE.Caption)
                                            cmdFifoRetry.ExecuteNonQuery()
                                        End Using
                                        If Not IsFifoPenjualanBalanced(kodesi, tx) Then
                                            RollbackFifoPenjualan(kodesi, tx)
                                            PostFifoPenjualanFlexible(kodesi, tx)
                                        End If
                                        fifoOk = True
                                    Catch
                                    End Try
                                End If
                                ' Flexible posting is the last attempt when there was no location
                                ' fix or the retry failed. Its error is prefixed with the shortage
                                ' text.
                                If Not fifoOk Then
                                    Try
                                        PostFifoPenjualanFlexible(kodesi, tx)
                                        fifoOk = True
                                    Catch exF2 As Exception
                                        fifoErr = "Stok FIFO tidak cukup: " & exF2.Message
                                    End Try
                                End If
                            Else
                                fifoErr = msg
                            End If
                        End Try

                        If Not fifoOk Then
                            ' Rolling back drops the pre-posting repairs as well. Continue For
                            ' still reaches Finally, so the transaction is disposed.
                            tx.Rollback()
                            hasil.AppendLine(String.Format("  ✗ {0}: {1}", kodesi, If(fifoErr, "Gagal proses FIFO")))
                            gagal += 1
                            Continue For
                        End If

                        ' After posting succeeds, HB/konversi values are synced from FIFO and the
                        ' HPP lock flag is set. Layers, statuses and stock balances are
                        ' recalculated again to reflect the new posting.
                        SyncHbKonversiPenjualanByFifo(kodesi, tx)
                        SetTutupHppPenjualan(kodesi, "1", tx)
                        RecalculateFifoLayerQtySisaByPenjualan(kodesi, tx)
                        HarmonizeFifoLayerStatusByPenjualan(kodesi, tx)
                        SyncMsstokSaldoFifoByPenjualan(kodesi, tx)

                        Using cmdUpd As New MySql.Data.MySqlClient.MySqlCommand(
                            "UPDATE trsiheader SET tutup='1' WHERE kodesi=@kodesi", sqlConnection, tx)
                            cmdUpd.Parameters.AddWithValue("@kodesi", kodesi)
                            cmdUpd.ExecuteNonQuery()
                        End Using

                        tx.Commit()
                        ' Success is counted only after Commit returns. A commit error lands in
                        ' the catch below and is counted as a failure.
                        sukses += 1
                    Catch exInner As Exception
                        Try
                            ' The rollback has its own Try so that a failing rollback does not
                            ' hide exInner's message in the report.
                            If tx IsNot Nothing Then tx.Rollback()
                        Catch
                        End Try
                        hasil.AppendLine(String.Format("  ✗ {0}: {1}", kodesi, exInner.Message))
                        gagal += 1
                    Finally
                        Try
                            If tx IsNot Nothing Then tx.Dispose()
                        Catch
                        End Try
                    End Try
                Next

            ' Summary lines are added only when the loop completes. An outer error skips them and
            ' reports only the error line.
            hasil.AppendLine(String.Format("  Berhasil dikunci: {0} dokumen.", sukses))
            If gagal > 0 Then
                hasil.AppendLine(String.Format("  Gagal: {0} dokumen (stok FIFO tidak cukup atau error).", gagal))
            End If
        Catch ex As Exception
            ' Catches errors outside the per-document handling, such as opening the database or
            ' running the search and count queries.
            hasil.AppendLine("  ERROR batch kunci: " & ex.Message)
        Finally
            Try
                ' Closing is wrapped so that a close failure cannot replace the text being
                ' returned.
                TutupDB()
            Catch
            End Try
        End Try

        Return hasil.ToString().Trim()
    End Function

    ' Kunci semua tanggal dalam bulan & tahun tersebut yang belum terkunci.
    Friend Function KunciPeriodeBatch(bulan As Integer, tahun As Integer) As String
        ' A month outside 1–12, or an invalid year, makes the Date constructor throw before any
        ' database work.
        Dim awal As New Date(tahun, bulan, 1)
        ' The last day is the first of the next month minus one day, so a 30-day month produces 30
        ' dates, from the 1st to the 30th.
        Dim akhir As Date = awal.AddMonths(1).AddDays(-1)
        Dim daftar As New List(Of Date)
        Dim cur As Date = awal
        While cur <= akhir
            daftar.Add(cur)
            cur = cur.AddDays(1)
        End While
        Return KunciPeriodeBatchByDates(daftar)
    End Function

    Private Sub GridView1_CustomColumnDisplayText(sender As Object, e As DevExpress.XtraGrid.Views.Base.CustomColumnDisplayTextEventArgs) Handles GridView1.CustomColumnDisplayText
        ' Format semua kolom tanggal
        If e.Column IsNot Nothing AndAlso _
           Not String.IsNullOrEmpty(e.Column.FieldName) AndAlso _
           e.Column.FieldName.ToLower().Contains("tanggal") AndAlso _
           e.Value IsNot Nothing AndAlso Not IsDBNull(e.Value) Then

            ' DateTime values are formatted directly. Other values are parsed first, and text that
            ' cannot be parsed is displayed unchanged.
            If TypeOf e.Value Is DateTime Then
                e.DisplayText = CDate(e.Value).ToString("dd/MM/yyyy")
            Else
                Dim strValue As String = e.Value.ToString()
                Dim tanggal As DateTime
                Dim formats() As String = {"MM/dd/yyyy HH:mm:ss", "MM/dd/yyyy", _
                                         "yyyy-MM-dd HH:mm:ss", "yyyy-MM-dd", _
                                         "dd/MM/yyyy HH:mm:ss", "dd/MM/yyyy"}
                ' Exact formats are tried in list order, and MM/dd/yyyy comes before dd/MM/yyyy. A
                ' string starting "03/04/" is therefore read month-first and displays as
                ' "04/03/…". General id-ID parsing is used only if every exact format fails.
                If DateTime.TryParseExact(strValue, formats, Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, tanggal) OrElse _
                   DateTime.TryParse(strValue, New Globalization.CultureInfo("id-ID"), Globalization.DateTimeStyles.None, tanggal) Then
                    e.DisplayText = tanggal.ToString("dd/MM/yyyy")
                End If
            End If
        End If
    End Sub

    Private Sub BtnPerbaikiStock_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BtnPerbaikiStock.ItemClick
        ' Ambil bulan dan tahun dari layar list
        bulan()
        Dim tahun As Integer = 0
        ' If TXTTAHUN cannot be parsed, tahun stays 0 and that 0 is passed to the report along
        ' with int_bulan from bulan().
        Integer.TryParse(Convert.ToString(TXTTAHUN.EditValue), tahun)

        TampilkanLaporanStokFifoKurang(int_bulan, tahun)
    End Sub

End Class
