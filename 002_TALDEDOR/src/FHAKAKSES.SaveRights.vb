' Saves one user's access rights for one module (PENJUALAN, MANAJEMEN, KEUANGAN or LAPORAN) from
' this form to MySQL. Each of the four methods follows the same order. It asks for confirmation
' and rejects an empty grid. It then opens the connection with bukaDB and begins a transaction,
' and replaces the user's row in modul_akses. Next it deletes the user's tr_form_akses rows for
' that module, inserts one row per grid row, and commits. The user comes from the LPPENGGUNA
' lookup and the module-wide view flag from that module's checkbox. All four share the same
' sqlConnection, sqlCommand and sqlReader, so a save expects no other code to use them until it
' returns.
Imports MySql.Data.MySqlClient
Imports DevExpress.XtraEditors

Partial Public Class FHAKAKSES
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Writes the PENJUALAN rights from GRIDVIEWPENJUALAN and CHAKSESPENJUALAN. It is the only one
    ''' of the four saves that disables the form while its loop runs.
    ''' </summary>
    Public Sub SIMPAN_HAK_AKSES_PENJUALAN()
        ' Any answer other than Yes leaves the method without opening a connection or changing any
        ' data.
        If PopupHelper.show("Yakin simpan hak akses PENJUALAN?", "Simpan PENJUALAN", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            ' This check runs before bukaDB, so an empty grid only shows a message and moves focus
            ' to the grid. The stored rights and the connection are left untouched.
            If GRIDVIEWPENJUALAN.DataRowCount = 0 Then
                PopupHelper.show("Item belum dibuat!")
                GRIDVIEWPENJUALAN.Focus()
                Return
            End If

            ' Every step has its own Try, and all run in one transaction on one connection. A failed
            ' step shows its message and ends the save, and TutupDB closes the connection, which
            ' rolls the earlier steps back, so the stored rights stay as they were.
            Dim tx As MySqlTransaction = Nothing
            Try
                ' If bukaDB throws, tx stays Nothing and the Catch below shows the message and
                ' calls TutupDB before any statement has run.
                bukaDB()
                tx = sqlConnection.BeginTransaction()
                ' The module row is deleted before it is inserted again, so after these two steps
                ' the user has one modul_akses row for PENJUALAN, holding the new LIHAT value.
                sqlCommand = New MySqlCommand("delete from modul_akses where kodepengguna = @kodepengguna and MODUL = 'PENJUALAN'", sqlConnection)
                ' If the lookup returns Nothing because no user is chosen, ToString throws
                ' NullReferenceException. The Catch below shows that message and ends the save.
                sqlCommand.Parameters.AddWithValue("@kodepengguna", LPPENGGUNA.GetColumnValue("KodePengguna").ToString)
                ' The statement returns no result set, so Read returns False. Close is still
                ' needed because a MySqlConnection allows only one open reader, and every later
                ' command in this method reuses the same connection.
                sqlReader = sqlCommand.ExecuteReader
                sqlReader.Read()
                sqlReader.Close()
            Catch ex As Exception
                PopupHelper.show(ex.Message)
                TutupDB()
                Return
            End Try

            Try
                sqlCommand = New MySqlCommand("insert into modul_akses (kodepengguna, MODUL, LIHAT) values 
                                 (@kodepengguna, @MODUL, @LIHAT)", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@kodepengguna", LPPENGGUNA.GetColumnValue("KodePengguna").ToString)
                sqlCommand.Parameters.AddWithValue("@MODUL", "PENJUALAN")
                ' EditValue is passed as the object the checkbox holds, with no conversion, so the
                ' stored LIHAT follows whatever value the checkbox editor is set to return.
                sqlCommand.Parameters.AddWithValue("@LIHAT", CHAKSESPENJUALAN.EditValue)
                sqlReader = sqlCommand.ExecuteReader
                sqlReader.Read()
                sqlReader.Close()
            Catch ex As Exception
                PopupHelper.show(ex.Message)
                TutupDB()
                Exit Sub
            End Try

            Try
                ' This removes every form row of this user whose MODUL is the literal PENJUALAN.
                ' It must run before the loop so that the rows left for the module are the ones
                ' the loop writes.
                sqlCommand = New MySqlCommand("delete from tr_form_akses where kodepengguna = @kodepengguna and MODUL = 'PENJUALAN'", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@kodepengguna", LPPENGGUNA.GetColumnValue("KodePengguna").ToString)
                sqlReader = sqlCommand.ExecuteReader
                sqlReader.Read()
                sqlReader.Close()
            Catch ex As Exception
                PopupHelper.show(ex.Message)
                TutupDB()
                Return
            End Try

            ' Each grid row is inserted in its own Try. A row that throws, such as one with an
            ' empty MODUL, FORM or SUBMODUL cell, shows its message and ends the save.
            For i As Integer = 0 To GRIDVIEWPENJUALAN.DataRowCount - 1
                ' This pauses the UI thread 2 ms per row. For example, 50 rows add at least 100 ms
                ' to the save before any database time is counted.
                System.Threading.Thread.Sleep(2)
                Try
                    sqlCommand = New MySqlCommand("insert into tr_form_akses (kodepengguna, MODUL, FORM, TAMBAH, EDIT, HAPUS, REPORT, LIHAT, URUT, SUBMODUL) values 
                                    (@kodepengguna, @MODUL, @FORM, @TAMBAH, @EDIT, @HAPUS, @REPORT, @LIHAT, @URUT, @SUBMODUL)", sqlConnection)
                    ' The user code is read again from LPPENGGUNA for every row rather than once
                    ' before the loop, so every insert uses the lookup's selection at that moment.
                    sqlCommand.Parameters.AddWithValue("@kodepengguna", LPPENGGUNA.GetColumnValue("KodePengguna").ToString)
                    ' MODUL comes from the row's cell, not from the literal used in the delete
                    ' above. A row whose cell holds another module name is therefore not cleared
                    ' by the next PENJUALAN save.
                    sqlCommand.Parameters.AddWithValue("@MODUL", GRIDVIEWPENJUALAN.GetRowCellValue(i, "MODUL").ToString)
                    sqlCommand.Parameters.AddWithValue("@FORM", GRIDVIEWPENJUALAN.GetRowCellValue(i, "FORM").ToString)
                    ' TAMBAH through URUT are passed as raw cell objects with no ToString, so
                    ' unlike MODUL, FORM and SUBMODUL an empty cell here does not throw in this
                    ' code.
                    sqlCommand.Parameters.AddWithValue("@TAMBAH", GRIDVIEWPENJUALAN.GetRowCellValue(i, "TAMBAH"))
                    sqlCommand.Parameters.AddWithValue("@EDIT", GRIDVIEWPENJUALAN.GetRowCellValue(i, "EDIT"))
                    sqlCommand.Parameters.AddWithValue("@HAPUS", GRIDVIEWPENJUALAN.GetRowCellValue(i, "HAPUS"))
                    sqlCommand.Parameters.AddWithValue("@REPORT", GRIDVIEWPENJUALAN.GetRowCellValue(i, "REPORT"))
                    sqlCommand.Parameters.AddWithValue("@LIHAT", GRIDVIEWPENJUALAN.GetRowCellValue(i, "LIHAT"))
                    sqlCommand.Parameters.AddWithValue("@URUT", GRIDVIEWPENJUALAN.GetRowCellValue(i, "URUT"))
                    ' SUBMODUL, like MODUL and FORM, is converted with ToString, so an empty cell
                    ' in any of these three columns throws and ends the save.
                    sqlCommand.Parameters.AddWithValue("@SUBMODUL", GRIDVIEWPENJUALAN.GetRowCellValue(i, "SUBMODUL").ToString)

                    sqlReader = sqlCommand.ExecuteReader
                    sqlReader.Read()
                    sqlReader.Close()
                Catch ex As Exception
                    PopupHelper.show(ex.Message)
                    ' On a failure after the first row, the form has already been disabled by the
                    ' step below. It is re-enabled before leaving so the user is not locked out.
                    TutupDB()
                    Me.Enabled = True
                    Exit Sub
                End Try
                ' This lets the form repaint between rows. The form is disabled first, so no click
                ' can run other handlers before the loop ends.
                Me.Enabled = False
                Application.DoEvents()
            Next
            ' Commit is reached only when no step threw, so the deletes and all row inserts become
            ' permanent together.
            tx.Commit()
            TutupDB()
            ' This re-enables the form, which the loop disabled after each row.
            Me.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Writes the MANAJEMEN rights from GRIDVIEWMANAJEMEN and CHAKSESMANAJEMEN in the same order as
    ''' the PENJUALAN save. The form is never disabled here, so no failure path needs to restore
    ''' Me.Enabled.
    ''' </summary>
    Public Sub SIMPAN_HAK_AKSES_MANAJEMEN()
        If PopupHelper.show("Yakin simpan hak akses MANAJEMEN?", "Simpan MANAJEMEN", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            ' The empty-grid check again comes before bukaDB, so nothing is opened or changed when
            ' the grid has no rows.
            If GRIDVIEWMANAJEMEN.DataRowCount = 0 Then
                PopupHelper.show("Item belum dibuat!")
                GRIDVIEWMANAJEMEN.Focus()
                Return
            End If

            Dim tx As MySqlTransaction = Nothing
            Try
                bukaDB()
                tx = sqlConnection.BeginTransaction()
                ' Only modul_akses rows with MODUL = 'MANAJEMEN' for the chosen user are removed.
                ' Rows of the other three modules are left as they are.
                sqlCommand = New MySqlCommand("delete from modul_akses where kodepengguna = @kodepengguna and MODUL = 'MANAJEMEN'", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@kodepengguna", LPPENGGUNA.GetColumnValue("KodePengguna").ToString)
                sqlReader = sqlCommand.ExecuteReader
                sqlReader.Read()
                sqlReader.Close()
            Catch ex As Exception
                PopupHelper.show(ex.Message)
                TutupDB()
                Exit Sub
            End Try

            Try
                sqlCommand = New MySqlCommand("insert into modul_akses (kodepengguna, MODUL, LIHAT) values 
                                 (@kodepengguna, @MODUL, @LIHAT)", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@kodepengguna", LPPENGGUNA.GetColumnValue("KodePengguna").ToString)
                sqlCommand.Parameters.AddWithValue("@MODUL", "MANAJEMEN")
                ' The checkbox EditValue is stored as LIHAT unchanged. It is the only value in
                ' modul_akses that this save takes from the form apart from the user code.
                sqlCommand.Parameters.AddWithValue("@LIHAT", CHAKSESMANAJEMEN.EditValue)
                sqlReader = sqlCommand.ExecuteReader
                sqlReader.Read()
                sqlReader.Close()
            Catch ex As Exception
                PopupHelper.show(ex.Message)
                TutupDB()
                Exit Sub
            End Try

            Try
                ' This clears the MANAJEMEN form rows before the loop, so a row removed from the
                ' grid since the last save disappears from tr_form_akses once the transaction
                ' commits.
                sqlCommand = New MySqlCommand("delete from tr_form_akses where kodepengguna = @kodepengguna and MODUL = 'MANAJEMEN'", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@kodepengguna", LPPENGGUNA.GetColumnValue("KodePengguna").ToString)
                sqlReader = sqlCommand.ExecuteReader
                sqlReader.Read()
                sqlReader.Close()
            Catch ex As Exception
                PopupHelper.show(ex.Message)
                TutupDB()
                Exit Sub
            End Try

            ' One insert per grid row, in grid order. URUT is copied from the cell, so the stored
            ' order comes from that column and not from the loop index.
            For i As Integer = 0 To GRIDVIEWMANAJEMEN.DataRowCount - 1
                System.Threading.Thread.Sleep(2)
                Try
                    sqlCommand = New MySqlCommand("insert into tr_form_akses (kodepengguna, MODUL, FORM, TAMBAH, EDIT, HAPUS, REPORT, LIHAT, URUT, SUBMODUL) values 
                                    (@kodepengguna, @MODUL, @FORM, @TAMBAH, @EDIT, @HAPUS, @REPORT, @LIHAT, @URUT, @SUBMODUL)", sqlConnection)
                    sqlCommand.Parameters.AddWithValue("@kodepengguna", LPPENGGUNA.GetColumnValue("KodePengguna").ToString)
                    ' MODUL, FORM and SUBMODUL go through ToString, so an empty cell in any of
                    ' them throws here. The Catch then shows the message and ends the save before
                    ' tx.Commit.
                    sqlCommand.Parameters.AddWithValue("@MODUL", GRIDVIEWMANAJEMEN.GetRowCellValue(i, "MODUL").ToString)
                    sqlCommand.Parameters.AddWithValue("@FORM", GRIDVIEWMANAJEMEN.GetRowCellValue(i, "FORM").ToString)
                    sqlCommand.Parameters.AddWithValue("@TAMBAH", GRIDVIEWMANAJEMEN.GetRowCellValue(i, "TAMBAH"))
                    sqlCommand.Parameters.AddWithValue("@EDIT", GRIDVIEWMANAJEMEN.GetRowCellValue(i, "EDIT"))
                    sqlCommand.Parameters.AddWithValue("@HAPUS", GRIDVIEWMANAJEMEN.GetRowCellValue(i, "HAPUS"))
                    sqlCommand.Parameters.AddWithValue("@REPORT", GRIDVIEWMANAJEMEN.GetRowCellValue(i, "REPORT"))
                    sqlCommand.Parameters.AddWithValue("@LIHAT", GRIDVIEWMANAJEMEN.GetRowCellValue(i, "LIHAT"))
                    sqlCommand.Parameters.AddWithValue("@URUT", GRIDVIEWMANAJEMEN.GetRowCellValue(i, "URUT"))
                    sqlCommand.Parameters.AddWithValue("@SUBMODUL", GRIDVIEWMANAJEMEN.GetRowCellValue(i, "SUBMODUL").ToString)

                    sqlReader = sqlCommand.ExecuteReader
                    sqlReader.Read()
                    sqlReader.Close()
                Catch ex As Exception
                    PopupHelper.show(ex.Message)
                    TutupDB()
                    Exit Sub
                End Try
                ' The form stays enabled in this method, so clicks handled during DoEvents run
                ' while the loop and its transaction are still open.
                Application.DoEvents()
            Next
            ' The commit covers both deletes and every insert made by this method on the shared
            ' connection.
            tx.Commit()
            TutupDB()
        End If
    End Sub

    ''' <summary>
    ''' Writes the KEUANGAN rights from GRIDVIEWKEUANGAN and CHAKSESKEUANGAN, following the
    ''' MANAJEMEN save step for step with the module literal changed.
    ''' </summary>
    Public Sub SIMPAN_HAK_AKSES_KEUANGAN()
        If PopupHelper.show("Yakin simpan hak akses KEUANGAN?", "Simpan KEUANGAN", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            If GRIDVIEWKEUANGAN.DataRowCount = 0 Then
                PopupHelper.show("Item belum dibuat!")
                GRIDVIEWKEUANGAN.Focus()
                Return
            End If

            Dim tx As MySqlTransaction = Nothing
            Try
                bukaDB()
                tx = sqlConnection.BeginTransaction()
                ' The module name is a literal in the SQL, while only the user code is a
                ' parameter. A save here therefore cannot touch another module's modul_akses row.
                sqlCommand = New MySqlCommand("delete from modul_akses where kodepengguna = @kodepengguna and MODUL = 'KEUANGAN'", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@kodepengguna", LPPENGGUNA.GetColumnValue("KodePengguna").ToString)
                sqlReader = sqlCommand.ExecuteReader
                sqlReader.Read()
                sqlReader.Close()
            Catch ex As Exception
                PopupHelper.show(ex.Message)
                TutupDB()
                Exit Sub
            End Try

            Try
                sqlCommand = New MySqlCommand("insert into modul_akses (kodepengguna, MODUL, LIHAT) values 
                                 (@kodepengguna, @MODUL, @LIHAT)", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@kodepengguna", LPPENGGUNA.GetColumnValue("KodePengguna").ToString)
                sqlCommand.Parameters.AddWithValue("@MODUL", "KEUANGAN")
                ' LIHAT for KEUANGAN comes from CHAKSESKEUANGAN, one checkbox per module, so each
                ' module's view flag is saved only by its own method.
                sqlCommand.Parameters.AddWithValue("@LIHAT", CHAKSESKEUANGAN.EditValue)
                sqlReader = sqlCommand.ExecuteReader
                sqlReader.Read()
                sqlReader.Close()
            Catch ex As Exception
                PopupHelper.show(ex.Message)
                TutupDB()
                Exit Sub
            End Try

            Try
                ' The delete uses the literal KEUANGAN, matching the rows that earlier KEUANGAN
                ' saves wrote when their MODUL cells held that value.
                sqlCommand = New MySqlCommand("delete from tr_form_akses where kodepengguna = @kodepengguna and MODUL = 'KEUANGAN'", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@kodepengguna", LPPENGGUNA.GetColumnValue("KodePengguna").ToString)
                sqlReader = sqlCommand.ExecuteReader
                sqlReader.Read()
                sqlReader.Close()
            Catch ex As Exception
                PopupHelper.show(ex.Message)
                TutupDB()
                Exit Sub
            End Try

            ' A failure on row i leaves rows 0 to i - 1 uncommitted. For example, if the third row
            ' throws, the two earlier inserts never reach tx.Commit.
            For i As Integer = 0 To GRIDVIEWKEUANGAN.DataRowCount - 1
                System.Threading.Thread.Sleep(2)
                Try
                    sqlCommand = New MySqlCommand("insert into tr_form_akses (kodepengguna, MODUL, FORM, TAMBAH, EDIT, HAPUS, REPORT, LIHAT, URUT, SUBMODUL) values 
                                    (@kodepengguna, @MODUL, @FORM, @TAMBAH, @EDIT, @HAPUS, @REPORT, @LIHAT, @URUT, @SUBMODUL)", sqlConnection)
                    sqlCommand.Parameters.AddWithValue("@kodepengguna", LPPENGGUNA.GetColumnValue("KodePengguna").ToString)
                    sqlCommand.Parameters.AddWithValue("@MODUL", GRIDVIEWKEUANGAN.GetRowCellValue(i, "MODUL").ToString)
                    sqlCommand.Parameters.AddWithValue("@FORM", GRIDVIEWKEUANGAN.GetRowCellValue(i, "FORM").ToString)
                    sqlCommand.Parameters.AddWithValue("@TAMBAH", GRIDVIEWKEUANGAN.GetRowCellValue(i, "TAMBAH"))
                    sqlCommand.Parameters.AddWithValue("@EDIT", GRIDVIEWKEUANGAN.GetRowCellValue(i, "EDIT"))
                    sqlCommand.Parameters.AddWithValue("@HAPUS", GRIDVIEWKEUANGAN.GetRowCellValue(i, "HAPUS"))
                    sqlCommand.Parameters.AddWithValue("@REPORT", GRIDVIEWKEUANGAN.GetRowCellValue(i, "REPORT"))
                    sqlCommand.Parameters.AddWithValue("@LIHAT", GRIDVIEWKEUANGAN.GetRowCellValue(i, "LIHAT"))
                    sqlCommand.Parameters.AddWithValue("@URUT", GRIDVIEWKEUANGAN.GetRowCellValue(i, "URUT"))
                    sqlCommand.Parameters.AddWithValue("@SUBMODUL", GRIDVIEWKEUANGAN.GetRowCellValue(i, "SUBMODUL").ToString)

                    sqlReader = sqlCommand.ExecuteReader
                    sqlReader.Read()
                    sqlReader.Close()
                Catch ex As Exception
                    PopupHelper.show(ex.Message)
                    TutupDB()
                    Exit Sub
                End Try
                ' DoEvents runs after each successful insert, so the UI repaints between rows
                ' while the form remains usable.
                Application.DoEvents()
            Next
            ' Commit runs only after the last row's insert has returned without an exception.
            tx.Commit()
            TutupDB()
        End If
    End Sub

    ''' <summary>
    ''' Writes the LAPORAN rights from GRIDVIEWLAPORAN and CHAKSESLAPORAN, following the same steps
    ''' as the other saves without disabling the form.
    ''' </summary>
    Public Sub SIMPAN_HAK_AKSES_LAPORAN()
        If PopupHelper.show("Yakin simpan hak akses LAPORAN?", "Simpan LAPORAN", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            If GRIDVIEWLAPORAN.DataRowCount = 0 Then
                PopupHelper.show("Item belum dibuat!")
                GRIDVIEWLAPORAN.Focus()
                Return
            End If

            Dim tx As MySqlTransaction = Nothing
            Try
                bukaDB()
                tx = sqlConnection.BeginTransaction()
                ' If the lookup has no user chosen, GetColumnValue returns Nothing and the
                ' ToString on the next line throws. The Catch shows that message and the save ends
                ' before any delete runs.
                sqlCommand = New MySqlCommand("delete from modul_akses where kodepengguna = @kodepengguna and MODUL = 'LAPORAN'", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@kodepengguna", LPPENGGUNA.GetColumnValue("KodePengguna").ToString)
                sqlReader = sqlCommand.ExecuteReader
                sqlReader.Read()
                sqlReader.Close()
            Catch ex As Exception
                PopupHelper.show(ex.Message)
                TutupDB()
                Exit Sub
            End Try

            Try
                sqlCommand = New MySqlCommand("insert into modul_akses (kodepengguna, MODUL, LIHAT) values 
                                 (@kodepengguna, @MODUL, @LIHAT)", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@kodepengguna", LPPENGGUNA.GetColumnValue("KodePengguna").ToString)
                sqlCommand.Parameters.AddWithValue("@MODUL", "LAPORAN")
                ' The LAPORAN checkbox value goes in unchanged as the only LIHAT flag for the
                ' module row.
                sqlCommand.Parameters.AddWithValue("@LIHAT", CHAKSESLAPORAN.EditValue)
                sqlReader = sqlCommand.ExecuteReader
                sqlReader.Read()
                sqlReader.Close()
            Catch ex As Exception
                PopupHelper.show(ex.Message)
                TutupDB()
                Exit Sub
            End Try

            Try
                ' This clears all of the user's LAPORAN form rows, which are then rebuilt from the
                ' grid in the loop below.
                sqlCommand = New MySqlCommand("delete from tr_form_akses where kodepengguna = @kodepengguna and MODUL = 'LAPORAN'", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@kodepengguna", LPPENGGUNA.GetColumnValue("KodePengguna").ToString)
                sqlReader = sqlCommand.ExecuteReader
                sqlReader.Read()
                sqlReader.Close()
            Catch ex As Exception
                PopupHelper.show(ex.Message)
                TutupDB()
                Exit Sub
            End Try

            ' Each grid row adds exactly one tr_form_akses row, so after a commit the user has as
            ' many LAPORAN rows as the grid had rows whose MODUL cell read LAPORAN.
            For i As Integer = 0 To GRIDVIEWLAPORAN.DataRowCount - 1
                System.Threading.Thread.Sleep(2)
                Try
                    sqlCommand = New MySqlCommand("insert into tr_form_akses (kodepengguna, MODUL, FORM, TAMBAH, EDIT, HAPUS, REPORT, LIHAT, URUT, SUBMODUL) values 
                                    (@kodepengguna, @MODUL, @FORM, @TAMBAH, @EDIT, @HAPUS, @REPORT, @LIHAT, @URUT, @SUBMODUL)", sqlConnection)
                    sqlCommand.Parameters.AddWithValue("@kodepengguna", LPPENGGUNA.GetColumnValue("KodePengguna").ToString)
                    sqlCommand.Parameters.AddWithValue("@MODUL", GRIDVIEWLAPORAN.GetRowCellValue(i, "MODUL").ToString)
                    sqlCommand.Parameters.AddWithValue("@FORM", GRIDVIEWLAPORAN.GetRowCellValue(i, "FORM").ToString)
                    sqlCommand.Parameters.AddWithValue("@TAMBAH", GRIDVIEWLAPORAN.GetRowCellValue(i, "TAMBAH"))
                    sqlCommand.Parameters.AddWithValue("@EDIT", GRIDVIEWLAPORAN.GetRowCellValue(i, "EDIT"))
                    sqlCommand.Parameters.AddWithValue("@HAPUS", GRIDVIEWLAPORAN.GetRowCellValue(i, "HAPUS"))
                    sqlCommand.Parameters.AddWithValue("@REPORT", GRIDVIEWLAPORAN.GetRowCellValue(i, "REPORT"))
                    sqlCommand.Parameters.AddWithValue("@LIHAT", GRIDVIEWLAPORAN.GetRowCellValue(i, "LIHAT"))
                    sqlCommand.Parameters.AddWithValue("@URUT", GRIDVIEWLAPORAN.GetRowCellValue(i, "URUT"))
                    sqlCommand.Parameters.AddWithValue("@SUBMODUL", GRIDVIEWLAPORAN.GetRowCellValue(i, "SUBMODUL").ToString)

                    sqlReader = sqlCommand.ExecuteReader
                    sqlReader.Read()
                    sqlReader.Close()
                Catch ex As Exception
                    PopupHelper.show(ex.Message)
                    TutupDB()
                    Exit Sub
                End Try
                Application.DoEvents()
            Next
            ' After this commit, TutupDB closes the shared connection, so the next save opens it
            ' again through bukaDB.
            tx.Commit()
            TutupDB()
        End If
    End Sub

End Class
