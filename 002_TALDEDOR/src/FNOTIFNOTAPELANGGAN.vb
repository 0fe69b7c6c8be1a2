Imports MySql.Data.MySqlClient

''' <summary>
''' Receivable notification: open sales invoices (vwlistpiutang) that are due, with the
''' customer's phone and WhatsApp number, oldest due date first.
''' </summary>
Public Class FNOTIFNOTAPELANGGAN

    ''' <summary>
    ''' Loads invoices with an unpaid balance (Sisa above 0, NULL counted as 0) that are due today
    ''' or earlier. HariLewat counts days past the due date: due three days ago gives 3, and due
    ''' today gives 0. The LEFT JOIN keeps invoices whose customer has no mspelanggan row, with
    ''' empty telp and wa.
    ''' </summary>
    Sub data_record()
        Dim dt As New DataTable
        Try
            Call bukaDB()
            Dim sql As String =
                "SELECT x.kodepelanggan, x.NamaPelanggan, p.telp, p.wa, x.KodeSi, x.TanggalFaktur, x.TanggalJatuhTempo, " &
                "       DATEDIFF(CURDATE(), DATE(x.TanggalJatuhTempo)) AS HariLewat, x.Total, x.Sisa " &
                "FROM vwlistpiutang x " &
                "LEFT JOIN mspelanggan p ON p.kodepelanggan = x.kodepelanggan " &
                "WHERE IFNULL(x.Sisa,0) > 0 AND DATE(x.TanggalJatuhTempo) <= CURDATE() " &
                "ORDER BY x.TanggalJatuhTempo, x.NamaPelanggan"
            Using da As New MySqlDataAdapter(sql, sqlConnection)
                da.Fill(dt)
            End Using
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            ' The grid is bound even after an error, with whatever the table holds.
            Call TutupDB()
        End Try
        GridControl1.DataSource = dt
        GridView1.OptionsBehavior.Editable = False
        Koneksi.ApplyGridHeaderCaps(GridView1)
        ' A column that is absent is skipped. Total and Sisa are shown with two decimals.
        For Each kolom As String In {"Total", "Sisa"}
            If GridView1.Columns(kolom) IsNot Nothing Then
                GridView1.Columns(kolom).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                GridView1.Columns(kolom).DisplayFormat.FormatString = "N2"
            End If
        Next
        GridView1.BestFitColumns()
    End Sub

    Private Sub FNOTIFNOTAPELANGGAN_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        data_record()
    End Sub

    Private Sub btnrefresh_Click(sender As Object, e As EventArgs) Handles btnrefresh.Click
        data_record()
    End Sub

    Private Sub btnkeluar_Click(sender As Object, e As EventArgs) Handles btnkeluar.Click
        Me.Close()
    End Sub

End Class
