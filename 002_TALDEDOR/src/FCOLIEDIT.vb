Imports MySql.Data.MySqlClient

''' <summary>
''' Sets the number of cartons (coli) of the invoice focused in the open FLISTPENJUALAN (JUMLAH
''' COLI) and stores it in trsiheader.jumlahcoli, which the list reads through vwsiheader.
''' </summary>
Public Class FCOLIEDIT
    ''' <summary>
    ''' Code of the invoice being edited; while it is empty, Button1 refuses to save.
    ''' </summary>
    Private _kodeSi As String = ""

    Private Sub FCOLIEDIT_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Reset on every load so a previous invoice never carries over.
        _kodeSi = ""
        SpinEdit1.Value = 0D
        ' Takes the first open FLISTPENJUALAN and its focused row; with neither, the form stays
        ' blank.
        Dim daftar As FLISTPENJUALAN = Application.OpenForms.OfType(Of FLISTPENJUALAN)().FirstOrDefault()
        Dim row As DataRow = If(daftar Is Nothing, Nothing, daftar.GridView1.GetFocusedDataRow())
        If row Is Nothing Then Exit Sub
        _kodeSi = Convert.ToString(row("kodesi")).Trim()
        Dim coli As Decimal = 0D
        ' A null or non-numeric Coli leaves coli at 0, because TryParse writes 0 on failure.
        Decimal.TryParse(Convert.ToString(row("Coli")), coli)
        SpinEdit1.Value = coli
        lblkodesi.Text = _kodeSi
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If _kodeSi = "" Then
            PopupHelper.Show("Pilih data penjualan terlebih dahulu.")
            Exit Sub
        End If
        Try
            bukaDB()
            Using cmd As New MySqlCommand("update trsiheader set jumlahcoli = @jumlahcoli where kodesi = @kodesi", sqlConnection)
                ' CInt rounds half to even, so 2.5 is stored as 2.
                cmd.Parameters.AddWithValue("@jumlahcoli", CInt(SpinEdit1.Value))
                cmd.Parameters.AddWithValue("@kodesi", _kodeSi)
                cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            ' On failure the form stays open and the list is not refreshed.
            MsgBox(ex.Message)
            Exit Sub
        Finally
            ' The connection is closed whether or not the update succeeded.
            TutupDB()
        End Try
        ' Reloads the open list so it shows the new coli through vwsiheader.
        AccessControlHelper.RefreshOpenFormDataRecord(GetType(FLISTPENJUALAN))
        Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Close()
    End Sub

End Class
