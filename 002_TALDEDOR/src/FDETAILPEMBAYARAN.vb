Public Class FDETAILPEMBAYARAN
    Dim dttable As DataTable
    ''' <summary>
    ''' Maps the three-letter month caption in CBOBULAN to a number in int_bulan, for example "MAR"
    ''' to 3. Any other value matches no case and leaves int_bulan as it was, which is 0 before the
    ''' first match.
    ''' </summary>
    Sub bulan()
        Try
            Select Case CBOBULAN.EditValue
                Case "JAN"
                    int_bulan = 1

                Case "FEB"
                    int_bulan = 2

                Case "MAR"
                    int_bulan = 3

                Case "APR"
                    int_bulan = 4

                Case "MAY"
                    int_bulan = 5

                Case "JUN"
                    int_bulan = 6

                Case "JUL"
                    int_bulan = 7

                Case "AUG"
                    int_bulan = 8

                Case "SEP"
                    int_bulan = 9

                Case "OCT"
                    int_bulan = 10

                Case "NOV"
                    int_bulan = 11

                Case "DEC"
                    int_bulan = 12

            End Select
        Catch ex As Exception
            PopupHelper.Show("BULAN ERROR", "PERHATIAN", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Shared between bulan, which writes it, and data_record, which reads it right after calling
    ''' bulan.
    ''' </summary>
    Dim int_bulan As Integer
    ''' <summary>
    ''' Turns off editing on every grid column, so the loaded rows are view-only.
    ''' </summary>
    Sub Read_only()
        For i As Integer = 0 To GridView1.Columns.Count - 1
            GridView1.Columns(i).OptionsColumn.AllowEdit = False
        Next
    End Sub

    ''' <summary>
    ''' Reloads the grid with the rows from vwpembayaranpiutang for the chosen month and year,
    ''' newest first. With "MAR" and 2024 the filter becomes MONTH(tanggal) = '3' AND YEAR(tanggal)
    ''' = '2024'. If the year text is not numeric, CInt throws and the message is shown in a box.
    ''' </summary>
    Sub data_record()
        bulan()
        Try
            Call bukaDB()
            Dim cari As New MySql.Data.MySqlClient.MySqlDataAdapter("select kodesh, tanggal, kodesi, namapelanggan, tanggalfaktur, totalfaktur, returan, totalbayar, bayardetail, status, namasales FROM vwpembayaranpiutang where MONTH(tanggal) = '" & int_bulan & "' AND YEAR(tanggal) = '" & CInt(TXTTAHUN.EditValue) & "' order by tanggal desc", konek)
            Dim dt As New DataTable
            cari.Fill(dt)
            ' Each call binds a new DataTable. The formatting below finds columns by field name,
            ' so the SELECT must keep these names.
            GridControl1.DataSource = dt
            ApplyGridHeaderCaps(GridView1)
            ' "N2" shows the amount with two decimals and group separators.
            GridView1.Columns("totalfaktur").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            GridView1.Columns("totalfaktur").DisplayFormat.FormatString = "N2"
            GridView1.Columns("returan").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            GridView1.Columns("returan").DisplayFormat.FormatString = "N2"
            GridView1.Columns("totalbayar").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            GridView1.Columns("totalbayar").DisplayFormat.FormatString = "N2"
            GridView1.Columns("bayardetail").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            GridView1.Columns("bayardetail").DisplayFormat.FormatString = "N2"

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        ' Runs outside the Try, so it also runs when loading fails.
        Read_only()
    End Sub
    Private Sub FDETAILPEMBAYARAN_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The month caption is the invariant-culture short month name, which matches the
        ' bulan() cases. Each assignment also raises its
        ' EditValueChanged handler, so data_record may run before the explicit call below.
        CBOBULAN.EditValue = UCase(Now.ToString("MMM", System.Globalization.CultureInfo.InvariantCulture))
        TXTTAHUN.EditValue = Format(Now, "yyyy")
        data_record()
        GridControl1.ContextMenuStrip = ContextMenuStrip1
    End Sub

    ''' <summary>
    ''' Any month or year change reloads at once, including the ones made in Load.
    ''' </summary>
    Private Sub CBOBULAN_EditValueChanged(sender As Object, e As EventArgs) Handles CBOBULAN.EditValueChanged
        data_record()
    End Sub

    Private Sub TXTTAHUN_EditValueChanged(sender As Object, e As EventArgs) Handles TXTTAHUN.EditValueChanged
        data_record()
    End Sub

    ''' <summary>
    ''' Previews the grid as it is currently filtered and formatted.
    ''' </summary>
    Private Sub CETAKDETAILPEMBAYARANToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CETAKDETAILPEMBAYARANToolStripMenuItem.Click
        GridControl1.ShowRibbonPrintPreview()
    End Sub
End Class
