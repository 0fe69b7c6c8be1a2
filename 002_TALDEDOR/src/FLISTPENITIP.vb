' Lists the rows of mspenitip whose dlt is '0' in a read-only grid, and runs add, edit, delete and
' print preview from ribbon bar buttons. On load the grid is filled first, then access is applied
' to the buttons. Add and edit both open the shared FEDITPENITIP form, and edit copies the focused
' row into it. Delete removes the row by kodepenitip, writes a history row through the shared
' sqlCommand, sqlReader and sqlConnection, and then reloads the grid.
Imports MySql.Data.MySqlClient
Imports DevExpress.XtraBars
Public Class FLISTPENITIP
    ''' <summary>
    ''' Passes the permission key PENITIP with a map from action names to bar items, so access for
    ''' each action is applied to its matching button.
    ''' </summary>
    Sub button()
        AccessControlHelper.ApplyButtonAccess("PENITIP", New Dictionary(Of String, BarItem) From {
        {"TAMBAH", brtambah},
        {"EDIT", bredit},
        {"HAPUS", brhapus},
        {"REPORT", brexport}
    })
    End Sub
    ''' <summary>
    ''' Locks every column after each reload, so the grid only displays data and all edits go
    ''' through FEDITPENITIP.
    ''' </summary>
    Sub Read_only()
        Dim columnCount = GridView1.Columns.Count
        Dim Index As Integer = 0
        While columnCount > Index
            GridView1.Columns(Index).OptionsColumn.AllowEdit = False
            Index += 1
        End While
    End Sub
    Sub data_record()
        Dim da As MySqlDataAdapter
        Dim ds As DataTable
        Dim query As String
        Try
            bukaDB()
            ' Each call builds a new DataTable and replaces the grid's data source rather than
            ' merging into the old one.
            query = "select * FROM mspenitip where dlt = '0'"
            da = New MySqlDataAdapter(query, konek)
            ds = New DataTable
            da.Fill(ds)
            GridControl1.DataSource = ds
            ApplyGridHeaderCaps(GridView1)
            GridView1.BestFitColumns()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        ' Sits outside the Try, so the columns are locked even when the query fails.
        Read_only()
    End Sub
    Private Sub FLISTPENITIP_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        data_record()
        button()
    End Sub
    Private Sub BTNTAMBAH_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles brtambah.ItemClick
        FEDITPENITIP.Show()
        FEDITPENITIP.Focus()
        FEDITPENITIP.kodeotomatis()
    End Sub

    Private Sub BTNEDIT_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles bredit.ItemClick
        If GridView1.GetFocusedDataRow() Is Nothing Then Exit Sub
        FEDITPENITIP.Show()
        FEDITPENITIP.Focus()
        ' The code is read by position, so it depends on kodepenitip being the first column of
        ' mspenitip returned by select *; the name is read by its column name.
        FEDITPENITIP.TextEdit1.Text = GridView1.GetFocusedDataRow()(0)
        FEDITPENITIP.TextEdit2.Text = GridView1.GetFocusedDataRow()("namapenitip")
        FEDITPENITIP.TextBox1.Text = GridView1.GetFocusedDataRow()("alamat").ToString
    End Sub
    Sub hapustrhistori()
        ' sqlReader is shared, and a MySQL connection allows only one open reader, so any earlier
        ' reader is closed before the insert runs.
        If sqlReader IsNot Nothing Then If Not sqlReader.IsClosed Then sqlReader.Close()
        Try
            ' The time is sent as text in yyyy-MM-dd HH:mm:ss form, and jumlahedit is fixed at 0
            ' for a delete.
            Dim tanggal As String = Format(Now(), "yyyy-MM-dd HH:mm:ss")
            sqlCommand = New MySqlCommand("insert xyz (kodepengguna, namapengguna, kodetransaksi, status, jumlahedit, tanggal) values(@kodepengguna, @namapengguna, @kodetransaksi, @status, 0, @tanggal)", sqlConnection)
            sqlCommand.Parameters.AddWithValue("@kodepengguna", Form1.KODE.Caption)
            sqlCommand.Parameters.AddWithValue("@namapengguna", Form1.NAMA.Caption)
            ' The focused row is still the deleted one because the grid has not been reloaded yet.
            ' Column 0 gives the code and column 1 goes into the status, so a value A gives HAPUS
            ' PENITIP-A.
            sqlCommand.Parameters.AddWithValue("@kodetransaksi", GridView1.GetFocusedDataRow()(0).ToString)
            sqlCommand.Parameters.AddWithValue("@status", "HAPUS PENITIP-" & GridView1.GetFocusedDataRow()(1).ToString)
            sqlCommand.Parameters.AddWithValue("@tanggal", tanggal)
            sqlReader = sqlCommand.ExecuteReader()
            sqlReader.Read()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        If sqlReader IsNot Nothing Then If Not sqlReader.IsClosed Then sqlReader.Close()
    End Sub

    Private Sub BTNHAPUS_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles brhapus.ItemClick
        ' With no focused row, GetFocusedDataRow returns Nothing and there is nothing to delete.
        If GridView1.GetFocusedDataRow() Is Nothing Then Exit Sub
        If MsgBox("Apakah Penitip " & GridView1.GetFocusedDataRow()("namapenitip") & " Akan dihapus?", vbYesNo) = vbYes Then
            If sqlReader IsNot Nothing Then If Not sqlReader.IsClosed Then sqlReader.Close()
            ' dihapus becomes True only when the delete raises no exception, so a history row is
            ' written only after a delete succeeds.
            Dim dihapus As Boolean = False
            Try
                sqlCommand = New MySqlCommand("delete from mspenitip where kodepenitip = @kodepenitip", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@kodepenitip", GridView1.GetFocusedDataRow()("kodepenitip"))
                sqlReader = sqlCommand.ExecuteReader()
                sqlReader.Read()
                dihapus = True
            Catch ex As Exception
                MsgBox(ex.ToString)
            End Try
            If sqlReader IsNot Nothing Then If Not sqlReader.IsClosed Then sqlReader.Close()
            ' hapustrhistori reads the focused row, so it must run before data_record replaces the
            ' grid's data.
            If dihapus Then hapustrhistori()
            data_record()
        End If
    End Sub

    Private Sub BTNEXCEL_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles brexport.ItemClick
        GridControl1.ShowRibbonPrintPreview()
    End Sub

    Private Sub BTNKELUAR_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles brkeluar.ItemClick
        If MsgBox("Yakin Ingin Keluar Dari List Penitip?", vbYesNo, "Exit") = vbYes Then
            Me.Close()
        End If
    End Sub
End Class
