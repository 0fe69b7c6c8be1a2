' Reads and writes a user's access rights per module and per form, moving them between MySQL
' tables and DevExpress grids and check boxes. Template rows come from form_akses, a user's saved
' form rights from tr_form_akses, and a module-level view flag from modul_akses. Every per-user
' query filters on KodePengguna from the row selected in LPPENGGUNA, which isipengguna fills.
' Loaders declare a DataTable's columns, fill it and bind it to a grid, and SaveModuleAccess does
' the reverse, replacing the user's stored rows for one module with the grid's rows. Database
' methods open with bukaDB and close with TutupDB on a shared connection.
Imports MySql.Data.MySqlClient
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid

Partial Public Class FHAKAKSES
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' May be Nothing, so CEK_CH_USER sets it only after checking that it is not.
    ''' </summary>
    Private CHAKSESPENGIRIMAN As DevExpress.XtraEditors.CheckEdit

    ''' <summary>
    ''' Turns a grid cell into a Boolean for saving. A missing view, a Nothing cell and DBNull all
    ''' give False, so an unticked check box is stored as 0 rather than NULL. Other values go
    ''' through Convert.ToBoolean: 1 gives True and 0 gives False. Text that is not a Boolean
    ''' throws, and that lands in the save loop's catch.
    ''' </summary>
    Private Function GetCellBoolValue(view As GridView, rowHandle As Integer, fieldName As String) As Boolean
        If view Is Nothing Then
            Return False
        End If

        Dim cellValue As Object = view.GetRowCellValue(rowHandle, fieldName)
        If cellValue Is Nothing OrElse cellValue Is DBNull.Value Then
            Return False
        End If

        Return Convert.ToBoolean(cellValue)
    End Function

    ''' <summary>
    ''' Loads a module's template rows from form_akses for all users, with no user filter, into the
    ''' given grid. On any failure the popup shows the error and grid.DataSource is never
    ''' reassigned, so the grid keeps what it showed before. Finally closes the connection on both
    ''' paths.
    ''' </summary>
    Private Sub LoadModuleData(moduleName As String, grid As GridControl, view As GridView)
        Try
            bukaDB()
            Dim cmd As New MySqlCommand
            cmd.Connection = sqlConnection
            ' The match is against upper(trim(MODUL)), so case and surrounding spaces in the
            ' stored column do not matter. The listed names must already be in that trimmed
            ' upper-case form to match.
            Dim legacyModuleNames As List(Of String) = GetLegacyModuleNames(moduleName)
            ' Receives cmd, so the list is built against this same command before its CommandText
            ' is set. Only the returned text is joined into the SQL below.
            Dim moduleInClause As String = BuildModuleInClause("modul", legacyModuleNames, cmd)
            cmd.CommandText = "select MODUL, URUT, SUBMODUL, FORM, LIHAT, TAMBAH, EDIT, HAPUS, REPORT from form_akses where upper(trim(MODUL)) in (" & moduleInClause & ") order by URUT asc"
            Dim da As New MySqlDataAdapter(cmd)
            Dim dt As New DataTable
            ' Fill reuses existing columns with matching names, so these fixed types and this
            ' column order hold instead of the reader's. URUT as Integer sorts numerically in the
            ' grid, and the permission columns are Boolean.
            dt.Columns.Add("URUT", GetType(Integer))
            dt.Columns.Add("MODUL")
            dt.Columns.Add("SUBMODUL")
            dt.Columns.Add("FORM")
            dt.Columns.Add("LIHAT", GetType(Boolean))
            dt.Columns.Add("TAMBAH", GetType(Boolean))
            dt.Columns.Add("EDIT", GetType(Boolean))
            dt.Columns.Add("HAPUS", GetType(Boolean))
            dt.Columns.Add("REPORT", GetType(Boolean))
            da.Fill(dt)
            ' Both steps run on the filled table before binding, so the grid only ever shows their
            ' result.
            NormalizeAkuntansiDisplayNames(moduleName, dt)
            ApplySpecialPermissionVisibility(dt)
            grid.DataSource = dt
            ' Layout calls follow binding, because the view's columns come from the bound table.
            view.BestFitColumns()
            view.ExpandAllGroups()
            ConfigureView(view)
        Catch ex As Exception
            PopupHelper.Show(ex.Message)
        Finally
            TutupDB()
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as LoadModuleData, but it reads the selected user's saved rows from tr_form_akses.
    ''' A user with nothing saved gets an empty grid, which SaveModuleAccess then refuses.
    ''' </summary>
    Private Sub LoadModuleDataPengguna(moduleName As String, grid As GridControl, view As GridView)
        Try
            bukaDB()
            Dim cmd As New MySqlCommand
            cmd.Connection = sqlConnection
            ' Added before BuildModuleInClause, so the command carries both the user parameter and
            ' the module list.
            cmd.Parameters.AddWithValue("@kodepengguna", LPPENGGUNA.GetColumnValue("KodePengguna").ToString())
            Dim legacyModuleNames As List(Of String) = GetLegacyModuleNames(moduleName)
            Dim moduleInClause As String = BuildModuleInClause("modul", legacyModuleNames, cmd)
            cmd.CommandText = "select MODUL, URUT, SUBMODUL, FORM, LIHAT, TAMBAH, EDIT, HAPUS, REPORT from tr_form_akses where kodepengguna = @kodepengguna and upper(trim(MODUL)) in (" & moduleInClause & ") order by URUT asc"
            Dim da As New MySqlDataAdapter(cmd)
            Dim dt As New DataTable
            dt.Columns.Add("URUT", GetType(Integer))
            dt.Columns.Add("MODUL")
            dt.Columns.Add("SUBMODUL")
            dt.Columns.Add("FORM")
            dt.Columns.Add("LIHAT", GetType(Boolean))
            dt.Columns.Add("TAMBAH", GetType(Boolean))
            dt.Columns.Add("EDIT", GetType(Boolean))
            dt.Columns.Add("HAPUS", GetType(Boolean))
            dt.Columns.Add("REPORT", GetType(Boolean))
            da.Fill(dt)
            NormalizeAkuntansiDisplayNames(moduleName, dt)
            ApplySpecialPermissionVisibility(dt)
            grid.DataSource = dt
            view.BestFitColumns()
            view.ExpandAllGroups()
            ConfigureView(view)
        Catch ex As Exception
            PopupHelper.Show(ex.Message)
        Finally
            TutupDB()
        End Try
    End Sub

    ''' <summary>
    ''' Tells whether the selected user may see a module. MAX(IFNULL(LIHAT,0)) over every matching
    ''' row is 1 if any row has LIHAT set. For example, rows with LIHAT 0, NULL and 1 give 1, which
    ''' is True. With no matching rows MAX yields NULL, which leaves result False. An error shows a
    ''' popup and also returns False.
    ''' </summary>
    Private Function GetModuleLihat(moduleName As String) As Boolean
        Dim result As Boolean = False
        Try
            bukaDB()
            Using cmd As New MySqlCommand
                cmd.Connection = sqlConnection
                cmd.Parameters.AddWithValue("@kodepengguna", LPPENGGUNA.GetColumnValue("KodePengguna").ToString())
                Dim legacyModuleNames As List(Of String) = GetLegacyModuleNames(moduleName)
                Dim moduleInClause As String = BuildModuleInClause("modul", legacyModuleNames, cmd)
                cmd.CommandText = "select MAX(IFNULL(LIHAT,0)) from modul_akses where kodepengguna = @kodepengguna and upper(trim(MODUL)) in (" & moduleInClause & ")"
                ' ExecuteScalar returns the first column of the first row, here the single
                ' aggregate.
                Dim value As Object = cmd.ExecuteScalar()
                If value IsNot Nothing AndAlso value IsNot DBNull.Value Then
                    result = Convert.ToBoolean(value)
                End If
            End Using
        Catch ex As Exception
            PopupHelper.Show(ex.Message)
        Finally
            TutupDB()
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Order matters: confirm first, then refuse an empty grid, then replace the module row in
    ''' modul_akses, then replace every form row in tr_form_akses. All steps run in one transaction
    ''' on one connection. A failing step shows its message and ends the save, and TutupDB closes
    ''' the connection, which rolls the earlier steps back, so the stored rights stay as they were.
    ''' </summary>
    Private Sub SaveModuleAccess(moduleName As String, aksesCheck As CheckEdit, view As GridView)
        ' Any answer but Yes, including closing the box, returns before any database work.
        If PopupHelper.Show("Yakin simpan hak akses " & moduleName & "?", "Simpan " & moduleName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then
            Return
        End If

        ' Checked before bukaDB, so an empty grid never opens a connection or a transaction.
        If view Is Nothing OrElse view.DataRowCount = 0 Then
            PopupHelper.Show("Item belum dibuat!")
            Return
        End If

        ' Declared outside the Try so the commit at the end of the method can reach it.
        Dim tx As MySqlTransaction = Nothing
        Try
            bukaDB()
            ' The connection stays open across the following Try blocks. Only a failure path or
            ' the end of the method calls TutupDB.
            tx = sqlConnection.BeginTransaction()
            Using cmd As New MySqlCommand
                cmd.Connection = sqlConnection
                ' Parameters belong to one command, so each new command below adds @kodepengguna
                ' again.
                cmd.Parameters.AddWithValue("@kodepengguna", LPPENGGUNA.GetColumnValue("KodePengguna").ToString())
                Dim moduleInClause As String = BuildModuleInClause("modul", GetLegacyModuleNames(moduleName), cmd)
                ' Deletes rows under every name in the legacy list, while the insert below writes
                ' moduleName alone. After a save, the module's row exists only under that name.
                cmd.CommandText = "delete from modul_akses where kodepengguna = @kodepengguna and upper(trim(MODUL)) in (" & moduleInClause & ")"
                cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            PopupHelper.Show(ex.Message)
            TutupDB()
            Return
        End Try

        Try
            Using cmd As New MySqlCommand("insert into modul_akses (kodepengguna, MODUL, LIHAT) values (@kodepengguna, @MODUL, @LIHAT)", sqlConnection)
                cmd.Parameters.AddWithValue("@kodepengguna", LPPENGGUNA.GetColumnValue("KodePengguna").ToString())
                cmd.Parameters.AddWithValue("@MODUL", moduleName)
                ' The module's LIHAT comes from the check box, not from the form rows, and
                ' GetModuleLihat later reads back this stored value.
                cmd.Parameters.AddWithValue("@LIHAT", aksesCheck.EditValue)
                cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            PopupHelper.Show(ex.Message)
            TutupDB()
            Return
        End Try

        Try
            ' Deletes the same rows that the loaders match through GetLegacyModuleNames, with
            ' trimming and upper-casing.
            Using cmd As New MySqlCommand
                cmd.Connection = sqlConnection
                cmd.Parameters.AddWithValue("@kodepengguna", LPPENGGUNA.GetColumnValue("KodePengguna").ToString())
                ' Uses the same legacy list as the modul_akses delete, so both tables are cleared
                ' under the same names.
                Dim moduleInClause As String = BuildModuleInClause("modul", GetLegacyModuleNames(moduleName), cmd)
                cmd.CommandText = "delete from tr_form_akses where kodepengguna = @kodepengguna and upper(trim(MODUL)) in (" & moduleInClause & ")"
                cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            PopupHelper.Show(ex.Message)
            TutupDB()
            Return
        End Try

        ' Disabled only after all deletes succeed. The earlier failure exits return before this
        ' point and have nothing to restore.
        Me.Enabled = False
        ' Row handles 0 to DataRowCount-1 are the view's data rows in its current order. Group
        ' rows are not counted.
        For i As Integer = 0 To view.DataRowCount - 1
            ' DoEvents after each row lets the form repaint during a long save. The form is
            ' disabled meanwhile, so no click can re-enter the save or change the user.
            Threading.Thread.Sleep(2)
            Try
                Using cmd As New MySqlCommand("insert into tr_form_akses (kodepengguna, MODUL, FORM, TAMBAH, EDIT, HAPUS, REPORT, LIHAT, URUT, SUBMODUL) values (@kodepengguna, @MODUL, @FORM, @TAMBAH, @EDIT, @HAPUS, @REPORT, @LIHAT, @URUT, @SUBMODUL)", sqlConnection)
                    ' A row whose FORM or SUBMODUL cell is Nothing throws on ToString. The catch
                    ' below shows the message and ends the save, so nothing of it is stored.
                    Dim formName As String = NormalizeFormNameForSave(moduleName, view.GetRowCellValue(i, "FORM").ToString)
                    cmd.Parameters.AddWithValue("@kodepengguna", LPPENGGUNA.GetColumnValue("KodePengguna").ToString())
                    ' Every row is written under moduleName, not under its own MODUL cell, so rows
                    ' loaded under a legacy name are saved under the current one.
                    cmd.Parameters.AddWithValue("@MODUL", moduleName)
                    cmd.Parameters.AddWithValue("@FORM", formName)
                    cmd.Parameters.AddWithValue("@TAMBAH", GetCellBoolValue(view, i, "TAMBAH"))
                    cmd.Parameters.AddWithValue("@EDIT", GetCellBoolValue(view, i, "EDIT"))
                    cmd.Parameters.AddWithValue("@HAPUS", GetCellBoolValue(view, i, "HAPUS"))
                    cmd.Parameters.AddWithValue("@REPORT", GetCellBoolValue(view, i, "REPORT"))
                    cmd.Parameters.AddWithValue("@LIHAT", GetCellBoolValue(view, i, "LIHAT"))
                    ' URUT keeps the loaded order number, so a later load with order by URUT shows
                    ' the rows in the same order.
                    cmd.Parameters.AddWithValue("@URUT", view.GetRowCellValue(i, "URUT"))
                    cmd.Parameters.AddWithValue("@SUBMODUL", view.GetRowCellValue(i, "SUBMODUL").ToString)
                    cmd.ExecuteNonQuery()
                End Using
            Catch ex As Exception
                PopupHelper.Show(ex.Message)
                TutupDB()
                ' This is the only failure exit taken after the form was disabled, so the form
                ' must be re-enabled here.
                Me.Enabled = True
                Return
            End Try
            Application.DoEvents()
        Next
        ' Reached only after every row has been inserted. The commit then makes all four steps
        ' permanent together.
        tx.Commit()
        TutupDB()
        Me.Enabled = True
    End Sub

    ''' <summary>
    ''' Fills LPPENGGUNA with users whose DLT is 0, ordered by code. Every per-user loader and the
    ''' save read KodePengguna from the selected row.
    ''' </summary>
    Sub isipengguna()
        Dim dt As New DataTable
        Try
            bukaDB()
            ds = New DataSet
            ' The aliases fix the column names, and GetColumnValue("KodePengguna") in the other
            ' methods depends on that exact name.
            tabel = "select kodepengguna as KodePengguna, namapengguna as NamaPengguna, hakakses as HakAkses from mspengguna where DLT = 0 order by kodepengguna Asc"
            Using da As New MySqlDataAdapter(tabel, sqlConnection)
                da.Fill(dt)
            End Using
            With LPPENGGUNA
                .Properties.DataSource = Nothing
                .Properties.DataSource = dt
                ' Column 0 (KodePengguna) is the value and column 1 (NamaPengguna) is shown.
                ' AutoSearchColumnIndex 1 makes typing search by name.
                .Properties.ValueMember = dt.Columns(0).ColumnName
                .Properties.DisplayMember = dt.Columns(1).ColumnName
                .Properties.AutoSearchColumnIndex = 1
                .Properties.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup
                .Properties.SearchMode = DevExpress.XtraEditors.Controls.SearchMode.AutoSearch
                .Properties.BestFit()
            End With
            ' Selects the first user by code, so the per-user queries have a user as soon as the
            ' list is filled.
            LPPENGGUNA.ItemIndex = 0
            TutupDB()
        Catch ex As Exception
            PopupHelper.Show(ex.Message)
            TutupDB()
        End Try
    End Sub

    ''' <summary>
    ''' Ticks each module box from GetModuleLihat, which means eight queries, or nine when
    ''' CHAKSESPENGIRIMAN exists, each opening and closing the connection. Box and module names
    ''' differ in places, for example CHAKSESMASTER reads "DATA" and CHAKSESKEUANGAN reads
    ''' "AKUNTANSI". A failed lookup shows a popup and leaves that box unticked.
    ''' </summary>
    Public Sub CEK_CH_USER()

        CHAKSESMASTER.Checked = GetModuleLihat("DATA")
        CHAKSESPEMBELIAN.Checked = GetModuleLihat("PEMBELIAN")
        CHAKSESPENJUALAN.Checked = GetModuleLihat("PENJUALAN")
        CHAKSESMANAJEMEN.Checked = GetModuleLihat("MANAJEMEN STOCK")
        CHAKSESTUTUPBUKU.Checked = GetModuleLihat("INTERNAL")
        If CHAKSESPENGIRIMAN IsNot Nothing Then
            CHAKSESPENGIRIMAN.Checked = GetModuleLihat("PENGIRIMAN")
        End If
        CHAKSESKEUANGAN.Checked = GetModuleLihat("AKUNTANSI")
        CHAKSESLAPORAN.Checked = GetModuleLihat("LAPORAN")
        CHAKSESSETUP.Checked = GetModuleLihat("PENGATURAN")
    End Sub

    ''' <summary>
    ''' Loads MASTER template rows with an exact MODUL match, without the trimming and upper-casing
    ''' that LoadModuleData applies, and through konek. URUT is added without a type, so it is a
    ''' String column: rows keep the SQL order, but sorting by that column in the grid puts "10"
    ''' before "2".
    ''' </summary>
    Sub data_record_master()
        Try
            bukaDB()
            Dim da As New MySqlDataAdapter("select MODUL, URUT, SUBMODUL, FORM, LIHAT, TAMBAH, EDIT, HAPUS, REPORT from form_akses where MODUL = 'MASTER' order by URUT asc", konek)
            Dim dt As New DataTable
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
            GRIDMASTER.DataSource = dt
            GRIDVIEWMASTER.BestFitColumns()
            GRIDVIEWMASTER.ExpandAllGroups()
            TutupDB()
        Catch ex As Exception
            MsgBox(ex.Message)
            TutupDB()
        End Try
    End Sub

    ''' <summary>
    ''' Per-user counterpart of data_record_master, reading tr_form_akses for the selected user with
    ''' the same exact MASTER match.
    ''' </summary>
    Sub data_record_master_pengguna()
        Try
            bukaDB()
            Dim da As New MySqlDataAdapter("select MODUL, URUT, SUBMODUL, FORM, LIHAT, TAMBAH, EDIT, HAPUS, REPORT from tr_form_akses where kodepengguna = @kodepengguna and MODUL = 'MASTER' order by URUT asc", konek)
            ' The adapter built from SQL text owns its SelectCommand, so the parameter has to be
            ' added there before Fill.
            da.SelectCommand.Parameters.AddWithValue("@kodepengguna", LPPENGGUNA.GetColumnValue("KodePengguna").ToString())
            Dim dt As New DataTable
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
            GRIDMASTER.DataSource = dt
            GRIDVIEWMASTER.BestFitColumns()
            GRIDVIEWMASTER.ExpandAllGroups()
            TutupDB()
        Catch ex As Exception
            MsgBox(ex.Message)
            TutupDB()
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as data_record_master, with the exact literal PEMBELIAN and the purchase grid.
    ''' </summary>
    Sub data_record_pembelian()
        Try
            bukaDB()
            Dim da As New MySqlDataAdapter("select MODUL, URUT, SUBMODUL, FORM, LIHAT, TAMBAH, EDIT, HAPUS, REPORT from form_akses where MODUL = 'PEMBELIAN' order by URUT asc", konek)
            Dim dt As New DataTable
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
            GRIDPEMBELIAN.DataSource = dt
            GRIDVIEWPEMBELIAN.BestFitColumns()
            GRIDVIEWPEMBELIAN.ExpandAllGroups()
            TutupDB()
        Catch ex As Exception
            MsgBox(ex.Message)
            TutupDB()
        End Try
    End Sub

    ''' <summary>
    ''' Per-user PEMBELIAN rows from tr_form_akses for the code selected in LPPENGGUNA.
    ''' </summary>
    Sub data_record_PEMBELIAN_pengguna()
        Try
            bukaDB()
            Dim da As New MySqlDataAdapter("select MODUL, URUT, SUBMODUL, FORM, LIHAT, TAMBAH, EDIT, HAPUS, REPORT from tr_form_akses where kodepengguna = @kodepengguna and MODUL = 'PEMBELIAN' order by URUT asc", konek)
            da.SelectCommand.Parameters.AddWithValue("@kodepengguna", LPPENGGUNA.GetColumnValue("KodePengguna").ToString())
            Dim dt As New DataTable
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
            GRIDPEMBELIAN.DataSource = dt
            GRIDVIEWPEMBELIAN.BestFitColumns()
            GRIDVIEWPEMBELIAN.ExpandAllGroups()
            TutupDB()
        Catch ex As Exception
            MsgBox(ex.Message)
            TutupDB()
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as data_record_master, with the exact literal PENJUALAN and the sales grid.
    ''' </summary>
    Sub data_record_PENJUALAN()
        Try
            bukaDB()
            Dim da As New MySqlDataAdapter("select MODUL, URUT, SUBMODUL, FORM, LIHAT, TAMBAH, EDIT, HAPUS, REPORT from form_akses where MODUL = 'PENJUALAN' order by URUT asc", konek)
            Dim dt As New DataTable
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
            GRIDPENJUALAN.DataSource = dt
            GRIDVIEWPENJUALAN.BestFitColumns()
            GRIDVIEWPENJUALAN.ExpandAllGroups()
            TutupDB()
        Catch ex As Exception
            MsgBox(ex.Message)
            TutupDB()
        End Try
    End Sub

    ''' <summary>
    ''' Per-user PENJUALAN rows from tr_form_akses for the selected code.
    ''' </summary>
    Sub data_record_PENJUALAN_pengguna()
        Try
            bukaDB()
            Dim da As New MySqlDataAdapter("select MODUL, URUT, SUBMODUL, FORM, LIHAT, TAMBAH, EDIT, HAPUS, REPORT from tr_form_akses where kodepengguna = @kodepengguna and MODUL = 'PENJUALAN' order by URUT asc", konek)
            da.SelectCommand.Parameters.AddWithValue("@kodepengguna", LPPENGGUNA.GetColumnValue("KodePengguna").ToString())
            Dim dt As New DataTable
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
            GRIDPENJUALAN.DataSource = dt
            GRIDVIEWPENJUALAN.BestFitColumns()
            GRIDVIEWPENJUALAN.ExpandAllGroups()
            TutupDB()
        Catch ex As Exception
            MsgBox(ex.Message)
            TutupDB()
        End Try
    End Sub

    Sub data_record_MANAJEMEN()
        Try
            bukaDB()
            ' Matches exactly 'MANAJEMEN', while CEK_CH_USER asks GetModuleLihat about "MANAJEMEN
            ' STOCK". Rows stored under the longer name are not loaded here.
            Dim da As New MySqlDataAdapter("select MODUL, URUT, SUBMODUL, FORM, LIHAT, TAMBAH, EDIT, HAPUS, REPORT from form_akses where MODUL = 'MANAJEMEN' order by URUT asc", konek)
            Dim dt As New DataTable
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
            GRIDMANAJEMEN.DataSource = dt
            GRIDVIEWMANAJEMEN.BestFitColumns()
            GRIDVIEWMANAJEMEN.ExpandAllGroups()
            TutupDB()
        Catch ex As Exception
            MsgBox(ex.Message)
            TutupDB()
        End Try
    End Sub

    ''' <summary>
    ''' Per-user counterpart for exact MANAJEMEN rows, bound to the same grid as
    ''' data_record_MANAJEMEN.
    ''' </summary>
    Sub data_record_MANAJEMEN_pengguna()
        Try
            bukaDB()
            Dim da As New MySqlDataAdapter("select MODUL, URUT, SUBMODUL, FORM, LIHAT, TAMBAH, EDIT, HAPUS, REPORT from tr_form_akses where kodepengguna = @kodepengguna and MODUL = 'MANAJEMEN' order by URUT asc", konek)
            da.SelectCommand.Parameters.AddWithValue("@kodepengguna", LPPENGGUNA.GetColumnValue("KodePengguna").ToString())
            Dim dt As New DataTable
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
            GRIDMANAJEMEN.DataSource = dt
            GRIDVIEWMANAJEMEN.BestFitColumns()
            GRIDVIEWMANAJEMEN.ExpandAllGroups()
            TutupDB()
        Catch ex As Exception
            MsgBox(ex.Message)
            TutupDB()
        End Try
    End Sub

    Sub data_record_KEUANGAN()
        Try
            bukaDB()
            ' Matches exactly 'KEUANGAN', while CEK_CH_USER fills CHAKSESKEUANGAN from
            ' "AKUNTANSI". Rows stored under that name are not loaded here.
            Dim da As New MySqlDataAdapter("select MODUL, URUT, SUBMODUL, FORM, LIHAT, TAMBAH, EDIT, HAPUS, REPORT from form_akses where MODUL = 'KEUANGAN' order by URUT asc", konek)
            Dim dt As New DataTable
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
            GRIDKEUANGAN.DataSource = dt
            GRIDVIEWKEUANGAN.BestFitColumns()
            GRIDVIEWKEUANGAN.ExpandAllGroups()
            TutupDB()
        Catch ex As Exception
            MsgBox(ex.Message)
            TutupDB()
        End Try
    End Sub
End Class
