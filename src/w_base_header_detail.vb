' A header record is edited in dw_1 and its detail rows in dw_2, and both are bound to the shared
' SQLCA transaction. Function keys (form and DataWindow key events) and buttons call the same ue_
' procedures, so an action behaves the same whichever way it is triggered. ue_update accepts
' pending edits in both windows, writes dw_1 and then dw_2, and commits once, rolling back on any
' failure. ue_delete deletes only row 1 of dw_1 and commits. ue_new resets both windows to one
' blank row each; it runs on load, after a header delete and on F1.
Option Strict On

Public Class w_base_header_detail
    Dim ib_itemerrormsg As Boolean

    ''' <summary>
    ''' Records which DataWindow last received focus: 1 after dw_1 gets focus, 2 after dw_2 gets
    ''' focus. It starts at 1.
    ''' </summary>
    Private ii_dwflg As Integer = 1    '0 Or 1
    ''' <summary>
    ''' Both DataWindows get SQLCA before ue_new inserts their first rows, so every later
    ''' UpdateData, Commit and Rollback in this form works on that one transaction.
    ''' </summary>
    Private Sub w_base_header_detail_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.dw_1.SetTransaction(SQLCA)
        Me.dw_2.SetTransaction(SQLCA)
        Me.ue_new()
    End Sub

    Private Sub w_base_header_detail_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' F6 closes the form, F8 to F10 and every other key fall through to Case Else, and F3, F11
        ' and F12 always act on the detail window dw_2, whichever control has focus.
        Select Case e.KeyCode
            Case Keys.F1          '新規
                Me.ue_new()

            Case Keys.F2          '登録
                Me.ue_update()

            Case Keys.F3          '行削除
                Me.ue_detail_delete()

            Case Keys.F4          '削除
                Me.ue_delete()

            Case Keys.F5          '検索
                Me.ue_query()

            Case Keys.F6
                Me.Close()

            Case Keys.F7          '検索
                Me.ue_lookup()

            Case Keys.F11             '行挿入 F11
                Me.ue_detail_insert()

            Case Keys.F12
                '行追加
                Me.ue_detail_add()
            Case Else
                '何もしない
        End Select
    End Sub

    ''' <summary>
    ''' Works only on row 1 of dw_1, the header. A row never saved is just cleared through ue_new,
    ''' while a saved row is deleted in the database and committed. Rows in dw_2 are not deleted
    ''' here.
    ''' </summary>
    Public Sub ue_delete()
        Dim l_apples As DialogResult     '返答、選択
        Dim e_row As Exception
        Dim status_r As Sybase.DataWindow.RowStatus


        '入力されていない状態でF4が押された場合、何もせずに抜ける
        If Not Me.dw_1.AcceptText() Then Exit Sub


        '現在データを表示している dw_data を調査し、
        status_r = Me.dw_1.GetRowStatus(1, Sybase.DataWindow.DataBuffer.Primary)

        ' New means a blank row the user has not touched, so it is cleared without asking, whereas
        ' NewModified holds typed but unsaved input and is confirmed first. Neither status touches
        ' the database.
        Select Case status_r
            Case Sybase.DataWindow.RowStatus.[New], Sybase.DataWindow.RowStatus.NewModified  '新しく挿入された行であれば
                If status_r = Sybase.DataWindow.RowStatus.NewModified Then
                    l_apples = MessageBox.Show("現在表示している内容を削除します。よろしいですか？", "削除の確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
                    If l_apples = DialogResult.No Then Exit Sub
                End If
                Me.dw_1.ResumeLayout(False)
                Me.ue_new()  '行消去
                Me.dw_1.ResumeLayout(True)

            Case Sybase.DataWindow.RowStatus.NotModified, Sybase.DataWindow.RowStatus.DataModified     '更新されている/されていない
                l_apples = MessageBox.Show("現在表示しているデータをデータベースから削除します。" + _
                           "よろしいですか？" + vbCrLf + _
                           "※１度削除したデータは元に戻すことは出来ないので注意して下さい！", _
                           "削除の確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
                If l_apples = DialogResult.No Then Exit Sub

                ' DWの内容を削除してから更新
                Me.dw_1.ResumeLayout(False)
                ' DeleteRow moves the row into the delete buffer, which is what makes the
                ' following UpdateData issue a DELETE for it.
                Me.dw_1.DeleteRow(1)
                Try
                    ' The second argument False leaves the update flags in place until Commit
                    ' succeeds and ResetUpdateStatus runs, so if UpdateData or Commit throws, the
                    ' delete buffer still holds the row.
                    Me.dw_1.UpdateData(True, False)
                    SQLCA.Commit()
                    Me.dw_1.ResetUpdateStatus()
                    MessageBox.Show("更新しました。", "確認")
                    Me.ue_new()  '行消去
                Catch e_db As Sybase.DataWindow.DbErrorException
                    MessageBox.Show(e_db.SqlErrorText + vbCrLf + _
                                    "データベースは更新されませんでした。", _
                                    "データベース エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    SQLCA.Rollback()
                Catch e_row
                    MessageBox.Show(e_row.ToString + vbCrLf + _
                                    "データベースは更新されませんでした。", _
                                    "予期しない例外", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

                ' This sits after the Try block, so layout is resumed on success and on both error
                ' paths.
                Me.dw_1.ResumeLayout(True)

        End Select

    End Sub

    ''' <summary>
    ''' InsertRow(0) appends after the last row and returns the new row's number; with 3 rows the
    ''' new row is 4, and ScrollToRow and SetColumn(1) then put the cursor at its first column.
    ''' </summary>
    Public Sub ue_detail_add()
        Dim rw As Integer

        '入力中の最終行末から入力できるようにする時に使用する
        '入力されていない状態でF12が押された場合、何もせずに抜ける
        If Not Me.dw_2.AcceptText() Then Exit Sub

        ' 行挿入
        rw = Me.dw_2.InsertRow(0)
        ' 挿入行を表示
        Me.dw_2.ScrollToRow(rw)
        ' 先頭列へ
        Me.dw_2.SetColumn(1)

    End Sub


    ''' <summary>
    ''' Deletes the current dw_2 row only from the DataWindow buffers, so the database changes only
    ''' when ue_update runs later. If the window ends up empty, one blank row is added back so there
    ''' is always a row to type into.
    ''' </summary>
    Public Sub ue_detail_delete()
        Dim li_rowpos As Integer    '選択行
        Dim l_apples As DialogResult     '返答、選択
        Dim status_r As Sybase.DataWindow.RowStatus
        l_apples = DialogResult.Yes

        '入力されていない状態でF3（行削除）が押された場合、何もせずに抜ける
        '項目の状態に異常がある場合の処理はdw_.ItemErrorイベントを作成しておくこと
        If Not Me.dw_2.AcceptText() Then Exit Sub

        ''行指定削除
        li_rowpos = Me.dw_2.CurrentRow   '選択されている行を取得
        ' CurrentRow is 0 or less when no row is current; the method beeps and does nothing.
        If li_rowpos <= 0 Then
            Beep()
            Exit Sub
        End If

        '対象行を表示
        Me.dw_2.ScrollToRow(li_rowpos)

        'New:         新しく挿入されている
        'DataModified:更新されている
        'NewModified: 新しく挿入、更新されている
        status_r = Me.dw_2.GetRowStatus(li_rowpos, Sybase.DataWindow.DataBuffer.Primary)
        ' An untouched New row is removed without a prompt. Any other row is highlighted and
        ' confirmed first.
        If status_r <> Sybase.DataWindow.RowStatus.[New] Then
            '削除する行の背景を反転表示させる
            Me.dw_2.SelectRow(0, False)
            Me.dw_2.SelectRow(li_rowpos, True)

            '１行削除する
            l_apples = MessageBox.Show("反転表示されている行を削除します。" + _
                                       "よろしいですか？", _
                                       "削除の確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)

            '削除処理が終わったら、背景の反転を解除しておく
            Me.dw_2.SelectRow(li_rowpos, False)
            If l_apples = DialogResult.No Then Exit Sub
        End If

        Me.dw_2.DeleteRow(li_rowpos)       '指定された行数を削除

        ' For example, deleting the only row leaves RowCount 0, and InsertRow(0) adds a blank row
        ' 1.
        If Me.dw_2.RowCount <= 0 Then
            Me.dw_2.InsertRow(0)
        End If

        ' Only rows that came from the database get this reminder; New and NewModified rows were
        ' never stored, so deleting them needs no later update.
        Select Case status_r
            Case Sybase.DataWindow.RowStatus.DataModified, Sybase.DataWindow.RowStatus.NotModified      '更新されている、または更新されていない
                MessageBox.Show("削除を有効にするには、この後データベースを更新する必要があります。", "確認")

        End Select
    End Sub


    ''' <summary>
    ''' Inserts a new row before the current row of dw_2. With current row 3, the new row becomes 3
    ''' and the old row 3 moves to 4.
    ''' </summary>
    Public Sub ue_detail_insert()
        Dim li_rowpos As Integer

        '入力されていない状態でF11（行挿入）が押された場合、何もせずに抜ける
        If Not Me.dw_2.AcceptText() Then Exit Sub

        li_rowpos = Me.dw_2.CurrentRow   '選択されている行を取得
        ' Only a negative CurrentRow beeps. A value of 0 passes, and InsertRow(0) then appends at
        ' the end instead.
        If li_rowpos < 0 Then
            Beep()
            Exit Sub
        End If

        ' 行挿入
        li_rowpos = Me.dw_2.InsertRow(li_rowpos)

        ' 挿入行を表示
        Me.dw_2.ScrollToRow(li_rowpos)

        ' 先頭列へ
        Me.dw_2.SetColumn(1)

    End Sub

	''' <summary>
	''' Target of F7, the dw_1 and dw_2 double-click handlers, and cb_lookup.
	''' </summary>
	Private Sub ue_lookup()

	End Sub

    'データウィンドウをリセットして一行挿入する
    Friend Overridable Sub ue_new()
        ' Reset discards all rows, including the delete buffer, without asking, so any unsaved
        ' header or detail changes are lost. The blank row inserted next is the row 1 that
        ' ue_delete reads.
        Me.dw_1.Reset()
        Me.dw_1.InsertRow(0)

        Me.dw_2.Reset()
        Me.dw_2.InsertRow(0)
    End Sub
    ''' <summary>
    ''' ue_update goes on to write only when this returns True; a False result makes ue_update
    ''' return False without any message.
    ''' </summary>
    Private Function ue_PreUpdate() As Boolean
        Return True
    End Function
    
    ''' <summary>
    ''' Target of F5 and cb_query.
    ''' </summary>
    Private Sub ue_query()
	End Sub


    ' If item in this DW has been modified or created
    Friend Overridable Function ue_update() As Boolean
        ' Counts pending changes in each window. For example, one edited header plus two deleted
        ' detail rows gives 1 + 2 = 3, which is above 0, so the update runs; a total of 0 only
        ' shows the "no data" message.
        Dim ll_rows As Integer
        Dim ll_rows_dw2 As Integer

        ' AcceptText returns False when the value being edited fails validation; nothing is
        ' written and False is returned.
        If Not Me.dw_1.AcceptText() Then Return False
        If Not Me.dw_2.AcceptText() Then Return False

        ll_rows = Me.dw_1.ModifiedCount + Me.dw_1.DeletedCount
        ll_rows_dw2 = Me.dw_2.ModifiedCount + Me.dw_2.DeletedCount

        '更新されたデータが存在していれば処理を実行
        If ll_rows + ll_rows_dw2 > 0 Then
            If Me.ue_PreUpdate() Then
                'データベースへの更新は最後に行う
                Try
                    ' The header is written first and left uncommitted, so a failure in the dw_2
                    ' write below is rolled back together with it through the shared SQLCA.
                    Me.dw_1.UpdateData(True, False)

                    'dw_2へのデータの更新開始
                    '上記構造のSQLでデータを更新するとき、
                    'INSERT、UPDATE、DELETEを発行する順序は、
                    '　１．削除（DELETE）
                    '　２．挿入（INSERT）
                    '　３．更新（UPDATE）
                    'とする
                    Try
                        ' Commit runs only after both UpdateData calls succeed, so header and
                        ' detail changes are saved together or not at all.
                        Me.dw_2.UpdateData(True, False)
                        SQLCA.Commit()
                        ' Flags are cleared only after Commit, so after a failure the rows keep
                        ' their modified and deleted status and pressing F2 again retries the same
                        ' changes.
                        Me.dw_1.ResetUpdateStatus()
                        Me.dw_2.ResetUpdateStatus()
                        MessageBox.Show("更新しました。", "確認")
                    Catch e_db As Sybase.DataWindow.DbErrorException
                        MessageBox.Show(e_db.SqlErrorText + vbCrLf + _
                                        "データベースは更新されませんでした。", "データベース エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        SQLCA.Rollback()        'dw_2　：　ロールバック
                        Return False
                    Catch e As Exception
                        MessageBox.Show(e.ToString + vbCrLf + _
                                        "データベースは更新されませんでした。", "予期しない例外", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        SQLCA.Rollback()
                        Return False
                    End Try
                Catch e_db As Sybase.DataWindow.DbErrorException
                    MessageBox.Show(e_db.SqlErrorText + vbCrLf + _
                                    "データベースは更新されませんでした。", _
                                    "データベース エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    SQLCA.Rollback()        'dw_1：　ロールバック
                    Return False
                Catch e As Exception
                    MessageBox.Show(e.ToString + vbCrLf + _
                                    "データベースは更新されませんでした。", _
                                    "予期しない例外", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    SQLCA.Rollback()
                    Return False
                End Try
                'データベースへの更新終了
            Else
                ' Returns False because ue_PreUpdate declined, with no database call and no
                ' message.
                ue_update = False
                Exit Function
            End If
        Else    'データの更新なし
            ' With nothing to save, the user is told so and the function still returns True.
            MessageBox.Show("更新の対象となるデータはありません。", "確認")

        End If      '更新あり/なし

        Return True
    End Function    'If item in this DW has been modified or created


    ''' <summary>
    ''' Same mapping as the form's KeyDown, but without F3, F11 and F12.
    ''' </summary>
    Private Sub dw_1_DataWindowKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dw_1.DataWindowKeyDown
        Select Case e.KeyCode
            Case Keys.F1          '新規
                Me.ue_new()

            Case Keys.F2          '登録
                Me.ue_update()

            Case Keys.F4          '削除
                Me.ue_delete()

            Case Keys.F5          '検索
                Me.ue_query()

            Case Keys.F6
                Me.Close()
            Case Keys.F7          '検索
                Me.ue_lookup()

            Case Else
                '何もしない
        End Select
    End Sub

    Private Sub dw_1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dw_1.DoubleClick
        'マウスをダブルクリックすると検索を行う
        Me.ue_lookup()
    End Sub

    ''' <summary>
    ''' Enter is replaced by a Tab keystroke so it moves to the next field, and Handled stops the
    ''' DataWindow from also processing the Enter.
    ''' </summary>
    Private Sub dw_1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dw_1.KeyDown
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send("{TAB}")
            e.Handled = True
        Else
            Select Case e.KeyCode
                Case Keys.F1          '新規
                    Me.ue_new()

                Case Keys.F2          '登録
                    Me.ue_update()

                Case Keys.F4          '削除
                    Me.ue_delete()

                Case Keys.F5          '検索
                    Me.ue_query()

                Case Keys.F6
                    Me.Close()
                Case Keys.F7          '検索
                    Me.ue_lookup()

                Case Else
                    '何もしない
            End Select
        End If


    End Sub

    Private Sub dw_1_ItemChanged(ByVal sender As Object, ByVal e As Sybase.DataWindow.ItemChangedEventArgs) Handles dw_1.ItemChanged

    End Sub
 
    ''' <summary>
    ''' Non-empty bad input is rejected so the user must correct it. An empty entry in an int, long
    ''' or number column becomes 0 and focus may move on, and an empty entry in a decimal column
    ''' becomes 0 but is rejected. For any other column type, empty input leaves e.Action unchanged.
    ''' </summary>
    Private Sub dw_1_ItemError(ByVal sender As Object, ByVal e As Sybase.DataWindow.ItemErrorEventArgs) Handles dw_1.ItemError
        Dim ls_col As String
        Dim ls_type As String


        ls_col = e.ColumnName
        '列のタイプを調査
        ls_type = dw_1.Describe(ls_col + ".coltype")

        '１．数値型の列データが空白だとエラーになるので、
        '    そうならない前にItemErrorイベントで NULL か 0 を入力しておく
        If Trim(e.Data) <> "" Then  'データが空でなければ
            e.Action = Sybase.DataWindow.ItemErrorAction.Reject
            Exit Sub
        End If

        Select Case ls_type
            Case "int", "long", "number"   'values are dependent on the database management system(DBMS)

                ' 数値型の場合、整数項目は0を入れる
                dw_1.SetItemDecimal(e.RowNumber, ls_col, 0)
                '上のSetItemDecimalを実行するとEmptyStringErrorが発生せず
                'ItemChangedイベントが発生する
                e.Action = Sybase.DataWindow.ItemErrorAction.RejectAndAllowFocusChange
                '↑このとき e.Action = ItemErrorAction.DisplayMessage としていると
                'ItemErrorイベントが発生する。
                'SetItemなどでデータを変更した時に中で発生したエラーは
                'ItemErrorイベントとして通知されるので、無限ループにはいらない！

            Case Else
                If ls_type.StartsWith("decimal", StringComparison.Ordinal) Then
                    dw_1.SetItemDecimal(e.RowNumber, ls_col, 0)    'decimal
                    e.Action = Sybase.DataWindow.ItemErrorAction.Reject   '上は警告か確認すべき
                    Exit Sub
                End If

        End Select
    End Sub

    Private Sub dw_1_itemfocuschanged(ByVal sender As Object, ByVal e As Sybase.DataWindow.ItemFocusChangedEventArgs) Handles dw_1.ItemFocusChanged

        '項目フォーカス変更時に選択された値を取得する
        'フォーカス変更できの処理に記述
        'フォーカス変化時に値を選択（反転）
        If Not Me.dw_1.CurrentEdit.Empty Then
            ' Selecting the text on entry lets typing replace the old value instead of being
            ' appended to it.
            Me.dw_1.CurrentEdit.SelectText(0, -1)
        End If
    End Sub

    Private Sub dw_1_gotfocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles dw_1.GotFocus
        ' dw_2_gotfocus sets the same field to 2, so it always names the window focused last.
        Me.ii_dwflg = 1
    End Sub

    Private Sub dw_2_DataWindowKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dw_2.DataWindowKeyDown
        Select Case e.KeyCode
            Case Keys.F1          '新規
                Me.ue_new()

            Case Keys.F2          '登録
                Me.ue_update()

            Case Keys.F3          '行削除
                Me.ue_detail_delete()

            Case Keys.F4          '削除
                Me.ue_delete()

            Case Keys.F5          '検索
                Me.ue_query()

            Case Keys.F6
                Me.Close()
            Case Keys.F7          '検索
                Me.ue_lookup()

            Case Keys.F11             '行挿入 F11
                Me.ue_detail_insert()

            Case Keys.F12
                '行追加
                Me.ue_detail_add()
            Case Else
                '何もしない
        End Select
    End Sub

    Private Sub dw_2_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dw_2.DoubleClick
        'マウスをダブルクリックすると検索を行う
        Me.ue_lookup()
    End Sub

    ''' <summary>
    ''' Enter on the last column of the last row appends a new row and moves to its first column;
    ''' Enter anywhere else acts as Tab. For example, with 5 columns and 3 rows, Enter at column 5
    ''' of row 3 adds row 4, while Enter at column 5 of row 2 just tabs.
    ''' </summary>
    Private Sub dw_2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dw_2.KeyDown
		Dim rw As Integer

		If e.KeyCode = Keys.Enter Then
			'１．
			'エンターで行追加
			'２．
			'通常同様の入力した行末でENTERを押した時だけ行追加するようにするには
			If Me.dw_2.GetColumnNumber() = CLng(Me.dw_2.GetProperty("DataWindow.Column.Count")) AndAlso _
			   Me.dw_2.CurrentRow = Me.dw_2.RowCount Then
				' 行挿入
				rw = Me.dw_2.InsertRow(0)
				Me.dw_2.ResumeLayout(False)

				' 挿入行を表示
				Me.dw_2.ScrollToRow(rw)

				' 先頭列へ
				Me.dw_2.SetColumn(1)

				'ユーザーの入力を消さないため、DWの水平スクロールを０に戻す
				Me.dw_2.Modify("DataWindow.HorizontalScrollPosition=0")

				'描画再開
				Me.dw_2.ResumeLayout(True)
			Else
				SendKeys.Send("{TAB}")
				e.Handled = True
			End If
		Else
			Select Case e.KeyCode
				Case Keys.F1          '新規
					Me.ue_new()

				Case Keys.F2          '登録
					Me.ue_update()

				Case Keys.F3          '行削除
					Me.ue_detail_delete()

				Case Keys.F4          '削除
					Me.ue_delete()

				Case Keys.F5          '検索
					Me.ue_query()

				Case Keys.F6
					Me.Close()
				Case Keys.F7          '検索
					Me.ue_lookup()

				Case Keys.F11             '行挿入 F11
					Me.ue_detail_insert()

				Case Keys.F12
					'行追加
					Me.ue_detail_add()
				Case Else
					'何もしない
			End Select
		End If

    End Sub

    Private Sub dw_2_ItemChanged(ByVal sender As Object, ByVal e As Sybase.DataWindow.ItemChangedEventArgs) Handles dw_2.ItemChanged


    End Sub

    ''' <summary>
    ''' Same rules as dw_1_ItemError, applied to dw_2 columns: non-empty bad input is rejected, and
    ''' empty numeric or decimal input becomes 0.
    ''' </summary>
    Private Sub dw_2_ItemError(ByVal sender As Object, ByVal e As Sybase.DataWindow.ItemErrorEventArgs) Handles dw_2.ItemError
        Dim s_col As String
        Dim s_type As String


        s_col = e.ColumnName
        '列のタイプを調査
        s_type = dw_2.Describe(s_col + ".coltype")

        '１．数値型の列データが空白だとエラーになるので、
        '    そうならない前にItemErrorイベントで NULL か 0 を入力しておく
        If Trim(e.Data) <> "" Then  'データが空でなければ
            e.Action = Sybase.DataWindow.ItemErrorAction.Reject
            Exit Sub
        End If

        Select Case s_type
            Case "int", "long", "number"   'values are dependent on the database management system(DBMS)

                ' 数値型の場合、整数項目は0を入れる
                dw_2.SetItemDecimal(e.RowNumber, s_col, 0)
                '上のSetItemDecimalを実行するとEmptyStringErrorが発生せず
                'ItemChangedイベントが発生する
                e.Action = Sybase.DataWindow.ItemErrorAction.RejectAndAllowFocusChange
                '↑このとき e.Action = ItemErrorAction.DisplayMessage としていると
                'ItemErrorイベントが発生する。
                'SetItemなどでデータを変更した時に中で発生したエラーは
                'ItemErrorイベントとして通知されるので、無限ループにはいらない！

            Case Else
                If s_type.StartsWith("decimal", StringComparison.Ordinal) Then
                    dw_2.SetItemDecimal(e.RowNumber, s_col, 0)      'decimal
                    e.Action = Sybase.DataWindow.ItemErrorAction.Reject   '上は警告か確認すべき
                    Exit Sub
                End If

        End Select

    End Sub

    Private Sub dw_2_itemfocuschanged(ByVal sender As Object, ByVal e As Sybase.DataWindow.ItemFocusChangedEventArgs) Handles dw_2.ItemFocusChanged
        'フォーカス変化時に値を選択（反転）
        If Not Me.dw_2.CurrentEdit.Empty Then
            ' Like the dw_1 handler, this selects the current value when focus moves to a field,
            ' so typing overwrites it.
            Me.dw_2.CurrentEdit.SelectText(0, -1)
        End If
    End Sub

    Private Sub dw_2_gotfocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles dw_2.GotFocus
        Me.ii_dwflg = 2
    End Sub

    ''' <summary>
    ''' The buttons call the same procedures as the function keys, so a click and a key press behave
    ''' identically.
    ''' </summary>
    Private Sub cb_new_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cb_new.Click
        ue_new()
    End Sub

    Private Sub cb_update_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cb_update.Click
        ue_update()
    End Sub

    Private Sub cb_delete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cb_delete.Click
        ue_delete()
    End Sub


    Private Sub cb_query_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cb_query.Click
        ue_query()
    End Sub

    Private Sub cb_close_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cb_close.Click
        Me.Close()
    End Sub

    Private Sub cb_lookup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cb_lookup.Click
        ue_lookup()
    End Sub

    Private Sub cb_detail_delete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cb_detail_delete.Click
        ue_detail_delete()
    End Sub

    Private Sub cb_detail_insert_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cb_detail_insert.Click
        ue_detail_insert()
    End Sub

    Private Sub cb_detail_add_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cb_detail_add.Click
        ue_detail_add()
    End Sub
End Class
