' Shows the users in mspengguna whose dlt is '0' in a read-only DevExpress grid, and runs add,
' edit, delete and print from its ribbon buttons. On load the grid is filled first, then the four
' action buttons go to AccessControlHelper under the PENGGUNA key. Add and edit open
' FEDITPENGGUNA, and edit pre-fills it from the focused row. Delete removes the focused user,
' writes a history row to xyz using the user code and name shown on Form1, and then reloads the
' grid. Delete and history share the module-level sqlCommand and sqlReader on sqlConnection, while
' the grid load uses konek.
Imports MySql.Data.MySqlClient
Public Class FLISTPENGGUNA
    Sub button()
        AccessControlHelper.ApplyButtonAccess(
            "PENGGUNA",
            New Dictionary(Of String, DevExpress.XtraBars.BarItem) From {
                {"TAMBAH", brtambah},
                {"EDIT", bredit},
                {"HAPUS", brhapus},
                {"REPORT", brexcel}
            }
        )
    End Sub
    ''' <summary>
    ''' Locks every grid column against editing; it must run after each reload because a new
    ''' DataSource rebuilds the columns.
    ''' </summary>
    Sub Read_only()
        Dim i As Integer
        For i = 0 To GridView1.Columns.Count - 1
            GridView1.Columns(i).OptionsColumn.AllowEdit = False
        Next
    End Sub
    Public Sub data_record()

        Try
            ' Buka koneksi
            Call bukaDB()

            ' The column order matters: the edit handler reads the focused row by position, where
            ' 0 is the code, 1 the name, 2 HakAkses and 3 KodeDivisi.
            Dim sql As New MySqlDataAdapter(
            "select KodePengguna, NamaPengguna, HakAkses, KodeDivisi from mspengguna where dlt = '0' order by NamaPengguna asc",
            konek)

            Dim dt As New DataTable
            sql.Fill(dt)
            Me.GridControl1.DataSource = dt
            ApplyGridHeaderCaps(Me.GridView1)
            GridView1.BestFitColumns()

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        ' This runs even when the load failed, so whatever columns exist are still locked.
        Call Read_only()

    End Sub

    Private Sub FLISTPENGGUNA_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call data_record()
        Call button()
    End Sub

    Private Sub BTNTAMBAH_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles brtambah.ItemClick
        ' Add reuses the form's default instance and sets a generated code before showing it,
        ' while edit builds a new instance each time.
        FEDITPENGGUNA.KODEOTOMATIS()
        FEDITPENGGUNA.Show()
        FEDITPENGGUNA.Focus()
    End Sub

    Private Sub BTNEDIT_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles bredit.ItemClick
        ' With no focused row, such as on an empty grid, nothing opens.
        If GridView1.GetFocusedDataRow() Is Nothing Then Exit Sub
        Dim EDITPENGGUNA As New FEDITPENGGUNA

        EDITPENGGUNA.TXTKODEPENGGUNA.Text = GridView1.GetFocusedDataRow().Item(0)
        EDITPENGGUNA.TXTNAMAPENGGUNA.Text = GridView1.GetFocusedDataRow().Item(1)
        EDITPENGGUNA.LookUpEdit1.EditValue = GridView1.GetFocusedDataRow().Item(3)

        EDITPENGGUNA.Show()
        EDITPENGGUNA.ComboBox1.Text = GridView1.GetFocusedDataRow()(2)
        EDITPENGGUNA.DATA_RECORD()
        EDITPENGGUNA.Focus()
    End Sub
    Sub hapustrhistori()
        ' A connection allows only one open reader, so any reader left open is closed before this
        ' insert runs.
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If

        Try
            sqlCommand = New MySqlCommand("insert xyz (kodepengguna, namapengguna, kodetransaksi, status, jumlahedit, tanggal) values(@kodepengguna, @namapengguna, @kodetransaksi, @status, 0, @tanggal)", sqlConnection)
            sqlCommand.Parameters.AddWithValue("@kodepengguna", Form1.KODE.Caption)
            sqlCommand.Parameters.AddWithValue("@namapengguna", Form1.NAMA.Caption)
            sqlCommand.Parameters.AddWithValue("@kodetransaksi", GridView1.GetFocusedDataRow().Item(0).ToString())
            ' The status stores the deleted user's name after the prefix, and jumlahedit is fixed
            ' at 0.
            sqlCommand.Parameters.AddWithValue("@status", "HAPUS USER-" & GridView1.GetFocusedDataRow().Item(1).ToString())
            sqlCommand.Parameters.AddWithValue("@tanggal", Format(Now, "yyyy-MM-dd HH:mm:ss"))
            sqlReader = sqlCommand.ExecuteReader
            sqlReader.Read()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
        Return
    End Sub
    Private Sub BTNHAPUS_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles brhapus.ItemClick
        If GridView1.GetFocusedDataRow() Is Nothing Then Exit Sub
        ' The vbYesNo result is compared with 6, which is the Yes button.
        Dim delete As String = MsgBox("Apakah Pengguna " & (GridView1.GetFocusedDataRow().Item("namapengguna")) & " Akan dihapus?", vbYesNo)
        If delete = 6 Then
            Try
                sqlCommand = New MySqlCommand("delete from mspengguna where kodepengguna = @kodepengguna", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@kodepengguna", GridView1.GetFocusedDataRow().Item("kodepengguna"))
                sqlReader = sqlCommand.ExecuteReader
                sqlReader.Read()
            Catch ex As Exception
                MsgBox(ex.ToString)
                ' On failure the history row is not written and the grid is not reloaded.
                If Not sqlReader Is Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
                Exit Sub
            End Try
            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then sqlReader.Close()
            End If
            ' The history write must come before the reload, because it reads the code and name
            ' from the row that is still focused.
            Call hapustrhistori()
            Call data_record()
        End If
    End Sub

    Private Sub BTNEXCEL_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles brexcel.ItemClick
        GridControl1.ShowRibbonPrintPreview()
    End Sub

    Private Sub BTNKELUAR_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles brkeluar.ItemClick
        ' Asks for confirmation and closes the form only when the answer is Yes (6).
        Dim exit1 As String = Koneksi.msgbox("Yakin Ingin Keluar Dari List Pengguna?", vbYesNo, "Exit")
        If exit1 = 6 Then
            Me.Close()
        End If
    End Sub
End Class
