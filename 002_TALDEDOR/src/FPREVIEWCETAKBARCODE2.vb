Imports DevExpress.XtraReports.UI
Imports MySql.Data.MySqlClient

''' <summary>
''' Barcode label preview over mscetakbarcode, which FBARCODEBYPEMBELIAN and
''' FFILTERCETAKKANBARCODE fill before opening it: one label per row in kode order. Rows with
''' dlt = 1 are empty positions that skip labels already used on the sheet.
''' </summary>
Public Class FPREVIEWCETAKBARCODE2
    ''' <summary>
    ''' The grid and the report share this table, so the report prints exactly the rows loaded at
    ''' form load.
    ''' </summary>
    Private dtLabel As DataTable

    Sub data_record()
        ' A fresh table on every call drops the rows loaded before.
        dtLabel = New DataTable
        Try
            Call bukaDB()
            ' Casting kode to a number sorts the labels numerically, so "10" comes after "9". Rows
            ' with dlt = 1 keep their place but have their fields blanked.
            Using da As New MySqlDataAdapter("select kode, case when dlt = 1 then '' else barcode end as barcode, case when dlt = 1 then '' else namabarang end as namabarang, case when dlt = 1 then null else hargajual end as hargajual from mscetakbarcode order by cast(kode as unsigned)", sqlConnection)
                da.Fill(dtLabel)
            End Using
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            Call TutupDB()
        End Try
        ' The table is bound even if the fill failed. It is then empty, and the preview button
        ' refuses to print.
        GridControl1.DataSource = dtLabel
        GridView1.OptionsBehavior.Editable = False
        ' hargajual is missing when the query failed, so it is formatted only if the column
        ' exists.
        If GridView1.Columns("hargajual") IsNot Nothing Then
            GridView1.Columns("hargajual").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            GridView1.Columns("hargajual").DisplayFormat.FormatString = "N0"
        End If
        GridView1.BestFitColumns()
    End Sub

    ''' <summary>
    ''' One label per detail row: item name, the barcode drawn from the barcode text, and the
    ''' selling price.
    ''' </summary>
    Function BuatLaporan() As XtraReport
        Dim laporan As New XtraReport()
        Dim detail As New DetailBand()
        ' The three controls sit at 0, 22 and 84 with heights 20, 60 and 20, so the stack ends at
        ' 104 inside this 110.
        detail.HeightF = 110.0!

        Dim lblNama As New XRLabel()
        lblNama.Name = "lblnamabarang"
        lblNama.LocationFloat = New DevExpress.Utils.PointFloat(0!, 0!)
        lblNama.SizeF = New SizeF(250.0!, 20.0!)
        lblNama.ExpressionBindings.Add(New ExpressionBinding("BeforePrint", "Text", "[namabarang]"))

        Dim barcode As New XRBarCode()
        barcode.Name = "xrbarcode"
        ' AutoModule lets the bar width adjust so the barcode fits the 250 width.
        barcode.AutoModule = True
        barcode.Symbology = New DevExpress.XtraPrinting.BarCode.Code128Generator()
        barcode.LocationFloat = New DevExpress.Utils.PointFloat(0!, 22.0!)
        barcode.SizeF = New SizeF(250.0!, 60.0!)
        barcode.ExpressionBindings.Add(New ExpressionBinding("BeforePrint", "Text", "[barcode]"))

        Dim lblHarga As New XRLabel()
        lblHarga.Name = "lblhargajual"
        lblHarga.LocationFloat = New DevExpress.Utils.PointFloat(0!, 84.0!)
        lblHarga.SizeF = New SizeF(250.0!, 20.0!)
        lblHarga.TextFormatString = "{0:N0}"
        lblHarga.ExpressionBindings.Add(New ExpressionBinding("BeforePrint", "Text", "[hargajual]"))

        detail.Controls.AddRange(New XRControl() {lblNama, barcode, lblHarga})
        laporan.Bands.AddRange(New Band() {detail})
        ' The report uses the table already loaded and does not query again, so it shows the
        ' grid's current rows.
        laporan.DataSource = dtLabel
        Return laporan
    End Function

    Private Sub FPREVIEWCETAKBARCODE2_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        data_record()
    End Sub

    Private Sub btnpreview_Click(sender As Object, e As EventArgs) Handles btnpreview.Click
        ' The check stops the preview when there are no rows, including when the load failed.
        If dtLabel Is Nothing OrElse dtLabel.Rows.Count = 0 Then
            MsgBox("Belum ada barcode untuk dicetak.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        ' Using disposes the print tool after the preview dialog closes.
        Using tool As New ReportPrintTool(BuatLaporan())
            tool.ShowPreviewDialog()
        End Using
    End Sub

    Private Sub btnkeluar_Click(sender As Object, e As EventArgs) Handles btnkeluar.Click
        Me.Close()
    End Sub

End Class
