' Lists debit notes for one chosen month and year in a read-only grid, and lets the user add a
' note, edit one, cancel one that is still in PREVIEW, view its history, print the list, and save
' or restore the grid layout. data_record is the central refresh: it runs on load, after a period
' change, after a cancel, and when an add or edit form closes. ConfigureGrid then formats the
' columns. The grid's field aliases (KodeDebitNote, Status, the amount fields) are the shared
' contract that the selection helpers, row colouring and summaries depend on. CancelPreview logs a
' history snapshot and changes the status inside one transaction.
Imports System.ComponentModel
Imports System.IO
Imports DevExpress.Data
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports MySql.Data.MySqlClient

Public Class FLISTDEBITNOTE
    ''' <summary>
    ''' True both at design time and when hosted on a designer surface, so the database-touching
    ''' paths (Load, data_record, period change) stay inert in the form designer.
    ''' </summary>
    Private Function IsInDesigner() As Boolean
        Return LicenseManager.UsageMode = LicenseUsageMode.Designtime OrElse (Site IsNot Nothing AndAlso Site.DesignMode)
    End Function

    ''' <summary>
    ''' The load, save-template and open-template handlers all use this single file beside the
    ''' executable, so a saved layout is what the next load restores.
    ''' </summary>
    Private Function GetLayoutFileName() As String
        Return Path.Combine(Application.StartupPath, "listdebitnote.xml")
    End Function

    Private Function GetSelectedRow() As DataRow
        Return GridView1.GetFocusedDataRow()
    End Function

    ''' <summary>
    ''' Returns an empty string when no row is focused or the code is DBNull. Callers treat "" as
    ''' "nothing selected", so a non-empty result also guarantees that GetSelectedRow returned a
    ''' row.
    ''' </summary>
    Private Function GetSelectedCode() As String
        Dim dr As DataRow = GetSelectedRow()
        If dr Is Nothing OrElse dr.IsNull("KodeDebitNote") Then Return ""
        Return Convert.ToString(dr("KodeDebitNote")).Trim()
    End Function

    ''' <summary>
    ''' Maps the combo's three-letter text to a month number, case-insensitively: "mar" gives 3.
    ''' Empty, null or any other text falls back to the current month, so the query always gets a
    ''' value from 1 to 12.
    ''' </summary>
    Private Function SelectedMonth() As Integer
        Select Case Convert.ToString(CBOBULAN.EditValue).ToUpperInvariant()
            Case "JAN" : Return 1
            Case "FEB" : Return 2
            Case "MAR" : Return 3
            Case "APR" : Return 4
            Case "MAY" : Return 5
            Case "JUN" : Return 6
            Case "JUL" : Return 7
            Case "AUG" : Return 8
            Case "SEP" : Return 9
            Case "OCT" : Return 10
            Case "NOV" : Return 11
            Case "DEC" : Return 12
            Case Else : Return Date.Today.Month
        End Select
    End Function

    ''' <summary>
    ''' Reloads the grid for the selected period and replaces the DataSource, then reapplies column
    ''' formats and summaries. Any failure is shown in a message box rather than thrown. A
    ''' non-numeric year such as "20x4" falls back to the current year.
    ''' </summary>
    Public Sub data_record()
        If IsInDesigner() Then Return
        Dim tahun As Integer
        If Not Integer.TryParse(Convert.ToString(TXTTAHUN.EditValue), tahun) Then tahun = Date.Today.Year
        Try
            Call bukaDB()
            ' LEFT JOINs keep debit notes whose PI or supplier row is missing; COALESCE turns
            ' those gaps into empty text instead of DBNull. Rows are sorted newest date first,
            ' with the code breaking ties. The aliases must match the field names used throughout
            ' this class.
            Dim sql As String = "SELECT h.kodedebitnote AS KodeDebitNote, h.kodepi AS KodePi, COALESCE(p.kodeasli,'') AS NomorFaktur, h.tanggaldebitnote AS TanggalDebitNote, p.tanggalfaktur AS TanggalFaktur, COALESCE(s.namasupplier,'') AS NamaSupplier, " & _
                                "h.status AS Status, h.subtotallama AS SubtotalLama, h.subtotalbaru AS SubtotalBaru, h.selisihsubtotal AS SelisihSubtotal, h.ppnlama AS PpnLama, h.ppnbaru AS PpnBaru, h.selisihppn AS SelisihPpn, " & _
                                "h.totaldampakhutang AS DampakHutang, h.kodepengguna AS KodePengguna, h.tanggalcreated AS TanggalCreated, h.tanggaledit AS TanggalEdit " & _
                                "FROM trdebitnoteheader h LEFT JOIN trpiheader p ON p.kodepi=h.kodepi LEFT JOIN mssupplier s ON s.kodesupplier=h.kodesupplier WHERE MONTH(h.tanggaldebitnote)=@bulan AND YEAR(h.tanggaldebitnote)=@tahun ORDER BY h.tanggaldebitnote DESC,h.kodedebitnote DESC"
            Dim dt As New DataTable()
            Using cmd As New MySqlCommand(sql, sqlConnection)
                cmd.Parameters.AddWithValue("@bulan", SelectedMonth())
                cmd.Parameters.AddWithValue("@tahun", tahun)
                Using da As New MySqlDataAdapter(cmd)
                    da.Fill(dt)
                End Using
            End Using
            GridControl1.DataSource = dt
            ConfigureGrid()
        Catch ex As Exception
            XtraMessageBox.Show(Me, ex.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Errors from TutupDB are swallowed so they cannot mask the original error or surface
            ' after a successful load.
            Try : Call TutupDB() : Catch : End Try
        End Try
    End Sub

    ''' <summary>
    ''' Runs after every reload because the DataSource is replaced each time.
    ''' </summary>
    Private Sub ConfigureGrid()
        Call ApplyGridHeaderCaps(GridView1)
        GridView1.OptionsBehavior.Editable = False
        GridView1.OptionsView.ShowFooter = True
        GridView1.OptionsView.ShowAutoFilterRow = True
        GridView1.OptionsView.ShowGroupPanel = False
        ' StartsWith("TanggalC") catches TanggalCreated; together with TanggalEdit these audit
        ' stamps show time, e.g. "05-03-2024 14:30". TanggalDebitNote and TanggalFaktur show date
        ' only.
        For Each fld As String In {"TanggalDebitNote", "TanggalFaktur", "TanggalCreated", "TanggalEdit"}
            Dim col As GridColumn = GridView1.Columns.ColumnByFieldName(fld)
            If col IsNot Nothing Then
                col.DisplayFormat.FormatType = FormatType.DateTime
                col.DisplayFormat.FormatString = If(fld.StartsWith("TanggalC") OrElse fld = "TanggalEdit", "dd-MM-yyyy HH:mm", "dd-MM-yyyy")
            End If
        Next
        GridView1.GroupSummary.Clear()
        For Each fld As String In {"SubtotalLama", "SubtotalBaru", "SelisihSubtotal", "PpnLama", "PpnBaru", "SelisihPpn", "DampakHutang"}
            Dim col As GridColumn = GridView1.Columns.ColumnByFieldName(fld)
            If col IsNot Nothing Then
                col.DisplayFormat.FormatType = FormatType.Numeric
                col.DisplayFormat.FormatString = "n2"
                ' Clearing before Add keeps repeated refreshes from stacking duplicate footer sums
                ' on the same column.
                col.Summary.Clear()
                col.Summary.Add(SummaryItemType.Sum, fld, "{0:n2}")
            End If
        Next
        GridView1.BestFitColumns()
    End Sub

    ''' <summary>
    ''' Seeds the period with today's month and year, restores any saved layout, then loads data. If
    ''' the current culture's month abbreviation is not one of SelectedMonth's twelve English codes,
    ''' its fallback still yields the current month.
    ''' </summary>
    Private Sub FLISTDEBITNOTE_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If IsInDesigner() Then Return
        CBOBULAN.EditValue = Date.Today.ToString("MMM").ToUpperInvariant()
        TXTTAHUN.EditValue = Date.Today.Year
        brtambah.Enabled = True
        bredit.Enabled = True
        brhapus.Enabled = True
        brexport.Enabled = True
        GridControl1.ContextMenuStrip = ContextMenuStrip1
        GridView1.ShowFindPanel()
        Dim path As String = GetLayoutFileName()
        If File.Exists(path) Then GridView1.RestoreLayoutFromXml(path)
        data_record()
    End Sub

    Private Sub brtambah_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles brtambah.ItemClick
        ' Opened as an MDI child of Form1. The FormClosed handler refreshes the list whether the
        ' form saved or not.
        Dim f As New FDEBITNOTEEDIT() With {.MdiParent = My.Forms.Form1}
        AddHandler f.FormClosed, Sub() data_record()
        f.Show()
        f.Focus()
    End Sub

    ''' <summary>
    ''' Editing is allowed only for PREVIEW notes, compared case-insensitively. dr is non-null here
    ''' because GetSelectedCode returned a non-empty code.
    ''' </summary>
    Private Sub bredit_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles bredit.ItemClick
        Dim dr As DataRow = GetSelectedRow()
        Dim code As String = GetSelectedCode()
        If code = "" Then
            XtraMessageBox.Show(Me, "Pilih debit note terlebih dahulu.", Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
        If Not String.Equals(Convert.ToString(dr("Status")), "PREVIEW", StringComparison.OrdinalIgnoreCase) Then
            XtraMessageBox.Show(Me, "Hanya debit note berstatus PREVIEW yang dapat diedit.", Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If
        Dim f As New FDEBITNOTEEDIT() With {.MdiParent = My.Forms.Form1}
        AddHandler f.FormClosed, Sub() data_record()
        f.OpenForEdit(code)
    End Sub

    ''' <summary>
    ''' Cancelling follows the same selection and PREVIEW checks as editing, then asks for
    ''' confirmation. The list is reloaded after the attempt whether CancelPreview succeeded or
    ''' threw, so the grid shows the database's current status.
    ''' </summary>
    Private Sub brhapus_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles brhapus.ItemClick
        Dim dr As DataRow = GetSelectedRow()
        Dim code As String = GetSelectedCode()
        If code = "" Then
            XtraMessageBox.Show(Me, "Pilih debit note terlebih dahulu.", Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
        If Not String.Equals(Convert.ToString(dr("Status")), "PREVIEW", StringComparison.OrdinalIgnoreCase) Then
            XtraMessageBox.Show(Me, "Hanya debit note berstatus PREVIEW yang dapat dibatalkan.", Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If
        If XtraMessageBox.Show(Me, "Batalkan debit note " & code & "?", "Konfirmasi Batal", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
            Try
                CancelPreview(code)
            Catch ex As Exception
                XtraMessageBox.Show(Me, ex.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
            data_record()
        End If
    End Sub

    ''' <summary>
    ''' The history snapshot and the status change either both commit or both roll back. Errors are
    ''' rethrown to the caller, which reports them.
    ''' </summary>
    Private Sub CancelPreview(code As String)
        Call bukaDB()
        Using tr = sqlConnection.BeginTransaction()
            Try
                Dim revisi As Integer
                ' Next revision number is the highest existing one plus one: revisions 1 and 2
                ' give 3, and no history rows give 1.
                Using cmd As New MySqlCommand("SELECT IFNULL(MAX(revisi),0)+1 FROM trdebitnote_history WHERE kodedebitnote=@kode", sqlConnection, tr)
                    cmd.Parameters.AddWithValue("@kode", code)
                    revisi = Convert.ToInt32(cmd.ExecuteScalar())
                End Using
                ' Because the header is LEFT JOINed to its detail lines, a note with three lines
                ' writes three history rows sharing one revisi. A note with no lines writes a
                ' single row whose detail columns are NULL. Each row records action
                ' DRAFT_DIBATALKAN, changed column STATUS and the new status CANCELLED.
                Dim logSql As String = "INSERT INTO trdebitnote_history (kodedebitnote,revisi,aksi,changedcolumns,kodepi,kodesupplier,tanggaldebitnote,keterangan,subtotallama,subtotalbaru,selisihsubtotal,ppnlama,ppnbaru,selisihppn,totaldampakhutang,status,detailid,trpidetailid,urutan,kodebarang,kodelokasi,satuan,konversi,qtylama,qtybaru,selisihqty,hargalama,hargabaru,selisihharga,totallama,totalbaru,selisihnilai,jenisperubahan,diskon1,diskon2,diskon3,potongan,ppnflag,detailppnlama,detailppnbaru,remainingratio,kodepengguna,namapengguna,tanggalhistory) SELECT h.kodedebitnote,@revisi,'DRAFT_DIBATALKAN','STATUS',h.kodepi,h.kodesupplier,h.tanggaldebitnote,h.keterangan,h.subtotallama,h.subtotalbaru,h.selisihsubtotal,h.ppnlama,h.ppnbaru,h.selisihppn,h.totaldampakhutang,'CANCELLED',d.id,d.trpidetailid,d.urutan,d.kodebarang,d.kodelokasi,d.satuan,d.konversi,d.qtylama,d.qtybaru,d.selisihqty,d.hargalama,d.hargabaru,d.selisihharga,d.totallama,d.totalbaru,d.selisihnilai,d.jenisperubahan,d.diskon1,d.diskon2,d.diskon3,d.potongan,d.ppnflag,d.ppnlama,d.ppnbaru,d.remainingratio,@user,@nama,NOW() FROM trdebitnoteheader h LEFT JOIN trdebitnotedetail d ON d.kodedebitnote=h.kodedebitnote WHERE h.kodedebitnote=@kode"
                Using cmd As New MySqlCommand(logSql, sqlConnection, tr)
                    cmd.Parameters.AddWithValue("@revisi", revisi)
                    cmd.Parameters.AddWithValue("@user", My.Forms.Form1.KODE.Caption)
                    cmd.Parameters.AddWithValue("@nama", My.Forms.Form1.NAMA.Caption)
                    cmd.Parameters.AddWithValue("@kode", code)
                    cmd.ExecuteNonQuery()
                End Using
                ' The status = 'PREVIEW' condition re-checks state at write time. If the note was
                ' changed elsewhere after the grid loaded, the update affects no rows. The
                ' exception then rolls back the history insert made just above.
                Using cmd As New MySqlCommand("UPDATE trdebitnoteheader SET status='CANCELLED',kodepengguna=@user,tanggaledit=NOW() WHERE kodedebitnote=@kode AND status='PREVIEW'", sqlConnection, tr)
                    cmd.Parameters.AddWithValue("@user", My.Forms.Form1.KODE.Caption)
                    cmd.Parameters.AddWithValue("@kode", code)
                    If cmd.ExecuteNonQuery() <> 1 Then
                        Throw New InvalidOperationException("Debit note tidak lagi berstatus PREVIEW.")
                    End If
                End Using
                tr.Commit()
            Catch
                tr.Rollback()
                Throw
            End Try
        End Using
    End Sub

    Private Sub brrefresh_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles brrefresh.ItemClick
        data_record()
    End Sub

    ''' <summary>
    ''' One handler serves both period editors. It reloads only once the form's handle exists and
    ''' outside the designer.
    ''' </summary>
    Private Sub Period_EditValueChanged(sender As Object, e As EventArgs) Handles CBOBULAN.EditValueChanged, TXTTAHUN.EditValueChanged
        If IsHandleCreated AndAlso Not IsInDesigner() Then data_record()
    End Sub

    Private Sub brexport_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles brexport.ItemClick
        GridControl1.ShowRibbonPrintPreview()
    End Sub

    Private Sub brkeluar_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles brkeluar.ItemClick
        If XtraMessageBox.Show(Me, "Yakin keluar dari List Debit Note?", "Keluar", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
            Me.Close()
        End If
    End Sub

    Private Sub GridView1_DoubleClick(sender As Object, e As EventArgs) Handles GridView1.DoubleClick
        ' Double-click reuses the edit path, including its selection and PREVIEW checks; the event
        ' args are not used there.
        bredit_ItemClick(bredit, Nothing)
    End Sub

    Private Sub GridView1_RowStyle(sender As Object, e As RowStyleEventArgs) Handles GridView1.RowStyle
        ' Negative handles belong to group and auto-filter rows, which have no Status cell of
        ' their own.
        If e.RowHandle < 0 Then Return
        ' POSTED rows are green, CANCELLED rows pink and PREVIEW rows yellow. Any other status
        ' keeps the default background.
        Dim status As String = Convert.ToString(GridView1.GetRowCellValue(e.RowHandle, "Status")).ToUpperInvariant()
        If status = "POSTED" Then
            e.Appearance.BackColor = Color.Honeydew
        ElseIf status = "CANCELLED" Then
            e.Appearance.BackColor = Color.MistyRose
        ElseIf status = "PREVIEW" Then
            e.Appearance.BackColor = Color.LemonChiffon
        End If
    End Sub

    Private Sub BtnSaveTemplate_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BtnSaveTemplate.ItemClick
        ' Overwrites the layout file that FLISTDEBITNOTE_Load restores on the next start.
        GridView1.SaveLayoutToXml(GetLayoutFileName())
        XtraMessageBox.Show(Me, "Template daftar debit note tersimpan.", Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Does nothing if no template has been saved yet.
    ''' </summary>
    Private Sub BtnOpenTemplate_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BtnOpenTemplate.ItemClick
        Dim path As String = GetLayoutFileName()
        If File.Exists(path) Then GridView1.RestoreLayoutFromXml(path)
    End Sub

    ''' <summary>
    ''' This context-menu item opens the history view for the focused note.
    ''' </summary>
    Private Sub CETAKPEMBELIANToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CETAKPEMBELIANToolStripMenuItem.Click
        ShowHistory()
    End Sub

    ''' <summary>
    ''' Builds a modal grid form at run time over the history rows. Newest revision comes first;
    ''' within a revision, rows follow detail order (urutan). Nothing happens when no row is
    ''' focused.
    ''' </summary>
    Private Sub ShowHistory()
        Dim code As String = GetSelectedCode()
        If code = "" Then Return
        Call bukaDB()
        Dim dt As New DataTable()
        Using cmd As New MySqlCommand("SELECT revisi AS Revisi,aksi AS Aksi,changedcolumns AS Perubahan,status AS Status,kodebarang AS KodeBarang,qtylama AS QtyLama,qtybaru AS QtyBaru,hargalama AS HargaLama,hargabaru AS HargaBaru,selisihnilai AS SelisihNilai,namapengguna AS Pengguna,tanggalhistory AS TanggalHistory FROM trdebitnote_history WHERE kodedebitnote=@kode ORDER BY revisi DESC,urutan", sqlConnection)
            cmd.Parameters.AddWithValue("@kode", code)
            Using da As New MySqlDataAdapter(cmd)
                da.Fill(dt)
            End Using
        End Using
        Dim formHistory As New DevExpress.XtraEditors.XtraForm() With {.Text = "History Debit Note - " & code, .Width = 1200, .Height = 650, .StartPosition = FormStartPosition.CenterParent}
        Dim gridHistory As New DevExpress.XtraGrid.GridControl() With {.Dock = DockStyle.Fill, .DataSource = dt}
        Dim viewHistory As New DevExpress.XtraGrid.Views.Grid.GridView(gridHistory)
        gridHistory.MainView = viewHistory
        gridHistory.ViewCollection.Add(viewHistory)
        viewHistory.OptionsBehavior.Editable = False
        viewHistory.OptionsView.ShowAutoFilterRow = True
        ' Columns are generated from the DataTable, so the format loops below find columns named
        ' after the SELECT aliases.
        viewHistory.PopulateColumns()
        For Each fld As String In {"QtyLama", "QtyBaru"}
            Dim col As GridColumn = viewHistory.Columns.ColumnByFieldName(fld)
            If col IsNot Nothing Then
                col.DisplayFormat.FormatType = FormatType.Numeric
                col.DisplayFormat.FormatString = "n4"
            End If
        Next
        For Each fld As String In {"HargaLama", "HargaBaru", "SelisihNilai"}
            Dim col As GridColumn = viewHistory.Columns.ColumnByFieldName(fld)
            If col IsNot Nothing Then
                col.DisplayFormat.FormatType = FormatType.Numeric
                col.DisplayFormat.FormatString = "n2"
            End If
        Next
        AddHandler viewHistory.CustomColumnDisplayText, AddressOf FormatHistoryValue
        viewHistory.BestFitColumns()
        formHistory.Controls.Add(gridHistory)
        formHistory.ShowDialog(Me)
        ' ShowDialog does not dispose the form on close, so it is disposed explicitly after the
        ' dialog returns.
        formHistory.Dispose()
    End Sub

    ''' <summary>
    ''' Overrides display text for the quantity and price columns. Null, DBNull and values that
    ''' don't parse as Decimal keep their default text. For example, quantity 2.5 shows as "2.5000"
    ''' and price 1500 as "1,500.00", with separators taken from the current culture.
    ''' </summary>
    Private Shared Sub FormatHistoryValue(sender As Object, e As CustomColumnDisplayTextEventArgs)
        Dim value As Decimal
        If e.Value Is Nothing OrElse IsDBNull(e.Value) OrElse Not Decimal.TryParse(Convert.ToString(e.Value), value) Then Return
        Select Case e.Column.FieldName
            Case "QtyLama", "QtyBaru"
                e.DisplayText = value.ToString("N4")
            Case "HargaLama", "HargaBaru", "SelisihNilai"
                e.DisplayText = value.ToString("N2")
        End Select
    End Sub
End Class
