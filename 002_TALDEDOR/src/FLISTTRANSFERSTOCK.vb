' Lists stock transfer headers for a chosen month and year in a DevExpress grid. Each row's total
' is the summed FIFO consumption value when one exists, otherwise a header total column found by
' probing the schema. Changing the month combo or the year box reloads the grid through
' data_record and then runs CEKTUTUPBUKU, which turns edit and delete off when mstutupbuku has a
' live row for that period. Both read int_bulan, which bulan must set first. Add, edit, delete and
' print act on the focused row's kodetransfer, and the grid layout can be saved to and restored
' from an XML file.
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.Utils
Imports MySql.Data.MySqlClient
Imports System.ComponentModel
Imports System.Text.RegularExpressions

Public Class FLISTTRANSFERSTOCK
    Dim dttable As DataTable
    ''' <summary>
    ''' Holds the month number 1–12 derived by bulan and bound by both the list query and the
    ''' closing check; it is 0 until a recognised value is seen and keeps its last value otherwise.
    ''' </summary>
    Dim int_bulan As Integer
    ''' <summary>
    ''' The path is relative, so the layout file is resolved against the process's current working
    ''' directory.
    ''' </summary>
    Private Const filename As String = "listtransferstock.xml"

    Public Sub button()
        ' Passes the module name and a map from permission key to bar item; which keys enable
        ' which buttons is decided inside AccessControlHelper.
        AccessControlHelper.ApplyButtonAccess(
            "TRANSFER STOCK",
            New Dictionary(Of String, DevExpress.XtraBars.BarItem) From {
                {"TAMBAH", brtambah},
                {"EDIT", bredit},
                {"HAPUS", brhapus},
                {"REPORT", brexport}
            }
        )
    End Sub

    Public Sub bulan()
        Try
            ' Only exact upper-case abbreviations match, so "MAR" gives 3, while "Mar" or an empty
            ' value matches no case and leaves int_bulan as it was.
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
    ''' Turns off editing on every column present at the time of the call, so the grid stays
    ''' view-only; data_record calls it after each load so the columns of the newly bound table are
    ''' covered too.
    ''' </summary>
    Public Sub Read_only()
        Dim a As Integer
        For a = 0 To GridView1.Columns.Count - 1
            GridView1.Columns(a).OptionsColumn.AllowEdit = False
        Next
    End Sub

    ''' <summary>
    ''' Asks information_schema whether the table in the current database has the column, letting
    ''' the list query adapt to schemas with or without optional columns. It uses the shared
    ''' sqlConnection, which data_record has already opened, and any error yields False, so the
    ''' caller simply leaves out the related filter or total.
    ''' </summary>
    Private Function TableHasColumn(tableName As String, columnName As String) As Boolean
        Try
            Using cmd As New MySql.Data.MySqlClient.MySqlCommand("SELECT COUNT(*) FROM information_schema.columns WHERE table_schema = DATABASE() AND table_name = @table AND column_name = @column", sqlConnection)
                cmd.Parameters.AddWithValue("@table", tableName)
                cmd.Parameters.AddWithValue("@column", columnName)
                Dim result = cmd.ExecuteScalar()
                ' COUNT(*) normally returns a number, but a null or DBNull result is still treated
                ' as "column absent".
                If result Is Nothing OrElse IsDBNull(result) Then Return False
                Return Convert.ToInt32(result) > 0
            End Using
        Catch
            Return False
        End Try
    End Function

    Public Sub data_record()
        ' bulan runs first so that int_bulan matches the combo before it is bound as @bulan.
        bulan()

        Try
            bukaDB()
            Dim dt As New DataTable

            ' Soft-delete filters are added only when a dlt column exists, and a NULL dlt counts
            ' as not deleted. The mslokasi filter goes into the JOIN condition, so a deleted
            ' location only loses its name instead of hiding the transfer.
            Dim qWhereH As String = If(TableHasColumn("trtransferstockheader", "dlt"), " AND IFNULL(h.dlt,'0')='0'", "")
            Dim qWhereL As String = If(TableHasColumn("mslokasi", "dlt"), " AND IFNULL(l.dlt,'0')='0'", "")
            ' The fallback total is chosen in the order totalharga, grandtotal, subtotal; when
            ' none of these exist it is the literal 0.
            Dim qTotal As String = "0"
            If TableHasColumn("trtransferstockheader", "totalharga") Then
                qTotal = "IFNULL(h.totalharga,0)"
            ElseIf TableHasColumn("trtransferstockheader", "grandtotal") Then
                qTotal = "IFNULL(h.grandtotal,0)"
            ElseIf TableHasColumn("trtransferstockheader", "subtotal") Then
                qTotal = "IFNULL(h.subtotal,0)"
            End If

            ' The derived table fc sums nilai_hpp per out_no for TRANSFER_STOCK rows, and COALESCE
            ' prefers that sum over the header total. For example, consumption rows of 100.25 and
            ' 49.5 show 149.75, while a transfer with no consumption rows shows its header value.
            ' An empty or missing location name falls back to the code.
            Dim q_READ_DATA_MASTER As String =
                "SELECT h.kodetransfer, " &
                "       h.tanggal, " &
                "       IFNULL(h.keterangan,'') AS keterangan, " &
                "       IFNULL(h.kodelokasi,'') AS kodelokasi, " &
                "       COALESCE(NULLIF(l.lokasi,''), h.kodelokasi) AS lokasi, " &
                "       ROUND(COALESCE(fc.totalharga_fifo, " & qTotal & "),2) AS totalharga " &
                "FROM trtransferstockheader h " &
                "LEFT JOIN mslokasi l ON l.kodelokasi = h.kodelokasi" & qWhereL & " " &
                "LEFT JOIN ( " &
                "    SELECT out_no, SUM(COALESCE(nilai_hpp,0)) AS totalharga_fifo " &
                "    FROM trfifo_consumption " &
                "    WHERE out_type = 'TRANSFER_STOCK' " &
                "    GROUP BY out_no " &
                ") fc ON fc.out_no = h.kodetransfer " &
                "WHERE MONTH(h.tanggal) = @bulan AND YEAR(h.tanggal) = @tahun" & qWhereH & " " &
                "ORDER BY h.tanggal DESC, h.kodetransfer DESC"

            Using cmd As New MySql.Data.MySqlClient.MySqlCommand(q_READ_DATA_MASTER, sqlConnection)
                cmd.Parameters.AddWithValue("@bulan", int_bulan)
                ' CInt throws on a non-numeric year; the Catch shows the message and the grid
                ' keeps its previous data, because the throw happens before DataSource is
                ' replaced.
                cmd.Parameters.AddWithValue("@tahun", CInt(TXTTAHUN.EditValue))
                Using da As New MySql.Data.MySqlClient.MySqlDataAdapter(cmd)
                    da.Fill(dt)
                End Using
            End Using
            GridControl1.DataSource = dt
            ' Captions and formats are applied after the DataSource assignment so they reach the
            ' columns that exist for the new table.
            ApplyFriendlyColumnCaptions()
            FormatTanggalColumns()
            GridView1.Columns("totalharga").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            GridView1.Columns("totalharga").DisplayFormat.FormatString = "N2"
            GridView1.BestFitColumns()
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            ' A failure to close is swallowed so it cannot hide the message already shown.
            Try
                TutupDB()
            Catch
            End Try
        End Try
        ' Sits outside the Try so columns are locked even when loading failed.
        Read_only()
    End Sub

    ''' <summary>
    ''' Replaces each row's totalharga with the rounded FIFO sum for its kodetransfer, fetched in a
    ''' single parameterised IN query. Rows with no consumption keep their value, or get 0 if it is
    ''' null. It returns early for an empty table, missing columns or only blank codes, and needs
    ''' sqlConnection to be open.
    ''' </summary>
    Private Sub SyncTransferStockListWithFifoTotal(dt As DataTable)
        If dt Is Nothing OrElse dt.Rows.Count = 0 _
        OrElse Not dt.Columns.Contains("kodetransfer") _
        OrElse Not dt.Columns.Contains("totalharga") Then Exit Sub

        ' Codes are trimmed and deduplicated with case-sensitive Contains, while the later
        ' dictionary lookup ignores case, so "TS01" and "ts01" become two parameters but share one
        ' total.
        Dim kodes As New List(Of String)
        For Each row As DataRow In dt.Rows
            Dim kode = Convert.ToString(row("kodetransfer")).Trim()
            If kode <> "" AndAlso Not kodes.Contains(kode) Then kodes.Add(kode)
        Next
        If kodes.Count = 0 Then Exit Sub

        Dim totalPerKode As New Dictionary(Of String, Decimal)(StringComparer.OrdinalIgnoreCase)

        Using cmd As New MySqlCommand
            cmd.Connection = sqlConnection
            Dim params As New List(Of String)
            ' Each code gets its own placeholder, so three codes produce "IN
            ' (@kode0,@kode1,@kode2)" and no value enters the SQL text.
            For i As Integer = 0 To kodes.Count - 1
                Dim paramName = "@kode" & i.ToString()
                params.Add(paramName)
                cmd.Parameters.AddWithValue(paramName, kodes(i))
            Next
            cmd.CommandText =
            "SELECT out_no AS kodetransfer, ROUND(SUM(COALESCE(nilai_hpp,0)),2) AS totalharga_fifo " &
            "FROM trfifo_consumption " &
            "WHERE out_type = 'TRANSFER_STOCK' AND out_no IN (" & String.Join(",", params) & ") " &
            "GROUP BY out_no"

            Using rdr = cmd.ExecuteReader()
                While rdr.Read()
                    Dim kode = Convert.ToString(rdr("kodetransfer")).Trim()
                    Dim total = If(IsDBNull(rdr("totalharga_fifo")), 0D, Convert.ToDecimal(rdr("totalharga_fifo")))
                    If kode <> "" Then totalPerKode(kode) = total
                End While
            End Using
        End Using

        For Each row As DataRow In dt.Rows
            Dim kode = Convert.ToString(row("kodetransfer")).Trim()
            Dim fifoTotal As Decimal = 0D
            ' If the lookup misses, the row is left alone unless its total is null.
            If kode <> "" AndAlso totalPerKode.TryGetValue(kode, fifoTotal) Then
                row("totalharga") = fifoTotal
            ElseIf row.IsNull("totalharga") Then
                row("totalharga") = 0D
            End If
        Next
    End Sub

    Private Sub ApplyFriendlyColumnCaptions()
        For i As Integer = 0 To GridView1.Columns.Count - 1
            Dim column = GridView1.Columns(i)
            If column IsNot Nothing Then
                column.Caption = GetFriendlyCaption(column.FieldName)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Splits snake_case, camelCase and letter/digit boundaries into words before lower- and
    ''' title-casing. For example, "kode_lokasi2" becomes "Kode Lokasi 2", and "kodetransfer"
    ''' becomes "Kodetransfer", which the Select below maps to "KodeTransfer".
    ''' </summary>
    Private Function GetFriendlyCaption(fieldName As String) As String
        If String.IsNullOrWhiteSpace(fieldName) Then Return fieldName
        Dim caption = fieldName.Replace("_", " ")
        caption = Regex.Replace(caption, "([a-z])([A-Z])", "$1 $2")
        caption = Regex.Replace(caption, "([A-Za-z])([0-9])", "$1 $2")
        caption = Regex.Replace(caption, "([0-9])([A-Za-z])", "$1 $2")
        caption = Globalization.CultureInfo.InvariantCulture.TextInfo.ToTitleCase(caption.ToLowerInvariant())
        ' ToTitleCase capitalises only the first letter of a run-together name, so known compound
        ' names get fixed captions here.
        Select Case caption
            Case "Kodetransfer" : Return "KodeTransfer"
            Case "Totalharga" : Return "TotalHarga"
            Case "Kodeakun" : Return "KodeAkun"
            Case "Tanggalcreated" : Return "TanggalCreated"
            Case "Tanggaledit" : Return "TanggalEdit"
            Case Else : Return caption
        End Select
    End Function


    ''' <summary>
    ''' Disables edit and delete when mstutupbuku has a row with dlt '0' for the selected month and
    ''' year, and enables both otherwise. Both values are sent as text, e.g. month 3 as "3", not
    ''' "03".
    ''' </summary>
    Public Sub CEKTUTUPBUKU()
        bulan()
        Try
            ' The shared sqlReader is closed first because a MySQL connection allows only one open
            ' data reader at a time.
            If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
            bukaDB()
            sqlCommand.Connection = sqlConnection
            sqlCommand.CommandType = CommandType.Text
            sqlCommand.Parameters.Clear()
            sqlCommand.CommandText = "select * from mstutupbuku where bulan = @bulan and tahun = @tahun and dlt = '0'"
            sqlCommand.Parameters.AddWithValue("@bulan", CStr(int_bulan))
            sqlCommand.Parameters.AddWithValue("@tahun", Convert.ToString(TXTTAHUN.EditValue))
            sqlReader = sqlCommand.ExecuteReader

            ' The loop sets the same state on every row, so a single matching row is enough to
            ' lock the buttons.
            If sqlReader.HasRows = True Then
                While sqlReader.Read
                    bredit.Enabled = False
                    brhapus.Enabled = False
                End While
            Else
                bredit.Enabled = True
                brhapus.Enabled = True
            End If
        Catch ex As Exception
            ' On error the buttons keep whatever state they had before.
            MsgBox(ex.Message)
        Finally
            Try
                If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
            Catch
            End Try
            Try
                TutupDB()
            Catch
            End Try
        End Try
    End Sub

    Private Sub FLISTTRANSFERSTOCK_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The abbreviation uses the invariant culture and upper case so it matches the cases in
        ' bulan, e.g. March gives "MAR".
        CBOBULAN.EditValue = UCase(Now.ToString("MMM", Globalization.CultureInfo.InvariantCulture))
        TXTTAHUN.EditValue = Format(Now, "yyyy")
        Me.ContextMenuStrip = ContextMenuStrip1
        data_record()

        ' The saved layout is restored after the first load, and SetupFooter runs afterwards so
        ' the footer sum is rebuilt on the restored totalharga column.
        If IO.File.Exists(filename) Then
            GridControl1.MainView.RestoreLayoutFromXml(filename)
        End If

        SetupFooter()
        Call button()
    End Sub

    Private Sub brtambah_ItemClick(sender As Object, e As ItemClickEventArgs) Handles brtambah.ItemClick
        ' FTransferStockEdit is used through its default instance. If it is open it is closed
        ' first, and if it stays visible (the close was cancelled) nothing else happens. Otherwise
        ' it is shown again as an MDI child of Form1.
        If FTransferStockEdit.Visible = True Then
            FTransferStockEdit.Close()

            If FTransferStockEdit.Visible = True Then Exit Sub
        End If

        Dim f As FTransferStockEdit = FTransferStockEdit
        f.MdiParent = Form1
        f.Show()
        f.Focus()
    End Sub

    Private Sub bredit_ItemClick(sender As Object, e As ItemClickEventArgs) Handles bredit.ItemClick
        If GridView1.GetFocusedDataRow() Is Nothing Then
            PopupHelper.Show("Pilih data transfer stock terlebih dahulu.", "Informasi", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If

        Dim kode = Convert.ToString(GridView1.GetFocusedDataRow()("kodetransfer"))
        If String.IsNullOrWhiteSpace(kode) Then Return

        ' Editing uses a fresh instance typed as Object, so OpenForEdit is bound at run time. The
        ' form is shown before the code is loaded into it.
        Dim f As Object = New FTransferStockEdit
        f.MdiParent = Form1
        f.Show()
        f.OpenForEdit(kode)
    End Sub

    Private Sub CBOBULAN_EditValueChanged(sender As Object, e As EventArgs) Handles CBOBULAN.EditValueChanged
        ' Reloading comes before the closing check; both call bulan again for the new value.
        Call data_record()
        Call CEKTUTUPBUKU()
    End Sub

    Private Sub TXTTAHUN_EditValueChanged(sender As Object, e As EventArgs) Handles TXTTAHUN.EditValueChanged
        Call data_record()
        Call CEKTUTUPBUKU()
    End Sub

    ''' <summary>
    ''' Writes an audit row to xyz with the user code and name taken from Form1's captions, the
    ''' focused row's kodetransfer, a status of "HAPUS TRANSFER STOCK-" plus that code, and a
    ''' formatted timestamp. It must run before the grid reloads, while the focused row is still the
    ''' deleted transfer.
    ''' </summary>
    Public Sub hapustrhistori()
        Try
            If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
            bukaDB()

            Dim kodeTransfer As String = ""
            If GridView1.GetFocusedDataRow() IsNot Nothing AndAlso GridView1.GetFocusedDataRow().Table.Columns.Contains("kodetransfer") Then
                kodeTransfer = Convert.ToString(GridView1.GetFocusedDataRow()("kodetransfer"))
            End If

            ' Replaces the shared sqlCommand with a new command, so parameters left on the old one
            ' cannot leak into this insert.
            sqlCommand = New MySql.Data.MySqlClient.MySqlCommand("insert into xyz (kodepengguna, namapengguna, kodetransaksi, status, jumlahedit, tanggal) values(@kodepengguna, @namapengguna, @kodetransaksi, @status, @jumlahedit, @tanggal)", sqlConnection)
            sqlCommand.Parameters.AddWithValue("@kodepengguna", Form1.KODE.Caption)
            sqlCommand.Parameters.AddWithValue("@namapengguna", Form1.NAMA.Caption)
            sqlCommand.Parameters.AddWithValue("@kodetransaksi", kodeTransfer)
            sqlCommand.Parameters.AddWithValue("@status", "HAPUS TRANSFER STOCK-" & kodeTransfer)
            sqlCommand.Parameters.AddWithValue("@jumlahedit", 0)
            sqlCommand.Parameters.AddWithValue("@tanggal", Format(Now, "yyyy-MM-dd HH:mm:ss"))
            sqlCommand.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            Try
                If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
            Catch
            End Try
            Try
                TutupDB()
            Catch
            End Try
        End Try
    End Sub

    Private Sub brhapus_ItemClick(sender As Object, e As ItemClickEventArgs) Handles brhapus.ItemClick
        If GridView1.GetFocusedDataRow() Is Nothing Then
            PopupHelper.Show("Pilih data transfer stock terlebih dahulu.", "Informasi", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If

        Dim kodeTransfer = Convert.ToString(GridView1.GetFocusedDataRow()("kodetransfer"))
        If String.IsNullOrWhiteSpace(kodeTransfer) Then Return

        ' MsgBox style 4 shows Yes/No buttons.
        If MsgBox("Apakah Transfer Stock " & kodeTransfer & " Akan dihapus?", 4) = vbYes Then
            Try
                Dim fTransfer As Object = New FTransferStockEdit
                ' Deletion goes through a late-bound call on a new, unshown form instance, with
                ' the user code falling back to "SYSTEM" when the caption is blank. On failure the
                ' exception is shown and the handler exits before the audit row and the reload.
                fTransfer.HapusTransferStockDokumen(kodeTransfer, If(String.IsNullOrWhiteSpace(Form1.KODE.Caption), "SYSTEM", Form1.KODE.Caption.Trim()))
            Catch ex As Exception
                MsgBox(ex.ToString)
                Exit Sub
            End Try

            hapustrhistori()
            Call data_record()
        End If
    End Sub

    Private Sub brexport_ItemClick(sender As Object, e As ItemClickEventArgs) Handles brexport.ItemClick
        ' Previews the grid as currently laid out, including any filters, grouping and footer.
        Me.GridControl1.ShowRibbonPrintPreview()
    End Sub

    Private Sub ContextMenuStrip1_Opening(sender As Object, e As CancelEventArgs) Handles ContextMenuStrip1.Opening

    End Sub

    Private Sub brkeluar_ItemClick(sender As Object, e As ItemClickEventArgs) Handles brkeluar.ItemClick
        If MsgBox("Yakin Ingin Keluar Dari List Transfer Stock?", vbYesNo, "Exit") = vbYes Then
            Me.Close()
        End If
    End Sub

    Private Sub CETAKBUKTITRANSFERSTOCKToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CETAKBUKTITRANSFERSTOCKToolStripMenuItem.Click
        If GridView1.GetFocusedDataRow() Is Nothing Then Exit Sub
        ' kodeprint is the shared value the print dialog reads, so it must be set before
        ' ShowDialog; CStr throws if the code is DBNull.
        kodeprint = CStr(GridView1.GetFocusedDataRow()("kodetransfer"))
        FCETAKBUKTITRANSFERSTOCK.ShowDialog()

    End Sub

    Private Sub FormatTanggalColumns()
        ' Every column whose field name contains "tanggal" in any case is shown as dd-MM-yyyy.
        For i As Integer = 0 To GridView1.Columns.Count - 1
            Dim fieldName As String = GridView1.Columns(i).FieldName
            If Not String.IsNullOrEmpty(fieldName) AndAlso fieldName.ToLower().Contains("tanggal") Then
                GridView1.Columns(i).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
                GridView1.Columns(i).DisplayFormat.FormatString = "dd-MM-yyyy"
            End If
        Next
    End Sub

    ''' <summary>
    ''' Handles date columns whose values are not DateTime. Text is parsed against the listed
    ''' invariant formats first and then with the id-ID culture, and text that fails both keeps its
    ''' original display.
    ''' </summary>
    Private Sub GridView1_CustomColumnDisplayText(sender As Object, e As DevExpress.XtraGrid.Views.Base.CustomColumnDisplayTextEventArgs) Handles GridView1.CustomColumnDisplayText
        If e.Column IsNot Nothing AndAlso Not String.IsNullOrEmpty(e.Column.FieldName) AndAlso e.Column.FieldName.ToLower().Contains("tanggal") AndAlso e.Value IsNot Nothing AndAlso Not IsDBNull(e.Value) Then
            If TypeOf e.Value Is Date Then
                e.DisplayText = CDate(e.Value).ToString("dd-MM-yyyy")
            Else
                Dim str As String = e.Value.ToString()
                Dim tanggal As Date
                Dim formats As String() = {"MM/dd/yyyy HH:mm:ss", "MM/dd/yyyy", "yyyy-MM-dd HH:mm:ss", "yyyy-MM-dd", "dd/MM/yyyy HH:mm:ss", "dd/MM/yyyy", "dd-MM-yyyy HH:mm:ss", "dd-MM-yyyy"}
                If Date.TryParseExact(str, formats, System.Globalization.CultureInfo.InvariantCulture, System.Globalization.DateTimeStyles.None, tanggal) OrElse Date.TryParse(str, New System.Globalization.CultureInfo("id-ID"), System.Globalization.DateTimeStyles.None, tanggal) Then
                    e.DisplayText = tanggal.ToString("dd-MM-yyyy")
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Adds a footer sum and a group sum, both formatted n2, to totalharga. Existing summaries are
    ''' cleared first so repeated calls from load, save and restore do not stack, and nothing
    ''' happens when the column is absent.
    ''' </summary>
    Private Sub SetupFooter()
        Dim colTotalHarga As String = "totalharga"
        Dim col = GridView1.Columns.ColumnByFieldName(colTotalHarga)

        If col IsNot Nothing Then
            GridView1.OptionsView.ShowFooter = True
            GridView1.GroupSummary.Clear()
            col.Summary.Clear()
            col.Summary.Add(DevExpress.Data.SummaryItemType.Sum, colTotalHarga, "{0:n2}")
            GridView1.GroupSummary.Add(DevExpress.Data.SummaryItemType.Sum, colTotalHarga, col, "{0:n2}")
        End If
    End Sub


    Private Sub btnSaveTemplate_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnSaveTemplate.ItemClick
        Dim colTotalHarga As String = "totalharga"
        Dim col = GridView1.Columns.ColumnByFieldName(colTotalHarga)
        ' Summaries and the footer are removed before saving, so the XML file holds no summary
        ' items and a restore depends on SetupFooter to add them back.
        GridView1.GroupSummary.Clear()
        If col IsNot Nothing Then col.Summary.Clear()
        GridView1.OptionsView.ShowFooter = False
        GridControl1.MainView.SaveLayoutToXml(filename)
        SetupFooter()
    End Sub

    Private Sub btnOpenTemplate_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnOpenTemplate.ItemClick
        If IO.File.Exists(filename) Then
            ' After a restore the footer is rebuilt, because the saved layout carries no
            ' summaries.
            GridControl1.MainView.RestoreLayoutFromXml(filename)
            SetupFooter()
        Else
            PopupHelper.Show("Template belum tersimpan.")
        End If
    End Sub

End Class
