' Sets up the purchase edit form's header and grid lookups, and loads data for them from MySQL.
' Each database routine follows the same pattern: open the shared connection with bukaDB, query,
' and close it in a Finally block that ignores close errors. Errors that
' IsNoCurrentQueryInReaderError recognises are handled by ResetGlobalReader and a silent exit or
' Nothing; other errors are shown in a popup. Choosing a supplier fills the address label and
' refreshes a grid of unpaid debt per month. The detail grid's item, unit and location columns get
' lookup editors that are registered on GridControl1.
Imports System.Data.Common
Imports TALDEDOR.Koneksi
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Container
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports MySql.Data.MySqlClient

Partial Public Class FPembelianEdit
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' "n0" changes only how the seven header amounts look: thousands are grouped and no decimals
    ''' are shown. For example, 1234567.5 is displayed rounded as 1,234,568 under a comma-grouping
    ''' culture. The stored edit value is not changed.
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
    ''' Builds the next purchase code as "PI", then two-digit year, two-digit month, then the last
    ''' two characters of the division caption. This eight-character prefix is followed by a
    ''' six-digit zero-padded counter that restarts for each prefix.
    ''' </summary>
    Public Sub KodeOtomatisPembelian()
        Dim thn As String = Format(Now, "MM")
        Dim tgl As String = Format(Now, "yy")
        Dim urutkode As String
        Try
            Call bukaDB()
            urutkode = "PI" + tgl + thn + Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2)
            txtkodepo.Text = ""
            ' The six-digit suffixes are zero-padded to the same width, so sorting them as text
            ' gives numeric order.
            Using cmd As New MySqlCommand("Select kodepi from trpiheader where left(kodepi, 8)= @pref order by right(kodepi, 6) asc", sqlConnection)
                cmd.Parameters.AddWithValue("@pref", urutkode)
                Using reader As MySqlDataReader = cmd.ExecuteReader
                    If reader.HasRows Then
                        Do While reader.Read
                            ' Each row overwrites the box, so it ends holding the highest code.
                            ' The box is also the accumulator; it is cleared before the query, so
                            ' it stays empty when no rows match.
                            txtkodepo.Text = reader.Item("kodepi").ToString
                        Loop
                    End If
                End Using
            End Using
            ' Example: the last code ends in "000123". Val gives 123, and adding 1 gives "124".
            ' Its length is 3, so "000" is put in front, giving "...000124". A result of seven
            ' digits matches no branch and stays as the bare number.
            If txtkodepo.Text <> "" Then
                txtkodepo.Text = Val(Microsoft.VisualBasic.Right(txtkodepo.Text, 6)) + 1
                If Len(txtkodepo.Text) = 1 Then
                    txtkodepo.Text = "PI" + tgl + thn + Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) + "00000" + txtkodepo.Text
                ElseIf Len(txtkodepo.Text) = 2 Then
                    txtkodepo.Text = "PI" + tgl + thn + Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) + "0000" + txtkodepo.Text
                ElseIf Len(txtkodepo.Text) = 3 Then
                    txtkodepo.Text = "PI" + tgl + thn + Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) + "000" + txtkodepo.Text
                ElseIf Len(txtkodepo.Text) = 4 Then
                    txtkodepo.Text = "PI" + tgl + thn + Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) + "00" + txtkodepo.Text
                ElseIf Len(txtkodepo.Text) = 5 Then
                    txtkodepo.Text = "PI" + tgl + thn + Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) + "0" + txtkodepo.Text
                ElseIf Len(txtkodepo.Text) = 6 Then
                    txtkodepo.Text = "PI" + tgl + thn + Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) + txtkodepo.Text
                End If
            Else
                ' If no code exists yet for this prefix, the counter starts at 000001.
                txtkodepo.Text = "PI" + tgl + thn + Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) + "000001"
            End If
        Catch ex As Exception
            If IsNoCurrentQueryInReaderError(ex) Then
                ResetGlobalReader()
                Exit Sub
            End If
            PopupHelper.Show(ex.Message)
        Finally
            ' Close errors are swallowed, so a failed close cannot replace the original exception
            ' or the popup.
            Try
                Call TutupDB()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Fills the supplier lookup with suppliers that are not deleted and are active. A NULL DLT
    ''' counts as not deleted. A NULL aktif counts as active, and the check ignores case and
    ''' surrounding spaces.
    ''' </summary>
    Private Sub IsiSupplier()
        Dim dt As New DataTable
        Try
            Call bukaDB()
            ds = New DataSet
            tabel = "select kodesupplier as KodeSupplier, namasupplier as NamaSupplier, alamat as Alamat from mssupplier where IFNULL(DLT,'0')='0' and UPPER(TRIM(IFNULL(aktif,'AKTIF')))='AKTIF' order by namasupplier asc"
            Using da As New MySqlDataAdapter(tabel, sqlConnection)
                da.Fill(dt)
            End Using
            With lookupsupplier
                ' Clearing the data source first makes the editor rebind when the method is called
                ' again.
                .Properties.DataSource = Nothing
                .Properties.DataSource = dt
                ' Column 0 (KodeSupplier) is the stored value and column 1 (NamaSupplier) is the
                ' displayed text. AutoSearchColumnIndex 1 makes typing search by name.
                .Properties.ValueMember = dt.Columns(0).ColumnName
                .Properties.DisplayMember = dt.Columns(1).ColumnName
                .Properties.AutoSearchColumnIndex = 1
                .Properties.BestFitMode = BestFitMode.BestFitResizePopup
                .Properties.SearchMode = SearchMode.AutoSearch
                .Properties.TextEditStyle = TextEditStyles.Standard
                .Properties.ImmediatePopup = True
                .Properties.PopupFilterMode = PopupFilterMode.StartsWith
                .Properties.BestFit()
            End With
            ' Selecting the first row, the first name in alphabetical order, gives the lookup a
            ' value when any supplier exists. An empty list leaves it unselected.
            If dt.Rows.Count > 0 Then
                lookupsupplier.ItemIndex = 0
            End If
        Catch ex As Exception
            If IsNoCurrentQueryInReaderError(ex) Then
                ResetGlobalReader()
                Exit Sub
            End If
            PopupHelper.Show(ex.Message)
        Finally
            Try
                Call TutupDB()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Does nothing while loadingData or isInternalChange is set, so filling the form by code does
    ''' not start a debt query. Otherwise it copies the chosen supplier's address into the label and
    ''' reloads the debt summary.
    ''' </summary>
    Private Sub lookupsupplier_EditValueChanged(sender As Object, e As EventArgs) Handles lookupsupplier.EditValueChanged
        If loadingData OrElse isInternalChange Then Exit Sub
        If lookupsupplier.EditValue Is Nothing Then Exit Sub
        Try
            ' GetColumnValue reads the Alamat column of the selected row in the lookup's bound
            ' table. Any failure is ignored and the label keeps its old text.
            Dim alamat As Object = lookupsupplier.GetColumnValue("Alamat")
            If alamat IsNot Nothing Then lblalamat.Text = alamat.ToString()
        Catch
        End Try
        LoadInfoSupplierHutang()
    End Sub

    ''' <summary>
    ''' Shows the selected supplier's outstanding debt, grouped by invoice month. The grid is
    ''' cleared whenever no supplier code can be found or the query fails.
    ''' </summary>
    Private Sub LoadInfoSupplierHutang()
        If lookupsupplier.EditValue Is Nothing Then
            GridInfoSupplier.DataSource = Nothing
            Exit Sub
        End If

        Dim kodeSupplier As String = ""
        Try
            If lookupsupplier.EditValue IsNot Nothing Then
                kodeSupplier = lookupsupplier.EditValue.ToString().Trim()
            End If
            ' If EditValue gives only blank text, the code is read from the KodeSupplier column of
            ' the selected row instead.
            If String.IsNullOrWhiteSpace(kodeSupplier) Then
                Dim kode As Object = lookupsupplier.GetColumnValue("KodeSupplier")
                If kode IsNot Nothing Then kodeSupplier = kode.ToString().Trim()
            End If
        Catch
        End Try

        If String.IsNullOrWhiteSpace(kodeSupplier) Then
            GridInfoSupplier.DataSource = Nothing
            Exit Sub
        End If

        Try
            Call bukaDB()
            ' For each non-deleted invoice, the amount owed is netto; when netto is NULL it is
            ' subtotal + pajak - biaya. Paid is the sum of bayar + returan over non-deleted
            ' payment rows, and the remainder never goes below 0. Example: netto NULL, subtotal
            ' 1,000,000, pajak 110,000, biaya 10,000 gives 1,100,000; payments of 600,000 plus
            ' returns of 100,000 leave 400,000. Only invoices with something left are grouped.
            ' Sorting uses numeric year and month, because the "MM-YYYY" label would sort by month
            ' first.
            Dim sql As String = "SELECT DATE_FORMAT(x.tanggalfaktur, '%m-%Y') AS Periode, IFNULL(SUM(x.sisa),0) AS TotalHutang FROM (   SELECT p.kodepi, p.tanggalfaktur,           GREATEST((IFNULL(p.netto, IFNULL(p.subtotal,0) + IFNULL(p.pajak,0) - IFNULL(p.biaya,0))                   - IFNULL(pb.total_bayar,0)), 0) AS sisa    FROM trpiheader p    LEFT JOIN (       SELECT d.kodepi, IFNULL(SUM(IFNULL(d.bayar,0) + IFNULL(d.returan,0)),0) AS total_bayar        FROM trphdetail d        WHERE IFNULL(d.dlt,'0')='0'        GROUP BY d.kodepi   ) pb ON pb.kodepi = p.kodepi    WHERE p.kodesupplier = @kodesupplier      AND IFNULL(p.dlt,'0')='0' ) x WHERE x.sisa > 0 GROUP BY YEAR(x.tanggalfaktur), MONTH(x.tanggalfaktur), DATE_FORMAT(x.tanggalfaktur, '%m-%Y') ORDER BY YEAR(x.tanggalfaktur) DESC, MONTH(x.tanggalfaktur) DESC"
            Dim dt As New DataTable
            Using da As New MySqlDataAdapter(sql, sqlConnection)
                da.SelectCommand.Parameters.AddWithValue("@kodesupplier", kodeSupplier)
                da.Fill(dt)
            End Using
            GridInfoSupplier.DataSource = dt
            ' Captions and formats are set only on columns that exist, because ColumnByFieldName
            ' returns Nothing for a missing field.
            If ViewInfoSupplier.Columns.ColumnByFieldName("Periode") IsNot Nothing Then
                ViewInfoSupplier.Columns("Periode").Caption = "Periode"
            End If
            If ViewInfoSupplier.Columns.ColumnByFieldName("TotalHutang") IsNot Nothing Then
                ViewInfoSupplier.Columns("TotalHutang").Caption = "Total Hutang"
                ViewInfoSupplier.Columns("TotalHutang").DisplayFormat.FormatType = FormatType.Numeric
                ViewInfoSupplier.Columns("TotalHutang").DisplayFormat.FormatString = "N0"
            End If
            ViewInfoSupplier.BestFitColumns()
        Catch ex As Exception
            GridInfoSupplier.DataSource = Nothing
            PopupHelper.Show(ex.Message)
        Finally
            Try
                Call TutupDB()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Replaces the N0 text of TotalHutang with a "Rp. " prefix, so 400000 shows as "Rp. 400,000".
    ''' NULL values and text that does not parse keep the grid's default display.
    ''' </summary>
    Private Sub ViewInfoSupplier_CustomColumnDisplayText(sender As Object, e As DevExpress.XtraGrid.Views.Base.CustomColumnDisplayTextEventArgs) Handles ViewInfoSupplier.CustomColumnDisplayText
        Dim nilai As Decimal
        If e.Column IsNot Nothing AndAlso String.Compare(e.Column.FieldName, "TotalHutang", True) = 0 AndAlso e.Value IsNot Nothing AndAlso Not IsDBNull(e.Value) AndAlso Decimal.TryParse(e.Value.ToString(), nilai) Then
            e.DisplayText = "Rp. " & nilai.ToString("N0")
        End If
    End Sub

    ''' <summary>
    ''' Selecting the current text on entry lets the user type a new search straight over the old
    ''' name.
    ''' </summary>
    Private Sub lookupsupplier_Enter(sender As Object, e As EventArgs) Handles lookupsupplier.Enter
        lookupsupplier.SelectAll()
    End Sub


    ''' <summary>
    ''' Attaches a product lookup editor to the item-name column. Its columns depend on what
    ''' GetProduct returns, so every column is changed only if it exists.
    ''' </summary>
    Private Sub PilihBarang()
        Dim repositori As New RepositoryItemLookUpEdit

        repositori.DataSource = GetProduct()
        repositori.ValueMember = "kodebarang"
        repositori.DisplayMember = "namabarang"
        repositori.PopupWidth = 800
        repositori.PopulateColumns()

        If repositori.Columns("kodelokasi") IsNot Nothing Then repositori.Columns("kodelokasi").Visible = False
        If repositori.Columns("hj") IsNot Nothing Then repositori.Columns("hj").Visible = False
        If repositori.Columns("qty") IsNot Nothing Then repositori.Columns("qty").Visible = False
        If repositori.Columns("stock") IsNot Nothing Then repositori.Columns("stock").Visible = False
        If repositori.Columns("KodeBarang") IsNot Nothing Then repositori.Columns("KodeBarang").Visible = False
        If repositori.Columns("NamaBarang") IsNot Nothing Then repositori.Columns("NamaBarang").Visible = False

        If repositori.Columns("kodebarang") IsNot Nothing Then
            repositori.Columns("kodebarang").Caption = "Kode Barang"
            repositori.Columns("kodebarang").Width = 130
        End If

        If repositori.Columns("namabarang") IsNot Nothing Then
            repositori.Columns("namabarang").Caption = "Nama Barang"
            repositori.Columns("namabarang").Width = 320
        End If

        ' Stock is shown from sisastock when that column is present, and from qty otherwise.
        If repositori.Columns("sisastock") IsNot Nothing Then
            repositori.Columns("sisastock").Caption = "Qty"
            repositori.Columns("sisastock").Width = 80
            repositori.Columns("sisastock").FormatType = FormatType.Numeric
            repositori.Columns("sisastock").FormatString = "N0"
        ElseIf repositori.Columns("qty") IsNot Nothing Then
            repositori.Columns("qty").Caption = "Qty"
            repositori.Columns("qty").Width = 80
            repositori.Columns("qty").FormatType = FormatType.Numeric
            repositori.Columns("qty").FormatString = "N0"
        End If

        If repositori.Columns("satuan") IsNot Nothing Then
            repositori.Columns("satuan").Caption = "Satuan"
            repositori.Columns("satuan").Width = 70
        End If

        If repositori.Columns("hb") IsNot Nothing Then
            repositori.Columns("hb").Caption = "Harga"
            repositori.Columns("hb").Width = 100
            repositori.Columns("hb").FormatType = FormatType.Numeric
            repositori.Columns("hb").FormatString = "N0"
        End If

        If repositori.Columns("ppn") IsNot Nothing Then
            repositori.Columns("ppn").Caption = "PPN"
            repositori.Columns("ppn").Width = 50
        End If

        repositori.AppearanceDropDown.Options.UseTextOptions = True
        repositori.AppearanceDropDown.TextOptions.HAlignment = HorzAlignment.Far

        repositori.DisplayFormat.FormatType = FormatType.Numeric
        repositori.DisplayFormat.FormatString = "N2"

        repositori.SearchMode = SearchMode.AutoSearch
        repositori.NullText = ""

        ' Registering the editor in RepositoryItems lets the grid hold it before it is assigned to
        ' CLNamaBarang.
        GridControl1.RepositoryItems.Add(repositori)

        CLNamaBarang.ColumnEdit = repositori

    End Sub

    ''' <summary>
    ''' Makes the unit editor with no data source. Both ValueMember and DisplayMember are "Satuan",
    ''' the column alias that GetSatuan returns.
    ''' </summary>
    Private Sub PilihanSatuan()
        Dim repositori As New RepositoryItemLookUpEdit
        repositori.ValueMember = "Satuan"
        repositori.DisplayMember = "Satuan"
        repositori.NullText = ""
        repositori.BestFit()
        repositori.SearchMode = SearchMode.AutoSearch
        GridControl1.RepositoryItems.Add(repositori)
        CLSatuan.ColumnEdit = repositori
    End Sub

    ''' <summary>
    ''' Binds the location editor to GetLokasi, which stores KodeLokasi and shows the Lokasi name.
    ''' If GetLokasi returns Nothing after an error, the editor has no list.
    ''' </summary>
    Private Sub PilihanLokasi()
        Dim repositori As New RepositoryItemLookUpEdit
        repositori.DataSource = GetLokasi()
        repositori.ValueMember = "KodeLokasi"
        repositori.DisplayMember = "Lokasi"
        repositori.NullText = ""
        repositori.BestFit()
        repositori.SearchMode = SearchMode.AutoComplete
        GridControl1.RepositoryItems.Add(repositori)
        CLLokasi.ColumnEdit = repositori
    End Sub

    ''' <summary>
    ''' Loads all locations ordered by code through a reader into a DataTable. The Finally block
    ''' still closes the connection after the Return inside Try.
    ''' </summary>
    Private Function GetLokasi() As DataTable
        Try
            Call bukaDB()
            Dim dt As New DataTable
            Dim cmd As New MySqlCommand("Select kodelokasi As KodeLokasi, lokasi As Lokasi from mslokasi order by kodelokasi", sqlConnection)
            Dim dr As MySqlDataReader
            dr = cmd.ExecuteReader
            dt.Load(dr)
            Return dt
        Catch ex As Exception
            If IsNoCurrentQueryInReaderError(ex) Then
                ResetGlobalReader()
                Return Nothing
            End If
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
    ''' Returns the lowest location code by sort order. It returns an empty string when the table is
    ''' empty, the value is NULL, or any error occurs, because the Catch is empty and shows no
    ''' message.
    ''' </summary>
    Private Function GetDefaultLokasiKode() As String
        Try
            Call bukaDB()
            Dim cmdLokasi As New MySqlCommand("Select kodelokasi from mslokasi order by kodelokasi limit 1", sqlConnection)
            Dim result As Object = cmdLokasi.ExecuteScalar()
            If result IsNot Nothing AndAlso Not IsDBNull(result) Then
                Return result.ToString()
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

    Private Function GetSatuan(kodeBarang As String) As DataTable
        ' An empty item code returns an empty table without opening the database.
        If String.IsNullOrEmpty(kodeBarang) Then
            Return New DataTable
        End If

        Try
            Call bukaDB()
            Dim dt As New DataTable
            ' DISTINCT applies to the (Satuan, Konversi) pair, so the same unit with two different
            ' conversion factors gives two rows.
            Dim cmd As New MySqlCommand("Select distinct(a.satuan) as Satuan, a.konversi as Konversi from msbarangkonversi a where a.kodebarang = @kode", sqlConnection)
            cmd.Parameters.AddWithValue("@kode", kodeBarang)
            Dim dr As MySqlDataReader
            dr = cmd.ExecuteReader
            dt.Load(dr)
            Return dt
        Catch ex As Exception
            ' On errors this returns Nothing, not an empty table, so callers must handle both
            ' results.
            If IsNoCurrentQueryInReaderError(ex) Then
                ResetGlobalReader()
                Return Nothing
            End If
            PopupHelper.Show(ex.Message)
            Return Nothing
        Finally
            Try
                Call TutupDB()
            Catch
            End Try
        End Try
    End Function
End Class
