Imports System.ComponentModel
Imports System.Data.DataTableExtensions
Imports System.Drawing.Printing
Imports DevExpress.Data.Browsing.Design
Imports DevExpress.Data.PLinq
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.ButtonPanel
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraEditors.ViewInfo
Imports DevExpress.XtraSpreadsheet.Layout
Imports DevExpress.XtraSpreadsheet.Model
Imports DevExpress.XtraSplashScreen
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports DevExpress.XtraReports.Design
Imports MySql.Data.MySqlClient

Partial Public Class FPenjualanEdit
    Inherits DevExpress.XtraEditors.XtraForm

    Private Class SavePenjualanDetailItem
        Public Property KodeBarang As String
        Public Property Qty As Decimal
        Public Property Satuan As String
        Public Property HargaSatuan As Decimal
        Public Property Disk1 As Decimal
        Public Property Disk2 As Decimal
        Public Property Disk3 As Decimal
        Public Property Potongan As Decimal
        Public Property HargaTotal As Decimal
        Public Property PpnFlag As String
        Public Property PajakDetail As Decimal
        Public Property AkunJual As String
        Public Property AkunHpp As String
        Public Property AkunPersediaan As String
        Public Property Konversi As Decimal
        Public Property Lokasi As String
        Public Property ItemId As String
        Public Property Urutan As Integer
    End Class

    Private Class SavePenjualanRequest
        Public Property KodeSi As String
        Public Property KodePelanggan As Object
        Public Property KodeSales As String
        Public Property KodeSo As String
        Public Property TanggalFaktur As Date
        Public Property TanggalJatuhTempo As Date
        Public Property BiayaLain As Decimal
        Public Property Keterangan As String
        Public Property KodeAkunPajak As String
        Public Property MetodePpn As String
        Public Property PersenPpn As Decimal
        Public Property KodeAkunBiaya As String
        Public Property KodeAkunTotal As String
        Public Property KodeDivisi As String
        Public Property KodeRute As String
        Public Property KodeAkunPotongan As String
        Public Property DetailItems As List(Of SavePenjualanDetailItem)
        Public Property DetailCount As Integer
        Public Property PreparationElapsedMs As Long
    End Class

    Private Class SavePenjualanResult
        Public Property DocumentExists As Boolean
        Public Property KodeSi As String
        Public Property LatencySummary As String
    End Class

    Private Class SaveProgressInfo
        Public Property Caption As String
        Public Property Description As String
    End Class


    Public statuspembelian As String
    Private isCloseConfirmed As Boolean
    Private currentKodeRute As String
    Public kodeso As String
    Private kodeakunbiaya As String
    Private kodeakunppn As String
    Private kodeakuntotal As String
    Private kodeakunpotongan As String

    ''' <summary>
    ''' Puts the form back into NEW mode with a fresh code, the BEBAS route, the default sales
    ''' person, zero totals and an empty grid.
    ''' </summary>
    Private Sub ResetFormAfterSave()
        statuspembelian = "NEW"
        KodeOtomatisPenjualan()
        currentKodeRute = "BEBAS"
        LoadDefaultSales()
        txtketerangan.EditValue = ""
        txtbiayalain.EditValue = 0D
        txtpotongan.EditValue = 0D

        txtdppembelian.EditValue = 0D
        txtsubtotal.EditValue = 0D
        txtpajak.EditValue = 0D
        txttotalakhir.EditValue = 0D
        txtsisa.EditValue = 0D
        lbljumlahitem.Text = "Jumlah Item : 0"

        ' The first customer is only selected when a data source is bound and its first value can
        ' be found again by KodePelanggan, so an empty or unbound list is left alone.
        If lookupsupplier.Properties.DataSource IsNot Nothing AndAlso
           lookupsupplier.Properties.GetDataSourceRowIndex("KodePelanggan", lookupsupplier.Properties.GetDataSourceValue(lookupsupplier.Properties.ValueMember, 0)) >= 0 Then
            lookupsupplier.ItemIndex = 0
        End If

        ' BeginUpdate holds redraws until all rows are gone, and the Finally makes sure EndUpdate
        ' still runs if a delete throws.
        GridView1.BeginUpdate()
        Try
            ' Rows are deleted from the last index down, so removing one row never shifts the
            ' index of a row still to be deleted.
            For rowIndex As Integer = GridView1.RowCount - 1 To 0 Step -1
                GridView1.DeleteRow(rowIndex)
            Next
        Finally
            GridView1.EndUpdate()
        End Try
    End Sub

    ''' <summary>
    ''' Loads the four sales posting accounts from mssetupakun. An account with no row keeps
    ''' whatever value it had before, and an error is only shown in a popup, not rethrown.
    ''' </summary>
    Public Sub isiakunheader()
        Try
            Call bukaDB()
            Using cmd As New MySqlCommand("select deskripsi, kodeakun from mssetupakun where form = 'PENJUALAN' and deskripsi in ('KODE AKUN BIAYA','KODE AKUN PPN','KODE AKUN POTONGAN','KODE AKUN BAYAR')", sqlConnection)
                Using dr As MySqlDataReader = cmd.ExecuteReader
                    While dr.Read
                        ' Descriptions are trimmed and upper-cased before matching, so padding or
                        ' letter case in the setup table does not stop a match. If one description
                        ' appears twice, the last row read wins.
                        Select Case Convert.ToString(dr("deskripsi")).Trim.ToUpperInvariant
                            Case "KODE AKUN BIAYA"
                                kodeakunbiaya = Convert.ToString(dr("kodeakun"))
                            Case "KODE AKUN PPN"
                                kodeakunppn = Convert.ToString(dr("kodeakun"))
                            Case "KODE AKUN POTONGAN"
                                kodeakunpotongan = Convert.ToString(dr("kodeakun"))
                            Case "KODE AKUN BAYAR"
                                ' The BAYAR account is kept as the total account.
                                kodeakuntotal = Convert.ToString(dr("kodeakun"))
                        End Select
                    End While
                End Using
            End Using
        Catch ex As Exception
            PopupHelper.Show(ex.Message)
        Finally
            ' Closing gets its own Try so that a failure here cannot hide the error already shown
            ' or escape from this method.
            Try
                Call TutupDB()
            Catch
            End Try
        End Try
    End Sub
    Private Sub SimpleButton2_Click(sender As Object, e As EventArgs) Handles SimpleButton2.Click
        ' Opens the journal for the invoice code in txtkodepo, looked up in trsiheader by kodesi.
        Call ShowJurnalTransaksiForm(Me, txtkodepo.Text, "trsiheader", "kodesi")
    End Sub

    Private Sub SimpleButton4_Click(sender As Object, e As EventArgs) Handles SimpleButton4.Click
        If MsgBox("Yakin Ingin Keluar Dari Pembelian?", vbYesNo, "Exit") = vbYes Then
            isCloseConfirmed = True   ' set flag dulu
            Me.Close()                ' baru tutup, FormClosing akan langsung jalan
        End If
    End Sub

    Public Sub kodeotomatis()
        KodeOtomatisPenjualan()
    End Sub

    Public Sub data_record()
        ' A blank code loads nothing and leaves the form as it is.
        If Not String.IsNullOrWhiteSpace(txtkodepo.Text) Then
            LoadPenjualanExisting(txtkodepo.Text)
        End If
    End Sub

    Public Sub data_record_SO()
        ' Nothing is loaded unless kodeso has been set to a non-blank code before this call.
        If Not String.IsNullOrWhiteSpace(kodeso) Then
            LoadOrderPenjualanForPenjualan(kodeso)
        End If
    End Sub

End Class
