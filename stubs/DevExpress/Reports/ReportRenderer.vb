' Stand-in for the DevExpress report engine: renders an XtraReport into plain text lines per page
' (DevExpress.XtraPrinting.TextDocument). For each data row the detail band's controls show their bound
' values; group headers/footers follow GroupFields; summaries run per group or report; parameters and
' calculated fields resolve; static labels show their Text; BeforePrint handlers run first.
Imports System.Drawing
Imports System.Globalization
Imports DevExpress.XtraPrinting

Namespace DevExpress.XtraReports.UI

    ''' <summary>
    ''' Turns an XtraReport into plain text lines instead of the drawn pages DevExpress produces.
    ''' Render first runs RenderBase, which fetches and sorts the rows, splits them into group runs
    ''' level by level through RenderLevel, and prints the header, detail, footer and detail-report
    ''' bands. It then prints the margin and page bands once, using the first row. Each band's
    ''' visible controls become positioned items that Compose turns into lines, and Paginate places
    ''' those lines on pages. RenderBand sets _groupRows and _reportRows just before a band's
    ''' controls are evaluated, so summaries read the rows for that band.
    ''' </summary>
    Friend NotInheritable Class ReportRenderer
        Private ReadOnly _root As XtraReport

        ''' <summary>State of one report or detail report while it prints.</summary>
        Private Class BaseState
            Public Rows As List(Of Dictionary(Of String, Object))
            Public Processed As Integer
        End Class

        Private Class Level
            Public Header As GroupHeaderBand
            Public Footer As GroupFooterBand
            Public Fields As New List(Of GroupField)
        End Class

        Private Sub New(root As XtraReport)
            _root = root
        End Sub

        Public Shared Function Render(report As XtraReport) As TextDocument
            Dim r As New ReportRenderer(report)
            Dim body As New List(Of String)
            Dim reportHeader As New List(Of String)
            Dim rows = r.RenderBase(report, Nothing, body, reportHeader)
            Dim first = If(rows IsNot Nothing AndAlso rows.Count > 0, rows(0), Nothing)
            Dim ctx = r.Context(first)
            Dim all = New Lazy(Of List(Of Dictionary(Of String, Object)))(Function() rows)
            Dim header As New List(Of String)
            For Each b In report.Bands.OfType(Of TopMarginBand)()
                r.RenderBand(b, ctx, header, all, all)
            Next
            For Each b In report.Bands.OfType(Of PageHeaderBand)()
                r.RenderBand(b, ctx, header, all, all)
            Next
            Dim footer As New List(Of String)
            For Each b In report.Bands.OfType(Of PageFooterBand)()
                r.RenderBand(b, ctx, footer, all, all)
            Next
            For Each b In report.Bands.OfType(Of BottomMarginBand)()
                r.RenderBand(b, ctx, footer, all, all)
            Next
            header.RemoveAll(Function(l) l Is TextDocument.PageBreakMarker)
            reportHeader.RemoveAll(Function(l) l Is TextDocument.PageBreakMarker)
            footer.RemoveAll(Function(l) l Is TextDocument.PageBreakMarker)

            Dim perPage = 0
            If Not report.RollPaper Then
                Dim inches = (report.PageHeight - report.Margins.Top - report.Margins.Bottom) / 100.0
                ' Page capacity is a fixed estimate of six text lines per printable inch, with a
                ' floor of ten, rather than the band heights DevExpress uses to paginate. For
                ' example, a PageHeight of 1100 with margins of 100 and 100 gives 9 inches, which
                ' is 54 lines less the header and footer lines.
                perPage = Math.Max(10, CInt(inches * 6) - header.Count - footer.Count)
            End If
            Dim title = If(String.IsNullOrEmpty(report.DisplayName), report.GetType().Name, report.DisplayName)
            ' Page 1 starts with the report header, above the page header (as the report prints it).
            Dim headerFor As Func(Of Integer, List(Of String)) =
                Function(i)
                    Dim l As New List(Of String)
                    If i = 0 Then l.AddRange(reportHeader)
                    l.AddRange(header)
                    Return l
                End Function
            Dim doc = TextDocument.Paginate(title, headerFor, body, Function() New List(Of String)(footer), perPage)
            doc.Landscape = report.Landscape
            Return doc
        End Function

        Private Function Context(row As Dictionary(Of String, Object)) As EvalContext
            Return New EvalContext With {.Row = row, .Report = _root}
        End Function

        Private Shared Function LazyOf(f As Func(Of List(Of Dictionary(Of String, Object)))) As Lazy(Of List(Of Dictionary(Of String, Object)))
            Return New Lazy(Of List(Of Dictionary(Of String, Object)))(f)
        End Function

        ''' <summary>Prints one report or detail report into body; returns its rows.</summary>
        Private Function RenderBase(rb As XtraReportBase, parentRow As Dictionary(Of String, Object), body As List(Of String), Optional reportHeader As List(Of String) = Nothing) As List(Of Dictionary(Of String, Object))
            Dim rows = DevExpress.StandinRows.GetRows(rb.DataSource, rb.DataMember)
            If rows Is Nothing Then
                ' Without data the detail band prints once.
                rows = New List(Of Dictionary(Of String, Object)) From {If(parentRow, New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase))}
            End If

            Dim levels = BuildLevels(rb)
            rows = SortRows(rb, rows, levels)
            Dim st As New BaseState With {.Rows = rows}

            Dim first = If(rows.Count > 0, rows(0), parentRow)
            Dim all = LazyOf(Function() rows)
            For Each b In rb.Bands.OfType(Of ReportHeaderBand)()
                RenderBand(b, Context(first), If(reportHeader, body), all, all)
            Next
            RenderLevel(rb, st, levels, 0, rows, body)
            Dim last = If(rows.Count > 0, rows(rows.Count - 1), parentRow)
            For Each b In rb.Bands.OfType(Of ReportFooterBand)()
                RenderBand(b, Context(last), body, all, all)
            Next
            Return rows
        End Function

        Private Shared Function BuildLevels(rb As XtraReportBase) As List(Of Level)
            Dim byLevel As New SortedDictionary(Of Integer, Level)
            For Each h In rb.Bands.OfType(Of GroupHeaderBand)()
                If Not byLevel.ContainsKey(h.Level) Then byLevel(h.Level) = New Level()
                byLevel(h.Level).Header = h
                byLevel(h.Level).Fields.AddRange(h.GroupFields)
            Next
            For Each f In rb.Bands.OfType(Of GroupFooterBand)()
                If Not byLevel.ContainsKey(f.Level) Then byLevel(f.Level) = New Level()
                byLevel(f.Level).Footer = f
            Next
            ' The highest level is the outermost group.
            Return byLevel.Reverse().Select(Function(kv) kv.Value).ToList()
        End Function

        Private Shared Function SortRows(rb As XtraReportBase, rows As List(Of Dictionary(Of String, Object)), levels As List(Of Level)) As List(Of Dictionary(Of String, Object))
            Dim keys As New List(Of GroupField)
            For Each l In levels
                keys.AddRange(l.Fields.Where(Function(g) g.SortOrder <> XRColumnSortOrder.None))
            Next
            For Each d In rb.Bands.OfType(Of DetailBand)()
                keys.AddRange(d.SortFields.Where(Function(g) g.SortOrder <> XRColumnSortOrder.None))
            Next
            If keys.Count = 0 OrElse rows.Count < 2 Then Return rows
            Dim ordered As IOrderedEnumerable(Of Dictionary(Of String, Object)) = Nothing
            For Each k In keys
                Dim name = k.FieldName
                Dim cmp As New FieldComparer()
                Dim keyOf As Func(Of Dictionary(Of String, Object), Object) = Function(r) FieldOf(r, name)
                If ordered Is Nothing Then
                    ordered = If(k.SortOrder = XRColumnSortOrder.Descending, rows.OrderByDescending(keyOf, cmp), rows.OrderBy(keyOf, cmp))
                Else
                    ordered = If(k.SortOrder = XRColumnSortOrder.Descending, ordered.ThenByDescending(keyOf, cmp), ordered.ThenBy(keyOf, cmp))
                End If
            Next
            Return ordered.ToList()
        End Function

        Private Class FieldComparer
            Implements IComparer(Of Object)
            Public Function Compare(x As Object, y As Object) As Integer Implements IComparer(Of Object).Compare
                Return ReportExpression.CompareValues(x, y)
            End Function
        End Class

        Private Shared Function FieldOf(row As Dictionary(Of String, Object), name As String) As Object
            Dim found As Boolean
            Dim v = DevExpress.StandinRows.FieldValue(row, name, found)
            Return If(v Is DBNull.Value, Nothing, v)
        End Function

        Private Sub RenderLevel(rb As XtraReportBase, st As BaseState, levels As List(Of Level), index As Integer, subset As List(Of Dictionary(Of String, Object)), body As List(Of String))
            If index >= levels.Count Then
                For i = 0 To subset.Count - 1
                    st.Processed += 1
                    Dim row = subset(i)
                    ' In the detail band summaries run up to the current row.
                    Dim n = i + 1, done = st.Processed
                    Dim groupSoFar = LazyOf(Function() subset.Take(n).ToList())
                    Dim reportSoFar = LazyOf(Function() st.Rows.Take(done).ToList())
                    For Each d In rb.Bands.OfType(Of DetailBand)()
                        RenderBand(d, Context(row), body, groupSoFar, reportSoFar)
                    Next
                    For Each sub_ In rb.Bands.OfType(Of DetailReportBand)()
                        If sub_.Visible Then RenderBase(sub_, row, body)
                    Next
                Next
                Return
            End If

            Dim lvl = levels(index)
            For Each run In SplitRuns(subset, lvl.Fields)
                Dim upTo = Math.Min(st.Rows.Count, st.Processed + run.Count)
                Dim runRows = run
                Dim groupAll = LazyOf(Function() runRows)
                ' Group header summaries here run over every row up to the end of the group
                ' (upTo), while the footer uses the rows processed so far.
                If lvl.Header IsNot Nothing Then RenderBand(lvl.Header, Context(run(0)), body, groupAll, LazyOf(Function() st.Rows.Take(upTo).ToList()))
                RenderLevel(rb, st, levels, index + 1, run, body)
                Dim done = st.Processed
                If lvl.Footer IsNot Nothing Then RenderBand(lvl.Footer, Context(run(run.Count - 1)), body, groupAll, LazyOf(Function() st.Rows.Take(done).ToList()))
            Next
        End Sub

        Private Shared Function SplitRuns(rows As List(Of Dictionary(Of String, Object)), fields As List(Of GroupField)) As List(Of List(Of Dictionary(Of String, Object)))
            Dim result As New List(Of List(Of Dictionary(Of String, Object)))
            If rows.Count = 0 Then Return result
            Dim cur As New List(Of Dictionary(Of String, Object)) From {rows(0)}
            For i = 1 To rows.Count - 1
                Dim row = rows(i), head = cur(0)
                Dim same = fields.All(Function(f) ReportExpression.CompareValues(FieldOf(row, f.FieldName), FieldOf(head, f.FieldName)) = 0)
                If same Then
                    cur.Add(row)
                Else
                    result.Add(cur)
                    cur = New List(Of Dictionary(Of String, Object)) From {row}
                End If
            Next
            result.Add(cur)
            Return result
        End Function

        ' ---------------- bands and controls ----------------

        Private Class Item
            Public X, Y, W, H As Single
            Public Text As String
            Public Align As Integer
        End Class

        ' Rows that group / report summaries of the band being printed run over (built only when used).
        Private _groupRows As Lazy(Of List(Of Dictionary(Of String, Object)))
        Private _reportRows As Lazy(Of List(Of Dictionary(Of String, Object)))

        Private Sub RenderBand(band As Band, ctx As EvalContext, body As List(Of String), groupRows As Lazy(Of List(Of Dictionary(Of String, Object))), reportRows As Lazy(Of List(Of Dictionary(Of String, Object))))
            If band Is Nothing OrElse Not band.Visible Then Return
            If Not band.RaiseBeforePrint() OrElse Not band.Visible Then Return
            _groupRows = groupRows
            _reportRows = reportRows
            If band.PageBreak = PageBreak.BeforeBand Then body.Add(TextDocument.PageBreakMarker)
            Dim items As New List(Of Item)
            CollectItems(band.Controls, 0, 0, ctx, items, TypeOf band Is GroupBand)
            body.AddRange(Compose(items))
            If band.PageBreak = PageBreak.AfterBand Then body.Add(TextDocument.PageBreakMarker)
        End Sub

        Private Sub CollectItems(controls As XRControlCollection, offX As Single, offY As Single, ctx As EvalContext, items As List(Of Item), inGroup As Boolean)
            For Each c In controls.ToList()
                If Not c.Visible Then Continue For
                Dim x = offX + c.LocationFloat.X, y = offY + c.LocationFloat.Y
                If TypeOf c Is XRLabel OrElse TypeOf c Is XRPageInfo OrElse TypeOf c Is XRBarCode Then
                    Dim t = PrintText(c, ctx, inGroup)
                    If t Is Nothing Then Continue For
                    ' A barcode prints as its text between bars, not as the drawn symbol that
                    ' DevExpress renders.
                    If TypeOf c Is XRBarCode AndAlso t <> "" Then t = "|| " & t & " ||"
                    items.Add(New Item With {.X = x, .Y = y, .W = c.WidthF, .H = c.HeightF, .Text = t, .Align = TextLineComposer.AlignOf(c.TextAlignment)})
                    If c.Controls.Count > 0 Then CollectItems(c.Controls, x, y, ctx, items, inGroup)
                    Continue For
                End If
                If Not c.RaiseBeforePrint() OrElse Not c.Visible Then Continue For
                If TypeOf c Is XRTable Then
                    Dim rows = c.Controls.OfType(Of XRTableRow)().ToList()
                    If rows.Count = 0 Then Continue For
                    ' Every table row gets an equal share of the table height, so heights set on
                    ' individual rows are ignored.
                    Dim rowH = c.HeightF / rows.Count
                    For ri = 0 To rows.Count - 1
                        Dim row = rows(ri)
                        If Not row.Visible OrElse Not row.RaiseBeforePrint() Then Continue For
                        Dim cells = row.Controls.OfType(Of XRTableCell)().ToList()
                        Dim weights = cells.Select(Function(cell) If(cell.Weight > 0, cell.Weight, 1.0)).ToList()
                        Dim sumW = weights.Sum()
                        Dim tableW = If(c.WidthF > 0, c.WidthF, CSng(sumW))
                        Dim cx = x
                        For ci = 0 To cells.Count - 1
                            Dim cw = CSng(tableW * weights(ci) / Math.Max(sumW, 0.0001))
                            Dim cell = cells(ci)
                            Dim ct = If(cell.Visible, PrintText(cell, ctx, inGroup), Nothing)
                            If ct IsNot Nothing Then
                                items.Add(New Item With {.X = cx, .Y = y + ri * rowH, .W = cw, .H = rowH, .Text = ct, .Align = TextLineComposer.AlignOf(cell.TextAlignment)})
                                If cell.Controls.Count > 0 Then CollectItems(cell.Controls, cx, y + ri * rowH, ctx, items, inGroup)
                            End If
                            cx += cw
                        Next
                    Next
                ElseIf TypeOf c Is XRLine Then
                    Dim ln = DirectCast(c, XRLine)
                    ' Only horizontal lines that are at least as wide as they are tall print.
                    ' Vertical and slanted lines produce nothing, and every line style gives
                    ' hyphens, whereas DevExpress draws the line in its set direction and style.
                    If ln.LineDirection = LineDirection.Horizontal AndAlso c.WidthF >= c.HeightF Then
                        Dim n = Math.Max(1, CInt(c.WidthF / TextLineComposer.UnitsPerChar))
                        items.Add(New Item With {.X = x, .Y = y, .W = c.WidthF, .H = Math.Max(1, c.HeightF), .Text = New String(If(ln.LineStyle = DevExpress.Drawing.DXDashStyle.Solid, "-"c, "-"c), n)})
                    End If
                ElseIf TypeOf c Is XRPictureBox Then
                    ' Pictures have no text form.
                ElseIf TypeOf c Is XRChart Then
                    Dim ch = DirectCast(c, XRChart)
                    ' A chart prints as its series data laid out as text lines, in place of the
                    ' chart image DevExpress draws.
                    Dim lines = DevExpress.XtraCharts.ChartText.TableLines(ch.Series, ch.DataSource, ch.DataMember)
                    items.Add(New Item With {.X = x, .Y = y, .W = Math.Max(c.WidthF, 2000), .H = c.HeightF, .Text = String.Join(vbLf, lines)})
                Else
                    If c.Controls.Count > 0 Then CollectItems(c.Controls, x, y, ctx, items, inGroup)
                End If
            Next
        End Sub

        ''' <summary>Groups items into rows by their top edge and lays each row out as text.</summary>
        Private Shared Function Compose(items As List(Of Item)) As List(Of String)
            Dim result As New List(Of String)
            Dim sorted = items.OrderBy(Function(i) i.Y).ThenBy(Function(i) i.X).ToList()
            Dim idx = 0
            While idx < sorted.Count
                Dim top = sorted(idx).Y
                Dim tol = Math.Max(1.0F, Math.Min(sorted(idx).H, 12.0F) * 0.5F)
                Dim comp As New TextLineComposer()
                While idx < sorted.Count AndAlso sorted(idx).Y < top + tol
                    Dim it = sorted(idx)
                    comp.Add(it.X, it.W, it.Text, it.Align)
                    idx += 1
                End While
                For Each l In comp.Compose()
                    If l.Trim() <> "" Then result.Add(l)
                Next
            End While
            Return result
        End Function

        ''' <summary>
        ''' The text a control prints for the current row: its bound value goes into Text, then BeforePrint
        ''' runs (it may change Text or Visible, or cancel). Nothing when the control does not print.
        ''' </summary>
        Private Function PrintText(c As XRControl, ctx As EvalContext, inGroup As Boolean) As String
            Dim pi = TryCast(c, XRPageInfo)
            If pi Is Nothing Then
                Dim bound = BoundText(c, ctx, inGroup)
                If bound IsNot Nothing Then c.Text = bound
            End If
            If Not c.RaiseBeforePrint() OrElse Not c.Visible Then Return Nothing
            If pi IsNot Nothing Then Return BrickGraphics.PageInfoText(pi.PageInfo, c.TextFormatString)
            Return If(c.Text, "")
        End Function

        ''' <summary>The bound text of a control for the current row (summary, expression or binding); Nothing when unbound.</summary>
        Private Function BoundText(c As XRControl, ctx As EvalContext, inGroup As Boolean) As String
            Dim fmt = c.TextFormatString

            Dim lbl = TryCast(c, XRLabel)
            Dim summary = If(lbl IsNot Nothing, lbl.Summary, Nothing)
            Dim hasSummary = summary IsNot Nothing AndAlso summary.Running <> SummaryRunning.None
            If String.IsNullOrEmpty(fmt) AndAlso summary IsNot Nothing Then fmt = summary.FormatString

            Dim textBinding = c.ExpressionBindings.LastOrDefault(Function(b) String.Equals(b.PropertyName, "Text", StringComparison.OrdinalIgnoreCase))
            Dim oldBinding = c.DataBindings.LastOrDefault(Function(b) String.Equals(b.PropertyName, "Text", StringComparison.OrdinalIgnoreCase))

            Dim aggCtx = ctx.WithRow(ctx.Row)
            If hasSummary OrElse (textBinding IsNot Nothing AndAlso ReportExpression.ContainsAggregate(textBinding.Expression)) Then
                Select Case If(summary Is Nothing, SummaryRunning.None, summary.Running)
                    Case SummaryRunning.Group : aggCtx.AggregateRows = _groupRows.Value
                    ' Page summaries use the same rows as report summaries here, so they do not
                    ' restart on each page as they do in DevExpress.
                    Case SummaryRunning.Report, SummaryRunning.Page : aggCtx.AggregateRows = _reportRows.Value
                    Case Else : aggCtx.AggregateRows = If(inGroup, _groupRows, _reportRows).Value
                End Select
            End If
            Dim value As Object
            If textBinding IsNot Nothing Then
                Dim expr = textBinding.Expression
                If hasSummary AndAlso Not ReportExpression.ContainsAggregate(expr) Then
                    value = ReportExpression.Aggregate(summary.Func, aggCtx, Function(rc) ReportExpression.Evaluate(expr, rc))
                Else
                    value = ReportExpression.Evaluate(expr, aggCtx)
                End If
            ElseIf oldBinding IsNot Nothing Then
                If String.IsNullOrEmpty(fmt) Then fmt = oldBinding.FormatString
                If oldBinding.Parameter IsNot Nothing Then
                    value = oldBinding.Parameter.Value
                Else
                    Dim member = oldBinding.DataMember
                    If hasSummary Then
                        value = ReportExpression.Aggregate(summary.Func, aggCtx, Function(rc) ReportExpression.FieldValue(rc, member))
                    Else
                        value = ReportExpression.FieldValue(aggCtx, member)
                    End If
                End If
            Else
                Return Nothing
            End If
            Return FormatValue(value, fmt)
        End Function

        Friend Shared Function FormatValue(value As Object, fmt As String) As String
            If ReportExpression.IsNullValue(value) Then value = Nothing
            If String.IsNullOrEmpty(fmt) Then Return ReportExpression.ToText(value)
            Try
                Return String.Format(CultureInfo.CurrentCulture, fmt, If(value, ""))
            Catch
                Return ReportExpression.ToText(value)
            End Try
        End Function
    End Class

End Namespace
