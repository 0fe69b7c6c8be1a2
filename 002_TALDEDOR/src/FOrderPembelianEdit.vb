Imports System.ComponentModel

Partial Public Class FOrderPembelianEdit
    Inherits DevExpress.XtraEditors.XtraForm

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
    Friend WithEvents SIDETAILBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents PenjualanDataSet As TALDEDOR.PenjualanDataSet
    Friend WithEvents lblnamabarang As DevExpress.XtraEditors.LabelControl

    ''' <summary>
    ''' Load compares this to "NEW": a new PO code is generated when it is "NEW", and otherwise the
    ''' record whose code is in txtkodepo is loaded. It must therefore be set before the form is
    ''' shown.
    ''' </summary>
    Public statusorderpembelian As String

    ''' <summary>
    ''' If this label is set by the time Load runs, Load detaches it from its parent, disposes it
    ''' and clears the field.
    ''' </summary>
    Dim watermarkLabel As Label

    ''' <summary>
    ''' Set once the user agrees to close. Any later FormClosing during the same close then returns
    ''' early instead of asking a second time.
    ''' </summary>
    Private isCloseConfirmed As Boolean

    ''' <summary>
    ''' True both under the LicenseManager design-time mode and when the form is sited in a
    ''' design-mode container. Load and FormClosing use it to skip database access and prompts
    ''' inside the designer.
    ''' </summary>
    Private Function IsInDesigner() As Boolean
        Return LicenseManager.UsageMode = LicenseUsageMode.Designtime OrElse (Me.Site IsNot Nothing AndAlso Me.Site.DesignMode)
    End Function

    ''' <summary>
    ''' The order matters here. A new code is numbered first, then the supplier lookup, debt grid
    ''' and pickers are filled before the header formats and column order are applied. An existing
    ''' PO is loaded last, so its values can be assigned into editors whose lists are already
    ''' populated.
    ''' </summary>
    Private Sub FPembelianEdit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If IsInDesigner() Then Exit Sub
        If statusorderpembelian = "NEW" Then
            KodeOtomatisPembelian()
        End If

        If watermarkLabel IsNot Nothing Then
            ' Errors while removing the watermark are swallowed so that the form still finishes
            ' loading.
            Try
                If watermarkLabel.Parent IsNot Nothing Then watermarkLabel.Parent.Controls.Remove(watermarkLabel)
                watermarkLabel.Dispose()
            Catch
            End Try
            watermarkLabel = Nothing
        End If

        IsiSupplier()
        LoadInfoSupplierHutang()
        PilihBarang()
        PilihanSatuan()
        PilihanLokasi()

        InitHeaderNumericEditors()
        AturPosisiKolomQty()

        ' A non-NEW status with an empty code loads nothing and leaves the form blank.
        If statusorderpembelian <> "NEW" AndAlso Not String.IsNullOrEmpty(txtkodepo.Text) Then
            LoadPembelianExisting(txtkodepo.Text)
        End If
    End Sub

    ''' <summary>
    ''' Any grid row, a non-blank original number or note, or a nonzero other-cost or discount
    ''' counts as input worth protecting. Blank checks use IsNullOrWhiteSpace, so text made only of
    ''' spaces is ignored.
    ''' </summary>
    Private Function HasUnsavedInput() As Boolean
        If GridView1 IsNot Nothing AndAlso GridView1.DataRowCount > 0 Then Return True
        If Not String.IsNullOrWhiteSpace(txtnoasli.Text) Then Return True
        If Not String.IsNullOrWhiteSpace(txtketerangan.Text) Then Return True

        Dim biaya As Decimal
        ' An empty or Nothing edit value becomes "" through Convert.ToString, so TryParse fails
        ' and the editor counts as no input. The same holds for the discount check below.
        If Decimal.TryParse(Convert.ToString(txtbiayalain.EditValue), biaya) AndAlso biaya <> 0D Then
            Return True
        End If

        Dim potongan As Decimal
        If Decimal.TryParse(Convert.ToString(txtpotongan.EditValue), potongan) AndAlso potongan <> 0D Then
            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' The confirmation is asked only when input exists and no close has been confirmed yet. Any
    ''' answer other than Yes sets e.Cancel and keeps the form open.
    ''' </summary>
    Private Sub FOrderPembelianEdit_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If IsInDesigner() Then Exit Sub
        If isCloseConfirmed Then Exit Sub
        If Not HasUnsavedInput() Then Exit Sub

        If PopupHelper.Show("Data order pembelian belum disimpan. Yakin ingin menutup form?", "Konfirmasi", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then
            e.Cancel = True
            Exit Sub
        End If

        isCloseConfirmed = True
    End Sub

    ''' <summary>
    ''' Places Qty directly after NamaBarang and Satuan directly after Qty. For example, if
    ''' NamaBarang is at visible index 2, Qty becomes 3 and Satuan becomes 4. Satuan is positioned
    ''' second because it reads Qty's index only after Qty has moved. A missing column skips its
    ''' step, and any exception is ignored.
    ''' </summary>
    Private Sub AturPosisiKolomQty()
        Try
            If GridView1.Columns("Qty") IsNot Nothing AndAlso GridView1.Columns("NamaBarang") IsNot Nothing Then
                GridView1.Columns("Qty").VisibleIndex = GridView1.Columns("NamaBarang").VisibleIndex + 1
            End If
            If GridView1.Columns("Satuan") IsNot Nothing AndAlso GridView1.Columns("Qty") IsNot Nothing Then
                GridView1.Columns("Satuan").VisibleIndex = GridView1.Columns("Qty").VisibleIndex + 1
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Only the display format changes, to "n0": group separators and no decimals, with rounding.
    ''' For example, 1234567.5 displays as 1,234,568 under a comma-grouping culture, while the
    ''' stored edit value stays as it was.
    ''' </summary>
    Private Sub InitHeaderNumericEditors()
        txtsubtotal.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        txtsubtotal.Properties.DisplayFormat.FormatString = "n0"

        txttotalakhir.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        txttotalakhir.Properties.DisplayFormat.FormatString = "n0"

        txtdppembelian.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        txtdppembelian.Properties.DisplayFormat.FormatString = "n0"

        txtsisa.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        txtsisa.Properties.DisplayFormat.FormatString = "n0"

        txtpajak.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        txtpajak.Properties.DisplayFormat.FormatString = "n0"

        txtbiayalain.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        txtbiayalain.Properties.DisplayFormat.FormatString = "n0"

        txtpotongan.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        txtpotongan.Properties.DisplayFormat.FormatString = "n0"
    End Sub

    ''' <summary>
    ''' Builds a code of "PO" + two-digit year + two-digit month + last two characters of the
    ''' division caption + a six-digit serial. The serial is one more than the highest existing
    ''' serial sharing that eight-character prefix.
    ''' </summary>
    Private Sub KodeOtomatisPembelian()
        Dim panjangkode, seri As Integer
        Dim kode As String
        Dim tbl As String
        Dim bulan = Format(Now, "MM")
        Dim tahun = Format(Now, "yy")
        Try
            seri = 6
            tbl = "trpoheader"
            bukaDB()
            sqlCommand.Connection = sqlConnection
            sqlCommand.CommandType = CommandType.Text
            ' The prefix is 2+2+2+2 = 8 characters, which matches left(kodepo, 8). Ordering by the
            ' last six characters ascending makes the read loop leave the highest serial in
            ' txtkodepo.
            sqlCommand.CommandText = "Select * from " & tbl & " where left(kodepo, 8)= '" & "PO" & tahun & bulan & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) & "' order by right(kodepo, 6) asc"
            sqlReader = sqlCommand.ExecuteReader
            If sqlReader.HasRows Then
                Do While sqlReader.Read
                    txtkodepo.Text = sqlReader("kodepo").ToString
                Loop
                ' Val takes the last six characters and adds one. For example, a last code ending
                ' "000041" gives 42, which has length 2 and gets "0000" prepended to make
                ' "000042". A result of seven digits matches none of the branches, so txtkodepo
                ' keeps the bare number.
                txtkodepo.Text = Val(Microsoft.VisualBasic.Right(txtkodepo.Text, seri)) + 1
                If Len(txtkodepo.Text) = 1 Then
                    txtkodepo.Text = "PO" & tahun & bulan & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) & "00000" & txtkodepo.Text
                ElseIf Len(txtkodepo.Text) = 2 Then
                    txtkodepo.Text = "PO" & tahun & bulan & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) & "0000" & txtkodepo.Text
                ElseIf Len(txtkodepo.Text) = 3 Then
                    txtkodepo.Text = "PO" & tahun & bulan & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) & "000" & txtkodepo.Text
                ElseIf Len(txtkodepo.Text) = 4 Then
                    txtkodepo.Text = "PO" & tahun & bulan & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) & "00" & txtkodepo.Text
                ElseIf Len(txtkodepo.Text) = 5 Then
                    txtkodepo.Text = "PO" & tahun & bulan & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) & "0" & txtkodepo.Text
                ElseIf Len(txtkodepo.Text) = 6 Then
                    txtkodepo.Text = "PO" & tahun & bulan & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) & txtkodepo.Text
                End If
            Else
                ' When no code exists yet for this month and division, numbering starts at 000001.
                txtkodepo.Text = "PO" & tahun & bulan & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) & "000001"
            End If
        Catch ex As Exception
            PopupHelper.Show(ex.Message)
        Finally
            Try
                TutupDB()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Loads suppliers whose DLT is null or '0' and whose aktif is null or 'AKTIF' (case- and
    ''' space-insensitive). The list is sorted by name. Column 0 (KodeSupplier) is the lookup value,
    ''' and column 1 (NamaSupplier) is displayed and auto-searched with starts-with filtering.
    ''' </summary>
    Private Sub IsiSupplier()
        Dim dt As New DataTable
        Try
            bukaDB()

            ds = New DataSet
            tabel = "select kodesupplier as KodeSupplier, namasupplier as NamaSupplier, alamat as Alamat from mssupplier where IFNULL(DLT,'0')='0' and UPPER(TRIM(IFNULL(aktif,'AKTIF')))='AKTIF' order by namasupplier asc"
            Using da As New MySql.Data.MySqlClient.MySqlDataAdapter(tabel, sqlConnection)
                da.Fill(dt)
            End Using

            With lookupsupplier
                .Properties.DataSource = Nothing
                .Properties.DataSource = dt
                ' These column indexes depend on the column order in the SELECT above.
                .Properties.ValueMember = dt.Columns(0).ColumnName
                .Properties.DisplayMember = dt.Columns(1).ColumnName
                .Properties.AutoSearchColumnIndex = 1
                .Properties.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup
                .Properties.SearchMode = DevExpress.XtraEditors.Controls.SearchMode.AutoSearch
                .Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.Standard
                .Properties.ImmediatePopup = True
                .Properties.PopupFilterMode = DevExpress.XtraEditors.PopupFilterMode.StartsWith
                .Properties.BestFit()
            End With

            If dt.Rows.Count > 0 Then
                ' Selecting the first supplier changes EditValue, which runs
                ' lookupsupplier_EditValueChanged and fills the address label and the debt grid.
                lookupsupplier.ItemIndex = 0
            End If
        Catch ex As Exception
            PopupHelper.Show(ex.Message)
        Finally
            Try
                TutupDB()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' A Nothing value skips both updates, so the address label keeps its previous text. Errors
    ''' reading Alamat are ignored so that the debt grid still refreshes.
    ''' </summary>
    Private Sub lookupsupplier_EditValueChanged(sender As System.Object, e As System.EventArgs) Handles lookupsupplier.EditValueChanged
        If lookupsupplier.EditValue Is Nothing Then Exit Sub

        Try
            Dim val1 = lookupsupplier.GetColumnValue("Alamat")
            If val1 IsNot Nothing Then
                lblalamat.Text = val1.ToString()
            End If
        Catch
        End Try

        LoadInfoSupplierHutang()
    End Sub

    ''' <summary>
    ''' Takes the supplier code from EditValue and falls back to the row's KodeSupplier column when
    ''' that is blank. With no usable code the grid is cleared and no query runs.
    ''' </summary>
    Private Sub LoadInfoSupplierHutang()
        If lookupsupplier.EditValue Is Nothing Then
            GridInfoSupplier.DataSource = Nothing
            Exit Sub
        End If

        Dim kodesupplier As String = ""
        Try
            kodesupplier = lookupsupplier.EditValue.ToString().Trim()
            If String.IsNullOrWhiteSpace(kodesupplier) Then
                Dim v = lookupsupplier.GetColumnValue("KodeSupplier")
                If v IsNot Nothing Then kodesupplier = v.ToString().Trim()
            End If
        Catch
        End Try

        If String.IsNullOrWhiteSpace(kodesupplier) Then
            GridInfoSupplier.DataSource = Nothing
            Exit Sub
        End If

        Try
            bukaDB()

            ' For each non-deleted purchase invoice of the supplier, the remaining amount is
            ' netto, or subtotal+pajak-biaya when netto is null, minus non-deleted payments plus
            ' returns, floored at 0. For example, netto null, subtotal 1,000,000, pajak 100,000,
            ' biaya 50,000 and payments 300,000 leave 750,000. Only positive remainders are summed
            ' per invoice month, labelled "MM-YYYY". Grouping on YEAR and MONTH lets the
            ' newest-first ordering be chronological rather than textual.
            Dim sqlText As String = _
                "SELECT " & _
                "DATE_FORMAT(x.tanggalfaktur, '%m-%Y') AS Periode, " & _
                "IFNULL(SUM(x.sisa),0) AS TotalHutang " & _
                "FROM ( " & _
                "  SELECT " & _
                "p.kodepi, " & _
                "p.tanggalfaktur, " & _
                "          GREATEST((IFNULL(p.netto, IFNULL(p.subtotal,0) + IFNULL(p.pajak,0) - IFNULL(p.biaya,0)) " & _
                "                  - IFNULL(pb.total_bayar,0)), 0) AS sisa " & _
                "   FROM trpiheader p " & _
                "   LEFT JOIN ( " & _
                "      SELECT d.kodepi, IFNULL(SUM(IFNULL(d.bayar,0) + IFNULL(d.returan,0)),0) AS total_bayar " & _
                "       FROM trphdetail d " & _
                "       WHERE IFNULL(d.dlt,'0')='0' " & _
                "       GROUP BY d.kodepi" & _
                "   ) pb ON pb.kodepi = p.kodepi " & _
                "   WHERE p.kodesupplier = @kodesupplier " & _
                "     AND IFNULL(p.dlt,'0')='0' " & _
                ") x " & _
                "WHERE x.sisa > 0 " & _
                "GROUP BY YEAR(x.tanggalfaktur), MONTH(x.tanggalfaktur), DATE_FORMAT(x.tanggalfaktur, '%m-%Y') " & _
                "ORDER BY YEAR(x.tanggalfaktur) DESC, MONTH(x.tanggalfaktur) DESC"

            Dim dtHutang As New DataTable()
            Using da As New MySql.Data.MySqlClient.MySqlDataAdapter(sqlText, sqlConnection)
                da.SelectCommand.Parameters.AddWithValue("@kodesupplier", kodesupplier)
                da.Fill(dtHutang)
            End Using

            GridInfoSupplier.DataSource = dtHutang

            ' The numeric format is applied only if the query produced a TotalHutang column.
            If ViewInfoSupplier.Columns.ColumnByFieldName("TotalHutang") IsNot Nothing Then
                ViewInfoSupplier.Columns("TotalHutang").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                ViewInfoSupplier.Columns("TotalHutang").DisplayFormat.FormatString = "N0"
            End If
            ViewInfoSupplier.BestFitColumns()

        Catch ex As Exception
            ' Clearing the grid on failure keeps a previously selected supplier's debts from
            ' staying visible.
            GridInfoSupplier.DataSource = Nothing
            PopupHelper.Show(ex.Message)
        Finally
            Try
                TutupDB()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Prefixes TotalHutang cells with "Rp.". For example, 750000 shows as "Rp. 750,000" with
    ''' culture-dependent separators. The field name match ignores case, and null or non-numeric
    ''' values keep the grid's default text.
    ''' </summary>
    Private Sub ViewInfoSupplier_CustomColumnDisplayText(sender As Object, e As DevExpress.XtraGrid.Views.Base.CustomColumnDisplayTextEventArgs) Handles ViewInfoSupplier.CustomColumnDisplayText
        If e.Column Is Nothing Then Exit Sub
        If String.Compare(e.Column.FieldName, "TotalHutang", True) <> 0 Then Exit Sub
        If e.Value Is Nothing OrElse IsDBNull(e.Value) Then Exit Sub

        Dim hutang As Decimal
        If Decimal.TryParse(e.Value.ToString(), hutang) Then
            e.DisplayText = "Rp. " & hutang.ToString("N0")
        End If
    End Sub

    ''' <summary>
    ''' Selecting all text on entry means the first keystroke replaces it and starts a fresh
    ''' starts-with search.
    ''' </summary>
    Private Sub lookupsupplier_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lookupsupplier.Enter
        lookupsupplier.SelectAll()
    End Sub

End Class
