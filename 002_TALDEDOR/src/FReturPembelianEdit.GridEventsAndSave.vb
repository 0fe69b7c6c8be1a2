' Handles the purchase-return edit grid and its save. Edits to the barcode, item and unit cells
' fill a line with defaults, account codes and unit conversions from the database. The shared
' isInternalChange flag makes the grid's own change events ignore writes the code makes itself.
' Row updates, row deletions and the header cut and cost boxes recompute totals through
' KalkulasiTotal. Saving recalculates every line and sums the totals, then in one MySQL
' transaction inserts or updates the trprheader row and replaces its trprdetail rows; FIFO posting
' runs after the commit.
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports MySql.Data.MySqlClient

Partial Public Class FReturPembelianEdit
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' kodeakunbiaya and kodeakunppn go into the header's kodeakunbiaya and kodeakunpajak columns
    ''' on save. Nothing in this file assigns them, so they must be set before SimpleButton1_Click
    ''' builds its parameters.
    ''' </summary>
    Private kodeakunbiaya As String
    Private kodeakunppn As String


    ''' <summary>
    ''' Reacts to user edits of a grid cell and branches on the column's Name: barcode, item name,
    ''' unit, and then any column that IsKalkulasiDetailColumn accepts.
    ''' </summary>
    Private Sub GridView1_CellValueChanged(sender As Object, e As CellValueChangedEventArgs) Handles GridView1.CellValueChanged
        Try
            ' Code that writes cells itself sets isInternalChange, so those writes return here
            ' instead of re-running the lookups and calculations below.
            If isInternalChange Then Return
            Dim value1 As String = Convert.ToString(e.Value)
            If e.Column.Name = "CLBarcode" Then
                Dim value As String = Convert.ToString(e.Value).Trim()
                If String.IsNullOrWhiteSpace(value) Then Return

                ' IsiBarangDariBarcode fills the row from the scanned code. On success, focus
                ' moves to the barcode cell of a fresh row.
                If IsiBarangDariBarcode(e.RowHandle, value) Then
                    FokusBarcodeBarisBaru()
                Else
                    ' On failure the barcode cell is blanked under the guard, so blanking it does
                    ' not re-enter this handler, and the editor is reopened for a retry.
                    isInternalChange = True
                    Try
                        GridView1.SetRowCellValue(e.RowHandle, CLBarcode, "")
                    Finally
                        isInternalChange = False
                    End Try

                    GridView1.FocusedColumn = CLBarcode
                    GridView1.ShowEditor()
                End If
                ' Barcode edits end here whether or not the barcode matched.
                Return
            End If

            If e.Column.Name = "CLNamaBarang" Then
                If isInternalChange Then Return
                isInternalChange = True
                Try
                    ' The item lookup's edit value is the item code, so value1 is copied into
                    ' KodeBarang as well.
                    GridView1.SetFocusedRowCellValue("KodeBarang", value1)
                    Try
                        Koneksi.bukaDB()
                        Koneksi.sqlCommand.Connection = Koneksi.sqlConnection

                        Dim namaLookupEdit As RepositoryItemLookUpEdit = TryCast(CLNamaBarang.ColumnEdit, RepositoryItemLookUpEdit)
                        Dim lookupRow As DataRowView = Nothing
                        If namaLookupEdit IsNot Nothing Then
                            ' Fetches the lookup's data row whose key equals the item code. If
                            ' there is none, the price stays 0 and the unit and PPN stay empty.
                            lookupRow = TryCast(namaLookupEdit.GetDataSourceRowByKeyValue(value1), DataRowView)
                        End If

                        Dim hargaBase As Decimal = 0
                        Dim satuanDefault As String = ""
                        Dim ppNDefault As String = ""

                        If lookupRow IsNot Nothing Then
                            ' A missing or unparsable hb value leaves hargaBase at 0.
                            Decimal.TryParse(GetLookupValue(lookupRow, "hb"), hargaBase)
                            satuanDefault = GetLookupValue(lookupRow, "satuan")
                            ppNDefault = GetLookupValue(lookupRow, "ppn")
                        End If

                        ' Choosing an item resets the line to quantity 1 with no discounts or cut,
                        ' so the unit price and line total both start at the base price; an hb of
                        ' 12500 puts 12500 in both cells.
                        GridView1.SetFocusedRowCellValue(CLQty, 1)
                        GridView1.SetFocusedRowCellValue(CLHargaSatuan, hargaBase)
                        GridView1.SetFocusedRowCellValue(CLHargaTotal, hargaBase)
                        GridView1.SetFocusedRowCellValue("Satuan", satuanDefault)
                        GridView1.SetFocusedRowCellValue(CLPPN, ppNDefault)
                        GridView1.SetFocusedRowCellValue(CLDisk1, 0)
                        GridView1.SetFocusedRowCellValue(CLDisk2, 0)
                        GridView1.SetFocusedRowCellValue(CLDisk3, 0)
                        GridView1.SetFocusedRowCellValue(CLPotongan, 0)
                        ' The guard blocks the change events these writes raise, so the line is
                        ' recalculated here explicitly. This runs before the msbarang and
                        ' conversion lookups below, using the lookup row's PPN and unit.
                        KalkulasiDetail()
                        ' Reads the item's sales, HPP and inventory account codes and its PPN from
                        ' msbarang; this PPN overwrites the one taken from the lookup row. If no
                        ' row matches, the account cells keep their values.
                        Koneksi.sqlCommand.CommandText = "select kodeakunpenjualan as KodeAkunPenjualan, kodeakunpersediaan as KodeAkunPersediaan, kodeakunhpp as KodeAkunHPP, ppn as PPN from msbarang where kodebarang = @kodebarang"
                        Koneksi.sqlCommand.Parameters.Clear()
                        Koneksi.sqlCommand.Parameters.AddWithValue("@kodebarang", value1)
                        Koneksi.sqlReader = Koneksi.sqlCommand.ExecuteReader

                        If Koneksi.sqlReader.HasRows Then
                            While Koneksi.sqlReader.Read()
                                GridView1.SetFocusedRowCellValue(CLKodeAkunHPP, Koneksi.sqlReader.Item("KodeAkunHPP"))
                                GridView1.SetFocusedRowCellValue(CLKodeAkunPenjualan, Koneksi.sqlReader.Item("KodeAkunPenjualan"))
                                GridView1.SetFocusedRowCellValue(CLKodeAkunPersediaan, Koneksi.sqlReader.Item("KodeAkunPersediaan"))
                                GridView1.SetFocusedRowCellValue(CLPPN, Koneksi.sqlReader.Item("PPN"))
                            End While
                        End If

                        ' The reader is closed before the ExecuteScalar below, because a
                        ' MySqlConnection allows only one open reader at a time.
                        If Not Koneksi.sqlReader Is Nothing AndAlso Not Koneksi.sqlReader.IsClosed Then
                            Koneksi.sqlReader.Close()
                        End If

                        ' If the item has a unit with conversion 1, that unit (and its conversion)
                        ' replaces the lookup's default unit.
                        Dim satuanDefaultKonversi As String = ""
                        Dim cmdSatuan As MySqlCommand = New MySqlCommand("select satuan from msbarangkonversi where kodebarang = @kode and konversi = 1 limit 1", Koneksi.sqlConnection)
                        cmdSatuan.Parameters.AddWithValue("@kode", value1)
                        Dim objSatuan = cmdSatuan.ExecuteScalar()
                        If objSatuan IsNot Nothing AndAlso Not IsDBNull(objSatuan) Then
                            satuanDefaultKonversi = objSatuan.ToString()
                        End If
                        If satuanDefaultKonversi <> "" Then
                            GridView1.SetFocusedRowCellValue("Satuan", satuanDefaultKonversi)
                            GridView1.SetFocusedRowCellValue(CLKonversi, 1)
                        End If

                        AturPosisiKolomQty()
                    Catch ex As Exception
                        ' Errors are shown to the user. Finally then closes the connection,
                        ' swallowing any error from closing it.
                        PopupHelper.Show(ex.Message)
                    Finally
                        Try
                            Koneksi.TutupDB()
                        Catch
                        End Try
                    End Try
                Finally
                    ' The flag is cleared even after an error, so later user edits are not
                    ' ignored.
                    isInternalChange = False
                End Try
            End If


            ' A unit change reads that unit's conversion factor and converted price for the row's
            ' item from msbarangkonversi.
            If e.Column.Name = "CLSatuan" Then
                Try
                    Koneksi.bukaDB()

                    Koneksi.sqlCommand.Connection = Koneksi.sqlConnection
                    Koneksi.sqlCommand.CommandType = CommandType.Text
                    Koneksi.sqlCommand.CommandText = "select konversi as konversi,hbkonversi as hb from msbarangkonversi where kodebarang = @kodebarang and satuan = @satuan limit 1"
                    Koneksi.sqlCommand.Parameters.Clear()
                    Koneksi.sqlCommand.Parameters.AddWithValue("@kodebarang", Convert.ToString(GridView1.GetFocusedRowCellValue("KodeBarang")))
                    Koneksi.sqlCommand.Parameters.AddWithValue("@satuan", Convert.ToString(GridView1.GetFocusedRowCellValue("Satuan")))
                    Koneksi.sqlReader = Koneksi.sqlCommand.ExecuteReader

                    If Koneksi.sqlReader.HasRows Then
                        While Koneksi.sqlReader.Read()
                            ' The guard stops these writes from re-entering the handler.
                            ' Recalculation happens once, at the IsKalkulasiDetailColumn check
                            ' below.
                            isInternalChange = True
                            Try
                                GridView1.SetFocusedRowCellValue(CLKonversi, Koneksi.sqlReader.Item("konversi"))
                                GridView1.SetFocusedRowCellValue(CLHargaSatuan, Koneksi.sqlReader.Item("hb"))
                            Finally
                                isInternalChange = False
                            End Try
                        End While
                    Else
                        ' If the item has no such unit, the row is removed and the handler exits.
                        ' Finally still closes the connection, and the deletion raises RowDeleted,
                        ' which recomputes the totals because the flag is clear.
                        PopupHelper.Show("Konversi tidak ada!")
                        GridView1.DeleteSelectedRows()
                        Exit Sub
                    End If

                Catch ex As Exception
                    PopupHelper.Show(ex.Message)
                    Exit Sub
                Finally
                    Try
                        Koneksi.TutupDB()
                    Catch
                    End Try
                End Try
            End If

            ' Item and unit edits fall through to here too, so the line is recomputed whenever the
            ' edited column is one that IsKalkulasiDetailColumn accepts.
            If IsKalkulasiDetailColumn(e.Column) Then
                KalkulasiDetail()
            End If

            If e.Column.Name = "CLBarcode" Then
                If Koneksi.sqlConnection.State = ConnectionState.Open Then
                    Koneksi.sqlConnection.Close()
                End If
                Try
                    Koneksi.bukaDB()

                    Koneksi.sqlCommand.Connection = Koneksi.sqlConnection
                    Koneksi.sqlCommand.CommandType = CommandType.Text
                    Koneksi.sqlCommand.CommandText = "select kodebarang from vwbarang where barcode = @barcode"
                    Koneksi.sqlCommand.Parameters.Clear()
                    Koneksi.sqlCommand.Parameters.AddWithValue("@barcode", Convert.ToString(GridView1.GetFocusedRowCellValue("Barcode")))
                    Koneksi.sqlReader = Koneksi.sqlCommand.ExecuteReader

                    If Koneksi.sqlReader.HasRows Then
                        While Koneksi.sqlReader.Read()
                            isInternalChange = True
                            Try
                                GridView1.SetFocusedRowCellValue(CLNamaBarang, Koneksi.sqlReader.Item("kodebarang"))
                            Finally
                                isInternalChange = False
                            End Try
                        End While
                    Else
                        PopupHelper.Show("Barang tidak ada!")
                        GridView1.DeleteSelectedRows()
                        Exit Sub
                    End If

                Catch ex As Exception
                    PopupHelper.Show(ex.Message)
                    Exit Sub
                Finally
                    Try
                        Koneksi.TutupDB()
                    Catch
                    End Try
                End Try
            End If

        Catch
            ' Any exception that escapes the inner handlers is swallowed here after the connection
            ' is closed, with no message.
            Koneksi.TutupDB()
        End Try
    End Sub

    ''' <summary>
    ''' The delete button in the row asks for confirmation, naming the item, and deletes only on
    ''' Yes.
    ''' </summary>
    Private Sub RepositoryItemButtonEdit3_Click(sender As Object, e As EventArgs) Handles RepositoryItemButtonEdit3.Click

        Dim tanya As DialogResult
        tanya = PopupHelper.Show("Yakin Hapus " & Convert.ToString(GridView1.GetFocusedRowCellValue("NamaBarang")) & " ?", "Hapus", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If tanya = DialogResult.Yes Then
            GridView1.DeleteSelectedRows()
        Else
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' A deleted row changes the return total, so totals and UpdateBarangTerjual are refreshed,
    ''' except during the code's own writes.
    ''' </summary>
    Private Sub GridView1_RowDeleted(sender As Object, e As DevExpress.Data.RowDeletedEventArgs) Handles GridView1.RowDeleted
        If isInternalChange Then Return
        KalkulasiTotal()
        UpdateBarangTerjual()
    End Sub

    ''' <summary>
    ''' A committed row edit refreshes the totals in the same way as a deletion.
    ''' </summary>
    Private Sub GridView1_RowUpdated(sender As Object, e As RowObjectEventArgs) Handles GridView1.RowUpdated
        If isInternalChange Then Return
        KalkulasiTotal()
        UpdateBarangTerjual()
    End Sub

    ''' <summary>
    ''' The header cut and other-cost boxes feed the grand total, so each change recomputes it.
    ''' </summary>
    Private Sub txtpotongan_EditValueChanged(sender As Object, e As EventArgs) Handles txtpotongan.EditValueChanged
        KalkulasiTotal()
    End Sub

    Private Sub txtbiayalain_EditValueChanged(sender As Object, e As EventArgs) Handles txtbiayalain.EditValueChanged
        KalkulasiTotal()
    End Sub

    ''' <summary>
    ''' A new row starts at quantity 1 with zero discounts and cut. The location is filled only when
    ''' GetDefaultLokasiKode returns a non-empty code.
    ''' </summary>
    Private Sub GridView1_InitNewRow(sender As Object, e As InitNewRowEventArgs) Handles GridView1.InitNewRow
        GridView1.SetRowCellValue(e.RowHandle, CLQty, 1)
        GridView1.SetRowCellValue(e.RowHandle, CLDisk1, 0)
        GridView1.SetRowCellValue(e.RowHandle, CLDisk2, 0)
        GridView1.SetRowCellValue(e.RowHandle, CLDisk3, 0)
        GridView1.SetRowCellValue(e.RowHandle, CLPotongan, 0)

        Dim defaultLokasi As String = GetDefaultLokasiKode()
        If Not String.IsNullOrEmpty(defaultLokasi) Then
            GridView1.SetRowCellValue(e.RowHandle, CLLokasi, defaultLokasi)
        End If
    End Sub

    ''' <summary>
    ''' When the unit editor opens, its list is rebound to the units of the row's item through
    ''' GetSatuan, and PopulateColumns rebuilds the dropdown columns for that source. A row with no
    ''' item passes an empty code.
    ''' </summary>
    Private Sub GridView1_ShownEditor(sender As Object, e As EventArgs) Handles GridView1.ShownEditor
        Dim view As GridView = TryCast(sender, GridView)
        If view Is Nothing OrElse Not view.FocusedColumn Is CLSatuan Then Return
        Dim kodeBarang As String = Convert.ToString(view.GetFocusedRowCellValue("KodeBarang"))
        Dim editor As LookUpEdit = TryCast(view.ActiveEditor, LookUpEdit)

        If Not editor Is Nothing Then
            Dim repositoryItemLookUpEdit As RepositoryItemLookUpEdit = editor.Properties

            If Not repositoryItemLookUpEdit Is Nothing Then
                repositoryItemLookUpEdit.DataSource = GetSatuan(kodeBarang)
                repositoryItemLookUpEdit.PopulateColumns()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Focus changes made while loadingData is set do not refresh UpdateBarangTerjual.
    ''' </summary>
    Private Sub GridView1_FocusedRowChanged(sender As Object, e As FocusedRowChangedEventArgs) Handles GridView1.FocusedRowChanged
        If loadingData Then Return
        UpdateBarangTerjual()
    End Sub

    Private Sub GridView1_MouseMove(sender As Object, e As MouseEventArgs) Handles GridView1.MouseMove

    End Sub

    Private Sub SimpleButton1_Click(sender As Object, e As EventArgs) Handles SimpleButton1.Click
        ' isiakunheader runs first. A closed accounting period for the return date then stops the
        ' save before anything is written.
        isiakunheader()
        If Not Koneksi.EnsureTransaksiPeriodeTerbuka(dttanggal.Value, "Retur Pembelian") Then Exit Sub
        Try
            Koneksi.bukaDB()
            ' The PPN method of the original purchase is loaded before the lines are recalculated
            ' below.
            LoadMetodePpnDariPembelian(txtnoasli.Text.Trim())
        Finally
            Try
                Koneksi.TutupDB()
            Catch
            End Try
        End Try

        ' KalkulasiDetail works on the focused row, so each row is focused in turn. Every focus
        ' change also raises FocusedRowChanged, which runs UpdateBarangTerjual unless loadingData
        ' is set.
        For r As Integer = 0 To GridView1.DataRowCount - 1
            GridView1.FocusedRowHandle = r
            KalkulasiDetail()
        Next

        Dim totalRetur As Decimal = 0D
        Dim totalPajakRetur As Decimal = 0D
        ' Sums the recalculated line totals and line taxes across all rows.
        For x As Integer = 0 To GridView1.DataRowCount - 1
            totalRetur += CDec(GetCellDouble(GridView1, x, "HargaTotal"))
            totalPajakRetur += CDec(GetCellDouble(GridView1, x, "PajakDetail"))
        Next

        Dim biaya As Decimal = 0D
        Dim potonganHeader As Decimal = 0D
        Dim totalBayar As Decimal
        ' An empty or unparsable cost or cut entry becomes 0. biaya is the header cut net of other
        ' costs (Potongan less Biaya Lain), taken off as the screen's Total Akhir takes them.
        Decimal.TryParse(txtbiayalain.Text, biaya)
        Decimal.TryParse(txtpotongan.Text, potonganHeader)
        biaya = potonganHeader - biaya
        ' Example: lines totalling 1000000 with 110000 tax, a cut of 50000 and other costs of
        ' 20000 give biaya = 30000 and totalBayar = 1000000 + 110000 - 30000 = 1080000.
        totalBayar = totalRetur + totalPajakRetur - biaya
        ' The original purchase number is stored in whichever header column GetKolomReferensiRetur
        ' names.
        Dim koderef As String = txtnoasli.Text.Trim()
        Dim tran As MySqlTransaction = Nothing

        Try
            Koneksi.bukaDB()
            ' The schema lookups run before the transaction opens. The returned column name is
            ' joined into the SQL text rather than passed as a parameter.
            Dim kolomReferensi As String = GetKolomReferensiRetur()
            Dim hasKeteranganHeader As Boolean = TableHasColumn("trprheader", "keterangan")
            tran = Koneksi.sqlConnection.BeginTransaction()

            Dim retExists As Boolean
            ' Whether a header with this return code already exists decides between insert and
            ' update. The check runs inside the transaction.
            Using cmdCheck As New MySqlCommand("Select 1 from trprheader where kodepr = @kode", Koneksi.sqlConnection, tran)
                cmdCheck.Parameters.AddWithValue("@kode", txtkodepo.Text)
                retExists = (cmdCheck.ExecuteScalar() IsNot Nothing)
            End Using

            If Not retExists Then
                ' The insert stamps both tanggalcreated and tanggaledit, while the update below
                ' leaves tanggalcreated untouched. Both kodeakuntotal and kodeakunretur receive
                ' kodeakuntotal. The keterangan column is written only if the table has it.
                Dim sqlInsert As String = "insert into trprheader(kodepr, tanggalcreated, kodesupplier, " & kolomReferensi & ", biaya, subtotal, pajak, total, tanggaledit, tanggalfaktur, kodeakunbiaya, kodeakunpajak, kodeakuntotal, kodeakunretur, kodedivisi, potongan"
                If hasKeteranganHeader Then
                    sqlInsert &= ", keterangan"
                End If
                sqlInsert &= ") values(@kodepr, @tglcreated, @kdsupp, @koderef, @biaya, @subtotal, @pajak, @total, @tgledit, @tglfaktur, @akunbiaya, @akunpajak, @akuntotal, @akunretur, @divisi, @potongan"
                If hasKeteranganHeader Then
                    sqlInsert &= ", @keterangan"
                End If
                sqlInsert &= ")"
                Using cmdInsert As New MySqlCommand(sqlInsert, Koneksi.sqlConnection, tran)
                    cmdInsert.Parameters.AddWithValue("@kodepr", txtkodepo.Text)
                    cmdInsert.Parameters.AddWithValue("@tglcreated", DateTime.Now)
                    cmdInsert.Parameters.AddWithValue("@kdsupp", lookupsupplier.GetColumnValue("KodeSupplier").ToString)
                    cmdInsert.Parameters.AddWithValue("@koderef", koderef)
                    cmdInsert.Parameters.AddWithValue("@biaya", biaya)
                    cmdInsert.Parameters.AddWithValue("@subtotal", totalRetur)
                    cmdInsert.Parameters.AddWithValue("@pajak", totalPajakRetur)
                    cmdInsert.Parameters.AddWithValue("@total", totalBayar)
                    cmdInsert.Parameters.AddWithValue("@tgledit", DateTime.Now)
                    cmdInsert.Parameters.AddWithValue("@tglfaktur", dttanggal.Value)
                    cmdInsert.Parameters.AddWithValue("@akunbiaya", kodeakunbiaya)
                    cmdInsert.Parameters.AddWithValue("@akunpajak", kodeakunppn)
                    cmdInsert.Parameters.AddWithValue("@akuntotal", kodeakuntotal)
                    cmdInsert.Parameters.AddWithValue("@akunretur", kodeakuntotal)
                    cmdInsert.Parameters.AddWithValue("@divisi", Form1.DIVISI.Caption)
                    cmdInsert.Parameters.AddWithValue("@potongan", potonganHeader)
                    If hasKeteranganHeader Then
                        cmdInsert.Parameters.AddWithValue("@keterangan", txtketerangan.Text)
                    End If
                    cmdInsert.ExecuteNonQuery()
                End Using
            Else
                Dim sqlUpdate As String = "update trprheader set kodesupplier=@kdsupp, " & kolomReferensi & "=@koderef, biaya=@biaya, subtotal=@subtotal, pajak=@pajak, total=@total, tanggaledit=@tgledit, tanggalfaktur=@tglfaktur, kodeakunbiaya=@akunbiaya, kodeakunpajak=@akunpajak, kodeakuntotal=@akuntotal, kodeakunretur=@akunretur, kodedivisi=@divisi, potongan=@potongan"
                If hasKeteranganHeader Then
                    sqlUpdate &= ", keterangan=@keterangan"
                End If
                sqlUpdate &= " where kodepr=@kodepr"
                Using cmdUpdate As New MySqlCommand(sqlUpdate, Koneksi.sqlConnection, tran)
                    cmdUpdate.Parameters.AddWithValue("@kodepr", txtkodepo.Text)
                    cmdUpdate.Parameters.AddWithValue("@kdsupp", lookupsupplier.GetColumnValue("KodeSupplier").ToString)
                    cmdUpdate.Parameters.AddWithValue("@koderef", koderef)
                    cmdUpdate.Parameters.AddWithValue("@biaya", biaya)
                    cmdUpdate.Parameters.AddWithValue("@subtotal", totalRetur)
                    cmdUpdate.Parameters.AddWithValue("@pajak", totalPajakRetur)
                    cmdUpdate.Parameters.AddWithValue("@total", totalBayar)
                    cmdUpdate.Parameters.AddWithValue("@tgledit", DateTime.Now)
                    cmdUpdate.Parameters.AddWithValue("@tglfaktur", dttanggal.Value)
                    cmdUpdate.Parameters.AddWithValue("@akunbiaya", kodeakunbiaya)
                    cmdUpdate.Parameters.AddWithValue("@akunpajak", kodeakunppn)
                    cmdUpdate.Parameters.AddWithValue("@akuntotal", kodeakuntotal)
                    cmdUpdate.Parameters.AddWithValue("@akunretur", kodeakuntotal)
                    cmdUpdate.Parameters.AddWithValue("@divisi", Form1.DIVISI.Caption)
                    cmdUpdate.Parameters.AddWithValue("@potongan", potonganHeader)
                    If hasKeteranganHeader Then
                        cmdUpdate.Parameters.AddWithValue("@keterangan", txtketerangan.Text)
                    End If
                    cmdUpdate.ExecuteNonQuery()
                End Using
            End If
            ' The detail lines are replaced as a whole: every row for this return is deleted, then
            ' the grid rows are inserted again. All of this happens in the same transaction, so a
            ' failure keeps the old lines.
            Using cmdHapus As New MySqlCommand("delete from trprdetail where kodepr=@kodepr", Koneksi.sqlConnection, tran)
                cmdHapus.Parameters.AddWithValue("@kodepr", txtkodepo.Text)
                cmdHapus.ExecuteNonQuery()
            End Using

            For x As Integer = 0 To GridView1.DataRowCount - 1
                Dim kodeBarang As String = Convert.ToString(GridView1.GetRowCellValue(x, "KodeBarang"))
                ' Rows without an item code are skipped, but x still advances, so urutan and ID
                ' keep grid positions and can have gaps.
                If String.IsNullOrEmpty(kodeBarang) Then Continue For

                Dim qty As Decimal = CDec(GetCellDouble(GridView1, x, "Qty"))
                Dim satuan As String = Convert.ToString(GridView1.GetRowCellValue(x, "Satuan"))
                Dim hargasatuan As Decimal = CDec(GetCellDouble(GridView1, x, "HargaSatuan"))
                Dim disc1 As Decimal = CDec(GetCellDouble(GridView1, x, "Disk1"))
                Dim diskon2 As Decimal = CDec(GetCellDouble(GridView1, x, "Disk2"))
                Dim diskon3 As Decimal = CDec(GetCellDouble(GridView1, x, "Disk3"))
                Dim potongan As Decimal = CDec(GetCellDouble(GridView1, x, "Potongan"))
                Dim hargatotal As Decimal = CDec(GetCellDouble(GridView1, x, "HargaTotal"))
                Dim ppn As String = Convert.ToString(GridView1.GetRowCellValue(x, "PPN"))
                Dim pajakdetail As Decimal = CDec(GetCellDouble(GridView1, x, "PajakDetail"))
                Dim akunpenjualan As String = Convert.ToString(GridView1.GetRowCellValue(x, "KodeAkunPenjualan"))
                Dim akunhpp As String = Convert.ToString(GridView1.GetRowCellValue(x, "KodeAkunHPP"))
                Dim akunpersediaan As String = Convert.ToString(GridView1.GetRowCellValue(x, "KodeAkunPersediaan"))
                Dim konversi As Decimal = CDec(GetCellDouble(GridView1, x, "Konversi"))
                Dim kodelokasi As String = Convert.ToString(GridView1.GetRowCellValue(x, "Lokasi"))
                ' The ID joins the item code, the return code, a dash and the grid index; item
                ' BRG01 at index 2 of return PR001 gives "BRG01PR001-2" with urutan 3.
                Dim idDetail As String = kodeBarang & txtkodepo.Text & "-" & x.ToString

                Using cmdDetail As New MySqlCommand("insert into trprdetail(kodepr, kodebarang, qty, satuan, hargasatuan, diskon1, diskon2, diskon3, potongan, hargatotal, PPN, pajakdetail, kodeakunpenjualan, kodeakunhpp, kodeakunpersediaan, konversi, kodelokasi, ID, urutan) values(@kodepr, @kodebarang, @qty, @satuan, @hargasatuan, @disk1, @disk2, @disk3, @potongan, @hargatotal, @ppn, @pajakdetail, @akunjual, @akunhpp, @akunpers, @konversi, @kodelokasi, @id, @urutan)", Koneksi.sqlConnection, tran)
                    cmdDetail.Parameters.AddWithValue("@kodepr", txtkodepo.Text)
                    cmdDetail.Parameters.AddWithValue("@kodebarang", kodeBarang)
                    cmdDetail.Parameters.AddWithValue("@qty", qty)
                    cmdDetail.Parameters.AddWithValue("@satuan", satuan)
                    cmdDetail.Parameters.AddWithValue("@hargasatuan", hargasatuan)
                    cmdDetail.Parameters.AddWithValue("@disk1", disc1)
                    cmdDetail.Parameters.AddWithValue("@disk2", diskon2)
                    cmdDetail.Parameters.AddWithValue("@disk3", diskon3)
                    cmdDetail.Parameters.AddWithValue("@potongan", potongan)
                    cmdDetail.Parameters.AddWithValue("@hargatotal", hargatotal)
                    cmdDetail.Parameters.AddWithValue("@ppn", ppn)
                    cmdDetail.Parameters.AddWithValue("@pajakdetail", pajakdetail)
                    cmdDetail.Parameters.AddWithValue("@akunjual", akunpenjualan)
                    cmdDetail.Parameters.AddWithValue("@akunhpp", akunhpp)
                    cmdDetail.Parameters.AddWithValue("@akunpers", akunpersediaan)
                    cmdDetail.Parameters.AddWithValue("@konversi", konversi)
                    cmdDetail.Parameters.AddWithValue("@kodelokasi", kodelokasi)
                    cmdDetail.Parameters.AddWithValue("@id", idDetail)
                    cmdDetail.Parameters.AddWithValue("@urutan", x + 1)
                    cmdDetail.ExecuteNonQuery()
                End Using
            Next

            ' FIFO posting runs after the commit, outside the transaction. If it throws, the
            ' Catch's rollback on the committed transaction fails silently and the saved header
            ' and lines stay.
            tran.Commit()
            PostFifoReturPembelian(txtkodepo.Text)
            PopupHelper.Show("Data retur pembelian tersimpan.")
            ResetFormAfterSave()
        Catch ex As Exception
            ' Rollback is best effort; its own errors are swallowed so that the original error
            ' message is the one shown.
            Try
                If Not tran Is Nothing Then tran.Rollback()
            Catch
            End Try
            PopupHelper.Show(ex.Message)
        Finally
            Try
                ' Disposing the transaction and closing the connection run on every path, each
                ' ignoring its own failure.
                If Not tran Is Nothing Then tran.Dispose()
            Catch
            End Try
            Try
                Koneksi.TutupDB()
            Catch
            End Try
        End Try
    End Sub

End Class
