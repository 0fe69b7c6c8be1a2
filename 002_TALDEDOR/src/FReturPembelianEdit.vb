' Drives the purchase-return edit form: Load generates a new return code (new mode) or shows an
' "EDIT" watermark, then fills the supplier lookup, the supplier debt summary, the item, unit and
' location pickers, number formats and column order, and finally reloads an existing return by its
' code. Choosing a supplier refreshes its address, its outstanding debt per month and the item
' list. Every database step opens the shared sqlConnection with bukaDB and closes it in a Finally
' with TutupDB, and some steps also reuse the shared sqlCommand and sqlReader. Closing the form
' asks for confirmation while any input is unsaved.
Imports MySql.Data.MySqlClient

Partial Public Class FReturPembelianEdit
    Inherits DevExpress.XtraEditors.XtraForm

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

    ' Properti untuk menentukan status edit
    Public statusreturpembelian As String
    Private watermarkLabel As Label
    Private isCloseConfirmed As Boolean

    ''' <summary>
    ''' Returns the reference column that actually exists in trprheader. kodepi wins over kodeph
    ''' when both exist (the supplier payment writes its own code into kodeph). If neither exists or
    ''' the query throws, the default "kodepi" is returned.
    ''' </summary>
    Private Function GetKolomReferensiRetur() As String
        Dim kolomReferensi = "kodepi"
        Try
            ' Runs on sqlConnection without calling bukaDB, so the connection must already be
            ' open; if it is not, the exception is swallowed and "kodepi" is returned.
            Using cmd As New MySqlCommand("SELECT column_name FROM information_schema.columns WHERE table_schema = DATABASE() AND table_name = 'trprheader' AND column_name IN ('kodeph','kodepi') ORDER BY CASE column_name WHEN 'kodepi' THEN 0 ELSE 1 END LIMIT 1", sqlConnection)
                Dim hasilKolom = cmd.ExecuteScalar()
                If hasilKolom IsNot Nothing AndAlso Not IsDBNull(hasilKolom) Then
                    kolomReferensi = Convert.ToString(hasilKolom)
                End If
            End Using
        Catch
        End Try
        Return kolomReferensi
    End Function

    ''' <summary>
    ''' LicenseManager covers design-time construction, and Site.DesignMode covers a form already
    ''' placed on the designer surface; either one suppresses the database work in Load and the
    ''' close prompt.
    ''' </summary>
    Private Function IsInDesigner() As Boolean
        Return System.ComponentModel.LicenseManager.UsageMode = System.ComponentModel.LicenseUsageMode.Designtime _
               OrElse (Me.Site IsNot Nothing AndAlso Me.Site.DesignMode)
    End Function

    ' Saat pertama kali form dibuka
    Private Sub FReturPembelianEdit_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' In the designer there is no database connection, so every step below is skipped.
        If IsInDesigner() Then Return
        ' Cek apakah ini mode Baru atau Edit
        If statusreturpembelian = "NEW" Then
            ' Only new returns get a generated code; in edit mode the caller must already have put
            ' the code in txtkodepo, which the final step of Load reads.
            KodeOtomatisReturPembelian()
        End If

        'Tampilkan watermark "EDIT"
        If statusreturpembelian <> "NEW" Then
            ' The label is built only once and is set back to Nothing when removed, so it can be
            ' built again later.
            If watermarkLabel Is Nothing Then
                watermarkLabel = New Label()
                watermarkLabel.AutoSize = False
                watermarkLabel.Text = "EDIT"
                watermarkLabel.Font = New Drawing.Font(Font.FontFamily, 48, FontStyle.Bold)
                ' An alpha of 51 out of 255 makes the red text about 20% opaque, so the grid stays
                ' readable underneath.
                watermarkLabel.ForeColor = Color.FromArgb(51, 255, 0, 0)
                watermarkLabel.BackColor = Color.Transparent
                watermarkLabel.TextAlign = ContentAlignment.MiddleCenter
                watermarkLabel.Dock = DockStyle.Fill
                watermarkLabel.Enabled = True
                watermarkLabel.TabStop = False
                watermarkLabel.Cursor = Cursors.[Default]
                ' The label is parented to GridControl1 and docked Fill, so it covers only the
                ' grid area.
                watermarkLabel.Parent = GridControl1
                watermarkLabel.BringToFront()
            End If
        Else
            If watermarkLabel IsNot Nothing Then
                ' The label is removed from whichever parent holds it before being disposed.
                watermarkLabel.Parent.Controls.Remove(watermarkLabel)
                watermarkLabel.Dispose()
                watermarkLabel = Nothing
            End If
        End If

        ' Isi komponen
        IsiSupplier()

        ' Load data dari database untuk info supplier transaksi
        LoadInfoSupplierHutang()

        ' Pakai async supaya loading barang tidak freeze UI
        RefreshBarangLookupWithLoading()

        Call PilihanSatuan()

        ' Aktifkan lookupedit untuk memilih lokasi pada grid repositoryitemlookupedit1
        Call PilihanLokasi()

        ' Format semua editor angka SEKALI di Load (bukan per-keystroke)
        Call InitHeaderNumericEditors()

        ' Runs after the pickers are set up so the columns exist, placing them as NamaBarang, Qty,
        ' Satuan; e.g. NamaBarang at index 2 gives Qty 3 and Satuan 4. A missing column or an
        ' error leaves the order unchanged.
        Call AturPosisiKolomQty()

        ' Load data
        If statusreturpembelian <> "NEW" Then
            ' An empty code skips loading, leaving an edit-mode form blank.
            If Not String.IsNullOrEmpty(txtkodepo.Text) Then
                LoadReturPembelianExisting(txtkodepo.Text)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Any grid row, original number, note, or a non-zero other-cost or discount counts as unsaved
    ''' input; an empty or unparsable cost or discount counts as nothing entered.
    ''' </summary>
    Private Function HasUnsavedInput() As Boolean
        If GridView1 IsNot Nothing AndAlso GridView1.DataRowCount > 0 Then Return True
        If Not String.IsNullOrWhiteSpace(txtnoasli.Text) Then Return True
        If Not String.IsNullOrWhiteSpace(txtketerangan.Text) Then Return True

        Dim biaya As Decimal
        If Decimal.TryParse(Convert.ToString(txtbiayalain.EditValue), biaya) Then
            If biaya <> 0D Then Return True
        End If

        Dim potongan As Decimal
        If Decimal.TryParse(Convert.ToString(txtpotongan.EditValue), potongan) Then
            If potongan <> 0D Then Return True
        End If

        Return False
    End Function

    Private Sub FReturPembelianEdit_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        If IsInDesigner() Then Return
        ' Once the user has agreed to close, later closing events pass through without asking
        ' again.
        If isCloseConfirmed Then Return

        If HasUnsavedInput() Then
            Dim result = PopupHelper.Show("Data retur pembelian belum disimpan. Yakin ingin menutup form?",
                                          "Konfirmasi", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If result <> DialogResult.Yes Then
                e.Cancel = True
                Return
            End If
            ' Set only after a Yes, so a No cancels this close and the prompt appears again next
            ' time.
            isCloseConfirmed = True
        End If
    End Sub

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
    ''' "n0" shows digits grouped with no decimals, e.g. 1234567.5 appears as 1,234,568 under an
    ''' English culture; only the display changes, not the edit value.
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

    ' pembuatan kode angka otomatis

    Private Sub KodeOtomatisReturPembelian()
        Dim bln, thn As String
        bln = Format(Now, "MM")
        thn = Format(Now, "yy")
        Try

            bukaDB()
            sqlCommand.Connection = sqlConnection
            sqlCommand.CommandType = CommandType.Text
            sqlCommand.Parameters.Clear()
            ' The prefix is "PR" plus two-digit year, two-digit month and the last two characters
            ' of the division caption, 8 characters in all, matching left(kodepr, 8).
            sqlCommand.CommandText = "Select * from trprheader where left(kodepr, 8)= @prefix order by right(kodepr, 6) asc"
            sqlCommand.Parameters.AddWithValue("@prefix", "PR" & thn & bln & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2))
            sqlReader = sqlCommand.ExecuteReader
            '-------------------------
            If sqlReader.HasRows Then
                ' Rows come sorted by their six-digit suffix, so after the loop txtkodepo holds
                ' the code with the highest suffix.
                Do While sqlReader.Read
                    txtkodepo.Text = sqlReader.Item("kodepr").ToString
                Loop
                ' Takes the last six digits plus one, then pads back to six digits; e.g. a last
                ' suffix of 000041 becomes 42, gets "0000", and ends in 000042. A result of seven
                ' digits matches no branch and is left as the bare number.
                txtkodepo.Text = Val(Microsoft.VisualBasic.Right(txtkodepo.Text, 6)) + 1
                If Len(txtkodepo.Text) = 1 Then
                    txtkodepo.Text = "PR" & thn & bln & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) & "00000" & txtkodepo.Text
                ElseIf Len(txtkodepo.Text) = 2 Then
                    txtkodepo.Text = "PR" & thn & bln & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) & "0000" & txtkodepo.Text
                ElseIf Len(txtkodepo.Text) = 3 Then
                    txtkodepo.Text = "PR" & thn & bln & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) & "000" & txtkodepo.Text
                ElseIf Len(txtkodepo.Text) = 4 Then
                    txtkodepo.Text = "PR" & thn & bln & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) & "00" & txtkodepo.Text
                ElseIf Len(txtkodepo.Text) = 5 Then
                    txtkodepo.Text = "PR" & thn & bln & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) & "0" & txtkodepo.Text
                ElseIf Len(txtkodepo.Text) = 6 Then
                    txtkodepo.Text = "PR" & thn & bln & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) & txtkodepo.Text
                End If
            Else
                ' No code yet for this month and division, so numbering starts at 000001.
                txtkodepo.Text = "PR" & thn & bln & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) & "000001"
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

    ' Isi Supplier terlebih dahulu di method ini

    Private Sub IsiSupplier()
        Dim dts = New DataTable
        Try
            bukaDB()
            ds = New DataSet
            ' Lists only non-deleted, active suppliers; a NULL DLT counts as '0' and a NULL aktif
            ' counts as AKTIF.
            tabel = "select kodesupplier as KodeSupplier, namasupplier as NamaSupplier, alamat as Alamat from mssupplier where IFNULL(DLT,'0')='0' and UPPER(TRIM(IFNULL(aktif,'AKTIF')))='AKTIF' order by namasupplier asc"
            Using da As New MySqlDataAdapter(tabel, sqlConnection)
                da.Fill(dts)
            End Using
            With lookupsupplier
                ' Clearing the source first makes the lookup rebind even when it is given a table
                ' again.
                .Properties.DataSource = Nothing
                .Properties.DataSource = dts
                ' The value is KodeSupplier and the display is NamaSupplier; typing auto-searches
                ' column 1, the name, by prefix.
                .Properties.ValueMember = dts.Columns(0).ColumnName
                .Properties.DisplayMember = dts.Columns(1).ColumnName
                .Properties.AutoSearchColumnIndex = 1
                .Properties.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup
                .Properties.SearchMode = DevExpress.XtraEditors.Controls.SearchMode.AutoSearch
                .Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.Standard
                .Properties.ImmediatePopup = True
                .Properties.PopupFilterMode = DevExpress.XtraEditors.PopupFilterMode.StartsWith
                .Properties.BestFit()
                If dts.Rows.Count > 0 Then
                    ' Selecting the first supplier changes EditValue and raises
                    ' lookupsupplier_EditValueChanged, which loads address, debt info and items
                    ' before Load makes its own calls to the same steps.
                    .ItemIndex = 0
                End If
            End With
        Catch ex As Exception
            PopupHelper.Show(ex.Message)
        Finally
            Try
                TutupDB()
            Catch
            End Try
        End Try
    End Sub

    Private Sub lookupsupplier_EditValueChanged(sender As Object, e As EventArgs) Handles lookupsupplier.EditValueChanged
        ' Menampilkan Alamat di LabelControl saat memilih supplier
        If lookupsupplier.EditValue IsNot Nothing Then
            Try
                ' Reads Alamat from the selected row of the supplier table; when it is Nothing the
                ' previous address stays on the label.
                Dim alamat = lookupsupplier.GetColumnValue("Alamat")
                If alamat IsNot Nothing Then
                    lblalamat.Text = alamat.ToString()
                End If
            Catch
            End Try
            ' Tampilkan info supplier transaksi di ViewInfoSupplier (berdasarkan kodesupplier)
            LoadInfoSupplierHutang()

            RefreshBarangLookupWithLoading()
        End If
    End Sub

    Private Sub LoadInfoSupplierHutang()
        ' Searches nested containers by name, so the grid can sit inside any panel; if it is
        ' absent or not a GridControl, nothing is shown.
        Dim ctrl = Me.Controls.Find("GridInfoSupplier", True)
        If ctrl Is Nothing OrElse ctrl.Length = 0 Then Return
        Dim gc = TryCast(ctrl(0), DevExpress.XtraGrid.GridControl)
        If gc Is Nothing Then Return

        ' Tampilkan sisa hutang per bulan-tahun berdasarkan transaksi supplier
        If lookupsupplier Is Nothing OrElse lookupsupplier.EditValue Is Nothing Then
            gc.DataSource = Nothing
            Return
        End If

        Dim kodeSupplier As String = ""
        Try
            ' EditValue holds KodeSupplier; if it trims to empty, the selected row's KodeSupplier
            ' column is tried instead.
            kodeSupplier = lookupsupplier.EditValue.ToString().Trim()
            If String.IsNullOrWhiteSpace(kodeSupplier) Then
                Dim kval = lookupsupplier.GetColumnValue("KodeSupplier")
                If kval IsNot Nothing Then kodeSupplier = kval.ToString().Trim()
            End If
        Catch
        End Try

        If String.IsNullOrWhiteSpace(kodeSupplier) Then
            gc.DataSource = Nothing
            Return
        End If

        Try
            bukaDB()
            ' For each non-deleted invoice, the remainder is netto, or subtotal + pajak - biaya
            ' when netto is NULL, minus the payments plus returns from non-deleted payment
            ' details, floored at 0. E.g. subtotal 1,000,000, pajak 110,000, biaya 10,000 gives
            ' 1,100,000; with bayar 600,000 and returan 100,000 the remainder is 400,000. Only
            ' positive remainders are summed, per month, newest month first, labelled "MM-YYYY".
            Dim sqlInfo As String =
                "SELECT " &
                "DATE_FORMAT(x.tanggalfaktur, '%m-%Y') AS Periode, " &
                "IFNULL(SUM(x.sisa),0) AS TotalHutang " &
                "FROM ( " &
                "  SELECT p.kodepi, p.tanggalfaktur, " &
                "         GREATEST((IFNULL(p.netto, IFNULL(p.subtotal,0) + IFNULL(p.pajak,0) - IFNULL(p.biaya,0)) " &
                "                   - IFNULL(pb.total_bayar,0)), 0) AS sisa " &
                "  FROM trpiheader p " &
                "  LEFT JOIN ( " &
                "     SELECT d.kodepi, IFNULL(SUM(IFNULL(d.bayar,0) + IFNULL(d.returan,0)),0) AS total_bayar " &
                "      FROM trphdetail d " &
                "      WHERE IFNULL(d.dlt,'0')='0' " &
                "      GROUP BY d.kodepi " &
                "  ) pb ON pb.kodepi = p.kodepi " &
                "  WHERE p.kodesupplier = @kodesupplier " &
                "    AND IFNULL(p.dlt,'0')='0' " &
                ") x WHERE x.sisa > 0 " &
                "GROUP BY YEAR(x.tanggalfaktur), MONTH(x.tanggalfaktur), DATE_FORMAT(x.tanggalfaktur, '%m-%Y') " &
                "ORDER BY YEAR(x.tanggalfaktur) DESC, MONTH(x.tanggalfaktur) DESC"

            Dim dt As New DataTable()
            Using da As New MySqlDataAdapter(sqlInfo, sqlConnection)
                da.SelectCommand.Parameters.AddWithValue("@kodesupplier", kodeSupplier)
                da.Fill(dt)
            End Using

            gc.DataSource = dt

            Dim gv = TryCast(gc.MainView, DevExpress.XtraGrid.Views.Grid.GridView)
            If gv IsNot Nothing Then
                If gv.Columns.ColumnByFieldName("TotalHutang") IsNot Nothing Then
                    gv.Columns("TotalHutang").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                    gv.Columns("TotalHutang").DisplayFormat.FormatString = "N0"
                End If

                ' Removing before adding keeps exactly one handler attached, even though this runs
                ' on every supplier change.
                RemoveHandler gv.CustomColumnDisplayText, AddressOf ViewInfoSupplier_CustomColumnDisplayText_Dynamic
                AddHandler gv.CustomColumnDisplayText, AddressOf ViewInfoSupplier_CustomColumnDisplayText_Dynamic
                gv.BestFitColumns()
            End If
        Catch ex As Exception
            ' On failure the grid is cleared so it never shows another supplier's figures.
            gc.DataSource = Nothing
            PopupHelper.Show(ex.Message)
        Finally
            Try
                TutupDB()
            Catch
            End Try
        End Try
    End Sub

End Class
