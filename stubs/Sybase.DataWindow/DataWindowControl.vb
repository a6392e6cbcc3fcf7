' Stand-in for the DataWindow library's DataWindowControl: non-visual state and API. Drawing/editing: DataWindowControl.Screen.vb,
' printing: Printing.vb. Hooks for those files (same assembly):
'   Dw (DwData): Dw.Def (.Cols/.Objs/.Groups/.Props, DwObj.Attr("header"/"width"/"visible"/"protect"/"edit"/"dddw"/"x"/...),
'     Dw.RowCount, Dw.Cur/CurCol, Dw.RowAt(r).Selected, Dw.ItemText(r, col), Dw.Value(r, col), Dw.GetChild(col), Dw.TopRow,
'     Dw.RowsPerPage/PageRows/Page(r)/PageCount, Dw.GroupFirst/GroupLast(level, r), Dw.Describe("DataWindow.Print...")
'   MoveToRow(r) / MoveToColumn(c): change the current cell raising RowFocusChanging/RowFocusChanged/ItemFocusChanged
'   ApplyEditText(r, col, text): validate and store typed text raising ItemError/ItemChanged (returns 0 stored, 1 rejected
'     keep focus, 2 rejected focus may move, 3 rejected show the default message)
'   RaiseButtonClicked(r, name), RaiseDataWindowKeyDown(e); set CurrentEdit.Box to the editor, MouseRow/MouseObj on mouse moves;
'   EnsureVisible (set by ScrollToRow); a picked drop-down entry: child.SetCurrent(r) before ApplyEditText (callers read child.CurrentRow)
'   Partial Subs to implement: AcceptTextHook(ByRef ok) (commit the open editor), ScrollHook(action), PrintHook(showDialog)
'     (DataStore has PrintHook too)
'   Dw raises Changed (data/definition changed; this control then Invalidates) and RowChanged.
Namespace Sybase.DataWindow
    Partial Public Class DataWindowControl
        Inherits Control
        Friend ReadOnly Dw As New DwData
        Friend FocusIndicator As Bitmap
        Friend MouseRow As Integer, MouseObj As DwObj
        Friend EnsureVisible As Boolean   ' ScrollToRow asked to bring the current row into view
        Private ReadOnly _edit As New EditControl
        Private _pend As Object()   ' {row, column, value} while ItemChanged is raised

        Public Sub New()
            AddHandler Dw.Changed, AddressOf Invalidate
            AddHandler Dw.RowChanged, Sub()
                                          If Dw.CurrentRow > 0 Then RaiseEvent RowFocusChanged(Me, New RowFocusChangedEventArgs(Dw.CurrentRow))
                                      End Sub
        End Sub
        Partial Private Sub AcceptTextHook(ByRef ok As Boolean)
        End Sub
        Partial Private Sub ScrollHook(action As ScrollAction)
        End Sub
        Partial Private Sub PrintHook(showCancelDialog As Boolean)
        End Sub

        Public Event ItemChanged As EventHandler(Of ItemChangedEventArgs)
        Public Event ItemError As EventHandler(Of ItemErrorEventArgs)
        Public Event ItemFocusChanged As EventHandler(Of ItemFocusChangedEventArgs)
        Public Event RowFocusChanged As EventHandler(Of RowFocusChangedEventArgs)
        Public Event RowFocusChanging As EventHandler(Of RowFocusChangingEventArgs)
        Public Event ButtonClicked As EventHandler(Of ButtonClickedEventArgs)
        Public Event DataWindowKeyDown As KeyEventHandler

        Public Property DataWindowObject As String
            Get
                Return Dw.DataWindowObject
            End Get
            Set(value As String)
                Dw.DataWindowObject = value
            End Set
        End Property
        Public Property LibraryList As String
            Get
                Return Dw.LibraryList
            End Get
            Set(value As String)
                Dw.LibraryList = value
            End Set
        End Property
        Public Property ScrollBars As DataWindowScrollBars = DataWindowScrollBars.Both
        Public Property BorderStyle As DataWindowBorderStyle = DataWindowBorderStyle.Fixed3D
        Public Property TitleBar As Boolean
        Public ReadOnly Property CurrentEdit As EditControl
            Get
                Return _edit
            End Get
        End Property
        Public ReadOnly Property ObjectUnderMouse As ObjectAtPointer
            Get
                Return New ObjectAtPointer(MouseRow, MouseObj)
            End Get
        End Property
        Public ReadOnly Property RowCount As Integer
            Get
                Return Dw.RowCount
            End Get
        End Property
        Public ReadOnly Property CurrentRow As Integer
            Get
                Return Dw.CurrentRow
            End Get
        End Property
        Public ReadOnly Property ModifiedCount As Integer
            Get
                Return Dw.ModifiedCount
            End Get
        End Property
        Public ReadOnly Property DeletedCount As Integer
            Get
                Return Dw.DeletedCount
            End Get
        End Property

        Public Sub SetTransaction(trans As Transaction)
            Dw.SetTransaction(trans)
        End Sub
        Public Function Retrieve(ParamArray args As Object()) As Integer
            Return Dw.Retrieve(args)
        End Function
        Public Function InsertRow(row As Integer) As Integer
            Return Dw.InsertRow(row)
        End Function
        Public Function DeleteRow(row As Integer) As Boolean
            Return Dw.DeleteRow(row)
        End Function
        Public Function RowsMove(first As Integer, last As Integer, from As DataBuffer, target As DataWindowControl, before As Integer, into As DataBuffer) As Integer
            Return Dw.RowsMove(first, last, from, target.Dw, before, into)
        End Function
        Public Function GetItemString(row As Integer, column As String) As String
            Return Dw.GetItemString(row, column)
        End Function
        Public Function GetItemDecimal(row As Integer, column As String) As Decimal
            Return Dw.GetItemDecimal(row, column)
        End Function
        Public Function GetItemDouble(row As Integer, column As String) As Double
            Return Dw.GetItemDouble(row, column)
        End Function
        Public Function GetItemDateTime(row As Integer, column As String) As Date
            Return Dw.GetItemDateTime(row, column)
        End Function
        Public Sub SetItemString(row As Integer, column As String, value As String)
            Dw.SetItemString(row, column, value)
        End Sub
        Public Sub SetItemDecimal(row As Integer, column As String, value As Decimal)
            Dw.SetItemDecimal(row, column, value)
        End Sub
        Public Sub SetItemDouble(row As Integer, column As String, value As Double)
            Dw.SetItemDouble(row, column, value)
        End Sub
        Public Sub SetItemDateTime(row As Integer, column As String, value As Date)
            Dw.SetItemDateTime(row, column, value)
        End Sub
        Public Function IsItemNull(row As Integer, column As String) As Boolean
            Return Dw.IsItemNull(row, column)
        End Function
        Public Sub SetItemNull(row As Integer, column As String)
            Dw.SetItemNull(row, column)
        End Sub
        Public Function GetRowStatus(row As Integer, buffer As DataBuffer) As RowStatus
            Return Dw.GetRowStatus(row, buffer)
        End Function
        Public Sub ResetUpdateStatus()
            Dw.ResetUpdateStatus()
        End Sub
        Public Sub Reset()
            Dw.Reset()
        End Sub
        Public Function ImportString(data As String) As Integer
            Return Dw.ImportString(data)
        End Function
        Public Function AcceptText() As Boolean
            ' inside ItemChanged: store the value being changed, raise nothing again
            If _pend IsNot Nothing Then Dw.SetValue(CInt(_pend(0)), CType(_pend(1), DwObj), _pend(2)) : _pend = Nothing : Return True
            Dim ok As Boolean = True
            AcceptTextHook(ok)
            Return ok
        End Function
        Public Function UpdateData(accept As Boolean, resetFlag As Boolean) As Integer
            If accept AndAlso Not AcceptText() Then Return -1
            Return Dw.UpdateData(False, resetFlag)
        End Function
        Public Sub SetFilter(expression As String)
            Dw.SetFilter(expression)
        End Sub
        Public Sub Filter()
            Dw.Filter()
        End Sub
        Public Sub SetSort(expression As String)
            Dw.SetSort(expression)
        End Sub
        Public Sub Sort()
            Dw.Sort()
        End Sub
        Public Function FindRow(expression As String, startRow As Integer, endRow As Integer) As Integer
            Return Dw.FindRow(expression, startRow, endRow)
        End Function
        Public Function Describe(expression As String) As String
            Return Dw.Describe(expression)
        End Function
        Public Function Modify(expression As String) As String
            Return Dw.Modify(expression)
        End Function
        Public Function GetProperty(name As String) As String
            Return Dw.GetProperty(name)
        End Function
        Public Sub SetProperty(name As String, value As String)
            Dw.SetProperty(name, value)
        End Sub
        Public Function GetSqlSelect() As String
            Return Dw.GetSqlSelect()
        End Function
        Public Sub SetSqlSelect(sql As String)
            Dw.SetSqlSelect(sql)
        End Sub
        Public Sub CalculateGroups()
            Dw.CalculateGroups()
        End Sub
        Public Function GetChild(column As String) As DataWindowChild
            Return Dw.GetChild(column)
        End Function
        Public Sub ShareData(target As DataStore)
            Dw.ShareData(target)
        End Sub
        Public Sub ShareDataOff()
            Dw.ShareDataOff()
        End Sub
        Public Sub SelectRow(row As Integer, selected As Boolean)
            For r As Integer = If(row = 0, 1, row) To If(row = 0, RowCount, Math.Min(row, RowCount))
                Dw.RowAt(r).Selected = selected
            Next
            Invalidate()
        End Sub
        Public Sub ScrollToRow(row As Integer)
            MoveToRow(row) : EnsureVisible = True : Invalidate()
        End Sub
        Public Sub SetRow(row As Integer)
            MoveToRow(row)
        End Sub
        Public Sub SetColumn(column As Integer)
            MoveToColumn(column)
        End Sub
        Public Sub SetColumn(column As String)
            MoveToColumn(Dw.ColDef(column).Index + 1)
        End Sub
        Public Function GetColumnName() As String
            Return If(Dw.Def Is Nothing OrElse Dw.CurCol < 1, "", Dw.Def.Cols(Dw.CurCol - 1).Name)
        End Function
        Public Function GetColumnNumber() As Integer
            Return If(Dw.Def Is Nothing, 0, Dw.CurCol)
        End Function
        Public Sub Scroll(action As ScrollAction)
            ScrollHook(action)
        End Sub
        Public Sub SetRowFocusIndicator(image As Bitmap)
            FocusIndicator = image
        End Sub
        Public Sub Print(showCancelDialog As Boolean)
            PrintHook(showCancelDialog)
        End Sub

        ' ---- hooks for the screen side
        Friend Function MoveToRow(row As Integer) As Boolean
            row = Math.Max(0, Math.Min(row, RowCount))
            If row = Dw.Cur Then Return True
            ' The stub passes only the current row, not the target row, and it never checks a
            ' cancel request. The move always happens. In PowerBuilder, a RowFocusChanging handler
            ' receives both rows and can stop the change by returning 1.
            RaiseEvent RowFocusChanging(Me, New RowFocusChangingEventArgs(Dw.CurrentRow))
            Dw.SetCurrent(row)
            RaiseEvent ItemFocusChanged(Me, New ItemFocusChangedEventArgs(Dw.CurrentRow, GetColumnName()))
            Invalidate()
            Return True
        End Function
        Friend Sub MoveToColumn(column As Integer)
            If Dw.Def Is Nothing OrElse column < 1 OrElse column > Dw.Def.Cols.Count OrElse column = Dw.CurCol Then Return
            Dw.CurCol = column
            RaiseEvent ItemFocusChanged(Me, New ItemFocusChangedEventArgs(Dw.CurrentRow, GetColumnName()))
            Invalidate()
        End Sub
        Friend Function ApplyEditText(row As Integer, column As String, text As String) As Integer
            Dim o As DwObj = Dw.ColDef(column), v As Object = Nothing
            Try
                If o.Type = 1 AndAlso Trim(text) = "" AndAlso Not o.Flag("nilisnull") Then Throw New FormatException()
                v = If(text = "", Nothing, DwData.Conv(o, text))
            Catch ex As FormatException
                Dim ee As New ItemErrorEventArgs(row, o.Name, text)
                RaiseEvent ItemError(Me, ee)
                ' ItemError actions are mapped to three results, and every action other than 1 and
                ' 3 counts as a rejection. This includes the action that the DataWindow library
                ' treats as accepting the typed value (return code 2 in PowerBuilder), so in this
                ' stub a value that fails conversion is never stored.
                Select Case CInt(ee.Action)
                    Case 1 : Return 1
                    Case 3 : Return 2
                    Case Else : Return 3
                End Select
            End Try
            Dim old As Object = Dw.ColValue(row, o.Index)
            If If(old Is Nothing OrElse v Is Nothing, old Is v, DwData.Cmp(old, v) = 0) Then Return 0
            Dim ce As New ItemChangedEventArgs(row, o.Name, text), prev As Object() = _pend, stored As Boolean
            _pend = {row, o, v}
            Try
                RaiseEvent ItemChanged(Me, ce)
            Finally
                stored = _pend Is Nothing : _pend = prev
            End Try
            If CInt(ce.Action) <> 0 OrElse stored Then Return CInt(ce.Action)
            Dw.SetValue(row, o, v)
            Return 0
        End Function
        Friend Sub RaiseButtonClicked(row As Integer, name As String)
            RaiseEvent ButtonClicked(Me, New ButtonClickedEventArgs(row, name))
        End Sub
        Friend Sub RaiseDataWindowKeyDown(e As KeyEventArgs)
            RaiseEvent DataWindowKeyDown(Me, e)
        End Sub
    End Class
End Namespace
