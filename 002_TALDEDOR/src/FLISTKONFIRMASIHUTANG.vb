Imports MySql.Data.MySqlClient

''' <summary>
''' Confirms and deletes a supplier payment (FLISTPEMBAYARANHUTANG HAPUS). It lists what the payment
''' covers and, on HAPUS, undoes what its save wrote, in one transaction: header and lines are
''' flagged DLT = '1' (the journal views read only DLT = '0' rows, so its journal goes with them),
''' the returns it used go back to KREDIT, its giro is cancelled, and each invoice gets the status
''' its remaining balance gives (LUNAS only while other payments still cover it).
''' </summary>
Public Class FLISTKONFIRMASIHUTANG
    ''' <summary>
    ''' The payment code used by every query here. It is "" until SetSelectedPembayaran runs, and
    ''' Button1 does nothing while it is "". _tanggal stays text and is parsed only for the label
    ''' and the period check.
    ''' </summary>
    Private _kodePh As String = ""
    Private _tanggal As String = ""

    Public Sub SetSelectedPembayaran(kode As String, tanggal As String)
        ' A Nothing argument becomes "". The label shows dd-MM-yyyy when the date text parses and
        ' the raw text when it does not.
        _kodePh = If(kode, "").Trim()
        _tanggal = If(tanggal, "").Trim()
        lblkode.Text = _kodePh
        Dim tgl As Date
        lbltanggal.Text = If(Date.TryParse(_tanggal, tgl), tgl.ToString("dd-MM-yyyy"), _tanggal)
        ' The default instance may already be open for an earlier payment.
        If Visible Then data_record()
    End Sub

    ''' <summary>
    ''' Lists the payment's lines that are not deleted, in id order. A null dlt counts as not
    ''' deleted.
    ''' </summary>
    Sub data_record()
        Try
            bukaDB()
            Dim dt As New DataTable
            Using da As New MySqlDataAdapter("select d.kodepi as Kode, d.namasupplier as Supplier, d.tanggal as Tanggal, d.totalbayar as TotalBayar, d.returan as Returan, d.potongan as Potongan, d.bayar as Bayar, d.kodeakun as KodeAkun, d.kodeakunbayar as KodeAkunBayar, d.status as Status from trphdetail d where d.kodeph = @kodeph and ifnull(d.dlt,'0') = '0' order by d.id", sqlConnection)
                da.SelectCommand.Parameters.AddWithValue("@kodeph", _kodePh)
                da.Fill(dt)
            End Using
            GridControl1.DataSource = dt
            ApplyGridHeaderCaps(GridView1)
            For Each nama In New String() {"TotalBayar", "Returan", "Potongan", "Bayar"}
                GridView1.Columns(nama).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                GridView1.Columns(nama).DisplayFormat.FormatString = "N2"
            Next
            GridView1.Columns("Tanggal").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
            GridView1.Columns("Tanggal").DisplayFormat.FormatString = "dd-MM-yyyy"
            ' The Bayar summaries are cleared first so that repeated loads do not pile up several
            ' sums.
            GridView1.Columns("Bayar").Summary.Clear()
            GridView1.Columns("Bayar").Summary.Add(DevExpress.Data.SummaryItemType.Sum, "Bayar", "{0:n2}")
            GridView1.BestFitColumns()
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            TutupDB()
        End Try
    End Sub

    Private Sub FLISTKONFIRMASIHUTANG_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        data_record()
    End Sub

    ''' <summary>
    ''' Asks information_schema whether the given table in the current database has the column,
    ''' inside the caller's transaction.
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
        ' All writes share trans, so either the whole deletion commits or none of it does.
        Dim trans As MySqlTransaction = Nothing
        Try
            bukaDB()
            trans = sqlConnection.BeginTransaction()

            Dim daftarFaktur As New List(Of String)
            ' The invoice codes are read before the lines are flagged, because afterwards the dlt
            ' filter would find none of them.
            Using cmd As New MySqlCommand("select distinct kodepi from trphdetail where kodeph = @kodeph and ifnull(dlt,'0') = '0'", sqlConnection, trans)
                cmd.Parameters.AddWithValue("@kodeph", _kodePh)
                Using rd = cmd.ExecuteReader()
                    While rd.Read()
                        daftarFaktur.Add(Convert.ToString(rd(0)))
                    End While
                End Using
            End Using

            ' The outgoing giro written with the payment carries its code.
            Dim punyaGiro As Boolean = HasKolom("trbgkeluar", "kodeph", trans)
            ' The giro step runs only when trbgkeluar has a kodeph column. A cleared (LUNAS) giro
            ' stops the delete with a rollback before anything has been written.
            If punyaGiro Then
                Using cmd As New MySqlCommand("select count(*) from trbgkeluar where kodeph = @kodeph and ifnull(dlt,'0') = '0' and upper(ifnull(status,'')) = 'LUNAS'", sqlConnection, trans)
                    cmd.Parameters.AddWithValue("@kodeph", _kodePh)
                    If Convert.ToInt32(cmd.ExecuteScalar()) > 0 Then
                        trans.Rollback()
                        PopupHelper.Show("BG dari pembayaran " & _kodePh & " sudah dicairkan. Hapus pencairannya terlebih dahulu.")
                        Return False
                    End If
                End Using
                ' Otherwise every giro tied to this payment is flagged deleted.
                Exec("update trbgkeluar set dlt = '1' where kodeph = @kodeph", trans, "@kodeph", _kodePh)
            End If

            ' Header and lines are flagged, not removed, and the header's TanggalEdit is set to
            ' now().
            Exec("update trphheader set DLT = '1', TanggalEdit = now() where kodeph = @kodeph", trans, "@kodeph", _kodePh)
            Exec("update trphdetail set DLT = '1' where kodeph = @kodeph", trans, "@kodeph", _kodePh)
            ' Same reset as FPembayaranHutangEdit2.UpdateStatusReturTerpakai, and the link is cleared.
            Exec("update trprheader set status = 'KREDIT', kodeph = NULL, tanggaledit = now() where kodeph = @kodeph", trans, "@kodeph", _kodePh)

            For Each kodePi In daftarFaktur
                ' Codes that start with "PR", in any case (so "pr001" too), are skipped; only the
                ' other codes have their status recomputed.
                If kodePi.StartsWith("PR", StringComparison.OrdinalIgnoreCase) Then Continue For
                Dim sisa As Decimal = 0D
                ' sisa is the invoice Total minus bayar from every line whose line and header are
                ' both not deleted. This payment's rows were flagged above in the same
                ' transaction, so they are left out. For example, a total of 1000 paid 400 here
                ' and 600 elsewhere leaves 400, which gives KREDIT; if other payments cover the
                ' full 1000 it gives LUNAS.
                Using cmd As New MySqlCommand("select v.Total - ifnull((select sum(ifnull(d.bayar,0)) from trphdetail d join trphheader h on h.kodeph = d.kodeph where d.kodepi = v.KodePi and ifnull(d.dlt,'0') = '0' and ifnull(h.dlt,'0') = '0'),0) from vwpiheader v where v.KodePi = @kodepi", sqlConnection, trans)
                    cmd.Parameters.AddWithValue("@kodepi", kodePi)
                    Dim hasil = cmd.ExecuteScalar()
                    ' With no vwpiheader row the scalar is Nothing, sisa stays 0, and the invoice
                    ' becomes LUNAS.
                    If hasil IsNot Nothing AndAlso Not IsDBNull(hasil) Then sisa = Convert.ToDecimal(hasil)
                End Using
                Exec("update trpiheader set status = @status, tanggaledit = now() where kodepi = @kodepi", trans,
                     "@status", If(sisa <= 0D, "LUNAS", "KREDIT"), "@kodepi", kodePi)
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
            ' Finally also runs after the early Return False, so TutupDB is called on every path.
            TutupDB()
        End Try
    End Function

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If _kodePh = "" Then Exit Sub
        Dim tgl As Date
        ' The period check runs only when _tanggal parses as a date; unparseable text skips it.
        If Date.TryParse(_tanggal, tgl) AndAlso Not EnsureTransaksiPeriodeTerbuka(tgl, "Pembayaran Hutang") Then Exit Sub
        If Not HapusPembayaran() Then Exit Sub
        PopupHelper.Show("Pembayaran hutang " & _kodePh & " telah dihapus.")
        ' Refreshes FLISTPEMBAYARANHUTANG through AccessControlHelper so that the deleted payment
        ' leaves that list.
        AccessControlHelper.RefreshOpenFormDataRecord(GetType(FLISTPEMBAYARANHUTANG))
        Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' Closes without changing anything.
        Close()
    End Sub

End Class
