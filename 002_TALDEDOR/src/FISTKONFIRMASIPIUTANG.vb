Imports MySql.Data.MySqlClient

''' <summary>
''' Confirms and deletes a customer payment (FLISTPEMBAYARANPIUTANG HAPUS; the called name is kept).
''' It lists what the payment covers and, on HAPUS, undoes what its save wrote, in one transaction:
''' header and lines are flagged DLT = '1' (the journal views and the used-return sums read only
''' DLT = '0' rows, so its journal goes and the returns it used are free again), its giro is
''' cancelled, and each invoice gets the status its remaining balance gives, as
''' FPembayaranPiutangEdit.UpdateStatusPiutangTerpakai writes it.
''' </summary>
Public Class FISTKONFIRMASIPIUTANG
    ''' <summary>
    ''' The payment code the form acts on. It stays empty until SetSelectedPembayaran runs, and
    ''' Button1 does nothing while it is empty.
    ''' </summary>
    Private _kodeSh As String = ""
    ''' <summary>
    ''' The payment date as text, used for display and for the period check.
    ''' </summary>
    Private _tanggal As String = ""

    Public Sub SetSelectedPembayaran(kode As String, tanggal As String)
        _kodeSh = If(kode, "").Trim()
        _tanggal = If(tanggal, "").Trim()
        lblkode.Text = _kodeSh
        Dim tgl As Date
        ' Text that does not parse as a date is shown as given.
        lbltanggal.Text = If(Date.TryParse(_tanggal, tgl), tgl.ToString("dd-MM-yyyy"), _tanggal)
        ' The default instance may already be open for an earlier payment.
        If Visible Then data_record()
    End Sub

    Sub data_record()
        Try
            bukaDB()
            Dim dt As New DataTable
            ' Lists only the payment's live lines, in their stored order.
            Using da As New MySqlDataAdapter("select d.kodesi as Kode, d.namapelanggan as Pelanggan, d.tanggal as Tanggal, d.totalfaktur as TotalFaktur, d.returan as Returan, d.totalbayar as TotalBayar, d.potongan as Potongan, d.bayar as Bayar, d.kodeakun as KodeAkun, d.kodeakunbayar as KodeAkunBayar, d.status as Status from trshdetail d where d.kodesh = @kodesh and ifnull(d.dlt,'0') = '0' order by d.ID", sqlConnection)
                da.SelectCommand.Parameters.AddWithValue("@kodesh", _kodeSh)
                da.Fill(dt)
            End Using
            GridControl1.DataSource = dt
            ApplyGridHeaderCaps(GridView1)
            ' These columns are expected because the query aliases them. A missing alias would
            ' throw here, and the message would be shown.
            For Each nama In New String() {"TotalFaktur", "Returan", "TotalBayar", "Potongan", "Bayar"}
                GridView1.Columns(nama).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                GridView1.Columns(nama).DisplayFormat.FormatString = "N2"
            Next
            GridView1.Columns("Tanggal").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
            GridView1.Columns("Tanggal").DisplayFormat.FormatString = "dd-MM-yyyy"
            ' Clearing first keeps repeated loads from stacking a second sum.
            GridView1.Columns("Bayar").Summary.Clear()
            GridView1.Columns("Bayar").Summary.Add(DevExpress.Data.SummaryItemType.Sum, "Bayar", "{0:n2}")
            GridView1.BestFitColumns()
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            TutupDB()
        End Try
    End Sub

    Private Sub FISTKONFIRMASIPIUTANG_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        data_record()
    End Sub

    ''' <summary>
    ''' Reads the live schema inside the transaction, so the giro step runs only where trbgmasuk has
    ''' a kodesh column.
    ''' </summary>
    Private Function HasKolom(tabelNama As String, kolom As String, tx As MySqlTransaction) As Boolean
        Using cmd As New MySqlCommand("select count(*) from information_schema.columns where table_schema = database() and table_name = @tabel and column_name = @kolom", sqlConnection, tx)
            cmd.Parameters.AddWithValue("@tabel", tabelNama)
            cmd.Parameters.AddWithValue("@kolom", kolom)
            Return Convert.ToInt32(cmd.ExecuteScalar()) > 0
        End Using
    End Function

    Private Sub Exec(sql As String, tx As MySqlTransaction, ParamArray nilai As Object())
        Using cmd As New MySqlCommand(sql, sqlConnection, tx)
            For i As Integer = 0 To nilai.Length - 1 Step 2
                cmd.Parameters.AddWithValue(CStr(nilai(i)), nilai(i + 1))
            Next
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' Returns False with nothing changed when the payment's giro is already cleared.
    ''' </summary>
    Function HapusPembayaran() As Boolean
        Dim trans As MySqlTransaction = Nothing
        Try
            bukaDB()
            trans = sqlConnection.BeginTransaction()

            ' The invoices are collected before the lines are flagged, because afterwards the
            ' live-line filter would find none.
            Dim daftarFaktur As New List(Of String)
            Using cmd As New MySqlCommand("select distinct kodesi from trshdetail where kodesh = @kodesh and ifnull(dlt,'0') = '0'", sqlConnection, trans)
                cmd.Parameters.AddWithValue("@kodesh", _kodeSh)
                Using rd = cmd.ExecuteReader()
                    While rd.Read()
                        daftarFaktur.Add(Convert.ToString(rd(0)))
                    End While
                End Using
            End Using

            ' The incoming giro written with the payment carries its code.
            Dim punyaGiro As Boolean = HasKolom("trbgmasuk", "kodesh", trans)
            If punyaGiro Then
                ' A cleared (LUNAS) giro stops the whole delete. The transaction is rolled back
                ' before anything has changed.
                Using cmd As New MySqlCommand("select count(*) from trbgmasuk where kodesh = @kodesh and ifnull(dlt,'0') = '0' and upper(ifnull(status,'')) = 'LUNAS'", sqlConnection, trans)
                    cmd.Parameters.AddWithValue("@kodesh", _kodeSh)
                    If Convert.ToInt32(cmd.ExecuteScalar()) > 0 Then
                        trans.Rollback()
                        PopupHelper.Show("BG dari pembayaran " & _kodeSh & " sudah dicairkan. Hapus pencairannya terlebih dahulu.")
                        Return False
                    End If
                End Using
                Exec("update trbgmasuk set dlt = '1' where kodesh = @kodesh", trans, "@kodesh", _kodeSh)
            End If

            Exec("update trshheader set DLT = '1', tanggaledit = now() where kodesh = @kodesh", trans, "@kodesh", _kodeSh)
            Exec("update trshdetail set DLT = '1' where kodesh = @kodesh", trans, "@kodesh", _kodeSh)

            ' Returns (SR) used by the payment need nothing more: their use is summed from live lines.
            For Each kodeSi In daftarFaktur
                If kodeSi.StartsWith("SR", StringComparison.OrdinalIgnoreCase) Then Continue For
                Dim sisa As Decimal = 0D
                ' The remaining balance is the invoice total minus payments still live, and this
                ' payment's lines are already flagged within this transaction. For example, a
                ' total of 1,000,000 with 400,000 still paid leaves 600,000, giving KREDIT; zero
                ' or less gives LUNAS. With no row, sisa stays 0 and the status is LUNAS.
                Using cmd As New MySqlCommand("select v.total - ifnull(p.bayar,0) from vwsiheader v left join vwpiutang2 p on p.kodesi = v.kodesi where v.kodesi = @kodesi", sqlConnection, trans)
                    cmd.Parameters.AddWithValue("@kodesi", kodeSi)
                    Dim hasil = cmd.ExecuteScalar()
                    If hasil IsNot Nothing AndAlso Not IsDBNull(hasil) Then sisa = Convert.ToDecimal(hasil)
                End Using
                Exec("update trsiheader set status = @status, tanggaledit = now() where kodesi = @kodesi", trans,
                     "@status", If(sisa <= 0D, "LUNAS", "KREDIT"), "@kodesi", kodeSi)
            Next

            trans.Commit()
            Return True
        Catch ex As Exception
            Try
                If trans IsNot Nothing Then trans.Rollback()
            Catch
            End Try
            MsgBox("Gagal hapus pembayaran: " & ex.Message, MsgBoxStyle.Critical, "Hapus")
            Return False
        Finally
            TutupDB()
        End Try
    End Function

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If _kodeSh = "" Then Exit Sub
        Dim tgl As Date
        ' A date that does not parse skips the period check. A closed period stops the delete.
        If Date.TryParse(_tanggal, tgl) AndAlso Not EnsureTransaksiPeriodeTerbuka(tgl, "Pembayaran Piutang") Then Exit Sub
        If Not HapusPembayaran() Then Exit Sub
        PopupHelper.Show("Pembayaran piutang " & _kodeSh & " telah dihapus.")
        ' Refreshes the payment list if it is open, so the deleted payment disappears from it.
        AccessControlHelper.RefreshOpenFormDataRecord(GetType(FLISTPEMBAYARANPIUTANG))
        Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Close()
    End Sub

End Class
