' Loads and saves the access rights of the user selected in LPPENGGUNA, one module grid at a time.
' Loaders query tr_form_akses for that user, or form_akses with no user filter, for one MODUL
' value. They fill a DataTable whose five permission columns are typed Boolean and bind it to that
' module's grid. Save methods ask for confirmation and refuse an empty grid. Then, in one
' transaction, they replace the user's modul_akses row and tr_form_akses rows for the module with
' the grid's contents. The shared sqlCommand and sqlReader fields are reused step by step, so each
' reader is closed before the next command runs.
Imports MySql.Data.MySqlClient
Partial Public Class FHAKAKSES
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Grid and view pairs for the INTERNAL and PENGIRIMAN modules, passed to LoadModuleData on
    ''' load like the other module grids. They are plain Private fields without WithEvents, so no
    ''' Handles clause can attach to their events.
    ''' </summary>
    Private GRIDINTERNAL As DevExpress.XtraGrid.GridControl
    Private GRIDVIEWINTERNAL As DevExpress.XtraGrid.Views.Grid.GridView
    Private GRIDPENGIRIMAN As DevExpress.XtraGrid.GridControl
    Private GRIDVIEWPENGIRIMAN As DevExpress.XtraGrid.Views.Grid.GridView
    Private XtraTabPagePengiriman As DevExpress.XtraTab.XtraTabPage
    ''' <summary>
    ''' RepositoryItemCheckEdit shows a Boolean cell as a check box, and RepositoryItemTextEdit
    ''' shows a cell as plain text.
    ''' </summary>
    Private repoPermissionCheck As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Private repoPermissionBlank As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit

    ''' <summary>
    ''' Fills the KEUANGAN grid with the selected user's stored rows. If no user is selected,
    ''' GetColumnValue gives Nothing and ToString throws. The catch then shows that message and
    ''' leaves the grid unchanged.
    ''' </summary>
    Public Sub data_record_KEUANGAN_pengguna()
        Try
            bukaDB()
            Dim da As New MySqlDataAdapter("select MODUL, URUT, SUBMODUL, FORM, LIHAT, TAMBAH, EDIT, HAPUS, REPORT from tr_form_akses where kodepengguna = @kodepengguna and MODUL = 'KEUANGAN' order by URUT asc", konek)
            da.SelectCommand.Parameters.AddWithValue("@kodepengguna", LPPENGGUNA.GetColumnValue("KodePengguna").ToString)
            Dim dt As New DataTable()
            ' Columns are added before Fill so that Fill maps the result set by name into them.
            ' The table keeps its own column order (URUT first) rather than the SELECT order.
            ' LIHAT through REPORT are converted to Boolean, while URUT, MODUL, SUBMODUL and FORM
            ' default to String.
            dt.Columns.Add("URUT")
            dt.Columns.Add("MODUL")
            dt.Columns.Add("SUBMODUL")
            dt.Columns.Add("FORM")
            dt.Columns.Add("LIHAT", GetType(Boolean))
            dt.Columns.Add("TAMBAH", GetType(Boolean))
            dt.Columns.Add("EDIT", GetType(Boolean))
            dt.Columns.Add("HAPUS", GetType(Boolean))
            dt.Columns.Add("REPORT", GetType(Boolean))
            ' Row order comes from ORDER BY URUT in the query. Because URUT is a String column
            ' here, a grid sort on it would compare text, so "10" would come before "9".
            da.Fill(dt)
            GRIDKEUANGAN.DataSource = dt
            GRIDVIEWKEUANGAN.BestFitColumns()
            GRIDVIEWKEUANGAN.ExpandAllGroups()
            ' TutupDB is called on both the success and the error path, pairing every bukaDB in
            ' this method.
            TutupDB()
        Catch ex As Exception
            MsgBox(ex.Message)
            TutupDB()
        End Try
    End Sub
    ''' <summary>
    ''' Loads the LAPORAN rows from form_akses with no kodepengguna filter, so the grid shows the
    ''' same set whichever user is selected.
    ''' </summary>
    Public Sub data_record_LAPORAN()
        Try
            bukaDB()
            Dim da As New MySqlDataAdapter("select MODUL, URUT, SUBMODUL, FORM, LIHAT, TAMBAH, EDIT, HAPUS, REPORT from form_akses where MODUL = 'LAPORAN' order by URUT asc", konek)
            Dim dt As New DataTable()
            dt.Columns.Add("URUT")
            dt.Columns.Add("MODUL")
            dt.Columns.Add("SUBMODUL")
            dt.Columns.Add("FORM")
            dt.Columns.Add("LIHAT", GetType(Boolean))
            dt.Columns.Add("TAMBAH", GetType(Boolean))
            dt.Columns.Add("EDIT", GetType(Boolean))
            dt.Columns.Add("HAPUS", GetType(Boolean))
            dt.Columns.Add("REPORT", GetType(Boolean))
            da.Fill(dt)
            GRIDLAPORAN.DataSource = dt
            GRIDVIEWLAPORAN.BestFitColumns()
            GRIDVIEWLAPORAN.ExpandAllGroups()
            TutupDB()
        Catch ex As Exception
            MsgBox(ex.Message)
            TutupDB()
        End Try
    End Sub
    ''' <summary>
    ''' Same load as data_record_LAPORAN but from tr_form_akses filtered by the selected user.
    ''' Whichever of the two runs last owns GRIDLAPORAN's DataSource.
    ''' </summary>
    Public Sub data_record_LAPORAN_pengguna()
        Try
            bukaDB()
            Dim da As New MySqlDataAdapter("select MODUL, URUT, SUBMODUL, FORM, LIHAT, TAMBAH, EDIT, HAPUS, REPORT from tr_form_akses where kodepengguna = @kodepengguna and MODUL = 'LAPORAN' order by URUT asc", konek)
            da.SelectCommand.Parameters.AddWithValue("@kodepengguna", LPPENGGUNA.GetColumnValue("KodePengguna").ToString)
            Dim dt As New DataTable()
            dt.Columns.Add("URUT")
            dt.Columns.Add("MODUL")
            dt.Columns.Add("SUBMODUL")
            dt.Columns.Add("FORM")
            dt.Columns.Add("LIHAT", GetType(Boolean))
            dt.Columns.Add("TAMBAH", GetType(Boolean))
            dt.Columns.Add("EDIT", GetType(Boolean))
            dt.Columns.Add("HAPUS", GetType(Boolean))
            dt.Columns.Add("REPORT", GetType(Boolean))
            da.Fill(dt)
            GRIDLAPORAN.DataSource = dt
            GRIDVIEWLAPORAN.BestFitColumns()
            GRIDVIEWLAPORAN.ExpandAllGroups()
            TutupDB()
        Catch ex As Exception
            MsgBox(ex.Message)
            TutupDB()
        End Try
    End Sub
    ''' <summary>
    ''' Loads SETUP rows from form_akses without a user filter into GRIDSETUP, replacing any table
    ''' bound there before.
    ''' </summary>
    Public Sub data_record_SETUP()
        Try
            bukaDB()
            Dim da As New MySqlDataAdapter("select MODUL, URUT, SUBMODUL, FORM, LIHAT, TAMBAH, EDIT, HAPUS, REPORT from form_akses where MODUL = 'SETUP' order by URUT asc", konek)
            Dim dt As New DataTable()
            dt.Columns.Add("URUT")
            dt.Columns.Add("MODUL")
            dt.Columns.Add("SUBMODUL")
            dt.Columns.Add("FORM")
            dt.Columns.Add("LIHAT", GetType(Boolean))
            dt.Columns.Add("TAMBAH", GetType(Boolean))
            dt.Columns.Add("EDIT", GetType(Boolean))
            dt.Columns.Add("HAPUS", GetType(Boolean))
            dt.Columns.Add("REPORT", GetType(Boolean))
            da.Fill(dt)
            GRIDSETUP.DataSource = dt
            GRIDVIEWSETUP.BestFitColumns()
            GRIDVIEWSETUP.ExpandAllGroups()
            TutupDB()
        Catch ex As Exception
            MsgBox(ex.Message)
            TutupDB()
        End Try
    End Sub
    ''' <summary>
    ''' Per-user counterpart of data_record_SETUP; it binds to the same GRIDSETUP. An exception from
    ''' the query or the selected-user lookup is shown and the previous binding stays.
    ''' </summary>
    Public Sub data_record_SETUP_pengguna()
        Try
            bukaDB()
            Dim da As New MySqlDataAdapter("select MODUL, URUT, SUBMODUL, FORM, LIHAT, TAMBAH, EDIT, HAPUS, REPORT from tr_form_akses where kodepengguna = @kodepengguna and MODUL = 'SETUP' order by URUT asc", konek)
            da.SelectCommand.Parameters.AddWithValue("@kodepengguna", LPPENGGUNA.GetColumnValue("KodePengguna").ToString)
            Dim dt As New DataTable()
            dt.Columns.Add("URUT")
            dt.Columns.Add("MODUL")
            dt.Columns.Add("SUBMODUL")
            dt.Columns.Add("FORM")
            dt.Columns.Add("LIHAT", GetType(Boolean))
            dt.Columns.Add("TAMBAH", GetType(Boolean))
            dt.Columns.Add("EDIT", GetType(Boolean))
            dt.Columns.Add("HAPUS", GetType(Boolean))
            dt.Columns.Add("REPORT", GetType(Boolean))
            da.Fill(dt)
            GRIDSETUP.DataSource = dt
            GRIDVIEWSETUP.BestFitColumns()
            GRIDVIEWSETUP.ExpandAllGroups()
            TutupDB()
        Catch ex As Exception
            MsgBox(ex.Message)
            TutupDB()
        End Try
    End Sub

    ''' <summary>
    ''' Runs SetupTabModulesUI and isipengguna before any grid is filled. Each LoadModuleData call
    ''' pairs a MODUL key with a grid. The MASTER grid is keyed DATA here, and that is why the
    ''' MASTER save also deletes DATA rows.
    ''' </summary>
    Private Sub FPENGGUNA_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        SetupTabModulesUI()
        isipengguna()
        LoadModuleData("DATA", GRIDMASTER, GRIDVIEWMASTER)
        LoadModuleData("PEMBELIAN", GRIDPEMBELIAN, GRIDVIEWPEMBELIAN)
        LoadModuleData("PENJUALAN", GRIDPENJUALAN, GRIDVIEWPENJUALAN)
        LoadModuleData("MANAJEMEN STOCK", GRIDMANAJEMEN, GRIDVIEWMANAJEMEN)
        LoadModuleData("INTERNAL", GRIDINTERNAL, GRIDVIEWINTERNAL)
        LoadModuleData("PENGIRIMAN", GRIDPENGIRIMAN, GRIDVIEWPENGIRIMAN)
        ' GRIDKEUANGAN is loaded here under AKUNTANSI, while data_record_KEUANGAN_pengguna fills
        ' the same grid filtered on KEUANGAN. Likewise GRIDSETUP gets PENGATURAN here and SETUP in
        ' the data_record methods, so the rows shown depend on which method ran last.
        LoadModuleData("AKUNTANSI", GRIDKEUANGAN, GRIDVIEWKEUANGAN)
        LoadModuleData("LAPORAN", GRIDLAPORAN, GRIDVIEWLAPORAN)
        LoadModuleData("PENGATURAN", GRIDSETUP, GRIDVIEWSETUP)

    End Sub
    ''' <summary>
    ''' Closes the form only when the user answers Yes; any other answer leaves it open.
    ''' </summary>
    Private Sub SimpleButton4_Click(sender As Object, e As EventArgs) Handles SimpleButton4.Click
        If PopupHelper.Show("Yakin keluar dari " & Me.Text & " ?", "Keluar", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Saves MASTER rights in four steps: delete the module row, insert the module row, delete the
    ''' form rows, then insert one form row per grid row. All steps run in one transaction. A
    ''' failing step is shown and ends the save, and closing the connection rolls the earlier steps
    ''' back, so the stored rights stay as they were.
    ''' </summary>
    Public Sub SIMPAN_HAK_AKSES_MASTER()
        If PopupHelper.Show("Yakin simpan hak akses Master?", "Simpan Master", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            ' The empty-grid check runs before bukaDB. A grid with zero data rows therefore never
            ' reaches the deletes and cannot wipe the stored rights.
            If GRIDVIEWMASTER.DataRowCount = 0 Then
                PopupHelper.Show("Item belum dibuat!")
                GRIDVIEWMASTER.Focus()
                Exit Sub
            End If

            Dim tx As MySqlTransaction = Nothing
            Try
                bukaDB()
                ' The transaction starts right after the connection opens, so the first delete is
                ' already inside it.
                tx = sqlConnection.BeginTransaction()
                sqlCommand = New MySqlCommand("delete from modul_akses where kodepengguna = @kodepengguna and MODUL = 'MASTER'", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@kodepengguna", LPPENGGUNA.GetColumnValue("KodePengguna").ToString)
                ' Each statement runs through ExecuteReader, and its reader is closed at once.
                ' MySqlConnection allows only one open reader per connection, so a reader left
                ' open would make the next ExecuteReader on sqlConnection throw.
                sqlReader = sqlCommand.ExecuteReader
                sqlReader.Read()
                sqlReader.Close()
            Catch ex As Exception
                PopupHelper.Show(ex.Message)
                TutupDB()
                Exit Sub
            End Try

            Try
                sqlCommand = New MySqlCommand("insert into modul_akses (kodepengguna, MODUL, LIHAT) values 
                                 (@kodepengguna, @MODUL, @LIHAT)", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@kodepengguna", LPPENGGUNA.GetColumnValue("KodePengguna").ToString)
                sqlCommand.Parameters.AddWithValue("@MODUL", "MASTER")
                ' The module-level view flag comes from the CHAKSESMASTER editor, not from the
                ' grid. Its EditValue is passed as is, so whatever type that editor holds is what
                ' gets written.
                sqlCommand.Parameters.AddWithValue("@LIHAT", CHAKSESMASTER.EditValue)

                sqlReader = sqlCommand.ExecuteReader
                sqlReader.Read()
                sqlReader.Close()
            Catch ex As Exception
                PopupHelper.Show(ex.Message)
                TutupDB()
                Exit Sub
            End Try
            Try
                ' Clears every MASTER form row for this user, including rows stored under the DATA
                ' key the grid is loaded with, so the loop below can rewrite the full set without
                ' duplicates.
                sqlCommand = New MySqlCommand("delete from tr_form_akses where kodepengguna = @kodepengguna and MODUL in ('MASTER', 'DATA')", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@kodepengguna", LPPENGGUNA.GetColumnValue("KodePengguna").ToString)
                sqlReader = sqlCommand.ExecuteReader
                sqlReader.Read()
                sqlReader.Close()
            Catch ex As Exception
                PopupHelper.Show(ex.Message)
                TutupDB()
                Exit Sub
            End Try
            ' The rows share the transaction's connection. A failing row is reported and ends the
            ' save with nothing written.
            Me.Enabled = False
            ' Walks data rows 0 to DataRowCount - 1, the rows in the view's current order. A grid
            ' with 12 rows issues 12 inserts, one per row.
            For i As Integer = 0 To GRIDVIEWMASTER.DataRowCount - 1 Step +1
                ' Pauses 2 ms per row, so 200 rows add about 0.4 s to the save.
                Threading.Thread.Sleep(2)
                Try

                    sqlCommand = New MySqlCommand("insert into tr_form_akses (kodepengguna, MODUL, FORM, TAMBAH, EDIT, HAPUS, REPORT, LIHAT, URUT, SUBMODUL) values 
                                    (@kodepengguna, @MODUL, @FORM, @TAMBAH, @EDIT, @HAPUS, @REPORT, @LIHAT, @URUT, @SUBMODUL)", sqlConnection)
                    sqlCommand.Parameters.AddWithValue("@kodepengguna", LPPENGGUNA.GetColumnValue("KodePengguna").ToString)
                    ' MODUL is taken from the row's own cell, not fixed to 'MASTER'. The delete
                    ' above removes these rows on the next save only when that cell holds
                    ' 'MASTER' or 'DATA'.
                    sqlCommand.Parameters.AddWithValue("@MODUL", GRIDVIEWMASTER.GetRowCellValue(i, "MODUL").ToString)
                    sqlCommand.Parameters.AddWithValue("@FORM", GRIDVIEWMASTER.GetRowCellValue(i, "FORM").ToString)
                    ' Permission cells are passed as raw objects from the grid. With the
                    ' Boolean-typed columns the data_record methods build, each one is True, False
                    ' or DBNull.
                    sqlCommand.Parameters.AddWithValue("@TAMBAH", GRIDVIEWMASTER.GetRowCellValue(i, "TAMBAH"))
                    sqlCommand.Parameters.AddWithValue("@EDIT", GRIDVIEWMASTER.GetRowCellValue(i, "EDIT"))
                    sqlCommand.Parameters.AddWithValue("@HAPUS", GRIDVIEWMASTER.GetRowCellValue(i, "HAPUS"))
                    sqlCommand.Parameters.AddWithValue("@REPORT", GRIDVIEWMASTER.GetRowCellValue(i, "REPORT"))
                    sqlCommand.Parameters.AddWithValue("@LIHAT", GRIDVIEWMASTER.GetRowCellValue(i, "LIHAT"))
                    sqlCommand.Parameters.AddWithValue("@URUT", GRIDVIEWMASTER.GetRowCellValue(i, "URUT"))
                    sqlCommand.Parameters.AddWithValue("@SUBMODUL", GRIDVIEWMASTER.GetRowCellValue(i, "SUBMODUL").ToString)
                    sqlReader = sqlCommand.ExecuteReader
                    sqlReader.Read()
                    sqlReader.Close()
                Catch ex As Exception
                    PopupHelper.Show(ex.Message)
                    TutupDB()
                    ' The form is re-enabled before exiting. The three earlier catches run before
                    ' Me.Enabled = False, so they have nothing to restore.
                    Me.Enabled = True
                    Exit Sub
                End Try
                ' Lets the form repaint between row inserts during a long save.
                Application.DoEvents()
            Next
            ' Commit is reached only when every step and row insert succeeded, because every
            ' failure path exits before this line.
            tx.Commit()
            TutupDB()
            Me.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Runs the same four steps as SIMPAN_HAK_AKSES_MASTER, scoped to PEMBELIAN and taking the
    ''' module flag from CHAKSESPEMBELIAN. Here the form stays enabled while rows are inserted.
    ''' </summary>
    Public Sub SIMPAN_HAK_AKSES_PEMBELIAN()
        If PopupHelper.Show("Yakin simpan hak akses PEMBELIAN?", "Simpan PEMBELIAN", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            ' A grid with no data rows stops the save before any database work, so the stored
            ' PEMBELIAN rights are left as they were.
            If GRIDVIEWPEMBELIAN.DataRowCount = 0 Then
                PopupHelper.Show("Item belum dibuat!")
                GRIDVIEWPEMBELIAN.Focus()
                Exit Sub
            End If

            Dim tx As MySqlTransaction = Nothing
            Try
                bukaDB()
                ' The transaction is begun on sqlConnection after bukaDB. The module-row delete
                ' and insert, the form-row delete and every row insert that follow run on that
                ' same connection.
                tx = sqlConnection.BeginTransaction()
                sqlCommand = New MySqlCommand("delete from modul_akses where kodepengguna = @kodepengguna and MODUL = 'PEMBELIAN'", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@kodepengguna", LPPENGGUNA.GetColumnValue("KodePengguna").ToString)
                sqlReader = sqlCommand.ExecuteReader
                sqlReader.Read()
                sqlReader.Close()
            Catch ex As Exception
                PopupHelper.Show(ex.Message)
                TutupDB()
                Exit Sub
            End Try

            Try
                sqlCommand = New MySqlCommand("insert into modul_akses (kodepengguna, MODUL, LIHAT) values 
                                 (@kodepengguna, @MODUL, @LIHAT)", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@kodepengguna", LPPENGGUNA.GetColumnValue("KodePengguna").ToString)
                sqlCommand.Parameters.AddWithValue("@MODUL", "PEMBELIAN")
                ' The view flag for the whole module is taken from the CHAKSESPEMBELIAN editor's
                ' EditValue, separate from the per-form LIHAT cells in the grid.
                sqlCommand.Parameters.AddWithValue("@LIHAT", CHAKSESPEMBELIAN.EditValue)
                sqlReader = sqlCommand.ExecuteReader
                sqlReader.Read()
                sqlReader.Close()
            Catch ex As Exception
                PopupHelper.Show(ex.Message)
                TutupDB()
                Exit Sub
            End Try
            Try
                ' Only rows with MODUL = 'PEMBELIAN' are cleared. The loop writes each row's own
                ' MODUL cell, so a row holding any other value is not removed by this delete on
                ' the next save.
                sqlCommand = New MySqlCommand("delete from tr_form_akses where kodepengguna = @kodepengguna and MODUL = 'PEMBELIAN'", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@kodepengguna", LPPENGGUNA.GetColumnValue("KodePengguna").ToString)
                sqlReader = sqlCommand.ExecuteReader
                sqlReader.Read()
                sqlReader.Close()
            Catch ex As Exception
                PopupHelper.Show(ex.Message)
                TutupDB()
                Exit Sub
            End Try
            ' One insert per data row in view order, with a 2 ms pause each, so 50 rows add about
            ' 0.1 s.
            For i As Integer = 0 To GRIDVIEWPEMBELIAN.DataRowCount - 1 Step +1
                Threading.Thread.Sleep(2)
                Try

                    sqlCommand = New MySqlCommand("insert into tr_form_akses (kodepengguna, MODUL, FORM, TAMBAH, EDIT, HAPUS, REPORT, LIHAT, URUT, SUBMODUL) values 
                                    (@kodepengguna, @MODUL, @FORM, @TAMBAH, @EDIT, @HAPUS, @REPORT, @LIHAT, @URUT, @SUBMODUL)", sqlConnection)
                    sqlCommand.Parameters.AddWithValue("@kodepengguna", LPPENGGUNA.GetColumnValue("KodePengguna").ToString)
                    ' MODUL, FORM and SUBMODUL are sent as strings. A Nothing cell makes ToString
                    ' throw, which the catch below reports before ending the save.
                    sqlCommand.Parameters.AddWithValue("@MODUL", GRIDVIEWPEMBELIAN.GetRowCellValue(i, "MODUL").ToString)
                    sqlCommand.Parameters.AddWithValue("@FORM", GRIDVIEWPEMBELIAN.GetRowCellValue(i, "FORM").ToString)
                    sqlCommand.Parameters.AddWithValue("@TAMBAH", GRIDVIEWPEMBELIAN.GetRowCellValue(i, "TAMBAH"))
                    sqlCommand.Parameters.AddWithValue("@EDIT", GRIDVIEWPEMBELIAN.GetRowCellValue(i, "EDIT"))
                    sqlCommand.Parameters.AddWithValue("@HAPUS", GRIDVIEWPEMBELIAN.GetRowCellValue(i, "HAPUS"))
                    sqlCommand.Parameters.AddWithValue("@REPORT", GRIDVIEWPEMBELIAN.GetRowCellValue(i, "REPORT"))
                    sqlCommand.Parameters.AddWithValue("@LIHAT", GRIDVIEWPEMBELIAN.GetRowCellValue(i, "LIHAT"))
                    sqlCommand.Parameters.AddWithValue("@URUT", GRIDVIEWPEMBELIAN.GetRowCellValue(i, "URUT"))
                    sqlCommand.Parameters.AddWithValue("@SUBMODUL", GRIDVIEWPEMBELIAN.GetRowCellValue(i, "SUBMODUL").ToString)
                    sqlReader = sqlCommand.ExecuteReader
                    sqlReader.Read()
                    sqlReader.Close()
                Catch ex As Exception
                    ' A failing row is shown, the connection is closed and the save ends without
                    ' reaching Commit.
                    PopupHelper.Show(ex.Message)
                    TutupDB()
                    Exit Sub
                End Try
                ' Processes pending window messages between inserts so the form can repaint.
                ' Because the form is not disabled here, input such as clicks is also processed
                ' during the save.
                Application.DoEvents()
            Next
            ' Commit runs only after the loop finishes every row, and TutupDB then closes the
            ' connection.
            tx.Commit()
            TutupDB()
        End If
    End Sub

End Class
