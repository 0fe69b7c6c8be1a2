' Records the settlement of an incoming BG: loading the form generates the next settlement code
' and fills the account lookup, the nominal box reformats itself as the user types, and Button1
' saves. Saving looks up the code in trpelunasanbgmasuk to choose between insert and update, then
' sets the matching trbgmasuk row to LUNAS, refreshes any open FLISTBGMASUKKAN form and closes.
' All queries share sqlConnection, sqlCommand and sqlReader, so each step closes any open reader
' first, because a MySQL connection allows only one open reader at a time.
Imports MySql.Data.MySqlClient

Public Class FPELUNASANBGMASUK

    Public kodeakunbg As String

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim imsg As String
        ' Answering No leaves the form open with its entries untouched.
        imsg = MsgBox("Yakin Ingin Keluar Dari Pencairan BG Keluar?", MsgBoxStyle.YesNo, "Konfirmasi")
        If imsg = vbYes Then Me.Close()
    End Sub

    ''' <summary>
    ''' Builds the code as an 8-character prefix, "BM" plus two-digit year, two-digit month and the
    ''' last two characters of the division caption, followed by a 6-digit sequence.
    ''' </summary>
    Sub kodeotomatis()
        If Not sqlReader Is Nothing Then If Not sqlReader.IsClosed Then sqlReader.Close()
        Dim Tahun, Bulan As String
        Bulan = Format(Now(), "MM")
        Tahun = Format(Now(), "yy")
        Call bukaDB()
        sqlCommand.Connection = sqlConnection
        sqlCommand.CommandType = CommandType.Text
        ' Sorting by the sequence ascending means the loop below leaves the highest existing code
        ' in txtkode.
        sqlCommand.CommandText = "Select * from trpelunasanbgmasuk where left(kode, 8)= @awalan order by right(kode, 6) asc" ' di ambil kode terbesar
        sqlCommand.Parameters.Clear()
        sqlCommand.Parameters.AddWithValue("@awalan", "BM" + Tahun + Bulan + Strings.Right(Form1.DIVISI.Caption, 2))
        sqlReader = sqlCommand.ExecuteReader
        If sqlReader.HasRows Then
            While sqlReader.Read
                txtkode.Text = sqlReader.Item("kode")
            End While
            ' Example: the last code is BM240301000041, so 41 + 1 gives 42, which has length 2,
            ' gets "0000" and becomes BM240301000042. A sequence that reaches 1000000 matches none
            ' of the branches below and stays as the bare number.
            txtkode.Text = Val(Strings.Right(txtkode.Text, 6)) + 1
            If Len(txtkode.Text) = 1 Then
                txtkode.Text = "BM" + Tahun + Bulan + Strings.Right(Form1.DIVISI.Caption, 2) + "00000" & txtkode.Text & ""
            ElseIf Len(txtkode.Text) = 2 Then
                txtkode.Text = "BM" + Tahun + Bulan + Strings.Right(Form1.DIVISI.Caption, 2) + "0000" & txtkode.Text & ""
            ElseIf Len(txtkode.Text) = 3 Then
                txtkode.Text = "BM" + Tahun + Bulan + Strings.Right(Form1.DIVISI.Caption, 2) + "000" & txtkode.Text & ""
            ElseIf Len(txtkode.Text) = 4 Then
                txtkode.Text = "BM" + Tahun + Bulan + Strings.Right(Form1.DIVISI.Caption, 2) + "00" & txtkode.Text & ""
            ElseIf Len(txtkode.Text) = 5 Then
                txtkode.Text = "BM" + Tahun + Bulan + Strings.Right(Form1.DIVISI.Caption, 2) + "0" & txtkode.Text & ""
            ElseIf Len(txtkode.Text) = 6 Then
                txtkode.Text = "BM" + Tahun + Bulan + Strings.Right(Form1.DIVISI.Caption, 2) & txtkode.Text & ""
            End If

        Else
            ' No code exists yet for this prefix, so numbering restarts at 000001 for each new
            ' month and division.
            txtkode.Text = "BM" + Tahun + Bulan + Strings.Right(Form1.DIVISI.Caption, 2) + "000001"
        End If
        ' Releases the reader so the lookup query that follows on the same connection can run.
        If Not sqlReader Is Nothing Then If Not sqlReader.IsClosed Then sqlReader.Close()
    End Sub
    Sub isikodeakun()
        If Not sqlReader Is Nothing Then If Not sqlReader.IsClosed Then sqlReader.Close()
        Dim hDataTable As New DataTable
        Try
            Call bukaDB()
            ds = New DataSet
            ' Keeps only accounts whose code starts with 11, that are not flagged deleted, and
            ' whose last two characters are not two spaces.
            tabel = "Select kodeakun, namaakun from msakun where right(kodeakun, 2) <> '  ' and left(kodeakun,2) = '11' and dlt = '0' order by kodeakun"
            Using adapter As New MySqlDataAdapter(tabel, sqlConnection)
                ' Fill method, to execute the query
                adapter.Fill(hDataTable)
            End Using
        Catch ex As Exception
            ' On failure the lookup keeps its previous data source and no row is preselected.
            MsgBox(ex.ToString)
            Exit Sub
        End Try
        With LookUpEdit1
            .Properties.DataSource = Nothing
            .Properties.DataSource = hDataTable
            ' Button1 reads the selection back through GetColumnValue("kodeakun"), so this column
            ' name must match that call.
            .Properties.ValueMember = hDataTable.Columns(0).ColumnName ' kodeakun
            .Properties.DisplayMember = hDataTable.Columns(1).ColumnName ' namaakun
            .Properties.AutoSearchColumnIndex = 1
            .Properties.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup
            .Properties.BestFit()
        End With
        If Not sqlReader Is Nothing Then If Not sqlReader.IsClosed Then sqlReader.Close()
        ' Preselects the first account in code order.
        LookUpEdit1.ItemIndex = 0
    End Sub
    Private Sub FPELUNASANBGMASUK_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The code is generated only when the form loads; Button1 saves whatever txtkode holds at
        ' that point.
        Call kodeotomatis()
        Call isikodeakun()
    End Sub

    Private Sub txtnominal_TextChanged(sender As Object, e As EventArgs) Handles txtnominal.TextChanged
        ' Text that FormatNumber cannot parse raises an error here, which is skipped, and the text
        ' stays as typed.
        On Error Resume Next
        If txtnominal.Text = "" Then txtnominal.Text = "0"
        Dim txtfocus As New FFOKUS : Dim fokus As Integer
        If Len(txtnominal.Text) > 0 Then
            ' Zero decimals with group separators, so typing 1234567 shows as 1,234,567 under a
            ' culture that uses commas.
            txtnominal.Text = FormatNumber(txtnominal.Text, 0)
            ' Replacing the text resets the caret; a caret at 0 is moved to the end so typing
            ' continues after the last digit, otherwise it stays where it is.
            fokus = txtnominal.SelectionStart.ToString
            If fokus = 0 Then
                txtnominal.SelectionStart = Len(txtnominal.Text)
                txtnominal.SelectionLength = 0
            Else
                txtnominal.SelectionStart = fokus
                txtnominal.SelectionLength = 0
            End If
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If Not sqlReader Is Nothing Then If Not sqlReader.IsClosed Then sqlReader.Close()
        ' Whether this code already exists decides between inserting a new settlement and updating
        ' the saved one.
        sqlCommand = New MySqlCommand("Select * from trpelunasanbgmasuk where kode= @kode", sqlConnection)
        sqlCommand.Parameters.AddWithValue("@kode", txtkode.Text)
        sqlReader = sqlCommand.ExecuteReader
        sqlReader.Read()

        If Not sqlReader.HasRows Then
            If Not sqlReader Is Nothing Then If Not sqlReader.IsClosed Then sqlReader.Close()
            Try
                sqlCommand = New MySqlCommand("insert into trpelunasanbgmasuk(kode, kodebg, tanggalbayar, tanggalcreated, tanggaljatuhtempo, dari, nominal, kodeakun) values(@kode, @kodebg, @tanggalbayar, @tanggalcreated, @tanggaljatuhtempo, @dari, @nominal, @kodeakun)", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@kode", txtkode.Text)
                sqlCommand.Parameters.AddWithValue("@kodebg", txtnobg.Text)
                ' The payment date is set to today only on insert; the update branch leaves the
                ' stored value unchanged.
                sqlCommand.Parameters.AddWithValue("@tanggalbayar", Format(Now(), "yyyy-MM-dd"))
                sqlCommand.Parameters.AddWithValue("@tanggalcreated", Format(DateTimePicker1.Value, "yyyy-MM-dd HH:mm:ss"))
                sqlCommand.Parameters.AddWithValue("@tanggaljatuhtempo", Format(DateTimePicker2.Value, "yyyy-MM-dd"))
                sqlCommand.Parameters.AddWithValue("@dari", txtkepada.Text)
                ' CDec reads the grouped text shown in the box, so it relies on the same culture
                ' that FormatNumber used.
                sqlCommand.Parameters.AddWithValue("@nominal", CDec(txtnominal.Text))
                ' Stores the code of the row selected in the lookup, not its displayed name.
                sqlCommand.Parameters.AddWithValue("@kodeakun", Convert.ToString(LookUpEdit1.GetColumnValue("kodeakun")))
                sqlReader = sqlCommand.ExecuteReader
                sqlReader.Read()
            Catch ex As Exception
                MsgBox(ex.ToString)
                If Not sqlReader Is Nothing Then If Not sqlReader.IsClosed Then sqlReader.Close()
                Exit Sub
            End Try

            If Not sqlReader Is Nothing Then If Not sqlReader.IsClosed Then sqlReader.Close()
            ' This runs only after the insert succeeded; a failed insert leaves the form open.
            Try
                ' Marks the settled BG as paid; if this fails, the message is shown and the form
                ' still refreshes the list and closes.
                sqlCommand = New MySqlCommand("update trbgmasuk set status = 'LUNAS' where kodebg = @kodebg", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@kodebg", txtnobg.Text)
                sqlReader = sqlCommand.ExecuteReader
                sqlReader.Read()
            Catch ex As Exception
                MsgBox(ex.ToString)
            End Try
            If Not sqlReader Is Nothing Then If Not sqlReader.IsClosed Then sqlReader.Close()

        Else
            If Not sqlReader Is Nothing Then If Not sqlReader.IsClosed Then sqlReader.Close()
            Try
                ' Overwrites every field the user can edit except the payment date, keyed on the
                ' settlement code.
                sqlCommand = New MySqlCommand("update trpelunasanbgmasuk set kodebg = @kodebg, tanggalcreated = @tanggalcreated, tanggaljatuhtempo = @tanggaljatuhtempo, dari = @dari, nominal = @nominal, kodeakun = @kodeakun where kode = @kode", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@kodebg", txtnobg.Text)
                sqlCommand.Parameters.AddWithValue("@tanggalcreated", Format(DateTimePicker1.Value, "yyyy-MM-dd HH:mm:ss"))
                sqlCommand.Parameters.AddWithValue("@tanggaljatuhtempo", Format(DateTimePicker2.Value, "yyyy-MM-dd"))
                sqlCommand.Parameters.AddWithValue("@dari", txtkepada.Text)
                sqlCommand.Parameters.AddWithValue("@nominal", CDec(txtnominal.Text))
                sqlCommand.Parameters.AddWithValue("@kodeakun", Convert.ToString(LookUpEdit1.GetColumnValue("kodeakun")))
                sqlCommand.Parameters.AddWithValue("@kode", txtkode.Text)
                sqlReader = sqlCommand.ExecuteReader
                sqlReader.Read()
            Catch ex As Exception
                MsgBox(ex.ToString)
                If Not sqlReader Is Nothing Then If Not sqlReader.IsClosed Then sqlReader.Close()
                Exit Sub
            End Try
            If Not sqlReader Is Nothing Then If Not sqlReader.IsClosed Then sqlReader.Close()
            Try
                ' A change to the BG number also marks the new BG LUNAS, while the BG saved before
                ' keeps whatever status it already had.
                sqlCommand = New MySqlCommand("update trbgmasuk set status = 'LUNAS' where kodebg = @kodebg", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@kodebg", txtnobg.Text)
                sqlReader = sqlCommand.ExecuteReader
                sqlReader.Read()
            Catch ex As Exception
                MsgBox(ex.ToString)
            End Try
            If Not sqlReader Is Nothing Then If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
        ' Reached after either branch once its settlement write succeeds, so any open list of
        ' incoming BGs shows the new status before this form closes.
        AccessControlHelper.RefreshOpenFormDataRecord(GetType(FLISTBGMASUKKAN))
        Me.Close()


    End Sub

End Class
