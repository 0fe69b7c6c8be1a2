Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors

Partial Public Class FSETUPAKUNTRANSAKSI
    Inherits DevExpress.XtraEditors.XtraForm

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click

        ' Each section replaces all of its rows under its form name. Deleting first leaves one row
        ' per description after the inserts below.
        ExecNonQuery("delete FROM  mssetupakun WHERE FORM = 'RETUR PENJUALAN'")

        ' The description text is what tells this form's three accounts apart, so each insert must
        ' keep its own description.
        ExecNonQuery("INSERT INTO mssetupakun(form, deskripsi, kodeakun, tanggaledit)" &
                     " VALUES ('RETUR PENJUALAN', 'KODE AKUN RETUR', '" & TXTKDAKUNRETURRPJ.GetColumnValue("kodeakun").ToString & "', '" & Format(Now, "yyyy-MM-dd HH:mm:ss") & "')")

        ExecNonQuery("INSERT INTO mssetupakun(form, deskripsi, kodeakun, tanggaledit)" &
                     " VALUES ('RETUR PENJUALAN', 'KODE AKUN PPN', '" & TXTKDAKUNPPNRPJ.GetColumnValue("kodeakun").ToString & "', '" & Format(Now, "yyyy-MM-dd HH:mm:ss") & "')")

        ExecNonQuery("INSERT INTO mssetupakun(form, deskripsi, kodeakun, tanggaledit)" &
                     " VALUES ('RETUR PENJUALAN', 'KODE AKUN BIAYA', '" & TXTKDAKUNBIAYARPJ.GetColumnValue("kodeakun").ToString & "', '" & Format(Now, "yyyy-MM-dd HH:mm:ss") & "')")

        ' A single-section save closes the window once its rows are written. During save-all the
        ' window stays open.
        If Not _isSaveAll Then
            Me.Close()
        End If
    End Sub

    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click

        ExecNonQuery("delete FROM  mssetupakun WHERE FORM = 'PEMBAYARAN HUTANG'")

        ExecNonQuery("INSERT INTO mssetupakun(form, deskripsi, kodeakun, tanggaledit)" &
                     " VALUES ('PEMBAYARAN HUTANG', 'KODE AKUN POTONGAN', '" & TXTKODEAKUNPOTPELUNASANHUTANG.GetColumnValue("kodeakun").ToString & "', '" & Format(Now, "yyyy-MM-dd HH:mm:ss") & "')")

        ExecNonQuery("INSERT INTO mssetupakun(form, deskripsi, kodeakun, tanggaledit)" &
                     " VALUES ('PEMBAYARAN HUTANG', 'KODE AKUN BIAYA', '" & TXTKODEAKUNBIAYAPELUNASANHUTANG.GetColumnValue("kodeakun").ToString & "', '" & Format(Now, "yyyy-MM-dd HH:mm:ss") & "')")

        If Not _isSaveAll Then
            Me.Close()
        End If
    End Sub

    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click

        ExecNonQuery("delete FROM  mssetupakun WHERE FORM = 'PEMBAYARAN PIUTANG'")

        ExecNonQuery("INSERT INTO mssetupakun(form, deskripsi, kodeakun, tanggaledit)" &
                     " VALUES ('PEMBAYARAN PIUTANG', 'KODE AKUN POTONGAN', '" & TXTKODEAKUNPOTONGANPIUTANG.GetColumnValue("kodeakun").ToString & "', '" & Format(Now, "yyyy-MM-dd HH:mm:ss") & "')")

        ExecNonQuery("INSERT INTO mssetupakun(form, deskripsi, kodeakun, tanggaledit)" &
                     " VALUES ('PEMBAYARAN PIUTANG', 'KODE AKUN BIAYA', '" & TXTKODEAKUNBIAYAPIUTANG.GetColumnValue("kodeakun").ToString & "', '" & Format(Now, "yyyy-MM-dd HH:mm:ss") & "')")
        If Not _isSaveAll Then
            Me.Close()
        End If
    End Sub

    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click

        ExecNonQuery("delete FROM  mssetupakun WHERE FORM = 'KASIR'")

        ExecNonQuery("INSERT INTO mssetupakun(form, deskripsi, kodeakun, tanggaledit)" &
                     " VALUES ('KASIR', 'KODE AKUN TUNAI', '" & LOOKUPAKUNTUNAI.GetColumnValue("kodeakun").ToString & "', '" & Format(Now, "yyyy-MM-dd HH:mm:ss") & "')")

        ExecNonQuery("INSERT INTO mssetupakun(form, deskripsi, kodeakun, tanggaledit)" &
                     " VALUES ('KASIR', 'KODE AKUN KREDIT', '" & LOOKUPAKUNKREDIT.GetColumnValue("kodeakun").ToString & "', '" & Format(Now, "yyyy-MM-dd HH:mm:ss") & "')")
        If Not _isSaveAll Then
            Me.Close()
        End If
    End Sub

    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim n As String
        n = MsgBox("Yakin Ingin Keluar Dari Setup Akun?", MsgBoxStyle.YesNo, "Exit")
        If n = vbYes Then
            Me.Close()
        End If
    End Sub

    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click
        ' Only the NERACA row is removed, so any other rows stored under LABA RUGI BERJALAN are
        ' kept.
        ExecNonQuery("delete FROM  mssetupakun where form = 'LABA RUGI BERJALAN' and deskripsi = 'NERACA'")

        ExecNonQuery("INSERT INTO mssetupakun(form, deskripsi, kodeakun, tanggaledit)" &
                     " VALUES ('LABA RUGI BERJALAN', 'NERACA', '" & LookUpLabaRugiBerjalan.GetColumnValue("kodeakun").ToString & "', '" & Format(Now, "yyyy-MM-dd HH:mm:ss") & "')")
        If Not _isSaveAll Then
            Me.Close()
        End If
    End Sub

    Private Sub Button16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim n As String
        n = MsgBox("Yakin Ingin Keluar Dari Setup Akun?", MsgBoxStyle.YesNo, "Exit")
        If n = vbYes Then
            Me.Close()
        End If
    End Sub

    Private Sub Button17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim n As String
        n = MsgBox("Yakin Ingin Keluar Dari Setup AKun?", MsgBoxStyle.YesNo, "Exit")
        If n = vbYes Then
            Me.Close()
        End If
    End Sub

    Private Sub Button18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button18.Click
        ' The whole HITUNG FISIK group is replaced. The D row always comes from
        ' LOOKUPAKUNHITUNGFISIKD and the K row from LOOKUPAKUNHITUNGFISIKK.
        ExecNonQuery("delete FROM mssetupakun where form = 'HITUNG FISIK'")

        ExecNonQuery("INSERT INTO mssetupakun(form, deskripsi, kodeakun, tanggaledit)" &
                         " VALUES ('HITUNG FISIK', 'D', '" & LOOKUPAKUNHITUNGFISIKD.GetColumnValue("kodeakun").ToString & "', '" & Format(Now, "yyyy-MM-dd HH:mm:ss") & "')")
        ExecNonQuery("INSERT INTO mssetupakun(form, deskripsi, kodeakun, tanggaledit)" &
                         " VALUES ('HITUNG FISIK', 'K', '" & LOOKUPAKUNHITUNGFISIKK.GetColumnValue("kodeakun").ToString & "', '" & Format(Now, "yyyy-MM-dd HH:mm:ss") & "')")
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

        ' This must be set before any section runs, or the first section would close the form and
        ' the rest would not be saved.
        _isSaveAll = True
        Try
            ' Sections run in this fixed order. If one throws, the later sections, the reload and
            ' the message are all skipped. Sections already written stay as saved.
            Button1_Click(Button1, EventArgs.Empty)
            Button4_Click(Button4, EventArgs.Empty)
            Button6_Click(Button6, EventArgs.Empty)
            Button8_Click(Button8, EventArgs.Empty)
            Button10_Click(Button10, EventArgs.Empty)
            Button12_Click(Button12, EventArgs.Empty)
            Button13_Click(Button13, EventArgs.Empty)
            Button15_Click(Button15, EventArgs.Empty)
            Button18_Click(Button18, EventArgs.Empty)

            ' The reload comes after every section has written its rows, so it reads the new
            ' accounts rather than the old ones.
            LoadSetupAkunGlobal()
            PopupHelper.Show("Semua setup akun berhasil disimpan.")
        Finally
            ' This is reset in Finally so that a failed save-all still lets the single-section
            ' buttons close the form afterwards.
            _isSaveAll = False
        End Try
    End Sub

End Class
