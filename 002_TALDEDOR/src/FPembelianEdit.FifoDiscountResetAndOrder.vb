' Keeps purchase-invoice costing consistent and manages the invoice form's lifecycle. For one
' invoice it runs three updates in a fixed order: FIFO layers first, then detail rows, then stock
' movements. The movement update reads the layer cost the first update just wrote, so that order
' matters. The file also clears the form after a save, resolves the posting account codes, and
' copies a purchase order's supplier and lines into the form for checking.
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Views.Grid
Imports MySql.Data.MySqlClient

Partial Public Class FPembelianEdit
    Inherits DevExpress.XtraEditors.XtraForm

    Private Const FIFO_TOLERANSI As Decimal = 0.01D

    ''' <summary>
    ''' Runs its commands on Koneksi.sqlConnection without opening it, so the connection must
    ''' already be open when this is called.
    ''' </summary>
    Private Sub ApplyDiskonPembelianToFifoLayer(kodePi As String)
        ' A blank invoice code returns before any database write.
        If String.IsNullOrWhiteSpace(kodePi) Then Return

        ' Unit cost per base unit is hargatotal / (qty*konversi), with pajakdetail removed first
        ' for taxed lines under INCLUSIVE PPN. For example, qty 2, konversi 12, hargatotal 240000,
        ' pajakdetail 24000 gives (240000-24000)/24 = 9000. A konversi of zero or less, or a zero
        ' quantity, yields 0 instead of dividing by zero. The same text feeds the layer update and
        ' the detail update, so both get identical values.
        Dim hppDiskonExpr As String =
            "CASE " &
            "WHEN COALESCE(d.konversi,0) <= 0 OR (COALESCE(d.qty,0) * COALESCE(d.konversi,0)) = 0 THEN 0 " &
            "WHEN UPPER(COALESCE(h.metodeppn,'TANPA PPN')) = 'INCLUSIVE' AND UPPER(COALESCE(d.PPN,'N')) <> 'N' THEN (COALESCE(d.hargatotal,0) - COALESCE(d.pajakdetail,0)) / (COALESCE(d.qty,0) * COALESCE(d.konversi,0)) " &
            "ELSE COALESCE(d.hargatotal,0) / (COALESCE(d.qty,0) * COALESCE(d.konversi,0)) " &
            "END"

        ' Lapis sumber FIFO
        Using cmdLayer As New MySqlCommand(
            "UPDATE trfifo_layer l " &
            "JOIN trpidetail d ON d.kodepi = l.source_no AND CAST(d.ID AS CHAR) = l.source_detail_id " &
            "JOIN trpiheader h ON h.kodepi = d.kodepi " &
            "SET l.hpp_unit = " & hppDiskonExpr & ", l.updated_at = NOW(), l.updated_by = @user " &
            "WHERE l.source_type = 'PEMBELIAN' AND l.source_no = @kodepi", Koneksi.sqlConnection)
            ' Layers match detail rows through the text form of d.ID, because source_detail_id is
            ' compared as a string.
            cmdLayer.Parameters.AddWithValue("@kodepi", kodePi)
            cmdLayer.Parameters.AddWithValue("@user", Form1.KODE.Caption)
            cmdLayer.ExecuteNonQuery()
        End Using

        ' Sinkronisasi HPP tampilan transaksi agar sama dengan layer FIFO
        Using cmdDetail As New MySqlCommand(
            "UPDATE trpidetail d " &
            "JOIN trpiheader h ON h.kodepi = d.kodepi " &
            "SET d.hpp = " & hppDiskonExpr & ", d.hbterakhir = " & hppDiskonExpr & " " &
            "WHERE d.kodepi = @kodepi", Koneksi.sqlConnection)
            cmdDetail.Parameters.AddWithValue("@kodepi", kodePi)
            cmdDetail.ExecuteNonQuery()
        End Using

        ' Samakan nilai pergerakan stok dengan HPP setelah valuasi (termasuk diskon header)
        Using cmdMove As New MySqlCommand(
            "UPDATE trstock_movement m " &
            "JOIN trfifo_layer l ON l.source_type = 'PEMBELIAN' AND l.source_no = m.transaksi_no AND l.source_detail_id = m.ref_detail_id " &
            "SET m.nilai_in = COALESCE(m.qty_in,0) * COALESCE(l.hpp_unit,0) " &
            "WHERE m.transaksi_type = 'PEMBELIAN' AND m.transaksi_no = @kodepi", Koneksi.sqlConnection)
            ' Must run after the layer update: nilai_in is qty_in times the fresh hpp_unit, e.g.
            ' 24 * 9000 = 216000.
            cmdMove.Parameters.AddWithValue("@kodepi", kodePi)
            cmdMove.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' The new status and a fresh code are set before the fields are cleared.
    ''' </summary>
    Private Sub ResetFormAfterSave()
        statuspembelian = "NEW"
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

        If lookupsupplier.Properties.DataSource IsNot Nothing Then
            ' Row 0 is selected only when its value can be found again through the KodeSupplier
            ' field; otherwise the current selection stays.
            If lookupsupplier.Properties.GetDataSourceRowIndex("KodeSupplier", lookupsupplier.Properties.GetDataSourceValue(lookupsupplier.Properties.ValueMember, 0)) >= 0 Then
                lookupsupplier.ItemIndex = 0
            End If
        End If

        GridView1.BeginUpdate()
        Try
            ' Rows are deleted from last to first so earlier indices do not shift. EndUpdate sits
            ' in Finally so the grid resumes painting even if a deletion throws.
            For i As Integer = GridView1.RowCount - 1 To 0 Step -1
                GridView1.DeleteRow(i)
            Next
        Finally
            GridView1.EndUpdate()
        End Try
    End Sub

    Sub isiakunheader()

        ' The account cache is loaded only when it is missing or empty.
        If Koneksi.setupAkunCache Is Nothing OrElse Koneksi.setupAkunCache.Count = 0 Then
            Koneksi.LoadSetupAkunGlobal()
        End If

        kodeakunbiaya = Koneksi.gKodeAkunPembelianBiaya
        kodeakunppn = Koneksi.gKodeAkunPembelianPpn
        kodeakuntotal = Koneksi.gKodeAkunPembelianTotal
        kodeakunpotongan = Koneksi.gKodeAkunPembelianPotongan

        ' Each code falls back on its own to a setup lookup with an empty default, so a code can
        ' still end up empty. The total account is read from the "KODE AKUN BAYAR" entry.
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

    Private Sub SimpleButton4_Click(sender As Object, e As EventArgs) Handles SimpleButton4.Click
        Dim tombol As String = Koneksi.MsgBox("Yakin Ingin Keluar Dari Pembelian?", vbYesNo, "Exit")
        If tombol = vbYes Then
            ' The flag is set before Close() so it is already true while the form closes.
            isCloseConfirmed = True
            Me.Close()
        End If
    End Sub

    Private Sub SimpleButton2_Click(sender As Object, e As EventArgs) Handles SimpleButton2.Click
        ' Uses the text in txtkodepo as the transaction code, looked up against trpiheader.kodepi.
        Koneksi.ShowJurnalTransaksiForm(Me, txtkodepo.Text, "trpiheader", "kodepi")
    End Sub

    ''' <summary>
    ''' KE PEMBELIAN (FLISTORDERPEMBELIAN) hands an order to this form after putting its code in
    ''' txtkodepo: the order's supplier and lines are copied in, to be checked and saved as the invoice.
    ''' </summary>
    Public Sub LoadOrderPembelian(ByVal kodePo As String)
        Dim dt As New DataTable()
        Dim kodeSupplier As Object = Nothing
        Try
            ' On any query error the message is shown and nothing reaches the form.
            bukaDB()
            Using cmd As New MySqlCommand("SELECT kodesupplier FROM trpoheader WHERE kodepo=@kode", sqlConnection)
                cmd.Parameters.AddWithValue("@kode", kodePo)
                kodeSupplier = cmd.ExecuteScalar()
            End Using
            ' ORDER BY urutan keeps the order's line sequence.
            Using cmd As New MySqlCommand("SELECT kodebarang, qty, satuan, hargasatuan, diskon1, diskon2, diskon3, potongan, hargatotal, ppn, pajakdetail, kodeakunpenjualan, kodeakunhpp, kodeakunpersediaan, konversi, kodelokasi FROM trpodetail WHERE kodepo=@kode ORDER BY urutan", sqlConnection)
                cmd.Parameters.AddWithValue("@kode", kodePo)
                Using da As New MySqlDataAdapter(cmd)
                    da.Fill(dt)
                End Using
            End Using
        Catch ex As Exception
            PopupHelper.Show(ex.Message)
            Exit Sub
        Finally
            Try
                ' Errors while closing the connection are swallowed, so they cannot hide the
                ' outcome of the queries.
                TutupDB()
            Catch
            End Try
        End Try
        ' The supplier changes only when the order exists and has a non-null supplier.
        If kodeSupplier IsNot Nothing AndAlso Not IsDBNull(kodeSupplier) Then lookupsupplier.EditValue = kodeSupplier.ToString()
        ' Both flags stay true only while IsiBarisDetail fills the rows and are reset in Finally
        ' even if it throws.
        loadingData = True
        isInternalChange = True
        Try
            IsiBarisDetail(dt)
        Finally
            isInternalChange = False
            loadingData = False
        End Try
        ' Totals are recalculated once, after all rows are in.
        KalkulasiTotal()
    End Sub

End Class
