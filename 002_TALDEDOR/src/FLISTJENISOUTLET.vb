' Lists outlet types from msjenisoutlet in a read-only grid and runs add, edit, delete,
' print-preview and close actions from ribbon buttons. On load the grid is filled, then ribbon
' items are enabled or not under the "JENIS OUTLET" access key. Delete checks mspelanggan for
' customers that use the outlet code, removes the row only when none exist, writes a history row
' from the still-focused grid row and then reloads the grid. Commands and readers share the
' module-level sqlCommand, sqlReader and sqlConnection, so each open reader is closed before the
' next command runs.
Imports MySql.Data.MySqlClient
Public Class FLISTJENISOUTLET

    Public Sub button()
        ' Maps each access action name to the ribbon item it governs.
        AccessControlHelper.ApplyButtonAccess("JENIS OUTLET", New Dictionary(Of String, DevExpress.XtraBars.BarItem) From {
            {"TAMBAH", BRTAMBAH},
            {"EDIT", bredit},
            {"HAPUS", brhapus},
            {"REPORT", brexport}
        })
    End Sub

    Public Sub Read_only()

        ' Columns exist only after data_record binds its DataTable, so this must run after the
        ' fill.
        For i = 0 To GridView1.Columns.Count - 1 ' option to set read only/not editable
            GridView1.Columns(i).OptionsColumn.AllowEdit = False
        Next
    End Sub

    Sub data_record()

        Try
            bukaDB()
            Dim da As New MySqlDataAdapter("select kodeoutlet, jenisoutlet, tanggalcreated from msjenisoutlet", konek)
            Dim dt As New DataTable 'langkah 3 membuat / memanggil DataTable
            da.Fill(dt)
            GridControl1.DataSource = dt
            ApplyGridHeaderCaps(GridView1)
            GridView1.BestFitColumns()
        Catch ex As Exception

            MsgBox(ex.Message)

        End Try
        ' Runs even when the query fails, so any columns already present still become read-only.
        Read_only()
    End Sub

    Private Sub FLISTJENISOUTLET_Load(sender As Object, e As EventArgs) Handles Me.Load
        Call data_record()
        Call button()
    End Sub

    ''' <summary>
    ''' The edit form opens non-modal with empty fields, and this list is not reloaded afterwards.
    ''' </summary>
    Private Sub brpeminjam_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BRTAMBAH.ItemClick
        Dim FRM As Control
        FRM = New FEDITJENISOUTLET()
        FRM.Show()
        FRM.Focus()
    End Sub

    Private Sub bredit_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles bredit.ItemClick
        If GridView1.GetFocusedDataRow() Is Nothing Then Exit Sub
        Dim FRM As New FEDITJENISOUTLET()
        ' Column 0 is kodeoutlet and column 1 is jenisoutlet, following the select order in
        ' data_record.
        FRM.TextEdit1.Text = GridView1.GetFocusedDataRow()(0) 'send value grid to another form
        FRM.TextEdit2.Text = GridView1.GetFocusedDataRow()(1) 'send value grid to another form
        ' The grid is not reloaded after the dialog closes.
        FRM.ShowDialog()

    End Sub

    ''' <summary>
    ''' Writes a history row for a deletion: user code and name from Form1 captions, the outlet code
    ''' as transaction code, a status of "HAPUS JENIS OUTLET-" plus the outlet name, an edit count
    ''' of 0 and the current time. It reads the focused row, so it must run before the grid is
    ''' reloaded.
    ''' </summary>
    Sub hapustrhistori()
        'insert_trhistory
        If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then
            ' A MySQL connection allows only one open reader, so any earlier reader must be closed
            ' before this command executes.
            sqlReader.Close()
        End If
        Try

            sqlCommand = New MySqlCommand("insert xyz (kodepengguna, namapengguna, kodetransaksi, status, jumlahedit, tanggal) values(" &
            "@kodepengguna," &
            "@namapengguna," &
            "@kodetransaksi," &
            "@status," &
            "0," &
            "@tanggal)", sqlConnection)
            sqlCommand.Parameters.AddWithValue("@kodepengguna", Form1.KODE.Caption)
            sqlCommand.Parameters.AddWithValue("@namapengguna", Form1.NAMA.Caption)
            sqlCommand.Parameters.AddWithValue("@kodetransaksi", GridView1.GetFocusedDataRow()(0).ToString)
            sqlCommand.Parameters.AddWithValue("@status", "HAPUS JENIS OUTLET-" & GridView1.GetFocusedDataRow()(1).ToString)
            ' Sent as text with a 24-hour clock, in year-month-day hours:minutes:seconds form.
            sqlCommand.Parameters.AddWithValue("@tanggal", Format(Now, "yyyy-MM-dd HH:mm:ss"))
            sqlReader = sqlCommand.ExecuteReader
            sqlReader.Read()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        'insert_trhistory
        If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then
            sqlReader.Close()
        End If
    End Sub

    Private Sub brhapus_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles brhapus.ItemClick
        If GridView1.GetFocusedDataRow() Is Nothing Then Exit Sub
        Dim pesan As String = MsgBox("Apakah Jenis Outlet " & GridView1.GetFocusedDataRow().Item("jenisoutlet") & " Akan dihapus?", MsgBoxStyle.YesNo)
        If pesan = vbYes Then
            bukaDB()
            ' Any customer row that still references this outlet code blocks the delete.
            sqlCommand = New MySqlCommand("Select * from mspelanggan where kodeoutlet = @kodeoutlet", sqlConnection)
            sqlCommand.Parameters.AddWithValue("@kodeoutlet", GridView1.GetFocusedDataRow()(0).ToString)
            sqlReader = sqlCommand.ExecuteReader
            sqlReader.Read()
            If sqlReader.HasRows Then
                If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then
                    sqlReader.Close()
                End If
                ' The outlet row is left in place.
                MsgBox("Sudah Terdapat Data Pada Pelanggan!!", vbInformation)
                Exit Sub
            ElseIf Not sqlReader.HasRows Then
                If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then
                    sqlReader.Close()
                End If
                Try
                    sqlCommand = New MySqlCommand("delete from msjenisoutlet where kodeoutlet = @kodeoutlet", sqlConnection)
                    sqlCommand.Parameters.AddWithValue("@kodeoutlet", GridView1.GetFocusedDataRow().Item("kodeoutlet").ToString)
                    ' The delete goes through ExecuteReader, so the reader it returns is closed
                    ' below before the history insert reuses the connection.
                    sqlReader = sqlCommand.ExecuteReader
                    sqlReader.Read()

                Catch ex As Exception
                    MsgBox(ex.ToString)
                    If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then
                        sqlReader.Close()
                    End If
                    ' On a failed delete, no history row is written and the grid is not reloaded.
                    Exit Sub
                End Try
                If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then
                    sqlReader.Close()
                End If
                ' History is written before the reload because it reads the focused row's code and
                ' name, which data_record replaces when it rebinds the grid.
                Call hapustrhistori()
                Call data_record()
            End If
        Else
            Exit Sub
        End If
    End Sub

    Private Sub brexport_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles brexport.ItemClick
        ' Previews the grid as currently displayed, including its column layout.
        GridControl1.ShowRibbonPrintPreview()
    End Sub

    Private Sub brkeluar_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles brkeluar.ItemClick
        Dim pesan As String = MsgBox("Apakah Anda Ingin Keluar Dari Jenis Outlet?", MsgBoxStyle.YesNo)
        If pesan = vbYes Then
            Me.Close()
        Else
            Exit Sub
        End If
    End Sub

End Class
