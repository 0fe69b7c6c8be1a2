' A form that saves a borrower record in mspeminjam, either new or existing, and can link that
' record to a member chosen from msanggota. On load it fills the member lookup. The checkbox
' switches that lookup on or off, and cekcentang copies the result into the kodeanggota field. On
' save, the code looks up the borrower code, then inserts or updates the row, then closes the
' form. All database work goes through the shared bukaDB, sqlConnection, sqlCommand and sqlReader,
' so a reader must be closed before the next command runs on the connection.
Imports MySql.Data.MySqlClient
Public Class FPEMINJAM
    ''' <summary>
    ''' Holds the member code that gets saved with the borrower. It is an empty string when the
    ''' borrower is not linked to a member. Only cekcentang sets it.
    ''' </summary>
    Private kodeanggota As String
    Sub cek()
        If LookUpanggota.EditValue = "" Then
            ceanggota.Checked = True
        Else
            ceanggota.Checked = False
        End If
    End Sub
    ''' <summary>
    ''' Builds the next code as "C" plus five digits from the row that sorts last. For example,
    ''' "C00042" gives 42 + 1 = 43, which has length 2 and becomes "C00043". An empty table gives
    ''' "C00001".
    ''' </summary>
    Sub kodeotomatis()
        Call bukaDB()
        ' The descending order is by text, so the highest code is correct only while every code
        ' keeps the same "C" and five-digit width.
        sqlCommand = New MySqlCommand("Select * from mspeminjam order by kodepeminjam desc", sqlConnection)
        sqlReader = sqlCommand.ExecuteReader
        sqlReader.Read()
        If Not sqlReader.HasRows Then
            Dim otomatis As String = "C00001"
            txtkodepelanggan.Text = otomatis
            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then
                    sqlReader.Close()
                End If
            End If
        End If

        If Not sqlReader.HasRows Then
            txtkodepelanggan.Text = "C00001"
            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then
                    sqlReader.Close()
                End If
            End If
        Else
            ' Only the last five characters are read, so the prefix is ignored. A result of six
            ' digits, such as 100000, matches none of the branches below and stays without the "C"
            ' prefix.
            txtkodepelanggan.Text = Val(Microsoft.VisualBasic.Right(sqlReader.Item("kodepeminjam").ToString, 5)) + 1
            If Len(txtkodepelanggan.Text) = 1 Then
                txtkodepelanggan.Text = "C0000" & txtkodepelanggan.Text & ""
            ElseIf Len(txtkodepelanggan.Text) = 2 Then
                txtkodepelanggan.Text = "C000" & txtkodepelanggan.Text & ""
            ElseIf Len(txtkodepelanggan.Text) = 3 Then
                txtkodepelanggan.Text = "C00" & txtkodepelanggan.Text & ""
            ElseIf Len(txtkodepelanggan.Text) = 4 Then
                txtkodepelanggan.Text = "C0" & txtkodepelanggan.Text & ""
            ElseIf Len(txtkodepelanggan.Text) = 5 Then
                txtkodepelanggan.Text = "C" & txtkodepelanggan.Text & ""
            End If

            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then
                    sqlReader.Close()
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Fills a local DataTable first and binds it only after the query succeeds. If the query
    ''' fails, the error is shown and the lookup keeps its old data source.
    ''' </summary>
    Sub isianggota()
        Dim dts As New DataTable
        Try
            Call bukaDB()
            ds = New DataSet
            tabel = "select kodeanggota, namaanggota, alamat, unitkerja from msanggota order by namaanggota"
            Using da = New MySqlDataAdapter(tabel, sqlConnection)
                da.Fill(dts)
            End Using
        Catch ex As Exception
            MsgBox(ex.ToString)
            Exit Sub
        End Try
        With LookUpanggota
            .Properties.DataSource = Nothing
            .Properties.DataSource = dts
            ' The column order of the query sets the roles: column 0 (kodeanggota) is the stored
            ' value, and column 1 (namaanggota) is what the user sees and what the search uses.
            .Properties.ValueMember = dts.Columns(0).ColumnName
            .Properties.DisplayMember = dts.Columns(1).ColumnName
            .Properties.AutoSearchColumnIndex = 1
            .Properties.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup
            .Properties.BestFit()
        End With
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then
                sqlReader.Close()
            End If
        End If
        ' Selects the first member, in name order, by default.
        LookUpanggota.ItemIndex = 0

    End Sub

    Private Sub FPEMINJAM_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        isianggota()
    End Sub

    Private Sub btnsimpan_Click(sender As Object, e As EventArgs) Handles btnsimpan.Click
        ' Runs first so that the kodeanggota field matches the current checkbox and lookup before
        ' it is used as a parameter.
        cekcentang()
        Call bukaDB()
        sqlCommand = New MySqlCommand("Select * from mspeminjam where kodepeminjam = @kodepeminjam", sqlConnection)
        sqlCommand.Parameters.AddWithValue("@kodepeminjam", txtkodepelanggan.Text)
        sqlReader = sqlCommand.ExecuteReader
        sqlReader.Read()
        ' No row with this code means it is new, so the row is inserted. The reader must be closed
        ' before the insert can use the same connection.
        If Not sqlReader.HasRows Then
            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then
                    sqlReader.Close()
                End If
            End If
            Try
                sqlCommand = New MySqlCommand("insert into mspeminjam(kodepeminjam, namapeminjam, kodeanggota, alamat, telp, platform, tanggaledit) values (@kodepeminjam, @namapeminjam, @kodeanggota, @alamat, @telp, @platform, @tanggaledit)", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@kodepeminjam", txtkodepelanggan.Text)
                sqlCommand.Parameters.AddWithValue("@namapeminjam", txtnamasupplier.Text)
                sqlCommand.Parameters.AddWithValue("@kodeanggota", kodeanggota)
                sqlCommand.Parameters.AddWithValue("@alamat", txtalamat.Text)
                sqlCommand.Parameters.AddWithValue("@telp", txttelp.Text)
                ' CDec parses the text with group separators that the EditValueChanged handler
                ' added. If the text cannot be parsed, the exception is caught and nothing is
                ' saved.
                sqlCommand.Parameters.AddWithValue("@platform", CDec(txtlimitpiutang.Text))
                sqlCommand.Parameters.AddWithValue("@tanggaledit", Format(Now, "yyyy-MM-dd"))
                ' After this line, sqlReader comes from the insert, which returns no rows. As a
                ' result, the HasRows check below is false and the update is skipped. This is what
                ' makes only one of the two branches run.
                sqlReader = sqlCommand.ExecuteReader
                sqlReader.Read()
            Catch ex As Exception
                MsgBox(ex.ToString)
                Exit Sub
            End Try
        End If
        ' This is reached with rows only when the lookup found an existing code, so the row is
        ' updated in place and its key is kept.
        If sqlReader.HasRows Then
            If Not sqlReader Is Nothing Then
                If Not sqlReader.IsClosed Then
                    sqlReader.Close()
                End If
            End If
            Try
                sqlCommand = New MySqlCommand("update mspeminjam set namapeminjam = @namapeminjam, kodeanggota = @kodeanggota, alamat = @alamat, telp = @telp, platform = @platform, tanggaledit = @tanggaledit where kodepeminjam = @kodepeminjam", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@namapeminjam", txtnamasupplier.Text)
                sqlCommand.Parameters.AddWithValue("@kodeanggota", kodeanggota)
                sqlCommand.Parameters.AddWithValue("@alamat", txtalamat.Text)
                sqlCommand.Parameters.AddWithValue("@telp", txttelp.Text)
                sqlCommand.Parameters.AddWithValue("@platform", CDec(txtlimitpiutang.Text))
                sqlCommand.Parameters.AddWithValue("@tanggaledit", Format(Now, "yyyy-MM-dd"))
                sqlCommand.Parameters.AddWithValue("@kodepeminjam", txtkodepelanggan.Text)
                sqlReader = sqlCommand.ExecuteReader
                sqlReader.Read()
            Catch ex As Exception
                MsgBox(ex.ToString)
                Exit Sub
            End Try
        End If

        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then
                sqlReader.Close()
            End If
        End If
        ' Passes the FLISTPEMINJAM type to the helper before this form closes, so that it happens
        ' only after a save with no error.
        AccessControlHelper.RefreshOpenFormDataRecord(GetType(FLISTPEMINJAM))
        Me.Close()
    End Sub
    ''' <summary>
    ''' When the checkbox is ticked, the link to a member is cleared. Otherwise, the code is read
    ''' from the row selected in the lookup.
    ''' </summary>
    Sub cekcentang()
        If ceanggota.Checked = True Then
            kodeanggota = ""
        Else
            kodeanggota = Convert.ToString(LookUpanggota.GetColumnValue("kodeanggota"))
        End If
    End Sub


    ''' <summary>
    ''' Disables the lookup while the checkbox is ticked and refreshes the kodeanggota field right
    ''' away.
    ''' </summary>
    Private Sub ceanggota_CheckedChanged(sender As Object, e As EventArgs) Handles ceanggota.CheckedChanged
        If ceanggota.Checked = True Then
            LookUpanggota.Enabled = False
        Else
            LookUpanggota.Enabled = True
        End If
        cekcentang()
    End Sub

    Private Sub btnkeluar_Click(sender As Object, e As EventArgs) Handles btnkeluar.Click
        ' The form closes only if the user answers Yes.
        Dim tanya As String = MsgBox("Yakin Ingin Keluar Dari Edit Peminjam?", vbYesNo, "Exit")
        If tanya = vbYes Then
            Me.Close()
        End If
    End Sub

    Private Sub txtlimitpiutang_EditValueChanged(sender As Object, e As EventArgs) Handles txtlimitpiutang.EditValueChanged
        ' Errors from parsing partly typed text are skipped, so a bad value is left as the user
        ' typed it.
        On Error Resume Next
        If txtlimitpiutang.Text = "" Then txtlimitpiutang.Text = "0"
        If Len(txtlimitpiutang.Text) > 0 Then
            ' Reformats the number with no decimals and with grouping from the current culture.
            ' For example, 1234567 becomes "1,234,567" under an English culture.
            txtlimitpiutang.Text = FormatNumber(CDbl(txtlimitpiutang.Text), 0)
            Dim cursor As Integer = CInt(txtlimitpiutang.SelectionStart.ToString())
            ' If the cursor is at the start, it is moved to the end so that typing goes on after
            ' the last digit. Otherwise, the cursor keeps its character offset.
            If (cursor = 0) Then
                txtlimitpiutang.SelectionStart = Len(txtlimitpiutang.Text)
                txtlimitpiutang.SelectionLength = 0
            Else
                txtlimitpiutang.SelectionStart = cursor
                txtlimitpiutang.SelectionLength = 0
            End If
        End If
    End Sub
End Class
