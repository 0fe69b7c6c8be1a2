Imports DevExpress.XtraBars
Imports MySql.Data.MySqlClient

''' <summary>
''' Incoming giro (BG) list, twin of FLISTBGKELUAR. CAIRKAN BG MASUK opens FPELUNASANBGMASUK,
''' which refreshes this list after saving.
''' </summary>
Public Class FLISTBGMASUKKAN
    ''' <summary>
    ''' The month (1 to 12) used in the list query. It starts at 0, which no valid date's MONTH()
    ''' equals, so the list is empty until a month is recognised. An unrecognised month keeps the
    ''' last good value.
    ''' </summary>
    Dim int_bulan As Integer

    Public Sub button()
        ' Only the report item is governed by the access rules under the key "LIST BG MASUK".
        AccessControlHelper.ApplyButtonAccess("LIST BG MASUK", New Dictionary(Of String, BarItem) From {
            {"REPORT", brexport}
        })
    End Sub

    ''' <summary>
    ''' Maps JAN..DEC to 1..12; any other text leaves int_bulan unchanged.
    ''' </summary>
    Sub bulan()
        ' The array position gives the month: "MAR" is at index 2, so int_bulan becomes 3. Load
        ' fills CBOBULAN from the invariant culture's upper-cased "MMM", which gives exactly these
        ' abbreviations.
        Dim daftar = New String() {"JAN", "FEB", "MAR", "APR", "MAY", "JUN", "JUL", "AUG", "SEP", "OCT", "NOV", "DEC"}
        Dim idx = Array.IndexOf(daftar, Convert.ToString(CBOBULAN.EditValue))
        If idx >= 0 Then int_bulan = idx + 1
    End Sub

    Sub Read_only()
        For i As Integer = 0 To GridView1.Columns.Count - 1
            GridView1.Columns(i).OptionsColumn.AllowEdit = False
        Next
    End Sub

    ''' <summary>
    ''' Shows incoming giros created in the chosen month and year. A null dlt counts as '0', so only
    ''' rows with another dlt value are hidden. Val reads the leading number of TXTTAHUN: text that
    ''' starts with letters gives 0, which matches no rows.
    ''' </summary>
    Sub data_record()
        bulan()
        Try
            bukaDB()
            Dim dt As New DataTable
            Using da As New MySqlDataAdapter("select * FROM trbgmasuk WHERE MONTH(tanggalcreated) = @bulan AND YEAR(tanggalcreated) = @tahun and ifnull(dlt,'0') = '0' order by tanggalcreated desc", sqlConnection)
                da.SelectCommand.Parameters.AddWithValue("@bulan", int_bulan)
                da.SelectCommand.Parameters.AddWithValue("@tahun", CInt(Val(TXTTAHUN.EditValue)))
                da.Fill(dt)
            End Using
            GridControl1.DataSource = dt
            ApplyGridHeaderCaps(GridView1)
            For i As Integer = 0 To GridView1.Columns.Count - 1
                ' Every column whose field name contains "tanggal", in any letter case, is shown
                ' as dd-MM-yyyy.
                If GridView1.Columns(i).FieldName.ToLower().Contains("tanggal") Then
                    GridView1.Columns(i).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
                    GridView1.Columns(i).DisplayFormat.FormatString = "dd-MM-yyyy"
                End If
            Next
            ' Because the query uses select *, nominal is formatted only when the table has that
            ' column.
            If GridView1.Columns.ColumnByFieldName("nominal") IsNot Nothing Then
                GridView1.Columns("nominal").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                GridView1.Columns("nominal").DisplayFormat.FormatString = "N2"
            End If
            GridView1.BestFitColumns()
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            TutupDB()
        End Try
        Read_only()
    End Sub

    Private Sub FLISTBGMASUKKAN_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The month and year start at today's values. Each assignment raises the EditValueChanged
        ' handlers below, which reload the list as well.
        CBOBULAN.EditValue = UCase(Now.ToString("MMM", Globalization.CultureInfo.InvariantCulture))
        TXTTAHUN.EditValue = Format(Now, "yyyy")
        data_record()
        button()
        ' The grid's context menu carries the CAIRKAN BG MASUK item.
        GridControl1.ContextMenuStrip = ContextMenuStrip1
    End Sub

    Private Sub CBOBULAN_EditValueChanged(sender As Object, e As EventArgs) Handles CBOBULAN.EditValueChanged
        data_record()
    End Sub

    Private Sub TXTTAHUN_EditValueChanged(sender As Object, e As EventArgs) Handles TXTTAHUN.EditValueChanged
        data_record()
    End Sub

    ''' <summary>
    ''' As in FLISTBGKELUAR, the clearing form is shown first and filled afterwards, so its Load
    ''' (new code, account list) has already run. A giro already LUNAS is not cleared twice.
    ''' </summary>
    Private Sub CAIRKANBGMASUKToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CAIRKANBGMASUKToolStripMenuItem.Click
        ' Without a focused data row nothing is opened.
        Dim row As DataRow = GridView1.GetFocusedDataRow()
        If row Is Nothing Then Exit Sub
        ' The status is checked only if the table has that column. It is trimmed and compared
        ' without regard to case, so " lunas " also blocks the clearing.
        If row.Table.Columns.Contains("status") AndAlso String.Equals(Convert.ToString(row("status")).Trim(), "LUNAS", StringComparison.OrdinalIgnoreCase) Then
            PopupHelper.Show("BG " & Convert.ToString(row("kodebg")) & " sudah dicairkan.")
            Exit Sub
        End If
        FPELUNASANBGMASUK.Show()
        FPELUNASANBGMASUK.Focus()
        ' DBNull values become empty text, and missing dates fall back to Now. The giro's kodeakun
        ' goes into kodeakunbg on the clearing form.
        FPELUNASANBGMASUK.txtnobg.Text = row("kodebg").ToString
        FPELUNASANBGMASUK.txtkepada.Text = row("dari").ToString
        FPELUNASANBGMASUK.DateTimePicker1.Value = If(IsDBNull(row("tanggalcreated")), Now, CDate(row("tanggalcreated")))
        FPELUNASANBGMASUK.DateTimePicker2.Value = If(IsDBNull(row("tanggaljatuhtempo")), Now, CDate(row("tanggaljatuhtempo")))
        FPELUNASANBGMASUK.txtnominal.Text = row("nominal").ToString
        FPELUNASANBGMASUK.kodeakunbg = row("kodeakun").ToString
    End Sub

    Private Sub brexport_ItemClick(sender As Object, e As ItemClickEventArgs) Handles brexport.ItemClick
        GridControl1.ShowRibbonPrintPreview()
    End Sub

    Private Sub brkeluar_ItemClick(sender As Object, e As ItemClickEventArgs) Handles brkeluar.ItemClick
        ' Closes the list only when the user confirms.
        If MsgBox("Yakin Ingin Keluar Dari List BG Masuk?", MsgBoxStyle.YesNo, "Exit") = MsgBoxResult.Yes Then Me.Close()
    End Sub

End Class
