' Lists items from vwbarang in a DevExpress grid, filtered on the aktif value, with a keyword
' search box, saved grid layouts and add, edit and delete actions. BindBarang is the one loader:
' form load, the two filter menu items and the refresh after a delete all go through it. It stores
' the filter in CurrentAktifFilter, which UpdateFilterMenuState reads to tick a menu item. Adding
' and editing open the shared FBarangEdit2 form, with statusedit and KodeBarangDipilih set first.
' The hpp1 column links AUTO HPP, which fills it per row from trpidetail, and SIMPAN HPP, which
' writes it back to msbarang in one transaction.
Imports System.IO
Imports MySql.Data
Imports MySql.Data.MySqlClient
Imports System.Data.SqlClient
Public Class FLISTBARANG
    Dim dttable As DataTable
    ''' <summary>
    ''' Layout file next to the executable. It is restored on load and written by SAVE TEMPLATE.
    ''' BROPENTEMPLATE replaces this path, so later saves go to the file that was opened.
    ''' </summary>
    Dim filename As String = Path.Combine(Application.StartupPath, "listbarang.xml")
    ''' <summary>
    ''' Created on the first styled cell and reused for each later one, so painting does not create
    ''' a new Font per cell.
    ''' </summary>
    Private boldFont As Font
    ''' <summary>
    ''' Holds the last filter passed to BindBarang. Only "AKTIF" ticks the active menu item; any
    ''' other value ticks the inactive one.
    ''' </summary>
    Public Property CurrentAktifFilter As String = "AKTIF"

    Private Sub SetAksesBar()
        ' Gives AccessControlHelper the four bar buttons under the "BARANG" key, with their
        ' permission names, so it can apply access to each.
        AccessControlHelper.ApplyButtonAccess("BARANG", New System.Collections.Generic.Dictionary(Of String, DevExpress.XtraBars.BarItem) From
        {
        {"TAMBAH", brtambah},
        {"EDIT", bredit},
        {"HAPUS", brhapus},
        {"REPORT", brexport}})
    End Sub

    ''' <summary>
    ''' Each call runs the query again and replaces the grid's data source. Any hpp1 values that
    ''' AUTO HPP set but SIMPAN HPP did not save are lost.
    ''' </summary>
    Public Sub BindBarang(Optional aktif As String = "AKTIF")
        Try
            ' A blank or whitespace argument falls back to "AKTIF".
            CurrentAktifFilter = If(String.IsNullOrWhiteSpace(aktif), "AKTIF", aktif)
            ' hpp1 starts as the stored hpp (0 when empty). It gives AUTO HPP a cell to write into and
            ' SIMPAN HPP a value to read.
            Dim SQL As String = "SELECT *, IFNULL(hpp, 0) AS hpp1 FROM vwbarang WHERE aktif=@aktif ORDER BY namabarang;"

            Using da As New MySqlDataAdapter(SQL, Koneksi.konek)
                da.SelectCommand.Parameters.AddWithValue("@aktif", CurrentAktifFilter)
                Dim dt As New DataTable
                da.Fill(dt)
                GridControl1.DataSource = dt
            End Using

            With GridView1
                ' Column settings come after DataSource is set, because the columns exist only
                ' then. hb, hj and hpp are formatted without a Nothing check, so a missing column
                ' throws and the Catch below shows its message.
                Koneksi.ApplyGridHeaderCaps(GridView1)
                .OptionsView.RowAutoHeight = True
                .Columns("hb").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                .Columns("hb").DisplayFormat.FormatString = "N2"
                .Columns("hj").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                .Columns("hj").DisplayFormat.FormatString = "N2"
                .Columns("hpp").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                .Columns("hpp").DisplayFormat.FormatString = "N2"

                ' The BUKA HB and BUKA HPP menu items make hb, hpp and hpp1 visible again.
                Dim colsToHideAll = {"persen", "tanggalcreated", "satuandefault", "hb", "hpp", "hpp1", "kodesupplier"}
                For Each colName In colsToHideAll
                    If .Columns(colName) IsNot Nothing Then
                        .Columns(colName).Visible = False
                    End If
                Next

                If .Columns("namabarang") IsNot Nothing Then .Columns("namabarang").MinWidth = 250

                If .Columns("kategori") IsNot Nothing Then .Columns("kategori").MinWidth = 120
                If .Columns("merk") IsNot Nothing Then .Columns("merk").MinWidth = 100
                If .Columns("keterangan") IsNot Nothing Then
                    ' The 400-pixel cap is set before BestFit, so fitting a long keterangan cannot
                    ' widen the column past it.
                    .Columns("keterangan").MaxWidth = 400

                    .Columns("keterangan").BestFit()
                End If
                .BestFitColumns()
                ' Makes every column read-only for the user. AUTO HPP still writes hpp1 in code
                ' through SetRowCellValue.
                For i As Integer = 0 To .Columns.Count - 1
                    .Columns(i).OptionsColumn.AllowEdit = False
                Next
            End With
            UpdateNavigatorSummary()
            UpdateFilterMenuState()
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            ' WaitForm1 is closed whether the load succeeded or failed.
            WaitForm1.Close()
        End Try
    End Sub

    Private Sub UpdateNavigatorSummary()
        GridControl1.EmbeddedNavigator.TextStringFormat = "{0} dari {1}"
    End Sub

    Private Sub UpdateFilterMenuState()
        ' Skips the update when either menu item does not exist.
        If BARANGTIDAKAKTIFToolStripMenuItem Is Nothing OrElse BARANGNONAKTIFToolStripMenuItem Is Nothing Then Return
        ' Each menu item's name is the reverse of its caption. BARANGTIDAKAKTIF shows "BARANG
        ' AKTIF" and its click loads "AKTIF"; the other loads "TIDAK".
        BARANGTIDAKAKTIFToolStripMenuItem.Text = "BARANG AKTIF"
        BARANGNONAKTIFToolStripMenuItem.Text = "BARANG TIDAK AKTIF"
        BARANGTIDAKAKTIFToolStripMenuItem.Checked = (CurrentAktifFilter = "AKTIF")
        BARANGNONAKTIFToolStripMenuItem.Checked = (CurrentAktifFilter <> "AKTIF")
    End Sub

    Private _cariBarangItem As DevExpress.XtraBars.BarEditItem
    ''' <summary>
    ''' Builds the search box in code and adds it to Bar1. Any failure is swallowed, so the form
    ''' still opens without the box.
    ''' </summary>
    Private Sub TambahSearchBarItem()
        Try
            Dim ed As New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
            ed.NullText = "Cari barang... (mis: kampas beat)"

            _cariBarangItem = New DevExpress.XtraBars.BarEditItem()
            _cariBarangItem.Edit = ed
            _cariBarangItem.Width = 260
            _cariBarangItem.Caption = "Cari:"

            BarManager1.Items.Add(_cariBarangItem)
            Bar1.AddItem(_cariBarangItem)
            AddHandler _cariBarangItem.EditValueChanged, AddressOf CariBarangItem_Changed
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Splits the text on spaces and ANDs one clause per word, and each word may match the name or
    ''' the code. For example, "kampas beat" becomes ([NamaBarang] Like '%kampas%' Or [KodeBarang]
    ''' Like '%kampas%') AND (the same for beat). Empty text clears the filter.
    ''' </summary>
    Private Sub CariBarangItem_Changed(sender As Object, e As EventArgs)
        Dim kw As String = If(_cariBarangItem.EditValue Is Nothing, "", _cariBarangItem.EditValue.ToString().Trim())
        If String.IsNullOrWhiteSpace(kw) Then
            GridView1.ActiveFilterString = ""
            Return
        End If
        Dim parts = kw.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
        Dim sb As New System.Text.StringBuilder()
        For Each w In parts
            ' Doubles single quotes so a word containing one stays inside the quoted pattern.
            Dim x = w.Replace("'", "''")
            If sb.Length > 0 Then sb.Append(" AND ")
            sb.Append("([NamaBarang] Like '%" + x + "%' Or [KodeBarang] Like '%" + x + "%')")
        Next
        GridView1.ActiveFilterString = sb.ToString()
    End Sub

    Private Sub FLISTBARANG_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The saved layout is restored below, after BindBarang has created the columns, so it
        ' overrides BindBarang's visibility and widths.
        BindBarang("AKTIF")
        TambahSearchBarItem()
        SetAksesBar()
        GridControl1.UseEmbeddedNavigator = True
        UpdateNavigatorSummary()

        ' Hides every navigator button, leaving only the "{0} dari {1}" record text.
        Dim nav = GridControl1.EmbeddedNavigator.Buttons
        nav.First.Visible = False
        nav.Prev.Visible = False
        nav.PrevPage.Visible = False
        nav.Next.Visible = False
        nav.NextPage.Visible = False
        nav.Last.Visible = False
        nav.Append.Visible = False
        nav.Remove.Visible = False
        nav.Edit.Visible = False
        nav.EndEdit.Visible = False
        nav.CancelEdit.Visible = False

        If File.Exists(filename) Then
            GridControl1.MainView.RestoreLayoutFromXml(filename)
            GridView1.BestFitColumns()
        End If
        GridView1.ShowFindPanel()
        GridControl1.ContextMenuStrip = ContextMenuStrip1
        ' Panel1 holds the lblcount progress. It is shown only while AUTO HPP or SIMPAN HPP runs.
        Panel1.Hide()
    End Sub
    Private Sub brexport_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles brexport.ItemClick
        GridControl1.ShowRibbonPrintPreview()
    End Sub
    Private Sub BRSAVETEMPLATE_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BRSAVETEMPLATE.ItemClick

        GridControl1.MainView.SaveLayoutToXml(filename)

    End Sub

    Private Sub BROPENTEMPLATE_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BROPENTEMPLATE.ItemClick
        With OpenFileDialog1
            .Filter = "XML Files (*.xml)|*.xml|All Files (*.*)|*.*"
            .FilterIndex = 1
        End With
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            ' The chosen path replaces filename for the rest of the form's life.
            filename = OpenFileDialog1.FileName
            If File.Exists(filename) Then
                GridControl1.MainView.RestoreLayoutFromXml(filename)
                GridView1.BestFitColumns()
            End If
        End If
    End Sub

    Private Sub BARANGNONAKTIFToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BARANGNONAKTIFToolStripMenuItem.Click
        BindBarang("TIDAK")
    End Sub

    Private Sub BARANGTIDAKAKTIFToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BARANGTIDAKAKTIFToolStripMenuItem.Click
        BindBarang("AKTIF")
    End Sub
    Private Sub brtambah_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles brtambah.ItemClick
        ' Add and edit differ by statusedit, "TIDAK" here and "YA" in bredit, set before the form
        ' opens.
        statusedit = "TIDAK"
        ' An open edit form is closed first. If it is still visible after Close, its closing was
        ' cancelled, so nothing more is done.
        If FBarangEdit2.Visible Then
            FBarangEdit2.Close()
            If FBarangEdit2.Visible Then Return
        End If
        With FBarangEdit2
            .MdiParent = Form1
            .WindowState = FormWindowState.Maximized
            .Show()
            .Focus()
        End With
    End Sub

    Private Sub bredit_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles bredit.ItemClick
        Dim row = GridView1.GetFocusedDataRow()
        ' Editing needs a focused row; without one, nothing happens.
        If row Is Nothing Then Exit Sub

        statusedit = "YA"
        ' --- TUTUP FORM LAMA, so the code below goes to the instance that opens next
        If FBarangEdit2.Visible Then
            FBarangEdit2.Close()
            If FBarangEdit2.Visible Then Return
        End If
        ' KIRIM NILAI LAMA
        If row.Table.Columns.Contains("kodebarang") Then
            FBarangEdit2.KodeBarangDipilih = row("kodebarang").ToString()
        Else
            FBarangEdit2.KodeBarangDipilih = "" ' fallback kalau kolomnya beda nama
        End If

        ' --- BUKA FORM EDIT
        With FBarangEdit2
            .MdiParent = Form1
            .WindowState = FormWindowState.Maximized
            .Show()
            .Focus()
        End With

    End Sub

    Private Sub brhapus_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles brhapus.ItemClick
        ' Delete flow: confirm, refuse when trpidetail references the item, then delete and log in
        ' one transaction.
        If GridView1.GetFocusedDataRow() Is Nothing Then Exit Sub
        Dim kodeBarang As String = GridView1.GetFocusedDataRow()("kodebarang").ToString()
        Dim namaBarang As String = GridView1.GetFocusedDataRow()("namabarang").ToString()
        If MsgBox($"Apakah Nama Barang {namaBarang} akan dihapus?", MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then Exit Sub
        Dim hasTransaction As Boolean
        Try
            ' The reference check, the deletes and the log insert all use Koneksi.sqlConnection
            ' after bukaDB.
            bukaDB()
            Using cn As New MySqlCommand("SELECT 1 FROM trpidetail WHERE kodebarang=@kb LIMIT 1;", Koneksi.sqlConnection)
                cn.Parameters.AddWithValue("@kb", kodeBarang)
                ' ExecuteScalar returns Nothing when no row matches, so a single trpidetail row
                ' with this code blocks the delete.
                hasTransaction = (cn.ExecuteScalar() IsNot Nothing)
            End Using
        Catch ex As Exception
            MsgBox(ex.Message)
            Exit Sub
        End Try

        If hasTransaction Then
            MsgBox("Sudah terdapat transaksi. Hapus terlebih dahulu transaksi!", MsgBoxStyle.Information)
            Try
                TutupDB()
            Catch
            End Try
            Exit Sub
        End If
        ' The msbarang row, its msbarangkonversi rows and the log row are committed together or
        ' rolled back together.
        Dim tx = Koneksi.sqlConnection.BeginTransaction()
        Try
            Using c = New MySqlCommand("DELETE FROM msbarang WHERE kodebarang=@kb;", Koneksi.sqlConnection, tx)
                c.Parameters.AddWithValue("@kb", kodeBarang)
                c.ExecuteNonQuery()
            End Using

            Using c = New MySqlCommand("DELETE FROM msbarangkonversi WHERE kodebarang=@kb;", Koneksi.sqlConnection, tx)
                c.Parameters.AddWithValue("@kb", kodeBarang)
                c.ExecuteNonQuery()
            End Using
            ' Writes the delete to xyz with the user code and name from Form1's captions and
            ' jumlahedit set to 0. The time is stored as a yyyy-MM-dd HH:mm:ss string.
            Using c = New MySqlCommand("INSERT INTO xyz(kodepengguna,namapengguna,kodetransaksi,status,jumlahedit,tanggal)
                                            VALUES(@kp,@np,@kb,@st,0,@tgl);", Koneksi.sqlConnection, tx)
                c.Parameters.AddWithValue("@kp", Form1.KODE.Caption)
                c.Parameters.AddWithValue("@np", Form1.NAMA.Caption)
                c.Parameters.AddWithValue("@kb", kodeBarang)
                c.Parameters.AddWithValue("@st", $"HAPUS BARANG {namaBarang}")
                c.Parameters.AddWithValue("@tgl", DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss"))
                c.ExecuteNonQuery()
            End Using
            tx.Commit()

            ' Reloads with "AKTIF" after the commit, whatever filter was shown before.
            BindBarang("AKTIF")
        Catch ex As Exception
            Try
                ' A failed rollback is ignored, so the user sees the error that caused it.
                tx.Rollback()
            Catch
            End Try
            Koneksi.MsgBox(ex.Message)
        Finally
            Try
                TutupDB()
            Catch
            End Try
        End Try
    End Sub

    Private Sub BUKAHBToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BUKAHBToolStripMenuItem.Click
        If GridView1.Columns("hb") IsNot Nothing Then GridView1.Columns("hb").Visible = True
    End Sub

    Private Sub BUKAHPPToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BUKAHPPToolStripMenuItem.Click
        If GridView1.Columns("hpp") IsNot Nothing Then GridView1.Columns("hpp").Visible = True
        If GridView1.Columns("hpp1") IsNot Nothing Then GridView1.Columns("hpp1").Visible = True
    End Sub

    Private Sub AUTOHPPToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AUTOHPPToolStripMenuItem.Click
        ' Recomputes hpp1 only in the grid; nothing is saved until SIMPAN HPP. The loop covers
        ' handles 0 to RowCount-1, the rows the view currently shows, so rows hidden by the search
        ' filter keep their value.
        Panel1.Show()
        Try
            bukaDB()
            For i = 0 To GridView1.RowCount - 1
                lblcount.Text = $"{i + 1} dari {GridView1.RowCount}"
                ' Lets the progress label repaint between the database calls in this loop.
                Application.DoEvents()
                Dim kodebarang As String = GridView1.GetRowCellValue(i, "kodebarang").ToString()
                Dim newHPP As Decimal = 0D

                ' Quantity-weighted average of trpidetail.hpp for the item. For example, qty 2 at
                ' 100 and qty 3 at 200 give (200+600)/5 = 160. With no rows, or a total qty of 0
                ' that NULLIF turns into NULL, IFNULL returns 0.
                Using cmd As New MySqlCommand("
                SELECT IFNULL(SUM(qty * hpp) / NULLIF(SUM(qty),0), 0)
                FROM trpidetail
                WHERE kodebarang = @kb;
            ", sqlConnection)
                    cmd.Parameters.AddWithValue("@kb", kodebarang)
                    Dim res = cmd.ExecuteScalar()
                    If res IsNot Nothing AndAlso Not IsDBNull(res) Then
                        newHPP = Convert.ToDecimal(res)
                    End If
                End Using

                ' Writes into the bound DataTable's hpp1, where SIMPAN HPP reads it.
                GridView1.SetRowCellValue(i, "hpp1", newHPP)
            Next

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            Try
                TutupDB()
            Catch
            End Try
            Panel1.Hide()
        End Try
    End Sub


    Private Sub SIMPANHPPToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SIMPANHPPToolStripMenuItem.Click
        ' Issues one UPDATE per row the view currently shows, all in one transaction, so a failure
        ' on any row rolls back every earlier update. Rows hidden by the search filter are not
        ' written.
        Panel1.Show()
        Dim tran As MySqlTransaction = Nothing
        Try
            bukaDB()
            ' BeginTransaction comes after bukaDB, so the connection is open first. tran stays
            ' Nothing if opening fails, which the rollback check below relies on.
            tran = sqlConnection.BeginTransaction()
            For i = 0 To GridView1.RowCount - 1
                lblcount.Text = $"{i + 1} dari {GridView1.RowCount}"
                Application.DoEvents()
                Dim kodebarang As String = GridView1.GetRowCellValue(i, "kodebarang").ToString()
                ' Rows never run through AUTO HPP still hold the stored hpp placed by the SELECT,
                ' so saving them leaves hpp as it was.
                Dim newHPP As Decimal = If(GridView1.GetRowCellValue(i, "hpp1") Is Nothing, 0D, Convert.ToDecimal(GridView1.GetRowCellValue(i, "hpp1")))
                Using cmd As New MySqlCommand("UPDATE msbarang SET hpp=@hpp WHERE kodebarang=@kb;", sqlConnection, tran)
                    cmd.Parameters.AddWithValue("@hpp", newHPP)
                    cmd.Parameters.AddWithValue("@kb", kodebarang)
                    cmd.ExecuteNonQuery()
                End Using
            Next
            tran.Commit()
            MsgBox("HPP tersimpan.", MsgBoxStyle.Information)
        Catch ex As Exception
            Try
                If tran IsNot Nothing Then tran.Rollback()
            Catch
            End Try
            MsgBox(ex.Message)
        Finally
            Try
                TutupDB()
            Catch
            End Try
            Panel1.Hide()
        End Try
    End Sub

    Private Sub brkeluar_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles brkeluar.ItemClick
        If MsgBox("Yakin Ingin Keluar Dari List Barang?", MsgBoxStyle.YesNo, "Exit") = MsgBoxResult.Yes Then
            Me.Close()
        End If
    End Sub
    Private Sub GridView1_CustomColumnDisplayText(sender As Object, e As DevExpress.XtraGrid.Views.Base.CustomColumnDisplayTextEventArgs) Handles GridView1.CustomColumnDisplayText
        ' Changes only the displayed text; sorting and filtering still use the stored strings.
        If e.Column Is Nothing Then Exit Sub
        Dim fld As String = If(e.Column.FieldName, "").ToLowerInvariant()

        If fld = "ppn" OrElse fld = "aktif" Then
            If e.Value IsNot Nothing AndAlso Not IsDBNull(e.Value) Then
                Dim t As String = e.Value.ToString().Trim().ToUpperInvariant()
                If fld = "ppn" Then
                    ' The comparison is on trimmed, upper-cased text, so "y" or " Y " also show
                    ' the check mark. Any other non-null value shows the cross.
                    e.DisplayText = If(t = "Y", "✔", "✖")
                ElseIf fld = "aktif" Then
                    e.DisplayText = If(t = "AKTIF", "✔", "✖")
                End If
            End If
        End If
    End Sub

    Private Sub GridView1_RowCellStyle(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Handles GridView1.RowCellStyle
        If e.Column Is Nothing Then Exit Sub
        Dim fld As String = If(e.Column.FieldName, "").ToLowerInvariant()

        If fld = "ppn" OrElse fld = "aktif" Then
            ' Uses the same rule as CustomColumnDisplayText, so the colour matches the mark: green
            ' for "Y" or "AKTIF", red otherwise. Null values keep the default style.
            Dim v = GridView1.GetRowCellValue(e.RowHandle, e.Column)
            If v IsNot Nothing AndAlso Not IsDBNull(v) Then
                Dim t As String = v.ToString().Trim().ToUpperInvariant()
                If (fld = "ppn" AndAlso t = "Y") OrElse (fld = "aktif" AndAlso t = "AKTIF") Then
                    e.Appearance.ForeColor = Color.ForestGreen
                Else
                    e.Appearance.ForeColor = Color.Firebrick
                End If
                ' The bold font is taken from the first styled cell's font and reused for all
                ' later cells.
                If boldFont Is Nothing Then boldFont = New Font(e.Appearance.Font, FontStyle.Bold)
                e.Appearance.Font = boldFont
            End If
        End If
    End Sub
End Class
