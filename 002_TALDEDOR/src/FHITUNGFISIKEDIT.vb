Imports MySql.Data.MySqlClient

''' <summary>
''' Edit screen for one physical count (trhitungfisikheader/detail). Each line holds the counted
''' difference (selisih = counted qty - stock at the count date) in the chosen unit; SIMPAN writes
''' header and lines and posts the FIFO adjustment through RePostFifoHitungFisik.
''' </summary>
Public Class FHITUNGFISIKEDIT
    ''' <summary>
    ''' Holds "NEW" or "EDIT". The Load handler reads it to choose between loading the code in
    ''' txtkodepo and numbering a new count.
    ''' </summary>
    Public statushitungfisik As String
    ''' <summary>
    ''' Backs the grid. list_view rebuilds it, so every load or new count starts with an empty line
    ''' set.
    ''' </summary>
    Dim detailTable As DataTable
    ''' <summary>
    ''' Base units per chosen unit for the line being entered. cbosatuan_TextChanged sets it and
    ''' isitabel reads it.
    ''' </summary>
    Dim konversi As Decimal

    ''' <summary>
    ''' Before the form's handle exists, only the fields are reset and the Load handler does the
    ''' numbering and the empty table. On a form that is already shown, both happen at once.
    ''' </summary>
    Public Sub BukaBaru()
        statushitungfisik = "NEW"
        txtkodepo.Text = ""
        txtketerangan.Text = ""
        dttanggal.Value = Now
        If Me.IsHandleCreated Then
            kodeotomatis()
            list_view()
        End If
    End Sub

    ''' <summary>
    ''' This uses the same split as BukaBaru. On a shown form the lines load now; otherwise the Load
    ''' handler loads them, because the status is EDIT and the code is set.
    ''' </summary>
    Public Sub BukaEdit(kodeHf As String)
        statushitungfisik = "EDIT"
        txtkodepo.Text = kodeHf
        If Me.IsHandleCreated Then
            data_record()
        End If
    End Sub

    ''' <summary>
    ''' Re-posts the FIFO layers, consumption and movements of one count. The logic is
    ''' Form1.RebuildSingleHitungFisik; it throws when a layer of this count is already consumed,
    ''' which FLISTHITUNGFISIK answers with the repair of the dependent documents.
    ''' </summary>
    Public Sub RePostFifoHitungFisik(kodeHf As String)
        ' A blank user caption is recorded as SYSTEM.
        Dim usr As String = If(String.IsNullOrWhiteSpace(Form1.KODE.Caption), "SYSTEM", Form1.KODE.Caption.Trim())
        ' This uses its own connection rather than the shared one. It therefore runs after the
        ' save's connection is closed and outside the save's transaction.
        Using conn As New MySqlConnection(konek)
            conn.Open()
            Form1.RebuildSingleHitungFisik(conn, kodeHf, usr)
        End Using
    End Sub

    ''' <summary>
    ''' "HF" + yy + MM + the last two characters of the division caption + a six-digit sequence.
    ''' </summary>
    Sub kodeotomatis()
        ' The prefix is always eight characters (two plus two plus two plus two), which is why the
        ' query compares left(kodehf, 8).
        Dim awalan As String = "HF" & Format(Now, "yy") & Format(Now, "MM") & Microsoft.VisualBasic.Right(Form1.DIVISI.Caption, 2)
        Try
            Call bukaDB()
            ' Taking max over the six-character suffix as text gives the numeric maximum, because
            ' every suffix is zero-padded to six digits.
            Using cmd As New MySqlCommand("select max(right(kodehf, 6)) from trhitungfisikheader where left(kodehf, 8) = @awalan", sqlConnection)
                cmd.Parameters.AddWithValue("@awalan", awalan)
                Dim terakhir = cmd.ExecuteScalar()
                Dim urut As Integer = 1
                ' When no code with this prefix exists yet, the sequence starts at 1. Otherwise,
                ' for example, a highest suffix of "000041" gives Val 41 and the new code ends in
                ' "000042".
                If terakhir IsNot Nothing AndAlso Not IsDBNull(terakhir) Then urut = CInt(Val(terakhir)) + 1
                txtkodepo.Text = awalan & urut.ToString("000000")
            End Using
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            ' A failing close is ignored so that it cannot replace the message of the real
            ' failure.
            Try
                Call TutupDB()
            Catch
            End Try
        End Try
    End Sub

    Sub list_view()
        ' The column names match the aliases of data_record's detail query, so da.Fill puts loaded
        ' lines into these same columns.
        detailTable = New DataTable()
        detailTable.Columns.Add("kodebarang", GetType(String))
        detailTable.Columns.Add("namabarang", GetType(String))
        detailTable.Columns.Add("kodelokasi", GetType(String))
        detailTable.Columns.Add("satuan", GetType(String))
        detailTable.Columns.Add("konversi", GetType(Decimal))
        detailTable.Columns.Add("stocksistem", GetType(Decimal))
        detailTable.Columns.Add("qtyfisik", GetType(Decimal))
        detailTable.Columns.Add("selisih", GetType(Decimal))
        detailTable.Columns.Add("harga", GetType(Decimal))
        detailTable.Columns.Add("total", GetType(Decimal))
        BindDetail()
    End Sub

    Private Sub BindDetail()
        GridControl1.DataSource = detailTable
        ' Every column is read-only. A line is changed by double-clicking it back into the entry
        ' boxes.
        For i As Integer = 0 To GridView1.Columns.Count - 1
            GridView1.Columns(i).OptionsColumn.AllowEdit = False
        Next
        ' Refreshes the total and the item count for the newly bound table.
        hitungsub()
    End Sub

    ''' <summary>
    ''' Loads header and lines of txtkodepo. The counted and system quantities are not stored, only
    ''' their difference, so they stay empty on a loaded line.
    ''' </summary>
    Sub data_record()
        Try
            Call bukaDB()
            ' Only the first header row is read. When there is no row, the header fields keep what
            ' they had.
            Using cmd As New MySqlCommand("select tanggal, keterangan, kodeakun from trhitungfisikheader where kodehf = @kodehf", sqlConnection)
                cmd.Parameters.AddWithValue("@kodehf", txtkodepo.Text)
                Using rd = cmd.ExecuteReader()
                    If rd.Read() Then
                        If Not IsDBNull(rd("tanggal")) Then dttanggal.Value = Convert.ToDateTime(rd("tanggal"))
                        txtketerangan.Text = Convert.ToString(rd("keterangan"))
                        ' A blank stored account leaves the default account chosen by
                        ' isilookupakun in place.
                        If Not String.IsNullOrWhiteSpace(Convert.ToString(rd("kodeakun"))) Then LookUpEdit1.EditValue = Convert.ToString(rd("kodeakun"))
                    End If
                End Using
            End Using
            ' A fresh table is built before filling, so lines from an earlier load do not remain.
            list_view()
            ' The unit name is found from the stored conversion factor. When two units of an item
            ' share a factor, limit 1 takes one of them, and when none matches the unit is empty.
            ' The total is recomputed as selisih times harga rather than read from storage.
            Using da As New MySqlDataAdapter("select d.kodebarang, b.namabarang, d.kodelokasi, " &
                                             "(select k.satuan from msbarangkonversi k where k.kodebarang = d.kodebarang and k.konversi = d.konversi limit 1) as satuan, " &
                                             "d.konversi, null as stocksistem, null as qtyfisik, d.selisih, d.harga, d.selisih * d.harga as total " &
                                             "from trhitungfisikdetail d left join msbarang b on b.kodebarang = d.kodebarang " &
                                             "where d.kodehf = @kodehf and coalesce(d.dlt,'0') = '0' order by d.ID", sqlConnection)
                da.SelectCommand.Parameters.AddWithValue("@kodehf", txtkodepo.Text)
                da.Fill(detailTable)
            End Using
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            Try
                Call TutupDB()
            Catch
            End Try
        End Try
        ' This runs after the Finally, so the grid is bound even when a query failed.
        BindDetail()
    End Sub

    Sub isilookupakun()
        Dim dt As New DataTable
        Try
            Call bukaDB()
            Using da As New MySqlDataAdapter("select kodeakun, namaakun from msakun where dlt = '0' order by kodeakun", sqlConnection)
                da.Fill(dt)
            End Using
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            Try
                Call TutupDB()
            Catch
            End Try
        End Try
        ' The lookup shows the account name while EditValue holds kodeakun.
        With LookUpEdit1
            .Properties.DataSource = dt
            .Properties.ValueMember = "kodeakun"
            .Properties.DisplayMember = "namaakun"
        End With
        ' The default is the HITUNG FISIK debit account of the account setup.
        Dim akun As String = GetSetupAkun("HITUNG FISIK", "D")
        ' With no configured account the first account is selected. With no accounts at all,
        ' nothing is selected.
        If akun <> "" Then
            LookUpEdit1.EditValue = akun
        ElseIf dt.Rows.Count > 0 Then
            LookUpEdit1.ItemIndex = 0
        End If
    End Sub

    Sub isilokasi()
        Dim dt As New DataTable
        Try
            Call bukaDB()
            Using da As New MySqlDataAdapter("select kodelokasi, lokasi from mslokasi where dlt = '0'", sqlConnection)
                da.Fill(dt)
            End Using
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            Try
                Call TutupDB()
            Catch
            End Try
        End Try
        With lookuplokasi
            .Properties.DataSource = dt
            .Properties.ValueMember = "kodelokasi"
            .Properties.DisplayMember = "lokasi"
        End With
        ' The first location is preselected, so a new line gets a location whenever any location
        ' exists.
        If dt.Rows.Count > 0 Then lookuplokasi.ItemIndex = 0
    End Sub

    Private Sub FHITUNGFISIKEDIT_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        isilookupakun()
        isilokasi()
        ' Both lookups are filled first, so data_record can set the stored account onto a
        ' populated list.
        If String.Equals(statushitungfisik, "EDIT", StringComparison.OrdinalIgnoreCase) AndAlso Not String.IsNullOrWhiteSpace(txtkodepo.Text) Then
            data_record()
        Else
            kodeotomatis()
            list_view()
        End If
    End Sub

    Private Sub txtnmbarang_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtnmbarang.KeyPress
        If e.KeyChar = Chr(13) Then
            ' The shared transaksi value "HF" marks this form as the caller of the item list.
            ' Spaces become wildcards and single quotes are doubled to fit the filter syntax. For
            ' example, "red cup" matches a name like "red plastic cup".
            transaksi = "HF"
            FLISTBARANGINTERNAL.GridView1.ActiveFilterString = "[NamaBarang] like '%" & txtnmbarang.Text.Replace(" ", "%").Replace("'", "''") & "%' or [Barcode] like '%" & txtnmbarang.Text.Replace(" ", "%").Replace("'", "''") & "%' "
            FLISTBARANGINTERNAL.Show()
            FLISTBARANGINTERNAL.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Reads konversi of the chosen unit; a unit without a conversion row counts as 1.
    ''' </summary>
    Private Sub cbosatuan_TextChanged(sender As Object, e As EventArgs) Handles cbosatuan.TextChanged
        ' The factor is reset to 1 before the lookup. A failed query, an unknown unit or a factor
        ' of zero or less therefore leaves it at 1.
        konversi = 1
        ' Errors here are swallowed; the factor simply stays at 1.
        Try
            Call bukaDB()
            Using cmd As New MySqlCommand("select konversi from msbarangkonversi where kodebarang = @kodebarang and satuan = @satuan and dlt = '0' limit 1", sqlConnection)
                cmd.Parameters.AddWithValue("@kodebarang", kodebarang)
                cmd.Parameters.AddWithValue("@satuan", cbosatuan.Text)
                Dim k = cmd.ExecuteScalar()
                If k IsNot Nothing AndAlso Not IsDBNull(k) AndAlso Convert.ToDecimal(k) > 0 Then konversi = Convert.ToDecimal(k)
            End Using
        Catch
        Finally
            Try
                Call TutupDB()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Stock of the item at the location up to the end of the count date, in base units, without
    ''' this count's own movements.
    ''' </summary>
    Private Function StockSistem(kodeBarang As String, kodeLokasi As String) As Decimal
        Try
            Call bukaDB()
            ' Sums quantity in minus quantity out over the item's movements at the location up to
            ' the cut-off. A null location compares as an empty string, and with no movements the
            ' result is 0.
            Using cmd As New MySqlCommand("select coalesce(sum(coalesce(qty_in,0) - coalesce(qty_out,0)),0) from trstock_movement where kodebarang = @kodebarang and coalesce(kodelokasi,'') = @kodelokasi and tanggal <= @tanggal and transaksi_no <> @kodehf", sqlConnection)
                cmd.Parameters.AddWithValue("@kodebarang", kodeBarang)
                cmd.Parameters.AddWithValue("@kodelokasi", kodeLokasi)
                ' The cut-off is the last second of the count date, so movements later that same
                ' day still count.
                cmd.Parameters.AddWithValue("@tanggal", dttanggal.Value.Date.AddDays(1).AddSeconds(-1))
                ' Movements of this count itself are left out. Re-saving an already posted count
                ' therefore compares against the stock before that count.
                cmd.Parameters.AddWithValue("@kodehf", txtkodepo.Text)
                Return Convert.ToDecimal(cmd.ExecuteScalar())
            End Using
        Finally
            Try
                Call TutupDB()
            Catch
            End Try
        End Try
    End Function

    Sub isitabel()
        Dim kodeLokasi As String = Convert.ToString(lookuplokasi.EditValue)
        ' A factor of zero or less is treated as 1, so the division below never divides by zero.
        Dim k As Decimal = If(konversi > 0, konversi, 1D)
        ' Converts base stock into the chosen unit. For example, 24 base units with konversi 12
        ' give sistem 2. A count of 5 then gives selisih 3, and at harga 1,000 a total of 3,000.
        Dim sistem As Decimal = StockSistem(kodebarang, kodeLokasi) / k
        ' CDec throws on text that is not a number, and the line is then not added.
        Dim fisik As Decimal = CDec(txtqty.Text)
        Dim harga As Decimal = CDec(txtharga.Text)
        Dim row As DataRow = detailTable.NewRow()
        row("kodebarang") = kodebarang
        row("namabarang") = txtnmbarang.Text
        row("kodelokasi") = kodeLokasi
        row("satuan") = cbosatuan.Text
        row("konversi") = k
        row("stocksistem") = sistem
        row("qtyfisik") = fisik
        row("selisih") = fisik - sistem
        row("harga") = harga
        row("total") = (fisik - sistem) * harga
        detailTable.Rows.Add(row)
    End Sub

    Sub bersihdetail()
        ' kodebarang is cleared as well. Pressing Enter in txtqty before a new item is picked
        ' therefore sends focus back to the name box.
        kodebarang = ""
        txtnmbarang.Text = ""
        cbosatuan.Properties.Items.Clear()
        cbosatuan.Text = ""
        txtharga.Text = "0"
        txtqty.Text = "0"
    End Sub

    Sub hitungsub()
        Dim total As Decimal = 0D
        If detailTable IsNot Nothing Then
            For Each r As DataRow In detailTable.Rows
                ' Rows marked Deleted are skipped, since reading their values would throw. Empty
                ' totals are skipped too.
                If r.RowState <> DataRowState.Deleted AndAlso Not IsDBNull(r("total")) Then total += Convert.ToDecimal(r("total"))
            Next
            lblitem.Text = detailTable.Rows.Count
        End If
        txttotal.Text = Format(total, "N2")
    End Sub

    Private Sub txtqty_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtqty.KeyPress
        If e.KeyChar = Chr(13) Then
            ' A line needs both an item code and a name. Without them, focus returns to the name
            ' search.
            If String.IsNullOrWhiteSpace(kodebarang) OrElse txtnmbarang.Text = "" Then
                txtnmbarang.Focus()
                Exit Sub
            End If
            Try
                isitabel()
            Catch ex As Exception
                MsgBox(ex.Message)
                Exit Sub
            End Try
            ' The entry boxes are cleared only after a line was added, so a failed entry keeps
            ' what was typed.
            bersihdetail()
            hitungsub()
            txtnmbarang.Focus()
        End If
    End Sub

    ''' <summary>
    ''' A double-click takes the line back into the entry boxes and removes it from the grid.
    ''' </summary>
    Private Sub GridControl1_DoubleClick(sender As Object, e As EventArgs) Handles GridControl1.DoubleClick
        Dim row As DataRow = GridView1.GetFocusedDataRow()
        If row Is Nothing Then Exit Sub
        kodebarang = Convert.ToString(row("kodebarang"))
        txtnmbarang.Text = Convert.ToString(row("namabarang"))
        cbosatuan.Text = Convert.ToString(row("satuan"))
        lookuplokasi.EditValue = Convert.ToString(row("kodelokasi"))
        txtharga.Text = Convert.ToString(row("harga"))
        ' A loaded line has no stored counted quantity, so its quantity box gets 0.
        txtqty.Text = If(IsDBNull(row("qtyfisik")), "0", Convert.ToString(row("qtyfisik")))
        ' The row is removed outright rather than marked deleted, so neither the save loop nor the
        ' total sees it.
        detailTable.Rows.Remove(row)
        hitungsub()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' A date in a closed period stops the save before anything is written.
        If Not EnsureTransaksiPeriodeTerbuka(dttanggal.Value, "Hitung Fisik") Then Exit Sub
        If detailTable Is Nothing OrElse detailTable.Rows.Count = 0 Then
            MsgBox("Belum ada barang yang dihitung.")
            Exit Sub
        End If
        Dim kodeHf As String = txtkodepo.Text
        Dim total As Decimal = 0D
        For Each r As DataRow In detailTable.Rows
            ' The header total is the sum of the line totals, each of which is selisih times
            ' harga.
            total += ToDecimalSafe(r("total"))
        Next

        Dim tx As MySqlTransaction = Nothing
        Try
            Call bukaDB()
            ' Header, lines and log entry are written in one transaction, so a failure leaves the
            ' stored count as it was.
            tx = sqlConnection.BeginTransaction()
            Dim ada As Boolean
            Using cmd As New MySqlCommand("select 1 from trhitungfisikheader where kodehf = @kodehf", sqlConnection, tx)
                cmd.Parameters.AddWithValue("@kodehf", kodeHf)
                ' An existing header is updated, even one flagged DLT = '1', and is set back to
                ' DLT = '0'. A new header is inserted with its creation time.
                ada = cmd.ExecuteScalar() IsNot Nothing
            End Using
            Dim sql As String = If(ada,
                "update trhitungfisikheader set tanggal = @tanggal, keterangan = @keterangan, kodeakun = @kodeakun, total = @total, tanggaledit = @sekarang, DLT = '0' where kodehf = @kodehf",
                "insert into trhitungfisikheader(kodehf, tanggal, keterangan, kodeakun, total, tanggalcreated, DLT) values(@kodehf, @tanggal, @keterangan, @kodeakun, @total, @sekarang, '0')")
            Using cmd As New MySqlCommand(sql, sqlConnection, tx)
                cmd.Parameters.AddWithValue("@kodehf", kodeHf)
                cmd.Parameters.AddWithValue("@tanggal", dttanggal.Value)
                cmd.Parameters.AddWithValue("@keterangan", txtketerangan.Text)
                cmd.Parameters.AddWithValue("@kodeakun", Convert.ToString(LookUpEdit1.EditValue))
                cmd.Parameters.AddWithValue("@total", total)
                cmd.Parameters.AddWithValue("@sekarang", Now)
                cmd.ExecuteNonQuery()
            End Using
            ' Lines are replaced, not merged. Every stored line of the count, flagged ones
            ' included, is deleted, and the grid's lines are inserted again.
            Using cmd As New MySqlCommand("delete from trhitungfisikdetail where kodehf = @kodehf", sqlConnection, tx)
                cmd.Parameters.AddWithValue("@kodehf", kodeHf)
                cmd.ExecuteNonQuery()
            End Using
            For i As Integer = 0 To detailTable.Rows.Count - 1
                Dim r As DataRow = detailTable.Rows(i)
                Using cmd As New MySqlCommand("insert into trhitungfisikdetail(ID, kodehf, kodebarang, kodelokasi, konversi, selisih, harga, DLT) values(@id, @kodehf, @kodebarang, @kodelokasi, @konversi, @selisih, @harga, '0')", sqlConnection, tx)
                    ' A line ID is the count code plus a four-digit position; for example, the
                    ' third line ends in "-0003". data_record orders by this ID, so lines reload
                    ' in grid order.
                    cmd.Parameters.AddWithValue("@id", kodeHf & "-" & (i + 1).ToString("0000"))
                    cmd.Parameters.AddWithValue("@kodehf", kodeHf)
                    cmd.Parameters.AddWithValue("@kodebarang", Convert.ToString(r("kodebarang")))
                    cmd.Parameters.AddWithValue("@kodelokasi", Convert.ToString(r("kodelokasi")))
                    cmd.Parameters.AddWithValue("@konversi", ToDecimalSafe(r("konversi"), 1D))
                    cmd.Parameters.AddWithValue("@selisih", ToDecimalSafe(r("selisih")))
                    cmd.Parameters.AddWithValue("@harga", ToDecimalSafe(r("harga")))
                    cmd.ExecuteNonQuery()
                End Using
            Next
            ' FHISTORY lists these log entries. The status text records whether this save added
            ' the count or edited it.
            Using cmd As New MySqlCommand("insert xyz (kodepengguna, namapengguna, kodetransaksi, status, jumlahedit, tanggal) values(@kodepengguna, @namapengguna, @kodetransaksi, @status, 0, @tanggal)", sqlConnection, tx)
                cmd.Parameters.AddWithValue("@kodepengguna", Form1.KODE.Caption)
                cmd.Parameters.AddWithValue("@namapengguna", Form1.NAMA.Caption)
                cmd.Parameters.AddWithValue("@kodetransaksi", kodeHf)
                cmd.Parameters.AddWithValue("@status", If(ada, "EDIT HITUNG FISIK-", "TAMBAH HITUNG FISIK-") & kodeHf)
                cmd.Parameters.AddWithValue("@tanggal", Format(Now, "yyyy-MM-dd HH:mm:ss"))
                cmd.ExecuteNonQuery()
            End Using
            tx.Commit()
        Catch ex As Exception
            Try
                ' A failing rollback is ignored so that the original error is the one shown.
                If tx IsNot Nothing Then tx.Rollback()
            Catch
            End Try
            MsgBox(ex.Message)
            ' The form stays open with its lines, so the user can try the save again.
            Exit Sub
        Finally
            Try
                Call TutupDB()
            Catch
            End Try
        End Try

        ' The count is saved; a failed FIFO post leaves it as BELUM FIFO in the list, where the FIFO
        ' HITUNG FISIK button posts it again.
        Try
            RePostFifoHitungFisik(kodeHf)
        Catch ex As Exception
            MsgBox("Hitung fisik tersimpan, posting FIFO gagal: " & ex.Message)
        End Try

        ' Refreshes the count list if it is open, so the saved count shows there.
        AccessControlHelper.RefreshOpenFormDataRecord(GetType(FLISTHITUNGFISIK))
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' Closing here discards any lines that were not saved.
        If MsgBox("Yakin Ingin Keluar Dari Hitung Fisik?", MsgBoxStyle.YesNo, "Exit") = vbYes Then
            Me.Close()
        End If
    End Sub
End Class
