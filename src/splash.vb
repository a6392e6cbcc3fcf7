' Shows one splash form and closes it the first time the application goes idle. ShowSplash acts
' only while the shared field is empty; the Idle handler closes the form, clears the field and
' unhooks itself. Main calls ShowSplash just before Application.Run, so the splash lasts until
' that message loop first runs out of work.
Imports System.Diagnostics
Imports System.Reflection


Partial Public Class splash
    Private Shared _form As splash = Nothing

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub

    Public Shared ReadOnly Property Form() As splash
        Get
            Return _form
        End Get
    End Property

    Public Shared Sub ShowSplash()
        If _form Is Nothing Then
            AddHandler Application.Idle, AddressOf Application_Idle
            _form = New splash
            Dim thisExe As System.Reflection.Assembly
            thisExe = System.Reflection.Assembly.GetExecutingAssembly()
            '自分自身のこのアセンブリへの参照を取得する
            Dim fvi As FileVersionInfo = _
            FileVersionInfo.GetVersionInfo(thisExe.Location)
            'ファイルの取得
            _form.Show()
            ' Refresh paints the form at once, since no message loop is running yet to paint it.
            _form.Refresh()
        End If
    End Sub

    Private Shared Sub Application_Idle(ByVal sender As Object, ByVal e As EventArgs)
        If _form Is Nothing = False And _form.IsDisposed = False Then
            _form.Close()
        End If
        _form = Nothing
        RemoveHandler Application.Idle, AddressOf Application_Idle
    End Sub


End Class
