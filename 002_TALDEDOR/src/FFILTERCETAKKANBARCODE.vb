Imports MySql.Data.MySqlClient

''' <summary>
''' Barcode labels for the item focused in FPREVIEWDATABARANG: SpinEdit1 empty positions to skip
''' on a used label sheet, SpinEdit2 labels to print. The labels go to mscetakbarcode and
''' FPREVIEWCETAKBARCODE2 previews them.
''' </summary>
Public Class FFILTERCETAKKANBARCODE

    ''' <summary>
    ''' Finds the most recently opened FPREVIEWDATABARANG among the open forms and returns its
    ''' focused grid row. It returns Nothing when no list is open, when no data row is focused, or
    ''' when reading the grid throws.
    ''' </summary>
    Private Function BarisBarang() As DataRow
        Try
            ' Form1 opens the item list as a new MDI child, not as the default instance.
            Dim daftar = Application.OpenForms.OfType(Of FPREVIEWDATABARANG)().LastOrDefault()
            If daftar Is Nothing Then Return Nothing
            Return daftar.GridView1.GetFocusedDataRow()
        Catch
            Return Nothing
        End Try
    End Function

    Private Sub TampilkanBarang()
        Dim r = BarisBarang()
        If r Is Nothing Then
            lblbarang.Text = "-"
            Exit Sub
        End If
        ' The label shows barcode, name and selling price, and the price is formatted N0. For
        ' example, an hj of 12500 shows as 12,500, with the group separator taken from the current
        ' culture.
        lblbarang.Text = Convert.ToString(r("barcode")) & " - " & Convert.ToString(r("namabarang")) & " - " & Format(Koneksi.ToDecimalSafe(r("hj")), "N0")
    End Sub

    ''' <summary>
    ''' Activated fires each time this form regains focus, so the label follows whatever item is now
    ''' focused in the list.
    ''' </summary>
    Private Sub FFILTERCETAKKANBARCODE_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        TampilkanBarang()
    End Sub

    Private Sub FFILTERCETAKKANBARCODE_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        SpinEdit1.Value = 0
        SpinEdit2.Value = 1
        TampilkanBarang()
    End Sub

    Private Sub btnpreview_Click(sender As Object, e As EventArgs) Handles btnpreview.Click
        Dim r = BarisBarang()
        If r Is Nothing Then
            MsgBox("Pilih barang di daftar dulu.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Dim lewati As Integer = CInt(SpinEdit1.Value)
        Dim jumlah As Integer = CInt(SpinEdit2.Value)
        If jumlah <= 0 Then
            MsgBox("Jumlah barcode minimal 1.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        Dim berhasil As Boolean = False
        Try
            Call bukaDB()
            Using tx = sqlConnection.BeginTransaction()
                ' Empties mscetakbarcode so that the table holds only this print run. If any later
                ' insert fails, Commit is never reached and the transaction is disposed
                ' uncommitted, so this delete is not kept either.
                Using del As New MySqlCommand("delete from mscetakbarcode", sqlConnection, tx)
                    del.ExecuteNonQuery()
                End Using
                Dim nomor As Integer = 1
                ' Empty positions first (dlt = 1), then the labels themselves.
                For i As Integer = 1 To lewati + jumlah
                    Using ins As New MySqlCommand("insert into mscetakbarcode(kode, barcode, namabarang, hargajual, dlt) values(@kode, @barcode, @namabarang, @hargajual, @dlt)", sqlConnection, tx)
                        Dim kosong As Boolean = (i <= lewati)
                        ins.Parameters.AddWithValue("@kode", CStr(nomor))
                        ins.Parameters.AddWithValue("@barcode", If(kosong, "", Convert.ToString(r("barcode"))))
                        ins.Parameters.AddWithValue("@namabarang", If(kosong, "", Convert.ToString(r("namabarang"))))
                        ins.Parameters.AddWithValue("@hargajual", If(kosong, 0D, Koneksi.ToDecimalSafe(r("hj"))))
                        ins.Parameters.AddWithValue("@dlt", If(kosong, 1, 0))
                        ins.ExecuteNonQuery()
                    End Using
                    nomor += 1
                Next
                tx.Commit()
            End Using
            ' Reached only after Commit, so the preview opens only on stored data.
            berhasil = True
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            Call TutupDB()
        End Try

        If berhasil Then FPREVIEWCETAKBARCODE2.ShowDialog()
    End Sub

    Private Sub btnkeluar_Click(sender As Object, e As EventArgs) Handles btnkeluar.Click
        Me.Close()
    End Sub

End Class
