' Lists the sales orders for one chosen month and year from the vwsoheader view in GridView1, and
' lets the user add, edit, delete, print, turn an order into a sale, and save or restore the grid
' layout. The month combo and the year box drive the form: each change calls data_record to reload
' the rows, then CEKTUTUPBUKU to enable or disable edit and delete for that period. Both first
' call bulan(), which fills the int_bulan field they share. Database work uses sqlCommand,
' sqlReader and sqlConnection, which are declared outside this class. Each method therefore closes
' any reader still open, calls bukaDB, and closes the reader and calls TutupDB in Finally blocks.
' Footer sums are rebuilt after every layout restore, because saved templates are written without
' them.
Imports MySql.Data.MySqlClient
Imports System.Globalization
Imports DevExpress.Utils
Imports DevExpress.XtraGrid.Views.Base
Imports System.IO

Public Class FLISTORDERPENJUALAN

    ''' <summary>
    ''' Layout template in the application start folder: written by the BarButtonItem12 handler,
    ''' read on load and by the BarButtonItem13 handler.
    ''' </summary>
    Private ReadOnly filename As String = Path.Combine(Application.StartupPath, "listorderpenjualan.xml")
Public Sub button()
   ' Pairs each bar item with an action key under "ORDER PENJUALAN"; AccessControlHelper decides
   ' what each key allows.
   AccessControlHelper.ApplyButtonAccess( _
        "ORDER PENJUALAN", _
        New Dictionary(Of String, DevExpress.XtraBars.BarItem) From { _
            {"TAMBAH", BRTAMBAH}, _
            {"EDIT", bredit}, _
            {"HAPUS", brhapus}, _
            {"REPORT", BarButtonItem1} _
        })
