' Lists incoming consignment headers for the month and year picked in the bar, lets the user add,
' edit, soft-delete or print them, and saves the grid layout to an XML file. data_record loads and
' formats the grid from the combo and year values that bulan turns into int_bulan. CEKTUTUPBUKU
' hides edit and delete when that period has a book-closing record. The delete path shares the
' module-level sqlConnection, sqlCommand and sqlReader with the history logger, so each step
' closes any open reader before it reuses the command. Layout save and restore work with
' SetupFooter so footer and group totals are re-added after every restore.
Imports MySql.Data.MySqlClient
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.Utils
Imports System.IO
Imports System.Globalization

Public Class FLISTKONSINYASIMASUK
    ''' <summary>
    ''' Per-machine layout file in the application's startup folder, shared by every save and
    ''' restore path below.
    ''' </summary>
    Private ReadOnly filename As String = Path.Combine(Application.StartupPath, "listkonsinyasimasuk.xml")
    Public Sub button()
        ' Maps the "KONSINYASI" permission keys to the add, edit, delete and print buttons, and
        ' the helper applies access to each of them.
        AccessControlHelper.ApplyButtonAccess("KONSINYASI", New Dictionary(Of String, DevExpress.XtraBars.BarItem) From {
            {"TAMBAH", BarButtonItem12},
            {"EDIT", bredit},
            {"HAPUS", brhapus},
            {"REPORT", BarButtonItem1}
        })

    End Sub
    Dim dttable As DataTable
    Dim int_bulan As Integer
    ''' <summary>
    ''' Turns the month combo's three-letter English text into 1 to 12 in int_bulan. A value
    ''' matching no case leaves int_bulan unchanged, which is still 0 before the first match, so the
    ''' queries then filter on a month that matches nothing.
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
            PopupHelper.Show({"BULAN ERROR", "PERHATIAN", MessageBoxButtons.OK, MessageBoxIcon.Error})
        End Try
    End Sub
    ''' <summary>
    ''' Locks every column against editing. It must run after each rebind because binding can
    ''' regenerate the grid's columns.
    ''' </summary>
    Sub Read_only()
        For i As Integer = 0 To GridView1.Columns.Count - 1
            GridView1.Columns(i).OptionsColumn.AllowEdit = False
        Next
    End Sub
    ''' <summary>
    ''' Clears the existing "total" summaries before adding them, so repeated calls after load,
    ''' restore and save never stack duplicate totals. Without a "total" column the footer is still
    ''' shown, but empty.
    ''' </summary>
    Private Sub SetupFooter()
        Dim col = GridView1.Columns.ColumnByFieldName("total")

        GridView1.OptionsView.ShowFooter = True
        GridView1.GroupSummary.Clear()

        If col IsNot Nothing Then
            col.Summary.Clear()
            col.Summary.Add(DevExpress.Data.SummaryItemType.Sum, "total", "{0:n2}")
            GridView1.GroupSummary.Add(DevExpress.Data.SummaryItemType.Sum, "total", col, "{0:n2}")
        End If
    End Sub
    ''' <summary>
    ''' Reloads the grid from vwkonsinyasiheader, filtered on the month and year of TanggalCreated,
    ''' newest first. bulan runs first so int_bulan matches the combo. A non-numeric year makes CInt
    ''' throw, the catch shows the message and the grid keeps its previous data.
    ''' </summary>
    Sub data_record()
        Dim data As New DataTable
        Dim ad As MySqlDataAdapter
        bulan()
        Try
            'perintah tampil
            bukadb()
            ad = New MySqlDataAdapter("select * FROM vwkonsinyasiheader WHERE MONTH(TanggalCreated) = '" & int_bulan & "' AND YEAR(TanggalCreated) = '" & CInt(TXTTAHUN.EditValue) & "' order by TanggalCreated desc", konek)
            ad.Fill(data)
            GridControl1.DataSource = data
            ' format tanggal dd-MM-yyyy
            ApplyGridHeaderCaps(GridView1)
            ' Each date column gets its format only when the view returns it, so a missing column
            ' is skipped instead of throwing.
            If GridView1.Columns.ColumnByFieldName("TanggalCreated") IsNot Nothing Then
                GridView1.Columns("TanggalCreated").DisplayFormat.FormatType = FormatType.Custom
                GridView1.Columns("TanggalCreated").DisplayFormat.FormatString = "dd-MM-yyyy"
            End If
            If GridView1.Columns.ColumnByFieldName("TanggalEdit") IsNot Nothing Then
                GridView1.Columns("TanggalEdit").DisplayFormat.FormatType = FormatType.Custom
                GridView1.Columns("TanggalEdit").DisplayFormat.FormatString = "dd-MM-yyyy"
            End If
            If GridView1.Columns.ColumnByFieldName("Tanggal") IsNot Nothing Then
                GridView1.Columns("Tanggal").DisplayFormat.FormatType = FormatType.Custom
                GridView1.Columns("Tanggal").DisplayFormat.FormatString = "dd-MM-yyyy"
            End If
            GridView1.Columns("total").DisplayFormat.FormatType = FormatType.Numeric
            GridView1.Columns("total").DisplayFormat.FormatString = "N2"
            GridView1.BestFitColumns()
        Catch ex As Exception : MsgBox(ex.Message)
        Finally
            ' The connection is closed in Finally even after a failed query, and a failure while
            ' closing is swallowed so the following Read_only call still runs.
            Try : TutupDB() : Catch : End Try
        End Try
        Read_only()
    End Sub

    ''' <summary>
    ''' Checks mstutupbuku for a live (dlt = '0') closing record for the selected month and year. If
    ''' one exists, edit and delete are hidden; otherwise they are shown again. The month is sent as
    ''' unpadded text, for example March as "3".
    ''' </summary>
    Sub CEKTUTUPBUKU()
        bulan()
        Try
            ' The reader is shared with other code, so an open one is closed first; ExecuteReader
            ' on the same connection would fail while it is open.
            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then
                    sqlReader.Close()
                End If
            End If
            bukadb()
            sqlCommand.Connection = sqlConnection
            sqlCommand.CommandType = CommandType.Text
            sqlCommand.CommandText = "select * from mstutupbuku where bulan = @bulan and tahun = @tahun and dlt = '0'"
            sqlCommand.Parameters.Clear()
            sqlCommand.Parameters.AddWithValue("@bulan", CStr(int_bulan))
            sqlCommand.Parameters.AddWithValue("@tahun", Convert.ToString(TXTTAHUN.EditValue))
            sqlReader = sqlCommand.ExecuteReader
            ' Every matching row sets the same hidden state, so one row is enough to lock the
            ' period.
            If sqlReader.HasRows Then
                Do While sqlReader.Read
                    bredit.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
                    brhapus.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
                Loop
            Else
                bredit.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
                brhapus.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            Try
                If Not sqlReader Is Nothing Then
                    If Not sqlReader.IsClosed Then
                        sqlReader.Close()
                    End If
                End If
            Catch
            End Try
            Try
                TutupDB()
            Catch
            End Try
        End Try
    End Sub

    Private Sub FLISTKONSINYASIMASUK_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Defaults to the current month and year. The month is taken in the invariant culture so
        ' it matches the combo's English abbreviations.
        TXTTAHUN.EditValue = Format(Now, "yyyy")
        ' The layout is restored after data_record has bound the columns, and SetupFooter runs
        ' after the restore because saved layouts may have no summaries.
        CBOBULAN.EditValue = UCase(Now.ToString("MMM", Globalization.CultureInfo.InvariantCulture))
        data_record()
        button()
        If File.Exists(filename) Then
            GridControl1.MainView.RestoreLayoutFromXml(filename)
        End If

        SetupFooter()
    End Sub

    Private Sub BarButtonItem12_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem12.ItemClick
        ' Opens the entry form for a new record and calls its kodeotomatis. No grid row is passed.
        FEDITKONSINYASIMASUK.Show()
        FEDITKONSINYASIMASUK.Focus()
        FEDITKONSINYASIMASUK.kodeotomatis()
    End Sub

    Private Sub CBOBULAN_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBOBULAN.EditValueChanged
        ' Reload comes before the closing check so the list and the button state both reflect the
        ' new month.
        data_record()
        CEKTUTUPBUKU()
    End Sub

    Private Sub TXTTAHUN_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles TXTTAHUN.ItemClick
        data_record()
        CEKTUTUPBUKU()
    End Sub

    Private Sub BarButtonItem15_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem15.ItemClick
        If (CStr(MsgBox("Yakin Ingin Keluar Dari List Konsinyasi Masuk?", MsgBoxStyle.YesNo, "Exit")) = vbYes) Then
            Me.Close()
        End If
    End Sub

    Private Sub BarButtonItem1_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem1.ItemClick
        ' Prints the grid as currently shown, with the user's layout and formatting.
        GridControl1.ShowRibbonPrintPreview()
    End Sub
    ''' <summary>
    ''' Writes a delete entry to xyz for the focused row, with the user code and name taken from
    ''' Form1's captions and jumlahedit fixed at 0. It reads the row by position: Item(0) is the
    ''' transaction code and Item(1) is added to the status text. Those values depend on the column
    ''' order of the view's select *, not on the grid layout.
    ''' </summary>
    Sub hapustrhistori()
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then
                sqlReader.Close()
            End If
        End If
        Try
            sqlCommand = New MySqlCommand("insert xyz (kodepengguna, namapengguna, kodetransaksi, status, jumlahedit, tanggal) values(@kodepengguna, @namapengguna, @kodetransaksi, @status, 0, @tanggal)", sqlConnection)
            sqlCommand.Parameters.AddWithValue("@kodepengguna", Form1.KODE.Caption)
            sqlCommand.Parameters.AddWithValue("@namapengguna", Form1.NAMA.Caption)
            sqlCommand.Parameters.AddWithValue("@kodetransaksi", GridView1.GetFocusedDataRow.Item(0).ToString)
            sqlCommand.Parameters.AddWithValue("@status", "HAPUS KONSINYASI MASUK-" & GridView1.GetFocusedDataRow.Item(1).ToString)
            sqlCommand.Parameters.AddWithValue("@tanggal", Format(Now, "yyyy-MM-dd HH:mm:ss"))
            ' The insert is run through ExecuteReader and the reader is closed afterwards, leaving
            ' the shared reader closed for the next command.
            sqlReader = sqlCommand.ExecuteReader
            sqlReader.Read()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then
                sqlReader.Close()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Soft delete sets dlt = '1' on the header, then on the detail, logs it, and reloads. A
    ''' failed header update stops there; a later step still runs when an earlier one failed,
    ''' errors are only shown. A focused row is required.
    ''' </summary>
    Private Sub BarButtonItem14_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles brhapus.ItemClick
        If GridView1.GetFocusedDataRow() Is Nothing Then Exit Sub
        ' The question shows the kodekonsinyasi of the focused row.
        If (CStr(MsgBox("Apakah Konsinyasi " & GridView1.GetFocusedDataRow().Item("kodekonsinyasi") & " Akan dihapus?", MsgBoxStyle.YesNo)) = vbYes) Then
            ' Closes any reader still open on the shared connection so the update can execute.
            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then
                    sqlReader.Close()
                End If
            End If
            Try
                sqlCommand = New MySqlCommand("update trkonsinyasiheader set dlt = '1' where kodekonsinyasi = @kodekonsinyasi", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@kodekonsinyasi", GridView1.GetFocusedDataRow().Item("kodekonsinyasi"))
                sqlReader = sqlCommand.ExecuteReader
                sqlReader.Read()
            Catch ex As Exception
                MsgBox(ex.ToString)
                Exit Sub
            End Try
            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then
                    sqlReader.Close()
                End If
            End If
            Try
                sqlCommand = New MySqlCommand("update trkonsinyasidetail set dlt = '1' where kodekonsinyasi = @kodekonsinyasi", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@kodekonsinyasi", GridView1.GetFocusedDataRow().Item("kodekonsinyasi"))
                sqlReader = sqlCommand.ExecuteReader
                sqlReader.Read()
            Catch ex As Exception
                MsgBox(ex.ToString)
            End Try
            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then
                    sqlReader.Close()
                End If
            End If
            ' The history entry is written before data_record, because the reload changes which
            ' row is focused and hapustrhistori reads the focused row.
            hapustrhistori()
            data_record()
        End If
    End Sub

    ''' <summary>
    ''' A year change only reloads the list. Edit and delete visibility keep their last state until
    ''' CEKTUTUPBUKU runs again.
    ''' </summary>
    Private Sub TXTTAHUN_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TXTTAHUN.EditValueChanged
        data_record()
    End Sub

    Private Sub BarButtonItem13_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bredit.ItemClick
        ' Copies the focused row's code and penitip name into the edit form, then calls that
        ' form's data_record after both values are assigned.
        If GridView1.GetFocusedDataRow() Is Nothing Then Exit Sub
        FEDITKONSINYASIMASUK.Show()
        FEDITKONSINYASIMASUK.Focus()
        FEDITKONSINYASIMASUK.txtkodepo.Text = GridView1.GetFocusedDataRow().Item("kodekonsinyasi").ToString
        FEDITKONSINYASIMASUK.lookupsupplier.Text = GridView1.GetFocusedDataRow().Item("namapenitip").ToString
        FEDITKONSINYASIMASUK.data_record()
    End Sub

    Private Sub CBOBULAN_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles CBOBULAN.ItemClick

    End Sub

    ''' <summary>
    ''' Shows the three date columns as dd-MM-yyyy whether the value is a DateTime or text. Text is
    ''' first matched against the exact formats in invariant culture and then parsed loosely as
    ''' id-ID. If both fail, the default display text stays. Because MM/dd comes before dd/MM, text
    ''' beginning "03/05/" followed by a four-digit year reads as March 5 and shows as "05-03-" plus
    ''' the year.
    ''' </summary>
    Private Sub GridView1_CustomColumnDisplayText(ByVal sender As Object, ByVal e As CustomColumnDisplayTextEventArgs) Handles GridView1.CustomColumnDisplayText
        If e.Column IsNot Nothing Then
            If e.Column.FieldName = "TanggalCreated" OrElse
           e.Column.FieldName = "TanggalEdit" OrElse
           e.Column.FieldName = "Tanggal" Then
                If e.Value IsNot Nothing AndAlso Not IsDBNull(e.Value) Then
                    If TypeOf e.Value Is DateTime Then
                        e.DisplayText = CDate(e.Value).ToString("dd-MM-yyyy")
                    Else
                        Dim sDate As String = e.Value.ToString()
                        Dim formats As String() = {
                        "MM/dd/yyyy HH:mm:ss",
                        "MM/dd/yyyy",
                        "yyyy-MM-dd HH:mm:ss",
                        "yyyy-MM-dd",
                        "dd/MM/yyyy HH:mm:ss",
                        "dd/MM/yyyy",
                        "dd-MM-yyyy HH:mm:ss",
                        "dd-MM-yyyy"
                    }
                        Dim parsedDate As DateTime
                        If DateTime.TryParseExact(sDate, formats, CultureInfo.InvariantCulture, DateTimeStyles.None, parsedDate) OrElse
                       DateTime.TryParse(sDate, New CultureInfo("id-ID"), DateTimeStyles.None, parsedDate) Then
                            e.DisplayText = parsedDate.ToString("dd-MM-yyyy")
                        End If
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Removes the "total" summaries and hides the footer before saving, so the file holds no
    ''' summary items. SetupFooter then puts them back on screen.
    ''' </summary>
    Private Sub BtnSaveTemplate_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BtnSaveTemplate.ItemClick
        Dim col = GridView1.Columns.ColumnByFieldName("total")

        GridView1.GroupSummary.Clear()
        If col IsNot Nothing Then
            col.Summary.Clear()
        End If
        GridView1.OptionsView.ShowFooter = False

        GridControl1.MainView.SaveLayoutToXml(filename)
        SetupFooter()
    End Sub

    Private Sub BtnOpenTemplate_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BtnOpenTemplate.ItemClick
        ' After a restore, SetupFooter re-adds the totals; without a saved file only a notice is
        ' shown.
        If File.Exists(filename) Then
            GridControl1.MainView.RestoreLayoutFromXml(filename)
            SetupFooter()
        Else
            PopupHelper.Show("Template belum tersimpan.")
        End If
    End Sub


    ''' <summary>
    ''' Saves the layout as it stands, summaries included. Later restores still end in SetupFooter,
    ''' which clears those summaries before adding them again.
    ''' </summary>
    Private Sub BarButtonItem13_ItemClick_1(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem13.ItemClick
        GridControl1.MainView.SaveLayoutToXml(filename)
    End Sub
End Class
