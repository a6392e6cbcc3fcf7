' A dialog that collects two print choices, dm_print1 and dm_print2, from a one-row DataWindow. OK
' copies them into is_ck1 and is_ck2 and sets ib_rc, while Cancel closes with ib_rc still False.
Imports Sybase.DataWindow

Public Class w_dm_option
    Public ib_rc As Boolean = False
    Public is_ck1 As String
    Public is_ck2 As String


    Private Sub w_toriatukai_option_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        dw_1.InsertRow(0)
        dw_1.SetColumn(1)
        dw_1.Select()
    End Sub

    Private Sub cb_cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_cancel.Click
        Me.Close()

    End Sub

    Private Sub cb_ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_ok.Click
        dw_1.AcceptText()
        ' Row 1 is the row inserted at Load. These reads follow AcceptText, so a value still being
        ' typed is included.
        is_ck1 = dw_1.GetItemString(1, "dm_print1")
        is_ck2 = dw_1.GetItemString(1, "dm_print2")
        ib_rc = True

        Me.Close()

    End Sub

    Private Sub dw_1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dw_1.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter tabs forward, but in the last field, dm_print2, it moves focus to the OK
            ' button.
            If dw_1.GetColumnName = "dm_print2" Then
                If e.KeyCode = Keys.Enter Then
                    Me.cb_ok.Select()
                End If
            Else
                System.Windows.Forms.SendKeys.Send("{TAB}")
                e.Handled = True
            End If
        End If
    End Sub

End Class
