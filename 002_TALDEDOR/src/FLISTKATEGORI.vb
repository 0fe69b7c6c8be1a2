' Shows every row of mskategori in a read-only grid and lets the user add, edit, delete or print
' categories from toolbar buttons. Those buttons are shown or hidden per user through
' AccessControlHelper. Adding and editing open FEDITKATEGORI as a modal dialog, and the grid is
' reloaded from the database once the dialog closes. Deleting asks for confirmation, refuses if
' any msbarang row still uses the code, and otherwise removes the row and writes an audit record
' in one transaction. Each database method opens the shared Koneksi connection and closes it in
' Finally, so the methods run one after another and never nest.
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.DXErrorProvider
Imports DevExpress.Data.Mask
Imports System
Imports System.Data
Imports MySql.Data.MySqlClient
Imports System.Data.Odbc
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Base
Public Class FLISTKATEGORI

    Dim HAKTAMBAH As Integer
    Dim HAKEDIT As Integer
    Dim HAKHAPUS As Integer
    ''' <summary>
    ''' Created the first time it is needed and then reused for every aktif cell, so cell styling
    ''' does not build a new Font for each cell.
    ''' </summary>
    Private aktifBoldFont As Font
    ' ===== Visibilitas tombol berdasar hak akses =====
    Private Sub SetButtonVisibility(item As DevExpress.XtraBars.BarItem, ByVal visible As Boolean)
        item.Visibility = If(visible, DevExpress.XtraBars.BarItemVisibility.Always,
                                       DevExpress.XtraBars.BarItemVisibility.Never)
    End Sub

    ''' <summary>
    ''' Reads the aktif flag from trbuttonakses for one user, form and button. A missing row, a NULL
    ''' value or any error gives 0, so access is denied by default. TutupDB in Finally still runs
    ''' when Return leaves the Try block early.
    ''' </summary>
    Private Function GetHak(ByVal kodePengguna As String,
                            ByVal namaForm As String,
                            ByVal tombol As String) As Integer
        Call Koneksi.bukaDB()
        Try
            Dim sql As String = "
                SELECT aktif
                FROM trbuttonakses
                WHERE kodepengguna=@u AND namaform=@f AND button=@b
                LIMIT 1
            "
            Using cmd As New MySqlCommand(sql, Koneksi.sqlConnection)
                cmd.Parameters.AddWithValue("@u", kodePengguna)
                cmd.Parameters.AddWithValue("@f", namaForm)
                cmd.Parameters.AddWithValue("@b", tombol)
                Dim o = cmd.ExecuteScalar()
                If o Is Nothing OrElse o Is DBNull.Value Then Return 0
                Return Convert.ToInt32(o) ' 1=boleh, 0=tidak
            End Using
        Catch
            Return 0
        Finally
            Call Koneksi.TutupDB()
        End Try
    End Function

    ' Terapkan akses ke semua tombol standar toolbar untuk form KATEGORI
    Private Sub button()
        ' Maps access keys to bar items, so the REPORT right controls the export button. brkeluar
        ' is not in the map and keeps its designer visibility.
        AccessControlHelper.ApplyButtonAccess(
        "KATEGORI",
        New Dictionary(Of String, DevExpress.XtraBars.BarItem) From {
            {"TAMBAH", brtambah},
            {"EDIT", bredit},
            {"HAPUS", brhapus},
            {"REPORT", brexport}
        }
    )
    End Sub

    ''' <summary>
    ''' Turns off editing on every column, so all changes have to go through the edit form. It runs
    ''' at the end of each reload, after the new table has been bound.
    ''' </summary>
    Private Sub Read_only()
        For r As Integer = 0 To GridView1.Columns.Count - 1
            GridView1.Columns(r).OptionsColumn.AllowEdit = False
        Next
    End Sub

    ''' <summary>
    ''' Rebuilds the grid from scratch on each call. If the query fails, a message is shown and the
    ''' previous DataSource stays bound, and Read_only still runs afterwards.
    ''' </summary>
    Sub data_record()
        Try
            Call Koneksi.bukaDB()
            Dim q = "
                SELECT kodekategori, kategori,
                       diskonpartai11, diskonpartai12, diskonpartai13,
                       diskonpartai21, diskonpartai22, diskonpartai23,
                       program,
                       aktif
                FROM mskategori
                ORDER BY kodekategori
            "
            Dim dt As New System.Data.DataTable
            Using da As New MySqlDataAdapter(q, Koneksi.sqlConnection)
                da.Fill(dt)
            End Using
            GridControl1.DataSource = dt
            ' Terapkan kapital + rata tengah pada header grid
            Koneksi.ApplyGridHeaderCaps(GridView1)
            ' Runs after the header captions are applied, so the column widths fit the final
            ' captions.
            GridView1.BestFitColumns()
        Catch ex As Exception
            Koneksi.MsgBox("Gagal memuat data: " & ex.Message, MsgBoxStyle.Critical)
        Finally
            Call Koneksi.TutupDB()
        End Try

        Call Read_only()
    End Sub

    Private Function GetFocusedRow() As System.Data.DataRow
        ' A negative handle means no real data row has focus, for example when a group row has
        ' focus. Returning Nothing makes callers show the "pick a row" message.
        If GridView1 Is Nothing OrElse GridView1.FocusedRowHandle < 0 Then Return Nothing
        Return GridView1.GetFocusedDataRow()
    End Function

    Private Sub FLISTKATEGORI_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call data_record()
        Call button()
    End Sub

    Private Sub brtambah_ItemClick(sender As Object, e As ItemClickEventArgs) Handles brtambah.ItemClick
        Dim f As New FEDITKATEGORI()
        ' Called before ShowDialog, so its work on the form is finished before the user sees it.
        ' The grid reloads afterwards whether the dialog was saved or cancelled.
        f.kodeotomatis()
        f.ShowDialog()
        Call data_record()
    End Sub

    Private Sub bredit_ItemClick(sender As Object, e As ItemClickEventArgs) Handles bredit.ItemClick
        Dim r = GetFocusedRow()
        If r Is Nothing Then
            Koneksi.MsgBox("Pilih baris kategori dulu.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        Dim f As New FEDITKATEGORI()
        ' Any error while copying the values is swallowed. The dialog still opens with whichever
        ' fields were filled before the failure.
        Try
            With f
                .TextEdit1.Text = r.Field(Of String)("kodekategori")
                .TextEdit2.Text = r.Field(Of String)("kategori")
                ' Kirim nilai numerik apa adanya (diskon 11..23)
                .txtdiskon11.Text = Convert.ToString(r("diskonpartai11"))
                ' Convert.ToString turns a DBNull value into an empty string, so NULL discounts
                ' show as blank boxes.
                .txtdiskon12.Text = Convert.ToString(r("diskonpartai12"))
                .txtdiskon13.Text = Convert.ToString(r("diskonpartai13"))
                .txtdiskon21.Text = Convert.ToString(r("diskonpartai21"))
                .txtdiskon22.Text = Convert.ToString(r("diskonpartai22"))
                .txtdiskon23.Text = Convert.ToString(r("diskonpartai23"))
                ' Checkbox N/Y
                Dim prog As String = Convert.ToString(r("program"))
                ' Only an exact "Y" ticks the box. A value of "y" or "1" leaves it unchecked,
                ' unlike the looser rule used for the aktif column.
                .CheckEdit1.Checked = (prog = "Y")
            End With
        Catch
        End Try

        f.ShowDialog()
        Call data_record()
    End Sub
    ''' <summary>
    ''' ExecuteScalar returns Nothing when no row matches, which gives False. Any row at all gives
    ''' True, and so does an error, so a failed check blocks the delete.
    ''' </summary>
    Private Function KategoriDipakai(ByVal kodeKat As String) As Boolean
        Call Koneksi.bukaDB()
        Try
            Dim sql As String = "
                SELECT 1
                FROM msbarang
                WHERE kodekategori=@k
                LIMIT 1
            "
            Using cmd As New MySqlCommand(sql, Koneksi.sqlConnection)
                cmd.Parameters.AddWithValue("@k", kodeKat)
                Return (cmd.ExecuteScalar() IsNot Nothing)
            End Using
        Catch
            ' amankan: kalau ragu, anggap dipakai
            Return True
        Finally
            Call Koneksi.TutupDB()
        End Try
    End Function

    Private Function HapusKategori(ByVal kodeKat As String, ByVal namaKat As String) As Boolean
        Call Koneksi.bukaDB()
        ' The delete and the audit insert share one transaction, so either both are committed or
        ' both are rolled back. TutupDB in Finally runs before the Using block disposes the
        ' transaction.
        Using trx = Koneksi.sqlConnection.BeginTransaction()
            Try
                ' Hapus
                Using cmdDel As New MySqlCommand("
                    DELETE FROM mskategori
                    WHERE kodekategori=@k
                ", Koneksi.sqlConnection, trx)
                    cmdDel.Parameters.AddWithValue("@k", kodeKat)
                    cmdDel.ExecuteNonQuery()
                End Using

                ' Audit
                Using cmdAudit As New MySqlCommand("
                    INSERT INTO xyz (kodepengguna, namapengguna, kodetransaksi, status, jumlahedit, tanggal)
                    VALUES (@kp,@np,@kt,@st,0,@w)
                ", Koneksi.sqlConnection, trx)
                    ' The user code and name are taken from the captions shown on Form1.
                    cmdAudit.Parameters.AddWithValue("@kp", Form1.KODE.Caption)
                    cmdAudit.Parameters.AddWithValue("@np", Form1.NAMA.Caption)
                    cmdAudit.Parameters.AddWithValue("@kt", kodeKat)
                    cmdAudit.Parameters.AddWithValue("@st", "DELETE KATEGORI-" & namaKat)
                    ' The time is sent as 24-hour text in year-month-day order rather than as a
                    ' Date parameter.
                    cmdAudit.Parameters.AddWithValue("@w", Date.Now.ToString("yyyy-MM-dd HH:mm:ss"))
                    cmdAudit.ExecuteNonQuery()
                End Using

                trx.Commit()
                Return True
            Catch ex As Exception
                trx.Rollback()
                Koneksi.MsgBox("Gagal menghapus kategori: " & ex.Message, MsgBoxStyle.Critical)
                Return False
            Finally
                Call Koneksi.TutupDB()
            End Try
        End Using
    End Function

    Private Sub brhapus_ItemClick(sender As Object, e As ItemClickEventArgs) Handles brhapus.ItemClick
        Dim r = GetFocusedRow()
        If r Is Nothing Then
            Koneksi.MsgBox("Pilih baris kategori dulu.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        Dim kode As String = r.Field(Of String)("kodekategori")
        Dim nama As String = r.Field(Of String)("kategori")

        ' The YesNo box has no Cancel button, so any answer other than No carries on to the
        ' delete.
        If Koneksi.MsgBox($"Apakah kategori '{nama}' akan dihapus?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "Konfirmasi") = MsgBoxResult.No Then Exit Sub

        ' Pengaman: kategori masih dipakai -> tidak hapus
        If KategoriDipakai(kode) Then
            Koneksi.MsgBox("Tidak bisa menghapus: kategori masih dipakai oleh data Barang aktif.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        ' The grid is reloaded only when the delete succeeds. On failure, HapusKategori has
        ' already shown the error.
        If HapusKategori(kode, nama) Then
            Call data_record()
            Koneksi.MsgBox("Kategori berhasil dihapus.", MsgBoxStyle.Information)
        End If
    End Sub

    Private Sub brexport_ItemClick(sender As Object, e As ItemClickEventArgs) Handles brexport.ItemClick
        GridControl1.ShowRibbonPrintPreview()
    End Sub

    Private Sub brkeluar_ItemClick(sender As Object, e As ItemClickEventArgs) Handles brkeluar.ItemClick
        If Koneksi.MsgBox("Yakin Ingin Keluar Dari List KATEGORI?", MsgBoxStyle.YesNo, "Exit") = MsgBoxResult.Yes Then
            Me.Close()
        End If
    End Sub

    ' === Tampilkan AKTIF/NON AKTIF (✔/✖ + warna/bold) ===
    Private Sub GridView1_CustomColumnDisplayText(sender As Object, e As CustomColumnDisplayTextEventArgs) Handles GridView1.CustomColumnDisplayText
        ' The field name is compared without regard to case, so only the aktif column is changed.
        ' NULL values keep their default text.
        If e.Column Is Nothing OrElse String.Compare(e.Column.FieldName, "aktif", True) <> 0 Then Exit Sub
        If e.Value Is Nothing OrElse IsDBNull(e.Value) Then Exit Sub

        Dim s = e.Value.ToString().Trim().ToUpperInvariant()
        ' After trimming and upper-casing, "aktif", "y" and "1" show ✔. Any other value shows ✖,
        ' for example "N", "0" or "NON AKTIF".
        Dim isAktif = (s = "AKTIF" OrElse s = "Y" OrElse s = "1" OrElse s = "✔")
        e.DisplayText = If(isAktif, "✔", "✖")
    End Sub

    Private Sub GridView1_RowCellStyle(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Handles GridView1.RowCellStyle
        If e.Column Is Nothing OrElse String.Compare(e.Column.FieldName, "aktif", True) <> 0 Then Exit Sub
        ' Reads the raw cell value rather than the display text, and tests it with the same list
        ' as the display handler. The two lists must stay identical or the colour will disagree
        ' with the symbol.
        Dim v = GridView1.GetRowCellValue(e.RowHandle, e.Column)
        If v Is Nothing OrElse IsDBNull(v) Then Exit Sub

        Dim s = v.ToString().Trim().ToUpperInvariant()
        Dim isAktif = (s = "AKTIF" OrElse s = "Y" OrElse s = "1" OrElse s = "✔")
        e.Appearance.ForeColor = If(isAktif, Color.ForestGreen, Color.Firebrick)
        ' Built from the font of the first aktif cell that is styled, then applied to all later
        ' aktif cells.
        If aktifBoldFont Is Nothing Then aktifBoldFont = New Font(e.Appearance.Font, FontStyle.Bold)
        e.Appearance.Font = aktifBoldFont
    End Sub

End Class
