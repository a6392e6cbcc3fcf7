''' <summary>
''' Edits one record held in row 1 of the DataWindow dw_1, which is bound to the SQLCA transaction
''' when the form loads. Loading and querying run ue_query, which retrieves the data and inserts a
''' blank row when nothing comes back, so row 1 exists after a successful retrieve. Saving goes
''' through ue_update: AcceptText, then ue_PreUpdate checks required columns and stamps toroku_dt
''' and koshin_dt by row status, then UpdateData and Commit, with Rollback on any exception.
''' ue_delete either clears an unsaved new row locally or deletes the stored row from the database
''' and then starts a blank one. Key and item-error handlers make Enter act as Tab and settle blank
''' numeric entries.
''' </summary>
Public Class w_master_option

#Region "-- 変数定義 --"
    Private ib_itemerrormsg As Boolean

#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

#Region "-- フォーム変数の初期設定 --"

    ''' <summary>
    ''' The transaction has to be set before ue_query, because Retrieve needs a connected
    ''' transaction object to run against.
    ''' </summary>
    Private Sub w_base_freeform_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'DB設定
        dw_1.SetTransaction(SQLCA)
        '登録クエリ実行
        ue_query()
    End Sub
#End Region

#Region "-- 更新処理前チェック --"

    ''' <summary>
    ''' Called by ue_update only when there are pending changes, and it reads the status of row 1
    ''' alone. Returning False stops the save before anything is written. Other statuses, such as
    ''' NotModified, pass through unchanged and return True.
    ''' </summary>
    Private Function ue_PreUpdate() As Boolean
        Dim RS As Sybase.DataWindow.RowStatus   '行・フィルタ・編集の処理状態
        Dim ld_today As DateTime '本日日付と時間

        ' The time is taken once, so a new row gets identical toroku_dt and koshin_dt values.
        ld_today = Date.Now
        '行の処理状態を取得。
        RS = dw_1.GetRowStatus(1, Sybase.DataWindow.DataBuffer.Primary)

        Select Case RS
            Case Sybase.DataWindow.RowStatus.NewModified
                '必須項目のチェック
                If f_Check_Required(dw_1, 1) = False Then
                    Return False
                End If
                '挿入日時, 更新日時設定　追加時のみ
                dw_1.SetItemDateTime(1, "toroku_dt", ld_today)
                dw_1.SetItemDateTime(1, "koshin_dt", ld_today)
            ' A row that was already stored keeps its original toroku_dt, and only koshin_dt is
            ' refreshed.
            Case Sybase.DataWindow.RowStatus.DataModified
                '必須項目のチェック
                If f_Check_Required(dw_1, 1) = False Then
                    Return False
                End If
                '更新日時設定　編集時
                dw_1.SetItemDateTime(1, "koshin_dt", ld_today)
        End Select

        Return True
    End Function
#End Region

#Region "-- 検索、更新処理後の再表示 --"
    Private Sub ue_lookup()

    End Sub
#End Region

#Region "-- 検索処理"
    ''' <summary>
    ''' When Retrieve returns 0, a blank row is appended so the rest of the form can read row 1. Any
    ''' other return value leaves the retrieved rows as they are.
    ''' </summary>
    Private Sub ue_query()
        Dim row As Long

        '再表示
        row = dw_1.Retrieve()

        If row = 0 Then '検索結果が無い場合
            '新規行の挿入
            dw_1.InsertRow(0)
        End If

        '検索項目の先頭へスクロールしフォーカス移動
        dw_1.Select()
    End Sub
#End Region

#Region "-- 更新処理 --"
    ''' <summary>
    ''' AcceptText moves the text being edited into the buffer first; if that value fails
    ''' validation, nothing is saved. With no pending changes the function shows a notice and still
    ''' returns True.
    ''' </summary>
    Friend Overridable Function ue_update() As Boolean
        'AcceptText
        If dw_1.AcceptText() = False Then
            Return False
        End If

        '更新対象データの存在チェック
        If dw_1.ModifiedCount + dw_1.DeletedCount > 0 Then
            '更新前チェック
            If ue_PreUpdate() = False Then
                Return False
            End If
            ' The second UpdateData argument, False, keeps the change flags until Commit succeeds,
            ' and ResetUpdateStatus clears them only then. After a rollback the rows stay marked
            ' as changed and can be saved again.
            Try
                'Update実行
                dw_1.UpdateData(True, False)
                '接続先DBへUpdateの確定を行う。
                SQLCA.Commit()
                '更新結果の変更状態
                dw_1.ResetUpdateStatus()
                'データベースが確実に更新されていることを保証する
                sWaitTime(1000)

            Catch Dbe As Sybase.DataWindow.DbErrorException
                'データベース・エラー
                MessageBox.Show(Dbe.SqlErrorText + vbCrLf + "データベースは更新されませんでした。", _
                    "データベース エラー", _
                    MessageBoxButtons.OK, MessageBoxIcon.Error)
                '接続先DBへUpdateの取り消しを行う。
                SQLCA.Rollback()
                ' The rollback undoes any statements already sent, while the edits stay in dw_1
                ' for another attempt.
                Return False

            Catch e As Exception
                MessageBox.Show(e.ToString + vbCrLf + "データベースは更新されませんでした。", "予期しない例外", _
                    MessageBoxButtons.OK, MessageBoxIcon.Error)
                SQLCA.Rollback()
                Return False
            End Try
        Else
            MessageBox.Show("更新の対象となるデータはありません。", "確認")
        End If

        Return True
    End Function
