Imports System.Reflection

' Jobs: physical count, the internal item picker, DO stock, moving an item's transactions and
' stock transfers.
Public Class StockFormsTests

    ' An item with the units PCS (1) and DUS (12) at purchase price 1.500.
    Private Shared Function NewItem(prefix As String) As String
        ' The code is the prefix plus the first six hex digits of a new GUID in upper case, so
        ' "HF" gives something like "HF3A9F0C". Each run creates fresh rows that cannot clash with
        ' earlier data. The name "ITEM " & kode is the text PickInternal later types to find the
        ' item.
        Dim kode As String = prefix & Guid.NewGuid().ToString("N").Substring(0, 6).ToUpperInvariant()
        ' HB 1500 is the price the editors are expected to fill in after a pick, and PCS is both
        ' the unit and the default unit.
        TestDb.Exec("INSERT INTO msbarang (kodebarang, barcode, namabarang, satuan, satuandefault, HB, HJ, hpp, aktif, DLT) VALUES (@p0, @p0, @p1, 'PCS', 'PCS', 1500, 2000, 1500, 'AKTIF', '0')", kode, "ITEM " & kode)
        ' Two conversion rows, with IDs kode-PCS and kode-DUS, give factors 1 and 12. The DUS
        ' prices are 12 times the PCS prices (18000 = 12 × 1500). The factor 12 is what turns 2
        ' DUS into 24 PCS in the later asserts.
        TestDb.Exec("INSERT INTO msbarangkonversi (ID, kodebarang, satuan, konversi, kodetingkat, hbkonversi, hjkonversi, DLT) VALUES (CONCAT(@p0,'-PCS'), @p0, 'PCS', 1, 'T00001', 1500, 2000, '0'), (CONCAT(@p0,'-DUS'), @p0, 'DUS', 12, 'T00001', 18000, 24000, '0')", kode)
        Return kode
    End Function

    ''' <summary>
    ''' This reads the remaining stock that the view vwbarang reports for one item, so the asserts
    ''' follow whatever movements that view counts.
    ''' </summary>
    Private Shared Function Stock(kode As String) As Decimal
        Return CDec(TestDb.Scalar("SELECT sisastock FROM vwbarang WHERE kodebarang=@p0", kode))
    End Function

    ' The Enter key in a box or grid, as the user presses it.
    Private Shared Sub PressEnter(c As Control)
        ' OnKeyPress is protected, so it is found by reflection and called with character 13. This
        ' raises the control's KeyPress handlers as a real keystroke would, without focus or a
        ' typed key. Callers run it inside Ui.Run so it happens on the UI thread.
        GetType(Control).GetMethod("OnKeyPress", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {New KeyPressEventArgs(ChrW(13))})
    End Sub

    ' Types the name into the caller's item box, presses Enter and picks the item in FLISTBARANGINTERNAL.
    Private Shared Sub PickInternal(box As Control, kode As String)
        ' Typing the name and pressing Enter run as one step on the UI thread, and the Enter
        ' handler is what opens the picker that Find looks up next.
        Ui.Run(Sub()
                   box.Text = "ITEM " & kode
                   PressEnter(box)
               End Sub)
        Dim picker = Find(Of TALDEDOR.FLISTBARANGINTERNAL)()
        Assert.True(Listed(picker.GridView1, "KodeBarang", kode), "item not offered by FLISTBARANGINTERNAL")
        ' Exactly one row proves the typed name filtered the list down to this item, so Enter on
        ' the grid cannot pick some other row.
        Assert.Equal(1, Ui.Get(Function() picker.GridView1.RowCount))
        ' Enter goes to the grid control, not the view. The picker must then close, which shows it
        ' handed the item back to the caller's box.
        Ui.Run(Sub() PressEnter(picker.GridControl1))
        Assert.True(Gone(picker))
    End Sub

    ''' <summary>
    ''' A physical count is entered in DUS, saved and posted as a FIFO layer in base units; then
    ''' FIFO HITUNG FISIK on the list re-posts it without doubling the layer.
    ''' </summary>
    <Fact>
    Public Sub PhysicalCountIsEnteredSavedPostedAndRepostedFromTheList()
        App.LoginAsOwner()
        ' Messages are cleared after login so that the failure texts and Contains checks below see
        ' only this test's messages.
        Ui.ClearMessages()
        Dim kode As String = NewItem("HF")
        Ui.Run(Sub() App.Main.BRHITUNGFISIK.PerformClick())
        Dim list = Find(Of TALDEDOR.FLISTHITUNGFISIK)()
        Try
            Ui.Run(Sub() list.brtambah.PerformClick())
            Dim ed = Find(Of TALDEDOR.FHITUNGFISIKEDIT)()
            ' The editor fills in a new count number when it opens. That number keys the detail
            ' rows, the FIFO layer's source_no and the list row checked below.
            Dim kodeHf As String = Ui.Get(Function() ed.txtkodepo.Text)
            Assert.StartsWith("HF", kodeHf)
            PickInternal(ed.txtnmbarang, kode)
            Assert.Equal("PCS", Ui.Get(Function() ed.cbosatuan.Text))
            ' Unit and price come from the item after the pick: PCS and the HB of 1500 set in
            ' NewItem.
            Assert.Equal(1500D, Ui.Get(Function() CDec(ed.txtharga.Text)))
            ' 2 boxes counted where the system holds nothing: +24 PCS at 18.000 a box.
            Ui.Run(Sub()
                       ed.cbosatuan.Text = "DUS"
                       ed.txtharga.Text = "18000"
                       ed.txtqty.Text = "2"
                       ' Enter in the quantity box adds the line to the editor's grid, with 2 DUS
                       ' at factor 12, that is 24 PCS.
                       PressEnter(ed.txtqty)
                   End Sub)
            Assert.Equal(1, Ui.Get(Function() ed.GridView1.RowCount))
            ' Button1 saves. If the editor stays open, the joined messages become the failure
            ' text.
            Ui.Run(Sub() ed.Button1.PerformClick())
            Assert.True(Gone(ed), String.Join(" | ", Ui.Messages))
            ' The detail keeps the difference in the chosen unit: selisih 2 with konversi 12 and
            ' the typed box price of 18000, not 24 at 1500.
            Assert.Equal(1L, Count("SELECT COUNT(*) FROM trhitungfisikdetail WHERE kodehf=@p0 AND kodebarang=@p1 AND selisih=2 AND konversi=12 AND harga=18000", kodeHf, kode))
            ' The FIFO layer, unlike the detail, holds base units: qty_awal 24 = 2 × 12.
            Assert.Equal(1L, Count("SELECT COUNT(*) FROM trfifo_layer WHERE source_no=@p0 AND kodebarang=@p1 AND qty_awal=24", kodeHf, kode))
            ' The item is new and has no other movements, so the view's stock equals the layer's
            ' 24.
            Assert.Equal(24D, Stock(kode))
            Assert.True(Listed(list.GridView1, "kodehf", kodeHf), "count not listed")

            ' Re-posting from the list rebuilds the same layer, not a second one.
            Dim fifo As DevExpress.XtraBars.BarItem = Ui.Get(Function() list.Bar3.ItemLinks.Cast(Of DevExpress.XtraBars.BarItemLink)().Select(Function(l) l.Item).First(Function(i) i.Caption = "FIFO HITUNG FISIK"))
            Ui.ClearMessages()
            Ui.Run(Sub() fifo.PerformClick())
            ' After the click, the test waits up to the limit of 20 for the success message rather
            ' than asserting at once. On timeout, the collected messages are shown.
            Assert.True(Ui.WaitUntil(Function() Ui.Messages.Contains("FIFO Hitung Fisik berhasil diposting ulang."), 20), String.Join(" | ", Ui.Messages))
            ' One layer for this count number after re-posting, with stock still at 24, shows the
            ' old layer was rebuilt and not joined by a second one.
            Assert.Equal(1L, Count("SELECT COUNT(*) FROM trfifo_layer WHERE source_no=@p0", kodeHf))
            Assert.Equal(24D, Stock(kode))
        Finally
            CloseForm(list)
        End Try
    End Sub

    <Fact>
    Public Sub OpnameAndAssemblyEditorsPickItemsThroughTheInternalList()
        App.LoginAsOwner()
        Ui.ClearMessages()
        ' Two items are created, because the assembly editor needs a different item on each side.
        Dim a As String = NewItem("OP")
        Dim b As String = NewItem("RK")
        Ui.Run(Sub() App.Main.BROPNAME.PerformClick())
        Dim opnames = Find(Of TALDEDOR.FLISTOPNAME)()
        Ui.Run(Sub() App.Main.BRRAKITAN.PerformClick())
        ' Both lists are opened up front so the Finally block can close both whatever assert
        ' fails.
        Dim rakitans = Find(Of TALDEDOR.FLISTRAKITAN)()
        Try
            Ui.Run(Sub() opnames.brtambah.PerformClick())
            Dim op = Find(Of TALDEDOR.FEDITOPNAME)()
            PickInternal(op.txtnmbarang, a)
            ' After the pick, the box holds the item's full name rather than the text the test
            ' typed.
            Assert.Equal("ITEM " & a, Ui.Get(Function() op.txtnmbarang.Text))
            Assert.Equal("PCS", Ui.Get(Function() op.cbosatuan.Text))
            Assert.Equal(1500D, Ui.Get(Function() CDec(op.txtharga.Text)))
            ' The opname editor is closed without saving. The test only checks how the item
            ' arrives.
            CloseForm(op)

            Ui.Run(Sub() rakitans.brtambah.PerformClick())
            Dim rk = Find(Of TALDEDOR.FEDITRAKITAN)()
            ' Each side of the assembly editor has its own item box, and both go through the same
            ' internal picker.
            PickInternal(rk.txtnmbarang1, a)
            PickInternal(rk.txtnmbarang2, b)
            Assert.Equal("ITEM " & a, Ui.Get(Function() rk.txtnmbarang1.Text))
            Assert.Equal("ITEM " & b, Ui.Get(Function() rk.txtnmbarang2.Text))
            ' Side two's unit list is PCS then DUS, taken from b's two conversion rows in that
            ' order.
            Assert.Equal("PCS|DUS", Ui.Get(Function() String.Join("|", rk.CBOSATUAN2.Properties.Items.Cast(Of Object)())))
            Assert.Equal("PCS", Ui.Get(Function() rk.CBOSATUAN1.Text))
            CloseForm(rk)
        Finally
            CloseForm(opnames)
            CloseForm(rakitans)
        End Try
    End Sub

    <Fact>
    Public Sub AssemblyEditSavedUnchangedKeepsItsSignsAndKeluarClosesIt()
        App.LoginAsOwner()
        Ui.ClearMessages()
        Dim a As String = NewItem("RA"), b As String = NewItem("RB"), c As String = NewItem("RC")
        ' Prefixing "RK" to a unique item code gives an assembly number no other run can reuse.
        Dim kode As String = "RK" & a
        ' Saved as SIMPAN writes it: two components (qty, total, qtyk negative), one result, header total 35.000.
        TestDb.Exec("INSERT INTO trrakitanheader (koderakitan, tanggal, keterangan, subjek, total, kodedivisi, DLT) VALUES (@p0, NOW(), 'UJI', 'UJI', 35000, '000001', '0')", kode)
        ' Components a (1 DUS, qtyk -12 = -1 × 12, total -18000) and b (10 PCS at 1700, total
        ' -17000) make result c. The result is 1 PCS at 35000 = 18000 + 17000, matching the header
        ' total.
        TestDb.Exec("INSERT INTO trrakitandetail (ID, koderakitan, kodebarang, qty, satuan, harga, total, konversi, qtyk, kodelokasi) VALUES " &
                    "(CONCAT(@p0,'-10'), @p0, @p1, -1, 'DUS', 18000, -18000, 12, -12, 'L0001'), (CONCAT(@p0,'-11'), @p0, @p2, -10, 'PCS', 1700, -17000, 1, -10, 'L0001'), " &
                    "(CONCAT(@p0,'-20'), @p0, @p3, 1, 'PCS', 35000, 35000, 1, 1, 'L0001')", kode, a, b, c)
        Ui.Run(Sub() App.Main.BRRAKITAN.PerformClick())
        Dim list = Find(Of TALDEDOR.FLISTRAKITAN)()
        Try
            ' The assembly must be in the list before EDIT, so the editor opened next shows stored
            ' rows.
            Assert.True(Listed(list.GridView1, "KodeRakitan", kode), "assembly not listed")
            Ui.Run(Sub() list.bredit.PerformClick())
            Dim ed = Find(Of TALDEDOR.FEDITRAKITAN)()
            ' SIMPAN is pressed with nothing changed, so any change in the stored rows comes from
            ' the save itself.
            Ui.Run(Sub() ed.Button1.PerformClick())
            Assert.True(Gone(ed), String.Join(" | ", Ui.Messages))
            Assert.Equal(35000D, CDec(TestDb.Scalar("SELECT total FROM trrakitanheader WHERE koderakitan=@p0", kode)))
            ' The prefixes RA, RB and RC make ORDER BY kodebarang return a, b, c in that order.
            ' Both components keep their negative qty, total and qtyk, and the result stays
            ' positive.
            Assert.Equal("-1.000|-18000.00|-12.000;-10.000|-17000.00|-10.000;1.000|35000.00|1.000",
                         CStr(TestDb.Scalar("SELECT GROUP_CONCAT(CONCAT_WS('|', qty, total, qtyk) ORDER BY kodebarang SEPARATOR ';') FROM trrakitandetail WHERE koderakitan=@p0", kode)))

            ' KELUAR, answered Yes, closes the editor.
            Assert.True(Listed(list.GridView1, "KodeRakitan", kode), "assembly not listed after the save")
            Ui.Run(Sub() list.bredit.PerformClick())
            ' The first editor was disposed by its save, so EDIT opens a new one for the KELUAR
            ' check.
            ed = Find(Of TALDEDOR.FEDITRAKITAN)()
            Ui.Run(Sub() ed.Button2.PerformClick())
            Assert.True(Gone(ed), "KELUAR left the assembly editor open")
        Finally
            CloseForm(list)
        End Try
    End Sub

    ' A component taken back into the editor (double-click, Enter) keeps its own location, and the
    ' next line, in a unit with no conversion row, counts its qty as base units.
    <Fact>
    Public Sub AssemblyLineEditedAgainKeepsItsLocationAndBaseQty()
        App.LoginAsOwner()
        Ui.ClearMessages()
        Dim a As String = NewItem("RF"), c As String = NewItem("RG")
        ' The component b and the location gudang are both derived from a's code, so they are
        ' unique for each run and sort after a.
        Dim b As String = "RH" & a, gudang As String = "ZG" & a, kode As String = "RK" & a
        ' b gets no msbarangkonversi row, so its PCS unit has no conversion entry to take a factor
        ' from.
        TestDb.Exec("INSERT INTO msbarang (kodebarang, barcode, namabarang, satuan, HB, aktif, DLT) VALUES (@p0, @p0, @p1, 'PCS', 1000, 'AKTIF', '0')", b, "ITEM " & b)
        ' A new location shows whether a line keeps its own location rather than one the editor
        ' would otherwise pick.
        TestDb.Exec("INSERT INTO mslokasi (kodelokasi, lokasi, dlt) VALUES (@p0, @p1, '0')", gudang, "GUDANG " & gudang)
        TestDb.Exec("INSERT INTO trrakitanheader (koderakitan, tanggal, keterangan, subjek, total, kodedivisi, DLT) VALUES (@p0, NOW(), 'UJI', 'UJI', 18000, '000001', '0')", kode)
        ' Component a sits at the new location gudang, and result c at L0001.
        TestDb.Exec("INSERT INTO trrakitandetail (ID, koderakitan, kodebarang, qty, satuan, harga, total, konversi, qtyk, kodelokasi) VALUES " &
                    "(CONCAT(@p0,'-10'), @p0, @p1, -1, 'DUS', 18000, -18000, 12, -12, @p3), (CONCAT(@p0,'-20'), @p0, @p2, 1, 'PCS', 18000, 18000, 1, 1, 'L0001')", kode, a, c, gudang)
        Ui.Run(Sub() App.Main.BRRAKITAN.PerformClick())
        Dim list = Find(Of TALDEDOR.FLISTRAKITAN)()
        Dim ed As TALDEDOR.FEDITRAKITAN = Nothing
        Try
            Assert.True(Listed(list.GridView1, "KodeRakitan", kode), "assembly not listed")
            Ui.Run(Sub() list.bredit.PerformClick())
            ed = Find(Of TALDEDOR.FEDITRAKITAN)()
            Ui.Run(Sub()
                       ed.ListView1.Items(0).Selected = True
                       ' OnDoubleClick is protected, so it is called by reflection after the first
                       ' line is selected. This loads the stored component back into side one's
                       ' inputs.
                       GetType(Control).GetMethod("OnDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ed.ListView1, {EventArgs.Empty})
                   End Sub)
            ' The location box shows the component's own location, gudang, not L0001.
            Assert.Equal(gudang, Ui.Get(Function() CStr(ed.LookUpEdit1.EditValue)))
            ' Enter puts the reloaded line back unchanged, so a stays among the components.
            Ui.Run(Sub() PressEnter(ed.txtqty1))
            PickInternal(ed.txtnmbarang1, b)
            Ui.Run(Sub()
                       ed.txtqty1.Text = "5"
                       PressEnter(ed.txtqty1)
                       ed.Button1.PerformClick()
                   End Sub)
            Assert.True(Gone(ed), String.Join(" | ", Ui.Messages))
            ' a keeps -12 at gudang. b's qtyk is -5, equal to its qty of 5, because with no
            ' conversion row the quantity is taken as base units. b also lands at gudang, the
            ' location still set from a's line.
            Assert.Equal(a & " -12.000 " & gudang & ";" & b & " -5.000 " & gudang,
                         CStr(TestDb.Scalar("SELECT GROUP_CONCAT(CONCAT_WS(' ', kodebarang, qtyk, kodelokasi) ORDER BY kodebarang SEPARATOR ';') FROM trrakitandetail WHERE koderakitan=@p0 AND qty < 0", kode)))
        Finally
            CloseForm(ed)
            CloseForm(list)
        End Try
    End Sub

    ' A component chosen in DUS on side one keeps its item and conversion while a result line is
    ' picked and added on side two before Enter on side one.
    <Fact>
    Public Sub AssemblySideOneLineKeepsItsItemWhenSideTwoIsAddedFirst()
        App.LoginAsOwner()
        Ui.ClearMessages()
        Dim a As String = NewItem("RI"), b As String = NewItem("RJ")
        Ui.Run(Sub() App.Main.BRRAKITAN.PerformClick())
        Dim list = Find(Of TALDEDOR.FLISTRAKITAN)()
        Dim ed As TALDEDOR.FEDITRAKITAN = Nothing
        Try
            Ui.Run(Sub() list.brtambah.PerformClick())
            ed = Find(Of TALDEDOR.FEDITRAKITAN)()
            ' a is picked on side one and set to 2 DUS, but Enter is not pressed, so its line is
            ' still only in the inputs.
            PickInternal(ed.txtnmbarang1, a)
            Ui.Run(Sub()
                       ed.CBOSATUAN1.Text = "DUS"
                       ed.txtqty1.Text = "2"
                   End Sub)
            PickInternal(ed.txtnmbarang2, b)
            Ui.Run(Sub()
                       ed.txtqty2.Text = "1"
                       ' Side two's result line is picked and added first, before side one's
                       ' pending line is added.
                       PressEnter(ed.txtqty2)
                   End Sub)
            ' The new assembly's number is read before SIMPAN, so its stored lines can be queried
            ' afterwards.
            Dim kode As String = Ui.Get(Function() ed.txtkodejurnal.Text)
            Ui.Run(Sub()
                       ' Only now does Enter add side one's line. It must still carry item a and
                       ' DUS despite the side-two pick in between.
                       PressEnter(ed.txtqty1)
                       ed.Button1.PerformClick()
                   End Sub)
            Assert.True(Gone(ed), String.Join(" | ", Ui.Messages))
            ' ORDER BY qty puts the component first, then the result. a's qtyk of -24 = -2 × 12
            ' shows its DUS conversion survived.
            Assert.Equal(a & " DUS -24.000;" & b & " PCS 1.000",
                         CStr(TestDb.Scalar("SELECT GROUP_CONCAT(CONCAT_WS(' ', kodebarang, satuan, qtyk) ORDER BY qty SEPARATOR ';') FROM trrakitandetail WHERE koderakitan=@p0", kode)))
        Finally
            CloseForm(ed)
            CloseForm(list)
        End Try
    End Sub

    ' A result line whose price is mistyped makes SIMPAN fail: the stored lines and header stay as
    ' they were and the editor stays open.
    <Fact>
    Public Sub AssemblyEditWhoseLineFailsKeepsItsStoredLines()
        App.LoginAsOwner()
        Ui.ClearMessages()
        Dim a As String = NewItem("RL"), c As String = NewItem("RM")
        Dim kode As String = "RK" & a
        TestDb.Exec("INSERT INTO trrakitanheader (koderakitan, tanggal, keterangan, subjek, total, kodedivisi, DLT) VALUES (@p0, NOW(), 'UJI', 'UJI', 18000, '000001', '0')", kode)
        TestDb.Exec("INSERT INTO trrakitandetail (ID, koderakitan, kodebarang, qty, satuan, harga, total, konversi, qtyk, kodelokasi) VALUES " &
                    "(CONCAT(@p0,'-10'), @p0, @p1, -1, 'DUS', 18000, -18000, 12, -12, 'L0001'), (CONCAT(@p0,'-20'), @p0, @p2, 1, 'PCS', 18000, 18000, 1, 1, 'L0001')", kode, a, c)
        Ui.Run(Sub() App.Main.BRRAKITAN.PerformClick())
        Dim list = Find(Of TALDEDOR.FLISTRAKITAN)()
        Dim ed As TALDEDOR.FEDITRAKITAN = Nothing
        Try
            Assert.True(Listed(list.GridView1, "KodeRakitan", kode), "assembly not listed")
            Ui.Run(Sub() list.bredit.PerformClick())
            ed = Find(Of TALDEDOR.FEDITRAKITAN)()
            Ui.Run(Sub()
                       ed.ListView2.Items(0).Selected = True
                       ' This loads the stored result line from ListView2 into side two. The price
                       ' "20rb" is then not a number.
                       GetType(Control).GetMethod("OnDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ed.ListView2, {EventArgs.Empty})
                       ed.TXTHARGA2.Text = "20rb"
                       PressEnter(ed.txtqty2)
                       ' The note is changed too, so that a header write from the failed save
                       ' would show up as DIUBAH.
                       ed.txtketerangan.Text = "DIUBAH"
                       ed.Button1.PerformClick()
                   End Sub)
            ' Both stored IDs, kode-10 and kode-20, still exist with their items, so the failed
            ' save neither deleted nor rewrote the lines.
            Assert.Equal(kode & "-10 " & a & ";" & kode & "-20 " & c,
                         CStr(TestDb.Scalar("SELECT GROUP_CONCAT(CONCAT_WS(' ', ID, kodebarang) ORDER BY qty SEPARATOR ';') FROM trrakitandetail WHERE koderakitan=@p0", kode)))
            ' The header note is still UJI, so the header change was not kept either.
            Assert.Equal("UJI", CStr(TestDb.Scalar("SELECT keterangan FROM trrakitanheader WHERE koderakitan=@p0", kode)))
            ' The editor counts as open only if it is neither disposed nor hidden.
            Assert.False(Ui.Get(Function() ed.IsDisposed OrElse Not ed.Visible), "the editor closed after a failed save")
        Finally
            CloseForm(ed)
            CloseForm(list)
        End Try
    End Sub

    ' An assembly with no history, saved after one whose last logged edit is 5: its edit is logged as 1, not 7.
    <Fact>
    Public Sub AssemblyEditWithoutHistoryIsLoggedAsFirstEdit()
        App.LoginAsOwner()
        Ui.ClearMessages()
        Dim a As String = NewItem("RD"), b As String = NewItem("RE")
        Dim k1 As String = "RK" & a, k2 As String = "RK" & b
        ' Two identical assemblies are built, each turning 1 PCS of a into 1 PCS of b.
        For Each k In {k1, k2}
            TestDb.Exec("INSERT INTO trrakitanheader (koderakitan, tanggal, keterangan, subjek, total, kodedivisi, DLT) VALUES (@p0, NOW(), 'UJI', 'UJI', 1000, '000001', '0')", k)
            TestDb.Exec("INSERT INTO trrakitandetail (ID, koderakitan, kodebarang, qty, satuan, harga, total, konversi, qtyk, kodelokasi) VALUES " &
                        "(CONCAT(@p0,'-10'), @p0, @p1, -1, 'PCS', 1000, -1000, 1, -1, 'L0001'), (CONCAT(@p0,'-20'), @p0, @p2, 1, 'PCS', 1000, 1000, 1, 1, 'L0001')", k, a, b)
        Next
        ' Only k1 gets a history row in xyz, with jumlahedit 5 dated yesterday. k2 has none.
        TestDb.Exec("INSERT INTO xyz (kodepengguna, namapengguna, kodetransaksi, status, jumlahedit, tanggal) VALUES ('U00001', 'OWNER', @p0, 'EDIT RAKITAN', 5, NOW() - INTERVAL 1 DAY)", k1)
        Ui.Run(Sub() App.Main.BRRAKITAN.PerformClick())
        Dim list = Find(Of TALDEDOR.FLISTRAKITAN)()
        Try
            ' k1 is edited first, so k2 is saved right after an edit count of 6 has been written
            ' for k1.
            For Each k In {k1, k2}
                Assert.True(Listed(list.GridView1, "KodeRakitan", k), "assembly not listed")
                Ui.Run(Sub() list.bredit.PerformClick())
                Dim ed = Find(Of TALDEDOR.FEDITRAKITAN)()
                Ui.Run(Sub() ed.Button1.PerformClick())
                Assert.True(Gone(ed), String.Join(" | ", Ui.Messages))
            Next
            ' k1's count rises from 5 to 6. k2's is 1, counted from its own rows only. Counting
            ' from the latest row of any assembly would give 7.
            Assert.Equal(6L, CLng(TestDb.Scalar("SELECT MAX(jumlahedit) FROM xyz WHERE kodetransaksi=@p0", k1)))
            Assert.Equal(1L, CLng(TestDb.Scalar("SELECT MAX(jumlahedit) FROM xyz WHERE kodetransaksi=@p0", k2)))
        Finally
            CloseForm(list)
        End Try
    End Sub

    <Fact>
    Public Sub DoStockLineIsTakenUpToWhatIsLeft()
        App.LoginAsOwner()
        Ui.ClearMessages()
        Dim kode As String = NewItem("DO")
        ' The customer code is derived from the item code, so this customer owns only the DO stock
        ' created here.
        Dim pel As String = "PD" & kode
        TestDb.Exec("INSERT INTO mspelanggan (kodepelanggan, namapelanggan, alamat, aktif, kodetingkat, DLT) VALUES (@p0, @p1, '-', 'AKTIF', 'T00001', '0')", pel, "PELANGGAN " & pel)
        ' An invoice whose goods stay in the warehouse (kb set): 10 PCS of DO stock.
        TestDb.Exec("INSERT INTO trsiheader (kodesi, kodepelanggan, tanggalfaktur, kb, DLT) VALUES (@p0, @p1, NOW(), 'Y', '0')", "SI" & kode, pel)
        ' The detail's ID is the invoice code. It puts 10 PCS at L0001.
        TestDb.Exec("INSERT INTO trsidetail (ID, kodesi, kodebarang, kodelokasi, qty, satuan, DLT) VALUES (@p0, @p0, @p1, 'L0001', 10, 'PCS', '0')", "SI" & kode, kode)

        Ui.Run(Sub() App.Main.BarButtonItem26.PerformClick())
        Dim ed = Find(Of TALDEDOR.FEDITDO)()
        Try
            Ui.Run(Sub()
                       ' The customer is set before Enter, so the DO stock list opened next holds
                       ' this customer's goods.
                       ed.LookupEditPelanggan.EditValue = pel
                       PressEnter(ed.txtnmbarang)
                   End Sub)
            Dim stock = Find(Of TALDEDOR.FLISTPERSEDIAANDO)()
            Assert.True(Listed(stock.GridView1, "kodebarang", kode))
            ' One row: the only invoice line this new customer has.
            Assert.Equal(1, Ui.Get(Function() stock.GridView1.RowCount))
            Ui.Run(Sub() PressEnter(stock.GridControl1))
            Assert.True(Gone(stock))
            Assert.Equal("ITEM " & kode, Ui.Get(Function() ed.txtnmbarang.Text))
            ' The location comes from the invoice line, not from a default.
            Assert.Equal("L0001", Ui.Get(Function() CStr(ed.lookuplokasi.EditValue)))

            Ui.Run(Sub()
                       ' 12 is more than the 10 left, so the save must be refused with the message
                       ' checked below and nothing written.
                       ed.txtqty.Text = "12"
                       ed.Button1.PerformClick()
                   End Sub)
            Assert.Contains(Ui.Messages, Function(m) m.StartsWith("Qty harus lebih dari 0 dan tidak melebihi sisa DO"))
            Assert.Equal(0L, Count("SELECT COUNT(*) FROM trdodetail WHERE kodebarang=@p0", kode))
            Ui.Run(Sub()
                       ' 4 fits within the 10 left and is stored as a pickup.
                       ed.txtqty.Text = "4"
                       ed.Button1.PerformClick()
                   End Sub)
            Assert.Contains("Pengambilan barang DO tersimpan.", Ui.Messages)
            Assert.Equal(1L, Count("SELECT COUNT(*) FROM trdodetail WHERE kodebarang=@p0 AND kodepelanggan=@p1 AND qty=4 AND kodelokasi='L0001' AND satuan='PCS'", kode, pel))
            ' The view's remaining DO quantity for this item and customer is 10 sold − 4 taken =
            ' 6.
            Assert.Equal(6D, CDec(TestDb.Scalar("SELECT SUM(qty) FROM vwtransaksido WHERE kodebarang=@p0 AND kodepelanggan=@p1", kode, pel)))
        Finally
            CloseForm(ed)
        End Try

        ' STOCK SISA DO from today to today: a month-old DO sale of 3 is the opening row, today's sale and pickup follow;
        ' a sale at midnight tomorrow is left out.
        TestDb.Exec("INSERT INTO trsiheader (kodesi, kodepelanggan, tanggalfaktur, kb, DLT) VALUES (@p0, @p1, NOW() - INTERVAL 1 MONTH, 'Y', '0'), (@p2, @p1, CURDATE() + INTERVAL 1 DAY, 'Y', '0')", "SJ" & kode, pel, "SK" & kode)
        ' SJ is 3 PCS dated a month ago, before the range. SK is 5 PCS dated at midnight tomorrow,
        ' after the range.
        TestDb.Exec("INSERT INTO trsidetail (ID, kodesi, kodebarang, kodelokasi, qty, satuan, DLT) VALUES (@p0, @p0, @p1, 'L0001', 3, 'PCS', '0'), (@p2, @p2, @p1, 'L0001', 5, 'PCS', '0')", "SJ" & kode, kode, "SK" & kode)
        Ui.Run(Sub() App.Main.BarButtonItem25.PerformClick())
        Dim sisa = Find(Of TALDEDOR.FJABARKANSTOCK)()
        Try
            Ui.Run(Sub()
                       sisa.LookUpBarang.EditValue = kode
                       sisa.LookUpLokasi.EditValue = "L0001"
                       sisa.LookupPelanggan.EditValue = pel
                       sisa.dttanggal.Value = Date.Today
                       sisa.sampaitanggal.Value = Date.Today
                       ' The report is run for today only. Button3 loads the rows for the chosen
                       ' item, location and customer.
                       sisa.Button3.PerformClick()
                   End Sub)
            ' Three rows: the opening balance, today's sale of 10 and today's pickup of 4. SK's
            ' row is absent.
            Assert.Equal(3, Ui.Get(Function() sisa.GridView1.RowCount))
            ' The opening row is labelled SALDO AWAL in the kodesi column, and its qtyin is the 3
            ' from SJ.
            Assert.Equal("SALDO AWAL 3", Ui.Get(Function() $"{sisa.GridView1.GetRowCellValue(0, "kodesi")} {sisa.GridView1.GetRowCellValue(0, "qtyin"):0}"))
            ' The balance is 3 + 10 − 4 = 9. Including SK would have made it 14.
            Assert.Equal(9D, Ui.Get(Function() CDec(sisa.txtsaldo.Text)))
        Finally
            CloseForm(sisa)
        End Try
    End Sub

    <Fact>
    Public Sub ItemTransactionsMoveToAnotherItemAndTheStockFollows()
        App.LoginAsOwner()
        Ui.ClearMessages()
        Dim lama As String = NewItem("MA")
        Dim baru As String = NewItem("MB")
        ' One open FIFO layer of 7 at 1500 is put at L0001 for lama, with a source number derived
        ' from lama.
        TestDb.Exec("INSERT INTO trfifo_layer (tanggal_masuk, kodebarang, kodelokasi, source_type, source_no, source_detail_id, qty_awal, qty_sisa, hpp_unit, status_layer, created_at) VALUES (NOW(), @p0, 'L0001', 'HITUNG_FISIK', @p1, @p1, 7, 7, 1500, 'OPEN', NOW())", lama, "X" & lama)
        ' A matching movement row of 7 in, valued 10500 = 7 × 1500. The following Stock check
        ' shows the view counts it.
        TestDb.Exec("INSERT INTO trstock_movement (tanggal, transaksi_type, transaksi_no, ref_detail_id, kodebarang, kodelokasi, qty_in, qty_out, nilai_in, nilai_out, created_at) VALUES (NOW(), 'HITUNG_FISIK', @p1, @p1, @p0, 'L0001', 7, 0, 10500, 0, NOW())", lama, "X" & lama)
        Assert.Equal(7D, Stock(lama))

        Ui.Run(Sub() App.Main.BRSTOCKGUDANG.PerformClick())
        Dim gudang = Find(Of TALDEDOR.FSTOCKGUDANG)()
        Try
            Assert.True(Listed(gudang.GridView1, "KodeBarang", lama, 30), "item not in the stock list")
            ' The stock list's menu item opens the move form with the list's item already filled
            ' in as the source.
            Ui.Run(Sub() gudang.PINDAHKANTRANSAKSIBARANGKEBARANGToolStripMenuItem.PerformClick())
            Dim mutasi = Find(Of TALDEDOR.FMUTASITRANSAKSIBARANG)()
            Assert.Equal(lama, Ui.Get(Function() mutasi.TextEdit1.Text))
            ' Moving an item onto itself is refused.
            Ui.Run(Sub()
                       mutasi.LookUpEdit1.EditValue = lama
                       mutasi.Button1.PerformClick()
                   End Sub)
            ' The same code as source and target is refused, and nothing moves yet.
            Assert.Contains("Barang tujuan sama dengan barang asal.", Ui.Messages)
            Ui.Run(Sub()
                       mutasi.LookUpEdit1.EditValue = baru
                       mutasi.Button1.PerformClick()
                   End Sub)
            ' With a different target, the form closes after a successful move.
            Assert.True(Gone(mutasi), String.Join(" | ", Ui.Messages))
            Assert.Contains("Transaksi barang berhasil dipindahkan.", Ui.Messages)
            Assert.Equal(0D, Stock(lama))
            Assert.Equal(7D, Stock(baru))
            ' The movement row keeps its transaksi_no but now carries baru's code, so it was moved
            ' rather than copied.
            Assert.Equal(1L, Count("SELECT COUNT(*) FROM trstock_movement WHERE transaksi_no=@p0 AND kodebarang=@p1", "X" & lama, baru))
            ' The FIFO balance table also shows 7 for baru, so that table follows the move as
            ' well.
            Assert.Equal(7D, CDec(TestDb.Scalar("SELECT SUM(qty_saldo) FROM msstok_saldo_fifo WHERE kodebarang=@p0", baru)))
        Finally
            CloseForm(gudang)
        End Try
    End Sub

    ''' <summary>
    ''' This sums the remaining qty of an item's FIFO layers at one location. IFNULL makes a
    ''' location with no layers read 0 instead of DBNull.
    ''' </summary>
    Private Shared Function StockAt(kode As String, lokasi As String) As Decimal
        Return CDec(TestDb.Scalar("SELECT IFNULL(SUM(qty_sisa),0) FROM trfifo_layer WHERE kodebarang=@p0 AND kodelokasi=@p1", kode, lokasi))
    End Function

    ' Job: a transfer entered in its editor moves the FIFO stock to the destination at its cost, which the
    ' list shows; EDIT reopens it and its save moves the new qty; more than the source holds is refused;
    ' deleting it from the list moves the stock back.
    <Fact>
    Public Sub StockTransferMovesTheFifoStockAndItsDeletionMovesItBack()
        App.LoginAsOwner()
        Ui.ClearMessages()
        Dim kode As String = NewItem("TS")
        Dim asal As String = "ZA" & kode, tujuan As String = "ZB" & kode
        ' Each location's name is the same as its code.
        TestDb.Exec("INSERT INTO mslokasi (kodelokasi, lokasi, dlt) VALUES (@p0, @p0, '0'), (@p1, @p1, '0')", asal, tujuan)
        TestDb.Exec("INSERT INTO trpiheader (kodepi, kodesupplier, tanggalfaktur, status, metodeppn, DLT) VALUES (@p0, '', NOW(), 'TUNAI', 'TANPA PPN', '0')", "PI" & kode)
        ' 10 PCS at 1000 are bought into the source location, with no supplier.
        TestDb.Exec("INSERT INTO trpidetail (kodepi, kodebarang, qty, satuan, konversi, hargasatuan, hargatotal, PPN, kodelokasi, DLT) VALUES (@p0, @p1, 10, 'PCS', 1, 1000, 10000, 'N', @p2, '0')", "PI" & kode, kode, asal)
        ' The procedure posts the purchase as FIFO layers. This gives the 10 units at cost 1000 in
        ' asal that the transfer draws from.
        TestDb.Exec("CALL sp_fifo_post_pembelian(@p0, 'TEST')", "PI" & kode)

        Ui.Run(Sub() App.Main.BRTRANSFERSTOCK.PerformClick())
        Dim list = Find(Of TALDEDOR.FLISTTRANSFERSTOCK)()
        Try
            ' The helper opens a new editor and sets the destination. It adds one grid row with
            ' item, qty and source, and commits it with UpdateCurrentRow before saving. It returns
            ' the editor's number and always closes the editor, even when the save fails.
            Dim enter = Function(qty As Decimal) As String
                            Ui.Run(Sub() list.brtambah.PerformClick())
                            Dim ed = Find(Of TALDEDOR.FTRANSFERSTOCKEDIT)()
                            Ui.Run(Sub()
                                       ed.LookUpEdit1.EditValue = tujuan
                                       ed.GridView1.AddNewRow()
                                       Dim h = ed.GridView1.FocusedRowHandle
                                       ed.GridView1.SetRowCellValue(h, "namabarang", kode)
                                       ed.GridView1.SetRowCellValue(h, "qty", qty)
                                       ed.GridView1.SetRowCellValue(h, "kodelokasi", asal)
                                       ed.GridView1.UpdateCurrentRow()
                                       ed.Button1.PerformClick()
                                   End Sub)
                            Dim kodeBaru = Ui.Get(Function() ed.txtkodepo.Text)
                            CloseForm(ed)
                            Return kodeBaru
                        End Function

            ' 4 units move: 10 − 4 = 6 remain at asal and 4 arrive at tujuan.
            Dim kodeTransfer As String = enter(4D)
            Assert.Equal(6D, StockAt(kode, asal))
            Assert.Equal(4D, StockAt(kode, tujuan))
            ' The list shows the FIFO cost of the goods moved (4 @ 1.000), not the editor's price (1.500).
            Assert.True(Listed(list.GridView1, "kodetransfer", kodeTransfer), String.Join(" | ", Ui.Messages))
            ' The total is read from the list's focused row: 4 × 1000 = 4000 at FIFO cost, not 4 ×
            ' 1500.
            Assert.Equal(4000D, Ui.Get(Function() CDec(list.GridView1.GetFocusedRowCellValue("totalharga"))))

            ' EDIT opens the saved transfer (note, destination, its line from the source); saving 5 moves one more.
            TestDb.Exec("UPDATE trtransferstockheader SET keterangan='PINDAH' WHERE kodetransfer=@p0", kodeTransfer)
            Ui.ClearMessages()
            Ui.Run(Sub() list.bredit.PerformClick())
            Dim edit = Find(Of TALDEDOR.FTRANSFERSTOCKEDIT)()
            ' Opening the stored transfer must raise no message.
            Assert.Empty(Ui.Messages)
            Assert.Equal("PINDAH|" & tujuan, Ui.Get(Function() edit.txtketerangan.Text & "|" & CStr(edit.LookUpEdit1.EditValue)))
            Assert.Equal(1, Ui.Get(Function() edit.GridView1.DataRowCount))
            Assert.Equal(kode & "|" & asal & "|4", Ui.Get(Function() $"{edit.GridView1.GetRowCellValue(0, "kodebarang")}|{edit.GridView1.GetRowCellValue(0, "kodelokasi")}|{edit.GridView1.GetRowCellValue(0, "qty"):0}"))
            Ui.Run(Sub()
                       ' Raising the qty from 4 to 5 moves the one unit of difference: 5 stay at
                       ' asal and 5 are at tujuan.
                       edit.GridView1.SetRowCellValue(0, "qty", 5D)
                       edit.Button1.PerformClick()
                   End Sub)
            Assert.True(Gone(edit), String.Join(" | ", Ui.Messages))
            Assert.Equal(5D, StockAt(kode, asal))
            Assert.Equal(5D, StockAt(kode, tujuan))

            Ui.ClearMessages()
            ' 7 is more than the 5 left at asal. The save is refused, no header is stored under
            ' the returned number and asal keeps 5.
            Dim lebih As String = enter(7D)
            Assert.Contains(Ui.Messages, Function(m) m.Contains("Stok FIFO tidak cukup untuk transfer stock"))
            Assert.Equal(0L, Count("SELECT COUNT(*) FROM trtransferstockheader WHERE kodetransfer=@p0", lebih))
            Assert.Equal(5D, StockAt(kode, asal))

            Assert.True(Listed(list.GridView1, "kodetransfer", kodeTransfer))
            ' Deleting the first transfer returns its 5 units: asal is back to 10 and tujuan to 0,
            ' and its movement rows are removed.
            Ui.Run(Sub() list.brhapus.PerformClick())
            Assert.Equal(10D, StockAt(kode, asal))
            Assert.Equal(0D, StockAt(kode, tujuan))
            Assert.Equal(0L, Count("SELECT COUNT(*) FROM trstock_movement WHERE transaksi_no=@p0", kodeTransfer))
            ' The extra argument 1 is passed here, where the row is expected to be absent.
            Assert.False(Listed(list.GridView1, "kodetransfer", kodeTransfer, 1))
        Finally
            CloseForm(list)
        End Try
    End Sub

    ' On a period with no assemblies no row is focused: EDIT, HAPUS and CETAK do nothing (no editor, no question).
    <Fact>
    Public Sub AssemblyListOnAnEmptyPeriodIgnoresEditDeleteAndPrint()
        App.LoginAsOwner()
        Ui.ClearMessages()
        Ui.Run(Sub() App.Main.BRRAKITAN.PerformClick())
        Dim list = Find(Of TALDEDOR.FLISTRAKITAN)()
        Try
            ' A year with no assemblies leaves the list empty, so no row is focused.
            Ui.Run(Sub() list.TXTTAHUN.EditValue = "1990")
            Assert.Equal(0, Ui.Get(Function() list.GridView1.DataRowCount))
            Ui.Run(Sub()
                       list.bredit.PerformClick()
                       list.brhapus.PerformClick()
                       ' All three actions run on the empty list. None of them may open an editor
                       ' or show a message.
                       list.CETAKRAKITANToolStripMenuItem.PerformClick()
                   End Sub)
            ' Only a visible editor counts, so a hidden instance left over from another test does
            ' not fail this check.
            Assert.False(Ui.Get(Function() Application.OpenForms.OfType(Of TALDEDOR.FEDITRAKITAN)().Any(Function(x) x.Visible)), "the editor opened")
            Assert.DoesNotContain(Ui.Messages, Function(m) m.Contains("Rakitan"))
        Finally
            CloseForm(list)
        End Try
    End Sub
End Class
