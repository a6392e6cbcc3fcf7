' Dialog for picking a zoom value: OK copies num_zoom into ii_zoom and closes, while the close
' button sets ib_rt to False and closes.
Option Strict Off
Option Explicit On
Public Class w_zoom
    ''' <summary>
    ''' Keeps 100 unless OK is pressed.
    ''' </summary>
    Public ii_zoom As Decimal = 100
    Public ib_rt As Boolean = True

#Region " Windows フォーム デザイナで生成されたコード "

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        '初期化の後で初期化を追加

    End Sub

#End Region

    Private Sub w_zoom_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub cb_close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_close.Click

        ' Only this handler clears the flag; OK leaves it True.
        Me.ib_rt = False
        Me.Close()

    End Sub

    Private Sub cb_ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_ok.Click

        Me.ii_zoom = Me.num_zoom.Value
        Me.Close()

    End Sub

End Class
