Imports DevExpress.XtraBars
Imports MySql.Data.MySqlClient

''' <summary>
''' List of payroll payments (trgajiheader) per month. Add and edit open FPembayaranGajiEdit,
''' which refreshes this list through RefreshOpenFormDataRecord after saving.
''' </summary>
Public Class FListPembayaranGaji
    Dim int_bulan As Integer

    Sub button()
        AccessControlHelper.ApplyButtonAccess("PENGGAJIAN", New Dictionary(Of String, BarItem) From {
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
        ' "AUG" is index 7, which gives month 8. The comparison is case sensitive, and text that
        ' is not in the list leaves the previous month in place.
        Dim daftar = New String() {"JAN", "FEB", "MAR", "APR", "MAY", "JUN", "JUL", "AUG", "SEP", "OCT", "NOV", "DEC"}
        Dim idx = Array.IndexOf(daftar, Convert.ToString(CBOBULAN.EditValue))
        If idx >= 0 Then int_bulan = idx + 1
    End Sub

    Sub Read_only()
        For i As Integer = 0 To GridView1.Columns.Count - 1
            GridView1.Columns(i).OptionsColumn.AllowEdit = False
        Next
    End Sub

    ''' <summary>
    ''' bulan() runs before the query. The year comes from Val of TXTTAHUN, so text that is not
    ''' numeric becomes 0 and returns no rows.
    ''' </summary>
    Sub data_record()
        bulan()
        Try
            bukaDB()
            Dim dt As New DataTable
            ' The left join keeps a payment whose worker is missing from mspekerja, with
            ' NamaPekerja empty. Rows are filtered by the month and year of tanggal, newest first,
            ' with higher IDs first on equal dates.
            Using da As New MySqlDataAdapter("select h.id as ID, h.tanggal as Tanggal, h.idpekerja as IdPekerja, p.namapekerja as NamaPekerja, h.keterangan as Keterangan, h.nominal as Nominal, h.kodeakun as KodeAkun, h.kodedivisi as KodeDivisi from trgajiheader h left join mspekerja p on p.idpekerja = h.idpekerja where month(h.tanggal) = @bulan and year(h.tanggal) = @tahun order by h.tanggal desc, h.id desc", sqlConnection)
                da.SelectCommand.Parameters.AddWithValue("@bulan", int_bulan)
                da.SelectCommand.Parameters.AddWithValue("@tahun", CInt(Val(TXTTAHUN.EditValue)))
                da.Fill(dt)
            End Using
            GridControl1.DataSource = dt
            ApplyGridHeaderCaps(GridView1)
            ' The Tanggal and Nominal aliases must match the SELECT. A mismatch throws here and is
            ' shown by the Catch.
            GridView1.Columns("Tanggal").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
            GridView1.Columns("Tanggal").DisplayFormat.FormatString = "dd-MM-yyyy"
            GridView1.Columns("Nominal").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            GridView1.Columns("Nominal").DisplayFormat.FormatString = "N2"
            GridView1.BestFitColumns()
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            TutupDB()
        End Try
        Read_only()
    End Sub

    Private Sub FListPembayaranGaji_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Setting both editors raises their EditValueChanged handlers, so data_record may run
        ' before the explicit call, possibly while the year is still empty.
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
    ''' The editor fills only its account lookup on Load; the worker, division and paying account
    ''' pickers and the list columns are filled here. The ID is taken when it saves.
    ''' </summary>
    Private Sub brtambah_ItemClick(sender As Object, e As ItemClickEventArgs) Handles brtambah.ItemClick
        ' nambahdata is True for TAMBAH and False for EDIT. It is set before Show, so it already
        ' holds the right value when the editor's Load runs.
        nambahdata = True
        With FPembayaranGajiEdit
            .MdiParent = Form1
            .Show()
            .Focus()
            .isipekerja()
            .isidivisi()
            .akunbayar()
            ' Only adding calls list_view. Editing calls data and data_record instead, after the
            ' ID is written.
            .list_view()
        End With
    End Sub

    ''' <summary>
    ''' data and data_record of the editor read on an open connection, so it is opened here.
    ''' </summary>
    Private Sub bredit_ItemClick(sender As Object, e As ItemClickEventArgs) Handles bredit.ItemClick
        Dim row As DataRow = GridView1.GetFocusedDataRow()
        If row Is Nothing Then
            PopupHelper.Show("Pilih data penggajian terlebih dahulu.")
            Exit Sub
        End If
        ' Both buttons open the same default instance FPembayaranGajiEdit, and this flag is the
        ' only value set differently between the two.
        nambahdata = False
        With FPembayaranGajiEdit
            .MdiParent = Form1
            .Show()
            .Focus()
            .isipekerja()
            .isidivisi()
            .akunbayar()
            ' The ID goes into TextBox1 first, then the two editor loads run.
            .TextBox1.Text = Convert.ToString(row("ID"))
            Try
                bukaDB()
                .data()
                .data_record()
            Finally
                TutupDB()
            End Try
        End With
    End Sub

    Private Sub brhapus_ItemClick(sender As Object, e As ItemClickEventArgs) Handles brhapus.ItemClick
        Dim row As DataRow = GridView1.GetFocusedDataRow()
        If row Is Nothing Then Exit Sub
        Dim id As String = Convert.ToString(row("ID"))
        If MsgBox("Apakah Pembayaran Gaji " & id & " akan dihapus?", MsgBoxStyle.YesNo, "Konfirmasi") <> MsgBoxResult.Yes Then Exit Sub
        ' The period check runs after the user confirms and uses the row's Tanggal through CDate.
        ' When it returns False, nothing is deleted.
        If Not EnsureTransaksiPeriodeTerbuka(CDate(row("Tanggal")), "Pembayaran Gaji") Then Exit Sub
        Dim trans As MySqlTransaction = Nothing
        Try
            bukaDB()
            trans = sqlConnection.BeginTransaction()
            ' Detail lines go first and the header second, both by the same id in one transaction,
            ' so a failure rolls back both.
            Using cmd As New MySqlCommand("delete from trgajidetail where id = @id", sqlConnection, trans)
                cmd.Parameters.AddWithValue("@id", id)
                cmd.ExecuteNonQuery()
            End Using
            Using cmd As New MySqlCommand("delete from trgajiheader where id = @id", sqlConnection, trans)
                cmd.Parameters.AddWithValue("@id", id)
                cmd.ExecuteNonQuery()
            End Using
            trans.Commit()
        Catch ex As Exception
            ' A rollback that itself throws is ignored, so the original message is still shown.
            Try
                If trans IsNot Nothing Then trans.Rollback()
            Catch
            End Try
            MsgBox(ex.Message)
        Finally
            TutupDB()
        End Try
        ' Reloads whether the delete committed or rolled back.
        data_record()
    End Sub

    Private Sub brexport_ItemClick(sender As Object, e As ItemClickEventArgs) Handles brexport.ItemClick
        GridControl1.ShowRibbonPrintPreview()
    End Sub

    Private Sub brkeluar_ItemClick(sender As Object, e As ItemClickEventArgs) Handles brkeluar.ItemClick
        If MsgBox("Yakin Ingin Keluar Dari List Penggajian?", MsgBoxStyle.YesNo, "Exit") = MsgBoxResult.Yes Then Me.Close()
    End Sub

End Class
