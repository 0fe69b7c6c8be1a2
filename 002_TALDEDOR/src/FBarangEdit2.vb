Imports MySql.Data.MySqlClient

''' <summary>
''' Item editor over msbarang and its units/prices in msbarangkonversi (one row per unit and
''' price level). FLISTBARANG opens the default instance: the global statusedit is "TIDAK" for a
''' new item and "YA" for editing the item in KodeBarangDipilih.
''' </summary>
Public Class FBarangEdit2
    ''' <summary>
    ''' Code of the item to edit, set before the form opens; it is used only when statusedit is
    ''' "YA", and when blank the form starts as a new item even in edit mode.
    ''' </summary>
    Public KodeBarangDipilih As String = ""
    ''' <summary>
    ''' Rows of the units grid, which every save reads while skipping rows marked Deleted;
    ''' BuatTabelKonversi replaces it rather than clearing it, and rebinds the grid.
    ''' </summary>
    Private dtKonversi As DataTable

    ''' <summary>
    ''' Fills a lookup from a query whose first column is the stored value and whose second is the
    ''' text shown and searched. On a query error the message is shown and the lookup keeps its old
    ''' source, while Finally still closes the connection.
    ''' </summary>
    Private Sub IsiLookupEdit(lookup As DevExpress.XtraEditors.LookUpEdit, sql As String)
        Dim dt As New DataTable
        Try
            Call bukaDB()
            Using da As New MySqlDataAdapter(sql, sqlConnection)
                da.Fill(dt)
            End Using
        Catch ex As Exception
            MsgBox(ex.Message)
            Exit Sub
        Finally
            Call TutupDB()
        End Try
        With lookup
            .Properties.DataSource = Nothing
            .Properties.DataSource = dt
            .Properties.ValueMember = dt.Columns(0).ColumnName
            .Properties.DisplayMember = dt.Columns(1).ColumnName
            .Properties.AutoSearchColumnIndex = 1
            .Properties.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup
            .Properties.BestFit()
        End With
    End Sub

    ''' <summary>
    ''' Categories and brands marked TIDAK, and suppliers and accounts with dlt other than 0, are
    ''' left out, with NULL counting as active in both tests; the three account lookups share one
    ''' account list.
    ''' </summary>
    Private Sub isilookup()
        IsiLookupEdit(lookupkategori, "select kodekategori, kategori from mskategori where ifnull(aktif,'AKTIF') <> 'TIDAK' order by kategori")
        IsiLookupEdit(lookupmerk, "select kodemerk, merk from msmerk where ifnull(aktif,'AKTIF') <> 'TIDAK' order by merk")
        IsiLookupEdit(lookupsupplier, "select kodesupplier, namasupplier from mssupplier where ifnull(dlt,'0') = '0' order by namasupplier")
        IsiLookupEdit(lookupakunpersediaan, "select kodeakun, namaakun from msakun where ifnull(dlt,'0') = '0' order by kodeakun")
        IsiLookupEdit(lookupakunpenjualan, "select kodeakun, namaakun from msakun where ifnull(dlt,'0') = '0' order by kodeakun")
        IsiLookupEdit(lookupakunhpp, "select kodeakun, namaakun from msakun where ifnull(dlt,'0') = '0' order by kodeakun")
    End Sub

    ''' <summary>
    ''' The units grid: one row per unit and price level, as msbarangkonversi stores them.
    ''' </summary>
    Private Sub BuatTabelKonversi()
        ' A fresh table is made each time, dropping any rows typed so far; the column order is the
        ' order of values in btntambahsatuan_Click's Rows.Add.
        dtKonversi = New DataTable
        dtKonversi.Columns.Add("satuan", GetType(String))
        dtKonversi.Columns.Add("konversi", GetType(Decimal))
        dtKonversi.Columns.Add("barcode", GetType(String))
        dtKonversi.Columns.Add("kodetingkat", GetType(String))
        dtKonversi.Columns.Add("hbkonversi", GetType(Decimal))
        dtKonversi.Columns.Add("hjkonversi", GetType(Decimal))
        GridControl1.DataSource = dtKonversi
    End Sub

    ''' <summary>
    ''' Active price level codes in code order; on error it shows the message and returns what it
    ''' read so far, possibly an empty list.
    ''' </summary>
    Private Function DaftarTingkat() As List(Of String)
        Dim hasil As New List(Of String)
        Try
            Call bukaDB()
            Using cmd As New MySqlCommand("select kodetingkat from mstingkatharga where ifnull(dlt,'0') = '0' order by kodetingkat", sqlConnection)
                Using r = cmd.ExecuteReader()
                    While r.Read()
                        hasil.Add(Convert.ToString(r("kodetingkat")))
                    End While
                End Using
            End Using
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            Call TutupDB()
        End Try
        Return hasil
    End Function

    Sub kodeotomatis()
        Try
            Call bukaDB()
            ' Only codes of the form B plus digits count, ordered by their number rather than as
            ' text, so B100 ranks above B99.
            Using cmd As New MySqlCommand("select kodebarang from msbarang where kodebarang regexp '^B[0-9]+$' order by cast(substring(kodebarang, 2) as unsigned) desc limit 1", sqlConnection)
                Dim o = cmd.ExecuteScalar()
                Dim n As Integer = 0
                If o IsNot Nothing AndAlso Not IsDBNull(o) Then
                    ' Strips the B, so for B00041 n becomes 41 and the new code is B00042; with no
                    ' such code n stays 0 and the first code is B00001.
                    Integer.TryParse(Convert.ToString(o).Substring(1), n)
                End If
                txtkodebarang.Text = "B" & (n + 1).ToString("D5")
            End Using
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            Call TutupDB()
        End Try
    End Sub

    ''' <summary>
    ''' New-item defaults: a proposed code, PPN and active both checked, zero stock minimum and
    ''' cost, and an empty units grid.
    ''' </summary>
    Private Sub bersihkan()
        kodeotomatis()
        ' Unlocks the code, which data locks for an existing item.
        txtkodebarang.Enabled = True
        txtbarcode.Text = ""
        txtnamabarang.Text = ""
        txtsatuandefault.Text = ""
        txtjenis.Text = ""
        txtstockminimum.Text = "0"
        txthpp.Text = "0"
        txtketerangan.Text = ""
        chkppn.Checked = True
        chkaktif.Checked = True
        BuatTabelKonversi()
    End Sub

    ''' <summary>
    ''' Turns a NULL column into Nothing so the lookup shows no choice; other values are set as
    ''' text.
    ''' </summary>
    Private Shared Function NilaiAtauNothing(o As Object) As Object
        If o Is Nothing OrElse IsDBNull(o) Then Return Nothing
        Return Convert.ToString(o)
    End Function

    ''' <summary>
    ''' Loads the item and its non-deleted units; units are read into the grid even when the item
    ''' row is missing.
    ''' </summary>
    Private Sub data(kode As String)
        BuatTabelKonversi()
        Dim row As DataRow = Nothing
        Try
            Call bukaDB()
            Using da As New MySqlDataAdapter("select * from msbarang where kodebarang = @kodebarang", sqlConnection)
                da.SelectCommand.Parameters.AddWithValue("@kodebarang", kode)
                Dim dt As New DataTable
                da.Fill(dt)
                If dt.Rows.Count > 0 Then row = dt.Rows(0)
            End Using
            ' Ordering by conversion puts the base unit's rows first in the grid.
            Using da As New MySqlDataAdapter("select satuan, konversi, barcode, kodetingkat, hbkonversi, hjkonversi from msbarangkonversi where kodebarang = @kodebarang and ifnull(dlt,'0') = '0' order by konversi, satuan, kodetingkat", sqlConnection)
                da.SelectCommand.Parameters.AddWithValue("@kodebarang", kode)
                da.Fill(dtKonversi)
            End Using
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            Call TutupDB()
        End Try
        ' Also reached after a query error, once the message box has been shown; the text fields
        ' then keep what they held.
        If row Is Nothing Then
            MsgBox("Barang " & kode & " tidak ditemukan.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        txtkodebarang.Text = Convert.ToString(row("kodebarang"))
        ' The code is locked while editing, since the save finds the item by it.
        txtkodebarang.Enabled = False
        txtbarcode.Text = Convert.ToString(row("barcode"))
        txtnamabarang.Text = Convert.ToString(row("namabarang"))
        lookupkategori.EditValue = NilaiAtauNothing(row("kodekategori"))
        lookupmerk.EditValue = NilaiAtauNothing(row("kodemerk"))
        lookupsupplier.EditValue = NilaiAtauNothing(row("kodesupplier"))
        lookupakunpersediaan.EditValue = NilaiAtauNothing(row("kodeakunpersediaan"))
        lookupakunpenjualan.EditValue = NilaiAtauNothing(row("kodeakunpenjualan"))
        lookupakunhpp.EditValue = NilaiAtauNothing(row("kodeakunhpp"))
        txtsatuandefault.Text = Convert.ToString(row("satuandefault"))
        txtjenis.Text = Convert.ToString(row("jenis"))
        txtstockminimum.Text = Convert.ToString(row("stockminimum"))
        txthpp.Text = Convert.ToString(row("hpp"))
        txtketerangan.Text = Convert.ToString(row("keterangan"))
        ' Only an explicit N clears PPN and only TIDAK, in any case, clears active, so NULL or
        ' empty values load as checked.
        chkppn.Checked = (Convert.ToString(row("ppn")) <> "N")
        chkaktif.Checked = (Convert.ToString(row("aktif")).ToUpperInvariant() <> "TIDAK")
    End Sub

    Private Sub FBarangEdit2_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Lookups are filled first so the saved codes that data sets find their rows.
        isilookup()
        If statusedit = "YA" AndAlso Not String.IsNullOrWhiteSpace(KodeBarangDipilih) Then
            data(KodeBarangDipilih)
        Else
            bersihkan()
        End If
    End Sub

    ''' <summary>
    ''' Adds one row per price level for a new unit; the unit name, conversion and prices are then
    ''' typed into the grid.
    ''' </summary>
    Private Sub btntambahsatuan_Click(sender As Object, e As EventArgs) Handles btntambahsatuan.Click
        Dim tingkat = DaftarTingkat()
        ' With no price levels, one row with an empty level is still added.
        If tingkat.Count = 0 Then tingkat.Add("")
        ' The first unit of an item starts at conversion 1; later units start at 0, which the save
        ' rejects until a real conversion is typed, such as 12 for a box of 12 base units.
        Dim konversiBaru As Decimal = If(dtKonversi.Rows.Count = 0, 1D, 0D)
        For Each kt In tingkat
            dtKonversi.Rows.Add("", konversiBaru, "", kt, 0D, 0D)
        Next
    End Sub

    Private Sub btnhapussatuan_Click(sender As Object, e As EventArgs) Handles btnhapussatuan.Click
        Dim r = GridView1.GetFocusedDataRow()
        ' Rows read from the database become Deleted and are skipped on save; rows added since
        ' loading are removed from the table at once.
        If r IsNot Nothing Then r.Delete()
    End Sub

    Private Function Angka(o As Object) As Decimal
        ' Every number read from the grid or text boxes goes through here, with 0 passed as the
        ' fallback.
        Return Koneksi.ToDecimalSafe(o, 0D)
    End Function

    Private Sub BtnSimpanFix1_Click(sender As Object, e As EventArgs) Handles BtnSimpanFix1.Click
        ' Commits a cell still being edited into dtKonversi so the checks and the save see it.
        GridView1.CloseEditor()
        GridView1.UpdateCurrentRow()

        If String.IsNullOrWhiteSpace(txtkodebarang.Text) OrElse String.IsNullOrWhiteSpace(txtnamabarang.Text) Then
            MsgBox("Kode dan nama barang tidak boleh kosong.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        Dim baris As New List(Of DataRow)
        For Each r As DataRow In dtKonversi.Rows
            If r.RowState = DataRowState.Deleted Then Continue For
            ' One bad row, with no unit name or a conversion of 0 or less, stops the whole save
            ' before anything is written.
            If String.IsNullOrWhiteSpace(Convert.ToString(r("satuan"))) OrElse Angka(r("konversi")) <= 0 Then
                MsgBox("Setiap satuan harus punya nama dan konversi lebih dari 0.", MsgBoxStyle.Exclamation)
                Exit Sub
            End If
            baris.Add(r)
        Next
        ' Also reached when every row was deleted in the grid.
        If baris.Count = 0 Then
            MsgBox("Isi minimal satu satuan barang.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        ' The base unit is the one with the smallest conversion; its first price level gives the
        ' HB/HJ columns of msbarang.
        Dim dasar As DataRow = baris.OrderBy(Function(r) Angka(r("konversi"))).ThenBy(Function(r) Convert.ToString(r("kodetingkat"))).First()
        ' For PCS at 1 with levels A and B and DUS at 12, the base row is PCS at level A, so
        ' satuan is PCS and HB/HJ come from that row.
        Dim satuanDasar As String = Convert.ToString(dasar("satuan")).Trim()
        ' The default unit falls back to the base unit when left blank.
        Dim satuanDefault As String = If(String.IsNullOrWhiteSpace(txtsatuandefault.Text), satuanDasar, txtsatuandefault.Text.Trim())
        Dim kode As String = txtkodebarang.Text.Trim()
        Dim barcode As String = txtbarcode.Text.Trim()
        ' Likewise, a blank item barcode takes the base row's barcode.
        If barcode = "" Then barcode = Convert.ToString(dasar("barcode")).Trim()
        Dim baru As Boolean

        Try
            ' A separate connection on konek carries the transaction, so every write below commits
            ' or rolls back together.
            Call bacanote()
            Using conn As New MySqlConnection(konek)
                conn.Open()
                Using tx = conn.BeginTransaction()
                    Try
                        Using ck As New MySqlCommand("select 1 from msbarang where kodebarang = @kb limit 1", conn, tx)
                            ck.Parameters.AddWithValue("@kb", kode)
                            ' ExecuteScalar returns Nothing when no row matches, so a code not yet
                            ' in msbarang is inserted, even in edit mode.
                            baru = (ck.ExecuteScalar() Is Nothing)
                        End Using
                        ' In new mode an existing code aborts the save, with the rollback below,
                        ' rather than overwriting another item.
                        If Not baru AndAlso statusedit <> "YA" Then
                            Throw New Exception("Kode barang " & kode & " sudah dipakai.")
                        End If

                        Dim sql As String
                        If baru Then
                            sql = "insert into msbarang(kodebarang, barcode, namabarang, kodekategori, kodemerk, kodesupplier, satuan, satuandefault, HB, HJ, hpp, ppn, aktif, jenis, stockminimum, keterangan, kodeakunpersediaan, kodeakunpenjualan, kodeakunhpp, DLT, tanggalcreated) " &
                                  "values(@kb, @barcode, @nama, @kat, @merk, @sup, @satuan, @satuandefault, @hb, @hj, @hpp, @ppn, @aktif, @jenis, @stockmin, @ket, @akunpersediaan, @akunpenjualan, @akunhpp, '0', @tgl)"
                        Else
                            sql = "update msbarang set barcode = @barcode, namabarang = @nama, kodekategori = @kat, kodemerk = @merk, kodesupplier = @sup, satuan = @satuan, satuandefault = @satuandefault, " &
                                  "HB = @hb, HJ = @hj, hpp = @hpp, ppn = @ppn, aktif = @aktif, jenis = @jenis, stockminimum = @stockmin, keterangan = @ket, kodeakunpersediaan = @akunpersediaan, " &
                                  "kodeakunpenjualan = @akunpenjualan, kodeakunhpp = @akunhpp where kodebarang = @kb"
                        End If
                        Using cmd As New MySqlCommand(sql, conn, tx)
                            cmd.Parameters.AddWithValue("@kb", kode)
                            cmd.Parameters.AddWithValue("@barcode", barcode)
                            cmd.Parameters.AddWithValue("@nama", txtnamabarang.Text.Trim())
                            ' An empty lookup stores NULL.
                            cmd.Parameters.AddWithValue("@kat", If(lookupkategori.EditValue, DBNull.Value))
                            cmd.Parameters.AddWithValue("@merk", If(lookupmerk.EditValue, DBNull.Value))
                            cmd.Parameters.AddWithValue("@sup", If(lookupsupplier.EditValue, DBNull.Value))
                            cmd.Parameters.AddWithValue("@satuan", satuanDasar)
                            cmd.Parameters.AddWithValue("@satuandefault", satuanDefault)
                            cmd.Parameters.AddWithValue("@hb", Angka(dasar("hbkonversi")))
                            cmd.Parameters.AddWithValue("@hj", Angka(dasar("hjkonversi")))
                            cmd.Parameters.AddWithValue("@hpp", Angka(txthpp.Text))
                            cmd.Parameters.AddWithValue("@ppn", If(chkppn.Checked, "Y", "N"))
                            cmd.Parameters.AddWithValue("@aktif", If(chkaktif.Checked, "AKTIF", "TIDAK"))
                            cmd.Parameters.AddWithValue("@jenis", txtjenis.Text.Trim())
                            cmd.Parameters.AddWithValue("@stockmin", Angka(txtstockminimum.Text))
                            cmd.Parameters.AddWithValue("@ket", txtketerangan.Text)
                            cmd.Parameters.AddWithValue("@akunpersediaan", If(lookupakunpersediaan.EditValue, DBNull.Value))
                            cmd.Parameters.AddWithValue("@akunpenjualan", If(lookupakunpenjualan.EditValue, DBNull.Value))
                            cmd.Parameters.AddWithValue("@akunhpp", If(lookupakunhpp.EditValue, DBNull.Value))
                            ' tanggalcreated is written only by the insert.
                            cmd.Parameters.AddWithValue("@tgl", Format(Now, "yyyy-MM-dd HH:mm:ss"))
                            cmd.ExecuteNonQuery()
                        End Using

                        ' Units are rewritten in full, with the ID scheme of FSETTINGHARGA:
                        ' kodebarang-satuan-kodetingkat.
                        Using del As New MySqlCommand("delete from msbarangkonversi where kodebarang = @kb", conn, tx)
                            ' Every unit row of the item is deleted, whatever its dlt flag, and
                            ' then the grid rows are inserted again.
                            del.Parameters.AddWithValue("@kb", kode)
                            del.ExecuteNonQuery()
                        End Using
                        For Each r In baris
                            Dim satuan As String = Convert.ToString(r("satuan")).Trim()
                            Dim kt As String = Convert.ToString(r("kodetingkat")).Trim()
                            Using ins As New MySqlCommand("insert into msbarangkonversi(ID, kodebarang, satuan, konversi, barcode, kodetingkat, hbkonversi, hjkonversi, DLT) values(@id, @kb, @st, @kv, @bc, @kt, @hb, @hj, '0')", conn, tx)
                                ' For B00042, unit PCS and level A the ID is B00042-PCS-A; with no
                                ' price levels it ends in a bare hyphen.
                                ins.Parameters.AddWithValue("@id", kode & "-" & satuan & "-" & kt)
                                ins.Parameters.AddWithValue("@kb", kode)
                                ins.Parameters.AddWithValue("@st", satuan)
                                ins.Parameters.AddWithValue("@kv", Angka(r("konversi")))
                                ins.Parameters.AddWithValue("@bc", Convert.ToString(r("barcode")).Trim())
                                ins.Parameters.AddWithValue("@kt", kt)
                                ins.Parameters.AddWithValue("@hb", Angka(r("hbkonversi")))
                                ins.Parameters.AddWithValue("@hj", Angka(r("hjkonversi")))
                                ins.ExecuteNonQuery()
                            End Using
                        Next

                        Dim jumlahEdit As Integer = 0
                        ' A new item is logged with jumlahedit 0; an edit reads the latest count
                        ' logged in xyz for this code and adds one, so after 2 it logs 3, and with
                        ' no earlier entry it logs 1.
                        If Not baru Then
                            Using je As New MySqlCommand("select jumlahedit from xyz where kodetransaksi = @kt order by tanggal desc limit 1", conn, tx)
                                je.Parameters.AddWithValue("@kt", kode)
                                Dim o = je.ExecuteScalar()
                                If o IsNot Nothing AndAlso Not IsDBNull(o) Then jumlahEdit = Convert.ToInt32(o)
                            End Using
                            jumlahEdit += 1
                        End If
                        Using hist As New MySqlCommand("insert xyz (kodepengguna, namapengguna, kodetransaksi, status, jumlahedit, tanggal) values(@kp, @np, @kt, @st, @je, @tgl)", conn, tx)
                            ' The user code and name are read from Form1's captions.
                            hist.Parameters.AddWithValue("@kp", Form1.KODE.Caption)
                            hist.Parameters.AddWithValue("@np", Form1.NAMA.Caption)
                            hist.Parameters.AddWithValue("@kt", kode)
                            ' The status text is SIMPAN BARANG- or EDIT BARANG- followed by the
                            ' item name.
                            hist.Parameters.AddWithValue("@st", If(baru, "SIMPAN BARANG-", "EDIT BARANG-") & txtnamabarang.Text.Trim())
                            hist.Parameters.AddWithValue("@je", jumlahEdit)
                            hist.Parameters.AddWithValue("@tgl", Format(Now, "yyyy-MM-dd HH:mm:ss"))
                            hist.ExecuteNonQuery()
                        End Using

                        ' Committed only after the item, its units and the log entry are all
                        ' written.
                        tx.Commit()
                    Catch
                        ' Any failure undoes all writes, and rethrowing lets the outer handler
                        ' report it and keep the form open for another try.
                        tx.Rollback()
                        Throw
                    End Try
                End Using
            End Using
        Catch ex As Exception
            MsgBox("Gagal menyimpan barang: " & ex.Message, MsgBoxStyle.Critical)
            Exit Sub
        End Try

        ' The open item list reloads with its current aktif filter.
        For Each daftar In Application.OpenForms.OfType(Of FLISTBARANG)().ToList()
            If Not daftar.IsDisposed Then daftar.BindBarang(daftar.CurrentAktifFilter)
        Next
        Me.Close()
    End Sub

End Class
