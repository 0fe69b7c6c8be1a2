' Runs the opname entry form's grid editing, date checks and buttons, and drives one
' BackgroundWorker that either imports rows from a file or saves the opname. ButtonImport_Click
' and the save path set _activeBackgroundMode and pass an OpnameBackgroundRequest to
' RunWorkerAsync. DoWork dispatches on its Mode, and RunWorkerCompleted chooses what to do from
' the runtime type of e.Result. Each outcome goes through SetBusyUiState(False) and
' ShowIdleStatus. The handlers share the form-level sqlCommand, sqlReader and sqlConnection, so
' each one closes any open reader and clears parameters before reuse. isInternalTanggalChange
' stops the closed-book date check from re-running when it resets the date itself.
Imports DevExpress.XtraEditors

Partial Public Class FEDITOPNAME
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Names passed to BackgroundWorkerStatusHelper for status and message text; completion and
    ''' closing use the import name only when the mode is ImportData, and the save name in every
    ''' other case.
    ''' </summary>
    Private Const ImportWorkerProcessName As String = "import opname"
    Private Const SaveWorkerProcessName As String = "simpan opname"
    Dim blnReported As Boolean
    ''' <summary>
    ''' Set just before RunWorkerAsync and reset to None in RunWorkerCompleted; FormClosing reads it
    ''' to decide whether the running job can be cancelled.
    ''' </summary>
    Private _activeBackgroundMode As OpnameBackgroundMode

    ''' <summary>
    ''' Edits a detail line by moving it back into the entry fields and removing it from the grid;
    ''' pressing Enter in txtqty adds it again. Negative row handles (no focused data row) are
    ''' ignored, and null cells fall back to 0.
    ''' </summary>
    Private Sub GridDetail_DoubleClick(sender As Object, e As EventArgs)
        If viewDetail IsNot Nothing AndAlso viewDetail.FocusedRowHandle >= 0 Then
            kodebarang = Convert.ToString(viewDetail.GetFocusedRowCellValue("kodebarang"))
            txtnmbarang.Text = Convert.ToString(viewDetail.GetFocusedRowCellValue("namabarang"))
            txtqty.Text = CDec(If(viewDetail.GetFocusedRowCellValue("qty"), 0))
            cbosatuan.Text = Convert.ToString(viewDetail.GetFocusedRowCellValue("satuan"))
            txtharga.Text = CDec(If(viewDetail.GetFocusedRowCellValue("harga"), 0))
            txttotal.Text = CDec(If(viewDetail.GetFocusedRowCellValue("totalharga"), 0))
            kodeakunpersediaan = Convert.ToString(viewDetail.GetFocusedRowCellValue("kodeakun"))
            konversi = CDec(If(viewDetail.GetFocusedRowCellValue("konversi"), 0))
            lookuplokasi.EditValue = Convert.ToString(viewDetail.GetFocusedRowCellValue("kodelokasi"))
            ' The row is deleted only after every cell has been read, because deleting moves the
            ' focus and later reads would come from another row.
            viewDetail.DeleteRow(viewDetail.FocusedRowHandle)
            ' Item count and subtotal are recomputed because a row has just left the grid.
            lblitem.Text = viewDetail.DataRowCount
            hitungsub()
        End If
    End Sub

    Private Sub BackgroundWorker1_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        ' An argument that is not an OpnameBackgroundRequest, like the None mode in Case Else,
        ' runs data_record instead and leaves e.Result empty.
        Dim backgroundRequest As OpnameBackgroundRequest = TryCast(e.Argument, OpnameBackgroundRequest)
        If backgroundRequest Is Nothing Then
            Call data_record()
            Exit Sub
        End If

        Dim backgroundWorker As System.ComponentModel.BackgroundWorker = DirectCast(sender, System.ComponentModel.BackgroundWorker)
        Select Case backgroundRequest.Mode
            Case OpnameBackgroundMode.ImportData
                ' Whatever the job returns travels through e.Result, and RunWorkerCompleted tells
                ' the job type from that object's type, not from the mode.
                e.Result = ImportExcelRows(backgroundRequest.FilePath, backgroundWorker)
            Case OpnameBackgroundMode.SaveData
                e.Result = SaveOpnameData(backgroundRequest.SaveRequest, backgroundWorker)
            Case Else
                Call data_record()
        End Select
    End Sub

    Private Sub cbosatuan_TextChanged(sender As Object, e As EventArgs) Handles cbosatuan.TextChanged
        ' Any failure here is reported and konversi is cleared, so the previous unit's value is not kept.
        On Error GoTo GagalKonversi
        ' sqlReader is a shared field, so a reader left open by another handler is closed before
        ' the shared command runs a new query on the connection.
        If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then
            sqlReader.Close()
        End If
        Call bukaDB()
        sqlCommand.Connection = sqlConnection
        sqlCommand.CommandType = CommandType.Text
        sqlCommand.CommandText = "select konversi, hjkonversi, hbkonversi from msbarangkonversi where kodebarang = @kodebarang and satuan = @satuan and dlt = '0'"
        ' Parameters are cleared before adding, because sqlCommand is reused and would otherwise
        ' keep the names from its last query.
        sqlCommand.Parameters.Clear()
        sqlCommand.Parameters.AddWithValue("@kodebarang", Koneksi.kodebarang)
        sqlCommand.Parameters.AddWithValue("@satuan", cbosatuan.Text)
        sqlReader = sqlCommand.ExecuteReader
        sqlCommand.Parameters.Clear()
        If (sqlReader.HasRows = True) Then
            ' With several matching rows the last konversi wins; with none, konversi keeps
            ' whatever value it held before.
            While sqlReader.Read
                konversi = sqlReader.Item("konversi")
            End While
        End If
        If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then
            sqlReader.Close()
        End If
        ' On success the reader is already closed above, so the sub exits before reaching the
        ' error labels.
        Exit Sub
