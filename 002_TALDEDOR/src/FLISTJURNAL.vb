' Lists journal headers from vwjurnalheader for one chosen month and year in a grid. It also
' routes add, edit, delete, reprint and grid-layout actions from the bar buttons, the embedded
' navigator and the context menu. Changing the month combo or the year box runs data_record, which
' calls bulan() to turn the month text into int_bulan before querying, formatting and locking the
' grid. Deleting removes detail rows and then the header on a connection of its own, and writes a
' row to the history table xyz. The closing-book check and the cache clearing share sqlCommand and
' sqlReader, so each closes any open reader before reusing them.
Option Explicit On
Imports DevExpress.XtraGrid
Imports MySql.Data.MySqlClient
Imports DevExpress.XtraBars
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraEditors
Imports System.IO
Imports DevExpress.XtraGrid.Views.Base
Imports System.Globalization

Public Class FLISTJURNAL
    ''' <summary>
    ''' Relative path, so the layout file is read and written in the process's current working
    ''' directory.
    ''' </summary>
    Const filename As String = "listjurnal.xml"
    Dim dttable As DataTable
    ''' <summary>
    ''' Month number 1 to 12 set by bulan(); data_record and TXTTAHUN_ItemClick read it, so bulan()
    ''' must run before either builds its query.
    ''' </summary>
    Dim int_bulan As Integer


    Sub button()

        ' Passes this form's key and the four action names, each paired with its bar button, to
        ' the shared access helper.
        AccessControlHelper.ApplyButtonAccess("LIST JURNAL", New Dictionary(Of String, BarItem) From {
        {"TAMBAH", brtambah},
        {"EDIT", bredit},
        {"HAPUS", brhapus},
        {"REPORT", brexport}
    })
    End Sub


    ''' <summary>
    ''' Also called after a layout is restored or saved, so any footer or group summary carried in a
    ''' layout file is dropped again.
    ''' </summary>
    Private Sub SetupFooter()
        GridView1.GroupSummary.Clear()
        GridView1.OptionsView.ShowFooter = False
    End Sub

    Sub bulan()
        Try
            ' Any value outside JAN to DEC, including Nothing, matches no case and leaves
            ' int_bulan as it was, which is 0 before the first match.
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
            ' Reached only if the comparison itself throws; int_bulan then keeps its previous
            ' value.
            PopupHelper.Show("BULAN ERROR", "PERHATIAN", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Sub

    ''' <summary>
    ''' Runs after every reload because setting DataSource can regenerate the columns, which would
    ''' otherwise be editable again.
    ''' </summary>
    Sub Read_only()
        'menggunakan perulangan for untuk men disable all column dengan cara di looping
        For i As Integer = 0 To GridView1.Columns.Count - 1
            GridView1.Columns(i).OptionsColumn.AllowEdit = False
        Next
    End Sub

    Sub data_record()
        bulan()
        Try
            bukaDB()
            ' With CBOBULAN set to MAR, int_bulan is 3 and the filter becomes MONTH(Tanggal) =
            ' '3'; a year that CInt cannot convert throws here, and the grid keeps its previous
            ' rows.
            Dim adapter As New MySqlDataAdapter("select KodeJurnal, Jurnal, Tipe, Tanggal, Subjek, Keterangan, Debet, Kredit, NamaPengguna FROM vwjurnalheader WHERE MONTH(Tanggal) = '" & int_bulan & "' AND YEAR(Tanggal) = '" & CInt(TXTTAHUN.EditValue) & "' order by Tanggal desc", konek)
            Dim tampung As New DataTable
            adapter.Fill(tampung)
            GridControl1.DataSource = tampung
            FormatTanggalColumns()
            ' Indexes 6 and 7 are Debet and Kredit when the columns are generated in the SELECT
            ' order (KodeJurnal is 0, NamaPengguna is 8).
            GridView1.Columns(6).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            GridView1.Columns(6).DisplayFormat.FormatString = "N2"
            GridView1.Columns(7).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            GridView1.Columns(7).DisplayFormat.FormatString = "N2"
            GridView1.BestFitColumns()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        ' Sits outside the Try, so columns are locked even when the query failed.
        Read_only()
    End Sub

    Private Sub FLISTJURNAL_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' bulan() knows only JAN to DEC, so the opening month uses the invariant culture's
        ' abbreviation.
        CBOBULAN.EditValue = UCase(Now().ToString("MMM", CultureInfo.InvariantCulture))
        TXTTAHUN.EditValue = Format(Now(), "yyyy")

        ' Setting the two edit values above can already trigger reloads through their
        ' EditValueChanged handlers; this call makes sure the grid is filled either way.
        data_record()

        If File.Exists(filename) Then
            ' Restored after the data load so the saved layout applies to the columns the query
            ' generated.
            GridControl1.MainView.RestoreLayoutFromXml(filename)
        End If

        button()
        SetupFooter()
        ' Attach to grid
        GridControl1.ContextMenuStrip = ContextMenuStrip1
    End Sub

    Private Sub BarButtonItem12_ItemClick(sender As Object, e As ItemClickEventArgs) Handles brtambah.ItemClick
        Form1.ShowMdi(Of FJurnalEdit)(True).BukaBaru("JURNAL UMUM")
    End Sub

    ''' <summary>
    ''' Logs a delete in the history table without deleting anything; with no code passed, it uses
    ''' the focused row and exits quietly if none is found, yet Finally still calls TutupDB.
    ''' </summary>
    Public Sub hapustrhistori(Optional kodeJurnalParam As String = "")
        Try
            Dim kodetransaksi As String = kodeJurnalParam
            If String.IsNullOrWhiteSpace(kodetransaksi) Then
                kodetransaksi = GetSelectedKodeJurnal()
            End If
            If String.IsNullOrWhiteSpace(kodetransaksi) Then Exit Sub

            bukaDB()
            Using cmd As New MySqlCommand("insert into xyz (kodepengguna, namapengguna, kodetransaksi, status, jumlahedit, tanggal) values (@kodepengguna, @namapengguna, @kodetransaksi, @status, 0, @tanggal)", sqlConnection)
                cmd.Parameters.AddWithValue("@kodepengguna", Form1.KODE.Caption)
                cmd.Parameters.AddWithValue("@namapengguna", Form1.NAMA.Caption)
                cmd.Parameters.AddWithValue("@kodetransaksi", kodetransaksi)
                ' The status text joins the action and the code, so code JU1 is stored as HAPUS
                ' JURNAL-JU1.
                cmd.Parameters.AddWithValue("@status", "HAPUS JURNAL-" & kodetransaksi)
                cmd.Parameters.AddWithValue("@tanggal", Format(Now(), "yyyy-MM-dd HH:mm:ss"))
                cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            TutupDB()
        End Try
    End Sub

    ''' <summary>
    ''' Tries the focused DataRow first, exact-case column name before lower-case, then the focused
    ''' cell values; DBNull and Nothing both end up as an empty string, and the result is trimmed.
    ''' </summary>
    Private Function GetSelectedKodeJurnal() As String
        Dim kodeJurnal As String = ""

        ' Ambil dari data row terfokus agar tidak salah baris saat klik grid.
        Dim row As DataRow = GridView1.GetFocusedDataRow
        If row IsNot Nothing Then
            If row.Table.Columns.Contains("KodeJurnal") Then
                kodeJurnal = Convert.ToString(row.Item("KodeJurnal"))
            ElseIf row.Table.Columns.Contains("kodejurnal") Then
                kodeJurnal = Convert.ToString(row.Item("kodejurnal"))
            End If
        End If

        ' Fallback untuk kompatibilitas versi lama.
        If String.IsNullOrWhiteSpace(kodeJurnal) Then
            kodeJurnal = Convert.ToString(GridView1.GetFocusedRowCellValue("KodeJurnal"))
        End If
        If String.IsNullOrWhiteSpace(kodeJurnal) Then
            kodeJurnal = Convert.ToString(GridView1.GetFocusedRowCellValue("kodejurnal"))
        End If

        Return (If(kodeJurnal, "")).Trim
    End Function

    Private Sub HapusJurnalTerpilih()
        Dim kodeJurnal As String = GetSelectedKodeJurnal

        If String.IsNullOrWhiteSpace(kodeJurnal) Then
            PopupHelper.Show("Pilih jurnal yang akan dihapus.")
            Exit Sub
        End If

        ' Only a Yes answer deletes anything and reloads the grid; No leaves both unchanged.
        Select Case PopupHelper.Show("Apakah Jurnal " & kodeJurnal & " akan dihapus?", "Hapus Jurnal",
                             MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            Case DialogResult.Yes
                Try
                    bacanote()
                    Dim rowsAffected As Integer = 0

                    ' A separate connection in a Using block is closed on every exit path and does
                    ' not disturb the shared connection.
                    Using konHapus As New MySqlConnection(konek)
                        konHapus.Open()

                        ' Detail lines go first so no detail rows stay behind for a header that is
                        ' already gone; trim on both sides lets padded codes still match.
                        Using cmDetail As New MySqlCommand("delete from trjurnaldetail where trim(kodejurnal) = trim(@kodejurnal)", konHapus)
                            cmDetail.Parameters.AddWithValue("@kodejurnal", kodeJurnal)
                            cmDetail.ExecuteNonQuery()
                        End Using

                        Using cmHeader As New MySqlCommand("delete from trjurnalheader where trim(kodejurnal) = trim(@kodejurnal)", konHapus)
                            cmHeader.Parameters.AddWithValue("@kodejurnal", kodeJurnal)
                            ' Only the header count decides success, so a journal that has details
                            ' but no header is reported as not found.
                            rowsAffected = cmHeader.ExecuteNonQuery()
                        End Using

                        If rowsAffected > 0 Then
                            Try
                                ' The history row is written only when a header was removed; any
                                ' error here is swallowed, so the delete still counts as done.
                                Using cmHisto As New MySqlCommand("insert into xyz (kodepengguna, namapengguna, kodetransaksi, status, jumlahedit, tanggal) values (@kodepengguna, @namapengguna, @kodetransaksi, @status, 0, @tanggal)", konHapus)
                                    cmHisto.Parameters.AddWithValue("@kodepengguna", Form1.KODE.Caption)
                                    cmHisto.Parameters.AddWithValue("@namapengguna", Form1.NAMA.Caption)
                                    cmHisto.Parameters.AddWithValue("@kodetransaksi", kodeJurnal)
                                    cmHisto.Parameters.AddWithValue("@status", "HAPUS JURNAL-" & kodeJurnal)
                                    cmHisto.Parameters.AddWithValue("@tanggal", Format(Now(), "yyyy-MM-dd HH:mm:ss"))
                                    cmHisto.ExecuteNonQuery()
                                End Using
                            Catch
                            End Try
                        End If
                    End Using

                    If rowsAffected <= 0 Then
                        PopupHelper.Show("Jurnal tidak ditemukan atau sudah terhapus.")
                    End If
                Catch ex As Exception
                    PopupHelper.Show(ex.Message)
                End Try
                ' Reloads after Yes even when the delete failed, so the grid shows what the
                ' database now holds.
                data_record()
        End Select
    End Sub

    Private Sub BarButtonItem14_ItemClick(sender As Object, e As ItemClickEventArgs) Handles brhapus.ItemClick
        HapusJurnalTerpilih()
    End Sub

    Private Sub GridControl1_EmbeddedNavigator_ButtonClick(sender As Object, e As DevExpress.XtraEditors.NavigatorButtonClickEventArgs) Handles GridControl1.EmbeddedNavigator.ButtonClick
        If e.Button.ButtonType = DevExpress.XtraEditors.NavigatorButtonType.Remove Then
            ' Handled stops the grid's own row removal; the Remove button then takes the same
            ' confirm-and-delete path as brhapus.
            e.Handled = True
            HapusJurnalTerpilih()
        End If
    End Sub

    Private Sub BarButtonItem15_ItemClick(sender As Object, e As ItemClickEventArgs) Handles brkeluar.ItemClick
        If MsgBox("Yakin Ingin Keluar Dari List Jurnal?", vbYesNo, "Exit") = vbYes Then Me.Close()
    End Sub

    Private Sub CBOBULAN_ItemClick(sender As Object, e As ItemClickEventArgs) Handles CBOBULAN.ItemClick

    End Sub
    Sub CEKTUTUPBUKU()
    End Sub
    Private Sub CBOBULAN_EditValueChanged(sender As Object, e As EventArgs) Handles CBOBULAN.EditValueChanged
        data_record()
        CEKTUTUPBUKU()
    End Sub


    ''' <summary>
    ''' Closing-book check: if mstutupbuku has a live row (dlt = '0') for this month and year, edit
    ''' and delete are disabled; otherwise both are enabled.
    ''' </summary>
    Private Sub TXTTAHUN_ItemClick(sender As Object, e As ItemClickEventArgs) Handles TXTTAHUN.ItemClick
        bulan()
        On Error Resume Next

        ' The shared reader must be closed first, because MySQL Connector/NET allows only one open
        ' reader per connection.
        If sqlReader IsNot Nothing Then If Not sqlReader.IsClosed Then sqlReader.Close()

        bukaDB()
        sqlCommand.Connection = sqlConnection
        sqlCommand.CommandType = CommandType.Text

        sqlCommand.CommandText = "select * from mstutupbuku where bulan = @bulan and tahun = @tahun and dlt = '0'"
        sqlCommand.Parameters.Clear()
        ' The month goes in as text, for example "3" for MAR, matching how the year is passed.
        sqlCommand.Parameters.AddWithValue("@bulan", CStr(int_bulan))
        sqlCommand.Parameters.AddWithValue("@tahun", Convert.ToString(TXTTAHUN.EditValue))
        sqlReader = sqlCommand.ExecuteReader
        sqlCommand.Parameters.Clear()

        If sqlReader.HasRows = True Then
            Do While sqlReader.Read
                bredit.Enabled = False
                brhapus.Enabled = False

            Loop


        Else
            bredit.Enabled = True
            brhapus.Enabled = True
        End If


        If sqlReader IsNot Nothing Then If Not sqlReader.IsClosed Then sqlReader.Close()
    End Sub
    Private Sub TXTTAHUN_EditValueChanged(sender As Object, e As EventArgs) Handles TXTTAHUN.EditValueChanged
        data_record()
        CEKTUTUPBUKU()
    End Sub

    ''' <summary>
    ''' Finds the code the same way as GetSelectedKodeJurnal, then opens FJurnalEdit in edit mode
    ''' for that code.
    ''' </summary>
    Private Sub BarButtonItem13_ItemClick(sender As Object, e As ItemClickEventArgs) Handles bredit.ItemClick
        Try
            Dim kodeJurnal As String = ""

            Dim row As DataRow = GridView1.GetFocusedDataRow
            If row IsNot Nothing Then
                If row.Table.Columns.Contains("KodeJurnal") Then
                    kodeJurnal = Convert.ToString(row.Item("KodeJurnal"))
                ElseIf row.Table.Columns.Contains("kodejurnal") Then
                    kodeJurnal = Convert.ToString(row.Item("kodejurnal"))
                End If
            End If

            If String.IsNullOrWhiteSpace(kodeJurnal) Then
                kodeJurnal = Convert.ToString(GridView1.GetFocusedRowCellValue("KodeJurnal"))
            End If
            If String.IsNullOrWhiteSpace(kodeJurnal) Then
                kodeJurnal = Convert.ToString(GridView1.GetFocusedRowCellValue("kodejurnal"))
            End If

            If String.IsNullOrWhiteSpace(kodeJurnal) Then
                PopupHelper.Show("Kode jurnal tidak ditemukan pada baris terpilih.")
                Exit Sub
            End If

            ' Prefers the real MDI parent, falling back to the default Form1 instance when this
            ' form is not hosted as an MDI child.
            Dim mainForm As Form1 = TryCast(Me.MdiParent, Form1)
            If mainForm Is Nothing Then mainForm = Form1

            Dim frm = mainForm.ShowMdi(Of FJurnalEdit)(True)
            frm.BukaEdit(kodeJurnal)
            frm.BringToFront()
            frm.Activate()
        Catch ex As Exception
            PopupHelper.Show(ex.Message)
        End Try
    End Sub

    ' =========================================================
#Region "BarButtonItem CLEAR CACHE JURNAL"
    ''' <summary>
    ''' Permanently removes journal rows flagged dlt = '1', detail table first and then header,
    ''' through the shared command and reader.
    ''' </summary>
    Private Sub CLEARCACHEJURNALToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CLEARCACHEJURNALToolStripMenuItem.Click
        If sqlReader IsNot Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If

        Try
            sqlCommand = New MySqlCommand("delete from trjurnaldetail where dlt = '1'", sqlConnection)
            ' ExecuteReader leaves a reader open even for a DELETE, so it is closed before the
            ' next command on the same connection.
            sqlReader = sqlCommand.ExecuteReader
            sqlReader.Read()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

        If sqlReader IsNot Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If

        Try
            sqlCommand = New MySqlCommand("delete from trjurnalheader where dlt = '1'", sqlConnection)
            sqlReader = sqlCommand.ExecuteReader
            sqlReader.Read()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

        If sqlReader IsNot Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If

        ' Shown whether or not either delete succeeded; the errors have already been shown
        ' separately.
        MsgBox("Cache telah kosong! Pastikan untuk membersihkan cache server lain!", vbOKOnly + vbInformation, "Konfirmasi")

    End Sub


#End Region


    ' ==========================================================
#Region "BarButtonItem CETAK BUKTI KAS"

    Private Sub CETAKULANGBUKTIKASToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CETAKULANGBUKTIKASToolStripMenuItem.Click
        Dim row As DataRow = GridView1.GetFocusedDataRow()
        If row Is Nothing Then
            PopupHelper.Show("Pilih data jurnal yang akan dicetak.")
            Exit Sub
        End If

        ' kodejurnal and angka2 are set before FCETAKBUKTIKAS opens, which is the order the print
        ' form needs; without a Debet column the amount is 0.
        kodejurnal = Convert.ToString(If(row.Table.Columns.Contains("KodeJurnal"), row.Item("KodeJurnal"), row.Item("kodejurnal")))
        angka2 = CDec(If(row.Table.Columns.Contains("Debet"), row.Item("Debet"), 0))

        ' Cek ditahan CTRL + SHIFT
        Dim useDesignerMode As Boolean =
        ((Control.ModifierKeys And Keys.Control) = Keys.Control AndAlso (Control.ModifierKeys And Keys.Shift) = Keys.Shift) OrElse
        (My.Computer.Keyboard.CtrlKeyDown AndAlso My.Computer.Keyboard.ShiftKeyDown)


        FCETAKBUKTIKAS.OpenDesignerMode = useDesignerMode
        FCETAKBUKTIKAS.ShowDialog(Me)
    End Sub
#End Region


    Private Sub BarButtonItem1_ItemClick(sender As Object, e As ItemClickEventArgs) Handles brexport.ItemClick
        GridControl1.ShowRibbonPrintPreview()
    End Sub


    Private Sub btnSaveTemplate_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnSaveTemplate.ItemClick
        Dim layoutPath As String
        ' Summaries and the footer are cleared before saving so the stored layout never carries
        ' them.
        GridView1.GroupSummary.Clear()
        GridView1.OptionsView.ShowFooter = False
        layoutPath = filename
        GridControl1.MainView.SaveLayoutToXml(layoutPath)
        SetupFooter()
    End Sub

    Private Sub btnOpenTemplate_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnOpenTemplate.ItemClick

        If File.Exists(filename) Then
            GridControl1.MainView.RestoreLayoutFromXml(filename)
            SetupFooter()
        Else
            PopupHelper.Show("Template belum tersimpan.")
        End If
    End Sub

    ''' <summary>
    ''' Any column whose field name contains "tanggal" in any case, such as Tanggal, gets the
    ''' dd/MM/yyyy display format.
    ''' </summary>
    Private Sub FormatTanggalColumns()
        For i As Integer = 0 To GridView1.Columns.Count - 1
            Dim fieldName As String = GridView1.Columns(i).FieldName
            If Not String.IsNullOrEmpty(fieldName) AndAlso fieldName.ToLower().Contains("tanggal") Then
                GridView1.Columns(i).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
                GridView1.Columns(i).DisplayFormat.FormatString = "dd/MM/yyyy"
            End If
        Next
    End Sub

    ''' <summary>
    ''' Covers date columns that arrive as text, which a date format string would not reformat.
    ''' </summary>
    Private Sub GridView1_CustomColumnDisplayText(sender As Object, e As DevExpress.XtraGrid.Views.Base.CustomColumnDisplayTextEventArgs) Handles GridView1.CustomColumnDisplayText
        If e.Column IsNot Nothing AndAlso Not String.IsNullOrEmpty(e.Column.FieldName) AndAlso e.Column.FieldName.ToLower().Contains("tanggal") Then
            If e.Value IsNot Nothing AndAlso Not IsDBNull(e.Value) Then
                ' Jika value sudah berupa DateTime
                If TypeOf e.Value Is DateTime Then
                    e.DisplayText = CDate(e.Value).ToString("dd/MM/yyyy")
                Else
                    ' Jika value berupa string, coba parse dengan format yang mungkin
                    Dim dateStr As String = e.Value.ToString()
                    Dim parsedDate As DateTime
                    ' Coba parse format MM/dd/yyyy HH:mm:ss (sering digunakan di MySQL)
                    If DateTime.TryParseExact(dateStr,
                             New String() {"MM/dd/yyyy HH:mm:ss", "MM/dd/yyyy", "yyyy-MM-dd HH:mm:ss", "yyyy-MM-dd", "dd/MM/yyyy HH:mm:ss", "dd/MM/yyyy"},
                             System.Globalization.CultureInfo.InvariantCulture,
                             System.Globalization.DateTimeStyles.None,
                             parsedDate) OrElse
                             DateTime.TryParse(dateStr, New System.Globalization.CultureInfo("id-ID"), System.Globalization.DateTimeStyles.None, parsedDate) Then
                        ' If neither parse succeeds, the grid's own display text is left as it
                        ' was.
                        e.DisplayText = parsedDate.ToString("dd/MM/yyyy")
                    End If
                End If
            End If
        End If
    End Sub

End Class
