' Loads the account list from msakun once and binds that single table to every account picker on
' the form. It then saves the chosen accounts for each transaction type into mssetupakun. On load,
' isiakun runs before the ISIAKUN* calls, so every picker already has its list when they run. Each
' save handler first checks that its pickers have a selection, then deletes the rows for its form
' value and inserts one row per picker, with a deskripsi label and the picked kodeakun. After a
' save the form closes unless _isSaveAll is set.
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports MySql.Data.MySqlClient

Partial Public Class FSETUPAKUNTRANSAKSI
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Runs one query and shares the resulting DataTable h with every picker below, so all of them
    ''' offer the same accounts in kodeakun order. If anything throws, the connection is closed, the
    ''' full exception text is shown, and any picker not yet reached keeps whatever source it had
    ''' before.
    ''' </summary>
    Sub isiakun()

        Dim h As New DataTable
        Try
            ' The connection opened here is closed by TutupDB on both paths: after the last
            ' binding on success, and in the catch block on failure.
            bukaDB()
            ds = New DataSet
            ' Comparing right(kodeakun,2) with two spaces leaves out any code whose last two
            ' characters are spaces. A row whose kodeakun is NULL also drops out, because the
            ' comparison gives NULL rather than true. Column order matters below: kodeakun must
            ' stay column 0 and namaakun column 1.
            tabel = "select kodeakun, namaakun from msakun where right(kodeakun,2) <> '  'order by kodeakun"
            ' Fill works on the connection opened by bukaDB. The Using block disposes only the
            ' adapter, so the connection stays open until TutupDB.
            Using da As New MySqlDataAdapter(tabel, sqlConnection)
                da.Fill(h)
            End Using

            ' Every block below repeats the same steps. It clears the source and attaches h,
            ' stores kodeakun (column 0) as the edit value, and shows namaakun (column 1). It also
            ' lets typed text search the name column and sizes the popup to its content. The save
            ' handlers read GetColumnValue("kodeakun"), which works only because the query names
            ' that column kodeakun.
            With LookUpEdit1
                ' Clearing the source first detaches any earlier list before h is attached, for
                ' example when isiakun runs a second time.
                .Properties.DataSource = Nothing
                .Properties.DataSource = h
                .Properties.ValueMember = h.Columns(0).ColumnName
                .Properties.DisplayMember = h.Columns(1).ColumnName
                ' Index 1 points at namaakun, so typing in the editor searches by account name
                ' rather than by account code.
                .Properties.AutoSearchColumnIndex = 1
                .Properties.BestFitMode = BestFitMode.BestFitResizePopup
                ' With BestFitResizePopup, BestFit sizes the columns to their content and also
                ' widens the popup to fit them.
                .Properties.BestFit()
            End With

            With LookUpEdit2
                .Properties.DataSource = Nothing
                .Properties.DataSource = h
                .Properties.ValueMember = h.Columns(0).ColumnName
                .Properties.DisplayMember = h.Columns(1).ColumnName
                .Properties.AutoSearchColumnIndex = 1
                .Properties.BestFitMode = BestFitMode.BestFitResizePopup
                .Properties.BestFit()
            End With

            With LookUpEdit3
                .Properties.DataSource = Nothing
                .Properties.DataSource = h
                .Properties.ValueMember = h.Columns(0).ColumnName
                .Properties.DisplayMember = h.Columns(1).ColumnName
                .Properties.AutoSearchColumnIndex = 1
                .Properties.BestFitMode = BestFitMode.BestFitResizePopup
                .Properties.BestFit()
            End With

            With LookUpEdit4
                .Properties.DataSource = Nothing
                .Properties.DataSource = h
                .Properties.ValueMember = h.Columns(0).ColumnName
                .Properties.DisplayMember = h.Columns(1).ColumnName
                .Properties.AutoSearchColumnIndex = 1
                .Properties.BestFitMode = BestFitMode.BestFitResizePopup
                .Properties.BestFit()
                ' The shared sqlReader is closed here if one is still open. The MySQL driver
                ' allows only one open reader per connection, so an open reader would block other
                ' commands on sqlConnection.
                If Not (sqlReader Is Nothing) Then
                    If sqlReader.IsClosed = False Then
                        sqlReader.Close()
                    End If
                End If
            End With

            With LookUpEdit5
                .Properties.DataSource = Nothing
                .Properties.DataSource = h
                .Properties.ValueMember = h.Columns(0).ColumnName
                .Properties.DisplayMember = h.Columns(1).ColumnName
                .Properties.AutoSearchColumnIndex = 1
                .Properties.BestFitMode = BestFitMode.BestFitResizePopup
                .Properties.BestFit()
            End With

            With LookUpEdit6
                .Properties.DataSource = Nothing
                .Properties.DataSource = h
                .Properties.ValueMember = h.Columns(0).ColumnName
                .Properties.DisplayMember = h.Columns(1).ColumnName
                .Properties.AutoSearchColumnIndex = 1
                .Properties.BestFitMode = BestFitMode.BestFitResizePopup
                .Properties.BestFit()
            End With

            With TXTKDAKUNBIAYAPJ
                .Properties.DataSource = Nothing
                .Properties.DataSource = h
                .Properties.ValueMember = h.Columns(0).ColumnName
                .Properties.DisplayMember = h.Columns(1).ColumnName
                .Properties.AutoSearchColumnIndex = 1
                .Properties.BestFitMode = BestFitMode.BestFitResizePopup
                .Properties.BestFit()
            End With


            With TXTKDAKUNBYRPJ
                .Properties.DataSource = Nothing
                .Properties.DataSource = h
                .Properties.ValueMember = h.Columns(0).ColumnName
                .Properties.DisplayMember = h.Columns(1).ColumnName
                .Properties.AutoSearchColumnIndex = 1
                .Properties.BestFitMode = BestFitMode.BestFitResizePopup
                .Properties.BestFit()
            End With

            With TXTKDAKUNPOTONGANPJ
                .Properties.DataSource = Nothing
                .Properties.DataSource = h
                .Properties.ValueMember = h.Columns(0).ColumnName
                .Properties.DisplayMember = h.Columns(1).ColumnName
                .Properties.AutoSearchColumnIndex = 1
                .Properties.BestFitMode = BestFitMode.BestFitResizePopup
                .Properties.BestFit()
            End With

            With TXTKDAKUNPPNPJ
                .Properties.DataSource = Nothing
                .Properties.DataSource = h
                .Properties.ValueMember = h.Columns(0).ColumnName
                .Properties.DisplayMember = h.Columns(1).ColumnName
                .Properties.AutoSearchColumnIndex = 1
                .Properties.BestFitMode = BestFitMode.BestFitResizePopup
                .Properties.BestFit()
            End With
            With TXTKDAKUNPOTONGANPB
                .Properties.DataSource = Nothing
                .Properties.DataSource = h
                .Properties.ValueMember = h.Columns(0).ColumnName
                .Properties.DisplayMember = h.Columns(1).ColumnName
                .Properties.AutoSearchColumnIndex = 1
                .Properties.BestFitMode = BestFitMode.BestFitResizePopup
                .Properties.BestFit()
            End With

            With TXTKDAKUNBIAYARPJ
                .Properties.DataSource = Nothing
                .Properties.DataSource = h
                .Properties.ValueMember = h.Columns(0).ColumnName
                .Properties.DisplayMember = h.Columns(1).ColumnName
                .Properties.AutoSearchColumnIndex = 1
                .Properties.BestFitMode = BestFitMode.BestFitResizePopup
                .Properties.BestFit()
            End With

            With TXTKDAKUNPPNRPJ
                .Properties.DataSource = Nothing
                .Properties.DataSource = h
                .Properties.ValueMember = h.Columns(0).ColumnName
                .Properties.DisplayMember = h.Columns(1).ColumnName
                .Properties.AutoSearchColumnIndex = 1
                .Properties.BestFitMode = BestFitMode.BestFitResizePopup
                .Properties.BestFit()
            End With


            With TXTKDAKUNRETURRPJ
                .Properties.DataSource = Nothing
                .Properties.DataSource = h
                .Properties.ValueMember = h.Columns(0).ColumnName
                .Properties.DisplayMember = h.Columns(1).ColumnName
                .Properties.AutoSearchColumnIndex = 1
                .Properties.BestFitMode = BestFitMode.BestFitResizePopup
                .Properties.BestFit()
            End With

            'SETUP PELUNASAN
            With TXTKODEAKUNPOTPELUNASANHUTANG
                .Properties.DataSource = Nothing
                .Properties.DataSource = h
                .Properties.ValueMember = h.Columns(0).ColumnName
                .Properties.DisplayMember = h.Columns(1).ColumnName
                .Properties.AutoSearchColumnIndex = 1
                .Properties.BestFitMode = BestFitMode.BestFitResizePopup
                .Properties.BestFit()
            End With

            With TXTKODEAKUNBIAYAPELUNASANHUTANG
                .Properties.DataSource = Nothing
                .Properties.DataSource = h
                .Properties.ValueMember = h.Columns(0).ColumnName
                .Properties.DisplayMember = h.Columns(1).ColumnName
                .Properties.AutoSearchColumnIndex = 1
                .Properties.BestFitMode = BestFitMode.BestFitResizePopup
                .Properties.BestFit()
            End With

            With TXTKODEAKUNPOTONGANPIUTANG
                .Properties.DataSource = Nothing
                .Properties.DataSource = h
                .Properties.ValueMember = h.Columns(0).ColumnName
                .Properties.DisplayMember = h.Columns(1).ColumnName
                .Properties.AutoSearchColumnIndex = 1
                .Properties.BestFitMode = BestFitMode.BestFitResizePopup
                .Properties.BestFit()
            End With

            With TXTKODEAKUNBIAYAPIUTANG
                .Properties.DataSource = Nothing
                .Properties.DataSource = h
                .Properties.ValueMember = h.Columns(0).ColumnName
                .Properties.DisplayMember = h.Columns(1).ColumnName
                .Properties.AutoSearchColumnIndex = 1
                .Properties.BestFitMode = BestFitMode.BestFitResizePopup
                .Properties.BestFit()
            End With

            'HITUNG PEMBAYARAN
            With LOOKUPAKUNKREDIT
                .Properties.DataSource = Nothing
                .Properties.DataSource = h
                .Properties.ValueMember = h.Columns(0).ColumnName
                .Properties.DisplayMember = h.Columns(1).ColumnName
                .Properties.AutoSearchColumnIndex = 1
                .Properties.BestFitMode = BestFitMode.BestFitResizePopup
                .Properties.BestFit()
            End With


            With LOOKUPAKUNTUNAI
                .Properties.DataSource = Nothing
                .Properties.DataSource = h
                .Properties.ValueMember = h.Columns(0).ColumnName
                .Properties.DisplayMember = h.Columns(1).ColumnName
                .Properties.AutoSearchColumnIndex = 1
                .Properties.BestFitMode = BestFitMode.BestFitResizePopup
                .Properties.BestFit()
            End With

            With LookUpLabaRugiBerjalan
                .Properties.DataSource = Nothing
                .Properties.DataSource = h
                .Properties.ValueMember = h.Columns(0).ColumnName
                .Properties.DisplayMember = h.Columns(1).ColumnName
                .Properties.AutoSearchColumnIndex = 1
                .Properties.BestFitMode = BestFitMode.BestFitResizePopup
                .Properties.BestFit()
            End With


            With LOOKUPAKUNHITUNGFISIKD
                .Properties.DataSource = Nothing
                .Properties.DataSource = h
                .Properties.ValueMember = h.Columns(0).ColumnName
                .Properties.DisplayMember = h.Columns(1).ColumnName
                .Properties.AutoSearchColumnIndex = 1
                .Properties.BestFitMode = BestFitMode.BestFitResizePopup
                .Properties.BestFit()
            End With

            With LOOKUPAKUNHITUNGFISIKK
                .Properties.DataSource = Nothing
                .Properties.DataSource = h
                .Properties.ValueMember = h.Columns(0).ColumnName
                .Properties.DisplayMember = h.Columns(1).ColumnName
                .Properties.AutoSearchColumnIndex = 1
                .Properties.BestFitMode = BestFitMode.BestFitResizePopup
                .Properties.BestFit()
            End With
            ' The pickers read from the in-memory table h, so closing the connection here does not
            ' empty them.
            TutupDB()
        Catch ex As Exception
            TutupDB()
            ' ex.ToString includes the exception type, its message and the stack trace, not only
            ' the message.
            MsgBox(ex.ToString)
        End Try
    End Sub


    ''' <summary>
    ''' isiakun must run first, so that the later calls in this handler work on pickers that are
    ''' already bound to the account list.
    ''' </summary>
    Private Sub FSETUPAKUNTRANSAKSI_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        isiakun()
        ISIAKUNPEMBELIAN()
        ISIAKUNRETURPEMBELIAN()
        ISIAKUNPENJUALAN()
        ISIAKUNRETURPENJUALAN()
        ISIAKUNKASIR()
        ISIAKUNLABARUGI()
        ISIAKUNHITUNGFISIK()
    End Sub

    ''' <summary>
    ''' Closes the form only when the user answers Yes. Answering No leaves the form open with its
    ''' current selections intact.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs)

        If MsgBox("Yakin Ingin Keluar Dari Setup Akun?", MsgBoxStyle.YesNo, "Exit") = MsgBoxResult.Yes Then
            Me.Close()
        End If
    End Sub


    ''' <summary>
    ''' Saves the PEMBELIAN mapping: LookUpEdit1 as BAYAR, LookUpEdit2 as PPN, TXTKDAKUNPOTONGANPB
    ''' as POTONGAN and LookUpEdit3 as BIAYA. Because the delete is followed by the inserts, a full
    ''' run replaces the whole set, and PEMBELIAN then holds these four rows.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' OrElse stops at the first picker without a selection. The message is shown and the
        ' handler exits before anything is deleted.
        If LookUpEdit1.GetColumnValue("kodeakun") Is Nothing OrElse LookUpEdit2.GetColumnValue("kodeakun") Is Nothing OrElse TXTKDAKUNPOTONGANPB.GetColumnValue("kodeakun") Is Nothing OrElse LookUpEdit3.GetColumnValue("kodeakun") Is Nothing Then
            MsgBox("Semua akun pembelian harus diisi.")
            Exit Sub
        End If
        ' Deletes every row whose FORM is PEMBELIAN, whatever its deskripsi, so rows with older or
        ' unexpected labels go as well.
        ExecNonQuery("delete FROM  mssetupakun WHERE FORM = 'PEMBELIAN'")
        ' Every picker needs a selection. With none, GetColumnValue returns Nothing, so the
        ' selections are checked above before the delete runs.
        ExecNonQuery("INSERT INTO mssetupakun(form, deskripsi, kodeakun, tanggaledit) VALUES ('PEMBELIAN', 'KODE AKUN BAYAR', '" & MySqlHelper.EscapeString(LookUpEdit1.GetColumnValue("kodeakun").ToString) & "', '" & Format(Now, "yyyy-MM-dd HH:mm:ss") & "')")
        ' EscapeString escapes quote and backslash characters in the code before it is placed
        ' inside the quoted literal. Now is read and formatted in 24-hour form for each insert
        ' separately, so the rows can carry timestamps a second apart if the clock ticks between
        ' calls.
        ExecNonQuery("INSERT INTO mssetupakun(form, deskripsi, kodeakun, tanggaledit) VALUES ('PEMBELIAN', 'KODE AKUN PPN', '" & MySqlHelper.EscapeString(LookUpEdit2.GetColumnValue("kodeakun").ToString) & "', '" & Format(Now, "yyyy-MM-dd HH:mm:ss") & "')")
        ExecNonQuery("INSERT INTO mssetupakun(form, deskripsi, kodeakun, tanggaledit) VALUES ('PEMBELIAN', 'KODE AKUN POTONGAN', '" & MySqlHelper.EscapeString(TXTKDAKUNPOTONGANPB.GetColumnValue("kodeakun").ToString) & "', '" & Format(Now, "yyyy-MM-dd HH:mm:ss") & "')")
        ExecNonQuery("INSERT INTO mssetupakun(form, deskripsi, kodeakun, tanggaledit) VALUES ('PEMBELIAN', 'KODE AKUN BIAYA', '" & MySqlHelper.EscapeString(LookUpEdit3.GetColumnValue("kodeakun").ToString) & "', '" & Format(Now, "yyyy-MM-dd HH:mm:ss") & "')")

        ' When _isSaveAll is True the form stays open after this save; otherwise it closes right
        ' away.
        If Not _isSaveAll Then Me.Close()
    End Sub

    ''' <summary>
    ''' Uses the same Yes/No confirmation as Button2_Click and closes only on Yes.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs)
        If MsgBox("Yakin Ingin Keluar Dari Setup Akun?", MsgBoxStyle.YesNo, "Exit") = MsgBoxResult.Yes Then
            Me.Close()
        End If
    End Sub


    ''' <summary>
    ''' Replaces the RETUR PEMBELIAN rows with three rows. Purchase returns have no POTONGAN row.
    ''' The same rules apply as for purchases: every picker is checked before the delete, and a
    ''' failed insert leaves a partial set.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        ' LookUpEdit6 maps to BAYAR, LookUpEdit5 to PPN and LookUpEdit4 to BIAYA, in reverse of
        ' the picker numbering. Keep this pairing when changing the inserts below.
        If LookUpEdit6.GetColumnValue("kodeakun") Is Nothing OrElse LookUpEdit5.GetColumnValue("kodeakun") Is Nothing OrElse LookUpEdit4.GetColumnValue("kodeakun") Is Nothing Then
            MsgBox("Semua akun retur pembelian harus diisi.")
            Exit Sub
        End If
        ' The match on FORM is exact, so only the RETUR PEMBELIAN rows are removed and the
        ' PEMBELIAN rows saved by Button1_Click stay.
        ExecNonQuery("delete FROM  mssetupakun WHERE FORM = 'RETUR PEMBELIAN'")
        ' Each insert reads its picker again with GetColumnValue. The check above guarantees a
        ' value, so ToString does not run on Nothing here.
        ExecNonQuery("INSERT INTO mssetupakun(form, deskripsi, kodeakun, tanggaledit) VALUES ('RETUR PEMBELIAN', 'KODE AKUN BAYAR', '" & MySqlHelper.EscapeString(LookUpEdit6.GetColumnValue("kodeakun").ToString) & "', '" & Format(Now, "yyyy-MM-dd HH:mm:ss") & "')")
        ExecNonQuery("INSERT INTO mssetupakun(form, deskripsi, kodeakun, tanggaledit) VALUES ('RETUR PEMBELIAN', 'KODE AKUN PPN', '" & MySqlHelper.EscapeString(LookUpEdit5.GetColumnValue("kodeakun").ToString) & "', '" & Format(Now, "yyyy-MM-dd HH:mm:ss") & "')")
        ExecNonQuery("INSERT INTO mssetupakun(form, deskripsi, kodeakun, tanggaledit) VALUES ('RETUR PEMBELIAN', 'KODE AKUN BIAYA', '" & MySqlHelper.EscapeString(LookUpEdit4.GetColumnValue("kodeakun").ToString) & "', '" & Format(Now, "yyyy-MM-dd HH:mm:ss") & "')")
        ' Follows the same closing rule as the purchase save: the form stays open only while
        ' _isSaveAll is True.
        If Not _isSaveAll Then Me.Close()
    End Sub


    ''' <summary>
    ''' Uses the same Yes/No confirmation as Button2_Click; answering No keeps the form open.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs)
        If MsgBox("Yakin Ingin Keluar Dari Setup Akun?", MsgBoxStyle.YesNo, "Exit") = MsgBoxResult.Yes Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Uses the same Yes/No confirmation as Button2_Click; answering No keeps the form open.
    ''' </summary>
    Private Sub Button7_Click(sender As Object, e As EventArgs)
        If MsgBox("Yakin Ingin Keluar Dari Setup Akun?", MsgBoxStyle.YesNo, "Exit") = MsgBoxResult.Yes Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Replaces the PENJUALAN rows with four rows: payment, tax, discount and cost. Every picker is
    ''' checked before the delete, and a failed insert leaves only the rows written before it.
    ''' </summary>
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        ' TXTKDAKUNBYRPJ maps to BAYAR, TXTKDAKUNPPNPJ to PPN, TXTKDAKUNPOTONGANPJ to POTONGAN and
        ' TXTKDAKUNBIAYAPJ to BIAYA. The checks run in the same order as the inserts below.
        If TXTKDAKUNBYRPJ.GetColumnValue("kodeakun") Is Nothing OrElse TXTKDAKUNPPNPJ.GetColumnValue("kodeakun") Is Nothing OrElse TXTKDAKUNPOTONGANPJ.GetColumnValue("kodeakun") Is Nothing OrElse TXTKDAKUNBIAYAPJ.GetColumnValue("kodeakun") Is Nothing Then
            MsgBox("Semua akun penjualan harus diisi.")
            Exit Sub
        End If
        ' Only rows whose FORM equals 'PENJUALAN' exactly are removed. Rows for any other form
        ' value, such as 'RETUR PEMBELIAN', are untouched.
        ExecNonQuery("delete FROM  mssetupakun WHERE FORM = 'PENJUALAN'")
        ' The deskripsi labels match those used for PEMBELIAN, so a row is told apart only by its
        ' form value together with its deskripsi.
        ExecNonQuery("INSERT INTO mssetupakun(form, deskripsi, kodeakun, tanggaledit) VALUES ('PENJUALAN', 'KODE AKUN BAYAR', '" & MySqlHelper.EscapeString(TXTKDAKUNBYRPJ.GetColumnValue("kodeakun").ToString) & "', '" & Format(Now, "yyyy-MM-dd HH:mm:ss") & "')")
        ExecNonQuery("INSERT INTO mssetupakun(form, deskripsi, kodeakun, tanggaledit) VALUES ('PENJUALAN', 'KODE AKUN PPN', '" & MySqlHelper.EscapeString(TXTKDAKUNPPNPJ.GetColumnValue("kodeakun").ToString) & "', '" & Format(Now, "yyyy-MM-dd HH:mm:ss") & "')")
        ExecNonQuery("INSERT INTO mssetupakun(form, deskripsi, kodeakun, tanggaledit) VALUES ('PENJUALAN', 'KODE AKUN POTONGAN', '" & MySqlHelper.EscapeString(TXTKDAKUNPOTONGANPJ.GetColumnValue("kodeakun").ToString) & "', '" & Format(Now, "yyyy-MM-dd HH:mm:ss") & "')")
        ExecNonQuery("INSERT INTO mssetupakun(form, deskripsi, kodeakun, tanggaledit) VALUES ('PENJUALAN', 'KODE AKUN BIAYA', '" & MySqlHelper.EscapeString(TXTKDAKUNBIAYAPJ.GetColumnValue("kodeakun").ToString) & "', '" & Format(Now, "yyyy-MM-dd HH:mm:ss") & "')")
        ' Follows the same rule as the other saves: with _isSaveAll False the form closes after
        ' the four inserts.
        If Not _isSaveAll Then Me.Close()
    End Sub

End Class
