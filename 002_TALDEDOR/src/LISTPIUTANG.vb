Imports DevExpress.XtraBars
Imports MySql.Data.MySqlClient

''' <summary>
''' List of internal / third-party receivables (trpiutangpihakketiga) per month. Add and edit open
''' FormPiutangEdit, which calls data_record after saving.
''' </summary>
Public Class LISTPIUTANG
    Dim int_bulan As Integer

    ''' <summary>
    ''' Rights come from the "PIUTANG INTERNAL" entries per key. brkeluar is not mapped, so the exit
    ''' button is never restricted here.
    ''' </summary>
    Sub button()
        AccessControlHelper.ApplyButtonAccess("PIUTANG INTERNAL", New Dictionary(Of String, BarItem) From {
            {"TAMBAH", brtambah},
            {"EDIT", bredit},
            {"HAPUS", brhapus},
            {"REPORT", brexport}
        })
    End Sub

    ''' <summary>
    ''' Maps JAN..DEC to 1..12; any other text leaves int_bulan unchanged.
    ''' </summary>
    Sub bulan()
        Dim daftar = New String() {"JAN", "FEB", "MAR", "APR", "MAY", "JUN", "JUL", "AUG", "SEP", "OCT", "NOV", "DEC"}
        Dim idx = Array.IndexOf(daftar, Convert.ToString(CBOBULAN.EditValue))
        If idx >= 0 Then int_bulan = idx + 1
    End Sub

    ''' <summary>
    ''' Called after each reload because a new DataSource can regenerate the columns. Editing is
    ''' then switched off on the columns currently bound.
    ''' </summary>
    Sub Read_only()
        For i As Integer = 0 To GridView1.Columns.Count - 1
            GridView1.Columns(i).OptionsColumn.AllowEdit = False
        Next
    End Sub

    ''' <summary>
    ''' Loads receivables for the chosen month and year. It runs on load, on a change to CBOBULAN or
    ''' TXTTAHUN, and after a delete.
    ''' </summary>
    Sub data_record()
        bulan()
        Try
            bukaDB()
            Dim dt As New DataTable
            ' The left join keeps receivables whose customer code is missing from mspelanggan,
            ' with an empty NamaPelanggan. Divisi comes from kodedivisi. Rows with dlt '1' are
            ' hidden.
            Using da As New MySqlDataAdapter("select h.kodepiutang as KodePiutang, h.tanggal as Tanggal, h.tanggaljt as TanggalJT, h.kodepelanggan as KodePelanggan, s.namapelanggan as NamaPelanggan, h.keterangan as Keterangan, h.total as Total, h.kodeakunpiutang as KodeAkunPiutang, h.kodeakun as KodeAkun, h.kodedivisi as Divisi from trpiutangpihakketiga h left join mspelanggan s on s.kodepelanggan = h.kodepelanggan where month(h.tanggal) = @bulan and year(h.tanggal) = @tahun and ifnull(h.dlt,'0') = '0' order by h.tanggal desc, h.kodepiutang desc", sqlConnection)
                da.SelectCommand.Parameters.AddWithValue("@bulan", int_bulan)
                ' Val takes the leading digits: "2025" gives 2025, and text without digits gives
                ' 0, which matches no year in the data.
                da.SelectCommand.Parameters.AddWithValue("@tahun", CInt(Val(TXTTAHUN.EditValue)))
                da.Fill(dt)
            End Using
            GridControl1.DataSource = dt
            ApplyGridHeaderCaps(GridView1)
            ' The names here must equal the query's aliases. An unknown name throws, and the Catch
            ' shows the message.
            GridView1.Columns("Tanggal").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
            GridView1.Columns("Tanggal").DisplayFormat.FormatString = "dd-MM-yyyy"
            GridView1.Columns("TanggalJT").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
            GridView1.Columns("TanggalJT").DisplayFormat.FormatString = "dd-MM-yyyy"
            GridView1.Columns("Total").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            GridView1.Columns("Total").DisplayFormat.FormatString = "N2"
            GridView1.BestFitColumns()
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            TutupDB()
        End Try
        ' Because this runs after the Try, it also runs when loading failed and then works on the
        ' previously bound columns.
        Read_only()
    End Sub

    Private Sub LISTPIUTANG_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' With the invariant culture, "MMM" yields English names such as "Mar", upper-cased to
        ' "MAR" to match bulan. Assigning each editor fires its EditValueChanged handler, so
        ' data_record can run before the call below.
        CBOBULAN.EditValue = UCase(Now.ToString("MMM", Globalization.CultureInfo.InvariantCulture))
        TXTTAHUN.EditValue = Format(Now, "yyyy")
        data_record()
        button()
    End Sub

    Private Sub CBOBULAN_EditValueChanged(sender As Object, e As EventArgs) Handles CBOBULAN.EditValueChanged
        data_record()
    End Sub

    Private Sub TXTTAHUN_EditValueChanged(sender As Object, e As EventArgs) Handles TXTTAHUN.EditValueChanged
        data_record()
    End Sub

    ''' <summary>
    ''' A new number is taken by FormPiutangEdit when it saves (nambahdata = True).
    ''' </summary>
    Private Sub brtambah_ItemClick(sender As Object, e As ItemClickEventArgs) Handles brtambah.ItemClick
        ' The editor reads the shared nambahdata to choose between adding and updating. It is set
        ' before Show so the form sees it.
        nambahdata = True
        With FormPiutangEdit
            .MdiParent = Form1
            .Show()
            .Focus()
            ' A blank number means a new receivable. Edit puts the selected KodePiutang here
            ' instead.
            .txtnofak.Text = ""
        End With
    End Sub

    ''' <summary>
    ''' The editor fills its pickers on Load, so the record is read after Show.
    ''' </summary>
    Private Sub bredit_ItemClick(sender As Object, e As ItemClickEventArgs) Handles bredit.ItemClick
        Dim row As DataRow = GridView1.GetFocusedDataRow()
        If row Is Nothing Then
            PopupHelper.Show("Pilih data piutang terlebih dahulu.")
            Exit Sub
        End If
        nambahdata = False
        With FormPiutangEdit
            .MdiParent = Form1
            .Show()
            .Focus()
            ' data looks up the record from txtnofak, so the number is written first.
            .txtnofak.Text = Convert.ToString(row("KodePiutang"))
            .data()
        End With
    End Sub

    Private Sub brhapus_ItemClick(sender As Object, e As ItemClickEventArgs) Handles brhapus.ItemClick
        Dim row As DataRow = GridView1.GetFocusedDataRow()
        ' With no focused row the delete stops without a message, whereas edit shows one.
        If row Is Nothing Then Exit Sub
        Dim kode As String = Convert.ToString(row("KodePiutang"))
        If MsgBox("Apakah Piutang " & kode & " akan dihapus?", MsgBoxStyle.YesNo, "Konfirmasi") <> MsgBoxResult.Yes Then Exit Sub
        ' Tested after the user confirms, using the row's Tanggal. A closed period leaves the
        ' record untouched.
        If Not EnsureTransaksiPeriodeTerbuka(CDate(row("Tanggal")), "Piutang Internal") Then Exit Sub
        Try
            bukaDB()
            ' Only marks the row: dlt becomes '1' and tanggaledit gets the server's now(). The
            ' list query then skips the row.
            Using cmd As New MySqlCommand("update trpiutangpihakketiga set dlt = '1', tanggaledit = now() where kodepiutang = @kodepiutang", sqlConnection)
                cmd.Parameters.AddWithValue("@kodepiutang", kode)
                cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            TutupDB()
        End Try
        ' Runs even if the update failed, so the grid reflects the stored data.
        data_record()
    End Sub

    Private Sub brexport_ItemClick(sender As Object, e As ItemClickEventArgs) Handles brexport.ItemClick
        ' Prints the grid exactly as shown, including the selected month, sorting and number
        ' formats.
        GridControl1.ShowRibbonPrintPreview()
    End Sub

    Private Sub brkeluar_ItemClick(sender As Object, e As ItemClickEventArgs) Handles brkeluar.ItemClick
        If MsgBox("Yakin Ingin Keluar Dari List Piutang Internal?", MsgBoxStyle.YesNo, "Exit") = MsgBoxResult.Yes Then Me.Close()
    End Sub

End Class
