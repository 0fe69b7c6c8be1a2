''' <summary>
''' Date filter of FSTOCKGUDANG: the stock is totalled up to the end of DateTimePicker2's day
''' (FSTOCKGUDANG.BuildMasterStockSql reads it through My.Forms). OK closes with DialogResult.OK.
''' </summary>
Public Class FFILTERTGL
    Private Sub FFILTERTGL_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.AcceptButton = Button1
        Me.CancelButton = Button2
    End Sub
End Class
