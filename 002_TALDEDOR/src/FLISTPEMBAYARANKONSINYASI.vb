' Lists consignment payment headers for a chosen month and year in a DevExpress grid, and lets the
' user add, soft-delete, print and keep a saved grid layout. Changing the month combo or the year
' box reloads the grid through data_record and then runs CEKTUTUPBUKU, which hides the delete
' button when that period has a closing-book row. Both methods first call bulan, which turns the
' month code into int_bulan. Database work goes through the shared sqlConnection, sqlCommand and
' sqlReader, opened by bukaDB and closed by TutupDB, so each step closes any open reader before
' reusing them. Footer sums are kept out of the saved XML layout and re-added after each load or
' save.
Imports System.IO
Imports System.Data.SqlTypes
Imports DevExpress.Charts.Native
Imports DevExpress.DataAccess.Native.Excel
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.Utils
Imports DevExpress.XtraBars
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.Data
Imports DevExpress.XtraGrid.Views.Base

Public Class FLISTPEMBAYARANKONSINYASI
    ''' <summary>
    ''' Grid layout file kept next to the executable; read on load and by the open-template button,
    ''' written only by the save-template button.
    ''' </summary>
    Private ReadOnly filename As String = Path.Combine(Application.StartupPath, "listpembayarankonsinyasi.xml")
    Public Sub button()
        ' Maps each access-right name to its ribbon button, so the helper can set each button's
        ' state for the "PEMBAYARAN KONSINYASI" menu.
        AccessControlHelper.ApplyButtonAccess("PEMBAYARAN KONSINYASI", New Dictionary(Of String, BarItem) From {
            {"TAMBAH", BRTAMBAH},
            {"HAPUS", brhapus},
            {"REPORT", BarButtonItem1}
        })
    End Sub
    Dim dttable As DataTable
    ''' <summary>
    ''' Month number (1 to 12) set by bulan and read by both queries; it is 0 until a code has
    ''' matched.
    ''' </summary>
    Dim int_bulan As Integer
    Public Sub bulan()
        Try
            ' The codes match the form load's uppercased invariant "MMM" text, so MAR gives 3; a
            ' value matching none of the twelve codes leaves int_bulan at its previous value.
            If CBOBULAN.EditValue = "JAN" Then
                int_bulan = 1
            ElseIf CBOBULAN.EditValue = "FEB" Then
                int_bulan = 2
            ElseIf CBOBULAN.EditValue = "MAR" Then
                int_bulan = 3
            ElseIf CBOBULAN.EditValue = "APR" Then
                int_bulan = 4
            ElseIf CBOBULAN.EditValue = "MAY" Then
                int_bulan = 5
            ElseIf CBOBULAN.EditValue = "JUN" Then
                int_bulan = 6
            ElseIf CBOBULAN.EditValue = "JUL" Then
                int_bulan = 7
            ElseIf CBOBULAN.EditValue = "AUG" Then
                int_bulan = 8
            ElseIf CBOBULAN.EditValue = "SEP" Then
                int_bulan = 9
            ElseIf CBOBULAN.EditValue = "OCT" Then
                int_bulan = 10
            ElseIf CBOBULAN.EditValue = "NOV" Then
                int_bulan = 11
            ElseIf CBOBULAN.EditValue = "DEC" Then
                int_bulan = 12
            End If

        Catch ex As Exception
            PopupHelper.Show("BULAN ERROR", "PERHATIAN", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Public Sub Read_only()
        ' Locks every column, whatever the loaded view returned, so the list stays read-only.
        For i As Integer = 0 To GridView1.Columns.Count - 1
            GridView1.Columns(i).OptionsColumn.AllowEdit = False
        Next
    End Sub

    Private Sub SetupFooter()
        Dim colTotal = GridView1.Columns.ColumnByFieldName("total")
        GridView1.OptionsView.ShowFooter = True
        ' Clears both summary lists before adding, so repeated calls from load and the template
        ' buttons never stack duplicate sums.
        GridView1.GroupSummary.Clear()
        If colTotal IsNot Nothing Then
            colTotal.Summary.Clear()
            colTotal.Summary.Add(DevExpress.Data.SummaryItemType.Sum, "total", "{0:n2}")
            ' Same sum shown twice: once in the grid footer, and once per group when the user
            ' groups rows.
            GridView1.GroupSummary.Add(DevExpress.Data.SummaryItemType.Sum, "total", colTotal, "{0:n2}")
        End If
    End Sub
    Public Sub data_record()
        ' int_bulan must be current before the query text is built below.
        bulan()
        Try
            Call bukaDB()
            ' Filters the view by creation month and year; for example MAR puts
            ' MONTH(TanggalCreated) = '3', and the year box is converted with CInt, newest rows
            ' first.
            Dim cmd As New MySql.Data.MySqlClient.MySqlDataAdapter("select * FROM vwpembayarankonsinyasiheader WHERE MONTH(TanggalCreated) = '" & int_bulan & "' AND YEAR(TanggalCreated) = '" & CInt(TXTTAHUN.EditValue) & "' order by TanggalCreated desc", konek)
            Dim ds As New DataTable
            cmd.Fill(ds)
            GridControl1.DataSource = ds
            ' Column formats are set after binding, because the columns come from the fresh
            ' DataTable; the date columns are checked for presence but total is not.
            ApplyGridHeaderCaps(GridView1)
            If GridView1.Columns.ColumnByFieldName("TanggalCreated") IsNot Nothing Then
                GridView1.Columns("TanggalCreated").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
                GridView1.Columns("TanggalCreated").DisplayFormat.FormatString = "dd-MM-yyyy"
            End If
            If GridView1.Columns.ColumnByFieldName("TanggalEdit") IsNot Nothing Then
                GridView1.Columns("TanggalEdit").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
                GridView1.Columns("TanggalEdit").DisplayFormat.FormatString = "dd-MM-yyyy"
            End If
            If GridView1.Columns.ColumnByFieldName("Tanggal") IsNot Nothing Then
                GridView1.Columns("Tanggal").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
                GridView1.Columns("Tanggal").DisplayFormat.FormatString = "dd-MM-yyyy"
            End If

            ' If the view has no total column, this throws, the Catch shows the message, and
            ' Read_only below still runs.
            GridView1.Columns("total").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            GridView1.Columns("total").DisplayFormat.FormatString = "N2"
            GridView1.BestFitColumns()
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
            Call TutupDB()
        End Try
        ' Runs outside the Try, so the columns are locked even when the load failed.
        Read_only()
    End Sub

    Public Sub CEKTUTUPBUKU()
        ' Refreshes int_bulan in case the month changed since the last call.
        bulan()
        Try
            If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
            Call bukaDB()
            sqlCommand.Connection = sqlConnection
            sqlCommand.CommandType = CommandType.Text
            ' Month is concatenated from int_bulan, while the year goes in as a parameter taken
            ' straight from the year box.
            sqlCommand.CommandText = "select * from mstutupbuku where bulan = '" & int_bulan & "' and tahun = @tahun"
            sqlCommand.Parameters.Clear()
            sqlCommand.Parameters.AddWithValue("@tahun", TXTTAHUN.EditValue)
            sqlReader = sqlCommand.ExecuteReader
            ' Any closing-book row for the period hides delete; the loop only consumes the rows
            ' and sets the same state each pass.
            If sqlReader.HasRows Then
                While sqlReader.Read
                    brhapus.Visibility = BarItemVisibility.Never
                End While
            Else
                brhapus.Visibility = BarItemVisibility.Always
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
            Call TutupDB()
        End Try
    End Sub

    Private Sub FLISTPEMBAYARANKONSINYASI_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Uppercased invariant abbreviation (for example "Mar" becomes "MAR") so the code matches
        ' the cases in bulan.
        CBOBULAN.EditValue = UCase(Now.ToString("MMM", System.Globalization.CultureInfo.InvariantCulture))
        TXTTAHUN.EditValue = Format(Now, "yyyy")
        Call data_record()
        Call button()
        ' The saved layout is applied after data_record has built the columns, and SetupFooter
        ' follows because saved layouts hold no summaries.
        If File.Exists(filename) Then
            GridControl1.MainView.RestoreLayoutFromXml(filename)
        End If
        SetupFooter()
    End Sub


    Private Sub BarButtonItem12_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BRTAMBAH.ItemClick
        ' Shows the entry form before calling kodeotomatis on it.
        FEDITPEMBAYARANKONSINYASI.Show()
        FEDITPEMBAYARANKONSINYASI.Focus()
        FEDITPEMBAYARANKONSINYASI.kodeotomatis()
    End Sub

    Private Sub CBOBULAN_EditValueChanged(sender As Object, e As EventArgs) Handles CBOBULAN.EditValueChanged
        ' Reload first, then check the closing-book state for the same month and year.
        Call data_record()
        Call CEKTUTUPBUKU()
    End Sub

    Private Sub TXTTAHUN_EditValueChanged(sender As Object, e As EventArgs) Handles TXTTAHUN.EditValueChanged
        Call data_record()
        Call CEKTUTUPBUKU()
    End Sub

    Public Sub hapustrhistori()
        Try
            If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
            Call bukaDB()
            ' Writes one history row for the deletion, with jumlahedit fixed at 0 and the user
            ' code and name taken from the main form's captions.
            sqlCommand = New MySql.Data.MySqlClient.MySqlCommand("insert xyz (kodepengguna, namapengguna, kodetransaksi, status, jumlahedit, tanggal) values(@kodepengguna,@namapengguna,@kodetransaksi,@status,0,@tanggal)", sqlConnection)
            sqlCommand.Parameters.AddWithValue("@kodepengguna", FORM1.KODE.Caption)
            sqlCommand.Parameters.AddWithValue("@namapengguna", FORM1.NAMA.Caption)
            ' Reads the focused row by position: item 0 is the transaction code and item 1 is
            ' appended to the status text; the caller must run this before the grid is reloaded.
            sqlCommand.Parameters.AddWithValue("@kodetransaksi", GridView1.GetFocusedDataRow().Item(0).ToString)
            sqlCommand.Parameters.AddWithValue("@status", "HAPUS PEMBAYARAN KONSINYASI-" & GridView1.GetFocusedDataRow().Item(1).ToString)
            sqlCommand.Parameters.AddWithValue("@tanggal", Format(Now(), "yyyy-MM-dd HH:mm:ss"))
            sqlReader = sqlCommand.ExecuteReader
            sqlReader.Read()
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
            Call TutupDB()
        End Try
    End Sub

    Private Sub BarButtonItem14_ItemClick(sender As Object, e As ItemClickEventArgs) Handles brhapus.ItemClick
        Dim io As String
        ' Nothing to delete without a focused row; every later step reads its keys from that same
        ' row.
        If GridView1.GetFocusedDataRow() Is Nothing Then Return
        io = MsgBox("Apakah Konsinyasi " & GridView1.GetFocusedDataRow()("kodekonsinyasi") & " Akan dihapus?", MsgBoxStyle.YesNo)
        If io = vbYes Then
            Try
                'header konsinyasi
                If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
                Call bukaDB()
                ' Step one returns the linked consignment header to status TITIP.
                sqlCommand = New MySql.Data.MySqlClient.MySqlCommand("update trkonsinyasiheader set status = 'TITIP' where kodekonsinyasi = @kodekonsinyasi", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@kodekonsinyasi", GridView1.GetFocusedDataRow()("kodekonsinyasi"))
                sqlReader = sqlCommand.ExecuteReader
                sqlReader.Read()
            Catch ex As Exception
                MsgBox(ex.ToString)
            Finally
                If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
            End Try
            ' Each step has its own Try, so a failure shows a message and the next step still
            ' runs; the connection stays open between steps and TutupDB runs only after the third.
            Try
                'header pembayaran konsinyasi
                Call bukaDB()
                ' Soft delete: rows are flagged with dlt = '1' rather than removed.
                sqlCommand = New MySql.Data.MySqlClient.MySqlCommand("update trpembayarankonsinyasi set dlt = '1' where kodepembayarankonsi = @kodepembayarankonsi", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@kodepembayarankonsi", GridView1.GetFocusedDataRow()("kodepembayarankonsi"))
                sqlReader = sqlCommand.ExecuteReader
                sqlReader.Read()
            Catch ex As Exception
                MsgBox(ex.ToString)
            Finally
                If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
            End Try
            Try
                'detail pembayaran konsinyasi
                Call bukaDB()
                ' Detail rows of the same payment code get the same soft-delete flag.
                sqlCommand = New MySql.Data.MySqlClient.MySqlCommand("update trpembayarankonsinyasidetail set dlt = '1' where kodepembayarankonsi = @kodepembayarankonsi", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@kodepembayarankonsi", GridView1.GetFocusedDataRow()("kodepembayarankonsi"))
                sqlReader = sqlCommand.ExecuteReader
                sqlReader.Read()
            Catch ex As Exception
                MsgBox(ex.ToString)
            Finally
                If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
                Call TutupDB()
            End Try
            ' History is logged while the deleted row still has focus, then the list is reloaded.
            hapustrhistori()
            Call data_record()
        End If
    End Sub

    Private Sub BarButtonItem1_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarButtonItem1.ItemClick
        ' Prints the grid as currently shown, including filters and the footer sum.
        GridControl1.ShowRibbonPrintPreview()
    End Sub

    Private Sub BarButtonItem15_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarButtonItem15.ItemClick
        Dim io As String
        io = MsgBox("Yakin Ingin Keluar Dari List Pembayaran Konsinyasi Masuk?", MsgBoxStyle.YesNo, "Exit")
        If io = vbYes Then
            Me.Close()
        End If
    End Sub

    Private Sub CBOBULAN_ItemClick(sender As Object, e As ItemClickEventArgs) Handles CBOBULAN.ItemClick
    End Sub

    Private Sub GridView1_CustomColumnDisplayText(sender As Object, e As CustomColumnDisplayTextEventArgs) Handles GridView1.CustomColumnDisplayText
        If e.Column Is Nothing Then Return
        ' Applies to the three date columns and overrides their DisplayFormat, so text values are
        ' shown as dates as well.
        If e.Column.FieldName = "TanggalCreated" OrElse e.Column.FieldName = "TanggalEdit" OrElse e.Column.FieldName = "Tanggal" Then
            If e.Value Is Nothing OrElse IsDBNull(e.Value) Then Return

            Dim dateValue As DateTime
            ' Real DateTime values are formatted directly; other values are parsed as strings, and
            ' null or DBNull keeps the default text.
            If TypeOf e.Value Is DateTime Then
                e.DisplayText = CDate(e.Value).ToString("dd-MM-yyyy")
            Else
                Dim strValue = e.Value.ToString()
                ' Order matters: MM/dd/yyyy comes before dd/MM/yyyy, so a slash string whose first
                ' two parts are both 12 or less is read month first.
                Dim formats = {"MM/dd/yyyy HH:mm:ss", "MM/dd/yyyy", "yyyy-MM-dd HH:mm:ss", "yyyy-MM-dd",
                "dd/MM/yyyy HH:mm:ss",
                "dd/MM/yyyy", "dd-MM-yyyy HH:mm:ss", "dd-MM-yyyy"}

                ' If no exact format fits, a general parse under the id-ID culture is tried; text
                ' that neither accepts is left as it is.
                If DateTime.TryParseExact(strValue, formats, System.Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, dateValue) _
                OrElse DateTime.TryParse(strValue, New Globalization.CultureInfo("id-ID"), Globalization.DateTimeStyles.None, dateValue) Then
                    e.DisplayText = dateValue.ToString("dd-MM-yyyy")
                End If
            End If
        End If
    End Sub

    Private Sub BtnSaveTemplate_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BtnSaveTemplate.ItemClick
        ' Hapus semua summary dulu agar tidak tersimpan di XML template
        Dim colTotal = GridView1.Columns.ColumnByFieldName("total")
        ' Summaries and the footer are removed so the XML holds only columns, order and widths.
        GridView1.GroupSummary.Clear()
        If colTotal IsNot Nothing Then
            colTotal.Summary.Clear()
        End If
        GridView1.OptionsView.ShowFooter = False

        GridControl1.MainView.SaveLayoutToXml(filename)
        ' Pasang ulang summary
        SetupFooter()
    End Sub

    Private Sub BtnOpenTemplate_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BtnOpenTemplate.ItemClick
        If File.Exists(filename) Then
            ' Restoring replaces the view settings, so the summaries must be added again
            ' afterwards.
            GridControl1.MainView.RestoreLayoutFromXml(filename)
            ' Pasang ulang summary setelah layout dimuat
            SetupFooter()
        Else
            PopupHelper.Show("Template belum tersimpan.")
        End If

    End Sub
End Class
