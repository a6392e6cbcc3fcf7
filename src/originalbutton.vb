''' <summary>
''' Button that carries three values, dwname, library and flg, beside its caption, all set by its
''' only constructor together with the text shown. The class just stores and returns them through
''' plain properties, so what they select is decided by whatever code reads them.
''' </summary>
Public Class originalbutton
    Inherits System.Windows.Forms.Button

    Dim _dwname As String = ""
    Dim _library As String = ""
    Dim _flg As Integer
    Public Property dwname() As String
        Get
            Return _dwname
        End Get
        Set(ByVal dw As String)
            _dwname = dw
        End Set
    End Property
    Public Property library() As String
        Get
            Return _library
        End Get
        Set(ByVal libra As String)
            _library = libra
        End Set
    End Property

    Public Property flg() As Integer
        Get
            Return _flg
        End Get
        Set(ByVal f As Integer)
            _flg = f
        End Set
    End Property

    Public Sub New(ByVal dw As String, ByVal libra As String, ByVal flg As Integer, ByVal bname As String)
        MyBase.New()
        _dwname = dw
        _library = libra
        _flg = flg
        Me.Text = bname
    End Sub
End Class
