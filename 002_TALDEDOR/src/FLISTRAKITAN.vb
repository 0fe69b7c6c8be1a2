' Lists assembly headers from trrakitanheader for the month picked in CBOBULAN and the year in
' TXTTAHUN, in a read-only DevExpress grid with a summed Total footer. bulan turns the month code
' into int_bulan, which both data_record (grid load) and CEKTUTUPBUKU (closing check) read, so
' bulan runs at the start of each. Changing month or year reloads the rows and then enables or
' disables edit and delete depending on whether mstutupbuku closes that period. Delete removes the
' header, then its details, logs the action, and reloads, while the grid layout can be saved to
' and restored from an XML file.
Imports DevExpress.XtraBars
Imports MySql.Data.MySqlClient
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid

Public Class FLISTRAKITAN
    ' File layout untuk tampilan grid
    Private Const filename As String = "listrakitan.xml"
    Private dttable As DataTable
    ''' <summary>
    ''' Month number 1 to 12 written only by bulan; it starts at 0 and keeps its last value when the
    ''' combo text matches no case.
    ''' </summary>
    Private int_bulan As Int32

    ''' <summary>
    ''' Passes the RAKITAN permission keys and the bar items they govern to AccessControlHelper;
    ''' runs last in Load.
    ''' </summary>
    Public Sub button()
        AccessControlHelper.ApplyButtonAccess("RAKITAN", New Dictionary(Of String, BarItem) From {
            {"TAMBAH", brtambah},
            {"EDIT", bredit},
            {"HAPUS", brhapus},
            {"REPORT", brexport}
        })
    End Sub

    Sub bulan()

        Try

            ' Matches upper-case English codes, the form Load produces: in March, "MMM" in the
            ' invariant culture gives "Mar", upper-cased to "MAR", so int_bulan becomes 3.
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
    ''' Locks every column against in-grid editing; changes go through FEDITRAKITAN instead.
    ''' </summary>
    Sub Read_only()

        For lp As Integer = 0 To GridView1.Columns.Count - 1
            GridView1.Columns(lp).OptionsColumn.AllowEdit = False

        Next
    End Sub

    ''' <summary>
    ''' bulan must run first so int_bulan matches the combo before it is used in the query.
    ''' </summary>
    Sub data_record()

        bulan()

        Try

            bukaDB()

            ' Soft-deleted rows (dlt other than '0') are left out, newest date first; a
            ' non-numeric year makes CInt throw, which the Catch reports.
            Dim adapter = New MySqlDataAdapter("select KodeRakitan, Tanggal, Keterangan, Subjek, Total from trrakitanheader WHERE MONTH(tanggal) = '" & int_bulan & "' AND YEAR(tanggal) = '" & CInt(TXTTAHUN.EditValue) & "' and dlt = '0' order by tanggal desc", konek)
            Dim dtable = New DataTable()
            adapter.Fill(dtable)
            ' Each reload binds a fresh DataTable, so captions and date formats are applied again
            ' right after.
            GridControl1.DataSource = dtable
            ApplyFriendlyColumnCaptions()
            FormatTanggalColumns()

            ' Throws if the query returns no Total column, which lands in the Catch and skips
            ' BestFitColumns.
            GridView1.Columns("Total").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            GridView1.Columns("Total").DisplayFormat.FormatString = "N2"

            GridView1.BestFitColumns()
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            Try
                TutupDB()
            Catch
            End Try
        End Try
        ' Runs outside the Try, so columns are locked even when the load failed.
        Read_only()

    End Sub

    Private Sub ApplyFriendlyColumnCaptions()
        For index As Integer = 0 To GridView1.Columns.Count - 1
            Dim column As GridColumn = GridView1.Columns(index)
            If column IsNot Nothing Then
                column.Caption = GetFriendlyCaption(column.FieldName)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Builds a caption by splitting field names at underscores, lower-to-upper case changes and
    ''' letter-digit borders, then title-casing. Example: "KODE_RAKITAN2" becomes "KODE RAKITAN2",
    ''' then "KODE RAKITAN 2", then "Kode Rakitan 2".
    ''' </summary>
    Private Function GetFriendlyCaption(fieldName As String) As String
        If String.IsNullOrWhiteSpace(fieldName) Then
            Return fieldName
        End If

        Dim result = fieldName.Replace("_", " ")
        result = System.Text.RegularExpressions.Regex.Replace(result, "([a-z])([A-Z])", "$1 $2")
        result = System.Text.RegularExpressions.Regex.Replace(result, "([A-Za-z])([0-9])", "$1 $2")
        result = System.Text.RegularExpressions.Regex.Replace(result, "([0-9])([A-Za-z])", "$1 $2")

        ' Lower-casing first makes ToTitleCase act on all-caps words too, which it would otherwise
        ' leave as they are.
        result = System.Globalization.CultureInfo.InvariantCulture.TextInfo.ToTitleCase(result.ToLowerInvariant())

        ' An all-lowercase "koderakitan" has no case change to split on and comes out as
        ' "Koderakitan"; this keeps the camel form instead.
        If result = "Koderakitan" Then
            Return "KodeRakitan"
        End If

        Return result
    End Function


    Private Sub FLISTRAKITAN_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        CBOBULAN.EditValue = UCase(Now().ToString("MMM", System.Globalization.CultureInfo.InvariantCulture))
        TXTTAHUN.EditValue = Format(Now(), "yyyy")

        GridControl1.ContextMenuStrip = ContextMenuStrip1

        ' Rows load before the layout is restored so the grid already has columns for the saved
        ' layout to apply to.
        data_record()
        If System.IO.File.Exists(filename) Then
            GridControl1.MainView.RestoreLayoutFromXml(filename)
        End If
        ' Runs after the restore so the Total sum footer is present whatever the saved layout
        ' holds.
        SetupFooter()
        Dim focusedView As DevExpress.XtraGrid.Views.Grid.GridView = GridView1

        button()
    End Sub

    Private Sub BarButtonItem12_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles brtambah.ItemClick
        ' kodeotomatis runs before Show so the add form opens with its code already set.
        FEDITRAKITAN.kodeotomatis()
        FEDITRAKITAN.Show()
        FEDITRAKITAN.Focus()
    End Sub

    Private Sub BarButtonItem15_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles brkeluar.ItemClick

        Dim df As String
        Dim tanya As String

        tanya = "Yakin Ingin Keluar Dari List Rakitan?"
        df = MsgBox(tanya, vbYesNo, "Exit")
        If df = vbYes Then
            Me.Close()
        End If

    End Sub

    Private Sub BarButtonItem1_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles brexport.ItemClick
        GridControl1.ShowRibbonPrintPreview()

    End Sub

    ''' <summary>
    ''' Writes an audit row naming the current user from Form1's captions, the focused transaction
    ''' and a timestamp; it must run while the deleted row is still focused, before the grid
    ''' reloads.
    ''' </summary>
    Public Sub hapustrhistori()
        Try
            If sqlReader IsNot Nothing Then If Not sqlReader.IsClosed Then sqlReader.Close()

            bukaDB()
            sqlCommand = New MySql.Data.MySqlClient.MySqlCommand("insert xyz (kodepengguna, namapengguna, kodetransaksi, status, jumlahedit, tanggal) values(@kodepengguna, @namapengguna, @kodetransaksi, @status, 0, @tanggal)", sqlConnection)
            sqlCommand.Parameters.AddWithValue("@kodepengguna", Form1.KODE.Caption)
            sqlCommand.Parameters.AddWithValue("@namapengguna", Form1.NAMA.Caption)
            sqlCommand.Parameters.AddWithValue("@kodetransaksi", GridView1.GetFocusedDataRow(0).ToString)
            sqlCommand.Parameters.AddWithValue("@status", "HAPUS RAKITAN-" & GridView1.GetFocusedDataRow(0).ToString)
            sqlCommand.Parameters.AddWithValue("@tanggal", Format(Now(), "yyyy-MM-dd HH:mm:ss"))
            sqlReader = sqlCommand.ExecuteReader

            sqlReader.Read()


        Catch ex As Exception
            MsgBox(ex.ToString())
        Finally
            Try
                If sqlReader IsNot Nothing Then If Not sqlReader.IsClosed Then sqlReader.Close()
            Catch
            End Try
            Try
                TutupDB()
            Catch
            End Try
        End Try


    End Sub


    Private Sub BarButtonItem14_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles brhapus.ItemClick

        Dim df As String
        Dim tanya As String

        ' Nothing to delete when no row is focused.
        If GridView1.GetFocusedDataRow() Is Nothing Then Return
        tanya = "Apakah Rakitan " & GridView1.GetFocusedDataRow()("koderakitan") & " Akan dihapus?"
        df = MsgBox(tanya, vbYesNo)

        If df = vbYes Then

            Try
                If sqlReader IsNot Nothing Then If Not sqlReader.IsClosed Then sqlReader.Close()

                bukaDB()
                ' Header and detail deletes sit in separate Try blocks; a header failure stops the
                ' delete before the details are touched.
                sqlCommand = New MySql.Data.MySqlClient.MySqlCommand("delete from trrakitanheader where koderakitan = @koderakitan", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@koderakitan", GridView1.GetFocusedDataRow()("koderakitan"))
                sqlReader = sqlCommand.ExecuteReader

                sqlReader.Read()


            Catch ex As Exception
                MsgBox(ex.ToString())
                TutupDB()
                Exit Sub
            Finally
                Try
                    If sqlReader IsNot Nothing Then If Not sqlReader.IsClosed Then sqlReader.Close()
                Catch
                End Try
            End Try

            ' Reached only when the header delete succeeded, since that Catch exits the Sub; a
            ' detail failure is shown but the log and reload still follow.
            Try

                bukaDB()
                sqlCommand = New MySql.Data.MySqlClient.MySqlCommand("delete from trrakitandetail where koderakitan = @koderakitan", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@koderakitan", GridView1.GetFocusedDataRow()("koderakitan"))
                sqlReader = sqlCommand.ExecuteReader

                sqlReader.Read()

            Catch ex As Exception
                MsgBox(ex.ToString())
            Finally
                Try
                    If sqlReader IsNot Nothing Then If Not sqlReader.IsClosed Then sqlReader.Close()
                Catch
                End Try
                Try
                    TutupDB()
                Catch
                End Try
            End Try
            ' Logs before data_record so the focused row still holds the deleted record's values.
            hapustrhistori()

            data_record()


        End If

    End Sub

    ''' <summary>
    ''' Copies the focused row's code, description, date and subject into the edit form, then has it
    ''' load its own data.
    ''' </summary>
    Private Sub BarButtonItem13_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bredit.ItemClick
        If GridView1.GetFocusedDataRow() Is Nothing Then Return
        FEDITRAKITAN.Show()
        FEDITRAKITAN.Focus()
        FEDITRAKITAN.txtkodejurnal.Text = GridView1.GetFocusedDataRow()("koderakitan").ToString()
        FEDITRAKITAN.txtketerangan.Text = GridView1.GetFocusedDataRow()("keterangan").ToString()
        FEDITRAKITAN.DateTimePicker1.Value = CDate(GridView1.GetFocusedDataRow()("tanggal"))
        FEDITRAKITAN.ComboBox1.Text = GridView1.GetFocusedDataRow()("subjek").ToString()
        ' Opens the shared connection that the edit form's data_record1 and data_record2 then run
        ' on.
        bukaDB()
        FEDITRAKITAN.data_record1()
        FEDITRAKITAN.data_record2()
    End Sub

    Private Sub CBOBULAN_ItemClick(sender As Object, e As ItemClickEventArgs) Handles CBOBULAN.ItemClick

    End Sub

    ''' <summary>
    ''' Month and year changes both reload the rows and then recheck the closing state for the new
    ''' period.
    ''' </summary>
    Private Sub CBOBULAN_EditValueChanged(sender As Object, e As EventArgs) Handles CBOBULAN.EditValueChanged
        data_record()
        CEKTUTUPBUKU()
    End Sub

    Private Sub TXTTAHUN_ItemClick(sender As Object, e As ItemClickEventArgs) Handles TXTTAHUN.ItemClick

    End Sub

    Private Sub TXTTAHUN_EditValueChanged(sender As Object, e As EventArgs) Handles TXTTAHUN.EditValueChanged
        data_record()
        CEKTUTUPBUKU()
    End Sub

    ''' <summary>
    ''' Disables edit and delete when mstutupbuku has an active row for the selected month and year,
    ''' and enables them otherwise.
    ''' </summary>
    Sub CEKTUTUPBUKU()

        bulan()

        Try
            If sqlReader IsNot Nothing Then If Not sqlReader.IsClosed Then sqlReader.Close()

            bukaDB()
            sqlCommand.Connection = sqlConnection
            sqlCommand.CommandType = CommandType.Text
            sqlCommand.CommandText = "select * from mstutupbuku where bulan = @bulan and tahun = @tahun and dlt = '0'"
            ' sqlCommand is shared with other methods, so earlier parameters are cleared before
            ' these are added.
            sqlCommand.Parameters.Clear()
            sqlCommand.Parameters.AddWithValue("@bulan", int_bulan.ToString())
            sqlCommand.Parameters.AddWithValue("@tahun", TXTTAHUN.EditValue)
            sqlReader = sqlCommand.ExecuteReader


            ' Any matching row closes the period; the loop only drains the reader, since the state
            ' set is the same for every row.
            If sqlReader.HasRows Then
                While sqlReader.Read
                    bredit.Enabled = False
                    brhapus.Enabled = False
                End While
            Else
                bredit.Enabled = True
                brhapus.Enabled = True
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            Try
                If sqlReader IsNot Nothing Then If Not sqlReader.IsClosed Then sqlReader.Close()
            Catch
            End Try
            Try
                TutupDB()
            Catch
            End Try
        End Try

    End Sub

    Private Sub CETAKRAKITANToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CETAKRAKITANToolStripMenuItem.Click
        If GridView1.GetFocusedDataRow() Is Nothing Then Return
        ' kodeprint is handed to FCETAKBUKTIRAKITAN through shared state, so it must be set before
        ' the modal dialog opens.
        kodeprint = GridView1.GetFocusedDataRow()("koderakitan").ToString()
        FCETAKBUKTIRAKITAN.ShowDialog()
    End Sub

    ''' <summary>
    ''' Any column whose field name contains "tanggal" in any case shows as day-month-year.
    ''' </summary>
    Private Sub FormatTanggalColumns()
        For index As Integer = 0 To GridView1.Columns.Count - 1
            Dim fieldName As String = GridView1.Columns(index).FieldName
            If Not String.IsNullOrEmpty(fieldName) AndAlso fieldName.ToLower().Contains("tanggal") Then
                GridView1.Columns(index).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
                GridView1.Columns(index).DisplayFormat.FormatString = "dd-MM-yyyy"
            End If
        Next
    End Sub

    ''' <summary>
    ''' Covers date values that reach the grid as text, which the column DisplayFormat alone does
    ''' not reformat.
    ''' </summary>
    Private Sub GridView1_CustomColumnDisplayText(sender As Object, e As DevExpress.XtraGrid.Views.Base.CustomColumnDisplayTextEventArgs) Handles GridView1.CustomColumnDisplayText
        If e.Column IsNot Nothing AndAlso Not String.IsNullOrEmpty(e.Column.FieldName) AndAlso e.Column.FieldName.ToLower().Contains("tanggal") Then
            If e.Value IsNot Nothing AndAlso Not IsDBNull(e.Value) Then
                If TypeOf e.Value Is DateTime Then
                    e.DisplayText = CType(e.Value, DateTime).ToString("dd-MM-yyyy")
                Else
                    Dim dateStr As String = e.Value.ToString()
                    ' Exact formats are tried in order, so an ambiguous "03/05/yyyy" reads
                    ' month-first; the id-ID parse runs only when none match, and text that fails
                    ' both keeps the grid's default display.
                    Dim dateFormats() As String = {"MM/dd/yyyy HH:mm:ss", "MM/dd/yyyy", "yyyy-MM-dd HH:mm:ss", "yyyy-MM-dd", "dd/MM/yyyy HH:mm:ss", "dd/MM/yyyy", "dd-MM-yyyy HH:mm:ss", "dd-MM-yyyy"}
                    Dim formattedDate As DateTime
                    If DateTime.TryParseExact(dateStr, dateFormats, System.Globalization.CultureInfo.InvariantCulture, System.Globalization.DateTimeStyles.None, formattedDate) OrElse DateTime.TryParse(dateStr, New System.Globalization.CultureInfo("id-ID"), System.Globalization.DateTimeStyles.None, formattedDate) Then
                        e.DisplayText = formattedDate.ToString("dd-MM-yyyy")
                    End If
                End If
            End If
        End If
    End Sub

    ' -------------------------------------------------------
    ' Setup Footer Total Summary di Grid View
    ' -------------------------------------------------------
    Private Sub SetupFooter()
        ' Returns early when there is no Total column, leaving the footer as it is.
        Dim targetFieldName As String = "Total"
        Dim totalColumn As GridColumn = GridView1.Columns.ColumnByFieldName(targetFieldName)
        If totalColumn Is Nothing Then Return
        GridView1.OptionsView.ShowFooter = True
        ' Clears before adding so repeated calls (Load, open, save) never stack duplicate sums.
        GridView1.GroupSummary.Clear()
        totalColumn.Summary.Clear()
        totalColumn.Summary.Add(DevExpress.Data.SummaryItemType.Sum, targetFieldName, "{0:n2}")
        GridView1.GroupSummary.Add(DevExpress.Data.SummaryItemType.Sum, targetFieldName, totalColumn, "{0:n2}")
    End Sub

    ''' <summary>
    ''' Strips the summaries and hides the footer before saving so the XML carries layout only, then
    ''' puts the footer back through SetupFooter.
    ''' </summary>
    Private Sub btnSaveTemplate_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnSaveTemplate.ItemClick
        Dim targetFieldName As String = "Total"
        Dim totalColumn As GridColumn = GridView1.Columns.ColumnByFieldName(targetFieldName)
        GridView1.GroupSummary.Clear()
        If totalColumn IsNot Nothing Then
            totalColumn.Summary.Clear()
        End If
        GridView1.OptionsView.ShowFooter = False
        GridControl1.MainView.SaveLayoutToXml(filename)
        SetupFooter()
    End Sub


    ''' <summary>
    ''' Restores the saved layout and then rebuilds the footer; with no file, only a notice is
    ''' shown.
    ''' </summary>
    Private Sub btnOpenTemplate_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnOpenTemplate.ItemClick
        If System.IO.File.Exists(filename) Then
            GridControl1.MainView.RestoreLayoutFromXml(filename)
            SetupFooter()
        Else
            PopupHelper.Show("Template belum tersimpan.")
        End If
    End Sub

End Class
