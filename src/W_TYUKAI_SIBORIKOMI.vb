''' <summary>
''' Asks for a filter text and returns it in is_value as a wildcard pattern. Empty input gives "%",
''' which matches anything; otherwise the text, passed through dwescape, is wrapped in % on both
''' sides. ib_rc is True only after OK.
''' </summary>
Public Class w_tyukai_siborikomi

    Public Sub New()
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub

    Public ib_rc As Boolean = False
    Public is_value As String

    Private Sub w_tyukai_siborikomi_Load( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs) _
        Handles MyBase.Load

        tx_value.Select()

    End Sub

    Private Sub cb_ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_ok.Click

        If tx_value.Text = "" Then
            is_value = "%"
        Else
            is_value = "%" + dwescape(tx_value.Text) + "%"
        End If

        ib_rc = True
        Me.Close()

    End Sub

    Private Sub cb_cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_cancel.Click

        Me.Close()

    End Sub

    Private Sub tx_value_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tx_value.KeyDown

        Select Case e.KeyCode
            ' Enter moves focus to cb_ok rather than clicking it, so the pattern is built only
            ' when OK itself is pressed.
            Case Keys.Enter
                cb_ok.Select()
        End Select

    End Sub
End Class
