' Saves and clears one user's access rights, stored as one modul_akses row per module with a LIHAT
' flag and as tr_form_akses rows with per-form flags. The user key always comes from the
' KodePengguna column of the LPPENGGUNA lookup, and every query shares the sqlConnection,
' sqlCommand and sqlReader fields between bukaDB and TutupDB. The SETUP and TUTUPBUKU routines
' replace rows by deleting and then inserting inside one transaction. The save button passes nine
' modules to SaveModuleAccess, the load button fills the same nine grids, and the delete button
' clears both tables before reloading them. Each module's checkbox enables or disables its grid.
Imports MySql.Data.MySqlClient
Imports System.Threading
Imports DevExpress.XtraEditors

Partial Public Class FHAKAKSES
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Asks for confirmation and then replaces the selected user's SETUP rights. The deletes match
    ''' the literal MODUL = 'SETUP', but each inserted tr_form_akses row takes MODUL from its grid
    ''' cell, so the next save replaces only rows whose cell holds SETUP.
    ''' </summary>
    Sub SIMPAN_HAK_AKSES_SETUP()
        Dim msgResult As DialogResult = PopupHelper.Show("Yakin simpan hak akses SETUP?", "Simpan SETUP", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        If msgResult = DialogResult.Yes Then
            ' This check runs before the connection opens, so an empty grid leaves both tables
            ' untouched.
            If GRIDVIEWSETUP.DataRowCount = 0 Then
                PopupHelper.Show("Item belum dibuat!")
                GRIDVIEWSETUP.Focus()
                Exit Sub
            End If

            ' Each step has its own Try, and all run in one transaction on one connection. A
            ' failure is shown and ends the save, and closing the connection undoes the earlier
            ' steps.
            Dim tx As MySqlTransaction = Nothing
            Try
                bukaDB()
                ' BeginTransaction needs an open connection, which is why bukaDB comes first.
                tx = sqlConnection.BeginTransaction()
                sqlCommand = New MySqlCommand("delete from modul_akses where kodepengguna = @kodepengguna and MODUL = 'SETUP'", sqlConnection)
                ' If the lookup returns Nothing, ToString throws and the Catch shows the message
                ' before anything is deleted.
                sqlCommand.Parameters.AddWithValue("@kodepengguna", LPPENGGUNA.GetColumnValue("KodePengguna").ToString())
                ' The statement returns no rows, so Read finds nothing. Close frees the shared
                ' connection for the next command, because a MySQL connection allows only one open
                ' reader.
                sqlReader = sqlCommand.ExecuteReader
                sqlReader.Read()
                sqlReader.Close()
            Catch ex As Exception
                PopupHelper.Show(ex.Message)
                TutupDB()
                Exit Sub
            Finally
            End Try

            Try
                sqlCommand = New MySqlCommand("insert into modul_akses (kodepengguna, MODUL, LIHAT) values 
                                 (@kodepengguna, @MODUL, @LIHAT)", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@kodepengguna", LPPENGGUNA.GetColumnValue("KodePengguna").ToString())
                sqlCommand.Parameters.AddWithValue("@MODUL", "SETUP")
                ' The module-level row stores only LIHAT, which is taken from the checkbox's
                ' EditValue, so whether the module is visible follows that checkbox.
                sqlCommand.Parameters.AddWithValue("@LIHAT", CHAKSESSETUP.EditValue)
                sqlReader = sqlCommand.ExecuteReader
                sqlReader.Read()
                sqlReader.Close()
            Catch ex As Exception
                PopupHelper.Show(ex.Message)
                TutupDB()
                Exit Sub
            Finally
            End Try

            Try
                ' All SETUP form rows are cleared before the loop, so a row removed from the grid
                ' is also gone from the table after a commit.
                sqlCommand = New MySqlCommand("delete from tr_form_akses where kodepengguna = @kodepengguna and MODUL = 'SETUP'", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@kodepengguna", LPPENGGUNA.GetColumnValue("KodePengguna").ToString())
                sqlReader = sqlCommand.ExecuteReader
                sqlReader.Read()
                sqlReader.Close()
            Catch ex As Exception
                PopupHelper.Show(ex.Message)
                TutupDB()
                Exit Sub
            Finally
            End Try

            ' One insert per grid row. A row that fails is shown and ends the save, so
            ' tr_form_akses keeps the rows it held before.
            For a = 0 To GRIDVIEWSETUP.DataRowCount - 1
                ' This waits about 2 ms per row, so a grid of 50 rows adds roughly 100 ms to the
                ' save.
                Thread.Sleep(2)
                Try
                    sqlCommand = New MySqlCommand("insert into tr_form_akses (kodepengguna, MODUL, FORM, TAMBAH, EDIT, HAPUS, REPORT, LIHAT, URUT, SUBMODUL) values 
                                    (@kodepengguna, @MODUL, @FORM, @TAMBAH, @EDIT, @HAPUS, @REPORT, @LIHAT, @URUT, @SUBMODUL)", sqlConnection)
                    ' The user key is read again for each row, from the lookup's current
                    ' selection.
                    sqlCommand.Parameters.AddWithValue("@kodepengguna", LPPENGGUNA.GetColumnValue("KodePengguna").ToString())
                    ' A Nothing cell in MODUL, FORM or SUBMODUL makes ToString throw, and the save
                    ' ends with a message. The flag columns and URUT are passed without
                    ' conversion.
                    sqlCommand.Parameters.AddWithValue("@MODUL", GRIDVIEWSETUP.GetRowCellValue(a, "MODUL").ToString())
                    sqlCommand.Parameters.AddWithValue("@FORM", GRIDVIEWSETUP.GetRowCellValue(a, "FORM").ToString())
                    sqlCommand.Parameters.AddWithValue("@TAMBAH", GRIDVIEWSETUP.GetRowCellValue(a, "TAMBAH"))
                    sqlCommand.Parameters.AddWithValue("@EDIT", GRIDVIEWSETUP.GetRowCellValue(a, "EDIT"))
                    sqlCommand.Parameters.AddWithValue("@HAPUS", GRIDVIEWSETUP.GetRowCellValue(a, "HAPUS"))
                    sqlCommand.Parameters.AddWithValue("@REPORT", GRIDVIEWSETUP.GetRowCellValue(a, "REPORT"))
                    sqlCommand.Parameters.AddWithValue("@LIHAT", GRIDVIEWSETUP.GetRowCellValue(a, "LIHAT"))
                    sqlCommand.Parameters.AddWithValue("@URUT", GRIDVIEWSETUP.GetRowCellValue(a, "URUT"))
                    sqlCommand.Parameters.AddWithValue("@SUBMODUL", GRIDVIEWSETUP.GetRowCellValue(a, "SUBMODUL").ToString())
                    sqlReader = sqlCommand.ExecuteReader
                    sqlReader.Read()
                    sqlReader.Close()
                Catch ex As Exception
                    PopupHelper.Show(ex.Message)
                    TutupDB()
                    Exit Sub
                Finally
                End Try
                ' DoEvents lets the form handle pending messages between inserts, so clicks made
                ' during a long save are processed here, in the middle of the loop.
                Application.DoEvents()
            Next
            ' The commit is reached only after every row has been inserted. Any earlier Exit Sub
            ' skips it.
            tx.Commit()
            TutupDB()
        End If
    End Sub

    ''' <summary>
    ''' Follows the same confirm, delete, insert and commit order as SETUP. LIHAT comes from
    ''' CHAKSESTUTUPBUKU, the checkbox that also sets GRIDINTERNAL's enabled state.
    ''' </summary>
    Sub SIMPAN_HAK_AKSES_TUTUPBUKU()
        Dim msgResult As DialogResult = PopupHelper.Show("Yakin simpan hak akses TUTUPBUKU?", "Simpan TUTUPBUKU", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        If msgResult = DialogResult.Yes Then
            ' This module has no form grid and no empty check. Only its modul_akses row is
            ' replaced, with the delete and the insert in one transaction.
            Dim tx As MySqlTransaction = Nothing
            Try
                bukaDB()
                tx = sqlConnection.BeginTransaction()
                sqlCommand = New MySqlCommand("delete from modul_akses where kodepengguna = @kodepengguna and MODUL = 'TUTUPBUKU'", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@kodepengguna", LPPENGGUNA.GetColumnValue("KodePengguna").ToString())
                sqlReader = sqlCommand.ExecuteReader
                sqlReader.Read()
                sqlReader.Close()
            Catch ex As Exception
                PopupHelper.Show(ex.Message)
                TutupDB()
                Exit Sub
            Finally
            End Try

            Try
                sqlCommand = New MySqlCommand("insert into modul_akses (kodepengguna, MODUL, LIHAT) values 
                                 (@kodepengguna, @MODUL, @LIHAT)", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@kodepengguna", LPPENGGUNA.GetColumnValue("KodePengguna").ToString())
                sqlCommand.Parameters.AddWithValue("@MODUL", "TUTUPBUKU")
                sqlCommand.Parameters.AddWithValue("@LIHAT", CHAKSESTUTUPBUKU.EditValue)
                sqlReader = sqlCommand.ExecuteReader
                sqlReader.Read()
                sqlReader.Close()
            Catch ex As Exception
                PopupHelper.Show(ex.Message)
                TutupDB()
                Exit Sub
            Finally
            End Try
            tx.Commit()
            TutupDB()
        End If
    End Sub

    ''' <summary>
    ''' Saves the nine modules in a fixed order, each with its checkbox and grid. The names pair
    ''' DATA with the MASTER controls, AKUNTANSI with KEUANGAN, PENGATURAN with SETUP and INTERNAL
    ''' with CHAKSESTUTUPBUKU. No result is checked, so the menu refresh and Close always follow.
    ''' </summary>
    Private Sub SimpleButton2_Click(sender As Object, e As EventArgs) Handles SimpleButton2.Click
        SaveModuleAccess("DATA", CHAKSESMASTER, GRIDVIEWMASTER)
        SaveModuleAccess("PEMBELIAN", CHAKSESPEMBELIAN, GRIDVIEWPEMBELIAN)
        SaveModuleAccess("PENJUALAN", CHAKSESPENJUALAN, GRIDVIEWPENJUALAN)
        SaveModuleAccess("MANAJEMEN STOCK", CHAKSESMANAJEMEN, GRIDVIEWMANAJEMEN)
        SaveModuleAccess("INTERNAL", CHAKSESTUTUPBUKU, GRIDVIEWINTERNAL)
        SaveModuleAccess("PENGIRIMAN", CHAKSESPENGIRIMAN, GRIDVIEWPENGIRIMAN)
        SaveModuleAccess("AKUNTANSI", CHAKSESKEUANGAN, GRIDVIEWKEUANGAN)
        SaveModuleAccess("LAPORAN", CHAKSESLAPORAN, GRIDVIEWLAPORAN)
        SaveModuleAccess("PENGATURAN", CHAKSESSETUP, GRIDVIEWSETUP)
        RefreshMainMenuIfCurrentUser()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Unchecking the box leaves the grid's rows in place but makes them uneditable. Checking it
    ''' enables the grid again.
    ''' </summary>
    Private Sub CHAKESMASTER_CheckedChanged(sender As Object, e As EventArgs) Handles CHAKSESMASTER.CheckedChanged
        If CHAKSESMASTER.Checked = True Then
            GRIDMASTER.Enabled = True
        Else
            GRIDMASTER.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Runs CEK_CH_USER first and then fills the nine grids, using the same module names and grids
    ''' as the save button, so each grid is saved under the name it was loaded with.
    ''' </summary>
    Private Sub SimpleButton3_Click(sender As Object, e As EventArgs) Handles SimpleButton3.Click
        CEK_CH_USER()
        LoadModuleDataPengguna("DATA", GRIDMASTER, GRIDVIEWMASTER)
        LoadModuleDataPengguna("PEMBELIAN", GRIDPEMBELIAN, GRIDVIEWPEMBELIAN)
        LoadModuleDataPengguna("PENJUALAN", GRIDPENJUALAN, GRIDVIEWPENJUALAN)
        LoadModuleDataPengguna("MANAJEMEN STOCK", GRIDMANAJEMEN, GRIDVIEWMANAJEMEN)
        LoadModuleDataPengguna("INTERNAL", GRIDINTERNAL, GRIDVIEWINTERNAL)
        LoadModuleDataPengguna("PENGIRIMAN", GRIDPENGIRIMAN, GRIDVIEWPENGIRIMAN)
        LoadModuleDataPengguna("AKUNTANSI", GRIDKEUANGAN, GRIDVIEWKEUANGAN)
        LoadModuleDataPengguna("LAPORAN", GRIDLAPORAN, GRIDVIEWLAPORAN)
        LoadModuleDataPengguna("PENGATURAN", GRIDSETUP, GRIDVIEWSETUP)
    End Sub

    ''' <summary>
    ''' Same pattern as the MASTER handler, for the PEMBELIAN grid.
    ''' </summary>
    Private Sub CHPEMBELIAN_CheckedChanged(sender As Object, e As EventArgs) Handles CHAKSESPEMBELIAN.CheckedChanged
        If CHAKSESPEMBELIAN.Checked = True Then
            GRIDPEMBELIAN.Enabled = True
        Else
            GRIDPEMBELIAN.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Same pattern, for the PENJUALAN grid.
    ''' </summary>
    Private Sub CHPENJUALAN_CheckedChanged(sender As Object, e As EventArgs) Handles CHAKSESPENJUALAN.CheckedChanged
        If CHAKSESPENJUALAN.Checked = True Then
            GRIDPENJUALAN.Enabled = True
        Else
            GRIDPENJUALAN.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Same pattern, for the MANAJEMEN grid.
    ''' </summary>
    Private Sub CHMANAJEMEN_CheckedChanged(sender As Object, e As EventArgs) Handles CHAKSESMANAJEMEN.CheckedChanged
        If CHAKSESMANAJEMEN.Checked = True Then
            GRIDMANAJEMEN.Enabled = True
        Else
            GRIDMANAJEMEN.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Same pattern, for the KEUANGAN grid, which loads and saves under the AKUNTANSI name.
    ''' </summary>
    Private Sub CHKEUANGAN_CheckedChanged(sender As Object, e As EventArgs) Handles CHAKSESKEUANGAN.CheckedChanged
        If CHAKSESKEUANGAN.Checked = True Then
            GRIDKEUANGAN.Enabled = True
        Else
            GRIDKEUANGAN.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Same pattern, for the LAPORAN grid.
    ''' </summary>
    Private Sub CHLAPORAN_CheckedChanged(sender As Object, e As EventArgs) Handles CHAKSESLAPORAN.CheckedChanged
        If CHAKSESLAPORAN.Checked = True Then
            GRIDLAPORAN.Enabled = True
        Else
            GRIDLAPORAN.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Same pattern, for the SETUP grid, which loads and saves under the PENGATURAN name.
    ''' </summary>
    Private Sub CHSETUP_CheckedChanged(sender As Object, e As EventArgs) Handles CHAKSESSETUP.CheckedChanged
        If CHAKSESSETUP.Checked = True Then
            GRIDSETUP.Enabled = True
        Else
            GRIDSETUP.Enabled = False
        End If
    End Sub

    Private Sub CHTUTUPBUKU_CheckedChanged(sender As Object, e As EventArgs) Handles CHAKSESTUTUPBUKU.CheckedChanged
        ' The Nothing check keeps the handler from throwing if the event fires while GRIDINTERNAL
        ' is not yet assigned. The enabled state is copied directly from Checked.
        If Not GRIDINTERNAL Is Nothing Then
            GRIDINTERNAL.Enabled = CHAKSESTUTUPBUKU.Checked
        End If
    End Sub

    ''' <summary>
    ''' CheckedChanged of CHAKSESPENGIRIMAN, which is created and wired in code (FHAKAKSES.vb).
    ''' </summary>
    Private Sub CHPENGIRIMAN_CheckedChanged()
        ' Does the same as UpdateGridPengirimanEnabled: the grid's enabled state follows the
        ' checkbox, with a Nothing guard.
        If Not GRIDPENGIRIMAN Is Nothing Then
            GRIDPENGIRIMAN.Enabled = CHAKSESPENGIRIMAN.Checked
        End If
    End Sub

    ''' <summary>
    ''' Clears all of the user's rights from both tables. Each delete opens and closes its own
    ''' connection outside any transaction, so the two deletes succeed or fail separately.
    ''' </summary>
    Private Sub SimpleButton1_Click(sender As Object, e As EventArgs) Handles SimpleButton1.Click
        Dim msgResult As DialogResult = PopupHelper.Show("Yakin hapus hak akses " & LPPENGGUNA.Text & " ?", "HAPUS HAK AKSES", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        If msgResult = DialogResult.Yes Then
            Try
                bukaDB()
                ' There is no MODUL filter here, so every module row for the user is removed,
                ' including SETUP and TUTUPBUKU.
                sqlCommand = New MySqlCommand("delete from modul_akses where kodepengguna = @kodepengguna", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@kodepengguna", LPPENGGUNA.GetColumnValue("KodePengguna").ToString())
                sqlReader = sqlCommand.ExecuteReader
                sqlReader.Read()
                TutupDB()
            Catch ex As Exception
                PopupHelper.Show(ex.Message)
                TutupDB()
            Finally
            End Try

            ' This block runs even if the first delete failed, because that Catch shows the error
            ' without leaving the Sub.
            Try
                bukaDB()
                sqlCommand = New MySqlCommand("delete from tr_form_akses where kodepengguna = @kodepengguna", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@kodepengguna", LPPENGGUNA.GetColumnValue("KodePengguna").ToString())
                sqlReader = sqlCommand.ExecuteReader
                sqlReader.Read()
                TutupDB()
            Catch ex As Exception
                PopupHelper.Show(ex.Message)
                TutupDB()
            Finally
            End Try

            ' The grids are reloaded with LoadModuleData, not with the LoadModuleDataPengguna call
            ' the load button uses. The menu refresh follows the reload.
            LoadModuleData("DATA", GRIDMASTER, GRIDVIEWMASTER)
            LoadModuleData("PEMBELIAN", GRIDPEMBELIAN, GRIDVIEWPEMBELIAN)
            LoadModuleData("PENJUALAN", GRIDPENJUALAN, GRIDVIEWPENJUALAN)
            LoadModuleData("MANAJEMEN STOCK", GRIDMANAJEMEN, GRIDVIEWMANAJEMEN)
            LoadModuleData("INTERNAL", GRIDINTERNAL, GRIDVIEWINTERNAL)
            LoadModuleData("PENGIRIMAN", GRIDPENGIRIMAN, GRIDVIEWPENGIRIMAN)
            LoadModuleData("AKUNTANSI", GRIDKEUANGAN, GRIDVIEWKEUANGAN)
            LoadModuleData("LAPORAN", GRIDLAPORAN, GRIDVIEWLAPORAN)
            LoadModuleData("PENGATURAN", GRIDSETUP, GRIDVIEWSETUP)
            RefreshMainMenuIfCurrentUser()
        End If
    End Sub

    ''' <summary>
    ''' Sets GRIDPENGIRIMAN's enabled state from CHAKSESPENGIRIMAN. It does nothing while the grid
    ''' is Nothing.
    ''' </summary>
    Private Sub UpdateGridPengirimanEnabled()
        If Not GRIDPENGIRIMAN Is Nothing Then
            GRIDPENGIRIMAN.Enabled = CHAKSESPENGIRIMAN.Checked
        End If
    End Sub
End Class
