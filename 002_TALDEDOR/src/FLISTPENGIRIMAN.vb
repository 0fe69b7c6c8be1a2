' Shows delivery headers from trkirimheader for one chosen month and year, and lets the user add,
' edit, delete or print them. On load, the month combo is set to the current month's uppercase
' invariant abbreviation (for example "JAN"), the year box is set to the current year, and
' data_record fills the grid. Any later change to either filter reloads the grid. A delete runs
' through the shared sqlConnection, sqlCommand and sqlReader. Before each command it closes any
' reader that is still open, because the connection is shared with the rest of the program.
Imports System.Data.DataTable
Imports MySql.Data.MySqlClient

Public Class FLISTPENGIRIMAN
    Dim dttable As DataTable
    ''' <summary>
    ''' Month number from 1 to 12, set by bulan and read by data_record. If the combo text matches
    ''' no case, it keeps its previous value, which is 0 before the first match.
    ''' </summary>
    Dim int_bulan As Integer
    ''' <summary>
    ''' Enables or disables the toolbar items through AccessControlHelper, keyed by the "PENGIRIMAN"
    ''' access entry and the action names mapped here.
    ''' </summary>
    Public Sub button()
        AccessControlHelper.ApplyButtonAccess("PENGIRIMAN", New Dictionary(Of String, DevExpress.XtraBars.BarItem) From {
            {"TAMBAH", brtambah},
            {"EDIT", bredit},
            {"HAPUS", brhapus},
            {"REPORT", brexport}
        })
    End Sub
    ''' <summary>
    ''' Maps the combo's three-letter English abbreviation to a month number. For example, "MAR"
    ''' gives int_bulan = 3. The keys match the uppercase invariant-culture "MMM" value set on load.
    ''' </summary>
    Sub bulan()
        Try
            Select Case CBOBULAN.EditValue
                Case "JAN" : int_bulan = 1
                Case "FEB" : int_bulan = 2
                Case "MAR" : int_bulan = 3
                Case "APR" : int_bulan = 4
                Case "MAY" : int_bulan = 5
                Case "JUN" : int_bulan = 6
                Case "JUL" : int_bulan = 7
                Case "AUG" : int_bulan = 8
                Case "SEP" : int_bulan = 9
                Case "OCT" : int_bulan = 10
                Case "NOV" : int_bulan = 11
                Case "DEC" : int_bulan = 12
            End Select
        Catch ex As Exception
            PopupHelper.Show("BULAN ERROR", "PERHATIAN", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Locks every grid column against editing. It runs after binding because the columns only
    ''' exist once the DataSource has been set.
    ''' </summary>
    Sub Read_only()
        For a As Integer = 0 To GridView1.Columns.Count - 1
            GridView1.Columns(a).OptionsColumn.AllowEdit = False
        Next
    End Sub

    ''' <summary>
    ''' Converts the month first, then selects the undeleted headers (dlt = '0') for that month and
    ''' year, newest first. For example, "MAR" gives MONTH(tanggal) = '3'. If TXTTAHUN cannot be
    ''' converted, CInt throws and the message box shows the error. Read_only still runs even when
    ''' the query fails.
    ''' </summary>
    Sub data_record()
        bulan()
        Try
            bukaDB()
            ' The column order here matters: hapustrhistori reads index 0 as Kodekirim and index 1
            ' as tanggal.
            Dim adapter As New MySql.Data.MySqlClient.MySqlDataAdapter("select Kodekirim, tanggal, tanggaledit, sopir, notruk, keterangan FROM trkirimheader WHERE MONTH(tanggal) = '" & int_bulan & "' AND YEAR(tanggal) = '" & CInt(TXTTAHUN.EditValue) & "' and dlt = '0' order by tanggal desc", konek)
            Dim dtable As New DataTable
            adapter.Fill(dtable)
            GridControl1.DataSource = dtable
            GridView1.BestFitColumns()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        Read_only()
    End Sub

    Private Sub FLISTPENGIRIMAN_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Setting either filter fires its EditValueChanged handler, which calls data_record too,
        ' so the grid can load more than once during Load.
        CBOBULAN.EditValue = UCase(Now.ToString("MMM", System.Globalization.CultureInfo.InvariantCulture))
        TXTTAHUN.EditValue = Format(Now, "yyyy")
        data_record()
        button()
        GridControl1.ContextMenuStrip = ContextMenuStrip1
    End Sub

    ''' <summary>
    ''' Opens the same edit form that bredit uses, without filling any of its fields.
    ''' </summary>
    Private Sub brtambah_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles brtambah.ItemClick
        FEDITPENGIRIMAN.Show()
        FEDITPENGIRIMAN.Focus()

    End Sub

    ''' <summary>
    ''' Writes a log row for the delete. It is called before the grid reloads, so the focused row is
    ''' still the deleted record. The status becomes "HAPUS PENGIRIMAN-" followed by that row's
    ''' tanggal, and jumlahedit is always 0. Any error is shown and then swallowed.
    ''' </summary>
    Sub hapustrhistori()
        If sqlReader IsNot Nothing Then
            If sqlReader.IsClosed = False Then
                sqlReader.Close()
            End If
        End If
        Try
            'Tulis query insert
            sqlCommand = New MySqlCommand("insert xyz (kodepengguna, namapengguna, kodetransaksi, status, jumlahedit, tanggal) values(@kodepengguna, @namapengguna, @kodetransaksi, @status, 0, @tanggal)", sqlConnection)
            sqlCommand.Parameters.AddWithValue("@kodepengguna", Form1.KODE.Caption)
            sqlCommand.Parameters.AddWithValue("@namapengguna", Form1.NAMA.Caption)
            sqlCommand.Parameters.AddWithValue("@kodetransaksi", GridView1.GetFocusedDataRow()(0).ToString())
            sqlCommand.Parameters.AddWithValue("@status", "HAPUS PENGIRIMAN-" & GridView1.GetFocusedDataRow()(1).ToString())
            sqlCommand.Parameters.AddWithValue("@tanggal", Format(Now, "yyyy-MM-dd HH:mm:ss"))
            sqlReader = sqlCommand.ExecuteReader()
            sqlReader.Read()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        If sqlReader IsNot Nothing Then
            If sqlReader.IsClosed = False Then
                sqlReader.Close()
            End If
        End If
    End Sub

    Private Sub brhapus_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles brhapus.ItemClick
        ' Stops when the grid has no focused row, so every later GetFocusedDataRow call in this
        ' handler has a row to read.
        If Me.GridView1.GetFocusedDataRow() Is Nothing Then Exit Sub
        If CStr(MsgBox("Apakah Pengiriman " & Me.GridView1.GetFocusedDataRow().Item("kodekirim") & " Akan dihapus?", MsgBoxStyle.YesNo)) = vbYes Then

            'tulis command qery sql nya

            If sqlReader IsNot Nothing Then
                If sqlReader.IsClosed = False Then
                    sqlReader.Close()
                End If
            End If
            Try
                ' Order is header, detail, invoice release, log, reload. Each step has its own
                ' Try; a failing header delete stops here, a later failing step shows its error
                ' and the steps after it still run.
                sqlCommand = New MySqlCommand("delete from trkirimheader where kodekirim = @kodekirim", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@kodekirim", Me.GridView1.GetFocusedDataRow().Item("kodekirim"))
                sqlReader = sqlCommand.ExecuteReader()
                sqlReader.Read()
            Catch ex As Exception
                MsgBox(ex.ToString)
                ' Leaving here skips the detail delete, the invoice update, the log entry and the
                ' reload.
                Exit Sub
            End Try
            If sqlReader IsNot Nothing Then
                If sqlReader.IsClosed = False Then
                    sqlReader.Close()
                End If
            End If
            Try
                sqlCommand = New MySqlCommand("delete from trkirimdetail where kodekirim = @kodekirim", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@kodekirim", Me.GridView1.GetFocusedDataRow().Item("kodekirim"))
                sqlReader = sqlCommand.ExecuteReader()
                sqlReader.Read()
            Catch ex As Exception
                MsgBox(ex.ToString)
            End Try
            If sqlReader IsNot Nothing Then
                If sqlReader.IsClosed = False Then
                    sqlReader.Close()
                End If
            End If
            Try
                ' Any trsiheader row whose ekspedisi equals the deleted code is reset to 'BY
                ' SYSTEM', so invoices no longer point at the removed delivery.
                sqlCommand = New MySqlCommand("update trsiheader set ekspedisi = 'BY SYSTEM' where ekspedisi = @kodekirim", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@kodekirim", Me.GridView1.GetFocusedDataRow().Item("kodekirim"))
                sqlReader = sqlCommand.ExecuteReader()
                sqlReader.Read()
            Catch ex As Exception
                MsgBox(ex.ToString)
            End Try
            If sqlReader IsNot Nothing Then
                If sqlReader.IsClosed = False Then
                    sqlReader.Close()
                End If
            End If

            Call hapustrhistori()
            Call data_record()
        End If
    End Sub

    Private Sub CBOBULAN_EditValueChanged(sender As Object, e As EventArgs) Handles CBOBULAN.EditValueChanged
        data_record()
    End Sub

    Private Sub TXTTAHUN_EditValueChanged(sender As Object, e As EventArgs) Handles TXTTAHUN.EditValueChanged
        data_record()
    End Sub

    Private Sub brkeluar_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles brkeluar.ItemClick
        If CStr(MsgBox("Yakin Ingin Keluar Dari Pengiriman Barang?", MsgBoxStyle.YesNo, "Keluar")) = vbYes Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Opens the edit form and copies the focused row's code, date, driver, truck and note into it.
    ''' The form's data_record is called last, after those fields are set.
    ''' </summary>
    Private Sub bredit_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles bredit.ItemClick
        If GridView1.GetFocusedDataRow() Is Nothing Then Exit Sub
        FEDITPENGIRIMAN.Show()
        FEDITPENGIRIMAN.Focus()
        FEDITPENGIRIMAN.txtkodepo.Text = GridView1.GetFocusedDataRow()("kodekirim").ToString
        FEDITPENGIRIMAN.dttanggal.Value = CDate(GridView1.GetFocusedDataRow()("tanggal"))
        FEDITPENGIRIMAN.ComboBoxEdit1.Text = GridView1.GetFocusedDataRow()("sopir").ToString
        FEDITPENGIRIMAN.ComboBoxEdit2.Text = GridView1.GetFocusedDataRow()("notruk").ToString
        FEDITPENGIRIMAN.TextBox1.Text = GridView1.GetFocusedDataRow()("keterangan").ToString
        FEDITPENGIRIMAN.data_record()
    End Sub

    Private Sub CETAKNOTAKIRIMToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CETAKNOTAKIRIMToolStripMenuItem.Click
        ' Opens the shipping note print dialog modally. It is reached through the grid's context
        ' menu, which is attached on load.
        FCETAKBONPENGIRIMAN.ShowDialog()
    End Sub

    Private Sub PERSIAPANBARANGToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PERSIAPANBARANGToolStripMenuItem.Click
        FCETAKBUKTIPENGIRIMAN.ShowDialog()
    End Sub

    Private Sub CETAKBUKTIKIRIMBARANGPERPELANGGANToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CETAKBUKTIKIRIMBARANGPERPELANGGANToolStripMenuItem.Click
        FCETAKPENGIRIMANDISTRIBUSIBARANGPELANGGAN.ShowDialog()
    End Sub
End Class
