Imports System.Reflection

' Jobs that rest on the DevExpress stand-in's editors, bars, ribbon and nav bar, driven through the
' program's own forms as the user sees them (ribbon tabs, bar buttons, nav links, lookup drop-downs).
Public Class EditorsAndBarsTests

    ' The ToolStrip items under a control that the user can see (Available), e.g. bar buttons, ribbon buttons.
    Private Shared Function Shown(root As Control) As List(Of ToolStripItem)
        Dim result As New List(Of ToolStripItem)
        For Each c As Control In root.Controls
            Dim strip = TryCast(c, ToolStrip)
            If strip IsNot Nothing Then result.AddRange(strip.Items.Cast(Of ToolStripItem)().Where(Function(i) i.Available))
            result.AddRange(Shown(c))
        Next
        Return result
    End Function

    Private Shared Function ButtonOf(root As Control, caption As String) As ToolStripItem
        Return Shown(root).First(Function(i) i.Text = caption)
    End Function

    ' Runs a click that opens a modal dialog or message box after this call returns, as the user's click would;
    ' the function returned tells when the click's handler has finished.
    Private Shared Function Later(action As Action) As Func(Of Boolean)
        Dim done As Boolean = False
        Ui.Run(Sub() App.Main.BeginInvoke(Sub()
                                              Try
                                                  action()
                                              Finally
                                                  done = True
                                              End Try
                                          End Sub))
        Return Function() done
    End Function

    ' A mouse click on a plain control (the program's own save buttons have no PerformClick).
    Private Shared Sub ClickOn(c As Control)
        GetType(Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(c, {EventArgs.Empty})
    End Sub

    Private Shared Function OpenOf(Of T As Form)() As T
        Return Application.OpenForms.OfType(Of T)().LastOrDefault(Function(f) f.Visible)
    End Function

    ' Job: master data KATEGORI — the ribbon's DATA page opens the list; its bar buttons add (FEDITKATEGORI
    ' saves through its own handler), edit the focused row, delete it and close the list.
    <Fact>
    Public Sub RibbonOpensCategoryListWhoseBarButtonsAddEditDeleteAndClose()
        App.LoginAsOwner()
        Ui.ClearMessages()
        Dim name As String = "KAT UJI " & Guid.NewGuid().ToString("N").Substring(0, 6).ToUpperInvariant()

        Ui.Run(Sub()
                   Dim tabs = App.Main.ribbonControl.Controls.OfType(Of TabControl)().Single()
                   Dim page = tabs.TabPages.Cast(Of TabPage)().Single(Function(p) p.Text = "DATA")
                   tabs.SelectedTab = page
                   ButtonOf(page, "KATEGORI").PerformClick()
               End Sub)
        Dim list = Ui.Get(Function() OpenOf(Of TALDEDOR.FLISTKATEGORI)())
        Assert.NotNull(list)
        Assert.True(Ui.Get(Function() list.MdiParent Is App.Main))
        Assert.Equal({"TAMBAH", "EDIT", "HAPUS", "EXCEL", "KELUAR"}, Ui.Get(Function() Shown(list).Select(Function(i) i.Text).ToArray()))

        ' TAMBAH: a new code is proposed, the user fills the editors and saves.
        Dim added = Later(Sub() ButtonOf(list, "TAMBAH").PerformClick())
        Assert.True(Ui.WaitUntil(Function() OpenOf(Of TALDEDOR.FEDITKATEGORI)() IsNot Nothing))
        Dim code As String = Ui.Get(Function()
                                        Dim f = OpenOf(Of TALDEDOR.FEDITKATEGORI)()
                                        f.TextEdit2.Text = name
                                        f.txtdiskon11.EditValue = "5"
                                        f.txtdiskon12.EditValue = "3"
                                        f.CheckEdit1.Checked = True
                                        ClickOn(f.BtnSimpanFix1)
                                        Return f.TextEdit1.Text
                                    End Function)
        Assert.True(Ui.WaitUntil(added), String.Join(" | ", Ui.Messages))
        Assert.Matches("^K\d{5}$", code)
        Assert.Equal(name, TestDb.Scalar("SELECT kategori FROM mskategori WHERE kodekategori=@p0", code))
        Assert.Equal("Y", TestDb.Scalar("SELECT program FROM mskategori WHERE kodekategori=@p0", code))
        Assert.Equal("AKTIF", TestDb.Scalar("SELECT aktif FROM mskategori WHERE kodekategori=@p0", code))
        Assert.Equal(5D, CDec(TestDb.Scalar("SELECT diskonpartai11 FROM mskategori WHERE kodekategori=@p0", code)))
        Assert.Equal(3D, CDec(TestDb.Scalar("SELECT diskonpartai12 FROM mskategori WHERE kodekategori=@p0", code)))
        Assert.Equal(0D, CDec(TestDb.Scalar("SELECT diskonpartai21 FROM mskategori WHERE kodekategori=@p0", code)))

        ' The list reloaded; EDIT on the focused new row opens it filled in, and the change is saved.
        Ui.Run(Sub()
                   Dim h = list.GridView1.LocateByValue("kodekategori", code)
                   Assert.True(h >= 0, "new category not in the list")
                   list.GridView1.FocusedRowHandle = h
               End Sub)
        Dim edited = Later(Sub() ButtonOf(list, "EDIT").PerformClick())
        Assert.True(Ui.WaitUntil(Function() OpenOf(Of TALDEDOR.FEDITKATEGORI)() IsNot Nothing))
        Ui.Run(Sub()
                   Dim f = OpenOf(Of TALDEDOR.FEDITKATEGORI)()
                   Assert.Equal(code, f.TextEdit1.Text)
                   Assert.Equal(name, f.TextEdit2.Text)
                   Assert.True(f.CheckEdit1.Checked)
                   Assert.Equal(3D, CDec(f.txtdiskon12.Text))
                   f.TextEdit2.Text = name & " X"
                   f.chkAktif.Checked = False
                   ClickOn(f.BtnSimpanFix1)
               End Sub)
        Assert.True(Ui.WaitUntil(edited), String.Join(" | ", Ui.Messages))
        Assert.Equal(name & " X", TestDb.Scalar("SELECT kategori FROM mskategori WHERE kodekategori=@p0", code))
        Assert.Equal("TIDAK", TestDb.Scalar("SELECT aktif FROM mskategori WHERE kodekategori=@p0", code))
        Assert.Equal("✖", Ui.Get(Function() list.GridView1.GetRowCellDisplayText(list.GridView1.LocateByValue("kodekategori", code), "aktif")))

        ' HAPUS asks first (answered Yes), then deletes; KELUAR asks (Yes) and closes the list.
        Ui.Run(Sub() list.GridView1.FocusedRowHandle = list.GridView1.LocateByValue("kodekategori", code))
        Assert.True(Ui.WaitUntil(Later(Sub() ButtonOf(list, "HAPUS").PerformClick())))
        Assert.Contains("Kategori berhasil dihapus.", Ui.Messages)
        Assert.Equal(0L, CLng(TestDb.Scalar("SELECT COUNT(*) FROM mskategori WHERE kodekategori=@p0", code)))
        Assert.True(Ui.WaitUntil(Later(Sub() ButtonOf(list, "KELUAR").PerformClick())))
        Assert.True(Ui.Get(Function() list.IsDisposed OrElse Not list.Visible), String.Join(" | ", Ui.Messages))
    End Sub

    ' Job: per-form button rights — a right taken away hides (and disables) the list's bar button.
    <Fact>
    Public Sub ButtonWithoutRightIsNotShownOnTheList()
        App.LoginAsOwner()
        TestDb.Exec("UPDATE tr_form_akses SET TAMBAH=0, HAPUS=0 WHERE kodepengguna='U00001' AND FORM='KATEGORI'")
        Dim list As TALDEDOR.FLISTKATEGORI = Nothing
        Try
            list = Ui.Get(Function()
                              Dim f As New TALDEDOR.FLISTKATEGORI() With {.MdiParent = App.Main}
                              f.Show()
                              Return f
                          End Function)
            Assert.Equal({"EDIT", "EXCEL", "KELUAR"}, Ui.Get(Function() Shown(list).Select(Function(i) i.Text).ToArray()))
            Assert.False(Ui.Get(Function() list.brtambah.Enabled))
        Finally
            TestDb.Exec("UPDATE tr_form_akses SET TAMBAH=1, HAPUS=1 WHERE kodepengguna='U00001' AND FORM='KATEGORI'")
            If list IsNot Nothing Then Ui.Run(Sub() list.Dispose())
        End Try
    End Sub

    ' Job: users — FEDITPENGGUNA's division lookup lists msdivisi; the row the user picks is saved as its
    ' kodedivisi (the lookup's ValueMember).
    <Fact>
    Public Sub UserFormSavesTheDivisionPickedInItsLookup()
        App.LoginAsOwner()
        Ui.ClearMessages()
        Dim suffix As String = Guid.NewGuid().ToString("N").Substring(0, 5).ToUpperInvariant()
        Dim divisi As String = "D" & suffix
        TestDb.Exec("INSERT INTO msdivisi (kodedivisi, namadivisi, aktif, dlt) VALUES (@p0, @p1, 'AKTIF', '0')", divisi, "CABANG " & suffix)
        Dim user As String = Nothing
        Dim f As TALDEDOR.FEDITPENGGUNA = Nothing
        Try
            f = Ui.Get(Function()
                           Dim form As New TALDEDOR.FEDITPENGGUNA()
                           form.KODEOTOMATIS()
                           form.Show()
                           Return form
                       End Function)
            Ui.Run(Sub()
                       user = f.TXTKODEPENGGUNA.Text
                       f.TXTNAMAPENGGUNA.Text = "PENGGUNA " & suffix
                       f.TXTPASSWORD.Text = "Rahasia123"
                       f.ComboBox1.SelectedIndex = 0
                       ' The user drops the lookup down and clicks the row of the new division.
                       Dim rows = f.LookUpEdit1.Properties.GetList()
                       Dim index = Enumerable.Range(0, rows.Count).Single(Function(i) CType(rows(i), DataRowView)("namadivisi").ToString() = "CABANG " & suffix)
                       f.LookUpEdit1.ShowPopup()
                       f.LookUpEdit1.PickPopupRow(index)
                   End Sub)
            Assert.Equal(divisi, Ui.Get(Function() f.LookUpEdit1.EditValue))
            Assert.Equal("CABANG " & suffix, Ui.Get(Function() f.LookUpEdit1.Text))
            Ui.Run(Sub() ClickOn(f.BtnSimpanFix1))
            Assert.True(Ui.Get(Function() f.IsDisposed OrElse Not f.Visible), String.Join(" | ", Ui.Messages))
            Assert.Equal(divisi, TestDb.Scalar("SELECT kodedivisi FROM mspengguna WHERE kodepengguna=@p0", user))
            Assert.Equal("PENGGUNA " & suffix, TestDb.Scalar("SELECT namapengguna FROM mspengguna WHERE kodepengguna=@p0", user))
        Finally
            If f IsNot Nothing Then Ui.Run(Sub() f.Dispose())
            If user IsNot Nothing Then TestDb.Exec("DELETE FROM mspengguna WHERE kodepengguna=@p0", user)
        End Try
    End Sub

    ' Job: chart of accounts — picking a heading in FEDITAKUN fires EditValueChanged, whose handler reloads
    ' the sub-heading lookup, whose own EditValueChanged reloads the group lookup.
    <Fact>
    Public Sub PickingAnAccountHeadingReloadsSubHeadingsAndGroups()
        App.LoginAsOwner()
        Dim f As TALDEDOR.FEDITAKUN = Nothing
        Try
            f = Ui.Get(Function()
                           Dim form As New TALDEDOR.FEDITAKUN()
                           form.Show()
                           Return form
                       End Function)
            Assert.Equal("1", Convert.ToString(Ui.Get(Function() f.lookupeditjudul.EditValue)))
            Assert.Equal("11", Convert.ToString(Ui.Get(Function() f.lookupsubjudul.EditValue)))
            ' The user drops the heading lookup down and clicks the KEWAJIBAN row.
            Ui.Run(Sub()
                       f.lookupeditjudul.Focus()
                       f.lookupeditjudul.ShowPopup()
                       Dim rows = f.lookupeditjudul.Properties.GetList()
                       f.lookupeditjudul.PickPopupRow(Enumerable.Range(0, rows.Count).Single(Function(i) CType(rows(i), DataRowView)("namajudul").ToString() = "KEWAJIBAN"))
                   End Sub)
            Assert.Equal("2", Convert.ToString(Ui.Get(Function() f.lookupeditjudul.EditValue)))
            Assert.Equal("21", Convert.ToString(Ui.Get(Function() f.lookupsubjudul.EditValue)))
            Assert.Equal("KEWAJIBAN LANCAR", Ui.Get(Function() f.lookupsubjudul.Text))
            Dim groups = Ui.Get(Function() f.LookGroup.Properties.GetList().Cast(Of DataRowView)().Select(Function(r) r("kodegrup").ToString()).ToArray())
            Assert.Contains("2101", groups)
            Assert.DoesNotContain("1101", groups)
        Finally
            If f IsNot Nothing Then Ui.Run(Sub() f.Dispose())
        End Try
    End Sub

    ' Job: chart of accounts — a heading without sub-headings can be picked; an account under it cannot be
    ' saved, so the form stays open and neither the account nor a history row is written.
    <Fact>
    Public Sub AccountUnderAHeadingWithoutSubHeadingsIsNotSavedAndTheFormStays()
        App.LoginAsOwner()
        Ui.ClearMessages()
        Dim suffix As String = Guid.NewGuid().ToString("N").Substring(0, 5).ToUpperInvariant()
        Dim judul As String = "9" & suffix, akun As String = "9" & suffix & "01"
        TestDb.Exec("INSERT INTO msjudulakun (kodejudul, namajudul, dlt) VALUES (@p0, @p1, '0')", judul, "JUDUL " & suffix)
        Dim f As TALDEDOR.FEDITAKUN = Nothing
        Try
            f = Ui.Get(Function()
                           Dim form As New TALDEDOR.FEDITAKUN()
                           form.Show()
                           Return form
                       End Function)
            Ui.Run(Sub()
                       f.lookupeditjudul.ShowPopup()
                       Dim rows = f.lookupeditjudul.Properties.GetList()
                       f.lookupeditjudul.PickPopupRow(Enumerable.Range(0, rows.Count).Single(Function(i) CType(rows(i), DataRowView)("kodejudul").ToString() = judul))
                   End Sub)
            Assert.Equal(judul, Convert.ToString(Ui.Get(Function() f.lookupeditjudul.EditValue)))
            Ui.Run(Sub()
                       f.txtkdakun.Text = akun
                       f.txtnamaakun.Text = "AKUN " & suffix
                       ClickOn(f.BtnSimpanFix1)
                   End Sub)
            Assert.True(Ui.Get(Function() Not f.IsDisposed AndAlso f.Visible))
            Assert.Equal(0L, CLng(TestDb.Scalar("SELECT COUNT(*) FROM msakun WHERE kodeakun=@p0", akun)))
            Assert.Equal(0L, CLng(TestDb.Scalar("SELECT COUNT(*) FROM xyz WHERE kodetransaksi=@p0", akun)))
        Finally
            If f IsNot Nothing Then Ui.Run(Sub() f.Dispose())
            TestDb.Exec("DELETE FROM msakun WHERE kodeakun=@p0", akun)
            TestDb.Exec("DELETE FROM xyz WHERE kodetransaksi=@p0", akun)
            TestDb.Exec("DELETE FROM msjudulakun WHERE kodejudul=@p0", judul)
        End Try
    End Sub

    ' Job: accounting reports — the filter form's nav bar links choose the report, and the choice sets
    ' which filters apply (NERACA: no period start, no account; BUKU BESAR: both).
    <Fact>
    Public Sub NavBarLinkChoosesTheAccountingReport()
        App.LoginAsOwner()
        Ui.Run(Sub() App.Main.BRLPRAKUNTANSI.PerformClick())
        Dim f = Ui.Get(Function() OpenOf(Of TALDEDOR.FFILTERLAPORANAKUNTANSI)())
        Assert.NotNull(f)
        Try
            Dim clickLink = Sub(caption As String)
                                Ui.Run(Sub()
                                           Dim lbl = AllControls(f.NavBarControl1).OfType(Of LinkLabel)().Single(Function(l) l.Text = caption AndAlso l.Visible)
                                           GetType(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.Instance Or BindingFlags.NonPublic).
                                               Invoke(lbl, {New LinkLabelLinkClickedEventArgs(lbl.Links(0))})
                                       End Sub)
                            End Sub
            clickLink("LAPORAN NERACA")
            Assert.False(Ui.Get(Function() f.DRTANGGAL.Enabled))
            Assert.False(Ui.Get(Function() f.LOOKUPAKUN.Enabled))
            clickLink("BUKU BESAR")
            Assert.True(Ui.Get(Function() f.DRTANGGAL.Enabled))
            Assert.True(Ui.Get(Function() f.LOOKUPAKUN.Enabled))
        Finally
            Ui.Run(Sub() f.Close())
        End Try
    End Sub

    ' Job: LAPORAN PEMBELIAN — with SUPPLIER ticked, its lookup shows the drop-down button at its right edge,
    ' and a click on that button drops the supplier list down.
    <Fact>
    Public Sub FilterLookupShowsItsDropDownButtonAndOpensOnAClickOfIt()
        App.LoginAsOwner()
        Ui.Run(Sub() App.Main.BRLPRPEMBELIAN.PerformClick())
        Dim f = Ui.Get(Function() OpenOf(Of TALDEDOR.FFILTERLAPORANPEMBELIAN)())
        Try
            Ui.Run(Sub()
                       f.CHSUPPLIER.Checked = True
                       Dim pt As New Point(f.LOOKUPSUPPLIER.Width - 8, f.LOOKUPSUPPLIER.Height \ 2)
                       Dim hit As Control = f.LOOKUPSUPPLIER
                       While hit.GetChildAtPoint(pt) IsNot Nothing
                           hit = hit.GetChildAtPoint(pt)
                           pt.Offset(-hit.Left, -hit.Top)
                       End While
                       Using bmp As New Bitmap(hit.Width, hit.Height)
                           hit.DrawToBitmap(bmp, New Rectangle(Point.Empty, hit.Size))
                           Assert.True(Enumerable.Range(0, bmp.Width * bmp.Height).Any(Function(i) bmp.GetPixel(i Mod bmp.Width, i \ bmp.Width).GetBrightness() < 0.5F),
                                       "nothing drawn at the lookup's right edge")
                       End Using
                       ClickOn(hit)
                   End Sub)
            Assert.True(Ui.Get(Function() f.LOOKUPSUPPLIER.IsPopupOpen), "the click on the button did not drop the list down")
        Finally
            Ui.Run(Sub() f.Close())
        End Try
    End Sub

    ' HAK AKSES on a 1366x768 screen: its layout (designed taller than the screen) fits the maximized form, so the
    ' user lookup, SIMPAN and KELUAR lie inside it; KELUAR asks and closes the form.
    <Fact>
    Public Sub AccessRightsLayoutFitsTheFormAndKeepsItsButtonsInReach()
        App.LoginAsOwner()
        Ui.ClearMessages()
        Ui.Run(Sub() App.Main.BRHAKAKSES.PerformClick())
        Dim f = Ui.Get(Function() OpenOf(Of TALDEDOR.FHAKAKSES)())
        Ui.Run(Sub() f.WindowState = FormWindowState.Maximized)
        Ui.Run(Sub()
                   For Each c As Control In {f.LPPENGGUNA, f.SimpleButton2, f.SimpleButton4}
                       Assert.True(f.LayoutControl2.ClientRectangle.Contains(c.Bounds), c.Name & " at " & c.Bounds.ToString())
                       Assert.True(Screen.PrimaryScreen.Bounds.Contains(c.RectangleToScreen(c.ClientRectangle)), c.Name & " off the screen")
                   Next
               End Sub)
        Dim closed = Later(Sub() ClickOn(f.SimpleButton4))
        Assert.True(Ui.WaitUntil(closed))
        Assert.Contains("Yakin keluar dari HAK AKSES ?", Ui.Messages)
        Assert.True(Ui.Get(Function() f.IsDisposed OrElse Not f.Visible))
    End Sub

    ' TUTUP BUKU HARIAN's result memo is drawn at its designer size, many lines high.
    <Fact>
    Public Sub DailyCloseResultMemoShowsItsLines()
        App.LoginAsOwner()
        Dim f = Ui.Get(Function() TALDEDOR.My.MyProject.Forms.TUTUPBUKUHARIAN)
        Ui.Run(Sub() f.Show())
        Try
            Ui.Run(Sub()
                       Dim memo = f.txthasil
                       Assert.True(memo.MaskBox.Height >= memo.Height - 4 AndAlso memo.Height > 5 * memo.Font.Height, memo.MaskBox.Height & " of " & memo.Height)
                   End Sub)
        Finally
            Ui.Run(Sub() f.Close())
        End Try
    End Sub

    ' PIUTANG AWAL (a dialog on the ribbon) with the customer E31 listed; its grid gets a new row.
    Private Shared Function OpeningReceivables() As TALDEDOR.FINPUTPIUTANGAWAL
        TestDb.Exec("DELETE FROM mspelanggan WHERE kodepelanggan='CE31'")
        TestDb.Exec("INSERT INTO mspelanggan (kodepelanggan, namapelanggan, aktif, DLT) VALUES ('CE31', 'TOKO E31', 'AKTIF', '0')")
        Ui.Run(Sub() App.Main.BeginInvoke(New Action(Sub() App.Main.BRPIUTANGAWAL.PerformClick())))
        Dim f As TALDEDOR.FINPUTPIUTANGAWAL = Nothing
        Assert.True(Ui.WaitUntil(Function()
                                     f = OpenOf(Of TALDEDOR.FINPUTPIUTANGAWAL)()
                                     Return f IsNot Nothing
                                 End Function, 30))
        Ui.Run(Sub() f.GridView1.AddNewRow())
        Return f
    End Function

    ' The Pelanggan cell's search lookup on the focused row, its drop-down grid open; the grid of the drop-down.
    Private Shared Function DropDownPelanggan(f As TALDEDOR.FINPUTPIUTANGAWAL, ByRef ed As DevExpress.XtraEditors.SearchLookUpEdit) As DataGridView
        Ui.Run(Sub() f.GridView1.FocusedColumn = f.colPelanggan)
        Dim shown As DevExpress.XtraEditors.SearchLookUpEdit = Nothing
        Assert.True(Ui.WaitUntil(Function()
                                     f.GridView1.ShowEditor()
                                     shown = TryCast(f.GridView1.ActiveEditor, DevExpress.XtraEditors.SearchLookUpEdit)
                                     Return shown IsNot Nothing
                                 End Function, 10))
        ed = shown
        Ui.Run(Sub() shown.ShowPopup())
        Return Ui.Get(Function() CType(shown.Properties.GetPopupGridControl(), DevExpress.XtraGrid.GridControl).DisplayGrid)
    End Function

    ' Job: PIUTANG AWAL — a click on a row of the Pelanggan drop-down's grid picks that customer for the cell.
    <Fact>
    Public Sub ClickOnARowOfTheLookupDropDownPicksIt()
        App.LoginAsOwner()
        Dim f = OpeningReceivables()
        Try
            Dim ed As DevExpress.XtraEditors.SearchLookUpEdit = Nothing
            Dim dgv = DropDownPelanggan(f, ed)
            Ui.Run(Sub()
                       Dim r = ed.Properties.View.LocateByValue("kodepelanggan", "CE31")
                       dgv.CurrentCell = dgv(0, r)
                       GetType(DataGridView).GetMethod("OnCellMouseClick", BindingFlags.Instance Or BindingFlags.NonPublic).
                           Invoke(dgv, {New DataGridViewCellMouseEventArgs(0, r, 5, 5, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))})
                   End Sub)
            Assert.True(Ui.WaitUntil(Function() Not ed.IsPopupOpen, 10), "the drop-down stays open")
            Ui.Run(Sub() f.GridView1.CloseEditor())
            Assert.Equal("CE31", Ui.Get(Function() f.GridView1.GetRowCellValue(0, f.colPelanggan)))
        Finally
            Ui.Run(Sub() f.Close())
        End Try
    End Sub

    ' Job: PIUTANG AWAL — the grid closes the Pelanggan editor while its drop-down is still open; the next editor of
    ' the column drops the same grid down again, and Enter on its row picks the customer.
    <Fact>
    Public Sub LookupDropDownStillWorksAfterAnEditorClosedWithItOpen()
        App.LoginAsOwner()
        Dim f = OpeningReceivables()
        Try
            Dim ed As DevExpress.XtraEditors.SearchLookUpEdit = Nothing
            DropDownPelanggan(f, ed)
            Ui.Run(Sub() f.GridView1.CloseEditor())
            Assert.True(Ui.WaitUntil(Function() ed.IsDisposed, 10))
            Dim dgv = DropDownPelanggan(f, ed)
            Ui.Run(Sub()
                       dgv.CurrentCell = dgv(0, ed.Properties.View.LocateByValue("kodepelanggan", "CE31"))
                       GetType(DataGridView).GetMethod("OnKeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(dgv, {New KeyEventArgs(Keys.Enter)})
                   End Sub)
            Assert.True(Ui.WaitUntil(Function() Not ed.IsPopupOpen, 10), "the drop-down stays open")
            Ui.Run(Sub() f.GridView1.CloseEditor())
            Assert.Equal("CE31", Ui.Get(Function() f.GridView1.GetRowCellValue(0, f.colPelanggan)))
        Finally
            Ui.Run(Sub() f.Close())
        End Try
    End Sub

    Private Shared Iterator Function AllControls(root As Control) As IEnumerable(Of Control)
        For Each c As Control In root.Controls
            Yield c
            For Each d In AllControls(c)
                Yield d
            Next
        Next
    End Function
End Class
