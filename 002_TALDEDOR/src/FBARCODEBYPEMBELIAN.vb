''' <summary>
''' Lets the user pick a purchase invoice from the current month and builds barcode labels for the
''' purchased items whose barcode starts with B. On load the grid lists every such item bought this
''' month and the invoice lookup is filled. The reload button narrows the grid to the chosen
''' invoice, and only the qty column can be edited. The print handler rebuilds the mscetakbarcode
''' table from the grid: first placeholder rows for the SpinEdit count, then one row per label,
''' numbered consecutively in kode. It then opens the print preview form and closes this one. Each
''' database step opens the connection with bukadb and closes it with TutupDB in a Finally block.
''' </summary>
Public Class FBARCODEBYPEMBELIAN
    ''' <summary>
    ''' Filled from the focused row of FPREVIEWDATABARANG when printing; the label rows themselves
    ''' take their values from this form's grid.
    ''' </summary>
    Dim namabarang As String
    Dim hargajual As Decimal
    ''' <summary>
    ''' Label total, the grid's qty sum plus the placeholder count, set by the print handlers.
    ''' </summary>
    Dim jumlahbarcode As Integer = 0
    ''' <summary>
    ''' Loads this month's purchase invoices into LookUpEdit1 and selects the first one.
    ''' </summary>
    Sub isikodepembelian()
        Dim dt As New DataTable
        Try
            bukadb()
            ds = New DataSet
            ' The month comes from the client clock as two digits and the year from a parameter,
            ' so only invoices in the current calendar month are listed; MySQL FORMAT shows total
            ' with no decimals.
            tabel = "select kodepi, tanggalfaktur, namasupplier, format(total,0) as total from vwpiheader where month(tanggalfaktur) = '" + Format(Now, "MM") + "' and year(tanggalfaktur) = @tahun"
            Using da As New MySql.Data.MySqlClient.MySqlDataAdapter(tabel, sqlConnection)
                da.SelectCommand.Parameters.AddWithValue("@tahun", Now.Year)
                da.Fill(dt)
            End Using
            With LookUpEdit1
                .Properties.DataSource = Nothing
                .Properties.DataSource = dt
                ' Column 0 is kodepi, so the edit's value and its display text are both the
                ' invoice code, while type-ahead searching uses column 1, the invoice date.
                .Properties.ValueMember = dt.Columns(0).ColumnName
                .Properties.DisplayMember = dt.Columns(0).ColumnName
                .Properties.AutoSearchColumnIndex = 1
                .Properties.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup
                .Properties.BestFit()
            End With
            ' Selecting index 0 gives the reload button an invoice to read right after the form
            ' opens.
            LookUpEdit1.ItemIndex = 0
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            Try
                ' Errors while closing are swallowed so they cannot replace the load error already
                ' shown.
                TutupDB()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Shows every B-prefixed barcode from invoices dated in the current month, then fills the
    ''' invoice lookup and adds the qty totals.
    ''' </summary>
    Private Sub FBARCODEBYPEMBELIAN_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim da As MySql.Data.MySqlClient.MySqlDataAdapter
        Dim dt As DataTable
        Try
            bukadb()
            ' Here the month window is computed by the server with current_date, while
            ' isikodepembelian uses the client clock.
            da = New MySql.Data.MySqlClient.MySqlDataAdapter("select kodebarang, barcode, namabarang, hj, qty from vwlistbarcodesesuaipembelian where left(barcode, 1) = 'B' and month(tanggalfaktur) = month(current_date()) and year(tanggalfaktur) = year(current_date())", konek)
            dt = New DataTable
            da.Fill(dt)
            GridControl1.DataSource = dt

            With GridView1
                ' Column indexes follow the select list: 0 kodebarang, 1 barcode, 2 namabarang, 3
                ' hj, 4 qty.
                .Columns(1).Width = 300
                .Columns(3).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                .Columns(3).DisplayFormat.FormatString = "N2"
                .Columns(0).OptionsColumn.AllowEdit = False
                .Columns(1).OptionsColumn.AllowEdit = False
                .Columns(2).OptionsColumn.AllowEdit = False
                .Columns(3).OptionsColumn.AllowEdit = False
                ' qty is the only editable column, so the user can change how many labels each
                ' item gets, and the print loop reads these edited values.
                .Columns(4).OptionsColumn.AllowEdit = True
            End With
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            Try
                TutupDB()
            Catch
            End Try
        End Try

        ' Called after TutupDB because isikodepembelian opens and closes the connection itself.
        isikodepembelian()

        ' 1. Beri Total di Pojok Kanan Bawah (Bottom Row)
        With GridView1
            ' The footer sum added below is Summary(0) of column 4, which the print handlers read
            ' for jumlahbarcode, so it must exist before printing.
            .OptionsView.ShowFooter = True

            ' Menjumlahkan sekaligus pada GridView
            ' Grand total pada GridView (Bottom Row)
            .Columns(4).Summary.Add(DevExpress.Data.SummaryItemType.Sum, "qty", "{0:n2}")

            ' Sub-Total per Group
            .GroupSummary.Add(DevExpress.Data.SummaryItemType.Sum, "qty", .Columns(4), "{0:n2}")
        End With
    End Sub


    ''' <summary>
    ''' Same reload as SimpleButton1_Click, listing the B-prefixed items of the invoice selected in
    ''' LookUpEdit1.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs)
        Dim dt As DataTable
        Dim da As MySql.Data.MySqlClient.MySqlDataAdapter
        Try
            bukadb()
            da = New MySql.Data.MySqlClient.MySqlDataAdapter("select kodebarang, barcode, namabarang, hj, qty from vwlistbarcodesesuaipembelian where kodepi = @kodepi and left(barcode, 1) = 'B'", konek)
            da.SelectCommand.Parameters.AddWithValue("@kodepi", LookUpEdit1.GetColumnValue("kodepi").ToString)
            dt = New DataTable
            da.Fill(dt)
            GridControl1.DataSource = dt

            With GridView1
                .Columns(1).Width = 300
                .Columns(3).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                .Columns(3).DisplayFormat.FormatString = "N2"
                .Columns(0).OptionsColumn.AllowEdit = False
                .Columns(1).OptionsColumn.AllowEdit = False
                .Columns(2).OptionsColumn.AllowEdit = False
                .Columns(3).OptionsColumn.AllowEdit = False
                .Columns(4).OptionsColumn.AllowEdit = True
            End With
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            Try
                TutupDB()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Same label-building steps as SimpleButton2_Click.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs)
        Dim berhasil As Boolean = False
        Try
            jumlahbarcode = CDec(GridView1.Columns(4).Summary(0).SummaryValue) + SpinEdit1.Value
            kodebarang = Microsoft.VisualBasic.Left(FPREVIEWDATABARANG.GridView1.GetFocusedDataRow()("barcode"), 7)
            namabarang = FPREVIEWDATABARANG.GridView1.GetFocusedDataRow()("namabarang").ToString
            hargajual = FPREVIEWDATABARANG.GridView1.GetFocusedDataRow()("hj").ToString

            bukadb()
            Using cmds As New MySql.Data.MySqlClient.MySqlCommand("delete from mscetakbarcode", sqlConnection)
                With cmds
                    .ExecuteNonQuery()
                End With
            End Using
            For i As Integer = 1 To SpinEdit1.Value
                Using cmdj As New MySql.Data.MySqlClient.MySqlCommand("insert into mscetakbarcode(kode, barcode, namabarang, hargajual, dlt) values( '" & i & "','1','1','1', 1)", sqlConnection)
                    With cmdj
                        .ExecuteNonQuery()
                    End With
                End Using
            Next
            For i As Integer = 0 To GridView1.RowCount - 1 Step 1
                ' a and b have no initializer, so in VB.NET they keep their values between passes:
                ' a is the running qty total through row i, b the total through row i-1.
                Dim a As Double
                Dim b As Double
                a += GridView1.GetRowCellValue(i, "qty") 'baris ke-1
                b += GridView1.GetRowCellValue(i - 1, "qty") 'baris ke-0
                ' Row i takes kode b+1+N through a+N, where N is SpinEdit1.Value, so each row gets
                ' qty consecutive numbers after the placeholders and earlier rows.
                Dim kodeAwal As Double = (b + 1) + SpinEdit1.Value
                For j As Double = kodeAwal To a + SpinEdit1.Value Step 1
                    Using cmdj As New MySql.Data.MySqlClient.MySqlCommand("insert into mscetakbarcode(kode, barcode, namabarang, hargajual, dlt) values(@kode, @barcode, @namabarang, @hargajual, 0)", sqlConnection)
                        With cmdj
                            .Parameters.AddWithValue("@kode", CStr(j))
                            .Parameters.AddWithValue("@barcode", GridView1.GetRowCellValue(i, "barcode") & "")
                            .Parameters.AddWithValue("@namabarang", GridView1.GetRowCellValue(i, "namabarang") & "")
                            .Parameters.AddWithValue("@hargajual", CDec(GridView1.GetRowCellValue(i, "hj")))
                            .ExecuteNonQuery()
                        End With
                    End Using
                Next
            Next
            berhasil = True
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            Try
                TutupDB()
            Catch
            End Try
        End Try
        If berhasil = True Then
            FPREVIEWCETAKBARCODE2.ShowDialog()
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Reloads the grid with the B-prefixed items of the invoice chosen in LookUpEdit1, with no
    ''' date filter, replacing the month-wide list shown on load.
    ''' </summary>
    Private Sub SimpleButton1_Click(sender As Object, e As EventArgs) Handles SimpleButton1.Click
        Dim dt As DataTable
        Dim da As MySql.Data.MySqlClient.MySqlDataAdapter
        Try
            bukadb()
            da = New MySql.Data.MySqlClient.MySqlDataAdapter("select kodebarang, barcode, namabarang, hj, qty from vwlistbarcodesesuaipembelian where kodepi = @kodepi and left(barcode, 1) = 'B'", konek)
            da.SelectCommand.Parameters.AddWithValue("@kodepi", LookUpEdit1.GetColumnValue("kodepi").ToString)
            dt = New DataTable
            da.Fill(dt)
            ' Binding a new table discards any qty edits made in the previous grid.
            GridControl1.DataSource = dt

            With GridView1
                .Columns(1).Width = 300
                .Columns(3).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                .Columns(3).DisplayFormat.FormatString = "N2"
                .Columns(0).OptionsColumn.AllowEdit = False
                .Columns(1).OptionsColumn.AllowEdit = False
                .Columns(2).OptionsColumn.AllowEdit = False
                .Columns(3).OptionsColumn.AllowEdit = False
                .Columns(4).OptionsColumn.AllowEdit = True
            End With
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            Try
                TutupDB()
            Catch
            End Try
        End Try
    End Sub

    Private Sub SimpleButton2_Click(sender As Object, e As EventArgs) Handles SimpleButton2.Click
        Dim berhasil As Boolean = False
        Try
            ' jumlahbarcode counts every label row; for example, qty totalling 5 with 2
            ' placeholders gives 7.
            jumlahbarcode = CDec(GridView1.Columns(4).Summary(0).SummaryValue) + SpinEdit1.Value
            ' Left keeps the first 7 characters of the barcode in the focused row of
            ' FPREVIEWDATABARANG; if that form has no focused row, the indexing fails and the
            ' Catch stops the whole print.
            kodebarang = Microsoft.VisualBasic.Left(FPREVIEWDATABARANG.GridView1.GetFocusedDataRow()("barcode"), 7)
            namabarang = FPREVIEWDATABARANG.GridView1.GetFocusedDataRow()("namabarang").ToString
            hargajual = FPREVIEWDATABARANG.GridView1.GetFocusedDataRow()("hj").ToString

            bukadb()
            ' The table is emptied first so the preview shows only this run's labels.
            Using cmds As New MySql.Data.MySqlClient.MySqlCommand("delete from mscetakbarcode", sqlConnection)
                With cmds
                    .ExecuteNonQuery()
                End With
            End Using
            ' Placeholder rows take kode 1 to N with dummy text '1' and dlt = 1, while real labels
            ' use dlt = 0; a SpinEdit value of 0 writes none.
            For i As Integer = 1 To SpinEdit1.Value
                Using cmdj As New MySql.Data.MySqlClient.MySqlCommand("insert into mscetakbarcode(kode, barcode, namabarang, hargajual, dlt) values( '" & i & "','1','1','1', 1)", sqlConnection)
                    With cmdj
                        .ExecuteNonQuery()
                    End With
                End Using
            Next
            ' Rows are handled in the grid's current order, so sorting the grid changes which kode
            ' numbers each item gets.
            For i As Integer = 0 To GridView1.RowCount - 1 Step 1
                ' Declared without initializers, these keep their running totals from the previous
                ' pass instead of resetting to zero.
                Dim a As Double
                Dim b As Double
                a += GridView1.GetRowCellValue(i, "qty") 'baris ke-1
                b += GridView1.GetRowCellValue(i - 1, "qty") 'baris ke-0
                ' For example, with SpinEdit1 = 2 and qty 3 then 2, the placeholders take kode
                ' 1-2. Row 0 then gets kode 3-5 (kodeAwal 3, end 5), and row 1 gets kode 6-7 (b = 3, a
                ' = 5).
                Dim kodeAwal As Double = (b + 1) + SpinEdit1.Value
                ' The range is inclusive, so a row with qty 0 has a start above its end and gets
                ' no labels.
                For j As Double = kodeAwal To a + SpinEdit1.Value Step 1
                    Using cmdj As New MySql.Data.MySqlClient.MySqlCommand("insert into mscetakbarcode(kode, barcode, namabarang, hargajual, dlt) values(@kode, @barcode, @namabarang, @hargajual, 0)", sqlConnection)
                        With cmdj
                            .Parameters.AddWithValue("@kode", CStr(j))
                            .Parameters.AddWithValue("@barcode", GridView1.GetRowCellValue(i, "barcode") & "")
                            .Parameters.AddWithValue("@namabarang", GridView1.GetRowCellValue(i, "namabarang") & "")
                            ' A price that CDec cannot convert throws here, and the rows already
                            ' inserted stay in the table because no transaction wraps the loop.
                            .Parameters.AddWithValue("@hargajual", CDec(GridView1.GetRowCellValue(i, "hj")))
                            .ExecuteNonQuery()
                        End With
                    End Using
                Next
            Next
            berhasil = True
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            Try
                TutupDB()
            Catch
            End Try
        End Try
        ' The preview opens only if every insert succeeded, and this form closes once the modal
        ' preview is dismissed.
        If berhasil = True Then
            FPREVIEWCETAKBARCODE2.ShowDialog()
            Me.Close()
        End If
    End Sub
End Class
