' A Windows form for entering and editing an opname transaction, stored in tropnameheader. On load
' it fills the account and location lookups. For "NEW" it builds an empty detail grid and
' generates the next code; for "EDIT" it loads the header and grid for the code already in
' txtkodepo. Item entry runs from the name box (Enter filters the item list form) through the qty
' and price boxes, which recompute the total; Enter on the price then appends a row to detailTable
' and refreshes the subtotal and item count. Most database methods share the sqlCommand, sqlReader
' and sqlConnection fields opened by bukaDB and closed by TutupDB.
Imports System.Runtime.InteropServices
Imports DevExpress.Utils
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports MySql.Data.MySqlClient

Partial Public Class FEDITOPNAME
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Compared case-insensitively to "NEW" and "EDIT" in the Load handler; any other value loads
    ''' neither a new code nor existing data.
    ''' </summary>
    Public statusopname As String
    ''' <summary>
    ''' Raised only while LoadHeaderOpname assigns dttanggal.Value, and reset again in its Finally
    ''' block, so it cannot stay True after an exception.
    ''' </summary>
    Private isInternalTanggalChange As Boolean
    ''' <summary>
    ''' Edit counter that edittrhistori increments after calling ambiledit and then writes as
    ''' jumlahedit.
    ''' </summary>
    Private editan As Integer

    ''' <summary>
    ''' Keeps one row per kodebarang|kodelokasi pair, the one that sorts first under "id DESC". For
    ''' example, rows (A,L1,1), (A,L1,3) and (B,L1,2) reduce to ids 3 and 2 and come back ordered 2,
    ''' 3. The key is case-insensitive, so "a01" and "A01" collide. The source is returned unchanged
    ''' when it is Nothing, empty or missing any of the three columns.
    ''' </summary>
    Private Function ConsolidateDetailLatestPerBarang(source As DataTable) As DataTable
        If source Is Nothing Then Return source
        If source.Rows.Count = 0 Then Return source
        If Not source.Columns.Contains("kodebarang") Then Return source
        If Not source.Columns.Contains("kodelokasi") Then Return source
        If Not source.Columns.Contains("id") Then Return source

        Dim sorted = source.DefaultView
        sorted.Sort = "id DESC"
        Dim latestFirst = sorted.ToTable()

        ' Clone copies only the schema, so deduped starts empty and receives just the first row
        ' seen for each key.
        Dim deduped = source.Clone()
        Dim seen As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)

        For Each row As DataRow In latestFirst.Rows
            Dim key As String = Convert.ToString(row("kodebarang")) & "|" & Convert.ToString(row("kodelokasi"))
            If Not seen.Contains(key) Then
                seen.Add(key)
                deduped.ImportRow(row)
            End If
        Next

        Dim view = deduped.DefaultView
        view.Sort = "id"
        Return view.ToTable()
    End Function

    ''' <summary>
    ''' Reads the edit number that follows kodeOpname inside idVal. With kode "OP2405XY000001", the
    ''' id "OP2405XY000001-E3" gives 3, "…-E12a" gives 12 (digits stop at the first non-digit), and
    ''' "…-E" or "…-X" gives 0. The result is -1 when either input is blank, kode is not found,
    ''' nothing follows it, or the suffix does not start with "-".
    ''' </summary>
    Private Function ExtractEditNoFromId(idVal As String, kodeOpname As String) As Integer
        If String.IsNullOrWhiteSpace(idVal) OrElse String.IsNullOrWhiteSpace(kodeOpname) Then
            Return -1
        End If

        Dim start As Integer = idVal.IndexOf(kodeOpname, StringComparison.OrdinalIgnoreCase)
        If start < 0 Then
            Return -1
        End If

        Dim suffix As String = idVal.Substring(start + kodeOpname.Length)
        If String.IsNullOrWhiteSpace(suffix) Then
            Return -1
        End If

        If suffix.StartsWith("-E", StringComparison.OrdinalIgnoreCase) Then
            Dim digits As String = ""
            ' Starts at index 2 to skip the "-E" prefix. If the digits are empty or too large for
            ' Integer, TryParse fails and the method returns 0.
            For i As Integer = 2 To suffix.Length - 1
                Dim ch As Char = suffix(i)
                If Not Char.IsDigit(ch) Then Exit For
                digits &= ch
            Next

            Dim editNo As Integer
            If Integer.TryParse(digits, editNo) Then
                Return editNo
            End If
            Return 0
        End If

        If suffix.StartsWith("-") Then
            Return 0
        End If

        Return -1
    End Function

    ''' <summary>
    ''' Prefers the code from ResolveKodeBarangByRow and falls back to the grid's kodebarang cell
    ''' only when that comes back blank.
    ''' </summary>
    Private Function GetKodeBarangUntukSimpan(rowHandle As Integer) As String
        Dim kodeBarang As String = ResolveKodeBarangByRow(rowHandle)
        If String.IsNullOrWhiteSpace(kodeBarang) Then
            kodeBarang = Convert.ToString(viewDetail.GetRowCellValue(rowHandle, "kodebarang"))
        End If
        Return kodeBarang
    End Function

    ''' <summary>
    ''' Builds the next code as "OP" + yy + MM + the last two characters of the DIVISI caption + a
    ''' six-digit counter. The query matches the first eight characters of existing codes against
    ''' that prefix.
    ''' </summary>
    Sub kodeotomatis()
        Dim bulan As String = Format(Now, "MM")
        Dim tahun As String = Format(Now, "yy")
        Try
            Call bukaDB()
            sqlCommand.Connection = sqlConnection
            sqlCommand.CommandType = CommandType.Text
            sqlCommand.CommandText = "Select * from tropnameheader where left(kodeopname, 8)= @prefix order by right(kodeopname, 6) asc"
            sqlCommand.Parameters.Clear()
            sqlCommand.Parameters.AddWithValue("@prefix", "OP" & tahun & bulan & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2))
            sqlReader = sqlCommand.ExecuteReader()
            If sqlReader.HasRows = True Then
                Do While sqlReader.Read
                    ' Rows are ordered by their last six characters ascending, so after the loop
                    ' the box holds the highest existing code.
                    txtkodepo.Text = sqlReader!kodeopname
                Loop
                ' The box now holds the bare incremented number. For example, "OP2405XY000041"
                ' becomes 42 (length 2), which gets "0000" padding and yields "OP2405XY000042". A
                ' seven-digit result matches no branch and stays as the bare number.
                txtkodepo.Text = Val(Microsoft.VisualBasic.Right(txtkodepo.Text, 6)) + 1
                If Len(txtkodepo.Text) = 1 Then
                    txtkodepo.Text = "OP" & tahun & bulan & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) & "00000" & txtkodepo.Text & ""
                ElseIf Len(txtkodepo.Text) = 2 Then
                    txtkodepo.Text = "OP" & tahun & bulan & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) & "0000" & txtkodepo.Text & ""
                ElseIf Len(txtkodepo.Text) = 3 Then
                    txtkodepo.Text = "OP" & tahun & bulan & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) & "000" & txtkodepo.Text & ""
                ElseIf Len(txtkodepo.Text) = 4 Then
                    txtkodepo.Text = "OP" & tahun & bulan & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) & "00" & txtkodepo.Text & ""
                ElseIf Len(txtkodepo.Text) = 5 Then
                    txtkodepo.Text = "OP" & tahun & bulan & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) & "0" & txtkodepo.Text & ""
                ElseIf Len(txtkodepo.Text) = 6 Then
                    txtkodepo.Text = "OP" & tahun & bulan & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) & txtkodepo.Text & ""
                End If
            Else
                txtkodepo.Text = "OP" & tahun & bulan & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) & "000001"
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            Try
                If Not sqlReader Is Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
            Catch
            End Try
            Try
                Call TutupDB()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Creates the empty detail schema and binds it. isitabel writes these exact column names, so
    ''' renaming one here means changing it there as well.
    ''' </summary>
    Sub list_view()
        EnsureDetailGrid()

        Dim detailTable As New DataTable()

        ' === KOLOM WAJIB (TIDAK DIHAPUS) ===
        detailTable.Columns.Add("barcode", GetType(String))
        detailTable.Columns.Add("kodebarang", GetType(String))
        detailTable.Columns.Add("namabarang", GetType(String))
        detailTable.Columns.Add("qty", GetType(Decimal))
        detailTable.Columns.Add("satuan", GetType(String))
        detailTable.Columns.Add("harga", GetType(Decimal))
        detailTable.Columns.Add("totalharga", GetType(Decimal))
        detailTable.Columns.Add("kodeakun", GetType(String))
        detailTable.Columns.Add("konversi", GetType(Decimal))
        detailTable.Columns.Add("kodelokasi", GetType(String))
        ' Typed String; isitabel stores the opname code from txtkodepo in it.
        detailTable.Columns.Add("id", GetType(String))

        ' Proses Binding
        BindDetailTable(detailTable)
    End Sub

    ''' <summary>
    ''' Loads kodeakunpersediaan for the kodebarang field. If several rows match, the last one read
    ''' wins; if none match, the previous value is left unchanged.
    ''' </summary>
    Sub isiakun()
        Try
            ' Any reader still open on the shared connection is closed first, because
            ' MySqlConnection allows only one open reader at a time.
            If Not sqlReader Is Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()

            Call bukaDB()
            sqlCommand.Connection = sqlConnection
            sqlCommand.CommandType = CommandType.Text
            ' Tambahan: kondisi dlt = '0' juga baik untuk stabilitas data
            sqlCommand.CommandText = "select * from msbarang where kodebarang = @kodebarang and dlt = '0'"
            sqlCommand.Parameters.Clear()
            sqlCommand.Parameters.AddWithValue("@kodebarang", kodebarang)
            sqlReader = sqlCommand.ExecuteReader()
            If sqlReader.HasRows = True Then
                Do While sqlReader.Read
                    kodeakunpersediaan = sqlReader!kodeakunpersediaan
                Loop
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            ' Menutup pembaca data dengan pengaman (Try/Catch kosong)
            Try
                If Not sqlReader Is Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
            Catch
            End Try

            ' Menutup koneksi database
            Try
                Call TutupDB()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Refills the unit combo with the units defined for kodebarang. The list is cleared before
    ''' reading, so an item with no units leaves it empty.
    ''' </summary>
    Sub isisatuan()
        Try
            If Not sqlReader Is Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
            Call bukaDB()
            sqlCommand.Connection = sqlConnection
            sqlCommand.CommandType = CommandType.Text
            sqlCommand.CommandText = "select satuan from msbarangkonversi where kodebarang = @kodebarang and dlt = '0'"
            sqlCommand.Parameters.Clear()
            sqlCommand.Parameters.AddWithValue("@kodebarang", kodebarang)
            sqlReader = sqlCommand.ExecuteReader()
            cbosatuan.Properties.Items.Clear()
            If sqlReader.HasRows = True Then
                Do While sqlReader.Read
                    cbosatuan.Properties.Items.Add(sqlReader!satuan)
                Loop
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            ' Menutup pembaca data dengan pengaman (Try/Catch kosong)
            Try
                If Not sqlReader Is Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
            Catch
            End Try

            ' Menutup koneksi database
            Try
                Call TutupDB()
            Catch
            End Try
        End Try
    End Sub

    Private Sub txtnmbarang_TextChanged(sender As Object, e As EventArgs) Handles txtnmbarang.TextChanged

    End Sub

    ''' <summary>
    ''' Binds LookUpEdit1 to the account list, with column 0 (kodeakun) as the value and column 1
    ''' (namaakun) as the display text. On a query error it exits before binding, leaving the
    ''' previous data source in place.
    ''' </summary>
    Sub isilookupakun()
        Dim dataakun As New DataTable
        Try
            Call bukaDB()
            ds = New DataSet
            Tabel = "Select kodeakun, namaakun from msakun where right(kodeakun, 2) <> '  ' and dlt = '0' order by kodeakun"
            Using adapter As New MySqlDataAdapter(Tabel, sqlConnection)
                adapter.Fill(dataakun)
            End Using
        Catch ex As Exception
            MsgBox(ex.ToString)
            Exit Sub
        End Try

        With LookUpEdit1
            .Properties.DataSource = Nothing
            .Properties.DataSource = dataakun
            .Properties.ValueMember = dataakun.Columns(0).ColumnName
            .Properties.DisplayMember = dataakun.Columns(1).ColumnName
            .Properties.AutoSearchColumnIndex = 1
            .Properties.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup
            .Properties.BestFit()
        End With
        If Not sqlReader Is Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
        ' Preselects the first account; LoadHeaderOpname later overrides it when the header has a
        ' kodeakun.
        LookUpEdit1.ItemIndex = 0
    End Sub

    ''' <summary>
    ''' Relies on implicit string-to-Decimal conversion, which accepts the group separators added by
    ''' the formatting handlers. For example, qty "2" and price "1,500" give 3000. If either text
    ''' fails to convert, Resume Next skips the assignment and txttotal keeps its old value.
    ''' </summary>
    Sub hitungtotal()
        On Error Resume Next
        Dim total As Decimal
        total = txtqty.Text * txtharga.Text
        txttotal.Text = total
    End Sub

    ''' <summary>
    ''' Same pattern as isilookupakun, here for lookuplokasi with kodelokasi as the value and lokasi
    ''' as the display text.
    ''' </summary>
    Sub isilokasi()
        Dim datalokasi As New DataTable
        Try
            Call bukaDB()
            ds = New DataSet
            Tabel = "Select kodelokasi, lokasi from mslokasi where dlt = '0'"
            Using adapter As New MySqlDataAdapter(Tabel, sqlConnection)
                adapter.Fill(datalokasi)
            End Using
        Catch ex As Exception
            MsgBox(ex.ToString)
            Exit Sub
        End Try

        With lookuplokasi
            .Properties.DataSource = Nothing
            .Properties.DataSource = datalokasi
            .Properties.ValueMember = datalokasi.Columns(0).ColumnName
            .Properties.DisplayMember = datalokasi.Columns(1).ColumnName
            .Properties.AutoSearchColumnIndex = 1
            .Properties.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup
            .Properties.BestFit()
        End With
        If Not sqlReader Is Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
        lookuplokasi.ItemIndex = 0
    End Sub

    ''' <summary>
    ''' The lookups are filled before the header is loaded, so the kodeakun assigned in
    ''' LoadHeaderOpname can match a row in LookUpEdit1. The EDIT branch runs only if the caller has
    ''' put a code in txtkodepo before the form loads.
    ''' </summary>
    Private Sub FEDITOPNAME_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        EnsureProgressUi()
        ShowIdleStatus()
        ComboBox1.SelectedIndex = 0

        isilookupakun()
        isilokasi()

        If String.Equals(statusopname, "NEW", StringComparison.OrdinalIgnoreCase) Then
            list_view()
            txtkodepo.Text = ""
            kodeotomatis()

        ElseIf String.Equals(statusopname, "EDIT", StringComparison.OrdinalIgnoreCase) AndAlso Not String.IsNullOrWhiteSpace(txtkodepo.Text) Then
            LoadHeaderOpname() ' BARIS INI YANG MEMBUAT DATA MUNCUL
            data_record()      ' Ini untuk memuat sisa grid seperti yang sudah ada
        End If

        Control.CheckForIllegalCrossThreadCalls = False
        BackgroundWorker1.WorkerReportsProgress = True
        ' BeginInvoke queues the focus call so it runs after Load returns and the form is shown.
        BeginInvoke(New MethodInvoker(AddressOf FokusInputBarcodeAwal))

    End Sub

    ''' <summary>
    ''' Declares its own command and reader in Using blocks, so the shared sqlCommand and sqlReader
    ''' fields are left untouched. A NULL tanggal leaves the date picker as it was.
    ''' </summary>
    Private Sub LoadHeaderOpname()
        If String.IsNullOrWhiteSpace(txtkodepo.Text) Then Exit Sub

        Try
            Call bukaDB()
            Using sqlCommand As New MySqlCommand("SELECT kodeopname, tanggal, stock, keterangan, kodeakun FROM tropnameheader WHERE kodeopname=@kodeopname LIMIT 1", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@kodeopname", txtkodepo.Text.Trim())
                Using sqlReader As MySqlDataReader = sqlCommand.ExecuteReader()
                    If sqlReader.Read() Then
                        isInternalTanggalChange = True
                        If sqlReader("tanggal") IsNot DBNull.Value Then dttanggal.Value = Convert.ToDateTime(sqlReader("tanggal"))
                        isInternalTanggalChange = False

                        ComboBox1.Text = Convert.ToString(sqlReader("stock"))
                        txtketerangan.Text = Convert.ToString(sqlReader("keterangan"))

                        ' MENGISI DROPDOWN AKUN BERDASARKAN KODEAKUN DARI DATABASE
                        Dim kodeakun As String = Convert.ToString(sqlReader("kodeakun")).Trim()
                        ' A blank kodeakun keeps the first-item selection made by isilookupakun.
                        If Not String.IsNullOrWhiteSpace(kodeakun) Then
                            LookUpEdit1.EditValue = kodeakun
                        End If
                    End If
                End Using
            End Using
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            isInternalTanggalChange = False
            Try
                Call TutupDB()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Normalizes the price text. An empty box becomes "0", and "1500" is reformatted with no
    ''' decimals as "1,500". Reassigning Text raises this handler again, but the second pass
    ''' produces the same string. The total is recomputed afterwards.
    ''' </summary>
    Private Sub txtharga_TextChanged(sender As Object, e As EventArgs) Handles txtharga.TextChanged
        On Error Resume Next
        If txtharga.Text = "" Then txtharga.Text = "0"
        If Len(txtharga.Text) > 0 Then
            txtharga.Text = FormatNumber(CDbl(txtharga.Text), 0)
            Dim Posisi As Integer
            ' The caret is read after the reformatting. A position of 0 moves it to the end of the
            ' text so typing continues after the digits.
            Posisi = txtharga.SelectionStart.ToString
            If Posisi = 0 Then
                txtharga.SelectionStart = Len(txtharga.Text)
                txtharga.SelectionLength = 0
            Else
                txtharga.SelectionStart = Posisi
                txtharga.SelectionLength = 0
            End If
        End If

        hitungtotal()
    End Sub

    ''' <summary>
    ''' On Enter, sets transaksi to "OP", filters the item list form by the typed text and then
    ''' shows it.
    ''' </summary>
    Private Sub txtnmbarang_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtnmbarang.KeyPress
        If e.KeyChar = (ChrW(13)) Then
            transaksi = "OP"
            cari_barang()
            FLISTBARANGINTERNAL.Show()
            FLISTBARANGINTERNAL.Focus()
        End If
    End Sub

    Sub cari_barang()
        Dim pencarian As String
        ' Quotes are doubled and spaces become wildcards, so "kopi susu" turns into the pattern
        ' %kopi%susu%, matched against NamaBarang or Barcode.
        pencarian = txtnmbarang.Text.Replace("'", "''").Replace(" ", "%")
        FLISTBARANGINTERNAL.GridView1.ActiveFilterString = "[NamaBarang] like '%" & pencarian & "%' or [Barcode] like '%" & pencarian & "%' "
    End Sub

    ''' <summary>
    ''' On Enter with an item name present, adds the row, clears the inputs and refreshes the
    ''' totals. lblitem is set from DataRowCount first, then overwritten by hitungsub's count of
    ''' non-blank rows.
    ''' </summary>
    Private Sub txtharga_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtharga.KeyPress
        If e.KeyChar = (ChrW(13)) Then
            If txtnmbarang.Text = "" Then
                txtnmbarang.Focus()
            Else
                isitabel()
                bersihdetail()
                lblitem.Text = viewDetail.DataRowCount
                hitungsub()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Sums totalharga over visible grid rows, so rows hidden by a filter and group rows are
    ''' skipped. A row is counted only if it has a name or a code.
    ''' </summary>
    Sub hitungsub()
        Dim hitungsub As Decimal = 0D
        Dim jumlahbarang As Integer = 0

        ' Hitung langsung dari grid detail agar label item sinkron dengan isi grid
        If viewDetail IsNot Nothing Then
            Try
                ' Commits any pending cell edit so the sum includes a value that is still being
                ' typed.
                viewDetail.PostEditor()
                viewDetail.UpdateCurrentRow()
            Catch
            End Try

            For i As Integer = 0 To viewDetail.RowCount - 1
                Dim rowHandle As Integer = viewDetail.GetVisibleRowHandle(i)
                If rowHandle <> DevExpress.XtraGrid.GridControl.InvalidRowHandle AndAlso Not viewDetail.IsGroupRow(rowHandle) Then
                    Dim namaBarang As String = Convert.ToString(viewDetail.GetRowCellValue(rowHandle, "namabarang"))
                    Dim kodeBarang As String = Convert.ToString(viewDetail.GetRowCellValue(rowHandle, "kodebarang"))

                    If Not String.IsNullOrWhiteSpace(namaBarang) OrElse Not String.IsNullOrWhiteSpace(kodeBarang) Then
                        Dim rowTotal As Decimal = ToDecimalSafe(viewDetail.GetRowCellValue(rowHandle, "totalharga"), 0D)
                        hitungsub += rowTotal
                        jumlahbarang += 1
                    End If
                End If
            Next
        End If

        ' Zero is handled separately because the "###,###.##" format renders zero as an empty
        ' string; for example, 1500.5 shows as "1,500.5".
        If hitungsub = 0 Then
            txttotalakhir.Text = 0
        Else
            txttotalakhir.Text = Format(hitungsub, "###,###.##")
        End If

        lblitem.Text = jumlahbarang.ToString()
    End Sub


    ''' <summary>
    ''' Appends one row built from the entry boxes and from the kodebarang, kodeakunpersediaan and
    ''' konversi fields. CDec throws on non-numeric qty, price or total text, and this method has no
    ''' handler of its own.
    ''' </summary>
    Sub isitabel()
        Dim newrow As DataRow = detailTable.NewRow()
        newrow("kodebarang") = kodebarang
        newrow("namabarang") = txtnmbarang.Text
        newrow("qty") = CDec(txtqty.Text)
        newrow("satuan") = cbosatuan.Text
        newrow("harga") = CDec(txtharga.Text)
        newrow("totalharga") = CDec(txttotal.Text)
        newrow("kodeakun") = kodeakunpersediaan
        newrow("konversi") = konversi
        newrow("kodelokasi") = lookuplokasi.GetColumnValue("kodelokasi").ToString()
        newrow("id") = txtkodepo.Text

        detailTable.Rows.Add(newrow)
    End Sub

    ''' <summary>
    ''' Same reformatting as the price handler, but it does not trigger a recalculation, so
    ''' hitungtotal writing here does not loop back.
    ''' </summary>
    Private Sub txttotal_TextChanged(sender As Object, e As EventArgs) Handles txttotal.TextChanged
        On Error Resume Next
        If txttotal.Text = "" Then txttotal.Text = "0"
        If Len(txttotal.Text) > 0 Then
            txttotal.Text = FormatNumber(CDbl(txttotal.Text), 0)
            Dim Posisi As Integer
            Posisi = txttotal.SelectionStart.ToString
            If Posisi = 0 Then
                txttotal.SelectionStart = Len(txttotal.Text)
                txttotal.SelectionLength = 0
            Else
                txttotal.SelectionStart = Posisi
                txttotal.SelectionLength = 0
            End If
        End If
    End Sub

    Private Sub txtqty_TextChanged(sender As Object, e As EventArgs) Handles txtqty.TextChanged
        On Error Resume Next
        ' While no item is chosen, qty is held at 1.
        If txtnmbarang.Text = "" Then txtqty.Text = 1
        hitungtotal()
    End Sub

    ''' <summary>
    ''' Writes a history row to xyz with jumlahedit 0 and the current time. It does not open
    ''' sqlConnection itself, so the connection must already be open when it is called.
    ''' </summary>
    Sub tambahtrhistori()
        If Not sqlReader Is Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
        Try
            sqlCommand = New MySqlCommand("insert xyz (kodepengguna, namapengguna, kodetransaksi, status, jumlahedit, tanggal) values(@kodepengguna, @namapengguna, @kodetransaksi, @status, 0,'" & Format(Now, "yyyy-MM-dd HH:mm:ss") & "')", sqlConnection)
            sqlCommand.Parameters.AddWithValue("@kodepengguna", Form1.KODE.Caption)
            sqlCommand.Parameters.AddWithValue("@namapengguna", Form1.NAMA.Caption)
            sqlCommand.Parameters.AddWithValue("@kodetransaksi", txtkodepo.Text)
            sqlCommand.Parameters.AddWithValue("@status", "TAMBAH OPNAME-" & txtkodepo.Text)
            sqlReader = sqlCommand.ExecuteReader()
            sqlReader.Read()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        If Not sqlReader Is Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
    End Sub

    ''' <summary>
    ''' ambiledit must run before the increment, because editan + 1 is the value stored as
    ''' jumlahedit for this edit.
    ''' </summary>
    Sub edittrhistori()
        ambiledit()
        editan = editan + 1
        If Not sqlReader Is Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
        Try
            sqlCommand = New MySqlCommand("insert xyz (kodepengguna, namapengguna, kodetransaksi, status, jumlahedit, tanggal) values(@kodepengguna, @namapengguna, @kodetransaksi, @status,'" & editan.ToString & "','" & Format(Now, "yyyy-MM-dd HH:mm:ss") & "')", sqlConnection)
            sqlCommand.Parameters.AddWithValue("@kodepengguna", Form1.KODE.Caption)
            sqlCommand.Parameters.AddWithValue("@namapengguna", Form1.NAMA.Caption)
            sqlCommand.Parameters.AddWithValue("@kodetransaksi", txtkodepo.Text)
            sqlCommand.Parameters.AddWithValue("@status", "EDIT OPNAME-" & txtkodepo.Text)
            sqlReader = sqlCommand.ExecuteReader()
            sqlReader.Read()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        If Not sqlReader Is Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
    End Sub

End Class
