Imports DevExpress.XtraBars
Imports MySql.Data.MySqlClient

''' <summary>
''' Customer visits of one month: each day a customer was invoiced on a route (the rows vwruteinv
''' reads), with the number of invoices and their total. Read only.
''' </summary>
Public Class FLISTKUNJUNGAN
    Dim int_bulan As Integer

    Sub button()
        ' Only the export button goes through the access check, under the KUNJUNGAN key with
        ' REPORT.
        AccessControlHelper.ApplyButtonAccess("KUNJUNGAN", New Dictionary(Of String, BarItem) From {
            {"REPORT", brexport}
        })
    End Sub

    ''' <summary>
    ''' Maps JAN..DEC to 1..12; any other text leaves int_bulan unchanged.
    ''' </summary>
    Sub bulan()
        Dim daftar = New String() {"JAN", "FEB", "MAR", "APR", "MAY", "JUN", "JUL", "AUG", "SEP", "OCT", "NOV", "DEC"}
        ' Convert.ToString turns a null EditValue into text that IndexOf cannot find. The match is
        ' case sensitive. Example: "MAR" is at index 2, so int_bulan becomes 3.
        Dim idx = Array.IndexOf(daftar, Convert.ToString(CBOBULAN.EditValue))
        If idx >= 0 Then int_bulan = idx + 1
    End Sub

    Sub Read_only()
        For i As Integer = 0 To GridView1.Columns.Count - 1
            GridView1.Columns(i).OptionsColumn.AllowEdit = False
        Next
    End Sub

    ''' <summary>
    ''' Columns whose name holds "tanggal" show as dates, the listed amount columns as numbers.
    ''' </summary>
    Private Sub FormatKolom(ParamArray kolomAngka As String())
        For i As Integer = 0 To GridView1.Columns.Count - 1
            ' Lowercasing makes the match ignore case, so the column aliased Tanggal shows as
            ' day-month-year.
            If GridView1.Columns(i).FieldName.ToLower().Contains("tanggal") Then
                GridView1.Columns(i).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
                GridView1.Columns(i).DisplayFormat.FormatString = "dd-MM-yyyy"
            End If
        Next
        For Each nama In kolomAngka
            ' ColumnByFieldName gives Nothing for an absent field, so a name that is not in the
            ' result is skipped without an error.
            Dim col = GridView1.Columns.ColumnByFieldName(nama)
            If col IsNot Nothing Then
                col.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                col.DisplayFormat.FormatString = "N2"
            End If
        Next
    End Sub

    Sub data_record()
        bulan()
        Try
            bukaDB()
            Dim dt As New DataTable
            ' Gives one row per day, route, customer and salesperson. count(*) is the number of
            ' invoice header rows in that group and Total is their summed total. Rows whose route
            ' is null or empty are left out, and the newest day comes first.
            Using da As New MySqlDataAdapter("select date(v.TanggalFaktur) as Tanggal, v.koderute as KodeRute, v.kodepelanggan as KodePelanggan, v.NamaPelanggan, v.alamat as Alamat, v.NamaSales, count(*) as JumlahNota, sum(v.total) as Total from vwsiheader v where IFNULL(v.koderute,'') <> '' and month(v.TanggalFaktur) = @bulan and year(v.TanggalFaktur) = @tahun group by date(v.TanggalFaktur), v.koderute, v.kodepelanggan, v.NamaPelanggan, v.alamat, v.NamaSales order by Tanggal desc, KodeRute, v.NamaPelanggan", sqlConnection)
                da.SelectCommand.Parameters.AddWithValue("@bulan", int_bulan)
                ' Val reads only leading digits, so text such as "abc" gives 0, no year matches,
                ' and the grid is empty.
                da.SelectCommand.Parameters.AddWithValue("@tahun", CInt(Val(TXTTAHUN.EditValue)))
                da.Fill(dt)
            End Using
            GridControl1.DataSource = dt
            ApplyGridHeaderCaps(GridView1)
            FormatKolom("Total")
            GridView1.BestFitColumns()
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            TutupDB()
        End Try
        ' Runs after Finally, so the columns are locked even when the load failed.
        Read_only()
    End Sub

    Private Sub FLISTKUNJUNGAN_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The invariant culture makes "MMM" give English abbreviations, and UCase turns them into
        ' the keys bulan() looks up. Setting both editors can raise their EditValueChanged
        ' handlers, so the grid may load more than once during Load.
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

    Private Sub brexport_ItemClick(sender As Object, e As ItemClickEventArgs) Handles brexport.ItemClick
        GridControl1.ShowRibbonPrintPreview()
    End Sub

    Private Sub brkeluar_ItemClick(sender As Object, e As ItemClickEventArgs) Handles brkeluar.ItemClick
        If MsgBox("Yakin Ingin Keluar Dari Kunjungan?", MsgBoxStyle.YesNo, "Exit") = MsgBoxResult.Yes Then Me.Close()
    End Sub

End Class
