' Fills and manages the customer, salesman, route, receivables and item-lookup parts of the sales
' order edit form, plus the audit history rows for saving and editing an order. Picking a customer
' in lookuppelanggan drives the address label, the monthly receivables grid and, unless a load or
' internal change is in progress, the customer's last route in currentKodeRute. Every database
' method opens the shared connection with bukaDB and closes it with TutupDB in its own Finally
' block, so no method can rely on a connection left open by another. edittrhistori depends on
' ambiledit running first to compute the next edit count in editan.
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports MySql.Data.MySqlClient

Partial Public Class FOrderPenjualanEdit
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Set while the form is changing the customer itself; the customer change handler then
    ''' refreshes only the address and receivables and leaves the route alone.
    ''' </summary>
    Private isInternalChange As Boolean
    ''' <summary>
    ''' Set while an existing order is being loaded; it has the same effect on the customer change
    ''' handler as isInternalChange.
    ''' </summary>
    Private loadingData As Boolean

    ''' <summary>
    ''' Last route code for the chosen customer, or "BEBAS" when none is found or the lookup fails.
    ''' </summary>
    Private currentKodeRute As String
    ''' <summary>
    ''' Next edit count for the current order, computed by ambiledit and written by edittrhistori.
    ''' </summary>
    Private editan As Decimal
    Public kodeso As String

    ''' <summary>
    ''' Builds the next order code as "SO" + two-digit year + two-digit month + last two characters
    ''' of the division caption + a six-digit running number. The first eight characters form the
    ''' prefix that is matched against existing codes, so numbering restarts for each month and
    ''' division.
    ''' </summary>
    Private Sub KodeOtomatisOrderPenjualan()
        Dim tahun, bulan As String
        bulan = Format(Now, "MM")
        tahun = Format(Now, "yy")
        Try
            bukaDB()
            sqlCommand.Connection = sqlConnection
            sqlCommand.CommandType = CommandType.Text
            ' Rows come back sorted by their last six characters, so the reader loop below leaves
            ' the highest existing number in the textbox.
            sqlCommand.CommandText = "Select * from trsoheader where left(kodeso, 8)= @prefix order by right(kodeso, 6) asc"
            sqlCommand.Parameters.Clear()
            sqlCommand.Parameters.AddWithValue("@prefix", "SO" & tahun & bulan & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2))
            sqlReader = sqlCommand.ExecuteReader
            If sqlReader.HasRows Then
                Do While sqlReader.Read = True
                    txtkodepo.Text = sqlReader.Item("kodeso").ToString()
                Loop
                ' Val of the last six characters plus one; for example a last code ending in
                ' "000041" gives 42.
                txtkodepo.Text = Val(Microsoft.VisualBasic.Right(txtkodepo.Text, 6)) + 1
                ' Each branch left-pads the new number to six digits, so 42 (length 2) becomes
                ' "000042". A number with seven or more digits matches no branch and stays in the
                ' textbox as the bare number.
                If Len(txtkodepo.Text) = 1 Then
                    txtkodepo.Text = "SO" & tahun & bulan & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) & Microsoft.VisualBasic.Right("00000" & txtkodepo.Text, 6)
                ElseIf Len(txtkodepo.Text) = 2 Then
                    txtkodepo.Text = "SO" & tahun & bulan & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) & Microsoft.VisualBasic.Right("0000" & txtkodepo.Text, 6)
                ElseIf Len(txtkodepo.Text) = 3 Then
                    txtkodepo.Text = "SO" & tahun & bulan & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) & Microsoft.VisualBasic.Right("000" & txtkodepo.Text, 6)
                ElseIf Len(txtkodepo.Text) = 4 Then
                    txtkodepo.Text = "SO" & tahun & bulan & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) & Microsoft.VisualBasic.Right("00" & txtkodepo.Text, 6)
                ElseIf Len(txtkodepo.Text) = 5 Then
                    txtkodepo.Text = "SO" & tahun & bulan & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) & Microsoft.VisualBasic.Right("0" & txtkodepo.Text, 6)
                ElseIf Len(txtkodepo.Text) = 6 Then
                    txtkodepo.Text = "SO" & tahun & bulan & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) & Microsoft.VisualBasic.Right(txtkodepo.Text, 6)
                End If
            Else
                ' No code yet for this prefix, so the month starts at 000001.
                txtkodepo.Text = "SO" & tahun & bulan & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) & "000001"
            End If
        Catch ex As Exception
            ' On failure the textbox keeps whatever text it had before the error.
            PopupHelper.Show(ex.Message)
        Finally
            Try
                TutupDB()
            Catch : End Try
        End Try
    End Sub

    ''' <summary>
    ''' Loads every customer that is not deleted (DLT null or '0') and active (aktif null counts as
    ''' AKTIF) into the customer lookup, sorted by name, and selects the first one.
    ''' </summary>
    Private Sub IsiPelanggan()
        ' EKSEKUSI & ISI DATA
        Try
            ' Bikin ringan: Pake DataTable buat nampung lokal, jangan DataSet sampah.
            Dim dtPelanggan As New DataTable()

            bukaDB()
            ds = New DataSet
            ' The column aliases KodePelanggan, NamaPelanggan and Alamat are the names the rest of
            ' this file reads back through GetColumnValue.
            tabel = "select kodepelanggan as KodePelanggan, namapelanggan as NamaPelanggan, alamat as Alamat from mspelanggan where IFNULL(DLT,'0')='0' and UPPER(TRIM(IFNULL(aktif,'AKTIF')))='AKTIF' order by namapelanggan asc"

            Using da As New MySqlDataAdapter(tabel, sqlConnection)
                da.Fill(dtPelanggan)
            End Using

            With lookuppelanggan
                ' Reset Binding biar segar
                .Properties.DataSource = Nothing

                ' Bind Datanya
                .Properties.DataSource = dtPelanggan
                ' Value is the customer code (column 0) and the displayed text is the name (column
                ' 1).
                .Properties.ValueMember = dtPelanggan.Columns(0).ColumnName
                .Properties.DisplayMember = dtPelanggan.Columns(1).ColumnName

                ' --- SETTINGAN PENCARIAN "PINTAR" ---

                ' 1. Kuncinya di sini! 
                ' Set ke 1 artinya: Aktifkan pencarian langsung berdasarkan Kolom ke-2 (Nama Pelanggan).
                ' Jadi pas lu ngetik "Budi", dia gak nyasar ke kodenya, tapi langsung nyari nama Budi.
                .Properties.AutoSearchColumnIndex = 1

                ' 2. Mode Filter:
                ' BestFitMode.BestFitResizePopup: Biar popup otomatis melebar ngikutin panjang teks dropdown (biar enak dibaca).
                .Properties.BestFitMode = BestFitMode.BestFitResizePopup

                ' SearchMode.AutoSearch: Biar pas ngetik, isi list di popup langsung kesaring.
                .Properties.SearchMode = SearchMode.AutoSearch

                ' TextEditStyles.Standard: Biar orang bisa ngetik langsung (Jangan DisableTextEditor, ribet).
                .Properties.TextEditStyle = TextEditStyles.Standard

                ' 3. Nampilin Dropdown Otomatis:
                ' Biar pas user mulai ngetik, list pelanggan langsung melorot ke bawah tanpa perlu klik panah.
                .Properties.ImmediatePopup = True

                ' Filter mode StartsWith (nyari dari awal teks)
                .Properties.PopupFilterMode = PopupFilterMode.StartsWith

                .Properties.BestFit()
                If dtPelanggan.Rows.Count > 0 Then
                    ' Selecting the first row changes EditValue, which runs
                    ' lookuppelanggan_EditValueChanged and so loads the address and receivables
                    ' for that customer.
                    lookuppelanggan.ItemIndex = 0
                End If

            End With
        Catch ex As Exception
            ' Catch error kalau koneksi putus
            PopupHelper.Show(ex.Message)
        Finally
            Try
                TutupDB() ' Jangan lupa tutup!
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Refreshes everything that depends on the chosen customer. Clearing the lookup to Nothing
    ''' leaves the address, route and receivables grid as they were.
    ''' </summary>
    Private Sub lookuppelanggan_EditValueChanged(sender As Object, e As EventArgs) Handles lookuppelanggan.EditValueChanged
        If lookuppelanggan.EditValue Is Nothing Then
            Exit Sub
        End If

        ' During loading or an internal change, the stored route must not be replaced by the
        ' customer's latest one, so only the address and receivables are refreshed here.
        If loadingData OrElse isInternalChange Then
            Try
                Dim alamat = lookuppelanggan.GetColumnValue("Alamat")
                If alamat IsNot Nothing Then
                    lblalamat.Text = alamat.ToString
                End If
            Catch
            End Try
            ' Runs outside the Try, so a database error here still reaches the user through the
            ' popup inside LoadInfoPelangganPiutang.
            LoadInfoPelangganPiutang()

            Exit Sub
        End If

        Try

            Dim alamat = lookuppelanggan.GetColumnValue("Alamat")
            If alamat IsNot Nothing Then
                lblalamat.Text = alamat.ToString
            End If
            ' Route must be refreshed before anything reads currentKodeRute for the newly chosen
            ' customer.
            LoadRuteByPelanggan()
            LoadInfoPelangganPiutang()


        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Fills the side grid with the customer's open receivables, one row per invoice month, newest
    ''' first. An empty or blank customer code clears the grid instead of querying.
    ''' </summary>
    Private Sub LoadInfoPelangganPiutang()
        If lookuppelanggan.EditValue Is Nothing Then
            GridInfoSupplier.DataSource = Nothing
            Exit Sub
        End If

        ' ===== AMBIL KODE PELANGGAN (LEBIH TAHAN BANTING) =====
        Dim kodePelanggan As String = ""

        Try
            If lookuppelanggan.EditValue IsNot Nothing Then
                kodePelanggan = lookuppelanggan.EditValue.ToString().Trim()
            End If

            ' Falls back to the KodePelanggan column of the selected row when EditValue is blank.
            If String.IsNullOrWhiteSpace(kodePelanggan) Then
                Dim v = lookuppelanggan.GetColumnValue("KodePelanggan")
                If v IsNot Nothing Then kodePelanggan = v.ToString().Trim()
            End If
        Catch
        End Try

        If String.IsNullOrWhiteSpace(kodePelanggan) Then
            GridInfoSupplier.DataSource = Nothing
            Exit Sub
        End If

        ' ===== LOAD DATA PIUTANG =====
        Try
            bukaDB()

            ' Each invoice's remainder is its total minus the sum of its non-deleted payments,
            ' floored at zero. For example, total 500,000 with payments of 200,000 leaves 300,000,
            ' while total 1,000,000 with payments of 400,000 and 700,000 gives 0 and is dropped by
            ' the sisa > 0 filter. The remaining invoices are summed per year and month, and
            ' Periode shows that month as MM-YYYY.
            Dim sql As String =
"SELECT " &
"DATE_FORMAT(MIN(x.tanggalfaktur), '%m-%Y') AS Periode, " &
"IFNULL(SUM(x.sisa),0) AS TotalPiutang " &
"FROM (" &
"   SELECT p.kodesi, p.tanggalfaktur, " &
"          GREATEST((IFNULL(p.total,0) - IFNULL(pb.total_bayar,0)), 0) AS sisa " &
"   FROM vwsiheader p " &
"   LEFT JOIN (" &
"       SELECT d.kodesi, IFNULL(SUM(IFNULL(d.bayar,0)),0) AS total_bayar " &
"       FROM trshdetail d " &
"       WHERE IFNULL(d.dlt,'0')='0' " &
"       GROUP BY d.kodesi" &
"   ) pb ON pb.kodesi = p.kodesi " &
"   WHERE p.kodepelanggan = @kodepelanggan " &
") x " &
"WHERE x.sisa > 0 " &
"GROUP BY YEAR(x.tanggalfaktur), MONTH(x.tanggalfaktur) " &
"ORDER BY YEAR(x.tanggalfaktur) DESC, MONTH(x.tanggalfaktur) DESC"

            Dim dt As New DataTable()

            Using da As New MySqlDataAdapter(sql, sqlConnection)
                da.SelectCommand.Parameters.AddWithValue("@kodepelanggan", kodePelanggan)
                da.Fill(dt)
            End Using

            GridInfoSupplier.DataSource = dt

            ' Columns are generated from the DataTable, so each is checked before use in case the
            ' query's aliases change.
            If ViewInfoSupplier.Columns.ColumnByFieldName("Periode") IsNot Nothing Then
                ViewInfoSupplier.Columns("Periode").Caption = "Periode"
            End If

            If ViewInfoSupplier.Columns.ColumnByFieldName("TotalPiutang") IsNot Nothing Then
                ViewInfoSupplier.Columns("TotalPiutang").Caption = "Total Piutang"
                ViewInfoSupplier.Columns("TotalPiutang").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                ViewInfoSupplier.Columns("TotalPiutang").DisplayFormat.FormatString = "N0"
            End If

            ' Runs after the captions are set so the widths fit the new caption text.
            ViewInfoSupplier.BestFitColumns()

        Catch ex As Exception
            GridInfoSupplier.DataSource = Nothing
            PopupHelper.Show(ex.Message)
        Finally
            Try
                TutupDB()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Prefixes TotalPiutang with "Rp. " and shows it with no decimals. The separators follow the
    ''' current culture; for example 1250000 appears as "Rp. 1,250,000" with an en-US culture. This
    ''' replaces the N0 display format set in LoadInfoPelangganPiutang.
    ''' </summary>
    Private Sub ViewInfoPelanggan_CustomColumnDisplayText(sender As Object, e As DevExpress.XtraGrid.Views.Base.CustomColumnDisplayTextEventArgs) Handles ViewInfoSupplier.CustomColumnDisplayText
        If e.Column Is Nothing Then Exit Sub
        If String.Compare(e.Column.FieldName, "TotalPiutang", True) <> 0 Then Exit Sub
        If e.Value Is Nothing OrElse IsDBNull(e.Value) Then Exit Sub
        Dim v As Decimal
        ' Values that cannot be parsed as Decimal keep their default display text.
        If Decimal.TryParse(e.Value.ToString(), v) Then
            e.DisplayText = "Rp. " & v.ToString("N0")
        End If
    End Sub

    Private Sub lookuppelanggan_Enter(sender As Object, e As EventArgs) Handles lookuppelanggan.Enter
        ' Selects the whole text on entry so typing replaces the current name and starts a fresh
        ' search.
        lookuppelanggan.SelectAll()
    End Sub

    ''' <summary>
    ''' Loads salesmen whose status is exactly 'AKTIF' into LPSalesman. A salesman without a name is
    ''' listed under his code.
    ''' </summary>
    Private Sub LoadDefaultSales()
        Try
            bukaDB()

            ' 1. AMBIL DATA SEMUA SALES AKTIF
            Dim dtSales As New DataTable()
            Dim cmd As String = "select kodesales as KodeSales, ifnull(namasales, kodesales) as NamaSales from mssales where status = 'AKTIF' order by namasales, kodesales"

            Using da As New MySqlDataAdapter(cmd, sqlConnection)
                da.Fill(dtSales)
            End Using

            ' 2. SETUP SUPAYA CARI DI NAMA & KODE
            With LPSalesman
                ' Reset Binding biar segar
                .Properties.DataSource = Nothing

                ' Bind Datanya
                .Properties.DataSource = dtSales
                .Properties.ValueMember = "KodeSales" ' Kolom Kunci (Invisible)
                .Properties.DisplayMember = "NamaSales" ' Kolom Teks (Terlihat)

                ' --- SETTINGAN PENCARIAN "PINTAR" ---

                ' 1. Kuncinya di sini! 
                ' Set ke 1 artinya: Aktifkan pencarian langsung berdasarkan Kolom ke-2 (Nama Sales).
                ' Jadi pas lu ngetik "Budi", dia gak nyasar ke kodenya, tapi langsung nyari nama Budi.
                .Properties.AutoSearchColumnIndex = 1

                ' 2. Mode Filter:
                ' BestFitMode.BestFitResizePopup: Biar popup otomatis melebar ngikutin panjang teks dropdown (biar enak dibaca).
                .Properties.BestFitMode = BestFitMode.BestFitResizePopup

                ' SearchMode.AutoSearch: Biar pas ngetik, isi list di popup langsung kesaring.
                .Properties.SearchMode = SearchMode.AutoSearch

                ' TextEditStyles.Standard: Biar orang bisa ngetik langsung (Jangan DisableTextEditor, ribet).
                .Properties.TextEditStyle = TextEditStyles.Standard

                ' 3. Nampilin Dropdown Otomatis:
                ' Biar pas user mulai ngetik, list sales langsung melorot ke bawah tanpa perlu klik panah.
                .Properties.ImmediatePopup = True

                ' Filter mode StartsWith (nyari dari awal teks)
                .Properties.PopupFilterMode = PopupFilterMode.StartsWith

                ' Auto Fit kolom
                .Properties.BestFit()

                ' Set Nilai Awal
                ' Coba set ke variabel currentKodeSales
                If Not String.IsNullOrWhiteSpace(currentKodeSales) Then
                    ' An already known salesman code takes priority over the first row, so
                    ' reloading the list keeps the earlier choice.
                    LPSalesman.EditValue = currentKodeSales
                ElseIf dtSales.Rows.Count > 0 Then
                    LPSalesman.ItemIndex = 0
                    ' Cek null safety disini juga biar aman
                    If LPSalesman.EditValue IsNot Nothing Then
                        ' Stores the defaulted code back, so later code sees the same salesman the
                        ' lookup shows.
                        currentKodeSales = LPSalesman.EditValue.ToString()
                    End If
                End If
            End With
        Catch ex As Exception
            ' A failed load leaves no salesman code.
            currentKodeSales = ""
        Finally
            Try : TutupDB() : Catch : End Try
        End Try
    End Sub

    ''' <summary>
    ''' Looks up the route (kodeperjalanan) of the customer's most recent entry in vwruteinv. The
    ''' reset to "BEBAS" comes first, so an empty customer, a customer without history, a NULL
    ''' result or an error all end with "BEBAS".
    ''' </summary>
    Private Sub LoadRuteByPelanggan()
        currentKodeRute = "BEBAS" ' Reset default
        Try
            If lookuppelanggan.EditValue Is Nothing Then Exit Sub

            bukaDB()
            ' Ambil rute terakhir (urut tanggal desc, ambil 1 teratas)
            Dim cmd As String = "select kodeperjalanan from vwruteinv where kodepelanggan = @kode order by tanggal desc limit 1"

            ' A local command is used here, so the form's shared sqlCommand and its parameters are
            ' not changed.
            Using sqlCommand As New MySqlCommand(cmd, sqlConnection)
                sqlCommand.Parameters.AddWithValue("@kode", lookuppelanggan.EditValue.ToString)

                Dim res = sqlCommand.ExecuteScalar()

                ' Jika pelanggan punya riwayat rute, pakai itu
                If res IsNot Nothing AndAlso Not IsDBNull(res) Then
                    currentKodeRute = res.ToString
                End If
            End Using
        Catch
            currentKodeRute = "BEBAS"
        Finally
            Try : TutupDB() : Catch : End Try
        End Try
    End Sub
    ''' <summary>
    ''' Computes the next edit number for the current order code: the latest jumlahedit logged for
    ''' it plus one. With no history, editan stays 0 and becomes 1; a last logged 2 gives 3.
    ''' </summary>
    Private Sub ambiledit()
        ' Nothing for a Decimal is 0, so each call starts from zero and does not carry over the
        ' previous order's count.
        editan = Nothing
        Try
            bukaDB()
            Dim cmd As String = "select jumlahedit from xyz where kodetransaksi = @kode order by tanggal desc limit 1"
            Using sqlCommand As New MySqlCommand(cmd, sqlConnection)
                sqlCommand.Parameters.AddWithValue("@kode", txtkodepo.Text)
                Dim res = sqlCommand.ExecuteScalar()
                If res IsNot Nothing AndAlso Not IsDBNull(res) Then
                    Decimal.TryParse(res.ToString, editan)
                End If
            End Using
            ' An exception before this line skips the increment, so editan keeps the value it had
            ' at that point, usually 0.
            editan += 1
        Catch
        Finally
            Try : TutupDB() : Catch : End Try
        End Try
    End Sub

    ''' <summary>
    ''' Logs a save of the current order code with the user from Form1 and an edit count of 0.
    ''' Errors are swallowed so logging never blocks the save.
    ''' </summary>
    Private Sub tambahtrhistori()
        Try
            bukaDB()
            Using sqlCommand As New MySqlCommand("insert xyz (kodepengguna, namapengguna, kodetransaksi, status, jumlahedit, tanggal) values(@kodepengguna, @namapengguna, @kodetransaksi, 'SIMPAN ORDER PENJUALAN', 0, @tanggal)", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@kodepengguna", Form1.KODE.Caption)
                sqlCommand.Parameters.AddWithValue("@namapengguna", Form1.NAMA.Caption)
                sqlCommand.Parameters.AddWithValue("@kodetransaksi", txtkodepo.Text)
                sqlCommand.Parameters.AddWithValue("@tanggal", Format(Now, "yyyy-MM-dd HH:mm:ss"))
                sqlCommand.ExecuteNonQuery()
            End Using
        Catch
        Finally
            Try : TutupDB() : Catch : End Try
        End Try
    End Sub
    ''' <summary>
    ''' Logs an edit of the current order. ambiledit runs first and opens and closes its own
    ''' connection, so editan is ready before this insert. After a save logged with 0, the edits are
    ''' logged as 1, 2 and so on.
    ''' </summary>
    Private Sub edittrhistori()
        ambiledit()
        Try
            bukaDB()
            Using sqlCommand As New MySqlCommand("insert xyz (kodepengguna, namapengguna, kodetransaksi, status, jumlahedit, tanggal) values(@kodepengguna, @namapengguna, @kodetransaksi, 'EDIT ORDER PENJUALAN', @jumlahedit, @tanggal)", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@kodepengguna", Form1.KODE.Caption)
                sqlCommand.Parameters.AddWithValue("@namapengguna", Form1.NAMA.Caption)
                sqlCommand.Parameters.AddWithValue("@kodetransaksi", txtkodepo.Text)
                sqlCommand.Parameters.AddWithValue("@jumlahedit", editan)
                sqlCommand.Parameters.AddWithValue("@tanggal", Format(Now, "yyyy-MM-dd HH:mm:ss"))
                sqlCommand.ExecuteNonQuery()
            End Using
        Catch
        Finally
            Try : TutupDB() : Catch : End Try
        End Try
    End Sub

    ''' <summary>
    ''' Returns False only when the customer has a non-zero credit limit and the current receivables
    ''' plus this order's final total go over it. With limit 5,000,000, receivables 4,000,000 and a
    ''' total of 1,200,000, the sum is 5,200,000, so the user is warned and False is returned.
    ''' </summary>
    Private Function CekLimitPiutang() As Boolean
        Try
            If lookuppelanggan.EditValue Is Nothing Then
                ' No customer selected means no check, so the caller may continue.
                Return True
            End If
            Dim limitPiutang As Decimal = 0
            Dim piutang As Decimal = 0
            Dim totalInv As Decimal = 0
            ' A total that cannot be parsed counts as 0.
            Decimal.TryParse(Convert.ToString(txttotalakhir.EditValue), totalInv)

            bukaDB()
            Using sqlCommand As New MySqlCommand("select limitpiutang, piutang from vwpelanggan where kodepelanggan = @kodepelanggan", sqlConnection)
                sqlCommand.Parameters.AddWithValue("@kodepelanggan", lookuppelanggan.EditValue.ToString)
                Using dr As MySqlDataReader = sqlCommand.ExecuteReader()
                    ' A customer missing from vwpelanggan, or a NULL limit, leaves the limit at 0.
                    If dr.HasRows AndAlso dr.Read Then
                        If dr("limitpiutang") IsNot Nothing AndAlso Not IsDBNull(dr("limitpiutang")) Then
                            limitPiutang = CDec(dr("limitpiutang"))
                        End If
                        If dr("piutang") IsNot Nothing AndAlso Not IsDBNull(dr("piutang")) Then
                            piutang = CDec(dr("piutang"))
                        End If
                    End If
                End Using
            End Using

            ' A limit of 0 is treated as unlimited.
            If limitPiutang = 0 Then
                Return True
            ElseIf (totalInv + piutang) > limitPiutang Then
                PopupHelper.Show("Jumlah piutang melebihi limit yang diberikan!")
                Return False
            Else
                Return True
            End If

        Catch
            ' Any error lets the order through rather than blocking it.
            Return True
        Finally
            Try : TutupDB() : Catch : End Try
        End Try
    End Function
    ''' <summary>
    ''' Builds the item lookup editor for the CLNamaBarang grid column from GetProduct. The cell
    ''' stores kodebarang and shows namabarang. Each call adds a new repository item to
    ''' GridControl1.
    ''' </summary>
    Private Sub PilihBarang()
        Dim lookupBarang As New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
        lookupBarang.DataSource = GetProduct()
        lookupBarang.ValueMember = "kodebarang"
        lookupBarang.DisplayMember = "namabarang"
        lookupBarang.PopupWidth = 800     '(popup ukuran kote)
        ' Creates one popup column per field of the data source. The blocks below only hide or
        ' restyle the columns that exist, so a missing field is skipped rather than throwing.
        lookupBarang.PopulateColumns()
        If lookupBarang.Columns("kodelokasi") IsNot Nothing Then lookupBarang.Columns("kodelokasi").Visible = False
        If lookupBarang.Columns("hb") IsNot Nothing Then lookupBarang.Columns("hb").Visible = False
        If lookupBarang.Columns("KodeBarang") IsNot Nothing Then lookupBarang.Columns("KodeBarang").Visible = False
        If lookupBarang.Columns("NamaBarang") IsNot Nothing Then lookupBarang.Columns("NamaBarang").Visible = False
        If lookupBarang.Columns("kodebarang") IsNot Nothing Then
            lookupBarang.Columns("kodebarang").Caption = "Kode Barang"
            lookupBarang.Columns("kodebarang").Width = 130
        End If
        If lookupBarang.Columns("namabarang") IsNot Nothing Then
            lookupBarang.Columns("namabarang").Caption = "Nama Barang"
            lookupBarang.Columns("namabarang").Width = 320
        End If
        If lookupBarang.Columns("sisastock") IsNot Nothing Then
            lookupBarang.Columns("sisastock").Caption = "Qty"
            lookupBarang.Columns("sisastock").Width = 80
            lookupBarang.Columns("sisastock").FormatType = DevExpress.Utils.FormatType.Numeric
            lookupBarang.Columns("sisastock").FormatString = "N0"
        End If
        If lookupBarang.Columns("satuan") IsNot Nothing Then
            lookupBarang.Columns("satuan").Caption = "Satuan"
            lookupBarang.Columns("satuan").Width = 70
        End If
        If lookupBarang.Columns("hj") IsNot Nothing Then
            lookupBarang.Columns("hj").Caption = "Harga"
            lookupBarang.Columns("hj").Width = 100
            lookupBarang.Columns("hj").FormatType = DevExpress.Utils.FormatType.Numeric
            lookupBarang.Columns("hj").FormatString = "N0"
        End If
        If lookupBarang.Columns("ppn") IsNot Nothing Then
            lookupBarang.Columns("ppn").Caption = "PPN"
            lookupBarang.Columns("ppn").Width = 50
        End If
        lookupBarang.AppearanceDropDown.Options.UseTextOptions = True
        lookupBarang.AppearanceDropDown.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        ' Numeric N2 formatting with right alignment is applied to the editor's display and
        ' drop-down appearance as a whole, not per column.
        lookupBarang.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        lookupBarang.DisplayFormat.FormatString = "N2"
        lookupBarang.SearchMode = DevExpress.XtraEditors.Controls.SearchMode.AutoSearch ' bagian search mode kalo search berulang disini urut
        lookupBarang.NullText = ""
        GridControl1.RepositoryItems.Add(lookupBarang)
        CLNamaBarang.ColumnEdit = lookupBarang

    End Sub
    ''' <summary>
    ''' Unit editor for the CLSatuan column. Value and display both use Satuan, so the cell stores
    ''' the unit text itself.
    ''' </summary>
    Private Sub PilihanSatuan()
        Dim listkode As New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
        listkode.ValueMember = "Satuan"
        listkode.DisplayMember = "Satuan"
        listkode.NullText = ""
        listkode.BestFit()
        listkode.SearchMode = DevExpress.XtraEditors.Controls.SearchMode.AutoSearch
        GridControl1.RepositoryItems.Add(listkode)
        CLSatuan.ColumnEdit = listkode
    End Sub
    ''' <summary>
    ''' Location editor for the CLLokasi column, filled from GetLocation's KodeLokasi and Lokasi
    ''' fields. AutoComplete fills the matching text into the editor as the user types, unlike the
    ''' AutoSearch used by the other lookups.
    ''' </summary>
    Private Sub PilihanLokasi()
        Dim listkode As New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
        listkode.DataSource = GetLokasi()
        listkode.ValueMember = "KodeLokasi"
        listkode.DisplayMember = "Lokasi"
        listkode.NullText = ""
        listkode.BestFit()
        listkode.SearchMode = DevExpress.XtraEditors.Controls.SearchMode.AutoComplete
        GridControl1.RepositoryItems.Add(listkode)
        CLLokasi.ColumnEdit = listkode
    End Sub
End Class
