' Drives the edit form for a sales-return document. On load it creates a new return code when the
' status is "NEW", runs a fixed sequence of setup calls, and loads an existing return only when
' editing one. Three helper functions read information_schema to decide which column names
' trsrheader and trsrdetail actually have, and fall back to defaults on any error. Closing the
' form is guarded by an unsaved-input check that asks once and then remembers the answer. Per-row
' tax is recomputed from each row's PPN flag, the return percentage and a normalized tax method.
Imports System.ComponentModel
Imports DevExpress.Utils
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraEditors.Repository
Partial Public Class FReturPenjualanEdit
    Inherits DevExpress.XtraEditors.XtraForm

    Friend WithEvents ViewInfoPelanggan As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colPeriode As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colTotalPiutang As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents LabelControl7 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl6 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl5 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl4 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtbiayalain As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtpajak As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtpotongan As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtsisa As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtdppenjualan As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txttotalakhir As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtsubtotal As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lbljumlahitem As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl8 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl9 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl10 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents btndppenjualan As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SIDETAILBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents PenjualanDataSet As Global.TALDEDOR.PenjualanDataSet
    Friend WithEvents lblnamabarang As DevExpress.XtraEditors.LabelControl

    ''' <summary>
    ''' Must be set by the caller before the form loads. "NEW" triggers code generation; any other
    ''' value, with a code already in txtkodepo, makes Load fetch the existing return.
    ''' </summary>
    Public statusreturpenjualan As String
    ''' <summary>
    ''' Once the user confirms, FormClosing stops prompting, so a later closing event for the same
    ''' form passes straight through.
    ''' </summary>
    Private isCloseConfirmed As Boolean

    ''' <summary>
    ''' Shows the selected customer's Alamat column in lblalamat. The label is cleared when there is
    ''' no lookup or no selection, when the value is null, or when GetColumnValue throws.
    ''' </summary>
    Private Sub UpdatePelangganDisplay()
        If lookuppelanggan Is Nothing OrElse lookuppelanggan.EditValue Is Nothing Then
            lblalamat.Text = ""
            Return
        End If

        Try
            Dim alamatPelanggan = lookuppelanggan.GetColumnValue("Alamat")
            If alamatPelanggan IsNot Nothing Then
                lblalamat.Text = alamatPelanggan.ToString()
            Else
                lblalamat.Text = ""
            End If
        Catch
            lblalamat.Text = ""
        End Try
    End Sub

    ''' <summary>
    ''' Returns "kodesh" if trsrheader has it, otherwise "kodesi". The ORDER BY CASE makes kodesh
    ''' win when both columns exist. No match, a null result or any query failure, including a
    ''' closed sqlConnection, keeps the default "kodesi".
    ''' </summary>
    Private Function GetKolomReferensiRetur() As String
        Dim kolomReferensi As String = "kodesi"
        Try
            Using cmd As New MySql.Data.MySqlClient.MySqlCommand("SELECT column_name FROM information_schema.columns WHERE table_schema = DATABASE() AND table_name = 'trsrheader' AND column_name IN ('kodesh','kodesi') ORDER BY CASE column_name WHEN 'kodesh' THEN 0 ELSE 1 END LIMIT 1", sqlConnection)
                Dim hasil = cmd.ExecuteScalar()
                If hasil IsNot Nothing AndAlso Not IsDBNull(hasil) Then
                    kolomReferensi = Convert.ToString(hasil)
                End If
            End Using
        Catch
        End Try

        Return kolomReferensi
    End Function

    ''' <summary>
    ''' Works the same way as GetKolomReferensiRetur. "kodepelanggan" is preferred over
    ''' "kodesupplier", and the default is "kodepelanggan" when nothing is found or the query fails.
    ''' </summary>
    Private Function GetKolomPelangganRetur() As String
        Dim kolomPelanggan As String = "kodepelanggan"
        Try
            Using cmd As New MySql.Data.MySqlClient.MySqlCommand("SELECT column_name FROM information_schema.columns WHERE table_schema = DATABASE() AND table_name = 'trsrheader' AND column_name IN ('kodepelanggan','kodesupplier') ORDER BY CASE column_name WHEN 'kodepelanggan' THEN 0 ELSE 1 END LIMIT 1", sqlConnection)
                Dim hasil = cmd.ExecuteScalar()
                If hasil IsNot Nothing AndAlso Not IsDBNull(hasil) Then
                    kolomPelanggan = Convert.ToString(hasil)
                End If
            End Using
        Catch
        End Try

        Return kolomPelanggan
    End Function

    ''' <summary>
    ''' Probes trsrdetail for kodesr alone. The fallback is the same name, so the result is "kodesr"
    ''' whether or not the query succeeds.
    ''' </summary>
    Private Function GetKolomKunciDetailRetur() As String
        Dim kolomKunciDetail As String = "kodesr"
        Try
            Using cmd As New MySql.Data.MySqlClient.MySqlCommand("SELECT column_name FROM information_schema.columns WHERE table_schema = DATABASE() AND table_name = 'trsrdetail' AND column_name IN ('kodesr') LIMIT 1", sqlConnection)
                Dim hasil = cmd.ExecuteScalar()
                If hasil IsNot Nothing AndAlso Not IsDBNull(hasil) Then
                    kolomKunciDetail = Convert.ToString(hasil)
                End If
            End Using
        Catch
        End Try

        Return kolomKunciDetail
    End Function

    ''' <summary>
    ''' True in the designer's license mode or when the form is sited in design mode. Load and
    ''' FormClosing exit early on it, so no database work runs inside the designer.
    ''' </summary>
    Private Function IsInDesigner() As Boolean
        Return LicenseManager.UsageMode = LicenseUsageMode.Designtime OrElse (Me.Site IsNot Nothing AndAlso Me.Site.DesignMode)
    End Function

    Private Sub FReturPenjualanEdit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If IsInDesigner() Then Exit Sub
        ' Runs first, so txtkodepo already holds the generated code before any later setup step
        ' reads it.
        If statusreturpenjualan = "NEW" Then KodeOtomatisReturPenjualan()
        RemoveEditWatermark()
        IsiPelanggan()
        LoadDefaultSales()
        RefreshBarangLookupWithLoading()
        PilihanSatuan()
        PilihanLokasi()
        InitHeaderNumericEditors()
        AturPosisiKolomQty()

        ' The existing return is loaded only after every setup call, and only when not creating
        ' new and a code is present. LoadInfoPelangganPiutang below runs in every case.
        If statusreturpenjualan <> "NEW" AndAlso Not String.IsNullOrEmpty(txtkodepo.Text) Then
            LoadReturPenjualanExisting(txtkodepo.Text)
        End If

        LoadInfoPelangganPiutang()

    End Sub

    ''' <summary>
    ''' Counts as unsaved if the grid has any row, if the original number or the note is non-blank,
    ''' or if other costs or the discount parse to a nonzero value. For example, a discount of
    ''' "1500" returns True, while "0" or unparsable text does not.
    ''' </summary>
    Private Function HasUnsavedInput() As Boolean
        If GridView1 IsNot Nothing AndAlso GridView1.DataRowCount > 0 Then Return True
        If Not String.IsNullOrWhiteSpace(txtnoasli.Text) Then Return True
        If Not String.IsNullOrWhiteSpace(txtketerangan.Text) Then Return True

        Dim biayaLain As Decimal
        If Decimal.TryParse(Convert.ToString(txtbiayalain.EditValue), biayaLain) AndAlso biayaLain <> 0D Then
            Return True
        End If

        Dim potongan As Decimal
        If Decimal.TryParse(Convert.ToString(txtpotongan.EditValue), potongan) AndAlso potongan <> 0D Then
            Return True
        End If

        Return False
    End Function

    Private Sub FReturPenjualanEdit_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If IsInDesigner() OrElse isCloseConfirmed Then Return
        ' With no unsaved input the form closes without a prompt and the flag stays False.
        If HasUnsavedInput() Then
            Dim dr = PopupHelper.Show("Data retur penjualan belum disimpan. Yakin ingin menutup form?", "Konfirmasi", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            ' Any answer other than Yes cancels the close and leaves the flag unset, so the next
            ' close attempt asks again.
            If dr <> Windows.Forms.DialogResult.Yes Then
                e.Cancel = True
                Return
            End If
            isCloseConfirmed = True
        End If
    End Sub

    ''' <summary>
    ''' Makes all twelve detail columns visible, rebuilds the delete column's editor, then assigns
    ''' visible indexes 0 to 11 in a fixed order. Errors are swallowed, and EndUpdate runs in
    ''' Finally so the grid is not left in update mode.
    ''' </summary>
    Private Sub AturPosisiKolomQty()
        Try
            GridView1.BeginUpdate()

            CLBarcode.Visible = True
            CLNamaBarang.Visible = True
            CLQty.Visible = True
            CLSatuan.Visible = True
            CLHargaSatuan.Visible = True
            CLDisk1.Visible = True
            CLDisk2.Visible = True
            CLDisk3.Visible = True
            CLPotongan.Visible = True
            CLHargaTotal.Visible = True
            CLLokasi.Visible = True
            CLHapus.Visible = True

            ' Clearing first keeps repeated calls from stacking extra buttons; the single Right
            ' button with text editing disabled makes the cell act as a button only.
            RepositoryItemButtonEdit3.Buttons.Clear()
            RepositoryItemButtonEdit3.Buttons.Add(New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Right))
            RepositoryItemButtonEdit3.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
            CLHapus.ColumnEdit = RepositoryItemButtonEdit3

            CLBarcode.VisibleIndex = 0
            CLNamaBarang.VisibleIndex = 1
            CLQty.VisibleIndex = 2
            CLSatuan.VisibleIndex = 3
            CLHargaSatuan.VisibleIndex = 4
            CLDisk1.VisibleIndex = 5
            CLDisk2.VisibleIndex = 6
            CLDisk3.VisibleIndex = 7
            CLPotongan.VisibleIndex = 8
            CLHargaTotal.VisibleIndex = 9
            CLLokasi.VisibleIndex = 10
            CLHapus.VisibleIndex = 11
        Catch
        Finally
            Try
                GridView1.EndUpdate()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' "n0" shows grouped whole numbers with no decimals. Only the display format changes; the
    ''' stored EditValue keeps any fraction.
    ''' </summary>
    Private Sub InitHeaderNumericEditors()
        txtsubtotal.Properties.DisplayFormat.FormatType = FormatType.Numeric
        txtsubtotal.Properties.DisplayFormat.FormatString = "n0"

        txttotalakhir.Properties.DisplayFormat.FormatType = FormatType.Numeric
        txttotalakhir.Properties.DisplayFormat.FormatString = "n0"

        txtdppenjualan.Properties.DisplayFormat.FormatType = FormatType.Numeric
        txtdppenjualan.Properties.DisplayFormat.FormatString = "n0"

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
    ''' Builds codes as "SR" + two-digit year + two-digit month + last two characters of
    ''' Form1.DIVISI.Caption + a six-digit sequence. That prefix is exactly 8 characters, matching
    ''' left(kodesr, 8) in the query.
    ''' </summary>
    Public Sub KodeOtomatisReturPenjualan()
        Dim Bln, Thn As String
        Bln = Format(Now, "MM")
        Thn = Format(Now, "yy")
        Try
            bukaDB()
            sqlCommand.Connection = sqlConnection
            sqlCommand.CommandType = CommandType.Text
            ' Fixed-width digits sort as text in numeric order, so the loop below ends holding the
            ' code with the highest sequence for this prefix.
            sqlCommand.CommandText = "Select * from trsrheader where left(kodesr, 8)= @prefixkode order by right(kodesr, 6) asc"
            sqlCommand.Parameters.Clear()
            sqlCommand.Parameters.AddWithValue("@prefixkode", "SR" & Thn & Bln & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2))

            sqlReader = sqlCommand.ExecuteReader
            If sqlReader.HasRows Then
                Do While sqlReader.Read
                    txtkodepo.Text = sqlReader!kodesr.ToString
                Loop
                ' Takes the last six digits plus one; for example, a last code ending in 000041
                ' gives 42, which has length 2 and so gets "0000", ending in 000042. At 999999 the
                ' result is 1000000, which matches no branch and is left as bare digits.
                txtkodepo.Text = Val(Microsoft.VisualBasic.Right(txtkodepo.Text, 6)) + 1

                If Len(txtkodepo.Text) = 1 Then
                    txtkodepo.Text = "SR" & Thn & Bln & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) & "00000" & txtkodepo.Text

                ElseIf Len(txtkodepo.Text) = 2 Then
                    txtkodepo.Text = "SR" & Thn & Bln & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) & "0000" & txtkodepo.Text

                ElseIf Len(txtkodepo.Text) = 3 Then
                    txtkodepo.Text = "SR" & Thn & Bln & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) & "000" & txtkodepo.Text

                ElseIf Len(txtkodepo.Text) = 4 Then
                    txtkodepo.Text = "SR" & Thn & Bln & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) & "00" & txtkodepo.Text

                ElseIf Len(txtkodepo.Text) = 5 Then
                    txtkodepo.Text = "SR" & Thn & Bln & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) & "0" & txtkodepo.Text

                ElseIf Len(txtkodepo.Text) = 6 Then
                    txtkodepo.Text = "SR" & Thn & Bln & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) & txtkodepo.Text

                End If
            Else
                ' No code yet for this year, month and division, so the sequence starts at 000001.
                txtkodepo.Text = "SR" & Thn & Bln & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) & "000001"
            End If

        Catch ex As Exception
            ' On failure the error is shown and txtkodepo keeps whatever text it already had.
            PopupHelper.Show(ex.Message)
        Finally
            ' Closing is attempted even after an error, and a failure while closing is ignored.
            Try
                TutupDB()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Writes a tax value into every grid row. Rows flagged "N", a percentage of zero or less, or a
    ''' normalized method of "TANPA PPN" get 0, which overwrites any earlier value. For a HargaTotal
    ''' of 111000 at 11%, INCLUSIVE gives 11/111 × 111000 = 11000, and any other method gives 0.11 ×
    ''' 111000 = 12210.
    ''' </summary>
    Private Sub RecalculatePajakDetailByMetode(metodeRetur As String, persenRetur As Decimal)
        Dim metodeNormalisasi As String = NormalizeMetodePpn(metodeRetur, persenRetur)

        For row As Integer = 0 To GridView1.DataRowCount - 1
            ' A null or DBNull cell converts to an empty string, which is not "N", so such rows
            ' are taxed.
            Dim adaPpn As String = Convert.ToString(GridView1.GetRowCellValue(row, "PPN")).Trim().ToUpperInvariant()

            ' The cell is read through a Double helper and then converted to Decimal for the tax
            ' arithmetic.
            Dim hargaTotalDetail As Decimal = CDec(GetCellDouble(GridView1, row, "HargaTotal"))
            Dim pajakDetail As Decimal = 0D

            If adaPpn <> "N" AndAlso persenRetur > 0D AndAlso metodeNormalisasi <> "TANPA PPN" Then
                If metodeNormalisasi = "INCLUSIVE" Then
                    ' Pemisahan PPN inklusif: harga termasuk pajak.
                    pajakDetail = (persenRetur / (persenRetur + 100D)) * hargaTotalDetail
                Else
                    ' Eksklusif: harga belum termasuk pajak, PPN ditambahkan di luar.
                    pajakDetail = (persenRetur / 100D) * hargaTotalDetail
                End If
            End If

            GridView1.SetRowCellValue(row, CLPajakDetail, pajakDetail)
        Next
    End Sub
End Class
