Imports MySql.Data.MySqlClient

''' <summary>
''' Shows the deposit of one customer: the return credit (sales returns marked potongfaktur) not
''' yet used against invoices, computed as FLISTPELANGGAN does for its receivables. FLISTPELANGGAN
''' fills lblkodepelanggan and lblnamapelanggan before showing it.
''' </summary>
Public Class FCEKDEPOSITDANPOIN

    Sub data_record()
        Dim dt As New DataTable
        Try
            Call bukaDB()
            Dim sql As String =
                "SELECT r.kodesr, r.tanggalfaktur, ABS(IFNULL(r.total,0)) AS total, IFNULL(u.total_pakai,0) AS terpakai, " &
                "       GREATEST(ABS(IFNULL(r.total,0)) - IFNULL(u.total_pakai,0),0) AS sisa " &
                "FROM trsrheader r " &
                "LEFT JOIN (" &
                "    SELECT d.kodesi, SUM(ABS(IFNULL(d.bayar,0))) AS total_pakai " &
                "    FROM trshdetail d " &
                "    WHERE IFNULL(d.dlt,'0')='0' AND (UPPER(IFNULL(d.status,''))='RETUR' OR LEFT(IFNULL(d.kodesi,''),2)='SR') " &
                "    GROUP BY d.kodesi" &
                ") u ON u.kodesi = r.kodesr " &
                "WHERE IFNULL(r.dlt,'0')='0' AND UPPER(IFNULL(r.potongfaktur,'Y'))='Y' AND r.kodepelanggan = @kodepelanggan " &
                "  AND GREATEST(ABS(IFNULL(r.total,0)) - IFNULL(u.total_pakai,0),0) > 0.01 " &
                "ORDER BY r.tanggalfaktur"
            Using da As New MySqlDataAdapter(sql, sqlConnection)
                da.SelectCommand.Parameters.AddWithValue("@kodepelanggan", lblkodepelanggan.Text.Trim())
                da.Fill(dt)
            End Using
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            Call TutupDB()
        End Try
        GridControl1.DataSource = dt
        GridView1.OptionsBehavior.Editable = False
        GridView1.BestFitColumns()

        Dim deposit As Decimal = 0D
        For Each r As DataRow In dt.Rows
            deposit += Koneksi.ToDecimalSafe(r("sisa"))
        Next
        lbldeposit.Text = Format(deposit, "N2")
    End Sub

    Private Sub FCEKDEPOSITDANPOIN_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        data_record()
    End Sub

    ''' <summary>
    ''' The list fills the labels after the form may already be open; each new code reloads.
    ''' </summary>
    Private Sub lblkodepelanggan_TextChanged(sender As Object, e As EventArgs) Handles lblkodepelanggan.TextChanged
        If Me.IsHandleCreated Then data_record()
    End Sub

    Private Sub btnkeluar_Click(sender As Object, e As EventArgs) Handles btnkeluar.Click
        Me.Close()
    End Sub

End Class
