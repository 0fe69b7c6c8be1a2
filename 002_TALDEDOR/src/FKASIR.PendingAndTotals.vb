' Loads a sales order's detail rows into the cashier cart list, asks for confirmation before the
' form closes with items in the cart, and keeps the entry and cart totals current. DataRecord
' fills ListView1 from the detail view and then calls HitungSubtotalKasir, which sets totalbayar,
' the change and the cart badge, and can refresh the receipt. Editing the price reformats it and
' recomputes the line total. The isCloseConfirmed flag lets FormClosing skip its prompt.
Partial Friend Class FKASIR
    Inherits DevExpress.XtraEditors.XtraForm

    Public Sub DataRecord(Optional kodeSoParam As String = "")
        Try
            Call BukaDB()
            Dim targetKodeSo As String = kodeSoParam
            If String.IsNullOrWhiteSpace(targetKodeSo) Then
                ' With no argument, falls back to the form's kodeso field.
                targetKodeSo = Convert.ToString(kodeso)
            End If
            targetKodeSo = (If(targetKodeSo, String.Empty)).Trim()
            ' Exiting here still runs Finally to close the connection, but it skips the subtotal
            ' refresh at the end.
            If String.IsNullOrWhiteSpace(targetKodeSo) Then Exit Sub
            Using cmd As New MySql.Data.MySqlClient.MySqlCommand("select kodebarang, namabarang, 0 as wadah, 0 as berat, qty, satuan, hargasatuan, diskon1, diskon2, diskon3, potongan, hargatotal, PPN, PajakDetail, kodeakunpenjualan, kodeakunhpp, kodeakunpersediaan, konversi, hbkonversi from vwdatarecordsodetail where kodeso = @kodeso order by namabarang", sqlConnection)
                cmd.Parameters.AddWithValue("@kodeso", targetKodeSo)
                sqlAdapter = New MySql.Data.MySqlClient.MySqlDataAdapter(cmd)
                ds = New DataSet
                sqlAdapter.Fill(ds, "vwdatarecordsodetail")
            End Using
            ListView1.Items.Clear()
            For a As Integer = 0 To ds.Tables(0).Rows.Count - 1
                For b As Integer = 0 To ds.Tables(0).Columns.Count - 1
                    ' itemcool must have a slot for every selected column, which is 19 here, and
                    ' it is refilled for each row.
                    itemcool(b) = ds.Tables(0).Rows(a).Item(b).ToString
                Next
                Dim lvItemCool As New ListViewItem(itemcool)
                ListView1.Items.Add(lvItemCool)
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            Try
                Call TutupDB()
            Catch
            End Try
        End Try
        ' Runs after the Try block, so the totals are recomputed even when loading failed.
        HitungSubtotalKasir()
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        If MsgBox("Yakin Ingin Keluar Dari Kasir?", vbYesNo, "Exit") = vbYes Then
            isCloseConfirmed = True
            Me.Close()
        End If
    End Sub

    Private Sub FKASIR_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' An empty cart closes without asking.
        If isCloseConfirmed OrElse ListView1.Items.Count = 0 Then
            Return
        End If

        Dim result = PopupHelper.Show(
            "Keranjang masih ada " & ListView1.Items.Count & " item. Yakin ingin menutup kasir?",
            "Konfirmasi",
            MessageBoxButtons.YesNo,
            MessageBoxIcon.Question
        )
        If result <> DialogResult.Yes Then
            e.Cancel = True
            Return
        End If
        isCloseConfirmed = True
    End Sub

    Private Sub txtharga_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtharga.TextChanged
        Dim hargaSanitized As Decimal = GetNilaiDecimal(txtharga.Text)
        txtharga.Text = FormatNumber(hargaSanitized, 0)
        ' Puts the caret back at the end after the text is rewritten.
        txtharga.SelectionStart = txtharga.Text.Length
        txtharga.SelectionLength = 0
        HitungTotalInput()
    End Sub

    Public Sub HitungTotalInput()
        Dim qty As Decimal = GetNilaiDecimal(txtqty.Text)
        Dim harga As Decimal = GetNilaiDecimal(txtharga.Text)
        Dim Total As Decimal = qty * harga
        Dim disk1 As Decimal = Total * GetNilaiDecimal(txtdiskon1.Text) / 100
        ' Discounts cascade, each applying to what remains. For example, 2 × 10,000 = 20,000; 10%
        ' off leaves 18,000; then 5% removes 900.
        Dim disk2 As Decimal = (Total - disk1) * GetNilaiDecimal(txtdiskon2.Text) / 100
        Dim disk3 As Decimal = (Total - disk1 - disk2) * GetNilaiDecimal(txtdiskon3.Text) / 100
        ' Clamped so that a discount above 100% cannot produce a negative total.
        Total = Math.Max(0D, Total - disk1 - disk2 - disk3)

        txttotal.Text = FormatNumber(Total, 0)
    End Sub
    Public Sub HitungSubtotalKasir(Optional refreshKeranjang As Boolean = True)
        Dim subtotal As Decimal = 0
        For a As Integer = 0 To ListView1.Items.Count - 1
            ' Index 4 is qty in rows loaded by DataRecord, so the badge receives the summed
            ' quantity rather than money.
            subtotal += GetNilaiDecimal(ListView1.Items.Item(a).SubItems(4).Text)
        Next
        totalbayar = HitungTotalKasir()
        LBLSUBTOTAL.Text = Format(totalbayar, "###,###.##")
        ' The format pattern renders zero as an empty string, so 0 is set explicitly.
        If LBLSUBTOTAL.Text = "" Then
            LBLSUBTOTAL.Text = 0
        End If
        HitungKembalianKasir()
        UpdateKeranjangBadge(subtotal)
        If refreshKeranjang Then
            RefreshKeranjangStruk()
        End If
    End Sub

End Class
