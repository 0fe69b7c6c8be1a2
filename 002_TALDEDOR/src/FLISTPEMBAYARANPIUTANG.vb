' Lists payment headers from trshheader for one chosen month and year, and routes the focused row
' to the add, edit, delete-confirmation and print forms. A change to the month or year runs bulan
' to turn the month abbreviation into int_bulan, reloads the grid in data_record2, then runs
' CEKTUTUPBUKU, which turns edit and delete off when a matching mstutupbuku row exists. int_bulan
' is shared state, so bulan must run before either query is built. The grid layout can be saved to
' and restored from an XML file, and SetupFooter rebuilds the Subtotal, Potongan and Bayar sums
' after each save or restore.
Imports System.Globalization
Imports System.IO
Imports DevExpress.Data
Imports DevExpress.Utils
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports MySql.Data.MySqlClient

Public Class FLISTPEMBAYARANPIUTANG
    ''' <summary>
    ''' Layout template file in the application's startup folder, used by Load and both template
    ''' buttons.
    ''' </summary>
    Private ReadOnly filename As String = Path.Combine(Application.StartupPath, "listpembayaranpiutang.xml")
    Sub button()
        ' The permission group name plus a map from action keys to the bar items they govern is
        ' handed to the shared access helper.
        AccessControlHelper.ApplyButtonAccess("PEMBAYARAN PENJUALAN", New Dictionary(Of String, DevExpress.XtraBars.BarItem) From {
        {"TAMBAH", BRTAMBAH},
        {"EDIT", bredit},
        {"HAPUS", brhapus},
        {"REPORT", BarButtonItem1}
    })
    End Sub
    Dim dttable As DataTable
    ''' <summary>
    ''' Set only by bulan; when CBOBULAN holds none of the twelve abbreviations, the value stays as
    ''' it was (0 before the first match).
    ''' </summary>
    Dim int_bulan As Integer

    ''' <summary>
    ''' The abbreviations match what Load writes, the invariant-culture "MMM" text upper-cased, so
    ''' "MAR" gives 3.
    ''' </summary>
    Sub bulan()
        Try
            Select Case CBOBULAN.EditValue
                Case "JAN"
                    int_bulan = 1
                Case "FEB"
                    int_bulan = 2
                Case "MAR"
                    int_bulan = 3
                Case "APR"
                    int_bulan = 4
                Case "MAY"
                    int_bulan = 5
                Case "JUN"
                    int_bulan = 6
                Case "JUL"
                    int_bulan = 7
                Case "AUG"
                    int_bulan = 8
                Case "SEP"
                    int_bulan = 9
                Case "OCT"
                    int_bulan = 10
                Case "NOV"
                    int_bulan = 11
                Case "DEC"
                    int_bulan = 12
            End Select
        Catch ex As Exception
            PopupHelper.Show("BULAN ERROR", "PERHATIAN", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Runs at the end of data_record2, even after a failed load, so it locks whatever columns the
    ''' grid holds after each reload.
    ''' </summary>
    Sub Read_only()
        Dim j As Integer
        For j = 0 To GridView1.Columns.Count - 1
            GridView1.Columns(j).OptionsColumn.AllowEdit = False
        Next
    End Sub

    ''' <summary>
    ''' Missing columns are skipped. GroupSummary and each column summary are cleared first, so
    ''' repeated calls never stack duplicate totals.
    ''' </summary>
    Private Sub SetupFooter()
        Dim columnsToSummarize As String() = {"Subtotal", "Potongan", "Bayar"}
        GridView1.OptionsView.ShowFooter = True
        GridView1.GroupSummary.Clear()
        For Each fieldName As String In columnsToSummarize
            Dim col As GridColumn = GridView1.Columns.ColumnByFieldName(fieldName)
            If col IsNot Nothing Then
                col.Summary.Clear()
                col.Summary.Add(SummaryItemType.Sum, fieldName, "{0:n2}")
                GridView1.GroupSummary.Add(SummaryItemType.Sum, fieldName, col, "{0:n2}")
            End If
        Next
    End Sub

    Sub data_record()
        data_record2()
    End Sub

    Sub data_record2()
        Call bulan()
        Try
            bukaDB()
            ' dlt = '0' hides rows flagged as deleted, which the clear-cache item later removes
            ' for good; newest dates come first. If the year text is not numeric, CInt throws and
            ' the Catch shows the message, leaving the grid unchanged.
            Dim da_sales As New MySqlDataAdapter("select KodeSh, Tanggal, TanggalCreated, TanggalEdit, Subtotal, Potongan, Bayar, collector, keterangan, koderute FROM trshheader where MONTH(Tanggal) = '" & int_bulan & "' AND YEAR(Tanggal) = '" & CInt(TXTTAHUN.EditValue) & "' and dlt = '0' order by Tanggal desc", konek)
            Dim dt_sales As New DataTable
            da_sales.Fill(dt_sales)
            GridControl1.DataSource = dt_sales
            Call ApplyGridHeaderCaps(Me.GridView1)
            Call FormatTanggalColumns()
            ' These lines assume the three numeric columns exist; if one is missing, the exception
            ' skips the rest of the formatting and BestFitColumns.
            GridView1.Columns("Subtotal").DisplayFormat.FormatType = FormatType.Numeric
            GridView1.Columns("Subtotal").DisplayFormat.FormatString = "N2"
            GridView1.Columns("Potongan").DisplayFormat.FormatType = FormatType.Numeric
            GridView1.Columns("Potongan").DisplayFormat.FormatString = "N2"
            GridView1.Columns("Bayar").DisplayFormat.FormatType = FormatType.Numeric
            GridView1.Columns("Bayar").DisplayFormat.FormatString = "N2"
            GridView1.BestFitColumns()
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            If sqlReader IsNot Nothing Then If Not sqlReader.IsClosed Then sqlReader.Close()
            tutupDB()
        End Try
        Call Read_only()
    End Sub

    ''' <summary>
    ''' Any non-deleted mstutupbuku row for the chosen month and year disables edit and delete; no
    ''' row enables them. If the query fails, the buttons keep their previous state.
    ''' </summary>
    Sub CEKTUTUPBUKU()
        Call bulan()
        Try
            ' The shared reader is closed before the shared command is reused, since a reader left
            ' open on the connection would block the new query.
            If sqlReader IsNot Nothing Then If Not sqlReader.IsClosed Then sqlReader.Close()
            bukaDB()
            sqlCommand.Connection = sqlConnection
            sqlCommand.CommandType = CommandType.Text
            sqlCommand.CommandText = "select * from mstutupbuku where bulan = '" & int_bulan & "' and tahun = @tahun and dlt = '0'"
            ' The command object is shared, so parameters left over from an earlier query are
            ' removed before @tahun is added.
            sqlCommand.Parameters.Clear()
            sqlCommand.Parameters.AddWithValue("@tahun", Convert.ToString(TXTTAHUN.EditValue))
            sqlReader = sqlCommand.ExecuteReader
            If sqlReader.HasRows Then
                ' Each row sets the same two flags, so one matching row is enough to lock the
                ' period.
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
            If sqlReader IsNot Nothing Then If Not sqlReader.IsClosed Then sqlReader.Close()
            Call tutupDB()
        End Try
    End Sub

    Private Sub FLISTPEMBAYARANPIUTANG_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CBOBULAN.EditValue = UCase(Now.ToString("MMM", CultureInfo.InvariantCulture))
        TXTTAHUN.EditValue = Format(Now, "yyyy")
        Me.GridControl1.ContextMenuStrip = ContextMenuStrip1
        Call data_record2()
        Call button()

        ' Restoring after the data load applies the saved column settings to the loaded columns.
        ' The saved file holds no totals, so SetupFooter adds them afterwards.
        If File.Exists(filename) Then
            GridControl1.MainView.RestoreLayoutFromXml(filename)
        End If
        SetupFooter()
    End Sub

    Private Sub BarButtonItem12_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BRTAMBAH.ItemClick
        ' An open edit form is closed first; if it stays visible because the close was cancelled,
        ' the handler stops so that form's data is not overwritten.
        If FPembayaranPiutangEdit.Visible = True Then
            FPembayaranPiutangEdit.Close()
            If FPembayaranPiutangEdit.Visible = True Then Exit Sub
        End If
        With FPembayaranPiutangEdit
            ' The status is set before Show, and kodeotomatis runs only after the form is shown.
            .statuspembayaranpiutang = "NEW"
            .MdiParent = Form1
            .Show()
            .Focus()
            .kodeotomatis()
        End With
    End Sub

    Private Sub BarButtonItem15_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem15.ItemClick
        If MsgBox("Yakin Ingin Keluar Dari List Pembayaran Piutang?", vbYesNo, "Exit") = MsgBoxResult.Yes Then Me.Close()
    End Sub

    Private Sub BarButtonItem1_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem1.ItemClick
        GridControl1.ShowRibbonPrintPreview()
    End Sub

    Private Sub BarButtonItem14_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles brhapus.ItemClick
        ' The key is tried as "KodeSh", then "kodesh", then read from the focused DataRow; only if
        ' all three are empty is the user asked to select a row.
        Dim kodeValue As Object = GridView1.GetFocusedRowCellValue("KodeSh")
        If kodeValue Is Nothing OrElse IsDBNull(kodeValue) Then
            kodeValue = GridView1.GetFocusedRowCellValue("kodesh")
        End If
        If kodeValue Is Nothing OrElse IsDBNull(kodeValue) Then
            Dim row = TryCast(GridView1.GetFocusedDataRow(), DataRow)
            If row IsNot Nothing Then kodeValue = row("KodeSh")
        End If
        If kodeValue Is Nothing OrElse IsDBNull(kodeValue) Then
            MsgBox("Pilih data pembayaran piutang yang akan dihapus.")
            Return
        End If

        Dim tanggalValue As Object = GridView1.GetFocusedRowCellValue("Tanggal")
        If tanggalValue Is Nothing OrElse IsDBNull(tanggalValue) Then
            tanggalValue = GridView1.GetFocusedRowCellValue("tanggal")
        End If
        Dim kodePembayaran As String = kodeValue.ToString()
        ' A missing date is passed on as an empty string rather than blocking the request.
        Dim tanggalPembayaran As String = If(tanggalValue Is Nothing OrElse IsDBNull(tanggalValue), "", tanggalValue.ToString())

        If MsgBox("Apakah Pembayaran Piutang " & kodePembayaran & " akan dihapus?", vbYesNo) = vbYes Then
            ' This handler only passes the code and date to the confirmation form and shows it;
            ' the delete itself is left to that form.
            FISTKONFIRMASIPIUTANG.SetSelectedPembayaran(kodePembayaran, tanggalPembayaran)
            FISTKONFIRMASIPIUTANG.Show()
        End If
    End Sub

    Private Sub BarButtonItem13_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles bredit.ItemClick
        ' Edit needs a focused data row; its KodeSh goes to the edit form through TextEdit1 before
        ' the form is shown.
        Dim row As DataRow = GridView1.GetFocusedDataRow()
        If row Is Nothing Then Exit Sub
        If FPembayaranPiutangEdit.Visible = True Then
            FPembayaranPiutangEdit.Close()
            If FPembayaranPiutangEdit.Visible = True Then Exit Sub
        End If
        With FPembayaranPiutangEdit
            .statuspembayaranpiutang = "EDIT"
            .TextEdit1.Text = Convert.ToString(row("KodeSh"))
            .MdiParent = Form1
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub DETAILKANToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DETAILKANToolStripMenuItem.Click
        With FDETAILPEMBAYARAN
            .MdiParent = Form1
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub CETAKToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CETAKToolStripMenuItem.Click
        If GridView1.GetFocusedDataRow() Is Nothing Then Exit Sub
        ' kodeprint is shared state, so it is set before the print form opens.
        kodeprint = GridView1.GetFocusedDataRow()("kodesh").ToString
        FCETAKPEMBAYARAN.ShowDialog()
    End Sub

    ''' <summary>
    ''' Rows flagged dlt = '1' are removed for good from trshheader and then trshdetail. The two
    ''' deletes sit in separate Try blocks, so the detail purge still runs if the header purge
    ''' fails. The connection closes only after the second block, and the final message shows either
    ''' way.
    ''' </summary>
    Private Sub CLEARCACHEPEMBAYARANToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CLEARCACHEPEMBAYARANToolStripMenuItem.Click
        Try
            If sqlReader IsNot Nothing Then
                If Not sqlReader.IsClosed Then sqlReader.Close()
            End If
            bukaDB()
            sqlCommand = New MySqlCommand("delete from trshheader where dlt = '1'", sqlConnection)
            ' A DELETE returns no rows, so Read only moves the reader through the result before it
            ' is closed.
            sqlReader = sqlCommand.ExecuteReader
            sqlReader.Read()
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            If sqlReader IsNot Nothing Then
                If Not sqlReader.IsClosed Then sqlReader.Close()
            End If
        End Try
        Try
            bukaDB()
            sqlCommand = New MySqlCommand("delete from trshdetail where dlt = '1'", sqlConnection)
            sqlReader = sqlCommand.ExecuteReader
            sqlReader.Read()
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            If sqlReader IsNot Nothing Then
                If Not sqlReader.IsClosed Then sqlReader.Close()
            End If
            tutupDB()
        End Try
        MsgBox("Cache telah kosong! Pastikan untuk membersihkan cache server lain!", vbInformation, "Konfirmasi")
    End Sub

    Private Sub CETAKPELUNASANGROUPSALESMANToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CETAKPELUNASANGROUPSALESMANToolStripMenuItem.Click
        If GridView1.GetFocusedDataRow() Is Nothing Then Exit Sub
        kodeprint = GridView1.GetFocusedDataRow()("kodesh").ToString
        FCETAKPEMBAYARANSALES.Show()
        FCETAKPEMBAYARANSALES.Focus()
    End Sub

    Private Sub CETAKPELUNASANGROUPNAMAAKUNToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CETAKPELUNASANGROUPNAMAAKUNToolStripMenuItem.Click
        If GridView1.GetFocusedDataRow() Is Nothing Then Exit Sub
        kodeprint = GridView1.GetFocusedDataRow()("kodesh").ToString
        FCETAKPEMBAYARANNAMAAKUN.Show()
        FCETAKPEMBAYARANNAMAAKUN.Focus()
    End Sub

    ''' <summary>
    ''' A new month reloads the list first and then rechecks the book-closing lock for that period.
    ''' </summary>
    Private Sub CBOBULAN_EditValueChanged(sender As Object, e As EventArgs) Handles CBOBULAN.EditValueChanged
        Call data_record2()
        Call CEKTUTUPBUKU()
    End Sub

    Private Sub TXTTAHUN_EditValueChanged(sender As Object, e As EventArgs) Handles TXTTAHUN.EditValueChanged
        Call data_record2()
        Call CEKTUTUPBUKU()
    End Sub

    ''' <summary>
    ''' Matches field names case-insensitively, so Tanggal, TanggalCreated and TanggalEdit all get
    ''' the dd/MM/yyyy format.
    ''' </summary>
    Private Sub FormatTanggalColumns()
        For i As Integer = 0 To GridView1.Columns.Count - 1
            Dim fieldName As String = GridView1.Columns(i).FieldName
            If Not String.IsNullOrEmpty(fieldName) AndAlso fieldName.ToLower().Contains("tanggal") Then
                GridView1.Columns(i).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
                GridView1.Columns(i).DisplayFormat.FormatString = "dd/MM/yyyy"
            End If
        Next
    End Sub

    ''' <summary>
    ''' Handles date columns whose values arrive as text, where DisplayFormat has no effect. A
    ''' DateTime is formatted directly. A string is tried against the fixed format list and then
    ''' parsed with id-ID rules. If neither parse succeeds, the raw text stays. Because MM/dd/yyyy
    ''' comes before dd/MM/yyyy, a slash date whose first two parts are both 12 or less is read
    ''' month-first.
    ''' </summary>
    Private Sub GridView1_CustomColumnDisplayText(sender As Object, e As DevExpress.XtraGrid.Views.Base.CustomColumnDisplayTextEventArgs) Handles GridView1.CustomColumnDisplayText
        If e.Column Is Nothing OrElse String.IsNullOrEmpty(e.Column.FieldName) OrElse Not e.Column.FieldName.ToLower().Contains("tanggal") Then Return
        If e.Value Is Nothing OrElse IsDBNull(e.Value) Then Return

        If TypeOf e.Value Is DateTime Then
            e.DisplayText = CDate(e.Value).ToString("dd/MM/yyyy")
            Return
        End If

        Dim s As String = e.Value.ToString()
        Dim formats As String() = {"MM/dd/yyyy HH:mm:ss", "MM/dd/yyyy", "yyyy-MM-dd HH:mm:ss", "yyyy-MM-dd", "dd/MM/yyyy HH:mm:ss", "dd/MM/yyyy"}
        Dim dt As Date
        If Date.TryParseExact(s, formats, Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, dt) OrElse Date.TryParse(s, New Globalization.CultureInfo("id-ID"), Globalization.DateTimeStyles.None, dt) Then
            e.DisplayText = dt.ToString("dd/MM/yyyy")
        End If
    End Sub

    ''' <summary>
    ''' Summaries and the footer are removed before saving, so the template stores only column
    ''' layout; SetupFooter then puts the totals back on screen.
    ''' </summary>
    Private Sub BarButtonItem12Template_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem12.ItemClick
        Dim columnsToSummarize As String() = {"Subtotal", "Potongan", "Bayar"}
        GridView1.GroupSummary.Clear()
        For Each fieldName As String In columnsToSummarize
            Dim col As GridColumn = GridView1.Columns.ColumnByFieldName(fieldName)
            If col IsNot Nothing Then col.Summary.Clear()
        Next
        GridView1.OptionsView.ShowFooter = False
        GridControl1.MainView.SaveLayoutToXml(filename)
        SetupFooter()
    End Sub

    ''' <summary>
    ''' Restoring replaces the current view settings, so the footer totals are rebuilt afterwards;
    ''' without a saved file, the user is told instead.
    ''' </summary>
    Private Sub BarButtonItem13Template_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem13.ItemClick
        If File.Exists(filename) Then
            GridControl1.MainView.RestoreLayoutFromXml(filename)
            SetupFooter()
        Else
            PopupHelper.Show("Template belum tersimpan.")
        End If
    End Sub
End Class
