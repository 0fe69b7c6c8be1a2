' Saves the default account codes picked in lookup editors into the mssetupakun table, one group
' of accounts per transaction type. Each save handler checks that every lookup in its group has a
' "kodeakun" value, deletes that group's existing rows, and inserts one row per account with a
' description tag and the current timestamp. The handlers share the _isSaveAll flag. A direct
' button click closes the form after saving, while the save-all bar item sets the flag so the form
' stays open and the following handlers still run. Save-all calls the handlers in a fixed
' sequence, then reloads the setup and shows a popup.
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors

Partial Public Class FSETUPAKUNTRANSAKSI
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Saves the three sales-return accounts. Validation runs before the delete, so a missing
    ''' selection leaves the stored rows for this group unchanged.
    ''' </summary>
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click

        ' OrElse stops at the first empty lookup, and one message covers all three.
        If TXTKDAKUNRETURRPJ.GetColumnValue("kodeakun") Is Nothing OrElse TXTKDAKUNPPNRPJ.GetColumnValue("kodeakun") Is Nothing OrElse TXTKDAKUNBIAYARPJ.GetColumnValue("kodeakun") Is Nothing Then
            MsgBox("Semua akun retur penjualan harus diisi.")
            Exit Sub
        End If
        Dim kodeRetur As String = TXTKDAKUNRETURRPJ.GetColumnValue("kodeakun").ToString
        Dim kodePpn As String = TXTKDAKUNPPNRPJ.GetColumnValue("kodeakun").ToString
        Dim kodeBiaya As String = TXTKDAKUNBIAYARPJ.GetColumnValue("kodeakun").ToString

        ' Removes every row under this form key, whatever its description, so repeated saves
        ' replace the group instead of adding duplicate rows.
        ExecNonQuery("delete FROM  mssetupakun WHERE FORM = 'RETUR PENJUALAN'")

        ' Now is evaluated separately for each insert, so rows in one group can carry timestamps a
        ' second apart. The format uses a 24-hour clock, so 2:05:09 PM is written as "14:05:09".
        ExecNonQuery("INSERT INTO mssetupakun(form, deskripsi, kodeakun, tanggaledit)" &
                     " VALUES ('RETUR PENJUALAN', 'KODE AKUN RETUR', '" & kodeRetur & "', '" & Format(Now, "yyyy-MM-dd HH:mm:ss") & "')")

        ExecNonQuery("INSERT INTO mssetupakun(form, deskripsi, kodeakun, tanggaledit)" &
                     " VALUES ('RETUR PENJUALAN', 'KODE AKUN PPN', '" & kodePpn & "', '" & Format(Now, "yyyy-MM-dd HH:mm:ss") & "')")

        ExecNonQuery("INSERT INTO mssetupakun(form, deskripsi, kodeakun, tanggaledit)" &
                     " VALUES ('RETUR PENJUALAN', 'KODE AKUN BIAYA', '" & kodeBiaya & "', '" & Format(Now, "yyyy-MM-dd HH:mm:ss") & "')")

        ' Under save-all the form must stay open, because closing here would dispose it while the
        ' remaining handlers still read its lookups.
        If Not _isSaveAll Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Saves the discount and cost accounts for debt payment, using the same validate, delete and
    ''' insert sequence.
    ''' </summary>
    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click

        If TXTKODEAKUNPOTPELUNASANHUTANG.GetColumnValue("kodeakun") Is Nothing OrElse TXTKODEAKUNBIAYAPELUNASANHUTANG.GetColumnValue("kodeakun") Is Nothing Then
            MsgBox("Semua akun pembayaran hutang harus diisi.")
            Exit Sub
        End If
        Dim kodePotongan As String = TXTKODEAKUNPOTPELUNASANHUTANG.GetColumnValue("kodeakun").ToString
        Dim kodeBiaya As String = TXTKODEAKUNBIAYAPELUNASANHUTANG.GetColumnValue("kodeakun").ToString

        ' Clears the whole 'PEMBAYARAN HUTANG' group before its two rows are re-inserted.
        ExecNonQuery("delete FROM  mssetupakun WHERE FORM = 'PEMBAYARAN HUTANG'")

        ExecNonQuery("INSERT INTO mssetupakun(form, deskripsi, kodeakun, tanggaledit)" &
                     " VALUES ('PEMBAYARAN HUTANG', 'KODE AKUN POTONGAN', '" & kodePotongan & "', '" & Format(Now, "yyyy-MM-dd HH:mm:ss") & "')")

        ExecNonQuery("INSERT INTO mssetupakun(form, deskripsi, kodeakun, tanggaledit)" &
                     " VALUES ('PEMBAYARAN HUTANG', 'KODE AKUN BIAYA', '" & kodeBiaya & "', '" & Format(Now, "yyyy-MM-dd HH:mm:ss") & "')")

        If Not _isSaveAll Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Saves the discount and cost accounts for receivable payment. The description tags match the
    ''' debt-payment group, and only the form key differs.
    ''' </summary>
    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click

        If TXTKODEAKUNPOTONGANPIUTANG.GetColumnValue("kodeakun") Is Nothing OrElse TXTKODEAKUNBIAYAPIUTANG.GetColumnValue("kodeakun") Is Nothing Then
            MsgBox("Semua akun pembayaran piutang harus diisi.")
            Exit Sub
        End If
        Dim kodePotongan As String = TXTKODEAKUNPOTONGANPIUTANG.GetColumnValue("kodeakun").ToString
        Dim kodeBiaya As String = TXTKODEAKUNBIAYAPIUTANG.GetColumnValue("kodeakun").ToString

        ' Without this delete, each save would add another pair of rows under 'PEMBAYARAN
        ' PIUTANG'.
        ExecNonQuery("delete FROM  mssetupakun WHERE FORM = 'PEMBAYARAN PIUTANG'")

        ExecNonQuery("INSERT INTO mssetupakun(form, deskripsi, kodeakun, tanggaledit)" &
                     " VALUES ('PEMBAYARAN PIUTANG', 'KODE AKUN POTONGAN', '" & kodePotongan & "', '" & Format(Now, "yyyy-MM-dd HH:mm:ss") & "')")

        ExecNonQuery("INSERT INTO mssetupakun(form, deskripsi, kodeakun, tanggaledit)" &
                     " VALUES ('PEMBAYARAN PIUTANG', 'KODE AKUN BIAYA', '" & kodeBiaya & "', '" & Format(Now, "yyyy-MM-dd HH:mm:ss") & "')")
        If Not _isSaveAll Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Saves the cash and credit accounts for the cashier, stored under the 'KASIR' form key.
    ''' </summary>
    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click

        If LOOKUPAKUNTUNAI.GetColumnValue("kodeakun") Is Nothing OrElse LOOKUPAKUNKREDIT.GetColumnValue("kodeakun") Is Nothing Then
            MsgBox("Semua akun kasir harus diisi.")
            Exit Sub
        End If
        Dim kodeTunai As String = LOOKUPAKUNTUNAI.GetColumnValue("kodeakun").ToString
        Dim kodeKredit As String = LOOKUPAKUNKREDIT.GetColumnValue("kodeakun").ToString

        ExecNonQuery("delete FROM  mssetupakun WHERE FORM = 'KASIR'")

        ExecNonQuery("INSERT INTO mssetupakun(form, deskripsi, kodeakun, tanggaledit)" &
                     " VALUES ('KASIR', 'KODE AKUN TUNAI', '" & kodeTunai & "', '" & Format(Now, "yyyy-MM-dd HH:mm:ss") & "')")

        ExecNonQuery("INSERT INTO mssetupakun(form, deskripsi, kodeakun, tanggaledit)" &
                     " VALUES ('KASIR', 'KODE AKUN KREDIT', '" & kodeKredit & "', '" & Format(Now, "yyyy-MM-dd HH:mm:ss") & "')")
        If Not _isSaveAll Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Asks for confirmation and closes the form only when the answer is Yes. Any other answer
    ''' leaves the form open with nothing saved.
    ''' </summary>
    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim n As String
        n = MsgBox("Yakin Ingin Keluar Dari Setup Akun?", MsgBoxStyle.YesNo, "Exit")
        If n = vbYes Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Saves the single account for 'LABA RUGI BERJALAN'.
    ''' </summary>
    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click
        If LookUpLabaRugiBerjalan.GetColumnValue("kodeakun") Is Nothing Then
            MsgBox("Akun laba rugi berjalan harus diisi.")
            Exit Sub
        End If
        Dim kodeNeraca As String = LookUpLabaRugiBerjalan.GetColumnValue("kodeakun").ToString
        ' Unlike the other groups, this delete also filters on deskripsi 'NERACA', so other rows
        ' under the same form key are kept.
        ExecNonQuery("delete FROM  mssetupakun where form = 'LABA RUGI BERJALAN' and deskripsi = 'NERACA'")

        ExecNonQuery("INSERT INTO mssetupakun(form, deskripsi, kodeakun, tanggaledit)" &
                     " VALUES ('LABA RUGI BERJALAN', 'NERACA', '" & kodeNeraca & "', '" & Format(Now, "yyyy-MM-dd HH:mm:ss") & "')")
        If Not _isSaveAll Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Uses the same confirm-then-close logic as Button14_Click.
    ''' </summary>
    Private Sub Button16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim n As String
        n = MsgBox("Yakin Ingin Keluar Dari Setup Akun?", MsgBoxStyle.YesNo, "Exit")
        If n = vbYes Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Uses the same confirm-then-close logic. Only the prompt text differs in letter case.
    ''' </summary>
    Private Sub Button17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim n As String
        n = MsgBox("Yakin Ingin Keluar Dari Setup AKun?", MsgBoxStyle.YesNo, "Exit")
        If n = vbYes Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Saves the two physical-count accounts. Their rows are tagged 'D' and 'K' after the two
    ''' lookups they come from.
    ''' </summary>
    Private Sub Button18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button18.Click
        If LOOKUPAKUNHITUNGFISIKD.GetColumnValue("kodeakun") Is Nothing OrElse LOOKUPAKUNHITUNGFISIKK.GetColumnValue("kodeakun") Is Nothing Then
            MsgBox("Semua akun hitung fisik harus diisi.")
            Exit Sub
        End If
        Dim kodeD As String = LOOKUPAKUNHITUNGFISIKD.GetColumnValue("kodeakun").ToString
        Dim kodeK As String = LOOKUPAKUNHITUNGFISIKK.GetColumnValue("kodeakun").ToString
        ' Clears every 'HITUNG FISIK' row before the two tagged rows are inserted.
        ExecNonQuery("delete FROM mssetupakun where form = 'HITUNG FISIK'")

        ExecNonQuery("INSERT INTO mssetupakun(form, deskripsi, kodeakun, tanggaledit)" &
                         " VALUES ('HITUNG FISIK', 'D', '" & kodeD & "', '" & Format(Now, "yyyy-MM-dd HH:mm:ss") & "')")
        ExecNonQuery("INSERT INTO mssetupakun(form, deskripsi, kodeakun, tanggaledit)" &
                         " VALUES ('HITUNG FISIK', 'K', '" & kodeK & "', '" & Format(Now, "yyyy-MM-dd HH:mm:ss") & "')")
        If Not _isSaveAll Then
            Me.Close()
        End If
    End Sub

    ' ============================================================
    '  SIMPAN SEMUA SETUP AKUN TRANSAKSI
    ' ============================================================
    Private Sub BarButtonItem1_ItemClick(ByVal sender As System.Object, ByVal e As ItemClickEventArgs) Handles BarButtonItem1.ItemClick
        Dim nKon As String
        nKon = MsgBox("Yakin simpan semua setup akun transaksi?", MsgBoxStyle.YesNo, "Simpan Semua")
        If nKon <> vbYes Then Exit Sub

        ' Setting the flag before any handler runs keeps each handler from closing the form
        ' partway through the sequence.
        _isSaveAll = True
        Try
            ' The handlers run in this order and each one validates its own group. If one group
            ' fails validation, it shows its message and returns, and the sequence continues with
            ' the next group. That group's old rows are left in place.
            Button1_Click(Button1, EventArgs.Empty)
            Button4_Click(Button4, EventArgs.Empty)
            Button6_Click(Button6, EventArgs.Empty)
            Button8_Click(Button8, EventArgs.Empty)
            Button10_Click(Button10, EventArgs.Empty)
            Button12_Click(Button12, EventArgs.Empty)
            Button13_Click(Button13, EventArgs.Empty)
            Button15_Click(Button15, EventArgs.Empty)
            Button18_Click(Button18, EventArgs.Empty)

            ' Reloads the setup once, after all groups have been written, so the reload sees every
            ' new row.
            LoadSetupAkunGlobal()
            PopupHelper.Show("Semua setup akun berhasil disimpan.")
        Finally
            ' Resetting the flag in Finally means later single-button saves close the form again,
            ' even if a handler threw an exception partway through.
            _isSaveAll = False
        End Try
    End Sub

End Class
