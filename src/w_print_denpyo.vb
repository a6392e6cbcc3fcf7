' Dialog where the user picks a delivery slip type from the list in dw_1 and sets five print
' options in row 1 of dw_2, both loaded through SQLCA at load. The caller may set is_kbn before
' showing it. After it closes, the caller reads ib_rc and, when it is True, the is_dentype and
' is_op fields.
Imports Sybase.DataWindow   '# DW=>DB 追加

Public Class w_print_denpyo
    Public dw_tyumon As Sybase.DataWindow.DataWindowControl
    Public il_iraiid As Long
    Public is_op1 As String   '荷札枚数
    Public is_op2 As String   '出荷伝票枚数
    Public is_op3 As String   '出荷明細
    Public is_op4 As String   '宅配業者
    Public is_op5 As String   '送り状枚数
    Public is_dentype As String
    Public is_kbn As String
    Public ib_rc As Boolean = False
#Region "ロード時処理"
    '#-----------------------------------
    '# ロード時処理                      
    '#-----------------------------------
    Private Sub w_print_denpyo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.dw_1.SetRowFocusIndicator(gbm_mark)
        dw_1.SetTransaction(SQLCA)
        Me.dw_2.SetTransaction(SQLCA)
        dw_1.Retrieve()
        Dim i As Integer
        i = dw_2.Retrieve()
        ' Row 1 of dw_2 must exist, because the is_kbn branch below and cb_ok_Click both use row
        ' 1, so a blank row is added when the retrieve finds none.
        If i <= 0 Then
            dw_2.InsertRow(0)
        End If
        ' When is_kbn is "2", the first option is fixed at "0" and protected so the user cannot
        ' change it.
        If is_kbn = "2" Then
            dw_2.SetItemString(1, "takuhai_print1", "0")
            dw_2.SetProperty("takuhai_print1.protect", "1")
        End If
    End Sub
#End Region

#Region "dw_2_KeyDown"
    Private Sub dw_2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dw_2.KeyDown
        ' Enter acts as Tab, moving focus to the next option field.
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send("{TAB}")
            e.Handled = True
        End If
    End Sub
#End Region

#Region "dw_1_RowFocusChanged"
    Private Sub dw_1_RowFocusChanged(ByVal sender As Object, ByVal e As Sybase.DataWindow.RowFocusChangedEventArgs) Handles dw_1.RowFocusChanged
        Dim li_row As Integer
        li_row = dw_1.CurrentRow
        ' SelectRow with row 0 clears every highlight first, so moving from row 3 to row 5 leaves
        ' only row 5 highlighted.
        dw_1.SelectRow(0, False)
        dw_1.SelectRow(li_row, True)
    End Sub
#End Region

#Region "キャンセルボタン押下時処理"
    '#-----------------------------------
    '# キャンセルボタン押下時処理        
    '#-----------------------------------
    Private Sub cb_cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_cancel.Click
        ' Closing here leaves ib_rc False, so the caller gets no values.
        Me.Close()
    End Sub
#End Region

#Region "OKボタン押下時処理"
    '#-----------------------------------
    '# OKボタン押下時処理                
    '#-----------------------------------
    Private Sub cb_ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_ok.Click
        ' Only the end of this method sets ib_rc True; both checks return with it still False and
        ' the dialog still open.
        If dw_1.RowCount <= 0 Then
            MessageBox.Show("使用可能な宅配伝票が設定されていません。")
            Return
        End If
        Dim li_seq As Integer
        li_seq = dw_1.CurrentRow
        If li_seq <= 0 Then
            MessageBox.Show("宅配伝票を選択してください。")
            Return
        End If
        is_dentype = dw_1.GetItemString(dw_1.CurrentRow, "dentype")
        If dw_2.RowCount > 0 Then
            is_op1 = dw_2.GetItemString(1, "takuhai_print1")
            is_op2 = dw_2.GetItemString(1, "takuhai_print2")
            is_op3 = dw_2.GetItemString(1, "takuhai_print3")
            is_op4 = dw_2.GetItemString(1, "takuhai_print4")
            is_op5 = dw_2.GetItemString(1, "takuhai_print5")
        Else
            is_op1 = "0"
            is_op2 = "0"
            is_op3 = "0"
            is_op4 = "0"
            is_op5 = "0"
        End If
        ib_rc = True
        Me.Close()
    End Sub
#End Region

End Class
