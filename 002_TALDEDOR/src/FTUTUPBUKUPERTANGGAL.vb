''' <summary>
''' Batch lock (TUTUP HPP) of the sales invoices of every day from DateTimePicker1 to
''' DateTimePicker2, through FLISTPENJUALAN.KunciPeriodeBatchByDates; its report is shown below.
''' </summary>
Public Class FTUTUPBUKUPERTANGGAL

    Private Sub FTUTUPBUKUPERTANGGAL_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        DateTimePicker1.Value = Date.Today
        DateTimePicker2.Value = Date.Today
        txthasil.Text = ""
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim dari As Date = DateTimePicker1.Value.Date
        Dim sampai As Date = DateTimePicker2.Value.Date
        If sampai < dari Then
            PopupHelper.Show("Tanggal akhir lebih kecil dari tanggal awal.")
            Exit Sub
        End If
        If MsgBox("Kunci penjualan tanggal " & dari.ToString("dd-MM-yyyy") & " s/d " & sampai.ToString("dd-MM-yyyy") & "?", MsgBoxStyle.YesNo, "Konfirmasi") <> MsgBoxResult.Yes Then Exit Sub

        Dim tanggal As New List(Of Date)
        Dim d As Date = dari
        While d <= sampai
            tanggal.Add(d)
            d = d.AddDays(1)
        End While

        ' The open list is used so its grid is the one refreshed; without one the default instance
        ' does the work.
        Dim daftar As FLISTPENJUALAN = Application.OpenForms.OfType(Of FLISTPENJUALAN)().FirstOrDefault()
        If daftar Is Nothing Then daftar = FLISTPENJUALAN
        Cursor = Cursors.WaitCursor
        Try
            txthasil.Text = daftar.KunciPeriodeBatchByDates(tanggal)
        Finally
            Cursor = Cursors.Default
        End Try
        AccessControlHelper.RefreshOpenFormDataRecord(GetType(FLISTPENJUALAN))
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Close()
    End Sub

End Class
