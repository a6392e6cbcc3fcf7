' Shows two stored print options in the one-row grid dw_1 and lets the user edit them. On OK the
' edited values go into is_ck1 and is_ck2, ib_rc becomes True and the form closes. Cancel closes
' the form without changing them.
Option Strict Off
Option Explicit On
Public Class w_toriatukai_option

    Public Sub New()
        MyBase.New()

        'ã“ã®å‘¼ã³å‡ºã—ã¯ Windows フォーム デザイナーで必要です。
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Stays False unless OK was pressed, so a caller reading it after close can tell OK from
    ''' Cancel.
    ''' </summary>
    Public ib_rc As Boolean = False
    Public is_ck1, is_ck2 As String

    Private Sub w_toriatukai_option_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim lc_option As c_option
        ' Row 1 must exist before the SetItemString calls; if SearchKey fails, the row stays
        ' blank.
        dw_1.InsertRow(0)
        lc_option = New c_option
        If lc_option.SearchKey() = False Then
            Exit Sub
        End If

        is_ck1 = lc_option.yubin_print1
        is_ck2 = lc_option.yubin_print2

        dw_1.SetItemString(1, "yubin_print1", is_ck1)
        dw_1.SetItemString(1, "yubin_print2", is_ck2)

        dw_1.SetColumn(1)
        dw_1.Select()

    End Sub

    Private Sub cb_cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_cancel.Click
        Me.Close()
    End Sub

    Private Sub cb_ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_ok.Click
        ' Commits a pending cell edit so GetItemString reads the value just typed.
        dw_1.AcceptText()

        is_ck1 = dw_1.GetItemString(1, "yubin_print1")
        is_ck2 = dw_1.GetItemString(1, "yubin_print2")

        ib_rc = True
        Me.Close()

    End Sub


    Private Sub dw_1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dw_1.KeyDown

        If e.KeyCode = 13 Then
            If dw_1.GetColumnName() = "yubin_print2" Then
                If e.KeyCode = 13 Then
                    cb_ok.Select()
                End If
            Else
                ' Enter on any other column becomes Tab and is marked handled, so focus moves to
                ' the next field.
                System.Windows.Forms.SendKeys.Send("{TAB}")          'TABï¼ˆæ¬¡ã®ãƒ•ã‚£ãƒ¼ãƒ«ãƒ‰ã¸ï¼‰
                e.Handled = True
                Return
            End If
        End If


    End Sub

End Class
