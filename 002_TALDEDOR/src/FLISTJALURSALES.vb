' Lists active sales routes ("jalur") with their route name in a read-only grid, and lets the user
' add, edit, delete or print-preview them. On load, data_record fills the grid and button applies
' per-action access to the bar items. Deleting first checks that no customer uses the route, then
' removes it, writes a history row through hapustrhistori and reloads the grid. The delete and
' history code share the module-level sqlCommand, sqlReader and sqlConnection, so each open reader
' is closed before the next command runs on that connection.
Imports MySql.Data.MySqlClient
Imports DevExpress.XtraGrid.Views.Base
Imports System.Globalization

Public Class FLISTJALURSALES
    Sub button()
        ' Each key is an action name under "JALUR SALES", paired with the bar item it governs;
        ' "REPORT" governs the print-preview button.
        AccessControlHelper.ApplyButtonAccess("JALUR SALES", New Dictionary(Of String, DevExpress.XtraBars.BarItem) From {
            {"TAMBAH", BRTAMBAH},
            {"EDIT", BREDIT},
            {"HAPUS", BRHAPUS},
            {"REPORT", BTNEXCEL}
        })
    End Sub
    Sub Read_only()
        For i As Integer = 0 To GridView1.Columns.Count - 1
            GridView1.Columns(i).OptionsColumn.AllowEdit = False
        Next i
    End Sub

    Sub data_record()
        Try
            Call bukaDB()
            ' The join keeps only undeleted routes (dlt = '0') that have a matching row in
            ' msrutesales, sorted by name. The column order matters because other code reads rows
            ' by position: 0 is KodeJalur, 1 is NamaJalur and 3 is KodeRute.
            Dim ds6 As New MySqlDataAdapter("select a.KodeJalur, a.NamaJalur, a.TanggalCreated, a.KodeRute, b.Rute from msjalur a, msrutesales b where a.koderute = b.koderute and a.dlt = '0' order by namajalur asc", konek)
            Dim dt6 As New DataTable
            ds6.Fill(dt6)
            GridControl1.DataSource = dt6
            ApplyGridHeaderCaps(GridView1)
            ' Runs after binding because the grid's columns exist only once DataSource is set.
            FormatTanggalColumns()
            GridView1.BestFitColumns()

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        ' This sits outside the Try, so the grid is locked for editing even when loading fails.
        Call Read_only()
    End Sub

    Private Sub FLISTJALURSALES_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call data_record()
        Call button()
    End Sub

    Private Sub BTNTAMBAH_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BRTAMBAH.ItemClick
        Dim tambah As New FEDITJALURSALESvb
        tambah.ShowDialog()
    End Sub

    Private Sub BTNKELUAR_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BTNKELUAR.ItemClick
        Dim st As String
        st = MsgBox("Yakin Ingin Keluar Dari List Jalur Sales?", vbYesNo, "Exit")
        If st = vbYes Then
            Me.Close()
        End If
    End Sub

    Sub hapustrhistori()
        ' Any reader still open is closed first, because the connection allows only one open
        ' reader at a time.
        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If

        Try
            ' The timestamp comes from the local clock and is built into the SQL text, while
            ' jumlahedit is always 0.
            sqlCommand = New MySqlCommand("insert xyz (kodepengguna, namapengguna, kodetransaksi, status, jumlahedit, tanggal) values(@kodepengguna, @namapengguna, @kodetransaksi, @status, 0,'" & Format(Now, "yyyy-MM-dd HH:mm:ss") & "')", sqlConnection)
            sqlCommand.Parameters.AddWithValue("@kodepengguna", Form1.KODE.Caption)
            sqlCommand.Parameters.AddWithValue("@namapengguna", Form1.NAMA.Caption)
            ' This reads the focused row, so it must run before data_record reloads the grid. The
            ' status becomes "HAPUS JALUR SALES-" followed by the deleted route's name.
            sqlCommand.Parameters.AddWithValue("@kodetransaksi", GridView1.GetFocusedDataRow()(0).ToString)
            sqlCommand.Parameters.AddWithValue("@status", "HAPUS JALUR SALES-" & GridView1.GetFocusedDataRow()(1).ToString)
            sqlReader = sqlCommand.ExecuteReader
            sqlReader.Read()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

        If Not sqlReader Is Nothing Then
            If Not sqlReader.IsClosed Then sqlReader.Close()
        End If
    End Sub

    Private Sub BTNHAPUS_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BRHAPUS.ItemClick
        Dim st As String
        ' If no row is focused, for example because the grid is empty, nothing happens.
        If GridView1.GetFocusedDataRow() Is Nothing Then Exit Sub
        st = MsgBox("Apakah Jalur Sales " & GridView1.GetFocusedDataRow()("namajalur") & " Akan dihapus?", vbYesNo, Nothing)
        If st = vbYes Then
            Call bukaDB()
            ' If any customer still has this route code in jalursales, the delete is blocked.
            sqlCommand = New MySqlCommand("Select * from mspelanggan where jalursales = @jalursales", sqlConnection)
            sqlCommand.Parameters.AddWithValue("@jalursales", GridView1.GetFocusedDataRow()(0).ToString)
            sqlReader = sqlCommand.ExecuteReader
            sqlReader.Read()
            If sqlReader.HasRows Then
                If Not sqlReader Is Nothing Then
                    If Not sqlReader.IsClosed Then sqlReader.Close()
                End If
                MsgBox("Sudah Terdapat Data Pada Pelanggan!!", vbInformation, Nothing)
            ElseIf Not sqlReader.HasRows Then

                If Not sqlReader Is Nothing Then
                    If Not sqlReader.IsClosed Then sqlReader.Close()
                End If

                Try
                    ' The row is removed outright instead of setting dlt.
                    sqlCommand = New MySqlCommand("delete from msjalur where kodejalur = @kodejalur", sqlConnection)
                    sqlCommand.Parameters.AddWithValue("@kodejalur", GridView1.GetFocusedDataRow()("kodejalur"))
                    sqlReader = sqlCommand.ExecuteReader
                    sqlReader.Read()
                Catch ex As Exception
                    MsgBox(ex.ToString)
                    ' If the delete fails, the method exits before any history is written or the
                    ' grid is reloaded.
                    If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
                    Exit Sub
                End Try

                If Not sqlReader Is Nothing Then
                    If Not sqlReader.IsClosed Then sqlReader.Close()
                End If

                ' The history row is written before reloading because the reload changes which row
                ' is focused.
                Call hapustrhistori()
                Call data_record()
            End If

        End If
    End Sub

    Private Sub BTNEDIT_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BREDIT.ItemClick
        If GridView1.GetFocusedDataRow() Is Nothing Then Exit Sub
        Dim edit As New FEDITJALURSALESvb
        ' The form opens non-modally and is filled after it is shown, using row columns 0, 1 and
        ' 3; adding a route uses ShowDialog instead.
        edit.Show()
        edit.Focus()
        edit.TextEdit1.Text = GridView1.GetFocusedDataRow()(0)
        edit.TextEdit2.Text = GridView1.GetFocusedDataRow()(1)
        edit.LookUpEdit1.EditValue = GridView1.GetFocusedDataRow()(3)
    End Sub

    Private Sub BTNEXCEL_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BTNEXCEL.ItemClick
        GridControl1.ShowRibbonPrintPreview()
    End Sub

    Private Sub FormatTanggalColumns()
        For i As Integer = 0 To GridView1.Columns.Count - 1
            Dim fieldName As String = GridView1.Columns(i).FieldName
            ' Matches any field name containing "tanggal" in any case, such as TanggalCreated.
            If Not String.IsNullOrEmpty(fieldName) AndAlso fieldName.ToLower().Contains("tanggal") Then
                GridView1.Columns(i).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
                GridView1.Columns(i).DisplayFormat.FormatString = "dd-MM-yyyy"
            End If
        Next
    End Sub

    Private Sub GridView1_CustomColumnDisplayText(sender As Object, e As CustomColumnDisplayTextEventArgs) Handles GridView1.CustomColumnDisplayText
        ' DateTime values are formatted directly. Strings are tried first against the fixed
        ' formats in their listed order, then with id-ID parsing. Because "MM/dd/yyyy" comes
        ' before "dd/MM/yyyy", a slash date whose first two parts are both 12 or less is read
        ' month-first. A string that matches no format keeps the grid's default text.
        If e.Column IsNot Nothing AndAlso Not String.IsNullOrEmpty(e.Column.FieldName) AndAlso e.Column.FieldName.ToLower().Contains("tanggal") Then
            If e.Value IsNot Nothing AndAlso Not IsDBNull(e.Value) Then
                If TypeOf e.Value Is DateTime Then
                    e.DisplayText = CDate(e.Value).ToString("dd-MM-yyyy")
                Else
                    Dim dateString As String = e.Value.ToString()
                    Dim formats As String() = {"MM/dd/yyyy HH:mm:ss", "MM/dd/yyyy", "yyyy-MM-dd HH:mm:ss", "yyyy-MM-dd", "dd/MM/yyyy HH:mm:ss", "dd/MM/yyyy", "dd-MM-yyyy HH:mm:ss", "dd-MM-yyyy"}
                    Dim parsedDate As DateTime
                    If DateTime.TryParseExact(dateString, formats, CultureInfo.InvariantCulture, DateTimeStyles.None, parsedDate) OrElse DateTime.TryParse(dateString, New CultureInfo("id-ID"), DateTimeStyles.None, parsedDate) Then
                        e.DisplayText = parsedDate.ToString("dd-MM-yyyy")
                    End If
                End If
            End If
        End If
    End Sub
End Class
