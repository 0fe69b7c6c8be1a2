Imports DevExpress.XtraBars
Imports DevExpress.XtraGrid.Views.Base
Imports MySql.Data.MySqlClient

''' <summary>
''' Brand list over msmerk. Adding and editing go through FEDITMERK; a brand that an item still
''' uses cannot be deleted.
''' </summary>
Public Class FLISTMERK
    ''' <summary>
    ''' Bold font created on first use and reused for every aktif cell, so RowCellStyle does not
    ''' build a new Font on each paint.
    ''' </summary>
    Private aktifBoldFont As Font

    ''' <summary>
    ''' Ties the add, edit, delete and export buttons to the MERK access keys. Load calls it after
    ''' the first reload.
    ''' </summary>
    Private Sub button()
        ' The export button follows the REPORT right, like the other master lists.
        AccessControlHelper.ApplyButtonAccess(
        "MERK",
        New Dictionary(Of String, DevExpress.XtraBars.BarItem) From {
            {"TAMBAH", brtambah},
            {"EDIT", bredit},
            {"HAPUS", brhapus},
            {"REPORT", brexport}
        }
    )
    End Sub

    Private Sub Read_only()
        ' Locks every column. It runs after each reload, including a failed one.
        For r As Integer = 0 To GridView1.Columns.Count - 1
            GridView1.Columns(r).OptionsColumn.AllowEdit = False
        Next
    End Sub

    Sub data_record()
        ' The returned Task is discarded. Callers rely on the load having already finished when
        ' this returns.
        LoadMerkAsync()
    End Sub

    ''' <summary>
    ''' Reloads the grid. The load runs on the calling thread, so the returned task is already
    ''' complete when ListRefreshButtonHelper gets it.
    ''' </summary>
    Public Function LoadMerkAsync() As Task
        Try
            Call Koneksi.bukaDB()
            ' Ordered by code. The edit and delete handlers read kodemerk and merk back by these
            ' names.
            Dim q = "SELECT kodemerk, merk, aktif FROM msmerk ORDER BY kodemerk"
            Dim dt As New System.Data.DataTable
            Using da As New MySqlDataAdapter(q, Koneksi.sqlConnection)
                da.Fill(dt)
            End Using
            GridControl1.DataSource = dt
            Koneksi.ApplyGridHeaderCaps(GridView1)
            GridView1.BestFitColumns()
        Catch ex As Exception
            ' On failure only the message is shown, and the grid keeps its previous data source.
            Koneksi.MsgBox("Gagal memuat data: " & ex.Message, MsgBoxStyle.Critical)
        Finally
            Call Koneksi.TutupDB()
        End Try
        ' Both Read_only and the completed task come after Finally, so they happen even after a
        ' failed load.
        Call Read_only()
        Return Task.CompletedTask
    End Function

    Private Function GetFocusedRow() As System.Data.DataRow
        ' Returns Nothing when the view is missing or when the focused handle is not a data row.
        If GridView1 Is Nothing OrElse GridView1.FocusedRowHandle < 0 Then Return Nothing
        Return GridView1.GetFocusedDataRow()
    End Function

    Private Sub FLISTMERK_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call data_record()
        Call button()
    End Sub

    Private Sub brtambah_ItemClick(sender As Object, e As ItemClickEventArgs) Handles brtambah.ItemClick
        ' FEDITMERK gives itself the next code when its code field is empty.
        Dim f As New FEDITMERK()
        f.ShowDialog()
        ' Reloads after the dialog closes, whether or not a brand was added.
        Call data_record()
    End Sub

    Private Sub bredit_ItemClick(sender As Object, e As ItemClickEventArgs) Handles bredit.ItemClick
        Dim r = GetFocusedRow()
        If r Is Nothing Then
            Koneksi.MsgBox("Pilih baris merk dulu.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        Dim f As New FEDITMERK()
        ' The dialog receives the code and name through its two text fields.
        f.TextEdit1.Text = Convert.ToString(r("kodemerk"))
        f.TextEdit2.Text = Convert.ToString(r("merk"))
        f.ShowDialog()
        Call data_record()
    End Sub

    Private Function MerkDipakai(ByVal kodeMerk As String) As Boolean
        Call Koneksi.bukaDB()
        Try
            ' LIMIT 1 stops at the first msbarang row using the brand. ExecuteScalar returns
            ' Nothing when no row matches, so the result is True only when at least one item
            ' references the code.
            Using cmd As New MySqlCommand("SELECT 1 FROM msbarang WHERE kodemerk=@k LIMIT 1", Koneksi.sqlConnection)
                cmd.Parameters.AddWithValue("@k", kodeMerk)
                Return (cmd.ExecuteScalar() IsNot Nothing)
            End Using
        Catch
            ' Any error counts as "in use", so a failed check blocks the delete rather than
            ' letting it through.
            Return True
        Finally
            Call Koneksi.TutupDB()
        End Try
    End Function

    Private Function HapusMerk(ByVal kodeMerk As String, ByVal namaMerk As String) As Boolean
        Call Koneksi.bukaDB()
        ' The delete and its xyz row share one transaction, so neither is kept without the other.
        Using trx = Koneksi.sqlConnection.BeginTransaction()
            Try
                Using cmdDel As New MySqlCommand("DELETE FROM msmerk WHERE kodemerk=@k", Koneksi.sqlConnection, trx)
                    cmdDel.Parameters.AddWithValue("@k", kodeMerk)
                    cmdDel.ExecuteNonQuery()
                End Using

                Using cmdAudit As New MySqlCommand("
                    INSERT INTO xyz (kodepengguna, namapengguna, kodetransaksi, status, jumlahedit, tanggal)
                    VALUES (@kp,@np,@kt,@st,0,@w)
                ", Koneksi.sqlConnection, trx)
                    cmdAudit.Parameters.AddWithValue("@kp", Form1.KODE.Caption)
                    cmdAudit.Parameters.AddWithValue("@np", Form1.NAMA.Caption)
                    cmdAudit.Parameters.AddWithValue("@kt", kodeMerk)
                    ' The status text is "HAPUS MERK-" followed by the brand name, and jumlahedit
                    ' is always 0.
                    cmdAudit.Parameters.AddWithValue("@st", "HAPUS MERK-" & namaMerk)
                    cmdAudit.Parameters.AddWithValue("@w", Date.Now.ToString("yyyy-MM-dd HH:mm:ss"))
                    cmdAudit.ExecuteNonQuery()
                End Using

                trx.Commit()
                ' True is returned only after the commit. The caller reloads and shows its success
                ' message only on True.
                Return True
            Catch ex As Exception
                trx.Rollback()
                Koneksi.MsgBox("Gagal menghapus merk: " & ex.Message, MsgBoxStyle.Critical)
                ' The error message has already been shown here, so the caller shows nothing more
                ' on False.
                Return False
            Finally
                Call Koneksi.TutupDB()
            End Try
        End Using
    End Function

    Private Sub brhapus_ItemClick(sender As Object, e As ItemClickEventArgs) Handles brhapus.ItemClick
        Dim r = GetFocusedRow()
        If r Is Nothing Then
            Koneksi.MsgBox("Pilih baris merk dulu.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        Dim kode As String = Convert.ToString(r("kodemerk"))
        Dim nama As String = Convert.ToString(r("merk"))

        If Koneksi.MsgBox($"Apakah merk '{nama}' akan dihapus?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "Konfirmasi") = MsgBoxResult.No Then Exit Sub

        ' The usage check runs after the user confirms, so the "still used" message appears only
        ' after a Yes.
        If MerkDipakai(kode) Then
            Koneksi.MsgBox("Tidak bisa menghapus: merk masih dipakai oleh data Barang.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        ' The grid is reloaded before the success message, so the row is already gone when the
        ' message shows.
        If HapusMerk(kode, nama) Then
            Call data_record()
            Koneksi.MsgBox("Merk berhasil dihapus.", MsgBoxStyle.Information)
        End If
    End Sub

    Private Sub brexport_ItemClick(sender As Object, e As ItemClickEventArgs) Handles brexport.ItemClick
        GridControl1.ShowRibbonPrintPreview()
    End Sub

    Private Sub brkeluar_ItemClick(sender As Object, e As ItemClickEventArgs) Handles brkeluar.ItemClick
        If Koneksi.MsgBox("Yakin Ingin Keluar Dari List MERK?", MsgBoxStyle.YesNo, "Exit") = MsgBoxResult.Yes Then
            Me.Close()
        End If
    End Sub

    ' === Tampilkan AKTIF/NON AKTIF (✔/✖ + warna) ===
    Private Sub GridView1_CustomColumnDisplayText(sender As Object, e As CustomColumnDisplayTextEventArgs) Handles GridView1.CustomColumnDisplayText
        ' String.Compare with ignoreCase True, so any casing of "aktif" in the field name matches.
        If e.Column Is Nothing OrElse String.Compare(e.Column.FieldName, "aktif", True) <> 0 Then Exit Sub
        ' A null value keeps the grid's default text and gets no mark.
        If e.Value Is Nothing OrElse IsDBNull(e.Value) Then Exit Sub
        Dim s = e.Value.ToString().Trim().ToUpperInvariant()
        ' After Trim and ToUpperInvariant, AKTIF, Y, 1 and ✔ count as active. Anything else, for
        ' example "NON AKTIF" or "0", shows ✖.
        Dim isAktif = (s = "AKTIF" OrElse s = "Y" OrElse s = "1" OrElse s = "✔")
        e.DisplayText = If(isAktif, "✔", "✖")
    End Sub

    Private Sub GridView1_RowCellStyle(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Handles GridView1.RowCellStyle
        If e.Column Is Nothing OrElse String.Compare(e.Column.FieldName, "aktif", True) <> 0 Then Exit Sub
        ' Reads the stored value, not the display text, so the ✔/✖ substitution does not affect
        ' the check. Example: "y " becomes "Y" and the cell is coloured ForestGreen.
        Dim v = GridView1.GetRowCellValue(e.RowHandle, e.Column)
        If v Is Nothing OrElse IsDBNull(v) Then Exit Sub
        Dim s = v.ToString().Trim().ToUpperInvariant()
        Dim isAktif = (s = "AKTIF" OrElse s = "Y" OrElse s = "1" OrElse s = "✔")
        e.Appearance.ForeColor = If(isAktif, Color.ForestGreen, Color.Firebrick)
        ' The font is built from the first styled cell's font, and every later aktif cell reuses
        ' it.
        If aktifBoldFont Is Nothing Then aktifBoldFont = New Font(e.Appearance.Font, FontStyle.Bold)
        e.Appearance.Font = aktifBoldFont
    End Sub

End Class
