' Helpers for a form that edits one payment record (code in TextEdit1, stored in trphheader) and
' the return records (trprheader) it consumes. They set up the grid's editors and backing table,
' fill the supplier, account and invoice lookups, and generate the next payment code. Several
' methods first query information_schema so their SQL uses only the trprheader columns that
' actually exist. All database work goes through the shared sqlConnection via bukaDB/TutupDB. The
' schema probes close the connection only if they opened it, and UpdateStatusReturTerpakai leaves
' it alone when it is given the save's transaction.
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports MySql.Data.MySqlClient
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid
Imports DevExpress.Utils
Imports DevExpress.Data

Partial Public Class FPembayaranHutangEdit2
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Hands this form's own grid and column to the shared overload, so other forms can apply the
    ''' same whole-number editor to their grids.
    ''' </summary>
    Private Sub ConfigureNominalBayarEditor()
        ConfigureNominalBayarEditor(GridControl1, colNominalBayar)
    End Sub

    ''' <summary>
    ''' Returns without doing anything if either argument is Nothing. Each call creates and
    ''' registers a new repository item, so the column always ends up with the most recent one.
    ''' </summary>
    Friend Shared Sub ConfigureNominalBayarEditor(GridControl1 As GridControl, colNominalBayar As GridColumn)
        If colNominalBayar Is Nothing OrElse GridControl1 Is Nothing Then Return

        ' With IsFloatValue False the spin buttons step in whole units and the editor rejects
        ' fractional input.
        Dim riSpinNoDecimal As New RepositoryItemSpinEdit() With {
            .IsFloatValue = False
        }

        ' Tampilkan angka bulat tanpa desimal
        riSpinNoDecimal.Mask.EditMask = "n0"
        ' The "n0" mask is also used as the display format, so the cell looks the same while
        ' editing as it does outside the editor: no decimals, with the current culture's group
        ' separators.
        riSpinNoDecimal.Mask.UseMaskAsDisplayFormat = True

        ' Tanpa batas nilai
        riSpinNoDecimal.MaxValue = Decimal.MaxValue
        ' Setting the minimum to Decimal.MinValue means negative amounts are accepted as well as
        ' positive ones.
        riSpinNoDecimal.MinValue = Decimal.MinValue

        ' Tampilkan 0 saat nilai kosong
        riSpinNoDecimal.NullText = "0"

        ' Registering the item in the grid's RepositoryItems lets the grid manage it alongside its
        ' other editors.
        GridControl1.RepositoryItems.Add(riSpinNoDecimal)
        colNominalBayar.ColumnEdit = riSpinNoDecimal
        ' The column's own DisplayFormat applies when the cell is not being edited, so the N0
        ' format covers both display modes.
        colNominalBayar.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        colNominalBayar.DisplayFormat.FormatString = "N0"
    End Sub
    ''' <summary>
    ''' Picks which trprheader column refers to the payment. The ORDER BY ranks kodeph as 0 and
    ''' kodepi as 1, so when both exist kodeph is returned. If neither exists, or the query fails,
    ''' the default "kodepi" is kept because errors are swallowed. The connection is used as-is and
    ''' is never opened here.
    ''' </summary>
    Private Function GetKolomReferensiReturPembelian() As String
        Dim namaKolom As String = "kodepi"
        Try
            Using sqlCmd As New MySqlCommand("SELECT column_name FROM information_schema.columns WHERE table_schema = DATABASE() AND table_name = 'trprheader' AND column_name IN ('kodeph','kodepi') ORDER BY CASE column_name WHEN 'kodeph' THEN 0 ELSE 1 END LIMIT 1", Koneksi.sqlConnection)
                Dim hasil As Object = sqlCmd.ExecuteScalar()
                If hasil IsNot Nothing AndAlso Not IsDBNull(hasil) Then
                    namaKolom = Convert.ToString(hasil)
                End If
            End Using
        Catch
        End Try

        Return namaKolom
    End Function

    ''' <summary>
    ''' Tells whether a column exists in trprheader. It opens the shared connection only when it is
    ''' not already open and closes it only in that case, so callers holding an open connection or a
    ''' transaction keep it. Any error gives False.
    ''' </summary>
    Private Function HasKolomTrprheader(namaKolom As String) As Boolean
        Dim terbukaSementara As Boolean = False

        Try
            If sqlConnection Is Nothing OrElse sqlConnection.State <> ConnectionState.Open Then
                bukaDB()
                terbukaSementara = True
            End If

            Using cmd As New MySqlCommand("SELECT COUNT(*) FROM information_schema.columns WHERE table_schema = DATABASE() AND table_name = 'trprheader' AND column_name = @kolom", sqlConnection)
                cmd.Parameters.AddWithValue("@kolom", namaKolom)
                Dim hasil As Object = cmd.ExecuteScalar()
                ' An empty or NULL count is treated as "column absent".
                If hasil Is Nothing OrElse IsDBNull(hasil) Then Return False
                Return Convert.ToInt32(hasil) > 0
            End Using
        Catch
            Return False
        Finally
            If terbukaSementara Then
                Try
                    TutupDB()
                Catch
                End Try
            End If
        End Try
    End Function
    ''' <summary>
    ''' Shared version of HasKolomTrprheader for any table, with the same rule: open the connection
    ''' temporarily only if needed, and return False on any error.
    ''' </summary>
    Friend Shared Function HasKolomTable(tableName As String, namaKolom As String) As Boolean
        Dim terbukaSementara As Boolean = False

        Try
            If sqlConnection Is Nothing OrElse sqlConnection.State <> ConnectionState.Open Then
                bukaDB()
                terbukaSementara = True
            End If

            ' The table name can be a parameter because it is compared as a value in
            ' information_schema, not used as an identifier.
            Using cmd As New MySqlCommand("SELECT COUNT(*) FROM information_schema.columns WHERE table_schema = DATABASE() AND table_name = @table AND column_name = @kolom", sqlConnection)
                cmd.Parameters.AddWithValue("@table", tableName)
                cmd.Parameters.AddWithValue("@kolom", namaKolom)
                Dim hasil As Object = cmd.ExecuteScalar()
                If hasil Is Nothing OrElse IsDBNull(hasil) Then Return False
                Return Convert.ToInt32(hasil) > 0
            End Using
        Catch
            Return False
        Finally
            If terbukaSementara Then
                Try
                    TutupDB()
                Catch
                End Try
            End If
        End Try
    End Function
    ''' <summary>
    ''' Builds a SQL predicate joining a return row (aliasRetur) to ekspresiKodePi, which is pasted
    ''' in verbatim and so must already be valid SQL. Example: alias "r" and expression "h.kodeph"
    ''' with both columns present give "(r.kodeph = h.kodeph OR r.kodepi = h.kodeph)". If neither
    ''' column exists it still falls back to kodepi. Each call runs two schema queries.
    ''' </summary>
    Private Function GetKondisiRelasiRetur(aliasRetur As String, ekspresiKodePi As String) As String
        Dim punyaKodePh As Boolean = HasKolomTrprheader("kodeph")
        Dim punyaKodePi As Boolean = HasKolomTrprheader("kodepi")

        If punyaKodePh AndAlso punyaKodePi Then
            Return "(" & aliasRetur & ".kodeph = " & ekspresiKodePi & " OR " & aliasRetur & ".kodepi = " & ekspresiKodePi & ")"
        ElseIf punyaKodePh Then
            Return aliasRetur & ".kodeph = " & ekspresiKodePi
        End If

        Return aliasRetur & ".kodepi = " & ekspresiKodePi
    End Function

    ''' <summary>
    ''' A row counts as a return if its Status is "RETUR" (trimmed, any case) or its Kode starts
    ''' with "PR". Negative handles, such as group rows or the new-item row, are never returns, and
    ''' an empty cell converts to "" and fails both tests.
    ''' </summary>
    Private Function IsReturRow(rowHandle As Integer) As Boolean
        If rowHandle < 0 Then Return False

        Dim statusValue As String = Convert.ToString(GridView1.GetRowCellValue(rowHandle, colStatus)).Trim().ToUpperInvariant()
        If statusValue = "RETUR" Then Return True

        Dim kodeValue As String = Convert.ToString(GridView1.GetRowCellValue(rowHandle, colKode)).Trim().ToUpperInvariant()
        Return kodeValue.StartsWith("PR")
    End Function
    ''' <summary>
    ''' Order matters. First every return linked to this payment goes back to KREDIT, then the
    ''' returns still in the grid are marked LUNAS and linked again. This releases returns that were
    ''' removed from the grid. Each SET part is added only if its column exists. Given the save's
    ''' transaction, it runs inside it and errors go up.
    ''' </summary>
    Private Sub UpdateStatusReturTerpakai(Optional trans As MySqlTransaction = Nothing)
        ' These probes run before this method opens anything, so each one opens and closes its own
        ' connection unless one is already open, for example under the save's transaction.
        Dim punyaStatus As Boolean = HasKolomTrprheader("status")
        Dim punyaKodePh As Boolean = HasKolomTrprheader("kodeph")
        Dim punyaTanggalEdit As Boolean = HasKolomTrprheader("tanggaledit")

        Dim setDefault As String = ""
        ' The SET list includes only the columns that exist. For example, with status and kodeph
        ' present but no tanggaledit it becomes "status='LUNAS', kodeph=@kodeph".
        If punyaStatus Then setDefault = "status='LUNAS'"
        If punyaKodePh Then
            If setDefault <> "" Then setDefault &= ", "
            setDefault &= "kodeph=@kodeph"
        End If
        If punyaTanggalEdit Then
            If setDefault <> "" Then setDefault &= ", "
            setDefault &= "tanggaledit=NOW()"
        End If

        ' Without any of the three columns there is nothing to mark, so the KREDIT reset is
        ' skipped as well.
        If setDefault = "" Then Exit Sub

        Try
            ' Inside the save's transaction the connection is already open and must stay so.
            If trans Is Nothing Then bukaDB()
            ' The reset finds its rows by kodeph, so it runs only when both status and kodeph
            ' exist.
            If punyaStatus AndAlso punyaKodePh Then
                Dim sqlHutang As String = "update trprheader set status='KREDIT'"
                If punyaTanggalEdit Then sqlHutang &= ", tanggaledit=NOW()"
                sqlHutang &= " where kodeph=@kodeph"

                Using cmdHutang As New MySqlCommand(sqlHutang, sqlConnection, trans)
                    cmdHutang.Parameters.AddWithValue("@kodeph", TextEdit1.Text)
                    cmdHutang.ExecuteNonQuery()
                End Using
            End If
            ' DataRowCount excludes the new-item row, so handles 0 to n-1 are exactly the data
            ' rows.
            For i As Integer = 0 To GridView1.DataRowCount - 1
                If Not IsReturRow(i) Then Continue For

                Dim kodePr As String = Convert.ToString(GridView1.GetRowCellValue(i, colKode)).Trim()
                ' A row flagged RETUR by status alone, without a "PR" code, is skipped, because
                ' trprheader rows are matched on kodepr.
                If kodePr = "" OrElse Not kodePr.StartsWith("PR", StringComparison.OrdinalIgnoreCase) Then Continue For
                Dim sql As String = "update trprheader set " & setDefault & " where kodepr=@kodepr"

                Using cmd As New MySqlCommand(sql, sqlConnection, trans)
                    cmd.Parameters.AddWithValue("@kodepr", kodePr)
                    ' @kodeph is bound only when the SET list actually references it.
                    If punyaKodePh Then
                        cmd.Parameters.AddWithValue("@kodeph", TextEdit1.Text)
                    End If
                    cmd.ExecuteNonQuery()
                End Using
            Next
        Catch ex As Exception
            ' Inside a transaction the error is rethrown so the caller can roll back. Without one
            ' the user just sees the message.
            If trans IsNot Nothing Then Throw
            PopupHelper.Show(ex.Message)
        Finally
            ' Without a transaction the connection this method opened is closed even after an
            ' error.
            If trans Is Nothing Then TutupDB()
        End Try
    End Sub

    ''' <summary>
    ''' Checks whether the payment code exists and is not soft-deleted, counting a NULL dlt as '0'.
    ''' A blank code returns False without a query, and errors also give False. Unlike the schema
    ''' probes, it opens and closes the shared connection unconditionally.
    ''' </summary>
    Private Function IsPembayaranHutangTersimpan(kodePh As String) As Boolean
        If String.IsNullOrWhiteSpace(kodePh) Then Return False

        Try
            bukaDB()
            Using cmd As New MySqlCommand("select count(*) from trphheader where kodeph=@kodeph and IFNULL(dlt,'0')='0'", sqlConnection)
                cmd.Parameters.AddWithValue("@kodeph", kodePh)
                Return Convert.ToInt32(cmd.ExecuteScalar()) > 0
            End Using
        Catch
            Return False
        Finally
            TutupDB()
        End Try
    End Function
    ''' <summary>
    ''' Loads the journal lines of one payment from vwakunjurnalbfexport. It drops lines where both
    ''' SALDOD and SALDOK are zero, and lists lines with a nonzero SALDOD first, then sorts by
    ''' kodeakun. There is no Catch, so query errors reach the caller after the connection is
    ''' closed.
    ''' </summary>
    Private Function LoadJurnalPembayaranByKode(kodePh As String) As DataTable
        Dim dt As New DataTable()

        Try
            bukaDB()
            Dim sql As String =
          "select kodeakun, namaakun, judul, subjudul, normal, SALDOD, SALDOK " &
          "from vwakunjurnalbfexport " &
          "where kodeph=@kodeph " &
          "and not (ifnull(SALDOD,0)=0 and ifnull(SALDOK,0)=0) " &
          "order by case when ifnull(SALDOD,0)<>0 then 0 else 1 end, kodeakun"

            Using da As New MySqlDataAdapter(sql, sqlConnection)
                da.SelectCommand.Parameters.AddWithValue("@kodeph", kodePh)
                da.Fill(dt)
            End Using
        Finally
            TutupDB()
        End Try

        Return dt
    End Function
    ''' <summary>
    ''' Returns how much of a return is still available: ABS(total) minus what other payments have
    ''' already used, never below 0. Usage from the payment in TextEdit1 is excluded, so amounts
    ''' already applied in this edit count as available again. Example: total -500000 with 200000
    ''' used elsewhere gives 300000. If no row is found or an error occurs, the result is 0.
    ''' </summary>
    Private Function GetReturNominalSaatEdit(kodePr As String) As Decimal
        If String.IsNullOrWhiteSpace(kodePr) Then Return 0D

        Try
            bukaDB()
            Dim sql As String =
                "select GREATEST((ABS(IFNULL(h.total,0)) - IFNULL(u.total_pakai,0)),0) as nominalretur " &
                "from trprheader h " &
                "left join (" &
                "select kodepi, sum(abs(ifnull(returan,0))) as total_pakai " &
                "from trphdetail " &
                "where ifnull(dlt,'0')='0' and kodeph<>@kodeph " &
                "and (upper(ifnull(status,''))='RETUR' or left(ifnull(kodepi,''),2)='PR') " &
                "group by kodepi) u on u.kodepi=h.kodepr " &
                "where upper(trim(h.kodepr))=@kodepr and ifnull(h.dlt,'0')='0' limit 1"

            Using cmd As New MySqlCommand(sql, sqlConnection)
                cmd.Parameters.AddWithValue("@kodeph", TextEdit1.Text)
                ' The code is trimmed and upper-cased here, and the SQL applies upper(trim()) to
                ' kodepr, so the match ignores case and padding on both sides.
                cmd.Parameters.AddWithValue("@kodepr", kodePr.Trim().ToUpperInvariant())
                Dim hasil As Object = cmd.ExecuteScalar()
                If hasil Is Nothing OrElse IsDBNull(hasil) Then Return 0D
                Return Convert.ToDecimal(hasil)
            End Using
        Catch
            Return 0D
        Finally
            TutupDB()
        End Try
    End Function

    ''' <summary>
    ''' Shows the journal table in a modal, read-only grid whose columns are generated from the
    ''' DataTable. SALDOD and SALDOK, when present, get two-decimal formatting and footer sums. The
    ''' form is disposed once the dialog closes.
    ''' </summary>
    Private Sub ShowJurnalPembayaran(kodePh As String, dt As DataTable)
        Dim frm As New XtraForm With {
        .Text = "Jurnal Transaksi - " & kodePh,
        .StartPosition = FormStartPosition.CenterParent,
        .Size = New Size(980, 560)
    }

        Dim gridJurnal As New GridControl()
        Dim view As New GridView()

        gridJurnal.Dock = DockStyle.Fill
        gridJurnal.MainView = view
        gridJurnal.ViewCollection.Add(view)
        gridJurnal.DataSource = dt
        ' PopulateColumns builds columns from the current DataSource, so the table must be
        ' assigned first.
        view.PopulateColumns()

        view.OptionsView.ShowGroupPanel = False
        view.OptionsBehavior.Editable = False
        view.BestFitColumns()

        If view.Columns("SALDOD") IsNot Nothing Then
            view.Columns("SALDOD").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            view.Columns("SALDOD").DisplayFormat.FormatString = "N2"
            view.Columns("SALDOD").Summary.Add(DevExpress.Data.SummaryItemType.Sum, "SALDOD", "{0:n2}")
        End If
        If view.Columns("SALDOK") IsNot Nothing Then
            view.Columns("SALDOK").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            view.Columns("SALDOK").DisplayFormat.FormatString = "N2"
            view.Columns("SALDOK").Summary.Add(DevExpress.Data.SummaryItemType.Sum, "SALDOK", "{0:n2}")
        End If

        view.OptionsView.ShowFooter = True
        frm.Controls.Add(gridJurnal)
        frm.ShowDialog(Me)
        frm.Dispose()
    End Sub
    ''' <summary>
    ''' Generates the next payment code: an 8-character prefix of "PH", two-digit year, two-digit
    ''' month and the last two characters of Form1.DIVISI.Caption, followed by a 6-digit sequence.
    ''' Matching codes are read in ascending order of their last six characters, and the loop keeps
    ''' the last one, which is the highest. Example: a highest code of PHyyMMAB000041 gives 41+1=42,
    ''' which is padded to PHyyMMAB000042.
    ''' </summary>
    Sub kodeotomatis()
        Dim bulan As String = Format(Now, "MM")
        Dim tahun As String = Format(Now, "yy")

        Try
            bukaDB()
            sqlCommand.Connection = sqlConnection
            sqlCommand.CommandType = CommandType.Text
            sqlCommand.CommandText = "Select * from trphheader where left(kodeph, 8)= @prefix order by right(kodeph, 6) asc"
            sqlCommand.Parameters.Clear()
            sqlCommand.Parameters.AddWithValue("@prefix", "PH" & tahun & bulan & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2))
            sqlReader = sqlCommand.ExecuteReader
            If sqlReader.HasRows Then
                Do While sqlReader.Read
                    TextEdit1.Text = sqlReader.Item("kodeph")
                Loop

                ' Val of the last six characters plus one. Past 999999 the number has seven
                ' digits, matches none of the branches below, and stays in TextEdit1 as a bare
                ' number.
                TextEdit1.Text = Val(Microsoft.VisualBasic.Right(TextEdit1.Text, 6)) + 1

                If Len(TextEdit1.Text) = 1 Then
                    TextEdit1.Text = "PH" & tahun & bulan & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) & "00000" & TextEdit1.Text & ""
                ElseIf Len(TextEdit1.Text) = 2 Then
                    TextEdit1.Text = "PH" & tahun & bulan & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) & "0000" & TextEdit1.Text & ""
                ElseIf Len(TextEdit1.Text) = 3 Then
                    TextEdit1.Text = "PH" & tahun & bulan & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) & "000" & TextEdit1.Text & ""
                ElseIf Len(TextEdit1.Text) = 4 Then
                    TextEdit1.Text = "PH" & tahun & bulan & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) & "00" & TextEdit1.Text & ""
                ElseIf Len(TextEdit1.Text) = 5 Then
                    TextEdit1.Text = "PH" & tahun & bulan & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) & "0" & TextEdit1.Text & ""
                ElseIf Len(TextEdit1.Text) = 6 Then
                    TextEdit1.Text = "PH" & tahun & bulan & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) & TextEdit1.Text & ""
                End If
            Else
                ' No code exists yet for this prefix, so the sequence starts at 000001.
                TextEdit1.Text = "PH" & tahun & bulan & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2) & "000001"
            End If
            TutupDB()
        Catch ex As Exception
            PopupHelper.Show(ex.Message)
            TutupDB()
        End Try

    End Sub

    ''' <summary>
    ''' Sets the lookup to the data-source value whose value member matches kodeAkun, ignoring case
    ''' and padding. It assigns the stored object itself, so the type matches the source. Both a
    ''' DataTable and a DataView source are handled, and an empty ValueMember falls back to the
    ''' first column.
    ''' </summary>
    Private Sub SetLookupAkunValue(lookup As LookUpEdit, kodeAkun As String)
        If lookup Is Nothing OrElse String.IsNullOrWhiteSpace(kodeAkun) Then Exit Sub

        Dim akunDicari As String = kodeAkun.Trim()
        Dim dataSourceLookup As Object = lookup.Properties.DataSource
        Dim dt As DataTable = TryCast(dataSourceLookup, DataTable)

        If dt Is Nothing Then
            Dim dv As DataView = TryCast(dataSourceLookup, DataView)
            If dv IsNot Nothing Then
                dt = dv.Table
            End If
        End If

        Dim valueMemberLookup As String = lookup.Properties.ValueMember
        If String.IsNullOrWhiteSpace(valueMemberLookup) AndAlso dt IsNot Nothing AndAlso dt.Columns.Count > 0 Then
            valueMemberLookup = dt.Columns(0).ColumnName
        End If

        If dt IsNot Nothing AndAlso Not String.IsNullOrWhiteSpace(valueMemberLookup) AndAlso dt.Columns.Contains(valueMemberLookup) Then
            For Each row As DataRow In dt.Rows
                If Convert.ToString(row(valueMemberLookup)).Trim().Equals(akunDicari, StringComparison.OrdinalIgnoreCase) Then
                    lookup.EditValue = row(valueMemberLookup)
                    Exit Sub
                End If
            Next
        End If

        ' Fallback bila kode tidak ditemukan di sumber lookup.
        lookup.EditValue = kodeAkun
    End Sub


    ''' <summary>
    ''' Loads suppliers that are not deleted and are active (a NULL aktif counts as AKTIF), sorted
    ''' by name. It binds them to SearchLookUpEdit1 with the code as value and the name as display,
    ''' and preselects the first supplier. An empty result leaves the value unchanged.
    ''' </summary>
    Sub isisupplier()
        Dim dt As New DataTable
        Try
            bukaDB()
            ds = New DataSet
            tabel = "select kodesupplier as KodeSupplier, namasupplier as NamaSupplier, alamat as Alamat from mssupplier where IFNULL(DLT,'0')='0' and UPPER(TRIM(IFNULL(aktif,'AKTIF')))='AKTIF' order by namasupplier Asc"

            Using da As New MySqlDataAdapter(tabel, sqlConnection)
                da.Fill(dt)
            End Using
            With SearchLookUpEdit1
                ' The previous binding is cleared before the new table is assigned.
                .Properties.DataSource = Nothing
                .Properties.DataSource = dt
                .Properties.ValueMember = dt.Columns(0).ColumnName
                .Properties.DisplayMember = dt.Columns(1).ColumnName
                .Properties.TextEditStyle = TextEditStyles.Standard
                .Properties.ImmediatePopup = True
            End With
            If dt.Rows.Count > 0 Then
                SearchLookUpEdit1.EditValue = dt.Rows(0).Item(0)
            End If
            TutupDB()
        Catch ex As Exception
            PopupHelper.Show(ex.Message)
            TutupDB()
        End Try
    End Sub

    ''' <summary>
    ''' Selecting all text on entry means typing replaces the current supplier text instead of
    ''' appending to it.
    ''' </summary>
    Private Sub SearchLookUpEdit1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles SearchLookUpEdit1.Enter
        SearchLookUpEdit1.SelectAll()
    End Sub
    ''' <summary>
    ''' Both account lookups are bound to the same DataTable of accounts and search on the name
    ''' column (index 1).
    ''' </summary>
    Sub isiakun()
        Dim dt As New DataTable
        Try
            bukaDB()
            ds = New DataSet
            tabel = "select kodeakun as KodeAkun, namaakun as NamaAkun from msakun order by kodeakun asc"

            Using da As New MySqlDataAdapter(tabel, sqlConnection)
                da.Fill(dt)
            End Using
            With LookUpEdit1
                .Properties.DataSource = Nothing
                .Properties.DataSource = dt
                .Properties.ValueMember = dt.Columns(0).ColumnName
                .Properties.DisplayMember = dt.Columns(1).ColumnName
                .Properties.AutoSearchColumnIndex = 1
                .Properties.BestFitMode = BestFitMode.BestFitResizePopup
                .Properties.BestFit()
            End With

            With LookUpEdit2
                .Properties.DataSource = Nothing
                .Properties.DataSource = dt
                .Properties.ValueMember = dt.Columns(0).ColumnName
                .Properties.DisplayMember = dt.Columns(1).ColumnName
                .Properties.AutoSearchColumnIndex = 1
                .Properties.BestFitMode = BestFitMode.BestFitResizePopup
                .Properties.BestFit()
            End With

            TutupDB()
        Catch ex As Exception
            PopupHelper.Show(ex.Message)
            TutupDB()
        End Try
    End Sub

    ''' <summary>
    ''' Gives the grid's Kode column a lookup of invoices from getPembelian, whose table must
    ''' provide Kode, KodeAsli, TanggalFaktur and Total. Typing autocompletes and filters the popup
    ''' by substring. Each call registers a new repository item.
    ''' </summary>
    Sub pilihnota()
        Dim nota As New RepositoryItemLookUpEdit
        nota.DataSource = getPembelian()
        nota.ValueMember = "Kode"
        nota.DisplayMember = "Kode"
        nota.Columns.Clear()
        nota.Columns.Add(New LookUpColumnInfo("Kode", "Kode", 150))
        nota.Columns.Add(New LookUpColumnInfo("KodeAsli", "Kode Asli", 180))
        nota.Columns.Add(New LookUpColumnInfo("TanggalFaktur", "TanggalFaktur", 110))
        ' Total is shown as a whole number aligned to the right.
        nota.Columns.Add(New LookUpColumnInfo("Total", "Total", 120, FormatType.Numeric, "n0", True, DevExpress.Utils.HorzAlignment.Far))


        nota.SearchMode = SearchMode.AutoComplete
        nota.PopupFilterMode = PopupFilterMode.Contains
        nota.TextEditStyle = TextEditStyles.Standard
        nota.BestFitMode = BestFitMode.BestFitResizePopup
        nota.BestFit()
        ' An empty NullText makes unfilled cells blank instead of showing a placeholder.
        nota.NullText = ""
        GridControl1.RepositoryItems.Add(nota)
        colKode.ColumnEdit = nota
    End Sub

    ''' <summary>
    ''' Column set for the payment grid rows. The money columns are Decimal and TanggalFaktur is
    ''' Date, so sorting, the spin editor and numeric formats work on typed values.
    ''' </summary>
    Private Function CreatePembayaranHutangTable() As DataTable
        Dim dt As New DataTable()
        dt.Columns.Add("Kode", GetType(String))
        dt.Columns.Add("KodeAsli", GetType(String))
        dt.Columns.Add("TanggalFaktur", GetType(Date))
        dt.Columns.Add("Supplier", GetType(String))
        dt.Columns.Add("TotalBayar", GetType(Decimal))
        dt.Columns.Add("Bayar", GetType(Decimal))
        dt.Columns.Add("NominalBayar", GetType(Decimal))
        dt.Columns.Add("KodeAkun", GetType(String))
        dt.Columns.Add("KodeAkunBayar", GetType(String))
        dt.Columns.Add("Status", GetType(String))
        Return dt
    End Function

    ''' <summary>
    ''' Replaces the grid source only when it is not already a DataTable, for example Nothing or a
    ''' DataView, so rows already bound as a DataTable are kept. Header captions are reapplied after
    ''' the new binding.
    ''' </summary>
    Private Sub EnsureGridDataSourceTable()
        If TypeOf GridControl1.DataSource Is DataTable Then Return

        GridControl1.DataSource = CreatePembayaranHutangTable()
        ApplyGridHeaderCaps(GridView1)
    End Sub

End Class
