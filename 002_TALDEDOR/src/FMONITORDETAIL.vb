Imports DevExpress.XtraBars
Imports MySql.Data.MySqlClient

''' <summary>
''' Monitor of every open sales invoice (vwlistpiutang) with its customer, salesman, route and age
''' in days past the due date. Read only.
''' </summary>
Public Class FMONITORDETAIL

    ''' <summary>
    ''' This monitor exposes only REPORT to access control; it has no add, edit or delete items.
    ''' </summary>
    Sub button()
        AccessControlHelper.ApplyButtonAccess("MONITOR DETAIL", New Dictionary(Of String, BarItem) From {
            {"REPORT", brexport}
        })
    End Sub

    Sub Read_only()
        For i As Integer = 0 To GridView1.Columns.Count - 1
            GridView1.Columns(i).OptionsColumn.AllowEdit = False
        Next
    End Sub

    ''' <summary>
    ''' Every call reloads the whole view from vwlistpiutang with no filter, so the list always
    ''' reflects the receivables at the time of loading.
    ''' </summary>
    Sub data_record()
        Try
            bukaDB()
            Dim dt As New DataTable
            ' Umur is datediff(curdate(), due date) computed by the server at load time. It is
            ' positive past the due date and negative before it: due on the 10th and loaded on the
            ' 25th gives 15, while due on the 30th gives -5. The left joins keep invoices whose
            ' customer or salesman row is missing, with those names empty.
            Using da As New MySqlDataAdapter("select l.KodeSi, l.TanggalFaktur, l.TanggalJatuhTempo, l.kodepelanggan as KodePelanggan, l.NamaPelanggan, p.NamaJalur, s.namasales as NamaSales, l.Total, l.Bayar, l.Returan, l.Sisa, datediff(curdate(), l.TanggalJatuhTempo) as Umur from vwlistpiutang l left join vwpelanggan p on p.KodePelanggan = l.kodepelanggan left join mssales s on s.kodesales = l.kodesales order by l.NamaPelanggan, l.TanggalFaktur", sqlConnection)
                da.Fill(dt)
            End Using
            GridControl1.DataSource = dt
            ApplyGridHeaderCaps(GridView1)
            ' Columns are looked up by their exact field names. A renamed alias in the query
            ' throws here and lands in the Catch.
            For Each nama In New String() {"TanggalFaktur", "TanggalJatuhTempo"}
                GridView1.Columns(nama).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
                GridView1.Columns(nama).DisplayFormat.FormatString = "dd-MM-yyyy"
            Next
            For Each nama In New String() {"Total", "Bayar", "Returan", "Sisa"}
                GridView1.Columns(nama).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                GridView1.Columns(nama).DisplayFormat.FormatString = "N2"
            Next
            GridView1.BestFitColumns()
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            ' TutupDB runs from Finally whether the fill succeeded or failed.
            TutupDB()
        End Try
        ' Runs outside the Try, so it also locks the columns left after a failed load.
        Read_only()
    End Sub

    Private Sub FMONITORDETAIL_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        data_record()
        button()
    End Sub

    Private Sub brexport_ItemClick(sender As Object, e As ItemClickEventArgs) Handles brexport.ItemClick
        GridControl1.ShowRibbonPrintPreview()
    End Sub

    Private Sub brkeluar_ItemClick(sender As Object, e As ItemClickEventArgs) Handles brkeluar.ItemClick
        If MsgBox("Yakin Ingin Keluar Dari Monitor Detail?", MsgBoxStyle.YesNo, "Exit") = MsgBoxResult.Yes Then Me.Close()
    End Sub

End Class
