''' <summary>
''' Three-button choice dialog whose answer the caller reads from ii_rc after it closes: 1 for
''' product, 2 for clear, 3 for cancel. ii_rc starts at 3, so closing the window any other way also
''' counts as cancel.
''' </summary>
Public Class w_syohin_clear

    Public Sub New()
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub

    Public ii_rc As Short = 3
    Private Sub w_syohin_clear_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        cb_syohin.Select()

    End Sub


    Private Sub cb_syohin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_syohin.Click

        ii_rc = 1
        Me.Close()

    End Sub

    Private Sub cb_clear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_clear.Click

        ii_rc = 2
        Me.Close()

    End Sub

    Private Sub cb_cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_cancel.Click

        ii_rc = 3
        Me.Close()

    End Sub
End Class
