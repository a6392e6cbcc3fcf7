Option Strict Off
Imports System.Data.OleDb

Partial Public Class w_main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each DataWindow gets the shared transaction before any Retrieve. dw_1 is retrieved here,
    ''' while dw_2 and dw_3 are retrieved later with irai_id as their argument. Panel1 starts
    ''' filling the form and the other two panels start hidden.
    ''' </summary>
    Private Sub w_main_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' グローバル変数の格納
        dw_1.SetRowFocusIndicator(gbm_mark)
        dw_2.SetRowFocusIndicator(gbm_mark)
        dw_3.SetRowFocusIndicator(gbm_mark)

        ' 複写先　SQL
        dw_1.SetTransaction(SQLCA)
        dw_2.SetTransaction(SQLCA)
        dw_3.SetTransaction(SQLCA)

        ' データウィンドウ　リトリーブ
        dw_1.Retrieve()

        Call wf_initialsetup()

        ' Panelの初期設定
        Panel1.Visible = True
        Panel1.Dock = DockStyle.Fill
        Panel2.Visible = False
        Panel2.Dock = DockStyle.None
        Panel16.Visible = False
        Panel16.Dock = DockStyle.None

        ' With "all" checked the text box is left unfocused. When the name, phone, kana or address
        ' button is checked, the caret goes to txt_iraival.
        If rb_iraiall.Checked = True Then
        ElseIf rb_irainame.Checked = True Then
            txt_iraival.Select()
        ElseIf rb_iraitel.Checked = True Then
            txt_iraival.Select()
        ElseIf rb_iraifuri.Checked = True Then
            txt_iraival.Select()
        ElseIf rb_iraiadd.Checked = True Then
            txt_iraival.Select()
        End If

    End Sub

    ''' <summary>
    ''' Highlights the focused client row and reloads its destinations. CurrentRow is 0 or less when
    ''' dw_1 has no row, and in that case nothing is touched.
    ''' </summary>
    Private Sub dw_1_RowFocusChanged(ByVal sender As Object, ByVal e As Sybase.DataWindow.RowFocusChangedEventArgs) Handles dw_1.RowFocusChanged
        Dim ll_rowpos As Integer

        ll_rowpos = dw_1.CurrentRow
        ' 行の移動がない場合は終了
        If ll_rowpos <= 0 Then
            Exit Sub
        End If

        ' 現在の行のIDを取得
        irai_id = dw_1.GetItemDouble(e.RowNumber, "id")
        ' 選択以外の行を初期化
        dw_1.SelectRow(0, False)
        ' 選択行の色付け
        dw_1.SelectRow(ll_rowpos, True)

        ' dw_2_retrieve reads dw_1.CurrentRow itself, sets irai_id again from that row, fills the
        ' header labels and reloads dw_2.
        If ll_rowpos > 0 Then
            ' 届け先の検索
            dw_2_retrieve()
        End If

    End Sub

    ''' <summary>
    ''' Opens the w_50on picker modally; ib_rc False means the user cancelled. The chosen is_value
    ''' is placed unchanged inside a like pattern on irai_kana. The picker is disposed on both the
    ''' cancel and the accept path.
    ''' </summary>
    Private Sub cb_irai_50_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cb_irai_50.Click
        ' ５０音の選択
        Dim ls_filter As String
        Dim lw_screen As New w_50on

        lw_screen.ShowDialog()
        If lw_screen.ib_rc = False Then
            lw_screen.Dispose()
            Exit Sub
        End If

        ' フィルタの設定
        ls_filter = " irai_kana like '" & lw_screen.is_value & "'"

        ' ウィンドウの破棄
        lw_screen.Dispose()

        Call set_irai_filter(ls_filter)

    End Sub

    ''' <summary>
    ''' Deletes the current client after confirmation. The "No" button is the default, so pressing
    ''' Enter does not delete. Kind "1" passed to wf_irai_todoke_del selects the client;
    ''' cb_todoke_delete_Click passes "2" for a destination.
    ''' </summary>
    Private Sub cb_irai_delete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cb_irai_delete.Click
        Dim ret As DialogResult

        ' 行がない場合はエラー
        If dw_1.RowCount < 1 Then
            MessageBox.Show("削除の対象となる依頼主がありません。")
            Exit Sub
        End If

        ret = vbYes
        ' メッセージボックス (「いいえ」を初期フォーカスに設定)
        ret = MessageBox.Show("選択されている依頼主を削除します。よろしいですか？", _
              "削除の確認", _
              MessageBoxButtons.YesNo, MessageBoxIcon.Question, _
              MessageBoxDefaultButton.Button2)

        '「いいえ」が選択された時は、何もしないで戻る
        If ret = DialogResult.No Then
            Exit Sub
        End If

        irai_id = dw_1.GetItemDouble(dw_1.CurrentRow, "id")

        ' 依頼主削除
        If wf_irai_todoke_del("1", irai_id) = False Then
            MessageBox.Show("依頼主マスタの削除に失敗しました。", "エラー")
            Exit Sub
        End If

        ' 依頼主の再検索
        dw_1.Retrieve()

        ' After reloading, the first row is highlighted. SelectRow(0, False) first clears every
        ' other highlight.
        If dw_1.RowCount > 0 Then
            dw_1.SelectRow(0, False)
            dw_1.SelectRow(1, True)
        End If

    End Sub

    ''' <summary>
    ''' Wired to dw_1.ButtonClicked. cb_irai_new_Click opens the same window with is_kbn "1" and no
    ''' id; this handler passes irai_id with is_kbn "2". The window is shown modeless under the same
    ''' MDI parent, so this handler returns at once.
    ''' </summary>
    Private Sub cb_irai_modify_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dw_1.ButtonClicked
        Dim lw_irai As w_master_irainusi

        ' 行がない場合はエラー
        If dw_1.CurrentRow < 1 Then
            MessageBox.Show("依頼主を選択してください。", "確認")
            Exit Sub
        End If

        lw_irai = New w_master_irainusi
        lw_irai.id = irai_id
        lw_irai.is_kbn = "2"
        lw_irai.if_main = Me

        lw_irai.MdiParent = Me.MdiParent
        lw_irai.Show()
    End Sub

    ''' <summary>
    ''' Saves the search radio index and the text, shows the entry window modally, then restores
    ''' both and reapplies the filter. If the window calls irai_retrieve through if_main,
    ''' set_irai_filter("") checks rb_iraiall and that handler empties txt_iraival. That is why both
    ''' are saved beforehand.
    ''' </summary>
    Private Sub cb_irai_new_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cb_irai_new.Click
        Dim ls_radio As String = "0"
        Dim ls_data As String = ""
        Dim lw_irai As w_master_irainusi

        ' 選択されたラジオボタン　確認 ls_radio 
        If rb_iraiall.Checked = True Then
            ls_radio = "0"
        ElseIf rb_irainame.Checked = True Then
            ls_radio = "1"
        ElseIf rb_iraitel.Checked = True Then
            ls_radio = "2"
        ElseIf rb_iraifuri.Checked = True Then
            ls_radio = "3"
        ElseIf rb_iraiadd.Checked = True Then
            ls_radio = "4"
        ElseIf rb_tyukai.Checked = True Then
            ls_radio = "5"
        ElseIf rb_memo.Checked = True Then
            ls_radio = "6"
        End If

        ' 選択ラジオボタンに応じた、フィルタ条件 ls_data
        If txt_iraival.Text = "" Then
            ' An empty box becomes "%", which matches everything. Typed text abc becomes "%abc%",
            ' a contains-match.
            ls_data = "%"
        Else
            ls_data = "%" & txt_iraival.Text & "%"
        End If


        ' 画面入力の表示
        lw_irai = New w_master_irainusi
        lw_irai.is_kbn = "1"
        lw_irai.if_main = Me
        lw_irai.ShowDialog()
        lw_irai.Dispose()

        ' 画面入力の終了　←検索を戻します
        If ls_radio = "0" Then
            rb_iraiall.Checked = True
        ElseIf ls_radio = "1" Then
            rb_irainame.Checked = True
        ElseIf ls_radio = "2" Then
            rb_iraitel.Checked = True
        ElseIf ls_radio = "3" Then
            rb_iraifuri.Checked = True
        ElseIf ls_radio = "4" Then
            rb_iraiadd.Checked = True
        ElseIf ls_radio = "5" Then
            rb_tyukai.Checked = True
        ElseIf ls_radio = "6" Then
            rb_memo.Checked = True
        End If

        ' ラジオボタンに応じて、フリー入力項目にデータを表示
        If ls_data = "%" Then
            txt_iraival.Text = ""
        Else
            txt_iraival.Text = ls_data.Replace("%", "")
        End If

        ' The pattern goes through dwescape before it is quoted. With radio "1" and text abc, and
        ' assuming dwescape leaves abc unchanged, the filter is " irai_name like '%abc%'". Radio
        ' "0" yields "", which removes the filter.
        ls_data = dwescape(ls_data)
        Select Case ls_radio
            Case "0"
                ls_data = ""
            Case "1"
                ls_data = " irai_name like '" & ls_data & "'"
            Case "2"
                ls_data = " irai_tel like '" & ls_data & "'"
            Case "3"
                ls_data = " irai_kana like '" & ls_data & "'"
            Case "4"
                ls_data = " irai_add1 like '" & ls_data & "'"
            Case "5"
                ls_data = " tyukaisya like '" & ls_data & "'"
            Case "6"
                ls_data = " irai_memo like '" & ls_data & "'"
        End Select

        ' フィルタの設定
        Call set_irai_filter(ls_data)
    End Sub

    ''' <summary>
    ''' Passing an empty filter also makes set_irai_filter check rb_iraiall.
    ''' </summary>
    Private Sub cb_irai_off_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' フィルタの設定
        Call set_irai_filter("")
    End Sub

    ''' <summary>
    ''' Same flow as the 50-sound picker, but uses w_tyukai_siborikomi's is_value as the like
    ''' pattern on tyukaisya.
    ''' </summary>
    Private Sub cb_tyukai_select_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim ls_filter As String
        Dim lw_screen As New w_tyukai_siborikomi

        lw_screen.ShowDialog()
        If lw_screen.ib_rc = False Then
            lw_screen.Dispose()
            Exit Sub
        End If

        ' フィルタの設定
        If lw_screen.is_value = "" Then
            ls_filter = " tyukaisya like '" & lw_screen.is_value & "'"
        Else
            ls_filter = " tyukaisya like '" & lw_screen.is_value & "'"
        End If

        ' ウィンドウの破棄
        lw_screen.Dispose()

        Call set_irai_filter(ls_filter)
    End Sub

    ''' <summary>
    ''' Applies a filter expression to dw_1. If rows remain, only row 1 is highlighted and irai_id
    ''' is read from CurrentRow. Any exception from SetFilter or Filter is caught and ignored, and
    ''' the radio reset below still runs.
    ''' </summary>
    Private Sub set_irai_filter(ByVal ag_filter As String)
        ' データウィンドウにフィルタを設定する

        ' フィルタの設定
        Try
            dw_1.SetFilter(ag_filter)
            dw_1.Filter()
            If dw_1.RowCount > 0 Then
                dw_1.SelectRow(0, False)
                dw_1.SelectRow(1, True)
                irai_id = dw_1.GetItemDouble(dw_1.CurrentRow, "id")
            End If
        Catch ex As System.Exception

        End Try

        ' フィルタ　全解除の場合は　「すべて」を変更
        If ag_filter = "" Then
            rb_iraiall.Checked = True
        End If

    End Sub

    ''' <summary>
    ''' Public, so another window holding this form can make it reload dw_1, drop any filter, and
    ''' move to and highlight the client with the given id.
    ''' </summary>
    Public Sub irai_retrieve(ByVal id As Long)

        Dim findrow As Integer

        ' 依頼主の再検索
        dw_1.Retrieve()

        ' フィルタの設定　←検索後なので、フィルタが解除される
        Call set_irai_filter("")

        ' 検索行の抽出
        findrow = dw_1.FindRow("id = " & id.ToString, 1, dw_1.RowCount)
        dw_1.SetRow(findrow)

        ' 連続反転表示
        dw_1.SelectRow(0, False)
        dw_1.SelectRow(findrow, True)

    End Sub

    ''' <summary>
    ''' Runs both when the button is checked and when it is unchecked. The box is disabled and
    ''' cleared either way, and the filter is removed only on checking.
    ''' </summary>
    Private Sub rb_iraiall_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rb_iraiall.CheckedChanged
        ' ラジオボタン　「すべて」押下時
        txt_iraival.Enabled = False
        txt_iraival.Text = ""
        If rb_iraiall.Checked = True Then
            Call set_irai_filter("")
        End If

    End Sub

    ''' <summary>
    ''' Each field button enables and clears the box, picks an input mode for that field, and
    ''' focuses it. Name, address, intermediary and memo use Hiragana, phone turns the IME off, and
    ''' kana uses Katakana.
    ''' </summary>
    Private Sub rb_irainame_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rb_irainame.CheckedChanged
        ' ラジオボタン　「依頼主」押下時
        txt_iraival.Enabled = True
        txt_iraival.Text = ""
        txt_iraival.ImeMode = ImeMode.Hiragana

        'フォーカスセット
        txt_iraival.Select()
    End Sub


    Private Sub rb_iraitel_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rb_iraitel.CheckedChanged
        ' ラジオボタン　「電話」押下時
        txt_iraival.Enabled = True
        txt_iraival.Text = ""
        txt_iraival.ImeMode = ImeMode.Off

        'フォーカスセット
        txt_iraival.Select()
    End Sub


    Private Sub rb_iraifuri_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rb_iraifuri.CheckedChanged
        ' ラジオボタン　「振り仮名」押下時
        txt_iraival.Enabled = True
        txt_iraival.Text = ""
        txt_iraival.ImeMode = ImeMode.Katakana
        'フォーカスセット
        txt_iraival.Select()
    End Sub


    Private Sub rb_iraiadd_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rb_iraiadd.CheckedChanged
        ' ラジオボタン　「依頼主1番地」押下時
        txt_iraival.Enabled = True
        txt_iraival.Text = ""
        txt_iraival.ImeMode = ImeMode.Hiragana
        'フォーカスセット
        txt_iraival.Select()
    End Sub

    Private Sub rb_tyukai_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rb_tyukai.CheckedChanged
        ' ラジオボタン　「仲介会社」押下時
        txt_iraival.Enabled = True
        txt_iraival.Text = ""
        txt_iraival.ImeMode = ImeMode.Hiragana
        'フォーカスセット
        txt_iraival.Select()
    End Sub

    Private Sub rb_memo_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rb_memo.CheckedChanged
        ' ラジオボタン　「メモ」押下時
        txt_iraival.Enabled = True
        txt_iraival.Text = ""
        txt_iraival.ImeMode = ImeMode.Hiragana
        'フォーカスセット
        txt_iraival.Select()
    End Sub

    ''' <summary>
    ''' When print_flg changes to "1" on a row whose print_su is 0, print_su is raised to 1. That
    ''' way a row marked for printing never has a quantity of zero. e.Data holds the new value as a
    ''' string.
    ''' </summary>
    Private Sub dw_2_ItemChanged(ByVal sender As Object, ByVal e As Sybase.DataWindow.ItemChangedEventArgs) Handles dw_2.ItemChanged
        Dim ll_Row As Integer

        ll_Row = dw_2.CurrentRow
        ' 確認のため印字数量のチェックのみ
        If e.ColumnName = "print_flg" Then
            If e.Data = "1" Then
                If dw_2.GetItemDouble(ll_Row, "print_su") = 0 Then
                    dw_2.SetItemDecimal(ll_Row, "print_su", 1)
                End If
            End If

        End If

    End Sub

    Private Sub dw_2_ItemFocusChanged(ByVal sender As Object, ByVal e As Sybase.DataWindow.ItemFocusChangedEventArgs) Handles dw_2.ItemFocusChanged
        ' フォーカス入力時の編集状態の解除
        If dw_2.CurrentEdit.Empty = False Then
            dw_2.CurrentEdit.SelectText(0, -1)
        End If

    End Sub

    ''' <summary>
    ''' Enter is turned into Tab so it moves to the next column. Handled stops the DataWindow from
    ''' also processing Enter.
    ''' </summary>
    Private Sub dw_2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dw_2.KeyDown
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send("{TAB}")
            e.Handled = True
            Exit Sub
        End If

    End Sub

    Private Sub dw_2_retrieve()
        Dim ll_row As Integer

        ll_row = dw_1.CurrentRow

        ' 依頼主　名称の設定
        lb_uke_irai_name.Text = dw_1.GetItemString(ll_row, "irai_name")

        ' 依頼主　コードの設定
        lb_uke_irai_cd.Text = dw_1.GetItemDecimal(ll_row, "id").ToString

        ' データウィンドウ2の再検索
        irai_id = dw_1.GetItemDouble(ll_row, "id")
        dw_2.Retrieve(irai_id)

        ' 依頼主IDに届け先一覧内のＩＤを設定
        If dw_2.RowCount > 0 Then
            todoke_id = dw_2.GetItemDouble(dw_2.CurrentRow, "id")
        End If

        Call set_todoke_filter("")

    End Sub

    ''' <summary>
    ''' Resets the print and order columns of one dw_2 row. The flags go to "0" and the reception
    ''' date to today. print_su and the second quantity go to 0, the first quantity goes to 1, and
    ''' the product, variety and item ids, names and note become null.
    ''' </summary>
    Private Sub dw_2_rowcleare(ByVal row As Integer)
        ' 行クリア
        dw_2.SetItemString(row, "print_flg", "0")           ' 印刷フラグ
        dw_2.SetItemDateTime(row, "uketuke_dt", DateTime.Today.Date)
        dw_2.SetItemDouble(row, "print_su", 0)         ' 印刷数量
        dw_2.SetItemNull(row, "syohin_id1")       '商品ID1
        dw_2.SetItemNull(row, "syohin_id2")       '商品ID2
        dw_2.SetItemNull(row, "syohin_name1")     '商品名1
        dw_2.SetItemNull(row, "syohin_name2")     '商品名2
        dw_2.SetItemNull(row, "hinmei_id1")       '品名ID1
        dw_2.SetItemNull(row, "hinmei_id2")       '品名ID2
        dw_2.SetItemNull(row, "hinsyu_id1")       '品種ID1
        dw_2.SetItemNull(row, "hinsyu_id2")       '品種ID2
        dw_2.SetItemDouble(row, "syohin_su1", 1)       '商品数量1
        dw_2.SetItemDouble(row, "syohin_su2", 0)
        dw_2.SetItemNull(row, "biko")             '備考メモ
        dw_2.SetItemString(row, "w_flg", "0")
    End Sub

    ''' <summary>
    ''' Same confirmation flow as the client delete, using kind "2" and the current dw_2 row's id.
    ''' dw_2 is then re-retrieved for the same irai_id. Exceptions inside the Try block are caught
    ''' and ignored.
    ''' </summary>
    Private Sub cb_todoke_delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_todoke_delete.Click
        Dim ret As DialogResult

        ' 行がない場合はエラー
        If dw_2.RowCount < 1 Then
            MessageBox.Show("削除の対象となる届け先がありません。")
            Exit Sub
        End If

        ret = vbYes
        ' メッセージボックス (「いいえ」を初期フォーカスに設定)
        ret = MessageBox.Show("選択されている届け先を削除します。よろしいですか？", _
              "削除の確認", _
              MessageBoxButtons.YesNo, MessageBoxIcon.Question, _
              MessageBoxDefaultButton.Button2)

        '「いいえ」が選択された時は、何もしないで戻る
        If ret = DialogResult.No Then
            Exit Sub
        End If

        Try
            todoke_id = dw_2.GetItemDouble(dw_2.CurrentRow, "id")
            If wf_irai_todoke_del("2", todoke_id) = False Then
                MessageBox.Show("届け先マスタの削除に失敗しました。", "エラー")
                Exit Sub
            End If

            dw_2.Retrieve(irai_id)

        Catch ex As Exception

        End Try

    End Sub


    Private Sub cb_todoke_new_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cb_todoke_new.Click
        Dim ls_radio As String = "0"
        Dim ls_data As String = ""
        Dim lw_todoke As w_master_todokesaki

        ' 選択されたラジオボタン　確認 ls_radio 
        If rb_todoall.Checked = True Then
            ls_radio = "0"
        ElseIf rb_todoname.Checked = True Then
            ls_radio = "1"
        ElseIf rb_todotel.Checked = True Then
            ls_radio = "2"
        ElseIf rb_todohuri.Checked = True Then
            ls_radio = "3"
        ElseIf rb_todoadd.Checked = True Then
            ls_radio = "4"
        ElseIf rb_todomemo.Checked = True Then
            ls_radio = "5"
        End If

        ' 選択ラジオボタンに応じた、フィルタ条件 ls_data
        If txt_todoval.Text = "" Then
            ls_data = "%"
        Else
            ls_data = "%" & txt_todoval.Text & "%"
        End If


        ' 画面入力の表示
        lw_todoke = New w_master_todokesaki
        lw_todoke.irai_id = irai_id

        ' ヘッダーに依頼主名の転送
        If dw_1.IsItemNull(dw_1.CurrentRow, "irai_name") = False Then
            lw_todoke.irai_name = dw_1.GetItemString(dw_1.CurrentRow, "irai_name")
        Else
            lw_todoke.irai_name = ""
        End If

        lw_todoke.is_kbn = "1"
        lw_todoke.if_main = Me

        lw_todoke.ShowDialog()
        lw_todoke.Dispose()

        ' 画面入力の終了　←検索を戻します
        If ls_radio = "0" Then
            rb_todoall.Checked = True
        ElseIf ls_radio = "1" Then
            rb_todoname.Checked = True
        ElseIf ls_radio = "2" Then
            rb_todotel.Checked = True
        ElseIf ls_radio = "3" Then
            rb_todohuri.Checked = True
        ElseIf ls_radio = "4" Then
            rb_todoadd.Checked = True
        ElseIf ls_radio = "5" Then
            rb_todomemo.Checked = True
        End If

        ' ラジオボタンに応じて、フリー入力項目にデータを表示
        If ls_data = "%" Then
            txt_todoval.Text = ""
        Else
            txt_todoval.Text = ls_data.Replace("%", "")
        End If

        ' Radio "5" filters on memo1. For text abc, and assuming dwescape leaves it unchanged, the
        ' result is " memo1 like '%abc%'".
        ls_data = dwescape(ls_data)
        Select Case ls_radio
            Case "0"
                ls_data = ""
            Case "1"
                ls_data = " todoke_name like '" & ls_data & "'"
            Case "2"
                ls_data = " todoke_tel like '" & ls_data & "'"
            Case "3"
                ls_data = " todoke_kana like '" & ls_data & "'"
            Case "4"
                ls_data = " todoke_add1 like '" & ls_data & "'"
            Case "5"
                ls_data = " memo1 like '" & ls_data & "'"
        End Select

        ' フィルタの設定
        Call set_todoke_filter(ls_data)

    End Sub


    ''' <summary>
    ''' Toggles print marking for every dw_2 row. ib_onoff True marks all rows "1" and lifts any
    ''' print_su of 0 to 1. The next click unmarks all rows and leaves quantities as they are. The
    ''' caption always names the action the next click will take.
    ''' </summary>
    Private Sub cb_uke_prt_on_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_uke_prt_on.Click
        Dim ll_row As Integer

        If ib_onoff = True Then
            For ll_row = 1 To dw_2.RowCount
                dw_2.SetItemString(ll_row, "print_flg", "1")
                If dw_2.GetItemDouble(ll_row, "print_su") = 0 Then
                    dw_2.SetItemDecimal(ll_row, "print_su", 1)
                End If
            Next
            ib_onoff = False
            cb_uke_prt_on.Text = "すべてOFF"
        Else
            For ll_row = 1 To dw_2.RowCount
                dw_2.SetItemString(ll_row, "print_flg", "0")
            Next
            ib_onoff = True
            cb_uke_prt_on.Text = "すべてON"
        End If
    End Sub

    Private Sub cb_todoke_50_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_todoke_50.Click
        ' ５０音の選択
        Dim ls_filter As String
        Dim lw_screen As New w_50on

        lw_screen.ShowDialog()
        If lw_screen.ib_rc = False Then
            lw_screen.Dispose()
            Exit Sub
        End If

        ' フィルタの設定
        ls_filter = " todoke_kana like '" & lw_screen.is_value & "'"

        ' ウィンドウの破棄
        lw_screen.Dispose()

        Call set_todoke_filter(ls_filter)

    End Sub


    Private Sub set_todoke_filter(ByVal ag_filter As String)
        ' データウィンドウにフィルタを設定する
        Dim ls_sort As String

        ' フィルタの設定
        Try
            dw_2.SetFilter(ag_filter)
            dw_2.Filter()

            If dw_2.RowCount > 1 Then
                ls_sort = " todoke_kana A, id A"
                dw_2.SetSort(ls_sort)
                dw_2.Sort()
            End If
        Catch ex As System.Exception
        End Try

        If ag_filter = "" Then
            txt_todoval.Text = ""
        End If

    End Sub

    ''' <summary>
    ''' Flag 2 is neither 1 nor 3, so syohin_select applies the chosen product to every row marked
    ''' for printing.
    ''' </summary>
    Private Sub cb_uke_syohin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_uke_syohin.Click
        Call syohin_select(2)
    End Sub

    ''' <summary>
    ''' Opens the product lookup and writes its result to dw_2. Flag 1 fills product slot 1 of the
    ''' current row, flag 3 fills slot 2, and any other value fills slot 1 of every row whose
    ''' print_flg is "1". The lookup returns a name and three ids: ii_id1 goes to hinmei, ii_id2 to
    ''' hinsyu and ii_id3 to syohin.
    ''' </summary>
    Private Sub syohin_select(ByVal flg As Integer)
        Dim ls_syohin As String
        Dim ll_id1 As Long
        Dim ll_id2 As Long
        Dim ll_id3 As Long
        Dim lb_ret As Boolean
        Dim ln_row As Integer
        Dim ln_cnt As Integer
        Dim lw_syohin As w_lookup_syohin

        ln_row = dw_2.CurrentRow
        ' No destination rows means nothing to fill.
        If dw_2.RowCount <= 0 Then
            Exit Sub
        End If

        ' パラメータ設定
        ' 品名名称が空であれば、初期値を設定
        If dw_2.IsItemNull(ln_row, "hinmei_id1") = True Then
            lb_ret = True
            ll_id1 = gs_bunselect
            ll_id2 = gs_syoselect
            ll_id3 = gs_detailselect
        Else
            lb_ret = True
            ll_id1 = dw_2.GetItemDouble(ln_row, "hinmei_id1")
            ll_id2 = dw_2.GetItemDouble(ln_row, "hinsyu_id1")
            ll_id3 = dw_2.GetItemDouble(ln_row, "syohin_id1")
        End If

        ' ウィンドウ表示
        lw_syohin = New w_lookup_syohin
        lw_syohin.ib_ret = lb_ret
        lw_syohin.ii_id1 = ll_id1
        lw_syohin.ii_id2 = ll_id2
        lw_syohin.ii_id3 = ll_id3
        lw_syohin.ShowDialog()

        ' ib_rc False means the lookup was cancelled and the row stays unchanged.
        If lw_syohin.ib_rc = False Then
            lw_syohin.Dispose()
            Exit Sub
        End If

        ' 取得値
        ls_syohin = lw_syohin.is_syohin
        ll_id1 = lw_syohin.ii_id1
        ll_id2 = lw_syohin.ii_id2
        ll_id3 = lw_syohin.ii_id3

        ' ウィンドウの破棄
        lw_syohin.Dispose()

        ' 商品選択項目に値を設定
        If flg = 1 Then      ' 引数1なら商品名1
            ' 現在の値を退避
            Call wf_todoke_rowchangupd(ln_row)

            dw_2.SetItemString(ln_row, "syohin_name1", ls_syohin)
            dw_2.SetItemDouble(ln_row, "hinmei_id1", ll_id1)
            dw_2.SetItemDouble(ln_row, "hinsyu_id1", ll_id2)
            dw_2.SetItemDouble(ln_row, "syohin_id1", ll_id3)
            dw_2.SetItemString(ln_row, "print_flg", "1")
            dw_2.SetItemDouble(ln_row, "print_su", 1)
            ' 現在の値を退避
            Call wf_todoke_rowchangupd(ln_row)
            ' 品数へフォーカス
            dw_2.SetColumn("syohin_su1")
            dw_2.Select()
        ElseIf flg = 3 Then   ' 引数_3なら商品名2
            ' 現在の値を退避
            Call wf_todoke_rowchangupd(ln_row)

            dw_2.SetItemString(ln_row, "syohin_name2", ls_syohin)
            dw_2.SetItemDouble(ln_row, "hinmei_id2", ll_id1)
            dw_2.SetItemDouble(ln_row, "hinsyu_id2", ll_id2)
            dw_2.SetItemDouble(ln_row, "syohin_id2", ll_id3)
            dw_2.SetItemString(ln_row, "print_flg", "1")
            dw_2.SetItemDouble(ln_row, "print_su", 1)
            ' 現在の値を退避
            Call wf_todoke_rowchangupd(ln_row)
            ' 品数へフォーカス
            dw_2.SetColumn("syohin_su2")
            dw_2.Select()
        Else     ' その他なら、全てに、商品名設定
            ' 現在の商品をすべてに展開
            For ln_cnt = 1 To dw_2.RowCount
                ' print_flg=1 の場合
                If dw_2.GetItemString(ln_cnt, "print_flg") = "1" Then
                    ' 現在の値を退避
                    Call wf_todoke_rowchangupd(ln_cnt)
                    ' データウィンドウへの展開
                    dw_2.SetItemString(ln_cnt, "syohin_name1", ls_syohin)
                    dw_2.SetItemDouble(ln_cnt, "hinmei_id1", ll_id1)
                    dw_2.SetItemDouble(ln_cnt, "hinsyu_id1", ll_id2)
                    dw_2.SetItemDouble(ln_cnt, "syohin_id1", ll_id3)
                    ' 現在の値を退避
                    Call wf_todoke_rowchangupd(ln_cnt)
                End If
            Next
            dw_2.SetRow(ln_row)
            dw_2.SetColumn("syohin_su1")
            dw_2.Select()
        End If

    End Sub
    ''' <summary>
    ''' Re-retrieves with the current irai_id, not the id argument. The argument is used only to
    ''' find the row to move to. Unlike irai_retrieve, no row is highlighted.
    ''' </summary>
    Public Sub todoke_retrieve(ByVal id As Long)

        Dim findrow As Integer

        ' 届け先の再検索
        dw_2.Retrieve(irai_id)

        ' フィルタの設定　←検索後なので、フィルタが解除される
        Call set_todoke_filter("")

        ' 検索行の抽出
        findrow = dw_2.FindRow("id = " + id.ToString, 1, dw_2.RowCount)
        dw_2.SetRow(findrow)

    End Sub

    ''' <summary>
    ''' Adds the current client as one of its own destinations. A dw_2 row with this irai_id and
    ''' irai_kbn '1' means that has already been done. The stored procedure irai_todoke_upd runs
    ''' inside a transaction on theConnection, is rolled back with a message on any exception, and
    ''' is committed otherwise.
    ''' </summary>
    Private Sub cb_uke_add_irai_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_uke_add_irai.Click
        Dim ll_rowpos As Integer
        Dim lcmd As OleDbCommand

        ll_rowpos = dw_2.FindRow("irai_id = " + irai_id.ToString + " and irai_kbn = '1'", 1, dw_2.RowCount)
        If ll_rowpos > 0 Then
            MessageBox.Show("既に依頼主は届け先に登録されています。", "確認")
            Exit Sub
        End If

        lcmd = New OleDbCommand
        lcmd.Connection = theConnection
        lcmd.Transaction = lcmd.Connection.BeginTransaction
        lcmd.CommandType = CommandType.StoredProcedure
        lcmd.CommandText = "irai_todoke_upd"

        ' パラメータクリア
        lcmd.Parameters.Clear()

        lcmd.Parameters.Add("@id", irai_id)
        Try
            lcmd.ExecuteNonQuery()
        Catch ex As System.Exception
            lcmd.Transaction.Rollback()
            MessageBox.Show("依頼主の追加に失敗しました。" & vbNewLine & ex.Message, "エラー")
            Exit Sub
        End Try
        lcmd.Transaction.Commit()

        ' データウィンドウ2の再検索
        dw_2.Retrieve(irai_id)

        ' After the reload, the same search finds the newly added row and makes it current.
        ll_rowpos = dw_2.FindRow("irai_id = " + irai_id.ToString + " and irai_kbn = '1'", 1, dw_2.RowCount)
        dw_2.SetRow(ll_rowpos)

    End Sub

    ''' <summary>
    ''' Same as rb_iraiall_CheckedChanged, but for the destination search box and dw_2.
    ''' </summary>
    Private Sub rb_todoall_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rb_todoall.CheckedChanged
        ' ラジオボタン　「すべて」押下時
        txt_todoval.Enabled = False
        txt_todoval.Text = ""
        If rb_todoall.Checked = True Then
            Call set_todoke_filter("")
        End If
    End Sub

    Private Sub rb_todoname_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rb_todoname.CheckedChanged
        ' ラジオボタン　「届け先」押下時
        txt_todoval.Enabled = True
        txt_todoval.Text = ""
        txt_todoval.ImeMode = ImeMode.Hiragana

        'フォーカスセット
        txt_todoval.Select()
    End Sub

    Private Sub rb_todotel_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rb_todotel.CheckedChanged
        ' ラジオボタン　「電話」押下時
        txt_todoval.Enabled = True
        txt_todoval.Text = ""
        txt_todoval.ImeMode = ImeMode.Off

        'フォーカスセット
        txt_todoval.Select()
    End Sub

    Private Sub rb_todohuri_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rb_todohuri.CheckedChanged
        ' ラジオボタン　「振り仮名」押下時
        txt_todoval.Enabled = True
        txt_todoval.Text = ""
        txt_todoval.ImeMode = ImeMode.Katakana

        'フォーカスセット
        txt_todoval.Select()
    End Sub

    Private Sub rb_todoadd_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rb_todoadd.CheckedChanged
        ' ラジオボタン　「届け先名１」押下時
        txt_todoval.Enabled = True
        txt_todoval.Text = ""
        txt_todoval.ImeMode = ImeMode.Hiragana

        'フォーカスセット
        txt_todoval.Select()
    End Sub

    Private Sub rb_todomemo_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rb_todomemo.CheckedChanged
        ' ラジオボタン　「メモ」押下時
        txt_todoval.Enabled = True
        txt_todoval.Text = ""
        txt_todoval.ImeMode = ImeMode.Hiragana

        'フォーカスセット
        txt_todoval.Select()
    End Sub

    ''' <summary>
    ''' AcceptText moves any value still in the edit control into the row data. Without it, the
    ''' print would not see a value the user typed but has not yet left.
    ''' </summary>
    Private Sub cb_uke_print_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_uke_print.Click
        ' 念のためのフォーカスセットテキスト
        dw_2.AcceptText()

        ' 印刷選択の確認メッセージを無効
        wf_prt_denpyo("1")

    End Sub

    Private Sub dw_3_ItemFocusChanged(ByVal sender As Object, ByVal e As Sybase.DataWindow.ItemFocusChangedEventArgs) Handles dw_3.ItemFocusChanged
        ' フォーカス入力時の編集状態の解除
        If dw_3.CurrentEdit.Empty = False Then
            dw_3.CurrentEdit.SelectText(0, -1)
        End If

    End Sub

    ''' <summary>
    ''' Same Enter-to-Tab handling as dw_2.
    ''' </summary>
    Private Sub dw_3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dw_3.KeyDown
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send("{TAB}")
            e.Handled = True
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Counterpart of dw_2_retrieve for dw_3. It fills the other pair of labels from dw_1's current
    ''' row, sets irai_id, retrieves dw_3 with it, and then removes any filter on dw_3.
    ''' </summary>
    Private Sub dw_3_retrieve()
        Dim ll_row As Integer

        ll_row = dw_1.CurrentRow

        ' 依頼主　名称の設定
        lb_kiro_irai_name.Text = dw_1.GetItemString(ll_row, "irai_name")

        ' 依頼主　コードの設定
        lb_kiro_irai_cd.Text = dw_1.GetItemDecimal(ll_row, "id").ToString

        ' データウィンドウ3の再検索
        irai_id = dw_1.GetItemDouble(ll_row, "id")
        dw_3.Retrieve(irai_id)

        Try
            dw_3.SetFilter("")
            dw_3.Filter()
        Catch ex As System.Exception
        End Try

    End Sub

    ''' <summary>
    ''' Public reload of dw_3 for the current irai_id. It leaves the labels and the filter
    ''' untouched.
    ''' </summary>
    Public Sub dw3retrieve()
        dw_3.Retrieve(irai_id)
    End Sub

    ''' <summary>
    ''' クリック・右クリックした行を現在行にする（見出しや行のない所では何もしない）
    ''' </summary>
    Private Sub dw_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dw_1.Click, dw_1.MouseDown, dw_2.Click, dw_2.DoubleClick, dw_2.MouseDown, dw_3.Click, dw_3.DoubleClick, dw_3.MouseDown
        ' ObjectUnderMouse.RowNumber is above 0 only over a data row, so clicks on headers or
        ' empty space leave the current row as it is. dw_2's MouseDown and DoubleClick also have
        ' their own handlers below, so both handlers run for those events.
        Dim ldw As Sybase.DataWindow.DataWindowControl = CType(sender, Sybase.DataWindow.DataWindowControl)
        If ldw.ObjectUnderMouse.RowNumber > 0 Then ldw.SetRow(ldw.ObjectUnderMouse.RowNumber)
    End Sub

    ''' <summary>
    ''' 届け先名簿の項目名（見出し「列名_t」）のクリックでその列の昇順、右クリックで降順に並べ替える
    ''' </summary>
    Private Sub dw_2_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dw_2.MouseDown
        Dim ls_name As String

        ls_name = dw_2.ObjectUnderMouse.Gob.Name
        If dw_2.ObjectUnderMouse.RowNumber > 0 Or dw_2.ObjectUnderMouse.Gob.Type <> "text" Or Not ls_name.EndsWith("_t") Then
            Exit Sub
        End If

        If e.Button = System.Windows.Forms.MouseButtons.Left Then
            dw_2.SetSort(ls_name.Substring(0, ls_name.Length - 2) & " A")
        ElseIf e.Button = System.Windows.Forms.MouseButtons.Right Then
            dw_2.SetSort(ls_name.Substring(0, ls_name.Length - 2) & " D")
        Else
            Exit Sub
        End If
        dw_2.Sort()
    End Sub

    ''' <summary>
    ''' 届け先名簿の行のダブルクリックで、その届け先を届け先マスタで修正する
    ''' </summary>
    Private Sub dw_2_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dw_2.DoubleClick
        Dim ll_row As Integer
        Dim lw_todoke As w_master_todokesaki

        ' Uses the row under the mouse, not CurrentRow, so a double-click on a header or empty
        ' space opens nothing. The client name comes from the label that dw_2_retrieve filled.
        ll_row = dw_2.ObjectUnderMouse.RowNumber
        If ll_row < 1 Then
            Exit Sub
        End If

        lw_todoke = New w_master_todokesaki
        lw_todoke.id = dw_2.GetItemDouble(ll_row, "id")
        lw_todoke.irai_id = irai_id
        lw_todoke.irai_name = lb_uke_irai_name.Text
        lw_todoke.is_kbn = "2"
        lw_todoke.if_main = Me

        ' 登録後の閉じるで todoke_retrieve が dw_2 を読み直す
        lw_todoke.ShowDialog()
        lw_todoke.Dispose()
    End Sub

    ''' <summary>
    ''' 届け先の行のボタンで、その届け先の商品１（b_syohin1）・商品２（b_syohin2）を選ぶ
    ''' </summary>
    Private Sub dw_2_ButtonClicked(ByVal sender As Object, ByVal e As Sybase.DataWindow.ButtonClickedEventArgs) Handles dw_2.ButtonClicked
        ' The clicked row is made current first, because syohin_select works on dw_2.CurrentRow.
        ' b_syohin2 fills slot 2, and any other button fills slot 1.
        If e.RowNumber < 1 Then Exit Sub
        dw_2.SetRow(e.RowNumber)
        If e.ButtonName = "b_syohin2" Then
            Call syohin_select(3)
        Else
            Call syohin_select(1)
        End If
    End Sub

End Class
