''' <summary>
''' Daily closing (OWNER, from "TUTUP BUKU HARIAN" before the program exits): locks the chosen
''' day's unlocked sales invoices through FLISTPENJUALAN's batch lock (FIFO posting, then
''' tutup = '1'), and shows the result.
''' </summary>
Public Class TUTUPBUKUHARIAN

    Private Sub TUTUPBUKUHARIAN_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        dttanggal.Value = Date.Today
        txthasil.Text = ""
    End Sub

    Private Sub btnproses_Click(sender As Object, e As EventArgs) Handles btnproses.Click
        Dim tanggal As Date = dttanggal.Value.Date
        If MsgBox("Tutup buku harian tanggal " & Format(tanggal, "dd-MM-yyyy") & "?", MsgBoxStyle.YesNo, "Tutup Buku Harian") <> MsgBoxResult.Yes Then Exit Sub

        Cursor = Cursors.WaitCursor
        btnproses.Enabled = False
        Try
            ' The batch lock lives in the sales list; a hidden instance runs it.
            Using daftar As New FLISTPENJUALAN()
                txthasil.Text = "TUTUP BUKU HARIAN " & Format(tanggal, "dd-MM-yyyy") & vbCrLf &
                                daftar.KunciPeriodeBatchByDates(New Date() {tanggal})
            End Using
        Catch ex As Exception
            txthasil.Text = "ERROR: " & ex.Message
        Finally
            btnproses.Enabled = True
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnkeluar_Click(sender As Object, e As EventArgs) Handles btnkeluar.Click
        Me.Close()
    End Sub

End Class
