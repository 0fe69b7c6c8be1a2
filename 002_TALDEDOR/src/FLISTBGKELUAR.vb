' Lists records from the trbgkeluar table for one month and year picked in the bar editors, in a
' read-only DevExpress grid with a summed "nominal" footer. Changing either editor reloads the
' grid through data_record, which first turns the month text into a number via bulan. The grid
' layout can be saved to and restored from an XML file in the startup folder. Footer summaries are
' removed before saving and rebuilt by SetupFooter afterwards. A context-menu item copies the
' focused row into FPENCAIRANBGKELUAR.
Imports System.IO
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.Data
Imports DevExpress.XtraEditors
Imports DevExpress.XtraBars
Imports DevExpress.XtraReports.UI
Public Class FLISTBGKELUAR
    Dim dttable As DataTable
    Dim int_bulan As Integer
    ''' <summary>
    ''' One layout file, shared by the load, save and open handlers.
    ''' </summary>
    Private ReadOnly filename As String = Path.Combine(Application.StartupPath, "listbgkeluar.xml")

    ''' <summary>
    ''' Hands the REPORT bar item to AccessControlHelper under the screen key "LIST BG KELUAR".
    ''' </summary>
    Public Sub button()
        AccessControlHelper.ApplyButtonAccess("LIST BG KELUAR", New Dictionary(Of String, BarItem) From {
            {"REPORT", BarButtonItem1}
        })
    End Sub

    Sub bulan()
        Try
            ' EditValue must equal an uppercase three-letter English month name exactly, as Load
            ' produces. For example, "MAR" gives 3.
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
    ''' Runs at the end of every data_record, so the columns present after rebinding cannot be
    ''' edited.
    ''' </summary>
    Sub Read_only()
        For i As Integer = 0 To GridView1.Columns.Count - 1
            GridView1.Columns(i).OptionsColumn.AllowEdit = False
        Next

    End Sub

    ''' <summary>
    ''' Existing summaries are cleared before new ones are added, so repeated calls from Load, save
    ''' and open never stack duplicate totals. If there is no "nominal" column, the footer shows but
    ''' stays empty.
    ''' </summary>
    Private Sub SetupFooter()
        Dim gcTotal As GridColumn = GridView1.Columns.ColumnByFieldName("nominal")

        GridView1.OptionsView.ShowFooter = True
        GridView1.GroupSummary.Clear()

        If gcTotal IsNot Nothing Then
            gcTotal.Summary.Clear()
            ' n2 shows two decimals with group separators in the current culture.
            gcTotal.Summary.Add(SummaryItemType.Sum, "nominal", "{0:n2}")
            GridView1.GroupSummary.Add(SummaryItemType.Sum, "nominal", gcTotal, "{0:n2}")
        End If

    End Sub

    Sub data_record()

        Call bulan()
        Try
            Call bukaDB()

            ' Keeps rows whose tanggalcreated falls in the chosen month and year and whose dlt is
            ' '0', newest first. Values go in as parameters, not as concatenated text.
            Dim ada As New MySql.Data.MySqlClient.MySqlDataAdapter("select * FROM trbgkeluar WHERE MONTH(tanggalcreated) = @bulan AND YEAR(tanggalcreated) = @tahun and dlt = '0' order by tanggalcreated desc", konek)
            ada.SelectCommand.Parameters.AddWithValue("@bulan", int_bulan)
            ' An empty or non-numeric year makes CInt throw. The Catch shows the message, and the
            ' grid keeps its previous data.
            ada.SelectCommand.Parameters.AddWithValue("@tahun", CInt(Me.TXTTAHUN.EditValue))
            Dim dataadapter As New DataTable
            ada.Fill(dataadapter)
            ' A fresh DataTable is bound on every call, so earlier results are replaced rather
            ' than merged.
            GridControl1.DataSource = dataadapter
            ApplyGridHeaderCaps(GridView1)
            If GridView1.Columns.ColumnByFieldName("tanggalcreated") IsNot Nothing Then
                GridView1.Columns("tanggalcreated").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
                GridView1.Columns("tanggalcreated").DisplayFormat.FormatString = "dd-MM-yyyy"
            End If
            If GridView1.Columns.ColumnByFieldName("tanggaljatuhtempo") IsNot Nothing Then
                GridView1.Columns("tanggaljatuhtempo").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
                GridView1.Columns("tanggaljatuhtempo").DisplayFormat.FormatString = "dd-MM-yyyy"
            End If
            ' This column is picked by position, so which field gets N2 depends on the column
            ' order of trbgkeluar returned by select *.
            GridView1.Columns.Item(4).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            GridView1.Columns.Item(4).DisplayFormat.FormatString = "N2" 'decimal
            GridView1.BestFitColumns()
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            ' The connection is closed whether or not the query succeeded. Read_only still runs
            ' after this.
            TutupDB()
        End Try
        Call Read_only()
    End Sub
    Private Sub FLISTBGKELUAR_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Setting these values raises the EditValueChanged handlers, so data_record also runs
        ' before the call below. "MMM" is taken in the invariant culture, so the result matches a
        ' combo item whatever the regional settings.
        Me.CBOBULAN.EditValue = UCase(Now.ToString("MMM", Globalization.CultureInfo.InvariantCulture))
        ' Four-digit year text, which data_record converts with CInt.
        Me.TXTTAHUN.EditValue = Format(Now, "yyyy")

        Call data_record()
        Call button()
        ' The layout is restored after binding so it applies to the loaded columns. SetupFooter
        ' follows because the saved file holds no summaries.
        If File.Exists(filename) Then
            GridControl1.MainView.RestoreLayoutFromXml(filename)
        End If

        SetupFooter()
        GridControl1.ContextMenuStrip = ContextMenuStrip1

    End Sub

    Private Sub BarButtonItem1_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarButtonItem1.ItemClick
        ' Opens the DevExpress ribbon print preview for the grid as it is shown now.
        GridControl1.ShowRibbonPrintPreview()
    End Sub

    Private Sub BarButtonItem15_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarButtonItem15.ItemClick
        ' Only Yes closes the form. No leaves it open.
        If MsgBox("Yakin Ingin Keluar Dari List Pembayaran Hutang?", MsgBoxStyle.YesNo, "Exit") = vbYes Then
            Me.Close()
        Else

        End If
    End Sub


    Private Sub CBOBULAN_EditValueChanged(sender As Object, e As EventArgs) Handles CBOBULAN.EditValueChanged

        Call data_record()
    End Sub

    Private Sub TXTTAHUN_ItemClick(sender As Object, e As ItemClickEventArgs) Handles TXTTAHUN.ItemClick

    End Sub

    Private Sub TXTTAHUN_EditValueChanged(sender As Object, e As EventArgs) Handles TXTTAHUN.EditValueChanged
        Call data_record()
    End Sub


    Private Sub CAIRKANBGKELUARToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CAIRKANBGKELUARToolStripMenuItem.Click
        ' With an empty grid there is no focused row, so nothing is opened.
        If GridView1.GetFocusedDataRow() Is Nothing Then Exit Sub
        FPENCAIRANBGKELUAR.Show()
        FPENCAIRANBGKELUAR.Focus()
        FPENCAIRANBGKELUAR.txtnobg.Text = GridView1.GetFocusedDataRow()("kodebg").ToString
        FPENCAIRANBGKELUAR.txtkepada.Text = GridView1.GetFocusedDataRow()("kepada").ToString
        ' Null dates fall back to the current time instead of failing in CDate. kodeakun goes into
        ' the target form's kodeakunbg field, not a visible control.
        FPENCAIRANBGKELUAR.DateTimePicker1.Value = If(IsDBNull(GridView1.GetFocusedDataRow()("tanggalcreated")), Now, CDate(GridView1.GetFocusedDataRow()("tanggalcreated")))
        FPENCAIRANBGKELUAR.DateTimePicker2.Value = If(IsDBNull(GridView1.GetFocusedDataRow()("tanggaljatuhtempo")), Now, CDate(GridView1.GetFocusedDataRow()("tanggaljatuhtempo")))
        FPENCAIRANBGKELUAR.txtnominal.Text = GridView1.GetFocusedDataRow()("nominal").ToString
        FPENCAIRANBGKELUAR.kodeakunbg = GridView1.GetFocusedDataRow()("kodeakun").ToString
    End Sub

    ''' <summary>
    ''' Display text for the two date columns. DateTime values are formatted directly. Text values
    ''' are parsed first and then shown as day-month-year. If parsing fails, the grid's default text
    ''' stays unchanged.
    ''' </summary>
    Private Sub GridView1_CustomColumnDisplayText(sender As Object, e As CustomColumnDisplayTextEventArgs) Handles GridView1.CustomColumnDisplayText
        If e.Column Is Nothing Then Exit Sub

        ' Pastikan hanya kolom tanggal yang diubah format
        If e.Column.FieldName = "tanggalcreated" OrElse e.Column.FieldName = "tanggaljatuhtempo" Then

            If e.Value IsNot Nothing AndAlso Not IsDBNull(e.Value) Then

                ' Jika nilai sudah berupa DateTime, langsung format
                If TypeOf (e.Value) Is DateTime Then
                    e.DisplayText = CDate(e.Value).ToString("dd-MM-yyyy")
                Else
                    ' Jika masih string query DB, parse secara aman
                    Dim dateStr As String = e.Value.ToString()
                    Dim parsedDate As DateTime
                    Dim formats() As String = {
                    "MM/dd/yyyy HH:mm:ss", "MM/dd/yyyy",
                    "yyyy-MM-dd HH:mm:ss", "yyyy-MM-dd",
                    "dd/MM/yyyy HH:mm:ss", "dd/MM/yyyy",
                    "dd-MM-yyyy HH:mm:ss", "dd-MM-yyyy"
                }

                    ' TryParseExact tries the listed patterns under the invariant culture. The
                    ' id-ID TryParse runs only when none of them match, because OrElse
                    ' short-circuits. For example, text in "yyyy-MM-dd" form matches an exact
                    ' pattern and is re-shown as "dd-MM-yyyy".
                    If DateTime.TryParseExact(dateStr, formats, System.Globalization.CultureInfo.InvariantCulture,
                                                   System.Globalization.DateTimeStyles.None, parsedDate) _
                    OrElse DateTime.TryParse(dateStr, New System.Globalization.CultureInfo("id-ID"),
                                                  System.Globalization.DateTimeStyles.None, parsedDate) Then
                        e.DisplayText = parsedDate.ToString("dd-MM-yyyy")
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Summaries are cleared and the footer hidden before SaveLayoutToXml, so the file stores only
    ''' the layout. SetupFooter then puts the totals back on screen.
    ''' </summary>
    Private Sub BtnSaveTemplate_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarButtonItem12.ItemClick
        Dim gcTotal As GridColumn = GridView1.Columns.ColumnByFieldName("nominal")

        GridView1.GroupSummary.Clear()
        If gcTotal IsNot Nothing Then
            gcTotal.Summary.Clear()
        End If
        GridView1.OptionsView.ShowFooter = False

        GridControl1.MainView.SaveLayoutToXml(filename)

        SetupFooter()

    End Sub

    ''' <summary>
    ''' Restoring a layout can drop the summaries, so SetupFooter re-adds them. When there is no
    ''' file, only a notice is shown and the current layout stays.
    ''' </summary>
    Private Sub BtnOpenTemplate_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarButtonItem14.ItemClick
        If File.Exists(filename) Then
            GridControl1.MainView.RestoreLayoutFromXml(filename)

            SetupFooter()

        Else
            PopupHelper.Show("Template belum tersimpan.")
        End If

    End Sub

End Class
