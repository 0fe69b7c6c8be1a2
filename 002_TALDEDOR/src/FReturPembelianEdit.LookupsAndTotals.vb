' Supplies the purchase-return form's grid lookups, per-row price arithmetic and header totals. A
' supplier choice feeds GetProduct, which PilihBarang binds to the item column editor;
' RefreshBarangLookupWithLoading wraps that load in a busy overlay. Editing a row goes through
' KalkulasiDetail, which has KalkulasiPPN set the persenppn field, writes the row's total and tax,
' and then lets KalkulasiTotal re-sum every grid row into the header fields. Most query helpers
' open the shared connection with bukaDB and close it with TutupDB in Finally.
' HarmonizeFifoLayerStatus and LoadMetodePpnDariPembelian use sqlConnection without opening or
' closing it, so the caller must already have it open.
Imports MySql.Data.MySqlClient
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Columns

Partial Public Class FReturPembelianEdit
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Tax fraction for the focused row, set by KalkulasiPPN and read by KalkulasiDetail. A base
    ''' rate of 11 gives 0.11 when exclusive and 11/111 ≈ 0.0991 when inclusive.
    ''' </summary>
    Dim persenppn As Double

    ''' <summary>
    ''' Built once by PilihBarang and reused afterwards; only its DataSource and columns are
    ''' replaced on later refreshes.
    ''' </summary>
    Private barangLookupEditor As RepositoryItemLookUpEdit
    ''' <summary>
    ''' Created lazily by SetBarangLoadingState and parented to GridControl1, so it covers the grid
    ''' while items load.
    ''' </summary>
    Private loadingBarangOverlay As Label

    ''' <summary>
    ''' Matches the column name case-insensitively and shows values as "Rp. " with grouped digits
    ''' and no decimals, e.g. 1500000 becomes "Rp. 1,500,000" under a comma-grouping culture. Null,
    ''' DBNull or unparseable values keep their default text.
    ''' </summary>
    Private Sub ViewInfoSupplier_CustomColumnDisplayText_Dynamic(ByVal sender As System.Object, ByVal e As DevExpress.XtraGrid.Views.Base.CustomColumnDisplayTextEventArgs)
        If e.Column IsNot Nothing AndAlso String.Compare(e.Column.FieldName, "TotalHutang", True) = 0 Then
            If e.Value IsNot Nothing AndAlso Not IsDBNull(e.Value) Then
                Dim value As Decimal
                If Decimal.TryParse(e.Value.ToString(), value) Then
                    e.DisplayText = "Rp. " & value.ToString("N0")
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Selecting all text on entry lets the user type a new supplier over the old one.
    ''' </summary>
    Private Sub lookupsupplier_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lookupsupplier.Enter
        lookupsupplier.SelectAll()
    End Sub

    ''' <summary>
    ''' Finally restores the cursor, the overlay and the supplier lookup even when PilihBarang
    ''' throws.
    ''' </summary>
    Private Sub RefreshBarangLookupWithLoading()
        SetBarangLoadingState(True)
        Try
            PilihBarang()
        Finally
            SetBarangLoadingState(False)
        End Try
    End Sub

    Private Sub SetBarangLoadingState(ByVal isLoading As Boolean)
        Try
            If loadingBarangOverlay Is Nothing Then
                loadingBarangOverlay = New Label()
                loadingBarangOverlay.AutoSize = False
                loadingBarangOverlay.Dock = DockStyle.Fill
                ' An alpha of 140 keeps the grid faintly visible under the overlay.
                loadingBarangOverlay.BackColor = Color.FromArgb(140, Color.White)
                loadingBarangOverlay.ForeColor = Color.FromArgb(64, 64, 64)
                loadingBarangOverlay.TextAlign = ContentAlignment.MiddleCenter
                loadingBarangOverlay.Font = New Font(Me.Font.FontFamily, 12, FontStyle.Bold)
                loadingBarangOverlay.Text = "Loading data barang..."
                loadingBarangOverlay.Visible = False
                loadingBarangOverlay.Parent = GridControl1
                loadingBarangOverlay.BringToFront()
            End If

            Me.Cursor = If(isLoading, Cursors.WaitCursor, Cursors.Default)
            Me.UseWaitCursor = isLoading
            ' The supplier lookup is disabled while items load, so the supplier cannot change
            ' while GetProduct runs.
            lookupsupplier.Enabled = Not isLoading
            loadingBarangOverlay.Visible = isLoading
            If isLoading Then
                loadingBarangOverlay.BringToFront()
                ' The query runs on the UI thread, so DoEvents lets the overlay and wait cursor
                ' paint before the UI blocks.
                Application.DoEvents()
            End If
        Catch
        End Try
    End Sub

    Private Sub PilihBarang()
        If barangLookupEditor Is Nothing Then
            barangLookupEditor = New RepositoryItemLookUpEdit
            barangLookupEditor.ValueMember = "kodebarang"
            barangLookupEditor.DisplayMember = "namabarang"
            barangLookupEditor.PopupWidth = 900
            barangLookupEditor.AppearanceDropDown.Options.UseTextOptions = True
            barangLookupEditor.AppearanceDropDown.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
            barangLookupEditor.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            barangLookupEditor.DisplayFormat.FormatString = "N2"
            barangLookupEditor.SearchMode = DevExpress.XtraEditors.Controls.SearchMode.AutoSearch
            barangLookupEditor.NullText = ""
            GridControl1.RepositoryItems.Add(barangLookupEditor)
            CLNamaBarang.ColumnEdit = barangLookupEditor
        End If

        ' With no supplier selected, GetProduct returns a table that has no columns, which is why
        ' every column block below is guarded.
        barangLookupEditor.DataSource = GetProduct()
        barangLookupEditor.PopulateColumns()

        ' Hiding all columns first means only the columns configured below appear in the popup;
        ' ppn, hj and sisastock stay in the data source but are not shown.
        For Each col As DevExpress.XtraEditors.Controls.LookUpColumnInfo In barangLookupEditor.Columns
            col.Visible = False
        Next

        If Not barangLookupEditor.Columns("kodebarang") Is Nothing Then
            barangLookupEditor.Columns("kodebarang").Visible = True
            barangLookupEditor.Columns("kodebarang").Caption = "Kode Barang"
            barangLookupEditor.Columns("kodebarang").Width = 130
        End If

        If Not barangLookupEditor.Columns("namabarang") Is Nothing Then
            barangLookupEditor.Columns("namabarang").Visible = True
            barangLookupEditor.Columns("namabarang").Caption = "Nama Barang"
            barangLookupEditor.Columns("namabarang").Width = 320
        End If

        If Not barangLookupEditor.Columns("qty") Is Nothing Then
            barangLookupEditor.Columns("qty").Visible = True
            barangLookupEditor.Columns("qty").Caption = "Qty"
            barangLookupEditor.Columns("qty").Width = 90
            barangLookupEditor.Columns("qty").FormatType = DevExpress.Utils.FormatType.Numeric
            barangLookupEditor.Columns("qty").FormatString = "N0"
        End If

        If Not barangLookupEditor.Columns("satuan") Is Nothing Then
            barangLookupEditor.Columns("satuan").Visible = True
            barangLookupEditor.Columns("satuan").Caption = "Satuan"
            barangLookupEditor.Columns("satuan").Width = 70
        End If

        If Not barangLookupEditor.Columns("hb") Is Nothing Then
            barangLookupEditor.Columns("hb").Visible = True
            barangLookupEditor.Columns("hb").Caption = "Harga Satuan"
            barangLookupEditor.Columns("hb").Width = 120
            barangLookupEditor.Columns("hb").FormatType = DevExpress.Utils.FormatType.Numeric
            barangLookupEditor.Columns("hb").FormatString = "N0"
        End If

        If Not barangLookupEditor.Columns("tanggalbeli") Is Nothing Then
            barangLookupEditor.Columns("tanggalbeli").Visible = True
            barangLookupEditor.Columns("tanggalbeli").Caption = "Tanggal Beli"
            barangLookupEditor.Columns("tanggalbeli").Width = 110
            barangLookupEditor.Columns("tanggalbeli").FormatType = DevExpress.Utils.FormatType.DateTime
            barangLookupEditor.Columns("tanggalbeli").FormatString = "dd/MM/yyyy"
        End If
    End Sub

    ''' <summary>
    ''' No DataSource is set here. ValueMember and DisplayMember are both Satuan, which matches the
    ''' column name that GetSatuan returns.
    ''' </summary>
    Private Sub PilihanSatuan()
        Dim myGridLookUpEdit As New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        myGridLookUpEdit.ValueMember = "Satuan"
        myGridLookUpEdit.DisplayMember = "Satuan"
        myGridLookUpEdit.NullText = ""
        myGridLookUpEdit.BestFit()
        myGridLookUpEdit.SearchMode = DevExpress.XtraEditors.Controls.SearchMode.AutoSearch
        GridControl1.RepositoryItems.Add(myGridLookUpEdit)
        CLSatuan.ColumnEdit = myGridLookUpEdit
    End Sub

    ''' <summary>
    ''' The cell stores KodeLokasi but shows Lokasi. AutoComplete fills in the text as the user
    ''' types, where the item and unit editors use AutoSearch.
    ''' </summary>
    Private Sub PilihanLokasi()
        Dim myGridLookUpEdit As New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        myGridLookUpEdit.DataSource = GetLokasi()
        myGridLookUpEdit.ValueMember = "KodeLokasi"
        myGridLookUpEdit.DisplayMember = "Lokasi"
        myGridLookUpEdit.NullText = ""
        myGridLookUpEdit.BestFit()
        myGridLookUpEdit.SearchMode = DevExpress.XtraEditors.Controls.SearchMode.AutoComplete
        GridControl1.RepositoryItems.Add(myGridLookUpEdit)
        CLLokasi.ColumnEdit = myGridLookUpEdit
    End Sub

    ''' <summary>
    ''' On a query error this shows the message and returns Nothing, so callers get no table rather
    ''' than an empty one.
    ''' </summary>
    Private Function GetLokasi() As DataTable
        Try
            Call bukaDB()
            Dim datatable As New DataTable
            Dim sqlcommand As New MySqlCommand("Select kodelokasi As KodeLokasi, lokasi As Lokasi from mslokasi order by kodelokasi", sqlConnection)
            Dim sqldataReader As MySqlDataReader
            sqldataReader = sqlcommand.ExecuteReader
            datatable.Load(sqldataReader)
            Return datatable
        Catch ex As Exception
            PopupHelper.Show(ex.Message)
            Return Nothing
        Finally
            Try
                Call TutupDB()
            Catch
            End Try
        End Try
    End Function

    ''' <summary>
    ''' Sets each layer to OPEN when qty_sisa is above 0 and to CLOSED otherwise. NULL quantities
    ''' count as 0 and NULL statuses as '', so both always mismatch. Only rows whose status
    ''' disagrees are updated, so updated_at and updated_by change only on a real transition.
    ''' Exceptions reach the caller.
    ''' </summary>
    Private Sub HarmonizeFifoLayerStatus()
        Using cmd As New MySqlCommand("UPDATE trfifo_layer " &
                                      "SET status_layer = CASE WHEN COALESCE(qty_sisa,0) > 0 THEN 'OPEN' ELSE 'CLOSED' END, " &
                                      "    updated_at = NOW(), " &
                                      "    updated_by = @user " &
                                      "WHERE (COALESCE(qty_sisa,0) > 0 AND COALESCE(status_layer,'') <> 'OPEN') " &
                                      "   OR (COALESCE(qty_sisa,0) <= 0 AND COALESCE(status_layer,'') <> 'CLOSED')", sqlConnection)
            cmd.Parameters.AddWithValue("@user", Form1.KODE.Caption)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' Returns the alphabetically first location code. Any error, or an empty table, yields
    ''' String.Empty.
    ''' </summary>
    Private Function GetDefaultLokasiKode() As String
        Try
            Call bukaDB()
            Dim obj = New MySqlCommand("Select kodelokasi from mslokasi order by kodelokasi limit 1", sqlConnection).ExecuteScalar
            If obj IsNot Nothing AndAlso Not IsDBNull(obj) Then
                Return obj.ToString()
            End If
        Catch
        Finally
            Try
                Call TutupDB()
            Catch
            End Try
        End Try
        Return String.Empty
    End Function

    ''' <summary>
    ''' An empty code returns an empty table without touching the database.
    ''' </summary>
    Private Function GetSatuan(ByVal kodeBarang As String) As DataTable
        If String.IsNullOrEmpty(kodeBarang) Then
            Return New DataTable()
        End If

        Try
            Call bukaDB()
            Dim datatable As New DataTable
            ' DISTINCT applies to the whole satuan/konversi pair, because the parentheses do not
            ' limit it. One unit with two different conversions therefore gives two rows.
            Dim sqlcommand As New MySqlCommand("Select distinct(a.satuan) as Satuan, a.konversi as Konversi from msbarangkonversi a where a.kodebarang = @kode", sqlConnection)
            sqlcommand.Parameters.AddWithValue("@kode", kodeBarang)
            Dim sqldataReader As MySqlDataReader
            sqldataReader = sqlcommand.ExecuteReader
            datatable.Load(sqldataReader)
            Return datatable
        Catch ex As Exception
            PopupHelper.Show(ex.Message)
            Return Nothing
        Finally
            Try
                Call TutupDB()
            Catch
            End Try
        End Try
    End Function

    ''' <summary>
    ''' Returns an empty table when no supplier is selected. On a query error it shows the message
    ''' and returns Nothing.
    ''' </summary>
    Private Function GetProduct() As DataTable
        Dim datatable As New DataTable
        If lookupsupplier Is Nothing OrElse lookupsupplier.EditValue Is Nothing Then
            Return datatable
        End If

        Try
            Call bukaDB()
            ' Each row is an open purchase layer of the selected supplier. qty turns qty_sisa from
            ' the base unit into the purchase unit, and hb turns hpp_unit into a price per
            ' purchase unit; e.g. qty_sisa 24, konversi 12 and hpp_unit 1000 give qty 2 and hb
            ' 12000. If konversi is missing or ≤0, both are 0. hj is always 0 and sisastock
            ' repeats qty.
            Dim sql As String = "SELECT src.kodebarang, src.namabarang, src.qty, src.satuan, src.hb, src.ppn, src.tanggalbeli, 0 AS hj, src.qty AS sisastock " &
                                "FROM ( " &
                                "  SELECT l.layer_id, l.kodebarang, COALESCE(mb.namabarang, l.kodebarang) AS namabarang, " &
                                "          CASE WHEN COALESCE(d.konversi,0) <= 0 THEN 0 ELSE (l.qty_sisa / COALESCE(d.konversi,0)) END AS qty, " &
                                "          COALESCE(d.satuan,'') AS satuan, " &
                                "          CASE WHEN COALESCE(d.konversi,0) <= 0 THEN 0 ELSE (l.hpp_unit * COALESCE(d.konversi,0)) END AS hb, " &
                                "          COALESCE(mb.ppn,'N') AS ppn, l.tanggal_masuk AS tanggalbeli, l.source_no AS kodepi, " &
                                "          (SELECT COUNT(*) " &
                                "             FROM trfifo_layer l2 " &
                                "             INNER JOIN trpiheader h2 ON h2.kodepi = l2.source_no " &
                                "            WHERE l2.source_type = 'PEMBELIAN' " &
                                "              AND l2.qty_sisa > 0 " &
                                "              AND h2.kodesupplier = @kodesupplier " &
                                "              AND l2.kodebarang = l.kodebarang " &
                                "              AND (l2.tanggal_masuk > l.tanggal_masuk OR (l2.tanggal_masuk = l.tanggal_masuk AND l2.layer_id > l.layer_id)) " &
                                "         ) AS urut " &
                                "   FROM trfifo_layer l " &
                                "   INNER JOIN trpiheader h ON h.kodepi = l.source_no " &
                                "   LEFT JOIN trpidetail d ON d.kodepi = l.source_no AND CAST(d.ID AS CHAR) = l.source_detail_id " &
                                "   LEFT JOIN msbarang mb ON mb.kodebarang = l.kodebarang " &
                                "   WHERE l.source_type = 'PEMBELIAN' " &
                                "     AND l.qty_sisa > 0 " &
                                "     AND h.kodesupplier = @kodesupplier" &
                                ") src " &
                                "WHERE src.urut < 3 " &
                                "ORDER BY src.kodebarang ASC, src.tanggalbeli DESC, src.layer_id DESC"

            Using sqlcommand As New MySqlCommand(sql, sqlConnection)
                ' The supplier lookup's EditValue, converted to text, is the supplier code matched
                ' against trpiheader.kodesupplier.
                sqlcommand.Parameters.AddWithValue("@kodesupplier", lookupsupplier.EditValue.ToString())
                Using sqldataReader = sqlcommand.ExecuteReader()
                    datatable.Load(sqldataReader)
                End Using
            End Using
            Return datatable
        Catch ex As Exception
            PopupHelper.Show(ex.Message)
            Return Nothing
        Finally
            Try
                Call TutupDB()
            Catch
            End Try
        End Try
    End Function

    ''' <summary>
    ''' Returns "" for a null row, a missing column or DBNull, so callers can read optional lookup
    ''' columns without checks.
    ''' </summary>
    Private Function GetLookupValue(ByVal row As DataRowView, ByVal columnName As String) As String
        If row Is Nothing OrElse row.Row Is Nothing Then
            Return ""
        End If

        If Not row.Row.Table.Columns.Contains(columnName) Then
            Return ""
        End If

        Dim value As Object = row(columnName)
        If value Is Nothing OrElse IsDBNull(value) Then
            Return ""
        End If

        Return Convert.ToString(value)
    End Function

    ''' <summary>
    ''' Null and DBNull read as 0. Non-numeric text makes CDbl throw, which KalkulasiTotal catches
    ''' and shows.
    ''' </summary>
    Private Function GetCellDouble(ByVal view As DevExpress.XtraGrid.Views.Grid.GridView, ByVal rowHandle As Integer, ByVal fieldName As String) As Double
        Dim value As Object = view.GetRowCellValue(rowHandle, fieldName)
        If value Is Nothing OrElse IsDBNull(value) Then
            Return 0
        End If
        Return CDbl(value)
    End Function

    ''' <summary>
    ''' Inclusive only when the base rate is positive and the normalized method is INCLUSIVE, so a
    ''' zero rate always takes the exclusive path.
    ''' </summary>
    Private Function IsPpnInclusive() As Boolean
        Dim metode As String = Koneksi.NormalizeMetodePpn(Koneksi.metodeppn, Koneksi.dasarppn)
        Return Koneksi.dasarppn > 0 AndAlso metode = "INCLUSIVE"
    End Function

    Private Function GetDasarPpnPersen() As Decimal
        ' A negative rate or the TANPA PPN method gives 0, which makes every row's tax 0.
        If Koneksi.dasarppn < 0 OrElse Koneksi.NormalizeMetodePpn(Koneksi.metodeppn, Koneksi.dasarppn) = "TANPA PPN" Then
            Return 0
        End If
        Return Koneksi.dasarppn
    End Function

    ''' <summary>
    ''' Copies the tax settings of the given purchase into the shared Koneksi values, so later
    ''' KalkulasiPPN calls follow that purchase. A zero rate or a blank method leaves the current
    ''' value in place. Errors are swallowed, and the globals keep whatever was already set.
    ''' </summary>
    Private Sub LoadMetodePpnDariPembelian(ByVal kodePi As String)
        If String.IsNullOrWhiteSpace(kodePi) Then
            Return
        End If

        Try
            Using cmd As New MySqlCommand("SELECT COALESCE(metodeppn,'') AS metodeppn, IFNULL(persenppn,0) AS persenppn FROM trpiheader WHERE kodepi=@kodepi LIMIT 1", sqlConnection)
                cmd.Parameters.AddWithValue("@kodepi", kodePi)
                Using reader = cmd.ExecuteReader()
                    If Not reader.Read() Then
                        Return
                    End If

                    Dim persenDasar As Decimal = 0
                    Decimal.TryParse(Convert.ToString(reader("persenppn")), persenDasar)
                    ' The rate is stored before the method is normalized, so normalization sees
                    ' this purchase's rate rather than the previous one.
                    If persenDasar > 0 Then
                        Koneksi.dasarppn = persenDasar
                    End If

                    Dim metode As String = Convert.ToString(reader("metodeppn"))
                    If Not String.IsNullOrWhiteSpace(metode) Then
                        Koneksi.metodeppn = Koneksi.NormalizeMetodePpn(metode, Koneksi.dasarppn)
                    End If
                End Using
            End Using
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' True for the six inputs KalkulasiDetail reads, matched by control name or field name after
    ''' trimming and lower-casing.
    ''' </summary>
    Private Function IsKalkulasiDetailColumn(ByVal col As DevExpress.XtraGrid.Columns.GridColumn) As Boolean
        If col Is Nothing Then Return False
        Dim nm As String = If(col.Name, "").Trim().ToLowerInvariant()
        Dim fld As String = If(col.FieldName, "").Trim().ToLowerInvariant()
        Return nm = "clhargasatuan" OrElse nm = "clqty" OrElse
               nm = "cldisk1" OrElse nm = "cldisk2" OrElse nm = "cldisk3" OrElse
               nm = "clpotongan" OrElse fld = "hargasatuan" OrElse fld = "qty" OrElse
               fld = "disk1" OrElse fld = "disk2" OrElse fld = "disk3" OrElse
               fld = "potongan"
    End Function

    Private Sub KalkulasiPPN()
        ' Only "N" clears the tax. Convert.ToString turns a null cell into "", so a row without a
        ' PPN value is taxed.
        If Convert.ToString(GridView1.GetFocusedRowCellValue("PPN")) = "N" Then
            persenppn = 0
            Exit Sub
        End If

        Dim dasar = GetDasarPpnPersen()
        If IsPpnInclusive() Then
            ' The inclusive fraction takes the tax portion out of a gross amount: a rate of 11
            ' gives 11/111, so a gross of 111000 carries 11000 tax.
            persenppn = CDbl(dasar / (dasar + 100D))
        Else
            persenppn = CDbl(dasar / 100D)
        End If
    End Sub

    Private Sub KalkulasiDetail()
        ' KalkulasiPPN must run first because pajak below uses the persenppn it sets.
        KalkulasiPPN()

        Dim rowHandle As Integer = GridView1.FocusedRowHandle
        ' A negative handle means no data row is focused, such as the new-item row, so nothing is
        ' written.
        If rowHandle < 0 Then Exit Sub

        Dim hargaSatuan As Double = GetCellDouble(GridView1, rowHandle, "HargaSatuan")
        Dim qty As Double = GetCellDouble(GridView1, rowHandle, "Qty")
        Dim disk1 As Double = GetCellDouble(GridView1, rowHandle, "Disk1")
        Dim disk2 As Double = GetCellDouble(GridView1, rowHandle, "Disk2")
        Dim disk3 As Double = GetCellDouble(GridView1, rowHandle, "Disk3")
        Dim potongan As Double = GetCellDouble(GridView1, rowHandle, "Potongan")

        ' The discounts cascade, each applying to what remains. Qty 10 at 10000 gives 100000;
        ' disk1 10 gives 90000, disk2 5 gives 85500, disk3 0 keeps 85500, and a potongan of 500
        ' gives 85000. At 11% exclusive, the tax is 9350.
        Dim subtotal As Double = (hargaSatuan * qty)
        Dim diskon1 As Double = subtotal - ((disk1 / 100) * subtotal)
        Dim diskon2 As Double = diskon1 - ((disk2 / 100) * diskon1)
        Dim hargatotal As Double = diskon2 - ((disk3 / 100) * diskon2) - potongan

        GridView1.SetFocusedRowCellValue(CLHargaTotal, hargatotal)

        Dim pajak As Double = persenppn * hargatotal
        GridView1.SetFocusedRowCellValue(CLPajakDetail, pajak)

        ' The header totals are recomputed from every row, so they follow each single-row edit.
        KalkulasiTotal()
    End Sub

    ''' <summary>
    ''' Sums every data row into the header fields. Any exception is shown, and the fields keep
    ''' their previous values.
    ''' </summary>
    Private Sub KalkulasiTotal()
        Try
            Dim subtotalNetto As Decimal = 0D
            Dim totaldppajak As Decimal = 0D
            Dim jumlahitem As Integer = 0

            For baris As Integer = 0 To GridView1.DataRowCount - 1
                Dim hargaTotal As Decimal = CDec(GetCellDouble(GridView1, baris, "HargaTotal"))
                Dim pajakDetail As Decimal = CDec(GetCellDouble(GridView1, baris, "PajakDetail"))

                ' In inclusive mode HargaTotal already contains the tax, so it is subtracted to
                ' get the netto: a row of 111000 with 11000 tax adds 100000.
                If IsPpnInclusive() Then
                    subtotalNetto += (hargaTotal - pajakDetail)
                Else
                    subtotalNetto += hargaTotal
                End If
                totaldppajak += pajakDetail

                ' Only rows that have a KodeBarang count as items; blank rows still add their
                ' amounts.
                If Not String.IsNullOrEmpty(Convert.ToString(GridView1.GetRowCellValue(baris, "KodeBarang"))) Then
                    jumlahitem += 1
                End If
            Next

            Dim biayalainnya As Decimal = 0D
            ' Text that cannot be parsed as a number counts as 0, for both the other-costs field
            ' and the header discount.
            Decimal.TryParse(txtbiayalain.Text, biayalainnya)

            Dim potongan As Decimal = 0D
            Decimal.TryParse(txtpotongan.Text, potongan)

            Dim subtotalH As Decimal = subtotalNetto
            ' The header discount is taken off after the row taxes were computed, so it does not
            ' lower the tax. E.g. subtotal 100000, potongan 5000, tax 11000 and biaya 2000 give
            ' 108000.
            Dim totalakhir As Decimal = (subtotalH - potongan) + totaldppajak + biayalainnya

            txtsubtotal.EditValue = subtotalH
            txtdppembelian.EditValue = subtotalH
            txtpajak.EditValue = totaldppajak
            txttotalakhir.EditValue = totalakhir
            ' The remaining amount starts equal to the final total.
            txtsisa.EditValue = totalakhir
            lbljumlahitem.Text = "Jumlah Item : " & jumlahitem.ToString()
        Catch ex As Exception
            PopupHelper.Show(ex.Message)
        End Try
    End Sub
End Class
