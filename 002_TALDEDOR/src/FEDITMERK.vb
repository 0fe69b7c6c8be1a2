' Lets the user create or edit one brand row in msmerk, with an active/inactive flag and an audit
' row in xyz for every save. On load, a blank code box switches to new-entry mode through
' bersihkan, which shows the next generated M-code; a filled box loads that code's stored status
' into the checkbox. Saving runs in a single transaction: it picks the code, makes sure the aktif
' column exists, copies the checkbox into aktif, inserts or updates, and logs the history row with
' its edit count. It commits before closing. The aktif and isBaru fields carry state from load or
' clear into the save.
Imports MySql.Data.MySqlClient

Public Class FEDITMERK
    ''' <summary>
    ''' Holds the status text that is written to msmerk.aktif; only "TIDAK" is treated as inactive
    ''' when a stored value is read back.
    ''' </summary>
    Dim aktif As String = "AKTIF"
    ''' <summary>
    ''' Set only by bersihkan; when True, a save whose code already exists gets a freshly generated
    ''' code instead of updating that row.
    ''' </summary>
    Dim isBaru As Boolean = False


    ''' <summary>
    ''' Brings the table to the shape that the load and save queries assume: it adds aktif with
    ''' default AKTIF when SHOW COLUMNS returns no row, then fills null or empty values with AKTIF.
    ''' </summary>
    Private Sub EnsureAktifColumn(conn As MySqlConnection, tx As MySqlTransaction)
        Dim exists As Boolean = False
        Using cekCol As New MySqlCommand("SHOW COLUMNS FROM msmerk LIKE 'aktif'", conn, tx)
            Using r = cekCol.ExecuteReader()
                ' True when the LIKE pattern matched a column, so the ALTER below runs only when
                ' the column is absent.
                exists = r.Read()
            End Using
        End Using
        If Not exists Then
            Using alter As New MySqlCommand("ALTER TABLE msmerk ADD COLUMN aktif VARCHAR(10) NOT NULL DEFAULT 'AKTIF'", conn, tx)
                alter.ExecuteNonQuery()
            End Using
        End If
        Using upd As New MySqlCommand("UPDATE msmerk SET aktif = 'AKTIF' WHERE aktif IS NULL OR aktif=''", conn, tx)
            upd.ExecuteNonQuery()
        End Using
    End Sub

    Private Sub EnsureChkAktif()
        If chkAktif IsNot Nothing Then Return
    End Sub

    ''' <summary>
    ''' Mirrors one code's stored status into aktif and the checkbox; when no row matches, both keep
    ''' their current values.
    ''' </summary>
    Private Sub LoadStatusAktifByKode(conn As MySqlConnection, tx As MySqlTransaction, kode As String)
        Dim q = "SELECT aktif FROM msmerk WHERE kodemerk=@k LIMIT 1;"

        Using cmd As New MySqlCommand(q, conn, tx)
            cmd.Parameters.AddWithValue("@k", kode)
            Using r = cmd.ExecuteReader()
                If r.Read() Then
                    aktif = If(IsDBNull(r("aktif")), "", r("aktif").ToString())
                    ' Null or blank stored values count as active, so the box ends up checked for
                    ' them.
                    If String.IsNullOrWhiteSpace(aktif) Then aktif = "AKTIF"
                    chkAktif.Checked = Not (aktif = "TIDAK")
                End If
            End Using
        End Using
    End Sub

    Private Sub CekAktif()
        ' Must run before the insert or update, because both bind the aktif field rather than
        ' reading the checkbox.
        aktif = If(chkAktif.Checked, "AKTIF", "TIDAK")
    End Sub

    ' ==================== AUTO CODE MERK ====================
    Public Function NextKodeMerk(conn As MySqlConnection, tx As MySqlTransaction) As String
        ' Orders by the numeric part so that M10 ranks above M9, where a text sort would put M9
        ' first; both upper- and lower-case m prefixes are considered.
        Dim sqlMax As String =
            "SELECT kodemerk FROM msmerk " &
            "WHERE kodemerk REGEXP '^[mM][0-9]+$' " &
            "ORDER BY CAST(SUBSTRING(kodemerk, 2) AS UNSIGNED) DESC LIMIT 1;"
        Using cmd As New MySqlCommand(sqlMax, conn, tx)
            Dim obj = cmd.ExecuteScalar()
            Dim nextNum As Integer = 1
            ' With no matching code, nextNum stays 1, giving M00001.
            If obj IsNot DBNull.Value AndAlso obj IsNot Nothing Then
                Dim raw = CStr(obj).Trim()
                ' Example: raw "M00042" gives numb "00042", n becomes 42, and the result is
                ' "M00043".
                Dim numb = If(raw.Length > 1, raw.Substring(1).Trim(), "0")
                Dim n As Integer
                ' A numeric part too large for Integer fails TryParse and leaves nextNum at 1.
                If Integer.TryParse(numb, n) Then nextNum = n + 1
            End If
            ' D5 pads to at least five digits without truncating, so 123456 yields M123456.
            Return "M" & nextNum.ToString("D5")
        End Using
    End Function

    ''' <summary>
    ''' Records the user whose code and name Form1 is showing, the brand code, a status text, the
    ''' edit count and the current time.
    ''' </summary>
    Private Sub InsertHist(conn As MySqlConnection, tx As MySqlTransaction, kode As String, statusText As String, jumlahEdit As Integer)
        Dim sqlH As String =
            "INSERT INTO xyz (kodepengguna, namapengguna, kodetransaksi, status, jumlahedit, tanggal) " &
            "VALUES (@kp, @np, @kt, @st, @je, @tgl);"
        Using histCmd As New MySqlCommand(sqlH, conn, tx)
            histCmd.Parameters.AddWithValue("@kp", Form1.KODE.Caption)
            histCmd.Parameters.AddWithValue("@np", Form1.NAMA.Caption)
            histCmd.Parameters.AddWithValue("@kt", kode)
            histCmd.Parameters.AddWithValue("@st", statusText)
            histCmd.Parameters.AddWithValue("@je", jumlahEdit)
            histCmd.Parameters.AddWithValue("@tgl", Date.Now)
            histCmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' Takes jumlahedit from the newest history row for the code by tanggal, or 0 when there is
    ''' none, so the first edit logs 1.
    ''' </summary>
    Private Function GetLastEditCount(conn As MySqlConnection, tx As MySqlTransaction, kode As String) As Integer
        Dim q As String =
            "SELECT jumlahedit FROM xyz WHERE kodetransaksi = @kt ORDER BY tanggal DESC LIMIT 1;"
        Using cmd As New MySqlCommand(q, conn, tx)
            cmd.Parameters.AddWithValue("@kt", kode)
            Dim o = cmd.ExecuteScalar()
            If o Is Nothing OrElse o Is DBNull.Value Then Return 0
            Return Convert.ToInt32(o)
        End Using
    End Function

    ' ==================== CLEAR ====================
    Public Sub bersihkan()
        EnsureChkAktif()
        isBaru = True
        Try
            Call bacanote()
            Using connection As New MySqlConnection(konek)
                connection.Open()
                Using tx = connection.BeginTransaction()
                    ' The generated code is only displayed and nothing is inserted here, so the
                    ' commit simply ends a read-only transaction.
                    TextEdit1.Text = NextKodeMerk(connection, tx)
                    tx.Commit()
                End Using
            End Using
        Catch
            ' If the database cannot be reached, the code is left blank so saving assigns one.
            TextEdit1.Text = ""
        End Try

        TextEdit2.Text = ""

        ' A new entry always starts as active, both in the field and on the checkbox.
        aktif = "AKTIF"
        chkAktif.Checked = True
    End Sub

    ' ==================== SIMPAN  ====================
    Private Sub BtnSimpanFix1_Click(sender As Object, e As EventArgs) Handles BtnSimpanFix1.Click
        EnsureChkAktif()

        ' Checked before any database work, so a blank name never opens a connection.
        If String.IsNullOrWhiteSpace(TextEdit2.Text) Then
            PopupHelper.Show("Nama merk tidak boleh kosong.", "Validasi", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        Try
            Call bacanote()
            Using connection As New MySqlConnection(konek)
                connection.Open()
                Using tx = connection.BeginTransaction()
                    ' A blank box gets a generated code; otherwise the typed code is trimmed and
                    ' used, and it may match an existing row.
                    Dim kode As String = If(String.IsNullOrWhiteSpace(TextEdit1.Text),
                                        NextKodeMerk(connection, tx),
                                        TextEdit1.Text.Trim())
                    EnsureAktifColumn(connection, tx)
                    CekAktif()

                    ' Insert/Update 
                    Dim exists As Boolean

                    Using ck As New MySqlCommand(
                    "SELECT 1 FROM msmerk WHERE kodemerk=@k LIMIT 1;", connection, tx)
                        ck.Parameters.AddWithValue("@k", kode)
                        ' ExecuteScalar returns Nothing when no row matches, which sends the save
                        ' to the insert path.
                        exists = (ck.ExecuteScalar() IsNot Nothing)
                    End Using

                    ' A new brand whose shown code is already taken gets a fresh code instead.
                    If exists AndAlso isBaru Then
                        kode = NextKodeMerk(connection, tx)
                        exists = False
                    End If

                    ' The insert path sets tanggalcreated and logs with edit count 0; the update
                    ' path sets tanggaledit instead.
                    If Not exists Then
                        Using ins As New MySqlCommand(
                        "INSERT INTO msmerk(kodemerk, merk, aktif, tanggalcreated) " &
                        "VALUES(@k, @m, @a, @tgl);", connection, tx)
                            ins.Parameters.AddWithValue("@k", kode)
                            ins.Parameters.AddWithValue("@m", TextEdit2.Text.Trim())
                            ins.Parameters.AddWithValue("@a", aktif)
                            ins.Parameters.AddWithValue("@tgl", Date.Today)
                            ins.ExecuteNonQuery()
                        End Using

                        ' Log 
                        InsertHist(connection, tx, kode, "SIMPAN MERK - " & TextEdit2.Text.Trim(), 0)
                    Else
                        Using upd As New MySqlCommand(
                        "UPDATE msmerk " &
                        "SET merk=@m, aktif=@a, tanggaledit=@tgl " &
                        "WHERE kodemerk=@k;", connection, tx)
                            upd.Parameters.AddWithValue("@k", kode)
                            upd.Parameters.AddWithValue("@m", TextEdit2.Text.Trim())
                            upd.Parameters.AddWithValue("@a", aktif)
                            upd.Parameters.AddWithValue("@tgl", Date.Today)
                            upd.ExecuteNonQuery()
                        End Using

                        ' Log EDIT 
                        Dim lastEdit As Integer = GetLastEditCount(connection, tx, kode)
                        ' Edit counts build on the last logged value: if the newest history row
                        ' for M00007 holds 2, this row holds 3.
                        InsertHist(connection, tx, kode, "EDIT MERK - " & TextEdit2.Text.Trim(), lastEdit + 1)
                    End If

                    ' Written back before the commit so the box shows the code actually used,
                    ' including a regenerated one.
                    TextEdit1.Text = kode
                    tx.Commit()

                End Using
            End Using

            ' Reached only after the commit; an exception skips it, and the uncommitted
            ' transaction is rolled back when disposed, keeping the form open with the error
            ' shown.
            Me.Close()

        Catch ex As Exception
            PopupHelper.Show("Gagal menyimpan: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub BtnSimpanKeluarFix1_Click(sender As Object, e As EventArgs)
        ' Closes the form only when the user answers Yes; any other answer leaves it open.
        Dim a = PopupHelper.Show("Yakin ingin keluar dari Merk?", "Exit", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If a = Windows.Forms.DialogResult.Yes Then
            Me.Close()

        End If
    End Sub

    Private Sub FEDITMERK_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        EnsureChkAktif()

        ' A blank code means a new entry; a filled code means editing an existing brand, whose
        ' status is then loaded.
        If String.IsNullOrWhiteSpace(TextEdit1.Text) Then
            bersihkan()
            Exit Sub
        End If
        Try
            Call bacanote()
            Using connection As New MySqlConnection(konek)
                connection.Open()
                Using tx = connection.BeginTransaction()
                    EnsureAktifColumn(connection, tx)
                    LoadStatusAktifByKode(connection, tx, TextEdit1.Text.Trim())
                    tx.Commit()
                End Using
            End Using
        Catch
            ' When the status cannot be read, the box defaults to active.
            chkAktif.Checked = True
        End Try
    End Sub
End Class
