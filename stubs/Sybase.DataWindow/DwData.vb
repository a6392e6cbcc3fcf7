' Stand-in for the DataWindow library's data engine, shared by DataStore, DataWindowChild and DataWindowControl:
' object definition, row buffers (primary/filter/delete), retrieve and update through a Transaction, Describe/Modify.
Namespace Sybase.DataWindow
    Friend Class DwRow
        Friend V(), O() As Object   ' current and retrieved values, one per column
        Friend M() As Boolean       ' item modified
        Friend IsNew, Modified, Selected As Boolean
        Friend Seq As Double        ' order key that Filter keeps
        Friend Sub New(n As Integer)
            ReDim V(n - 1) : ReDim O(n - 1) : ReDim M(n - 1)
        End Sub
    End Class
    Friend Class DwBuf
        Friend ReadOnly Primary As New List(Of DwRow), Filtered As New List(Of DwRow), Deleted As New List(Of DwRow)
        Friend NextSeq As Double
    End Class

    Partial Public Class DwData
        Implements IDisposable
        Private _obj As String = "", _lib As String = "", _def As DwDef, _loaded As Boolean
        Friend Trans As Transaction
        Friend B As New DwBuf
        Friend Cur As Integer            ' current row (0: none)
        Friend CurCol As Integer         ' current column number (1-based, 0: none)
        Friend TopRow As Integer = 1     ' first row shown (set by the screen; LastRowOnPage)
        Friend RowsPerPage As Integer    ' 0: the object's rowsperpage, else 40
        Friend FilterExpr As String = "", SortExpr As String = "", SqlText As String
        Private ReadOnly _children As New Dictionary(Of String, DataWindowChild)(StringComparer.OrdinalIgnoreCase)
        Private ReadOnly _sharers As New List(Of DwData)
        Friend Event Changed()           ' data or definition changed (repaint)
        Friend Event RowChanged()        ' current row changed
        Private _ver As Integer          ' counts Changed (page cache)
        Public Sub New()
            AddHandler Changed, Sub() _ver += 1
        End Sub

        Public Property DataWindowObject As String
            Get
                Return _obj
            End Get
            Set(value As String)
                _obj = If(value, "") : _loaded = False
            End Set
        End Property
        Public Property LibraryList As String
            Get
                Return _lib
            End Get
            Set(value As String)
                _lib = If(value, "") : _loaded = False
            End Set
        End Property

        ' the loaded object definition (Nothing when none)
        Friend ReadOnly Property Def As DwDef
            Get
                If Not _loaded Then
                    _loaded = True : _def = Nothing : _parsed.Clear() : _children.Clear() : _filled = False
                    B = New DwBuf : Cur = 0 : CurCol = 0 : SqlText = Nothing
                    If _obj <> "" Then
                        Try
                            _def = DwDef.Load(_lib, _obj)
                        Catch ex As Exception
                            Console.Error.WriteLine("DataWindow: " & ex.Message)
                        End Try
                    End If
                    If _def IsNot Nothing Then
                        FilterExpr = _def.Prop("DataWindow.filter") : SortExpr = _def.Prop("DataWindow.sort")
                        If _def.Cols.Count > 0 Then CurCol = 1
                    End If
                    RaiseEvent Changed()
                End If
                Return _def
            End Get
        End Property
        Friend Function ColDef(name As String) As DwObj
            Dim o As DwObj = If(Def Is Nothing, Nothing, Def.Col(name))
            If o Is Nothing Then Throw New ArgumentException("unknown column " & name & " in " & _obj)
            Return o
        End Function
        Friend Function RowAt(row As Integer) As DwRow
            If Def Is Nothing OrElse row < 1 OrElse row > B.Primary.Count Then Throw New ArgumentOutOfRangeException("row", "row " & row & " out of range in " & _obj)
            Return B.Primary(row - 1)
        End Function
        Friend Function ColValue(row As Integer, i As Integer) As Object
            Dim r As DwRow = RowAt(row)
            Return If(i < r.V.Length, r.V(i), Nothing)
        End Function
        ' a column's or computed field's value
        Friend Function Value(row As Integer, name As String) As Object
            Dim o As DwObj = Nothing
            If Def IsNot Nothing AndAlso Def.Objs.TryGetValue(name.Trim(), o) AndAlso o.Kind = "compute" Then Return Ev(Parse(o.Attr("expr", "0")), row)
            Return ColValue(row, ColDef(name).Index)
        End Function
        ' the text shown for an item: dddw display value, else the value in the object's format
        Friend Function ItemText(row As Integer, name As String) As String
            Dim v As Object = Value(row, name), o As DwObj = Nothing
            Def.Objs.TryGetValue(name, o)
            If v IsNot Nothing Then
                For Each p As KeyValuePair(Of String, String) In DwLayout.ListOf(Me, o)
                    If Cmp(Conv(o, p.Value), v) = 0 Then Return p.Key
                Next
            End If
            Return FormatValue(v, o.Attr("format"))
        End Function
        ' converts a value to a column's type (0 string, 1 number, 2 datetime); "" is null but in a string column
        Friend Shared Function Conv(o As DwObj, v As Object) As Object
            If v Is Nothing OrElse TypeOf v Is DBNull Then Return Nothing
            If TypeOf v Is String AndAlso CStr(v).Trim() = "" AndAlso o.Type <> 0 Then Return Nothing
            Select Case o.Type
                Case 0 : Return If(TypeOf v Is Date, FormatValue(v, Nothing), ToStr(v))
                Case 1 : Return ToDec(v)
                Case Else : Return ToDate(v)
            End Select
        End Function
        Friend Sub SetValue(row As Integer, o As DwObj, v As Object)
            If o.Kind <> "column" Then Throw New ArgumentException(o.Name & " is not a column")
            Dim r As DwRow = RowAt(row)
            r.V(o.Index) = Conv(o, v) : r.M(o.Index) = True : r.Modified = True
            RaiseEvent Changed()
        End Sub
        Friend Sub SetCurrent(row As Integer)
            row = Math.Max(0, Math.Min(row, RowCount))
            If row = 0 AndAlso RowCount > 0 Then row = 1
            If row = Cur Then Return
            Cur = row
            RaiseEvent RowChanged()
        End Sub
        Friend Sub Touch()
            RaiseEvent Changed()
        End Sub

        Public ReadOnly Property RowCount As Integer
            Get
                Return If(Def Is Nothing, 0, B.Primary.Count)
            End Get
        End Property
        Public ReadOnly Property CurrentRow As Integer
            Get
                Return If(Def Is Nothing, 0, Math.Min(Cur, B.Primary.Count))
            End Get
        End Property
        Public ReadOnly Property ModifiedCount As Integer
            Get
                If Def Is Nothing Then Return 0
                Return B.Primary.Concat(B.Filtered).Count(Function(r) r.Modified)
            End Get
        End Property
        Public ReadOnly Property DeletedCount As Integer
            Get
                Return If(Def Is Nothing, 0, B.Deleted.Count)
            End Get
        End Property

        Public Sub SetTransaction(trans As Transaction)
            Me.Trans = trans
        End Sub

        ' runs the SELECT with the retrieval arguments as ODBC parameters; returns the row count or -1
        Public Function Retrieve(ParamArray args As Object()) As Integer
            If Def Is Nothing OrElse Trans Is Nothing Then Return -1
            If If(SqlText, Def.Sql).Trim() = "" Then Return 0 ' rows come from ImportString/InsertRow
            If args.Length = 1 AndAlso TypeOf args(0) Is Object() Then args = DirectCast(args(0), Object())
            Dim ps As New List(Of Object), data As List(Of Object())
            Try
                data = Trans.Query(BindArgs(If(SqlText, Def.Sql), args, ps), ps)
            Catch ex As Exception When TypeOf ex Is DbErrorException OrElse TypeOf ex Is FormatException
                Console.Error.WriteLine("DataWindow " & _obj & ": " & ex.Message)
                Return -1
            End Try
            B.Primary.Clear() : B.Filtered.Clear() : B.Deleted.Clear()
            For Each d As Object() In data
                Dim r As New DwRow(Def.Cols.Count) With {.Seq = B.NextSeq}
                B.NextSeq += 1
                For i As Integer = 0 To Math.Min(d.Length, r.V.Length) - 1
                    Try
                        r.V(i) = Conv(Def.Cols(i), d(i)) : r.O(i) = r.V(i)
                    Catch ex As FormatException
                        Console.Error.WriteLine("DataWindow " & _obj & "." & Def.Cols(i).Name & ": " & ex.Message)
                    End Try
                Next
                B.Primary.Add(r)
            Next
            FillChildren(True)
            If FilterExpr.Trim() <> "" Then Filter()
            If SortExpr.Trim() <> "" Then Sort()
            Cur = -1 : SetCurrent(0) : RaiseEvent Changed()
            Return B.Primary.Count
        End Function

        ' drop-down children with no arguments are filled through this transaction (on Retrieve, and the first InsertRow)
        Private _filled As Boolean
        Private Sub FillChildren(force As Boolean)
            If (_filled AndAlso Not force) OrElse Trans Is Nothing OrElse Not Trans.IsConnected Then Return
            _filled = True
            For Each c As DwObj In Def.Cols
                If c.Attr("edit", "") <> "dddw" Then Continue For
                Try
                    Dim ch As DataWindowChild = GetChild(c.Name)
                    If ch.RowCount = 0 AndAlso ch.Def.Args.Count = 0 Then
                        If ch.Trans Is Nothing Then ch.Trans = Trans
                        ch.Retrieve()
                    End If
                Catch ex As ArgumentException
                End Try
            Next
        End Sub

        ' replaces :arg names (outside quotes) with ? and collects the values in order
        Private Function BindArgs(sql As String, args As Object(), ps As List(Of Object)) As String
            Dim sb As New Text.StringBuilder, i As Integer = 0
            While i < sql.Length
                Dim c As Char = sql(i)
                If c = "'"c Then
                    Dim j As Integer = sql.IndexOf("'"c, i + 1)
                    If j < 0 Then j = sql.Length - 1
                    sb.Append(sql, i, j - i + 1) : i = j + 1 : Continue While
                End If
                If c = ":"c AndAlso i + 1 < sql.Length AndAlso (Char.IsLetter(sql(i + 1)) OrElse sql(i + 1) = "_"c) AndAlso (i = 0 OrElse sql(i - 1) <> ":"c) Then
                    Dim j As Integer = i + 1
                    While j < sql.Length AndAlso (Char.IsLetterOrDigit(sql(j)) OrElse sql(j) = "_"c) : j += 1 : End While
                    Dim nm As String = sql.Substring(i + 1, j - i - 1)
                    Dim k As Integer = Def.Args.FindIndex(Function(a) String.Equals(a(0), nm, StringComparison.OrdinalIgnoreCase))
                    If k >= 0 Then
                        Dim v As Object = If(k < args.Length, args(k), Nothing)
                        If TypeOf v Is DBNull OrElse (TypeOf v Is String AndAlso Trim(CStr(v)) = "" AndAlso Def.Args(k)(1).ToLower() <> "string") Then v = Nothing
                        If v IsNot Nothing Then
                            Select Case Def.Args(k)(1).ToLower()
                                Case "string" : v = ToStr(v)
                                Case "long" : v = CLng(ToDec(v))
                                Case "datetime" : v = ToDate(v)
                                Case Else : v = ToDec(v)
                            End Select
                        End If
                        ps.Add(v) : sb.Append("?"c) : i = j : Continue While
                    End If
                End If
                sb.Append(c) : i += 1
            End While
            Return sb.ToString()
        End Function

        Public Function InsertRow(row As Integer) As Integer
            If Def Is Nothing Then Return -1
            FillChildren(False)
            Dim r As New DwRow(Def.Cols.Count), p As List(Of DwRow) = B.Primary
            r.IsNew = True
            For Each c As DwObj In Def.Cols
                Dim init As String = c.Attr("initial")
                If init IsNot Nothing Then r.V(c.Index) = Conv(c, init)
            Next
            If row <= 0 OrElse row > p.Count Then
                r.Seq = B.NextSeq : B.NextSeq += 1 : p.Add(r) : row = p.Count
            Else
                r.Seq = If(row = 1, p(0).Seq - 1, (p(row - 2).Seq + p(row - 1).Seq) / 2) : p.Insert(row - 1, r)
                If Cur >= row Then Cur += 1
            End If
            If Cur <= 0 Then SetCurrent(row)
            RaiseEvent Changed()
            Return row
        End Function

        Public Function DeleteRow(row As Integer) As Boolean
            If row = 0 Then row = Cur
            If Def Is Nothing OrElse row < 1 OrElse row > RowCount Then Return False
            Dim r As DwRow = B.Primary(row - 1), wasCur As Boolean = (row = Cur)
            B.Primary.RemoveAt(row - 1)
            If Not r.IsNew Then B.Deleted.Add(r)
            If row < Cur Then Cur -= 1
            If wasCur Then
                Dim c As Integer = Math.Min(Cur, RowCount) : Cur = -1 : SetCurrent(c)
            End If
            RaiseEvent Changed()
            Return True
        End Function
        ' moves rows first..last of a buffer to before row 'before' of the target's buffer
        Public Function RowsMove(first As Integer, last As Integer, from As DataBuffer, target As DwData, before As Integer, into As DataBuffer) As Integer
            ' Any buffer other than Delete is treated as the primary buffer here, so Filter rows
            ' are never moved, unlike the DataWindow library, which moves rows to and from the
            ' primary, filter and delete buffers.
            Dim src As List(Of DwRow) = If(from = DataBuffer.Delete, B.Deleted, B.Primary), dst As List(Of DwRow) = If(into = DataBuffer.Delete, target.B.Deleted, target.B.Primary)
            If Def Is Nothing OrElse first < 1 OrElse last > src.Count OrElse first > last Then Return -1
            Dim rows As List(Of DwRow) = src.GetRange(first - 1, last - first + 1)
            src.RemoveRange(first - 1, rows.Count)
            dst.InsertRange(Math.Max(0, Math.Min(before, dst.Count + 1) - 1), rows)
            If Cur > RowCount Then SetCurrent(RowCount)
            If target.Cur <= 0 AndAlso target.RowCount > 0 Then target.SetCurrent(1)
            RaiseEvent Changed() : If target IsNot Me Then target.RaiseChanged()
            Return 1
        End Function
        Friend Sub RaiseChanged()
            RaiseEvent Changed()
        End Sub

        Public Function GetItemString(row As Integer, column As String) As String
            Dim v As Object = Value(row, column)
            Return If(TypeOf v Is Date, FormatValue(v, Nothing), ToStr(v))
        End Function
        ' a null item has no number or date: the callers guard with IsItemNull or catch this
        Private Function NotNull(row As Integer, column As String) As Object
            Dim v As Object = Value(row, column)
            If v Is Nothing Then Throw New InvalidCastException(column & " is null in row " & row & " of " & _obj)
            Return v
        End Function
        Public Function GetItemDecimal(row As Integer, column As String) As Decimal
            Return ToDec(NotNull(row, column))
        End Function
        Public Function GetItemDouble(row As Integer, column As String) As Double
            Return CDbl(ToDec(NotNull(row, column)))
        End Function
        Public Function GetItemDateTime(row As Integer, column As String) As Date
            Return ToDate(NotNull(row, column))
        End Function
        Public Function IsItemNull(row As Integer, column As String) As Boolean
            Return Value(row, column) Is Nothing
        End Function
        Public Sub SetItemString(row As Integer, column As String, value As String)
            SetValue(row, ColDef(column), value)
        End Sub
        Public Sub SetItemDecimal(row As Integer, column As String, value As Decimal)
            SetValue(row, ColDef(column), value)
        End Sub
        Public Sub SetItemDouble(row As Integer, column As String, value As Double)
            SetValue(row, ColDef(column), CDec(value))
        End Sub
        Public Sub SetItemDateTime(row As Integer, column As String, value As Date)
            SetValue(row, ColDef(column), value)
        End Sub
        Public Sub SetItemNull(row As Integer, column As String)
            SetValue(row, ColDef(column), Nothing)
        End Sub

        ''' <summary>
        ''' The buffer argument is ignored and the row is always read from the primary buffer,
        ''' unlike the DataWindow library, which reads the status from the buffer that is named.
        ''' </summary>
        Public Function GetRowStatus(row As Integer, buffer As DataBuffer) As RowStatus
            Dim r As DwRow = RowAt(row)
            If r.IsNew Then Return If(r.Modified, RowStatus.NewModified, RowStatus.New)
            Return If(r.Modified, RowStatus.DataModified, RowStatus.NotModified)
        End Function
        Public Sub ResetUpdateStatus()
            If Def Is Nothing Then Return
            For Each r As DwRow In B.Primary.Concat(B.Filtered)
                r.IsNew = False : r.Modified = False
                Array.Clear(r.M, 0, r.M.Length) : r.O = CType(r.V.Clone(), Object())
            Next
            B.Deleted.Clear()
        End Sub
        Public Sub Reset()
            If Def Is Nothing Then Return
            B.Primary.Clear() : B.Filtered.Clear() : B.Deleted.Clear()
            SetCurrent(0) : RaiseEvent Changed()
        End Sub

        ' rows of text, fields separated by tabs (or commas when there is no tab), in column order
        Public Function ImportString(data As String, Optional format As FileSaveAsType = FileSaveAsType.Text) As Integer
            ' The format argument is ignored and the text is always split into tab- or
            ' comma-separated fields, unlike the DataWindow library, which parses the data in the
            ' format it is given.
            If Def Is Nothing Then Return -1
            Dim n As Integer = 0
            For Each line As String In If(data, "").Split({vbCrLf, vbLf, vbCr}, StringSplitOptions.RemoveEmptyEntries)
                Dim f As String() = line.Split(If(line.Contains(vbTab), ControlChars.Tab, ","c)), row As Integer = InsertRow(0), r As DwRow = B.Primary(row - 1)
                For i As Integer = 0 To Math.Min(f.Length, Def.Cols.Count) - 1
                    Dim s As String = f(i)
                    If s.Length >= 2 AndAlso s.StartsWith("""") AndAlso s.EndsWith("""") Then s = s.Substring(1, s.Length - 2)
                    r.V(i) = If(s = "", Nothing, Conv(Def.Cols(i), s))
                Next
                r.Modified = True : n += 1
            Next
            RaiseEvent Changed()
            Return n
        End Function

        ' INSERT/UPDATE/DELETE by key on the update table, inside the transaction; throws DbErrorException
        Public Overridable Function UpdateData(Optional accept As Boolean = True, Optional resetFlag As Boolean = True) As Integer
            ' The accept argument is ignored and no pending edit is accepted first, unlike the
            ' DataWindow library, where true runs AcceptText before the update.
            If Def Is Nothing Then Return -1
            Dim t As String = Def.Prop("DataWindow.table")
            If t = "" Then Throw New DbErrorException(_obj & ": no update table")
            If Trans Is Nothing Then Throw New DbErrorException(_obj & ": no transaction")
            Dim keys As List(Of DwObj) = Def.Cols.FindAll(Function(c) c.Flag("key"))
            For Each r As DwRow In B.Deleted
                Dim ps As New List(Of Object)
                Trans.Exec("DELETE FROM " & t & KeyWhere(keys, r, ps), ps, True)
            Next
            For Each r As DwRow In B.Primary.Concat(B.Filtered)
                If Not r.Modified Then Continue For
                Dim ps As New List(Of Object), sql As String
                If r.IsNew Then
                    Dim cs As New List(Of String), idc As DwObj = Def.Cols.Find(Function(c) c.Flag("identity"))
                    For Each c As DwObj In Def.Cols
                        If c.Flag("update", True) AndAlso Not c.Flag("identity") AndAlso r.V(c.Index) IsNot Nothing Then cs.Add(c.DbColumn) : ps.Add(r.V(c.Index))
                    Next
                    sql = "INSERT INTO " & t & If(cs.Count = 0, " DEFAULT VALUES", " (" & String.Join(", ", cs) & ") VALUES (" & String.Join(", ", cs.ConvertAll(Function(x) "?")) & ")")
                    If idc IsNot Nothing Then
                        r.V(idc.Index) = Conv(idc, Trans.Exec(sql & " RETURNING " & idc.DbColumn, ps, False))
                    Else
                        Trans.Exec(sql, ps, False)
                    End If
                Else
                    Dim cs As New List(Of String)
                    For Each c As DwObj In Def.Cols
                        If r.M(c.Index) AndAlso c.Flag("update", True) AndAlso Not c.Flag("identity") Then cs.Add(c.DbColumn & " = ?") : ps.Add(r.V(c.Index))
                    Next
                    If cs.Count = 0 Then Continue For
                    Trans.Exec("UPDATE " & t & " SET " & String.Join(", ", cs) & KeyWhere(keys, r, ps), ps, True)
                End If
            Next
            If resetFlag Then ResetUpdateStatus()
            RaiseEvent Changed()
            Return 1
        End Function
        Private Function KeyWhere(keys As List(Of DwObj), r As DwRow, ps As List(Of Object)) As String
            If keys.Count = 0 Then Throw New DbErrorException(_obj & ": no key columns")
            Dim w As New List(Of String)
            For Each k As DwObj In keys
                If r.O(k.Index) Is Nothing Then
                    w.Add(k.DbColumn & " IS NULL")
                Else
                    w.Add(k.DbColumn & " = ?") : ps.Add(r.O(k.Index))
                End If
            Next
            Return " WHERE " & String.Join(" AND ", w)
        End Function

        Public Sub SetFilter(expression As String)
            FilterExpr = If(expression, "")
        End Sub
        ' rows failing the filter go to the filter buffer; the rest keep their order
        Public Sub Filter()
            If Def Is Nothing Then Return
            ' the current row stays current when it passes, else row 1 (w_main.set_irai_filter reads CurrentRow as row 1)
            Dim all As List(Of DwRow) = B.Primary.Concat(B.Filtered).OrderBy(Function(r) r.Seq).ToList(), cr As DwRow = If(Cur >= 1 AndAlso Cur <= B.Primary.Count, B.Primary(Cur - 1), Nothing)
            B.Primary.Clear() : B.Filtered.Clear()
            B.Primary.AddRange(all)
            Try
                Dim n As DwNode = If(FilterExpr.Trim() = "", Nothing, Parse(FilterExpr)), pass(all.Count) As Boolean
                For i As Integer = 1 To all.Count
                    pass(i) = n Is Nothing OrElse IsTrue(n, i)
                Next
                For i As Integer = all.Count To 1 Step -1
                    If Not pass(i) Then B.Filtered.Insert(0, all(i - 1)) : B.Primary.RemoveAt(i - 1)
                Next
            Catch ex As ArgumentException
                Console.Error.WriteLine("DataWindow " & _obj & " filter: " & ex.Message)
            End Try
            Cur = -1 : SetCurrent(Math.Max(1, B.Primary.IndexOf(cr) + 1)) : RaiseEvent Changed()
        End Sub
        Public Sub SetSort(expression As String)
            SortExpr = If(expression, "")
        End Sub
        ' "col A, expr D"
        Public Sub Sort()
            If Def Is Nothing OrElse SortExpr.Trim() = "" Then Return
            Dim ks As New List(Of DwNode), desc As New List(Of Boolean)
            For Each item As String In SortExpr.Split(","c)
                item = item.Trim()
                If item = "" Then Continue For
                Dim sp As Integer = item.LastIndexOf(" "c), d As String = If(sp > 0, item.Substring(sp + 1).ToLower(), "")
                If d = "a" OrElse d = "d" OrElse d = "asc" OrElse d = "desc" Then item = item.Substring(0, sp) Else d = "a"
                Try
                    ks.Add(Parse(item)) : desc.Add(d.StartsWith("d"))
                Catch ex As ArgumentException
                    Console.Error.WriteLine("DataWindow " & _obj & " sort: " & ex.Message) : Return
                End Try
            Next
            Dim n As Integer = RowCount, vals(n - 1)() As Object, idx As List(Of Integer) = Enumerable.Range(0, n).ToList()
            For i As Integer = 0 To n - 1
                Dim row As Integer = i + 1
                vals(i) = ks.Select(Function(k) SafeEv(k, row)).ToArray()
            Next
            idx.Sort(Function(x, y)
                         For k As Integer = 0 To ks.Count - 1
                             Dim a As Object = vals(x)(k), b As Object = vals(y)(k)
                             Dim c As Integer = If(a Is Nothing, If(b Is Nothing, 0, -1), If(b Is Nothing, 1, Cmp(a, b).Value))
                             If c <> 0 Then Return If(desc(k), -c, c)
                         Next
                         Return x.CompareTo(y)
                     End Function)
            Dim sorted As List(Of DwRow) = idx.Select(Function(i) B.Primary(i)).ToList()
            B.Primary.Clear() : B.Primary.AddRange(sorted)
            For Each r As DwRow In B.Primary.Concat(B.Filtered)
                r.Seq = B.NextSeq : B.NextSeq += 1
            Next
            RaiseEvent Changed()
        End Sub

        Public Function FindRow(expression As String, startRow As Integer, endRow As Integer) As Integer
            If Def Is Nothing Then Return -1
            Dim n As DwNode
            Try
                n = Parse(expression)
            Catch ex As ArgumentException
                Return -1
            End Try
            startRow = Math.Max(1, Math.Min(startRow, RowCount)) : endRow = Math.Max(1, Math.Min(endRow, RowCount))
            If RowCount = 0 Then Return 0
            For r As Integer = startRow To endRow Step If(endRow >= startRow, 1, -1)
                If IsTrue(n, r) Then Return r
            Next
            Return 0
        End Function

        ' ---- groups and pages
        ' rows a and b agree on the "by" columns of the groups 1 to level (group breaks on screen, in print and by page)
        Friend Function SameGroup(level As Integer, a As Integer, b As Integer) As Boolean
            For l As Integer = 0 To Math.Min(level, Def.Groups.Count) - 1
                For Each c As String In Def.Groups(l).Attr("by", "").Split(","c)
                    If c.Trim() = "" Then Continue For
                    Dim x As Object = Value(a, c.Trim()), y As Object = Value(b, c.Trim())
                    If If(x Is Nothing OrElse y Is Nothing, x IsNot y, Cmp(x, y).Value <> 0) Then Return False
                Next
            Next
            Return True
        End Function
        ' first and last row of the level-n group (1 = outermost) that holds row
        Friend Function GroupFirst(level As Integer, row As Integer) As Integer
            While row > 1 AndAlso SameGroup(level, row - 1, row) : row -= 1 : End While
            Return row
        End Function
        Friend Function GroupLast(level As Integer, row As Integer) As Integer
            While row < RowCount AndAlso SameGroup(level, row + 1, row) : row += 1 : End While
            Return row
        End Function
        Public Sub CalculateGroups()
            RaiseEvent Changed()
        End Sub
        Friend Function PageRows() As Integer
            If RowsPerPage > 0 Then Return RowsPerPage
            Dim n As Integer = CInt(Val(If(Def Is Nothing, "", Def.Prop("DataWindow.rowsperpage"))))
            If n <= 0 AndAlso Def IsNot Nothing AndAlso Def.Prop("DataWindow.presentation") = "label" Then n = CInt(Val(Def.Prop("DataWindow.label.across", "1"))) * CInt(Val(Def.Prop("DataWindow.label.down", "1")))
            Return If(n > 0, n, 40)
        End Function
        ' first row of each page: PageRows() rows a page, and a new page where a group with newpage="yes" (or one outside it) breaks
        Private _pages As List(Of Integer), _pagesFor As Object()
        Friend Function PageStarts() As List(Of Integer)
            Dim pr As Integer = PageRows(), key As Object() = {B, RowCount, pr, _ver}
            If _pages IsNot Nothing AndAlso key.SequenceEqual(_pagesFor) Then Return _pages
            Dim l As New List(Of Integer) From {1}, np As Integer = If(Def Is Nothing, 0, Def.Groups.FindLastIndex(Function(g) g.Flag("newpage")) + 1)
            For r As Integer = 2 To RowCount
                If r - l(l.Count - 1) >= pr OrElse (np > 0 AndAlso Not SameGroup(np, r - 1, r)) Then l.Add(r)
            Next
            _pages = l : _pagesFor = key
            Return l
        End Function
        Friend Function Page(row As Integer) As Integer
            Dim i As Integer = PageStarts().BinarySearch(Math.Max(1, row))
            Return If(i >= 0, i + 1, Not i)
        End Function
        Friend Function PageCount() As Integer
            Return PageStarts().Count
        End Function
        Friend Function PageFirst(p As Integer) As Integer
            Return PageStarts()(Math.Max(1, Math.Min(p, PageCount())) - 1)
        End Function
        Friend Function PageLast(p As Integer) As Integer
            Return If(p >= PageCount(), RowCount, PageFirst(p + 1) - 1)
        End Function

        ' ---- properties
        Private Shared ReadOnly Defaults As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase) From {
            {"key", "no"}, {"identity", "no"}, {"update", "yes"}, {"visible", "1"}, {"protect", "0"}, {"edit", "edit"},
            {"DataWindow.Print.Orientation", "0"}, {"DataWindow.Print.Paper.Size", "0"}, {"DataWindow.Print.Copies", "1"},
            {"DataWindow.Print.Collate", "yes"}, {"DataWindow.Print.Preview", "no"}, {"DataWindow.Print.Preview.Zoom", "100"},
            {"DataWindow.Print.Preview.Rulers", "no"}, {"DataWindow.Print.Page.Range", ""}, {"DataWindow.Print.PrinterName", ""},
            {"DataWindow.HorizontalScrollPosition", "0"}, {"DataWindow.presentation", "grid"}}
        Private Shared Function Attr(p As String) As String
            p = p.Trim().ToLower()
            Select Case p
                Case "edit.style" : Return "edit"
            End Select
            Return p
        End Function
        ' "#n.prop" or "name.prop" -> (object, attribute)
        Private Function Target(path As String, ByRef o As DwObj, ByRef a As String) As Boolean
            Dim dot As Integer = path.IndexOf("."c)
            If dot < 0 OrElse Def Is Nothing Then Return False
            Dim nm As String = path.Substring(0, dot).Trim()
            a = Attr(path.Substring(dot + 1))
            If nm.StartsWith("#") Then
                Dim i As Integer = CInt(Val(nm.Substring(1)))
                If i < 1 OrElse i > Def.Cols.Count Then Return False
                o = Def.Cols(i - 1)
                Return True
            End If
            Return Def.Objs.TryGetValue(nm, o)
        End Function

        Public Function Describe(expression As String) As String
            Dim e As String = If(expression, "").Trim()
            Dim m As Text.RegularExpressions.Match = Text.RegularExpressions.Regex.Match(e, "^evaluate\s*\(\s*'(.*)'\s*,\s*(\d+)\s*\)$", Text.RegularExpressions.RegexOptions.IgnoreCase)
            Try
                If m.Success Then Return FormatValue(Eval(m.Groups(1).Value, CInt(m.Groups(2).Value)), Nothing)
            Catch ex As Exception
                Return "!"
            End Try
            If e.Contains("=") OrElse Def Is Nothing Then Return "!"
            If e.ToLower().StartsWith("datawindow.") Then
                Select Case e.ToLower()
                    Case "datawindow.column.count" : Return Def.Cols.Count.ToString()
                    Case "datawindow.lastrowonpage" : Return PageLast(Page(TopRow)).ToString()
                End Select
                Dim v As String = Nothing
                If Def.Props.TryGetValue(e, v) OrElse Defaults.TryGetValue(e, v) Then Return v
                Return "!"
            End If
            Dim o As DwObj = Nothing, a As String = Nothing
            If Not Target(e, o, a) Then Return "!"
            If a = "coltype" AndAlso o.Kind = "column" Then Return o.Attr("coltype", "char(255)")
            Dim r As String = o.Attr(a)
            If r Is Nothing Then Defaults.TryGetValue(a, r)
            Return If(r, "?")
        End Function
        Public Function GetProperty(name As String) As String
            Return Describe(name)
        End Function
        Public Function Modify(expression As String) As String
            Dim i As Integer = If(expression, "").IndexOf("="c)
            If i < 0 Then Return "missing ="
            Dim v As String = expression.Substring(i + 1).Trim()
            If v.Length >= 2 AndAlso v(0) = "'"c AndAlso v(v.Length - 1) = v(0) Then v = v.Substring(1, v.Length - 2)
            Return SetProp(expression.Substring(0, i), v)
        End Function
        Public Sub SetProperty(name As String, value As String)
            SetProp(name, value)
        End Sub
        Private Function SetProp(name As String, value As String) As String
            name = name.Trim()
            If Def Is Nothing Then Return "no object"
            If name.ToLower().StartsWith("datawindow.") Then
                Def.Props(name) = value
            Else
                Dim o As DwObj = Nothing, a As String = Nothing
                If Not Target(name, o, a) Then Return "unknown object " & name
                o.A(a) = value
                If a = "expr" Then _parsed.Clear()
            End If
            RaiseEvent Changed()
            Return ""
        End Function

        Public Function GetSqlSelect() As String
            Return If(Def Is Nothing, "", If(SqlText, Def.Sql))
        End Function
        Public Sub SetSqlSelect(sql As String)
            If Def IsNot Nothing Then SqlText = sql
        End Sub

        ' the drop-down list of a dddw column, a DataWindowChild on its own object
        Public Function GetChild(column As String) As DataWindowChild
            Dim o As DwObj = ColDef(column), c As DataWindowChild = Nothing
            If Not _children.TryGetValue(o.Name, c) AndAlso o.Attr("edit", "") = "dddw" AndAlso o.Attr("dddw", "") <> "" Then
                c = New DataWindowChild With {.LibraryList = _lib, .DataWindowObject = o.Attr("dddw")}
                If c.Def Is Nothing Then c = Nothing
                _children(o.Name) = c
            End If
            If c Is Nothing Then Throw New ArgumentException(column & " has no child DataWindow")
            Return c
        End Function

        ' the target shows and edits this one's rows (columns by position)
        Public Sub ShareData(target As DwData)
            Dim d As DwDef = target.Def ' loaded first: its first load would replace the shared buffers
            target.B = B : target.Cur = CurrentRow
            _sharers.Add(target) : target.Touch()
        End Sub
        Public Sub ShareDataOff()
            For Each t As DwData In _sharers
                t.B = New DwBuf : t.Cur = 0 : t.Touch()
            Next
            _sharers.Clear()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            ShareDataOff()
        End Sub
    End Class

    Partial Public Class DataStore
        Inherits DwData
        Public Sub New(library As String, dataObject As String)
            LibraryList = library : DataWindowObject = dataObject
        End Sub
        Partial Private Sub PrintHook(showCancelDialog As Boolean)
        End Sub
        ' printing is done in Printing.vb (PrintHook)
        Public Sub Print(showCancelDialog As Boolean)
            PrintHook(showCancelDialog)
        End Sub
    End Class

    Public Class DataWindowChild
        Inherits DwData
    End Class
End Namespace
