Imports System.Globalization
Imports MySql.Data.MySqlClient

''' <summary>
''' Parks the cashier's cart as a pending sale (trsoheader status PENDING with its trsodetail
''' lines) so FLISTPENDING can bring it back. A cart recalled from a pending sale is saved over the
''' same code. FLISTBARANGJUAL.SetReferensiKasir is the model for the cashier reference.
''' </summary>
Public Class FSIMPANPENDING
    ''' <summary>
    ''' Cashier form registered by SetReferensiKasir. While it is Nothing, the Kasir property falls
    ''' back to the default FKASIR instance.
    ''' </summary>
    Private _referensiKasir As FKASIR = Nothing
    ''' <summary>
    ''' Total to pay that was handed in. Save and cancel reset it to 0, so the next time the form is
    ''' shown it asks the cashier again.
    ''' </summary>
    Private _totalBayar As Decimal = 0D

    ' Method to set the form reference
    Friend Sub SetReferensiKasir(formKasir As FKASIR, totalBayar As Decimal)
        _referensiKasir = formKasir
        _totalBayar = totalBayar
    End Sub

    ''' <summary>
    ''' The cashier registered through SetReferensiKasir is used first, otherwise the default FKASIR
    ''' instance.
    ''' </summary>
    Private ReadOnly Property Kasir As FKASIR
        Get
            Return If(_referensiKasir, FKASIR)
        End Get
    End Property

    ''' <summary>
    ''' Cart cells hold numbers formatted in the current culture; anything unreadable counts as 0.
    ''' </summary>
    Private Function ToDec(value As String) As Decimal
        Dim hasil As Decimal = 0D
        ' With NumberStyles.Number, a sign, group separators and decimals in the current culture
        ' are accepted. A currency symbol is not, so a cell that carries one reads as 0.
        Decimal.TryParse(value, NumberStyles.Number, CultureInfo.CurrentCulture, hasil)
        Return hasil
    End Function

    ''' <summary>
    ''' Customers named CASH, TUNAI or UMUM come first, as in the cashier's payment dialog.
    ''' </summary>
    Sub isipelanggan()
        Dim dt As New DataTable
        Try
            bukaDB()
            ' Deleted customers (dlt not 0) are skipped. A name is ranked by its first match, so a
            ' name holding both CASH and UMUM ranks 0.
            Using da As New MySqlDataAdapter("select kodepelanggan, namapelanggan from mspelanggan where ifnull(dlt,0)=0 order by case when upper(namapelanggan) like '%CASH%' then 0 when upper(namapelanggan) like '%TUNAI%' then 1 when upper(namapelanggan) like '%UMUM%' then 2 else 9 end, namapelanggan", sqlConnection)
                da.Fill(dt)
            End Using
        Catch ex As Exception
            ' After an error the table stays without columns, so the guard below leaves the lookup
            ' bound to whatever it showed before.
            MsgBox(ex.Message)
        Finally
            TutupDB()
        End Try
        If dt.Columns.Count < 2 Then Exit Sub
        With lookuppelanggan
            .Properties.DataSource = Nothing
            .Properties.DataSource = dt
            .Properties.ValueMember = dt.Columns(0).ColumnName
            .Properties.DisplayMember = dt.Columns(1).ColumnName
            ' Typing in the lookup searches the name column rather than the code.
            .Properties.AutoSearchColumnIndex = 1
        End With
        ' Preselects the top row, which is a cash or walk-in customer whenever one exists.
        If dt.Rows.Count > 0 Then lookuppelanggan.ItemIndex = 0
    End Sub

    ''' <summary>
    ''' The same instance is shown again for each pending sale, so it is refreshed whenever it
    ''' becomes visible.
    ''' </summary>
    Private Sub FSIMPANPENDING_VisibleChanged(sender As Object, e As EventArgs) Handles MyBase.VisibleChanged
        If Not Visible Then Exit Sub
        ' The total is taken from the cashier only when none was passed in. A total handed in
        ' through SetReferensiKasir is kept.
        If _totalBayar <= 0D AndAlso Kasir IsNot Nothing Then _totalBayar = Kasir.AmbilTotalBayarKasir()
        lbltotal.Text = FormatNumber(_totalBayar, 0)
        txtcatatan.Text = ""
        isipelanggan()
        txtcatatan.Focus()
    End Sub

    ''' <summary>
    ''' Must run inside the caller's transaction, so the max read and the insert that follows share
    ''' one unit of work. The prefix is SO, two-digit year, two-digit month and the last two
    ''' characters of the division caption, eight characters in all, which is why the query compares
    ''' left(kodeso,8).
    ''' </summary>
    Private Function GenerateKodeSoBaru(tx As MySqlTransaction) As String
        Dim prefix As String = "SO" & Format(Now, "yy") & Format(Now, "MM") & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2)
        Dim nomor As Integer = 1
        ' A string max matches the numeric max here because every suffix is zero-padded to six
        ' digits.
        Using cmd As New MySqlCommand("select max(right(kodeso,6)) from trsoheader where left(kodeso,8)=@prefix", sqlConnection, tx)
            cmd.Parameters.AddWithValue("@prefix", prefix)
            Dim hasil As Object = cmd.ExecuteScalar
            If hasil IsNot Nothing AndAlso Not IsDBNull(hasil) Then
                ' If the suffix is not numeric, TryParse sets nomor to 0 and the increment gives
                ' 1. Otherwise, a highest suffix of 000041 yields 000042.
                Integer.TryParse(Convert.ToString(hasil), nomor)
                nomor += 1
            End If
        End Using
        Return prefix & nomor.ToString("000000")
    End Function

    ''' <summary>
    ''' Header and lines are written in one transaction; the cart is cleared only after the commit.
    ''' Cart columns follow FKASIR.IsiTabel: 0 code, 4 qty, 5 unit, 6 price, 7-9 discounts, 10 cut,
    ''' 11 line total, 12 PPN flag, 13 tax, 14-16 accounts, 17-18 conversion, 19 discount account.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Read once, so the whole save and the reset afterwards act on the same cashier form.
        Dim formKasir As FKASIR = Kasir
        If formKasir Is Nothing OrElse formKasir.ListView1.Items.Count = 0 Then
            MsgBox("Belum ada item penjualan.", MsgBoxStyle.Information, "Pending")
            Exit Sub
        End If

        Dim kodeso As String = ""
        Dim trans As MySqlTransaction = Nothing
        Try
            bukaDB()
            ' Header and lines share this transaction, so a failure part way leaves neither the
            ' header nor any line in the database.
            trans = sqlConnection.BeginTransaction()

            ' A cart recalled from a pending sale keeps its code; anything else gets a new one.
            Dim kodeLama As String = If(formKasir.kodeso, "").Trim()
            If kodeLama <> "" Then
                Using cmd As New MySqlCommand("select count(*) from trsoheader where kodeso=@kodeso and status='PENDING'", sqlConnection, trans)
                    cmd.Parameters.AddWithValue("@kodeso", kodeLama)
                    ' The old code is reused only while it is still PENDING. If it was processed
                    ' or removed meanwhile, kodeso stays empty and a fresh code is generated
                    ' below.
                    If Convert.ToInt32(cmd.ExecuteScalar()) > 0 Then kodeso = kodeLama
                End Using
            End If

            ' Subtotal and tax are summed from cart columns 11 and 13. The header total is
            ' _totalBayar as shown on the form, not recomputed from these sums.
            Dim subtotal As Decimal = 0D
            Dim pajak As Decimal = 0D
            For Each item As ListViewItem In formKasir.ListView1.Items
                subtotal += ToDec(item.SubItems(11).Text)
                pajak += ToDec(item.SubItems(13).Text)
            Next

            If kodeso = "" Then
                kodeso = GenerateKodeSoBaru(trans)
                Using cmd As New MySqlCommand("insert into trsoheader(kodeso, tanggalcreated, tanggaledit, kodepelanggan, status, biaya, subtotal, pajak, total, catatan, kodedivisi) values(@kodeso, now(), now(), @kodepelanggan, 'PENDING', 0, @subtotal, @pajak, @total, @catatan, @kodedivisi)", sqlConnection, trans)
                    cmd.Parameters.AddWithValue("@kodeso", kodeso)
                    ' With no customer picked, EditValue is Nothing and Convert.ToString gives an
                    ' empty string, so an empty customer code is stored.
                    cmd.Parameters.AddWithValue("@kodepelanggan", Convert.ToString(lookuppelanggan.EditValue))
                    cmd.Parameters.AddWithValue("@subtotal", subtotal)
                    cmd.Parameters.AddWithValue("@pajak", pajak)
                    cmd.Parameters.AddWithValue("@total", _totalBayar)
                    cmd.Parameters.AddWithValue("@catatan", txtcatatan.Text)
                    cmd.Parameters.AddWithValue("@kodedivisi", Form1.DIVISI.Caption)
                    cmd.ExecuteNonQuery()
                End Using
            Else
                ' The update leaves tanggalcreated and kodedivisi untouched, so a re-parked sale
                ' keeps its creation date and division.
                Using cmd As New MySqlCommand("update trsoheader set tanggaledit=now(), kodepelanggan=@kodepelanggan, subtotal=@subtotal, pajak=@pajak, total=@total, catatan=@catatan where kodeso=@kodeso", sqlConnection, trans)
                    cmd.Parameters.AddWithValue("@kodeso", kodeso)
                    cmd.Parameters.AddWithValue("@kodepelanggan", Convert.ToString(lookuppelanggan.EditValue))
                    cmd.Parameters.AddWithValue("@subtotal", subtotal)
                    cmd.Parameters.AddWithValue("@pajak", pajak)
                    cmd.Parameters.AddWithValue("@total", _totalBayar)
                    cmd.Parameters.AddWithValue("@catatan", txtcatatan.Text)
                    cmd.ExecuteNonQuery()
                End Using
                ' All old lines are deleted and the whole cart is inserted again. Items removed
                ' from the cart therefore disappear, and quantities are never merged.
                Using cmd As New MySqlCommand("delete from trsodetail where kodeso=@kodeso", sqlConnection, trans)
                    cmd.Parameters.AddWithValue("@kodeso", kodeso)
                    cmd.ExecuteNonQuery()
                End Using
            End If

            ' i drives both urutan (1-based cart position) and the line ID.
            For i As Integer = 0 To formKasir.ListView1.Items.Count - 1
                Dim item As ListViewItem = formKasir.ListView1.Items(i)
                Using cmd As New MySqlCommand("insert into trsodetail(kodeso, kodebarang, qty, satuan, hargasatuan, diskon1, diskon2, diskon3, potongan, hargatotal, PPN, pajakdetail, kodeakunpenjualan, kodeakunhpp, kodeakunpersediaan, kodeakunpotongan, konversi, hbkonversi, kodelokasi, urutan, ID) values(@kodeso, @kodebarang, @qty, @satuan, @hargasatuan, @diskon1, @diskon2, @diskon3, @potongan, @hargatotal, @ppn, @pajakdetail, @akunpenjualan, @akunhpp, @akunpersediaan, @akunpotongan, @konversi, @hbkonversi, @kodelokasi, @urutan, @id)", sqlConnection, trans)
                    cmd.Parameters.AddWithValue("@kodeso", kodeso)
                    cmd.Parameters.AddWithValue("@kodebarang", item.SubItems(0).Text)
                    cmd.Parameters.AddWithValue("@qty", ToDec(item.SubItems(4).Text))
                    cmd.Parameters.AddWithValue("@satuan", item.SubItems(5).Text)
                    cmd.Parameters.AddWithValue("@hargasatuan", ToDec(item.SubItems(6).Text))
                    cmd.Parameters.AddWithValue("@diskon1", ToDec(item.SubItems(7).Text))
                    cmd.Parameters.AddWithValue("@diskon2", ToDec(item.SubItems(8).Text))
                    cmd.Parameters.AddWithValue("@diskon3", ToDec(item.SubItems(9).Text))
                    cmd.Parameters.AddWithValue("@potongan", ToDec(item.SubItems(10).Text))
                    cmd.Parameters.AddWithValue("@hargatotal", ToDec(item.SubItems(11).Text))
                    ' The PPN flag is stored as the raw cell text, not parsed.
                    cmd.Parameters.AddWithValue("@ppn", item.SubItems(12).Text)
                    cmd.Parameters.AddWithValue("@pajakdetail", ToDec(item.SubItems(13).Text))
                    cmd.Parameters.AddWithValue("@akunpenjualan", item.SubItems(14).Text)
                    cmd.Parameters.AddWithValue("@akunhpp", item.SubItems(15).Text)
                    cmd.Parameters.AddWithValue("@akunpersediaan", item.SubItems(16).Text)
                    ' Only rows with a 20th cell carry a discount account; shorter rows store an
                    ' empty string.
                    cmd.Parameters.AddWithValue("@akunpotongan", If(item.SubItems.Count > 19, item.SubItems(19).Text, ""))
                    cmd.Parameters.AddWithValue("@konversi", ToDec(item.SubItems(17).Text))
                    cmd.Parameters.AddWithValue("@hbkonversi", ToDec(item.SubItems(18).Text))
                    ' Every line gets the cashier's default warehouse from settings, or an empty
                    ' location when that setting is blank.
                    cmd.Parameters.AddWithValue("@kodelokasi", If(String.IsNullOrWhiteSpace(My.Settings.KasirGudangDefault), "", My.Settings.KasirGudangDefault))
                    cmd.Parameters.AddWithValue("@urutan", i + 1)
                    ' Example: item BRG01 as the third cart line gives BRG01-<kodeso>-3. The
                    ' position keeps the ID distinct even when the same item appears twice.
                    cmd.Parameters.AddWithValue("@id", item.SubItems(0).Text & "-" & kodeso & "-" & (i + 1).ToString())
                    cmd.ExecuteNonQuery()
                End Using
            Next

            trans.Commit()
        Catch ex As Exception
            Try
                ' A failing rollback is ignored so that the original error message still reaches
                ' the user.
                If trans IsNot Nothing Then trans.Rollback()
            Catch
            End Try
            MsgBox("Gagal simpan pending: " & ex.Message, MsgBoxStyle.Critical, "Pending")
            ' Exit Sub inside Catch still runs Finally, which closes the connection. The cart is
            ' left as it was, so the user can retry.
            Exit Sub
        Finally
            Try
                If trans IsNot Nothing Then trans.Dispose()
            Catch
            End Try
            ' Closes the connection on both success and failure. Everything after this runs
            ' without an open connection.
            TutupDB()
        End Try

        MsgBox("Transaksi disimpan sebagai pending: " & kodeso, MsgBoxStyle.Information, "Pending")
        ' The cart is cleared only here, after the commit succeeded and the connection was closed.
        formKasir.ResetKasirSetelahPending()
        ' Open pending and sales-order lists reload so the parked sale shows up in them at once.
        AccessControlHelper.RefreshOpenFormDataRecord(GetType(FLISTPENDING))
        AccessControlHelper.RefreshOpenFormDataRecord(GetType(FLISTORDERPENJUALAN))
        ' Reset so the next showing pulls a fresh total from the cashier.
        _totalBayar = 0D
        Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' Cancel writes nothing, but it also resets the total so a later showing does not reuse
        ' this one.
        _totalBayar = 0D
        Close()
    End Sub

End Class
