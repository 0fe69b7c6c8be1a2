Imports MySql.Data.MySqlClient

''' <summary>
''' Add/edit form for one msmatauang row. A blank code on load means a new mata uang; a prefilled code means
''' an edit.
''' </summary>
Public Class FEDITMATAUANG

    ''' <summary>
    ''' The next code after the highest number behind the one-letter prefix, e.g. M00042 gives
    ''' M00043; an empty table gives M00001.
    ''' </summary>
    Private Sub kodeotomatis()
        ' Opens its own connection; the Finally closes it even if the query or conversion fails.
        bukaDB()
        Try
            ' SUBSTRING from position 2 skips the prefix letter and casts the rest to a number,
            ' and IFNULL gives 0 for an empty table; D5 pads the next number to five digits, so 12
            ' becomes M00013, and codes only widen after 99999.
            Using cmd As New MySqlCommand("SELECT IFNULL(MAX(CAST(SUBSTRING(kodematauang,2) AS UNSIGNED)),0) FROM msmatauang", sqlConnection)
                TextEdit1.Text = "M" & (Convert.ToInt32(cmd.ExecuteScalar()) + 1).ToString("D5")
            End Using
        Finally
            TutupDB()
        End Try
    End Sub

    Private Sub LoadStatusAktifByKode()
        bukaDB()
        Try
            ' With no matching row, ExecuteScalar gives Nothing, which converts to an empty
            ' string, so the box is checked.
            Using cmd As New MySqlCommand("SELECT aktif FROM msmatauang WHERE kodematauang=@k LIMIT 1", sqlConnection)
                cmd.Parameters.AddWithValue("@k", TextEdit1.Text)
                ' Only TIDAK unchecks the box.
                chkAktif.Checked = (Convert.ToString(cmd.ExecuteScalar()) <> "TIDAK")
            End Using
        Finally
            TutupDB()
        End Try
    End Sub

    Private Sub FEDITMATAUANG_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The caller fills TextEdit1 before showing the form when it edits an existing row, so its
        ' contents at load choose between a new and an edited mata uang.
        If String.IsNullOrWhiteSpace(TextEdit1.Text) Then
            kodeotomatis()
        Else
            LoadStatusAktifByKode()
        End If
    End Sub

    ''' <summary>
    ''' Inserts or updates the row and writes its history row (SIMPAN, or EDIT with the edit count
    ''' one above the last) in one transaction.
    ''' </summary>
    Private Sub BtnSimpanFix1_Click(sender As Object, e As EventArgs) Handles BtnSimpanFix1.Click
        ' Only the name is checked; the code was produced by kodeotomatis or supplied by the
        ' caller.
        If String.IsNullOrWhiteSpace(TextEdit2.Text) Then
            MsgBox("Nama mata uang belum diisi.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        ' The words written here are the ones LoadStatusAktifByKode compares against.
        Dim aktif As String = If(chkAktif.Checked, "AKTIF", "TIDAK")

        bukaDB()
        ' The check, the write and the log row run in one transaction and are committed or rolled
        ' back together.
        Using tx = sqlConnection.BeginTransaction()
            Try
                Dim exists As Boolean
                ' The result picks both the SQL statement and whether the log says EDIT or SIMPAN.
                Using cek As New MySqlCommand("SELECT 1 FROM msmatauang WHERE kodematauang=@k LIMIT 1", sqlConnection, tx)
                    cek.Parameters.AddWithValue("@k", TextEdit1.Text)
                    exists = (cek.ExecuteScalar() IsNot Nothing)
                End Using

                Dim sql As String = If(exists,
                    "UPDATE msmatauang SET matauang=@n, aktif=@a WHERE kodematauang=@k",
                    "INSERT INTO msmatauang (kodematauang, matauang, aktif) VALUES (@k, @n, @a)")
                Using cmd As New MySqlCommand(sql, sqlConnection, tx)
                    cmd.Parameters.AddWithValue("@k", TextEdit1.Text)
                    cmd.Parameters.AddWithValue("@n", TextEdit2.Text)
                    cmd.Parameters.AddWithValue("@a", aktif)
                    cmd.ExecuteNonQuery()
                End Using

                Dim jumlahedit As Integer = 0
                If exists Then
                    ' Takes jumlahedit from the newest log row for this code; with no row or NULL
                    ' the count starts at 0, and the increment makes a first edit 1 and a last
                    ' count of 4 give 5.
                    Using cmdLast As New MySqlCommand("SELECT jumlahedit FROM xyz WHERE kodetransaksi=@t ORDER BY tanggal DESC LIMIT 1", sqlConnection, tx)
                        cmdLast.Parameters.AddWithValue("@t", TextEdit1.Text)
                        Dim last = cmdLast.ExecuteScalar()
                        If last IsNot Nothing AndAlso last IsNot DBNull.Value Then jumlahedit = Convert.ToInt32(last)
                    End Using
                    jumlahedit += 1
                End If
                ' The history row records the user from Form1's KODE and NAMA captions and the
                ' local time as text.
                Using cmdLog As New MySqlCommand("INSERT INTO xyz (kodepengguna, namapengguna, kodetransaksi, status, jumlahedit, tanggal) VALUES (@kp,@np,@t,@s,@j,@w)", sqlConnection, tx)
                    cmdLog.Parameters.AddWithValue("@kp", Form1.KODE.Caption)
                    cmdLog.Parameters.AddWithValue("@np", Form1.NAMA.Caption)
                    cmdLog.Parameters.AddWithValue("@t", TextEdit1.Text)
                    cmdLog.Parameters.AddWithValue("@s", If(exists, "EDIT", "SIMPAN") & " MATA UANG-" & TextEdit2.Text)
                    cmdLog.Parameters.AddWithValue("@j", jumlahedit)
                    cmdLog.Parameters.AddWithValue("@w", DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss"))
                    cmdLog.ExecuteNonQuery()
                End Using

                tx.Commit()
            Catch ex As Exception
                ' Rolls back, closes and exits, leaving the form open with the entered values.
                tx.Rollback()
                TutupDB()
                MsgBox("Gagal menyimpan mata uang: " & ex.Message, MsgBoxStyle.Critical)
                Exit Sub
            End Try
        End Using
        ' Only reached after the commit, since the Catch exits early.
        TutupDB()
        Me.Close()
    End Sub

End Class
