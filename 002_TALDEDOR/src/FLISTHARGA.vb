' Shows the active price tiers from mstingkatharga in a read-only grid and runs add, edit, delete
' and print from the toolbar. On load the grid is filled first and the toolbar access rules are
' applied after it. Add and edit open FEDITLISTHARGA. Delete removes the focused tier, writes a
' history row to xyz through hapustrhistori, and then reloads the grid. The delete path and the
' history insert share the module-level sqlCommand and sqlReader on sqlConnection, so each closes
' any open reader before running its own command.
Imports MySql.Data.MySqlClient
Imports DevExpress.XtraBars

Public Class FLISTHARGA

    Sub button()
        ' Passes the four toolbar items to the access helper under the "TINGKAT HARGA" key, each
        ' keyed by its action name; brkeluar is left out of the map.
        AccessControlHelper.ApplyButtonAccess("TINGKAT HARGA", New Dictionary(Of String, BarItem) From {
            {"TAMBAH", brtambah},
            {"EDIT", bredit},
            {"HAPUS", brhapus},
            {"REPORT", brexport}
        })
    End Sub

    Sub Read_only()
        ' Locks every column so tiers can only be changed through the edit dialog.
        For i As Integer = 0 To GridView1.Columns.Count - 1
            GridView1.Columns(i).OptionsColumn.AllowEdit = False
        Next
    End Sub

    Sub data_record()
        Try
            bukaDB()
            ' Only rows with dlt '0' are loaded. The column order kodetingkat, tingkatharga,
            ' persen fixes Item(0), Item(1) and Item(2), which edit and the history insert rely
            ' on.
            Dim da As New MySqlDataAdapter("select kodetingkat, tingkatharga, persen FROM mstingkatharga where dlt = '0'", konek)
            Dim ds As New DataTable
            da.Fill(ds)
            GridControl1.DataSource = ds
            Koneksi.ApplyGridHeaderCaps(GridView1)
            GridView1.BestFitColumns()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        ' This sits outside the Try, so the columns are locked even when loading fails.
        Read_only()
    End Sub

    Private Sub brkeluar_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles brkeluar.ItemClick
        Dim msg As String
        msg = MsgBox("Apakah Anda Ingin Keluar Dari List Tingkat Harga?", vbYesNo, "Exit")
        If msg = vbYes Then
            Me.Close()
        End If
    End Sub

    Private Sub FLISTHARGA_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        data_record()
        button()
    End Sub

    Private Sub brtambah_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles brtambah.ItemClick
        Dim fm As New FEDITLISTHARGA
        fm.kodeotomatis()
        fm.ShowDialog()
    End Sub

    Private Sub bredit_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles bredit.ItemClick
        If GridView1.GetFocusedDataRow() Is Nothing Then Exit Sub
        Dim fm As New FEDITLISTHARGA
        ' Copies code, tier name and percent into the dialog in that order.
        fm.TextEdit1.Text = GridView1.GetFocusedDataRow().Item(0)
        fm.TextEdit2.Text = GridView1.GetFocusedDataRow().Item(1)
        fm.TextEdit3.Text = GridView1.GetFocusedDataRow().Item(2)
        fm.ShowDialog()
    End Sub

    Sub hapustrhistori()
        ' Closes any reader left open, because a MySQL connection allows only one open reader at a
        ' time.
        If (Not sqlReader Is Nothing) Then
            If (Not sqlReader.IsClosed) Then sqlReader.Close()
        End If
        Try

            sqlCommand = New MySqlCommand("insert xyz (kodepengguna, namapengguna, kodetransaksi, status, jumlahedit, tanggal) values(@kodepengguna, @namapengguna, @kodetransaksi, @status, 0, @tanggal)", sqlConnection)
            sqlCommand.Parameters.AddWithValue("@kodepengguna", Form1.KODE.Caption)
            sqlCommand.Parameters.AddWithValue("@namapengguna", Form1.NAMA.Caption)
            ' The focused row still holds the deleted tier here, because the grid is reloaded only
            ' after this method returns.
            sqlCommand.Parameters.AddWithValue("@kodetransaksi", GridView1.GetFocusedDataRow().Item(0).ToString)
            sqlCommand.Parameters.AddWithValue("@status", "HAPUS HARGA-" + GridView1.GetFocusedDataRow().Item(1).ToString)
            ' Sends the time as 24-hour text, for example 2:05 PM becomes "14:05:00" after the
            ' date.
            sqlCommand.Parameters.AddWithValue("@tanggal", Format(Now, "yyyy-MM-dd HH:mm:ss"))
            sqlReader = sqlCommand.ExecuteReader
            sqlReader.Read()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        If (Not sqlReader Is Nothing) Then
            If (Not sqlReader.IsClosed) Then sqlReader.Close()
        End If
    End Sub
    Private Sub brhapus_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles brhapus.ItemClick
        If (Not sqlReader Is Nothing) Then
            If (Not sqlReader.IsClosed) Then sqlReader.Close()
        End If
        If GridView1.GetFocusedDataRow() Is Nothing Then Exit Sub
        Dim msg As String
        msg = MsgBox("Apakah Tingkat Harga " & GridView1.GetFocusedDataRow().Item("tingkatharga") & " Akan dihapus?", vbYesNo)
        If msg = vbYes Then
            Try
                sqlCommand = New MySqlCommand("delete from mstingkatharga where kodetingkat = @kodetingkat", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@kodetingkat", GridView1.GetFocusedDataRow().Item("kodetingkat"))
                sqlReader = sqlCommand.ExecuteReader
                sqlReader.Read()
                ' Runs only when the delete raised no exception, so a failed delete writes no
                ' history row.
                hapustrhistori()

            Catch ex As Exception
                MsgBox(ex.ToString)
            End Try
            If (Not sqlReader Is Nothing) Then
                If (Not sqlReader.IsClosed) Then sqlReader.Close()
            End If
            ' Reloads after the delete and the history insert, which drops the deleted tier from
            ' the grid.
            data_record()
        End If
    End Sub

    Private Sub brexport_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles brexport.ItemClick
        ' Previews for printing whatever the grid currently shows.
        GridControl1.ShowRibbonPrintPreview()
    End Sub
End Class
