' Lists cleared incoming giro payments (rows of trpelunasanbgmasuk) for a chosen month and year,
' with delete, print, layout templates and a hand-off to the clearing form. The month combo and
' year field drive bulan and data_record, which load rows not flagged deleted, newest payment
' first, then format dates and nominal and lock every column. Deleting a row also sets its giro in
' trbgmasuk back to KREDIT, then reloads this list and the open FLISTBGMASUKKAN. Grid layout is
' saved to and restored from an XML file, and SetupFooter is reapplied after each layout change so
' the nominal sum stays visible.
Imports System.IO
Imports DevExpress.XtraGrid.Views.Base
Imports MySql.Data.MySqlClient

Public Class FLISTPENCAIRANBGMASUKKAN
    Dim dttable As DataTable
    ''' <summary>
    ''' Month number 1–12 written by bulan and read by data_record; a combo value matching no Case
    ''' leaves the previous value, 0 before the first match.
    ''' </summary>
    Dim int_bulan As Integer
    ''' <summary>
    ''' Layout template beside the executable: written by BarButtonItem12, read on load and by
    ''' BarButtonItem13.
    ''' </summary>
    Private ReadOnly filename As String = Path.Combine(Application.StartupPath, "listpencairanbgmasukkan.xml")
    ''' <summary>
    ''' Hands the delete and report bar items to AccessControlHelper under this list's access name.
    ''' </summary>
    Sub button()
        AccessControlHelper.ApplyButtonAccess(
            "LIST PENCAIRAN BG MASUK",
            New Dictionary(Of String, DevExpress.XtraBars.BarItem) From {
                {"HAPUS", BarButtonItem14},
                {"REPORT", BarButtonItem1}
        })
    End Sub


    ''' <summary>
    ''' Maps an uppercase English abbreviation to its month number, e.g. "MAR" gives 3; any other
    ''' value leaves int_bulan unchanged.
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
    ''' Runs at the end of every data_record, even after a failed load, so the grid stays view-only.
    ''' </summary>
    Sub Read_only()

        For I As Integer = 0 To GridView1.Columns.Count - 1
            'Disable pada Semua Kolom
            GridView1.Columns(I).OptionsColumn.AllowEdit = False
        Next
    End Sub
    ''' <summary>
    ''' Clears before adding so repeated calls don't stack summaries; shows the nominal sum with two
    ''' decimals in the footer and each group row. Without a nominal column the footer is shown
    ''' empty.
    ''' </summary>
    Private Sub SetupFooter()
        Dim col = GridView1.Columns.ColumnByFieldName("nominal")

        GridView1.OptionsView.ShowFooter = True
        GridView1.GroupSummary.Clear()

        If col IsNot Nothing Then
            col.Summary.Clear()

            col.Summary.Add(DevExpress.Data.SummaryItemType.Sum, "nominal", "{0:n2}")
            GridView1.GroupSummary.Add(DevExpress.Data.SummaryItemType.Sum, "nominal", col, "{0:n2}")
        End If
    End Sub
    Sub data_record()
        Call bulan()
        Try
            Call bukaDB()
            ' Month and year are numbers, e.g. "MAR" gives MONTH(tanggalbayar) = '3'; a
            ' non-numeric year makes CInt throw, which lands in the Catch.
            Dim da As New MySqlDataAdapter("select * FROM trpelunasanbgmasuk WHERE MONTH(tanggalbayar) = '" & int_bulan & "' AND YEAR(tanggalbayar) = '" & CInt(TXTTAHUN.EditValue) & "' and dlt = '0' order by tanggalbayar desc", konek)
            Dim dt As New DataTable
            da.Fill(dt)
            GridControl1.DataSource = dt
            ApplyGridHeaderCaps(GridView1)
            FormatTanggalColumns()
            ' Assumes a nominal column exists; without it the exception is shown by the Catch.
            GridView1.Columns("nominal").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            GridView1.Columns("nominal").DisplayFormat.FormatString = "N2"
            GridView1.BestFitColumns()

        Catch ex As Exception
            Call MsgBox(ex.Message)
        Finally
            Call TutupDB()
        End Try
        Call Read_only()
    End Sub
    Private Sub BarButtonItem15_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem15.ItemClick
        Dim reply As String
        reply = MsgBox("Yakin Ingin Keluar Dari List BG Keluar?", vbYesNo, "Exit")
        ' Closes only on Yes.
        If reply = vbYes Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Saved layout is restored after the data load, and the footer is rebuilt last so it sits on
    ''' top of whatever the restored layout contains.
    ''' </summary>
    Private Sub FLISTPENCAIRANBGMASUKKAN_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The month abbreviation is taken in the invariant culture so it matches a Case in
        ' bulan. Each assignment raises EditValueChanged, so opening the form
        ' reloads the grid more than once.
        CBOBULAN.EditValue = UCase(Now().ToString("MMM", System.Globalization.CultureInfo.InvariantCulture))
        TXTTAHUN.EditValue = Format(Now(), "yyyy")
        data_record()
        button()
        ' Gives the grid its CAIRKANBG action.
        GridControl1.ContextMenuStrip = ContextMenuStrip1
        If File.Exists(filename) Then
            GridControl1.MainView.RestoreLayoutFromXml(filename)
        End If

        SetupFooter()
    End Sub

    ''' <summary>
    ''' Previews the grid as currently filtered, grouped and laid out.
    ''' </summary>
    Private Sub BarButtonItem1_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem1.ItemClick
        GridControl1.ShowRibbonPrintPreview()
    End Sub

    ''' <summary>
    ''' Each month change reloads the grid.
    ''' </summary>
    Private Sub CBOBULAN_EditValueChanged(sender As Object, e As EventArgs) Handles CBOBULAN.EditValueChanged
        data_record()
    End Sub

    ''' <summary>
    ''' Each year change reloads the grid.
    ''' </summary>
    Private Sub TXTTAHUN_EditValueChanged(sender As Object, e As EventArgs) Handles TXTTAHUN.EditValueChanged
        data_record()
    End Sub

    Private Sub BarButtonItem14_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem14.ItemClick
        Dim reply As String
        ' Needs a focused row; with an empty grid nothing is done.
        If GridView1.GetFocusedDataRow() Is Nothing Then Exit Sub
        reply = MsgBox("Apakah Pelunasan BG " & GridView1.GetFocusedDataRow()("kode") & " Akan dihapus?", vbYesNo)
        If reply = vbYes Then
            Try
                ' The shared reader must be closed before the connection is reopened and reused.
                If (Not sqlReader Is Nothing) Then
                    If (Not sqlReader.IsClosed) Then sqlReader.Close()
                End If
                Call bukaDB()
                sqlCommand = New MySqlCommand("delete from trpelunasanbgmasuk where kode = @kode", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@kode", GridView1.GetFocusedDataRow()("kode"))
                ' The DELETE runs through a reader that is read and closed so the same connection
                ' is free for the following update.
                sqlReader = sqlCommand.ExecuteReader
                sqlReader.Read()
                sqlReader.Close()
                ' FPELUNASANBGMASUK set the giro LUNAS when it was cleared; without its clearing it
                ' is open again, as the receipt that made it left it.
                sqlCommand = New MySqlCommand("update trbgmasuk set status = 'KREDIT' where kodebg = @kodebg", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@kodebg", GridView1.GetFocusedDataRow()("kodebg"))
                sqlCommand.ExecuteNonQuery()
            Catch ex As Exception
                ' A failure in the delete or the update skips what follows it; the list still
                ' reloads below.
                Call MsgBox(ex.ToString)
            Finally
                If (Not sqlReader Is Nothing) Then
                    If (Not sqlReader.IsClosed) Then sqlReader.Close()
                End If
                Call TutupDB()
            End Try
            Call data_record()
            ' Refreshes the incoming giro list so it shows the giro's restored status.
            AccessControlHelper.RefreshOpenFormDataRecord(GetType(FLISTBGMASUKKAN))
        End If
    End Sub
    ''' <summary>
    ''' Any column whose field name contains "tanggal", in any case (tanggalbayar,
    ''' tanggaljatuhtempo), is shown as dd/MM/yyyy.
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
    ''' Covers date columns whose values are text: a Date is formatted directly; a string is tried
    ''' against the fixed invariant formats, then parsed as id-ID, so "yyyy-MM-dd" text also shows
    ''' as dd/MM/yyyy. Unparseable text, Nothing and DBNull keep the grid's own text.
    ''' </summary>
    Private Sub GridView1_CustomColumnDisplayText(sender As Object, e As CustomColumnDisplayTextEventArgs) Handles GridView1.CustomColumnDisplayText
        If e.Column IsNot Nothing AndAlso Not String.IsNullOrEmpty(e.Column.FieldName) Then
            If e.Column.FieldName.ToLower().Contains("tanggal") Then
                If e.Value IsNot Nothing AndAlso Not IsDBNull(e.Value) Then
                    If TypeOf e.Value Is Date Then
                        e.DisplayText = CDate(e.Value).ToString("dd/MM/yyyy")
                    Else
                        Dim sVal As String = e.Value.ToString()
                        Dim dtVal As Date
                        Dim formats() As String = {"MM/dd/yyyy HH:mm:ss", "MM/dd/yyyy", "yyyy-MM-dd HH:mm:ss", "yyyy-MM-dd", "dd/MM/yyyy HH:mm:ss", "dd/MM/yyyy"}
                        If Date.TryParseExact(sVal, formats, System.Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, dtVal) OrElse Date.TryParse(sVal, New System.Globalization.CultureInfo("id-ID"), Globalization.DateTimeStyles.None, dtVal) Then
                            e.DisplayText = dtVal.ToString("dd/MM/yyyy")
                        End If
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Summaries are removed and the footer hidden before saving, so the template holds no summary;
    ''' SetupFooter then puts them back on screen.
    ''' </summary>
    Private Sub BarButtonItem12_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem12.ItemClick
        Dim col = GridView1.Columns.ColumnByFieldName("nominal")
        GridView1.GroupSummary.Clear()
        If col IsNot Nothing Then col.Summary.Clear()
        GridView1.OptionsView.ShowFooter = False

        GridControl1.MainView.SaveLayoutToXml(filename)
        SetupFooter()
    End Sub

    ''' <summary>
    ''' Restores the template and reapplies the footer; without a saved file only a notice is shown.
    ''' </summary>
    Private Sub BarButtonItem13_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem13.ItemClick
        If File.Exists(filename) Then
            GridControl1.MainView.RestoreLayoutFromXml(filename)
            SetupFooter()
        Else
            PopupHelper.Show("Template belum tersimpan.")
        End If
    End Sub

    ''' <summary>
    ''' Opens the focused clearing in FPELUNASANBGMASUK; its code already exists, so SIMPAN updates it.
    ''' </summary>
    Private Sub CAIRKANBGToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CAIRKANBGToolStripMenuItem.Click
        Dim row As DataRow = GridView1.GetFocusedDataRow()
        ' Nothing happens when no row is focused.
        If row Is Nothing Then Exit Sub
        FPELUNASANBGMASUK.Show()
        FPELUNASANBGMASUK.Focus()
        FPELUNASANBGMASUK.txtkode.Text = row("kode").ToString
        FPELUNASANBGMASUK.txtnobg.Text = row("kodebg").ToString
        FPELUNASANBGMASUK.txtkepada.Text = row("dari").ToString
        ' A null creation or due date falls back to the current time.
        FPELUNASANBGMASUK.DateTimePicker1.Value = If(IsDBNull(row("tanggalcreated")), Now, CDate(row("tanggalcreated")))
        FPELUNASANBGMASUK.DateTimePicker2.Value = If(IsDBNull(row("tanggaljatuhtempo")), Now, CDate(row("tanggaljatuhtempo")))
        FPELUNASANBGMASUK.txtnominal.Text = row("nominal").ToString
        ' kodeakun is passed as stored, DBNull included.
        FPELUNASANBGMASUK.LookUpEdit1.EditValue = row("kodeakun")
    End Sub

End Class
