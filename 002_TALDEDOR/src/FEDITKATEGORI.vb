' Edits one category row in mskategori. The form either generates a new category code or loads the
' stored status of a code it was given, and shows an active flag, a program flag and six discount
' fields. On save it inserts a new row or updates the existing one, and writes a history row to
' table xyz in the same transaction. The fields aktif and program hold the flag text that gets
' written; cekaktif and cekprogram fill them from the check boxes, and centangaktif copies aktif
' back to the check box. Each database step calls bukaDB before and TutupDB after using the shared
' sqlConnection.
Imports MySql.Data.MySqlClient
Imports DevExpress.XtraBars

Public Class FEDITKATEGORI
    ''' <summary>
    ''' Status text written to the aktif column; any value other than exactly TIDAK shows as
    ''' checked.
    ''' </summary>
    Private aktif As String = "AKTIF"
    ''' <summary>
    ''' Y or N flag written to the program column, refreshed from CheckEdit1 before each save.
    ''' </summary>
    Private program As Char = "N"c

    ' Pastikan kolom aktif tersedia
    Private Sub EnsureAktifColumn()
        ' Runs on every load. If the aktif column is absent it is added with default AKTIF, then
        ' NULL or blank values are backfilled so later reads always find a status. Any error is
        ' swallowed, so a failed check still lets the form open.
        Try
            bukaDB()
            Dim hasColumn As Boolean = False
            Using chk As New MySqlCommand("SHOW COLUMNS FROM mskategori LIKE 'aktif'", sqlConnection)
                Using rd = chk.ExecuteReader()
                    ' SHOW COLUMNS with LIKE returns one row per matching column, so a successful
                    ' first Read means the column exists.
                    hasColumn = rd.Read()
                End Using
            End Using
            If Not hasColumn Then
                Using ddl As New MySqlCommand("ALTER TABLE mskategori ADD COLUMN aktif VARCHAR(10) NOT NULL DEFAULT 'AKTIF'", sqlConnection)
                    ddl.ExecuteNonQuery()
                End Using
            End If
            Using defaultAktif As New MySqlCommand("UPDATE mskategori SET aktif = 'AKTIF' WHERE aktif IS NULL OR aktif=''", sqlConnection)
                defaultAktif.ExecuteNonQuery()
            End Using
        Catch
        Finally
            ' Closing is wrapped on its own so a failure there cannot escape the Load handler
            ' either.
            Try
                TutupDB()
            Catch
            End Try
        End Try
    End Sub

    Private Sub EnsureChkAktif()
        If chkAktif Is Nothing Then Exit Sub
    End Sub

    Private Sub LoadStatusAktifByKode()
        ' With no code in TextEdit1 there is nothing to look up. If no row matches, aktif and the
        ' check box keep their current values.
        If String.IsNullOrWhiteSpace(TextEdit1.Text) Then Exit Sub
        Try
            bukaDB()
            Using cmd As New MySqlCommand("select aktif from mskategori where kodekategori=@k limit 1", sqlConnection)
                cmd.Parameters.AddWithValue("@k", TextEdit1.Text)
                Using rd = cmd.ExecuteReader()
                    If rd.Read() Then
                        ' A NULL or blank stored status is treated as AKTIF, matching the column
                        ' default.
                        aktif = If(IsDBNull(rd("aktif")), "", rd("aktif").ToString())
                        If String.IsNullOrWhiteSpace(aktif) Then aktif = "AKTIF"
                        centangaktif()
                    End If
                End Using
            End Using
        Catch
        Finally
            TutupDB()
        End Try
    End Sub

    Private Sub cekaktif()
        ' The form only ever writes two values: AKTIF when checked, TIDAK otherwise.
        aktif = If(chkAktif.Checked, "AKTIF", "TIDAK")
    End Sub

    Private Sub centangaktif()
        ' Any stored text other than exactly TIDAK, including unexpected values, shows as active.
        chkAktif.Checked = (aktif <> "TIDAK")
    End Sub

    ''' <summary>
    ''' Converts a text box entry to a decimal without throwing; empty or unparseable text gives 0.
    ''' The first TryParse uses the current culture. If that fails, all dots and commas are stripped
    ''' and parsing is retried, so under a culture with a dot decimal separator, "12.5.0" becomes
    ''' 1250.
    ''' </summary>
    Private Function ParseDecimalSafe(ByVal s As String) As Decimal
        If String.IsNullOrWhiteSpace(s) Then Return 0D
        Dim d As Decimal
        If Decimal.TryParse(s, d) Then Return d
        If Decimal.TryParse(s.Replace(".", "").Replace(",", ""), d) Then Return d
        Return 0D
    End Function

    Private Sub FormatNumeric(ByVal tb As DevExpress.XtraEditors.TextEdit)
        Dim d = ParseDecimalSafe(tb.Text)
        ' The format 0.## keeps at most two decimals and drops trailing zeros, so 12.50 shows as
        ' 12.5 and 7.00 as 7; anything beyond the second decimal is rounded away.
        tb.Text = d.ToString("0.##")
    End Sub

    Sub bersihkan()
        ' A fresh code is generated first, then the name, the six discounts and the program box
        ' are cleared and the status is reset to active.
        kodeotomatis()
        TextEdit2.Text = ""
        txtdiskon11.Text = "0"
        txtdiskon21.Text = "0"
        txtdiskon13.Text = "0"
        txtdiskon12.Text = "0"
        txtdiskon22.Text = "0"
        txtdiskon23.Text = "0"
        CheckEdit1.Checked = False
        aktif = "AKTIF"
        centangaktif()
    End Sub

    Sub kodeotomatis()
        bukaDB()
        Try
            ' Takes the numeric part of each code after its first character and finds the maximum;
            ' IFNULL turns an empty table into 0. For example, if the highest code is K00042,
            ' SUBSTRING gives 00042, CAST gives 42, and the new code is K00043.
            Dim sql As String = "SELECT IFNULL(MAX(CAST(SUBSTRING(kodekategori,2) AS UNSIGNED)),0) FROM mskategori"
            Dim nomor As Integer = 1
            Using cmd As New MySqlCommand(sql, sqlConnection)
                Dim hasil = cmd.ExecuteScalar()
                If hasil IsNot Nothing AndAlso hasil IsNot DBNull.Value Then
                    nomor = Convert.ToInt32(hasil) + 1
                End If
            End Using
            ' D5 pads to five digits; numbers above 99999 simply grow longer, e.g. K100000.
            TextEdit1.Text = "K" & nomor.ToString("D5")
        Catch ex As Exception
            MsgBox("Gagal membuat kode otomatis: " & ex.Message, MsgBoxStyle.Critical)
            ' After the message, the code falls back to the first code so the box is never left
            ' empty.
            TextEdit1.Text = "K00001"
        Finally
            TutupDB()
        End Try
    End Sub

    Private Sub FEDITKATEGORI_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        EnsureChkAktif()
        EnsureAktifColumn()
        ' An empty TextEdit1 at load means a new category, so a code is generated and the status
        ' defaults to active. A code already filled in means an edit, so its stored status is read
        ' instead.
        If String.IsNullOrWhiteSpace(TextEdit1.Text) Then
            kodeotomatis()
            aktif = "AKTIF"
            centangaktif()
        Else
            LoadStatusAktifByKode()
        End If
    End Sub

    ''' <summary>
    ''' Logs a newly inserted category with jumlahedit 0, taking the user from Form1's KODE and NAMA
    ''' captions. It runs on the caller's transaction, so it commits or rolls back together with the
    ''' insert.
    ''' </summary>
    Private Sub tambahtrhistori(trx As MySqlTransaction)
        Const sqlLog As String = "
            INSERT INTO xyz (kodepengguna, namapengguna, kodetransaksi, status, jumlahedit, tanggal)
            VALUES (@k,@n,@t,@s,0,@w)
        "
        Using cmd As New MySqlCommand(sqlLog, sqlConnection, trx)
            cmd.Parameters.AddWithValue("@k", Form1.KODE.Caption)
            cmd.Parameters.AddWithValue("@n", Form1.NAMA.Caption)
            cmd.Parameters.AddWithValue("@t", TextEdit1.Text)
            cmd.Parameters.AddWithValue("@s", "SIMPAN KATEGORI-" & TextEdit2.Text)
            cmd.Parameters.AddWithValue("@w", DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss"))
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    Private Function getLastEditCount(trx As MySqlTransaction) As Integer
        Dim lastEdit As Integer = 0
        ' Returns the jumlahedit of the newest history row for the current code, or 0 when the
        ' code has no history yet.
        Const sqlCountLast As String = "
            SELECT jumlahedit FROM xyz
            WHERE kodetransaksi=@t
            ORDER BY tanggal DESC
            LIMIT 1
        "
        Using cmd As New MySqlCommand(sqlCountLast, sqlConnection, trx)
            cmd.Parameters.AddWithValue("@t", TextEdit1.Text)
            Dim obj = cmd.ExecuteScalar()
            If obj IsNot Nothing AndAlso obj IsNot DBNull.Value Then
                lastEdit = Convert.ToInt32(obj)
            End If
        End Using
        Return lastEdit
    End Function

    Private Sub edittrhistori(trx As MySqlTransaction)
        Dim lastEdit As Integer = getLastEditCount(trx)
        ' The counter grows by one for each save of an existing code: the insert logs 0, the first
        ' edit logs 1, the next logs 2, and so on.
        Dim jumlahedit As Integer = lastEdit + 1

        Const sqlLog As String = "
            INSERT INTO xyz (kodepengguna, namapengguna, kodetransaksi, status, jumlahedit, tanggal)
            VALUES (@k,@n,@t,@s,@j,@w)
        "
        Using cmd As New MySqlCommand(sqlLog, sqlConnection, trx)
            cmd.Parameters.AddWithValue("@k", Form1.KODE.Caption)
            cmd.Parameters.AddWithValue("@n", Form1.NAMA.Caption)
            cmd.Parameters.AddWithValue("@t", TextEdit1.Text)
            cmd.Parameters.AddWithValue("@s", "EDIT KATEGORI-" & TextEdit2.Text)
            cmd.Parameters.AddWithValue("@j", jumlahedit)
            cmd.Parameters.AddWithValue("@w", DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss"))
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    Private Sub BtnSimpanFix1_Click(sender As Object, e As EventArgs) Handles BtnSimpanFix1.Click
        ' Both flags are refreshed from their check boxes before the parameters are built, so the
        ' saved values match what is on screen.
        cekprogram()
        EnsureChkAktif()
        cekaktif()

        ' Discount texts are parsed before the transaction opens, so bad input is saved as 0
        ' instead of aborting the save.
        Dim d11 As Decimal = ParseDecimalSafe(txtdiskon11.Text)
        Dim d21 As Decimal = ParseDecimalSafe(txtdiskon21.Text)
        Dim d13 As Decimal = ParseDecimalSafe(txtdiskon13.Text)
        Dim d12 As Decimal = ParseDecimalSafe(txtdiskon12.Text)
        Dim d22 As Decimal = ParseDecimalSafe(txtdiskon22.Text)
        Dim d23 As Decimal = ParseDecimalSafe(txtdiskon23.Text)

        bukaDB()
        ' The existence check, the write and the history row all share one transaction, so a
        ' failure in any step rolls back the others.
        Using tx = sqlConnection.BeginTransaction()
            Try
                Dim exists As Boolean
                Using cek As New MySqlCommand("SELECT 1 FROM mskategori WHERE kodekategori=@k LIMIT 1", sqlConnection, tx)
                    cek.Parameters.AddWithValue("@k", TextEdit1.Text)
                    ' ExecuteScalar returns Nothing when no row matches, which selects the insert
                    ' branch.
                    exists = (cek.ExecuteScalar() IsNot Nothing)
                End Using

                If Not exists Then
                    Const sqlIns As String = "
                        INSERT INTO mskategori
                        (kodekategori, kategori, aktif, tanggalcreated,
                         diskonpartai11, diskonpartai12, diskonpartai13,
                         diskonpartai21, diskonpartai22, diskonpartai23,
                         program)
                        VALUES
                        (@k, @kat, @aktif, @tc,
                         @d11, @d12, @d13,
                         @d21, @d22, @d23,
                         @program)
                    "
                    Using cmd As New MySqlCommand(sqlIns, sqlConnection, tx)
                        cmd.Parameters.AddWithValue("@k", TextEdit1.Text)
                        cmd.Parameters.AddWithValue("@kat", TextEdit2.Text)
                        cmd.Parameters.AddWithValue("@aktif", aktif)
                        ' Only tanggalcreated is set on insert and only tanggaledit on update,
                        ' both as date text without a time.
                        cmd.Parameters.AddWithValue("@tc", DateTime.Now.ToString("yyyy-MM-dd"))
                        cmd.Parameters.AddWithValue("@d11", d11)
                        cmd.Parameters.AddWithValue("@d12", d12)
                        cmd.Parameters.AddWithValue("@d13", d13)
                        cmd.Parameters.AddWithValue("@d21", d21)
                        cmd.Parameters.AddWithValue("@d22", d22)
                        cmd.Parameters.AddWithValue("@d23", d23)
                        cmd.Parameters.AddWithValue("@program", program)
                        cmd.ExecuteNonQuery()
                    End Using
                    tambahtrhistori(tx)
                Else
                    Const sqlUpd As String = "
                        UPDATE mskategori SET
                            kategori=@kat,
                            aktif=@aktif,
                            tanggaledit=@te,
                            diskonpartai11=@d11,
                            diskonpartai12=@d12,
                            diskonpartai13=@d13,
                            diskonpartai21=@d21,
                            diskonpartai22=@d22,
                            diskonpartai23=@d23,
                            program=@program
                        WHERE kodekategori=@k
                    "
                    Using cmd As New MySqlCommand(sqlUpd, sqlConnection, tx)
                        cmd.Parameters.AddWithValue("@kat", TextEdit2.Text)
                        cmd.Parameters.AddWithValue("@aktif", aktif)
                        cmd.Parameters.AddWithValue("@te", DateTime.Now.ToString("yyyy-MM-dd"))
                        cmd.Parameters.AddWithValue("@d11", d11)
                        cmd.Parameters.AddWithValue("@d12", d12)
                        cmd.Parameters.AddWithValue("@d13", d13)
                        cmd.Parameters.AddWithValue("@d21", d21)
                        cmd.Parameters.AddWithValue("@d22", d22)
                        cmd.Parameters.AddWithValue("@d23", d23)
                        cmd.Parameters.AddWithValue("@program", program)
                        cmd.Parameters.AddWithValue("@k", TextEdit1.Text)
                        cmd.ExecuteNonQuery()
                    End Using
                    edittrhistori(tx)
                End If

                tx.Commit()

            Catch ex As Exception
                ' After the rollback the connection is closed here and the method returns early.
                ' The list refresh and closing the form therefore happen only after a successful
                ' commit.
                tx.Rollback()
                MsgBox("Gagal menyimpan kategori: " & ex.Message, MsgBoxStyle.Critical)
                TutupDB()
                Exit Sub
            End Try
        End Using
        TutupDB()

        ' Refresh data record pada FLISTKATEGORI tanpa mengubah tampilan
        Try
            ' Reloads records in an open FLISTKATEGORI form; any error here is ignored because the
            ' save is already committed.
            AccessControlHelper.RefreshOpenFormDataRecord(GetType(FLISTKATEGORI))
        Catch
        End Try

        Me.Close()
    End Sub

    Private Sub BtnSimpanKeluarFix1_Click(sender As Object, e As EventArgs)
        ' Closes without saving, and only when the user answers Yes.
        If MsgBox("Yakin Ingin Keluar Dari Kategori?", MsgBoxStyle.YesNo, "Exit") = vbYes Then
            Me.Close()
        End If
    End Sub

    Public Sub cekprogram()
        program = If(CheckEdit1.Checked, "Y"c, "N"c)
    End Sub

    Private Sub CheckEdit1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckEdit1.CheckedChanged
        ' Keeps program in step with the check box as it changes, on top of the refresh before
        ' saving.
        cekprogram()
    End Sub

    Private Sub txtdiskon11_Leave(sender As Object, e As EventArgs) Handles txtdiskon11.Leave
        ' Each Leave handler normalises its box when focus leaves it, so the user sees the value
        ' that will be parsed at save time.
        FormatNumeric(txtdiskon11)
    End Sub

    Private Sub txtdiskon12_Leave(sender As Object, e As EventArgs) Handles txtdiskon21.Leave
        FormatNumeric(txtdiskon21)
    End Sub

    Private Sub txtdiskon13_Leave(sender As Object, e As EventArgs) Handles txtdiskon13.Leave
        FormatNumeric(txtdiskon13)
    End Sub

    Private Sub txtdiskon21_Leave(sender As Object, e As EventArgs) Handles txtdiskon12.Leave
        FormatNumeric(txtdiskon12)
    End Sub

    Private Sub txtdiskon22_Leave(sender As Object, e As EventArgs) Handles txtdiskon22.Leave
        FormatNumeric(txtdiskon22)
    End Sub

    Private Sub txtdiskon23_Leave(sender As Object, e As EventArgs) Handles txtdiskon23.Leave
        FormatNumeric(txtdiskon23)
    End Sub
End Class