End Sub

    Dim dttable As DataTable
    ''' <summary>
    ''' Month number shared by data_record and CEKTUTUPBUKU. It stays 0 until bulan() matches a
    ''' case, and it keeps its last value when the combo holds anything unmatched, such as an empty
    ''' value.
    ''' </summary>
    Dim int_bulan As Integer
    Public Sub bulan()
        Try
            ' Compares the combo value with the English abbreviations set on load, e.g. "MAR"
            ' gives 3 and "DEC" gives 12.
            Select Case CBOBULAN.EditValue
                Case "JAN" : int_bulan = 1
                Case "FEB" : int_bulan = 2
                Case "MAR" : int_bulan = 3
                Case "APR" : int_bulan = 4
                Case "MAY" : int_bulan = 5
                Case "JUN" : int_bulan = 6
                Case "JUL" : int_bulan = 7
                Case "AUG" : int_bulan = 8
                Case "SEP" : int_bulan = 9
                Case "OCT" : int_bulan = 10
                Case "NOV" : int_bulan = 11
                Case "DEC" : int_bulan = 12
            End Select
        Catch ex As Exception
            PopupHelper.Show("BULAN ERROR", "PERHATIAN", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Sub Read_only()
        ' Runs after each reload, so the columns built from the new DataTable are locked as well.
        For i As Integer = 0 To GridView1.Columns.Count - 1
            GridView1.Columns(i).OptionsColumn.AllowEdit = False
        Next
    End Sub

    Private Sub SetupFooter()
        Dim columns() As String = {"biaya", "subtotal", "pajak", "total"}

        GridView1.OptionsView.ShowFooter = True
        ' Group and column summaries are cleared before they are added, so repeated calls (on load
        ' and after a template save or restore) do not stack duplicate sums. Columns missing from
        ' the grid are skipped.
        GridView1.GroupSummary.Clear()

        For Each colName In columns
            Dim col = GridView1.Columns.ColumnByFieldName(colName)
            If col IsNot Nothing Then
                col.Summary.Clear()
                col.Summary.Add(DevExpress.Data.SummaryItemType.Sum, colName, "{0:n2}")

                ' Passing col puts each group's sum under that column in the group footer, besides
                ' the total footer added above.
                GridView1.GroupSummary.Add(DevExpress.Data.SummaryItemType.Sum, colName, col, "{0:n2}")
            End If
        Next
    End Sub

    Public Sub data_record()
        Call bulan()
        Try
            bukaDB()

            ' Keeps only rows whose TanggalCreated falls in int_bulan and the year in TXTTAHUN,
            ' newest first. For MAR and 2024 the filter becomes MONTH = '3' AND YEAR = '2024'. A
            ' non-numeric year makes CInt throw, and the Catch below shows that message.
            Dim da As New MySql.Data.MySqlClient.MySqlDataAdapter("select KodeSo, TanggalCreated, NamaPelanggan, Status, Biaya, Subtotal, Pajak, Total, TanggalEdit, catatan as keterangan FROM vwsoheader " _
             & "WHERE MONTH(TanggalCreated) = '" & int_bulan & "' AND YEAR(TanggalCreated) = '" & CInt(TXTTAHUN.EditValue) & "' order by TanggalCreated desc", konek)
            Dim dt As New DataTable
            da.Fill(dt)
            GridControl1.DataSource = dt
            ApplyGridHeaderCaps(GridView1)
            ' Each column is looked up before it is changed, so a column the query does not return
            ' is simply skipped.
            If GridView1.Columns("kodesi") IsNot Nothing Then
                GridView1.Columns("kodesi").Visible = False
            End If
            If GridView1.Columns("catatan") IsNot Nothing Then
                GridView1.Columns("catatan").Caption = "keterangan"
            End If
            If GridView1.Columns("keterangan") IsNot Nothing Then
                GridView1.Columns("keterangan").Caption = "keterangan"
            End If
            FormatTanggalColumns()
            ' Indexes 4 to 7 are Biaya, Subtotal, Pajak and Total, by their order in the select
            ' list. Reordering that list moves the N2 format onto other columns.
            GridView1.Columns(4).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            GridView1.Columns(4).DisplayFormat.FormatString = "N2"
            GridView1.Columns(5).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            GridView1.Columns(5).DisplayFormat.FormatString = "N2"
            GridView1.Columns(6).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            GridView1.Columns(6).DisplayFormat.FormatString = "N2"
            GridView1.Columns(7).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            GridView1.Columns(7).DisplayFormat.FormatString = "N2"
            GridView1.BestFitColumns()
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            ' Errors from closing are swallowed, so they cannot replace the message already shown.
            ' Read_only runs whether or not the load succeeded.
            Try
                TutupDB()
            Catch
            End Try
        End Try
        Call Read_only()
    End Sub

    Public Sub CEKTUTUPBUKU()
        Call bulan()
        Try
            ' A reader left open by an earlier call is closed first, because the connection can
            ' serve only one open reader at a time.
            If Not sqlReader Is Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
            bukaDB()
            sqlCommand.Connection = sqlConnection
            sqlCommand.CommandType = CommandType.Text
            ' Only closing rows not marked deleted (dlt = '0') count. The month is built into the
            ' text, and the year is passed as the string parameter @tahun.
            sqlCommand.CommandText = "select * from mstutupbuku where bulan = '" & int_bulan & "' and tahun = @tahun" &
           " and dlt = '0'"
            sqlCommand.Parameters.Clear()
            sqlCommand.Parameters.AddWithValue("@tahun", Convert.ToString(TXTTAHUN.EditValue))
            sqlReader = sqlCommand.ExecuteReader()
            ' Any matching row locks edit and delete for the period, and no match unlocks them.
            ' The loop only drains the rows, setting the same values on each pass.
            If sqlReader.HasRows Then
                Do While sqlReader.Read
                    bredit.Enabled = False
                    brhapus.Enabled = False
                Loop
            Else
                bredit.Enabled = True
                brhapus.Enabled = True
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            Try
                If Not sqlReader Is Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
            Catch
            End Try
            Try
                TutupDB()
            Catch
            End Try
        End Try
    End Sub

    Private Sub FLISTORDERPENJUALAN_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The context menu carries the KEPENJUALAN item that opens a sale from the focused order.
        GridControl1.ContextMenuStrip = ContextMenuStrip1
        ' The abbreviation uses the invariant culture, so it matches the English cases in bulan()
        ' whatever the regional settings. Setting these values raises the EditValueChanged handlers, which
        ' reload the grid and check the closed period.
        CBOBULAN.EditValue = UCase(Now.ToString("MMM", CultureInfo.InvariantCulture))
        TXTTAHUN.EditValue = Format(Now, "yyyy")
        ' Loads again even when neither assignment above raised a change event, for example when
        ' the values were already the same.
        Call data_record()
        Call button()

        If File.Exists(filename) Then
            ' The layout is restored after the data load, so it applies to the columns that now
            ' exist.
            GridControl1.MainView.RestoreLayoutFromXml(filename)
        End If
        GridView1.ShowFindPanel()

        ' The footer is added after the restore, because saved templates contain no summary items.
        SetupFooter()
    End Sub

    Private Sub BarButtonItem12_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BRTAMBAH.ItemClick
        ' An open edit form is closed first. If it is still visible afterwards, closing was
        ' refused and the click does nothing, leaving that form's content in place.
        If FOrderPenjualanEdit.Visible Then
            FOrderPenjualanEdit.Close()
            If FOrderPenjualanEdit.Visible Then
                Exit Sub
            End If
        End If
        With FOrderPenjualanEdit
            .statusorderpenjualan = "NEW"
            .txtkodepo.Text = ""
            .MdiParent = Form1
            .Show()
            .Focus()
            ' kodeotomatis is called only after the form is shown with status NEW and an empty
            ' code.
            .kodeotomatis()
        End With
    End Sub

    Public Sub hapustrhistori()
        Try
            If Not sqlReader Is Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
            bukaDB()
            ' Logs the deletion to xyz with the user code and name from Form1's captions,
            ' jumlahedit 0 and the current time as text.
            sqlCommand = New MySqlCommand("insert xyz (kodepengguna, namapengguna, kodetransaksi, status, jumlahedit, tanggal) values" _
         & "(@kodepengguna, @namapengguna, @kodetransaksi, @status, 0, @tanggal)", sqlConnection)
            sqlCommand.Parameters.AddWithValue("@kodepengguna", Form1.KODE.Caption)
            sqlCommand.Parameters.AddWithValue("@namapengguna", Form1.NAMA.Caption)
            ' GetFocusedDataRow(0) indexes the focused row, so item 0 is KodeSo and item 1 is
            ' TanggalCreated. The status then reads "HAPUS ORDER PENJUALAN-" followed by that
            ' date's text. This works only while the deleted row is still focused, so it must run
            ' before data_record reloads.
            sqlCommand.Parameters.AddWithValue("@kodetransaksi", GridView1.GetFocusedDataRow(0).ToString)
            sqlCommand.Parameters.AddWithValue("@status", "HAPUS ORDER PENJUALAN-" & GridView1.GetFocusedDataRow(1).ToString)
            sqlCommand.Parameters.AddWithValue("@tanggal", Format(Now, "yyyy-MM-dd HH:mm:ss"))
            sqlReader = sqlCommand.ExecuteReader()
            sqlReader.Read()
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            Try
                If Not sqlReader Is Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
            Catch
            End Try
            Try
                TutupDB()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Header and detail are deleted in separate statements. An error in the header delete is shown
    ''' and stops the rest. After the detail delete, the history entry and the reload follow either way.
    ''' </summary>
    Private Sub BarButtonItem14_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles brhapus.ItemClick
        ' With no focused row there is no kodeso to delete.
        If GridView1.GetFocusedDataRow() Is Nothing Then Exit Sub
        If CStr(MsgBox("Apakah SO " & GridView1.GetFocusedDataRow("kodeso") & " Akan dihapus?", vbYesNo)) = vbYes Then
            '----------------- DELETE HEADER
            Try
                If Not sqlReader Is Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
                bukaDB()
                sqlCommand = New MySqlCommand("delete from trsoheader where kodeso = @kodeso", sqlConnection)
                ' The grid is not reloaded between the two deletes, so both use the same focused
                ' kodeso.
                sqlCommand.Parameters.AddWithValue("@kodeso", GridView1.GetFocusedDataRow("kodeso"))
                sqlReader = sqlCommand.ExecuteReader()
                sqlReader.Read()
            Catch ex As Exception
                MsgBox(ex.ToString)
                Try
                    If Not sqlReader Is Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
                Catch
                End Try
                Try
                    TutupDB()
                Catch
                End Try
                ' After a failed header delete, the detail delete, the history entry and the
                ' reload are all skipped.
                Exit Sub
            Finally
                Try
                    If Not sqlReader Is Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
                Catch
                End Try
            End Try
            '----------------- DELETE DETAIL
            Try
                ' The header step's Finally closed only the reader, so this step calls bukaDB
                ' again and closes with TutupDB.
                bukaDB()
                sqlCommand = New MySqlCommand("delete from trsodetail where kodeso = @kodeso", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@kodeso", GridView1.GetFocusedDataRow("kodeso"))
                sqlReader = sqlCommand.ExecuteReader()
                sqlReader.Read()
            Catch ex As Exception
                MsgBox(ex.ToString)
            Finally
                Try
                    If Not sqlReader Is Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
                Catch
                End Try
                Try
                    TutupDB()
                Catch
                End Try
            End Try
            ' The history entry is written before the reload, while the focused row still holds
            ' the deleted order's values.
            Call hapustrhistori()
            Call data_record()
        End If
    End Sub

    Private Sub BarButtonItem15_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem15.ItemClick
        If CStr(MsgBox("Yakin Ingin Keluar Dari List Order Penjualan?", vbYesNo, "Exit")) = vbYes Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Reloads first, then sets edit and delete for the newly chosen period; the year handler below
    ''' follows the same order.
    ''' </summary>
    Private Sub CBOBULAN_EditValueChanged(sender As Object, e As EventArgs) Handles CBOBULAN.EditValueChanged
        Call data_record()
        CEKTUTUPBUKU()
    End Sub

    Private Sub TXTTAHUN_EditValueChanged(sender As Object, e As EventArgs) Handles TXTTAHUN.EditValueChanged
        Call data_record()
        CEKTUTUPBUKU()
    End Sub

    Private Sub BarButtonItem1_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem1.ItemClick
        ' Previews the grid as it is currently shown, with its filters, layout and footer sums.
        GridControl1.ShowRibbonPrintPreview()
    End Sub

    Private Sub KEPENJUALANToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles KEPENJUALANToolStripMenuItem.Click
        Dim selectedRow As DataRow = GridView1.GetFocusedDataRow()

        If selectedRow Is Nothing Then
            MsgBox("Pilih data order penjualan terlebih dahulu.")
            Exit Sub
        End If

        ' An empty or whitespace kodeso stops the conversion, as does no focused row.
        Dim kodeSo As String = Convert.ToString(selectedRow("kodeso"))
        If String.IsNullOrWhiteSpace(kodeSo) Then
            MsgBox("Kode SO tidak valid.")
            Exit Sub
        End If
        If FPenjualanEdit.Visible Then
            FPenjualanEdit.Close()
            If FPenjualanEdit.Visible Then
                Exit Sub
            End If
        End If
        With FPenjualanEdit
            ' The sale form opens as NEW with the order code in kodeso. kodeotomatis runs before
            ' data_record_SO, and both run after Show.
            .statuspembelian = "NEW"
            .txtkodepo.Text = ""
            .kodeso = kodeSo
            .MdiParent = Form1
            .Show()
            .Focus()
            .kodeotomatis()
            .data_record_SO()
        End With
    End Sub

    Private Sub BarButtonItem13_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles bredit.ItemClick
        Dim selectedRow As DataRow = GridView1.GetFocusedDataRow()

        If selectedRow Is Nothing Then Exit Sub
        ' The lock check runs only when the row's table has a tutup column; then a value of "1"
        ' blocks editing.
        If selectedRow.Table IsNot Nothing AndAlso selectedRow.Table.Columns.Contains("tutup") Then
            If Convert.ToString(selectedRow("tutup")) = "1" Then
                MsgBox("Dokumen sudah dikunci dan tidak dapat diedit.")
                Exit Sub
            End If
        End If

        Dim kodeSo As String = Convert.ToString(selectedRow("kodeso"))

        If String.IsNullOrWhiteSpace(kodeSo) Then Exit Sub
        If FOrderPenjualanEdit.Visible Then
            FOrderPenjualanEdit.Close()
            If FOrderPenjualanEdit.Visible Then
                Exit Sub
            End If
        End If

        With FOrderPenjualanEdit
            .statusorderpenjualan = "EDIT"
            ' The order code is placed in txtkodepo before data_record is called on the edit form.
            .txtkodepo.Text = kodeSo
            .MdiParent = Form1
            .Show()
            .Focus()
            .data_record()
        End With
    End Sub

    Private Sub CBOBULAN_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles CBOBULAN.ItemClick

    End Sub

    Private Sub FormatTanggalColumns()
        For i As Integer = 0 To GridView1.Columns.Count - 1
            Dim col As DevExpress.XtraGrid.Columns.GridColumn = GridView1.Columns(i)
            Dim fieldName As String = col.FieldName

            ' Any field whose name contains "tanggal", in any case, e.g. TanggalCreated and
            ' TanggalEdit, is formatted as dd/MM/yyyy.
            If Not String.IsNullOrEmpty(fieldName) AndAlso fieldName.ToLower().Contains("tanggal") Then
                col.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
                col.DisplayFormat.FormatString = "dd/MM/yyyy"
            End If
        Next
    End Sub

    Private Sub GridView1_CustomColumnDisplayText(sender As Object, e As DevExpress.XtraGrid.Views.Base.CustomColumnDisplayTextEventArgs) Handles GridView1.CustomColumnDisplayText
        If e.Column IsNot Nothing AndAlso Not String.IsNullOrEmpty(e.Column.FieldName) Then
            Dim fieldName As String = e.Column.FieldName.ToLower()
            ' Handles date values at display time, including ones that arrive as text. Nulls and
            ' DBNull keep the grid's default text.
            If fieldName.Contains("tanggal") AndAlso e.Value IsNot Nothing AndAlso Not IsDBNull(e.Value) Then
                If TypeOf e.Value Is DateTime Then
                    e.DisplayText = CDate(e.Value).ToString("dd/MM/yyyy")
                Else
                    Dim displayVal As String = e.Value.ToString()
                    Dim parsedDate As DateTime
                    Dim formats() As String = {"MM/dd/yyyy HH:mm:ss", "MM/dd/yyyy", "yyyy-MM-dd HH:mm:ss", "yyyy-MM-dd", "dd/MM/yyyy HH:mm:ss", "dd/MM/yyyy"}

                    ' The exact formats are tried first with the invariant culture, so text like
                    ' 03/05/yyyy matches MM/dd/yyyy before dd/MM/yyyy and is read month first.
                    ' Otherwise a general parse with the id-ID culture is tried. If both fail, the
                    ' original text is shown.
                    If DateTime.TryParseExact(displayVal, formats, CultureInfo.InvariantCulture, DateTimeStyles.None, parsedDate) OrElse
                        DateTime.TryParse(displayVal, New CultureInfo("id-ID"), DateTimeStyles.None, parsedDate) Then

                        e.DisplayText = parsedDate.ToString("dd/MM/yyyy")
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub BarButtonItem12Template_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem12.ItemClick
        Dim columns() As String = {"biaya", "subtotal", "pajak", "total"}

        ' Footer sums and group sums are removed before saving, so the XML holds no summary items.
        ' SetupFooter then adds them back for the current view.
        GridView1.GroupSummary.Clear()

        For Each colName In columns
            Dim col = GridView1.Columns.ColumnByFieldName(colName)
            If col IsNot Nothing Then
                col.Summary.Clear()
            End If
        Next
        GridView1.OptionsView.ShowFooter = False
        ' Overwrites any earlier template at filename.
        GridControl1.MainView.SaveLayoutToXml(filename)
        SetupFooter()
    End Sub

    Private Sub BarButtonItem13Template_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem13.ItemClick
        If File.Exists(filename) Then
            ' The restored layout holds no footer sums, so SetupFooter adds them back. Without a
            ' saved file, only a popup is shown.
            GridControl1.MainView.RestoreLayoutFromXml(filename)
            SetupFooter()
        Else
            PopupHelper.Show("Template belum tersimpan.")
        End If
    End Sub
End Class
