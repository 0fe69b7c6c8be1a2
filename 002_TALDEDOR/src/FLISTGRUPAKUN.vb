' Lists account groups from msgrupakun in a grid grouped by heading and subheading, and lets the
' user add, edit, delete and print them. On load, data_record fills the grid, makes every column
' read-only and applies the grouping, then button hands the four action items to
' AccessControlHelper. Edit and delete both act on the focused grid row, reading the group code
' from column 0 and the group name from column 1. Deletion is refused while msakun still holds
' accounts with that group code; otherwise the group row is deleted, a history row is written and
' the grid is reloaded. The command and reader used for deletion and history are shared fields, so
' each step closes any open reader before the next command runs.
Imports DevExpress.CodeParser
Imports DevExpress.XtraEditors.ViewInfo
Imports DevExpress.XtraEditors.Popup
Imports DevExpress.Data.Helpers
Imports DevExpress.XtraLayout.Customization.Columnize
Imports DevExpress.XtraEditors
Imports DevExpress.Utils
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraBars
Imports DevExpress.LookAndFeel
Imports MySql.Data.MySqlClient
Imports DevExpress.XtraPrintingLinks
Imports DevExpress.XtraPrinting.Export.Pdf
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports DevExpress.XtraPrinting.ViewControl
Imports DevExpress.XtraSpreadsheet.Import.OpenXml
Imports DevExpress.Pdf
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraPrinting.Native
Imports DevExpress.XtraBars.Customization.Helpers

