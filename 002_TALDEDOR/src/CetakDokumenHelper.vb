Imports DevExpress.XtraReports.UI
Imports MySql.Data.MySqlClient

''' <summary>
''' Shared code of the document print forms (FCETAK...): reads a saved document with parameterised
''' queries, fills an existing report class or builds a plain one in code (company, title, header
''' fields, one line per row, totals) and shows it in the report preview, where it is printed.
''' </summary>
Public Module CetakDokumenHelper

    ''' <summary>Rows of a query that takes the document code as @kode (own connection from Koneksi.ini).</summary>
    Public Function AmbilData(sql As String, kode As String) As DataTable
        Dim dt As New DataTable()
        Koneksi.bacanote()
        Using conn As New MySqlConnection(Koneksi.konek)
            conn.Open()
            Using cmd As New MySqlCommand(sql, conn)
                cmd.Parameters.AddWithValue("@kode", If(kode, "").Trim())
                Using da As New MySqlDataAdapter(cmd)
                    da.Fill(dt)
                End Using
            End Using
        End Using
        ' The connection allows zero dates, so date columns come as MySqlDateTime; the reports want Date.
        For Each c As DataColumn In dt.Columns.Cast(Of DataColumn)().ToList()
            If c.DataType IsNot GetType(MySql.Data.Types.MySqlDateTime) Then Continue For
            Dim tgl As New DataColumn(c.ColumnName & "_tgl", GetType(Date))
            dt.Columns.Add(tgl)
            For Each r As DataRow In dt.Rows
                Dim v = r(c)
                If Not IsDBNull(v) AndAlso DirectCast(v, MySql.Data.Types.MySqlDateTime).IsValidDateTime Then r(tgl) = DirectCast(v, MySql.Data.Types.MySqlDateTime).GetDateTime()
            Next
            Dim nama = c.ColumnName, urutan = c.Ordinal
            dt.Columns.Remove(c)
            tgl.ColumnName = nama
            tgl.SetOrdinal(urutan)
        Next
        Return dt
    End Function

    ''' <summary>Value of a column in the first row as text ("" when there is none).</summary>
    Public Function Teks(dt As DataTable, kolom As String) As String
        If dt Is Nothing OrElse dt.Rows.Count = 0 OrElse Not dt.Columns.Contains(kolom) Then Return ""
        Dim v = dt.Rows(0)(kolom)
        If IsDBNull(v) Then Return ""
        If TypeOf v Is Date Then Return CDate(v).ToString("dd-MM-yyyy")
        If TypeOf v Is Decimal OrElse TypeOf v Is Double OrElse TypeOf v Is Single Then Return Convert.ToDecimal(v).ToString("#,##0.##")
        Return Convert.ToString(v)
    End Function

    ''' <summary>Sum of a numeric column over all rows.</summary>
    Public Function Jumlah(dt As DataTable, kolom As String) As Decimal
        Dim total As Decimal = 0D
        If dt Is Nothing OrElse Not dt.Columns.Contains(kolom) Then Return 0D
        For Each r As DataRow In dt.Rows
            If Not IsDBNull(r(kolom)) Then total += Convert.ToDecimal(r(kolom))
        Next
        Return total
    End Function

    ''' <summary>Company name and address for the report parameters.</summary>
    Public Sub AmbilPerusahaan(ByRef nama As String, ByRef alamat As String)
        Dim telp As String = "", email As String = ""
        Try
            Koneksi.LoadPerusahaanDataForReport(nama, alamat, telp, email)
        Catch ex As Exception
            nama = ""
            alamat = ""
        End Try
    End Sub

    Public Sub SetParameter(report As XtraReport, nama As String, nilai As Object)
        For Each p In report.Parameters
            If String.Equals(p.Name, nama, StringComparison.OrdinalIgnoreCase) Then p.Value = nilai
        Next
    End Sub

    ''' <summary>
    ''' Gives an existing report class its rows under its DataMember (in place of its designer
    ''' SqlDataSource) and the company parameters namaperusahaan / alamat / npwp.
    ''' </summary>
    Public Sub IsiLaporan(report As XtraReport, data As DataTable)
        data.TableName = If(String.IsNullOrEmpty(report.DataMember), "data", report.DataMember)
        Dim ds As New DataSet()
        ds.Tables.Add(data)
        report.DataSource = ds
        report.DataMember = data.TableName
        Dim nama As String = "", alamat As String = ""
        AmbilPerusahaan(nama, alamat)
        SetParameter(report, "namaperusahaan", nama)
        SetParameter(report, "alamat", alamat)
        SetParameter(report, "npwp", "")
        report.RequestParameters = False
    End Sub

    ''' <summary>
    ''' A plain document report: company, title, the header fields (label/value pairs in info), one
    ''' table line per row of baris with the given columns, then the totals (label/value pairs). With
    ''' grup the lines are grouped by that column with a subtotal of the last column.
    ''' </summary>
    Public Function BuatBukti(judul As String, info As String(), baris As DataTable, kolom As String(), judulKolom As String(), lebar As Single(), total As String(), Optional grup As String = "") As XtraReport
        Dim report As New XtraReport() With {
            .PaperKind = DevExpress.Drawing.Printing.DXPaperKind.A4,
            .Margins = New DevExpress.Drawing.DXMargins(40, 40, 40, 40),
            .DisplayName = judul,
            .RequestParameters = False
        }
        Dim lebarHalaman As Single = 747.0F
        Dim skala As Single = lebarHalaman / Math.Max(1.0F, lebar.Sum())

        Dim nama As String = "", alamat As String = ""
        AmbilPerusahaan(nama, alamat)

        Dim header As New ReportHeaderBand()
        Dim y As Single = 0F
        TambahLabel(header, nama, 0, y, lebarHalaman, True) : y += 20
        TambahLabel(header, alamat, 0, y, lebarHalaman, False) : y += 26
        TambahLabel(header, judul, 0, y, lebarHalaman, True, DevExpress.XtraPrinting.TextAlignment.MiddleCenter) : y += 30
        For i As Integer = 0 To info.Length - 2 Step 2
            TambahLabel(header, info(i), 0, y, 130, False)
            TambahLabel(header, ": " & info(i + 1), 130, y, lebarHalaman - 130, False)
            y += 20
        Next
        y += 8
        Dim x As Single = 0F
        For i As Integer = 0 To kolom.Length - 1
            TambahLabel(header, judulKolom(i), x, y, lebar(i) * skala, True)
            x += lebar(i) * skala
        Next
        y += 20
        header.Controls.Add(New XRLine With {.LocationF = New PointF(0, y), .SizeF = New SizeF(lebarHalaman, 2)})
        header.HeightF = y + 4

        Dim detail As New DetailBand() With {.HeightF = 20}
        x = 0F
        For i As Integer = 0 To kolom.Length - 1
            Dim lbl = TambahLabel(detail, "", x, 0, lebar(i) * skala, False)
            lbl.ExpressionBindings.Add(New ExpressionBinding("BeforePrint", "Text", "[" & kolom(i) & "]"))
            If baris.Columns.Contains(kolom(i)) Then
                Dim t = baris.Columns(kolom(i)).DataType
                If t Is GetType(Decimal) OrElse t Is GetType(Double) OrElse t Is GetType(Single) OrElse t Is GetType(Integer) OrElse t Is GetType(Long) Then
                    lbl.TextFormatString = "{0:#,##0.##}"
                    lbl.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
                ElseIf t Is GetType(Date) Then
                    lbl.TextFormatString = "{0:dd-MM-yyyy}"
                End If
            End If
            x += lebar(i) * skala
        Next

        Dim footer As New ReportFooterBand()
        y = 0F
        footer.Controls.Add(New XRLine With {.LocationF = New PointF(0, y), .SizeF = New SizeF(lebarHalaman, 2)})
        y += 6
        For i As Integer = 0 To total.Length - 2 Step 2
            TambahLabel(footer, total(i), lebarHalaman - 330, y, 150, True)
            TambahLabel(footer, total(i + 1), lebarHalaman - 180, y, 180, True, DevExpress.XtraPrinting.TextAlignment.MiddleRight)
            y += 20
        Next
        footer.HeightF = y + 4

        report.Bands.AddRange(New Band() {header, detail, footer})

        If grup <> "" Then
            Dim gh As New GroupHeaderBand() With {.HeightF = 22}
            gh.GroupFields.Add(New GroupField(grup))
            TambahLabel(gh, "", 0, 0, lebarHalaman, True).ExpressionBindings.Add(New ExpressionBinding("BeforePrint", "Text", "[" & grup & "]"))
            Dim gf As New GroupFooterBand() With {.HeightF = 22}
            Dim akhir = kolom(kolom.Length - 1)
            TambahLabel(gf, "Subtotal", lebarHalaman - 330, 0, 150, True)
            Dim sub_ = TambahLabel(gf, "", lebarHalaman - 180, 0, 180, True, DevExpress.XtraPrinting.TextAlignment.MiddleRight)
            sub_.ExpressionBindings.Add(New ExpressionBinding("BeforePrint", "Text", "sumSum([" & akhir & "])"))
            sub_.Summary = New XRSummary With {.Running = SummaryRunning.Group}
            sub_.TextFormatString = "{0:#,##0.##}"
            report.Bands.AddRange(New Band() {gh, gf})
        End If

        report.DataSource = baris
        Return report
    End Function

    Private Function TambahLabel(band As Band, teks As String, x As Single, y As Single, w As Single, tebal As Boolean, Optional rata As DevExpress.XtraPrinting.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft) As XRLabel
        Dim lbl As New XRLabel With {
            .Text = If(teks, ""),
            .LocationF = New PointF(x, y),
            .SizeF = New SizeF(w, 20),
            .TextAlignment = rata,
            .Font = New DevExpress.Drawing.DXFont("Arial", 9.0!, If(tebal, DevExpress.Drawing.DXFontStyle.Bold, DevExpress.Drawing.DXFontStyle.Regular))
        }
        band.Controls.Add(lbl)
        Return lbl
    End Function

    ''' <summary>
    ''' Builds the report and shows it in the preview (print from there), then closes the print form.
    ''' Without a report (document not found) it says so.
    ''' </summary>
    Public Sub Tampilkan(frm As Form, buatLaporan As Func(Of XtraReport))
        Try
            Dim report As XtraReport = buatLaporan()
            If report Is Nothing Then
                MsgBox("Data yang akan dicetak tidak ditemukan.", MsgBoxStyle.Information, frm.Text)
            Else
                Using tool As New ReportPrintTool(report)
                    tool.ShowRibbonPreviewDialog()
                End Using
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, frm.Text)
        End Try
        ' Close only hides a form shown with ShowDialog, and Shown is raised only the first time: the
        ' form is disposed once its dialog has ended, so the next print opens a fresh default instance.
        Dim modal As Boolean = frm.Modal
        frm.Close()
        If modal AndAlso Threading.SynchronizationContext.Current IsNot Nothing Then Threading.SynchronizationContext.Current.Post(Sub(state) frm.Dispose(), Nothing)
    End Sub

    ''' <summary>
    ''' Shipment code for the shipment prints: kodeprint while FPengirimanEdit2 (which sets it and clears
    ''' it on close) is open, else the focused row of the open FLISTPENGIRIMAN, else kodeprint.
    ''' </summary>
    Public Function KodePengirimanCetak() As String
        If Application.OpenForms.OfType(Of FPengirimanEdit2)().Any() AndAlso Not String.IsNullOrWhiteSpace(Koneksi.kodeprint) Then Return Koneksi.kodeprint
        Dim list = Application.OpenForms.OfType(Of FLISTPENGIRIMAN)().FirstOrDefault()
        If list IsNot Nothing Then
            Dim row = list.GridView1.GetFocusedDataRow()
            If row IsNot Nothing AndAlso row.Table.Columns.Contains("kodekirim") Then Return Convert.ToString(row("kodekirim"))
        End If
        Return If(Koneksi.kodeprint, "")
    End Function

    ''' <summary>Text lines drawn on a white picture (for copying a document as an image).</summary>
    Public Function GambarTeks(baris As List(Of String)) As Bitmap
        Using f As New Font(FontFamily.GenericMonospace, 10.0F)
            Dim lebar As Integer = 40
            For Each l In baris
                lebar = Math.Max(lebar, l.Length)
            Next
            Dim tinggiBaris As Integer = CInt(Math.Ceiling(f.GetHeight())) + 2
            Dim bmp As New Bitmap(lebar * 9 + 40, baris.Count * tinggiBaris + 40)
            Using g = Graphics.FromImage(bmp)
                g.Clear(Color.White)
                Dim y As Integer = 20
                For Each l In baris
                    g.DrawString(l, f, Brushes.Black, 20, y)
                    y += tinggiBaris
                Next
            End Using
            Return bmp
        End Using
    End Function

End Module
