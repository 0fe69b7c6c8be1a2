Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.Data
Imports DevExpress.XtraGrid.Views.Grid
Imports MySql.Data.MySqlClient

Partial Public Class FLISTPENJUALAN
    Inherits DevExpress.XtraEditors.XtraForm

    Private Sub PERIKSASTATUSFAKTURToolStripMenuItem_Click(sender As Object, e As EventArgs)
        bulan()
        Dim tahun As Integer = 0
        ' An unparsable year leaves tahun at 0.
        Integer.TryParse(Convert.ToString(TXTTAHUN.EditValue), tahun)

        ' The grid reloads only when the check reports True.
        If Koneksi.PeriksaStatusFakturPenjualan(int_bulan, tahun) Then
            data_record()
        End If
    End Sub

    Private Sub CEKHISTORYPENJUALANToolStripMenuItem_Click(sender As Object, e As EventArgs)
        If GridView1.GetFocusedDataRow() Is Nothing Then
            PopupHelper.Show("Pilih data penjualan terlebih dahulu.")
            Return
        End If

        ' A blank kodesi opens no history form.
        Dim kodeNota As String = Convert.ToString(GridView1.GetFocusedDataRow()("kodesi"))
        If String.IsNullOrWhiteSpace(kodeNota) Then Return

        Using frm As New FCekHistoryPenjualan(kodeNota)
            frm.ShowDialog(Me)
        End Using
    End Sub


    Sub button()
        AccessControlHelper.ApplyButtonAccess(
            "PENJUALAN",
            New Dictionary(Of String, DevExpress.XtraBars.BarItem) From {
                {"TAMBAH", BRTAMBAH},
                {"EDIT", bredit},
                {"HAPUS", brhapus},
                {"REPORT", BarButtonItem1}
            })
    End Sub


    ''' <summary>
    ''' Maps a three-letter English month to 1–12. An unrecognized value leaves int_bulan as it was
    ''' (0 before any match).
    ''' </summary>
    Sub bulan()
        Dim f As Object
        Try
            f = CBOBULAN.EditValue
            If f = "JAN" Then
                int_bulan = 1
            ElseIf f = "FEB" Then
                int_bulan = 2
            ElseIf f = "MAR" Then
                int_bulan = 3
            ElseIf f = "APR" Then
                int_bulan = 4
            ElseIf f = "MAY" Then
                int_bulan = 5
            ElseIf f = "JUN" Then
                int_bulan = 6
            ElseIf f = "JUL" Then
                int_bulan = 7
            ElseIf f = "AUG" Then
                int_bulan = 8
            ElseIf f = "SEP" Then
                int_bulan = 9
            ElseIf f = "OCT" Then
                int_bulan = 10
            ElseIf f = "NOV" Then
                int_bulan = 11
            ElseIf f = "DEC" Then
                int_bulan = 12
            End If
        Catch ex As Exception
            PopupHelper.Show("BULAN ERROR", "PERHATIAN", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Sub Read_only()
        ' Every column is made read-only, then the two action columns are re-enabled, because a
        ' button editor needs editing allowed to receive clicks.
        For int_Looping = 0 To GridView1.Columns.Count - 1
            GridView1.Columns(int_Looping).OptionsColumn.AllowEdit = False
        Next

        If GridView1.Columns("colKunciAksi") IsNot Nothing Then
            GridView1.Columns("colKunciAksi").OptionsColumn.AllowEdit = True
        End If

        If GridView1.Columns("colWaAksi") IsNot Nothing Then
            GridView1.Columns("colWaAksi").OptionsColumn.AllowEdit = True
        End If
    End Sub

    ''' <summary>
    ''' Any failure reading the caption counts as no role, so unlocking is refused. The comparison
    ''' ignores case and surrounding spaces.
    ''' </summary>
    Private Function IsSupervisorOrOwner() As Boolean
        Dim roleText As String = ""
        Try
            roleText = Form1.HAKAKSES.Caption
        Catch
        End Try
        roleText = If(roleText, "").Trim().ToUpperInvariant()
        Return roleText = "SUPERVISOR" OrElse roleText = "OWNER"
    End Function

    ''' <summary>
    ''' The guard stops a second call from adding handlers twice, which would make one click toggle
    ''' twice.
    ''' </summary>
    Private Sub InitKunciColumn()
        If isKunciColumnInitialized Then
            Return
        End If

        repoKunci = New RepositoryItemButtonEdit() With {.TextEditStyle = TextEditStyles.HideTextEditor}
        repoKunci.Buttons.Clear()
        repoKunci.Buttons.Add(New EditorButton(ButtonPredefines.Glyph, "🔓", -1, True, True, False, Nothing))
        AddHandler repoKunci.ButtonClick, AddressOf RepoKunci_ButtonClick

        repoBuka = New RepositoryItemButtonEdit() With {.TextEditStyle = TextEditStyles.HideTextEditor}
        repoBuka.Buttons.Clear()
        repoBuka.Buttons.Add(New EditorButton(ButtonPredefines.Glyph, "🔒", -1, True, True, False, Nothing))
        AddHandler repoBuka.ButtonClick, AddressOf RepoBuka_ButtonClick

        repoWa = New RepositoryItemButtonEdit() With {.TextEditStyle = TextEditStyles.HideTextEditor}
        repoWa.Buttons.Clear()
        Dim kostumWa As New EditorButton(ButtonPredefines.Glyph) With {
            .Caption = "",
            .Kind = ButtonPredefines.Glyph,
            .IsLeft = True
        }
        kostumWa.ImageOptions.SvgImage = My.Resources.ChatBubbles
        kostumWa.ImageOptions.SvgImageSize = New Size(16, 16)
        repoWa.Buttons.Add(kostumWa)
        AddHandler repoWa.ButtonClick, AddressOf RepoWa_ButtonClick

        Me.GridControl1.RepositoryItems.Add(repoKunci)
        Me.GridControl1.RepositoryItems.Add(repoBuka)
        Me.GridControl1.RepositoryItems.Add(repoWa)

        Dim kolomKunci As GridColumn = GridView1.Columns.ColumnByFieldName("colKunciAksi")
        If kolomKunci Is Nothing Then
            kolomKunci = GridView1.Columns.AddVisible("colKunciAksi", "Kunci")
            kolomKunci.VisibleIndex = GridView1.Columns.Count - 1
            kolomKunci.Width = 55
            kolomKunci.UnboundType = UnboundColumnType.String
        End If
        ' The Kunci column gets no ColumnEdit. Its editor is chosen per row in CustomRowCellEdit.
        kolomKunci.Fixed = FixedStyle.Right

        Dim kolomWa As GridColumn = GridView1.Columns.ColumnByFieldName("colWaAksi")
        If kolomWa Is Nothing Then
            kolomWa = GridView1.Columns.AddVisible("colWaAksi", "WA")
            kolomWa.UnboundType = UnboundColumnType.String
            kolomWa.Width = 40
        End If
        kolomWa.ColumnEdit = repoWa
        kolomWa.Fixed = FixedStyle.Right
        ' The WA column always sits directly right of Kunci.
        kolomWa.VisibleIndex = kolomKunci.VisibleIndex + 1

        AddHandler GridView1.CustomRowCellEdit, AddressOf GridView1_CustomRowCellEdit
        isKunciColumnInitialized = True
    End Sub

    Private Sub GridView1_CustomRowCellEdit(sender As Object, e As CustomRowCellEditEventArgs)
        If e.Column Is Nothing Then
            Return
        End If

        If e.Column.FieldName = "colWaAksi" Then
            e.RepositoryItem = repoWa
            Return
        End If

        If e.Column.FieldName <> "colKunciAksi" Then
            Return
        End If

        Dim statusTutup As String = Convert.ToString(GridView1.GetRowCellValue(e.RowHandle, "tutup"))
        ' The glyph shows the current state: a closed padlock when tutup is "1", otherwise an open
        ' one. Both buttons call the same toggle.
        e.RepositoryItem = If(statusTutup = "1", repoBuka, repoKunci)
    End Sub

    Private Sub RepoKunci_ButtonClick(sender As Object, e As ButtonPressedEventArgs)
        ToggleKunciDokumen()
    End Sub

    Private Sub RepoBuka_ButtonClick(sender As Object, e As ButtonPressedEventArgs)
        ToggleKunciDokumen()
    End Sub

    Private Sub RepoWa_ButtonClick(sender As Object, e As ButtonPressedEventArgs)
        KirimWaPelanggan(False)
    End Sub

    ''' <summary>
    ''' Locks or unlocks the focused invoice in one transaction. The direction comes from the stored
    ''' tutup value, not from which button was clicked. Any exception rolls everything back and
    ''' shows its message.
    ''' </summary>
    Private Sub ToggleKunciDokumen()
        If GridView1.GetFocusedDataRow() Is Nothing Then
            Return
        End If

        Dim kodeSi As String = Convert.ToString(GridView1.GetFocusedDataRow()("kodesi"))
        If String.IsNullOrWhiteSpace(kodeSi) Then
            Return
        End If

        Dim tutupBaru As String = "1"
        Dim tx As MySqlTransaction = Nothing

        Try
            Koneksi.bukaDB()
            tx = Koneksi.sqlConnection.BeginTransaction()

            Dim tutupSaatIni As String = "0"
            ' FOR UPDATE holds the header row until commit or rollback, so two toggles of the same
            ' invoice run one after the other. A NULL tutup counts as '0'. No row means the
            ' invoice is missing, and the toggle aborts.
            Using sqlCmd As New MySqlCommand("SELECT COALESCE(tutup,'0') FROM trsiheader WHERE kodesi=@kodesi FOR UPDATE", Koneksi.sqlConnection, tx)
                sqlCmd.Parameters.AddWithValue("@kodesi", kodeSi)
                Dim hasil As Object = sqlCmd.ExecuteScalar()
                If hasil Is Nothing OrElse IsDBNull(hasil) Then
                    Throw New Exception("Dokumen penjualan tidak ditemukan")
                End If
                tutupSaatIni = Convert.ToString(hasil)
            End Using

            ' Only '1' flips to '0' (unlock). Any other stored value locks.
            tutupBaru = If(tutupSaatIni = "1", "0", "1")

            ' The role check runs here because the direction is only known after the read. Locking
            ' needs no role.
            If tutupBaru = "0" AndAlso Not IsSupervisorOrOwner() Then
                Throw New Exception("Membuka kunci hanya untuk SUPERVISOR atau OWNER.")
            End If

            ' This normalizes OPEN/CLOSED on every FIFO layer, not just this invoice's, before any
            ' posting.
            HarmonizeFifoLayerStatus(tx)

            If tutupBaru = "1" Then
                ' The same rollback and resync steps as the unlock branch run before posting, so a
                ' lock always starts from the state an unlock leaves behind.
                RollbackFifoPenjualan(kodeSi, tx)
                RecalculateFifoLayerQtySisaByPenjualan(kodeSi, tx)
                HarmonizeFifoLayerStatusByPenjualan(kodeSi, tx)
                SyncMsstokSaldoFifoByPenjualan(kodeSi, tx)

                Try
                    Using sqlCmdFifoPost As New MySqlCommand("CALL sp_fifo_post_penjualan(@kodesi, @user)", Koneksi.sqlConnection, tx)
                        sqlCmdFifoPost.Parameters.AddWithValue("@kodesi", kodeSi)
                        sqlCmdFifoPost.Parameters.AddWithValue("@user", Form1.KODE.Caption)
                        sqlCmdFifoPost.ExecuteNonQuery()
                    End Using
                Catch exPost As Exception
                    Dim msgPost As String = If(exPost.Message, "")
                    Dim postSelesai As Boolean = False
                    If (msgPost.IndexOf("procedure", StringComparison.OrdinalIgnoreCase) >= 0 AndAlso
                        msgPost.IndexOf("does not exist", StringComparison.OrdinalIgnoreCase) >= 0) OrElse
                       (msgPost.IndexOf("unknown column", StringComparison.OrdinalIgnoreCase) >= 0 AndAlso
                        msgPost.IndexOf("dlt", StringComparison.OrdinalIgnoreCase) >= 0) Then
                        Try
                            PostFifoPenjualanFlexible(kodeSi, tx)
                            postSelesai = True
                        Catch exPostFlexible As Exception
                            ' msgPost now holds the flexible poster's error. If that error reports
                            ' short stock, the branch below still runs.
                            msgPost = If(exPostFlexible.Message, msgPost)
                        End Try
                    End If

                    If Not postSelesai AndAlso msgPost.IndexOf("stok fifo tidak cukup", StringComparison.OrdinalIgnoreCase) >= 0 Then
                        Dim normalisasiLokasi As Boolean = False
                        ' A failed normalization counts as no change, so the retry is skipped.
                        Try
                            normalisasiLokasi = NormalizeLokasiPenjualanDetail(kodeSi, tx)
                        Catch
                        End Try

                        If normalisasiLokasi Then
                            Try
                                Using sqlCmdFifoRetry As New MySqlCommand("CALL sp_fifo_post_penjualan(@kodesi, @user)", Koneksi.sqlConnection, tx)
                                    sqlCmdFifoRetry.Parameters.AddWithValue("@kodesi", kodeSi)
                                    sqlCmdFifoRetry.Parameters.AddWithValue("@user", Form1.KODE.Caption)
                                    sqlCmdFifoRetry.ExecuteNonQuery()
                                End Using
                                postSelesai = True
                            Catch exRetry As Exception
                                msgPost = If(exRetry.Message, msgPost)
                            End Try
                        End If

                        If Not postSelesai Then
                            Try
                                PostFifoPenjualanFlexible(kodeSi, tx)
                                postSelesai = True
                            Catch exPenjualan As Exception
                                msgPost = If(exPenjualan.Message, msgPost)
                            End Try
                        End If

                        If Not postSelesai Then
                            ' The detailed shortage message is shown. The first procedure error is
                            ' kept as the inner exception.
                            Throw New Exception(BuildFifoKurangDetailMessage(kodeSi, tx), exPost)
                        End If
                    End If

                    If Not postSelesai Then
                        ' This rethrows exPost with its original stack when no fallback succeeded.
                        Throw
                    End If
                End Try

                ' Unit cost is derived from the consumption rows just posted, so it must follow
                ' posting.
                SyncHbKonversiPenjualanByFifo(kodeSi, tx)
                SetTutupHppPenjualan(kodeSi, "1", tx)
                RecalculateFifoLayerQtySisaByPenjualan(kodeSi, tx)
                HarmonizeFifoLayerStatusByPenjualan(kodeSi, tx)
                SyncMsstokSaldoFifoByPenjualan(kodeSi, tx)
            Else
                RollbackFifoPenjualan(kodeSi, tx)
                SetTutupHppPenjualan(kodeSi, "0", tx)
                RecalculateFifoLayerQtySisaByPenjualan(kodeSi, tx)
                HarmonizeFifoLayerStatusByPenjualan(kodeSi, tx)
                SyncMsstokSaldoFifoByPenjualan(kodeSi, tx)
            End If

            ' tutup is written last, so it only changes if every FIFO step succeeded in the same
            ' transaction.
            Using sqlCmdUpdateKunci As New MySqlCommand("update trsiheader set tutup=@tutup where kodesi=@kodesi", Koneksi.sqlConnection, tx)
                sqlCmdUpdateKunci.Parameters.AddWithValue("@tutup", tutupBaru)
                sqlCmdUpdateKunci.Parameters.AddWithValue("@kodesi", kodeSi)
                sqlCmdUpdateKunci.ExecuteNonQuery()
            End Using

            tx.Commit()
            ' The reload happens after commit so the grid shows the new tutup and swaps the lock
            ' glyph.
            data_record()
        Catch ex As Exception
            Try
                ' Rollback errors are swallowed so the popup shows the original failure.
                If tx IsNot Nothing Then tx.Rollback()
            Catch
            End Try
            PopupHelper.Show(ex.Message)
        Finally
            Try
                If tx IsNot Nothing Then tx.Dispose()
            Catch
            End Try
            Try
                ' The connection is closed on every path, including after a failed commit.
                Koneksi.TutupDB()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Fills empty locations on live detail lines of the invoice (DLT NULL counts as '0'). It
    ''' returns True only if at least one row was updated.
    ''' </summary>
    Private Function NormalizeLokasiPenjualanDetail(kodeSi As String, tx As MySqlTransaction) As Boolean
        Dim berubah As Boolean = False
        Dim dt As New DataTable()
        Using sqlCmd As New MySqlCommand("SELECT CAST(ID AS CHAR) AS ID, kodebarang FROM trsidetail WHERE kodesi = @kodesi AND (kodelokasi IS NULL OR TRIM(kodelokasi) = '') AND COALESCE(DLT,'0')='0'", Koneksi.sqlConnection, tx)
            sqlCmd.Parameters.AddWithValue("@kodesi", kodeSi)
            Using ad As New MySqlDataAdapter(sqlCmd)
                ad.Fill(dt)
            End Using
        End Using

        For Each r As DataRow In dt.Rows
            Dim detailId As String = Convert.ToString(r("ID"))
            Dim kodeBarang As String = Convert.ToString(r("kodebarang"))

            If String.IsNullOrWhiteSpace(detailId) OrElse String.IsNullOrWhiteSpace(kodeBarang) Then
                Continue For
            End If

            Dim kodeLokasiFinal As String = ""

            ' It picks the item's layer with the most remaining stock, taking the oldest entry on
            ' ties. If none has stock, it takes the first location code in mslokasi. If both are
            ' empty, the line is left as is.
            Using sqlCmdLay As New MySqlCommand("SELECT kodelokasi FROM trfifo_layer WHERE kodebarang = @kodebarang AND qty_sisa > 0 ORDER BY qty_sisa DESC, tanggal_masuk ASC LIMIT 1", Koneksi.sqlConnection, tx)
                sqlCmdLay.Parameters.AddWithValue("@kodebarang", kodeBarang)
                Dim hasilLayer As Object = sqlCmdLay.ExecuteScalar()
                If hasilLayer IsNot Nothing AndAlso Not IsDBNull(hasilLayer) Then
                    kodeLokasiFinal = Convert.ToString(hasilLayer)
                End If
            End Using

            If String.IsNullOrWhiteSpace(kodeLokasiFinal) Then
                Using sqlCmdLokasi As New MySqlCommand("SELECT kodelokasi FROM mslokasi ORDER BY kodelokasi LIMIT 1", Koneksi.sqlConnection, tx)
                    Dim hasilLokasi As Object = sqlCmdLokasi.ExecuteScalar()
                    If hasilLokasi IsNot Nothing AndAlso Not IsDBNull(hasilLokasi) Then
                        kodeLokasiFinal = Convert.ToString(hasilLokasi)
                    End If
                End Using
            End If

            If String.IsNullOrWhiteSpace(kodeLokasiFinal) Then
                Continue For
            End If

            ' ID is compared as text, matching the CAST used when reading it.
            Using sqlCmdUpdLok As New MySqlCommand("UPDATE trsidetail SET kodelokasi = @lokasi WHERE kodesi = @kodesi AND CAST(ID AS CHAR) = @id", Koneksi.sqlConnection, tx)
                sqlCmdUpdLok.Parameters.AddWithValue("@lokasi", kodeLokasiFinal)
                sqlCmdUpdLok.Parameters.AddWithValue("@kodesi", kodeSi)
                sqlCmdUpdLok.Parameters.AddWithValue("@id", detailId)
                If sqlCmdUpdLok.ExecuteNonQuery() > 0 Then
                    berubah = True
                End If
            End Using
        Next

        Return berubah
    End Function

    ''' <summary>
    ''' Lets the helpers run whether or not an optional column exists in the current schema.
    ''' </summary>
    Private Function TableHasColumn(tableName As String, columnName As String, tx As MySqlTransaction) As Boolean
        Using sqlCmd As New MySqlCommand("SELECT COUNT(1) FROM information_schema.columns WHERE table_schema = DATABASE() AND table_name = @tbl AND column_name = @col", Koneksi.sqlConnection, tx)
            sqlCmd.Parameters.AddWithValue("@tbl", tableName)
            sqlCmd.Parameters.AddWithValue("@col", columnName)
            Return Convert.ToInt32(sqlCmd.ExecuteScalar()) > 0
        End Using
    End Function

    ''' <summary>
    ''' Checks that the invoice's base-unit quantity matches both FIFO consumption and stock
    ''' movement, within 0.01. Example: qty 3 × konversi 12 = 36; consumption 36 and movement 36
    ''' pass, 35.98 fails. konversi 0 or NULL counts as 1. A blank kodesi counts as balanced. Lines
    ''' with no item (PIUTANG AWAL) move no stock and are left out.
    ''' </summary>
    Private Function IsFifoPenjualanBalanced(kodeSi As String, tx As MySqlTransaction) As Boolean
        If String.IsNullOrWhiteSpace(kodeSi) Then Return True

        ' The DLT filter is added only when the column exists, so the query also runs on schemas
        ' without it.
        Dim dltFilter As String = If(TableHasColumn("trsidetail", "DLT", tx), " AND COALESCE(d.DLT,'0')='0'", "")

        Using sqlCmd As New MySqlCommand(
            "SELECT " &
            "COALESCE((SELECT SUM(COALESCE(d.qty,0) * COALESCE(NULLIF(d.konversi,0),1)) FROM trsidetail d WHERE d.kodesi = @kodesi AND COALESCE(d.kodebarang,'') <> ''" & dltFilter & "),0) AS qty_detail, " &
            "COALESCE((SELECT SUM(COALESCE(c.qty_pakai,0)) FROM trfifo_consumption c WHERE c.out_type = 'PENJUALAN' AND c.out_no = @kodesi),0) AS qty_consumption, " &
            "COALESCE((SELECT SUM(COALESCE(m.qty_out,0)) FROM trstock_movement m WHERE m.transaksi_type = 'PENJUALAN' AND m.transaksi_no = @kodesi),0) AS qty_movement",
            Koneksi.sqlConnection, tx)
            sqlCmd.Parameters.AddWithValue("@kodesi", kodeSi)
            Using sqlRead As MySqlDataReader = sqlCmd.ExecuteReader()
                If sqlRead.Read() Then
                    Dim qtyDetail As Decimal = Convert.ToDecimal(sqlRead("qty_detail"))
                    Dim qtyConsumption As Decimal = Convert.ToDecimal(sqlRead("qty_consumption"))
                    Dim qtyMovement As Decimal = Convert.ToDecimal(sqlRead("qty_movement"))

                    Return Math.Abs(qtyDetail - qtyConsumption) <= FIFO_TOLERANSI AndAlso Math.Abs(qtyDetail - qtyMovement) <= FIFO_TOLERANSI
                End If
            End Using
        End Using

        Return True
    End Function

    Private Sub HarmonizeFifoLayerStatus(tx As MySqlTransaction)
        ' OPEN when qty_sisa > 0, otherwise CLOSED, with NULL counting as 0. Only rows whose
        ' status disagrees are touched, so updated_at stays put on consistent layers.
        Using sqlCmd As New MySqlCommand(
            "UPDATE trfifo_layer SET " &
            "status_layer = CASE WHEN COALESCE(qty_sisa,0) > 0 THEN 'OPEN' ELSE 'CLOSED' END, " &
            "    updated_at = NOW(), " &
            "    updated_by = @user " &
            "WHERE (COALESCE(qty_sisa,0) > 0 AND COALESCE(status_layer,'') <> 'OPEN') " &
            "   OR (COALESCE(qty_sisa,0) <= 0 AND COALESCE(status_layer,'') <> 'CLOSED')",
            Koneksi.sqlConnection, tx)
            sqlCmd.Parameters.AddWithValue("@user", Form1.KODE.Caption)
            sqlCmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' Any value other than "1" writes 0. This covers every detail row of the invoice, including
    ''' rows with DLT set. It is skipped when the column does not exist.
    ''' </summary>
    Private Sub SetTutupHppPenjualan(kodeSi As String, nilai As String, tx As MySqlTransaction)
        If String.IsNullOrWhiteSpace(kodeSi) Then Return
        If Not TableHasColumn("trsidetail", "tutuphpp", tx) Then Return

        Using sqlCmd As New MySqlCommand("UPDATE trsidetail SET tutuphpp = @nilai WHERE kodesi = @kodesi", Koneksi.sqlConnection, tx)
            sqlCmd.Parameters.AddWithValue("@nilai", If(nilai = "1", 1, 0))
            sqlCmd.Parameters.AddWithValue("@kodesi", kodeSi)
            sqlCmd.ExecuteNonQuery()
        End Using
    End Sub

    Private Sub SyncHbKonversiPenjualanByFifo(kodeSi As String, tx As MySqlTransaction)
        If String.IsNullOrWhiteSpace(kodeSi) Then Return

        Dim dltFilter As String = If(TableHasColumn("trsidetail", "DLT", tx), " AND COALESCE(d.DLT,'0')='0'", "")

        ' hbkonversi = total consumed HPP / qty, rounded to 2 places. Example: nilai_hpp 25000,
        ' qty 3 gives 8333.33. qty <= 0 gives 0. A line with no consumption rows also gives 0
        ' through the LEFT JOIN.
        Using sqlCmd As New MySqlCommand(
            "UPDATE trsidetail d " &
            "LEFT JOIN ( " &
            "    SELECT out_detail_id, " &
            "           SUM(COALESCE(qty_pakai,0)) AS qty_pakai, " &
            "           SUM(COALESCE(nilai_hpp,0)) AS nilai_hpp " &
            "    FROM trfifo_consumption " &
            "    WHERE out_type = 'PENJUALAN' " &
            "      AND out_no = @kodesi " &
            "    GROUP BY out_detail_id " &
            ") c ON c.out_detail_id = CAST(d.ID AS CHAR) " &
            "SET d.hbkonversi = CASE " &
            "    WHEN COALESCE(d.qty,0) <= 0 THEN 0 " &
            "    ELSE ROUND(COALESCE(c.nilai_hpp,0) / d.qty, 2) " &
            "END " &
            "WHERE d.kodesi = @kodesi" & dltFilter,
            Koneksi.sqlConnection, tx)
            sqlCmd.Parameters.AddWithValue("@kodesi", kodeSi)
            sqlCmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' Adds the two right-click items once; a second call finds them built and adds nothing.
    ''' </summary>
    Private Sub EnsurePeriksaStatusFakturMenu()
        If ContextMenuStrip1 Is Nothing Then Return
        If menuPeriksaStatusFaktur Is Nothing Then
            menuPeriksaStatusFaktur = New ToolStripMenuItem("PERIKSA STATUS FAKTUR")
            menuPeriksaStatusFaktur.Name = "PERIKSASTATUSFAKTURToolStripMenuItem"
            AddHandler menuPeriksaStatusFaktur.Click, AddressOf PERIKSASTATUSFAKTURToolStripMenuItem_Click
            ContextMenuStrip1.Items.Add(menuPeriksaStatusFaktur)
        End If
        If menuCekHistoryPenjualan Is Nothing Then
            menuCekHistoryPenjualan = New ToolStripMenuItem("CEK HISTORY PENJUALAN")
            menuCekHistoryPenjualan.Name = "CEKHISTORYPENJUALANToolStripMenuItem"
            AddHandler menuCekHistoryPenjualan.Click, AddressOf CEKHISTORYPENJUALANToolStripMenuItem_Click
            ContextMenuStrip1.Items.Add(menuCekHistoryPenjualan)
        End If
    End Sub

    ''' <summary>
    ''' "NOMOR INVOICE TERLONCAT" lists the SI numbers missing from each number series (prefix of
    ''' eight characters) used in the chosen month, from 1 up to the highest number issued.
    ''' </summary>
    Private Sub EnsureNomorTerloncatButton()
        If btnNomorInvoiceTerloncat Is Nothing OrElse btnNomorInvoiceTerloncat.Tag IsNot Nothing Then Return
        btnNomorInvoiceTerloncat.Tag = "AKTIF"
        AddHandler btnNomorInvoiceTerloncat.ItemClick,
            Sub()
                bulan()
                Dim tahun As Integer = 0
                Integer.TryParse(Convert.ToString(TXTTAHUN.EditValue), tahun)
                Dim nomorPerSeri As New SortedDictionary(Of String, HashSet(Of Integer))()
                Try
                    Koneksi.bukaDB()
                    Using cmd As New MySqlCommand("select kodesi from trsiheader where MONTH(tanggalfaktur) = @bulan and YEAR(tanggalfaktur) = @tahun", Koneksi.sqlConnection)
                        cmd.Parameters.AddWithValue("@bulan", int_bulan)
                        cmd.Parameters.AddWithValue("@tahun", tahun)
                        Using rd As MySqlDataReader = cmd.ExecuteReader()
                            While rd.Read()
                                Dim kode As String = Convert.ToString(rd("kodesi")).Trim()
                                Dim nomor As Integer
                                If kode.Length <= 8 OrElse Not Integer.TryParse(kode.Substring(8), nomor) Then Continue While
                                Dim seri As String = kode.Substring(0, 8)
                                If Not nomorPerSeri.ContainsKey(seri) Then nomorPerSeri(seri) = New HashSet(Of Integer)()
                                nomorPerSeri(seri).Add(nomor)
                            End While
                        End Using
                    End Using
                Catch ex As Exception
                    PopupHelper.Show(ex.Message)
                    Return
                Finally
                    Koneksi.TutupDB()
                End Try

                Dim hilang As New List(Of String)()
                For Each seri In nomorPerSeri
                    For n As Integer = 1 To seri.Value.Max()
                        If Not seri.Value.Contains(n) Then hilang.Add(seri.Key & n.ToString("000000"))
                    Next
                Next
                If hilang.Count = 0 Then
                    PopupHelper.Show("Tidak ada nomor invoice terloncat pada periode ini.", "NOMOR INVOICE TERLONCAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    ' At most 50 numbers are listed; the count covers all of them.
                    PopupHelper.Show(hilang.Count.ToString() & " nomor invoice terloncat:" & Environment.NewLine &
                                     String.Join(Environment.NewLine, hilang.Take(50)) & If(hilang.Count > 50, Environment.NewLine & "...", ""),
                                     "NOMOR INVOICE TERLONCAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End Sub
    End Sub

    ''' <summary>
    ''' The check item filters the list to invoices whose books are not closed yet (used by
    ''' data_record); its caption shows ON or OFF.
    ''' </summary>
    Private Sub EnsureBelumTutupBukuButton()
        If btnBelumTutupBuku Is Nothing OrElse btnBelumTutupBuku.Tag IsNot Nothing Then Return
        btnBelumTutupBuku.Tag = "AKTIF"
        btnBelumTutupBuku.Caption = "BELUM TUTUP BUKU : " & If(btnBelumTutupBuku.Checked, "ON", "OFF")
        AddHandler btnBelumTutupBuku.CheckedChanged,
            Sub()
                btnBelumTutupBuku.Caption = "BELUM TUTUP BUKU : " & If(btnBelumTutupBuku.Checked, "ON", "OFF")
                data_record()
            End Sub
    End Sub

    Private Sub EnsureFifoDeveloperButton()
        If btnFifoDeveloper Is Nothing OrElse btnFifoDeveloper.Tag IsNot Nothing Then Return
        btnFifoDeveloper.Tag = "AKTIF"
        AddHandler btnFifoDeveloper.ItemClick, Sub() RepostFifoPenjualanDeveloperSelected()
    End Sub

    ''' <summary>
    ''' Adds StatusTutupBuku, the readable form of the tutup flag ("1" = books closed).
    ''' </summary>
    Private Sub UpdateStatusTutupBukuColumn(dt As DataTable)
        If dt Is Nothing Then Return
        If Not dt.Columns.Contains("StatusTutupBuku") Then dt.Columns.Add("StatusTutupBuku", GetType(String))
        Dim adaTutup As Boolean = dt.Columns.Contains("tutup")
        For Each row As DataRow In dt.Rows
            row("StatusTutupBuku") = If(adaTutup AndAlso Convert.ToString(row("tutup")) = "1", "SUDAH TUTUP BUKU", "BELUM TUTUP BUKU")
        Next
    End Sub

End Class
