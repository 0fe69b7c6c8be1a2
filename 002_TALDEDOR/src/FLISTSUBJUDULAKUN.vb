' Lists account sub-headings from mssubjudul in a read-only grid grouped by parent heading, and
' lets the user add, edit or delete them from bar buttons gated by access rights. On load,
' data_record fills the grid, then Read_only and grouping run on the new columns, and button
' applies access. Deleting first checks msakun for accounts that use the sub-heading code. Only if
' there are none does it delete the sub-heading, write a history row to xyz and reload the grid.
' All three steps share sqlCommand and sqlReader, and any open reader is closed before a new
' command runs.
Imports MySql.Data.MySqlClient
Imports DevExpress.XtraEditors
Public Class FLISTSUBJUDULAKUN
    Sub button()
        Dim btnMap As New Dictionary(Of String, DevExpress.XtraBars.BarItem) From {
        {"TAMBAH", brtambah},
        {"EDIT", bredit},
        {"HAPUS", brhapus}
    }
        ' The keys are action names and the values are the bar items for the "SUB JUDUL AKUN"
        ' access entry.
        AccessControlHelper.ApplyButtonAccess("SUB JUDUL AKUN", btnMap)
    End Sub

    Sub Read_only()
        For i As Integer = 0 To GridView1.Columns.Count - 1
            GridView1.Columns(i).OptionsColumn.AllowEdit = False
        Next
    End Sub

    Sub data_record()
        Try
            bukaDB()

            ' Only rows with dlt = '0' are listed, and NamaJudul joins code and name, e.g.
            ' kodejudul 1 and namajudul X give "1 - X".
            Dim da As MySqlDataAdapter = New MySqlDataAdapter("select KodeSubJudul, SubJudul, concat(kodejudul ,' - ', namajudul) as NamaJudul FROM mssubjudul where dlt = '0' order by kodesubjudul", konek)
            Dim dt As DataTable = New DataTable
            da.Fill(dt)
            GridControl1.DataSource = dt
            ApplyGridHeaderCaps(GridView1)

            GridView1.BestFitColumns()



        Catch ex As Exception
            MsgBox(ex.Message)
            ' Returns before Read_only and grouping, which would otherwise run on a grid that may
            ' lack the NamaJudul column.
            Exit Sub
        End Try

        Call Read_only()
        Call grouping()
    End Sub
    Sub grouping()
        GridView1.ClearGrouping()
        ' Relies on the NamaJudul alias from the query in data_record; the parent heading becomes
        ' the only group level.
        GridView1.Columns("NamaJudul").GroupIndex = 0
        GridView1.ExpandAllGroups()
    End Sub

    Private Sub FLISTSUBJUDULAKUN_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call data_record()
        Call button()
    End Sub

    Private Sub BTNTAMBAH_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles brtambah.ItemClick
        FEDITSUBJUDUL.Show()


    End Sub

    Private Sub BTNKELUAR_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles brkeluar.ItemClick
        Dim Pesan As String
        Pesan = MsgBox("Yakin Ingin Keluar Dari List Sub Judul Akun?", MsgBoxStyle.YesNo, "Exit")
        If Pesan = vbYes Then
            Me.Close()
        End If
    End Sub

    Private Sub BTNEDIT_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles bredit.ItemClick
        If GridView1.GetFocusedDataRow() Is Nothing Then Exit Sub
        Dim frm As New FEDITSUBJUDUL
        ' Index 0 is KodeSubJudul and index 1 is SubJudul, following the select column order; both
        ' are set before pilihlookup runs.
        frm.TextEdit1.Text = GridView1.GetFocusedDataRow()(0)
        frm.TextEdit2.Text = GridView1.GetFocusedDataRow()(1)
        frm.pilihlookup()
        frm.Show()
        frm.Focus()
    End Sub
    ''' <summary>
    ''' Reads the focused grid row, so it must run before data_record rebinds the grid and loses
    ''' that row.
    ''' </summary>
    Sub hapustrhistori()
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
        Try
            sqlCommand = New MySqlCommand("insert xyz (kodepengguna, namapengguna, kodetransaksi, status, jumlahedit, tanggal) values(@kodepengguna, @namapengguna, @kodetransaksi, @status, 0, @tanggal)", sqlConnection)
            sqlCommand.Parameters.AddWithValue("@kodepengguna", Form1.KODE.Caption)
            sqlCommand.Parameters.AddWithValue("@namapengguna", Form1.NAMA.Caption)
            sqlCommand.Parameters.AddWithValue("@kodetransaksi", GridView1.GetFocusedDataRow()(0).ToString())
            sqlCommand.Parameters.AddWithValue("@status", "HAPUS SUB JUDUL AKUN-" & GridView1.GetFocusedDataRow()(1).ToString())
            sqlCommand.Parameters.AddWithValue("@tanggal", Format(Now(), "yyyy-MM-dd HH:mm:ss"))
            ' The insert runs through ExecuteReader, and the reader is closed below so later
            ' commands on the connection can run.
            sqlReader = sqlCommand.ExecuteReader
            sqlReader.Read()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
    End Sub

    Private Sub BTNHAPUS_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles brhapus.ItemClick
        If GridView1.GetFocusedDataRow() Is Nothing Then Exit Sub
        Dim pesan As String
        ' Confirms by sub-heading name, while the delete and the account check use the code.
        pesan = MsgBox("Apakah subjudul " & GridView1.GetFocusedDataRow()("SubJudul") & " Akan dihapus?", vbYesNo)
        If pesan = vbYes Then
            bukaDB()
            ' Accounts link to a sub-heading by its code (column 0), stored in msakun.subjudul.
            sqlCommand = New MySqlCommand("Select * from msakun where subjudul = @subjudul", sqlConnection)
            sqlCommand.Parameters.AddWithValue("@subjudul", GridView1.GetFocusedDataRow()(0).ToString)
            sqlReader = sqlCommand.ExecuteReader
            sqlReader.Read()
            ' HasRows is true when at least one account uses this code, and the delete is then
            ' refused.
            If sqlReader.HasRows Then
                If Not sqlReader Is Nothing Then
                    If Not sqlReader.IsClosed Then sqlReader.Close()
                End If
                MsgBox("Sudah Terdapat Data Pada Akun. Hapus terlebih dahulu Akun!", vbInformation)
            ElseIf Not sqlReader.HasRows Then
                If Not sqlReader Is Nothing Then
                    If Not sqlReader.IsClosed Then sqlReader.Close()
                End If
                Try
                    sqlCommand = New MySqlCommand("delete from mssubjudul where kodesubjudul = @kodesubjudul", sqlConnection)
                    sqlCommand.Parameters.AddWithValue("@kodesubjudul", GridView1.GetFocusedDataRow()("KodeSubJudul"))
                    sqlReader = sqlCommand.ExecuteReader
                    sqlReader.Read()
                Catch ex As Exception
                    MsgBox(ex.ToString)
                    ' A failed delete stops here, so no history row is written and the grid is not
                    ' reloaded.
                    If Not sqlReader Is Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
                    Exit Sub
                End Try
                If Not sqlReader Is Nothing Then
                    If Not sqlReader.IsClosed Then sqlReader.Close()
                End If
                ' History is logged before the reload, because the reload replaces the DataSource
                ' and the focused row.
                Call hapustrhistori()
                Call data_record()
            End If
        End If
    End Sub
End Class
