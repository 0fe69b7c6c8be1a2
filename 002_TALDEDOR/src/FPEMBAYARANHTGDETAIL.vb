' Shows one month of debt-payment records in a read-only grid, filtered by the month in CBOBULAN
' and the year in TXTTAHUN. On load both controls are set to today's month and year. Any change to
' either control reloads through data_record, which turns the month abbreviation into a number
' with bulan, queries vwpembayaranhutang, binds the rows and formats the amount columns.
Imports MySql.Data.MySqlClient

Public Class FPEMBAYARANHTGDETAIL
    Dim dttable As DataTable
    Dim int_bulan As Integer

    ''' <summary>
    ''' Maps an uppercase English month abbreviation into int_bulan, e.g. "MAR" gives 3; any other
    ''' value leaves int_bulan unchanged, which is 0 before the first match.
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
    ''' Locks every column now in the grid against editing; data_record calls it after each load,
    ''' even when the query fails.
    ''' </summary>
    Sub Read_only()
        For i As Integer = 0 To GridView1.Columns.Count - 1
            GridView1.Columns(i).OptionsColumn.AllowEdit = False
        Next
    End Sub
    Public Sub data_record()
        bulan()
        Try
            Call bukaDB()
            ' The month number and year are joined into the SQL text, so MAR with 2024 selects
            ' rows where MONTH(tanggal)=3 and YEAR(tanggal)=2024, newest first.
            Dim da As New MySqlDataAdapter("select kodeph, tanggal, kodepi, namasupplier, tanggalfaktur, totalfaktur, returan, totalbayar, bayardetail FROM vwpembayaranhutang where MONTH(tanggal) = '" & int_bulan & "' AND YEAR(tanggal) = '" & CInt(TXTTAHUN.EditValue) & "' order by tanggal desc", konek)
            Dim dt As New DataTable
            da.Fill(dt)
            GridControl1.DataSource = dt
            ApplyGridHeaderCaps(GridView1)

            ' N2 shows two decimals, e.g. 1234.5 displays as 1,234.50 in a culture that uses a
            ' comma separator.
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
        Read_only()
    End Sub


    Private Sub FPEMBAYARANHTGDETAIL_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Invariant "MMM" plus UCase gives the same keys bulan matches, e.g. March becomes "MAR".
        CBOBULAN.EditValue = UCase(Now().ToString("MMM", System.Globalization.CultureInfo.InvariantCulture))
        TXTTAHUN.EditValue = Format(Now(), "yyyy")
        Call data_record()
    End Sub

    Private Sub CBOBULAN_EditValueChanged(sender As Object, e As EventArgs) Handles CBOBULAN.EditValueChanged
        Call data_record()
    End Sub

    Private Sub TXTTAHUN_EditValueChanged(sender As Object, e As EventArgs) Handles TXTTAHUN.EditValueChanged
        Call data_record()
    End Sub
End Class
