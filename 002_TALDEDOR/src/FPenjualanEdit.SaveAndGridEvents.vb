' Saves a sales invoice and drives its detail grid. Pressing SIMPAN first runs checks on the UI
' thread: a customer is chosen, there is at least one line, the period is open, the credit limit
' allows it, and, when switched on, stock and below-cost rules pass. The form is then packed into
' a SavePenjualanRequest and handed to a BackgroundWorker, whose DoWork writes the header, lines,
' history, sales-order link and FIFO consumption in one transaction on its own connection.
' Progress comes back as SaveProgressInfo to a wait form, and completion returns a
' SavePenjualanResult and resets the form for a new invoice. Grid cell edits fill in item data,
' unit conversions and line totals, and the isInternalChange and loadingData flags keep
' programmatic writes from re-entering the handlers.
Imports System.ComponentModel
Imports System.Data.DataTableExtensions
Imports System.Drawing.Printing
Imports DevExpress.Data.Browsing.Design
Imports DevExpress.Data.PLinq
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.ButtonPanel
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraEditors.ViewInfo
Imports DevExpress.XtraSpreadsheet.Layout
Imports DevExpress.XtraSpreadsheet.Model
Imports DevExpress.XtraSplashScreen
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports DevExpress.XtraReports.Design
Imports MySql.Data.MySqlClient