Public Class FLISTGRUPAKUN
    ''' <summary>
    ''' Each key names an action under the "GRUP AKUN" module and is paired with the bar item it
    ''' governs; the REPORT key maps to the export item.
    ''' </summary>
    Public Sub button()
        AccessControlHelper.ApplyButtonAccess(
            "GRUP AKUN",
            New Dictionary(Of String, BarItem) From {
                {"TAMBAH", brtambah},
                {"EDIT", bredit},
                {"HAPUS", brhapus},
                {"REPORT", brexport}
            }
        )
    End Sub
    ''' <summary>
    ''' Turns off in-cell editing only for the columns present at the time of the call, so it must
    ''' run after the grid has been bound.
    ''' </summary>
    Sub Read_only()
        For C = 0 To GridView1.Columns.Count - 1
            GridView1.Columns(C).OptionsColumn.AllowEdit = False
        Next
    End Sub
    Sub data_record()
        Try
            bukaDB()
            ' The aliases NamaJudul and SubJudul must stay unchanged, because grouping looks the
            ' columns up by these names. For example, kodejudul 1 with namajudul Aset is shown as
            ' "1 - Aset". Rows whose dlt is not '0' are left out.
            Dim dad As New MySql.Data.MySqlClient.MySqlDataAdapter("select KodeGrup, Grup, concat(kodejudul ,' - ', namajudul) as NamaJudul, concat(kodesubjudul, ' - ', subjudul) as SubJudul FROM msgrupakun where dlt = '0' order by kodegrup", konek)
            Dim dt As New DataTable
            dad.Fill(dt)
            GridControl1.DataSource = dt
            Koneksi.ApplyGridHeaderCaps(Me.GridView1)
            GridView1.BestFitColumns()
        Catch ex As Exception
            ' On failure the message is shown and Read_only and grouping are skipped, since the
            ' columns they look up may not exist.
            MsgBox(ex.Message)
            Exit Sub
        End Try
        Read_only()
        grouping()
    End Sub
    Sub grouping()
        ' Clearing first leaves exactly two levels after each reload, with heading as the outer
        ' level and subheading as the inner one, all expanded.
        GridView1.ClearGrouping()
        GridView1.Columns("NamaJudul").GroupIndex = 0
        GridView1.Columns("SubJudul").GroupIndex = 1
        GridView1.ExpandAllGroups()
    End Sub
    Private Sub BTNTAMBAH_ItemClick(sender As Object, e As ItemClickEventArgs) Handles brtambah.ItemClick
        FGROUPAKUNEDIT.Show()
    End Sub

    Private Sub BTNKELUAR_ItemClick(sender As Object, e As ItemClickEventArgs) Handles brkeluar.ItemClick
        Dim has As String = MsgBox("Yakin Ingin Keluar Dari List Group Akun?", MsgBoxStyle.YesNo, "Exit")
        If has = vbYes Then
            Me.Close()
        End If
    End Sub

    Private Sub BTNEDIT_ItemClick(sender As Object, e As ItemClickEventArgs) Handles bredit.ItemClick
        ' When no data row is focused, for example on an empty grid or a focused group row,
        ' nothing happens.
        If Me.GridView1.GetFocusedDataRow() Is Nothing Then Exit Sub
        Dim formEdit As New FGROUPAKUNEDIT()
        ' Item(1) is Grup and Item(0) is KodeGrup, following the column order of the select in
        ' data_record.
        formEdit.txtgroup.Text = Me.GridView1.GetFocusedDataRow().Item(1)
        formEdit.txtkodegroup.Text = Me.GridView1.GetFocusedDataRow().Item(0)
        formEdit.Show()
        formEdit.Focus()
    End Sub

    Sub hapustrhistori()
        ' The reader is a shared field, and a reader still open on the connection would block this
        ' insert, so it is closed first.
        If sqlReader IsNot Nothing Then
            If sqlReader.IsClosed = False Then
                sqlReader.Close()
            End If
        End If
        Try
            ' The status joins a fixed prefix with the group name, so group KAS is logged as
            ' "HAPUS GRUP AKUN-KAS". jumlahedit is always 0 here.
            sqlCommand = New MySqlCommand("insert xyz (kodepengguna, namapengguna, kodetransaksi, status, jumlahedit, tanggal) values(@kodepengguna, @namapengguna, @kodetransaksi, concat('HAPUS GRUP AKUN-', @grup), 0, @tanggal)", sqlConnection)
            sqlCommand.Parameters.AddWithValue("@kodepengguna", Form1.KODE.Caption)
            sqlCommand.Parameters.AddWithValue("@namapengguna", Form1.NAMA.Caption)
            ' This reads the focused row, so it must run before data_record rebinds the grid.
            sqlCommand.Parameters.AddWithValue("@kodetransaksi", Me.GridView1.GetFocusedDataRow().Item(0).ToString)
            sqlCommand.Parameters.AddWithValue("@grup", Me.GridView1.GetFocusedDataRow().Item(1).ToString)
            sqlCommand.Parameters.AddWithValue("@tanggal", Format(Now, "yyyy-MM-dd HH:mm:ss"))
            sqlReader = sqlCommand.ExecuteReader()
            sqlReader.Read()
        Catch ex As Exception
            ' A logging error is only shown. The group deletion has already happened and is not
            ' undone.
            MsgBox(ex.ToString)
        End Try
        If sqlReader IsNot Nothing Then
            If sqlReader.IsClosed = False Then
                sqlReader.Close()
            End If
        End If
    End Sub
    Private Sub brexport_ItemClick(sender As Object, e As ItemClickEventArgs) Handles brexport.ItemClick
        GridControl1.ShowRibbonPrintPreview()
    End Sub
    Private Sub BTNHAPUS_ItemClick(sender As Object, e As ItemClickEventArgs) Handles brhapus.ItemClick
        If Me.GridView1.GetFocusedDataRow() Is Nothing Then Exit Sub
        Dim del As String = MsgBox("Apakah Grup " & Me.GridView1.GetFocusedDataRow()("grup") & " Akan dihapus?", MsgBoxStyle.YesNo)
        If del = vbYes Then
            Call bukaDB()

            ' Any single account in msakun that still uses this group code is enough to block the
            ' delete.
            sqlCommand = New MySqlCommand("Select * from msakun where kodegrup = @kodegrup", sqlConnection)
            sqlCommand.Parameters.AddWithValue("@kodegrup", Me.GridView1.GetFocusedDataRow().Item(0).ToString)
            sqlReader = sqlCommand.ExecuteReader
            sqlReader.Read()
            If sqlReader.HasRows Then
                If sqlReader IsNot Nothing Then
                    If sqlReader.IsClosed = False Then
                        sqlReader.Close()
                    End If
                End If
                MsgBox("Sudah Terdapat Data Pada Akun. Hapus terlebih dahulu Akun!", MsgBoxStyle.Information)
            ElseIf sqlReader.HasRows = False Then
                ' The check reader must be closed before the delete command runs on the same
                ' connection.
                If sqlReader IsNot Nothing Then
                    If sqlReader.IsClosed = False Then
                        sqlReader.Close()
                    End If
                End If
                Try
                    sqlCommand = New MySqlCommand("delete from msgrupakun where kodegrup = @kodegrup", sqlConnection)
                    sqlCommand.Parameters.AddWithValue("@kodegrup", Me.GridView1.GetFocusedDataRow()("KodeGrup"))
                    sqlReader = sqlCommand.ExecuteReader()
                    sqlReader.Read()
                Catch ex As Exception
                    MsgBox(ex.ToString)
                    If sqlReader IsNot Nothing AndAlso sqlReader.IsClosed = False Then sqlReader.Close()
                    ' If the delete fails, no history is written and the grid is not reloaded.
                    Exit Sub
                End Try
                If sqlReader IsNot Nothing Then
                    If sqlReader.IsClosed = False Then
                        sqlReader.Close()
                    End If
                End If

                ' History is written before the reload because it takes the code and name from the
                ' row that is still focused.
                Call hapustrhistori()
                Call data_record()
            End If
        End If
    End Sub
    Private Sub FLISTGROUPAKUN_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call data_record()
        call button()
    End Sub
End Class
