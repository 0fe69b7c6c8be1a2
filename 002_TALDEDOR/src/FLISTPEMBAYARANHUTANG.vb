' Lists debt payment headers from trphheader for the month and year picked in CBOBULAN and
' TXTTAHUN, in a read-only DevExpress grid with summed money columns. Every reload first runs
' bulan() to turn the month text into int_bulan, then data_record queries and formats the grid,
' and CEKTUTUPBUKU checks mstutupbuku to turn the edit and delete buttons on or off. Toolbar items
' open the edit form in NEW or EDIT mode, pass deletion to a confirmation list, preview printing,
' and save or restore the grid layout as XML. Database work shares sqlCommand, sqlReader and the
' connection opened by bukaDB and closed by TutupDB.
Imports System.Drawing.Printing
Imports System.IO
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Mask
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports DevExpress.XtraLayout.Customization
Imports MySql.Data.MySqlClient
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.Utils
Imports System.ComponentModel

Public Class FLISTPEMBAYARANHUTANG
    ''' <summary>
    ''' Grid layout file beside the executable; BtnSaveTemplate writes it, and both the Load handler
    ''' and BtnOpenTemplate read it back.
    ''' </summary>
    Private ReadOnly filename As String = IO.Path.Combine(Application.StartupPath, "listpembayaranhutang.xml")

    Sub button()
        ' Pairs each access key under "PEMBAYARAN HUTANG" with its bar item; "REPORT" maps to
        ' BarButtonItem1, which is the print preview button.
        AccessControlHelper.ApplyButtonAccess("PEMBAYARAN HUTANG", New Dictionary(Of String, BarItem) From {
            {"TAMBAH", BRTAMBAH},
            {"EDIT", bredit},
            {"HAPUS", brhapus},
            {"REPORT", BarButtonItem1}})
    End Sub

    Dim dttable As DataTable
    ''' <summary>
    ''' Set only by bulan() and read by the queries in data_record and CEKTUTUPBUKU; text outside
    ''' the twelve cases leaves the earlier value in place, which is 0 before any match.
    ''' </summary>
    Dim int_bulan As Integer   'untuk filter aktivitas perbulan
    ''' <summary>
    ''' Maps the uppercase English abbreviation written by the Load handler to its month number,
    ''' e.g. "MAR" gives 3, so the SQL can compare against MONTH(Tanggal).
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
    ''' Makes every column display-only; data_record calls it after each rebinding so that columns
    ''' created for the new table are locked too.
    ''' </summary>
    Sub Read_only()
        For kol = 0 To GridView1.Columns.Count - 1
            GridView1.Columns(kol).OptionsColumn.AllowEdit = False
        Next
    End Sub

    ''' <summary>
    ''' Adds sums with two decimals to the footer and to group rows for the three money columns;
    ''' clearing first keeps repeated calls from stacking duplicate summaries, and columns absent
    ''' from the view are skipped.
    ''' </summary>
    Private Sub SetupFooter()
        Dim fields = {"Subtotal", "Potongan", "Bayar"}

        GridView1.OptionsView.ShowFooter = True
        GridView1.GroupSummary.Clear()

        For Each fname In fields
            Dim col = GridView1.Columns.ColumnByFieldName(fname)
            If col IsNot Nothing Then
                col.Summary.Clear()
                col.Summary.Add(DevExpress.Data.SummaryItemType.Sum, fname, "{0:n2}")
                GridView1.GroupSummary.Add(DevExpress.Data.SummaryItemType.Sum, fname, col, "{0:n2}")
            End If
        Next
    End Sub

    ''' <summary>
    ''' Reloads the grid from trphheader for int_bulan and the year, skipping soft-deleted rows (dlt
    ''' = '1') and sorting newest first; a non-numeric year makes CInt throw, which the Catch shows
    ''' in a message box.
    ''' </summary>
    Sub data_record()
        bulan()
        Try
            bukaDB()
            Dim con As New MySqlDataAdapter(
                "select KodePh, Tanggal, TanggalCreated, TanggalEdit, Subtotal, Potongan, Bayar, KodeAkun, Keterangan  FROM trphheader WHERE MONTH(Tanggal) = '" & int_bulan & "' AND YEAR(Tanggal) = '" & CInt(TXTTAHUN.EditValue) & "' and dlt = '0' order by Tanggal desc", konek)
            Dim dtb As New DataTable
            con.Fill(dtb)
            ' Binding a new table replaces the previous rows, so an empty result leaves an empty
            ' grid.
            GridControl1.DataSource = dtb
            ApplyGridHeaderCaps(GridView1)

            If GridView1.Columns.ColumnByFieldName("Tanggal") IsNot Nothing Then
                GridView1.Columns("Tanggal").DisplayFormat.FormatType = FormatType.Custom
                GridView1.Columns("Tanggal").DisplayFormat.FormatString = "dd-MM-yyyy"
            End If

            If GridView1.Columns.ColumnByFieldName("TanggalCreated") IsNot Nothing Then
                GridView1.Columns("TanggalCreated").DisplayFormat.FormatType = FormatType.Custom
                GridView1.Columns("TanggalCreated").DisplayFormat.FormatString = "dd-MM-yyyy"
            End If

            If GridView1.Columns.ColumnByFieldName("TanggalEdit") IsNot Nothing Then
                GridView1.Columns("TanggalEdit").DisplayFormat.FormatType = FormatType.Custom
                GridView1.Columns("TanggalEdit").DisplayFormat.FormatString = "dd-MM-yyyy"
            End If

            ' These three columns are used without a null check, so the SELECT must return them;
            ' otherwise the exception goes to the Catch below. The format string for Bayar is set
            ' in the Load handler.
            GridView1.Columns("Subtotal").DisplayFormat.FormatType = FormatType.Numeric
            GridView1.Columns("Subtotal").DisplayFormat.FormatString = "N2"

            GridView1.Columns("Potongan").DisplayFormat.FormatType = FormatType.Numeric
            GridView1.Columns("Potongan").DisplayFormat.FormatString = "N2"

            GridView1.Columns("Bayar").DisplayFormat.FormatType = FormatType.Numeric
            GridView1.BestFitColumns()
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            ' Closes the shared reader if some earlier call left it open, before the connection is
            ' closed.
            If sqlReader IsNot Nothing AndAlso sqlReader.IsClosed = False Then sqlReader.Close()
            TutupDB()
        End Try
        ' Runs after Finally, so columns are locked even when the query failed.
        Read_only()
    End Sub

    ''' <summary>
    ''' Month-closing check: any non-deleted mstutupbuku row for the chosen month and year disables
    ''' edit and delete, and no row enables them; if the query throws, the buttons keep their
    ''' previous state.
    ''' </summary>
    Sub CEKTUTUPBUKU()
        bulan()
        Try
            ' The shared connection can hold only one open MySqlDataReader, so a reader left open
            ' elsewhere must be closed before ExecuteReader.
            If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then
                sqlReader.Close()
            End If

            bukaDB()

            sqlCommand.Connection = sqlConnection
            sqlCommand.CommandType = CommandType.Text
            sqlCommand.CommandText = "select * from mstutupbuku where bulan = '" & int_bulan & "' and tahun = @tahun and dlt = '0'"
            ' sqlCommand is shared, so parameters left by other queries are cleared before @tahun
            ' is added.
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
            If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then
                sqlReader.Close()
            End If
            TutupDB()
        End Try
    End Sub

    Private Sub FLISTPEMBAYARANHUTANG_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Invariant culture gives English abbreviations such as "MAR", matching the cases in
        ' bulan(); the EditValueChanged handlers below also reload when these values change.
        CBOBULAN.EditValue = UCase(Now.ToString("MMM", Globalization.CultureInfo.InvariantCulture))
        TXTTAHUN.EditValue = Format(Now, "yyyy")
        data_record()
        button()

        ' The layout is restored after the data load so its columns already exist; the Bayar
        ' format and footer are applied afterward because saved layouts carry no summaries.
        If File.Exists(filename) Then
            GridControl1.MainView.RestoreLayoutFromXml(filename)
        End If

        If GridView1.Columns.ColumnByFieldName("Bayar") IsNot Nothing Then GridView1.Columns("Bayar").DisplayFormat.FormatString = "N2"
        SetupFooter()

        GridControl1.ContextMenuStrip = ContextMenuStrip1
    End Sub

    ''' <summary>
    ''' Closes an open edit form first; if it is still visible, the close was cancelled and nothing
    ''' more is done. The NEW mode is set before Show, and kodeotomatis runs after it.
    ''' </summary>
    Private Sub BarButtonItem12_ItemClick(ByVal sender As Object, ByVal e As ItemClickEventArgs) Handles BRTAMBAH.ItemClick
        If FPembayaranHutangEdit2.Visible = True Then
            FPembayaranHutangEdit2.Close()
            If FPembayaranHutangEdit2.Visible = True Then Exit Sub
        End If

        With FPembayaranHutangEdit2
            .statuspembayaranhutang = "NEW"
            .MdiParent = Form1
            .Show()
            .Focus()
            .kodeotomatis()
        End With
    End Sub
    Private Sub BarButtonItem15_ItemClick(ByVal sender As Object, ByVal e As ItemClickEventArgs) Handles BarButtonItem15.ItemClick
        Dim a As String
        a = CStr(MsgBox("Yakin Ingin Keluar Dari List Pembayaran Hutang?", MsgBoxStyle.YesNo, "Exit"))
        If a = vbYes Then Me.Close()
    End Sub

    Private Sub BarButtonItem1_ItemClick(ByVal sender As Object, ByVal e As ItemClickEventArgs) Handles BarButtonItem1.ItemClick
        GridControl1.ShowRibbonPrintPreview()
    End Sub

    ''' <summary>
    ''' Reads the code under two spellings of the field and then from the DataRow; no rows are
    ''' deleted here, the code and date go to FLISTKONFIRMASIHUTANG, with an empty date string when
    ''' none is found.
    ''' </summary>
    Private Sub BarButtonItem14_ItemClick(ByVal sender As Object, ByVal e As ItemClickEventArgs) Handles brhapus.ItemClick
        Dim kodePh As Object = GridView1.GetFocusedRowCellValue("KodePh")
        If kodePh Is Nothing OrElse IsDBNull(kodePh) Then kodePh = GridView1.GetFocusedRowCellValue("kodeph")
        If kodePh Is Nothing OrElse IsDBNull(kodePh) Then
            Dim focusedRow As DataRow = GridView1.GetFocusedDataRow()
            If focusedRow IsNot Nothing Then kodePh = focusedRow("KodePh")
        End If

        If kodePh Is Nothing OrElse IsDBNull(kodePh) Then
            MsgBox("Pilih data pembayaran hutang yang akan dihapus.")
            Exit Sub
        End If

        Dim tanggalObj As Object = GridView1.GetFocusedRowCellValue("Tanggal")
        If tanggalObj Is Nothing OrElse IsDBNull(tanggalObj) Then tanggalObj = GridView1.GetFocusedRowCellValue("tanggal")
        Dim kodeStr As String = kodePh.ToString()
        Dim tanggalStr As String = If(tanggalObj Is Nothing OrElse IsDBNull(tanggalObj), "", tanggalObj.ToString())

        If MsgBox("Apakah Pembayaran Hutang " & kodeStr & " akan dihapus?", MsgBoxStyle.YesNo) = vbYes Then
            FLISTKONFIRMASIHUTANG.SetSelectedPembayaran(kodeStr, tanggalStr)
            FLISTKONFIRMASIHUTANG.Show()
        End If
    End Sub

    ''' <summary>
    ''' Needs a focused DataRow with a non-null KodePh; the mode and the code in TextEdit1 are set
    ''' before Show, and MdiParent is assigned only if it is still unset.
    ''' </summary>
    Private Sub BarButtonItem13_ItemClick(ByVal sender As Object, ByVal e As ItemClickEventArgs) Handles bredit.ItemClick
        Dim focusedRow As DataRow = GridView1.GetFocusedDataRow()
        If focusedRow Is Nothing OrElse focusedRow.IsNull("KodePh") Then
            PopupHelper.Show("Pilih data pembayaran hutang terlebih dahulu.")
            Exit Sub
        End If

        Dim kodePH As String = Convert.ToString(focusedRow("KodePh"))

        If FPembayaranHutangEdit2.Visible = True Then
            FPembayaranHutangEdit2.Close()
            If FPembayaranHutangEdit2.Visible = True Then Exit Sub
        End If

        With FPembayaranHutangEdit2
            .statuspembayaranhutang = "EDIT"
            .TextEdit1.Text = kodePH
            If .MdiParent Is Nothing Then .MdiParent = Form1
            .Show()
            .Focus()
        End With

        ' Resets the shared nambahdata flag after opening the form in EDIT mode.
        nambahdata = False
    End Sub

    ''' <summary>
    ''' Reloads the rows and then rechecks the closing state, so button availability follows the
    ''' selected month.
    ''' </summary>
    Private Sub CBOBULAN_EditValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CBOBULAN.EditValueChanged
        data_record()
        CEKTUTUPBUKU()
    End Sub

    Private Sub CETAKBUKTIPEMBAYARANToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CETAKBUKTIPEMBAYARANToolStripMenuItem.Click
        Dim focusedRow As DataRow = GridView1.GetFocusedDataRow()
        If focusedRow Is Nothing Then Exit Sub
        ' Puts the row's code into the shared kodeprint before the modal print dialog opens;
        ' DataRow column lookup ignores case, so "kodeph" finds KodePh.
        kodeprint = focusedRow.Item("kodeph").ToString()
        FCETAKBUKTIPEMBAYARANPEMBELIAN.ShowDialog()
    End Sub

    ''' <summary>
    ''' Permanently removes soft-deleted rows (dlt = '1') from the header and then the detail table.
    ''' Each DELETE has its own Try, so a header failure still lets the detail delete run, and the
    ''' closing message appears even after errors.
    ''' </summary>
    Private Sub CLEARCACHEPEMBAYARANToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CLEARCACHEPEMBAYARANToolStripMenuItem.Click
        Try
            If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then
                sqlReader.Close()
            End If

            bukaDB()
            sqlCommand = New MySqlCommand("delete from trphheader where dlt = '1'", sqlConnection)
            ' The DELETE runs through ExecuteReader, so Read only advances an empty result; the
            ' rows are removed when the command executes.
            sqlReader = sqlCommand.ExecuteReader()
            sqlReader.Read()
        Catch ex As Exception
            MsgBox(ex.ToString())
        Finally
            If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then
                sqlReader.Close()
            End If
        End Try

        Try
            bukaDB()
            sqlCommand = New MySqlCommand("delete from trphdetail where dlt = '1'", sqlConnection)
            sqlReader = sqlCommand.ExecuteReader()
            sqlReader.Read()
        Catch ex As Exception
            MsgBox(ex.ToString())
        Finally
            If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
            TutupDB()
        End Try

        MsgBox("Cache telah kosong! Pastikan untuk membersihkan cache server lain!", MsgBoxStyle.Information, "Konfirmasi")
    End Sub

    Private Sub DETAILKANToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DETAILKANToolStripMenuItem.Click
        FPEMBAYARANHTGDETAIL.MdiParent = Form1
        FPEMBAYARANHTGDETAIL.Show()
        FPEMBAYARANHTGDETAIL.Focus()
    End Sub


    Private Sub TXTTAHUN_EditValueChanged(sender As Object, e As EventArgs) Handles TXTTAHUN.EditValueChanged
        data_record()
        CEKTUTUPBUKU()
    End Sub

    ''' <summary>
    ''' Summaries are removed and the footer hidden before saving so the XML holds no summaries;
    ''' SetupFooter puts them back right after the save.
    ''' </summary>
    Private Sub BtnSaveTemplate_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BtnSaveTemplate.ItemClick
        Dim fields = {"Subtotal", "Potongan", "Bayar"}

        GridView1.GroupSummary.Clear()

        For Each fname In fields
            Dim col = GridView1.Columns.ColumnByFieldName(fname)
            If col IsNot Nothing Then
                col.Summary.Clear()
            End If
        Next

        GridView1.OptionsView.ShowFooter = False

        GridControl1.MainView.SaveLayoutToXml(filename)
        SetupFooter()
    End Sub

    Private Sub BtnOpenTemplate_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BtnOpenTemplate.ItemClick
        If System.IO.File.Exists(filename) Then
            ' Restoring a layout can replace the columns' summaries, so the footer is rebuilt
            ' afterward.
            GridControl1.MainView.RestoreLayoutFromXml(filename)
            SetupFooter()
        Else
            PopupHelper.Show("Template belum tersimpan.")
        End If
    End Sub

    ''' <summary>
    ''' Shows the three date columns as dd-MM-yyyy: DateTime values are formatted directly, strings
    ''' are parsed first, and text that cannot be parsed keeps its default display.
    ''' </summary>
    Private Sub GridView1_CustomColumnDisplayText(sender As Object, e As CustomColumnDisplayTextEventArgs) Handles GridView1.CustomColumnDisplayText
        If e.Column IsNot Nothing Then
            If e.Column.FieldName = "Tanggal" OrElse e.Column.FieldName = "TanggalCreated" OrElse e.Column.FieldName = "TanggalEdit" Then
                If e.Value IsNot Nothing AndAlso Not IsDBNull(e.Value) Then
                    If TypeOf e.Value Is DateTime Then
                        e.DisplayText = CDate(e.Value).ToString("dd-MM-yyyy")
                    Else
                        Dim strValue As String = e.Value.ToString()
                        Dim formats As String() = {"MM/dd/yyyy HH:mm:ss", "MM/dd/yyyy", "yyyy-MM-dd HH:mm:ss", "yyyy-MM-dd", "dd/MM/yyyy HH:mm:ss", "dd/MM/yyyy", "dd-MM-yyyy HH:mm:ss", "dd-MM-yyyy"}
                        Dim parsedDate As DateTime

                        ' Exact formats are tried first with month-first slash forms ahead of
                        ' day-first ones, so an ambiguous slash date reads month first; only if
                        ' none match is a general parse tried with Indonesian culture rules.
                        If DateTime.TryParseExact(strValue, formats, Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, parsedDate) OrElse DateTime.TryParse(strValue, New Globalization.CultureInfo("id-ID"), Globalization.DateTimeStyles.None, parsedDate) Then
                            e.DisplayText = parsedDate.ToString("dd-MM-yyyy")
                        End If
                    End If
                End If
            End If
        End If
    End Sub
End Class