Partial Public Class FPenjualanEdit
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' One grid line copied into plain values. DoWork takes line data only from these objects,
    ''' never from the grid. The stored ID is built from Urutan minus 1, so Urutan 1 gives the
    ''' suffix -0.
    ''' </summary>
    Private Class SavePenjualanDetailItem
        Public Property KodeBarang As String
        Public Property Qty As Decimal
        Public Property Satuan As String
        Public Property HargaSatuan As Decimal
        Public Property Disk1 As Decimal
        Public Property Disk2 As Decimal
        Public Property Disk3 As Decimal
        Public Property Potongan As Decimal
        Public Property HargaTotal As Decimal
        Public Property PpnFlag As String
        Public Property PajakDetail As Decimal
        Public Property AkunJual As String
        Public Property AkunHpp As String
        Public Property AkunPersediaan As String
        ''' <summary>
        ''' A zero or negative value is saved as 1, both in the stock check and in DoWork.
        ''' </summary>
        Public Property Konversi As Decimal
        Public Property Lokasi As String
        Public Property ItemId As String
        Public Property Urutan As Integer
    End Class

    ''' <summary>
    ''' A snapshot of the header and lines, passed as the worker's argument. KodeSi may still be a
    ''' preview number, which DoWork replaces with the next free number. KodePelanggan is typed
    ''' Object and goes to its SQL parameter as it is.
    ''' </summary>
    Private Class SavePenjualanRequest
        Public Property KodeSi As String
        Public Property KodePelanggan As Object
        Public Property KodeSales As String
        Public Property KodeSo As String
        Public Property TanggalFaktur As Date
        Public Property TanggalJatuhTempo As Date
        Public Property BiayaLain As Decimal
        Public Property Potongan As Decimal
        Public Property Total As Decimal
        Public Property Keterangan As String
        Public Property KodeAkunPajak As String
        Public Property MetodePpn As String
        Public Property PersenPpn As Decimal
        Public Property KodeAkunBiaya As String
        Public Property KodeAkunTotal As String
        Public Property KodeDivisi As String
        Public Property KodeRute As String
        Public Property KodeAkunPotongan As String
        Public Property DetailItems As List(Of SavePenjualanDetailItem)
        ''' <summary>
        ''' DoWork uses this as the denominator of the detail progress and guards against zero with
        ''' Math.Max.
        ''' </summary>
        Public Property DetailCount As Integer
        ''' <summary>
        ''' The time spent on the UI-thread checks, taken from the stopwatch started when SIMPAN was
        ''' clicked.
        ''' </summary>
        Public Property PreparationElapsedMs As Long
    End Class

    ''' <summary>
    ''' DocumentExists tells the completion handler whether the header was updated or inserted,
    ''' which picks the history call. KodeSi is the final number after any preview has been
    ''' replaced.
    ''' </summary>
    Private Class SavePenjualanResult
        Public Property DocumentExists As Boolean
        Public Property KodeSi As String
        Public Property LatencySummary As String
    End Class

    ''' <summary>
    ''' Sent as the UserState of ReportProgress. The ProgressChanged handler appends the percentage
    ''' to Description.
    ''' </summary>
    Private Class SaveProgressInfo
        Public Property Caption As String
        Public Property Description As String
    End Class


    ''' <summary>
    ''' The value "NEW" marks an unsaved invoice. It gates the recommendation button and refuses
    ''' printing.
    ''' </summary>
    Public statuspembelian As String
    ''' <summary>
    ''' Set to true only by the exit button, just before Close, so the closing path can tell that
    ''' the user has already confirmed.
    ''' </summary>
    Private isCloseConfirmed As Boolean
    Private currentKodeRute As String
    ''' <summary>
    ''' The sales order the invoice is built from. It marks that order FINISH on save and is cleared
    ''' after a successful save.
    ''' </summary>
    Public kodeso As String
    ''' <summary>
    ''' These four account codes are filled by isiakunheader from the PENJUALAN setup rows. A code
    ''' whose row is missing keeps its previous value.
    ''' </summary>
    Private kodeakunbiaya As String
    Private kodeakunppn As String
    Private kodeakuntotal As String
    Private kodeakunpotongan As String

    ''' <summary>
    ''' Puts the form back to a fresh invoice: a new number, the default route and salesperson,
    ''' zeroed amounts and an empty grid.
    ''' </summary>
    Private Sub ResetFormAfterSave()
        statuspembelian = "NEW"
        KodeOtomatisPenjualan()
        currentKodeRute = "BEBAS"
        LoadDefaultSales()
        txtketerangan.EditValue = ""
        txtbiayalain.EditValue = 0D
        txtpotongan.EditValue = 0D

        txtdppembelian.EditValue = 0D
        txtsubtotal.EditValue = 0D
        txtpajak.EditValue = 0D
        txttotalakhir.EditValue = 0D
        txtsisa.EditValue = 0D
        lbljumlahitem.Text = "Jumlah Item : 0"

        ' The first customer is selected only when the lookup has a data source and the value in
        ' its first row can be found again by KodePelanggan. A negative index leaves the current
        ' selection as it is.
        If lookupsupplier.Properties.DataSource IsNot Nothing AndAlso
           lookupsupplier.Properties.GetDataSourceRowIndex("KodePelanggan", lookupsupplier.Properties.GetDataSourceValue(lookupsupplier.Properties.ValueMember, 0)) >= 0 Then
            lookupsupplier.ItemIndex = 0
        End If

        ' Rows are deleted from the last to the first, so the handles still to be deleted stay
        ' valid as the count shrinks. EndUpdate sits in Finally so the grid is restored even if a
        ' delete throws.
        GridView1.BeginUpdate()
        Try
            For rowIndex As Integer = GridView1.RowCount - 1 To 0 Step -1
                GridView1.DeleteRow(rowIndex)
            Next
        Finally
            GridView1.EndUpdate()
        End Try
    End Sub

    ''' <summary>
    ''' Reads the four header account codes in one query against the shared connection. Each
    ''' description is trimmed and upper-cased before matching, so extra spaces or a different case
    ''' in the setup table still match. Errors are shown, not thrown, so the save that calls this
    ''' goes on with whatever codes were already held.
    ''' </summary>
    Public Sub isiakunheader()
        Try
            Call bukaDB()
            Using cmd As New MySqlCommand("select deskripsi, kodeakun from mssetupakun where form = 'PENJUALAN' and deskripsi in ('KODE AKUN BIAYA','KODE AKUN PPN','KODE AKUN POTONGAN','KODE AKUN BAYAR')", sqlConnection)
                Using dr As MySqlDataReader = cmd.ExecuteReader
                    While dr.Read
                        Select Case Convert.ToString(dr("deskripsi")).Trim.ToUpperInvariant
                            Case "KODE AKUN BIAYA"
                                kodeakunbiaya = Convert.ToString(dr("kodeakun"))
                            Case "KODE AKUN PPN"
                                kodeakunppn = Convert.ToString(dr("kodeakun"))
                            Case "KODE AKUN POTONGAN"
                                kodeakunpotongan = Convert.ToString(dr("kodeakun"))
                            Case "KODE AKUN BAYAR"
                                kodeakuntotal = Convert.ToString(dr("kodeakun"))
                        End Select
                    End While
                End Using
            End Using
        Catch ex As Exception
            PopupHelper.Show(ex.Message)
        Finally
            ' The close is wrapped so that a failure while closing can neither replace the first
            ' error nor escape the method.
            Try
                Call TutupDB()
            Catch
            End Try
        End Try
    End Sub
    Private Sub SimpleButton2_Click(sender As Object, e As EventArgs) Handles SimpleButton2.Click
        ' Opens the journal view for the number in txtkodepo, looked up in trsiheader by its
        ' kodesi column.
        Call ShowJurnalTransaksiForm(Me, txtkodepo.Text, "trsiheader", "kodesi")
    End Sub

    Private Sub SimpleButton4_Click(sender As Object, e As EventArgs) Handles SimpleButton4.Click
        ' Only a Yes answer closes the form. Any other answer leaves it open and the flag
        ' unchanged.
        If MsgBox("Yakin Ingin Keluar Dari Pembelian?", vbYesNo, "Exit") = vbYes Then
            isCloseConfirmed = True   ' set flag dulu
            Me.Close()                ' baru tutup, FormClosing akan langsung jalan
        End If
    End Sub

    ''' <summary>
    ''' Exposes KodeOtomatisPenjualan under a public name.
    ''' </summary>
    Public Sub kodeotomatis()
        KodeOtomatisPenjualan()
    End Sub

    Public Sub data_record()
        ' A blank number does nothing. Otherwise the saved invoice with this number is loaded into
        ' the form.
        If Not String.IsNullOrWhiteSpace(txtkodepo.Text) Then
            LoadPenjualanExisting(txtkodepo.Text)
        End If
    End Sub

    Public Sub data_record_SO()
        ' Needs kodeso to be set before the call. A blank value loads nothing.
        If Not String.IsNullOrWhiteSpace(kodeso) Then
            LoadOrderPenjualanForPenjualan(kodeso)
        End If
    End Sub

    ''' <summary>
    ''' Created by EnsureSaveWorker and reused across saves. saveInProgress blocks a second save
    ''' while one is running.
    ''' </summary>
    Private saveWorker As System.ComponentModel.BackgroundWorker
    Private saveWaitForm As WaitForm1
    Private saveInProgress As Boolean
    Private watermarkLabel As System.Windows.Forms.Label
    Private lastDasarPpn As Decimal
    Private lastMetodePpn As String
    ''' <summary>
    ''' Customer credit figures. TampilkanInfoKreditPelanggan displays them and
    ''' ApplyBlokirLimitPiutang decides from them whether SIMPAN is blocked.
    ''' </summary>
    Private limitPiutangPelanggan As Decimal
    Private totalPiutangPelanggan As Decimal
    Private limitHariPelanggan As Integer
    Private tingkatHargaPelanggan As String

    ''' <summary>
    ''' The "..." button beside the invoice number shows the next recommended SI number again
    ''' (only while the number is still a preview).
    ''' </summary>
    Private Sub EnsureBtnRekomendasiSI()
        ' The button is created only once. Later calls find it already set and reuse it.
        If btnRekomendasiSI Is Nothing Then
            btnRekomendasiSI = New DevExpress.XtraEditors.SimpleButton()
            btnRekomendasiSI.Name = "btnRekomendasiSI"
            btnRekomendasiSI.Text = "..."
            btnRekomendasiSI.Location = New System.Drawing.Point(519, 48)
            btnRekomendasiSI.Size = New System.Drawing.Size(55, 46)
            GroupControl1.Controls.Add(btnRekomendasiSI)
        End If
        AddHandler btnRekomendasiSI.Click, Sub(s As Object, ev As EventArgs)
                                               ' A saved invoice keeps its number. Only a NEW
                                               ' invoice draws a fresh recommendation.
                                               If statuspembelian = "NEW" Then KodeOtomatisPenjualan()
                                           End Sub
    End Sub

    ''' <summary>
    ''' One label under the customer's address carries the credit figures; it is made once and
    ''' found again by name.
    ''' </summary>
    Private Sub EnsureInfoPelangganLabels()
        ' The search by name skips child containers, so a second call finds the label and adds
        ' nothing.
        If GroupControl1.Controls.Find("lblInfoKreditPelanggan", False).Length > 0 Then Exit Sub
        Dim lbl As New DevExpress.XtraEditors.LabelControl()
        lbl.Name = "lblInfoKreditPelanggan"
        lbl.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        ' Placed 6 pixels below the address label, at that label's position at the moment of
        ' creation.
        lbl.Location = New System.Drawing.Point(149, lblalamat.Bottom + 6)
        lbl.Size = New System.Drawing.Size(900, 40)
        lbl.Text = ""
        GroupControl1.Controls.Add(lbl)
    End Sub

    Private Sub TampilkanInfoKreditPelanggan()
        Dim found = GroupControl1.Controls.Find("lblInfoKreditPelanggan", False)
        ' Exits quietly when EnsureInfoPelangganLabels has not created the label yet.
        If found.Length = 0 Then Exit Sub
        Dim lbl = TryCast(found(0), DevExpress.XtraEditors.LabelControl)
        If lbl Is Nothing Then Exit Sub

        ' A limit of 0 means the customer has no credit limit.
        Dim teksLimit As String = If(limitPiutangPelanggan > 0D, "Rp. " & limitPiutangPelanggan.ToString("N0"), "Tanpa limit")
        ' Example: a limit of 10,000,000 and a receivable of 7,500,000 show Sisa Limit Rp.
        ' 2,500,000. The remainder turns negative once the receivable passes the limit. With a
        ' limit of 0, both texts fall back, while the receivable is still shown. Amounts use N0,
        ' with no decimals, in the current culture.
        Dim teksSisa As String = If(limitPiutangPelanggan > 0D, "Rp. " & (limitPiutangPelanggan - totalPiutangPelanggan).ToString("N0"), "-")
        ' Jatuh Tempo is read from the due-date picker at the time of the call, so the text shows
        ' that date as it stood when this ran.
        lbl.Text = "Limit Piutang : " & teksLimit & "   |   Piutang : Rp. " & totalPiutangPelanggan.ToString("N0") &
                   "   |   Sisa Limit : " & teksSisa & Environment.NewLine &
                   "Limit Hari : " & limitHariPelanggan.ToString() & " hari   |   Jatuh Tempo : " & dtjatuhtempo.Value.ToString("dd-MM-yyyy") &
                   "   |   Tingkat Harga : " & If(String.IsNullOrWhiteSpace(tingkatHargaPelanggan), "-", tingkatHargaPelanggan)
    End Sub

    ''' <summary>
    ''' A customer whose receivable already reaches the limit cannot get another credit sale:
    ''' SIMPAN is disabled and the credit line turns red until another customer is chosen.
    ''' </summary>
    Private Sub ApplyBlokirLimitPiutang()
        ' Example: a limit of 5,000,000 with a receivable of exactly 5,000,000 blocks, because the
        ' test is >=. A limit of 0 never blocks.
        Dim blokir As Boolean = limitPiutangPelanggan > 0D AndAlso totalPiutangPelanggan >= limitPiutangPelanggan
        ' While a save runs, SetSaveBusyState owns the button's state, so it is left alone here.
        ' The completion handler calls this again after a failed save to restore the rule.
        If Not saveInProgress Then SimpleButton1.Enabled = Not blokir
        Dim found = GroupControl1.Controls.Find("lblInfoKreditPelanggan", False)
        If found.Length > 0 Then found(0).ForeColor = If(blokir, System.Drawing.Color.Red, SystemColors.ControlText)
    End Sub

    ''' <summary>
    ''' Checks the rules the settings switch on, then hands the invoice to the save worker.
    ''' cek1: no sale beyond stock; cek3: no sale below the purchase price; and the customer's
    ''' credit limit.
    ''' </summary>
    Private Sub SimpleButton1_Click(sender As Object, e As EventArgs) Handles SimpleButton1.Click
        ' A click while the worker is still running is ignored.
        If saveInProgress Then Exit Sub
        Dim swPersiapan = Stopwatch.StartNew()
        ' Closing the editor and committing the current row push a value still being typed into
        ' the data source, so every check below sees it.
        GridView1.CloseEditor()
        GridView1.UpdateCurrentRow()

        If lookupsupplier.EditValue Is Nothing OrElse String.IsNullOrWhiteSpace(Convert.ToString(lookupsupplier.EditValue)) Then
            PopupHelper.Show("Pilih pelanggan terlebih dahulu.")
            Exit Sub
        End If

        ' Lines without an item code are not counted, so a grid holding only an empty new line
        ' still counts as empty.
        Dim jumlahBaris As Integer = 0
        For i As Integer = 0 To GridView1.DataRowCount - 1
            If Not String.IsNullOrWhiteSpace(Convert.ToString(GridView1.GetRowCellValue(i, "KodeBarang"))) Then jumlahBaris += 1
        Next
        If jumlahBaris = 0 Then
            PopupHelper.Show("Detail penjualan masih kosong.")
            Exit Sub
        End If

        If Not EnsureTransaksiPeriodeTerbuka(dttanggal.Value, "Penjualan") Then Exit Sub
        ' PPN is refreshed and the totals recomputed before the credit check and before the
        ' request is built, so both use the current totals.
        RefreshPpnAndRecalculateIfChanged()
        KalkulasiTotal()
        If Not CekLimitPiutang() Then Exit Sub

        ' Stock check: the base-unit quantity of each item (qty x konversi, summed over its lines)
        ' must fit in the stock the item list shows.
        If cek1 = "1" Then
            ' Item codes compare without regard to case, so lines whose codes differ only in case
            ' share one requirement.
            Dim kebutuhan As New Dictionary(Of String, Decimal)(StringComparer.OrdinalIgnoreCase)
            For i As Integer = 0 To GridView1.DataRowCount - 1
                Dim kode As String = Convert.ToString(GridView1.GetRowCellValue(i, "KodeBarang"))
                If String.IsNullOrWhiteSpace(kode) Then Continue For
                Dim konv As Decimal = CDec(GetCellDouble(GridView1, i, "Konversi"))
                ' A missing or non-positive konversi counts as 1, so the line still adds its
                ' quantity.
                If konv <= 0D Then konv = 1D
                If Not kebutuhan.ContainsKey(kode) Then kebutuhan(kode) = 0D
                ' Example: for item A, one line of 3 BOX at konversi 12 and another of 5 PCS at
                ' konversi 1 need 41 base units together.
                kebutuhan(kode) += CDec(GetCellDouble(GridView1, i, "Qty")) * konv
            Next
            For Each item In kebutuhan
                Dim stok As Decimal = GetStokLookup(item.Key)
                ' The first item short of stock stops the save, and the items after it are not
                ' checked.
                If item.Value > stok Then
                    PopupHelper.Show("Stok tidak cukup untuk " & item.Key & "." & vbCrLf &
                                     "Qty dibutuhkan: " & FormatNumber(item.Value, 0) & ", stok tersedia: " & FormatNumber(stok, 0))
                    Exit Sub
                End If
            Next
        End If

        ' Below-cost check: the net price of one unit (after discounts, without inclusive PPN)
        ' may not be under the purchase price of that unit.
        If cek3 = "1" Then
            Try
                ' The shared connection is opened once for the whole loop. Finally closes it on
                ' every exit, including when a line fails the check.
                bukaDB()
                For i As Integer = 0 To GridView1.DataRowCount - 1
                    Dim kode As String = Convert.ToString(GridView1.GetRowCellValue(i, "KodeBarang"))
                    Dim qty As Decimal = CDec(GetCellDouble(GridView1, i, "Qty"))
                    ' Empty lines and quantities of zero or less are skipped, which also keeps the
                    ' division below away from zero.
                    If String.IsNullOrWhiteSpace(kode) OrElse qty <= 0D Then Continue For
                    Dim netto As Decimal = CDec(GetCellDouble(GridView1, i, "HargaTotal"))
                    ' With inclusive PPN, the line total carries the tax, so the tax is taken out
                    ' before the comparison.
                    If IsPpnInclusive() Then netto -= CDec(GetCellDouble(GridView1, i, "PajakDetail"))
                    Dim hb As Decimal = ResolveHbKonversi(kode, Convert.ToString(GridView1.GetRowCellValue(i, "Satuan")), CDec(GetCellDouble(GridView1, i, "Konversi")))
                    ' Example: a line total of 120,000 for qty 10 gives 12,000 per unit of the
                    ' line's unit. If ResolveHbKonversi gives 12,500 for that unit and konversi,
                    ' the save stops.
                    If netto / qty < hb Then
                        PopupHelper.Show("Harga jual " & GridView1.GetRowCellDisplayText(i, CLNamaBarang) & " di bawah harga beli (" & FormatNumber(hb, 0) & ")." & vbCrLf & "Penjualan di bawah HB tidak diizinkan.")
                        Exit Sub
                    End If
                Next
            Finally
                Try : TutupDB() : Catch : End Try
            End Try
        End If

        ' The account codes are read again just before the request is built, so the request
        ' carries the current setup values.
        isiakunheader()
        Dim request As SavePenjualanRequest = BuildSaveRequest(swPersiapan.ElapsedMilliseconds)

        ' The order matters: the worker exists, the form is marked busy, the wait form is up, and
        ' only then does the run start. RunWorkerAsync returns at once, and the rest happens in
        ' DoWork and RunWorkerCompleted.
        EnsureSaveWorker()
        SetSaveBusyState(True)
        ShowSaveWait("SIMPAN PENJUALAN", "Menyimpan data penjualan...")
        saveWorker.RunWorkerAsync(request)
    End Sub

    ''' <summary>
    ''' Runs on the worker thread with its own connection: header, lines, the link to the sales
    ''' order and the FIFO stock consumption, all in one transaction. A preview number is replaced
    ''' by the next free number inside the transaction.
    ''' </summary>
    Private Sub SaveWorker_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        Dim request As SavePenjualanRequest = TryCast(e.Argument, SavePenjualanRequest)
        ' An exception here, as anywhere in DoWork, reaches RunWorkerCompleted as e.Error instead
        ' of crashing the thread.
        If request Is Nothing Then Throw New Exception("Data simpan penjualan tidak valid.")
        Dim bw = TryCast(sender, System.ComponentModel.BackgroundWorker)
        Dim swTotal = Stopwatch.StartNew()
        Dim sw = Stopwatch.StartNew()
        ' Each stage's elapsed time is kept separately and combined by BuildLatencySummary at the
        ' end.
        Dim openConnMs, cekHeaderMs, saveHeaderMs, deleteDetailMs, insertDetailMs, updateSoMs, fifoMs, commitMs As Long
        Dim result As New SavePenjualanResult()

        ReportSaveProgress(bw, 5, "Membuka koneksi database...")
        ' This thread gets its own connection and leaves the shared sqlConnection used by the UI
        ' alone. Using disposes the connection and the transaction on every path.
        Using conn As MySqlConnection = CreateDedicatedConnection()
            openConnMs = sw.ElapsedMilliseconds : sw.Restart()
            Using tx As MySqlTransaction = conn.BeginTransaction()
                Try
                    ReportSaveProgress(bw, 10, "Memeriksa nomor dan status nota...")
                    Dim kodeSi As String = If(request.KodeSi, "").Trim()
                    ' A blank number, or one ending in (PREVIEW) in any letter case, counts as not
                    ' yet issued and skips the header lookup.
                    Dim isPreview As Boolean = kodeSi = "" OrElse kodeSi.EndsWith("(PREVIEW)", StringComparison.OrdinalIgnoreCase)
                    Dim headerAda As Boolean = False
                    If Not isPreview Then
                        ' FOR UPDATE locks the header row for this transaction, so a parallel save
                        ' of the same number waits. No row, or a null result, means there is no
                        ' header. A tutup value of 1 throws and rolls everything back.
                        Using cmd As New MySqlCommand("select ifnull(tutup,0) from trsiheader where kodesi=@kodesi FOR UPDATE", conn, tx)
                            cmd.Parameters.AddWithValue("@kodesi", kodeSi)
                            Dim tutup = cmd.ExecuteScalar()
                            If tutup IsNot Nothing AndAlso Not IsDBNull(tutup) Then
                                headerAda = True
                                If Convert.ToInt32(tutup) = 1 Then Throw New Exception("Nota " & kodeSi & " sudah dikunci dan tidak bisa diubah.")
                            End If
                        End Using
                    End If
                    ' A preview, or a typed number that has no header row, receives a newly
                    ' generated number inside the transaction, based on the invoice date. A typed
                    ' number for a missing document is therefore not kept.
                    If Not headerAda Then kodeSi = GenerateNextKodeSi(conn, tx, request.TanggalFaktur)
                    cekHeaderMs = sw.ElapsedMilliseconds : sw.Restart()

                    ReportSaveProgress(bw, 20, "Menyimpan header " & kodeSi & "...")
                    Dim sqlHeader As String
                    ' The update leaves tanggalcreated, status and kodedivisi as stored. Only the
                    ' insert sets those, with status KREDIT.
                    If headerAda Then
                        sqlHeader = "update trsiheader set kodepelanggan=@kodepelanggan, kodesales=@kodesales, biaya=@biaya, potongan=@potongan, total=@total, tanggaledit=now(), tanggalfaktur=@tanggalfaktur, tanggaljatuhtempo=@tanggaljatuhtempo, kodeakunpajak=@kodeakunpajak, metodeppn=@metodeppn, persenppn=@persenppn, kodeakunbiaya=@kodeakunbiaya, kodeakuntotal=@kodeakuntotal, keterangan=@keterangan, koderute=@koderute where kodesi=@kodesi"
                    Else
                        sqlHeader = "insert into trsiheader(kodesi, tanggalcreated, kodepelanggan, kodesales, status, biaya, potongan, total, tanggaledit, tanggalfaktur, tanggaljatuhtempo, kodeakunpajak, metodeppn, persenppn, kodeakunbiaya, kodeakuntotal, kodedivisi, keterangan, koderute) values(@kodesi, now(), @kodepelanggan, @kodesales, 'KREDIT', @biaya, @potongan, @total, now(), @tanggalfaktur, @tanggaljatuhtempo, @kodeakunpajak, @metodeppn, @persenppn, @kodeakunbiaya, @kodeakuntotal, @kodedivisi, @keterangan, @koderute)"
                    End If
                    Using cmd As New MySqlCommand(sqlHeader, conn, tx)
                        cmd.Parameters.AddWithValue("@kodesi", kodeSi)
                        cmd.Parameters.AddWithValue("@kodepelanggan", request.KodePelanggan)
                        ' A blank salesperson is stored as NULL. The CType to Object lets both
                        ' branches of If share one type.
                        cmd.Parameters.AddWithValue("@kodesales", If(String.IsNullOrWhiteSpace(request.KodeSales), DBNull.Value, CType(request.KodeSales, Object)))
                        cmd.Parameters.AddWithValue("@biaya", request.BiayaLain)
                        cmd.Parameters.AddWithValue("@potongan", request.Potongan)
                        cmd.Parameters.AddWithValue("@total", request.Total)
                        cmd.Parameters.AddWithValue("@tanggalfaktur", request.TanggalFaktur)
                        cmd.Parameters.AddWithValue("@tanggaljatuhtempo", request.TanggalJatuhTempo)
                        cmd.Parameters.AddWithValue("@kodeakunpajak", request.KodeAkunPajak)
                        cmd.Parameters.AddWithValue("@metodeppn", request.MetodePpn)
                        cmd.Parameters.AddWithValue("@persenppn", request.PersenPpn)
                        cmd.Parameters.AddWithValue("@kodeakunbiaya", request.KodeAkunBiaya)
                        cmd.Parameters.AddWithValue("@kodeakuntotal", request.KodeAkunTotal)
                        cmd.Parameters.AddWithValue("@kodedivisi", request.KodeDivisi)
                        cmd.Parameters.AddWithValue("@keterangan", If(request.Keterangan, ""))
                        cmd.Parameters.AddWithValue("@koderute", request.KodeRute)
                        cmd.ExecuteNonQuery()
                    End Using
                    saveHeaderMs = sw.ElapsedMilliseconds : sw.Restart()

                    ' An edit keeps the lines it replaces in trsidetail_history: each edit's lines take
                    ' consecutive keys after a gap, which is how LAPORAN KINERJA tells the edits apart.
                    If headerAda Then
                        ' Example: if history for this kodesi holds keys 0 to 4, the base is max 4
                        ' plus 1, which is 5, and row_number starts at 1, so three old lines get
                        ' 6, 7 and 8, leaving 5 as the gap. For a first edit, the missing max
                        ' becomes -1, so the base is 0 and the lines start at 1.
                        Using cmd As New MySqlCommand("insert into trsidetail_history(`key`, kodesi, kodebarang, qty, satuan, hargasatuan, diskon1, diskon2, diskon3, potongan, hargatotal) select (select ifnull(max(`key`), -1) + 1 from trsidetail_history where kodesi=@kodesi) + row_number() over (order by urutan, ID), kodesi, kodebarang, qty, satuan, hargasatuan, diskon1, diskon2, diskon3, potongan, hargatotal from trsidetail where kodesi=@kodesi", conn, tx)
                            cmd.Parameters.AddWithValue("@kodesi", kodeSi)
                            cmd.ExecuteNonQuery()
                        End Using
                    End If

                    ' Lines are replaced wholesale; the FIFO step below undoes the old consumption.
                    Using cmd As New MySqlCommand("delete from trsidetail where kodesi=@kodesi", conn, tx)
                        cmd.Parameters.AddWithValue("@kodesi", kodeSi)
                        cmd.ExecuteNonQuery()
                    End Using
                    deleteDetailMs = sw.ElapsedMilliseconds : sw.Restart()

                    Using cmd As New MySqlCommand("insert into trsidetail(kodesi, kodebarang, qty, satuan, hargasatuan, diskon1, diskon2, diskon3, potongan, hargatotal, PPN, pajakdetail, kodeakunpenjualan, kodeakunhpp, kodeakunpersediaan, konversi, hbkonversi, kodeakunpotongan, kodelokasi, ID, urutan) values(@kodesi, @kodebarang, @qty, @satuan, @hargasatuan, @diskon1, @diskon2, @diskon3, @potongan, @hargatotal, @ppn, @pajakdetail, @akunpenjualan, @akunhpp, @akunpersediaan, @konversi, @hbkonversi, @akunpotongan, @kodelokasi, @id, @urutan)", conn, tx)
                        ' One command is reused for every line. Its parameters are cleared on each
                        ' pass so each line binds only its own values.
                        Dim nomor As Integer = 0
                        For Each item In request.DetailItems
                            nomor += 1
                            ' Example: with 4 lines, progress reports 40, 50, 60 and 70 percent.
                            ' The detail phase spans 30 to 70, and FIFO follows at 80.
                            ReportSaveProgress(bw, 30 + CInt(40 * nomor / Math.Max(request.DetailCount, 1)), "Menyimpan detail " & nomor.ToString() & " dari " & request.DetailCount.ToString() & "...")
                            ' The same rule as the stock check turns non-positive values into 1,
                            ' so the stored konversi and the one used for hbkonversi agree.
                            Dim konversi As Decimal = If(item.Konversi <= 0D, 1D, item.Konversi)
                            cmd.Parameters.Clear()
                            cmd.Parameters.AddWithValue("@kodesi", kodeSi)
                            cmd.Parameters.AddWithValue("@kodebarang", item.KodeBarang)
                            cmd.Parameters.AddWithValue("@qty", item.Qty)
                            cmd.Parameters.AddWithValue("@satuan", item.Satuan)
                            cmd.Parameters.AddWithValue("@hargasatuan", item.HargaSatuan)
                            cmd.Parameters.AddWithValue("@diskon1", item.Disk1)
                            cmd.Parameters.AddWithValue("@diskon2", item.Disk2)
                            cmd.Parameters.AddWithValue("@diskon3", item.Disk3)
                            cmd.Parameters.AddWithValue("@potongan", item.Potongan)
                            cmd.Parameters.AddWithValue("@hargatotal", item.HargaTotal)
                            cmd.Parameters.AddWithValue("@ppn", item.PpnFlag)
                            cmd.Parameters.AddWithValue("@pajakdetail", item.PajakDetail)
                            cmd.Parameters.AddWithValue("@akunpenjualan", item.AkunJual)
                            cmd.Parameters.AddWithValue("@akunhpp", item.AkunHpp)
                            cmd.Parameters.AddWithValue("@akunpersediaan", item.AkunPersediaan)
                            cmd.Parameters.AddWithValue("@konversi", konversi)
                            ' A first cost from the purchase price; the FIFO step replaces it with the
                            ' consumed layers' cost.
                            cmd.Parameters.AddWithValue("@hbkonversi", ResolveHbKonversi(item.KodeBarang, item.Satuan, konversi, tx))
                            ' The header's discount account is copied onto each line.
                            cmd.Parameters.AddWithValue("@akunpotongan", request.KodeAkunPotongan)
                            cmd.Parameters.AddWithValue("@kodelokasi", item.Lokasi)
                            ' The ID is rebuilt with the final number (the request may hold the preview).
                            cmd.Parameters.AddWithValue("@id", item.KodeBarang & kodeSi & "-" & (item.Urutan - 1).ToString())
                            cmd.Parameters.AddWithValue("@urutan", item.Urutan)
                            cmd.ExecuteNonQuery()
                        Next
                    End Using
                    insertDetailMs = sw.ElapsedMilliseconds : sw.Restart()

                    ' An invoice made from a sales order closes that order and links it.
                    If Not String.IsNullOrWhiteSpace(request.KodeSo) Then
                        ' The order is marked FINISH and linked to the final number, not to the
                        ' preview.
                        Using cmd As New MySqlCommand("update trsoheader set status='FINISH', kodesi=@kodesi where kodeso=@kodeso", conn, tx)
                            cmd.Parameters.AddWithValue("@kodesi", kodeSi)
                            cmd.Parameters.AddWithValue("@kodeso", request.KodeSo)
                            cmd.ExecuteNonQuery()
                        End Using
                    End If
                    updateSoMs = sw.ElapsedMilliseconds : sw.Restart()

                    ReportSaveProgress(bw, 80, "Posting FIFO penjualan...")
                    ' FIFO runs after the new lines exist and in the same transaction, so a
                    ' failure there also undoes the header, the lines and the order link.
                    ApplyFifoPenjualanOnSave(conn, tx, kodeSi)
                    fifoMs = sw.ElapsedMilliseconds : sw.Restart()

                    ReportSaveProgress(bw, 95, "Commit transaksi...")
                    tx.Commit()
                    commitMs = sw.ElapsedMilliseconds

                    ' The result is filled only after the commit succeeds.
                    result.DocumentExists = headerAda
                    result.KodeSi = kodeSi
                Catch
                    Try
                        tx.Rollback()
                    Catch
                    End Try
                    Throw
                End Try
            End Using
        End Using

        ' Reached only on success. After an error, e.Result is never set.
        result.LatencySummary = BuildLatencySummary(request, openConnMs, cekHeaderMs, saveHeaderMs, deleteDetailMs, insertDetailMs, updateSoMs, fifoMs, commitMs, swTotal.ElapsedMilliseconds)
        e.Result = result
    End Sub

    Private Sub SaveWorker_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs)
        ' Progress messages without a SaveProgressInfo are ignored.
        Dim info = TryCast(e.UserState, SaveProgressInfo)
        If info IsNot Nothing Then ShowSaveWait(info.Caption, info.Description & " (" & e.ProgressPercentage.ToString() & "%)")
    End Sub

    ''' <summary>
    ''' On success the list is refreshed and the form starts a new invoice; on failure the input
    ''' stays on screen for another try.
    ''' </summary>
    Private Sub SaveWorker_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
        ' The wait form closes and the busy state clears before any message, on success and on
        ' failure alike.
        CloseSaveWait()
        SetSaveBusyState(False)

        If e.Error IsNot Nothing Then
            PopupHelper.Show("Gagal simpan penjualan: " & e.Error.Message, "SIMPAN PENJUALAN", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ' The credit-limit block is applied again, because leaving the busy state may have
            ' re-enabled SIMPAN.
            ApplyBlokirLimitPiutang()
            Exit Sub
        End If

        Dim result = TryCast(e.Result, SavePenjualanResult)
        If result Is Nothing Then
            PopupHelper.Show("Proses simpan penjualan tidak mengembalikan hasil.")
            Exit Sub
        End If

        ' The final number replaces any preview on screen, and the preview marker is cleared.
        txtkodepo.Text = result.KodeSi
        UpdateKodeSiPreviewState(False)
        ' An updated header is recorded as an edit in the history and an inserted one as an
        ' addition.
        If result.DocumentExists Then edittrhistori() Else tambahtrhistori()
        PopupHelper.Show("Data penjualan tersimpan: " & result.KodeSi, "Informasi", MessageBoxButtons.OK, MessageBoxIcon.Information)

        AccessControlHelper.RefreshOpenFormDataRecord(GetType(FLISTPENJUALAN))
        ' The order list is refreshed only when this invoice came from an order. kodeso is cleared
        ' afterwards so the next invoice starts without one.
        If Not String.IsNullOrWhiteSpace(kodeso) Then AccessControlHelper.RefreshOpenFormDataRecord(GetType(FLISTORDERPENJUALAN))
        kodeso = ""
        txtnoasli.Text = ""
        ResetFormAfterSave()
        ' The item list is read again so its stock reflects this sale.
        PilihBarang()
    End Sub

    ''' <summary>
    ''' Prints the saved invoice through the list's invoice print form.
    ''' </summary>
    Private Sub SimpleButton3_Click(sender As Object, e As EventArgs) Handles SimpleButton3.Click
        ' Printing needs a saved number. A NEW status, an empty number or a number tagged PREVIEW
        ' all refuse.
        If statuspembelian = "NEW" OrElse String.IsNullOrWhiteSpace(txtkodepo.Text) OrElse Convert.ToString(txtkodepo.Tag) = "PREVIEW" Then
            PopupHelper.Show("Simpan penjualan terlebih dahulu sebelum mencetak.")
            Exit Sub
        End If
        ' The number is handed to the print form through its shared properties before the dialog
        ' opens.
        FCETAKINVOICES.KodeSiCetak = txtkodepo.Text.Trim()
        ' Holding both Ctrl and Shift at the moment of the click opens the print form in designer
        ' mode.
        FCETAKINVOICES.OpenDesignerMode = (ModifierKeys And Keys.Control) = Keys.Control AndAlso (ModifierKeys And Keys.Shift) = Keys.Shift
        FCETAKINVOICES.ShowDialog()
    End Sub


    ''' <summary>
    ''' SetRowCellValue raises CellValueChanged again. While isInternalChange is set, the writes
    ''' made by this handler are ignored, so it cannot recurse into itself.
    ''' </summary>
    Private Sub GridView1_CellValueChanged(sender As Object, e As DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs) Handles GridView1.CellValueChanged
        ' Writes made while a record is loading, and events without a column, are ignored.
        If isInternalChange OrElse loadingData OrElse e.Column Is Nothing Then Exit Sub

        ' A scanned barcode fills the whole line; the cursor then moves to a new line. A barcode
        ' that is not found is cleared so it can be typed again.
        If e.Column Is CLBarcode Then
            Dim barcode As String = Convert.ToString(e.Value).Trim()
            If String.IsNullOrWhiteSpace(barcode) Then Exit Sub
            ' When the barcode fills the line, focus moves to the barcode cell of a fresh line.
            If IsiBarangDariBarcode(e.RowHandle, barcode) Then
                FokusBarcodeBarisBaru()
            Else
                ' The clear is done under the flag so that the empty value does not come back into
                ' this handler.
                isInternalChange = True
                Try
                    GridView1.SetRowCellValue(e.RowHandle, CLBarcode, "")
                Finally
                    isInternalChange = False
                End Try
                GridView1.FocusedColumn = CLBarcode
                GridView1.ShowEditor()
            End If
            Exit Sub
        End If

        ' Choosing an item starts the line at qty 1 in the unit with konversi 1, at the price of the
        ' customer's price tier for that unit when there is one, else the lookup's selling price.
        If e.Column Is CLNamaBarang Then
            ' The name column's value is the item code used as the lookup key.
            Dim kodeBarang As String = Convert.ToString(e.Value).Trim()
            If String.IsNullOrWhiteSpace(kodeBarang) Then Exit Sub

            Dim hj As Decimal = 0D
            Dim satuan As String = ""
            ' PPN defaults to Y. The lookup row may override it, and a non-null msbarang value
            ' overrides it last.
            Dim ppn As String = "Y"
            Dim repo = TryCast(CLNamaBarang.ColumnEdit, DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit)
            If repo IsNot Nothing Then
                Dim barisLookup = TryCast(repo.GetDataSourceRowByKeyValue(kodeBarang), DataRowView)
                If barisLookup IsNot Nothing Then
                    hj = ToDecimalSafe(barisLookup("hj"))
                    satuan = Convert.ToString(barisLookup("satuan"))
                    ppn = Convert.ToString(barisLookup("ppn"))
                End If
            End If

            ' The flag covers every write below, so none of them re-enters this handler.
            ' KalkulasiDetail runs only after the flag is cleared.
            isInternalChange = True
            Try
                bukaDB()
                Using cmd As New MySqlCommand("select kodeakunpenjualan, kodeakunpersediaan, kodeakunhpp, ppn from msbarang where kodebarang = @kodebarang limit 1", sqlConnection)
                    cmd.Parameters.AddWithValue("@kodebarang", kodeBarang)
                    Using rd As MySqlDataReader = cmd.ExecuteReader()
                        If rd.Read() Then
                            GridView1.SetRowCellValue(e.RowHandle, CLKodeAkunPenjualan, rd("kodeakunpenjualan"))
                            GridView1.SetRowCellValue(e.RowHandle, CLKodeAkunPersediaan, rd("kodeakunpersediaan"))
                            GridView1.SetRowCellValue(e.RowHandle, CLKodeAkunHPP, rd("kodeakunhpp"))
                            If Not IsDBNull(rd("ppn")) Then ppn = Convert.ToString(rd("ppn"))
                        End If
                    End Using
                End Using

                ' Only base-unit rows (konversi 1) not marked deleted are read, with the
                ' customer's tier sorted first and any other tier otherwise. A blank unit or a
                ' price of zero keeps the values from the lookup.
                Using cmd As New MySqlCommand("select satuan, hjkonversi from msbarangkonversi where kodebarang = @kode and konversi = 1 and IFNULL(DLT,'0')='0' order by case when kodetingkat = @kodetingkat then 0 else 1 end limit 1", sqlConnection)
                    cmd.Parameters.AddWithValue("@kode", kodeBarang)
                    ' A customer without a tier is compared as an empty string, so the ordering
                    ' then falls back to any row.
                    cmd.Parameters.AddWithValue("@kodetingkat", If(kodeTingkatPelanggan, ""))
                    Using rd As MySqlDataReader = cmd.ExecuteReader()
                        If rd.Read() Then
                            If Convert.ToString(rd("satuan")) <> "" Then satuan = Convert.ToString(rd("satuan"))
                            If ToDecimalSafe(rd("hjkonversi")) > 0D Then hj = ToDecimalSafe(rd("hjkonversi"))
                        End If
                    End Using
                End Using

                ' The line total starts equal to the unit price because qty is 1 and the discounts
                ' are 0. KalkulasiDetail recomputes it afterwards.
                GridView1.SetRowCellValue(e.RowHandle, CLQty, 1)
                GridView1.SetRowCellValue(e.RowHandle, CLSatuan, satuan)
                GridView1.SetRowCellValue(e.RowHandle, CLKonversi, 1)
                GridView1.SetRowCellValue(e.RowHandle, CLHargaSatuan, hj)
                GridView1.SetRowCellValue(e.RowHandle, CLHargaTotal, hj)
                GridView1.SetRowCellValue(e.RowHandle, CLDisk1, 0)
                GridView1.SetRowCellValue(e.RowHandle, CLDisk2, 0)
                GridView1.SetRowCellValue(e.RowHandle, CLDisk3, 0)
                GridView1.SetRowCellValue(e.RowHandle, CLPotongan, 0)
                GridView1.SetRowCellValue(e.RowHandle, CLPPN, ppn)
            Catch ex As Exception
                PopupHelper.Show(ex.Message)
            Finally
                ' The connection closes before the flag is cleared, even when a query fails.
                Try : TutupDB() : Catch : End Try
                isInternalChange = False
            End Try

            KalkulasiDetail(e.RowHandle)
            AturPosisiKolomQty()
            UpdateBarangTerjual()
            Exit Sub
        End If

        ' Changing the unit takes that unit's conversion factor and selling price, the customer's
        ' price tier first.
        If e.Column Is CLSatuan Then
            ' The lookup uses the item code already on the line. Without a matching row, the old
            ' konversi and price stay and a warning is shown.
            Try
                bukaDB()
                Using cmd As New MySqlCommand("select konversi, hjkonversi from msbarangkonversi where kodebarang = @kodebarang and satuan = @satuan and IFNULL(DLT,'0')='0' order by case when kodetingkat = @kodetingkat then 0 else 1 end limit 1", sqlConnection)
                    cmd.Parameters.AddWithValue("@kodebarang", Convert.ToString(GridView1.GetRowCellValue(e.RowHandle, "KodeBarang")))
                    cmd.Parameters.AddWithValue("@satuan", Convert.ToString(e.Value))
                    cmd.Parameters.AddWithValue("@kodetingkat", If(kodeTingkatPelanggan, ""))
                    Using rd As MySqlDataReader = cmd.ExecuteReader()
                        If rd.Read() Then
                            isInternalChange = True
                            Try
                                ' Written under the flag so that these writes do not re-enter. The
                                ' unit change then falls through to the recalculation below with
                                ' the new values.
                                GridView1.SetRowCellValue(e.RowHandle, CLKonversi, rd("konversi"))
                                GridView1.SetRowCellValue(e.RowHandle, CLHargaSatuan, rd("hjkonversi"))
                            Finally
                                isInternalChange = False
                            End Try
                        Else
                            PopupHelper.Show("Konversi tidak ada!")
                        End If
                    End Using
                End Using
            Catch ex As Exception
                PopupHelper.Show(ex.Message)
            Finally
                Try : TutupDB() : Catch : End Try
            End Try
        End If

        ' Every column that affects the line total leads to a recalculation, including Satuan
        ' after its conversion has been applied above.
        If e.Column Is CLQty OrElse e.Column Is CLSatuan OrElse e.Column Is CLHargaSatuan OrElse
           e.Column Is CLDisk1 OrElse e.Column Is CLDisk2 OrElse e.Column Is CLDisk3 OrElse
           e.Column Is CLPotongan OrElse e.Column Is CLPPN Then
            KalkulasiDetail(e.RowHandle)
        End If

        ' With the stock rule on, a quantity beyond stock is offered to a sales order and capped.
        If e.Column Is CLQty AndAlso cek1 = "1" Then
            ' This runs after the first recalculation and is followed by a second one, because the
            ' validation may change the quantity.
            ValidasiQtyTerhadapStokDanOrder(e.RowHandle)
            KalkulasiDetail(e.RowHandle)
        End If
    End Sub

    Private Sub RepositoryItemButtonEdit3_Click(sender As Object, e As EventArgs) Handles RepositoryItemButtonEdit3.Click
        ' The question names the focused line's item. Yes deletes the selected rows.
        Dim result = PopupHelper.Show("Yakin Hapus " + GridView1.GetRowCellDisplayText(GridView1.FocusedRowHandle, CLNamaBarang) + " ?",
                                      "Hapus", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If result = System.Windows.Forms.DialogResult.Yes Then
            GridView1.DeleteSelectedRows()
        End If
    End Sub

    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        ' Delete removes the focused line, with the same question as the delete button.
        If e.KeyCode = Keys.Delete AndAlso GridView1.FocusedRowHandle >= 0 AndAlso GridView1.ActiveEditor Is Nothing Then
            RepositoryItemButtonEdit3_Click(sender, EventArgs.Empty)
            e.Handled = True
        End If
    End Sub

    Private Sub GridControl1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridControl1.KeyDown
        ' PgDown starts a new line with the cursor in the barcode cell.
        If e.KeyCode = Keys.PageDown Then
            ' SuppressKeyPress stops the key from also reaching the grid's own paging.
            FokusBarcodeBarisBaru()
            e.Handled = True
            e.SuppressKeyPress = True
        End If
    End Sub

    Private Sub GridView1_MouseMove(sender As Object, e As MouseEventArgs) Handles GridView1.MouseMove
    End Sub

    Private Sub GridView1_RowDeleted(sender As Object, e As DevExpress.Data.RowDeletedEventArgs) Handles GridView1.RowDeleted
        ' Totals and the sold-items view follow each delete made by the user. They are skipped
        ' during loading and during internal writes.
        If isInternalChange OrElse loadingData Then Exit Sub
        KalkulasiTotal()
        UpdateBarangTerjual()
    End Sub

    Private Sub GridView1_RowUpdated(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowObjectEventArgs) Handles GridView1.RowUpdated
        ' A committed row updates the totals and the sold-items view, except during loading or
        ' internal writes.
        If isInternalChange OrElse loadingData Then Exit Sub
        KalkulasiTotal()
        UpdateBarangTerjual()
    End Sub

    Private Sub txtpotongan_EditValueChanged(sender As Object, e As EventArgs) Handles txtpotongan.EditValueChanged
        ' The header discount and the other costs both change the total as soon as they are
        ' edited.
        KalkulasiTotal()
    End Sub

    Private Sub txtbiayalain_EditValueChanged(sender As Object, e As EventArgs) Handles txtbiayalain.EditValueChanged
        KalkulasiTotal()
    End Sub

    ''' <summary>
    ''' A new line starts with qty 1, konversi 1 and no discounts, at the first location.
    ''' </summary>
    Private Sub GridView1_InitNewRow(sender As Object, e As DevExpress.XtraGrid.Views.Grid.InitNewRowEventArgs) Handles GridView1.InitNewRow
        GridView1.SetRowCellValue(e.RowHandle, CLQty, 1)
        GridView1.SetRowCellValue(e.RowHandle, CLKonversi, 1)
        GridView1.SetRowCellValue(e.RowHandle, CLDisk1, 0)
        GridView1.SetRowCellValue(e.RowHandle, CLDisk2, 0)
        GridView1.SetRowCellValue(e.RowHandle, CLDisk3, 0)
        GridView1.SetRowCellValue(e.RowHandle, CLPotongan, 0)

        ' The location is set only when a default exists. Otherwise the cell stays empty.
        Dim lokasiKode As String = GetDefaultLokasiKode()
        If Not String.IsNullOrEmpty(lokasiKode) Then
            GridView1.SetRowCellValue(e.RowHandle, CLLokasi, lokasiKode)
        End If
    End Sub

    Private Sub GridView1_ShownEditor(sender As Object, e As EventArgs) Handles GridView1.ShownEditor
        Dim view = TryCast(sender, DevExpress.XtraGrid.Views.Grid.GridView)
        ' The unit list is reloaded each time the Satuan editor opens, so it lists only the units
        ' of the line's item.
        If view Is Nothing OrElse view.FocusedColumn IsNot CLSatuan Then Return

        Dim editor = TryCast(view.ActiveEditor, DevExpress.XtraEditors.LookUpEdit)
        If editor Is Nothing OrElse editor.Properties Is Nothing Then Return

        ' The data source is replaced and its columns rebuilt from the units of the focused line's
        ' item, so the list changes with each line's item.
        editor.Properties.DataSource = GetSatuan(Convert.ToString(view.GetFocusedRowCellValue("KodeBarang")))
        editor.Properties.PopulateColumns()
    End Sub

    Private Sub GridView1_FocusedRowChanged(sender As Object, e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles GridView1.FocusedRowChanged
        ' Skipped while a record loads. Otherwise the sold-items view follows the focused line.
        If loadingData Then Exit Sub
        UpdateBarangTerjual()
    End Sub

End Class
