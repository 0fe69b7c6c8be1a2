Imports DevExpress.XtraEditors
Imports MySql.Data.MySqlClient

Partial Public Class FOrderPembelianEdit
    Inherits DevExpress.XtraEditors.XtraForm

    Dim kodeakunbiaya As String
    Dim kodeakunppn As String
    Dim kodeakuntotal As String
    Dim kodeakunpotongan As String

    ''' <summary>
    ''' The account codes are loaded first because kodeakunpotongan is written into every detail
    ''' row.
    ''' </summary>
    Private Sub SimpleButton1_Click(sender As Object, e As EventArgs) Handles SimpleButton1.Click
        isiakunheader()
        ' The save is abandoned before any database work if the period for the order date is
        ' closed.
        If Not Koneksi.EnsureTransaksiPeriodeTerbuka(dttanggal.Value, "Order Pembelian") Then
            Return
        End If

        Dim ttlbarang As Decimal = 0
        Dim ttlPPN As Decimal = 0
        For i As Integer = 0 To GridView1.DataRowCount - 1
            ttlbarang += CDec(GetCellDouble(GridView1, i, "HargaTotal"))
            ttlPPN += CDec(GetCellDouble(GridView1, i, "PajakDetail"))
        Next

        Dim biayaLainSimpan As Decimal = 0
        ' On a parse failure this leaves 0, so empty or invalid text counts as no other costs.
        Decimal.TryParse(txtbiayalain.Text, biayaLainSimpan)

        ' Other costs are subtracted from the goods total before tax is added. For example, goods
        ' of 1,000,000 minus other costs of 50,000 give 950,000, and adding tax of 95,000 gives
        ' 1,045,000.
        Dim TotDiskon As Decimal = ttlbarang - biayaLainSimpan
        Dim grandtotal As Decimal = TotDiskon + ttlPPN

        Dim dbTrans As MySqlTransaction = Nothing
        Try
            Koneksi.bukaDB()
            dbTrans = Koneksi.sqlConnection.BeginTransaction()
            ' This runs before the column lists are read, so any change it makes inside the
            ' transaction shows up in them.
            EnsureOrderPembelianPpnHppColumns(dbTrans)

            ' Only columns that actually exist in the active database are written, so the same
            ' form can save to tables with differing schemas.
            Dim headerColumns = GetExistingColumns("trpoheader", dbTrans)
            If headerColumns.Count = 0 Then
                Throw New Exception("Tabel trpoheader tidak ditemukan di database aktif.")
            End If

            ' The table is keyed by kodepo when that column exists, and by kodepi otherwise. Only
            ' these two fixed names are ever concatenated into the SQL.
            Dim headerKeyColumn As String = If(headerColumns.Contains("kodepo"), "kodepo", "kodepi")
            Dim supplierValue As String = ""
            ' EditValue is preferred. The KodeSupplier column is used only when EditValue is
            ' Nothing, and the value stays empty if both are missing.
            If lookupsupplier.EditValue IsNot Nothing Then
                supplierValue = lookupsupplier.EditValue.ToString
            ElseIf lookupsupplier.GetColumnValue("KodeSupplier") IsNot Nothing Then
                supplierValue = lookupsupplier.GetColumnValue("KodeSupplier").ToString
            End If

            Dim headerExists As Boolean
            ' This is checked inside the transaction and decides between insert and update.
            Using cekCmd As New MySqlCommand("Select 1 from trpoheader where " & headerKeyColumn & " = @kode", Koneksi.sqlConnection, dbTrans)
                cekCmd.Parameters.AddWithValue("@kode", txtkodepo.Text)
                headerExists = (cekCmd.ExecuteScalar() IsNot Nothing)
            End Using

            Dim valueMap = BuildValueMap(
                headerKeyColumn,
                txtkodepo.Text,
                supplierValue,
                biayaLainSimpan,
                ttlbarang,
                TotDiskon,
                ttlPPN,
                grandtotal
            )

            Dim insertHeaderColumns As New List(Of String)
            For Each keyValue In valueMap
                If headerColumns.Contains(keyValue.Key) Then
                    insertHeaderColumns.Add(keyValue.Key)
                End If
            Next
            If insertHeaderColumns.Count = 0 Then
                Throw New Exception("Tidak ada kolom yang cocok untuk penyimpanan trpoheader.")
            End If

            If Not headerExists Then
                Dim headerParamNames As New List(Of String)
                For Each columnName In insertHeaderColumns
                    headerParamNames.Add("@" & columnName)
                Next
                Dim insertHeaderSql As String =
                "insert into trpoheader(" & String.Join(",", insertHeaderColumns.ToArray) & ") values(" & String.Join(",", headerParamNames.ToArray) & ")"
                Using cmdHeader As New MySqlCommand(insertHeaderSql, Koneksi.sqlConnection, dbTrans)
                    For Each columnName In insertHeaderColumns
                        ' Nothing values are written as DBNull.
                        cmdHeader.Parameters.AddWithValue("@" & columnName, If(valueMap(columnName), DBNull.Value))
                    Next
                    cmdHeader.ExecuteNonQuery()
                End Using
            Else
                Dim updateAssignments As New List(Of String)
                For Each columnName In insertHeaderColumns
                    ' The key column is left out of SET but still gets its parameter below,
                    ' because the WHERE clause uses it.
                    If Not columnName.Equals(headerKeyColumn, StringComparison.OrdinalIgnoreCase) Then
                        updateAssignments.Add(columnName & "=@" & columnName)
                    End If
                Next
                ' This is reached when the key column is the only one that matched.
                If updateAssignments.Count = 0 Then
                    Throw New Exception("Tidak ada kolom update yang cocok untuk trpoheader.")
                End If

                Dim updateHeaderSql As String =
                "update trpoheader set " & String.Join(",", updateAssignments.ToArray) & " where " & headerKeyColumn & "=@" & headerKeyColumn
                Using cmdHeader As New MySqlCommand(updateHeaderSql, Koneksi.sqlConnection, dbTrans)
                    For Each columnName In insertHeaderColumns
                        cmdHeader.Parameters.AddWithValue("@" & columnName, If(valueMap(columnName), DBNull.Value))
                    Next
                    cmdHeader.ExecuteNonQuery()
                End Using
            End If

            Dim detailColumns = GetExistingColumns("trpodetail", dbTrans)
            If detailColumns.Count = 0 Then
                Throw New Exception("Tabel trpodetail tidak ditemukan di database aktif.")
            End If
            Dim detailKeyColumn As String = If(detailColumns.Contains("kodepo"), "kodepo", "kodepi")

            ' Detail rows are replaced wholesale: all existing lines for this code are deleted,
            ' then the grid is reinserted. If any step fails, the rollback brings the old lines
            ' back.
            Using delCmd As New MySqlCommand("delete from trpodetail where " & detailKeyColumn & "=@kode", Koneksi.sqlConnection, dbTrans)
                delCmd.Parameters.AddWithValue("@kode", txtkodepo.Text)
                delCmd.ExecuteNonQuery()
            End Using

            For j As Integer = 0 To GridView1.DataRowCount - 1
                Dim kodebarang As String = Convert.ToString(GridView1.GetRowCellValue(j, "KodeBarang"))
                ' Rows without an item code are skipped. Their index is still consumed, so id and
                ' urutan can have gaps.
                If String.IsNullOrEmpty(kodebarang) Then
                    Continue For
                End If

                Dim qty As Decimal = CDec(GetCellDouble(GridView1, j, "Qty"))
                Dim satuan As String = Convert.ToString(GridView1.GetRowCellValue(j, "Satuan"))
                Dim hargasatuan As Decimal = CDec(GetCellDouble(GridView1, j, "HargaSatuan"))
                Dim disk1 As Decimal = CDec(GetCellDouble(GridView1, j, "Disk1"))
                Dim disk2 As Decimal = CDec(GetCellDouble(GridView1, j, "Disk2"))
                Dim disk3 As Decimal = CDec(GetCellDouble(GridView1, j, "Disk3"))
                Dim potongan As Decimal = CDec(GetCellDouble(GridView1, j, "Potongan"))
                Dim hargatotal As Decimal = CDec(GetCellDouble(GridView1, j, "HargaTotal"))
                Dim ppn As String = Convert.ToString(GridView1.GetRowCellValue(j, "PPN"))
                Dim pajakdetail As Decimal = CDec(GetCellDouble(GridView1, j, "PajakDetail"))
                Dim kodeakunpenjualan As String = Convert.ToString(GridView1.GetRowCellValue(j, "KodeAkunPenjualan"))
                Dim kodeakunhpp As String = Convert.ToString(GridView1.GetRowCellValue(j, "KodeAkunHPP"))
                Dim kodeakunpersediaan As String = Convert.ToString(GridView1.GetRowCellValue(j, "KodeAkunPersediaan"))
                Dim konversi As Decimal = CDec(GetCellDouble(GridView1, j, "Konversi"))
                ' A zero or negative conversion is treated as 1, so qtyPcs never multiplies down
                ' to zero for a positive qty.
                If konversi <= 0 Then konversi = 1
                Dim kodelokasi As String = Convert.ToString(GridView1.GetRowCellValue(j, "Lokasi"))

                ' Cost per smallest unit. For example, 2 boxes with a conversion of 12 give 24
                ' pieces. A line total of 264,000 with 24,000 inclusive tax nets to 240,000, and
                ' 240,000 / 24 gives an hpp of 10,000.
                Dim qtyPcs As Decimal = qty * konversi
                Dim hpp As Decimal = 0
                ' When qtyPcs is zero or less, hpp stays 0 instead of dividing by zero.
                If qtyPcs > 0 Then
                    Dim hargaNettoTotal As Decimal = hargatotal
                    ' Tax is removed from the line total only under the INCLUSIVE method and when
                    ' the line's PPN flag is not "N". Otherwise the full line total is the cost.
                    If Koneksi.NormalizeMetodePpn(Koneksi.metodeppn, Koneksi.dasarppn) = "INCLUSIVE" AndAlso ppn <> "N" Then
                        hargaNettoTotal -= pajakdetail
                    End If
                    hpp = hargaNettoTotal / qtyPcs
                End If

                ' Keys are case-insensitive, so the lookups by column name below match whatever
                ' case the column list uses.
                Dim detailValueMap As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
                detailValueMap(detailKeyColumn) = txtkodepo.Text
                detailValueMap("kodebarang") = kodebarang
                detailValueMap("qty") = qty
                ' On a new order nothing has been received or sold yet, so the remainder equals
                ' the ordered qty.
                detailValueMap("qtymasuk") = 0D
                detailValueMap("qtyterjual") = 0D
                detailValueMap("sisa") = qty
                detailValueMap("satuan") = satuan
                detailValueMap("hargasatuan") = hargasatuan
                detailValueMap("diskon1") = disk1
                detailValueMap("diskon2") = disk2
                detailValueMap("diskon3") = disk3
                detailValueMap("potongan") = potongan
                detailValueMap("hargatotal") = hargatotal
                detailValueMap("ppn") = ppn
                detailValueMap("pajakdetail") = pajakdetail
                detailValueMap("kodeakunpenjualan") = If(String.IsNullOrWhiteSpace(kodeakunpenjualan), "", kodeakunpenjualan)
                detailValueMap("kodeakunhpp") = If(String.IsNullOrWhiteSpace(kodeakunhpp), "", kodeakunhpp)
                detailValueMap("kodeakunpersediaan") = If(String.IsNullOrWhiteSpace(kodeakunpersediaan), "", kodeakunpersediaan)
                detailValueMap("kodeakunpotongan") = If(String.IsNullOrWhiteSpace(kodeakunpotongan), "", kodeakunpotongan)
                detailValueMap("konversi") = konversi
                detailValueMap("kodelokasi") = kodelokasi
                detailValueMap("sisastock") = 0D
                detailValueMap("hbterakhir") = hpp
                detailValueMap("hpp") = hpp
                ' The id is the order code plus the six-digit row number, for example
                ' "<kode>-000003" for the third row.
                detailValueMap("id") = txtkodepo.Text & "-" & (j + 1).ToString("D6")
                detailValueMap("urutan") = j + 1
                detailValueMap("dlt") = "0"

                Dim detailInsertColumns As New List(Of String)
                For Each keyValue In detailValueMap
                    If detailColumns.Contains(keyValue.Key) Then
                        detailInsertColumns.Add(keyValue.Key)
                    End If
                Next
                If detailInsertColumns.Count = 0 Then
                    Continue For
                End If

                Dim detailParamNames As New List(Of String)
                For Each columnName In detailInsertColumns
                    detailParamNames.Add("@" & columnName)
                Next

                Dim sSql As String =
                "insert into trpodetail(" & String.Join(",", detailInsertColumns.ToArray) & ") values(" & String.Join(",", detailParamNames.ToArray) & ")"
                Using cmd As New MySqlCommand(sSql, Koneksi.sqlConnection, dbTrans)
                    For Each columnName In detailInsertColumns
                        cmd.Parameters.AddWithValue("@" & columnName, If(detailValueMap(columnName), DBNull.Value))
                    Next
                    cmd.ExecuteNonQuery()
                End Using
            Next

            ' The form is reset only after a commit, so a failed save keeps the user's input on
            ' screen.
            dbTrans.Commit()
            PopupHelper.Show("Data order pembelian tersimpan.")
            RefreshOrderPembelianListIfOpen()
            ResetFormAfterSave()

        Catch ex As Exception
            ' A failing rollback is ignored so that the original error is still shown.
            Try
                If dbTrans IsNot Nothing Then
                    dbTrans.Rollback()
                End If
            Catch
            End Try

            Dim msgError As String = ex.Message
            ' The inner exception's message is appended because database errors often carry the
            ' useful detail there.
            If ex.InnerException IsNot Nothing AndAlso Not String.IsNullOrEmpty(ex.InnerException.Message) Then
                msgError &= Environment.NewLine & ex.InnerException.Message
            End If
            PopupHelper.Show(msgError)
        Finally
            ' The transaction and connection are always released. Errors here are swallowed so
            ' they cannot replace the save result.
            Try
                If dbTrans IsNot Nothing Then
                    dbTrans.Dispose()
                End If
            Catch
            End Try
            Try
                Koneksi.TutupDB()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Prepares the form for a new order: status NEW, a freshly generated code, zeroed totals and
    ''' an empty grid.
    ''' </summary>
    Private Sub ResetFormAfterSave()
        statusorderpembelian = "NEW"
        KodeOtomatisPembelian()
        txtketerangan.EditValue = ""
        txtbiayalain.EditValue = 0D
        txtpotongan.EditValue = 0D
        txtdppembelian.EditValue = 0D
        txtsubtotal.EditValue = 0D
        txtpajak.EditValue = 0D
        txttotalakhir.EditValue = 0D
        txtsisa.EditValue = 0D
        lbljumlahitem.Text = "Jumlah Item : 0"

        ' The first supplier is selected only when the first data-source value can be found again
        ' by KodeSupplier.
        If lookupsupplier.Properties.DataSource IsNot Nothing Then
            If lookupsupplier.Properties.GetDataSourceRowIndex("KodeSupplier",
                                                               lookupsupplier.Properties.GetDataSourceValue(lookupsupplier.Properties.ValueMember, 0)) >= 0 Then
                lookupsupplier.ItemIndex = 0
            End If
        End If

        GridView1.BeginUpdate()
        Try
            ' Rows are deleted from last to first so that the remaining indices do not shift.
            For i As Integer = GridView1.RowCount - 1 To 0 Step -1
                GridView1.DeleteRow(i)
            Next
        Finally
            GridView1.EndUpdate()
        End Try
    End Sub

    ''' <summary>
    ''' Fills the four header account codes from the global values. Any that are blank fall back to
    ''' the PEMBELIAN setup entries, defaulting to an empty string.
    ''' </summary>
    Public Sub isiakunheader()
        ' The setup cache is loaded only when it is missing or empty.
        If Koneksi.setupAkunCache Is Nothing OrElse Koneksi.setupAkunCache.Count = 0 Then
            Koneksi.LoadSetupAkunGlobal()
        End If

        kodeakunbiaya = Koneksi.gKodeAkunPembelianBiaya
        kodeakunppn = Koneksi.gKodeAkunPembelianPpn
        kodeakuntotal = Koneksi.gKodeAkunPembelianTotal
        kodeakunpotongan = Koneksi.gKodeAkunPembelianPotongan

        If String.IsNullOrWhiteSpace(kodeakunbiaya) Then
            kodeakunbiaya = Koneksi.GetSetupAkun("PEMBELIAN", "KODE AKUN BIAYA", "")
        End If
        If String.IsNullOrWhiteSpace(kodeakunppn) Then
            kodeakunppn = Koneksi.GetSetupAkun("PEMBELIAN", "KODE AKUN PPN", "")
        End If
        If String.IsNullOrWhiteSpace(kodeakuntotal) Then
            kodeakuntotal = Koneksi.GetSetupAkun("PEMBELIAN", "KODE AKUN BAYAR", "")
        End If
        If String.IsNullOrWhiteSpace(kodeakunpotongan) Then
            kodeakunpotongan = Koneksi.GetSetupAkun("PEMBELIAN", "KODE AKUN POTONGAN", "")
        End If
    End Sub

    Private Sub SimpleButton2_Click(sender As Object, e As EventArgs) Handles SimpleButton2.Click
        ShowJurnalTransaksiForm(Me, txtkodepo.Text, "trpoheader", "kodepo")
    End Sub

    Private Sub SimpleButton4_Click(sender As Object, e As EventArgs) Handles SimpleButton4.Click
        If Koneksi.MsgBox("Yakin Ingin Keluar Dari Pembelian?", MsgBoxStyle.YesNo, "Exit") = vbYes Then
            ' This is set before Close so the closing is marked as already confirmed.
            isCloseConfirmed = True
            Me.Close()
        End If
    End Sub

    Public Sub kodeotomatis()
        KodeOtomatisPembelian()
    End Sub

    Public Sub data_record()
        ' An empty code loads nothing.
        If String.IsNullOrWhiteSpace(txtkodepo.Text) Then Return
        LoadPembelianExisting(txtkodepo.Text)
    End Sub

End Class
