' Partial form code that ties a customer lookup to the data shown around a sales entry, and
' generates a preview document number. Choosing a customer in lookupsupplier fans out to several
' loaders: the default salesperson, route, credit figures and due date, outstanding balances by
' month, and items sold. That fan-out is cut down while loadingData or isInternalChange is set.
' Credit values are kept in form fields, so a later date change can recompute the due date without
' a query. Every query opens the shared connection with bukaDB and closes it with TutupDB in a
' Finally block. A closing guard blocks exit during a save and asks before discarding entered
' data.
Imports DevExpress.Utils
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports MySql.Data.MySqlClient

Partial Public Class FPenjualanEdit
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Resets every credit field before querying, so a null lookup, a missing row or a swallowed
    ''' error leaves zero limits, an empty kodetingkat and "-" as tingkatharga. Each path ends by
    ''' calling TampilkanInfoKreditPelanggan and ApplyBlokirLimitPiutang, so the display and the
    ''' limit check always match these fields. Pass False to keep the current due date, as the load
    ''' path in lookupsupplier_EditValueChanged does.
    ''' </summary>
    Private Sub LoadInfoKreditPelanggan(Optional ByVal updateJatuhTempo As Boolean = True)
        limitPiutangPelanggan = 0D
        totalPiutangPelanggan = 0D
        limitHariPelanggan = 0
        kodeTingkatPelanggan = ""
        tingkatHargaPelanggan = "-"

        If lookupsupplier.EditValue Is Nothing Then
            TampilkanInfoKreditPelanggan()
            ApplyBlokirLimitPiutang()
            Exit Sub
        End If

        Try
            bukaDB()
            ' COALESCE prefers the vwpelanggan value and falls back to the mspelanggan column,
            ' then to 0. The tingkatharga text comes from mstingkatharga first.
            Using cmdLimit As New MySqlCommand("SELECT COALESCE(v.limitpiutang, p.limitpiutang, 0) AS limitpiutang, " &
                                             "COALESCE(v.piutang, p.piutang, 0) AS piutang, " &
                                             "COALESCE(v.limithari, p.limithari, 0) AS limithari, " &
                                             "COALESCE(th.tingkatharga, v.tingkatharga, '-') AS tingkatharga, " &
                                             "COALESCE(p.kodetingkat, '') AS kodetingkat " &
                                             "FROM mspelanggan p " &
                                             "LEFT JOIN vwpelanggan v ON v.kodepelanggan = p.kodepelanggan " &
                                             "LEFT JOIN mstingkatharga th ON th.kodetingkat = p.kodetingkat " &
                                             "WHERE p.kodepelanggan=@kodepelanggan LIMIT 1", sqlConnection)
                cmdLimit.Parameters.AddWithValue("@kodepelanggan", lookupsupplier.EditValue.ToString())
                Using reader As MySqlDataReader = cmdLimit.ExecuteReader()
                    If reader.HasRows AndAlso reader.Read() Then
                        If reader("limitpiutang") IsNot Nothing AndAlso Not IsDBNull(reader("limitpiutang")) Then
                            limitPiutangPelanggan = CDec(reader("limitpiutang"))
                        End If
                        If reader("piutang") IsNot Nothing AndAlso Not IsDBNull(reader("piutang")) Then
                            totalPiutangPelanggan = CDec(reader("piutang"))
                        End If
                        If reader("limithari") IsNot Nothing AndAlso Not IsDBNull(reader("limithari")) Then
                            limitHariPelanggan = CInt(reader("limithari"))
                        End If
                        If reader("kodetingkat") IsNot Nothing AndAlso Not IsDBNull(reader("kodetingkat")) Then
                            kodeTingkatPelanggan = reader("kodetingkat").ToString().Trim()
                        End If
                        If reader("tingkatharga") IsNot Nothing AndAlso Not IsDBNull(reader("tingkatharga")) Then
                            tingkatHargaPelanggan = reader("tingkatharga").ToString()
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

        ' Due date is the invoice date plus limitHariPelanggan days, with negatives clamped to 0.
        ' For example, a limit of 30 gives a date 30 days after dttanggal, and a limit of -5 gives
        ' dttanggal itself.
        If updateJatuhTempo Then
            dtjatuhtempo.Value = dttanggal.Value.Date.AddDays(Math.Max(limitHariPelanggan, 0))
        End If
        TampilkanInfoKreditPelanggan()
        ApplyBlokirLimitPiutang()
    End Sub

    ''' <summary>
    ''' Counts any grid row, non-blank txtnoasli or txtketerangan text, or a nonzero txtbiayalain or
    ''' txtpotongan value as unsaved work. A value that does not parse as Decimal counts as empty.
    ''' </summary>
    Private Function HasUnsavedInput() As Boolean
        If GridView1 IsNot Nothing AndAlso GridView1.DataRowCount > 0 Then Return True
        If Not String.IsNullOrWhiteSpace(txtnoasli.Text) Then Return True
        If Not String.IsNullOrWhiteSpace(txtketerangan.Text) Then Return True
        Dim biayaLain As Decimal
        If Decimal.TryParse(Convert.ToString(txtbiayalain.EditValue), biayaLain) AndAlso biayaLain <> 0D Then Return True
        Dim potongan As Decimal
        If Decimal.TryParse(Convert.ToString(txtpotongan.EditValue), potongan) AndAlso potongan <> 0D Then Return True
        Return False
    End Function

    ''' <summary>
    ''' Checks run in a fixed order: designer, then a running save (close is always cancelled), then
    ''' an earlier confirmation, then the prompt. After the user answers Yes, isCloseConfirmed is
    ''' set, so a repeated FormClosing does not ask again.
    ''' </summary>
    Private Sub FPenjualanEdit_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If IsInDesigner() Then Exit Sub
        If saveInProgress Then
            PopupHelper.Show("Simpan penjualan masih berjalan.", "Informasi", MessageBoxButtons.OK, MessageBoxIcon.Information)
            e.Cancel = True
            Exit Sub
        End If
        If isCloseConfirmed Then Exit Sub
        If HasUnsavedInput() Then
            If PopupHelper.Show("Data pembelian belum disimpan. Yakin ingin menutup form?", "Konfirmasi", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then
                e.Cancel = True
                Exit Sub
            End If
            isCloseConfirmed = True
        End If
    End Sub

    ''' <summary>
    ''' Pins barcode, name, qty and satuan to the first four visible positions, skipping any column
    ''' that is Nothing. EndUpdate runs in Finally, so the view is not left locked if a step throws.
    ''' </summary>
    Private Sub AturPosisiKolomQty()
        Try
            GridView1.BeginUpdate()
            If CLBarcode IsNot Nothing Then CLBarcode.VisibleIndex = 0
            If CLNamaBarang IsNot Nothing Then CLNamaBarang.VisibleIndex = 1
            If CLQty IsNot Nothing Then CLQty.VisibleIndex = 2
            If CLSatuan IsNot Nothing Then CLSatuan.VisibleIndex = 3
        Catch
        Finally
            Try
                GridView1.EndUpdate()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Applies the "n0" format to the header totals, which shows grouped thousands with no decimal
    ''' places.
    ''' </summary>
    Private Sub InitHeaderNumericEditors()
        txtsubtotal.Properties.DisplayFormat.FormatType = FormatType.Numeric
        txtsubtotal.Properties.DisplayFormat.FormatString = "n0"

        txttotalakhir.Properties.DisplayFormat.FormatType = FormatType.Numeric
        txttotalakhir.Properties.DisplayFormat.FormatString = "n0"

        txtdppembelian.Properties.DisplayFormat.FormatType = FormatType.Numeric
        txtdppembelian.Properties.DisplayFormat.FormatString = "n0"
        txtsisa.Properties.DisplayFormat.FormatType = FormatType.Numeric
        txtsisa.Properties.DisplayFormat.FormatString = "n0"

        txtpajak.Properties.DisplayFormat.FormatType = FormatType.Numeric
        txtpajak.Properties.DisplayFormat.FormatString = "n0"

        txtbiayalain.Properties.DisplayFormat.FormatType = FormatType.Numeric
        txtbiayalain.Properties.DisplayFormat.FormatString = "n0"

        txtpotongan.Properties.DisplayFormat.FormatType = FormatType.Numeric
        txtpotongan.Properties.DisplayFormat.FormatString = "n0"
    End Sub

    ''' <summary>
    ''' Takes the highest six-digit suffix among kodesi values that share this date's 8-character
    ''' prefix and adds 1. For example, a max suffix of 41 gives prefix &amp; "000042", and no match
    ''' gives "000001". The " (PREVIEW)" tag and UpdateKodeSiPreviewState(True) mark the number as
    ''' provisional, because nothing is reserved in the table.
    ''' </summary>
    Private Sub KodeOtomatisPenjualan()
        Dim prefix As String = BuildKodeSiPrefix(dttanggal.Value)
        Try
            bukaDB()
            Using cmd As New MySqlCommand("select ifnull(max(cast(right(kodesi, 6) as unsigned)), 0) from trsiheader where left(kodesi, 8)=@prefix", sqlConnection)
                cmd.Parameters.AddWithValue("@prefix", prefix)
                Dim result = cmd.ExecuteScalar()
                Dim nextNumber As Integer = 1
                If result IsNot Nothing AndAlso Not IsDBNull(result) Then
                    nextNumber = Convert.ToInt32(result) + 1
                End If
                txtkodepo.Text = prefix & nextNumber.ToString("000000") & " (PREVIEW)"
            End Using
            UpdateKodeSiPreviewState(True)
        Catch ex As Exception
            PopupHelper.Show(ex.Message)
        Finally
            Try : TutupDB() : Catch : End Try
        End Try
    End Sub

    ''' <summary>
    ''' Loads only rows whose DLT is '0' or null and whose aktif is 'AKTIF' or null, sorted by name.
    ''' Column 0 is the value and column 1 is both display and search column.
    ''' </summary>
    Private Sub IsiSupplier()
        Dim dt As New DataTable()
        Try
            bukaDB()
            ds = New DataSet
            tabel = "select kodepelanggan as KodePelanggan, namapelanggan as NamaPelanggan, alamat as Alamat " & _
                    "from mspelanggan where IFNULL(DLT,'0')='0' and UPPER(TRIM(IFNULL(aktif,'AKTIF')))='AKTIF' " & _
                    "order by namapelanggan asc"
            Using da As New MySqlDataAdapter(tabel, sqlConnection)
                da.Fill(dt)
            End Using
            With lookupsupplier
                .Properties.DataSource = Nothing
                .Properties.DataSource = dt
                .Properties.ValueMember = dt.Columns(0).ColumnName
                .Properties.DisplayMember = dt.Columns(1).ColumnName
                .Properties.AutoSearchColumnIndex = 1
                .Properties.BestFitMode = BestFitMode.BestFitResizePopup
                .Properties.SearchMode = SearchMode.AutoSearch
                .Properties.TextEditStyle = TextEditStyles.Standard
                .Properties.ImmediatePopup = True
                .Properties.PopupFilterMode = PopupFilterMode.Contains
                .Properties.BestFit()
            End With

            ' Selecting the first row changes EditValue, which runs
            ' lookupsupplier_EditValueChanged and its loaders.
            If dt.Rows.Count > 0 Then lookupsupplier.ItemIndex = 0
        Catch ex As Exception
            PopupHelper.Show(ex.Message)
        Finally
            Try : TutupDB() : Catch : End Try
        End Try
    End Sub

    ''' <summary>
    ''' A null EditValue does nothing, so the panels keep their last customer's data.
    ''' </summary>
    Private Sub lookupsupplier_EditValueChanged(sender As Object, e As EventArgs) Handles lookupsupplier.EditValueChanged
        If lookupsupplier.EditValue Is Nothing Then Exit Sub

        ' During a programmatic load, the salesperson and route are left as loaded, and the due
        ' date is kept by passing False. Only the address, credit info, balances and items sold
        ' are refreshed.
        If loadingData OrElse isInternalChange Then
            Try
                Dim altVal As Object = lookupsupplier.GetColumnValue("Alamat")
                If altVal IsNot Nothing Then lblalamat.Text = altVal.ToString()
            Catch
            End Try
            LoadInfoKreditPelanggan(False)
            LoadInfoPelangganPiutang()
            UpdateBarangTerjual()
            Exit Sub
        End If

        ' Interactive change: PrioritaskanSalesPelanggan runs before the credit load. Any
        ' exception is swallowed, so a failure part-way leaves later loaders unrun.
        Try
            Dim altVal As Object = lookupsupplier.GetColumnValue("Alamat")
            If altVal IsNot Nothing Then lblalamat.Text = altVal.ToString()
            PrioritaskanSalesPelanggan()
            LoadRuteByCustomer()
            LoadInfoKreditPelanggan()
            LoadInfoPelangganPiutang()
            UpdateBarangTerjual()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Recomputes the due date from the cached limitHariPelanggan without a database call. Unlike
    ''' LoadInfoKreditPelanggan, it does not rerun ApplyBlokirLimitPiutang.
    ''' </summary>
    Private Sub dttanggal_ValueChanged(sender As Object, e As EventArgs) Handles dttanggal.ValueChanged
        If loadingData Then Exit Sub
        dtjatuhtempo.Value = dttanggal.Value.Date.AddDays(Math.Max(limitHariPelanggan, 0))
        TampilkanInfoKreditPelanggan()
    End Sub

    ''' <summary>
    ''' Reads the customer's salescreated code and selects it only if that code exists in
    ''' LPSalesman's current data source. Otherwise the current salesperson stays. A query error
    ''' exits without changing anything.
    ''' </summary>
    Private Sub PrioritaskanSalesPelanggan()
        If lookupsupplier.EditValue Is Nothing Then Exit Sub
        Dim customerCode As String = Convert.ToString(lookupsupplier.EditValue).Trim()
        If String.IsNullOrWhiteSpace(customerCode) Then Exit Sub

        Dim defaultSales As String = ""
        Try
            bukaDB()
            Using cmd As New MySqlCommand("select trim(ifnull(salescreated,'')) from mspelanggan where kodepelanggan=@kode limit 1", sqlConnection)
                cmd.Parameters.AddWithValue("@kode", customerCode)
                Dim result = cmd.ExecuteScalar()
                If result IsNot Nothing AndAlso Not IsDBNull(result) Then
                    defaultSales = Convert.ToString(result).Trim()
                End If
            End Using
        Catch
            Exit Sub
        Finally
            Try : TutupDB() : Catch : End Try
        End Try

        If String.IsNullOrWhiteSpace(defaultSales) Then Exit Sub

        Try
            Dim view = LPSalesman.Properties
            If view Is Nothing OrElse TryCast(view.GetDataSourceRowByKeyValue(defaultSales), DataRowView) Is Nothing Then Exit Sub
            ' currentKodeSales is set directly as well as through LPSalesman_EditValueChanged, so
            ' it holds the code even if that event does not fire.
            LPSalesman.EditValue = defaultSales
            currentKodeSales = defaultSales
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Falls back to the lookup's KodePelanggan column when EditValue converts to blank text. A
    ''' blank result clears the grid.
    ''' </summary>
    Private Sub LoadInfoPelangganPiutang()
        If lookupsupplier.EditValue Is Nothing Then
            GridInfoSupplier.DataSource = Nothing
            Exit Sub
        End If

        Dim kodePelanggan As String = ""
        Try
            If lookupsupplier.EditValue IsNot Nothing Then
                kodePelanggan = lookupsupplier.EditValue.ToString().Trim()
            End If
            If String.IsNullOrWhiteSpace(kodePelanggan) Then
                Dim val As Object = lookupsupplier.GetColumnValue("KodePelanggan")
                If val IsNot Nothing Then kodePelanggan = val.ToString().Trim()
            End If
        Catch
        End Try

        If String.IsNullOrWhiteSpace(kodePelanggan) Then
            GridInfoSupplier.DataSource = Nothing
            Exit Sub
        End If

        Try
            bukaDB()
            Dim q As String
            ' Per invoice, the remaining amount is total minus the sum of non-deleted
            ' trshdetail.bayar, floored at 0. For example, a total of 1,000,000 with 400,000 paid
            ' leaves 600,000, and overpaid invoices become 0 and are dropped by x.sisa > 0. Rows
            ' are grouped by month, and ordering by YEAR/MONTH rather than the "%m-%Y" text keeps
            ' the newest month first.
            q = "SELECT " & _
                "DATE_FORMAT(x.tanggalfaktur, '%m-%Y') AS Periode, " & _
                "IFNULL(SUM(x.sisa),0) AS TotalPiutang " & _
                "FROM (" & _
                "   SELECT p.kodesi, p.tanggalfaktur, " & _
                "          GREATEST((IFNULL(p.total,0) - IFNULL(pb.total_bayar,0)), 0) AS sisa " & _
                "   FROM vwsiheader p " & _
                "   LEFT JOIN (" & _
                "       SELECT d.kodesi, IFNULL(SUM(IFNULL(d.bayar,0)),0) AS total_bayar " & _
                "       FROM trshdetail d " & _
                "       WHERE IFNULL(d.dlt,'0')='0' " & _
                "       GROUP BY d.kodesi" & _
                "   ) pb ON pb.kodesi = p.kodesi " & _
                "   WHERE p.kodepelanggan = @kodepelanggan " & _
                ") x " & _
                "WHERE x.sisa > 0 " & _
                "GROUP BY YEAR(x.tanggalfaktur), MONTH(x.tanggalfaktur), DATE_FORMAT(x.tanggalfaktur, '%m-%Y') " & _
                "ORDER BY YEAR(x.tanggalfaktur) DESC, MONTH(x.tanggalfaktur) DESC"
            Dim dt As New DataTable()
            Using da As New MySqlDataAdapter(q, sqlConnection)
                da.SelectCommand.Parameters.AddWithValue("@kodepelanggan", kodePelanggan)
                da.Fill(dt)
            End Using
            GridInfoSupplier.DataSource = dt

            If ViewInfoSupplier.Columns.ColumnByFieldName("Periode") IsNot Nothing Then
                ViewInfoSupplier.Columns("Periode").Caption = "Periode"
            End If
            If ViewInfoSupplier.Columns.ColumnByFieldName("TotalPiutang") IsNot Nothing Then
                ViewInfoSupplier.Columns("TotalPiutang").Caption = "Total Piutang"
                ViewInfoSupplier.Columns("TotalPiutang").DisplayFormat.FormatType = FormatType.Numeric
                ViewInfoSupplier.Columns("TotalPiutang").DisplayFormat.FormatString = "N0"
            End If

            ViewInfoSupplier.BestFitColumns()
        Catch ex As Exception
            GridInfoSupplier.DataSource = Nothing
            PopupHelper.Show(ex.Message)
        Finally
            Try : TutupDB() : Catch : End Try
        End Try
    End Sub

    ''' <summary>
    ''' Prefixes "Rp. " to TotalPiutang cells and formats them with N0 using the current culture's
    ''' separators. For example, 1250000 shows as "Rp. 1,250,000" under an en-US culture. Values
    ''' that do not parse keep the grid's own text.
    ''' </summary>
    Private Sub ViewInfoSupplier_CustomColumnDisplayText(sender As Object, e As DevExpress.XtraGrid.Views.Base.CustomColumnDisplayTextEventArgs) Handles ViewInfoSupplier.CustomColumnDisplayText
        If e.Column IsNot Nothing AndAlso String.Compare(e.Column.FieldName, "TotalPiutang", True) = 0 AndAlso e.Value IsNot Nothing AndAlso Not IsDBNull(e.Value) Then
            Dim val As Decimal
            If Decimal.TryParse(e.Value.ToString(), val) Then
                e.DisplayText = "Rp. " & val.ToString("N0")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Selecting all the text on entry lets typing replace the shown customer name for a new
    ''' search.
    ''' </summary>
    Private Sub lookupsupplier_Enter(sender As Object, e As EventArgs) Handles lookupsupplier.Enter
        lookupsupplier.SelectAll()
    End Sub

    Private Sub LPSalesman_EditValueChanged(sender As Object, e As EventArgs) Handles LPSalesman.EditValueChanged
        If LPSalesman.EditValue IsNot Nothing Then
            currentKodeSales = LPSalesman.EditValue.ToString()
        End If
    End Sub

    ''' <summary>
    ''' Rebinds the list of salespeople whose status is 'AKTIF'. An existing currentKodeSales is
    ''' kept, and only when it is blank is the first row picked and stored. On error,
    ''' currentKodeSales is cleared.
    ''' </summary>
    Private Sub LoadDefaultSales()
        Try
            bukaDB()
            Dim dtSales As New DataTable()
            Using da As New MySqlDataAdapter("select kodesales as KodeSales, ifnull(namasales, kodesales) as NamaSales from mssales where status = 'AKTIF' order by namasales, kodesales", sqlConnection)
                da.Fill(dtSales)
            End Using

            With LPSalesman
                .Properties.DataSource = Nothing
                .Properties.DataSource = dtSales
                .Properties.ValueMember = "KodeSales"
                .Properties.DisplayMember = "NamaSales"
                .Properties.AutoSearchColumnIndex = 1
                .Properties.BestFitMode = BestFitMode.BestFitResizePopup
                .Properties.SearchMode = SearchMode.AutoSearch
                .Properties.TextEditStyle = TextEditStyles.Standard
                .Properties.ImmediatePopup = True
                .Properties.PopupFilterMode = PopupFilterMode.Contains
                .Properties.BestFit()
            End With

            If Not String.IsNullOrWhiteSpace(currentKodeSales) Then
                LPSalesman.EditValue = currentKodeSales
            ElseIf dtSales.Rows.Count > 0 Then
                LPSalesman.ItemIndex = 0
                If LPSalesman.EditValue IsNot Nothing Then
                    currentKodeSales = LPSalesman.EditValue.ToString()
                End If
            End If
        Catch
            currentKodeSales = ""
        Finally
            Try : TutupDB() : Catch : End Try
        End Try
    End Sub

    ''' <summary>
    ''' Uses sqlConnection as is without opening it, so the caller must have it open. Any error,
    ''' including a closed connection, returns False.
    ''' </summary>
    Private Function TableHasColumn(tableName As String, columnName As String) As Boolean
        Try
            Using cmd As New MySqlCommand("SELECT COUNT(*) FROM information_schema.columns WHERE table_schema = DATABASE() AND table_name = @tbl AND column_name = @col", sqlConnection)
                cmd.Parameters.AddWithValue("@tbl", tableName)
                cmd.Parameters.AddWithValue("@col", columnName)
                Dim result = cmd.ExecuteScalar()
                If result Is Nothing OrElse IsDBNull(result) Then Return False
                Return Convert.ToInt32(result) > 0
            End Using
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' When tx is given, it uses the transaction's connection and enlists both commands, so the
    ''' reads see uncommitted work in that transaction. A msbarangkonversi row for the unit wins
    ''' outright.
    ''' </summary>
    Private Function ResolveHbKonversi(kodeBarang As String, satuan As String, konversi As Decimal, Optional tx As MySqlTransaction = Nothing) As Decimal
        Try
            If String.IsNullOrWhiteSpace(kodeBarang) Then Return 0D
            Dim conn As MySqlConnection = If(tx IsNot Nothing AndAlso tx.Connection IsNot Nothing, tx.Connection, sqlConnection)
            If conn Is Nothing Then Return 0D

            Using cmdKonv As New MySqlCommand("select hbkonversi from msbarangkonversi where kodebarang = @kodebarang and satuan = @satuan limit 1", conn)
                If tx IsNot Nothing Then cmdKonv.Transaction = tx
                cmdKonv.Parameters.AddWithValue("@kodebarang", kodeBarang)
                cmdKonv.Parameters.AddWithValue("@satuan", If(satuan, ""))
                Dim result = cmdKonv.ExecuteScalar()
                If result IsNot Nothing AndAlso Not IsDBNull(result) Then
                    Dim hb As Decimal
                    If Decimal.TryParse(Convert.ToString(result), hb) Then Return hb
                End If
            End Using

            ' Fallback is the base hb times the conversion factor, with a factor of 0 or less
            ' treated as 1. For example, hb 1500 with konversi 12 gives 18000, and with konversi 0
            ' gives 1500. A blank kodeBarang, a missing connection or any error returns 0.
            Using cmdBarang As New MySqlCommand("select hb from msbarang where kodebarang = @kodebarang limit 1", conn)
                If tx IsNot Nothing Then cmdBarang.Transaction = tx
                cmdBarang.Parameters.AddWithValue("@kodebarang", kodeBarang)
                Dim result = cmdBarang.ExecuteScalar()
                Dim hbDefault As Decimal = 0D
                If result IsNot Nothing AndAlso Not IsDBNull(result) Then Decimal.TryParse(Convert.ToString(result), hbDefault)
                Dim faktor As Decimal = If(konversi <= 0D, 1D, konversi)
                Return hbDefault * faktor
            End Using
        Catch
            Return 0D
        End Try
    End Function

End Class
