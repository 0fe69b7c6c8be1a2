Imports DevExpress.XtraBars
Imports MySql.Data.MySqlClient

''' <summary>
''' List of the warehouse-rental invoices (trinheader); TAMBAH/EDIT open FinvoicesSewa, which refreshes this list after SIMPAN.
''' </summary>
Public Class FLISTINVOICES

    ''' <summary>
    ''' Makes every current column of the invoice grid read-only.
    ''' </summary>
    Private Sub Read_only()
        For i As Integer = 0 To GridView1.Columns.Count - 1
            GridView1.Columns(i).OptionsColumn.AllowEdit = False
        Next
    End Sub

    ''' <summary>
    ''' Loads every invoice header with subtotal, ppn and total, and the customer name from a left
    ''' join, newest tanggal first. Headers without a customer match show an empty name. An error
    ''' leaves the previous rows in place.
    ''' </summary>
    Public Sub data_record()
        Try
            Call bukaDB()
            Dim dt As New DataTable
            Using da As New MySqlDataAdapter("select h.kodeinvoices, h.tanggal, h.kodepelanggan, p.namapelanggan, h.keterangan, h.subtotal, h.ppn, h.total from trinheader h left join mspelanggan p on p.kodepelanggan = h.kodepelanggan order by h.tanggal desc", sqlConnection)
                da.Fill(dt)
            End Using
            GridControl1.DataSource = dt
            ApplyGridHeaderCaps(GridView1)
            GridView1.BestFitColumns()
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            ' Errors from TutupDB are swallowed so that they do not escape Finally.
            Try
                Call TutupDB()
            Catch
            End Try
        End Try
        ' Applied after binding so that it covers the new columns.
        Read_only()
    End Sub

    Private Sub FLISTINVOICES_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        data_record()
    End Sub

    Private Sub brtambah_ItemClick(sender As Object, e As ItemClickEventArgs) Handles brtambah.ItemClick
        ' An open FinvoicesSewa is closed before a new invoice is started. If it stays visible,
        ' the close was refused and nothing more is done.
        If FinvoicesSewa.Visible Then
            FinvoicesSewa.Close()
            If FinvoicesSewa.Visible Then Exit Sub
        End If
        ' Show comes first, so the form's Load has run before kodeotomatis is called.
        With FinvoicesSewa
            .MdiParent = Me.MdiParent
            .Show()
            .kodeotomatis()
            .Focus()
        End With
    End Sub

    Private Sub bredit_ItemClick(sender As Object, e As ItemClickEventArgs) Handles bredit.ItemClick
        ' With no focused data row there is nothing to edit.
        Dim r As DataRow = GridView1.GetFocusedDataRow()
        If r Is Nothing Then Exit Sub
        If FinvoicesSewa.Visible Then
            FinvoicesSewa.Close()
            If FinvoicesSewa.Visible Then Exit Sub
        End If
        With FinvoicesSewa
            .MdiParent = Me.MdiParent
            .Show()
            ' Copies the code, note, date and customer from the grid row. Unlike the goods lists,
            ' no account lookup is set here. A null tanggal leaves dttanggal unchanged.
            .txtkodepo.Text = Convert.ToString(r("kodeinvoices"))
            .txtketerangan.Text = Convert.ToString(r("keterangan"))
            If Not IsDBNull(r("tanggal")) Then .dttanggal.Value = Convert.ToDateTime(r("tanggal"))
            .LookUpEdit2.EditValue = Convert.ToString(r("kodepelanggan"))
            ' The editor's detail query runs on the shared connection.
            Call bukaDB()
            ' Called after the header fields are set, so anything it reads from them is already
            ' filled.
            .data_record()
            .Focus()
        End With
    End Sub

    Private Sub brhapus_ItemClick(sender As Object, e As ItemClickEventArgs) Handles brhapus.ItemClick
        Dim r As DataRow = GridView1.GetFocusedDataRow()
        If r Is Nothing Then Exit Sub
        ' The code is read before the prompt, which shows it to the user.
        Dim kode As String = Convert.ToString(r("kodeinvoices"))
        If MsgBox("Apakah invoice " & kode & " akan dihapus?", MsgBoxStyle.YesNo) <> vbYes Then Exit Sub

        ' Declared before Try so that Catch can roll back. It is Nothing when the failure happens
        ' before BeginTransaction.
        Dim tx As MySqlTransaction = Nothing
        Try
            Call bukaDB()
            tx = sqlConnection.BeginTransaction()
            ' Invoice lines are removed before the header. Both deletes and the log row share tx,
            ' so Commit applies all of them and any error applies none.
            Using cmd As New MySqlCommand("delete from trindetail where kodeinvoices = @kode", sqlConnection, tx)
                cmd.Parameters.AddWithValue("@kode", kode)
                cmd.ExecuteNonQuery()
            End Using
            Using cmd As New MySqlCommand("delete from trinheader where kodeinvoices = @kode", sqlConnection, tx)
                cmd.Parameters.AddWithValue("@kode", kode)
                cmd.ExecuteNonQuery()
            End Using
            ' Logs the deletion to xyz with the current user from Form1, the status "HAPUS
            ' INVOICE-" plus the code, jumlahedit 0, and the local time as yyyy-MM-dd HH:mm:ss
            ' text.
            Using cmd As New MySqlCommand("insert xyz (kodepengguna, namapengguna, kodetransaksi, status, jumlahedit, tanggal) values(@kodepengguna, @namapengguna, @kodetransaksi, @status, 0, @tanggal)", sqlConnection, tx)
                cmd.Parameters.AddWithValue("@kodepengguna", Form1.KODE.Caption)
                cmd.Parameters.AddWithValue("@namapengguna", Form1.NAMA.Caption)
                cmd.Parameters.AddWithValue("@kodetransaksi", kode)
                cmd.Parameters.AddWithValue("@status", "HAPUS INVOICE-" & kode)
                cmd.Parameters.AddWithValue("@tanggal", Format(Now, "yyyy-MM-dd HH:mm:ss"))
                cmd.ExecuteNonQuery()
            End Using
            tx.Commit()
        Catch ex As Exception
            ' The rollback's own failure is ignored so that the first error is the one reported.
            Try
                If tx IsNot Nothing Then tx.Rollback()
            Catch
            End Try
            MsgBox(ex.Message)
        Finally
            Try
                Call TutupDB()
            Catch
            End Try
        End Try
        ' The list is reloaded after any attempted delete.
        data_record()
    End Sub

    Private Sub brexport_ItemClick(sender As Object, e As ItemClickEventArgs) Handles brexport.ItemClick
        ' Opens the grid in a ribbon print preview.
        GridControl1.ShowRibbonPrintPreview()
    End Sub

    Private Sub brrefresh_ItemClick(sender As Object, e As ItemClickEventArgs) Handles brrefresh.ItemClick
        data_record()
    End Sub

    Private Sub brkeluar_ItemClick(sender As Object, e As ItemClickEventArgs) Handles brkeluar.ItemClick
        ' The form closes only on Yes.
        If MsgBox("Yakin Ingin Keluar Dari List Invoices Sewa?", MsgBoxStyle.YesNo, "Exit") = vbYes Then
            Me.Close()
        End If
    End Sub
End Class
