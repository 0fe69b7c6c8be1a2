Imports MySql.Data.MySqlClient

''' <summary>
''' WhatsApp resend of a digital invoice: the lines of the invoice focused in the open
''' FLISTPENJUALAN fill GridView1 (no, namabarang, qty, satuan, totalharga), FLISTPENJUALAN.SENDWA
''' writes the message into TextBox1 from them, and KIRIM WA opens it in WhatsApp for the
''' customer's number, as FLISTPENJUALAN does.
''' </summary>
Public Class FKONFIRMASIWAINVOICES
    Private _kodeSi As String = ""
    Private _kodePelanggan As String = ""

    Private Sub FKONFIRMASIWAINVOICES_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Dim daftar As FLISTPENJUALAN = Application.OpenForms.OfType(Of FLISTPENJUALAN)().FirstOrDefault()
        Dim row As DataRow = If(daftar Is Nothing, Nothing, daftar.GridView1.GetFocusedDataRow())
        If row Is Nothing Then
            PopupHelper.Show("Pilih data penjualan terlebih dahulu.")
            Exit Sub
        End If
        _kodeSi = Convert.ToString(row("kodesi")).Trim()
        _kodePelanggan = Convert.ToString(row("kodepelanggan")).Trim()
        data_record()
        daftar.SENDWA()
    End Sub

    Sub data_record()
        Try
            bukaDB()
            Dim dt As New DataTable
            Using da As New MySqlDataAdapter("select d.kodebarang, b.namabarang, d.qty, d.satuan, d.hargatotal as totalharga from trsidetail d left join msbarang b on b.kodebarang = d.kodebarang where d.kodesi = @kodesi and ifnull(d.DLT,'0') = '0' order by d.urutan, d.ID", sqlConnection)
                da.SelectCommand.Parameters.AddWithValue("@kodesi", _kodeSi)
                da.Fill(dt)
            End Using
            ' Line numbers for the message, 1 upwards.
            dt.Columns.Add("no", GetType(Integer)).SetOrdinal(0)
            For i As Integer = 0 To dt.Rows.Count - 1
                dt.Rows(i)("no") = i + 1
            Next
            GridControl1.DataSource = dt
            GridView1.BestFitColumns()
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            TutupDB()
        End Try
    End Sub

    ''' <summary>
    ''' The number comes from mspelanggan.wa; whatsapp:// is tried first and wa.me after it.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim phone As String = ""
        Try
            bukaDB()
            Using cmd As New MySqlCommand("select wa from mspelanggan where kodepelanggan = @kodepelanggan", sqlConnection)
                cmd.Parameters.AddWithValue("@kodepelanggan", _kodePelanggan)
                Dim hasil = cmd.ExecuteScalar()
                If hasil IsNot Nothing AndAlso Not IsDBNull(hasil) Then phone = Convert.ToString(hasil).Trim()
            End Using
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            TutupDB()
        End Try
        If phone = "" Then
            PopupHelper.Show("Nomor WA pelanggan belum diisi.")
            Exit Sub
        End If
        Try
            Process.Start("whatsapp://send?phone=" & phone & "&text=" & Uri.EscapeDataString(TextBox1.Text))
        Catch
            Try
                Process.Start("https://wa.me/" & phone & "?text=" & Uri.EscapeDataString(TextBox1.Text))
            Catch ex As Exception
                PopupHelper.Show("Gagal membuka WhatsApp: " & ex.Message)
            End Try
        End Try
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Close()
    End Sub

End Class
