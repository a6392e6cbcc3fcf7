' A Windows Forms dialog where the user picks one of three filter modes (rb_todoke, rb_mihasou,
' rb_minyukin) and, for rb_todoke only, a sub-criterion plus free text. On load, a saved option
' from c_option preselects the sub-criterion. The radio buttons' CheckedChanged handlers enable or
' disable the sub-criteria and reset the text box. Enter moves focus forward. OK copies the choice
' into the public fields, and the caller reads them after the form closes.
Option Strict Off
Option Explicit On
Public Class w_cust_siborikomi
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Mode code set by OK: "1" for rb_todoke, "2" for rb_mihasou, "3" for rb_minyukin.
    ''' </summary>
    Public is_flg1 As String
    ''' <summary>
    ''' Sub-criterion code "1" to "4" (name, tel, kana, address), set only in rb_todoke mode.
    ''' </summary>
    Public is_flg2 As String
    Public is_value As String
    ''' <summary>
    ''' Becomes True only through OK, so a caller that still sees False knows the dialog was
    ''' cancelled or closed.
    ''' </summary>
    Public ib_rc As Boolean = False

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub

    Private Sub w_cust_siborikomi_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim copt As c_option
        copt = New c_option

        ' When SearchKey returns False, no sub-criterion is preselected and focus still goes to
        ' rb_todoke.
        If Not copt.SearchKey Then
            rb_todoke.Select()
            Exit Sub
        End If

        ' A stored value outside "1" to "4" leaves every sub-criterion unchecked.
        Select Case copt.cust_siborokomi_kbn
            Case "1"
                rb_name.Checked = True
            Case "2"
                rb_tel.Checked = True
            Case "3"
                rb_kana.Checked = True
            Case "4"
                rb_address.Checked = True
        End Select

        rb_todoke.Select()
    End Sub

    ''' <summary>
    ''' CheckedChanged fires on both check and uncheck, so switching between sub-criteria always
    ''' clears any half-typed text.
    ''' </summary>
    Private Sub rb_name_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_name.CheckedChanged
        tx_value.ImeMode = Windows.Forms.ImeMode.Hiragana
        tx_value.Text = ""
        tx_value.Select()
    End Sub

    Private Sub rb_tel_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_tel.CheckedChanged
        ' Alpha suits phone input, while name and address use Hiragana and kana uses Katakana.
        tx_value.ImeMode = Windows.Forms.ImeMode.Alpha
        tx_value.Text = ""
        tx_value.Select()
    End Sub

    Private Sub rb_kana_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_kana.CheckedChanged
        tx_value.ImeMode = Windows.Forms.ImeMode.Katakana
        tx_value.Text = ""
        tx_value.Select()
    End Sub

    Private Sub rb_address_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_address.CheckedChanged
        tx_value.ImeMode = Windows.Forms.ImeMode.Hiragana
        tx_value.Text = ""
        tx_value.Select()
    End Sub

    ''' <summary>
    ''' The sub-criteria are re-enabled only here, so leaving another mode depends on rb_todoke
    ''' raising this event when it becomes checked.
    ''' </summary>
    Private Sub rb_todoke_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_todoke.CheckedChanged
        rb_name.Enabled = True
        rb_tel.Enabled = True
        rb_address.Enabled = True
        rb_kana.Enabled = True
        tx_value.Enabled = True
        tx_value.Select()
    End Sub

    ''' <summary>
    ''' Text entry does not apply in this mode, so its controls are disabled and focus jumps
    ''' straight to OK.
    ''' </summary>
    Private Sub rb_mihasou_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_mihasou.CheckedChanged
        rb_name.Enabled = False
        rb_tel.Enabled = False
        rb_address.Enabled = False
        rb_kana.Enabled = False
        tx_value.Enabled = False
        cb_ok.Select()

    End Sub

    Private Sub rb_minyukin_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_minyukin.CheckedChanged
        rb_name.Enabled = False
        rb_tel.Enabled = False
        rb_address.Enabled = False
        rb_kana.Enabled = False
        tx_value.Enabled = False
        cb_ok.Select()

    End Sub

    Private Sub cb_cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_cancel.Click
        Me.Close()
    End Sub

    Private Sub cb_ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_ok.Click
        ' If no sub-criterion is checked, is_flg2 keeps whatever value it held before. is_value is
        ' set only in this mode.
        If rb_todoke.Checked Then
            is_flg1 = "1"
            If rb_name.Checked Then
                is_flg2 = "1"
            ElseIf rb_tel.Checked Then
                is_flg2 = "2"
            ElseIf rb_kana.Checked Then
                is_flg2 = "3"
            ElseIf rb_address.Checked Then
                is_flg2 = "4"
            End If
            is_value = tx_value.Text
        End If
        If rb_mihasou.Checked Then
            is_flg1 = "2"
        End If
        If rb_minyukin.Checked Then
            is_flg1 = "3"
        End If
        ib_rc = True
        Me.Close()
    End Sub

    Private Sub rb_address_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles rb_address.KeyDown
        Select Case e.KeyCode
            ' Enter moves focus to the text box and does not confirm the dialog.
            Case Keys.Return
                tx_value.Select()
        End Select
    End Sub

    Private Sub rb_kana_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles rb_kana.KeyDown
        Select Case e.KeyCode
            Case Keys.Return
                tx_value.Select()
        End Select
    End Sub

    Private Sub rb_name_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles rb_name.KeyDown
        Select Case e.KeyCode
            Case Keys.Return
                tx_value.Select()
        End Select
    End Sub

    Private Sub rb_tel_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles rb_tel.KeyDown
        Select Case e.KeyCode
            Case Keys.Return
                tx_value.Select()
        End Select
    End Sub

    Private Sub tx_value_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tx_value.KeyDown
        Select Case e.KeyCode
            ' Enter only focuses OK, so a second Enter is needed to click it.
            Case Keys.Return
                cb_ok.Select()
        End Select

    End Sub
End Class
