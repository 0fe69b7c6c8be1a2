' Part of the sales edit form. It keeps the tax settings (rate `dasarppn`, method `metodeppn`) in
' step with the `msppn` table and reprices the per-row tax in the item grid. `lastDasarPpn` and
' `lastMetodePpn` record the settings the grid was last computed with, so repricing happens only
' when something differs or a caller forces it. It also drives the form's load sequence and
' provides the plumbing for a background save: a BackgroundWorker, busy-state toggling, a wait
' dialog, clamped progress reports, a dedicated connection, and schema and FIFO helpers that run
' on a caller-supplied connection and transaction.
Imports DevExpress.XtraReports.UI
Imports MySql.Data.MySqlClient
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid

Partial Public Class FPenjualanEdit
    Inherits DevExpress.XtraEditors.XtraForm

    Friend WithEvents GroupInfoSupplier As DevExpress.XtraEditors.GroupControl
    Friend WithEvents GridInfoSupplier As DevExpress.XtraGrid.GridControl
    Friend WithEvents ViewInfoSupplier As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colPeriode As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colTotalHutang As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents LabelControl7 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl6 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl5 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl4 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtbiayalain As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtpajak As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtpotongan As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtsisa As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtdppembelian As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txttotalakhir As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtsubtotal As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lbljumlahitem As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl8 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl9 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl10 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents btndppembelian As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SIDETAILBindingSource As BindingSource
    Friend WithEvents PenjualanDataSet As TALDEDOR.PenjualanDataSet
    Friend WithEvents lblnamabarang As DevExpress.XtraEditors.LabelControl
    Friend WithEvents Label2 As Label
    Friend WithEvents LPSalesman As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents btnRekomendasiSI As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents GroupControl2 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents GridControl2 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView2 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents clhqty As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents clhhargasatuan As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents clhpotongan As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents clhperiode As DevExpress.XtraGrid.Columns.GridColumn

    ''' <summary>
    ''' True only when the rate is positive and the normalized method is "INCLUSIVE", so a zero rate
    ''' with an INCLUSIVE method still counts as not inclusive.
    ''' </summary>
    Private Function IsPpnInclusive() As Boolean
        Dim metode As String = Koneksi.NormalizeMetodePpn(metodeppn, dasarppn)
        Return dasarppn > 0D AndAlso metode = "INCLUSIVE"
    End Function

    Private Function GetDasarPpnPersen() As Decimal
        ' A negative rate or the "TANPA PPN" method yields 0, which every caller treats as no tax;
        ' otherwise the stored percentage passes through unchanged, e.g. 11 stays 11.
        If dasarppn < 0D OrElse Koneksi.NormalizeMetodePpn(metodeppn, dasarppn) = "TANPA PPN" Then Return 0D
        Return dasarppn
    End Function

    ''' <summary>
    ''' Any failure here is swallowed, which leaves `dasarppn` and `metodeppn` at their previous
    ''' values; the connection is closed in Finally whether or not the reads succeed.
    ''' </summary>
    Private Sub RefreshPpnConfigFromDb()
        Try
            bukaDB()
            ' Creates the table when it is missing so the later SELECT has something to read on a
            ' fresh database; an existing table keeps whatever columns it already has.
            Using cmdPPN As New MySqlCommand("CREATE TABLE IF NOT EXISTS msppn (" &
                                             "id int(11) NOT NULL, " &
                                             "ppn decimal(18,2) NULL DEFAULT 0, " &
                                             "metodeppn varchar(20) NULL DEFAULT 'INCLUSIVE', " &
                                             "PRIMARY KEY (id)) ENGINE=InnoDB", sqlConnection)
                cmdPPN.ExecuteNonQuery()
            End Using

            Dim hasIdColumn As Boolean = False
            ' Checks the current schema for an id column, because the row to read is chosen
            ' differently depending on whether it exists.
            Using cmdHasId As New MySqlCommand("SELECT COUNT(*) FROM information_schema.columns WHERE table_schema = DATABASE() AND table_name='msppn' AND column_name='id'", sqlConnection)
                hasIdColumn = Convert.ToInt32(cmdHasId.ExecuteScalar()) > 0
            End Using

            Dim sql As String
            If hasIdColumn Then
                sql = "SELECT IFNULL(ppn,0) AS ppn, IFNULL(metodeppn,'INCLUSIVE') AS metodeppn FROM msppn WHERE id=1 LIMIT 1"
            Else
                ' Without an id column, the most recently created row by `tanggalcreated` supplies
                ' the settings.
                sql = "SELECT IFNULL(ppn,0) AS ppn, IFNULL(metodeppn,'INCLUSIVE') AS metodeppn FROM msppn ORDER BY tanggalcreated DESC LIMIT 1"
            End If

            Using cmd As New MySqlCommand(sql, sqlConnection)
                Using rd As MySqlDataReader = cmd.ExecuteReader()
                    ' When the table has no matching row, the previous settings are kept.
                    If rd.Read() Then
                        dasarppn = If(IsDBNull(rd("ppn")), 0D, CDec(rd("ppn")))
                        metodeppn = Koneksi.NormalizeMetodePpn(If(IsDBNull(rd("metodeppn")), "TANPA PPN", CStr(rd("metodeppn"))), dasarppn)
                        ' Forcing the rate to 0 under "TANPA PPN" keeps the two fields consistent,
                        ' so `IsPpnInclusive` and `GetDasarPpnPersen` both report no tax.
                        If metodeppn = "TANPA PPN" Then
                            dasarppn = 0D
                        End If
                    End If
                End Using
            End Using
        Catch
        Finally
            Try
                TutupDB()
            Catch
            End Try
        End Try
    End Sub

    Private Sub RecalculatePajakDetailByCurrentPpn()
        Dim tarifAktif As Decimal = GetDasarPpnPersen()

        For row As Integer = 0 To GridView1.DataRowCount - 1
            Dim kenaPpn As String = Convert.ToString(GridView1.GetRowCellValue(row, "PPN"))
            Dim totalDetail As Decimal = CType(GetCellDouble(GridView1, row, "HargaTotal"), Decimal)
            Dim pajakDetail As Decimal = 0D

            ' Rows whose PPN cell is exactly "N" get zero tax; any other value, including an empty
            ' cell, is taxed when the active rate is positive.
            If kenaPpn <> "N" AndAlso tarifAktif > 0D Then
                If IsPpnInclusive() Then
                    ' Inclusive mode extracts the tax already contained in the total: rate 11 on
                    ' 111000 gives 11/111 × 111000 = 11000.
                    pajakDetail = (tarifAktif / (tarifAktif + 100D)) * totalDetail
                Else
                    ' Exclusive mode adds tax on top of the total: rate 11 on 100000 gives 11000.
                    pajakDetail = (tarifAktif / 100D) * totalDetail
                End If
            End If

            GridView1.SetRowCellValue(row, CLPajakDetail, pajakDetail)
        Next

        ' Header totals are recomputed only after every row has its new tax, so they reflect the
        ' whole grid.
        KalkulasiTotal()
    End Sub

    Private Sub RefreshPpnAndRecalculateIfChanged(Optional ByVal forceRecalculate As Boolean = False)
        Dim oldDasarPpn As Decimal = dasarppn
        Dim oldMetodePpn As String = If(metodeppn, "")

        RefreshPpnConfigFromDb()

        Dim ppnConfigChanged As Boolean =
            oldDasarPpn <> dasarppn OrElse
            (Not String.Equals(oldMetodePpn, metodeppn, StringComparison.OrdinalIgnoreCase))

        ' Besides a change seen during this refresh, the comparison with the last-applied values
        ' catches a grid still priced with older settings even when the database value did not
        ' move in this call.
        If forceRecalculate OrElse ppnConfigChanged OrElse
           lastDasarPpn <> dasarppn OrElse
           (Not String.Equals(lastMetodePpn, metodeppn, StringComparison.OrdinalIgnoreCase)) Then
            ' The applied settings are recorded before repricing, so the next call compares
            ' against what the grid now uses.
            lastDasarPpn = dasarppn
            lastMetodePpn = metodeppn
            RecalculatePajakDetailByCurrentPpn()
        End If
    End Sub

    Private Function IsInDesigner() As Boolean
        ' The LicenseManager check covers code running during designer construction;
        ' `Site.DesignMode` covers a form hosted on a design surface.
        Return ComponentModel.LicenseManager.UsageMode = ComponentModel.LicenseUsageMode.Designtime OrElse
               (Me.Site IsNot Nothing AndAlso Me.Site.DesignMode)
    End Function

    Private Sub FPenjualanEdit_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Stops here in the designer so no database or worker setup runs at design time.
        If IsInDesigner() Then Exit Sub

        ' The worker and its handlers exist before any later step can start a save.
        EnsureSaveWorker()
        EnsureBtnRekomendasiSI()

        RefreshPpnAndRecalculateIfChanged()

        ' A new document gets its automatic code before the lookups and data loads below run.
        If statuspembelian = "NEW" Then KodeOtomatisPenjualan()

        If watermarkLabel IsNot Nothing Then
            Try
                ' Any existing watermark label is detached from its parent and disposed, ignoring
                ' errors; the reference is then cleared.
                If watermarkLabel.Parent IsNot Nothing Then watermarkLabel.Parent.Controls.Remove(watermarkLabel)
                watermarkLabel.Dispose()
            Catch
            End Try
            watermarkLabel = Nothing
        End If
        EnsureInfoPelangganLabels()

        IsiSupplier()
        LoadDefaultSales()       ' isi salesman default milik pelanggan
        LoadRuteByCustomer() ' pilih rute sesuai pelanggan
        PilihBarang()
        PilihanSatuan()
        PilihanLokasi()
        InitHeaderNumericEditors()
        AturPosisiKolomQty()

        ' Saved rows are loaded only for a non-new document that already has a code in the text
        ' box.
        If statuspembelian <> "NEW" AndAlso Not String.IsNullOrEmpty(txtkodepo.Text) Then
            LoadPenjualanExisting(txtkodepo.Text)  ' panggil prosedur isi data existing
        End If
        ' Tampilkan info piutang & status bayar (mode existing maupun baru)
        LoadInfoPelangganPiutang()
        LoadInfoKreditPelanggan(False)
    End Sub

    Private Sub EnsureSaveWorker()
        ' The Nothing guard attaches the handlers once, so repeated calls never register duplicate
        ' event handlers.
        If saveWorker Is Nothing Then
            saveWorker = New System.ComponentModel.BackgroundWorker()
            ' Progress reporting must be enabled, or `ReportProgress` throws; `ReportSaveProgress`
            ' checks the flag as well.
            saveWorker.WorkerReportsProgress = True
            AddHandler saveWorker.DoWork, AddressOf SaveWorker_DoWork
            AddHandler saveWorker.ProgressChanged, AddressOf SaveWorker_ProgressChanged
            AddHandler saveWorker.RunWorkerCompleted, AddressOf SaveWorker_RunWorkerCompleted
        End If
    End Sub

    Private Sub SetSaveBusyState(ByVal isBusy As Boolean)
        ' The flag is set together with disabling the buttons and panels, so the user cannot edit
        ' data or start another save while the worker runs; passing False re-enables all of them
        ' regardless of their earlier state.
        saveInProgress = isBusy
        SimpleButton1.Enabled = Not isBusy
        SimpleButton2.Enabled = Not isBusy
        SimpleButton3.Enabled = Not isBusy
        SimpleButton4.Enabled = Not isBusy
        GroupControl1.Enabled = Not isBusy
        PanelControl1.Enabled = Not isBusy
        PanelControl2.Enabled = Not isBusy
        SidePanel1.Enabled = Not isBusy
        Me.Cursor = If(isBusy, Cursors.WaitCursor, Cursors.Default)
    End Sub

    Private Sub ShowSaveWait(ByVal caption As String, ByVal description As String)
        Try
            ' Reuses the wait dialog while it is alive and replaces it once it has been disposed.
            If saveWaitForm Is Nothing OrElse saveWaitForm.IsDisposed Then
                saveWaitForm = New WaitForm1()
            End If

            saveWaitForm.SetCaption(caption)
            saveWaitForm.SetDescription(description)

            If Not saveWaitForm.Visible Then
                saveWaitForm.StartPosition = FormStartPosition.CenterScreen
                ' Shown modeless and owned by this form, so the save can continue while the dialog
                ' is visible.
                saveWaitForm.Show(Me)
            End If

            saveWaitForm.BringToFront()
            saveWaitForm.Refresh()
            ' `DoEvents` lets the dialog paint at once when this is called on the UI thread; all
            ' errors are swallowed so the wait UI never stops a save.
            Application.DoEvents()
        Catch
        End Try
    End Sub

    Private Sub CloseSaveWait()
        Try
            If saveWaitForm IsNot Nothing AndAlso Not saveWaitForm.IsDisposed Then
                saveWaitForm.Close()
                saveWaitForm.Dispose()
            End If
        Catch
        Finally
            ' The reference is cleared in Finally so the next `ShowSaveWait` builds a fresh dialog
            ' even if closing failed.
            saveWaitForm = Nothing
        End Try
    End Sub

    Private Sub ReportSaveProgress(ByVal bw As System.ComponentModel.BackgroundWorker, ByVal percent As Integer, ByVal description As String)
        ' This does nothing when the worker is Nothing or progress is disabled; the percentage is
        ' clamped, so 150 becomes 100 and -5 becomes 0, and the caption is always the fixed save
        ' title.
        If bw IsNot Nothing AndAlso bw.WorkerReportsProgress Then
            bw.ReportProgress(Math.Max(0, Math.Min(100, percent)), New SaveProgressInfo With {
                .Caption = "SIMPAN PENJUALAN",
                .Description = description
            })
        End If
    End Sub

    ' ==== Cek apakah kolom ada di tabel tertentu ====
    Private Function TableHasColumn(ByVal conn As MySqlConnection, ByVal tx As MySqlTransaction, ByVal tableName As String, ByVal columnName As String) As Boolean
        ' Any error returns False, so a query failure looks the same to the caller as a missing
        ' column.
        Try
            Using ck As New MySqlCommand("SELECT COUNT(*) " &
                                         "FROM information_schema.columns " &
                                         "WHERE table_schema = DATABASE() " &
                                         "AND table_name = @tbl " &
                                         "AND column_name = @col", conn)
                ' The command joins the caller's transaction when one is given; MySqlCommand
                ' requires this on a connection with an active transaction.
                If tx IsNot Nothing Then ck.Transaction = tx
                ck.Parameters.AddWithValue("@tbl", tableName)
                ck.Parameters.AddWithValue("@col", columnName)
                Dim o = ck.ExecuteScalar()
                If o Is Nothing OrElse IsDBNull(o) Then Return False
                Return Convert.ToInt32(o) > 0
            End Using
        Catch
            Return False
        End Try
    End Function

    ' ==== Koneksi dedicated untuk worker ====
    Private Function CreateDedicatedConnection() As MySqlConnection
        ' Loads the connection settings first; the caller owns the opened connection and must
        ' close it, and it stays separate from the shared `sqlConnection` used on the UI thread.
        bacanote() ' pastikan Konek sudah terload
        Dim conn As New MySqlConnection(konek)
        conn.Open()
        Return conn
    End Function

    ' ==== Util: Harmonisasi status layer FIFO berdasarkan qty_sisa ====
    Private Sub HarmonizeFifoLayerStatus(ByVal conn As MySqlConnection, ByVal tx As MySqlTransaction)
        ' Only layers whose status disagrees with their remaining quantity are updated, so
        ' `updated_at` changes only on those rows. A NULL quantity counts as 0 and becomes CLOSED,
        ' and quantity 5 marked CLOSED becomes OPEN.
        Using cmd As New MySqlCommand("UPDATE trfifo_layer " &
                                  "SET status_layer = CASE WHEN COALESCE(qty_sisa,0) > 0 THEN 'OPEN' ELSE 'CLOSED' END, " &
                                  "    updated_at = NOW(), " &
                                  "    updated_by = @user " &
                                  "WHERE (COALESCE(qty_sisa,0) > 0 AND COALESCE(status_layer,'') <> 'OPEN')" &
                                  "    OR (COALESCE(qty_sisa,0) <= 0 AND COALESCE(status_layer,'') <> 'CLOSED')", conn, tx)
            ' The user stamp is whatever caption `Form1.KODE` currently shows.
            cmd.Parameters.AddWithValue("@user", Form1.KODE.Caption)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

End Class
