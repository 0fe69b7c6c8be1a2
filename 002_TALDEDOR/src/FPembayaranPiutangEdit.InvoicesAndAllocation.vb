' Fills and maintains the allocation grid of an edit form for one customer's receivable payment,
' and derives the form's totals from it. Invoice rows come from a database query or are upserted
' one at a time by TambahItemDariListPiutang, and return rows with negative amounts follow them in
' the same DataTable. All rows share the columns Kode, TanggalFaktur, Pelanggan, TotalBayar,
' Bayar, NominalBayar, KodeAkun, KodeAkunBayar and Status. Amount changes pass through
' hitungStatusBaris, which caps NominalBayar at the open balance and sets LUNAS or KREDIT, and
' then kalkulasitotal sums the grid into the total boxes. HitungAlokasiPerBaris splits the
' discount and deduction boxes across invoice rows, and _updatingGrid is set to True around each
' programmatic cell write, then set back to False.
Imports MySql.Data.MySqlClient
Imports DevExpress.XtraGrid.Views.Grid

Partial Public Class FPembayaranPiutangEdit
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Set to "NEW" by SiapkanInvoiceBaru.
    ''' </summary>
    Public statuspembayaranpiutang As String

    ''' <summary>
    ''' True only for a real data row that has a Kode but lacks a date, customer, account or total.
    ''' For example, a row with Kode filled and Pelanggan blank returns True. Negative handles and
    ''' blank codes return False.
    ''' </summary>
    Private Function IsRowNeedPopulate(ByVal rowHandle As Integer) As Boolean
        If rowHandle < 0 Then Return False
        Dim kode = Convert.ToString(GridView1.GetRowCellValue(rowHandle, colKode)).Trim()
        If String.IsNullOrWhiteSpace(kode) Then Return False
        Dim tgl = GridView1.GetRowCellValue(rowHandle, colTanggalFaktur)
        Dim pel = Convert.ToString(GridView1.GetRowCellValue(rowHandle, colPelanggan)).Trim()
        Dim akun = Convert.ToString(GridView1.GetRowCellValue(rowHandle, colKodeAkun)).Trim()
        Dim total = GridView1.GetRowCellValue(rowHandle, colTotalBayar)
        Return (total Is Nothing OrElse IsDBNull(total)) OrElse (tgl Is Nothing OrElse IsDBNull(tgl)) OrElse String.IsNullOrWhiteSpace(pel) OrElse String.IsNullOrWhiteSpace(akun)
    End Function

    Sub formatAngkaTextbox()
        ' All five boxes get the same numeric "n0" mask, display format and edit format, so they
        ' show thousands separators and no decimals even when a value holds cents.
        Dim txtList = {TextEdit2, TextEdit3, TextEdit4, TextEdit5}

        For Each txt In txtList
            ' Edit Mask Number
            txt.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
            txt.Properties.Mask.EditMask = "n0"
            ' Makes the mask also govern how the value looks when the editor is not focused.
            txt.Properties.Mask.UseMaskAsDisplayFormat = True
            ' Display Format Ribuan
            txt.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            txt.Properties.DisplayFormat.FormatString = "n0"
            ' Edit Format Ribuan (tanpa desimal)
            txt.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            txt.Properties.EditFormat.FormatString = "n0"
        Next

        ' Format khusus untuk Distribusi
        TextEditDistribusi.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        TextEditDistribusi.Properties.Mask.EditMask = "n0"
        TextEditDistribusi.Properties.Mask.UseMaskAsDisplayFormat = True
        TextEditDistribusi.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        TextEditDistribusi.Properties.DisplayFormat.FormatString = "n0"
        TextEditDistribusi.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        TextEditDistribusi.Properties.EditFormat.FormatString = "n0"
    End Sub

    Sub isiGridByFilter()
        Try
            bukaDB()
            ' Both queries fill this one table, and their column aliases match, so the return rows
            ' are appended after the invoice rows.
            Dim dt As New DataTable

            ' Query Faktur Penjualan berdasarkan vwlistpiutang
            Dim sqlPI = "select p.kodesi as Kode, " &
                        "p.tanggalfaktur as TanggalFaktur, " &
                        "@namapelanggan as Pelanggan, " &
                        "IFNULL(p.total,0) as TotalBayar, " &
                        "IFNULL((select sum(d.bayar) from trshdetail d where d.kodesi = p.kodesi and IFNULL(d.dlt,'0')='0'),0) as Bayar, " &
                        "GREATEST((IFNULL(p.total,0) - IFNULL((select sum(d.bayar) from trshdetail d where d.kodesi = p.kodesi and IFNULL(d.dlt,'0')='0'),0)),0) as NominalBayar, " &
                        "IFNULL(NULLIF(h.kodeakuntotal,''), @kodeakunpiutang) as KodeAkun, " &
                        "@kodeakunbayar as KodeAkunBayar, " &
                        "'LUNAS' as Status " &
                        "from vwlistpiutang p left join trsiheader h on h.kodesi = p.kodesi and IFNULL(h.dlt,'0')='0' " &
                        "where p.kodepelanggan = @kodepelanggan and date(p.tanggalfaktur) between @tanggalawal and @tanggalakhir " &
                        "having NominalBayar > 0 " &
                        "order by p.kodesi asc"

            ' Bayar is the sum of non-deleted trshdetail payments, and NominalBayar is the open
            ' balance floored at zero. HAVING drops invoices that are fully paid. For a total of
            ' 1,000,000 with 400,000 paid, Bayar is 400,000 and NominalBayar is 600,000, so Status
            ' starts as LUNAS. KodeAkun falls back to the default receivable account when the
            ' header's account is blank.
            Dim adapterPI As New MySqlDataAdapter(sqlPI, sqlConnection)
            adapterPI.SelectCommand.Parameters.AddWithValue("@namapelanggan", SearchLookUpEdit1.Text)
            adapterPI.SelectCommand.Parameters.AddWithValue("@kodeakunpiutang", If(kode_akun_piutang_default, "").Trim())
            adapterPI.SelectCommand.Parameters.AddWithValue("@kodeakunbayar", kode_akun_kas)
            adapterPI.SelectCommand.Parameters.AddWithValue("@kodepelanggan", SearchLookUpEdit1.EditValue)
            ' The dates go in as yyyy-MM-dd strings and are compared with date(tanggalfaktur), so
            ' both end days are included. An empty date editor makes CDate throw, which lands in
            ' the Catch.
            adapterPI.SelectCommand.Parameters.AddWithValue("@tanggalawal", CDate(DTDRTanggal.EditValue).ToString("yyyy-MM-dd"))
            adapterPI.SelectCommand.Parameters.AddWithValue("@tanggalakhir", CDate(DTSDTanggal.EditValue).ToString("yyyy-MM-dd"))
            adapterPI.Fill(dt)
            ' Tambahkan Retur Penjualan yang belum dipakai pada pembayaran ini
            Dim sqlRT = "select h.kodesr as Kode, " &
                        "h.tanggalfaktur as TanggalFaktur, " &
                        "@namapelanggan as Pelanggan, " &
                        "(0-(ABS(IFNULL(h.total,0))-IFNULL(u.total_pakai,0))) as TotalBayar, " &
                        "0 as Bayar, " &
                        "(0-(ABS(IFNULL(h.total,0))-IFNULL(u.total_pakai,0))) as NominalBayar, " &
                        "IFNULL(NULLIF(h.kodeakuntotal,''), @kodeakunpiutang) as KodeAkun, " &
                        "@kodeakunbayar as KodeAkunBayar, " &
                        "'RETUR' as Status " &
                        "from trsrheader h " &
                        "left join (" &
                        "select kodesi, sum(abs(ifnull(bayar,0))) as total_pakai " &
                        "from trshdetail " &
                        "where ifnull(dlt,'0')='0' and kodesh<>@kodesh and (upper(ifnull(status,''))='RETUR' or left(ifnull(kodesi,''),2)='SR') " &
                        "group by kodesi" &
                        ") u on u.kodesi=h.kodesr " &
                        "where IFNULL(h.dlt,'0')='0' " &
                        "and h.kodepelanggan=@kodepelanggan " &
                        "and date(h.tanggalfaktur) between @tanggalawal and @tanggalakhir " &
                        "and upper(IFNULL(h.potongfaktur,'Y'))='Y' " &
                        "and (ABS(IFNULL(h.total,0))-IFNULL(u.total_pakai,0)) > 0.01"

            ' The open amount is ABS(total) minus what other payments have already used, negated
            ' so that the row lowers the totals. Rows belonging to the current payment code are
            ' excluded, so re-editing a payment sees its own return amount again. A return of
            ' -300,000 with 100,000 used elsewhere yields -200,000 in both TotalBayar and
            ' NominalBayar. Only returns whose potongfaktur is 'Y' or null are listed, and only
            ' when more than 0.01 remains.
            Dim adapterRT As New MySqlDataAdapter(sqlRT, sqlConnection)
            adapterRT.SelectCommand.Parameters.AddWithValue("@namapelanggan", SearchLookUpEdit1.Text)
            adapterRT.SelectCommand.Parameters.AddWithValue("@kodeakunpiutang", If(kode_akun_piutang_default, "").Trim())
            adapterRT.SelectCommand.Parameters.AddWithValue("@kodeakunbayar", kode_akun_kas)
            adapterRT.SelectCommand.Parameters.AddWithValue("@kodepelanggan", SearchLookUpEdit1.EditValue)
            adapterRT.SelectCommand.Parameters.AddWithValue("@kodesh", TextEdit1.Text)
            adapterRT.SelectCommand.Parameters.AddWithValue("@tanggalawal", CDate(DTDRTanggal.EditValue).ToString("yyyy-MM-dd"))
            adapterRT.SelectCommand.Parameters.AddWithValue("@tanggalakhir", CDate(DTSDTanggal.EditValue).ToString("yyyy-MM-dd"))
            adapterRT.Fill(dt)

            ' Rebinding replaces every existing row, including rows added through
            ' TambahItemDariListPiutang.
            GridControl1.DataSource = dt

            ' Header kapital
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
            TutupDB()

            ' Runs after the database step because it reads only the grid.
            kalkulasitotal()

        Catch ex As Exception
            ' If the failure happens before the DataSource is assigned, the grid keeps its
            ' previous rows.
            PopupHelper.Show(ex.Message)
            TutupDB()
        End Try
    End Sub
    ''' <summary>
    ''' Writes each grid row's status to trsiheader by code. Rows with a blank code are skipped. Any
    ''' error ends the loop without a message, and rows already written stay written. The connection
    ''' is closed in every case. Given the save's transaction, it runs inside it and errors go up.
    ''' </summary>
    Private Sub UpdateStatusPiutangTerpakai(Optional trans As MySqlTransaction = Nothing)
        Try
            ' Inside the save's transaction the connection is already open and must stay so.
            If trans Is Nothing Then bukaDB()
            For i As Integer = 0 To GridView1.DataRowCount - 1
                Dim kodeFaktur = Convert.ToString(GridView1.GetRowCellValue(i, colKode))
                If String.IsNullOrWhiteSpace(kodeFaktur) Then Continue For

                Dim statusBaris As String = Convert.ToString(GridView1.GetRowCellValue(i, colStatus))
                ' Passing trans, which is Nothing when the method runs on its own, lets the same
                ' command serve both modes.
                Using cmd As New MySqlCommand("update trsiheader set status=@status, tanggaledit=now() where kodesi=@kodesi", sqlConnection, trans)
                    cmd.Parameters.AddWithValue("@status", statusBaris)
                    cmd.Parameters.AddWithValue("@kodesi", kodeFaktur)
                    cmd.ExecuteNonQuery()
                End Using
            Next
        Catch
            If trans IsNot Nothing Then Throw
        Finally
            If trans Is Nothing Then TutupDB()
        End Try
    End Sub

    ''' <summary>
    ''' Null and DBNull give 0, and so does unparseable text, because TryParse leaves result at 0.
    ''' Parsing uses the current culture, so formatted text such as "1,500" reads as 1500 under
    ''' en-US.
    ''' </summary>
    Private Function toDecimal(ByVal value As Object) As Decimal
        If value Is Nothing OrElse IsDBNull(value) Then Return 0D
        Dim result As Decimal = 0D
        Decimal.TryParse(value.ToString(), result)
        Return result
    End Function

    ''' <summary>
    ''' Returns, for each invoice row with a positive NominalBayar, a pair of (amount after the
    ''' shares, deduction share), keyed by row handle. The TextEdit3 and TextEdit4 amounts are split
    ''' in proportion to NominalBayar and rounded to 2 decimals. Return rows are left out, and an
    ''' empty grid yields an empty dictionary.
    ''' </summary>
    Private Function HitungAlokasiPerBaris() As Dictionary(Of Integer, Tuple(Of Decimal, Decimal))
        Dim hasil As New Dictionary(Of Integer, Tuple(Of Decimal, Decimal))()
        Dim dist As Decimal = toDecimal(TextEdit3.Text)      ' DiskonDistribusi
        Dim pot As Decimal = toDecimal(TextEdit4.Text)       ' Potongan
        Dim rowHandles As New List(Of Integer)()
        Dim totalNominal As Decimal = 0D
        For i = 0 To GridView1.DataRowCount - 1
            Dim handle = i
            If IsReturPiutangRow(handle) Then Continue For
            Dim nom As Decimal = toDecimal(GridView1.GetRowCellValue(handle, colNominalBayar))
            If nom <= 0D Then Continue For
            rowHandles.Add(handle)
            totalNominal += nom
        Next
        Dim sisaDist As Decimal = dist
        Dim sisaPot As Decimal = pot
        For idx = 0 To rowHandles.Count - 1
            Dim handle = rowHandles(idx)
            Dim nom As Decimal = toDecimal(GridView1.GetRowCellValue(handle, colNominalBayar))
            Dim dDist As Decimal
            Dim dPot As Decimal
            ' The last row takes whatever remains, so the shares add up exactly. With 100 spread
            ' over three rows of 100 each, the shares are 33.33, 33.33 and 33.34.
            If idx = rowHandles.Count - 1 Then
                dDist = sisaDist
                dPot = sisaPot
            Else
                If totalNominal > 0D Then
                    dDist = Math.Round(dist * nom / totalNominal, 2)
                    dPot = Math.Round(pot * nom / totalNominal, 2)
                Else
                    dDist = 0D
                    dPot = 0D
                End If
            End If
            sisaDist -= dDist
            sisaPot -= dPot
            Dim bayarSetelah As Decimal = nom - dDist - dPot
            ' When the shares exceed a row's amount, that row's result is floored at 0. The excess
            ' is not moved to any other row.
            If bayarSetelah < 0D Then bayarSetelah = 0D
            hasil(handle) = New Tuple(Of Decimal, Decimal)(bayarSetelah, dPot)
        Next
        Return hasil
    End Function

    ''' <summary>
    ''' Falls back to today when the editor is empty, when it holds text that does not parse as a
    ''' date, or when reading it throws. A typed Date value is used as it is, and text is parsed in
    ''' the current culture.
    ''' </summary>
    Private Function GetTanggalBayarValue() As Date
        Try
            If DTBayar.EditValue Is Nothing OrElse IsDBNull(DTBayar.EditValue) Then
                Return Date.Today
            End If
            If TypeOf DTBayar.EditValue Is Date Then
                Return CDate(DTBayar.EditValue)
            End If
            Dim dt As Date
            If Date.TryParse(Convert.ToString(DTBayar.EditValue), dt) Then
                Return dt
            End If
        Catch
        End Try
        Return Date.Today
    End Function

    ''' <summary>
    ''' Three independent refresh attempts, each of which swallows its own errors, so a failure in
    ''' one does not stop the others or the caller.
    ''' </summary>
    Private Sub RefreshListPembayaranPiutang()
        Try
            AccessControlHelper.RefreshOpenFormDataRecord(GetType(FLISTPEMBAYARANPIUTANG))
        Catch
        End Try

        Try
            ' Only a visible default instance is refreshed here. The loop below reaches list forms
            ' that are open as MDI children.
            If Not My.Forms.FLISTPEMBAYARANPIUTANG.IsDisposed AndAlso My.Forms.FLISTPEMBAYARANPIUTANG.Visible Then
                My.Forms.FLISTPEMBAYARANPIUTANG.data_record2()
                My.Forms.FLISTPEMBAYARANPIUTANG.CEKTUTUPBUKU()
            End If
        Catch
        End Try

        Try
            If Me.MdiParent IsNot Nothing Then
                For Each childForm In Me.MdiParent.MdiChildren
                    If TypeOf childForm Is FLISTPEMBAYARANPIUTANG Then
                        Dim form = DirectCast(childForm, FLISTPEMBAYARANPIUTANG)
                        form.data_record2()
                        form.CEKTUTUPBUKU()
                    End If
                Next
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Resets the form for a new payment. It clears the grid to Nothing, so the next
    ''' TambahItemDariListPiutang call rebuilds the table with its columns.
    ''' </summary>
    Private Sub SiapkanInvoiceBaru()
        statuspembayaranpiutang = "NEW"
        kodeotomatis()
        GridControl1.DataSource = Nothing
        TextEditDistribusi.EditValue = 0
        TextEdit2.EditValue = 0
        TextEdit3.EditValue = 0
        TextEdit4.EditValue = 0
        TextEdit5.EditValue = 0
        MemoEdit1.Text = ""
        DTBayar.DateTime = Date.Today
        IsiAkunSetupPembayaranPiutang()
        isiLookupRTP()
    End Sub

    ''' <summary>
    ''' Upserts one invoice by Kode. When the grid has no table yet, it first builds one with the
    ''' same columns as the query in isiGridByFilter. The status depends only on sisa: 250,000 gives
    ''' KREDIT and 0 gives LUNAS. hitungStatusBaris is not run here.
    ''' </summary>
    Public Sub TambahItemDariListPiutang(ByVal kodePi As String, ByVal tanggalFaktur As Object, ByVal namaPelanggan As String,
                                         ByVal total As Object, ByVal bayar As Object, ByVal sisa As Object, ByVal kodeAkun As String)
        ' The account is resolved once, before both the update path and the insert path.
        kodeAkun = ResolveKodeAkunDokumen(kodePi, kodeAkun)
        Dim dt As DataTable = TryCast(GridControl1.DataSource, DataTable)

        If dt Is Nothing Then
            dt = New DataTable()
            dt.Columns.Add("Kode", GetType(String))
            dt.Columns.Add("TanggalFaktur", GetType(Date))
            dt.Columns.Add("Pelanggan", GetType(String))
            dt.Columns.Add("TotalBayar", GetType(Decimal))
            dt.Columns.Add("Bayar", GetType(Decimal))
            dt.Columns.Add("NominalBayar", GetType(Decimal))
            dt.Columns.Add("KodeAkun", GetType(String))
            dt.Columns.Add("KodeAkunBayar", GetType(String))
            dt.Columns.Add("Status", GetType(String))
            GridControl1.DataSource = dt
            ApplyGridHeaderCaps(GridView1)
        End If

        ' Cek apakah faktur sudah ada di grid
        For Each row As DataRow In dt.Rows
            ' The match ignores case, so "si001" and "SI001" hit the same row. The first match
            ' updates that row and returns.
            If String.Equals(Convert.ToString(row("Kode")), kodePi, StringComparison.OrdinalIgnoreCase) Then
                ' Update baris yang sudah ada
                row("TanggalFaktur") = If(tanggalFaktur Is Nothing OrElse IsDBNull(tanggalFaktur), Date.Today, Convert.ToDateTime(tanggalFaktur))
                row("Pelanggan") = namaPelanggan
                row("TotalBayar") = toDecimal(total)
                row("Bayar") = toDecimal(bayar)
                row("NominalBayar") = toDecimal(sisa)
                row("KodeAkun") = kodeAkun
                ' A payment account already chosen on the row is kept. Only a blank one is filled
                ' with the cash account.
                If String.IsNullOrWhiteSpace(Convert.ToString(row("KodeAkunBayar"))) Then
                    row("KodeAkunBayar") = kode_akun_kas
                End If
                row("Status") = If(toDecimal(sisa) <= 0D, "LUNAS", "KREDIT")
                kalkulasitotal()
                Return
            End If
        Next

        ' Tambah baris baru
        Dim newRow As DataRow = dt.NewRow()
        newRow("Kode") = kodePi
        newRow("TanggalFaktur") = If(tanggalFaktur Is Nothing OrElse IsDBNull(tanggalFaktur), Date.Today, Convert.ToDateTime(tanggalFaktur))
        newRow("Pelanggan") = namaPelanggan
        newRow("TotalBayar") = toDecimal(total)
        newRow("Bayar") = toDecimal(bayar)
        newRow("NominalBayar") = toDecimal(sisa)
        newRow("KodeAkun") = kodeAkun
        newRow("KodeAkunBayar") = kode_akun_kas
        newRow("Status") = If(toDecimal(sisa) <= 0D, "LUNAS", "KREDIT")
        dt.Rows.Add(newRow)
        kalkulasitotal()
    End Sub
    ''' <summary>
    ''' Return rows are always set to LUNAS. Other rows cap NominalBayar at the open balance,
    ''' max(TotalBayar - Bayar, 0), and count as LUNAS within a 0.01 tolerance. For total 1,000,000
    ''' and paid 400,000, the balance is 600,000: an entry of 700,000 is cut to 600,000 and marked
    ''' LUNAS, while 500,000 stays KREDIT.
    ''' </summary>
    Private Sub hitungStatusBaris(ByVal rowHandle As Integer)
        If rowHandle < 0 Then Return
        If IsReturPiutangRow(rowHandle) Then
            _updatingGrid = True
            GridView1.SetRowCellValue(rowHandle, colStatus, "LUNAS")
            _updatingGrid = False
            Return
        End If
        Dim total As Decimal = toDecimal(GridView1.GetRowCellValue(rowHandle, colTotalBayar))
        Dim bayar As Decimal = toDecimal(GridView1.GetRowCellValue(rowHandle, colBayar))
        Dim nominalBayar As Decimal = toDecimal(GridView1.GetRowCellValue(rowHandle, colNominalBayar))
        Dim sisa As Decimal = total - bayar
        If sisa < 0 Then sisa = 0
        ' Nominal Bayar tidak boleh melebihi sisa
        If nominalBayar > sisa Then
            _updatingGrid = True
            GridView1.SetRowCellValue(rowHandle, colNominalBayar, sisa)
            _updatingGrid = False
            nominalBayar = sisa
        End If
        ' Lunas jika nominalBayar >= sisa (toleransi 0.01)
        _updatingGrid = True
        ' With a zero balance, a NominalBayar of 0 passes this test (0 >= -0.01), so the row is
        ' marked LUNAS.
        If nominalBayar >= (sisa - 0.01D) Then
            GridView1.SetRowCellValue(rowHandle, colStatus, "LUNAS")
        Else
            GridView1.SetRowCellValue(rowHandle, colStatus, "KREDIT")
        End If
        _updatingGrid = False
    End Sub

    Private Sub HitungUlangStatusSemuaBaris()
        If GridView1 Is Nothing Then Return
        ' Visits data-row handles 0 to DataRowCount - 1. It does not recompute the totals.
        For i = 0 To GridView1.DataRowCount - 1
            hitungStatusBaris(i)
        Next
    End Sub

    ''' <summary>
    ''' Fills invoice rows greedily in on-screen order, giving each row min(remaining, open
    ''' balance). Rows reached after the amount runs out are overwritten with 0. For 1,000,000 over
    ''' balances of 600,000, 300,000 and 500,000, the rows get 600,000, 300,000 and 100,000. Any
    ''' amount left after the last row is not placed anywhere. Return rows are left untouched.
    ''' </summary>
    Private Sub distribusiNominalBayar()
        Dim totalDistribusi As Decimal = toDecimal(TextEditDistribusi.EditValue)
        If totalDistribusi <= 0D Then
            PopupHelper.Show("Nominal distribusi harus lebih besar dari 0.")
            Return
        End If
        Dim sisaDistribusi As Decimal = totalDistribusi
        _updatingGrid = True
        For i = 0 To GridView1.DataRowCount - 1
            ' Walking visible handles fills the rows in their current sort order. Negative handles
            ' are skipped.
            Dim rowHandle = GridView1.GetVisibleRowHandle(i)
            If rowHandle >= 0 AndAlso Not IsReturPiutangRow(rowHandle) Then
                Dim totalBayar As Decimal = toDecimal(GridView1.GetRowCellValue(rowHandle, colTotalBayar))
                Dim bayar As Decimal = toDecimal(GridView1.GetRowCellValue(rowHandle, colBayar))
                Dim sisaBayar As Decimal = totalBayar - bayar
                If sisaBayar < 0 Then sisaBayar = 0
                Dim nominalDistribusi As Decimal = 0D
                If sisaDistribusi > 0D AndAlso sisaBayar > 0D Then
                    nominalDistribusi = Math.Min(sisaDistribusi, sisaBayar)
                    sisaDistribusi -= nominalDistribusi
                End If
                GridView1.SetRowCellValue(rowHandle, colNominalBayar, nominalDistribusi)

                If GridView1.GetRowCellValue(rowHandle, colKodeAkunBayar) Is Nothing OrElse String.IsNullOrWhiteSpace(Convert.ToString(GridView1.GetRowCellValue(rowHandle, colKodeAkunBayar))) Then
                    GridView1.SetRowCellValue(rowHandle, colKodeAkunBayar, kode_akun_kas)
                End If
            End If
        Next
        _updatingGrid = False

        ' Update status setelah distribusi
        For i = 0 To GridView1.DataRowCount - 1
            Dim rowHandle = GridView1.GetVisibleRowHandle(i)
            If rowHandle >= 0 Then
                hitungStatusBaris(rowHandle)
            End If
        Next

        kalkulasitotal()
    End Sub

    ''' <summary>
    ''' Lists the accounts whose code starts with '11', as KodeAkun and NamaAkun. On error it shows
    ''' the message and returns Nothing, because the function has no Return on that path.
    ''' </summary>
    Function getAkunBayar()
        Try
            bukaDB()
            Dim dt As New DataTable
            Dim cmd As MySqlCommand
            Dim dr As MySqlDataReader

            cmd = New MySqlCommand("select kodeakun as KodeAkun, namaakun as NamaAkun from msakun where left(kodeakun, 2) = '11' order by KodeAkun asc", sqlConnection)
            dr = cmd.ExecuteReader
            dt.Load(dr)
            TutupDB()

            Return dt
        Catch ex As Exception
            PopupHelper.Show(ex.Message)
            TutupDB()
        End Try
    End Function

    Private Sub kalkulasitotal()
        Try
            Dim totalBayarNominal As Decimal = 0
            For i = 0 To GridView1.DataRowCount - 1
                ' Negative return rows are included, so they reduce the sum. Invoices of 600,000
                ' and 300,000 plus a return of -200,000 give 700,000 here. With TextEdit3 at
                ' 50,000 and TextEdit4 at 0, TextEdit5 becomes 650,000.
                totalBayarNominal += toDecimal(GridView1.GetRowCellValue(i, "NominalBayar"))
            Next
            TextEdit2.EditValue = totalBayarNominal
            TextEdit5.EditValue = totalBayarNominal - toDecimal(TextEdit3.Text) - toDecimal(TextEdit4.Text)
        Catch ex As Exception
            PopupHelper.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Clears the header fields and binds a fresh table from CreatePembayaranPiutangTable. The
    ''' payment date is set to Now, time included, and the total boxes are not reset.
    ''' </summary>
    Sub bersih()
        TextEdit1.Text = ""
        DTBayar.EditValue = Now
        SearchLookUpEdit1.EditValue = Nothing
        MemoEdit1.Text = ""
        GridControl1.DataSource = CreatePembayaranPiutangTable()
    End Sub
End Class
