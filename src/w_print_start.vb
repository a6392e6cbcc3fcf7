' Lets the user pick one of twelve radio options and hands the choice back to the caller through
' two public fields. On OK, the position of the checked button is turned into ii_flg, from rb1 as
' 0 to rb12 as 11, and ib_rc is set True before the form closes. Cancel closes without touching
' either field. Pressing Enter on each option moves focus to the next one, and Enter on the last
' moves focus to OK. Callers should read ii_flg only when ib_rc is True.
Option Strict On
Option Explicit On

Public Class w_print_start
    ''' <summary>
    ''' Zero-based index of the confirmed option. If no button is checked on OK, it keeps its
    ''' previous value, which is 0 on a new form.
    ''' </summary>
    Public ii_flg As Integer
    ''' <summary>
    ''' Only the OK handler sets this to True, so False after closing means the form was cancelled
    ''' or closed some other way.
    ''' </summary>
    Public ib_rc As Boolean = False

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化を追加します。
    End Sub

    ''' <summary>
    ''' Focus starts on the first option so that the Enter chain below begins at the top of the
    ''' list.
    ''' </summary>
    Private Sub w_cust_siborikomi_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        rb1.Select()
    End Sub

    ''' <summary>
    ''' Closes without setting ib_rc, so the caller sees the result as not confirmed.
    ''' </summary>
    Private Sub cb_cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_cancel.Click
        Me.Close()
    End Sub

    Private Sub cb_ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_ok.Click
        ' Buttons are tested in order from rb1 to rb12 and the first checked one wins. For
        ' example, with rb4 checked, ii_flg becomes 3.
        If rb1.Checked = True Then
            ii_flg = 0
        ElseIf rb2.Checked = True Then
            ii_flg = 1
        ElseIf rb3.Checked = True Then
            ii_flg = 2
        ElseIf rb4.Checked = True Then
            ii_flg = 3
        ElseIf rb5.Checked = True Then
            ii_flg = 4
        ElseIf rb6.Checked = True Then
            ii_flg = 5
        ElseIf rb7.Checked = True Then
            ii_flg = 6
        ElseIf rb8.Checked = True Then
            ii_flg = 7
        ElseIf rb9.Checked = True Then
            ii_flg = 8
        ElseIf rb10.Checked = True Then
            ii_flg = 9
        ElseIf rb11.Checked = True Then
            ii_flg = 10
        ElseIf rb12.Checked = True Then
            ii_flg = 11
        End If
        ' Set before Me.Close so the flag is already True when the caller gets control back.
        ib_rc = True

        Me.Close()
    End Sub

    ''' <summary>
    ''' Enter moves focus to the next option instead of confirming. Each handler below repeats this
    ''' one step further down the list.
    ''' </summary>
    Private Sub rb1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles rb1.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                rb2.Select()
        End Select
    End Sub

    Private Sub rb2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles rb2.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                rb3.Select()
        End Select
    End Sub

    Private Sub rb3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles rb3.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                rb4.Select()
        End Select
    End Sub

    Private Sub rb4_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles rb4.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                rb5.Select()
        End Select
    End Sub

    Private Sub rb5_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles rb5.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                rb6.Select()
        End Select
    End Sub

    Private Sub rb6_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles rb6.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                rb7.Select()
        End Select
    End Sub

    Private Sub rb7_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles rb7.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                rb8.Select()
        End Select
    End Sub

    Private Sub rb8_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles rb8.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                rb9.Select()
        End Select
    End Sub

    Private Sub rb9_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles rb9.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                rb10.Select()
        End Select
    End Sub

    Private Sub rb10_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles rb10.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                rb11.Select()
        End Select
    End Sub

    Private Sub rb11_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles rb11.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                rb12.Select()
        End Select
    End Sub

    Private Sub rb12_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles rb12.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                ' The last option passes focus to the OK button, so the keyboard user ends up on
                ' the button that confirms the choice.
                cb_ok.Select()
        End Select
    End Sub
End Class
