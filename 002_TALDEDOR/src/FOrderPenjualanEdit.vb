' Manages the editing form for a sales order. It keeps the tax settings held in Koneksi (rate
' dasarppn and method metodeppn) in step with the msppn table, and recomputes each grid row's tax
' with those settings before KalkulasiTotal runs. On load, the settings are refreshed first. Then
' a new order gets its code, the lookups and editors are filled, and an existing order is loaded
' by txtkodepo. Closing asks for confirmation only while HasUnsavedInput finds something entered,
' and a flag stops the question from being asked twice.
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports MySql.Data.MySqlClient
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid

Partial Public Class FOrderPenjualanEdit
    Inherits DevExpress.XtraEditors.XtraForm

    Friend WithEvents ViewInfoSupplier As Global.DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colPeriode As Global.DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colTotalHutang As Global.DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents LabelControl7 As Global.DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl6 As Global.DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl5 As Global.DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl4 As Global.DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtbiayalain As Global.DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtpajak As Global.DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtpotongan As Global.DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtsisa As Global.DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtdppembelian As Global.DevExpress.XtraEditors.TextEdit
    Friend WithEvents txttotalakhir As Global.DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtsubtotal As Global.DevExpress.XtraEditors.TextEdit
    Friend WithEvents lbljumlahitem As Global.DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl8 As Global.DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl9 As Global.DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl10 As Global.DevExpress.XtraEditors.LabelControl
    Friend WithEvents btndppembelian As Global.DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SIDETAILBindingSource As BindingSource
    Friend WithEvents PenjualanDataSet As PenjualanDataSet
    Friend WithEvents lblnamabarang As Global.DevExpress.XtraEditors.LabelControl
    Friend WithEvents Label2 As Label
    Friend WithEvents LPSalesman As Global.DevExpress.XtraEditors.LookUpEdit

    ''' <summary>
    ''' Set by the caller before the form loads; Load uses statusorderpenjualan and falls back to
    ''' statuspembelian when it is blank, and the value "NEW" selects new-order mode.
    ''' </summary>
    Public statusorderpenjualan As String
    Public statuspembelian As String
    Private watermarkLabel As System.Windows.Forms.Label
    Private isCloseConfirmed As Boolean
    Private currentKodeSales As String
    ''' <summary>
    ''' lastDasarPpn and lastMetodePpn hold the settings last applied to the grid rows, so a later
    ''' refresh can tell whether rows need recomputing even if the globals changed elsewhere.
    ''' </summary>
    Private lastDasarPpn As Decimal
    Private lastMetodePpn As String

    ''' <summary>
    ''' Inclusive pricing needs both a positive rate and a normalized method of "INCLUSIVE"; a zero
    ''' rate counts as exclusive whatever the method.
    ''' </summary>
    Private Function IsPpnInclusive() As Boolean
        Dim metode As String = Koneksi.NormalizeMetodePpn(Koneksi.metodeppn, Koneksi.dasarppn)
        Return Koneksi.dasarppn > 0D AndAlso metode = "INCLUSIVE"
    End Function

    ''' <summary>
    ''' A negative rate or the "TANPA PPN" method both give 0, which turns off row tax in
    ''' RecalculatePajakDetailByCurrentPpn.
    ''' </summary>
    Private Function GetDasarPpnPersen() As Decimal
        If Koneksi.dasarppn < 0D Then Return 0D
        If Koneksi.NormalizeMetodePpn(Koneksi.metodeppn, Koneksi.dasarppn) = "TANPA PPN" Then Return 0D
        Return Koneksi.dasarppn
    End Function

    Private Sub RefreshPpnConfigFromDb()
        Try
            Koneksi.bukaDB()
            ' Creating the table when it is absent lets the queries below run on a fresh database;
            ' an empty table yields no row, so the globals keep their earlier values.
            Using cekTabel As New MySqlCommand("CREATE TABLE IF NOT EXISTS msppn (id int(11) NOT NULL, ppn decimal(18,2) NULL DEFAULT 0, metodeppn varchar(20) NULL DEFAULT 'INCLUSIVE', PRIMARY KEY (id)) ENGINE=InnoDB", Koneksi.sqlConnection)
                cekTabel.ExecuteNonQuery()
            End Using

            ' The query depends on the schema: with an id column, row id=1 holds the settings;
            ' without one, the newest row by tanggalcreated is used.
            Dim hasIdColumn As Boolean = False
            Using cekKolom As New MySqlCommand("SELECT COUNT(*) FROM information_schema.columns WHERE table_schema = DATABASE() AND table_name='msppn' AND column_name='id'", Koneksi.sqlConnection)
                hasIdColumn = Convert.ToInt32(cekKolom.ExecuteScalar()) > 0
            End Using

            Dim sqlLoad As String
            If hasIdColumn Then
                sqlLoad = "SELECT IFNULL(ppn,0) AS ppn, IFNULL(metodeppn,'INCLUSIVE') AS metodeppn FROM msppn WHERE id=1 LIMIT 1"
            Else
                sqlLoad = "SELECT IFNULL(ppn,0) AS ppn, IFNULL(metodeppn,'INCLUSIVE') AS metodeppn FROM msppn ORDER BY tanggalcreated DESC LIMIT 1"
            End If

            Using cmd As New MySqlCommand(sqlLoad, Koneksi.sqlConnection)
                Using reader As MySqlDataReader = cmd.ExecuteReader()
                    If reader.Read() Then
                        Koneksi.dasarppn = If(IsDBNull(reader("ppn")), 0D, CDec(reader("ppn")))
                        Koneksi.metodeppn = Koneksi.NormalizeMetodePpn(If(IsDBNull(reader("metodeppn")), "TANPA PPN", CStr(reader("metodeppn"))), Koneksi.dasarppn)
                        ' Forcing the rate to 0 under "TANPA PPN" keeps a leftover rate from being
                        ' compared or applied later.
                        If Koneksi.metodeppn = "TANPA PPN" Then Koneksi.dasarppn = 0D
                    End If
                End Using
            End Using
        Catch
            ' jika gagal membaca, pakai nilai global yang sudah ada
        Finally
            ' Runs on success and failure alike, and a failure to close is ignored so the caller
            ' always continues.
            Try : Koneksi.TutupDB() : Catch : End Try
        End Try
    End Sub

    ''' <summary>
    ''' Per row, the rate r and line total T give the tax. Inclusive: r/(r+100)*T, so r=11 and
    ''' T=111000 give 11000. Exclusive: r/100*T, so r=11 and T=100000 give 11000.
    ''' </summary>
    Private Sub RecalculatePajakDetailByCurrentPpn()
        Dim dasarPpnPersen = GetDasarPpnPersen()

        For i As Integer = 0 To GridView1.DataRowCount - 1
            ' Only the flag "N" exempts a row; an empty or null cell converts to "" and is taxed.
            Dim ppnFlag = Convert.ToString(GridView1.GetRowCellValue(i, "PPN"))
            Dim subtotalRow = CDec(GetCellDouble(GridView1, i, "HargaTotal"))
            Dim pajakRow As Decimal = 0D

            If ppnFlag <> "N" AndAlso dasarPpnPersen > 0D Then
                If IsPpnInclusive() Then
                    pajakRow = (dasarPpnPersen / (dasarPpnPersen + 100D)) * subtotalRow
                Else
                    pajakRow = (dasarPpnPersen / 100D) * subtotalRow
                End If
            End If

            GridView1.SetRowCellValue(i, CLPajakDetail, pajakRow)
        Next

        ' Totals are recomputed even when the grid has no rows.
        KalkulasiTotal()
    End Sub

    ''' <summary>
    ''' Recomputes only when the reload changed the globals, when they differ from the values last
    ''' applied, or when forced. On the first call lastMetodePpn is Nothing, so any non-null method
    ''' triggers a recompute.
    ''' </summary>
    Private Sub RefreshPpnAndRecalculateIfChanged(Optional forceRecalculate As Boolean = False)
        Dim oldDp = Koneksi.dasarppn
        Dim oldMetode = If(Koneksi.metodeppn, "")

        RefreshPpnConfigFromDb()

        Dim isChanged = (oldDp <> Koneksi.dasarppn) OrElse (Not String.Equals(oldMetode, Koneksi.metodeppn, StringComparison.OrdinalIgnoreCase))
        If forceRecalculate OrElse isChanged OrElse lastDasarPpn <> Koneksi.dasarppn OrElse Not String.Equals(lastMetodePpn, Koneksi.metodeppn, StringComparison.OrdinalIgnoreCase) Then
            lastDasarPpn = Koneksi.dasarppn
            lastMetodePpn = Koneksi.metodeppn
            RecalculatePajakDetailByCurrentPpn()
        End If
    End Sub

    Private Function IsInDesigner() As Boolean
        ' Checks both the license usage mode and the site, so the database work in Load and the
        ' close prompt are skipped inside the form designer.
        Return LicenseManager.UsageMode = LicenseUsageMode.Designtime OrElse (Site IsNot Nothing AndAlso Site.DesignMode)
    End Function

    Private Sub FOrderPenjualanEdit_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If IsInDesigner() Then Return
        ' Tax settings are loaded before the existing order, so its rows are priced with current
        ' settings by whatever later recalculation the loading code performs.
        RefreshPpnAndRecalculateIfChanged()

        Dim statusOrder As String = If(String.IsNullOrWhiteSpace(statusorderpenjualan), statuspembelian, statusorderpenjualan)
        If statusOrder = "NEW" Then KodeOtomatisOrderPenjualan()
        ' Hapus watermark label jika ada
        If watermarkLabel IsNot Nothing Then
            Try
                ' The label is detached from its parent before disposal, and any error is
                ' swallowed because removing it is only cosmetic.
                If watermarkLabel.Parent IsNot Nothing Then watermarkLabel.Parent.Controls.Remove(watermarkLabel)
                watermarkLabel.Dispose()
            Catch
            End Try
            watermarkLabel = Nothing
        End If
        IsiPelanggan()
        LoadDefaultSales()
        LoadRuteByPelanggan()
        PilihBarang()
        PilihanSatuan()
        PilihanLokasi()
        InitHeaderNumericEditors()
        AturPosisiKolomQty()

        ' Muat data order existing berdasarkan txtkodepo
        If statusOrder <> "NEW" AndAlso Not String.IsNullOrEmpty(txtkodepo.Text) Then
            LoadOrderPenjualanExisting(txtkodepo.Text)
        End If
        LoadInfoPelangganPiutang()
    End Sub

    ''' <summary>
    ''' Clearing the lookup leaves currentKodeSales at its previous value, since only non-null
    ''' values are copied.
    ''' </summary>
    Private Sub LPSalesman_EditValueChanged(sender As Object, e As EventArgs) Handles LPSalesman.EditValueChanged
        If LPSalesman.EditValue IsNot Nothing Then
            currentKodeSales = LPSalesman.EditValue.ToString()
        End If
    End Sub

    ''' <summary>
    ''' Any grid row, original number, note, or a nonzero other-cost or discount counts as unsaved
    ''' input. A value that fails Decimal parsing is treated as empty.
    ''' </summary>
    Private Function HasUnsavedInput() As Boolean
        If GridView1 IsNot Nothing AndAlso GridView1.DataRowCount > 0 Then Return True
        If Not String.IsNullOrWhiteSpace(txtnoasli.Text) Then Return True
        If Not String.IsNullOrWhiteSpace(txtketerangan.Text) Then Return True

        Dim biayaLain As Decimal = 0D
        If Decimal.TryParse(Convert.ToString(txtbiayalain.EditValue), biayaLain) AndAlso biayaLain <> 0D Then Return True

        Dim potongan As Decimal = 0D
        If Decimal.TryParse(Convert.ToString(txtpotongan.EditValue), potongan) AndAlso potongan <> 0D Then Return True

        Return False
    End Function

    Private Sub FOrderPenjualanEdit_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' isCloseConfirmed stops a second prompt once the user has agreed to close.
        If IsInDesigner() OrElse isCloseConfirmed OrElse Not HasUnsavedInput() Then Exit Sub

        Dim tutup = TALDEDOR.PopupHelper.Show("Data order penjualan belum disimpan. Yakin ingin menutup form?", "Konfirmasi", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If tutup <> DialogResult.Yes Then
            ' Setting Cancel keeps the form open and leaves the flag false, so the next close
            ' attempt asks again.
            e.Cancel = True
            Exit Sub
        End If
        isCloseConfirmed = True
    End Sub

    Private Sub AturPosisiKolomQty()
        Try
            ' Batching between BeginUpdate and EndUpdate repaints once. A null column is skipped,
            ' and errors are swallowed so the grid is always released in Finally.
            GridView1.BeginUpdate()
            If CLBarcode IsNot Nothing Then CLBarcode.VisibleIndex = 0
            If CLNamaBarang IsNot Nothing Then CLNamaBarang.VisibleIndex = 1
            If CLQty IsNot Nothing Then CLQty.VisibleIndex = 2
            If CLSatuan IsNot Nothing Then CLSatuan.VisibleIndex = 3
        Catch
        Finally
            Try : GridView1.EndUpdate() : Catch : End Try
        End Try
    End Sub

    ''' <summary>
    ''' Runs on the existing connection without opening it and joins tx when one is given. A closed
    ''' connection, a query error or a null result all give False instead of an error.
    ''' </summary>
    Private Function TableHasColumn(tableName As String, columnName As String, Optional tx As MySqlTransaction = Nothing) As Boolean
        Try
            Using cmd As New MySqlCommand("SELECT COUNT(*) FROM information_schema.columns WHERE table_schema = DATABASE() AND table_name = @tbl AND column_name = @col", Koneksi.sqlConnection, tx)
                cmd.Parameters.AddWithValue("@tbl", tableName)
                cmd.Parameters.AddWithValue("@col", columnName)
                Dim result = cmd.ExecuteScalar()
                If result Is Nothing OrElse IsDBNull(result) Then Return False
                Return Convert.ToInt32(result) > 0
            End Using
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' "n0" shows thousands separators with no decimals; it changes only the display, and the edit
    ''' values keep any fractional part.
    ''' </summary>
    Private Sub InitHeaderNumericEditors()
        txtsubtotal.Properties.DisplayFormat.FormatType = FormatType.Numeric
        txtsubtotal.Properties.DisplayFormat.FormatString = "n0"
        txttotalakhir.Properties.DisplayFormat.FormatType = FormatType.Numeric
        txttotalakhir.Properties.DisplayFormat.FormatString = "n0"
        txtdppembelian.Properties.DisplayFormat.FormatType = FormatType.Numeric
        txtdppembelian.Properties.DisplayFormat.FormatString = "n0"
        txtsisa.Properties.DisplayFormat.FormatType = FormatType.Numeric
        txtsisa.Properties.DisplayFormat.FormatString = "n0"
        txtpajak.Properties.DisplayFormat.FormatType = FormatType.Numeric
        txtpajak.Properties.DisplayFormat.FormatString = "n0"
        txtbiayalain.Properties.DisplayFormat.FormatType = FormatType.Numeric
        txtbiayalain.Properties.DisplayFormat.FormatString = "n0"
        txtpotongan.Properties.DisplayFormat.FormatType = FormatType.Numeric
        txtpotongan.Properties.DisplayFormat.FormatString = "n0"
    End Sub
End Class
