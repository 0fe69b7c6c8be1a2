Imports MySql.Data.MySqlClient

''' <summary>
''' Manual journal entry (JURNAL UMUM, KAS MASUK, KAS KELUAR) over trjurnalheader/trjurnaldetail.
''' FLISTJURNAL opens it through Form1.ShowMdi and calls BukaBaru(jurnal) or BukaEdit(kode). A
''' journal is saved only when debit equals credit.
''' </summary>
Public Class FJurnalEdit
    ''' <summary>
    ''' Holds "NEW" or "EDIT". The save compares it with whether the header row already exists, so a
    ''' mismatch in either direction aborts the save.
    ''' </summary>
    Private statusjurnal As String = "NEW"
    ''' <summary>
    ''' Bound to GridControl1. BuatTabelDetail replaces it with a fresh table, and the save and
    ''' hitungtotal read the journal lines from it.
    ''' </summary>
    Private dtDetail As DataTable

    ''' <summary>
    ''' Starts a new journal of the given kind with a fresh code and no lines.
    ''' </summary>
    Public Sub BukaBaru(jurnal As String)
        statusjurnal = "NEW"
        ' The kind is set before isitipe runs, because isitipe filters journal types by
        ' cbojurnal's value. A blank argument falls back to JURNAL UMUM.
        cbojurnal.EditValue = If(String.IsNullOrWhiteSpace(jurnal), "JURNAL UMUM", jurnal.Trim().ToUpperInvariant())
        txtsubjek.Text = ""
        txtketerangan.Text = ""
        dttanggal.Value = Now
        ' The table is built before the first hitungtotal. Otherwise hitungtotal would either find
        ' nothing or show the lines of a journal opened earlier.
        BuatTabelDetail()
        kodeotomatis()
        isitipe()
        hitungtotal()
    End Sub

    ''' <summary>
    ''' Loads a saved journal and its lines for editing.
    ''' </summary>
    Public Sub BukaEdit(kode As String)
        statusjurnal = "EDIT"
        ' The fresh table must exist before data_record, which fills its rows straight from
        ' trjurnaldetail.
        BuatTabelDetail()
        ' data_record reads the code from this textbox, so it has to be set first. A Nothing code
        ' becomes an empty string and finds no header.
        txtkodejurnal.Text = If(kode, "").Trim()
        data_record()
        hitungtotal()
    End Sub

    Private Function GetDivisiCode() As String
        Dim divisi As String = ""
        Try
            ' Any failure reading the caption is swallowed and treated like a blank caption.
            divisi = Form1.DIVISI.Caption
        Catch
        End Try
        If String.IsNullOrWhiteSpace(divisi) Then divisi = "00"
        divisi = divisi.Trim()
        ' Only the last six characters are kept. For example, "ABCDEFGH" becomes "CDEFGH", and a
        ' blank caption becomes "00".
        If divisi.Length > 6 Then divisi = divisi.Substring(divisi.Length - 6)
        Return divisi
    End Function

    Private Sub BuatTabelDetail()
        dtDetail = New DataTable
        dtDetail.Columns.Add("kodeakun", GetType(String))
        dtDetail.Columns.Add("namaakun", GetType(String))
        dtDetail.Columns.Add("D", GetType(Decimal))
        dtDetail.Columns.Add("K", GetType(Decimal))
        GridControl1.DataSource = dtDetail
        For Each kolom As String In {"kodeakun", "namaakun"}
            ' Column options are applied only when the view already has a column of that name. The
            ' account columns are read-only, so an account is changed only by deleting the row and
            ' adding a new one.
            If GridView1.Columns(kolom) IsNot Nothing Then GridView1.Columns(kolom).OptionsColumn.AllowEdit = False
        Next
        For Each kolom As String In {"D", "K"}
            If GridView1.Columns(kolom) IsNot Nothing Then
                GridView1.Columns(kolom).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                GridView1.Columns(kolom).DisplayFormat.FormatString = "N2"
            End If
        Next
    End Sub

    ''' <summary>
    ''' The code scheme of the adjusting journals: JU, yy, MM, the last two characters of the
    ''' division and a six-digit sequence, 14 characters in all.
    ''' </summary>
    Sub kodeotomatis()
        ' The prefix is eight characters, which is what left(kodejurnal, 8) compares. With
        ' division "00", the prefix is "JU", year, month, then "00".
        Dim prefix As String = "JU" & Format(Now, "yy") & Format(Now, "MM") & Microsoft.VisualBasic.Right(GetDivisiCode(), 2)
        Dim nourut As Integer = 1
        Try
            Call bukaDB()
            ' Sorting the six-character suffix as text gives numeric order only because every
            ' suffix is zero-padded to six digits.
            Using cmd As New MySqlCommand("select kodejurnal from trjurnalheader where left(kodejurnal, 8) = @pref order by right(kodejurnal, 6) desc limit 1", sqlConnection)
                cmd.Parameters.AddWithValue("@pref", prefix)
                Dim o = cmd.ExecuteScalar()
                If o IsNot Nothing AndAlso Not IsDBNull(o) Then
                    ' If the last code ends in "000041", nourut becomes 42 and the code ends
                    ' "000042". If the suffix doesn't parse, TryParse leaves 0, so numbering
                    ' restarts at 1.
                    Integer.TryParse(Microsoft.VisualBasic.Right(Convert.ToString(o), 6), nourut)
                    nourut += 1
                End If
            End Using
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            Call TutupDB()
        End Try
        ' This runs even after a database error, in which case the code ends in "000001". The save
        ' still catches a clash, because it rejects a NEW journal whose code already exists.
        txtkodejurnal.Text = prefix & nourut.ToString("000000")
    End Sub

    ''' <summary>
    ''' Journal types of the chosen kind (trtipejurnalheader.jurnal).
    ''' </summary>
    Sub isitipe()
        Dim dt As New DataTable
        Try
            Call bukaDB()
            Using da As New MySqlDataAdapter("select kodetipe, tipe, keterangan from trtipejurnalheader where jurnal = @jurnal order by tipe", sqlConnection)
                ' Only types whose jurnal column equals the chosen kind exactly, for example "KAS
                ' MASUK", are loaded.
                da.SelectCommand.Parameters.AddWithValue("@jurnal", Convert.ToString(cbojurnal.EditValue))
                da.Fill(dt)
            End Using
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            Call TutupDB()
        End Try
        With lookuptipe
            .Properties.DataSource = Nothing
            .Properties.DataSource = dt
            .Properties.ValueMember = "kodetipe"
            .Properties.DisplayMember = "tipe"
        End With
        ' Clearing the type makes isiakun see an empty code, so the account list falls back to the
        ' unfiltered query.
        lookuptipe.EditValue = Nothing
        isiakun()
    End Sub

    ''' <summary>
    ''' Accounts that can be posted to (kunci = 0). With a journal type chosen, only the accounts
    ''' of that type are offered.
    ''' </summary>
    Sub isiakun()
        Dim dt As New DataTable
        Try
            Call bukaDB()
            Dim kodeTipe As String = Convert.ToString(lookuptipe.EditValue)
            Dim sql As String
            If String.IsNullOrWhiteSpace(kodeTipe) Then
                sql = "select kodeakun, namaakun from msakun where kunci = 0 and ifnull(dlt,'0') = '0' order by kodeakun"
            Else
                sql = "select distinct a.kodeakun, a.namaakun from msakun a inner join trtipejurnaldetail d on d.kodeakun = a.kodeakun where d.kodetipe = @kodetipe and ifnull(a.dlt,'0') = '0' order by a.kodeakun"
            End If
            Using da As New MySqlDataAdapter(sql, sqlConnection)
                ' The parameter is added in both branches and only matters for the type-filtered
                ' query.
                da.SelectCommand.Parameters.AddWithValue("@kodetipe", kodeTipe)
                da.Fill(dt)
            End Using
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            Call TutupDB()
        End Try
        With lookupakun
            .Properties.DataSource = Nothing
            .Properties.DataSource = dt
            .Properties.ValueMember = "kodeakun"
            .Properties.DisplayMember = "namaakun"
            ' Type-ahead search works on the second column, the account name, rather than the
            ' code.
            .Properties.AutoSearchColumnIndex = 1
            .Properties.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup
            .Properties.BestFit()
        End With
    End Sub

    Sub data_record()
        Dim header As DataRow = Nothing
        Try
            Call bukaDB()
            Using da As New MySqlDataAdapter("select * from trjurnalheader where kodejurnal = @kode", sqlConnection)
                da.SelectCommand.Parameters.AddWithValue("@kode", txtkodejurnal.Text)
                Dim dt As New DataTable
                da.Fill(dt)
                If dt.Rows.Count > 0 Then header = dt.Rows(0)
            End Using
            ' The aliases turn missing account names into "" and NULL amounts into 0, so
            ' hitungtotal and the save see numbers. Lines flagged in dlt are not loaded.
            Using da As New MySqlDataAdapter("select d.kodeakun, ifnull(a.namaakun,'') as namaakun, ifnull(d.D,0) as D, ifnull(d.K,0) as K from trjurnaldetail d left join msakun a on a.kodeakun = d.kodeakun where d.kodejurnal = @kode and ifnull(d.dlt,'0') = '0' order by d.ID", sqlConnection)
                da.SelectCommand.Parameters.AddWithValue("@kode", txtkodejurnal.Text)
                ' Columns are matched by name to the kodeakun, namaakun, D and K columns of
                ' dtDetail.
                da.Fill(dtDetail)
            End Using
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            Call TutupDB()
        End Try
        ' If the code has no header, the fields stay empty. Because statusjurnal is still "EDIT",
        ' a later save stops with "sudah tidak ada".
        If header Is Nothing Then
            MsgBox("Jurnal " & txtkodejurnal.Text & " tidak ditemukan.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        cbojurnal.EditValue = Convert.ToString(header("jurnal"))
        ' isitipe reloads the types for the stored kind and clears the type. The stored type is
        ' then matched below.
        isitipe()
        Dim tipe As String = Convert.ToString(header("tipe"))
        Dim tabelTipe = TryCast(lookuptipe.Properties.DataSource, DataTable)
        If tabelTipe IsNot Nothing Then
            For Each r As DataRow In tabelTipe.Rows
                ' The header stores the type's display name, the same text the save writes from
                ' lookuptipe.Text, so it is matched by name. The first match wins, and setting it
                ' raises EditValueChanged, which narrows the accounts. If nothing matches, the
                ' type stays empty.
                If Convert.ToString(r("tipe")) = tipe Then lookuptipe.EditValue = r("kodetipe") : Exit For
            Next
        End If
        ' A NULL date keeps whatever the picker already shows.
        If Not IsDBNull(header("tanggal")) Then dttanggal.Value = Convert.ToDateTime(header("tanggal"))
        txtsubjek.Text = Convert.ToString(header("subjek"))
        txtketerangan.Text = Convert.ToString(header("keterangan"))
    End Sub

    Private Sub hitungtotal()
        Dim totalD As Decimal = 0D
        Dim totalK As Decimal = 0D
        If dtDetail IsNot Nothing Then
            For Each r As DataRow In dtDetail.Rows
                ' Rows removed through Delete stay in the table as Deleted, and reading their
                ' values would throw, so they are skipped.
                If r.RowState = DataRowState.Deleted Then Continue For
                totalD += Koneksi.ToDecimalSafe(r("D"))
                totalK += Koneksi.ToDecimalSafe(r("K"))
            Next
        End If
        lbltotald.Text = Format(totalD, "N2")
        lbltotalk.Text = Format(totalK, "N2")
        ' The difference is debit minus credit. For example, debit 150,000 and credit 100,000 show
        ' 50,000.00. A balanced journal shows 0.00.
        lblselisih.Text = Format(totalD - totalK, "N2")
    End Sub

    Private Sub FJurnalEdit_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' This runs only if neither BukaBaru nor BukaEdit ran before Load. In that case the form
        ' starts as a new journal.
        If dtDetail Is Nothing Then
            BuatTabelDetail()
            If String.IsNullOrWhiteSpace(Convert.ToString(cbojurnal.EditValue)) Then cbojurnal.EditValue = "JURNAL UMUM"
            kodeotomatis()
            isitipe()
            hitungtotal()
        End If
    End Sub

    Private Sub cbojurnal_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbojurnal.SelectedIndexChanged
        ' Changing the kind reloads the types and clears the type, but lines already in the grid
        ' are kept.
        isitipe()
    End Sub

    Private Sub lookuptipe_EditValueChanged(sender As Object, e As EventArgs) Handles lookuptipe.EditValueChanged
        isiakun()
    End Sub

    Private Sub btntambahbaris_Click(sender As Object, e As EventArgs) Handles btntambahbaris.Click
        If lookupakun.EditValue Is Nothing OrElse String.IsNullOrWhiteSpace(Convert.ToString(lookupakun.EditValue)) Then
            MsgBox("Pilih akun dulu.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Dim debet As Decimal = Koneksi.ToDecimalSafe(txtdebet.Text)
        Dim kredit As Decimal = Koneksi.ToDecimalSafe(txtkredit.Text)
        ' Exactly one side must be non-zero. For example, 0/0 and 100/50 are both rejected, while
        ' 100/0 passes. A negative amount counts as filled.
        If (debet = 0D AndAlso kredit = 0D) OrElse (debet <> 0D AndAlso kredit <> 0D) Then
            MsgBox("Isi debet atau kredit (salah satu).", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        ' Values are in the column order of BuatTabelDetail. The name is the lookup's display
        ' text.
        dtDetail.Rows.Add(Convert.ToString(lookupakun.EditValue), lookupakun.Text, debet, kredit)
        txtdebet.Text = "0"
        txtkredit.Text = "0"
        hitungtotal()
    End Sub

    Private Sub btnhapusbaris_Click(sender As Object, e As EventArgs) Handles btnhapusbaris.Click
        Dim r = GridView1.GetFocusedDataRow()
        ' A row added in this session is removed outright. A row loaded from the database stays as
        ' Deleted, which is why hitungtotal and the save skip it.
        If r IsNot Nothing Then r.Delete()
        hitungtotal()
    End Sub

    Private Sub GridView1_CellValueChanged(sender As Object, e As DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs) Handles GridView1.CellValueChanged
        ' D and K can be edited in the grid, so the totals are recalculated on every cell change.
        hitungtotal()
    End Sub

    Private Sub BtnSimpanFix1_Click(sender As Object, e As EventArgs) Handles BtnSimpanFix1.Click
        ' These two calls push a pending cell edit into dtDetail. Without them, the last typed
        ' amount would be missed in the totals and the saved lines.
        GridView1.CloseEditor()
        GridView1.UpdateCurrentRow()

        Dim baris As New List(Of DataRow)
        Dim totalD As Decimal = 0D
        Dim totalK As Decimal = 0D
        For Each r As DataRow In dtDetail.Rows
            If r.RowState = DataRowState.Deleted Then Continue For
            ' Lines whose debit and credit are both zero are dropped rather than saved.
            If Koneksi.ToDecimalSafe(r("D")) = 0D AndAlso Koneksi.ToDecimalSafe(r("K")) = 0D Then Continue For
            baris.Add(r)
            totalD += Koneksi.ToDecimalSafe(r("D"))
            totalK += Koneksi.ToDecimalSafe(r("K"))
        Next
        If baris.Count < 2 OrElse totalD = 0D Then
            MsgBox("Isi minimal satu baris debet dan satu baris kredit.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        ' The comparison is exact on Decimal, so even a difference of 0.01 blocks the save.
        If totalD <> totalK Then
            MsgBox("Jurnal belum balance: debet " & Format(totalD, "N2") & " <> kredit " & Format(totalK, "N2") & ".", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        ' When this returns False, the save stops before any database work.
        If Not Koneksi.EnsureTransaksiPeriodeTerbuka(dttanggal.Value, "Jurnal") Then Exit Sub

        Dim kode As String = txtkodejurnal.Text.Trim()
        ' The type is saved by its display name, which data_record matches back to a kodetipe.
        Dim tipe As String = If(lookuptipe.EditValue Is Nothing, "", lookuptipe.Text)
        Dim divisi As String = GetDivisiCode()
        Dim baru As Boolean

        Try
            Call bacanote()
            ' A separate connection is used so that the existence check, history, header, lines
            ' and log all share one transaction.
            Using conn As New MySqlConnection(konek)
                conn.Open()
                Using tx = conn.BeginTransaction()
                    Try
                        Dim tutup As Object = Nothing
                        ' The ifnull gives a value whenever the header row exists, so Nothing
                        ' means the row is missing. That decides "baru" from the database, not
                        ' from statusjurnal.
                        Using ck As New MySqlCommand("select ifnull(tutup,0) from trjurnalheader where kodejurnal = @kode limit 1", conn, tx)
                            ck.Parameters.AddWithValue("@kode", kode)
                            tutup = ck.ExecuteScalar()
                        End Using
                        baru = (tutup Is Nothing)
                        If baru AndAlso statusjurnal = "EDIT" Then Throw New Exception("Jurnal " & kode & " sudah tidak ada.")
                        ' For example, a NEW journal whose generated code has since been saved by
                        ' another user ends up here.
                        If Not baru AndAlso statusjurnal <> "EDIT" Then Throw New Exception("Kode jurnal " & kode & " sudah dipakai.")
                        If Not baru AndAlso Convert.ToInt32(tutup) = 1 Then Throw New Exception("Jurnal " & kode & " sudah ditutup dan tidak bisa diedit.")

                        ' An edit keeps the lines it replaces, with the header they stood under, as the next
                        ' revision (0 = the lines first saved) of trjurnaldetail_history, which CEK JURNAL
                        ' EXPERT (FPemeriksaanJurnal) reads: side DEBET/KREDIT and its line number in ID order.
                        If Not baru Then
                            ' This must run before the header update and the line delete, because
                            ' it copies the old header fields and lines. The revision is computed
                            ' once as max+1 (0 when there is none). A line with no positive debit
                            ' counts as KREDIT, and urutan numbers each side separately: IDs 0001
                            ' D, 0002 K, 0003 D give DEBET 1, KREDIT 1, DEBET 2.
                            Using hist As New MySqlCommand("insert into trjurnaldetail_history(id, iddetail, kodejurnal, revisi, tanggalhistory, kodepengguna, namapengguna, tanggal, jurnal, tipe, subjek, keterangan, posisi, urutan, kodeakun, debet, kredit, kodedivisi) " &
                                                           "select concat(d.ID, '-', r.revisi), d.ID, d.kodejurnal, r.revisi, NOW(), @kp, @np, h.tanggal, h.jurnal, h.tipe, h.subjek, h.keterangan, d.posisi, " &
                                                           "row_number() over (partition by d.posisi order by d.ID), d.kodeakun, d.D, d.K, d.kodedivisi " &
                                                           "from (select *, if(ifnull(D,0) > 0, 'DEBET', 'KREDIT') as posisi from trjurnaldetail where kodejurnal = @kode) d " &
                                                           "join trjurnalheader h on h.kodejurnal = d.kodejurnal " &
                                                           "join (select ifnull(max(revisi) + 1, 0) as revisi from trjurnaldetail_history where kodejurnal = @kode) r", conn, tx)
                                hist.Parameters.AddWithValue("@kode", kode)
                                hist.Parameters.AddWithValue("@kp", Form1.KODE.Caption)
                                hist.Parameters.AddWithValue("@np", Form1.NAMA.Caption)
                                hist.ExecuteNonQuery()
                            End Using
                        End If

                        Dim sql As String
                        If baru Then
                            sql = "insert into trjurnalheader(kodejurnal, tanggal, tanggalcreated, keterangan, D, K, kodepengguna, subjek, tanggaledit, jurnal, tipe, kodedivisi, tutup, DLT) " &
                                  "values(@kode, @tanggal, NOW(), @keterangan, @D, @K, @kodepengguna, @subjek, NOW(), @jurnal, @tipe, @kodedivisi, 0, '0')"
                        Else
                            ' An update leaves tanggalcreated and tutup as they were. Both D and K
                            ' store the totals, which are equal at this point.
                            sql = "update trjurnalheader set tanggal = @tanggal, keterangan = @keterangan, D = @D, K = @K, kodepengguna = @kodepengguna, subjek = @subjek, " &
                                  "tanggaledit = NOW(), jurnal = @jurnal, tipe = @tipe, kodedivisi = @kodedivisi where kodejurnal = @kode"
                        End If
                        Using cmd As New MySqlCommand(sql, conn, tx)
                            cmd.Parameters.AddWithValue("@kode", kode)
                            cmd.Parameters.AddWithValue("@tanggal", dttanggal.Value)
                            cmd.Parameters.AddWithValue("@keterangan", txtketerangan.Text)
                            cmd.Parameters.AddWithValue("@D", totalD)
                            cmd.Parameters.AddWithValue("@K", totalK)
                            cmd.Parameters.AddWithValue("@kodepengguna", Form1.KODE.Caption.Trim())
                            cmd.Parameters.AddWithValue("@subjek", txtsubjek.Text)
                            cmd.Parameters.AddWithValue("@jurnal", Convert.ToString(cbojurnal.EditValue))
                            cmd.Parameters.AddWithValue("@tipe", tipe)
                            cmd.Parameters.AddWithValue("@kodedivisi", divisi)
                            cmd.ExecuteNonQuery()
                        End Using

                        ' Lines are rewritten in full; the id is the journal code, a dash and a
                        ' four-digit line number.
                        Using del As New MySqlCommand("delete from trjurnaldetail where kodejurnal = @kode", conn, tx)
                            ' All lines of the code are deleted, including flagged ones, and only
                            ' the current non-zero lines are written back.
                            del.Parameters.AddWithValue("@kode", kode)
                            del.ExecuteNonQuery()
                        End Using
                        Dim lineNo As Integer = 1
                        For Each r In baris
                            Using ins As New MySqlCommand("insert into trjurnaldetail(id, kodejurnal, kodeakun, D, K, kodedivisi, DLT) values(@id, @kode, @kodeakun, @D, @K, @kodedivisi, '0')", conn, tx)
                                ' IDs run -0001, -0002 and so on in grid order. Past 9999, the
                                ' format simply produces more digits.
                                ins.Parameters.AddWithValue("@id", kode & "-" & lineNo.ToString("0000"))
                                ins.Parameters.AddWithValue("@kode", kode)
                                ins.Parameters.AddWithValue("@kodeakun", Convert.ToString(r("kodeakun")))
                                ins.Parameters.AddWithValue("@D", Koneksi.ToDecimalSafe(r("D")))
                                ins.Parameters.AddWithValue("@K", Koneksi.ToDecimalSafe(r("K")))
                                ins.Parameters.AddWithValue("@kodedivisi", divisi)
                                ins.ExecuteNonQuery()
                            End Using
                            lineNo += 1
                        Next

                        Dim jumlahEdit As Integer = 0
                        If Not baru Then
                            ' The latest log row by tanggal gives the previous count. An edit
                            ' stores that count plus one, or 1 if there is none, while a new
                            ' journal stores 0.
                            Using je As New MySqlCommand("select jumlahedit from xyz where kodetransaksi = @kt order by tanggal desc limit 1", conn, tx)
                                je.Parameters.AddWithValue("@kt", kode)
                                Dim o = je.ExecuteScalar()
                                If o IsNot Nothing AndAlso Not IsDBNull(o) Then jumlahEdit = Convert.ToInt32(o)
                            End Using
                            jumlahEdit += 1
                        End If
                        Using hist As New MySqlCommand("insert into xyz (kodepengguna, namapengguna, kodetransaksi, status, jumlahedit, tanggal) values(@kp, @np, @kt, @st, @je, @tgl)", conn, tx)
                            hist.Parameters.AddWithValue("@kp", Form1.KODE.Caption)
                            hist.Parameters.AddWithValue("@np", Form1.NAMA.Caption)
                            hist.Parameters.AddWithValue("@kt", kode)
                            hist.Parameters.AddWithValue("@st", If(baru, "SIMPAN JURNAL-", "EDIT JURNAL-") & kode)
                            hist.Parameters.AddWithValue("@je", jumlahEdit)
                            hist.Parameters.AddWithValue("@tgl", Format(Now, "yyyy-MM-dd HH:mm:ss"))
                            hist.ExecuteNonQuery()
                        End Using

                        ' Only a commit makes the history, header, lines and log visible together.
                        ' Any exception rolls all of them back and is rethrown to the outer Catch.
                        tx.Commit()
                    Catch
                        tx.Rollback()
                        Throw
                    End Try
                End Using
            End Using
        Catch ex As Exception
            ' After a failure the form stays open with everything entered, so the user can correct
            ' it and save again.
            MsgBox("Gagal menyimpan jurnal: " & ex.Message, MsgBoxStyle.Critical)
            Exit Sub
        End Try

        ' This runs only after a successful commit, so the journal list reloads with the saved
        ' data before this form closes.
        Call AccessControlHelper.RefreshOpenFormDataRecord(GetType(FLISTJURNAL))
        Me.Close()
    End Sub

End Class
