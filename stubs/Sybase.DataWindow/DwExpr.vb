' Stand-in for the DataWindow library's expression language (filters, sorts, FindRow, computed fields, Evaluate).
Namespace Sybase.DataWindow
    Friend Class DwNode
        Friend Op As String      ' lit col cmp fn and or like in between = <> < > <= >= + -
        Friend Val As Object     ' literal, column index, computed DwObj or function name
        Friend Scope As String = "all"
        Friend ReadOnly K As New List(Of DwNode)
        Friend Sub New(op As String, val As Object, ParamArray kids As DwNode())
            Me.Op = op : Me.Val = val : K.AddRange(kids)
        End Sub
    End Class

    Partial Public Class DwData
        Private _tok As List(Of String), _p As Integer
        Private ReadOnly _parsed As New Dictionary(Of String, DwNode)

        Friend Function Parse(expr As String) As DwNode
            Dim n As DwNode = Nothing
            If _parsed.TryGetValue(expr, n) Then Return n
            _tok = Tokens(expr) : _p = 0
            n = POr()
            If _p < _tok.Count Then Throw New ArgumentException("bad expression near " & _tok(_p) & ": " & expr)
            _parsed(expr) = n
            Return n
        End Function

        Private Shared Function Tokens(s As String) As List(Of String)
            Dim t As New List(Of String), i As Integer = 0
            While i < s.Length
                Dim c As Char = s(i), j As Integer = i + 1
                If Char.IsWhiteSpace(c) Then i += 1 : Continue While
                If c = "'"c Then
                    While j < s.Length AndAlso s(j) <> c : j += If(s(j) = "~"c, 2, 1) : End While
                    j += 1
                ElseIf Char.IsDigit(c) Then
                    While j < s.Length AndAlso (Char.IsDigit(s(j)) OrElse s(j) = "."c) : j += 1 : End While
                ElseIf Char.IsLetter(c) OrElse c = "_"c Then
                    While j < s.Length AndAlso (Char.IsLetterOrDigit(s(j)) OrElse s(j) = "_"c) : j += 1 : End While
                ElseIf j < s.Length AndAlso "<>".IndexOf(c) >= 0 AndAlso "<>=".IndexOf(s(j)) >= 0 Then
                    j += 1
                End If
                t.Add(s.Substring(i, Math.Min(j, s.Length) - i))
                i = j
            End While
            Return t
        End Function

        Private Function Peek(Optional k As Integer = 0) As String
            Return If(_p + k < _tok.Count, _tok(_p + k).ToLower(), "")
        End Function
        Private Function Take(Optional want As String = Nothing) As String
            If want IsNot Nothing AndAlso Peek() <> want Then Throw New ArgumentException("expected " & want)
            _p += 1
            Return _tok(_p - 1)
        End Function

        Private Function POr() As DwNode
            Dim n As DwNode = PAnd()
            While Peek() = "or" : Take() : n = New DwNode("or", Nothing, n, PAnd()) : End While
            Return n
        End Function
        Private Function PAnd() As DwNode
            Dim n As DwNode = PCmp()
            While Peek() = "and" : Take() : n = New DwNode("and", Nothing, n, PCmp()) : End While
            Return n
        End Function
        Private Function PCmp() As DwNode
            Dim a As DwNode = PAdd()
            Dim op As String = Peek(), n As DwNode
            Select Case op
                Case "=", "<>", "<", ">", "<=", ">=", "like"
                    Take() : n = New DwNode(op, Nothing, a, PAdd())
                Case "in"
                    Take() : Take("(") : n = New DwNode("in", Nothing, a)
                    Do : n.K.Add(PAdd()) : Loop While Take() = ","
                Case "between"
                    Take() : n = New DwNode("between", Nothing, a, PAdd())
                    Take("and") : n.K.Add(PAdd())
                Case Else
                    Return a
            End Select
            Return n
        End Function
        Private Function PAdd() As DwNode
            Dim n As DwNode = PPrim()
            ' Only + and - are parsed, so * or / stays unread and Parse throws, while the
            ' DataWindow expression language multiplies and divides.
            While Peek() = "+" OrElse Peek() = "-" : n = New DwNode(Take(), Nothing, n, PPrim()) : End While
            Return n
        End Function
        Private Function PPrim() As DwNode
            If _p >= _tok.Count Then Throw New ArgumentException("unexpected end of expression")
            Dim t As String = Take(), c As Char = t(0)
            If t = "(" Then
                Dim n As DwNode = POr() : Take(")") : Return n
            End If
            If c = "'"c Then Return New DwNode("lit", System.Text.RegularExpressions.Regex.Replace(t.Substring(1, Math.Max(0, t.Length - 2)), "~(.)", "$1"))
            If Char.IsDigit(c) Then Return New DwNode("lit", Decimal.Parse(t, Globalization.CultureInfo.InvariantCulture))
            ' A double-quoted string, a leading minus or the word NOT ends in an error here or as
            ' an unknown column, though DataWindow expressions accept all three.
            If Not (Char.IsLetter(c) OrElse c = "_"c) Then Throw New ArgumentException("unexpected " & t)
            If Peek() = "(" Then
                Take()
                Dim f As New DwNode("fn", t.ToLower())
                If Peek() <> ")" Then
                    Do
                        f.K.Add(POr())
                        If Peek() = "for" Then
                            Take() : f.Scope = Take().ToLower()
                            If f.Scope = "group" Then f.Scope &= Take()
                        End If
                    Loop While Take() = ","
                Else
                    Take()
                End If
                Return f
            End If
            Dim o As DwObj = Nothing
            If Def IsNot Nothing AndAlso Def.Objs.TryGetValue(t, o) Then
                If o.Kind = "column" Then Return New DwNode("col", o.Index)
                If o.Kind = "compute" Then Return New DwNode("cmp", o)
            End If
            Throw New ArgumentException("unknown column " & t)
        End Function

        ' ---- evaluation (row is 1-based in the primary buffer)
        Friend Function Eval(expr As String, row As Integer) As Object
            Return Ev(Parse(expr), row)
        End Function
        Friend Function IsTrue(n As DwNode, row As Integer) As Boolean
            Dim v As Object = SafeEv(n, row)
            Return TypeOf v Is Boolean AndAlso CBool(v)
        End Function
        Friend Function SafeEv(n As DwNode, row As Integer) As Object
            Try
                Return Ev(n, row)
            Catch ex As Exception When TypeOf ex Is FormatException OrElse TypeOf ex Is InvalidCastException OrElse TypeOf ex Is OverflowException
                Return Nothing
            End Try
        End Function

        Friend Function Ev(n As DwNode, row As Integer) As Object
            Select Case n.Op
                Case "lit" : Return n.Val
                Case "col" : Return ColValue(row, CInt(n.Val))
                Case "cmp" : Return Ev(Parse(DirectCast(n.Val, DwObj).Attr("expr", "0")), row)
                Case "and", "or"
                    Dim a As Boolean = IsTrue(n.K(0), row)
                    If n.Op = "and" Then Return a AndAlso IsTrue(n.K(1), row)
                    Return a OrElse IsTrue(n.K(1), row)
                Case "fn" : Return Fn(n, row)
                Case "in"
                    Dim a As Object = Ev(n.K(0), row)
                    For i As Integer = 1 To n.K.Count - 1
                        If Cmp(a, Ev(n.K(i), row)) = 0 Then Return True
                    Next
                    Return If(a Is Nothing, Nothing, CObj(False))
                Case "between"
                    Dim a As Object = Ev(n.K(0), row), lo? As Integer = Cmp(a, Ev(n.K(1), row)), hi? As Integer = Cmp(a, Ev(n.K(2), row))
                    If Not lo.HasValue OrElse Not hi.HasValue Then Return Nothing
                    Return lo.Value >= 0 AndAlso hi.Value <= 0
                Case "like"
                    Dim a As Object = Ev(n.K(0), row), b As Object = Ev(n.K(1), row)
                    If a Is Nothing OrElse b Is Nothing Then Return Nothing
                    Dim re As String = "^" & Text.RegularExpressions.Regex.Escape(ToStr(b)).Replace("%", ".*").Replace("_", ".") & "$"
                    Return Text.RegularExpressions.Regex.IsMatch(ToStr(a).TrimEnd(), re, Text.RegularExpressions.RegexOptions.Singleline)
            End Select
            Dim x As Object = Ev(n.K(0), row), y As Object = Ev(n.K(1), row)
            Select Case n.Op
                Case "=", "<>", "<", ">", "<=", ">="
                    Dim c? As Integer = Cmp(x, y)
                    If Not c.HasValue Then Return Nothing
                    Select Case n.Op
                        Case "=" : Return c = 0
                        Case "<>" : Return c <> 0
                        Case "<" : Return c < 0
                        Case ">" : Return c > 0
                        Case "<=" : Return c <= 0
                        Case Else : Return c >= 0
                    End Select
            End Select
            If x Is Nothing OrElse y Is Nothing Then Return Nothing
            If n.Op = "+" AndAlso (TypeOf x Is String OrElse TypeOf y Is String) AndAlso (TypeOf x Is String AndAlso TypeOf y Is String OrElse Not (IsNum(x) AndAlso IsNum(y))) Then Return ToStr(x) & ToStr(y)
            If n.Op = "+" Then Return ToDec(x) + ToDec(y)
            Return ToDec(x) - ToDec(y)
        End Function

        Private Function Fn(n As DwNode, row As Integer) As Object
            Dim f As String = CStr(n.Val)
            Select Case f
                Case "sum", "count"
                    Dim r1 As Integer = 1, r2 As Integer = RowCount, cnt As Integer = 0, sum As Decimal = 0
                    If n.Scope.StartsWith("group") Then
                        Dim lv As Integer = CInt(Val(n.Scope.Substring(5)))
                        r1 = GroupFirst(lv, row) : r2 = GroupLast(lv, row)
                    End If
                    For r As Integer = r1 To r2
                        Dim v As Object = Ev(n.K(0), r)
                        If v Is Nothing Then Continue For
                        cnt += 1
                        sum += If(f = "sum", ToDec(v), 0D)
                    Next
                    Return If(f = "sum", sum, CDec(cnt))
                Case "page" : Return CDec(Page(row))
                Case "pagecount" : Return CDec(PageCount())
                Case "if" : Return If(IsTrue(n.K(0), row), Ev(n.K(1), row), Ev(n.K(2), row))
                Case "isnull" : Return Ev(n.K(0), row) Is Nothing
            End Select
            Dim a As New List(Of Object)
            For Each k As DwNode In n.K
                a.Add(Ev(k, row))
            Next
            If a.Count = 0 OrElse a(0) Is Nothing Then Return Nothing
            Select Case f
                Case "datetime" : Return ToDate(a(0))
                Case "string" : Return FormatValue(a(0), If(a.Count > 1, ToStr(a(1)), Nothing))
                Case "len" : Return CDec(ToStr(a(0)).Length)
                Case "left" : Return Strings.Left(ToStr(a(0)), CInt(ToDec(a(1))))
                ' Only the start position is used. A third argument is evaluated but ignored,
                ' whereas DataWindow's Mid(string, start, length) cuts the result to that length.
                Case "mid" : Return Mid(ToStr(a(0)), CInt(ToDec(a(1))))
            End Select
            ' Any function not handled above throws here, such as right, trim, upper or today, all
            ' of which the DataWindow expression language provides.
            Throw New ArgumentException("unknown function " & f)
        End Function

        ' ---- value helpers
        Private Shared Function IsNum(o As Object) As Boolean
            Dim d As Decimal
            Return TypeOf o Is Decimal OrElse (TypeOf o Is String AndAlso Decimal.TryParse(CStr(o), d))
        End Function
        Friend Shared Function ToDec(o As Object) As Decimal
            If o Is Nothing OrElse TypeOf o Is DBNull Then Return 0
            If TypeOf o Is Boolean Then Return If(CBool(o), 1D, 0D)
            If TypeOf o Is String Then
                Dim d As Decimal
                If Decimal.TryParse(CStr(o).Replace(",", "").Trim(), Globalization.NumberStyles.Any, Globalization.CultureInfo.InvariantCulture, d) Then Return d
                Throw New FormatException("not a number: " & CStr(o))
            End If
            Return Convert.ToDecimal(o)
        End Function
        Friend Shared Function ToDate(o As Object) As Date
            If TypeOf o Is Date Then Return CDate(o)
            Dim s As String = ToStr(o).Trim(), d As Date
            If Date.TryParse(s, d) OrElse Date.TryParse(s, Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, d) Then Return d
            If Date.TryParseExact(s, {"yyyyMMdd", "yyyy/M/d H:m:s", "yyyy-M-d H:m:s", "yyyy/M/d", "yyyy-M-d"}, Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, d) Then Return d
            Throw New FormatException("not a date: " & s)
        End Function
        Friend Shared Function ToStr(o As Object) As String
            If o Is Nothing Then Return Nothing
            If TypeOf o Is Decimal Then Return CDec(o).ToString(Globalization.CultureInfo.InvariantCulture)
            Return o.ToString()
        End Function
        ' compares two values the way a filter does: Nothing when either is null; char padding ignored
        Friend Shared Function Cmp(a As Object, b As Object) As Integer?
            If a Is Nothing OrElse b Is Nothing Then Return Nothing
            Try
                If TypeOf a Is Date OrElse TypeOf b Is Date Then Return ToDate(a).CompareTo(ToDate(b))
                If TypeOf a Is Boolean OrElse TypeOf b Is Boolean OrElse TypeOf a Is Decimal OrElse TypeOf b Is Decimal Then Return ToDec(a).CompareTo(ToDec(b))
            Catch ex As FormatException
            End Try
            Return Math.Sign(String.CompareOrdinal(ToStr(a).TrimEnd(), ToStr(b).TrimEnd()))
        End Function
        ' display text of a value with a format ("#,##0", "yyyy/mm/dd hh:mm"); no format: plain text
        Friend Shared Function FormatValue(v As Object, fmt As String) As String
            If v Is Nothing Then Return ""
            If String.IsNullOrEmpty(fmt) OrElse fmt.ToLower() = "[general]" Then
                If TypeOf v Is Date Then
                    Dim d As Date = CDate(v)
                    Return If(d.TimeOfDay = TimeSpan.Zero, d.ToString("yyyy/MM/dd"), d.ToString("yyyy/MM/dd HH:mm:ss"))
                End If
                Return ToStr(v)
            End If
            If TypeOf v Is Date Then
                Dim f As String = Text.RegularExpressions.Regex.Replace(fmt, "(?<![hH]:?)mm", "MM").Replace("hh", "HH")
                Return CDate(v).ToString(f)
            End If
            If TypeOf v Is Decimal Then Return CDec(v).ToString(fmt)
            Return ToStr(v)
        End Function
    End Class
End Namespace
