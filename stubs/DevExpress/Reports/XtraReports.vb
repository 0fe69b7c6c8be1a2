' Stand-in for DevExpress.XtraReports (XtraReport, bands, XR controls, bindings, summaries, parameters,
' ReportPrintTool). Reports render to the plain text page model DevExpress.XtraPrinting.TextDocument
' (see ReportRenderer.vb); previews and printing use that.
Imports System.Drawing
Imports DevExpress.Drawing
Imports DevExpress.Utils
Imports DevExpress.XtraPrinting

Namespace DevExpress.XtraReports
    Public Enum ScriptLanguage
        CSharp = 0
        VisualBasic = 1
        JScript = 2
    End Enum
End Namespace

Namespace DevExpress.XtraReports.Parameters

    Partial Public Class Parameter
        Inherits Component
        Private _value As Object
        Public Property Name As String = ""
        Public Property Description As String = ""
        Public Property Type As Type = GetType(String)
        Public Property Visible As Boolean = True
        Public Property ValueInfo As String = ""

        ''' <summary>The value; unset it is ValueInfo converted to Type, or the type's empty value.</summary>
        Public Property Value As Object
            Get
                If _value IsNot Nothing Then Return _value
                Try
                    If Not String.IsNullOrEmpty(ValueInfo) Then Return Convert.ChangeType(ValueInfo, If(Type, GetType(String)), Globalization.CultureInfo.InvariantCulture)
                Catch
                End Try
                If Type Is Nothing OrElse Type Is GetType(String) Then Return ""
                If Type.IsValueType Then Return Activator.CreateInstance(Type)
                Return Nothing
            End Get
            Set(value As Object)
                _value = value
            End Set
        End Property
    End Class

    Partial Public Class ParameterCollection
        Inherits ObjectModel.Collection(Of Parameter)
        Public Sub AddRange(items As IEnumerable(Of Parameter))
            For Each p In items
                Add(p)
            Next
        End Sub
        Default Public Overloads ReadOnly Property Item(name As String) As Parameter
            Get
                Return Me.FirstOrDefault(Function(p) String.Equals(p.Name, name, StringComparison.OrdinalIgnoreCase))
            End Get
        End Property
    End Class

End Namespace

Namespace DevExpress.XtraReports.UI

    Public Enum SummaryRunning
        None = 0
        Group = 1
        Page = 2
        Report = 3
    End Enum

    Public Enum SummaryFunc
        Sum = 0
        Avg = 1
        Count = 2
        Max = 3
        Min = 4
        RecordNumber = 5
        DCount = 6
    End Enum

    Public Enum XRColumnSortOrder
        None = 0
        Ascending = 1
        Descending = 2
    End Enum

    Public Enum GroupUnion
        None = 0
        WholePage = 1
        WithFirstDetail = 2
    End Enum

    Public Enum GroupFooterUnion
        None = 0
        WithLastDetail = 1
    End Enum

    Public Enum PageBreak
        None = 0
        BeforeBand = 1
        AfterBand = 2
        BeforeBandExceptFirstEntry = 3
        AfterBandExceptLastEntry = 4
    End Enum

    Public Enum LineDirection
        Horizontal = 0
        Vertical = 1
        Slant = 2
        BackSlant = 3
    End Enum

    Partial Public Class StylePriority
        Public Property UseFont As Boolean = True
        Public Property UseTextAlignment As Boolean = True
        Public Property UseBackColor As Boolean = True
        Public Property UseForeColor As Boolean = True
    End Class

    Partial Public Class ExpressionBinding
        Public Property EventName As String = "BeforePrint"
        Public Property PropertyName As String = ""
        Public Property Expression As String = ""
        Public Sub New(eventName As String, propertyName As String, expression As String)
            Me.EventName = eventName : Me.PropertyName = propertyName : Me.Expression = expression
        End Sub
    End Class

    Partial Public Class ExpressionBindingCollection
        Inherits ObjectModel.Collection(Of ExpressionBinding)
        Public Sub AddRange(items As IEnumerable(Of ExpressionBinding))
            For Each b In items
                Add(b)
            Next
        End Sub
    End Class

    ''' <summary>Old-style binding of a property to a data field or a parameter.</summary>
    Partial Public Class XRBinding
        Public Property PropertyName As String = ""
        Public Property DataSource As Object
        Public Property DataMember As String = ""
        Public Property FormatString As String = ""
        Public Property Parameter As DevExpress.XtraReports.Parameters.Parameter
        Public Sub New(propertyName As String, dataSource As Object, dataMember As String)
            Me.PropertyName = propertyName : Me.DataSource = dataSource : Me.DataMember = If(dataMember, "")
        End Sub
        Public Sub New(propertyName As String, dataSource As Object, dataMember As String, formatString As String)
            Me.New(propertyName, dataSource, dataMember)
            Me.FormatString = If(formatString, "")
        End Sub
        Public Sub New(parameter As DevExpress.XtraReports.Parameters.Parameter, propertyName As String, formatString As String)
            Me.Parameter = parameter : Me.PropertyName = propertyName : Me.FormatString = If(formatString, "")
        End Sub
    End Class

    Partial Public Class XRBindingCollection
        Inherits ObjectModel.Collection(Of XRBinding)
        Public Sub AddRange(items As IEnumerable(Of XRBinding))
            For Each b In items
                Add(b)
            Next
        End Sub
    End Class

    Partial Public Class XRSummary
        Public Property Running As SummaryRunning = SummaryRunning.None
        Public Property Func As SummaryFunc = SummaryFunc.Sum
        Public Property FormatString As String = ""
        Public Property IgnoreNullValues As Boolean
        Public Sub New()
        End Sub
    End Class

    Partial Public Class GroupField
        Public Property FieldName As String = ""
        Public Property SortOrder As XRColumnSortOrder = XRColumnSortOrder.Ascending
        Public Sub New(fieldName As String)
            Me.FieldName = fieldName
        End Sub
        Public Sub New(fieldName As String, sortOrder As XRColumnSortOrder)
            Me.FieldName = fieldName : Me.SortOrder = sortOrder
        End Sub
    End Class

    Partial Public Class GroupFieldCollection
        Inherits ObjectModel.Collection(Of GroupField)
        Public Sub AddRange(items As IEnumerable(Of GroupField))
            For Each g In items
                Add(g)
            Next
        End Sub
    End Class

    Partial Public Class CalculatedField
        Inherits Component
        Public Property Name As String = ""
        Public Property Expression As String = ""
        Public Property DataMember As String = ""
        Public Property DisplayName As String = ""
        Public Sub New()
        End Sub
    End Class

    Partial Public Class CalculatedFieldCollection
        Inherits ObjectModel.Collection(Of CalculatedField)
        Public Sub AddRange(items As IEnumerable(Of CalculatedField))
            For Each c In items
                Add(c)
            Next
        End Sub
    End Class

    Partial Public Class XRControlStyle
        Inherits Component
        Public Property Name As String = ""
        Public Property BackColor As Color = Color.Empty
        Public Property BorderColor As Color = Color.Empty
        Public Property Borders As BorderSide = BorderSide.None
        Public Property BorderWidth As Single = 1
        Public Property Font As DXFont
        Public Property ForeColor As Color = Color.Empty
        Public Property Padding As PaddingInfo
        Public Property TextAlignment As TextAlignment = TextAlignment.TopLeft
    End Class

    Partial Public Class XRControlStyleSheet
        Inherits ObjectModel.Collection(Of XRControlStyle)
        Public Sub AddRange(items As IEnumerable(Of XRControlStyle))
            For Each s In items
                Add(s)
            Next
        End Sub
    End Class

    ''' <summary>Child controls of a report element; keeps each child's Parent.</summary>
    Partial Public Class XRControlCollection
        Inherits ObjectModel.Collection(Of XRControl)
        Private ReadOnly _owner As XRControl
        Public Sub New(owner As XRControl)
            _owner = owner
        End Sub
        Public Sub AddRange(items As IEnumerable(Of XRControl))
            For Each c In items
                Add(c)
            Next
        End Sub
        Protected Overrides Sub InsertItem(index As Integer, item As XRControl)
            MyBase.InsertItem(index, item)
            If item IsNot Nothing Then item.Parent = _owner
        End Sub
        Default Public Overloads ReadOnly Property Item(name As String) As XRControl
            Get
                Return Me.FirstOrDefault(Function(c) String.Equals(c.Name, name, StringComparison.OrdinalIgnoreCase))
            End Get
        End Property
    End Class

    ''' <summary>A typed view over an element's Controls (table rows, row cells).</summary>
    Partial Public Class XRTypedControlList(Of T As XRControl)
        Implements IEnumerable(Of T)
        Private ReadOnly _controls As XRControlCollection
        Friend Sub New(controls As XRControlCollection)
            _controls = controls
        End Sub
        Public Sub Add(item As T)
            _controls.Add(item)
        End Sub
        Public Sub AddRange(items As IEnumerable(Of T))
            For Each i In items
                _controls.Add(i)
            Next
        End Sub
        Public ReadOnly Property Count As Integer
            Get
                Return _controls.OfType(Of T)().Count()
            End Get
        End Property
        Default Public ReadOnly Property Item(index As Integer) As T
            Get
                Return _controls.OfType(Of T)().ElementAt(index)
            End Get
        End Property
        Public Function GetEnumerator() As IEnumerator(Of T) Implements IEnumerable(Of T).GetEnumerator
            Return _controls.OfType(Of T)().ToList().GetEnumerator()
        End Function
        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    ''' <summary>Base of every report element: position, size, look, text and its bindings.</summary>
    Partial Public Class XRControl
        Inherits Component

        Private _location As PointFloat
        Private _size As SizeF = New SizeF(100, 23)

        Public Sub New()
            Controls = New XRControlCollection(Me)
        End Sub

        Public Property Name As String = ""
        Public Overridable Property Text As String = ""
        Public Property Visible As Boolean = True
        Public Property Font As DXFont
        Public Property ForeColor As Color = Color.Empty
        Public Property BackColor As Color = Color.Empty
        Public Property BorderColor As Color = Color.Empty
        Public Property BorderWidth As Single = 1
        Public Property Borders As BorderSide = BorderSide.None
        Public Property Padding As PaddingInfo
        Public Property TextAlignment As TextAlignment = TextAlignment.TopLeft
        Public Property CanGrow As Boolean = True
        Public Property CanShrink As Boolean
        Public Property Multiline As Boolean
        Public Property WordWrap As Boolean = True
        Public Property KeepTogether As Boolean
        Public Property StyleName As String = ""
        Public Property TextFormatString As String = ""
        Public ReadOnly Property StylePriority As New StylePriority()
        Public ReadOnly Property ExpressionBindings As New ExpressionBindingCollection()
        Public ReadOnly Property DataBindings As New XRBindingCollection()
        Public ReadOnly Property Controls As XRControlCollection
        Public Property Parent As XRControl

        ''' <summary>Raised while rendering, before the control's text is used; Cancel hides it for that pass.</summary>
        Public Event BeforePrint As EventHandler(Of CancelEventArgs)

        Friend Function RaiseBeforePrint() As Boolean
            Dim e As New CancelEventArgs()
            RaiseEvent BeforePrint(Me, e)
            Return Not e.Cancel
        End Function

        Public Property LocationFloat As PointFloat
            Get
                Return _location
            End Get
            Set(value As PointFloat)
                _location = value
            End Set
        End Property

        Public Property LocationF As PointF
            Get
                Return New PointF(_location.X, _location.Y)
            End Get
            Set(value As PointF)
                _location = New PointFloat(value.X, value.Y)
            End Set
        End Property

        Public Overridable Property SizeF As SizeF
            Get
                Return _size
            End Get
            Set(value As SizeF)
                _size = value
            End Set
        End Property

        Public Property BoundsF As RectangleF
            Get
                Return New RectangleF(_location.X, _location.Y, SizeF.Width, SizeF.Height)
            End Get
            Set(value As RectangleF)
                _location = New PointFloat(value.X, value.Y)
                SizeF = New SizeF(value.Width, value.Height)
            End Set
        End Property

        Public Overridable Property WidthF As Single
            Get
                Return SizeF.Width
            End Get
            Set(value As Single)
                SizeF = New SizeF(value, SizeF.Height)
            End Set
        End Property

        Public Overridable Property HeightF As Single
            Get
                Return SizeF.Height
            End Get
            Set(value As Single)
                SizeF = New SizeF(SizeF.Width, value)
            End Set
        End Property

        Public ReadOnly Property Report As XtraReport
            Get
                Dim p As XRControl = Me
                While p IsNot Nothing
                    If TypeOf p Is XtraReport Then Return DirectCast(p, XtraReport)
                    p = p.Parent
                End While
                Return Nothing
            End Get
        End Property

        ''' <summary>Finds a control by name among this element's descendants.</summary>
        Public Overridable Function FindControl(name As String, ignoreCase As Boolean) As XRControl
            For Each c In Controls
                If String.Equals(c.Name, name, If(ignoreCase, StringComparison.OrdinalIgnoreCase, StringComparison.Ordinal)) Then Return c
                Dim inner = c.FindControl(name, ignoreCase)
                If inner IsNot Nothing Then Return inner
            Next
            Return Nothing
        End Function
    End Class

    Partial Public Class XRLabel
        Inherits XRControl
        Public Property Summary As XRSummary
    End Class

    Partial Public Class XRTableCell
        Inherits XRLabel
        Private _weight As Double = 0
        Public Property Weight As Double
            Get
                Return _weight
            End Get
            Set(value As Double)
                _weight = value
            End Set
        End Property
        ''' <summary>Setting the width also sets the weight (cells share their row's width by weight).</summary>
        Public Overrides Property WidthF As Single
            Get
                Return MyBase.WidthF
            End Get
            Set(value As Single)
                MyBase.WidthF = value
                _weight = value
            End Set
        End Property
    End Class

    Partial Public Class XRTableRow
        Inherits XRControl
        Public Property Weight As Double = 1
        Public ReadOnly Property Cells As XRTypedControlList(Of XRTableCell)
            Get
                Return New XRTypedControlList(Of XRTableCell)(Controls)
            End Get
        End Property
    End Class

    Partial Public Class XRTable
        Inherits XRControl
        Public ReadOnly Property Rows As XRTypedControlList(Of XRTableRow)
            Get
                Return New XRTypedControlList(Of XRTableRow)(Controls)
            End Get
        End Property
    End Class

    Partial Public Class XRLine
        Inherits XRControl
        Public Property LineStyle As DXDashStyle = DXDashStyle.Solid
        Public Property LineDirection As LineDirection = LineDirection.Horizontal
    End Class

    Partial Public Class XRPageInfo
        Inherits XRControl
        Public Property PageInfo As DevExpress.XtraPrinting.PageInfo = DevExpress.XtraPrinting.PageInfo.NumberOfTotal
    End Class

    Partial Public Class XRPictureBox
        Inherits XRControl
        Public Property Image As Image
        Public Property Sizing As ImageSizeMode = ImageSizeMode.Normal
    End Class

    Partial Public Class XRBarCode
        Inherits XRControl
        Public Property Symbology As DevExpress.XtraPrinting.BarCode.BarCodeGeneratorBase
        Public Property AutoModule As Boolean
    End Class

    Partial Public Class XRPanel
        Inherits XRControl
    End Class

    ''' <summary>A chart inside a report: its points print as a table (argument per row, one column per series).</summary>
    Partial Public Class XRChart
        Inherits XRControl
        Public Property DataSource As Object
        Public Property DataMember As String = ""
        Public ReadOnly Property Series As New DevExpress.XtraCharts.SeriesCollection()
        Public ReadOnly Property Legend As New DevExpress.XtraCharts.Legend()
        Public ReadOnly Property Diagram As DevExpress.XtraCharts.Diagram
            Get
                Return DevExpress.XtraCharts.ChartText.DiagramFor(Series, _diagram)
            End Get
        End Property
        Private _diagram As DevExpress.XtraCharts.Diagram
    End Class

    ' ---------------- bands ----------------

    Partial Public Class Band
        Inherits XRControl
        Public Property PageBreak As PageBreak = PageBreak.None
        Public Sub New()
            SizeF = New SizeF(650, 100)
        End Sub
    End Class

    Partial Public Class TopMarginBand
        Inherits Band
    End Class

    Partial Public Class BottomMarginBand
        Inherits Band
    End Class

    Partial Public Class ReportHeaderBand
        Inherits Band
    End Class

    Partial Public Class ReportFooterBand
        Inherits Band
        Public Property PrintAtBottom As Boolean
    End Class

    Partial Public Class PageHeaderBand
        Inherits Band
    End Class

    Partial Public Class PageFooterBand
        Inherits Band
    End Class

    Partial Public Class DetailBand
        Inherits Band
        Public ReadOnly Property SortFields As New GroupFieldCollection()
    End Class

    Partial Public Class GroupBand
        Inherits Band
        Public Property Level As Integer
        Public Property RepeatEveryPage As Boolean
    End Class

    Partial Public Class GroupHeaderBand
        Inherits GroupBand
        Public ReadOnly Property GroupFields As New GroupFieldCollection()
        Public Property GroupUnion As GroupUnion = GroupUnion.None
    End Class

    Partial Public Class GroupFooterBand
        Inherits GroupBand
        Public Property GroupUnion As GroupFooterUnion = GroupFooterUnion.None
        Public Property PrintAtBottom As Boolean
    End Class

    Partial Public Class BandCollection
        Inherits ObjectModel.Collection(Of Band)
        Private ReadOnly _owner As XRControl
        Public Sub New(owner As XRControl)
            _owner = owner
        End Sub
        Public Sub AddRange(items As IEnumerable(Of Band))
            For Each b In items
                Add(b)
            Next
        End Sub
        Protected Overrides Sub InsertItem(index As Integer, item As Band)
            MyBase.InsertItem(index, item)
            If item IsNot Nothing Then item.Parent = _owner
        End Sub
    End Class

    ''' <summary>Report or detail report: bands plus the data they print.</summary>
    Partial Public Class XtraReportBase
        Inherits Band
        Public ReadOnly Property Bands As BandCollection
        Public Property DataSource As Object
        Public Property DataMember As String = ""
        Public Sub New()
            Bands = New BandCollection(Me)
        End Sub
        Public Overrides Function FindControl(name As String, ignoreCase As Boolean) As XRControl
            For Each b In Bands
                If String.Equals(b.Name, name, If(ignoreCase, StringComparison.OrdinalIgnoreCase, StringComparison.Ordinal)) Then Return b
                Dim c = b.FindControl(name, ignoreCase)
                If c IsNot Nothing Then Return c
            Next
            Return MyBase.FindControl(name, ignoreCase)
        End Function
    End Class

    Partial Public Class DetailReportBand
        Inherits XtraReportBase
        Public Property Level As Integer
    End Class

    Partial Public Class XtraReport
        Inherits XtraReportBase
        Implements ISupportInitialize

        Private _pageWidth As Integer = 0
        Private _pageHeight As Integer = 0

        Public ReadOnly Property Parameters As New DevExpress.XtraReports.Parameters.ParameterCollection()
        Public ReadOnly Property CalculatedFields As New CalculatedFieldCollection()
        Public ReadOnly Property StyleSheet As New XRControlStyleSheet()
        Public ReadOnly Property ComponentStorage As New List(Of IComponent)
        Public Property Margins As New DXMargins(100, 100, 100, 100)
        Public Property PaperKind As DevExpress.Drawing.Printing.DXPaperKind = DevExpress.Drawing.Printing.DXPaperKind.Letter
        Public Property Landscape As Boolean
        Public Property RollPaper As Boolean
        Public Property PrinterName As String = ""
        Public Property DisplayName As String = ""
        Public Property RequestParameters As Boolean = True
        Public Property Version As String = ""
        Public Property ScriptLanguage As DevExpress.XtraReports.ScriptLanguage

        ''' <summary>The pages rendered by the last CreateDocument (text lines per page).</summary>
        Public ReadOnly Property RenderedDocument As TextDocument
            Get
                Return _document
            End Get
        End Property
        Private _document As TextDocument

        Public Sub New()
        End Sub

        Public Property PageWidth As Integer
            Get
                If _pageWidth > 0 AndAlso PaperKind = DevExpress.Drawing.Printing.DXPaperKind.Custom Then Return _pageWidth
                Dim s = PaperSize()
                Return If(Landscape, s.Height, s.Width)
            End Get
            Set(value As Integer)
                _pageWidth = value
            End Set
        End Property

        Public Property PageHeight As Integer
            Get
                If _pageHeight > 0 AndAlso PaperKind = DevExpress.Drawing.Printing.DXPaperKind.Custom Then Return _pageHeight
                Dim s = PaperSize()
                Return If(Landscape, s.Width, s.Height)
            End Get
            Set(value As Integer)
                _pageHeight = value
            End Set
        End Property

        Private Function PaperSize() As Size
            Select Case PaperKind
                Case DevExpress.Drawing.Printing.DXPaperKind.A4 : Return New Size(827, 1169)
                Case DevExpress.Drawing.Printing.DXPaperKind.A5 : Return New Size(583, 827)
                Case DevExpress.Drawing.Printing.DXPaperKind.Legal : Return New Size(850, 1400)
                Case DevExpress.Drawing.Printing.DXPaperKind.Folio : Return New Size(850, 1300)
                Case DevExpress.Drawing.Printing.DXPaperKind.Custom
                    Return New Size(If(_pageWidth > 0, _pageWidth, 850), If(_pageHeight > 0, _pageHeight, 1100))
                Case Else : Return New Size(850, 1100)
            End Select
        End Function

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        ''' <summary>Renders the report from its data, parameters and bands into RenderedDocument.</summary>
        Public Sub CreateDocument()
            ' The stub renders synchronously each time this is called and keeps only the latest
            ' result; a later preview or print uses whatever this last produced.
            _document = ReportRenderer.Render(Me)
        End Sub

        ''' <summary>
        ''' The flag is ignored here and the pages are rendered at once, unlike DevExpress, where
        ''' True builds the pages in the background.
        ''' </summary>
        Public Sub CreateDocument(buildPagesInBackground As Boolean)
            CreateDocument()
        End Sub

        Private Function EnsureDocument() As TextDocument
            If _document Is Nothing Then CreateDocument()
            Return _document
        End Function

        ''' <summary>
        ''' This always renders again before showing, so the preview reflects any change to data or
        ''' parameters made since the last render, while Print reuses an earlier render through
        ''' EnsureDocument.
        ''' </summary>
        Public Sub ShowPreview()
            CreateDocument()
            _document.ShowPreview(False, PrinterName)
        End Sub

        Public Sub ShowPreviewDialog()
            CreateDocument()
            _document.ShowPreview(True, PrinterName)
        End Sub

        ''' <summary>
        ''' This stub shows the same plain preview as ShowPreview, unlike DevExpress, where this
        ''' opens a preview window with a ribbon toolbar.
        ''' </summary>
        Public Sub ShowRibbonPreview()
            ShowPreview()
        End Sub

        ''' <summary>
        ''' This stub shows the same modal preview as ShowPreviewDialog, unlike DevExpress, which
        ''' opens the ribbon-style preview.
        ''' </summary>
        Public Sub ShowRibbonPreviewDialog()
            ShowPreviewDialog()
        End Sub

        ''' <summary>Sends the rendered pages to the printer (PrinterName, or the given one); see TextDocument.Print.</summary>
        Public Sub Print(Optional printerName As String = "")
            EnsureDocument().Print(If(String.IsNullOrEmpty(printerName), Me.PrinterName, printerName))
        End Sub

        ''' <summary>
        ''' This stub returns OK whatever happens in the print dialog, unlike DevExpress, where the
        ''' result follows the user's choice in that dialog.
        ''' </summary>
        Public Function PrintDialog() As DialogResult?
            EnsureDocument().PrintWithDialog(PrinterName)
            Return DialogResult.OK
        End Function

    End Class

    ''' <summary>Shows or prints a report.</summary>
    Partial Public Class ReportPrintTool
        Implements IDisposable
        Public ReadOnly Property Report As XtraReport
        Public Sub New(report As XtraReport)
            Me.Report = report
        End Sub
        Public Sub New(report As XtraReport, createDocument As Boolean)
            Me.Report = report
            If createDocument Then report.CreateDocument()
        End Sub
        Public Sub ShowPreview()
            Report.ShowPreview()
        End Sub
        Public Sub ShowPreviewDialog()
            Report.ShowPreviewDialog()
        End Sub
        Public Sub ShowRibbonPreview()
            Report.ShowRibbonPreview()
        End Sub
        Public Sub ShowRibbonPreviewDialog()
            Report.ShowRibbonPreviewDialog()
        End Sub
        Public Sub Print(Optional printerName As String = "")
            Report.Print(printerName)
        End Sub
        Public Function PrintDialog() As DialogResult?
            Return Report.PrintDialog()
        End Function
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

End Namespace
