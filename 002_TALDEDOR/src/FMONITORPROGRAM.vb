Imports DevExpress.XtraBars
Imports MySql.Data.MySqlClient

''' <summary>
''' Monitor per customer for one month: goods taken (invoice totals), payments received, the
''' open receivable now and the averages saved from FLISTPELANGGAN (SIMPAN AVG UNTUK MONITOR).
''' Read only.
''' </summary>
Public Class FMONITORPROGRAM
    Dim int_bulan As Integer

    ''' <summary>
    ''' Only REPORT is mapped, under this module key.
    ''' </summary>
    Sub button()
        AccessControlHelper.ApplyButtonAccess("DATA PENGAMBILAN DAN PIUTANG", New Dictionary(Of String, BarItem) From {
            {"REPORT", brexport}
        })
    End Sub

    ''' <summary>
    ''' Maps JAN..DEC to 1..12; any other text leaves int_bulan unchanged.
    ''' </summary>
    Sub bulan()
        ' Upper-case English three-letter names map to 1..12 in list order, for example "DEC" to
        ' 12.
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
    ''' Columns whose name holds "tanggal" show as dates, the listed amount columns as numbers.
    ''' </summary>
    Private Sub FormatKolom(ParamArray kolomAngka As String())
        ' The test is case insensitive, so any field name containing "tanggal" gets the date
        ' format. None of the columns in the current query match, so this loop changes nothing for
        ' now.
        For i As Integer = 0 To GridView1.Columns.Count - 1
            If GridView1.Columns(i).FieldName.ToLower().Contains("tanggal") Then
                GridView1.Columns(i).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
                GridView1.Columns(i).DisplayFormat.FormatString = "dd-MM-yyyy"
            End If
        Next
        For Each nama In kolomAngka
            ' ColumnByFieldName returns Nothing for a name that is not in the view, so a missing
            ' amount column is skipped instead of throwing.
            Dim col = GridView1.Columns.ColumnByFieldName(nama)
            If col IsNot Nothing Then
                col.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                col.DisplayFormat.FormatString = "N2"
            End If
        Next
    End Sub

    Sub data_record()
        bulan()
        Try
            bukaDB()
            Dim dt As New DataTable
            ' s sums the invoice totals per customer for invoices dated in the month. b sums
            ' payment lines whose header and detail DLT are null or '0', counted by payment date
            ' and traced to the customer through the invoice. o is the current open Sisa and
            ' ignores the month. Customers where all three are 0 are dropped. A customer with no
            ' activity in the month but 500,000 still open appears with Pengambilan and Pelunasan
            ' both 0. LimitPiutang is not wrapped in IFNULL and may stay empty.
            Using da As New MySqlDataAdapter("select p.KodePelanggan, p.NamaPelanggan, p.NamaJalur, p.NamaSales, IFNULL(s.pengambilan,0) as Pengambilan, IFNULL(b.pelunasan,0) as Pelunasan, IFNULL(o.piutang,0) as Piutang, IFNULL(p.avgomset,0) as AvgOmset, IFNULL(p.avgpelunasan,0) as AvgPelunasan, p.LimitPiutang from vwpelanggan p left join (select kodepelanggan, sum(total) as pengambilan from vwsiheader where month(TanggalFaktur) = @bulan and year(TanggalFaktur) = @tahun group by kodepelanggan) s on s.kodepelanggan = p.KodePelanggan left join (select si.kodepelanggan, sum(IFNULL(d.bayar,0)) as pelunasan from trshdetail d join trshheader h on h.kodesh = d.kodesh join trsiheader si on si.kodesi = d.kodesi where IFNULL(h.DLT,'0') = '0' and IFNULL(d.DLT,'0') = '0' and month(h.tanggal) = @bulan and year(h.tanggal) = @tahun group by si.kodepelanggan) b on b.kodepelanggan = p.KodePelanggan left join (select kodepelanggan, sum(Sisa) as piutang from vwlistpiutang group by kodepelanggan) o on o.kodepelanggan = p.KodePelanggan where IFNULL(s.pengambilan,0) <> 0 or IFNULL(b.pelunasan,0) <> 0 or IFNULL(o.piutang,0) <> 0 order by p.NamaPelanggan", sqlConnection)
                da.SelectCommand.Parameters.AddWithValue("@bulan", int_bulan)
                ' Val of text that is not a number gives 0, which matches no invoice or payment
                ' dates. Only customers with an open Piutang then remain.
                da.SelectCommand.Parameters.AddWithValue("@tahun", CInt(Val(TXTTAHUN.EditValue)))
                da.Fill(dt)
            End Using
            GridControl1.DataSource = dt
            ApplyGridHeaderCaps(GridView1)
            ' These names must match the aliases in the SELECT to receive the N2 format. Names
            ' that do not match are skipped quietly.
            FormatKolom("Pengambilan", "Pelunasan", "Piutang", "AvgOmset", "AvgPelunasan", "LimitPiutang")
            GridView1.BestFitColumns()
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            TutupDB()
        End Try
        Read_only()
    End Sub

    Private Sub FMONITORPROGRAM_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Setting the combo and the year raises their EditValueChanged handlers, so data_record
        ' may run before the explicit call, possibly while the year is still empty.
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

    Private Sub brexport_ItemClick(sender As Object, e As ItemClickEventArgs) Handles brexport.ItemClick
        GridControl1.ShowRibbonPrintPreview()
    End Sub

    Private Sub brkeluar_ItemClick(sender As Object, e As ItemClickEventArgs) Handles brkeluar.ItemClick
        If MsgBox("Yakin Ingin Keluar Dari Data Pengambilan Dan Piutang?", MsgBoxStyle.YesNo, "Exit") = MsgBoxResult.Yes Then Me.Close()
    End Sub

End Class
