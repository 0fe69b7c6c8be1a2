' Lists purchase invoices for one month and year in a DevExpress grid and routes add, edit,
' delete, print and status-check actions for the focused row. The month combo and the year box
' drive everything. bulan turns the month abbreviation into int_bulan, which data_record,
' CEKTUTUPBUKU and the status check all read, so bulan runs first in each of them. Changing either
' box reloads the grid and then checks whether the period is closed; a closed period switches edit
' and delete off. Edit and delete are also limited to rows whose Status is KREDIT. The grid layout
' can be saved to and restored from an XML file beside the executable, and the footer sums are
' re-added after each restore.
Imports MySql.Data.MySqlClient
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraReports.UI
Imports TALDEDOR.AccessControlHelper

Public Class FLISTPEMBELIAN
    ''' <summary>
    ''' Created lazily by EnsurePeriksaStatusFakturMenu. While it is Nothing, the menu item has not
    ''' been added yet.
    ''' </summary>
    Private menuPeriksaStatusFaktur As ToolStripMenuItem
    ''' <summary>
    ''' Layout file used by the load, save-template and open-template paths. It sits in the
    ''' application's startup folder, so every user of that install shares one layout.
    ''' </summary>
    Private ReadOnly filename As String = IO.Path.Combine(Application.StartupPath, "listpembelian.xml")
    Private dttable As DataTable

    ''' <summary>
    ''' Adds the status-check item to the grid's context menu once. The guard makes repeat calls do
    ''' nothing, and it also returns when the strip is Nothing, so Load calls this only after
    ''' assigning ContextMenuStrip1 to the grid.
    ''' </summary>
    Private Sub EnsurePeriksaStatusFakturMenu()
        If ContextMenuStrip1 Is Nothing OrElse menuPeriksaStatusFaktur IsNot Nothing Then Return
        menuPeriksaStatusFaktur = New ToolStripMenuItem("PERIKSA STATUS FAKTUR")
        menuPeriksaStatusFaktur.Name = "PERIKSASTATUSFAKTURToolStripMenuItem"
        AddHandler menuPeriksaStatusFaktur.Click, AddressOf PERIKSASTATUSFAKTURToolStripMenuItem_Click
        ContextMenuStrip1.Items.Add(menuPeriksaStatusFaktur)
    End Sub

    ''' <summary>
    ''' bulan must run first so that int_bulan matches the combo. If the year text does not parse,
    ''' TryParse leaves tahun at 0 and that 0 is passed on. The grid is reloaded only when the check
    ''' returns True.
    ''' </summary>
    Private Sub PERIKSASTATUSFAKTURToolStripMenuItem_Click(sender As Object, e As EventArgs)
        bulan()
        Dim tahun As Integer = 0
        Integer.TryParse(Convert.ToString(TXTTAHUN.EditValue), tahun)
        If Koneksi.PeriksaStatusFakturPembelian(int_bulan, tahun) Then
            data_record()
        End If
    End Sub
    ''' <summary>
    ''' Returns True only for a row that has a non-null Status which, once trimmed and compared
    ''' ignoring case, equals KREDIT. For example " kredit " passes, while a null row, a missing
    ''' Status column or a DBNull value all give False.
    ''' </summary>
    Private Function IsStatusKredit(row As DataRow) As Boolean
        If row Is Nothing Then Return False
        If Not row.Table.Columns.Contains("Status") OrElse row.IsNull("Status") Then Return False
        Return String.Equals(Convert.ToString(row("Status")).Trim(), "KREDIT", StringComparison.OrdinalIgnoreCase)
    End Function
    ''' <summary>
    ''' Clears the old summaries before adding new ones, so calling this again after each layout
    ''' restore does not stack duplicate sums. Each of the four money fields gets a footer Sum and a
    ''' group Sum, both shown with two decimals. A field with no matching column is skipped.
    ''' </summary>
    Private Sub SetupFooter()
        Dim cols = {"potongan", "subtotal", "pajak", "total"}
        GridView1.OptionsView.ShowFooter = True
        GridView1.GroupSummary.Clear()

        For Each colName In cols
            Dim col = GridView1.Columns.ColumnByFieldName(colName)
            If col IsNot Nothing Then
                col.Summary.Clear()
                col.Summary.Add(DevExpress.Data.SummaryItemType.Sum, colName, "{0:n2}")
                GridView1.GroupSummary.Add(DevExpress.Data.SummaryItemType.Sum, colName, col, "{0:n2}")
            End If
        Next
    End Sub


    ''' <summary>
    ''' Passes the four bar buttons to ApplyButtonAccess under the PEMBELIAN module, keyed by the
    ''' action names it checks.
    ''' </summary>
    Sub button()
        ApplyButtonAccess("PEMBELIAN", New Dictionary(Of String, DevExpress.XtraBars.BarItem) From {
            {"TAMBAH", brtambah},
            {"EDIT", bredit},
            {"HAPUS", brhapus},
            {"REPORT", brexport}
        })
    End Sub

    ''' <summary>
    ''' Month number shared across calls. bulan sets it, and data_record, CEKTUTUPBUKU and the
    ''' status-check handler read it.
    ''' </summary>
    Dim int_bulan As Integer
    ''' <summary>
    ''' Maps the combo's three-letter English abbreviation to 1 to 12. A value that matches no case
    ''' leaves int_bulan as it was, which is 0 before the first match.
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
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Turns off editing on every grid column, so the list stays view-only and changes go through
    ''' the edit form.
    ''' </summary>
    Sub Read_only()
        Dim a As Integer = GridView1.Columns.Count - 1
        For n As Integer = 0 To a
            GridView1.Columns(n).OptionsColumn.AllowEdit = False
        Next n
    End Sub

    ''' <summary>
    ''' Reloads the grid for the selected month and year, newest invoice date first, then applies
    ''' date and number formats. biaya is aliased to potongan so its name matches the field
    ''' SetupFooter sums. A year that CInt cannot convert throws here, and the message is shown
    ''' instead of a reload.
    ''' </summary>
    Sub data_record()
        bulan()
        Dim dt As DataTable
        Dim dta As MySqlDataAdapter

        Try
            bukaDB()
            dta = New MySqlDataAdapter("select KodePi, KodeAsli, TanggalFaktur, TanggalJatuhTempo, NamaSupplier, Status, biaya as potongan, Subtotal, Pajak, Total,TanggalEdit  FROM vwpiheader WHERE MONTH(TanggalFaktur) = '" & int_bulan & "' AND YEAR(TanggalFaktur) = '" & CInt(TXTTAHUN.EditValue) & "' order by TanggalFaktur desc", konek)
            dt = New DataTable
            dta.Fill(dt)
            GridControl1.DataSource = dt
            Koneksi.ApplyGridHeaderCaps(GridView1)
            ' Terapkan format tampilan tanggal dd-MM-yyyy pada kolom tanggal
            If GridView1.Columns.ColumnByFieldName("TanggalFaktur") IsNot Nothing Then
                GridView1.Columns("TanggalFaktur").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
                GridView1.Columns("TanggalFaktur").DisplayFormat.FormatString = "dd-MM-yyyy"
            End If
            If GridView1.Columns.ColumnByFieldName("TanggalJatuhTempo") IsNot Nothing Then
                GridView1.Columns("TanggalJatuhTempo").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
                GridView1.Columns("TanggalJatuhTempo").DisplayFormat.FormatString = "dd-MM-yyyy"
            End If
            If GridView1.Columns.ColumnByFieldName("TanggalEdit") IsNot Nothing Then
                GridView1.Columns("TanggalEdit").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
                GridView1.Columns("TanggalEdit").DisplayFormat.FormatString = "dd-MM-yyyy"
            End If
            ' In the SELECT list, positions 6 to 9 are potongan, Subtotal, Pajak and Total, so
            ' these lines give the money columns two-decimal display.
            GridView1.Columns(6).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            GridView1.Columns(6).DisplayFormat.FormatString = "N2"
            GridView1.Columns(7).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            GridView1.Columns(7).DisplayFormat.FormatString = "N2"
            GridView1.Columns(8).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            GridView1.Columns(8).DisplayFormat.FormatString = "N2"
            GridView1.Columns(9).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            GridView1.Columns(9).DisplayFormat.FormatString = "N2"
            GridView1.BestFitColumns()
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            Try
                ' Closing errors are swallowed so a failed close cannot hide the load error or
                ' block the steps that follow.
                TutupDB()
            Catch
            End Try

        End Try
        ' Placed after the Try block, so the columns are made read-only even when the load failed.
        Read_only()
    End Sub

    ''' <summary>
    ''' Looks for an active closing record (dlt='0') for the selected month and year in mstutupbuku.
    ''' If any row exists, edit and delete are disabled. If the query fails, both buttons are
    ''' enabled again.
    ''' </summary>
    Public Sub CEKTUTUPBUKU()

        bulan()
        Try
            bukaDB()
            Using cm As New MySqlCommand("select count(*) from mstutupbuku where bulan=@bulan and tahun=@tahun and dlt='0'", sqlConnection)
                cm.Parameters.AddWithValue("@bulan", int_bulan)
                ' The year is sent as its text form while the month is sent as an integer.
                cm.Parameters.AddWithValue("@tahun", Convert.ToString(TXTTAHUN.EditValue))

                Dim ADA As Boolean = (Convert.ToInt32(cm.ExecuteScalar()) > 0)
                bredit.Enabled = Not ADA
                brhapus.Enabled = Not ADA
            End Using

        Catch
            ' default kalau error
            bredit.Enabled = True
            brhapus.Enabled = True
        Finally
            Try : TutupDB() : Catch : End Try
        End Try

    End Sub

    Private Sub FLISTPEMBELIAN_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The invariant culture gives the English abbreviated month names, so this matches the
        ' JAN..DEC items whatever the current culture is.
        CBOBULAN.EditValue = UCase(Now.ToString("MMM", System.Globalization.CultureInfo.InvariantCulture))
        ' Setting the two editors here may itself raise their EditValueChanged handlers. The
        ' explicit data_record call below still makes sure the grid is loaded once the month and
        ' year are set.
        TXTTAHUN.EditValue = Format(Now, "yyyy")

        data_record()
        button()
        If IO.File.Exists(filename) Then
            ' The layout is restored after data_record has created the columns. SetupFooter then
            ' re-adds the sums, because a layout saved by the template button holds none.
            GridControl1.MainView.RestoreLayoutFromXml(filename)
        End If
        Me.GridView1.ShowFindPanel()

        SetupFooter()
        GridControl1.ContextMenuStrip = ContextMenuStrip1
        EnsurePeriksaStatusFakturMenu()

    End Sub

    ''' <summary>
    ''' Opens the purchase form in new-entry mode. If an open copy refuses to close, for example
    ''' because its own close handler cancelled, the click is dropped. KodeOtomatisPembelian runs
    ''' after Show, once the form is visible.
    ''' </summary>
    Private Sub BarButtonItem12_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles brtambah.ItemClick
        If FPembelianEdit.Visible Then
            FPembelianEdit.Close()
            If FPembelianEdit.Visible Then
                Exit Sub
            End If
        End If
        With FPembelianEdit
            .statuspembelian = "NEW"
            .txtkodepo.Text = ""
            .MdiParent = Form1

            .Show()
            .Focus()
            .KodeOtomatisPembelian()
        End With
    End Sub
    ''' <summary>
    ''' Writes one audit row for a deletion. It takes kodepi from the focused row, so it must run
    ''' before the grid is reloaded. With kodepi PI001 the status becomes HAPUS PEMBELIAN-PI001.
    ''' With no focused row the code and suffix are empty.
    ''' </summary>
    Sub hapustrhistori()
        Try
            bukaDB()

            ' ambil baris terfocus di GridView1
            Dim currentRow As DataRow = GridView1.GetFocusedDataRow()

            ' pastikan baris valid dan punya value pada kolom kodepi
            Dim kodepobeli As String = If(currentRow IsNot Nothing AndAlso Not currentRow.IsNull("kodepi"), Convert.ToString(currentRow("kodepi")), "")

            Dim statushistori As String = "HAPUS PEMBELIAN-" & kodepobeli

            Using cmd As New MySqlCommand("insert xyz " &
                                          "(kodepengguna, namapengguna, kodetransaksi, status, jumlahedit, tanggal) " &
                                          "values(@kp,@np,@kt,@st,0,@tg)", sqlConnection)
                cmd.Parameters.AddWithValue("@kp", Form1.KODE.Caption)
                cmd.Parameters.AddWithValue("@np", Form1.NAMA.Caption)
                cmd.Parameters.AddWithValue("@kt", kodepobeli)
                cmd.Parameters.AddWithValue("@st", statushistori)
                ' The timestamp is sent as text in yyyy-MM-dd HH:mm:ss form, taken from the local
                ' clock.
                cmd.Parameters.AddWithValue("@tg", Format(Now, "yyyy-MM-dd HH:mm:ss"))
                cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            MsgBox(ex.ToString)
            Exit Sub
        Finally
            Try
                TutupDB()
            Catch
            End Try

        End Try

    End Sub

    ''' <summary>
    ''' Deleting needs a focused row with kodepi, a KREDIT status and a Yes answer. 6 is the value
    ''' of MsgBoxResult.Yes, so the string comparison passes only on Yes. The stored procedure
    ''' receives the invoice code and the user code.
    ''' </summary>
    Private Sub BarButtonItem14_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles brhapus.ItemClick
        Dim currentRow As DataRow = GridView1.GetFocusedDataRow()

        If currentRow Is Nothing OrElse currentRow.IsNull("kodepi") Then
            PopupHelper.Show("Pilih data pembelian terlebih dahulu.", "Informasi", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        If Not IsStatusKredit(currentRow) Then
            PopupHelper.Show("Pembelian tidak dapat dihapus karena sudah ada pembayaran. Hanya status KREDIT yang boleh dihapus.", "Proteksi Hapus", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Dim kodePo As String = Convert.ToString(currentRow("kodepi"))
        If "6" = MsgBox("Apakah Pembelian " & kodePo & " Akan dihapus?", MsgBoxStyle.YesNo) Then
            Dim berhasil As Boolean = False
            Try
                bukaDB()
                Using cmd As New MySqlCommand("CALL sp_fifo_delete_pembelian(@kodepi, @user)", sqlConnection)
                    cmd.Parameters.AddWithValue("@kodepi", kodePo)
                    cmd.Parameters.AddWithValue("@user", Form1.KODE.Caption)
                    cmd.ExecuteNonQuery()
                End Using

                berhasil = True

            Catch ex As Exception
                PopupHelper.Show(ex.Message, "Gagal Hapus Pembelian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Finally
                Try
                    ' Closes the shared reader if an earlier call left it open, so the next
                    ' command on the connection can run.
                    If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
                Catch
                End Try
                Try
                    TutupDB()
                Catch
                End Try
            End Try

            ' The history row and the reload run only after the procedure succeeded.
            ' hapustrhistori comes first because the reload changes which row has focus.
            If berhasil Then
                hapustrhistori()
                data_record()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reloading before the closing check means the buttons reflect the newly chosen period.
    ''' </summary>
    Private Sub CBOBULAN_EditValueChanged(sender As Object, e As EventArgs) Handles CBOBULAN.EditValueChanged
        data_record()
        CEKTUTUPBUKU()
    End Sub

    Private Sub TXTTAHUN_EditValueChanged(sender As Object, e As EventArgs) Handles TXTTAHUN.EditValueChanged
        data_record()
        CEKTUTUPBUKU()
    End Sub

    Private Sub BarButtonItem1_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles brexport.ItemClick
        ' Opens a ribbon print preview of the grid as it is currently shown, including filters,
        ' layout and footer sums.
        GridControl1.ShowRibbonPrintPreview()
    End Sub

    Private Sub BarButtonItem15_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles brkeluar.ItemClick
        ' As in the delete handler, "6" matches MsgBoxResult.Yes.
        If "6" = MsgBox("Yakin Ingin Keluar Dari List Pembelian?", MsgBoxStyle.YesNo, "Exit") Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Opens a new print-preview form for the focused invoice code each time it is clicked. Nothing
    ''' happens beyond a notice when no row with kodepi is focused.
    ''' </summary>
    Private Sub CETAKPEMBELIANToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CETAKPEMBELIANToolStripMenuItem.Click

        Dim currentRow As DataRow = GridView1.GetFocusedDataRow()

        If currentRow Is Nothing OrElse currentRow.IsNull("kodepi") Then
            PopupHelper.Show("No purchase is selected.")
            Exit Sub
        End If

        ' Show the invoice for the selected item
        Dim frm As New FCetakBuktiPembelian(currentRow("kodepi").ToString())
        frm.Show()
        frm.Focus()

    End Sub

    ''' <summary>
    ''' Uses the same focused-row and KREDIT guards as delete, but does not ask for confirmation.
    ''' ResetGlobalReader runs before the form opens. If an open edit form will not close, the
    ''' request is dropped. The MDI parent is set only when the form has none.
    ''' </summary>
    Private Sub BarButtonItem13_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles bredit.ItemClick
        Dim currentRow As DataRow = GridView1.GetFocusedDataRow()
        If currentRow Is Nothing OrElse currentRow.IsNull("kodepi") Then
            PopupHelper.Show("Pilih data pembelian terlebih dahulu.")
            Return
        End If
        If Not IsStatusKredit(currentRow) Then
            PopupHelper.Show("Pembelian tidak dapat diedit karena sudah ada pembayaran. Hanya status KREDIT yang boleh diedit.", "Proteksi Edit", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Dim kodePo As String = Convert.ToString(currentRow("kodepi"))
        Try
            Koneksi.ResetGlobalReader()
            If FPembelianEdit.Visible Then
                FPembelianEdit.Close()
                If FPembelianEdit.Visible Then Exit Sub
            End If
            With FPembelianEdit
                If .MdiParent Is Nothing Then .MdiParent = Form1
                .OpenForEdit(kodePo)
            End With
        Catch ex As Exception
            PopupHelper.Show(ex.ToString, "Error Edit Pembelian", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Forces the three date fields to dd-MM-yyyy text whatever their underlying type. Nulls keep
    ''' the grid's default text. A value that neither parsing step can read keeps its original
    ''' display text.
    ''' </summary>
    Private Sub GridView1_CustomColumnDisplayText(sender As Object, e As CustomColumnDisplayTextEventArgs) Handles GridView1.CustomColumnDisplayText
        ' Pastikan hanya memproses kolom yang mengandung tanggal
        If e.Column Is Nothing Then Return
        Dim fld As String = e.Column.FieldName
        If String.IsNullOrEmpty(fld) Then Return

        If fld.Equals("TanggalFaktur", StringComparison.OrdinalIgnoreCase) OrElse
           fld.Equals("TanggalJatuhTempo", StringComparison.OrdinalIgnoreCase) OrElse
           fld.Equals("TanggalEdit", StringComparison.OrdinalIgnoreCase) Then

            If e.Value Is Nothing OrElse IsDBNull(e.Value) Then Return

            ' Jika sudah bertipe DateTime, langsung format
            If TypeOf e.Value Is Date Then
                e.DisplayText = CType(e.Value, Date).ToString("dd-MM-yyyy")
            Else
                ' Coba parse string dengan beberapa format, lalu fallback ke culture-sensitive
                Dim dt As Date
                Dim s As String = e.Value.ToString()

                ' Exact formats are tried in this order, so a slash-separated string whose first
                ' two numbers are both 12 or less is read month-first.
                Dim formats = {"MM/dd/yyyy HH:mm:ss", "MM/dd/yyyy", "yyyy-MM-dd HH:mm:ss", "yyyy-MM-dd",
                               "dd/MM/yyyy HH:mm:ss", "dd/MM/yyyy", "dd-MM-yyyy HH:mm:ss", "dd-MM-yyyy"}

                If Date.TryParseExact(s, formats, System.Globalization.CultureInfo.InvariantCulture, System.Globalization.DateTimeStyles.None, dt) Then
                    e.DisplayText = dt.ToString("dd-MM-yyyy")
                ElseIf Date.TryParse(s, New System.Globalization.CultureInfo("id-ID"), System.Globalization.DateTimeStyles.None, dt) Then
                    e.DisplayText = dt.ToString("dd-MM-yyyy")

                End If

            End If
        End If
    End Sub
    ''' <summary>
    ''' Removes every summary and hides the footer before saving, so the XML file stores no
    ''' summaries. SetupFooter runs straight after to put them back on screen.
    ''' </summary>
    Private Sub BtnSaveTemplate_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BtnSaveTemplate.ItemClick
        ' bersihkan group summary agar legacy tidak error saat save layout
        Dim cols = {"potongan", "subtotal", "pajak", "total"}
        GridView1.GroupSummary.Clear()

        For Each colName In cols
            Dim col = GridView1.Columns.ColumnByFieldName(colName)
            If col IsNot Nothing Then
                col.Summary.Clear()
            End If
        Next
        GridView1.OptionsView.ShowFooter = False
        GridControl1.MainView.SaveLayoutToXml(filename)
        SetupFooter()
    End Sub

    ''' <summary>
    ''' After restoring, SetupFooter re-adds the sums that the saved layout does not contain. If no
    ''' file exists yet, a notice is shown instead.
    ''' </summary>
    Private Sub BtnOpenTemplate_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BtnOpenTemplate.ItemClick
        If IO.File.Exists(filename) Then
            GridControl1.MainView.RestoreLayoutFromXml(filename)
            SetupFooter()
        Else
            PopupHelper.Show("Template belum tersimpan.")
        End If
    End Sub

End Class
