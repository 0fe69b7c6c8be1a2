' Stand-in for DevExpress.XtraCharts (ChartControl, Series, SeriesPoint, views, XYDiagram, Legend).
' A chart shows its series' points as a table: one row per argument, one column per series.
Imports System.Drawing
Imports DevExpress.Utils

Namespace DevExpress.XtraCharts

    Public Enum ViewType
        Bar = 0
        StackedBar = 1
        FullStackedBar = 2
        SideBySideStackedBar = 3
        Pie = 4
        Doughnut = 5
        Point = 6
        Line = 7
        StepLine = 8
        Spline = 9
        Area = 10
        StackedArea = 11
        SplineArea = 12
    End Enum

    Public Enum DashStyle
        Empty = 0
        Solid = 1
        Dash = 2
        Dot = 3
        DashDot = 4
        DashDotDot = 5
    End Enum

    Partial Public Class LineStyle
        Public Property Thickness As Integer = 1
        Public Property DashStyle As DashStyle = DashStyle.Solid
    End Class

    Partial Public Class SeriesViewBase
        Public Property Color As Color = Color.Empty
    End Class

    Partial Public Class BarSeriesView
        Inherits SeriesViewBase
    End Class

    Partial Public Class SideBySideBarSeriesView
        Inherits BarSeriesView
    End Class

    Partial Public Class PieSeriesView
        Inherits SeriesViewBase
    End Class

    Partial Public Class LineSeriesView
        Inherits SeriesViewBase
        Public ReadOnly Property LineStyle As New LineStyle()
        Public Property MarkerVisibility As DefaultBoolean = DefaultBoolean.Default
    End Class

    Partial Public Class AreaSeriesView
        Inherits SeriesViewBase
        Public Property Transparency As Byte
    End Class

    Partial Public Class SeriesPoint
        Public Property Argument As String = ""
        Public Property Values As Double()
        Public Sub New()
            Values = New Double() {}
        End Sub
        Public Sub New(argument As Object, values As Double())
            Me.Argument = Convert.ToString(argument)
            Me.Values = If(values, New Double() {})
        End Sub
        Public Sub New(argument As Object, ParamArray values As Object())
            Me.Argument = Convert.ToString(argument)
            Me.Values = values.Select(Function(v) Convert.ToDouble(v)).ToArray()
        End Sub
    End Class

    Partial Public Class SeriesPointCollection
        Inherits ObjectModel.Collection(Of SeriesPoint)
        Public Sub AddRange(points As IEnumerable(Of SeriesPoint))
            For Each p In points
                Add(p)
            Next
        End Sub
    End Class

    Partial Public Class ValueDataMemberCollection
        Inherits ObjectModel.Collection(Of String)
        Public Sub AddRange(members As IEnumerable(Of String))
            For Each m In members
                Add(m)
            Next
        End Sub
    End Class

    Partial Public Class Series
        Public Property Name As String = ""
        Public Property View As SeriesViewBase
        Public ReadOnly Property Points As New SeriesPointCollection()
        Public Property ArgumentDataMember As String = ""
        Public ReadOnly Property ValueDataMembers As New ValueDataMemberCollection()
        Public Property CrosshairLabelPattern As String = ""

        Public Sub New()
            Me.New("", ViewType.Bar)
        End Sub

        Public Sub New(name As String, viewType As ViewType)
            Me.Name = name
            ' Point, StepLine and Spline all get a LineSeriesView here, Doughnut gets a
            ' PieSeriesView, StackedArea and SplineArea get an AreaSeriesView, and every stacked
            ' bar kind falls to a SideBySideBarSeriesView. DevExpress instead creates a view class
            ' of its own for each ViewType, such as PointSeriesView, SplineSeriesView or
            ' StackedBarSeriesView.
            Select Case viewType
                Case ViewType.Line, ViewType.StepLine, ViewType.Spline, ViewType.Point : View = New LineSeriesView()
                Case ViewType.Area, ViewType.StackedArea, ViewType.SplineArea : View = New AreaSeriesView()
                Case ViewType.Pie, ViewType.Doughnut : View = New PieSeriesView()
                Case Else : View = New SideBySideBarSeriesView()
            End Select
        End Sub
    End Class

    Partial Public Class SeriesCollection
        Inherits ObjectModel.Collection(Of Series)
        Public Event CollectionChanged As EventHandler
        Public Sub AddRange(items As IEnumerable(Of Series))
            For Each s In items
                MyBase.Add(s)
            Next
            RaiseEvent CollectionChanged(Me, EventArgs.Empty)
        End Sub
        Protected Overrides Sub InsertItem(index As Integer, item As Series)
            MyBase.InsertItem(index, item)
            RaiseEvent CollectionChanged(Me, EventArgs.Empty)
        End Sub
        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            RaiseEvent CollectionChanged(Me, EventArgs.Empty)
        End Sub
    End Class

    Partial Public Class Legend
        Public Property Visibility As DefaultBoolean = DefaultBoolean.Default
        Public Property Name As String = ""
    End Class

    Partial Public Class BorderOptions
        Public Property Visibility As DefaultBoolean = DefaultBoolean.Default
    End Class

    Partial Public Class AxisLabel
        Public Property TextPattern As String = ""
        Public Property Angle As Integer
    End Class

    Partial Public Class GridLines
        Public Property Visible As Boolean = True
        Public Property MinorVisible As Boolean
    End Class

    Partial Public Class Axis
        Public ReadOnly Property Label As New AxisLabel()
        Public ReadOnly Property GridLines As New GridLines()
    End Class

    Partial Public Class Diagram
    End Class

    Partial Public Class XYDiagram
        Inherits Diagram
        Public ReadOnly Property AxisX As New Axis()
        Public ReadOnly Property AxisY As New Axis()
    End Class

    ''' <summary>Shared chart helpers: the diagram for a set of series and the text table of their points.</summary>
    Friend NotInheritable Class ChartText
        Private Sub New()
        End Sub

        ''' <summary>An XYDiagram once there are series that are not pies; kept in cache so settings stick.</summary>
        Public Shared Function DiagramFor(series As SeriesCollection, ByRef cache As Diagram) As Diagram
            If series.Count = 0 Then Return cache
            ' When every series is a pie, this stub gives no diagram, or the XYDiagram cached
            ' earlier. DevExpress uses a SimpleDiagram for pie views.
            If series.All(Function(s) TypeOf s.View Is PieSeriesView) Then Return cache
            If cache Is Nothing Then cache = New XYDiagram()
            Return cache
        End Function

        ''' <summary>Points of each series (bound series read ArgumentDataMember/ValueDataMembers from the data).</summary>
        Public Shared Function PointsOf(s As Series, dataSource As Object, dataMember As String) As List(Of SeriesPoint)
            If s.Points.Count > 0 OrElse String.IsNullOrEmpty(s.ArgumentDataMember) OrElse dataSource Is Nothing Then Return s.Points.ToList()
            Dim result As New List(Of SeriesPoint)
            Dim rows = DevExpress.StandinRows.GetRows(dataSource, dataMember)
            If rows Is Nothing Then Return result
            For Each r In rows
                Dim found As Boolean
                Dim arg = DevExpress.StandinRows.FieldValue(r, s.ArgumentDataMember, found)
                Dim vals = s.ValueDataMembers.Select(Function(m)
                                                         Dim v = DevExpress.StandinRows.FieldValue(r, m, found)
                                                         Return If(v Is Nothing OrElse v Is DBNull.Value, 0.0, Convert.ToDouble(v))
                                                     End Function).ToArray()
                result.Add(New SeriesPoint(If(arg Is DBNull.Value, "", arg), vals))
            Next
            Return result
        End Function

        Public Shared Function TableLines(series As IEnumerable(Of Series), dataSource As Object, dataMember As String) As List(Of String)
            Dim list = series.ToList()
            Dim args As New List(Of String)
            Dim values As New Dictionary(Of String, Dictionary(Of String, Double))
            For Each s In list
                Dim m As New Dictionary(Of String, Double)
                For Each p In PointsOf(s, dataSource, dataMember)
                    If Not args.Contains(p.Argument) Then args.Add(p.Argument)
                    m(p.Argument) = If(p.Values IsNot Nothing AndAlso p.Values.Length > 0, p.Values(0), 0.0)
                Next
                values(s.Name & "#" & list.IndexOf(s)) = m
            Next
            Dim table As New List(Of String())
            Dim head As New List(Of String) From {""}
            head.AddRange(list.Select(Function(s) s.Name))
            table.Add(head.ToArray())
            For Each a In args
                Dim row As New List(Of String) From {a}
                For i = 0 To list.Count - 1
                    Dim m = values(list(i).Name & "#" & i)
                    row.Add(If(m.ContainsKey(a), m(a).ToString("#,##0.##"), ""))
                Next
                table.Add(row.ToArray())
            Next
            Return DevExpress.XtraPrinting.PrintableComponentLink.FormatTable(table)
        End Function
    End Class

    ''' <summary>Chart control: paints its series' points as a table.</summary>
    Partial Public Class ChartControl
        Inherits Control
        Implements ISupportInitialize

        Private _diagram As Diagram
        Public ReadOnly Property Series As New SeriesCollection()
        Public ReadOnly Property Legend As New Legend()
        Public ReadOnly Property BorderOptions As New BorderOptions()

        Public Sub New()
            DoubleBuffered = True
            BackColor = Color.White
            AddHandler Series.CollectionChanged, Sub() Invalidate()
        End Sub

        Public ReadOnly Property Diagram As Diagram
            Get
                Return ChartText.DiagramFor(Series, _diagram)
            End Get
        End Property

        Public Property SeriesSerializable As Series()
            Get
                Return Series.ToArray()
            End Get
            Set(value As Series())
                Series.Clear()
                If value IsNot Nothing Then Series.AddRange(value)
            End Set
        End Property

        ''' <summary>The table the chart shows.</summary>
        Public Function GetTableLines() As List(Of String)
            Return ChartText.TableLines(Series, Nothing, "")
        End Function

        ''' <summary>
        ''' The stub never draws a chart. It writes the text table from GetTableLines, in a
        ''' monospace font, one line per argument. Bound series show no points, because the table is
        ''' built with no data source, and only the first value of each point is shown. DevExpress
        ''' ChartControl draws the series graphically.
        ''' </summary>
        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Using f As New Font(FontFamily.GenericMonospace, 9.0F)
                Dim y = 4.0F
                For Each l In GetTableLines()
                    e.Graphics.DrawString(l, f, Brushes.Black, 4.0F, y)
                    y += f.GetHeight(e.Graphics)
                Next
            End Using
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            Invalidate()
        End Sub
    End Class

End Namespace
