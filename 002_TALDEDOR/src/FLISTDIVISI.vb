' Lists the divisions in msdivisi that are not marked deleted in a read-only grid, with bar
' buttons to add, edit, delete and print them. On load, data_record fills the grid and button
' applies access rules to each action. Add and edit both open FEDITDIVISI; edit first copies the
' focused row's code and name into it. Delete asks for confirmation, removes the row by
' kodedivisi, writes a history row, then reloads the grid. The shared sqlReader is closed before
' and after each command so no earlier reader is left open on the connection.
Imports DevExpress.Utils
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraBars
Imports MySql.Data.MySqlClient
Public Class FLISTDIVISI
    Public Sub button()
        ' Pairs each action key with its bar item so the "DIVISI" access rules can be applied to
        ' that item.
        AccessControlHelper.ApplyButtonAccess(
            "DIVISI",
            New System.Collections.Generic.Dictionary(Of String, BarItem) From {
                {"TAMBAH", TryCast(BRTAMBAH, BarItem)},
                {"EDIT", TryCast(BREDIT, BarItem)},
                {"HAPUS", TryCast(BRHAPUS, BarItem)},
                {"REPORT", TryCast(BTNEXCEL, BarItem)}
            }
        )
    End Sub


    Sub Read_only()
        ' Every column is locked because the grid is view-only; changes go through FEDITDIVISI
        ' instead.
        For i As Integer = 0 To GridView1.Columns.Count - 1
            GridView1.Columns(i).OptionsColumn.AllowEdit = False
        Next
    End Sub
    Sub data_record()
        Try
            bukaDB()
            ' Only rows with dlt = '0' are listed, sorted by name, and the column order
            ' kodedivisi, namadivisi, aktif is what hapustrhistori reads by index.
            Dim sqlDataAdapter = New MySqlDataAdapter("select kodedivisi, namadivisi, aktif from msdivisi where dlt = '0' order by namadivisi asc", konek)
            Dim ds = New DataTable()
            sqlDataAdapter.Fill(ds)
            GridControl1.DataSource = ds
            ApplyGridHeaderCaps(GridView1)
            GridView1.BestFitColumns()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        ' Runs even when loading fails, so any columns already present stay locked.
        Read_only()
    End Sub
    Private Sub FLISTDIVISI_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call data_record()
        Call button()

    End Sub

    Private Sub BTNTAMBAH_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BRTAMBAH.ItemClick
        FEDITDIVISI.kodeotomatis()
        FEDITDIVISI.Show()
        FEDITDIVISI.Focus()
    End Sub

    Sub hapustrhistori()
        ' A MySQL connection allows only one open reader, so a leftover reader is closed before
        ' the insert runs.
        If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
        Try
            sqlCommand = New MySqlCommand("insert xyz (kodepengguna, namapengguna, kodetransaksi, status, jumlahedit, tanggal) values(@kodepengguna, @namapengguna, @kodetransaksi, @status, 0, @tanggal)", sqlConnection)
            sqlCommand.Parameters.AddWithValue("@kodepengguna", Form1.KODE.Caption)
            sqlCommand.Parameters.AddWithValue("@namapengguna", Form1.NAMA.Caption)
            ' Indexes 0 and 1 are kodedivisi and namadivisi, and the deleted row is read here
            ' because this runs before data_record reloads the grid.
            sqlCommand.Parameters.AddWithValue("@kodetransaksi", GridView1.GetFocusedDataRow()(0).ToString)
            sqlCommand.Parameters.AddWithValue("@status", "HAPUS DIVISI-" & GridView1.GetFocusedDataRow()(1).ToString)
            ' The timestamp is sent as text in year-month-day 24-hour form.
            sqlCommand.Parameters.AddWithValue("@tanggal", Format(Now, "yyyy-MM-dd HH:mm:ss"))
            sqlReader = sqlCommand.ExecuteReader
            sqlReader.Read()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
    End Sub

    Private Sub BTNHAPUS_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BRHAPUS.ItemClick
        ' An empty grid or no selection leaves nothing to delete.
        If GridView1.GetFocusedDataRow() Is Nothing Then Exit Sub
        If MsgBox("Apakah Divisi " & GridView1.GetFocusedDataRow().Item("namadivisi") & " Akan dihapus?", MsgBoxStyle.YesNo) = vbYes Then
            If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
            Try
                sqlCommand = New MySqlCommand("delete from msdivisi where kodedivisi = @kodedivisi", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@kodedivisi", GridView1.GetFocusedDataRow().Item("kodedivisi"))
                sqlReader = sqlCommand.ExecuteReader()
                sqlReader.Read()
            Catch ex As Exception
                MsgBox(ex.ToString)
                ' On failure the method exits here, so no history row is written and the grid is
                ' not reloaded.
                If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
                Exit Sub
            End Try

            If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
            ' History is written before the reload, while the focused row still holds the deleted
            ' division.
            hapustrhistori()
            data_record()
        End If

    End Sub

    Private Sub BTNEDIT_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BREDIT.ItemClick
        If GridView1.GetFocusedDataRow() Is Nothing Then Exit Sub
        ' Only code and name are passed to the edit form; aktif is not.
        FEDITDIVISI.TextEdit1.Text = GridView1.GetFocusedDataRow().Item("kodedivisi")
        FEDITDIVISI.TextEdit2.Text = GridView1.GetFocusedDataRow().Item("namadivisi")
        FEDITDIVISI.Show()
        FEDITDIVISI.Focus()
    End Sub

    Private Sub BTNKELUAR_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BTNKELUAR.ItemClick
        If MsgBox("Apakah Anda Ingin Keluar Dari List Gudang?", MsgBoxStyle.YesNo, "Keluar") = vbYes Then
            Me.Close()
        End If
    End Sub

    Private Sub BTNEXCEL_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BTNEXCEL.ItemClick

        GridControl1.ShowRibbonPrintPreview()
    End Sub

End Class
