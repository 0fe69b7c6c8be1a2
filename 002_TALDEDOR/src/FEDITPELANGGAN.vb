Imports MySql.Data.MySqlClient

''' <summary>
''' Edits one customer record in mspelanggan keyed by txtkodepelanggan: name, address, phone,
''' WhatsApp number, route (jalursales), outlet type, price level, default salesman, credit
''' limits and the aktif flag. FLISTPELANGGAN fills the first six fields and calls DATA() for the
''' rest when editing; kodeotomatis() gives a new code when adding.
''' </summary>
Public Class FEDITPELANGGAN
    Dim aktif As String = "AKTIF"

    ''' <summary>
    ''' Closes the shared sqlReader only when one exists and is still open. Every query below calls
    ''' this first so it can run on sqlConnection without an open reader already attached to it.
    ''' </summary>
    Private Sub TutupReader()
        If Not (sqlReader Is Nothing) AndAlso Not sqlReader.IsClosed Then
            sqlReader.Close()
        End If
    End Sub

    ''' <summary>
    ''' Binds a lookup to the rows of a two-column query. On a query error the message is shown and
    ''' Exit Sub skips the binding, so the lookup keeps whatever data source it had; TutupDB still
    ''' runs in Finally.
    ''' </summary>
    Private Sub IsiLookupEdit(lookup As DevExpress.XtraEditors.LookUpEdit, sql As String)
        Dim dt As New DataTable
        Try
            TutupReader()
            Call bukaDB()
            Using da As New MySqlDataAdapter(sql, sqlConnection)
                da.Fill(dt)
            End Using
        Catch ex As Exception
            MsgBox(ex.Message)
            Exit Sub
        Finally
            Call TutupDB()
        End Try
        With lookup
            ' Clearing the source first forces the control to rebind, even when the new table has
            ' the same shape as the old one.
            .Properties.DataSource = Nothing
            .Properties.DataSource = dt
            ' Column 0 is the stored code and column 1 the name shown and searched.
            .Properties.ValueMember = dt.Columns(0).ColumnName
            .Properties.DisplayMember = dt.Columns(1).ColumnName
            .Properties.AutoSearchColumnIndex = 1
            .Properties.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup
            .Properties.BestFit()
        End With
    End Sub

    ''' <summary>
    ''' Each query keeps only rows whose dlt is NULL or '0'. Price levels are sorted by code and the
    ''' other three by name, so ItemIndex 0 in the Load handler selects the price level whose code
    ''' sorts first.
    ''' </summary>
    Private Sub isilookup()
        IsiLookupEdit(lookupjalur, "select kodejalur, namajalur from msjalur where ifnull(dlt,'0') = '0' order by namajalur")
        IsiLookupEdit(lookupoutlet, "select kodeoutlet, jenisoutlet from msjenisoutlet where ifnull(dlt,'0') = '0' order by jenisoutlet")
        IsiLookupEdit(lookuptingkat, "select kodetingkat, tingkatharga from mstingkatharga where ifnull(dlt,'0') = '0' order by kodetingkat")
        IsiLookupEdit(lookupsales, "select kodesales, namasales from mssales where ifnull(dlt,'0') = '0' order by namasales")
    End Sub

    ''' <summary>
    ''' Proposes the next code: the letter P plus five zero-padded digits (P00001 is the cash
    ''' customer of the cashier screen).
    ''' </summary>
    Sub kodeotomatis()
        ' The regexp keeps only codes made of P followed by digits, and the numeric cast sorts
        ' P00010 above P00009. If the highest code is P00042 the box gets P00043; if no code
        ' matches, n stays 0 and the box gets P00001.
        Try
            TutupReader()
            Call bukaDB()
            Using cmd As New MySqlCommand("select kodepelanggan from mspelanggan where kodepelanggan regexp '^P[0-9]+$' order by cast(substring(kodepelanggan, 2) as unsigned) desc limit 1", sqlConnection)
                Dim o = cmd.ExecuteScalar()
                Dim n As Integer = 0
                If o IsNot Nothing AndAlso Not IsDBNull(o) Then
                    ' If the digits do not fit in an Integer, TryParse sets n to 0 and the
                    ' proposal becomes P00001. D5 pads to at least five digits, so P99999 is
                    ' followed by P100000.
                    Integer.TryParse(Convert.ToString(o).Substring(1), n)
                End If
                txtkodepelanggan.Text = "P" & (n + 1).ToString("D5")
            End Using
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            TutupReader()
            Call TutupDB()
        End Try
    End Sub

    ''' <summary>
    ''' Loads the fields the list does not pass (WhatsApp, route, outlet, price level, salesman,
    ''' aktif) for the code already in txtkodepelanggan.
    ''' </summary>
    Sub DATA()
        ' row stays Nothing if the query fails or no row has this code. In both cases the fields
        ' on the form are left as they were.
        Dim row As DataRow = Nothing
        Try
            TutupReader()
            Call bukaDB()
            Using da As New MySqlDataAdapter("select * from mspelanggan where kodepelanggan = @kodepelanggan", sqlConnection)
                da.SelectCommand.Parameters.AddWithValue("@kodepelanggan", txtkodepelanggan.Text)
                Dim dt As New DataTable
                da.Fill(dt)
                If dt.Rows.Count > 0 Then row = dt.Rows(0)
            End Using
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            Call TutupDB()
        End Try
        If row Is Nothing Then Exit Sub

        ' Convert.ToString turns a DBNull wa into an empty string.
        txtwa.Text = Convert.ToString(row("wa"))
        ' DBNull becomes Nothing, so the lookup shows empty instead of holding a DBNull value.
        ' KodeDari turns both back into SQL NULL on save.
        lookupjalur.EditValue = If(IsDBNull(row("jalursales")), Nothing, row("jalursales"))
        lookupoutlet.EditValue = If(IsDBNull(row("kodeoutlet")), Nothing, row("kodeoutlet"))
        lookuptingkat.EditValue = If(IsDBNull(row("kodetingkat")), Nothing, row("kodetingkat"))
        lookupsales.EditValue = If(IsDBNull(row("salescreated")), Nothing, row("salescreated"))
        ' NULL or blank counts as AKTIF; only TIDAK clears the box.
        aktif = Convert.ToString(row("aktif"))
        If String.IsNullOrWhiteSpace(aktif) Then aktif = "AKTIF"
        chkAktif.Checked = (aktif.ToUpperInvariant() <> "TIDAK")
        ' The code is the key, so it is locked while editing.
        txtkodepelanggan.Enabled = False
    End Sub

    ''' <summary>
    ''' Appends one row to xyz for the current code. It stores the captions of Form1.KODE and
    ''' Form1.NAMA as user code and name, the status text, the edit count, and the current time as
    ''' text. Errors show the full exception and are not re-raised, so a failed history row leaves
    ''' the saved customer in place.
    ''' </summary>
    Sub tambahtrhistori(status As String, jumlahEdit As Integer)
        TutupReader()
        Try
            Call bukaDB()
            sqlCommand = New MySqlCommand("insert xyz (kodepengguna, namapengguna, kodetransaksi, status, jumlahedit, tanggal) values(@kodepengguna, @namapengguna, @kodetransaksi, @status, @jumlahedit, @tanggal)", sqlConnection)
            sqlCommand.Parameters.AddWithValue("@kodepengguna", Form1.KODE.Caption)
            sqlCommand.Parameters.AddWithValue("@namapengguna", Form1.NAMA.Caption)
            sqlCommand.Parameters.AddWithValue("@kodetransaksi", txtkodepelanggan.Text)
            sqlCommand.Parameters.AddWithValue("@status", status)
            sqlCommand.Parameters.AddWithValue("@jumlahedit", jumlahEdit)
            sqlCommand.Parameters.AddWithValue("@tanggal", Format(Now(), "yyyy-MM-dd HH:mm:ss"))
            sqlCommand.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            Call TutupDB()
        End Try
    End Sub

    Sub ambiledit()
        TutupReader()
        Try
            Call bukaDB()
            ' Puts the jumlahedit of the newest xyz row for this code into editan, which is
            ' declared outside this class. No row or a NULL value gives 0, so the first logged
            ' edit of a record becomes 1.
            Using cmd As New MySqlCommand("select jumlahedit from xyz where kodetransaksi = @kodetransaksi order by tanggal desc limit 1", sqlConnection)
                cmd.Parameters.AddWithValue("@kodetransaksi", txtkodepelanggan.Text)
                Dim o = cmd.ExecuteScalar()
                editan = If(o Is Nothing OrElse IsDBNull(o), 0, Convert.ToInt32(o))
            End Using
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            Call TutupDB()
        End Try
    End Sub

    ''' <summary>
    ''' Empty or unparsable text counts as 0, so blank limit fields save as 0 instead of failing.
    ''' Parsing follows the current culture's number format.
    ''' </summary>
    Private Function AngkaDari(text As String) As Decimal
        Dim d As Decimal
        If Decimal.TryParse(text, d) Then Return d
        Return 0D
    End Function

    ''' <summary>
    ''' An unselected lookup saves SQL NULL; a selected one saves its value member, the code column,
    ''' as text.
    ''' </summary>
    Private Function KodeDari(lookup As DevExpress.XtraEditors.LookUpEdit) As Object
        If lookup.EditValue Is Nothing OrElse IsDBNull(lookup.EditValue) Then Return DBNull.Value
        Return Convert.ToString(lookup.EditValue)
    End Function

    Private Sub BtnSimpanFix1_Click(sender As Object, e As EventArgs) Handles BtnSimpanFix1.Click
        ' Only code and name are required; every other field may be left blank.
        If String.IsNullOrWhiteSpace(txtkodepelanggan.Text) OrElse String.IsNullOrWhiteSpace(txtnamasupplier.Text) Then
            MsgBox("Kode dan nama pelanggan tidak boleh kosong.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        aktif = If(chkAktif.Checked, "AKTIF", "TIDAK")

        Dim ada As Boolean
        Try
            TutupReader()
            Call bukaDB()
            ' Whether this code already exists decides between the insert and the update below.
            Using ck As New MySqlCommand("select 1 from mspelanggan where kodepelanggan = @kodepelanggan limit 1", sqlConnection)
                ck.Parameters.AddWithValue("@kodepelanggan", txtkodepelanggan.Text)
                ada = (ck.ExecuteScalar() IsNot Nothing)
            End Using

            Dim sql As String
            If Not ada Then
                ' piutang starts at 0 for a new customer.
                sql = "insert into mspelanggan(kodepelanggan, namapelanggan, alamat, telp, wa, jalursales, kodeoutlet, kodetingkat, salescreated, limithari, limitpiutang, piutang, aktif, dlt) " &
                      "values(@kodepelanggan, @namapelanggan, @alamat, @telp, @wa, @jalursales, @kodeoutlet, @kodetingkat, @salescreated, @limithari, @limitpiutang, 0, @aktif, '0')"
            Else
                ' The update leaves piutang and dlt as stored and matches on kodepelanggan, so the
                ' customer code itself is never changed here.
                sql = "update mspelanggan set namapelanggan = @namapelanggan, alamat = @alamat, telp = @telp, wa = @wa, jalursales = @jalursales, kodeoutlet = @kodeoutlet, " &
                      "kodetingkat = @kodetingkat, salescreated = @salescreated, limithari = @limithari, limitpiutang = @limitpiutang, aktif = @aktif where kodepelanggan = @kodepelanggan"
            End If
            Using cmd As New MySqlCommand(sql, sqlConnection)
                cmd.Parameters.AddWithValue("@kodepelanggan", txtkodepelanggan.Text.Trim())
                cmd.Parameters.AddWithValue("@namapelanggan", txtnamasupplier.Text.Trim())
                cmd.Parameters.AddWithValue("@alamat", txtalamat.Text)
                cmd.Parameters.AddWithValue("@telp", txttelp.Text)
                cmd.Parameters.AddWithValue("@wa", txtwa.Text)
                cmd.Parameters.AddWithValue("@jalursales", KodeDari(lookupjalur))
                cmd.Parameters.AddWithValue("@kodeoutlet", KodeDari(lookupoutlet))
                cmd.Parameters.AddWithValue("@kodetingkat", KodeDari(lookuptingkat))
                cmd.Parameters.AddWithValue("@salescreated", KodeDari(lookupsales))
                ' CInt rounds to the nearest whole number with halves going to even: 6.5 gives 6
                ' and 7.5 gives 8.
                cmd.Parameters.AddWithValue("@limithari", CInt(AngkaDari(txtlimithari.Text)))
                cmd.Parameters.AddWithValue("@limitpiutang", AngkaDari(txtlimitpiutang.Text))
                cmd.Parameters.AddWithValue("@aktif", aktif)
                cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            MsgBox(ex.ToString)
            ' On failure no history row is written and the form stays open with the entered
            ' values.
            Exit Sub
        Finally
            Call TutupDB()
        End Try

        ' History is written after the connection is closed, through separate calls. A new record
        ' logs count 0; an edit logs the last logged count plus one, so if the last count was 2
        ' this edit logs 3.
        If Not ada Then
            tambahtrhistori("SIMPAN PELANGGAN-" & txtnamasupplier.Text, 0)
        Else
            ambiledit()
            editan = editan + 1
            tambahtrhistori("EDIT PELANGGAN-" & txtnamasupplier.Text, editan)
        End If

        ' The open list reloads before this form closes, so the saved values show at once.
        Call AccessControlHelper.RefreshOpenFormDataRecord(GetType(FLISTPELANGGAN))
        Me.Close()
    End Sub

    Private Sub FEDITPELANGGAN_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        isilookup()
        ' A new customer starts active with the first price level; DATA() replaces these with the
        ' stored values when an existing record is loaded.
        If lookuptingkat.EditValue Is Nothing Then lookuptingkat.ItemIndex = 0
        chkAktif.Checked = True
    End Sub

End Class
