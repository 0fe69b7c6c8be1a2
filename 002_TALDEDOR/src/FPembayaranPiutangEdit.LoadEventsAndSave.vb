' Loads, edits and saves one receivable payment (kodesh), with its header in trshheader and its
' lines in trshdetail. On load, statuspembayaranpiutang decides the path: NEW draws a code and
' shows an empty table, and any other value reads the saved header and lines into the grid. In
' both paths the lookups and the setup accounts are filled first, so the saved accounts can then
' override the defaults. Grid and textbox events call hitungStatusBaris and kalkulasitotal to keep
' line status and totals current, with _updatingGrid muting them while code writes cells.
' SimpanPembayaranPiutang writes everything in one transaction.
Imports MySql.Data.MySqlClient

Partial Public Class FPembayaranPiutangEdit
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Fallback account for the header's biaya. It comes from the setup rows, or else from whatever
    ''' LookUpEdit1 shows, and the save uses it when the lookup is empty.
    ''' </summary>
    Dim kode_akun_biaya_default As String
    ''' <summary>
    ''' Fallback account for the header's potongan. It is filled the same way from LookUpEdit2.
    ''' </summary>
    Dim kode_akun_potongan_default As String
    ''' <summary>
    ''' Holds "1" with BG or "0" without. checkdenganbg refreshes it from CheckEdit1 just before
    ''' each save.
    ''' </summary>
    Dim dengan_bg As Char

    Private Sub FPembayaranPiutangEdit_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim today As DateTime
        ' Cleared on each load so that no cached entry from an earlier opening of the form carries
        ' over.
        _cacheKodeAkunDokumen.Clear()
        today = DateTime.Today
        DTBayar.DateTime = today
        ' The date filter starts on the 1st of the current month. DaysInMonth gives the last day,
        ' for example 30 for April or 29 for February in a leap year.
        DTDRTanggal.DateTime = New DateTime(today.Year, today.Month, 1)
        DTSDTanggal.DateTime = New DateTime(today.Year, today.Month, DateTime.DaysInMonth(today.Year, today.Month))
        formatAngkaTextbox()        ' ASLI
        ConfigureNominalBayarEditor()
        If statuspembayaranpiutang = "NEW" Then
            ' Draws the receipt code into TextEdit1. The save draws it again if the code was taken
            ' in the meantime.
            kodeotomatis()
            isipelanggan()
            Call isiakun()
            Call IsiAkunSetupPembayaranPiutang()
            Call pilihNotaPiutang()
            Call pilihakunBayar()
            IsiAkunKas()
            Call isiLookupRTP()
            GridControl1.DataSource = CreatePembayaranPiutangTable()
            Koneksi.ApplyGridHeaderCaps(GridView1)
        Else
            isipelanggan()
            Call isiakun()
            Call IsiAkunSetupPembayaranPiutang()
            Call pilihNotaPiutang()
            Call pilihakunBayar()
            Call IsiAkunKas()
            Call isiLookupRTP()

            Try
                ' Runs before the select below because that select reads biaya and potongan from
                ' trshheader.
                EnsureKolomBiayaHeaderPembayaranPiutang()

                Call Koneksi.bukaDB()
                Koneksi.sqlCommand.Connection = Koneksi.sqlConnection
                Koneksi.sqlCommand.CommandType = CommandType.Text
                ' IFNULL makes an empty biaya or potongan show as 0 in the textboxes.
                Koneksi.sqlCommand.CommandText = "select tanggal, keterangan, IFNULL(biaya,0) as biaya, IFNULL(potongan,0) as potongan, kodeakun, kodeakunpotongan from trshheader where kodesh = @kodesh"
                Koneksi.sqlCommand.Parameters.Clear()
                Koneksi.sqlCommand.Parameters.AddWithValue("@kodesh", TextEdit1.Text)
                Koneksi.sqlReader = Koneksi.sqlCommand.ExecuteReader
                If Koneksi.sqlReader.HasRows = True Then
                    ' Expects one header per kodesh. If more rows match, the last one read sets
                    ' the fields.
                    While Koneksi.sqlReader.Read
                        ' A null date keeps today's date, which was set at the start of the load.
                        If IsDBNull(Koneksi.sqlReader.Item("tanggal")) = False Then
                            DTBayar.EditValue = Convert.ToDateTime(Koneksi.sqlReader.Item("tanggal"))
                        End If
                        MemoEdit1.Text = Convert.ToString(Koneksi.sqlReader.Item("keterangan"))
                        TextEdit3.Text = Koneksi.sqlReader.Item("biaya").ToString()
                        TextEdit4.Text = Koneksi.sqlReader.Item("potongan").ToString()
                        ' Runs after IsiAkunSetupPembayaranPiutang, so the accounts saved on the
                        ' receipt replace the setup defaults.
                        SetLookupAkunValue(LookUpEdit1, Convert.ToString(Koneksi.sqlReader.Item("kodeakun")))
                        SetLookupAkunValue(LookUpEdit2, Convert.ToString(Koneksi.sqlReader.Item("kodeakunpotongan")))
                    End While
                End If
                Call Koneksi.TutupDB()
            Catch ex As Exception
                PopupHelper.Show(ex.Message)
                Call Koneksi.TutupDB()
                ' Leaves without loading lines or totals. The grid then shows nothing for this
                ' receipt.
                Exit Sub
            End Try

            Try
                Call Koneksi.bukaDB()
                Dim selKodeAkunBayar As String
                ' If the column exists, an empty kodeakunbayar falls back to the line's kodeakun.
                ' If it doesn't exist, kodeakun is always shown as the pay account.
                If HasKolomTable("trshdetail", "kodeakunbayar") Then
                    selKodeAkunBayar = "IFNULL(d.kodeakunbayar, d.kodeakun)"
                Else
                    selKodeAkunBayar = "d.kodeakun"
                End If
                ' Takes the first non-zero of returan, bayar, totalbayar and totalfaktur, as an
                ' absolute value. For example, returan 0 and bayar -150 give 150, because NULLIF
                ' turns the 0 into null and COALESCE moves on.
                Dim selReturnAbs As String = "ABS(COALESCE(NULLIF(d.returan,0), NULLIF(d.bayar,0), NULLIF(d.totalbayar,0), NULLIF(d.totalfaktur,0), 0))"
                ' A row counts as a return when its status is RETUR or its code starts with SR,
                ' and it shows negative in TotalBayar and NominalBayar. Invoices show totalbayar
                ' and bayar plus potongan. Bayar sums what other receipts (dlt '0') paid on the
                ' same invoice, excluding this receipt.
                Dim sSelect As String = "select d.kodesi as Kode, d.tanggal as TanggalFaktur, d.namapelanggan as Pelanggan, " &
                    "(case when upper(ifnull(d.status,''))='RETUR' or left(ifnull(d.kodesi,''),2)='SR' then (0-" & selReturnAbs & ") else d.totalbayar end) as TotalBayar, " &
                    "IFNULL((select sum(x.bayar) from trshdetail x where x.kodesi = d.kodesi and x.kodesh <> d.kodesh and IFNULL(x.dlt,'0')='0'),0) as Bayar, " &
                    "(case when upper(ifnull(d.status,''))='RETUR' or left(ifnull(d.kodesi,''),2)='SR' then (0-" & selReturnAbs & ") else ifnull(d.bayar,0)+ifnull(d.potongan,0) end) as NominalBayar, " &
                    "ifnull(d.potongan,0) as PotonganDet, " &
                    "IFNULL(NULLIF(d.kodeakun,''), @kodeakunpiutang) as KodeAkun, " & selKodeAkunBayar & " as KodeAkunBayar, " &
                    "d.status as Status " &
                    "from trshdetail d where d.kodesh = @kodesh"
                Dim da As New MySql.Data.MySqlClient.MySqlDataAdapter(sSelect, Koneksi.konek)

                ' If() guards a Nothing default before Trim. Lines with an empty kodeakun then
                ' show the piutang account from setup.
                da.SelectCommand.Parameters.AddWithValue("@kodeakunpiutang", (If(kode_akun_piutang_default, "")).Trim())
                da.SelectCommand.Parameters.AddWithValue("@kodesh", TextEdit1.Text)

                Dim DT = New DataTable()
                da.Fill(DT)

                ' An SR line whose stored amounts are all zero would show 0. Its amount is fetched
                ' again with GetReturNominalSaatEdit and written negative; only a positive result
                ' is used.
                For Each rowDt As DataRow In DT.Rows
                    Dim kodeFakturDt As String = Convert.ToString(rowDt("Kode")).Trim()
                    If kodeFakturDt.StartsWith("SR", StringComparison.OrdinalIgnoreCase) Then
                        Dim nominalDt As Decimal = toDecimal(rowDt("NominalBayar"))
                        Dim totalBayarDt As Decimal = toDecimal(rowDt("TotalBayar"))
                        If nominalDt = 0 AndAlso totalBayarDt = 0 Then
                            Dim realReturnDt As Decimal = GetReturNominalSaatEdit(kodeFakturDt)
                            If realReturnDt > 0 Then
                                rowDt("TotalBayar") = -realReturnDt
                                rowDt("NominalBayar") = -realReturnDt
                            End If
                        End If
                    End If
                Next

                ' The table read from the database becomes the grid source directly. Column names
                ' from the select (Kode, TotalBayar, Bayar, NominalBayar and so on) must match the
                ' grid columns.
                GridControl1.DataSource = DT
                Koneksi.ApplyGridHeaderCaps(GridView1)
                GridView1.Columns("TanggalFaktur").DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                GridView1.Columns("TanggalFaktur").DisplayFormat.FormatString = "dd-MM-yyyy"

                GridView1.Columns("TotalBayar").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                GridView1.Columns("TotalBayar").DisplayFormat.FormatString = "N2"

                GridView1.Columns("Bayar").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                GridView1.Columns("Bayar").DisplayFormat.FormatString = "N2"

                GridView1.Columns("NominalBayar").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                GridView1.Columns("NominalBayar").DisplayFormat.FormatString = "N2"

                GridView1.BestFitColumns()
                ' Recomputes the status of every line after load, before the totals are calculated
                ' further down.
                HitungUlangStatusSemuaBaris()

                Call Koneksi.TutupDB()
            Catch ex As Exception
                PopupHelper.Show(ex.Message)
                Call Koneksi.TutupDB()
                Exit Sub
            End Try
            Call kalkulasitotal()
        End If
    End Sub

    ''' <summary>
    ''' Reads the cash account set up for KASIR. New grid rows take it as their default pay account
    ''' in InitNewRow.
    ''' </summary>
    Sub IsiAkunKas()
        Try
            Call Koneksi.bukaDB()
            Koneksi.sqlCommand.Connection = Koneksi.sqlConnection
            Koneksi.sqlCommand.CommandType = CommandType.Text
            Koneksi.sqlCommand.CommandText = "select kodeakun from mssetupakun where form = 'KASIR' and deskripsi = 'KODE AKUN TUNAI'"
            Koneksi.sqlReader = Koneksi.sqlCommand.ExecuteReader
            If Koneksi.sqlReader.HasRows = True Then
                While Koneksi.sqlReader.Read
                    ' The last matching row wins. On error the method shows the message, and
                    ' kode_akun_kas keeps its earlier value.
                    kode_akun_kas = Convert.ToString(Koneksi.sqlReader.Item("kodeakun"))
                End While
            End If
            Call Koneksi.TutupDB()
        Catch ex As Exception
            PopupHelper.Show(ex.Message)
            Call Koneksi.TutupDB()
        End Try
    End Sub

    ''' <summary>
    ''' Fills the three default accounts and sets the biaya and potongan lookups from the PEMBAYARAN
    ''' PIUTANG setup rows. The load calls it after isiakun in both paths.
    ''' </summary>
    Public Sub IsiAkunSetupPembayaranPiutang()
        Try
            kode_akun_biaya_default = ""
            kode_akun_potongan_default = ""
            ' The piutang account from setup. The load query uses it as KodeAkun for lines saved
            ' without one.
            kode_akun_piutang_default = Koneksi.GetSetupAkun("PENJUALAN", "KODE AKUN BAYAR", "")

            ' A MySQL connection allows only one open reader at a time, so a shared reader still
            ' open is closed before this one is opened.
            If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then
                sqlReader.Close()
            End If

            Call Koneksi.bukaDB()

            ' Form and description are compared trimmed and uppercased, so case and spaces in the
            ' setup table don't matter.
            Dim setupSql As String = "select upper(trim(deskripsi)) as deskripsi, trim(kodeakun) as kodeakun from mssetupakun where upper(trim(form)) = 'PEMBAYARAN PIUTANG' and upper(trim(deskripsi)) in ('KODE AKUN BIAYA','KODE AKUN POTONGAN')"
            Using cmd As New MySql.Data.MySqlClient.MySqlCommand(setupSql, sqlConnection)
                sqlReader = cmd.ExecuteReader
                If sqlReader.HasRows = True Then
                    While sqlReader.Read
                        Dim deskripsi As String = sqlReader.Item("deskripsi").ToString().Trim().ToUpperInvariant()
                        Dim kodeAkun As String = sqlReader.Item("kodeakun").ToString()

                        ' Any other description is ignored. If a description appears twice, the
                        ' last row read wins.
                        If deskripsi = "KODE AKUN BIAYA" Then
                            kode_akun_biaya_default = kodeAkun
                            SetLookupAkunValue(LookUpEdit1, kodeAkun)
                        ElseIf deskripsi = "KODE AKUN POTONGAN" Then
                            kode_akun_potongan_default = kodeAkun
                            SetLookupAkunValue(LookUpEdit2, kodeAkun)
                        End If
                    End While
                End If
            End Using

            ' When the setup has no row, the default becomes whatever the lookup already shows.
            ' That value may be empty.
            If String.IsNullOrWhiteSpace(kode_akun_biaya_default) Then
                kode_akun_biaya_default = Convert.ToString(LookUpEdit1.EditValue).Trim()
            End If
            If String.IsNullOrWhiteSpace(kode_akun_potongan_default) Then
                kode_akun_potongan_default = Convert.ToString(LookUpEdit2.EditValue).Trim()
            End If

            Call Koneksi.TutupDB()
        Catch ex As Exception
            ' Errors only close the connection, with no message. The defaults then keep what was
            ' set before the failing step, possibly the empty strings from the start.
            Call Koneksi.TutupDB()
        End Try
    End Sub

    ''' <summary>
    ''' Must run before the header is written, because the save stores dengan_bg and decides the BG
    ''' row from it.
    ''' </summary>
    Sub checkdenganbg()
        If CheckEdit1.Checked = True Then
            'dengan bg
            dengan_bg = "1"
        Else
            'tanpa bg
            dengan_bg = "0"
        End If
    End Sub

    Private Sub GridView1_CellValueChanged(sender As Object, e As DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs) Handles GridView1.CellValueChanged
        ' Cells written by code (InitNewRow sets the flag) must not trigger row filling or
        ' recalculation.
        If _updatingGrid Then Return
        ' A code picked in the Kode column fills the rest of the row from the invoice or return.
        If e.Column Is colKode Then PopulatePiutangRowByKode(e.RowHandle, Convert.ToString(e.Value))
        ' Recomputes this row's status, then the totals, so the footer follows every edit.
        hitungStatusBaris(e.RowHandle)
        kalkulasitotal()
    End Sub

    ''' <summary>
    ''' Defaults for a row the user adds: the chosen customer's name, zero amounts, the cash account
    ''' from IsiAkunKas and status KREDIT.
    ''' </summary>
    Private Sub GridView1_InitNewRow(sender As Object, e As DevExpress.XtraGrid.Views.Grid.InitNewRowEventArgs) Handles GridView1.InitNewRow
        _updatingGrid = True
        Try
            GridView1.SetRowCellValue(e.RowHandle, colPelanggan, SearchLookUpEdit1.Text)
            GridView1.SetRowCellValue(e.RowHandle, colTotalBayar, 0D)
            GridView1.SetRowCellValue(e.RowHandle, colBayar, 0D)
            GridView1.SetRowCellValue(e.RowHandle, colNominalBayar, 0D)
            GridView1.SetRowCellValue(e.RowHandle, colKodeAkunBayar, kode_akun_kas)
            GridView1.SetRowCellValue(e.RowHandle, colStatus, "KREDIT")
        Finally
            _updatingGrid = False
        End Try
    End Sub

    Private Sub GridView1_RowDeleted(sender As Object, e As DevExpress.Data.RowDeletedEventArgs) Handles GridView1.RowDeleted
        kalkulasitotal()
    End Sub

    Private Sub GridView1_RowUpdated(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowObjectEventArgs) Handles GridView1.RowUpdated
        hitungStatusBaris(e.RowHandle)
        kalkulasitotal()
    End Sub

    ''' <summary>
    ''' The Hapus button removes its row. On the empty new row there is nothing to remove, so it
    ''' opens the list of open receivables (FLISTPIUTANG), which adds the picked invoice here.
    ''' </summary>
    Private Sub RepositoryItemButtonEdit1_Click(sender As Object, e As EventArgs) Handles RepositoryItemButtonEdit1.Click
        Dim rowHandle As Integer = GridView1.FocusedRowHandle
        ' A negative handle (the new-item row or no focus) counts as an empty code and opens the
        ' list instead of deleting.
        Dim kode As String = If(rowHandle < 0, "", Convert.ToString(GridView1.GetRowCellValue(rowHandle, colKode)).Trim())
        If kode = "" Then
            FLISTPIUTANG.ShowDialog(Me)
            Return
        End If
        If PopupHelper.Show("Yakin Hapus " & kode & " ?", "Hapus", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            ' The totals are recalculated after the row is gone, so the deleted amount drops out
            ' of the footer.
            GridView1.DeleteRow(rowHandle)
            kalkulasitotal()
        End If
    End Sub

    Private Sub SearchLookUpEdit1_EditValueChanged(sender As Object, e As EventArgs) Handles SearchLookUpEdit1.EditValueChanged
        ' The lookup of the Kode column lists the chosen customer's invoices and returns.
        pilihNotaPiutang()
    End Sub

    ''' <summary>
    ''' With RTP ticked the lines come from the chosen RTP, otherwise from the customer's open
    ''' invoices and returns in the date range.
    ''' </summary>
    Private Sub SimpleButton1_Click(sender As Object, e As EventArgs) Handles SimpleButton1.Click
        ' RTP mode skips the customer check, because its lines come from the RTP.
        If CheckEdit2.Checked Then
            loadDataDariRTP()
            Exit Sub
        End If
        If SearchLookUpEdit1.EditValue Is Nothing OrElse String.IsNullOrWhiteSpace(SearchLookUpEdit1.EditValue.ToString()) Then
            PopupHelper.Show("Pilih pelanggan terlebih dahulu.")
            Exit Sub
        End If
        ' Fills the grid from the chosen customer and the date range.
        isiGridByFilter()
    End Sub

    Private Sub SimpleButtonDistribusi_Click(sender As Object, e As EventArgs) Handles SimpleButtonDistribusi.Click
        distribusiNominalBayar()
    End Sub

    Private Sub TextEdit3_EditValueChanged(sender As Object, e As EventArgs) Handles TextEdit3.EditValueChanged
        kalkulasitotal()
    End Sub

    Private Sub TextEdit4_EditValueChanged(sender As Object, e As EventArgs) Handles TextEdit4.EditValueChanged
        kalkulasitotal()
    End Sub

    Private Sub SimpleButton2_Click(sender As Object, e As EventArgs) Handles SimpleButton2.Click
        ' Shows the journal of this receipt, found by its code in trshheader.kodesh.
        Koneksi.ShowJurnalTransaksiForm(Me, TextEdit1.Text, "trshheader", "kodesh")
    End Sub

    ''' <summary>
    ''' Prints the saved receipt with the print form of FLISTPEMBAYARANPIUTANG (kodeprint).
    ''' </summary>
    Private Sub SimpleButton3_Click(sender As Object, e As EventArgs) Handles SimpleButton3.Click
        ' Only a receipt already in the database can be printed. kodeprint passes its code to the
        ' print form.
        If Not IsPembayaranPiutangTersimpan(TextEdit1.Text.Trim()) Then
            PopupHelper.Show("Simpan pembayaran terlebih dahulu.")
            Exit Sub
        End If
        kodeprint = TextEdit1.Text.Trim()
        FCETAKPEMBAYARAN.ShowDialog()
    End Sub

    Private Sub SimpleButton4_Click(sender As Object, e As EventArgs) Handles SimpleButton4.Click
        If MsgBox("Yakin Ingin Keluar Dari Pembayaran Piutang?", MsgBoxStyle.YesNo, "Exit") = vbYes Then Me.Close()
    End Sub

    ''' <summary>
    ''' After a new receipt the form is cleared for the next one; an edited receipt stays open.
    ''' </summary>
    Private Sub SimpleButton5_Click(sender As Object, e As EventArgs) Handles SimpleButton5.Click
        ' Commits the cell being typed and the current row to the data source, so the save reads
        ' the latest values.
        GridView1.CloseEditor()
        GridView1.UpdateCurrentRow()
        If Not SimpanPembayaranPiutang() Then Exit Sub
        PopupHelper.Show("Pembayaran piutang " & TextEdit1.Text & " tersimpan.")
        RefreshListPembayaranPiutang()
        If statuspembayaranpiutang = "NEW" Then
            ' Prepares a fresh receipt and an empty grid, so the next entry starts from nothing.
            SiapkanInvoiceBaru()
            GridControl1.DataSource = CreatePembayaranPiutangTable()
        Else
            ' An edited receipt stays open with its totals recomputed.
            kalkulasitotal()
        End If
    End Sub

    ''' <summary>
    ''' Writes header, lines, the BG row and the invoices' paid status in one transaction; an
    ''' existing code has its lines replaced. The journal needs no rows of its own: vwdsrakuntansishn
    ''' reads it from these rows (lines credit kodeakun with bayar, cash is debited on kodeakunbayar
    ''' net of the header's biaya and potongan, which are debited on kodeakun and kodeakunpotongan).
    ''' A line's bayar is what it settles of its invoice; a return line carries the part of the
    ''' return it uses negative in bayar and positive in returan, which is how the free remainder
    ''' of a return is counted.
    ''' </summary>
    Private Function SimpanPembayaranPiutang() As Boolean
        ' Checks that fail return False before any database write.
        If SearchLookUpEdit1.EditValue Is Nothing OrElse String.IsNullOrWhiteSpace(SearchLookUpEdit1.EditValue.ToString()) Then
            PopupHelper.Show("Pilih pelanggan terlebih dahulu.")
            Return False
        End If
        Dim tanggal As Date = GetTanggalBayarValue()
        ' A date in a closed period stops the save.
        If Not EnsureTransaksiPeriodeTerbuka(tanggal, "Pembayaran Piutang") Then Return False

        ' Amounts above what is open are cut back, as when they are typed.
        HitungUlangStatusSemuaBaris()
        ' subtotal sums NominalBayar over coded lines, with returns negative. For example, an
        ' invoice line of 1,000 and a return of -200 give 800.
        Dim subtotal As Decimal = 0D
        Dim adaNota As Boolean = False
        For i As Integer = 0 To GridView1.DataRowCount - 1
            If Convert.ToString(GridView1.GetRowCellValue(i, colKode)).Trim() = "" Then Continue For
            Dim nominal As Decimal = toDecimal(GridView1.GetRowCellValue(i, colNominalBayar))
            subtotal += nominal
            ' At least one coded line must have a non-zero amount; zero lines are skipped when
            ' writing.
            If nominal <> 0D Then adaNota = True
        Next
        If Not adaNota Then
            PopupHelper.Show("Belum ada nota yang dibayar.")
            Return False
        End If
        If Not NormalisasiKodeAkunSebelumSimpan() Then Return False
        ' An RTP counts only while CheckEdit2 is ticked, and it must not already be used by
        ' another payment.
        Dim kodeRtp As String = If(CheckEdit2.Checked, GetSelectedKodeRtp(), "")
        If kodeRtp <> "" AndAlso Not ValidasiRtpMasihBisaDipakai(kodeRtp) Then
            PopupHelper.Show("RTP tersebut sudah dipakai di pelunasan lain.")
            Return False
        End If
        ' A new receipt never overwrites a saved one: a code taken meanwhile is drawn again.
        If statuspembayaranpiutang = "NEW" AndAlso IsPembayaranPiutangTersimpan(TextEdit1.Text) Then
            kodeotomatis()
            If IsPembayaranPiutangTersimpan(TextEdit1.Text) Then
                PopupHelper.Show("Nomor pembayaran " & TextEdit1.Text & " sudah dipakai.")
                Return False
            End If
        End If
        EnsureKolomBiayaHeaderPembayaranPiutang()

        checkdenganbg()
        Dim biaya As Decimal = toDecimal(TextEdit3.EditValue)
        Dim potongan As Decimal = toDecimal(TextEdit4.EditValue)
        ' Cash received is net of costs and discount. For example, 800 - 10 biaya - 40 potongan =
        ' 750, which is stored as bayar and as the BG nominal.
        Dim bayarTotal As Decimal = subtotal - biaya - potongan
        ' Column checks decide which detail insert is used and whether a BG row is written.
        Dim punyaKodeAkunBayar As Boolean = HasKolomTable("trshdetail", "kodeakunbayar")
        Dim punyaBg As Boolean = HasKolomTable("trbgmasuk", "kodesh")
        Dim kodeSh As String = TextEdit1.Text.Trim()
        Dim kodeAkunBg As String = ""
        Dim trans As MySqlTransaction = Nothing

        Try
            bukaDB()
            ' Every command below runs on this transaction, so any error undoes the whole save.
            trans = sqlConnection.BeginTransaction()

            ' Invoices of the lines saved before, so one removed while editing gets its status back.
            Dim kodeNota As New List(Of String)
            Using cmd As New MySqlCommand("select distinct kodesi from trshdetail where kodesh=@kodesh", sqlConnection, trans)
                cmd.Parameters.AddWithValue("@kodesh", kodeSh)
                Using rd As MySqlDataReader = cmd.ExecuteReader()
                    While rd.Read()
                        kodeNota.Add(Convert.ToString(rd(0)))
                    End While
                End Using
            End Using

            Dim adaHeader As Boolean
            Using cmd As New MySqlCommand("select count(*) from trshheader where kodesh=@kodesh", sqlConnection, trans)
                cmd.Parameters.AddWithValue("@kodesh", kodeSh)
                adaHeader = Convert.ToInt32(cmd.ExecuteScalar()) > 0
            End Using
            ' Updates an existing header and inserts a missing one. The collector is taken from
            ' the RTP's kodesales; with no RTP the subquery finds no row and collector is null.
            ' DLT='0' makes the header live again.
            Dim sqlHeader As String = If(adaHeader,
                "update trshheader set tanggal=@tanggal, tanggaledit=now(), subtotal=@subtotal, biaya=@biaya, potongan=@potongan, bayar=@bayar, kodeakun=@kodeakun, kodeakunpotongan=@kodeakunpotongan, denganbg=@denganbg, kodedivisi=@kodedivisi, keterangan=@keterangan, koderute=@koderute, collector=(select kodesales from trrtpheader where kodertp=@koderute limit 1), DLT='0' where kodesh=@kodesh",
                "insert into trshheader(kodesh, tanggal, tanggalcreated, tanggaledit, subtotal, biaya, potongan, bayar, kodeakun, kodeakunpotongan, denganbg, kodedivisi, keterangan, koderute, collector, DLT) values(@kodesh, @tanggal, now(), now(), @subtotal, @biaya, @potongan, @bayar, @kodeakun, @kodeakunpotongan, @denganbg, @kodedivisi, @keterangan, @koderute, (select kodesales from trrtpheader where kodertp=@koderute limit 1), '0')")
            Using cmd As New MySqlCommand(sqlHeader, sqlConnection, trans)
                cmd.Parameters.AddWithValue("@kodesh", kodeSh)
                cmd.Parameters.AddWithValue("@tanggal", tanggal)
                cmd.Parameters.AddWithValue("@subtotal", subtotal)
                cmd.Parameters.AddWithValue("@biaya", biaya)
                cmd.Parameters.AddWithValue("@potongan", potongan)
                cmd.Parameters.AddWithValue("@bayar", bayarTotal)
                ' GetLookupKodeAkun is given the setup default as its fallback for each lookup.
                cmd.Parameters.AddWithValue("@kodeakun", GetLookupKodeAkun(LookUpEdit1, kode_akun_biaya_default))
                cmd.Parameters.AddWithValue("@kodeakunpotongan", GetLookupKodeAkun(LookUpEdit2, kode_akun_potongan_default))
                cmd.Parameters.AddWithValue("@denganbg", Convert.ToString(dengan_bg))
                ' The division is the caption shown on the main form.
                cmd.Parameters.AddWithValue("@kodedivisi", Form1.DIVISI.Caption)
                cmd.Parameters.AddWithValue("@keterangan", MemoEdit1.Text)
                cmd.Parameters.AddWithValue("@koderute", If(kodeRtp = "", CObj(DBNull.Value), kodeRtp))
                cmd.ExecuteNonQuery()
            End Using

            ' The saved lines are deleted and written again from the grid, so lines removed while
            ' editing disappear.
            Using cmd As New MySqlCommand("delete from trshdetail where kodesh=@kodesh", sqlConnection, trans)
                cmd.Parameters.AddWithValue("@kodesh", kodeSh)
                cmd.ExecuteNonQuery()
            End Using
            Dim sqlDetail As String = If(punyaKodeAkunBayar,
                "insert into trshdetail(kodesh, kodesi, tanggal, namapelanggan, totalfaktur, returan, totalbayar, potongan, bayar, kodeakun, kodeakunbayar, status, ID, DLT) values(@kodesh, @kodesi, @tanggal, @namapelanggan, @totalfaktur, @returan, @totalbayar, 0, @bayar, @kodeakun, @kodeakunbayar, @status, @id, '0')",
                "insert into trshdetail(kodesh, kodesi, tanggal, namapelanggan, totalfaktur, returan, totalbayar, potongan, bayar, kodeakun, status, ID, DLT) values(@kodesh, @kodesi, @tanggal, @namapelanggan, @totalfaktur, @returan, @totalbayar, 0, @bayar, @kodeakun, @status, @id, '0')")
            For i As Integer = 0 To GridView1.DataRowCount - 1
                Dim kodeSi As String = Convert.ToString(GridView1.GetRowCellValue(i, colKode)).Trim()
                Dim nominal As Decimal = toDecimal(GridView1.GetRowCellValue(i, colNominalBayar))
                ' Lines without a code or with a zero amount are not saved.
                If kodeSi = "" OrElse nominal = 0D Then Continue For
                Dim retur As Boolean = IsReturPiutangRow(i)
                Dim kodeAkunBayar As String = Convert.ToString(GridView1.GetRowCellValue(i, colKodeAkunBayar)).Trim()
                ' The BG account is the pay account of the first invoice line. If every line is a
                ' return, it stays empty.
                If kodeAkunBg = "" AndAlso Not retur Then kodeAkunBg = kodeAkunBayar
                Dim pelanggan As String = Convert.ToString(GridView1.GetRowCellValue(i, colPelanggan)).Trim()
                Dim tanggalFaktur As Date = FPembayaranHutangEdit2.KeTanggal(GridView1.GetRowCellValue(i, colTanggalFaktur), tanggal)
                Dim totalFaktur As Decimal = toDecimal(GridView1.GetRowCellValue(i, colTotalBayar))

                Using cmd As New MySqlCommand(sqlDetail, sqlConnection, trans)
                    cmd.Parameters.AddWithValue("@kodesh", kodeSh)
                    cmd.Parameters.AddWithValue("@kodesi", kodeSi)
                    cmd.Parameters.AddWithValue("@tanggal", tanggalFaktur)
                    cmd.Parameters.AddWithValue("@namapelanggan", If(pelanggan = "", SearchLookUpEdit1.Text, pelanggan))
                    ' For a return with grid TotalBayar -500 and NominalBayar -300, the row stores
                    ' totalfaktur 500, returan 300, totalbayar -300 and bayar -300. Invoices store
                    ' returan 0. Line potongan is always 0, because the discount sits on the
                    ' header.
                    cmd.Parameters.AddWithValue("@totalfaktur", If(retur, Math.Abs(totalFaktur), totalFaktur))
                    cmd.Parameters.AddWithValue("@returan", If(retur, Math.Abs(nominal), 0D))
                    cmd.Parameters.AddWithValue("@totalbayar", If(retur, nominal, totalFaktur))
                    cmd.Parameters.AddWithValue("@bayar", nominal)
                    cmd.Parameters.AddWithValue("@kodeakun", Convert.ToString(GridView1.GetRowCellValue(i, colKodeAkun)).Trim())
                    If punyaKodeAkunBayar Then cmd.Parameters.AddWithValue("@kodeakunbayar", kodeAkunBayar)
                    cmd.Parameters.AddWithValue("@status", If(retur, "RETUR", Convert.ToString(GridView1.GetRowCellValue(i, colStatus))))
                    ' The ID joins kodesi, kodesh and the grid row index. For example, X1, Y9 and
                    ' row 2 give X1Y9-2, and skipped rows leave gaps in the numbering.
                    cmd.Parameters.AddWithValue("@id", kodeSi & kodeSh & "-" & i.ToString())
                    cmd.ExecuteNonQuery()
                End Using
                ' Whatever remains in kodeNota afterwards are invoices dropped from this receipt.
                kodeNota.Remove(kodeSi)
            Next

            ' Runs on the same transaction, so it sees the lines just written.
            UpdateStatusPiutangTerpakai(trans)
            ' Invoices no longer in this receipt: KREDIT while vwlistpiutang still lists them open.
            For Each kodeSi As String In kodeNota
                ' Returns have no trsiheader status to reset.
                If kodeSi.StartsWith("SR", StringComparison.OrdinalIgnoreCase) Then Continue For
                Dim masihTerbuka As Boolean
                ' The view is read on the same connection and transaction, so it already reflects
                ' this save's lines.
                Using cmd As New MySqlCommand("select count(*) from vwlistpiutang where KodeSi=@kodesi", sqlConnection, trans)
                    cmd.Parameters.AddWithValue("@kodesi", kodeSi)
                    masihTerbuka = Convert.ToInt32(cmd.ExecuteScalar()) > 0
                End Using
                Using cmd As New MySqlCommand("update trsiheader set status=@status, tanggaledit=now() where kodesi=@kodesi", sqlConnection, trans)
                    cmd.Parameters.AddWithValue("@status", If(masihTerbuka, "KREDIT", "LUNAS"))
                    cmd.Parameters.AddWithValue("@kodesi", kodeSi)
                    cmd.ExecuteNonQuery()
                End Using
            Next

            ' The giro (BG) of this receipt carries the receipt code (kodesh), which is also its
            ' number since the form takes none; one already cleared (LUNAS) stays as it is.
            If punyaBg Then
                ' A BG already LUNAS is kept. Any other BG of this receipt is removed and may be
                ' inserted again below.
                Using cmd As New MySqlCommand("delete from trbgmasuk where kodesh=@kodesh and upper(ifnull(status,''))<>'LUNAS'", sqlConnection, trans)
                    cmd.Parameters.AddWithValue("@kodesh", kodeSh)
                    cmd.ExecuteNonQuery()
                End Using
                If dengan_bg = "1" Then
                    ' The insert runs only when no BG has kodebg equal to this kodesh, so a kept
                    ' LUNAS one blocks a second. The due date is the payment date and the nominal
                    ' is the net cash.
                    Using cmd As New MySqlCommand("insert into trbgmasuk(kodebg, kodesh, dari, tanggalcreated, tanggaljatuhtempo, nominal, kodeakun, status, dlt) select @kodesh, @kodesh, @dari, @tanggal, @tanggal, @nominal, @kodeakun, 'KREDIT', '0' from dual where not exists (select 1 from trbgmasuk where kodebg=@kodesh)", sqlConnection, trans)
                        cmd.Parameters.AddWithValue("@kodesh", kodeSh)
                        cmd.Parameters.AddWithValue("@dari", SearchLookUpEdit1.Text)
                        cmd.Parameters.AddWithValue("@tanggal", tanggal)
                        cmd.Parameters.AddWithValue("@nominal", bayarTotal)
                        cmd.Parameters.AddWithValue("@kodeakun", kodeAkunBg)
                        cmd.ExecuteNonQuery()
                    End Using
                End If
            End If

            trans.Commit()
            Return True
        Catch ex As Exception
            ' Rollback has its own Try so that a rollback failure can't hide the original error
            ' message.
            Try
                If trans IsNot Nothing Then trans.Rollback()
            Catch
            End Try
            PopupHelper.Show("Gagal simpan: " & ex.Message)
            Return False
        Finally
            ' The connection is closed on success and on failure alike.
            TutupDB()
        End Try
    End Function

End Class
