' Loads a supplier's credit purchase invoices and purchase returns into the payment grid, spreads
' a payment amount or a discount over those rows, and keeps each row's status and the form totals
' in step. Every query checks trpiheader for the optional columns kodeakuntotal and dlt and builds
' its SQL to match. The amount already paid comes from trphdetail rows that are not flagged
' deleted. Grid changes flow through hitungStatusBaris and then kalkulasitotal, and _updatingGrid
' is set to True around cell writes the code makes itself.
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraEditors
Imports MySql.Data.MySqlClient

Partial Public Class FPembayaranHutangEdit2
    Inherits DevExpress.XtraEditors.XtraForm

    Dim kode_akun_kas As String
    ''' <summary>
    ''' True only while this code is writing grid cells itself; every block that sets it resets it
    ''' to False.
    ''' </summary>
    Private _updatingGrid As Boolean
    ''' <summary>
    ''' Set to "NEW" by SiapkanInvoiceBaru.
    ''' </summary>
    Public statuspembayaranhutang As String

    ''' <summary>
    ''' Builds a lookup editor over getAkunBayar, so the cell stores KodeAkun and shows NamaAkun.
    ''' The editor is added to the grid's repository before it is assigned to the column.
    ''' </summary>
    Public Sub pilihakunBayar()
        Dim riLookUpEdit As New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
        riLookUpEdit.DataSource = getAkunBayar()
        riLookUpEdit.ValueMember = "KodeAkun"
        riLookUpEdit.DisplayMember = "NamaAkun"
        riLookUpEdit.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup
        riLookUpEdit.BestFit()
        riLookUpEdit.SearchMode = DevExpress.XtraEditors.Controls.SearchMode.AutoSearch
        riLookUpEdit.NullText = ""
        GridControl1.RepositoryItems.Add(riLookUpEdit)
        colKodeAkunBayar.ColumnEdit = riLookUpEdit
    End Sub

    ''' <summary>
    ''' Returns every credit invoice of the selected supplier, with the amount already paid. On
    ''' error it shows the message and returns Nothing, because no value is returned on that path.
    ''' </summary>
    Public Function getPembelian()
        Try
            Call bukaDB()
            Dim dt As New DataTable
            ' These checks let the same query run whether or not the columns exist: without
            ' kodeakuntotal, KodeAkun is an empty string; without dlt, the join has no deletion
            ' filter.
            Dim hasKodeAkunTotal As Boolean = HasKolomTable("trpiheader", "kodeakuntotal")
            Dim hasDlt As Boolean = HasKolomTable("trpiheader", "dlt")
            Dim selectKodeAkun As String = If(hasKodeAkunTotal, "IFNULL(h.kodeakuntotal,'')", "''")
            ' The dlt test is added to the LEFT JOIN's ON clause, not to WHERE. A deleted header
            ' therefore does not drop the invoice; its h columns become NULL, and KodeAkun falls
            ' back to ''.
            Dim whereDlt As String = If(hasDlt, " and IFNULL(h.dlt,'0')='0'", "")
            ' KodeAsli falls back to kodepi when kodeasli is NULL or empty. Bayar sums only detail
            ' rows whose dlt is '0' or NULL, and is 0 when there are none.
            Dim query As String = "select p.kodepi as Kode, p.tanggalfaktur as TanggalFaktur, " &
                "p.total as Total, IFNULL(NULLIF(p.kodeasli,''), p.kodepi) as KodeAsli, " &
                "IFNULL((select sum(d.bayar) from trphdetail d where d.kodepi = p.kodepi and IFNULL(d.dlt,'0')='0'),0) as Bayar , " &
                selectKodeAkun & " as KodeAkun from vwpiheader p " &
                "left join trpiheader h on h.kodepi = p.kodepi" & whereDlt &
                " where p.status = 'KREDIT' and p.kodesupplier = @kodesupplier order by p.kodepi asc"
            Dim cmd As New MySqlCommand(query, sqlConnection)
            cmd.Parameters.AddWithValue("@kodesupplier", SearchLookUpEdit1.EditValue)
            Dim dr As MySqlDataReader
            dr = cmd.ExecuteReader
            dt.Load(dr)
            Call TutupDB()
            Return dt
        Catch ex As Exception
            PopupHelper.Show(ex.Message)
            Call TutupDB()
        End Try
    End Function

    ''' <summary>
    ''' Finds one invoice by code, ignoring case and surrounding spaces on both sides. Returns
    ''' Nothing for a blank code, for no match, or for any error, since the Catch is empty; Finally
    ''' always closes the connection.
    ''' </summary>
    Private Function GetPembelianByKode(ByVal kodePi As String) As DataRow
        If String.IsNullOrWhiteSpace(kodePi) Then Return Nothing
        Try
            Call bukaDB()
            Dim dt As New DataTable
            Dim hasKodeAkunTotal As Boolean = HasKolomTable("trpiheader", "kodeakuntotal")
            Dim hasDlt As Boolean = HasKolomTable("trpiheader", "dlt")
            Dim selectKodeAkun As String = If(hasKodeAkunTotal, "IFNULL(h.kodeakuntotal,'')", "''")
            Dim whereDlt As String = If(hasDlt, " and IFNULL(h.dlt,'0')='0'", "")
            Dim query As String = "select p.kodepi as Kode, p.tanggalfaktur as TanggalFaktur, " &
                "p.total as Total, IFNULL(NULLIF(p.kodeasli,''), p.kodepi) as KodeAsli, " &
                "IFNULL((select sum(d.bayar) from trphdetail d where d.kodepi = p.kodepi and IFNULL(d.dlt,'0')='0'),0) as Bayar , " &
                selectKodeAkun & " as KodeAkun from vwpiheader p " &
                "left join trpiheader h on h.kodepi = p.kodepi" & whereDlt &
                " where upper(trim(p.kodepi)) = @kodepi limit 1"
            Using da As New MySqlDataAdapter(query, sqlConnection)
                ' The parameter is trimmed and upper-cased so it compares equal to
                ' upper(trim(p.kodepi)).
                da.SelectCommand.Parameters.AddWithValue("@kodepi", kodePi.Trim().ToUpperInvariant())
                da.Fill(dt)
            End Using
            If dt.Rows.Count > 0 Then Return dt.Rows(0)
        Catch
        Finally
            Call TutupDB()
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Gives the amount boxes a numeric n0 mask: whole numbers with group separators, used for both
    ''' display and editing.
    ''' </summary>
    Public Sub formatAngkaTextbox()
        Dim txts = {TextEdit2, TextEdit3, TextEdit4, TextEdit5}

        For Each txt In txts
            txt.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
            txt.Properties.Mask.EditMask = "n0"
            txt.Properties.Mask.UseMaskAsDisplayFormat = True
            txt.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            txt.Properties.DisplayFormat.FormatString = "n0"
            txt.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            txt.Properties.EditFormat.FormatString = "n0"
        Next

        TextEditDistribusi.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        TextEditDistribusi.Properties.Mask.EditMask = "n0"
        TextEditDistribusi.Properties.Mask.UseMaskAsDisplayFormat = True
        TextEditDistribusi.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        TextEditDistribusi.Properties.DisplayFormat.FormatString = "n0"
        TextEditDistribusi.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        TextEditDistribusi.Properties.EditFormat.FormatString = "n0"
    End Sub

    ''' <summary>
    ''' Fills the grid with two result sets in one DataTable: unpaid invoice balances and returns,
    ''' both limited to the date range. The grid is then formatted and the totals are recomputed.
    ''' </summary>
    Public Sub isiGridByFilter()
        Try
            Call bukaDB()
            Dim dt As New DataTable
            Dim hasKodeAkunTotal As Boolean = HasKolomTable("trpiheader", "kodeakuntotal")
            Dim hasDlt As Boolean = HasKolomTable("trpiheader", "dlt")
            Dim selectKodeAkun As String = If(hasKodeAkunTotal, "IFNULL(h.kodeakuntotal,'')", "''")
            Dim whereDlt As String = If(hasDlt, " and IFNULL(h.dlt,'0')='0'", "")
            ' NominalBayar starts at the full remaining balance, and HAVING drops invoices that
            ' are already fully paid. Example: total 1,000,000 with 400,000 paid gives
            ' NominalBayar 600,000, so Status is preset to 'LUNAS'.
            Dim query As String = "select p.kodepi as Kode, p.tanggalfaktur as TanggalFaktur, " &
                "@namasupplier as Supplier, p.total as TotalBayar, " &
                "IFNULL(NULLIF(p.kodeasli,''), p.kodepi) as KodeAsli, " &
                "IFNULL((select sum(d.bayar) from trphdetail d where d.kodepi = p.kodepi and IFNULL(d.dlt,'0')='0'),0) as Bayar, " &
                "(p.total - IFNULL((select sum(d.bayar) from trphdetail d where d.kodepi = p.kodepi and IFNULL(d.dlt,'0')='0'),0)) as NominalBayar, " &
                selectKodeAkun & " as KodeAkun, " &
                "@kodeakunbayar as KodeAkunBayar, " &
                "'LUNAS' as Status from vwpiheader p " &
                "left join trpiheader h on h.kodepi = p.kodepi" & whereDlt &
                " where p.status = 'KREDIT' and p.kodesupplier = @kodesupplier " &
                "and date(p.tanggalfaktur) between @tanggalawal and @tanggalakhir " &
                "having NominalBayar > 0 " &
                "order by p.kodepi asc"
            Dim da As New MySqlDataAdapter(query, sqlConnection)
            da.SelectCommand.Parameters.AddWithValue("@namasupplier", SearchLookUpEdit1.Text)
            da.SelectCommand.Parameters.AddWithValue("@kodeakunbayar", kode_akun_kas)
            da.SelectCommand.Parameters.AddWithValue("@kodesupplier", SearchLookUpEdit1.EditValue)
            ' Dates are passed as yyyy-MM-dd and compared with date(...), so the time of day is
            ' ignored. CDate throws when an editor is empty, and the Catch below reports it.
            da.SelectCommand.Parameters.AddWithValue("@tanggalawal", CDate(DTDRTanggal.EditValue).ToString("yyyy-MM-dd"))
            da.SelectCommand.Parameters.AddWithValue("@tanggalakhir", CDate(DTSDTanggal.EditValue).ToString("yyyy-MM-dd"))
            da.Fill(dt)
            ' The text of the join condition between the return header h and p.kodepi comes from
            ' GetKondisiRelasiRetur.
            Dim kondisiRelasiRetur As String = GetKondisiRelasiRetur("h", "p.kodepi")
            ' A return is included when its own date, or the date of its linked invoice, falls in
            ' the range. A blank status counts as KREDIT. NominalBayar is -ABS(total), so a return
            ' stored as 50,000 or as -50,000 both become -50,000, which lowers the grid sum.
            Dim queryRetur As String = "select h.kodepr as Kode, h.tanggalfaktur as TanggalFaktur, " &
                "@namasupplier as Supplier, 0 as TotalBayar, 0 as Bayar, " &
                "(0 - ABS(h.total)) as NominalBayar, " &
                "h.kodepr as KodeAsli, '' as KodeAkun, " &
                "@kodeakunbayar as KodeAkunBayar, " &
                "'LUNAS' as Status from trprheader h " &
                "left join vwpiheader p on " & kondisiRelasiRetur &
                " where h.kodesupplier = @kodesupplier " &
                "and ifnull(h.total,0) <> 0 " &
                "and IFNULL(NULLIF(UPPER(h.status),''),'KREDIT')='KREDIT' " &
                "and (date(h.tanggalfaktur) between @tanggalawal and @tanggalakhir " &
                "or (p.kodepi is not null and date(p.tanggalfaktur) between @tanggalawal and @tanggalakhir))"
            Dim daRetur As New MySqlDataAdapter(queryRetur, sqlConnection)
            daRetur.SelectCommand.Parameters.AddWithValue("@namasupplier", SearchLookUpEdit1.Text)
            daRetur.SelectCommand.Parameters.AddWithValue("@kodeakunbayar", kode_akun_kas)
            daRetur.SelectCommand.Parameters.AddWithValue("@kodesupplier", SearchLookUpEdit1.EditValue)
            daRetur.SelectCommand.Parameters.AddWithValue("@tanggalawal", CDate(DTDRTanggal.EditValue).ToString("yyyy-MM-dd"))
            daRetur.SelectCommand.Parameters.AddWithValue("@tanggalakhir", CDate(DTSDTanggal.EditValue).ToString("yyyy-MM-dd"))
            ' This second Fill appends rows to the same table; its column aliases match the
            ' invoice query so the rows line up.
            daRetur.Fill(dt)
            ' Column formats are set only after binding, because the grid creates the columns from
            ' the table at that point.
            GridControl1.DataSource = dt
            ApplyGridHeaderCaps(GridView1)
            GridView1.Columns("TanggalFaktur").DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
            GridView1.Columns("TanggalFaktur").DisplayFormat.FormatString = "dd-MM-yyyy"
            GridView1.Columns("TotalBayar").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            GridView1.Columns("TotalBayar").DisplayFormat.FormatString = "N0"
            GridView1.Columns("Bayar").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            GridView1.Columns("Bayar").DisplayFormat.FormatString = "N0"
            GridView1.Columns("NominalBayar").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            GridView1.Columns("NominalBayar").DisplayFormat.FormatString = "N0"
            GridView1.BestFitColumns()
            Call TutupDB()
            kalkulasitotal()
        Catch ex As Exception
            PopupHelper.Show(ex.Message)
            Call TutupDB()
        End Try
    End Sub

    ''' <summary>
    ''' Turns Nothing or DBNull into 0, and also returns 0 for text that fails to parse, because
    ''' TryParse leaves result at 0. Parsing follows the current culture's separators.
    ''' </summary>
    Private Function toDecimal(ByVal value As Object) As Decimal
        If value Is Nothing OrElse IsDBNull(value) Then Return 0
        Dim result As Decimal = 0
        Decimal.TryParse(value.ToString(), result)
        Return result
    End Function

    ''' <summary>
    ''' Splits the discount in TextEdit4 across non-return rows with a positive NominalBayar, in
    ''' proportion to each row's amount and rounded to 2 decimals. The last eligible row takes
    ''' whatever is left, so the parts add up exactly to the discount. Example: a discount of 100
    ''' over three rows of 1 each gives 33.33, 33.33 and 33.34. Keys are row handles, ineligible
    ''' rows are absent, and an empty grid gives an empty dictionary.
    ''' </summary>
    Private Function HitungAlokasiPotonganPerBaris() As Dictionary(Of Integer, Decimal)
        Dim result As New Dictionary(Of Integer, Decimal)()
        Dim totalPotongan As Decimal = toDecimal(TextEdit4.Text)
        Dim eligibleRows As New List(Of Integer)()
        Dim totalNominal As Decimal = 0D
        For i As Integer = 0 To GridView1.DataRowCount - 1
            If IsReturRow(i) Then Continue For
            Dim nominal As Decimal = toDecimal(GridView1.GetRowCellValue(i, colNominalBayar))
            If nominal <= 0 Then Continue For
            eligibleRows.Add(i)
            totalNominal += nominal
        Next
        Dim sisaPotongan As Decimal = totalPotongan
        For idx As Integer = 0 To eligibleRows.Count - 1
            Dim rowHandle As Integer = eligibleRows(idx)
            Dim rowNominal As Decimal = toDecimal(GridView1.GetRowCellValue(rowHandle, colNominalBayar))
            Dim alokasi As Decimal
            If idx = eligibleRows.Count - 1 Then
                alokasi = sisaPotongan
            ElseIf totalNominal > 0 Then
                alokasi = Math.Round((totalPotongan * rowNominal) / totalNominal, 2)
            Else
                alokasi = 0
            End If
            sisaPotongan -= alokasi
            result(rowHandle) = alokasi
        Next
        Return result
    End Function

    ''' <summary>
    ''' Returns the payment date, or today when the editor is empty, cannot be parsed, or throws.
    ''' </summary>
    Private Function GetTanggalBayarValue() As Date
        Try
            If DTBayar.EditValue Is Nothing OrElse IsDBNull(DTBayar.EditValue) Then Return Date.Today
            If TypeOf DTBayar.EditValue Is DateTime Then Return CDate(DTBayar.EditValue)
            Dim tempTanggal As Date
            If Date.TryParse(Convert.ToString(DTBayar.EditValue), tempTanggal) Then Return tempTanggal
        Catch
        End Try
        Return Date.Today
    End Function

    ''' <summary>
    ''' Asks the list form to refresh in two separate ways. Each runs in its own Try, so a failure
    ''' in one does not stop the other, and errors are ignored. The direct call runs only when the
    ''' form is neither disposed nor hidden.
    ''' </summary>
    Private Sub RefreshListPembayaranHutang()
        Try
            AccessControlHelper.RefreshOpenFormDataRecord(GetType(FLISTPEMBAYARANHUTANG))
        Catch
        End Try
        Try
            If Not FLISTPEMBAYARANHUTANG.IsDisposed AndAlso FLISTPEMBAYARANHUTANG.Visible Then
                FLISTPEMBAYARANHUTANG.data_record()
                FLISTPEMBAYARANHUTANG.CEKTUTUPBUKU()
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Resets the form for a new entry: status NEW, kodeotomatis, an empty grid table, zeroed
    ''' amounts, an empty memo and today's date, then the account setup.
    ''' </summary>
    Private Sub SiapkanInvoiceBaru()
        statuspembayaranhutang = "NEW"
        kodeotomatis()
        GridControl1.DataSource = CreatePembayaranHutangTable()
        ApplyGridHeaderCaps(GridView1)
        TextEditDistribusi.EditValue = 0
        TextEdit2.EditValue = 0
        TextEdit3.EditValue = 0
        TextEdit4.EditValue = 0
        TextEdit5.EditValue = 0
        MemoEdit1.Text = ""
        DTBayar.DateTime = Date.Today
        IsiAkunSetupPembayaranHutang()
    End Sub

    ''' <summary>
    ''' Inserts or updates a grid row keyed by Kode, compared without regard to case, and creates
    ''' the table first if the grid has none. Both paths recompute the totals. Status is LUNAS when
    ''' sisa is 0 or less, otherwise KREDIT.
    ''' </summary>
    Public Sub TambahItemDariListHutang(ByVal kodePi As String, ByVal tanggalFaktur As Object, ByVal namaSupplier As String, ByVal total As Object, ByVal bayar As Object, ByVal sisa As Object, ByVal kodeAkun As String)
        Dim dtSumber As DataTable = TryCast(GridControl1.DataSource, DataTable)
        If dtSumber Is Nothing Then
            dtSumber = CreatePembayaranHutangTable()
            GridControl1.DataSource = dtSumber
            ApplyGridHeaderCaps(GridView1)
        End If
        For Each existing As DataRow In dtSumber.Rows
            If String.Equals(Convert.ToString(existing("Kode")), kodePi, StringComparison.OrdinalIgnoreCase) Then
                existing("TanggalFaktur") = If(tanggalFaktur Is Nothing OrElse IsDBNull(tanggalFaktur), Date.Today, Convert.ToDateTime(tanggalFaktur))
                existing("Supplier") = namaSupplier
                ' KodeAsli is set to kodePi itself, not to the invoice's kodeasli.
                existing("KodeAsli") = kodePi
                existing("TotalBayar") = toDecimal(total)
                existing("Bayar") = toDecimal(bayar)
                existing("NominalBayar") = toDecimal(sisa)
                existing("KodeAkun") = kodeAkun
                ' An account already chosen for the row is kept; the default is applied only when
                ' the cell is blank.
                If String.IsNullOrWhiteSpace(Convert.ToString(existing("KodeAkunBayar"))) Then existing("KodeAkunBayar") = kode_akun_kas
                existing("Status") = If(toDecimal(sisa) <= 0, "LUNAS", "KREDIT")
                kalkulasitotal()
                Return
            End If
        Next
        Dim newRow As DataRow = dtSumber.NewRow()
        newRow("Kode") = kodePi
        newRow("TanggalFaktur") = If(tanggalFaktur Is Nothing OrElse IsDBNull(tanggalFaktur), Date.Today, Convert.ToDateTime(tanggalFaktur))
        newRow("Supplier") = namaSupplier
        newRow("KodeAsli") = kodePi
        newRow("TotalBayar") = toDecimal(total)
        newRow("Bayar") = toDecimal(bayar)
        newRow("NominalBayar") = toDecimal(sisa)
        newRow("KodeAkun") = kodeAkun
        newRow("KodeAkunBayar") = kode_akun_kas
        newRow("Status") = If(toDecimal(sisa) <= 0, "LUNAS", "KREDIT")
        dtSumber.Rows.Add(newRow)
        kalkulasitotal()
    End Sub

    ''' <summary>
    ''' Caps the row's NominalBayar at its remaining balance (total minus paid, never below 0), then
    ''' marks it LUNAS if the two are equal, otherwise KREDIT. Example: total 500 and paid 200: a
    ''' nominal of 400 is cut to 300 and becomes LUNAS, while 100 stays and becomes KREDIT. Return
    ''' rows are always LUNAS, and negative handles are skipped.
    ''' </summary>
    Private Sub hitungStatusBaris(ByVal rowHandle As Integer)
        If rowHandle < 0 Then Return
        If IsReturRow(rowHandle) Then
            _updatingGrid = True
            GridView1.SetRowCellValue(rowHandle, colStatus, "LUNAS")
            _updatingGrid = False
            Return
        End If
        Dim total As Decimal = toDecimal(GridView1.GetRowCellValue(rowHandle, colTotalBayar))
        Dim bayar As Decimal = toDecimal(GridView1.GetRowCellValue(rowHandle, colBayar))
        Dim nominal As Decimal = toDecimal(GridView1.GetRowCellValue(rowHandle, colNominalBayar))
        Dim sisa As Decimal = total - bayar
        If sisa < 0 Then sisa = 0
        If nominal > sisa Then
            _updatingGrid = True
            GridView1.SetRowCellValue(rowHandle, colNominalBayar, sisa)
            _updatingGrid = False
            nominal = sisa
        End If
        _updatingGrid = True
        If nominal = sisa Then
            GridView1.SetRowCellValue(rowHandle, colStatus, "LUNAS")
        Else
            GridView1.SetRowCellValue(rowHandle, colStatus, "KREDIT")
        End If
        _updatingGrid = False
    End Sub

    ''' <summary>
    ''' Fills rows in their visible order, skipping returns; each row gets the smaller of the amount
    ''' left and its balance. Example: 700 over balances 500, 300 and 100 gives 500, 200 and 0. Any
    ''' amount beyond all the balances is not placed, and blank payment accounts get the default.
    ''' </summary>
    Private Sub distribusiNominalBayar()
        Dim nominalDistribusi As Decimal = toDecimal(TextEditDistribusi.EditValue)
        If nominalDistribusi <= 0 Then
            PopupHelper.Show("Nominal distribusi harus lebih besar dari 0.")
            Return
        End If
        _updatingGrid = True
        For i As Integer = 0 To GridView1.DataRowCount - 1
            Dim rowHandle As Integer = GridView1.GetVisibleRowHandle(i)
            If rowHandle < 0 Then Continue For
            If IsReturRow(rowHandle) Then Continue For
            Dim total As Decimal = toDecimal(GridView1.GetRowCellValue(rowHandle, colTotalBayar))
            Dim bayar As Decimal = toDecimal(GridView1.GetRowCellValue(rowHandle, colBayar))
            Dim sisa As Decimal = total - bayar
            If sisa < 0 Then sisa = 0
            Dim alokasi As Decimal = 0
            If nominalDistribusi > 0 AndAlso sisa > 0 Then
                alokasi = Math.Min(nominalDistribusi, sisa)
                nominalDistribusi -= alokasi
            End If
            GridView1.SetRowCellValue(rowHandle, colNominalBayar, alokasi)
            If GridView1.GetRowCellValue(rowHandle, colKodeAkunBayar) Is Nothing OrElse String.IsNullOrWhiteSpace(Convert.ToString(GridView1.GetRowCellValue(rowHandle, colKodeAkunBayar))) Then
                GridView1.SetRowCellValue(rowHandle, colKodeAkunBayar, kode_akun_kas)
            End If
        Next
        _updatingGrid = False
        ' Statuses are recomputed in a second pass, after the flag is cleared, because
        ' hitungStatusBaris sets and clears the flag itself.
        For i As Integer = 0 To GridView1.DataRowCount - 1
            Dim rowHandle As Integer = GridView1.GetVisibleRowHandle(i)
            If rowHandle < 0 Then Continue For
            hitungStatusBaris(rowHandle)
        Next
        kalkulasitotal()
    End Sub

    ''' <summary>
    ''' Returns accounts whose code starts with '11', ordered by code. On error it shows the message
    ''' and returns Nothing.
    ''' </summary>
    Public Function getAkunBayar()
        Try
            Call bukaDB()
            Dim dt As New DataTable
            Dim cmd As MySqlCommand
            Dim dr As MySqlDataReader
            Dim query As String = "select kodeakun as KodeAkun, namaakun as NamaAkun from msakun where left(kodeakun, 2) = '11' order by KodeAkun asc"
            cmd = New MySqlCommand(query, sqlConnection)
            dr = cmd.ExecuteReader
            dt.Load(dr)
            Call TutupDB()
            Return dt
        Catch ex As Exception
            PopupHelper.Show(ex.Message)
            Call TutupDB()
        End Try
    End Function

    ''' <summary>
    ''' TextEdit2 receives the sum of NominalBayar over the grid rows, and return rows lower it
    ''' because they are negative. TextEdit5 is then TextEdit2 minus TextEdit3 minus TextEdit4.
    ''' Example: 600,000 minus 0 minus 10,000 gives 590,000. Any exception is shown as a message.
    ''' </summary>
    Private Sub kalkulasitotal()
        Try
            Dim subtotal As Double = 0
            For i As Integer = 0 To GridView1.RowCount
                subtotal += GridView1.GetRowCellValue(i, "NominalBayar")
                TextEdit2.Text = subtotal
            Next

            TextEdit5.Text = toDecimal(TextEdit2.Text) - toDecimal(TextEdit3.Text) - toDecimal(TextEdit4.Text)
        Catch ex As Exception
            PopupHelper.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Clears the code, supplier and memo, sets the date to now and binds an empty table. The
    ''' amount boxes are not reset here.
    ''' </summary>
    Public Sub bersih()
        TextEdit1.Text = ""
        DTBayar.EditValue = Now
        SearchLookUpEdit1.EditValue = Nothing

        MemoEdit1.Text = ""
        GridControl1.DataSource = CreatePembayaranHutangTable()
    End Sub

End Class
