Imports DevExpress.XtraBars
Imports DevExpress.XtraGrid.Views.Grid

' Steps the master-data and stock tests share: reach a form as the user does and wait for it.
Friend Module Steps
    ' Clicks on the UI thread after this call returns, so a modal dialog the click opens does not hold the test.
    Sub ClickLater(item As BarItem)
        ' BeginInvoke only posts the click to the main form's message queue, so the delegate given
        ' to Ui.Run ends before PerformClick runs and the test thread is free to poll for the form
        ' the click opens.
        Ui.Run(Sub() App.Main.BeginInvoke(New Action(Sub() item.PerformClick())))
    End Sub

    ''' <summary>
    ''' Does the same as ClickLater for a control rather than a ribbon item; the cast to Object
    ''' makes PerformClick a late-bound call resolved at run time, so any control exposing a public
    ''' PerformClick can be passed.
    ''' </summary>
    Sub PressLater(button As Control)
        Ui.Run(Sub() App.Main.BeginInvoke(New Action(Sub() DirectCast(button, Object).PerformClick())))
    End Sub

    ' The newest visible form of type T (an MDI child, a window or a dialog).
    Function Find(Of T As Form)(Optional seconds As Integer = 30) As T
        ' The lambda below assigns f on each poll, so f holds the last form matched; it stays
        ' Nothing if no visible, undisposed form of type T appears before the timeout.
        Dim f As T = Nothing
        Ui.WaitUntil(Function()
                         ' Forms still listed in OpenForms but hidden or disposed are filtered
                         ' out, so a closed editor of the same type is never returned in place of
                         ' a new one.
                         f = Application.OpenForms.OfType(Of T)().LastOrDefault(Function(x) x.Visible AndAlso Not x.IsDisposed)
                         Return f IsNot Nothing
                     End Function, seconds)
        ' On a timeout the message texts gathered by Ui.Messages are joined with " | " into the
        ' failure, so a refusal shown to the user explains why the form never appeared.
        Assert.True(f IsNot Nothing, GetType(T).Name & " did not open: " & String.Join(" | ", Ui.Messages))
        Return f
    End Function

    ''' <summary>
    ''' Returns the WaitUntil result, so it is False while the form is still shown after the wait;
    ''' callers assert on it to check that a save closed the editor.
    ''' </summary>
    Function Gone(f As Form, Optional seconds As Integer = 30) As Boolean
        Return Ui.WaitUntil(Function() f.IsDisposed OrElse Not f.Visible, seconds)
    End Function

    ' Focuses the grid row whose field holds the value, as a click on it would; False when no row holds it.
    Function FocusRow(view As GridView, field As String, value As Object) As Boolean
        Return Ui.Get(Function()
                          ' LocateByValue yields a row handle for the first row whose field equals
                          ' the value, or a negative handle when none does.
                          Dim h As Integer = view.LocateByValue(field, value)
                          If h < 0 Then Return False
                          ' The tests press EDIT or HAPUS right after this, and they expect those
                          ' buttons to act on the row focused here.
                          view.FocusedRowHandle = h
                          Return True
                      End Function)
    End Function

    ' Waits for the list to show the row (a refresh may still be on its way), then focuses it.
    Function Listed(view As GridView, field As String, value As Object, Optional seconds As Integer = 10) As Boolean
        ' Polls every 200 ms, e.g. 10 seconds gives about 50 tries; the condition sits at the
        ' loop's end, so FocusRow is tried once even when seconds is 0.
        Dim deadline As DateTime = DateTime.Now.AddSeconds(seconds)
        Do
            If FocusRow(view, field, value) Then Return True
            Threading.Thread.Sleep(200)
        Loop While DateTime.Now < deadline
        Return False
    End Function

    Sub CloseForm(f As Form)
        ' Does nothing for Nothing or an already disposed form, so Finally blocks can call it for
        ' forms a failed test never found.
        If f IsNot Nothing Then Ui.Run(Sub() If Not f.IsDisposed Then f.Dispose())
    End Sub

    ''' <summary>
    ''' The scalar is converted with CLng so results compare equal to the Long literals (0L, 1L, 2L)
    ''' used in the assertions.
    ''' </summary>
    Function Count(sql As String, ParamArray args As Object()) As Long
        Return CLng(TestDb.Scalar(sql, args))
    End Function
End Module

' Jobs: the master-data lists and editors reached from the ribbon.
Public Class MasterDataTests

    ''' <summary>
    ''' The prefix gets the first six hex digits of a new GUID, e.g. "MERK " becomes something like
    ''' "MERK 3FA2C1"; this keeps rows from separate runs apart in a shared database.
    ''' </summary>
    Private Shared Function Unique(prefix As String) As String
        Return prefix & Guid.NewGuid().ToString("N").Substring(0, 6).ToUpperInvariant()
    End Function

    <Fact>
    Public Sub BrandIsAddedListedEditedAndDeleted()
        App.LoginAsOwner()
        Ui.ClearMessages()
        Dim name As String = Unique("MERK ")
        ' The list is opened by clicking the ribbon item on the UI thread; Find then waits for it
        ' to show.
        Ui.Run(Sub() App.Main.BRMERK.PerformClick())
        Dim list = Find(Of TALDEDOR.FLISTMERK)()
        Try
            ' ClickLater rather than Ui.Run, so that an editor shown as a modal dialog does not
            ' block the test thread before Find can reach it.
            ClickLater(list.brtambah)
            Dim ed = Find(Of TALDEDOR.FEDITMERK)()
            Ui.Run(Sub()
                       ed.TextEdit2.Text = name
                       ' The name is set and SIMPAN pressed in one UI call, so no other queued UI
                       ' work runs between the two.
                       ed.BtnSimpanFix1.PerformClick()
                   End Sub)
            Assert.True(Gone(ed), String.Join(" | ", Ui.Messages))
            ' The generated code is read back by the unique name, since this test never reads it
            ' from the editor.
            Dim kode As String = CStr(TestDb.Scalar("SELECT kodemerk FROM msmerk WHERE merk=@p0", name))
            ' The brand code is expected to be M followed by exactly five digits.
            Assert.Matches("^M\d{5}$", kode)
            ' Listed also leaves the new row focused, which the EDIT click below depends on to
            ' open this brand.
            Assert.True(Listed(list.GridView1, "kodemerk", kode), "new brand not listed")

            ClickLater(list.bredit)
            ed = Find(Of TALDEDOR.FEDITMERK)()
            ' The reopened editor must show the name saved above, proving EDIT loaded the focused
            ' brand.
            Assert.Equal(name, Ui.Get(Function() ed.TextEdit2.Text))
            Ui.Run(Sub()
                       ed.TextEdit2.Text = name & " X"
                       ' Unticking chkAktif is expected to store aktif as 'TIDAK', which the count
                       ' below checks together with the new name.
                       ed.chkAktif.Checked = False
                       ed.BtnSimpanFix1.PerformClick()
                   End Sub)
            Assert.True(Gone(ed))
            Assert.Equal(1L, Count("SELECT COUNT(*) FROM msmerk WHERE kodemerk=@p0 AND merk=@p1 AND aktif='TIDAK'", kode, name & " X"))

            ' A brand an item still uses stays; once free it is deleted.
            TestDb.Exec("INSERT INTO msbarang (kodebarang, namabarang, kodemerk) VALUES (@p0, 'USES BRAND', @p1)", kode, kode)
            ' The row is focused again before HAPUS so the delete targets this brand.
            Assert.True(FocusRow(list.GridView1, "kodemerk", kode))
            Ui.Run(Sub() list.brhapus.PerformClick())
            ' The brand row must still exist because an item references it; no message text is
            ' checked here.
            Assert.Equal(1L, Count("SELECT COUNT(*) FROM msmerk WHERE kodemerk=@p0", kode))
            ' Removing the referencing item frees the brand, so the second HAPUS must delete it.
            TestDb.Exec("DELETE FROM msbarang WHERE kodebarang=@p0", kode)
            Ui.Run(Sub() list.brhapus.PerformClick())
            Assert.Equal(0L, Count("SELECT COUNT(*) FROM msmerk WHERE kodemerk=@p0", kode))
            ' The brand must be gone from the grid as well as from the table, so HAPUS has to
            ' reload the list.
            Assert.False(FocusRow(list.GridView1, "kodemerk", kode))
        Finally
            CloseForm(list)
        End Try
    End Sub

    ' MERK closed and opened again: each time its REFRESH button reloads the list.
    <Fact>
    Public Sub BrandListOpenedAgainRefreshes()
        App.LoginAsOwner()
        Ui.ClearMessages()
        ' Two rounds: the second opens a fresh list after the first was closed, checking that
        ' REFRESH still reloads on a reopened list.
        For i As Integer = 1 To 2
            Ui.Run(Sub() App.Main.BRMERK.PerformClick())
            Dim list = Find(Of TALDEDOR.FLISTMERK)()
            Try
                Dim kode As String = Unique("MR")
                ' The brand is inserted straight into the database after the list is open, so only
                ' a reload can show it.
                TestDb.Exec("INSERT INTO msmerk (kodemerk, merk, aktif) VALUES (@p0, @p1, 'AKTIF')", kode, "MERK " & kode)
                Ui.Run(Sub() list.brrefresh.PerformClick())
                ' The wait here is only 2 seconds instead of the default 10.
                Assert.True(Listed(list.GridView1, "kodemerk", kode, 2), "REFRESH did not reload the list, opening " & i)
            Finally
                ' Closing inside the loop disposes the form, so Find in the next round cannot
                ' return this one.
                CloseForm(list)
            End Try
        Next
    End Sub

    <Fact>
    Public Sub JournalTypeIsAddedListedEditedAndDeleted()
        App.LoginAsOwner()
        Ui.ClearMessages()
        Dim tipe As String = Unique("TIPE ")
        Ui.Run(Sub() App.Main.BRTIPEJURNAL.PerformClick())
        Dim list = Find(Of TALDEDOR.FlistTipeJurnal)()
        Try
            ' Unlike the brand test, TAMBAH is clicked directly with Ui.Run; Find afterwards
            ' expects the editor to be open by then.
            Ui.Run(Sub() list.brtambah.PerformClick())
            Dim ed = Find(Of TALDEDOR.FEDITTIPEJURNAL)()
            ' The editor fills in the new type code on TAMBAH; it is read before saving and used
            ' in every later query.
            Dim kode As String = Ui.Get(Function() ed.txtkodejurnal.Text)
            Assert.StartsWith("TP", kode)
            Ui.Run(Sub()
                       ed.ComboBox1.Text = "KAS KELUAR"
                       ed.TextBox1.Text = tipe
                       ' Ticks Post on the row holding each account, one in each grid; the
                       ' database check below shows which grid becomes debit and which credit.
                       ed.GridView1.SetRowCellValue(ed.GridView1.LocateByValue("kodeakun", "610101"), "Post", True)
                       ed.GridView2.SetRowCellValue(ed.GridView2.LocateByValue("kodeakun", "110101"), "Post", True)
                       ed.BtnSimpanFix1.PerformClick()
                   End Sub)
            Assert.True(Gone(ed), String.Join(" | ", Ui.Messages))
            Assert.Equal(1L, Count("SELECT COUNT(*) FROM trtipejurnalheader WHERE kodetipe=@p0 AND tipe=@p1 AND jurnal='KAS KELUAR'", kode, tipe))
            ' Ordered by posisi, D sorts before K, so the account ticked in GridView1 must be
            ' stored as D and the one in GridView2 as K.
            Assert.Equal("610101 D,110101 K", CStr(TestDb.Scalar("SELECT GROUP_CONCAT(CONCAT(kodeakun,' ',posisi) ORDER BY posisi) FROM trtipejurnaldetail WHERE kodetipe=@p0", kode)))
            Assert.True(Listed(list.GridView1, "kodetipe", kode), "new type not listed")

            Ui.Run(Sub() list.bredit.PerformClick())
            ed = Find(Of TALDEDOR.FEDITTIPEJURNAL)()
            Assert.Equal(tipe, Ui.Get(Function() ed.TextBox1.Text))
            ' The reopened editor must show Post still ticked for the stored debit account.
            Assert.True(Ui.Get(Function() CBool(ed.GridView1.GetRowCellValue(ed.GridView1.LocateByValue("kodeakun", "610101"), "Post"))))
            Ui.Run(Sub()
                       ' Ticking a third account in the first grid adds one detail line to the two
                       ' already stored, giving the count of 3 checked below.
                       ed.GridView1.SetRowCellValue(ed.GridView1.LocateByValue("kodeakun", "610102"), "Post", True)
                       ed.BtnSimpanFix1.PerformClick()
                   End Sub)
            Assert.True(Gone(ed))
            Assert.Equal(3L, Count("SELECT COUNT(*) FROM trtipejurnaldetail WHERE kodetipe=@p0", kode))

            Assert.True(FocusRow(list.GridView1, "kodetipe", kode))
            Ui.Run(Sub() list.brhapus.PerformClick())
            ' Header and detail counts are summed, so 0 means HAPUS removed the rows from both
            ' tables.
            Assert.Equal(0L, Count("SELECT COUNT(*) FROM trtipejurnalheader WHERE kodetipe=@p0", kode) + Count("SELECT COUNT(*) FROM trtipejurnaldetail WHERE kodetipe=@p0", kode))
            Assert.False(FocusRow(list.GridView1, "kodetipe", kode))
        Finally
            CloseForm(list)
        End Try
    End Sub

    <Fact>
    Public Sub AccountGroupIsAddedListedEditedAndDeletedWhileNoAccountUsesIt()
        App.LoginAsOwner()
        Ui.ClearMessages()
        Dim grup As String = Unique("GRUP ")
        Ui.Run(Sub() App.Main.BRGRUPAKUN.PerformClick())
        Dim list = Find(Of TALDEDOR.FLISTGRUPAKUN)()
        Try
            Ui.Run(Sub() list.brtambah.PerformClick())
            Dim ed = Find(Of TALDEDOR.FGROUPAKUNEDIT)()
            ' The group code is proposed by the editor on TAMBAH.
            Dim kode As String = Ui.Get(Function() ed.txtkodegroup.Text)
            ' CLng throws if the proposed code is not numeric; the assertion also requires it to
            ' be above 6101 and prints the code on failure.
            Assert.True(CLng(kode) > 6101, kode)
            Ui.Run(Sub()
                       ed.txtgroup.Text = grup
                       ed.lookupeditjudul.EditValue = "4"
                       ' The lookup values are set directly; the stored row is expected to carry
                       ' the matching names from those lookups.
                       ed.lookupsubjudul.EditValue = "42"
                       ed.BtnSimpanFix1.PerformClick()
                   End Sub)
            Assert.True(Gone(ed), String.Join(" | ", Ui.Messages))
            ' The names for judul 4 and subjudul 42 are stored alongside the codes, so the save
            ' must copy them from the lookups.
            Assert.Equal(1L, Count("SELECT COUNT(*) FROM msgrupakun WHERE kodegrup=@p0 AND grup=@p1 AND kodejudul='4' AND namajudul='PENDAPATAN' AND subjudul='PENDAPATAN LAIN-LAIN'", kode, grup))
            ' The grid field is "KodeGrup" with this casing, as the list's column field name.
            Assert.True(Listed(list.GridView1, "KodeGrup", kode), "new group not listed")

            Ui.Run(Sub() list.bredit.PerformClick())
            ed = Find(Of TALDEDOR.FGROUPAKUNEDIT)()
            ' EDIT must restore the subjudul lookup to the stored code.
            Assert.Equal("42", Ui.Get(Function() CStr(ed.lookupsubjudul.EditValue)))
            Ui.Run(Sub()
                       ed.txtgroup.Text = grup & " X"
                       ed.BtnSimpanFix1.PerformClick()
                   End Sub)
            Assert.True(Gone(ed))
            Assert.Equal(1L, Count("SELECT COUNT(*) FROM msgrupakun WHERE kodegrup=@p0 AND grup=@p1 AND kodesubjudul='42'", kode, grup & " X"))

            ' @p0 fills both kodeakun and kodegrup, so the dummy account has the group's own code
            ' and references this group.
            TestDb.Exec("INSERT INTO msakun (kodeakun, namaakun, kodegrup, dlt) VALUES (@p0, 'USES GROUP', @p0, '0')", kode)
            Assert.True(FocusRow(list.GridView1, "KodeGrup", kode))
            Ui.Run(Sub() list.brhapus.PerformClick())
            ' With an account using the group, HAPUS must show this exact message and keep the
            ' group.
            Assert.Contains("Sudah Terdapat Data Pada Akun. Hapus terlebih dahulu Akun!", Ui.Messages)
            TestDb.Exec("DELETE FROM msakun WHERE kodeakun=@p0", kode)
            ' The group is still focused from before, so this HAPUS retries the same group once
            ' the account is gone.
            Ui.Run(Sub() list.brhapus.PerformClick())
            Assert.Equal(0L, Count("SELECT COUNT(*) FROM msgrupakun WHERE kodegrup=@p0", kode))
        Finally
            CloseForm(list)
        End Try
    End Sub
    <Fact>
    Public Sub ItemWithTwoUnitsIsAddedListedEditedAndDeleted()
        App.LoginAsOwner()
        Ui.ClearMessages()
        Dim nama As String = Unique("BARANG ")
        Ui.Run(Sub() App.Main.BRBARANG.PerformClick())
        Dim list = Find(Of TALDEDOR.FLISTBARANG)()
        Try
            Ui.Run(Sub() list.brtambah.PerformClick())
            Dim ed = Find(Of TALDEDOR.FBarangEdit2)()
            Dim kode As String = Ui.Get(Function() ed.txtkodebarang.Text)
            ' The item code is expected to be B followed by five digits.
            Assert.Matches("^B\d{5}$", kode)
            ' A unit without a name is refused; then the base unit PCS and the box of 12 per price level.
            Ui.Run(Sub()
                       ed.txtnamabarang.Text = nama
                       ' A unit row is added but left without a name, and SIMPAN is pressed at
                       ' once to provoke the refusal checked below.
                       ed.btntambahsatuan.PerformClick()
                       ed.BtnSimpanFix1.PerformClick()
                   End Sub)
            Assert.Contains("Setiap satuan harus punya nama dan konversi lebih dari 0.", Ui.Messages)
            Ui.Run(Sub()
                       Dim v = ed.GridView1
                       ' Every row, including the blank one added above, gets PCS at 5000, so no
                       ' row is left unnamed.
                       For h As Integer = 0 To v.RowCount - 1
                           v.SetRowCellValue(h, "satuan", "PCS")
                           v.SetRowCellValue(h, "hjkonversi", 5000D)
                       Next
                       ed.btntambahsatuan.PerformClick()
                       ' After the second TAMBAH SATUAN only rows whose satuan is still blank
                       ' become DUS; CStr turns a cell holding Nothing into "", so empty new cells
                       ' match too.
                       For h As Integer = 0 To v.RowCount - 1
                           If CStr(v.GetRowCellValue(h, "satuan")) <> "" Then Continue For
                           v.SetRowCellValue(h, "satuan", "DUS")
                           v.SetRowCellValue(h, "konversi", 12D)
                           v.SetRowCellValue(h, "hjkonversi", 55000D)
                       Next
                       ed.BtnSimpanFix1.PerformClick()
                   End Sub)
            Assert.True(Gone(ed), String.Join(" | ", Ui.Messages))
            ' The base unit and its price are stored on the item row as satuan PCS and HJ 5000.
            Assert.Equal("PCS", CStr(TestDb.Scalar("SELECT satuan FROM msbarang WHERE kodebarang=@p0 AND namabarang=@p1 AND HJ=5000", kode, nama)))
            ' DISTINCT collapses the repeated PCS rows, CAST drops the decimals, and ORDER BY
            ' satuan puts DUS first; PCS shows konversi 1 although this test never sets it.
            Assert.Equal("DUS 12 55000,PCS 1 5000", CStr(TestDb.Scalar("SELECT GROUP_CONCAT(DISTINCT CONCAT(satuan,' ',CAST(konversi AS SIGNED),' ',CAST(hjkonversi AS SIGNED)) ORDER BY satuan) FROM msbarangkonversi WHERE kodebarang=@p0 AND kodetingkat='T00001'", kode)))
            Assert.True(Listed(list.GridView1, "kodebarang", kode), "new item not listed")

            Ui.Run(Sub() list.bredit.PerformClick())
            ed = Find(Of TALDEDOR.FBarangEdit2)()
            Assert.Equal(nama, Ui.Get(Function() ed.txtnamabarang.Text))
            ' The reopened editor must load at least the two stored units.
            Assert.True(Ui.Get(Function() ed.GridView1.RowCount) >= 2)
            Ui.Run(Sub()
                       ed.txtnamabarang.Text = nama & " X"
                       ed.BtnSimpanFix1.PerformClick()
                   End Sub)
            Assert.True(Gone(ed), String.Join(" | ", Ui.Messages))
            Assert.Equal(1L, Count("SELECT COUNT(*) FROM msbarang WHERE kodebarang=@p0 AND namabarang=@p1", kode, nama & " X"))
            ' At least one DUS row is required, since the units may be stored once per price
            ' level.
            Assert.True(Count("SELECT COUNT(*) FROM msbarangkonversi WHERE kodebarang=@p0 AND satuan='DUS'", kode) >= 1)

            ' Listed refocuses the item before HAPUS so the delete targets it.
            Assert.True(Listed(list.GridView1, "kodebarang", kode))
            Ui.Run(Sub() list.brhapus.PerformClick())
            ' Summing both counts checks that HAPUS removes the item row and all its unit rows.
            Assert.Equal(0L, Count("SELECT COUNT(*) FROM msbarang WHERE kodebarang=@p0", kode) + Count("SELECT COUNT(*) FROM msbarangkonversi WHERE kodebarang=@p0", kode))
        Finally
            CloseForm(list)
        End Try
    End Sub

    ' EDIT on a second item while the editor is still open shows the second item.
    <Fact>
    Public Sub EditWhileTheItemEditorIsOpenShowsTheNewItem()
        App.LoginAsOwner()
        ' Two distinct codes, each inserted below as an item named "NAMA " plus its code.
        Dim kode = {Unique("E"), Unique("E")}
        For Each k In kode
            TestDb.Exec("INSERT INTO msbarang (kodebarang, namabarang, satuan) VALUES (@p0, @p1, 'PCS')", k, "NAMA " & k)
        Next
        Ui.Run(Sub() App.Main.BRBARANG.PerformClick())
        Dim list = Find(Of TALDEDOR.FLISTBARANG)()
        Dim ed As TALDEDOR.FBarangEdit2 = Nothing
        Try
            ' On the second round EDIT is pressed while the first editor is still open, and Find
            ' takes the newest visible editor, which must show the second item's name.
            For Each k In kode
                Assert.True(Listed(list.GridView1, "kodebarang", k))
                Ui.Run(Sub() list.bredit.PerformClick())
                ed = Find(Of TALDEDOR.FBarangEdit2)()
                Assert.Equal("NAMA " & k, Ui.Get(Function() ed.txtnamabarang.Text))
            Next
        Finally
            ' Only the editor held last is closed here; the list is closed after it.
            CloseForm(ed)
            CloseForm(list)
        End Try
    End Sub

    <Fact>
    Public Sub CustomerIsAddedListedEditedAndDeletedUnlessSold()
        App.LoginAsOwner()
        Ui.ClearMessages()
        Dim nama As String = Unique("PELANGGAN ")
        Ui.Run(Sub() App.Main.BRPELANGGAN.PerformClick())
        Dim list = Find(Of TALDEDOR.FLISTPELANGGAN)()
        Try
            Ui.Run(Sub() list.brtambah.PerformClick())
            Dim ed = Find(Of TALDEDOR.FEDITPELANGGAN)()
            Dim kode As String = Ui.Get(Function() ed.txtkodepelanggan.Text)
            ' The customer code is expected to be P followed by five digits.
            Assert.Matches("^P\d{5}$", kode)
            Ui.Run(Sub()
                       ed.txtnamasupplier.Text = nama
                       ed.txtalamat.Text = "JL. MAWAR 1"
                       ed.txttelp.Text = "0811"
                       ed.txtlimithari.Text = "30"
                       ' Limits are typed as text; the check below expects them stored as the
                       ' numbers 30 and 1000000.
                       ed.txtlimitpiutang.Text = "1000000"
                       ed.BtnSimpanFix1.PerformClick()
                   End Sub)
            Assert.True(Gone(ed), String.Join(" | ", Ui.Messages))
            ' kodetingkat 'T00001' and aktif 'AKTIF' are never set here, so the save must supply
            ' them for a new customer.
            Assert.Equal(1L, Count("SELECT COUNT(*) FROM mspelanggan WHERE kodepelanggan=@p0 AND namapelanggan=@p1 AND limithari=30 AND limitpiutang=1000000 AND kodetingkat='T00001' AND aktif='AKTIF'", kode, nama))
            Assert.True(Listed(list.GridView1, "KodePelanggan", kode), "new customer not listed")

            Ui.Run(Sub() list.bredit.PerformClick())
            ed = Find(Of TALDEDOR.FEDITPELANGGAN)()
            ' EDIT must reload the address saved by TAMBAH.
            Assert.Equal("JL. MAWAR 1", Ui.Get(Function() ed.txtalamat.Text))
            Ui.Run(Sub()
                       ed.txtlimitpiutang.Text = "2500000"
                       ed.BtnSimpanFix1.PerformClick()
                   End Sub)
            Assert.True(Gone(ed), String.Join(" | ", Ui.Messages))
            ' The name is unchanged and only the limit moves to 2500000.
            Assert.Equal(1L, Count("SELECT COUNT(*) FROM mspelanggan WHERE kodepelanggan=@p0 AND namapelanggan=@p1 AND limitpiutang=2500000", kode, nama))

            ' A customer with a sale stays; without one it is deleted.
            TestDb.Exec("INSERT INTO trsiheader (kodesi, kodepelanggan) VALUES (@p0, @p0)", kode)
            ' Listed refocuses the customer before HAPUS.
            Assert.True(Listed(list.GridView1, "KodePelanggan", kode))
            Ui.Run(Sub() list.brhapus.PerformClick())
            ' With a sale on file HAPUS must show this message; the sale is then removed and HAPUS
            ' retried.
            Assert.Contains("Sudah Terdapat Data Pada Penjualan!!", Ui.Messages)
            TestDb.Exec("DELETE FROM trsiheader WHERE kodesi=@p0", kode)
            Ui.Run(Sub() list.brhapus.PerformClick())
            Assert.Equal(0L, Count("SELECT COUNT(*) FROM mspelanggan WHERE kodepelanggan=@p0", kode))
        Finally
            CloseForm(list)
        End Try
    End Sub
    ' Adds one journal line through the editor's account lookup and amount boxes.
    Private Shared Sub Line(ed As TALDEDOR.FJurnalEdit, akun As String, d As Decimal, k As Decimal)
        ' Touches the editor's controls directly, so callers run it inside Ui.Run on the UI
        ' thread.
        ed.lookupakun.EditValue = akun
        ' Amounts are written with the current culture's number format, which the amount boxes
        ' then read back.
        ed.txtdebet.Text = d.ToString()
        ed.txtkredit.Text = k.ToString()
        ' TAMBAH BARIS adds the chosen account and amounts as a new grid line.
        ed.btntambahbaris.PerformClick()
    End Sub

    <Fact>
    Public Sub GeneralAndCashOutJournalsAreRefusedWhileUnbalancedThenSavedListedEditedAndDeleted()
        App.LoginAsOwner()
        Ui.ClearMessages()
        Dim subjek As String = Unique("SUBJEK ")
        ' The ribbon keeps JURNAL UMUM / KAS KELUAR hidden; the user reaches them through LIST JURNAL.
        Ui.Run(Sub() App.Main.BRLISTJURNAL.PerformClick())
        Dim list = Find(Of TALDEDOR.FLISTJURNAL)()
        Try
            ' General journal: 100.000 debit against 90.000 credit is refused, a third line balances it.
            Ui.Run(Sub() list.brtambah.PerformClick())
            Dim ed = Find(Of TALDEDOR.FJurnalEdit)()
            Dim kodeJu As String = Ui.Get(Function() ed.txtkodejurnal.Text)
            ' A new general journal code starts with "JU".
            Assert.StartsWith("JU", kodeJu)
            Ui.Run(Sub()
                       ed.txtsubjek.Text = subjek
                       ' These two lines give 100000 debit against 90000 credit, out of balance by
                       ' 10000.
                       Line(ed, "110101", 100000D, 0D)
                       Line(ed, "410101", 0D, 90000D)
                       ed.BtnSimpanFix1.PerformClick()
                   End Sub)
            ' The refusal only has to begin with "Jurnal belum balance"; the rest of the text is
            ' not checked.
            Assert.Contains(Ui.Messages, Function(m) m.StartsWith("Jurnal belum balance"))
            ' A refused save must write no header for the code.
            Assert.Equal(0L, Count("SELECT COUNT(*) FROM trjurnalheader WHERE kodejurnal=@p0", kodeJu))
            Ui.Run(Sub()
                       ' The extra 10000 credit makes credits 90000 + 10000 = 100000, equal to the
                       ' debit.
                       Line(ed, "420101", 0D, 10000D)
                       ed.BtnSimpanFix1.PerformClick()
                   End Sub)
            Assert.True(Gone(ed), String.Join(" | ", Ui.Messages))
            ' The header stores the totals, so D and K must both be 100000 and jurnal must be
            ' 'JURNAL UMUM'.
            Assert.Equal(1L, Count("SELECT COUNT(*) FROM trjurnalheader WHERE kodejurnal=@p0 AND jurnal='JURNAL UMUM' AND D=100000 AND K=100000 AND subjek=@p1", kodeJu, subjek))
            Assert.Equal(3L, Count("SELECT COUNT(*) FROM trjurnaldetail WHERE kodejurnal=@p0", kodeJu))
            Assert.True(Listed(list.GridView1, "KodeJurnal", kodeJu), "general journal not listed")

            ' Cash out: the same editor with KAS KELUAR chosen.
            Ui.Run(Sub() list.brtambah.PerformClick())
            ed = Find(Of TALDEDOR.FJurnalEdit)()
            Dim kodeKk As String = Ui.Get(Function() ed.txtkodejurnal.Text)
            ' The second TAMBAH must propose a new code and not reuse the saved general journal's.
            Assert.NotEqual(kodeJu, kodeKk)
            Ui.Run(Sub()
                       ' Choosing KAS KELUAR in cbojurnal turns the same editor into a cash-out
                       ' journal.
                       ed.cbojurnal.EditValue = "KAS KELUAR"
                       ed.txtsubjek.Text = subjek & " KK"
                       Line(ed, "610101", 25000D, 0D)
                       ' 25000 debit against 20000 credit leaves this journal out of balance by
                       ' 5000.
                       Line(ed, "110101", 0D, 20000D)
                       ed.BtnSimpanFix1.PerformClick()
                   End Sub)
            ' The refusal must show the 20000 credit total; either grouping style is accepted
            ' because the format follows the current culture.
            Assert.Contains(Ui.Messages, Function(m) m.Contains("20,000.00") OrElse m.Contains("20.000,00"))
            Ui.Run(Sub()
                       ' Row handle 1 is the second line, the 20000 credit, which is deleted and
                       ' replaced by a 25000 credit.
                       ed.GridView1.FocusedRowHandle = 1
                       ed.btnhapusbaris.PerformClick()
                       Line(ed, "110101", 0D, 25000D)
                       ed.BtnSimpanFix1.PerformClick()
                   End Sub)
            Assert.True(Gone(ed), String.Join(" | ", Ui.Messages))
            Assert.Equal(1L, Count("SELECT COUNT(*) FROM trjurnalheader WHERE kodejurnal=@p0 AND jurnal='KAS KELUAR' AND D=25000 AND K=25000", kodeKk))
            ' Ordered by kodeakun, the lines must be the 25000 credit on 110101 and the 25000
            ' debit on 610101.
            Assert.Equal("110101 0 25000,610101 25000 0", CStr(TestDb.Scalar("SELECT GROUP_CONCAT(CONCAT(kodeakun,' ',CAST(D AS SIGNED),' ',CAST(K AS SIGNED)) ORDER BY kodeakun) FROM trjurnaldetail WHERE kodejurnal=@p0", kodeKk)))
            Assert.True(Listed(list.GridView1, "KodeJurnal", kodeKk), "cash-out journal not listed")

            ' Edit reopens the lines; delete removes header and lines.
            Ui.Run(Sub() list.bredit.PerformClick())
            ed = Find(Of TALDEDOR.FJurnalEdit)()
            ' EDIT must load both stored lines into the grid.
            Assert.Equal(2, Ui.Get(Function() ed.GridView1.RowCount))
            Ui.Run(Sub()
                       ed.txtketerangan.Text = "DIEDIT"
                       ed.BtnSimpanFix1.PerformClick()
                   End Sub)
            Assert.True(Gone(ed), String.Join(" | ", Ui.Messages))
            ' Changing only the description must keep the journal type as KAS KELUAR.
            Assert.Equal(1L, Count("SELECT COUNT(*) FROM trjurnalheader WHERE kodejurnal=@p0 AND keterangan='DIEDIT' AND jurnal='KAS KELUAR'", kodeKk))
            Assert.True(Listed(list.GridView1, "KodeJurnal", kodeKk))
            Ui.Run(Sub() list.brhapus.PerformClick())
            ' Summing both counts checks that HAPUS removes the header and every line.
            Assert.Equal(0L, Count("SELECT COUNT(*) FROM trjurnalheader WHERE kodejurnal=@p0", kodeKk) + Count("SELECT COUNT(*) FROM trjurnaldetail WHERE kodejurnal=@p0", kodeKk))
        Finally
            CloseForm(list)
        End Try
    End Sub
    <Fact>
    Public Sub SubsidiaryLedgersOpenForTheChosenCustomerAndSupplier()
        App.LoginAsOwner()
        Ui.ClearMessages()
        Dim sup As String = Unique("S")
        ' The supplier is inserted straight into the database so the purchase editor can pick it
        ' by code.
        TestDb.Exec("INSERT INTO mssupplier (kodesupplier, namasupplier, alamat, telp, aktif, dlt) VALUES (@p0, @p1, '-', '-', 'AKTIF', '0')", sup, "SUPPLIER " & sup)
        ' Its purchase of 50,000 with Potongan 1,000 and Biaya Lain 300 (PEMBELIAN -> TAMBAH) owes 49,300.
        TestDb.Exec("INSERT INTO msbarang (kodebarang, namabarang, satuan, HB, HJ, ppn, aktif, DLT, kodeakunpersediaan, kodeakunhpp, kodeakunpenjualan) VALUES (@p0, @p0, 'PCS', 50000, 60000, 'N', 'AKTIF', '0', '110301', '510101', '410101')", sup & "B")
        ' A single PCS conversion row at the same prices gives the purchase line one unit to use.
        TestDb.Exec("INSERT INTO msbarangkonversi (ID, kodebarang, satuan, konversi, hbkonversi, hjkonversi, DLT) VALUES (@p0, @p0, 'PCS', 1, 50000, 60000, '0')", sup & "B")
        Ui.Run(Sub() App.Main.BRPEMBELIAN.PerformClick())
        Dim beli = Find(Of TALDEDOR.FLISTPEMBELIAN)()
        Ui.Run(Sub()
                   beli.brtambah.PerformClick()
                   ' The editor opened by TAMBAH is reached through the project's default form
                   ' instance, not Find, so all of this runs in one UI call.
                   Dim f = TALDEDOR.My.MyProject.Forms.FPembelianEdit
                   f.lookupsupplier.EditValue = sup
                   ' AddNewRow creates the first line, handle 0 is filled with the item, and
                   ' UpdateCurrentRow commits it before the totals are set.
                   f.GridView1.AddNewRow()
                   f.GridView1.SetRowCellValue(0, f.CLNamaBarang, sup & "B")
                   f.GridView1.UpdateCurrentRow()
                   f.txtpotongan.EditValue = 1000D
                   f.txtbiayalain.EditValue = 300D
                   ' SimpleButton1 saves, and the editor is disposed in the same UI call so no
                   ' editor is left open for the later Find calls.
                   f.SimpleButton1.PerformClick()
                   f.Dispose()
               End Sub)
        CloseForm(beli)
        ' The purchase must have reported this success message.
        Assert.Contains("Data pembelian tersimpan.", Ui.Messages)

        Ui.Run(Sub() App.Main.BRPELANGGAN.PerformClick())
        Dim pel = Find(Of TALDEDOR.FLISTPELANGGAN)()
        Ui.Run(Sub() App.Main.BRSUPPLIER.PerformClick())
        Dim supList = Find(Of TALDEDOR.FLISTSUPPLIER)()
        Dim piutang As TALDEDOR.FBUKUBESARPEMBANTUPIUTANGUSAHA = Nothing
        Dim hutang As TALDEDOR.FBUKUBESARPEMBANTUHUTANGUSAHA = Nothing
        Try
            ' The customer P00001 is never inserted by this test, so the test database must
            ' already hold it.
            Assert.True(Listed(pel.GridView1, "KodePelanggan", "P00001"))
            Ui.Run(Sub() pel.BUKUBESARPEMBANTUPIUTANGToolStripMenuItem.PerformClick())
            Dim fp = Find(Of TALDEDOR.FFILTERBUKUBESARPEMBANTUPIUTANG)()
            ' The filter form must open with UMUM preselected for the focused customer.
            Assert.Equal("UMUM", Ui.Get(Function() fp.LookUpEdit1.Text))
            Ui.Run(Sub() fp.btntampil.PerformClick())
            piutang = Find(Of TALDEDOR.FBUKUBESARPEMBANTUPIUTANGUSAHA)()
            Assert.True(Gone(fp))
            ' Both views of the receivables ledger must be filtered to the quoted code P00001.
            Assert.Contains("'P00001'", Ui.Get(Function() piutang.viewPelanggan.ActiveFilterString))
            Assert.Contains("'P00001'", Ui.Get(Function() piutang.viewDokumen.ActiveFilterString))

            Assert.True(Listed(supList.GridView1, "kodesupplier", sup))
            Ui.Run(Sub() supList.BUKUBESARPEMBANTUHUTANGToolStripMenuItem.PerformClick())
            Dim fh = Find(Of TALDEDOR.FFILTERBUKUBESARPEMBANTUHUTANG)()
            ' The payables filter must preselect the supplier focused in the supplier list, shown
            ' by name.
            Assert.Equal("SUPPLIER " & sup, Ui.Get(Function() fh.LookUpEdit1.Text))
            Ui.Run(Sub() fh.btntampil.PerformClick())
            hutang = Find(Of TALDEDOR.FBUKUBESARPEMBANTUHUTANGUSAHA)()
            Assert.Contains("'" & sup & "'", Ui.Get(Function() hutang.viewSupplier.ActiveFilterString))
            ' Whatever the ledger loads, only the chosen party's rows stay visible.
            Threading.Thread.Sleep(2000)
            ' All over an empty range is True, so this passes even with no rows; the WaitUntil
            ' below makes sure rows do arrive.
            Assert.True(Ui.Get(Function() Enumerable.Range(0, hutang.viewSupplier.RowCount).All(Function(h) CStr(hutang.viewSupplier.GetRowCellValue(h, "kodesupplier")) = sup)))
            Assert.True(Ui.Get(Function() Enumerable.Range(0, piutang.viewPelanggan.RowCount).All(Function(h) CStr(piutang.viewPelanggan.GetRowCellValue(h, "kodepelanggan")) = "P00001")))
            ' The purchase is credited at its payable and agrees with the GL.
            Ui.WaitUntil(Function() hutang.viewSupplier.RowCount > 0)
            ' Each row is written with invariant "0.00" plus its status, joined with ";", so
            ' exactly one row worth 49300.00 with status Sesuai is expected.
            Assert.Equal("49300.00 Sesuai", Ui.Get(Function() String.Join(";", Enumerable.Range(0, hutang.viewSupplier.RowCount).Select(Function(h) CDec(hutang.viewSupplier.GetRowCellValue(h, "NilaiHutangSupplier")).ToString("0.00", Globalization.CultureInfo.InvariantCulture) & " " & CStr(hutang.viewSupplier.GetRowCellValue(h, "StatusPemeriksaan"))))))
        Finally
            ' All four forms are closed even if an assertion failed; forms that were never found
            ' are still Nothing and are skipped.
            CloseForm(piutang)
            CloseForm(hutang)
            CloseForm(pel)
            CloseForm(supList)
        End Try
    End Sub

    <Fact>
    Public Sub BarcodeLabelsPreviewForTheChosenItemAfterSkippedPositions()
        App.LoginAsOwner()
        Ui.ClearMessages()
        Dim kode As String = Unique("BC")
        ' The barcode is "899" plus the code and the price 12500, both of which the printed text
        ' is checked for below.
        TestDb.Exec("INSERT INTO msbarang (kodebarang, barcode, namabarang, satuan, HJ, aktif, DLT) VALUES (@p0, @p1, @p2, 'PCS', 12500, 'AKTIF', '0')", kode, "899" & kode, "LABEL " & kode)
        Ui.Run(Sub() App.Main.BRBARCODE.PerformClick())
        Dim list = Find(Of TALDEDOR.FPREVIEWDATABARANG)()
        Try
            ' Listed focuses the new item, and CETAK BARCODE then takes that focused item.
            Assert.True(Listed(list.GridView1, "KodeBarang", kode))
            Ui.Run(Sub() list.CETAKBARCODEToolStripMenuItem.PerformClick())
            Dim filter = Find(Of TALDEDOR.FFILTERCETAKKANBARCODE)()
            ' The filter form's label must name the focused item.
            Assert.Contains("LABEL " & kode, Ui.Get(Function() filter.lblbarang.Text))
            Ui.Run(Sub()
                       filter.SpinEdit1.Value = 2
                       ' 2 skipped positions plus 3 labels give the 5 preview rows checked below,
                       ' with rows 0 and 1 blank and the labels from row 2.
                       filter.SpinEdit2.Value = 3
                   End Sub)
            ' PressLater, so a preview opened as a modal dialog does not block the test thread.
            PressLater(filter.btnpreview)
            Dim preview = Find(Of TALDEDOR.FPREVIEWCETAKBARCODE2)()
            Assert.Equal(5, Ui.Get(Function() preview.GridView1.RowCount))
            Assert.Equal("", Ui.Get(Function() CStr(preview.GridView1.GetRowCellValue(1, "barcode"))))
            Assert.Equal("899" & kode, Ui.Get(Function() CStr(preview.GridView1.GetRowCellValue(2, "barcode"))))
            ' The shared LastPreviewed is cleared first, so the text read below can only come from
            ' this preview.
            DevExpress.XtraPrinting.TextDocument.LastPreviewed = Nothing
            Ui.Run(Sub() preview.btnpreview.PerformClick())
            Dim text As String = String.Join(vbLf, DevExpress.XtraPrinting.TextDocument.LastPreviewed.AllLines())
            ' The label name must appear exactly 3 times, once per label and not on the skipped
            ' positions.
            Assert.Equal(3, System.Text.RegularExpressions.Regex.Matches(text, "LABEL " & kode).Count)
            Assert.Contains("899" & kode, text)
            ' The price must print with a comma grouping as 12,500.
            Assert.Contains("12,500", text)
            Ui.Run(Sub() preview.btnkeluar.PerformClick())
            ' KELUAR must close the preview before the filter form is closed.
            Assert.True(Gone(preview))
            CloseForm(filter)
        Finally
            CloseForm(list)
        End Try
    End Sub

    ' KARYAWAN: HAPUS deletes the employee; EDIT puts the stored start date in the editor's picker.
    <Fact>
    Public Sub EmployeeIsDeletedAndEditShowsItsStartDate()
        App.LoginAsOwner()
        Ui.ClearMessages()
        Dim id As String = Unique("PK")
        ' Two employees are inserted: one with a fixed start date for EDIT, and one suffixed "H"
        ' to be deleted.
        TestDb.Exec("INSERT INTO mspekerja (idpekerja, namapekerja, alamatpekerja, telppekerja, tanggalbekerja, aktif) VALUES (@p0, 'PEKERJA UJI', 'JL. UJI', '0812', '2019-03-05 08:15:00', 'AKTIF'), (@p1, 'PEKERJA HAPUS', '', '', NOW(), 'AKTIF')", id, id & "H")
        Ui.Run(Sub() App.Main.BRKARYAWAN.PerformClick())
        Dim list = Find(Of TALDEDOR.FLISTKARYAWAN)()
        Try
            Assert.True(Listed(list.GridView1, "idpekerja", id & "H"))
            ' BarButtonItem9 is pressed with the "H" employee focused by Listed; the next lines
            ' check it left both table and grid.
            Ui.Run(Sub() list.BarButtonItem9.PerformClick())
            Assert.Equal(0L, Count("SELECT COUNT(*) FROM mspekerja WHERE idpekerja=@p0", id & "H"))
            Assert.False(FocusRow(list.GridView1, "idpekerja", id & "H"), String.Join(" | ", Ui.Messages))

            Assert.True(FocusRow(list.GridView1, "idpekerja", id))
            ' BarButtonItem8 opens the editor for the employee focused just above.
            Ui.Run(Sub() list.BarButtonItem8.PerformClick())
            Dim ed = Find(Of TALDEDOR.FKARYAWANEDIT)()
            ' Only the date part is compared, so the stored 08:15 time does not matter.
            Assert.Equal(New Date(2019, 3, 5), Ui.Get(Function() ed.dttanggal.Value.Date))
            CloseForm(ed)
        Finally
            CloseForm(list)
        End Try
    End Sub

    ' KARYAWAN EDIT: a double-clicked cost line comes back on Enter with its own account; a line whose amount is
    ' mistyped stops SIMPAN with the stored lines kept and the form open; once corrected, SIMPAN saves them all.
    <Fact>
    Public Sub EmployeeCostLinesKeepTheirAccountAndSurviveAFailedSave()
        App.LoginAsOwner()
        Ui.ClearMessages()
        Dim id As String = Unique("PK")
        TestDb.Exec("INSERT INTO mspekerja (idpekerja, namapekerja, alamatpekerja, telppekerja, tanggalbekerja, aktif) VALUES (@p0, 'PEKERJA UPAH', '', '', NOW(), 'AKTIF')", id)
        ' Both cost lines are stored under the same account 110102.
        TestDb.Exec("INSERT INTO msupahpekerja (idpekerja, jenisupah, biaya, kodeakun) VALUES (@p0, 'GAJI', 1500000, '110102'), (@p0, 'MAKAN', 200000, '110102')", id)
        Ui.Run(Sub() App.Main.BRKARYAWAN.PerformClick())
        Dim list = Find(Of TALDEDOR.FLISTKARYAWAN)()
        Try
            Assert.True(Listed(list.GridView1, "idpekerja", id))
            Ui.Run(Sub() list.BarButtonItem8.PerformClick())
            Dim ed = Find(Of TALDEDOR.FKARYAWANEDIT)()
            ' reAdd picks the list line by its text, fires the protected OnDoubleClick through
            ' reflection, optionally types a new amount, then sends Enter (char 13) to the account
            ' lookup through its protected OnKeyPress.
            Dim reAdd = Sub(line As String, amount As String)
                            Ui.Run(Sub()
                                       Dim item = ed.ListView1.Items.Cast(Of ListViewItem)().First(Function(x) x.Text = line)
                                       item.Selected = True
                                       GetType(Control).GetMethod("OnDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(ed.ListView1, {EventArgs.Empty})
                                       If amount IsNot Nothing Then ed.txtnominalbiaya.Text = amount
                                       GetType(Control).GetMethod("OnKeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(ed.lookupakun, {New KeyPressEventArgs(ChrW(13))})
                                   End Sub)
                        End Sub
            reAdd("GAJI", Nothing)
            ' After Enter, the line re-added last must carry 110102 in its third column (SubItems
            ' index 2).
            Assert.Equal("110102", Ui.Get(Function() ed.ListView1.Items(ed.ListView1.Items.Count - 1).SubItems(2).Text))
            ' A non-numeric amount, so the next SIMPAN must fail.
            reAdd("MAKAN", "dua ratus")
            Ui.Run(Sub() ed.BtnSimpanFix1.PerformClick())
            ' The failed save must leave both stored lines in place with their old amounts.
            Assert.Equal(2L, Count("SELECT COUNT(*) FROM msupahpekerja WHERE idpekerja=@p0 AND kodeakun='110102' AND biaya IN (1500000, 200000)", id))
            ' The editor must still be shown after the failed SIMPAN.
            Assert.False(Ui.Get(Function() ed.IsDisposed OrElse Not ed.Visible))
            reAdd("MAKAN", "250000")
            Ui.Run(Sub() ed.BtnSimpanFix1.PerformClick())
            Assert.True(Gone(ed))
            ' Once corrected, both lines must be stored, with MAKAN now at 250000.
            Assert.Equal(2L, Count("SELECT COUNT(*) FROM msupahpekerja WHERE idpekerja=@p0 AND kodeakun='110102' AND biaya IN (1500000, 250000)", id))
        Finally
            CloseForm(list)
        End Try
    End Sub

    ' RAKITAN, PENGIRIMAN and HUTANG INTERNAL: EDIT opens the editor with the stored date in its picker.
    <Fact>
    Public Sub TransactionEditorsShowTheStoredDate()
        App.LoginAsOwner()
        Ui.ClearMessages()
        ' Day 1 of this month, or day 2 when today is the 1st, so the date never equals today;
        ' e.g. on the 15th it is the 1st, and on the 1st it is the 2nd.
        Dim tanggal As New DateTime(Now.Year, Now.Month, If(Now.Day = 1, 2, 1), 10, 30, 0)
        Dim kode As String = Unique("DT")
        ' The same code is used in all three tables, so one value identifies the row in each list.
        TestDb.Exec("INSERT INTO trrakitanheader (koderakitan, tanggal, keterangan, subjek, DLT) VALUES (@p0, @p1, 'UJI', 'UJI', '0')", kode, tanggal)
        TestDb.Exec("INSERT INTO trkirimheader (kodekirim, tanggal, sopir, notruk, keterangan, dlt) VALUES (@p0, @p1, 'SOPIR', 'B 1', 'UJI', '0')", kode, tanggal)
        ' The due date is 30 days after tanggal; the debt editor's second picker must show it.
        TestDb.Exec("INSERT INTO trhutangpihakketiga (kodehutang, tanggal, tanggalJT, keterangan, total, dlt) VALUES (@p0, @p1, @p2, 'UJI', 1000, '0')", kode, tanggal, tanggal.AddDays(30))
        Dim rakitan = OpenEditor(Of TALDEDOR.FLISTRAKITAN, TALDEDOR.FEDITRAKITAN)(Function(m) m.BRRAKITAN, "KodeRakitan", kode, Function(l) l.bredit)
        Assert.Equal(tanggal.Date, Ui.Get(Function() rakitan.DateTimePicker1.Value.Date))
        Dim kirim = OpenEditor(Of TALDEDOR.FLISTPENGIRIMAN, TALDEDOR.FEDITPENGIRIMAN)(Function(m) m.BRPENGIRIMAN, "Kodekirim", kode, Function(l) l.bredit)
        Assert.Equal(tanggal.Date, Ui.Get(Function() kirim.dttanggal.Value.Date))
        ' The debt list is opened from BarButtonItem27 and located by KodeHutang.
        Dim hutang = OpenEditor(Of TALDEDOR.LISTHUTANG, TALDEDOR.FORMHUTANGEDIT)(Function(m) m.BarButtonItem27, "KodeHutang", kode, Function(l) l.bredit)
        Assert.Equal(tanggal.AddDays(30).Date, Ui.Get(Function() hutang.DateTimePicker2.Value.Date))
        ' None of the three editors may have shown a message while loading.
        Assert.Empty(Ui.Messages)
        ' The list forms are fetched with Find while still open and closed together with the three
        ' editors.
        For Each f As Form In New Form() {rakitan, kirim, hutang, Find(Of TALDEDOR.FLISTRAKITAN)(), Find(Of TALDEDOR.FLISTPENGIRIMAN)(), Find(Of TALDEDOR.LISTHUTANG)()}
            CloseForm(f)
        Next
    End Sub

    ' Opens the list from the ribbon, focuses the row and presses its EDIT; returns the editor.
    Private Shared Function OpenEditor(Of TList As Form, TEdit As Form)(item As Func(Of TALDEDOR.Form1, BarItem), field As String, value As String, edit As Func(Of TList, BarItem)) As TEdit
        ' The item selector picks which ribbon item of the main form opens the list.
        Ui.Run(Sub() item(App.Main).PerformClick())
        Dim list = Find(Of TList)()
        ' Controls.Find searches all child controls, so every list type passed here must contain a
        ' GridControl named GridControl1 whose main view is a GridView.
        Assert.True(Listed(DirectCast(list.Controls.Find("GridControl1", True)(0), DevExpress.XtraGrid.GridControl).MainView, field, value), value & " not listed")
        Ui.Run(Sub() edit(list).PerformClick())
        ' The editor is found by its type once EDIT has been pressed.
        Return Find(Of TEdit)()
    End Function

    ' PEMINJAM: two borrowers with the same name are both listed.
    <Fact>
    Public Sub BorrowersWithTheSameNameAreBothListed()
        App.LoginAsOwner()
        Ui.ClearMessages()
        Dim kode As String = Unique("PJ")
        ' @p2 gives both rows the same name, while the codes differ by the suffixes A and B.
        TestDb.Exec("INSERT INTO mspeminjam (kodepeminjam, namapeminjam, alamat, telp, platform) VALUES (@p0, @p2, 'JL. SATU', '0811', '100000'), (@p1, @p2, 'JL. DUA', '0812', '200000')", kode & "A", kode & "B", "PEMINJAM " & kode)
        Ui.Run(Sub() App.Main.BRPEMINJAM.PerformClick())
        Dim list = Find(Of TALDEDOR.FLISTPEMINJAM)()
        Try
            Assert.True(Listed(list.GridView1, "kodepeminjam", kode & "A"), "first borrower not listed " & String.Join(" | ", Ui.Messages))
            ' Both codes must be listed, so two borrowers sharing a name must appear as separate
            ' rows.
            Assert.True(Listed(list.GridView1, "kodepeminjam", kode & "B"), "second borrower of the same name not listed " & String.Join(" | ", Ui.Messages))
        Finally
            CloseForm(list)
        End Try
    End Sub

    ' PEMINJAM: TAMBAH with no member on file and Non Anggota left unticked saves the borrower without a member.
    <Fact>
    Public Sub NewBorrowerIsSavedWhileNoMemberExists()
        App.LoginAsOwner()
        Ui.ClearMessages()
        Dim kode As String = Unique("PJ")
        Ui.Run(Sub() App.Main.BRPEMINJAM.PerformClick())
        Dim list = Find(Of TALDEDOR.FLISTPEMINJAM)()
        Try
            ' brpeminjam is the button that opens an empty borrower editor.
            Ui.Run(Sub() list.brpeminjam.PerformClick())
            Dim ed = Find(Of TALDEDOR.FPEMINJAM)()
            Ui.Run(Sub()
                       ' The code is typed in by hand rather than proposed by the editor.
                       ed.txtkodepelanggan.Text = kode
                       ed.txtnamasupplier.Text = "PEMINJAM " & kode
                       ed.btnsimpan.PerformClick()
                   End Sub)
            Assert.True(Gone(ed), String.Join(" | ", Ui.Messages))
            ' kodeanggota must be stored as an empty string; a NULL would not match = ''.
            Assert.Equal(1L, Count("SELECT COUNT(*) FROM mspeminjam WHERE kodepeminjam=@p0 AND kodeanggota=''", kode))
        Finally
            CloseForm(list)
        End Try
    End Sub

    ' PEMINJAM: EDIT of a borrower stored without address or phone opens the editor with its name and limit.
    <Fact>
    Public Sub BorrowerWithoutAddressOpensInTheEditor()
        App.LoginAsOwner()
        Ui.ClearMessages()
        Dim kode As String = Unique("PJ")
        ' Only code, name and limit are set, so address and phone are left to the table's
        ' defaults.
        TestDb.Exec("INSERT INTO mspeminjam (kodepeminjam, namapeminjam, platform) VALUES (@p0, @p1, '300000')", kode, "PEMINJAM " & kode)
        Ui.Run(Sub() App.Main.BRPEMINJAM.PerformClick())
        Dim list = Find(Of TALDEDOR.FLISTPEMINJAM)()
        Try
            Assert.True(Listed(list.GridView1, "kodepeminjam", kode), String.Join(" | ", Ui.Messages))
            Ui.Run(Sub() list.bredit.PerformClick())
            Dim ed = Find(Of TALDEDOR.FPEMINJAM)()
            Assert.Equal("PEMINJAM " & kode, Ui.Get(Function() ed.txtnamasupplier.Text))
            ' The address box must be empty for a borrower stored without one.
            Assert.Equal("", Ui.Get(Function() ed.txtalamat.Text))
            CloseForm(ed)
        Finally
            CloseForm(list)
        End Try
    End Sub

    ' PENITIP: a depositor another user saved under the code TAMBAH showed is kept; SIMPAN stores the new one
    ' under a code of its own. EDIT of the kept one shows its name.
    <Fact>
    Public Sub NewDepositorKeepsOneSavedMeanwhileUnderItsCode()
        App.LoginAsOwner()
        Ui.ClearMessages()
        Dim nama As String = Unique("PENITIP ")
        Ui.Run(Sub() App.Main.BRPENITIP.PerformClick())
        Dim list = Find(Of TALDEDOR.FLISTPENITIP)()
        Try
            Ui.Run(Sub() list.brtambah.PerformClick())
            Dim ed = Find(Of TALDEDOR.FEDITPENITIP)()
            ' The code that TAMBAH proposes is read before saving.
            Dim kode As String = Ui.Get(Function() ed.TextEdit1.Text)
            ' Another row is inserted under that same code before SIMPAN, as if another user had
            ' saved it first.
            TestDb.Exec("INSERT INTO mspenitip (kodepenitip, namapenitip, alamat, dlt) VALUES (@p0, @p1, 'JL. LAIN', '0')", kode, nama & " LAIN")
            Ui.Run(Sub()
                       ed.TextEdit2.Text = nama
                       ed.BtnSimpanFix1.PerformClick()
                   End Sub)
            Assert.True(Gone(ed), String.Join(" | ", Ui.Messages))
            ' The row already under that code must keep its own name, so the save must not
            ' overwrite it.
            Assert.Equal(nama & " LAIN", TestDb.Scalar("SELECT namapenitip FROM mspenitip WHERE kodepenitip=@p0", kode))
            ' Exactly one row has the new name; since the proposed code holds the other name, the
            ' new row must sit under a different code.
            Assert.Equal(1L, Count("SELECT COUNT(*) FROM mspenitip WHERE namapenitip=@p0", nama))
            Assert.True(Listed(list.GridView1, "kodepenitip", kode), String.Join(" | ", Ui.Messages))
            Ui.Run(Sub() list.bredit.PerformClick())
            Dim edit = Find(Of TALDEDOR.FEDITPENITIP)()
            ' EDIT on the proposed code must show the depositor inserted by the test.
            Assert.Equal(nama & " LAIN", Ui.Get(Function() edit.TextEdit2.Text))
            CloseForm(edit)
        Finally
            CloseForm(list)
        End Try
    End Sub

    ' PENGGUNA: EDIT of a CASHIER shows the role and saving keeps it.
    <Fact>
    Public Sub UserEditKeepsTheRole()
        App.LoginAsOwner()
        Ui.ClearMessages()
        Dim kode As String = Unique("UR")
        ' A user inserted with the CASHIER role.
        TestDb.Exec("INSERT INTO mspengguna (kodepengguna, namapengguna, password, hakakses, kodedivisi, DLT) VALUES (@p0, 'KASIR PERAN', 'x', 'CASHIER', '000001', '0')", kode)
        Ui.Run(Sub() App.Main.BRPENGGUNA.PerformClick())
        Dim list = Find(Of TALDEDOR.FLISTPENGGUNA)()
        Try
            Assert.True(Listed(list.GridView1, "KodePengguna", kode))
            Ui.Run(Sub() list.bredit.PerformClick())
            Dim ed = Find(Of TALDEDOR.FEDITPENGGUNA)()
            ' EDIT must show the stored role in the combo box.
            Assert.Equal("CASHIER", Ui.Get(Function() ed.ComboBox1.Text))
            Ui.Run(Sub() ed.BtnSimpanFix1.PerformClick())
            Assert.True(Gone(ed), String.Join(" | ", Ui.Messages))
            ' Saving without changes must keep hakakses as CASHIER.
            Assert.Equal("CASHIER", CStr(TestDb.Scalar("SELECT hakakses FROM mspengguna WHERE kodepengguna=@p0", kode)))
        Finally
            CloseForm(list)
        End Try
    End Sub

    ' CETAK BARCODE BY PEMBELIAN offers this month's purchases only: one from the same month last year is not listed.
    <Fact>
    Public Sub BarcodeLabelsByPurchaseLeaveOutLastYearsMonth()
        App.LoginAsOwner()
        Ui.ClearMessages()
        Dim kode As String = Unique("BY")
        TestDb.Exec("INSERT INTO msbarang (kodebarang, barcode, namabarang, satuan, HJ, aktif, DLT) VALUES (@p0, @p1, @p2, 'PCS', 9000, 'AKTIF', '0')", kode, "B" & kode, "LAMA " & kode)
        ' The purchase is dated exactly one year ago, the same month last year.
        TestDb.Exec("INSERT INTO trpiheader (kodepi, tanggalfaktur, DLT) VALUES (@p0, DATE_SUB(NOW(), INTERVAL 1 YEAR), '0')", "PI" & kode)
        TestDb.Exec("INSERT INTO trpidetail (kodepi, kodebarang, qty, konversi, DLT) VALUES (@p0, @p1, 3, 1, '0')", "PI" & kode, kode)
        Ui.Run(Sub() App.Main.BRBARCODE.PerformClick())
        Dim list = Find(Of TALDEDOR.FPREVIEWDATABARANG)()
        Dim byPi As TALDEDOR.FBARCODEBYPEMBELIAN = Nothing
        Try
            Assert.True(Listed(list.GridView1, "KodeBarang", kode))
            Ui.Run(Sub() list.CETAKBARCODEBYPEMBELIANToolStripMenuItem.PerformClick())
            byPi = Find(Of TALDEDOR.FBARCODEBYPEMBELIAN)()
            ' The wait is only 2 seconds because the row is expected never to appear.
            Assert.False(Listed(byPi.GridView1, "kodebarang", kode, 2), "last year's purchase listed for printing")
            ' The purchase choices are read from the lookup's DataTable so the check covers the
            ' offered codes, not only the grid.
            Dim pis = Ui.Get(Function() DirectCast(byPi.LookUpEdit1.Properties.DataSource, DataTable).Rows.Cast(Of DataRow)().Select(Function(r) Convert.ToString(r("kodepi"))).ToList())
            Assert.DoesNotContain("PI" & kode, pis)
        Finally
            CloseForm(byPi)
            CloseForm(list)
        End Try
    End Sub

    ' CETAK BARCODE BY PEMBELIAN reads the item focused in the BARCODE list that the ribbon opened.
    <Fact>
    Public Sub BarcodeLabelsByPurchaseReadTheListOnScreen()
        App.LoginAsOwner()
        Ui.ClearMessages()
        Dim kode As String = Unique("BP")
        TestDb.Exec("INSERT INTO msbarang (kodebarang, barcode, namabarang, satuan, HJ, aktif, DLT) VALUES (@p0, @p1, @p2, 'PCS', 9000, 'AKTIF', '0')", kode, "B" & kode, "BELI " & kode)
        ' This purchase is dated now, so it falls in this month.
        TestDb.Exec("INSERT INTO trpiheader (kodepi, tanggalfaktur, DLT) VALUES (@p0, NOW(), '0')", "PI" & kode)
        ' Quantity 2 at konversi 1 matches the two label rows expected below.
        TestDb.Exec("INSERT INTO trpidetail (kodepi, kodebarang, qty, konversi, DLT) VALUES (@p0, @p1, 2, 1, '0')", "PI" & kode, kode)
        Ui.Run(Sub() App.Main.BRBARCODE.PerformClick())
        Dim list = Find(Of TALDEDOR.FPREVIEWDATABARANG)()
        Try
            Assert.True(Listed(list.GridView1, "KodeBarang", kode))
            Ui.Run(Sub() list.CETAKBARCODEBYPEMBELIANToolStripMenuItem.PerformClick())
            Dim byPi = Find(Of TALDEDOR.FBARCODEBYPEMBELIAN)()
            ' PressLater, so a preview opened as a modal dialog does not block the test thread.
            PressLater(byPi.SimpleButton2)
            Dim preview = Find(Of TALDEDOR.FPREVIEWCETAKBARCODE2)()
            ' Two label rows must have been written for the item's barcode, one per purchased
            ' unit.
            Assert.Equal(2L, Count("SELECT COUNT(*) FROM mscetakbarcode WHERE barcode=@p0 AND dlt='0'", "B" & kode))
            Ui.Run(Sub() preview.btnkeluar.PerformClick())
            ' Closing the preview must also close the purchase picker.
            Assert.True(Gone(byPi), String.Join(" | ", Ui.Messages))
        Finally
            CloseForm(list)
        End Try
    End Sub
End Class
