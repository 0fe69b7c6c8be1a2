' Stand-in for the DevExpress report expression language, as far as the program's reports use it:
' [field], [a].[b], [Parameters.x], ?param, calculated fields, literals, arithmetic/comparison/And/Or,
' Iif, IsNull, Concat, ToStr, FormatString, Now, Today, Round, Abs, StartsWith and the summary functions
' sumSum/sumCount/sumAvg/sumMin/sumMax/sumRecordNumber (over the rows of the current summary scope).
Imports System.Globalization

Namespace DevExpress.XtraReports.UI

    Friend Class EvalContext
        Public Row As Dictionary(Of String, Object)
        Public Report As XtraReport
        ''' <summary>Rows a summary function runs over.</summary>
        Public AggregateRows As List(Of Dictionary(Of String, Object))
        Public ReadOnly InProgress As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)

        Public Function WithRow(r As Dictionary(Of String, Object)) As EvalContext
            Dim c As New EvalContext With {.Row = r, .Report = Report, .AggregateRows = AggregateRows}
            c.InProgress.UnionWith(InProgress)
            Return c
        End Function
    End Class

    Friend NotInheritable Class ReportExpression
        Private Shared ReadOnly Cache As New Dictionary(Of String, Func(Of EvalContext, Object))
        Private Shared ReadOnly AggregateNames As String() = {"sumSum", "sumCount", "sumAvg", "sumMin", "sumMax", "sumRecordNumber", "sumRunningSum", "sumDCount"}

        Private ReadOnly _toks As New List(Of String)
        Private _pos As Integer

        Public Shared Function ContainsAggregate(expr As String) As Boolean
            If String.IsNullOrEmpty(expr) Then Return False
            Return AggregateNames.Any(Function(n) expr.IndexOf(n & "(", StringComparison.OrdinalIgnoreCase) >= 0)
        End Function

        Public Shared Function Evaluate(expr As String, ctx As EvalContext) As Object
            If String.IsNullOrWhiteSpace(expr) Then Return Nothing
            Dim f As Func(Of EvalContext, Object) = Nothing
            SyncLock Cache
                If Not Cache.TryGetValue(expr, f) Then
                    Try
                        Dim p As New ReportExpression(expr)
                        f = p.ParseOr()
                        If p.Peek() <> "" Then Throw New FormatException("unexpected '" & p.Peek() & "'")
                    Catch ex As Exception
                        Trace.WriteLine("DevExpress stand-in: cannot read expression " & expr & ": " & ex.Message)
                        ' Text that does not parse is cached as a function that returns the text
                        ' itself, so the expression shows as written; DevExpress's
                        ' CriteriaOperator.Parse throws on such text instead.
                        Dim msg = expr
                        f = Function(c) msg
                    End Try
                    Cache(expr) = f
                End If
            End SyncLock
            Try
                Return f(ctx)
            Catch ex As Exception
                Trace.WriteLine("DevExpress stand-in: expression " & expr & " failed: " & ex.Message)
                Return Nothing
            End Try
        End Function

        ' ---------------- tokenizer ----------------
        Private Sub New(expr As String)
            Dim i = 0
            While i < expr.Length
                Dim ch = expr(i)
                If Char.IsWhiteSpace(ch) Then
                    i += 1
                ElseIf ch = "["c Then
                    Dim j = expr.IndexOf("]"c, i)
                    If j < 0 Then j = expr.Length
                    _toks.Add(expr.Substring(i, Math.Min(j + 1, expr.Length) - i))
                    i = j + 1
                ElseIf ch = "'"c Then
                    Dim sb As New System.Text.StringBuilder("'")
                    i += 1
                    While i < expr.Length
                        If expr(i) = "'"c Then
                            If i + 1 < expr.Length AndAlso expr(i + 1) = "'"c Then
                                sb.Append("'"c) : i += 2 : Continue While
                            End If
                            Exit While
                        End If
                        sb.Append(expr(i)) : i += 1
                    End While
                    i += 1
                    _toks.Add(sb.ToString())
                ElseIf Char.IsDigit(ch) Then
                    Dim j = i
                    While j < expr.Length AndAlso (Char.IsDigit(expr(j)) OrElse expr(j) = "."c)
                        j += 1
                    End While
                    If j < expr.Length AndAlso "mMdDfF".IndexOf(expr(j)) >= 0 Then j += 1
                    _toks.Add(expr.Substring(i, j - i))
                    i = j
                ElseIf Char.IsLetter(ch) OrElse ch = "_"c OrElse ch = "?"c Then
                    Dim j = i + 1
                    While j < expr.Length AndAlso (Char.IsLetterOrDigit(expr(j)) OrElse expr(j) = "_"c OrElse (ch = "?"c AndAlso expr(j) = "."c))
                        j += 1
                    End While
                    _toks.Add(expr.Substring(i, j - i))
                    i = j
                Else
                    Dim two = If(i + 1 < expr.Length, expr.Substring(i, 2), "")
                    If {"==", "!=", "<>", "<=", ">=", "&&", "||"}.Contains(two) Then
                        _toks.Add(two) : i += 2
                    Else
                        _toks.Add(ch.ToString()) : i += 1
                    End If
                End If
            End While
        End Sub

        Private Function Peek() As String
            Return If(_pos < _toks.Count, _toks(_pos), "")
        End Function

        Private Function [Next]() As String
            Dim t = Peek()
            _pos += 1
            Return t
        End Function

        Private Function Accept(ParamArray options As String()) As String
            Dim t = Peek()
            For Each o In options
                If String.Equals(t, o, StringComparison.OrdinalIgnoreCase) Then
                    _pos += 1
                    Return o
                End If
            Next
            Return Nothing
        End Function

        ' ---------------- parser (each node compiles to a function of the context) ----------------
        Private Function ParseOr() As Func(Of EvalContext, Object)
            Dim left = ParseAnd()
            While Accept("Or", "||") IsNot Nothing
                Dim l = left, r = ParseAnd()
                left = Function(c) ToBool(l(c)) OrElse ToBool(r(c))
            End While
            Return left
        End Function

        Private Function ParseAnd() As Func(Of EvalContext, Object)
            Dim left = ParseCompare()
            While Accept("And", "&&") IsNot Nothing
                Dim l = left, r = ParseCompare()
                left = Function(c) ToBool(l(c)) AndAlso ToBool(r(c))
            End While
            Return left
        End Function

        Private Function ParseCompare() As Func(Of EvalContext, Object)
            Dim left = ParseAdd()
            ' Only these operators are read here. DevExpress forms such as Like, In, Between or Is
            ' Null leave tokens unread in this stub, so the whole expression falls back to its own
            ' text.
            Dim op = Accept("==", "=", "!=", "<>", "<=", ">=", "<", ">")
            If op Is Nothing Then Return left
            Dim l = left, r = ParseAdd()
            Return Function(c)
                       Dim cmp = CompareValues(l(c), r(c))
                       Select Case op
                           Case "==", "=" : Return cmp = 0
                           Case "!=", "<>" : Return cmp <> 0
                           Case "<" : Return cmp < 0
                           Case ">" : Return cmp > 0
                           Case "<=" : Return cmp <= 0
                           Case Else : Return cmp >= 0
                       End Select
                   End Function
        End Function

        Private Function ParseAdd() As Func(Of EvalContext, Object)
            Dim left = ParseMul()
            Do
                Dim op = Accept("+", "-")
                If op Is Nothing Then Exit Do
                Dim l = left, r = ParseMul()
                If op = "+" Then
                    left = Function(c)
                               Dim a = l(c), b = r(c)
                               If TypeOf a Is String OrElse TypeOf b Is String Then Return ToText(a) & ToText(b)
                               Return ToDec(a) + ToDec(b)
                           End Function
                Else
                    left = Function(c) ToDec(l(c)) - ToDec(r(c))
                End If
            Loop
            Return left
        End Function

        Private Function ParseMul() As Func(Of EvalContext, Object)
            Dim left = ParseUnary()
            Do
                Dim op = Accept("*", "/", "%")
                If op Is Nothing Then Exit Do
                Dim l = left, r = ParseUnary()
                Select Case op
                    Case "*" : left = Function(c) ToDec(l(c)) * ToDec(r(c))
                    Case "/" : left = Function(c)
                                          Dim d = ToDec(r(c))
                                          Return If(d = 0D, CObj(Nothing), ToDec(l(c)) / d)
                                      End Function
                    Case Else : left = Function(c)
                                           Dim d = ToDec(r(c))
                                           Return If(d = 0D, CObj(Nothing), ToDec(l(c)) Mod d)
                                       End Function
                End Select
            Loop
            Return left
        End Function

        Private Function ParseUnary() As Func(Of EvalContext, Object)
            If Accept("-") IsNot Nothing Then
                Dim inner = ParseUnary()
                Return Function(c) -ToDec(inner(c))
            End If
            If Accept("Not", "!") IsNot Nothing Then
                Dim inner = ParseUnary()
                Return Function(c) Not ToBool(inner(c))
            End If
            Return ParsePrimary()
        End Function

        Private Function ParsePrimary() As Func(Of EvalContext, Object)
            Dim t = [Next]()
            If t = "" Then Throw New FormatException("unexpected end")
            If t = "(" Then
                Dim inner = ParseOr()
                ' A missing closing parenthesis is passed over without error, whereas DevExpress
                ' rejects such text.
                Accept(")")
                Return inner
            End If
            If t.StartsWith("'") Then
                Dim s = t.Substring(1)
                Return Function(c) s
            End If
            If Char.IsDigit(t(0)) Then
                Dim d = Decimal.Parse(t.TrimEnd("m"c, "M"c, "d"c, "D"c, "f"c, "F"c), CultureInfo.InvariantCulture)
                Return Function(c) d
            End If
            If t.StartsWith("?") Then
                Dim name = t.Substring(1)
                Return Function(c) ParameterValue(c, name)
            End If
            If t.StartsWith("[") Then
                Dim path = t.Trim("["c, "]"c)
                While Peek() = "." AndAlso _pos + 1 < _toks.Count AndAlso _toks(_pos + 1).StartsWith("[")
                    _pos += 1
                    path &= "." & [Next]().Trim("["c, "]"c)
                End While
                Return Function(c) FieldValue(c, path)
            End If
            If String.Equals(t, "True", StringComparison.OrdinalIgnoreCase) Then Return Function(c) True
            If String.Equals(t, "False", StringComparison.OrdinalIgnoreCase) Then Return Function(c) False
            If String.Equals(t, "Null", StringComparison.OrdinalIgnoreCase) Then Return Function(c) Nothing
            If Peek() = "(" Then
                [Next]()
                Dim args As New List(Of Func(Of EvalContext, Object))
                If Accept(")") Is Nothing Then
                    Do
                        args.Add(ParseOr())
                    Loop While Accept(",") IsNot Nothing
                    Accept(")")
                End If
                Return MakeCall(t, args)
            End If
            Dim plain = t
            Return Function(c) FieldValue(c, plain)
        End Function

        Private Shared Function MakeCall(name As String, args As List(Of Func(Of EvalContext, Object))) As Func(Of EvalContext, Object)
            Dim a0 As Func(Of EvalContext, Object) = If(args.Count > 0, args(0), Function(c As EvalContext) CObj(Nothing))
            Select Case name.ToLowerInvariant()
                Case "iif"
                    Return Function(c)
                               Dim i = 0
                               While i + 1 < args.Count
                                   If ToBool(args(i)(c)) Then Return args(i + 1)(c)
                                   i += 2
                               End While
                               Return If(i < args.Count, args(i)(c), Nothing)
                           End Function
                Case "isnull"
                    If args.Count >= 2 Then Return Function(c)
                                                       Dim v = a0(c)
                                                       Return If(IsNullValue(v), args(1)(c), v)
                                                   End Function
                    Return Function(c) IsNullValue(a0(c))
                Case "isnullorempty"
                    Return Function(c) ToText(a0(c)) = ""
                Case "concat"
                    Return Function(c) String.Concat(args.Select(Function(f) ToText(f(c))))
                Case "tostr"
                    Return Function(c) ToText(a0(c))
                Case "formatstring"
                    Return Function(c) String.Format(CultureInfo.CurrentCulture, ToText(a0(c)), args.Skip(1).Select(Function(f) f(c)).ToArray())
                Case "now"
                    Return Function(c) Date.Now
                Case "today"
                    Return Function(c) Date.Today
                Case "round"
                    Return Function(c) Math.Round(ToDec(a0(c)), If(args.Count > 1, CInt(ToDec(args(1)(c))), 0), MidpointRounding.AwayFromZero)
                Case "abs"
                    Return Function(c) Math.Abs(ToDec(a0(c)))
                Case "startswith"
                    Return Function(c) ToText(a0(c)).StartsWith(ToText(args(1)(c)), StringComparison.Ordinal)
                ' Here sumRunningSum gives the total over the whole summary scope, not the
                ' cumulative sum up to the current row that DevExpress gives.
                Case "sumsum", "sumrunningsum"
                    Return Function(c) Aggregate(SummaryFunc.Sum, c, a0)
                ' Here sumDCount counts every non-null value, like sumCount, while DevExpress
                ' counts only distinct values.
                Case "sumcount", "sumdcount"
                    Return Function(c) Aggregate(SummaryFunc.Count, c, a0)
                Case "sumavg"
                    Return Function(c) Aggregate(SummaryFunc.Avg, c, a0)
                Case "summin"
                    Return Function(c) Aggregate(SummaryFunc.Min, c, a0)
                Case "summax"
                    Return Function(c) Aggregate(SummaryFunc.Max, c, a0)
                Case "sumrecordnumber"
                    Return Function(c) Aggregate(SummaryFunc.RecordNumber, c, a0)
                Case Else
                    ' Any other function, such as Len, Upper or Substring, which DevExpress
                    ' provides, throws here during parsing, so the expression falls back to its
                    ' own text.
                    Throw New FormatException("unknown function " & name)
            End Select
        End Function

        ''' <summary>Applies a summary function to the value over every row of the context's aggregate rows.</summary>
        Public Shared Function Aggregate(func As SummaryFunc, ctx As EvalContext, value As Func(Of EvalContext, Object)) As Object
            Dim rows = If(ctx.AggregateRows, New List(Of Dictionary(Of String, Object)))
            ' Returns the count of rows in the scope rather than, as DevExpress does, the current
            ' record's position within it.
            If func = SummaryFunc.RecordNumber Then Return rows.Count
            Dim vals As New List(Of Object)
            For Each r In rows
                Dim v = value(ctx.WithRow(r))
                If Not IsNullValue(v) Then vals.Add(v)
            Next
            Select Case func
                Case SummaryFunc.Count : Return vals.Count
                Case SummaryFunc.DCount : Return vals.Select(Function(v) ToText(v)).Distinct().Count()
                Case SummaryFunc.Avg : Return If(vals.Count = 0, CObj(Nothing), vals.Average(Function(v) ToDec(v)))
                Case SummaryFunc.Min, SummaryFunc.Max
                    If vals.Count = 0 Then Return Nothing
                    Dim best = vals(0)
                    For Each v In vals
                        Dim cmp = CompareValues(v, best)
                        If (func = SummaryFunc.Min AndAlso cmp < 0) OrElse (func = SummaryFunc.Max AndAlso cmp > 0) Then best = v
                    Next
                    Return best
                Case Else
                    Dim s As Decimal = 0D
                    For Each v In vals
                        s += ToDec(v)
                    Next
                    Return s
            End Select
        End Function

        Public Shared Function ParameterValue(ctx As EvalContext, name As String) As Object
            If ctx.Report Is Nothing Then Return Nothing
            Dim p = ctx.Report.Parameters(name)
            Return If(p Is Nothing, Nothing, p.Value)
        End Function

        ''' <summary>A field path: Parameters.x, a calculated field, or a column of the current row.</summary>
        Public Shared Function FieldValue(ctx As EvalContext, path As String) As Object
            If path.StartsWith("Parameters.", StringComparison.OrdinalIgnoreCase) Then Return ParameterValue(ctx, path.Substring(11))
            Dim lastName = If(path.Contains("."), path.Substring(path.LastIndexOf("."c) + 1), path)
            If ctx.Report IsNot Nothing Then
                For Each cf In ctx.Report.CalculatedFields
                    If (String.Equals(cf.Name, path, StringComparison.OrdinalIgnoreCase) OrElse String.Equals(cf.Name, lastName, StringComparison.OrdinalIgnoreCase)) AndAlso Not ctx.InProgress.Contains(cf.Name) Then
                        Dim inner = ctx.WithRow(ctx.Row)
                        inner.InProgress.Add(cf.Name)
                        Return Evaluate(cf.Expression, inner)
                    End If
                Next
            End If
            Dim found As Boolean
            Dim v = DevExpress.StandinRows.FieldValue(ctx.Row, path, found)
            Return If(v Is DBNull.Value, Nothing, v)
        End Function

        ' ---------------- value helpers ----------------
        Public Shared Function IsNullValue(v As Object) As Boolean
            Return v Is Nothing OrElse v Is DBNull.Value
        End Function

        Public Shared Function ToText(v As Object) As String
            If IsNullValue(v) Then Return ""
            Return Convert.ToString(v, CultureInfo.CurrentCulture)
        End Function

        Public Shared Function ToBool(v As Object) As Boolean
            If IsNullValue(v) Then Return False
            If TypeOf v Is Boolean Then Return CBool(v)
            Dim b As Boolean
            If Boolean.TryParse(ToText(v), b) Then Return b
            Return ToDec(v) <> 0D
        End Function

        Public Shared Function ToDec(v As Object) As Decimal
            If IsNullValue(v) Then Return 0D
            Try
                If TypeOf v Is String Then
                    Dim d As Decimal
                    If Decimal.TryParse(CStr(v), NumberStyles.Any, CultureInfo.CurrentCulture, d) Then Return d
                    If Decimal.TryParse(CStr(v), NumberStyles.Any, CultureInfo.InvariantCulture, d) Then Return d
                    Return 0D
                End If
                Return Convert.ToDecimal(v, CultureInfo.InvariantCulture)
            Catch
                Return 0D
            End Try
        End Function

        Private Shared Function IsNumber(v As Object) As Boolean
            Return TypeOf v Is Decimal OrElse TypeOf v Is Double OrElse TypeOf v Is Single OrElse TypeOf v Is Integer OrElse
                   TypeOf v Is Long OrElse TypeOf v Is Short OrElse TypeOf v Is Byte OrElse TypeOf v Is UInteger OrElse TypeOf v Is ULong
        End Function

        Public Shared Function CompareValues(a As Object, b As Object) As Integer
            Dim an = IsNullValue(a), bn = IsNullValue(b)
            If an OrElse bn Then Return If(an AndAlso bn, 0, If(an, -1, 1))
            If IsNumber(a) AndAlso IsNumber(b) Then Return ToDec(a).CompareTo(ToDec(b))
            If TypeOf a Is Date AndAlso TypeOf b Is Date Then Return CDate(a).CompareTo(CDate(b))
            If TypeOf a Is Boolean OrElse TypeOf b Is Boolean Then Return ToBool(a).CompareTo(ToBool(b))
            Return String.CompareOrdinal(ToText(a), ToText(b))
        End Function
    End Class

End Namespace
