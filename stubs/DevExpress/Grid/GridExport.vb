' Stand-in for DevExpress grid printing and export (GridControl.ShowPrintPreview / ShowRibbonPrintPreview /
' Print / ExportToXlsx / ExportToXls / ExportToCsv): a plain preview window of the view's rows, printing
' through PrintDocument, and .xlsx written by ClosedXML.
Imports ClosedXML.Excel
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base

Namespace DevExpress.XtraGrid

    ''' <summary>
    ''' Snapshots a view's visible columns and their display texts and passes them to a plain form
    ''' preview, to PrintDocument printing and to CSV, while .xlsx is built cell by cell through
    ''' ClosedXML with typed values. Unlike the DevExpress printing system, nothing here lays out
    ''' pages in the grid's own appearance, and the preview offers only Print, .xlsx export and
    ''' Close.
    ''' </summary>
    Friend Module GridExporter

        ''' <summary>The visible columns and the display text of every row, as the user sees them.</summary>
        Private Function Snapshot(view As ColumnView) As Tuple(Of List(Of GridColumn), List(Of String()))
            Dim cols = view.VisibleColumns.ToList()
            Dim rows As New List(Of String())
            For h = 0 To view.RowCount - 1
                rows.Add(cols.Select(Function(c) view.GetRowCellDisplayText(h, c)).ToArray())
            Next
            Return Tuple.Create(cols, rows)
        End Function

        Private Function FooterText(view As ColumnView) As String
            Dim parts As New List(Of String)
            For Each c In view.VisibleColumns
                For Each it In c.Summary
                    If it.SummaryType <> DevExpress.Data.SummaryItemType.None Then parts.Add(c.Caption & ": " & it.SummaryText)
                Next
            Next
            Return String.Join("    ", parts)
        End Function

        ''' <summary>The rows as text lines, read back by runs through TextDocument.LastPreviewed.</summary>
        Private Function TextOf(view As ColumnView, snap As Tuple(Of List(Of GridColumn), List(Of String()))) As DevExpress.XtraPrinting.TextDocument
            Dim doc As New DevExpress.XtraPrinting.TextDocument With {.Title = "Print Preview"}
            Dim lines As New List(Of String) From {String.Join(" | ", snap.Item1.Select(Function(c) c.Caption))}
            lines.AddRange(snap.Item2.Select(Function(r) String.Join(" | ", r)))
            lines.Add(FooterText(view))
            doc.Pages.Add(lines)
            Return doc
        End Function

        Public Sub ShowPreview(owner As Control, view As ColumnView)
            If view Is Nothing Then Return
            Dim snap = Snapshot(view)
            DevExpress.XtraPrinting.TextDocument.LastPreviewed = TextOf(view, snap)
            If DevExpress.XtraPrinting.TextDocument.SuppressPreviewWindow Then Return
            ' DevExpress ShowPrintPreview opens a paged document preview with zoom, page setup and
            ' many export formats. Here it is only a read-only DataGridView of the snapshot, and
            ' it is not shown at all when TextDocument.SuppressPreviewWindow is set.
            Dim f As New Form() With {.Text = "Print Preview", .Width = 1000, .Height = 650, .StartPosition = FormStartPosition.CenterScreen, .ShowInTaskbar = False}
            Dim dgv As New DataGridView() With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False, .AllowUserToDeleteRows = False,
                                                .RowHeadersVisible = False, .BackgroundColor = Color.White, .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.DisplayedCells}
            For Each c In snap.Item1
                dgv.Columns.Add(If(String.IsNullOrEmpty(c.Name), c.FieldName, c.Name), c.Caption)
            Next
            For Each r In snap.Item2
                dgv.Rows.Add(r)
            Next
            Dim bar As New ToolStrip()
            Dim printBtn As New ToolStripButton("Print")
            AddHandler printBtn.Click, Sub() PrintRows(view)
            ' Export, as the real preview's, writes the rows to the .xlsx file the user names.
            Dim exportBtn As New ToolStripButton("Export")
            AddHandler exportBtn.Click, Sub()
                                            Using dlg As New SaveFileDialog() With {.Filter = "Excel (*.xlsx)|*.xlsx", .DefaultExt = "xlsx"}
                                                If dlg.ShowDialog(f) = DialogResult.OK Then ExportXlsx(view, dlg.FileName)
                                            End Using
                                        End Sub
            Dim closeBtn As New ToolStripButton("Close")
            AddHandler closeBtn.Click, Sub() f.Close()
            bar.Items.Add(printBtn)
            bar.Items.Add(exportBtn)
            bar.Items.Add(closeBtn)
            Dim foot As New Label() With {.Dock = DockStyle.Bottom, .Height = 22, .Text = FooterText(view), .TextAlign = ContentAlignment.MiddleRight}
            f.Controls.Add(dgv)
            f.Controls.Add(foot)
            f.Controls.Add(bar)
            Dim ownerForm = If(owner Is Nothing, Nothing, owner.FindForm())
            If ownerForm IsNot Nothing AndAlso Not ownerForm.IsDisposed Then f.Show(ownerForm) Else f.Show()
        End Sub

        ''' <summary>Prints the rows as a simple table.</summary>
        Public Sub PrintRows(view As ColumnView)
            If view Is Nothing Then Return
            Dim snap = Snapshot(view)
            Dim pos = 0
            Dim doc As New System.Drawing.Printing.PrintDocument()
            AddHandler doc.PrintPage, Sub(s, e)
                                          Dim font = Control.DefaultFont
                                          Dim bold As New Font(font, FontStyle.Bold)
                                          Dim area = e.MarginBounds
                                          Dim n = Math.Max(1, snap.Item1.Count)
                                          Dim w = CSng(area.Width) / n
                                          Dim y = CSng(area.Top)
                                          Dim lh = font.GetHeight(e.Graphics) + 4
                                          For i = 0 To snap.Item1.Count - 1
                                              e.Graphics.DrawString(snap.Item1(i).Caption, bold, Brushes.Black, New RectangleF(area.Left + i * w, y, w, lh))
                                          Next
                                          y += lh
                                          While pos < snap.Item2.Count AndAlso y + lh <= area.Bottom
                                              Dim r = snap.Item2(pos)
                                              For i = 0 To r.Length - 1
                                                  e.Graphics.DrawString(r(i), font, Brushes.Black, New RectangleF(area.Left + i * w, y, w, lh))
                                              Next
                                              y += lh
                                              pos += 1
                                          End While
                                          e.HasMorePages = pos < snap.Item2.Count
                                      End Sub
            Try
                doc.Print()
            Catch ex As Exception
                ' No printer (or it failed): the pages go to a text file in the temp folder, as a report's printing does.
                TextOf(view, snap).Print()
            End Try
        End Sub

        Private Function CellValue(view As ColumnView, h As Integer, c As GridColumn) As Object
            Dim v = view.GetRowCellValue(h, c)
            If v Is Nothing OrElse v Is DBNull.Value Then Return ""
            If c.ColumnEdit IsNot Nothing AndAlso c.ColumnEdit.GetType().Name.Contains("LookUp") Then Return view.GetRowCellDisplayText(h, c)
            If TypeOf v Is Date OrElse TypeOf v Is Boolean OrElse TypeOf v Is Decimal OrElse TypeOf v Is Double OrElse
               TypeOf v Is Single OrElse TypeOf v Is Integer OrElse TypeOf v Is Long OrElse TypeOf v Is Short OrElse TypeOf v Is Byte Then Return v
            Return view.GetRowCellDisplayText(h, c)
        End Function

        Private Function BuildWorkbook(view As ColumnView) As XLWorkbook
            Dim wb As New XLWorkbook()
            Dim ws = wb.Worksheets.Add("Sheet1")
            Dim cols = view.VisibleColumns.ToList()
            For i = 0 To cols.Count - 1
                ws.Cell(1, i + 1).Value = cols(i).Caption
                ws.Cell(1, i + 1).Style.Font.Bold = True
            Next
            For h = 0 To view.RowCount - 1
                For i = 0 To cols.Count - 1
                    Dim cell = ws.Cell(h + 2, i + 1)
                    Dim v = CellValue(view, h, cols(i))
                    If TypeOf v Is String Then
                        cell.SetValue(CStr(v))
                    Else
                        cell.Value = v
                        Dim fs = cols(i).DisplayFormat.FormatString
                        If TypeOf v Is Date Then
                            cell.Style.DateFormat.Format = If(String.IsNullOrEmpty(fs) OrElse fs.Length <= 1, "dd/MM/yyyy", fs)
                        ElseIf Not TypeOf v Is Boolean AndAlso Not String.IsNullOrEmpty(fs) AndAlso fs.StartsWith("n", StringComparison.OrdinalIgnoreCase) Then
                            Dim dec = 0
                            Integer.TryParse(fs.Substring(1), dec)
                            cell.Style.NumberFormat.Format = "#,##0" & If(dec > 0, "." & New String("0"c, dec), "")
                        End If
                    End If
                Next
            Next
            Try
                ws.Columns().AdjustToContents()
            Catch
            End Try
            Return wb
        End Function

        ''' <summary>Writes the visible rows and columns to an .xlsx file.</summary>
        Public Sub ExportXlsx(view As ColumnView, filePath As String)
            If view Is Nothing OrElse String.IsNullOrEmpty(filePath) Then Return
            Using wb = BuildWorkbook(view)
                Using fs As New IO.FileStream(filePath, IO.FileMode.Create, IO.FileAccess.Write)
                    wb.SaveAs(fs)
                End Using
            End Using
        End Sub

        Public Sub ExportXlsx(view As ColumnView, stream As IO.Stream)
            If view Is Nothing OrElse stream Is Nothing Then Return
            Using wb = BuildWorkbook(view)
                wb.SaveAs(stream)
            End Using
        End Sub

        ''' <summary>Writes the visible rows as comma-separated display texts.</summary>
        Public Sub ExportCsv(view As ColumnView, filePath As String)
            If view Is Nothing OrElse String.IsNullOrEmpty(filePath) Then Return
            Dim snap = Snapshot(view)
            Dim q = Function(s As String) """" & If(s, "").Replace("""", """""") & """"
            Using w As New IO.StreamWriter(filePath, False, New Text.UTF8Encoding(True))
                w.WriteLine(String.Join(",", snap.Item1.Select(Function(c) q(c.Caption))))
                For Each r In snap.Item2
                    w.WriteLine(String.Join(",", r.Select(Function(x) q(x))))
                Next
            End Using
        End Sub

    End Module

End Namespace
