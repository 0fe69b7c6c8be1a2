' Shows the rows of trpelunasanbgkeluar for the month and year picked in the CBOBULAN and TXTTAHUN
' bar editors, in a read-only DevExpress grid with a summed nominal column. A change to either
' editor reruns data_record, which turns the month code into a number through bulan, queries MySQL
' and rebinds the grid. On load the editors are set to the current month and year, the data is
' loaded and button access is applied. A saved grid layout is then restored from an XML file in
' the start folder, and the footer is rebuilt. Footer summaries are removed before a layout is
' saved and added again after every save or restore, so the XML file holds no summaries.
Imports System.IO
Imports DevExpress.Utils
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports MySql.Data.MySqlClient

Public Class FLISTPENCAIRANBGKELUAR
    ''' <summary>
    ''' The layout file is shared by the load handler and the save and open template handlers.
    ''' </summary>
    Private ReadOnly filename As String = Path.Combine(Application.StartupPath, "listpencairanbgkeluar.xml")
    Dim dttable As DataTable
    Private int_bulan As Integer
    ''' <summary>
    ''' Links the REPORT permission key for this screen to BarButtonItem1, the print-preview button,
    ''' through AccessControlHelper.
    ''' </summary>
    Public Sub button()
        AccessControlHelper.ApplyButtonAccess(
          "LIST PENCAIRAN BG KELUAR",
          New Dictionary(Of String, DevExpress.XtraBars.BarItem) From {
              {"REPORT", BarButtonItem1}
          })
    End Sub

    ''' <summary>
    ''' Turns the three-letter code in CBOBULAN into 1 to 12 in int_bulan, so "MAR" gives 3. A value
    ''' that matches none of the twelve codes leaves int_bulan unchanged, so the query then uses the
    ''' last month that was set, or 0 if no code has matched yet.
    ''' </summary>
    Sub bulan()
        Dim filter As Object
        Try
            filter = CBOBULAN.EditValue
            If filter = "JAN" Then
                int_bulan = 1
            ElseIf filter = "FEB" Then
                int_bulan = 2
            ElseIf filter = "MAR" Then
                int_bulan = 3
            ElseIf filter = "APR" Then
                int_bulan = 4
            ElseIf filter = "MAY" Then
                int_bulan = 5
            ElseIf filter = "JUN" Then
                int_bulan = 6
            ElseIf filter = "JUL" Then
                int_bulan = 7
            ElseIf filter = "AUG" Then
                int_bulan = 8
            ElseIf filter = "SEP" Then
                int_bulan = 9
            ElseIf filter = "OCT" Then
                int_bulan = 10
            ElseIf filter = "NOV" Then
                int_bulan = 11
            ElseIf filter = "DEC" Then
                int_bulan = 12
            End If
        Catch ex As Exception
            PopupHelper.Show("BULAN ERROR", "PERHATIAN", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Turns off editing on every column in GridView1. It is called after each data load.
    ''' </summary>
    Sub Read_only()
        Dim i As Integer
        For i = 0 To GridView1.Columns.Count - 1
            GridView1.Columns.Item(i).OptionsColumn.AllowEdit = False
        Next i
    End Sub

    ''' <summary>
    ''' Shows the footer with the total of nominal and adds the same sum for each group, both with
    ''' two decimals. It does nothing more when the grid has no nominal column. Clearing the
    ''' summaries first keeps repeated calls from stacking duplicates.
    ''' </summary>
    Private Sub SetupFooter()
        Dim nominal As GridColumn = GridView1.Columns.ColumnByFieldName("nominal")

        GridView1.OptionsView.ShowFooter = True
        GridView1.GroupSummary.Clear()

        If nominal IsNot Nothing Then
            nominal.Summary.Clear()
            nominal.Summary.Add(DevExpress.Data.SummaryItemType.Sum,
                                "nominal", "{0:n2}")

            GridView1.GroupSummary.Add(DevExpress.Data.SummaryItemType.Sum,
                                       "nominal", nominal, "{0:n2}")
        End If
    End Sub
    ''' <summary>
    ''' bulan runs first so that int_bulan matches CBOBULAN. A non-numeric year makes CInt throw,
    ''' and MsgBox reports it while the grid keeps its earlier data. TutupDB sits in Finally, so the
    ''' connection is closed even when the query fails.
    ''' </summary>
    Sub data_record()
        bulan()
        Try
            bukaDB()
            ' Only rows with dlt = '0' in the chosen month and year of tanggalbayar are fetched,
            ' with the newest payment first.
            Dim da_1 As New MySqlDataAdapter("select * FROM trpelunasanbgkeluar WHERE MONTH(tanggalbayar) = @bulan AND YEAR(tanggalbayar) = @tahun" & _
                                                             " and dlt = '0' order by tanggalbayar desc", konek)
            da_1.SelectCommand.Parameters.AddWithValue("@bulan", int_bulan)
            da_1.SelectCommand.Parameters.AddWithValue("@tahun", CInt(TXTTAHUN.EditValue))
            Dim dt_1 As New DataTable
            da_1.Fill(dt_1)
            GridControl1.DataSource = dt_1

            ApplyGridHeaderCaps(GridView1)

            If GridView1.Columns.ColumnByFieldName("tanggalbayar") IsNot Nothing Then
                GridView1.Columns.Item("tanggalbayar").DisplayFormat.FormatType = FormatType.Custom
                GridView1.Columns.Item("tanggalbayar").DisplayFormat.FormatString = "dd-MM-yyyy"
            End If
            GridView1.Columns.Item("nominal").DisplayFormat.FormatType = FormatType.Numeric
            GridView1.Columns.Item("nominal").DisplayFormat.FormatString = "N2"

            GridView1.BestFitColumns()
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            TutupDB()
        End Try
        Read_only()
    End Sub

    Private Sub BarButtonItem15_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem15.ItemClick
        ' The MsgBox result is converted and compared with vbYes, and only Yes closes the form.
        If CDbl(MsgBox("Yakin Ingin Keluar Dari List BG Keluar?", MsgBoxStyle.YesNo, "Exit")) = vbYes Then
            Me.Close()
        End If
    End Sub

    Private Sub FLISTPENCAIRANBGKELUAR_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The upper-cased invariant abbreviation, such as "MAR", matches the codes that bulan
        ' compares against.
        CBOBULAN.EditValue = UCase(Now.ToString("MMM", System.Globalization.CultureInfo.InvariantCulture))
        TXTTAHUN.EditValue = Format(Now, "yyyy")

        data_record()
        button()
        ' A saved layout replaces the column setup made by data_record. SetupFooter then adds back
        ' the summaries that the saved file does not contain.
        If File.Exists(filename) Then
            GridControl1.MainView.RestoreLayoutFromXml(filename)
        End If

        SetupFooter()
    End Sub

    Private Sub BarButtonItem1_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem1.ItemClick
        GridControl1.ShowRibbonPrintPreview()
    End Sub

    Private Sub CBOBULAN_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles CBOBULAN.ItemClick

    End Sub

    Private Sub CBOBULAN_EditValueChanged(sender As Object, e As EventArgs) Handles CBOBULAN.EditValueChanged
        data_record()
    End Sub

    Private Sub TXTTAHUN_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles TXTTAHUN.ItemClick

    End Sub

    Private Sub TXTTAHUN_EditValueChanged(sender As Object, e As EventArgs) Handles TXTTAHUN.EditValueChanged
        data_record()
    End Sub

    Private Sub GridView1_CustomColumnDisplayText(sender As Object, e As CustomColumnDisplayTextEventArgs) Handles GridView1.CustomColumnDisplayText
        ' Null and DBNull cells are left as they are. Date values are shown as dd-MM-yyyy. Other
        ' values are parsed as text, first against the eight exact invariant formats and then by
        ' Indonesian culture rules, so yyyy-MM-dd text is shown day first. If both parses fail,
        ' the default text stays.
        If e.Column IsNot Nothing AndAlso e.Column.FieldName = "tanggalbayar" Then
            If e.Value IsNot Nothing AndAlso Not IsDBNull(e.Value) Then
                If TypeOf e.Value Is Date Then
                    e.DisplayText = CDate(e.Value).ToString("dd-MM-yyyy")
                Else
                    Dim dateString As String = e.Value.ToString()
                    Dim dateValue As DateTime

                    Dim formats() As String = {"MM/dd/yyyy HH:mm:ss", "MM/dd/yyyy", "yyyy-MM-dd HH:mm:ss", "yyyy-MM-dd",
                                          "dd/MM/yyyy HH:mm:ss", "dd/MM/yyyy", "dd-MM-yyyy HH:mm:ss", "dd-MM-yyyy"}

                    If DateTime.TryParseExact(dateString, formats, System.Globalization.CultureInfo.InvariantCulture,
                                        System.Globalization.DateTimeStyles.None, dateValue) OrElse
                       DateTime.TryParse(dateString, New Globalization.CultureInfo("id-ID"),
                                        System.Globalization.DateTimeStyles.None, dateValue) Then
                        e.DisplayText = dateValue.ToString("dd-MM-yyyy")
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub BtnSaveTemplate_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BtnSaveTemplate.ItemClick
        ' The summaries and the footer are removed before saving so the stored layout has none.
        ' SetupFooter then restores them on the live grid.
        Dim nominal As GridColumn = GridView1.Columns.ColumnByFieldName("nominal")
        GridView1.GroupSummary.Clear()
        If nominal IsNot Nothing Then
            nominal.Summary.Clear()
        End If
        GridView1.OptionsView.ShowFooter = False

        GridControl1.MainView.SaveLayoutToXml(filename)
        SetupFooter()
    End Sub

    Private Sub BtnOpenTemplate_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BtnOpenTemplate.ItemClick
        ' After a restore the footer summaries are added again. If there is no saved file, only a
        ' notice is shown.
        If File.Exists(filename) Then
            GridControl1.MainView.RestoreLayoutFromXml(filename)
            SetupFooter()
        Else
            PopupHelper.Show("Template belum tersimpan.")
        End If
    End Sub
End Class
