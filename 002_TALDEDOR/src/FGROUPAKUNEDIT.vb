Imports MySql.Data.MySqlClient

''' <summary>
''' Adds or edits one account group in msgrupakun under a heading (msjudulakun) and a sub-heading
''' (mssubjudul), and writes a row to the history table xyz for each save.
''' </summary>
Public Class FGROUPAKUNEDIT

    ''' <summary>
    ''' Closes the shared sqlReader if a previous caller left it open. Every database method here
    ''' calls this before bukaDB, so a leftover reader does not hold the connection.
    ''' </summary>
    Private Sub TutupReader()
        If Not (sqlReader Is Nothing) Then
            If Not (sqlReader.IsClosed) Then sqlReader.Close()
        End If
    End Sub

    Sub isilookupjudul()
        Dim dt As New DataTable
        Try
            TutupReader()
            Call bukaDB()
            ' Only headings with dlt '0' are offered, in code order. If the query fails, the
            ' lookup is bound to an empty table.
            tabel = "select kodejudul, namajudul from msjudulakun where dlt = '0' order by kodejudul"
            Using da As New MySqlDataAdapter(tabel, sqlConnection)
                da.Fill(dt)
            End Using
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            TutupDB()
        End Try
        With lookupeditjudul
            .Properties.DataSource = Nothing
            .Properties.DataSource = dt
            .Properties.ValueMember = "kodejudul"
            .Properties.DisplayMember = "namajudul"
            .Properties.AutoSearchColumnIndex = 1
            .Properties.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup
            .Properties.BestFit()
        End With
    End Sub

    Sub isilookupsubjudul()
        Dim dt As New DataTable
        Try
            TutupReader()
            Call bukaDB()
            ' Sub-headings are filtered by the heading currently selected, so this must run after
            ' lookupeditjudul has its value. The callers are Load, data and EditValueChanged.
            tabel = "select kodesubjudul, subjudul from mssubjudul where kodejudul = @kodejudul and dlt = '0' order by kodesubjudul"
            Using da As New MySqlDataAdapter(tabel, sqlConnection)
                da.SelectCommand.Parameters.AddWithValue("@kodejudul", Convert.ToString(lookupeditjudul.EditValue))
                da.Fill(dt)
            End Using
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            TutupDB()
        End Try
        With lookupsubjudul
            .Properties.DataSource = Nothing
            .Properties.DataSource = dt
            .Properties.ValueMember = "kodesubjudul"
            .Properties.DisplayMember = "subjudul"
            .Properties.AutoSearchColumnIndex = 1
            .Properties.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup
            .Properties.BestFit()
        End With
    End Sub

    ''' <summary>
    ''' Proposes the next numeric group code: the highest existing code plus one. The 999 code is
    ''' the fixed "NON GRUP" entry of FEDITAKUN and is never proposed.
    ''' </summary>
    Sub kodeotomatis()
        Try
            TutupReader()
            Call bukaDB()
            ' The regexp keeps only all-digit codes, and the cast compares them as numbers. For
            ' example, codes 1, 2, 10, 999 and A1 give a max of 10, with 999 and A1 excluded, so
            ' the form proposes 11. With a string comparison, 2 would beat 10. With no matching
            ' rows, ifnull yields 0 and the proposal is 1.
            Using cmd As New MySqlCommand("select ifnull(max(cast(kodegrup as unsigned)),0) from msgrupakun where kodegrup regexp '^[0-9]+$' and kodegrup <> '999'", sqlConnection)
                Dim o = cmd.ExecuteScalar()
                ' Guards against Nothing and DBNull before the conversion, so n falls back to 0.
                Dim n As Long = If(o Is Nothing OrElse IsDBNull(o), 0, Convert.ToInt64(o))
                txtkodegroup.Text = CStr(n + 1)
            End Using
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            TutupDB()
        End Try
    End Sub

    ''' <summary>
    ''' For an existing group, selects its stored heading and sub-heading in the lookups.
    ''' </summary>
    Sub data()
        Dim kodeJudul As String = ""
        Dim kodeSubJudul As String = ""
        Try
            TutupReader()
            Call bukaDB()
            Using cmd As New MySqlCommand("select kodejudul, kodesubjudul from msgrupakun where kodegrup = @kodegrup limit 1", sqlConnection)
                cmd.Parameters.AddWithValue("@kodegrup", txtkodegroup.Text)
                Using r = cmd.ExecuteReader()
                    If r.Read() Then
                        kodeJudul = Convert.ToString(r("kodejudul"))
                        kodeSubJudul = Convert.ToString(r("kodesubjudul"))
                    End If
                End Using
            End Using
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            TutupDB()
        End Try
        ' Order matters here. Setting the heading raises EditValueChanged, which reloads the
        ' sub-headings and picks the first one. The explicit reload then lists that heading's
        ' sub-headings, and only after that can the stored sub-heading be selected. Selecting it
        ' earlier would lose it to the reload.
        If kodeJudul <> "" Then lookupeditjudul.EditValue = kodeJudul
        isilookupsubjudul()
        If kodeSubJudul <> "" Then lookupsubjudul.EditValue = kodeSubJudul
    End Sub

    Private Sub FGROUPAKUNEDIT_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        isilookupjudul()
        ' The mode is chosen by whether the caller filled txtkodegroup before showing the form.
        ' Empty means a new group, and filled means an edit.
        If String.IsNullOrWhiteSpace(txtkodegroup.Text) Then
            ' Opened from TAMBAH: a new code and the first heading and sub-heading.
            kodeotomatis()
            ' Selects the first heading in kodejudul order. Changing the selection raises
            ' EditValueChanged, which already reloads the sub-headings, and the next two lines
            ' repeat that step.
            lookupeditjudul.ItemIndex = 0
            isilookupsubjudul()
            lookupsubjudul.ItemIndex = 0
        Else
            ' Opened from EDIT with code and name already filled: the code stays fixed.
            txtkodegroup.Enabled = False
            data()
        End If
    End Sub

    ''' <summary>
    ''' Keeps the sub-heading consistent with the heading: every heading change reloads the list and
    ''' selects its first entry.
    ''' </summary>
    Private Sub lookupeditjudul_EditValueChanged(sender As Object, e As EventArgs) Handles lookupeditjudul.EditValueChanged
        isilookupsubjudul()
        lookupsubjudul.ItemIndex = 0
    End Sub

    ''' <summary>
    ''' Writes one history row per save into xyz. The user comes from Form1's KODE and NAMA
    ''' captions. The timestamp is stored as yyyy-MM-dd HH:mm:ss, a format whose text order matches
    ''' time order. ambiledit relies on that when it sorts by tanggal.
    ''' </summary>
    Sub tambahtrhistori(status As String, jumlahEdit As Integer)
        TutupReader()
        Try
            Call bukaDB()
            sqlCommand = New MySqlCommand("insert xyz (kodepengguna, namapengguna, kodetransaksi, status, jumlahedit, tanggal) values(@kodepengguna, @namapengguna, @kodetransaksi, @status, @jumlahedit, @tanggal)", sqlConnection)
            sqlCommand.Parameters.AddWithValue("@kodepengguna", Form1.KODE.Caption)
            sqlCommand.Parameters.AddWithValue("@namapengguna", Form1.NAMA.Caption)
            sqlCommand.Parameters.AddWithValue("@kodetransaksi", txtkodegroup.Text)
            sqlCommand.Parameters.AddWithValue("@status", status)
            sqlCommand.Parameters.AddWithValue("@jumlahedit", jumlahEdit)
            sqlCommand.Parameters.AddWithValue("@tanggal", Format(Now, "yyyy-MM-dd HH:mm:ss"))
            sqlCommand.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            TutupDB()
        End Try
    End Sub

    ''' <summary>
    ''' Returns jumlahedit from the newest history row for this group code. It returns 0 when no row
    ''' exists or the query fails. For example, history rows with counts 0, 1 and 2 return 2, so the
    ''' next edit records 3.
    ''' </summary>
    Function ambiledit() As Integer
        TutupReader()
        Try
            Call bukaDB()
            Using cmd As New MySqlCommand("select jumlahedit from xyz where kodetransaksi = @kodetransaksi order by tanggal desc limit 1", sqlConnection)
                cmd.Parameters.AddWithValue("@kodetransaksi", txtkodegroup.Text)
                Dim o = cmd.ExecuteScalar()
                If o Is Nothing OrElse IsDBNull(o) Then Return 0
                Return Convert.ToInt32(o)
            End Using
        Catch
            Return 0
        Finally
            TutupDB()
        End Try
    End Function

    Private Sub BtnSimpanFix1_Click(sender As Object, e As EventArgs) Handles BtnSimpanFix1.Click
        ' Both code and name must be non-blank before anything touches the database.
        If String.IsNullOrWhiteSpace(txtkodegroup.Text) OrElse String.IsNullOrWhiteSpace(txtgroup.Text) Then
            MsgBox("Kode dan nama grup tidak boleh kosong.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        If lookupeditjudul.EditValue Is Nothing OrElse lookupsubjudul.EditValue Is Nothing Then
            MsgBox("Pilih judul dan sub judul akun dulu.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        ' ExecuteScalar yields Nothing when no row matches, so ada is True only if some row,
        ' including a soft-deleted one, already uses this code.
        Dim ada As Boolean
        Try
            TutupReader()
            Call bukaDB()
            Using ck As New MySqlCommand("select 1 from msgrupakun where kodegrup = @kodegrup limit 1", sqlConnection)
                ck.Parameters.AddWithValue("@kodegrup", txtkodegroup.Text)
                ada = (ck.ExecuteScalar() IsNot Nothing)
            End Using

            Dim sql As String
            If Not ada Then
                sql = "insert into msgrupakun(kodegrup, grup, kodejudul, namajudul, kodesubjudul, subjudul, dlt) values(@kodegrup, @grup, @kodejudul, @namajudul, @kodesubjudul, @subjudul, '0')"
            Else
                ' Saving also restores a group that was soft-deleted under the same code.
                sql = "update msgrupakun set grup = @grup, kodejudul = @kodejudul, namajudul = @namajudul, kodesubjudul = @kodesubjudul, subjudul = @subjudul, dlt = '0' where kodegrup = @kodegrup"
            End If
            Using cmd As New MySqlCommand(sql, sqlConnection)
                cmd.Parameters.AddWithValue("@kodegrup", txtkodegroup.Text.Trim())
                cmd.Parameters.AddWithValue("@grup", txtgroup.Text.Trim())
                cmd.Parameters.AddWithValue("@kodejudul", Convert.ToString(lookupeditjudul.EditValue))
                ' The group row stores the heading and sub-heading display text beside their
                ' codes, so names are copied at save time.
                cmd.Parameters.AddWithValue("@namajudul", lookupeditjudul.Text)
                cmd.Parameters.AddWithValue("@kodesubjudul", Convert.ToString(lookupsubjudul.EditValue))
                cmd.Parameters.AddWithValue("@subjudul", lookupsubjudul.Text)
                cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            ' On failure the method exits before history and refresh, and Finally still closes the
            ' connection.
            MsgBox(ex.ToString)
            Exit Sub
        Finally
            TutupDB()
        End Try

        ' History is written after the save's connection is closed. A first save records a count
        ' of 0, and each edit records the previous count plus one.
        If Not ada Then
            tambahtrhistori("SIMPAN GRUP AKUN-" & txtgroup.Text, 0)
        Else
            tambahtrhistori("EDIT GRUP AKUN-" & txtgroup.Text, ambiledit() + 1)
        End If

        ' Refreshes an open FLISTGRUPAKUN so it shows the saved group, and then closes this form.
        Call AccessControlHelper.RefreshOpenFormDataRecord(GetType(FLISTGRUPAKUN))
        Me.Close()
    End Sub

End Class
