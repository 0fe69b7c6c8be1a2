' Lists purchase orders from the vwpoheader view for one chosen month and year in a DevExpress
' grid, and lets the user add, edit, delete, print or convert the focused order. Changing the
' month combo or the year box reloads the grid through data_record and then runs CEKTUTUPBUKU,
' which turns the edit and delete buttons off when a matching row exists in mstutupbuku. Database
' work goes through bukaDB/TutupDB and the shared sqlReader and sqlCommand, so routines close any
' open reader before reusing them. The grid layout can be saved to and restored from an XML file;
' footer summaries are stripped before saving and rebuilt by SetupFooter afterward.
Imports DevExpress.Utils
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports System.IO
Imports MySql.Data.MySqlClient


Public Class FLISTORDERPEMBELIAN
    ''' <summary>
    ''' Layout file kept beside the executable. Load and the open-template button read it, and the
    ''' save-template button writes it.
    ''' </summary>
    Private ReadOnly filename As String = Path.Combine(Application.StartupPath, "listorderpembelian.xml")
    Dim dttable As DataTable
    ''' <summary>
    ''' Month number 1 to 12, set by bulan and used by both month queries. It stays 0 until a name
    ''' matches, and an unrecognised value leaves the previous month in place.
    ''' </summary>
    Dim int_bulan As Integer
    ''' <summary>
    ''' Hands the access helper the four bar items, keyed by action name, for the ORDER PEMBELIAN
    ''' module. brkeluar and the template buttons are not in the map.
    ''' </summary>
    Sub button()
        Dim buttonMap As New Dictionary(Of String, BarItem) From {
            {"TAMBAH", brtambah},
            {"EDIT", bredit},
            {"HAPUS", brhapus},
            {"REPORT", brexport}
        }

        AccessControlHelper.ApplyButtonAccess("ORDER PEMBELIAN", buttonMap)
    End Sub
    ''' <summary>
    ''' Turns the three-letter English month in CBOBULAN into a number; for example MAR gives 3. Any
    ''' other text falls through the Select without changing int_bulan.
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
    ''' Locks every grid column against editing. It runs after each reload so that columns created
    ''' from the new data source are locked as well.
    ''' </summary>
    Sub Read_only()


        For i = 0 To GridView1.Columns.Count - 1
            GridView1.Columns(i).OptionsColumn.AllowEdit = False
        Next


    End Sub
    ''' <summary>
    ''' Rebuilds the footer: a row count under kodepo and two-decimal sums under biaya, subtotal,
    ''' pajak and total, with the same sums added as group summaries. The group list and each
    ''' column's summaries are cleared first, so calling it again after a layout restore or save
    ''' does not stack duplicates. Columns missing from the grid are skipped.
    ''' </summary>
    Private Sub SetupFooter()
        Dim targetColumns = New String() {"biaya", "subtotal", "pajak", "total"}

        Dim colKodePo = GridView1.Columns.ColumnByFieldName("kodepo")

        ' Aktifkan footer
        GridView1.OptionsView.ShowFooter = True

        ' Bersihkan summary lama
        GridView1.GroupSummary.Clear()

        ' Hapus summary footer lama kodepo
        If colKodePo IsNot Nothing Then
            colKodePo.Summary.Clear()
            colKodePo.Summary.Add(DevExpress.Data.SummaryItemType.Count, "kodepo", "Jumlah Data: {0:n0}")
        End If

        For Each colName In targetColumns
            Dim col = GridView1.Columns.ColumnByFieldName(colName)
            If col IsNot Nothing Then
                col.Summary.Clear()

                ' Footer
                col.Summary.Add(DevExpress.Data.SummaryItemType.Sum, colName, "{0:n2}")

                ' Group summary
                GridView1.GroupSummary.Add(DevExpress.Data.SummaryItemType.Sum, colName, col, "{0:n2}")
            End If
        Next
    End Sub
    ''' <summary>
    ''' Reloads the grid for the selected month and year. bulan runs first so int_bulan is current;
    ''' the view rows then go into a fresh DataTable, newest first, bound to GridControl1. Read_only
    ''' sits after the Try, so columns are locked even when the query fails.
    ''' </summary>
    Sub data_record()
        bulan()
        Try


            Call bukaDB()
            ' The year goes through CInt, so non-numeric text in the year box raises here and is
            ' shown by the Catch. Both values are compared with MONTH() and YEAR() of
            ' TanggalCreated.
            Dim da As New MySqlDataAdapter("select kodepo, tanggalcreated, namasupplier, status, biaya, subtotal, pajak, total,tanggaledit, kodepi  FROM vwpoheader WHERE MONTH(TanggalCreated) = '" & int_bulan & "' AND YEAR(TanggalCreated) = '" & CInt(TXTTAHUN.EditValue) & "' order by TanggalCreated desc", Konek)
            Dim dt As New DataTable
            da.Fill(dt)
            GridControl1.DataSource = dt
            Call ApplyGridHeaderCaps(GridView1)


            ' Date columns get a dd-MM-yyyy format only if they exist. CustomColumnDisplayText
            ' gives text values the same form.
            If GridView1.Columns.ColumnByFieldName("tanggalcreated") IsNot Nothing Then
                GridView1.Columns("tanggalcreated").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
                GridView1.Columns("tanggalcreated").DisplayFormat.FormatString = "dd-MM-yyyy"
            End If

            If GridView1.Columns.ColumnByFieldName("tanggaledit") IsNot Nothing Then
                GridView1.Columns("tanggaledit").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
                GridView1.Columns("tanggaledit").DisplayFormat.FormatString = "dd-MM-yyyy"
            End If

            ' Indexes 4 to 7 follow the SELECT order, so they are biaya, subtotal, pajak and
            ' total. Reordering the query columns would move these formats onto other fields.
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
            ' Closes the shared reader if it is still open, then releases the connection.
            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then sqlReader.Close()
            End If
            Call TutupDB()
        End Try
        Read_only()
    End Sub
    Sub CEKTUTUPBUKU()
        bulan()

        Try
            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then sqlReader.Close()
            End If
            Call bukaDB()
            ' The shared sqlCommand is reused, so its parameter list is cleared before the year is
            ' added.
            sqlCommand.Connection = sqlConnection
            sqlCommand.CommandType = CommandType.Text
            sqlCommand.CommandText = "select * from mstutupbuku where bulan = '" & int_bulan & "' and tahun = @tahun and dlt = '0'"
            sqlCommand.Parameters.Clear()
            sqlCommand.Parameters.AddWithValue("@tahun", Convert.ToString(TXTTAHUN.EditValue))
            sqlReader = sqlCommand.ExecuteReader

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
            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then sqlReader.Close()
            End If
            Call TutupDB()
        End Try
    End Sub
    ''' <summary>
    ''' Sets month and year to today, loads the rows, applies access rules, then restores any saved
    ''' layout. The restore comes after data_record so the grid already has its columns. SetupFooter
    ''' runs last so the summaries exist even when the restored layout has none.
    ''' </summary>
    Private Sub FLISTORDERPEMBELIAN_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        GridControl1.ContextMenuStrip = ContextMenuStrip1

        ' The invariant culture keeps the abbreviation in English, so Mar becomes MAR and matches
        ' the names bulan expects.
        CBOBULAN.EditValue = UCase(Now.ToString("MMM", Globalization.CultureInfo.InvariantCulture))
        TXTTAHUN.EditValue = Format(Now, "yyyy")

        Call data_record()
        Call button()

        If File.Exists(filename) Then
            GridControl1.MainView.RestoreLayoutFromXml(filename)
        End If

        GridView1.ShowFindPanel()

        SetupFooter()
    End Sub

    ''' <summary>
    ''' Opens the default instance of FOrderPembelianEdit in NEW mode. The status is set before
    ''' Show, so the form already has it when it appears.
    ''' </summary>
    Private Sub BTNTAMBAH_ItemClick(sender As Object, e As ItemClickEventArgs) Handles brtambah.ItemClick
        Dim frm = FOrderPembelianEdit
        frm.statusorderpembelian = "NEW"
        frm.Show()
        frm.Focus()

    End Sub
    ''' <summary>
    ''' Inserts a history row for a deleted order. User code and name come from Form1's captions.
    ''' kodetransaksi is field 0 (kodepo) of the focused row, and the status text ends with field 1
    ''' (tanggalcreated). jumlahedit is fixed at 0 and the current time is passed as text. It reads
    ''' the focused row, so it must run before data_record replaces the grid's data source.
    ''' </summary>
    Sub hapustrhistori()
        Try
            If sqlReader Is Nothing = False Then
                If sqlReader.IsClosed = False Then sqlReader.Close()
            End If
            Call bukaDB()
            sqlCommand = New MySqlCommand("insert xyz (kodepengguna, namapengguna, kodetransaksi, status, jumlahedit, tanggal) values(@kodepengguna, @namapengguna, @kodetransaksi, @status, 0, @tanggal)", sqlConnection)
            sqlCommand.Parameters.AddWithValue("@kodepengguna", Form1.KODE.Caption)
            sqlCommand.Parameters.AddWithValue("@namapengguna", Form1.NAMA.Caption)
            sqlCommand.Parameters.AddWithValue("@kodetransaksi", GridView1.GetFocusedDataRow(0).ToString)
            sqlCommand.Parameters.AddWithValue("@status", "HAPUS ORDER PEMBELIAN-" & GridView1.GetFocusedDataRow(1).ToString)
            sqlCommand.Parameters.AddWithValue("@tanggal", Format(Now, "yyyy-MM-dd HH:mm:ss"))

            sqlReader = sqlCommand.ExecuteReader
            sqlReader.Read()
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then sqlReader.Close()
            End If
            Call TutupDB()
        End Try
    End Sub
    ''' <summary>
    ''' Asks for confirmation naming the focused kodepo, deletes the order from trpoheader and then
    ''' trpodetail, logs it through hapustrhistori and reloads the list. If the detail delete fails,
    ''' the error is only shown, and the history row and the reload still follow.
    ''' </summary>
    Private Sub BTNHAPUS_ItemClick(sender As Object, e As ItemClickEventArgs) Handles brhapus.ItemClick
        If GridView1.GetFocusedDataRow Is Nothing Then
            PopupHelper.Show("Pilih data order pembelian terlebih dahulu.", "Informasi", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Select Case MsgBox("Apakah PO " & GridView1.GetFocusedDataRow("kodepo") & " Akan dihapus?", MsgBoxStyle.YesNo)
            Case vbYes
                Try
                    If Not sqlReader Is Nothing Then
                        If Not sqlReader.IsClosed Then sqlReader.Close()
                    End If
                    Call bukaDB()
                    ' The header is deleted before the details, and each delete has its own Try;
                    ' a header failure stops the delete before the details are touched.
                    sqlCommand = New MySqlCommand("delete from trpoheader where kodepo = @kodepo", sqlConnection)
                    sqlCommand.Parameters.AddWithValue("@kodepo", Convert.ToString(GridView1.GetFocusedDataRow("kodepo")))
                    sqlReader = sqlCommand.ExecuteReader
                    sqlReader.Read()
                Catch ex As Exception
                    MsgBox(ex.ToString)
                    Call TutupDB()
                    Exit Sub
                Finally
                    If Not sqlReader Is Nothing Then
                        If Not sqlReader.IsClosed Then sqlReader.Close()
                    End If
                End Try
                Try
                    Call bukaDB()
                    sqlCommand = New MySqlCommand("delete from trpodetail where kodepo = @kodepo", sqlConnection)
                    sqlCommand.Parameters.AddWithValue("@kodepo", Convert.ToString(GridView1.GetFocusedDataRow("kodepo")))
                    sqlReader = sqlCommand.ExecuteReader
                    sqlReader.Read()
                Catch ex As Exception
                    MsgBox(ex.ToString)
                Finally
                    If Not sqlReader Is Nothing Then
                        If Not sqlReader.IsClosed Then sqlReader.Close()
                    End If
                    Call TutupDB()
                End Try
                Call hapustrhistori()
                Call data_record()
        End Select
    End Sub

    ''' <summary>
    ''' A month change reloads the rows and then rechecks the closing state for the new month;
    ''' TXTTAHUN does the same for year changes.
    ''' </summary>
    Private Sub CBOBULAN_EditValueChanged(sender As Object, e As EventArgs) Handles CBOBULAN.EditValueChanged
        Call data_record()
        Call CEKTUTUPBUKU()
    End Sub

    Private Sub TXTTAHUN_ItemClick(sender As Object, e As ItemClickEventArgs) Handles TXTTAHUN.ItemClick
    End Sub

    Private Sub TXTTAHUN_EditValueChanged(sender As Object, e As EventArgs) Handles TXTTAHUN.EditValueChanged
        Call data_record()
        Call CEKTUTUPBUKU()

    End Sub

    ''' <summary>
    ''' Gives the editor EDIT status and the focused kodepo before Show. Its data_record is called
    ''' after Show, so it loads the order by the code already in txtkodepo.
    ''' </summary>
    Private Sub BTNEDIT_ItemClick(sender As Object, e As ItemClickEventArgs) Handles bredit.ItemClick
        If GridView1.GetFocusedDataRow Is Nothing Then
            PopupHelper.Show("Pilih data order pembelian terlebih dahulu.", "Informasi", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim frm = FOrderPembelianEdit
        frm.statusorderpembelian = "EDIT"
        frm.txtkodepo.Text = GridView1.GetFocusedDataRow("kodepo").ToString

        frm.Show()
        frm.Focus()
        frm.data_record()

    End Sub

    ''' <summary>
    ''' Closes the list only after a Yes answer.
    ''' </summary>
    Private Sub BTNKELUAR_ItemClick(sender As Object, e As ItemClickEventArgs) Handles brkeluar.ItemClick
        Select Case MsgBox("Yakin Ingin Keluar Dari List Order Pembelian?", MsgBoxStyle.YesNo, "Exit")
            Case vbYes
                Me.Close()
        End Select
    End Sub

    ''' <summary>
    ''' Opens the purchase editor and fills it from the focused order: kodepo and the supplier name
    ''' go into its controls, and LoadOrderPembelian receives the same kodepo. Here Show comes
    ''' before the fields are set, unlike the edit handler.
    ''' </summary>
    Private Sub KEPEMBELIANToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles KEPEMBELIANToolStripMenuItem.Click
        If GridView1.GetFocusedDataRow Is Nothing Then
            PopupHelper.Show("Pilih data order pembelian terlebih dahulu.", "Informasi", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        FPembelianEdit.Show()
        FPembelianEdit.txtkodepo.Text = GridView1.GetFocusedDataRow("kodepo").ToString()
        FPembelianEdit.lookupsupplier.Text = GridView1.GetFocusedDataRow("namasupplier").ToString
        FPembelianEdit.LoadOrderPembelian(GridView1.GetFocusedDataRow("kodepo").ToString())

    End Sub

    ''' <summary>
    ''' KodePoCetak is set before Show, so the print form has the order code when it opens.
    ''' </summary>
    Private Sub CETAKBUKTIORDERPEMBELIANToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CETAKBUKTIORDERPEMBELIANToolStripMenuItem.Click
        If GridView1.GetFocusedDataRow Is Nothing Then
            PopupHelper.Show("Pilih data order pembelian terlebih dahulu.", "Informasi", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If


        FCETAKBUKTIORDERPEMBELIAN.KodePoCetak = Convert.ToString(GridView1.GetFocusedDataRow("kodepo"))
        FCETAKBUKTIORDERPEMBELIAN.Show()
        FCETAKBUKTIORDERPEMBELIAN.Focus()
    End Sub

    ''' <summary>
    ''' Opens the ribbon print preview of the grid with its current filter and layout.
    ''' </summary>
    Private Sub BTNEXCEL_ItemClick(sender As Object, e As ItemClickEventArgs) Handles brexport.ItemClick
        GridControl1.ShowRibbonPrintPreview()
    End Sub

    Private Sub CBOBULAN_ItemClick(sender As Object, e As ItemClickEventArgs) Handles CBOBULAN.ItemClick

    End Sub


    ''' <summary>
    ''' Shows both date columns as dd-MM-yyyy. DateTime values are formatted directly; text is tried
    ''' against the fixed formats in order, then parsed with the id-ID culture. MM/dd/yyyy is tried
    ''' before dd/MM/yyyy, so text like 03/04/yyyy is read as month 3, day 4 and shown as
    ''' 04-03-yyyy. Nulls, and text neither parse accepts, keep the grid's default text.
    ''' </summary>
    Private Sub GridView1_CustomColumnDisplayText(sender As Object, e As CustomColumnDisplayTextEventArgs) Handles GridView1.CustomColumnDisplayText
        If e.Column Is Nothing Then Exit Sub

        If e.Column.FieldName = "tanggalcreated" OrElse e.Column.FieldName = "tanggaledit" Then
            If e.Value Is Nothing OrElse IsDBNull(e.Value) Then Exit Sub

            ' Kalau sudah DateTime, langsung format
            If TypeOf e.Value Is DateTime Then
                e.DisplayText = CDate(e.Value).ToString("dd-MM-yyyy")
                Exit Sub
            End If

            ' Kalau masih string -> coba parsing
            Dim stringDate As String = e.Value.ToString()
            Dim parsedDate As DateTime

            If DateTime.TryParseExact(stringDate,
                              {"MM/dd/yyyy HH:mm:ss", "MM/dd/yyyy",
                               "yyyy-MM-dd HH:mm:ss", "yyyy-MM-dd",
                               "dd/MM/yyyy HH:mm:ss", "dd/MM/yyyy",
                               "dd-MM-yyyy HH:mm:ss", "dd-MM-yyyy"},
                              Globalization.CultureInfo.InvariantCulture,
                              Globalization.DateTimeStyles.None,
                              parsedDate) OrElse DateTime.TryParse(stringDate,
                                 New Globalization.CultureInfo("id-ID"),
                                 Globalization.DateTimeStyles.None,
                                 parsedDate) Then

                e.DisplayText = parsedDate.ToString("dd-MM-yyyy")
            End If
        End If
    End Sub


    ''' <summary>
    ''' Saves the layout without summaries. The group summaries and the footer items on kodepo and
    ''' the four amount columns are cleared and the footer hidden; SetupFooter puts them back after
    ''' the file is written. The saved file therefore carries none of these summary items, and
    ''' loading it relies on SetupFooter to add them.
    ''' </summary>
    Private Sub BtnSaveTemplate_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BtnSaveTemplate.ItemClick
        Dim targetColumns = New String() {"kodepo", "biaya", "subtotal", "pajak", "total"}

        ' Hapus summary footer & group summary sebelum simpan layout
        GridView1.GroupSummary.Clear()
        For Each colName In targetColumns
            Dim col = GridView1.Columns.ColumnByFieldName(colName)
            If col IsNot Nothing Then
                col.Summary.Clear()
            End If
        Next
        GridView1.OptionsView.ShowFooter = False

        ' Simpan layout ke file
        GridControl1.MainView.SaveLayoutToXml(filename)

        ' Tampilkan footer kembali
        SetupFooter()
    End Sub

    ''' <summary>
    ''' Restores the saved layout, then rebuilds the summaries it lacks. Without a file, a notice is
    ''' shown and the grid stays as it is.
    ''' </summary>
    Private Sub BtnOpenTemplate_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BtnOpenTemplate.ItemClick
        If File.Exists(filename) Then
            ' Load layout
            GridControl1.MainView.RestoreLayoutFromXml(filename)

            ' Aktifkan footer & summary lagi
            SetupFooter()
        Else
            PopupHelper.Show("Template belum tersimpan.")
        End If
    End Sub

End Class
