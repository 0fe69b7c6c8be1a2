' Loads, edits and saves one supplier payable payment, identified by the code in TextEdit1. On
' load, a new payment starts from an empty grid. An existing one is read back from trphheader and
' trphdetail, with return lines turned negative and each line's LUNAS/KREDIT status recomputed.
' Grid events keep line status and totals current through hitungStatusBaris and kalkulasitotal,
' and the _updatingGrid flag stops cells set by code from re-entering those handlers.
' SimpanPembayaranHutang writes everything in one transaction: header, replaced lines, invoice
' paid status, used returns and the BG row. It leans on shared state:
' sqlConnection/sqlCommand/sqlReader, kode_akun_kas, dengan_bg and statuspembayaranhutang.
Imports MySql.Data.MySqlClient

Partial Public Class FPembayaranHutangEdit2
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Holds "1" when CheckEdit1 is ticked and "0" otherwise. It is only set by checkdenganbg,
    ''' which the save calls right before it decides whether to insert a BG row.
    ''' </summary>
    Dim dengan_bg As Char

    ''' <summary>
    ''' Fills the lookup sources before any stored value is read. In edit mode, the setup accounts
    ''' from IsiAkunSetupPembayaranHutang are applied first, and the header's own
    ''' kodeakun/kodeakunpotongan then overwrite them.
    ''' </summary>
    Private Sub FPembayaranHutangEdit2_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Dim dtmskrg As Date
        dtmskrg = Date.Today
        DTBayar.DateTime = dtmskrg
        ' The filter range is the whole current month: a 30-day month ends on day 30, and February
        ' in a leap year ends on day 29.
        DTDRTanggal.DateTime = New Date(dtmskrg.Year, dtmskrg.Month, 1)
        DTSDTanggal.DateTime = New Date(dtmskrg.Year, dtmskrg.Month, Date.DaysInMonth(dtmskrg.Year, dtmskrg.Month))
        formatAngkaTextbox()
        ConfigureNominalBayarEditor()
        ' Any status other than "NEW" means an existing payment whose code is already in
        ' TextEdit1. Only a new payment draws a code with kodeotomatis.
        If statuspembayaranhutang = "NEW" Then
            kodeotomatis()
            isisupplier()
            isiakun()
            IsiAkunSetupPembayaranHutang()
            pilihnota()
            pilihakunBayar()
            IsiAkunKas()
            ' A new payment gets an empty bound table; rows arrive through the Kode lookup,
            ' FLISTHUTANG or isiGridByFilter.
            GridControl1.DataSource = CreatePembayaranHutangTable()
            Koneksi.ApplyGridHeaderCaps(GridView1)
        Else
            isisupplier()
            isiakun()
            IsiAkunSetupPembayaranHutang()
            pilihnota()
            pilihakunBayar()
            IsiAkunKas()
            'tampilkan data
            Try
                bukaDB()
                Dim tglph As Date
                sqlCommand.Connection = sqlConnection
                sqlCommand.CommandType = CommandType.Text
                ' The shared sqlCommand is reused by other methods, so its parameters are cleared
                ' both before binding @kodeph and again after the reader opens.
                sqlCommand.Parameters.Clear()
                sqlCommand.CommandText = "select tanggal, keterangan, potongan, kodeakun, kodeakunpotongan from trphheader where kodeph = @kodeph"
                sqlCommand.Parameters.AddWithValue("@kodeph", TextEdit1.Text)
                sqlReader = sqlCommand.ExecuteReader
                sqlCommand.Parameters.Clear()

                ' If several header rows matched, the values of the last one read stay on the
                ' form.
                If sqlReader.HasRows Then
                    While sqlReader.Read
                        If Not IsDBNull(sqlReader.Item("tanggal")) Then
                            tglph = Convert.ToDateTime(sqlReader.Item("tanggal"))
                            DTBayar.EditValue = tglph
                        End If
                        MemoEdit1.Text = Convert.ToString(sqlReader.Item("keterangan"))
                        ' The header's potongan is the payment cost (biaya) shown in TextEdit3;
                        ' the save writes TextEdit3 back into this column.
                        TextEdit3.Text = sqlReader.Item("potongan").ToString
                        SetLookupAkunValue(LookUpEdit1, Convert.ToString(sqlReader.Item("kodeakun")))
                        SetLookupAkunValue(LookUpEdit2, Convert.ToString(sqlReader.Item("kodeakunpotongan")))
                    End While
                End If
                TutupDB()
            Catch ex As Exception
                PopupHelper.Show(ex.Message)
                TutupDB()
                Exit Sub
            End Try

            Try
                bukaDB()
                ' Older tables may lack kodeakunbayar; then the line's kodeakun doubles as its
                ' payment account, as it also does where kodeakunbayar is NULL.
                Dim kolomKodeAkunBayar = If(HasKolomTable("trphdetail", "kodeakunbayar"), "IFNULL(d.kodeakunbayar, d.kodeakun)", "d.kodeakun")
                ' Picks the first non-zero of returan, bayar, totalbayar and totalfaktur, as an
                ' absolute value. For example, returan 0 and bayar -150 give 150, which the case
                ' expressions below negate to -150.
                Dim valueBayarSign = "ABS(COALESCE(NULLIF(d.returan,0), NULLIF(d.bayar,0), NULLIF(d.totalbayar,0), NULLIF(d.totalfaktur,0), 0))"
                Dim qdetail As String
                ' Return lines (status RETUR or a code starting "PR") get negative TotalBayar and
                ' NominalBayar. Bayar sums what other, non-deleted payments settled on the same
                ' invoice, excluding this payment so its own amount is not counted twice.
                qdetail = "select d.kodepi as Kode, d.tanggal as TanggalFaktur, d.namasupplier as Supplier, " & _
                          "(case when upper(ifnull(d.status,''))='RETUR' or left(ifnull(d.kodepi,''),2)='PR' then (0-" & valueBayarSign & ") else d.totalbayar end) as TotalBayar, " & _
                          "IFNULL((select IFNULL(NULLIF(p.kodeasli,''), d.kodepi) from vwpiheader p where p.kodepi = d.kodepi limit 1), d.kodepi) as KodeAsli, " & _
                          "IFNULL((select sum(x.bayar) from trphdetail x where x.kodepi = d.kodepi and x.kodeph <> d.kodeph and IFNULL(x.dlt,'0')='0'),0) as Bayar, " & _
                          "(case when upper(ifnull(d.status,''))='RETUR' or left(ifnull(d.kodepi,''),2)='PR' then (0-" & valueBayarSign & ") else d.bayar end) as NominalBayar, " & _
                          "IFNULL(d.potongan,0) as PotonganDet, " & _
                          "d.kodeakun as KodeAkun, " & kolomKodeAkunBayar & " as KodeAkunBayar, d.status as Status " & _
                          "from trphdetail d where d.kodeph = @kodeph"
                Dim adapterDet As New MySqlDataAdapter(qdetail, Koneksi.konek)
                ' The adapter runs on Koneksi.konek rather than the shared sqlConnection.
                adapterDet.SelectCommand.Parameters.AddWithValue("@kodeph", TextEdit1.Text)
                Dim dtdet As New DataTable
                adapterDet.Fill(dtdet)

                ' Normalisasi baris retur agar nominal retur selalu negatif (seperti transaksi retur manual)
                For Each rowR As DataRow In dtdet.Rows
                    ' A PR line whose stored amounts were all zero gets its amount from
                    ' GetReturNominalSaatEdit. Only a positive result is used; for example, 200
                    ' becomes -200 in both columns.
                    Dim kodePIRetur As String = Convert.ToString(rowR("Kode")).Trim()
                    If kodePIRetur.StartsWith("PR", StringComparison.OrdinalIgnoreCase) Then
                        Dim nominalKolom As Decimal = toDecimal(rowR("NominalBayar"))
                        Dim totalKolom As Decimal = toDecimal(rowR("TotalBayar"))
                        If nominalKolom = 0D AndAlso totalKolom = 0D Then
                            Dim nominalRetur As Decimal = GetReturNominalSaatEdit(kodePIRetur)
                            If nominalRetur > 0D Then
                                rowR("TotalBayar") = 0D - nominalRetur
                                rowR("NominalBayar") = 0D - nominalRetur
                            End If
                        End If
                    End If
                Next

                ' Return lines are marked RETUR and skip the cap. Every other line is capped to
                ' what is still open, sisa = TotalBayar - Bayar, floored at 0. Example: total
                ' 1000, paid elsewhere 300, nominal 800 is cut to 700 and becomes LUNAS, while
                ' nominal 500 stays KREDIT. A line with nothing open and nominal 0 counts as
                ' LUNAS.
                For Each rowStatus As DataRow In dtdet.Rows
                    Dim kodePIRow As String = Convert.ToString(rowStatus("Kode")).Trim()
                    If kodePIRow.StartsWith("PR", StringComparison.OrdinalIgnoreCase) OrElse String.Equals(Convert.ToString(rowStatus("Status")).Trim(), "RETUR", StringComparison.OrdinalIgnoreCase) Then
                        rowStatus("Status") = "RETUR"
                        Continue For
                    End If

                    Dim totalBayar As Decimal = toDecimal(rowStatus("TotalBayar"))
                    Dim bayar As Decimal = toDecimal(rowStatus("Bayar"))
                    Dim sisaBayar As Decimal = totalBayar - bayar
                    If sisaBayar < 0D Then sisaBayar = 0D
                    Dim nominal As Decimal = toDecimal(rowStatus("NominalBayar"))
                    If nominal > sisaBayar Then
                        nominal = sisaBayar
                        rowStatus("NominalBayar") = nominal
                    End If

                    If nominal = sisaBayar Then
                        rowStatus("Status") = "LUNAS"
                    Else
                        rowStatus("Status") = "KREDIT"
                    End If
                Next

                GridControl1.DataSource = dtdet

                Koneksi.ApplyGridHeaderCaps(GridView1)
                ' The column names here are the aliases chosen in qdetail.
                GridView1.Columns("TanggalFaktur").DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                GridView1.Columns("TanggalFaktur").DisplayFormat.FormatString = "dd-MM-yyyy"
                GridView1.Columns("TotalBayar").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                GridView1.Columns("TotalBayar").DisplayFormat.FormatString = "N2"
                GridView1.Columns("Bayar").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                GridView1.Columns("Bayar").DisplayFormat.FormatString = "N2"
                GridView1.Columns("NominalBayar").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                GridView1.Columns("NominalBayar").DisplayFormat.FormatString = "N2"
                GridView1.BestFitColumns()

                ' The discount total is rebuilt from the per-line potongan. The save subtracts it
                ' from the amount paid and spreads it back over the lines with
                ' HitungAlokasiPotonganPerBaris.
                Dim totalpotongan As Decimal = 0D
                For Each rowPot As DataRow In dtdet.Rows
                    totalpotongan += toDecimal(rowPot("PotonganDet"))
                Next
                TextEdit4.EditValue = totalpotongan
                TutupDB()
            Catch ex As Exception
                PopupHelper.Show(ex.Message)
                TutupDB()
                Exit Sub
            End Try
            ' Runs after the grid, TextEdit3 and TextEdit4 are all filled, so the totals reflect
            ' the loaded payment.
            kalkulasitotal()
        End If
    End Sub


    ''' <summary>
    ''' Reads the cashier's cash account into kode_akun_kas. That account is the default payment
    ''' account for new grid rows, for rows filled from an invoice, and for saved lines that have
    ''' none. With several rows, the last one wins.
    ''' </summary>
    Sub IsiAkunKas()
        Try
            bukaDB()
            sqlCommand.Connection = sqlConnection
            sqlCommand.CommandType = CommandType.Text
            sqlCommand.CommandText = "select kodeakun from mssetupakun where form = 'KASIR' and deskripsi = 'KODE AKUN TUNAI'"
            sqlReader = sqlCommand.ExecuteReader

            If sqlReader.HasRows Then
                While sqlReader.Read
                    ' With no matching row, kode_akun_kas keeps its earlier value; an error is
                    ' shown.
                    kode_akun_kas = Convert.ToString(sqlReader.Item("kodeakun"))
                End While
            End If
            TutupDB()
        Catch ex As Exception
            PopupHelper.Show(ex.Message)
            TutupDB()
        End Try
    End Sub

    Public Sub IsiAkunSetupPembayaranHutang()
        Try
            ' Closes a reader left open on the shared connection before a new one is opened.
            If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
            bukaDB()
            ' The form and description are trimmed and upper-cased on both sides of the match, so
            ' stray spaces or lower case in mssetupakun still match.
            Dim query As String = "select upper(trim(deskripsi)) as deskripsi, trim(kodeakun) as kodeakun from mssetupakun where upper(trim(form)) = 'PEMBAYARAN HUTANG' and upper(trim(deskripsi)) in ('KODE AKUN BIAYA','KODE AKUN POTONGAN')"
            Using cmd As New MySqlCommand(query, sqlConnection)
                sqlReader = cmd.ExecuteReader()
                If sqlReader.HasRows Then
                    While sqlReader.Read
                        Dim deskripsi As String = sqlReader.Item("deskripsi").ToString().Trim().ToUpperInvariant()
                        Dim kodeAkun As String = sqlReader.Item("kodeakun").ToString()
                        If deskripsi = "KODE AKUN BIAYA" Then
                            SetLookupAkunValue(LookUpEdit1, kodeAkun)
                        ElseIf deskripsi = "KODE AKUN POTONGAN" Then
                            SetLookupAkunValue(LookUpEdit2, kodeAkun)
                        End If
                    End While
                End If
            End Using
            TutupDB()
        Catch ex As Exception
            ' Errors are swallowed without a message, leaving both account lookups as they were.
            TutupDB()
        End Try
    End Sub

    Sub checkdenganbg()
        If CheckEdit1.Checked = True Then
            dengan_bg = "1"
        Else
            dengan_bg = "0"
        End If
    End Sub

    Private Sub GridView1_CellValueChanged(sender As Object, e As DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs) Handles GridView1.CellValueChanged
        ' IsiBarisDariPembelian and InitNewRow set cells in code, which raises this event again;
        ' the flag makes those changes skip the recomputation until they finish.
        If _updatingGrid Then Return
        ' A code picked in the Kode column fills the rest of the row from the invoice.
        If e.Column Is colKode Then IsiBarisDariPembelian(e.RowHandle, Convert.ToString(e.Value))
        ' Every user edit re-derives the row's status and cap, then the form totals.
        hitungStatusBaris(e.RowHandle)
        kalkulasitotal()
    End Sub

    Private Sub IsiBarisDariPembelian(rowHandle As Integer, kodePi As String)
        ' An unknown invoice code leaves the row untouched.
        Dim row As DataRow = GetPembelianByKode(kodePi)
        If row Is Nothing Then Return
        Dim total As Decimal = toDecimal(row("Total"))
        Dim bayar As Decimal = toDecimal(row("Bayar"))
        ' The amount starts at what is still open, never below zero.
        Dim sisa As Decimal = Math.Max(total - bayar, 0D)
        _updatingGrid = True
        Try
            GridView1.SetRowCellValue(rowHandle, colKodeAsli, row("KodeAsli"))
            GridView1.SetRowCellValue(rowHandle, colTanggalFaktur, row("TanggalFaktur"))
            GridView1.SetRowCellValue(rowHandle, colSupplier, SearchLookUpEdit1.Text)
            GridView1.SetRowCellValue(rowHandle, colTotalBayar, total)
            GridView1.SetRowCellValue(rowHandle, colBayar, bayar)
            GridView1.SetRowCellValue(rowHandle, colNominalBayar, sisa)
            GridView1.SetRowCellValue(rowHandle, colKodeAkun, row("KodeAkun"))
            ' A payment account the user already chose on this row is kept; only an empty one
            ' takes the cash account.
            If String.IsNullOrWhiteSpace(Convert.ToString(GridView1.GetRowCellValue(rowHandle, colKodeAkunBayar))) Then
                GridView1.SetRowCellValue(rowHandle, colKodeAkunBayar, kode_akun_kas)
            End If
        Finally
            _updatingGrid = False
        End Try
    End Sub

    Private Sub GridView1_InitNewRow(sender As Object, e As DevExpress.XtraGrid.Views.Grid.InitNewRowEventArgs) Handles GridView1.InitNewRow
        _updatingGrid = True
        Try
            ' A new row starts with zero amounts, the cash payment account and KREDIT status until
            ' an invoice code fills it.
            GridView1.SetRowCellValue(e.RowHandle, colSupplier, SearchLookUpEdit1.Text)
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
        ' Removing a row changes the subtotal, so the totals are recomputed.
        kalkulasitotal()
    End Sub

    Private Sub GridView1_RowUpdated(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowObjectEventArgs) Handles GridView1.RowUpdated
        ' Runs after a row's edits are committed, so status and totals follow the final values.
        hitungStatusBaris(e.RowHandle)
        kalkulasitotal()
    End Sub

    ''' <summary>
    ''' The Hapus button removes its row. On the empty new row there is nothing to remove, so it
    ''' opens the list of open payables (FLISTHUTANG), which adds the picked invoice here.
    ''' </summary>
    Private Sub RepositoryItemButtonEdit1_Click(sender As Object, e As EventArgs) Handles RepositoryItemButtonEdit1.Click
        Dim rowHandle As Integer = GridView1.FocusedRowHandle
        ' A negative handle (the new-item row, or no row) is treated like an empty code.
        Dim kode As String = If(rowHandle < 0, "", Convert.ToString(GridView1.GetRowCellValue(rowHandle, colKode)).Trim())
        If kode = "" Then
            FLISTHUTANG.ShowDialog(Me)
            Return
        End If
        ' Deletion asks for confirmation and is only a grid change; the database is untouched
        ' until the next save.
        If PopupHelper.Show("Yakin Hapus " & kode & " ?", "Hapus", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            GridView1.DeleteRow(rowHandle)
            kalkulasitotal()
        End If
    End Sub

    Private Sub SearchLookUpEdit1_EditValueChanged(sender As Object, e As EventArgs) Handles SearchLookUpEdit1.EditValueChanged
        ' The invoice lookup of the Kode column lists the chosen supplier's invoices.
        pilihnota()
    End Sub

    Private Sub SimpleButton1_Click(sender As Object, e As EventArgs) Handles SimpleButton1.Click
        If SearchLookUpEdit1.EditValue Is Nothing OrElse String.IsNullOrWhiteSpace(SearchLookUpEdit1.EditValue.ToString()) Then
            PopupHelper.Show("Pilih supplier terlebih dahulu.")
            Exit Sub
        End If
        ' Filling by filter needs a supplier, because the invoices listed belong to the chosen
        ' supplier.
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
        Dim kodePh As String = TextEdit1.Text.Trim()
        ' The journal is read from saved rows, so an unsaved code has nothing to show.
        If Not IsPembayaranHutangTersimpan(kodePh) Then
            PopupHelper.Show("Simpan pembayaran terlebih dahulu untuk melihat jurnal.")
            Exit Sub
        End If
        Try
            Dim dt As DataTable = LoadJurnalPembayaranByKode(kodePh)
            If dt.Rows.Count = 0 Then
                PopupHelper.Show("Belum ada data jurnal untuk transaksi ini.")
                Exit Sub
            End If
            ShowJurnalPembayaran(kodePh, dt)
        Catch ex As Exception
            PopupHelper.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Prints the saved payment with the print form of FLISTPEMBAYARANHUTANG (kodeprint).
    ''' </summary>
    Private Sub SimpleButton3_Click(sender As Object, e As EventArgs) Handles SimpleButton3.Click
        If Not IsPembayaranHutangTersimpan(TextEdit1.Text.Trim()) Then
            PopupHelper.Show("Simpan pembayaran terlebih dahulu.")
            Exit Sub
        End If
        ' kodeprint is the shared value the print form reads to know which payment to print.
        kodeprint = TextEdit1.Text.Trim()
        FCETAKBUKTIPEMBAYARANPEMBELIAN.ShowDialog()
    End Sub

    Private Sub SimpleButton4_Click(sender As Object, e As EventArgs) Handles SimpleButton4.Click
        If MsgBox("Yakin Ingin Keluar Dari Pembayaran Hutang?", MsgBoxStyle.YesNo, "Exit") = vbYes Then Me.Close()
    End Sub

    ''' <summary>
    ''' After a new payment the form is cleared for the next one; an edited payment stays open.
    ''' </summary>
    Private Sub SimpleButton5_Click(sender As Object, e As EventArgs) Handles SimpleButton5.Click
        ' Pushes a cell still in edit mode into the data source, so the save reads the value just
        ' typed.
        GridView1.CloseEditor()
        GridView1.UpdateCurrentRow()
        If Not SimpanPembayaranHutang() Then Exit Sub
        PopupHelper.Show("Pembayaran hutang " & TextEdit1.Text & " tersimpan.")
        ' The payment list is refreshed first, so it shows the new or changed payment.
        RefreshListPembayaranHutang()
        If statuspembayaranhutang = "NEW" Then
            SiapkanInvoiceBaru()
        Else
            kalkulasitotal()
        End If
    End Sub

    ''' <summary>
    ''' Writes header, lines, returns used, the BG row and the invoices' paid status in one
    ''' transaction; an existing code has its lines replaced. The journal needs no rows of its own:
    ''' vwdsrakuntansiph reads it from these rows (lines debit kodeakun with bayar and credit
    ''' kodeakunbayar; header potongan is the cost on kodeakun, line potongan the discount on
    ''' kodeakunpotongan). A line's bayar is what it settles of its invoice; a return line carries
    ''' its amount negative in bayar and positive in returan.
    ''' </summary>
    Private Function SimpanPembayaranHutang() As Boolean
        If SearchLookUpEdit1.EditValue Is Nothing OrElse String.IsNullOrWhiteSpace(SearchLookUpEdit1.EditValue.ToString()) Then
            PopupHelper.Show("Pilih supplier terlebih dahulu.")
            Return False
        End If
        ' A date inside a closed period stops the save before anything is written.
        Dim tanggal As Date = GetTanggalBayarValue()
        If Not EnsureTransaksiPeriodeTerbuka(tanggal, "Pembayaran Hutang") Then Return False

        ' Amounts above what is open are cut back, as when they are typed.
        Dim subtotal As Decimal = 0D
        Dim adaNota As Boolean = False
        ' Rows without a code are skipped. Return lines add their negative amount: lines of 700
        ' and -200 give a subtotal of 500. At least one non-zero line is required.
        For i As Integer = 0 To GridView1.DataRowCount - 1
            hitungStatusBaris(i)
            If Convert.ToString(GridView1.GetRowCellValue(i, colKode)).Trim() = "" Then Continue For
            Dim nominal As Decimal = toDecimal(GridView1.GetRowCellValue(i, colNominalBayar))
            subtotal += nominal
            If nominal <> 0D Then adaNota = True
        Next
        If Not adaNota Then
            PopupHelper.Show("Belum ada nota yang dibayar.")
            Return False
        End If
        ' A new payment never overwrites a saved one: a code taken meanwhile is drawn again.
        If statuspembayaranhutang = "NEW" AndAlso IsPembayaranHutangTersimpan(TextEdit1.Text) Then
            kodeotomatis()
            If IsPembayaranHutangTersimpan(TextEdit1.Text) Then
                PopupHelper.Show("Nomor pembayaran " & TextEdit1.Text & " sudah dipakai.")
                Return False
            End If
        End If

        checkdenganbg()
        ' The discount allocations are keyed by grid row index; a row with no entry is saved with
        ' potongan 0.
        Dim potonganBaris As Dictionary(Of Integer, Decimal) = HitungAlokasiPotonganPerBaris()
        Dim biaya As Decimal = toDecimal(TextEdit3.EditValue)
        ' The amount actually paid is the subtotal less the cost and the discount: 500 - 20 - 30 =
        ' 450.
        Dim bayarTotal As Decimal = subtotal - biaya - toDecimal(TextEdit4.EditValue)
        ' Where trbgkeluar has no kodeph column, the whole BG step is skipped.
        Dim punyaBg As Boolean = HasKolomTable("trbgkeluar", "kodeph")
        Dim kodePh As String = TextEdit1.Text.Trim()
        Dim kodeAkunBg As String = ""
        Dim trans As MySqlTransaction = Nothing

        Try
            bukaDB()
            ' Every command below carries this transaction, so any failure undoes the header,
            ' lines, statuses and BG together.
            trans = sqlConnection.BeginTransaction()

            ' Invoices of the lines saved before, so one removed while editing gets its status back.
            Dim kodeNota As New List(Of String)
            ' This must run before the lines are deleted, or invoices dropped from the grid would
            ' lose their status update.
            Using cmd As New MySqlCommand("select distinct kodepi from trphdetail where kodeph=@kodeph", sqlConnection, trans)
                cmd.Parameters.AddWithValue("@kodeph", kodePh)
                Using rd As MySqlDataReader = cmd.ExecuteReader()
                    While rd.Read()
                        kodeNota.Add(Convert.ToString(rd(0)))
                    End While
                End Using
            End Using

            Dim adaHeader As Boolean
            Using cmd As New MySqlCommand("select count(*) from trphheader where kodeph=@kodeph", sqlConnection, trans)
                cmd.Parameters.AddWithValue("@kodeph", kodePh)
                ' An existing header is updated and its DLT reset to '0'; otherwise a new one is
                ' inserted with both timestamps set to now().
                adaHeader = Convert.ToInt32(cmd.ExecuteScalar()) > 0
            End Using
            Dim sqlHeader As String = If(adaHeader,
                "update trphheader set tanggal=@tanggal, keterangan=@keterangan, Subtotal=@subtotal, potongan=@potongan, bayar=@bayar, kodeakun=@kodeakun, kodeakunpotongan=@kodeakunpotongan, TanggalEdit=now(), DLT='0' where kodeph=@kodeph",
                "insert into trphheader(kodeph, tanggal, keterangan, Subtotal, potongan, bayar, kodeakun, kodeakunpotongan, TanggalCreated, TanggalEdit, DLT) values(@kodeph, @tanggal, @keterangan, @subtotal, @potongan, @bayar, @kodeakun, @kodeakunpotongan, now(), now(), '0')")
            Using cmd As New MySqlCommand(sqlHeader, sqlConnection, trans)
                cmd.Parameters.AddWithValue("@kodeph", kodePh)
                cmd.Parameters.AddWithValue("@tanggal", tanggal)
                cmd.Parameters.AddWithValue("@keterangan", MemoEdit1.Text)
                cmd.Parameters.AddWithValue("@subtotal", subtotal)
                cmd.Parameters.AddWithValue("@potongan", biaya)
                cmd.Parameters.AddWithValue("@bayar", bayarTotal)
                cmd.Parameters.AddWithValue("@kodeakun", Convert.ToString(LookUpEdit1.EditValue))
                cmd.Parameters.AddWithValue("@kodeakunpotongan", Convert.ToString(LookUpEdit2.EditValue))
                cmd.ExecuteNonQuery()
            End Using

            ' The lines are replaced as a whole. Grid rows with an empty code or a zero amount are
            ' not written back.
            Using cmd As New MySqlCommand("delete from trphdetail where kodeph=@kodeph", sqlConnection, trans)
                cmd.Parameters.AddWithValue("@kodeph", kodePh)
                cmd.ExecuteNonQuery()
            End Using
            For i As Integer = 0 To GridView1.DataRowCount - 1
                Dim kodePi As String = Convert.ToString(GridView1.GetRowCellValue(i, colKode)).Trim()
                Dim nominal As Decimal = toDecimal(GridView1.GetRowCellValue(i, colNominalBayar))
                If kodePi = "" OrElse nominal = 0D Then Continue For
                Dim retur As Boolean = IsReturRow(i)
                Dim kodeAkun As String = Convert.ToString(GridView1.GetRowCellValue(i, colKodeAkun)).Trim()
                ' A line without a payable account takes the one stored on its invoice or return.
                If kodeAkun = "" Then kodeAkun = AmbilKodeAkunTotal(kodePi, retur, trans)
                Dim kodeAkunBayar As String = Convert.ToString(GridView1.GetRowCellValue(i, colKodeAkunBayar)).Trim()
                If kodeAkunBayar = "" Then kodeAkunBayar = kode_akun_kas
                ' The BG account is the payment account of the first non-return line written.
                If kodeAkunBg = "" AndAlso Not retur Then kodeAkunBg = kodeAkunBayar
                Dim supplier As String = Convert.ToString(GridView1.GetRowCellValue(i, colSupplier)).Trim()
                ' An empty or unreadable invoice date is saved as the payment date.
                Dim tanggalFaktur As Date = KeTanggal(GridView1.GetRowCellValue(i, colTanggalFaktur), tanggal)

                Using cmd As New MySqlCommand("insert into trphdetail(kodeph, kodepi, tanggal, namasupplier, totalbayar, bayar, potongan, returan, kodeakun, kodeakunbayar, status, DLT) values(@kodeph, @kodepi, @tanggal, @namasupplier, @totalbayar, @bayar, @potongan, @returan, @kodeakun, @kodeakunbayar, @status, '0')", sqlConnection, trans)
                    cmd.Parameters.AddWithValue("@kodeph", kodePh)
                    cmd.Parameters.AddWithValue("@kodepi", kodePi)
                    cmd.Parameters.AddWithValue("@tanggal", tanggalFaktur)
                    cmd.Parameters.AddWithValue("@namasupplier", If(supplier = "", SearchLookUpEdit1.Text, supplier))
                    ' A return line stores its signed amount as both totalbayar and bayar, and the
                    ' absolute value as returan: -200 gives -200, -200 and 200.
                    cmd.Parameters.AddWithValue("@totalbayar", If(retur, nominal, toDecimal(GridView1.GetRowCellValue(i, colTotalBayar))))
                    cmd.Parameters.AddWithValue("@bayar", nominal)
                    cmd.Parameters.AddWithValue("@potongan", If(potonganBaris.ContainsKey(i), potonganBaris(i), 0D))
                    cmd.Parameters.AddWithValue("@returan", If(retur, Math.Abs(nominal), 0D))
                    cmd.Parameters.AddWithValue("@kodeakun", kodeAkun)
                    cmd.Parameters.AddWithValue("@kodeakunbayar", kodeAkunBayar)
                    cmd.Parameters.AddWithValue("@status", If(retur, "RETUR", Convert.ToString(GridView1.GetRowCellValue(i, colStatus))))
                    cmd.ExecuteNonQuery()
                End Using
                ' Newly added invoices join the list, so their status is recomputed as well;
                ' return codes are not added.
                If Not retur AndAlso Not kodeNota.Contains(kodePi) Then kodeNota.Add(kodePi)
            Next

            ' Paid status from what is still open after these lines (vwlisthutang lists open invoices).
            For Each kodePi As String In kodeNota
                ' Codes starting "PR" are returns; their state is left to
                ' UpdateStatusReturTerpakai.
                If kodePi.StartsWith("PR", StringComparison.OrdinalIgnoreCase) Then Continue For
                Dim masihTerbuka As Boolean
                Using cmd As New MySqlCommand("select count(*) from vwlisthutang where Kodepi=@kodepi", sqlConnection, trans)
                    cmd.Parameters.AddWithValue("@kodepi", kodePi)
                    ' This query runs in the same transaction, so it sees the lines just written.
                    ' An invoice still listed in vwlisthutang stays KREDIT; otherwise it becomes
                    ' LUNAS.
                    masihTerbuka = Convert.ToInt32(cmd.ExecuteScalar()) > 0
                End Using
                Using cmd As New MySqlCommand("update trpiheader set status=@status, tanggaledit=now() where kodepi=@kodepi", sqlConnection, trans)
                    cmd.Parameters.AddWithValue("@status", If(masihTerbuka, "KREDIT", "LUNAS"))
                    cmd.Parameters.AddWithValue("@kodepi", kodePi)
                    cmd.ExecuteNonQuery()
                End Using
            Next

            UpdateStatusReturTerpakai(trans)

            ' The giro (BG) of this payment carries the payment code (kodeph), which is also its
            ' number since the form takes none; one already cleared (LUNAS) stays as it is.
            If punyaBg Then
                ' Any BG row of this payment that is not yet LUNAS is removed. Unticking the BG
                ' box therefore drops an uncleared giro, and the insert below recreates it with
                ' current values.
                Using cmd As New MySqlCommand("delete from trbgkeluar where kodeph=@kodeph and upper(ifnull(status,''))<>'LUNAS'", sqlConnection, trans)
                    cmd.Parameters.AddWithValue("@kodeph", kodePh)
                    cmd.ExecuteNonQuery()
                End Using
                If dengan_bg = "1" Then
                    ' Inserts a giro only when no non-deleted BG row with this code remains, so a
                    ' kept LUNAS row blocks a second one. The giro uses the net paid amount, is
                    ' due on the payment date and starts as KREDIT.
                    Using cmd As New MySqlCommand("insert into trbgkeluar(kodebg, kodeph, kepada, tanggalcreated, tanggaljatuhtempo, nominal, kodeakun, status, dlt) select @kodeph, @kodeph, @kepada, @tanggal, @tanggal, @nominal, @kodeakun, 'KREDIT', '0' from dual where not exists (select 1 from trbgkeluar where kodeph=@kodeph and ifnull(dlt,'0')='0')", sqlConnection, trans)
                        cmd.Parameters.AddWithValue("@kodeph", kodePh)
                        cmd.Parameters.AddWithValue("@kepada", SearchLookUpEdit1.Text)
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
            Try
                ' A failing rollback is ignored, so the user still sees the original save error.
                If trans IsNot Nothing Then trans.Rollback()
            Catch
            End Try
            PopupHelper.Show("Gagal simpan: " & ex.Message)
            Return False
        Finally
            ' The connection is closed on both success and failure.
            TutupDB()
        End Try
    End Function

    ''' <summary>
    ''' Grid dates read through Koneksi's connection (AllowZeroDateTime) arrive as MySqlDateTime,
    ''' which a command parameter would store as a zero date; they are turned into Date here.
    ''' Empty or unreadable values give the fallback.
    ''' </summary>
    Friend Shared Function KeTanggal(nilai As Object, cadangan As Date) As Date
        ' A value that is already a Date is returned as is; anything else goes through its string
        ' form.
        If TypeOf nilai Is Date Then Return CDate(nilai)
        Dim hasil As Date
        ' A result in year 1, such as a minimal date, counts as unreadable. Nothing and DBNull
        ' also return the fallback.
        If nilai IsNot Nothing AndAlso Not IsDBNull(nilai) AndAlso Date.TryParse(Convert.ToString(nilai), hasil) AndAlso hasil.Year > 1 Then Return hasil
        Return cadangan
    End Function

    ''' <summary>
    ''' The payable account of an invoice (trpiheader) or a return (trprheader), for lines that
    ''' came without one. Runs inside the save's transaction.
    ''' </summary>
    Private Function AmbilKodeAkunTotal(kode As String, retur As Boolean, trans As MySqlTransaction) As String
        ' A return's account comes from trprheader and an invoice's from trpiheader. When no row
        ' is found, ExecuteScalar yields Nothing, which Convert.ToString turns into an empty
        ' account.
        Dim sql As String = If(retur, "select ifnull(kodeakuntotal,'') from trprheader where kodepr=@kode limit 1", "select ifnull(kodeakuntotal,'') from trpiheader where kodepi=@kode limit 1")
        Using cmd As New MySqlCommand(sql, sqlConnection, trans)
            cmd.Parameters.AddWithValue("@kode", kode)
            Return Convert.ToString(cmd.ExecuteScalar()).Trim()
        End Using
    End Function
End Class