GagalKonversi:
        konversi = 0
        MsgBox(Err.Description, MsgBoxStyle.OkOnly, Nothing)
        ' Resume clears the error state and jumps to cleanup. On Error Resume Next there keeps a
        ' failing Close from re-entering the handler.
        Resume TutupReader
TutupReader:
        On Error Resume Next
        sqlCommand.Parameters.Clear()
        If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then
            sqlReader.Close()
        End If
    End Sub

    Private Sub txtqty_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtqty.KeyPress
        ' Enter commits the line: with no item name it only refocuses the name box; otherwise
        ' isitabel adds the row, bersihdetail clears the fields, and the count and subtotal are
        ' refreshed.
        If e.KeyChar = Chr(13) Then
            If txtnmbarang.Text = "" Then
                txtnmbarang.Focus()
                Exit Sub
            End If
            Call isitabel()
            Call bersihdetail()
            lblitem.Text = viewDetail.DataRowCount
            hitungsub()
            txtnmbarang.Focus()
        End If
    End Sub

    Private Sub dttanggal_ValueChanged(sender As Object, e As EventArgs) Handles dttanggal.ValueChanged
        ' CekTutupBukuTanggal sets the flag while it writes dttanggal, so this check keeps that
        ' write from starting a second check.
        If isInternalTanggalChange Then Exit Sub
        CekTutupBukuTanggal()
    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        ' The mode is captured before being reset because the error message below still needs it
        ' to choose the process name.
        Dim completedMode As OpnameBackgroundMode = _activeBackgroundMode
        _activeBackgroundMode = OpnameBackgroundMode.None

        If e.Error IsNot Nothing Then
            SetBusyUiState(False, Nothing)
            ShowIdleStatus()
            XtraMessageBox.Show(BackgroundWorkerStatusHelper.BuildWorkerFailedText(If(completedMode = OpnameBackgroundMode.ImportData, ImportWorkerProcessName, SaveWorkerProcessName), e.Error.Message))
            Exit Sub
        End If

        ' Select Case True tests each TypeOf in order and runs the first branch that matches.
        Select Case True
            Case TypeOf e.Result Is OpnameImportResult
                Dim importResult = DirectCast(e.Result, OpnameImportResult)
                If importResult.IsCancelled Then
                    SetBusyUiState(False, Nothing)
                    ShowIdleStatus()
                    XtraMessageBox.Show(BackgroundWorkerStatusHelper.BuildWorkerCancelledText(ImportWorkerProcessName))
                    Exit Sub
                End If

                ' The detail table is created before adding rows; list_view is a second try if
                ' EnsureDetailGrid leaves detailTable empty.
                Call EnsureDetailGrid()
                If detailTable Is Nothing Then
                    Call list_view()
                End If

                For i As Integer = 0 To importResult.Rows.Count - 1
                    Dim serverDetail As OpnameImportProcessedRow = importResult.Rows(i)
                    Dim rowDetail As DataRow = detailTable.NewRow()
                    rowDetail("barcode") = serverDetail.Barcode
                    rowDetail("kodebarang") = serverDetail.KodeBarang
                    rowDetail("namabarang") = serverDetail.NamaBarang
                    rowDetail("qty") = serverDetail.Qty
                    rowDetail("satuan") = serverDetail.Satuan
                    rowDetail("harga") = serverDetail.Harga
                    rowDetail("totalharga") = serverDetail.TotalHarga
                    rowDetail("kodeakun") = serverDetail.KodeAkun
                    rowDetail("konversi") = serverDetail.Konversi
                    rowDetail("kodelokasi") = serverDetail.KodeLokasi
                    ' The id joins the opname code, "-IMP", the current ticks and a four-digit
                    ' index (row 7 gives "0007"), so rows added within the same tick still get
                    ' distinct ids.
                    rowDetail("id") = txtkodepo.Text & "-IMP" & Date.Now.Ticks.ToString() & i.ToString("D4")
                    detailTable.Rows.Add(rowDetail)
                Next

                ' The count is read from the view after all rows are added, so it includes lines
                ' that were already in the grid.
                lblitem.Text = viewDetail.DataRowCount.ToString()
                hitungsub()

                Dim importSummary As String = "Import selesai." & Environment.NewLine &
                    "Berhasil: " & importResult.SuccessCount & Environment.NewLine &
                    "Barang tidak ditemukan: " & importResult.MissingItemCount & Environment.NewLine &
                    "Qty invalid: " & importResult.InvalidQtyCount & Environment.NewLine &
                    "Lokasi tidak ditemukan: " & importResult.InvalidLokasiCount
                ' The failed-row text is appended only when the list exists and has entries, one
                ' entry per line.
                If importResult.FailedList IsNot Nothing AndAlso importResult.FailedList.Count > 0 Then
                    importSummary &= Environment.NewLine & Environment.NewLine & "Daftar gagal:" & Environment.NewLine & String.Join(Environment.NewLine, importResult.FailedList)
                End If

                SetBusyUiState(False, Nothing)
                ShowIdleStatus()
                XtraMessageBox.Show(importSummary)

            Case TypeOf e.Result Is OpnameSaveResult
                Dim saveResult = DirectCast(e.Result, OpnameSaveResult)
                ' Any open FLISTOPNAME reloads its data before this form is reset for the next
                ' opname.
                AccessControlHelper.RefreshOpenFormDataRecord(GetType(FLISTOPNAME))
                SiapkanOpnameBaruSetelahSimpan()
                SetBusyUiState(False, Nothing)
                ShowIdleStatus()
                XtraMessageBox.Show(BackgroundWorkerStatusHelper.BuildWorkerCompletedText(SaveWorkerProcessName) & " Item tersimpan: " & saveResult.SavedCount)
            ' Other results, such as the empty result from the data_record path, only restore the
            ' idle UI.
            Case Else
                SetBusyUiState(False, Nothing)
                ShowIdleStatus()
        End Select
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        If MsgBox("Yakin Ingin Keluar Dari Opname?", MsgBoxStyle.YesNo, "Exit") = vbYes Then
            Me.Close()
        End If
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        FCekJurnal.ShowDialog()
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        ' Printing needs an opname code, which reaches the print form through the shared
        ' Koneksi.kodeprint.
        If Not String.IsNullOrWhiteSpace(txtkodepo.Text) Then
            Koneksi.kodeprint = txtkodepo.Text
            FCETAKBUKTIOPNAME.ShowDialog()
        End If
    End Sub

    Private Sub ButtonImport_Click(sender As Object, e As EventArgs) Handles ButtonImport.Click
        Using dialog As New OpenFileDialog()
            dialog.Filter = "Import Files|*.xlsx;*.xls;*.csv|Excel Files|*.xlsx;*.xls|CSV Files|*.csv"
            dialog.Title = "Pilih File Import Opname"
            If dialog.ShowDialog() <> DialogResult.OK Then Exit Sub
            ' The busy check comes after the file dialog, so a file picked while another job runs
            ' is dropped and must be chosen again.
            If BackgroundWorker1.IsBusy Then
                XtraMessageBox.Show("Proses lain sedang berjalan. Mohon tunggu sampai selesai.")
                Exit Sub
            End If
            _activeBackgroundMode = OpnameBackgroundMode.ImportData
            SetBusyUiState(True, BackgroundWorkerStatusHelper.BuildWorkerStartText(ImportWorkerProcessName))
            ' Progress and cancellation are switched on here because the import reports progress
            ' and may be cancelled when the form closes.
            BackgroundWorker1.WorkerReportsProgress = True
            BackgroundWorker1.WorkerSupportsCancellation = True
            BackgroundWorker1.RunWorkerAsync(New OpnameBackgroundRequest() With {
                .Mode = OpnameBackgroundMode.ImportData,
                .FilePath = dialog.FileName
            })
        End Using
    End Sub

    Private Sub ButtonTemplate_Click(sender As Object, e As EventArgs) Handles ButtonTemplate.Click
        Using saveFileDialog As New SaveFileDialog()
            saveFileDialog.Filter = "CSV File|*.csv"
            saveFileDialog.Title = "Simpan Template Import Opname"
            saveFileDialog.FileName = "template_opname.csv"
            If saveFileDialog.ShowDialog() <> DialogResult.OK Then Exit Sub
            ' Errors writing the template are shown to the user instead of being raised.
            Try
                SaveTemplateFile(saveFileDialog.FileName)
                XtraMessageBox.Show("Template berhasil dibuat: " & saveFileDialog.FileName)
            Catch ex As Exception
                XtraMessageBox.Show("Gagal membuat template: " & ex.Message)
            End Try
        End Using
    End Sub

    Private Sub BackgroundWorker1_ProgressChanged(sender As Object, e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorker1.ProgressChanged
        ' blnReported is set on every progress report.
        blnReported = True
        lblstatus.Appearance.ForeColor = Color.DarkBlue
        ProgressBar1.Properties.PercentView = True
        ProgressBar1.Position = e.ProgressPercentage
        ProgressBar1.EditValue = e.ProgressPercentage
        Dim progressMessage As String = Convert.ToString(e.UserState)
        ' An empty UserState falls back to the default progress text built from WorkerProcessName.
        If String.IsNullOrWhiteSpace(progressMessage) Then
            progressMessage = BackgroundWorkerStatusHelper.BuildWorkerDefaultProgressText(WorkerProcessName)
        End If
        ProgressBar1.Text = progressMessage
        lblstatus.Text = progressMessage
    End Sub

    Private Sub FEDITOPNAME_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Closing is always refused while the worker runs. An import is asked to cancel once
        ' (CancellationPending prevents a repeat request), and a save must finish on its own. A
        ' cancelled import then comes back as IsCancelled in RunWorkerCompleted.
        If BackgroundWorker1 IsNot Nothing AndAlso BackgroundWorker1.IsBusy Then
            If _activeBackgroundMode = OpnameBackgroundMode.ImportData AndAlso BackgroundWorker1.WorkerSupportsCancellation AndAlso Not BackgroundWorker1.CancellationPending Then
                BackgroundWorker1.CancelAsync()
                lblstatus.Appearance.ForeColor = Color.DarkBlue
                lblstatus.Visible = True
                ProgressBar1.Visible = True
                lblstatus.Text = BackgroundWorkerStatusHelper.BuildWorkerCancellationRequestedText(ImportWorkerProcessName)
                ProgressBar1.Text = lblstatus.Text
            End If
            Dim processName As String = If(_activeBackgroundMode = OpnameBackgroundMode.ImportData, ImportWorkerProcessName, SaveWorkerProcessName)
            XtraMessageBox.Show(Me, BackgroundWorkerStatusHelper.BuildWorkerCloseBlockedText(processName), "Informasi", MessageBoxButtons.OK, MessageBoxIcon.Information)
            e.Cancel = True
        End If
    End Sub

    Private Sub dttanggal_Leave(sender As Object, e As EventArgs) Handles dttanggal.Leave
        If isInternalTanggalChange Then Exit Sub
        CekTutupBukuTanggal()
    End Sub

    ''' <summary>
    ''' Looks for a closed-book row for the chosen month and year, which are formatted as two- and
    ''' four-digit text (a March date gives bulan '03'). If one is found, the user is warned and the
    ''' date is set to Now, with the flag raised so the ValueChanged handler does not run the check
    ''' again.
    ''' </summary>
    Private Sub CekTutupBukuTanggal()
        Try
            If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then
                sqlReader.Close()
            End If
            Call bukaDB()
            sqlCommand.Connection = sqlConnection
            sqlCommand.CommandType = CommandType.Text
            sqlCommand.CommandText = "select * from mstutupbuku where bulan = '" & Format(dttanggal.Value, "MM") & "' and tahun = '" & Format(dttanggal.Value, "yyyy") & "' and dlt = '0'"
            sqlReader = sqlCommand.ExecuteReader
            If (sqlReader.HasRows = True) Then
                MsgBox("Sudah Terdapat Tutup Buku", MsgBoxStyle.Information, "Perhatian")
                isInternalTanggalChange = True
                dttanggal.Value = Now
                isInternalTanggalChange = False
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, Nothing)
        Finally
            ' Each cleanup step has its own Try, so a failing reader close does not skip TutupDB.
            Try
                If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then
                    sqlReader.Close()
                End If
            Catch
            End Try
            Try
                Call TutupDB()
            Catch
            End Try
            ' Resetting the flag here keeps it from staying True when an exception is thrown after
            ' it was set.
            isInternalTanggalChange = False
        End Try
    End Sub

    ''' <summary>
    ''' Leaving the item name loads its account and its unit choices before a quantity is entered.
    ''' </summary>
    Private Sub txtnmbarang_Leave(sender As Object, e As EventArgs) Handles txtnmbarang.Leave
        isiakun()
        isisatuan()
    End Sub

    ''' <summary>
    ''' Carries the job for the worker: Mode picks the branch in DoWork, FilePath is used by the
    ''' import, and SaveRequest by the save.
    ''' </summary>
    Private Class OpnameBackgroundRequest
        Public Property Mode As OpnameBackgroundMode
        Public Property FilePath As String
        Public Property SaveRequest As OpnameSaveRequest
    End Class

    ''' <summary>
    ''' One parsed import line; each property is copied into the detailTable column of the same
    ''' name.
    ''' </summary>
    Private Class OpnameImportProcessedRow
        Public Property Barcode As String
        Public Property KodeBarang As String
        Public Property NamaBarang As String
        Public Property Qty As Decimal
        Public Property Satuan As String
        Public Property Harga As Decimal
        Public Property TotalHarga As Decimal
        Public Property KodeAkun As String
        Public Property Konversi As Decimal
        Public Property KodeLokasi As String
    End Class

    ''' <summary>
    ''' Totals for the import summary message. When IsCancelled is set, the completion handler shows
    ''' only the cancel message and adds no rows.
    ''' </summary>
    Private Class OpnameImportResult
        Public Property Rows As List(Of OpnameImportProcessedRow)
        Public Property SuccessCount As Integer
        Public Property MissingItemCount As Integer
        Public Property InvalidQtyCount As Integer
        Public Property InvalidLokasiCount As Integer
        Public Property FailedList As List(Of String)
        Public Property IsCancelled As Boolean
    End Class

    ''' <summary>
    ''' One detail line for saving; it has the imported-row fields except barcode and item name.
    ''' </summary>
    Private Class OpnameSaveRow
        Public Property KodeBarang As String
        Public Property Qty As Decimal
        Public Property Satuan As String
        Public Property Harga As Decimal
        Public Property TotalHarga As Decimal
        Public Property KodeAkun As String
        Public Property Konversi As Decimal
        Public Property KodeLokasi As String
    End Class

    Partial Private Class OpnameSaveRequest
        ''' <summary>
        ''' Header values for a save, passed to the worker through
        ''' OpnameBackgroundRequest.SaveRequest.
        ''' </summary>
        Public Property KodeOpname As String
        Public Property Tanggal As Date
        Public Property Stock As String
        Public Property Keterangan As String
    End Class
End Class