#End Region

#Region "-- 新規 --"
    ''' <summary>
    ''' Reset drops every buffered row without touching the database. InsertRow(0) appends a blank
    ''' row that becomes row 1 with status New.
    ''' </summary>
    Friend Overridable Sub ue_new()
        'クリア
        dw_1.Reset()
        '１行挿入
        dw_1.InsertRow(0)
    End Sub
#End Region

#Region "-- 削除処理"

    ''' <summary>
    ''' The path depends on whether row 1 already exists in the database. In both paths, No on the
    ''' confirmation returns with nothing changed, and No is the default button (Button2).
    ''' </summary>
    Public Sub ue_delete()
        Dim RS As Sybase.DataWindow.RowStatus   '行・フィルタ・編集の処理状態
        Dim dlg As DialogResult                 '削除確認ダイアログの選択結果

        If dw_1.AcceptText() = False Then
            Return
        End If


        '行の処理状態を取得。
        RS = dw_1.GetRowStatus(1, Sybase.DataWindow.DataBuffer.Primary)

        Select Case RS
            ' A new row has nothing in the database, so it is just replaced by a blank one.
            ' Confirmation is asked only when the user has typed into it (NewModified); an
            ' untouched New row is cleared silently.
            Case Sybase.DataWindow.RowStatus.New, Sybase.DataWindow.RowStatus.NewModified
                If RS = Sybase.DataWindow.RowStatus.NewModified Then
                    '削除前に確認する。
                    dlg = MessageBox.Show("現在表示している内容を削除します。よろしいですか？", "削除の確認", _
                               MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
                    If dlg = DialogResult.No Then
                        Return
                    End If
                End If

                dw_1.ResumeLayout(False)
                '新規データを作成し、表示中のデータを削除する
                ue_new()
                dw_1.ResumeLayout(True)

            ' A stored row is moved to the delete buffer by DeleteRow, and UpdateData then issues
            ' the delete against the database.
            Case Sybase.DataWindow.RowStatus.NotModified, Sybase.DataWindow.RowStatus.DataModified
                '削除前に確認する。
                dlg = MessageBox.Show("現在表示しているデータをデータベースから削除します。よろしいですか？" + vbCrLf + _
                            "※１度削除したデータは元に戻すことは出来ないので注意して下さい！", "削除の確認", _
                            MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
                If dlg = DialogResult.No Then
                    Return
                End If

                dw_1.ResumeLayout(False)
                '行削除
                dw_1.DeleteRow(1)

                Try
                    'Update実行
                    dw_1.UpdateData(True, False)
                    '接続先DBへUpdateの確定を行う。
                    SQLCA.Commit()
                    '更新結果の変更状態
                    dw_1.ResetUpdateStatus()

                    MessageBox.Show("更新しました。", "確認")

                    '新規データを作成
                    ue_new()

                Catch Dbe As Sybase.DataWindow.DbErrorException
                    'データベース・エラー
                    MessageBox.Show(Dbe.SqlErrorText + vbCrLf + "データベースは更新されませんでした。", _
                        "データベース エラー", _
                        MessageBoxButtons.OK, MessageBoxIcon.Error)
                    '接続先DBへUpdateの取り消しを行う。
                    SQLCA.Rollback()
                    ' ue_query re-retrieves after the rollback, so the row that DeleteRow removed
                    ' from the screen reappears from the database.
                    ue_query()

                Catch e As Exception
                    MessageBox.Show(e.ToString + vbCrLf + "データベースは更新されませんでした。", "予期しない例外", _
                        MessageBoxButtons.OK, MessageBoxIcon.Error)
                    SQLCA.Rollback()
                    ue_query()
                End Try

                dw_1.ResumeLayout(True)
        End Select

    End Sub

#End Region

#Region " -- 各種ボタンのクリック処理 --"

    Private Sub cb_new_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ue_new()
    End Sub

    ''' <summary>
    ''' The Boolean result of ue_update is ignored here, because ue_update shows its own messages.
    ''' </summary>
    Private Sub cb_update_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_update.Click
        ue_update()
    End Sub

    Private Sub cb_delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ue_delete()
    End Sub

    Private Sub cb_query_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ue_query()
    End Sub

    Private Sub cb_close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_close.Click
        Me.Close()
    End Sub

    Private Sub cb_lookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ue_lookup()
    End Sub
#End Region

#Region "-- フォームのキー処理 --"
    Private Sub w_base_freeform_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Select Case e.KeyCode
            Case Keys.F2
            Case Keys.F3

            Case Keys.F4

            Case Keys.F5

            Case Keys.F6

        End Select
    End Sub
#End Region

#Region "-- DataWindowのキー処理 --"
    Private Sub dw_1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dw_1.KeyDown
        ' Enter is turned into Tab so it moves to the next column. Handled keeps the DataWindow
        ' from acting on Enter itself, and Exit Sub skips the function-key Select below.
        If e.KeyCode = Keys.Enter Then
            Windows.Forms.SendKeys.Send("{TAB}")
            e.Handled = True
            Exit Sub
        End If

        Select Case e.KeyCode
            Case Keys.F2
            Case Keys.F3

            Case Keys.F4

            Case Keys.F5

            Case Keys.F6

        End Select
    End Sub
#End Region


#Region "-- _IItemErrorEventArgs_ItemErrorEventIsOkay_Errors -- "
    ''' <summary>
    ''' Runs when an entered value fails conversion or validation. Non-blank input is reverted to
    ''' the previous value. For blank input, an int, long or number column is set to 0 and accepted;
    ''' for example, clearing a long column stores 0. Other blank columns keep the event's default
    ''' action.
    ''' </summary>
    Private Sub dw_1_ItemError(ByVal sender As Object, ByVal e As Sybase.DataWindow.ItemErrorEventArgs) Handles dw_1.ItemError
        Dim ls_cn As String
        Dim ls_tp As String
        ls_cn = e.ColumnName
        ls_tp = dw_1.Describe(ls_cn + ".coltype")

        'FromのSetText
        If Trim(e.Data) <> "" Then
            e.Action = Sybase.DataWindow.ItemErrorAction.RevertDataValue
            Exit Sub
        End If

        '文字以外をクリア
        Select Case ls_tp
            Case "int", "long", "number"
                dw_1.SetItemDecimal(e.RowNumber, ls_cn, 0)
                e.Action = Sybase.DataWindow.ItemErrorAction.AcceptDataValue
                Exit Sub

            Case Else
                ' Decimal column types carry a precision suffix such as decimal(2), so only the
                ' first seven characters are compared.
                If Strings.Left(ls_tp, 7) = "decimal" Then
                    dw_1.SetItemDecimal(e.RowNumber, ls_cn, 0)
                    e.Action = Sybase.DataWindow.ItemErrorAction.RevertDataValue
                    Exit Sub
                End If
        End Select
    End Sub

#End Region

#Region "-- DataWindowのEvents --"
    Private Sub dw_1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dw_1.DoubleClick
        ue_lookup()
    End Sub

    Private Sub dw_1_DataWindowKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dw_1.DataWindowKeyDown
        'フォームのキー制御を追加
        Select Case e.KeyCode
            Case Keys.F2
            Case Keys.F3

            Case Keys.F4

            Case Keys.F5

            Case Keys.F6

        End Select

    End Sub

    ''' <summary>
    ''' Selecting all text in the newly focused column lets typing replace the old value.
    ''' SelectText(0, -1) runs only when the edit control is not empty.
    ''' </summary>
    Private Sub dw_1_ItemFocusChanged(ByVal sender As Object, ByVal e As Sybase.DataWindow.ItemFocusChangedEventArgs) Handles dw_1.ItemFocusChanged
        '項目のスクロール
        If Not (dw_1.CurrentEdit.Empty) Then
            dw_1.CurrentEdit.SelectText(0, -1)
        End If
    End Sub
#End Region

End Class
