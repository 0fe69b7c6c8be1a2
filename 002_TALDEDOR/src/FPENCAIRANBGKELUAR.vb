Imports MySql.Data.MySqlClient

''' <summary>
''' Clears an outgoing giro (BG), the twin of FPELUNASANBGMASUK. FLISTBGKELUAR shows this form and
''' then fills the giro fields and kodeakunbg. The clearing is stored in trpelunasanbgkeluar and
''' the giro is marked LUNAS.
''' </summary>
Public Class FPENCAIRANBGKELUAR

    Public kodeakunbg As String

    ''' <summary>
    ''' Asks for confirmation first. Answering No leaves the form open with nothing saved.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If MsgBox("Yakin Ingin Keluar Dari Pencairan BG Keluar?", MsgBoxStyle.YesNo, "Konfirmasi") = MsgBoxResult.Yes Then Me.Close()
    End Sub

    ''' <summary>
    ''' "BK" + yy + MM + the last 2 characters of the division caption + a 6-digit counter, so the
    ''' first 8 characters match left(kode, 8) and numbering restarts each month and division.
    ''' </summary>
    Sub kodeotomatis()
        ' Because the prefix holds only the year, month and division suffix, every clearing in the
        ' same month and division shares it, and the query below looks only at codes that start
        ' with these same 8 characters.
        Dim awalan As String = "BK" + Format(Now(), "yy") + Format(Now(), "MM") + Strings.Right(Form1.DIVISI.Caption, 2)
        Dim nomor As Integer = 1
        Try
            bukaDB()
            ' The counter is kept zero-padded to 6 digits, so the text max of right(kode, 6) is
            ' also the numeric max. Example: "000009" and "000041" give "000041".
            Using cmd As New MySqlCommand("select max(right(kode, 6)) from trpelunasanbgkeluar where left(kode, 8) = @awalan", sqlConnection)
                cmd.Parameters.AddWithValue("@awalan", awalan)
                Dim hasil = cmd.ExecuteScalar()
                ' With no matching codes, max() returns NULL, which arrives as DBNull, so nomor
                ' stays 1 and the first code of the period ends in 000001. Example: a max of
                ' "000041" gives 42.
                If hasil IsNot Nothing AndAlso Not IsDBNull(hasil) Then
                    nomor = CInt(Val(hasil)) + 1
                End If
            End Using
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            TutupDB()
        End Try
        ' This runs outside the Try, so after a query error the message is shown and the box still
        ' gets counter 000001.
        txtkode.Text = awalan + nomor.ToString("000000")
    End Sub

    ''' <summary>
    ''' Only accounts whose code starts with "11" (cash and bank) are offered, as in
    ''' FPELUNASANBGMASUK. The first one is preselected.
    ''' </summary>
    Sub isikodeakun()
        Dim hDataTable As New DataTable
        Try
            bukaDB()
            Using adapter As New MySqlDataAdapter("Select kodeakun, namaakun from msakun where right(kodeakun, 2) <> '  ' and left(kodeakun,2) = '11' and dlt = '0' order by kodeakun", sqlConnection)
                adapter.Fill(hDataTable)
            End Using
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            TutupDB()
        End Try
        ' If the fill fails, the table has no columns. The lookup is then left with whatever
        ' source it had before.
        If hDataTable.Columns.Count < 2 Then Exit Sub
        With LookUpEdit1
            ' The lookup is unbound first, and only then given the new table and its value and
            ' display members.
            .Properties.DataSource = Nothing
            .Properties.DataSource = hDataTable
            .Properties.ValueMember = hDataTable.Columns(0).ColumnName
            .Properties.DisplayMember = hDataTable.Columns(1).ColumnName
            ' Typing searches the account name column, while the stored value stays the account
            ' code.
            .Properties.AutoSearchColumnIndex = 1
            .Properties.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup
            .Properties.BestFit()
        End With
        LookUpEdit1.ItemIndex = 0
    End Sub

    Private Sub FPENCAIRANBGKELUAR_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Each call opens and closes its own connection, so the order between them does not matter
        ' for the database.
        kodeotomatis()
        isikodeakun()
    End Sub

    Private Sub txtnominal_TextChanged(sender As Object, e As EventArgs) Handles txtnominal.TextChanged
        ' Text that FormatNumber cannot parse is left as typed.
        On Error Resume Next
        If txtnominal.Text = "" Then txtnominal.Text = "0"
        If Len(txtnominal.Text) > 0 Then
            ' With 0 decimal places, FormatNumber rounds away any fraction and adds group
            ' separators. Example: 1234567 becomes 1,234,567 under a culture that groups with
            ' commas.
            txtnominal.Text = FormatNumber(txtnominal.Text, 0)
            ' Replacing Text moves the caret, so it is put back at the end to let the user keep
            ' typing.
            txtnominal.SelectionStart = Len(txtnominal.Text)
            txtnominal.SelectionLength = 0
        End If
    End Sub

    ''' <summary>
    ''' An existing code is updated, a new one inserted; the giro is marked LUNAS in both cases and
    ''' both writes share one transaction.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If String.IsNullOrWhiteSpace(txtnobg.Text) Then
            PopupHelper.Show("No BG belum diisi.")
            Exit Sub
        End If
        ' The open-period check uses today's date, not the dates in either picker.
        If Not EnsureTransaksiPeriodeTerbuka(Date.Today, "Pencairan BG Keluar") Then Exit Sub

        Dim trans As MySqlTransaction = Nothing
        Try
            bukaDB()
            ' All three commands below run inside this transaction. Either the clearing row and
            ' the LUNAS mark are both kept, or neither is.
            trans = sqlConnection.BeginTransaction()
            Dim ada As Boolean
            ' Counting inside the same transaction decides whether the save is an update or an
            ' insert.
            Using cmd As New MySqlCommand("select count(*) from trpelunasanbgkeluar where kode = @kode", sqlConnection, trans)
                cmd.Parameters.AddWithValue("@kode", txtkode.Text)
                ada = Convert.ToInt32(cmd.ExecuteScalar()) > 0
            End Using
            ' The update does not touch tanggalbayar, so that date is set only when the row is
            ' first inserted.
            Dim sql As String = If(ada,
                "update trpelunasanbgkeluar set kodebg = @kodebg, tanggalcreated = @tanggalcreated, tanggaljatuhtempo = @tanggaljatuhtempo, kepada = @kepada, nominal = @nominal, kodeakun = @kodeakun where kode = @kode",
                "insert into trpelunasanbgkeluar(kode, kodebg, tanggalbayar, tanggalcreated, tanggaljatuhtempo, kepada, nominal, kodeakun) values(@kode, @kodebg, @tanggalbayar, @tanggalcreated, @tanggaljatuhtempo, @kepada, @nominal, @kodeakun)")
            Using cmd As New MySqlCommand(sql, sqlConnection, trans)
                cmd.Parameters.AddWithValue("@kode", txtkode.Text)
                cmd.Parameters.AddWithValue("@kodebg", txtnobg.Text)
                ' The payment date is today's date with no time. tanggalcreated, in contrast,
                ' keeps the picker's time.
                cmd.Parameters.AddWithValue("@tanggalbayar", Format(Now(), "yyyy-MM-dd"))
                cmd.Parameters.AddWithValue("@tanggalcreated", Format(DateTimePicker1.Value, "yyyy-MM-dd HH:mm:ss"))
                cmd.Parameters.AddWithValue("@tanggaljatuhtempo", Format(DateTimePicker2.Value, "yyyy-MM-dd"))
                cmd.Parameters.AddWithValue("@kepada", txtkepada.Text)
                ' CDec reads the grouped text under the current culture. Example: "1,234,567"
                ' becomes 1234567.
                cmd.Parameters.AddWithValue("@nominal", CDec(txtnominal.Text))
                ' Convert.ToString turns a missing selection into an empty string, not Nothing.
                cmd.Parameters.AddWithValue("@kodeakun", Convert.ToString(LookUpEdit1.GetColumnValue("kodeakun")))
                cmd.ExecuteNonQuery()
            End Using
            ' Every trbgkeluar row with this giro number is marked LUNAS.
            Using cmd As New MySqlCommand("update trbgkeluar set status = 'LUNAS' where kodebg = @kodebg", sqlConnection, trans)
                cmd.Parameters.AddWithValue("@kodebg", txtnobg.Text)
                cmd.ExecuteNonQuery()
            End Using
            trans.Commit()
        Catch ex As Exception
            Try
                ' The rollback has its own Try, so a failure there does not replace the original
                ' error message.
                If trans IsNot Nothing Then trans.Rollback()
            Catch
            End Try
            MsgBox(ex.ToString)
            ' Leaving here skips the refresh and the Close, but Finally still closes the
            ' connection.
            Exit Sub
        Finally
            TutupDB()
        End Try
        ' Both lists are refreshed only after a successful commit and after the connection is
        ' closed.
        AccessControlHelper.RefreshOpenFormDataRecord(GetType(FLISTBGKELUAR))
        AccessControlHelper.RefreshOpenFormDataRecord(GetType(FLISTPENCAIRANBGKELUAR))
        Me.Close()
    End Sub

End Class
