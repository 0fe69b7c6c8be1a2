Imports System.Data.OleDb
Imports MySql.Data.MySqlClient
Imports DevExpress.XtraEditors

Partial Public Class FEDITOPNAME
    Inherits DevExpress.XtraEditors.XtraForm

    Partial Private Class OpnameSaveRequest
        Public Property KodeAkun As String
        Public Property Total As Decimal
        Public Property Rows As List(Of OpnameSaveRow)
    End Class

    ''' <summary>
    ''' KodeOpname is the new count code the rows were saved under.
    ''' </summary>
    Private Class OpnameSaveResult
        Public Property KodeOpname As String
        Public Property SavedCount As Integer
    End Class

    ''' <summary>
    ''' Holds what one imported barcode was matched to: stock code, unit, conversion, price and
    ''' inventory account.
    ''' </summary>
    Private Class ResolvedBarangImportInfo
        Public Property Barcode As String
        Public Property KodeBarang As String
        Public Property NamaBarang As String
        Public Property Satuan As String
        Public Property Konversi As Decimal
        Public Property Harga As Decimal
        Public Property KodeAkunPersediaan As String
    End Class

    ''' <summary>
    ''' None is zero, so an unassigned field of this enum reads as None.
    ''' </summary>
    Private Enum OpnameBackgroundMode
        None = 0
        ImportData = 1
        SaveData = 2
    End Enum

    ''' <summary>
    ''' SIMPAN: the grid lines and header are taken from the form on the UI thread and handed to
    ''' BackgroundWorker1 in save mode; RunWorkerCompleted reports the result.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If BackgroundWorker1.IsBusy Then
            XtraMessageBox.Show("Proses lain sedang berjalan. Mohon tunggu sampai selesai.")
            Exit Sub
        End If
        ' A blank opname code ends the click with no message and no save.
        If String.IsNullOrWhiteSpace(txtkodepo.Text) Then Exit Sub
        ' If the period check for the date fails, nothing is collected and the worker is not
        ' started.
        If Not Koneksi.EnsureTransaksiPeriodeTerbuka(dttanggal.Value, "Opname") Then Exit Sub

        ' Pending cell edits are pushed into the data row first, so a value still being typed is
        ' read by the loop below. A failure there is ignored and the last committed values are
        ' used.
        EnsureDetailGrid()
        Try
            viewDetail.PostEditor()
            viewDetail.UpdateCurrentRow()
        Catch
        End Try

        Dim rows As New List(Of OpnameSaveRow)
        ' DataRowCount covers data rows only, so the loop index matches GetRowCellValue row
        ' handles.
        For i As Integer = 0 To viewDetail.DataRowCount - 1
            Dim kodeBarangBaris As String = GetKodeBarangUntukSimpan(i)
            ' Lines with no item code are dropped here, so the line count and the Total can be
            ' smaller than the grid's row count.
            If String.IsNullOrWhiteSpace(kodeBarangBaris) Then Continue For
            Dim konversiBaris As Decimal = ToDecimalSafe(viewDetail.GetRowCellValue(i, "konversi"), 1D)
            ' A blank, zero or negative conversion is stored as 1. For example, a cell holding 0
            ' saves konversi = 1.
            If konversiBaris <= 0D Then konversiBaris = 1D
            rows.Add(New OpnameSaveRow With {
                .KodeBarang = kodeBarangBaris,
                .Qty = ToDecimalSafe(viewDetail.GetRowCellValue(i, "qty"), 0D),
                .Satuan = Convert.ToString(viewDetail.GetRowCellValue(i, "satuan")),
                .Harga = ToDecimalSafe(viewDetail.GetRowCellValue(i, "harga"), 0D),
                .TotalHarga = ToDecimalSafe(viewDetail.GetRowCellValue(i, "totalharga"), 0D),
                .KodeAkun = Convert.ToString(viewDetail.GetRowCellValue(i, "kodeakun")),
                .Konversi = konversiBaris,
                .KodeLokasi = Convert.ToString(viewDetail.GetRowCellValue(i, "kodelokasi"))
            })
        Next
        ' This also fires when every grid line was skipped for lacking an item code.
        If rows.Count = 0 Then
            XtraMessageBox.Show("Detail opname masih kosong.")
            Exit Sub
        End If

        ' Total is summed from the grid's totalharga column as shown, not recomputed from qty and
        ' harga. For example, lines of 10000 and 2500 give Total = 12500.
        Dim request As New OpnameSaveRequest With {
            .KodeOpname = txtkodepo.Text.Trim(),
            .Tanggal = dttanggal.Value,
            .Stock = ComboBox1.Text,
            .Keterangan = txtketerangan.Text,
            .KodeAkun = Convert.ToString(LookUpEdit1.EditValue),
            .Total = rows.Sum(Function(r) r.TotalHarga),
            .Rows = rows
        }

        ' The mode is set before the worker starts, so RunWorkerCompleted and FormClosing name the
        ' save job. With cancellation off, FormClosing never cancels a save.
        _activeBackgroundMode = OpnameBackgroundMode.SaveData
        SetBusyUiState(True, BackgroundWorkerStatusHelper.BuildWorkerStartText(SaveWorkerProcessName))
        BackgroundWorker1.WorkerReportsProgress = True
        BackgroundWorker1.WorkerSupportsCancellation = False
        BackgroundWorker1.RunWorkerAsync(New OpnameBackgroundRequest() With {
            .Mode = OpnameBackgroundMode.SaveData,
            .SaveRequest = request
        })
    End Sub

    ''' <summary>
    ''' Runs on the worker thread with its own connection: header and lines are written in one
    ''' transaction (the lines of an existing count are replaced), then the count's FIFO is posted
    ''' again on the UI thread. An opname whose FIFO layers other documents already consumed is
    ''' refused before anything is written.
    ''' </summary>
    Private Function SaveOpnameData(request As OpnameSaveRequest, worker As System.ComponentModel.BackgroundWorker) As OpnameSaveResult
        ' Counts only lines actually inserted, so on success it equals request.Rows.Count.
        Dim saved As Integer = 0
        ReportWorkerStatus(worker, 5, "Menyimpan header opname " & request.KodeOpname & "...")
        Koneksi.bacanote()
        Using conn As New MySqlConnection(Koneksi.konek)
            conn.Open()
            Using tx As MySqlTransaction = conn.BeginTransaction()
                Try
                    ' Refuses the save if any consumption of this opname's own layers came from an
                    ' outbound document other than this same opname. The exception is raised
                    ' inside the transaction, rolled back below and surfaces as e.Error in
                    ' RunWorkerCompleted.
                    Using cmd As New MySqlCommand("SELECT 1 FROM trfifo_consumption c INNER JOIN trfifo_layer l ON l.layer_id = c.layer_id WHERE l.source_no=@kode AND l.source_type IN ('OPNAME','OPNAME-INIT') AND NOT (c.out_type='OPNAME' AND c.out_no=@kode) LIMIT 1", conn, tx)
                        cmd.Parameters.AddWithValue("@kode", request.KodeOpname)
                        If cmd.ExecuteScalar() IsNot Nothing Then
                            Throw New Exception("Dokumen opname tidak bisa diubah karena layer FIFO hasil opname sudah terpakai transaksi lain")
                        End If
                    End Using

                    ' Whether the header row exists decides UPDATE or INSERT. The UPDATE keeps
                    ' tanggalcreated and sets DLT back to '0'.
                    Dim adaHeader As Boolean
                    Using cmd As New MySqlCommand("SELECT 1 FROM tropnameheader WHERE kodeopname=@kode", conn, tx)
                        cmd.Parameters.AddWithValue("@kode", request.KodeOpname)
                        adaHeader = cmd.ExecuteScalar() IsNot Nothing
                    End Using

                    Dim sqlHeader As String = If(adaHeader,
                        "UPDATE tropnameheader SET tanggal=@tanggal, stock=@stock, keterangan=@keterangan, kodeakun=@kodeakun, total=@total, tanggaledit=NOW(), DLT='0' WHERE kodeopname=@kode",
                        "INSERT INTO tropnameheader(kodeopname, tanggal, stock, keterangan, kodeakun, total, tanggalcreated, tanggaledit, DLT) VALUES(@kode, @tanggal, @stock, @keterangan, @kodeakun, @total, NOW(), NOW(), '0')")
                    Using cmd As New MySqlCommand(sqlHeader, conn, tx)
                        cmd.Parameters.AddWithValue("@kode", request.KodeOpname)
                        cmd.Parameters.AddWithValue("@tanggal", request.Tanggal)
                        cmd.Parameters.AddWithValue("@stock", request.Stock)
                        cmd.Parameters.AddWithValue("@keterangan", request.Keterangan)
                        cmd.Parameters.AddWithValue("@kodeakun", request.KodeAkun)
                        cmd.Parameters.AddWithValue("@total", request.Total)
                        cmd.ExecuteNonQuery()
                    End Using

                    ' Every stored line of the code is deleted and the grid's lines are written
                    ' again. Lines removed in the grid disappear, and IDs and urut are renumbered
                    ' from 1.
                    Using cmd As New MySqlCommand("DELETE FROM tropnamedetail WHERE kodeopname=@kode", conn, tx)
                        cmd.Parameters.AddWithValue("@kode", request.KodeOpname)
                        cmd.ExecuteNonQuery()
                    End Using

                    For i As Integer = 0 To request.Rows.Count - 1
                        Dim baris As OpnameSaveRow = request.Rows(i)
                        Using cmd As New MySqlCommand("INSERT INTO tropnamedetail(ID, kodeopname, kodebarang, qty, satuan, harga, totalharga, kodeakun, konversi, kodelokasi, urut, DLT) VALUES(@id, @kode, @kodebarang, @qty, @satuan, @harga, @totalharga, @kodeakun, @konversi, @kodelokasi, @urut, '0')", conn, tx)
                            ' The ID is the opname code plus a 4-digit 1-based index. For example,
                            ' OP01 with i = 0 gives "OP01-0001". Past 9999 the index simply
                            ' widens.
                            cmd.Parameters.AddWithValue("@id", request.KodeOpname & "-" & (i + 1).ToString("D4"))
                            cmd.Parameters.AddWithValue("@kode", request.KodeOpname)
                            cmd.Parameters.AddWithValue("@kodebarang", baris.KodeBarang)
                            cmd.Parameters.AddWithValue("@qty", baris.Qty)
                            cmd.Parameters.AddWithValue("@satuan", baris.Satuan)
                            cmd.Parameters.AddWithValue("@harga", baris.Harga)
                            cmd.Parameters.AddWithValue("@totalharga", baris.TotalHarga)
                            cmd.Parameters.AddWithValue("@kodeakun", baris.KodeAkun)
                            cmd.Parameters.AddWithValue("@konversi", baris.Konversi)
                            cmd.Parameters.AddWithValue("@kodelokasi", baris.KodeLokasi)
                            cmd.Parameters.AddWithValue("@urut", i + 1)
                            cmd.ExecuteNonQuery()
                        End Using
                        saved += 1
                        ' Progress runs from 10 to 80 across the lines. With 4 lines, the second
                        ' gives 10 + CInt(70 * 2 / 4) = 45, and the last gives 80.
                        ReportWorkerStatus(worker, 10 + CInt(70 * (i + 1) / request.Rows.Count), "Menyimpan detail " & (i + 1).ToString() & " dari " & request.Rows.Count.ToString())
                    Next

                    ' Nothing is committed until the header and all lines are written, so a failed
                    ' line leaves the old data untouched.
                    tx.Commit()
                Catch
                    ' A failing rollback is swallowed, so the bare Throw rethrows the original
                    ' error, not the rollback's.
                    Try
                        tx.Rollback()
                    Catch
                    End Try
                    Throw
                End Try
            End Using
        End Using

        ' FIFO is reposted only after the commit, on a separate connection. If the repost throws,
        ' the opname stays saved while the worker still reports a failure. Invoke blocks the
        ' worker until the repost finishes on the UI thread.
        ReportWorkerStatus(worker, 85, "Posting FIFO opname " & request.KodeOpname & "...")
        ' Form1 is reached through its default instance, which belongs to the UI thread.
        Me.Invoke(New Action(Sub() RePostFifoOpname(request.KodeOpname)))
        ReportWorkerStatus(worker, 100, "Opname " & request.KodeOpname & " tersimpan.")

        Return New OpnameSaveResult With {.KodeOpname = request.KodeOpname, .SavedCount = saved}
    End Function

    ''' <summary>
    ''' After a save the form starts a fresh count: new code, empty grid and entry fields.
    ''' </summary>
    Private Sub SiapkanOpnameBaruSetelahSimpan()
        statusopname = "NEW"
        list_view()
        ' The code box is emptied before kodeotomatis runs.
        txtkodepo.Text = ""
        kodeotomatis()
        txtketerangan.Text = ""
        bersihdetail()
        hitungsub()
        ' Focus is queued rather than set directly. The caller clears the busy state before
        ' showing its message box, and the box's message loop runs the queued call after that.
        BeginInvoke(New MethodInvoker(AddressOf FokusInputBarcodeAwal))
    End Sub

    ''' <summary>
    ''' Only the single-line editors are reset. Grid rows stay, and the quantity and price boxes
    ''' show 0.
    ''' </summary>
    Sub bersihdetail()
        kodebarang = ""
        txtnmbarang.Text = ""
        txtqty.Text = 0
        cbosatuan.Properties.Items.Clear()
        txtharga.Text = 0
        txttotal.Text = 0
    End Sub

    Sub ambiledit()
        Try
            ' The shared connection allows one open reader, so a leftover one is closed first.
            If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
            bukaDB()
            sqlCommand.Connection = sqlConnection
            sqlCommand.CommandType = CommandType.Text
            sqlCommand.CommandText = "select jumlahedit from xyz where kodetransaksi = @kodetransaksi order by tanggal desc limit 1"
            sqlCommand.Parameters.Clear()
            sqlCommand.Parameters.AddWithValue("@kodetransaksi", txtkodepo.Text)
            ' If no row matches, editan keeps its previous value. Errors are shown in a message
            ' box and not rethrown.
            sqlReader = sqlCommand.ExecuteReader
            While sqlReader.Read
                editan = sqlReader.Item("jumlahedit")
            End While
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds one count's FIFO layers, consumption and movements (Form1.RebuildSingleOpname) on a
    ''' connection of its own. Errors reach the caller.
    ''' </summary>
    Public Shared Sub RePostFifoOpname(ByVal kodeOpname As String)
        ' Nothing is treated as empty, and a blank code returns without opening a connection.
        Dim kode As String = If(kodeOpname, "").Trim()
        If kode = "" Then Exit Sub
        ' The rebuild is stamped with Form1's KODE caption, or "SYSTEM" when that caption is
        ' blank.
        Dim usr As String = If(String.IsNullOrWhiteSpace(Form1.KODE.Caption), "SYSTEM", Form1.KODE.Caption.Trim())
        Koneksi.bacanote()
        Using conn As New MySqlConnection(Koneksi.konek)
            conn.Open()
            ' No transaction is passed, so the rebuild is separate from the save's transaction.
            ' The connection is closed when the rebuild returns or throws.
            Form1.RebuildSingleOpname(conn, kode, usr)
        End Using
    End Sub

End Class
