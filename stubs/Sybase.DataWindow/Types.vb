' Stand-in for the DataWindow library's small types: enums, event arguments, exception, edit/pointer helpers.
Namespace Sybase.DataWindow
    Public Enum RowStatus
        NotModified = 0
        DataModified = 1
        [New] = 2
        NewModified = 3
    End Enum
    Public Enum DataBuffer
        Primary = 0
        Delete = 1
    End Enum
    ' 0 accept, 1 reject and keep focus, 2 reject but let focus move
    Public Enum ItemChangedAction
        AcceptAnyway = 0
        Reject = 1
        RejectAndAllowFocusChange = 2
        ReplaceText = 2
    End Enum
    ' 0 reject with message, 1 reject silently, 3 reject but let focus move (keeps a value the handler set)
    Public Enum ItemErrorAction
        ShowMessage = 0
        ShowPrompt = 0
        ShowDisplayError = 0
        ShowPopupAfterAction = 0
        RevertDataValue = 0
        Reject = 1
        RejectAndAllowFocusChange = 3
        AcceptText = 3
        AcceptDataValue = 3
        ReplaceText = 3
        RejectData = 3
        RejectWithMessage = 3
    End Enum
    Public Enum ScrollAction
        FirstPage = 1324
        Top = 1324
        TopOfDocument = 1324
        ScrollToFirstPage = 1324
        PriorPage = 1319
        PageUp = 1319
        ScrollToPreviousPage = 1319
        NextPage = 1318
        PageDown = 1318
        ScrollToNextPage = 1318
        LastPage = 1326
        Bottom = 1326
        BottomOfDocument = 1326
        ScrollToLastPage = 1326
    End Enum
    ' flags: 1 horizontal, 4 vertical
    Public Enum DataWindowScrollBars
        Horizontal = 1
        Vertical = 4
        VerticalOnly = 4
        FullVertical = 4
        Both = 5
        HorizontalAndVertical = 5
        VerticalAndHorizontal = 5
        VerticalHorizontal = 5
    End Enum
    Public Enum DataWindowBorderStyle
        None = 0
        Fixed3D = 2
    End Enum
    Public Enum FileSaveAsType
        Text = 2
    End Enum

    Public Class DbErrorException
        Inherits Exception
        Public Sub New(msg As String)
            MyBase.New(msg)
            SqlErrorText = msg
        End Sub
        Public Property SqlErrorText As String
    End Class

    Public Class ItemEventArgs
        Inherits EventArgs
        Public Sub New(row As Integer, column As String, data As String)
            RowNumber = row : ColumnName = column : Me.Data = data
        End Sub
        Public ReadOnly Property RowNumber As Integer
        Public ReadOnly Property ColumnName As String
        Public ReadOnly Property Data As String
    End Class
    Public Class ItemChangedEventArgs
        Inherits ItemEventArgs
        Public Sub New(row As Integer, column As String, data As String)
            MyBase.New(row, column, data)
        End Sub
        Public Property Action As ItemChangedAction
    End Class
    Public Class ItemErrorEventArgs
        Inherits ItemEventArgs
        Public Sub New(row As Integer, column As String, data As String)
            MyBase.New(row, column, data)
        End Sub
        Public Property Action As ItemErrorAction
    End Class
    Public Class ItemFocusChangedEventArgs
        Inherits ItemEventArgs
        Public Sub New(row As Integer, column As String)
            MyBase.New(row, column, Nothing)
        End Sub
    End Class
    Public Class RowFocusChangedEventArgs
        Inherits EventArgs
        Public Sub New(row As Integer)
            RowNumber = row
        End Sub
        Public ReadOnly Property RowNumber As Integer
    End Class
    Public Class RowFocusChangingEventArgs
        Inherits EventArgs
        Public Sub New(cur As Integer)
            CurrentRowNumber = cur
        End Sub
        Public ReadOnly Property CurrentRowNumber As Integer
    End Class
    Public Class ButtonClickedEventArgs
        Inherits EventArgs
        Public Sub New(row As Integer, name As String)
            RowNumber = row : ButtonName = name
        End Sub
        Public ReadOnly Property RowNumber As Integer
        Public ReadOnly Property ButtonName As String
    End Class

    ' CurrentEdit: the in-place editor (a TextBox or ComboBox); the screen side sets Box
    Public Class EditControl
        Friend Box As Control
        Public ReadOnly Property Empty As Boolean
            Get
                Return Box Is Nothing OrElse Box.Text = ""
            End Get
        End Property
        Public Sub SelectText(start As Integer, length As Integer)
            If Box Is Nothing Then Return
            If length < 0 Then length = Box.Text.Length - start
            If TypeOf Box Is TextBoxBase Then DirectCast(Box, TextBoxBase).Select(start, length)
            If TypeOf Box Is ComboBox Then DirectCast(Box, ComboBox).Select(start, length)
        End Sub
    End Class
    ' ObjectUnderMouse: the row and the object (Gob) under the mouse; a grid column's heading is the text "<column>_t" in row 0
    Public Class ObjectAtPointer
        Friend Sub New(row As Integer, o As DwObj)
            RowNumber = row
            Gob = If(o Is Nothing, New GraphicObject("", ""), If(row = 0 AndAlso o.Kind = "column", New GraphicObject(o.Name & "_t", "text"), New GraphicObject(o.Name, o.Kind)))
        End Sub
        Public ReadOnly Property RowNumber As Integer
        Public ReadOnly Property Gob As GraphicObject
    End Class
    Public Class GraphicObject
        Friend Sub New(name As String, type As String)
            Me.Name = name : Me.Type = type
        End Sub
        Public ReadOnly Property Name As String
        Public ReadOnly Property Type As String   ' column | text | compute | button
    End Class
End Namespace
