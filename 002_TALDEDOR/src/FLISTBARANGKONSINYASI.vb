Imports MySql.Data.MySqlClient
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo

''' <summary>
''' Item picker of the consignment entry. FEDITKONSINYASIMASUK sets transaksi = "Konsinyasi" before
''' Show; the chosen item is written back into it and this form closes.
''' </summary>
Public Class FLISTBARANGKONSINYASI

    Sub Read_only()
        For i As Integer = 0 To GridView1.Columns.Count - 1
            GridView1.Columns(i).OptionsColumn.AllowEdit = False
        Next
    End Sub

    ''' <summary>
    ''' Reads every item from vwbarang. The aliases give the fields the names that pilihan reads
    ''' (KodeBarang, NamaBarang, Satuan), and sisastock appears as QtyK.
    ''' </summary>
    Sub data_record()
        Try
            Call bukaDB()
            Dim da As New MySqlDataAdapter("select kodebarang as KodeBarang, barcode as Barcode, namabarang as NamaBarang, kategori as Kategori, merk as Merk, sisastock as QtyK, satuan as Satuan, hb as HB from vwbarang order by namabarang", sqlConnection)
            Dim dt As New DataTable
            da.Fill(dt)
            GridControl1.DataSource = dt
            NamaBarang.Width = 300
            ' N2 shows two decimals with group separators in the current culture, so 1234.5 is
            ' shown as 1,234.50 under an English culture.
            QtyK.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            QtyK.DisplayFormat.FormatString = "N2"
            HB.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            HB.DisplayFormat.FormatString = "N2"
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            Try
                Call TutupDB()
            Catch
            End Try
        End Try
        ' Locks the columns after they have been bound, so that a double-click picks an item
        ' instead of starting an edit.
        Read_only()
    End Sub

    Sub pilihan()
        ' Takes the focused row. When no data row is focused the method leaves at once and the
        ' picker stays open.
        Dim row As DataRow = GridView1.GetDataRow(GridView1.FocusedRowHandle)
        If row Is Nothing Then Exit Sub

        ' Values go back only when the shared transaksi is "Konsinyasi". For any other value the
        ' picker simply closes.
        If transaksi = "Konsinyasi" Then
            ' kodebarang first: the name's TextChanged loads the units of this item, and picking the
            ' unit loads konversi and the purchase price.
            kodebarang = Convert.ToString(row("KodeBarang"))
            With FEDITKONSINYASIMASUK
                .txtnmbarang.Text = Convert.ToString(row("NamaBarang"))
                ' The unit is chosen by exact text. If the item's satuan is not in the combo's
                ' items, IndexOf gives -1 and no unit is selected.
                .cbosatuan.SelectedIndex = .cbosatuan.Properties.Items.IndexOf(Convert.ToString(row("Satuan")))
                .txtqty.Focus()
            End With
        End If

        Close()
    End Sub

    Private Sub GridControl1_DoubleClick(sender As Object, e As EventArgs) Handles GridControl1.DoubleClick
        ' Hit-tests the mouse position. Over a data row, that row is focused first, so it is the
        ' one picked. Anywhere else, such as a header or empty space, pilihan uses the row that
        ' was already focused.
        Dim xy As GridHitInfo = GridView1.CalcHitInfo(GridControl1.PointToClient(Control.MousePosition))
        If xy.InDataRow AndAlso xy.RowHandle >= 0 Then
            GridView1.FocusedRowHandle = xy.RowHandle
        End If
        pilihan()
    End Sub

    Private Sub GridControl1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles GridControl1.KeyPress
        ' Pressing Enter (character 13) picks the focused row, just as a double-click does.
        If e.KeyChar = Chr(13) Then
            pilihan()
        End If
    End Sub

    Private Sub FLISTBARANGKONSINYASI_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        data_record()
    End Sub
End Class
