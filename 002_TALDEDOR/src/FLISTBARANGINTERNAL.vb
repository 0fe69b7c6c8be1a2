Imports MySql.Data.MySqlClient
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo

''' <summary>
''' Item picker for the internal stock forms. The caller sets the shared transaksi ("OP" opname,
''' "RK1"/"RK2" assembly out/in, "HF" physical count) and a filter on GridView1 before Show; the
''' chosen item is written back into that caller and this form closes.
''' </summary>
Public Class FLISTBARANGINTERNAL

    ''' <summary>
    ''' Makes every column read-only, so typing and Enter in the grid pick an item instead of
    ''' editing a cell.
    ''' </summary>
    Sub Read_only()
        For i As Integer = 0 To GridView1.Columns.Count - 1
            GridView1.Columns(i).OptionsColumn.AllowEdit = False
        Next
    End Sub

    ''' <summary>
    ''' Items at purchase price (HB), with the FIFO stock left over all locations as QtyK.
    ''' </summary>
    Sub data_record()
        Try
            Call bukaDB()
            Dim da As New MySqlDataAdapter("select kodebarang as KodeBarang, barcode as Barcode, namabarang as NamaBarang, kategori as Kategori, merk as Merk, sisastock as QtyK, satuan as Satuan, hb as HB from vwbarang order by namabarang", sqlConnection)
            Dim dt As New DataTable
            da.Fill(dt)
            GridControl1.DataSource = dt
            NamaBarang.Width = 300
            ' N2 shows quantity and price with two decimals and the group separators of the
            ' current culture, so a QtyK of 1234.5 shows as 1,234.50 under an en-US culture.
            QtyK.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            QtyK.DisplayFormat.FormatString = "N2"
            HB.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            HB.DisplayFormat.FormatString = "N2"
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            ' A failure while closing the connection is swallowed, so it cannot hide the load
            ' result or skip Read_only.
            Try
                Call TutupDB()
            Catch
            End Try
        End Try
        Read_only()
    End Sub

    ''' <summary>
    ''' Fills a unit combo with the units of the chosen item.
    ''' </summary>
    Private Sub IsiSatuan(cbo As DevExpress.XtraEditors.ComboBoxEdit)
        ' The combo is cleared first so units of a previously chosen item never remain; after a
        ' query error it is left empty or partly filled.
        cbo.Properties.Items.Clear()
        Try
            Call bukaDB()
            ' Reads the shared kodebarang, so that value must be set before this is called.
            ' Deleted conversions are skipped, and the units come out in konversi order.
            Using cmd As New MySqlCommand("select satuan from msbarangkonversi where kodebarang = @kodebarang and dlt = '0' order by konversi", sqlConnection)
                cmd.Parameters.AddWithValue("@kodebarang", kodebarang)
                Using rd = cmd.ExecuteReader()
                    While rd.Read()
                        cbo.Properties.Items.Add(Convert.ToString(rd("satuan")))
                    End While
                End Using
            End Using
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            Try
                Call TutupDB()
            Catch
            End Try
        End Try
    End Sub

    Sub pilihan()
        ' With no focused data row nothing happens, and the picker stays open.
        Dim row As DataRow = GridView1.GetDataRow(GridView1.FocusedRowHandle)
        If row Is Nothing Then Exit Sub

        ' kodebarang is set first: the callers' unit handlers read it.
        kodebarang = Convert.ToString(row("KodeBarang"))
        Dim nama As String = Convert.ToString(row("NamaBarang"))
        Dim satuan As String = Convert.ToString(row("Satuan"))
        Dim harga As Decimal = ToDecimalSafe(row("HB"))

        ' Only these four transaksi codes are handled; any other value writes nothing back, but
        ' the form still closes.
        If transaksi = "OP" Then
            ' The opname form fills its own account and unit lists, and cbosatuan.Text is set
            ' after its list is filled, so the unit from the item list is shown.
            With FEDITOPNAME
                .txtnmbarang.Text = nama
                .isiakun()
                .isisatuan()
                .cbosatuan.Text = satuan
                .txtharga.Text = harga
                .txtqty.Focus()
            End With
        ElseIf transaksi = "RK1" Then
            With FEDITRAKITAN
                .txtnmbarang1.Text = nama
                ' The assembly form has two item slots: RK1 writes the first set of controls and
                ' RK2 the second, each unit list filled through IsiSatuan.
                IsiSatuan(.CBOSATUAN1)
                .CBOSATUAN1.Text = satuan
                .TXTHARGA1.Text = harga
                .txtqty1.Focus()
            End With
        ElseIf transaksi = "RK2" Then
            With FEDITRAKITAN
                .txtnmbarang2.Text = nama
                IsiSatuan(.CBOSATUAN2)
                .CBOSATUAN2.Text = satuan
                .TXTHARGA2.Text = harga
                .txtqty2.Focus()
            End With
        ElseIf transaksi = "HF" Then
            With FHITUNGFISIKEDIT
                .txtnmbarang.Text = nama
                IsiSatuan(.cbosatuan)
                .cbosatuan.Text = satuan
                .txtharga.Text = harga
                .txtqty.Focus()
            End With
        End If

        Close()
    End Sub

    Private Sub GridControl1_DoubleClick(sender As Object, e As EventArgs) Handles GridControl1.DoubleClick
        ' The hit test focuses the row under the pointer; a double-click elsewhere, such as on a
        ' header, still picks whichever row was focused before.
        Dim xy As GridHitInfo = GridView1.CalcHitInfo(GridControl1.PointToClient(Control.MousePosition))
        If xy.InDataRow AndAlso xy.RowHandle >= 0 Then
            GridView1.FocusedRowHandle = xy.RowHandle
        End If
        pilihan()
    End Sub

    Private Sub GridControl1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles GridControl1.KeyPress
        ' Chr(13) is the Enter key.
        If e.KeyChar = Chr(13) Then
            pilihan()
        End If
    End Sub

    Private Sub FLISTBARANGINTERNAL_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        data_record()
    End Sub
End Class
