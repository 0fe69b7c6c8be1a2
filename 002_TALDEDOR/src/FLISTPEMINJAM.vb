' Lists borrower records from the mspeminjam table in a read-only DevExpress grid and routes the
' ribbon buttons to add, edit, delete, preview and close actions. On load the grid is filled
' first, and then button access is applied under the PEMINJAM key. Add and edit open an FPEMINJAM
' form, and edit copies the focused row into its fields. Delete checks trangsuran for rows with
' the same kodepeminjam, deletes only when there are none, and then reloads the grid. Database
' access goes through shared module-level connection, command and reader objects, so delete closes
' any open reader before running a new command.
Imports DevExpress.XtraGrid.Views.Grid
Imports MySql.Data.MySqlClient
Imports DevExpress.XtraBars
Public Class FLISTPEMINJAM

    Sub button()
        ' Pairs each action key with the ribbon item it governs, and all four are handed to the
        ' helper under one access key.
        AccessControlHelper.ApplyButtonAccess("PEMINJAM", New System.Collections.Generic.Dictionary(Of String, BarItem) From {
            {"TAMBAH", brpeminjam},
            {"EDIT", bredit},
            {"HAPUS", brhapus},
            {"REPORT", brexport}
        })
    End Sub

    Sub Read_only()
        ' This runs after every reload, so every column present at that point becomes
        ' non-editable.
        For i = 0 To GridView1.Columns.Count - 1
            GridView1.Columns(i).OptionsColumn.AllowEdit = False
        Next
    End Sub
    Sub data_record()
        Try
            bukaDB()
            Dim da As New MySqlDataAdapter("select * from mspeminjam", konek)
            Dim DT = New DataTable
            da.Fill(DT)
            GridControl1.DataSource = DT

            ApplyGridHeaderCaps(GridView1)
            ' Shows platform with two decimals, for example 1500000 as 1,500,000.00 with the
            ' current culture's separators. If the column is missing, the resulting exception is
            ' caught and shown below.
            GridView1.Columns("platform").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            GridView1.Columns("platform").DisplayFormat.FormatString = "N2"
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        ' This sits outside the Try, so it still runs when loading fails.
        Read_only()
    End Sub

    Private Sub FLISTPEMINJAM_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call data_record()
        Call button()
    End Sub

    Private Sub BTNTAMBAH_ItemClick(sender As Object, e As ItemClickEventArgs) Handles brpeminjam.ItemClick
        Dim s As New FPEMINJAM
        s.kodeotomatis()
        s.Show()
        s.Focus()

    End Sub

    Private Sub BTNKELUAR_ItemClick(sender As Object, e As ItemClickEventArgs) Handles brkeluar.ItemClick
        If MsgBox("Yakin Ingin Keluar Dari List Peminjam?", MsgBoxStyle.YesNo, "Exit") = vbYes Then Me.Close()
    End Sub

    Private Sub BTNHAPUS_ItemClick(sender As Object, e As ItemClickEventArgs) Handles brhapus.ItemClick
        ' With no focused row, for example on an empty grid, nothing happens.
        If GridView1.GetFocusedDataRow() Is Nothing Then Exit Sub
        If MsgBox("Apakah Peminjam " & GridView1.GetFocusedDataRow().Item("namapeminjam") & " Akan dihapus?", MsgBoxStyle.YesNo) = vbYes Then
            If Not sqlReader Is Nothing Then If Not sqlReader.IsClosed Then sqlReader.Close()
            bukaDB()
            sqlCommand = New MySqlCommand("Select * from trangsuran where kodepeminjam = @kodepeminjam", sqlConnection)
            ' The lookup takes the key from column 0, so it relies on kodepeminjam being the first
            ' column of the row.
            sqlCommand.Parameters.AddWithValue("@kodepeminjam", GridView1.GetFocusedDataRow()(0).ToString)

            sqlReader = sqlCommand.ExecuteReader
            sqlReader.Read()
            ' A single matching angsuran row is enough to block the delete.
            If sqlReader.HasRows Then
                If Not sqlReader Is Nothing Then If Not sqlReader.IsClosed Then sqlReader.Close()
                MsgBox("Sudah Terdapat Data Pada Angsuran!!", MsgBoxStyle.Information)
                Exit Sub
            ElseIf Not sqlReader.HasRows Then
                If Not sqlReader Is Nothing Then If Not sqlReader.IsClosed Then sqlReader.Close()
                Try
                    sqlCommand = New MySqlCommand("delete from mspeminjam where kodepeminjam = @kodepeminjam", sqlConnection)
                    sqlCommand.Parameters.AddWithValue("@kodepeminjam", GridView1.GetFocusedDataRow()("kodepeminjam"))
                    sqlReader = sqlCommand.ExecuteReader
                    sqlReader.Read()
                Catch ex As Exception
                    MsgBox(ex.ToString)
                End Try
                If Not sqlReader Is Nothing Then If Not sqlReader.IsClosed Then sqlReader.Close()
                ' Reloading removes the deleted row from the grid and reapplies the read-only
                ' setting.
                Call data_record()
            End If
        End If
    End Sub

    Private Sub BTNEDIT_ItemClick(sender As Object, e As ItemClickEventArgs) Handles bredit.ItemClick
        If GridView1.GetFocusedDataRow() Is Nothing Then Exit Sub
        Dim g As New FPEMINJAM
        ' Fields are read by name, because select * returns the columns in the table's order.
        g.txtkodepelanggan.Text = GridView1.GetFocusedDataRow()("kodepeminjam")
        g.txtnamasupplier.Text = GridView1.GetFocusedDataRow()("namapeminjam")
        g.LookUpanggota.EditValue = GridView1.GetFocusedDataRow()("kodeanggota")
        g.txtalamat.Text = GridView1.GetFocusedDataRow()("alamat").ToString
        g.txttelp.Text = GridView1.GetFocusedDataRow()("telp").ToString
        g.txtlimitpiutang.Text = GridView1.GetFocusedDataRow()("platform")

        g.Show()
        g.Focus()
        ' An empty kodeanggota (DBNull gives "") marks the borrower as not linked to a member.
        If GridView1.GetFocusedDataRow()("kodeanggota").ToString = "" Then
            g.ceanggota.Checked = True
        Else
            g.ceanggota.Checked = False
        End If
    End Sub
    Private Sub BTNEXCEL_ItemClick(sender As Object, e As ItemClickEventArgs) Handles brexport.ItemClick

        ' Previews the grid as currently displayed, so any sorting and filtering carry into the
        ' output.
        GridControl1.ShowRibbonPrintPreview()
    End Sub
End Class
