' Edits a purchase invoice (pembelian), keeping its per-row tax detail and totals in line with the
' active PPN rate and method. RefreshPpnConfigFromDb reads the rate and method from msppn into
' tarifPpnAktif, dasarppn and metodeppn, and GetDasarPpnPersen and IsPpnInclusive turn those into
' the rate that RecalculatePajakDetailByCurrentPpn applies to every GridView1 row. The metode PPN
' combo is found or created on demand, and its selection writes back into metodeppn before a full
' recalculation. Load sets up the combo and PPN, fills the lookups, then loads an existing invoice
' when the status is not NEW, and sets hasFormLoaded last. OpenForEdit relies on that flag to
' decide whether it must load the invoice itself.
Imports System.Data.Odbc
Imports MySql.Data.MySqlClient
Imports DevExpress.XtraEditors.Repository

Partial Public Class FPembelianEdit
    Inherits DevExpress.XtraEditors.XtraForm

    Friend WithEvents ViewInfoSupplier As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colPeriode As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colTotalHutang As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents LabelControl7 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl6 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl5 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl4 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtbiayalain As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtpajak As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtpotongan As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtsisa As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtdppembelian As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txttotalakhir As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtsubtotal As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lbljumlahitem As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl8 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl9 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl10 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents btndppembelian As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SIDETAILBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents PenjualanDataSet As PenjualanDataSet
    Friend WithEvents lblnamabarang As DevExpress.XtraEditors.LabelControl
    ''' <summary>
    ''' GetMetodePpnCombo looks the combo up by the control name cbometodeppn through Controls.Find,
    ''' not through this field.
    ''' </summary>
    Friend WithEvents CBOMETODEPPN As DevExpress.XtraEditors.ComboBoxEdit

    ' ================== PUBLIC STATUS ==================
    Public statuspembelian As String

    ' ================== PRIVATE VARIABEL ==================
    Private persenppn As Double
    ''' <summary>
    ''' When true, the combo's SelectedIndexChanged handler returns without touching metodeppn or
    ''' recalculating.
    ''' </summary>
    Private isInternalChange As Boolean
    ''' <summary>
    ''' Also makes the combo handler return early, so selections made while data is being loaded do
    ''' not trigger a recalculation.
    ''' </summary>
    Private loadingData As Boolean

    Private watermarkLabel As Label
    ''' <summary>
    ''' Set once the user confirms closing, so a repeated FormClosing does not ask again.
    ''' </summary>
    Private isCloseConfirmed As Boolean
    ''' <summary>
    ''' Set at the very end of Load; until then OpenForEdit leaves the loading of the invoice to
    ''' Load.
    ''' </summary>
    Private hasFormLoaded As Boolean
    ''' <summary>
    ''' Rate read from msppn; when positive it takes priority over dasarppn in GetDasarPpnPersen.
    ''' </summary>
    Private tarifPpnAktif As Decimal
    ''' <summary>
    ''' Rate and method in force at the last recalculation, compared on each refresh to decide
    ''' whether rows need recomputing.
    ''' </summary>
    Private lastDasarPpn As Decimal
    Private lastMetodePpn As String

    ''' <summary>
    ''' Dipanggil dari form utama (PembelianNew) untuk membuka form
    ''' dalam mode EDIT dan memuat data pembelian yang sudah ada.
    ''' </summary>
    Public Sub OpenForEdit(ByVal kodePi As String)
        ' Set before Show so that, if Show raises Load for the first time, Load takes its non-NEW
        ' branch and loads the code stored in txtkodepo.
        statuspembelian = "EDIT"
        ' Simpan nomor PI ke textbox, dipakai oleh KodeOtomatisPembelian dan LoadPembelianExisting
        txtkodepo.Text = kodePi

        ' Reset koneksi data reader sebelum loading data existing
        ' Pastikan tidak ada konflik DataReader saat form dibuka ulang (mode EDIT)
        Koneksi.ResetGlobalReader()

        ' Pastikan form sudah tampil
        If Not Me.Visible Then Me.Show()

        ' Kalau form sudah load, bisa langsung load data
        If hasFormLoaded AndAlso Not String.IsNullOrWhiteSpace(kodePi) Then
            ' Pastikan lagi koneksi reader aman sebelum eksekusi data load
            Koneksi.ResetGlobalReader()

            ' Reached only after Load has completed; on a form's first Show, Load itself also
            ' calls LoadPembelianExisting with txtkodepo.Text.
            Call LoadPembelianExisting(kodePi)
        End If

        Me.Focus()
    End Sub

    ''' <summary>
    ''' True in design-time licensing mode or when sited in a designer; Load and FormClosing return
    ''' early so no database work or prompts run in the designer.
    ''' </summary>
    Private Function IsInDesigner() As Boolean
        Return ComponentModel.LicenseManager.UsageMode = ComponentModel.LicenseUsageMode.Designtime _
               OrElse (Me.Site IsNot Nothing AndAlso Me.Site.DesignMode)
    End Function

    ''' <summary>
    ''' True only when the effective rate is above zero and the method, normalized against that
    ''' rate, is INCLUSIVE; it reads the metodeppn value, which the combo handler updates before
    ''' recalculating.
    ''' </summary>
    Private Function IsPpnInclusive() As Boolean
        Dim metode As String = Koneksi.NormalizeMetodePpn(Koneksi.metodeppn, GetDasarPpnPersen())
        Return GetDasarPpnPersen() > 0D AndAlso
               metode = "INCLUSIVE"
    End Function

    ''' <summary>
    ''' Prefers tarifPpnAktif when positive, returning 0 if the method normalizes to TANPA PPN;
    ''' otherwise falls back to dasarppn, where negatives or TANPA PPN give 0. For example, a rate
    ''' of 11 with INCLUSIVE returns 11, while a rate of 0 with dasarppn of -5 returns 0.
    ''' </summary>
    Private Function GetDasarPpnPersen() As Decimal
        If tarifPpnAktif > 0D Then
            If Koneksi.NormalizeMetodePpn(Koneksi.metodeppn, tarifPpnAktif) = "TANPA PPN" Then
                Return 0D
            End If
            Return tarifPpnAktif
        End If
        If Koneksi.dasarppn < 0D OrElse Koneksi.NormalizeMetodePpn(Koneksi.metodeppn, Koneksi.dasarppn) = "TANPA PPN" Then Return 0D
        Return Koneksi.dasarppn
    End Function

    ''' <summary>
    ''' Nothing, DBNull and unparsable text all give 0, because TryParse leaves dec at 0 when it
    ''' fails; parsing follows the current culture.
    ''' </summary>
    Private Function ToDec(ByVal value As Object) As Decimal
        If value Is Nothing OrElse IsDBNull(value) Then Return 0D

        Dim dec As Decimal = 0D
        Decimal.TryParse(Convert.ToString(value), dec)
        Return dec
    End Function

    ''' <summary>
    ''' Counts matching columns in information_schema for the current database; any error returns
    ''' False, so a failed check is treated as a missing column. Passing tx makes the query run
    ''' inside the caller's transaction.
    ''' </summary>
    Private Function TableHasColumn(ByVal tableName As String, ByVal columnName As String, Optional ByVal tx As MySqlTransaction = Nothing) As Boolean
        Try
            Using cmd As New MySqlCommand("SELECT COUNT(*) FROM information_schema.columns WHERE table_schema = DATABASE() AND table_name = @tbl AND column_name = @col", sqlConnection, tx)
                cmd.Parameters.AddWithValue("@tbl", tableName)
                cmd.Parameters.AddWithValue("@col", columnName)
                Dim result As Object = cmd.ExecuteScalar()
                If result Is Nothing OrElse IsDBNull(result) Then Return False
                Return Convert.ToInt32(result) > 0
            End Using
        Catch
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Returns the first control named cbometodeppn anywhere in the form tree, or Nothing if that
    ''' control is not a ComboBoxEdit. If none exists, it builds the combo and its label inside
    ''' GroupControl1 at fixed positions, so later calls find that instance.
    ''' </summary>
    Private Function GetMetodePpnCombo() As DevExpress.XtraEditors.ComboBoxEdit
        Dim controls As Control() = Me.Controls.Find("cbometodeppn", True)
        If controls IsNot Nothing AndAlso controls.Length > 0 Then
            Return TryCast(controls(0), DevExpress.XtraEditors.ComboBoxEdit)
        End If

        Dim cmb As New DevExpress.XtraEditors.ComboBoxEdit()
        cmb.Name = "cbometodeppn"
        cmb.Location = New System.Drawing.Point(1316, 109)
        cmb.Size = New System.Drawing.Size(299, 33)
        ' Hiding the text editor makes the combo pick-only, so no free text can be typed in.
        cmb.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        GroupControl1.Controls.Add(cmb)

        Dim label As New System.Windows.Forms.Label()
        label.Name = "LabelMetodePpn"
        label.AutoSize = True
        label.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        label.Location = New System.Drawing.Point(1163, 112)
        label.Text = "Metode PPN"
        GroupControl1.Controls.Add(label)

        Return cmb
    End Function
    ''' <summary>
    ''' Adds the three methods only when the list is empty. The handler is removed before being
    ''' added, so repeated calls from Load and each refresh leave exactly one subscription.
    ''' </summary>
    Private Sub SetupMetodePpnCombo()
        Dim cmb As DevExpress.XtraEditors.ComboBoxEdit = GetMetodePpnCombo()
        If cmb Is Nothing Then Return

        If cmb.Properties.Items.Count = 0 Then
            cmb.Properties.Items.AddRange(New Object() {"TANPA PPN", "INCLUSIVE", "EKSCLUSIVE"})
        End If

        RemoveHandler cmb.SelectedIndexChanged, AddressOf cbometodeppn_SelectedIndexChanged
        AddHandler cmb.SelectedIndexChanged, AddressOf cbometodeppn_SelectedIndexChanged
    End Sub

    ''' <summary>
    ''' Normalizes the value first and appends it to the list when missing, so EditValue always
    ''' matches an item.
    ''' </summary>
    Private Sub SetMetodePpnComboValue(ByVal value As String)
        Dim cmb As DevExpress.XtraEditors.ComboBoxEdit = GetMetodePpnCombo()
        If cmb Is Nothing Then Return

        Dim metodeNormal As String = Koneksi.NormalizeMetodePpn(value, tarifPpnAktif)
        If Not cmb.Properties.Items.Contains(metodeNormal) Then
            cmb.Properties.Items.Add(metodeNormal)
        End If
        cmb.EditValue = metodeNormal
    End Sub

    ''' <summary>
    ''' Uses the combo's text when it is non-blank, otherwise the metodeppn value; both are
    ''' normalized against tarifPpnAktif.
    ''' </summary>
    Private Function GetMetodePpnFromCombo() As String
        Dim cmb As DevExpress.XtraEditors.ComboBoxEdit = GetMetodePpnCombo()
        If cmb IsNot Nothing AndAlso cmb.EditValue IsNot Nothing AndAlso Convert.ToString(cmb.EditValue).Trim() <> "" Then
            Return Koneksi.NormalizeMetodePpn(Convert.ToString(cmb.EditValue), tarifPpnAktif)
        End If
        Return Koneksi.NormalizeMetodePpn(Koneksi.metodeppn, tarifPpnAktif)
    End Function

    ''' <summary>
    ''' Creates msppn if needed, then reads the row with id 1, or the newest row by tanggalcreated
    ''' when there is no id column. Errors are swallowed and leave the previous values, and no row
    ''' also leaves them unchanged. The connection is closed in Finally either way.
    ''' </summary>
    Private Sub RefreshPpnConfigFromDb()
        Try
            bukaDB()

            ' A table created here always has an id column, so the tanggalcreated branch only
            ' applies to an existing table without one.
            Using ensureTable As New MySql.Data.MySqlClient.MySqlCommand("CREATE TABLE IF NOT EXISTS msppn (id int(11) NOT NULL, ppn decimal(18,2) NULL DEFAULT 0, metodeppn varchar(20) NULL DEFAULT 'INCLUSIVE', PRIMARY KEY (id)) ENGINE=InnoDB", sqlConnection)
                ensureTable.ExecuteNonQuery()
            End Using

            Dim hasIdColumn As Boolean = False
            Using cmdCheck As New MySql.Data.MySqlClient.MySqlCommand("SELECT COUNT(*) FROM information_schema.columns WHERE table_schema = DATABASE() AND table_name='msppn' AND column_name='id'", sqlConnection)
                hasIdColumn = Convert.ToInt32(cmdCheck.ExecuteScalar()) > 0
            End Using

            Dim query As String
            If hasIdColumn Then
                query = "SELECT IFNULL(ppn,0) AS ppn, IFNULL(metodeppn,'INCLUSIVE') AS metodeppn FROM msppn WHERE id=1 LIMIT 1"
            Else
                query = "SELECT IFNULL(ppn,0) AS ppn, IFNULL(metodeppn,'INCLUSIVE') AS metodeppn FROM msppn ORDER BY tanggalcreated DESC LIMIT 1"
            End If

            Using cmd As New MySql.Data.MySqlClient.MySqlCommand(query, sqlConnection)
                Using reader As MySql.Data.MySqlClient.MySqlDataReader = cmd.ExecuteReader()
                    If reader.Read() Then
                        tarifPpnAktif = If(IsDBNull(reader("ppn")), 0D, CDec(reader("ppn")))
                        dasarppn = tarifPpnAktif
                        ' The IFNULL in the query already replaces a null method with INCLUSIVE
                        ' before the DBNull check sees it.
                        metodeppn = Koneksi.NormalizeMetodePpn(If(IsDBNull(reader("metodeppn")), "TANPA PPN", CStr(reader("metodeppn"))), tarifPpnAktif)
                    End If
                End Using
            End Using
        Catch
        Finally
            Try
                TutupDB()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Rows marked PPN "N", or any row when the rate is 0, get 0. Inclusive extracts the tax from
    ''' the gross amount: at rate 11, a total of 111000 gives 11/111*111000 = 11000. Exclusive adds
    ''' it on top: 11/100*100000 = 11000. KalkulasiTotal runs after every row is updated.
    ''' </summary>
    Private Sub RecalculatePajakDetailByCurrentPpn()
        Dim dasarPpn As Decimal = GetDasarPpnPersen()
        For rowIndex As Integer = 0 To GridView1.DataRowCount - 1
            Dim statusPajak As String = Convert.ToString(GridView1.GetRowCellValue(rowIndex, "PPN"))
            Dim hargaTotal As Decimal = CDec(GetCellDouble(GridView1, rowIndex, "HargaTotal"))
            Dim pajakDetail As Decimal = 0D

            If statusPajak <> "N" AndAlso dasarPpn > 0D Then
                If IsPpnInclusive() Then
                    pajakDetail = (dasarPpn / (dasarPpn + 100D)) * hargaTotal
                Else
                    pajakDetail = (dasarPpn / 100D) * hargaTotal
                End If
            End If

            GridView1.SetRowCellValue(rowIndex, CLPajakDetail, pajakDetail)
        Next
        KalkulasiTotal()
    End Sub

    ''' <summary>
    ''' Takes a snapshot of the old rate and method, reloads them and syncs the combo, then
    ''' recalculates if forced, if the reload changed them, or if they differ from the last
    ''' recalculated pair. lastMetodePpn starts as Nothing, so a non-null method forces a
    ''' recalculation on the first call.
    ''' </summary>
    Private Sub RefreshPpnAndRecalculateIfChanged(Optional ByVal forceRecalculate As Boolean = False)
        Dim oldDasar As Decimal = tarifPpnAktif
        ' Null is compared as an empty string, so a missing method still counts as a change once
        ' one is loaded.
        Dim oldMetode As String = If(metodeppn, "")

        RefreshPpnConfigFromDb()
        SetupMetodePpnCombo()
        SetMetodePpnComboValue(metodeppn)

        Dim ppnChanged As Boolean = (oldDasar <> tarifPpnAktif) OrElse (Not String.Equals(oldMetode, metodeppn, StringComparison.OrdinalIgnoreCase))
        If forceRecalculate OrElse ppnChanged OrElse lastDasarPpn <> tarifPpnAktif OrElse Not String.Equals(lastMetodePpn, metodeppn, StringComparison.OrdinalIgnoreCase) Then
            lastDasarPpn = tarifPpnAktif
            lastMetodePpn = metodeppn
            RecalculatePajakDetailByCurrentPpn()
        End If
    End Sub
    ''' <summary>
    ''' Adds metodeppn, then persenppn after it; this order matters because persenppn is positioned
    ''' AFTER metodeppn. In MySQL an ALTER TABLE commits implicitly, so rolling back tx does not
    ''' undo these columns.
    ''' </summary>
    Private Sub EnsurePembelianPpnColumns(Optional ByVal tx As MySqlTransaction = Nothing)
        If Not TableHasColumn("trpiheader", "metodeppn", tx) Then
            Using cmd As New MySqlCommand("ALTER TABLE trpiheader ADD COLUMN metodeppn VARCHAR(20) NULL AFTER kodeakunpajak", sqlConnection, tx)
                cmd.ExecuteNonQuery()
            End Using
        End If
        If Not TableHasColumn("trpiheader", "persenppn", tx) Then
            Using cmd As New MySqlCommand("ALTER TABLE trpiheader ADD COLUMN persenppn DECIMAL(18,2) NULL DEFAULT 0 AFTER metodeppn", sqlConnection, tx)
                cmd.ExecuteNonQuery()
            End Using
        End If
    End Sub


    ''' <summary>
    ''' Stores the chosen method, aligns dasarppn with tarifPpnAktif, and recomputes every row.
    ''' </summary>
    Private Sub cbometodeppn_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        If loadingData OrElse isInternalChange Then Return
        metodeppn = GetMetodePpnFromCombo()
        dasarppn = tarifPpnAktif
        RecalculatePajakDetailByCurrentPpn()
    End Sub

    ''' <summary>
    ''' Saat form di-load:
    ''' - Ambil PPN terakhir
    ''' - Kalau mode NEW, buat nomor PI baru.
    ''' </summary>
    Private Sub FPembelianEdit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If IsInDesigner() Then Return

        SetupMetodePpnCombo()
        ' Not forced here, so rows recalculate only when the rate or method differs from the last
        ' recalculated pair.
        RefreshPpnAndRecalculateIfChanged(False)

        If statuspembelian = "NEW" Then
            KodeOtomatisPembelian()
        End If
        ' Detaches and disposes the watermark label, ignoring errors, and clears the field so this
        ' runs only once.
        If watermarkLabel IsNot Nothing Then
            Try
                If watermarkLabel.Parent IsNot Nothing Then
                    watermarkLabel.Parent.Controls.Remove(watermarkLabel)
                End If
                watermarkLabel.Dispose()
            Catch
            End Try
            watermarkLabel = Nothing
        End If

        ' The lookups are filled before an existing invoice loads, so its rows can bind to them.
        IsiSupplier()
        LoadInfoSupplierHutang()
        PilihBarang()
        PilihanSatuan()
        PilihanLokasi()

        InitHeaderNumericEditors()
        AturPosisiKolomQty()

        ' For non-NEW status with a code present, this is where an invoice opened through
        ' OpenForEdit is loaded on first display.
        If statuspembelian <> "NEW" AndAlso Not String.IsNullOrEmpty(txtkodepo.Text) Then
            LoadPembelianExisting(txtkodepo.Text)
        End If

        ' Set last, so OpenForEdit loads directly only once the lookups and editors are ready.
        hasFormLoaded = True
    End Sub
    ''' <summary>
    ''' Any grid row, original number, note, or non-zero other cost or discount counts as input.
    ''' Empty or unparsable numbers do not count, and rows loaded in EDIT mode also count.
    ''' </summary>
    Private Function HasUnsavedInput() As Boolean
        If GridView1 IsNot Nothing AndAlso GridView1.DataRowCount > 0 Then
            Return True
        End If

        If Not String.IsNullOrWhiteSpace(txtnoasli.Text) Then
            Return True
        End If

        If Not String.IsNullOrWhiteSpace(txtketerangan.Text) Then
            Return True
        End If

        Dim bd As Decimal
        If Decimal.TryParse(Convert.ToString(txtbiayalain.EditValue), bd) AndAlso bd <> 0D Then
            Return True
        End If

        Dim potv As Decimal
        If Decimal.TryParse(Convert.ToString(txtpotongan.EditValue), potv) AndAlso potv <> 0D Then
            Return True
        End If

        Return False
    End Function

    Private Sub FPembelianEdit_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If IsInDesigner() Then Return
        ' Once the user has confirmed, later closing attempts pass without asking again.
        If isCloseConfirmed Then Exit Sub
        If HasUnsavedInput() Then
            Dim result As DialogResult = PopupHelper.Show("Data pembelian belum disimpan. Yakin ingin menutup form?", "Konfirmasi", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            ' Any answer other than Yes cancels the close and leaves isCloseConfirmed false.
            If result <> DialogResult.Yes Then
                e.Cancel = True
                Exit Sub
            End If
            isCloseConfirmed = True
        End If
    End Sub

    ''' <summary>
    ''' Puts barcode, name, qty and unit in the first four visible positions. EndUpdate sits in
    ''' Finally so the grid is not left locked if an assignment throws.
    ''' </summary>
    Private Sub AturPosisiKolomQty()
        Try
            GridView1.BeginUpdate()

            If CLBarcode IsNot Nothing Then CLBarcode.VisibleIndex = 0
            If CLNamaBarang IsNot Nothing Then CLNamaBarang.VisibleIndex = 1
            If CLQty IsNot Nothing Then CLQty.VisibleIndex = 2
            If CLSatuan IsNot Nothing Then CLSatuan.VisibleIndex = 3
        Catch
        Finally
            Try
                GridView1.EndUpdate()
            Catch
            End Try
        End Try
    End Sub

End Class
