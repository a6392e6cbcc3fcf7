' Lookup dialog: the user enters search conditions in dw_2, runs the search into dw_1, and picks
' one result row. Enter in dw_2 acts like Tab until the torihiki_kbn column, where it moves focus
' to the search button. A search with results highlights and focuses row 1; with none it beeps and
' returns focus to dw_2. Choosing a row by OK or double-click sets ib_rc True before closing, so
' the caller reads ib_rc after the form closes; the close button leaves it False.
Option Strict Off
Imports System.Windows.Forms
Imports Sybase.DataWindow
Public Class w_lookup_cmn_b

    Inherits System.Windows.Forms.Form

    '戻り値用(True=実行、False=中断)  
    Public ib_rc As Boolean = False

    Private Sub w_lookup_cmn_b_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'DWのトランザクション設定
        'DWの初期設定をする
        dw_1.SetTransaction(SQLCA)
        ' Appends one blank row so the condition fields have a row to edit.
        dw_2.InsertRow(0)
        dw_2.Select()

    End Sub

    Private Sub ue_lookup()

        Exit Sub

    End Sub

    Private Sub ue_ok()
        ' Ok処理
        Dim ll_row As Integer

        ' CurrentRow is 0 when dw_1 has no rows, so OK does nothing until a search returns data.
        ll_row = dw_1.CurrentRow
        ' 検索データの選択チェック
        If ll_row <= 0 Then Exit Sub

        ' lookup終了
        ib_rc = True
        Close()
    End Sub

    Private Sub ue_query()
        ' 検索処理
        Dim ll_row As Integer

        ' 検索結果取得
        ll_row = dw_1.Retrieve()
        ' Retrieve returns the row count; zero and negative values (failure) are both handled as
        ' no result.
        If ll_row <= 0 Then
            ' 検索なし
            Beep()
            dw_2.Select()
        Else
            ' 検索あり
            dw_1.SelectRow(0, False)
            dw_1.SelectRow(1, True)
            dw_1.Select()
        End If

    End Sub


    Private Sub dw_1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dw_1.DoubleClick
        ' 検索データのダブルクリック
        ue_ok()
    End Sub

    Private Sub dw_1_RowFocusChanged(ByVal sender As Object, ByVal e As Sybase.DataWindow.RowFocusChangedEventArgs) Handles dw_1.RowFocusChanged
        ' Clears every highlight first so only the newly focused row stays selected.
        dw_1.SelectRow(0, False)
        dw_1.SelectRow(e.RowNumber, True)
    End Sub

    Private Sub dw_2_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dw_2.DoubleClick

    End Sub

    Private Sub dw_2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dw_2.KeyDown

        If e.KeyCode = System.Windows.Forms.Keys.Enter Then
            Select Case dw_2.GetColumnName

                Case "torihiki_kbn"
                    ' dw_2の最後にENTERを押した時は検索ボタンにﾌｫｰｶｽ
                    cb_search.Select()

                Case Else
                    ' 上記以外はTABキー実行
                    SendKeys.Send("{TAB}")
                    ' Stops the DataWindow's own Enter handling once the Tab has been sent.
                    e.Handled = True
            End Select

        End If
    End Sub

    Private Sub dw_2_ItemChanged(ByVal sender As Object, ByVal e As Sybase.DataWindow.ItemChangedEventArgs) Handles dw_2.ItemChanged

    End Sub

    Private Sub dw_2_ItemError(ByVal sender As Object, ByVal e As Sybase.DataWindow.ItemErrorEventArgs) Handles dw_2.ItemError

        Dim ls_colnm As String
        Dim ls_types As String

        ls_colnm = e.ColumnName
        ls_types = dw_2.Describe(ls_colnm + ".coltype")

        ' Non-blank bad input is rejected; blank input on a numeric column is replaced by 0.
        If Trim(e.Data) <> "" Then
            ' 誤入力
            e.Action = ItemErrorAction.Reject
        Else
            ' データ未入力、項目タイプ別の初期値をセット
            Select Case ls_types
                Case "int", "long", "number"
                    dw_2.SetItemDecimal(e.RowNumber, ls_colnm, 0)
                    ' 初期値セット後、次項目へカーソル移動
                    e.Action = ItemErrorAction.RejectAndAllowFocusChange
                Case Else
                    ' Decimal types come back with their precision, e.g. "decimal(2)", whose first
                    ' seven characters match; blank input on other types keeps the default action.
                    If Strings.Left(ls_types, 7) = "decimal" Then
                        dw_2.SetItemDecimal(e.RowNumber, ls_colnm, 0)
                        e.Action = ItemErrorAction.RejectWithMessage
                    End If
            End Select
        End If

        Exit Sub

    End Sub

    Private Sub cb_search_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_search.Click
        ' 検索処理呼出
        ue_query()

    End Sub

    Private Sub cb_close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_close.Click

        ' 閉じる
        Close()

    End Sub

    Private Sub cb_ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_ok.Click
        ' 確定処理呼出
        ue_ok()
    End Sub
End Class
