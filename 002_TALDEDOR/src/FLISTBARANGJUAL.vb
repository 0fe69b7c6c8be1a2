' Shows a touch-friendly, read-only grid of saleable items and hands the chosen item back to the
' form that opened it. data_record loads rows from the vwbarangjual2 view, restricted to active
' items when filter asks for it. Where an item's QtyK is zero or less, it takes a balance summed
' from the trstock_movement ledger instead. A double-click or Enter runs pilihan, which writes the
' item into the sales-order edit grid or the cashier form, depending on the shared transaksi
' value, and then closes the list.
Imports MySql.Data.MySqlClient
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Public Class FLISTBARANGJUAL
    Dim dttable As DataTable
    Dim aktif As String
    ''' <summary>
    ''' When this is left as Nothing, pilihan writes to the default FKASIR instance.
    ''' </summary>
    Private _referensiKasir As FKASIR = Nothing

    ' Method to set the form reference
    Friend Sub SetReferensiKasir(formKasir As FKASIR)
        _referensiKasir = formKasir
    End Sub
    ''' <summary>
    ''' Builds the WHERE clause that data_record appends directly to its SELECT, so aktif must be
    ''' empty or a full clause.
    ''' </summary>
    Sub filter()
        ' A value of "1" restricts the list to active items. Items carry no division, so there is
        ' no division filter.
        If Koneksi.cek2 = "1" Then
            aktif = "where Aktif = 'Aktif'"
        Else
            aktif = ""
        End If
    End Sub
    ''' <summary>
    ''' All columns are locked so a click only selects a row and never starts an edit.
    ''' </summary>
    Sub Read_only()
        Dim i As Integer
        For i = 0 To GridView1.Columns.Count - 1
            GridView1.Columns(i).OptionsColumn.AllowEdit = False
        Next
    End Sub
    Private Sub TerapkanTampilanTouch()
        ' Pastikan baris tinggi konsisten untuk input layar sentuh
        GridView1.OptionsView.RowAutoHeight = False
        GridView1.RowHeight = 44
        GridView1.ColumnPanelRowHeight = 42
        GridView1.Appearance.Row.Font = New Font("Segoe UI", 12, FontStyle.Regular)
        GridView1.Appearance.HeaderPanel.Font = New Font("Segoe UI Semibold", 11, FontStyle.Bold)
        GridView1.Appearance.Row.Options.UseFont = True
        GridView1.Appearance.HeaderPanel.Options.UseFont = True
        GridView1.OptionsSelection.EnableAppearanceFocusedCell = False
        GridView1.OptionsSelection.MultiSelect = False
    End Sub
    ''' <summary>
    ''' A failure anywhere inside the Try block shows the message and leaves the grid as it was, but
    ''' the columns are still made read-only afterwards.
    ''' </summary>
    Sub data_record()
        filter()
        Try
            Call bukaDB()
            Dim da As New MySqlDataAdapter("select * from vwbarangjual2 " & aktif, konek)
            Dim dt As New DataTable
            da.Fill(dt)

            ' The quantity column is found by a case-insensitive match so that QtyK works whatever
            ' casing the view uses; if it is absent, the stock fallback is skipped.
            Dim qtyColumnName = ""
            For Each col As DataColumn In dt.Columns
                If col.ColumnName.Equals("QtyK", StringComparison.OrdinalIgnoreCase) Then
                    qtyColumnName = col.ColumnName
                    Exit For
                End If
            Next

            If dt.Columns.Contains("KodeBarang") AndAlso Not String.IsNullOrWhiteSpace(qtyColumnName) Then
                Dim stokMap As New Dictionary(Of String, Decimal)(StringComparer.OrdinalIgnoreCase)

                ' Nets every ledger movement per item code. For example, qty_in of 10 and 3 with
                ' qty_out of 5 gives a balance of 8; a null sum counts as 0.
                Using cmd As New MySqlCommand("SELECT kodebarang, SUM(COALESCE(qty_in,0)-COALESCE(qty_out,0)) AS qty_saldo FROM trstock_movement GROUP BY kodebarang", sqlConnection)
                    Using reader = cmd.ExecuteReader()
                        While reader.Read()
                            Dim kode = Convert.ToString(reader("kodebarang"))
                            Dim saldo As Decimal = 0D
                            If reader("qty_saldo") IsNot DBNull.Value Then
                                saldo = Convert.ToDecimal(reader("qty_saldo"))
                            End If
                            ' Rows with a blank code are left out of the map; a later duplicate
                            ' code would overwrite an earlier one.
                            If Not String.IsNullOrWhiteSpace(kode) Then
                                stokMap(kode) = saldo
                            End If
                        End While
                    End Using
                End Using

                For Each row As DataRow In dt.Rows
                    Dim kode = Convert.ToString(row("KodeBarang"))
                    If Not String.IsNullOrWhiteSpace(kode) Then
                        Dim qtyValue As Decimal = 0D
                        ' An unparseable QtyK leaves qtyValue at 0, so such rows also take the
                        ' ledger balance.
                        Decimal.TryParse(Convert.ToString(row(qtyColumnName)), qtyValue)
                        ' Only zero or negative view quantities are replaced; items with no ledger
                        ' entries keep their view value.
                        If qtyValue <= 0 AndAlso stokMap.ContainsKey(kode) Then
                            row(qtyColumnName) = stokMap(kode)
                        End If
                    End If
                Next
            End If

            GridControl1.DataSource = dt
            ' Columns 2, 5 and 7 are addressed by position, so they depend on the column order of
            ' vwbarangjual2.
            GridView1.Columns(2).Width = 300
            GridView1.Columns(7).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            GridView1.Columns(7).DisplayFormat.FormatString = "N2"

            GridView1.Columns(5).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            GridView1.Columns(5).DisplayFormat.FormatString = "N2"
            ' Menyembunyikan kolom HPP
            Dim hideColumnHPP As DevExpress.XtraGrid.Columns.GridColumn
            ' Each hide is guarded, so a view without that field is simply skipped.
            hideColumnHPP = GridView1.Columns.ColumnByFieldName("HPP")
            If hideColumnHPP IsNot Nothing Then
                hideColumnHPP.Visible = False
            End If

            ' Menyembunyikan kolom NamaSupplier
            Dim hideColumnNamaSupplier As DevExpress.XtraGrid.Columns.GridColumn
            hideColumnNamaSupplier = GridView1.Columns.ColumnByFieldName("NamaSupplier")
            If hideColumnNamaSupplier IsNot Nothing Then
                hideColumnNamaSupplier.Visible = False
            End If

            ' Menyembunyikan kolom Aktif
            Dim hideColumnAktif As DevExpress.XtraGrid.Columns.GridColumn
            hideColumnAktif = GridView1.Columns.ColumnByFieldName("Aktif")
            If hideColumnAktif IsNot Nothing Then
                hideColumnAktif.Visible = False
            End If

            ' Menyembunyikan kolom PPN
            Dim hideColumnPPN As DevExpress.XtraGrid.Columns.GridColumn
            hideColumnPPN = GridView1.Columns.ColumnByFieldName("PPN")
            If hideColumnPPN IsNot Nothing Then
                hideColumnPPN.Visible = False
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        Read_only()
    End Sub

    ''' <summary>
    ''' This handler is also bound to MyBase.Load, alongside FLISTBARANGJUAL_Load.
    ''' </summary>
    Private Sub FLISTBARANGBELI_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TerapkanTampilanTouch()
        data_record()
    End Sub

    Sub pilihan()
        ' Uses the focused row first and falls back to the first selected row. With no row at all
        ' it returns early and the list stays open.
        Dim row As DataRow = GridView1.GetDataRow(GridView1.FocusedRowHandle)

        If row Is Nothing Then
            Dim selectedRows As Integer() = GridView1.GetSelectedRows()
            If selectedRows IsNot Nothing AndAlso selectedRows.Length > 0 Then
                row = GridView1.GetDataRow(selectedRows(0))
            End If
        End If

        If row Is Nothing Then Exit Sub

        Dim targetForm As FKASIR = If(_referensiKasir, FKASIR)

        ' For SO and SI, kodebarang and PPN are shared values that the calling form reads once
        ' this list closes.
        If transaksi = "SO" Then
            kodebarang = Convert.ToString(row("KodeBarang"))
            PPN = Convert.ToString(row("PPN"))
            If FOrderPenjualanEdit.Visible Then
                ' A negative handle means no real row is focused, so a new row is added and its
                ' handle is taken for writing.
                Dim RowIndex = FOrderPenjualanEdit.GridView1.FocusedRowHandle
                If RowIndex < 0 Then
                    FOrderPenjualanEdit.GridView1.AddNewRow()
                    RowIndex = FOrderPenjualanEdit.GridView1.FocusedRowHandle
                End If
                FOrderPenjualanEdit.GridView1.SetRowCellValue(RowIndex, "KodeBarang", kodebarang)
                FOrderPenjualanEdit.GridView1.SetRowCellValue(RowIndex, FOrderPenjualanEdit.CLNamaBarang, kodebarang)
                FOrderPenjualanEdit.GridView1.FocusedRowHandle = RowIndex
            End If
        ElseIf transaksi = "SI" Then
            kodebarang = Convert.ToString(row("KodeBarang"))
            PPN = Convert.ToString(row("PPN"))

        ElseIf transaksi = "KASIR" Then
            kodebarang = Convert.ToString(row("KodeBarang"))
            ' The name label is filled first because IsiBonus and IsiTabel run only when it is
            ' non-empty.
            targetForm.LBLNAMBARANG.Text = Convert.ToString(row("NamaBarang")) 'hilangkan untuk mengetahui KodeBarang
            Dim barcodedata As String = Convert.ToString(row("Barcode"))
            ' The search box receives the barcode, or the item name when the barcode is blank.
            If String.IsNullOrWhiteSpace(barcodedata) Then
                targetForm.txtnmbarang.Text = Convert.ToString(row("NamaBarang"))
            Else
                targetForm.txtnmbarang.Text = barcodedata
            End If
            targetForm.cbosatuan.Text = Convert.ToString(row("Satuan"))
            ' HJ is shown without decimals; a null HJ would make Convert.ToDecimal throw.
            targetForm.txtharga.Text = Convert.ToDecimal(row("HJ")).ToString("N0")
            PPN = Convert.ToString(row("PPN"))
            targetForm.IsiData()
            targetForm.CekQty()
            If Not String.IsNullOrWhiteSpace(targetForm.LBLNAMBARANG.Text) Then
                targetForm.IsiBonus()
                targetForm.IsiTabel()
            End If
        End If

        ' Reached for every transaksi value, including unmatched ones, once a row was found.
        Close()
    End Sub

    Private Sub GridControl1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridControl1.DoubleClick
        ' Converts the screen mouse position into grid hit information, so that the row under the
        ' pointer becomes focused before selection.
        Dim xy As GridHitInfo = GridView1.CalcHitInfo(GridControl1.PointToClient(Control.MousePosition))

        If xy.InDataRow AndAlso xy.RowHandle >= 0 Then
            GridView1.FocusedRowHandle = xy.RowHandle
        End If

        ' Runs even when the click was not on a data row, and then acts on whatever row is already
        ' focused.
        pilihan()
    End Sub

    Private Sub GridView1_RowCellClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles GridView1.RowCellClick
        ' e.Clicks of 2 or more catches double-clicks that land on a cell.
        If e.Clicks >= 2 AndAlso e.RowHandle >= 0 Then
            GridView1.FocusedRowHandle = e.RowHandle
            pilihan()
        End If
    End Sub

    Private Sub GridControl1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles GridControl1.KeyPress
        ' Chr(13) is the Enter key.
        If e.KeyChar = Chr(13) Then
            pilihan()
        End If
    End Sub

    Private Sub FLISTBARANGJUAL_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' This handler also maximizes the window before applying the layout and loading the data.
        Me.WindowState = FormWindowState.Maximized
        TerapkanTampilanTouch()
        data_record()
    End Sub
End Class
