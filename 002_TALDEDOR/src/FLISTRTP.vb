Imports DevExpress.XtraBars
Imports MySql.Data.MySqlClient

''' <summary>
''' List of collection task lists (RTP, trrtpheader) per month. TAMBAH opens the RTP editor,
''' which calls data_record after saving.
''' </summary>
Public Class FLISTRTP
    Dim int_bulan As Integer

    ''' <summary>
    ''' There is no EDIT entry because this list has no edit handler. Only TAMBAH, HAPUS and REPORT
    ''' are mapped under the RTP key.
    ''' </summary>
    Sub button()
        AccessControlHelper.ApplyButtonAccess("RTP", New Dictionary(Of String, BarItem) From {
            {"TAMBAH", brtambah},
            {"HAPUS", brhapus},
            {"REPORT", brexport}
        })
    End Sub

    ''' <summary>
    ''' Maps JAN..DEC to 1..12; any other text leaves int_bulan unchanged.
    ''' </summary>
    Sub bulan()
        ' The names match Load's InvariantCulture "MMM" text after UCase. August gives "Aug", then
        ' "AUG", which is index 7, so int_bulan becomes 8. IndexOf is case sensitive, so "aug"
        ' would not match.
        Dim daftar = New String() {"JAN", "FEB", "MAR", "APR", "MAY", "JUN", "JUL", "AUG", "SEP", "OCT", "NOV", "DEC"}
        Dim idx = Array.IndexOf(daftar, Convert.ToString(CBOBULAN.EditValue))
        If idx >= 0 Then int_bulan = idx + 1
    End Sub

    Sub Read_only()
        For i As Integer = 0 To GridView1.Columns.Count - 1
            GridView1.Columns(i).OptionsColumn.AllowEdit = False
        Next
    End Sub

    Sub data_record()
        bulan()
        Try
            bukaDB()
            Dim dt As New DataTable
            ' Headers are chosen by the month and year of tanggal only; sampaitanggal plays no
            ' part in the filter. JumlahNota counts only detail rows whose dlt is null or '0'. The
            ' aliases are the column names used for formatting below and by brhapus.
            Using da As New MySqlDataAdapter("select h.kodertp as KodeRTP, h.tanggal as Tanggal, h.sampaitanggal as SampaiTanggal, h.kodesales as Sales, h.jalursales as JalurSales, h.total as Total, (select count(*) from trrtpdetail d where d.kodertp = h.kodertp and ifnull(d.dlt,'0') = '0') as JumlahNota, h.kodedivisi as KodeDivisi from trrtpheader h where month(h.tanggal) = @bulan and year(h.tanggal) = @tahun order by h.tanggal desc, h.kodertp desc", sqlConnection)
                da.SelectCommand.Parameters.AddWithValue("@bulan", int_bulan)
                da.SelectCommand.Parameters.AddWithValue("@tahun", CInt(Val(TXTTAHUN.EditValue)))
                da.Fill(dt)
            End Using
            GridControl1.DataSource = dt
            ApplyGridHeaderCaps(GridView1)
            ' Columns are looked up by alias. A missing alias throws here, and the Catch below
            ' shows the message.
            GridView1.Columns("Tanggal").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
            GridView1.Columns("Tanggal").DisplayFormat.FormatString = "dd-MM-yyyy"
            GridView1.Columns("SampaiTanggal").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
            GridView1.Columns("SampaiTanggal").DisplayFormat.FormatString = "dd-MM-yyyy"
            GridView1.Columns("Total").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            GridView1.Columns("Total").DisplayFormat.FormatString = "N2"
            GridView1.BestFitColumns()
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            TutupDB()
        End Try
        Read_only()
    End Sub

    Private Sub FLISTRTP_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Assigning EditValue raises the EditValueChanged handlers below, so data_record can run
        ' for each assignment before the explicit call. The first of these runs while TXTTAHUN may
        ' still be empty, so the year becomes 0.
        CBOBULAN.EditValue = UCase(Now.ToString("MMM", Globalization.CultureInfo.InvariantCulture))
        TXTTAHUN.EditValue = Format(Now, "yyyy")
        data_record()
        button()
    End Sub

    Private Sub CBOBULAN_EditValueChanged(sender As Object, e As EventArgs) Handles CBOBULAN.EditValueChanged
        data_record()
    End Sub

    Private Sub TXTTAHUN_EditValueChanged(sender As Object, e As EventArgs) Handles TXTTAHUN.EditValueChanged
        data_record()
    End Sub

    ''' <summary>
    ''' RTP numbers itself through kodeotomatis, which leaves the connection open for its SIMPAN.
    ''' </summary>
    Private Sub brtambah_ItemClick(sender As Object, e As ItemClickEventArgs) Handles brtambah.ItemClick
        ' RTP is the form's default instance, so a click while it is open reuses the same form and
        ' calls kodeotomatis on it again.
        With RTP
            .MdiParent = Form1
            .Show()
            .Focus()
            .kodeotomatis()
        End With
    End Sub

    Private Sub brhapus_ItemClick(sender As Object, e As ItemClickEventArgs) Handles brhapus.ItemClick
        Dim row As DataRow = GridView1.GetFocusedDataRow()
        ' With no focused data row the click does nothing and shows no message.
        If row Is Nothing Then Exit Sub
        Dim kode As String = Convert.ToString(row("KodeRTP"))
        If MsgBox("Apakah RTP " & kode & " akan dihapus?", MsgBoxStyle.YesNo, "Konfirmasi") <> MsgBoxResult.Yes Then Exit Sub
        Dim trans As MySqlTransaction = Nothing
        Try
            bukaDB()
            trans = sqlConnection.BeginTransaction()
            ' Detail lines are removed before their header, both by the same kodertp and in the
            ' same transaction. A failure in either one rolls back both.
            Using cmd As New MySqlCommand("delete from trrtpdetail where kodertp = @kodertp", sqlConnection, trans)
                cmd.Parameters.AddWithValue("@kodertp", kode)
                cmd.ExecuteNonQuery()
            End Using
            Using cmd As New MySqlCommand("delete from trrtpheader where kodertp = @kodertp", sqlConnection, trans)
                cmd.Parameters.AddWithValue("@kodertp", kode)
                cmd.ExecuteNonQuery()
            End Using
            trans.Commit()
        Catch ex As Exception
            ' The rollback is wrapped in its own Try, so a failing rollback cannot replace the
            ' original error that is shown next.
            Try
                If trans IsNot Nothing Then trans.Rollback()
            Catch
            End Try
            MsgBox(ex.Message)
        Finally
            TutupDB()
        End Try
        ' Reloads after both success and failure.
        data_record()
    End Sub

    Private Sub brexport_ItemClick(sender As Object, e As ItemClickEventArgs) Handles brexport.ItemClick
        GridControl1.ShowRibbonPrintPreview()
    End Sub

    Private Sub brkeluar_ItemClick(sender As Object, e As ItemClickEventArgs) Handles brkeluar.ItemClick
        If MsgBox("Yakin Ingin Keluar Dari List RTP?", MsgBoxStyle.YesNo, "Exit") = MsgBoxResult.Yes Then Me.Close()
    End Sub

End Class
