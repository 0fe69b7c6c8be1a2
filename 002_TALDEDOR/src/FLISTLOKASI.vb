' Lists active location records from mslokasi in a read-only DevExpress grid, with buttons to add,
' edit, delete, preview or close. On load the form fills the grid through data_record, then
' applies the "LOKASI" button permissions. Add and edit both open the shared FEDITLOKASI form.
' Delete asks for confirmation, removes the row by kodelokasi, writes a history row for the
' signed-in user and reloads the grid.
Imports MySql.Data.MySqlClient

Public Class FLISTLOKASI

    Sub button()
        ' Maps each permission key to the bar item it governs, so a new button needs an entry here
        ' to be controlled.
        AccessControlHelper.ApplyButtonAccess("LOKASI", New Dictionary(Of String, DevExpress.XtraBars.BarItem) From {
            {"TAMBAH", BRTAMBAH},{"EDIT", BREDIT},{"HAPUS", BRHAPUS},{"REPORT", BTNEXCEL}
        })
    End Sub

    Sub Read_only()
        ' Called at the end of each data_record, so the columns of the newly bound table are
        ' locked as well.
        For i As Integer = 0 To GridView1.Columns.Count - 1
            GridView1.Columns(i).OptionsColumn.AllowEdit = False
        Next
    End Sub
    Sub data_record()
        Try
            Call Koneksi.bukaDB()
            ' Only rows whose dlt flag is '0' are listed, sorted by name; kodedivisi is loaded but
            ' not passed to the edit form.
            Dim da As New MySqlDataAdapter("select kodelokasi, lokasi, kodedivisi from mslokasi where dlt = '0' order by lokasi asc", Koneksi.konek)
            Dim ds As New DataTable
            da.Fill(ds)
            GridControl1.DataSource = ds
            Koneksi.ApplyGridHeaderCaps(GridView1)
            GridView1.BestFitColumns()
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            Call Koneksi.TutupDB()
        End Try
        Call Read_only()
    End Sub

    Private Sub FLISTGUDANG_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call data_record()
        Call button()
    End Sub

    Private Sub BTNKELUAR_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BTNKELUAR.ItemClick
        Dim ms = MsgBox("Yakin Ingin Keluar Dari List Lokasi?", vbYesNo, "Keluar")
        If ms = vbYes Then
            Me.Close()
        End If
    End Sub

    Private Sub BTNTAMBAH_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BRTAMBAH.ItemClick
        FEDITLOKASI.Show()
        FEDITLOKASI.Focus()
    End Sub

    Private Sub BTNEDIT_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BREDIT.ItemClick
        If GridView1.GetFocusedDataRow() Is Nothing Then Exit Sub
        ' Direct assignment throws if the column holds DBNull, whereas the delete handler uses
        ' Convert.ToString.
        FEDITLOKASI.TextEdit1.Text = GridView1.GetFocusedDataRow()("kodelokasi")
        FEDITLOKASI.TextEdit2.Text = GridView1.GetFocusedDataRow()("lokasi")
        FEDITLOKASI.Show()
        FEDITLOKASI.Focus()
    End Sub

    ''' <summary>
    ''' Writes one row into xyz with the user code and name from Form1's captions, the location
    ''' code, status "HAPUS LOKASI-" plus the name, jumlahedit 0 and the current time as yyyy-MM-dd
    ''' HH:mm:ss text.
    ''' </summary>
    Sub hapustrhistori(kodeLokasi As String, namaLokasi As String)
        Try
            Call Koneksi.bukaDB()
            ' Uses its own connection built from konek, which the Using block closes, apart from
            ' the bukaDB/TutupDB pair.
            Using xcon = New MySqlConnection(konek)
                xcon.Open()
                Using xcmd = New MySqlCommand("insert xyz (kodepengguna, namapengguna, kodetransaksi, status, jumlahedit, tanggal) values(@kodepengguna, @namapengguna, @kodetransaksi, @status, 0, @tanggal)", xcon)
                    xcmd.Parameters.AddWithValue("@kodepengguna", Form1.KODE.Caption)
                    xcmd.Parameters.AddWithValue("@namapengguna", Form1.NAMA.Caption)
                    xcmd.Parameters.AddWithValue("@kodetransaksi", kodeLokasi)
                    xcmd.Parameters.AddWithValue("@status", "HAPUS LOKASI-" & namaLokasi)
                    xcmd.Parameters.AddWithValue("@tanggal", Format(Now, "yyyy-MM-dd HH:mm:ss"))
                    xcmd.ExecuteNonQuery()
                End Using
            End Using
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            Call TutupDB()
        End Try
    End Sub

    Private Sub BTNHAPUS_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BRHAPUS.ItemClick
        If GridView1.GetFocusedDataRow() Is Nothing Then Exit Sub
        ' Convert.ToString turns DBNull into an empty string, so the confirmation text and the
        ' history row can still be built.
        Dim kodeLokasi As String = Convert.ToString(GridView1.GetFocusedDataRow()("kodelokasi"))
        Dim namaLokasi As String = Convert.ToString(GridView1.GetFocusedDataRow()("lokasi"))
        Dim ms = MsgBox("Apakah Lokasi " & namaLokasi & " Akan dihapus?", vbYesNo)
        If ms = vbYes Then
            Try
                Call Koneksi.bukaDB()
                Using xcon = New MySqlConnection(konek)
                    xcon.Open()
                    Using xcmd = New MySqlCommand("delete from mslokasi where kodelokasi = @kodelokasi", xcon)
                        xcmd.Parameters.AddWithValue("@kodelokasi", kodeLokasi)
                        xcmd.ExecuteNonQuery()
                    End Using
                End Using
            Catch ex As Exception
                MsgBox(ex.ToString)
                ' After Finally runs, this skips the history row and the reload, so history is
                ' written only for a delete that raised no exception.
                Exit Sub
            Finally
                Call TutupDB()
            End Try
            Call hapustrhistori(kodeLokasi, namaLokasi)
            Call data_record()
        End If
    End Sub

    Private Sub BTNEXCEL_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BTNEXCEL.ItemClick
        ' Opens the grid's ribbon print preview; this is the button tied to the REPORT permission.
        GridControl1.ShowRibbonPrintPreview()
    End Sub
End Class
