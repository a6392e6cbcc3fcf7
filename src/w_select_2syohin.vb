' Dialog that edits one product and quantity pair. The caller sets il_id3 and il_su before showing
' it. cb_syohin opens w_lookup_syohin to choose the product and reloads row 1 of dw_1 for the
' chosen id. On OK, ib_rc is set True and either ib_clear or the ids, the quantity and the joined
' product names in is_syohin are left for the caller.
Imports Sybase.DataWindow   '# DW=>DB 追加

Public Class w_select_2syohin
    Public ib_rc As Boolean = False
    Public il_id1 As Long
    Public il_id2 As Long
    Public il_id3 As Long
    Public il_su As Long
    Public is_syohin As String
    Public ib_clear As Boolean = False
#Region "ロード時処理"
    '#-----------------------------------
    '# ロード時処理                      
    '#-----------------------------------
    Private Sub w_select_2syohin_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.dw_1.SetTransaction(SQLCA)
        Dim i As Integer
        ' A blank row is added when nothing is found for il_id3, so row 1 always exists for the
        ' quantity and for the reads in cb_ok_Click.
        i = dw_1.Retrieve(il_id3)
        If i <= 0 Then
            Me.dw_1.InsertRow(0)
        End If
        dw_1.SetItemDecimal(1, "suryo", il_su)
        ' Focus starts on the quantity with its text selected, so typing replaces the value that
        ' was passed in.
        dw_1.SetColumn("suryo")
        dw_1.CurrentEdit.SelectText(0, -1)
        dw_1.Select()
    End Sub
#End Region

#Region "dw_1_KeyDown"
    Private Sub dw_1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dw_1.KeyDown
        If e.KeyCode = Windows.Forms.Keys.Enter Then
            ' Enter moves to OK only from the quantity column.
            If dw_1.GetColumnName = "suryo" Then
                Me.cb_ok.Select()
            End If
        End If
    End Sub

    Private Sub dw_1_ItemFocusChanged(ByVal sender As Object, ByVal e As Sybase.DataWindow.ItemFocusChangedEventArgs) Handles dw_1.ItemFocusChanged
        If Not dw_1.CurrentEdit.Empty Then
            dw_1.CurrentEdit.SelectText(0, -1)
        End If
    End Sub
#End Region

#Region "キャンセルボタン押下時処理"
    '#-----------------------------------
    '# キャンセルボタン押下時処理        
    '#-----------------------------------
    Private Sub cb_cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_cancel.Click
        Me.Close()
    End Sub
#End Region

#Region "クリアボタン押下時処理"
    '#-----------------------------------
    '# クリアボタン押下時処理            
    '#-----------------------------------
    Private Sub cb_clear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_clear.Click
        ' After Reset and InsertRow, id is null, so pressing OK with quantity 0 sets ib_clear.
        dw_1.Reset()
        dw_1.InsertRow(0)
    End Sub
#End Region

#Region "OKボタン押下時処理"
    '#-----------------------------------
    '# OKボタン押下時処理                
    '#-----------------------------------
    Private Sub cb_ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_ok.Click
        ' AcceptText commits a value still in the edit box, so a quantity typed without leaving
        ' the field is counted.
        dw_1.AcceptText()
        ' A nonzero quantity with no product is rejected. With no product and quantity 0, the
        ' selection counts as cleared.
        If dw_1.IsItemNull(1, "id") And dw_1.GetItemDouble(1, "suryo") <> 0 Then
            MessageBox.Show("商品が選択されていません。")
            Return
        End If

        If dw_1.IsItemNull(1, "id") Then
            ib_clear = True
        Else
            ' The Double values are rounded when stored in the Long fields, so a quantity of 2.5
            ' becomes 2 in il_su.
            il_id1 = dw_1.GetItemDouble(1, "hinmei_id")
            il_id2 = dw_1.GetItemDouble(1, "hinsyu_id")
            il_id3 = dw_1.GetItemDouble(1, "id")
            il_su = dw_1.GetItemDouble(1, "suryo")
            Dim ls_hinmei, ls_hinsyu, ls_tokyu, ls_keitai As String
            ' Each null name becomes an empty string. For example, with tokyu_name null, the names
            ' A, B and D give "A B  D".
            If Not dw_1.IsItemNull(1, "hinmei_name") Then
                ls_hinmei = dw_1.GetItemString(1, "hinmei_name")
            Else
                ls_hinmei = ""
            End If
            If Not dw_1.IsItemNull(1, "hinsyu_name") Then
                ls_hinsyu = dw_1.GetItemString(1, "hinsyu_name")
            Else
                ls_hinsyu = ""
            End If
            If Not dw_1.IsItemNull(1, "tokyu_name") Then
                ls_tokyu = dw_1.GetItemString(1, "tokyu_name")
            Else
                ls_tokyu = ""
            End If
            If Not dw_1.IsItemNull(1, "keitai_name") Then
                ls_keitai = dw_1.GetItemString(1, "keitai_name")
            Else
                ls_keitai = ""
            End If
            is_syohin = ls_hinmei & " " & ls_hinsyu & " " & ls_tokyu & " " & ls_keitai
        End If

        ib_rc = True
        Me.Close()
    End Sub
#End Region

#Region "商品選択ボタン押下時処理"
    '#-----------------------------------
    '# 商品選択ボタン押下時処理          
    '#-----------------------------------
    Private Sub cb_syohin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_syohin.Click
        Dim li_id1, li_id2, li_id3 As Long
        Dim lb_ret As Boolean
        ' The current ids, with ib_ret True, go to the lookup only when a product is already
        ' chosen. Otherwise the ids stay 0.
        If dw_1.IsItemNull(1, "id") Then
            lb_ret = False
        Else
            lb_ret = True
            li_id1 = dw_1.GetItemDouble(1, "hinmei_id")
            li_id2 = dw_1.GetItemDouble(1, "hinsyu_id")
            li_id3 = dw_1.GetItemDouble(1, "id")
        End If
        Dim lw_syohin As New w_lookup_syohin()
        lw_syohin.ib_ret = lb_ret
        lw_syohin.ii_id1 = li_id1
        lw_syohin.ii_id2 = li_id2
        lw_syohin.ii_id3 = li_id3
        lw_syohin.ShowDialog()
        ' When the lookup is cancelled, dw_1 is left unchanged.
        If lw_syohin.ib_rc = False Then
            lw_syohin.Dispose()
            Return
        End If
        Dim ls_syohin As String
        ls_syohin = lw_syohin.is_syohin
        li_id3 = lw_syohin.ii_id3
        lw_syohin.Dispose()

        ' Retrieve replaces row 1, so the names shown come from the row found for the returned id.
        ' The quantity typed so far is kept, as at load.
        dw_1.AcceptText()
        Dim ld_su As Decimal = dw_1.GetItemDecimal(1, "suryo")
        dw_1.Retrieve(li_id3)
        dw_1.SetItemDecimal(1, "suryo", ld_su)
        dw_1.SetColumn("suryo")
        dw_1.CurrentEdit.SelectText(0, -1)
        dw_1.Select()
    End Sub
#End Region

End Class
