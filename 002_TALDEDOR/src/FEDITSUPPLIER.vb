' Edits or creates one supplier record in the MySQL table mssupplier, working through the shared
' sqlConnection, sqlCommand and sqlReader together with bukaDB and TutupDB. Before loading or
' saving, EnsureAktifColumn makes sure the aktif column exists and is filled. The aktif field then
' carries the status between the checkbox and the database as "AKTIF" or "TIDAK". kodeotomatis
' proposes the next supplier code, data fills the tax and address boxes for the code in
' txtkodesupplier, and the save button inserts or updates depending on whether that code already
' exists. Each successful save also writes a row to the xyz history table, with jumlahedit 0 on
' insert and one more than the latest value on each edit.
Imports MySql.Data.MySqlClient

Public Class FEDITSUPPLIER
    ''' <summary>
    ''' Status text sent to and read from the aktif column. centangaktif treats any value other than
    ''' "TIDAK" as checked, so an unexpected value shows as active.
    ''' </summary>
    Dim aktif As String = "AKTIF"

    Private Sub EnsureChkAktif()
        If chkAktif Is Nothing Then
            Return
        End If
    End Sub

    Private Sub EnsureAktifColumn()
        Try
            Call bukaDB()
            Dim aktifExists As Boolean = False

            ' SHOW COLUMNS with LIKE returns one row when the column is present and none
            ' otherwise, so reader.Read alone tells whether it exists. The Using block closes the
            ' reader before the ALTER and UPDATE run on the same connection.
            Using checkCmd As New MySqlCommand("SHOW COLUMNS FROM mssupplier LIKE 'aktif'", sqlConnection)
                Using reader As MySqlDataReader = checkCmd.ExecuteReader()
                    aktifExists = reader.Read()
                End Using
            End Using

            If Not aktifExists Then
                ' The new column is NOT NULL with DEFAULT 'AKTIF', so every existing row becomes
                ' active when the column is added.
                Using alterCmd As New MySqlCommand("ALTER TABLE mssupplier ADD COLUMN aktif VARCHAR(10) NOT NULL DEFAULT 'AKTIF'", sqlConnection)
                    alterCmd.ExecuteNonQuery()
                End Using
            End If

            ' Runs on every call, not only after adding the column, so any row saved with a NULL
            ' or empty status is turned into AKTIF.
            Using updateCmd As New MySqlCommand("UPDATE mssupplier SET aktif = 'AKTIF' WHERE aktif IS NULL OR aktif=''", sqlConnection)
                updateCmd.ExecuteNonQuery()
            End Using
        Catch
        Finally
            ' Any failure above is swallowed, and an error from TutupDB is swallowed too, so
            ' callers carry on even if the column could not be checked or added.
            Try
                Call TutupDB()
            Catch
            End Try
        End Try
    End Sub

    Private Sub cekaktif()
        ' Run before saving so that both the insert and the update store the current checkbox
        ' state.
        aktif = If(chkAktif.Checked, "AKTIF", "TIDAK")
    End Sub

    Private Sub centangaktif()
        chkAktif.Checked = (aktif <> "TIDAK")
    End Sub

    Sub data()
        Call EnsureChkAktif()
        ' The column is ensured first so that reading sqlReader!aktif below does not fail on a
        ' table that lacks it.
        Call EnsureAktifColumn()

        Try
            ' The shared sqlReader may still be open from an earlier call, and it is closed before
            ' a new command runs on the connection.
            If Not (sqlReader Is Nothing) AndAlso Not sqlReader.IsClosed Then
                sqlReader.Close()
            End If

            Call bukaDB()
            sqlCommand.Connection = sqlConnection 'menghubungkan connection
            sqlCommand.CommandType = CommandType.Text 'tipe yang dijalankan
            '--SET DATA YG DICARI--
            sqlCommand.CommandText = "select * from mssupplier where kodesupplier = @kodesupplier"
            ' sqlCommand is shared with other methods, so old parameters are cleared before
            ' @kodesupplier is added.
            sqlCommand.Parameters.Clear()
            sqlCommand.Parameters.AddWithValue("@kodesupplier", txtkodesupplier.Text)
            sqlReader = sqlCommand.ExecuteReader 'eksekusi perintah
            ' Only the tax, address and status fields are filled here. The name, alamat and telp
            ' boxes keep whatever they already hold.
            If sqlReader.HasRows = True Then 'jika ditemukan hasil
                While sqlReader.Read
                    txtnamawajibpajak.Text = sqlReader!namawajibpajak.ToString
                    txtnpwp.Text = sqlReader!NPWP.ToString
                    txtjalan.Text = sqlReader!jalan.ToString
                    txtblock.Text = sqlReader!block.ToString
                    txtnomor.Text = sqlReader!nomor.ToString
                    txtrt.Text = sqlReader!rt.ToString
                    txtrw.Text = sqlReader!rw.ToString
                    txtkecamatan.Text = sqlReader!kecamatan.ToString
                    txtkelurahan.Text = sqlReader!kelurahan.ToString
                    txtkabupaten.Text = sqlReader!kabupaten.ToString
                    txtpropinsi.Text = sqlReader!propinsi.ToString
                    txtkodepos.Text = sqlReader!kodepos.ToString
                    ' A NULL or blank status falls back to AKTIF. For example, an empty string
                    ' sets aktif to "AKTIF" and centangaktif ticks the box.
                    aktif = If(IsDBNull(sqlReader!aktif), "", sqlReader!aktif.ToString)
                    If String.IsNullOrWhiteSpace(aktif) Then
                        aktif = "AKTIF"
                    End If
                    centangaktif()
                End While
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            If Not (sqlReader Is Nothing) AndAlso Not sqlReader.IsClosed Then
                sqlReader.Close()
            End If
            Call TutupDB()
        End Try
    End Sub

    Sub kodeotomatis()
        Try
            Call bukaDB()
            ' Codes are fixed width ("S" plus five digits), so sorting them as text in descending
            ' order puts the highest number first, and only that row is read.
            sqlCommand = New MySqlCommand("Select * from mssupplier order by kodesupplier desc", sqlConnection)
            sqlReader = sqlCommand.ExecuteReader
            sqlReader.Read()
            ' With an empty table, Read finds nothing and HasRows is False, so numbering starts at
            ' S00001.
            If sqlReader.HasRows = False Then
                txtkodesupplier.Text = "S00001"

            End If
            If sqlReader.HasRows Then
                ' Example: a last code of S00042 gives Right 5 = "00042", Val 42, plus one is 43.
                ' That has two digits, so it becomes S00043. A six-digit result, such as the one
                ' after S99999, matches no branch and stays unpadded.
                txtkodesupplier.Text = Val(Microsoft.VisualBasic.Right(sqlReader!kodesupplier.ToString, 5)) + 1
                If Len(txtkodesupplier.Text) = 1 Then
                    txtkodesupplier.Text = "S0000" & txtkodesupplier.Text & ""
                ElseIf Len(txtkodesupplier.Text) = 2 Then
                    txtkodesupplier.Text = "S000" & txtkodesupplier.Text & ""
                ElseIf Len(txtkodesupplier.Text) = 3 Then
                    txtkodesupplier.Text = "S00" & txtkodesupplier.Text & ""
                ElseIf Len(txtkodesupplier.Text) = 4 Then
                    txtkodesupplier.Text = "S0" & txtkodesupplier.Text & ""
                ElseIf Len(txtkodesupplier.Text) = 5 Then
                    txtkodesupplier.Text = "S" & txtkodesupplier.Text & ""
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            If Not (sqlReader Is Nothing) AndAlso Not sqlReader.IsClosed Then
                sqlReader.Close()
            End If
            Call TutupDB()
        End Try

    End Sub

    Sub tambahtrhistori()

        Try

            If Not (sqlReader Is Nothing) AndAlso Not sqlReader.IsClosed Then
                sqlReader.Close()
            End If

            Call bukaDB()
            ' History row for a new supplier, with jumlahedit fixed at 0. The user code and name
            ' come from the KODE and NAMA captions on Form1.
            sqlCommand = New MySqlCommand("insert xyz (kodepengguna, namapengguna, kodetransaksi, status, jumlahedit, tanggal) values(@kodepengguna, @namapengguna, @kodetransaksi, @status, 0, @tanggal)", sqlConnection)
            sqlCommand.Parameters.AddWithValue("@kodepengguna", Form1.KODE.Caption)
            sqlCommand.Parameters.AddWithValue("@namapengguna", Form1.NAMA.Caption)
            sqlCommand.Parameters.AddWithValue("@kodetransaksi", txtkodesupplier.Text)
            sqlCommand.Parameters.AddWithValue("@status", "SIMPAN SUPPLIER-" & txtnamasupplier.Text)
            ' The timestamp is sent as text in yyyy-MM-dd HH:mm:ss form, and ambiledit orders
            ' history rows by this column.
            sqlCommand.Parameters.AddWithValue("@tanggal", Format(Now(), "yyyy-MM-dd HH:mm:ss"))
            ' The insert runs through ExecuteReader. Read returns no row, and the reader is closed
            ' in Finally.
            sqlReader = sqlCommand.ExecuteReader
            sqlReader.Read()

        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            If Not (sqlReader Is Nothing) AndAlso Not sqlReader.IsClosed Then
                sqlReader.Close()
            End If
            Call TutupDB()
        End Try
    End Sub

    ''' <summary>
    ''' Writes an edit history row whose jumlahedit is one more than the latest row for this code.
    ''' If no history row exists, editan is 0.
    ''' </summary>
    Sub edittrhistori()

        'ambil jumlah edit dari tabel histori
        Call ambiledit()

        'tambah 1 dari jumlah edit
        editan = editan + 1

        ' ambiledit runs its own bukaDB and TutupDB pair, so it has to finish before this method
        ' calls bukaDB. Example: if the latest jumlahedit is 2, the new row is written with 3.
        Try
            If Not (sqlReader Is Nothing) AndAlso Not sqlReader.IsClosed Then
                sqlReader.Close()
            End If

            Call bukaDB()
            sqlCommand = New MySqlCommand("insert xyz (kodepengguna, namapengguna, kodetransaksi, status, jumlahedit, tanggal) values(@kodepengguna, @namapengguna, @kodetransaksi, @status, @jumlahedit, @tanggal)", sqlConnection)
            sqlCommand.Parameters.AddWithValue("@kodepengguna", Form1.KODE.Caption)
            sqlCommand.Parameters.AddWithValue("@namapengguna", Form1.NAMA.Caption)
            sqlCommand.Parameters.AddWithValue("@kodetransaksi", txtkodesupplier.Text)
            sqlCommand.Parameters.AddWithValue("@status", "EDIT SUPPLIER-" & txtnamasupplier.Text)
            sqlCommand.Parameters.AddWithValue("@jumlahedit", CStr(editan))
            sqlCommand.Parameters.AddWithValue("@tanggal", Format(Now(), "yyyy-MM-dd HH:mm:ss"))
            sqlReader = sqlCommand.ExecuteReader
            sqlReader.Read()
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            If Not (sqlReader Is Nothing) AndAlso Not sqlReader.IsClosed Then
                sqlReader.Close()
            End If
            Call TutupDB()
        End Try

    End Sub

    Sub ambiledit()

        Try
            If Not (sqlReader Is Nothing) AndAlso Not sqlReader.IsClosed Then
                sqlReader.Close()
            End If

            Call bukaDB()
            sqlCommand.Connection = sqlConnection
            sqlCommand.CommandType = CommandType.Text
            ' Only the newest row by tanggal is read, so its jumlahedit is the running count for
            ' this supplier code.
            sqlCommand.CommandText = "select jumlahedit from xyz where kodetransaksi = @kodetransaksi order by tanggal desc limit 1"
            sqlCommand.Parameters.Clear()
            sqlCommand.Parameters.AddWithValue("@kodetransaksi", txtkodesupplier.Text)
            sqlReader = sqlCommand.ExecuteReader
            ' Reset before reading, so a code with no history rows leaves editan at 0.
            editan = 0
            If sqlReader.HasRows = True Then
                While sqlReader.Read
                    editan = sqlReader!jumlahedit
                End While
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            If Not (sqlReader Is Nothing) AndAlso Not sqlReader.IsClosed Then
                sqlReader.Close()
            End If
            Call TutupDB()
        End Try

    End Sub


    Private Sub BtnSimpanFix1_Click(sender As Object, e As EventArgs) Handles BtnSimpanFix1.Click
        Call EnsureChkAktif()
        Call EnsureAktifColumn()
        ' cekaktif copies the checkbox into aktif before either SQL statement reads it.
        Call cekaktif()
        Try
            Call bukaDB()
            sqlCommand = New MySqlCommand("Select * from mssupplier where kodesupplier = @kodesupplier", sqlConnection)
            sqlCommand.Parameters.AddWithValue("@kodesupplier", txtkodesupplier.Text)
            sqlReader = sqlCommand.ExecuteReader
            ' HasRows is captured before the reader is closed, because the reader must be closed
            ' before the insert or update can run on the same connection.
            Dim hasRows As Boolean = sqlReader.HasRows
            If Not (sqlReader Is Nothing) AndAlso Not sqlReader.IsClosed Then
                sqlReader.Close()
            End If
            If hasRows = False Then
                Try
                    ' New supplier: hutang starts at 0, and tanggalcreated holds today's date
                    ' without a time.
                    sqlCommand = New MySqlCommand("insert into mssupplier(kodesupplier, namasupplier, alamat, telp, hutang, namawajibpajak, npwp, jalan, block, nomor, rt, rw, kecamatan, kelurahan, kabupaten, propinsi, kodepos, aktif, tanggalcreated) values(@kodesupplier, @namasupplier, @alamat, @telp, 0, @namawajibpajak, @npwp, @jalan, @block, @nomor, @rt, @rw, @kecamatan, @kelurahan, @kabupaten, @propinsi, @kodepos, @aktif, @tanggalcreated)", sqlConnection)
                    sqlCommand.Parameters.AddWithValue("@kodesupplier", txtkodesupplier.Text)
                    sqlCommand.Parameters.AddWithValue("@namasupplier", txtnamasupplier.Text)
                    sqlCommand.Parameters.AddWithValue("@alamat", txtalamat.Text)
                    sqlCommand.Parameters.AddWithValue("@telp", txttelp.Text)
                    sqlCommand.Parameters.AddWithValue("@namawajibpajak", txtnamawajibpajak.Text)
                    sqlCommand.Parameters.AddWithValue("@npwp", txtnpwp.Text)
                    sqlCommand.Parameters.AddWithValue("@jalan", txtjalan.Text)
                    sqlCommand.Parameters.AddWithValue("@block", txtblock.Text)
                    sqlCommand.Parameters.AddWithValue("@nomor", txtnomor.Text)
                    sqlCommand.Parameters.AddWithValue("@rt", txtrt.Text)
                    sqlCommand.Parameters.AddWithValue("@rw", txtrw.Text)
                    sqlCommand.Parameters.AddWithValue("@kecamatan", txtkecamatan.Text)
                    sqlCommand.Parameters.AddWithValue("@kelurahan", txtkelurahan.Text)
                    sqlCommand.Parameters.AddWithValue("@kabupaten", txtkabupaten.Text)
                    sqlCommand.Parameters.AddWithValue("@propinsi", txtpropinsi.Text)
                    sqlCommand.Parameters.AddWithValue("@kodepos", txtkodepos.Text)
                    sqlCommand.Parameters.AddWithValue("@aktif", aktif)
                    sqlCommand.Parameters.AddWithValue("@tanggalcreated", Format(Now(), "yyyy-MM-dd"))
                    sqlCommand.ExecuteNonQuery()
                Catch ex As Exception
                    MsgBox(ex.ToString)
                    Return
                End Try

                ' When the insert fails, its error is shown and the save stops here, so no history
                ' row is written and the form stays open.
                Call tambahtrhistori()
            Else
                Try
                    ' Existing supplier: hutang and tanggalcreated are left as they are, and
                    ' tanggaledit gets today's date.
                    sqlCommand = New MySqlCommand("update mssupplier set namasupplier = @namasupplier,alamat = @alamat, telp = @telp, namawajibpajak = @namawajibpajak, npwp = @npwp, jalan = @jalan, block = @block, nomor = @nomor, rt = @rt, rw = @rw, kecamatan = @kecamatan, kelurahan = @kelurahan, kabupaten = @kabupaten, propinsi = @propinsi, kodepos = @kodepos, aktif = @aktif, tanggaledit = @tanggaledit where kodesupplier = @kodesupplier", sqlConnection)
                    sqlCommand.Parameters.AddWithValue("@namasupplier", txtnamasupplier.Text)
                    sqlCommand.Parameters.AddWithValue("@alamat", txtalamat.Text)
                    sqlCommand.Parameters.AddWithValue("@telp", txttelp.Text)
                    sqlCommand.Parameters.AddWithValue("@namawajibpajak", txtnamawajibpajak.Text)
                    sqlCommand.Parameters.AddWithValue("@npwp", txtnpwp.Text)
                    sqlCommand.Parameters.AddWithValue("@jalan", txtjalan.Text)
                    sqlCommand.Parameters.AddWithValue("@block", txtblock.Text)
                    sqlCommand.Parameters.AddWithValue("@nomor", txtnomor.Text)
                    sqlCommand.Parameters.AddWithValue("@rt", txtrt.Text)
                    sqlCommand.Parameters.AddWithValue("@rw", txtrw.Text)
                    sqlCommand.Parameters.AddWithValue("@kecamatan", txtkecamatan.Text)
                    sqlCommand.Parameters.AddWithValue("@kelurahan", txtkelurahan.Text)
                    sqlCommand.Parameters.AddWithValue("@kabupaten", txtkabupaten.Text)
                    sqlCommand.Parameters.AddWithValue("@propinsi", txtpropinsi.Text)
                    sqlCommand.Parameters.AddWithValue("@kodepos", txtkodepos.Text)
                    sqlCommand.Parameters.AddWithValue("@aktif", aktif)
                    sqlCommand.Parameters.AddWithValue("@tanggaledit", Format(Now(), "yyyy-MM-dd"))
                    sqlCommand.Parameters.AddWithValue("@kodesupplier", txtkodesupplier.Text)
                    sqlCommand.ExecuteNonQuery()
                Catch ex As Exception
                    MsgBox(ex.ToString)
                    Return
                End Try
                ' Likewise, no edit history is written when the update fails.
                Call edittrhistori()
            End If

            If Not (sqlReader Is Nothing) AndAlso Not sqlReader.IsClosed Then
                sqlReader.Close()
            End If

            ' Reached only after a successful insert or update. FLISTSUPPLIER is handed to
            ' AccessControlHelper.RefreshOpenFormDataRecord before this form closes.
            Call AccessControlHelper.RefreshOpenFormDataRecord(GetType(FLISTSUPPLIER))
            Me.Close()


        Catch ex As Exception
            ' Errors from the existence check end up here, and the form then stays open. The
            ' history methods show their own errors instead.
            MsgBox(ex.Message)
        Finally
            If Not (sqlReader Is Nothing) AndAlso Not sqlReader.IsClosed Then
                sqlReader.Close()
            End If
            Call TutupDB()
        End Try
    End Sub

    Private Sub BtnSimpanKeluarFix1_Click(sender As Object, e As EventArgs)
        ' Closes the form only when the user answers Yes.
        If MsgBox("Yakin Ingin Keluar Dari Edit Supplier?", vbYesNo, "Exit") = vbYes Then
            Me.Close()
        End If

    End Sub

    Private Sub FEDITSUPPLIER_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        EnsureChkAktif()
        EnsureAktifColumn()
        ' A fresh form starts with the supplier marked active. data overwrites aktif and the
        ' checkbox when it loads an existing record.
        aktif = "AKTIF"
        centangaktif()
    End Sub

End Class
